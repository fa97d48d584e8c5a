Namespace Cylaza.Mediware.CAS.Core
    ''' <summary>
    ''' A procedure request: the master (request number, patient, doctor, lab, outlet) or one of its lines.
    ''' </summary>
    Public Class ProcedureRequestDto
        ''' <summary>
        ''' Strings start as "", so an unset field is stored as '' rather than NULL.
        ''' </summary>
        Public Property ProcedureNo As String = ""
        Public Property PatientNo As String = ""
        Public Property IpNo As String = ""
        Public Property VISIT_SLNO As String = ""
        Public Property DoctorCode As String = ""
        Public Property LabCode As String = ""
        Public Property OuCode As String = ""
        Public Property BedCode As String = ""
        Public Property UserCode As String = ""
        Public Property MultiHospitalCode As String = ""
        Public Property ModuleCode As String = ""
        Public Property CancelReason As String = ""
        ''' <summary>
        ''' Together with ProcedureNo, this picks the saved line to cancel or update. A new line
        ''' ignores it and takes the request's highest ItemSlno plus one.
        ''' </summary>
        Public Property ItemSlno As Integer
        Public Property ProcCode As String = ""
        Public Property Priority As String = ""
        Public Property PPCCode As String = ""
        Public Property PickUpBy As String = ""
        ''' <summary>
        ''' Left unset, this stays Date.MinValue and is stored as NULL, as is FutureReqDate.
        ''' </summary>
        Public Property PicupDate As Date
        Public Property PicupTimeCode As String = ""
        Public Property FutureReqDate As Date
        Public Property Qty As Integer
        Public Property UnitAmount As Single
        Public Property Remarks As String = ""
        Public Property LabType As String = ""
        Public Property LabRequestSend As Boolean
        ''' <summary>
        ''' Saving checks this before IsRemoved and IsEdited. An unsaved line is inserted whatever
        ''' its other flags are, and a saved line that is both removed and edited is only cancelled.
        ''' </summary>
        Public Property IsSaved As Boolean
        Public Property IsEdited As Boolean
        Public Property IsRemoved As Boolean
    End Class
End Namespace
