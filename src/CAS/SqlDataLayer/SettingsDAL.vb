Namespace Cylaza.Mediware.CAS.SqlDataLayer
    Public Class SettingsDAL
        ''' <summary>The FTP and web paths of the hospital settings row.</summary>
        Public Function GetHospitalSettings() As HospitalSettingsDto
            ' Only the first row is read; any further rows are ignored.
            Dim table As DataTable = DbHelper.GetTable("Select Hos_FtpImagePath, Hos_FtpUserName, Hos_FtpPassword, Hos_WebImagePath From Hospitalsettings")
            Dim settings As New HospitalSettingsDto
            ' With no settings row, the DTO comes back with its fields left at their defaults.
            If table.Rows.Count > 0 Then
                ' DBNull.ToString gives an empty string, so a null column becomes "" here.
                settings.FtpImagePath = table.Rows(0)("Hos_FtpImagePath").ToString()
                settings.FtpUserName = table.Rows(0)("Hos_FtpUserName").ToString()
                settings.FtpPassword = table.Rows(0)("Hos_FtpPassword").ToString()
                settings.WebImagePath = table.Rows(0)("Hos_WebImagePath").ToString()
            End If
            Return settings
        End Function
    End Class
End Namespace
