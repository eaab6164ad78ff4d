Option Strict On
Option Explicit On

Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
Partial Public Class insurance_eclaim_aspx
    Inherits Global.Insurance_EClaimHome

    ''' <summary>
    ''' Builds the filter fields, hidden inputs, hidden buttons and grid parts of the submission
    ''' search panel. Most builders create one control, store it in the page field of the same name
    ''' so server code can reach it, set its ID and attributes, and return it to a parent builder.
    ''' The parent adds it with IParserAccessor.AddParsedSubObject. Composite builders such as
    ''' __BuildControlSpan10, __BuildControltrSubPharmOnly, __BuildControltrSubTpa and
    ''' __BuildControl__control210 call their leaf builders in the order the children must render.
    ''' The grid parts at the end form a serial-number column and a per-row button that carries the
    ''' submission number.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnmod() As HtmlInputHidden
        Dim result As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        hdnmod = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnmod"
        result = ctrl
        Return result
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdn_table() As HtmlInputHidden
        Dim result As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        hdn_table = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdn_table"
        result = ctrl
        Return result
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnerrorlogbill() As HtmlInputHidden
        Dim result As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        hdnerrorlogbill = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnerrorlogbill"
        result = ctrl
        Return result
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnbillno() As HtmlInputHidden
        Dim result As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        hdnbillno = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnbillno"
        result = ctrl
        Return result
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlbtndeltransblck() As HtmlInputButton
        Dim result As HtmlInputButton
        Dim ctrl As New HtmlInputButton()
        btndeltransblck = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
        ctrl.ID = "btndeltransblck"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "display: none")
        result = ctrl
        Return result
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlbtnfillgrid() As HtmlInputButton
        Dim result As HtmlInputButton
        Dim ctrl As New HtmlInputButton()
        btnfillgrid = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
        ctrl.ID = "btnfillgrid"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "display: none")
        result = ctrl
        Return result
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControldivView() As HtmlGenericControl
        Dim result As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("div")
        divView = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "divView"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "margin-left: 4px; display: none; width: 99%; min-height: 100%; margin-top: 35px;")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
        result = ctrl
        Return result
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControldivDIsplay() As HtmlGenericControl
        Dim result As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("div")
        divDIsplay = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "divDIsplay"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "LGShadow LGBorder")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 98%; position: absolute; margin-top: 2px; top: 11px; height: 95%; color: Black")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        result = ctrl
        Return result
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlSpan8() As HtmlGenericControl
        Dim result As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("span")
        Span8 = ctrl
        ctrl.ID = "Span8"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "InsLabel")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl("From"))
        result = ctrl
        Return result
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxtSubFrom() As HtmlInputText
        Dim result As HtmlInputText
        Dim ctrl As New HtmlInputText()
        txtSubFrom = ctrl
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtSubFrom"
        ctrl.Name = "txtSubFrom"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 85%;")
        ' Positive tabindex values are visited first in ascending order. Tab therefore goes
        ' txtSubFrom (1), txtSubTo (2), txtsubtpa (4), txtsubinsurance (5), and only then txtRefNo
        ' (0), together with the other unnumbered elements in document order.
        CType(ctrl, IAttributeAccessor).SetAttribute("tabindex", "1")
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "TXTFROM")
        result = ctrl
        Return result
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlSpan9() As HtmlGenericControl
        Dim result As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("span")
        Span9 = ctrl
        ctrl.ID = "Span9"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "InsLabel")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "cursor: default;")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl("To"))
        result = ctrl
        Return result
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxtSubTo() As HtmlInputText
        Dim result As HtmlInputText
        Dim ctrl As New HtmlInputText()
        txtSubTo = ctrl
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtSubTo"
        ctrl.Name = "txtSubTo"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 50%; margin-left: 5px;")
        CType(ctrl, IAttributeAccessor).SetAttribute("tabindex", "2")
        ctrl.Size = 20
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "TXTTO")
        result = ctrl
        Return result
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control209() As HtmlGenericControl
        Dim result As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("span")
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "InsLabel")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "cursor: default;")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl("Submission Ref#"))
        result = ctrl
        Return result
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxtRefNo() As HtmlInputText
        Dim result As HtmlInputText
        Dim ctrl As New HtmlInputText()
        txtRefNo = ctrl
        ctrl.ID = "txtRefNo"
        ctrl.MaxLength = 10
        ' When the onkeypress handler returns false, the keystroke is cancelled. The NumbersOnly
        ' function must exist in the page's client script, or every keypress raises a script
        ' error.
        CType(ctrl, IAttributeAccessor).SetAttribute("onkeypress", "return NumbersOnly(event);")
        ctrl.Size = 10
        CType(ctrl, IAttributeAccessor).SetAttribute("tabindex", "0")
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.Value = ""
        CType(ctrl, IAttributeAccessor).SetAttribute("style", " width:80%")
        result = ctrl
        Return result
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlrdobtndha() As RadioButton
        Dim result As RadioButton
        Dim ctrl As New RadioButton()
        rdobtndha = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "rdobtndha"
        ctrl.Text = "DHA Search"
        ctrl.Checked = True
        ctrl.GroupName = "sub"
        ' AutoPostBack makes a change of selection post the page back at once. The shared
        ' GroupName lets only one option in "sub" be checked.
        ctrl.AutoPostBack = True
        ctrl.CssClass = "ChKinc"
        result = ctrl
        Return result
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlrdobtnceed() As RadioButton
        Dim result As RadioButton
        Dim ctrl As New RadioButton()
        rdobtnceed = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "rdobtnceed"
        ctrl.Text = "Avmere Search"
        ctrl.GroupName = "sub"
        ctrl.AutoPostBack = True
        result = ctrl
        Return result
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlSpan10() As HtmlGenericControl
        Dim result As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("span")
        Span10 = ctrl
        ctrl.ID = "Span10"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "InsLabel")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "margin-left: 10px; padding-right: 25px; cursor: default;")
        Dim dhaOption, ceedOption As RadioButton
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        dhaOption = __BuildControlrdobtndha()
        parser.AddParsedSubObject(dhaOption)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        ceedOption = __BuildControlrdobtnceed()
        parser.AddParsedSubObject(ceedOption)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        result = ctrl
        Return result
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlchkSubPharmOnly() As CheckBox
        Dim result As CheckBox
        Dim ctrl As New CheckBox()
        chkSubPharmOnly = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "chkSubPharmOnly"
        ctrl.Text = ""
        ctrl.CssClass = "InsLabel"
        result = ctrl
        Return result
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control210() As HtmlGenericControl
        Dim result As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("span")
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "InsLabel")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "cursor: default; margin-left: 10px; padding-right: 25px")
        Dim pharmOnlyCheck As CheckBox
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        pharmOnlyCheck = __BuildControlchkSubPharmOnly()
        parser.AddParsedSubObject(pharmOnlyCheck)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                Pharmacy Bills Only"))
        result = ctrl
        Return result
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltrSubPharmOnly() As HtmlGenericControl
        Dim result As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("div")
        trSubPharmOnly = ctrl
        ctrl.ID = "trSubPharmOnly"
        Dim labelSpan As HtmlGenericControl
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        labelSpan = __BuildControl__control210()
        parser.AddParsedSubObject(labelSpan)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        result = ctrl
        Return result
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlrbtnSubInclude() As RadioButton
        Dim result As RadioButton
        Dim ctrl As New RadioButton()
        rbtnSubInclude = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "rbtnSubInclude"
        ctrl.AutoPostBack = True
        ctrl.Text = "TPA Include"
        ctrl.Checked = True
        ctrl.GroupName = "b"
        result = ctrl
        Return result
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlrbtnSubExclude() As RadioButton
        Dim result As RadioButton
        Dim ctrl As New RadioButton()
        rbtnSubExclude = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "rbtnSubExclude"
        ctrl.AutoPostBack = True
        ctrl.Text = "TPA Exclude"
        ctrl.GroupName = "b"
        result = ctrl
        Return result
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlLabel9() As Label
        Dim result As Label
        Dim ctrl As New Label()
        Label9 = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "Label9"
        ctrl.Text = "TPA"
        ctrl.CssClass = "InsLabel"
        result = ctrl
        Return result
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxtsubtpa() As HtmlInputText
        Dim result As HtmlInputText
        Dim ctrl As New HtmlInputText()
        txtsubtpa = ctrl
        ctrl.ID = "txtsubtpa"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "TPANAME")
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        CType(ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
        CType(ctrl, IAttributeAccessor).SetAttribute("tabindex", "4")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 80%; margin-left: 5px")
        result = ctrl
        Return result
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlHidsubtpacode() As HtmlInputHidden
        Dim result As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        Hidsubtpacode = ctrl
        ctrl.ID = "Hidsubtpacode"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "TPACODE")
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        result = ctrl
        Return result
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltrSubTpa() As HtmlGenericControl
        Dim result As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("div")
        trSubTpa = ctrl
        ctrl.ID = "trSubTpa"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 20%")
        Dim tpaLabel As Label
        Dim tpaText As HtmlInputText
        Dim tpaCode As HtmlInputHidden
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        <td align=""right"" class=""TopBox"" style=""width: 2%"">" & vbCrLf & "                                            "))
        tpaLabel = __BuildControlLabel9()
        parser.AddParsedSubObject(tpaLabel)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        </td>" & vbCrLf & "                                        <td align=""left"" style=""width: 15%"">" & vbCrLf & "                                            "))
        tpaText = __BuildControltxtsubtpa()
        parser.AddParsedSubObject(tpaText)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        tpaCode = __BuildControlHidsubtpacode()
        parser.AddParsedSubObject(tpaCode)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        </td>" & vbCrLf & "                                    "))
        result = ctrl
        Return result
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlLabel29() As Label
        Dim result As Label
        Dim ctrl As New Label()
        Label29 = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "Label29"
        ctrl.Text = "Insurance Company"
        ctrl.CssClass = "InsLabel"
        result = ctrl
        Return result
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxtsubinsurance() As HtmlInputText
        Dim result As HtmlInputText
        Dim ctrl As New HtmlInputText()
        txtsubinsurance = ctrl
        ctrl.ID = "txtsubinsurance"
        CType(ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "TXTINSURANCE")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 80%;  ")
        CType(ctrl, IAttributeAccessor).SetAttribute("tabindex", "5")
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        result = ctrl
        Return result
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlHidsubinccode() As HtmlInputHidden
        Dim result As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        Hidsubinccode = ctrl
        ctrl.ID = "Hidsubinccode"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "INSCODE")
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        result = ctrl
        Return result
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlbtnsaveuno() As HtmlInputButton
        Dim result As HtmlInputButton
        Dim ctrl As New HtmlInputButton()
        btnsaveuno = ctrl
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
        ctrl.ID = "btnsaveuno"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 80px; height: 30px; display: none")
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
        CType(ctrl, IAttributeAccessor).SetAttribute("title", "Save")
        ctrl.Value = "Save"
        result = ctrl
        Return result
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlbtnSubSearch() As Button
        Dim result As Button
        Dim ctrl As New Button()
        btnSubSearch = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "btnSubSearch"
        ctrl.AccessKey = "R"
        ctrl.CssClass = "NewButton"
        ctrl.Text = "Search[Alt+R]"
        ctrl.UseSubmitBehavior = False
        CType(ctrl, IAttributeAccessor).SetAttribute("Style", "width: 95px; height: 30px;  ")
        result = ctrl
        Return result
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlbtnsubclear() As Button
        Dim result As Button
        Dim ctrl As New Button()
        btnsubclear = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "btnsubclear"
        ctrl.CssClass = "NewButton"
        ctrl.Text = "Clear"
        ctrl.UseSubmitBehavior = False
        CType(ctrl, IAttributeAccessor).SetAttribute("Style", "width: 80px; height: 30px;  ")
        result = ctrl
        Return result
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlbtnSubClose() As Button
        Dim result As Button
        Dim ctrl As New Button()
        btnSubClose = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "btnSubClose"
        ctrl.CssClass = "NewButton"
        ctrl.Text = "Back"
        ctrl.UseSubmitBehavior = False
        CType(ctrl, IAttributeAccessor).SetAttribute("Style", "width: 80px; height: 30px; margin-right: 22px")
        result = ctrl
        Return result
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control211(ByVal __ctrl As TableItemStyle)
        Dim style As TableItemStyle = __ctrl
        Dim rowHeight As New Unit(30.0R, UnitType.Pixel)
        style.Height = rowHeight
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control212(ByVal __ctrl As TableItemStyle)
        Dim style As TableItemStyle = __ctrl
        Dim rowHeight As New Unit(30.0R, UnitType.Pixel)
        style.Height = rowHeight
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control213(ByVal __ctrl As TableItemStyle)
        Dim style As TableItemStyle = __ctrl
        Dim rowHeight As New Unit(30.0R, UnitType.Pixel)
        style.Height = rowHeight
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control214(ByVal __ctrl As DataGridPagerStyle)
        __ctrl.CssClass = "pgr"
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control217(ByVal __ctrl As TableItemStyle)
        __ctrl.BackColor = System.Drawing.Color.Gainsboro
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control218(ByVal __ctrl As TableItemStyle)
        Dim font As FontInfo = __ctrl.Font
        Dim fontHeight As New Unit(12.0R, UnitType.Pixel)
        Dim fontSize As New FontUnit(fontHeight)
        font.Size = fontSize
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control219(ByVal __ctrl As TableItemStyle)
        __ctrl.HorizontalAlign = HorizontalAlign.Center
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control220(ByVal __ctrl As TableItemStyle)
        __ctrl.HorizontalAlign = HorizontalAlign.Center
        __ctrl.Wrap = True
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control216() As BoundColumn
        Dim result As BoundColumn
        Dim column As New BoundColumn()
        column.DataField = "Slno"
        column.HeaderText = "Sl#"
        __BuildControl__control217(column.HeaderStyle)
        __BuildControl__control218(column.HeaderStyle)
        __BuildControl__control219(column.HeaderStyle)
        __BuildControl__control220(column.ItemStyle)
        result = column
        Return result
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control222(ByVal __ctrl As Control)
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        Submission #" & vbCrLf & "                                                    "))
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control224() As Button
        Dim result As Button
        Dim ctrl As New Button()
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lbSubNo"
        ctrl.CssClass = "NewButton btnstyle"
        ' Inside a DataGrid, CommandName "Edit" makes a click raise ItemCommand and then
        ' EditCommand, with the button's CommandArgument available to both handlers.
        ctrl.CommandName = "Edit"
        AddHandler ctrl.DataBinding, AddressOf __DataBinding__control224
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Reads Subno from the row's DataItem twice. A record with Subno 1234 shows "1234" on the
    ''' button and also sends "1234" as CommandArgument. A DBNull value gives an empty string.
    ''' </summary>
    Public Sub __DataBinding__control224(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim container As DataGridItem
        Dim target As Button = CType(sender, Button)
        container = CType(target.BindingContainer, DataGridItem)
        target.Text = System.Convert.ToString(DataBinder.Eval(container, "DataItem.Subno"), System.Globalization.CultureInfo.CurrentCulture)
        target.CommandArgument = System.Convert.ToString(DataBinder.Eval(container, "DataItem.Subno"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control225() As Label
        Dim result As Label
        Dim ctrl As New Label()
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblsubno"
        ctrl.Visible = False
        AddHandler ctrl.DataBinding, AddressOf __DataBinding__control225
        result = ctrl
        Return result
    End Function

End Class
End Namespace
