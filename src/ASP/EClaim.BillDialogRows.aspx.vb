Option Strict On
Option Explicit On

Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
Partial Public Class insurance_eclaim_aspx
    Inherits Global.Insurance_EClaimHome

    ''' <summary>
    ''' Builds div5, the header section of patient and invoice captions and values. Its inline
    ''' display:none hides it in the browser, but Visible stays at its default, so the server still
    ''' renders it. Rendered order is exactly the order of the AddParsedSubObject calls.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControldiv5() As HtmlGenericControl
        Dim result As HtmlGenericControl
        Dim ctrl As HtmlGenericControl = New HtmlGenericControl("div")
        Me.div5 = ctrl
        ctrl.ID = "div5"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "msg_body1")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "margin: 1px;width: 99.9%;border: 1px solid rgb(192, 192, 192);padding: 4px 0px 3px;box-sizing:  border-box;display:none;")
        Dim label2Control As Label
        Dim lblagControl As HtmlGenericControl
        Dim label20Control As Label
        Dim lbldoctControl As HtmlGenericControl
        Dim label33Control As Label
        Dim lblmobControl As HtmlGenericControl
        Dim label34Control As Label
        Dim lbltpanameControl As HtmlGenericControl
        Dim label35Control As Label
        Dim lblemalControl As HtmlGenericControl
        Dim label5Control As Label
        Dim lblptnosControl, lblinsControl As HtmlGenericControl
        Dim label37Control As Label
        Dim lblrecvControl As HtmlGenericControl
        Dim label36Control As Label
        Dim lblpolyControl As HtmlGenericControl
        Dim label15Control As Label
        Dim label39Control As HtmlGenericControl
        Dim label38Control As Label
        Dim lblpayrControl As HtmlGenericControl
        Dim label13Control As Label
        Dim lblInvNControl As HtmlGenericControl
        Dim label14Control As Label
        Dim lblptnamesControl As HtmlGenericControl
        Dim label17Control As Label
        Dim lblInvDControl As HtmlGenericControl
        Dim label19Control As Label
        Dim parser As IParserAccessor = ctrl
        ' Static markup between controls comes from CreateResourceBasedLiteralControl. Its
        ' arguments locate a span of the page's embedded string resource, so they are tied to that
        ' resource and cannot be edited independently of it.
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(154528, 432, True))
        ' The section alternates a Label caption with an HtmlGenericControl value slot, fourteen
        ' pairs in all. Label2 goes with lblptnos, Label13 with lblInvN, and so on up to Label38
        ' with lblpayr.
        label2Control = Me.__BuildControlLabel2()
        parser.AddParsedSubObject(label2Control)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(154960, 391, True))
        lblptnosControl = Me.__BuildControllblptnos()
        parser.AddParsedSubObject(lblptnosControl)
        ' This inline literal closes the current cell and opens a right-aligned, 8%-wide cell for
        ' the next caption. The open and close tags are split across literals, so moving a control
        ' without its surrounding literals breaks the table structure.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        </td>" & vbCrLf & "                                                        <td class=""PSub"" align=""right"" style=""width: 8%"">" & vbCrLf & "                                                            "))
        label13Control = Me.__BuildControlLabel13()
        parser.AddParsedSubObject(label13Control)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(155351, 391, True))
        lblInvNControl = Me.__BuildControllblInvN()
        parser.AddParsedSubObject(lblInvNControl)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(155742, 341, True))
        label14Control = Me.__BuildControlLabel14()
        parser.AddParsedSubObject(label14Control)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(156083, 378, True))
        lblptnamesControl = Me.__BuildControllblptnames()
        parser.AddParsedSubObject(lblptnamesControl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        </td>" & vbCrLf & "                                                        <td align=""right"" style=""width: 8%"">" & vbCrLf & "                                                            "))
        label17Control = Me.__BuildControlLabel17()
        parser.AddParsedSubObject(label17Control)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(156461, 378, True))
        lblInvDControl = Me.__BuildControllblInvD()
        parser.AddParsedSubObject(lblInvDControl)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(156839, 337, True))
        label19Control = Me.__BuildControlLabel19()
        parser.AddParsedSubObject(label19Control)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(157176, 378, True))
        lblagControl = Me.__BuildControllblag()
        parser.AddParsedSubObject(lblagControl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        </td>" & vbCrLf & "                                                        <td align=""right"" style=""width: 8%"">" & vbCrLf & "                                                            "))
        label20Control = Me.__BuildControlLabel20()
        parser.AddParsedSubObject(label20Control)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(157554, 378, True))
        lbldoctControl = Me.__BuildControllbldoct()
        parser.AddParsedSubObject(lbldoctControl)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(157932, 337, True))
        label33Control = Me.__BuildControlLabel33()
        parser.AddParsedSubObject(label33Control)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(158269, 378, True))
        lblmobControl = Me.__BuildControllblmob()
        parser.AddParsedSubObject(lblmobControl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        </td>" & vbCrLf & "                                                        <td align=""right"" style=""width: 8%"">" & vbCrLf & "                                                            "))
        label34Control = Me.__BuildControlLabel34()
        parser.AddParsedSubObject(label34Control)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(158647, 378, True))
        lbltpanameControl = Me.__BuildControllbltpaname()
        parser.AddParsedSubObject(lbltpanameControl)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(159025, 337, True))
        label35Control = Me.__BuildControlLabel35()
        parser.AddParsedSubObject(label35Control)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(159362, 319, True))
        lblemalControl = Me.__BuildControllblemal()
        parser.AddParsedSubObject(lblemalControl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        </td>" & vbCrLf & "                                                        <td align=""right"" style=""width: 8%"">" & vbCrLf & "                                                            "))
        label5Control = Me.__BuildControlLabel5()
        parser.AddParsedSubObject(label5Control)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(159681, 378, True))
        lblinsControl = Me.__BuildControllblins()
        parser.AddParsedSubObject(lblinsControl)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(160059, 339, True))
        label37Control = Me.__BuildControlLabel37()
        parser.AddParsedSubObject(label37Control)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(160398, 378, True))
        lblrecvControl = Me.__BuildControllblrecv()
        parser.AddParsedSubObject(lblrecvControl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        </td>" & vbCrLf & "                                                        <td align=""right"" style=""width: 8%"">" & vbCrLf & "                                                            "))
        label36Control = Me.__BuildControlLabel36()
        parser.AddParsedSubObject(label36Control)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(160776, 378, True))
        lblpolyControl = Me.__BuildControllblpoly()
        parser.AddParsedSubObject(lblpolyControl)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(161154, 340, True))
        ' Here the value slot paired with Label15 is Label39. It is built as an
        ' HtmlGenericControl, like the other value slots.
        label15Control = Me.__BuildControlLabel15()
        parser.AddParsedSubObject(label15Control)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(161494, 319, True))
        label39Control = Me.__BuildControlLabel39()
        parser.AddParsedSubObject(label39Control)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        </td>" & vbCrLf & "                                                        <td align=""right"" style=""width: 8%"">" & vbCrLf & "                                                            "))
        label38Control = Me.__BuildControlLabel38()
        parser.AddParsedSubObject(label38Control)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(161813, 378, True))
        lblpayrControl = Me.__BuildControllblpayr()
        parser.AddParsedSubObject(lblpayrControl)
        ' The final resource literal follows the last pair and closes the markup that the earlier
        ' literals left open.
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(162191, 276, True))
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds the cell for the first tbl row. A heading paragraph holds Button2, and div5 follows
    ''' below it. This mirrors the layout of the procedure and invoice sections.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control20() As HtmlTableCell
        Dim result As HtmlTableCell
        Dim ctrl As HtmlTableCell = New HtmlTableCell("td")
        Dim button2Control As HtmlInputButton
        Dim div5Control As HtmlGenericControl
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        <p class=""msg_head1"" style=""font-size: small; top: 0px; left: 0px;box-shadow:none;"">" & vbCrLf & "                                            " & vbCrLf & "                                            "))
        button2Control = Me.__BuildControlButton2()
        parser.AddParsedSubObject(button2Control)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "                                            " & vbCrLf & "                                        </p>" & vbCrLf & "                                        "))
        div5Control = Me.__BuildControldiv5()
        parser.AddParsedSubObject(div5Control)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Places the single div5 section cell into the row being built.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control19(ByVal __ctrl As HtmlTableCellCollection)
        Dim cell As HtmlTableCell = Me.__BuildControl__control20()
        __ctrl.Add(cell)
    End Sub

    ''' <summary>
    ''' Builds the first row of tbl, which holds the div5 section.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control18() As HtmlTableRow
        Dim result As HtmlTableRow
        Dim ctrl As HtmlTableRow = New HtmlTableRow()
        Me.__BuildControl__control19(ctrl.Cells)
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds an empty cell. The rows made from it, the second and fourth rows of tbl, carry no
    ''' content and only separate the sections.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control23() As HtmlTableCell
        Dim result As HtmlTableCell
        Dim ctrl As HtmlTableCell = New HtmlTableCell("td")
        result = ctrl
        Return result
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control22(ByVal __ctrl As HtmlTableCellCollection)
        Dim cell As HtmlTableCell = Me.__BuildControl__control23()
        __ctrl.Add(cell)
    End Sub

    ''' <summary>
    ''' Builds the second row of tbl, which holds only the empty cell.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control21() As HtmlTableRow
        Dim result As HtmlTableRow
        Dim ctrl As HtmlTableRow = New HtmlTableRow()
        Me.__BuildControl__control22(ctrl.Cells)
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds btnShowInvDet. With type "button", clicking it does not submit the form. Value is its
    ''' visible caption, and the inline style makes it a full-width, left-aligned, bold heading bar.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlbtnShowInvDet() As HtmlInputButton
        Dim result As HtmlInputButton
        Dim ctrl As HtmlInputButton = New HtmlInputButton()
        Me.btnShowInvDet = ctrl
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
        ctrl.ID = "btnShowInvDet"
        ctrl.Value = "Invoice/ICD Details"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "background-color: #ececec; border: 1px solid #B0B0B0;box-shadow:none; width: 100%; padding: 5px; margin-left: 0px; cursor: pointer; text-align: left; font-weight: bold;")
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds the "Policy#" caption. The theme skin is applied before the ID and Text are set.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlLabel21() As Label
        Dim result As Label
        Dim ctrl As Label = New Label()
        Me.Label21 = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "Label21"
        ctrl.Text = "Policy#"
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds txtPolicyno. MaxLength 25 is rendered as the maxlength attribute, so the limit
    ''' applies to typing in the browser.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxtPolicyno() As HtmlInputText
        Dim result As HtmlInputText
        Dim ctrl As HtmlInputText = New HtmlInputText()
        Me.txtPolicyno = ctrl
        ctrl.ID = "txtPolicyno"
        ctrl.MaxLength = 25
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 99%")
        ' A tabindex of 0 keeps this field in the page's natural tab order. The other three text
        ' inputs in div4 set the same value.
        CType(ctrl, IAttributeAccessor).SetAttribute("tabindex", "0")
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds the "Card#" caption, styled like the other captions in div4.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlLabel22() As Label
        Dim result As Label
        Dim ctrl As Label = New Label()
        Me.Label22 = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "Label22"
        ctrl.Text = "Card#"
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds txtCardno, which has a 50-character maxlength.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxtCardno() As HtmlInputText
        Dim result As HtmlInputText
        Dim ctrl As HtmlInputText = New HtmlInputText()
        Me.txtCardno = ctrl
        ctrl.ID = "txtCardno"
        ctrl.MaxLength = 50
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 99%")
        CType(ctrl, IAttributeAccessor).SetAttribute("tabindex", "0")
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds the "Claim Form#" caption for the claim number field.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlLabel23() As Label
        Dim result As Label
        Dim ctrl As Label = New Label()
        Me.Label23 = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "Label23"
        ctrl.Text = "Claim Form#"
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds txtClaimno, which has a 30-character maxlength.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxtClaimno() As HtmlInputText
        Dim result As HtmlInputText
        Dim ctrl As HtmlInputText = New HtmlInputText()
        Me.txtClaimno = ctrl
        ctrl.ID = "txtClaimno"
        ctrl.MaxLength = 30
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 99%")
        CType(ctrl, IAttributeAccessor).SetAttribute("tabindex", "0")
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds the "Approval#" caption for the approval number field.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlLabel24() As Label
        Dim result As Label
        Dim ctrl As Label = New Label()
        Me.Label24 = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "Label24"
        ctrl.Text = "Approval#"
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds txtApprno, which has a 50-character maxlength like txtCardno.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxtApprno() As HtmlInputText
        Dim result As HtmlInputText
        Dim ctrl As HtmlInputText = New HtmlInputText()
        Me.txtApprno = ctrl
        ctrl.ID = "txtApprno"
        ctrl.MaxLength = 50
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 99%")
        CType(ctrl, IAttributeAccessor).SetAttribute("tabindex", "0")
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds lblDiagnosis as a raw HTML label element with the fixed text "ICD Marking" and a
    ''' pointer cursor. Its for attribute is not set, so it is not linked to any input.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControllblDiagnosis() As HtmlGenericControl
        Dim result As HtmlGenericControl
        Dim ctrl As HtmlGenericControl = New HtmlGenericControl("label")
        Me.lblDiagnosis = ctrl
        ctrl.ID = "lblDiagnosis"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "padding-left: 2px; margin-left: 3px; width: 98.5%; cursor: pointer; text-align: left")
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "DivTitleDisplay")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                            ICD Marking"))
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds Div6, a 30px-high strip that holds only lblDiagnosis.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlDiv6() As HtmlGenericControl
        Dim result As HtmlGenericControl
        Dim ctrl As HtmlGenericControl = New HtmlGenericControl("div")
        Me.Div6 = ctrl
        ctrl.ID = "Div6"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "height: 30px;")
        Dim lblDiagnosisControl As HtmlGenericControl
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        "))
        lblDiagnosisControl = Me.__BuildControllblDiagnosis()
        parser.AddParsedSubObject(lblDiagnosisControl)
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds DivLoadDiagnosis. It starts with only whitespace and scrolls once its content is
    ''' taller than 304px. Nothing in these builders fills it.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlDivLoadDiagnosis() As HtmlGenericControl
        Dim result As HtmlGenericControl
        Dim ctrl As HtmlGenericControl = New HtmlGenericControl("div")
        Me.DivLoadDiagnosis = ctrl
        ctrl.ID = "DivLoadDiagnosis"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "overflow: auto; width: 100%; max-height: 304px")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds DivLoadDiagnosisHead, which stacks the Div6 title strip above DivLoadDiagnosis in
    ''' that order.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlDivLoadDiagnosisHead() As HtmlGenericControl
        Dim result As HtmlGenericControl
        Dim ctrl As HtmlGenericControl = New HtmlGenericControl("div")
        Me.DivLoadDiagnosisHead = ctrl
        ctrl.ID = "DivLoadDiagnosisHead"
        Dim div6Control, divLoadDiagnosisControl As HtmlGenericControl
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
        div6Control = Me.__BuildControlDiv6()
        parser.AddParsedSubObject(div6Control)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & vbCrLf & "                                                    "))
        divLoadDiagnosisControl = Me.__BuildControlDivLoadDiagnosis()
        parser.AddParsedSubObject(divLoadDiagnosisControl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "                                                "))
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds divDiagnosis, the outer ICD container. It starts with display:none and is capped at
    ''' 300px, and it wraps DivLoadDiagnosisHead.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControldivDiagnosis() As HtmlGenericControl
        Dim result As HtmlGenericControl
        Dim ctrl As HtmlGenericControl = New HtmlGenericControl("div")
        Me.divDiagnosis = ctrl
        ctrl.ID = "divDiagnosis"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 100%; display: none; max-height: 300px")
        Dim divLoadDiagnosisHeadControl As HtmlGenericControl
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        divLoadDiagnosisHeadControl = Me.__BuildControlDivLoadDiagnosisHead()
        parser.AddParsedSubObject(divLoadDiagnosisHeadControl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                " & vbCrLf & "                                            "))
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds div4, the invoice and ICD body. Unlike div5, its inline style is display:block, so it
    ''' is shown from the start. It places four caption and text-input pairs (policy, card, claim
    ''' form, approval) and then divDiagnosis last.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControldiv4() As HtmlGenericControl
        Dim result As HtmlGenericControl
        Dim ctrl As HtmlGenericControl = New HtmlGenericControl("div")
        Me.div4 = ctrl
        ctrl.ID = "div4"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "msg_body1")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "box-sizing:  border-box;width: 99.9%;border: 1px solid rgb(192, 192, 192);display: block;margin: 1px;")
        ' Visible is already True by default, so this line only makes explicit that div4 takes
        ' part in rendering.
        ctrl.Visible = True
        Dim label21Control As Label
        Dim txtPolicynoControl As HtmlInputText
        Dim label22Control As Label
        Dim txtCardnoControl As HtmlInputText
        Dim label23Control As Label
        Dim txtClaimnoControl As HtmlInputText
        Dim label24Control As Label
        Dim txtApprnoControl As HtmlInputText
        Dim divDiagnosisControl As HtmlGenericControl
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(162467, 707, True))
        label21Control = Me.__BuildControlLabel21()
        parser.AddParsedSubObject(label21Control)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(163174, 447, True))
        txtPolicynoControl = Me.__BuildControltxtPolicyno()
        parser.AddParsedSubObject(txtPolicynoControl)
        ' This literal closes the cell holding txtPolicyno and opens a right-aligned 4% cell for
        ' the Card# caption. The matching literal before Label24 opens a 5% cell instead.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                    </td>" & vbCrLf & "                                                                    <td align=""right"" style=""width: 4%"">" & vbCrLf & "                                                                        "))
        label22Control = Me.__BuildControlLabel22()
        parser.AddParsedSubObject(label22Control)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(163621, 438, True))
        txtCardnoControl = Me.__BuildControltxtCardno()
        parser.AddParsedSubObject(txtCardnoControl)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(164059, 264, True))
        label23Control = Me.__BuildControlLabel23()
        parser.AddParsedSubObject(label23Control)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(164323, 447, True))
        txtClaimnoControl = Me.__BuildControltxtClaimno()
        parser.AddParsedSubObject(txtClaimnoControl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                    </td>" & vbCrLf & "                                                                    <td align=""right"" style=""width: 5%"">" & vbCrLf & "                                                                        "))
        label24Control = Me.__BuildControlLabel24()
        parser.AddParsedSubObject(label24Control)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(164770, 438, True))
        txtApprnoControl = Me.__BuildControltxtApprno()
        parser.AddParsedSubObject(txtApprnoControl)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(165208, 628, True))
        divDiagnosisControl = Me.__BuildControldivDiagnosis()
        parser.AddParsedSubObject(divDiagnosisControl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds the invoice and ICD section cell. A heading paragraph holds btnShowInvDet, and div4
    ''' follows below it.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control26() As HtmlTableCell
        Dim result As HtmlTableCell
        Dim ctrl As HtmlTableCell = New HtmlTableCell("td")
        Dim btnShowInvDetControl As HtmlInputButton
        Dim div4Control As HtmlGenericControl
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        <p class=""msg_head1"" style=""font-size: small; top: 0px; left: 0px;box-shadow:none;"">" & vbCrLf & "                                            " & vbCrLf & "                                            "))
        btnShowInvDetControl = Me.__BuildControlbtnShowInvDet()
        parser.AddParsedSubObject(btnShowInvDetControl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            " & vbCrLf & "                                        </p>" & vbCrLf & "                                        "))
        div4Control = Me.__BuildControldiv4()
        parser.AddParsedSubObject(div4Control)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Places the single invoice and ICD section cell into the row being built.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control25(ByVal __ctrl As HtmlTableCellCollection)
        Dim cell As HtmlTableCell = Me.__BuildControl__control26()
        __ctrl.Add(cell)
    End Sub

    ''' <summary>
    ''' Builds the third row of tbl, which holds the invoice and ICD section.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control24() As HtmlTableRow
        Dim result As HtmlTableRow
        Dim ctrl As HtmlTableRow = New HtmlTableRow()
        Me.__BuildControl__control25(ctrl.Cells)
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds another empty cell, used for the fourth row of tbl.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control29() As HtmlTableCell
        Dim result As HtmlTableCell
        Dim ctrl As HtmlTableCell = New HtmlTableCell("td")
        result = ctrl
        Return result
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control28(ByVal __ctrl As HtmlTableCellCollection)
        Dim cell As HtmlTableCell = Me.__BuildControl__control29()
        __ctrl.Add(cell)
    End Sub

    ''' <summary>
    ''' Builds the fourth row of tbl, which holds only an empty cell and separates the invoice
    ''' section from the procedure section.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control27() As HtmlTableRow
        Dim result As HtmlTableRow
        Dim ctrl As HtmlTableRow = New HtmlTableRow()
        Me.__BuildControl__control28(ctrl.Cells)
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds btnShowDenial, the "Procedure Details" heading button placed above Div2. With type
    ''' "button", clicking it does not submit the form.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlbtnShowDenial() As HtmlInputButton
        Dim result As HtmlInputButton
        Dim ctrl As HtmlInputButton = New HtmlInputButton()
        Me.btnShowDenial = ctrl
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
        ctrl.ID = "btnShowDenial"
        ctrl.Value = "Procedure Details"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "background-color: #ececec;box-shadow:none; border: 1px solid #B0B0B0; width: 100%; padding: 5px; margin-left: 0px; cursor: pointer; text-align: left; font-weight: bold;")
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds the row-number literal. DataBoundLiteralControl(2, 1) holds two static strings and
    ''' one bound slot, and renders static 0, then bound 0, then static 1. The output is whitespace,
    ''' the number, then whitespace. The DataBinding handler fills the bound slot.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control36() As DataBoundLiteralControl
        Dim result As DataBoundLiteralControl
        Dim ctrl As DataBoundLiteralControl = New DataBoundLiteralControl(2, 1)
        ctrl.TemplateControl = Me
        ctrl.SetStaticString(0, vbCrLf & "                                                            ")
        ctrl.SetStaticString(1, vbCrLf & "                                                        ")
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control36
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Runs for each row's literal during data binding. The BindingContainer must implement
    ''' IDataItemContainer, or the DirectCast throws InvalidCastException. DataItemIndex is
    ''' zero-based, so the data item at index 2 renders "3". The number is converted with the
    ''' current culture.
    ''' </summary>
    Public Sub __DataBind__control36(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim container As IDataItemContainer
        Dim ctrl As DataBoundLiteralControl = DirectCast(sender, DataBoundLiteralControl)
        container = DirectCast(ctrl.BindingContainer, IDataItemContainer)
        ctrl.SetDataBoundString(0, System.Convert.ToString(container.DataItemIndex + 1, System.Globalization.CultureInfo.CurrentCulture))
    End Sub

    ''' <summary>
    ''' Template instantiation callback for the Sl# column. It runs once per row cell and adds a new
    ''' literal each time, so every row gets its own literal and handler.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control35(ByVal __ctrl As Control)
        Dim literal As DataBoundLiteralControl = Me.__BuildControl__control36()
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(literal)
    End Sub

    ''' <summary>
    ''' Styles the Sl# header: left-aligned with a 2px width. Table cells grow to fit their content,
    ''' so the column ends up as narrow as the number allows.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control37(ByVal __ctrl As TableItemStyle)
        __ctrl.HorizontalAlign = HorizontalAlign.Left
        Dim style As TableItemStyle = __ctrl
        Dim itemWidth As Unit = New Unit(2.0R, UnitType.Pixel)
        style.Width = itemWidth
    End Sub

    ''' <summary>
    ''' Applies the same left alignment and 2px width to the Sl# item cells, so they match the
    ''' header.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control38(ByVal __ctrl As TableItemStyle)
        __ctrl.HorizontalAlign = HorizontalAlign.Left
        Dim style As TableItemStyle = __ctrl
        Dim itemWidth As Unit = New Unit(2.0R, UnitType.Pixel)
        style.Width = itemWidth
    End Sub
End Class
End Namespace
