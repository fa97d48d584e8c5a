Namespace Cylaza.Mediware.CAS.Domain
    ''' <summary>
    ''' Casualty counters.
    ''' </summary>
    Public Class CASettingsBLL
        ''' <summary>The outlet that the hospital's casualty counter raises requests from: CAC_REQOUCODE.</summary>
        Public Function LoadOuCode(counterCode As String, hoCode As String) As DataTable
            Return Query("SELECT CAC_REQOUCODE FROM CACounter WHERE CAC_CODE = @p0 AND HO_CODE = @p1", counterCode, hoCode)
        End Function
    End Class
End Namespace
