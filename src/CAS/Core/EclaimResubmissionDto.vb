Namespace Cylaza.Mediware.CAS.Core
    ''' <summary>
    ''' Holds a bill number and its module, with a Diaslno.
    ''' </summary>
    Public Class EclaimResubmissionDto
        Public Property sBillno As String
        Public Property Modules As String
        Public Property Diaslno As String
    End Class
End Namespace
