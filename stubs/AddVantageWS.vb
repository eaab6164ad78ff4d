' Stand-in for the claim-edit (pre-adjudication) web service's proxy class AWMEREMed.AddVantageWS,
' with the types it answers in (Edit, EditDetail, ActivityEdit). It applies one edit of its own to
' the claim XML it is given: an activity code that appears more than once in a claim. Not the real
' service.
Namespace AWMEREMed
    Public Class AddVantageWS
        ''' <summary>The edits of each claim of the submission; the answer is an error text, or "" when checked.</summary>
        Public Function AddVantageEditCheckS(ByVal service As String, ByVal xml As String, ByVal user As String, ByVal pwd As String, ByRef edits As Object(), ByRef message As String) As String
            message = ""
            If String.IsNullOrEmpty(user) Or String.IsNullOrEmpty(pwd) Then Return "Invalid user name or password"
            Dim document As New XmlDocument
            document.LoadXml(xml)
            Dim found As New List(Of Edit)
            For Each claim As XmlNode In document.SelectNodes("/Claim.Submission/Claim")
                Dim diagnoses As String = String.Join(",", claim.SelectNodes("Diagnosis/Code").Cast(Of XmlNode).Select(Function(code) code.InnerText))
                Dim repeated = claim.SelectNodes("Activity").Cast(Of XmlNode).GroupBy(Function(activity) activity("Code").InnerText).Where(Function(code) code.Count() > 1).ToList()
                If repeated.Count = 0 Then Continue For
                found.Add(New Edit With {
                    .ID = claim("ID").InnerText,
                    .RefNum = (found.Count + 1).ToString(),
                    .Edits = repeated.Select(Function(code, i) New EditDetail With {.ID = (i + 1).ToString(), .Rank = "Error", .Comment = "Activity code " & code.Key & " is claimed more than once for diagnoses:" & diagnoses}).ToArray(),
                    .ActivityEdit = repeated.SelectMany(Function(code, i) code.Select(Function(activity) New ActivityEdit With {.EditId = (i + 1).ToString(), .ID = activity("ID").InnerText, .Code = code.Key})).ToArray()})
            Next
            If found.Count > 0 Then edits = found.ToArray()
            Return ""
        End Function

        ''' <summary>"1" when the submission could be checked, otherwise the error text.</summary>
        Public Function AddVantage_CrossWalkEdits(ByVal mode As Integer, ByVal xml As String, ByVal user As String, ByVal pwd As String) As String
            If String.IsNullOrEmpty(user) Or String.IsNullOrEmpty(pwd) Then Return "Invalid user name or password"
            Return "1"
        End Function
    End Class

    Public Class Edit
        Public Property ID As String
        Public Property RefNum As String
        <System.Xml.Serialization.XmlElement("Edit")> Public Property Edits As EditDetail()
        <System.Xml.Serialization.XmlElement("ActivityEdit")> Public Property ActivityEdit As ActivityEdit()
    End Class

    Public Class EditDetail
        Public Property ID As String
        Public Property Rank As String
        Public Property Comment As String
    End Class

    Public Class ActivityEdit
        Public Property EditId As String
        Public Property ID As String
        Public Property Code As String
    End Class
End Namespace
