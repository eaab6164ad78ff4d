''' <summary>Generate XML: preview, production save, direct upload and claim-edit check, with the run's kept messages and the Excel export.</summary>
Public Class GenerateTests
    ''' <summary>
    ''' Checkbox of the second grid row; passed with Nothing it is dropped from the posted form,
    ''' leaving that bill unticked, so only the first (IPC) bill is generated.
    ''' </summary>
    Private Const SecondTick As String = "dgEclaim$ctl02$chkSelect"

    Public Sub New()
        TestData.Reset()
    End Sub

    ''' <summary>
    ''' Fetches a generated file through the page's own HTTP client, blocking on the async calls,
    ''' and parses it as XML.
    ''' </summary>
    Private Shared Function Claims(page As PageClient, path As String) As XmlDocument
        Dim document As New XmlDocument
        document.LoadXml(page.Fetch(path).Content.ReadAsStringAsync().Result)
        Return document
    End Function

    <Fact>
    Public Sub PreviewWritesOneClaimPerTickedBillAndSavesNothing()
        ' Preview run with only the first bill ticked and a remark typed into the second row.
        Dim page = TestData.GenerateTpa(SecondTick, Nothing, "dgEclaim$ctl02$txtremarks", "next month")
        Assert.Empty(page.Messages())
        Assert.Contains("window.open('ReportFolder/claims.xml'", page.Html)
        Dim xml = Claims(page, "/Insurance/ReportFolder/claims.xml")
        Assert.Equal("MF1000", xml.SelectSingleNode("/Claim.Submission/Header/SenderID").InnerText)
        Assert.Equal("TPA001", xml.SelectSingleNode("/Claim.Submission/Header/ReceiverID").InnerText)
        Assert.Equal("1", xml.SelectSingleNode("/Claim.Submission/Header/RecordCount").InnerText)
        Dim claim = xml.SelectSingleNode("/Claim.Submission/Claim")
        Assert.Equal(1, xml.SelectNodes("/Claim.Submission/Claim").Count)
        Assert.Equal("IPC-R-DM00-5001", claim("ID").InnerText)
        Assert.Equal("MEM1", claim("MemberID").InnerText)
        Assert.Equal("INS001", claim("PayerID").InnerText)
        ' Patient share is taken off the gross: 1000.00 - 100.00 = 900.00 net.
        Assert.Equal({"1000.00", "100.00", "900.00"}, {claim("Gross").InnerText, claim("PatientShare").InnerText, claim("Net").InnerText})
        Assert.Equal("01/11/2026 08:00", claim.SelectSingleNode("Encounter/Start").InnerText)
        Assert.Equal("A00", claim.SelectSingleNode("Diagnosis[Type='Principal']/Code").InnerText)
        Assert.Equal({"10060", "99221"}, claim.SelectNodes("Activity/Code").Cast(Of XmlNode).Select(Function(code) code.InnerText))
        Assert.Equal("GD123", claim.SelectSingleNode("Activity/Clinician").InnerText)
        ' A preview leaves the bill unclaimed (N) and writes no submission, though the typed
        ' remark is stored on the outpatient bill.
        Assert.Equal("N", Db.Scalar("Select Dmc_Claim From Disbillmast"))
        Assert.Equal(0L, Db.Scalar("Select Count(*) From Ins_Submission"))
        Assert.Equal("next month", Db.Scalar("Select Hremarks From Opbillmast"))
    End Sub

    <Fact>
    Public Sub OverChargedLinesAreNotClaimedAndAnAttachmentIsSent()
        ' A 50 overcharge on item IT02 comes off the claim: net 900.00 - 50 = 850.00, with that
        ' activity's net at 350.00.
        Db.Execute("Update Billdetl Set Bdn_Overcharge = 50 Where Bdc_Itemcode = 'IT02'")
        Db.Execute("Insert Into Attachment Values ('IPC', 'DM0000001', 'N', 'report.txt')")
        ' Puts the attachment file on the FTP server with the test credentials so Generate can
        ' read it back and embed it in base64.
        Using ftp As New WebClient()
            ftp.Credentials = New NetworkCredential("eclaim", "eclaim")
            ftp.UploadData(TestData.FtpFile("report.txt"), Text.Encoding.ASCII.GetBytes("lab report"))
        End Using
        Dim claim = Claims(TestData.GenerateTpa(SecondTick, Nothing), "/Insurance/ReportFolder/claims.xml").SelectSingleNode("/Claim.Submission/Claim")
        Assert.Equal("850.00", claim("Net").InnerText)
        Assert.Equal("350.00", claim.SelectSingleNode("Activity[Code='99221']/Net").InnerText)
        Assert.Equal("lab report", Text.Encoding.ASCII.GetString(Convert.FromBase64String(claim("Attachment").InnerText)))
    End Sub

    <Fact>
    Public Sub TopUpClaimsEachLinesPatientShare()
        ' A second insurance INS4 is made the co-pay deduction payer with 100 of credit, and the
        ' main claim is marked S as a production save would.
        Db.Execute("Insert Into Patinsurance Values ('INS4', 'PT001', 'T1', 'I2', 'P2', 'POL4', 'MEM4', 'SC1')")
        Db.Execute("Update Disbillmast Set Dmc_Copayded_Insslno = 'INS4', Dmn_Copayded_Credit = 100, Dmc_Claim = 'S'")
        Dim page = TestData.ProcessTpa("ChkTop", "on").Click("btnGenerate", PageClient.Form("ChkTop", "on", "txtFile", "claims"))
        Dim claim = Claims(page, "/Insurance/ReportFolder/claims.xml").SelectSingleNode("/Claim.Submission/Claim")
        Assert.Equal("100.00", claim("Net").InnerText)
        ' The top-up claim's net is the 100 credit, shown as 50.00 on each of the two activities.
        Assert.Equal({"50.00", "50.00"}, claim.SelectNodes("Activity/Net").Cast(Of XmlNode).Select(Function(net) net.InnerText))
    End Sub

    <Fact>
    Public Sub ProductionSaveRecordsTheSubmissionAndClaimsItsBills()
        ' Production save for submission 1 of TPA T1 marks the bill S and adds one claim status
        ' row and two Ins_Subnetwork rows.
        Dim page = TestData.GenerateTpa("chkprodu", "on", SecondTick, Nothing)
        Assert.Empty(page.Messages())
        Assert.Equal("claims.xml", Db.Scalar("Select Inc_Filename From Ins_Submission Where Inn_Subno = 1 And Inc_Tpcode = 'T1'"))
        Assert.Equal("S", Db.Scalar("Select Dmc_Claim From Disbillmast"))
        Assert.Equal(1L, Db.Scalar("Select Count(*) From Ins_Claimstatus Where Ins_Subno = 1 And Ins_Module = 'IP' And Ins_Mainslno = 'DM0000001'"))
        Assert.Equal(2L, Db.Scalar("Select Count(*) From Ins_Subnetwork Where Inn_Subno = 1"))
        ' The next Process lists only the bill left out, under the next submission number.
        page = PageClient.SignedIn().Open()
        page.PostBack("btnfillgrid", PageClient.Form("hidTPACode", "T1"))
        page.Click("btnProcess", PageClient.Form("txtFrom", "01/11/2026", "txtTo", "30/11/2026"))
        Assert.Equal("OPC", Assert.Single(page.Grid())(0))
        ' The submission reference moves on to 2 once submission 1 is saved.
        Assert.Equal("2", page.Value("txtSubRefNo"))
    End Sub

    <Fact>
    Public Sub DirectUploadSendsTheFileToTheAuthorityAndSaves()
        Db.Execute("Update Eclaimsettings Set Paramvalue = 'hospital' Where Paramid In ('DHALOGINNAME', 'DHALOGINPASSWORD')")
        Dim page = TestData.GenerateTpa("ChkDirect", "on", "txtFile", "upload1")
        Assert.Empty(page.Messages())
        Dim uploaded = page.Fetch("/DHAUploads/upload1.xml")
        Assert.Equal(HttpStatusCode.OK, uploaded.StatusCode)
        Assert.Contains("<RecordCount>2</RecordCount>", uploaded.Content.ReadAsStringAsync().Result)
        Assert.Equal("upload1.xml", Db.Scalar("Select Inc_Filename From Ins_Submission"))
    End Sub

    <Fact>
    Public Sub AnUploadTheAuthorityRefusesIsLoggedAndNotSaved()
        Db.Execute("Update Eclaimsettings Set Paramvalue = 'hospital' Where Paramid In ('DHALOGINNAME', 'DHALOGINPASSWORD')")
        Db.Execute("Update Hospital Set Hoc_Senderid = ' '")
        Dim page = TestData.GenerateTpa("ChkDirect", "on", "txtFile", "upload2")
        Assert.Contains("alert('File Upload Failed.... ')", page.Html)
        Assert.Contains("SenderID is missing", page.Fetch("/DHALog/upload2.txt").Content.ReadAsStringAsync().Result)
        Assert.Equal(0L, Db.Scalar("Select Count(*) From Ins_Submission"))
    End Sub

    <Fact>
    Public Sub ClaimEditCheckShowsTheEditsAndKeepsTheRun()
        Db.Execute("Update Eclaimsettings Set Paramvalue = 'edits' Where Paramid In ('AVMERESERVICE', 'AVMEREUSERNAME', 'AVMEREPASSWORD')")
        Db.Execute("Update Billdetl Set Bdc_Code = '10060' Where Bdc_Itemcode = 'IT02'")
        ' The ampersand checks that the edit table HTML-encodes the clinician name.
        Db.Execute("Update Doctor Set Doc_Name = 'dr house & partners' Where Do_Code = 'D1'")
        Dim page = TestData.GenerateTpa("ChkCeed", "on")
        Dim table = page.Value("hdn_table")
        Assert.Contains("<td>IPC-R-DM00-5001</td>", table)
        Assert.Contains("<td>dr house &amp; partners</td>", table)
        Assert.Contains("CPT Code : 10060 - Drainage of abscess", table)
        Assert.Contains("Activity code 10060 is claimed more than once for diagnoses:A00 - Cholera", table)
        ' The second bill has no repeated code, so it gets no edit and stays out of the table.
        Assert.DoesNotContain("OPC-R-OP00-6001", table)
        Assert.Equal("1", page.Value("hidRetsubno"))
        ' The messages kept with the run, and the table exported for Excel.
        Assert.Contains("Bill No : IPC-R-DM00-5001", page.PageMethod("LoadResponse", "{""paramData"":{""Subno"":""1""}}"))
        ' An unknown submission number yields the fallback text wrapped in the page method's d
        ' property.
        Assert.Equal("{""d"":""No response found.""}", page.PageMethod("LoadResponse", "{""paramData"":{""Subno"":""9""}}"))
        ' hidden_button posts back the export of the same table for Excel.
        Dim export = page.PostBack("hidden_button")
        Assert.Contains("<b>Test Hospital</b>", export.Html)
        Assert.Contains("Activity code 10060 is claimed more than once", export.Html)
        Assert.Equal(0L, Db.Scalar("Select Count(*) From Ins_Submission"))
    End Sub

    <Fact>
    Public Sub AClaimEditCheckWithoutEditsIsKeptOnceAsSuccess()
        Db.Execute("Update Eclaimsettings Set Paramvalue = 'edits' Where Paramid In ('AVMERESERVICE', 'AVMEREUSERNAME', 'AVMEREPASSWORD')")
        Assert.Empty(TestData.GenerateTpa("ChkCeed", "on").Messages())
        Assert.Equal(1L, Db.Scalar("Select Count(*) From Ceed_Submission"))
        Assert.Equal("Success", Db.Scalar("Select Cec_Msg From Ceed_Submission"))
    End Sub

    <Fact>
    Public Sub ARefusedClaimEditCheckIsKeptOnTheFtpServer()
        Dim page = TestData.GenerateTpa("ChkCeed", "on")
        Assert.Equal({"Invalid user name or password"}, page.Messages())
        ' The refused run keeps the name of a file prefixed CEED_claims_, which is read back from
        ' the FTP server.
        Dim file = CStr(Db.Scalar("Select Cec_Path From Ceed_Submission"))
        Assert.StartsWith("CEED_claims_", file)
        Using ftp As New WebClient()
            ftp.Credentials = New NetworkCredential("eclaim", "eclaim")
            Assert.Contains("Ceed Error", Text.Encoding.ASCII.GetString(ftp.DownloadData(TestData.FtpFile(file))))
        End Using
    End Sub

    ''' <summary>
    ''' Each row changes one field of an otherwise valid generate and expects exactly that one
    ''' message; unticking the first row as well as SecondTick leaves no bill selected.
    ''' </summary>
    <Theory>
    <InlineData("txtFile", "", "Enter xml file name")>
    <InlineData("txtFile", "a/b", "Invalid xml file name")>
    <InlineData("dgEclaim$ctl01$chkSelect", Nothing, "Select any invoice for claim submission..")>
    Public Sub GenerateSaysWhatIsWrong(field As String, value As String, message As String)
        Assert.Equal({message}, TestData.GenerateTpa(field, value, SecondTick, Nothing).Messages())
    End Sub

    <Fact>
    Public Sub ABillWithErrorsCannotBeTicked()
        ' Missing member ID and policy number leave the first bill with errors, so ticking it is
        ' refused with its row number.
        Db.Execute("Update Patinsurance Set Inc_Memberid = Null, Ins_Policyno = Null Where Ins_Slno = 'INS1'")
        Dim page = TestData.GenerateTpa("dgEclaim$ctl01$chkSelect", "on")
        Assert.Equal({"Cannot select a bill at row 1,invoice bill not ready to generate. Please check error log"}, page.Messages())
    End Sub

    <Fact>
    Public Sub DirectUploadNeedsTheLoginName()
        ' Without the login name row, direct upload stops with this message.
        Db.Execute("Delete From Eclaimsettings Where Paramid = 'DHALOGINNAME'")
        Try
            Assert.Equal({"Set dha login name in eclaimSettings"}, TestData.GenerateTpa("ChkDirect", "on").Messages())
        Finally
            ' Runs even when the assertion fails, putting the Paramid row back without a value.
            Db.Execute("Insert Into Eclaimsettings (Paramid) Values ('DHALOGINNAME')")
        End Try
    End Sub
End Class
