''' <summary>The page methods: attachments, vitals, ICD lookup and the patient menu.</summary>
Public Class PageMethodTests
    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test starts from the data in
    ''' TestData.sql.
    ''' </summary>
    Public Sub New()
        TestData.Reset()
    End Sub

    <Fact>
    Public Sub AnUploadedAttachmentGoesToTheFtpServerAndToTheBill()
        Dim page = PageClient.SignedIn()
        ' The page method takes the file as Base64 text. The test encodes a known ASCII string so
        ' that the FTP copy can be decoded and compared with it.
        Dim data = Convert.ToBase64String(Text.Encoding.ASCII.GetBytes("scanned claim form"))
        ' The stored name joins Submission_, the patient number and the file name. The same name
        ' later shows in the grid's hidden file field after Process.
        Assert.Equal("{""d"":{""Flag"":""Submission_PT001form.pdf""}}", page.PageMethod("UploadAttachFile",
            "{""data"":""" & data & """,""ext"":""pdf"",""billNo"":""DM0000001"",""mode"":""IPC"",""ptno"":""PT001"",""filename"":""form.pdf"",""topup"":""""}"))
        Using ftp As New WebClient()
            ftp.Credentials = New NetworkCredential("eclaim", "eclaim")
            Assert.Equal("scanned claim form", Text.Encoding.ASCII.GetString(ftp.DownloadData(TestData.FtpFile("Submission_PT001form.pdf"))))
        End Using
        Assert.Equal("Submission_PT001form.pdf", TestData.ProcessTpa().Value("dgEclaim$ctl01$hdnfiledata"))
    End Sub

    <Fact>
    Public Sub AnAttachmentNameWithAPathIsRefused()
        ' A patient number holding "../" must be refused with Flag Failure and must leave the
        ' Attachment table empty.
        Dim answer = PageClient.SignedIn().PageMethod("UploadAttachFile", "{""data"":""eA=="",""ext"":""pdf"",""billNo"":""DM0000001"",""mode"":""IPC"",""ptno"":""../PT001"",""filename"":""form.pdf"",""topup"":""""}")
        Assert.Equal("{""d"":{""Flag"":""Failure""}}", answer)
        Assert.Equal(0L, Db.Scalar("Select Count(*) From Attachment"))
    End Sub

    <Fact>
    Public Sub VitalsSavedForAVisitAreFoundByTheNextVisitAndByProcess()
        ' Vitals is emptied first, so only the row inserted for visit VS0000003 exists before the
        ' save.
        Db.Execute("Delete From Vitals")
        Db.Execute("Insert Into Visit Values ('VS0000003', 'V3', '2026-11-20 09:00', 'PT002', 'D1')")
        Db.Execute("Insert Into Vitals (Vsc_Slno, Pt_No, Opn_Sbp, Opn_Dbp, Vtc_Source) Values ('VS0000003', 'PT002', 130, 85, 'C')")
        Dim page = PageClient.SignedIn()
        ' Before the save, visit VS0000001 has no earlier vitals, so the method answers an empty
        ' string and Process marks the second bill I. After SaveVitals the same bill turns G.
        Assert.Equal("{""d"":""""}", page.PageMethod("PreviousVitals", "{""sVscslno"":""VS0000001"",""sPtno"":""PT002""}"))
        Assert.Equal("I", TestData.ProcessTpa().Grid()(1)(8))
        Assert.Equal("{""d"":""Success""}", page.PageMethod("SaveVitals", "{""sVscslno"":""VS0000001"",""sPtno"":""PT002"",""sBps"":""118"",""sBpd"":""76""}"))
        Assert.Equal("G", TestData.ProcessTpa().Grid()(1)(8))
        ' Asked from the later visit VS0000003, the method returns the values just saved for
        ' VS0000001 as "sBps,sBpd". Asked with no visit, it returns the row of VS0000003.
        Assert.Equal("{""d"":""118,76""}", page.PageMethod("PreviousVitals", "{""sVscslno"":""VS0000003"",""sPtno"":""PT002""}"))
        Assert.Equal("{""d"":""130,85""}", page.PageMethod("PreviousVitals", "{""sVscslno"":"""",""sPtno"":""PT002""}"))
    End Sub

    <Fact>
    Public Sub IcdLookupFindsCodesAndDescriptions()
        Dim page = PageClient.SignedIn()
        Dim codes = page.PageMethod("Loadicd", "{""paramData"":{""Type"":""Icd"",""sFilter"":""A0"",""Base"":""1""}}")
        Assert.Contains("InsertIcd(\u0027A00\u0027,\u0027Cholera\u0027,\u00271\u0027)", codes)
        Assert.DoesNotContain("J00", codes)
        Dim names = page.PageMethod("Loadicd", "{""paramData"":{""Type"":""Diagnosis"",""sFilter"":""naso"",""Base"":""1""}}")
        Assert.Contains("InsertDiagnosis(\u0027Acute nasopharyngitis\u0027,\u0027J00\u0027,\u00271\u0027)", names)
    End Sub

    <Fact>
    Public Sub PatientMenuGivesTheSearchPageAddress()
        Db.Execute("Insert Into Menumaster Values ('PATIENT_SEARCH', '12', 'PATIENT', '3', '../Registration/PatientSearch.aspx?Mode=S')")
        ' The answer is the Menumaster address with Nsubmenuid, Submenuid and Module appended from
        ' the same row.
        Assert.Equal("{""d"":""../Registration/PatientSearch.aspx?Mode=S&Nsubmenuid=12&Submenuid=3&Module=PATIENT""}", PageClient.SignedIn().PageMethod("Patientmenu", "{}"))
    End Sub
End Class
