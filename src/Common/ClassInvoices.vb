''' <summary>
''' Its body declares no members, so it adds no state or behaviour.
''' </summary>
Public Class ClassInvoices
End Class
