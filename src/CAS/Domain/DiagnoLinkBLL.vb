Namespace Cylaza.Mediware.CAS.Domain
    Public Class DiagnoLinkBLL
        Public Function GetOPInvoices(moduleSlno As String, moduleName As String) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Function LoadIPInvoices(moduleSlno As String) As DataTable
            Throw New NotImplementedException()
        End Function
    End Class
End Namespace
