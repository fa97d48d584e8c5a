Namespace Cylaza.Mediware.CAS.Domain
    ''' <summary>
    ''' Nursing stations and their settings.
    ''' </summary>
    Public Class NurseStationBLL
        ''' <summary>The station's default lab: OU_Code.</summary>
        Public Function GetNSDefaultOutlet(nsCode As String) As DataTable
            Return Query("SELECT DEFAULT_OU_CODE AS OU_Code FROM NurseStation WHERE NS_CODE = @p0", nsCode)
        End Function

        ''' <summary>The station's lab-type request and pathology settings (both off for an unknown station).</summary>
        Public Function GetNurseParam(nsCode As String) As Cylaza.Mediware.CAS.Core.NurseStationDto
            Dim dto As New Cylaza.Mediware.CAS.Core.NurseStationDto
            For Each r As DataRow In Query("SELECT LABTYPE_REQ, PATHOLOGY_PRO FROM NurseStation WHERE NS_CODE = @p0", nsCode).Rows
                dto.LabtypeRequest = CLng(r("LABTYPE_REQ")) <> 0
                dto.PathologyPro = CLng(r("PATHOLOGY_PRO")) <> 0
            Next
            Return dto
        End Function
    End Class
End Namespace
