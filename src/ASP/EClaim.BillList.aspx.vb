' Builds the server-side control tree for the claim listing area of insurance_eclaim_aspx. The
' pieces are a full-width DataGrid of claim rows inside a scrolling div, a hidden strip of three
' total-amount labels, a right-hand box of six bill-count labels, a hidden legend bar with action
' buttons, and a set of hidden form fields. Each builder creates one control, stores it in the
' page field of the same name, sets its properties and returns it to its parent builder. The
' parent places it between static markup literals with AddParsedSubObject. The tree is assembled
' bottom-up: divSelForm pulls in trXml and trDetails, trDetails gets its two cells from
' __BuildControl__control84, and those cells pull in the grid, totals and summary. The order of
' the AddParsedSubObject and Add calls is the render order and, for the grid, the column index
' order.
Namespace ASP
Partial Class insurance_eclaim_aspx
    Inherits Global.Insurance_EClaimHome

    '''<summary>
    '''__BuildControl__control87 builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Sub __BuildControl__control87(ByVal __ctrl As Global.System.Web.UI.WebControls.DataGridColumnCollection)
        ' Fills the grid's Columns collection with 24 columns, 17 BoundColumn and 7
        ' TemplateColumn, each returned by its own builder. The order of the Add calls fixes each
        ' column's zero-based index: control88 is Columns(0), control97 is the first
        ' TemplateColumn at Columns(2), and control186 is the last at Columns(23). Any access to a
        ' column by index depends on this order, so inserting or removing a column here shifts
        ' every later index by one.
        Dim __ctrl1 As Global.System.Web.UI.WebControls.BoundColumn
        __ctrl1 = Me.__BuildControl__control88
        __ctrl.Add(__ctrl1)
        Dim __ctrl3 As Global.System.Web.UI.WebControls.BoundColumn
        __ctrl3 = Me.__BuildControl__control93
        __ctrl.Add(__ctrl3)
        Dim __ctrl5 As Global.System.Web.UI.WebControls.TemplateColumn
        __ctrl5 = Me.__BuildControl__control97
        __ctrl.Add(__ctrl5)
        Dim __ctrl6 As Global.System.Web.UI.WebControls.BoundColumn
        __ctrl6 = Me.__BuildControl__control104
        __ctrl.Add(__ctrl6)
        Dim __ctrl7 As Global.System.Web.UI.WebControls.BoundColumn
        __ctrl7 = Me.__BuildControl__control108
        __ctrl.Add(__ctrl7)
        Dim __ctrl9 As Global.System.Web.UI.WebControls.TemplateColumn
        __ctrl9 = Me.__BuildControl__control112
        __ctrl.Add(__ctrl9)
        Dim __ctrl10 As Global.System.Web.UI.WebControls.BoundColumn
        __ctrl10 = Me.__BuildControl__control121
        __ctrl.Add(__ctrl10)
        Dim __ctrl11 As Global.System.Web.UI.WebControls.BoundColumn
        __ctrl11 = Me.__BuildControl__control126
        __ctrl.Add(__ctrl11)
        Dim __ctrl12 As Global.System.Web.UI.WebControls.BoundColumn
        __ctrl12 = Me.__BuildControl__control131
        __ctrl.Add(__ctrl12)
        Dim __ctrl17 As Global.System.Web.UI.WebControls.BoundColumn
        __ctrl17 = Me.__BuildControl__control136
        __ctrl.Add(__ctrl17)
        Dim __ctrl18 As Global.System.Web.UI.WebControls.BoundColumn
        __ctrl18 = Me.__BuildControl__control141
        __ctrl.Add(__ctrl18)
        Dim __ctrl19 As Global.System.Web.UI.WebControls.TemplateColumn
        __ctrl19 = Me.__BuildControl__control146
        __ctrl.Add(__ctrl19)
        ' The local variable numbers jump from 19 to 99 here, but only the Add order matters; from
        ' this point control154 sits at index 12.
        Dim __ctrl99 As Global.System.Web.UI.WebControls.BoundColumn
        __ctrl99 = Me.__BuildControl__control154
        __ctrl.Add(__ctrl99)
        Dim __ctrl100 As Global.System.Web.UI.WebControls.BoundColumn
        __ctrl100 = Me.__BuildControl__control155
        __ctrl.Add(__ctrl100)
        Dim __ctrl101 As Global.System.Web.UI.WebControls.BoundColumn
        __ctrl101 = Me.__BuildControl__control156
        __ctrl.Add(__ctrl101)
        Dim __ctrl102 As Global.System.Web.UI.WebControls.BoundColumn
        __ctrl102 = Me.__BuildControl__control157
        __ctrl.Add(__ctrl102)
        Dim __ctrl103 As Global.System.Web.UI.WebControls.BoundColumn
        __ctrl103 = Me.__BuildControl__control158
        __ctrl.Add(__ctrl103)
        Dim __ctrl104 As Global.System.Web.UI.WebControls.BoundColumn
        __ctrl104 = Me.__BuildControl__control159
        __ctrl.Add(__ctrl104)
        Dim __ctrl105 As Global.System.Web.UI.WebControls.BoundColumn
        __ctrl105 = Me.__BuildControl__control160
        __ctrl.Add(__ctrl105)
        Dim __ctrl106 As Global.System.Web.UI.WebControls.BoundColumn
        __ctrl106 = Me.__BuildControl__control161
        __ctrl.Add(__ctrl106)
        ' The last four columns, indexes 20 to 23, are all TemplateColumn, so their cell content
        ' comes from templates rather than from one bound data field.
        Dim __ctrl107 As Global.System.Web.UI.WebControls.TemplateColumn
        __ctrl107 = Me.__BuildControl__control162
        __ctrl.Add(__ctrl107)
        Dim __ctrl108 As Global.System.Web.UI.WebControls.TemplateColumn
        __ctrl108 = Me.__BuildControl__control170
        __ctrl.Add(__ctrl108)
        Dim __ctrl76 As Global.System.Web.UI.WebControls.TemplateColumn
        __ctrl76 = Me.__BuildControl__control177
        __ctrl.Add(__ctrl76)
        Dim __ctrl77 As Global.System.Web.UI.WebControls.TemplateColumn
        __ctrl77 = Me.__BuildControl__control186
        __ctrl.Add(__ctrl77)
    End Sub

    '''<summary>
    '''__BuildControldgEclaim builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControldgEclaim() As Global.System.Web.UI.WebControls.DataGrid
        ' Assigning the new grid to dgEclaim before setting anything else means page code that
        ' uses dgEclaim reaches the same instance that divlist later renders.
        Dim __ctrl As Global.System.Web.UI.WebControls.DataGrid
        __ctrl = New Global.System.Web.UI.WebControls.DataGrid()
        Me.dgEclaim = __ctrl
        ' The stylesheet-theme skin is applied first, so the ID, style, border, padding, CSS class
        ' and width set after it override any value the skin supplies.
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "dgEclaim"
        __ctrl.Attributes("Style") = "border-collapse: inherit; margin-top: 1px"
        ' With automatic columns off, only the 24 columns added by __BuildControl__control87
        ' render; a data field with no matching column is not shown.
        __ctrl.AutoGenerateColumns = False
        ' Border, cell padding and grid lines are all switched off, so the table's look comes from
        ' the CommonTable class and the inline style alone.
        __ctrl.BorderStyle = Global.System.Web.UI.WebControls.BorderStyle.None
        __ctrl.CellPadding = 0
        __ctrl.GridLines = Global.System.Web.UI.WebControls.GridLines.None
        __ctrl.CssClass = "CommonTable"
        ' The grid takes 100 percent of divlist, which is 84 percent wide and scrolls on overflow,
        ' so the grid never widens the surrounding cell.
        __ctrl.Width = New Global.System.Web.UI.WebControls.Unit(100.0R, Global.System.Web.UI.WebControls.UnitType.Percentage)
        ' Pager style and columns are filled in place through the grid's own PagerStyle and
        ' Columns objects rather than returned and assigned.
        Me.__BuildControl__control86(__ctrl.PagerStyle)
        Me.__BuildControl__control87(__ctrl.Columns)
        Return __ctrl
    End Function

    '''<summary>
    '''__BuildControldivlist builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControldivlist() As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        ' Wraps the grid in a div with overflow auto, so a grid larger than the box scrolls inside
        ' it instead of stretching the details row.
        Dim __ctrl As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        __ctrl = New Global.System.Web.UI.HtmlControls.HtmlGenericControl("div")
        Me.divlist = __ctrl
        __ctrl.ID = "divlist"
        __ctrl.Attributes("style") = "overflow: auto; margin-top: 0px; margin-left: 0px; width: 84%;"
        Dim __parser As Global.System.Web.UI.IParserAccessor
        __parser = __ctrl
        ' The literals on either side of the grid hold only line breaks and spaces; they keep the
        ' rendered markup indented and add nothing visible, so the grid is this div's only server
        ' control.
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                   " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                    "))
        Dim __ctrl1 As Global.System.Web.UI.WebControls.DataGrid
        __ctrl1 = Me.__BuildControldgEclaim
        __parser.AddParsedSubObject(__ctrl1)
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                "))
        Return __ctrl
    End Function

    '''<summary>
    '''__BuildControllblTLSAmt builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControllblTLSAmt() As Global.System.Web.UI.WebControls.Label
        ' Label for the total net amount. It starts with text 0 and keeps that value on the first
        ' render unless page code sets it.
        Dim __ctrl As Global.System.Web.UI.WebControls.Label
        __ctrl = New Global.System.Web.UI.WebControls.Label()
        Me.lblTLSAmt = __ctrl
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "lblTLSAmt"
        __ctrl.ToolTip = "Total Net Amount"
        ' Uses the same 14px bold rgb(187, 53, 4) inline style as lblTLPAmt and lblTRAmt, so the
        ' three totals look alike; a style change meant for the totals must be made in all three
        ' builders.
        __ctrl.Attributes("style") = "font-size: 14px;font-weight: bold; color: rgb(187, 53, 4);"
        __ctrl.Text = "0"
        Return __ctrl
    End Function

    '''<summary>
    '''__BuildControllblTLPAmt builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControllblTLPAmt() As Global.System.Web.UI.WebControls.Label
        ' Label for the total patient pay, built the same way as lblTLSAmt with a starting text of
        ' 0.
        Dim __ctrl As Global.System.Web.UI.WebControls.Label
        __ctrl = New Global.System.Web.UI.WebControls.Label()
        Me.lblTLPAmt = __ctrl
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "lblTLPAmt"
        __ctrl.ToolTip = "Total Patient Pay"
        __ctrl.Attributes("style") = "font-size: 14px;font-weight: bold; color: rgb(187, 53, 4);"
        __ctrl.Text = "0"
        Return __ctrl
    End Function

    '''<summary>
    '''__BuildControllblTRAmt builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControllblTRAmt() As Global.System.Web.UI.WebControls.Label
        ' Label for the total credit, the third and last label in the totals strip, also starting
        ' at 0.
        Dim __ctrl As Global.System.Web.UI.WebControls.Label
        __ctrl = New Global.System.Web.UI.WebControls.Label()
        Me.lblTRAmt = __ctrl
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "lblTRAmt"
        __ctrl.ToolTip = "Total Credit"
        __ctrl.Attributes("style") = "font-size: 14px;font-weight: bold; color: rgb(187, 53, 4);"
        __ctrl.Text = "0"
        Return __ctrl
    End Function

    '''<summary>
    '''__BuildControldivTotal builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControldivTotal() As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        ' Totals strip under the grid. It starts with display none and takes no space until its
        ' style is changed. Its 82 percent width with margin-left -5px sets it slightly narrower
        ' than, and a little left of, the 84 percent divlist above it.
        Dim __ctrl As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        __ctrl = New Global.System.Web.UI.HtmlControls.HtmlGenericControl("div")
        Me.divTotal = __ctrl
        __ctrl.ID = "divTotal"
        __ctrl.Attributes("style") = "width: 82%; margin-top: 6px; display: none; margin-left: -5px"
        Dim __parser As Global.System.Web.UI.IParserAccessor
        __parser = __ctrl
        ' Static markup stored in the page's resources comes before the first label. The inline
        ' literal after lblTLSAmt begins with a closing td, so the cell that holds lblTLSAmt has
        ' to be opened in this block.
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(178231, 611, True))
        Dim __ctrl1 As Global.System.Web.UI.WebControls.Label
        __ctrl1 = Me.__BuildControllblTLSAmt
        __parser.AddParsedSubObject(__ctrl1)
        ' Closes the cell holding lblTLSAmt and opens a right-aligned cell 9 percent wide for
        ' lblTLPAmt, so each total sits in its own table cell.
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                            </td>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                            <td align=""right"" style=""width: 9%;"">" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                                "))
        Dim __ctrl2 As Global.System.Web.UI.WebControls.Label
        __ctrl2 = Me.__BuildControllblTLPAmt
        __parser.AddParsedSubObject(__ctrl2)
        ' Same pattern, closing lblTLPAmt's cell and opening a right-aligned cell 6 percent wide
        ' for lblTRAmt.
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                            </td>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                            <td align=""right"" style=""width:6%;"">" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                                "))
        Dim __ctrl3 As Global.System.Web.UI.WebControls.Label
        __ctrl3 = Me.__BuildControllblTRAmt
        __parser.AddParsedSubObject(__ctrl3)
        ' The cell opened for lblTRAmt is not closed inline, so this trailing resource block has
        ' to close it; editing either resource block can unbalance the totals markup.
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(178842, 422, True))
        Return __ctrl
    End Function

    '''<summary>
    '''__BuildControl__control85 builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control85() As Global.System.Web.UI.HtmlControls.HtmlTableCell
        ' Left cell of trDetails. Its ColSpan of 2 plus the single column of the cell from
        ' __BuildControl__control208 gives 2 + 1 = 3 columns, which matches the colspan 3 spacer
        ' row that divSelForm puts above it.
        Dim __ctrl As Global.System.Web.UI.HtmlControls.HtmlTableCell
        __ctrl = New Global.System.Web.UI.HtmlControls.HtmlTableCell("td")
        ' Centres the content and pads it by 3px. Inside this cell, text-align center affects the
        ' placement of divlist and divTotal, since both are narrower than the cell (84 and 82
        ' percent).
        __ctrl.Attributes("style") = "text-align: center; padding: 3px;"
        __ctrl.ColSpan = 2
        Dim __parser As Global.System.Web.UI.IParserAccessor
        __parser = __ctrl
        ' Resource markup opens an inner table, row and cell inside this td. divlist and divTotal
        ' are placed there, and the literal after divTotal closes that inner cell, row and table.
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(179264, 343, True))
        Dim __ctrl1 As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        __ctrl1 = Me.__BuildControldivlist
        __parser.AddParsedSubObject(__ctrl1)
        ' Whitespace only, separating the grid container from the totals strip in the rendered
        ' markup.
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                "))
        Dim __ctrl2 As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        __ctrl2 = Me.__BuildControldivTotal
        __parser.AddParsedSubObject(__ctrl2)
        ' The closing td in this literal belongs to the inner table, not to this HtmlTableCell,
        ' which writes its own end tag. Removing any of the three closing tags would leave the
        ' inner table unbalanced.
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                            </td>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                        </tr>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                    </table>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                "))
        Return __ctrl
    End Function

    '''<summary>
    '''__BuildControllblIBills builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControllblIBills() As Global.System.Web.UI.WebControls.Label
        ' First of six bill-count labels in DivRightSummary. Each starts at 0 and is stored in a
        ' page field so its text can be set after the tree is built.
        Dim __ctrl As Global.System.Web.UI.WebControls.Label
        __ctrl = New Global.System.Web.UI.WebControls.Label()
        Me.lblIBills = __ctrl
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "lblIBills"
        __ctrl.Text = "0"
        Return __ctrl
    End Function

    '''<summary>
    '''__BuildControllblRBills builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControllblRBills() As Global.System.Web.UI.WebControls.Label
        ' Second count label, lblRBills, built exactly like lblIBills.
        Dim __ctrl As Global.System.Web.UI.WebControls.Label
        __ctrl = New Global.System.Web.UI.WebControls.Label()
        Me.lblRBills = __ctrl
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "lblRBills"
        __ctrl.Text = "0"
        Return __ctrl
    End Function

    '''<summary>
    '''__BuildControllblexbills builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControllblexbills() As Global.System.Web.UI.WebControls.Label
        ' Third count label. The field and ID use the lowercase spelling lblexbills, and a lookup
        ' by ID must match that spelling.
        Dim __ctrl As Global.System.Web.UI.WebControls.Label
        __ctrl = New Global.System.Web.UI.WebControls.Label()
        Me.lblexbills = __ctrl
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "lblexbills"
        __ctrl.Text = "0"
        Return __ctrl
    End Function

    '''<summary>
    '''__BuildControllblBBills builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControllblBBills() As Global.System.Web.UI.WebControls.Label
        ' Fourth count label, lblBBills, also starting at 0.
        Dim __ctrl As Global.System.Web.UI.WebControls.Label
        __ctrl = New Global.System.Web.UI.WebControls.Label()
        Me.lblBBills = __ctrl
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "lblBBills"
        __ctrl.Text = "0"
        Return __ctrl
    End Function

    '''<summary>
    '''__BuildControllbGbills builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControllbGbills() As Global.System.Web.UI.WebControls.Label
        ' Fifth count label. Its field and ID are lbGbills, without the "l" the other labels carry
        ' after "lb", so a lookup by ID must use this exact spelling.
        Dim __ctrl As Global.System.Web.UI.WebControls.Label
        __ctrl = New Global.System.Web.UI.WebControls.Label()
        Me.lbGbills = __ctrl
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "lbGbills"
        __ctrl.Text = "0"
        Return __ctrl
    End Function

    '''<summary>
    '''__BuildControllblTBills builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControllblTBills() As Global.System.Web.UI.WebControls.Label
        ' Sixth and last count label, placed after the other five in DivRightSummary.
        Dim __ctrl As Global.System.Web.UI.WebControls.Label
        __ctrl = New Global.System.Web.UI.WebControls.Label()
        Me.lblTBills = __ctrl
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "lblTBills"
        __ctrl.Text = "0"
        ' Only lblTBills is bold, which sets it apart from the five counts above it.
        __ctrl.Font.Bold = True
        Return __ctrl
    End Function

    '''<summary>
    '''__BuildControlDivRightSummary builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControlDivRightSummary() As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        ' Right-hand summary box with a fixed height of 402px and the LGShadow class. It
        ' alternates resource markup with the six count labels in the order lblIBills, lblRBills,
        ' lblexbills, lblBBills, lbGbills, lblTBills.
        Dim __ctrl As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        __ctrl = New Global.System.Web.UI.HtmlControls.HtmlGenericControl("div")
        Me.DivRightSummary = __ctrl
        __ctrl.ID = "DivRightSummary"
        __ctrl.Attributes("class") = "LGShadow"
        ' Display block with a -3px top margin pulls the box up slightly; the fixed 402px height
        ' does not grow with its content.
        __ctrl.Attributes("style") = "display: block; margin-top: -3px; height: 402px;"
        Dim __parser As Global.System.Web.UI.IParserAccessor
        __parser = __ctrl
        ' The seven CreateResourceBasedLiteralControl calls supply the static markup before,
        ' between and after the six labels, so the labels and blocks must keep this alternating
        ' order for each label to land in its intended place.
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(179607, 310, True))
        Dim __ctrl1 As Global.System.Web.UI.WebControls.Label
        __ctrl1 = Me.__BuildControllblIBills
        __parser.AddParsedSubObject(__ctrl1)
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(179917, 541, True))
        Dim __ctrl2 As Global.System.Web.UI.WebControls.Label
        __ctrl2 = Me.__BuildControllblRBills
        __parser.AddParsedSubObject(__ctrl2)
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(180458, 531, True))
        Dim __ctrl3 As Global.System.Web.UI.WebControls.Label
        __ctrl3 = Me.__BuildControllblexbills
        __parser.AddParsedSubObject(__ctrl3)
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(180989, 537, True))
        Dim __ctrl4 As Global.System.Web.UI.WebControls.Label
        __ctrl4 = Me.__BuildControllblBBills
        __parser.AddParsedSubObject(__ctrl4)
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(181526, 516, True))
        Dim __ctrl5 As Global.System.Web.UI.WebControls.Label
        __ctrl5 = Me.__BuildControllbGbills
        __parser.AddParsedSubObject(__ctrl5)
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(182042, 530, True))
        Dim __ctrl6 As Global.System.Web.UI.WebControls.Label
        __ctrl6 = Me.__BuildControllblTBills
        __parser.AddParsedSubObject(__ctrl6)
        ' The trailing resource block closes whatever markup the blocks before it left open around
        ' the last label.
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(182572, 396, True))
        Return __ctrl
    End Function

    '''<summary>
    '''__BuildControl__control208 builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control208() As Global.System.Web.UI.HtmlControls.HtmlTableCell
        ' Right cell of trDetails. It sets no ColSpan, so it covers one column and holds only
        ' DivRightSummary, surrounded by whitespace literals.
        Dim __ctrl As Global.System.Web.UI.HtmlControls.HtmlTableCell
        __ctrl = New Global.System.Web.UI.HtmlControls.HtmlTableCell("td")
        Dim __parser As Global.System.Web.UI.IParserAccessor
        __parser = __ctrl
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                    "))
        Dim __ctrl1 As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        __ctrl1 = Me.__BuildControlDivRightSummary
        __parser.AddParsedSubObject(__ctrl1)
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                "))
        Return __ctrl
    End Function

    '''<summary>
    '''__BuildControl__control84 builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Sub __BuildControl__control84(ByVal __ctrl As Global.System.Web.UI.HtmlControls.HtmlTableCellCollection)
        ' Adds the two cells left to right: first the cell with the grid and totals, then the
        ' summary cell. Swapping the two Add calls would swap their columns on screen.
        Dim __ctrl1 As Global.System.Web.UI.HtmlControls.HtmlTableCell
        __ctrl1 = Me.__BuildControl__control85
        __ctrl.Add(__ctrl1)
        Dim __ctrl3 As Global.System.Web.UI.HtmlControls.HtmlTableCell
        __ctrl3 = Me.__BuildControl__control208
        __ctrl.Add(__ctrl3)
    End Sub

    '''<summary>
    '''__BuildControltrDetails builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControltrDetails() As Global.System.Web.UI.HtmlControls.HtmlTableRow
        ' Builds the details row, stores it in trDetails so page code can reach the whole row, and
        ' has __BuildControl__control84 fill its Cells collection in place.
        Dim __ctrl As Global.System.Web.UI.HtmlControls.HtmlTableRow
        __ctrl = New Global.System.Web.UI.HtmlControls.HtmlTableRow()
        Me.trDetails = __ctrl
        __ctrl.ID = "trDetails"
        Me.__BuildControl__control84(__ctrl.Cells)
        Return __ctrl
    End Function

    '''<summary>
    '''__BuildControldivSelForm builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControldivSelForm() As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        ' Outer container with a fixed height of 433px. It holds a three-column table with the
        ' trXml row, a spacer row 2 percent high, and then trDetails.
        Dim __ctrl As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        __ctrl = New Global.System.Web.UI.HtmlControls.HtmlGenericControl("div")
        Me.divSelForm = __ctrl
        ' Setting TemplateControl ties the div to this page as its template owner, which is the
        ' context the framework uses for things such as resolving relative URLs.
        __ctrl.TemplateControl = Me
        __ctrl.ID = "divSelForm"
        __ctrl.Attributes("style") = "display: block; height: 433px; "
        Dim __parser As Global.System.Web.UI.IParserAccessor
        __parser = __ctrl
        ' Opens a full-width table with border-box sizing, so any padding or border stays inside
        ' the 100 percent width instead of adding to it.
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                        <table style=""width: 100%;box-sizing:border-box;"">" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                            "))
        Dim __ctrl1 As Global.System.Web.UI.HtmlControls.HtmlTableRow
        __ctrl1 = Me.__BuildControltrXml
        __parser.AddParsedSubObject(__ctrl1)
        ' A spacer row with one empty cell spanning three columns sits between trXml and
        ' trDetails, matching the 2 + 1 column split of trDetails.
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                            <tr style=""height: 2%"">" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                <td colspan=""3""></td>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                            </tr>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                            "))
        Dim __ctrl2 As Global.System.Web.UI.HtmlControls.HtmlTableRow
        __ctrl2 = Me.__BuildControltrDetails
        __parser.AddParsedSubObject(__ctrl2)
        ' Closes the table opened before trXml. The div itself writes its own closing tag.
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                        </table>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                    "))
        Return __ctrl
    End Function

    '''<summary>
    '''__BuildControlVisitListHolder builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControlVisitListHolder() As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        ' Placeholder div 176.5px high and hidden by display none. Its only child is a whitespace
        ' literal, so it renders empty unless controls or markup are added to it later.
        Dim __ctrl As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        __ctrl = New Global.System.Web.UI.HtmlControls.HtmlGenericControl("div")
        Me.VisitListHolder = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.ID = "VisitListHolder"
        __ctrl.Attributes("style") = "height: 176.5px; width: 99%; margin-top: -10px; display: none;"
        Dim __parser As Global.System.Web.UI.IParserAccessor
        __parser = __ctrl
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                    "))
        Return __ctrl
    End Function

    '''<summary>
    '''__BuildControlbtnCeed builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControlbtnCeed() As Global.System.Web.UI.HtmlControls.HtmlButton
        ' Creates the Response button and stores it in btnCeed. HtmlButton renders a button
        ' element, which inside a form would submit by default.
        Dim __ctrl As Global.System.Web.UI.HtmlControls.HtmlButton
        __ctrl = New Global.System.Web.UI.HtmlControls.HtmlButton()
        Me.btnCeed = __ctrl
        __ctrl.ID = "btnCeed"
        __ctrl.Attributes("class") = "Reffered Legend LGShadow clsop"
        ' Starts hidden. The "float: none !important" value overrides any float coming from its
        ' classes.
        __ctrl.Attributes("style") = "font-weight: normal; float: none !important; cursor: pointer; display: none;"
        __ctrl.Attributes("title") = "Response"
        ' Returning false from onclick cancels the button's default submit, so a click does not
        ' post the page through this attribute.
        __ctrl.Attributes("onclick") = "return false;"
        Dim __parser As Global.System.Web.UI.IParserAccessor
        __parser = __ctrl
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                Response"))
        Return __ctrl
    End Function

    '''<summary>
    '''__BuildControlbtnGenerate builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControlbtnGenerate() As Global.System.Web.UI.WebControls.Button
        ' Creates the Generate XML button and stores it in btnGenerate so its events and
        ' properties can be handled through that field.
        Dim __ctrl As Global.System.Web.UI.WebControls.Button
        __ctrl = New Global.System.Web.UI.WebControls.Button()
        Me.btnGenerate = __ctrl
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "btnGenerate"
        __ctrl.CssClass = "NewButton"
        __ctrl.Text = "Generate XML"
        __ctrl.Attributes("Style") = "width: 100px; height: 28px"
        ' With UseSubmitBehavior off, the button renders as type button and posts back through the
        ' framework's client postback script rather than a native submit. It therefore is not the
        ' form's default button when Enter is pressed.
        __ctrl.UseSubmitBehavior = False
        Return __ctrl
    End Function

    '''<summary>
    '''__BuildControlbtninvclose builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControlbtninvclose() As Global.System.Web.UI.WebControls.Button
        ' Close button with the same class, size and postback settings as btnGenerate, so the two
        ' render as a matching pair.
        Dim __ctrl As Global.System.Web.UI.WebControls.Button
        __ctrl = New Global.System.Web.UI.WebControls.Button()
        Me.btninvclose = __ctrl
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "btninvclose"
        __ctrl.CssClass = "NewButton"
        __ctrl.Text = "Close"
        __ctrl.Attributes("Style") = "width: 100px; height: 28px"
        __ctrl.UseSubmitBehavior = False
        Return __ctrl
    End Function

    '''<summary>
    '''__BuildControlbtnError builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControlbtnError() As Global.System.Web.UI.HtmlControls.HtmlInputButton
        ' Creates the Error Log input button with type button and stores it in btnError. It starts
        ' hidden by its inline display none and shows the same text in its value and its title.
        Dim __ctrl As Global.System.Web.UI.HtmlControls.HtmlInputButton
        __ctrl = New Global.System.Web.UI.HtmlControls.HtmlInputButton()
        Me.btnError = __ctrl
        __ctrl.Attributes("type") = "button"
        __ctrl.ID = "btnError"
        __ctrl.Attributes("class") = "NewButton"
        __ctrl.Attributes("title") = "Error Log"
        __ctrl.Value = "Error Log"
        __ctrl.Attributes("style") = "display: none;width:100px;height: 28px"
        Return __ctrl
    End Function

    '''<summary>
    '''__BuildControlhdnvitals builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControlhdnvitals() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        ' Hidden field inside DivLegendBar. A hidden input posts its value with the form, so a
        ' value written by client script or server code comes back in Value on the next postback.
        Dim __ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl = New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        Me.hdnvitals = __ctrl
        __ctrl.Attributes("type") = "hidden"
        __ctrl.ID = "hdnvitals"
        Return __ctrl
    End Function

    '''<summary>
    '''__BuildControlDivLegendBar builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControlDivLegendBar() As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        ' Hidden bottom bar. After a leading resource markup block it holds btnCeed, btnGenerate,
        ' btninvclose, btnError and hdnvitals in that order, with whitespace literals between
        ' them.
        Dim __ctrl As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        __ctrl = New Global.System.Web.UI.HtmlControls.HtmlGenericControl("div")
        Me.DivLegendBar = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.ID = "DivLegendBar"
        ' The 26px left margin and 96 percent width place the bar, and "border-top: none
        ' !important" removes any top border a stylesheet would give it.
        __ctrl.Attributes("style") = "margin-left: 26px; width: 96%;  display: none;bottom:1px;padding:5px; border-top:none!important"
        Dim __parser As Global.System.Web.UI.IParserAccessor
        __parser = __ctrl
        ' The leading resource block has to open the div that the final literal closes, because
        ' every control in between writes its own complete tag.
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(182968, 1295, True))
        Dim __ctrl1 As Global.System.Web.UI.HtmlControls.HtmlButton
        __ctrl1 = Me.__BuildControlbtnCeed
        __parser.AddParsedSubObject(__ctrl1)
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                            "))
        Dim __ctrl2 As Global.System.Web.UI.WebControls.Button
        __ctrl2 = Me.__BuildControlbtnGenerate
        __parser.AddParsedSubObject(__ctrl2)
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                            " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                            "))
        Dim __ctrl3 As Global.System.Web.UI.WebControls.Button
        __ctrl3 = Me.__BuildControlbtninvclose
        __parser.AddParsedSubObject(__ctrl3)
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                            "))
        Dim __ctrl4 As Global.System.Web.UI.HtmlControls.HtmlInputButton
        __ctrl4 = Me.__BuildControlbtnError
        __parser.AddParsedSubObject(__ctrl4)
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                            " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                            "))
        Dim __ctrl5 As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl5 = Me.__BuildControlhdnvitals
        __parser.AddParsedSubObject(__ctrl5)
        ' The closing div here ends the element opened in the leading resource block, not
        ' DivLegendBar itself, which writes its own end tag.
        __parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                        </div>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                    "))
        Return __ctrl
    End Function

    '''<summary>
    '''__BuildControlhdnNscode builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControlhdnNscode() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        ' Hidden field hdnNscode. Like each hidden-field builder below, it stores the control in
        ' its page field and takes this page as template owner. Its value round-trips with every
        ' postback.
        Dim __ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl = New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        Me.hdnNscode = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.Attributes("type") = "hidden"
        __ctrl.ID = "hdnNscode"
        Return __ctrl
    End Function

    '''<summary>
    '''__BuildControlhdn_concat builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControlhdn_concat() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        ' Hidden field hdn_concat, built the same way as hdnNscode; its Value reflects whatever
        ' the client last posted.
        Dim __ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl = New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        Me.hdn_concat = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.Attributes("type") = "hidden"
        __ctrl.ID = "hdn_concat"
        Return __ctrl
    End Function

    '''<summary>
    '''__BuildControlhdn_count builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControlhdn_count() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        ' Hidden field hdn_count. Its value is a string like any input value, so numeric use needs
        ' a conversion, and an empty value must be allowed for.
        Dim __ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl = New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        Me.hdn_count = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.Attributes("type") = "hidden"
        __ctrl.ID = "hdn_count"
        Return __ctrl
    End Function

    '''<summary>
    '''__BuildControlhdn_Incode builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControlhdn_Incode() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        ' Hidden field hdn_Incode, with the same pattern of page field, template owner and hidden
        ' type.
        Dim __ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl = New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        Me.hdn_Incode = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.Attributes("type") = "hidden"
        __ctrl.ID = "hdn_Incode"
        Return __ctrl
    End Function

    '''<summary>
    '''__BuildControlhdnWhetherAll builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControlhdnWhetherAll() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        ' Hidden field hdnWhetherAll. Its Value is the posted string, so any flag it carries has
        ' to be compared as text.
        Dim __ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl = New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        Me.hdnWhetherAll = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.Attributes("type") = "hidden"
        __ctrl.ID = "hdnWhetherAll"
        Return __ctrl
    End Function

    '''<summary>
    '''__BuildControlhdnIcd builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControlhdnIcd() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        ' Hidden field hdnIcd, built like the others; the ID set here is the name used in the
        ' posted form data.
        Dim __ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl = New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        Me.hdnIcd = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.Attributes("type") = "hidden"
        __ctrl.ID = "hdnIcd"
        Return __ctrl
    End Function

    '''<summary>
    '''__BuildControlhdnDiagnosis builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControlhdnDiagnosis() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        ' Hidden field hdnDiagnosis, with the same pattern of page field, template owner and
        ' hidden type.
        Dim __ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl = New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        Me.hdnDiagnosis = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.Attributes("type") = "hidden"
        __ctrl.ID = "hdnDiagnosis"
        Return __ctrl
    End Function

    '''<summary>
    '''__BuildControlhdnItem builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControlhdnItem() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        ' Hidden field hdnItem, built like hdnNscode.
        Dim __ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl = New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        Me.hdnItem = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.Attributes("type") = "hidden"
        __ctrl.ID = "hdnItem"
        Return __ctrl
    End Function

    '''<summary>
    '''__BuildControlhdnItemNotFound builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControlhdnItemNotFound() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        ' Hidden field hdnItemNotFound, built like hdnNscode; until something writes to it, it
        ' posts back whatever value it was rendered with.
        Dim __ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl = New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        Me.hdnItemNotFound = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.Attributes("type") = "hidden"
        __ctrl.ID = "hdnItemNotFound"
        Return __ctrl
    End Function

    '''<summary>
    '''__BuildControlhidsccode builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControlhidsccode() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        ' Hidden field hidsccode. It uses the "hid" prefix instead of "hdn", so a lookup by ID
        ' must use this spelling.
        Dim __ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl = New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        Me.hidsccode = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.Attributes("type") = "hidden"
        __ctrl.ID = "hidsccode"
        Return __ctrl
    End Function

    '''<summary>
    '''__BuildControlhdnpatid builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControlhdnpatid() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        ' Hidden field hdnpatid, the last of the hidden fields, built with the same page field,
        ' template owner and hidden type as the rest.
        Dim __ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl = New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        Me.hdnpatid = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.Attributes("type") = "hidden"
        __ctrl.ID = "hdnpatid"
        Return __ctrl
    End Function

End Class
End Namespace
