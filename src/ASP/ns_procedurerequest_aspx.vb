' Builds the server control tree for the procedure request page at ~/NS/ProcedureRequest.aspx on
' top of the NS_ProcedureRequest base class. Each builder method creates one control, stores it in
' the matching page field, and sets its ID and attributes. Container builders call the child
' builders in a fixed order and append the results as parsed sub-objects, so call order is render
' order. Shared state is a one-time static initialisation of the string resource and file
' dependencies, which the patient header reads back through offset and size pairs. Many hidden
' inputs carry values between browser script and the server across postbacks.
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
    Partial Public Class ns_procedurerequest_aspx
        Inherits Global.NS_ProcedureRequest
        Implements System.Web.SessionState.IRequiresSessionState

        ''' <summary>
        ''' Static flag, so the resource and dependency setup in the constructor runs once per
        ''' application domain rather than once per request; later page instances reuse what the
        ''' first one loaded.
        ''' </summary>
        Private Shared __initialized As Boolean

        ''' <summary>
        ''' Sets the page's virtual path on every instance. The shared resource and dependency data
        ''' is filled only on the first construction.
        ''' </summary>
        <DebuggerNonUserCode()>
        Public Sub New()
            MyBase.New()
            ' Relative URLs such as "../Img/whiteclose.png" resolve against this path, so they
            ' point into ~/Img/.
            Me.AppRelativeVirtualPath = "~/NS/ProcedureRequest.aspx"
            ' Only the first instance reads the resource and builds the dependency list. The flag
            ' is set last, so it turns True only after both shared fields are assigned.
            If Not __initialized Then
                ' CreateResourceBasedLiteralControl in the patient header reads its offset and
                ' size slices from the string resource loaded here.
                __stringResource = Me.ReadStringResource()
                ' In VB the bound in dependencies(1) is the upper index, so the array holds two
                ' elements: index 0 for the markup file and index 1 for its code file.
                Dim dependencies(1) As String
                dependencies(0) = "~/NS/ProcedureRequest.aspx"
                dependencies(1) = "~/NS/ProcedureRequest.aspx.vb"
                ' Changes to either listed file invalidate the built page.
                __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
                __initialized = True
            End If
        End Sub

        ''' <summary>
        ''' Returning False turns off automatic wiring of page event handlers by method name. Page
        ''' events reach code only through handlers attached explicitly, for example with Handles
        ''' clauses.
        ''' </summary>
        Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
            Get
                Return False
            End Get
        End Property

        ''' <summary>
        ''' Creates the page's ScriptManager. The UpdateProgress built below needs a ScriptManager
        ''' on the page before it can render or respond to asynchronous postbacks.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlScriptManager1() As ScriptManager
            Dim ctrl As ScriptManager = New ScriptManager()
            Me.ScriptManager1 = ctrl
            ctrl.ID = "ScriptManager1"
            Return ctrl
        End Function

        ''' <summary>
        ''' Fills one instance of the progress template with a static "Processing.. Please Wait..."
        ''' block. It receives the container that the template instantiates into, not the
        ''' UpdateProgress itself.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control2(ByVal ctrl As Control)
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            <div class=""divNormalMessage"">" & vbCrLf & "                Processing.. Please Wait..." & vbCrLf & "            </div>" & vbCrLf & "        "))
        End Sub

        ''' <summary>
        ''' Progress indicator shown while an asynchronous postback is in flight; it stays hidden
        ''' otherwise.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControldivLoadMessage() As UpdateProgress
            Dim ctrl As UpdateProgress = New UpdateProgress()
            Me.divLoadMessage = ctrl
            ' The template is wrapped in a CompiledTemplateBuilder, so its content is built each
            ' time the UpdateProgress instantiates the template, not here.
            ctrl.ProgressTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control2))
            ctrl.ID = "divLoadMessage"
            Return ctrl
        End Function

        ''' <summary>
        ''' Multi-line text box for the request reason, marked with the "Mandatory" CSS class.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlreasontxt() As HtmlTextArea
            Dim ctrl As HtmlTextArea = New HtmlTextArea()
            Me.reasontxt = ctrl
            ' maxlength of 100 is only a browser-side limit on a textarea; nothing here limits the
            ' value the server receives on postback.
            CType(ctrl, IAttributeAccessor).SetAttribute("maxlength", "100")
            ctrl.ID = "reasontxt"
            ' The inline style width of 90% set below takes precedence in the browser over the
            ' 7-column width, so Cols mainly matters when styles are not applied.
            ctrl.Rows = 4
            ctrl.Cols = 7
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 90%")
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "Mandatory")
            Return ctrl
        End Function

        ''' <summary>
        ''' Submit button kept in the form but hidden with display: none, so users do not see it; a
        ''' script-triggered click still submits the form.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnSubmit() As HtmlInputSubmit
            Dim ctrl As HtmlInputSubmit = New HtmlInputSubmit()
            Me.btnSubmit = ctrl
            ' The type attribute is written explicitly as well as implied by the control class, so
            ' the rendered input keeps type="submit".
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "submit")
            ctrl.ID = "btnSubmit"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "display: none;")
            Return ctrl
        End Function

        ''' <summary>
        ''' Hidden input for the reason value. Hidden inputs round-trip their Value through
        ''' postbacks, so whatever client script writes here is readable on the server after the
        ''' post.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlhidreason() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hidreason = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidreason"
            Return ctrl
        End Function

        ''' <summary>
        ''' Hidden input for the entry source; like the other hidden fields it starts with no value
        ''' unless one is assigned before rendering.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnEntryFrom() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hdnEntryFrom = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnEntryFrom"
            Return ctrl
        End Function

        ''' <summary>
        ''' Hidden input for the code kept under this ID; its value travels with each postback.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnScCode() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hdnScCode = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnScCode"
            Return ctrl
        End Function

        ''' <summary>
        ''' Hidden input for the code kept under this ID. Its ID differs from the previous field
        ''' only by one letter, so check the ID carefully when reading or writing it from script.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnRcCode() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hdnRcCode = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnRcCode"
            Return ctrl
        End Function

        ''' <summary>
        ''' Hidden input kept under the ID hdnInsSlno; its value travels with each postback.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnInsSlno() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hdnInsSlno = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnInsSlno"
            Return ctrl
        End Function

        ''' <summary>
        ''' Hidden input carrying the current status value between client and server.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlhidIpcCurStatus() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hidIpcCurStatus = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidIpcCurStatus"
            Return ctrl
        End Function

        ''' <summary>
        ''' Hidden input for the duplicate-save value. It holds a string, so any Boolean meaning has
        ''' to be parsed from text on the server.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnDuplicateSaveBool() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hdnDuplicateSaveBool = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnDuplicateSaveBool"
            Return ctrl
        End Function

        ''' <summary>
        ''' Bold label div whose only child is a whitespace literal. Setting InnerText or InnerHtml
        ''' on the server replaces that literal with the displayed value.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControldivLbl_pId() As HtmlGenericControl
            Dim ctrl As HtmlGenericControl = New HtmlGenericControl("div")
            Me.divLbl_pId = ctrl
            ctrl.ID = "divLbl_pId"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "font-weight: bold;")
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            Return ctrl
        End Function

        ''' <summary>
        ''' Bold label div for the patient name, built the same way as the ID label.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControldivLbl_PatientName() As HtmlGenericControl
            Dim ctrl As HtmlGenericControl = New HtmlGenericControl("div")
            Me.divLbl_PatientName = ctrl
            ctrl.ID = "divLbl_PatientName"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "font-weight: bold;")
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            Return ctrl
        End Function

        ''' <summary>
        ''' Bold label div for the IP number; same structure as the other label divs.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControldivLbl_IpNo() As HtmlGenericControl
            Dim ctrl As HtmlGenericControl = New HtmlGenericControl("div")
            Me.divLbl_IpNo = ctrl
            ctrl.ID = "divLbl_IpNo"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "font-weight: bold;")
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            Return ctrl
        End Function

        ''' <summary>
        ''' Bold label div for the admission date; same structure as the other label divs.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControldivLbl_AdmitDate() As HtmlGenericControl
            Dim ctrl As HtmlGenericControl = New HtmlGenericControl("div")
            Me.divLbl_AdmitDate = ctrl
            ctrl.ID = "divLbl_AdmitDate"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "font-weight: bold;")
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            Return ctrl
        End Function

        ''' <summary>
        ''' Unlike the other label divs, this one starts with the literal text "General Ward". That
        ''' text renders as is unless the div's content is replaced before render.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControldivLbl_NursingStation() As HtmlGenericControl
            Dim ctrl As HtmlGenericControl = New HtmlGenericControl("div")
            Me.divLbl_NursingStation = ctrl
            ctrl.ID = "divLbl_NursingStation"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "font-weight: bold;")
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    General Ward"))
            Return ctrl
        End Function

        ''' <summary>
        ''' Bold label div for the room type; same structure as the other label divs.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControldivLbl_RoomType() As HtmlGenericControl
            Dim ctrl As HtmlGenericControl = New HtmlGenericControl("div")
            Me.divLbl_RoomType = ctrl
            ctrl.ID = "divLbl_RoomType"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "font-weight: bold;")
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            Return ctrl
        End Function

        ''' <summary>
        ''' Bold label div for the room; it sits between the room type and bed labels in the header.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlDiv_Room() As HtmlGenericControl
            Dim ctrl As HtmlGenericControl = New HtmlGenericControl("div")
            Me.Div_Room = ctrl
            ctrl.ID = "Div_Room"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "font-weight: bold;")
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            Return ctrl
        End Function

        ''' <summary>
        ''' Bold label div for the bed number, the last value cell in the patient header.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControldivLbl_BedNo() As HtmlGenericControl
            Dim ctrl As HtmlGenericControl = New HtmlGenericControl("div")
            Me.divLbl_BedNo = ctrl
            ctrl.ID = "divLbl_BedNo"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "font-weight: bold;")
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            Return ctrl
        End Function

        ''' <summary>
        ''' Builds the patient header panel: a grey bordered div holding a table in which static
        ''' label cells alternate with the eight label divs. The sequence of AddParsedSubObject
        ''' calls fixes which value appears under which caption.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlPatinetoutcontainer() As HtmlGenericControl
            Dim ctrl As HtmlGenericControl = New HtmlGenericControl("div")
            Me.Patinetoutcontainer = ctrl
            ' Sets the owning template control so the container and its children resolve relative
            ' paths and resources against this page.
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "LGBorder")
            ' The style string contains a line break and indentation, and it renders that way
            ' inside the attribute. Browsers treat the whitespace as ordinary CSS spacing.
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "color: Black; background-color: rgb(240, 240, 240);" & vbCrLf & "                    width: 100%; margin-top: 1px; box-sizing: border-box; padding: 10px;")
            ctrl.ID = "Patinetoutcontainer"
            ' Local handles to the child divs; the page fields are already assigned inside each
            ' builder.
            Dim pIdDiv, patientNameDiv, ipNoDiv, admitDateDiv, nursingStationDiv, roomTypeDiv, roomDiv, bedNoDiv As HtmlGenericControl
            Dim parser As IParserAccessor = ctrl
            ' Takes 261 characters from offset 0 of the shared string resource as the opening
            ' markup before the first value cell. Longer static segments are read from the
            ' resource instead of inline strings.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(0, 261, True))
            pIdDiv = __BuildControldivLbl_pId()
            parser.AddParsedSubObject(pIdDiv)
            ' Closes the ID cell and opens the "Patient Name" caption and value cells. The next
            ' child added lands in that value cell.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </td>" & vbCrLf & "                            <td>" & vbCrLf & "                                Patient Name" & vbCrLf & "                            </td>" & vbCrLf & "                            <td>" & vbCrLf & "                                "))
            patientNameDiv = __BuildControldivLbl_PatientName()
            parser.AddParsedSubObject(patientNameDiv)
            ' This slice starts at 261, exactly where the first slice ended (0 + 261), and takes
            ' 340 characters. The slices must stay contiguous and match the resource content, or
            ' the table markup breaks.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(261, 340, True))
            ipNoDiv = __BuildControldivLbl_IpNo()
            parser.AddParsedSubObject(ipNoDiv)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </td>" & vbCrLf & "                            <td>" & vbCrLf & "                                Admission Date" & vbCrLf & "                            </td>" & vbCrLf & "                            <td>" & vbCrLf & "                                "))
            admitDateDiv = __BuildControldivLbl_AdmitDate()
            parser.AddParsedSubObject(admitDateDiv)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </td>" & vbCrLf & "                            <td>" & vbCrLf & "                                Nursing Station" & vbCrLf & "                            </td>" & vbCrLf & "                            <td>" & vbCrLf & "                                "))
            nursingStationDiv = __BuildControldivLbl_NursingStation()
            parser.AddParsedSubObject(nursingStationDiv)
            ' Offset 601 is 261 + 340, the end of the previous slice, and 276 characters are read
            ' from there. The three resource slices cover characters 0 to 876 in sequence.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(601, 276, True))
            roomTypeDiv = __BuildControldivLbl_RoomType()
            parser.AddParsedSubObject(roomTypeDiv)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </td>" & vbCrLf & "                            <td>" & vbCrLf & "                                Room" & vbCrLf & "                            </td>" & vbCrLf & "                            <td>" & vbCrLf & "                                "))
            roomDiv = __BuildControlDiv_Room()
            parser.AddParsedSubObject(roomDiv)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </td>" & vbCrLf & "                            <td>" & vbCrLf & "                                Bed" & vbCrLf & "                            </td>" & vbCrLf & "                            <td>" & vbCrLf & "                                "))
            bedNoDiv = __BuildControldivLbl_BedNo()
            parser.AddParsedSubObject(bedNoDiv)
            ' Closes the last cell, the row and the table, so the panel's markup stays balanced
            ' after the bed value.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </td>" & vbCrLf & "                        </tr>" & vbCrLf & "                    </table>" & vbCrLf & "                    " & vbCrLf & "                "))
            Return ctrl
        End Function

        ''' <summary>
        ''' Mandatory text input for the doctor name. autocomplete="off" stops the browser's own
        ''' suggestion list from appearing over the field.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControltxtDocName() As HtmlInputText
            Dim ctrl As HtmlInputText = New HtmlInputText()
            Me.txtDocName = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "txtDocName"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "Mandatory")
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            CType(ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 75%")
            Return ctrl
        End Function

        ''' <summary>
        ''' Hidden input for the code that goes with the doctor name typed in txtDocName; the typed
        ''' text and this code are separate values.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlHidDocCode() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.HidDocCode = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "HidDocCode"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            Return ctrl
        End Function

        ''' <summary>
        ''' Hidden input kept under the ID hdnHoCode; its value travels with each postback.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnHoCode() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hdnHoCode = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnHoCode"
            Return ctrl
        End Function

        ''' <summary>
        ''' Placeholder item with Text "--Select--" and no explicit Value. A ListItem without a
        ''' Value reports its Text, so SelectedValue reads "--Select--" while this item is selected.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control5() As ListItem
            Dim item As ListItem = New ListItem()
            item.Text = "--Select--"
            Return item
        End Function

        ''' <summary>
        ''' Adds the single placeholder to the list. The list therefore starts with exactly one
        ''' item, and any data-bound items come after it unless the list is cleared first.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control4(ByVal items As ListItemCollection)
            Dim item As ListItem = __BuildControl__control5()
            items.Add(item)
        End Sub

        ''' <summary>
        ''' Mandatory laboratory dropdown, seeded with the "--Select--" placeholder as item 0.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlDdlLaboratories() As DropDownList
            Dim ctrl As DropDownList = New DropDownList()
            Me.DdlLaboratories = ctrl
            ctrl.TemplateControl = Me
            ' The stylesheet skin is applied before ID, CssClass and style are set, so those
            ' explicit values override any skin values.
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "DdlLaboratories"
            ctrl.CssClass = "input_allocate Mandatory"
            ' Width is written through the attribute accessor rather than the Style collection, so
            ' it renders as a raw "Style" attribute on the select element.
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "width: 75%")
            __BuildControl__control4(ctrl.Items)
            Return ctrl
        End Function

        ''' <summary>
        ''' Button element labelled "Procedure Template", styled with the NewButton class; its label
        ''' is a parsed literal child, not a Value property.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnProcedureTemplate() As HtmlButton
            Dim ctrl As HtmlButton = New HtmlButton()
            Me.btnProcedureTemplate = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "btnProcedureTemplate"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "margin-left: 10px; margin-top: 1px;")
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        Procedure Template"))
            Return ctrl
        End Function

        ''' <summary>
        ''' Div that displays the request number. It starts with only whitespace, so the caption
        ''' shows with an empty value until its content is set.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlDiv_Proc_ReqNo() As HtmlGenericControl
            Dim ctrl As HtmlGenericControl = New HtmlGenericControl("div")
            Me.Div_Proc_ReqNo = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt2")
            ctrl.ID = "Div_Proc_ReqNo"
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            Return ctrl
        End Function

        ''' <summary>
        ''' Wraps the "Request no." caption and its value div in one container, so the caption and
        ''' number can be shown or hidden together through RqstNoConatiner.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlRqstNoConatiner() As HtmlGenericControl
            Dim ctrl As HtmlGenericControl = New HtmlGenericControl("div")
            Me.RqstNoConatiner = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "RqstNoConatiner"
            Dim reqNoDiv As HtmlGenericControl
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        " & vbCrLf & "                                        Request no." & vbCrLf & "                                        " & vbCrLf & "                                        "))
            reqNoDiv = __BuildControlDiv_Proc_ReqNo()
            parser.AddParsedSubObject(reqNoDiv)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            Return ctrl
        End Function

        ''' <summary>
        ''' "Show Favorites" checkbox. AutoPostBack makes every toggle post the page back
        ''' immediately, so CheckedChanged is handled on the server without a separate submit.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlchkDispFav() As CheckBox
            Dim ctrl As CheckBox = New CheckBox()
            Me.chkDispFav = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "chkDispFav"
            ctrl.Text = "Show Favorites"
            ctrl.AutoPostBack = True
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "padding: 4px;")
            Return ctrl
        End Function

        ''' <summary>
        ''' Hidden input that travels alongside the favourites checkbox on each postback.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnFavChkd() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hdnFavChkd = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "hdnFavChkd"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control7() As ListItem
            Dim item As ListItem = New ListItem()
            item.Text = "--Select--"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control6(ByVal items As ListItemCollection)
            Dim item As ListItem = __BuildControl__control7()
            items.Add(item)
        End Sub

        ''' <summary>
        ''' Second dropdown, seeded with its own "--Select--" placeholder. Unlike DdlLaboratories it
        ''' gets no CssClass or width, so its look comes from the skin and page styles.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlDdlCommnProc() As DropDownList
            Dim ctrl As DropDownList = New DropDownList()
            Me.DdlCommnProc = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "DdlCommnProc"
            __BuildControl__control6(ctrl.Items)
            Return ctrl
        End Function

        ''' <summary>
        ''' Image button used as a close control in the popup area. ImageButton posts the page back
        ''' when clicked.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnclosedosage() As ImageButton
            Dim ctrl As ImageButton = New ImageButton()
            Me.btnclosedosage = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ' The relative path is resolved against ~/NS/, so "../Img/whiteclose.png" points to
            ' ~/Img/whiteclose.png.
            ctrl.ImageUrl = "../Img/whiteclose.png"
            ctrl.ID = "btnclosedosage"
            ctrl.ToolTip = "Close"
            ' Absolute positioning with right: 1px places the button at the right edge of its
            ' nearest positioned ancestor.
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "margin-top: 1px; position: absolute; width: 19px; height: 20px;" & vbCrLf & "                                                right: 1px; border: 1px solid rgb(221, 221, 221); color: Black; background: #d3471b;")
            Return ctrl
        End Function

        ''' <summary>
        ''' Server Button hidden with display: none, so it does not show on screen. Clicking it from
        ''' script still posts the page back and raises its server Click event.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlhidInserttemplate() As Button
            Dim ctrl As Button = New Button()
            Me.hidInserttemplate = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "hidInserttemplate"
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "display: none;")
            Return ctrl
        End Function

        ''' <summary>
        ''' Hidden input for the template code that goes with the hidden insert button.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlhidTempCode() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hidTempCode = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidTempCode"
            Return ctrl
        End Function

        ''' <summary>
        ''' Hidden input holding the page mode as text across postbacks.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnMode() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hdnMode = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnMode"
            Return ctrl
        End Function

        ''' <summary>
        ''' Hidden input for the previous request number.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlHidPrevReqNo() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.HidPrevReqNo = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "HidPrevReqNo"
            Return ctrl
        End Function

        ''' <summary>
        ''' Hidden input kept under the ID hdnErx; its value travels with each postback.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnErx() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hdnErx = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnErx"
            Return ctrl
        End Function

        ''' <summary>
        ''' Starts with an explicitly empty Value, so the first render emits value="" rather than
        ''' leaving the attribute out.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlhidLabtypeReq() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hidLabtypeReq = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidLabtypeReq"
            ctrl.Value = ""
            Return ctrl
        End Function

        ''' <summary>
        ''' Also starts with an explicitly empty Value; anything else comes from server code or from
        ''' client script before a postback.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlhidPathologyPro() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hidPathologyPro = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidPathologyPro"
            ctrl.Value = ""
            Return ctrl
        End Function

        ''' <summary>
        ''' Bill status hidden field, likewise initialised empty. Server code reading it before any
        ''' assignment or postback sees an empty string.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnBillstatus() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hdnBillstatus = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnBillstatus"
            ctrl.Value = ""
            Return ctrl
        End Function
    End Class
End Namespace
