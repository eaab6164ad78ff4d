Namespace Cylaza.Mediware.CAS.Core
    ''' <summary>
    ''' Declares no members; the save path shown takes EClaimSaveDto.
    ''' </summary>
    Public Class EclaimSaveDETAILSDto
    End Class
End Namespace
