Namespace Cylaza.Mediware.CAS.Domain
    Public Class InsuranceBLL
        Public Function FormatDecimal() As String
            ' Builds a format pattern from the hospital's count of decimal places: 2 gives "0.00",
            ' while 0 or a negative count gives "0".
            Dim places As Integer = CInt(DbHelper.Scalar("Select Hos_Decimal From Hospitalsettings"))
            Return If(places > 0, "0." & New String("0"c, places), "0")
        End Function

        Public Function GetHospitalDetails() As DataTable
            ' The ordering with Limit 1 returns only the hospital with the lowest Mh_Code.
            Return DbHelper.GetTable("Select Hoc_Name, Hoc_Address As Address, Hoc_Phone From Hospital Order By Mh_Code Limit 1")
        End Function
    End Class
End Namespace
