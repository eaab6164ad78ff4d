' Builds the insurance-company or network selection popup for the TPA code held in hidTPACode, and
' tallies the claims grid row by row as it binds. bindNetworkTpaGrid picks its data source from
' chkNetwork and writes raw HTML into divNurseStationSel1. It records the listed codes in hidden
' fields that travel with each postback, and hdnNscode serves as both the previous selection it
' reads and the code list it writes back. dgEclaim_ItemDataBound sets a status letter and colour
' on each data row and adds to page-level counters and amount totals. It then copies those
' counters to the summary labels.
Imports System.Web
Imports System.Web.UI
Imports System.Data.SqlClient
Imports System.Web.UI.WebControls
Imports Cylaza.Sysatro.CAS.SqlDataLayer
Imports System.Net.Mail
Imports System.Data
Imports Cylaza.Sysatro.CAS.Domain

Partial Class Insurance_EClaimHome
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Builds the popup markup by string concatenation rather than a bound control, so every value
    ''' must be encoded by hand. Row order, ticked state and hidden-field contents all come from the
    ''' same loop.
    ''' </summary>
    Public Sub bindNetworkTpaGrid()
        ' Unchecked lists insurance companies keyed by IN_CODE; checked lists policies keyed by
        ' Po_Code together with their insurance company.
        If chkNetwork.Checked = False Then
            Dim objEClaimBLL As New EClaimBLL
            Dim Idetails As New DataTable
            Idetails = objEClaimBLL.GetInsuranceforTPA(hidTPACode.Value)
            If Idetails.Rows.Count > 0 Then
                Try
                    Dim concat As String = ""
                    Dim classname As String = ""
                    Dim chkname As String = ""

                    concat = ""
                    classname = ""

                    Dim nurseStationChkLitId = 0
                    Dim strcode = hidTPACode.Value
                    If Idetails.Rows.Count > 0 Then
                        concat = "<ul><span style=""line-height: 10px;margin-top: -10px;"" class='DocSelTitle'>Select Insurance Company<input type='checkbox' id='ChkAll' runat='server' style='float: right;margin-right: 30px;margin-top: -1px;'/></span> <img id='imgNurseClose' src='../Img/whiteclose.png' title='Close' class='BoxClose' style='background: rgb(100, 93, 93);width: 20px;height: 20px;margin-right: -3px;margin-top:-5px;opacity: 100;'>"
                        ' Select("", "INC_DESC") returns every row sorted ascending by
                        ' description, so the list follows names, not table order.
                        For Each row As Data.DataRow In Idetails.Select("", "INC_DESC")
                            ' An empty hdnNscode marks every row Active. Otherwise only exact
                            ' matches in the comma list are marked: with "A1,B2", row B2 is Active
                            ' and C3 is plain. A space after a comma, as in "A1, B2", stops B2
                            ' matching, because only the row value is trimmed.
                            If (hdnNscode.Value <> "") Then
                                If Split(hdnNscode.Value, ",").Contains(Trim(row("IN_CODE").ToString())) Then
                                    classname = " class='Active' "
                                    chkname = " checked='checked' "
                                Else
                                    classname = ""
                                    chkname = ""
                                End If
                            Else
                                classname = " class='Active' "
                                chkname = " checked='checked' "
                            End If

                            ' Stextn is a page-level field that this loop only appends to, so
                            ' hdnNscode gets whatever it already held plus these codes.
                            Stextn = Stextn & IIf(Stextn <> "", ",", "") & "" & Trim(row("IN_CODE").ToString()) & ""

                            ' Numbers the checkboxes chkProcedure1, chkProcedure2 and so on. Its
                            ' final value is the row count stored in hdn_count.
                            nurseStationChkLitId = nurseStationChkLitId + 1
                            ' Attribute values are HTML-attribute-encoded and the shown name is
                            ' HTML-encoded after ProperCase, so "ACME LIFE" displays as "Acme
                            ' Life".
                            concat = concat + "<li data-Nscode=""" & HttpUtility.HtmlAttributeEncode(row("IN_CODE").ToString()) & """ data-incname=""" & HttpUtility.HtmlAttributeEncode(row("INC_DESC").ToString()) & """ data-pocpayerid=""" & HttpUtility.HtmlAttributeEncode(row("InC_payerid").ToString()) & """><a href='#' " & classname & ">" & HttpUtility.HtmlEncode(Trim(StrConv(Trim(row("INC_DESC")), VbStrConv.ProperCase))) & "<input type='checkbox' " & chkname & " id=chkProcedure" & nurseStationChkLitId.ToString() & " checked='checked' style='float: right;margin-right: 19px;top: 3px;'/></a></li>"
                            ' Appends one "||code#name#payerid" record per row without encoding. A
                            ' "#" or "||" inside a code or name would shift the fields of anything
                            ' that splits this value.
                            hdn_concat.Value = hdn_concat.Value & "||" & row("IN_CODE") & "#" & row("INC_DESC") & "#" & row("InC_payerid")
                        Next

                        concat = concat & "</ul>"
                        concat = concat & "<div Style='background-color: #e4e4e4; text-align: right;'>"
                        concat = concat & "<input type='button' class='NewButton' id='btnNurseOk' value='OK' runat='server' style='width: 55px;margin-top: 5px;margin-bottom: 5px;'/>"
                        concat = concat & "<input type='button' class='NewButton' id='btnNurseClose' value='Cancel' runat='server' style='width: 55px;margin-left: 4px' />"
                        concat = concat & "</div>"
                        ' The finished list replaces the panel contents, so rows from an earlier
                        ' call do not remain.
                        divNurseStationSel1.InnerHtml = concat
                        lblNurseStationName.Text = "Insurance Company"
                        BTNprocedure.Visible = True
                        ' Every listed code is written back, not only the ticked ones, so a later
                        ' call with this value marks all of them Active.
                        hdnNscode.Value = Stextn
                        hdn_count.Value = nurseStationChkLitId
                    Else
                        divNurseStationSel1.InnerHtml = "" ' This line added for reset the innerHTML
                        RunScript("$('#divNurseStationSel1').hide();", True)
                    End If
                Catch ex As Exception
                    ' JavaScriptStringEncode keeps quotes in the message from ending the script's
                    ' string literal.
                    RunScript("ShowError('Warning','" & HttpUtility.JavaScriptStringEncode(ex.Message) & "');", True)
                End Try
            Else
                ' With no insurer rows, the insurance row is hidden and the panel is left as it
                ' was.
                trInsurance.Visible = False
                RunScript("ShowError('Warning','No insurance company found');", True)
            End If
        ElseIf chkNetwork.Checked = True Then
            ' Network mode never shows the insurance row, whether or not rows come back.
            trInsurance.Visible = False
            Dim objEClaimBLL As New EClaimBLL
            Dim objInsuranceBLL As New InsuranceBLL
            Dim dt As New DataTable
            Dim dtfinal As New DataTable
            dt = objEClaimBLL.GetNetworkDetails(hidTPACode.Value)
            If dt.Rows.Count > 0 Then
                Try
                    Dim concat As String = ""
                    Dim classname As String = ""
                    Dim chkname As String = ""

                    concat = ""
                    classname = ""

                    Dim nurseStationChkLitId As Long = 0
                    Dim strcode = hidTPACode.Value
                    If dt.Rows.Count > 0 Then
                        concat = "<ul><span style=""line-height: 10px;margin-top: -10px;"" class='DocSelTitle'>Select Network<input type='checkbox' id='ChkAll' checked='checked' runat='server' style='float: right;margin-right: 30px;margin-top: -1px;'/></span> <img id='imgNurseClose' src='../Img/whiteclose.png' title='Close' class='BoxClose' style='background: rgb(100, 93, 93);width: 20px;height: 20px;margin-right: -3px;margin-top:-5px;opacity: 100;'>"
                        ' Sorted by policy name; selection in this branch matches on Po_Code, not
                        ' IN_CODE.
                        For Each row As Data.DataRow In dt.Select("", "Poc_Name")
                            If (hdnNscode.Value <> "") Then
                                If Split(hdnNscode.Value, ",").Contains(Trim(row("Po_Code").ToString())) Then
                                    classname = " class='Active' "
                                    chkname = " checked='checked' "
                                Else
                                    classname = ""
                                    chkname = ""
                                End If
                            Else

                                classname = " class='Active' "
                                chkname = " checked='checked' "
                            End If

                            ' Po_Code and Po_code name the same column, since DataRow column
                            ' lookup ignores case when no two columns differ only by case.
                            Stextn = Stextn & IIf(Stextn <> "", ",", "") & "" & Trim(row("PO_CODE").ToString()) & ""

                            ' A null IN_CODE converts to an empty string, so policies A, B and C
                            ' where B has no insurer give "X1,,X3". This keeps the positions
                            ' aligned with Stextn.
                            Ttextn = Ttextn & IIf(Ttextn <> "", ",", "") & "" & Trim(row("IN_CODE").ToString()) & ""
                            nurseStationChkLitId = nurseStationChkLitId + 1
                            ' Shows "Policy Name-Insurer Name". A null IN_Code or INC_DESC becomes
                            ' an empty string; IIf evaluates both arms, and both are harmless
                            ' here.
                            concat = concat + "<li data-Nscode=""" & HttpUtility.HtmlAttributeEncode(row("Po_Code").ToString()) & """ data-incname=""" & HttpUtility.HtmlAttributeEncode(row("Poc_Name").ToString()) & """ data-pocpayerid=""" & HttpUtility.HtmlAttributeEncode(row("POC_payerid").ToString()) & """ data-INcode=""" & HttpUtility.HtmlAttributeEncode(IIf(IsDBNull(row("IN_Code")), "", row("IN_Code")).ToString()) & """><a href='#' " & classname & ">" & HttpUtility.HtmlEncode(Trim(StrConv(Trim(row("Poc_Name")), VbStrConv.ProperCase)) & "-" & Trim(StrConv(Trim(IIf(IsDBNull(row("INC_DESC")), "", row("INC_DESC"))), VbStrConv.ProperCase))) & "<input type='checkbox' " & chkname & " id=chkProcedure" & nurseStationChkLitId.ToString() & " checked='checked' style='float: right;margin-right: 19px;top: 3px;'/></a></li>"
                            hdn_concat.Value = hdn_concat.Value & "||" & row("Po_Code") & "#" & row("Poc_Name") & "#" & row("Poc_payerid")
                        Next

                        concat = concat & "</ul>"
                        concat = concat & "<div Style='background-color: #e4e4e4; text-align: right;'>"
                        concat = concat & "<input type='button' class='NewButton' id='btnNurseOk' value='OK' runat='server' style='width: 55px;margin-top: 5px;margin-bottom: 5px;'/>"
                        concat = concat & "<input type='button' class='NewButton' id='btnNurseClose' value='Cancel' runat='server' style='width: 55px;margin-left: 4px' />"
                        concat = concat & "</div>"
                        divNurseStationSel1.InnerHtml = concat
                        lblNurseStationName.Text = "Network"
                        BTNprocedure.Visible = True
                        hdnNscode.Value = Stextn
                        ' hdn_Incode holds the insurer codes in the same order as the policy codes
                        ' in hdnNscode.
                        hdn_Incode.Value = Ttextn
                        hdn_count.Value = nurseStationChkLitId
                    Else
                        divNurseStationSel1.InnerHtml = "" ' This line added for reset the innerHTML
                        RunScript("$('#divNurseStationSel1').hide();", True)
                    End If
                Catch ex As Exception

                End Try
            Else
                ' No networks for the TPA leaves the panel untouched and only warns.
                RunScript("ShowError('Warning','Set policy against tpA');", True)
            End If
        End If
    End Sub


    ''' <summary>
    ''' Runs once per grid item, headers and footers included. Counters and totals are page fields,
    ''' so they must be zero before binding starts or earlier values carry into the labels.
    ''' </summary>
    Protected Sub dgEclaim_ItemDataBound(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DataGridItemEventArgs) Handles dgEclaim.ItemDataBound
        ' Header, footer and separator items skip counting and fall through to the label updates.
        If e.Item.ItemType = ListItemType.AlternatingItem Or e.Item.ItemType = ListItemType.Item Then


            billcount = billcount + 1
            Dim row As DataRowView = CType(e.Item.DataItem, DataRowView)

            ' txtstatus in cell 18 holds the one-letter status; each branch below sets its text,
            ' colour and style.
            Dim sts As TextBox = CType(e.Item.Cells(18).FindControl("txtstatus"), TextBox)

            ' DataGrid renders an empty bound cell as "&nbsp;", so this tests whether column 13
            ' holds a value. With a value the row is B (column 16 "Y") or I. Without one it is X,
            ' R or G. Each data row lands in exactly one of the five counts, so together they add
            ' up to billcount.
            If e.Item.Cells(13).Text <> "&nbsp;" Then

                If e.Item.Cells(16).Text = "Y" Then

                    sts.Style.Add("background", "#FCDC7A")

                    sts.Text = "B"

                    sts.Style.Add("font-weight", "bold")
                    sts.Style.Add("Color", "black")
                    sts.Style.Add("text-align", "center")
                    tBBills = tBBills + 1
                Else

                    sts.Style.Add("background", "#FFB9DC")

                    sts.Text = "I"

                    sts.Style.Add("font-weight", "bold")
                    sts.Style.Add("Color", "black")
                    sts.Style.Add("text-align", "center")

                    tIBills = tIBills + 1
                End If


            Else
                If (e.Item.Cells(19).Text = "X") Then
                    ' Rows marked X have their select box cleared, so they start unselected.
                    Dim chkSelect As CheckBox = CType(e.Item.FindControl("chkSelect"), CheckBox)
                    chkSelect.Checked = False
                    sts.Style.Add("background", "#F1B075")
                    sts.Text = "X"
                    sts.Style.Add("font-weight", "bold")
                    sts.Style.Add("Color", "black")
                    sts.Style.Add("text-align", "center")
                    texbills = texbills + 1
                ElseIf e.Item.Cells(16).Text = "Y" Then
                    sts.Style.Add("background", "#CF9FFF")
                    sts.Text = "R"
                    sts.Style.Add("font-weight", "bold")
                    sts.Style.Add("Color", "black")
                    sts.Style.Add("text-align", "center")
                    tRBills = tRBills + 1
                Else
                    sts.Style.Add("background", "#83CA9C")
                    sts.Text = "G"
                    sts.Style.Add("font-weight", "bold")
                    sts.Style.Add("Color", "black")
                    sts.Style.Add("text-align", "center")
                    tGBills = tGBills + 1
                End If
            End If


            ' The status box is display-only; disabling it keeps users from editing it.
            sts.Enabled = False

            ' Val reads up to the first character it cannot parse. An "&nbsp;" cell adds 0, and
            ' text such as "1,250.00" adds 1.
            tLNAmt = tLNAmt + Val(e.Item.Cells(6).Text)
            tLPAmt = tLPAmt + Val(e.Item.Cells(7).Text)
            tLCAmt = tLCAmt + Val(e.Item.Cells(8).Text)

        End If

        ' Labels are rewritten on every item event, so each shows a running total. The footer
        ' event, which follows the last data row, leaves the final figures.
        lblTBills.Text = billcount
        lbGbills.Text = tGBills
        lblBBills.Text = tBBills
        lblRBills.Text = tRBills
        lblexbills.Text = texbills
        lblIBills.Text = tIBills
        ' Formats with the pattern in hdnDecimal, so with "0.00" a total of 1250.5 shows as
        ' "1250.50".
        lblTLSAmt.Text = Format(Double.Parse(tLNAmt), hdnDecimal.Value)
        lblTLPAmt.Text = Format(Double.Parse(tLPAmt), hdnDecimal.Value)
        lblTRAmt.Text = Format(Double.Parse(tLCAmt), hdnDecimal.Value)
    End Sub
End Class
