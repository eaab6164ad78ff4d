Option Strict On
Option Explicit On

Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls

Namespace ASP
Partial Public Class insurance_eclaim_aspx
    Inherits Global.Insurance_EClaimHome

    ''' <summary>
    ''' Builds the first grid column, which shows a running row number instead of a data field. Its
    ''' item template is __BuildControl__control35, which gives every row its own data-bound literal
    ''' that prints DataItemIndex + 1. For example, the row for data item 0 shows "1" and the row
    ''' for item 4 shows "5". The header and item styles go through __BuildControl__control37 and
    ''' __BuildControl__control38, which left-align the cells and set a 2px width.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control34() As TemplateField
        Dim field As New TemplateField()
        ' Passing Nothing as the extract method means the template has no way to read values back
        ' out of the row, so this column is display-only.
        field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control35), Nothing)
        field.HeaderText = "Sl#"
        __BuildControl__control37(field.HeaderStyle)
        __BuildControl__control38(field.ItemStyle)
        Return field
    End Function

    ''' <summary>
    ''' Each bound column below has its own pair of style helpers. The calling function decides
    ''' which one styles the header and which styles the item cells; the numbering of the helpers
    ''' does not.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control40(ByVal ctrl As TableItemStyle)
        ctrl.HorizontalAlign = HorizontalAlign.Left
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control41(ByVal ctrl As TableItemStyle)
        ctrl.HorizontalAlign = HorizontalAlign.Left
    End Sub

    ''' <summary>
    ''' Builds the "Bill Date" column from the InvDate field. A BoundField looks up its DataField by
    ''' name during data binding, so the bound source must expose a field with exactly this name.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control39() As BoundField
        Dim field As New BoundField()
        ' No DataFormatString is set. The date therefore renders with the value's default string
        ' form under the current culture.
        field.DataField = "InvDate"
        field.HeaderText = "Bill Date"
        __BuildControl__control40(field.HeaderStyle)
        __BuildControl__control41(field.ItemStyle)
        Return field
    End Function

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control43(ByVal ctrl As TableItemStyle)
        ctrl.HorizontalAlign = HorizontalAlign.Left
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control44(ByVal ctrl As TableItemStyle)
        ctrl.HorizontalAlign = HorizontalAlign.Left
    End Sub

    ''' <summary>
    ''' Builds the "Procedure" column from the Itemdesc field, left-aligned like the other text
    ''' columns.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control42() As BoundField
        Dim field As New BoundField()
        field.DataField = "Itemdesc"
        field.HeaderText = "Procedure"
        __BuildControl__control43(field.HeaderStyle)
        __BuildControl__control44(field.ItemStyle)
        Return field
    End Function

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control46(ByVal ctrl As TableItemStyle)
        ctrl.HorizontalAlign = HorizontalAlign.Left
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control47(ByVal ctrl As TableItemStyle)
        ctrl.HorizontalAlign = HorizontalAlign.Left
    End Sub

    ''' <summary>
    ''' Builds the "CptCode" column from the Cptcode field. The header text and the field name
    ''' differ only in letter case.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control45() As BoundField
        Dim field As New BoundField()
        field.DataField = "Cptcode"
        field.HeaderText = "CptCode"
        __BuildControl__control46(field.HeaderStyle)
        __BuildControl__control47(field.ItemStyle)
        Return field
    End Function

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control49(ByVal ctrl As TableItemStyle)
        ctrl.HorizontalAlign = HorizontalAlign.Left
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control50(ByVal ctrl As TableItemStyle)
        ctrl.HorizontalAlign = HorizontalAlign.Left
    End Sub

    ''' <summary>
    ''' Builds the "Internal Code" column from InternalCode. This is the last of the left-aligned
    ''' text columns before the numeric ones.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control48() As BoundField
        Dim field As New BoundField()
        field.DataField = "InternalCode"
        field.HeaderText = "Internal Code"
        __BuildControl__control49(field.HeaderStyle)
        __BuildControl__control50(field.ItemStyle)
        Return field
    End Function

    ''' <summary>
    ''' In each numeric column from Qty onward, the header gets both HorizontalAlign.Right and the
    ''' "RightAlign" CSS class. The item cells get only HorizontalAlign.Right. A stylesheet rule on
    ''' RightAlign therefore affects only the header cells of these columns.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control52(ByVal ctrl As TableItemStyle)
        ctrl.HorizontalAlign = HorizontalAlign.Right
        ctrl.CssClass = "RightAlign"
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control53(ByVal ctrl As TableItemStyle)
        ctrl.HorizontalAlign = HorizontalAlign.Right
    End Sub

    ''' <summary>
    ''' Builds the "Qty" column. It has no format string, so numbers appear exactly as the data
    ''' source's values convert to text.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control51() As BoundField
        Dim field As New BoundField()
        field.DataField = "Qty"
        field.HeaderText = "Qty"
        __BuildControl__control52(field.HeaderStyle)
        __BuildControl__control53(field.ItemStyle)
        Return field
    End Function

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control55(ByVal ctrl As TableItemStyle)
        ctrl.HorizontalAlign = HorizontalAlign.Right
        ctrl.CssClass = "RightAlign"
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control56(ByVal ctrl As TableItemStyle)
        ctrl.HorizontalAlign = HorizontalAlign.Right
    End Sub

    ''' <summary>
    ''' Builds the "Gross" column, right-aligned like the other amount columns.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control54() As BoundField
        Dim field As New BoundField()
        field.DataField = "Gross"
        field.HeaderText = "Gross"
        __BuildControl__control55(field.HeaderStyle)
        __BuildControl__control56(field.ItemStyle)
        Return field
    End Function

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control58(ByVal ctrl As TableItemStyle)
        ctrl.HorizontalAlign = HorizontalAlign.Right
        ctrl.CssClass = "RightAlign"
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control59(ByVal ctrl As TableItemStyle)
        ctrl.HorizontalAlign = HorizontalAlign.Right
    End Sub

    ''' <summary>
    ''' Builds the "Discount" column, using the same right-aligned header and item pair.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control57() As BoundField
        Dim field As New BoundField()
        field.DataField = "Discount"
        field.HeaderText = "Discount"
        __BuildControl__control58(field.HeaderStyle)
        __BuildControl__control59(field.ItemStyle)
        Return field
    End Function

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control61(ByVal ctrl As TableItemStyle)
        ctrl.HorizontalAlign = HorizontalAlign.Right
        ctrl.CssClass = "RightAlign"
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control62(ByVal ctrl As TableItemStyle)
        ctrl.HorizontalAlign = HorizontalAlign.Right
    End Sub

    ''' <summary>
    ''' Builds the "Deduct" column, bound to the Deduct field.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control60() As BoundField
        Dim field As New BoundField()
        field.DataField = "Deduct"
        field.HeaderText = "Deduct"
        __BuildControl__control61(field.HeaderStyle)
        __BuildControl__control62(field.ItemStyle)
        Return field
    End Function

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control64(ByVal ctrl As TableItemStyle)
        ctrl.HorizontalAlign = HorizontalAlign.Right
        ctrl.CssClass = "RightAlign"
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control65(ByVal ctrl As TableItemStyle)
        ctrl.HorizontalAlign = HorizontalAlign.Right
    End Sub

    ''' <summary>
    ''' Builds the "Copay%" column from Copayper. Only the header carries the percent sign; the
    ''' value is shown as stored, with no "%" added and no scaling.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control63() As BoundField
        Dim field As New BoundField()
        field.DataField = "Copayper"
        field.HeaderText = "Copay%"
        __BuildControl__control64(field.HeaderStyle)
        __BuildControl__control65(field.ItemStyle)
        Return field
    End Function

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control67(ByVal ctrl As TableItemStyle)
        ctrl.HorizontalAlign = HorizontalAlign.Right
        ctrl.CssClass = "RightAlign"
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control68(ByVal ctrl As TableItemStyle)
        ctrl.HorizontalAlign = HorizontalAlign.Right
    End Sub

    ''' <summary>
    ''' Builds the "Ptpay" column, bound to the Ptpay field.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control66() As BoundField
        Dim field As New BoundField()
        field.DataField = "Ptpay"
        field.HeaderText = "Ptpay"
        __BuildControl__control67(field.HeaderStyle)
        __BuildControl__control68(field.ItemStyle)
        Return field
    End Function

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control70(ByVal ctrl As TableItemStyle)
        ctrl.HorizontalAlign = HorizontalAlign.Right
        ctrl.CssClass = "RightAlign"
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control71(ByVal ctrl As TableItemStyle)
        ctrl.HorizontalAlign = HorizontalAlign.Right
    End Sub

    ''' <summary>
    ''' Builds the "Claim Amt" column, which reads the field named Claim rather than one matching
    ''' its header text.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control69() As BoundField
        Dim field As New BoundField()
        field.DataField = "Claim"
        field.HeaderText = "Claim Amt"
        __BuildControl__control70(field.HeaderStyle)
        __BuildControl__control71(field.ItemStyle)
        Return field
    End Function

    ''' <summary>
    ''' Adds the twelve columns in display order, from the row number through Claim Amt. Reordering
    ''' these Add calls reorders the grid's columns.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control33(ByVal ctrl As DataControlFieldCollection)
        ctrl.Add(__BuildControl__control34())
        ctrl.Add(__BuildControl__control39())
        ctrl.Add(__BuildControl__control42())
        ctrl.Add(__BuildControl__control45())
        ctrl.Add(__BuildControl__control48())
        ctrl.Add(__BuildControl__control51())
        ctrl.Add(__BuildControl__control54())
        ctrl.Add(__BuildControl__control57())
        ctrl.Add(__BuildControl__control60())
        ctrl.Add(__BuildControl__control63())
        ctrl.Add(__BuildControl__control66())
        ctrl.Add(__BuildControl__control69())
    End Sub

    ''' <summary>
    ''' Builds the bill grid. The instance goes into the Dgbill field before it is configured, so
    ''' page code that uses Dgbill works with this same object.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlDgbill() As GridView
        Dim grid As New GridView()
        Dgbill = grid
        ' The theme skin is applied first, so every property set after this line overrides any
        ' value the skin gave.
        grid.ApplyStyleSheetSkin(Me)
        grid.ID = "Dgbill"
        ' This raw inline CSS goes onto the rendered table element through the attribute bag, not
        ' through the typed style properties.
        DirectCast(grid, IAttributeAccessor).SetAttribute("Style", "border-collapse: inherit; margin-top: 2px")
        ' With auto-generation off, only the twelve declared columns render. Any other fields in
        ' the bound data are ignored.
        grid.AutoGenerateColumns = False
        grid.BorderStyle = BorderStyle.None
        grid.CellPadding = 0
        grid.CssClass = "CommonTable dataTable"
        grid.GridLines = GridLines.None
        grid.Width = New Unit(100.0, UnitType.Percentage)
        __BuildControl__control33(grid.Columns)
        Return grid
    End Function

    ''' <summary>
    ''' Builds a cell whose only content is a static, empty, scrollable div1 capped at 216px high.
    ''' The div is plain markup with no runat, so no page field refers to it.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control74() As HtmlTableCell
        Dim cell As New HtmlTableCell("td")
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        <div id=""div1"" style=""overflow: auto; width: 117%; max-height: 216px"">" & vbCrLf & "                                                        </div>" & vbCrLf & "                                                    "))
        Return cell
    End Function

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control73(ByVal ctrl As HtmlTableCellCollection)
        ctrl.Add(__BuildControl__control74())
    End Sub

    ''' <summary>
    ''' Builds the single row of tblProc and stores it in trbill. It is rendered with an inline
    ''' display: block style.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControltrbill() As HtmlTableRow
        Dim row As New HtmlTableRow()
        trbill = row
        row.ID = "trbill"
        DirectCast(row, IAttributeAccessor).SetAttribute("style", "display: block")
        __BuildControl__control73(row.Cells)
        Return row
    End Function

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control72(ByVal ctrl As HtmlTableRowCollection)
        ctrl.Add(__BuildControltrbill())
    End Sub

    ''' <summary>
    ''' Builds tblProc, the bordered table that holds trbill. It is stored in the tblProc field for
    ''' page code.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControltblProc() As HtmlTable
        Dim table As New HtmlTable()
        tblProc = table
        table.ID = "tblProc"
        table.Border = 0
        DirectCast(table, IAttributeAccessor).SetAttribute("style", "width: 100%; border: 1px solid #c0c0c0;")
        __BuildControl__control72(table.Rows)
        Return table
    End Function

    ''' <summary>
    ''' Builds Div2, the body of the procedure section. The grid is added before tblProc, so the
    ''' table renders below the grid. The literal whitespace between them affects only the markup
    ''' text.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlDiv2() As HtmlGenericControl
        Dim div As New HtmlGenericControl("div")
        Div2 = div
        div.ID = "Div2"
        DirectCast(div, IAttributeAccessor).SetAttribute("class", "msg_body1")
        DirectCast(div, IAttributeAccessor).SetAttribute("style", "width: 100%;border: 1px solid rgb(192, 192, 192);box-sizing:  border-box;margin: 1px;")
        Dim grid As GridView
        Dim table As HtmlTable
        Dim parser As IParserAccessor = div
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        grid = __BuildControlDgbill()
        parser.AddParsedSubObject(grid)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            " & vbCrLf & "                                            "))
        table = __BuildControltblProc()
        parser.AddParsedSubObject(table)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        Return div
    End Function

    ''' <summary>
    ''' Builds the procedure section cell. The literal before btnShowDenial opens a paragraph and
    ''' the literal after it closes that paragraph, so the button renders inside the paragraph and
    ''' Div2 renders below it. Any edit has to keep that opening and closing pair in step.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control32() As HtmlTableCell
        Dim cell As New HtmlTableCell("td")
        Dim button As HtmlInputButton
        Dim div As HtmlGenericControl
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        <p class=""msg_head1"" style=""font-size: small;box-shadow:none;"">" & vbCrLf & "                                            "))
        button = __BuildControlbtnShowDenial()
        parser.AddParsedSubObject(button)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            " & vbCrLf & "                                        </p>" & vbCrLf & "                                        "))
        div = __BuildControlDiv2()
        parser.AddParsedSubObject(div)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        Return cell
    End Function

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control31(ByVal ctrl As HtmlTableCellCollection)
        ctrl.Add(__BuildControl__control32())
    End Sub

    ''' <summary>
    ''' Builds the row that holds the procedure section cell. It is the last row added to tbl.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control30() As HtmlTableRow
        Dim row As New HtmlTableRow()
        __BuildControl__control31(row.Cells)
        Return row
    End Function

    ''' <summary>
    ''' Adds the five rows of tbl in this order: the div5 section, an empty row, the div4 section,
    ''' another empty row, and the procedure section.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control17(ByVal ctrl As HtmlTableRowCollection)
        ctrl.Add(__BuildControl__control18())
        ctrl.Add(__BuildControl__control21())
        ctrl.Add(__BuildControl__control24())
        ctrl.Add(__BuildControl__control27())
        ctrl.Add(__BuildControl__control30())
    End Sub

    ''' <summary>
    ''' Builds the outer tbl table and stores it in the tbl field. TemplateControl is set to the
    ''' page, so the table resolves relative paths and names against this page.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControltbl() As HtmlTable
        Dim table As New HtmlTable()
        tbl = table
        table.TemplateControl = Me
        table.ID = "tbl"
        DirectCast(table, IAttributeAccessor).SetAttribute("style", "width: 99.8%")
        __BuildControl__control17(table.Rows)
        Return table
    End Function

    ''' <summary>
    ''' Builds btnSave. With UseSubmitBehavior set to False, it renders as a plain button and posts
    ''' back through the page's client postback script instead of submitting the form directly. The
    ''' AccessKey "S" matches the "[Alt+S]" hint in its text.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlbtnSave() As Button
        Dim button As New Button()
        btnSave = button
        button.TemplateControl = Me
        button.ApplyStyleSheetSkin(Me)
        button.ID = "btnSave"
        button.CssClass = "NewButton XmlBtn"
        button.AccessKey = "S"
        button.Text = "Save[Alt+S]"
        button.Height = New Unit(28.0, UnitType.Pixel)
        button.Width = New Unit(100.0, UnitType.Pixel)
        button.UseSubmitBehavior = False
        Return button
    End Function

    ''' <summary>
    ''' Builds btnUClose, labelled "Back". It has the same size, style and postback behaviour as
    ''' btnSave, but no access key.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlbtnUClose() As Button
        Dim button As New Button()
        btnUClose = button
        button.TemplateControl = Me
        button.ApplyStyleSheetSkin(Me)
        button.ID = "btnUClose"
        button.CssClass = "NewButton XmlBtn"
        button.Text = "Back"
        button.UseSubmitBehavior = False
        button.Height = New Unit(28.0, UnitType.Pixel)
        button.Width = New Unit(100.0, UnitType.Pixel)
        Return button
    End Function

    ''' <summary>
    ''' Builds hidValue. This hidden input and the ones after it carry values that travel with each
    ''' postback and can be read on the server through their fields. The hidDesc, hidCode,
    ''' hidValueCat, hidDescCat, hidItemIndex and hidPrimkey builders repeat this same setup under
    ''' their own IDs.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlhidValue() As HtmlInputHidden
        Dim hidden As New HtmlInputHidden()
        hidValue = hidden
        hidden.TemplateControl = Me
        hidden.ID = "hidValue"
        DirectCast(hidden, IAttributeAccessor).SetAttribute("style", "width: 50px")
        DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
        Return hidden
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhidDesc() As HtmlInputHidden
        Dim hidden As New HtmlInputHidden()
        hidDesc = hidden
        hidden.TemplateControl = Me
        hidden.ID = "hidDesc"
        DirectCast(hidden, IAttributeAccessor).SetAttribute("style", "width: 50px")
        DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
        Return hidden
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhidCode() As HtmlInputHidden
        Dim hidden As New HtmlInputHidden()
        hidCode = hidden
        hidden.TemplateControl = Me
        hidden.ID = "hidCode"
        DirectCast(hidden, IAttributeAccessor).SetAttribute("style", "width: 50px")
        DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
        Return hidden
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhidValueCat() As HtmlInputHidden
        Dim hidden As New HtmlInputHidden()
        hidValueCat = hidden
        hidden.TemplateControl = Me
        hidden.ID = "hidValueCat"
        DirectCast(hidden, IAttributeAccessor).SetAttribute("style", "width: 50px")
        DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
        Return hidden
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhidDescCat() As HtmlInputHidden
        Dim hidden As New HtmlInputHidden()
        hidDescCat = hidden
        hidden.TemplateControl = Me
        hidden.ID = "hidDescCat"
        DirectCast(hidden, IAttributeAccessor).SetAttribute("style", "width: 50px")
        DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
        Return hidden
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhidItemIndex() As HtmlInputHidden
        Dim hidden As New HtmlInputHidden()
        hidItemIndex = hidden
        hidden.TemplateControl = Me
        hidden.ID = "hidItemIndex"
        DirectCast(hidden, IAttributeAccessor).SetAttribute("style", "width: 50px")
        DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
        Return hidden
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhidPrimkey() As HtmlInputHidden
        Dim hidden As New HtmlInputHidden()
        hidPrimkey = hidden
        hidden.TemplateControl = Me
        hidden.ID = "hidPrimkey"
        DirectCast(hidden, IAttributeAccessor).SetAttribute("style", "width: 50px")
        DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
        Return hidden
    End Function

    ''' <summary>
    ''' Builds hdnNoResult. Unlike the other hidden inputs, it sets no inline style, and it writes
    ''' the type attribute before the ID.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlhdnNoResult() As HtmlInputHidden
        Dim hidden As New HtmlInputHidden()
        hdnNoResult = hidden
        hidden.TemplateControl = Me
        DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
        hidden.ID = "hdnNoResult"
        Return hidden
    End Function

End Class
End Namespace
