Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Configuration

Partial Public Class Insurance_EClaimHome
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Runs the setup only on the first request; postbacks skip straight to the date-picker script.
    ''' Any Exit Sub in the first-load block also skips that script, because it leaves the method
    ''' before the script line is reached. Exceptions are written to the log with the method name
    ''' and raw URL and are not shown to the user.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            If IsPostBack = False Then
                Dim objInsurance As New Cylaza.Mediware.CAS.Domain.InsuranceBLL
                Dim objEclaim As New Cylaza.Mediware.CAS.Domain.EClaimBLL
                hdnDecimal.Value = objInsurance.FormatDecimal()
                divPantientInfoTop.Style("display") = "none"
                '------------------chking Session Expiry--------------
                Dim objGen As New GenFunction
                objGen.CheckSession()

                ' mode is a page member. CLINICAL takes the user from the UserCode query value,
                ' and every other value goes through the group-rights check.
                mode = Request.QueryString("DModule")
                hdnDecimal.Value = objInsurance.FormatDecimal()
                hdnhosMulti.Value = objEclaim.GetMultihosp()
                If mode = "CLINICAL" Then
                    Session("uId") = Request.QueryString("UserCode")
                    Dim appKeys = ConfigurationManager.AppSettings.AllKeys
                    ' InStr does a substring search over all app setting keys joined with spaces.
                    ' Any key whose name contains "ClinicalUser" satisfies it, and the value of
                    ' the key is not read here.
                    If InStr(1, Join(appKeys, " "), "ClinicalUser") > 0 Then

                    Else
                        RunScript("ShowError('Warning','Connection to clinical database not found..');", True)
                        Exit Sub
                    End If
                Else
                    objGen.CheckSession()
                    ' ADMINUSR skips the rights lookup. Every other user needs a rights row for
                    ' the Module and Nsubmenuid query values and the session group.
                    If Session("UserName") = "ADMINUSR" Then
                    Else
                        Dim objSettle As New Cylaza.Mediware.CAS.Domain.EClaimBLL
                        Dim GroupRights As New DataTable
                        GroupRights = objSettle.GetUserRights(Request.QueryString("Module"), Request.QueryString("Nsubmenuid"), Session("grpID"))

                        If Not IsNothing(GroupRights) Then
                            If GroupRights.Rows.Count > 0 Then
                                ' Access is refused only when all four flags (add, edit, delete,
                                ' pdf) are 0. Any single non-zero flag lets the page load.
                                If GroupRights.Rows(0).Item("Nadd") = 0 And GroupRights.Rows(0).Item("Nedit") = 0 And GroupRights.Rows(0).Item("Ndelete") = 0 And GroupRights.Rows(0).Item("Npdf") = 0 Then
                                    RunScript("ShowError('Warning','Permission denied...');", True)
                                    txtInsurance.Style("display") = "none"
                                    divSelection.Visible = False
                                    Exit Sub
                                Else

                                End If
                            Else
                                RunScript("ShowError('Warning','Permission denied...');", True)
                                txtInsurance.Style("display") = "none"
                                divSelection.Visible = False
                                Exit Sub
                            End If
                        Else
                            RunScript("ShowError('Warning','Permission denied...');", True)
                            txtInsurance.Style("display") = "none"
                            divSelection.Visible = False
                            Exit Sub
                        End If
                    End If
                End If


                ' Both dates default to today in dd/MM/yyyy. btnProcess_Click parses them with
                ' that same pattern.
                txtFrom.Value = Format(DateTime.Today, "dd/MM/yyyy")
                txtTo.Value = Format(DateTime.Today, "dd/MM/yyyy")
                BindSubDataGrid()
                CheckForSplit()

                trDetails.Visible = False
                trInsurance.Visible = False
                BTNprocedure.Visible = False
                Div_TPAName.Focus()

            End If
            RunScript("DatePickerDesign();GetCheckedRows();", False)
        Catch ex As Exception
            Dim objGen As New GenFunction
            Dim strProcName As String
            strProcName = System.Reflection.MethodBase.GetCurrentMethod().Name
            objGen.AddToLogFile("Method : " + strProcName + " , Exception: " & ex.Message + " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Validates the selection and the dates, then loads sender, receiver, payer, claim-form and
    ''' concode values into page members. GetInvoiceDetails is called last, after those members are
    ''' set. Each failed check shows a warning and stops before anything is loaded.
    ''' </summary>
    Protected Sub btnProcess_Click(sender As Object, e As EventArgs) Handles btnProcess.Click
        SaveTextToFile("Process click", "", "")
        hidErrorpath.Value = ""
        Dim strProcName As String = ""
        Dim objEclaim As New Cylaza.Mediware.CAS.Domain.EClaimBLL
        Dim objGen As New GenFunction
        Dim pharmonly As Boolean
        Dim objAllClaimsDataSet As DataSet
        Dim fromDate As String
        Dim toDate As String


        Dim licenceVal As String = objEclaim.GetLicenceval(hdnhosMulti.Value, Trim(Session("HoCode")))


        ' Include mode needs a TPA code and Exclude mode needs an insurance company code. When
        ' neither radio button is checked, both checks are skipped.
        If rdobtnInclude.Checked = True Then
            If hidTPACode.Value = "" Then
                RunScript("ShowError('Warning','Select any TPA..');", True)
                Div_TPAName.Focus()
                Exit Sub
            End If
        ElseIf rdobtnExclude.Checked = True Then
            If HidInsCode.Value = "" Then
                RunScript("ShowError('Warning','Select any insurance company..');", True)
                txtInsurance.Focus()
                Exit Sub
            End If
        End If
        If rdobtnInclude.Checked = True Then
            If chkNetwork.Checked = True Then
                If hidTPACode.Value = "" Then
                    RunScript("ShowError('Warning','Please select TPA');", True)
                    Div_TPAName.Focus()
                    Exit Sub
                End If
            End If
        End If
        Dim appKeys = ConfigurationManager.AppSettings.AllKeys
        ' This is the same substring test on app setting keys that Page_Load uses for CLINICAL
        ' mode. Here it applies in every mode.
        If InStr(1, Join(appKeys, " "), "ClinicalUser") > 0 Then

        Else
            RunScript("ShowError('Warning','Connection to clinical database not found..');", True)
            Exit Sub
        End If

        fromDate = txtFrom.Value
        toDate = txtTo.Value

        If txtFrom.Value = "" Then
            RunScript("ShowError('Warning','Enter from date');", True)
            txtFrom.Focus()
            Exit Sub
        End If
        If txtTo.Value = "" Then
            RunScript("ShowError('Warning','Enter to date');", True)
            txtTo.Focus()
            Exit Sub
        End If

        If fromDate <> "" Then
            ' ConvertToDate writes the parsed value into Fdte or Tdte and returns False when the
            ' text does not match dd/MM/yyyy. The emptiness checks above already guarantee
            ' non-empty text here.
            If objGen.ConvertToDate(fromDate, Fdte, "dd/MM/yyyy") = False Then
                objGen.RunScript(Me, "ShowError('Warning','Invalid from date');", False)
                Exit Sub
            End If
        End If
        If toDate <> "" Then
            If objGen.ConvertToDate(toDate, Tdte, "dd/MM/yyyy") = False Then
                objGen.RunScript(Me, "ShowError('Warning','Invalid to date');", False)
                Exit Sub
            End If
        End If

        ' Compares the two values ConvertToDate produced. Equal dates pass, so a single-day range
        ' is allowed.
        If Fdte > Tdte Then
            RunScript("ShowError('Warning','From date cannot be greater than to date');", True)
            Exit Sub
        End If
        objAllClaimsDataSet = New DataSet
        If rdobtnExclude.Checked = True Then
            Dim EclaimfrmNo As New DataTable
            EclaimfrmNo = objEclaim.GetCalimformno(HidInsCode.Value)
            If EclaimfrmNo.Rows.Count > 0 Then
                ' claimReq is set only in insurance mode and only when a row comes back. Otherwise
                ' it keeps whatever it held before this click.
                claimReq = IIf(IsDBNull(EclaimfrmNo.Rows(0).Item("ECLAIMFORMNOREQUIRED")) = True, "", EclaimfrmNo.Rows(0).Item("ECLAIMFORMNOREQUIRED"))
            End If
        End If
        Dim ConcodeTab As New DataTable
        ConcodeTab = objEclaim.GetConcode(hdnhosMulti.Value, Trim(Session("HoCode")))
        If ConcodeTab.Rows.Count > 0 Then
            opcConcode = IIf(IsDBNull(ConcodeTab.Rows(0).Item("Opc_Concode")) = True, "", ConcodeTab.Rows(0).Item("Opc_Concode"))
        End If

        If chkPharmOnly.Checked = True Then
            pharmonly = True
        Else
            pharmonly = False
        End If
        Dim SenderTab As New DataTable
        SenderTab = objEclaim.GethospSenderID(pharmonly, hdnhosMulti.Value, Trim(Session("HoCode")))
        ' Clears the rows of every table in dsData before the new invoice load. The tables
        ' themselves stay in the set.
        dsData.Clear()
        If SenderTab.Rows.Count > 0 Then
            ' senderId depends on the pharmacy-only flag passed to GethospSenderID. It is left
            ' unchanged when no row is returned.
            senderId = IIf(IsDBNull(SenderTab.Rows(0).Item("Hoc_Senderid")) = True, "", SenderTab.Rows(0).Item("Hoc_Senderid"))
        End If
        If rdobtnInclude.Checked = True Then
            Dim ReceiverTab As New DataTable
            ReceiverTab = objEclaim.GetTPReceiverID(hidTPACode.Value)
            If ReceiverTab.Rows.Count > 0 Then
                receiverId = IIf(IsDBNull(ReceiverTab.Rows(0).Item("Tpc_Receiverid")) = True, "", ReceiverTab.Rows(0).Item("Tpc_Receiverid"))
            End If
        ElseIf rdobtnExclude.Checked = True Then
            Dim Reveiver As New DataTable
            Reveiver = objEclaim.GetIncpayerID(HidInsCode.Value)
            If Reveiver.Rows.Count > 0 Then
                receiverId = IIf(IsDBNull(Reveiver.Rows(0).Item("Inc_Receiverid")) = True, "", Reveiver.Rows(0).Item("Inc_Receiverid"))
                payerid = IIf(IsDBNull(Reveiver.Rows(0).Item("Inc_Payerid")) = True, "", Reveiver.Rows(0).Item("Inc_Payerid"))
                ' A blank receiver falls back to the payer ID. For example, a DBNull
                ' Inc_Receiverid becomes "", so receiverId takes the Inc_Payerid value.
                If receiverId = "" Then
                    receiverId = payerid
                End If
            End If
        End If
        SaveTextToFile(" GetInvoiceDetails start", "", "")
        GetInvoiceDetails()
        SaveTextToFile(" GetInvoiceDetails end", "", "")
    End Sub

    Protected Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.ServerClick
        ' Redirects to the full current URL, query string included, and ends the response. The
        ' next request is not a postback, so Page_Load runs its first-load setup and permission
        ' checks again.
        Response.Redirect(HttpContext.Current.Request.Url.ToString, True)
    End Sub

    ''' <summary>
    ''' Handles both radio buttons. Switching clears the insurance and TPA selections and the
    ''' network flag so that a choice made in one mode is not carried into the other.
    ''' </summary>
    Protected Sub rdobtnInclude_CheckedChanged(sender As Object, e As EventArgs) Handles rdobtnInclude.CheckedChanged, rdobtnExclude.CheckedChanged
        txtInsurance.Value = ""
        HidInsCode.Value = ""
        Div_TPAName.Value = ""
        hidTPACode.Value = ""
        chkNetwork.Checked = False
        ' Include mode shows the TPA row and hides the insurance row. It also hides BTNprocedure,
        ' which the Exclude branch leaves as it is.
        If rdobtnInclude.Checked = True Then
            trTpa.Visible = True
            trInsurance.Visible = False
            rdobtnInclude.Focus()
            BtnInsurane.Visible = False
            BTNprocedure.Visible = False
            ' The nurse-station selection is emptied on the server and hidden on the client. Both
            ' steps run in each branch.
            divNurseStationSel1.InnerHtml = ""
            RunScript("$('#divNurseStationSel1').hide();", True)

        ElseIf rdobtnExclude.Checked = True Then
            trTpa.Visible = False
            trInsurance.Visible = True
            rdobtnExclude.Focus()
            BtnInsurane.Visible = False
            divNurseStationSel1.InnerHtml = ""
            RunScript("$('#divNurseStationSel1').hide();", True)
        End If
    End Sub
End Class
