''' <summary>Jobs 3 to 7 and 10: the grid's add, edit, delete, clear, template and reset.</summary>
Public Class GridTests
    Private Shared Function NewPage(n As Integer, Optional more As String = "") As PageClient
        ' more is appended to the query string as is, so it must start with "&", as in
        ' "&IpcCurStatus=PDD".
        Return New PageClient().SignIn().OpenAdmission("PT" & (1000 + n), "IP" & (1000 + n), more)
    End Function

    <Fact>
    Public Sub AddsAPickedProcedureToTheGridWithItsTotal()
        ' 2 × 250 for P001 plus 1 × 180 for P005 gives 680.00. After a successful add the entry
        ' row is emptied.
        Dim page = NewPage(2).Add("P001", 2).Add("P005")
        Assert.Equal({"P001", "P005"}, page.GridCodes())
        Assert.Contains("Complete Blood Count(CBC)", page.Html)
        Assert.Equal("680.00", page.Total())
        Assert.Equal("", page("TxtProcedurelist"))
    End Sub

    <Fact>
    Public Sub AddRefusesAnIncompleteEntryWithItsMessage()
        Dim page = NewPage(2)
        Dim cases As New List(Of Tuple(Of String, String, String)) From {
            Tuple.Create("TxtFootProcedurelist", "", "Procedure Name cannot be blank"),
            Tuple.Create("cmbContainer", "", "Pickup Container Name cannot be blank"),
            Tuple.Create("TxtPicupBy", "", "Pickup By Name cannot be blank"),
            Tuple.Create("TxtFootPrcDate", "", "Procedure Date cannot be blank"),
            Tuple.Create("TxtProcTime", "", "Procedure Time cannot be blank"),
            Tuple.Create("TxtQty", "", "Quantity cannot be blank"),
            Tuple.Create("TxtQty", "0", "Quantity cannot be zero")}
        For Each c In cases
            ' P001 is picked afresh on every pass, so only the one field the case blanks is
            ' missing.
            page.Pick("P001")
            page(c.Item1) = c.Item2
            page.ClickImage("imgAdd")
            ' The exact ShowError script is compared, so any change to a message's wording fails
            ' here.
            Assert.True(page.Runs("ShowError('Warning','" & c.Item3 & "');"), c.Item3)
            Assert.Empty(page.GridCodes())
        Next
    End Sub

    <Fact>
    Public Sub OnlyLabProceduresOutsidePddNeedContainerPickupDateAndTime()
        ' In PDD mode a lab procedure is accepted without a container or a time.
        Dim page = NewPage(3, "&IpcCurStatus=PDD").Pick("P001")
        page("cmbContainer") = ""
        page("TxtProcTime") = ""
        Assert.Equal({"P001"}, page.ClickImage("imgAdd").GridCodes())
        page = NewPage(3)
        ' P004 belongs only to LAB2, so the lab is switched before picking it. Outside PDD it is
        ' still accepted without a pickup name or a time.
        page("DdlLaboratories") = "LAB2"
        page.Pick("P004")
        page("TxtProcTime") = ""
        page("TxtPicupBy") = ""
        Assert.Equal({"P004"}, page.ClickImage("imgAdd").GridCodes())
    End Sub

    <Fact>
    Public Sub AddRefusesAProcedureAlreadyInTheGrid()
        ' The second add of the same code is refused and the grid keeps a single row.
        Dim page = NewPage(2).Add("P001").Add("P001")
        Assert.True(page.Runs("ShowError('Warning','Procedure Already added');"))
        Assert.Equal({"P001"}, page.GridCodes())
    End Sub

    <Fact>
    Public Sub WithPendingAddRefusesAProcedureOfTheAdmissionNotYetBilled()
        ' A first session saves P005 unbilled for PT1004. With Pending=Y the next page refuses it,
        ' yet P001 is still accepted.
        NewPage(4).Add("P005").PostBack("btSave")
        Dim page = NewPage(4, "&Pending=Y").Add("P005")
        Assert.True(page.Runs("ShowError('Warning','Serum Creatinine is Pending to Bill');"))
        Assert.Empty(page.GridCodes())
        Assert.Equal({"P001"}, page.Add("P001").GridCodes())
    End Sub

    <Fact>
    Public Sub EditPutsTheRowBackAndAddChangesItInPlace()
        Dim page = NewPage(2).Add("P001").Add("P005")
        ' Edit copies the row back into the entry row, with the container as "code,colour" and the
        ' pickup date as dd/MM/yyyy HH:mm.
        page.ClickImage(page.RowButton("P001", "imgEdit"))
        Assert.Equal("Complete Blood Count(CBC)", page("TxtProcedurelist"))
        Assert.Equal("P001", page("hidFootprocedureCode"))
        Assert.Equal("C002,Purple", page("cmbContainer"))
        Assert.Equal("16/12/2026 10:30", page("TxtPrcDate"))
        page("TxtQty") = "3"
        page("TxtAmount") = "750.00"
        ' Adding again replaces P001 in its place rather than appending it, so the total becomes
        ' 750 + 180 = 930.00.
        page.ClickImage("imgAdd")
        Assert.Equal({"P001", "P005"}, page.GridCodes())
        Assert.Equal("930.00", page.Total())
    End Sub

    <Fact>
    Public Sub DeleteTakesAnUnsavedRowOutOfTheGrid()
        Dim page = NewPage(2).Add("P001").Add("P005")
        page.ClickImage(page.RowButton("P001", "imgDelete"))
        Assert.Equal({"P005"}, page.GridCodes())
        Assert.Equal("180", page.Total())
    End Sub

    <Fact>
    Public Sub DeletingAnUnsavedMicrobiologyRowDeletesThePatientsPendingRequestForIt()
        ' A pending specimen request for P002 exists before the add. Adding the row keeps it, and
        ' deleting the unsaved row must remove it.
        Db.Execute("INSERT INTO SpecimenRequest (KIND, PT_NO, IP_NO, PD_CODE, DO_CODE) VALUES ('M', 'PT1005', 'IP1005', 'P002', 'D001')")
        Dim page = NewPage(5).Add("P002")
        Assert.Equal(1L, Db.Query("SELECT COUNT(*) FROM SpecimenRequest WHERE PT_NO = 'PT1005'").Rows(0)(0))
        page.ClickImage(page.RowButton("P002", "imgDelete"))
        Assert.Empty(page.GridCodes())
        Assert.Equal(0L, Db.Query("SELECT COUNT(*) FROM SpecimenRequest WHERE PT_NO = 'PT1005'").Rows(0)(0))
    End Sub

    <Fact>
    Public Sub ClearEmptiesTheEntryRow()
        Dim page = NewPage(2).Pick("P001").ClickImage("imgclear")
        ' Clear resets every entry row field, including the container and pickup fields, and adds
        ' nothing to the grid.
        For Each id In {"TxtProcedurelist", "TxtFootProcedurelist", "TxtPrcDate", "TxtProcTime", "TxtQty", "cmbContainer", "TxtPicupBy"}
            Assert.Equal("", page(id))
        Next
        Assert.Empty(page.GridCodes())
    End Sub

    <Fact>
    Public Sub InsertsATemplatesProceduresOnlyOnce()
        Dim page = NewPage(2)
        ' hidTempCode chooses the template and hidInserttemplate is submitted like a button.
        page("hidTempCode") = "T01"
        page.Submit("hidInserttemplate")
        Assert.Equal({"P001", "P005"}, page.GridCodes())
        Assert.Equal("610.00", page.Total())
        page("hidTempCode") = "T01"
        ' Inserting the same template again is refused as a duplicate and the grid is unchanged.
        page.Submit("hidInserttemplate")
        Assert.True(page.Runs("ShowError('Warning','Procedure Already added');"))
        Assert.Equal({"P001", "P005"}, page.GridCodes())
        page = NewPage(2).Add("P002").Add("P003")
        page.ClickImage(page.RowButton("P002", "imgDelete"))
        page("hidTempCode") = "T01"
        ' The template adds P001 and P005 after the remaining P003. Deleting P001 then leaves P003
        ' before P005, so template rows come after existing rows.
        page.Submit("hidInserttemplate").ClickImage(page.RowButton("P001", "imgDelete"))
        Assert.Equal({"P003", "P005"}, page.GridCodes())
    End Sub

    <Fact>
    Public Sub ResetEmptiesTheGrid()
        Dim page = NewPage(2).Add("P001")
        ' btndummy acts as the reset: submitting it empties the grid.
        Assert.Empty(page.Submit("btndummy").GridCodes())
    End Sub
End Class
