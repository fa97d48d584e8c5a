''' <summary>Job 2 and the page script in a real browser: search, pick, add, template, reset and save.</summary>
Public Class PageScriptTests
    Private Shared Function OpenInBrowser(n As Integer) As Browser
        Dim browser As New Browser()
        ' The page goes through ReturnUrl, escaped, so signing in lands the browser on the page
        ' for admission 1000 + n.
        browser.Navigate(PageClient.BaseUrl & "/Login.aspx?UserCode=nurse1&UserName=Nurse&HoCode=HO1&OutletCode=NS01&ReturnUrl=" &
            Uri.EscapeDataString("/NS/ProcedureRequest.aspx?Pt_No=PT" & (1000 + n) & "&IpNo=IP" & (1000 + n) & "&DoCode=D001"))
        Try
            ' __errors collects the page's script errors, so an empty join means none. On failure
            ' the browser is disposed here because the caller's Using has not started yet.
            Assert.Equal("", browser.Evaluate("__errors.join('|')"))
        Catch
            browser.Dispose()
            Throw
        End Try
        Return browser
    End Function

    <Fact>
    Public Sub SearchFindsTheChosenLabsProceduresByNameOrAliasAndFavourites()
        ' Search is case-insensitive and matches name or alias. BLOOD returns P002 before P001.
        Assert.Equal({"P002", "P001"}, PageClient.Search("oucode=LAB1&searchval=BLOOD").Select(Function(p) CStr(p("code"))))
        Assert.Equal({"P005"}, PageClient.Search("oucode=LAB1&searchval=creat").Select(Function(p) CStr(p("code"))))
        ' CXR belongs only to LAB2, so it is not found in LAB1.
        Assert.Empty(PageClient.Search("oucode=LAB1&searchval=CXR"))
        Dim xray = PageClient.Search("oucode=LAB2&searchval=CXR").Single()
        ' The X-ray has no container, so the container comes back empty.
        Assert.Equal({"P004", "Chest X-Ray", "R", "N", "400", ""}, {"code", "name", "type", "reportType", "rate", "container"}.Select(Function(k) CStr(xray(k))))
        ' Favourites come back in no fixed order, so they are sorted before comparing.
        Assert.Equal({"P001", "P005"}, PageClient.Search("oucode=LAB1&searchval=&favChkd=true&DoCode=D001").Select(Function(p) CStr(p("code"))).OrderBy(Function(c) c))
    End Sub

    <Fact>
    Public Sub TypingListsMatchesAndAPickedProcedureIsAddedAndSaved()
        Dim number = Db.NextRequestNo()
        Using browser = OpenInBrowser(15)
            browser.Run("Foot('TxtProcedurelist').val('blood').autocomplete('search', 'blood')")
            ' WaitFor polls until the autocomplete menu shows both matches.
            browser.WaitFor("$('.ui-menu-item:visible').length == 2")
            Assert.Equal("P002 - Blood Culture(BCUL)|P001 - Complete Blood Count(CBC)", browser.Evaluate("$('.ui-menu-item').map(function () { return $(this).text(); }).get().join('|')"))
            ' eq(1) picks the second item, which is P001.
            browser.Run("$('.ui-menu-item-wrapper').eq(1).click()")
            Assert.Equal("Complete Blood Count(CBC)|P001|L|C002|Purple|N|1|250.00", browser.Evaluate(
                "$.map(['TxtProcedurelist', 'hidFootprocedureCode', 'hidProcedureType', 'hidFootContainerCode', 'hidFootContainerColor', 'txtFootpickupBy', 'TxtFootQty', 'TxtAmount'], function (id) { return Foot(id).val(); }).join('|')"))
            ' The input event recalculates the amount, 2 × 250 = 500.00. The date picker then
            ' opens on the current month.
            browser.Run("Foot('TxtQty').val('2').trigger('input'); Foot('TxtProcTime').val('10:30').change(); Foot('TxtPrcDate').datepicker('show')")
            browser.Run("$('.ui-datepicker-calendar a').filter(function () { return $(this).text() == '20'; }).click()")
            ' Day 20 of the current month, combined with the time typed above.
            Dim pickup = "20/" & Date.Today.ToString("MM/yyyy") & " 10:30"
            Assert.Equal(pickup & "|" & pickup & "|500.00", browser.Evaluate("Foot('TxtPrcDate').val() + '|' + Foot('TxtFootPrcDate').val() + '|' + Foot('TxtAmount').val()"))
            browser.Run("Foot('imgAdd').click()")
            ' The add is a partial postback, so the test also waits until the autocomplete is
            ' attached again before typing into it.
            browser.WaitFor("$('[id*=_hidProcedureCode]').length == 1 && Foot('TxtProcedurelist').autocomplete('instance')")
            Assert.Equal("500.00", browser.Evaluate("$.trim(Foot('tdtotal').text())"))
            ' A second procedure through the partial postback that the first add left: its time is posted too.
            browser.Run("Foot('TxtProcedurelist').val('creat').autocomplete('search', 'creat')")
            browser.WaitFor("$('.ui-menu-item:visible').length == 1")
            ' The time is typed as 900 and is stored as 09:00.
            browser.Run("$('.ui-menu-item-wrapper:visible').click(); Foot('TxtProcTime').val('900').change(); Foot('TxtPrcDate').datepicker('show')")
            browser.Run("$('.ui-datepicker-calendar a').filter(function () { return $(this).text() == '21'; }).click(); Foot('imgAdd').click()")
            browser.WaitFor("$('[id*=_hidProcedureCode]').length == 2")
            ' 500 + 180 gives 680.00.
            Assert.Equal("680.00", browser.Evaluate("$.trim(Foot('tdtotal').text())"))
            browser.Run("$('#btSave').click()")
            browser.WaitFor("$('#divSaveMessage').is(':visible')")
            Assert.Equal("", browser.Evaluate("__errors.join('|')"))
        End Using
        ' strftime formats PICKUP_DATE as the page shows it (dd/MM/yyyy HH:mm), so the saved date
        ' can be compared as text.
        Dim lines = Db.Query("SELECT L.PD_CODE, L.QTY, L.AMOUNT, strftime('%d/%m/%Y %H:%M', L.PICKUP_DATE) FROM ProcRequestLine L WHERE L.REQ_NO = @p0 ORDER BY L.PD_CODE", number).Rows
        Assert.Equal({"P001", "2", "500", "20/" & Date.Today.ToString("MM/yyyy") & " 10:30"}, lines(0).ItemArray.Select(Function(v) CStr(v)))
        Assert.Equal({"P005", "1", "180", "21/" & Date.Today.ToString("MM/yyyy") & " 09:00"}, lines(1).ItemArray.Select(Function(v) CStr(v)))
    End Sub

    <Fact>
    Public Sub PickingATemplateInsertsItAndChangingTheLabResetsTheGrid()
        Using browser = OpenInBrowser(16)
            browser.Run("$('#btnProcedureTemplate').click()")
            Assert.Equal(True, browser.Evaluate("$('#divTemplate').is(':visible')"))
            ' Choosing a template in the dialog inserts its procedures through the page script.
            browser.Run("$('#DdlCommnProc').val('T01').change()")
            browser.WaitFor("$('[id*=_hidProcedureCode]').length == 2")
            Assert.Equal("610.00", browser.Evaluate("$.trim(Foot('tdtotal').text())"))
            ' Changing the lab empties the grid.
            browser.Run("$('#DdlLaboratories').val('LAB2').change()")
            browser.WaitFor("$('[id*=_hidProcedureCode]').length == 0")
            Assert.Equal("", browser.Evaluate("__errors.join('|')"))
        End Using
    End Sub
End Class
