Namespace Cylaza.Mediware.CAS.Domain
    Public Class CeedBLL
        Public Function LoadSuggestedCPT(code As String) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Function LoadSuggestedDiagnosis(codes As String) As DataTable
            Throw New NotImplementedException()
        End Function
    End Class
End Namespace
