Namespace Cylaza.Mediware.CAS.Domain
    ''' <summary>
    ''' Emergency room settings.
    ''' </summary>
    Public Class ERDataBLL
        ''' <summary>The ER's clinical outlet code, "" when none is set.</summary>
        Public Function GetClinicalOutlet() As String
            Return Convert.ToString(Scalar("SELECT CLINICAL_OU_CODE FROM ModuleSetting WHERE MODULE_CODE = 'ER'"))
        End Function
    End Class
End Namespace
