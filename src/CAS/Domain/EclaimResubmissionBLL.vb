Namespace Cylaza.Mediware.CAS.Domain
    Public Class EclaimResubmissionBLL
        Public Function ExcludeIcd(dto As EclaimResubmissionDto) As Integer
            ' The bill's diagnoses (its admission's, its visit's and its own) that its scheme does not cover.
            Return CInt(DbHelper.Scalar("Select Count(*) From Claimbills c Join Patinsurance i On i.Ins_Slno = c.Ins_Slno " &
                "Join Patdiagnosis d On (d.Pdc_Reftype = 'IP' And d.Pdc_Refno = c.Ip_No) Or (d.Pdc_Reftype = 'VS' And d.Pdc_Refno = c.Vsc_Slno) Or (d.Pdc_Reftype = c.Module And d.Pdc_Refno = c.Slno) " &
                "Join Excludeicd x On x.Sc_Code = i.Sc_Code And x.Ic_Code = d.Icd_Code Where c.Module = @p0 And c.Slno = @p1", dto.Modules, dto.Diaslno))
        End Function
    End Class
End Namespace
