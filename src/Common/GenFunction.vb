''' <summary>General helpers shared by the hospital system's pages.</summary>
Public Class GenFunction
    ''' <summary>Appends the message and the exception to ~/ReportFolder/ErrorLog.txt.</summary>
    Public Sub AddToLogFile(ByVal message As String, ByVal ex As Exception, Optional ByVal extra1 As String = "", Optional ByVal extra2 As String = "")
        Dim path As String = HttpContext.Current.Server.MapPath("~/ReportFolder/ErrorLog.txt")
        File.AppendAllText(path, DateTime.Now.ToString("dd/MM/yyyy HH:mm:ss", CultureInfo.InvariantCulture) & " " & message & " " & extra1 & " " & extra2 & Environment.NewLine & ex.ToString() & Environment.NewLine)
    End Sub

    ''' <summary>A request without a signed-in user is sent to the sign-in page, which brings it back.</summary>
    Public Sub CheckSession()
        Dim context As HttpContext = HttpContext.Current
        If context.Session("UserCode") Is Nothing Then
            context.Response.Redirect("~/SignIn.aspx?ReturnUrl=" & HttpUtility.UrlEncode(context.Request.RawUrl), True)
        End If
    End Sub

    Public Function ConvertToDate(ByVal text As String, ByRef result As Date, ByVal format As String) As Boolean
        Return Date.TryParseExact(text, format, CultureInfo.InvariantCulture, DateTimeStyles.None, result)
    End Function

    Public Sub RunScript(ByVal page As Page, ByVal script As String, ByVal addScriptTag As Boolean)
        If addScriptTag Then
            script = "$(document).ready(function() {   " + script + "});"
        End If
        ScriptManager.RegisterClientScriptBlock(page, page.GetType(), Guid.NewGuid().ToString(), script, True)
    End Sub
End Class
