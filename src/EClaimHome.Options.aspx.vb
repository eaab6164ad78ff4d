' Code-behind for the e-claim page: the sub-insurance radio buttons switch the sub-TPA row on or
' off, and a split flag from EClaimBLL decides whether pharmacy-only rows appear.
Imports Microsoft.VisualBasic
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports System.Web.Services
Imports Cylaza.Sysatro.CAS.Domain
Imports Cylaza.Sysatro.CAS.Domain.BLL.COC
Imports Cylaza.Sysatro.CAS.Domain.Response
Imports Cylaza.Sysatro.CAS.SqlDataLayer
Imports System.Web.Script.Serialization.JavaScriptSerializer
Imports System.Web.Script.Serialization
Partial Class Insurance_EClaimHome
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Both radio buttons share this handler, so stale sub-insurance entries are cleared and the
    ''' grid rebound whichever is picked; excluding also clears TPA values.
    ''' </summary>
    Protected Sub rbtnSubInclude_CheckedChanged(sender As Object, e As EventArgs) Handles rbtnSubInclude.CheckedChanged, rbtnSubExclude.CheckedChanged
        txtsubinsurance.Value = ""
        Hidsubinccode.Value = ""
        BindSubDataGrid()
        If rbtnSubInclude.Checked = True Then
            trSubTpa.Visible = True
            txtsubinsurance.Value = ""
            Hidsubinccode.Value = ""
        ElseIf rbtnSubExclude.Checked = True Then
            trSubTpa.Visible = False
            txtsubtpa.Value = ""
            Hidsubtpacode.Value = ""
        End If
    End Sub
    Sub BindSubDataGrid()

    End Sub

    Sub CheckForSplit()
        Dim objEClaim As New EClaimBLL
        Dim Result As String = objEClaim.GetCheckforSplit()

        ' Only exactly "N" hides the rows; any other result, including an empty string, shows them
        ' and hides tdWrite.
        If Result = "N" Then
            trPharmOnly.Visible = False
            trSubPharmOnly.Visible = False
        Else
            trPharmOnly.Visible = True
            trSubPharmOnly.Visible = True
            tdWrite.Visible = False
        End If
        ' Keeps the raw result in hidSplit.
        hidSplit.Value = Result
    End Sub
    Protected Function chkSelect(ByVal chkAdd As String) As Boolean
        ' The comparison is case-sensitive, so "y" or an empty string returns False.
        If chkAdd = "Y" Then
            Return True
        Else
            Return False
        End If
    End Function

End Class
