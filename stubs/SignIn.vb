' Stand-in for the hospital system's sign-in: it takes the user from the query string (UserCode,
' UserName, HoCode, grpID), puts it into the session as the real sign-in does, and sends the user
' on to ReturnUrl (the e-claim page by default). Without a UserCode it shows a plain form.
Public Class SignIn
    Implements IHttpHandler, IRequiresSessionState

    Public ReadOnly Property IsReusable As Boolean Implements IHttpHandler.IsReusable
        Get
            Return True
        End Get
    End Property

    Public Sub ProcessRequest(ByVal context As HttpContext) Implements IHttpHandler.ProcessRequest
        Dim query = context.Request.QueryString
        If String.IsNullOrEmpty(query("UserCode")) Then
            context.Response.ContentType = "text/html"
            context.Response.Write("<html><body><form method='get'>")
            For Each key As String In New String() {"UserCode", "UserName", "HoCode", "grpID"}
                context.Response.Write(key & " <input name='" & key & "'><br>")
            Next
            context.Response.Write("<input type='hidden' name='ReturnUrl' value='" & HttpUtility.HtmlAttributeEncode(query("ReturnUrl")) & "'><input type='submit' value='Sign in'></form></body></html>")
            Return
        End If
        For Each key As String In New String() {"UserCode", "UserName", "HoCode", "grpID"}
            context.Session(key) = query(key)
        Next
        context.Response.Redirect(If(query("ReturnUrl"), "~/Insurance/EClaim.aspx"), False)
    End Sub
End Class
