Imports System
Imports Microsoft.VisualBasic
Imports System.Web
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Text
Imports System.IO
Imports System.Text.RegularExpressions
Imports Cylaza.Sysatro.CAS.Domain
Imports System.Web.HttpContext

Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.WebControls.WebControl
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.HtmlControls.HtmlControl
Imports System.IO.File
Imports System.Net

Partial Class Insurance_EClaimHome
    Inherits System.Web.UI.Page

    Private Shared Function UploadFile(ByVal SourceFile As Byte(), ByVal FtpFileName As String, ByVal ftpUserName As String, ByVal ftpPassword As String, Optional ByVal ftppath As String = "", Optional ByVal filefolder As String = "", Optional ByVal filename As String = "") As Boolean
        Try


            Dim request As FtpWebRequest = WebRequest.Create(FtpFileName)

            request.Method = WebRequestMethods.Ftp.UploadFile

            Dim credentials As NetworkCredential = New NetworkCredential(ftpUserName, ftpPassword)

            request.Credentials = credentials

            request.UsePassive = True
            request.UseBinary = True
            request.KeepAlive = False

            Dim requestStream As Stream
            Dim buffer As Byte()

            Using fileStream As New FileStream(filename, FileMode.Open)
                ' VB array bounds are inclusive upper indexes, so a 10-byte file gives Byte(9),
                ' which holds 10 elements; a single Read call is relied on to fill it.
                buffer = New Byte(fileStream.Length - 1) {}
                fileStream.Read(buffer, 0, fileStream.Length)
                fileStream.Flush()
                fileStream.Close()
                fileStream.Dispose()

            End Using


            request.ContentLength = buffer.Length

            ' Closing the request stream finishes sending the data; the server's verdict is only
            ' read afterwards through GetResponse.
            requestStream = request.GetRequestStream()

            requestStream.Write(buffer, 0, buffer.Length)
            requestStream.Close()

            ' GetResponse waits for the server's final reply to the transfer, and a failure status
            ' surfaces here as a WebException handled below.
            Dim response As FtpWebResponse = request.GetResponse()
            response.Close()

            If New FileInfo(filename).Exists Then
                File.Delete(filename)
            End If

            Return True
        Catch e As WebException
            ' The local file is removed before logging and rethrowing, so a failed upload leaves
            ' nothing on disk either. The log text joins the method name, the error message and
            ' the raw URL of the current request, so this path needs HttpContext.Current to be
            ' set.
            If New FileInfo(filename).Exists Then
                File.Delete(filename)
            End If
            Dim response As FtpWebResponse = e.Response
            Dim objFunction As New GenFunction()
            objFunction.AddToLogFile("Method : " + System.Reflection.MethodInfo.GetCurrentMethod().Name + " , Exception: " + e.Message + " Exception Path : " + Web.HttpContext.Current.Request.RawUrl, e, "", "")
            ' Throw without an argument passes the original exception and its stack trace on to
            ' the caller.
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Prepares a value for a single-quoted JavaScript string inside a double-quoted javascript:
    ''' href. JavaScriptStringEncode escapes quotes and backslashes first. % becomes %25 because the
    ''' browser percent-decodes a javascript: URL before running it. HtmlAttributeEncode runs last,
    ''' so quotes and ampersands cannot end the href attribute. For example "50% off" is sent as
    ''' "50%25 off" and decoded back to "50% off" on click. Changing the order would double-encode a
    ''' value or undo a step.
    ''' </summary>
    Private Shared Function JsArg(ByVal value As String) As String
        Return HttpUtility.HtmlAttributeEncode(HttpUtility.JavaScriptStringEncode(value).Replace("%", "%25"))
    End Function

    ''' <summary>
    ''' Builds HTML from text, wrapping each case-insensitive occurrence of filter in a red span.
    ''' The filter is escaped, so it matches as literal text and not as a pattern. Text between
    ''' matches is HTML-encoded, and each match is replaced by the encoded filter as typed, not by
    ''' the matched characters. Example: text "A09X" with filter "a0" matches at index 0 with length
    ''' 2, giving a span holding "a0" followed by "9X".
    ''' </summary>
    Private Shared Function HighlightFilter(ByVal text As String, ByVal filter As String) As String
        Dim sb As New StringBuilder()
        Dim pos As Integer = 0
        For Each m As Match In Regex.Matches(text, Regex.Escape(filter), RegexOptions.IgnoreCase)
            sb.Append(HttpUtility.HtmlEncode(text.Substring(pos, m.Index - pos)))
            sb.Append("<span style='color:red'>" + HttpUtility.HtmlEncode(filter) + "</span>")
            ' pos marks the end of the last match, so the next Substring takes only the gap before
            ' the following match.
            pos = m.Index + m.Length
        Next
        ' Appends whatever follows the last match, or the whole text when nothing matched.
        sb.Append(HttpUtility.HtmlEncode(text.Substring(pos)))
        Return sb.ToString()
    End Function

    ''' <summary>
    ''' Page method that returns an HTML list of lookup results for the paramData keys "Type",
    ''' "sFilter" and "Base". Type "Icd" lists codes and "Diagnosis" lists descriptions. Each entry
    ''' is a link that hands the code, the description and Base to a client-side function. Any other
    ''' Type yields an empty string. A missing key or a lookup error reaches the Catch, and the
    ''' method returns "0".
    ''' </summary>
    <WebMethod()>
    Public Shared Function Loadicd(paramData As Dictionary(Of String, String)) As String
        Dim sbXml As New StringBuilder()
        Dim sResult As String
        sbXml.Append("")
        Try
            Dim ds As New DataSet
            Dim dt As New DataTable
            Dim vTypeName, vFilter As String
            Dim dr, dr1 As DataRow

            vTypeName = ""
            vFilter = ""
            Dim cls As New EClaimBLL
            ' Type and sFilter go straight to the lookup, whose rows must carry IC_CODE and
            ' ICC_DESC columns; the same filter is highlighted again in the visible text.
            dt = cls.GetICDValue(paramData.Item("Type"), paramData.Item("sFilter"))
            Select Case paramData.Item("Type")
                Case "Icd"
                    ' The list element is written only when rows exist, so no matches gives an
                    ' empty string rather than an empty list.
                    If dt.Rows.Count > 0 Then
                        sbXml.AppendLine("<Ul>")
                    End If
                    For Each dr In dt.Rows
                        sbXml.AppendLine("<li><a href=""javascript:InsertIcd('" + JsArg(dr("IC_CODE").ToString()) + "','" & JsArg(dr("ICC_DESC").ToString()) & "','" & JsArg(paramData.Item("Base")) & "');"">" & HighlightFilter(dr("IC_CODE").ToString(), paramData.Item("sFilter")) & "</a></li>")
                    Next
                    If dt.Rows.Count > 0 Then
                        sbXml.AppendLine("</Ul>")
                    End If
                Case "Diagnosis"
                    If dt.Rows.Count > 0 Then
                        sbXml.AppendLine("<Ul>")
                    End If
                    For Each dr1 In dt.Rows
                        ' Diagnosis links pass the description first and the code second, the
                        ' reverse of the Icd links, and the highlighted text is the description.
                        sbXml.AppendLine("<li><a href=""javascript:InsertDiagnosis('" + JsArg(dr1("ICC_DESC").ToString()) + "','" & JsArg(dr1("IC_CODE").ToString()) & "','" & JsArg(paramData.Item("Base")) & "');"">" & HighlightFilter(dr1("ICC_DESC").ToString(), paramData.Item("sFilter")) & "</a></li>")
                    Next
                    If dt.Rows.Count > 0 Then
                        sbXml.AppendLine("</Ul>")
                    End If
            End Select
            sResult = sbXml.ToString()
        Catch ex As Exception
            ' Assigning the integer 0 to a String gives "0", which the caller receives in place of
            ' HTML.
            sResult = 0
        End Try
        Return sResult
    End Function


    ''' <summary>
    ''' Page method that deletes the block-log entry for a module and serial number through
    ''' EClaimBLL. Only the module is trimmed, and any exception is reported as False rather than as
    ''' an error.
    ''' </summary>
    <System.Web.Services.WebMethod()>
    Public Shared Function Releaselock(ByVal sMod As String, ByVal SSlno As String) As Boolean
        Try
            Dim objEClaim As New EClaimBLL()
            Dim vblnReSave As Boolean
            vblnReSave = objEClaim.deletetransblcklog(sMod.Trim(), SSlno)
            Return vblnReSave
        Catch ex As Exception

            Return False
        End Try

    End Function


    ''' <summary>
    ''' Server-side counterpart of Releaselock that reads the module and serial number from hidden
    ''' fields. Its result is ignored, and the page always clears the patient number, hides the
    ''' patient info and shows the selection panel.
    ''' </summary>
    Protected Sub btndeltransblck_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btndeltransblck.ServerClick
        Dim objEClaim As New EClaimBLL()
        Dim vblnReSave As Boolean
        vblnReSave = objEClaim.deletetransblcklog(hidModule.Value.Trim(), hidSlno.Value)
        hidptno.Value = ""
        divPantientInfoTop.Style("display") = "none"
        divSelection.Style("display") = "block"

    End Sub


    ''' <summary>
    ''' Saves the unique-id text box of each row in dgSubSearch. Each call gets that row's
    ''' submission number, the single old value from ViewState("OldValue") and the session user
    ''' code. Processing stops at the first update that returns False, and the warning names that
    ''' row by its 1-based position; earlier rows are not revisited. When every row succeeds,
    ''' including an empty grid, "Data saved" is shown and the grid is cleared by binding Nothing.
    ''' </summary>
    Protected Sub btnsaveuno_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnsaveuno.ServerClick
        Dim objEClaim As New EClaimBLL()
        Dim blnResult As Boolean = True
        Dim I As Integer
        Dim vtxtunino As TextBox
        Dim vSubno As Label
        Dim vold As String
        vold = ViewState("OldValue")
        For I = 0 To dgSubSearch.Items.Count - 1
            ' FindControl looks the controls up by ID in each item's template, so the row layout
            ' must keep txtuniqid and lblsubno.
            vtxtunino = dgSubSearch.Items(I).FindControl("txtuniqid")
            vSubno = dgSubSearch.Items(I).FindControl("lblsubno")
            blnResult = objEClaim.UpdateuniqueId(vtxtunino.Text, vSubno.Text, vold, Session("UserCode"))
            If blnResult = False Then
                RunScript("ShowError('Warning','Unable to save dha unique no:" + vSubno.Text + " at row no:" + CStr(I + 1) + "');", False)
                Exit For
            End If
        Next
        If blnResult = True Then
            RunScript("ShowError('Warning','Data saved');", False)
            dgSubSearch.DataSource = Nothing
            dgSubSearch.DataBind()
        End If
    End Sub


    ''' <summary>
    ''' Fills a checkbox picker with HTML built from database rows. With a TPA code, a checked
    ''' chkNetwork lists networks into divNurseStationSel1; otherwise it lists insurance companies
    ''' there. With only an insurance code and chkNetwork checked, networks go into divInNetwork.
    ''' The TPA code takes precedence when both hidden fields are filled. Nothing is built for an
    ''' insurance code with chkNetwork unchecked.
    ''' </summary>
    Protected Sub btnfillgrid_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnfillgrid.ServerClick
        Dim sType As String
        If hidTPACode.Value <> "" Then

            If chkNetwork.Checked Then

                Dim dtTpaInsCode As New DataTable
                Dim ObjTpaMaster As New EClaimBLL

                dtTpaInsCode = ObjTpaMaster.GetNetworkDetails(hidTPACode.Value)

                If dtTpaInsCode.Rows.Count > 0 Then
                    Try
                        Dim dr As DataRow
                        Dim dvsbXmlclass As String
                        Dim dvsbXmlchecked As String
                        Dim htmlString As String
                        htmlString = ""
                        dvsbXmlclass = ""
                        dvsbXmlchecked = ""
                        htmlString = ""
                        dvsbXmlclass = ""
                        sType = hidTPACode.Value

                        If dtTpaInsCode.Rows.Count > 0 Then
                            htmlString = "<ul><span style=""line-height: 10px;margin-top: -10px;"" class='DocSelTitle'>Select Network<input type='checkbox' id='ChkAll' checked='checked' runat='server' style='float: right;margin-right: 30px;margin-top: -1px;'/></span> <img id='imgNurseClose' src='../Img/whiteclose.png' title='Close' class='BoxClose' style='background: rgb(100, 93, 93);width: 20px;height: 20px;margin-right: -3px;margin-top:-5px;opacity: 100;'>"

                            ' Select("", "Poc_Name") returns all rows sorted by network name, so
                            ' the list is alphabetical whatever order the query used.
                            For Each dr In dtTpaInsCode.Select("", "Poc_Name")
                                ' hdnNscode holds the comma-separated codes from an earlier fill.
                                ' When it is set, a network is marked Active and checked only if
                                ' its trimmed Po_Code is an exact element of that list; on the
                                ' first fill every network starts selected.
                                If hdnNscode.Value <> "" Then
                                    If Split(hdnNscode.Value, ",").Contains(Trim(dr("Po_Code").ToString())) Then
                                        dvsbXmlclass = " class='Active' "
                                        dvsbXmlchecked = " checked='checked' "
                                    Else
                                        dvsbXmlclass = ""
                                        dvsbXmlchecked = ""
                                    End If
                                Else
                                    dvsbXmlclass = " class='Active' "
                                    dvsbXmlchecked = " checked='checked' "
                                End If

                                ' Stextn, Ttextn and cnt are not declared in this handler, so they
                                ' build on whatever values they already hold. IIf adds a comma
                                ' only after the first code, so codes P1 then P2 give "P1,P2".
                                Stextn = Stextn & IIf(Stextn <> "", ",", "") & "" & Trim(dr("PO_CODE").ToString) & ""
                                Ttextn = Ttextn & IIf(Ttextn <> "", ",", "") & "" & Trim(dr("IN_CODE").ToString) & ""
                                cnt = cnt + 1
                                ' Each item carries its codes in data- attributes for client
                                ' script. The text is proper-cased, so "ALPHA CARE" shows as
                                ' "Alpha Care", followed by the insurance description, with DBNull
                                ' shown as empty. cnt numbers the checkbox ids chkProcedure1,
                                ' chkProcedure2 and so on.
                                htmlString = htmlString & "<li data-Nscode=" & HtmlAttr(dr("Po_Code")) & " data-incname=" & HtmlAttr(dr("Poc_Name")) & " data-pocpayerid=" & HtmlAttr(dr("POC_payerid")) & " data-INcode=" & HtmlAttr(dr("IN_Code")) & "><a href='#' " & dvsbXmlclass & ">" & Server.HtmlEncode(Trim(StrConv(Trim(dr("Poc_Name")), vbProperCase)) & "-" & Trim(StrConv(Trim(IIf(IsDBNull(dr("INC_DESC")) = True, "", dr("INC_DESC"))), vbProperCase))) & "<input type='checkbox' " & dvsbXmlchecked & " id=chkProcedure" & cnt.ToString & " checked='checked' style='float: right;margin-right: 19px;top: 3px;'/>" & "</a></li>"
                                ' hdn_concat is only appended to here, gaining one
                                ' "||code#name#payerid" segment per row, e.g. "||P1#Alpha#123".
                                hdn_concat.Value = hdn_concat.Value & "||" & dr("Po_Code") & "#" & dr("Poc_Name") & "#" & dr("Poc_payerid")
                            Next
                            htmlString = htmlString & "</ul>"

                            htmlString = htmlString & "<div Style='background-color: #e4e4e4; text-align: right;'>"
                            htmlString = htmlString & "<input type='button' class='NewButton' id='btnNurseOk' value='OK' runat='server' style='width: 55px;margin-top: 5px;margin-bottom: 5px;'/>"
                            htmlString = htmlString & "<input type='button' class='NewButton' id='btnNurseClose' value='Cancel' runat='server' style='width: 55px;margin-left: 4px' />"
                            htmlString = htmlString & "</div>"
                            divNurseStationSel1.InnerHtml = htmlString
                            lblNurseStationName.Text = "Network"
                            BTNprocedure.Visible = True

                            ' Writing the joined codes back to hdnNscode makes them the selection
                            ' test for the next fill, and hdn_count records how many checkboxes
                            ' were rendered.
                            hdnNscode.Value = Stextn
                            hdn_Incode.Value = Ttextn
                            hdn_count.Value = cnt

                        Else
                            divNurseStationSel1.InnerHtml = ""
                            RunScript("$('#divNurseStationSel1').hide();", True)
                        End If
                    Catch ex As Exception
                    End Try

                Else
                    ' When the TPA has no network rows, a warning is shown and the picker is left
                    ' as it was.
                    RunScript("ShowError('Warning','Set policy against TPA');", True)

                End If
            Else
                Dim dtTpaInsCode As New DataTable
                Dim ObjTpaMaster As New EClaimBLL
                Dim idx As Integer
                dtTpaInsCode = ObjTpaMaster.GetInsuranceforTPA(hidTPACode.Value)
                If dtTpaInsCode.Rows.Count > 0 Then
                    Try
                        Dim dr As DataRow
                        Dim dvsbXmlclass As String
                        Dim dvsbXmlchecked As String
                        Dim htmlString As String
                        htmlString = ""
                        dvsbXmlclass = ""
                        dvsbXmlchecked = ""
                        htmlString = ""
                        dvsbXmlclass = ""
                        idx = 0
                        sType = hidTPACode.Value
                        If dtTpaInsCode.Rows.Count > 0 Then

                            htmlString = "<ul><span style=""line-height: 10px;margin-top: -10px;"" class='DocSelTitle'>Select Insurance Company<input type='checkbox' id='ChkAll' runat='server' checked='checked' style='float: right;margin-right: 30px;margin-top: -1px;'/></span> <img id='imgNurseClose' src='../Img/whiteclose.png' title='Close' class='BoxClose' style='background: rgb(100, 93, 93);width: 20px;height: 20px;margin-right: -3px;margin-top:-5px;opacity: 100;'>"
                            ' Insurance companies are sorted by INC_DESC, their description,
                            ' rather than by code.
                            For Each dr In dtTpaInsCode.Select("", "INC_DESC")
                                ' Both outcomes of this test set the same values, so every
                                ' insurance company is rendered Active and checked whatever
                                ' hdnNscode holds.
                                If hdnNscode.Value <> "" Then
                                    If hdnNscode.Value.Contains(dr("IN_CODE").ToString()) Then
                                        dvsbXmlclass = " class='Active' "
                                        dvsbXmlchecked = " checked='checked' "
                                    Else
                                        dvsbXmlclass = " class='Active' "
                                        dvsbXmlchecked = " checked='checked' "
                                    End If
                                Else
                                    dvsbXmlclass = " class='Active' "
                                    dvsbXmlchecked = " checked='checked' "
                                End If


                                ' Only insurance codes are collected on this path; Ttextn and
                                ' hdn_Incode keep their previous values.
                                Stextn = Stextn & IIf(Stextn <> "", ",", "") & "" & Trim(dr("IN_CODE").ToString) & ""
                                idx = idx + 1
                                htmlString = htmlString & "<li data-Nscode=" & HtmlAttr(dr("IN_CODE")) & " data-incname=" & HtmlAttr(dr("INC_DESC")) & " data-pocpayerid=" & HtmlAttr(dr("InC_payerid")) & "><a href='#' " & dvsbXmlclass & ">" & Server.HtmlEncode(Trim(StrConv(Trim(dr("INC_DESC")), vbProperCase))) & "<input type='checkbox' " & dvsbXmlchecked & " id=chkProcedure" & idx.ToString & " checked='checked' style='float: right;margin-right: 19px;top: 3px;'/>" & "</a></li>"
                                ' Segments here are ordered code#payerid#description, unlike the
                                ' network segments, so any reader of hdn_concat must know which
                                ' list filled it.
                                hdn_concat.Value = hdn_concat.Value & "||" & dr("IN_CODE") & "#" & dr("InC_payerid") & "#" & dr("INC_DESC")

                            Next
                            htmlString = htmlString & "</ul>"

                            htmlString = htmlString & "<div Style='background-color: #e4e4e4; text-align: right;'>"
                            htmlString = htmlString & "<input type='button' class='NewButton' id='btnNurseOk' value='OK' runat='server' style='width: 55px;margin-top: 5px;margin-bottom: 5px;'/>"
                            htmlString = htmlString & "<input type='button' class='NewButton' id='btnNurseClose' value='Cancel' runat='server' style='width: 55px;margin-left: 4px' />"
                            htmlString = htmlString & "</div>"
                            divNurseStationSel1.InnerHtml = htmlString
                            lblNurseStationName.Text = "Insurance Company"

                            BTNprocedure.Visible = True

                            hdnNscode.Value = Stextn
                            ' idx restarts at zero on each fill, so the checkbox ids and hdn_count
                            ' here always begin from 1, unlike the network path that continues
                            ' cnt.
                            hdn_count.Value = idx
                        Else
                            divNurseStationSel1.InnerHtml = ""
                            RunScript("$('#divNurseStationSel1').hide();", True)
                        End If
                    Catch ex As Exception
                        ' Unlike the network branches, a failure here is shown to the user, with
                        ' the message JavaScript-encoded so quotes cannot break the ShowError
                        ' call.
                        Dim errorstring As String
                        errorstring = ex.Message
                        RunScript("ShowError('Warning','" & HttpUtility.JavaScriptStringEncode(errorstring) & "');", True)
                    End Try

                Else
                    ' Hiding trInsurance removes the insurance row when the TPA has no companies.
                    trInsurance.Visible = False
                    RunScript("ShowError('Warning','No insurance company found');", True)
                End If

            End If
        ElseIf HidInsCode.Value <> "" Then

            If chkNetwork.Checked = True Then

                Dim dtTpaInsCode As New DataTable
                Dim ObjTpaMaster As New EClaimBLL
                ' This path uses divInNetwork with its own close image and OK/Cancel ids
                ' (imgInsnetClose, btnInsnetOk, btnInsnetClose) instead of the TPA picker's
                ' elements.
                dtTpaInsCode = ObjTpaMaster.Getnetworkforgrid(HidInsCode.Value)

                If dtTpaInsCode.Rows.Count > 0 Then
                    Try

                        Dim dr As DataRow
                        Dim dvsbXmlclass As String
                        Dim dvsbXmlchecked As String
                        Dim htmlString As String
                        htmlString = ""
                        dvsbXmlclass = ""
                        dvsbXmlchecked = ""
                        htmlString = ""
                        dvsbXmlclass = ""

                        If dtTpaInsCode.Rows.Count > 0 Then
                            htmlString = "<ul><span style=""line-height: 10px;margin-top: -10px;"" class='DocSelTitle'>Select Network<input type='checkbox' id='ChkAll' checked='checked'  runat='server' style='float: right;margin-right: 30px;margin-top: -1px;'/></span> <img id='imgInsnetClose' src='../Img/whiteclose.png' title='Close' class='BoxClose' style='background: rgb(100, 93, 93);width: 20px;height: 20px;margin-right: 4px;margin-top:-4px;opacity: 100;'>"

                            For Each dr In dtTpaInsCode.Select("", "Poc_Name")
                                If hdnNscode.Value <> "" Then
                                    If Split(hdnNscode.Value, ",").Contains(Trim(dr("Po_Code").ToString())) Then
                                        dvsbXmlclass = " class='Active' "
                                        dvsbXmlchecked = " checked='checked' "
                                    Else
                                        dvsbXmlclass = ""
                                        dvsbXmlchecked = ""
                                    End If
                                Else
                                    dvsbXmlclass = " class='Active' "
                                    dvsbXmlchecked = " checked='checked' "
                                End If

                                cnt = cnt + 1
                                ' These checkboxes carry only the computed checked state, without
                                ' the fixed checked attribute of the TPA network list. hdnNscode,
                                ' hdn_count and the code lists are not updated afterwards.
                                htmlString = htmlString & "<li data-Nscode=" & HtmlAttr(dr("Po_Code")) & " data-incname=" & HtmlAttr(dr("Poc_Name")) & " data-pocpayerid=" & HtmlAttr(dr("Poc_payerid")) & "><a href='#' " & dvsbXmlclass & ">" & Server.HtmlEncode(Trim(StrConv(Trim(dr("Poc_Name")), vbProperCase))) & "<input type='checkbox' " & dvsbXmlchecked & " id=chkProcedure" & cnt.ToString & " style='float: right;margin-right: 19px;top: 3px;'/>" & "</a></li>"
                                hdn_concat.Value = hdn_concat.Value & "||" & dr("Po_Code") & "#" & dr("Poc_Name") & "#" & dr("Poc_payerid")
                            Next
                            htmlString = htmlString & "</ul>"

                            htmlString = htmlString & "<div Style='background-color: #e4e4e4; text-align: right;'>"
                            htmlString = htmlString & "<input type='button' class='NewButton' id='btnInsnetOk' value='OK' runat='server' style='width: 55px;margin-top: 5px;margin-bottom: 5px;'/>"
                            htmlString = htmlString & "<input type='button' class='NewButton' id='btnInsnetClose' value='Cancel' runat='server' style='width: 55px;margin-left: 4px' />"
                            htmlString = htmlString & "</div>"
                            divInNetwork.InnerHtml = htmlString
                            lblInsNetwork.Text = "Network"
                            BtnInsurane.Visible = True

                        Else
                            divInNetwork.InnerHtml = ""
                            RunScript("$('#divNurseStationSel1').hide();", True)
                        End If
                    Catch ex As Exception
                    End Try

                Else
                    ' When the insurance company has no network rows, a warning is shown and
                    ' divInNetwork keeps its previous content.
                    RunScript("ShowError('Warning','Set policy against insurance company');", True)

                End If


            End If
        End If

    End Sub

End Class
