' The page edits an e-claim bill, saves it, and marks a row of the dgEclaim grid as cleared,
' excluded or still in error. btnSave_Click copies the form's textboxes and hidden fields into an
' EClaimSaveDto and shows the business layer's result through a client script. btnUClose_Click
' first asks EclaimResubmissionBLL to exclude the bill. It then rewrites the bill's error-log file
' under ReportFolder, drops the status letters whose errors it removed, and recolours the row's
' status box and counter labels. ViewState("RowCount") picks the grid row, and hidModule and
' hidSlno identify the record for every business call. The FTP helpers need FolderCreate to run
' before the upload, and ibtnSearch_Click resets the page to its search panel.
Imports System.Web.UI.WebControls
Imports System.Data.OleDb
Imports System.Xml
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Net.Mail
Imports Cylaza.Sysatro.CAS.Domain
Imports System.IO
Imports Cylaza.Sysatro.CAS.SqlDataLayer
Imports System.Net
Imports Cylaza.Sysatro.CAS.Core
Imports System.Reflection

Partial Class Insurance_EClaimHome
    Inherits System.Web.UI.Page

#Region "Web Form Designer Generated Code"

    ''' <summary>
    ''' Returns the XML re-serialised with indentation. If the text fails to parse, the XmlException
    ''' is swallowed and xmlResult keeps its empty initial value, so callers get an empty string
    ''' rather than an error.
    ''' </summary>
    Public Shared Function PrintXML(ByVal XML As String) As String
        'Initialize variables
        Dim xmlResult As String = ""
        Dim ms As New System.IO.MemoryStream()
        'To convert XML to indented format
        Dim writer As XmlTextWriter = New XmlTextWriter(ms, System.Text.Encoding.Unicode)
        'To load the XML in XMLdoc
        Dim doc As XmlDocument = New XmlDocument()
        Try
            'To load and validate XML
            doc.LoadXml(XML)
            ' Formatting must be set before WriteContentTo, because the writer applies it while
            ' the content is written; setting it afterwards would give unindented output.
            writer.Formatting = Formatting.Indented
            'To write XML content in Indented format
            doc.WriteContentTo(writer)
            ' The writer buffers its output, so it must be flushed into the memory stream before
            ' anything is read back from ms.
            writer.Flush()

            'To convert content written in memory stream to string
            ms.Flush()
            ' Writing left the stream positioned at its end; rewinding to 0 lets ReadToEnd return
            ' the whole document instead of an empty string.
            ms.Position = 0
            Dim Sr As StreamReader = New StreamReader(ms)
            Dim Str As String = Sr.ReadToEnd()
            xmlResult = Str

        Catch ex As XmlException
            'Catching XML Exception 
        End Try
        'clean ups 
        ms.Close()
        ' Both the memory stream and the writer are released here after the result has already
        ' been copied into a string.
        writer.Close()

        Return xmlResult

    End Function

    ''' <summary>
    ''' Uploads one local file to the full FTP URL in Ftppath. It first calls FolderCreate for
    ''' "EclaimSubDocs/" using the hospital settings' FTP path and credentials, not the parameters
    ''' passed in. The method returns True after the server answers the upload, and False when
    ''' FolderCreate returns False.
    ''' </summary>
    Private Function UploadFile(ByVal SourceFile As String, ByVal Ftppath As String, ByVal ftpUserName As String, ByVal ftpPassword As String) As Boolean
        Dim Appsetting As New AppSettings

        Try
            Dim ftpRequest As FtpWebRequest = CType(WebRequest.Create(Ftppath), FtpWebRequest)
            ftpRequest.Method = WebRequestMethods.Ftp.UploadFile
            ftpRequest.Credentials = New NetworkCredential(ftpUserName, ftpPassword)
            ' Passive mode, binary transfer so bytes are sent without line-ending translation, and
            ' a control connection that is not kept open after this single request.
            ftpRequest.UsePassive = True
            ftpRequest.UseBinary = True
            ftpRequest.KeepAlive = False
            Dim sed As New SettingsDAL()
            Dim settings As New HospitalSettingsDto()

            settings = sed.GetHospitalSettings()
            ' The folder URL is FtpImagePath, then "/", then "EclaimSubDocs/", so the upload path
            ' in Ftppath must point inside that folder for the check to matter.
            If FolderCreate("EclaimSubDocs/", settings.FtpUserName, settings.FtpPassword, settings.FtpImagePath) = True Then
                ' The buffer holds the whole file. ReDim to Length - 1 gives exactly Length bytes
                ' (a 0-byte file gives an empty array). CInt makes files over Integer.MaxValue
                ' bytes throw OverflowException.
                Dim buffer As Byte()
                ' Open source file for reading 
                Using sourceStream As New FileStream(SourceFile, FileMode.Open)
                    ' Allocate byte buffer to hold file contents 
                    ReDim buffer(CInt(sourceStream.Length - 1))
                    ' Read file content into byte buffer 
                    sourceStream.Read(buffer, 0, CInt(sourceStream.Length))
                    sourceStream.Flush()
                    sourceStream.Close()
                End Using

                ' ContentLength is set from the buffer before the request stream is opened, so the
                ' server is told the exact size being sent.
                ftpRequest.ContentLength = buffer.Length
                Dim requestStream As Stream = ftpRequest.GetRequestStream()
                requestStream.Write(buffer, 0, buffer.Length)
                requestStream.Flush()
                requestStream.Close()

                ' Asking for the response completes the transfer and surfaces any server rejection
                ' as a WebException; the response is closed only to release the connection.
                Dim response As FtpWebResponse = CType(ftpRequest.GetResponse(), System.Net.FtpWebResponse)
                response.Close()
                Return True
            Else
                Return False
            End If
        Catch exWeb As System.Net.WebException

            ' FTP failures are written to the log file with the method name and request URL, then
            ' rethrown unchanged, so callers still receive the original WebException.
            Dim response As FtpWebResponse = DirectCast(exWeb.Response, FtpWebResponse)
            Dim gf As New GenFunction
            gf.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & exWeb.Message + " Exception Path : " + System.Web.HttpContext.Current.Request.RawUrl, exWeb, "", "")
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sends an FTP MKD for ftpPath + "/" + folder_name. When the server refuses because the folder
    ''' already exists, that refusal counts as success. Any other WebException is logged and
    ''' execution falls through to the final Return True.
    ''' </summary>
    Private Function FolderCreate(ByVal folder_name As String, ByVal userName As String, ByVal pass As String, ByVal ftpPath As String) As Boolean
        Try


            ' Get the object used to communicate with the server.
            Dim ftpRequest As FtpWebRequest = DirectCast(FtpWebRequest.Create(ftpPath + "/" + folder_name), FtpWebRequest)

            ftpRequest.Credentials = New NetworkCredential(userName, pass)
            ftpRequest.Method = WebRequestMethods.Ftp.MakeDirectory
            ftpRequest.KeepAlive = False


            Dim ftpResponse As FtpWebResponse = DirectCast(ftpRequest.GetResponse(), FtpWebResponse)
            ftpResponse.Close()



        Catch e As System.Net.WebException

            ' e.Response is Nothing when no FTP reply was received, for example on a connection
            ' failure, which is why each use below checks it first.
            Dim ftpResponse As FtpWebResponse = DirectCast(e.Response, FtpWebResponse)

            ' The server reports an existing directory as ActionNotTakenFileUnavailable (550), so
            ' that case returns True without logging.
            If ftpResponse IsNot Nothing AndAlso ftpResponse.StatusCode = FtpStatusCode.ActionNotTakenFileUnavailable Then 'for already folder exists
                Return True
            Else
                If ftpResponse IsNot Nothing Then ftpResponse.Close()
                Dim gf As New GenFunction
                gf.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & e.Message + " Exception Path : " + System.Web.HttpContext.Current.Request.RawUrl, e, "", "")
            End If

        End Try
        Return True

    End Function

    ''' <summary>
    ''' Maps a file name to a full path inside the page's ReportFolder, or returns Nothing.
    ''' GetFullPath collapses ".." segments first, so "..\x.txt" resolves outside the folder and
    ''' fails the StartsWith test. The Length test rejects an empty name, which would resolve to the
    ''' folder itself.
    ''' </summary>
    Private Function ResolveReportFile(ByVal fileName As String) As String
        Dim reportFolder As String = Path.GetFullPath(Server.MapPath(".") & "\ReportFolder\")
        Dim fullPath As String = Path.GetFullPath(reportFolder & fileName)
        If fullPath.Length > reportFolder.Length AndAlso fullPath.StartsWith(reportFolder, StringComparison.OrdinalIgnoreCase) Then
            Return fullPath
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Saves the edited bill through EClaimBLL.SaveEclaimDetails and reports the outcome in the
    ''' page's ShowError script dialog.
    ''' </summary>
    Protected Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click

        divSelection.Style("display") = "none"



        Try

            Dim billingDTO As New EClaimSaveDto

            Dim listBill As New List(Of EclaimSaveDETAILSDto)
            Dim BillBussniess As New EClaimBLL
            Dim updatenetstatus As Boolean
            billingDTO.smodule = hidModule.Value
            ' Val returns 0 for empty or non-numeric text and reads only the leading number, so
            ' "12.5abc" becomes 12.5. The current textbox amounts and the hidden Org values are
            ' both sent, so the business layer receives both sets.
            billingDTO.Credit = Val(txtCredit.Text)
            billingDTO.OrgCreditval = Val(hidOrgcredit.Value)
            billingDTO.OrgNet = Val(hidOrgnet.Value)
            billingDTO.ActCreditval = Val(txtCredit.Text)
            billingDTO.Gross = Val(txtgross.Text)
            billingDTO.ptPay = Val(txtPtpay.Text)

            billingDTO.Orgptpay = Val(hidOrgptpay.Value)
            billingDTO.ActPtpay = Val(txtPtpay.Text)

            billingDTO.Slno = hidSlno.Value
            billingDTO.PolicyNo = txtPolicyno.Value
            billingDTO.CardNo = txtCardno.Value
            billingDTO.InsSlno = hidInsslno.Value
            billingDTO.ApprvNo = txtApprno.Value
            billingDTO.ClaimNo = txtClaimno.Value

            billingDTO.VscSlno = hidVscslno.Value
            ' The user code and the trimmed HoCode both come from session state.
            billingDTO.UserID = CType(Session("UserCode"), String)

            billingDTO.Ptno = txtPtNo.Text
            billingDTO.MHcode = Trim(Session("HoCode"))

            ' The Boolean from the business layer alone decides whether a warning or a success
            ' message is shown; no exception is raised for a False result.
            updatenetstatus = BillBussniess.SaveEclaimDetails(billingDTO)
            If updatenetstatus = False Then
                RunScript("ShowError('" & "Warning" & "','" & "Sorry, Unable to save...something went wrong " & "');", False)
            Else
                RunScript("ShowError('" & "Info" & "','" & "Data saved successfully" & "');", False)
            End If
            ' The summary panel is hidden whichever message was shown.
            DivRightSummary.Style("display") = "none"

        Catch ex As Exception
            ' The exception text is URL-encoded before it is embedded in the script string, so
            ' characters such as spaces arrive encoded (a space becomes "+") in the message.
            erstring = Server.UrlEncode(ex.Message)
            RunScript("ShowError('" & "Warning" & "','" & erstring & "');", True)

        End Try
    End Sub

#End Region

#Region "  Button - Exclude"

    ''' <summary>
    ''' Excludes or clears the bill in the grid row stored in ViewState("RowCount"). It rewrites
    ''' that bill's error log without the resolved messages, updates the status letters and
    ''' counters, and resets the entry form.
    ''' </summary>
    Protected Sub btnUClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUClose.Click


        Dim RowIndex As Integer


        Dim billno As String

        Dim Excludeicd As Boolean = False
        Dim aryString() As String
        Dim k As Integer

        Dim p As Integer = 0
        Dim Excludelist As New EclaimResubmissionBLL
        Dim exitcludeDTO As New EclaimResubmissionDto
        Dim rmksdesc As String
        Dim dt As New DataTable
        Dim rmkswid As String
        Dim rowcount As Integer = 0
        Dim excludebilllist As Integer

        Dim Newstatus As String

        ' The bill number is read from the row's hidden hdnbillno input and is sent to the
        ' exclusion call below.
        billno = CType(dgEclaim.Items(ViewState("RowCount")).FindControl("hdnbillno"), HtmlInputHidden).Value
        Dim billlist As String = Me.hdnerrorlogbill.Value

        ' hdnerrorlogbill is a comma-separated bill list. If the page-level hdnbillno field, not
        ' the row's billno, equals any entry, the handler returns before changing anything.
        aryString = billlist.Split(New Char() {CChar(",")})
        For k = 0 To aryString.Length - 1
            If (Me.hdnbillno.Value = aryString(k)) Then
                Exit Sub
            End If
        Next

        exitcludeDTO.sBillno = billno
        exitcludeDTO.Modules = hidModule.Value

        exitcludeDTO.Diaslno = hidSlno.Value

        ' Any positive count from ExcludeIcd sets rowcount to 1, which later turns the row's
        ' status into "X" instead of "R" or "G".
        excludebilllist = Excludelist.ExcludeIcd(exitcludeDTO)

        If excludebilllist > 0 Then
            rowcount = 1
        End If


        ' RowIndex stays 0 when no row index was stored, so the first grid row is then the one
        ' updated.
        If (Me.ViewState("RowCount") IsNot Nothing) Then
            RowIndex = CType(Val(Me.ViewState("RowCount")), Integer)
        End If
        For p = 0 To dgEclaim.Items.Count - 1
            If (p = RowIndex) Then

                ' Cell 13 holds the row's outstanding error letters and cell 16 a "Y" remarks
                ' flag. Cell 14 is the text that the log lines below use to identify this bill.
                Newstatus = dgEclaim.Items(p).Cells(13).Text
                rmksdesc = dgEclaim.Items(p).Cells(16).Text
                rmkswid = dgEclaim.Items(p).Cells(19).Text

                ' The edited amounts are written back to the row using the numeric pattern in
                ' hdnDecimal; with "0.00", a gross of 12.5 shows as "12.50".
                dgEclaim.Items(p).Cells(6).Text = Format(Double.Parse(Val(txtgross.Text)), hdnDecimal.Value)
                dgEclaim.Items(p).Cells(7).Text = Format(Double.Parse(Val(txtPtpay.Text)), hdnDecimal.Value)
                dgEclaim.Items(p).Cells(8).Text = Format(Double.Parse(Val(txtCredit.Text)), hdnDecimal.Value)


                ' The log is rewritten only when the hidden path resolves to a file inside
                ' ReportFolder.
                If (hidErrorpath.Value <> "" AndAlso ResolveReportFile(hidErrorpath.Value) IsNot Nothing) Then
                    Dim FilePath As String = ResolveReportFile(hidErrorpath.Value)

                    ' All lines are read into memory before the file is deleted, and the file is
                    ' then recreated from that copy with only the kept lines.
                    Dim textlines() As String = File.ReadAllLines(FilePath)
                    If File.Exists(FilePath) Then
                        File.Delete(FilePath)
                    End If


                    Dim sw As StreamWriter = File.CreateText(FilePath)
                    For i As Integer = 0 To textlines.Length - 1

                        ' Filtering happens only while the status still holds at least one of C,
                        ' H, D, E or A; otherwise every line is copied unchanged.
                        If (Newstatus.Contains("C") = True Or Newstatus.Contains("H") = True Or Newstatus.Contains("D") = True Or Newstatus.Contains("E") = True Or Newstatus.Contains("A") = True) Then
                            ' Each message maps to one letter: MemberID not found to A (only when
                            ' a policy number has been entered), Gross check to C, missing ICD to
                            ' D, multiple principal diagnoses to E, and amount mismatch to H. For
                            ' example, status "CD" plus an "ICD Details not found for" line for
                            ' this bill leaves "C".
                            If (textlines(i).Contains("MemberID not found for " & dgEclaim.Items(p).Cells(14).Text) = True And txtPolicyno.Value.Trim() <> "") Then
                                Newstatus = Newstatus.Replace("A", "")
                            End If
                            If (textlines(i).Contains("Gross should be Greater than or Equal to Net + Patient Share for " & dgEclaim.Items(p).Cells(14).Text) = True) Then
                                Newstatus = Newstatus.Replace("C", "")
                            End If
                            If (textlines(i).Contains("ICD Details not found for " & dgEclaim.Items(p).Cells(14).Text) = True) Then
                                Newstatus = Newstatus.Replace("D", "")
                            End If

                            If (textlines(i).Contains("More than one principal diagnosis found against " & dgEclaim.Items(p).Cells(14).Text) = True) Then
                                Newstatus = Newstatus.Replace("E", "")
                            End If
                            If (textlines(i).Contains("Claim Amount is not tallied with Activity amount for " & dgEclaim.Items(p).Cells(14).Text) = True) Then
                                Newstatus = Newstatus.Replace("H", "")
                            End If

                            ' The line is left out of the new file exactly when it matches one of
                            ' the five messages above for this bill, even if that letter had
                            ' already been removed; all other lines are kept.
                            If ((textlines(i).Contains("MemberID not found for " & dgEclaim.Items(p).Cells(14).Text) = True And txtPolicyno.Value.Trim() <> "") Or (textlines(i).Contains("Gross should be Greater than or Equal to Net + Patient Share for " & dgEclaim.Items(p).Cells(14).Text) = True) Or (textlines(i).Contains("ICD Details not found for " & dgEclaim.Items(p).Cells(14).Text) = True) Or (textlines(i).Contains("More than one principal diagnosis found against " & dgEclaim.Items(p).Cells(14).Text) = True) Or (textlines(i).Contains("Claim Amount is not tallied with Activity amount for " & dgEclaim.Items(p).Cells(14).Text) = True)) Then
                            Else
                                sw.WriteLine(textlines(i))
                            End If
                        Else
                            sw.WriteLine(textlines(i))
                        End If
                    Next
                    ' Closing the writer flushes the kept lines to disk.
                    sw.Close()
                End If

                ' The reduced letter string replaces the row's status cell, so the next pass
                ' starts from the remaining errors.
                dgEclaim.Items(p).Cells(13).Text = Newstatus
                dgEclaim.Items(p).Focus()

                ' An empty DataGrid cell renders as "&nbsp;", so both forms mean no errors are
                ' left on the bill.
                If (Newstatus = "" Or Newstatus = "&nbsp;") Then

                    ' With no errors left, the row is selected, its remarks locked, the selection
                    ' filters disabled and the Generate button shown; GenerateSubRefNo is then
                    ' called.
                    CType(dgEclaim.Items(p).FindControl("chkSelect"), CheckBox).Checked = True
                    CType(dgEclaim.Items(p).FindControl("txtremarks"), HtmlTextArea).Attributes("disabled") = "disabled"

                    txtFrom.Disabled = True
                    txtTo.Disabled = True
                    chkPharmOnly.Enabled = False
                    rdobtnInclude.Enabled = False
                    rdobtnExclude.Enabled = False
                    txtInsurance.Disabled = True
                    Div_TPAName.Disabled = True
                    btnGenerate.Visible = True

                    GenerateSubRefNo()

                    ' An excluded bill is unselected again and its remarks reopened. The counter
                    ' for its old status drops by one and the excluded counter rises unless it was
                    ' already "X"; for example, "B" with counts 5 and 2 becomes 4 and 3.
                    If (rowcount > 0) Then

                        CType(dgEclaim.Items(p).FindControl("chkSelect"), CheckBox).Checked = False
                        CType(dgEclaim.Items(p).FindControl("txtremarks"), HtmlTextArea).Attributes("disabled") = ""
                        If (CType(dgEclaim.Items(p).FindControl("txtstatus"), TextBox).Text = "B") Then
                            lblBBills.Text = Val(lblBBills.Text) - 1
                        ElseIf (CType(dgEclaim.Items(p).FindControl("txtstatus"), TextBox).Text = "I") Then

                            lblIBills.Text = Val(lblIBills.Text) - 1
                        ElseIf (CType(dgEclaim.Items(p).FindControl("txtstatus"), TextBox).Text = "R") Then

                            lblRBills.Text = Val(lblRBills.Text) - 1
                        ElseIf (CType(dgEclaim.Items(p).FindControl("txtstatus"), TextBox).Text = "G") Then

                            lbGbills.Text = Val(lbGbills.Text) - 1
                        End If

                        If (CType(dgEclaim.Items(p).FindControl("txtstatus"), TextBox).Text <> "X") Then
                            lblexbills.Text = Val(lblexbills.Text) + 1
                        End If

                        CType(dgEclaim.Items(p).FindControl("txtstatus"), TextBox).Style.Add("background", "#F1B075")
                        CType(dgEclaim.Items(p).FindControl("txtstatus"), TextBox).Text = "X"
                        CType(dgEclaim.Items(p).FindControl("txtstatus"), TextBox).Style.Add("font-weight", "bold")
                        CType(dgEclaim.Items(p).FindControl("txtstatus"), TextBox).Style.Add("Color", "black")
                        CType(dgEclaim.Items(p).FindControl("txtstatus"), TextBox).Style.Add("text-align", "center")

                    Else
                        If (CType(dgEclaim.Items(p).FindControl("txtstatus"), TextBox).Text = "X") Then

                            lblexbills.Text = Val(lblexbills.Text) - 1
                        End If


                        If (rmksdesc = "Y") Then
                            If (CType(dgEclaim.Items(p).FindControl("txtstatus"), TextBox).Text = "B") Then

                                lblBBills.Text = Val(lblBBills.Text) - 1

                            End If
                        Else

                            If (CType(dgEclaim.Items(p).FindControl("txtstatus"), TextBox).Text = "I") Then
                                lblIBills.Text = Val(lblIBills.Text) - 1
                            End If
                        End If
                        ' A "Y" in cell 16 makes the bill "R", otherwise "G"; each counter rises
                        ' only when the status box did not already hold that letter, so repeated
                        ' clicks do not double-count.
                        If (dgEclaim.Items(p).Cells(16).Text = "Y") Then

                            If (CType(dgEclaim.Items(p).FindControl("txtstatus"), TextBox).Text <> "R") Then

                                lblRBills.Text = Val(lblRBills.Text) + 1

                            End If
                            CType(dgEclaim.Items(p).FindControl("txtstatus"), TextBox).Style.Add("background", "#CF9FFF")

                            CType(dgEclaim.Items(p).FindControl("txtstatus"), TextBox).Text = "R"
                            CType(dgEclaim.Items(p).FindControl("txtstatus"), TextBox).Style.Add("font-weight", "bold")
                            CType(dgEclaim.Items(p).FindControl("txtstatus"), TextBox).Style.Add("Color", "black")
                            CType(dgEclaim.Items(p).FindControl("txtstatus"), TextBox).Style.Add("text-align", "center")
                        Else
                            If (CType(dgEclaim.Items(p).FindControl("txtstatus"), TextBox).Text <> "G") Then
                                lbGbills.Text = Val(lbGbills.Text) + 1
                            End If
                            CType(dgEclaim.Items(p).FindControl("txtstatus"), TextBox).Style.Add("background", "#83CA9C")
                            CType(dgEclaim.Items(p).FindControl("txtstatus"), TextBox).Text = "G"
                            CType(dgEclaim.Items(p).FindControl("txtstatus"), TextBox).Style.Add("font-weight", "bold")
                            CType(dgEclaim.Items(p).FindControl("txtstatus"), TextBox).Style.Add("Color", "black")
                            CType(dgEclaim.Items(p).FindControl("txtstatus"), TextBox).Style.Add("text-align", "center")
                        End If

                    End If


                Else
                    ' While errors remain, only the remarks box is reopened; the status box and
                    ' the counters are left as they were.
                    CType(dgEclaim.Items(p).FindControl("txtremarks"), HtmlTextArea).Attributes("disabled") = ""


                End If

            End If


        Next

        ' The page returns from the detail view to the selection panels, and the entry fields are
        ' blanked so the next bill opens empty.
        divView.Style("display") = "none"
        divSelForm.Style("display") = "block"
        DivLegendBar.Style("display") = "block"
        lblMsg.Text = ""
        divView.Style("display") = "none"
        divSelForm.Style("display") = "block"
        divSelection.Style("display") = "block"
        DivLegendBar.Style("display") = "block"

        divSelection.Style("width") = "100%"
        txtInvNo.Text = ""
        txtInvDate.Text = ""
        txtPtNo.Text = ""
        txtPtName.Text = ""
        txtgross.Text = ""
        txtPtpay.Text = ""
        txtCredit.Text = ""


        lbldoctor.Text = ""
        lblinscompany.Text = ""
        lblspeciality.Text = ""
        txtsex.Text = ""
        txtmobile.Text = ""
        lblreceiverid.Text = ""
        lblpolicyname.Text = ""
        lblpayerid.Text = ""
        txtemail.Text = ""
        lblMsg.Text = ""
        hidPrimkey.Value = ""


        Dim EGSC As New EClaimBLL
        ' The business layer's deletetransblcklog is called with the trimmed module and the serial
        ' number after the grid has been updated.
        Dim excudetable As Boolean = EGSC.deletetransblcklog(Me.hidModule.Value.Trim(), Me.hidSlno.Value)
        Try
            ' Refocusing the stored row is wrapped so that a bad index is logged instead of
            ' failing the request.
            If (Me.ViewState("RowCount") IsNot Nothing) Then
                Dim rowfocus As Integer
                rowfocus = CInt(Val(Me.ViewState("RowCount")))

                dgEclaim.Items(rowfocus).Focus()
            End If
        Catch ex As Exception
            _genFunc.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message + " Exception Path : " + System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

#End Region


    ''' <summary>
    ''' Runs on txtgross's DataBinding event. Gross and credit plus patient pay are each rounded
    ''' through the hdnDecimal pattern before being compared, so with "0.00", 100 against 80.004 +
    ''' 20 gives 100.00 on both sides and no warning.
    ''' </summary>
    Protected Sub txtGross_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtgross.DataBinding

        Dim grosstext As Double = Val(txtgross.Text)
        Dim ptpaytext As Double = Val(txtPtpay.Text)
        Dim credittext As Double = Val(txtCredit.Text)
        Dim grossval As Double = Val(Format(grosstext, hdnDecimal.Value))

        Dim CrPtpay As Double = Val(Format(credittext + ptpaytext, hdnDecimal.Value))
        If (grossval <> CrPtpay) Then

            RunScript("ShowError('" & "Warning" & "','" & "Gross should be greater than or equal to credit + patient pay.. " & "');", True)
        End If
    End Sub


    ''' <summary>
    ''' Switches the page to the submission search panel, defaults both dates to today, clears the
    ''' insurance and TPA filters and their hidden codes, selects include and DHA, and empties both
    ''' result grids.
    ''' </summary>
    Protected Sub ibtnSearch_Click(ByVal sender As Object, ByVal e As System.Web.UI.ImageClickEventArgs) Handles ibtnSearch.Click
        divView.Style("display") = "none"
        divSelForm.Style("display") = "none"
        divSearch.Style("display") = "block"
        divSelection.Style("display") = "none"
        DivLegendBar.Style("display") = "none"
        divPantientInfoTop.Style("display") = "none"
        btnsaveuno.Style("display") = "none"

        txtSubFrom.Value = Format(DateTime.Today, "dd/MM/yyyy")
        txtSubTo.Value = Format(DateTime.Today, "dd/MM/yyyy")
        txtsubinsurance.Value = ""
        txtsubtpa.Value = ""
        Hidsubinccode.Value = ""
        Hidsubtpacode.Value = ""
        rbtnSubExclude.Checked = False
        rbtnSubInclude.Checked = True

        trSubTpa.Visible = True
        ' Binding Nothing clears any rows left in the two search grids from an earlier search.
        dgSubSearch.DataSource = Nothing
        dgSubSearch.DataBind()
        dgCeedSearch.DataSource = Nothing
        dgCeedSearch.DataBind()
        rdobtndha.Checked = True
        rdobtnceed.Checked = False

        txtSubRefNo.Value = ""
        txtRefNo.Focus()
    End Sub


End Class
