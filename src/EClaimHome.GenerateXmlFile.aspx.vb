Partial Class Insurance_EClaimHome
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Writes the Claim element of one ticked bill into the submission that btnGenerate_Click has
    ''' opened, from the same data that Process checked: the claim ID is the bill's UniqueId, the
    ''' amounts are the grid's, less the bill's over-charged line amounts in dtOverCharge. A bill that
    ''' cannot be written sets errflg False and errorstr; an outpatient bill without vitals is named in
    ''' errorstrvitals.
    ''' </summary>
    Private Sub GenerateXmlFile(ByVal Strmodule As String, ByVal Moduleslno As String, ByVal Writer As XmlTextWriter, ByVal Gross As Double, ByVal Credit As Double, ByVal Ptpay As Double, ByVal dtOverCharge As DataTable, ByVal Incs As String, ByVal Attachment As String)
        ' One EClaimBLL instance serves every lookup below, so the bill header, policy, diagnoses
        ' and vitals for this Strmodule and Moduleslno all come through the same object.
        Dim objEClaim As New EClaimBLL
        Try
            ' Only the first row of the bill header is used. hdnhosMulti and the session hospital
            ' code narrow the lookup the same way the grid queries in GetInvoiceDetails do.
            Dim dtBill As DataTable = objEClaim.GetBillDetails(Strmodule, Moduleslno, hdnhosMulti.Value, Trim(Session("HoCode")))
            Dim dtLines As DataTable = New DiagnoLinkBLL().GetOPInvoices(Moduleslno, Strmodule)
            ' Both tables are checked before anything is written, so a bill without a header or
            ' without lines leaves Writer untouched and the caller sees errflg False.
            If dtBill.Rows.Count = 0 Or dtLines.Rows.Count = 0 Then
                errflg = False
                errorstr = "No activity found for bill " & Strmodule & " " & Moduleslno
                Exit Sub
            End If
            Dim bill As DataRow = dtBill.Rows(0)
            Dim claimId As String = bill("UniqueId").ToString()
            ' A top-up claim reads the policy through the copay insurance serial instead of
            ' Ins_Slno. With the network box ticked the code passed on gets a trailing P, so Incs
            ' "X" becomes "XP".
            Dim dtPolicy As DataTable = objEClaim.GetPolicyDetails(bill(If(ChkTop.Checked, "Copay_Insslno", "Ins_Slno")).ToString(), Incs & If(chkNetwork.Checked, "P", ""))
            ' An empty policy table throws here, before any element is written, and the Catch
            ' below marks the bill failed.
            Dim policy As DataRow = dtPolicy.Rows(0)
            Dim startDate As Date = If(IsDBNull(bill("StartDate")), bill("BillDate"), bill("StartDate"))
            Dim endDate As Date = If(IsDBNull(bill("EndDate")), bill("BillDate"), bill("EndDate"))
            ' An end before the start is pulled up to the start: start 10:30 with end 10:00 gives
            ' an encounter from 10:30 to 10:30.
            If startDate > endDate Then endDate = startDate
            Dim overCharged As Double = 0
            ' The bill-level over-charge is the sum of every matching row. Quotes in Moduleslno
            ' are doubled so the filter expression keeps it as one literal.
            For Each line As DataRow In dtOverCharge.Select("Module = '" & Strmodule & "' And Slno = '" & Moduleslno.Replace("'", "''") & "'")
                overCharged = overCharged + line("Overcharge")
            Next

            Writer.WriteStartElement("Claim")
            Writer.WriteElementString("ID", claimId)
            ' When the member ID is null, the policy number is sent in its place.
            Writer.WriteElementString("MemberID", If(IsDBNull(policy("Inc_Memberid")), policy("Ins_Policyno").ToString(), policy("Inc_Memberid").ToString()))
            Writer.WriteElementString("PayerID", policy(If(chkNetwork.Checked, "Poc_Payerid", "Inc_Payerid")).ToString())
            Writer.WriteElementString("ProviderID", hidSender.Value)
            Writer.WriteElementString("EmiratesIDNumber", bill("Ptc_Civilcardno").ToString())
            Writer.WriteElementString("Gross", Format(Gross, hdnDecimal.Value))
            Writer.WriteElementString("PatientShare", Format(Ptpay, hdnDecimal.Value))
            ' Net is the grid credit less the bill's over-charge. With hdnDecimal holding 0.00, a
            ' Credit of 500 and over-charges of 12.25 and 8.25 give 479.50.
            Writer.WriteElementString("Net", Format(Credit - overCharged, hdnDecimal.Value))
            Writer.WriteStartElement("Encounter")
            Writer.WriteElementString("FacilityID", hidSender.Value)
            ' IPC bills get encounter type 3 and every other module gets type 1.
            Writer.WriteElementString("Type", If(Strmodule = "IPC", "3", "1"))
            Writer.WriteElementString("PatientID", bill("Pt_No").ToString())
            Writer.WriteElementString("Start", Format(startDate, "dd/MM/yyyy HH:mm"))
            Writer.WriteElementString("End", Format(endDate, "dd/MM/yyyy HH:mm"))
            Writer.WriteEndElement()

            Dim dtDiagnosis As DataTable
            ' Diagnoses come from the admission for IPC, from the visit and doctor when the bill
            ' has a visit, and from the bill's own diagnosis rows otherwise.
            If Strmodule = "IPC" Then
                dtDiagnosis = objEClaim.Getipicdcode(bill("Ip_No").ToString(), hdnhosMulti.Value, Trim(Session("HoCode")))
            ElseIf Not IsDBNull(bill("Vsc_Slno")) Then
                dtDiagnosis = objEClaim.GetOPIcdCode(bill("Vsc_Slno").ToString(), bill("Do_Code").ToString(), hdnhosMulti.Value, Trim(Session("HoCode")))
            Else
                dtDiagnosis = objEClaim.GetOPbilldiagnosisICD(Moduleslno, Strmodule)
            End If
            For Each diagnosis As DataRow In dtDiagnosis.Rows
                Writer.WriteStartElement("Diagnosis")
                ' Val turns a blank or non-numeric flag into 0, so only an exact 1 is written as
                ' Principal.
                Writer.WriteElementString("Type", If(Val(diagnosis("Primary").ToString()) = 1, "Principal", "Secondary"))
                Writer.WriteElementString("Code", diagnosis("Icd_Code").ToString())
                Writer.WriteEndElement()
            Next

            For Each line As DataRow In dtLines.Rows
                ' A top-up claim asks the second insurance for each line's patient share, as for the claim's own amounts.
                Dim net As Double = Val(line(If(ChkTop.Checked, "Ptpay", "Claim")).ToString())
                ' A line with nothing to claim gets no Activity element.
                If net = 0 Then Continue For
                ' Each line's own over-charge rows, matched by Lineslno, are taken off its net:
                ' 100 less 15 leaves 85.
                For Each over As DataRow In dtOverCharge.Select("Lineslno = " & line("Slno"))
                    net = net - over("Overcharge")
                Next
                ' A line dated outside the encounter is claimed at the nearest end of it, as Process shows it.
                Dim lineDate As Date = line("InvDate")
                If lineDate > endDate Then lineDate = endDate
                ' Example: for an encounter from 09:00 to 11:00, a 12:15 line is claimed at 11:00
                ' and an 08:00 line at 09:00.
                If lineDate < startDate Then lineDate = startDate
                Writer.WriteStartElement("Activity")
                Writer.WriteElementString("ID", line("Slno").ToString())
                Writer.WriteElementString("Start", Format(lineDate, "dd/MM/yyyy HH:mm"))
                ' A line without its own claim type falls back to 5 for PBL bills and to 3
                ' otherwise.
                Writer.WriteElementString("Type", If(IsDBNull(line("Eclaimtype")), If(Strmodule = "PBL", "5", "3"), line("Eclaimtype").ToString()))
                Writer.WriteElementString("Code", line("Cptcode").ToString())
                Writer.WriteElementString("Quantity", Val(line("Qty").ToString()).ToString())
                Writer.WriteElementString("Net", Format(net, hdnDecimal.Value))
                Writer.WriteElementString("Clinician", line("Doc_Moh").ToString())
                Dim approval As String = If(IsDBNull(line("Ins_Approvalcode")), bill("Ins_Opapprovalcode").ToString(), line("Ins_Approvalcode").ToString())
                ' The line's approval code wins over the bill's outpatient approval code. When
                ' both are blank, the element is left out.
                If approval <> "" Then Writer.WriteElementString("PriorAuthorizationID", approval)
                Writer.WriteEndElement()
            Next
            If Attachment <> "" Then
                ' The attachment is read from ReportFolder beside the page and embedded as Base64.
                ' A missing file throws and lands in the Catch below.
                Writer.WriteElementString("Attachment", Convert.ToBase64String(File.ReadAllBytes(Server.MapPath(".") & "\ReportFolder\" & Attachment)))
            End If
            Writer.WriteEndElement()

            ' The vitals check runs after the claim is written and only appends the claim ID to
            ' errorstrvitals. It does not set errflg, so the claim stays in the submission.
            If Strmodule = "OPC" AndAlso Not objEClaim.GetVitals(bill("Vsc_Slno").ToString(), bill("Do_Code").ToString(), hdnhosMulti.Value) Then
                errorstrvitals = errorstrvitals & "Vital entries are missing for " & claimId & " "
            End If
        Catch ex As Exception
            ' Any failure, including one in the reads above, marks the bill failed through errflg
            ' and errorstr, with apostrophes removed from the exception text.
            errflg = False
            errorstr = "Cannot write the claim of bill " & Strmodule & " " & Moduleslno & ": " & ex.Message.Replace("'", "")
        End Try
    End Sub
End Class
