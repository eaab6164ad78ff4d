' Runs the submission search panel on this page. The search button builds a WHERE clause from the
' reference number, the pharmacy-only flag and the hidden TPA and insurance codes, then checks the
' date range. It then calls one of two EClaimBLL queries, chosen by whichever of rdobtndha or
' rdobtnceed is checked. Each returned row is reshaped into a new DataTable with a serial number,
' dd/MM/yyyy dates, looked-up names and a file path, and that table is bound to dgSubSearch or
' dgCeedSearch. The clear button resets the filters and empties both grids, and the close button
' reloads the page from its own URL.
Imports System.Data.SqlClient
Imports Cylaza.Mediware.CAS.Domain
Imports Cylaza.Mediware.CAS.Core
Imports System.Drawing
Imports Cylaza.Mediware.CAS.SqlDataLayer
Partial Class Insurance_EClaimHome
    Inherits System.Web.UI.Page


#Region "eclaim subno search "
    '---------------------------------------Subsidary NO Search-----------------------------------------------------------'
    Protected Sub btnSubSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSubSearch.Click
        ' objGenFun is used here only to parse dates and to show error scripts.
        Dim objGenFun As GenFunction = New GenFunction
        Dim dttfrom, dtttosub As System.DateTime
        Dim subsearchdetails As DataTable
        Dim objeclm As EClaimBLL
        Dim strsql As String
        ' The raw text of both date boxes is kept so that an empty box can be told apart from a
        ' parsed date, and it is passed to the query along with the parsed values.
        Dim fromdate As String = txtSubFrom.Value
        Dim Todate As String = txtSubTo.Value
        objeclm = New EClaimBLL()
        ' strsql collects the filters. Each clause uses IIf to pick " Where " for the first filter
        ' and " And " for later ones, so the result is either empty or one valid chain. For
        ' example, reference 12 and TPA code AB give " Where  Inn_Subno = 12 And  Inc_Tpcode =
        ' 'AB' …".
        strsql = ""
        If rdobtndha.Checked = True Then
            If txtRefNo.Value.Trim() <> "" Then
                ' Val turns the reference text into a number and returns 0 for non-numeric text,
                ' so such input filters on Inn_Subno = 0 instead of raising an error.
                strsql = strsql & IIf(strsql = "", " Where ", " And ") & " Inn_Subno = " & Val(txtRefNo.Value)
            End If
            ' A checked box limits results to 'Y'. An unchecked box adds the Is Null filter only
            ' when hidSplit is "N"; otherwise no pharmacy filter is added.
            If chkSubPharmOnly.Checked = True Then
                strsql = strsql & IIf(strsql = "", " Where ", " And ") & " Inc_Pharmonly = 'Y'"
            Else
                If hidSplit.Value = "N" Then
                    strsql = strsql & IIf(strsql = "", " Where ", " And ") & " Inc_Pharmonly Is Null"
                End If
            End If
            If Hidsubtpacode.Value <> "" Then
                ' Single quotes are doubled so that a code containing an apostrophe stays inside
                ' the SQL string literal.
                strsql = strsql & IIf(strsql = "", " Where ", " And ") & " Inc_Tpcode = '" & Hidsubtpacode.Value.Replace("'", "''") & "'"
            End If
            If Hidsubinccode.Value <> "" Then
                strsql = strsql & IIf(strsql = "", " Where ", " And ") & " Inc_Incode = '" & Hidsubinccode.Value.Replace("'", "''") & "'"
            End If
            ' This clause is appended every time in the rdobtndha branch, so strsql is never empty
            ' there, and the required-date check below never fires for that branch.
            strsql = strsql & IIf(strsql = "", " Where ", " And ") & " Inc_Mark = 'N'"
        ElseIf rdobtnceed.Checked = True Then
            If txtRefNo.Value.Trim() <> "" Then
                strsql = strsql & IIf(strsql = "", " Where ", " And ") & " CEN_SUBNO  = " & Val(txtRefNo.Value)
            End If
            If Hidsubtpacode.Value <> "" Then
                strsql = strsql & IIf(strsql = "", " Where ", " And ") & " CEC_TPCODE  = '" & Hidsubtpacode.Value.Replace("'", "''") & "'"
            End If
            If Hidsubinccode.Value <> "" Then
                strsql = strsql & IIf(strsql = "", " Where ", " And ") & " CEC_INCODE  = '" & Hidsubinccode.Value.Replace("'", "''") & "'"
            End If
        End If
        ' Dates are required only when no other filter was built, so a search with a reference
        ' number or a code may leave both date boxes empty.
        If strsql = "" Then
            If txtSubFrom.Value = "" Then
                RunScript("ShowError('Warning','Enter from date ');", True)
                Exit Sub
            ElseIf txtSubTo.Value = "" Then
                RunScript("ShowError('Warning','Enter to date ');", True)
                Exit Sub
            End If
        End If
        If fromdate <> "" Then
            ' Text not in day/month/year form fails to parse and stops the handler before any
            ' query runs.
            If objGenFun.ConvertToDate(fromdate, dttfrom, "dd/MM/yyyy") = False Then
                objGenFun.RunScript(Me, "ShowError('Warning','Invalid from date');", False)
                Exit Sub
            End If
        End If

        If Todate <> "" Then
            If objGenFun.ConvertToDate(Todate, dtttosub, "dd/MM/yyyy") = False Then
                objGenFun.RunScript(Me, "ShowError('Warning','Invalid to date');", False)
                Exit Sub
            End If
        End If

        ' An empty date stays at its default of DateTime.MinValue, so the order is checked only
        ' when a to date is given; an empty from date always passes.
        If Todate <> "" And dttfrom > dtttosub Then
            RunScript("ShowError('Warning','From date cannot be greater than to date');", True)
            Exit Sub
        End If


        If rdobtndha.Checked = True Then
            ' Both the raw strings and the parsed DateTimes are passed. An empty date box arrives
            ' as an empty string together with DateTime.MinValue.
            subsearchdetails = objeclm.Getsubsearch(txtSubFrom.Value, txtSubTo.Value, dttfrom, dtttosub, strsql)
            Dim dtbMoreResult As DataTable
            ' The columns are untyped, and rows are added by position in this exact order further
            ' down, so adding or moving a column means changing both places.
            dtbMoreResult = New DataTable()
            dtbMoreResult.Columns.Add("Slno")
            dtbMoreResult.Columns.Add("Subno")
            dtbMoreResult.Columns.Add("SubFrom")
            dtbMoreResult.Columns.Add("SubTo")
            dtbMoreResult.Columns.Add("TpaName")
            dtbMoreResult.Columns.Add("IncDesc")
            dtbMoreResult.Columns.Add("Uniqueid")
            dtbMoreResult.Columns.Add("filname")
            dtbMoreResult.Columns.Add("filepath")
            Dim strTpaname As String
            Dim strInsuDesc As String
            Dim strTpacode As String
            Dim strInscode As String
            Dim uniqueno As String
            Dim Subno As Integer
            Dim strfilename As String
            Dim strimgpath As String
            Dim strSubfrom As String
            Dim strSubto As String
            For iLoop As Integer = 0 To subsearchdetails.Rows.Count - 1
                strTpaname = ""
                strInsuDesc = ""
                strTpacode = ""
                strInscode = ""
                ' A null or zero Subno skips the row, but Slno is still iLoop + 1. If the second
                ' source row is skipped, for example, the grid shows serial numbers 1, 3, 4.
                Subno = IIf(IsDBNull(subsearchdetails.Rows(iLoop)("Inn_Subno")), 0, subsearchdetails.Rows(iLoop)("Inn_Subno"))
                If Subno = 0 Then
                    Continue For
                End If

                If Not (IsDBNull(subsearchdetails.Rows(iLoop)("Ind_Subfrom"))) Then
                    ' Format applies the pattern to the date value; a null date becomes an empty
                    ' string instead.
                    strSubfrom = Format((subsearchdetails.Rows(iLoop)("Ind_Subfrom")), "dd/MM/yyyy")
                Else
                    strSubfrom = ""
                End If
                If Not (IsDBNull(subsearchdetails.Rows(iLoop)("Ind_Subto"))) Then
                    strSubto = Format((subsearchdetails.Rows(iLoop)("Ind_Subto")), "dd/MM/yyyy")
                Else
                    strSubto = ""
                End If
                strTpacode = IIf(IsDBNull(subsearchdetails.Rows(iLoop)("Inc_Tpcode")), "", subsearchdetails.Rows(iLoop)("Inc_Tpcode"))
                strInscode = IIf(IsDBNull(subsearchdetails.Rows(iLoop)("Inc_Incode")), "", subsearchdetails.Rows(iLoop)("Inc_Incode"))
                uniqueno = IIf(IsDBNull(subsearchdetails.Rows(iLoop)("INS_EClaimUNIQUENO")), "", subsearchdetails.Rows(iLoop)("INS_EClaimUNIQUENO"))
                strfilename = IIf(IsDBNull(subsearchdetails.Rows(iLoop)("INC_FILENAME")), "", subsearchdetails.Rows(iLoop)("INC_FILENAME"))


                ' The TPA name and insurance description are looked up with one call per row for
                ' each non-empty code, without caching.
                If strTpacode <> "" Then
                    strTpaname = objeclm.GetTpaname(strTpacode)
                End If
                If strInscode <> "" Then
                    strInsuDesc = objeclm.GetInsuranceDesc(strInscode)
                End If
                ' Each iteration overwrites this ViewState entry, so after the loop it holds the
                ' unique number of the last row that was not skipped.
                ViewState("OldValue") = uniqueno

                ' In this branch the file path comes from Getfilename by submission number, while
                ' the other branch builds it from hospital settings.
                strimgpath = objeclm.Getfilename(Subno)
                dtbMoreResult.Rows.Add(iLoop + 1, Subno, strSubfrom, strSubto, strTpaname, strInsuDesc, uniqueno, strfilename, strimgpath)
            Next


            ' The save button is shown only when rows exist. When there are no results it is left
            ' in whatever display state it already had.
            If dtbMoreResult.Rows.Count > 0 Then
                dgSubSearch.DataSource = dtbMoreResult
                dgSubSearch.DataBind()
                btnsaveuno.Style("display") = "inline-block"
                DivLegendBar.Style("display") = "none"
            Else
                dgSubSearch.DataSource = Nothing
                dgSubSearch.DataBind()
                RunScript("ShowError('Warning','No data found.. ');", True)
            End If
        ElseIf rdobtnceed.Checked = True Then
            ' This branch uses CEN/CEC/CED columns and has no unique-number column, so its table
            ' has one column fewer.
            subsearchdetails = objeclm.GetCeedsubsearch(txtSubFrom.Value, txtSubTo.Value, dttfrom, dtttosub, strsql)
            Dim dtbCeedMoreResult As DataTable

            dtbCeedMoreResult = New DataTable()
            dtbCeedMoreResult.Columns.Add("Slno")
            dtbCeedMoreResult.Columns.Add("Subno")
            dtbCeedMoreResult.Columns.Add("SubFrom")
            dtbCeedMoreResult.Columns.Add("SubTo")
            dtbCeedMoreResult.Columns.Add("TpaName")
            dtbCeedMoreResult.Columns.Add("IncDesc")
            dtbCeedMoreResult.Columns.Add("filname")
            dtbCeedMoreResult.Columns.Add("filepath")
            Dim strTpaname As String
            Dim strInsuDesc As String
            Dim strTpacode As String
            Dim strInscode As String
            Dim strfilename As String

            Dim Subno As Integer
            Dim strimgpath As String
            Dim objSettingsDAL As SettingsDAL
            Dim objSettingsDto As HospitalSettingsDto
            Dim strSubfrom As String
            Dim strSubto As String

            For iLoop As Integer = 0 To subsearchdetails.Rows.Count - 1
                strTpaname = ""
                strInsuDesc = ""
                strTpacode = ""
                strInscode = ""
                ' Rows are skipped by the same rule: a null or zero CEN_SUBNO leaves a gap in
                ' Slno.
                Subno = IIf(IsDBNull(subsearchdetails.Rows(iLoop)("CEN_SUBNO")), 0, subsearchdetails.Rows(iLoop)("CEN_SUBNO"))
                If Subno = 0 Then
                    Continue For
                End If
                If Not (IsDBNull(subsearchdetails.Rows(iLoop)("CED_SUBFROM"))) Then
                    strSubfrom = Format((subsearchdetails.Rows(iLoop)("CED_SUBFROM")), "dd/MM/yyyy")
                Else
                    strSubfrom = ""
                End If
                If Not (IsDBNull(subsearchdetails.Rows(iLoop)("CED_SUBTO"))) Then
                    strSubto = Format((subsearchdetails.Rows(iLoop)("CED_SUBTO")), "dd/MM/yyyy")
                Else
                    strSubto = ""
                End If
                strTpacode = IIf(IsDBNull(subsearchdetails.Rows(iLoop)("CEC_TPCODE")), "", subsearchdetails.Rows(iLoop)("CEC_TPCODE"))
                strInscode = IIf(IsDBNull(subsearchdetails.Rows(iLoop)("CEC_INCODE")), "", subsearchdetails.Rows(iLoop)("CEC_INCODE"))
                ' CEC_PATH fills the filname column and also becomes the last segment of the built
                ' file path.
                strfilename = IIf(IsDBNull(subsearchdetails.Rows(iLoop)("CEC_PATH")), "", subsearchdetails.Rows(iLoop)("CEC_PATH"))

                If strTpacode <> "" Then
                    strTpaname = objeclm.GetTpaname(strTpacode)
                End If
                If strInscode <> "" Then
                    strInsuDesc = objeclm.GetInsuranceDesc(strInscode)
                End If
                ' Hospital settings are read again on every row, and only WebImagePath is used
                ' from them.
                objSettingsDAL = New SettingsDAL()
                objSettingsDto = New HospitalSettingsDto()
                objSettingsDto = objSettingsDAL.GetHospitalSettings()
                ' For example, a WebImagePath of X and a CEC_PATH of a.pdf give
                ' X/EclaimSubDocs/a.pdf.
                strimgpath = objSettingsDto.WebImagePath & "/EclaimSubDocs/" & strfilename

                dtbCeedMoreResult.Rows.Add(iLoop + 1, Subno, strSubfrom, strSubto, strTpaname, strInsuDesc, strfilename, strimgpath)
            Next

            ' Unlike the rdobtndha branch, this branch leaves btnsaveuno untouched, whether or not
            ' rows are found.
            If dtbCeedMoreResult.Rows.Count > 0 Then
                dgCeedSearch.DataSource = dtbCeedMoreResult
                dgCeedSearch.DataBind()
                DivLegendBar.Style("display") = "none"
            Else
                dgCeedSearch.DataSource = Nothing
                dgCeedSearch.DataBind()
                RunScript("ShowError('Warning','no data found.. ');", True)

            End If
        End If

    End Sub
    Protected Sub btnSubClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSubClose.Click
        ' Passing True ends the current response, so the browser reloads the page fresh and all
        ' postback and ViewState values are dropped.
        Response.Redirect(HttpContext.Current.Request.Url.ToString, True)
    End Sub
    Protected Sub btnsubclear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnsubclear.Click
        ' Both dates reset to today in the same dd/MM/yyyy form that the search parses, so an
        ' immediate search passes date validation.
        txtSubFrom.Value = Format(Date.Today(), "dd/MM/yyyy")
        txtSubTo.Value = Format(Date.Today(), "dd/MM/yyyy")
        txtsubinsurance.Value = ""
        txtsubtpa.Value = ""
        ' Clearing the hidden codes removes the TPA and insurance filters from the next search,
        ' not just the visible text.
        Hidsubinccode.Value = ""
        Hidsubtpacode.Value = ""
        ' The include option is reselected and the TPA row is shown again.
        rbtnSubExclude.Checked = False
        rbtnSubInclude.Checked = True
        trSubTpa.Visible = True
        dgSubSearch.DataSource = Nothing
        dgSubSearch.DataBind()
        dgCeedSearch.DataSource = Nothing
        dgCeedSearch.DataBind()
        ' Selecting rdobtndha and hiding the save button puts the panel back in the state it has
        ' before any search.
        rdobtnceed.Checked = False
        rdobtndha.Checked = True
        btnsaveuno.Style("display") = "none"
    End Sub
#End Region
End Class
