''' <summary>Job 8: saving the request, its checks, the casualty and ER variants, and the duplicate alert.</summary>
Public Class SaveTests
    <Fact>
    Public Sub SavesTheRequestAndItsLinesUnderTheNextNumber()
        ' The number is read before saving so the queries below can find the row this save
        ' creates, assuming it takes the next request number.
        Dim number = Db.NextRequestNo()
        Dim page = New PageClient().SignIn().OpenAdmission("PT1006", "IP1006").Add("P001", 2).Add("P005").PostBack("btSave")
        Assert.True(page.Runs("ShowSuccess();"))
        ' After a successful save the procedure grid is expected to be cleared.
        Assert.Empty(page.GridCodes())
        Dim request = Db.Query("SELECT PT_NO, IP_NO, DO_CODE, LAB_CODE, OU_CODE, USER_CODE FROM ProcRequest WHERE REQ_NO = @p0", number).Rows(0)
        Assert.Equal({"PT1006", "IP1006", "D001", "LAB1", "NS01", "nurse1"}, request.ItemArray.Select(Function(v) CStr(v)))
        ' ORDER BY ITEM_SLNO keeps the lines in the order they were added, so row 0 is P001 and
        ' row 1 is P005.
        Dim lines = Db.Query("SELECT PD_CODE, QTY, AMOUNT, PPC_CODE, PICKUP_BY, strftime('%Y-%m-%d %H:%M', PICKUP_DATE) FROM ProcRequestLine WHERE REQ_NO = @p0 ORDER BY ITEM_SLNO", number)
        ' Invariant culture keeps the quantity and amount text independent of the machine's
        ' locale, and strftime trims the pickup date to minutes.
        Assert.Equal({"P001", "2", "500", "C002", "N", "2026-12-16 10:30"}, lines.Rows(0).ItemArray.Select(Function(v) Convert.ToString(v, Globalization.CultureInfo.InvariantCulture)))
        Assert.Equal("P005", lines.Rows(1)("PD_CODE"))
    End Sub

    <Fact>
    Public Sub SaveRefusesARequestWithoutDoctorLabRowsOrARowsPickupDate()
        Dim page = New PageClient().SignIn().OpenAdmission("PT1012", "IP1012")
        ' An empty grid is the first check, before the doctor, outlet and date checks.
        Assert.True(page.PostBack("btSave").Runs("ShowError('Warning','Please Add a Procedure');"))
        page.Add("P001")
        page("HidDocCode") = ""
        Assert.True(page.PostBack("btSave").Runs("ShowError('Warning','Please Select A Doctor');"))
        page("HidDocCode") = "D001"
        ' The value "0" is treated as no laboratory selected.
        page("DdlLaboratories") = "0"
        Assert.True(page.PostBack("btSave").Runs("ShowError('Warning','Please Select An Outlet');"))
        page("DdlLaboratories") = "LAB1"
        page("hidTempCode") = "T01"
        ' These steps insert template T01's procedures, which have no pickup date, so the save
        ' fails on the date check.
        page.Submit("btndummy").Submit("hidInserttemplate").PostBack("btSave")
        Assert.True(page.Runs("ShowError('Warning','Procedure date cannot be blank for procedure Complete Blood Count(CBC) ');"))
        ' SQLite returns COUNT as a Long, hence 0L; no refused attempt left a request behind.
        Assert.Equal(0L, Db.Query("SELECT COUNT(*) FROM ProcRequest WHERE PT_NO = 'PT1012'").Rows(0)(0))
    End Sub

    <Fact>
    Public Sub SavesACasualtyRequestForTheVisitWithTheCountersOutlet()
        ' With an empty IpNo, entry from CD with counter CA01 should save outlet CAS1.
        Call New PageClient().SignIn().Open("Pt_No=PT0002&IpNo=&DoCode=D002&EntryFrom=CD&CDCnCode=CA01&VisitNo=V100").Add("P005").PostBack("btSave")
        ' IFNULL turns a null IP_NO into an empty string so it can match "".
        Dim request = Db.Query("SELECT IFNULL(IP_NO, ''), OU_CODE, DO_CODE FROM ProcRequest WHERE VISIT_NO = 'V100'").Rows(0)
        Assert.Equal({"", "CAS1", "D002"}, request.ItemArray.Select(Function(v) CStr(v)))
    End Sub

    <Fact>
    Public Sub SavesAnErRequestForTheVisitWithTheErOutlet()
        Call New PageClient().SignIn().Open("Pt_No=PT0002&IpNo=&DoCode=D002&EntryFrom=ER&CallFrom=WE&VisitNo=V200").Add("P005").PostBack("btSave")
        Assert.Equal("ER01", Db.Query("SELECT OU_CODE FROM ProcRequest WHERE VISIT_NO = 'V200'").Rows(0)(0))
    End Sub

    <Fact>
    Public Sub DuplicateAlertListsProceduresBilledTodayAndContinueSaves()
        Call New PageClient().SignIn().OpenAdmission("PT1007", "IP1007").Add("P001").PostBack("btSave")
        ' Marking the first request's lines as billed now makes P001 a same-day duplicate.
        Db.Execute("UPDATE ProcRequestLine SET BILL_QTY = QTY, BILL_DATE = datetime('now', 'localtime') WHERE REQ_NO IN (SELECT REQ_NO FROM ProcRequest WHERE PT_NO = 'PT1007')")
        Dim page = New PageClient().SignIn().OpenAdmission("PT1007", "IP1007", "&DuplicateAlert=Y").Add("P001").PostBack("btSave")
        Assert.True(page.Runs("DuplicateShow();"))
        Assert.Matches("id=""DuplicateMsgContianer"">.*1\. Complete Blood Count", page.Html)
        ' The alert holds the save, so only the first request exists.
        Assert.Equal(1L, Db.Query("SELECT COUNT(*) FROM ProcRequest WHERE PT_NO = 'PT1007'").Rows(0)(0))
        ' Continuing after the alert completes the second save.
        Assert.True(page.PostBack("btnContinueSave").Runs("ShowSuccess();"))
        Assert.Equal(2L, Db.Query("SELECT COUNT(*) FROM ProcRequest WHERE PT_NO = 'PT1007'").Rows(0)(0))
    End Sub
End Class
