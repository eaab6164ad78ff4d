Namespace Cylaza.Mediware.CAS.Core
    ''' <summary>
    ''' Holds an FTP image path with its login, and a web image path.
    ''' </summary>
    Public Class HospitalSettingsDto
        Public Property FtpImagePath As String
        Public Property FtpUserName As String
        Public Property FtpPassword As String
        Public Property WebImagePath As String
    End Class
End Namespace
