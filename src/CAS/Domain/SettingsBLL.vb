Namespace Cylaza.Mediware.CAS.Domain
    Public Class SettingsBLL
        Public Function GetEClaimSettings() As DataTable
            ' Each Paramid is upper-cased, so callers must look settings up with upper-case keys.
            Return DbHelper.GetTable("Select Upper(Paramid) As PARAMID, Paramvalue As PARAMVALUE From Eclaimsettings")
        End Function

        Public Function GetHospitalSettings() As HospitalSettingsDto
            ' Hands off to the data layer, which fills the DTO from the first settings row.
            Return New SettingsDAL().GetHospitalSettings()
        End Function
    End Class
End Namespace
