' Stand-in for the health authority's e-claim upload web service (its SOAP proxy class
' Dhaservice.ValidateTransactions). Not the real service.
Namespace Dhaservice
    Public Class ValidateTransactions
        Public Function UploadTransaction(ByVal login As String, ByVal pwd As String, ByVal fileContent As Byte(), ByVal fileName As String, ByRef errorMessage As String, ByRef errorReport As Byte()) As Integer
            Throw New NotImplementedException()
        End Function
    End Class
End Namespace
