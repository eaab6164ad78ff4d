' Stand-in for the health authority's e-claim upload web service (its SOAP proxy class
' Dhaservice.ValidateTransactions). It refuses what the authority refuses outright (no credentials,
' a file that is not a well-formed claim submission, a header without sender or receiver, a record
' count that differs from the claims sent) and keeps an accepted file in the folder that the
' appSetting DhaUploadFolder names. Not the real service.
Namespace Dhaservice
    Public Class ValidateTransactions
        ''' <summary>0 when the file is accepted; otherwise -1, the error message and the error report.</summary>
        Public Function UploadTransaction(ByVal login As String, ByVal pwd As String, ByVal fileContent As Byte(), ByVal fileName As String, ByRef errorMessage As String, ByRef errorReport As Byte()) As Integer
            Dim errors As New List(Of String)
            If String.IsNullOrEmpty(login) Or String.IsNullOrEmpty(pwd) Then errors.Add("Login name and password are required")
            Dim document As New XmlDocument
            Try
                document.Load(New MemoryStream(fileContent))
                Dim header As XmlNode = document.SelectSingleNode("/Claim.Submission/Header")
                If header Is Nothing Then
                    errors.Add("The file is not a Claim.Submission with a Header")
                Else
                    If header.SelectSingleNode("SenderID[normalize-space()]") Is Nothing Then errors.Add("SenderID is missing")
                    If header.SelectSingleNode("ReceiverID[normalize-space()]") Is Nothing Then errors.Add("ReceiverID is missing")
                    Dim claims As Integer = document.SelectNodes("/Claim.Submission/Claim").Count
                    If Val(header.SelectSingleNode("RecordCount")?.InnerText) <> claims Or claims = 0 Then errors.Add("RecordCount does not match the " & claims & " claims in the file")
                End If
            Catch ex As XmlException
                errors.Add("The file is not well-formed XML: " & ex.Message)
            End Try
            If errors.Count > 0 Then
                errorMessage = errors(0)
                errorReport = Text.Encoding.ASCII.GetBytes(String.Join(Environment.NewLine, errors))
                Return -1
            End If
            Dim folder As String = HttpContext.Current.Server.MapPath(ConfigurationManager.AppSettings("DhaUploadFolder"))
            Directory.CreateDirectory(folder)
            File.WriteAllBytes(Path.Combine(folder, Path.GetFileName(fileName)), fileContent)
            errorMessage = ""
            errorReport = Nothing
            Return 0
        End Function
    End Class
End Namespace
