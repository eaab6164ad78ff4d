Namespace Cylaza.Mediware.CAS.Core
    ''' <summary>
    ''' Btngeneratefn records a submission numbered subrefno and claims only the ticked
    ''' RequestedComponents. SaveCeedlog records a claim-edit run, and the database numbers it. Both
    ''' store SubComponents as payer rows. Btngeneratefn keeps only the file name of Filepath, while
    ''' SaveCeedlog keeps the whole path.
    ''' </summary>
    Public Class EClaimbtngenerateDto
        Public Property XMLFilename As String
        Public Property Fdate As Date
        Public Property Tdate As Date
        Public Property ChkTop As Boolean
        Public Property NonStdCode As Boolean
        Public Property UserID As String
        Public Property ChkExclude As Boolean
        Public Property ChkInclude As Boolean
        Public Property ChkNetwork As Boolean
        Public Property ChkPharmonly As Boolean
        Public Property TPAval As String
        Public Property Insval As String
        Public Property SplitVal As String
        Public Property MHCode As String
        Public Property HospMulti As String
        Public Property RequestedComponents As List(Of EclaimbtngeneratedgecalimDto)
        Public Property SubComponents As List(Of EclaimbtngeneratedgNwInsDto)
        Public Property CeedMsg As String
        Public Property Filepath As String
        Public Property hidrefno As String
        Public Property subrefno As Integer
        ''' <summary>
        ''' S marks a top-up submission, which sets each bill's top-up flag instead of its claim
        ''' flag.
        ''' </summary>
        Public Property topclaim As String
    End Class
End Namespace
