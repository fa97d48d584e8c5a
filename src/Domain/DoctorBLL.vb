Namespace Cylaza.Mediware.CAS.Domain
    ''' <summary>
    ''' Doctors.
    ''' </summary>
    Public Class DoctorBLL
        ''' <summary>Doctors (alias A) matching the caller's SQL condition: DoCode, DocName. The other arguments are not used.</summary>
        Public Function GetDatatable(whereClause As String, unused1 As String, unused2 As String, unused3 As String) As DataTable
            Return Query("SELECT A.DO_CODE AS DoCode, A.DO_NAME AS DocName FROM Doctor A WHERE " & whereClause)
        End Function

        ''' <summary>Doctors, only doCode when given: DocName, DoCode. The user and the third argument are not used.</summary>
        Public Function GetUserWiseDoctors(userCode As String, doCode As String, unused As String) As DataTable
            Return Query("SELECT DO_NAME AS DocName, DO_CODE AS DoCode FROM Doctor WHERE IFNULL(@p0, '') IN ('', DO_CODE) ORDER BY DO_NAME", doCode)
        End Function
    End Class
End Namespace
