' Rebuilds the claim-submission edit form from a saved record when a row's Edit command fires in
' the search grid. The row key from the command argument drives every EClaimBLL lookup: the record
' itself, its saved insurance codes and its saved policy codes. With a TPA code, the TPA's
' insurance companies or networks are written as a raw HTML checkbox list into
' divNurseStationSel1. Without one, the insurance's networks go into divInNetwork. Saved entries
' start ticked and are copied into hidden fields that travel with the page, and the form is then
' locked into selection mode before GetInvoiceDetailsWithRefno runs.
Imports System.Data
Imports Microsoft.VisualBasic
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Xml.XPath
Imports System.Globalization.CultureInfo
Imports System.Web.UI.HtmlControls
Imports Microsoft.SqlServer
Imports System.Data.SqlClient
Imports System.Math
Imports System.Data.OleDb
Imports System.Diagnostics.EventLog
Imports System.Web.Configuration

Imports System.Web.Script.Serialization
Imports System.Security.AccessControl

Imports Cylaza.Mediware.CAS.Core
Imports Cylaza.Mediware.CAS.Domain
Imports Cylaza.Mediware.CAS.SqlDataLayer

Imports System.Net.Security
Imports System.Security.Cryptography.X509Certificates
Imports System.Web.HttpContext
Imports System.Web.Services
Imports System.Web

