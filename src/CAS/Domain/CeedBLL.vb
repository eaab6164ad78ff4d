Namespace Cylaza.Mediware.CAS.Domain
    Public Class CeedBLL
        Public Function LoadSuggestedCPT(code As String) As DataTable
            Return DbHelper.GetTable("Select Cpt_Code || ' - ' || Cpt_Desc As Description From Cptmaster Where Cpt_Code = @p0", code)
        End Function

        Public Function LoadSuggestedDiagnosis(codes As String) As DataTable
            ' codes is the page's quoted list (A00','J00); the diagnoses come back as one text.
            Return DbHelper.GetTable("Select String_Agg(Ic_Code || ' - ' || Icc_Desc, ', ') As CodeDesc From Icdmaster Where Ic_Code = Any(@p0) Having Count(*) > 0", CObj(Split(codes, "','")))
        End Function
    End Class
End Namespace
