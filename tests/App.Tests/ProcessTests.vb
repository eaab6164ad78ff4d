''' <summary>Process and the pick lists it rests on, on the tests' own bills.</summary>
Public Class ProcessTests
    Public Sub New()
        TestData.Reset()
    End Sub

    <Fact>
    Public Sub ProcessListsTheTpasBillsOfEveryModuleWithTotals()
        ' ProcessTpa picks TPA T1 through btnfillgrid and presses Process for the test month. With
        ' no changes, it lists the bills of each module that the default run covers.
        Dim page = TestData.ProcessTpa()
        Assert.Empty(page.Messages())
        Dim grid = page.Grid()
        ' The columns are module, bill number, date, patient number, name, gross, patient share,
        ' credit and status. Credit is gross minus patient share, for example 1000.00 - 100.00 =
        ' 900.00.
        Assert.Equal({"IPC", "5001", "05/11/2026", "PT001", "John Smith", "1000.00", "100.00", "900.00", "G"}, grid(0))
        Assert.Equal({"OPC", "6001", "10/11/2026", "PT002", "Mary Jones", "300.00", "30.00", "270.00", "G"}, grid(1))
        Assert.Equal(2, grid.Count)
        ' The totals sum the rows: 1000.00 + 300.00 = 1300.00 gross and 900.00 + 270.00 = 1170.00
        ' credit, over 2 bills.
        Assert.Equal("2", page.Text("lblTBills"))
        Assert.Equal("1300.00", page.Text("lblTLSAmt"))
        Assert.Equal("1170.00", page.Text("lblTRAmt"))
        ' Generate is offered here, and the failing-bills test below shows it withheld. The
        ' reference number, sender and receiver are filled on the same run.
        Assert.Contains("id=""btnGenerate""", page.Html)
        Assert.Equal("1", page.Value("txtSubRefNo"))
        Assert.Equal("MF1000", page.Value("hidSender"))
        Assert.Equal("TPA001", page.Value("hidReceiver"))
        Assert.Empty(page.ErrorTable())
    End Sub

    <Fact>
    Public Sub PharmacyOnlyListsThePharmacyBills()
        ' chkPharmOnly narrows the same run to the PBL module, which the default run does not
        ' list.
        Dim grid = TestData.ProcessTpa("chkPharmOnly", "on").Grid()
        Assert.Equal({"PBL", "7001", "12/11/2026", "PT001", "John Smith", "200.00", "20.00", "180.00", "G"}, Assert.Single(grid))
    End Sub

    <Fact>
    Public Sub InsuranceCompanyModeListsItsDirectBills()
        Dim page = PageClient.SignedIn().Open()
        ' The rdobtnExclude postback, with radio group a set to itself, switches the page to
        ' insurance company mode and swaps the trTpa row for trInsurance.
        page.PostBack("rdobtnExclude", PageClient.Form("a", "rdobtnExclude"))
        Assert.Contains("id=""trInsurance""", page.Html)
        Assert.DoesNotContain("id=""trTpa""", page.Html)
        page.Click("btnProcess", PageClient.Form("HidInsCode", "I2", "txtFrom", "01/11/2026", "txtTo", "30/11/2026"))
        ' In this mode the company code travels in HidInsCode, and receiver and payer both become
        ' that company's code.
        Assert.Equal({"OPR", "BIL"}, page.Grid().Select(Function(row) row(0)))
        Assert.Equal("INS002", page.Value("hidReceiver"))
        Assert.Equal("INS002", page.Value("hidPayer"))
    End Sub

    <Fact>
    Public Sub NetworksOfTheInsuranceCompanyArePickedAndProcessed()
        Dim page = PageClient.SignedIn().Open()
        page.PostBack("rdobtnExclude", PageClient.Form("a", "rdobtnExclude"))
        ' Ticking chkNetwork with company I2 fills hdnNscode with its network codes in the order
        ' the page lists them.
        page.PostBack("chkNetwork", PageClient.Form("chkNetwork", "on", "HidInsCode", "I2"))
        Assert.Equal("P3,P2", page.Value("hdnNscode"))
        Assert.Contains("data-Nscode=""P3""", page.Html)
        ' Picked again with Direct kept, the list ticks Direct alone.
        page.PostBack("btnfillgrid", PageClient.Form("hdnNscode", "P3"))
        ' chkProcedure1 stays ticked and chkProcedure2 unticked, so only the first listed network,
        ' P3, is kept.
        Assert.Matches("checked='checked'\s+id=chkProcedure1 ", page.Html)
        Assert.Matches("<input type='checkbox'\s+id=chkProcedure2\s+style", page.Html)
        ' Only the network Direct stays ticked: the bills of the Silver network are left out.
        page.Click("btnProcess", PageClient.Form("hdnNscode", "P3", "hdn_count", "1", "hdn_concat", "||P3#Direct#INS002", "txtFrom", "01/11/2026", "txtTo", "30/11/2026"))
        Assert.Equal({"OPR", "BIL"}, page.Grid().Select(Function(row) row(0)))
    End Sub

    <Fact>
    Public Sub NetworksOfTheTpaArePicked()
        Dim page = PageClient.SignedIn().Open()
        ' Picking the TPA lists its insurance companies, with hdnNscode holding their codes and
        ' hdn_count their number.
        page.PostBack("btnfillgrid", PageClient.Form("hidTPACode", "T1"))
        Assert.Equal("I1,I2", page.Value("hdnNscode"))
        Assert.Equal("2", page.Value("hdn_count"))
        Assert.Contains("data-incname=""Alpha Insurance""", page.Html)
        ' Once networks are ticked, hdnNscode switches to the network codes while hdn_Incode keeps
        ' the company codes.
        page.PostBack("chkNetwork", PageClient.Form("chkNetwork", "on"))
        Assert.Equal("P1,P2", page.Value("hdnNscode"))
        Assert.Equal("I1,I2", page.Value("hdn_Incode"))
        page.PostBack("btnfillgrid")
        Assert.Contains("data-Nscode=""P1"" data-incname=""Gold""", page.Html)
        ' Processing network P1 alone leaves only the IPC bill of the two that the default run
        ' lists.
        page.Click("btnProcess", PageClient.Form("hdnNscode", "P1", "hdn_count", "1", "hdn_concat", "||P1#Gold#INS001", "txtFrom", "01/11/2026", "txtTo", "30/11/2026"))
        Assert.Equal({"IPC"}, page.Grid().Select(Function(row) row(0)))
    End Sub

    <Fact>
    Public Sub PageMethodsGiveThePickLists()
        Dim page = PageClient.SignedIn()
        ' The page methods return the pick-list markup inside JSON text, so the quotes come back
        ' escaped. I2's networks include P3 but not P1, and an unknown TPA code gives an empty
        ' string.
        Dim insurers = page.PageMethod("LoadInsurance", "{""sTPACODE"":""T1""}")
        Assert.Contains("data-Nscode=\""I1\"" data-incname=\""Alpha Insurance\""", insurers)
        Assert.Contains("data-Nscode=\""I2\""", insurers)
        Dim networks = page.PageMethod("LoadInsNetwork", "{""sINSCODE"":""I2""}")
        Assert.Contains("data-Nscode=\""P3\""", networks)
        Assert.DoesNotContain("data-Nscode=\""P1\""", networks)
        Assert.Equal("{""d"":""""}", page.PageMethod("LoadInsurance", "{""sTPACODE"":""NONE""}"))
    End Sub

    <Fact>
    Public Sub PickListsSayWhatIsMissing()
        ' T2 has no insurance companies, so each pick list reports what is missing instead of
        ' listing anything.
        Db.Execute("Insert Into Tpamaster Values ('T2', 'Empty Tpa', Null)")
        Dim page = PageClient.SignedIn().Open()
        page.PostBack("btnfillgrid", PageClient.Form("hidTPACode", "T2"))
        Assert.Equal({"No insurance company found"}, page.Messages())
        page.PostBack("chkNetwork", PageClient.Form("chkNetwork", "on", "hidTPACode", "T2"))
        Assert.Equal({"Set policy against tpA"}, page.Messages())
        ' A company with no policy set gives its own message when its networks are asked for.
        Db.Execute("Insert Into Insurancemaster Values ('I3', 'Gamma', Null, Null, Null)")
        page = PageClient.SignedIn().Open()
        page.PostBack("rdobtnExclude", PageClient.Form("a", "rdobtnExclude"))
        page.PostBack("chkNetwork", PageClient.Form("chkNetwork", "on", "HidInsCode", "I3"))
        Assert.Equal({"Set policy against insurance company"}, page.Messages())
    End Sub

    <Fact>
    Public Sub TopUpListsTheBillsWhoseCoPayIsClaimedFromASecondInsurance()
        ' The update has no Where, so every Disbillmast row is set to claim S with 100 credited to
        ' INS4. ChkTop then lists the one IPC bill.
        Db.Execute("Insert Into Patinsurance Values ('INS4', 'PT001', 'T1', 'I2', 'P2', 'POL4', 'MEM4', 'SC1')")
        Db.Execute("Update Disbillmast Set Dmc_Copayded_Insslno = 'INS4', Dmn_Copayded_Credit = 100, Dmc_Claim = 'S'")
        ' In top-up mode the page shows the patient share as the credit, and the reverse.
        Assert.Equal({"IPC", "5001", "05/11/2026", "PT001", "John Smith", "1000.00", "900.00", "100.00", "G"}, Assert.Single(TestData.ProcessTpa("ChkTop", "on").Grid()))
    End Sub

    <Theory>
    <InlineData("hidTPACode", "", "Select any TPA..")>
    <InlineData("txtFrom", "", "Enter from date")>
    <InlineData("txtTo", "31/02/2026", "Invalid to date")>
    <InlineData("txtTo", "01/10/2026", "From date cannot be greater than to date")>
    <InlineData("txtTo", "04/11/2026", "No invoice found.. ")>
    Public Sub ProcessSaysWhatIsWrongWithTheSelection(field As String, value As String, message As String)
        ' Each case changes one field of the default Process run. The page must show exactly that
        ' one message and an empty grid.
        Dim page = TestData.ProcessTpa(field, value)
        Assert.Equal({message}, page.Messages())
        Assert.Empty(page.Grid())
    End Sub

    <Fact>
    Public Sub ProcessAsksForAnInsuranceCompanyOrNetwork()
        Dim page = PageClient.SignedIn().Open()
        page.PostBack("rdobtnExclude", PageClient.Form("a", "rdobtnExclude"))
        ' With no company picked, Process gives the first message. With networks ticked but
        ' hdnNscode emptied, it gives the second.
        page.Click("btnProcess", PageClient.Form("txtFrom", "01/11/2026", "txtTo", "30/11/2026"))
        Assert.Equal({"Select any insurance company.."}, page.Messages())
        page.PostBack("chkNetwork", PageClient.Form("chkNetwork", "on", "HidInsCode", "I2"))
        page.Click("btnProcess", PageClient.Form("hdnNscode", "", "txtFrom", "01/11/2026", "txtTo", "30/11/2026"))
        Assert.Equal({"Please select any network "}, page.Messages())
    End Sub

    <Fact>
    Public Sub BillsThatFailTheChecksAreMarkedAndListedInTheErrorTable()
        ' Each statement breaks one check and is matched by one expected error below. They remove
        ' the member ID and policy, add a second primary diagnosis, clear an item code, set an
        ' unlicensed clinician, change the outpatient net and drop its diagnosis.
        Db.Execute("Update Patinsurance Set Inc_Memberid = Null, Ins_Policyno = Null Where Ins_Slno = 'INS1'")
        Db.Execute("Insert Into Patdiagnosis (Pdc_Reftype, Pdc_Refno, Icd_Code, Pdn_Primary) Values ('IP', 'IP0000001', 'J00', 1)")
        Db.Execute("Update Billdetl Set Bdc_Code = Null Where Bdc_Itemcode = 'IT02'")
        Db.Execute("Update Billdetl Set Do_Code = 'D2' Where Bdc_Itemcode = 'IT01'")
        Db.Execute("Update Opbillmast Set Opn_Netamt = 200")
        Db.Execute("Delete From Patdiagnosis Where Pdc_Refno = 'VS0000001'")
        Dim page = TestData.ProcessTpa()
        Assert.Equal({"I", "I"}, page.Grid().Select(Function(row) row(8)))
        ' Error rows are joined as module|bill|message, and the messages must match exactly,
        ' spacing included.
        Dim errors = page.ErrorTable().Select(Function(row) String.Join("|", row)).ToList()
        Assert.Contains("IPC|5001|MemberID not found", errors)
        Assert.Contains("IPC|5001|More than one principal diagnosis found against", errors)
        Assert.Contains("IPC|5001|Code not found  in Activity 2(Room)", errors)
        Assert.Contains("IPC|5001|Clinician not found against in Activity 1(dr nolicence)", errors)
        Assert.Contains("OPC|6001|Gross should be Greater than or Equal to Net + Patient Share", errors)
        Assert.Contains("OPC|6001|ICD Details not found", errors)
        Assert.DoesNotContain("id=""btnGenerate""", page.Html)
    End Sub

    <Fact>
    Public Sub ExcludedIcdRefundLabAndVitalsSetTheStatus()
        ' An excluded ICD for scheme SC1 marks the IPC bill X, and a refund row on OP0000001 marks
        ' the OPC bill R.
        Db.Execute("Insert Into Excludeicd Values ('SC1', 'A00')")
        Db.Execute("Insert Into Refundmast (Rfc_Module, Rfc_Mainslno, Rfn_Net, Rfn_Ptpay, Rfn_Credit) Values ('OPC', 'OP0000001', 30, 0, 30)")
        Assert.Equal({"X", "R"}, TestData.ProcessTpa().Grid().Select(Function(row) row(8)))
        ' Reset restores the data before the second part, so the exclusion and refund above do not
        ' carry over.
        TestData.Reset()
        Db.Execute("Delete From Vitals")
        Db.Execute("Update Billdetl Set Bdc_Lab = 'Y' Where Bdl_Module = 'OPC'")
        Dim page = TestData.ProcessTpa()
        Assert.Equal({"G", "I"}, page.Grid().Select(Function(row) row(8)))
        Dim errors = page.ErrorTable().Select(Function(row) String.Join("|", row)).ToList()
        Assert.Contains("OPC|6001|Vital entries are missing", errors)
        Assert.Contains("OPC|6001|Lab result is empty in item Consultation", errors)
        Assert.Contains("id='txtbps'", page.Html)
    End Sub
End Class
