Namespace Cylaza.Mediware.CAS.Domain
    Public Class EClaimBLL
        Public Function Btngeneratefn(dto As EClaimbtngenerateDto) As String
            Throw New NotImplementedException()
        End Function

        Public Function deletetransblcklog(moduleName As String, moduleSlno As String) As Boolean
            Throw New NotImplementedException()
        End Function

        Public Function ExcludeIcd(icdCode As String, scCode As String) As DataSet
            Throw New NotImplementedException()
        End Function

        Public Function GetApprIPC(ipNo As String, moduleSlno As String) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Function GetAttachment(billNo As String, billModeName As String, moduleName As String) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Function GetBILInvoiceDetails(moduleSlno As String, hosMulti As String, hoCode As String) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Function GetBillDetails(moduleName As String, moduleSlno As String, hosMulti As String, hoCode As String) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Function GetBILrefundmastdetials(moduleSlno As String, hosMulti As String, hoCode As String) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Function GetCalimformno(insCode As String) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Function GetCeedsubsearch(fromText As String, toText As String, fromDate As Date, toDate As Date, whereClause As String) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Function GetCheckforSplit() As String
            Return DbHelper.Scalar("Select Hos_Splitpharmacy From Hospitalsettings").ToString()
        End Function

        Public Function GetClaimIPC(moduleSlno As String) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Function GetClaimOPC(moduleSlno As String) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Function GetClaimPBL(moduleSlno As String) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Function GetConcode(hosMulti As String, hoCode As String) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Function GetconversionDetails(moduleSlno As String, moduleName As String, hosMulti As String, hoCode As String) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Function GetdgCeedSearch(subNo As Integer) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Function Getdgsubsearch(subNo As Integer) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Function GetDoctorname(id As String) As String
            Throw New NotImplementedException()
        End Function

        Public Function Getfilename(subNo As Integer) As String
            Throw New NotImplementedException()
        End Function

        Public Function GethospSenderID(pharmacyOnly As Boolean, hosMulti As String, hoCode As String) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Function geticdcount(icdCode As Object) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Function GetICDValue(icdType As String, filter As String) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Function GetIncode(subNo As Integer) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Function GetIncodeCeed(subNo As Integer) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Function GetIncpayerID(insCode As String) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Function GetInsuranceDesc(insCode As String) As String
            Throw New NotImplementedException()
        End Function

        Public Function GetInsuranceforTPA(tpaCode As String) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Function GetInsuranceNetwork(insCode As String) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Function GetInvoiceBILdetails(dto As EClaimGetinvoiceDto) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Function GetInvoiceDetails(kind As String, sql As String, a3 As String, a4 As String, a5 As String) As DataSet
            Throw New NotImplementedException()
        End Function

        Public Function GetInvoiceIPdetails(dto As EClaimGetinvoiceDto) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Function GetInvoiceOPbilldetails(dto As EClaimGetinvoiceDto) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Function GetInvoiceOPRdetails(dto As EClaimGetinvoiceDto) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Function GetInvoicePBLdetails(dto As EClaimGetinvoiceDto) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Function Getipicdcode(ipNo As String, hosMulti As String, hoCode As String) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Function GetIPrefundmastdetails(moduleSlno As String, hosMulti As String, hoCode As String) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Function GetLabResult(moduleNo As String, billMode As String, hosMulti As String) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Function GetLicenceval(hosMulti As String, hoCode As String) As String
            Throw New NotImplementedException()
        End Function

        Public Function GetLockCount(moduleSlno As String, moduleName As String) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Function GetMultihosp() As String
            Return DbHelper.Scalar("Select Hos_Multihosp From Hospitalsettings").ToString()
        End Function

        Public Function GetNetworkDetails(tpaCode As String) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Function Getnetworkforgrid(insCode As String) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Function getnurseassessment(admNo As String, a2 As String, a3 As String) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Function GetOPbilldiagnosisICD(moduleSlno As String, moduleName As String) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Function GetOpCommDet(fromDate As Date, toDate As Date, topUp As Boolean, hoCode As String, incs As String) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Function GetOPIcdCode(visitOrAdmNo As String, doctorIdOrCode As String, hosMulti As String, hoCode As String) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Function getoppatientcosult(admNo As String, a2 As String, a3 As String) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Function GetOPrefundmastdetails(moduleSlno As String, hosMulti As String, hoCode As String) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Function GetOPRInvoiceDetails(moduleSlno As String, hosMulti As String, hoCode As String) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Function GetParmval(paramKey As String) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Function GetPatientDetails(id As String) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Function GetPBLInvoiceDetails(moduleSlno As String, splitFlag As String, hosMulti As String, hoCode As String) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Function GetPBLrefunddetials(moduleSlno As String, hosMulti As String, hoCode As String) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Function Getpolicycode(subNo As Integer) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Function GetpolicycodeCeed(subNo As Integer) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Function GetPolicyDetails(policySlno As String, individualCode As String) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Function GetReceiptrefundmastdetails(moduleSlno As String, hosMulti As String, hoCode As String) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Function GetSubrefno(hosMulti As String, hoCode As String) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Function Getsubsearch(fromText As String, toText As String, fromDate As Date, toDate As Date, whereClause As String) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Function GetTpaname(tpaCode As String) As String
            Throw New NotImplementedException()
        End Function

        Public Function GetTPReceiverID(tpaCode As String) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Function GetUserRights(moduleName As String, nsubmenuId As String, groupId As Object) As DataTable
            Return DbHelper.GetTable("Select Nadd, Nedit, Ndelete, Npdf From Grouprights Where Grp_Id = @p0 And Cmodule = @p1 And Nsubmenu_Id = @p2", If(groupId Is Nothing, Nothing, groupId.ToString()), moduleName, nsubmenuId)
        End Function

        Public Function GetVitals(vscSlno As String, scode As String, hosMulti As String) As Boolean
            Throw New NotImplementedException()
        End Function

        Public Function LoadResponse(subNo As String) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Function PreviousVisit(ptNo As String, vscSlno As String) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Function SaveAttachment(fileName As String, billNo As String, topUp As String, mode As String) As Boolean
            Throw New NotImplementedException()
        End Function

        Public Function SaveCeedlog(dto As EClaimbtngenerateDto) As String
            Throw New NotImplementedException()
        End Function

        Public Function SaveEclaimDetails(dto As EClaimSaveDto) As Boolean
            Throw New NotImplementedException()
        End Function

        Public Function SaveVitals(ptNo As String, vscSlno As String, bps As String, bpd As String) As Boolean
            Throw New NotImplementedException()
        End Function

        Public Sub updateremarks(moduleName As String, moduleSlno As String, remarks As String)
            Throw New NotImplementedException()
        End Sub

        Public Function UpdateuniqueId(uniqueNo As String, subNo As String, oldValue As String, userCode As Object) As Boolean
            Throw New NotImplementedException()
        End Function
    End Class
End Namespace
