''' <summary>Jobs 9, 5 (saved rows) and 12: earlier requests, their status, opening and changing them.</summary>
Public Class EarlierRequestTests
    ''' <summary>Saves a request of the given procedures for the fixture's admission n; its number.</summary>
    Private Shared Function SavedRequest(n As Integer, ParamArray codes() As String) As String
        ' The number is read before the save. It matches the saved request only because no other
        ' save runs in between: the assembly disables test parallelization.
        Dim number = Db.NextRequestNo()
        ' Fixture admissions are numbered 1000 + n, so n = 8 opens PT1008 / IP1008. Each test uses
        ' its own n so that its requests stay apart from other tests' requests.
        Dim page = New PageClient().SignIn().OpenAdmission("PT" & (1000 + n), "IP" & (1000 + n))
        For Each code In codes
            ' P002 is always added with quantity 3 and every other code with 1, so a P002 line can
            ' be billed and cancelled in part.
            page.Add(code, If(code = "P002", 3, 1))
        Next
        Assert.True(page.PostBack("btSave").Runs("ShowSuccess();"))
        Return number
    End Function

    Private Shared Function Earlier(n As Integer, Optional user As String = "nurse1") As PageClient
        Return New PageClient().SignIn(user).OpenAdmission("PT" & (1000 + n), "IP" & (1000 + n)).PostBack("btnView")
    End Function

    Private Shared Sub Bill(number As String, code As String, billQty As Integer, cancelQty As Integer)
        Db.Execute("UPDATE ProcRequestLine SET BILL_QTY = @p2, CANCEL_QTY = @p3, BILL_DATE = datetime('now') WHERE REQ_NO = @p0 AND PD_CODE = @p1", number, code, billQty, cancelQty)
    End Sub

    <Fact>
    Public Sub ListsEarlierRequestsWithEachLinesStatus()
        Dim number = SavedRequest(8, "P001", "P005", "P002", "P003")
        ' P001 is billed 1 of 1, P002 is billed 1 and cancelled 1 of 3, P003 is only cancelled,
        ' and P005 is left alone. Together the four lines give the four statuses the loop below
        ' looks for.
        Bill(number, "P001", 1, 0)
        Bill(number, "P002", 1, 1)
        Bill(number, "P003", 0, 1)
        Dim page = Earlier(8)
        ' The request number must be the cell text directly before that row's hidden hidReqNo
        ' input.
        Assert.Matches(">\s*" & number & "\s*<input[^>]*hidReqNo", page.Html)
        Assert.Contains("Central Laboratory", page.Html)
        Assert.Contains("Dr. Asha Menon", page.Html)
        For Each status In {"Billed", "Pending", "Partially billed", "Cancelled"}
            Assert.Matches(">\s*" & status & "\s*</td>", page.Html)
        Next
        Assert.Contains("src=""../Img/Edit.png""", page.Html)
        ' The list of earlier requests renders no Save button.
        Assert.DoesNotContain("name=""btSave""", page.Html)
    End Sub

    <Fact>
    Public Sub OpensAnEarlierRequestAndSaveChangesItsEditedAndRemovedLines()
        Dim number = SavedRequest(9, "P001", "P005")
        Dim page = Earlier(9)
        page.ClickImage(page.RequestButton(number))
        Assert.Equal({"P001", "P005"}, page.GridCodes())
        page.ClickImage(page.RowButton("P001", "imgEdit"))
        ' After imgEdit the row sits in the entry row, so bare ids reach its footer fields.
        page("TxtQty") = "3"
        page("TxtAmount") = "750.00"
        page.ClickImage("imgAdd").ClickImage(page.RowButton("P005", "imgDelete"))
        Assert.Equal({"P001"}, page.GridCodes())
        ' Removing a saved line makes the first save register ReasonDialog() instead of saving.
        ' Only the second save, with hidreason filled in, succeeds.
        Assert.True(page.PostBack("btSave").Runs("ReasonDialog();"))
        page("hidreason") = "ordered twice"
        Assert.True(page.PostBack("btSave").Runs("ShowSuccess();"))
        Dim lines = Db.Query("SELECT PD_CODE, QTY, AMOUNT, CANCEL_QTY, IFNULL(CANCEL_REASON, '') FROM ProcRequestLine WHERE REQ_NO = @p0 ORDER BY ITEM_SLNO", number)
        ' The edited line keeps its new quantity and amount with nothing cancelled.
        Assert.Equal({"P001", "3", "750", "0", ""}, lines.Rows(0).ItemArray.Select(Function(v) CStr(v)))
        ' The removed line is not deleted: it stays with its whole quantity cancelled and the
        ' reason given.
        Assert.Equal({"P005", "1", "180", "1", "ordered twice"}, lines.Rows(1).ItemArray.Select(Function(v) CStr(v)))
        ' Saving an opened request changes it in place, so the patient still has exactly one
        ' ProcRequest row. COUNT comes back as a Long, hence 1L.
        Assert.Equal(1L, Db.Query("SELECT COUNT(*) FROM ProcRequest WHERE PT_NO = 'PT1009'").Rows(0)(0))
    End Sub

    <Fact>
    Public Sub SavedRowsShowDeleteOnlyToAUserWithTheCancelRight()
        Dim number = SavedRequest(13, "P001")
        For Each user In {"nurse1", "nurse2"}
            Dim page = Earlier(13, user)
            page.ClickImage(page.RequestButton(number))
            ' Only nurse1 gets the imgDelete button on the saved row.
            Assert.Equal(user = "nurse1", page.Html.Contains(page.RowButton("P001", "imgDelete")))
        Next
    End Sub

    <Fact>
    Public Sub BilledRequestOpensReadOnlyAndCancelledOrBackReturnToTheGrid()
        Dim billed = SavedRequest(14, "P001")
        Bill(billed, "P001", 1, 0)
        Dim cancelled = SavedRequest(14, "P005")
        Bill(cancelled, "P005", 0, 1)
        Dim page = Earlier(14)
        page.ClickImage(page.RequestButton(billed))
        ' A fully billed request opens with Save disabled, but its lines are still shown.
        Assert.Matches("name=""btSave""[^>]*disabled=""disabled""", page.Html)
        Assert.Equal({"P001"}, page.GridCodes())
        page = Earlier(14)
        Assert.Contains("src=""../Img/delete.png""", page.Html)
        ' Opening a fully cancelled request loads nothing. The page leaves the earlier list and
        ' shows the entry grid.
        page.ClickImage(page.RequestButton(cancelled))
        Assert.DoesNotContain("id=""tblPrevious""", page.Html)
        Assert.Contains("id=""tblProcdata""", page.Html)
        ' btnback is a submit button, so Submit posts its name and value instead of an event
        ' target.
        page = Earlier(14).Submit("btnback")
        Assert.DoesNotContain("id=""tblPrevious""", page.Html)
        Assert.Contains("name=""btnView""", page.Html)
    End Sub

    <Fact>
    Public Sub MicrobiologyAndPathologyLinesShowWhetherTheirRequestWasSent()
        ' This specimen request for P002 has no PR_SLNO yet. Saving the request must link it to
        ' the new P002 line, which the count below checks.
        Db.Execute("INSERT INTO SpecimenRequest (KIND, PT_NO, IP_NO, PD_CODE, DO_CODE) VALUES ('M', 'PT1011', 'IP1011', 'P002', 'D001')")
        Dim number = SavedRequest(11, "P002", "P003", "P005")
        Assert.Equal(1L, Db.Query("SELECT COUNT(*) FROM SpecimenRequest S JOIN ProcRequestLine L ON L.PR_SLNO = S.PR_SLNO WHERE L.REQ_NO = @p0 AND L.PD_CODE = 'P002'", number).Rows(0)(0))
        Dim page = Earlier(11)
        page.ClickImage(page.RequestButton(number))
        ' Row button names contain $, so they are escaped before going into the pattern.
        Assert.Matches("name=""" & Text.RegularExpressions.Regex.Escape(page.RowButton("P002", "imgMicroBioRequest")) & """[^>]*src=""../Img/PathologySend.png""", page.Html)
        ' P003 has no linked specimen request, so its button shows the pending image.
        Assert.Matches("name=""" & Text.RegularExpressions.Regex.Escape(page.RowButton("P003", "imgMicroBioRequest")) & """[^>]*src=""../Img/PathologyPending.png""", page.Html)
        ' P005 gets no specimen button at all; it is rendered hidden.
        Assert.Matches("name=""" & Text.RegularExpressions.Regex.Escape(page.RowButton("P005", "imgMicroBioRequest")) & """[^>]*display:none", page.Html)
    End Sub

    <Fact>
    Public Sub LeavingThePageDeletesTheRequestsNoSavedLineTook()
        ' Two rows are unlinked (PR_SLNO NULL) and one is linked to 999. Unloading must delete
        ' only the unlinked ones.
        Db.Execute("INSERT INTO SpecimenRequest (KIND, PT_NO, IP_NO, PD_CODE, DO_CODE, PR_SLNO) VALUES ('M', 'PT1010', 'IP1010', 'P002', 'D001', NULL), " &
                   "('H', 'PT1010', 'IP1010', 'P003', 'D001', NULL), ('M', 'PT1010', 'IP1010', 'P002', 'D001', 999)")
        ' Call is needed because a Visual Basic statement cannot begin with New.
        Call New PageClient().SignIn().OpenAdmission("PT1010", "IP1010").PostBack("btnUnload")
        Assert.Equal({"999"}, Db.Query("SELECT PR_SLNO FROM SpecimenRequest WHERE PT_NO = 'PT1010'").Rows.Cast(Of DataRow)().Select(Function(r) CStr(r(0))))
    End Sub
End Class
