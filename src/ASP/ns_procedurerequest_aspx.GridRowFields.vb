' Builds the per-row markup of a repeater template that carries each row's data to the browser as
' hidden form fields, plus a remarks cell. A builder method creates each HtmlInputHidden, fixes
' its ID and hooks a DataBinding handler. The matching handler later reads one named column from
' the RepeaterItem's DataItem and stores it as the field's Value. The tdAmt cell builder calls the
' label and hidden-field builders in a fixed sequence and adds each result, with whitespace
' literals between them, as the cell's children. Builders run when the template is instantiated
' for an item, while handlers run only later, when DataBind reaches that item, so a field's Value
' stays empty until then.
Imports Cylaza.Mediware.CAS.Domain
Imports System.Web
Imports System.Web.UI.WebControls
Imports Cylaza.Mediware.CAS.Core
Namespace ASP
Partial Class ns_procedurerequest_aspx
    Inherits NS_ProcedureRequest
    ''' <summary>
    ''' Binding handler for the hidden field built by __BuildControl__control24; it copies the
    ''' PickContainerColor column of the current row. Like every handler here, it runs once per
    ''' repeater item during DataBind, not when the field is created.
    ''' </summary>
    Public Sub __DataBinding__control24(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim container As System.Web.UI.WebControls.RepeaterItem
        Dim target As System.Web.UI.HtmlControls.HtmlInputHidden

        ' The sender is the control the handler was attached to. The cast throws
        ' InvalidCastException if this handler is ever wired to a control of another type.
        target = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
        ' BindingContainer is the nearest naming container that binds data, which here is the
        ' RepeaterItem owning this row. Placing the field inside a different kind of templated
        ' naming container would make this cast fail at bind time.
        container = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        ' DataItem is typed Object, so the column lookup is late-bound and a misspelt or absent
        ' column name fails only when the row binds, never at compile time. Convert.ToString turns
        ' Nothing and DBNull into an empty string, so a missing value renders as an empty field.
        target.Value = System.Convert.ToString(container.DataItem("PickContainerColor"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' DebuggerNonUserCode makes the debugger step over this builder. Each builder creates a fresh
    ''' field for every repeater item, and the handler with the same number fills it.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control25() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As System.Web.UI.HtmlControls.HtmlInputHidden
        ctrl = New System.Web.UI.HtmlControls.HtmlInputHidden


        ' Writes type=hidden into the control's attribute collection through IAttributeAccessor,
        ' the same route used for attributes declared in markup.
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ' Every repeater item gets a field with this same ID. RepeaterItem is a naming container,
        ' so rendered names stay unique per row, and FindControl("hidPickUpBy") on an item returns
        ' that row's field.
        ctrl.ID = "hidPickUpBy"
        ' Only registers the handler. Nothing is read from the data until DataBind is called on
        ' the repeater or on a control above it.
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control25
        ' Assigning to the function name sets the return value, and the cell builder adds the
        ' returned field to the cell.
        __BuildControl__control25 = ctrl
    End Function

    Public Sub __DataBinding__control25(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim container As System.Web.UI.WebControls.RepeaterItem
        Dim target As System.Web.UI.HtmlControls.HtmlInputHidden

        target = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
        container = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        ' The field ID says PickUpBy while the column is PickBy. Renaming one does not rename the
        ' other, so both must change together.
        target.Value = System.Convert.ToString(container.DataItem("PickBy"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control26() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As System.Web.UI.HtmlControls.HtmlInputHidden
        ctrl = New System.Web.UI.HtmlControls.HtmlInputHidden


        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidPickUpDate"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control26
        __BuildControl__control26 = ctrl
    End Function

    Public Sub __DataBinding__control26(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim container As System.Web.UI.WebControls.RepeaterItem
        Dim target As System.Web.UI.HtmlControls.HtmlInputHidden

        target = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
        container = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        ' PickDate is formatted with the current culture, so a DateTime value becomes text whose
        ' day, month and year order follows the request's culture settings. Code that parses this
        ' field back must use the same culture.
        target.Value = System.Convert.ToString(container.DataItem("PickDate"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control27() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As System.Web.UI.HtmlControls.HtmlInputHidden
        ctrl = New System.Web.UI.HtmlControls.HtmlInputHidden


        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidPickUpTime"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control27
        __BuildControl__control27 = ctrl
    End Function

    Public Sub __DataBinding__control27(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim container As System.Web.UI.WebControls.RepeaterItem
        Dim target As System.Web.UI.HtmlControls.HtmlInputHidden

        target = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
        container = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        ' PickTime here and PickTimeCode in the next handler go to separate fields, and each is
        ' copied independently from its own column.
        target.Value = System.Convert.ToString(container.DataItem("PickTime"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control28() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As System.Web.UI.HtmlControls.HtmlInputHidden
        ctrl = New System.Web.UI.HtmlControls.HtmlInputHidden


        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidPickUpTimeCode"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control28
        __BuildControl__control28 = ctrl
    End Function

    Public Sub __DataBinding__control28(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim container As System.Web.UI.WebControls.RepeaterItem
        Dim target As System.Web.UI.HtmlControls.HtmlInputHidden

        target = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
        container = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        target.Value = System.Convert.ToString(container.DataItem("PickTimeCode"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control29() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As System.Web.UI.HtmlControls.HtmlInputHidden
        ctrl = New System.Web.UI.HtmlControls.HtmlInputHidden


        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidPickupQty"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control29
        __BuildControl__control29 = ctrl
    End Function

    Public Sub __DataBinding__control29(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim container As System.Web.UI.WebControls.RepeaterItem
        Dim target As System.Web.UI.HtmlControls.HtmlInputHidden

        target = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
        container = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        ' The field is named hidPickupQty, but its column is Qty.
        target.Value = System.Convert.ToString(container.DataItem("Qty"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control30() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As System.Web.UI.HtmlControls.HtmlInputHidden
        ctrl = New System.Web.UI.HtmlControls.HtmlInputHidden


        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidAmount"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control30
        __BuildControl__control30 = ctrl
    End Function

    Public Sub __DataBinding__control30(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim container As System.Web.UI.WebControls.RepeaterItem
        Dim target As System.Web.UI.HtmlControls.HtmlInputHidden

        target = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
        container = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        ' Amount is culture-formatted too. A decimal 1234.5 becomes "1234.5" under en-US but
        ' "1234,5" under a culture that uses a comma decimal separator. Anything that reads the
        ' posted value as a number must parse it with the same culture.
        target.Value = System.Convert.ToString(container.DataItem("Amount"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control31() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As System.Web.UI.HtmlControls.HtmlInputHidden
        ctrl = New System.Web.UI.HtmlControls.HtmlInputHidden


        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidUnitAmount"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control31
        __BuildControl__control31 = ctrl
    End Function

    Public Sub __DataBinding__control31(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim container As System.Web.UI.WebControls.RepeaterItem
        Dim target As System.Web.UI.HtmlControls.HtmlInputHidden

        target = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
        container = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        ' UnitAmount follows the same culture rule as Amount. No format string or rounding is
        ' applied, and a Decimal keeps its scale, so a stored 12.50 stays "12.50".
        target.Value = System.Convert.ToString(container.DataItem("UnitAmount"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control32() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As System.Web.UI.HtmlControls.HtmlInputHidden
        ctrl = New System.Web.UI.HtmlControls.HtmlInputHidden


        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidSaved"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control32
        __BuildControl__control32 = ctrl
    End Function

    Public Sub __DataBinding__control32(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim container As System.Web.UI.WebControls.RepeaterItem
        Dim target As System.Web.UI.HtmlControls.HtmlInputHidden

        target = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
        container = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        ' Saved, Removed and Edited are copied as text. If a column is Boolean, its value becomes
        ' "True" or "False" in any culture, so comparisons against the posted value must use those
        ' words rather than 1 or 0.
        target.Value = System.Convert.ToString(container.DataItem("Saved"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control33() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As System.Web.UI.HtmlControls.HtmlInputHidden
        ctrl = New System.Web.UI.HtmlControls.HtmlInputHidden


        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidRemoved"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control33
        __BuildControl__control33 = ctrl
    End Function

    Public Sub __DataBinding__control33(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim container As System.Web.UI.WebControls.RepeaterItem
        Dim target As System.Web.UI.HtmlControls.HtmlInputHidden

        target = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
        container = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        target.Value = System.Convert.ToString(container.DataItem("Removed"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control34() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As System.Web.UI.HtmlControls.HtmlInputHidden
        ctrl = New System.Web.UI.HtmlControls.HtmlInputHidden


        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidEdited"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control34
        __BuildControl__control34 = ctrl
    End Function

    Public Sub __DataBinding__control34(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim container As System.Web.UI.WebControls.RepeaterItem
        Dim target As System.Web.UI.HtmlControls.HtmlInputHidden

        target = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
        container = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        target.Value = System.Convert.ToString(container.DataItem("Edited"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control35() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As System.Web.UI.HtmlControls.HtmlInputHidden
        ctrl = New System.Web.UI.HtmlControls.HtmlInputHidden


        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidItemSlno"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control35
        __BuildControl__control35 = ctrl
    End Function

    Public Sub __DataBinding__control35(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim container As System.Web.UI.WebControls.RepeaterItem
        Dim target As System.Web.UI.HtmlControls.HtmlInputHidden

        target = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
        container = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        ' ItemSlno is copied unchanged into hidItemSlno, with no formatting beyond the culture
        ' conversion.
        target.Value = System.Convert.ToString(container.DataItem("ItemSlno"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control36() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As System.Web.UI.HtmlControls.HtmlInputHidden
        ctrl = New System.Web.UI.HtmlControls.HtmlInputHidden


        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidproce"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control36
        __BuildControl__control36 = ctrl
    End Function

    Public Sub __DataBinding__control36(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim container As System.Web.UI.WebControls.RepeaterItem
        Dim target As System.Web.UI.HtmlControls.HtmlInputHidden

        target = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
        container = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        ' The lowercase ID hidproce is filled from the column Proced.
        target.Value = System.Convert.ToString(container.DataItem("Proced"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control37() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As System.Web.UI.HtmlControls.HtmlInputHidden
        ctrl = New System.Web.UI.HtmlControls.HtmlInputHidden


        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidPrSlNo"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control37
        __BuildControl__control37 = ctrl
    End Function

    Public Sub __DataBinding__control37(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim container As System.Web.UI.WebControls.RepeaterItem
        Dim target As System.Web.UI.HtmlControls.HtmlInputHidden

        target = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
        container = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        ' PR_SLNO here and BMC_SLNO below are copied as they stand. An Int32 such as 1500 gives
        ' "1500", because integer conversion adds no group separators.
        target.Value = System.Convert.ToString(container.DataItem("PR_SLNO"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control38() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As System.Web.UI.HtmlControls.HtmlInputHidden
        ctrl = New System.Web.UI.HtmlControls.HtmlInputHidden


        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidMicroBiology"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control38
        __BuildControl__control38 = ctrl
    End Function

    Public Sub __DataBinding__control38(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim container As System.Web.UI.WebControls.RepeaterItem
        Dim target As System.Web.UI.HtmlControls.HtmlInputHidden

        target = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
        container = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        ' The field named hidMicroBiology carries ReportType, and hidMicrobioRequest below carries
        ' SendRequest. The ID alone does not tell which column fills a field, so check the handler
        ' before relying on one.
        target.Value = System.Convert.ToString(container.DataItem("ReportType"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control39() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As System.Web.UI.HtmlControls.HtmlInputHidden
        ctrl = New System.Web.UI.HtmlControls.HtmlInputHidden


        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidMicrobioRequest"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control39
        __BuildControl__control39 = ctrl
    End Function

    Public Sub __DataBinding__control39(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim container As System.Web.UI.WebControls.RepeaterItem
        Dim target As System.Web.UI.HtmlControls.HtmlInputHidden

        target = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
        container = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        target.Value = System.Convert.ToString(container.DataItem("SendRequest"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control40() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As System.Web.UI.HtmlControls.HtmlInputHidden
        ctrl = New System.Web.UI.HtmlControls.HtmlInputHidden


        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidBMCSLNO"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control40
        __BuildControl__control40 = ctrl
    End Function

    Public Sub __DataBinding__control40(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim container As System.Web.UI.WebControls.RepeaterItem
        Dim target As System.Web.UI.HtmlControls.HtmlInputHidden

        target = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
        container = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        ' The column name BMC_SLNO differs from the field ID hidBMCSLNO by its underscore, so
        ' lookups on either side must use their own spelling.
        target.Value = System.Convert.ToString(container.DataItem("BMC_SLNO"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control41() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As System.Web.UI.HtmlControls.HtmlInputHidden
        ctrl = New System.Web.UI.HtmlControls.HtmlInputHidden


        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidSelectDate"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control41
        __BuildControl__control41 = ctrl
    End Function

    Public Sub __DataBinding__control41(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim container As System.Web.UI.WebControls.RepeaterItem
        Dim target As System.Web.UI.HtmlControls.HtmlInputHidden

        target = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
        container = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        ' SelectDate is the last field added to the cell, and it gets the same culture-dependent
        ' date text as PickDate.
        target.Value = System.Convert.ToString(container.DataItem("SelectDate"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Builds the cell with ID tdAmt, which holds one label followed by hidden fields, each
    ''' returned by its own builder. Because the builders are called here, every repeater item gets
    ''' its own instances.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control17() As System.Web.UI.HtmlControls.HtmlTableCell
        Dim ctrl As System.Web.UI.HtmlControls.HtmlTableCell
        ctrl = New System.Web.UI.HtmlControls.HtmlTableCell("td")
        ' TemplateControl = Me makes this page the template control for the cell, so the cell's
        ' template-relative behaviour resolves against it.
        ctrl.TemplateControl = Me


        ctrl.ID = "tdAmt"
        ' The style is set as a raw attribute, so it renders exactly as written.
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("style", "white-space: initial; width: 8%; text-align: right")

        Dim parser As System.Web.UI.IParserAccessor
        parser = ctrl

        ' Whitespace literals reproduce the markup's line breaks and indentation. They are real
        ' child controls, so a child index into this cell counts them too; for example, the label
        ' is Controls(1), not Controls(0).
        parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        "))

        Dim __ctrl As System.Web.UI.WebControls.Label
        __ctrl = __BuildControl__control18
        parser.AddParsedSubObject(__ctrl)

        parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        " & vbCrLf & "                                        "))

        Dim __ctrl5 As System.Web.UI.HtmlControls.HtmlInputHidden
        ' The order of adding is the render order. Fields appear in the sequence of these builder
        ' calls, from control19 up to control41, not in the numeric order of the local variable
        ' names.
        __ctrl5 = __BuildControl__control19
        parser.AddParsedSubObject(__ctrl5)

        parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        "))

        Dim __ctrl17 As System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl17 = __BuildControl__control20
        parser.AddParsedSubObject(__ctrl17)

        parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        "))

        Dim __ctrl18 As System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl18 = __BuildControl__control21
        parser.AddParsedSubObject(__ctrl18)

        parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        "))

        Dim __ctrl19 As System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl19 = __BuildControl__control22
        parser.AddParsedSubObject(__ctrl19)

        parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        "))

        Dim __ctrl20 As System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl20 = __BuildControl__control23
        parser.AddParsedSubObject(__ctrl20)

        parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        "))

        Dim __ctrl21 As System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl21 = __BuildControl__control24
        ' From here on, the builders defined above are called, from control24 through control41 in
        ' turn.
        parser.AddParsedSubObject(__ctrl21)

        parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        "))

        Dim __ctrl22 As System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl22 = __BuildControl__control25
        ' Each local is used only to pass the new field to AddParsedSubObject, which makes it a
        ' child of the cell.
        parser.AddParsedSubObject(__ctrl22)

        parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        "))

        Dim __ctrl23 As System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl23 = __BuildControl__control26
        parser.AddParsedSubObject(__ctrl23)

        parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        "))

        Dim __ctrl2 As System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl2 = __BuildControl__control27
        parser.AddParsedSubObject(__ctrl2)

        parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        "))

        Dim __ctrl3 As System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl3 = __BuildControl__control28
        parser.AddParsedSubObject(__ctrl3)

        parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        "))

        Dim __ctrl4 As System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl4 = __BuildControl__control29
        parser.AddParsedSubObject(__ctrl4)

        parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        "))

        Dim __ctrl6 As System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl6 = __BuildControl__control30
        parser.AddParsedSubObject(__ctrl6)

        parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        "))

        Dim __ctrl7 As System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl7 = __BuildControl__control31
        parser.AddParsedSubObject(__ctrl7)

        parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        "))

        Dim __ctrl8 As System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl8 = __BuildControl__control32
        parser.AddParsedSubObject(__ctrl8)

        parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        "))

        Dim __ctrl9 As System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl9 = __BuildControl__control33
        parser.AddParsedSubObject(__ctrl9)

        parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        "))

        Dim __ctrl10 As System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl10 = __BuildControl__control34
        parser.AddParsedSubObject(__ctrl10)

        parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        "))

        Dim __ctrl11 As System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl11 = __BuildControl__control35
        parser.AddParsedSubObject(__ctrl11)

        parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        "))

        Dim __ctrl12 As System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl12 = __BuildControl__control36
        parser.AddParsedSubObject(__ctrl12)

        parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        "))

        Dim __ctrl13 As System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl13 = __BuildControl__control37
        parser.AddParsedSubObject(__ctrl13)

        parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        "))

        Dim __ctrl14 As System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl14 = __BuildControl__control38
        parser.AddParsedSubObject(__ctrl14)

        parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        "))

        Dim __ctrl15 As System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl15 = __BuildControl__control39
        parser.AddParsedSubObject(__ctrl15)

        parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        "))

        Dim __ctrl16 As System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl16 = __BuildControl__control40
        parser.AddParsedSubObject(__ctrl16)

        parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        "))

        Dim __ctrl24 As System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl24 = __BuildControl__control41
        parser.AddParsedSubObject(__ctrl24)

        ' The final literal uses a shorter indent, so the trailing whitespace lines up with the
        ' cell's own tag.
        parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                    "))

        ' Returns the filled cell to the caller that places it in the row.
        __BuildControl__control17 = ctrl
    End Function

    ''' <summary>
    ''' Builds the remarks cell as one literal that mixes fixed markup with a single bound string.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control42() As System.Web.UI.DataBoundLiteralControl
        Dim ctrl As System.Web.UI.DataBoundLiteralControl
        ' The arguments reserve two static strings and one data-bound string. Rendering
        ' interleaves them as static 0, bound 0, static 1, so the remark lands between the two
        ' static strings.
        ctrl = New System.Web.UI.DataBoundLiteralControl(2, 1)
        ctrl.TemplateControl = Me


        ' Static string 0 opens a centred td of width 8%, so the bound remark renders as that
        ' cell's content.
        ctrl.SetStaticString(0, vbCrLf & "                                    <td style=""width: 8%; white-space: initial; text-align: center"">" & vbCrLf & "                                        ")
        ' Static string 1 is only a line break and indentation written after the remark.
        ctrl.SetStaticString(1, vbCrLf & "                                        ")

        ' The bound slot stays empty until this handler runs during data binding.
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control42
        __BuildControl__control42 = ctrl
    End Function

    ''' <summary>
    ''' Fills the remark slot for one row from its Remarks column.
    ''' </summary>
    Public Sub __DataBind__control42(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim container As System.Web.UI.WebControls.RepeaterItem
        Dim target As System.Web.UI.DataBoundLiteralControl

        target = CType(sender, System.Web.UI.DataBoundLiteralControl)
        ' As with the hidden fields, this cast requires the literal to sit directly in a repeater
        ' item's template.
        container = CType(target.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        ' Remarks is free text written as element content, so HtmlEncode is required. For example,
        ' "a < b & c" is emitted as "a &lt; b &amp; c" instead of being read as markup. A DBNull
        ' remark yields an empty cell.
        target.SetDataBoundString(0, HttpUtility.HtmlEncode(System.Convert.ToString(container.DataItem("Remarks"), System.Globalization.CultureInfo.CurrentCulture)))

    End Sub

End Class
End Namespace
