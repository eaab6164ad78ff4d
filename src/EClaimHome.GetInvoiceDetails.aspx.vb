Imports System
Imports System.Math
Imports System.Diagnostics
Imports System.Web
Imports System.Web.HttpUtility
Imports System.Web.UI
Imports System.Drawing
Imports System.Web.UI.WebControls
Imports System.Data
Imports System.Xml
Imports System.Xml.XPath
Imports System.Text
Imports System.Configuration
Imports Cylaza.Mediware.CAS.Domain
Imports Cylaza.Mediware.CAS.Core

Partial Class Insurance_EClaimHome
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Builds the grid of claimable bills. The ticked groups in hdn_concat become quoted IN lists
    ''' or subqueries. Each ticked module (IPC, OPC, OPR, BIL, PBL) is queried through EClaimBLL.
    ''' Every bill gets refunds and conversion applied, its diagnoses, lab results, vitals and
    ''' activity lines checked, and its line nets summed into the credit shown. Each problem is
    ''' appended to strnetwork as "text#bill#module$" and adds a letter to the bill's Error column.
    ''' The messages then become the HTML table in divDIsplay, and dt is bound to dgEclaim.
    ''' </summary>
    Sub GetInvoiceDetails()
        ' dsIpFullDetl and dsOpFullDetl each hold the lines of every qualifying IP or OP bill from
        ' a single query. The bill loops cut them down per bill with a DataView rather than
        ' querying once per bill.
        Dim dsOpFullDetl As New DataSet
        Dim dsIpFullDetl As New DataSet
        Dim objInvoices As New ClassInvoices
        ' bpl serves every query and lookup in this method: bill headers, line sets, refunds,
        ' conversions, diagnoses, exclusions, vitals and attachments.
        Dim bpl As New Cylaza.Mediware.CAS.Domain.EClaimBLL
        Dim Gen As New GenFunction
        Dim gen1 As GenFunction
        Dim dsInv As DataSet
        Dim dtPbl As DataTable
        Dim dtBil As DataTable
        Dim dtOPC As DataTable
        Dim dtIpc As DataTable
        Dim dtOPR As DataTable
        Dim dtOPRDetl As DataTable
        Dim objdto As Cylaza.Mediware.CAS.Core.EClaimGetinvoiceDto
        Dim z As Integer
        Dim j As Integer
        Dim k As Integer
        Dim l As Integer
        ' i numbers the activities of a bill for the messages, and after the bill loops it is
        ' reused as the index over the split messages. l first holds hdn_count and is later reused
        ' as the grid row index.
        Dim i As Integer
        Dim value As String()
        Dim arrnetwork As String()
        Dim seg As String
        Dim tpacode As String
        Dim nwTpaCode As String
        Dim InCode As String
        Dim PoCode As String
        Dim pocond As String
        Dim netCount As Integer
        Dim multi As String
        Dim dt As DataTable
        Dim scode As String
        Dim ptype As String
        Dim modid As String
        Dim frmdttm As Date
        ' frmdttm and todttm hold the current bill's encounter start and end once parsed. Every
        ' line date of that bill is clamped against them.
        Dim todttm As Date
        Dim dischargedate As String
        Dim balance As Double
        Dim gross As Double
        Dim grossbalance As Double
        ' balance sums the rounded line nets of the current bill and patientpay sums their patient
        ' shares. Both are written into the bill's grid row and reset to 0 afterwards, as are the
        ' gross and grossbalance scratch values.
        Dim patientpay As Double
        ' strvitals collects the HTML of the error table shown in divDIsplay: the header below,
        ' one row per OP bill missing vitals, and one row per message in strnetwork.
        Dim strvitals As String
        Dim errcnt As Integer
        ' errcnt numbers the rows of the error table, while errorcnt counts bills with at least
        ' one error letter. errorcnt is later compared with the grid's item count to decide
        ' whether Generate is shown.
        Dim errorcnt As Integer
        Dim errbillno As String
        Dim tmp As String
        Dim errval As String
        Dim modeflag As String = ""
        strvitals = ""
        errcnt = 0
        seg = hdn_concat.Value
        ' hdn_concat holds the ticked groups separated by "||", each made of fields separated by
        ' "#". Splitting an empty string still returns one empty element, so value is never empty.
        value = Split(seg, "||")
        ' Exclude mode with the network box ticked: the network codes from hdnNscode become
        ' Stextn.
        If chkNetwork.Checked And rdobtnExclude.Checked Then
            If Not hdnNscode.Value = "" Then
                Stextn = hdnNscode.Value
            End If
            ' With no network code at all, the search stops with a warning before any query runs.
            If Stextn = "" Then
                RunScript("ShowError('Warning','Please select any network ');", True)
                Exit Sub
            Else
                ' A non-numeric hdn_count makes the conversion throw here, before the Try further
                ' down, so the exception leaves the method.
                SelectedCount = If(Not hdn_count.Value = "", CLng(hdn_count.Value), 0)
                ' When hdn_count equals the number of groups in hdn_concat, the list is replaced
                ' by ALL and then by a subquery. A count above 100 is refused with a warning.
                If SelectedCount = value.Count Then
                    Stextn = "ALL"
                ElseIf SelectedCount > 100 Then
                    RunScript("ShowError('Warning','Group selection exceeded 100..please deselect for faster execution ');", True)
                    Exit Sub
                End If
                If Not Stextn = "" Then
                    If Not Stextn = "ALL" Then
                        ' A comma list becomes a quoted IN list: "N1,N2" turns into "'N1','N2'".
                        ' cnt holds the length so the closing quote goes at the very end.
                        Stextn = Stextn.Replace(",", "','")
                        Stextn = Stextn.Insert(0, "'")
                        cnt = Stextn.Length
                        Stextn = Stextn.Insert(cnt, "'")
                    Else
                        ' ALL becomes a subquery over the active policies of the chosen insurer in
                        ' the session hospital.
                        Stextn = "Select Po_Code From Policymaster Where In_Code='" + Me.HidInsCode.Value + "' and mh_code='" & Session("HoCode") & "' and POC_STATUS='Y'"
                    End If
                End If
            End If
        End If
        ' TopUpfalg decides later whether the OPR and BIL loops run; they only run for "N".
        If ChkTop.Checked Then
            TopUpfalg = "Y"
        Else
            TopUpfalg = "N"
        End If

        '' FOR Include
        If rdobtnInclude.Checked And Not chkNetwork.Checked Then

            ''' COMPLETE INCLUDE
            modeflag = "T"
            ' Include mode without network only applies once a TPA is chosen. The insurers from
            ' hdnNscode become Ttextn with apostrophes doubled, so each code stays one SQL literal
            ' after the quotes are added.
            If Not hidTPACode.Value = "" Then
                If Not hdnNscode.Value = "" Then
                    Ttextn = hdnNscode.Value.Replace("'", "''")
                End If
                If Ttextn = "" Then
                    RunScript("ShowError('Warning','Please select any insurance company');", True)
                    Exit Sub
                Else
                    ' The same count rules as above apply: a count equal to the number of groups
                    ' means ALL, and above 100 is refused. A non-numeric hdn_count throws outside
                    ' the Try.
                    SelectCount = If(Not hdn_count.Value = "", CInt(hdn_count.Value), 0)
                    If SelectCount = value.Count Then
                        Ttextn = "ALL"
                    ElseIf SelectCount > 100 Then
                        RunScript("ShowError('Warning','Group selection exceeded 100..please deselect for faster execution ');", True)
                        Exit Sub
                    End If

                    If Not Ttextn = "" Then
                        If Not Ttextn = "ALL" Then
                            ' "I1,I2" becomes "'I1','I2'", ready to drop into "In (...)".
                            Ttextn = Ttextn.Replace(",", "','")
                            Ttextn = Ttextn.Insert(0, "'")
                            cnt = Ttextn.Length
                            Ttextn = Ttextn.Insert(cnt, "'")
                        Else
                            ' ALL becomes a subquery of every insurer that has a TPA row, with no
                            ' hospital filter.
                            Ttextn = "Select Insurancemaster.In_Code From Insurancemaster,tpadetl  where tpadetl.IN_CODE=Insurancemaster.IN_CODE "
                        End If
                    End If
                End If
            End If
        ElseIf rdobtnInclude.Checked And chkNetwork.Checked Then
            ' Include mode with network: Stextn collects the first field of each group, and Mtextn
            ' takes the insurer list from hdn_Incode.
            modeflag = "TP"
            '''''''' PART INCLUDE 
            If value.Length > 0 Then
                For i = 0 To value.Length - 1
                    arrnetwork = Split(value(i), "#")
                    ' Groups "N1#I1#P1||N2#I2#P2" append "N1,N2" to Stextn. Mtextn is set to the
                    ' same hdn_Incode value on every pass.
                    Stextn = Stextn & IIf(Not Stextn = "", ",", "") & "" & arrnetwork(0) & ""
                    Mtextn = hdn_Incode.Value
                Next
            End If

            ' The warning needs both lists empty; either one alone lets the search go on.
            If Stextn = "" And Mtextn = "" Then
                RunScript("ShowError('Warning','Please select any network ');", True)
                Exit Sub
            Else
                SelectedCount = If(Not hdn_count.Value = "", CInt(hdn_count.Value), 0)
                If SelectedCount = value.Count Then
                    ' When hdn_count equals the number of groups, both lists switch to their ALL
                    ' subqueries.
                    Stextn = "ALL"
                    Mtextn = "ALL"
                ElseIf SelectedCount > 100 Then
                    RunScript("ShowError('Warning','Group selection exceeded 100..please deselect for faster execution ');", True)
                    Exit Sub
                End If
                If Not Mtextn = "" Then
                    If Not Mtextn = "ALL" Then
                        ' The insurer list is quoted the same way as the network list: "I1,I2"
                        ' gives "'I1','I2'".
                        Mtextn = Mtextn.Replace(",", "','")
                        Mtextn = Mtextn.Insert(0, "'")
                        cnt = Mtextn.Length
                        Mtextn = Mtextn.Insert(cnt, "'")
                    Else
                        ' The insurer subquery is limited to active insurers of the session
                        ' hospital.
                        Mtextn = "Select Insurancemaster.In_Code From Insurancemaster,Insurance_multi where Insurancemaster.in_code=Insurance_multi.In_code and Insurance_multi.mh_code='" & Session("HoCode") & "' and Insurance_multi.INC_STATUS='Y' "
                    End If
                End If
                If Not Stextn = "" Then
                    If Not Stextn = "ALL" Then
                        Stextn = Stextn.Replace(",", "','")
                        Stextn = Stextn.Insert(0, "'")
                        cnt = Stextn.Length
                        Stextn = Stextn.Insert(cnt, "'")
                    Else
                        ' The network subquery is limited to active policies of the session
                        ' hospital.
                        Stextn = "Select Po_Code From Policymaster where mh_code='" & Session("HoCode") & "' and POC_STATUS='Y' "
                    End If
                End If
            End If

        End If
        gen1 = New GenFunction
        ' strnetwrkerr gathers payer-ID messages from the group parsing. It is only copied into
        ' strnetwork when the network box is ticked.
        Dim strnetwrkerr As New System.Text.StringBuilder
        ''''''''' For Network
        If chkNetwork.Checked Then
            If value.Length > 0 Then
                For i = 0 To value.Length - 1
                    ' A three-field group gives the network code, insurer and policy code. A group
                    ' of any other length only sets tpacode, so nwTpaCode, InCode and PoCode keep
                    ' what the previous group set.
                    arrnetwork = Split(value(i), "#")
                    If arrnetwork.Length = 3 Then
                        nwTpaCode = arrnetwork(0)
                        InCode = arrnetwork(1)
                        PoCode = arrnetwork(2)
                    Else
                        tpacode = arrnetwork(0)
                    End If
                    ' An empty insurer field is reported with the policy code taken from the same
                    ' group.
                    If InCode = "" Then
                        strnetwrkerr.AppendLine("Payer Id Not Found For " & PoCode)
                    End If
                    ' pocond gathers the network code of every group with apostrophes doubled, so
                    ' two groups give "N1,N2" before quoting.
                    pocond = pocond & IIf(Not pocond = "", ",", "") & "" & Trim(nwTpaCode).Replace("'", "''") & ""
                Next
            End If
            netCount = value.Count()

            ' These exits come before any query is sent; netCount holds the same number as
            ' value.Count.
            If value.Count() = 0 Then
                RunScript("ShowError('Warning','No network data found.. ');", True)
                Exit Sub
            ElseIf netCount = 0 Then
                RunScript("ShowError('Warning','Select any network.. ');", True)
                Exit Sub
            End If
            ' l is hdn_count. When it equals the number of groups, pocond becomes a subquery of
            ' all policies. Otherwise it is quoted, so "N1,N2" becomes "'N1','N2'", and netCount
            ' is reused as its length.
            l = If(Not hdn_count.Value = "", CInt(hdn_count.Value), 0)
            If netCount = l Then
                pocond = "Select Po_Code From Policymaster"
            Else
                pocond = pocond.Replace(",", "','")
                pocond = pocond.Insert(0, "'")
                netCount = pocond.Length
                pocond = pocond.Insert(netCount, "'")
            End If
        End If

        ' Include mode without network reads the same group format. The last group with an insurer
        ' code leaves that code in hidzpayer.
        If chkNetwork.Checked = False And rdobtnInclude.Checked Then
            If value.Length > 0 Then
                For i = 0 To value.Length - 1
                    arrnetwork = Split(value(i), "#")
                    ' Three fields give TPA, insurer and policy; any other length only sets
                    ' tpacode.
                    If arrnetwork.Length = 3 Then
                        tpacode = arrnetwork(0)
                        InCode = arrnetwork(1)
                        PoCode = arrnetwork(2)
                    Else
                        tpacode = arrnetwork(0)
                    End If
                    If InCode = "" Then
                        strnetwrkerr.AppendLine("Payer Id Not Found For " & PoCode)
                    Else
                        hidzpayer.Value = InCode
                    End If

                Next
            End If
        End If
        ' Fresh empty tables mean that a module not queried below loops over zero rows.
        dtIpc = New DataTable
        dtOPC = New DataTable
        dtBil = New DataTable
        dtOPR = New DataTable
        dtPbl = New DataTable
        dsInv = New DataSet
        errorcnt = 0

        ' The DTO carries every filter the BLL queries need: checkbox states, the sub reference
        ' number, the insurer and network lists, the date range, the split mode and the hospital.
        objdto = New Cylaza.Mediware.CAS.Core.EClaimGetinvoiceDto

        If ChkTop.Checked Then
            objdto.ChkTop = True
        Else
            objdto.ChkTop = False
        End If
        If chkIncPendBills.Checked Then
            objdto.Chkpendbills = True
        Else
            objdto.Chkpendbills = False
        End If
        If chkNetwork.Checked Then
            objdto.ChkNetwork = True
        Else
            objdto.ChkNetwork = False
        End If
        If rdobtnInclude.Checked Then
            objdto.ChkInclude = True
        Else
            objdto.ChkInclude = False
        End If
        If rdobtnExclude.Checked Then
            objdto.ChkExclude = True
        Else
            objdto.ChkExclude = False
        End If
        If chkPharmacy.Checked Then
            objdto.ChkPharm = True
        Else
            objdto.ChkPharm = False
        End If

        ' The sub reference number lets the queries pick up bills already sent under that
        ' submission.
        objdto.subrefno = txtSubRefNo.Value

        objdto.Ttextn = Ttextn
        ' sSelected is the network list or its subquery. pocond is only filled when the network
        ' box is ticked and is empty otherwise.
        objdto.sSelected = pocond
        objdto.TPAval = hidTPACode.Value
        objdto.Insval = HidInsCode.Value
        objdto.Fdate = Fdte
        objdto.Tdate = Tdte
        objdto.SplitVal = hidSplit.Value
        objdto.MHCode = Trim(Session("HoCode"))
        objdto.Hospmulti = hdnhosMulti.Value

        ' The Multi app setting defaults to "N" when it is absent. Only "Y" together with
        ' hdnhosMulti "Y" switches the joins below to TP_Code plus the session hospital.
        multi = ConfigurationManager.AppSettings("Multi")
        If IsNothing(multi) Then
            multi = "N"
        End If

        ' Non-pharmacy modules run unless pharmacy-only is ticked while split mode is on. With
        ' hidSplit "N", both this block and the pharmacy block run.
        If chkPharmOnly.Checked = False Or hidSplit.Value = "N" Then
            If chkIP.Checked Then
                ' dtIpc holds one row per IP bill from the BLL. The SQL built next only selects
                ' the bills whose lines go into dsIpFullDetl.
                dtIpc = bpl.GetInvoiceIPdetails(objdto)
                SaveTextToFile("IP Bills Query Exection start. Method: GetInvoiceIPdetails", "", "")
                ' Net adds both sales-tax amounts to the bill net, but the wrapper below keeps
                ' only Slno.
                ssql = "Select 'O' Type,Ipadmiss.Ip_No,Disbillmast.Dmc_Slno Slno,Dm_No BillNo,Disbillmast.Dmc_Cacr BillMode,(Nvl(Dmn_Netamt,0)+(nvl(DMN_SALESTAXCH,0)+nvl(DMN_SALESTAXCR,0))) Net, " + _
                "Nvl(Dmn_Ptpayable,0) Ptpay,Nvl(Dmn_Credit,0) Credit,Disbillmast.Pt_No,Ipadmiss.Ipd_Date StartDate,Ipadmiss.Ipd_Disc EndDate, " + _
                "Decode(Nvl(Patinsurance.Inc_Memberid,'N'),'N',Patinsurance.Ins_Policyno,Patinsurance.Inc_Memberid) Inc_Memberid, " + _
                "Patient.Ptc_Civilcardno,Disbillmast.Dmd_Date BillDate,Initcap(Patient.Ptc_Ptname) Ptname,Patinsurance.Ins_Slno,initcap(pattype.ptc_desc) ptype, (Disbillmast.Ip_No)Ip_No,Disbillmast.DO_CODE Do_Code,Ipadmiss.IPD_DATE admitdate "
                ssql = ssql & "From Disbillmast,Ipadmiss,Patinsurance,Patient,Policymaster,pattype Where " + _
                "Disbillmast.Ip_No = Ipadmiss.Ip_No And Disbillmast.Pt_No = Patient.Pt_No(+) And pattype.pt_code(+)=patient.pt_code " + _
                "And Patinsurance.Po_Code = Policymaster.Po_Code "

                ' In multi-hospital mode the bills are limited to the session hospital.
                If hdnhosMulti.Value = "Y" Then
                    ssql = ssql & "And Disbillmast.MH_Code='" & objdto.MHCode.Replace("'", "''") & "'"
                End If
                ' A top-up claim joins the insurance through the bill's copay insurance serial
                ' rather than the admission's.
                If ChkTop.Checked Then
                    ssql = ssql & "And Disbillmast.dmc_copayded_insslno = Patinsurance.Ins_Slno "
                Else
                    ssql = ssql & "And Ipadmiss.Ins_Slno = Patinsurance.Ins_Slno "
                End If
                ' Only bills of mode R that are not cancelled qualify.
                ssql = ssql & "And Disbillmast.Dmc_Cacr In ('R') And Nvl(Disbillmast.Dmc_Cancel,'N') = 'N' "
                If Not txtSubRefNo.Value.Trim = "" Then
                    ' With a sub reference number, the bills already sent under it with claim flag
                    ' S are taken again, and pending bills are added when asked. The parenthesis
                    ' opened here closes after the optional Or. Val turns a non-numeric reference
                    ' into 0.
                    ssql = ssql & "And ((Disbillmast.Dmc_Slno In (Select Ins_Mainslno From Ins_Claimstatus Where Ins_Subno = " & Val(txtSubRefNo.Value.Trim) & " And Ins_Module = 'IP') And Nvl(Disbillmast.Dmc_Claim,'T') = 'S') "
                    If chkIncPendBills.Checked Then
                        If ChkTop.Checked Then
                            ssql = ssql & "Or Disbillmast.DMC_TOPUPCLAIM = 'N' "
                        Else
                            ssql = ssql & "Or Nvl(Disbillmast.Dmc_Claim,'N') = 'N' "
                        End If
                    End If
                    ssql = ssql & ") "
                Else
                    ' Without a sub reference number, only unclaimed bills qualify, read from the
                    ' top-up flag for a top-up claim or from the claim flag otherwise.
                    If ChkTop.Checked Then
                        ssql = ssql & "And Disbillmast.DMC_TOPUPCLAIM = 'N' "
                    Else
                        ssql = ssql & "And Nvl(Disbillmast.Dmc_Claim,'N') = 'N' "
                    End If
                End If

                If rdobtnInclude.Checked And Not chkNetwork.Checked Then
                    If multi = "Y" And hdnhosMulti.Value = "Y" Then
                        ' With Multi "Y" in multi-hospital mode, the policy is matched on TP_Code
                        ' and the session hospital; otherwise it is matched on the insurer.
                        ssql = ssql & "And Patinsurance.TP_Code = Policymaster.TP_Code AND POLICYMASTER.MH_CODE    = '" & Trim(Session("HoCode")).Replace("'", "''") & "' "
                    Else
                        ssql = ssql & "And Patinsurance.In_Code = Policymaster.In_Code "
                    End If

                    ssql = ssql & "And Patinsurance.Tp_Code In ('" + hidTPACode.Value.Replace("'", "''") + "') "

                    ' Ttextn is either the quoted insurer list or its subquery.
                    ssql = ssql & "And Patinsurance.In_Code In (" + Ttextn + ") "

                ElseIf rdobtnInclude.Checked And chkNetwork.Checked Then
                    If multi = "Y" And hdnhosMulti.Value = "Y" Then
                        ssql = ssql & "And Patinsurance.TP_Code = Policymaster.TP_Code AND POLICYMASTER.MH_CODE    = '" & Trim(Session("HoCode")).Replace("'", "''") & "' "
                    Else
                        ssql = ssql & "And Patinsurance.In_Code = Policymaster.In_Code "
                    End If

                    ssql = ssql & "And Patinsurance.Tp_Code In ('" + hidTPACode.Value.Replace("'", "''") + "') "

                    ' Network include filters by policy code through pocond, alongside the TPA.
                    ssql = ssql & "And Policymaster.Po_Code In (" + pocond + ") "

                End If

                If rdobtnExclude.Checked And Not chkNetwork.Checked Then
                    If multi = "Y" And hdnhosMulti.Value = "Y" Then
                        ssql = ssql & "AND POLICYMASTER.MH_CODE    = '" & Trim(Session("HoCode")).Replace("'", "''") & "'"
                    End If
                    ' Exclude mode takes only direct insurance with no TPA, for the single insurer
                    ' in HidInsCode.
                    ssql = ssql & "And Patinsurance.Tp_Code Is Null And Patinsurance.In_Code = Policymaster.In_Code " + _
                  "And Patinsurance.In_Code In ('" + HidInsCode.Value.Replace("'", "''") + "') "

                ElseIf rdobtnExclude.Checked And chkNetwork.Checked Then
                    If multi = "Y" And hdnhosMulti.Value = "Y" Then
                        ssql = ssql & "AND POLICYMASTER.MH_CODE    = '" & Trim(Session("HoCode")).Replace("'", "''") & "'"
                    End If
                    ssql = ssql & "And Patinsurance.Tp_Code Is Null "

                    ' Exclude with network adds the policy list on top of the insurer.
                    ssql = ssql & "And Policymaster.In_Code = '" + HidInsCode.Value.Replace("'", "''") + "' And Patinsurance.In_Code = Policymaster.In_Code And Policymaster.Po_Code In (" + pocond + ") "
                End If

                ' The range covers whole days: a two-day range runs from 00:00:00 of the first day
                ' to 23:59:59 of the second.
                ssql = ssql & "And Disbillmast.Dmd_Date >= To_Date('" & Format(Fdte, "dd/MM/yyyy") & " 00:00:00','dd/MM/yyyy hh24:mi:ss') And Disbillmast.Dmd_Date <= To_Date('" & Format(Tdte, "dd/MM/yyyy") & " 23:59:59','dd/MM/yyyy hh24:mi:ss') "

                If ChkTop.Checked Then
                    ' Only bills with something left for the insurer qualify: the copay credit for
                    ' a top-up claim, the credit otherwise.
                    ssql = ssql & " And Nvl(DMN_COPAYDED_CREDIT, 0) > 0"
                Else
                    ssql = ssql & " And Nvl(Dmn_Credit, 0) > 0 "
                End If
                ' Bills that are not audited are never picked up.
                ssql = ssql & " AND NVL(DISBILLMAST.DMC_AUDIT,'N')='Y' "
                ' Only Slno survives the wrapper, so the BLL receives a list of qualifying bill
                ' serials and returns their lines.
                ssql = "Select Slno from (" + ssql + ")"
                dsIpFullDetl = bpl.GetInvoiceDetails("IP", ssql, "", "", "")
                SaveTextToFile("IP Bills Query Exection . Method: GetInvoiceDetails", "", "")
            End If
            If chkOPC.Checked Then
                Dim ssqlop As String = ""
                Dim ssqloppart As String = ""
                ' The OP select holds the tables only. ssqloppart holds the conditions and is
                ' joined to it when the query is sent.
                ssqlop = "Select Opbillmast.Opc_Slno  From Opbillmast,Patient,Patinsurance,Policymaster "

                If ChkTop.Checked Then
                    ' A top-up claim joins on the bill's copay insurance serial, as for IP.
                    ssqlop = ssqlop & "Where  Opbillmast.opc_copayded_insslno = Patinsurance.Ins_Slno "
                Else
                    ssqlop = ssqlop & "Where  Opbillmast.Ins_Slno = Patinsurance.Ins_Slno "
                End If
                ' Only bills of mode R that are not cancelled qualify, with the patient joined
                ' optionally.
                ssqlop = ssqlop & "And Patinsurance.Po_Code = Policymaster.Po_Code And Opbillmast.Pt_No = Patient.Pt_No(+) And Opc_Cacr In ('R') And Nvl(Opbillmast.Opn_Cancel,'N') = 'N' "

                If Not txtSubRefNo.Value.Trim = "" Then
                    ' The same sub-reference rule as for IP, reading the OP claim status rows.
                    ssqloppart = ssqloppart & "And ((Opbillmast.Opc_Slno In (Select Ins_Mainslno From Ins_Claimstatus Where Ins_Subno = " & Val(txtSubRefNo.Value.Trim) & " And Ins_Module = 'OP') And Nvl(Opbillmast.Opc_Claim,'T') = 'S') "
                    If chkIncPendBills.Checked Then
                        If ChkTop.Checked Then
                            ssqloppart = ssqloppart & "Or Opbillmast.OPC_TOPUPCLAIM  = 'N' "
                        Else
                            ssqloppart = ssqloppart & "Or Nvl(Opbillmast.Opc_Claim,'N') = 'N' "
                        End If
                    End If
                    ssqloppart = ssqloppart & ") "
                Else
                    If ChkTop.Checked Then
                        ssqloppart = ssqloppart & "And Opbillmast.OPC_TOPUPCLAIM = 'N' "
                    Else
                        ssqloppart = ssqloppart & "And Nvl(Opbillmast.Opc_Claim,'N') = 'N' "
                    End If
                End If

                ' The insurer and network filters mirror the IP ones, applied to Opbillmast.
                If rdobtnInclude.Checked And Not chkNetwork.Checked Then
                    If multi = "Y" And hdnhosMulti.Value = "Y" Then
                        ssqloppart = ssqloppart & "And Patinsurance.TP_Code = Policymaster.TP_Code AND POLICYMASTER.MH_CODE    = '" & Trim(Session("HoCode")).Replace("'", "''") & "' "
                    Else
                        ssqloppart = ssqloppart & "And Patinsurance.In_Code = Policymaster.In_Code "
                    End If

                    ssqloppart = ssqloppart & "And Patinsurance.Tp_Code In ('" + hidTPACode.Value.Replace("'", "''") + "') "

                    ssqloppart = ssqloppart & "And Patinsurance.In_Code In (" + Ttextn + ") "

                ElseIf rdobtnInclude.Checked And chkNetwork.Checked Then
                    If multi = "Y" And hdnhosMulti.Value = "Y" Then
                        ssqloppart = ssqloppart & "And Patinsurance.TP_Code = Policymaster.TP_Code AND POLICYMASTER.MH_CODE    = '" & Trim(Session("HoCode")).Replace("'", "''") & "' "
                    Else
                        ssqloppart = ssqloppart & "And Patinsurance.In_Code = Policymaster.In_Code "
                    End If

                    ssqloppart = ssqloppart & "And Patinsurance.Tp_Code In ('" + hidTPACode.Value.Replace("'", "''") + "') "

                    ssqloppart = ssqloppart & "And Policymaster.Po_Code In (" + pocond + ") "

                End If

                If rdobtnExclude.Checked And Not chkNetwork.Checked Then
                    If multi = "Y" And hdnhosMulti.Value = "Y" Then
                        ssqloppart = ssqloppart & "AND POLICYMASTER.MH_CODE    = '" & Trim(Session("HoCode")).Replace("'", "''") & "'"
                    End If
                    ssqloppart = ssqloppart & "And Patinsurance.Tp_Code Is Null And Patinsurance.In_Code = Policymaster.In_Code " + _
                  "And Patinsurance.In_Code In ('" + HidInsCode.Value.Replace("'", "''") + "') "
                ElseIf rdobtnExclude.Checked And chkNetwork.Checked Then
                    If multi = "Y" And hdnhosMulti.Value = "Y" Then
                        ssqloppart = ssqloppart & "AND POLICYMASTER.MH_CODE    = '" & Trim(Session("HoCode")).Replace("'", "''") & "'"
                    End If
                    ssqloppart = ssqloppart & "And Patinsurance.Tp_Code Is Null "
                    ssqloppart = ssqloppart & "And Policymaster.In_Code = '" + HidInsCode.Value.Replace("'", "''") + "' And Patinsurance.In_Code = Policymaster.In_Code And Policymaster.Po_Code In (" + pocond + ") "
                End If

                ' The same whole-day range, applied to Opd_Date.
                ssqloppart = ssqloppart & "And Opd_Date >= To_Date('" & Format(Fdte, "dd/MM/yyyy") & " 00:00:00','dd/MM/yyyy hh24:mi:ss') And Opd_Date <= To_Date('" & Format(Tdte, "dd/MM/yyyy") & " 23:59:59','dd/MM/yyyy hh24:mi:ss') "

                If ChkTop.Checked Then
                    ssqloppart = ssqloppart & "And Nvl( OPN_COPAYDED_CREDIT,0) > 0 "
                Else
                    ssqloppart = ssqloppart & "And Nvl(Opn_Credit,0) > 0 "
                End If
                ' Only audited OP bills qualify.
                ssqloppart = ssqloppart & "AND NVL(OPBILLMAST.OPC_AUDIT,'N')= 'Y' "

                ' dtOPC holds the OP bill headers, and dsOpFullDetl holds the lines of every bill
                ' matching the conditions above.
                dtOPC = bpl.GetInvoiceOPbilldetails(objdto)
                SaveTextToFile("OP Bills Query Exection . Method: GetInvoiceOPbillDetails", "", "")
                dsOpFullDetl = bpl.GetInvoiceDetails("OP", ssqlop + ssqloppart, "", "", "")
                SaveTextToFile("OP Bills Query Exection . Method: GetInvoiceDetails", "", "")

            End If

            ' BIL and OPR bills are never read for a top-up claim. Their lines are fetched per
            ' bill inside their loops.
            If ((chkBilling.Checked = True) AndAlso (ChkTop.Checked = False)) Then
                dtBil = bpl.GetInvoiceBILdetails(objdto)
                SaveTextToFile("BIL Bills Query Exection . Method: GetInvoiceBILDetails", "", "")
            End If

            If ((chkOPR.Checked = True) AndAlso (ChkTop.Checked = False)) Then
                dtOPR = bpl.GetInvoiceOPRdetails(objdto)
                SaveTextToFile("OPR Bills Query Exection . Method: GetInvoiceOPRDetails", "", "")
            End If

        End If
        ' Pharmacy bills are read when pharmacy-only is ticked or split mode is off.
        If chkPharmOnly.Checked = True Or hidSplit.Value = "N" Then
            dtPbl = bpl.GetInvoicePBLdetails(objdto)
            SaveTextToFile("PBL Bills Query Exection . Method: GetInvoicePBLDetails", "", "")
        End If
        dt = New DataTable
        ' Column order matters: every dt.Rows.Add below passes its values by position in this
        ' order.
        dt.Columns.Add("Moduleslno")
        dt.Columns.Add("Slno")
        dt.Columns.Add("Module")
        dt.Columns.Add("Billno")
        dt.Columns.Add("Billdate")
        dt.Columns.Add("PatientNo")
        dt.Columns.Add("Patientname")
        dt.Columns.Add("Gross")
        dt.Columns.Add("Patientpay")
        dt.Columns.Add("Credit")
        dt.Columns.Add("DetailPtpay")
        dt.Columns.Add("DetailCredit")
        dt.Columns.Add("Status")
        dt.Columns.Add("Error")
        dt.Columns.Add("UniqueId")
        dt.Columns.Add("Ins_Slno")
        dt.Columns.Add("Refund")
        dt.Columns.Add("Type")
        dt.Columns.Add("Ip/Vsc_Slno")
        dt.Columns.Add("Excludeicd")
        dt.Columns.Add("HRemarks")
        dt.Columns.Add("ptype")
        dt.Columns.Add("Admitdate")
        dt.Columns.Add("Visitno")
        dt.Columns.Add("Visitdate")
        dt.Columns.Add("DoCode")
        ' ColCount stores the index of the last column, 25 for these 26 columns.
        ViewState("ColCount") = dt.Columns.Count - 1
        ' strnetwork holds every validation message as "text#billno#module$", or "text$" when no
        ' bill applies. The $ and # separators are split apart when the error table is built.
        Dim strnetwork As New System.Text.StringBuilder
        i = 1
        ' The error table opens with a header row. Its last two columns hold the Previous and Save
        ' buttons of the missing-vitals rows.
        strvitals = "<div  style='height:293px;overflow:auto;margin-top: 0px;width:100%;float:left'>"
        strvitals = strvitals + "<table id='tblDetails' class='CommonTable' style='width:100%;colour:black; border:none;margin-top:0px'>"
        strvitals = strvitals + "<tr  style='width:100%;height:20px;font-size: 12px;background-color: rgb(14, 152, 218);color: white;padding: 4px;' > "
        strvitals = strvitals + " <th scope='col' Style='text-align: left !important;width:2%'  > "
        strvitals = strvitals + "<span>Sl#</span>"
        strvitals = strvitals + "</th>"
        strvitals = strvitals + "<th Style='text-align: left !important;width:2%'  > "
        strvitals = strvitals + "<span>Module</span></th>"
        strvitals = strvitals + "<th scope='col' Style='text-align: left !important;width:2%'  >"
        strvitals = strvitals + "<span>Bill No</span></th>"
        strvitals = strvitals + "<th Style='text-align: left !important;width:40%'  >"
        strvitals = strvitals + "<span>Reason</span></th>"
        strvitals = strvitals + "<th Style='text-align: left !important;width:10%'  >"
        strvitals = strvitals + "<span>BPS</span></th>"
        strvitals = strvitals + "<th scope='col' Style='text-align: left !important;width:10%'  >"
        strvitals = strvitals + "<span>BPD</span></th>"
        strvitals = strvitals + "<th scope='col' Style='text-align: right !important;width:2%'  >"
        strvitals = strvitals + "</th>"
        strvitals = strvitals + "<th scope='col' Style='text-align: right !important;width:2%'  >"
        strvitals = strvitals + "</th>"
        strvitals = strvitals + " </tr>"
        ' Everything from here to the grid binding runs inside the Try. A failure in any bill ends
        ' the whole search in the Catch.
        Try

            ' senderId and receiverId are page fields. A missing one is reported without a bill.
            ' The sender goes to hidSender, which later supplies each claim's ProviderID and
            ' FacilityID.
            If senderId = "" Then
                strnetwork.AppendLine("Sender Id not found$")
            Else
                hidSender.Value = senderId
            End If
            If receiverId = "" Then
                strnetwork.AppendLine("Receiver Id not found$")
            Else
                hidReceiver.Value = receiverId
            End If

            ' With the network box ticked, any payer-ID message clears hidPayer; otherwise the
            ' receiver ID serves as the payer.
            If chkNetwork.Checked Then
                If strnetwrkerr.Length > 0 Then
                    strnetwork.AppendLine(strnetwrkerr.ToString)

                    hidPayer.Value = ""
                Else
                    hidPayer.Value = receiverId
                End If

            ElseIf chkNetwork.Checked = False And rdobtnExclude.Checked Then

                ' Exclude mode without network takes the payer from the page field payerid.
                If payerid = "" Then
                    strnetwork.AppendLine("Payer Id not found$")
                Else
                    hidPayer.Value = payerid
                End If
            End If

            ' bncnt counts rows added to dt and gives each its serial number. It is shared by all
            ' modules, so OP and PBL rows continue the numbering after the IPC rows.
            Dim bncnt As Integer = 0
            ' flag1 records that the current bill already has a principal diagnosis. It is reset
            ' for each bill.
            Dim flag1 As Boolean = False
            Dim admitdate As String = ""
            Dim vitalVisitNo As String = ""
            Dim vitalvisitDate As String = ""
            Dim strError As String = ""
            ' This is the same condition as the query block above, so the loops only read tables
            ' that were filled.
            If chkPharmOnly.Checked = False Or hidSplit.Value = "N" Then
                '/////////////For IPC
                If chkIP.Checked Then

                    ' One pass per IP bill: check the bill, apply refunds and conversion, check
                    ' diagnoses and lab results, sum the lines, and add one grid row.
                    For Z = 0 To dtIpc.Rows.Count - 1
                        i = 1
                        flag1 = False
                        Dim strModuleError As String = ""
                        Dim strModuleslno As String = ""
                        Dim refundval As String = ""
                        Dim eicdcode As String = ""
                        Dim Moduleslno As String = IIf(IsDBNull(dtIpc.Rows(Z).Item("Slno")), "", dtIpc.Rows(Z).Item("Slno"))
                        Dim billno As String = IIf(IsDBNull(dtIpc.Rows(Z).Item("BillNo")), "", dtIpc.Rows(Z).Item("BillNo"))
                        Dim billmode As String = IIf(IsDBNull(dtIpc.Rows(Z).Item("BillMode")), "", dtIpc.Rows(Z).Item("BillMode"))
                        Dim vipval As String = IIf(IsDBNull(dtIpc.Rows(Z).Item("Ip_No")), "", dtIpc.Rows(Z).Item("Ip_No"))
                        Dim ptno As String = IIf(IsDBNull(dtIpc.Rows(Z).Item("Pt_No")), "", dtIpc.Rows(Z).Item("Pt_No"))
                        ' ptype is shared across modules and is written into each bill's row.
                        ptype = IIf(IsDBNull(dtIpc.Rows(Z).Item("ptype")), "", dtIpc.Rows(Z).Item("ptype"))
                        Dim MemId As String = IIf(IsDBNull(dtIpc.Rows(Z).Item("Inc_Memberid")), "", dtIpc.Rows(Z).Item("Inc_Memberid"))
                        Dim CCardno As String = IIf(IsDBNull(dtIpc.Rows(Z).Item("Ptc_Civilcardno")), "", dtIpc.Rows(Z).Item("Ptc_Civilcardno"))
                        Dim visitDate As String
                        If Not IsDBNull(dtIpc.Rows(Z).Item("StartDate")) Then
                            visitDate = Format(dtIpc.Rows(Z).Item("StartDate"), "dd/MM/yyyy hh:mm:ss tt")
                        Else
                            visitDate = ""
                        End If
                        If Not IsDBNull(dtIpc.Rows(Z).Item("EndDate")) Then
                            dischargedate = Format(dtIpc.Rows(Z).Item("EndDate"), "dd/MM/yyyy hh:mm:ss tt")
                        Else
                            dischargedate = ""
                        End If
                        ' The header's Net is the bill's gross amount; Credit is the insurer's
                        ' part and PtPay the patient's.
                        Dim grosss As Double = IIf(IsDBNull(dtIpc.Rows(Z).Item("Net")), 0, dtIpc.Rows(Z).Item("Net"))
                        Dim crd As Double = IIf(IsDBNull(dtIpc.Rows(Z).Item("Credit")), 0, dtIpc.Rows(Z).Item("Credit"))
                        Dim pp As Double = IIf(IsDBNull(dtIpc.Rows(Z).Item("PtPay")), 0, dtIpc.Rows(Z).Item("PtPay"))
                        ' The first four characters of the serial go into the unique ID. A serial
                        ' shorter than four characters throws and ends in the Catch at the bottom.
                        ' Example: mode R, serial "ABCD0012" and bill 55 give "IPC-R-ABCD-55".
                        Dim ptmp As String = Moduleslno.Substring(0, 4)
                        modid = "IPC-" + billmode + "-" + ptmp + "-" + billno

                        Dim Pname As String = IIf(IsDBNull(dtIpc.Rows(Z).Item("Ptname")), "", dtIpc.Rows(Z).Item("Ptname"))
                        Dim Insslno As String = IIf(IsDBNull(dtIpc.Rows(Z).Item("Ins_Slno")), "", dtIpc.Rows(Z).Item("Ins_Slno"))
                        Dim utype As String = IIf(IsDBNull(dtIpc.Rows(Z).Item("Type")), "", dtIpc.Rows(Z).Item("Type"))
                        Dim exculeicdval As String = IIf(IsDBNull(dtIpc.Rows(Z).Item("SC_code")), "", dtIpc.Rows(Z).Item("SC_code"))
                        Dim hremark As String = IIf(IsDBNull(dtIpc.Rows(Z).Item("Hremarks")), "", dtIpc.Rows(Z).Item("Hremarks"))

                        vipval = IIf(IsDBNull(dtIpc.Rows(Z).Item("ip_no")), "", dtIpc.Rows(Z).Item("ip_no"))

                        ' scode is the bill's doctor code, carried into the DoCode column.
                        scode = IIf(IsDBNull(dtIpc.Rows(Z).Item("Do_Code")), "", dtIpc.Rows(Z).Item("Do_Code"))
                        admitdate = IIf(IsDBNull(dtIpc.Rows(Z).Item("admitdate")), "", dtIpc.Rows(Z).Item("admitdate"))

                        vitalVisitNo = ""
                        vitalvisitDate = ""

                        ' Error letters record what failed: A for a missing member ID, B for a
                        ' missing patient number.
                        If Trim(MemId) = "" Then
                            strnetwork.AppendLine("MemberID not found  #" + billno + "#IPC$")
                            strModuleError = "A"
                        End If
                        If Trim(ptno) = "" Then
                            strnetwork.AppendLine("PatientID not found  #" + billno + "#IPC$")
                            strModuleError = strModuleError + "B"
                        End If

                        Dim ipdtRefunddt As New DataTable

                        ' Refunds against the bill are taken off all three amounts: a credit of
                        ' 1000 with a refunded credit of 200 leaves 800.
                        ipdtRefunddt = bpl.GetIPrefundmastdetails(Moduleslno, hdnhosMulti.Value, Trim(Session("HoCode")))
                        Dim rgross As Double
                        Dim rcredit As Double
                        Dim rpatientpay As Double
                        If ipdtRefunddt.Rows.Count > 0 Then
                            rgross = IIf(IsDBNull(ipdtRefunddt.Rows(0).Item("Net")), 0, ipdtRefunddt.Rows(0).Item("Net"))
                            rpatientpay = IIf(IsDBNull(ipdtRefunddt.Rows(0).Item("Ptpay")), 0, ipdtRefunddt.Rows(0).Item("Ptpay"))
                            rcredit = IIf(IsDBNull(ipdtRefunddt.Rows(0).Item("Credit")), 0, ipdtRefunddt.Rows(0).Item("Credit"))
                        End If
                        grosss = grosss - rgross
                        crd = crd - rcredit
                        pp = pp - rpatientpay

                        ' Any refunded amount marks the row with Refund "Y".
                        If rgross + rcredit + rpatientpay > 0 Then
                            refundval = "Y"
                        End If

                        ' A bill whose credit is used up by refunds gets no grid row. Messages
                        ' already appended for it still reach the error table.
                        If crd <= 0 Then
                            Continue For
                        End If
                        Dim conversionDt As New DataTable
                        ' The conversion lookup returns the bill's original amounts and the sub
                        ' amounts that replace them.
                        conversionDt = bpl.GetconversionDetails(Moduleslno, "IPC", hdnhosMulti.Value, Trim(Session("HoCode")))
                        Dim Conversion_Crd As Double
                        Dim Conversion_Net As Double
                        Dim Conversion_Ptpay As Double
                        Dim Conversion_Orgcrd As Double
                        Dim Conversion_Orgnet As Double
                        Dim Conversion_Orgptpay As Double
                        If conversionDt.Rows.Count > 0 Then
                            Conversion_Crd = IIf(IsDBNull(conversionDt.Rows(0).Item("Subcredit")), 0, conversionDt.Rows(0).Item("Subcredit"))
                            Conversion_Net = IIf(IsDBNull(conversionDt.Rows(0).Item("Subnet")), 0, conversionDt.Rows(0).Item("Subnet"))
                            Conversion_Ptpay = IIf(IsDBNull(conversionDt.Rows(0).Item("Subptpay")), 0, conversionDt.Rows(0).Item("Subptpay"))
                            Conversion_Orgcrd = IIf(IsDBNull(conversionDt.Rows(0).Item("Orgcredit")), 0, conversionDt.Rows(0).Item("Orgcredit"))
                            Conversion_Orgnet = IIf(IsDBNull(conversionDt.Rows(0).Item("Orgnet")), 0, conversionDt.Rows(0).Item("Orgnet"))
                            Conversion_Orgptpay = IIf(IsDBNull(conversionDt.Rows(0).Item("Orgptpay")), 0, conversionDt.Rows(0).Item("Orgptpay"))
                        End If
                        ' The sub amounts replace the bill's amounts only when all three current
                        ' amounts equal the recorded originals.
                        If crd = Conversion_Orgcrd And pp = Conversion_Orgptpay And grosss = Conversion_Orgnet Then
                            crd = Conversion_Crd
                            pp = Conversion_Ptpay
                            grosss = Conversion_Net
                        End If

                        ' Val(Format(...)) rounds both sides to the page's decimal format before
                        ' comparing. For IPC any shortfall is error C with no tolerance: gross 100
                        ' against credit 80 and patient share 20.50 gives 100 < 100.50.
                        gross = Val(Format(grosss, hdnDecimal.Value))
                        grossbalance = Val(Format(crd + pp, hdnDecimal.Value))
                        If gross < grossbalance Then
                            strnetwork.AppendLine("Gross should be Greater than or Equal to Net + Patient Share for #" + billno + "#IPC$")
                            strModuleError = strModuleError + "C"
                        End If

                        ' These are cleared because the same variables hold the line totals later.
                        gross = 0
                        grossbalance = 0

                        If Not visitDate = "" Then
                            ' Format writes "/" as the culture's date separator, so "-" is turned
                            ' back into "/" to match the parse format.
                            visitDate = visitDate.Replace("-", "/")
                            ' An unreadable date shows a warning and leaves the method, so no grid
                            ' is bound for this search.
                            If Not InPageConvertToDateTime(visitDate, frmdttm, "dd/MM/yyyy hh:mm:ss tt") Then
                                Gen.RunScript(Me, "ShowError('Warning','Error in date');", False)
                                Exit Sub
                            End If

                        End If
                        If Not dischargedate = "" Then
                            dischargedate = dischargedate.Replace("-", "/")
                            If Not InPageConvertToDateTime(dischargedate, todttm, "dd/MM/yyyy hh:mm:ss tt") Then
                                Gen.RunScript(Me, "ShowError('Warning','Error in date');", False)
                                Exit Sub
                            End If

                        End If

                        ' An end before the start is moved up to the start, and both are
                        ' reformatted in 24-hour form; todttm follows so the line clamping uses
                        ' the corrected end.
                        If frmdttm > todttm Then
                            visitDate = Format(frmdttm, "dd/MM/yyyy HH:mm")
                            dischargedate = Format(frmdttm, "dd/MM/yyyy HH:mm")
                            todttm = frmdttm
                        Else
                            visitDate = Format(frmdttm, "dd/MM/yyyy HH:mm")
                            dischargedate = Format(todttm, "dd/MM/yyyy HH:mm")
                        End If
                        Dim dtDiagnosis As New DataTable
                        ' IP diagnoses are read by admission number.
                        dtDiagnosis = bpl.Getipicdcode(vipval, hdnhosMulti.Value, Trim(Session("HoCode")))
                        ' A bill with no diagnosis at all gets error D.
                        If dtDiagnosis.Rows.Count = 0 Then
                            strnetwork.AppendLine("ICD Details not found for #" + billno + "#IPC$")
                            strModuleError = strModuleError + "D"
                        End If
                        Dim iropCnt As Integer = 0
                        For k = 0 To dtDiagnosis.Rows.Count - 1
                            Dim icod As String = IIf(IsDBNull(dtDiagnosis.Rows(k)("Icd_Code")), "", dtDiagnosis.Rows(k)("Icd_Code"))
                            Dim daignosisprimary As Integer
                            If IsDBNull(dtDiagnosis.Rows(k)("Primary")) Then
                                daignosisprimary = 0
                            Else
                                daignosisprimary = Val(dtDiagnosis.Rows(k)("Primary"))
                            End If
                            ' A second row flagged principal adds error E; a third adds another E.
                            If daignosisprimary = 1 Then
                                If flag1 Then
                                    strnetwork.AppendLine("More than one principal diagnosis found against #" + billno + "#IPC$")
                                    strModuleError = strModuleError + "E"
                                End If
                                flag1 = True
                            End If
                            ' Each code is checked against the exclusion list for the bill's
                            ' exculeicdval. Any match, summed into iropCnt, marks the row's
                            ' Excludeicd column with X.
                            dsInv.Clear()
                            dsInv = bpl.ExcludeIcd(Trim(icod), exculeicdval)
                            If dsInv.Tables(0).Rows.Count > 0 Then
                                iropCnt = iropCnt + Val(dsInv.Tables(0).Rows(0).Item("count").ToString)
                            End If
                        Next
                        If iropCnt > 0 Then
                            eicdcode = "X"
                        End If
                        ' A non-empty result from GetLabResult is reported with error I.
                        Dim labresult As String = GetLabResult(Moduleslno, "IPC")
                        If Not labresult = "" Then
                            strnetwork.AppendLine(labresult + " #" + billno + "#IPC$")
                            strModuleError = strModuleError + "I"
                        End If

                        ' The bill's lines are cut from dsIpFullDetl by serial.
                        Dim dv As New DataView(dsIpFullDetl.Tables(0), "Dmc_Slno='" & Moduleslno & "'", "", DataViewRowState.CurrentRows)
                        dsData = New DataSet
                        dsData.Tables.Add(dv.ToTable("Data"))

                        If dsData.Tables("Data").Rows.Count > 0 Then
                            For j = 0 To dsData.Tables("Data").Rows.Count - 1
                                Dim ModuleTyp1 As String = IIf(IsDBNull(dsData.Tables("Data").Rows(j)("Type")), "", dsData.Tables("Data").Rows(j)("Type"))
                                Dim ItemSlno As String = IIf(IsDBNull(dsData.Tables("Data").Rows(j)("Slno")), "", dsData.Tables("Data").Rows(j)("Slno"))
                                Dim InvsDate As String
                                If Not IsDBNull(dsData.Tables("Data").Rows(j)("InvDate")) Then
                                    InvsDate = Format(dsData.Tables("Data").Rows(j)("InvDate"), "dd/MM/yyyy hh:mm:ss tt")
                                Else
                                    InvsDate = ""
                                End If
                                Dim ItemPrescptvalue As String = IIf(IsDBNull(dsData.Tables("Data").Rows(j)("Itemdesc")), "", dsData.Tables("Data").Rows(j)("Itemdesc"))
                                Dim itemCodeValue As String = IIf(IsDBNull(dsData.Tables("Data").Rows(j)("Itemcode")), "", dsData.Tables("Data").Rows(j)("Itemcode"))
                                Dim ClinicianIdvalue As String = IIf(IsDBNull(dsData.Tables("Data").Rows(j)("Doc_Moh")), "", dsData.Tables("Data").Rows(j)("Doc_Moh"))
                                Dim ReasonFlags As String = IIf(IsDBNull(dsData.Tables("Data").Rows(j)("Bmc_Cnt")), "", dsData.Tables("Data").Rows(j)("Bmc_Cnt"))
                                Dim authcode As String = IIf(IsDBNull(dsData.Tables("Data").Rows(j)("Ins_Approvalcode")), "", dsData.Tables("Data").Rows(j)("Ins_Approvalcode"))
                                Dim dedesc As String = IIf(IsDBNull(dsData.Tables("Data").Rows(j)("Servdesc")), "", dsData.Tables("Data").Rows(j)("Servdesc"))
                                Dim Clinicianname As String = IIf(IsDBNull(dsData.Tables("Data").Rows(j)("Doc_Name")), "", dsData.Tables("Data").Rows(j)("Doc_Name"))
                                Dim claimNum As String = IIf(IsDBNull(dsData.Tables("Data").Rows(j)("claimFormNo")), "", dsData.Tables("Data").Rows(j)("claimFormNo"))
                                Dim Labresult1 As String = ""
                                Labresult1 = IIf(IsDBNull(dsData.Tables("Data").Rows(j)("Labresult")), "", dsData.Tables("Data").Rows(j)("Labresult"))
                                Dim eclaimtype As Integer
                                ' The claim type falls back to 5 for pharmacy lines and 3 for the
                                ' rest.
                                If ModuleTyp1 = "PBL" Then
                                    eclaimtype = IIf(IsDBNull(dsData.Tables("Data").Rows(j)("Eclaimtype")), 5, dsData.Tables("Data").Rows(j)("Eclaimtype"))
                                Else
                                    eclaimtype = IIf(IsDBNull(dsData.Tables("Data").Rows(j)("Eclaimtype")), 3, dsData.Tables("Data").Rows(j)("Eclaimtype"))
                                End If
                                Dim Qty As Integer
                                Dim Loose As Integer
                                Dim grosspts As Double
                                Dim patientPayipc As Double
                                If IsDBNull(dsData.Tables("Data").Rows(j)("Qty")) Then
                                    Qty = 0
                                Else
                                    Qty = Val(dsData.Tables("Data").Rows(j)("Qty"))
                                End If
                                If IsDBNull(dsData.Tables("Data").Rows(j)("Loose")) Then
                                    Loose = 0
                                Else
                                    Loose = Val(dsData.Tables("Data").Rows(j)("Loose"))
                                End If
                                If IsDBNull(dsData.Tables("Data").Rows(j)("Net")) Then
                                    grosspts = 0
                                Else
                                    grosspts = Val(dsData.Tables("Data").Rows(j)("Net"))
                                End If

                                ' Zero-net lines are skipped before i is incremented, so the
                                ' activity numbers in messages count only lines with a net.
                                If grosspts = 0 Then    'OPTimization - Removed the Zero Lines
                                    Continue For
                                End If

                                If IsDBNull(dsData.Tables("Data").Rows(j)("Ptpay")) Then
                                    patientPayipc = 0
                                Else
                                    patientPayipc = Val(dsData.Tables("Data").Rows(j)("Ptpay"))
                                End If

                                ' The bill's patient share in the grid is the sum of its lines'
                                ' shares, not the header's pp.
                                patientpay = patientpay + patientPayipc

                                ' Errors F and G are added once per bill, however many lines lack
                                ' a code or a clinician; every line still gets its own message.
                                If ItemPrescptvalue = "" Then
                                    strnetwork.AppendLine("Code not found  in Activity " & i & "(" & dedesc & ")#" & billno & "#IPC$")
                                    If Not strModuleError.Contains("F") Then
                                        strModuleError = strModuleError & "F"
                                    End If
                                End If
                                If Trim(ClinicianIdvalue) = "" Then
                                    strnetwork.AppendLine("Clinician not found against in Activity " & i & "(" & Clinicianname & ")#" & billno & "#IPC$")
                                    If Not strModuleError.Contains("G") Then
                                        strModuleError = strModuleError & "G"
                                    End If
                                End If
                                ' When claimReq is set, each line needs a claim form number, and a
                                ' missing one is also reported as G.
                                If Not claimReq = "" Then
                                    If claimNum = "" Then
                                        strnetwork.AppendLine("Claim Form Number not found against in Activity " & i & "(" & Clinicianname & ")#" & billno & "#IPC$")
                                        If Not strModuleError.Contains("G") Then
                                            strModuleError = strModuleError & "G"
                                        End If
                                    End If
                                End If
                                Dim invDateTime As Date
                                If Not InvsDate = "" Then
                                    InvsDate = InvsDate.Replace("-", "/")
                                    If Not InPageConvertToDateTime(InvsDate, invDateTime, "dd/MM/yyyy hh:mm:ss tt") Then
                                        Gen.RunScript(Me, "ShowError('Warning','Error in date');", False)
                                        Exit Sub
                                    End If

                                End If
                                ' Lines outside the encounter are clamped to it, the same way the
                                ' claim file does.
                                If invDateTime > todttm Then
                                    InvsDate = Format(todttm, "dd/MM/yyyy HH:mm")
                                ElseIf invDateTime < frmdttm Then
                                    InvsDate = Format(frmdttm, "dd/MM/yyyy HH:mm")
                                Else
                                    InvsDate = Format(invDateTime, "dd/MM/yyyy HH:mm")
                                End If
                                ' Each line net is rounded before it is summed into balance.
                                balance = balance + Val(Format(grosspts, hdnDecimal.Value))
                                ' On the last line the summed nets are compared with the credit. A
                                ' gap under 1 is added to balance, so a credit of 100 with lines
                                ' summing to 99.98 shows 100; a larger gap is left as it is.
                                If j = dsData.Tables("Data").Rows.Count - 1 Then

                                    gross = Val(Format(balance, hdnDecimal.Value))

                                    grossbalance = Val(Format(crd, hdnDecimal.Value))

                                    If gross <> grossbalance Then
                                        If Math.Abs(grossbalance - gross) < 1 Then

                                            grosspts = grosspts + Val(Format(grossbalance - gross, hdnDecimal.Value))
                                            balance = balance + Val(Format(grossbalance - gross, hdnDecimal.Value))
                                        End If
                                    End If

                                End If

                                i = i + 1
                            Next
                        End If
                        ' One count per bill with any error, however many letters it has.
                        If Not strModuleError = "" Then
                            errorcnt = errorcnt + 1
                        End If
                        ' Gross is the header amount after refunds and conversion. Credit and
                        ' DetailCredit show the summed line nets, and Patientpay and DetailPtpay
                        ' show the summed shares. Status is Y only when the bill has no error
                        ' letter.
                        If Not ChkTop.Checked Then
                            dt.Rows.Add(Moduleslno, bncnt + 1, "IPC", billno, Format(dtIpc.Rows(Z).Item("BillDate"), "dd/MM/yyyy"), ptno, Pname, Format(Double.Parse(grosss), hdnDecimal.Value), Format(Double.Parse(patientpay), hdnDecimal.Value), Format(Double.Parse(balance), hdnDecimal.Value), Format(Double.Parse(patientpay), hdnDecimal.Value), Format(Double.Parse(balance), hdnDecimal.Value), IIf(strModuleError = "", "Y", "N"), strModuleError, modid, Insslno, refundval, utype, vipval, eicdcode, hremark, ptype, admitdate, vitalVisitNo, vitalvisitDate, scode)
                        Else
                            ' For a top-up claim the two sums swap columns: the summed line net
                            ' goes under Patientpay and the summed patient share under Credit.
                            dt.Rows.Add(Moduleslno, bncnt + 1, "IPC", billno, Format(dtIpc.Rows(Z).Item("BillDate"), "dd/MM/yyyy"), ptno, Pname, Format(Double.Parse(grosss), hdnDecimal.Value), Format(Double.Parse(balance), hdnDecimal.Value), Format(Double.Parse(patientpay), hdnDecimal.Value), Format(Double.Parse(balance), hdnDecimal.Value), Format(Double.Parse(patientpay), hdnDecimal.Value), IIf(strModuleError = "", "Y", "N"), strModuleError, modid, Insslno, refundval, utype, vipval, eicdcode, hremark, ptype, admitdate, vitalVisitNo, vitalvisitDate, scode)
                        End If
                        ' The running sums are cleared so the next bill starts from zero.
                        bncnt = bncnt + 1
                        gross = 0
                        grossbalance = 0
                        balance = 0
                        patientpay = 0
                    Next
                End If
                '//////////////////////////
                If chkOPC.Checked Then
                    ' OP bills follow the IP steps with three differences: the encounter runs from
                    ' the visit start (or bill date) to the bill date, a small gross shortfall is
                    ' absorbed, and missing vitals are checked.
                    For Z = 0 To dtOPC.Rows.Count - 1
                        i = 1
                        flag1 = False
                        Dim strModuleError As String = ""
                        Dim strModuleslno As String = ""
                        Dim refundval As String = ""
                        Dim eicdcode As String = ""

                        Dim Moduleslno As String = IIf(IsDBNull(dtOPC.Rows(Z).Item("Slno")), "", dtOPC.Rows(Z).Item("Slno"))
                        Dim billno As String = IIf(IsDBNull(dtOPC.Rows(Z).Item("BillNo")), "", dtOPC.Rows(Z).Item("BillNo"))
                        Dim billmode As String = IIf(IsDBNull(dtOPC.Rows(Z).Item("BillMode")), "", dtOPC.Rows(Z).Item("BillMode"))
                        ' The visit serial decides where diagnoses come from and is passed to the
                        ' vitals check.
                        Dim vsc As String = IIf(IsDBNull(dtOPC.Rows(Z).Item("Vsc_Slno")), "", dtOPC.Rows(Z).Item("Vsc_Slno"))
                        Dim ptno As String = IIf(IsDBNull(dtOPC.Rows(Z).Item("Pt_No")), "", dtOPC.Rows(Z).Item("Pt_No"))
                        ptype = IIf(IsDBNull(dtOPC.Rows(Z).Item("ptype")), "", dtOPC.Rows(Z).Item("ptype"))
                        Dim MemId As String = IIf(IsDBNull(dtOPC.Rows(Z).Item("Inc_Memberid")), "", dtOPC.Rows(Z).Item("Inc_Memberid"))
                        Dim CCardno As String = IIf(IsDBNull(dtOPC.Rows(Z).Item("Ptc_Civilcardno")), "", dtOPC.Rows(Z).Item("Ptc_Civilcardno"))
                        scode = IIf(IsDBNull(dtOPC.Rows(Z).Item("Do_Code")), "", dtOPC.Rows(Z).Item("Do_Code"))
                        Dim exculeicdval As String = IIf(IsDBNull(dtOPC.Rows(Z).Item("sc_Code")), "", dtOPC.Rows(Z).Item("sc_Code"))
                        Dim hremark As String = IIf(IsDBNull(dtOPC.Rows(Z).Item("Hremarks")), "", dtOPC.Rows(Z).Item("Hremarks"))
                        Dim visitDate As String
                        If Not IsDBNull(dtOPC.Rows(Z).Item("StartDate")) Then
                            visitDate = Format(dtOPC.Rows(Z).Item("StartDate"), "dd/MM/yyyy hh:mm:ss tt")
                        Else
                            visitDate = ""
                        End If

                        Dim grosss As Double = IIf(IsDBNull(dtOPC.Rows(Z).Item("Net")), 0, dtOPC.Rows(Z).Item("Net"))
                        Dim crd As Double = IIf(IsDBNull(dtOPC.Rows(Z).Item("Credit")), 0, dtOPC.Rows(Z).Item("Credit"))
                        Dim pp As Double = IIf(IsDBNull(dtOPC.Rows(Z).Item("PtPay")), 0, dtOPC.Rows(Z).Item("PtPay"))
                        ' The bill's outpatient approval code stands in for lines that have none.
                        Dim authcode1 As String = IIf(IsDBNull(dtOPC.Rows(Z).Item("Ins_Opapprovalcode")), "", dtOPC.Rows(Z).Item("Ins_Opapprovalcode"))
                        admitdate = ""
                        ' Visit number and date go into the grid for the vitals entry.
                        vitalVisitNo = IIf(IsDBNull(dtOPC.Rows(Z).Item("visitno")), "", dtOPC.Rows(Z).Item("visitno"))
                        vitalvisitDate = IIf(IsDBNull(dtOPC.Rows(Z).Item("VisitDate")), "", dtOPC.Rows(Z).Item("VisitDate"))
                        ' The bill date ends the encounter, and also starts it when the bill has
                        ' no start date.
                        If Not IsDBNull(dtOPC.Rows(Z).Item("BillDate")) Then
                            If visitDate = "" Then
                                visitDate = Format(dtOPC.Rows(Z).Item("BillDate"), "dd/MM/yyyy hh:mm:ss tt")
                            End If
                            dischargedate = Format(dtOPC.Rows(Z).Item("BillDate"), "dd/MM/yyyy hh:mm:ss tt")
                        Else
                            dischargedate = ""
                        End If
                        Dim ptmp As String = Moduleslno.Substring(0, 4)

                        If Not visitDate = "" Then
                            visitDate = visitDate.Replace("-", "/")
                            If Not InPageConvertToDateTime(visitDate, frmdttm, "dd/MM/yyyy hh:mm:ss tt") Then
                                Gen.RunScript(Me, "ShowError('Warning','Error in date');", False)
                                Exit Sub
                            End If
                        End If
                        If Not dischargedate = "" Then
                            dischargedate = dischargedate.Replace("-", "/")
                            If Not InPageConvertToDateTime(dischargedate, todttm, "dd/MM/yyyy hh:mm:ss tt") Then
                                Gen.RunScript(Me, "ShowError('Warning','Error in date');", False)
                                Exit Sub
                            End If

                        End If
                        ' Same correction as for IPC: an end before the start becomes the start.
                        If frmdttm > todttm Then
                            visitDate = Format(frmdttm, "dd/MM/yyyy HH:mm")
                            dischargedate = Format(frmdttm, "dd/MM/yyyy HH:mm")
                            todttm = frmdttm
                        Else

                            visitDate = Format(frmdttm, "dd/MM/yyyy HH:mm")
                            dischargedate = Format(todttm, "dd/MM/yyyy HH:mm")
                        End If
                        Dim Pname As String = IIf(IsDBNull(dtOPC.Rows(Z).Item("Ptname")), "", dtOPC.Rows(Z).Item("Ptname"))
                        Dim Insslno As String = IIf(IsDBNull(dtOPC.Rows(Z).Item("Ins_Slno")), "", dtOPC.Rows(Z).Item("Ins_Slno"))
                        Dim utype As String = IIf(IsDBNull(dtOPC.Rows(Z).Item("Type")), "", dtOPC.Rows(Z).Item("Type"))

                        ' Unique ID example: mode R, serial "ABCD0012" and bill 77 give
                        ' "OPC-R-ABCD-77".
                        modid = "OPC-" + billmode + "-" + ptmp + "-" + billno

                        If Trim(MemId) = "" Then
                            strnetwork.AppendLine("MemberID not found #" + billno + "#OPC$")
                            strModuleError = strModuleError + "A"
                        End If
                        If Trim(ptno) = "" Then
                            strnetwork.AppendLine("PatientID not found #" + billno + "#OPC$")
                            strModuleError = strModuleError + "B"
                        End If
                        Dim RdtRefunddt As New DataTable

                        ' Refunds are read from the OP refund table and taken off the three
                        ' amounts, as for IP.
                        RdtRefunddt = bpl.GetOPrefundmastdetails(Moduleslno, hdnhosMulti.Value, Trim(Session("HoCode")))
                        Dim rgross As Double
                        Dim rcredit As Double
                        Dim rpatientpay As Double
                        If RdtRefunddt.Rows.Count > 0 Then
                            rgross = IIf(IsDBNull(RdtRefunddt.Rows(0).Item("Net")), 0, RdtRefunddt.Rows(0).Item("Net"))
                            rpatientpay = IIf(IsDBNull(RdtRefunddt.Rows(0).Item("Ptpay")), 0, RdtRefunddt.Rows(0).Item("Ptpay"))
                            rcredit = IIf(IsDBNull(RdtRefunddt.Rows(0).Item("Credit")), 0, RdtRefunddt.Rows(0).Item("Credit"))
                        End If

                        grosss = grosss - rgross
                        crd = crd - rcredit
                        pp = pp - rpatientpay

                        If rgross + rcredit + rpatientpay > 0 Then
                            refundval = "Y"
                        End If

                        ' As for IP, a bill with no credit left after refunds is skipped.
                        If crd <= 0 Then
                            Continue For
                        End If

                        Dim dtConversion As New DataTable
                        dtConversion = bpl.GetconversionDetails(Moduleslno, "OPC", hdnhosMulti.Value, Trim(Session("HoCode")))
                        Dim Conversion_Crd As Double
                        Dim Conversion_Net As Double
                        Dim Conversion_Ptpay As Double
                        Dim Conversion_Orgcrd As Double
                        Dim Conversion_Orgnet As Double
                        Dim Conversion_Orgptpay As Double
                        If dtConversion.Rows.Count > 0 Then
                            Conversion_Crd = IIf(IsDBNull(dtConversion.Rows(0).Item("Subcredit")), 0, dtConversion.Rows(0).Item("Subcredit"))
                            Conversion_Net = IIf(IsDBNull(dtConversion.Rows(0).Item("Subnet")), 0, dtConversion.Rows(0).Item("Subnet"))
                            Conversion_Ptpay = IIf(IsDBNull(dtConversion.Rows(0).Item("Subptpay")), 0, dtConversion.Rows(0).Item("Subptpay"))
                            Conversion_Orgcrd = IIf(IsDBNull(dtConversion.Rows(0).Item("Orgcredit")), 0, dtConversion.Rows(0).Item("Orgcredit"))
                            Conversion_Orgnet = IIf(IsDBNull(dtConversion.Rows(0).Item("Orgnet")), 0, dtConversion.Rows(0).Item("Orgnet"))
                            Conversion_Orgptpay = IIf(IsDBNull(dtConversion.Rows(0).Item("Orgptpay")), 0, dtConversion.Rows(0).Item("Orgptpay"))
                        End If
                        ' Conversion is applied under the same three-way match as for IP.
                        If crd = Conversion_Orgcrd And pp = Conversion_Orgptpay And grosss = Conversion_Orgnet Then
                            crd = Conversion_Crd
                            pp = Conversion_Ptpay
                            grosss = Conversion_Net
                        End If

                        gross = Val(Format(grosss, hdnDecimal.Value))
                        grossbalance = Val(Format(crd + pp, hdnDecimal.Value))
                        ' Unlike IPC, a shortfall under 1 is absorbed by recomputing the patient
                        ' share as gross less credit: gross 100, credit 80 and share 20.40 give a
                        ' share of 20. A shortfall of 1 or more is error C.
                        If gross < grossbalance Then
                            If Math.Abs(grossbalance - gross) < 1 Then
                                pp = Val(Format(grosss - crd, hdnDecimal.Value))
                            Else
                                strnetwork.AppendLine("Gross should be Greater than or Equal to Net + Patient Share#" + billno + "#OPC$")
                                strModuleError = strModuleError + "C"
                            End If
                        End If

                        gross = 0
                        grossbalance = 0
                        ' With a visit, the diagnoses come from the visit and doctor; without one,
                        ' they come from the bill's own diagnosis rows.
                        If Not vsc = "" Then

                            Dim dtOpicd As New DataTable
                            dtOpicd = bpl.GetOPIcdCode(vsc, scode, hdnhosMulti.Value, Trim(Session("HoCode")))

                            If dtOpicd.Rows.Count = 0 Then
                                strnetwork.AppendLine("ICD Details not found# " + billno + "#OPC$")
                                strModuleError = strModuleError + "D"
                            End If

                            Dim iropCnt As Integer = 0
                            For k = 0 To dtOpicd.Rows.Count - 1
                                Dim icod As String = IIf(IsDBNull(dtOpicd.Rows(k)("Icd_Code")), "", dtOpicd.Rows(k)("Icd_Code"))
                                Dim daignosisprimary As Integer
                                If IsDBNull(dtOpicd.Rows(k)("Primary")) Then
                                    daignosisprimary = 0
                                Else
                                    daignosisprimary = Val(dtOpicd.Rows(k)("Primary"))
                                End If
                                If daignosisprimary = 1 Then
                                    If flag1 Then
                                        strnetwork.AppendLine("More than one principal diagnosis found against #" + billno + "#OPC$")
                                        strModuleError = strModuleError + "E"
                                    End If
                                    flag1 = True
                                End If
                                ' Every diagnosis, principal or not, is checked against the
                                ' exclusion list.
                                dsInv.Clear()
                                dsInv = bpl.ExcludeIcd(Trim(icod), exculeicdval)
                                If dsInv.Tables(0).Rows.Count > 0 Then
                                    iropCnt = iropCnt + Val(dsInv.Tables(0).Rows(0).Item("count").ToString)
                                End If
                            Next
                            If iropCnt > 0 Then
                                eicdcode = "X"
                            End If

                        Else
                            Dim dt_diag As DataTable
                            dt_diag = New DataTable
                            ' Bill-level diagnoses are read with module code OPC.
                            dt_diag = bpl.GetOPbilldiagnosisICD(Moduleslno, "OPC")
                            If dt_diag.Rows.Count = 0 Then
                                strnetwork.AppendLine("ICD Details not found # " + billno + "#OPC$")
                                strModuleError = strModuleError + "D"
                            End If

                            Dim iropCnt As Integer = 0
                            For k = 0 To dt_diag.Rows.Count - 1
                                Dim daignosiscode As String = IIf(IsDBNull(dt_diag.Rows(k)("Icd_Code")), "", dt_diag.Rows(k)("Icd_Code"))
                                Dim daignosisprimary As Integer
                                If IsDBNull(dt_diag.Rows(k)("Primary")) Then
                                    daignosisprimary = 0
                                Else
                                    daignosisprimary = Val(dt_diag.Rows(k)("Primary"))
                                End If
                                If daignosisprimary = 1 Then
                                    If flag1 Then
                                        strnetwork.AppendLine("More than one principal diagnosis found against #" + billno + "#OPC$")
                                        strModuleError = strModuleError + "E"
                                    End If
                                    flag1 = True
                                End If
                                dsInv.Clear()
                                dsInv = bpl.ExcludeIcd(Trim(daignosiscode), exculeicdval)
                                If dsInv.Tables(0).Rows.Count > 0 Then
                                    iropCnt = iropCnt + Val(dsInv.Tables(0).Rows(0).Item("count").ToString)
                                End If
                            Next
                            If iropCnt > 0 Then
                                eicdcode = "X"
                            End If
                        End If
                        ' Lab results are checked with module code OPC.
                        Dim labresult As String = GetLabResult(Moduleslno, "OPC")

                        If Not labresult = "" Then
                            strnetwork.AppendLine(labresult + " #" + billno + "#OPC$")
                            strModuleError = strModuleError + "I"
                        End If

                        labresult = ""
                        ' labresult is reused for the vitals result once the lab check has been
                        ' reported.
                        Dim validvital As Boolean = bpl.GetVitals(vsc, scode, hdnhosMulti.Value)

                        If Not validvital = True Then
                            labresult = "Vital entries are missing"
                        End If

                        ' Missing vitals add I, show the error button, log the bill number, and
                        ' add a table row where BPS and BPD can be entered; the hidden fields
                        ' carry the doctor, patient and visit for saving.
                        If Not labresult = "" Then

                            strModuleError = strModuleError + "I"
                            btnError.Style("display") = "normal"
                            hdnerrorlogbill.Value = hdnerrorlogbill.Value & billno & ","
                            ' errcnt numbers this row in the same sequence as the message rows
                            ' added later.
                            errcnt = errcnt + 1
                            strvitals = strvitals + "<tr title='ItemClass' >"
                            strvitals = strvitals + "<td Style='text-align: left !important;width:2%' >" & errcnt & "</td>"
                            strvitals = strvitals + "<td Style='text-align: left !important;width:2%;' ><span>OPC</span>  </td>"
                            strvitals = strvitals + "<td Style='text-align: left !important;width:2%' >" + billno + "</td>"
                            strvitals = strvitals + "<td Style='text-align: left !important;width:40%' >" + labresult + "</td>"

                            strvitals = strvitals + "<td Style='text-align: left !important;width:10%' ><input type='text' id='txtbps' title='BPS' runat='server' style='width:80%;' maxlength='5'/></td>"
                            strvitals = strvitals + "<td Style='text-align: left !important;width:10%' ><input type='text' id='txtbpd' title='BPD' runat='server' style='width:80%' maxlength='5' /></td>"
                            strvitals = strvitals + "<td Style='text-align: center !important;width:2%' ><input type='button' id='btnprevious' title='Previous Vitals' value='Previous'  runat='server' /></td>"
                            strvitals = strvitals + "<td Style='text-align: center !important;width:2%' ><input type='button' id='btnsave' title='Save Vitals' value='Save' runat='server' /><input type='hidden' id='hdndocode' value='" & scode & "' /><input type='hidden' id='hdnptno' value='" & ptno & "' /><input type='hidden' id='hdnvscslno' value='" & vsc & "' /></td>"
                            strvitals = strvitals + "</tr>"
                        End If

                        ' The bill's lines are cut from dsOpFullDetl by OP serial.
                        Dim dv As New DataView(dsOpFullDetl.Tables(0), "Opc_Slno='" & Moduleslno & "'", "", DataViewRowState.CurrentRows)
                        dsData = New DataSet
                        dsData.Tables.Add(dv.ToTable("Data"))

                        If dsData.Tables("Data").Rows.Count > 0 Then
                            For j = 0 To dsData.Tables("Data").Rows.Count - 1
                                Dim ModuleTyp As String = IIf(IsDBNull(dsData.Tables("Data").Rows(j)("Type")), "", dsData.Tables("Data").Rows(j)("Type"))
                                Dim ItemSlno As String = IIf(IsDBNull(dsData.Tables("Data").Rows(j)("Slno")), "", dsData.Tables("Data").Rows(j)("Slno"))
                                Dim InvsDate As String
                                If Not IsDBNull(dsData.Tables("Data").Rows(j)("InvDate")) Then
                                    InvsDate = Format(dsData.Tables("Data").Rows(j)("InvDate"), "dd/MM/yyyy hh:mm:ss tt")
                                Else
                                    InvsDate = ""
                                End If
                                Dim ItemPrescptvalue As String = IIf(IsDBNull(dsData.Tables("Data").Rows(j)("Itemdesc")), "", dsData.Tables("Data").Rows(j)("Itemdesc"))
                                Dim itemCodeValue As String = IIf(IsDBNull(dsData.Tables("Data").Rows(j)("Itemcode")), "", dsData.Tables("Data").Rows(j)("Itemcode"))
                                Dim ClinicianIdvalue As String = IIf(IsDBNull(dsData.Tables("Data").Rows(j)("Doc_Moh")), "", dsData.Tables("Data").Rows(j)("Doc_Moh"))
                                Dim ReasonFlags As String = IIf(IsDBNull(dsData.Tables("Data").Rows(j)("Bmc_Cnt")), "", dsData.Tables("Data").Rows(j)("Bmc_Cnt"))
                                Dim authcode As String = IIf(IsDBNull(dsData.Tables("Data").Rows(j)("Ins_Approvalcode")), "", dsData.Tables("Data").Rows(j)("Ins_Approvalcode"))
                                Dim Clinicianname As String = IIf(IsDBNull(dsData.Tables("Data").Rows(j)("Doc_Name")), "", dsData.Tables("Data").Rows(j)("Doc_Name"))
                                Dim dedesc As String = IIf(IsDBNull(dsData.Tables("Data").Rows(j)("Servdesc")), "", dsData.Tables("Data").Rows(j)("Servdesc"))
                                Dim claimNum As String = IIf(IsDBNull(dsData.Tables("Data").Rows(j)("claimFormNo")), "", dsData.Tables("Data").Rows(j)("claimFormNo"))
                                Dim Labresult1 As String = ""
                                Labresult1 = IIf(IsDBNull(dsData.Tables("Data").Rows(j)("Labresult")), "", dsData.Tables("Data").Rows(j)("Labresult"))
                                Dim Doc_concpt As String = IIf(IsDBNull(dsData.Tables("Data").Rows(j)("Doc_Concpt")), "", dsData.Tables("Data").Rows(j)("Doc_Concpt"))
                                ' An OPR-type line whose item code equals opcConcode takes the
                                ' doctor's consultation code as its code when one is set, so it
                                ' passes the code check.
                                If itemCodeValue = opcConcode And ModuleTyp = "OPR" AndAlso Not Doc_concpt.Trim = "" Then
                                    ItemPrescptvalue = Doc_concpt
                                End If
                                Dim eclaimtype As Integer
                                If ModuleTyp = "PBL" Then
                                    eclaimtype = IIf(IsDBNull(dsData.Tables("Data").Rows(j)("Eclaimtype")), 5, dsData.Tables("Data").Rows(j)("Eclaimtype"))
                                Else
                                    eclaimtype = IIf(IsDBNull(dsData.Tables("Data").Rows(j)("Eclaimtype")), 3, dsData.Tables("Data").Rows(j)("Eclaimtype"))
                                End If
                                If authcode = "" Then
                                    authcode = authcode1
                                End If
                                Dim Qty As Integer
                                Dim Loose As Integer
                                Dim grosspts As Double
                                Dim patientPayopc As Double
                                If IsDBNull(dsData.Tables("Data").Rows(j)("Qty")) Then
                                    Qty = 0
                                Else
                                    Qty = Val(dsData.Tables("Data").Rows(j)("Qty"))
                                End If
                                If IsDBNull(dsData.Tables("Data").Rows(j)("Loose")) Then
                                    Loose = 0
                                Else
                                    Loose = Val(dsData.Tables("Data").Rows(j)("Loose"))
                                End If
                                If IsDBNull(dsData.Tables("Data").Rows(j)("Net")) Then
                                    grosspts = 0
                                Else
                                    grosspts = Val(dsData.Tables("Data").Rows(j)("Net"))
                                End If
                                ' Zero-net lines are left out of the sums and of the activity
                                ' numbering.
                                If grosspts = 0 Then    'OPTimization - Removed the Zero Lines
                                    Continue For
                                End If

                                If IsDBNull(dsData.Tables("Data").Rows(j)("Ptpay")) Then
                                    patientPayopc = 0
                                Else
                                    patientPayopc = Val(dsData.Tables("Data").Rows(j)("Ptpay"))
                                End If
                                ' Patient shares are summed only over lines with a net.
                                patientpay = patientpay + patientPayopc
                                If ItemPrescptvalue = "" Then
                                    strnetwork.AppendLine("Code not found  in Activity " & i & "(" & dedesc & ")#" & billno & "#OPC$")
                                    If Not strModuleError.Contains("F") Then
                                        strModuleError = strModuleError & "F"
                                    End If
                                End If
                                If Trim(ClinicianIdvalue) = "" Then
                                    strnetwork.AppendLine("Clinician not found against in Activity " & i & "(" & Clinicianname & ")#" & billno & "#OPC$")
                                    If Not strModuleError.Contains("G") Then
                                        strModuleError = strModuleError & "G"
                                    End If
                                End If
                                ' When claimReq is set, a line without a claim form number is also
                                ' reported as G.
                                If Not claimReq = "" Then
                                    If claimNum = "" Then
                                        strnetwork.AppendLine("Claim Form Number not found against in Activity " & i & "(" & Clinicianname & ")#" & billno & "#OPC$")
                                        If Not strModuleError.Contains("G") Then
                                            strModuleError = strModuleError & "G"
                                        End If
                                    End If
                                End If
                                Dim invDateTime As Date
                                If Not InvsDate = "" Then
                                    InvsDate = InvsDate.Replace("-", "/")
                                    If Not InPageConvertToDateTime(InvsDate, invDateTime, "dd/MM/yyyy hh:mm:ss tt") Then
                                        Gen.RunScript(Me, "ShowError('Warning','Error in  date');", False)
                                        Exit Sub
                                    End If

                                End If
                                ' Lines are clamped to the encounter at both ends, as for IPC.
                                If invDateTime > todttm Then
                                    InvsDate = Format(todttm, "dd/MM/yyyy HH:mm")
                                ElseIf invDateTime < frmdttm Then
                                    InvsDate = Format(frmdttm, "dd/MM/yyyy HH:mm")
                                Else
                                    InvsDate = Format(invDateTime, "dd/MM/yyyy HH:mm")
                                End If

                                ' Rounded nets are summed; the rounding correction against the
                                ' credit follows on the last line.
                                balance = balance + Val(Format(grosspts, hdnDecimal.Value))
                                If j = dsData.Tables("Data").Rows.Count - 1 Then
                                    gross = Val(Format(balance, hdnDecimal.Value))
                                    grossbalance = Val(Format(crd, hdnDecimal.Value))

                                    ' A gap under 1 between the summed nets and the credit is
                                    ' absorbed into balance.
                                    If gross <> grossbalance Then
                                        If Math.Abs(grossbalance - gross) < 1 Then

                                            grosspts = grosspts + Val(Format(grossbalance - gross, hdnDecimal.Value))
                                            balance = balance + Val(Format(grossbalance - gross, hdnDecimal.Value))
                                        End If
                                    End If

                                End If
                                i = i + 1
                            Next
                        End If
                        If Not strModuleError = "" Then
                            errorcnt = errorcnt + 1
                        End If
                        ' Same column layout as IPC, with the sums swapped for a top-up claim.
                        If Not ChkTop.Checked Then
                            dt.Rows.Add(Moduleslno, bncnt + 1, "OPC", billno, Format(dtOPC.Rows(Z).Item("BillDate"), "dd/MM/yyyy"), ptno, Pname, Format(Double.Parse(grosss), hdnDecimal.Value), Format(Double.Parse(patientpay), hdnDecimal.Value), Format(Double.Parse(balance), hdnDecimal.Value), Format(Double.Parse(patientpay), hdnDecimal.Value), Format(Double.Parse(balance), hdnDecimal.Value), IIf(strModuleError = "", "Y", "N"), strModuleError, modid, Insslno, refundval, utype, vsc, eicdcode, hremark, ptype, admitdate, vitalVisitNo, vitalvisitDate, scode)
                        Else
                            dt.Rows.Add(Moduleslno, bncnt + 1, "OPC", billno, Format(dtOPC.Rows(Z).Item("BillDate"), "dd/MM/yyyy"), ptno, Pname, Format(Double.Parse(grosss), hdnDecimal.Value), Format(Double.Parse(balance), hdnDecimal.Value), Format(Double.Parse(patientpay), hdnDecimal.Value), Format(Double.Parse(balance), hdnDecimal.Value), Format(Double.Parse(patientpay), hdnDecimal.Value), IIf(strModuleError = "", "Y", "N"), strModuleError, modid, Insslno, refundval, utype, vsc, eicdcode, hremark, ptype, admitdate, vitalVisitNo, vitalvisitDate, scode)
                        End If

                        bncnt = bncnt + 1
                        gross = 0
                        grossbalance = 0
                        balance = 0
                        patientpay = 0
                    Next
                End If
                '//////////////////////////

                If chkOPR.Checked Then
                    ' scode is cleared before the OPR loop; each receipt sets it again from
                    ' Do_Code.
                    scode = ""
                    ' OPR receipts are only claimed when the claim is not a top-up.
                    If TopUpfalg = "N" Then
                        For Z = 0 To dtOPR.Rows.Count - 1
                            i = 1
                            flag1 = False
                            Dim strModuleError As String = ""
                            Dim strModuleslno As String = ""
                            Dim refundval As String = ""
                            Dim eicdcode As String = ""
                            Dim Moduleslno As String = IIf(IsDBNull(dtOPR.Rows(Z).Item("Slno")), "", dtOPR.Rows(Z).Item("Slno"))
                            Dim billno As String = IIf(IsDBNull(dtOPR.Rows(Z).Item("BillNo")), "", dtOPR.Rows(Z).Item("BillNo"))
                            Dim billmode As String = IIf(IsDBNull(dtOPR.Rows(Z).Item("BillMode")), "", dtOPR.Rows(Z).Item("BillMode"))
                            Dim vsc As String = IIf(IsDBNull(dtOPR.Rows(Z).Item("Vsc_Slno")), "", dtOPR.Rows(Z).Item("Vsc_Slno"))
                            Dim ptno As String = IIf(IsDBNull(dtOPR.Rows(Z).Item("Pt_No")), "", dtOPR.Rows(Z).Item("Pt_No"))
                            ptype = IIf(IsDBNull(dtOPR.Rows(Z).Item("ptype")), "", dtOPR.Rows(Z).Item("ptype"))
                            Dim MemId As String = IIf(IsDBNull(dtOPR.Rows(Z).Item("Inc_Memberid")), "", dtOPR.Rows(Z).Item("Inc_Memberid"))
                            Dim CCardno As String = IIf(IsDBNull(dtOPR.Rows(Z).Item("Ptc_Civilcardno")), "", dtOPR.Rows(Z).Item("Ptc_Civilcardno"))
                            scode = IIf(IsDBNull(dtOPR.Rows(Z).Item("Do_Code")), "", dtOPR.Rows(Z).Item("Do_Code"))
                            Dim exculeicdval As String = IIf(IsDBNull(dtOPR.Rows(Z).Item("sc_Code")), "", dtOPR.Rows(Z).Item("sc_Code"))
                            Dim hremark As String = IIf(IsDBNull(dtOPR.Rows(Z).Item("Hremarks")), "", dtOPR.Rows(Z).Item("Hremarks"))
                            Dim visitDate As String
                            If Not IsDBNull(dtOPR.Rows(Z).Item("StartDate")) Then
                                visitDate = Format(dtOPR.Rows(Z).Item("StartDate"), "dd/MM/yyyy hh:mm:ss tt")
                            Else
                                visitDate = ""
                            End If
                            Dim grosss As Double = IIf(IsDBNull(dtOPR.Rows(Z).Item("Net")), 0, dtOPR.Rows(Z).Item("Net"))
                            Dim crd As Double = IIf(IsDBNull(dtOPR.Rows(Z).Item("Credit")), 0, dtOPR.Rows(Z).Item("Credit"))
                            Dim pp As Double = IIf(IsDBNull(dtOPR.Rows(Z).Item("PtPay")), 0, dtOPR.Rows(Z).Item("PtPay"))
                            admitdate = ""
                            vitalVisitNo = IIf(IsDBNull(dtOPR.Rows(Z).Item("visitno")), "", dtOPR.Rows(Z).Item("visitno"))
                            vitalvisitDate = IIf(IsDBNull(dtOPR.Rows(Z).Item("VisitDate")), "", dtOPR.Rows(Z).Item("VisitDate"))
                            ' As for OP bills, the receipt date ends the encounter and fills a
                            ' missing start.
                            If Not IsDBNull(dtOPR.Rows(Z).Item("BillDate")) Then
                                If visitDate = "" Then
                                    visitDate = Format(dtOPR.Rows(Z).Item("BillDate"), "dd/MM/yyyy hh:mm:ss tt")
                                End If
                                dischargedate = Format(dtOPR.Rows(Z).Item("BillDate"), "dd/MM/yyyy hh:mm:ss tt")
                            Else
                                dischargedate = ""
                            End If
                            Dim ptmp As String = Moduleslno.Substring(0, 4)

                            If Not visitDate = "" Then
                                visitDate = visitDate.Replace("-", "/")
                                If Not InPageConvertToDateTime(visitDate, frmdttm, "dd/MM/yyyy hh:mm:ss tt") Then
                                    Gen.RunScript(Me, "ShowError('Warning','Error in date');", False)
                                    Exit Sub
                                End If
                            End If
                            If Not dischargedate = "" Then
                                dischargedate = dischargedate.Replace("-", "/")
                                If Not InPageConvertToDateTime(dischargedate, todttm, "dd/MM/yyyy hh:mm:ss tt") Then
                                    Gen.RunScript(Me, "ShowError('Warning','Error in date');", False)
                                    Exit Sub
                                End If

                            End If
                            If frmdttm > todttm Then
                                visitDate = Format(frmdttm, "dd/MM/yyyy HH:mm")
                                dischargedate = Format(frmdttm, "dd/MM/yyyy HH:mm")
                                todttm = frmdttm
                            Else

                                visitDate = Format(frmdttm, "dd/MM/yyyy HH:mm")
                                dischargedate = Format(todttm, "dd/MM/yyyy HH:mm")
                            End If
                            Dim Pname As String = IIf(IsDBNull(dtOPR.Rows(Z).Item("Ptname")), "", dtOPR.Rows(Z).Item("Ptname"))
                            Dim Insslno As String = IIf(IsDBNull(dtOPR.Rows(Z).Item("Ins_Slno")), "", dtOPR.Rows(Z).Item("Ins_Slno"))
                            Dim utype As String = IIf(IsDBNull(dtOPR.Rows(Z).Item("Type")), "", dtOPR.Rows(Z).Item("Type"))

                            ' The unique ID is built like the others with the OPR prefix.
                            modid = "OPR-" + billmode + "-" + ptmp + "-" + billno

                            If Trim(MemId) = "" Then
                                strnetwork.AppendLine("MemberID not found # " + billno + "#OPR$")
                                strModuleError = strModuleError + "A"
                            End If
                            If Trim(ptno) = "" Then
                                strnetwork.AppendLine("PatientID not found # " + billno + "#OPR$")
                                strModuleError = strModuleError + "B"
                            End If

                            Dim ropdtRefunddt As New DataTable

                            ' Receipt refunds are taken off the three amounts and set Refund "Y"
                            ' as for other modules.
                            ropdtRefunddt = bpl.GetReceiptrefundmastdetails(Moduleslno, hdnhosMulti.Value, Trim(Session("HoCode")))
                            Dim rgross As Double
                            Dim rcredit As Double
                            Dim rpatientpay As Double
                            If ropdtRefunddt.Rows.Count > 0 Then
                                rgross = IIf(IsDBNull(ropdtRefunddt.Rows(0).Item("Net")), 0, ropdtRefunddt.Rows(0).Item("Net"))
                                rpatientpay = IIf(IsDBNull(ropdtRefunddt.Rows(0).Item("Ptpay")), 0, ropdtRefunddt.Rows(0).Item("Ptpay"))
                                rcredit = IIf(IsDBNull(ropdtRefunddt.Rows(0).Item("Credit")), 0, ropdtRefunddt.Rows(0).Item("Credit"))
                            End If
                            grosss = grosss - rgross
                            crd = crd - rcredit
                            pp = pp - rpatientpay
                            If rgross + rcredit + rpatientpay > 0 Then
                                refundval = "Y"
                            End If

                            ' A receipt with no credit left is skipped without a row.
                            If crd <= 0 Then
                                Continue For
                            End If
                            Dim dtconversion As New DataTable
                            dtconversion = bpl.GetconversionDetails(Moduleslno, "OPR", hdnhosMulti.Value, Trim(Session("HoCode")))
                            Dim Conversion_Crd As Double
                            Dim Conversion_Net As Double
                            Dim Conversion_Ptpay As Double
                            Dim Conversion_Orgcrd As Double
                            Dim Conversion_Orgnet As Double
                            Dim Conversion_Orgptpay As Double
                            If dtconversion.Rows.Count > 0 Then
                                Conversion_Crd = IIf(IsDBNull(dtconversion.Rows(0).Item("Subcredit")), 0, dtconversion.Rows(0).Item("Subcredit"))
                                Conversion_Net = IIf(IsDBNull(dtconversion.Rows(0).Item("Subnet")), 0, dtconversion.Rows(0).Item("Subnet"))
                                Conversion_Ptpay = IIf(IsDBNull(dtconversion.Rows(0).Item("Subptpay")), 0, dtconversion.Rows(0).Item("Subptpay"))
                                Conversion_Orgcrd = IIf(IsDBNull(dtconversion.Rows(0).Item("Orgcredit")), 0, dtconversion.Rows(0).Item("Orgcredit"))
                                Conversion_Orgnet = IIf(IsDBNull(dtconversion.Rows(0).Item("Orgnet")), 0, dtconversion.Rows(0).Item("Orgnet"))
                                Conversion_Orgptpay = IIf(IsDBNull(dtconversion.Rows(0).Item("Orgptpay")), 0, dtconversion.Rows(0).Item("Orgptpay"))
                            End If
                            ' Conversion is applied under the same three-way match.
                            If crd = Conversion_Orgcrd And pp = Conversion_Orgptpay And grosss = Conversion_Orgnet Then
                                crd = Conversion_Crd
                                pp = Conversion_Ptpay
                                grosss = Conversion_Net
                            End If

                            gross = Val(Format(grosss, hdnDecimal.Value))
                            grossbalance = Val(Format(crd + pp, hdnDecimal.Value))
                            ' A shortfall under 1 is absorbed into the patient share, as for OPC;
                            ' a larger one is error C.
                            If gross < grossbalance Then
                                If Math.Abs(grossbalance - gross) < 1 Then

                                    pp = Val(Format(grosss - crd, hdnDecimal.Value))
                                Else
                                    strnetwork.AppendLine("Gross should be Greater than or Equal to Net + Patient Share # " + billno + "#OPR$")
                                    strModuleError = strModuleError + "C"
                                End If
                            End If

                            gross = 0
                            grossbalance = 0
                            ' Diagnoses come via the visit or the bill, with module code OPR.
                            If Not vsc = "" Then
                                Dim dtOpricd As New DataTable
                                dtOpricd = bpl.GetOPIcdCode(vsc, scode, hdnhosMulti.Value, Trim(Session("HoCode")))
                                If dtOpricd.Rows.Count = 0 Then
                                    strnetwork.AppendLine("ICD Details not found # " + billno + "#OPR$")
                                    strModuleError = strModuleError + "D"
                                End If
                                Dim iropCnt As Integer = 0
                                For k = 0 To dtOpricd.Rows.Count - 1
                                    Dim icod As String = IIf(IsDBNull(dtOpricd.Rows(k)("Icd_Code")), "", dtOpricd.Rows(k)("Icd_Code"))
                                    Dim daignosisprimary As Integer
                                    If IsDBNull(dtOpricd.Rows(k)("Primary")) Then
                                        daignosisprimary = 0
                                    Else
                                        daignosisprimary = Val(dtOpricd.Rows(k)("Primary"))
                                    End If
                                    If daignosisprimary = 1 Then
                                        If flag1 Then
                                            strnetwork.AppendLine("More than one principal diagnosis found against #" + billno + "#OPR$")
                                            strModuleError = strModuleError + "E"
                                        End If
                                        flag1 = True

                                    End If
                                    dsInv.Clear()
                                    dsInv = bpl.ExcludeIcd(Trim(icod), exculeicdval)
                                    If dsInv.Tables(0).Rows.Count > 0 Then
                                        iropCnt = iropCnt + Val(dsInv.Tables(0).Rows(0).Item("count").ToString)
                                    End If
                                Next
                                If iropCnt > 0 Then
                                    eicdcode = "X"
                                End If
                            Else
                                Dim dt_diag As DataTable
                                dt_diag = New DataTable
                                ' In this bill-diagnosis branch the exclusion lookup sits inside
                                ' the principal check, so only principal codes are looked up.
                                dt_diag = bpl.GetOPbilldiagnosisICD(Moduleslno, "OPR")
                                If dt_diag.Rows.Count = 0 Then
                                    strnetwork.AppendLine("ICD Details not found # " + billno + "#OPR$")
                                    strModuleError = strModuleError + "D"
                                End If

                                Dim iropCnt As Integer = 0
                                For k = 0 To dt_diag.Rows.Count - 1
                                    Dim daignosiscode As String = IIf(IsDBNull(dt_diag.Rows(k)("Icd_Code")), "", dt_diag.Rows(k)("Icd_Code"))
                                    Dim daignosisprimary As Integer
                                    If IsDBNull(dt_diag.Rows(k)("Primary")) Then
                                        daignosisprimary = 0
                                    Else
                                        daignosisprimary = Val(dt_diag.Rows(k)("Primary"))
                                    End If
                                    If daignosisprimary = 1 Then
                                        If flag1 Then
                                            strnetwork.AppendLine("More than one principal diagnosis found against #" + billno + "#OPR$")
                                            strModuleError = strModuleError + "E"
                                        End If
                                        flag1 = True

                                        dsInv.Clear()
                                        dsInv = bpl.ExcludeIcd(Trim(daignosiscode), exculeicdval)
                                        If dsInv.Tables(0).Rows.Count > 0 Then
                                            iropCnt = iropCnt + Val(dsInv.Tables(0).Rows(0).Item("count").ToString)
                                        End If
                                    End If
                                Next
                                If iropCnt > 0 Then
                                    eicdcode = "X"
                                End If
                            End If
                            ' Lab results are checked with module code OPR.
                            Dim labresult As String = GetLabResult(Moduleslno, "OPR")

                            If Not labresult = "" Then
                                strnetwork.AppendLine(labresult + " #" + billno + "#OPR$")
                                strModuleError = strModuleError + "I"
                            End If

                            '/////////////////////////////////////////////// Invoice details//////////////////////////////////////////////////////
                            dtOPRDetl = New DataTable
                            ' OPR lines are read per receipt here rather than taken from a
                            ' prefetched set.
                            dtOPRDetl = bpl.GetOPRInvoiceDetails(Moduleslno, hdnhosMulti.Value, Trim(Session("HoCode")))
                            SaveTextToFile("OPR Bills Query Exection . Method: GetOPRInvoiceDetails", "", "")

                            If dtOPRDetl.Rows.Count > 0 Then
                                For j = 0 To dtOPRDetl.Rows.Count - 1
                                    Dim ModuleTyp1 As String = IIf(IsDBNull(dtOPRDetl.Rows(j)("Type")), "", dtOPRDetl.Rows(j)("Type"))
                                    Dim ItemSlno As String = IIf(IsDBNull(dtOPRDetl.Rows(j)("Slno")), "", dtOPRDetl.Rows(j)("Slno"))
                                    Dim InvsDate As String
                                    If Not IsDBNull(dtOPRDetl.Rows(j)("InvDate")) Then
                                        InvsDate = Format(dtOPRDetl.Rows(j)("InvDate"), "dd/MM/yyyy hh:mm:ss tt")
                                    Else
                                        InvsDate = ""
                                    End If
                                    Dim ItemPrescptvalue As String = IIf(IsDBNull(dtOPRDetl.Rows(j)("Itemdesc")), "", dtOPRDetl.Rows(j)("Itemdesc"))
                                    Dim ItemCd As String = IIf(IsDBNull(dtOPRDetl.Rows(j)("Itemcode")), "", dtOPRDetl.Rows(j)("Itemcode"))
                                    Dim ClinicianIdvalue As String = IIf(IsDBNull(dtOPRDetl.Rows(j)("Doc_Moh")), "", dtOPRDetl.Rows(j)("Doc_Moh"))
                                    Dim ClinicianName As String = IIf(IsDBNull(dtOPRDetl.Rows(j)("Doc_Name")), "", dtOPRDetl.Rows(j)("Doc_Name"))
                                    Dim DeDesc As String = IIf(IsDBNull(dtOPRDetl.Rows(j)("Servdesc")), "", dtOPRDetl.Rows(j)("Servdesc"))
                                    Dim Doc_concpt As String = IIf(IsDBNull(dtOPRDetl.Rows(j)("Doc_Concpt")), "", dtOPRDetl.Rows(j)("Doc_Concpt"))

                                    'FOR OPC
                                    If ItemCd = opcConcode AndAlso Not Doc_concpt.Trim = "" Then
                                        ItemPrescptvalue = Doc_concpt
                                    End If

                                    ' The claim type falls back to 3.
                                    Dim eclaimtype As Integer = IIf(IsDBNull(dtOPRDetl.Rows(j)("Eclaimtype")), 3, dtOPRDetl.Rows(j)("Eclaimtype"))
                                    Dim Qty As Integer
                                    Dim grosspts As Double
                                    Dim patientPayopr As Double
                                    If IsDBNull(dtOPRDetl.Rows(j)("Qty")) Then
                                        Qty = 0
                                    Else
                                        Qty = Val(dtOPRDetl.Rows(j)("Qty"))
                                    End If
                                    If IsDBNull(dtOPRDetl.Rows(j)("Net")) Then
                                        grosspts = 0
                                    Else
                                        grosspts = Val(dtOPRDetl.Rows(j)("Net"))
                                    End If
                                    ' Zero-net lines are skipped before they count as activities.
                                    If grosspts = 0 Then    'OPTimization - Removed the Zero Lines
                                        Continue For
                                    End If

                                    If IsDBNull(dtOPRDetl.Rows(j)("Ptpay")) Then
                                        patientPayopr = 0
                                    Else
                                        patientPayopr = Val(dtOPRDetl.Rows(j)("Ptpay"))
                                    End If
                                    patientpay = patientpay + patientPayopr
                                    If ItemPrescptvalue = "" Then
                                        strnetwork.AppendLine("Code not found in Activity " & i & "(" & DeDesc & ")#" & billno & "#OPR$")
                                        If Not strModuleError.Contains("F") Then
                                            strModuleError = strModuleError & "F"
                                        End If
                                    End If
                                    If Trim(ClinicianIdvalue) = "" Then
                                        strnetwork.AppendLine("Clinician not found against in Activity " & i & "(" & ClinicianName & ")#" & billno & "#OPR$")
                                        If Not strModuleError.Contains("G") Then
                                            strModuleError = strModuleError & "G"
                                        End If
                                    End If
                                    Dim invDateTime As Date
                                    If Not InvsDate = "" Then
                                        InvsDate = InvsDate.Replace("-", "/")
                                        If Not InPageConvertToDateTime(InvsDate, invDateTime, "dd/MM/yyyy hh:mm:ss tt") Then
                                            Gen.RunScript(Me, "ShowError('Warning','Error in date');", False)
                                            Exit Sub
                                        End If

                                    End If

                                    ' OPR lines are only clamped at the start: a line dated after
                                    ' the encounter end keeps its own date.
                                    If frmdttm > invDateTime Then
                                        InvsDate = Format(frmdttm, "dd/MM/yyyy HH:mm")
                                    Else
                                        InvsDate = Format(invDateTime, "dd/MM/yyyy HH:mm")
                                    End If
                                    balance = balance + Val(Format(grosspts, hdnDecimal.Value))
                                    ' The rounding correction on the last line works as for IPC.
                                    If j = dtOPRDetl.Rows.Count - 1 Then

                                        gross = Val(Format(balance, hdnDecimal.Value))

                                        grossbalance = Val(Format(crd, hdnDecimal.Value))

                                        If gross <> grossbalance Then
                                            If Math.Abs(grossbalance - gross) < 1 Then

                                                grosspts = grosspts + Val(Format(grossbalance - gross, hdnDecimal.Value))
                                                balance = balance + Val(Format(grossbalance - gross, hdnDecimal.Value))
                                            End If
                                        End If

                                    End If
                                    i = i + 1
                                Next
                            End If
                            If Not strModuleError = "" Then
                                errorcnt = errorcnt + 1
                            End If
                            ' This is always the non-top-up layout, since the loop only runs when
                            ' TopUpfalg is "N".
                            dt.Rows.Add(Moduleslno, bncnt + 1, "OPR", billno, Format(dtOPR.Rows(Z).Item("BillDate"), "dd/MM/yyyy"), ptno, Pname, Format(Double.Parse(grosss), hdnDecimal.Value), Format(Double.Parse(patientpay), hdnDecimal.Value), Format(Double.Parse(balance), hdnDecimal.Value), Format(Double.Parse(patientpay), hdnDecimal.Value), Format(Double.Parse(balance), hdnDecimal.Value), IIf(strModuleError = "", "Y", "N"), strModuleError, modid, Insslno, refundval, utype, vsc, eicdcode, hremark, ptype, admitdate, vitalVisitNo, vitalvisitDate, scode)
                            bncnt = bncnt + 1
                            gross = 0
                            grossbalance = 0
                            balance = 0
                            patientpay = 0
                        Next
                    End If

                End If
                '//////////////////////////////////////////////////////////////BILLING TRANSACTION//////////////////////////////////////////
                If chkBilling.Checked Then
                    ' Billing transactions are only claimed when the claim is not a top-up.
                    If TopUpfalg = "N" Then
                        scode = ""
                        For Z = 0 To dtBil.Rows.Count - 1
                            i = 1
                            flag1 = False
                            Dim strModuleError As String = ""
                            Dim strModuleslno As String = ""
                            Dim refundval As String = ""
                            Dim eicdcode As String = ""

                            Dim Moduleslno As String = IIf(IsDBNull(dtBil.Rows(Z).Item("Slno")), "", dtBil.Rows(Z).Item("Slno"))
                            Dim billno As String = IIf(IsDBNull(dtBil.Rows(Z).Item("BillNo")), "", dtBil.Rows(Z).Item("BillNo"))
                            Dim billmode As String = IIf(IsDBNull(dtBil.Rows(Z).Item("BillMode")), "", dtBil.Rows(Z).Item("BillMode"))
                            Dim vsc As String = IIf(IsDBNull(dtBil.Rows(Z).Item("Vsc_Slno")), "", dtBil.Rows(Z).Item("Vsc_Slno"))
                            Dim ptno As String = IIf(IsDBNull(dtBil.Rows(Z).Item("Pt_No")), "", dtBil.Rows(Z).Item("Pt_No"))
                            ptype = IIf(IsDBNull(dtBil.Rows(Z).Item("ptype")), "", dtBil.Rows(Z).Item("ptype"))
                            Dim MemId As String = IIf(IsDBNull(dtBil.Rows(Z).Item("Inc_Memberid")), "", dtBil.Rows(Z).Item("Inc_Memberid"))
                            Dim CCardno As String = IIf(IsDBNull(dtBil.Rows(Z).Item("Ptc_Civilcardno")), "", dtBil.Rows(Z).Item("Ptc_Civilcardno"))
                            scode = IIf(IsDBNull(dtBil.Rows(Z).Item("Do_Code")), "", dtBil.Rows(Z).Item("Do_Code"))
                            Dim exculeicdval As String = IIf(IsDBNull(dtBil.Rows(Z).Item("sc_Code")), "", dtBil.Rows(Z).Item("sc_Code"))
                            Dim hremark As String = IIf(IsDBNull(dtBil.Rows(Z).Item("Hremarks")), "", dtBil.Rows(Z).Item("Hremarks"))
                            Dim visitDate As String
                            If Not IsDBNull(dtBil.Rows(Z).Item("StartDate")) Then
                                visitDate = Format(dtBil.Rows(Z).Item("StartDate"), "dd/MM/yyyy hh:mm:ss tt")
                            Else
                                visitDate = ""
                            End If
                            Dim grosss As Double = IIf(IsDBNull(dtBil.Rows(Z).Item("Net")), 0, dtBil.Rows(Z).Item("Net"))
                            Dim crd As Double = IIf(IsDBNull(dtBil.Rows(Z).Item("Credit")), 0, dtBil.Rows(Z).Item("Credit"))
                            Dim pp As Double = IIf(IsDBNull(dtBil.Rows(Z).Item("PtPay")), 0, dtBil.Rows(Z).Item("PtPay"))
                            admitdate = ""
                            vitalVisitNo = IIf(IsDBNull(dtBil.Rows(Z).Item("visitno")), "", dtBil.Rows(Z).Item("visitno"))
                            vitalvisitDate = IIf(IsDBNull(dtBil.Rows(Z).Item("VisitDate")), "", dtBil.Rows(Z).Item("VisitDate"))
                            If Not IsDBNull(dtBil.Rows(Z).Item("BillDate")) Then
                                If visitDate = "" Then
                                    visitDate = Format(dtBil.Rows(Z).Item("BillDate"), "dd/MM/yyyy hh:mm:ss tt")
                                End If
                                dischargedate = Format(dtBil.Rows(Z).Item("BillDate"), "dd/MM/yyyy hh:mm:ss tt")
                            Else
                                dischargedate = ""
                            End If
                            ' The unique ID is built with the BIL prefix.
                            Dim ptmp As String = Moduleslno.Substring(0, 4)

                            If Not visitDate = "" Then
                                visitDate = visitDate.Replace("-", "/")
                                If Not InPageConvertToDateTime(visitDate, frmdttm, "dd/MM/yyyy hh:mm:ss tt") Then
                                    Gen.RunScript(Me, "ShowError('Warning','Error in date');", False)
                                    Exit Sub
                                End If
                            End If
                            If Not dischargedate = "" Then
                                dischargedate = dischargedate.Replace("-", "/")
                                If Not InPageConvertToDateTime(dischargedate, todttm, "dd/MM/yyyy hh:mm:ss tt") Then
                                    Gen.RunScript(Me, "ShowError('Warning','Error in date');", False)
                                    Exit Sub
                                End If

                            End If
                            If frmdttm > todttm Then
                                visitDate = Format(frmdttm, "dd/MM/yyyy HH:mm")
                                dischargedate = Format(frmdttm, "dd/MM/yyyy HH:mm")
                                todttm = frmdttm
                            Else

                                visitDate = Format(frmdttm, "dd/MM/yyyy HH:mm")
                                dischargedate = Format(todttm, "dd/MM/yyyy HH:mm")
                            End If

                            Dim Pname As String = IIf(IsDBNull(dtBil.Rows(Z).Item("Ptname")), "", dtBil.Rows(Z).Item("Ptname"))
                            Dim Insslno As String = IIf(IsDBNull(dtBil.Rows(Z).Item("Ins_Slno")), "", dtBil.Rows(Z).Item("Ins_Slno"))
                            Dim utype As String = IIf(IsDBNull(dtBil.Rows(Z).Item("Type")), "", dtBil.Rows(Z).Item("Type"))

                            modid = "BIL-" + billmode + "-" + ptmp + "-" + billno

                            If Trim(MemId) = "" Then
                                strnetwork.AppendLine("MemberID not found # " + billno + "#BIL$")
                                strModuleError = strModuleError + "A"
                            End If
                            If Trim(ptno) = "" Then
                                strnetwork.AppendLine("PatientID not found # " + billno + "#BIL$")
                                strModuleError = strModuleError + "B"
                            End If
                            Dim BilrefundTbl As New DataTable

                            ' Billing refunds are taken off the three amounts as for other
                            ' modules.
                            BilrefundTbl = bpl.GetBILrefundmastdetials(Moduleslno, hdnhosMulti.Value, Trim(Session("HoCode")))
                            Dim rgross As Double
                            Dim rcredit As Double
                            Dim rpatientpay As Double
                            If BilrefundTbl.Rows.Count > 0 Then
                                rgross = IIf(IsDBNull(BilrefundTbl.Rows(0).Item("Net")), 0, BilrefundTbl.Rows(0).Item("Net"))
                                rpatientpay = IIf(IsDBNull(BilrefundTbl.Rows(0).Item("Ptpay")), 0, BilrefundTbl.Rows(0).Item("Ptpay"))
                                rcredit = IIf(IsDBNull(BilrefundTbl.Rows(0).Item("Credit")), 0, BilrefundTbl.Rows(0).Item("Credit"))
                            End If

                            grosss = grosss - rgross
                            crd = crd - rcredit
                            pp = pp - rpatientpay

                            If rgross + rcredit + rpatientpay > 0 Then
                                refundval = "Y"
                            End If

                            ' A billing transaction with no credit left gets no row.
                            If crd <= 0 Then
                                Continue For
                            End If

                            Dim bilconversionDt As New DataTable
                            bilconversionDt = bpl.GetconversionDetails(Moduleslno, "BIL", hdnhosMulti.Value, Trim(Session("HoCode")))
                            Dim Conversion_Crd As Double
                            Dim Conversion_Net As Double
                            Dim Conversion_Ptpay As Double
                            Dim Conversion_Orgcrd As Double
                            Dim Conversion_Orgnet As Double
                            Dim Conversion_Orgptpay As Double
                            If bilconversionDt.Rows.Count > 0 Then
                                Conversion_Crd = IIf(IsDBNull(bilconversionDt.Rows(0).Item("Subcredit")), 0, bilconversionDt.Rows(0).Item("Subcredit"))
                                Conversion_Net = IIf(IsDBNull(bilconversionDt.Rows(0).Item("Subnet")), 0, bilconversionDt.Rows(0).Item("Subnet"))
                                Conversion_Ptpay = IIf(IsDBNull(bilconversionDt.Rows(0).Item("Subptpay")), 0, bilconversionDt.Rows(0).Item("Subptpay"))
                                Conversion_Orgcrd = IIf(IsDBNull(bilconversionDt.Rows(0).Item("Orgcredit")), 0, bilconversionDt.Rows(0).Item("Orgcredit"))
                                Conversion_Orgnet = IIf(IsDBNull(bilconversionDt.Rows(0).Item("Orgnet")), 0, bilconversionDt.Rows(0).Item("Orgnet"))
                                Conversion_Orgptpay = IIf(IsDBNull(bilconversionDt.Rows(0).Item("Orgptpay")), 0, bilconversionDt.Rows(0).Item("Orgptpay"))
                            End If
                            ' Conversion is applied under the same three-way match.
                            If crd = Conversion_Orgcrd And pp = Conversion_Orgptpay And grosss = Conversion_Orgnet Then
                                crd = Conversion_Crd
                                pp = Conversion_Ptpay
                                grosss = Conversion_Net
                            End If

                            gross = Val(Format(grosss, hdnDecimal.Value))
                            grossbalance = Val(Format(crd + pp, hdnDecimal.Value))
                            ' A shortfall under 1 is absorbed into the patient share; a larger one
                            ' is error C.
                            If gross < grossbalance Then
                                If Math.Abs(grossbalance - gross) < 1 Then

                                    pp = Val(Format(grosss - crd, hdnDecimal.Value))
                                Else
                                    strnetwork.AppendLine("Gross should be Greater than or Equal to Net + Patient Share # " + billno + "#BIL$")
                                    strModuleError = strModuleError + "C"
                                End If
                            End If

                            gross = 0
                            grossbalance = 0
                            ' Diagnoses come via the visit when there is one, every code checked
                            ' for exclusion.
                            If Not vsc = "" Then
                                Dim dtOpricd As New DataTable
                                dtOpricd = bpl.GetOPIcdCode(vsc, scode, hdnhosMulti.Value, Trim(Session("HoCode")))
                                If dtOpricd.Rows.Count = 0 Then
                                    strnetwork.AppendLine("ICD Details not found # " + billno + "#BIL$")
                                    strModuleError = strModuleError + "D"
                                End If
                                Dim iropCnt As Integer = 0
                                For k = 0 To dtOpricd.Rows.Count - 1
                                    Dim icod As String = IIf(IsDBNull(dtOpricd.Rows(k)("Icd_Code")), "", dtOpricd.Rows(k)("Icd_Code"))
                                    Dim daignosisprimary As Integer
                                    If IsDBNull(dtOpricd.Rows(k)("Primary")) Then
                                        daignosisprimary = 0
                                    Else
                                        daignosisprimary = Val(dtOpricd.Rows(k)("Primary"))
                                    End If
                                    If daignosisprimary = 1 Then
                                        If flag1 Then
                                            strnetwork.AppendLine("More than one principal diagnosis found against #" + billno + "#BIL$")
                                            strModuleError = strModuleError + "E"
                                        End If
                                        flag1 = True

                                    End If
                                    dsInv.Clear()
                                    dsInv = bpl.ExcludeIcd(Trim(icod), exculeicdval)
                                    If dsInv.Tables(0).Rows.Count > 0 Then
                                        iropCnt = iropCnt + Val(dsInv.Tables(0).Rows(0).Item("count").ToString)
                                    End If
                                Next
                                If iropCnt > 0 Then
                                    eicdcode = "X"
                                End If
                            Else
                                Dim dt_diag As DataTable
                                dt_diag = New DataTable
                                ' Bill diagnoses are read with module code BIL. As in OPR, the
                                ' exclusion lookup in this branch only covers principal codes.
                                dt_diag = bpl.GetOPbilldiagnosisICD(Moduleslno, "BIL")
                                If dt_diag.Rows.Count = 0 Then
                                    strnetwork.AppendLine("ICD Details not found # " + billno + "#BIL$")
                                    strModuleError = strModuleError + "D"
                                End If

                                Dim iropCnt As Integer = 0
                                For k = 0 To dt_diag.Rows.Count - 1
                                    Dim daignosiscode As String = IIf(IsDBNull(dt_diag.Rows(k)("Icd_Code")), "", dt_diag.Rows(k)("Icd_Code"))
                                    Dim daignosisprimary As Integer
                                    If IsDBNull(dt_diag.Rows(k)("Primary")) Then
                                        daignosisprimary = 0
                                    Else
                                        daignosisprimary = Val(dt_diag.Rows(k)("Primary"))
                                    End If
                                    If daignosisprimary = 1 Then
                                        If flag1 Then
                                            strnetwork.AppendLine("More than one principal diagnosis found against #" + billno + "#BIL$")
                                            strModuleError = strModuleError + "E"
                                        End If
                                        flag1 = True

                                        dsInv.Clear()
                                        dsInv = bpl.ExcludeIcd(Trim(daignosiscode), exculeicdval)
                                        If dsInv.Tables(0).Rows.Count > 0 Then
                                            iropCnt = iropCnt + Val(dsInv.Tables(0).Rows(0).Item("count").ToString)
                                        End If
                                    End If
                                Next
                                If iropCnt > 0 Then
                                    eicdcode = "X"
                                End If
                            End If
                            ' Lab results are checked with module code BIL.
                            Dim labresult As String = GetLabResult(Moduleslno, "BIL")

                            If Not labresult = "" Then
                                strnetwork.AppendLine(labresult + "# " + billno + "#BIL$")
                                strModuleError = strModuleError + "I"
                            End If

                            '/////////////////////////////////////////////// Invoice details//////////////////////////////////////////////////////
                            Dim dtBILDetl As New DataTable
                            ' BIL lines are read per bill.
                            dtBILDetl = bpl.GetBILInvoiceDetails(Moduleslno, hdnhosMulti.Value, Trim(Session("HoCode")))
                            SaveTextToFile("BIL Bills Query Execution . Method: GetBILInvoiceDetails", "", "")

                            If dtBILDetl.Rows.Count > 0 Then
                                For j = 0 To dtBILDetl.Rows.Count - 1
                                    Dim ModuleTyp1 As String = IIf(IsDBNull(dtBILDetl.Rows(j)("Type")), "", dtBILDetl.Rows(j)("Type"))
                                    Dim ItemSlno As String = IIf(IsDBNull(dtBILDetl.Rows(j)("Slno")), "", dtBILDetl.Rows(j)("Slno"))
                                    Dim InvsDate As String
                                    If Not IsDBNull(dtBILDetl.Rows(j)("InvDate")) Then
                                        InvsDate = Format(dtBILDetl.Rows(j)("InvDate"), "dd/MM/yyyy hh:mm:ss tt")
                                    Else
                                        InvsDate = ""
                                    End If
                                    Dim ItemPrescptvalue As String = IIf(IsDBNull(dtBILDetl.Rows(j)("Itemdesc")), "", dtBILDetl.Rows(j)("Itemdesc"))
                                    Dim itemCodeValue As String = IIf(IsDBNull(dtBILDetl.Rows(j)("Itemcode")), "", dtBILDetl.Rows(j)("Itemcode"))
                                    Dim ClinicianIdvalue As String = IIf(IsDBNull(dtBILDetl.Rows(j)("Doc_Moh")), "", dtBILDetl.Rows(j)("Doc_Moh"))
                                    Dim ReasonFlags As String = IIf(IsDBNull(dtBILDetl.Rows(j)("Bmc_Cnt")), "", dtBILDetl.Rows(j)("Bmc_Cnt"))
                                    Dim authcodeBIL As String = IIf(IsDBNull(dtBILDetl.Rows(j)("Ins_Approvalcode")), "", dtBILDetl.Rows(j)("Ins_Approvalcode"))
                                    Dim Clinicianname As String = IIf(IsDBNull(dtBILDetl.Rows(j)("Doc_Name")), "", dtBILDetl.Rows(j)("Doc_Name"))
                                    Dim dedesc As String = IIf(IsDBNull(dtBILDetl.Rows(j)("Servdesc")), "", dtBILDetl.Rows(j)("Servdesc"))
                                    Dim Labresult1 As String = IIf(IsDBNull(dtBILDetl.Rows(j)("Labresult")), "", dtBILDetl.Rows(j)("Labresult"))
                                    ' The claim type falls back to 3.
                                    Dim eclaimtype As Integer = IIf(IsDBNull(dtBILDetl.Rows(j)("Eclaimtype")), 3, dtBILDetl.Rows(j)("Eclaimtype"))
                                    Dim Qty As Integer
                                    Dim grosspts As Double
                                    Dim patientPayopr As Double
                                    If IsDBNull(dtBILDetl.Rows(j)("Qty")) Then
                                        Qty = 0
                                    Else
                                        Qty = Val(dtBILDetl.Rows(j)("Qty"))
                                    End If
                                    If IsDBNull(dtBILDetl.Rows(j)("Net")) Then
                                        grosspts = 0
                                    Else
                                        grosspts = Val(dtBILDetl.Rows(j)("Net"))
                                    End If
                                    If grosspts = 0 Then    'OPTimization - Removed the Zero Lines
                                        Continue For
                                    End If

                                    If IsDBNull(dtBILDetl.Rows(j)("Ptpay")) Then
                                        patientPayopr = 0
                                    Else
                                        patientPayopr = Val(dtBILDetl.Rows(j)("Ptpay"))
                                    End If
                                    patientpay = patientpay + patientPayopr
                                    If ItemPrescptvalue = "" Then
                                        strnetwork.AppendLine("Code not found in Activity " & i & "(" & dedesc & ")#" & billno & "#BIL$")
                                        If Not strModuleError.Contains("F") Then
                                            strModuleError = strModuleError & "F"
                                        End If
                                    End If
                                    If Trim(ClinicianIdvalue) = "" Then
                                        strnetwork.AppendLine("Clinician not found against in Activity " & i & "(" & Clinicianname & ")#" & billno & "#BIL$")
                                        If Not strModuleError.Contains("G") Then
                                            strModuleError = strModuleError & "G"
                                        End If
                                    End If
                                    Dim invDateTime As Date
                                    If Not InvsDate = "" Then
                                        InvsDate = InvsDate.Replace("-", "/")
                                        If Not InPageConvertToDateTime(InvsDate, invDateTime, "dd/MM/yyyy hh:mm:ss tt") Then
                                            Gen.RunScript(Me, "ShowError('Warning','Error in date');", False)
                                            Exit Sub
                                        End If

                                    End If

                                    ' BIL lines are clamped to the encounter at both ends.
                                    If invDateTime > todttm Then
                                        InvsDate = Format(todttm, "dd/MM/yyyy HH:mm")
                                    ElseIf invDateTime < frmdttm Then
                                        InvsDate = Format(frmdttm, "dd/MM/yyyy HH:mm")
                                    Else
                                        InvsDate = Format(invDateTime, "dd/MM/yyyy HH:mm")
                                    End If

                                    balance = balance + Val(Format(grosspts, hdnDecimal.Value))
                                    ' On the last line, a gap under 1 against the credit is
                                    ' absorbed into balance.
                                    If j = dtBILDetl.Rows.Count - 1 Then
                                        gross = Val(Format(balance, hdnDecimal.Value))

                                        grossbalance = Val(Format(crd, hdnDecimal.Value))

                                        If gross <> grossbalance Then
                                            If Math.Abs(grossbalance - gross) < 1 Then

                                                grosspts = grosspts + Val(Format(grossbalance - gross, hdnDecimal.Value))
                                                balance = balance + Val(Format(grossbalance - gross, hdnDecimal.Value))
                                            End If
                                        End If

                                    End If

                                    i = i + 1
                                Next
                            End If
                            If Not strModuleError = "" Then
                                errorcnt = errorcnt + 1
                            End If
                            ' This is always the non-top-up layout, since the loop only runs when
                            ' TopUpfalg is "N".
                            dt.Rows.Add(Moduleslno, bncnt + 1, "BIL", billno, Format(dtBil.Rows(Z).Item("BillDate"), "dd/MM/yyyy"), ptno, Pname, Format(Double.Parse(grosss), hdnDecimal.Value), Format(Double.Parse(patientpay), hdnDecimal.Value), Format(Double.Parse(balance), hdnDecimal.Value), Format(Double.Parse(patientpay), hdnDecimal.Value), Format(Double.Parse(balance), hdnDecimal.Value), IIf(strModuleError = "", "Y", "N"), strModuleError, modid, Insslno, refundval, utype, vsc, eicdcode, hremark, ptype, admitdate, vitalVisitNo, vitalvisitDate, scode)
                            bncnt = bncnt + 1
                            gross = 0
                            grossbalance = 0
                            balance = 0
                            patientpay = 0
                        Next
                    End If
                End If
            End If

            '/////////////////////////////// FOR PBL  //////////////////////////////////////////////////

            scode = ""
            ' Pharmacy bills run when pharmacy-only is ticked or split mode is off, and then only
            ' with split "Y" or the pharmacy box ticked.
            If chkPharmOnly.Checked = True Or hidSplit.Value = "N" Then
                If hidSplit.Value = "Y" Or chkPharmacy.Checked = True Then
                    ' One pass per pharmacy bill, following the OP steps.
                    For Z = 0 To dtPbl.Rows.Count - 1

                        i = 1
                        flag1 = False
                        Dim strModuleError As String = ""
                        Dim strModuleslno As String = ""
                        Dim refundval As String = ""
                        Dim eicdcode As String = ""
                        Dim Moduleslno As String = IIf(IsDBNull(dtPbl.Rows(Z).Item("Slno")), "", dtPbl.Rows(Z).Item("Slno"))
                        Dim billno As String = IIf(IsDBNull(dtPbl.Rows(Z).Item("BillNo")), "", dtPbl.Rows(Z).Item("BillNo"))
                        Dim billmode As String = IIf(IsDBNull(dtPbl.Rows(Z).Item("BillMode")), "", dtPbl.Rows(Z).Item("BillMode"))
                        Dim vsc As String = IIf(IsDBNull(dtPbl.Rows(Z).Item("Vsc_Slno")), "", dtPbl.Rows(Z).Item("Vsc_Slno"))
                        Dim ptno As String = IIf(IsDBNull(dtPbl.Rows(Z).Item("Pt_No")), "", dtPbl.Rows(Z).Item("Pt_No"))
                        Dim MemId As String = IIf(IsDBNull(dtPbl.Rows(Z).Item("Inc_Memberid")), "", dtPbl.Rows(Z).Item("Inc_Memberid"))
                        Dim CCardno As String = IIf(IsDBNull(dtPbl.Rows(Z).Item("Ptc_Civilcardno")), "", dtPbl.Rows(Z).Item("Ptc_Civilcardno"))
                        scode = IIf(IsDBNull(dtPbl.Rows(Z).Item("Do_Code")), "", dtPbl.Rows(Z).Item("Do_Code"))
                        Dim exculeicdval As String = IIf(IsDBNull(dtPbl.Rows(Z).Item("sc_Code")), "", dtPbl.Rows(Z).Item("sc_Code"))
                        Dim hremark As String = IIf(IsDBNull(dtPbl.Rows(Z).Item("Hremarks")), "", dtPbl.Rows(Z).Item("Hremarks"))
                        Dim visitDate As String
                        If Not IsDBNull(dtPbl.Rows(Z).Item("StartDate")) Then
                            visitDate = Format(dtPbl.Rows(Z).Item("StartDate"), "dd/MM/yyyy hh:mm:ss tt")
                        Else
                            visitDate = ""
                        End If
                        Dim grosss As Double = IIf(IsDBNull(dtPbl.Rows(Z).Item("Net")), 0, dtPbl.Rows(Z).Item("Net"))
                        Dim crd As Double = IIf(IsDBNull(dtPbl.Rows(Z).Item("Credit")), 0, dtPbl.Rows(Z).Item("Credit"))
                        Dim pp As Double = IIf(IsDBNull(dtPbl.Rows(Z).Item("PtPay")), 0, dtPbl.Rows(Z).Item("PtPay"))
                        admitdate = ""
                        vitalVisitNo = IIf(IsDBNull(dtPbl.Rows(Z).Item("visitno")), "", dtPbl.Rows(Z).Item("visitno"))
                        vitalvisitDate = IIf(IsDBNull(dtPbl.Rows(Z).Item("VisitDate")), "", dtPbl.Rows(Z).Item("VisitDate"))
                        ' The bill date ends the encounter and fills a missing start.
                        If Not IsDBNull(dtPbl.Rows(Z).Item("BillDate")) Then
                            If visitDate = "" Then
                                visitDate = Format(dtPbl.Rows(Z).Item("BillDate"), "dd/MM/yyyy hh:mm:ss tt")
                            End If
                            dischargedate = Format(dtPbl.Rows(Z).Item("BillDate"), "dd/MM/yyyy hh:mm:ss tt")
                        Else
                            dischargedate = ""
                        End If

                        Dim ptmp As String = Moduleslno.Substring(0, 4)

                        If Not visitDate = "" Then
                            visitDate = visitDate.Replace("-", "/")
                            If Not InPageConvertToDateTime(visitDate, frmdttm, "dd/MM/yyyy hh:mm:ss tt") Then
                                Gen.RunScript(Me, "ShowError('Warning','Error in date');", False)
                                Exit Sub
                            End If
                        End If
                        If Not dischargedate = "" Then
                            dischargedate = dischargedate.Replace("-", "/")
                            If Not InPageConvertToDateTime(dischargedate, todttm, "dd/MM/yyyy hh:mm:ss tt") Then
                                Gen.RunScript(Me, "ShowError('Warning','Error in date');", False)
                                Exit Sub
                            End If
                        End If
                        If frmdttm > todttm Then
                            visitDate = Format(frmdttm, "dd/MM/yyyy HH:mm")
                            dischargedate = Format(frmdttm, "dd/MM/yyyy HH:mm")
                            todttm = frmdttm
                        Else
                            visitDate = Format(frmdttm, "dd/MM/yyyy HH:mm")
                            dischargedate = Format(todttm, "dd/MM/yyyy HH:mm")
                        End If

                        Dim Pname As String = IIf(IsDBNull(dtPbl.Rows(Z).Item("Ptname")), "", dtPbl.Rows(Z).Item("Ptname"))
                        Dim Insslno As String = IIf(IsDBNull(dtPbl.Rows(Z).Item("Ins_Slno")), "", dtPbl.Rows(Z).Item("Ins_Slno"))
                        Dim utype As String = IIf(IsDBNull(dtPbl.Rows(Z).Item("Type")), "", dtPbl.Rows(Z).Item("Type"))

                        ' The unique ID is built with the PBL prefix.
                        modid = "PBL-" + billmode + "-" + ptmp + "-" + billno

                        ' Pharmacy bills are checked for a member ID only; no patient-number check
                        ' (B) is made.
                        If Trim(MemId) = "" Then
                            strnetwork.AppendLine("MemberID not found # " + billno + "#PBL$")
                            strModuleError = strModuleError + "A"
                        End If

                        Dim Pblrefund As New DataTable
                        ' Pharmacy refunds are taken off the three amounts as for other modules.
                        Pblrefund = bpl.GetPBLrefunddetials(Moduleslno, hdnhosMulti.Value, Trim(Session("HoCode")))
                        Dim rgross As Double
                        Dim rcredit As Double
                        Dim rpatientpay As Double
                        If Pblrefund.Rows.Count > 0 Then
                            rgross = IIf(IsDBNull(Pblrefund.Rows(0).Item("Net")), 0, Pblrefund.Rows(0).Item("Net"))
                            rpatientpay = IIf(IsDBNull(Pblrefund.Rows(0).Item("Ptpay")), 0, Pblrefund.Rows(0).Item("Ptpay"))
                            rcredit = IIf(IsDBNull(Pblrefund.Rows(0).Item("Credit")), 0, Pblrefund.Rows(0).Item("Credit"))
                        End If
                        grosss = grosss - rgross
                        crd = crd - rcredit
                        pp = pp - rpatientpay

                        If rgross + rcredit + rpatientpay > 0 Then
                            refundval = "Y"
                        End If

                        ' A pharmacy bill with no credit left gets no row.
                        If crd <= 0 Then
                            Continue For
                        End If

                        Dim dtPblConvert As New DataTable
                        dtPblConvert = bpl.GetconversionDetails(Moduleslno, "PBL", hdnhosMulti.Value, Trim(Session("HoCode")))
                        Dim Conversion_Crd As Double
                        Dim Conversion_Net As Double
                        Dim Conversion_Ptpay As Double
                        Dim Conversion_Orgcrd As Double
                        Dim Conversion_Orgnet As Double
                        Dim Conversion_Orgptpay As Double
                        If dtPblConvert.Rows.Count > 0 Then
                            Conversion_Crd = IIf(IsDBNull(dtPblConvert.Rows(0).Item("Subcredit")), 0, dtPblConvert.Rows(0).Item("Subcredit"))
                            Conversion_Net = IIf(IsDBNull(dtPblConvert.Rows(0).Item("Subnet")), 0, dtPblConvert.Rows(0).Item("Subnet"))
                            Conversion_Ptpay = IIf(IsDBNull(dtPblConvert.Rows(0).Item("Subptpay")), 0, dtPblConvert.Rows(0).Item("Subptpay"))
                            Conversion_Orgcrd = IIf(IsDBNull(dtPblConvert.Rows(0).Item("Orgcredit")), 0, dtPblConvert.Rows(0).Item("Orgcredit"))
                            Conversion_Orgnet = IIf(IsDBNull(dtPblConvert.Rows(0).Item("Orgnet")), 0, dtPblConvert.Rows(0).Item("Orgnet"))
                            Conversion_Orgptpay = IIf(IsDBNull(dtPblConvert.Rows(0).Item("Orgptpay")), 0, dtPblConvert.Rows(0).Item("Orgptpay"))
                        End If
                        ' Conversion is applied under the same three-way match.
                        If crd = Conversion_Orgcrd And pp = Conversion_Orgptpay And grosss = Conversion_Orgnet Then
                            crd = Conversion_Crd
                            pp = Conversion_Ptpay
                            grosss = Conversion_Net
                        End If

                        gross = Val(Format(grosss, hdnDecimal.Value))
                        grossbalance = Val(Format(crd + pp, hdnDecimal.Value))
                        ' A shortfall under 1 is absorbed into the patient share; a larger one is
                        ' error C.
                        If gross < grossbalance Then
                            If Math.Abs(grossbalance - gross) < 1 Then

                                pp = Val(Format(grosss - crd, hdnDecimal.Value))
                            Else
                                strnetwork.AppendLine("Gross should be Greater than or Equal to Net + Patient Share # " + billno + "#PBL$")
                                strModuleError = strModuleError + "C"
                            End If
                        End If

                        gross = 0
                        grossbalance = 0
                        ' Diagnoses come via the visit when there is one, every code checked for
                        ' exclusion.
                        If Not vsc = "" Then
                            Dim dtopicd As New DataTable
                            dtopicd = bpl.GetOPIcdCode(vsc, scode, hdnhosMulti.Value, Trim(Session("HoCode")))
                            If dtopicd.Rows.Count = 0 Then
                                strnetwork.AppendLine("ICD Details not found # " + billno + "#PBL$")
                                strModuleError = strModuleError + "D"
                            End If
                            Dim iropCnt As Integer = 0
                            For k = 0 To dtopicd.Rows.Count - 1
                                Dim icod As String = IIf(IsDBNull(dtopicd.Rows(k)("Icd_Code")), "", dtopicd.Rows(k)("Icd_Code"))
                                Dim daignosisprimary As Integer
                                If IsDBNull(dtopicd.Rows(k)("Primary")) Then
                                    daignosisprimary = 0
                                Else
                                    daignosisprimary = Val(dtopicd.Rows(k)("Primary"))
                                End If
                                If daignosisprimary = 1 Then
                                    If flag1 Then
                                        strnetwork.AppendLine("More than one principal diagnosis found against #" + billno + "#PBL$")
                                        strModuleError = strModuleError + "E"
                                    End If
                                    flag1 = True

                                End If
                                dsInv.Clear()
                                dsInv = bpl.ExcludeIcd(Trim(icod), exculeicdval)
                                If dsInv.Tables(0).Rows.Count > 0 Then
                                    iropCnt = iropCnt + Val(dsInv.Tables(0).Rows(0).Item("count").ToString)
                                End If
                            Next
                            If iropCnt > 0 Then
                                eicdcode = "X"
                            End If
                        Else
                            Dim dt_diag As DataTable
                            dt_diag = New DataTable
                            ' Bill diagnoses are read with module code PBL, and the exclusion
                            ' lookup here covers principal codes only.
                            dt_diag = bpl.GetOPbilldiagnosisICD(Moduleslno, "PBL")
                            If dt_diag.Rows.Count = 0 Then
                                strnetwork.AppendLine("ICD Details not found # " + billno + "#PBL$")
                                strModuleError = strModuleError + "D"
                            End If

                            Dim iropCnt As Integer = 0
                            For k = 0 To dt_diag.Rows.Count - 1
                                Dim daignosiscode As String = IIf(IsDBNull(dt_diag.Rows(k)("Icd_Code")), "", dt_diag.Rows(k)("Icd_Code"))
                                Dim daignosisprimary As Integer
                                If IsDBNull(dt_diag.Rows(k)("Primary")) Then
                                    daignosisprimary = 0
                                Else
                                    daignosisprimary = Val(dt_diag.Rows(k)("Primary"))
                                End If
                                If daignosisprimary = 1 Then
                                    If flag1 Then
                                        strnetwork.AppendLine("More than one principal diagnosis found against #" + billno + "#PBL$")
                                        strModuleError = strModuleError + "E"
                                    End If
                                    flag1 = True
                                    dsInv.Clear()
                                    dsInv = bpl.ExcludeIcd(Trim(daignosiscode), exculeicdval)
                                    If dsInv.Tables(0).Rows.Count > 0 Then
                                        iropCnt = iropCnt + Val(dsInv.Tables(0).Rows(0).Item("count").ToString)
                                    End If
                                End If
                            Next
                            If iropCnt > 0 Then
                                eicdcode = "X"
                            End If
                        End If
                        ' Lab results are checked with module code PBL.
                        Dim labresult As String = GetLabResult(Moduleslno, "PBL")
                        If Not labresult = "" Then
                            strnetwork.AppendLine(labresult + "# " + billno + "#PBL$")
                            strModuleError = strModuleError + "I"
                        End If

                        '/////////////////////////////////////////////// Invoice details//////////////////////////////////////////////////////
                        Dim dtPblBils As New DataTable
                        If chkPharmOnly.Checked = True Or hidSplit.Value = "N" Then
                            ' PBL lines are read per bill, with hidSplit passed on to the BLL.
                            dtPblBils = bpl.GetPBLInvoiceDetails(Moduleslno, hidSplit.Value, hdnhosMulti.Value, Trim(Session("HoCode")))
                            SaveTextToFile("PBL Bills Query Exection . Method: GetPBLInvoiceDetails", "", "")
                        End If
                        If dtPblBils.Rows.Count > 0 Then
                            For j = 0 To dtPblBils.Rows.Count - 1
                                Dim ModuleTyp1 As String = IIf(IsDBNull(dtPblBils.Rows(j)("Type")), "", dtPblBils.Rows(j)("Type"))
                                Dim ItemSlno As String = IIf(IsDBNull(dtPblBils.Rows(j)("Slno")), "", dtPblBils.Rows(j)("Slno"))
                                Dim InvsDate As String
                                If Not IsDBNull(dtPblBils.Rows(j)("InvDate")) Then
                                    InvsDate = Format(dtPblBils.Rows(j)("InvDate"), "dd/MM/yyyy hh:mm:ss tt")
                                Else
                                    InvsDate = ""
                                End If
                                Dim ItemPrescptvalue As String = IIf(IsDBNull(dtPblBils.Rows(j)("Itemdesc")), "", dtPblBils.Rows(j)("Itemdesc"))
                                Dim itemCodeValue As String = IIf(IsDBNull(dtPblBils.Rows(j)("Itemcode")), "", dtPblBils.Rows(j)("Itemcode"))
                                Dim ClinicianIdvalue As String = IIf(IsDBNull(dtPblBils.Rows(j)("Doc_Moh")), "", dtPblBils.Rows(j)("Doc_Moh"))
                                Dim Clinicianname As String = IIf(IsDBNull(dtPblBils.Rows(j)("Doc_Name")), "", dtPblBils.Rows(j)("Doc_Name"))
                                Dim dedesc As String = IIf(IsDBNull(dtPblBils.Rows(j)("Servdesc")), "", dtPblBils.Rows(j)("Servdesc"))
                                ' The claim type falls back to 5.
                                Dim eclaimtype As Integer = IIf(IsDBNull(dtPblBils.Rows(j)("Eclaimtype")), 5, dtPblBils.Rows(j)("Eclaimtype"))
                                Dim claimNum As String = IIf(IsDBNull(dtPblBils.Rows(j)("claimFormNo")), "", dtPblBils.Rows(j)("claimFormNo"))

                                Dim Qty As Integer
                                Dim Loose As Integer
                                Dim grosspts As Double
                                Dim patientPayopr As Double
                                If IsDBNull(dtPblBils.Rows(j)("Qty")) Then
                                    Qty = 0
                                Else
                                    Qty = Val(dtPblBils.Rows(j)("Qty"))
                                End If
                                If IsDBNull(dtPblBils.Rows(j)("Loose")) Then
                                    Loose = 0
                                Else
                                    Loose = Val(dtPblBils.Rows(j)("Loose"))
                                End If
                                If IsDBNull(dtPblBils.Rows(j)("Net")) Then
                                    grosspts = 0
                                Else
                                    grosspts = Val(dtPblBils.Rows(j)("Net"))
                                End If
                                If grosspts = 0 Then    'OPTimization - Removed the Zero Lines
                                    Continue For
                                End If

                                If IsDBNull(dtPblBils.Rows(j)("Ptpay")) Then
                                    patientPayopr = 0
                                Else
                                    patientPayopr = Val(dtPblBils.Rows(j)("Ptpay"))
                                End If
                                patientpay = patientpay + patientPayopr
                                If ItemPrescptvalue = "" Then
                                    strnetwork.AppendLine("Code not found in Activity " & i & "(" & dedesc & ")#" & billno & "#PBL$")
                                    If Not strModuleError.Contains("F") Then
                                        strModuleError = strModuleError & "F"
                                    End If
                                End If
                                If Trim(ClinicianIdvalue) = "" Then
                                    strnetwork.AppendLine("Clinician not found against in Activity " & i & "(" & Clinicianname & ")#" & billno & "#PBL$")
                                    If Not strModuleError.Contains("G") Then
                                        strModuleError = strModuleError & "G"
                                    End If
                                End If
                                ' When claimReq is set, a line without a claim form number is also
                                ' reported as G.
                                If Not claimReq = "" Then
                                    If claimNum = "" Then
                                        strnetwork.AppendLine("Claim Form Number not found against in Activity " & i & "(" & Clinicianname & ")#" & billno & "#PBL$")
                                        If Not strModuleError.Contains("G") Then
                                            strModuleError = strModuleError & "G"
                                        End If

                                    End If
                                End If
                                Dim invDateTime As Date
                                If Not InvsDate = "" Then
                                    InvsDate = InvsDate.Replace("-", "/")
                                    If Not InPageConvertToDateTime(InvsDate, invDateTime, "dd/MM/yyyy hh:mm:ss tt") Then
                                        Gen.RunScript(Me, "ShowError('Warning','Error in date');", False)
                                        Exit Sub
                                    End If
                                End If
                                ' PBL lines are clamped to the encounter at both ends.
                                If invDateTime > todttm Then
                                    InvsDate = Format(todttm, "dd/MM/yyyy HH:mm")
                                ElseIf invDateTime < frmdttm Then
                                    InvsDate = Format(frmdttm, "dd/MM/yyyy HH:mm")
                                Else
                                    InvsDate = Format(invDateTime, "dd/MM/yyyy HH:mm")
                                End If

                                balance = balance + Val(Format(grosspts, hdnDecimal.Value))
                                ' On the last line, a gap under 1 against the credit is absorbed
                                ' into balance.
                                If j = dtPblBils.Rows.Count - 1 Then

                                    gross = Val(Format(balance, hdnDecimal.Value))

                                    grossbalance = Val(Format(crd, hdnDecimal.Value))

                                    If gross <> grossbalance Then
                                        If Math.Abs(grossbalance - gross) < 1 Then

                                            grosspts = grosspts + Val(Format(grossbalance - gross, hdnDecimal.Value))
                                            balance = balance + Val(Format(grossbalance - gross, hdnDecimal.Value))
                                        End If
                                    End If

                                End If
                                i = i + 1
                            Next
                        End If

                        If Not strModuleError = "" Then
                            errorcnt = errorcnt + 1
                        End If
                        ' Top-up claims swap the summed line net and patient share between
                        ' columns, as for IPC.
                        If Not ChkTop.Checked Then
                            dt.Rows.Add(Moduleslno, bncnt + 1, "PBL", billno, Format(dtPbl.Rows(Z).Item("BillDate"), "dd/MM/yyyy"), ptno, Pname, Format(Double.Parse(grosss), hdnDecimal.Value), Format(Double.Parse(patientpay), hdnDecimal.Value), Format(Double.Parse(balance), hdnDecimal.Value), Format(Double.Parse(patientpay), hdnDecimal.Value), Format(Double.Parse(balance), hdnDecimal.Value), IIf(strModuleError = "", "Y", "N"), strModuleError, modid, Insslno, refundval, utype, vsc, eicdcode, hremark, ptype, admitdate, vitalVisitNo, vitalvisitDate, scode)
                        Else
                            dt.Rows.Add(Moduleslno, bncnt + 1, "PBL", billno, Format(dtPbl.Rows(Z).Item("BillDate"), "dd/MM/yyyy"), ptno, Pname, Format(Double.Parse(grosss), hdnDecimal.Value), Format(Double.Parse(balance), hdnDecimal.Value), Format(Double.Parse(patientpay), hdnDecimal.Value), Format(Double.Parse(balance), hdnDecimal.Value), Format(Double.Parse(patientpay), hdnDecimal.Value), IIf(strModuleError = "", "Y", "N"), strModuleError, modid, Insslno, refundval, utype, vsc, eicdcode, hremark, ptype, admitdate, vitalVisitNo, vitalvisitDate, scode)
                        End If

                        bncnt = bncnt + 1
                        gross = 0
                        grossbalance = 0
                        balance = 0
                        patientpay = 0
                    Next
                End If
            End If

            Dim lines As String()
            Dim line As String()
            ' Messages are only parsed when strnetwork holds at least two characters.
            If (strnetwork.Length - 1 > 0) Then
                ' Every message ends in $, and AppendLine adds a line break after it. The last
                ' element is only that break, so the loop stops at Length - 2.
                lines = strnetwork.ToString.Split("$"c)
                If lines.Length > 0 Then
                    For i = 0 To lines.Length - 2 'OPTimization Don't read the last blank line
                        ' "MemberID not found #55#IPC" splits into the message, the bill number
                        ' and the module. A message without # fills only the reason column.
                        line = lines(i).Split("#"c)
                        errval = line(0)
                        tmp = ""
                        errbillno = ""
                        If line.Length > 1 Then
                            errbillno = line(1)
                            tmp = line(2)
                            ' Every message with a bill adds that number to hdnerrorlogbill, so a
                            ' bill with several messages appears several times.
                            hdnerrorlogbill.Value = hdnerrorlogbill.Value & errbillno & ","
                        Else
                            errbillno = ""
                            tmp = ""
                        End If
                        ' errcnt continues from the vitals rows, so the serial numbers run on
                        ' across both kinds of rows.
                        errcnt = errcnt + 1
                        strvitals = strvitals + "<tr title='ItemClass' >"
                        strvitals = strvitals + "<td Style='text-align: left !important;width:2%' >" & errcnt & "</td>"
                        strvitals = strvitals + "<td Style='text-align: left !important;width:2%;' >" + tmp + "</td>"
                        strvitals = strvitals + "<td Style='text-align: left !important;width:2%' >" + errbillno + "</td>"
                        strvitals = strvitals + "<td Style='text-align: left !important;width:40%' >" + errval + "</td>"

                        strvitals = strvitals + "<td Style='text-align: left !important;width:10%' ></td>"
                        strvitals = strvitals + "<td Style='text-align: left !important;width:10%' ></td>"
                        strvitals = strvitals + "<td Style='text-align: center !important;width:2%' ></td>"
                        strvitals = strvitals + "<td Style='text-align: center !important;width:2%' ></td>"
                        strvitals = strvitals + "</tr>"

                    Next
                    ' The error button is shown whenever at least one message was listed.
                    btnError.Style("display") = "normal"
                End If
            End If

            ' The table is closed and written to divDIsplay only when at least one row was added.
            If errcnt > 0 Then
                strvitals = strvitals + "</table>"
                strvitals = strvitals + "  </div>"
                strvitals = strvitals + ""
                divDIsplay.InnerHtml = strvitals
            End If

        Catch ex As Exception
            ' A message already in erstring is shown and the method goes on to bind whatever rows
            ' dt holds. Otherwise the exception text is JavaScript-encoded so quotes cannot break
            ' the script string, and the method leaves without binding.
            If Not erstring = "" Then
                RunScript("ShowError('Warning','" + erstring + "');", True)
            Else
                erstring = HttpUtility.JavaScriptStringEncode(ex.Message)
                RunScript("ShowError('Warning','" + erstring + "');", True)
                Exit Sub

            End If
        End Try
        ' With at least one bill, the grid and its panels are shown and Process and Search are
        ' disabled.
        If dt.Rows.Count > 0 Then
            trDetails.Visible = True
            Dim objSettings As New Cylaza.Mediware.CAS.Domain.SettingsBLL
            Dim objHSpDto As New Cylaza.Mediware.CAS.Core.HospitalSettingsDto
            dgEclaim.DataSource = dt
            dgEclaim.DataBind()
            btnProcess.Enabled = False
            ibtnSearch.Enabled = False
            trXml.Style("display") = "block"
            divSelForm.Style("display") = "block"
            DivRightSummary.Style("display") = "block"
            divTotal.Style("display") = "block"
            spnHide.Style("display") = "block"
            DivLegendBar.Style("display") = "block"
            ' The panel heights come from hidden fields on the page.
            divlist.Style("height") = hidheight.Value
            DivRightSummary.Style("height") = hidrsumheight.Value
            ' When every row has an error there is nothing to generate and the button is hidden.
            ' Otherwise the filters that produced the grid are locked and GenerateSubRefNo is
            ' called.
            If errorcnt = dgEclaim.Items.Count Then
                btnGenerate.Visible = False
            Else
                txtFrom.Disabled = True
                txtTo.Disabled = True
                chkPharmOnly.Enabled = False
                rdobtnInclude.Enabled = False
                rdobtnExclude.Enabled = False
                txtInsurance.Disabled = True
                Div_TPAName.Disabled = True
                btnGenerate.Visible = True
                chkNetwork.Enabled = False
                chkIP.Enabled = False
                chkOPC.Enabled = False
                chkOPR.Enabled = False
                chkBilling.Enabled = False
                chkPharmacy.Enabled = False
                GenerateSubRefNo()
            End If
            Dim bidx As String, pattype As Object, dtAttach As DataTable
            ' For each grid row, the remarks box is disabled while the row is ticked and enabled
            ' when it is not.
            For l = 0 To Me.dgEclaim.Items.Count - 1
                Dim chkSelect1 As CheckBox
                Dim Remarkstext As HtmlControls.HtmlTextArea = CType(dgEclaim.Items(l).FindControl("txtremarks"), HtmlControls.HtmlTextArea)
                chkSelect1 = CType(dgEclaim.Items(l).FindControl("chkSelect"), CheckBox)
                If chkSelect1.Checked = False Then
                    Remarkstext.Attributes("disabled") = ""
                Else
                    Remarkstext.Attributes("disabled") = "disabled"
                End If
                bidx = CType(dgEclaim.Items(l).FindControl("hdnbillno"), HtmlControls.HtmlInputHidden).Value
                Dim modl As String = CType(dgEclaim.Items(l).FindControl("hdnModule"), HtmlControls.HtmlInputHidden).Value
                Dim billmodename As String = ""
                ' Attachments for top-up claims are looked up under "topup", others under an empty
                ' mode.
                If ChkTop.Checked Then
                    billmodename = "topup"
                ElseIf ChkTop.Checked = False Then
                    billmodename = ""
                End If
                dtAttach = New DataTable
                ' The first cell of the attachment row is the file name shown, kept in hdnfiledata
                ' and used as the tooltip. An empty result table throws here, outside the Try.
                ' DBNull.ToString gives "", so a null cell shows empty.
                dtAttach = bpl.GetAttachment(bidx, billmodename, modl)
                CType(dgEclaim.Items(l).FindControl("lblfilename"), HtmlControls.HtmlInputText).Value = IIf(IsDBNull(dtAttach.Rows(0)(0).ToString), "", dtAttach.Rows(0)(0).ToString)
                CType(dgEclaim.Items(l).FindControl("hdnfiledata"), HtmlControls.HtmlInputHidden).Value = IIf(IsDBNull(dtAttach.Rows(0)(0).ToString), "", dtAttach.Rows(0)(0).ToString)
                CType(dgEclaim.Items(l).FindControl("lblfilename"), HtmlControls.HtmlInputText).Attributes.Item("title") = IIf(IsDBNull(dtAttach.Rows(0)(0).ToString), "", dtAttach.Rows(0)(0).ToString)
                pattype = IIf(IsDBNull(CType(dgEclaim.Items(l).FindControl("hdnpattype"), HtmlControls.HtmlInputHidden).Value), "", CType(dgEclaim.Items(l).FindControl("hdnpattype"), HtmlControls.HtmlInputHidden).Value)
                ' Patient types "Vi" and "Vv" show their icons; any other value hides the image.
                If pattype = "Vi" Then
                    CType(dgEclaim.Items(l).FindControl("imgPattype"), System.Web.UI.WebControls.Image).ImageUrl = "../Img/vip.png"
                    CType(dgEclaim.Items(l).FindControl("imgPattype"), System.Web.UI.WebControls.Image).Style.Item("display") = "normal"
                ElseIf pattype = "Vv" Then
                    CType(dgEclaim.Items(l).FindControl("imgPattype"), System.Web.UI.WebControls.Image).ImageUrl = "../Img/vvip.png"
                    CType(dgEclaim.Items(l).FindControl("imgPattype"), System.Web.UI.WebControls.Image).Style.Item("display") = "normal"
                Else
                    CType(dgEclaim.Items(l).FindControl("imgPattype"), System.Web.UI.WebControls.Image).ImageUrl = ""
                    CType(dgEclaim.Items(l).FindControl("imgPattype"), System.Web.UI.WebControls.Image).Style.Item("display") = "none"

                End If
            Next
        Else
            ' With no bills, the grid is cleared, hidRefno is emptied, a warning is shown and
            ' focus returns to the TPA name.
            trDetails.Visible = False
            dgEclaim.DataSource = Nothing
            dgEclaim.DataBind()
            hidRefno.Value = ""
            RunScript("ShowError('Warning','No invoice found.. ');", True)
            Div_TPAName.Focus()
        End If

    End Sub

End Class
