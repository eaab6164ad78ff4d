Namespace Cylaza.Mediware.CAS.Core
    ''' <summary>
    ''' The input to SaveEclaimDetails. smodule chooses which bill table gets ClaimNo and ApprvNo.
    ''' The Org values are the billed amounts and Gross, Credit and ptPay are the edited ones. When
    ''' any of these pairs differs, all six amounts are stored as the bill's conversion.
    ''' </summary>
    Public Class EClaimSaveDto
        Public Property smodule As String
        Public Property Credit As Double
        Public Property OrgCreditval As Double
        Public Property OrgNet As Double
        Public Property ActCreditval As Double
        Public Property Gross As Double
        Public Property ptPay As Double
        Public Property Orgptpay As Double
        Public Property ActPtpay As Double
        Public Property Slno As String
        Public Property PolicyNo As String
        Public Property CardNo As String
        Public Property InsSlno As String
        Public Property ApprvNo As String
        Public Property ClaimNo As String
        Public Property VscSlno As String
        Public Property UserID As String
        Public Property Ptno As String
        Public Property MHcode As String
    End Class
End Namespace
