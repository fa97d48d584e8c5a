Namespace Cylaza.Mediware.CAS.Core
    ''' <summary>
    ''' A nursing station's settings.
    ''' </summary>
    Public Class NurseStationDto
        Public Property LabtypeRequest As Boolean
        Public Property PathologyPro As Boolean
    End Class
End Namespace
