Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports System.Text
Imports System.Data
Imports System

Partial Public Class NS_ProcedureRequest
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Builds a list of procedures for a patient, checks it and saves it as a procedure request,
    ''' and also lists the patient's earlier requests with their billing status. The grid
    ''' RptProcedReq keeps its state only in hidden inputs on each rendered row, so every grid
    ''' command and the template insert copy those inputs into a DataTable, change it and rebind it,
    ''' while the footer row acts as the entry form. SaveProcedure reads the same hidden inputs into
    ''' request objects and hands them to the business layer in one call. Query-string values
    ''' (EntryFrom, CallFrom, Pt_No, IpNo, VisitNo) and session values (HoCode, OutletCode,
    ''' UserCode) choose the patient, the outlet and the mode. Page_Load binds the outlet list
    ''' before LoadInPatientInfo runs, because LoadInPatientInfo may preselect an outlet.
    ''' </summary>
    Protected WithEvents ScriptManager1 As Global.System.Web.UI.ScriptManager
    Protected WithEvents divLoadMessage As Global.System.Web.UI.UpdateProgress
    Protected WithEvents reasontxt As Global.System.Web.UI.HtmlControls.HtmlTextArea
    Protected WithEvents btnSubmit As Global.System.Web.UI.HtmlControls.HtmlInputSubmit
    Protected WithEvents hidreason As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hdnEntryFrom As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hdnScCode As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hdnRcCode As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hdnInsSlno As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hidIpcCurStatus As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hdnDuplicateSaveBool As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents divLbl_pId As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents divLbl_PatientName As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents divLbl_IpNo As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents divLbl_AdmitDate As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents divLbl_NursingStation As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents divLbl_RoomType As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents Div_Room As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents divLbl_BedNo As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents Patinetoutcontainer As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents txtDocName As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents HidDocCode As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hdnHoCode As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents DdlLaboratories As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents btnProcedureTemplate As Global.System.Web.UI.HtmlControls.HtmlButton
    Protected WithEvents Div_Proc_ReqNo As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents RqstNoConatiner As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents chkDispFav As Global.System.Web.UI.WebControls.CheckBox
    Protected WithEvents hdnFavChkd As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents DdlCommnProc As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents btnclosedosage As Global.System.Web.UI.WebControls.ImageButton
    Protected WithEvents hidInserttemplate As Global.System.Web.UI.WebControls.Button
    Protected WithEvents hidTempCode As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hdnMode As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents HidPrevReqNo As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hdnErx As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hidLabtypeReq As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hidPathologyPro As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hdnBillstatus As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents RptProcedReq As Global.System.Web.UI.WebControls.Repeater
    Protected WithEvents RptItemDetails As Global.System.Web.UI.WebControls.Repeater
    Protected WithEvents btnView As Global.System.Web.UI.WebControls.Button
    Protected WithEvents btnback As Global.System.Web.UI.WebControls.Button
    Protected WithEvents btSave As Global.System.Web.UI.WebControls.Button
    Protected WithEvents btndummy As Global.System.Web.UI.WebControls.Button
    Protected WithEvents btnUnload As Global.System.Web.UI.HtmlControls.HtmlInputButton
    Protected WithEvents DuplicateMsgContianer As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents btnContinueSave As Global.System.Web.UI.HtmlControls.HtmlInputButton
    Protected WithEvents UpdatePanel1 As Global.System.Web.UI.UpdatePanel
    Protected WithEvents ProcedureRequest As Global.System.Web.UI.HtmlControls.HtmlForm

    ''' <summary>
    ''' Data tables reused by the binding methods: LoadLaboratory fills _DtLab, the footer branch of
    ''' RptProcedReq_ItemDataBound fills _DtCont, and LoadCommonProc fills _DtCommnProc. A page
    ''' object is created for each request, so these tables hold data only for the request that
    ''' filled them and carry nothing across postbacks.
    ''' </summary>
    Dim _DtDoct As New DataTable
    Dim _DtLab As New DataTable
    Dim _DtCont As New DataTable
    Dim _DtCommnProc As New DataTable
    Dim _SaveEdit As Boolean = False
    Dim _ItemEdit As Boolean = False
    ''' <summary>
    ''' Shared helper for client scripts and logging, used by LoadInPatientInfo, Page_Load and the
    ''' item binding. SaveProcedure declares a local variable with the same name, which hides this
    ''' field inside that method.
    ''' </summary>
    Dim _genfun As New GenFunction
    Dim _PatProcBll As New Cylaza.Mediware.CAS.Domain.IPProcRequestBLL
    ''' <summary>
    ''' Set by LoadInPatientInfo to today's date as dd/MM/yyyy. It is Public, so the page markup can
    ''' read it. The invariant culture fixes the slashes and the day-month order whatever the server
    ''' culture is.
    ''' </summary>
    Public Timeval As String = ""
#Region "Information"
    ''' <summary>
    ''' Description   : Display Inpatient details 
    ''' </summary>
    ''' <param name="ReqNo"></param>
    ''' <remarks></remarks>
    Private Sub LoadInPatientInfo(Optional ByVal ReqNo As String = "", Optional ByVal LabCode As String = "", _
                                  Optional ByVal DocCode As String = "", _
                                  Optional ByVal DocName As String = "")

        ' Fills the patient header from the query string and from lookups, then sets the request
        ' number and, when given, the outlet and the doctor. It is called with no arguments for a
        ' new request, and with a request's number, outlet and doctor when an earlier request is
        ' opened.
        Dim Type, Pt_No, IpNo, AdmitDate, Bedno, NursingStation, RoomType As String
        Dim Str As String = ""
        Dim objPatient As New Cylaza.Mediware.CAS.Domain.PatientBLL
        Dim objInpatient As New Cylaza.Mediware.CAS.Domain.InPatientBLL
        Dim dt As New DataTable
        Dim DtInpatient As New DataTable


        ' The patient number, IP number and admission date come from the query string. If Pt_No is
        ' absent, Pt_No.Length below throws. The Catch then logs it, and the labels, the request
        ' number and Timeval are all left unfilled.
        Pt_No = Request.Item("Pt_No")
        IpNo = Request.Item("IpNo")
        AdmitDate = Request.Item("AdmitDate")

        Dim ReqDoCode As String

        ReqDoCode = Request.Item("DoCode")


        ' ------Fill Patient Info
        Try
            If Pt_No.Length > 0 Then
                dt = objPatient.GetPatientById(Pt_No, "", "", "", "")
                If dt.Rows.Count > 0 Then
                    Dim Name As String

                    divLbl_pId.InnerText = Pt_No
                    ' StrConv with ProperCase capitalises the first letter of each word of the
                    ' stored name. The row value is implicitly converted to String, so a DBNull
                    ' name throws and ends in the Catch.
                    Name = StrConv(dt.Rows(0).Item("PTC_PTNAME"), VbStrConv.ProperCase)

                    divLbl_AdmitDate.InnerText = AdmitDate

                    ' Turns the one-letter sex code into a word. Any code other than M, F or T
                    ' falls to Other. Because every branch sets a word, Str is non-empty from here
                    ' on, and each age part below is preceded by a separator.
                    Select Case dt.Rows(0).Item("PTC_SEX")
                        Case "M"
                            Str = "Male"
                        Case "F"
                            Str = "Female"
                        Case "T"
                            Str = "Transgender"
                        Case "O"
                            Str = "Other"
                        Case Else
                            Str = "Other"
                    End Select

                    ' Builds the age text from the year, month and day parts and skips any part
                    ' that is zero. Example: sex M, 34 years, 2 months, 0 days gives "Male / 34Y
                    ' 2M". A 10-day-old female gives "Female 10D", with a space instead of a
                    ' slash, because only the year part adds the slash.
                    If dt.Rows(0).Item("PTN_YEARAGE") > 0 Then
                        If Str <> "" Then Str &= " / "
                        Str &= dt.Rows(0).Item("PTN_YEARAGE") & "Y"
                    End If

                    If dt.Rows(0).Item("PTN_MONTHAGE") > 0 Then
                        If Str <> "" Then Str &= " "
                        Str &= dt.Rows(0).Item("PTN_MONTHAGE") & "M"
                    End If

                    If dt.Rows(0).Item("PTN_DAYAGE") > 0 Then
                        If Str <> "" Then Str &= " "
                        Str &= dt.Rows(0).Item("PTN_DAYAGE") & "D"
                    End If

                    ' The name and the sex/age text are joined with non-breaking spaces and a
                    ' comma, with the age part wrapped in a span, and the result is written as
                    ' HTML.
                    divLbl_PatientName.InnerHtml = Name & "&nbsp;,&nbsp;  <span>" & Str & "</span>"

                End If
            End If
            Dim objGenFun As New GenFunction
            Dim ProcReqDate As New Date
            Dim Flag As Boolean = False
            ' Entry from the CA module has no bed; Page_Load maps both CA and CD to CA. For that
            ' entry the patient container is hidden and the IP number is blanked. Every other
            ' entry shows the IP number and, when it is non-empty, looks up the bed details.
            If hdnEntryFrom.Value <> "CA" Then
                divLbl_IpNo.InnerText = IpNo
                If IpNo.Length > 0 Then
                    DtInpatient = objInpatient.GetPatientBedInfoById(IpNo, "")
                    If DtInpatient.Rows.Count > 0 Then

                        ' The admission date from the bed record replaces the query-string date
                        ' written above. It is formatted with a 12-hour clock and AM/PM.
                        divLbl_AdmitDate.InnerText = _genfun.GetDateString(DtInpatient.Rows(0).Item("Admission_Date"), "dd/MM/yyyy hh:mm:ss tt")
                        NursingStation = DtInpatient.Rows(0).Item("Nursing_Station")

                        divLbl_NursingStation.InnerText = NursingStation
                        Bedno = DtInpatient.Rows(0).Item("Bed_Number")
                        divLbl_BedNo.InnerText = Bedno
                        ' The bed code is kept as a data attribute on the bed label. SaveProcedure
                        ' refreshes this attribute from the same bed lookup and also puts the code
                        ' on the request.
                        divLbl_BedNo.Attributes.Add("data-bedcode", DtInpatient.Rows(0).Item("BedCode"))
                        RoomType = DtInpatient.Rows(0).Item("Room_Type")

                        divLbl_RoomType.InnerText = RoomType

                        If Not IsDBNull(DtInpatient.Rows(0).Item("RMC_DESC")) Then
                            Dim Room As String = DtInpatient.Rows(0).Item("RMC_DESC")
                            Div_Room.InnerText = Room
                        Else
                            Div_Room.InnerText = ""
                        End If
                        ' Service, rate and insurance values go into hidden inputs so they post
                        ' back with the form. ToString turns a DBNull into an empty string instead
                        ' of throwing.
                        hdnScCode.Value = DtInpatient.Rows(0).Item("sc_code").ToString()
                        hdnRcCode.Value = DtInpatient.Rows(0).Item("rc_code").ToString()
                        hdnInsSlno.Value = DtInpatient.Rows(0).Item("INS_SLNO").ToString()
                        RoomType = DtInpatient.Rows(0).Item("Room_Type")
                        ' The query-string doctor is applied here only when bed details were
                        ' found. The DocCode argument handled just below is applied afterwards, so
                        ' a doctor passed in by a caller overrides this default.
                        setDefaultDoctor()

                    End If
                End If
            Else
                Patinetoutcontainer.Visible = False
                divLbl_IpNo.InnerText = ""
            End If

            ' The ViewRow and BilledRow commands pass the doctor saved with an earlier request. An
            ' empty DocCode leaves the current doctor fields as they are.
            If DocCode <> "" Then
                HidDocCode.Value = DocCode.ToString
                txtDocName.Value = DocName.ToString
            End If


            Dim Pt_No_text As String = ""
            Dim req_no As String = ""


            ' When a request number is passed, the screen keeps that number so that a save updates
            ' the same request. Otherwise a new number is fetched for the session's hospital code.
            If ReqNo <> "" Then
                Pt_No_text = ReqNo
            Else
                Pt_No_text = objInpatient.GetProcedureReqNumber(Session("HoCode"))
            End If
            ' Selecting the outlet needs LoadLaboratory to have bound the list first. Setting
            ' SelectedValue to a code that is not in the list throws, and the Catch then leaves
            ' the request number and Timeval unset.
            If LabCode <> "" Then
                DdlLaboratories.SelectedValue = LabCode.ToString
            End If

            Div_Proc_ReqNo.InnerText = Pt_No_text.ToString
            Timeval = DateTime.Now.ToString("dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture)

        Catch ExpPat As Exception
            Dim objgen As New GenFunction
            objgen.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ExpPat.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ExpPat, "", "")
        End Try
    End Sub
    ''' <summary>
    ''' Description   : Bind Laboratories
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub LoadLaboratory()
        ' Binds the lab outlets for the session's hospital code, with the description as text and
        ' the outlet code as value, then preselects the default outlet.
        Try

            Dim objIpSup As New Cylaza.Mediware.CAS.Domain.InPatientBLL
            Dim objNurse As New Cylaza.Mediware.CAS.Domain.NurseStationBLL
            Dim dt As New DataTable
            _DtLab = objIpSup.GetAllLabOutlets(Session("HoCode"))

            DdlLaboratories.DataSource = _DtLab
            DdlLaboratories.DataTextField = "BCC_DESC"
            DdlLaboratories.DataValueField = "OU_CODE"
            DdlLaboratories.DataBind()

            ' The placeholder has value 0. SaveProcedure treats 0 as "no outlet chosen" and stops
            ' with a warning.
            DdlLaboratories.Items.Insert(0, New System.Web.UI.WebControls.ListItem("--Select--", "0"))

            If Not IsNothing(Session("HoCode")) Then
                hdnHoCode.Value = Session("HoCode").ToString()
            Else
                hdnHoCode.Value = ""
            End If
            hdnHoCode.Value = Session("HoCode").ToString()
            ' Preselects the default outlet set up for the session's outlet, when a row exists and
            ' its code is not null. A code that is not among the bound outlets makes SelectedValue
            ' throw; the Catch logs it and the placeholder stays selected.
            dt = objNurse.GetNSDefaultOutlet(Session("OutletCode"))
            If dt.Rows.Count > 0 Then
                If Not IsDBNull(dt.Rows(0)("OU_Code")) Then
                    DdlLaboratories.SelectedValue = dt.Rows(0)("OU_Code")
                End If
            End If
        Catch Ex As Exception
            Dim objgen As New GenFunction
            objgen.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & Ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, Ex, "", "")
        End Try
    End Sub
    ''' <summary>
    ''' Description   : Bind Repeater
    ''' </summary>
    ''' <remarks></remarks>

    Private Sub FillRepeater(Optional ByVal ReqNo As String = "")
        ' Binds two repeaters. RptProcedReq is the editable procedure grid. RptItemDetails lists
        ' the patient's earlier requests, each with a nested status list. Called with no request
        ' number, the grid is reset to empty; called with a number, that request's lines are
        ' loaded into the grid.
        Try
            Dim ObjPatReq As New Cylaza.Mediware.CAS.Domain.IPProcRequestBLL
            Dim objMicro As New Cylaza.Mediware.CAS.Domain.MicroBiologyBLL
            Dim dt_Procedure As New DataTable
            ' The column names match the repeater's bindings. With no ReqNo this empty table is
            ' still bound, so the header and footer rows exist; the footer lookups below and in
            ' the command handlers depend on them.
            dt_Procedure.Columns.Add("Slno")
            dt_Procedure.Columns.Add("ProcedureName")
            dt_Procedure.Columns.Add("ProcedureCode")
            dt_Procedure.Columns.Add("Priority")
            dt_Procedure.Columns.Add("PickContainer")
            dt_Procedure.Columns.Add("PickContainerCode")
            dt_Procedure.Columns.Add("PickContainerColor")
            dt_Procedure.Columns.Add("PickBy")
            dt_Procedure.Columns.Add("PickDate")
            dt_Procedure.Columns.Add("PickTime")
            dt_Procedure.Columns.Add("PickTimeCode")
            dt_Procedure.Columns.Add("Qty")
            dt_Procedure.Columns.Add("Amount")
            dt_Procedure.Columns.Add("TotalAmount")
            dt_Procedure.Columns.Add("UnitAmount")
            dt_Procedure.Columns.Add("Removed")
            dt_Procedure.Columns.Add("Saved")
            dt_Procedure.Columns.Add("PR_SLNO")
            dt_Procedure.Columns.Add("ItemSlno")
            dt_Procedure.Columns.Add("BMC_SLNO")
            dt_Procedure.Columns.Add("PAC_MARK")
            dt_Procedure.Columns.Add("Edited")
            dt_Procedure.Columns.Add("Proced")
            dt_Procedure.Columns.Add("ReportType")
            dt_Procedure.Columns.Add("SendRequest")
            dt_Procedure.Columns.Add("Remarks")
            dt_Procedure.Columns.Add("SelectDate")
            If ReqNo <> "" Then
                ' The business layer's table replaces the empty schema, and SendRequest is then
                ' added to it. Columns.Add throws DuplicateNameException if a column with that
                ' name already exists, so the returned table must not already contain SendRequest.
                dt_Procedure = ObjPatReq.GetAllDataByPatientNo(ReqNo)
                dt_Procedure.Columns.Add("SendRequest")
                ' When lab-type requests are on, each line gets SendRequest Y or N. A microbiology
                ' (M) line gets Y when specimens are recorded for it. A pathology (H) line gets Y
                ' when pathology processing is on and a pathology request exists. Every other line
                ' gets N.
                If hidLabtypeReq.Value = "Y" Then

                    For Each itm As DataRow In dt_Procedure.Rows
                        If itm("REPORTTYPE") = "M" Then
                            Dim dtlist As DataTable = objMicro.GetSpecimens(itm("ProcedureCode"), Request.Item("PT_NO"), Request.Item("IPNo"), itm("PR_SLNO"), "")
                            If dtlist IsNot Nothing AndAlso dtlist.Rows.Count > 0 Then
                                itm("SendRequest") = "Y"

                            Else
                                itm("SendRequest") = "N"

                            End If

                        ElseIf itm("REPORTTYPE") = "H" And hidPathologyPro.Value = "Y" Then


                            Dim dtPathrequest As DataTable = objMicro.GetPathologyRequest(Request.Item("Pt_No"), Request.Item("IpNo"), itm("ProcedureCode").ToString(), Request.Item("DoCode"), itm("PR_SLNO").ToString(), 0)

                            If dtPathrequest IsNot Nothing AndAlso dtPathrequest.Rows.Count > 0 Then
                                itm("SendRequest") = "Y"

                            Else
                                itm("SendRequest") = "N"

                            End If

                        Else
                            itm("SendRequest") = "N"
                        End If


                    Next

                End If
                ' Marks the new column values as unchanged; after this the table is only used for
                ' binding.
                dt_Procedure.AcceptChanges()
            End If
            RptProcedReq.DataSource = dt_Procedure
            RptProcedReq.DataBind()
            If ReqNo <> "" Then
                ' Sums the Amount column over all loaded lines. With no rows, SUM returns DBNull
                ' and the footer total is left blank.
                Dim objTotal As Object = dt_Procedure.Compute("SUM(Amount)", "")
                ' The repeater's last child control is the footer item, and FindControl from its
                ' first child resolves names inside the footer template. The whole page uses this
                ' lookup, and it needs a footer to have been bound.
                Dim tdtotal As HtmlTableCell = RptProcedReq.Controls(RptProcedReq.Controls.Count - 1).Controls(0).FindControl("tdtotal")
                tdtotal.InnerHtml = IIf(IsDBNull(objTotal), "", objTotal)
            End If

            ' The footer's visible date box is emptied after every bind, even though the footer
            ' binding pre-fills the hidden date fields with today's date.
            Dim txtstatus As HtmlInputText = RptProcedReq.Controls(RptProcedReq.Controls.Count - 1).Controls(0).FindControl("TxtPrcDate")
            txtstatus.Value = ""

            ''Fill Repeater
            Dim dt1 As New DataTable
            dt1.Columns.Add("Slno")
            dt1.Columns.Add("ReqNo")
            dt1.Columns.Add("OutletName")
            dt1.Columns.Add("OutletCode")
            dt1.Columns.Add("DoctorName")
            dt1.Columns.Add("DoctorCode")
            dt1.Columns.Add("ProcedureDate")

            ' Inpatient entry lists requests by IP number. CA and ER entry list them by the
            ' VisitNo query value with the CA flag. A missing VisitNo makes ToString throw; the
            ' Catch logs it and the history list stays unbound.
            If hdnEntryFrom.Value <> "CA" And hdnEntryFrom.Value <> "ER" Then

                dt1 = ObjPatReq.GetMasterDataByPatientNoandId(Request.Item("Pt_No"), Request.Item("IpNo"), "")
            Else
                dt1 = ObjPatReq.GetMasterDataByPatientNoandId(Request.Item("Pt_No"), Request("VisitNo").ToString(), "CA")


            End If


            RptItemDetails.DataSource = dt1
            RptItemDetails.DataBind()

            Dim dtstatuspat As New DataTable

            ' For each history row, the request number in its hidden input loads that request's
            ' lines into the nested rptItemDetail repeater, with a Status column worked out below.
            For i1 As Integer = 0 To (RptItemDetails.Items.Count - 1)
                dtstatuspat = New DataTable
                Dim hidReqNo As String = DirectCast(RptItemDetails.Items(i1).FindControl("hidReqNo"), HtmlInputHidden).Value
                dtstatuspat = ObjPatReq.GetAllDataByPatientNo(hidReqNo)
                Dim rptItemstatus As Repeater
                rptItemstatus = RptItemDetails.Items(i1).FindControl("rptItemDetail")
                dtstatuspat.Columns.Add("Status")
                For Each itmdetail As DataRow In dtstatuspat.Rows


                    ' Status is set only when Qty, Billqty and Cancelqty are all non-null.
                    ' Examples with Qty 3: Cancelqty 3 gives Cancelled. Billqty 2 with Cancelqty 1
                    ' gives Billed, since 3 <= 2 + 1. Billqty 1 with Cancelqty 0 gives Pending,
                    ' because the cancel count is zero. Billqty 1 with Cancelqty 1 gives Partially
                    ' billed. A line with Qty 0 fails the first two tests, so its cancel count
                    ' alone picks Pending or Partially billed.
                    If Not IsDBNull(itmdetail("Qty")) AndAlso Not IsDBNull(itmdetail("Billqty")) AndAlso Not IsDBNull(itmdetail("Cancelqty")) Then
                        If itmdetail("Qty") = itmdetail("Cancelqty") And itmdetail("Qty") > 0 Then
                            itmdetail("Status") = "Cancelled"
                        Else
                            If itmdetail("Qty") <= (itmdetail("Billqty") + itmdetail("Cancelqty")) And itmdetail("Qty") > 0 Then
                                itmdetail("Status") = "Billed"
                            ElseIf (itmdetail("Cancelqty") = "0") Then
                                itmdetail("Status") = "Pending"
                            Else
                                itmdetail("Status") = ("Partially billed")
                            End If
                        End If
                    End If
                Next
                dtstatuspat.AcceptChanges()
                rptItemstatus.DataSource = dtstatuspat
                rptItemstatus.DataBind()
            Next
        Catch Exp As Exception
            Dim objgen As New GenFunction
            objgen.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & Exp.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, Exp, "", "")
        End Try
    End Sub
    ''' <summary>
    ''' Description   : SaveProcedure
    ''' </summary>
    ''' <remarks></remarks>
    ''' 
    Private Sub SaveProcedure()
        ' Checks the screen, builds one header ProcedureRequestDto plus one per grid row, and
        ' sends them together to SaveProcedureRequest. Every failed check shows a warning and
        ' exits before the save call, so a request is sent only when every row passes. The save
        ' result lands in dt.
        Dim bln As Boolean = True
        Dim objProcedure As New Cylaza.Mediware.CAS.Core.ProcedureRequestDto
        Dim objProcReqDtls As New Cylaza.Mediware.CAS.Core.ProcedureRequestDto
        Dim objPatientProcRequestBll As New Cylaza.Mediware.CAS.Domain.IPProcRequestBLL
        Dim _genfun As New GenFunction
        Dim _objBillingbll As New Cylaza.Mediware.CAS.Domain.CASettingsBLL
        Dim dtCorresDbtMapping As New DataTable
        Dim dtOutlet As DataTable
        Dim dt As Boolean

        ' These lists only count the rows flagged edited, removed or saved. After the loop, their
        ' sizes set the matching flags on the header object.
        Dim Deletelist As New ArrayList
        Dim EditedList As New ArrayList
        Dim SaveList As New ArrayList

        Dim reason As String
        reason = hidreason.Value

        Dim _objInpatientbll As New Cylaza.Mediware.CAS.Domain.InPatientBLL
        Dim _ERDataBLL As New Cylaza.Mediware.CAS.Domain.ERDataBLL

        Dim intDuplicatProcedures As Integer = 0
        Dim MsgStr As New StringBuilder
        Dim Rowcount As Integer = 1
        Dim ProcReqDate As DateTime

        Try

            ' The checks run in this order: doctor, outlet, at least one grid row. The first
            ' failure shows a client warning, moves the focus and ends the save.
            If HidDocCode.Value = "" Then
                _genfun.RunScript(Me, "ShowError('Warning','Please Select A Doctor');", False)
                txtDocName.Focus()
                Exit Sub
            End If


            If DdlLaboratories.SelectedItem.Value = "0" Then
                _genfun.RunScript(Me, "ShowError('Warning','Please Select An Outlet');", False)
                DdlLaboratories.Focus()
                Exit Sub
            End If

            ' Rows hidden as removed still count as repeater items, so this warning appears only
            ' when the grid has no rows at all.
            If RptProcedReq.Items.Count = 0 Then

                _genfun.RunScript(Me, "ShowError('Warning','Please Add a Procedure');", False)
                Dim dddoccode As HtmlInputText = RptProcedReq.Controls(RptProcedReq.Controls.Count - 1).Controls(0).FindControl("TxtProcedurelist")
                dddoccode.Focus()
                Exit Sub
            End If

            objProcedure.DoctorCode = HidDocCode.Value

            ' The IP number label is used here, but for inpatient entry the branch below
            ' overwrites it with the query-string value.
            objProcedure.IpNo = divLbl_IpNo.InnerText

            objProcedure.CancelReason = hidreason.Value


            objProcedure.PatientNo = divLbl_pId.InnerText
            objProcedure.LabCode = DdlLaboratories.SelectedItem.Value


            ' The outlet depends on the entry mode. Inpatient entry (not CA and not CallFrom WE)
            ' takes the bed code from the bed lookup and the outlet from the session. CallFrom WE
            ' uses GetClinicalOutlet. CA entry uses the session outlet for radiology requests and
            ' otherwise the request outlet mapped to the session's counter code. A missing outlet
            ' in the last two paths throws, which ends in the not-saved message.
            If hdnEntryFrom.Value <> "CA" And Request("CallFrom") <> "WE" Then
                Dim objInpatient As New Cylaza.Mediware.CAS.Domain.InPatientBLL
                Dim dtInpatientInfo As DataTable

                ' IPNo is read with ToString, so inpatient entry without an IPNo query value
                ' throws here.
                dtInpatientInfo = objInpatient.GetPatientBedInfoById(Request("IPNo").ToString, "")
                If dtInpatientInfo IsNot Nothing AndAlso dtInpatientInfo.Rows.Count > 0 Then
                    divLbl_BedNo.Attributes.Add("data-bedcode", dtInpatientInfo.Rows(0).Item("BedCode"))
                    objProcedure.BedCode = dtInpatientInfo.Rows(0).Item("BedCode")
                Else
                    objProcedure.BedCode = ""
                End If

                objProcedure.IpNo = Request("IPNO").ToString
                objProcedure.OuCode = Session("OutletCode").ToString()
            ElseIf Request("CallFrom") = "WE" Then
                Dim OutletCode As String = _ERDataBLL.GetClinicalOutlet
                If OutletCode <> "" Then
                    objProcedure.OuCode = OutletCode
                Else
                    Throw New Exception("Outlet Code Missing!")
                End If
                ' The visit number is attached only when the query string supplies a non-empty
                ' VisitNo.
                If Request("VisitNo") <> "" Then
                    objProcedure.VISIT_SLNO = Request("VisitNo").ToString
                End If

            Else
                If Request("RadRequest") = "Y" Then
                    objProcedure.OuCode = Session("OutletCode").ToString()
                Else
                    Dim CacounterCode As String = Session("CACounterCode").ToString()
                    ' dtOutlet is filled only in this branch. The per-row outlet code below reads
                    ' dtOutlet only under the same conditions.
                    dtOutlet = _objBillingbll.LoadOuCode(Session("CACounterCode").ToString.Trim(), Session("HoCode").ToString.Trim())
                    If dtOutlet.Rows.Count <> 0 Then
                        objProcedure.OuCode = dtOutlet.Rows(0)("CAC_REQOUCODE")
                    Else
                        Throw New Exception("Outlet Code Missing!")
                    End If
                End If
                If Request("VisitNo") <> "" Then
                    objProcedure.VISIT_SLNO = Request("VisitNo").ToString
                End If

            End If

            ' The user and hospital codes come from the session. A missing session entry makes
            ' ToString throw, which ends in the not-saved message.
            objProcedure.UserCode = Session("UserCode").ToString()
            objProcedure.MultiHospitalCode = Session("HoCode").ToString()
            Dim lstProcedureRequest As New List(Of Cylaza.Mediware.CAS.Core.ProcedureRequestDto)
            ' Builds one request object per grid row from the hidden inputs each row renders,
            ' including rows that are hidden as removed.
            For i As Integer = 0 To (RptProcedReq.Items.Count - 1)
                Dim objProcReq As New Cylaza.Mediware.CAS.Core.ProcedureRequestDto
                ' The procedure name is JavaScript-encoded because it is placed inside the
                ' single-quoted warning text of the client scripts below.
                Dim ProcedureCodeval As String = HttpUtility.JavaScriptStringEncode(DirectCast(RptProcedReq.Items(i).FindControl("hidProcedure"), HtmlInputHidden).Value)
                If DirectCast(RptProcedReq.Items(i).FindControl("hidProcedureCode"), HtmlInputHidden).Value = "" Then

                    _genfun.RunScript(Me, "ShowError('Warning','Procedure  cannot be blank');", False)
                    Dim imgedit As ImageButton = RptProcedReq.Items(i).FindControl("imgEdit")
                    imgedit.Focus()
                    _genfun.RunScript(Me, "SetDateTimePicker()", False)
                    Exit Sub
                End If
                ' When hidIpcCurStatus is PDD, the pickup checks are skipped. Page_Load sets PDD
                ' when IpcCurStatus is PDD, DBP, DBC or PCO.
                If hidIpcCurStatus.Value = "PDD" Then
                Else
                    ' A row whose procedure type is L needs a pickup container, a pickup person, a
                    ' date and a time. The checks stop at the first blank field of the first
                    ' failing row.
                    If DirectCast(RptProcedReq.Items(i).FindControl("hidproce"), HtmlInputHidden).Value = "L" Then
                        _genfun.RunScript(Me, "SetDateTimePicker()", False)
                        If DirectCast(RptProcedReq.Items(i).FindControl("hidContainerCode"), HtmlInputHidden).Value = "" Then
                            _genfun.RunScript(Me, "ShowError('Warning','Pickup Container Name cannot be blank for procedure " & ProcedureCodeval & " ');", True)
                            Dim imgedit As ImageButton = RptProcedReq.Items(i).FindControl("imgEdit")
                            imgedit.Focus()
                            _genfun.RunScript(Me, "ChangeTypemandatory()", False)
                            Exit Sub
                        End If

                        If DirectCast(RptProcedReq.Items(i).FindControl("hidPickUpBy"), HtmlInputHidden).Value = "" Then
                            _genfun.RunScript(Me, "ShowError('Warning','pickup by name cannot be blank for the procedure " & ProcedureCodeval & " ');", True)
                            Dim imgedit As ImageButton = RptProcedReq.Items(i).FindControl("imgEdit")
                            imgedit.Focus()
                            _genfun.RunScript(Me, "ChangeTypemandatory()", False)
                            Exit Sub
                        End If
                        If DirectCast(RptProcedReq.Items(i).FindControl("hidPickUpDate"), HtmlInputHidden).Value = "" Then
                            _genfun.RunScript(Me, "ShowError('Warning','Procedure date cannot be blank for procedure " & ProcedureCodeval & " ');", False)
                            Dim imgedit As ImageButton = RptProcedReq.Items(i).FindControl("imgEdit")
                            imgedit.Focus()
                            _genfun.RunScript(Me, "ChangeTypemandatory()", False)
                            Exit Sub
                        End If
                        If DirectCast(RptProcedReq.Items(i).FindControl("hidPickUpTime"), HtmlInputHidden).Value = "" Then
                            _genfun.RunScript(Me, "ShowError('Warning','pick up  time cannot be blank for procedure " & ProcedureCodeval & "');", False)
                            Dim imgedit As ImageButton = RptProcedReq.Items(i).FindControl("imgEdit")
                            imgedit.Focus()
                            _genfun.RunScript(Me, "ChangeTypemandatory()", False)
                            Exit Sub
                        End If

                    End If
                End If
                ' The quantity must be present and above zero. The hidden value is a string
                ' compared with 0, so VB converts it to a number; a non-numeric quantity throws
                ' and ends in the not-saved message.
                If DirectCast(RptProcedReq.Items(i).FindControl("hidPickupQty"), HtmlInputHidden).Value = "" Then
                    _genfun.RunScript(Me, "ShowError('Warning','Please enter quantity of " & ProcedureCodeval & "');", False)
                    Dim imgedit As ImageButton = RptProcedReq.Items(i).FindControl("imgEdit")
                    imgedit.Focus()
                    _genfun.RunScript(Me, "SetDateTimePicker()", False)
                    Exit Sub
                End If
                If DirectCast(RptProcedReq.Items(i).FindControl("hidPickupQty"), HtmlInputHidden).Value <= 0 Then
                    _genfun.RunScript(Me, "ShowError('Warning','Quantity cannot be zero for the procedure " & ProcedureCodeval & "');", False)
                    Dim imgedit As ImageButton = RptProcedReq.Items(i).FindControl("imgEdit")
                    imgedit.Focus()
                    _genfun.RunScript(Me, "ChangeTypemandatory()", False)
                    Exit Sub
                End If
                objProcReq.ProcCode = DirectCast(RptProcedReq.Items(i).FindControl("hidProcedureCode"), HtmlInputHidden).Value
                objProcReq.Priority = DirectCast(RptProcedReq.Items(i).FindControl("hidPriorityData"), HtmlInputHidden).Value
                Dim Pickupcode As String = DirectCast(RptProcedReq.Items(i).FindControl("hidContainerCode"), HtmlInputHidden).Value
                If Pickupcode <> "" Then
                    ' AddRow stores the container code with the colour after a comma, so only the
                    ' first four characters are kept as the container code. For example, C001,red
                    ' becomes C001. A code shorter than four characters makes Substring throw.
                    objProcReq.PPCCode = Pickupcode.Substring(0, 4)
                End If
                objProcReq.PicupTimeCode = DirectCast(RptProcedReq.Items(i).FindControl("hidPickUpTimeCode"), HtmlInputHidden).Value
                ' Val returns 0 for an empty or non-numeric item number instead of throwing.
                objProcReq.ItemSlno = Val(DirectCast(RptProcedReq.Items(i).FindControl("hidItemSlno"), HtmlInputHidden).Value)
                ' The pickup date is first tried as a 24-hour dd/MM/yyyy HH:mm value. PicupDate is
                ' set only when ConvertToDate reports success.
                If _genfun.ConvertToDate(DirectCast(RptProcedReq.Items(i).FindControl("hidPickUpDate"), HtmlInputHidden).Value, ProcReqDate, "dd/MM/yyyy HH:mm") Then
                    objProcReq.PicupDate = ProcReqDate
                End If
                ' If date text was posted but PicupDate still equals CDate("12:00:00 AM"), which
                ' is the default Date value, the text is parsed again as dd/MM/yyyy hh:mm tt, a
                ' 12-hour time with AM/PM. ParseExact throws when that format does not fit either,
                ' which ends in the not-saved message.
                If DirectCast(RptProcedReq.Items(i).FindControl("hidPickUpDate"), HtmlInputHidden).Value <> "" And objProcReq.PicupDate = CDate("12:00:00 AM") Then

                    Dim TaDateValue As String = DirectCast(RptProcedReq.Items(i).FindControl("hidPickUpDate"), HtmlInputHidden).Value
                    ProcReqDate = DateTime.ParseExact(TaDateValue, "dd/MM/yyyy hh:mm tt", System.Globalization.CultureInfo.InvariantCulture)
                    objProcReq.PicupDate = ProcReqDate
                End If
                objProcReq.Qty = DirectCast(RptProcedReq.Items(i).FindControl("hidPickupQty"), HtmlInputHidden).Value
                objProcReq.PickUpBy = DirectCast(RptProcedReq.Items(i).FindControl("hidPickUpBy"), HtmlInputHidden).Value
                ' The unit amount is converted with Convert.ToSingle. An empty value throws
                ' FormatException, and the save stops in the Catch.
                objProcReq.UnitAmount = (Convert.ToSingle(DirectCast(RptProcedReq.Items(i).FindControl("hidUnitAmount"), HtmlInputHidden).Value))
                ' Edited and Removed are true only when their hidden value equals 1. Saved is true
                ' for any value other than 0.
                objProcReq.IsEdited = IIf(DirectCast(RptProcedReq.Items(i).FindControl("hidEdited"), HtmlInputHidden).Value = 1, True, False)
                objProcReq.IsRemoved = IIf(DirectCast(RptProcedReq.Items(i).FindControl("hidRemoved"), HtmlInputHidden).Value = 1, True, False)
                objProcReq.IsSaved = IIf(DirectCast(RptProcedReq.Items(i).FindControl("hidSaved"), HtmlInputHidden).Value = 0, False, True)
                objProcReq.Remarks = DirectCast(RptProcedReq.Items(i).FindControl("hidRemarks"), HtmlInputHidden).Value
                Dim dtFutureStrDate As DateTime
                objProcReq.PatientNo = divLbl_pId.InnerText
                ' The optional future request date is parsed as dd/MM/yyyy and is set only when
                ' parsing succeeds.
                If _genfun.ConvertToDate(DirectCast(RptProcedReq.Items(i).FindControl("hidSelectDate"), HtmlInputHidden).Value, dtFutureStrDate, "dd/MM/yyyy") Then
                    objProcReq.FutureReqDate = dtFutureStrDate
                End If

                ' A removed row needs a reason in hidreason. Until one is posted, the reason
                ' dialog opens and nothing is saved. btSave_Click clears hidreason after each save
                ' attempt, so every save that removes rows asks for the reason again.
                If objProcReq.IsRemoved = True And hidreason.Value = "" Then

                    _genfun.RunScript(Me, "ReasonDialog();", True)
                    Exit Sub
                End If
                If objProcReq.IsEdited = True Or objProcReq.IsRemoved = True Then
                    objProcReq.ProcedureNo = Div_Proc_ReqNo.InnerText
                Else
                    objProcReq.ProcedureNo = Div_Proc_ReqNo.InnerText
                End If

                If objProcReq.IsEdited = True Then
                    EditedList.Add(1)
                End If

                If objProcReq.IsRemoved = True Then
                    Deletelist.Add(1)
                End If

                If objProcReq.IsSaved = True Then
                    SaveList.Add(1)
                End If

                ' Each row gets its outlet by the same rules as the header. The last branch is
                ' reached only for CA entry that is neither CallFrom WE nor a radiology request,
                ' which is the same case in which dtOutlet was filled.
                If hdnEntryFrom.Value <> "CA" And Request("CallFrom") <> "WE" Then
                    objProcReq.OuCode = Session("OutletCode").ToString()
                ElseIf Request("CallFrom") = "WE" Then
                    Dim OutletCode As String = _ERDataBLL.GetClinicalOutlet
                    If OutletCode <> "" Then
                        objProcReq.OuCode = OutletCode
                    Else
                        Throw New Exception("Outlet Code Missing!")
                    End If
                ElseIf Request("RadRequest") = "Y" Then
                    objProcReq.OuCode = Session("OutletCode").ToString()
                Else
                    If dtOutlet.Rows.Count <> 0 Then
                        objProcReq.OuCode = dtOutlet.Rows(0)("CAC_REQOUCODE")
                    Else
                        Throw New Exception("Outlet Code Missing!")
                    End If
                End If

                ' When the query string turns duplicate alerts on, each row not being removed is
                ' checked for the same procedure already billed today for this patient and IP
                ' number. hdnDuplicateSaveBool is True only while btnContinueSave_ServerClick
                ' runs, which is how a confirmed save skips this check.
                If Request("DuplicateAlert") = "Y" AndAlso objProcReq.IsRemoved = False Then
                    If hdnDuplicateSaveBool.Value <> "True" Then
                        Dim dtDuplicateProc As DataTable = New DataTable
                        Dim objDt As New Cylaza.Mediware.CAS.Domain.BillingBLL

                        dtDuplicateProc = objDt.Billing_GetDuplicateProcedure(objProcReq.PatientNo, objProcedure.IpNo, Date.Today, objProcReq.ProcCode, Session("HoCode"))

                        If dtDuplicateProc.Rows.Count > 0 Then
                            intDuplicatProcedures = 1
                            For Each dr As DataRow In dtDuplicateProc.Rows
                                ' Numbers each billed duplicate, for example "1." and "2." when
                                ' two billed lines match this procedure.
                                MsgStr = MsgStr.Append("" & CStr(Rowcount) & ". " & dr("PDC_DESC") & " </br>")
                                Rowcount += 1
                            Next
                        End If
                    End If
                    ' The dialog opens at the first row that has a billed duplicate, so the
                    ' message lists only that row's matches. The save stops until the user
                    ' confirms through btnContinueSave.
                    If hdnDuplicateSaveBool.Value <> "True" AndAlso intDuplicatProcedures = 1 Then
                        Dim savedtls As New StringBuilder
                        savedtls = savedtls.Append("<div style='text-align: center;'>The following procedures already billed on " & Date.Today & " </div></br>")
                        savedtls = savedtls.Append("<div style='text-align: left;padding-left: 25%;'> " & MsgStr.ToString & "</br></div> ")
                        savedtls = savedtls.Append("<div style='text-align: center;'>Do you want to continue? </div>")
                        DuplicateMsgContianer.InnerHtml = savedtls.ToString
                        _genfun.RunScript(Me, "DuplicateShow();", False)
                        Exit Sub

                    End If
                End If

                objProcReq.UserCode = Session("UserCode").ToString()
                ' LabType carries the row's report type. LabRequestSend is true only when the
                ' row's request flag is Y.
                objProcReq.LabType = DirectCast(RptProcedReq.Items(i).FindControl("hidMicroBiology"), HtmlInputHidden).Value
                objProcReq.LabRequestSend = IIf(DirectCast(RptProcedReq.Items(i).FindControl("hidMicrobioRequest"), HtmlInputHidden).Value = "Y", True, False)
                lstProcedureRequest.Add(objProcReq)
            Next

            ' The header flags sum up the rows. IsEdited and IsRemoved are true when at least one
            ' row has that flag. IsSaved is assigned only when some row was saved before. Every
            ' case uses the request number shown on screen.
            If EditedList.Count > 0 Then
                objProcedure.IsEdited = True
                objProcedure.ProcedureNo = Div_Proc_ReqNo.InnerText
            Else
                objProcedure.IsEdited = False
                objProcedure.ProcedureNo = Div_Proc_ReqNo.InnerText

            End If
            If Deletelist.Count > 0 Then

                objProcedure.IsRemoved = True
                objProcedure.ProcedureNo = Div_Proc_ReqNo.InnerText
            Else
                objProcedure.IsRemoved = False
                objProcedure.ProcedureNo = Div_Proc_ReqNo.InnerText

            End If

            If SaveList.Count > 0 Then
                objProcedure.IsSaved = True
                objProcedure.ProcedureNo = Div_Proc_ReqNo.InnerText
            End If

            objProcedure.ModuleCode = hdnEntryFrom.Value


            ' PDD is passed to the save only when the query string still carries an IpcCurStatus
            ' value and Page_Load mapped it to PDD. Otherwise an empty status is sent.
            Dim ipcstatus As String = ""
            If Len(Request("IpcCurStatus")) > 0 Then
                If hidIpcCurStatus.Value = "PDD" Then
                    ipcstatus = hidIpcCurStatus.Value
                Else
                    ipcstatus = ""
                End If
            End If


            ' CA entry passes CA as the module argument; every other entry passes an empty string.
            If hdnEntryFrom.Value <> "CA" Then
                dt = objPatientProcRequestBll.SaveProcedureRequest(objProcedure, lstProcedureRequest, "", "", ipcstatus)
            Else
                dt = objPatientProcRequestBll.SaveProcedureRequest(objProcedure, lstProcedureRequest, "CA", "", ipcstatus)
            End If

            ' On success, FillRepeater without a request number empties the grid and refreshes the
            ' history list. A False result shows the not-saved message. Save stays enabled either
            ' way.
            If dt Then
                _genfun.RunScript(Me, "ShowSuccess();", False)
                FillRepeater()
                btSave.Enabled = True
            Else
                ShowMessage("Procedure Request Not Saved", True)

                btSave.Enabled = True
            End If
        Catch ex As Exception
            _genfun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
            ShowMessage("Procedure Request Not Saved", True)
            btSave.Enabled = True
        End Try

    End Sub
    ''' <summary>
    ''' Description   : Show Message
    ''' </summary>
    ''' <param name="sMessage"></param>
    ''' <param name="bAutoHide"></param>
    ''' <remarks></remarks>
    Private Sub ShowMessage(ByVal sMessage As String, Optional ByVal bAutoHide As Boolean = True)
        ' An empty message clears and hides divMessage. Otherwise the text is written into it and
        ' shown, and with bAutoHide it fades out after a 6000 ms delay. The text is placed between
        ' single quotes in the script exactly as given.
        Dim objGen As New GenFunction
        Dim sScript As String

        If sMessage = "" Then
            sScript = "$('#divMessage').html('').hide();"
        Else
            sScript = "$('#divMessage').html('" & sMessage & "');$('#divMessage').show();"
            If bAutoHide Then
                sScript &= "$('#divMessage').delay(6000).fadeOut('slow');"
            End If
        End If
        objGen.RunScript(Me, sScript, False)
    End Sub
#End Region
#Region "Procedure information"
    ''' <summary>
    ''' Description   : Bind CommonProc
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub LoadCommonProc()
        ' Binds the common procedure packages, with the description as text and the code as value,
        ' and adds a --Select-- entry with value 0 at the top.
        Try

            Dim objIpProcRequest As New Cylaza.Mediware.CAS.Domain.IPProcRequestBLL
            _DtCommnProc = objIpProcRequest.GetCommonProcPackage()

            DdlCommnProc.DataSource = _DtCommnProc
            DdlCommnProc.DataTextField = "COC_DESC"
            DdlCommnProc.DataValueField = "CO_CODE"
            DdlCommnProc.DataBind()

            DdlCommnProc.Items.Insert(0, New System.Web.UI.WebControls.ListItem("--Select--", "0"))

        Catch Ex As Exception
            Dim objgen As New GenFunction
            objgen.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & Ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, Ex, "", "")
        End Try
    End Sub
    ''' <summary>
    ''' Description   : Fill Grid
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub FillCommonProc()
        Dim dt1 As New DataTable
        dt1.Columns.Add("Slno")
        dt1.Columns.Add("ProcedureName")
        dt1.Columns.Add("ProcedureCode")
        dt1.Columns.Add("Priority")
        dt1.Columns.Add("PickContainer")
        dt1.Columns.Add("PickContainerCode")
        dt1.Columns.Add("PickBy")
        dt1.Columns.Add("PickDate")
        dt1.Columns.Add("PickTime")
        dt1.Columns.Add("PickTimeCode")
        dt1.Columns.Add("Qty")
        dt1.Columns.Add("Removed")
        dt1.Columns.Add("Saved")
        dt1.Columns.Add("Edited")
        dt1.Columns.Add("PR_SLNO")
        dt1.Columns.Add("ItemSlno")
        dt1.Columns.Add("BMC_SLNO")
        dt1.Columns.Add("PAC_MARK")
        dt1.Columns.Add("Proced")
        dt1.Columns.Add("Remarks")
        dt1.Columns.Add("SelectDate")
    End Sub
    ''' <summary>
    ''' Description   : Default Doctor
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub setDefaultDoctor()

        ' Looks up the doctor named by the DoCode query value through a filter string. Single
        ' quotes in the value are doubled so it stays inside the quoted literal. The name is shown
        ' when a match is found, but HidDocCode takes the query value even when no doctor matched.
        Dim dtDefaultDoctor As New DataTable
        Dim objdocBll As New Cylaza.Mediware.CAS.Domain.DoctorBLL

        dtDefaultDoctor = objdocBll.GetDatatable("A.DO_CODE='" & Replace(Request("DoCode"), "'", "''") & "'", "", "", "")
        If dtDefaultDoctor.Rows.Count > 0 Then
            txtDocName.Value = dtDefaultDoctor.Rows(0)("DocName")

        End If
        HidDocCode.Value = Request("DoCode")
    End Sub
    ''' <summary>
    ''' Hides the amount cells when rates are not to be shown for the current module. Callers run it
    ''' after each bind because rebinding recreates the cells.
    ''' </summary>
    Private Sub ChkShowStatusAndHide()
        Dim objInpatientbind As New Cylaza.Mediware.CAS.Domain.InPatientBLL
        If objInpatientbind.CheckProcRateShowStatus(hdnEntryFrom.Value) = False Then
            Me.HideRateControls()
        End If
    End Sub

    ''' <summary>
    ''' Runs only when the repeater has child controls. It hides the footer total and amount fields,
    ''' each row's amount cell and the header's amount cell through CSS display instead of removing
    ''' them, so their values still post back.
    ''' </summary>
    Public Sub HideRateControls()
        If Not RptProcedReq.Controls.Count <= 0 Then
            With RptProcedReq.Controls(RptProcedReq.Controls.Count - 1).Controls(0)
                Dim Txttotal As HtmlTableCell = .FindControl("tdtotal")
                If Txttotal IsNot Nothing Then
                    Txttotal.Style.Add("display", "none")

                End If
                Dim tdTAprAmt As HtmlTableCell = .FindControl("tdTAprAmt")
                If tdTAprAmt IsNot Nothing Then
                    tdTAprAmt.Style.Add("display", "none")

                End If
                Dim TxtAmt As HtmlInputText = .FindControl("TxtAmount")
                If TxtAmt IsNot Nothing Then
                    TxtAmt.Style.Add("display", "none")

                End If

                Dim FAmt As HtmlTableCell = .FindControl("tdFAmt")
                If FAmt IsNot Nothing Then
                    FAmt.Style.Add("display", "none")

                End If
            End With

            With RptProcedReq
                Dim tdAmt As HtmlTableCell
                For i As Int32 = 0 To (RptProcedReq.Items.Count - 1)
                    tdAmt = .Items(i).FindControl("tdAmt")
                    If tdAmt IsNot Nothing Then
                        tdAmt.Style.Add("display", "none")
                    End If
                Next
            End With

            ' Controls(0) is the first repeater item, the header, and its amount cell is hidden.
            ' Focus then moves to the footer's procedure box.
            With Me.RptProcedReq.Controls(0).Controls(0)
                Dim tdAprAmt As HtmlTableCell = .FindControl("tdAprAmt")
                If tdAprAmt IsNot Nothing Then
                    tdAprAmt.Style.Add("display", "none")

                End If
                RptProcedReq.Controls(RptProcedReq.Controls.Count - 1).Controls(0).FindControl("TxtProcedurelist").Focus()
            End With
        End If
    End Sub
    ''' <summary>
    ''' Description  : Loads specific Rights like Delete Rights authorization
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks> 
    Private Function LoadSpecificRights() As Boolean
        Dim dtProcNClAuth As DataTable
        Dim objMenuBll As New Cylaza.Mediware.CAS.Domain.MenuBLL
        dtProcNClAuth = New DataTable
        Try
            ' Reads the user's menu rights for module NS and returns True only when a row with
            ' unique id PROCNCLAUTH is present. No rows, no match or any exception give False,
            ' which hides the delete and clear buttons of saved rows.
            dtProcNClAuth = objMenuBll.GetUserMenuData(Session("HoCode"), Session("UserCode"), Session("UserName"), "NS", "S", "")
            If dtProcNClAuth.Rows.Count > 0 Then
                Dim dtProcNclAuthRow As DataRow() = dtProcNClAuth.Select("CMENU_UNIQUEID='PROCNCLAUTH'")
                If dtProcNclAuthRow.Length > 0 Then
                    Return True
                Else
                    Return False

                End If
            Else
                Return False

            End If
        Catch ex As Exception

            Dim objGen As New GenFunction
            objGen.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
            Return False
        End Try

    End Function

