Namespace Cylaza.Mediware.CAS.Domain
    Public Class DiagnoLinkBLL
        ''' <summary>A bill's lines as the invoice grid shows them (the item code under the name given), with what the e-claim needs of them.</summary>
        Private Function Invoices(moduleName As String, moduleSlno As String, internalCode As String) As DataTable
            ' internalCode becomes the double-quoted alias of Bdc_Itemcode, so the column name
            ' keeps that exact case, as the other quoted aliases do. Lines come in their serial
            ' order.
            Return DbHelper.GetTable("Select Bdd_Date As ""InvDate"", Bdc_Desc As ""Itemdesc"", Bdc_Code As ""Cptcode"", Bdc_Itemcode As """ & internalCode & """, Bdn_Qty As ""Qty"", " &
                "Bdn_Gross As ""Gross"", Bdn_Discount As ""Discount"", Bdn_Deduct As ""Deduct"", Bdn_Copayper As ""Copayper"", Bdn_Ptpay As ""Ptpay"", Bdn_Net As ""Claim"", " &
                "Bdl_Slno As ""Slno"", o.Doc_Moh, Ins_Approvalcode, Bdn_Eclaimtype As ""Eclaimtype"" From Billdetl d Left Join Doctor o On o.Do_Code = d.Do_Code Where Bdl_Module = @p0 And Bdl_Mainslno = @p1 Order By Bdl_Slno", moduleName, moduleSlno)
        End Function

        ''' <summary>
        ''' The item code comes back as InternalCode. The arguments arrive slno first and reach
        ''' Invoices module first.
        ''' </summary>
        Public Function GetOPInvoices(moduleSlno As String, moduleName As String) As DataTable
            Return Invoices(moduleName, moduleSlno, "InternalCode")
        End Function

        ''' <summary>
        ''' Admission bills are always read under module IPC, with the item code returned as
        ''' InternalCodeIP.
        ''' </summary>
        Public Function LoadIPInvoices(moduleSlno As String) As DataTable
            Return Invoices("IPC", moduleSlno, "InternalCodeIP")
        End Function
    End Class
End Namespace
