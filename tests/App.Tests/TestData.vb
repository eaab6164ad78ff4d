''' <summary>Puts the tests' own hospital data (TestData.sql) into the database, replacing any before.</summary>
Public Class TestData
    Public Shared Sub Reset()
        Db.Execute(IO.File.ReadAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "TestData.sql")))
    End Sub

    ''' <summary>The page with the TPA chosen (the hidden button the autocomplete presses) and Process pressed for November.</summary>
    Public Shared Function ProcessTpa(ParamArray changes() As String) As PageClient
        Dim page = PageClient.SignedIn().Open()
        page.PostBack("btnfillgrid", PageClient.Form("hidTPACode", "T1"))
        Dim form = PageClient.Form("txtFrom", "01/11/2026", "txtTo", "30/11/2026")
        For Each change In PageClient.Form(changes)
            form(change.Key) = change.Value
        Next
        Return page.Click("btnProcess", form)
    End Function

    ''' <summary>The TPA's network Gold alone picked (as the pick list's OK leaves it) and Process pressed for November.</summary>
    Public Shared Function ProcessTpaGold() As PageClient
        Dim page = PageClient.SignedIn().Open()
        page.PostBack("btnfillgrid", PageClient.Form("hidTPACode", "T1"))
        page.PostBack("chkNetwork", PageClient.Form("chkNetwork", "on"))
        Return page.Click("btnProcess", PageClient.Form("hdnNscode", "P1", "hdn_Incode", "I1", "hdn_count", "1", "hdn_concat", "||P1#Gold#INS001", "txtFrom", "01/11/2026", "txtTo", "30/11/2026"))
    End Function

    ''' <summary>The TPA's bills of November listed, then Generate pressed with the changes given (the file claims.xml unless named).</summary>
    Public Shared Function GenerateTpa(ParamArray changes() As String) As PageClient
        Dim form = PageClient.Form(changes)
        If Not form.ContainsKey("txtFile") Then form("txtFile") = "claims"
        Return ProcessTpa().Click("btnGenerate", form)
    End Function

    ''' <summary>A file of the attachments folder on the FTP server that the hospital settings name.</summary>
    Public Shared Function FtpFile(name As String) As String
        Return Db.Scalar("Select Hos_FtpImagePath From Hospitalsettings").ToString() & "/EclaimSubDocs/" & name
    End Function
End Class
