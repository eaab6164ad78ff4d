Namespace Cylaza.Mediware.CAS.Core
    ''' <summary>
    ''' One bill in the generate grid. Btngeneratefn claims it only when chkflg is set, keyed by
    ''' Strmodule and strmuduleSlno.
    ''' </summary>
    Public Class EclaimbtngeneratedgecalimDto
        Public Property chkflg As Boolean
        Public Property Strmodule As String
        Public Property strmuduleSlno As String
        Public Property StrInsSlno As String
        Public Property subamount As Double
        Public Property Ptpay As Double
        Public Property PtNo As String
    End Class
End Namespace