Partial Class Insurance_EClaimHome
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' Acts only on the "Edit" command; any other command leaves the page unchanged. The closing
    ''' view switch and field locking run even when the lookup returns no rows, which leaves the
    ''' criteria empty but the form in selection mode.
    ''' </summary>
    Protected Sub dgCeedSearch_ItemCommand(source As Object, e As DataGridCommandEventArgs) Handles dgCeedSearch.ItemCommand
        Dim eclaim As EClaimBLL
        Dim myDt As DataTable
        Dim myDsCeed As DataSet
        Dim myDsMedimis As DataSet

        Dim str_incode, Strpcode, strpercode, Strpcodeget As String

        If e.CommandName = "Edit" Then
            ' CommandArgument is converted to Integer implicitly, so a non-numeric argument throws
            ' here. The same key is then passed to every later lookup.
            Dim index_s As Integer = e.CommandArgument
            myDsCeed = New DataSet
            myDsMedimis = New DataSet
            eclaim = New EClaimBLL
            ' Only the first row of this table is read below.
            myDt = eclaim.GetdgCeedSearch(index_s)
            If myDt.Rows.Count > 0 Then
                ' Cleared first so entries from an earlier edit are not carried into the rebuilt
                ' list.
                hdn_concat.Value = ""
                If Not IsDBNull(myDt.Rows(0).Item("CED_SUBFROM")) Then
                    ' Day-first, two-digit pattern. A null date leaves the box holding whatever
                    ' value it already had.
                    txtFrom.Value = Format(myDt.Rows(0).Item("CED_SUBFROM"), "dd/MM/yyyy")
                End If

                If Not IsDBNull(myDt.Rows(0).Item("CED_SUBTO")) Then
                    txtTo.Value = Format(myDt.Rows(0).Item("CED_SUBTO"), "dd/MM/yyyy")
                End If
                Dim strtpcode As String

                If Not IsDBNull(myDt.Rows(0).Item("CEC_TPCODE")) Then
                    strtpcode = myDt.Rows(0).Item("CEC_TPCODE")
                Else
                    strtpcode = ""
                End If
                ' IIf evaluates both arguments, which is harmless here because reading a DBNull
                ' cell does not throw. Its Object result is then narrowed to String.
                Dim strincode As String = IIf(IsDBNull(myDt.Rows(0).Item("CEC_INCODE")), "", myDt.Rows(0).Item("CEC_INCODE"))

                txtInsurance.Value = IIf(IsDBNull(myDt.Rows(0).Item("INC_DESC")), "", myDt.Rows(0).Item("INC_DESC"))
                Div_TPAName.Value = IIf(IsDBNull(myDt.Rows(0).Item("TPA_NAME")), "", myDt.Rows(0).Item("TPA_NAME"))

                Dim strcedtop As String = IIf(IsDBNull(myDt.Rows(0).Item("CEC_TOPUPCLAIM")), "", myDt.Rows(0).Item("CEC_TOPUPCLAIM"))
                Dim strceecode As String = IIf(IsDBNull(myDt.Rows(0).Item("CEC_NONSTDCODE")), "", myDt.Rows(0).Item("CEC_NONSTDCODE"))
                ' Only "Y" ticks these boxes; any other value unticks them.
                If strcedtop = "Y" Then
                    ChkTop.Checked = True
                Else
                    ChkTop.Checked = False
                End If
                If strceecode = "Y" Then
                    chkstandardcode.Checked = True
                Else
                    chkstandardcode.Checked = False
                End If
                ' A non-empty TPA code selects TPA mode, which ticks the Include radio and shows
                ' the TPA row. An empty one selects direct insurance mode, which ticks Exclude and
                ' shows the insurance picker.
                If strtpcode <> "" Then
                    txtInsurance.Visible = False
                    trInsurance.Visible = False
                    hidTPACode.Value = strtpcode
                    Dim dtincodeceed, dtpocodeceed, dtacptince As DataTable
                    dtincodeceed = eclaim.GetIncodeCeed(index_s)
                    dtpocodeceed = eclaim.GetpolicycodeCeed(index_s)
                    ' Stays Nothing when the record has no policy rows.
                    Dim strplancode As String
                    If dtpocodeceed.Rows.Count > 0 Then
                        ' Only the first policy row decides which branch runs; the whole table is
                        ' matched later.
                        strplancode = IIf(IsDBNull(dtpocodeceed.Rows(0).Item("po_code")), "", dtpocodeceed.Rows(0).Item("po_code"))
                    End If

                    ' VB string comparison treats Nothing as equal to "", so a record with no
                    ' policy rows also takes this insurance-company branch.
                    If strplancode = "" Then ' Insurance Company
                        If dtincodeceed.Rows.Count > 0 Then

                            ' Lists every insurance the TPA accepts, not only the saved ones. The
                            ' saved codes in dtincodeceed decide only which items start ticked.
                            dtacptince = eclaim.GetInsuranceforTPA(hidTPACode.Value)

                            If dtacptince.Rows.Count > 0 Then
                                chkNetwork.Checked = False
                                chkNetwork.Enabled = True
                                lblNurseStationName.Text = "Insurnace Company"
                                Dim strval As String
                                strval = ""
                                ' The class-level counter restarts so checkbox numbering and
                                ' hdn_count begin at 1.
                                cnt = 0
                                strval = "<ul><span style=""line-height: 10px;margin-top: -10px;"" class='DocSelTitle'>Select Insurance Company<input type='checkbox' id='ChkAll' runat='server' style='float: right;margin-right: 30px;margin-top: -1px;'/></span> <img id='imgNurseClose' src='../Img/whiteclose.png' title='Close' class='BoxClose' style='background: rgb(100, 93, 93);width: 20px;height: 20px;margin-right: -3px;margin-top:-5px;opacity: 100;'>"
                                For Each dr As DataRow In dtacptince.Rows
                                    Dim ttxt As String
                                    ttxt = ""
                                    Dim ttxt1 As String
                                    ttxt1 = ""
                                    str_incode = dr("in_code")
                                    ' Nested scan: an item is marked Active and checked when its
                                    ' in_code equals any saved in_code. Each match also appends
                                    ' that code to the class-level Stextn with commas, so saved C1
                                    ' and C3 among rows C1, C2, C3 add "C1,C3".
                                    For Each drincode As DataRow In dtincodeceed.Rows
                                        Strpcode = drincode("in_code")
                                        If Strpcode = str_incode Then
                                            ttxt = " class='Active' "
                                            ttxt1 = " checked='checked' "
                                            Stextn = Stextn & IIf(Stextn <> "", ",", "") & "" & Trim(drincode("IN_CODE").ToString) & ""
                                        End If
                                    Next
                                    cnt = cnt + 1
                                    ' Attribute values go through HtmlAttr and display names
                                    ' through HtmlEncode after proper-casing. A quote or angle
                                    ' bracket in a name therefore stays text and does not close
                                    ' the markup. Checkbox ids run chkProcedure1, chkProcedure2
                                    ' and so on, in row order.
                                    strval = strval & "<li data-nscode=" & HtmlAttr(dr("IN_CODE")) & " data-incname=" & HtmlAttr(dr("INC_DESC")) & " data-pocpayerid=" & HtmlAttr(dr("InC_payerid")) & "><a href='#' " & ttxt & ">" & HttpUtility.HtmlEncode(Trim(StrConv(Trim((dr("INC_DESC"))), VbStrConv.ProperCase, 0))) & "<input type='checkbox' " & ttxt1 & " id=chkProcedure" & cnt.ToString & "  style='float: right;margin-right: 19px;top: 3px;'/></a></li>"
                                    If ttxt = " class='Active' " Then
                                        ' hdn_concat holds one "code#name#payer" entry per
                                        ' selected row, joined by "||". A null payer id is written
                                        ' as two single quotes, for example
                                        ' "C1#First#P1||C2#Second#''".
                                        If hdn_concat.Value = "" Then
                                            hdn_concat.Value = dr("IN_CODE") & "#" & dr("INC_DESC") & "#" & IIf(IsDBNull(dr("InC_payerid")), "''", dr("InC_payerid"))
                                        Else
                                            hdn_concat.Value = hdn_concat.Value & "||" & dr("IN_CODE") & "#" & dr("INC_DESC") & "#" & IIf(IsDBNull(dr("InC_payerid")), "''", dr("InC_payerid"))
                                        End If
                                    End If
                                Next
                                strval = strval & "</ul>"
                                strval = strval + "<div Style='background-color: #e4e4e4; text-align: right;'>"
                                strval = strval + "<input type='button' class='NewButton' id='btnNurseOk' value='OK' runat='server' style='width: 55px;margin-top: 5px;margin-bottom: 5px;'/>"
                                strval = strval + "<input type='button' class='NewButton' id='btnNurseClose' value='Cancel' runat='server' style='width: 55px;margin-left: 4px' />"
                                strval = strval + "</div>"

                                ' Injected as literal InnerHtml, so the runat='server' attributes
                                ' inside the string are not processed on the server. ChkAll and
                                ' the OK/Cancel buttons arrive as plain HTML elements.
                                divNurseStationSel1.InnerHtml = strval
                                lblNurseStationName.Text = "Insurance Company"
                                ' hdnNscode receives the comma list of ticked codes and hdn_count
                                ' the number of items. For example, three accepted insurers give
                                ' "3" whatever number of them is ticked.
                                hdnNscode.Value = Stextn
                                hdn_count.Value = cnt

                            Else
                                divNurseStationSel1.InnerHtml = ""
                                ' With no accepted insurers, the panel is emptied and also hidden
                                ' through client script.
                                RunScript("$('#divNurseStationSel1').hide();", True)
                            End If
                        End If
                    ElseIf strplancode <> "" Then 'Network

                        Dim dtpnetwork As DataTable

                        ' Networks offered through the TPA. Each row pairs a po_code with the
                        ' in_code it belongs to.
                        dtpnetwork = eclaim.GetNetworkDetails(hidTPACode.Value)
                        cnt = 0
                        If dtpnetwork.Rows.Count > 0 Then
                            chkNetwork.Checked = True
                            chkNetwork.Enabled = True
                            lblNurseStationName.Text = "Network"
                            Dim straldval As String
                            straldval = ""
                            straldval = "<ul><span style=""line-height: 10px;margin-top: -10px;"" class='DocSelTitle'>Select Network<input type='checkbox' id='ChkAll' runat='server' style='float: right;margin-right: 30px;margin-top: -1px;'/></span> <img id='imgNurseClose' src='../Img/whiteclose.png' title='Close' class='BoxClose' style='background: rgb(100, 93, 93);width: 20px;height: 20px;margin-right: -3px;margin-top:-5px;opacity: 100;'>"
                            For Each dr As DataRow In dtpnetwork.Rows
                                Dim ttxt As String
                                ttxt = ""
                                Dim ttxt1 As String
                                ttxt1 = ""
                                str_incode = IIf(IsDBNull(dr("in_code")), "", dr("in_code"))
                                strpercode = IIf(IsDBNull(dr("po_code")), "", dr("po_code"))

                                ' An item counts as saved only when both its in_code and its
                                ' po_code match one saved policy row, so the pair identifies a
                                ' network. Stextn gathers the po codes and Ttextn the in codes in
                                ' the same order, so entry i of hdnNscode pairs with entry i of
                                ' hdn_Incode.
                                For Each drpcode As DataRow In dtpocodeceed.Rows
                                    Strpcode = IIf(IsDBNull(drpcode("in_code")), "", drpcode("in_code"))
                                    Strpcodeget = IIf(IsDBNull(drpcode("po_code")), "", drpcode("po_code"))
                                    If Strpcode = str_incode And Strpcodeget = strpercode Then
                                        ttxt = " class='Active' "
                                        ttxt1 = " checked='checked' "
                                        Stextn = Stextn & IIf(Stextn <> "", ",", "") & "" & Trim(drpcode("PO_CODE").ToString) & ""
                                        Ttextn = Ttextn & IIf(Ttextn <> "", ",", "") & "" & Trim(drpcode("IN_CODE").ToString) & ""
                                    End If
                                Next


                                cnt = cnt + 1
                                ' Shows "network-insurer" and carries the insurer code in
                                ' data-INcode, so the client can recover the pair that the match
                                ' above used.
                                straldval = straldval & "<li data-nscode=" & HtmlAttr(dr("Po_Code")) & " data-incname=" & HtmlAttr(dr("Poc_Name")) & " data-pocpayerid=" & HtmlAttr(dr("POC_payerid")) & " data-INcode=" & HtmlAttr(dr("IN_Code")) & "><a href='#' " & ttxt & ">" & HttpUtility.HtmlEncode(Trim(StrConv(Trim((dr("Poc_Name"))), VbStrConv.ProperCase, 0))) & "-" & HttpUtility.HtmlEncode(Trim(StrConv(Trim((dr("INC_DESC"))), VbStrConv.ProperCase, 0))) & "<input type='checkbox' " & ttxt1 & " id=chkProcedure" & cnt.ToString & "  style='float: right;margin-right: 19px;top: 3px;'/></a></li>"

                                If ttxt = " class='Active' " Then
                                    If hdn_concat.Value = "" Then
                                        hdn_concat.Value = dr("Po_Code") & "#" & dr("Poc_Name") & "#" & IIf(IsDBNull(dr("POC_payerid")), "''", dr("POC_payerid"))
                                    Else
                                        hdn_concat.Value = hdn_concat.Value & "||" & dr("Po_Code") & "#" & dr("Poc_Name") & "#" & IIf(IsDBNull(dr("POC_payerid")), "''", dr("POC_payerid"))
                                    End If
                                End If

                            Next
                            straldval = straldval & "</ul>"
                            straldval = straldval + "<div Style='background-color: #e4e4e4; text-align: right;'>"
                            straldval = straldval + "<input type='button' class='NewButton' id='btnNurseOk' value='OK' runat='server' style='width: 55px;margin-top: 5px;margin-bottom: 5px;'/>"
                            straldval = straldval + "<input type='button' class='NewButton' id='btnNurseClose' value='Cancel' runat='server' style='width: 55px;margin-left: 4px' />"
                            straldval = straldval + "</div>"

                            divNurseStationSel1.InnerHtml = straldval
                            lblNurseStationName.Text = "Network"
                            hdnNscode.Value = Stextn
                            hdn_Incode.Value = Ttextn
                            hdn_count.Value = cnt
                        Else
                            divNurseStationSel1.InnerHtml = ""  'clear html contents
                            RunScript("$('#divNurseStationSel1').hide();", True)
                        End If
                    End If


                    ' TPA mode: the Include radio is ticked whichever list was built.
                    rdobtnExclude.Checked = False
                    rdobtnInclude.Checked = True
                    trTpa.Visible = True
                Else
                    ' Direct insurance mode: the TPA row is hidden and the insurance text box and
                    ' button are shown instead.
                    trTpa.Visible = False
                    rdobtnExclude.Checked = True
                    rdobtnInclude.Checked = False
                    txtInsurance.Visible = True
                    trInsurance.Visible = True
                    BtnInsurane.Visible = True
                    ' Holds the saved insurance code that keys the network lookup below.
                    HidInsCode.Value = strincode

                    Dim dtpolicycode2, dtincnetwork As DataTable
                    dtpolicycode2 = eclaim.GetpolicycodeCeed(index_s)
                    ' Networks are listed only when the record saved at least one policy code.
                    ' Otherwise the insurance stays selected with no network and the insurance
                    ' button is hidden.
                    If dtpolicycode2.Rows.Count > 0 Then
                        dtincnetwork = eclaim.GetInsuranceNetwork(HidInsCode.Value)
                        If dtincnetwork.Rows.Count > 0 Then
                            chkNetwork.Checked = True
                            chkNetwork.Enabled = True
                            Dim strval As String
                            strval = ""
                            cnt = 0
                            strval = "<ul><span style=""line-height: 10px;margin-top: -10px;"" class='DocSelTitle'>Select Network<input type='checkbox' id='ChkAll' runat='server' style='float: right;margin-right: 20px;margin-top: -1px;'/></span> <img id='imgInsnetClose' src='../Img/whiteclose.png' title='Close' class='BoxClose' style='background: rgb(100, 93, 93);width: 20px;height: 20px;margin-right: -3px;margin-top:-4px;opacity: 100;'>"
                            For Each dr As DataRow In dtincnetwork.Rows
                                Dim ttxt As String
                                ttxt = ""
                                Dim ttxt1 As String
                                ttxt1 = ""
                                ' Matched on po_code alone, because the lookup is keyed by the
                                ' single insurance code in HidInsCode. Like in_code in the TPA
                                ' list, this cell is read without a DBNull check.
                                strpercode = dr("po_code")
                                For Each drpcode As DataRow In dtpolicycode2.Rows
                                    Strpcode = drpcode("po_code")
                                    If Strpcode = strpercode Then
                                        ttxt = " class='Active' "
                                        ttxt1 = " checked='checked' "
                                        Stextn = Stextn & IIf(Stextn <> "", ",", "") & "" & Trim(drpcode("PO_CODE").ToString) & ""
                                    End If
                                Next
                                cnt = cnt + 1

                                strval = strval & "<li data-nscode=" & HtmlAttr(dr("Po_Code")) & " data-incname=" & HtmlAttr(dr("Poc_Name")) & " data-pocpayerid=" & HtmlAttr(dr("Poc_payerid")) & "><a href='#' " & ttxt & ">" & HttpUtility.HtmlEncode(Trim(StrConv(Trim((dr("Poc_Name"))), VbStrConv.ProperCase, 0))) & "<input type='checkbox' " & ttxt1 & " id=chkProcedure" & cnt.ToString & " style='float: right;margin-right: 19px;top: 3px;'/></a></li>"

                                If ttxt = " class='Active' " Then

                                    If hdn_concat.Value = "" Then
                                        hdn_concat.Value = dr("Po_Code") & "#" & dr("Poc_Name") & "#" & IIf(IsDBNull(dr("POC_payerid")), "''", dr("POC_payerid"))
                                    Else
                                        hdn_concat.Value = hdn_concat.Value & "||" & dr("Po_Code") & "#" & dr("Poc_Name") & "#" & IIf(IsDBNull(dr("POC_payerid")), "''", dr("POC_payerid"))
                                    End If
                                End If


                            Next
                            strval = strval & "</ul>"

                            strval = strval + "<div Style='background-color: #e4e4e4; text-align: right;'>"
                            strval = strval + "<input type='button' class='NewButton' id='btnInsnetOk' value='OK' runat='server' style='width: 55px;margin-top: 5px;margin-bottom: 5px;'/>"
                            strval = strval + "<input type='button' class='NewButton' id='btnInsnetClose' value='Cancel' runat='server' style='width: 55px;margin-left: 4px' />"
                            strval = strval + "</div>"

                            ' Goes into divInNetwork, with btnInsnet/imgInsnet ids, rather than
                            ' the TPA panel. Client code for the TPA list therefore does not bind
                            ' to these buttons.
                            divInNetwork.InnerHtml = strval
                            hdnNscode.Value = Stextn
                            hdn_count.Value = cnt
                            lblInsNetwork.Text = "Network"
                        Else
                            ' The record saved policy codes, but the insurance currently has no
                            ' networks, so the network box is left unticked and no list is built.
                            chkNetwork.Checked = False
                        End If

                    Else
                        trInsurance.Visible = True
                        txtInsurance.Visible = True
                        chkNetwork.Checked = False
                        BtnInsurane.Visible = False
                    End If

                End If
            End If
            ' Switches from the search view to the selection form in every Edit case.
            divView.Style("display") = "none"
            divSelection.Style("display") = "block"
            divSelForm.Style("display") = "block"
            divSearch.Style("display") = "none"
            ' The saved criteria are locked so that only the selections and invoice details can
            ' change during the edit.
            txtFrom.Disabled = True
            txtTo.Disabled = True
            chkPharmOnly.Enabled = False
            rdobtnInclude.Enabled = False
            rdobtnExclude.Enabled = False
            txtInsurance.Disabled = True
            Div_TPAName.Disabled = True
            btnGenerate.Visible = True
            ' Clears the payer, receiver and sender values and empties dgEclaim so results from an
            ' earlier run are not shown against this record.
            hidPayer.Value = ""
            hidReceiver.Value = ""
            hidSender.Value = ""
            trDetails.Visible = False
            dgEclaim.DataSource = Nothing
            dgEclaim.DataBind()

            chkIncPendBills.Checked = False
            ' Runs last, after the form controls and hidden fields have been filled from the saved
            ' record.
            GetInvoiceDetailsWithRefno()
        End If
    End Sub

    ''' <summary>
    ''' Returns the value attribute-encoded and wrapped in double quotes, ready to follow "=" in
    ''' hand-built markup. Convert.ToString turns Nothing and DBNull into an empty string, which
    ''' yields "".
    ''' </summary>
    Private Shared Function HtmlAttr(ByVal value As Object) As String
        Return """" & HttpUtility.HtmlAttributeEncode(Convert.ToString(value)) & """"
    End Function


End Class
