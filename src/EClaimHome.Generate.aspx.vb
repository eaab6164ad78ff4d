#Region "Import"
Imports System.Data.SqlClient
Imports System.IO
Imports SyncfusionConverter
Imports System.Xml
Imports System.Xml.Serialization
Imports System.Web.Services
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports System.Text

Imports Cylaza.Mediware.CAS.Core
Imports Cylaza.Mediware.CAS.Common
Imports Cylaza.Mediware.CAS.Domain
Imports Cylaza.Mediware.CAS.SqlDataLayer

#End Region

Partial Public Class Insurance_EClaimHome
    Inherits System.Web.UI.Page


#Region "Button"

    ''' <summary>
    ''' Handles the Generate button by checking the filters and ticked grid rows, then writing a
    ''' claim submission XML file to ReportFolder. After that it takes one of three routes: the CEED
    ''' check when ChkCeed is ticked; the upload-and-save path when Directupload or product is "Y";
    ''' otherwise it only reformats the file and opens it. Fdte, Tdte, Directupload, product,
    ''' errflg, errorstr, errorstrvitals, erstring and ssql are page-level fields shared with the
    ''' helper methods this handler calls.
    ''' </summary>
    Protected Sub btnGenerate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGenerate.Click
        Dim intCount As Integer
        Dim i As Integer
        Dim gen As GenFunction
        Dim filepath As String
        Dim valid As Boolean
        Dim chkbox As CheckBox
        Dim Filename As String
        Dim Uploadresult As Integer
        Dim Filedatapath As String
        Dim Remarkstext As HtmlControls.HtmlTextArea
        Dim strstatus As String
        Dim sts As Boolean
        Dim downloadsts As Boolean
        Dim strbilltype As String
        Dim decptpayamt As Double
        Dim decgrossamt As Double
        Dim deccreditamt As Double
        Dim objEbi As EClaimBLL
        Dim strmoduleslno As String
        Dim strmodule As String
        Dim intSubRefNo As Integer
        Dim dtOverCharge As DataTable
        Dim cc As Integer
        Dim strFromDate As String
        Dim strToDate As String
        Dim ceedfile As String
        ' Incs starts empty and stays "" when neither radio button is ticked; it is passed to
        ' GetOpCommDet and to every GenerateXmlFile call.
        Dim Incs As String = ""
        gen = New GenFunction
        dtOverCharge = New DataTable
        ' The selection panel is made visible first, so it still shows when a validation message
        ' below ends the postback early.
        divSelForm.Style.Item("display") = "block"
        objEbi = New EClaimBLL
        strFromDate = txtFrom.Value
        strToDate = txtTo.Value
        ' The checks run in this order and each stops at the first failure: empty from date, empty
        ' to date, blank file name, then a file name containing a character that
        ' Path.GetInvalidFileNameChars rejects. On Windows that set includes path separators, so
        ' the name cannot add folders to the ReportFolder path built later.
        If txtFrom.Value = "" Then
            RunScript("ShowError('Warning','Enter from date');", True)
            txtFrom.Focus()
            Exit Sub
        ElseIf txtTo.Value = "" Then
            RunScript("ShowError('Warning','Enter to date');", True)
            txtTo.Focus()
            Exit Sub
        ElseIf Trim(txtFile.Value) = "" Then
            RunScript("ShowError('Warning','Enter xml file name');", True)
            SetFocus(txtFile)
            Exit Sub
        ElseIf Trim(txtFile.Value).IndexOfAny(Path.GetInvalidFileNameChars()) >= 0 Then
            RunScript("ShowError('Warning','Invalid xml file name');", True)
            SetFocus(txtFile)
            Exit Sub
        End If
        ' Directupload and product are fields, and the route taken after the XML is written
        ' depends on them.
        If ChkDirect.Checked = True Then
            Directupload = "Y"
        Else
            Directupload = "N"
        End If
        If chkprodu.Checked = True Then
            product = "Y"
        Else
            product = "N"
        End If
        ' Exclude maps to "I" and Include to "T"; Include is tested second, so it would win if
        ' both were checked.
        If rdobtnExclude.Checked = True Then
            Incs = "I"
        End If
        If rdobtnInclude.Checked = True Then
            Incs = "T"
        End If
        If strFromDate <> "" Then
            ' ConvertToDate parses with the day-first pattern dd/MM/yyyy into the Fdte and Tdte
            ' fields; a False result means the text did not parse, and the handler stops with a
            ' message.
            valid = gen.ConvertToDate(strFromDate, Fdte, "dd/MM/yyyy")
            If valid = False Then
                gen.RunScript(Me, "ShowError('Warning','Invalid from date');", False)
                Exit Sub
            End If
        End If
        If strToDate <> "" Then
            valid = gen.ConvertToDate(strToDate, Tdte, "dd/MM/yyyy")
            If valid = False Then
                gen.RunScript(Me, "ShowError('Warning','Invalid to date');", False)
                Exit Sub
            End If
        End If
        ' The parsed dates are compared rather than the strings, so a from date of 05/03 against a
        ' to date of 04/03 of the same year is rejected here.
        If Fdte > Tdte Then
            RunScript("ShowError('Warning','From date cannot be greater than to date');", True)
            Exit Sub
        End If
        ' The first pass only counts ticked rows and vets them. Any ticked row with a bill type in
        ' cell 13 or a status of "X" aborts the whole run before any file is touched.
        chkbox = New CheckBox
        For i = 0 To dgEclaim.Items.Count - 1
            strbilltype = IIf(IsDBNull(dgEclaim.Items(i).Cells(13).Text), "", dgEclaim.Items(i).Cells(13).Text)
            sts = CType(dgEclaim.Items(i).FindControl("chkSelect"), CheckBox).Checked
            Remarkstext = CType(dgEclaim.Items(i).FindControl("txtremarks"), HtmlControls.HtmlTextArea)
            strstatus = CType(dgEclaim.Items(i).FindControl("txtstatus"), TextBox).Text
            If sts = True Then
                intCount = intCount + 1
                ' A DataGrid cell bound to an empty value renders its Text as "&nbsp;", so both
                ' that and "" mean no bill type. The row number in the message is one-based (i +
                ' 1).
                If (strbilltype <> "&nbsp;" And strbilltype <> "") Or strstatus = "X" Then
                    dgEclaim.Items(i).Focus()
                    RunScript("ShowError('Warning','Cannot select a bill at row " & i + 1 & ",invoice bill not ready to generate. Please check error log');", True)
                    Exit Sub
                End If
            End If
        Next
        ' At this point intCount equals the number of ticked rows; it becomes the RecordCount
        ' header value below.
        If intCount = 0 Then
            RunScript("ShowError('Warning','Select any invoice for claim submission..');", True)
            Exit Sub
        ElseIf hidSender.Value = "" Then
            RunScript("ShowError('Warning','Sender id not found..');", True)
            Exit Sub
        ElseIf hidReceiver.Value = "" Then
            RunScript("ShowError('Warning','Receiver id not found..');", True)
            Exit Sub
        End If
        ' The output path is the page folder plus \ReportFolder\<name>.xml. An existing file with
        ' that name is deleted first, so the writer always starts from an empty file.
        filepath = Server.MapPath(".") & "\ReportFolder\"
        Filename = ""
        Filename = Trim(txtFile.Value) & ".xml"
        filepath = filepath & Trim(txtFile.Value) & ".xml"
        If File.Exists(filepath) Then
            Kill(filepath)
        End If
        ' The writer is created outside the Try, so a failure to open the file is not handled by
        ' the Catch below.
        Dim Writer As New XmlTextWriter(filepath, Nothing)
        Try
            Writer.WriteStartDocument()
            ' Each WriteStartAttribute is closed implicitly by the next attribute or element call,
            ' so the three namespace attributes end up on the Claim.Submission root element.
            Writer.WriteStartElement("Claim.Submission")
            Writer.WriteStartAttribute("xmlns:tns")
            Writer.WriteString("http://www.eclaimlink.ae/DataDictionary/CommonTypes")
            Writer.WriteStartAttribute("xmlns:xsi")
            Writer.WriteString("http://www.w3.org/2001/XMLSchema-instance")
            Writer.WriteStartAttribute("xsi:noNamespaceSchemaLocation")
            Writer.WriteString("http://www.eclaimlink.ae/DataDictionary/CommonTypes/ClaimSubmission.xsd")
            Writer.WriteStartElement("Header")
            Writer.WriteElementString("SenderID", hidSender.Value)
            ' When chkZero is ticked, the receiver comes from hidzpayer instead of hidReceiver.
            If chkZero.Checked Then
                Writer.WriteElementString("ReceiverID", hidzpayer.Value)
            Else
                Writer.WriteElementString("ReceiverID", hidReceiver.Value)
            End If
            ' TransactionDate uses day/month/year and 24-hour time, with no seconds.
            Writer.WriteElementString("TransactionDate", Format(Date.Now(), "dd/MM/yyyy HH:mm"))
            ' RecordCount is fixed here from the first pass. For example, three ticked rows give
            ' "3"; the increments in the second loop do not affect it because the header is
            ' already written.
            Writer.WriteElementString("RecordCount", intCount)
            If Chktestxml.Checked Then
                Writer.WriteElementString("DispositionFlag", "TEST")
            Else
                Writer.WriteElementString("DispositionFlag", "PRODUCTION")
            End If
            ' This closes Header only; Claim.Submission stays open while each claim is appended in
            ' the loop.
            Writer.WriteEndElement()
            cc = 1
            Dim ChkTOPvalue As Boolean
            If ChkTop.Checked = True Then
                ChkTOPvalue = True
            Else
                ChkTOPvalue = False
            End If
            ' The table is fetched once for the date range, the top-claim flag, the trimmed HoCode
            ' session value and Incs, and the same table is handed to every GenerateXmlFile call.
            dtOverCharge = objEbi.GetOpCommDet(Fdte, Tdte, ChkTOPvalue, Trim(Session("HoCode")), Incs)
            ' The second pass takes module from cell 1, module serial from cell 12, gross from
            ' cell 6, patient pay from cell 7 and credit from cell 8. CDbl throws on "" or
            ' "&nbsp;", which sends control to the Catch below.
            For i = 0 To dgEclaim.Items.Count - 1
                sts = CType(dgEclaim.Items(i).FindControl("chkSelect"), CheckBox).Checked
                Remarkstext = CType(dgEclaim.Items(i).FindControl("txtremarks"), HtmlControls.HtmlTextArea)
                strmodule = IIf(IsDBNull(dgEclaim.Items(i).Cells(1).Text), "", dgEclaim.Items(i).Cells(1).Text)
                strmoduleslno = IIf(IsDBNull(dgEclaim.Items(i).Cells(12).Text), "", dgEclaim.Items(i).Cells(12).Text)
                decgrossamt = CDbl(IIf(IsDBNull(dgEclaim.Items(i).Cells(6).Text), "", dgEclaim.Items(i).Cells(6).Text))
                decptpayamt = CDbl(IIf(IsDBNull(dgEclaim.Items(i).Cells(7).Text), "", dgEclaim.Items(i).Cells(7).Text))
                deccreditamt = CDbl(IIf(IsDBNull(dgEclaim.Items(i).Cells(8).Text), "", dgEclaim.Items(i).Cells(8).Text))
                Filedatapath = Trim(CType(dgEclaim.Items(i).FindControl("hdnfiledata"), HtmlInputHidden).Value)
                ' Ticked rows are appended to the XML; unticked rows only have their remarks text
                ' saved through updateremarks.
                If sts = True Then
                    intCount = intCount + 1
                    ' When the row carries an attachment path in hdnfiledata, DownloadFile must
                    ' succeed before the claim is written. On failure the writer is closed and the
                    ' handler stops, leaving the partly written file in ReportFolder.
                    If Trim(Filedatapath) <> "" Then
                        ' The SaveTextToFile calls with empty path arguments here act as trace
                        ' entries around the download.
                        SaveTextToFile("Download file start from ftp", "", "")
                        downloadsts = DownloadFile(Filedatapath)
                        If downloadsts = False Then
                            setalert("Cannot read attachment file from FTP. Please check.....")
                            Writer.Close()
                            Exit Sub
                        End If
                        SaveTextToFile("Download file end from ftp", "", "")
                    End If
                    SaveTextToFile(" File " & i + 1 & " Filename : " & Filedatapath, "", "")
                    ' GenerateXmlFile writes into the same open Writer. Note the argument order:
                    ' gross, then credit, then patient pay, which differs from the order the
                    ' values were read.
                    GenerateXmlFile(strmodule, strmoduleslno, Writer, decgrossamt, deccreditamt, decptpayamt, dtOverCharge, Incs, Filedatapath)
                Else
                    objEbi.updateremarks(strmodule, strmoduleslno, Remarkstext.Value)
                End If
                ' errflg is checked after every row, ticked or not, and False stops the run. The
                ' file is flushed and closed without its closing tags, and errorstr is shown.
                If errflg = False Then
                    Writer.Flush()
                    Writer.Close()
                    RunScript("ShowError('Warning','" & errorstr & "');", True)
                    Exit Sub
                End If
            Next
            ' Vital-sign warnings gathered across rows in errorstrvitals are shown once but do not
            ' stop generation. The field is cleared so the next run starts empty.
            If errorstrvitals <> "" Then
                RunScript("ShowError('Warning','" & errorstrvitals & "');", True)
                errorstrvitals = ""
            End If
            ' These calls close Claim.Submission and end the document, which completes the file
            ' the later routes read from filepath.
            Writer.WriteEndElement()
            Writer.WriteEndDocument()
            Writer.Flush()
            Writer.Close()
        Catch ex As Exception
            Writer.Flush()
            Writer.Close()
            erstring = ex.Message
            If erstring <> "" Then
                erstring = Server.UrlEncode(erstring)
                RunScript("ShowError('Warning','" & erstring & "');", True)
                Exit Sub
            End If
        End Try

        Dim objbllDHA As New SettingsBLL
        Dim dtDHA As New DataTable
        Dim CEEDlink As String = ""
        Dim ceedservice As String = ""
        Dim ceedusername As String = ""
        Dim ceedpassword As String = ""
        Dim dhalogin As String = ""
        Dim dhapassword As String = ""
        Dim Vitalmissingstr As String = ""
        Dim edit_str() As Object = Nothing
        Dim CeedXml As String = ""
        Dim Value As Integer = -1
        Dim ceedresponse As String = ""
        Dim AVMERESservice As String = ""
        Dim AVMEREUsername As String = ""
        Dim AVMEREpassword As String = ""
        ' CEED route: the settings table is scanned by PARAMID, and only the listed keys are
        ' copied, with DBNull becoming "". The DHALINK case is deliberately empty, and any
        ' unlisted key is ignored.
        If ChkCeed.Checked Then
            dtDHA = objbllDHA.GetEClaimSettings
            For i = 0 To dtDHA.Rows.Count - 1
                Select Case dtDHA.Rows(i)("PARAMID")
                    Case "DHALINK"
                    Case "DHALOGINNAME"
                        dhalogin = IIf(IsDBNull(dtDHA.Rows(i)("PARAMVALUE")), "", dtDHA.Rows(i)("PARAMVALUE"))
                    Case "DHALOGINPASSWORD"
                        dhapassword = IIf(IsDBNull(dtDHA.Rows(i)("PARAMVALUE")), "", dtDHA.Rows(i)("PARAMVALUE"))
                    Case "CEEDLINK"
                        CEEDlink = IIf(IsDBNull(dtDHA.Rows(i)("PARAMVALUE")), "", dtDHA.Rows(i)("PARAMVALUE"))
                    Case "CEEDSERVICE"
                        ceedservice = IIf(IsDBNull(dtDHA.Rows(i)("PARAMVALUE")), "", dtDHA.Rows(i)("PARAMVALUE"))
                    Case "CEEDUSERNAME"
                        ceedusername = IIf(IsDBNull(dtDHA.Rows(i)("PARAMVALUE")), "", dtDHA.Rows(i)("PARAMVALUE"))
                    Case "CEEDPASSWORD"
                        ceedpassword = IIf(IsDBNull(dtDHA.Rows(i)("PARAMVALUE")), "", dtDHA.Rows(i)("PARAMVALUE"))
                    Case "AVMERESERVICE"
                        AVMERESservice = IIf(IsDBNull(dtDHA.Rows(i)("PARAMVALUE")), "", dtDHA.Rows(i)("PARAMVALUE"))
                    Case "AVMEREUSERNAME"
                        AVMEREUsername = IIf(IsDBNull(dtDHA.Rows(i)("PARAMVALUE")), "", dtDHA.Rows(i)("PARAMVALUE"))
                    Case "AVMEREPASSWORD"
                        AVMEREpassword = IIf(IsDBNull(dtDHA.Rows(i)("PARAMVALUE")), "", dtDHA.Rows(i)("PARAMVALUE"))
                End Select
            Next
            Dim XmlString As String = ""
            ' The complete generated file is read back as text, because the edit-check service
            ' receives the XML as a string.
            XmlString = File.ReadAllText(filepath)
            ' eclaimgen collects the filters and one entry per grid row (chkflg records whether
            ' the row was ticked); it is what SaveCeedlog stores.
            Dim eclaimgen As New EClaimbtngenerateDto
            Dim ListofDto As New List(Of EclaimbtngeneratedgecalimDto)
            Dim SubcomListofDto As New List(Of EclaimbtngeneratedgNwInsDto)
            Dim Dtoobj As EclaimbtngeneratedgecalimDto
            Try
                eclaimgen.XMLFilename = txtFile.Value.Trim
                eclaimgen.Fdate = Fdte
                eclaimgen.Tdate = Tdte
                If ChkTop.Checked = True Then
                    eclaimgen.ChkTop = True
                Else
                    eclaimgen.ChkTop = False
                End If
                If chkstandardcode.Checked Then
                    eclaimgen.NonStdCode = True
                Else
                    eclaimgen.NonStdCode = False
                End If
                eclaimgen.UserID = Session("UserCode")
                If rdobtnExclude.Checked = True Then
                    eclaimgen.ChkExclude = True
                Else
                    eclaimgen.ChkExclude = False
                End If
                If rdobtnInclude.Checked = True Then
                    eclaimgen.ChkInclude = True
                Else
                    eclaimgen.ChkInclude = False
                End If
                If chkNetwork.Checked = True Then
                    eclaimgen.ChkNetwork = True
                Else
                    eclaimgen.ChkNetwork = False
                End If
                eclaimgen.TPAval = hidTPACode.Value
                eclaimgen.Insval = HidInsCode.Value
                eclaimgen.SplitVal = hidSplit.Value
                eclaimgen.MHCode = Trim(Session("HoCode"))
                eclaimgen.HospMulti = hdnhosMulti.Value
                For i = 0 To dgEclaim.Items.Count - 1
                    Dtoobj = New EclaimbtngeneratedgecalimDto
                    Dtoobj.chkflg = CType(dgEclaim.Items(i).FindControl("chkSelect"), CheckBox).Checked
                    ' Row mapping: module from cell 1, module serial from cell 12, insurance
                    ' serial from cell 15, subamount from credit cell 8, Ptpay from cell 7, PtNo
                    ' from cell 4.
                    Dtoobj.Strmodule = IIf(IsDBNull(dgEclaim.Items(i).Cells(1).Text), "", dgEclaim.Items(i).Cells(1).Text)
                    Dtoobj.strmuduleSlno = IIf(IsDBNull(dgEclaim.Items(i).Cells(12).Text), "", dgEclaim.Items(i).Cells(12).Text)
                    Dtoobj.StrInsSlno = IIf(IsDBNull(dgEclaim.Items(i).Cells(15).Text), "", dgEclaim.Items(i).Cells(15).Text)
                    Dtoobj.subamount = CDbl(IIf(IsDBNull(dgEclaim.Items(i).Cells(8).Text), "", dgEclaim.Items(i).Cells(8).Text))
                    Dtoobj.Ptpay = CDbl(IIf(IsDBNull(dgEclaim.Items(i).Cells(7).Text), "", dgEclaim.Items(i).Cells(7).Text))
                    Dtoobj.PtNo = IIf(IsDBNull(dgEclaim.Items(i).Cells(4).Text), "", dgEclaim.Items(i).Cells(4).Text)
                    ListofDto.Add(Dtoobj)
                Next
                eclaimgen.RequestedComponents = ListofDto
                ' Sub-components depend on the radio and network choice. Exclude with network
                ' gives Pocode entries from hdnNscode; Include without network gives Incode
                ' entries from hdnNscode; Include with network gives Pocode from hdnNscode plus
                ' Incode from hdn_Incode. For example, "A1,B2" yields two DTOs.
                If rdobtnExclude.Checked = True Then
                    If chkNetwork.Checked = True Then
                        Dim subnet As String = hdnNscode.Value
                        Dim SplitedPharmSubNet() As String
                        ' VB Split returns a one-element array for an empty string, so an empty
                        ' hidden field still adds one DTO with an empty code.
                        SplitedPharmSubNet = Split(subnet, ",")
                        If SplitedPharmSubNet.Length > 0 Then
                            For i = 0 To SplitedPharmSubNet.Length - 1
                                Dim dv As New EclaimbtngeneratedgNwInsDto
                                dv.Pocode = SplitedPharmSubNet(i)
                                SubcomListofDto.Add(dv)
                            Next
                        End If
                    End If
                ElseIf rdobtnInclude.Checked = True Then
                    If chkNetwork.Checked = False Then
                        Dim incode As String = hdnNscode.Value
                        Dim SplitedInptSubNet() As String
                        SplitedInptSubNet = Split(incode, ",")
                        If SplitedInptSubNet.Length > 0 Then
                            For i = 0 To SplitedInptSubNet.Length - 1
                                Dim dv As New EclaimbtngeneratedgNwInsDto
                                dv.Incode = SplitedInptSubNet(i)
                                SubcomListofDto.Add(dv)
                            Next
                        End If
                    ElseIf chkNetwork.Checked = True Then
                        Dim subnet As String = hdnNscode.Value
                        Dim incode As String = hdn_Incode.Value
                        Dim SplitedPharmSubNet() As String
                        SplitedPharmSubNet = Split(subnet, ",")
                        Dim SplitedInptSubNet() As String
                        SplitedInptSubNet = Split(incode, ",")
                        If SplitedPharmSubNet.Length > 0 Then
                            For i = 0 To SplitedPharmSubNet.Length - 1
                                Dim dv As New EclaimbtngeneratedgNwInsDto
                                dv.Pocode = SplitedPharmSubNet(i)
                                SubcomListofDto.Add(dv)
                            Next
                        End If
                        If SplitedInptSubNet.Length > 0 Then
                            For i = 0 To SplitedInptSubNet.Length - 1
                                Dim dv As New EclaimbtngeneratedgNwInsDto
                                dv.Incode = SplitedInptSubNet(i)
                                SubcomListofDto.Add(dv)
                            Next
                        End If
                    End If
                End If
                eclaimgen.SubComponents = SubcomListofDto
            Catch ex As Exception
                erstring = ex.Message
                RunScript("ShowError('Warning','" & erstring & "');", True)
                Exit Sub
            End Try
            Dim aws As New AWMEREMed.AddVantageWS
            ' The first call receives the service name, the XML and the credentials from settings;
            ' edit_str and Vitalmissingstr are read after it returns. The second call's return
            ' value then replaces ceedresponse, so only that value drives the checks below.
            ceedresponse = aws.AddVantageEditCheckS(AVMERESservice, XmlString, AVMEREUsername, AVMEREpassword, edit_str, Vitalmissingstr)
            ceedresponse = aws.AddVantage_CrossWalkEdits(10, XmlString, AVMEREUsername, AVMEREpassword)

            ' This branch shows Vitalmissingstr and writes it to a timestamped
            ' CEED_<name>_<dd-MM-yyyy HH-mm-ss>.txt file. It uploads that file to the
            ' EclaimSubDocs folder under the FTP path from hospital settings, deletes the local
            ' copy, logs through SaveCeedlog, stores the returned number in hidRetsubno and stops.
            If Value = 0 And ceedresponse = "" Then
                RunScript("ShowError('Error','" & Vitalmissingstr & "');", False)
                ceedfile = "CEED_" & txtFile.Value.Trim & "_" & Format(Date.Now(), "dd-MM-yyyy HH-mm-ss") & ".txt"
                SaveTextToFile("Ceed Error :  " & Vitalmissingstr, Server.MapPath(".") + "\ReportFolder\" & ceedfile, "")
                Dim objCEEDDAL As New SettingsDAL
                Dim objceed As New HospitalSettingsDto
                Dim uploadsuccess As Boolean
                objceed = objCEEDDAL.GetHospitalSettings()
                uploadsuccess = UploadFile(Server.MapPath(".") + "\ReportFolder\" & ceedfile, objceed.FtpImagePath & "/EclaimSubDocs/" & ceedfile, objceed.FtpUserName, objceed.FtpPassword)
                If File.Exists(Server.MapPath(".") + "\ReportFolder\" & ceedfile) Then
                    Kill(Server.MapPath(".") + "\ReportFolder\" & ceedfile)
                End If
                eclaimgen.CeedMsg = Vitalmissingstr
                eclaimgen.Filepath = ceedfile
                hidRetsubno.Value = objEbi.SaveCeedlog(eclaimgen)
                Exit Sub
            End If

            ' With XmlResolver set to Nothing, loading the response does not fetch any external
            ' resources referenced from the XML.
            Dim document As New XmlDocument
            document.XmlResolver = Nothing
            If Not IsNothing(edit_str) Then
                ' Serializing with the runtime type of edit_str names the root after the element
                ' type; for example, an Edit() array gives ArrayOfEdit, which the
                ' /ArrayOfEdit/Edit path below relies on.
                Dim x As New XmlSerializer(edit_str.GetType)
                Dim path As String = Server.MapPath("..") & "\XML\"
                ' The response copy goes to ..\XML\ under a timestamp with one-second resolution,
                ' and its name becomes ceedfile for the log entry.
                ceedfile = "CEEDResponse_" & Format(Date.Now(), "dd-MM-yyyy HH-mm-ss") & ".xml"
                Dim filecmd As String = path & ceedfile
                Dim writer12 As New StreamWriter(filecmd)
                x.Serialize(writer12, edit_str)
                writer12.Close()
                CeedXml = File.ReadAllText(filecmd)
                If ChkCeed.Checked Then
                    ' The default xmlns declaration is removed so that unprefixed XPath
                    ' expressions such as //Edit match the loaded nodes.
                    CeedXml = CeedXml.Replace(" xmlns=""http://www.winsoftsolution.com/""", "")
                End If
                document.LoadXml(CeedXml)
            ElseIf Value = -1 And ceedresponse <> "" And ceedresponse <> "1" And ChkCeed.Checked Then
                RunScript("ShowError('Error','" & ceedresponse & "');", False)
                ceedfile = "CEED_" & txtFile.Value.Trim & "_" & Format(Date.Now(), "dd-MM-yyyy HH-mm-ss") & ".txt"
                SaveTextToFile("Ceed Error :  " & Vitalmissingstr, Server.MapPath(".") + "\ReportFolder\" & ceedfile, "")
                Dim objCEEDDAL As New SettingsDAL
                Dim objceed As New HospitalSettingsDto
                Dim uploadsuccess As Boolean
                objceed = objCEEDDAL.GetHospitalSettings()
                uploadsuccess = UploadFile(Server.MapPath(".") + "\ReportFolder\" & ceedfile, objceed.FtpImagePath & "/EclaimSubDocs/" & ceedfile, objceed.FtpUserName, objceed.FtpPassword)
                If File.Exists(Server.MapPath(".") + "\ReportFolder\" & ceedfile) Then
                    Kill(Server.MapPath(".") + "\ReportFolder\" & ceedfile)
                End If
                eclaimgen.CeedMsg = Vitalmissingstr
                eclaimgen.Filepath = ceedfile
                hidRetsubno.Value = objEbi.SaveCeedlog(eclaimgen)
            End If
            Dim savetable As String = ""
            Dim CeedResponsevalue As Boolean = False
            Dim stbCeedresponse As New StringBuilder

            If ChkCeed.Checked Then
                Dim objCEEDBLL As New CeedBLL
                ' The //Edit path matches an Edit at any depth. If nothing was loaded into
                ' document, it returns Nothing and the table is skipped.
                Dim nodefield As XmlNode = document.SelectSingleNode("//Edit")
                If Not IsNothing(nodefield) Then
                    CeedResponsevalue = True
                    Dim internalcount As Integer = 0
                    Dim docname As String = ""
                    Dim patname As String = ""
                    Dim Patid As String = ""
                    Dim doctid As String
                    Dim Dadmid As String
                    Dim billNode As XmlNode
                    Dim dtpatdtls As New DataTable
                    ' Two outputs are built in parallel: stbCeedresponse holds the HTML table
                    ' shown on the page, and savetable holds plain text for the log.
                    stbCeedresponse.AppendLine("<table style='width:100%;font-size: 13px !important;' class='TableData FS11 TableDataHover CommonTable1 dataTable table1'><thead><tr><th>Bill#</th><th>Patient Id</th><th>Patient Name</th><th>Doctor Name</th><th>Activity Id</th><th>Type</th><th>CPT/Description</th><th>Comments</th></tr></thead><tbody style='font-size: 12px !important;'>")
                    For Each billNode In document.SelectNodes("/ArrayOfEdit/Edit")
                        ' A top-level Edit's ID is treated as the bill number. It looks up the
                        ' doctor name and the patient, where column 0 is the name and column 1 is
                        ' the id; blanks are used when no patient row comes back.
                        doctid = billNode("ID").InnerXml
                        docname = objEbi.GetDoctorname(doctid)
                        dtpatdtls = objEbi.GetPatientDetails(doctid)
                        If dtpatdtls.Rows.Count > 0 Then
                            patname = dtpatdtls.Rows(0)(0).ToString()
                            Patid = dtpatdtls.Rows(0)(1).ToString()
                        Else
                            patname = ""
                            Patid = ""
                        End If
                        Dadmid = billNode("RefNum").InnerXml
                        savetable = savetable & vbCrLf & "Bill No : " & doctid & vbCrLf
                        savetable = savetable & vbCrLf & "Patient Id : " & Patid & vbCrLf
                        savetable = savetable & vbCrLf & "Patient Name : " & patname & vbCrLf
                        savetable = savetable & vbCrLf & "Doctor Name : " & docname & vbCrLf
                        ' Each bill is reloaded into its own document so that the //Edit/Edit and
                        ' //Edit/ActivityEdit searches see only this bill's nodes, not the whole
                        ' response.
                        Dim custXmlDoc As New XmlDocument()
                        custXmlDoc.XmlResolver = Nothing
                        custXmlDoc.LoadXml(billNode.OuterXml)
                        Dim lineNodeEdit As XmlNode
                        Dim lineNodeActEdit As XmlNode
                        ' Each nested Edit carries ID, Rank and Comment. An ActivityEdit whose
                        ' EditId equals that ID produces one table row for the activity.
                        For Each lineNodeEdit In custXmlDoc.SelectNodes("//Edit/Edit")
                            Dim EditId As String = lineNodeEdit("ID").InnerXml
                            Dim Rank As String = lineNodeEdit("Rank").InnerXml
                            stbCeedresponse.AppendLine("<tr>")
                            For Each lineNodeActEdit In custXmlDoc.SelectNodes("//Edit/ActivityEdit")
                                If lineNodeActEdit("EditId").InnerXml = EditId Then
                                    stbCeedresponse.AppendLine("<td>" & doctid & "</td>")
                                    stbCeedresponse.AppendLine("<td>" & Server.HtmlEncode(Patid) & "</td>")
                                    stbCeedresponse.AppendLine("<td>" & Server.HtmlEncode(patname) & "</td>")
                                    stbCeedresponse.AppendLine("<td>" & Server.HtmlEncode(docname) & "</td>")
                                    savetable = savetable & "Activity ID : " & lineNodeActEdit("ID").InnerXml & vbCrLf
                                    stbCeedresponse.AppendLine("<td>" & lineNodeActEdit("ID").InnerXml & "</td>")
                                    savetable = savetable & "Type : " & Rank & vbCrLf
                                    stbCeedresponse.AppendLine("<td>" & Rank & "</td>")
                                    Dim dtCPTCode As New DataTable
                                    ' The activity code is looked up for a description, and the
                                    ' first row's Description is used. If nothing is found, the
                                    ' raw code is shown instead.
                                    dtCPTCode = objCEEDBLL.LoadSuggestedCPT(lineNodeActEdit("Code").InnerXml)
                                    If dtCPTCode.Rows.Count > 0 Then
                                        savetable = savetable & "CPT Code : " & dtCPTCode.Rows(0)("Description") & "" & vbCrLf
                                        stbCeedresponse.AppendLine("<td style='white-space: pre-wrap;max-width: 300px;'>CPT Code : " & Server.HtmlEncode(dtCPTCode.Rows(0)("Description").ToString) & "</td>")
                                    Else
                                        savetable = savetable & "CPT Code : " & lineNodeActEdit("Code").InnerXml & vbCrLf
                                        stbCeedresponse.AppendLine("<td style='white-space: pre-wrap;max-width: 300px;'>CPT Code : " & lineNodeActEdit("Code").InnerXml & "</td>")
                                    End If
                                    Dim strComment As String = ""
                                    ' Comment is split at its first colon. For "Missing dx: X1,
                                    ' Y2", InStr gives 11, so justification is "Missing dx:" and
                                    ' the right part " X1, Y2" becomes "X1','Y2" after the comma
                                    ' replacement and space removal. With no colon, justification
                                    ' is "" and the whole comment becomes the code list.
                                    Dim Diagnosiscode As String = Right(lineNodeEdit("Comment").InnerXml, Len(lineNodeEdit("Comment").InnerXml) - InStr(lineNodeEdit("Comment").InnerXml, ":")).Replace(",", "','")
                                    Dim justification As String = Left(lineNodeEdit("Comment").InnerXml, InStr(lineNodeEdit("Comment").InnerXml, ":")).Replace(",", "','")
                                    Diagnosiscode = Diagnosiscode.Replace(" ", "")
                                    savetable = savetable & justification
                                    strComment = strComment & justification
                                    ' The first matching diagnosis CodeDesc is appended after the
                                    ' justification; with no code list or no match, the raw
                                    ' comment is appended instead.
                                    If Diagnosiscode <> "" Then
                                        Dim dtDiagCode As DataTable = New DataTable
                                        dtDiagCode = objCEEDBLL.LoadSuggestedDiagnosis(Diagnosiscode)
                                        If dtDiagCode.Rows.Count > 0 Then
                                            savetable = savetable & dtDiagCode.Rows(0)("CodeDesc") & vbCrLf
                                            strComment = strComment & Server.HtmlEncode(dtDiagCode.Rows(0)("CodeDesc").ToString)
                                        Else
                                            savetable = savetable & lineNodeEdit("Comment").InnerXml & vbCrLf
                                            strComment += lineNodeEdit("Comment").InnerXml
                                        End If
                                    Else
                                        savetable = savetable & lineNodeEdit("Comment").InnerXml & vbCrLf
                                        strComment += lineNodeEdit("Comment").InnerXml
                                    End If
                                    stbCeedresponse.AppendLine("<td style='white-space: pre-wrap;max-width: 300px;'>" & strComment & "</td>")
                                    stbCeedresponse.AppendLine("</tr>")
                                End If
                            Next
                        Next
                    Next
                    stbCeedresponse.AppendLine("</tbody></table>")
                ElseIf (Value = 1 Or ceedresponse = "1") Then
                    savetable = "Success"
                Else
                    savetable = "Not Processed"
                End If
                ' The same HTML goes to the visible panel and to hdn_table.
                IPOtherItems.InnerHtml = stbCeedresponse.ToString()
                hdn_table.Value = stbCeedresponse.ToString()
            End If
            If ChkCeed.Checked Then
                ' CeedMsg is capped before saving: for example, 5200 characters are cut to the
                ' first 3999, while exactly 4000 are kept whole. ceedfile is whichever name was
                ' set above, or Nothing if none was.
                If Len(savetable) > 4000 Then
                    eclaimgen.CeedMsg = Left(savetable, 3999)
                    eclaimgen.Filepath = ceedfile
                    hidRetsubno.Value = objEbi.SaveCeedlog(eclaimgen)
                Else
                    eclaimgen.CeedMsg = savetable
                    eclaimgen.Filepath = ceedfile
                    hidRetsubno.Value = objEbi.SaveCeedlog(eclaimgen)
                End If
            End If
            ' With edits, both response panels are shown directly; without edits, LoadResponse
            ' runs first, then the panels are shown.
            If ChkCeed.Checked Then
                If CeedResponsevalue Then
                    RunScript("$('#divCeedResponse').show('2500');", True)
                    RunScript("$('#divOverlayCeedResponse').show('2500');", True)
                Else
                    RunScript("LoadResponse();", True)
                    RunScript("$('#divCeedResponse').show('2500');", True)
                    RunScript("$('#divOverlayCeedResponse').show('2500');", True)
                End If
            End If
        ElseIf Directupload = "Y" Or product = "Y" Then
            Dim UploadErrmsg As String = ""
            Dim ResponseVal As Byte() = Nothing
            Dim subgendirect As String
            If ChkTop.Checked = True Then
                subgendirect = "S"
            Else
                subgendirect = "N"
            End If
            ' Direct upload reads the login name and password through GetParmval and stops with a
            ' prompt if either row is missing. A DBNull value becomes 0.
            If Directupload = "Y" Then
                Dim fi As IO.FileInfo = New IO.FileInfo(filepath)
                Dim LogParamkey As String = ""
                Dim dtupload As New DataTable
                LogParamkey = "DHALoginName"
                dtupload = objEbi.GetParmval(LogParamkey)
                If dtupload.Rows.Count > 0 Then
                    dhalogin = IIf(IsDBNull(dtupload.Rows(0)("paramvalue")), 0, dtupload.Rows(0)("paramvalue"))
                Else
                    RunScript("ShowError('Warning','Set dha login name in eclaimSettings');", True)
                    Exit Sub
                End If
                LogParamkey = "DHALoginPassword"
                dtupload.Clear()
                dtupload = objEbi.GetParmval(LogParamkey)
                If dtupload.Rows.Count > 0 Then
                    dhapassword = IIf(IsDBNull(dtupload.Rows(0)("paramvalue")), 0, dtupload.Rows(0)("paramvalue"))
                Else
                    RunScript("ShowError('Warning','Set dha login password in eclaimsettings');", True)
                    Exit Sub
                End If
                Dim xmlContentsToAttach As Byte() = File.ReadAllBytes(filepath)
                ' The file bytes are uploaded under the bare file name. Any error text and any
                ' response bytes, decoded as ASCII, go to ~/DHALog/<name>.txt, and that log is
                ' opened in a new window when the result is not 0.
                Uploadresult = Transervice.UploadTransaction(dhalogin, dhapassword, xmlContentsToAttach, Filename, UploadErrmsg, ResponseVal)
                Dim ftplogpath As String = System.Web.HttpContext.Current.Server.MapPath("~") & "/DHALog/" & txtFile.Value.Trim() & ".txt"
                If UploadErrmsg <> "" Then
                    SaveTextToFile("File Upload Failed....UpError :  " & UploadErrmsg, ftplogpath, "")
                    If Not ResponseVal Is Nothing Then
                        Dim strResponse As String = System.Text.Encoding.ASCII.GetString(ResponseVal)
                        SaveTextToFile("Error Report :  " & strResponse, ftplogpath, "")
                    End If
                    If Uploadresult <> 0 Then '0 = Success Code
                        Dim FInfo As New IO.FileInfo(ftplogpath)
                        If FInfo.Exists Then
                            ftplogpath = "../DHALog/" & txtFile.Value.Trim() & ".txt"
                            ssql = "<script>window.open('" & ftplogpath & "','','toolbar=no,location=no,directories=no,status=no,menubar=yes,scrollbars=yes,copyhistory=no,resizable=yes');</script>"
                            ScriptManager.RegisterClientScriptBlock(Me, Me.GetType(), "openWindow", ssql, False)
                        End If
                    End If
                Else
                    ' When no error text came back, the log still receives an entry with an empty
                    ' message.
                    SaveTextToFile("UpError :  " & UploadErrmsg, ftplogpath, "")
                End If
            ElseIf product = "Y" Then
                ' The production-only path skips the upload by forcing a success code, so the save
                ' below always runs for it.
                Uploadresult = 0
            End If
            ' Any non-zero upload result ends with the fixed alert text, so no server-supplied
            ' text is placed in the script.
            If Uploadresult <> 0 Then
                UploadErrmsg = UploadErrmsg.Replace("<", "")
                UploadErrmsg = UploadErrmsg.Replace(">", "")
                UploadErrmsg = UploadErrmsg.Replace("'", "")
                UploadErrmsg = UploadErrmsg.Replace(",", "")
                UploadErrmsg = "File Upload Failed.... "
                ScriptManager.RegisterClientScriptBlock(Me, Me.GetType(), "setalert", "<script language='javascript'>" & "alert('" & UploadErrmsg & "');" & "</script>", False)
                Exit Sub
            End If
            Try
                Dim Eclaimbtngen As New EClaimbtngenerateDto
                Dim ListofDto As New List(Of EclaimbtngeneratedgecalimDto)
                Dim SubcomListofDto As New List(Of EclaimbtngeneratedgNwInsDto)
                Dim Dtoobj As EclaimbtngeneratedgecalimDto
                Eclaimbtngen.hidrefno = hidRefno.Value
                ' Val reads leading digits and gives 0 for non-numeric text; for example, "12x"
                ' becomes 12 and "abc" becomes 0.
                Eclaimbtngen.subrefno = CInt(Val(txtSubRefNo.Value))
                Eclaimbtngen.Filepath = filepath
                Eclaimbtngen.Fdate = Fdte
                Eclaimbtngen.Tdate = Tdte
                If ChkTop.Checked = True Then
                    Eclaimbtngen.ChkTop = True
                Else
                    Eclaimbtngen.ChkTop = False
                End If
                Eclaimbtngen.UserID = Session("UserCode")
                Eclaimbtngen.topclaim = subgendirect
                If rdobtnExclude.Checked = True Then
                    Eclaimbtngen.ChkExclude = True
                Else
                    Eclaimbtngen.ChkExclude = False
                End If
                If rdobtnInclude.Checked = True Then
                    Eclaimbtngen.ChkInclude = True
                Else
                    Eclaimbtngen.ChkInclude = False
                End If
                If chkNetwork.Checked = True Then
                    Eclaimbtngen.ChkNetwork = True
                Else
                    Eclaimbtngen.ChkNetwork = False
                End If
                If chkPharmacy.Checked = True Then
                    Eclaimbtngen.ChkPharmonly = True
                Else
                    Eclaimbtngen.ChkPharmonly = False
                End If
                Eclaimbtngen.TPAval = hidTPACode.Value
                Eclaimbtngen.Insval = HidInsCode.Value
                Eclaimbtngen.SplitVal = hidSplit.Value
                Eclaimbtngen.MHCode = Trim(Session("HoCode"))
                Eclaimbtngen.HospMulti = hdnhosMulti.Value
                ' Unlike the CEED DTO, these row entries carry no Ptpay or PtNo. subamount again
                ' comes from credit cell 8.
                For i = 0 To dgEclaim.Items.Count - 1
                    Dtoobj = New EclaimbtngeneratedgecalimDto
                    Dtoobj.chkflg = CType(dgEclaim.Items(i).FindControl("chkSelect"), CheckBox).Checked
                    Dtoobj.Strmodule = IIf(IsDBNull(dgEclaim.Items(i).Cells(1).Text), "", dgEclaim.Items(i).Cells(1).Text)
                    Dtoobj.strmuduleSlno = IIf(IsDBNull(dgEclaim.Items(i).Cells(12).Text), "", dgEclaim.Items(i).Cells(12).Text)
                    Dtoobj.StrInsSlno = IIf(IsDBNull(dgEclaim.Items(i).Cells(15).Text), "", dgEclaim.Items(i).Cells(15).Text)
                    Dtoobj.subamount = CDbl(IIf(IsDBNull(dgEclaim.Items(i).Cells(8).Text), "", dgEclaim.Items(i).Cells(8).Text))
                    ListofDto.Add(Dtoobj)
                Next
                Eclaimbtngen.RequestedComponents = ListofDto
                If rdobtnExclude.Checked = True Then
                    If chkNetwork.Checked = True Then
                        Dim subnet As String = hdnNscode.Value
                        Dim SplitedPharmSubNet() As String
                        SplitedPharmSubNet = Split(subnet, ",")
                        If SplitedPharmSubNet.Length > 0 Then
                            For i = 0 To SplitedPharmSubNet.Length - 1
                                Dim dv As New EclaimbtngeneratedgNwInsDto
                                dv.Pocode = SplitedPharmSubNet(i)
                                SubcomListofDto.Add(dv)
                            Next
                        End If
                    End If
                ElseIf rdobtnInclude.Checked = True Then
                    If chkNetwork.Checked = False Then
                        Dim incode As String = hdnNscode.Value
                        Dim SplitedInptSubNet() As String
                        SplitedInptSubNet = Split(incode, ",")
                        If SplitedInptSubNet.Length > 0 Then
                            For i = 0 To SplitedInptSubNet.Length - 1
                                Dim dv As New EclaimbtngeneratedgNwInsDto
                                dv.Incode = SplitedInptSubNet(i)
                                SubcomListofDto.Add(dv)
                            Next
                        End If
                    ElseIf chkNetwork.Checked = True Then
                        Dim subnet As String = hdnNscode.Value
                        Dim incode As String = hdn_Incode.Value
                        Dim SplitedPharmSubNet() As String
                        SplitedPharmSubNet = Split(subnet, ",")
                        Dim SplitedInptSubNet() As String
                        SplitedInptSubNet = Split(incode, ",")
                        If SplitedPharmSubNet.Length > 0 Then
                            For i = 0 To SplitedPharmSubNet.Length - 1
                                Dim dv As New EclaimbtngeneratedgNwInsDto
                                dv.Pocode = SplitedPharmSubNet(i)
                                SubcomListofDto.Add(dv)
                            Next
                        End If
                        If SplitedInptSubNet.Length > 0 Then
                            For i = 0 To SplitedInptSubNet.Length - 1
                                Dim dv As New EclaimbtngeneratedgNwInsDto
                                dv.Incode = SplitedInptSubNet(i)
                                SubcomListofDto.Add(dv)
                            Next
                        End If
                    End If
                End If
                Eclaimbtngen.SubComponents = SubcomListofDto
                ' The file on disk is replaced with PrintXML's output before Btngeneratefn runs,
                ' so the saved path and any opened window point to the rewritten content.
                Dim readdhaxml As String = File.ReadAllText(filepath)
                Dim next_dhaxml As String = PrintXML(readdhaxml)
                If File.Exists(filepath) Then
                    Kill(filepath)
                End If
                File.WriteAllText(filepath, next_dhaxml)
                ' Any non-empty ErrMsg from the save stops the run with a generic warning.
                Dim ErrMsg As String = objEbi.Btngeneratefn(Eclaimbtngen)
                If ErrMsg <> "" Then
                    RunScript("ShowError('Warning','Sorry, unable to save...something went wrong ');", False)
                    Exit Sub
                End If
                ' An empty hidRefno means a new submission, and the sub reference comes from
                ' GetSubrefno using GetMultihosp and the head office code. DBNull or no rows leave
                ' it at 0; otherwise the typed txtSubRefNo value is used.
                If hidRefno.Value = "" Then
                    Dim dtsubref As New DataTable
                    Dim mlthp As String = objEbi.GetMultihosp()
                    Dim hicode As String = Trim(Session("HoCode"))
                    dtsubref = objEbi.GetSubrefno(mlthp, hicode)
                    If dtsubref.Rows.Count > 0 Then
                        intSubRefNo = IIf(IsDBNull(dtsubref.Rows(0)("SubRef")), 0, dtsubref.Rows(0)("SubRef"))
                    End If
                Else
                    intSubRefNo = CInt(Val(txtSubRefNo.Value))
                End If
            Catch ex As Exception
                erstring = ex.Message
                RunScript("ShowError('Warning','" & erstring & "');", True)
                Exit Sub
            End Try
            If product = "Y" Then
                Dim fip As IO.FileInfo = New IO.FileInfo(filepath)
                If fip.Exists Then
                    ' The window opens ReportFolder/<Filename> relative to the page, the same file
                    ' written above, and ClearSelection runs before the script is registered.
                    ssql = "<script>window.open('ReportFolder/" & Filename & "','','toolbar=no,location=no,directories=no,status=no,menubar=yes,scrollbars=yes,copyhistory=no,resizable=yes');</script>"
                    ClearSelection()
                    ScriptManager.RegisterClientScriptBlock(Me, Me.GetType(), "Cnfm", ssql, False)
                End If
            End If
        Else
            ' The plain route does no database save: the existing file is rewritten with trimmed
            ' PrintXML output and opened in a new window.
            Dim fi As IO.FileInfo = New IO.FileInfo(filepath)
            If fi.Exists Then
                Dim next_dhaxml As String = File.ReadAllText(filepath)

                Dim dhaxml As String = PrintXML(next_dhaxml)
                If File.Exists(filepath) Then
                    Kill(filepath)
                End If
                File.WriteAllText(filepath, dhaxml.Trim)
                ssql = "<script>window.open('ReportFolder/" & Filename & "','','toolbar=no,location=no,directories=no,status=no,menubar=yes,scrollbars=yes,copyhistory=no,resizable=yes');</script>"
                ScriptManager.RegisterClientScriptBlock(Me, Me.GetType(), "Cnfm", ssql, False)
                ClearSelection()
            End If
        End If
        ' hidRefno is reset only when no early Exit Sub fired, so a failed run keeps its reference
        ' for the next attempt.
        hidRefno.Value = ""
    End Sub
#End Region
End Class
