Imports System.Configuration

Partial Class Insurance_EClaimHome
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Builds the e-claim grid for the chosen TPA or insurer and date range. It validates the
    ''' filters and resolves the sender, receiver and payer IDs, then loads IP, OP, receipt (OPR),
    ''' billing (BIL) and pharmacy (PBL) bills. Each bill and its lines are checked, problems go to
    ''' sb and then to a text file, and the listed bills are bound to dgEclaim. A validation failure
    ''' shows a warning and returns before any query runs; a date-parse failure inside the bill
    ''' loops returns without binding the grid.
    ''' </summary>
    Sub GetInvoiceDetailsWithRefno()
        ' Cleared first so that a path from an earlier run does not survive a run that stops early
        ' or finds no problems.
        hidErrorpath.Value = ""
        ' The five header tables hold one row per bill for IP, OP, billing, pharmacy and receipt
        ' bills. Each is set to an empty table before any query runs, so its Rows.Count stays zero
        ' until a business-layer call replaces it.
        Dim DSBildetails As DataTable
        Dim DSConcode As DataTable
        ' Only the first row of DSSenderID is ever read. Any later rows the lookup returns have no
        ' effect.
        Dim DSSenderID As DataTable
        Dim DSIpdetails As DataTable
        Dim DSOPdetails As DataTable
        Dim DSPHdetails As DataTable
        Dim DSOprdetails As DataTable
        ' One EClaimBLL instance serves every lookup in this method. That covers the ID lookups,
        ' the header and line queries, and the per-bill refund, conversion and ICD calls.
        Dim objbillcon As Cylaza.Mediware.CAS.Domain.EClaimBLL
        Dim objdto As Cylaza.Mediware.CAS.Core.EClaimGetinvoiceDto
        ' GenFunc supplies the dd/MM/yyyy parsing of the two filter dates. It also supplies the
        ' script call behind the "Invalid" and "Error in date" warnings.
        Dim GenFunc As GenFunction
        Dim recordcnt As Integer
        ' arrhdn holds the "||"-separated entries of hdn_concat. arrnetwork holds the
        ' "#"-separated fields of whichever entry is being read.
        Dim arrhdn As String()
        Dim arrnetwork As String()
        Dim pharmaflg As Boolean
        Dim multiplecode As DataSet
        Dim objinvoice As ClassInvoices
        ' connections receives the names of the appSettings keys, not their values. Only the names
        ' are searched for ClinicalUser.
        Dim connections As String()
        objbillcon = New Cylaza.Mediware.CAS.Domain.EClaimBLL
        GenFunc = New GenFunction

        ' Include mode works from a TPA. Exclude mode works from an insurer whose patient policies
        ' carry no TPA (the queries require Tp_Code Is Null). Each mode needs its own selection
        ' before anything else runs.
        If rdobtnInclude.Checked = True Then
            ' When neither radio button is checked, neither branch runs, so no TPA or insurer is
            ' demanded at this point.
            If hidTPACode.Value = "" Then
                RunScript("ShowError('Warning','Select any TPA..');", True)
                Exit Sub
            End If
        ElseIf rdobtnExclude.Checked = True Then
            If HidInsCode.Value = "" Then
                RunScript("ShowError('Warning','Select any insurance company..');", True)
                Exit Sub
            End If
        End If

        ' In include mode with networks, the TPA code is checked once more, with its own warning
        ' text.
        If rdobtnInclude.Checked = True Then
            If chkNetwork.Checked Then
                If hidTPACode.Value = "" Then
                    RunScript("ShowError('Warning','Please select TPA');", True)
                    Exit Sub
                End If
            End If
        End If

        ' Passes when any appSettings key contains the text ClinicalUser, because all keys are
        ' joined with spaces and searched as one string.
        connections = ConfigurationManager.AppSettings.AllKeys
        ' InStr is 1-based and returns 0 when the text is absent, so "> 0" means the name was
        ' found anywhere in the joined string.
        If InStr(1, Join(connections, " "), "ClinicalUser") > 0 Then
        Else
            ' Reached only when no key name contains ClinicalUser. The empty Then branch above is
            ' the path that continues.
            RunScript("ShowError('Warning','Connection to clinical database not found..');", True)
            Exit Sub
        End If
        Dim Ds3 As DataSet
        Dim Ds9 As DataSet
        Dim Ds5 As DataSet
        Dim ExcludeId As DataSet
        Dim DsTemp As DataSet
        Dim Ds1 As DataSet
        Dim DS7 As DataSet
        Dim DsFailure As DataSet
        Dim DS6 As DataSet
        Dim Ds2 As DataSet
        Dim Ds4 As DataSet
        Dim Ds8 As DataSet
        ' Errorcnt counts bills that end with at least one error letter. It is later compared with
        ' the number of grid items to decide whether generation is offered.
        Dim Errorcnt As Integer
        ' strmulti holds the Multi appSetting. Together with hdnhosMulti it decides how
        ' Patinsurance is joined to Policymaster in the IP and OP line queries.
        Dim strmulti As String
        ' DtData is the grid's data source. Each listed bill from any module adds exactly one row.
        Dim DtData As DataTable
        Dim entrycode As String
        ' Fromdate and Todate keep the raw text. Fdte and Tdte are the targets of the parse below.
        Dim Fromdate As String
        Dim Todate As String

        Fromdate = txtFrom.Value
        Todate = txtTo.Value

        ' Emptiness is checked before parsing, and Fdte and Tdte are compared only after both
        ' parse with the dd/MM/yyyy pattern. Equal dates are allowed.
        If txtFrom.Value = "" Then
            RunScript("ShowError('Warning','Enter from date');", True)
            txtFrom.Focus()
            Exit Sub
        ElseIf txtTo.Value = "" Then
            RunScript("ShowError('Warning','Enter to date');", True)
            txtTo.Focus()
            Exit Sub
        ElseIf Fromdate <> "" AndAlso Not GenFunc.ConvertToDate(Fromdate, Fdte, "dd/MM/yyyy") Then
            GenFunc.RunScript(Me, "ShowError('Warning','Invalid from date');", False)
            Exit Sub
        ElseIf Todate <> "" AndAlso Not GenFunc.ConvertToDate(Todate, Tdte, "dd/MM/yyyy") Then
            GenFunc.RunScript(Me, "ShowError('Warning','Invalid to date');", False)
            Exit Sub
        ElseIf Fdte > Tdte Then
            RunScript("ShowError('Warning','From date cannot be greater than to date');", True)
            Exit Sub
        End If

        multiplecode = New DataSet
        ' sb is declared here but created only at the start of the bill section. Nothing is
        ' appended to it before then.
        Dim sb As System.Text.StringBuilder
        ' payerstr gathers one "Payer Id Not Found For" line per hdn_concat entry without a payer
        ' ID. It is filled before sb exists and copied into sb later.
        Dim payerstr As System.Text.StringBuilder
        Dim DSClaimformno As DataTable
        ' claimReq is assigned only here, in exclude mode. When ECLAIMFORMNOREQUIRED is not empty,
        ' every IP, OP and PBL line below must carry a claim form number.
        If rdobtnExclude.Checked Then
            DSClaimformno = New DataTable
            ' GetCalimformno is asked with the insurer code. Only the first returned row's
            ' ECLAIMFORMNOREQUIRED is read.
            DSClaimformno = objbillcon.GetCalimformno(HidInsCode.Value)
            If DSClaimformno.Rows.Count > 0 Then
                ' IIf evaluates both arguments before choosing, so the column is read either way.
                ' A DBNull value assigns an empty claimReq, which turns the claim form number
                ' check off for every line.
                claimReq = IIf(IsDBNull(DSClaimformno.Rows(0)("ECLAIMFORMNOREQUIRED")), "", DSClaimformno.Rows(0)("ECLAIMFORMNOREQUIRED"))
            End If
        End If
        DSConcode = New DataTable
        ' opcConcode is later compared with OP and OPR item codes to decide when the doctor
        ' concept replaces the item description.
        DSConcode = objbillcon.GetConcode(hdnhosMulti.Value, Trim(Session("HoCode")))
        If DSConcode.Rows.Count > 0 Then
            ' A DBNull Opc_Concode becomes "". An empty opcConcode then matches only lines whose
            ' item code is also empty.
            opcConcode = IIf(IsDBNull(DSConcode.Rows(0)("Opc_Concode")), "", DSConcode.Rows(0)("Opc_Concode"))
        End If

        ' pharmaflg copies chkPharmOnly so the sender lookup receives it as a plain Boolean.
        If chkPharmOnly.Checked = True Then
            pharmaflg = True
        Else
            pharmaflg = False
        End If
        DSSenderID = New DataTable
        ' The pharmacy-only flag is passed so GethospSenderID can return the sender ID for that
        ' kind of submission.
        DSSenderID = objbillcon.GethospSenderID(pharmaflg, hdnhosMulti.Value, Trim(Session("HoCode")))
        ' Cleared before the bill loops; they replace dsData with a fresh per-bill set.
        dsData.Clear()
        If DSSenderID.Rows.Count > 0 Then
            ' A DBNull Hoc_Senderid becomes an empty senderId. That is later reported in the error
            ' file as "Sender Id not found".
            senderId = IIf(IsDBNull(DSSenderID.Rows(0)("Hoc_Senderid")), "", DSSenderID.Rows(0)("Hoc_Senderid"))
        End If

        ' Include mode takes the receiver ID from the TPA. Exclude mode takes the receiver and
        ' payer IDs from the insurer.
        If rdobtnInclude.Checked = True Then
            Dim objtparacodselection As DataTable = New DataTable
            ' GetTPReceiverID is looked up with the TPA code. The first row's Tpc_Receiverid
            ' becomes receiverId.
            objtparacodselection = objbillcon.GetTPReceiverID(hidTPACode.Value)
            If objtparacodselection.Rows.Count > 0 Then
                receiverId = IIf(IsDBNull(objtparacodselection.Rows(0)("Tpc_Receiverid")), "", objtparacodselection.Rows(0)("Tpc_Receiverid"))
            End If
        ElseIf rdobtnExclude.Checked = True Then
            Dim objHoscodselection As DataTable = New DataTable
            ' GetIncpayerID returns the insurer's receiver ID and payer ID together in one row.
            objHoscodselection = objbillcon.GetIncpayerID(HidInsCode.Value)
            If objHoscodselection.Rows.Count > 0 Then
                receiverId = IIf(IsDBNull(objHoscodselection.Rows(0)("Inc_Receiverid")), "", objHoscodselection.Rows(0)("Inc_Receiverid"))
                ' payerid is set only on this path. It is also part of the error file name written
                ' at the end of the method.
                payerid = IIf(IsDBNull(objHoscodselection.Rows(0)("Inc_Payerid")), "", objHoscodselection.Rows(0)("Inc_Payerid"))
                ' An insurer without a receiver ID uses its payer ID as receiver, so "Receiver Id
                ' not found" appears only when both are empty.
                If receiverId = "" Then
                    receiverId = payerid
                End If

            End If
        End If
        DS6 = New DataSet
        DS7 = New DataSet
        objinvoice = New ClassInvoices

        ' hdn_concat holds the selected entries separated by "||", each entry holding fields
        ' separated by "#". With three fields they are the code, the payer ID and the label used
        ' in the payer message. For example, "P1#H1#Name A||P2##Name B" gives two entries, and the
        ' second has no payer ID.
        arrhdn = Split(hdn_concat.Value, "||")
        'Network
        If chkNetwork.Checked And rdobtnExclude.Checked Then
            ' Only a non-empty hdnNscode overwrites Stextn. The replace-and-quote step below
            ' treats it as a comma-separated list of codes.
            If hdnNscode.Value <> "" Then
                Stextn = hdnNscode.Value
            End If

            If Stextn = "" Then
                RunScript("ShowError('Warning','Please select any network ');", True)
                Exit Sub
            End If
            ' If every listed entry is selected (hdn_count equals the entry count), the list is
            ' replaced by the ALL subquery below. Otherwise more than 100 selections are refused.
            SelectedCount = If(hdn_count.Value <> "", CLng(hdn_count.Value), 0)
            ' hdn_count is converted with CLng just above, outside the Try block, so non-numeric
            ' text raises an exception out of this method. Split on an empty hdn_concat still
            ' returns one empty entry, so the count compared here is at least 1.
            If SelectedCount = arrhdn.Count Then
                Stextn = "ALL"
            Else
                ' Reached only for a partial selection. A partial selection of 100 or fewer
                ' continues with the quoted list.
                If SelectedCount > 100 Then
                    RunScript("ShowError('Warning','Group selection exceeded 100..please deselect for faster execution ');", True)
                    Exit Sub
                End If
            End If

            ' Stextn cannot be empty here: the empty case already returned and the all case set
            ' ALL. The quoting or subquery step therefore always runs in this mode.
            If Stextn <> "" Then
                If Stextn <> "ALL" Then
                    ' Turns a comma list into a quoted SQL IN list, so N1,N2 becomes 'N1','N2'.
                    ' Single quotes inside values are doubled before the commas are replaced.
                    Stextn = Stextn.Replace("'", "''").Replace(",", "','")
                    Stextn = Stextn.Insert(0, "'")
                    ' cnt is the length after the opening quote was added, so the closing quote
                    ' lands at the very end of the string.
                    cnt = Stextn.Length
                    Stextn = Stextn.Insert(cnt, "'")
                Else
                    ' ALL becomes a subquery of this insurer's active policies (POC_STATUS 'Y') in
                    ' the current hospital, used inside the IN clause.
                    Stextn = "Select Po_Code From Policymaster Where In_Code='" & HidInsCode.Value.Replace("'", "''") & "' and mh_code='" & Session("HoCode") & "' and POC_STATUS='Y'"
                End If
            End If
        End If
        ' TopUpfalg "Y" keeps the OPR and BIL loops below from running.
        If ChkTop.Checked = True Then
            TopUpfalg = "Y"
        Else
            TopUpfalg = "N"
        End If
        ' mystring collects the policy codes in network mode. It becomes objdto.sSelected and the
        ' Policymaster.Po_Code IN list of the IP and OP line queries.
        Dim mystring As String
        Dim netcode As String
        ' netpayer and inspayer hold the payer ID field of the entry being read. An empty one
        ' produces a payer message.
        Dim netpayer As String
        Dim netname As String
        Dim inspayer As String
        Dim insname As String
        ' netCount first holds the entry count. It is later reused as a string length when
        ' mystring is quoted.
        Dim netCount As Integer
        ' selCount is the numeric value of hdn_count, compared with the entry count to detect a
        ' full selection.
        Dim selCount As Integer
        ' i is shared: the entry loops here and every bill loop further down reuse it as their
        ' index.
        Dim i As Integer
        ' Include mode without networks. Ttextn ends as a quoted list of insurer codes, or, when
        ' all are selected, a subquery of every insurer linked in tpadetl.
        If rdobtnInclude.Checked And Not chkNetwork.Checked Then
            ' In include mode the first check has already required a TPA code, so this block
            ' always runs when this branch is taken.
            If hidTPACode.Value <> "" Then
                ' The chosen insurer codes arrive comma-separated in hdnNscode. Ttextn keeps its
                ' value when hdnNscode is empty.
                If hdnNscode.Value <> "" Then
                    Ttextn = hdnNscode.Value
                End If

                If Ttextn = "" Then
                    RunScript("ShowError('Warning','Please select any insurance company');", True)
                    Exit Sub
                End If
                ' SelectCount uses CInt where the exclude branch used CLng. Either way, a
                ' non-numeric hdn_count throws before the Try block is reached.
                SelectCount = If(hdn_count.Value <> "", CInt(hdn_count.Value), 0)
                ' With 3 listed entries, an hdn_count of 3 turns Ttextn into ALL. An hdn_count of
                ' 2 keeps the quoted list.
                If SelectCount = arrhdn.Count Then
                    Ttextn = "ALL"
                Else
                    If SelectCount > 100 Then
                        RunScript("ShowError('Warning','Group selection exceeded 100..please deselect for faster execution ');", True)
                        Exit Sub
                    End If
                End If

                ' As in the exclude branch, Ttextn is never empty here, so it is always either
                ' quoted or replaced by the subquery.
                If Ttextn <> "" Then
                    If Ttextn <> "ALL" Then
                        ' Same quoting as for networks: I1,I2 becomes 'I1','I2', with any single
                        ' quote inside a code doubled first.
                        Ttextn = Ttextn.Replace("'", "''").Replace(",", "','")
                        Ttextn = Ttextn.Insert(0, "'")
                        cnt = Ttextn.Length
                        Ttextn = Ttextn.Insert(cnt, "'")
                    Else
                        ' The subquery carries no TPA or hospital filter of its own. The TPA
                        ' restriction comes from the separate Patinsurance.Tp_Code condition that
                        ' each include-mode query adds.
                        Ttextn = "Select Insurancemaster.In_Code From Insurancemaster,tpadetl  where tpadetl.IN_CODE=Insurancemaster.IN_CODE "
                    End If
                End If
            End If
        ElseIf rdobtnInclude.Checked And chkNetwork.Checked Then
            ' Mtextn takes hdn_Incode as a whole; the loop only gathers the first field of each
            ' entry into Stextn.
            If arrhdn.Length > 0 Then
                For i = 0 To arrhdn.Length - 1
                    arrnetwork = Split(arrhdn(i), "#")
                    ' For "P1#H1#A||P2#H2#B" this builds P1,P2. The IIf adds a comma only once
                    ' Stextn already holds text.
                    Stextn = Stextn & IIf(Stextn <> "", ",", "") & "" & arrnetwork(0) & ""
                    Mtextn = hdn_Incode.Value
                Next
            End If
            ' Only when both lists are empty does the method stop. A non-empty hdn_Incode alone is
            ' enough to continue.
            If Stextn = "" And Mtextn = "" Then
                RunScript("ShowError('Warning','Please select any network ');", True)
                Exit Sub
            End If
            ' CInt is used again, so a non-numeric hdn_count throws outside the Try block.
            SelectedCount = If(hdn_count.Value <> "", CInt(hdn_count.Value), 0)
            ' When all entries are selected, both lists switch to subqueries.
            If SelectedCount = arrhdn.Count Then
                Stextn = "ALL"
                Mtextn = "ALL"
            ElseIf SelectedCount > 100 Then
                RunScript("ShowError('Warning','Group selection exceeded 100..please deselect for faster execution ');", True)
                Exit Sub
            End If
            If Mtextn <> "" Then
                If Mtextn <> "ALL" Then
                    ' hdn_Incode's comma list is quoted the same way, so I1,I2 becomes 'I1','I2'.
                    Mtextn = Mtextn.Replace("'", "''").Replace(",", "','")
                    Mtextn = Mtextn.Insert(0, "'")
                    cnt = Mtextn.Length
                    Mtextn = Mtextn.Insert(cnt, "'")
                Else
                    ' ALL becomes the insurers marked active (INC_STATUS 'Y') for this hospital in
                    ' Insurance_multi.
                    Mtextn = "Select Insurancemaster.In_Code From Insurancemaster,Insurance_multi where Insurancemaster.in_code=Insurance_multi.In_code and Insurance_multi.mh_code='" & Session("HoCode") & "' and Insurance_multi.INC_STATUS='Y' "
                End If
            End If
            If Stextn <> "" Then
                If Stextn <> "ALL" Then
                    ' The network codes gathered by the loop are quoted the same way: P1,P2
                    ' becomes 'P1','P2'.
                    Stextn = Stextn.Replace("'", "''").Replace(",", "','")
                    Stextn = Stextn.Insert(0, "'")
                    cnt = Stextn.Length
                    Stextn = Stextn.Insert(cnt, "'")
                Else
                    ' ALL becomes every active policy of this hospital.
                    Stextn = "Select Po_Code From Policymaster where mh_code='" & Session("HoCode") & "' and POC_STATUS='Y' "
                End If
            End If
        End If

        ' payerstr is created once per call and filled only by the two entry loops that follow.
        payerstr = New System.Text.StringBuilder
        DsTemp = New DataSet
        'combining multiple network
        If chkNetwork.Checked = True Then
            If arrhdn.Length > 0 Then
                For i = 0 To arrhdn.Length - 1
                    arrnetwork = Split(arrhdn(i), "#")

                    ' A three-field entry such as "P1#H1#Name A" gives netcode P1, netpayer H1 and
                    ' netname Name A.
                    If arrnetwork.Length = 3 Then
                        netcode = arrnetwork(0)
                        netpayer = arrnetwork(1)
                        netname = arrnetwork(2)
                    Else
                        ' An entry with a different number of fields sets only entrycode and
                        ' leaves the three network fields as they were.
                        entrycode = arrnetwork(0)
                    End If

                    ' For "P2##Name B" netpayer is empty, so payerstr gains the line "Payer Id Not
                    ' Found For Name B".
                    If (netpayer = "") Then
                        payerstr.AppendLine("Payer Id Not Found For " + netname)
                    End If

                    ' Trim drops spaces around each code, so " P1 " and "P2" give the list P1,P2.
                    mystring = mystring & IIf(mystring <> "", ",", "") & "" & Trim(netcode) & ""
                Next
            End If
            ' netCount starts as the number of entries and is compared with selCount below.
            netCount = arrhdn.Count
            If arrhdn.Count = 0 Then
                RunScript("ShowError('Warning','No network data found.. ');", True)
                Exit Sub
            Else
                If netCount = 0 Then
                    RunScript("ShowError('Warning','Select any network.. ');", True)
                    Exit Sub
                End If
            End If
            ' When hdn_count equals the entry count, all policies are taken through a subquery
            ' instead of the list.
            selCount = If(hdn_count.Value <> "", CInt(hdn_count.Value), 0)
            ' Equal counts replace the list with a subquery over every policy. The line queries
            ' still tie the policies to the insurer in exclude mode, or to the TPA's patient rows
            ' in include mode.
            If netCount = selCount Then
                mystring = "Select Po_Code From Policymaster"
            Else
                ' P1,P2 becomes 'P1','P2': quotes inside codes are doubled, then each comma
                ' becomes quote-comma-quote.
                mystring = mystring.Replace("'", "''").Replace(",", "','")
                mystring = mystring.Insert(0, "'")
                ' netCount now holds the string length and serves only to place the closing quote.
                netCount = mystring.Length
                mystring = mystring.Insert(netCount, "'")
            End If
        End If

        'combining multiple inscode to insurancemaster
        If chkNetwork.Checked = False And rdobtnInclude.Checked Then
            If arrhdn.Length > 0 Then
                For i = 0 To arrhdn.Length - 1
                    arrnetwork = Split(arrhdn(i), "#")
                    ' As with networks, "I1#H1#Ins A" gives entrycode I1, inspayer H1 and insname
                    ' Ins A.
                    If arrnetwork.Length = 3 Then
                        entrycode = arrnetwork(0)
                        inspayer = arrnetwork(1)
                        insname = arrnetwork(2)
                    Else
                        entrycode = arrnetwork(0)
                    End If

                    ' An empty payer field adds "Payer Id Not Found For" followed by insname to
                    ' payerstr.
                    If (inspayer = "") Then
                        payerstr.AppendLine("Payer Id Not Found For " + insname)
                    End If
                Next
            End If
        End If

        DsFailure = New DataSet
        Ds1 = New DataSet
        Ds2 = New DataSet
        Ds3 = New DataSet
        Ds4 = New DataSet
        Ds5 = New DataSet
        Ds8 = New DataSet
        Ds9 = New DataSet
        DSIpdetails = New DataTable
        DSOPdetails = New DataTable
        DSBildetails = New DataTable
        DSOprdetails = New DataTable
        DSPHdetails = New DataTable
        ' ExcludeId is cleared and then replaced for each ICD code checked in the bill loops.
        ExcludeId = New DataSet
        ' Errorcnt is local, so every run starts counting error bills from zero.
        Errorcnt = 0
        ' objdto carries the same filters to the business-layer queries that return the bill
        ' headers.
        objdto = New Cylaza.Mediware.CAS.Core.EClaimGetinvoiceDto

        ' The flags below copy the page's checkboxes and radio buttons one for one into objdto for
        ' the header queries.
        If ChkTop.Checked = True Then
            objdto.ChkTop = True
        Else
            objdto.ChkTop = False
        End If

        If chkIncPendBills.Checked = True Then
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

        ' objdto.subrefno takes the raw text. The SQL assembled in this method uses a digits-only
        ' copy instead.
        objdto.subrefno = txtSubRefNo.Value

        ' Ttextn reaches the header queries as either the quoted insurer list or the insurer
        ' subquery.
        objdto.Ttextn = Ttextn

        ' Outside network mode mystring has never been assigned, so Nothing is what sSelected
        ' receives.
        objdto.sSelected = mystring

        ' Both the TPA and the insurer codes are passed whatever mode is selected. The mode flags
        ' tell the queries which one applies.
        objdto.TPAval = hidTPACode.Value

        objdto.Insval = HidInsCode.Value

        ' Fdte and Tdte are the dates parsed during validation. The same values bound the SQL date
        ' windows below.
        objdto.Fdate = Fdte
        objdto.Tdate = Tdte
        objdto.SplitVal = hidSplit.Value

        ' Trim removes spaces around the session hospital code before it reaches the header
        ' queries.
        objdto.MHCode = Trim(Session("HoCode"))
        ' hdnhosMulti "Y" makes the line queries restrict bills to MHCode and enables the TP_Code
        ' policy join.
        objdto.Hospmulti = hdnhosMulti.Value
        ' A missing Multi setting counts as "N". Only "Y" together with hdnhosMulti "Y" switches
        ' the policy join to TP_Code and restricts policies to this hospital.
        strmulti = ConfigurationManager.AppSettings("Multi")
        If IsNothing(strmulti) Then strmulti = "N"

        ' Only digits are kept, so the sub reference number goes into the queries as a bare
        ' number; for example "SR-0042" gives 0042, and a number without digits gives 0.
        Dim subrefno As String = New String(txtSubRefNo.Value.Trim().Where(AddressOf Char.IsDigit).ToArray())
        If subrefno = "" Then subrefno = "0"
        ' With hidSplit "N", every ticked module and the pharmacy bills are loaded regardless of
        ' chkPharmOnly. With "Y", the non-pharmacy modules load only when pharmacy-only is off,
        ' and pharmacy bills (below) only when it is on.
        If chkPharmOnly.Checked = False Or hidSplit.Value = "N" Then
            If chkIP.Checked = True Then
                ' The IP headers come from GetInvoiceIPdetails. The query built below selects IP
                ' bill serials, and GetInvoiceDetails turns them into DS7. That is then filtered
                ' per bill by Dmc_Slno to supply the activity lines.
                DSIpdetails = objbillcon.GetInvoiceIPdetails(objdto)
                ' One log line is written before the IP line query is assembled, and a second once
                ' GetInvoiceDetails returns.
                SaveTextToFile("IP Bills Query Exection start. Method: GetInvoiceIPdetails", "", "")

                'Query Modified For TopUp
                ssql = "Select 'O' Type" &
                    ",Ipadmiss.Ip_No,Disbillmast.Dmc_Slno Slno,Dm_No BillNo,Disbillmast.Dmc_Cacr BillMode" &
                    ",Nvl(Dmn_Netamt,0) Net, Nvl(Dmn_Ptpayable,0) Ptpay,Nvl(Dmn_Credit,0) Credit" &
                    ",Disbillmast.Pt_No,Ipadmiss.Ipd_Date StartDate,Ipadmiss.Ipd_Disc EndDate" &
                    ", Decode(Nvl(Patinsurance.Inc_Memberid,'N'),'N',Patinsurance.Ins_Policyno" &
                    ",Patinsurance.Inc_Memberid) Inc_Memberid, Patient.Ptc_Civilcardno,Disbillmast.Dmd_Date BillDate,Initcap(Patient.Ptc_Ptname) Ptname,Patinsurance.Ins_Slno" &
                    " From Disbillmast,Ipadmiss,Patinsurance,Patient,Policymaster" &
                    " Where" &
                    " Disbillmast.Ip_No = Ipadmiss.Ip_No" &
                    " And Disbillmast.Pt_No = Patient.Pt_No(+)" &
                    " And Patinsurance.Po_Code = Policymaster.Po_Code "
                ' In a multi-hospital setup only bills of the current hospital are taken.
                If hdnhosMulti.Value = "Y" Then
                    ' objdto.MHCode holds the trimmed session hospital code set above.
                    ssql = ssql + "And Disbillmast.MH_Code='" + objdto.MHCode + "'"

                End If
                ' Top-up bills join the insurance row named in dmc_copayded_insslno; other bills
                ' join the admission's Ins_Slno.
                If ChkTop.Checked = True Then
                    ssql += "And Disbillmast.dmc_copayded_insslno = Patinsurance.Ins_Slno "
                Else
                    ssql += "And Ipadmiss.Ins_Slno = Patinsurance.Ins_Slno "
                End If
                ' Only bills in mode R that are not cancelled.
                ssql += "And Disbillmast.Dmc_Cacr In ('R') And Nvl(Disbillmast.Dmc_Cancel,'N') = 'N' "
                ' With a sub reference number, bills already marked S under that number are listed
                ' again. With chkIncPendBills, unclaimed bills are also added through the Or
                ' inside the same parentheses. Without a number, only unclaimed bills are listed,
                ' where a null claim flag counts as N; in top-up mode "unclaimed" means
                ' DMC_TOPUPCLAIM = 'N'.
                If Not txtSubRefNo.Value.Trim() = "" Then
                    ' Ins_Module 'IP' keeps claim-status rows of other modules out.
                    ' Nvl(Dmc_Claim,'T') means a null claim flag never equals S, so such a bill
                    ' cannot enter through this test.
                    ssql = ssql + "And ((Disbillmast.Dmc_Slno In (Select Ins_Mainslno From Ins_Claimstatus Where Ins_Subno = " & subrefno & " And Ins_Module = 'IP') And Nvl(Disbillmast.Dmc_Claim,'T') = 'S') "
                    If chkIncPendBills.Checked = True Then
                        If ChkTop.Checked = True Then
                            ssql = ssql + "Or Disbillmast.DMC_TOPUPCLAIM = 'N' "
                        Else
                            ssql = ssql + "Or Nvl(Disbillmast.Dmc_Claim,'N') = 'N' "
                        End If
                    End If
                    ' Closes the outer of the two parentheses opened above. The inner one closed
                    ' after the 'S' test, so the optional Or applies to the whole claimed-bill
                    ' condition.
                    ssql = ssql + ") "
                Else
                    If ChkTop.Checked = True Then
                        ' Unlike the normal branch, DMC_TOPUPCLAIM has no Nvl. In SQL a null flag
                        ' does not equal 'N', so such bills are not taken in top-up mode.
                        ssql = ssql + "And Disbillmast.DMC_TOPUPCLAIM = 'N' "
                    Else
                        ssql = ssql + "And Nvl(Disbillmast.Dmc_Claim,'N') = 'N' "
                    End If
                End If
                ' Include mode takes patient insurance rows of the selected TPA. Without networks
                ' they are restricted to the Ttextn insurers, with networks to the policies in
                ' mystring.
                If rdobtnInclude.Checked = True And chkNetwork.Checked = False Then
                    If strmulti = "Y" And hdnhosMulti.Value = "Y" Then
                        ssql = ssql + "And Patinsurance.TP_Code = Policymaster.TP_Code AND POLICYMASTER.MH_CODE    = '" + Trim(Session("HoCode")) + "' "
                    Else
                        ssql = ssql + "And Patinsurance.In_Code = Policymaster.In_Code "
                    End If
                    ' The TPA code sits in a one-value IN list, with its single quotes doubled.
                    ssql = ssql + "And Patinsurance.Tp_Code In ('" + hidTPACode.Value.Replace("'", "''") + "') "
                    ' Ttextn is inserted exactly as prepared: either 'I1','I2' style text or the
                    ' tpadetl subquery.
                    ssql = ssql + "And Patinsurance.In_Code In (" + Ttextn + ") "
                ElseIf rdobtnInclude.Checked = True And chkNetwork.Checked = True Then
                    If strmulti = "Y" And hdnhosMulti.Value = "Y" Then
                        ssql = ssql + "And Patinsurance.TP_Code = Policymaster.TP_Code AND POLICYMASTER.MH_CODE    = '" + Trim(Session("HoCode")) + "' "
                    Else
                        ssql = ssql + "And Patinsurance.In_Code = Policymaster.In_Code "
                    End If
                    ssql = ssql + "And Patinsurance.Tp_Code In ('" + hidTPACode.Value.Replace("'", "''") + "') "
                    ' mystring is either the quoted policy list or the Policymaster subquery
                    ' prepared in the network block.
                    ssql = ssql + "And Policymaster.Po_Code In (" + mystring + ") "
                End If

                'Excluding
                If rdobtnExclude.Checked = True And chkNetwork.Checked = False Then
                    ' Exclude mode adds the hospital restriction on Policymaster without changing
                    ' the In_Code join that follows.
                    If strmulti = "Y" And hdnhosMulti.Value = "Y" Then
                        ssql = ssql + "AND POLICYMASTER.MH_CODE    = '" + Trim(Session("HoCode")) + "'"
                    End If
                    ssql = ssql + "And Patinsurance.Tp_Code Is Null And Patinsurance.In_Code = Policymaster.In_Code And Patinsurance.In_Code In ('" + HidInsCode.Value.Replace("'", "''") + "') "
                ElseIf rdobtnExclude.Checked = True And chkNetwork.Checked = True Then
                    If strmulti = "Y" And hdnhosMulti.Value = "Y" Then
                        ssql = ssql + "AND POLICYMASTER.MH_CODE    = '" + Trim(Session("HoCode")) + "'"
                    End If
                    ssql = ssql + "And Patinsurance.Tp_Code Is Null "
                    ' With networks, the insurer is checked on Policymaster and the policy list
                    ' narrows the result further.
                    ssql = ssql + "And Policymaster.In_Code = '" + HidInsCode.Value.Replace("'", "''") + "' And Patinsurance.In_Code = Policymaster.In_Code And Policymaster.Po_Code In (" + mystring + ") "
                End If
                ' Covers whole days: from 00:00:00 of the from-date to 23:59:59 of the to-date.
                ssql = ssql + "And Disbillmast.Dmd_Date >= To_Date('" & Format(Fdte, "dd/MM/yyyy") & " 00:00:00','dd/MM/yyyy hh24:mi:ss') And Disbillmast.Dmd_Date <= To_Date('" & Format(Tdte, "dd/MM/yyyy") & " 23:59:59','dd/MM/yyyy hh24:mi:ss') "
                ' Only bills with a positive credit (the copay-deducted credit in top-up mode)
                ' that are audited (DMC_AUDIT 'Y').
                If ChkTop.Checked = True Then
                    ssql += " And Nvl(DMN_COPAYDED_CREDIT, 0) > 0"
                Else
                    ssql += " And Nvl(Dmn_Credit, 0) > 0 "
                End If
                ssql += " AND NVL(DISBILLMAST.DMC_AUDIT,'N')='Y' "
                ' The outer select keeps only the Slno column of the matching bills.
                ssql = "Select Slno from (" + ssql + ")"

                ' DS7 must contain a table at index 0 with a Dmc_Slno column, because the per-bill
                ' DataView filters DS7.Tables(0) on that column.
                DS7 = objbillcon.GetInvoiceDetails("IP", ssql, "", "", "")
                SaveTextToFile("IP Bills Query Exection . Method: GetInvoiceDetails", "", "")
            End If
            ' OP bills follow the same two-query pattern as IP: headers come from objdto and lines
            ' from the SQL assembled here.
            If chkOPC.Checked = True Then

                Dim dds As String
                Dim dps As String

                ' dds and dps start empty on every call, so no fragment from an earlier search
                ' remains.
                dds = ""
                dps = ""

                ' dds holds the select and joins and dps the filters. Together they mirror the IP
                ' query with Opbillmast columns and are concatenated only for the
                ' GetInvoiceDetails call.
                dds = "Select Opbillmast.Opc_Slno  From Opbillmast,Patient,Patinsurance,Policymaster "
                If ChkTop.Checked = True Then
                    ' Top-up OP bills join the insurance row in opc_copayded_insslno. Other bills
                    ' join the bill's own Ins_Slno.
                    dds += "Where  Opbillmast.opc_copayded_insslno = Patinsurance.Ins_Slno "
                Else
                    dds += "Where  Opbillmast.Ins_Slno = Patinsurance.Ins_Slno "
                End If
                ' Only mode R OP bills that are not cancelled are kept. Patient is outer-joined
                ' with (+), as in the IP query.
                dds += "And Patinsurance.Po_Code = Policymaster.Po_Code And Opbillmast.Pt_No = Patient.Pt_No(+) And Opc_Cacr In ('R') And Nvl(Opbillmast.Opn_Cancel,'N') = 'N' "
                If Not txtSubRefNo.Value.Trim() = "" Then
                    ' This is the same claimed-bill test as for IP, with Ins_Module 'OP' and
                    ' Opc_Claim. Nvl to 'T' keeps a null flag from counting as S.
                    dps = dps + "And ((Opbillmast.Opc_Slno In (Select Ins_Mainslno From Ins_Claimstatus Where Ins_Subno = " & subrefno & " And Ins_Module = 'OP') And Nvl(Opbillmast.Opc_Claim,'T') = 'S') "
                    If chkIncPendBills.Checked = True Then
                        If ChkTop.Checked = True Then
                            dps = dps + "Or Opbillmast.OPC_TOPUPCLAIM  = 'N' "
                        Else
                            dps = dps + "Or Nvl(Opbillmast.Opc_Claim,'N') = 'N' "
                        End If
                    End If
                    ' Closes the outer parenthesis, so the pending-bill Or joins the claimed-bill
                    ' condition as one group.
                    dps = dps + ") "
                Else
                    If ChkTop.Checked = True Then
                        ' As for IP, OPC_TOPUPCLAIM has no Nvl, so bills with a null flag are not
                        ' taken in top-up mode.
                        dps = dps + "And Opbillmast.OPC_TOPUPCLAIM = 'N' "
                    Else
                        dps = dps + "And Nvl(Opbillmast.Opc_Claim,'N') = 'N' "
                    End If
                End If
                ' The four mode branches add the same Patinsurance and Policymaster conditions as
                ' the IP query.
                If rdobtnInclude.Checked = True And chkNetwork.Checked = False Then
                    If strmulti = "Y" And hdnhosMulti.Value = "Y" Then
                        dps = dps + "And Patinsurance.TP_Code = Policymaster.TP_Code AND POLICYMASTER.MH_CODE    = '" + Trim(Session("HoCode")) + "' "
                    Else
                        dps = dps + "And Patinsurance.In_Code = Policymaster.In_Code "
                    End If
                    dps = dps + "And Patinsurance.Tp_Code In ('" + hidTPACode.Value.Replace("'", "''") + "') "
                    dps = dps + "And Patinsurance.In_Code In (" + Ttextn + ") "
                ElseIf rdobtnInclude.Checked = True And chkNetwork.Checked = True Then
                    If strmulti = "Y" And hdnhosMulti.Value = "Y" Then
                        dps = dps + "And Patinsurance.TP_Code = Policymaster.TP_Code AND POLICYMASTER.MH_CODE    = '" + Trim(Session("HoCode")) + "' "
                    Else
                        dps = dps + "And Patinsurance.In_Code = Policymaster.In_Code "
                    End If
                    dps = dps + "And Patinsurance.Tp_Code In ('" + hidTPACode.Value.Replace("'", "''") + "') "
                    dps = dps + "And Policymaster.Po_Code In (" + mystring + ") "
                End If
                If rdobtnExclude.Checked = True And chkNetwork.Checked = False Then
                    If strmulti = "Y" And hdnhosMulti.Value = "Y" Then
                        dps = dps + "AND POLICYMASTER.MH_CODE    = '" + Trim(Session("HoCode")) + "'"
                    End If
                    dps = dps + "And Patinsurance.Tp_Code Is Null And Patinsurance.In_Code = Policymaster.In_Code And Patinsurance.In_Code In ('" + HidInsCode.Value.Replace("'", "''") + "') "
                ElseIf rdobtnExclude.Checked = True And chkNetwork.Checked = True Then
                    If strmulti = "Y" And hdnhosMulti.Value = "Y" Then
                        dps = dps + "AND POLICYMASTER.MH_CODE    = '" + Trim(Session("HoCode")) + "'"
                    End If
                    dps = dps + "And Patinsurance.Tp_Code Is Null "
                    dps = dps + "And Policymaster.In_Code = '" + HidInsCode.Value.Replace("'", "''") + "' And Patinsurance.In_Code = Policymaster.In_Code And Policymaster.Po_Code In (" + mystring + ") "
                End If
                ' Opd_Date is bounded by the same whole-day range that bounds Dmd_Date for IP
                ' bills.
                dps = dps + "And Opd_Date >= To_Date('" & Format(Fdte, "dd/MM/yyyy") & " 00:00:00','dd/MM/yyyy hh24:mi:ss') And Opd_Date <= To_Date('" & Format(Tdte, "dd/MM/yyyy") & " 23:59:59','dd/MM/yyyy hh24:mi:ss') "
                If ChkTop.Checked = True Then
                    ' Top-up mode filters on OPN_COPAYDED_CREDIT, other modes on Opn_Credit.
                    ' Either must be positive.
                    dps = dps + "And Nvl( OPN_COPAYDED_CREDIT,0) > 0 "
                Else
                    dps = dps + "And Nvl(Opn_Credit,0) > 0 "
                End If
                ' Only OP bills with OPC_AUDIT 'Y' are kept, matching the audit filter on IP
                ' bills.
                dps = dps + "AND NVL(OPBILLMAST.OPC_AUDIT,'N')= 'Y' "

                ' The header query takes only objdto, so the SQL in dds and dps shapes the lines
                ' and not the bill list.
                DSOPdetails = objbillcon.GetInvoiceOPbilldetails(objdto)
                SaveTextToFile("OP Bills Query Exection . Method: GetInvoiceOPbillDetails", "", "")
                ' dds ends with a space and dps starts with And, so plain concatenation forms one
                ' WHERE clause. DS6 must expose Opc_Slno for the per-bill filter in the OP loop.
                DS6 = objbillcon.GetInvoiceDetails("OP", dds + dps, "", "", "")
                SaveTextToFile("OP Bills Query Exection . Method: GetInvoiceDetails", "", "")
            End If
            ' BIL and OPR bills are never loaded in top-up mode.
            If chkBilling.Checked = True And ChkTop.Checked = False Then

                ' Only billing headers are loaded here. Billing lines are fetched per bill inside
                ' the loop.
                DSBildetails = objbillcon.GetInvoiceBILdetails(objdto)
                SaveTextToFile("BIL Bills Query Exection . Method: GetInvoiceBILDetails", "", "")
            End If
            If chkOPR.Checked = True And ChkTop.Checked = False Then
                ' Likewise, only receipt headers are loaded here, and each receipt's lines are
                ' fetched inside its loop.
                DSOprdetails = objbillcon.GetInvoiceOPRdetails(objdto)
                SaveTextToFile("OPR Bills Query Exection . Method: GetInvoiceOPRDetails", "", "")

            End If
        End If

        If chkPharmOnly.Checked = True Or hidSplit.Value = "N" Then
            ' Pharmacy headers are loaded whenever this block runs, even with chkPharmacy off.
            ' Whether they are listed is decided in the pharmacy loop section.
            DSPHdetails = objbillcon.GetInvoicePBLdetails(objdto)
            SaveTextToFile("PBL Bills Query Exection . Method: GetInvoicePBLDetails", "", "")
        End If

        DtData = New DataTable

        ' The column order must match the value order in every DtData.Rows.Add call below. There
        ' are 26 columns, so ColCount stores 25, the index of the last one.
        DtData.Columns.Add("Moduleslno")
        DtData.Columns.Add("Slno")
        DtData.Columns.Add("Module")
        DtData.Columns.Add("Billno")
        DtData.Columns.Add("Billdate")
        DtData.Columns.Add("PatientNo")
        DtData.Columns.Add("Patientname")
        DtData.Columns.Add("Gross")
        DtData.Columns.Add("Patientpay")
        DtData.Columns.Add("Credit")
        DtData.Columns.Add("DetailPtpay")
        DtData.Columns.Add("DetailCredit")
        DtData.Columns.Add("Status")
        DtData.Columns.Add("Error")
        DtData.Columns.Add("UniqueId")
        DtData.Columns.Add("Ins_Slno")
        DtData.Columns.Add("Refund")
        DtData.Columns.Add("Type")
        DtData.Columns.Add("Ip/Vsc_Slno")
        DtData.Columns.Add("Excludeicd")
        DtData.Columns.Add("HRemarks")
        DtData.Columns.Add("ptype")
        DtData.Columns.Add("Admitdate")
        DtData.Columns.Add("Visitno")
        DtData.Columns.Add("Visitdate")
        DtData.Columns.Add("DoCode")
        ViewState("ColCount") = DtData.Columns.Count - 1

        ' sb collects every message for the error file. recordcnt numbers the lines within a bill
        ' in those messages.
        sb = New System.Text.StringBuilder
        ' recordcnt is also reset at the start of every bill, so each bill's activity numbers
        ' start at 1.
        recordcnt = 1

        ' Exceptions from the ID checks, the bill loops and the error file write are caught below.
        ' The queries above this point run outside the Try.
        Try

            ' A missing sender or receiver ID is reported in the file but does not mark any bill
            ' in error.
            If senderId = "" Then
                sb.AppendLine("Sender Id not found")
            Else
                ' An empty senderId leaves hidSender as it was. Only a found ID is written.
                hidSender.Value = senderId
            End If

            If receiverId = "" Then
                sb.AppendLine("Receiver Id not found")
            Else
                hidReceiver.Value = receiverId
            End If

            ' In network mode, any entry without a payer ID leaves hidPayer empty; otherwise the
            ' receiver ID serves as payer. In exclude mode without networks, the insurer's payer
            ' ID is used.
            If chkNetwork.Checked = True Then
                ' A non-empty payerstr means at least one network entry lacked a payer ID.
                If payerstr.Length > 0 Then
                    sb.AppendLine(payerstr.ToString)
                    hidPayer.Value = ""
                Else
                    ' When every entry has a payer ID, hidPayer takes receiverId rather than any
                    ' entry's own payer ID.
                    hidPayer.Value = receiverId
                End If
            ElseIf chkNetwork.Checked = False And rdobtnExclude.Checked = True Then
                ' Include mode without networks matches neither branch, so this block sets no
                ' hidPayer value.
                If payerid = "" Then
                    sb.AppendLine("Payer Id not found")
                Else
                    hidPayer.Value = payerid
                End If
            End If
            Dim Slnmodule As String
            Dim bncnt As Integer
            Dim MemId As String
            Dim PrimaryCheck As Boolean
            Dim Ptname As String
            Dim msh_code As String
            ' credit, ptpay and net start as the header amounts. Refunds, conversion and the
            ' rounding rule change them before the row is added.
            Dim credit, ptpay, net As Double
            ' IP conversions fill the DocIPSub values and every other module fills the DocOpSub
            ' values. The DocOldSub values hold the Org amounts the bill must match.
            Dim DocIPSubCredit, DocIPSubNet, DocIPSubPtpay, DocOldSubcredit, DocOldSubnet, DocOldSubptpay, DocOpSubCredit, DocOpSubNet, DocOpSubPtpay As Double
            ' Refund becomes Y when the bill's first refund row has any positive amount.
            Dim Refund As String
            Dim Authid As String
            Dim VAlexcludeicd As String
            Dim bnid As String
            ' bnerror accumulates the current bill's error letters in the order they are found,
            ' for example ACF.
            Dim bnerror As String
            Dim ErrSplit As String
            Dim ModuleSplitError As String
            Dim rmsrk As String
            ' oldgrs, oldpat and oldcrd hold the refund amounts. newgrs and newpat are the rounded
            ' line total and the rounded bill credit compared on the last line.
            Dim oldgrs As Double, oldpat As Double, oldcrd As Double, newpat As Double
            Dim ptype As String
            ' newgrs, totcrd and totptshare carry across lines within one bill and are zeroed only
            ' after that bill's row is added.
            Dim newgrs As Double
            Dim totcrd As Double
            Dim totptshare As Double
            Dim admitdate As String
            Dim visitno As String
            Dim visitdate As String
            Dim CCardno As String
            Dim Insslno As String
            Dim sc_code As String
            Dim doctorid As String
            Dim Ipstdate As String
            Dim Ipenddate As String
            ' The brackets let Type be used as a variable name although it is a Visual Basic
            ' keyword.
            Dim [Type] As String
            Dim ip_no As String
            Dim Pt As String
            Dim billno As String
            Dim billmode As String
            ' ipstdt and ipenddt are the parsed stay or visit window of the current bill. Each
            ' module parses its line dates into its own variable declared below.
            Dim ipstdt As Date
            Dim ipenddt As Date
            Dim docdtip As Date
            Dim docdtopnop As Date
            Dim docdtopnp As Date
            Dim docdtbil As Date
            Dim docdtPbl As Date
            Dim recrefunddetails As DataTable
            Dim recconversiondetails As DataTable
            Dim recicdcode As DataTable
            Dim recicddiagnosis As DataTable
            Dim DtMultiCredit As DataTable
            Dim recBilInvoice As DataTable
            Dim dgf As DataTable
            Dim dsdt As DataView
            Dim icdcode As String
            Dim ValICDMOH As String
            ' primaryicdcode is 1 for a principal ICD row and 0 for a null Primary.
            Dim primaryicdcode As Integer
            Dim eclmtype As Integer
            ' exlcdicd totals the exclusion counts returned for the bill's ICD codes.
            Dim exlcdicd As Integer
            Dim i1 As Integer
            Dim i2 As Integer
            Dim rl As Integer
            Dim valIPOP As String
            Dim Dosslno As String
            Dim Invdate As String
            Dim Dositem As String
            Dim Dositemcode As String
            Dim Doc_Moh As String
            Dim ServCode As String
            Dim ServDesc As String
            Dim DocName As String
            Dim ClaimNo As String
            Dim Dquantitty As Integer
            Dim DLoosee As Integer
            Dim Dnet As Double
            Dim Dptshare As Double
            Dim Dosslno1 As String
            Dim Invdate1 As String
            Dim Dositem1 As String
            Dim Dositemcode1 As String
            Dim Doc_Moh1 As String
            Dim DocName1 As String
            Dim ServDesc1 As String
            Dim Dquantitty1 As Integer
            ' bncnt starts at 0, so the first row added gets Slno 1.
            bncnt = 0
            PrimaryCheck = False
            admitdate = ""
            visitno = ""
            visitdate = ""
            ModuleSplitError = ""
            ' The condition is the same one that guarded the header queries, so the modules
            ' considered here are those whose headers could have been loaded.
            If chkPharmOnly.Checked = False Or hidSplit.Value = "N" Then
                If chkIP.Checked = True Then
                    ' An empty DSIpdetails makes this loop run zero times.
                    For i = 0 To DSIpdetails.Rows.Count - 1
                        ' Per-bill state is reset here. totcrd, totptshare, newgrs and newpat are
                        ' reset only after a row is added.
                        recordcnt = 1
                        PrimaryCheck = False
                        bnerror = ""
                        ErrSplit = ""
                        Refund = ""
                        VAlexcludeicd = ""
                        Slnmodule = IIf(IsDBNull(DSIpdetails.Rows(i)("Slno")), "", DSIpdetails.Rows(i)("Slno"))
                        billno = IIf(IsDBNull(DSIpdetails.Rows(i)("BillNo")), "", DSIpdetails.Rows(i)("BillNo"))
                        billmode = IIf(IsDBNull(DSIpdetails.Rows(i)("BillMode")), "", DSIpdetails.Rows(i)("BillMode"))
                        ip_no = IIf(IsDBNull(DSIpdetails.Rows(i)("Ip_No")), "", DSIpdetails.Rows(i)("Ip_No"))
                        Pt = IIf(IsDBNull(DSIpdetails.Rows(i)("Pt_No")), "", DSIpdetails.Rows(i)("Pt_No"))
                        ' ptype, like Hremarks and admitdate below, is copied unchanged into the
                        ' grid row.
                        ptype = IIf(IsDBNull(DSIpdetails.Rows(i)("ptype")), "", DSIpdetails.Rows(i)("ptype"))
                        ' MemId is blank-checked after Trim, so a member ID of spaces only counts
                        ' as missing and raises error A.
                        MemId = IIf(IsDBNull(DSIpdetails.Rows(i)("Inc_Memberid")), "", DSIpdetails.Rows(i)("Inc_Memberid"))
                        CCardno = IIf(IsDBNull(DSIpdetails.Rows(i)("Ptc_Civilcardno")), "", DSIpdetails.Rows(i)("Ptc_Civilcardno"))
                        ' Only IP rows carry an admit date. Their visit number and visit date stay
                        ' empty.
                        admitdate = IIf(IsDBNull(DSIpdetails.Rows(i)("admitdate")), "", DSIpdetails.Rows(i)("admitdate"))
                        visitno = "" : visitdate = ""
                        If Not IsDBNull(DSIpdetails.Rows(i)("StartDate")) Then
                            ' hh with tt gives a 12-hour time with an AM/PM designator. This
                            ' matches the pattern used to parse the text back further down.
                            Ipstdate = Format(DSIpdetails.Rows(i)("StartDate"), "dd/MM/yyyy hh:mm:ss tt")
                        Else
                            Ipstdate = ""
                        End If
                        If Not IsDBNull(DSIpdetails.Rows(i)("EndDate")) Then
                            Ipenddate = Format(DSIpdetails.Rows(i)("EndDate"), "dd/MM/yyyy hh:mm:ss tt")
                        Else
                            Ipenddate = ""
                        End If
                        ' A null amount counts as 0. A bill without credit is therefore dropped at
                        ' the credit check below.
                        net = IIf(IsDBNull(DSIpdetails.Rows(i)("Net")), 0, DSIpdetails.Rows(i)("Net"))
                        credit = IIf(IsDBNull(DSIpdetails.Rows(i)("Credit")), 0, DSIpdetails.Rows(i)("Credit"))
                        ptpay = IIf(IsDBNull(DSIpdetails.Rows(i)("PtPay")), 0, DSIpdetails.Rows(i)("PtPay"))

                        ' Slno must have at least four characters, otherwise Substring throws and
                        ' the Catch below shows a warning. The first four characters go into bnid:
                        ' module IPC, mode R, Slno ABCD0012 and bill 345 give IPC-R-ABCD-345.
                        msh_code = Slnmodule.Substring(0, 4)
                        Ptname = IIf(IsDBNull(DSIpdetails.Rows(i)("Ptname")), "", DSIpdetails.Rows(i)("Ptname"))
                        Insslno = IIf(IsDBNull(DSIpdetails.Rows(i)("Ins_Slno")), "", DSIpdetails.Rows(i)("Ins_Slno"))
                        [Type] = IIf(IsDBNull(DSIpdetails.Rows(i)("Type")), "", DSIpdetails.Rows(i)("Type"))
                        sc_code = IIf(IsDBNull(DSIpdetails.Rows(i)("SC_code")), "", DSIpdetails.Rows(i)("SC_code"))
                        rmsrk = IIf(IsDBNull(DSIpdetails.Rows(i)("Hremarks")), "", DSIpdetails.Rows(i)("Hremarks"))
                        bnid = "IPC" + "-" + billmode + "-" + msh_code + "-" + billno
                        ' Letters collected in bnerror: A member ID missing, B patient ID missing,
                        ' C gross below credit plus patient share, D no ICD rows, E more than one
                        ' principal diagnosis, F line without item description, G line without
                        ' clinician or claim form number. Any letter sets Status to N and counts
                        ' the bill once in Errorcnt.
                        If Trim(MemId) = "" Then
                            sb.AppendLine("MemberID not found for " & bnid)
                            ' Assigning instead of appending gives the same result, because
                            ' bnerror was cleared at the top of this iteration.
                            bnerror = "A"
                        End If
                        If Trim(Pt) = "" Then
                            sb.AppendLine("PatientID not found for " & bnid)
                            bnerror = bnerror & "B"
                        End If

                        'Refund
                        recrefunddetails = New DataTable
                        ' Refunded amounts are subtracted before any check. For example, net 1000,
                        ' credit 800 and ptpay 200 with a refund of 100, 80 and 20 leave 900, 720
                        ' and 180, and Refund becomes Y. Only the first refund row is read.
                        recrefunddetails = objbillcon.GetIPrefundmastdetails(Slnmodule, hdnhosMulti.Value, Trim(Session("HoCode")))
                        ' The refund amounts are zeroed first, so a bill without a refund row
                        ' subtracts nothing.
                        oldgrs = 0 : oldpat = 0 : oldcrd = 0
                        If recrefunddetails.Rows.Count > 0 Then
                            oldgrs = IIf(IsDBNull(recrefunddetails.Rows(0)("Net")), 0, recrefunddetails.Rows(0)("Net"))
                            oldpat = IIf(IsDBNull(recrefunddetails.Rows(0)("Ptpay")), 0, recrefunddetails.Rows(0)("Ptpay"))
                            oldcrd = IIf(IsDBNull(recrefunddetails.Rows(0)("Credit")), 0, recrefunddetails.Rows(0)("Credit"))
                        End If

                        net = net - oldgrs
                        credit = credit - oldcrd
                        ptpay = ptpay - oldpat

                        ' A refund row whose three amounts are all zero leaves Refund empty.
                        If (oldgrs + oldcrd + oldpat) > 0 Then
                            Refund = "Y"
                        End If

                        ' A bill whose remaining credit is zero or negative (for example, fully
                        ' refunded) gets no grid row and is not counted in Errorcnt. Any MemberID
                        ' or PatientID messages already appended for it stay in sb and go into the
                        ' error file.
                        If credit <= 0 Then
                            Continue For
                        Else
                            'check conversion
                            DocOldSubcredit = 0 : DocOldSubnet = 0 : DocOldSubptpay = 0
                            recconversiondetails = New DataTable
                            ' The IPC tag asks for conversions recorded against IP bills with this
                            ' serial.
                            recconversiondetails = objbillcon.GetconversionDetails(Slnmodule, "IPC", hdnhosMulti.Value, Trim(Session("HoCode")))
                            If recconversiondetails.Rows.Count > 0 Then
                                DocIPSubCredit = IIf(IsDBNull(recconversiondetails.Rows(0)("Subcredit")), 0, recconversiondetails.Rows(0)("Subcredit"))
                                DocIPSubNet = IIf(IsDBNull(recconversiondetails.Rows(0)("Subnet")), 0, recconversiondetails.Rows(0)("Subnet"))
                                DocIPSubPtpay = IIf(IsDBNull(recconversiondetails.Rows(0)("Subptpay")), 0, recconversiondetails.Rows(0)("Subptpay"))
                                DocOldSubcredit = IIf(IsDBNull(recconversiondetails.Rows(0)("Orgcredit")), 0, recconversiondetails.Rows(0)("Orgcredit"))
                                DocOldSubnet = IIf(IsDBNull(recconversiondetails.Rows(0)("Orgnet")), 0, recconversiondetails.Rows(0)("Orgnet"))
                                DocOldSubptpay = IIf(IsDBNull(recconversiondetails.Rows(0)("Orgptpay")), 0, recconversiondetails.Rows(0)("Orgptpay"))
                            End If
                            ' The converted Sub amounts replace the bill's own amounts only when
                            ' all three post-refund amounts equal the conversion's Org amounts
                            ' exactly (Double equality). With no conversion row the Org values
                            ' stay zero, and since credit is positive here, such a bill never
                            ' matches.
                            If credit = DocOldSubcredit And ptpay = DocOldSubptpay And net = DocOldSubnet Then
                                credit = DocIPSubCredit
                                ptpay = DocIPSubPtpay
                                net = DocIPSubNet
                            End If

                            'rounding off to get exact net gross
                            Dim granoff As Double
                            Dim panoff As Double
                            ' Both sides are rounded with the hdnDecimal format before the
                            ' comparison, so fractions below the last shown place cannot raise the
                            ' error. For IP bills any shortfall is error C. The OP, OPR, BIL and
                            ' PBL loops instead absorb a gap under 1 by lowering ptpay.
                            granoff = Val(Format(net, hdnDecimal.Value))
                            panoff = Val(Format(credit + ptpay, hdnDecimal.Value))
                            ' If hdnDecimal holds 0.00, a net of 999.996 and a credit plus ptpay
                            ' of 1000.00 both format to 1000.00, so the bill passes.
                            If granoff < panoff Then
                                sb.AppendLine("Gross should be greater than or equal to net + patient share for " & bnid)
                                bnerror = bnerror & "C"
                            End If
                            granoff = 0
                            panoff = 0

                            'Adding Startdate and enddate
                            If (Ipstdate <> "") Then
                                ' Format writes the current culture's date separator wherever the
                                ' pattern has "/", and that separator can be "-". Swapping it back
                                ' lets the string parse with the literal dd/MM/yyyy pattern below.
                                Ipstdate = Ipstdate.Replace("-", "/")
                                ' The result is kept in erstring; the Catch below shows it in
                                ' place of the exception message when it is not empty.
                                erstring = objLogin.DateTimevalid(Ipstdate, erstring)
                                ' A failed parse shows a warning and leaves the method before
                                ' DtData is bound or the error file is written.
                                If Not Me.InPageConvertToDateTime(Ipstdate, ipstdt, "dd/MM/yyyy hh:mm:ss tt") Then
                                    GenFunc.RunScript(Me, "ShowError('Warning','Error in date');", False)
                                    Exit Sub
                                End If
                            End If
                            If (Ipenddate <> "") Then
                                Ipenddate = Ipenddate.Replace("-", "/")
                                ' The end date follows the same rule: an unparseable value stops
                                ' the whole run.
                                If Not Me.InPageConvertToDateTime(Ipenddate, ipenddt, "dd/MM/yyyy hh:mm:ss tt") Then
                                    GenFunc.RunScript(Me, "ShowError('Warning','Error in date');", False)
                                    Exit Sub
                                End If

                            End If
                            ' A start later than the end is collapsed to the start moment, so the
                            ' window used to clamp line dates is never inverted. Both dates are
                            ' then written in 24-hour dd/MM/yyyy HH:mm form.
                            If ipstdt > ipenddt Then
                                Ipstdate = Format(ipstdt, "dd/MM/yyyy HH:mm")
                                Ipenddate = Format(ipstdt, "dd/MM/yyyy HH:mm")
                                ipenddt = ipstdt
                            Else
                                Ipstdate = Format(ipstdt, "dd/MM/yyyy HH:mm")
                                Ipenddate = Format(ipenddt, "dd/MM/yyyy HH:mm")
                            End If

                            recicdcode = New DataTable
                            ' IP ICD rows come from the admission number, not from the bill.
                            recicdcode = objbillcon.Getipicdcode(ip_no, hdnhosMulti.Value, Trim(Session("HoCode")))
                            ' D is added when the admission has no ICD rows. E is added for each
                            ' principal row after the first. Rows whose Primary is null or not 1
                            ' are not principal, and a bill with no principal diagnosis is not
                            ' flagged.
                            If recicdcode.Rows.Count = 0 Then
                                sb.AppendLine("ICD Details not found for " & bnid)
                                bnerror = bnerror & "D"
                            End If
                            exlcdicd = 0
                            ' Every ICD row is tested for principal status and for exclusion,
                            ' whatever its position.
                            For i1 = 0 To recicdcode.Rows.Count - 1

                                icdcode = IIf(IsDBNull(recicdcode.Rows(i1)("Icd_Code")), "", recicdcode.Rows(i1)("Icd_Code"))
                                If IsDBNull(recicdcode.Rows(i1)("Primary")) Then
                                    primaryicdcode = 0
                                Else
                                    ' Val reads the Primary value as a number, so "1" counts as
                                    ' principal and any other value does not.
                                    primaryicdcode = Val(recicdcode.Rows(i1)("Primary"))
                                End If
                                If primaryicdcode = 1 Then
                                    If PrimaryCheck = True Then
                                        sb.AppendLine("More than one principal diagnosis found against " & bnid)
                                        bnerror = bnerror & "E"
                                    Else
                                        PrimaryCheck = True
                                    End If
                                End If
                                ' ExcludeIcd is asked for each code against the bill's sc_code.
                                ' Any positive count marks the bill X in Excludeicd, which is
                                ' shown in the grid but is not an error letter.
                                ExcludeId.Clear()
                                ExcludeId = objbillcon.ExcludeIcd(Trim(icdcode), sc_code)
                                ' Only the count column of the first returned row is read.
                                If ExcludeId.Tables(0).Rows.Count > 0 Then
                                    ' For three codes whose counts are 0, 2 and 1, the total is 3,
                                    ' which marks the bill X.
                                    exlcdicd = exlcdicd + Val(ExcludeId.Tables(0).Rows(0)("count").ToString)
                                End If
                            Next i1
                            If exlcdicd > 0 Then
                                VAlexcludeicd = "X"
                            End If

                            ' Lines for this bill are picked from DS7 by serial. A bill with no
                            ' lines still gets a row, with zero Patientpay and Credit.
                            dsdt = New DataView(DS7.Tables(0), "Dmc_Slno='" & Slnmodule & "'", "", DataViewRowState.CurrentRows)

                            ' A new DataSet is made for each bill. ToTable copies only the
                            ' filtered rows into a table named Data.
                            dsData = New DataSet()
                            dsData.Tables.Add(dsdt.ToTable("Data"))
                            If dsData.Tables("Data").Rows.Count > 0 Then
                                For i2 = 0 To dsData.Tables("Data").Rows.Count - 1
                                    ' The line's Type separates pharmacy lines (PBL) from the rest
                                    ' when choosing the Eclaimtype default.
                                    valIPOP = IIf(IsDBNull(dsData.Tables("Data").Rows(i2)("Type")), "", dsData.Tables("Data").Rows(i2)("Type"))
                                    Dosslno = IIf(IsDBNull(dsData.Tables("Data").Rows(i2)("Slno")), "", dsData.Tables("Data").Rows(i2)("Slno"))
                                    If Not IsDBNull(dsData.Tables("Data").Rows(i2)("InvDate")) Then
                                        ' The same 12-hour pattern as the stay dates is used, so
                                        ' the parse below can read it back.
                                        Invdate = Format(dsData.Tables("Data").Rows(i2)("InvDate"), "dd/MM/yyyy hh:mm:ss tt")
                                    Else
                                        Invdate = ""
                                    End If
                                    ' An empty item description raises error F for the bill.
                                    Dositem = IIf(IsDBNull(dsData.Tables("Data").Rows(i2)("Itemdesc")), "", dsData.Tables("Data").Rows(i2)("Itemdesc"))
                                    Dositemcode = IIf(IsDBNull(dsData.Tables("Data").Rows(i2)("Itemcode")), "", dsData.Tables("Data").Rows(i2)("Itemcode"))
                                    ' A Doc_Moh that is empty after Trim raises error G for the
                                    ' bill.
                                    Doc_Moh = IIf(IsDBNull(dsData.Tables("Data").Rows(i2)("Doc_Moh")), "", dsData.Tables("Data").Rows(i2)("Doc_Moh"))
                                    Dim clcount As String

                                    clcount = IIf(IsDBNull(dsData.Tables("Data").Rows(i2)("Bmc_Cnt")), "", dsData.Tables("Data").Rows(i2)("Bmc_Cnt"))
                                    ServCode = IIf(IsDBNull(dsData.Tables("Data").Rows(i2)("Ins_Approvalcode")), "", dsData.Tables("Data").Rows(i2)("Ins_Approvalcode"))
                                    ServDesc = IIf(IsDBNull(dsData.Tables("Data").Rows(i2)("Servdesc")), "", dsData.Tables("Data").Rows(i2)("Servdesc"))
                                    DocName = IIf(IsDBNull(dsData.Tables("Data").Rows(i2)("Doc_Name")), "", dsData.Tables("Data").Rows(i2)("Doc_Name"))
                                    ' ClaimNo is checked only when claimReq is not empty.
                                    ClaimNo = IIf(IsDBNull(dsData.Tables("Data").Rows(i2)("claimFormNo")), "", dsData.Tables("Data").Rows(i2)("claimFormNo"))
                                    ' When Eclaimtype is null, pharmacy lines default to 5 and all
                                    ' other lines to 3.
                                    If valIPOP = "PBL" Then
                                        eclmtype = IIf(IsDBNull(dsData.Tables("Data").Rows(i2)("Eclaimtype")), 5, dsData.Tables("Data").Rows(i2)("Eclaimtype"))
                                    Else
                                        eclmtype = IIf(IsDBNull(dsData.Tables("Data").Rows(i2)("Eclaimtype")), 3, dsData.Tables("Data").Rows(i2)("Eclaimtype"))
                                    End If
                                    If IsDBNull(dsData.Tables("Data").Rows(i2)("Qty")) Then
                                        Dquantitty = 0
                                    Else
                                        ' Val reads the quantity as a number. A null quantity
                                        ' counts as 0.
                                        Dquantitty = Val(dsData.Tables("Data").Rows(i2)("Qty"))
                                    End If
                                    If IsDBNull(dsData.Tables("Data").Rows(i2)("Loose")) Then
                                        DLoosee = 0
                                    Else
                                        DLoosee = Val(dsData.Tables("Data").Rows(i2)("Loose"))
                                    End If
                                    If IsDBNull(dsData.Tables("Data").Rows(i2)("Net")) Then
                                        Dnet = 0.0
                                    Else
                                        ' Val turns the line net into a Double. A null net counts
                                        ' as 0, so the line is skipped below.
                                        Dnet = Val(dsData.Tables("Data").Rows(i2)("Net"))

                                    End If
                                    ' Zero-net lines are skipped before any check and do not
                                    ' advance recordcnt. The Activity number in messages therefore
                                    ' counts only the lines that were kept.
                                    If Dnet = 0 Then
                                        Continue For
                                    Else
                                        If IsDBNull(dsData.Tables("Data").Rows(i2)("Ptpay")) Then
                                            Dptshare = 0.0
                                        Else
                                            ' A null patient share adds nothing to totptshare.
                                            Dptshare = Val(dsData.Tables("Data").Rows(i2)("Ptpay"))
                                        End If

                                        ' totptshare sums the lines' patient shares. It becomes the
                                        ' Patientpay column, or the Credit column in top-up mode.
                                        totptshare = totptshare + Dptshare

                                        If Dositem = "" Then
                                            sb.AppendLine("Code not found for " & bnid & " In Activity " & recordcnt & "(" & ServDesc & ")")
                                            ' F and G are added once per bill however many lines
                                            ' lack a description or clinician, but each line still
                                            ' gets its own message.
                                            If Not bnerror.Contains("F") Then
                                                bnerror = bnerror & "F"
                                            End If
                                        End If
                                        If Trim(Doc_Moh) = "" Then
                                            sb.AppendLine("Clinician not found against " & bnid & " In Activity " & recordcnt & "(" & DocName & ")")
                                            If Not bnerror.Contains("G") Then
                                                bnerror = bnerror & "G"
                                            End If
                                        End If
                                        ' A missing claim form number is recorded under letter G,
                                        ' the same letter as a missing clinician. Only the message
                                        ' text tells the two apart.
                                        If claimReq <> "" Then
                                            If ClaimNo = "" Then
                                                sb.AppendLine("Claim Form Number not found against " & bnid & " In Activity " & recordcnt & "(" & DocName & ")")
                                                If Not bnerror.Contains("G") Then
                                                    bnerror = bnerror & "G"
                                                End If
                                            End If
                                        End If
                                        'invdate on between start and enddate
                                        If (Invdate <> "") Then
                                            ' The same separator swap as for the stay dates is
                                            ' applied before parsing.
                                            Invdate = Invdate.Replace("-", "/")
                                            ' An unparseable line date ends the method with a
                                            ' warning, just like a bad stay date.
                                            If Not Me.InPageConvertToDateTime(Invdate, docdtip, "dd/MM/yyyy hh:mm:ss tt") Then
                                                GenFunc.RunScript(Me, "ShowError('Warning','Error in date');", False)
                                                Exit Sub
                                            End If

                                        End If
                                        ' Each line date is clamped into the stay window. A date
                                        ' after the end becomes the end, and a date before the
                                        ' start becomes the start.
                                        If docdtip > ipenddt Then
                                            Invdate = Format(ipenddt, "dd/MM/yyyy HH:mm")
                                        ElseIf docdtip < ipstdt Then
                                            Invdate = Format(ipstdt, "dd/MM/yyyy HH:mm")
                                        Else
                                            Invdate = Format(docdtip, "dd/MM/yyyy HH:mm")

                                        End If

                                        ' totcrd sums the line nets, each rounded with the
                                        ' hdnDecimal format first. On the last line, a gap of less
                                        ' than 1 between that sum and the bill credit is added in.
                                        ' For example, credit 720.00 and lines summing to 719.70
                                        ' give totcrd 720.00. A gap of 1 or more is left as it is,
                                        ' so the Credit column then differs from the bill credit.
                                        totcrd = totcrd + Val(Format(Dnet, hdnDecimal.Value))
                                        ' The last-row test uses the row index. When the final row
                                        ' has a zero net and was skipped, the rounding step does
                                        ' not run for that bill.
                                        If i2 = dsData.Tables("Data").Rows.Count - 1 Then
                                            newgrs = Val(Format(totcrd, hdnDecimal.Value))
                                            newpat = Val(Format(credit, hdnDecimal.Value))
                                            If newgrs <> newpat Then
                                                If Math.Abs(newpat - newgrs) < 1 Then
                                                    ' Dnet is raised by the same rounded gap that is
                                                    ' added to totcrd.
                                                    Dnet = Dnet + Val(Format((newpat - newgrs), hdnDecimal.Value))
                                                    totcrd = totcrd + Val(Format((newpat - newgrs), hdnDecimal.Value))
                                                End If

                                            End If
                                        End If
                                    End If
                                    ' A zero-net line never reaches this increment, because
                                    ' Continue For resumes at Next.
                                    recordcnt = recordcnt + 1
                                Next
                            End If
                            If bnerror <> "" Then
                                ' A bill adds 1 to Errorcnt however many letters it carries.
                                Errorcnt = Errorcnt + 1
                            End If
                            ' Top-up rows swap the two totals. The line-net total goes into
                            ' Patientpay and DetailPtpay, and the patient-share total into Credit
                            ' and DetailCredit; normal rows do the reverse. Gross is always the
                            ' bill net after refunds and conversion, and Status is Y only when
                            ' bnerror holds no letter.
                            If ChkTop.Checked = False Then
                                ' bncnt + 1 numbers the rows across all modules in the order IP,
                                ' OP, OPR, BIL, PBL; bncnt is never reset inside this method.
                                DtData.Rows.Add(Slnmodule, bncnt + 1, "IPC", billno, Format(DSIpdetails.Rows(i)("BillDate"), "dd/MM/yyyy"), Pt, Ptname, Format(Double.Parse(net), hdnDecimal.Value), Format(Double.Parse(totptshare), hdnDecimal.Value), Format(Double.Parse(totcrd), hdnDecimal.Value), Format(Double.Parse(totptshare), hdnDecimal.Value), Format(Double.Parse(totcrd), hdnDecimal.Value), IIf(bnerror = "", "Y", "N"), bnerror, bnid, Insslno, Refund, [Type], ip_no, VAlexcludeicd, rmsrk, ptype, admitdate, visitno, visitdate, doctorid)
                            Else
                                ' In top-up mode Patientpay and DetailPtpay take totcrd, while
                                ' Credit and DetailCredit take totptshare.
                                DtData.Rows.Add(Slnmodule, bncnt + 1, "IPC", billno, Format(DSIpdetails.Rows(i)("BillDate"), "dd/MM/yyyy"), Pt, Ptname, Format(Double.Parse(net), hdnDecimal.Value), Format(Double.Parse(totcrd), hdnDecimal.Value), Format(Double.Parse(totptshare), hdnDecimal.Value), Format(Double.Parse(totcrd), hdnDecimal.Value), Format(Double.Parse(totptshare), hdnDecimal.Value), IIf(bnerror = "", "Y", "N"), bnerror, bnid, Insslno, Refund, [Type], ip_no, VAlexcludeicd, rmsrk, ptype, admitdate, visitno, visitdate, doctorid)

                            End If
                            ' bncnt advances only when a row is added, so skipped bills leave no
                            ' gap in the numbering.
                            bncnt = bncnt + 1
                            newgrs = 0 : newpat = 0 : totcrd = 0 : totptshare = 0
                        End If
                    Next
                End If

                ' OP bills are processed after all IP bills and continue the same bncnt sequence.
                If chkOPC.Checked = True Then

                    For i = 0 To DSOPdetails.Rows.Count - 1
                        recordcnt = 1
                        PrimaryCheck = False
                        bnerror = ""
                        ErrSplit = ""
                        Refund = ""
                        VAlexcludeicd = ""
                        ' Slno must again have at least four characters for the Substring below.
                        Slnmodule = IIf(IsDBNull(DSOPdetails.Rows(i)("Slno")), "", DSOPdetails.Rows(i)("Slno"))
                        billno = IIf(IsDBNull(DSOPdetails.Rows(i)("BillNo")), "", DSOPdetails.Rows(i)("BillNo"))
                        billmode = IIf(IsDBNull(DSOPdetails.Rows(i)("BillMode")), "", DSOPdetails.Rows(i)("BillMode"))
                        ' For OP, OPR, BIL and PBL the Ip/Vsc_Slno column carries the visit
                        ' serial. An empty one switches the ICD lookup to the bill's own
                        ' diagnosis.
                        ip_no = IIf(IsDBNull(DSOPdetails.Rows(i)("Vsc_Slno")), "", DSOPdetails.Rows(i)("Vsc_Slno"))
                        Pt = IIf(IsDBNull(DSOPdetails.Rows(i)("Pt_No")), "", DSOPdetails.Rows(i)("Pt_No"))
                        ptype = IIf(IsDBNull(DSOPdetails.Rows(i)("ptype")), "", DSOPdetails.Rows(i)("ptype"))
                        MemId = IIf(IsDBNull(DSOPdetails.Rows(i)("Inc_Memberid")), "", DSOPdetails.Rows(i)("Inc_Memberid"))
                        CCardno = IIf(IsDBNull(DSOPdetails.Rows(i)("Ptc_Civilcardno")), "", DSOPdetails.Rows(i)("Ptc_Civilcardno"))
                        ' Do_Code serves both as the doctor for the visit ICD lookup and as the
                        ' DoCode column of the row.
                        doctorid = IIf(IsDBNull(DSOPdetails.Rows(i)("Do_Code")), "", DSOPdetails.Rows(i)("Do_Code"))
                        sc_code = IIf(IsDBNull(DSOPdetails.Rows(i)("sc_Code")), "", DSOPdetails.Rows(i)("sc_Code"))
                        rmsrk = IIf(IsDBNull(DSOPdetails.Rows(i)("Hremarks")), "", DSOPdetails.Rows(i)("Hremarks"))
                        admitdate = ""
                        ' OP rows carry a visit number and visit date and leave admitdate empty.
                        visitno = IIf(IsDBNull(DSOPdetails.Rows(i)("visitno")), "", DSOPdetails.Rows(i)("visitno"))
                        visitdate = IIf(IsDBNull(DSOPdetails.Rows(i)("VisitDate")), "", DSOPdetails.Rows(i)("VisitDate"))
                        If Not IsDBNull(DSOPdetails.Rows(i)("StartDate")) Then
                            Ipstdate = Format(DSOPdetails.Rows(i)("StartDate"), "dd/MM/yyyy hh:mm:ss tt")
                        Else
                            Ipstdate = ""
                        End If
                        net = IIf(IsDBNull(DSOPdetails.Rows(i)("Net")), 0, DSOPdetails.Rows(i)("Net"))
                        credit = IIf(IsDBNull(DSOPdetails.Rows(i)("Credit")), 0, DSOPdetails.Rows(i)("Credit"))
                        ptpay = IIf(IsDBNull(DSOPdetails.Rows(i)("PtPay")), 0, DSOPdetails.Rows(i)("PtPay"))
                        ' Authid is the bill-level approval code. It is given to lines that have
                        ' none of their own.
                        Authid = IIf(IsDBNull(DSOPdetails.Rows(i)("Ins_Opapprovalcode")), "", DSOPdetails.Rows(i)("Ins_Opapprovalcode"))
                        ' The end date is always the bill date; the bill date also serves as the
                        ' start when StartDate is null.
                        If Not IsDBNull(DSOPdetails.Rows(i)("BillDate")) Then
                            'bill date is the start date when no start date is given
                            If Ipstdate = "" Then
                                Ipstdate = Format(DSOPdetails.Rows(i)("BillDate"), "dd/MM/yyyy hh:mm:ss tt")
                            End If
                            ' When StartDate is null, start and end become the same moment: the
                            ' bill date.
                            Ipenddate = Format(DSOPdetails.Rows(i)("BillDate"), "dd/MM/yyyy hh:mm:ss tt")
                        Else
                            Ipenddate = ""
                        End If

                        msh_code = Slnmodule.Substring(0, 4)
                        If (Ipstdate <> "") Then
                            Ipstdate = Ipstdate.Replace("-", "/")
                            If Not Me.InPageConvertToDateTime(Ipstdate, ipstdt, "dd/MM/yyyy hh:mm:ss tt") Then
                                ' A failed parse ends the method just as in the IP loop.
                                GenFunc.RunScript(Me, "ShowError('Warning','Error in Date');", False)
                                Exit Sub
                            End If
                        End If
                        If (Ipenddate <> "") Then
                            Ipenddate = Ipenddate.Replace("-", "/")
                            If Not Me.InPageConvertToDateTime(Ipenddate, ipenddt, "dd/MM/yyyy hh:mm:ss tt") Then
                                GenFunc.RunScript(Me, "ShowError('Warning','Error in date');", False)
                                Exit Sub
                            End If
                        End If

                        ' A start later than the bill date is collapsed onto the start, so the
                        ' window is never inverted.
                        If ipstdt > ipenddt Then
                            Ipstdate = Format(ipstdt, "dd/MM/yyyy HH:mm")
                            Ipenddate = Format(ipstdt, "dd/MM/yyyy HH:mm")
                            ipenddt = ipstdt
                        Else
                            Ipstdate = Format(ipstdt, "dd/MM/yyyy HH:mm")
                            Ipenddate = Format(ipenddt, "dd/MM/yyyy HH:mm")
                        End If

                        Ptname = IIf(IsDBNull(DSOPdetails.Rows(i)("Ptname")), "", DSOPdetails.Rows(i)("Ptname"))
                        Insslno = IIf(IsDBNull(DSOPdetails.Rows(i)("Ins_Slno")), "", DSOPdetails.Rows(i)("Ins_Slno"))
                        [Type] = IIf(IsDBNull(DSOPdetails.Rows(i)("Type")), "", DSOPdetails.Rows(i)("Type"))
                        ' For example, mode R, Slno ABCD0099 and bill 77 give OPC-R-ABCD-77.
                        bnid = "OPC" + "-" + billmode + "-" + msh_code + "-" + billno
                        If Trim(MemId) = "" Then
                            sb.AppendLine("MemberID not found for " & bnid)
                            ' This appends, where the IP loop assigned. Both give "A", because
                            ' bnerror was just cleared.
                            bnerror = bnerror & "A"
                        End If
                        If Trim(Pt) = "" Then
                            sb.AppendLine("PatientID not found for " & bnid)
                            bnerror = bnerror & "B"
                        End If

                        'Refund
                        recrefunddetails = New DataTable
                        ' Same refund netting as for IP bills, using the OP refund master.
                        recrefunddetails = objbillcon.GetOPrefundmastdetails(Slnmodule, hdnhosMulti.Value, Trim(Session("HoCode")))
                        oldgrs = 0 : oldpat = 0 : oldcrd = 0
                        If recrefunddetails.Rows.Count > 0 Then
                            oldgrs = IIf(IsDBNull(recrefunddetails.Rows(0)("Net")), 0, recrefunddetails.Rows(0)("Net"))
                            oldpat = IIf(IsDBNull(recrefunddetails.Rows(0)("Ptpay")), 0, recrefunddetails.Rows(0)("Ptpay"))
                            oldcrd = IIf(IsDBNull(recrefunddetails.Rows(0)("Credit")), 0, recrefunddetails.Rows(0)("Credit"))
                        End If

                        net = net - oldgrs
                        credit = credit - oldcrd
                        ptpay = ptpay - oldpat

                        ' As for IP, refund amounts that are all zero leave Refund empty.
                        If (oldgrs + oldcrd + oldpat) > 0 Then
                            Refund = "Y"
                        End If

                        ' As for IP, bills left with no positive credit after refunds are not
                        ' listed.
                        If credit <= 0 Then
                            Continue For
                        Else
                            'check conversion
                            DocOldSubcredit = 0 : DocOldSubnet = 0 : DocOldSubptpay = 0
                            recconversiondetails = New DataTable
                            ' The OPC tag asks for conversions recorded against OP bills.
                            recconversiondetails = objbillcon.GetconversionDetails(Slnmodule, "OPC", hdnhosMulti.Value, Trim(Session("HoCode")))
                            If recconversiondetails.Rows.Count > 0 Then
                                DocOpSubCredit = IIf(IsDBNull(recconversiondetails.Rows(0)("Subcredit")), 0, recconversiondetails.Rows(0)("Subcredit"))
                                DocOpSubNet = IIf(IsDBNull(recconversiondetails.Rows(0)("Subnet")), 0, recconversiondetails.Rows(0)("Subnet"))
                                DocOpSubPtpay = IIf(IsDBNull(recconversiondetails.Rows(0)("Subptpay")), 0, recconversiondetails.Rows(0)("Subptpay"))
                                DocOldSubcredit = IIf(IsDBNull(recconversiondetails.Rows(0)("Orgcredit")), 0, recconversiondetails.Rows(0)("Orgcredit"))
                                DocOldSubnet = IIf(IsDBNull(recconversiondetails.Rows(0)("Orgnet")), 0, recconversiondetails.Rows(0)("Orgnet"))
                                DocOldSubptpay = IIf(IsDBNull(recconversiondetails.Rows(0)("Orgptpay")), 0, recconversiondetails.Rows(0)("Orgptpay"))
                            End If
                            ' This is the same exact-match rule as for IP. Only a bill whose
                            ' post-refund amounts equal its conversion's Org amounts takes the
                            ' converted ones.
                            If credit = DocOldSubcredit And ptpay = DocOldSubptpay And net = DocOldSubnet Then
                                credit = DocOpSubCredit
                                ptpay = DocOpSubPtpay
                                net = DocOpSubNet
                            End If

                            'rounding off to get exact net gross
                            Dim granoff As Double
                            Dim panoff As Double
                            granoff = Val(Format(net, hdnDecimal.Value))
                            panoff = Val(Format(credit + ptpay, hdnDecimal.Value))
                            ' A gap under 1 is absorbed by setting ptpay to net minus credit. For
                            ' example, net 1000, credit 800 and ptpay 200.50 give ptpay 200.00
                            ' with no error. A gap of 1 or more is error C.
                            If granoff < panoff Then
                                If Math.Abs(panoff - granoff) < 1 Then
                                    ' Val of the formatted difference keeps ptpay on the decimal
                                    ' places shown in the grid.
                                    ptpay = Val(Format(net - credit, hdnDecimal.Value))
                                Else
                                    sb.AppendLine("Gross should be greater than or equal to net + patient share for " & bnid)
                                    bnerror = bnerror & "C"
                                End If
                            End If
                            granoff = 0
                            panoff = 0

                            ' With a visit, the ICD rows come from the visit and doctor; without
                            ' one, from the diagnosis stored on the bill.
                            If ip_no <> "" Then
                                recicdcode = New DataTable
                                ' GetOPIcdCode takes both the visit serial and the bill's doctor
                                ' code.
                                recicdcode = objbillcon.GetOPIcdCode(ip_no, doctorid, hdnhosMulti.Value, Trim(Session("HoCode")))
                                If recicdcode.Rows.Count = 0 Then
                                    sb.AppendLine("ICD Details not found for " & bnid)
                                    bnerror = bnerror & "D"
                                End If
                                exlcdicd = 0
                                ' The same principal and exclusion tests as for IP run over these
                                ' visit rows.
                                For i1 = 0 To recicdcode.Rows.Count - 1

                                    ValICDMOH = IIf(IsDBNull(recicdcode.Rows(i1)("Icd_Code")), "", recicdcode.Rows(i1)("Icd_Code"))
                                    If IsDBNull(recicdcode.Rows(i1)("Primary")) Then
                                        primaryicdcode = 0
                                    Else
                                        primaryicdcode = Val(recicdcode.Rows(i1)("Primary"))
                                    End If
                                    If primaryicdcode = 1 Then
                                        If PrimaryCheck = True Then
                                            sb.AppendLine("More than one principal diagnosis found against " & bnid)
                                            bnerror = bnerror & "E"
                                        Else
                                            PrimaryCheck = True
                                        End If
                                    End If
                                    ExcludeId.Clear()
                                    ExcludeId = objbillcon.ExcludeIcd(Trim(ValICDMOH), sc_code)
                                    If ExcludeId.Tables(0).Rows.Count > 0 Then
                                        exlcdicd = exlcdicd + Val(ExcludeId.Tables(0).Rows(0)("count").ToString)
                                    End If
                                Next i1
                                If exlcdicd > 0 Then
                                    VAlexcludeicd = "X"
                                End If
                            Else
                                recicddiagnosis = New DataTable
                                ' GetOPbilldiagnosisICD is called with the bill serial and the OPC
                                ' tag.
                                recicddiagnosis = objbillcon.GetOPbilldiagnosisICD(Slnmodule, "OPC")
                                If recicddiagnosis.Rows.Count = 0 Then
                                    sb.AppendLine("ICD Details not found for " & bnid)
                                    bnerror = bnerror & "D"
                                End If
                                ' Unlike the receipt, billing and pharmacy diagnosis branches,
                                ' this one counts every code for exclusions, not only principal
                                ' ones.
                                exlcdicd = 0
                                For i1 = 0 To recicddiagnosis.Rows.Count - 1
                                    ValICDMOH = IIf(IsDBNull(recicddiagnosis.Rows(i1)("Icd_Code")), "", recicddiagnosis.Rows(i1)("Icd_Code"))
                                    If IsDBNull(recicddiagnosis.Rows(i1)("Primary")) Then
                                        primaryicdcode = 0
                                    Else
                                        primaryicdcode = Val(recicddiagnosis.Rows(i1)("Primary"))
                                    End If
                                    If primaryicdcode = 1 Then
                                        If PrimaryCheck = True Then
                                            sb.AppendLine("More than one principal diagnosis found against " & bnid)
                                            bnerror = bnerror & "E"
                                        Else
                                            PrimaryCheck = True
                                        End If
                                    End If
                                    ExcludeId.Clear()
                                    ExcludeId = objbillcon.ExcludeIcd(Trim(ValICDMOH), sc_code)
                                    If ExcludeId.Tables(0).Rows.Count > 0 Then
                                        exlcdicd = exlcdicd + Val(ExcludeId.Tables(0).Rows(0)("count").ToString)
                                    End If
                                Next i1
                                If exlcdicd > 0 Then
                                    VAlexcludeicd = "X"
                                End If
                            End If

                            ' OP lines come from DS6, matched by Opc_Slno.
                            dsdt = New DataView(DS6.Tables(0), "Opc_Slno='" & Slnmodule & "'", "", DataViewRowState.CurrentRows)

                            ' Lines are rebuilt into a fresh dsData for each OP bill.
                            dsData = New DataSet()
                            dsData.Tables.Add(dsdt.ToTable("Data"))

                            If dsData.Tables("Data").Rows.Count > 0 Then
                                For i2 = 0 To dsData.Tables("Data").Rows.Count - 1
                                    valIPOP = IIf(IsDBNull(dsData.Tables("Data").Rows(i2)("Type")), "", dsData.Tables("Data").Rows(i2)("Type"))
                                    Dosslno = IIf(IsDBNull(dsData.Tables("Data").Rows(i2)("Slno")), "", dsData.Tables("Data").Rows(i2)("Slno"))
                                    If Not IsDBNull(dsData.Tables("Data").Rows(i2)("InvDate")) Then
                                        Invdate = Format(dsData.Tables("Data").Rows(i2)("InvDate"), "dd/MM/yyyy hh:mm:ss tt")
                                    Else
                                        Invdate = ""
                                    End If
                                    Dositem = IIf(IsDBNull(dsData.Tables("Data").Rows(i2)("Itemdesc")), "", dsData.Tables("Data").Rows(i2)("Itemdesc"))
                                    Dositemcode = IIf(IsDBNull(dsData.Tables("Data").Rows(i2)("Itemcode")), "", dsData.Tables("Data").Rows(i2)("Itemcode"))
                                    Doc_Moh = IIf(IsDBNull(dsData.Tables("Data").Rows(i2)("Doc_Moh")), "", dsData.Tables("Data").Rows(i2)("Doc_Moh"))

                                    Dim clcount As String

                                    clcount = IIf(IsDBNull(dsData.Tables("Data").Rows(i2)("Bmc_Cnt")), "", dsData.Tables("Data").Rows(i2)("Bmc_Cnt"))
                                    ServCode = IIf(IsDBNull(dsData.Tables("Data").Rows(i2)("Ins_Approvalcode")), "", dsData.Tables("Data").Rows(i2)("Ins_Approvalcode"))
                                    DocName = IIf(IsDBNull(dsData.Tables("Data").Rows(i2)("Doc_Name")), "", dsData.Tables("Data").Rows(i2)("Doc_Name"))
                                    ServDesc = IIf(IsDBNull(dsData.Tables("Data").Rows(i2)("Servdesc")), "", dsData.Tables("Data").Rows(i2)("Servdesc"))
                                    ClaimNo = IIf(IsDBNull(dsData.Tables("Data").Rows(i2)("claimFormNo")), "", dsData.Tables("Data").Rows(i2)("claimFormNo"))
                                    Dim doctorconcept As String
                                    ' A DBNull Doc_Concpt becomes "", which never replaces the
                                    ' description.
                                    doctorconcept = IIf(IsDBNull(dsData.Tables("Data").Rows(i2)("Doc_Concpt")), "", dsData.Tables("Data").Rows(i2)("Doc_Concpt"))
                                    ' For OPR-type lines whose item code equals opcConcode, a
                                    ' non-blank doctor concept replaces the item description, and
                                    ' the F check then uses that text.
                                    If Dositemcode = opcConcode And valIPOP = "OPR" Then
                                        ' Trim means a concept made only of spaces is ignored.
                                        If doctorconcept.Trim <> "" Then
                                            Dositem = doctorconcept
                                        End If
                                    End If
                                    If valIPOP = "PBL" Then
                                        eclmtype = IIf(IsDBNull(dsData.Tables("Data").Rows(i2)("Eclaimtype")), 5, dsData.Tables("Data").Rows(i2)("Eclaimtype"))
                                    Else
                                        eclmtype = IIf(IsDBNull(dsData.Tables("Data").Rows(i2)("Eclaimtype")), 3, dsData.Tables("Data").Rows(i2)("Eclaimtype"))
                                    End If
                                    ' Lines without their own approval code take the bill's
                                    ' Ins_Opapprovalcode.
                                    If ServCode = "" Then
                                        ServCode = Authid
                                    End If
                                    If IsDBNull(dsData.Tables("Data").Rows(i2)("Qty")) Then
                                        Dquantitty = 0
                                    Else
                                        Dquantitty = Val(dsData.Tables("Data").Rows(i2)("Qty"))
                                    End If
                                    If IsDBNull(dsData.Tables("Data").Rows(i2)("Loose")) Then
                                        DLoosee = 0
                                    Else
                                        DLoosee = Val(dsData.Tables("Data").Rows(i2)("Loose"))
                                    End If
                                    If IsDBNull(dsData.Tables("Data").Rows(i2)("Net")) Then
                                        Dnet = 0.0
                                    Else
                                        Dnet = Val(dsData.Tables("Data").Rows(i2)("Net"))

                                    End If
                                    ' As for IP, zero-net lines are skipped and not numbered.
                                    If Dnet = 0 Then
                                        Continue For
                                    Else
                                        If IsDBNull(dsData.Tables("Data").Rows(i2)("Ptpay")) Then
                                            Dptshare = 0.0
                                        Else
                                            Dptshare = Val(dsData.Tables("Data").Rows(i2)("Ptpay"))

                                        End If
                                        totptshare = totptshare + Dptshare

                                        If Dositem = "" Then
                                            sb.AppendLine("Code not found for " & bnid & " In Activity " & recordcnt & "(" & ServDesc & ")")
                                            If Not bnerror.Contains("F") Then
                                                bnerror = bnerror & "F"
                                            End If
                                        End If
                                        If Trim(Doc_Moh) = "" Then
                                            sb.AppendLine("Clinician not found against " & bnid & " In Activity " & recordcnt & "(" & DocName & ")")
                                            If Not bnerror.Contains("G") Then
                                                bnerror = bnerror & "G"
                                            End If
                                        End If
                                        If claimReq <> "" Then
                                            If ClaimNo = "" Then
                                                sb.AppendLine("Claim Form Number not found against " & bnid & " In Activity " & recordcnt & "(" & DocName & ")")
                                                If Not bnerror.Contains("G") Then
                                                    bnerror = bnerror & "G"
                                                End If
                                            End If
                                        End If
                                        'invdate on between start and enddate
                                        If (Invdate <> "") Then
                                            Invdate = Invdate.Replace("-", "/")
                                            ' OP line dates parse into docdtopnop.
                                            If Not Me.InPageConvertToDateTime(Invdate, docdtopnop, "dd/MM/yyyy hh:mm:ss tt") Then
                                                GenFunc.RunScript(Me, "ShowError('Warning','Error in  date');", False)
                                                Exit Sub
                                            End If

                                        End If
                                        ' OP line dates are clamped into the window from the start
                                        ' date to the bill date.
                                        If docdtopnop > ipenddt Then
                                            Invdate = Format(ipenddt, "dd/MM/yyyy HH:mm")
                                        ElseIf docdtopnop < ipstdt Then
                                            Invdate = Format(ipstdt, "dd/MM/yyyy HH:mm")
                                        Else
                                            Invdate = Format(docdtopnop, "dd/MM/yyyy HH:mm")
                                        End If

                                        totcrd = totcrd + Val(Format(Dnet, hdnDecimal.Value))
                                        ' This is the same last-row rounding as for IP. If the
                                        ' final row was skipped, no adjustment is made.
                                        If i2 = dsData.Tables("Data").Rows.Count - 1 Then
                                            newgrs = Val(Format(totcrd, hdnDecimal.Value))
                                            newpat = Val(Format(credit, hdnDecimal.Value))
                                            If newgrs <> newpat Then
                                                If Math.Abs(newpat - newgrs) < 1 Then
                                                    Dnet = Dnet + Val(Format((newpat - newgrs), hdnDecimal.Value))
                                                    totcrd = totcrd + Val(Format((newpat - newgrs), hdnDecimal.Value))
                                                End If

                                            End If
                                        End If
                                    End If
                                    ' recordcnt numbers only the lines that were kept.
                                    recordcnt = recordcnt + 1
                                Next
                            End If
                            If bnerror <> "" Then
                                Errorcnt = Errorcnt + 1
                            End If
                            If ChkTop.Checked = False Then
                                ' Same column layout and top-up swap as the IP rows.
                                DtData.Rows.Add(Slnmodule, bncnt + 1, "OPC", billno, Format(DSOPdetails.Rows(i)("BillDate"), "dd/MM/yyyy"), Pt, Ptname, Format(Double.Parse(net), hdnDecimal.Value), Format(Double.Parse(totptshare), hdnDecimal.Value), Format(Double.Parse(totcrd), hdnDecimal.Value), Format(Double.Parse(totptshare), hdnDecimal.Value), Format(Double.Parse(totcrd), hdnDecimal.Value), IIf(bnerror = "", "Y", "N"), bnerror, bnid, Insslno, Refund, [Type], ip_no, VAlexcludeicd, rmsrk, ptype, admitdate, visitno, visitdate, doctorid)
                            Else
                                DtData.Rows.Add(Slnmodule, bncnt + 1, "OPC", billno, Format(DSOPdetails.Rows(i)("BillDate"), "dd/MM/yyyy"), Pt, Ptname, Format(Double.Parse(net), hdnDecimal.Value), Format(Double.Parse(totcrd), hdnDecimal.Value), Format(Double.Parse(totptshare), hdnDecimal.Value), Format(Double.Parse(totcrd), hdnDecimal.Value), Format(Double.Parse(totptshare), hdnDecimal.Value), IIf(bnerror = "", "Y", "N"), bnerror, bnid, Insslno, Refund, [Type], ip_no, VAlexcludeicd, rmsrk, ptype, admitdate, visitno, visitdate, doctorid)
                            End If
                            bncnt = bncnt + 1
                            newgrs = 0 : newpat = 0 : totcrd = 0 : totptshare = 0
                        End If
                    Next

                End If
                If chkOPR.Checked = True Then
                    doctorid = ""
                    ' Receipts are listed only outside top-up mode.
                    If TopUpfalg = "N" Then
                        ' DSOprdetails is filled only outside top-up mode, matching the TopUpfalg
                        ' guard above.
                        For i = 0 To DSOprdetails.Rows.Count - 1
                            recordcnt = 1
                            PrimaryCheck = False
                            bnerror = ""
                            ErrSplit = ""
                            Refund = ""
                            VAlexcludeicd = ""
                            Slnmodule = IIf(IsDBNull(DSOprdetails.Rows(i)("Slno")), "", DSOprdetails.Rows(i)("Slno"))
                            billno = IIf(IsDBNull(DSOprdetails.Rows(i)("BillNo")), "", DSOprdetails.Rows(i)("BillNo"))
                            billmode = IIf(IsDBNull(DSOprdetails.Rows(i)("BillMode")), "", DSOprdetails.Rows(i)("BillMode"))
                            ' Vsc_Slno decides between the visit ICD lookup and the receipt's own
                            ' diagnosis.
                            ip_no = IIf(IsDBNull(DSOprdetails.Rows(i)("Vsc_Slno")), "", DSOprdetails.Rows(i)("Vsc_Slno"))
                            Pt = IIf(IsDBNull(DSOprdetails.Rows(i)("Pt_No")), "", DSOprdetails.Rows(i)("Pt_No"))
                            ptype = IIf(IsDBNull(DSOprdetails.Rows(i)("ptype")), "", DSOprdetails.Rows(i)("ptype"))
                            MemId = IIf(IsDBNull(DSOprdetails.Rows(i)("Inc_Memberid")), "", DSOprdetails.Rows(i)("Inc_Memberid"))
                            CCardno = IIf(IsDBNull(DSOprdetails.Rows(i)("Ptc_Civilcardno")), "", DSOprdetails.Rows(i)("Ptc_Civilcardno"))
                            doctorid = IIf(IsDBNull(DSOprdetails.Rows(i)("Do_Code")), "", DSOprdetails.Rows(i)("Do_Code"))
                            sc_code = IIf(IsDBNull(DSOprdetails.Rows(i)("sc_Code")), "", DSOprdetails.Rows(i)("sc_Code"))
                            rmsrk = IIf(IsDBNull(DSOprdetails.Rows(i)("Hremarks")), "", DSOprdetails.Rows(i)("Hremarks"))
                            admitdate = ""
                            visitno = IIf(IsDBNull(DSOprdetails.Rows(i)("visitno")), "", DSOprdetails.Rows(i)("visitno"))
                            visitdate = IIf(IsDBNull(DSOprdetails.Rows(i)("VisitDate")), "", DSOprdetails.Rows(i)("VisitDate"))
                            If Not IsDBNull(DSOprdetails.Rows(i)("StartDate")) Then
                                Ipstdate = Format(DSOprdetails.Rows(i)("StartDate"), "dd/MM/yyyy hh:mm:ss tt")
                            Else
                                Ipstdate = ""
                            End If

                            net = IIf(IsDBNull(DSOprdetails.Rows(i)("Net")), 0, DSOprdetails.Rows(i)("Net"))
                            credit = IIf(IsDBNull(DSOprdetails.Rows(i)("Credit")), 0, DSOprdetails.Rows(i)("Credit"))
                            ptpay = IIf(IsDBNull(DSOprdetails.Rows(i)("PtPay")), 0, DSOprdetails.Rows(i)("PtPay"))
                            If Not IsDBNull(DSOprdetails.Rows(i)("BillDate")) Then
                                'bill date is the start date when no start date is given
                                If Ipstdate = "" Then
                                    Ipstdate = Format(DSOprdetails.Rows(i)("BillDate"), "dd/MM/yyyy hh:mm:ss tt")
                                End If
                                ' As for OP, the receipt's bill date is the end of the window.
                                Ipenddate = Format(DSOprdetails.Rows(i)("BillDate"), "dd/MM/yyyy hh:mm:ss tt")
                            Else
                                Ipenddate = ""
                            End If

                            msh_code = Slnmodule.Substring(0, 4)
                            If (Ipstdate <> "") Then
                                Ipstdate = Ipstdate.Replace("-", "/")
                                If Not Me.InPageConvertToDateTime(Ipstdate, ipstdt, "dd/MM/yyyy hh:mm:ss tt") Then
                                    GenFunc.RunScript(Me, "ShowError('Warning','Error in date');", False)
                                    Exit Sub
                                End If
                            End If
                            If (Ipenddate <> "") Then
                                Ipenddate = Ipenddate.Replace("-", "/")
                                If Not Me.InPageConvertToDateTime(Ipenddate, ipenddt, "dd/MM/yyyy hh:mm:ss tt") Then
                                    GenFunc.RunScript(Me, "ShowError('Warning','Error in date');", False)
                                    Exit Sub
                                End If
                            End If

                            If ipstdt > ipenddt Then
                                Ipstdate = Format(ipstdt, "dd/MM/yyyy HH:mm")
                                Ipenddate = Format(ipstdt, "dd/MM/yyyy HH:mm")
                                ipenddt = ipstdt
                            Else
                                Ipstdate = Format(ipstdt, "dd/MM/yyyy HH:mm")
                                Ipenddate = Format(ipenddt, "dd/MM/yyyy HH:mm")
                            End If

                            Ptname = IIf(IsDBNull(DSOprdetails.Rows(i)("Ptname")), "", DSOprdetails.Rows(i)("Ptname"))
                            Insslno = IIf(IsDBNull(DSOprdetails.Rows(i)("Ins_Slno")), "", DSOprdetails.Rows(i)("Ins_Slno"))
                            [Type] = IIf(IsDBNull(DSOprdetails.Rows(i)("Type")), "", DSOprdetails.Rows(i)("Type"))
                            ' bnid uses the OPR prefix, giving for example OPR-R-ABCD-77.
                            bnid = "OPR" + "-" + billmode + "-" + msh_code + "-" + billno
                            If Trim(MemId) = "" Then
                                sb.AppendLine("MemberID not found for " & bnid)
                                bnerror = bnerror & "A"
                            End If
                            If Trim(Pt) = "" Then
                                sb.AppendLine("PatientID not found for " & bnid)
                                bnerror = bnerror & "B"
                            End If

                            'Refund
                            recrefunddetails = New DataTable
                            ' Same refund netting as for IP bills, using the receipt refund
                            ' master.
                            recrefunddetails = objbillcon.GetReceiptrefundmastdetails(Slnmodule, hdnhosMulti.Value, Trim(Session("HoCode")))
                            oldgrs = 0 : oldpat = 0 : oldcrd = 0
                            If recrefunddetails.Rows.Count > 0 Then
                                oldgrs = IIf(IsDBNull(recrefunddetails.Rows(0)("Net")), 0, recrefunddetails.Rows(0)("Net"))
                                oldpat = IIf(IsDBNull(recrefunddetails.Rows(0)("Ptpay")), 0, recrefunddetails.Rows(0)("Ptpay"))
                                oldcrd = IIf(IsDBNull(recrefunddetails.Rows(0)("Credit")), 0, recrefunddetails.Rows(0)("Credit"))
                            End If
                            net = net - oldgrs
                            credit = credit - oldcrd
                            ptpay = ptpay - oldpat
                            ' The same refund flag rule applies to receipts.
                            If (oldgrs + oldcrd + oldpat) > 0 Then
                                Refund = "Y"
                            End If

                            If credit <= 0 Then
                                Continue For
                            Else
                                'check conversion
                                DocOldSubcredit = 0 : DocOldSubnet = 0 : DocOldSubptpay = 0
                                recconversiondetails = New DataTable
                                ' The OPR tag asks for conversions recorded against receipts.
                                recconversiondetails = objbillcon.GetconversionDetails(Slnmodule, "OPR", hdnhosMulti.Value, Trim(Session("HoCode")))
                                If recconversiondetails.Rows.Count > 0 Then
                                    ' Receipts share the DocOpSub variables with OP bills. Those
                                    ' values are read fresh whenever a conversion row exists.
                                    DocOpSubCredit = IIf(IsDBNull(recconversiondetails.Rows(0)("Subcredit")), 0, recconversiondetails.Rows(0)("Subcredit"))
                                    DocOpSubNet = IIf(IsDBNull(recconversiondetails.Rows(0)("Subnet")), 0, recconversiondetails.Rows(0)("Subnet"))
                                    DocOpSubPtpay = IIf(IsDBNull(recconversiondetails.Rows(0)("Subptpay")), 0, recconversiondetails.Rows(0)("Subptpay"))
                                    DocOldSubcredit = IIf(IsDBNull(recconversiondetails.Rows(0)("Orgcredit")), 0, recconversiondetails.Rows(0)("Orgcredit"))
                                    DocOldSubnet = IIf(IsDBNull(recconversiondetails.Rows(0)("Orgnet")), 0, recconversiondetails.Rows(0)("Orgnet"))
                                    DocOldSubptpay = IIf(IsDBNull(recconversiondetails.Rows(0)("Orgptpay")), 0, recconversiondetails.Rows(0)("Orgptpay"))
                                End If
                                If credit = DocOldSubcredit And ptpay = DocOldSubptpay And net = DocOldSubnet Then
                                    credit = DocOpSubCredit
                                    ptpay = DocOpSubPtpay
                                    net = DocOpSubNet
                                End If

                                'rounding off to get exact net gross
                                Dim granoff As Double
                                Dim panoff As Double
                                granoff = Val(Format(net, hdnDecimal.Value))
                                panoff = Val(Format(credit + ptpay, hdnDecimal.Value))
                                ' Same under-1 tolerance as for OP bills.
                                If granoff < panoff Then
                                    ' For example, net 500, credit 400 and ptpay 100.40 give
                                    ' panoff 500.40. The gap of 0.40 is under 1, so ptpay becomes
                                    ' 100.00.
                                    If Math.Abs(panoff - granoff) < 1 Then
                                        ptpay = Val(Format(net - credit, hdnDecimal.Value))
                                    Else
                                        sb.AppendLine("Gross should be greater than or equal to net + patient share for " & bnid)
                                        bnerror = bnerror & "C"
                                    End If
                                End If
                                granoff = 0
                                panoff = 0

                                If ip_no <> "" Then
                                    recicdcode = New DataTable
                                    ' Visit ICD rows for receipts come through the same call as
                                    ' for OP bills.
                                    recicdcode = objbillcon.GetOPIcdCode(ip_no, doctorid, hdnhosMulti.Value, Trim(Session("HoCode")))
                                    If recicdcode.Rows.Count = 0 Then
                                        sb.AppendLine("ICD Details not found for " & bnid)
                                        bnerror = bnerror & "D"
                                    End If
                                    exlcdicd = 0
                                    For i1 = 0 To recicdcode.Rows.Count - 1
                                        ValICDMOH = IIf(IsDBNull(recicdcode.Rows(i1)("Icd_Code")), "", recicdcode.Rows(i1)("Icd_Code"))

                                        If IsDBNull(recicdcode.Rows(i1)("Primary")) Then
                                            primaryicdcode = 0
                                        Else
                                            primaryicdcode = Val(recicdcode.Rows(i1)("Primary"))
                                        End If
                                        If primaryicdcode = 1 Then
                                            If PrimaryCheck = True Then
                                                sb.AppendLine("More than one principal diagnosis found against " & bnid)
                                                bnerror = bnerror & "E"
                                            Else
                                                PrimaryCheck = True
                                            End If
                                        End If
                                        ExcludeId.Clear()
                                        ExcludeId = objbillcon.ExcludeIcd(Trim(ValICDMOH), sc_code)
                                        If ExcludeId.Tables(0).Rows.Count > 0 Then
                                            exlcdicd = exlcdicd + Val(ExcludeId.Tables(0).Rows(0)("count").ToString)
                                        End If
                                    Next i1
                                    If exlcdicd > 0 Then
                                        VAlexcludeicd = "X"
                                    End If
                                Else
                                    recicddiagnosis = New DataTable
                                    ' The receipt diagnosis lookup uses the OPR tag.
                                    recicddiagnosis = objbillcon.GetOPbilldiagnosisICD(Slnmodule, "OPR")
                                    If recicddiagnosis.Rows.Count = 0 Then
                                        sb.AppendLine("ICD Details not found for " & bnid)
                                        bnerror = bnerror & "D"
                                    End If
                                    exlcdicd = 0
                                    For i1 = 0 To recicddiagnosis.Rows.Count - 1
                                        ValICDMOH = IIf(IsDBNull(recicddiagnosis.Rows(i1)("Icd_Code")), "", recicddiagnosis.Rows(i1)("Icd_Code"))
                                        If IsDBNull(recicddiagnosis.Rows(i1)("Primary")) Then
                                            primaryicdcode = 0
                                        Else
                                            primaryicdcode = Val(recicddiagnosis.Rows(i1)("Primary"))
                                        End If
                                        ' In this diagnosis branch the exclusion count is read
                                        ' only for principal rows; the visit branch above counts
                                        ' every code.
                                        If primaryicdcode = 1 Then
                                            If PrimaryCheck = True Then
                                                sb.AppendLine("More than one principal diagnosis found against " & bnid)
                                                bnerror = bnerror & "E"
                                            Else
                                                PrimaryCheck = True
                                            End If
                                            ExcludeId.Clear()
                                            ExcludeId = objbillcon.ExcludeIcd(Trim(ValICDMOH), sc_code)
                                            If ExcludeId.Tables(0).Rows.Count > 0 Then
                                                exlcdicd = exlcdicd + Val(ExcludeId.Tables(0).Rows(0)("count").ToString)
                                            End If
                                        End If
                                    Next i1
                                    If exlcdicd > 0 Then
                                        VAlexcludeicd = "X"
                                    End If
                                End If

                                'Get Multi Credit
                                DtMultiCredit = New DataTable
                                ' Receipt lines are read per bill from GetOPRInvoiceDetails rather
                                ' than from a preloaded set, and each call is logged.
                                DtMultiCredit = objbillcon.GetOPRInvoiceDetails(Slnmodule, hdnhosMulti.Value, Trim(Session("HoCode")))
                                ' One log line is written for every receipt bill processed.
                                SaveTextToFile("OPR Bills Query Exection . Method: GetOPRInvoiceDetails", "", "")
                                If DtMultiCredit.Rows.Count > 0 Then
                                    ' rl indexes the receipt lines, and the separate variables
                                    ' ending in 1 hold the line fields.
                                    For rl = 0 To DtMultiCredit.Rows.Count - 1
                                        valIPOP = IIf(IsDBNull(DtMultiCredit.Rows(rl)("Type")), "", DtMultiCredit.Rows(rl)("Type"))
                                        Dosslno1 = IIf(IsDBNull(DtMultiCredit.Rows(rl)("Slno")), "", DtMultiCredit.Rows(rl)("Slno"))
                                        If Not IsDBNull(DtMultiCredit.Rows(rl)("InvDate")) Then
                                            ' The same 12-hour pattern as the window dates is used
                                            ' here.
                                            Invdate1 = Format(DtMultiCredit.Rows(rl)("InvDate"), "dd/MM/yyyy hh:mm:ss tt")
                                        Else
                                            Invdate1 = ""
                                        End If
                                        Dositem1 = IIf(IsDBNull(DtMultiCredit.Rows(rl)("Itemdesc")), "", DtMultiCredit.Rows(rl)("Itemdesc"))
                                        Dositemcode1 = IIf(IsDBNull(DtMultiCredit.Rows(rl)("Itemcode")), "", DtMultiCredit.Rows(rl)("Itemcode"))
                                        Doc_Moh1 = IIf(IsDBNull(DtMultiCredit.Rows(rl)("Doc_Moh")), "", DtMultiCredit.Rows(rl)("Doc_Moh"))
                                        DocName1 = IIf(IsDBNull(DtMultiCredit.Rows(rl)("Doc_Name")), "", DtMultiCredit.Rows(rl)("Doc_Name"))
                                        ServDesc1 = IIf(IsDBNull(DtMultiCredit.Rows(rl)("Servdesc")), "", DtMultiCredit.Rows(rl)("Servdesc"))
                                        Dim doctorconcept As String
                                        doctorconcept = IIf(IsDBNull(DtMultiCredit.Rows(rl)("Doc_Concpt")), "", DtMultiCredit.Rows(rl)("Doc_Concpt"))
                                        ' Here the doctor concept replaces the description for any
                                        ' line type whose item code equals opcConcode, not only
                                        ' OPR lines.
                                        If Dositemcode1 = opcConcode AndAlso doctorconcept.Trim <> "" Then
                                            Dositem1 = doctorconcept
                                        End If

                                        ' Receipt lines default to 3 whatever their Type.
                                        eclmtype = IIf(IsDBNull(DtMultiCredit.Rows(rl)("Eclaimtype")), 3, DtMultiCredit.Rows(rl)("Eclaimtype"))

                                        If IsDBNull(DtMultiCredit.Rows(rl)("Qty")) Then
                                            Dquantitty1 = 0
                                        Else
                                            Dquantitty1 = Val(DtMultiCredit.Rows(rl)("Qty"))
                                        End If
                                        If IsDBNull(DtMultiCredit.Rows(rl)("Net")) Then
                                            Dnet = 0.0
                                        Else
                                            Dnet = Val(DtMultiCredit.Rows(rl)("Net"))

                                        End If
                                        ' Zero-net receipt lines are skipped and not numbered.
                                        If Dnet = 0 Then
                                            Continue For
                                        Else

                                            If IsDBNull(DtMultiCredit.Rows(rl)("Ptpay")) Then
                                                Dptshare = 0.0
                                            Else
                                                Dptshare = Val(DtMultiCredit.Rows(rl)("Ptpay"))
                                            End If
                                            totptshare = totptshare + Dptshare

                                            ' Receipt lines are not checked for a claim form
                                            ' number.
                                            If Dositem1 = "" Then
                                                sb.AppendLine("Code not found for " & bnid & " In Activity " & recordcnt & "(" & ServDesc1 & ")")
                                                If Not bnerror.Contains("F") Then
                                                    bnerror = bnerror & "F"
                                                End If
                                            End If
                                            If Trim(Doc_Moh1) = "" Then
                                                sb.AppendLine("Clinician not found against " & bnid & " In Activity " & recordcnt & "(" & DocName1 & ")")
                                                If Not bnerror.Contains("G") Then
                                                    bnerror = bnerror & "G"
                                                End If
                                            End If

                                            'invdate not before the start date
                                            If (Invdate1 <> "") Then
                                                Invdate1 = Invdate1.Replace("-", "/")
                                                ' Receipt line dates parse into docdtopnp.
                                                If Not Me.InPageConvertToDateTime(Invdate1, docdtopnp, "dd/MM/yyyy hh:mm:ss tt") Then
                                                    GenFunc.RunScript(Me, "ShowError('Warning','Error in date');", False)
                                                    Exit Sub
                                                End If

                                            End If
                                            ' Receipt line dates are only raised to the start.
                                            ' Dates after the bill date are kept as they are.
                                            If ipstdt > docdtopnp Then
                                                Invdate1 = Format(ipstdt, "dd/MM/yyyy HH:mm")
                                            Else
                                                Invdate1 = Format(docdtopnp, "dd/MM/yyyy HH:mm")
                                            End If
                                            totcrd = totcrd + Val(Format(Dnet, hdnDecimal.Value))
                                            ' The last-line rounding works as for IP. A gap of 1
                                            ' or more is left as it is.
                                            If rl = DtMultiCredit.Rows.Count - 1 Then
                                                newgrs = Val(Format(totcrd, hdnDecimal.Value))
                                                newpat = Val(Format(credit, hdnDecimal.Value))
                                                If newgrs <> newpat Then
                                                    If Math.Abs(newpat - newgrs) < 1 Then
                                                        Dnet = Dnet + Val(Format((newpat - newgrs), hdnDecimal.Value))
                                                        totcrd = totcrd + Val(Format((newpat - newgrs), hdnDecimal.Value))
                                                    End If
                                                End If
                                            End If
                                        End If

                                        recordcnt = recordcnt + 1
                                    Next
                                End If
                                ' A receipt with any letters counts once in Errorcnt.
                                If bnerror <> "" Then
                                    Errorcnt = Errorcnt + 1
                                End If

                                ' Receipt rows always use the normal column order, since they
                                ' never appear in top-up mode.
                                DtData.Rows.Add(Slnmodule, bncnt + 1, "OPR", billno, Format(DSOprdetails.Rows(i)("BillDate"), "dd/MM/yyyy"), Pt, Ptname, Format(Double.Parse(net), hdnDecimal.Value), Format(Double.Parse(totptshare), hdnDecimal.Value), Format(Double.Parse(totcrd), hdnDecimal.Value), Format(Double.Parse(totptshare), hdnDecimal.Value), Format(Double.Parse(totcrd), hdnDecimal.Value), IIf(bnerror = "", "Y", "N"), bnerror, bnid, Insslno, Refund, [Type], ip_no, VAlexcludeicd, rmsrk, ptype, admitdate, visitno, visitdate, doctorid)

                                ' bncnt continues across modules, so billing rows follow the
                                ' receipts in numbering.
                                bncnt = bncnt + 1
                                newgrs = 0 : newpat = 0 : totcrd = 0 : totptshare = 0
                            End If
                        Next
                    End If
                End If
                'Billing
                If chkBilling.Checked = True Then

                    ' Billing bills are listed only outside top-up mode.
                    If TopUpfalg = "N" Then
                        ' doctorid is cleared before the billing loop. Each billing bill then sets
                        ' it from Do_Code.
                        doctorid = ""
                        For i = 0 To DSBildetails.Rows.Count - 1
                            recordcnt = 1
                            PrimaryCheck = False
                            bnerror = ""
                            ErrSplit = ""
                            Refund = ""
                            VAlexcludeicd = ""
                            Slnmodule = IIf(IsDBNull(DSBildetails.Rows(i)("Slno")), "", DSBildetails.Rows(i)("Slno"))
                            billno = IIf(IsDBNull(DSBildetails.Rows(i)("BillNo")), "", DSBildetails.Rows(i)("BillNo"))
                            billmode = IIf(IsDBNull(DSBildetails.Rows(i)("BillMode")), "", DSBildetails.Rows(i)("BillMode"))
                            ' An empty Vsc_Slno switches to the billing diagnosis lookup further
                            ' down.
                            ip_no = IIf(IsDBNull(DSBildetails.Rows(i)("Vsc_Slno")), "", DSBildetails.Rows(i)("Vsc_Slno"))
                            Pt = IIf(IsDBNull(DSBildetails.Rows(i)("Pt_No")), "", DSBildetails.Rows(i)("Pt_No"))
                            ptype = IIf(IsDBNull(DSBildetails.Rows(i)("ptype")), "", DSBildetails.Rows(i)("ptype"))
                            MemId = IIf(IsDBNull(DSBildetails.Rows(i)("Inc_Memberid")), "", DSBildetails.Rows(i)("Inc_Memberid"))
                            CCardno = IIf(IsDBNull(DSBildetails.Rows(i)("Ptc_Civilcardno")), "", DSBildetails.Rows(i)("Ptc_Civilcardno"))
                            doctorid = IIf(IsDBNull(DSBildetails.Rows(i)("Do_Code")), "", DSBildetails.Rows(i)("Do_Code"))
                            sc_code = IIf(IsDBNull(DSBildetails.Rows(i)("sc_Code")), "", DSBildetails.Rows(i)("sc_Code"))
                            rmsrk = IIf(IsDBNull(DSBildetails.Rows(i)("Hremarks")), "", DSBildetails.Rows(i)("Hremarks"))

                            admitdate = ""
                            visitno = IIf(IsDBNull(DSBildetails.Rows(i)("visitno")), "", DSBildetails.Rows(i)("visitno"))
                            visitdate = IIf(IsDBNull(DSBildetails.Rows(i)("VisitDate")), "", DSBildetails.Rows(i)("VisitDate"))
                            If Not IsDBNull(DSBildetails.Rows(i)("StartDate")) Then
                                Ipstdate = Format(DSBildetails.Rows(i)("StartDate"), "dd/MM/yyyy hh:mm:ss tt")
                            Else
                                Ipstdate = ""
                            End If

                            net = IIf(IsDBNull(DSBildetails.Rows(i)("Net")), 0, DSBildetails.Rows(i)("Net"))
                            credit = IIf(IsDBNull(DSBildetails.Rows(i)("Credit")), 0, DSBildetails.Rows(i)("Credit"))
                            ptpay = IIf(IsDBNull(DSBildetails.Rows(i)("PtPay")), 0, DSBildetails.Rows(i)("PtPay"))
                            If Not IsDBNull(DSBildetails.Rows(i)("BillDate")) Then
                                'bill date is the start date when no start date is given
                                If Ipstdate = "" Then
                                    Ipstdate = Format(DSBildetails.Rows(i)("BillDate"), "dd/MM/yyyy hh:mm:ss tt")
                                End If
                                ' As for OP, the bill date is the end of the window.
                                Ipenddate = Format(DSBildetails.Rows(i)("BillDate"), "dd/MM/yyyy hh:mm:ss tt")
                            Else
                                Ipenddate = ""
                            End If

                            msh_code = Slnmodule.Substring(0, 4)
                            If (Ipstdate <> "") Then
                                Ipstdate = Ipstdate.Replace("-", "/")
                                If Not Me.InPageConvertToDateTime(Ipstdate, ipstdt, "dd/MM/yyyy hh:mm:ss tt") Then
                                    GenFunc.RunScript(Me, "ShowError('Warning','Error in Date');", False)
                                    Exit Sub
                                End If
                            End If
                            If (Ipenddate <> "") Then
                                Ipenddate = Ipenddate.Replace("-", "/")
                                If Not Me.InPageConvertToDateTime(Ipenddate, ipenddt, "dd/MM/yyyy hh:mm:ss tt") Then
                                    GenFunc.RunScript(Me, "ShowError('Warning','Error in date');", False)
                                    Exit Sub
                                End If
                            End If
                            If ipstdt > ipenddt Then
                                Ipstdate = Format(ipstdt, "dd/MM/yyyy HH:mm")
                                Ipenddate = Format(ipstdt, "dd/MM/yyyy HH:mm")
                                ipenddt = ipstdt
                            Else
                                Ipstdate = Format(ipstdt, "dd/MM/yyyy HH:mm")
                                Ipenddate = Format(ipenddt, "dd/MM/yyyy HH:mm")
                            End If

                            Ptname = IIf(IsDBNull(DSBildetails.Rows(i)("Ptname")), "", DSBildetails.Rows(i)("Ptname"))
                            Insslno = IIf(IsDBNull(DSBildetails.Rows(i)("Ins_Slno")), "", DSBildetails.Rows(i)("Ins_Slno"))
                            [Type] = IIf(IsDBNull(DSBildetails.Rows(i)("Type")), "", DSBildetails.Rows(i)("Type"))
                            ' bnid uses the BIL prefix.
                            bnid = "BIL" + "-" + billmode + "-" + msh_code + "-" + billno
                            If Trim(MemId) = "" Then
                                sb.AppendLine("MemberID not found for " & bnid)
                                bnerror = bnerror & "A"
                            End If
                            If Trim(Pt) = "" Then
                                sb.AppendLine("PatientID not found for " & bnid)
                                bnerror = bnerror & "B"
                            End If
                            'Refund
                            recrefunddetails = New DataTable
                            ' Same refund netting as for IP bills, using the billing refund
                            ' master.
                            recrefunddetails = objbillcon.GetBILrefundmastdetials(Slnmodule, hdnhosMulti.Value, Trim(Session("HoCode")))
                            oldgrs = 0 : oldpat = 0 : oldcrd = 0
                            If recrefunddetails.Rows.Count > 0 Then
                                oldgrs = IIf(IsDBNull(recrefunddetails.Rows(0)("Net")), 0, recrefunddetails.Rows(0)("Net"))
                                oldpat = IIf(IsDBNull(recrefunddetails.Rows(0)("Ptpay")), 0, recrefunddetails.Rows(0)("Ptpay"))
                                oldcrd = IIf(IsDBNull(recrefunddetails.Rows(0)("Credit")), 0, recrefunddetails.Rows(0)("Credit"))
                            End If

                            net = net - oldgrs
                            credit = credit - oldcrd
                            ptpay = ptpay - oldpat

                            If (oldgrs + oldcrd + oldpat) > 0 Then
                                Refund = "Y"
                            End If

                            If credit <= 0 Then
                                Continue For
                            Else

                                'check conversion
                                DocOldSubcredit = 0 : DocOldSubnet = 0 : DocOldSubptpay = 0
                                recconversiondetails = New DataTable
                                ' The BIL tag asks for conversions recorded against billing bills.
                                recconversiondetails = objbillcon.GetconversionDetails(Slnmodule, "BIL", hdnhosMulti.Value, Trim(Session("HoCode")))
                                If recconversiondetails.Rows.Count > 0 Then
                                    DocOpSubCredit = IIf(IsDBNull(recconversiondetails.Rows(0)("Subcredit")), 0, recconversiondetails.Rows(0)("Subcredit"))
                                    DocOpSubNet = IIf(IsDBNull(recconversiondetails.Rows(0)("Subnet")), 0, recconversiondetails.Rows(0)("Subnet"))
                                    DocOpSubPtpay = IIf(IsDBNull(recconversiondetails.Rows(0)("Subptpay")), 0, recconversiondetails.Rows(0)("Subptpay"))
                                    DocOldSubcredit = IIf(IsDBNull(recconversiondetails.Rows(0)("Orgcredit")), 0, recconversiondetails.Rows(0)("Orgcredit"))
                                    DocOldSubnet = IIf(IsDBNull(recconversiondetails.Rows(0)("Orgnet")), 0, recconversiondetails.Rows(0)("Orgnet"))
                                    DocOldSubptpay = IIf(IsDBNull(recconversiondetails.Rows(0)("Orgptpay")), 0, recconversiondetails.Rows(0)("Orgptpay"))
                                End If
                                If credit = DocOldSubcredit And ptpay = DocOldSubptpay And net = DocOldSubnet Then
                                    credit = DocOpSubCredit
                                    ptpay = DocOpSubPtpay
                                    net = DocOpSubNet
                                End If

                                'rounding off to get exact net gross
                                Dim granoff As Double
                                Dim panoff As Double
                                granoff = Val(Format(net, hdnDecimal.Value))
                                panoff = Val(Format(credit + ptpay, hdnDecimal.Value))
                                If granoff < panoff Then
                                    ' Billing bills use the same gap-under-1 tolerance as OP bills
                                    ' and receipts.
                                    If Math.Abs(panoff - granoff) < 1 Then
                                        ptpay = Val(Format(net - credit, hdnDecimal.Value))
                                    Else
                                        sb.AppendLine("Gross should be greater than or equal to net + patient share for " & bnid)
                                        bnerror = bnerror & "C"
                                    End If
                                End If
                                granoff = 0
                                panoff = 0

                                If ip_no <> "" Then
                                    recicdcode = New DataTable
                                    ' This is the same visit-and-doctor ICD lookup as for OP
                                    ' bills.
                                    recicdcode = objbillcon.GetOPIcdCode(ip_no, doctorid, hdnhosMulti.Value, Trim(Session("HoCode")))
                                    If recicdcode.Rows.Count = 0 Then
                                        sb.AppendLine("ICD Details not found for " & bnid)
                                        bnerror = bnerror & "D"
                                    End If
                                    exlcdicd = 0
                                    For i1 = 0 To recicdcode.Rows.Count - 1
                                        ValICDMOH = IIf(IsDBNull(recicdcode.Rows(i1)("Icd_Code")), "", recicdcode.Rows(i1)("Icd_Code"))
                                        If IsDBNull(recicdcode.Rows(i1)("Primary")) Then
                                            primaryicdcode = 0
                                        Else
                                            primaryicdcode = Val(recicdcode.Rows(i1)("Primary"))
                                        End If
                                        If primaryicdcode = 1 Then
                                            If PrimaryCheck = True Then
                                                sb.AppendLine("More than one principal diagnosis found against " & bnid)
                                                bnerror = bnerror & "E"
                                            Else
                                                PrimaryCheck = True
                                            End If
                                        End If
                                        ExcludeId.Clear()
                                        ExcludeId = objbillcon.ExcludeIcd(Trim(ValICDMOH), sc_code)
                                        If ExcludeId.Tables(0).Rows.Count > 0 Then
                                            exlcdicd = exlcdicd + Val(ExcludeId.Tables(0).Rows(0)("count").ToString)
                                        End If
                                    Next i1
                                    If exlcdicd > 0 Then
                                        VAlexcludeicd = "X"
                                    End If
                                Else
                                    'get icd diagnosis when there is no visit
                                    recicddiagnosis = New DataTable
                                    ' The billing diagnosis lookup uses the BIL tag.
                                    recicddiagnosis = objbillcon.GetOPbilldiagnosisICD(Slnmodule, "BIL")
                                    If recicddiagnosis.Rows.Count = 0 Then
                                        sb.AppendLine("ICD Details not found for " & bnid)
                                        bnerror = bnerror & "D"
                                    End If
                                    exlcdicd = 0
                                    For i1 = 0 To recicddiagnosis.Rows.Count - 1
                                        ValICDMOH = IIf(IsDBNull(recicddiagnosis.Rows(i1)("Icd_Code")), "", recicddiagnosis.Rows(i1)("Icd_Code"))
                                        If IsDBNull(recicddiagnosis.Rows(i1)("Primary")) Then
                                            primaryicdcode = 0
                                        Else
                                            primaryicdcode = Val(recicddiagnosis.Rows(i1)("Primary"))
                                        End If
                                        ' As in the receipt loop, the exclusion count in this
                                        ' diagnosis branch is read only for principal rows.
                                        If primaryicdcode = 1 Then
                                            If PrimaryCheck = True Then
                                                sb.AppendLine("More than one principal diagnosis found against " & bnid)
                                                bnerror = bnerror & "E"
                                            Else
                                                PrimaryCheck = True
                                            End If
                                            ExcludeId.Clear()
                                            ExcludeId = objbillcon.ExcludeIcd(Trim(ValICDMOH), sc_code)
                                            If ExcludeId.Tables(0).Rows.Count > 0 Then
                                                exlcdicd = exlcdicd + Val(ExcludeId.Tables(0).Rows(0)("count").ToString)
                                            End If
                                        End If
                                    Next
                                    If exlcdicd > 0 Then
                                        VAlexcludeicd = "X"
                                    End If
                                End If

                                recBilInvoice = New DataTable
                                ' Billing lines are read per bill from GetBILInvoiceDetails. They
                                ' are not checked for a claim form number, and a null Eclaimtype
                                ' defaults to 3.
                                recBilInvoice = objbillcon.GetBILInvoiceDetails(Slnmodule, hdnhosMulti.Value, Trim(Session("HoCode")))
                                ' One log line is written for every billing bill processed.
                                SaveTextToFile("BIL Bills Query Exection . Method: GetBILInvoiceDetails", "", "")
                                If recBilInvoice.Rows.Count > 0 Then
                                    For i2 = 0 To recBilInvoice.Rows.Count - 1
                                        valIPOP = IIf(IsDBNull(recBilInvoice.Rows(i2)("Type")), "", recBilInvoice.Rows(i2)("Type"))
                                        Dosslno = IIf(IsDBNull(recBilInvoice.Rows(i2)("Slno")), "", recBilInvoice.Rows(i2)("Slno"))
                                        If Not IsDBNull(recBilInvoice.Rows(i2)("InvDate")) Then
                                            Invdate = Format(recBilInvoice.Rows(i2)("InvDate"), "dd/MM/yyyy hh:mm:ss tt")
                                        Else
                                            Invdate = ""
                                        End If
                                        Dositem = IIf(IsDBNull(recBilInvoice.Rows(i2)("Itemdesc")), "", recBilInvoice.Rows(i2)("Itemdesc"))
                                        Dositemcode = IIf(IsDBNull(recBilInvoice.Rows(i2)("Itemcode")), "", recBilInvoice.Rows(i2)("Itemcode"))
                                        Doc_Moh = IIf(IsDBNull(recBilInvoice.Rows(i2)("Doc_Moh")), "", recBilInvoice.Rows(i2)("Doc_Moh"))

                                        Dim clcount As String

                                        clcount = IIf(IsDBNull(recBilInvoice.Rows(i2)("Bmc_Cnt")), "", recBilInvoice.Rows(i2)("Bmc_Cnt"))
                                        ServCode = IIf(IsDBNull(recBilInvoice.Rows(i2)("Ins_Approvalcode")), "", recBilInvoice.Rows(i2)("Ins_Approvalcode"))
                                        DocName = IIf(IsDBNull(recBilInvoice.Rows(i2)("Doc_Name")), "", recBilInvoice.Rows(i2)("Doc_Name"))

                                        ServDesc = IIf(IsDBNull(recBilInvoice.Rows(i2)("Servdesc")), "", recBilInvoice.Rows(i2)("Servdesc"))
                                        eclmtype = IIf(IsDBNull(recBilInvoice.Rows(i2)("Eclaimtype")), 3, recBilInvoice.Rows(i2)("Eclaimtype"))

                                        If IsDBNull(recBilInvoice.Rows(i2)("Qty")) Then
                                            Dquantitty = 0
                                        Else
                                            Dquantitty = Val(recBilInvoice.Rows(i2)("Qty"))
                                        End If
                                        If IsDBNull(recBilInvoice.Rows(i2)("Net")) Then
                                            Dnet = 0.0
                                        Else
                                            Dnet = Val(recBilInvoice.Rows(i2)("Net"))

                                        End If
                                        ' Zero-net billing lines are skipped and not numbered.
                                        If Dnet = 0 Then
                                            Continue For
                                        Else

                                            If IsDBNull(recBilInvoice.Rows(i2)("Ptpay")) Then
                                                Dptshare = 0.0
                                            Else
                                                Dptshare = Val(recBilInvoice.Rows(i2)("Ptpay"))

                                            End If
                                            totptshare = totptshare + Dptshare

                                            If Dositem = "" Then
                                                sb.AppendLine("Code not found for " & bnid & " In Activity " & recordcnt & "(" & ServDesc & ")")
                                                If Not bnerror.Contains("F") Then
                                                    bnerror = bnerror & "F"
                                                End If
                                            End If

                                            If Trim(Doc_Moh) = "" Then
                                                sb.AppendLine("Clinician not found against " & bnid & " In Activity " & recordcnt & "(" & DocName & ")")
                                                If Not bnerror.Contains("G") Then
                                                    bnerror = bnerror & "G"
                                                End If
                                            End If

                                            'invdate on between start and enddate
                                            If (Invdate <> "") Then
                                                Invdate = Invdate.Replace("-", "/")
                                                ' Billing line dates parse into docdtbil.
                                                If Not Me.InPageConvertToDateTime(Invdate, docdtbil, "dd/MM/yyyy hh:mm:ss tt") Then
                                                    GenFunc.RunScript(Me, "ShowError('Warning','Error in date');", False)
                                                    Exit Sub
                                                End If

                                            End If
                                            ' Billing line dates are clamped into the window, like
                                            ' IP and OP lines.
                                            If docdtbil > ipenddt Then
                                                Invdate = Format(ipenddt, "dd/MM/yyyy HH:mm")
                                            ElseIf docdtbil < ipstdt Then
                                                Invdate = Format(ipstdt, "dd/MM/yyyy HH:mm")
                                            Else
                                                Invdate = Format(docdtbil, "dd/MM/yyyy HH:mm")

                                            End If

                                            totcrd = totcrd + Val(Format(Dnet, hdnDecimal.Value))
                                            ' Last-line rounding applies here as well, keyed on
                                            ' the row index.
                                            If i2 = recBilInvoice.Rows.Count - 1 Then
                                                newgrs = Val(Format(totcrd, hdnDecimal.Value))
                                                newpat = Val(Format(credit, hdnDecimal.Value))
                                                If newgrs <> newpat Then
                                                    If Math.Abs(newpat - newgrs) < 1 Then
                                                        Dnet = Dnet + Val(Format((newpat - newgrs), hdnDecimal.Value))
                                                        totcrd = totcrd + Val(Format((newpat - newgrs), hdnDecimal.Value))
                                                    End If
                                                End If
                                            End If
                                        End If
                                        recordcnt = recordcnt + 1
                                    Next

                                End If
                                If bnerror <> "" Then
                                    Errorcnt = Errorcnt + 1
                                End If
                                ' Billing rows always use the normal column order, since they
                                ' never appear in top-up mode.
                                DtData.Rows.Add(Slnmodule, bncnt + 1, "BIL", billno, Format(DSBildetails.Rows(i)("BillDate"), "dd/MM/yyyy"), Pt, Ptname, Format(Double.Parse(net), hdnDecimal.Value), Format(Double.Parse(totptshare), hdnDecimal.Value), Format(Double.Parse(totcrd), hdnDecimal.Value), Format(Double.Parse(totptshare), hdnDecimal.Value), Format(Double.Parse(totcrd), hdnDecimal.Value), IIf(bnerror = "", "Y", "N"), bnerror, bnid, Insslno, Refund, [Type], ip_no, VAlexcludeicd, rmsrk, ptype, admitdate, visitno, visitdate, doctorid)

                                bncnt = bncnt + 1
                                newgrs = 0 : newpat = 0 : totcrd = 0 : totptshare = 0
                            End If
                        Next

                    End If
                End If
            End If

            ' doctorid is cleared again before the pharmacy section.
            doctorid = ""
            If chkPharmOnly.Checked = True Or hidSplit.Value = "N" Then
                ' With hidSplit "N", the pharmacy bills loaded above are listed only when
                ' chkPharmacy is ticked. With "Y" they are listed whenever this block runs, that
                ' is when chkPharmOnly is ticked.
                If hidSplit.Value = "Y" Or chkPharmacy.Checked = True Then

                    For i = 0 To DSPHdetails.Rows.Count - 1
                        recordcnt = 1
                        PrimaryCheck = False
                        bnerror = ""
                        ErrSplit = ""
                        Refund = ""
                        VAlexcludeicd = ""
                        Slnmodule = IIf(IsDBNull(DSPHdetails.Rows(i)("Slno")), "", DSPHdetails.Rows(i)("Slno"))
                        billno = IIf(IsDBNull(DSPHdetails.Rows(i)("BillNo")), "", DSPHdetails.Rows(i)("BillNo"))
                        billmode = IIf(IsDBNull(DSPHdetails.Rows(i)("BillMode")), "", DSPHdetails.Rows(i)("BillMode"))
                        ' As in the other visit-based modules, Vsc_Slno chooses the ICD source.
                        ip_no = IIf(IsDBNull(DSPHdetails.Rows(i)("Vsc_Slno")), "", DSPHdetails.Rows(i)("Vsc_Slno"))
                        Pt = IIf(IsDBNull(DSPHdetails.Rows(i)("Pt_No")), "", DSPHdetails.Rows(i)("Pt_No"))
                        ptype = IIf(IsDBNull(DSPHdetails.Rows(i)("ptype")), "", DSPHdetails.Rows(i)("ptype"))
                        MemId = IIf(IsDBNull(DSPHdetails.Rows(i)("Inc_Memberid")), "", DSPHdetails.Rows(i)("Inc_Memberid"))
                        CCardno = IIf(IsDBNull(DSPHdetails.Rows(i)("Ptc_Civilcardno")), "", DSPHdetails.Rows(i)("Ptc_Civilcardno"))
                        doctorid = IIf(IsDBNull(DSPHdetails.Rows(i)("Do_Code")), "", DSPHdetails.Rows(i)("Do_Code"))
                        sc_code = IIf(IsDBNull(DSPHdetails.Rows(i)("sc_Code")), "", DSPHdetails.Rows(i)("sc_Code"))
                        rmsrk = IIf(IsDBNull(DSPHdetails.Rows(i)("Hremarks")), "", DSPHdetails.Rows(i)("Hremarks"))
                        admitdate = ""
                        visitno = IIf(IsDBNull(DSPHdetails.Rows(i)("visitno")), "", DSPHdetails.Rows(i)("visitno"))
                        visitdate = IIf(IsDBNull(DSPHdetails.Rows(i)("VisitDate")), "", DSPHdetails.Rows(i)("VisitDate"))
                        If Not IsDBNull(DSPHdetails.Rows(i)("StartDate")) Then
                            Ipstdate = Format(DSPHdetails.Rows(i)("StartDate"), "dd/MM/yyyy hh:mm:ss tt")
                        Else
                            Ipstdate = ""
                        End If

                        net = IIf(IsDBNull(DSPHdetails.Rows(i)("Net")), 0, DSPHdetails.Rows(i)("Net"))
                        credit = IIf(IsDBNull(DSPHdetails.Rows(i)("Credit")), 0, DSPHdetails.Rows(i)("Credit"))
                        ptpay = IIf(IsDBNull(DSPHdetails.Rows(i)("PtPay")), 0, DSPHdetails.Rows(i)("PtPay"))
                        If Not IsDBNull(DSPHdetails.Rows(i)("BillDate")) Then
                            'bill date is the start date when no start date is given
                            If Ipstdate = "" Then
                                Ipstdate = Format(DSPHdetails.Rows(i)("BillDate"), "dd/MM/yyyy hh:mm:ss tt")
                            End If
                            ' The bill date is the end of the pharmacy window.
                            Ipenddate = Format(DSPHdetails.Rows(i)("BillDate"), "dd/MM/yyyy hh:mm:ss tt")
                        Else
                            Ipenddate = ""
                        End If

                        msh_code = Slnmodule.Substring(0, 4)
                        If (Ipstdate <> "") Then
                            Ipstdate = Ipstdate.Replace("-", "/")
                            If Not Me.InPageConvertToDateTime(Ipstdate, ipstdt, "dd/MM/yyyy hh:mm:ss tt") Then
                                GenFunc.RunScript(Me, "ShowError('Warning','Error in date');", False)
                                Exit Sub
                            End If
                        End If
                        If (Ipenddate <> "") Then
                            Ipenddate = Ipenddate.Replace("-", "/")
                            If Not Me.InPageConvertToDateTime(Ipenddate, ipenddt, "dd/MM/yyyy hh:mm:ss tt") Then
                                GenFunc.RunScript(Me, "ShowError('Warning','Error in date');", False)
                                Exit Sub
                            End If
                        End If

                        If ipstdt > ipenddt Then
                            Ipstdate = Format(ipstdt, "dd/MM/yyyy HH:mm")
                            Ipenddate = Format(ipstdt, "dd/MM/yyyy HH:mm")
                            ipenddt = ipstdt
                        Else
                            Ipstdate = Format(ipstdt, "dd/MM/yyyy HH:mm")
                            Ipenddate = Format(ipenddt, "dd/MM/yyyy HH:mm")
                        End If

                        Ptname = IIf(IsDBNull(DSPHdetails.Rows(i)("Ptname")), "", DSPHdetails.Rows(i)("Ptname"))
                        Insslno = IIf(IsDBNull(DSPHdetails.Rows(i)("Ins_Slno")), "", DSPHdetails.Rows(i)("Ins_Slno"))
                        [Type] = IIf(IsDBNull(DSPHdetails.Rows(i)("Type")), "", DSPHdetails.Rows(i)("Type"))
                        ' bnid uses the PBL prefix.
                        bnid = "PBL" + "-" + billmode + "-" + msh_code + "-" + billno
                        If Trim(MemId) = "" Then
                            sb.AppendLine("MemberID not found for " & bnid)
                            bnerror = bnerror & "A"
                        End If
                        If Trim(Pt) = "" Then
                            sb.AppendLine("PatientID not found for " & bnid)
                            bnerror = bnerror & "B"
                        End If

                        'Refund
                        recrefunddetails = New DataTable
                        ' Same refund netting as for IP bills, using the pharmacy refund master.
                        recrefunddetails = objbillcon.GetPBLrefunddetials(Slnmodule, hdnhosMulti.Value, Trim(Session("HoCode")))
                        oldgrs = 0 : oldpat = 0 : oldcrd = 0
                        If recrefunddetails.Rows.Count > 0 Then
                            oldgrs = IIf(IsDBNull(recrefunddetails.Rows(0)("Net")), 0, recrefunddetails.Rows(0)("Net"))
                            oldpat = IIf(IsDBNull(recrefunddetails.Rows(0)("Ptpay")), 0, recrefunddetails.Rows(0)("Ptpay"))
                            oldcrd = IIf(IsDBNull(recrefunddetails.Rows(0)("Credit")), 0, recrefunddetails.Rows(0)("Credit"))
                        End If
                        net = net - oldgrs
                        credit = credit - oldcrd
                        ptpay = ptpay - oldpat
                        If (oldgrs + oldcrd + oldpat) > 0 Then
                            Refund = "Y"
                        End If

                        If credit <= 0 Then
                            Continue For
                        Else

                            'check conversion
                            DocOldSubcredit = 0 : DocOldSubnet = 0 : DocOldSubptpay = 0
                            recconversiondetails = New DataTable
                            ' The PBL tag asks for conversions recorded against pharmacy bills.
                            recconversiondetails = objbillcon.GetconversionDetails(Slnmodule, "PBL", hdnhosMulti.Value, Trim(Session("HoCode")))
                            If recconversiondetails.Rows.Count > 0 Then
                                DocOpSubCredit = IIf(IsDBNull(recconversiondetails.Rows(0)("Subcredit")), 0, recconversiondetails.Rows(0)("Subcredit"))
                                DocOpSubNet = IIf(IsDBNull(recconversiondetails.Rows(0)("Subnet")), 0, recconversiondetails.Rows(0)("Subnet"))
                                DocOpSubPtpay = IIf(IsDBNull(recconversiondetails.Rows(0)("Subptpay")), 0, recconversiondetails.Rows(0)("Subptpay"))
                                DocOldSubcredit = IIf(IsDBNull(recconversiondetails.Rows(0)("Orgcredit")), 0, recconversiondetails.Rows(0)("Orgcredit"))
                                DocOldSubnet = IIf(IsDBNull(recconversiondetails.Rows(0)("Orgnet")), 0, recconversiondetails.Rows(0)("Orgnet"))
                                DocOldSubptpay = IIf(IsDBNull(recconversiondetails.Rows(0)("Orgptpay")), 0, recconversiondetails.Rows(0)("Orgptpay"))
                            End If
                            If credit = DocOldSubcredit And ptpay = DocOldSubptpay And net = DocOldSubnet Then
                                credit = DocOpSubCredit
                                ptpay = DocOpSubPtpay
                                net = DocOpSubNet
                            End If

                            'rounding off to get exact net gross
                            Dim granoff As Double
                            Dim panoff As Double
                            granoff = Val(Format(net, hdnDecimal.Value))
                            panoff = Val(Format(credit + ptpay, hdnDecimal.Value))
                            If granoff < panoff Then
                                ' Pharmacy bills use the same gap-under-1 tolerance as OP bills.
                                If Math.Abs(panoff - granoff) < 1 Then
                                    ptpay = Val(Format(net - credit, hdnDecimal.Value))
                                Else
                                    ' The message has the same meaning as in the other modules but
                                    ' different capitalisation, so a search of the error file
                                    ' should ignore case.
                                    sb.AppendLine("Gross should be Greater than or Equal to Net + Patient Share for " & bnid)
                                    bnerror = bnerror & "C"
                                End If
                            End If
                            granoff = 0
                            panoff = 0

                            If ip_no <> "" Then
                                recicdcode = New DataTable
                                recicdcode = objbillcon.GetOPIcdCode(ip_no, doctorid, hdnhosMulti.Value, Trim(Session("HoCode")))
                                If recicdcode.Rows.Count = 0 Then
                                    sb.AppendLine("ICD Details not found for " & bnid)
                                    bnerror = bnerror & "D"
                                End If
                                exlcdicd = 0
                                For i1 = 0 To recicdcode.Rows.Count - 1
                                    ValICDMOH = IIf(IsDBNull(recicdcode.Rows(i1)("Icd_Code")), "", recicdcode.Rows(i1)("Icd_Code"))
                                    If IsDBNull(recicdcode.Rows(i1)("Primary")) Then
                                        primaryicdcode = 0
                                    Else
                                        primaryicdcode = Val(recicdcode.Rows(i1)("Primary"))
                                    End If
                                    If primaryicdcode = 1 Then
                                        If PrimaryCheck = True Then
                                            sb.AppendLine("More than one principal diagnosis found against " & bnid)
                                            bnerror = bnerror & "E"
                                        Else
                                            PrimaryCheck = True
                                        End If
                                    End If
                                    ExcludeId.Clear()
                                    ExcludeId = objbillcon.ExcludeIcd(Trim(ValICDMOH), sc_code)
                                    If ExcludeId.Tables(0).Rows.Count > 0 Then
                                        exlcdicd = exlcdicd + Val(ExcludeId.Tables(0).Rows(0)("count").ToString)
                                    End If
                                Next i1
                                If exlcdicd > 0 Then
                                    VAlexcludeicd = "X"
                                End If
                            Else
                                recicddiagnosis = New DataTable
                                ' The pharmacy diagnosis lookup uses the PBL tag.
                                recicddiagnosis = objbillcon.GetOPbilldiagnosisICD(Slnmodule, "PBL")
                                If recicddiagnosis.Rows.Count = 0 Then
                                    sb.AppendLine("ICD Details not found for " & bnid)
                                    bnerror = bnerror & "D"
                                End If
                                exlcdicd = 0
                                For i1 = 0 To recicddiagnosis.Rows.Count - 1
                                    ValICDMOH = IIf(IsDBNull(recicddiagnosis.Rows(i1)("Icd_Code")), "", recicddiagnosis.Rows(i1)("Icd_Code"))
                                    If IsDBNull(recicddiagnosis.Rows(i1)("Primary")) Then
                                        primaryicdcode = 0
                                    Else
                                        primaryicdcode = Val(recicddiagnosis.Rows(i1)("Primary"))
                                    End If
                                    ' As in the receipt loop, the exclusion count in this
                                    ' diagnosis branch is read only for principal rows.
                                    If primaryicdcode = 1 Then
                                        If PrimaryCheck = True Then
                                            sb.AppendLine("More than one principal diagnosis found against " & bnid)
                                            bnerror = bnerror & "E"
                                        Else
                                            PrimaryCheck = True
                                        End If
                                        ExcludeId.Clear()
                                        ExcludeId = objbillcon.ExcludeIcd(Trim(ValICDMOH), sc_code)
                                        If ExcludeId.Tables(0).Rows.Count > 0 Then
                                            exlcdicd = exlcdicd + Val(ExcludeId.Tables(0).Rows(0)("count").ToString)
                                        End If
                                    End If

                                Next i1
                                If exlcdicd > 0 Then
                                    VAlexcludeicd = "X"
                                End If

                            End If
                            ' dgf starts as an empty table, so it has no rows unless the lookup
                            ' below fills it.
                            dgf = New DataTable
                            ' This test repeats the enclosing condition, so inside this block the
                            ' pharmacy lines are always fetched.
                            If chkPharmOnly.Checked = True Or hidSplit.Value = "N" Then
                                ' Pharmacy lines are read per bill, with hidSplit passed on; a
                                ' null Eclaimtype defaults to 5.
                                dgf = objbillcon.GetPBLInvoiceDetails(Slnmodule, hidSplit.Value, hdnhosMulti.Value, Trim(Session("HoCode")))
                                SaveTextToFile("PBL Bills Query Exection . Method: GetPBLInvoiceDetails", "", "")
                            End If
                            If dgf.Rows.Count > 0 Then

                                For i2 = 0 To dgf.Rows.Count - 1
                                    valIPOP = IIf(IsDBNull(dgf.Rows(i2)("Type")), "", dgf.Rows(i2)("Type"))
                                    Dosslno = IIf(IsDBNull(dgf.Rows(i2)("Slno")), "", dgf.Rows(i2)("Slno"))
                                    If Not IsDBNull(dgf.Rows(i2)("InvDate")) Then
                                        Invdate = Format(dgf.Rows(i2)("InvDate"), "dd/MM/yyyy hh:mm:ss tt")
                                    Else
                                        Invdate = ""
                                    End If
                                    Dositem = IIf(IsDBNull(dgf.Rows(i2)("Itemdesc")), "", dgf.Rows(i2)("Itemdesc"))
                                    Dositemcode = IIf(IsDBNull(dgf.Rows(i2)("Itemcode")), "", dgf.Rows(i2)("Itemcode"))
                                    Doc_Moh = IIf(IsDBNull(dgf.Rows(i2)("Doc_Moh")), "", dgf.Rows(i2)("Doc_Moh"))
                                    DocName = IIf(IsDBNull(dgf.Rows(i2)("Doc_Name")), "", dgf.Rows(i2)("Doc_Name"))
                                    ServDesc = IIf(IsDBNull(dgf.Rows(i2)("Servdesc")), "", dgf.Rows(i2)("Servdesc"))
                                    eclmtype = IIf(IsDBNull(dgf.Rows(i2)("Eclaimtype")), 5, dgf.Rows(i2)("Eclaimtype"))
                                    ClaimNo = IIf(IsDBNull(dgf.Rows(i2)("claimFormNo")), "", dgf.Rows(i2)("claimFormNo"))

                                    If IsDBNull(dgf.Rows(i2)("Qty")) Then
                                        Dquantitty = 0
                                    Else
                                        Dquantitty = Val(dgf.Rows(i2)("Qty"))
                                    End If
                                    If IsDBNull(dgf.Rows(i2)("Loose")) Then
                                        DLoosee = 0
                                    Else
                                        DLoosee = Val(dgf.Rows(i2)("Loose"))
                                    End If

                                    If IsDBNull(dgf.Rows(i2)("Net")) Then
                                        Dnet = 0.0
                                    Else
                                        Dnet = Val(dgf.Rows(i2)("Net"))

                                    End If
                                    ' Zero-net pharmacy lines are skipped and not numbered.
                                    If Dnet = 0 Then
                                        Continue For
                                    Else

                                        If IsDBNull(dgf.Rows(i2)("Ptpay")) Then
                                            Dptshare = 0.0
                                        Else
                                            Dptshare = Val(dgf.Rows(i2)("Ptpay"))

                                        End If

                                        totptshare = totptshare + Dptshare
                                        If Dositem = "" Then
                                            sb.AppendLine("Code not found for " & bnid & " In Activity " & recordcnt & "(" & ServDesc & ")")
                                            If Not bnerror.Contains("F") Then
                                                bnerror = bnerror & "F"
                                            End If
                                        End If

                                        If Trim(Doc_Moh) = "" Then
                                            sb.AppendLine("Clinician not found against " & bnid & " In Activity " & recordcnt & "(" & DocName & ")")
                                            If Not bnerror.Contains("G") Then
                                                bnerror = bnerror & "G"
                                            End If
                                        End If
                                        ' Pharmacy lines are checked for claim form numbers, as IP
                                        ' and OP lines are.
                                        If claimReq <> "" Then
                                            If ClaimNo = "" Then
                                                sb.AppendLine("Claim Form Number not found against " & bnid & " In Activity " & recordcnt & "(" & DocName & ")")
                                                If Not bnerror.Contains("G") Then
                                                    bnerror = bnerror & "G"
                                                End If
                                            End If
                                        End If

                                        'invdate on between start and enddate
                                        If (Invdate <> "") Then
                                            Invdate = Invdate.Replace("-", "/")
                                            ' Pharmacy line dates parse into docdtPbl.
                                            If Not Me.InPageConvertToDateTime(Invdate, docdtPbl, "dd/MM/yyyy hh:mm:ss tt") Then
                                                GenFunc.RunScript(Me, "ShowError('Warning','Error in date');", False)
                                                Exit Sub
                                            End If

                                        End If
                                        ' Pharmacy line dates are clamped into the window from the
                                        ' start date to the bill date.
                                        If docdtPbl > ipenddt Then
                                            Invdate = Format(ipenddt, "dd/MM/yyyy HH:mm")
                                        ElseIf docdtPbl < ipstdt Then
                                            Invdate = Format(ipstdt, "dd/MM/yyyy HH:mm")
                                        Else
                                            Invdate = Format(docdtPbl, "dd/MM/yyyy HH:mm")

                                        End If
                                        totcrd = totcrd + Val(Format(Dnet, hdnDecimal.Value))
                                        ' The last-row rounding matches the other modules.
                                        If i2 = dgf.Rows.Count - 1 Then
                                            newgrs = Val(Format(totcrd, hdnDecimal.Value))
                                            newpat = Val(Format(credit, hdnDecimal.Value))
                                            If newgrs <> newpat Then
                                                If Math.Abs(newpat - newgrs) < 1 Then
                                                    Dnet = Dnet + Val(Format((newpat - newgrs), hdnDecimal.Value))
                                                    totcrd = totcrd + Val(Format((newpat - newgrs), hdnDecimal.Value))
                                                End If
                                            End If
                                        End If
                                    End If
                                    recordcnt = recordcnt + 1
                                Next
                            End If

                            If bnerror <> "" Then
                                Errorcnt = Errorcnt + 1
                            End If
                            If ChkTop.Checked = False Then
                                ' Same column layout and top-up swap as the IP rows.
                                DtData.Rows.Add(Slnmodule, bncnt + 1, "PBL", billno, Format(DSPHdetails.Rows(i)("BillDate"), "dd/MM/yyyy"), Pt, Ptname, Format(Double.Parse(net), hdnDecimal.Value), Format(Double.Parse(totptshare), hdnDecimal.Value), Format(Double.Parse(totcrd), hdnDecimal.Value), Format(Double.Parse(totptshare), hdnDecimal.Value), Format(Double.Parse(totcrd), hdnDecimal.Value), IIf(bnerror = "", "Y", "N"), bnerror, bnid, Insslno, Refund, [Type], ip_no, VAlexcludeicd, rmsrk, ptype, admitdate, visitno, visitdate, doctorid)
                            Else
                                ' In top-up mode pharmacy rows swap the two totals, as IP and OP
                                ' rows do.
                                DtData.Rows.Add(Slnmodule, bncnt + 1, "PBL", billno, Format(DSPHdetails.Rows(i)("BillDate"), "dd/MM/yyyy"), Pt, Ptname, Format(Double.Parse(net), hdnDecimal.Value), Format(Double.Parse(totcrd), hdnDecimal.Value), Format(Double.Parse(totptshare), hdnDecimal.Value), Format(Double.Parse(totcrd), hdnDecimal.Value), Format(Double.Parse(totptshare), hdnDecimal.Value), IIf(bnerror = "", "Y", "N"), bnerror, bnid, Insslno, Refund, [Type], ip_no, VAlexcludeicd, rmsrk, ptype, admitdate, visitno, visitdate, doctorid)
                            End If
                            ' bncnt ends equal to the number of rows added across all modules.
                            bncnt = bncnt + 1
                            newgrs = 0 : newpat = 0 : totcrd = 0 : totptshare = 0
                        End If

                    Next

                End If
            End If
            ' Each AppendLine adds at least the two line-break characters, so this is true once sb
            ' holds any message.
            If sb.Length - 1 > 0 Then
                'Writing the error messages to a text file
                Dim mappath As String = Server.MapPath(".") + "\ReportFolder\"
                Dim dir_info As String() = System.IO.Directory.GetFiles(Server.MapPath(".") + "\ReportFolder\", "*Doc*.txt")
                If System.IO.File.Exists(mappath) Then
                    System.IO.File.Delete(mappath)
                End If
                ' The file is named Doc, then the from-date and to-date as dd-MM-yyyy, then
                ' payerid, with a .txt extension, inside ReportFolder. CreateText overwrites an
                ' existing file, so a rerun with the same range and payer replaces the earlier
                ' one. hidErrorpath receives the name without the folder.
                mappath = mappath + "Doc" + Format(Fdte, "dd-MM-yyyy") + "-" + Format(Tdte, "dd-MM-yyyy") + "-" + payerid + ".txt"
                ' CreateText creates the file, or truncates an existing one, for UTF-8 text.
                Dim fs As System.IO.StreamWriter = System.IO.File.CreateText(mappath)
                hidErrorpath.Value = "Doc" + Format(Fdte, "dd-MM-yyyy") + "-" + Format(Tdte, "dd-MM-yyyy") + "-" + payerid + ".txt"
                ' sb already ends with a line break from its last AppendLine, and WriteLine adds
                ' one more.
                fs.WriteLine(sb.ToString)
                fs.Close()
                ' The error button shown here can still be hidden further down, depending on
                ' Errorcnt.
                btnError.Visible = True
            Else
                btnError.Visible = False
            End If
        Catch ex As Exception
            ' When erstring was already set by DateTimevalid, that text is shown instead of the
            ' exception message. Execution then continues and binds the rows collected so far.
            ' Otherwise the exception message is shown and the method returns without binding.
            If erstring <> "" Then
                RunScript("ShowError('Warning','" + erstring + "');", True)
            Else
                ' JavaScriptStringEncode escapes quotes and line breaks, so the message fits
                ' inside the single-quoted script argument.
                erstring = HttpUtility.JavaScriptStringEncode(ex.Message)
                RunScript("ShowError('Warning','" + erstring + "');", True)
                ' Returning here skips the binding step, so no rows from this run reach the grid.
                Exit Sub
            End If

        End Try
        ' The grid and its panels are shown only when at least one bill produced a row.
        If DtData.Rows.Count > 0 Then
            ' trDetails is the row that holds the grid area. It is shown only when bills were
            ' found.
            trDetails.Visible = True
            Dim dataView As DataView
            dataView = New DataView(DtData)
            Dim column As DataColumn
            column = New DataColumn()
            Dim objDB As Cylaza.Mediware.CAS.Domain.SettingsBLL
            Dim dtoObj As Cylaza.Mediware.CAS.Core.HospitalSettingsDto
            objDB = New Cylaza.Mediware.CAS.Domain.SettingsBLL
            dtoObj = New Cylaza.Mediware.CAS.Core.HospitalSettingsDto

            ' DtData is bound directly, with the column names added earlier in the method.
            dgEclaim.DataSource = DtData
            dgEclaim.DataBind()
            trXml.Style("display") = "block"
            divSelForm.Style("display") = "block"
            DivRightSummary.Style("display") = "block"
            divTotal.Style("display") = "block"
            spnHide.Style("display") = "block"
            DivLegendBar.Style("display") = "block"
            ' Both heights come from hidden fields, so the list and the summary take the sizes set
            ' on the page.
            divlist.Style("height") = hidheight.Value
            DivRightSummary.Style("height") = hidrsumheight.Value

            ' Visibility now follows Errorcnt, replacing the setting made when the error file was
            ' written.
            If Errorcnt = 0 Then
                btnError.Visible = False
            Else
                btnError.Visible = True
            End If

            ' When every row is in error, generation is hidden. Otherwise the filters are locked
            ' for the generation step and a sub reference number is prepared.
            If Errorcnt = dgEclaim.Items.Count Then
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
                ' A sub reference number is generated only when at least one row is free of
                ' errors.
                GenerateSubRefNo()
            End If

            Dim txtRemarks As System.Web.UI.HtmlControls.HtmlTextArea
            Dim chk1 As System.Web.UI.WebControls.CheckBox
            Dim cnt1 As Integer
            ' Each row's remarks box gets its disabled attribute from that row's select checkbox.
            For cnt1 = 0 To dgEclaim.Items.Count - 1
                ' FindControl looks up the remarks box and the select checkbox by ID inside each
                ' grid item.
                txtRemarks = CType(dgEclaim.Items(cnt1).FindControl("txtremarks"), System.Web.UI.HtmlControls.HtmlTextArea)
                chk1 = CType(dgEclaim.Items(cnt1).FindControl("chkSelect"), System.Web.UI.WebControls.CheckBox)
                If chk1.Checked = False Then
                    txtRemarks.Attributes.Item("disabled") = ""
                Else
                    txtRemarks.Attributes.Item("disabled") = "disabled"
                End If

            Next
        Else
            ' With no rows the grid is emptied and hidRefno cleared before the warning.
            trDetails.Visible = False
            ' Binding Nothing clears any rows left from an earlier search.
            dgEclaim.DataSource = Nothing
            dgEclaim.DataBind()
            ' hidRefno is emptied along with the grid.
            hidRefno.Value = ""
            RunScript("ShowError('Warning','No invoice found.. ');", True)
            ' Focus returns to the TPA name area after the warning.
            Div_TPAName.Focus()
        End If
    End Sub
End Class
