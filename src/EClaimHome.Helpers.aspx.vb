Imports System.IO
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.Configuration
Imports System.Data
Imports System.Drawing.Image
Imports Cylaza.Mediware.CAS.Core
Imports Cylaza.Mediware.CAS.Domain


Partial Class Insurance_EClaimHome
    Inherits System.Web.UI.Page

    Public Sub BindInsuranceCompany()


    End Sub
    ''' <summary>
    ''' Gives True only for the exact string "Y"; any other value, including an empty string or
    ''' Nothing, gives False.
    ''' </summary>
    Protected Function CheckSelect(ByVal chkadd As String) As Boolean
        If chkadd = "Y" Then
            CheckSelect = True
        Else
            CheckSelect = False
        End If
    End Function
    ''' <summary>
    ''' Fetches a new sub-reference number only when the box is empty. hidRefno records which case
    ''' ran: "" when a number was just requested, "S" when the user's existing value was kept. If
    ''' the lookup returns no rows, the box stays empty but hidRefno is still cleared. A null SubRef
    ''' in the first row is stored as 0.
    ''' </summary>
    Public Sub GenerateSubRefNo()
        If Trim(txtSubRefNo.Value) = "" Then
            Dim objEclaim As New EClaimBLL
            Dim dtSubRef As New DataTable
            ' Trim turns a missing session value into "", so a missing user code does not throw
            ' here.
            Dim stUserID As String = Trim(Session("HoCode"))
            dtSubRef = objEclaim.GetSubrefno(hdnhosMulti.Value, stUserID)
            If dtSubRef.Rows.Count > 0 Then
                txtSubRefNo.Value = IIf(IsDBNull(dtSubRef.Rows(0)("SubRef")), 0, dtSubRef.Rows(0)("SubRef"))
            End If
            hidRefno.Value = ""
        Else
            hidRefno.Value = "S"
        End If
    End Sub
    ''' <summary>
    ''' Resets the hidden fields that hold the current diagnosis pick and restores the default
    ''' widths of the list, XML row and totals panels.
    ''' </summary>
    Public Sub ClearDiagnosisData()
        hidValueCat.Value = ""
        hidDescCat.Value = ""
        hidValue.Value = ""
        hidDesc.Value = ""
        hidCode.Value = ""
        hidItemIndex.Value = ""
        divlist.Style("width") = "84%"
        trXml.Style("width") = "83%"
        divTotal.Style("width") = "82%"
    End Sub
    ''' <summary>
    ''' Puts the filter form back in its starting state: every option is enabled again, Include is
    ''' selected and the pending-bills box is cleared. The grid is emptied by binding Nothing, and
    ''' the selection and legend panels are hidden through their display style.
    ''' </summary>
    Public Sub ClearSelection()
        hidPayer.Value = ""
        hidReceiver.Value = ""
        hidSender.Value = ""
        txtFrom.Disabled = False
        txtTo.Disabled = False
        chkPharmOnly.Enabled = True
        rdobtnInclude.Enabled = True
        rdobtnInclude.Checked = True
        rdobtnExclude.Enabled = True
        txtInsurance.Disabled = False
        Div_TPAName.Disabled = False
        trDetails.Visible = False
        txtSubRefNo.Value = ""
        hidRefno.Value = ""
        ' Binding a Nothing source makes the grid render no rows, so results from an earlier
        ' search do not stay on screen.
        dgEclaim.DataSource = Nothing
        dgEclaim.DataBind()
        chkIncPendBills.Checked = False
        chkNetwork.Enabled = True
        chkIP.Enabled = True
        chkOPC.Enabled = True
        chkOPR.Enabled = True
        chkPharmacy.Enabled = True
        chkBilling.Enabled = True
        txtFile.Value = ""
        divSelForm.Style("display") = "none"
        DivLegendBar.Style("display") = "none"
    End Sub
    ''' <summary>
    ''' Compares the edited insurance and patient amounts with the originals kept in hidden fields.
    ''' If neither was changed but the gross is below their sum, it unlocks the gross box in red and
    ''' shows Save. Otherwise it unlocks and marks in red each amount that differs from its
    ''' original.
    ''' </summary>
    Public Sub CheckEditingOfAmount()
        Dim dGrossAmount As Double
        Dim dPatientPay As Double
        Dim dInvoiceAdd As Double
        Dim dInsuranceOri As Double
        Dim dPatientOri As Double
        Dim dGrossAmountReal As Double
        Dim dTotAmt As Double

        ' Val reads leading digits and ignores the rest, so "12abc" becomes 12 and a blank box
        ' becomes 0.
        dGrossAmount = Val(txtgross.Text)
        dPatientPay = Val(txtPtpay.Text)
        dInvoiceAdd = Val(txtCredit.Text)

        dInsuranceOri = Val(hidOrgcredit.Value)
        dPatientOri = Val(hidOrgptpay.Value)

        ' hdnDecimal supplies the format string that rounds both sides before comparing. With
        ' "0.00", a gross of 100, credit 80 and patient share 25 give 100 < 105, so the gross is
        ' unlocked.
        dGrossAmountReal = Val(Format(dGrossAmount, hdnDecimal.Value))
        dTotAmt = Val(Format(dInvoiceAdd + dPatientPay, hdnDecimal.Value))
        ' This test uses the raw, unrounded values. A change of even a fraction makes the field
        ' count as edited.
        If (dInvoiceAdd = dInsuranceOri And dPatientPay = dPatientOri) Then
            If (dGrossAmountReal < dTotAmt) Then
                ' The class and readonly attributes are removed before the new CssClass is set, so
                ' the red style and the enabled state take effect together.
                txtgross.Attributes.Remove("Class")
                txtgross.Attributes.Remove("readonly")
                txtgross.Enabled = True
                txtgross.CssClass = "TopRed"
                btnSave.Visible = True

            End If
        Else
            If (dInvoiceAdd <> dInsuranceOri) Then
                txtCredit.Attributes.Remove("Class")
                txtCredit.Attributes.Remove("readonly")
                txtCredit.Enabled = True
                txtCredit.CssClass = "TopRed"
            End If
            If (dPatientPay <> dPatientOri) Then
                txtPtpay.Attributes.Remove("Class")
                txtPtpay.Attributes.Remove("readonly")
                txtPtpay.Enabled = True
                txtPtpay.CssClass = "TopRed"
            End If
        End If
    End Sub
    ''' <summary>
    ''' Alternates row styles by key parity. For example, 4 gives grdAltItemStyle and 7 gives
    ''' grdItemStyle. A negative odd key such as -3 has a remainder of -1, so it also gets
    ''' grdItemStyle.
    ''' </summary>
    Protected Function TextBoxClass(ByVal categkey As Long) As String
        Dim i As Double
        i = categkey Mod (2)
        If (i = 0) Then
            TextBoxClass = "grdAltItemStyle"
        Else
            TextBoxClass = "grdItemStyle"
        End If

    End Function
    ''' <summary>
    ''' Shows the text in a browser alert after the postback. The fixed key "setalert" means that
    ''' only the first such registration in a request is rendered; later calls with the same key are
    ''' ignored. Always returns True.
    ''' </summary>
    Public Function setalert(ByVal control As String) As Boolean

        ScriptManager.RegisterClientScriptBlock(Page, Me.GetType(), "setalert", "<script language='javascript'>alert('" & control & "');</script>", False)
        setalert = True
    End Function

    ''' <summary>
    ''' Registers a script for the current (possibly partial) postback. When addScriptTag is True,
    ''' the code is wrapped in a jQuery ready handler so it runs after the page elements exist. The
    ''' final True lets ScriptManager add the script tags itself.
    ''' </summary>
    Private Sub RunScript(ByVal Script As String, Optional ByVal addScriptTag As Boolean = False)
        If addScriptTag Then
            Script = "$(document).ready(function() {   " + Script + "});"
        End If
        ' The key joins the current second with Rnd, whose positive argument only asks for the
        ' next number in [0,1). Repeated calls in one request therefore usually get distinct keys,
        ' and each script is emitted.
        ScriptManager.RegisterClientScriptBlock(Page, Me.GetType(), DateTime.Now.ToString("yyyyMMddHHmmss") + CStr(Rnd(1500)), Script, True)
    End Sub
    ''' <summary>
    ''' Drives the divMessage banner. An empty message clears and hides it. Any other text is
    ''' inserted as HTML and shown, and with bAutoHide it fades out after 6000 ms.
    ''' </summary>
    Private Sub ShowMessage(ByVal sMessage As String, Optional ByVal bAutoHide As Boolean = True)
        Dim sScript As String
        If (sMessage = "") Then
            sScript = "$('#divMessage').html('').hide();"
        Else
            sScript = "$('#divMessage').html('" + sMessage + "');$('#divMessage').show();"
            If bAutoHide Then
                sScript = sScript + "$('#divMessage').delay(6000).fadeOut('slow');"
            End If
        End If

        ' Uses the same timestamp-plus-Rnd key scheme as RunScript, so several messages in one
        ' request are not dropped as duplicates.
        ScriptManager.RegisterClientScriptBlock(Page, Me.GetType(), DateTime.Now.ToString("yyyyMMddHHmmss") + CStr(Rnd(500)), sScript, True)
    End Sub

    ''' <summary>
    ''' Reacts to the network checkbox according to which payer is chosen. An insurance code is
    ''' tested first, so it wins over a TPA code. With an insurance code, the TPA choice is cleared,
    ''' and checking the box rebuilds the insurer network list. With only a TPA code, the insurance
    ''' choice and network codes are cleared and the TPA network grid is rebuilt in either checkbox
    ''' state.
    ''' </summary>
    Protected Sub chkNetwork_CheckedChanged(sender As Object, e As EventArgs) Handles chkNetwork.CheckedChanged
        If chkNetwork.Checked = False And Not HidInsCode.Value = "" Then
            ' Clearing hdnNscode drops the saved network picks, so a later rebuild of the list
            ' starts with every network selected.
            hdnNscode.Value = ""
            trTpa.Visible = False
            hidTPACode.Value = ""
            Div_TPAName.Value = ""
            BtnInsurane.Visible = False
        ElseIf chkNetwork.Checked = True And Not HidInsCode.Value = "" Then
            trTpa.Visible = False
            hidTPACode.Value = ""
            Div_TPAName.Value = ""
            BtnInsurane.Visible = True
            bindnetworkgrid()

        ElseIf chkNetwork.Checked = True And Not hidTPACode.Value = "" Then
            trInsurance.Visible = False
            HidInsCode.Value = ""
            txtInsurance.Value = ""
            hdnNscode.Value = ""
            If Not hidTPACode.Value = "" Then
                bindNetworkTpaGrid()
            End If

        ElseIf chkNetwork.Checked = False And Not hidTPACode.Value = "" Then
            trInsurance.Visible = False
            HidInsCode.Value = ""
            hdnNscode.Value = ""
            txtInsurance.Value = ""
            bindNetworkTpaGrid()
        End If
        ' Together with the next test, this hides the insurance-network button whenever no
        ' insurance code is set, whatever the checkbox state.
        If chkNetwork.Checked = True And HidInsCode.Value = "" Then
            BtnInsurane.Visible = False
        End If
        If chkNetwork.Checked = False And HidInsCode.Value = "" Then
            BtnInsurane.Visible = False
        End If
        ' Not binds looser than "=", so this reads as "box unchecked and no TPA code", which hides
        ' the procedure button.
        If Not chkNetwork.Checked = True And hidTPACode.Value = "" Then
            BTNprocedure.Visible = False
        End If

        chkNetwork.Focus()
    End Sub

    ''' <summary>
    ''' Builds the network picker for the chosen insurer as an HTML list and puts it into
    ''' divInNetwork. Rows are sorted by Poc_Name; the empty filter in Select returns all of them.
    ''' If hdnNscode already holds a comma list, only the networks in it are marked active. If
    ''' hdnNscode is empty, every network is marked active. When the insurer has no networks, a
    ''' warning is shown instead.
    ''' </summary>
    Public Sub bindnetworkgrid()
        If Not HidInsCode.Value = "" Then
            Dim objEclaim As New EClaimBLL
            Dim dtget As New DataTable
            Dim dr As DataRow
            dtget = objEclaim.Getnetworkforgrid(HidInsCode.Value)
            If dtget.Rows.Count > 0 Then
                Try
                    Dim htmlString As String = ""
                    Dim selClass As String = ""
                    Dim selChecked As String = ""
                    Dim datakey As String = ""
                    Dim insname As String = ""
                    Dim pocpayerid As String = ""


                    htmlString = ""
                    selClass = ""
                    selChecked = ""
                    datakey = ""
                    insname = ""
                    pocpayerid = ""
                    If dtget.Rows.Count > 0 Then
                        htmlString = "<ul><span style=""line-height: 10px;margin-top: -10px;"" class='DocSelTitle'>Select Network<input type='checkbox' id='ChkAll' runat='server' checked='checked'  style='float: right;margin-right: 30px;margin-top: -1px;'/></span> <img id='imgInsnetClose' src='../Img/whiteclose.png' title='Close' class='BoxClose' style='background: rgb(100, 93, 93);width: 20px;height: 20px;margin-right: 6px;margin-top:-3px;opacity: 100;'>"
                        ' Each row is also appended to hdn_concat as "||code#name#payerid". That
                        ' field is not cleared here, so repeated calls in one page state keep
                        ' adding entries.
                        For Each dr In dtget.Select("", "Poc_Name")
                            If Not hdnNscode.Value = "" Then
                                If Split(hdnNscode.Value, ",").Contains(Trim(dr("Po_Code").ToString())) Then
                                    selClass = " class='Active' "
                                    selChecked = " checked='checked' "
                                Else
                                    selClass = ""
                                    selChecked = ""
                                End If
                            Else
                                selClass = " class='Active' "
                                selChecked = " checked='checked' "
                            End If
                            ' Stextn and cnt are not reset in this method, so they continue from
                            ' whatever they already hold. After the loop, hdnNscode is overwritten
                            ' with the full list. For example, rows with codes A and B yield "A,B"
                            ' when starting empty.
                            Stextn = Stextn & IIf(Not Stextn = "", ",", "") & "" & Trim(dr("PO_CODE").ToString()) & ""
                            cnt = cnt + 1
                            ' cnt numbers the checkbox ids chkProcedure1, chkProcedure2 and so on,
                            ' and hdn_count receives the final count for the client side.
                            htmlString = htmlString + "<li data-Nscode=" & HtmlAttr(dr("Po_Code")) & " data-incname=" & HtmlAttr(dr("Poc_Name")) & " data-pocpayerid=" & HtmlAttr(dr("Poc_payerid")) & "><a href='#' " & selClass & ">" & HttpUtility.HtmlEncode(Trim(StrConv(Trim(dr("Poc_Name")), VbStrConv.ProperCase))) & "<input type='checkbox' " & selChecked & " id=chkProcedure" & cnt.ToString() & " checked='checked' style='float: right;margin-right: 19px;top: 3px;'/></a></li>"
                            hdn_concat.Value = hdn_concat.Value & "||" & dr("Po_Code") & "#" & dr("Poc_Name") & "#" & dr("Poc_payerid")
                        Next dr
                        htmlString = htmlString + "</ul>"
                        htmlString = htmlString + "<div Style='background-color: #e4e4e4; text-align: right;'>"
                        htmlString = htmlString + "<input type='button' class='NewButton' id='btnInsnetOk' value='OK' runat='server' style='width: 55px;margin-left: 147px;margin-top: 5px;margin-bottom: 5px;'/>"
                        htmlString = htmlString + "<input type='button' class='NewButton' id='btnInsnetClose' value='Cancel' runat='server' style='width: 55px;margin-left: 4px' />"
                        htmlString = htmlString + "</div>"

                        divInNetwork.InnerHtml = htmlString
                        lblInsNetwork.Text = "Network"
                        hdnNscode.Value = Stextn
                        hdn_count.Value = cnt
                    Else
                        divInNetwork.InnerHtml = ""
                        RunScript("$('#divNurseStationSel1').hide();", True)
                    End If
                Catch ex As Exception

                End Try
            Else
                RunScript("ShowError('Warning','Set policy against insurance company');", True)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Reads the first line of Licence.txt in the bin folder and returns the result of passing it
    ''' to objLogin.GetDecriptData. The file must contain at least one line, or the indexing throws.
    ''' If the file is missing, a warning is shown and the function returns Nothing. Stextn is
    ''' overwritten with the raw line as a side effect.
    ''' </summary>
    Public Function Licencevalid(ByVal Hocod As String, ByVal key As String) As String
        Dim path As String = Server.MapPath("~/bin/")
        path = path + "Licence.txt"
        If File.Exists(path) Then
            Dim alllines As String() = System.IO.File.ReadAllLines(path)
            Dim first As String = alllines(0)
            Stextn = first
            Dim valueData = objLogin.GetDecriptData(Stextn, "<licence-key>")
            Licencevalid = valueData
        Else
            RunScript("ShowError('Warning','Invalid license');", True)
        End If
    End Function
    ''' <summary>
    ''' Works like Licencevalid but takes the second line of Licence.txt, so the file needs at least
    ''' two lines. The missing-file warning refers to the licence date.
    ''' </summary>
    Public Function Liccedate(ByVal Licdte As String, ByVal key As String) As String
        Dim path As String = Server.MapPath("~/bin/")
        path = path + "Licence.txt"
        If File.Exists(path) Then
            Dim alllines As String() = System.IO.File.ReadAllLines(path)
            Dim second As String = alllines(1)
            Stextn = second
            Dim valueData = objLogin.GetDecriptData(Stextn, "<licence-key>")
            Liccedate = valueData
        Else
            RunScript("ShowError('Warning','License date  expired please contact  cylaza');", True)
        End If
    End Function


    Protected Sub btninvclose_Click(sender As Object, e As EventArgs) Handles btninvclose.Click
        ' Closes the jQuery UI dialog hosted in the parent window, which is the page that opened
        ' this one.
        RunScript("window.parent.$('#CallingPageDiv').dialog('close');", True)
    End Sub
    ''' <summary>
    ''' Page method called from client script. Being Shared, it cannot touch page controls and works
    ''' only through EClaimBLL. It returns "systolic,diastolic" (for example "120,80") from the
    ''' latest earlier visit. It looks first in the nurse assessment and then in the consultation
    ''' record. It returns "" when there is no visit or both sources give 0 for both values.
    ''' </summary>
    <System.Web.Services.WebMethod()> _
    Public Shared Function PreviousVitals(ByVal sVscslno As String, ByVal sPtno As String) As String
        Dim objMN As New EClaimBLL
        Dim dtvisit As New DataTable
        Dim stmultisp, admno, doctorCode As String
        Dim result As String = ""
        Dim sBps As Integer = 0
        Dim sBpd As Integer = 0
        Dim ds As New DataSet
        Dim dtDiag As New DataTable
        stmultisp = objMN.GetMultihosp
        Dim Msg As String = ""
        Dim puk_srno As String = ""
        doctorCode = ""
        Dim dtnas As New DataTable
        dtvisit = objMN.PreviousVisit(sPtno, sVscslno)
        If dtvisit.Rows.Count > 0 Then
            ' The visit row is read by position: column 0 is the admission number and column 1 is
            ' the doctor code.
            admno = dtvisit.Rows(0)(0).ToString
            doctorCode = dtvisit.Rows(0)(1).ToString
            dtnas = objMN.getnurseassessment(admno, "", "")
            If dtnas.Rows.Count > 0 Then
                ' A null column becomes 0. A non-null value is converted to Integer on assignment,
                ' so "120" becomes 120.
                sBps = IIf(IsDBNull(dtnas.Rows(0)("opn_sbp")), 0, dtnas.Rows(0)("opn_sbp"))
                sBpd = IIf(IsDBNull(dtnas.Rows(0)("opn_dbp")), 0, dtnas.Rows(0)("opn_dbp"))
            End If
            ' The fallback runs only when both readings are zero. One non-zero value, such as a
            ' systolic of 120 with no diastolic, is returned as "120,0".
            If sBps = 0 And sBpd = 0 Then
                dtnas.Clear()
                dtnas = objMN.getoppatientcosult(admno, "", "")
                If dtnas.Rows.Count > 0 Then
                    sBps = IIf(IsDBNull(dtnas.Rows(0)("opn_sbp")), 0, dtnas.Rows(0)("opn_sbp"))
                    sBpd = IIf(IsDBNull(dtnas.Rows(0)("opn_dbp")), 0, dtnas.Rows(0)("opn_dbp"))
                End If
                If sBps = 0 And sBpd = 0 Then
                    Dim hicdcount As DataTable
                    Dim dticdcode As DataTable = New DataTable
                    dticdcode = objMN.GetOPIcdCode(admno, doctorCode, "", "")
                    ' When neither source has a blood pressure, every ICD code on the visit is
                    ' checked with geticdcount. Msg is set when any count is above zero.
                    For i As Integer = 0 To dticdcode.Rows.Count - 1
                        Dim icdcode As Object
                        icdcode = IIf(IsDBNull(dticdcode.Rows(i)("Icd_Code")), "", dticdcode.Rows(i)("Icd_Code"))
                        hicdcount = objMN.geticdcount(icdcode)
                        If hicdcount.Rows.Count > 0 Then
                            If Val(hicdcount.Rows(0)(0).ToString) > 0 Then
                                Msg = "Vital entries are missing"
                            End If
                        End If
                    Next i
                Else
                    result = sBps & "," & sBpd
                End If
            Else
                result = sBps & "," & sBpd
            End If


        End If
        PreviousVitals = result
    End Function

    ''' <summary>
    ''' Page method that saves the given blood pressure pair for the patient and visit. It reports
    ''' "Success" when EClaimBLL returns True and "" otherwise, so the client only needs to test for
    ''' that word.
    ''' </summary>
    <System.Web.Services.WebMethod()> _
    Public Shared Function SaveVitals(ByVal sVscslno As String, ByVal sPtno As String, ByVal sBps As String, ByVal sBpd As String) As String
        Dim objMN As New EClaimBLL
        Dim result As Boolean
        Dim result1 As String
        result = objMN.SaveVitals(sPtno, sVscslno, sBps, sBpd)
        If result = True Then
            result1 = "Success"
        Else
            result1 = ""
        End If
        SaveVitals = result1
    End Function
    ''' <summary>
    ''' Page method that returns the insurer picker HTML for a TPA code. Insurers are sorted by
    ''' INC_DESC and every entry starts active and checked. Checkbox ids are chkProcedure1,
    ''' chkProcedure2 and so on in sort order. If the TPA has no insurers, the result is "".
    ''' </summary>
    <System.Web.Services.WebMethod()> _
    Public Shared Function LoadInsurance(ByVal sTPACODE As String) As String
        Dim dtget As New DataTable
        Dim result As String = ""
        Dim dr As DataRow
        Dim selClass As String = ""
        Dim selChecked As String = ""
        Dim StrStyle As String = ""
        Dim cCount As Integer = 0
        Dim datakey As String = ""
        Dim insname As String = ""
        Dim pocpayerid As String = ""
        Dim objEclaim As EClaimBLL
        Dim dtget1 As DataTable
        result = ""
        selClass = ""
        selChecked = ""
        StrStyle = ""
        datakey = ""
        insname = ""
        pocpayerid = ""
        ' The new table is cleared and then replaced by the query result, so only rows from
        ' GetInsuranceforTPA are listed.
        dtget.Clear()
        cCount = 0
        objEclaim = New EClaimBLL
        dtget1 = New DataTable
        dtget = objEclaim.GetInsuranceforTPA(sTPACODE)
        If dtget.Rows.Count > 0 Then
            result = "<ul><span style=""line-height: 10px;margin-top: -10px;"" class='DocSelTitle'>Select Insurance Company<input type='checkbox' id='ChkAll' runat='server' style='float: right;margin-right: 20px;margin-top: -1px;'/></span> <img id='imgNurseClose' src='../Img/whiteclose.png' title='Close' class='BoxClose' style='background: rgb(100, 93, 93);width: 20px;height: 20px;margin-right: -3px;margin-top:-5px;opacity: 100;'>"

            For Each dr In dtget.Select("", "INC_DESC")
                selClass = " class='Active' "
                selChecked = " checked='checked' "
                cCount = cCount + 1
                result = result + "<li data-Nscode=" & HtmlAttr(dr("IN_CODE")) & " data-incname=" & HtmlAttr(dr("INC_DESC")) & " data-pocpayerid=" & HtmlAttr(dr("InC_payerid")) & "><a href='#' " & selClass & ">" & HttpUtility.HtmlEncode(Trim(StrConv(Trim(dr("INC_DESC")), VbStrConv.ProperCase))) & "<input type='checkbox' " & selChecked & " id=chkProcedure" & cCount.ToString() & " checked='checked' style='float: right;margin-right: 19px;top: 3px;'/></a></li>"
            Next dr
            result = result + "</ul>"
            result = result + "<div Style='background-color: #e4e4e4; text-align: right;'>"
            result = result + "<input type='button' class='NewButton' id='btnNurseOk' value='OK' runat='server' style='width: 55px;margin-top: 5px;margin-bottom: 5px;'/>"
            result = result + "<input type='button' class='NewButton' id='btnNurseClose' value='Cancel' runat='server' style='width: 55px;margin-left: 4px' />"
            result = result + "</div>"

        End If
        LoadInsurance = result
    End Function

    ''' <summary>
    ''' Page method returning the same network list that bindnetworkgrid builds, but without page
    ''' state. Every network starts active, whatever was picked before. The OK and Cancel buttons
    ''' are not wrapped in the grey footer div. No hidden fields are updated. It returns "" when the
    ''' insurer has no networks.
    ''' </summary>
    <System.Web.Services.WebMethod()> _
    Public Shared Function LoadInsNetwork(ByVal sINSCODE As String) As String

        Dim dtget As New DataTable
        Dim result As String = ""
        Dim dr As DataRow
        Dim selClass As String = ""
        Dim selChecked As String = ""
        Dim StrStyle As String = ""
        Dim cCount As Integer = 0
        Dim datakey As String = ""
        Dim insname As String = ""
        Dim pocpayerid As String = ""
        Dim objEclaim As EClaimBLL
        result = ""
        selClass = ""
        selChecked = ""
        StrStyle = ""
        datakey = ""
        insname = ""
        pocpayerid = ""
        dtget.Clear()
        cCount = 0
        objEclaim = New EClaimBLL
        dtget = objEclaim.Getnetworkforgrid(sINSCODE)
        If dtget.Rows.Count > 0 Then
            result = "<ul><span style=""line-height: 10px;margin-top: -10px;"" class='DocSelTitle'>Select Network<input type='checkbox' id='ChkAll' runat='server' style='float: right;margin-right: 20px;margin-top: -1px;'/></span> <img id='imgInsnetClose' src='../Img/whiteclose.png' title='Close' class='BoxClose' style='background: rgb(100, 93, 93);width: 20px;height: 20px;margin-right: -3px;margin-top:-4px;opacity: 100;'>"

            For Each dr In dtget.Select("", "POC_NAME")
                selClass = " class='Active' "
                selChecked = " checked='checked' "
                cCount = cCount + 1
                result = result + "<li data-Nscode=" & HtmlAttr(dr("PO_CODE")) & " data-incname=" & HtmlAttr(dr("POC_NAME")) & " data-pocpayerid=" & HtmlAttr(dr("POC_payerid")) & "><a href='#' " & selClass & ">" & HttpUtility.HtmlEncode(Trim(StrConv(Trim(dr("POC_NAME")), VbStrConv.ProperCase))) & "<input type='checkbox' " & selChecked & " id=chkProcedure" & cCount.ToString() & " checked='checked' style='float: right;margin-right: 19px;top: 3px;'/></a></li>"
            Next dr
            result = result + "</ul>"
            result = result + "<input type='button' class='NewButton' id='btnInsnetOk' value='OK' runat='server' style='width: 55px;margin-left: 147px;margin-top: 5px;margin-bottom: 5px;'/>"
            result = result + "<input type='button' class='NewButton' id='btnInsnetClose' value='Cancel' runat='server' style='width: 55px;margin-left: 4px' />"

        End If
        LoadInsNetwork = result

    End Function


    ''' <summary>
    ''' Page method that receives a base64 file from the browser. It names the file "Submission_"
    ''' plus the patient number plus the bare file name, stages it in ReportFolder and sends it on
    ''' through UploadFile. It then deletes the local copy and records the attachment against the
    ''' bill. The returned dictionary holds one "Flag" entry: the stored file name on success, or
    ''' "Failure".
    ''' </summary>
    <System.Web.Services.WebMethod()> _
    Public Shared Function UploadAttachFile(ByVal data As String, ByVal ext As String, ByVal billNo As String, ByVal mode As String, ByVal ptno As String, ByVal filename As String, ByVal topup As String) As Dictionary(Of String, String)

        Dim obj As GenFunction = New GenFunction
        ' Decoding happens before the Try block, so malformed base64 raises a FormatException to
        ' the caller instead of returning "Failure".
        Dim fileBytes As Byte() = Convert.FromBase64String(data)
        Dim objms As New MemoryStream(fileBytes, 0, fileBytes.Length)
        objms.Write(fileBytes, 0, fileBytes.Length)
        Dim dictionary = New Dictionary(Of String, String)
        Dim fs1 As FileStream
        Dim ftpath As String = ""
        Dim CommonFile As String = ""
        Dim result As Boolean
        Dim mappath As String = HttpContext.Current.Server.MapPath("ReportFolder/")
        Try
            Dim oSettingBll As SettingsBLL = New SettingsBLL
            Dim claimDetailsDto As New EclaimResubmissionDto
            Dim objEclaimBll As New EClaimBLL
            Dim hospitalDso As New HospitalSettingsDto
            hospitalDso = oSettingBll.GetHospitalSettings()
            Dim ftpIPAdd As String = hospitalDso.FtpImagePath
            Dim ftpUsername As String = hospitalDso.FtpUserName
            Dim ftpPassword As String = hospitalDso.FtpPassword
            ' GetFileName strips any folder part the client sent. For example, ptno "P1" with
            ' "C:\docs\scan.pdf" gives "Submission_P1scan.pdf".
            filename = Path.GetFileName(filename)
            Dim submissionFile As String = "Submission_" & ptno & filename
            ' If the patient number itself contains a path separator, the combined name no longer
            ' equals its own file-name part, and the upload is refused before anything is written.
            If Path.GetFileName(submissionFile) <> submissionFile Then
                dictionary.Add("Flag", "Failure")
                Return dictionary
            End If
            CommonFile = submissionFile
            If objms IsNot Stream.Null Or Not IsNothing(objms) Then
                If Not IO.Directory.Exists(mappath) Then
                    IO.Directory.CreateDirectory(mappath)
                End If
                ' An existing file with the same name is deleted first, because FileMode.CreateNew
                ' would throw if the file were still there.
                If New System.IO.FileInfo(mappath + CommonFile).Exists Then
                    System.IO.File.Delete(mappath + CommonFile)
                End If
                fs1 = New FileStream(mappath + CommonFile, FileMode.CreateNew, FileAccess.ReadWrite)
                fs1.Write(fileBytes, 0, fileBytes.Length)
                fs1.Dispose()
            End If
            UploadFile(fileBytes, hospitalDso.FtpImagePath & "/EclaimSubDocs/" + CommonFile, hospitalDso.FtpUserName, hospitalDso.FtpPassword, ftpIPAdd, ftpath, mappath + CommonFile)
            ' The staged copy is removed right after the transfer, so ReportFolder only holds the
            ' file while this call runs.
            If New System.IO.FileInfo(mappath + CommonFile).Exists Then
                System.IO.File.Delete(mappath + CommonFile)
            End If
            ' The attachment is recorded only after the transfer. If SaveAttachment returns False,
            ' the caller gets "Failure" even though the file was already sent.
            result = objEclaimBll.SaveAttachment(CommonFile, billNo, topup, mode)
            If Not result Then
                dictionary.Add("Flag", "Failure")
                Return dictionary
            End If
            dictionary.Add("Flag", CommonFile)
            Return dictionary
        Catch ex As Exception
            ' On any exception, the staged file is removed if present, and the error is logged
            ' with the method name and request URL before "Failure" is returned.
            If (New System.IO.FileInfo(mappath + CommonFile).Exists) Then
                System.IO.File.Delete(mappath + CommonFile)
            End If
            obj.AddToLogFile("Method : " & System.Reflection.MethodInfo.GetCurrentMethod.Name & " , " & "Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
            dictionary.Add("Flag", "Failure")
            Return dictionary
        Finally
            ' The memory stream is disposed on every path, including the early returns.
            objms.Flush()
            objms.Dispose()
        End Try

    End Function



End Class
