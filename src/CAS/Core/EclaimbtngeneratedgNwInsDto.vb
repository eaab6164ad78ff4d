Namespace Cylaza.Mediware.CAS.Core
    ''' <summary>
    ''' One payer row of a submission or run; blank codes are stored as null.
    ''' </summary>
    Public Class EclaimbtngeneratedgNwInsDto
        Public Property Pocode As String
        Public Property Incode As String
    End Class
End Namespace
