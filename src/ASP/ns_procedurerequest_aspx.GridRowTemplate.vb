' Builds the controls of two table rows in a repeater item template on the procedure request page
' and wires up their data-binding handlers. __BuildControl__control12 adds literals, two cells, a
' hidden remarks field and three image buttons to the item, in the exact order they render, and
' the edit and delete buttons carry the row's ItemSlno as their command argument. A second row is
' opened by the literal from __BuildControl__control48 and holds entry inputs: procedure text, a
' Low/High priority list, a container cell, a pick-up select and a time box, each followed by
' hidden fields. Every handler that sets a style reads the page's hidIpcCurStatus during DataBind,
' so that field must hold its value before binding starts. "PDD" widens the procedure cell to 40%
' and hides the container cell and the cells opened by __BuildControl__control67 and
' __BuildControl__control75.
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP

    Partial Public Class ns_procedurerequest_aspx
        Inherits Global.NS_ProcedureRequest

        ''' <summary>
        ''' Hidden field that carries one row's Remarks value to the client. Its value is filled
        ''' only when the item is data-bound, through the handler attached below.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control43() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidRemarks"
            ' The handler runs once per repeater item when DataBind reaches this control, so each
            ' row's copy gets that row's value.
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control43
            Return ctrl
        End Function

        ''' <summary>
        ''' Copies the current item's Remarks column into the hidden field so the client can read it
        ''' row by row.
        ''' </summary>
        Public Sub __DataBinding__control43(ByVal sender As Object, ByVal e As EventArgs)
            Dim container As RepeaterItem
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            ' BindingContainer is the RepeaterItem the template was instantiated into. CType
            ' throws InvalidCastException if the control is bound under any other kind of naming
            ' container.
            container = CType(target.BindingContainer, RepeaterItem)
            ' DataItem is indexed late-bound by column name. Convert.ToString turns a null or
            ' DBNull Remarks into an empty string rather than failing.
            target.Value = Convert.ToString(container.DataItem("Remarks"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Button with no command name and no binding handler, so it renders the same fixed image
        ''' and tooltip in every row. Any command it bubbles up has an empty name and argument.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control44() As ImageButton
            Dim ctrl As New ImageButton()
            ctrl.TemplateControl = Me
            ' ApplyStyleSheetSkin applies the page's stylesheet-theme skin for ImageButton first,
            ' so the explicit settings that follow take precedence over the skin.
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "imgMicroBioRequest"
            ' The pointer is hidden over this button. The embedded line break matches the page markup.
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "padding: 1px;" & vbCrLf & "                                            cursor: none; margin-top: 1px")
            ctrl.CssClass = "NewButton"
            ' The relative image path is resolved against the template directory of the page set
            ' as TemplateControl above.
            ctrl.ImageUrl = "../Img/MicroNotSend.png"
            ctrl.ToolTip = "MicroBiology Request Send"
            Return ctrl
        End Function

        ''' <summary>
        ''' Edit button: the CommandName "EditRow" and the per-row CommandArgument bubble up to the
        ''' enclosing repeater as an item command, which identifies the row by its ItemSlno.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control45() As ImageButton
            Dim ctrl As New ImageButton()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ImageUrl = "../Img/Edit.png"
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "padding: 0px; margin-top: 1px")
            ctrl.CommandName = "EditRow"
            ctrl.CssClass = "NewButton"
            ctrl.ID = "imgEdit"
            ctrl.ToolTip = "Edit Item"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control45
            Return ctrl
        End Function

        ''' <summary>
        ''' Stores the row key on the button. DataItem("ItemSlno") is a late-bound default-indexer
        ''' lookup on whatever object the repeater's data source supplies for this item.
        ''' </summary>
        Public Sub __DataBinding__control45(ByVal sender As Object, ByVal e As EventArgs)
            Dim container As RepeaterItem
            Dim target As ImageButton = CType(sender, ImageButton)
            container = CType(target.BindingContainer, RepeaterItem)
            ' Example: an item whose ItemSlno is 7 gets the CommandArgument "7", and a null value
            ' gives an empty argument.
            target.CommandArgument = Convert.ToString(container.DataItem("ItemSlno"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Delete button, built like the edit button, but its binding handler shows it only for
        ''' some rows.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control46() As ImageButton
            Dim ctrl As New ImageButton()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "imgDelete"
            CType(ctrl, IAttributeAccessor).SetAttribute("title", "Clear")
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "padding: 1px;" & vbCrLf & "                                            cursor: pointer; margin-top: 1px")
            ctrl.CssClass = "NewButton"
            ctrl.ImageUrl = "../Img/Clear.png"
            ctrl.ToolTip = "Delete Row"
            ctrl.CommandName = "DeleteRow"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control46
            Return ctrl
        End Function

        ''' <summary>
        ''' Sets both the row key and the visibility from the same data item, so the two always
        ''' match the row being rendered.
        ''' </summary>
        Public Sub __DataBinding__control46(ByVal sender As Object, ByVal e As EventArgs)
            Dim container As RepeaterItem
            Dim target As ImageButton = CType(sender, ImageButton)
            container = CType(target.BindingContainer, RepeaterItem)
            target.CommandArgument = Convert.ToString(container.DataItem("ItemSlno"), System.Globalization.CultureInfo.CurrentCulture)
            ' IIf yields the string "true" or "false" and CBool parses it, so the button is
            ' visible only when BMC_SLNO equals "N". For example, a row holding "Y" gets Visible
            ' false, and its delete button is not rendered at all.
            target.Visible = CBool(IIf(container.DataItem("BMC_SLNO") = "N", "true", "false"))
        End Sub

        ''' <summary>
        ''' Assembles one repeater row. The order of the AddParsedSubObject calls is the order the
        ''' pieces render, so moving a call moves its markup and can break the table structure.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control12(ByVal __ctrl As Control)
            Dim rowLiteral As DataBoundLiteralControl = Me.__BuildControl__control13()
            Dim firstCell As HtmlTableCell
            Dim cellLiteral As DataBoundLiteralControl
            Dim secondCell As HtmlTableCell
            Dim remarksLiteral As DataBoundLiteralControl
            Dim remarksField As HtmlInputHidden
            Dim microBioButton, editButton, deleteButton As ImageButton
            Dim parser As IParserAccessor = __ctrl
            ' The row-opening literal from __BuildControl__control13 comes first, and the closing
            ' </tr> is added last.
            parser.AddParsedSubObject(rowLiteral)
            firstCell = Me.__BuildControl__control14()
            parser.AddParsedSubObject(firstCell)
            cellLiteral = Me.__BuildControl__control16()
            parser.AddParsedSubObject(cellLiteral)
            secondCell = Me.__BuildControl__control17()
            parser.AddParsedSubObject(secondCell)
            ' The remarks literal and the hidden remarks field share one cell, which the literal
            ' that follows closes.
            remarksLiteral = Me.__BuildControl__control42()
            parser.AddParsedSubObject(remarksLiteral)
            remarksField = Me.__BuildControl__control43()
            parser.AddParsedSubObject(remarksField)
            ' Each plain LiteralControl closes the current cell and opens a narrow right-aligned
            ' one, so every button sits in its own 1% cell.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                    <td style=""text-align: right; width: 1%"">" & vbCrLf & "                                        "))
            microBioButton = Me.__BuildControl__control44()
            parser.AddParsedSubObject(microBioButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                    <td style=""text-align: right; width: 1%"">" & vbCrLf & "                                        "))
            editButton = Me.__BuildControl__control45()
            parser.AddParsedSubObject(editButton)
            ' The delete button's cell has no right alignment, unlike the two cells before it.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                    <td style=""width: 1%"">" & vbCrLf & "                                        "))
            deleteButton = Me.__BuildControl__control46()
            parser.AddParsedSubObject(deleteButton)
            ' Closes the last cell and the row, matching the opening literal added first.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                </tr>" & vbCrLf & "                            "))
        End Sub

        ''' <summary>
        ''' Opening markup of the second row: an empty 2% cell, then a cell whose style attribute is
        ''' filled in at binding time.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control48() As DataBoundLiteralControl
            ' The two static strings and one data-bound string render in the order static 0, bound
            ' 0, static 1, so the bound style lands between the quotes of style='...'.
            Dim ctrl As New DataBoundLiteralControl(2, 1)
            ctrl.TemplateControl = Me
            ctrl.SetStaticString(0, vbCrLf & "                                <tr class=""TableData"" style=""width: 100%;"">" & vbCrLf & "                                    <td style=""width: 2%; white-space: initial"">" & vbCrLf & "                                    </td>" & vbCrLf & "                                    " & vbCrLf & "                                    <td style='")
            ctrl.SetStaticString(1, "'>" & vbCrLf & "                                        ")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control48
            Return ctrl
        End Function

        Public Sub __DataBind__control48(ByVal sender As Object, ByVal e As EventArgs)
            Dim container As RepeaterItem
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            container = CType(target.BindingContainer, RepeaterItem)
            ' Reads the page-level hidIpcCurStatus, not the data item, so every row gets the same
            ' width. Example: with "PDD" the output is <td style='width: 40%; white-space:
            ' initial'>, and any other value, including empty, gives 20% with !important.
            target.SetDataBoundString(0, Convert.ToString(IIf(hidIpcCurStatus.Value = "PDD", "width: 40%; white-space: initial", "width: 20%!important; white-space: initial"), System.Globalization.CultureInfo.CurrentCulture))
        End Sub

        ''' <summary>
        ''' Free-text procedure entry. autocomplete=off keeps the browser's own suggestion list from
        ''' appearing over the input.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control49() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "TxtProcedurelist"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "input_allocate4 Mandatory")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 95%;")
            CType(ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
            Return ctrl
        End Function

        ''' <summary>
        ''' Hidden companions of the procedure box. None of them has a binding handler, so each
        ''' starts empty in every row.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control50() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "TxtFootProcedurelist"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control51() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidProcedurelist"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control52() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidFootprocedureCode"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control53() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidProcedureType"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control54() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidFooterPRSlno"
            Return ctrl
        End Function

        ''' <summary>
        ''' The values "L" and "H" are what the priority list posts; the texts are only displayed.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control57() As ListItem
            Dim item As New ListItem()
            item.Value = "L"
            item.Text = "Low"
            Return item
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control58() As ListItem
            Dim item As New ListItem()
            item.Value = "H"
            item.Text = "High"
            Return item
        End Function

        ''' <summary>
        ''' Adds the priority options in display order. With no other selection, the list shows Low
        ''' as chosen.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control56(ByVal __ctrl As ListItemCollection)
            Dim lowItem As ListItem = Me.__BuildControl__control57()
            __ctrl.Add(lowItem)
            Dim highItem As ListItem = Me.__BuildControl__control58()
            __ctrl.Add(highItem)
        End Sub

        ''' <summary>
        ''' Priority drop-down filled with the fixed items from __BuildControl__control56; no data
        ''' source is set here.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control55() As DropDownList
            Dim ctrl As New DropDownList()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "cmbPriority"
            ctrl.CssClass = "input_allocate2 Mandatory"
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "width: 89%;")
            Me.__BuildControl__control56(ctrl.Items)
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control59() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "cmbFootPriority"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control60() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidPriority"
            Return ctrl
        End Function

        ''' <summary>
        ''' Container list built with no items and, unlike most builders here, without a
        ''' TemplateControl assignment. As built here it offers no choices.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control62() As DropDownList
            Dim ctrl As New DropDownList()
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "cmbContainer"
            ctrl.CssClass = "input_allocate2 "
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "width: 89%;")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control63() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "cmbFootContainer"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control64() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidContainer"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control65() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidFootContainerCode"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control66() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidFootContainerColor"
            Return ctrl
        End Function

        ''' <summary>
        ''' Container cell that holds the list and its four hidden fields. Its own style is set at
        ''' binding time, so the whole group can be hidden in one step.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control61() As HtmlTableCell
            Dim cell As New HtmlTableCell("td")
            cell.TemplateControl = Me
            cell.ID = "tdContainer"
            Dim containerList As DropDownList
            Dim footContainerField, containerField, containerCodeField, containerColorField As HtmlInputHidden
            Dim parser As IParserAccessor = cell
            ' The whitespace literals between the children reproduce the indentation of the page
            ' markup and affect only the rendered text.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            containerList = Me.__BuildControl__control62()
            parser.AddParsedSubObject(containerList)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            footContainerField = Me.__BuildControl__control63()
            parser.AddParsedSubObject(footContainerField)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            containerField = Me.__BuildControl__control64()
            parser.AddParsedSubObject(containerField)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            containerCodeField = Me.__BuildControl__control65()
            parser.AddParsedSubObject(containerCodeField)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            containerColorField = Me.__BuildControl__control66()
            parser.AddParsedSubObject(containerColorField)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            ' Binding the cell runs this handler first, and DataBind then goes on to bind the
            ' cell's children.
            AddHandler cell.DataBinding, AddressOf Me.__DataBinding__control61
            Return cell
        End Function

        Public Sub __DataBinding__control61(ByVal sender As Object, ByVal e As EventArgs)
            Dim container As RepeaterItem
            Dim target As HtmlTableCell = CType(sender, HtmlTableCell)
            container = CType(target.BindingContainer, RepeaterItem)
            ' Example: with hidIpcCurStatus "PDD" the cell renders style="Display:none;", and its
            ' list and hidden fields stay in the form but out of sight. Any other value gives 10%
            ' width.
            CType(target, IAttributeAccessor).SetAttribute("style", Convert.ToString(IIf(hidIpcCurStatus.Value = "PDD", "Display:none;", "width: 10%!important; white-space: initial"), System.Globalization.CultureInfo.CurrentCulture))
        End Sub

        ''' <summary>
        ''' Opens a cell with the same status-dependent style as the container cell, so the two
        ''' cells are shown or hidden together.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control67() As DataBoundLiteralControl
            Dim ctrl As New DataBoundLiteralControl(2, 1)
            ctrl.TemplateControl = Me
            ctrl.SetStaticString(0, vbCrLf & "                                    <td style='")
            ctrl.SetStaticString(1, "'>" & vbCrLf & "                                        ")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control67
            Return ctrl
        End Function

        Public Sub __DataBind__control67(ByVal sender As Object, ByVal e As EventArgs)
            Dim container As RepeaterItem
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            container = CType(target.BindingContainer, RepeaterItem)
            target.SetDataBoundString(0, Convert.ToString(IIf(hidIpcCurStatus.Value = "PDD", "Display:none;", "width: 10%!important; white-space: initial"), System.Globalization.CultureInfo.CurrentCulture))
        End Sub

        ''' <summary>
        ''' Placeholder with an empty value, placed first so that a pick-up left unchosen posts an
        ''' empty string.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control69() As ListItem
            Dim item As New ListItem()
            item.Value = ""
            item.Text = "--Select--"
            Return item
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control70() As ListItem
            Dim item As New ListItem()
            item.Value = "N"
            item.Text = "Nurse"
            Return item
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control71() As ListItem
            Dim item As New ListItem()
            item.Value = "D"
            item.Text = "Doctor"
            Return item
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control72() As ListItem
            Dim item As New ListItem()
            item.Value = "L"
            item.Text = "Lab Technician"
            Return item
        End Function

        ''' <summary>
        ''' Pick-up select. Its options are added both as parsed children and as a data source, so a
        ''' later DataBind rebuilds the same four options in the same order.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control68() As HtmlSelect
            Dim selectList As New HtmlSelect()
            selectList.TemplateControl = Me
            selectList.ID = "TxtPicupBy"
            CType(selectList, IAttributeAccessor).SetAttribute("class", "input_allocate4 ")
            CType(selectList, IAttributeAccessor).SetAttribute("style", "width: 89%;")
            Dim selectItem As ListItem = Me.__BuildControl__control69()
            Dim nurseItem, doctorItem, technicianItem As ListItem
            Dim parser As IParserAccessor = selectList
            parser.AddParsedSubObject(selectItem)
            nurseItem = Me.__BuildControl__control70()
            parser.AddParsedSubObject(nurseItem)
            doctorItem = Me.__BuildControl__control71()
            parser.AddParsedSubObject(doctorItem)
            technicianItem = Me.__BuildControl__control72()
            parser.AddParsedSubObject(technicianItem)
            ' Mono empties an HtmlSelect's items when it binds without a data source: bind it to its own items.
            selectList.DataSource = New ListItem() {selectItem, nurseItem, doctorItem, technicianItem}
            ' Text and Value name the ListItem properties read from each source item during
            ' binding, so the rebuilt options keep their original texts and values.
            selectList.DataTextField = "Text"
            selectList.DataValueField = "Value"
            Return selectList
        End Function

        ''' <summary>
        ''' Hidden fields placed beside the pick-up select. They are not bound here.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control73() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "txtFootpickupBy"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control74() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidpickBy"
            Return ctrl
        End Function

        ''' <summary>
        ''' Closes the previous cell and opens the next one with the shared status-dependent style.
        ''' For the same status it produces the same style as __DataBind__control67.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control75() As DataBoundLiteralControl
            Dim ctrl As New DataBoundLiteralControl(2, 1)
            ctrl.TemplateControl = Me
            ctrl.SetStaticString(0, vbCrLf & "                                    </td>" & vbCrLf & "                                    <td style='")
            ctrl.SetStaticString(1, "'>" & vbCrLf & "                                        ")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control75
            Return ctrl
        End Function

        Public Sub __DataBind__control75(ByVal sender As Object, ByVal e As EventArgs)
            Dim container As RepeaterItem
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            container = CType(target.BindingContainer, RepeaterItem)
            target.SetDataBoundString(0, Convert.ToString(IIf(hidIpcCurStatus.Value = "PDD", "Display:none;", "width: 10%!important; white-space: initial"), System.Globalization.CultureInfo.CurrentCulture))
        End Sub

        ''' <summary>
        ''' Time entry box, a plain text input with autocomplete turned off. Its four hidden fields
        ''' follow it.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control76() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "TxtProcTime"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "input_allocate4 ")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 89%;")
            CType(ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control77() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "TxtFootProcTime"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control78() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidProcTime"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control79() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidFootProcTimeCode"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control80() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidFootProcTimeValue"
            Return ctrl
        End Function

    End Class

End Namespace
