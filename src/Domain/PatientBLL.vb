Namespace Cylaza.Mediware.CAS.Domain
    ''' <summary>
    ''' Patients.
    ''' </summary>
    Public Class PatientBLL
        ''' <summary>The patient's name, sex and age: PTC_PTNAME, PTC_SEX, PTN_YEARAGE, PTN_MONTHAGE, PTN_DAYAGE. The other arguments are not used.</summary>
        Public Function GetPatientById(ptNo As String, unused1 As String, unused2 As String, unused3 As String, unused4 As String) As DataTable
            Return Query("SELECT PTC_PTNAME, PTC_SEX, PTN_YEARAGE, PTN_MONTHAGE, PTN_DAYAGE FROM Patient WHERE PT_NO = @p0", ptNo)
        End Function
    End Class
End Namespace
