Namespace Cylaza.Mediware.CAS.Domain
    Public Class EclaimResubmissionBLL
        Public Function ExcludeIcd(dto As EclaimResubmissionDto) As Integer
            Throw New NotImplementedException()
        End Function
    End Class
End Namespace
