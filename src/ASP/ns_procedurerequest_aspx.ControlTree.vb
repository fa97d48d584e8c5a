Option Explicit On


Namespace ASP
Partial Public Class ns_procedurerequest_aspx
    Inherits Global.NS_ProcedureRequest

    ''' <summary>
    ''' DataBinding handler that copies the current repeater row's "Amount" value into a hidden
    ''' input, so the browser receives it as the input's value. It runs only when DataBind reaches
    ''' the input through its repeater.
    ''' </summary>
    Public Sub __DataBinding__control124(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim container As System.Web.UI.WebControls.RepeaterItem
        Dim target As System.Web.UI.HtmlControls.HtmlInputHidden
        ' The cast assumes this handler is attached only to an HtmlInputHidden; attaching it to
        ' any other control type throws InvalidCastException here.
        target = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
        ' BindingContainer is the RepeaterItem that the item template was instantiated into, and
        ' its DataItem is the data row for that item. For an item row this is the data source
        ' element for that row.
        container = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        ' DataItem("Amount") is a late-bound lookup, since only Option Explicit is on.
        ' Convert.ToString turns Nothing or DBNull into an empty string. Numbers follow the
        ' current culture, so 1234.5 becomes "1234.5" under en-US and "1234,5" under de-DE;
        ' anything parsing this value back must use the same culture.
        target.Value = System.Convert.ToString(container.DataItem("Amount"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub
    
    '''<summary>
    '''__BuildControl__control125 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControl__control125() As System.Web.UI.HtmlControls.HtmlInputHidden
        ' Builds a new hidden input each time the item template is instantiated, so every
        ' rptItemDetail row gets its own instance. The repeated ID "hidRate" stays unique on the
        ' page because each RepeaterItem is a naming container that prefixes it.
        Dim ctrl As System.Web.UI.HtmlControls.HtmlInputHidden
        ctrl = New System.Web.UI.HtmlControls.HtmlInputHidden
        
        ' Links the control to this page, so template-relative lookups such as resolving URLs go
        ' through the page.
        ctrl.TemplateControl = Me
        
        ' Sets the rendered type attribute through IAttributeAccessor, so the tag is emitted as a
        ' hidden field.
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        
        ctrl.ID = "hidRate"
        
        ' Value is assigned only in __DataBinding__control125. Until DataBind runs, the field
        ' keeps whatever state or posted data restores.
        AddHandler ctrl.DataBinding, New System.EventHandler(AddressOf Me.__DataBinding__control125)

        Return ctrl
    End Function
    
    ''' <summary>
    ''' DataBinding handler for the "hidRate" input. It works like __DataBinding__control124 but
    ''' reads the row's "Unitamount" value.
    ''' </summary>
    Public Sub __DataBinding__control125(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim container As System.Web.UI.WebControls.RepeaterItem
        Dim target As System.Web.UI.HtmlControls.HtmlInputHidden
        target = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
        container = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        ' Uses the same culture-sensitive conversion, so a Nothing or DBNull unit amount renders
        ' as an empty value attribute.
        target.Value = System.Convert.ToString(container.DataItem("Unitamount"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub
    
    '''<summary>
    '''__BuildControl__control126 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControl__control126() As System.Web.UI.DataBoundLiteralControl
        ' The arguments (2, 1) mean two static strings and one bound string. They render
        ' interleaved as static 0, bound 0, static 1, so the "Status" text lands between the two
        ' markup fragments.
        Dim ctrl As System.Web.UI.DataBoundLiteralControl
        ctrl = New System.Web.UI.DataBoundLiteralControl(2, 1)
        
        ctrl.TemplateControl = Me
        
        ' Static part 0 closes the cell holding the hidden inputs and opens the cell that shows
        ' the status text. Changing it alters the row's column layout.
        ctrl.SetStaticString(0, vbCrLf & "                                                        </td>" & vbCrLf & "                                                        <td style=""white-space: initial; "">" & vbCrLf & "                                                            ")
        
        ' Static part 1 closes the status cell and the table row. Without it each item would leave
        ' its tr unclosed.
        ctrl.SetStaticString(1, vbCrLf & "                                                        </td>" & vbCrLf & "                                                    </tr>" & vbCrLf & "                                                ")
        
        ' Only the bound slot is filled at DataBind time; both static parts are fixed when the
        ' control is built.
        AddHandler ctrl.DataBinding, New System.EventHandler(AddressOf Me.__DataBind__control126)

        Return ctrl
    End Function
    
    ''' <summary>
    ''' Writes the row's "Status" value into bound slot 0 of the literal built by
    ''' __BuildControl__control126.
    ''' </summary>
    Public Sub __DataBind__control126(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim container As System.Web.UI.WebControls.RepeaterItem
        Dim target As System.Web.UI.DataBoundLiteralControl
        target = CType(sender, System.Web.UI.DataBoundLiteralControl)
        container = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        ' Index 0 is the only bound slot, because the control was created with one data-bound
        ' string. Nothing or DBNull produces empty text between the two cell fragments.
        target.SetDataBoundString(0, System.Convert.ToString(container.DataItem("Status"), System.Globalization.CultureInfo.CurrentCulture))
    End Sub
    
    '''<summary>
    '''__BuildControl__control119 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Sub __BuildControl__control119(ByVal __ctrl As System.Web.UI.Control)
    
        ' Item template body for rptItemDetail: it is called once per data item with that item's
        ' RepeaterItem as the container. The order of AddParsedSubObject calls is the render
        ' order, and the literal pieces carry the opening and closing table markup around the
        ' inputs. Reordering the calls breaks the row's HTML.
        Dim __ctrl1 As System.Web.UI.DataBoundLiteralControl = Me.__BuildControl__control120

        ' For a plain Control container, AddParsedSubObject adds each object to its Controls
        ' collection in call order.
        Dim __parser As System.Web.UI.IParserAccessor = __ctrl

        __parser.AddParsedSubObject(__ctrl1)
        
    Dim __ctrl2 As System.Web.UI.HtmlControls.HtmlInputHidden = Me.__BuildControl__control121
    __parser.AddParsedSubObject(__ctrl2)
    
        ' Whitespace-only literals that sit between the hidden inputs in the rendered row.
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                                            "))
        
    Dim __ctrl3 As System.Web.UI.HtmlControls.HtmlInputHidden = Me.__BuildControl__control122
    __parser.AddParsedSubObject(__ctrl3)
    
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                                            "))
        
    Dim __ctrl4 As System.Web.UI.HtmlControls.HtmlInputHidden = Me.__BuildControl__control123
    __parser.AddParsedSubObject(__ctrl4)
    
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                                            "))
        
    ' The Amount input, filled by __DataBinding__control124 when the row is bound.
    Dim __ctrl5 As System.Web.UI.HtmlControls.HtmlInputHidden = Me.__BuildControl__control124
    __parser.AddParsedSubObject(__ctrl5)
    
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                                            "))
        
    ' The hidRate input, filled from "Unitamount" when the row is bound.
    Dim __ctrl6 As System.Web.UI.HtmlControls.HtmlInputHidden = Me.__BuildControl__control125
    __parser.AddParsedSubObject(__ctrl6)
    
        
        ' Added last because its static parts close the current cell and the row after the status
        ' text.
        Dim __ctrl7 As System.Web.UI.DataBoundLiteralControl = Me.__BuildControl__control126
        __parser.AddParsedSubObject(__ctrl7)
        
    End Sub
    
    '''<summary>
    '''__BuildControl__control127 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Sub __BuildControl__control127(ByVal __ctrl As System.Web.UI.Control)
    
        ' Footer of rptItemDetail, rendered once after all items. It closes tbody and table, so
        ' the matching opening tags must appear earlier in that repeater's output for the markup
        ' to stay balanced.
        Dim __parser As System.Web.UI.IParserAccessor = __ctrl

        
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                                    </tbody> </table>" & vbCrLf & "                                                "))
        
    End Sub
    
    '''<summary>
    '''__BuildControl__control117 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControl__control117() As System.Web.UI.WebControls.Repeater
        ' Builds the inner repeater "rptItemDetail". It is created inside each RptItemDetails row
        ' by __BuildControl__control106 and is not stored in any page field. Code that binds it
        ' has to reach it through the outer RepeaterItem, for example with
        ' FindControl("rptItemDetail").
        Dim ctrl As System.Web.UI.WebControls.Repeater
        ctrl = New System.Web.UI.WebControls.Repeater
        
        ctrl.TemplateControl = Me
        
        ' CompiledTemplateBuilder wraps the delegate; each InstantiateIn call runs the builder
        ' with the header item as its container.
        ctrl.HeaderTemplate = New System.Web.UI.CompiledTemplateBuilder(AddressOf Me.__BuildControl__control118)
        
        ' The item template is also used for alternating items, because no AlternatingItemTemplate
        ' is set.
        ctrl.ItemTemplate = New System.Web.UI.CompiledTemplateBuilder(AddressOf Me.__BuildControl__control119)
        
        ctrl.FooterTemplate = New System.Web.UI.CompiledTemplateBuilder(AddressOf Me.__BuildControl__control127)
        
        ' Every outer row gets a repeater with this same ID; the outer RepeaterItem naming
        ' container keeps the rendered IDs distinct.
        ctrl.ID = "rptItemDetail"
        
        Return ctrl
    End Function
    
    '''<summary>
    '''__BuildControl__control106 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Sub __BuildControl__control106(ByVal __ctrl As System.Web.UI.Control)
    
        ' Item template of RptItemDetails, run once per outer data item. It lays out literals and
        ' hidden inputs, two image buttons, a block of resource markup, then the nested
        ' rptItemDetail repeater, and finally closes the row. The nested repeater is new for each
        ' outer row, so it needs its own DataSource and DataBind for that row.
        Dim __ctrl1 As System.Web.UI.DataBoundLiteralControl = Me.__BuildControl__control107

        ' Children are appended in call order, which is also the order they render inside the
        ' outer row.
        Dim __parser As System.Web.UI.IParserAccessor = __ctrl

        __parser.AddParsedSubObject(__ctrl1)
        
    Dim __ctrl2 As System.Web.UI.HtmlControls.HtmlInputHidden = Me.__BuildControl__control108
    __parser.AddParsedSubObject(__ctrl2)
    
        
        Dim __ctrl3 As System.Web.UI.DataBoundLiteralControl = Me.__BuildControl__control109
        __parser.AddParsedSubObject(__ctrl3)
        
    Dim __ctrl4 As System.Web.UI.HtmlControls.HtmlInputHidden = Me.__BuildControl__control110
    __parser.AddParsedSubObject(__ctrl4)
    
        
        Dim __ctrl5 As System.Web.UI.DataBoundLiteralControl = Me.__BuildControl__control111
        __parser.AddParsedSubObject(__ctrl5)
        
    Dim __ctrl6 As System.Web.UI.HtmlControls.HtmlInputHidden = Me.__BuildControl__control112
    __parser.AddParsedSubObject(__ctrl6)
    
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        "))
        
    Dim __ctrl7 As System.Web.UI.HtmlControls.HtmlInputHidden = Me.__BuildControl__control113
    __parser.AddParsedSubObject(__ctrl7)
    
        
        Dim __ctrl8 As System.Web.UI.DataBoundLiteralControl = Me.__BuildControl__control114
        __parser.AddParsedSubObject(__ctrl8)
        
    ' An ImageButton inside a repeater item raises a Command event that bubbles to the repeater's
    ' ItemCommand, carrying the RepeaterItem it came from.
    Dim __ctrl9 As System.Web.UI.WebControls.ImageButton = Me.__BuildControl__control115
    __parser.AddParsedSubObject(__ctrl9)
    
        ' Closes the cell holding the first image button and opens a narrow cell for the second.
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                    <td style=""width: 5%; white-space: initial"">" & vbCrLf & "                                        "))
        
    Dim __ctrl10 As System.Web.UI.WebControls.ImageButton = Me.__BuildControl__control116
    __parser.AddParsedSubObject(__ctrl10)
    
        ' Static markup taken from the page's string resource: 1196 characters starting at offset
        ' 6841, with the flag marking that text as ASCII-only. Edits to the page markup move these
        ' offsets.
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(6841, 1196, True))
        
    ' Placed after the resource markup so the nested repeater renders inside the container that
    ' markup opens.
    Dim __ctrl11 As System.Web.UI.WebControls.Repeater = Me.__BuildControl__control117
    __parser.AddParsedSubObject(__ctrl11)
    
        ' Closes the div, cell and row for this outer item after the nested repeater.
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        </div>" & vbCrLf & "                                    </td>" & vbCrLf & "                                </tr>" & vbCrLf & "                            "))
        
    End Sub
    
    '''<summary>
    '''__BuildControl__control128 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Sub __BuildControl__control128(ByVal __ctrl As System.Web.UI.Control)
    
        ' Footer of RptItemDetails; it closes tbody and table after the last outer row.
        Dim __parser As System.Web.UI.IParserAccessor = __ctrl

        
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                </tbody> </table>" & vbCrLf & "                            "))
        
    End Sub
    
    '''<summary>
    '''__BuildControlRptItemDetails control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControlRptItemDetails() As System.Web.UI.WebControls.Repeater
        ' Builds the outer detail repeater and publishes it in the page field RptItemDetails, so
        ' page code can set its data source and visibility.
        Dim ctrl As System.Web.UI.WebControls.Repeater
        ctrl = New System.Web.UI.WebControls.Repeater
        
        ' The field is assigned before the templates are attached, so page code sees the same
        ' instance that ends up in the control tree.
        Me.RptItemDetails = ctrl
        
        ctrl.TemplateControl = Me
        
        ctrl.HeaderTemplate = New System.Web.UI.CompiledTemplateBuilder(AddressOf Me.__BuildControl__control105)
        
        ctrl.ItemTemplate = New System.Web.UI.CompiledTemplateBuilder(AddressOf Me.__BuildControl__control106)
        
        ' Header, item and footer together produce one table: the header and footer frame it, and
        ' each item adds rows.
        ctrl.FooterTemplate = New System.Web.UI.CompiledTemplateBuilder(AddressOf Me.__BuildControl__control128)
        
        ctrl.ID = "RptItemDetails"
        
        ' Starts hidden. An invisible repeater renders nothing, including its templates' markup,
        ' until page code sets Visible to True.
        ctrl.Visible = False
        
        Return ctrl
    End Function
    
    '''<summary>
    '''__BuildControlbtnView control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControlbtnView() As System.Web.UI.WebControls.Button
        ' Builds the "View Previous" server button and stores it in btnView. Its Click is also
        ' registered as an async postback trigger of UpdatePanel1.
        Dim ctrl As System.Web.UI.WebControls.Button
        ctrl = New System.Web.UI.WebControls.Button
        
        Me.btnView = ctrl
        
        ctrl.TemplateControl = Me
        
        ' The stylesheet skin is applied first so the Text, CssClass and style set below override
        ' any values from the skin.
        ctrl.ApplyStyleSheetSkin(Me)
        
        ctrl.ID = "btnView"
        
        ctrl.Text = "View Previous"
        
        ctrl.CssClass = "NewButton"
        
        ' IAttributeAccessor adds the inline style as a raw attribute, rendered exactly as written
        ' next to the CssClass.
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("Style", "height: 30px; width: 100px;")
        
        Return ctrl
    End Function
    
    '''<summary>
    '''__BuildControlbtnback control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControlbtnback() As System.Web.UI.WebControls.Button
        ' Builds the Back button, stored in btnback and listed as an async trigger of
        ' UpdatePanel1.
        Dim ctrl As System.Web.UI.WebControls.Button
        ctrl = New System.Web.UI.WebControls.Button
        
        Me.btnback = ctrl
        
        ctrl.TemplateControl = Me
        
        ctrl.ApplyStyleSheetSkin(Me)
        
        ctrl.ID = "btnback"
        
        ctrl.Text = "Back"
        
        ctrl.CssClass = "NewButton"
        
        ' The style value contains a line break and spaces, which CSS parsing treats as ordinary
        ' whitespace.
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("Style", "height: 30px;" & vbCrLf & "                                width: 100px;")
        
        ' With UseSubmitBehavior off, the button renders as type "button" and posts back through
        ' script, so pressing Enter in the form does not fire it.
        ctrl.UseSubmitBehavior = False
        
        ' Not rendered at all while invisible, so client script cannot find it until page code
        ' shows it.
        ctrl.Visible = False
        
        Return ctrl
    End Function
    
    '''<summary>
    '''__BuildControlbtSave control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControlbtSave() As System.Web.UI.WebControls.Button
        ' Builds the Save button in btSave. Its Click is one of the four async triggers, so saving
        ' refreshes UpdatePanel1 without a full page load.
        Dim ctrl As System.Web.UI.WebControls.Button
        ctrl = New System.Web.UI.WebControls.Button
        
        Me.btSave = ctrl
        
        ctrl.TemplateControl = Me
        
        ctrl.ApplyStyleSheetSkin(Me)
        
        ctrl.ID = "btSave"
        
        ctrl.Text = "Save[Alt+S]"
        
        ctrl.CssClass = "NewButton"
        
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("Style", "height: 30px;" & vbCrLf & "                                width: 100px;")
        
        ' Posts back through script rather than as a submit input, so Enter does not trigger a
        ' save.
        ctrl.UseSubmitBehavior = False
        
        Return ctrl
    End Function
    
    '''<summary>
    '''__BuildControlbtndummy control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControlbtndummy() As System.Web.UI.WebControls.Button
        ' Builds btndummy, which is rendered but hidden by display:none. Because it is a
        ' registered async trigger, a script-driven click on it still causes a partial postback of
        ' UpdatePanel1.
        Dim ctrl As System.Web.UI.WebControls.Button
        ctrl = New System.Web.UI.WebControls.Button
        
        Me.btndummy = ctrl
        
        ctrl.TemplateControl = Me
        
        ctrl.ApplyStyleSheetSkin(Me)
        
        ctrl.ID = "btndummy"
        
        ctrl.Text = "Dummy"
        
        ctrl.CssClass = "NewButton"
        
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("Style", "height: 30px;" & vbCrLf & "                                width: 100px; display: none;")
        
        Return ctrl
    End Function
    
    '''<summary>
    '''__BuildControlbtnUnload control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControlbtnUnload() As System.Web.UI.HtmlControls.HtmlInputButton
        ' Builds btnUnload, a plain HTML input of type button that is hidden with display:none.
        ' Being type button, it does not submit the form by itself.
        Dim ctrl As System.Web.UI.HtmlControls.HtmlInputButton
        ctrl = New System.Web.UI.HtmlControls.HtmlInputButton
        
        Me.btnUnload = ctrl
        
        ctrl.TemplateControl = Me
        
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "button")
        
        ctrl.ID = "btnUnload"
        
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("style", "display: none")
        
        Return ctrl
    End Function
    
    '''<summary>
    '''__BuildControlDuplicateMsgContianer control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControlDuplicateMsgContianer() As System.Web.UI.HtmlControls.HtmlGenericControl
        ' Builds the server-side paragraph stored in DuplicateMsgContianer. It renders as a p
        ' element with that ID and starts with only whitespace, so its content has to be set
        ' later.
        Dim ctrl As System.Web.UI.HtmlControls.HtmlGenericControl
        ctrl = New System.Web.UI.HtmlControls.HtmlGenericControl("p")
        
        Me.DuplicateMsgContianer = ctrl
        
        ctrl.TemplateControl = Me
        
        ctrl.ID = "DuplicateMsgContianer"
        
        Dim __parser As System.Web.UI.IParserAccessor = ctrl

        
        ' The single whitespace child is replaced if page code sets InnerText or InnerHtml.
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        "))
        
        Return ctrl
    End Function
    
    '''<summary>
    '''__BuildControlbtnContinueSave control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControlbtnContinueSave() As System.Web.UI.HtmlControls.HtmlInputButton
        ' Builds btnContinueSave, a hidden HTML input of type button. Like btnUnload, it does not
        ' submit the form on its own.
        Dim ctrl As System.Web.UI.HtmlControls.HtmlInputButton
        ctrl = New System.Web.UI.HtmlControls.HtmlInputButton
        
        Me.btnContinueSave = ctrl
        
        ctrl.TemplateControl = Me
        
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "button")
        
        ctrl.ID = "btnContinueSave"
        
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("style", "display: none")
        
        Return ctrl
    End Function
    
    '''<summary>
    '''__BuildControl__control3 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Sub __BuildControl__control3(ByVal __ctrl As System.Web.UI.Control)
    
        ' Content template of UpdatePanel1; everything added here is what a partial postback
        ' re-renders. Static resource slices and plain literals carry the table markup between the
        ' server controls, so the sequence of calls fixes both nesting and render order. The
        ' builders called here assign their page fields, such as btnView and RptItemDetails, when
        ' this template is instantiated.
        Dim __parser As System.Web.UI.IParserAccessor = __ctrl

        ' 400 characters of resource markup starting at offset 8037 come before the first server
        ' control.
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(8037, 400, True))
        
        Dim __ctrl1 As System.Web.UI.HtmlControls.HtmlGenericControl = Me.__BuildControlPatinetoutcontainer
        __parser.AddParsedSubObject(__ctrl1)
        
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(8437, 746, True))
        
        Dim __ctrl2 As System.Web.UI.HtmlControls.HtmlInputText = Me.__BuildControltxtDocName
        __parser.AddParsedSubObject(__ctrl2)
        
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                    "))
        
    Dim __ctrl3 As System.Web.UI.HtmlControls.HtmlInputHidden = Me.__BuildControlHidDocCode
    __parser.AddParsedSubObject(__ctrl3)
    
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(9183, 406, True))
        
        Dim __ctrl4 As System.Web.UI.HtmlControls.HtmlInputHidden = Me.__BuildControlhdnHoCode
        __parser.AddParsedSubObject(__ctrl4)
        
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                    "))
        
    Dim __ctrl5 As System.Web.UI.WebControls.DropDownList = Me.__BuildControlDdlLaboratories
    __parser.AddParsedSubObject(__ctrl5)
    
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                    " & vbCrLf & "                                    " & vbCrLf & "                                    " & vbCrLf & "                                </td>" & vbCrLf & "                                <td>" & vbCrLf & "                                    "))
        
    Dim __ctrl6 As System.Web.UI.HtmlControls.HtmlButton = Me.__BuildControlbtnProcedureTemplate
    __parser.AddParsedSubObject(__ctrl6)
    
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td>" & vbCrLf & "                                    " & vbCrLf & "                                    "))
        
    Dim __ctrl7 As System.Web.UI.HtmlControls.HtmlGenericControl = Me.__BuildControlRqstNoConatiner
    __parser.AddParsedSubObject(__ctrl7)
    
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                            </tr>" & vbCrLf & "                            <tr>" & vbCrLf & "                                <td>" & vbCrLf & "                                    <div id=""divfavcheck"">" & vbCrLf & "                                        "))
        
    Dim __ctrl8 As System.Web.UI.WebControls.CheckBox = Me.__BuildControlchkDispFav
    __parser.AddParsedSubObject(__ctrl8)
    
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        "))
        
    Dim __ctrl9 As System.Web.UI.HtmlControls.HtmlInputHidden = Me.__BuildControlhdnFavChkd
    __parser.AddParsedSubObject(__ctrl9)
    
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(9589, 311, True))
        
    Dim __ctrl10 As System.Web.UI.WebControls.DropDownList = Me.__BuildControlDdlCommnProc
    __parser.AddParsedSubObject(__ctrl10)
    
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(9900, 414, True))
        
    Dim __ctrl11 As System.Web.UI.WebControls.ImageButton = Me.__BuildControlbtnclosedosage
    __parser.AddParsedSubObject(__ctrl11)
    
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(10314, 351, True))
        
    Dim __ctrl12 As System.Web.UI.WebControls.Button = Me.__BuildControlhidInserttemplate
    __parser.AddParsedSubObject(__ctrl12)
    
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        "))
        
    Dim __ctrl13 As System.Web.UI.HtmlControls.HtmlInputHidden = Me.__BuildControlhidTempCode
    __parser.AddParsedSubObject(__ctrl13)
    
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(10665, 279, True))
        
        Dim __ctrl14 As System.Web.UI.HtmlControls.HtmlInputHidden = Me.__BuildControlhdnMode
        __parser.AddParsedSubObject(__ctrl14)
        
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                    "))
        
    Dim __ctrl15 As System.Web.UI.HtmlControls.HtmlInputHidden = Me.__BuildControlHidPrevReqNo
    __parser.AddParsedSubObject(__ctrl15)
    
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                    "))
        
    Dim __ctrl16 As System.Web.UI.HtmlControls.HtmlInputHidden = Me.__BuildControlhdnErx
    __parser.AddParsedSubObject(__ctrl16)
    
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                    "))
        
    Dim __ctrl17 As System.Web.UI.HtmlControls.HtmlInputHidden = Me.__BuildControlhidLabtypeReq
    __parser.AddParsedSubObject(__ctrl17)
    
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                    "))
        
    Dim __ctrl18 As System.Web.UI.HtmlControls.HtmlInputHidden = Me.__BuildControlhidPathologyPro
    __parser.AddParsedSubObject(__ctrl18)
    
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                    "))
        
    Dim __ctrl19 As System.Web.UI.HtmlControls.HtmlInputHidden = Me.__BuildControlhdnBillstatus
    __parser.AddParsedSubObject(__ctrl19)
    
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                    <div style=""width: 100%; margin-top: 5px; box-sizing: border-box; padding: 5px;""" & vbCrLf & "                        id=""divProcdata"" class=""LGBorder"">" & vbCrLf & "                        "))
        
    ' RptProcedReq and RptItemDetails both render inside the divProcdata block opened by the
    ' literal above.
    Dim __ctrl20 As System.Web.UI.WebControls.Repeater = Me.__BuildControlRptProcedReq
    __parser.AddParsedSubObject(__ctrl20)
    
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                        "))
        
    Dim __ctrl21 As System.Web.UI.WebControls.Repeater = Me.__BuildControlRptItemDetails
    __parser.AddParsedSubObject(__ctrl21)
    
        ' Resource markup between the repeaters and the button row that follows.
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(10944, 401, True))
        
    ' The buttons sit in consecutive table cells, and the literals between them close and open the
    ' cells.
    Dim __ctrl22 As System.Web.UI.WebControls.Button = Me.__BuildControlbtnView
    __parser.AddParsedSubObject(__ctrl22)
    
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                        </td>" & vbCrLf & "                        <td>" & vbCrLf & "                            "))
        
    Dim __ctrl23 As System.Web.UI.WebControls.Button = Me.__BuildControlbtnback
    __parser.AddParsedSubObject(__ctrl23)
    
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                        </td>" & vbCrLf & "                        <td>" & vbCrLf & "                            "))
        
    Dim __ctrl24 As System.Web.UI.WebControls.Button = Me.__BuildControlbtSave
    __parser.AddParsedSubObject(__ctrl24)
    
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(11345, 364, True))
        
    ' btndummy follows Save in the same button area; it is present in the markup but hidden by its
    ' style.
    Dim __ctrl25 As System.Web.UI.WebControls.Button = Me.__BuildControlbtndummy
    __parser.AddParsedSubObject(__ctrl25)
    
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                            "))
        
    Dim __ctrl26 As System.Web.UI.HtmlControls.HtmlInputButton = Me.__BuildControlbtnUnload
    __parser.AddParsedSubObject(__ctrl26)
    
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(11709, 482, True))
        
    ' The duplicate-message paragraph sits between two resource slices, and btnContinueSave
    ' follows it.
    Dim __ctrl27 As System.Web.UI.HtmlControls.HtmlGenericControl = Me.__BuildControlDuplicateMsgContianer
    __parser.AddParsedSubObject(__ctrl27)
    
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(12191, 784, True))
        
    Dim __ctrl28 As System.Web.UI.HtmlControls.HtmlInputButton = Me.__BuildControlbtnContinueSave
    __parser.AddParsedSubObject(__ctrl28)
    
        ' Final whitespace before the content template ends.
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "        "))
        
    End Sub
    
    '''<summary>
    '''__BuildControl__control130 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControl__control130() As System.Web.UI.AsyncPostBackTrigger
        ' Async postback trigger for btndummy's Click event. ControlID is matched by ID at run
        ' time, so renaming the button requires changing this string.
        Dim ctrl As System.Web.UI.AsyncPostBackTrigger
        ctrl = New System.Web.UI.AsyncPostBackTrigger
        
        ctrl.ControlID = "btndummy"
        
        ctrl.EventName = "Click"
        
        Return ctrl
    End Function
    
    '''<summary>
    '''__BuildControl__control131 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControl__control131() As System.Web.UI.AsyncPostBackTrigger
        ' Trigger for btSave's Click event, resolved by the ID "btSave".
        Dim ctrl As System.Web.UI.AsyncPostBackTrigger
        ctrl = New System.Web.UI.AsyncPostBackTrigger
        
        ctrl.ControlID = "btSave"
        
        ctrl.EventName = "Click"
        
        Return ctrl
    End Function
    
    '''<summary>
    '''__BuildControl__control132 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControl__control132() As System.Web.UI.AsyncPostBackTrigger
        ' Trigger for btnView's Click event, resolved by the ID "btnView".
        Dim ctrl As System.Web.UI.AsyncPostBackTrigger
        ctrl = New System.Web.UI.AsyncPostBackTrigger
        
        ctrl.ControlID = "btnView"
        
        ctrl.EventName = "Click"
        
        Return ctrl
    End Function
    
    '''<summary>
    '''__BuildControl__control133 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControl__control133() As System.Web.UI.AsyncPostBackTrigger
        ' Trigger for btnback's Click event, resolved by the ID "btnback".
        Dim ctrl As System.Web.UI.AsyncPostBackTrigger
        ctrl = New System.Web.UI.AsyncPostBackTrigger
        
        ctrl.ControlID = "btnback"
        
        ctrl.EventName = "Click"
        
        Return ctrl
    End Function
    
    '''<summary>
    '''__BuildControl__control129 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Sub __BuildControl__control129(ByVal __ctrl As System.Web.UI.UpdatePanelTriggerCollection)

        ' Fills UpdatePanel1's trigger collection with four Click triggers for btndummy, btSave,
        ' btnView and btnback, in that order.
        Dim __ctrl1 As System.Web.UI.AsyncPostBackTrigger = Me.__BuildControl__control130
        __ctrl.Add(__ctrl1)
        
    Dim __ctrl2 As System.Web.UI.AsyncPostBackTrigger = Me.__BuildControl__control131
    __ctrl.Add(__ctrl2)
    
    Dim __ctrl3 As System.Web.UI.AsyncPostBackTrigger = Me.__BuildControl__control132
    __ctrl.Add(__ctrl3)
    
    Dim __ctrl4 As System.Web.UI.AsyncPostBackTrigger = Me.__BuildControl__control133
    __ctrl.Add(__ctrl4)
    
    End Sub
    
    '''<summary>
    '''__BuildControlUpdatePanel1 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControlUpdatePanel1() As System.Web.UI.UpdatePanel
        ' Builds UpdatePanel1, stores it in the page field, attaches __BuildControl__control3 as
        ' its content template and registers the triggers.
        Dim ctrl As System.Web.UI.UpdatePanel
        ctrl = New System.Web.UI.UpdatePanel
        
        Me.UpdatePanel1 = ctrl
        
        ' The content is built from the template delegate when the panel instantiates it, not
        ' here.
        ctrl.ContentTemplate = New System.Web.UI.CompiledTemplateBuilder(AddressOf Me.__BuildControl__control3)
        
        ctrl.ID = "UpdatePanel1"
        
        ' The style is set only when the panel type exposes IAttributeAccessor; the TypeOf guard
        ' avoids an InvalidCastException otherwise.
        If TypeOf CObj(ctrl) Is System.Web.UI.IAttributeAccessor Then CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("style", "width: 100%;")
        
        ' Triggers are added to the panel's own Triggers collection after its ID is set.
        Me.__BuildControl__control129(ctrl.Triggers)
        
        Return ctrl
    End Function
    
    '''<summary>
    '''__BuildControlProcedureRequest control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControlProcedureRequest() As System.Web.UI.HtmlControls.HtmlForm
        ' Builds the server form ProcedureRequest and fills it in render order: ScriptManager,
        ' UpdateProgress, static message and reason-dialog markup, the reason textarea and submit,
        ' several hidden fields, UpdatePanel1, then an iframe block.
        Dim ctrl As System.Web.UI.HtmlControls.HtmlForm
        ctrl = New System.Web.UI.HtmlControls.HtmlForm
        
        Me.ProcedureRequest = ctrl
        
        ctrl.ID = "ProcedureRequest"
        
        Dim __parser As System.Web.UI.IParserAccessor = ctrl

        
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "    "))
        
    ' ScriptManager is added before UpdatePanel1 and UpdateProgress, since those controls need a
    ' ScriptManager earlier in the page.
    Dim __ctrl1 As System.Web.UI.ScriptManager = Me.__BuildControlScriptManager1
    __parser.AddParsedSubObject(__ctrl1)
    
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "    "))
        
    Dim __ctrl2 As System.Web.UI.UpdateProgress = Me.__BuildControldivLoadMessage
    __parser.AddParsedSubObject(__ctrl2)
    
        ' Static markup for the message divs and the start of the reasondialog div, which the next
        ' two controls fill.
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "    <div id=""divMessage"" class=""divNormalMessage"" style=""display: none"">" & vbCrLf & "    </div>" & vbCrLf & "    <div id=""divSaveMessage"" style="""">" & vbCrLf & "        Data Saved." & vbCrLf & "    </div>" & vbCrLf & "    <div id=""reasondialog"" style=""display: none;"">" & vbCrLf & "        "))
        
    Dim __ctrl3 As System.Web.UI.HtmlControls.HtmlTextArea = Me.__BuildControlreasontxt
    __parser.AddParsedSubObject(__ctrl3)
    
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "        "))
        
    Dim __ctrl4 As System.Web.UI.HtmlControls.HtmlInputSubmit = Me.__BuildControlbtnSubmit
    __parser.AddParsedSubObject(__ctrl4)
    
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "    </div>" & vbCrLf & "    "))
        
    ' These hidden fields sit outside UpdatePanel1, so a partial postback does not re-render them.
    ' Values set on them during an async postback do not reach the browser.
    Dim __ctrl5 As System.Web.UI.HtmlControls.HtmlInputHidden = Me.__BuildControlhidreason
    __parser.AddParsedSubObject(__ctrl5)
    
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "    "))
        
    Dim __ctrl6 As System.Web.UI.HtmlControls.HtmlInputHidden = Me.__BuildControlhdnEntryFrom
    __parser.AddParsedSubObject(__ctrl6)
    
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "    "))
        
    Dim __ctrl7 As System.Web.UI.HtmlControls.HtmlInputHidden = Me.__BuildControlhdnScCode
    __parser.AddParsedSubObject(__ctrl7)
    
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "    "))
        
    Dim __ctrl8 As System.Web.UI.HtmlControls.HtmlInputHidden = Me.__BuildControlhdnRcCode
    __parser.AddParsedSubObject(__ctrl8)
    
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "    "))
        
    Dim __ctrl9 As System.Web.UI.HtmlControls.HtmlInputHidden = Me.__BuildControlhdnInsSlno
    __parser.AddParsedSubObject(__ctrl9)
    
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "    "))
        
    Dim __ctrl10 As System.Web.UI.HtmlControls.HtmlInputHidden = Me.__BuildControlhidIpcCurStatus
    __parser.AddParsedSubObject(__ctrl10)
    
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "    "))
        
    Dim __ctrl11 As System.Web.UI.HtmlControls.HtmlInputHidden = Me.__BuildControlhdnDuplicateSaveBool
    __parser.AddParsedSubObject(__ctrl11)
    
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                      " & vbCrLf & "    "))
        
    ' The panel comes after the hidden fields; only its content is refreshed by the four
    ' registered triggers.
    Dim __ctrl12 As System.Web.UI.UpdatePanel = Me.__BuildControlUpdatePanel1
    __parser.AddParsedSubObject(__ctrl12)
    
        ' Closing static markup with a hidden iframe named ParentPageDiv.
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "       " & vbCrLf & "    <div>" & vbCrLf & "        <iframe id=""ParentPageDiv"" style=""width: 700px; height: 600px; border: 0px; display: none"">" & vbCrLf & "        </iframe>" & vbCrLf & "    </div>" & vbCrLf & "    <!--SummaryDiv""-->" & vbCrLf & "    "))
        
        Return ctrl
    End Function
    
    '''<summary>
    '''__BuildControlTree control.
    '''</summary>
    '''<remarks>
    '''Auto-generated method.
    '''</remarks>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Sub __BuildControlTree(ByVal __ctrl As ns_procedurerequest_aspx)
        ' InitializeCulture runs before any control is built, so the current culture used by the
        ' DataBinding handlers reflects what it sets.
        Me.InitializeCulture()
        
    ' Building the form builds its whole subtree; controls inside templates are built later, when
    ' each template is instantiated.
    Dim __ctrl1 As System.Web.UI.HtmlControls.HtmlForm = Me.__BuildControlProcedureRequest
    
        Dim __parser As System.Web.UI.IParserAccessor = __ctrl

    __parser.AddParsedSubObject(__ctrl1)
    
        ' Page rendering goes through __Render__control1, which receives the page's child
        ' controls, instead of the default child rendering.
        __ctrl.SetRenderMethodDelegate(AddressOf Me.__Render__control1)
    End Sub
    
End Class
End Namespace
