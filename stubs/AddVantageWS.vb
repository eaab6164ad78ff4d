' Stand-in for the claim-edit (pre-adjudication) web service's proxy class AWMEREMed.AddVantageWS.
' Not the real service.
Namespace AWMEREMed
    Public Class AddVantageWS
        Public Function AddVantageEditCheckS(ByVal service As String, ByVal xml As String, ByVal user As String, ByVal pwd As String, ByRef edits As Object(), ByRef message As String) As String
            Throw New NotImplementedException()
        End Function

        Public Function AddVantage_CrossWalkEdits(ByVal mode As Integer, ByVal xml As String, ByVal user As String, ByVal pwd As String) As String
            Throw New NotImplementedException()
        End Function
    End Class
End Namespace
