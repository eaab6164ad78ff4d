''' <summary>Search past submissions, reopen them and save the authority's IDs.</summary>
Public Class SearchTests
    Public Sub New()
        TestData.Reset()
    End Sub

    ''' <summary>The search panel opened (the image button) and searched with the changes given.</summary>
    Private Shared Function Search(ParamArray changes() As String) As PageClient
        Dim page = PageClient.SignedIn().Open()
        ' An image button posts its click point as .x and .y fields, which is how the ibtnSearch
        ' postback is sent here with an empty event target.
        page.PostBack("", PageClient.Form("ibtnSearch.x", "1", "ibtnSearch.y", "1"))
        ' The changes are name/value pairs handed to PageClient.Form, so the search uses the
        ' panel's own values unless a pair overrides them.
        Return page.Click("btnSubSearch", PageClient.Form(changes))
    End Function

    ''' <summary>The search from a page where the TPA was picked first, so that its pick list is shown.</summary>
    Private Shared Function SearchAfterPickingTheTpa() As PageClient
        Dim page = PageClient.SignedIn().Open()
        ' Picking T1 first makes the page render the TPA's insurance company list, which a
        ' reopened submission then ticks.
        page.PostBack("btnfillgrid", PageClient.Form("hidTPACode", "T1"))
        page.PostBack("", PageClient.Form("ibtnSearch.x", "1", "ibtnSearch.y", "1"))
        Return page.Click("btnSubSearch")
    End Function

    <Fact>
    Public Sub ProductionSavesAreFoundReopenedAndGetTheirUniqueIds()
        ' Alpha alone kept in the insurance company list.
        TestData.GenerateTpa("chkprodu", "on", "dgEclaim$ctl02$chkSelect", Nothing, "hdnNscode", "I1")
        Dim page = Search()
        Assert.Empty(page.Messages())
        ' A search by reference number 1 with an empty to date finds the same row as the default
        ' search.
        Assert.Contains("name=""dgSubSearch$ctl01$lbSubNo"" value=""1""", Search("txtRefNo", "1", "txtSubTo", "").Html)
        Assert.Contains("name=""dgSubSearch$ctl01$lbSubNo"" value=""1""", page.Html)
        Assert.Equal("ReportFolder/claims.xml", page.Value("dgSubSearch$ctl01$hdnxmlfile"))
        Assert.Contains(">Care Tpa<", page.Html)
        ' btnsaveuno stores the text typed in the row's txtuniqid as Ins_Eclaimuniqueno of
        ' submission 1.
        page.PostBack("btnsaveuno", PageClient.Form("dgSubSearch$ctl01$txtuniqid", "DHA-77"))
        Assert.Equal({"Data saved"}, page.Messages())
        Assert.Equal("DHA-77", Db.Scalar("Select Ins_Eclaimuniqueno From Ins_Submission Where Inn_Subno = 1"))
        ' Reopened where the TPA's list is shown, the submission lists the bill it claimed, under
        ' its number and period, with Alpha alone ticked.
        page = SearchAfterPickingTheTpa().Click("dgSubSearch$ctl01$lbSubNo")
        Assert.Equal("1", page.Value("txtSubRefNo"))
        Assert.Equal("01/11/2026", page.Value("txtFrom"))
        Assert.Equal("I1", page.Value("hdnNscode"))
        Assert.Matches("<input type='checkbox'\s+id=chkProcedure2\s+style", page.Html)
        Assert.Equal({"IPC"}, page.Grid().Select(Function(row) row(0)))
        ' A reopened submission renders the from date field disabled.
        Assert.Matches("name=""txtFrom""[^>]*disabled=""disabled""", page.Html)
    End Sub

    <Fact>
    Public Sub ReopenedNetworkSubmissionsTickTheirOwnNetworks()
        ' Gold alone of the TPA's networks, then Direct alone of Beta's, each saved for production.
        TestData.ProcessTpaGold().Click("btnGenerate", PageClient.Form("chkprodu", "on", "txtFile", "gold"))
        Dim page = PageClient.SignedIn().Open()
        page.PostBack("rdobtnExclude", PageClient.Form("a", "rdobtnExclude"))
        page.PostBack("chkNetwork", PageClient.Form("chkNetwork", "on", "HidInsCode", "I2"))
        page.Click("btnProcess", PageClient.Form("hdnNscode", "P3", "hdn_count", "1", "hdn_concat", "||P3#Direct#INS002", "txtFrom", "01/11/2026", "txtTo", "30/11/2026"))
        page.Click("btnGenerate", PageClient.Form("chkprodu", "on", "txtFile", "direct"))
        ' Each reopened page must tick only chkProcedure1: the first row reopened after picking
        ' the TPA, and the second row reopened from a plain search.
        For Each reopened In {SearchAfterPickingTheTpa().Click("dgSubSearch$ctl01$lbSubNo"), Search().Click("dgSubSearch$ctl02$lbSubNo")}
            Assert.Matches("checked='checked'\s+id=chkProcedure1\s", reopened.Html)
            Assert.Matches("<input type='checkbox'\s+id=chkProcedure2\s+style", reopened.Html)
        Next
    End Sub

    <Fact>
    Public Sub AReopenedSubmissionWritesItsErrorsToAFile()
        TestData.GenerateTpa("chkprodu", "on")
        ' The member ID is removed after generation, so reopening checks the bills again and the
        ' IPC bill fails.
        Db.Execute("Update Patinsurance Set Inc_Memberid = Null, Ins_Policyno = Null Where Ins_Slno = 'INS1'")
        Dim page = Search("txtRefNo", "1").Click("dgSubSearch$ctl01$lbSubNo")
        ' The error file name is built from Doc and the submission period. The file is then
        ' fetched back from ReportFolder.
        Assert.Equal("Doc01-11-2026-30-11-2026-.txt", page.Value("hidErrorpath"))
        Assert.Contains("MemberID not found for IPC-R-DM00-5001", page.Fetch("/Insurance/ReportFolder/" & page.Value("hidErrorpath")).Content.ReadAsStringAsync().Result)
        Assert.Equal({"I", "G"}, page.Grid().Select(Function(row) row(8)))
    End Sub

    <Fact>
    Public Sub ClaimEditRunsAreFoundAndReopened()
        ' A run the service refused keeps its file on the FTP server.
        TestData.GenerateTpa("ChkCeed", "on")
        ' Setting sub to rdobtnceed switches the search to claim edit runs, which are listed in
        ' dgCeedSearch.
        Dim page = Search("sub", "rdobtnceed")
        Assert.Empty(page.Messages())
        Assert.Contains("name=""dgCeedSearch$ctl01$btnCeedSubNo"" value=""1""", page.Html)
        ' The link opens the kept file, which nginx serves from the FTP server's folder.
        Dim link = Regex.Match(page.Html, "href=""(/Docs/EclaimSubDocs/CEED_claims_[^""]*\.txt)""")
        Assert.Equal(HttpStatusCode.OK, page.Fetch(link.Groups(1).Value).StatusCode)
        page.Click("dgCeedSearch$ctl01$btnCeedSubNo")
        Assert.Equal("01/11/2026", page.Value("txtFrom"))
        Assert.Equal("T1", page.Value("hidTPACode"))
        Assert.Equal({"IPC", "OPC"}, page.Grid().Select(Function(row) row(0)))
        ' Reopened again with Top up ticked: the run's own options and companies, once.
        Dim companies = page.Value("hdn_concat")
        ' A ticked ChkTop is not applied on reopening: it comes back unset, and hdn_concat is
        ' unchanged.
        page.Click("dgCeedSearch$ctl01$btnCeedSubNo", PageClient.Form("ChkTop", "on"))
        Assert.Equal(companies, page.Value("hdn_concat"))
        Assert.Null(page.Value("ChkTop"))
    End Sub

    <Fact>
    Public Sub AClaimEditRunOverANetworkIsReopenedWithItsBills()
        ' This is a claim edit run made over network P1 alone.
        TestData.ProcessTpaGold().Click("btnGenerate", PageClient.Form("ChkCeed", "on", "txtFile", "gold"))
        Dim page = Search("sub", "rdobtnceed").Click("dgCeedSearch$ctl01$btnCeedSubNo")
        Assert.Equal("P1", page.Value("hdnNscode"))
        Assert.Equal({"IPC"}, page.Grid().Select(Function(row) row(0)))
    End Sub

    <Theory>
    <InlineData("txtSubFrom", "", "Enter from date ")>
    <InlineData("txtSubFrom", "32/01/2026", "Invalid from date")>
    <InlineData("txtSubTo", "01/01/2020", "From date cannot be greater than to date")>
    <InlineData("txtSubTo", "", "Enter to date ")>
    Public Sub SearchSaysWhatIsWrongWithTheDates(field As String, value As String, message As String)
        ' The dates are checked through the claim edit search, and each case must give its single
        ' message.
        Assert.Equal({message}, Search("sub", "rdobtnceed", field, value).Messages())
    End Sub

    <Fact>
    Public Sub SearchSaysWhenNothingIsFound()
        Assert.Equal({"No data found.. "}, Search().Messages())
        ' The two searches word the empty result differently, with an upper-case and a lower-case
        ' first letter.
        Assert.Equal({"no data found.. "}, Search("sub", "rdobtnceed").Messages())
    End Sub

    <Fact>
    Public Sub TheTpaFilterIsSwitchedAndCleared()
        Dim page = PageClient.SignedIn().Open()
        page.PostBack("", PageClient.Form("ibtnSearch.x", "1", "ibtnSearch.y", "1"))
        Assert.Contains("id=""trSubTpa""", page.Html)
        ' rbtnSubExclude hides the search panel's TPA row. btnsubclear then restores the TPA code,
        ' the from date and the radio to their first state.
        page.PostBack("rbtnSubExclude", PageClient.Form("b", "rbtnSubExclude", "Hidsubtpacode", "T1"))
        Assert.DoesNotContain("id=""trSubTpa""", page.Html)
        page.Click("btnsubclear", PageClient.Form("txtSubFrom", "01/01/2020"))
        Assert.Equal("", page.Value("Hidsubtpacode"))
        Assert.Equal(Date.Today.ToString("dd/MM/yyyy", Globalization.CultureInfo.InvariantCulture), page.Value("txtSubFrom"))
        Assert.Equal("rbtnSubInclude", page.Value("b"))
        Assert.Contains("id=""trSubTpa""", page.Html)
    End Sub
End Class
