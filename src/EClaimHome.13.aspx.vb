Partial Class Insurance_EClaimHome
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Writes the Claim element of one ticked bill into the submission that btnGenerate_Click has
    ''' opened. A bill that cannot be written sets errflg False and errorstr.
    ''' </summary>
    Private Sub GenerateXmlFile(ByVal Strmodule As String, ByVal Moduleslno As String, ByVal Writer As XmlTextWriter, ByVal Gross As Double, ByVal Credit As Double, ByVal Ptpay As Double, ByVal dtOverCharge As DataTable, ByVal Incs As String, ByVal Attachment As String)
        Throw New NotImplementedException()
    End Sub
End Class
