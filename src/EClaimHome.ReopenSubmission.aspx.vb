' Reopens a saved claim submission when its Edit button is clicked in the search grid, loading it
' into the selection form in read-only mode. It reads the submission's header row to fill the
' period and the insurer or TPA names, then builds one of three pick-lists as HTML: the insurers
' under a TPA, the networks under a TPA, or the networks under a single insurer. Entries that
' match the submission's saved codes are drawn checked and are written into hidden fields for page
' script. Last, it switches the visible panels, locks the criteria inputs, clears the claim grid
' and calls GetInvoiceDetailsWithRefno.
Imports Cylaza.Sysatro.CAS.Domain
Partial Class Insurance_EClaimHome
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Only the "Edit" command is handled, and every other command name falls through with no
    ''' effect.
    ''' </summary>
    Protected Sub dgSubSearch_ItemCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles dgSubSearch.ItemCommand
        If e.CommandName = "Edit" Then
            ' CommandArgument must convert to an integer submission id, or CInt throws before any
            ' control is changed.
            Dim intExId As Integer = CInt(e.CommandArgument)
            Dim Resultds As New DataSet
            Dim InpatientBills As New DataSet
            Dim claimBll As New EClaimBLL
            ' Only the first row of this table is read; when it has no rows, every field-filling
            ' step is skipped, but the panel switching after this block still runs.
            Dim dt As DataTable = claimBll.Getdgsubsearch(intExId)
            If dt.Rows.Count > 0 Then
                hdn_concat.Value = ""
                txtSubRefNo.Value = intExId
                If Not IsDBNull(dt.Rows(0).Item("Ind_Subfrom")) Then
                    ' Dates are shown day first, then month, then the four-digit year; a null date
                    ' leaves whatever value the textbox already held.
                    txtFrom.Value = Format(dt.Rows(0).Item("Ind_Subfrom"), "dd/MM/yyyy")
                End If
                If Not IsDBNull(dt.Rows(0).Item("Ind_Subto")) Then
                    txtTo.Value = Format(dt.Rows(0).Item("Ind_Subto"), "dd/MM/yyyy")
                End If
                Dim TPAcode As String
                ' A non-empty TPA code sends the submission down the TPA branch below, and a null
                ' code becomes "" and sends it down the single-insurer branch.
                If Not IsDBNull(dt.Rows(0).Item("Inc_Tpcode")) Then
                    TPAcode = dt.Rows(0).Item("Inc_Tpcode")
                Else
                    TPAcode = ""
                End If
                ' The insurer code is used only in the non-TPA branch, where it is stored in
                ' HidInsCode for the network lookup.
                Dim incode As String = IIf(IsDBNull(dt.Rows(0).Item("Inc_Incode")), "", dt.Rows(0).Item("Inc_Incode"))
                txtInsurance.Value = IIf(IsDBNull(dt.Rows(0).Item("INC_DESC")), "", dt.Rows(0).Item("INC_DESC"))
                Div_TPAName.Value = IIf(IsDBNull(dt.Rows(0).Item("TPA_NAME")), "", dt.Rows(0).Item("TPA_NAME"))
                Dim pharmonly As String
                ' The pharmacy-only flag is applied near the end, and only when hidSplit is not
                ' "N"; a value of "Y" ticks the box and anything else clears it.
                If Not IsDBNull(dt.Rows(0).Item("Inc_Pharmonly")) Then
                    pharmonly = dt.Rows(0).Item("Inc_Pharmonly")
                Else
                    pharmonly = ""
                End If
                ' TPA branch: the free-text insurer row is hidden and the TPA code goes into
                ' hidTPACode, which the insurer and network lookups below read.
                If TPAcode <> "" Then
                    txtInsurance.Visible = False
                    trInsurance.Visible = False
                    hidTPACode.Value = TPAcode
                    Dim insurancedt As DataTable
                    Dim policycodedt As DataTable
                    ' Both lookups are keyed on the submission id: insurancedt supplies the
                    ' submission's insurer codes, and policycodedt supplies its in_code and
                    ' po_code pairs.
                    insurancedt = claimBll.GetIncode(intExId)
                    policycodedt = claimBll.Getpolicycode(intExId)
                    Dim policycode As String
                    If policycodedt.Rows.Count > 0 Then
                        policycode = IIf(IsDBNull(policycodedt.Rows(0).Item("po_code")), "", policycodedt.Rows(0).Item("po_code"))
                    End If
                    ' When policycodedt has no rows, policycode is never assigned and stays
                    ' Nothing, and in VB Nothing = "" is True, so the insurer list below is built.
                    ' Only the first policy row's po_code decides between the insurer list and the
                    ' network list.
                    If policycode = "" Then
                        ' The insurer list is built only when the submission has at least one
                        ' insurer row; with none, divNurseStationSel1 is left unchanged.
                        If insurancedt.Rows.Count > 0 Then
                            ' Every insurer under the TPA is listed, and one is ticked only when
                            ' its in_code equals some in_code in insurancedt.
                            Dim insurancefortpa As DataTable = claimBll.GetInsuranceforTPA(hidTPACode.Value)
                            Dim BIN_CODE As String
                            Dim incode1 As String
                            If insurancefortpa.Rows.Count > 0 Then
                                ' An unticked network box marks the submission as standard,
                                ' insurer-based, rather than network-based.
                                chkNetwork.Checked = False 'Standard base Insurance
                                chkNetwork.Enabled = True
                                lblNurseStationName.Text = "Insurnace Company"
                                Dim Itext As String
                                Itext = ""
                                ' cnt restarts at zero, so the checkbox ids run chkProcedure1,
                                ' chkProcedure2 and so on in list order, and the final cnt is the
                                ' number of entries listed.
                                cnt = 0
                                Itext = "<ul><span style=""line-height: 10px;margin-top: -10px;"" class='DocSelTitle'>Select Insurance Company<input type='checkbox' id='ChkAll' runat='server' style='float: right;margin-right: 30px;margin-top: -1px;'/></span> <img id='imgNurseClose' src='../Img/whiteclose.png' title='Close' class='BoxClose' style='background: rgb(100, 93, 93);width: 20px;height: 20px;margin-right: -3px;margin-top:-5px;opacity: 100;'>"
                                ' Each TPA insurer is compared with every submission insurer; for
                                ' example, a TPA list of C1, C2 and C3 with a submission holding
                                ' only C2 ticks just C2.
                                For Each dr As DataRow In insurancefortpa.Rows
                                    Dim clsActive As String = ""
                                    Dim chkd As String = ""
                                    BIN_CODE = dr("in_code")
                                    For Each drs As DataRow In insurancedt.Rows
                                        incode1 = drs("in_code")
                                        If incode1 = BIN_CODE Then
                                            clsActive = " class='Active' "
                                            chkd = " checked='checked' "
                                            ' The matched code is appended to Stextn, and a comma
                                            ' is inserted only when Stextn already holds text, so
                                            ' matches C2 then C5 add "C2,C5".
                                            Stextn = Stextn & IIf(Stextn <> "", ",", "") & "" & Trim(drs("IN_CODE").ToString()) & ""
                                        End If
                                    Next
                                    cnt = cnt + 1
                                    ' Attribute values pass through HtmlAttr and the shown name
                                    ' through Server.HtmlEncode, after proper-casing, so "NORTH
                                    ' STAR" is shown as "North Star".
                                    Itext = Itext & "<li data-nscode=" & HtmlAttr(dr("IN_CODE")) & " data-incname=" & HtmlAttr(dr("INC_DESC")) & " data-pocpayerid=" & HtmlAttr(dr("InC_payerid")) & "><a href='#' " & clsActive & ">" & Server.HtmlEncode(Trim(StrConv(Trim(dr("INC_DESC")), VbStrConv.ProperCase))) & "<input type='checkbox' " & chkd & " id=chkProcedure" & cnt.ToString & " style='float: right;margin-right: 19px;top: 3px;'/></a></li>"
                                    ' Only ticked insurers are added to hdn_concat, and unticked
                                    ' ones appear in the HTML alone.
                                    If clsActive = " class='Active' " Then
                                        If hdn_concat.Value = "" Then
                                            ' Each ticked entry is stored as code#name#payerid,
                                            ' and entries are joined with "||". A missing payer id
                                            ' is written as two single quotes, for example
                                            ' "C1#North#P7||C2#South#''". hdn_concat is
                                            ' cleared when the submission is opened, so it holds
                                            ' this submission's entries only.
                                            hdn_concat.Value = dr("IN_CODE") & "#" & dr("INC_DESC") & "#" & IIf(IsDBNull(dr("InC_payerid")), "''", dr("InC_payerid"))
                                        Else
                                            hdn_concat.Value = hdn_concat.Value + "||" & dr("IN_CODE") & "#" & dr("INC_DESC") & "#" & IIf(IsDBNull(dr("InC_payerid")), "''", dr("InC_payerid"))
                                        End If
                                    End If
                                Next
                                ' The OK and Cancel buttons are written as plain markup inside
                                ' InnerHtml, so runat='server' is not processed and they exist
                                ' only as client-side elements.
                                Itext = Itext & "</ul>"
                                Itext = Itext & "<div Style='background-color: #e4e4e4; text-align: right;'>"
                                Itext = Itext & "<input type='button' class='NewButton' id='btnNurseOk' value='OK' runat='server' style='width: 55px;margin-top: 5px;margin-bottom: 5px;'/>"
                                Itext = Itext & "<input type='button' class='NewButton' id='btnNurseClose' value='Cancel' runat='server' style='width: 55px;margin-left: 4px' />"
                                Itext = Itext & "</div>"
                                ' Setting InnerHtml replaces any list left from a submission
                                ' opened earlier.
                                divNurseStationSel1.InnerHtml = Itext
                                lblNurseStationName.Text = "Insurance Company"
                                ' hdnNscode gets the comma-joined ticked codes, while hdn_count
                                ' gets the count of all listed entries, ticked or not.
                                hdnNscode.Value = Stextn
                                hdn_count.Value = cnt
                            Else
                                ' When the TPA has no insurers, the list is emptied and hidden
                                ' through client script.
                                divNurseStationSel1.InnerHtml = ""
                                RunScript("$('#divNurseStationSel1').hide();", True)
                            End If
                        End If
                    ElseIf policycode <> "" Then
                        ' Network branch: a TPA network is ticked only when both in_code and
                        ' po_code equal a single policy row; for example, network (C1,P9) is
                        ' ticked by a policy row (C1,P9) but not by (C2,P9).
                        Dim networkdetails As DataTable = claimBll.GetNetworkDetails(hidTPACode.Value)
                        cnt = 0
                        If networkdetails.Rows.Count > 0 Then
                            chkNetwork.Checked = True 'Network Base Insurance
                            chkNetwork.Enabled = True
                            lblNurseStationName.Text = "Network"
                            Dim menu As String
                            Dim chkd As String
                            Dim clsActive As String
                            menu = ""
                            menu = "<ul><span style=""line-height: 10px;margin-top: -10px;"" class='DocSelTitle'>Select Network<input type='checkbox' id='ChkAll' runat='server' style='float: right;margin-right: 30px;margin-top: -1px;'/></span> <img id='imgNurseClose' src='../Img/whiteclose.png' title='Close' class='BoxClose' style='background: rgb(100, 93, 93);width: 20px;height: 20px;margin-right: -3px;margin-top:-5px;opacity: 100;'>"
                            For Each dr As DataRow In networkdetails.Rows
                                clsActive = ""
                                chkd = ""
                                ' Null codes on either side are turned into "", so two rows that
                                ' both lack a code still compare equal on that code.
                                Dim BIN_CODE As String = IIf(IsDBNull(dr("in_code")), "", dr("in_code"))
                                Dim BPO_CODE As String = IIf(IsDBNull(dr("po_code")), "", dr("po_code"))
                                Dim IN_CODE1, PO_CODE1 As String
                                For Each drs As DataRow In policycodedt.Rows
                                    IN_CODE1 = IIf(IsDBNull(drs("in_code")), "", drs("in_code"))
                                    PO_CODE1 = IIf(IsDBNull(drs("po_code")), "", drs("po_code"))
                                    If IN_CODE1 = BIN_CODE And PO_CODE1 = BPO_CODE Then
                                        clsActive = " class='Active' "
                                        chkd = " checked='checked' "
                                        ' Stextn collects the matched po codes and Ttextn the
                                        ' paired in codes in the same order, so the k-th item in
                                        ' each list comes from the same policy row.
                                        Stextn = Stextn & IIf(Stextn <> "", ",", "") & "" & Trim(drs("PO_CODE").ToString()) & ""
                                        Ttextn = Ttextn & IIf(Ttextn <> "", ",", "") & "" & Trim(drs("IN_CODE").ToString()) & ""
                                    End If
                                Next
                                cnt = cnt + 1
                                ' Each entry is labelled as the network name, a hyphen, then the
                                ' insurer name, and it carries an extra data-INcode attribute that
                                ' the insurer-list entries do not have.
                                menu = menu & "<li data-nscode=" & HtmlAttr(dr("Po_Code")) & " data-incname=" & HtmlAttr(dr("Poc_Name")) & " data-pocpayerid=" & HtmlAttr(dr("POC_payerid")) & " data-INcode=" & HtmlAttr(dr("IN_Code")) & "><a href='#' " & clsActive & ">" & Server.HtmlEncode(Trim(StrConv(Trim(dr("Poc_Name")), VbStrConv.ProperCase))) & "-" & Server.HtmlEncode(Trim(StrConv(Trim(dr("INC_DESC")), VbStrConv.ProperCase))) & "<input type='checkbox' " & chkd & " id=chkProcedure" & cnt.ToString & " style='float: right;margin-right: 19px;top: 3px;'/></a></li>"
                                If clsActive = " class='Active' " Then
                                    If hdn_concat.Value = "" Then
                                        ' Here hdn_concat holds the network's po_code, network
                                        ' name and payer id, not the insurer's code and name.
                                        hdn_concat.Value = dr("Po_Code") & "#" & dr("Poc_Name") & "#" & IIf(IsDBNull(dr("POC_payerid")), "''", dr("POC_payerid"))
                                    Else
                                        hdn_concat.Value = hdn_concat.Value + "||" & dr("Po_Code") & "#" & dr("Poc_Name") & "#" & IIf(IsDBNull(dr("POC_payerid")), "''", dr("POC_payerid"))
                                    End If
                                End If
                            Next
                            menu = menu & "</ul>"
                            menu = menu & "<div Style='background-color: #e4e4e4; text-align: right;'>"
                            menu = menu & "<input type='button' class='NewButton' id='btnNurseOk' value='OK' runat='server' style='width: 55px;margin-top: 5px;margin-bottom: 5px;'/>"
                            menu = menu & "<input type='button' class='NewButton' id='btnNurseClose' value='Cancel' runat='server' style='width: 55px;margin-left: 4px' />"
                            menu = menu & "</div>"
                            divNurseStationSel1.InnerHtml = menu
                            lblNurseStationName.Text = "Network"
                            hdnNscode.Value = Stextn
                            ' hdn_Incode is set only in this branch, from the insurer codes paired
                            ' with the ticked networks.
                            hdn_Incode.Value = Ttextn
                            hdn_count.Value = cnt
                        Else
                            divNurseStationSel1.InnerHtml = ""
                            ' A TPA with no networks gets the same empty, hidden list as a TPA
                            ' with no insurers.
                            RunScript("$('#divNurseStationSel1').hide();", True)
                        End If
                    End If
                    ' TPA submissions are always shown with the include option selected.
                    rdobtnExclude.Checked = False
                    rdobtnInclude.Checked = True
                    trTpa.Visible = True
                Else
                    ' Non-TPA branch: the TPA row is hidden, the exclude option is selected, and
                    ' the insurer code from the header row goes into HidInsCode.
                    trTpa.Visible = False
                    rdobtnExclude.Checked = True
                    rdobtnInclude.Checked = False
                    txtInsurance.Visible = True
                    trInsurance.Visible = True
                    BtnInsurane.Visible = True
                    HidInsCode.Value = incode
                    ' Whether the submission has any policy rows decides between network mode and
                    ' standard mode for this insurer.
                    Dim policycodedt As DataTable = claimBll.Getpolicycode(intExId)
                    If policycodedt.Rows.Count > 0 Then
                        ' The insurer's networks are listed here, and a network is ticked when its
                        ' po_code equals any saved po_code, with in_code not compared.
                        Dim networkdt As DataTable = claimBll.GetInsuranceNetwork(HidInsCode.Value)
                        If networkdt.Rows.Count > 0 Then
                            chkNetwork.Checked = True 'Network Base Insurance
                            chkNetwork.Enabled = True
                            Dim menu As String
                            menu = ""
                            cnt = 0
                            ' This list goes into divInNetwork and uses the Insnet ids, so it is
                            ' kept apart from the TPA pop-up in divNurseStationSel1.
                            menu = "<ul><span style=""line-height: 10px;margin-top: -10px;"" class='DocSelTitle'>Select Network<input type='checkbox' id='ChkAll' runat='server' style='float: right;margin-right: 20px;margin-top: -1px;'/></span> <img id='imgInsnetClose' src='../Img/whiteclose.png' title='Close' class='BoxClose' style='background: rgb(100, 93, 93);width: 20px;height: 20px;margin-right: -3px;margin-top:-4px;opacity: 100;'>"
                            For Each dr As DataRow In networkdt.Rows
                                Dim clsActive As String = ""
                                Dim chkd As String = ""
                                Dim PO_CODE1 As String
                                Dim BPO_CODE As String = dr("po_code")
                                For Each drs As DataRow In policycodedt.Rows
                                    PO_CODE1 = drs("po_code")
                                    If PO_CODE1 = BPO_CODE Then
                                        clsActive = " class='Active' "
                                        chkd = " checked='checked' "
                                        ' As in the other lists, the matched po_code is appended
                                        ' to Stextn with a comma only after the first item.
                                        Stextn = Stextn & IIf(Stextn <> "", ",", "") & "" & Trim(drs("PO_CODE").ToString()) & ""
                                    End If
                                Next
                                cnt = cnt + 1
                                menu = menu & "<li data-nscode=" & HtmlAttr(dr("Po_Code")) & " data-incname=" & HtmlAttr(dr("Poc_Name")) & " data-pocpayerid=" & HtmlAttr(dr("Poc_payerid")) & "><a href='#' " & clsActive & ">" & Server.HtmlEncode(Trim(StrConv(Trim(dr("Poc_Name")), VbStrConv.ProperCase))) & "<input type='checkbox' " & chkd & " id=chkProcedure" & cnt.ToString & " style='float: right;margin-right: 19px;top: 3px;'/></a></li>"
                                If clsActive = " class='Active' " Then
                                    If hdn_concat.Value = "" Then
                                        hdn_concat.Value = dr("Po_Code") & "#" & dr("Poc_Name") & "#" & IIf(IsDBNull(dr("POC_payerid")), "''", dr("POC_payerid"))
                                    Else
                                        hdn_concat.Value = hdn_concat.Value + "||" & dr("Po_Code") & "#" & dr("Poc_Name") & "#" & IIf(IsDBNull(dr("POC_payerid")), "''", dr("POC_payerid"))
                                    End If
                                End If
                            Next
                            menu = menu & "</ul>"
                            menu = menu & "<div Style='background-color: #e4e4e4; text-align: right;'>"
                            menu = menu & "<input type='button' class='NewButton' id='btnInsnetOk' value='OK' runat='server' style='width: 55px;margin-top: 5px;margin-bottom: 5px;'/>"
                            menu = menu & "<input type='button' class='NewButton' id='btnInsnetClose' value='Cancel' runat='server' style='width: 55px;margin-left: 4px' />"
                            menu = menu & "</div>"
                            divInNetwork.InnerHtml = menu
                            ' hdnNscode and hdn_count are shared with the TPA lists, and only one
                            ' branch runs per submission, so they describe whichever list was
                            ' built.
                            hdnNscode.Value = Stextn
                            hdn_count.Value = cnt
                            lblInsNetwork.Text = "Network"
                        Else
                            ' Policy rows exist but the insurer has no networks, so the submission
                            ' is shown as standard and divInNetwork is left unchanged.
                            chkNetwork.Checked = False 'Standard base Insurance
                        End If
                    Else
                        ' With no policy rows the submission is standard and the insurer picker
                        ' button is hidden, while the insurer textbox stays visible.
                        trInsurance.Visible = True
                        txtInsurance.Visible = True
                        chkNetwork.Checked = False 'Standard base Insurance
                        BtnInsurane.Visible = False
                    End If
                End If
                ' When hidSplit is "N", the pharmacy-only checkbox keeps its current state.
                If hidSplit.Value <> "N" Then
                    If pharmonly = "Y" Then
                        chkPharmOnly.Checked = True
                    Else
                        chkPharmOnly.Checked = False
                    End If
                End If
            End If
            ' This block runs even when no header row was found: the search and view panels are
            ' hidden and the selection form is shown.
            divView.Style("display") = "none"
            divSelection.Style("display") = "block"
            divSelForm.Style("display") = "block"
            divSearch.Style("display") = "none"
            ' The period, include/exclude and insurer inputs are disabled, so a reopened
            ' submission keeps its saved criteria while btnGenerate stays available.
            txtFrom.Disabled = True
            txtTo.Disabled = True
            chkPharmOnly.Enabled = False
            rdobtnInclude.Enabled = False
            rdobtnExclude.Enabled = False
            txtInsurance.Disabled = True
            Div_TPAName.Disabled = True
            btnGenerate.Visible = True
            ' The payer, receiver and sender values and the claim grid are cleared, so nothing
            ' from a previously opened submission carries over.
            hidPayer.Value = ""
            hidReceiver.Value = ""
            hidSender.Value = ""
            trDetails.Visible = False
            dgEclaim.DataSource = Nothing
            dgEclaim.DataBind()
            chkIncPendBills.Checked = False
            ' Runs last, after the form and the hidden fields hold this submission's values.
            GetInvoiceDetailsWithRefno()
        End If
    End Sub
End Class
