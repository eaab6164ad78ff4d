Namespace Cylaza.Mediware.CAS.Domain
    Public Class MenuBLL
        Public Function GetMenuFromUniqId(uniqueId As String) As DataTable
            ' Matches the menu rows on Cuniq_Id; an unknown id gives an empty table.
            Return DbHelper.GetTable("Select Nsubmenu_Id, Cmodule, Nmain_Menu, Cmenu_Url From Menumaster Where Cuniq_Id = @p0", uniqueId)
        End Function
    End Class
End Namespace
