Option Explicit On


Namespace ASP
Partial Public Class ns_procedurerequest_aspx
    Inherits Global.NS_ProcedureRequest
    
    '''<summary>
    '''__BuildControlRptProcedReq builds the control RptProcedReq.
    '''</summary>
    '''<remarks>
    '''Auto-generated method. Do not modify the contents of this method.
    '''Returns the built control.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControlRptProcedReq() As Global.System.Web.UI.WebControls.Repeater
        ' Creates the Repeater that lists earlier requests and returns it, so the caller can add
        ' it to the page's control tree.
        Dim ctrl As Global.System.Web.UI.WebControls.Repeater
        ctrl = New Global.System.Web.UI.WebControls.Repeater
        ' The new instance is stored in the page's RptProcedReq field before the templates and ID
        ' are set. Page code that binds or reads the repeater then works on the same object that
        ' renders.
        Me.RptProcedReq = ctrl
        ctrl.TemplateControl = Me
        ' When the Repeater binds, it instantiates HeaderTemplate once before any items,
        ' ItemTemplate once per data item, and FooterTemplate once after the last item. Each
        ' CompiledTemplateBuilder calls the named method to fill the new template container.
        ctrl.HeaderTemplate = New Global.System.Web.UI.CompiledTemplateBuilder(AddressOf Me.__BuildControl__control8)
        ctrl.ItemTemplate = New Global.System.Web.UI.CompiledTemplateBuilder(AddressOf Me.__BuildControl__control12)
        ctrl.FooterTemplate = New Global.System.Web.UI.CompiledTemplateBuilder(AddressOf Me.__BuildControl__control47)
        ' The Repeater and each RepeaterItem are naming containers. Child IDs such as hidReqNo can
        ' therefore repeat in every item, because their rendered IDs are made unique under this
        ' ID.
        ctrl.ID = "RptProcedReq"
        Return ctrl
    End Function
    
    ''' <summary>
    ''' Fills a template container with one literal built from the page's resource text instead of
    ''' an inline string. It is the same pattern as control118 further down.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Sub __BuildControl__control105(ByVal __ctrl As Global.System.Web.UI.Control)
        ' Adding the literal through IParserAccessor makes it a parsed child, in the same position
        ' that markup children of the container would take.
        Dim __parser As Global.System.Web.UI.IParserAccessor = CType(__ctrl,Global.System.Web.UI.IParserAccessor)
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(2057, 2024, true))
    End Sub
    
    ''' <summary>
    ''' Builds the literal that starts a row with class PrevRow. With three static slots and two
    ''' bound slots, it renders static 0, bound 0 (Slno), static 1, bound 1 (ReqNo) and then static
    ''' 2, in that order.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControl__control107() As Global.System.Web.UI.DataBoundLiteralControl
        Dim ctrl As Global.System.Web.UI.DataBoundLiteralControl
        ctrl = New Global.System.Web.UI.DataBoundLiteralControl(3,2)
        ctrl.TemplateControl = Me
        ' Opens the row and its first cell, 10% wide with a 6px left padding. The serial number is
        ' written right after this text.
        ctrl.SetStaticString(0,"" & ChrW(13) & ChrW(10) & "                                <tr class=""PrevRow"">" & ChrW(13) & ChrW(10) & "                                    <td style=""width: 10%; white-space: initial; padding-left: 6px"">" & ChrW(13) & ChrW(10) & "                                        ")
        ' Closes the serial-number cell and opens a 20% cell whose visible text is the request
        ' number.
        ctrl.SetStaticString(1,"" & ChrW(13) & ChrW(10) & "                                    </td>" & ChrW(13) & ChrW(10) & "                                    <td style=""width: 20%; white-space: initial"">" & ChrW(13) & ChrW(10) & "                                        ")
        ' This last slot is only a line break and indentation and has no closing tag, so the
        ' request-number cell is still open when this literal ends.
        ctrl.SetStaticString(2,"" & ChrW(13) & ChrW(10) & "                                        ")
        ' The bound slots stay empty until DataBind runs and this handler fills them for the item
        ' the literal sits in.
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control107
        Return ctrl
    End Function
    
    ''' <summary>
    ''' Runs once for each item's copy of the literal. It finds that item's data through
    ''' BindingContainer and writes the two bound slots in the same order as the static slots.
    ''' </summary>
    Public Sub __DataBind__control107(ByVal sender As Object, ByVal e As Global.System.EventArgs)
        Dim Container As System.Web.UI.WebControls.RepeaterItem
        Dim target As Global.System.Web.UI.DataBoundLiteralControl
        target = CType(sender,Global.System.Web.UI.DataBoundLiteralControl)
        ' For a control inside an item template, BindingContainer is the RepeaterItem. The cast
        ' throws if this literal is placed anywhere other than a Repeater item.
        Container = CType(target.BindingContainer,Global.System.Web.UI.WebControls.RepeaterItem)
        ' DataItem("Slno") is a late-bound indexer call, so each bound row must expose a field
        ' named Slno. Convert.ToString turns a DBNull value into an empty string instead of
        ' failing.
        target.SetDataBoundString(0, Global.System.Convert.ToString(Container.DataItem("Slno"), System.Globalization.CultureInfo.CurrentCulture))
        ' The same ReqNo value also feeds the hidden hidReqNo input and the view button's
        ' CommandArgument, so all three stay in step for one row.
        target.SetDataBoundString(1, Global.System.Convert.ToString(Container.DataItem("ReqNo"), System.Globalization.CultureInfo.CurrentCulture))
    End Sub
    
    ''' <summary>
    ''' Builds a hidden input per row that holds the request number. This gives form posts and
    ''' client script a per-row value without parsing the visible text.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControl__control108() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        ctrl = New Global.System.Web.UI.HtmlControls.HtmlInputHidden
        ctrl.TemplateControl = Me
        ctrl.ID = "hidReqNo"
        ' The type attribute is written explicitly, so the rendered input element carries
        ' type="hidden".
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ' Without this handler the input would render with an empty value, because its value is
        ' assigned only during data binding.
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control108
        Return ctrl
    End Function
    
    Public Sub __DataBinding__control108(ByVal sender As Object, ByVal e As Global.System.EventArgs)
        Dim Container As System.Web.UI.WebControls.RepeaterItem
        Dim target As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        target = CType(sender,Global.System.Web.UI.HtmlControls.HtmlInputHidden)
        Container = CType(target.BindingContainer,Global.System.Web.UI.WebControls.RepeaterItem)
        ' Copies ReqNo into the input's value. A row bound with ReqNo 57 renders value="57".
        target.Value = Global.System.Convert.ToString(Container.DataItem("ReqNo"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub
    
    ''' <summary>
    ''' Builds a literal with two static slots and one bound slot. The first static slot starts with
    ''' &lt;/td&gt;, so it must render after markup that opened a cell. It then opens a 20% cell for
    ''' the outlet name and leaves that cell open.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControl__control109() As Global.System.Web.UI.DataBoundLiteralControl
        Dim ctrl As Global.System.Web.UI.DataBoundLiteralControl
        ctrl = New Global.System.Web.UI.DataBoundLiteralControl(2,1)
        ctrl.TemplateControl = Me
        ctrl.SetStaticString(0,"" & ChrW(13) & ChrW(10) & "                                    </td>" & ChrW(13) & ChrW(10) & "                                    <td style=""width: 20%; white-space: initial"">" & ChrW(13) & ChrW(10) & "                                        ")
        ctrl.SetStaticString(1,"" & ChrW(13) & ChrW(10) & "                                        ")
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control109
        Return ctrl
    End Function
    
    Public Sub __DataBind__control109(ByVal sender As Object, ByVal e As Global.System.EventArgs)
        Dim Container As System.Web.UI.WebControls.RepeaterItem
        Dim target As Global.System.Web.UI.DataBoundLiteralControl
        target = CType(sender,Global.System.Web.UI.DataBoundLiteralControl)
        Container = CType(target.BindingContainer,Global.System.Web.UI.WebControls.RepeaterItem)
        ' Writes OutletName into the single bound slot, between the two static strings. DBNull
        ' gives empty cell text.
        target.SetDataBoundString(0, Global.System.Convert.ToString(Container.DataItem("OutletName"), System.Globalization.CultureInfo.CurrentCulture))
    End Sub
    
    ''' <summary>
    ''' Builds a hidden input per row for the outlet code, which pairs with the visible outlet name.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControl__control110() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        ctrl = New Global.System.Web.UI.HtmlControls.HtmlInputHidden
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnoutletCode"
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control110
        Return ctrl
    End Function
    
    Public Sub __DataBinding__control110(ByVal sender As Object, ByVal e As Global.System.EventArgs)
        Dim Container As System.Web.UI.WebControls.RepeaterItem
        Dim target As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        target = CType(sender,Global.System.Web.UI.HtmlControls.HtmlInputHidden)
        Container = CType(target.BindingContainer,Global.System.Web.UI.WebControls.RepeaterItem)
        ' OutletCode is also written to the view button's data-out attribute, so the same code
        ' reaches both the form field and client script.
        target.Value = Global.System.Convert.ToString(Container.DataItem("OutletCode"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub
    
    ''' <summary>
    ''' Same layout as control109: it closes the open cell, opens a 20% cell, shows the doctor name
    ''' and leaves that cell open for the hidden inputs that belong beside it.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControl__control111() As Global.System.Web.UI.DataBoundLiteralControl
        Dim ctrl As Global.System.Web.UI.DataBoundLiteralControl
        ctrl = New Global.System.Web.UI.DataBoundLiteralControl(2,1)
        ctrl.TemplateControl = Me
        ctrl.SetStaticString(0,"" & ChrW(13) & ChrW(10) & "                                    </td>" & ChrW(13) & ChrW(10) & "                                    <td style=""width: 20%; white-space: initial"">" & ChrW(13) & ChrW(10) & "                                        ")
        ctrl.SetStaticString(1,"" & ChrW(13) & ChrW(10) & "                                        ")
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control111
        Return ctrl
    End Function
    
    Public Sub __DataBind__control111(ByVal sender As Object, ByVal e As Global.System.EventArgs)
        Dim Container As System.Web.UI.WebControls.RepeaterItem
        Dim target As Global.System.Web.UI.DataBoundLiteralControl
        target = CType(sender,Global.System.Web.UI.DataBoundLiteralControl)
        Container = CType(target.BindingContainer,Global.System.Web.UI.WebControls.RepeaterItem)
        ' Writes DoctorName into the visible cell text.
        target.SetDataBoundString(0, Global.System.Convert.ToString(Container.DataItem("DoctorName"), System.Globalization.CultureInfo.CurrentCulture))
    End Sub
    
    ''' <summary>
    ''' Builds a hidden input per row that carries the doctor code.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControl__control112() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        ctrl = New Global.System.Web.UI.HtmlControls.HtmlInputHidden
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnDoctorCode"
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control112
        Return ctrl
    End Function
    
    Public Sub __DataBinding__control112(ByVal sender As Object, ByVal e As Global.System.EventArgs)
        Dim Container As System.Web.UI.WebControls.RepeaterItem
        Dim target As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        target = CType(sender,Global.System.Web.UI.HtmlControls.HtmlInputHidden)
        Container = CType(target.BindingContainer,Global.System.Web.UI.WebControls.RepeaterItem)
        ' DoctorCode also goes to the view button's data-doc attribute.
        target.Value = Global.System.Convert.ToString(Container.DataItem("DoctorCode"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub
    
    ''' <summary>
    ''' Builds a second hidden input for the doctor. It holds the name rather than the code, so the
    ''' row's doctor name exists both as visible text and as a posted field value.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControl__control113() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        ctrl = New Global.System.Web.UI.HtmlControls.HtmlInputHidden
        ctrl.TemplateControl = Me
        ctrl.ID = "hdndocName"
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control113
        Return ctrl
    End Function
    
    Public Sub __DataBinding__control113(ByVal sender As Object, ByVal e As Global.System.EventArgs)
        Dim Container As System.Web.UI.WebControls.RepeaterItem
        Dim target As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        target = CType(sender,Global.System.Web.UI.HtmlControls.HtmlInputHidden)
        Container = CType(target.BindingContainer,Global.System.Web.UI.WebControls.RepeaterItem)
        ' Binds the same DoctorName field that control111 shows. Both stay empty together when the
        ' field is DBNull.
        target.Value = Global.System.Convert.ToString(Container.DataItem("DoctorName"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub
    
    ''' <summary>
    ''' Builds a literal with three static slots and two bound slots. It closes the open cell, fills
    ''' a 20% date cell, fills a 10% user cell, then opens a 5% cell and leaves it open.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControl__control114() As Global.System.Web.UI.DataBoundLiteralControl
        Dim ctrl As Global.System.Web.UI.DataBoundLiteralControl
        ctrl = New Global.System.Web.UI.DataBoundLiteralControl(3,2)
        ctrl.TemplateControl = Me
        ctrl.SetStaticString(0,"" & ChrW(13) & ChrW(10) & "                                    </td>" & ChrW(13) & ChrW(10) & "                                    <td style=""white-space: initial; width: 20%"">" & ChrW(13) & ChrW(10) & "                                        ")
        ctrl.SetStaticString(1,"" & ChrW(13) & ChrW(10) & "                                    </td>" & ChrW(13) & ChrW(10) & "                                    <td style=""width: 10%; white-space: initial"">" & ChrW(13) & ChrW(10) & "                                        ")
        ctrl.SetStaticString(2,"" & ChrW(13) & ChrW(10) & "                                    </td>" & ChrW(13) & ChrW(10) & "                                    <td style=""width: 5%; white-space: initial"">" & ChrW(13) & ChrW(10) & "                                        ")
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control114
        Return ctrl
    End Function
    
    Public Sub __DataBind__control114(ByVal sender As Object, ByVal e As Global.System.EventArgs)
        Dim Container As System.Web.UI.WebControls.RepeaterItem
        Dim target As Global.System.Web.UI.DataBoundLiteralControl
        target = CType(sender,Global.System.Web.UI.DataBoundLiteralControl)
        Container = CType(target.BindingContainer,Global.System.Web.UI.WebControls.RepeaterItem)
        ' Format applies the pattern before Convert.ToString, so the slot receives text that is
        ' already formatted. hh is a 12-hour clock and tt adds the AM/PM marker, so a time of
        ' 14:05:09 shows as 02:05:09 PM.
        target.SetDataBoundString(0, Global.System.Convert.ToString(Format(Container.DataItem("ProcedureDate"), "dd/MM/yyyy hh:mm:ss tt"), System.Globalization.CultureInfo.CurrentCulture))
        ' UserName is shown unformatted in the 10% cell.
        target.SetDataBoundString(1, Global.System.Convert.ToString(Container.DataItem("UserName"), System.Globalization.CultureInfo.CurrentCulture))
    End Sub
    
    ''' <summary>
    ''' Builds the per-row image button whose image, command and tooltip depend on the request's
    ''' status field. The rendered element also carries the row's outlet and doctor codes.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControl__control115() As Global.System.Web.UI.WebControls.ImageButton
        Dim ctrl As Global.System.Web.UI.WebControls.ImageButton
        ctrl = New Global.System.Web.UI.WebControls.ImageButton
        ctrl.TemplateControl = Me
        ' The stylesheet skin is applied first, so the Style attribute and CssClass set on the
        ' next lines override any values the skin supplies.
        ctrl.ApplyStyleSheetSkin(Me)
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("Style", "padding: 1px; margin-top: 1px")
        ctrl.CssClass = "NewButton"
        ctrl.ID = "imgView"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control115
        Return ctrl
    End Function
    
    ''' <summary>
    ''' Sets every status-dependent property in one binding pass per item. The three-way choice is
    ''' repeated for the image, the command name and the tooltip.
    ''' </summary>
    Public Sub __DataBinding__control115(ByVal sender As Object, ByVal e As Global.System.EventArgs)
        Dim Container As System.Web.UI.WebControls.RepeaterItem
        Dim target As Global.System.Web.UI.WebControls.ImageButton
        target = CType(sender,Global.System.Web.UI.WebControls.ImageButton)
        Container = CType(target.BindingContainer,Global.System.Web.UI.WebControls.RepeaterItem)
        ' PRC_CANCEL "N" gives Edit.png, "Y" gives billed.png, and any other value gives
        ' delete.png. IIf evaluates all of its arguments, so the inner IIf runs even when the
        ' first test is true. Here that only costs an extra comparison.
        target.ImageUrl = Global.System.Convert.ToString(IIf((Container.DataItem("PRC_CANCEL")="N"),"../Img/Edit.png",IIf((Container.DataItem("PRC_CANCEL")="Y"),"../Img/billed.png","../Img/delete.png")), System.Globalization.CultureInfo.CurrentCulture)
        ' Uses the same mapping for CommandName: N gives ViewRow, Y gives BilledRow, and
        ' everything else gives CancelledRow. A command handler tells rows apart by this name, so
        ' a new status must be added in the same position on this line and on the lines above and
        ' below.
        target.CommandName = Global.System.Convert.ToString(IIf((Container.DataItem("PRC_CANCEL")="N"),"ViewRow",IIf((Container.DataItem("PRC_CANCEL")="Y"),"BilledRow","CancelledRow")), System.Globalization.CultureInfo.CurrentCulture)
        ' The tooltip follows the same order: "View Item", "Billed", or "Cancelled" for every
        ' other value.
        target.ToolTip = Global.System.Convert.ToString(IIf((Container.DataItem("PRC_CANCEL")="N"),"View Item",IIf((Container.DataItem("PRC_CANCEL")="Y"),"Billed","Cancelled")), System.Globalization.CultureInfo.CurrentCulture)
        ' CommandArgument holds ReqNo. When the button is clicked, the command bubbles to the
        ' Repeater's ItemCommand event with this name and argument. For example, ViewRow with "57"
        ' identifies the clicked request.
        target.CommandArgument = Global.System.Convert.ToString(Container.DataItem("ReqNo"), System.Globalization.CultureInfo.CurrentCulture)
        ' The data-out and data-doc attributes render on the button's element and expose the
        ' outlet and doctor codes to client script, beside the hidden inputs that hold the same
        ' values.
        CType(target, Global.System.Web.UI.IAttributeAccessor).SetAttribute("data-out", Global.System.Convert.ToString(Container.DataItem("OutletCode"), System.Globalization.CultureInfo.CurrentCulture))
        CType(target, Global.System.Web.UI.IAttributeAccessor).SetAttribute("data-doc", Global.System.Convert.ToString(Container.DataItem("DoctorCode"), System.Globalization.CultureInfo.CurrentCulture))
    End Sub
    
    ''' <summary>
    ''' Builds a second image button that has no DataBinding handler. It is identical in every row,
    ''' with a fixed image and tooltip and no CommandArgument.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControl__control116() As Global.System.Web.UI.WebControls.ImageButton
        Dim ctrl As Global.System.Web.UI.WebControls.ImageButton
        ctrl = New Global.System.Web.UI.WebControls.ImageButton
        ctrl.TemplateControl = Me
        ' As with imgView, the skin goes on before the explicit image, style and classes, so those
        ' settings win.
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ImageUrl = "../Img/26.png"
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("Style", "padding: 1px; margin-top: 0px")
        ' Two classes are set: NewButton, shared with imgView, and btnShow, which is unique to
        ' this button among the controls here.
        ctrl.CssClass = "NewButton btnShow"
        ctrl.ID = "imgShow"
        ctrl.ToolTip = "ShowDetail"
        Return ctrl
    End Function
    
    ''' <summary>
    ''' Fills a template container with a resource-based literal added as a parsed child, just as
    ''' control105 does.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Sub __BuildControl__control118(ByVal __ctrl As Global.System.Web.UI.Control)
        Dim __parser As Global.System.Web.UI.IParserAccessor = CType(__ctrl,Global.System.Web.UI.IParserAccessor)
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(4081, 2760, true))
    End Sub
    
    ''' <summary>
    ''' Builds the literal for one detail row. It has seven static slots and six bound slots, which
    ''' hold the serial number, procedure name, Qty, BillQty, CancelQty and ReqDate, interleaved
    ''' with the cell markup.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControl__control120() As Global.System.Web.UI.DataBoundLiteralControl
        Dim ctrl As Global.System.Web.UI.DataBoundLiteralControl
        ctrl = New Global.System.Web.UI.DataBoundLiteralControl(7,6)
        ctrl.TemplateControl = Me
        ' The row style sets cursor to auto, and the first cell receives the serial number.
        ctrl.SetStaticString(0,"" & ChrW(13) & ChrW(10) & "                                                    <tr style='cursor: auto;'>" & ChrW(13) & ChrW(10) & "                                                        <td style=""white-space: initial"">" & ChrW(13) & ChrW(10) & "                                                            ")
        ctrl.SetStaticString(1,"" & ChrW(13) & ChrW(10) & "                                                        </td>" & ChrW(13) & ChrW(10) & "                                                        <td style=""white-space: initial"">" & ChrW(13) & ChrW(10) & "                                                            ")
        ' This cell and the next two are right-aligned, and they hold the three quantities: Qty,
        ' BillQty and CancelQty.
        ctrl.SetStaticString(2,"" & ChrW(13) & ChrW(10) & "                                                        </td>" & ChrW(13) & ChrW(10) & "                                                        <td style=""white-space: initial; text-align: right;"">" & ChrW(13) & ChrW(10) & "                                                            ")
        ctrl.SetStaticString(3,"" & ChrW(13) & ChrW(10) & "                                                        </td>" & ChrW(13) & ChrW(10) & "                                                        <td style=""white-space: initial; text-align: right;"">" & ChrW(13) & ChrW(10) & "                                                            ")
        ctrl.SetStaticString(4,"" & ChrW(13) & ChrW(10) & "                                                        </td>" & ChrW(13) & ChrW(10) & "                                                        <td style=""white-space: initial; text-align: right;"">" & ChrW(13) & ChrW(10) & "                                                            ")
        ' Opens the last cell for ReqDate. The closing static slot after it has no </td>, so this
        ' cell is left open.
        ctrl.SetStaticString(5,"" & ChrW(13) & ChrW(10) & "                                                        </td>" & ChrW(13) & ChrW(10) & "                                                        <td style=""white-space: initial"">" & ChrW(13) & ChrW(10) & "                                                            ")
        ctrl.SetStaticString(6,"" & ChrW(13) & ChrW(10) & "                                                            ")
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control120
        Return ctrl
    End Function
    
    ''' <summary>
    ''' Runs once for each detail item and fills the six bound slots in the order the static markup
    ''' expects. A field missing from the bound row makes the late-bound lookup fail.
    ''' </summary>
    Public Sub __DataBind__control120(ByVal sender As Object, ByVal e As Global.System.EventArgs)
        Dim Container As System.Web.UI.WebControls.RepeaterItem
        Dim target As Global.System.Web.UI.DataBoundLiteralControl
        target = CType(sender,Global.System.Web.UI.DataBoundLiteralControl)
        Container = CType(target.BindingContainer,Global.System.Web.UI.WebControls.RepeaterItem)
        ' ItemIndex counts from zero within one binding pass, so the first item shows 1 and the
        ' fifth shows 5. The numbers come from position, not from the data, and they restart each
        ' time this repeater is bound.
        target.SetDataBoundString(0, Global.System.Convert.ToString((Container.ItemIndex+1), System.Globalization.CultureInfo.CurrentCulture))
        target.SetDataBoundString(1, Global.System.Convert.ToString(Container.DataItem("Procedurename"), System.Globalization.CultureInfo.CurrentCulture))
        target.SetDataBoundString(2, Global.System.Convert.ToString(Container.DataItem("Qty"), System.Globalization.CultureInfo.CurrentCulture))
        ' BillQty and CancelQty are shown as raw values. Convert.ToString under CurrentCulture
        ' decides their decimal separator, and DBNull shows as an empty cell.
        target.SetDataBoundString(3, Global.System.Convert.ToString(Container.DataItem("BillQty"), System.Globalization.CultureInfo.CurrentCulture))
        target.SetDataBoundString(4, Global.System.Convert.ToString(Container.DataItem("CancelQty"), System.Globalization.CultureInfo.CurrentCulture))
        ' ReqDate is shown without a format pattern, unlike ProcedureDate above, so its text
        ' follows the current culture's default conversion.
        target.SetDataBoundString(5, Global.System.Convert.ToString(Container.DataItem("ReqDate"), System.Globalization.CultureInfo.CurrentCulture))
    End Sub
    
    ''' <summary>
    ''' Builds a hidden input per detail row that carries the procedure code, which pairs with the
    ''' visible procedure name.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControl__control121() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        ctrl = New Global.System.Web.UI.HtmlControls.HtmlInputHidden
        ctrl.TemplateControl = Me
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidPd_Code"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control121
        Return ctrl
    End Function
    
    Public Sub __DataBinding__control121(ByVal sender As Object, ByVal e As Global.System.EventArgs)
        Dim Container As System.Web.UI.WebControls.RepeaterItem
        Dim target As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        target = CType(sender,Global.System.Web.UI.HtmlControls.HtmlInputHidden)
        Container = CType(target.BindingContainer,Global.System.Web.UI.WebControls.RepeaterItem)
        ' Reads Procedurecode, which is spelled with a lowercase c in code. The bound row must
        ' expose the field under a name the indexer accepts.
        target.Value = Global.System.Convert.ToString(Container.DataItem("Procedurecode"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub
    
    ''' <summary>
    ''' Builds a hidden input that repeats the procedure name shown in the second detail cell.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControl__control122() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        ctrl = New Global.System.Web.UI.HtmlControls.HtmlInputHidden
        ctrl.TemplateControl = Me
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidPdc_Desc"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control122
        Return ctrl
    End Function
    
    Public Sub __DataBinding__control122(ByVal sender As Object, ByVal e As Global.System.EventArgs)
        Dim Container As System.Web.UI.WebControls.RepeaterItem
        Dim target As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        target = CType(sender,Global.System.Web.UI.HtmlControls.HtmlInputHidden)
        Container = CType(target.BindingContainer,Global.System.Web.UI.WebControls.RepeaterItem)
        ' This is the same Procedurename field as the visible cell, so both the shown name and the
        ' posted name come from one field.
        target.Value = Global.System.Convert.ToString(Container.DataItem("Procedurename"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub
    
    ''' <summary>
    ''' Builds a hidden input that carries the requested quantity for the row.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControl__control123() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        ctrl = New Global.System.Web.UI.HtmlControls.HtmlInputHidden
        ctrl.TemplateControl = Me
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidQty"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control123
        Return ctrl
    End Function
    
    Public Sub __DataBinding__control123(ByVal sender As Object, ByVal e As Global.System.EventArgs)
        Dim Container As System.Web.UI.WebControls.RepeaterItem
        Dim target As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        target = CType(sender,Global.System.Web.UI.HtmlControls.HtmlInputHidden)
        Container = CType(target.BindingContainer,Global.System.Web.UI.WebControls.RepeaterItem)
        ' This value equals the first right-aligned cell. A row with Qty 3 renders value="3".
        target.Value = Global.System.Convert.ToString(Container.DataItem("Qty"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub
    
    ''' <summary>
    ''' Builds a hidden input named hidAmount. Its value is assigned only by the
    ''' __DataBinding__control124 handler attached below, so it renders empty until the item is
    ''' bound.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControl__control124() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        ctrl = New Global.System.Web.UI.HtmlControls.HtmlInputHidden
        ctrl.TemplateControl = Me
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidAmount"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control124
        Return ctrl
    End Function
    
End Class
End Namespace
