Imports System.Data
Imports System.Data.SqlClient
Imports System.IO
Imports System.Drawing.Printing

Imports Cylaza
Imports System.Web.Services
Imports System.Web.Script.Services
Imports System.Data.OleDb
Imports System.Web.UI.WebControls

Imports System.Linq

Imports System.Text
Imports System.Web
Imports System.Web.UI
Imports System.Data.SqlTypes
Imports System.Xml.XPath
Imports System.Reflection
Imports System.Data.Common
Imports System.Globalization
Imports System.Collections.Generic
Imports System.Net

Imports Cylaza.Mediware.CAS.Domain
Imports Cylaza.Mediware.CAS.Core
Imports Cylaza.Mediware.CAS.Utilities
Imports Cylaza.Mediware.CAS.SqlDataLayer
Imports System.Web.HttpContext


Partial Public Class Insurance_EClaimHome
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Exposed as a page method callable from client script, this builds a link to the menu entry
    ''' whose unique id is "PATIENT_SEARCH" and returns an empty string if any step throws.
    ''' </summary>
    <WebMethod()>
    Public Shared Function Patientmenu() As String
        Dim url As String
        Try
            Dim URLstring As String
            Dim Table As New DataTable
            Dim objMenuBll As New MenuBLL
            ' Only the first returned row is read; any further rows are ignored.
            Table = objMenuBll.GetMenuFromUniqId("PATIENT_SEARCH")
            If Table.Rows.Count > 0 Then
                ' Null columns become empty strings, so each parameter key still appears in the
                ' built link even when its value is missing.
                Dim submenuid = IIf(IsDBNull(Table.Rows(0).Item("NSUBMENU_ID")) = True, "", Table.Rows(0).Item("NSUBMENU_ID"))
                Dim Moduleid = IIf(IsDBNull(Table.Rows(0).Item("CMODULE")) = True, "", Table.Rows(0).Item("CMODULE"))
                Dim Mainmenuid = IIf(IsDBNull(Table.Rows(0).Item("NMAIN_MENU")) = True, "", Table.Rows(0).Item("NMAIN_MENU"))
                Dim Menuurl = IIf(IsDBNull(Table.Rows(0).Item("CMENU_URL")) = True, "", Table.Rows(0).Item("CMENU_URL"))
                ' Parameters are appended starting with "&", joining a query string already in
                ' CMENU_URL; with "p.aspx?a=1", submenu 5, main menu 2 and module "M" the result
                ' is "p.aspx?a=1&Nsubmenuid=5&Submenuid=2&Module=M". Submenuid carries the main
                ' menu value.
                URLstring = Menuurl & "&Nsubmenuid=" & submenuid & "&Submenuid=" & Mainmenuid & "&Module=" & Moduleid
            End If
            url = URLstring
        Catch ex As Exception
            url = ""
        End Try
        Return url
    End Function

    ''' <summary>
    ''' Accepts dates with one-digit day or month parts by padding them to two digits before an
    ''' exact parse. Returns False on a parse failure, and also when the text has fewer than three
    ''' slash-separated parts, because the index error is caught.
    ''' </summary>
    Function InPageConvertToDateTime(sDate As String, ByRef dReturnDate As Date, Optional sDateFormat As String = "dd/MM/yyyy hh:mm:ss tt") As Boolean
        Dim arr() As String
        Try
            ' Dashes become slashes, so "1-2-2024" and "1/2/2024" are handled alike.
            sDate = sDate.Replace("-", "/")
            arr = sDate.Split("/")
            ' Padding turns "1/2/2024 10:05:00 AM" into "01/02/2024 10:05:00 AM", which fits the
            ' fixed two-digit format.
            If (arr(0).Length = 1) Then
                sDate = "0" & arr(0) & "/"
            Else
                sDate = arr(0) & "/"
            End If

            If (arr(1).Length = 1) Then
                sDate = sDate & "0" & arr(1) & "/"
            Else
                sDate = sDate & arr(1) & "/"
            End If

            ' Everything after the second slash, including any time part, is kept unchanged.
            sDate = sDate & arr(2)

            ' The invariant culture fixes how the separators and the AM/PM designators are read,
            ' whatever the server's culture.
            If Date.TryParseExact(sDate, sDateFormat, CultureInfo.InvariantCulture, DateTimeStyles.AdjustToUniversal, dReturnDate) Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Appends one time-stamped line per call. It returns True on success; otherwise it returns
    ''' False and puts the exception message in ErrInfo.
    ''' </summary>
    Function SaveTextToFile(ByVal strData As String, Optional ByVal FullPath As String = "", Optional ByRef ErrInfo As String = "") As Boolean
        Dim bAns As Boolean = False
        Dim objReader As StreamWriter
        Try
            If FullPath.Length = 0 Then
                ' An empty path falls back to log.txt in ReportFolder under the application root.
                FullPath = HttpContext.Current.Server.MapPath("~") & "/ReportFolder/log.txt"
            End If
            ' True opens the file in append mode, creating it when it does not exist.
            objReader = New StreamWriter(FullPath, True)
            ' Each line starts with a 12-hour timestamp with milliseconds and AM/PM, then a colon
            ' and the text.
            objReader.WriteLine(DateTime.Now.ToString("dd/MM/yyyy hh:mm:ss.fff tt", CultureInfo.InvariantCulture) & ":" & strData)
            objReader.Close()
            bAns = True
        Catch Ex As Exception
            ErrInfo = Ex.Message
        End Try
        Return bAns
    End Function

    ''' <summary>
    ''' Copies a file from the FTP location in hospital settings into ReportFolder, keeping its
    ''' name. It returns True on success and logs and returns False on any failure.
    ''' </summary>
    Function DownloadFile(_FileName As String) As Boolean
        Dim ObjGenFun As New GenFunction
        Try
            Dim ftpUsername As String
            Dim ftpPassword As String
            Dim hospsett As New HospitalSettingsDto
            Dim settBll As New SettingsBLL
            Dim ftpURL As String
            hospsett = settBll.GetHospitalSettings()
            ftpURL = hospsett.FtpImagePath
            ftpUsername = hospsett.FtpUserName
            ftpPassword = hospsett.FtpPassword
            ' MapPath(".") resolves against the current page's folder, unlike the "~" root used by
            ' SaveTextToFile.
            Dim filePath = Server.MapPath(".") & "\ReportFolder\" & _FileName
            Dim reqFTP As FtpWebRequest
            ' The remote path is FtpImagePath plus "/EclaimSubDocs/" plus the name, the same
            ' subfolder the search links build under WebImagePath.
            reqFTP = DirectCast(FtpWebRequest.Create(ftpURL & "/EclaimSubDocs/" & _FileName), FtpWebRequest)
            _credentials = New NetworkCredential(ftpUsername, ftpPassword)
            ' Turning off keep-alive closes the FTP connection after this single request.
            reqFTP.KeepAlive = False
            reqFTP.Method = System.Net.WebRequestMethods.Ftp.DownloadFile
            reqFTP.Credentials = _credentials
            ' Using disposes the file, stream and response even if the copy throws.
            ' FileMode.Create overwrites any earlier local copy.
            Using ftpResponse As FtpWebResponse = DirectCast(reqFTP.GetResponse(), FtpWebResponse), responseStream As Stream = ftpResponse.GetResponseStream(), fs As New FileStream(filePath, FileMode.Create)
                responseStream.CopyTo(fs)
                fs.Flush()
            End Using
            Return True
        Catch ex As Exception
            ObjGenFun.AddToLogFile("Method : " & MethodBase.GetCurrentMethod().Name & " , Exception: " + ex.Message & " Exception Path : " & Current.Request.RawUrl, ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Page method that returns an HTML table of the CEC_MSG messages for a submission number. It
    ''' returns plain text when there are none and an empty string on any error.
    ''' </summary>
    <WebMethod()>
    Public Shared Function LoadResponse(paramData As Dictionary(Of String, String)) As String
        Dim objCeedBll As New CeedBLL
        Dim objEClaimBll As New EClaimBLL
        Dim Table As New DataTable
        Dim sBuilder As String
        Dim ji As Integer
        Dim objFunc As New GenFunction
        Dim setting As New HospitalSettingsDto
        Try
            Dim subno As String = ""
            ji = "1"
            ' A missing "Subno" key throws, which the Catch turns into an empty string.
            subno = paramData("Subno").Trim
            Table = objEClaimBll.LoadResponse(subno)
            If Table.Rows.Count > 0 Then
                sBuilder = "<table style='width:100%;font-size: 13px !important;' class='TableData FS11 TableDataHover CommonTable1 dataTable table1'><thead><th>Sl#</th><th>Message</th></thead><tbody style='font-size: 12px !important;'>"
                For Each row As DataRow In Table.Rows
                    sBuilder += "<tr>"
                    ' ji numbers the rows from 1 in table order.
                    sBuilder += "<td style='text-align:center'>" & ji & "</td>"
                    ' HtmlEncode makes markup in a message show literally, and pre-wrap keeps its
                    ' line breaks.
                    sBuilder += "<td style='white-space: pre-wrap;max-width: 300px;'>" & HttpUtility.HtmlEncode(row.Item("CEC_MSG").ToString()) & "</td>"
                    sBuilder += "</tr>"
                    ji = ji + 1
                Next
                sBuilder += "</tbody></table>"
                Return sBuilder
            Else
                sBuilder = "No response found."
                Return sBuilder
            End If
        Catch ex As Exception
            Dim Objgen As New GenFunction
            Objgen.AddToLogFile("Method : " & MethodBase.GetCurrentMethod().Name & " , Exception: " + ex.Message & " Exception Path : " & Current.Request.RawUrl, ex)
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Sends the table HTML held in hdn_table as an Excel download, framed by a hospital header and
    ''' a footer with the print time and user.
    ''' </summary>
    Protected Sub hidden_button_Click(sender As Object, e As EventArgs) Handles hidden_button.ServerClick
        Dim Dt As New DataTable()
        Dim objInsuranceBll As New InsuranceBLL()
        Dim sBuilder As New StringBuilder()
        Dim sw As New System.IO.StringWriter(sBuilder)
        Dim hw As New HtmlTextWriter(sw)
        Dim litstr As WebControls.Literal
        Try

            ' Clearing drops any buffered page output, so only the export content is sent.
            Response.Clear()
            Response.AddHeader("content-disposition", "attachment;filename=Response.xls")
            litstr = New WebControls.Literal()
            litstr.Text = hdn_table.Value
            ' The literal renders into the StringWriter, not the response, so the table waits in
            ' sBuilder until it is written after the header lines.
            litstr.RenderControl(hw)
            Dt = objInsuranceBll.GetHospitalDetails()
            If Dt.Rows.Count > 0 Then
                Response.Write("<center><span style='color:Purple'><b>" & Dt.Rows(0).Item("hoc_name").ToString() & "</b><br/>" & Dt.Rows(0).Item("Address").ToString() & "<br />" & Dt.Rows(0).Item("hoc_phone").ToString() & "</span></center><br>")
            End If
            Response.Write("<span style='color:Maroon'><b>Privavio Response</b><br /></span><br>")
            Response.Charset = ""
            Response.Cache.SetCacheability(HttpCacheability.NoCache)
            Response.ContentType = "application/vnd.ms-excel"
            ' Output order is hospital header, title, table, then footer.
            Response.Output.Write(sw.ToString())
            Response.Write("<br><span style='color:Purple;'>Date and Time : " & Format(DateTime.Now, "MMM d yyyy dddd HH:mm:ss") & "</span>")
            Response.Write("<br><span style='color:Purple;'>Printed User : " & Session("UserName") & "</span>")
            Response.Write("<br><span style='color:Purple;'></span>")
            ' Response.End raises ThreadAbortException to stop the page; the empty Catch below
            ' keeps that from being logged as an error.
            Response.[End]()

        Catch ex As Threading.ThreadAbortException
        Catch ex As Exception
            Dim ObjGenFun As New GenFunction()
            ObjGenFun.AddToLogFile("Method : " & MethodBase.GetCurrentMethod().Name & " , Exception: " + ex.Message & " Exception Path : " & Current.Request.RawUrl, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Checks the items flagged "Y" or "B" in the lab column for a missing LabResult and returns a
    ''' message naming the item, or an empty string when all of them have one.
    ''' </summary>
    Private Function GetLabResult(ModuleNo As String, BillMode As String) As String
        Dim objEClaimBll As New EClaimBLL
        Dim Result As String
        Dim Table As New DataTable
        Result = ""
        Try
            Table = objEClaimBll.GetLabResult(ModuleNo, BillMode, hdnhosMulti.Value)
            With Table
                Dim i As Integer
                Dim labFlag As Object
                Dim itemDesc As Object
                Dim labValue As Object
                For i = 0 To Table.Rows.Count - 1
                    ' A null lab flag reads as "N", so that item is not checked.
                    labFlag = IIf(IsDBNull(.Rows(i).Item("lab")), "N", .Rows(i).Item("lab"))
                    itemDesc = IIf(IsDBNull(.Rows(i).Item("itemdesc")), "N", .Rows(i).Item("itemdesc"))
                    If (labFlag = "Y" Or labFlag = "B") Then
                        ' A null result becomes "N", so a stored value of exactly "N" is treated
                        ' as empty too.
                        labValue = IIf(IsDBNull(.Rows(i).Item("LabResult")), "N", .Rows(i).Item("LabResult"))
                        If labValue = "N" Then
                            ' Result is overwritten on each match, so only the last item without a
                            ' result is named.
                            Result = "Lab result is empty in item " & itemDesc
                        End If
                    End If
                Next
            End With
            Return Result
        Catch ex As Exception
            Dim ObjGenFun As New GenFunction
            ObjGenFun.AddToLogFile("Method : " & MethodBase.GetCurrentMethod().Name & " , Exception: " + ex.Message & " Exception Path : " & Current.Request.RawUrl, ex)
        End Try
    End Function

    ''' <summary>
    ''' Places Dgbill's header and top pager in the table's thead and its bottom pager in tfoot, so
    ''' the rendered HTML has those sections.
    ''' </summary>
    Private Sub SetPager()
        Dim ObjGenFun As New GenFunction
        Try
            ' This renders header cells as th elements instead of td.
            Dgbill.UseAccessibleHeader = True
            ' These rows are Nothing when the grid has no header or pager, so each one is checked
            ' before use.
            If IsNothing(Dgbill.HeaderRow) <> True Then
                Dgbill.HeaderRow.TableSection = TableRowSection.TableHeader
            End If
            If IsNothing(Dgbill.TopPagerRow) <> True Then
                Dgbill.TopPagerRow.TableSection = TableRowSection.TableHeader
            End If
            If IsNothing(Dgbill.BottomPagerRow) <> True Then
                Dgbill.BottomPagerRow.TableSection = TableRowSection.TableFooter
            End If

        Catch ex As Exception
            ObjGenFun.AddToLogFile("Method : " & MethodBase.GetCurrentMethod().Name & " , Exception: " + ex.Message & " Exception Path : " & Current.Request.RawUrl, ex)
        End Try
    End Sub

End Class
