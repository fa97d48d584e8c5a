Namespace ASP
    Partial Public Class ns_procedurerequest_aspx
        Inherits Global.NS_ProcedureRequest

        ''' <summary>
        ''' This attribute keeps the debugger from stepping into the builders. The DataBind handlers
        ''' lack it, so they can still be stepped through.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control81() As System.Web.UI.DataBoundLiteralControl
            ' Two static strings around one bound string render as static 0, bound 0, static 1.
            ' The bound text lands inside style='...', so it must never contain a single quote.
            Dim ctrl As New System.Web.UI.DataBoundLiteralControl(2, 1)
            ctrl.TemplateControl = Me
            ' Static string 0 closes the previous cell and leaves a new cell's style attribute
            ' open. With hidIpcCurStatus at "PDD" the rendered text is "</td><td
            ' style='Display:none;'>"; otherwise the width style fills the quotes.
            ctrl.SetStaticString(0, vbCrLf & "                                    </td>" & vbCrLf & "                                    <td style='")
            ' Static string 1 closes the quote and the tag. control47 adds TxtPrcDate and its two
            ' hidden fields right after this literal, so they become the content of this
            ' status-dependent cell.
            ctrl.SetStaticString(1, "'>" & vbCrLf & "                                        ")
            ' The style is chosen when the repeater item binds, not when the control is built.
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control81
            Return ctrl
        End Function

        ''' <summary>
        ''' Runs once per repeater item when that item data-binds, with sender being the literal
        ''' built by __BuildControl__control81. It writes bound slot 0, which sits between the two
        ''' static strings.
        ''' </summary>
        Public Sub __DataBind__control81(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim Container As System.Web.UI.WebControls.RepeaterItem
            ' The cast cannot fail for this handler, because it is only attached to the
            ' DataBoundLiteralControl created in __BuildControl__control81.
            Dim target As System.Web.UI.DataBoundLiteralControl = CType(sender, System.Web.UI.DataBoundLiteralControl)
            ' CType throws if the binding container is some other control type, so this literal
            ' only works inside a RepeaterItem.
            Container = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
            ' This cell is hidden when hidIpcCurStatus is "PDD" and shown otherwise.
            ' __DataBind__control85 applies the opposite rule, so exactly one of the TxtPrcDate
            ' and txtSelectDate cells shows. Change both together, or both cells appear or both
            ' vanish.
            target.SetDataBoundString(0, System.Convert.ToString(IIf(hidIpcCurStatus.Value = "PDD", "Display:none;", "width: 10%!important; white-space: initial"), System.Globalization.CultureInfo.CurrentCulture))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control82() As System.Web.UI.HtmlControls.HtmlInputText
            Dim ctrl As New System.Web.UI.HtmlControls.HtmlInputText()
            ctrl.TemplateControl = Me
            ' HtmlInputText renders as an input element, and this explicitly sets its type
            ' attribute to "text" through the attribute accessor, the same way the other
            ' attributes are written.
            CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "text")
            ' IDs need to be unique only within one RepeaterItem, because each item is a naming
            ' container. Every row gets its own client ID prefix, so repeated rows do not clash.
            ctrl.ID = "TxtPrcDate"
            ' The class value keeps its trailing space as written. Client script or CSS that
            ' matches on class names still sees the single name input_allocate3.
            CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("class", "input_allocate3 ")
            CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("style", "width: 89%;")
            ' Turning autocomplete off keeps the browser from laying its own suggestion list over
            ' the date field.
            CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("autocomplete", "off")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control83() As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim ctrl As New System.Web.UI.HtmlControls.HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
            ' No value is set here, so this hidden field renders empty until other code or a
            ' postback fills it. It shares this cell with TxtPrcDate and hidPrcDate, so all three
            ' are hidden or shown together.
            ctrl.ID = "TxtFootPrcDate"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control84() As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim ctrl As New System.Web.UI.HtmlControls.HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
            ' Like TxtFootPrcDate, this starts without a value. Its ID is unique only within the
            ' row, so server code must look it up through the RepeaterItem.
            ctrl.ID = "hidPrcDate"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control85() As System.Web.UI.DataBoundLiteralControl
            Dim ctrl As New System.Web.UI.DataBoundLiteralControl(2, 1)
            ctrl.TemplateControl = Me
            ' This is the same markup as control81. The bound text fills a second style attribute,
            ' this time for the cell that holds txtSelectDate.
            ctrl.SetStaticString(0, vbCrLf & "                                    </td>" & vbCrLf & "                                    <td style='")
            ctrl.SetStaticString(1, "'>" & vbCrLf & "                                        ")
            ' The handler decides the style per item at bind time. Control built without a
            ' DataBind call renders an empty style attribute, which leaves the cell visible.
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control85
            Return ctrl
        End Function

        ''' <summary>
        ''' Handler for the literal built in __BuildControl__control85. It has the same shape as
        ''' __DataBind__control81, but its two IIf results are swapped.
        ''' </summary>
        Public Sub __DataBind__control85(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim Container As System.Web.UI.WebControls.RepeaterItem
            Dim target As System.Web.UI.DataBoundLiteralControl = CType(sender, System.Web.UI.DataBoundLiteralControl)
            ' As with control81, the cast throws if this literal is ever placed outside a
            ' RepeaterItem.
            Container = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
            ' This is the inverse of __DataBind__control81: the cell shows only for "PDD". The
            ' status is read when the item binds, so hidIpcCurStatus must hold its value before
            ' the repeater binds. A later change has no effect until the next DataBind.
            target.SetDataBoundString(0, System.Convert.ToString(IIf(hidIpcCurStatus.Value = "PDD", "width: 10%!important; white-space: initial", "Display:none;"), System.Globalization.CultureInfo.CurrentCulture))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control86() As System.Web.UI.HtmlControls.HtmlInputText
            Dim ctrl As New System.Web.UI.HtmlControls.HtmlInputText()
            ctrl.TemplateControl = Me
            CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "text")
            ' txtSelectDate carries the same class, style and autocomplete settings as TxtPrcDate.
            ' Since only one of the two cells shows per status, the visible date box looks the
            ' same either way.
            ctrl.ID = "txtSelectDate"
            CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("class", "input_allocate3 ")
            CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("style", "width: 89%;")
            CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("autocomplete", "off")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control87() As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim ctrl As New System.Web.UI.HtmlControls.HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
            ' This is the hidden companion of txtSelectDate. It renders inside the same cell, so
            ' it is hidden for any status other than "PDD".
            ctrl.ID = "hidFootSelectDate"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control88() As System.Web.UI.HtmlControls.HtmlInputText
            Dim ctrl As New System.Web.UI.HtmlControls.HtmlInputText()
            ctrl.TemplateControl = Me
            ctrl.ID = "TxtQty"
            CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "text")
            ' The "Mandatory" class is markup only. Any required-field check that keys on it runs
            ' in client script or elsewhere, not in this builder.
            CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("class", "input_allocate2 Mandatory")
            ' The style string embeds a line break and indentation from the markup. Browsers treat
            ' that as whitespace inside the attribute, so both declarations still apply.
            CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("style", "width: 80%;" & vbCrLf & "                                            text-align: center;")
            ' This limits entry to five characters. MaxLength is rendered as an attribute, and
            ' only the browser enforces it.
            ctrl.MaxLength = 5
            ' numOnly must be defined by the page's script, or the keypress handler fails in the
            ' browser.
            CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("onkeypress", "return numOnly(event);")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control89() As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim ctrl As New System.Web.UI.HtmlControls.HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
            ' TxtFootQty is an empty hidden field that sits next to TxtQty in the quantity cell.
            ctrl.ID = "TxtFootQty"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control90() As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim ctrl As New System.Web.UI.HtmlControls.HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
            ' hidQty is another empty hidden field in the quantity cell. Its ID repeats in every
            ' row, but it stays unique within each RepeaterItem.
            ctrl.ID = "hidQty"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control92() As System.Web.UI.HtmlControls.HtmlInputText
            Dim ctrl As New System.Web.UI.HtmlControls.HtmlInputText()
            CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "text")
            ' TxtAmount carries the "Mandatory" class even though it is disabled below. Any client
            ' check that walks Mandatory fields will meet this one too.
            CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("class", "input_txt6 Mandatory")
            ' TxtAmount is the only visible child of the tdFAmt cell. It is created here and added
            ' by __BuildControl__control91, not by control47.
            ctrl.ID = "TxtAmount"
            ' The field starts at "0.00" so the cell is not blank before any amount is set.
            ctrl.Value = "0.00"
            ' Right alignment lines the amount up with the right-aligned tdFAmt cell that contains
            ' it.
            CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("style", "width: 80%; text-align: right;")
            ' Browsers do not submit disabled fields, so this value never posts back. Server code
            ' must not expect TxtAmount in the posted form.
            ctrl.Disabled = True
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control93() As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim ctrl As New System.Web.UI.HtmlControls.HtmlInputHidden()
            CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
            ' Unlike TxtAmount, this is a hidden input and is not disabled, so its value posts
            ' back with the form. Any value that must reach the server from this cell has to
            ' travel in a field like this one.
            ctrl.ID = "HidUnitAmount"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control94() As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim ctrl As New System.Web.UI.HtmlControls.HtmlInputHidden()
            CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
            ' hidFootTotalAmount is the third child of tdFAmt. Like HidUnitAmount, it is left
            ' empty here.
            ctrl.ID = "hidFootTotalAmount"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control91() As System.Web.UI.HtmlControls.HtmlTableCell
            ' Building the cell as an HtmlTableCell rather than literal markup gives it the server
            ' ID tdFAmt. Code can then find it in each item and change its attributes or contents.
            Dim ctrl As New System.Web.UI.HtmlControls.HtmlTableCell("td")
            ctrl.TemplateControl = Me
            ctrl.ID = "tdFAmt"
            CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("style", "text-align: right; white-space: initial; width: 8%")
            Dim control92 As System.Web.UI.HtmlControls.HtmlInputText
            Dim control93, control94 As System.Web.UI.HtmlControls.HtmlInputHidden
            ' Children added through IParserAccessor render inside the td in the order they are
            ' added. The result is whitespace, TxtAmount, whitespace, HidUnitAmount, whitespace,
            ' hidFootTotalAmount, then whitespace before the closing tag.
            Dim parser As System.Web.UI.IParserAccessor = ctrl
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        "))
            ' The three builders are called in the order the cell renders its children. Swapping
            ' the calls would change only the order of the inputs inside the cell, not the cell
            ' itself.
            control92 = Me.__BuildControl__control92()
            parser.AddParsedSubObject(control92)
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        "))
            control93 = Me.__BuildControl__control93()
            parser.AddParsedSubObject(control93)
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        "))
            control94 = Me.__BuildControl__control94()
            parser.AddParsedSubObject(control94)
            ' The last literal only indents the closing tag. The HtmlTableCell writes its own
            ' </td>, which is why control47 needs no closing literal after this cell.
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                    "))
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control95() As System.Web.UI.HtmlControls.HtmlTextArea
            Dim ctrl As New System.Web.UI.HtmlControls.HtmlTextArea()
            ctrl.TemplateControl = Me
            ctrl.ID = "txtRemarks"
            ' Rows = 1 and Cols = 30 set the textarea's initial size, while the style that follows
            ' overrides the width with 93%.
            ctrl.Rows = 1
            ctrl.Cols = 30
            ' Like MaxLength on TxtQty, this 2000-character limit exists only in the rendered
            ' markup.
            CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("maxlength", "2000")
            CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("style", "width: 93%;" & vbCrLf & "                                            float: left;")
            ' The "Dictionary" class is the only hook this builder gives client script or CSS to
            ' find the remarks box.
            CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("class", "Dictionary")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control96() As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim ctrl As New System.Web.UI.HtmlControls.HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
            ' This and the next two hidden fields share the narrow 1% cell with ImgMicroRequest,
            ' and each starts empty.
            ctrl.ID = "hidFooterMicroBiology"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control97() As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim ctrl As New System.Web.UI.HtmlControls.HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
            ' hidFooterSendRequest is another empty hidden field in that cell. It gets no value in
            ' this builder.
            ctrl.ID = "hidFooterSendRequest"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control98() As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim ctrl As New System.Web.UI.HtmlControls.HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
            ' hidFooterBMCSLNO is the last of the three hidden fields. Its ID stays unique only
            ' within its RepeaterItem.
            ctrl.ID = "hidFooterBMCSLNO"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control99() As System.Web.UI.WebControls.ImageButton
            ' As an ImageButton, this control posts the form back when clicked, unlike the
            ' HtmlInput controls around it.
            Dim ctrl As New System.Web.UI.WebControls.ImageButton()
            ctrl.TemplateControl = Me
            ' The skin is applied before the properties below, so these explicit values override
            ' whatever the style sheet theme sets.
            ctrl.ApplyStyleSheetSkin(Me)
            ' ImageButton resolves a relative ImageUrl against its template control's directory.
            ' That is one reason TemplateControl is set to the page before the URL is assigned.
            ctrl.ImageUrl = "../Img/PathologyPending.png"
            ' The button starts hidden, and nothing in this template shows it.
            CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("Style", "padding: 1px; cursor: pointer;" & vbCrLf & "                                            display: none;")
            ' CssClass renders as the class attribute, separate from the inline Style attribute
            ' set just above.
            ctrl.CssClass = "NewButton"
            ' ImgMicroRequest has no CommandName, so a click would post back without a named
            ' command reaching ItemCommand.
            ctrl.ID = "ImgMicroRequest"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control100() As System.Web.UI.WebControls.ImageButton
            Dim ctrl As New System.Web.UI.WebControls.ImageButton()
            ctrl.TemplateControl = Me
            ' As with ImgMicroRequest, the skin is applied first and the values set below win over
            ' it.
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ImageUrl = "../Img/OK.png"
            ' Unlike the other two image buttons, this style sets no cursor, so the pointer comes
            ' from the browser default or the NewButton class.
            CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("Style", "padding: 1px; margin-top: 1px")
            ' A click bubbles to the repeater's ItemCommand with this name. The handler matches on
            ' the text, so renaming it here breaks the add action.
            ctrl.CommandName = "AddRow"
            ctrl.CssClass = "NewButton"
            ctrl.ID = "imgAdd"
            ' ToolTip renders as the button's title, the only text on an image-only control.
            ctrl.ToolTip = "Add Item"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control101() As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim ctrl As New System.Web.UI.HtmlControls.HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
            ' hidFootItemSlno sits in the last cell of the first row, beside imgclear, and starts
            ' empty.
            ctrl.ID = "hidFootItemSlno"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control102() As System.Web.UI.WebControls.ImageButton
            Dim ctrl As New System.Web.UI.WebControls.ImageButton()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ' The path is relative and resolved the same way as the other two image URLs.
            ctrl.ImageUrl = "../Img/Clear.png"
            CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("Style", "padding: 1px; margin-top: 1px;" & vbCrLf & "                                            cursor: pointer;")
            ' This bubbles the same way as imgAdd, and "ClearItem" must match the command text the
            ' ItemCommand handler checks.
            ctrl.CommandName = "ClearItem"
            ctrl.CssClass = "NewButton"
            ctrl.ID = "imgclear"
            ctrl.ToolTip = "Clear Item"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control103() As System.Web.UI.DataBoundLiteralControl
            ' Six static strings and five bound strings alternate, starting and ending with static
            ' text. The SetDataBoundString indexes 0 to 4 must stay within that count of five.
            Dim ctrl As New System.Web.UI.DataBoundLiteralControl(6, 5)
            ' The template control is set before any strings, as in every literal builder here.
            ' The strings themselves hold no URLs, so only the binding wiring depends on the page.
            ctrl.TemplateControl = Me
            ' This static text closes the item's first row and opens a second row of class "col"
            ' inside the same repeater item. The five styled cells that follow get their style
            ' from __DataBind__control103.
            ctrl.SetStaticString(0, vbCrLf & "                                        " & vbCrLf & "                                    </td>" & vbCrLf & "                                </tr>" & vbCrLf & "                                <tr class=""col"">" & vbCrLf & "                                    <td>" & vbCrLf & "                                    </td>" & vbCrLf & "                                    <td>" & vbCrLf & "                                    </td>" & vbCrLf & "                                    <td style='")
            ' Static strings 1 to 4 are identical. Each closes the previous styled cell and opens
            ' the next one, so the render order is s0 b0 s1 b1 s2 b2 s3 b3 s4 b4 s5.
            ctrl.SetStaticString(1, "'>" & vbCrLf & "                                    </td>" & vbCrLf & "                                    <td style='")
            ctrl.SetStaticString(2, "'>" & vbCrLf & "                                    </td>" & vbCrLf & "                                    <td style='")
            ctrl.SetStaticString(3, "'>" & vbCrLf & "                                    </td>" & vbCrLf & "                                    <td style='")
            ctrl.SetStaticString(4, "'>" & vbCrLf & "                                    </td>" & vbCrLf & "                                    <td style='")
            ' The last static string closes the fifth styled cell and adds two empty cells. The
            ' row is left open, and control47 then appends tdtotal and the closing resource
            ' markup.
            ctrl.SetStaticString(5, "'>" & vbCrLf & "                                    </td>" & vbCrLf & "                                    <td>" & vbCrLf & "                                    </td>" & vbCrLf & "                                    <td>" & vbCrLf & "                                    </td>" & vbCrLf & "                                    ")
            ' Without this handler, all five bound slots stay empty at render time. Every styled
            ' cell in the lower row would then show, whatever the status.
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control103
            Return ctrl
        End Function

        ''' <summary>
        ''' Writes all five style slots on each item bind. For status "PDD" the cells render as four
        ''' Display:none cells followed by one width-styled cell; for any other value that pattern
        ''' is reversed.
        ''' </summary>
        Public Sub __DataBind__control103(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim Container As System.Web.UI.WebControls.RepeaterItem
            Dim target As System.Web.UI.DataBoundLiteralControl = CType(sender, System.Web.UI.DataBoundLiteralControl)
            ' The cast requires the same RepeaterItem container as the other two DataBind
            ' handlers.
            Container = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
            ' The five slots follow the split of the item row. Slots 0 to 3 hide for "PDD" and
            ' slot 4 shows only for "PDD", so the lower row's columns stay aligned with the date
            ' cells above.
            target.SetDataBoundString(0, System.Convert.ToString(IIf(hidIpcCurStatus.Value = "PDD", "Display:none;", "width: 10%!important; white-space: initial"), System.Globalization.CultureInfo.CurrentCulture))
            ' Slots 1 to 3 repeat slot 0's expression exactly. IIf evaluates both of its
            ' arguments, which is harmless here only because both are constant strings.
            target.SetDataBoundString(1, System.Convert.ToString(IIf(hidIpcCurStatus.Value = "PDD", "Display:none;", "width: 10%!important; white-space: initial"), System.Globalization.CultureInfo.CurrentCulture))
            target.SetDataBoundString(2, System.Convert.ToString(IIf(hidIpcCurStatus.Value = "PDD", "Display:none;", "width: 10%!important; white-space: initial"), System.Globalization.CultureInfo.CurrentCulture))
            target.SetDataBoundString(3, System.Convert.ToString(IIf(hidIpcCurStatus.Value = "PDD", "Display:none;", "width: 10%!important; white-space: initial"), System.Globalization.CultureInfo.CurrentCulture))
            ' Slot 4 alone uses the swapped order, which mirrors the txtSelectDate cell in the
            ' upper row. Convert.ToString on a string returns it unchanged, so the culture
            ' argument has no effect on these values.
            target.SetDataBoundString(4, System.Convert.ToString(IIf(hidIpcCurStatus.Value = "PDD", "width: 10%!important; white-space: initial", "Display:none;"), System.Globalization.CultureInfo.CurrentCulture))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control104() As System.Web.UI.HtmlControls.HtmlTableCell
            ' Like tdFAmt, this is a server-side td, so its ID tdtotal can be found within each
            ' item.
            Dim ctrl As New System.Web.UI.HtmlControls.HtmlTableCell("td")
            ctrl.TemplateControl = Me
            ctrl.ID = "tdtotal"
            ' The cell holds only whitespace here, so any total shown in it is written from
            ' outside this template.
            CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("style", "font-size: 14px; font-weight: bold; text-align: right;" & vbCrLf & "                                        color: Red;")
            Dim parser As System.Web.UI.IParserAccessor = ctrl
            ' The only child is a whitespace literal. Any rendered total depends on whatever
            ' writes to this cell from outside, and it must do so before the item renders.
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                    "))
            Return ctrl
        End Function

        ''' <summary>
        ''' Adds one repeater row's full control tree to __ctrl, which is the item container passed
        ''' in. Nothing is returned; the markup is built purely from the order of the
        ''' AddParsedSubObject calls.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control47(ByVal __ctrl As System.Web.UI.Control)
            ' control48 is built before the other declarations but is still the first child added
            ' below.
            Dim control48 As System.Web.UI.DataBoundLiteralControl = Me.__BuildControl__control48()
            ' The declaration order here is unrelated to render order. Only the sequence of
            ' builder calls and AddParsedSubObject calls below sets the markup.
            Dim control60 As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim control61 As System.Web.UI.HtmlControls.HtmlTableCell
            Dim control67 As System.Web.UI.DataBoundLiteralControl
            Dim control68 As System.Web.UI.HtmlControls.HtmlSelect
            Dim control73, control74 As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim control75 As System.Web.UI.DataBoundLiteralControl
            Dim control76 As System.Web.UI.HtmlControls.HtmlInputText
            Dim control77, control78 As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim control49 As System.Web.UI.HtmlControls.HtmlInputText
            Dim control79, control80 As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim control81 As System.Web.UI.DataBoundLiteralControl
            Dim control82 As System.Web.UI.HtmlControls.HtmlInputText
            Dim control83, control84 As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim control85 As System.Web.UI.DataBoundLiteralControl
            Dim control86 As System.Web.UI.HtmlControls.HtmlInputText
            Dim control87 As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim control88 As System.Web.UI.HtmlControls.HtmlInputText
            Dim control50, control89, control90 As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim control91 As System.Web.UI.HtmlControls.HtmlTableCell
            Dim control95 As System.Web.UI.HtmlControls.HtmlTextArea
            Dim control96, control97, control98 As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim control99, control100 As System.Web.UI.WebControls.ImageButton
            Dim control101, control51 As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim control102 As System.Web.UI.WebControls.ImageButton
            Dim control103 As System.Web.UI.DataBoundLiteralControl
            Dim control104 As System.Web.UI.HtmlControls.HtmlTableCell
            Dim control52, control53, control54 As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim control55 As System.Web.UI.WebControls.DropDownList
            Dim control59 As System.Web.UI.HtmlControls.HtmlInputHidden
            ' Children render in the order they are added. The literal strings open and close the
            ' <td> tags between controls, so moving any call breaks the table markup.
            Dim parser As System.Web.UI.IParserAccessor = __ctrl
            ' control48 and control49 are added with no literal between them, so control48's own
            ' text must supply whatever markup comes before control49.
            parser.AddParsedSubObject(control48)
            control49 = Me.__BuildControl__control49()
            parser.AddParsedSubObject(control49)
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        "))
            control50 = Me.__BuildControl__control50()
            parser.AddParsedSubObject(control50)
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        "))
            control51 = Me.__BuildControl__control51()
            parser.AddParsedSubObject(control51)
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        "))
            control52 = Me.__BuildControl__control52()
            parser.AddParsedSubObject(control52)
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        "))
            control53 = Me.__BuildControl__control53()
            parser.AddParsedSubObject(control53)
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        "))
            control54 = Me.__BuildControl__control54()
            parser.AddParsedSubObject(control54)
            ' This literal closes the first cell after control54 and opens a 5%-wide cell. The
            ' DropDownList control55 and hidden fields control59 and control60 go into that cell.
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                    <td style=""width: 5%; white-space: initial"">" & vbCrLf & "                                        "))
            control55 = Me.__BuildControl__control55()
            parser.AddParsedSubObject(control55)
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        "))
            control59 = Me.__BuildControl__control59()
            parser.AddParsedSubObject(control59)
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        "))
            control60 = Me.__BuildControl__control60()
            parser.AddParsedSubObject(control60)
            ' After closing the 5% cell, no literal opens a td for control61. As an HtmlTableCell,
            ' it renders its own td tags.
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                    "))
            control61 = Me.__BuildControl__control61()
            parser.AddParsedSubObject(control61)
            ' control67, control68, control75 and control76 are added back to back with few
            ' literals between them. Bound literals such as control67 and control75 therefore
            ' carry the markup between these inputs.
            control67 = Me.__BuildControl__control67()
            parser.AddParsedSubObject(control67)
            control68 = Me.__BuildControl__control68()
            parser.AddParsedSubObject(control68)
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        " & vbCrLf & "                                        "))
            control73 = Me.__BuildControl__control73()
            parser.AddParsedSubObject(control73)
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        "))
            control74 = Me.__BuildControl__control74()
            parser.AddParsedSubObject(control74)
            control75 = Me.__BuildControl__control75()
            parser.AddParsedSubObject(control75)
            control76 = Me.__BuildControl__control76()
            parser.AddParsedSubObject(control76)
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        "))
            control77 = Me.__BuildControl__control77()
            parser.AddParsedSubObject(control77)
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        "))
            control78 = Me.__BuildControl__control78()
            parser.AddParsedSubObject(control78)
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        "))
            control79 = Me.__BuildControl__control79()
            parser.AddParsedSubObject(control79)
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        "))
            control80 = Me.__BuildControl__control80()
            parser.AddParsedSubObject(control80)
            ' control81 closes the cell holding control76 to control80 and opens the
            ' status-dependent cell for TxtPrcDate, TxtFootPrcDate and hidPrcDate.
            control81 = Me.__BuildControl__control81()
            parser.AddParsedSubObject(control81)
            control82 = Me.__BuildControl__control82()
            parser.AddParsedSubObject(control82)
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        "))
            control83 = Me.__BuildControl__control83()
            parser.AddParsedSubObject(control83)
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        "))
            control84 = Me.__BuildControl__control84()
            parser.AddParsedSubObject(control84)
            ' control85 closes the TxtPrcDate cell and opens the opposite status cell for
            ' txtSelectDate and hidFootSelectDate.
            control85 = Me.__BuildControl__control85()
            parser.AddParsedSubObject(control85)
            control86 = Me.__BuildControl__control86()
            parser.AddParsedSubObject(control86)
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        "))
            control87 = Me.__BuildControl__control87()
            parser.AddParsedSubObject(control87)
            ' This closes the txtSelectDate cell and opens the centred 5% quantity cell that holds
            ' TxtQty, TxtFootQty and hidQty.
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                    <td style=""width: 5%; white-space: initial; text-align: center"">" & vbCrLf & "                                        "))
            control88 = Me.__BuildControl__control88()
            parser.AddParsedSubObject(control88)
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        "))
            control89 = Me.__BuildControl__control89()
            parser.AddParsedSubObject(control89)
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        "))
            control90 = Me.__BuildControl__control90()
            parser.AddParsedSubObject(control90)
            ' After closing the quantity cell, tdFAmt follows directly, because it writes its own
            ' td and /td.
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                    "))
            control91 = Me.__BuildControl__control91()
            parser.AddParsedSubObject(control91)
            ' The remarks cell opens with no preceding </td>, because tdFAmt has already closed
            ' itself.
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                    <td style=""width: 8%; white-space: initial; text-align: center"">" & vbCrLf & "                                        "))
            control95 = Me.__BuildControl__control95()
            parser.AddParsedSubObject(control95)
            ' This closes the remarks cell and opens the 1% cell for the three footer hidden
            ' fields and ImgMicroRequest.
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                    <td style=""white-space: initial; width: 1%"">" & vbCrLf & "                                        "))
            control96 = Me.__BuildControl__control96()
            parser.AddParsedSubObject(control96)
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        "))
            control97 = Me.__BuildControl__control97()
            parser.AddParsedSubObject(control97)
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        "))
            control98 = Me.__BuildControl__control98()
            parser.AddParsedSubObject(control98)
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        "))
            control99 = Me.__BuildControl__control99()
            parser.AddParsedSubObject(control99)
            ' This opens the right-aligned cell whose only control is imgAdd.
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                    <td style=""text-align: right; width: 1%"">" & vbCrLf & "                                        "))
            control100 = Me.__BuildControl__control100()
            parser.AddParsedSubObject(control100)
            ' This opens the last cell of the first row, for hidFootItemSlno and imgclear. No
            ' literal closes it here; control103's first static string does.
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                    <td style=""width: 1%"">" & vbCrLf & "                                        "))
            control101 = Me.__BuildControl__control101()
            parser.AddParsedSubObject(control101)
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        "))
            control102 = Me.__BuildControl__control102()
            parser.AddParsedSubObject(control102)
            ' control103 ends the first row and writes most of a second row inside the same item.
            ' Both rows are therefore emitted for every repeater item.
            control103 = Me.__BuildControl__control103()
            parser.AddParsedSubObject(control103)
            ' tdtotal is appended after control103's two trailing empty cells, making it the last
            ' server cell of the second row before the resource text closes the item.
            control104 = Me.__BuildControl__control104()
            parser.AddParsedSubObject(control104)
            ' The closing markup is read from the page's string resource at this offset and
            ' length, and both numbers must match that resource.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(1597, 460, True))
        End Sub
    End Class
End Namespace
