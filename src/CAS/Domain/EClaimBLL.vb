Namespace Cylaza.Mediware.CAS.Domain
    Public Class EClaimBLL
        ' The hospital row: the one of the session's MH code when several hospitals share the database.
        Private Const HospitalRow As String = " From Hospital Where (@p0 <> 'Y' Or Mh_Code = @p1) Order By Mh_Code Limit 1"

        ' The activity lines of a bill, under the names the page reads; the Where clause goes on after it.
        Private Const LineColumns As String = "d.Bdl_Module As ""Type"", d.Bdl_Slno As Slno, d.Bdd_Date As InvDate, d.Bdc_Code As Itemdesc, d.Bdc_Itemcode As Itemcode, " &
            "o.Doc_Moh, d.Bmc_Cnt, d.Ins_Approvalcode, d.Bdc_Desc As Servdesc, o.Doc_Name, o.Doc_Concpt, d.Bdc_Claimformno As claimFormNo, d.Bdc_Labresult As Labresult, " &
            "d.Bdn_Eclaimtype As Eclaimtype, d.Bdn_Qty As Qty, d.Bdn_Loose As Loose, d.Bdn_Net As Net, d.Bdn_Ptpay As Ptpay " &
            "From Billdetl d Left Join Doctor o On o.Do_Code = d.Do_Code Where d.Bdl_Module = @p0 And "

        ''' <summary>
        ''' The claimable bills of one module that the page's selection covers, as the page's own line
        ''' queries select them: audited credit bills of the TPA's chosen companies or networks, or of the
        ''' insurance company (and its chosen networks), billed in the date range, not yet claimed, or
        ''' claimed under dto.subrefno (with the pending ones when dto.Chkpendbills). A top-up claim goes to
        ''' the co-pay insurance and claims the co-pay credit. dto.Ttextn and dto.sSelected are the SQL
        ''' lists that the page builds.
        ''' </summary>
        Private Function InvoiceHeaders(dto As EClaimGetinvoiceDto, moduleName As String) As DataTable
            ' This is True only when the application setting Multi is Y and the page also asks for
            ' multi-hospital. For example, Multi Y with Hospmulti N gives False, so the Include
            ' filter matches on the company rather than the hospital.
            Dim multi As Boolean = ConfigurationManager.AppSettings("Multi") = "Y" And dto.Hospmulti = "Y"
            ' A top-up claim lists and tests the co-pay credit, and the insurance joined below is
            ' then the co-pay insurance.
            Dim credit As String = If(dto.ChkTop, "c.Copay_Credit", "c.Credit")
            ' The top-up test compares Topupclaim directly, so a bill whose flag is null is not
            ' listed. The normal test reads a null Claim as N, so such a bill is listed.
            Dim notClaimed As String = If(dto.ChkTop, "c.Topupclaim = 'N'", "Nvl(c.Claim, 'N') = 'N'")
            ' Every row is typed O. Inc_Memberid falls back to the policy number when the member
            ' ID is null or N. Only regular (BillMode R), uncancelled, audited bills with a
            ' positive credit qualify. The upper bound is the day after Tdate, so with Fdate 1
            ' March and Tdate 31 March a bill at 31 March 18:00 is still before 1 April and is
            ' listed.
            Dim sql As String = "Select 'O' As ""Type"", c.Slno, c.BillNo, c.BillMode, c.Ip_No, c.Vsc_Slno, c.Visitno, c.VisitDate, c.Pt_No, Initcap(t.Ptc_Desc) As ptype, " &
                "Decode(Nvl(i.Inc_Memberid, 'N'), 'N', i.Ins_Policyno, i.Inc_Memberid) As Inc_Memberid, p.Ptc_Civilcardno, c.Do_Code, i.Sc_Code, c.Hremarks, " &
                "c.Admitdate, c.StartDate, c.EndDate, c.Net, " & credit & " As Credit, c.PtPay, c.BillDate, Initcap(p.Ptc_Ptname) As Ptname, i.Ins_Slno, c.Ins_Opapprovalcode " &
                "From Claimbills c Join Patient p On p.Pt_No = c.Pt_No Join Pattype t On t.Pt_Code = p.Pt_Code " &
                "Join Patinsurance i On i.Ins_Slno = " & If(dto.ChkTop, "c.Copay_Insslno", "c.Ins_Slno") & " Join Policymaster m On m.Po_Code = i.Po_Code " &
                "Where c.Module = @p0 And c.BillMode = 'R' And Nvl(c.Cancel, 'N') = 'N' And Nvl(c.Audit, 'N') = 'Y' And c.BillDate >= @p1 And c.BillDate < @p2 And " & credit & " > 0 "
            ' With a submission number, the list holds the bills recorded under it for this
            ' module, under the name ClaimModule gives (IPC as IP), whose Claim is S; a null Claim
            ' reads as T and is left out. Chkpendbills adds the unclaimed bills inside the same
            ' brackets, so both sets are still bound by the date, credit and payer tests.
            If Trim(dto.subrefno) <> "" Then
                sql &= "And ((c.Slno In (Select Ins_Mainslno From Ins_Claimstatus Where Ins_Subno = @p3 And Ins_Module = @p4) And Nvl(c.Claim, 'T') = 'S')" & If(dto.Chkpendbills, " Or " & notClaimed, "") & ") "
            Else
                ' Without a submission number, only bills not yet claimed are listed.
                sql &= "And " & notClaimed & " "
            End If
            ' @p5 is the session's MH code, and the Include and Exclude branches reuse the same
            ' slot.
            If dto.Hospmulti = "Y" Then sql &= "And c.Mh_Code = @p5 "
            ' TPA claims: with multi, the policy must belong to that TPA and to this hospital;
            ' otherwise the patient's company must be the policy's company. In both cases the
            ' patient's TPA must be TPAval, and with ChkNetwork the policy must be among the
            ' selected networks, otherwise the company must be among the selected companies. With
            ' neither box ticked, no payer filter is added.
            If dto.ChkInclude Then
                sql &= If(multi, "And i.Tp_Code = m.Tp_Code And m.Mh_Code = @p5 ", "And i.In_Code = m.In_Code ") & "And i.Tp_Code = @p6 " &
                    If(dto.ChkNetwork, "And m.Po_Code In (" & dto.sSelected & ") ", "And i.In_Code In (" & dto.Ttextn & ") ")
            ElseIf dto.ChkExclude Then
                ' Direct insurance: the patient's insurance has no TPA and is with Insval, which
                ' must also be the policy's company. With multi, the policy must belong to this
                ' hospital, and ChkNetwork narrows the list to the selected policies.
                sql &= If(multi, "And m.Mh_Code = @p5 ", "") & "And i.Tp_Code Is Null And i.In_Code = m.In_Code And i.In_Code = @p7 " &
                    If(dto.ChkNetwork, "And m.Po_Code In (" & dto.sSelected & ") ", "")
            End If
            ' All eight values are passed whatever text was built, so each keeps its slot. Adding
            ' one day to Tdate makes the range end-exclusive. subrefno goes through Val, so 12
            ' gives 12 and blank gives 0, and @p3 is only referenced when subrefno is not blank.
            Return DbHelper.GetTable(sql & "Order By c.BillDate, c.Slno", moduleName, dto.Fdate.Date, dto.Tdate.Date.AddDays(1), CInt(Val(dto.subrefno)),
                ClaimModule(moduleName), dto.MHCode, dto.TPAval, dto.Insval)
        End Function

        ''' <summary>The table of a module's bills, the prefix of its columns, and the module Ins_Claimstatus records.</summary>
        Private Shared Function BillTable(moduleName As String) As String
            ' BIL, OPR, PBL and any other name outside IPC and OPC share Billmast. BillPrefix maps
            ' names the same way, so the columns built from it exist in the table chosen here.
            Return If(moduleName = "IPC", "Disbillmast", If(moduleName = "OPC", "Opbillmast", "Billmast"))
        End Function

        Private Shared Function BillPrefix(moduleName As String) As String
            ' The prefix starts every column built from it; for example, PBL gives Bmc_Slno,
            ' Bmc_Claim and Bmc_Topupclaim.
            Return If(moduleName = "IPC", "Dmc", If(moduleName = "OPC", "Opc", "Bmc"))
        End Function

        Private Shared Function ClaimModule(moduleName As String) As String
            ' IPC and OPC are recorded as IP and OP, and other names are recorded unchanged.
            ' InvoiceHeaders matches status rows through the same mapping.
            Return If(moduleName = "IPC", "IP", If(moduleName = "OPC", "OP", moduleName))
        End Function

        ''' <summary>The activity lines of one bill.</summary>
        Private Function InvoiceLines(moduleName As String, moduleSlno As String) As DataTable
            ' LineColumns ends with an open And, so the bill-number test completes the Where
            ' clause.
            Return DbHelper.GetTable("Select " & LineColumns & "d.Bdl_Mainslno = @p1 Order By d.Bdl_Slno", moduleName, moduleSlno)
        End Function

        ''' <summary>The refunds against a bill, summed; no row when there are none.</summary>
        Private Function Refunds(moduleName As String, moduleSlno As String) As DataTable
            ' Without the Having, a sum over no refunds would still return one row of nulls.
            Return DbHelper.GetTable("Select Sum(Rfn_Net) As Net, Sum(Rfn_Ptpay) As Ptpay, Sum(Rfn_Credit) As Credit From Refundmast Where Rfc_Module = @p0 And Rfc_Mainslno = @p1 Having Count(*) > 0", moduleName, moduleSlno)
        End Function

        ''' <summary>The latest vitals of a visit taken by the nurse (N) or in the consultation (C).</summary>
        Private Function Vitals(vscSlno As String, source As String) As DataTable
            ' Takes the newest row by Vtl_Slno, and returns an empty table when the visit has none
            ' from that source.
            Return DbHelper.GetTable("Select Opn_Sbp, Opn_Dbp From Vitals Where Vsc_Slno = @p0 And Vtc_Source = @p1 Order By Vtl_Slno Desc Limit 1", vscSlno, source)
        End Function

        ''' <summary>The ICD codes of an admission (IP), a visit (VS, by the doctor when one is given) or a bill (its module).</summary>
        Private Function Diagnoses(refType As String, refNo As String, doctor As String) As DataTable
            ' A null doctor is sent as empty text, which the @p2 = '' test turns into no doctor
            ' filter.
            Return DbHelper.GetTable("Select Icd_Code, Pdn_Primary As ""Primary"" From Patdiagnosis Where Pdc_Reftype = @p0 And Pdc_Refno = @p1 And (@p2 = '' Or Do_Code = @p2) Order By Pdc_Slno", refType, refNo, If(doctor, ""))
        End Function

        ''' <summary>
        ''' Returns an empty string on success and the exception's message otherwise, so callers
        ''' test for empty text rather than catch. The steps run in order: the submission row, the
        ''' payer rows, then a status row and a flag update for each ticked bill.
        ''' </summary>
        Public Function Btngeneratefn(dto As EClaimbtngenerateDto) As String
            ' Records the submission (a number already recorded, as a resubmission's is, is recorded again) with its companies and
            ' networks, and marks each ticked bill as claimed under it (a top-up submission marks the top-up).
            Try
                ' Only ticked rows count, both for the pharmacy flag and for the bills that get
                ' claimed.
                Dim ticked = dto.RequestedComponents.Where(Function(bill) bill.chkflg).ToList()
                ' The flag is Y only when pharmacy is split (SplitVal not N) and every ticked bill
                ' is PBL; otherwise it is null. With no bill ticked, All is true, so the flag is Y
                ' whenever pharmacy is split.
                Dim pharmacyOnly As String = If(dto.SplitVal <> "N" And ticked.All(Function(bill) bill.Strmodule = "PBL"), "Y", Nothing)
                ' For a number that already exists, only Inc_Filename and Ind_Date change, and the
                ' dates, payer codes, flags and user keep their first values. Blank TPA or company
                ' codes are stored as null. Only the file name part of Filepath is kept, which
                ' Getfilename later prefixes with ReportFolder/.
                DbHelper.Execute("Insert Into Ins_Submission (Inn_Subno, Ind_Subfrom, Ind_Subto, Inc_Tpcode, Inc_Incode, Inc_Filename, Inc_Pharmonly, Inc_Topup, Inc_User, Mh_Code) " &
                    "Values (@p0, @p1, @p2, Nullif(@p3, ''), Nullif(@p4, ''), @p5, @p6, @p7, @p8, @p9) On Conflict (Inn_Subno) Do Update Set Inc_Filename = @p5, Ind_Date = Now()",
                    dto.subrefno, dto.Fdate, dto.Tdate, dto.TPAval, dto.Insval, IO.Path.GetFileName(dto.Filepath), pharmacyOnly, If(dto.topclaim = "S", "Y", "N"), dto.UserID, dto.MHCode)
                ' Clearing before inserting makes a resubmitted number's payer rows exactly those
                ' now chosen, instead of adding to the old ones.
                DbHelper.Execute("Delete From Ins_Subnetwork Where Inn_Subno = @p0", dto.subrefno)
                For Each network In dto.SubComponents
                    ' Columns are positional: submission number, policy code, company code. Blank
                    ' codes are stored as null, which is how GetIncode and Getpolicycode tell the
                    ' rows apart.
                    DbHelper.Execute("Insert Into Ins_Subnetwork Values (@p0, Nullif(@p1, ''), Nullif(@p2, ''))", dto.subrefno, network.Pocode, network.Incode)
                Next
                For Each bill In ticked
                    ' The status row uses the ClaimModule name, which InvoiceHeaders matches when
                    ' it lists this submission again. On Conflict Do Nothing stops a bill already
                    ' recorded from failing the run.
                    DbHelper.Execute("Insert Into Ins_Claimstatus Values (@p0, @p1, @p2) On Conflict Do Nothing", dto.subrefno, ClaimModule(bill.Strmodule), bill.strmuduleSlno)
                    Dim prefix As String = BillPrefix(bill.Strmodule)
                    ' An OPC bill gives Update Opbillmast Set Opc_Claim = 'S' Where Opc_Slno =
                    ' @p0, or Opc_Topupclaim = 'Y' on a top-up run.
                    DbHelper.Execute("Update " & BillTable(bill.Strmodule) & " Set " & prefix & If(dto.topclaim = "S", "_Topupclaim = 'Y'", "_Claim = 'S'") & " Where " & prefix & "_Slno = @p0", bill.strmuduleSlno)
                Next
                Return ""
            Catch ex As Exception
                Return ex.Message
            End Try
        End Function

        ''' <summary>
        ''' True when a lock row was removed and False when the bill held none; this releases the
        ''' lock that GetLockCount takes.
        ''' </summary>
        Public Function deletetransblcklog(moduleName As String, moduleSlno As String) As Boolean
            Return DbHelper.Execute("Delete From Transblocklog Where Tbl_Module = @p0 And Tbl_Slno = @p1", moduleName, moduleSlno) > 0
        End Function

        Public Function ExcludeIcd(icdCode As String, scCode As String) As DataSet
            Dim result As New DataSet
            ' The count is the only table of the DataSet. A value above 0 means Excludeicd lists
            ' that ICD code for that Sc_Code.
            result.Tables.Add(DbHelper.GetTable("Select Count(*) As count From Excludeicd Where Ic_Code = @p0 And Sc_Code = @p1", icdCode, scCode))
            Return result
        End Function

        Public Function GetApprIPC(ipNo As String, moduleSlno As String) As DataTable
            ' Looks up by admission number alone, which is where SaveEclaimDetails stores an IPC
            ' bill's approval number.
            Return DbHelper.GetTable("Select Ipc_Inspprovalcode From Ipadmiss Where Ip_No = @p0", ipNo)
        End Function

        Public Function GetAttachment(billNo As String, billModeName As String, moduleName As String) As DataTable
            ' Max under Coalesce always yields exactly one row, with empty text when nothing is
            ' attached. Only the exact text topup selects the top-up attachment, whereas
            ' SaveAttachment also accepts Y.
            Return DbHelper.GetTable("Select Coalesce(Max(Att_File), '') As Att_File From Attachment Where Att_Module = @p0 And Att_Mainslno = @p1 And Att_Topup = @p2", moduleName, billNo, If(billModeName = "topup", "Y", "N"))
        End Function

        Public Function GetBILInvoiceDetails(moduleSlno As String, hosMulti As String, hoCode As String) As DataTable
            Return InvoiceLines("BIL", moduleSlno)
        End Function

        Public Function GetBillDetails(moduleName As String, moduleSlno As String, hosMulti As String, hoCode As String) As DataTable
            ' Age is whole years from the birth date, via Age and Date_Part. The doctor and
            ' insurance are left joins, so a bill without them still returns its row, with those
            ' columns null.
            Return DbHelper.GetTable("Select c.BillNo, c.BillDate, c.Pt_No, Initcap(p.Ptc_Ptname) As Ptc_Name, c.Advance, Date_Part('year', Age(p.Ptd_Dob))::Integer As Age, " &
                "p.Ptc_Sex, p.Ptc_Mobile, p.Ptc_Email, o.Doc_Name, o.Spc_Desc, i.Sc_Code As schemecode, c.UniqueId, c.Ins_Slno, c.Copay_Insslno, c.Ip_No, c.Vsc_Slno, " &
                "c.Do_Code, c.StartDate, c.EndDate, p.Ptc_Civilcardno, c.Ins_Opapprovalcode From Claimbills c Join Patient p On p.Pt_No = c.Pt_No " &
                "Left Join Doctor o On o.Do_Code = c.Do_Code Left Join Patinsurance i On i.Ins_Slno = c.Ins_Slno Where c.Module = @p0 And c.Slno = @p1", moduleName, moduleSlno)
        End Function

        Public Function GetBILrefundmastdetials(moduleSlno As String, hosMulti As String, hoCode As String) As DataTable
            Return Refunds("BIL", moduleSlno)
        End Function

        Public Function GetCalimformno(insCode As String) As DataTable
            Return DbHelper.GetTable("Select Eclaimformnorequired From Insurancemaster Where In_Code = @p0", insCode)
        End Function

        ''' <summary>
        ''' The date filter is added only when both texts are non-empty, though the dates are always
        ''' passed. A non-empty whereClause must already carry its leading space and Where, because
        ''' the date test is then joined with And. The whole of toDate is included.
        ''' </summary>
        Public Function GetCeedsubsearch(fromText As String, toText As String, fromDate As Date, toDate As Date, whereClause As String) As DataTable
            ' whereClause is the page's; the dates, when given, are those the runs were made on.
            Return DbHelper.GetTable("Select Cen_Subno, Ced_Subfrom, Ced_Subto, Cec_Tpcode, Cec_Incode, Cec_Path From Ceed_Submission" & whereClause &
                If(fromText <> "" And toText <> "", If(whereClause = "", " Where ", " And ") & "Ced_Date >= @p0 And Ced_Date < @p1", "") & " Order By Cen_Subno", fromDate.Date, toDate.Date.AddDays(1))
        End Function

        Public Function GetCheckforSplit() As String
            ' Btngeneratefn and GetInvoicePBLdetails read a SplitVal of N as pharmacy bills not
            ' claimed apart.
            Return DbHelper.Scalar("Select Hos_Splitpharmacy From Hospitalsettings").ToString()
        End Function

        Public Function GetClaimIPC(moduleSlno As String) As DataTable
            ' IPC keeps the claim number on the bill but the approval on the admission, so Ip_No
            ' is returned for GetApprIPC.
            Return DbHelper.GetTable("Select Dmc_Insclaim, Ip_No From Disbillmast Where Dmc_Slno = @p0", moduleSlno)
        End Function

        Public Function GetClaimOPC(moduleSlno As String) As DataTable
            ' Reads the claim and approval numbers that SaveEclaimDetails writes for an OPC bill.
            Return DbHelper.GetTable("Select Opc_Insclame, Ins_Opapprovalcode From Opbillmast Where Opc_Slno = @p0", moduleSlno)
        End Function

        Public Function GetClaimPBL(moduleSlno As String) As DataTable
            ' Reads the claim and approval numbers that SaveEclaimDetails writes for a PBL bill.
            Return DbHelper.GetTable("Select Bmc_Insclame, Ins_Phapprovalcode From Billmast Where Bmc_Slno = @p0", moduleSlno)
        End Function

        Public Function GetConcode(hosMulti As String, hoCode As String) As DataTable
            ' HospitalRow takes hosMulti as @p0 and hoCode as @p1. With hosMulti Y it returns that
            ' MH code's row; otherwise it returns the row with the lowest Mh_Code, so a single
            ' hospital needs no code.
            Return DbHelper.GetTable("Select Opc_Concode" & HospitalRow, hosMulti, hoCode)
        End Function

        Public Function GetconversionDetails(moduleSlno As String, moduleName As String, hosMulti As String, hoCode As String) As DataTable
            ' Holds a row only for bills whose edited amounts SaveEclaimDetails found different.
            ' The Sub columns are the edited amounts and the Org columns the billed ones.
            Return DbHelper.GetTable("Select Subcredit, Subnet, Subptpay, Orgcredit, Orgnet, Orgptpay From Conversiondetl Where Cvc_Module = @p0 And Cvc_Mainslno = @p1", moduleName, moduleSlno)
        End Function

        Public Function GetdgCeedSearch(subNo As Integer) As DataTable
            ' One claim-edit run by number. The left joins leave the company or TPA name null when
            ' that code was stored as null.
            Return DbHelper.GetTable("Select s.Ced_Subfrom, s.Ced_Subto, s.Cec_Tpcode, s.Cec_Incode, i.Inc_Desc, t.Tpa_Name, s.Cec_Topupclaim, s.Cec_Nonstdcode From Ceed_Submission s " &
                "Left Join Insurancemaster i On i.In_Code = s.Cec_Incode Left Join Tpamaster t On t.Tp_Code = s.Cec_Tpcode Where s.Cen_Subno = @p0", subNo)
        End Function

        Public Function Getdgsubsearch(subNo As Integer) As DataTable
            ' One submission by number, with its pharmacy-only flag. The names are null where the
            ' payer code was blank.
            Return DbHelper.GetTable("Select s.Ind_Subfrom, s.Ind_Subto, s.Inc_Tpcode, s.Inc_Incode, i.Inc_Desc, t.Tpa_Name, s.Inc_Pharmonly From Ins_Submission s " &
                "Left Join Insurancemaster i On i.In_Code = s.Inc_Incode Left Join Tpamaster t On t.Tp_Code = s.Inc_Tpcode Where s.Inn_Subno = @p0", subNo)
        End Function

        Public Function GetDoctorname(id As String) As String
            ' id is a bill's claim ID, as the claim-edit service gives it back.
            Return Convert.ToString(DbHelper.Scalar("Select o.Doc_Name From Claimbills c Join Doctor o On o.Do_Code = c.Do_Code Where c.UniqueId = @p0", id))
        End Function

        ''' <summary>
        ''' A missing submission still gives ReportFolder/ with nothing after it, because
        ''' Convert.ToString turns no value into empty text.
        ''' </summary>
        Public Function Getfilename(subNo As Integer) As String
            ' The link to the submission's file, as the page opened it (under the page's ReportFolder).
            Return "ReportFolder/" & Convert.ToString(DbHelper.Scalar("Select Inc_Filename From Ins_Submission Where Inn_Subno = @p0", subNo))
        End Function

        Public Function GethospSenderID(pharmacyOnly As Boolean, hosMulti As String, hoCode As String) As DataTable
            ' Both columns are aliased Hoc_Senderid, so the caller reads one name either way.
            Return DbHelper.GetTable("Select " & If(pharmacyOnly, "Hoc_Pharmsenderid", "Hoc_Senderid") & " As Hoc_Senderid" & HospitalRow, hosMulti, hoCode)
        End Function

        Public Function geticdcount(icdCode As Object) As DataTable
            ' A null icdCode is sent as empty text. The single row counts the master rows with
            ' that code.
            Return DbHelper.GetTable("Select Count(*) From Icdmaster Where Ic_Code = @p0", Convert.ToString(icdCode))
        End Function

        Public Function GetICDValue(icdType As String, filter As String) As DataTable
            ' Icd: the codes that start with the filter; Diagnosis: the descriptions that hold it.
            Return DbHelper.GetTable("Select Ic_Code, Icc_Desc From Icdmaster Where (@p0 = 'Icd' And Ic_Code Ilike @p1 || '%') Or (@p0 = 'Diagnosis' And Icc_Desc Ilike '%' || @p1 || '%') Order By Ic_Code", icdType, filter)
        End Function

        Public Function GetIncode(subNo As Integer) As DataTable
            ' Skips rows stored with a blank company code, which Nullif turned into null.
            Return DbHelper.GetTable("Select In_Code From Ins_Subnetwork Where Inn_Subno = @p0 And In_Code Is Not Null", subNo)
        End Function

        Public Function GetIncodeCeed(subNo As Integer) As DataTable
            ' The same as GetIncode, over the rows SaveCeedlog writes for a claim-edit run.
            Return DbHelper.GetTable("Select In_Code From Ceed_Subnetwork Where Cen_Subno = @p0 And In_Code Is Not Null", subNo)
        End Function

        Public Function GetIncpayerID(insCode As String) As DataTable
            Return DbHelper.GetTable("Select Inc_Receiverid, Inc_Payerid From Insurancemaster Where In_Code = @p0", insCode)
        End Function

        Public Function GetInsuranceDesc(insCode As String) As String
            Return Convert.ToString(DbHelper.Scalar("Select Inc_Desc From Insurancemaster Where In_Code = @p0", insCode))
        End Function

        Public Function GetInsuranceforTPA(tpaCode As String) As DataTable
            ' The companies linked to a TPA through Tpadetl, ordered by name, with their payer
            ' IDs.
            Return DbHelper.GetTable("Select i.In_Code, i.Inc_Desc, i.Inc_Payerid From Tpadetl t Join Insurancemaster i On i.In_Code = t.In_Code Where t.Tp_Code = @p0 Order By i.Inc_Desc", tpaCode)
        End Function

        Public Function GetInsuranceNetwork(insCode As String) As DataTable
            Return Getnetworkforgrid(insCode)
        End Function

        Public Function GetInvoiceBILdetails(dto As EClaimGetinvoiceDto) As DataTable
            Return InvoiceHeaders(dto, "BIL")
        End Function

        Public Function GetInvoiceDetails(kind As String, sql As String, a3 As String, a4 As String, a5 As String) As DataSet
            Dim result As New DataSet
            ' A kind of IP reads IPC lines and labels the bill column Dmc_Slno; any other kind
            ' reads OPC lines under Opc_Slno. sql is a query of bill numbers that
            ' DbHelper.FromOracle converts before it is placed in In (...). The single table is
            ' returned inside a DataSet.
            result.Tables.Add(DbHelper.GetTable("Select d.Bdl_Mainslno As " & If(kind = "IP", "Dmc_Slno", "Opc_Slno") & ", " & LineColumns & "d.Bdl_Mainslno In (" & DbHelper.FromOracle(sql) & ") Order By d.Bdl_Slno", If(kind = "IP", "IPC", "OPC")))
            Return result
        End Function

        Public Function GetInvoiceIPdetails(dto As EClaimGetinvoiceDto) As DataTable
            Return InvoiceHeaders(dto, "IPC")
        End Function

        Public Function GetInvoiceOPbilldetails(dto As EClaimGetinvoiceDto) As DataTable
            Return InvoiceHeaders(dto, "OPC")
        End Function

        Public Function GetInvoiceOPRdetails(dto As EClaimGetinvoiceDto) As DataTable
            Return InvoiceHeaders(dto, "OPR")
        End Function

        ''' <summary>
        ''' When skipped, the result is a table with no columns at all, not the usual columns with
        ''' zero rows.
        ''' </summary>
        Public Function GetInvoicePBLdetails(dto As EClaimGetinvoiceDto) As DataTable
            ' Where pharmacy bills are not claimed apart (SplitVal N), they are listed with the other modules
            ' only when the Pharmacy module is ticked.
            If dto.SplitVal = "N" And Not dto.ChkPharm Then Return New DataTable
            Return InvoiceHeaders(dto, "PBL")
        End Function

        Public Function Getipicdcode(ipNo As String, hosMulti As String, hoCode As String) As DataTable
            ' Admission-level diagnoses, from every doctor.
            Return Diagnoses("IP", ipNo, "")
        End Function

        Public Function GetIPrefundmastdetails(moduleSlno As String, hosMulti As String, hoCode As String) As DataTable
            Return Refunds("IPC", moduleSlno)
        End Function

        Public Function GetLabResult(moduleSlno As String, moduleName As String, hosMulti As String) As DataTable
            ' Every line of the bill in line order, with its lab marker and result.
            Return DbHelper.GetTable("Select Bdc_Lab As lab, Bdc_Desc As itemdesc, Bdc_Labresult As LabResult From Billdetl Where Bdl_Module = @p0 And Bdl_Mainslno = @p1 Order By Bdl_Slno", moduleName, moduleSlno)
        End Function

        Public Function GetLicenceval(hosMulti As String, hoCode As String) As String
            ' Empty text when no hospital row matches.
            Return Convert.ToString(DbHelper.Scalar("Select Hoc_Licence" & HospitalRow, hosMulti, hoCode))
        End Function

        ''' <summary>
        ''' The insert and the test run as one statement. With no lock row, the insert succeeds,
        ''' Taken has a row and LockCount is 0, so this caller now holds the lock. With a lock row
        ''' present, the conflict skips the insert and LockCount is 1. This needs a unique key over
        ''' module and serial number, and deletetransblcklog removes the row again.
        ''' </summary>
        Public Function GetLockCount(moduleSlno As String, moduleName As String) As DataTable
            ' Opening a bill takes its lock; the count is of the locks that were there before.
            Return DbHelper.GetTable("With Taken As (Insert Into Transblocklog (Tbl_Module, Tbl_Slno) Values (@p0, @p1) On Conflict Do Nothing Returning 1) " &
                "Select Case When Exists (Select 1 From Taken) Then 0 Else 1 End As LockCount", moduleName, moduleSlno)
        End Function

        Public Function GetMultihosp() As String
            Return DbHelper.Scalar("Select Hos_Multihosp From Hospitalsettings").ToString()
        End Function

        Public Function GetNetworkDetails(tpaCode As String) As DataTable
            ' Active networks under a TPA with their company name; a network whose company is
            ' missing still appears, with a null name.
            Return DbHelper.GetTable("Select p.Po_Code, p.In_Code, p.Poc_Name, p.Poc_Payerid, i.Inc_Desc From Policymaster p Left Join Insurancemaster i On i.In_Code = p.In_Code Where p.Tp_Code = @p0 And p.Poc_Status = 'Y' Order By p.Poc_Name", tpaCode)
        End Function

        Public Function Getnetworkforgrid(insCode As String) As DataTable
            ' The active networks of one company, ordered by name.
            Return DbHelper.GetTable("Select Po_Code, Poc_Name, Poc_Payerid From Policymaster Where In_Code = @p0 And Poc_Status = 'Y' Order By Poc_Name", insCode)
        End Function

        Public Function getnurseassessment(vscSlno As String, a2 As String, a3 As String) As DataTable
            ' Vitals taken by the nurse.
            Return Vitals(vscSlno, "N")
        End Function

        Public Function GetOPbilldiagnosisICD(moduleSlno As String, moduleName As String) As DataTable
            ' A bill's diagnoses, recorded under its module name as the reference type.
            Return Diagnoses(moduleName, moduleSlno, "")
        End Function

        ''' <summary>
        ''' Covers bills of every module billed from fromDate through the whole of toDate, with one
        ''' row per line that has a positive overcharge.
        ''' </summary>
        Public Function GetOpCommDet(fromDate As Date, toDate As Date, topUp As Boolean, hoCode As String, incs As String) As DataTable
            ' The over-charged lines of the bills billed in the period: the part of a line's net that is not claimed.
            Return DbHelper.GetTable("Select d.Bdl_Module As Module, d.Bdl_Mainslno As Slno, d.Bdl_Slno As Lineslno, d.Bdn_Overcharge As Overcharge " &
                "From Billdetl d Join Claimbills c On c.Module = d.Bdl_Module And c.Slno = d.Bdl_Mainslno Where d.Bdn_Overcharge > 0 And c.BillDate >= @p0 And c.BillDate < @p1",
                fromDate.Date, toDate.Date.AddDays(1))
        End Function

        Public Function GetOPIcdCode(vscSlno As String, doctorCode As String, hosMulti As String, hoCode As String) As DataTable
            ' Visit diagnoses; a blank or null doctorCode returns those of every doctor.
            Return Diagnoses("VS", vscSlno, doctorCode)
        End Function

        Public Function getoppatientcosult(vscSlno As String, a2 As String, a3 As String) As DataTable
            ' Vitals taken in the consultation.
            Return Vitals(vscSlno, "C")
        End Function

        Public Function GetOPrefundmastdetails(moduleSlno As String, hosMulti As String, hoCode As String) As DataTable
            Return Refunds("OPC", moduleSlno)
        End Function

        Public Function GetOPRInvoiceDetails(moduleSlno As String, hosMulti As String, hoCode As String) As DataTable
            Return InvoiceLines("OPR", moduleSlno)
        End Function

        Public Function GetParmval(paramKey As String) As DataTable
            ' The key matches in any letter case, because both sides are upper-cased.
            Return DbHelper.GetTable("Select Paramvalue From Eclaimsettings Where Upper(Paramid) = Upper(@p0)", paramKey)
        End Function

        Public Function GetPatientDetails(id As String) As DataTable
            Return DbHelper.GetTable("Select Initcap(p.Ptc_Ptname), p.Pt_No From Claimbills c Join Patient p On p.Pt_No = c.Pt_No Where c.UniqueId = @p0", id)
        End Function

        Public Function GetPBLInvoiceDetails(moduleSlno As String, splitFlag As String, hosMulti As String, hoCode As String) As DataTable
            Return InvoiceLines("PBL", moduleSlno)
        End Function

        Public Function GetPBLrefunddetials(moduleSlno As String, hosMulti As String, hoCode As String) As DataTable
            Return Refunds("PBL", moduleSlno)
        End Function

        Public Function Getpolicycode(subNo As Integer) As DataTable
            ' The inner join keeps only rows with a policy code, so company-only rows are left
            ' out, and the company comes from the policy.
            Return DbHelper.GetTable("Select p.Po_Code, p.In_Code From Ins_Subnetwork s Join Policymaster p On p.Po_Code = s.Po_Code Where s.Inn_Subno = @p0", subNo)
        End Function

        Public Function GetpolicycodeCeed(subNo As Integer) As DataTable
            Return DbHelper.GetTable("Select p.Po_Code, p.In_Code From Ceed_Subnetwork s Join Policymaster p On p.Po_Code = s.Po_Code Where s.Cen_Subno = @p0", subNo)
        End Function

        ''' <summary>
        ''' The joins need both a company and a policy; the TPA is a left join, so direct policies
        ''' still return with Tpa_Name null. A code such as T12 takes the TPA's receiver. Any other
        ''' code takes the company's receiver ID, or its payer ID when that is null.
        ''' </summary>
        Public Function GetPolicyDetails(policySlno As String, individualCode As String) As DataTable
            ' individualCode starts with T for a TPA's claim, I for an insurance company's; the receiver follows it.
            Return DbHelper.GetTable("Select i.Ins_Policyno, i.Inc_Memberid, n.Inc_Desc, t.Tpa_Name, m.Poc_Name, " &
                "Case When @p1 Like 'T%' Then t.Tpc_Receiverid Else Coalesce(n.Inc_Receiverid, n.Inc_Payerid) End As Receiverid, m.Poc_Payerid, n.Inc_Payerid " &
                "From Patinsurance i Join Insurancemaster n On n.In_Code = i.In_Code Join Policymaster m On m.Po_Code = i.Po_Code " &
                "Left Join Tpamaster t On t.Tp_Code = i.Tp_Code Where i.Ins_Slno = @p0", policySlno, individualCode)
        End Function

        Public Function GetReceiptrefundmastdetails(moduleSlno As String, hosMulti As String, hoCode As String) As DataTable
            Return Refunds("OPR", moduleSlno)
        End Function

        Public Function GetSubrefno(hosMulti As String, hoCode As String) As DataTable
            ' The next number is the highest so far plus 1, and 1 when there are none; with
            ' hosMulti Y, only that hospital's submissions count. Reusing an existing number makes
            ' Btngeneratefn update that row rather than add one.
            Return DbHelper.GetTable("Select Coalesce(Max(Inn_Subno), 0) + 1 As SubRef From Ins_Submission Where (@p0 <> 'Y' Or Mh_Code = @p1)", hosMulti, hoCode)
        End Function

        ''' <summary>
        ''' Follows the same rules as GetCeedsubsearch, tested on Ind_Date.
        ''' </summary>
        Public Function Getsubsearch(fromText As String, toText As String, fromDate As Date, toDate As Date, whereClause As String) As DataTable
            ' whereClause is the page's; the dates, when given, are those the submissions were made on.
            Return DbHelper.GetTable("Select Inn_Subno, Ind_Subfrom, Ind_Subto, Inc_Tpcode, Inc_Incode, Ins_Eclaimuniqueno, Inc_Filename From Ins_Submission" & whereClause &
                If(fromText <> "" And toText <> "", If(whereClause = "", " Where ", " And ") & "Ind_Date >= @p0 And Ind_Date < @p1", "") & " Order By Inn_Subno", fromDate.Date, toDate.Date.AddDays(1))
        End Function

        Public Function GetTpaname(tpaCode As String) As String
            Return Convert.ToString(DbHelper.Scalar("Select Tpa_Name From Tpamaster Where Tp_Code = @p0", tpaCode))
        End Function

        Public Function GetTPReceiverID(tpaCode As String) As DataTable
            Return DbHelper.GetTable("Select Tpc_Receiverid From Tpamaster Where Tp_Code = @p0", tpaCode)
        End Function

        Public Function GetUserRights(moduleName As String, nsubmenuId As String, groupId As Object) As DataTable
            ' A null groupId is passed as null; anything else is passed as its ToString text.
            Return DbHelper.GetTable("Select Nadd, Nedit, Ndelete, Npdf From Grouprights Where Grp_Id = @p0 And Cmodule = @p1 And Nsubmenu_Id = @p2", If(groupId Is Nothing, Nothing, groupId.ToString()), moduleName, nsubmenuId)
        End Function

        Public Function GetVitals(vscSlno As String, doctorCode As String, hosMulti As String) As Boolean
            ' True when any vitals row of the visit, from either source, has both pressures.
            Return CLng(DbHelper.Scalar("Select Count(*) From Vitals Where Vsc_Slno = @p0 And Opn_Sbp Is Not Null And Opn_Dbp Is Not Null", vscSlno)) > 0
        End Function

        Public Function LoadResponse(subNo As String) As DataTable
            ' subNo goes through Val, so text without a leading number becomes run 0.
            Return DbHelper.GetTable("Select Cec_Msg From Ceed_Submission Where Cen_Subno = @p0", CInt(Val(subNo)))
        End Function

        ''' <summary>
        ''' A null vscSlno is sent as empty text, which matches no visit, so the subquery is null,
        ''' Coalesce gives infinity and the patient's newest visit is returned.
        ''' </summary>
        Public Function PreviousVisit(ptNo As String, vscSlno As String) As DataTable
            ' The patient's latest visit before this one (the latest of all when there is none): its number and doctor.
            Return DbHelper.GetTable("Select Vsc_Slno, Do_Code From Visit Where Pt_No = @p0 And Vsc_Slno <> @p1 " &
                "And Vsd_Date < Coalesce((Select Vsd_Date From Visit Where Vsc_Slno = @p1), 'infinity') Order By Vsd_Date Desc Limit 1", ptNo, If(vscSlno, ""))
        End Function

        ''' <summary>
        ''' Uses the same key as GetAttachment (module, bill, top-up flag). Values go in column
        ''' order: mode, bill, flag, file. Returns True when a row is inserted or replaced.
        ''' </summary>
        Public Function SaveAttachment(fileName As String, billNo As String, topUp As String, mode As String) As Boolean
            ' The bill's attachment (its top-up claim's when topUp is Y or topup), replacing one there before.
            Return DbHelper.Execute("Insert Into Attachment Values (@p0, @p1, @p2, @p3) On Conflict (Att_Module, Att_Mainslno, Att_Topup) Do Update Set Att_File = @p3",
                mode, billNo, If(topUp = "Y" Or topUp = "topup", "Y", "N"), fileName) > 0
        End Function

        Public Function SaveCeedlog(dto As EClaimbtngenerateDto) As String
            ' Records a run of the claim-edit check with its companies and networks; the answer is the run number.
            Dim runNo As Object = DbHelper.Scalar("Insert Into Ceed_Submission (Ced_Subfrom, Ced_Subto, Cec_Tpcode, Cec_Incode, Cec_Xmlfilename, Cec_Path, Cec_Msg, Cec_Topupclaim, Cec_Nonstdcode, Cec_User, Mh_Code) " &
                "Values (@p0, @p1, Nullif(@p2, ''), Nullif(@p3, ''), @p4, @p5, @p6, @p7, @p8, @p9, @p10) Returning Cen_Subno",
                dto.Fdate, dto.Tdate, dto.TPAval, dto.Insval, dto.XMLFilename, dto.Filepath, dto.CeedMsg, If(dto.ChkTop, "Y", "N"), If(dto.NonStdCode, "Y", "N"), dto.UserID, dto.MHCode)
            For Each network In dto.SubComponents
                ' A blank policy or company code is stored as null, as for submissions.
                DbHelper.Execute("Insert Into Ceed_Subnetwork Values (@p0, Nullif(@p1, ''), Nullif(@p2, ''))", runNo, network.Pocode, network.Incode)
            Next
            Return runNo.ToString()
        End Function

        Public Function SaveEclaimDetails(dto As EClaimSaveDto) As Boolean
            ' Policy and card numbers belong to the patient's insurance; claim and approval numbers to the bill
            ' (an admission's approval to the admission). Changed amounts are kept as the bill's converted
            ' amounts, which Process uses in place of the billed ones. Empty text is stored as no value.
            Dim saved As Integer = DbHelper.Execute("Update Patinsurance Set Ins_Policyno = Nullif(@p1, ''), Inc_Memberid = Nullif(@p2, '') Where Ins_Slno = @p0", dto.InsSlno, dto.PolicyNo, dto.CardNo)
            ' Only IPC, OPC and PBL get claim and approval numbers; other modules change only the
            ' insurance and conversion rows.
            Select Case dto.smodule
                Case "IPC"
                    DbHelper.Execute("Update Disbillmast Set Dmc_Insclaim = Nullif(@p1, '') Where Dmc_Slno = @p0", dto.Slno, dto.ClaimNo)
                    ' The admission is found through the bill, so the approval is stored only if
                    ' that bill exists.
                    DbHelper.Execute("Update Ipadmiss Set Ipc_Inspprovalcode = Nullif(@p1, '') Where Ip_No = (Select Ip_No From Disbillmast Where Dmc_Slno = @p0)", dto.Slno, dto.ApprvNo)
                Case "OPC"
                    DbHelper.Execute("Update Opbillmast Set Opc_Insclame = Nullif(@p1, ''), Ins_Opapprovalcode = Nullif(@p2, '') Where Opc_Slno = @p0", dto.Slno, dto.ClaimNo, dto.ApprvNo)
                Case "PBL"
                    DbHelper.Execute("Update Billmast Set Bmc_Insclame = Nullif(@p1, ''), Ins_Phapprovalcode = Nullif(@p2, '') Where Bmc_Slno = @p0", dto.Slno, dto.ClaimNo, dto.ApprvNo)
            End Select
            ' Gross counts as the edited net. For example, Gross 100 against OrgNet 100 with
            ' Credit 80 against OrgCreditval 90 differs on credit, so a row is written. When all
            ' three match nothing is written, and an earlier conversion row stays as it was.
            If dto.Gross <> dto.OrgNet Or dto.Credit <> dto.OrgCreditval Or dto.ptPay <> dto.Orgptpay Then
                ' Columns go in this order: module, serial, edited net, patient pay and credit,
                ' then the billed net, patient pay and credit. Saving again replaces all six
                ' amounts.
                DbHelper.Execute("Insert Into Conversiondetl Values (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7) On Conflict (Cvc_Module, Cvc_Mainslno) Do Update " &
                    "Set Subnet = @p2, Subptpay = @p3, Subcredit = @p4, Orgnet = @p5, Orgptpay = @p6, Orgcredit = @p7", dto.smodule, dto.Slno, dto.Gross, dto.ptPay, dto.Credit, dto.OrgNet, dto.Orgptpay, dto.OrgCreditval)
            End If
            Return saved > 0
        End Function

        Public Function SaveVitals(ptNo As String, vscSlno As String, bps As String, bpd As String) As Boolean
            ' Val reads the leading number, so 120 mmHg gives 120 and blank gives 0. CInt rounds
            ' half to even, so 120.5 is stored as 120.
            Return DbHelper.Execute("Insert Into Vitals (Vsc_Slno, Pt_No, Opn_Sbp, Opn_Dbp) Values (@p0, @p1, @p2, @p3)", vscSlno, ptNo, CInt(Val(bps)), CInt(Val(bpd))) > 0
        End Function

        Public Sub updateremarks(moduleName As String, moduleSlno As String, remarks As String)
            ' Only the key column takes the prefix, and Hremarks has the same name in each table;
            ' PBL, for example, gives Update Billmast Set Hremarks = @p1 Where Bmc_Slno = @p0.
            DbHelper.Execute("Update " & BillTable(moduleName) & " Set Hremarks = @p1 Where " & BillPrefix(moduleName) & "_Slno = @p0", moduleSlno, remarks)
        End Sub

        Public Function UpdateuniqueId(uniqueNo As String, subNo As String, oldValue As String, userCode As Object) As Boolean
            ' A blank uniqueNo clears the stored number to null. subNo goes through Val, and
            ' Convert.ToString turns a null user code into empty text.
            Return DbHelper.Execute("Update Ins_Submission Set Ins_Eclaimuniqueno = Nullif(@p0, ''), Inc_User = @p2 Where Inn_Subno = @p1", uniqueNo, CInt(Val(subNo)), Convert.ToString(userCode)) > 0
        End Function
    End Class
End Namespace
