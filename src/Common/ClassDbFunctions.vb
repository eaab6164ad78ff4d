Public Class ClassDbFunctions
    ''' <summary>The current error text, or a message naming the date when it is not a valid date and time.</summary>
    Public Function DateTimevalid(ByVal dateText As String, ByVal currentError As String) As String
        Dim parsed As Date
        If Date.TryParseExact(dateText, "dd/MM/yyyy hh:mm:ss tt", CultureInfo.InvariantCulture, DateTimeStyles.None, parsed) Then Return currentError
        Return "Invalid date " & dateText
    End Function

    ''' <summary>
    ''' Licence data is not decoded in this build: no licence is ever read from it, so the answer is
    ''' always empty.
    ''' </summary>
    Public Function GetDecriptData(ByVal cipherText As String, ByVal key As String) As String
        Return ""
    End Function
End Class
