' Handles the Edit command from the e-claim invoice grid. After a lock check, it loads the invoice
' lines into Dgbill and fills the bill, patient, amount, policy and claim/approval fields, then
' embeds a diagnosis page in an iframe. Data comes from the clicked row's cells and hidden inputs
' and is copied into page hidden fields. Those fields then drive EClaimBLL and DiagnoLinkBLL
' queries whose first rows fill the controls. The module code in cell 1 decides which invoice,
' claim and approval queries run and which diagnosis page is embedded.
Imports System.Data
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports System.Web.Services
Imports Cylaza.Sysatro.CAS.Domain
Imports Cylaza.Sysatro.CAS.SqlDataLayer
Imports System.Drawing.Color
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Configuration
Imports ClosedXML
Imports ClosedXML.Excel
Imports System.Math

Partial Class Insurance_EClaimHome
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Only "Edit" does the loading. For any other command, just the last two statements run; a
    ''' locked invoice exits before them.
    ''' </summary>
    Protected Sub dgEclaim_ItemCommand(source As Object, e As DataGridCommandEventArgs) Handles dgEclaim.ItemCommand



        If e.CommandName = "Edit" Then
            Dim DgCount As Int32
            Dim DtOpData As DataTable
            Dim dtclaim As DataTable
            Dim dtbilldet As DataTable
            ' When the "Multi" app setting is absent, it falls back to "N".
            Dim multi As String = ConfigurationManager.AppSettings("Multi")
            Dim Amt, gross, Ptpay, PConsid, Credit2 As Double
            Dim i As Integer

            Dim OrgNet, OrgCredit As Double
            Dim URL As String

            Dim dtpoly As DataTable

            Dim individualcode As String = ""

            If Not IsNothing(multi) Then
            Else
                multi = "N"
            End If

            ' Clears the earlier diagnosis data and the claim, policy, approval and card fields.
            ' Without this, values from a previously opened invoice would remain when the new
            ' lookups return no rows.
            ClearDiagnosisData()

            txtClaimno.Value = ""
            txtPolicyno.Value = ""
            txtApprno.Value = ""
            txtCardno.Value = ""

            Dim index As String
            ' Fixed cell positions: 12 is the invoice serial used as index, 1 the module code, 15
            ' the policy serial and 18 the visit serial. Reordering the grid columns breaks these
            ' reads.
            index = e.Item.Cells(12).Text
            Dim module1 As String = e.Item.Cells(1).Text
            Dim PolicySlno As String = e.Item.Cells(15).Text
            Dim vsccslno As String = e.Item.Cells(18).Text

            ' These must be set before GetLockCount, which is passed hidSlno and hidModule. They
            ' also carry the selection into later postbacks.
            hidModule.Value = module1
            hidSlno.Value = index
            hidInsslno.Value = PolicySlno
            hidVscslno.Value = vsccslno

            If rdobtnExclude.Checked Then
                individualcode = "I"
            End If
            If rdobtnInclude.Checked Then
                individualcode = "T"
            End If

            Dim EClaimBLL As New Cylaza.Mediware.CAS.Domain.EClaimBLL
            Dim dtLock As New DataTable
            dtLock = EClaimBLL.GetLockCount(hidSlno.Value, hidModule.Value)
            If dtLock.Rows.Count > 0 Then
                ' DgCount stays 0 when no row comes back or LockCount is null. Any positive count
                ' shows the warning and exits, so nothing below runs and ViewState is not updated.
                DgCount = Val(IIf(IsDBNull(dtLock.Rows(0)("LockCount")), 0, dtLock.Rows(0)("LockCount")))
            End If

            If DgCount > 0 Then
                RunScript("ShowError('Warning','Already another user using the invoice..');", False)
                Exit Sub
            End If


            Dim objClassInvoices As New ClassInvoices
            Dim DiagnoBLL As New Cylaza.Mediware.CAS.Domain.DiagnoLinkBLL

            ' IPC invoices come from LoadIPInvoices. Every other module code goes to GetOPInvoices
            ' with the code passed along.
            If module1 = "IPC" Then
                DtOpData = DiagnoBLL.LoadIPInvoices(index)
            Else
                DtOpData = DiagnoBLL.GetOPInvoices(index, module1)

            End If


            ' Bind in Invoice Grid

            If module1 = "IPC" Then
                ' Renames the IP column so the grid's InternalCode binding works for both sources.
                DtOpData.Columns("InternalCodeIP").ColumnName = "InternalCode"
            End If

            Dim dv As DataView
            ' Sorting the default view and calling ToTable produces a new table ordered by
            ' Itemdesc. That sorted copy is the one added to dsData.
            dv = DtOpData.DefaultView  ' Line 1
            dv.Sort = "Itemdesc asc" ' Line 2
            DtOpData = dv.ToTable ' Line 3
            dsData.Tables.Add(DtOpData)

            If dsData.Tables(0).Rows.Count > 0 Then
                Dgbill.DataSource = dsData
                Dgbill.DataBind()
                trbill.Style("display") = "block"

                ' Rewrites amount cells 6, 7, 8, 10 and 11 using the hdnDecimal format string. Val
                ' reads only the leading numeric part of the text, so a cell that doesn't start
                ' with a number becomes 0.
                For i = 0 To Dgbill.Rows.Count - 1
                    Dgbill.Rows(i).Cells(6).Text = Format(Double.Parse(Val(Dgbill.Rows(i).Cells(6).Text)), hdnDecimal.Value)
                    Dgbill.Rows(i).Cells(7).Text = Format(Double.Parse(Val(Dgbill.Rows(i).Cells(7).Text)), hdnDecimal.Value)
                    Dgbill.Rows(i).Cells(8).Text = Format(Double.Parse(Val(Dgbill.Rows(i).Cells(8).Text)), hdnDecimal.Value)
                    Dgbill.Rows(i).Cells(10).Text = Format(Double.Parse(Val(Dgbill.Rows(i).Cells(10).Text)), hdnDecimal.Value)
                    Dgbill.Rows(i).Cells(11).Text = Format(Double.Parse(Val(Dgbill.Rows(i).Cells(11).Text)), hdnDecimal.Value)

                Next
                SetPager()

                RunScript("SetDatatableDgbill();", True)

            End If

            Dim firstonetime As Boolean = False

            dtbilldet = New DataTable
            ' Bill header lookup by module, invoice serial, hospital multi flag and the trimmed
            ' session HoCode. Every field in this block is filled only when at least one row is
            ' returned.
            dtbilldet = EClaimBLL.GetBillDetails(module1, index, hdnhosMulti.Value, Trim(Session("HoCode")))
            If dtbilldet.Rows.Count > 0 Then
                ' Shown invoice number is the module prefix plus the bill number, e.g. module
                ' "OPC" and BillNo 1234 give "OPC/1234". A null BillNo gives "OPC/".
                txtInvNo.Text = module1 & "/" & IIf(IsDBNull(dtbilldet.Rows(0)("BillNo")), "", dtbilldet.Rows(0)("BillNo"))
                hdnbillno.Value = IIf(IsDBNull(dtbilldet.Rows(0)("BillNo")), "", dtbilldet.Rows(0)("BillNo"))
                If Not IsDBNull(dtbilldet.Rows(0)("BillDate")) Then
                    txtInvDate.Text = Format((dtbilldet.Rows(0)("BillDate")), "dd/MM/yyyy")
                End If
                lblInVNo.InnerText = txtInvNo.Text
                lblInvdate.InnerText = txtInvDate.Text
                txtPtNo.Text = IIf(IsDBNull(dtbilldet.Rows(0)("Pt_No")), "", dtbilldet.Rows(0)("Pt_No"))
                hidptno.Value = txtPtNo.Text
                txtPtName.Text = IIf(IsDBNull(dtbilldet.Rows(0)("Ptc_Name")), "", dtbilldet.Rows(0)("Ptc_Name"))

                ' Replace div

                lblid.InnerText = txtPtNo.Text
                lblname.InnerText = txtPtName.Text

                hidAdvance.Value = IIf(IsDBNull(dtbilldet.Rows(0)("Advance")), "", dtbilldet.Rows(0)("Advance"))

                txtage.Text = IIf(IsDBNull(dtbilldet.Rows(0)("Age")), "", dtbilldet.Rows(0)("Age"))
                txtsex.Text = IIf(IsDBNull(dtbilldet.Rows(0)("PTC_SEX")), "", dtbilldet.Rows(0)("PTC_SEX"))
                txtmobile.Text = IIf(IsDBNull(dtbilldet.Rows(0)("PTC_MOBILE")), "", dtbilldet.Rows(0)("PTC_MOBILE"))
                txtemail.Text = IIf(IsDBNull(dtbilldet.Rows(0)("PTC_EMAIL")), "", dtbilldet.Rows(0)("PTC_EMAIL"))
                lbldoctor.Text = IIf(IsDBNull(dtbilldet.Rows(0)("DOC_NAME")), "", dtbilldet.Rows(0)("DOC_NAME"))
                lblspeciality.Text = IIf(IsDBNull(dtbilldet.Rows(0)("SPC_DESC")), "", dtbilldet.Rows(0)("SPC_DESC"))
                hidsccode.Value = IIf(IsDBNull(dtbilldet.Rows(0)("schemecode")), "", dtbilldet.Rows(0)("schemecode"))

                ' Replace div

                Button2.Value = "Patient Details     (Patient ID: " & txtPtNo.Text & " || Patient Name : " & txtPtName.Text & " || Invoice No: " & txtInvNo.Text & " || Invoice Date: " & txtInvDate.Text & " )"

                lblptnos.InnerText = txtPtNo.Text
                lblptnames.InnerText = txtPtName.Text
                lblInvN.InnerText = txtInvNo.Text
                lblInvD.InnerText = txtInvDate.Text
                lblag.InnerText = txtage.Text
                lbldoct.InnerText = lbldoctor.Text
                lblmob.InnerText = txtmobile.Text
                lblemal.InnerText = txtemail.Text


                ' Amounts come from the clicked row's cells 6 to 10, not from the bill details
                ' table.
                gross = Val(e.Item.Cells(6).Text)
                PConsid = Val(e.Item.Cells(7).Text)
                Credit2 = Val(e.Item.Cells(8).Text)
                Ptpay = Val(e.Item.Cells(9).Text)
                Amt = Val(e.Item.Cells(10).Text)

                txtgross.Text = Format(Double.Parse(gross), hdnDecimal.Value)
                txtPtpay.Text = Format(Double.Parse(PConsid), hdnDecimal.Value)
                txtCredit.Text = Format(Double.Parse(Credit2), hdnDecimal.Value)
                txtCredit.Enabled = False
                hidOrgcredit.Value = txtCredit.Text
                hidOrgnet.Value = txtgross.Text
                hidOrgptpay.Value = txtPtpay.Text

                ' Formatting then applying Val rounds the values to the displayed precision before
                ' comparing. With format "0.00", gross 100, Credit2 70 and PConsid 40 give OrgNet
                ' 100 and OrgCredit 110. The message is shown only when credit and consideration
                ' equal cells 10 and 9. It then reads "Gross Amount Should be" 70 + 40 plus the
                ' advance.
                OrgNet = Val(Format(Double.Parse(gross), hdnDecimal.Value))

                OrgCredit = Val(Format(Double.Parse(Credit2 + PConsid), hdnDecimal.Value))

                If Credit2 = Amt And PConsid = Ptpay Then

                    If OrgNet < OrgCredit Then

                        lblMsg.Text = "* Gross Amount Should be " & Format(Double.Parse(Val(txtCredit.Text)) + Double.Parse(Val(txtPtpay.Text)) + Double.Parse(Val(hidAdvance.Value)), hdnDecimal.Value)

                    End If

                End If

                ' Runs after the original credit, net and patient-pay values have been saved in
                ' hidden fields.
                CheckEditingOfAmount()


                ' Registered client script clicks the images in the dialog title and the pin
                ' panel.
                RunScript("$('img','#DivDialogTitle').click();$('img','#divPinPatientInfo').click();", True)

                divPantientInfoTop.Style("display") = "none"

            End If

            ' Claim and approval inputs start enabled; the OPR and BIL branches disable them
            ' afterward.
            txtApprno.Disabled = False
            txtClaimno.Disabled = False

            ' Patient Policy
            If PolicySlno <> "" Then

                dtpoly = New DataTable
                ' Network adds "P". Only "IP" and "TP" take the payer id from POC_PAYERID; "I",
                ' "T", "P" and an empty code use INC_PAYERID.
                If chkNetwork.Checked Then
                    individualcode = individualcode + "P"
                End If
                dtpoly = EClaimBLL.GetPolicyDetails(PolicySlno, individualcode)
                If dtpoly.Rows.Count > 0 Then
                    txtPolicyno.Value = IIf(IsDBNull(dtpoly.Rows(0)("Ins_Policyno")), "", dtpoly.Rows(0)("Ins_Policyno"))
                    txtCardno.Value = IIf(IsDBNull(dtpoly.Rows(0)("Inc_Memberid")), "", dtpoly.Rows(0)("Inc_Memberid"))


                    lblinscompany.Text = IIf(IsDBNull(dtpoly.Rows(0)("INC_DESC")), "", dtpoly.Rows(0)("INC_DESC"))
                    lblTPA.Text = IIf(IsDBNull(dtpoly.Rows(0)("TPA_NAME")), "", dtpoly.Rows(0)("TPA_NAME"))
                    lblpolicyname.Text = IIf(IsDBNull(dtpoly.Rows(0)("POC_NAME")), "", dtpoly.Rows(0)("POC_NAME"))
                    lblreceiverid.Text = IIf(IsDBNull(dtpoly.Rows(0)("Receiverid")), "", dtpoly.Rows(0)("Receiverid"))

                    If individualcode = "IP" Or individualcode = "TP" Then
                        lblpayerid.Text = IIf(IsDBNull(dtpoly.Rows(0)("POC_PAYERID")), "", dtpoly.Rows(0)("POC_PAYERID"))
                    Else
                        lblpayerid.Text = IIf(IsDBNull(dtpoly.Rows(0)("INC_PAYERID")), "", dtpoly.Rows(0)("INC_PAYERID"))
                    End If

                    ' Replace div

                    lblins.InnerText = lblinscompany.Text
                    lbltpaname.InnerText = lblTPA.Text
                    lblpoly.InnerText = lblpolicyname.Text
                    lblrecv.InnerText = lblreceiverid.Text
                    lblpayr.InnerText = lblpayerid.Text

                End If
            End If

            ' End Patient policy


            If module1 = "OPC" Then

                ' OPC reads claim and approval from one query and PBL likewise. IPC needs two: the
                ' claim row supplies Ip_No, which then feeds GetApprIPC. OPR and BIL disable both
                ' inputs, and any other code leaves them blank and enabled.
                dtclaim = New DataTable
                dtclaim = EClaimBLL.GetClaimOPC(index)

                If dtclaim.Rows.Count > 0 Then
                    txtClaimno.Value = IIf(IsDBNull(dtclaim.Rows(0)("Opc_Insclame")), "", dtclaim.Rows(0)("Opc_Insclame"))

                    txtApprno.Value = IIf(IsDBNull(dtclaim.Rows(0)("Ins_Opapprovalcode")), "", dtclaim.Rows(0)("Ins_Opapprovalcode"))
                End If

            ElseIf module1 = "OPR" Then

                txtApprno.Disabled = True
                txtClaimno.Disabled = True

            ElseIf module1 = "IPC" Then
                Dim InsClaim As DataTable
                Dim dtApprno As DataTable
                Dim IpNo As String

                InsClaim = New DataTable
                InsClaim = EClaimBLL.GetClaimIPC(index)
                If InsClaim.Rows.Count > 0 Then
                    txtClaimno.Value = IIf(IsDBNull(InsClaim.Rows(0)("Dmc_Insclaim")), "", InsClaim.Rows(0)("Dmc_Insclaim"))
                    ' IpNo is assigned only when a claim row exists.
                    IpNo = IIf(IsDBNull(InsClaim.Rows(0)("Ip_No")), "", InsClaim.Rows(0)("Ip_No"))

                End If

                dtApprno = New DataTable
                dtApprno = EClaimBLL.GetApprIPC(IpNo, index)
                If dtApprno.Rows.Count > 0 Then
                    txtApprno.Value = IIf(IsDBNull(dtApprno.Rows(0)("Ipc_Inspprovalcode")), "", dtApprno.Rows(0)("Ipc_Inspprovalcode"))

                End If

            ElseIf module1 = "BIL" Then
                txtApprno.Disabled = True
                txtClaimno.Disabled = True
            ElseIf module1 = "PBL" Then
                Dim InsClaim As DataTable

                InsClaim = New DataTable
                InsClaim = EClaimBLL.GetClaimPBL(index)
                If InsClaim.Rows.Count > 0 Then
                    txtClaimno.Value = IIf(IsDBNull(InsClaim.Rows(0)("Bmc_Insclame")), "", InsClaim.Rows(0)("Bmc_Insclame"))
                    txtApprno.Value = IIf(IsDBNull(InsClaim.Rows(0)("Ins_Phapprovalcode")), "", InsClaim.Rows(0)("Ins_Phapprovalcode"))
                End If

            End If

            ' Get row Count

            Dim strdocode As String
            Dim RowIndex As Integer = e.Item.ItemIndex
            ' These values come from hidden inputs and the bill button inside the clicked row's
            ' template, located by ItemIndex.
            Dim stvscslno As String = CType(dgEclaim.Items(RowIndex).FindControl("hdnvistno"), HtmlInputHidden).Value
            strdocode = CType(dgEclaim.Items(RowIndex).FindControl("hdndocode"), HtmlInputHidden).Value
            Dim vsitdate As String = CType(dgEclaim.Items(RowIndex).FindControl("hdnvisitdate"), HtmlInputHidden).Value
            Dim cvslno As String = ""
            Dim stbdate As String = CType(dgEclaim.Items(RowIndex).FindControl("hdnbilldate"), HtmlInputHidden).Value
            Dim stBillno As String = CType(dgEclaim.Items(RowIndex).FindControl("lbBillno"), Button).Text
            Dim stipno As String = CType(dgEclaim.Items(RowIndex).FindControl("hdnipNo"), HtmlInputHidden).Value
            Dim stbilltype As String = ""
            Dim stadate As String = CType(dgEclaim.Items(RowIndex).FindControl("hdnadmitdate"), HtmlInputHidden).Value
            Dim StCallFrom As String = "EclaimDL"
            URL = ""

            ' stbilltype is still empty here, so this test reduces to an empty visit serial on an
            ' IPC invoice. That case opens the discharge diagnosis page with IP number and
            ' admission date. Everything else opens the diagnosis page with visit data, with bill
            ' type "Direct" when the visit serial is empty.
            If stvscslno = "" And stbilltype = "" And module1 = "IPC" Then

                ' Each parameter is URL-encoded so spaces, ampersands or slashes in values don't
                ' split the query string.
                URL = "../EMR/DischargeDiagnosis.aspx?Pt_No=" & HttpUtility.UrlEncode(hidptno.Value) & "&DoCode=" & HttpUtility.UrlEncode(strdocode) & "&cvslno=" & HttpUtility.UrlEncode(cvslno) & "&Module=" & HttpUtility.UrlEncode(module1) & "&ModuleNo=" & HttpUtility.UrlEncode(index) & "&BillNo=" & HttpUtility.UrlEncode(stBillno) & "&CallFrom=" & HttpUtility.UrlEncode(StCallFrom) & "&BillType=" & HttpUtility.UrlEncode(stbilltype) & "&IPNO=" & HttpUtility.UrlEncode(stipno) & "&Admitdate=" & HttpUtility.UrlEncode(stadate)

            Else

                If stvscslno = "" Then
                    stbilltype = "Direct"
                End If

                URL = "../EMR/Diagnosis.aspx?Pt_No=" & HttpUtility.UrlEncode(hidptno.Value) & "&DoCode=" & HttpUtility.UrlEncode(strdocode) & "&Module=" & HttpUtility.UrlEncode(module1) & "&ModuleNo=" & HttpUtility.UrlEncode(index) & "&BillNo=" & HttpUtility.UrlEncode(stBillno) & "&CallFrom=" & HttpUtility.UrlEncode(StCallFrom) & "&BillType=" & HttpUtility.UrlEncode(stbilltype) & "&VisitDate=" & HttpUtility.UrlEncode(vsitdate) & "&VisitNo=" & HttpUtility.UrlEncode(stvscslno) & "&BillDate=" & HttpUtility.UrlEncode(stbdate)


            End If


            ' The URL is attribute-encoded before going into the markup, so a quote inside it
            ' cannot end the src attribute.
            DivLoadDiagnosis.InnerHtml = " <iframe id='LoadDiagnosis' style='border:none;width:100%;height:300px;' src='" & HttpUtility.HtmlAttributeEncode(URL) & "' ></iframe>"

        End If
        divDiagnosis.Style("display") = "normal"
        ' Saves the clicked row index for later postbacks. This runs for every command that does
        ' not exit early on a lock.
        Me.ViewState("RowCount") = e.Item.ItemIndex
    End Sub


End Class
