Option Explicit On


Namespace ASP
    
    Partial Public Class ns_procedurerequest_aspx
        Inherits Global.NS_ProcedureRequest

        ''' <summary>
        ''' Builds the opening of the grid header: the table tag, the header row and every column
        ''' heading up to Qty, as one literal whose column widths are filled in when the header is
        ''' data-bound. The table id tblProcdata and the cell classes are written as plain text, so
        ''' any script or stylesheet that looks them up depends on these exact strings.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Private Function __BuildControl__control9() As System.Web.UI.DataBoundLiteralControl

            ' A DataBoundLiteralControl with 7 static and 6 bound strings renders them interleaved
            ' as static0, bound0, static1, bound1 and so on up to static6. The bound strings are
            ' slotted in at that point, so the counts must stay one apart and match the indexes
            ' used in __DataBind__control9.
            Dim __ctrl As New System.Web.UI.DataBoundLiteralControl(7, 6)
            ' Sets this page as the template owner, so the control's binding handler runs against
            ' this page instance.
            __ctrl.TemplateControl = Me
            ' Each static string up to index 5 ends with an open single-quoted style attribute
            ' that the next bound string completes. So bound0 styles the Procedure heading and
            ' bound1 to bound5 style Pickup Container, Pickup by, Pickup Time, Pickup Date and
            ' Select Date.
            __ctrl.SetStaticString(0, Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                <table id=" & Global.Microsoft.VisualBasic.ChrW(34) & "tblProcdata" & Global.Microsoft.VisualBasic.ChrW(34) & " cellpadding=" & Global.Microsoft.VisualBasic.ChrW(34) & "0" & Global.Microsoft.VisualBasic.ChrW(34) & " cellspacing=" & Global.Microsoft.VisualBasic.ChrW(34) & "0" & Global.Microsoft.VisualBasic.ChrW(34) & " border=" & Global.Microsoft.VisualBasic.ChrW(34) & "0" & Global.Microsoft.VisualBasic.ChrW(34) & " style=" & Global.Microsoft.VisualBasic.ChrW(34) & "margin-top: 0px;" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                    line-height: 15px; padding: 0px; width: 100" & _
                "% !important; border-spacing: 1; overflow-y: auto" & Global.Microsoft.VisualBasic.ChrW(34) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                    class=" & Global.Microsoft.VisualBasic.ChrW(34) & "CommonTable" & Global.Microsoft.VisualBasic.ChrW(34) & ">" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                    <thead style=" & Global.Microsoft.VisualBasic.ChrW(34) & "width: 100%;" & Global.Microsoft.VisualBasic.ChrW(34) & ">" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                        <tr class=" & Global.Microsoft.VisualBasic.ChrW(34) & "TableHead" & Global.Microsoft.VisualBasic.ChrW(34) & " style=" & Global.Microsoft.VisualBasic.ChrW(34) & "width: 100%;" & Global.Microsoft.VisualBasic.ChrW(34) & ">" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            <th style=" & Global.Microsoft.VisualBasic.ChrW(34) & "width: 2% !important; white-space: initial" & Global.Microsoft.VisualBasic.ChrW(34) & ">" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                " & _
                "                                <b>Sl#</b>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            </th>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            <th style='")
            ' The Priority heading keeps a fixed 5% width and takes no bound value, so it shows in
            ' both display modes.
            __ctrl.SetStaticString(1, "'>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                <b>Procedure</b>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            </th>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            <th style=" & Global.Microsoft.VisualBasic.ChrW(34) & "width: 5%!important; white-space: initial" & Global.Microsoft.VisualBasic.ChrW(34) & ">" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                <b>Pri" & _
                "ority</b>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            </th>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            <th style='")
            __ctrl.SetStaticString(2, "'>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                <b>Pickup Container</b>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            </th>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            <th style='")
            __ctrl.SetStaticString(3, "'>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                <b>Pickup by</b>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            </th>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            <th style='")
            __ctrl.SetStaticString(4, "'>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                <b>Pickup Time</b>                            " & _
                "                                                   " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            </th>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            <th style='")
            ' The tick image on the Pickup Date heading calls the client function CopySValue when
            ' clicked. The image and its id tickStatus are plain markup, so they render even when
            ' this column is hidden by its bound style.
            __ctrl.SetStaticString(5, "'>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                <b>Pickup Date</b>&nbsp;&nbsp;<img src=" & Global.Microsoft.VisualBasic.ChrW(34) & "../img/Ticked.png" & Global.Microsoft.VisualBasic.ChrW(34) & " id=" & Global.Microsoft.VisualBasic.ChrW(34) & "tickStatus" & Global.Microsoft.VisualBasic.ChrW(34) & " onclick=" & Global.Microsoft.VisualBasic.ChrW(34) & "CopySValue();" & Global.Microsoft.VisualBasic.ChrW(34) & " style=" & Global.Microsoft.VisualBasic.ChrW(34) & "height: 16px;" & Global.Microsoft.VisualBasic.ChrW(34) & " alt=" & Global.Microsoft.VisualBasic.ChrW(34) & "Repeat All" & Global.Microsoft.VisualBasic.ChrW(34) & " />" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "            " & _
                "                                </th>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            <th style='")
            ' The closing static string has no open attribute after it, so the Qty heading is
            ' always visible at 5% width. The trailing whitespace leads into the server-side
            ' Appr.Amount cell that follows.
            __ctrl.SetStaticString(6, "'>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                <b>Select Date</b>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            </th>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            <th style=" & Global.Microsoft.VisualBasic.ChrW(34) & "width: 5%!important; white-space: initial; text-align: center" & Global.Microsoft.VisualBasic.ChrW(34) & ">" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                <b>Qty</b>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            </th>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            ")
            ' The column styles are computed only when DataBinding fires. Until the header is
            ' bound, every single-quoted style attribute renders empty.
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBind__control9
            Return __ctrl

        End Function

        ''' <summary>
        ''' Fills the six header column styles from the page's hidIpcCurStatus value. This is the
        ''' switch that moves the grid between its two layouts. With "PDD", Procedure is 40% wide,
        ''' the four pickup columns are hidden and Select Date is shown at 10%. With any other
        ''' value, Procedure is 20% and each pickup column is 10%, while Select Date is hidden. The
        ''' same conditions are repeated in the row-level handlers, so headings and cells only line
        ''' up if all of them are changed together.
        ''' </summary>
        Public Sub __DataBind__control9(ByVal sender As Object, ByVal e As System.EventArgs)

            Dim __ctrl As System.Web.UI.DataBoundLiteralControl
            __ctrl = CType(sender, System.Web.UI.DataBoundLiteralControl)
            Dim Container As System.Web.UI.WebControls.RepeaterItem
            ' CType throws if the binding container is of another type, so this control must sit
            ' inside a Repeater template. The cast value is not used afterwards in this handler.
            Container = CType(__ctrl.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
            ' Bound string 0 lands between static strings 0 and 1, inside the Procedure heading's
            ' style attribute. This column widens from 20% to 40% in "PDD" mode, taking up the
            ' space freed by the hidden pickup columns.
            __ctrl.SetDataBoundString(0, System.Convert.ToString(IIf(hidIpcCurStatus.Value = "PDD", "width: 40%; white-space: initial", "width: 20%!important; white-space: initial"), System.Globalization.CultureInfo.CurrentCulture))
            ' Bound strings 1 to 4 style the Pickup Container, Pickup by, Pickup Time and Pickup
            ' Date headings. Each is hidden when the status is exactly "PDD". The comparison is
            ' case-sensitive, so "pdd" counts as the other mode.
            __ctrl.SetDataBoundString(1, System.Convert.ToString(IIf(hidIpcCurStatus.Value = "PDD", "Display:none;", "width: 10%!important; white-space: initial"), System.Globalization.CultureInfo.CurrentCulture))
            __ctrl.SetDataBoundString(2, System.Convert.ToString(IIf(hidIpcCurStatus.Value = "PDD", "Display:none;", "width: 10%!important; white-space: initial"), System.Globalization.CultureInfo.CurrentCulture))
            __ctrl.SetDataBoundString(3, System.Convert.ToString(IIf(hidIpcCurStatus.Value = "PDD", "Display:none;", "width: 10%!important; white-space: initial"), System.Globalization.CultureInfo.CurrentCulture))
            __ctrl.SetDataBoundString(4, System.Convert.ToString(IIf(hidIpcCurStatus.Value = "PDD", "Display:none;", "width: 10%!important; white-space: initial"), System.Globalization.CultureInfo.CurrentCulture))
            ' Bound string 5 styles Select Date and uses the opposite condition from the pickup
            ' columns. The layout therefore shows either the four pickup columns or Select Date,
            ' never both.
            __ctrl.SetDataBoundString(5, System.Convert.ToString(IIf(hidIpcCurStatus.Value = "PDD", "width: 10%!important; white-space: initial", "Display:none;"), System.Globalization.CultureInfo.CurrentCulture))

        End Sub

        ''' <summary>
        ''' Creates the bold "Appr.Amount" caption label placed inside the tdAprAmt header cell.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Private Function __BuildControl__control11() As System.Web.UI.WebControls.Label

            Dim __ctrl As New System.Web.UI.WebControls.Label

            ' The stylesheet skin is applied before ID, Text and the style attribute are set, so
            ' these explicit values win over anything the skin assigns.
            __ctrl.ApplyStyleSheetSkin(Me)
            ' The fixed ID lblAprAmt lets code elsewhere find this label within the header item.
            __ctrl.ID = "lblAprAmt"
            __ctrl.Text = "Appr.Amount"
            __ctrl.Attributes("Style") = "font-weight: bold"
            Return __ctrl

        End Function

        ''' <summary>
        ''' Builds the Appr.Amount header cell as a server-side th element instead of plain text.
        ''' With its own ID, tdAprAmt can be found and changed from code, unlike the literal
        ''' headings before it.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Private Function __BuildControl__control10() As System.Web.UI.HtmlControls.HtmlTableCell

            ' Passing "th" makes HtmlTableCell render a header cell instead of the default td.
            Dim __ctrl As New System.Web.UI.HtmlControls.HtmlTableCell("th")

            __ctrl.TemplateControl = Me
            __ctrl.ID = "tdAprAmt"
            ' The style is right-aligned at 8% width, so the amount heading sits over the
            ' right-aligned amounts in the rows.
            __ctrl.Attributes("style") = "text-align: right; width: 8%!important; white-space: initial;"
            Dim __ctrl1 As System.Web.UI.WebControls.Label
            ' The cell's content is assembled through IParserAccessor in markup order: leading
            ' whitespace, the label, then trailing whitespace.
            Dim __parser As System.Web.UI.IParserAccessor = CType(__ctrl, System.Web.UI.IParserAccessor)
            ' These whitespace literals only keep the rendered HTML indented. They do not affect
            ' layout.
            __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                "))
            ' Builds a new label on each call, so every header instance gets its own lblAprAmt.
            __ctrl1 = Me.__BuildControl__control11
            __parser.AddParsedSubObject(__ctrl1)
            __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            "))
            Return __ctrl

        End Function

        ''' <summary>
        ''' Fills the header template container passed in. The order of the calls below is the order
        ''' in which the pieces render. The column headings literal must come first, because it
        ''' opens the table and header row. The Appr.Amount cell comes next, followed by a literal
        ''' carrying the rest of the header markup.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Private Sub __BuildControl__control8(ByVal __ctrl As System.Web.UI.Control)

            ' The column headings literal opens the table and header row, so it has to be added
            ' before the tdAprAmt cell that belongs inside that row.
            Dim ctrl As System.Web.UI.DataBoundLiteralControl = Me.__BuildControl__control9
            Dim cell As System.Web.UI.HtmlControls.HtmlTableCell
            Dim parser As System.Web.UI.IParserAccessor = __ctrl
            parser.AddParsedSubObject(ctrl)
            ' Adding the tdAprAmt cell right after the headings literal makes Appr.Amount render
            ' directly after the Qty heading.
            cell = Me.__BuildControl__control10
            parser.AddParsedSubObject(cell)
            ' The remaining header markup is long, so it is read from the page's string resource
            ' at the given offset and length instead of being held inline.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(877, 720, True))

        End Sub

        ''' <summary>
        ''' Builds the start of one data row: the Sl# cell through the Pickup Time cell. It is a
        ''' single literal whose cell contents and styles are filled from the current row when
        ''' bound.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Private Function __BuildControl__control13() As System.Web.UI.DataBoundLiteralControl

            ' With 14 static and 13 bound strings, bound string n renders between static n and
            ' static n+1. Tracing the row: 0 is Slno, 1 is the Procedure style, 2 is
            ' ProcedureName, 3 is the priority label, 4 is the Pickup Container style, 5 is the
            ' swatch colour and 6 is PickContainer. Then 7 is the Pickup by style, 8 to 10 are the
            ' Pickup by text pieces, 11 is the Pickup Time style and 12 is PickTime.
            Dim __ctrl As New System.Web.UI.DataBoundLiteralControl(14, 13)
            __ctrl.TemplateControl = Me
            ' The Sl# cell has a fixed 2% width, matching its header, and is never hidden.
            __ctrl.SetStaticString(0, Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                <tr class=" & Global.Microsoft.VisualBasic.ChrW(34) & "TableData" & Global.Microsoft.VisualBasic.ChrW(34) & " style=" & Global.Microsoft.VisualBasic.ChrW(34) & "width: 100%;" & Global.Microsoft.VisualBasic.ChrW(34) & ">" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                    <td style=" & Global.Microsoft.VisualBasic.ChrW(34) & "width: 2%; white-space: initial" & Global.Microsoft.VisualBasic.ChrW(34) & ">" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                        ")
            __ctrl.SetStaticString(1, Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                    </td>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                    " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                    <td style='")
            __ctrl.SetStaticString(2, "'>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                        " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                        ")
            __ctrl.SetStaticString(3, Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                    </td>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                    <td style=" & Global.Microsoft.VisualBasic.ChrW(34) & "width: 5%; white-space: initial" & Global.Microsoft.VisualBasic.ChrW(34) & ">" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                        ")
            __ctrl.SetStaticString(4, Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                    </td>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                    <td style='")
            ' The container cell wraps its name in an inline-block span. The span's
            ' background-color comes from bound string 5, and static string 6 then closes the
            ' double-quoted style. The colour value must therefore not contain a double quote, or
            ' it would end the attribute early.
            __ctrl.SetStaticString(5, "'>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                        <span style=" & Global.Microsoft.VisualBasic.ChrW(34) & "padding: 4px; display: inline-block; width: 90%; background-color: ")
            ' Bound string 6, the container name, is written inside the coloured span.
            __ctrl.SetStaticString(6, Global.Microsoft.VisualBasic.ChrW(34) & ">" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            ")
            __ctrl.SetStaticString(7, "</span>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                    </td>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                    <td style='")
            __ctrl.SetStaticString(8, "'>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                        ")
            __ctrl.SetStaticString(9, Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                        ")
            __ctrl.SetStaticString(10, Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                        ")
            __ctrl.SetStaticString(11, Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                    </td>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                    <td style='")
            __ctrl.SetStaticString(12, "'>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                        ")
            __ctrl.SetStaticString(13, Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                    </td>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                    ")
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBind__control13
            Return __ctrl

        End Function

        Public Sub __DataBind__control13(ByVal sender As Object, ByVal e As System.EventArgs)

            Dim __ctrl As System.Web.UI.DataBoundLiteralControl
            __ctrl = CType(sender, System.Web.UI.DataBoundLiteralControl)
            Dim Container As System.Web.UI.WebControls.RepeaterItem
            Container = CType(__ctrl.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
            ' Row values are read by column name through the item's default indexer, which is
            ' late-bound because DataItem is typed as Object. Convert.ToString turns a null or
            ' DBNull value into an empty string, so a missing Slno leaves the cell blank.
            __ctrl.SetDataBoundString(0, System.Convert.ToString(Container.DataItem("Slno"), System.Globalization.CultureInfo.CurrentCulture))
            __ctrl.SetDataBoundString(1, System.Convert.ToString(IIf(hidIpcCurStatus.Value = "PDD", "width: 40%; white-space: initial", "width: 20%!important; white-space: initial"), System.Globalization.CultureInfo.CurrentCulture))
            __ctrl.SetDataBoundString(2, System.Convert.ToString(Container.DataItem("ProcedureName"), System.Globalization.CultureInfo.CurrentCulture))
            ' The stored priority code is turned into a label here. Exactly "L" shows "Low", and
            ' every other value, including an empty one, shows "High". The raw code is still kept
            ' in hidPriorityData.
            __ctrl.SetDataBoundString(3, System.Convert.ToString(IIf(Container.DataItem("Priority") = "L", "Low", "High"), System.Globalization.CultureInfo.CurrentCulture))
            __ctrl.SetDataBoundString(4, System.Convert.ToString(IIf(hidIpcCurStatus.Value = "PDD", "Display:none;", "width: 10%!important; white-space: initial"), System.Globalization.CultureInfo.CurrentCulture))
            ' The colour is inserted as raw text into the span's CSS, so it must already be a
            ' valid CSS colour. An empty value leaves background-color without a value.
            __ctrl.SetDataBoundString(5, System.Convert.ToString(Container.DataItem("PickContainerColor"), System.Globalization.CultureInfo.CurrentCulture))
            __ctrl.SetDataBoundString(6, System.Convert.ToString(Container.DataItem("PickContainer"), System.Globalization.CultureInfo.CurrentCulture))
            __ctrl.SetDataBoundString(7, System.Convert.ToString(IIf(hidIpcCurStatus.Value = "PDD", "Display:none;", "width: 10%!important; white-space: initial"), System.Globalization.CultureInfo.CurrentCulture))
            ' The Pickup by cell is made of three bound strings, each empty unless its own code
            ' matches. "N" gives Nurse, "D" gives Doctor and "L" gives Lab Technician. Any other
            ' code leaves the cell empty.
            __ctrl.SetDataBoundString(8, System.Convert.ToString(IIf(Container.DataItem("PickBy") = "N", "Nurse", ""), System.Globalization.CultureInfo.CurrentCulture))
            __ctrl.SetDataBoundString(9, System.Convert.ToString(IIf(Container.DataItem("PickBy") = "D", "Doctor", ""), System.Globalization.CultureInfo.CurrentCulture))
            __ctrl.SetDataBoundString(10, System.Convert.ToString(IIf(Container.DataItem("PickBy") = "L", "Lab Technician", ""), System.Globalization.CultureInfo.CurrentCulture))
            __ctrl.SetDataBoundString(11, System.Convert.ToString(IIf(hidIpcCurStatus.Value = "PDD", "Display:none;", "width: 10%!important; white-space: initial"), System.Globalization.CultureInfo.CurrentCulture))
            ' Pickup Time is written exactly as it comes from the data item, formatted with the
            ' current culture. Its cell is hidden in "PDD" mode by bound string 11.
            __ctrl.SetDataBoundString(12, System.Convert.ToString(Container.DataItem("PickTime"), System.Globalization.CultureInfo.CurrentCulture))

        End Sub

        ''' <summary>
        ''' Creates the label showing the row's PickDate inside the tdPickUpdate cell.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Private Function __BuildControl__control15() As System.Web.UI.WebControls.Label

            Dim __ctrl As New System.Web.UI.WebControls.Label

            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "lblPickUpdate"
            ' The label's text is set only by its DataBinding handler, so it stays empty until the
            ' row is bound.
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control15
            Return __ctrl

        End Function

        ''' <summary>
        ''' Copies PickDate into the label. A date value is formatted with the server's current
        ''' culture, so the displayed order of day and month depends on that culture.
        ''' </summary>
        Public Sub __DataBinding__control15(ByVal sender As Object, ByVal e As System.EventArgs)

            Dim __ctrl As System.Web.UI.WebControls.Label
            __ctrl = CType(sender, System.Web.UI.WebControls.Label)
            Dim Container As System.Web.UI.WebControls.RepeaterItem
            Container = CType(__ctrl.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
            __ctrl.Text = System.Convert.ToString(Container.DataItem("PickDate"), System.Globalization.CultureInfo.CurrentCulture)

        End Sub

        ''' <summary>
        ''' Builds the Pickup Date data cell as a server control. The date label inside it has its
        ''' own ID, and the cell's style is set when the row is bound.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Private Function __BuildControl__control14() As System.Web.UI.HtmlControls.HtmlTableCell

            ' Passing "td" makes this an ordinary data cell, under the Pickup Date heading.
            Dim __ctrl As New System.Web.UI.HtmlControls.HtmlTableCell("td")

            __ctrl.TemplateControl = Me
            __ctrl.ID = "tdPickUpdate"
            Dim __ctrl1 As System.Web.UI.WebControls.Label
            Dim __parser As System.Web.UI.IParserAccessor = CType(__ctrl, System.Web.UI.IParserAccessor)
            __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                     "))
            __ctrl1 = Me.__BuildControl__control15
            __parser.AddParsedSubObject(__ctrl1)
            __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(" " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                    "))
            ' The cell's visibility is not fixed in markup. It is set from the current status when
            ' the row binds, the same way as the header's Pickup Date column.
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control14
            Return __ctrl

        End Function

        ''' <summary>
        ''' Sets the Pickup Date cell style with the same "PDD" rule as its heading. It is hidden in
        ''' "PDD" mode and 10% wide otherwise, which keeps it aligned with the header.
        ''' </summary>
        Public Sub __DataBinding__control14(ByVal sender As Object, ByVal e As System.EventArgs)

            Dim __ctrl As System.Web.UI.HtmlControls.HtmlTableCell
            __ctrl = CType(sender, System.Web.UI.HtmlControls.HtmlTableCell)
            Dim Container As System.Web.UI.WebControls.RepeaterItem
            Container = CType(__ctrl.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
            ' Writing the style attribute replaces whatever style the cell had before, so this
            ' handler alone decides the cell's width and visibility.
            __ctrl.Attributes("style") = System.Convert.ToString(IIf(hidIpcCurStatus.Value = "PDD", "Display:none;", "width: 10%!important; white-space: initial"), System.Globalization.CultureInfo.CurrentCulture)

        End Sub

        ''' <summary>
        ''' Builds the Select Date and Qty cells that follow the Pickup Date cell in each row.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Private Function __BuildControl__control16() As System.Web.UI.DataBoundLiteralControl

            ' Four static and three bound strings: bound 0 is the Select Date style, bound 1 is
            ' SelectDate and bound 2 is Qty.
            Dim __ctrl As New System.Web.UI.DataBoundLiteralControl(4, 3)
            __ctrl.TemplateControl = Me
            __ctrl.SetStaticString(0, Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                    <td style='")
            __ctrl.SetStaticString(1, "'>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                        ")
            __ctrl.SetStaticString(2, Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                    </td>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                    <td style=" & Global.Microsoft.VisualBasic.ChrW(34) & "width: 5%; white-space: initial; text-align: center" & Global.Microsoft.VisualBasic.ChrW(34) & ">" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                        ")
            __ctrl.SetStaticString(3, Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                    </td>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                    ")
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBind__control16
            Return __ctrl

        End Function

        Public Sub __DataBind__control16(ByVal sender As Object, ByVal e As System.EventArgs)

            Dim __ctrl As System.Web.UI.DataBoundLiteralControl
            __ctrl = CType(sender, System.Web.UI.DataBoundLiteralControl)
            Dim Container As System.Web.UI.WebControls.RepeaterItem
            Container = CType(__ctrl.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
            ' Select Date uses the reverse of the pickup rule. It is visible at 10% only in "PDD"
            ' mode, matching the header's bound string 5.
            __ctrl.SetDataBoundString(0, System.Convert.ToString(IIf(hidIpcCurStatus.Value = "PDD", "width: 10%!important; white-space: initial", "Display:none;"), System.Globalization.CultureInfo.CurrentCulture))
            ' Written even when the cell is hidden, so the value stays in the page markup in both
            ' modes.
            __ctrl.SetDataBoundString(1, System.Convert.ToString(Container.DataItem("SelectDate"), System.Globalization.CultureInfo.CurrentCulture))
            ' The Qty cell is centered and has no bound style, so it shows in both modes. A null
            ' quantity renders as an empty cell.
            __ctrl.SetDataBoundString(2, System.Convert.ToString(Container.DataItem("Qty"), System.Globalization.CultureInfo.CurrentCulture))

        End Sub

        ''' <summary>
        ''' Creates the label that shows the row's Amount. Its text is set only during data binding.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Private Function __BuildControl__control18() As System.Web.UI.WebControls.Label

            Dim __ctrl As New System.Web.UI.WebControls.Label

            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "lblAmount"
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control18
            Return __ctrl

        End Function

        ''' <summary>
        ''' Copies the row's Amount into the label using the current culture. For example, 1234.5
        ''' renders as "1234,5" under a culture that uses a comma as the decimal separator.
        ''' </summary>
        Public Sub __DataBinding__control18(ByVal sender As Object, ByVal e As System.EventArgs)

            Dim __ctrl As System.Web.UI.WebControls.Label
            __ctrl = CType(sender, System.Web.UI.WebControls.Label)
            Dim Container As System.Web.UI.WebControls.RepeaterItem
            Container = CType(__ctrl.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
            ' No number format is applied, so the amount appears with whatever precision the
            ' underlying value has.
            __ctrl.Text = System.Convert.ToString(Container.DataItem("Amount"), System.Globalization.CultureInfo.CurrentCulture)

        End Sub

        ''' <summary>
        ''' Creates a hidden input holding the row's procedure name. It travels with the form on
        ''' postback alongside the visible cells.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Private Function __BuildControl__control19() As System.Web.UI.HtmlControls.HtmlInputHidden

            Dim __ctrl As New System.Web.UI.HtmlControls.HtmlInputHidden

            ' Adds a type attribute to the hidden input's attribute collection before its ID and
            ' binding handler are set.
            __ctrl.Attributes("type") = "hidden"
            __ctrl.ID = "hidProcedure"
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control19
            Return __ctrl

        End Function

        ''' <summary>
        ''' Stores ProcedureName as the hidden field's value. This is the same column shown in the
        ''' Procedure cell, but here it is kept as a form value.
        ''' </summary>
        Public Sub __DataBinding__control19(ByVal sender As Object, ByVal e As System.EventArgs)

            Dim __ctrl As System.Web.UI.HtmlControls.HtmlInputHidden
            __ctrl = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
            Dim Container As System.Web.UI.WebControls.RepeaterItem
            Container = CType(__ctrl.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
            ' A null ProcedureName leaves the hidden field empty rather than failing.
            __ctrl.Value = System.Convert.ToString(Container.DataItem("ProcedureName"), System.Globalization.CultureInfo.CurrentCulture)

        End Sub

        ''' <summary>
        ''' Creates the hidden input carrying the row's ProcedureCode, a value the visible row never
        ''' displays.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Private Function __BuildControl__control20() As System.Web.UI.HtmlControls.HtmlInputHidden

            Dim __ctrl As New System.Web.UI.HtmlControls.HtmlInputHidden

            __ctrl.Attributes("type") = "hidden"
            __ctrl.ID = "hidProcedureCode"
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control20
            Return __ctrl

        End Function

        Public Sub __DataBinding__control20(ByVal sender As Object, ByVal e As System.EventArgs)

            Dim __ctrl As System.Web.UI.HtmlControls.HtmlInputHidden
            __ctrl = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
            Dim Container As System.Web.UI.WebControls.RepeaterItem
            Container = CType(__ctrl.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
            ' Copies ProcedureCode from the row. Since the code is not shown on screen, this
            ' hidden field is the only place the rendered row carries it.
            __ctrl.Value = System.Convert.ToString(Container.DataItem("ProcedureCode"), System.Globalization.CultureInfo.CurrentCulture)

        End Sub

        ''' <summary>
        ''' Creates the hidden input for the row's raw priority code.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Private Function __BuildControl__control21() As System.Web.UI.HtmlControls.HtmlInputHidden

            Dim __ctrl As New System.Web.UI.HtmlControls.HtmlInputHidden

            __ctrl.Attributes("type") = "hidden"
            __ctrl.ID = "hidPriorityData"
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control21
            Return __ctrl

        End Function

        Public Sub __DataBinding__control21(ByVal sender As Object, ByVal e As System.EventArgs)

            Dim __ctrl As System.Web.UI.HtmlControls.HtmlInputHidden
            __ctrl = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
            Dim Container As System.Web.UI.WebControls.RepeaterItem
            Container = CType(__ctrl.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
            ' Keeps the raw Priority code, for example "L", instead of the Low or High label shown
            ' in the visible cell.
            __ctrl.Value = System.Convert.ToString(Container.DataItem("Priority"), System.Globalization.CultureInfo.CurrentCulture)

        End Sub

        ''' <summary>
        ''' Creates the hidden input that holds the row's container name.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Private Function __BuildControl__control22() As System.Web.UI.HtmlControls.HtmlInputHidden

            Dim __ctrl As New System.Web.UI.HtmlControls.HtmlInputHidden

            __ctrl.Attributes("type") = "hidden"
            __ctrl.ID = "hidContainerData"
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control22
            Return __ctrl

        End Function

        Public Sub __DataBinding__control22(ByVal sender As Object, ByVal e As System.EventArgs)

            Dim __ctrl As System.Web.UI.HtmlControls.HtmlInputHidden
            __ctrl = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
            Dim Container As System.Web.UI.WebControls.RepeaterItem
            Container = CType(__ctrl.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
            ' Copies PickContainer, the same text shown inside the coloured container span.
            __ctrl.Value = System.Convert.ToString(Container.DataItem("PickContainer"), System.Globalization.CultureInfo.CurrentCulture)

        End Sub

        ''' <summary>
        ''' Creates the hidden input for the row's container code, which is separate from the
        ''' displayed container name.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Private Function __BuildControl__control23() As System.Web.UI.HtmlControls.HtmlInputHidden

            Dim __ctrl As New System.Web.UI.HtmlControls.HtmlInputHidden

            __ctrl.Attributes("type") = "hidden"
            __ctrl.ID = "hidContainerCode"
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control23
            Return __ctrl

        End Function

        Public Sub __DataBinding__control23(ByVal sender As Object, ByVal e As System.EventArgs)

            Dim __ctrl As System.Web.UI.HtmlControls.HtmlInputHidden
            __ctrl = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
            Dim Container As System.Web.UI.WebControls.RepeaterItem
            Container = CType(__ctrl.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
            ' Takes its value from the PickContainerCode column, not PickContainer, so the code
            ' and the name can be read separately from the same row.
            __ctrl.Value = System.Convert.ToString(Container.DataItem("PickContainerCode"), System.Globalization.CultureInfo.CurrentCulture)

        End Sub

        ''' <summary>
        ''' Creates the hidden input hidColorCode. Like the other hidden fields, it gets its value
        ''' from its DataBinding handler when the row is bound.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Private Function __BuildControl__control24() As System.Web.UI.HtmlControls.HtmlInputHidden

            Dim __ctrl As New System.Web.UI.HtmlControls.HtmlInputHidden

            __ctrl.Attributes("type") = "hidden"
            ' The fixed ID is unique within each repeater item, so every row carries its own
            ' hidColorCode field.
            __ctrl.ID = "hidColorCode"
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control24
            Return __ctrl

        End Function

    End Class
End Namespace
