''' <summary>
''' A browser on the e-claim page as the README starts it (ECLAIM_URL, default the local nginx):
''' keeps the session cookie, reads the form fields of each answer and posts them back.
''' </summary>
Public Class PageClient
    Public Shared ReadOnly BaseUrl As String = If(Environment.GetEnvironmentVariable("ECLAIM_URL"), "http://127.0.0.1:8080")
    Public Const PagePath As String = "/Insurance/EClaim.aspx"

    Private ReadOnly http As HttpClient
    Public Html As String = ""
    Public Fields As New Dictionary(Of String, String)

    Public Sub New()
        http = New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer(), .AllowAutoRedirect = True})
        http.BaseAddress = New Uri(BaseUrl)
    End Sub

    ''' <summary>Signs in through the sign-in stand-in, as the hospital system would.</summary>
    Public Shared Function SignedIn(Optional userName As String = "ADMINUSR", Optional grpId As String = "G1", Optional hoCode As String = "H1") As PageClient
        Dim client As New PageClient()
        client.Send(New HttpRequestMessage(HttpMethod.Get, "/SignIn.aspx?UserCode=U1&UserName=" & userName & "&HoCode=" & hoCode & "&grpID=" & grpId))
        Return client
    End Function

    Public Function Open(Optional query As String = "") As PageClient
        Return Send(New HttpRequestMessage(HttpMethod.Get, PagePath & query))
    End Function

    ''' <summary>Posts the form back as the browser would, with the changes given (Nothing removes a field).</summary>
    Public Function PostBack(Optional eventTarget As String = "", Optional changes As Dictionary(Of String, String) = Nothing) As PageClient
        Dim form As New Dictionary(Of String, String)(Fields)
        form("__EVENTTARGET") = eventTarget
        If changes IsNot Nothing Then
            For Each change In changes
                If change.Value Is Nothing Then form.Remove(change.Key) Else form(change.Key) = change.Value
            Next
        End If
        Dim request As New HttpRequestMessage(HttpMethod.Post, PagePath & Query)
        request.Content = New FormUrlEncodedContent(form)
        Return Send(request)
    End Function

    ''' <summary>Form changes from name, value pairs.</summary>
    Public Shared Function Form(ParamArray pairs() As String) As Dictionary(Of String, String)
        Dim result As New Dictionary(Of String, String)
        For i = 0 To pairs.Length - 1 Step 2
            result(pairs(i)) = pairs(i + 1)
        Next
        Return result
    End Function

    ''' <summary>Presses a submit button (Button) of the page.</summary>
    Public Function Click(button As String, Optional changes As Dictionary(Of String, String) = Nothing) As PageClient
        Dim all As New Dictionary(Of String, String)
        If changes IsNot Nothing Then all = New Dictionary(Of String, String)(changes)
        all(button) = "x"
        Return PostBack("", all)
    End Function

    ''' <summary>A file the page links to, as the browser would fetch it.</summary>
    Public Function Fetch(path As String) As HttpResponseMessage
        Return http.GetAsync(path).Result
    End Function

    ''' <summary>Calls a page method with a JSON body and gives the JSON answer.</summary>
    Public Function PageMethod(name As String, json As String) As String
        Dim request As New HttpRequestMessage(HttpMethod.Post, PagePath & "/" & name)
        request.Content = New StringContent(json, System.Text.Encoding.UTF8, "application/json")
        Return http.SendAsync(request).Result.Content.ReadAsStringAsync().Result
    End Function

    Public Query As String = ""
    Public LastUrl As String = ""

    Private Function Send(request As HttpRequestMessage) As PageClient
        Dim response = http.SendAsync(request).Result
        LastUrl = response.RequestMessage.RequestUri.PathAndQuery
        If LastUrl.StartsWith(PagePath) Then Query = LastUrl.Substring(PagePath.Length)
        Html = response.Content.ReadAsStringAsync().Result
        Fields.Clear()
        For Each tag As Match In Regex.Matches(Html, "<input\b(?:[^>""]|""[^""]*"")*>", RegexOptions.IgnoreCase)
            Dim name = Attr(tag.Value, "name")
            If name Is Nothing Then Continue For
            Dim type = If(Attr(tag.Value, "type"), "text").ToLower()
            If (type = "checkbox" OrElse type = "radio") AndAlso Not tag.Value.Contains("checked") Then Continue For
            If type = "submit" OrElse type = "image" OrElse type = "button" Then Continue For
            Fields(name) = If(Attr(tag.Value, "value"), If(type = "checkbox" OrElse type = "radio", "on", ""))
        Next
        For Each tag As Match In Regex.Matches(Html, "<textarea\b[^>]*name=""([^""]*)""[^>]*>([^<]*)</textarea>", RegexOptions.IgnoreCase)
            Fields(HttpUtility.HtmlDecode(tag.Groups(1).Value)) = HttpUtility.HtmlDecode(tag.Groups(2).Value)
        Next
        Return Me
    End Function

    Private Shared Function Attr(tag As String, name As String) As String
        Dim m = Regex.Match(tag, "\s" & name & "=""([^""]*)""", RegexOptions.IgnoreCase)
        Return If(m.Success, HttpUtility.HtmlDecode(m.Groups(1).Value), Nothing)
    End Function

    ''' <summary>The value of a field as the page last sent it.</summary>
    Public Function Value(name As String) As String
        Dim result As String = Nothing
        Fields.TryGetValue(name, result)
        Return result
    End Function

    ''' <summary>The text of an element of the page, tags removed.</summary>
    Public Function Text(id As String) As String
        Dim m = Regex.Match(Html, "id=""" & id & """[^>]*>(.*?)</", RegexOptions.Singleline)
        Return If(m.Success, HttpUtility.HtmlDecode(m.Groups(1).Value).Trim(), Nothing)
    End Function

    ''' <summary>The bills of the grid: module, bill no., date, patient no., name, net, patient pay, credit, status.</summary>
    Public Function Grid() As List(Of String())
        Dim rows As New List(Of String())
        Dim start = Html.IndexOf("id=""dgEclaim""")
        If start < 0 Then Return rows
        For Each row As Match In Regex.Matches(Html.Substring(start, Html.IndexOf("</table>", start) - start), "<tr[^>]*>(.*?)</tr>", RegexOptions.Singleline)
            Dim cells = Regex.Matches(row.Groups(1).Value, "<td[^>]*>(.*?)</td>", RegexOptions.Singleline).Cast(Of Match).Select(Function(c) HttpUtility.HtmlDecode(Regex.Replace(c.Groups(1).Value, "<[^>]+>", "")).Trim()).ToList()
            Dim bill = Regex.Match(row.Groups(1).Value, "lbBillno"" value=""([^""]*)""")
            Dim status = Regex.Match(row.Groups(1).Value, "value=""([^""]*)"" name=""[^""]*txtstatus""")
            If status.Success Then rows.Add({cells(1), bill.Groups(1).Value, cells(3), cells(4), cells(5), cells(6), cells(7), cells(8), status.Groups(1).Value})
        Next
        Return rows
    End Function

    ''' <summary>The rows of the error table that Process writes: module, bill no., reason.</summary>
    Public Function ErrorTable() As List(Of String())
        Return Regex.Matches(Html, "<tr title='ItemClass' >(.*?)</tr>", RegexOptions.Singleline).Cast(Of Match).Select(Function(row) Regex.Matches(row.Groups(1).Value, "<td[^>]*>(.*?)</td>", RegexOptions.Singleline).Cast(Of Match).Skip(1).Take(3).Select(Function(c) Regex.Replace(c.Groups(1).Value, "<[^>]+>", "").Trim()).ToArray()).ToList()
    End Function

    ''' <summary>The messages the page queued with ShowError, in order.</summary>
    Public Function Messages() As List(Of String)
        Return Regex.Matches(Html, "ShowError\('\w+','([^']*)'\)").Cast(Of Match).Select(Function(m) m.Groups(1).Value).ToList()
    End Function
End Class
