Namespace Cylaza.Mediware.CAS.Domain
    Public Class SettingsBLL
        Public Function GetEClaimSettings() As DataTable
            Throw New NotImplementedException()
        End Function

        Public Function GetHospitalSettings() As HospitalSettingsDto
            Return New SettingsDAL().GetHospitalSettings()
        End Function
    End Class
End Namespace
