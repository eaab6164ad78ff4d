<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Each test opens the page through PageClient and checks the rendered fields and messages. The
''' assembly attribute above runs the test classes one after another, so tests that write through Db
''' do not overlap.
''' </summary>
Public Class PageLoadTests
    <Fact>
    Public Sub FirstLoadShowsTodayAndTheHospitalSettings()
        Dim page = PageClient.SignedIn().Open()
        ' Dates are compared as dd/MM/yyyy text built with the invariant culture, so the check
        ' does not depend on the machine's regional settings.
        Dim today = Date.Today.ToString("dd/MM/yyyy", Globalization.CultureInfo.InvariantCulture)
        Assert.Equal(today, page.Value("txtFrom"))
        Assert.Equal(today, page.Value("txtTo"))
        Assert.Equal("0.00", page.Value("hdnDecimal"))
        Assert.Equal("N", page.Value("hdnhosMulti"))
        Assert.Equal("Y", page.Value("hidSplit"))
        ' The startup script must call the date picker setup before the row check. The match is on
        ' the exact joined text, so any change to order or spacing fails it.
        Assert.Contains("DatePickerDesign();GetCheckedRows();", page.Html)
        Assert.Empty(page.Messages())
    End Sub

    <Fact>
    Public Sub WithoutSessionTheUserIsSentToSignIn()
        ' A PageClient made without SignedIn carries no session, so the page redirects to sign-in.
        ' Only the start of the redirect address is checked.
        Dim page = New PageClient().Open()
        Assert.StartsWith("/SignIn.aspx?ReturnUrl=", page.LastUrl)
    End Sub

    <Fact>
    Public Sub UserWithoutRightsIsDenied()
        ' A group without a rights row, and one whose row grants nothing: no form to process with.
        Db.Execute("Insert Into Grouprights (Grp_Id, Cmodule, Nsubmenu_Id) Values ('ZGRP', 'INS', '12') On Conflict Do Nothing")
        For Each group In {"NORIGHTS", "ZGRP"}
            ' Both groups must get the same denial: one message, and neither the date picker
            ' script nor the Process button in the output.
            Dim page = PageClient.SignedIn("NURSE", group).Open("?Module=INS&Nsubmenuid=12")
            Assert.Equal({"Permission denied..."}, page.Messages())
            Assert.DoesNotContain("DatePickerDesign", page.Html)
            Assert.DoesNotContain("btnProcess", page.Html)
        Next
    End Sub

    <Fact>
    Public Sub ClinicalModeSkipsTheRightsCheckWhenTheClinicalUserKeyIsSet()
        ' The group is the same as in the denied case above. DModule=CLINICAL with a UserCode
        ' still opens the page with no message and with the settings loaded.
        Dim page = PageClient.SignedIn("NURSE", "NORIGHTS").Open("?DModule=CLINICAL&UserCode=U2")
        Assert.Empty(page.Messages())
        Assert.Equal("0.00", page.Value("hdnDecimal"))
    End Sub

    <Fact>
    Public Sub UserWithRightsRowOpensThePage()
        ' Nadd = 1 gives this group a rights row that grants something, unlike ZGRP above, whose
        ' row sets no rights column.
        Db.Execute("Insert Into Grouprights (Grp_Id, Cmodule, Nsubmenu_Id, Nadd) Values ('TGRP', 'INS', '12', 1) On Conflict Do Nothing")
        Dim page = PageClient.SignedIn("NURSE", "TGRP").Open("?Module=INS&Nsubmenuid=12")
        Assert.Empty(page.Messages())
        Assert.Equal("0.00", page.Value("hdnDecimal"))
    End Sub
End Class

Public Class ResetTests
    <Fact>
    Public Sub ClearReloadsThePageInItsFirstState()
        Dim page = PageClient.SignedIn().Open()
        ' btnCancel is posted with a changed from date. The page must redirect to its bare path
        ' and show today again, which shows the change was dropped.
        page.PostBack("btnCancel", New Dictionary(Of String, String) From {{"txtFrom", "01/01/2020"}})
        Assert.Equal(PageClient.PagePath, page.LastUrl)
        Assert.Equal(Date.Today.ToString("dd/MM/yyyy", Globalization.CultureInfo.InvariantCulture), page.Value("txtFrom"))
    End Sub

    <Fact>
    Public Sub BackOfTheSearchPanelReloadsThePage()
        Dim page = PageClient.SignedIn().Open("?Module=INS")
        ' Unlike btnCancel, the search panel's back button keeps the query string of the first
        ' open in its redirect.
        page.Click("btnSubClose", New Dictionary(Of String, String) From {{"txtTo", "01/01/2020"}})
        Assert.Equal(PageClient.PagePath & "?Module=INS", page.LastUrl)
        Assert.Equal(Date.Today.ToString("dd/MM/yyyy", Globalization.CultureInfo.InvariantCulture), page.Value("txtTo"))
    End Sub

    <Fact>
    Public Sub CloseAsksTheHostingDialogToClose()
        Dim page = PageClient.SignedIn().Open()
        page.Click("btninvclose")
        ' Close only emits a script that closes the parent window's dialog; the test checks the
        ' exact script text.
        Assert.Contains("window.parent.$('#CallingPageDiv').dialog('close');", page.Html)
    End Sub
End Class
