Namespace Cylaza.Mediware.CAS.Domain
    Public Class MenuBLL
        Public Function GetMenuFromUniqId(uniqueId As String) As DataTable
            Throw New NotImplementedException()
        End Function
    End Class
End Namespace