#End Region
    ''' <summary>
    ''' Description  : Page Load Section
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim ipcstatus As String = ""

        Dim _DBnsinfo As New Cylaza.Mediware.CAS.Domain.NurseStationBLL
        Dim _nsdto As New Cylaza.Mediware.CAS.Core.NurseStationDto
        Dim _DBndoc As New Cylaza.Mediware.CAS.Domain.DoctorBLL
        ' The session is checked first. EntryFrom CA and CD both become CA in hdnEntryFrom, which
        ' later code uses to pick the visit-based paths. Any other value is copied as it is.
        _genfun.CheckSession()
        If Request("EntryFrom") = "CA" Or Request("EntryFrom") = "CD" Then
            hdnEntryFrom.Value = "CA"
        Else
            hdnEntryFrom.Value = Request("EntryFrom")
        End If


        If Not IsPostBack Then
            ' For CD entry, the counter code from CDCnCode fills the session only when the session
            ' has none, so an existing counter code is kept.
            If Request("EntryFrom") = "CD" Then
                If IsNothing(Session("CACounterCode")) Then
                    Session("CACounterCode") = Request("CDCnCode")
                End If
            End If

            ' Any of the status codes PDD, DBP, DBC or PCO sets hidIpcCurStatus to PDD, which
            ' skips the pickup checks in AddRow and SaveProcedure.
            If Len(Request("IpcCurStatus")) > 0 Then
                If Request("IpcCurStatus").ToString.Trim = "PDD" Or Request("IpcCurStatus").ToString.Trim = "DBP" Or Request("IpcCurStatus").ToString.Trim = "DBC" Or Request("IpcCurStatus").ToString.Trim = "PCO" Then
                    hidIpcCurStatus.Value = "PDD"
                End If
            End If
            ' Order matters. The outlet list must be bound before LoadInPatientInfo can select an
            ' outlet. hdnEntryFrom is already set, because FillRepeater and LoadInPatientInfo
            ' branch on it. hidLabtypeReq is set only further down, but FillRepeater without a
            ' request number does not read it.
            LoadLaboratory()
            FillRepeater()
            LoadInPatientInfo()
            LoadCommonProc()
            hidreason.Value = ""

            'Check Default doctor from Doc_Setting
            Dim dtDoc As DataTable = _DBndoc.GetUserWiseDoctors("", Request("DoCode"), "")
            ' When the user-wise doctor lookup for the query doctor code finds a name, it replaces
            ' the doctor that LoadInPatientInfo set. A null DoCode in that row leaves HidDocCode
            ' empty.
            If dtDoc.Rows.Count > 0 Then
                If Not IsDBNull(dtDoc.Rows(0)("DocName")) Then
                    txtDocName.Value = dtDoc.Rows(0)("DocName")
                    HidDocCode.Value = IIf(Not IsDBNull(dtDoc.Rows(0)("DoCode")), dtDoc.Rows(0)("DoCode"), "")

                End If
            End If

            ' GetNurseParam for the session outlet turns lab-type requests and pathology
            ' processing on or off. The Y/N hidden values post back with each request and control
            ' the microbiology and pathology logic in the grid and in FillRepeater.
            _nsdto = _DBnsinfo.GetNurseParam(HttpContext.Current.Session("OutletCode"))
            If _nsdto.LabtypeRequest = True Then
                hidLabtypeReq.Value = "Y"
            Else
                hidLabtypeReq.Value = "N"
            End If
            If _nsdto.PathologyPro = True Then
                hidPathologyPro.Value = "Y"
            Else
                hidPathologyPro.Value = "N"
            End If
        End If
        ' Rate hiding is skipped for CallFrom WE. The client scripts below are registered on every
        ' request, postbacks included, so the date pickers and dropdown behaviour are set up again
        ' after each round trip.
        If Request("CallFrom") <> "WE" Then
            ChkShowStatusAndHide()
        End If
        _genfun.RunScript(Me, "SetPagination();", False)
        _genfun.RunScript(Me, "SetDateTimePicker();", False)
        _genfun.RunScript(Me, "ChangeDrop();", False)
        _genfun.RunScript(Me, "ChangeTypemandatory();", False)
        RqstNoConatiner.Visible = False
        Dim callfrom As String = Request("CallFrom")

        ' For CallFrom WE or CA, the patient container, the title and the template button are
        ' hidden on the client, and WE also hides the NsToolDiv element.
        If Request("CallFrom") = "WE" Or Request("CallFrom") = "CA" Then
            _genfun.RunScript(Me,
                              "$('#Patinetoutcontainer').css('display','none');", True)
            If Request("CallFrom") = "WE" Then
                _genfun.RunScript(Me,
                              "$('#NsToolDiv').css('display','none');", True)
            End If

            _genfun.RunScript(Me,
                              "$('.TitleDisplay').css('display', 'none');", True)
            _genfun.RunScript(Me,
                              "$('#btnProcedureTemplate').css('display', 'none');", True)
        End If
    End Sub
    ''' <summary>
    '''  Procedure Request 
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Sub RptProcedReq_ItemCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.RepeaterCommandEventArgs) Handles RptProcedReq.ItemCommand
        ' Handles the grid's four commands. AddRow and DeleteRow first copy every row's hidden
        ' inputs into dt_Procedure, change that table and rebind. EditRow and ClearItem only move
        ' values between a row and the footer entry form.
        Try
            Dim dt_Procedure As New DataTable
            Dim dtnew As DataTable
            Dim Total As Double = 0
            Dim objgen As New GenFunction
            Dim dr As DataRow
            Dim tamount As Double = 0
            Dim SlNo, SlNo1 As Integer

            Dim strdocname As String = ""
            Dim strstr As String = ""
            Dim strProced As String = ""
            Dim packProc As Boolean = False
            Dim objMicro As New Cylaza.Mediware.CAS.Domain.MicroBiologyBLL
            ' Amount is typed Double here so that the Compute SUM in DeleteRow can add it; the
            ' other columns are strings.
            dt_Procedure.Columns.Add("Slno")
            dt_Procedure.Columns.Add("ProcedureName")
            dt_Procedure.Columns.Add("ProcedureCode")
            dt_Procedure.Columns.Add("Priority")
            dt_Procedure.Columns.Add("PickContainer")
            dt_Procedure.Columns.Add("PickContainerCode")
            dt_Procedure.Columns.Add("PickContainerColor")
            dt_Procedure.Columns.Add("PickBy")
            dt_Procedure.Columns.Add("PickDate")
            dt_Procedure.Columns.Add("PickTime")
            dt_Procedure.Columns.Add("PickTimeCode")
            dt_Procedure.Columns.Add("Qty")
            dt_Procedure.Columns.Add("Amount", System.Type.GetType("System.Double"))
            dt_Procedure.Columns.Add("TotalAmount")
            dt_Procedure.Columns.Add("UnitAmount")
            dt_Procedure.Columns.Add("Removed")
            dt_Procedure.Columns.Add("Saved")
            dt_Procedure.Columns.Add("Edited")
            dt_Procedure.Columns.Add("PR_SLNO")
            dt_Procedure.Columns.Add("ItemSlno")
            dt_Procedure.Columns.Add("BMC_SLNO")
            dt_Procedure.Columns.Add("PAC_MARK")
            dt_Procedure.Columns.Add("Proced")
            dt_Procedure.Columns.Add("ReportType")
            dt_Procedure.Columns.Add("SendRequest")
            dt_Procedure.Columns.Add("Remarks")
            dt_Procedure.Columns.Add("SelectDate")
            ' These client scripts are registered before the command runs, so they are sent even
            ' when a check exits early.
            objgen.RunScript(Me, "DrawPicker();", False)
            objgen.RunScript(Me, "ChangeTypemandatory()", False)
            Select Case e.CommandName
                Case "AddRow"
                    With RptProcedReq.Controls(RptProcedReq.Controls.Count - 1).Controls(0)
                        objgen.RunScript(Me, "SetDateTimePicker()", False)
                        ' AddRow checks the footer. The procedure must be filled both in the
                        ' hidden footer field and in the visible text box.
                        If DirectCast(.FindControl("TxtFootProcedurelist"), HtmlInputHidden).Value = "" Then
                            objgen.RunScript(Me, "ShowError('Warning','Procedure Name cannot be blank');", False)
                            DirectCast(.FindControl("TxtProcedurelist"), HtmlInputText).Focus()
                            objgen.RunScript(Me, "SetDateTimePicker()", False)
                            objgen.RunScript(Me, "ShowMicroBiobutton();", False)

                            objgen.RunScript(Me, "DisableItems();", False)
                            Exit Sub
                        End If


                        If DirectCast(.FindControl("TxtProcedurelist"), HtmlInputText).Value = "" Then
                            objgen.RunScript(Me, "ShowError('Warning','Procedure Name cannot be blank');", False)
                            DirectCast(.FindControl("TxtProcedurelist"), HtmlInputText).Focus()
                            objgen.RunScript(Me, "SetDateTimePicker()", False)
                            objgen.RunScript(Me, "DisableItems();", False)
                            Exit Sub
                        End If

                        ' With status PDD the pickup checks are skipped. Otherwise a type L
                        ' procedure needs a container, a pickup person, a date and a time, and the
                        ' date and time are each checked in both their hidden and visible
                        ' controls.
                        If hidIpcCurStatus.Value = "PDD" Then
                        Else
                            If DirectCast(.FindControl("hidProcedureType"), HtmlInputHidden).Value = "L" Then
                                objgen.RunScript(Me, "ShowMicroBiobutton();", False)
                                objgen.RunScript(Me, "SetDateTimePicker()", False)

                                ' The footer binding gives the container placeholder an empty
                                ' value, so leaving --Select-- chosen fails here.
                                If DirectCast(.FindControl("cmbContainer"), DropDownList).SelectedItem.Value = "" Then
                                    objgen.RunScript(Me, "ShowError('Warning','Pickup Container Name cannot be blank');", False)
                                    DirectCast(.FindControl("TxtPicupBy"), HtmlSelect).Focus()
                                    objgen.RunScript(Me, "ChangeTypemandatory()", False)
                                    objgen.RunScript(Me, "DisableItems();", False)
                                    Exit Sub
                                ElseIf DirectCast(.FindControl("cmbContainer"), DropDownList).SelectedItem.Value = "" Then
                                    objgen.RunScript(Me, "ShowMicroBiobutton();", False)

                                    objgen.RunScript(Me, "ShowError('Warning','Pickup Container Name cannot be blank');", False)
                                    DirectCast(.FindControl("TxtPicupBy"), HtmlSelect).Focus()
                                    objgen.RunScript(Me, "ChangeTypemandatory()", False)
                                    objgen.RunScript(Me, "DisableItems();", False)
                                    Exit Sub
                                End If
                                If DirectCast(.FindControl("TxtPicupBy"), HtmlSelect).Value = "" Then
                                    objgen.RunScript(Me, "ShowMicroBiobutton();", False)

                                    objgen.RunScript(Me, "ShowError('Warning','Pickup By Name cannot be blank');", False)
                                    DirectCast(.FindControl("TxtPicupBy"), HtmlSelect).Focus()
                                    objgen.RunScript(Me, "ChangeTypemandatory()", False)
                                    objgen.RunScript(Me, "DisableItems();", False)
                                    Exit Sub

                                End If

                                If DirectCast(.FindControl("TxtFootPrcDate"), HtmlInputHidden).Value = "" Then
                                    objgen.RunScript(Me, "ShowMicroBiobutton();", False)

                                    objgen.RunScript(Me, "ShowError('Warning','Procedure Date cannot be blank');", False)
                                    DirectCast(.FindControl("TxtPrcDate"), HtmlInputText).Focus()
                                    objgen.RunScript(Me, "ChangeTypemandatory()", False)
                                    objgen.RunScript(Me, "DisableItems();", False)
                                    Exit Sub
                                End If
                                If DirectCast(.FindControl("TxtPrcDate"), HtmlInputText).Value = "" Then
                                    objgen.RunScript(Me, "ShowMicroBiobutton();", False)

                                    objgen.RunScript(Me, "ShowError('Warning','Procedure Date cannot be blank');", False)
                                    DirectCast(.FindControl("TxtPrcDate"), HtmlInputText).Focus()
                                    objgen.RunScript(Me, "ChangeTypemandatory()", False)
                                    objgen.RunScript(Me, "DisableItems();", False)
                                    Exit Sub
                                End If

                                If DirectCast(.FindControl("TxtFootProcTime"), HtmlInputHidden).Value = "" Then
                                    objgen.RunScript(Me, "ShowMicroBiobutton();", False)

                                    objgen.RunScript(Me, "ShowError('Warning','Procedure Time cannot be blank');", False)
                                    DirectCast(.FindControl("TxtProcTime"), HtmlInputText).Focus()
                                    objgen.RunScript(Me, "ChangeTypemandatory()", False)
                                    objgen.RunScript(Me, "DisableItems();", False)
                                    Exit Sub
                                End If
                                If DirectCast(.FindControl("TxtProcTime"), HtmlInputText).Value = "" Then
                                    objgen.RunScript(Me, "ShowMicroBiobutton();", False)

                                    objgen.RunScript(Me, "ShowError('Warning','Procedure Time cannot be blank');", False)
                                    DirectCast(.FindControl("TxtProcTime"), HtmlInputText).Focus()
                                    objgen.RunScript(Me, "ChangeTypemandatory()", False)
                                    objgen.RunScript(Me, "DisableItems();", False)
                                    Exit Sub
                                End If

                                objgen.RunScript(Me, "ChangeTypemandatory()", False)
                            End If
                        End If


                        ' The blank check comes before the numeric check, so an empty box gives
                        ' its own warning instead of a conversion error.
                        If DirectCast(.FindControl("TxtQty"), HtmlInputText).Value = "" Then

                            objgen.RunScript(Me, "ShowMicroBiobutton();", False)
                            objgen.RunScript(Me, "ShowError('Warning','Quantity cannot be blank');", False)
                            DirectCast(.FindControl("TxtQty"), HtmlInputText).Focus()
                            objgen.RunScript(Me, "SetDateTimePicker()", False)
                            Exit Sub
                        End If
                        ' The quantity text is compared as a number. A non-numeric entry throws,
                        ' and the Catch logs it without warning the user.
                        If DirectCast(.FindControl("TxtQty"), HtmlInputText).Value <= 0 Then
                            objgen.RunScript(Me, "ShowMicroBiobutton();", False)
                            objgen.RunScript(Me, "ShowError('Warning','Quantity cannot be zero');", False)
                            DirectCast(.FindControl("TxtQty"), HtmlInputText).Focus()
                            objgen.RunScript(Me, "ChangeTypemandatory()", False)
                            Exit Sub
                        End If

                    End With
                    With RptProcedReq
                        dt_Procedure.Clear()
                        ' Copies every current row, hidden removed rows included, back into the
                        ' table, numbering Slno from 1 in display order.
                        For i As Int32 = 0 To (RptProcedReq.Items.Count - 1)
                            dr = dt_Procedure.NewRow
                            SlNo = SlNo + 1
                            dr("Slno") = SlNo
                            dr("ProcedureName") = DirectCast(.Items(i).FindControl("hidProcedure"), HtmlInputHidden).Value
                            dr("ProcedureCode") = DirectCast(.Items(i).FindControl("hidProcedureCode"), HtmlInputHidden).Value
                            dr("Priority") = DirectCast(.Items(i).FindControl("hidPriorityData"), HtmlInputHidden).Value
                            dr("PickContainer") = DirectCast(.Items(i).FindControl("hidContainerData"), HtmlInputHidden).Value
                            dr("PickContainerCode") = DirectCast(.Items(i).FindControl("hidContainerCode"), HtmlInputHidden).Value
                            dr("PickContainerColor") = DirectCast(.Items(i).FindControl("hidColorCode"), HtmlInputHidden).Value
                            dr("PickBy") = DirectCast(.Items(i).FindControl("hidPickUpBy"), HtmlInputHidden).Value
                            dr("PickDate") = DirectCast(.Items(i).FindControl("hidPickUpDate"), HtmlInputHidden).Value
                            dr("PickTime") = DirectCast(.Items(i).FindControl("hidPickUpTime"), HtmlInputHidden).Value
                            dr("PickTimeCode") = DirectCast(.Items(i).FindControl("hidPickUpTimeCode"), HtmlInputHidden).Value
                            dr("Qty") = DirectCast(.Items(i).FindControl("hidPickupQty"), HtmlInputHidden).Value
                            dr("Amount") = Convert.ToDouble(DirectCast(.Items(i).FindControl("hidAmount"), HtmlInputHidden).Value)
                            ' TotalAmount holds a running sum. For amounts 100, 50 and 25, the
                            ' rows get 100, 150 and 175.
                            Total = Convert.ToDouble(Total) + Convert.ToDouble(DirectCast(.Items(i).FindControl("hidAmount"), HtmlInputHidden).Value)

                            dr("TotalAmount") = Total
                            dr("Saved") = DirectCast(.Items(i).FindControl("hidSaved"), HtmlInputHidden).Value
                            dr("Removed") = DirectCast(.Items(i).FindControl("hidRemoved"), HtmlInputHidden).Value
                            dr("Edited") = DirectCast(.Items(i).FindControl("hidEdited"), HtmlInputHidden).Value
                            dr("ItemSlno") = DirectCast(.Items(i).FindControl("hidItemSlno"), HtmlInputHidden).Value
                            dr("UnitAmount") = DirectCast(.Items(i).FindControl("hidUnitAmount"), HtmlInputHidden).Value
                            dr("PR_SLNO") = DirectCast(.Items(i).FindControl("hidPrSlNo"), HtmlInputHidden).Value
                            dr("Proced") = DirectCast(.Items(i).FindControl("hidproce"), HtmlInputHidden).Value
                            dr("ReportType") = DirectCast(.Items(i).FindControl("hidMicroBiology"), HtmlInputHidden).Value
                            dr("SendRequest") = DirectCast(.Items(i).FindControl("hidMicrobioRequest"), HtmlInputHidden).Value
                            dr("BMC_SLNO") = DirectCast(.Items(i).FindControl("hidBMCSLNO"), HtmlInputHidden).Value
                            dr("Remarks") = DirectCast(.Items(i).FindControl("hidRemarks"), HtmlInputHidden).Value
                            dr("SelectDate") = DirectCast(.Items(i).FindControl("hidSelectDate"), HtmlInputHidden).Value
                            dr("PAC_MARK") = "N"
                            ' SlNo1 ends as the item number of the last row, and a new row gets
                            ' SlNo1 + 1. For item numbers 1, 2 and 5 in that order, the next one
                            ' is 6. An empty item number makes CInt throw.
                            SlNo1 = CInt(dr("ItemSlno"))
                            dt_Procedure.Rows.Add(dr)

                        Next

                    End With
                    With RptProcedReq.Controls(RptProcedReq.Controls.Count - 1).Controls(0)

                        ' When the page is opened with Pending=Y and a new procedure is being
                        ' added, the procedure is refused if GetPendingProcedureCounts returns
                        ' rows for it on this IP number. IpNo is read with ToString, so it must be
                        ' in the query string.
                        If Request("Pending") = "Y" AndAlso hdnMode.Value = "" Then
                            Dim _PatProcBll As New Cylaza.Mediware.CAS.Domain.IPProcRequestBLL
                            Dim dtPNd As DataTable
                            Dim strProcCode As String = DirectCast(.FindControl("hidFootprocedureCode"), HtmlInputHidden).Value
                            Dim strIpno As String = Request.QueryString("IpNo").ToString()
                            dtPNd = _PatProcBll.GetPendingProcedureCounts(strProcCode, strIpno)

                            If dtPNd.Rows.Count > 0 Then
                                objgen.RunScript(Me, "ShowError('Warning','" & HttpUtility.JavaScriptStringEncode(dtPNd.Rows(0)("PDC_DESC").ToString()) & " is Pending to Bill');", False)
                                Exit Sub
                            End If

                        End If
                        ' In edit mode, the row whose item number matches the footer's hidden item
                        ' number is updated in place and flagged Edited, and hdnMode is reset so
                        ' the next add creates a new row. Otherwise a new row is made only when
                        ' its procedure code is not already in the grid; a duplicate code is
                        ' refused.
                        If Not dt_Procedure.Select("ItemSlno='" & DirectCast(.FindControl("hidFootItemSlno"), HtmlInputHidden).Value & "'").Count = 0 And hdnMode.Value = "E" Then
                            hdnMode.Value = ""
                            dr = dt_Procedure.Select("ItemSlno='" & DirectCast(.FindControl("hidFootItemSlno"), HtmlInputHidden).Value & "'").FirstOrDefault
                            dr("Edited") = 1

                        ElseIf dt_Procedure.Select("ProcedureCode='" & DirectCast(.FindControl("hidFootprocedureCode"), HtmlInputHidden).Value & "'").Count = 0 Then

                            ' New rows start unsaved, not removed and not edited, with an empty
                            ' request line number, so SaveProcedure sends them as new lines.
                            dr = dt_Procedure.NewRow
                            SlNo = SlNo + 1
                            dr("SlNo") = SlNo
                            dr("Saved") = 0
                            dr("Removed") = 0
                            dr("Edited") = 0
                            dr("PR_SLNO") = ""
                            dr("BMC_SLNO") = DirectCast(.FindControl("hidFooterBMCSLNO"), HtmlInputHidden).Value
                            dr("PAC_MARK") = "N"
                            dr("ItemSlno") = SlNo1 + 1
                        Else
                            objgen.RunScript(Me, "ShowError('Warning','Procedure Already added');", False)
                            DirectCast(.FindControl("TxtProcedurelist"), HtmlInputText).Focus()
                            Exit Sub
                        End If
                        dr("ProcedureName") = DirectCast(.FindControl("TxtProcedurelist"), HtmlInputText).Value
                        dr("ProcedureCode") = DirectCast(.FindControl("hidFootprocedureCode"), HtmlInputHidden).Value
                        dr("Priority") = DirectCast(.FindControl("cmbPriority"), DropDownList).SelectedItem.Value
                        ' The placeholder text is not stored as the container name. The container
                        ' code stores the code and the colour joined by a comma when a colour
                        ' exists: C001 and red give C001,red, which SaveProcedure cuts back to
                        ' four characters.
                        If DirectCast(.FindControl("cmbContainer"), DropDownList).SelectedItem.Text <> "--Select--" Then
                            dr("PickContainer") = DirectCast(.FindControl("cmbContainer"), DropDownList).SelectedItem.Text
                        End If
                        dr("PickContainerCode") = DirectCast(.FindControl("hidFootContainerCode"), HtmlInputHidden).Value & IIf(DirectCast(.FindControl("hidFootContainerColor"), HtmlInputHidden).Value = "", "", "," & DirectCast(.FindControl("hidFootContainerColor"), HtmlInputHidden).Value)
                        dr("PickContainerColor") = DirectCast(.FindControl("hidFootContainerColor"), HtmlInputHidden).Value
                        dr("PickBy") = DirectCast(.FindControl("TxtPicupBy"), HtmlSelect).Value
                        dr("PickDate") = DirectCast(.FindControl("TxtPrcDate"), HtmlInputText).Value
                        dr("PickTime") = DirectCast(.FindControl("TxtProcTime"), HtmlInputText).Value
                        dr("PickTimeCode") = DirectCast(.FindControl("hidFootProcTimeCode"), HtmlInputHidden).Value
                        dr("Qty") = DirectCast(.FindControl("TxtQty"), HtmlInputText).Value
                        dr("Amount") = Convert.ToDouble(DirectCast(.FindControl("TxtAmount"), HtmlInputText).Value)
                        tamount = Convert.ToDouble(tamount) + Convert.ToDouble(DirectCast(.FindControl("TxtAmount"), HtmlInputText).Value)

                        dr("TotalAmount") = tamount
                        dr("UnitAmount") = DirectCast(.FindControl("HidUnitAmount"), HtmlInputHidden).Value

                        dr("Proced") = DirectCast(.FindControl("hidProcedureType"), HtmlInputHidden).Value

                        dr("ReportType") = DirectCast(.FindControl("hidFooterMicroBiology"), HtmlInputHidden).Value
                        dr("SendRequest") = DirectCast(.FindControl("hidFooterSendRequest"), HtmlInputHidden).Value

                        dr("BMC_SLNO") = DirectCast(.FindControl("hidFooterBMCSLNO"), HtmlInputHidden).Value
                        dr("Remarks") = DirectCast(.FindControl("txtRemarks"), HtmlTextArea).Value
                        dr("SelectDate") = DirectCast(.FindControl("txtSelectDate"), HtmlInputText).Value


                        ' After the update above, an edited row is already in the table and is
                        ' found by its code, so only a new row is added here.
                        If dt_Procedure.Select("ProcedureCode='" & DirectCast(.FindControl("hidFootprocedureCode"), HtmlInputHidden).Value & "'").Count = 0 Then
                            dt_Procedure.Rows.Add(dr)
                        End If

                    End With

                    ' For a billed request, the form stays read-only after the rebind: every input
                    ' is disabled on the client except the close and view buttons.
                    If hdnBillstatus.Value = "Y" Then
                        objgen.RunScript(Me, "$(document).ready(function() {    $('input, select,  textarea').attr('disabled','disabled'); });", False)
                        objgen.RunScript(Me, "$(document).ready(function() {    $('#CloseButton, #btnView').removeAttr('disabled'); });", False)

                    End If

                    dt_Procedure.AcceptChanges()
                    RptProcedReq.DataSource = dt_Procedure
                    RptProcedReq.DataBind()
                    tamount = 0

                    ' The footer total counts only rows whose Removed value is 0, summed as
                    ' Single. Visible rows of 120.5 and 80 give 200.50. An empty grid gives .00,
                    ' because the # placeholder drops a zero integer part.
                    For i As Int32 = 0 To (RptProcedReq.Items.Count - 1)
                        If DirectCast(RptProcedReq.Items(i).FindControl("hidRemoved"), HtmlInputHidden).Value = "0" Then
                            tamount = Convert.ToSingle(tamount) + Convert.ToSingle(DirectCast(RptProcedReq.Items(i).FindControl("hidAmount"), HtmlInputHidden).Value)
                        Else
                            tamount = Convert.ToSingle(tamount)
                        End If
                    Next
                    With RptProcedReq.Controls(RptProcedReq.Controls.Count - 1).Controls(0)
                        Dim txtfottotal As HtmlTableCell = .FindControl("tdtotal")
                        txtfottotal.InnerHtml = tamount.ToString("#.00")
                    End With

                    RptProcedReq.Controls(RptProcedReq.Controls.Count - 1).Controls(0).FindControl("TxtProcedurelist").Focus()

                    Dim txtstatus As HtmlInputText = RptProcedReq.Controls(RptProcedReq.Controls.Count - 1).Controls(0).FindControl("TxtPrcDate")
                    txtstatus.Value = ""
                    Me.ViewState("Added") = "Y"
                Case "EditRow"
                    ' Puts the page into edit mode and copies the chosen row's hidden values into
                    ' the footer controls, so the next AddRow updates that row instead of adding
                    ' one.
                    hdnMode.Value = "E"
                    With RptProcedReq
                        dt_Procedure.Clear()
                        For i As Int32 = 0 To (RptProcedReq.Items.Count - 1)
                            ' The command argument is the row's item number. This loop leaves
                            ' dt_Procedure empty and only fills the footer.
                            If e.CommandArgument = DirectCast(.Items(i).FindControl("hidItemSlno"), HtmlInputHidden).Value Then
                                With RptProcedReq.Controls(RptProcedReq.Controls.Count - 1).Controls(0)
                                    objgen.RunScript(Me, "SetDateTimePicker();", False)
                                    objgen.RunScript(Me, "ChangeTypemandatory()", False)
                                    DirectCast(.FindControl("TxtProcedurelist"), HtmlInputText).Value = DirectCast(RptProcedReq.Items(i).FindControl("hidProcedure"), HtmlInputHidden).Value
                                    DirectCast(.FindControl("TxtFootProcedurelist"), HtmlInputHidden).Value = DirectCast(RptProcedReq.Items(i).FindControl("hidProcedure"), HtmlInputHidden).Value
                                    DirectCast(.FindControl("hidFootprocedureCode"), HtmlInputHidden).Value = DirectCast(RptProcedReq.Items(i).FindControl("hidProcedureCode"), HtmlInputHidden).Value
                                    ' Setting SelectedValue to a priority that is not in the list
                                    ' throws. The Catch logs it and the footer stays partly
                                    ' filled.
                                    DirectCast(.FindControl("cmbPriority"), DropDownList).SelectedValue = DirectCast(RptProcedReq.Items(i).FindControl("hidPriorityData"), HtmlInputHidden).Value.Trim()


                                    DirectCast(.FindControl("cmbFootPriority"), HtmlInputHidden).Value = DirectCast(RptProcedReq.Items(i).FindControl("hidPriorityData"), HtmlInputHidden).Value
                                    Dim strPickupcode As String = DirectCast(RptProcedReq.Items(i).FindControl("hidContainerCode"), HtmlInputHidden).Value
                                    If strPickupcode <> "" Then

                                        DirectCast(.FindControl("cmbContainer"), DropDownList).SelectedValue = strPickupcode
                                        DirectCast(.FindControl("cmbFootContainer"), HtmlInputHidden).Value = DirectCast(RptProcedReq.Items(i).FindControl("hidContainerData"), HtmlInputHidden).Value
                                        DirectCast(.FindControl("hidFootContainerCode"), HtmlInputHidden).Value = DirectCast(RptProcedReq.Items(i).FindControl("hidContainerCode"), HtmlInputHidden).Value
                                        DirectCast(.FindControl("hidFootContainerColor"), HtmlInputHidden).Value = DirectCast(RptProcedReq.Items(i).FindControl("hidColorCode"), HtmlInputHidden).Value
                                        Dim tdContainer As HtmlTableCell = .FindControl("tdContainer")
                                        tdContainer.Attributes.Add("style", "background-color:" & DirectCast(RptProcedReq.Items(i).FindControl("hidColorCode"), HtmlInputHidden).Value)


                                    End If
                                    DirectCast(.FindControl("TxtPicupBy"), HtmlSelect).Value = DirectCast(RptProcedReq.Items(i).FindControl("hidPickUpBy"), HtmlInputHidden).Value
                                    DirectCast(.FindControl("txtFootpickupBy"), HtmlInputHidden).Value = DirectCast(RptProcedReq.Items(i).FindControl("hidPickUpBy"), HtmlInputHidden).Value
                                    DirectCast(.FindControl("TxtPrcDate"), HtmlInputText).Value = DirectCast(RptProcedReq.Items(i).FindControl("hidPickUpDate"), HtmlInputHidden).Value
                                    DirectCast(.FindControl("TxtFootPrcDate"), HtmlInputHidden).Value = DirectCast(RptProcedReq.Items(i).FindControl("hidPickUpDate"), HtmlInputHidden).Value
                                    DirectCast(.FindControl("TxtProcTime"), HtmlInputText).Value = DirectCast(RptProcedReq.Items(i).FindControl("hidPickUpTime"), HtmlInputHidden).Value
                                    DirectCast(.FindControl("TxtFootProcTime"), HtmlInputHidden).Value = DirectCast(RptProcedReq.Items(i).FindControl("hidPickUpTime"), HtmlInputHidden).Value
                                    DirectCast(.FindControl("hidFootProcTimeCode"), HtmlInputHidden).Value = DirectCast(RptProcedReq.Items(i).FindControl("hidPickUpTimeCode"), HtmlInputHidden).Value
                                    ' The time value field gets only the date part of the pickup
                                    ' date, which is the text before the first space.
                                    DirectCast(.FindControl("hidFootProcTimeValue"), HtmlInputHidden).Value = DirectCast(RptProcedReq.Items(i).FindControl("hidPickUpDate"), HtmlInputHidden).Value.Split(" "c)(0)
                                    DirectCast(.FindControl("TxtQty"), HtmlInputText).Value = DirectCast(RptProcedReq.Items(i).FindControl("hidPickupQty"), HtmlInputHidden).Value
                                    DirectCast(.FindControl("TxtFootQty"), HtmlInputHidden).Value = DirectCast(RptProcedReq.Items(i).FindControl("hidPickupQty"), HtmlInputHidden).Value
                                    DirectCast(.FindControl("TxtAmount"), HtmlInputText).Value = DirectCast(RptProcedReq.Items(i).FindControl("hidAmount"), HtmlInputHidden).Value
                                    DirectCast(.FindControl("HidUnitAmount"), HtmlInputHidden).Value = DirectCast(RptProcedReq.Items(i).FindControl("hidUnitAmount"), HtmlInputHidden).Value
                                    DirectCast(.FindControl("hidFootItemSlno"), HtmlInputHidden).Value = DirectCast(RptProcedReq.Items(i).FindControl("hidItemSlno"), HtmlInputHidden).Value
                                    DirectCast(.FindControl("hidFooterMicroBiology"), HtmlInputHidden).Value = DirectCast(RptProcedReq.Items(i).FindControl("hidMicroBiology"), HtmlInputHidden).Value
                                    DirectCast(.FindControl("hidFooterSendRequest"), HtmlInputHidden).Value = DirectCast(RptProcedReq.Items(i).FindControl("hidMicrobioRequest"), HtmlInputHidden).Value
                                    DirectCast(.FindControl("hidProcedureType"), HtmlInputHidden).Value = DirectCast(RptProcedReq.Items(i).FindControl("hidproce"), HtmlInputHidden).Value

                                    DirectCast(.FindControl("hidFooterPRSlno"), HtmlInputHidden).Value = DirectCast(RptProcedReq.Items(i).FindControl("hidPrSlNo"), HtmlInputHidden).Value
                                    DirectCast(.FindControl("hidFooterBMCSLNO"), HtmlInputHidden).Value = DirectCast(RptProcedReq.Items(i).FindControl("hidBMCSLNO"), HtmlInputHidden).Value
                                    DirectCast(.FindControl("txtRemarks"), HtmlTextArea).Value = DirectCast(RptProcedReq.Items(i).FindControl("hidRemarks"), HtmlInputHidden).Value
                                    DirectCast(.FindControl("txtSelectDate"), HtmlInputText).Value = DirectCast(RptProcedReq.Items(i).FindControl("hidSelectDate"), HtmlInputHidden).Value
                                    Dim _dcClear As ImageButton
                                    _dcClear = .FindControl("imgclear")
                                    Dim strsaved As String = DirectCast(RptProcedReq.Items(i).FindControl("hidSaved"), HtmlInputHidden).Value
                                    ' The clear button of a saved row is shown only to users with
                                    ' the PROCNCLAUTH right. Unsaved rows always get it.
                                    If strsaved = 1 Then
                                        If LoadSpecificRights() = False Then
                                            _dcClear.Visible = False
                                        Else
                                            _dcClear.Visible = True
                                        End If
                                    Else
                                        _dcClear.Visible = True
                                    End If


                                    If hdnBillstatus.Value = "Y" Then
                                        objgen.RunScript(Me, "$(document).ready(function() {    $('input, select,  textarea').attr('disabled','disabled'); });", False)
                                        objgen.RunScript(Me, "$(document).ready(function() {    $('#CloseButton, #btnView').removeAttr('disabled'); });", False)
                                        objgen.RunScript(Me, "$(document).ready(function() {   $('input[id*= ImgMicroRequest]').removeAttr('disabled'); });", False)
                                        objgen.RunScript(Me, "$(document).ready(function() {   $('input[id*= imgAdd]').removeAttr('disabled'); });", False)

                                    End If

                                    Dim imgpathology As ImageButton
                                    imgpathology = .FindControl("ImgMicroRequest")
                                    If hidLabtypeReq.Value = "Y" Then

                                        ' In VB, And binds tighter than Or, so a microbiology (M)
                                        ' row always shows the request icon, while a pathology (H)
                                        ' row needs pathology processing switched on. The icon
                                        ' image and tooltip show whether the request was already
                                        ' sent.
                                        If DirectCast(RptProcedReq.Items(i).FindControl("hidMicroBiology"), HtmlInputHidden).Value = "M" Or DirectCast(RptProcedReq.Items(i).FindControl("hidMicroBiology"), HtmlInputHidden).Value = "H" And hidPathologyPro.Value = "Y" Then

                                            imgpathology.Attributes.Add("style", "display:block")

                                            If DirectCast(RptProcedReq.Items(i).FindControl("hidMicrobioRequest"), HtmlInputHidden).Value = "Y" Then

                                                imgpathology.ImageUrl = "../Img/PathologySend.png"
                                                If DirectCast(RptProcedReq.Items(i).FindControl("hidMicroBiology"), HtmlInputHidden).Value = "M" Then
                                                    imgpathology.ToolTip = "Click here for edit microbiology request."
                                                ElseIf DirectCast(RptProcedReq.Items(i).FindControl("hidMicroBiology"), HtmlInputHidden).Value = "H" Then
                                                    imgpathology.ToolTip = "Click here for edit pathology request."
                                                End If

                                            Else
                                                imgpathology.ImageUrl = "../Img/PathologyPending.png"
                                                If DirectCast(RptProcedReq.Items(i).FindControl("hidMicroBiology"), HtmlInputHidden).Value = "M" Then
                                                    imgpathology.ToolTip = "Microbiology request not send yet."
                                                ElseIf DirectCast(RptProcedReq.Items(i).FindControl("hidMicroBiology"), HtmlInputHidden).Value = "H" Then
                                                    imgpathology.ToolTip = "Pathology request not send yet."
                                                End If
                                            End If

                                        Else
                                            imgpathology.Attributes.Add("style", "display:none")
                                        End If
                                    Else
                                        imgpathology.Attributes.Add("style", "display:none")
                                    End If

                                End With


                            End If
                        Next
                    End With

                Case "DeleteRow"

                    ' If the chosen row is unsaved, the table is rebuilt without it. If it is
                    ' saved, it is kept and marked Removed, so SaveProcedure can send it as a
                    ' removal and RptProcedReq_ItemDataBound hides it.
                    With RptProcedReq
                        dt_Procedure.Clear()
                        For i As Int32 = 0 To (RptProcedReq.Items.Count - 1)
                            If hidLabtypeReq.Value = "Y" Then
                                ' For an unsaved lab row, its microbiology request is deleted or
                                ' its pathology request cancelled first. If that call returns
                                ' False, the handler exits and the grid is left unchanged.
                                If e.CommandArgument = DirectCast(.Items(i).FindControl("hidItemSlno"), HtmlInputHidden).Value And Not DirectCast(.Items(i).FindControl("hidSaved"), HtmlInputHidden).Value = 1 Then

                                    If DirectCast(RptProcedReq.Items(i).FindControl("hidMicroBiology"), HtmlInputHidden).Value = "M" Then

                                        If objMicro.DeleteMicroBiorequest(Request.Item("Pt_No"), Request.Item("IPNo"), DirectCast(RptProcedReq.Items(i).FindControl("hidProcedureCode"), HtmlInputHidden).Value, "") = False Then
                                            Exit Sub
                                        End If
                                    ElseIf DirectCast(RptProcedReq.Items(i).FindControl("hidMicroBiology"), HtmlInputHidden).Value = "H" And hidPathologyPro.Value = "Y" Then

                                        If objMicro.CancelPathologyRequest(Request.Item("Pt_No"), Request.Item("IPNo"), Request.Item("DoCode"), DirectCast(RptProcedReq.Items(i).FindControl("hidProcedureCode"), HtmlInputHidden).Value, "", 0) = False Then
                                            Exit Sub
                                        End If
                                    End If

                                End If
                            End If
                            ' Keeps every row except the unsaved row being deleted; saved rows
                            ' always pass this test.
                            If e.CommandArgument <> DirectCast(.Items(i).FindControl("hidItemSlno"), HtmlInputHidden).Value Or DirectCast(.Items(i).FindControl("hidSaved"), HtmlInputHidden).Value = 1 Then

                                dr = dt_Procedure.NewRow
                                SlNo = SlNo + 1
                                dr("Slno") = SlNo
                                dr("ProcedureName") = DirectCast(.Items(i).FindControl("hidProcedure"), HtmlInputHidden).Value
                                dr("ProcedureCode") = DirectCast(.Items(i).FindControl("hidProcedureCode"), HtmlInputHidden).Value
                                dr("Priority") = DirectCast(.Items(i).FindControl("hidPriorityData"), HtmlInputHidden).Value
                                dr("PickContainer") = DirectCast(.Items(i).FindControl("hidContainerData"), HtmlInputHidden).Value
                                dr("PickContainerCode") = DirectCast(.Items(i).FindControl("hidContainerCode"), HtmlInputHidden).Value
                                dr("PickContainerColor") = DirectCast(.Items(i).FindControl("hidColorCode"), HtmlInputHidden).Value
                                dr("PickBy") = DirectCast(.Items(i).FindControl("hidPickUpBy"), HtmlInputHidden).Value
                                dr("PickDate") = DirectCast(.Items(i).FindControl("hidPickUpDate"), HtmlInputHidden).Value
                                dr("PickTime") = DirectCast(.Items(i).FindControl("hidPickUpTime"), HtmlInputHidden).Value
                                dr("PickTimeCode") = DirectCast(.Items(i).FindControl("hidPickUpTimeCode"), HtmlInputHidden).Value
                                dr("Qty") = DirectCast(.Items(i).FindControl("hidPickupQty"), HtmlInputHidden).Value
                                dr("Amount") = Convert.ToDouble(DirectCast(.Items(i).FindControl("hidAmount"), HtmlInputHidden).Value)
                                dr("UnitAmount") = DirectCast(.Items(i).FindControl("hidUnitAmount"), HtmlInputHidden).Value
                                dr("Saved") = DirectCast(.Items(i).FindControl("hidSaved"), HtmlInputHidden).Value
                                dr("Edited") = DirectCast(.Items(i).FindControl("hidEdited"), HtmlInputHidden).Value
                                dr("Proced") = DirectCast(.Items(i).FindControl("hidproce"), HtmlInputHidden).Value
                                Dim slnoval As String = DirectCast(.Items(i).FindControl("hidItemSlno"), HtmlInputHidden).Value

                                Dim strsavedcode As String = DirectCast(.Items(i).FindControl("hidSaved"), HtmlInputHidden).Value
                                ' The saved row being deleted gets Removed 1; every other row
                                ' keeps its posted value.
                                If e.CommandArgument = DirectCast(.Items(i).FindControl("hidItemSlno"), HtmlInputHidden).Value And DirectCast(.Items(i).FindControl("hidSaved"), HtmlInputHidden).Value = 1 Then

                                    dr("Removed") = 1
                                Else
                                    dr("Removed") = DirectCast(.Items(i).FindControl("hidRemoved"), HtmlInputHidden).Value
                                End If
                                dr("ItemSlno") = DirectCast(.Items(i).FindControl("hidItemSlno"), HtmlInputHidden).Value
                                SlNo1 = CInt(dr("ItemSlno"))
                                dr("BMC_SLNO") = "N"
                                Total = Convert.ToDouble(Total) + Convert.ToDouble(DirectCast(.Items(i).FindControl("hidAmount"), HtmlInputHidden).Value)
                                dr("PAC_MARK") = "N"
                                dr("PR_SLNO") = DirectCast(.Items(i).FindControl("hidPrSlNo"), HtmlInputHidden).Value
                                dr("ReportType") = DirectCast(.Items(i).FindControl("hidMicroBiology"), HtmlInputHidden).Value
                                dr("SendRequest") = DirectCast(.Items(i).FindControl("hidMicrobioRequest"), HtmlInputHidden).Value
                                dr("SendRequest") = DirectCast(.Items(i).FindControl("hidMicrobioRequest"), HtmlInputHidden).Value
                                dr("BMC_SLNO") = DirectCast(.Items(i).FindControl("hidBMCSLNO"), HtmlInputHidden).Value
                                dr("Remarks") = DirectCast(.Items(i).FindControl("hidRemarks"), HtmlInputHidden).Value
                                dr("SelectDate") = DirectCast(.Items(i).FindControl("hidSelectDate"), HtmlInputHidden).Value
                                dt_Procedure.Rows.Add(dr)
                            End If
                        Next

                        objgen.RunScript(Me, "SetDateTimePicker();", False)
                        objgen.RunScript(Me, "ChangeTypemandatory()", False)

                        dt_Procedure.AcceptChanges()
                        RptProcedReq.DataSource = dt_Procedure
                        RptProcedReq.DataBind()
                        ' The total leaves out removed rows by comparing the string column with
                        ' '1'. An empty result gives DBNull, which is shown as 0.00.
                        Dim objTotal As Object = dt_Procedure.Compute("SUM(Amount)", "Removed <> '1'")
                        If dt_Procedure.Rows.Count = 0 Then
                            ' When the grid becomes empty, the list of inserted template codes is
                            ' cleared, so those templates can be inserted again.
                            Me.ViewState("Tempcode") = ""
                        End If
                        With RptProcedReq.Controls(RptProcedReq.Controls.Count - 1).Controls(0)
                            Dim txtfottotal As HtmlTableCell = .FindControl("tdtotal")
                            txtfottotal.InnerHtml = IIf(IsDBNull(objTotal), "0.00", objTotal)
                        End With
                        RptProcedReq.Controls(RptProcedReq.Controls.Count - 1).Controls(0).FindControl("TxtProcedurelist").Focus()
                    End With

                Case "ClearItem"
                    With RptProcedReq.Controls(RptProcedReq.Controls.Count - 1).Controls(0)
                        ' Empties the footer. Outside edit mode, if the footer procedure's
                        ' microbiology or pathology request was already sent, that request is
                        ' removed first, and a False result stops the clear.
                        Dim ppath As Integer = (If(DirectCast(.FindControl("hidFooterMicroBiology"), HtmlInputHidden).Value = "M" AndAlso DirectCast(.FindControl("hidFooterSendRequest"), HtmlInputHidden).Value = "Y", 1, 0))
                        ' ppath is an Integer and the comparison is a Boolean, so And works
                        ' bitwise. 1 And True (-1) gives 1, which runs the branch; 1 And False
                        ' gives 0.
                        If ppath And (hdnMode.Value <> "E") Then
                            If objMicro.DeleteMicroBiorequest(Request.Item("Pt_No"), Request.Item("IPNo"), DirectCast(.FindControl("hidFootprocedureCode"), HtmlInputHidden).Value, "") = False Then
                                Exit Sub
                            End If
                        Else
                            Dim ppat As Integer = (If(DirectCast(.FindControl("hidFooterMicroBiology"), HtmlInputHidden).Value = "H" AndAlso DirectCast(.FindControl("hidFooterSendRequest"), HtmlInputHidden).Value = "Y", 1, 0))
                            If ppat And (hdnMode.Value <> "E") Then
                                If objMicro.CancelPathologyRequest(Request.Item("Pt_No"), Request.Item("IPNo"), Request.Item("DoCode"), DirectCast(.FindControl("hidFootprocedureCode"), HtmlInputHidden).Value, "", 0) = False Then
                                    Exit Sub
                                End If
                            End If

                        End If
                        DirectCast(.FindControl("TxtFootProcedurelist"), HtmlInputHidden).Value = ""
                        DirectCast(.FindControl("TxtProcedurelist"), HtmlInputText).Value = ""
                        DirectCast(.FindControl("TxtPicupBy"), HtmlSelect).Value = ""
                        DirectCast(.FindControl("TxtFootPrcDate"), HtmlInputHidden).Value = ""
                        DirectCast(.FindControl("TxtPrcDate"), HtmlInputText).Value = ""
                        DirectCast(.FindControl("TxtFootProcTime"), HtmlInputHidden).Value = ""
                        DirectCast(.FindControl("TxtProcTime"), HtmlInputText).Value = ""
                        DirectCast(.FindControl("TxtQty"), HtmlInputText).Value = ""
                        DirectCast(.FindControl("TxtAmount"), HtmlInputText).Value = ""
                        DirectCast(.FindControl("HidUnitAmount"), HtmlInputHidden).Value = ""
                        DirectCast(.FindControl("cmbContainer"), DropDownList).SelectedValue = ""
                        ' The priority resets to L, which must be an item of cmbPriority or
                        ' SelectedValue throws.
                        DirectCast(.FindControl("cmbPriority"), DropDownList).SelectedValue = "L"
                        DirectCast(.FindControl("hidFooterMicroBiology"), HtmlInputHidden).Value = ""
                        DirectCast(.FindControl("hidFooterSendRequest"), HtmlInputHidden).Value = ""
                        DirectCast(.FindControl("ImgMicroRequest"), ImageButton).Attributes.Add("style", "display:none")

                        DirectCast(.FindControl("hidFooterPRSlno"), HtmlInputHidden).Value = ""
                        DirectCast(.FindControl("hidFooterBMCSLNO"), HtmlInputHidden).Value = ""
                        DirectCast(.FindControl("txtSelectDate"), HtmlInputText).Value = ""
                        DirectCast(.FindControl("hidFootSelectDate"), HtmlInputHidden).Value = ""
                        objgen.RunScript(Me, "SetDateTimePicker()", False)

                    End With
                Case Else
            End Select
            ' Reached only when the command did not exit early; the rate columns are hidden again
            ' after the rebind.
            objgen.RunScript(Me, "ChangeTypemandatory();", True)
            If Request("CallFrom") <> "WE" Then
                ChkShowStatusAndHide()
            End If


        Catch Exp As Exception
            Dim objgen As New GenFunction
            objgen.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & Exp.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, Exp, "", "")
        End Try

    End Sub
    ''' <summary>
    ''' Description : ItemData Bound
    ''' </summary>
    ''' <remarks></remarks>
    Protected Sub RptProcedReq_ItemDataBound(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.RepeaterItemEventArgs) Handles RptProcedReq.ItemDataBound
        ' For each data row, the delete button of a saved row is shown only with the PROCNCLAUTH
        ' right, and each saved row runs its own LoadSpecificRights query. Unsaved rows always
        ' show the button.
        If e.Item.ItemType = ListItemType.Item Or e.Item.ItemType = ListItemType.AlternatingItem Then
            With e.Item
                Dim imgdelete As ImageButton = .FindControl("imgDelete")
                Dim strsaved As String = DirectCast(.FindControl("hidSaved"), HtmlInputHidden).Value
                If strsaved = 1 Then
                    If LoadSpecificRights() = False Then
                        imgdelete.Visible = False
                    Else
                        imgdelete.Visible = True
                    End If
                Else
                    imgdelete.Visible = True
                End If

                Dim imgedit As ImageButton = .FindControl("imgEdit")

                ' In the billed view, the edit button stays available for microbiology and
                ' pathology rows, and the script enables every imgEdit input again on the client.
                If hdnBillstatus.Value = "Y" And (DirectCast(.FindControl("hidMicroBiology"), HtmlInputHidden).Value = "M" Or DirectCast(.FindControl("hidMicroBiology"), HtmlInputHidden).Value = "H") Then

                    _genfun.RunScript(Me, "$(document).ready(function() {   $('input[id*= imgEdit]').removeAttr('disabled'); });", False)
                    imgedit.Visible = True

                End If
                Dim imgpathbtn As ImageButton = .FindControl("imgMicroBioRequest")
                ' Same icon rule as EditRow: M rows always, H rows only when pathology processing
                ' is on. All icons are hidden when lab-type requests are off.
                If hidLabtypeReq.Value = "Y" Then

                    If DirectCast(.FindControl("hidMicroBiology"), HtmlInputHidden).Value = "M" Or DirectCast(.FindControl("hidMicroBiology"), HtmlInputHidden).Value = "H" And hidPathologyPro.Value = "Y" Then

                        imgpathbtn.Attributes.Add("style", "display:block")
                        If DirectCast(.FindControl("hidMicrobioRequest"), HtmlInputHidden).Value = "Y" Then
                            imgpathbtn.ImageUrl = "../Img/PathologySend.png"

                            If DirectCast(.FindControl("hidMicroBiology"), HtmlInputHidden).Value = "H" Then
                                imgpathbtn.ToolTip = "Pathology request already send "
                            ElseIf DirectCast(.FindControl("hidMicroBiology"), HtmlInputHidden).Value = "M" Then
                                imgpathbtn.ToolTip = "Microbiology request already send "
                            End If


                        Else
                            imgpathbtn.ImageUrl = "../Img/PathologyPending.png"

                            If DirectCast(.FindControl("hidMicroBiology"), HtmlInputHidden).Value = "H" Then
                                imgpathbtn.ToolTip = "Pathology request not send yet"
                            ElseIf DirectCast(.FindControl("hidMicroBiology"), HtmlInputHidden).Value = "M" Then
                                imgpathbtn.ToolTip = "MicroBiology request not send yet"
                            End If
                        End If
                    Else
                        imgpathbtn.Attributes.Add("style", "display:none")
                    End If
                Else
                    imgpathbtn.Attributes.Add("style", "display:none")
                End If

            End With
        End If
        If e.Item.ItemType = ListItemType.Footer Then
            Try

                Dim _DBnsinfo As New Cylaza.Mediware.CAS.Domain.InPatientBLL
                Dim ddlContainer As New DropDownList
                ' The footer's container list starts with a --Select-- row whose code is null,
                ' followed by every container. The null code binds as an empty value, which AddRow
                ' treats as "no container".
                _DtCont = _DBnsinfo.GetContainers()

                Dim dt As New DataTable
                dt.Columns.Add("PPC_CONTAINER")
                dt.Columns.Add("PPC_CODE")
                Dim row As DataRow = dt.NewRow()
                row("PPC_CODE") = Nothing
                row("PPC_CONTAINER") = "--Select--"
                dt.Rows.Add(row)
                Dim i As Object
                For Each i In _DtCont.Rows
                    row = dt.NewRow()
                    row("PPC_CODE") = i("PPC_CODE")
                    row("PPC_CONTAINER") = i("PPC_CONTAINER")
                    dt.Rows.Add(row)
                Next
                With RptProcedReq.Controls(RptProcedReq.Controls.Count - 1).Controls(0)
                    ddlContainer = .FindControl("cmbContainer")
                    ddlContainer.DataSource = dt
                    ddlContainer.DataTextField = "PPC_CONTAINER"
                    ddlContainer.DataValueField = "PPC_CODE"
                    ddlContainer.DataBind()
                    ' Both hidden footer date fields are set to today as dd/MM/yyyy. FillRepeater
                    ' and AddRow then clear the visible date box after binding.
                    DirectCast(.FindControl("TxtFootPrcDate"), HtmlInputHidden).Value = DateTime.Now.ToString("dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture)
                    DirectCast(.FindControl("hidPrcDate"), HtmlInputHidden).Value = DateTime.Now.ToString("dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture)

                End With

            Catch Exp As Exception
                _genfun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & Exp.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, Exp, "", "")
            End Try
        End If
        ' Rows marked Removed 1 are hidden rather than dropped, so they still take part in
        ' SaveProcedure and in the item-number sequence.
        If (e.Item.ItemType = ListItemType.Item Or e.Item.ItemType = ListItemType.AlternatingItem) AndAlso _
            DirectCast(e.Item.FindControl("hidRemoved"), HtmlInputHidden).Value = 1 Then
            e.Item.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Description   : Save Button Click
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Sub btSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btSave.Click
        ' Saves, then hides the rate columns again unless CallFrom is WE. It also clears the
        ' removal reason, so the next save that removes rows asks for it again.
        SaveProcedure()
        If Request("CallFrom") <> "WE" Then
            ChkShowStatusAndHide()
        End If
        hidreason.Value = ""
        reasontxt.Value = ""
    End Sub
    ''' <summary>
    ''' Description   : Item Command of Item Details
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Sub RptItemDetails_ItemCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.RepeaterCommandEventArgs) Handles RptItemDetails.ItemCommand
        ' History commands: ViewRow opens an earlier request for editing, BilledRow opens it
        ' read-only, and CancelledRow switches the panels without loading any lines.
        Try
            btSave.Visible = True
            btnback.Visible = False
            btnView.Visible = True

            Select Case e.CommandName

                Case ("ViewRow")
                    Dim ReqNo As String = e.CommandArgument.ToString()
                    Dim outletCode As String = ""
                    Dim docCode As String = ""
                    Dim docName As String = ""

                    outletCode = DirectCast(e.Item.FindControl("hdnoutletCode"), HtmlInputHidden).Value
                    docCode = DirectCast(e.Item.FindControl("hdnDoctorCode"), HtmlInputHidden).Value
                    docName = DirectCast(e.Item.FindControl("hdndocName"), HtmlInputHidden).Value

                    RptProcedReq.Visible = True
                    RptItemDetails.Visible = False
                    ' LoadInPatientInfo receives the request number, outlet and doctor saved with
                    ' the request, so the screen keeps that number and these values override the
                    ' defaults. FillRepeater then loads the lines and their request flags.
                    LoadInPatientInfo(ReqNo, outletCode, docCode, docName)

                    FillRepeater(ReqNo)
                    Dim objgen As New GenFunction
                    objgen.RunScript(Me, "DrawPicker();", False)
                    objgen.RunScript(Me, "SetDateTimePicker();", False)
                    btSave.Enabled = True
                    hdnBillstatus.Value = ""

                Case ("BilledRow")
                    Dim objgen As New GenFunction
                    Dim ReqNo As String = e.CommandArgument.ToString()
                    Dim outletCode As String = ""
                    Dim docCode As String = ""
                    Dim docName As String = ""

                    outletCode = DirectCast(e.Item.FindControl("hdnoutletCode"), HtmlInputHidden).Value
                    docCode = DirectCast(e.Item.FindControl("hdnDoctorCode"), HtmlInputHidden).Value
                    docName = DirectCast(e.Item.FindControl("hdndocName"), HtmlInputHidden).Value

                    RptProcedReq.Visible = True
                    RptItemDetails.Visible = False
                    ' With hdnBillstatus Y, later adds and edits keep the inputs disabled, and
                    ' Save is also disabled on the server.
                    hdnBillstatus.Value = "Y"

                    objgen.RunScript(Me, "$(document).ready(function() {    $('input, select,  textarea').attr('disabled','disabled'); });", False)
                    LoadInPatientInfo(ReqNo, outletCode, docCode, docName)
                    FillRepeater(ReqNo)
                    objgen.RunScript(Me, "DrawPicker();", False)
                    objgen.RunScript(Me, "SetDateTimePicker();", False)
                    btSave.Enabled = False
                    objgen.RunScript(Me, "$(document).ready(function() {    $('#CloseButton, #btnView').removeAttr('disabled'); });", False)

                ' Leaves the grid showing whatever it held before. hdnBillstatus is cleared, so
                ' the inputs are not kept disabled.
                Case ("CancelledRow")

                    Dim objgen As New GenFunction
                    objgen.RunScript(Me, "DrawPicker();", False)
                    objgen.RunScript(Me, "SetDateTimePicker();", False)
                    RptItemDetails.Visible = False
                    RptProcedReq.Visible = True
                    hdnBillstatus.Value = ""


            End Select
            If Request("CallFrom") <> "WE" Then
                ChkShowStatusAndHide()
            End If

        Catch Exp As Exception
            Dim objgen As New GenFunction
            objgen.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & Exp.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, Exp, "", "")
        End Try
    End Sub
    ''' <summary>
    ''' Description   : Go back to Grid Button
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Sub btnback_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnback.Click
        ' Switches back to the grid without rebinding it. After btnView, the grid holds the empty
        ' schema bound by FillRepeater.
        Dim objgen As New GenFunction
        objgen.RunScript(Me, "DrawPicker();", False)
        objgen.RunScript(Me, "SetDateTimePicker();", False)
        RptItemDetails.Visible = False
        RptProcedReq.Visible = True
        btnback.Visible = False
        btnView.Visible = True
        btSave.Visible = True
    End Sub
    ''' <summary>
    ''' Description   : View Button Click
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Sub btnView_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnView.Click
        ' FillRepeater without a request number refreshes the history list and also empties the
        ' grid before the history panel is shown.
        Dim objgen As New GenFunction

        objgen.RunScript(Me, "DrawPicker();", False)
        objgen.RunScript(Me, "SetDateTimePicker();", False)

        FillRepeater()
        RptItemDetails.Visible = True
        RptProcedReq.Visible = False
        btnback.Visible = True
        btnView.Visible = False
        btSave.Visible = False
    End Sub
    ''' <summary>
    ''' Description   : Reset the procedure grid
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Sub btndummy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btndummy.Click
        ' Binds an empty table with the grid's columns, which gives an empty grid with a fresh
        ' footer.
        Dim dt1 As New DataTable
        dt1.Columns.Add("Slno")
        dt1.Columns.Add("ProcedureName")
        dt1.Columns.Add("ProcedureCode")
        dt1.Columns.Add("Priority")
        dt1.Columns.Add("PickContainer")
        dt1.Columns.Add("PickContainerCode")
        dt1.Columns.Add("PickContainerColor")
        dt1.Columns.Add("PickBy")
        dt1.Columns.Add("PickDate")
        dt1.Columns.Add("PickTime")
        dt1.Columns.Add("PickTimeCode")
        dt1.Columns.Add("Qty")
        dt1.Columns.Add("Amount")
        dt1.Columns.Add("TotalAmount")
        dt1.Columns.Add("UnitAmount")
        dt1.Columns.Add("Removed")
        dt1.Columns.Add("Saved")
        dt1.Columns.Add("Edited")
        dt1.Columns.Add("PR_SLNO")
        dt1.Columns.Add("ItemSlno")
        dt1.Columns.Add("BMC_SLNO")
        dt1.Columns.Add("PAC_MARK")
        dt1.Columns.Add("Proced")
        dt1.Columns.Add("ReportType")
        dt1.Columns.Add("SendRequest")
        dt1.Columns.Add("Remarks")
        dt1.Columns.Add("SelectDate")
        RptProcedReq.DataSource = dt1
        RptProcedReq.DataBind()
        If Request("CallFrom") <> "WE" Then
            ChkShowStatusAndHide()
        End If
    End Sub
    ''' <summary>
    ''' Description   : Insert template procedures to grid
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Sub hidInserttemplate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles hidInserttemplate.Click
        ' Adds a template's procedures to the grid. Current rows are copied from their hidden
        ' inputs. The template code is refused if it was already inserted, according to this
        ' page's view state. Each procedure in the template then becomes a new unsaved row.
        Try
            Dim dt_Procedure As New DataTable
            Dim SlNo As Integer = 0
            Dim SlNo1 As Integer = 0
            Dim objgen As New GenFunction
            Dim objInpatient As New Cylaza.Mediware.CAS.Domain.InPatientBLL
            Dim dtGetTemplate As New DataTable
            Dim dr As DataRow

            Dim Total As Double = 0
            Dim strtempcode As String
            Dim Tempcode As Integer = 0
            Dim ProcedCode() As String
            Dim procedurecount As Integer
            Dim z As Integer

            dt_Procedure.Columns.Add("Slno")
            dt_Procedure.Columns.Add("ProcedureName")
            dt_Procedure.Columns.Add("ProcedureCode")
            dt_Procedure.Columns.Add("Priority")
            dt_Procedure.Columns.Add("PickContainer")
            dt_Procedure.Columns.Add("PickContainerCode")
            dt_Procedure.Columns.Add("PickContainerColor")
            dt_Procedure.Columns.Add("PickBy")
            dt_Procedure.Columns.Add("PickDate")
            dt_Procedure.Columns.Add("PickTime")
            dt_Procedure.Columns.Add("PickTimeCode")
            dt_Procedure.Columns.Add("Qty")
            dt_Procedure.Columns.Add("Amount", System.Type.GetType("System.Double"))
            dt_Procedure.Columns.Add("TotalAmount")
            dt_Procedure.Columns.Add("UnitAmount")
            dt_Procedure.Columns.Add("Removed")
            dt_Procedure.Columns.Add("Saved")
            dt_Procedure.Columns.Add("Edited")
            dt_Procedure.Columns.Add("PR_SLNO")
            dt_Procedure.Columns.Add("ItemSlno")
            dt_Procedure.Columns.Add("BMC_SLNO")
            dt_Procedure.Columns.Add("PAC_MARK")
            dt_Procedure.Columns.Add("Proced")

            dt_Procedure.Columns.Add("ReportType")
            dt_Procedure.Columns.Add("SendRequest")
            dt_Procedure.Columns.Add("Remarks")
            dt_Procedure.Columns.Add("SelectDate")
            objgen.RunScript(Me, "DrawPicker();", False)
            objgen.RunScript(Me, "ChangeTypemandatory()", False)

            Dim packProc As Boolean = False
            With RptProcedReq

                dt_Procedure.Clear()
                For i As Int32 = 0 To (RptProcedReq.Items.Count - 1)

                    dr = dt_Procedure.NewRow
                    SlNo = SlNo + 1
                    dr("Slno") = SlNo
                    dr("ProcedureName") = DirectCast(.Items(i).FindControl("hidProcedure"), HtmlInputHidden).Value
                    dr("ProcedureCode") = DirectCast(.Items(i).FindControl("hidProcedureCode"), HtmlInputHidden).Value
                    dr("Priority") = DirectCast(.Items(i).FindControl("hidPriorityData"), HtmlInputHidden).Value
                    dr("PickContainer") = DirectCast(.Items(i).FindControl("hidContainerData"), HtmlInputHidden).Value
                    dr("PickContainerCode") = DirectCast(.Items(i).FindControl("hidContainerCode"), HtmlInputHidden).Value
                    dr("PickContainerColor") = DirectCast(.Items(i).FindControl("hidColorCode"), HtmlInputHidden).Value
                    dr("PickBy") = DirectCast(.Items(i).FindControl("hidPickUpBy"), HtmlInputHidden).Value
                    dr("PickDate") = DirectCast(.Items(i).FindControl("hidPickUpDate"), HtmlInputHidden).Value
                    dr("PickTime") = DirectCast(.Items(i).FindControl("hidPickUpTime"), HtmlInputHidden).Value
                    dr("PickTimeCode") = DirectCast(.Items(i).FindControl("hidPickUpTimeCode"), HtmlInputHidden).Value
                    dr("Qty") = DirectCast(.Items(i).FindControl("hidPickupQty"), HtmlInputHidden).Value
                    dr("Amount") = Convert.ToDouble(DirectCast(.Items(i).FindControl("hidAmount"), HtmlInputHidden).Value)

                    Total = Convert.ToDouble(Total) + Convert.ToDouble(DirectCast(.Items(i).FindControl("hidAmount"), HtmlInputHidden).Value)

                    dr("TotalAmount") = Total
                    dr("Saved") = DirectCast(.Items(i).FindControl("hidSaved"), HtmlInputHidden).Value
                    dr("Removed") = DirectCast(.Items(i).FindControl("hidRemoved"), HtmlInputHidden).Value
                    dr("Edited") = DirectCast(.Items(i).FindControl("hidEdited"), HtmlInputHidden).Value

                    dr("ItemSlno") = DirectCast(.Items(i).FindControl("hidItemSlno"), HtmlInputHidden).Value
                    dr("UnitAmount") = DirectCast(.Items(i).FindControl("hidUnitAmount"), HtmlInputHidden).Value
                    dr("PR_SLNO") = DirectCast(.Items(i).FindControl("hidPrSlNo"), HtmlInputHidden).Value
                    dr("Proced") = DirectCast(.Items(i).FindControl("hidproce"), HtmlInputHidden).Value

                    dr("ReportType") = DirectCast(.Items(i).FindControl("hidMicroBiology"), HtmlInputHidden).Value
                    dr("SendRequest") = DirectCast(.Items(i).FindControl("hidMicrobioRequest"), HtmlInputHidden).Value

                    ' Copied rows get Remarks reset to empty and BMC_SLNO set to N, whereas AddRow
                    ' keeps the posted values.
                    dr("BMC_SLNO") = "N"
                    dr("PAC_MARK") = "N"
                    dr("Remarks") = ""
                    dr("SelectDate") = DirectCast(.Items(i).FindControl("hidSelectDate"), HtmlInputHidden).Value
                    SlNo1 = CInt(dr("ItemSlno"))
                    dt_Procedure.Rows.Add(dr)

                Next

            End With

            ' ViewState Tempcode is a ~-joined list of inserted template codes. After templates 7
            ' and 9 it reads ~7~9, which splits into an empty entry, 7 and 9.
            strtempcode = Me.ViewState("Tempcode")
            If Not strtempcode Is Nothing Or Not strtempcode = "" Then
                ProcedCode = strtempcode.Split(New Char() {"~"c})
                procedurecount = ProcedCode.Length
                For z = 0 To procedurecount - 1
                    If hidTempCode.Value = ProcedCode(z) Then
                        objgen.RunScript(Me, "ShowError('Warning','Procedure Already added');", False)
                        Exit Sub
                    End If
                Next
            End If


            ' When the template has no procedures, the grid is left as it was and no total is
            ' written.
            dtGetTemplate = objInpatient.GetTemplateProcedures(hidTempCode.Value, "")
            If dtGetTemplate IsNot Nothing AndAlso dtGetTemplate.Rows.Count > 0 Then

                Dim strprocedurename As String = ""
                Dim strprocedurecode As String = ""
                Dim strPickupcode As String = ""
                Dim strPickupName As String = ""
                Dim stralias As String = ""
                Dim amount As Double = 0
                Dim strPickupColor As String
                Dim strPickupBy As String
                Dim strAmount As String
                Dim i As Integer


                For i = 0 To dtGetTemplate.Rows.Count - 1
                    Dim Drow As DataRow = dtGetTemplate.Rows(i)

                    dr = dt_Procedure.NewRow
                    SlNo = SlNo + 1
                    dr("Slno") = SlNo
                    If Not IsDBNull(Drow.Item("PD_Code")) Then
                        dr("ProcedureCode") = Drow.Item("PD_Code")
                    End If

                    If Not IsDBNull(Drow.Item("PDC_DESC")) Then
                        strprocedurename = Drow.Item("PDC_DESC").ToString()
                    End If
                    If Not IsDBNull(Drow.Item("PDC_ALIAS")) Then
                        stralias = Drow.Item("PDC_ALIAS")
                    End If
                    ' The row name is the description followed by the alias in brackets. The name
                    ' and alias variables are declared outside the loop, so a null description or
                    ' alias keeps the value from the previous template row.
                    dr("ProcedureName") = strprocedurename + "(" + stralias + ")"


                    If Not IsDBNull(Drow.Item("PPC_CODE")) Then
                        strPickupcode = Drow.Item("PPC_CODE").ToString().Trim()
                    Else
                        strPickupcode = ""
                    End If

                    If Not IsDBNull(Drow.Item("Ppc_Color")) Then
                        strPickupColor = Drow.Item("Ppc_Color").ToString().Trim()
                    Else
                        strPickupColor = ""
                    End If

                    If Not IsDBNull(Drow.Item("PDC_PICKUPBY")) Then
                        strPickupBy = Drow.Item("PDC_PICKUPBY").ToString().Trim()
                    Else
                        strPickupBy = ""
                    End If

                    If Not IsDBNull(Drow.Item("PCC_TYPE")) Then
                        strprocedurecode = Drow.Item("PCC_TYPE").ToString().Trim()
                    Else
                        strprocedurecode = ""
                    End If

                    If Not IsDBNull(Drow.Item("PPC_CONTAINER")) Then
                        strPickupName = Drow.Item("PPC_CONTAINER").ToString().Trim()
                    Else
                        strPickupName = ""
                    End If

                    If Not IsDBNull(dr("Amount")) Then
                        strAmount = dr("Amount").ToString().Trim()
                    Else
                        strAmount = ""
                    End If

                    ' Template rows get priority H, no pickup date or time, PR_SLNO 0, and Saved,
                    ' Removed and Edited all set to 0.
                    dr("Priority") = "H"
                    dr("PickContainer") = strPickupName
                    dr("PickContainerCode") = strPickupcode
                    dr("PickBy") = strPickupBy
                    dr("PickDate") = ""
                    dr("PickTime") = ""
                    dr("PickTimeCode") = ""
                    dr("Saved") = 0
                    dr("Removed") = 0
                    dr("Edited") = 0
                    dr("PR_SLNO") = 0
                    dr("BMC_SLNO") = "N"
                    dr("PAC_MARK") = "N"
                    ' Item numbers continue after the last copied row. With a last item number of
                    ' 3 and two template rows, the new rows get 4 and 5.
                    dr("ItemSlno") = SlNo1 + 1
                    dr("Proced") = strprocedurecode
                    SlNo1 = CInt(dr("ItemSlno"))

                    ' The quantity comes from con_qty, or is empty when con_qty is null;
                    ' SaveProcedure later refuses an empty quantity.
                    If Not IsDBNull(Drow.Item("con_qty")) Then
                        dr("qty") = Drow.Item("con_qty")
                    Else
                        dr("qty") = ""
                    End If

                    dr("Amount") = Drow.Item("Amount")
                    dr("TotalAmount") = Total
                    dr("UnitAmount") = Drow.Item("UnitAmount")
                    dr("ItemSlno") = SlNo1

                    dr("ReportType") = Drow.Item("REPORTTYPE")
                    dr("SendRequest") = "N"
                    dr("Remarks") = ""
                    dr("SelectDate") = ""


                    ' Removed was just set to 0, so every template amount is added to Total.
                    ' TotalAmount is assigned before the addition: with existing rows totalling
                    ' 100 and template amounts 40 and 60, the new rows get 100 and 140.
                    If dr("Removed") = 0 Then
                        Total = Convert.ToDouble(Total) + (dr("Amount"))
                    Else
                        Total = Convert.ToDouble(Total)
                    End If

                    dt_Procedure.Rows.Add(dr)
                Next

                RptProcedReq.DataSource = dt_Procedure
                RptProcedReq.DataBind()

                ' The code is recorded only after the template has been bound. When nothing was
                ' stored yet, the result starts with ~.
                Me.ViewState("Tempcode") = Me.ViewState("Tempcode") + "~" + hidTempCode.Value

                amount = 0
                ' The footer total is worked out again from the bound rows whose Removed value is
                ' 0.
                For i1 As Int32 = 0 To (RptProcedReq.Items.Count - 1)
                    If DirectCast(RptProcedReq.Items(i1).FindControl("hidRemoved"), HtmlInputHidden).Value = "0" Then
                        amount = Convert.ToSingle(amount) + Convert.ToSingle(DirectCast(RptProcedReq.Items(i1).FindControl("hidAmount"), HtmlInputHidden).Value)
                    Else
                        amount = Convert.ToSingle(amount)
                    End If
                Next

                With RptProcedReq.Controls(RptProcedReq.Controls.Count - 1).Controls(0)
                    Dim txtfottotal As HtmlTableCell = .FindControl("tdtotal")
                    txtfottotal.InnerHtml = amount.ToString("#.00")
                End With
            End If
            If Request("CallFrom") <> "WE" Then
                ChkShowStatusAndHide()
            End If

        Catch Exp As Exception
            Dim objgen As New GenFunction
            objgen.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & Exp.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, Exp, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Cleans up lab requests for this patient and IP number that are not tied to a saved request
    ''' line. First, microbiology specimens that have a procedure code and a null PR_SLNO are
    ''' deleted; then pathology requests are cancelled by the same rule. The first call that returns
    ''' False stops the cleanup.
    ''' </summary>
    Protected Sub btnUnload_ServerClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUnload.ServerClick
        Dim dtCheck As New DataTable
        Dim objMicro As New Cylaza.Mediware.CAS.Domain.MicroBiologyBLL
        Dim objgen As New GenFunction
        dtCheck = New DataTable
        Try

            dtCheck = objMicro.GetSpecimens("", Request.Item("Pt_No"), Request.Item("IPNo"), "", "")
            If dtCheck IsNot Nothing AndAlso dtCheck.Rows.Count > 0 Then
                For Each dr As DataRow In dtCheck.Rows
                    If Not IsDBNull(dr("PD_CODE")) AndAlso IsDBNull(dr("PR_SLNO")) Then
                        If objMicro.DeleteMicroBiorequest(Request.Item("Pt_No"), Request.Item("IPNo"), CStr(dr("PD_CODE")), "") = False Then
                            Exit Sub
                        End If
                    End If
                Next
            End If
            dtCheck.Clear()
            ' The pathology lookup reads the Pdcode and Docode query values, and the cancel call
            ' uses Docode from the query as the doctor.
            Dim phdtCheck As DataTable = objMicro.GetPathologyRequest(Request.Item("Pt_No"), Request.Item("IpNo"), Request.Item("Pdcode"), Request.Item("Docode"), "", 0)
            If phdtCheck IsNot Nothing AndAlso phdtCheck.Rows.Count > 0 Then
                For Each phdr As DataRow In phdtCheck.Rows
                    If Not IsDBNull(phdr("PD_CODE")) AndAlso IsDBNull(phdr("PR_SLNO")) Then
                        If objMicro.CancelPathologyRequest(Request.Item("Pt_No"), Request.Item("IPNo"), Request.Item("Docode"), CStr(phdr("PD_CODE")), "", 0) = False Then
                            Exit Sub
                        End If

                    End If
                Next
            End If


        Catch Exp As Exception
            objgen.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & Exp.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, Exp, "", "")
        End Try

    End Sub

    ''' <summary>
    ''' Runs the save again after the user confirms the duplicate dialog. hdnDuplicateSaveBool is
    ''' True only while this call runs, which makes SaveProcedure skip the duplicate check.
    ''' btSave_Click does not use the sender and event values read from the session.
    ''' </summary>
    Protected Sub btnContinueSave_ServerClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnContinueSave.ServerClick
        Dim oSender As Object = Session("btnSender")
        Dim oEventArg As EventArgs = CType(Session("btnEventArg"), EventArgs)
        hdnDuplicateSaveBool.Value = "True"
        btSave_Click(oSender, oEventArg)
        hdnDuplicateSaveBool.Value = ""
    End Sub
End Class
