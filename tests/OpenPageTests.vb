''' <summary>Job 1: opening the page for a patient, and its variants.</summary>
Public Class OpenPageTests
    <Fact>
    Public Sub OpensForAnAdmittedPatientWithBannerDoctorLabsAndTemplates()
        Dim page = New PageClient().SignIn().OpenAdmission("PT1001", "IP1001")
        ' The banner text is matched exactly, including the &nbsp; separators and the age format.
        Assert.Contains(">Test Patient 1&nbsp;,&nbsp;  <span>Female / 30Y 2M 5D</span>", page.Html)
        Assert.Contains("id=""divLbl_IpNo"" style=""font-weight: bold;"">IP1001<", page.Html)
        Assert.Contains(">01/12/2026 08:00:00 AM<", page.Html)
        Assert.Contains(">General Ward<", page.Html)
        Assert.Contains(">B-1<", page.Html)
        ' DoCode D001 is shown by name in the doctor field, with its code kept in HidDocCode.
        Assert.Equal("Dr. Asha Menon", page("txtDocName"))
        Assert.Equal("D001", page("HidDocCode"))
        Assert.Equal("LAB1", page("DdlLaboratories"))
        Assert.Contains("<option value=""T01"">Fever Panel</option>", page.Html)
        Assert.Empty(page.GridCodes())
        ' The earlier-request list is not rendered until btnView is posted.
        Assert.DoesNotContain("id=""RptItemDetails", page.Html)
    End Sub

    <Fact>
    Public Sub SendsAVisitorWhoHasNotSignedInToTheSignInPage()
        ' HttpClient follows the redirect, so Url is the sign-in page with the requested path
        ' carried, URL-encoded, in ReturnUrl.
        Dim page = New PageClient().OpenAdmission("PT1001", "IP1001")
        Assert.StartsWith(PageClient.BaseUrl & "/Login.aspx?ReturnUrl=%2fNS%2fProcedureRequest.aspx%3fPt_No%3dPT1001", page.Url)
        Assert.Contains("name=""UserCode""", page.Html)
    End Sub

    <Fact>
    Public Sub CasualtyVisitHidesTheAdmissionBanner()
        ' With no IpNo there is no admission banner, and EntryFrom=CD is kept in hdnEntryFrom as
        ' "CA".
        Dim page = New PageClient().SignIn().Open("Pt_No=PT0002&IpNo=&DoCode=D002&EntryFrom=CD&CDCnCode=CA01&VisitNo=V1")
        Assert.DoesNotContain("id=""Patinetoutcontainer""", page.Html)
        Assert.Equal("CA", page("hdnEntryFrom"))
        Assert.Equal("Dr. Ravi Kumar", page("txtDocName"))
    End Sub

    <Fact>
    Public Sub ErCallHidesTheToolbarAndTemplates()
        Dim page = New PageClient().SignIn().Open("Pt_No=PT0002&IpNo=&DoCode=D002&EntryFrom=ER&CallFrom=WE&VisitNo=V2")
        ' Runs only checks that the script text is in the answer; it does not run the script.
        Assert.True(page.Runs("$('#NsToolDiv').css('display','none');"))
        Assert.True(page.Runs("$('#btnProcedureTemplate').css('display', 'none');"))
        Assert.Equal("ER", page("hdnEntryFrom"))
    End Sub

    <Fact>
    Public Sub DischargeStatusesOpenInPddModeWithTheSelectDate()
        ' All four statuses open in PDD mode. The header check includes the markup's exact line
        ' break and indentation, so reformatting the page breaks it.
        For Each status In {"PDD", "DBP", "DBC", "PCO"}
            Dim page = New PageClient().SignIn().OpenAdmission("PT1001", "IP1001", "&IpcCurStatus=" & status)
            Assert.Equal("PDD", page("hidIpcCurStatus"))
            Assert.Contains("<th style='width: 10%!important; white-space: initial'>" & vbCrLf & "                                                <b>Select Date</b>", page.Html)
        Next
        ' Any other status leaves hidIpcCurStatus empty.
        Assert.Equal("", New PageClient().SignIn().OpenAdmission("PT1001", "IP1001", "&IpcCurStatus=ADM")("hidIpcCurStatus"))
    End Sub

    <Fact>
    Public Sub HidesRatesWhenTheModulesSettingSaysSo()
        Db.Execute("UPDATE ModuleSetting SET SHOW_RATE = 0 WHERE MODULE_CODE = 'CA'")
        ' The setting is shared by every test, so Finally puts it back even when an assertion
        ' fails.
        Try
            Dim page = New PageClient().SignIn().Open("Pt_No=PT0002&IpNo=&DoCode=D002&EntryFrom=CA&VisitNo=V3")
            Assert.Matches("id=""RptProcedReq_ctl\d+_tdtotal"" style=""[^""]*display:none", page.Html)
            ' The admission page does not use this module's setting, so its total cell stays
            ' visible.
            Assert.DoesNotMatch("id=""RptProcedReq_ctl\d+_tdtotal"" style=""[^""]*display:none", New PageClient().SignIn().OpenAdmission("PT1001", "IP1001").Html)
        Finally
            Db.Execute("UPDATE ModuleSetting SET SHOW_RATE = 1 WHERE MODULE_CODE = 'CA'")
        End Try
    End Sub
End Class
