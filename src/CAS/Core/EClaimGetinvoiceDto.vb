Namespace Cylaza.Mediware.CAS.Core
    ''' <summary>
    ''' Read by InvoiceHeaders and GetInvoicePBLdetails. ChkTop switches the list to the co-pay
    ''' insurance and its credit. ChkInclude is tested before ChkExclude, and ChkNetwork narrows
    ''' either one to networks. subrefno goes through Val.
    ''' </summary>
    Public Class EClaimGetinvoiceDto
        Public Property ChkTop As Boolean
        Public Property Chkpendbills As Boolean
        Public Property ChkNetwork As Boolean
        Public Property ChkInclude As Boolean
        Public Property ChkExclude As Boolean
        Public Property ChkPharm As Boolean
        Public Property subrefno As String
        Public Property Ttextn As String
        Public Property sSelected As String
        Public Property TPAval As String
        Public Property Insval As String
        Public Property Fdate As Date
        Public Property Tdate As Date
        Public Property SplitVal As String
        Public Property MHCode As String
        Public Property Hospmulti As String
    End Class
End Namespace
