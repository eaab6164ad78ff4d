Option Strict On
Option Explicit On

Imports System.Globalization
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
Partial Public Class insurance_eclaim_aspx
    Inherits Global.Insurance_EClaimHome

    ''' <summary>
    ''' Builds the hidden search panel divSearch and the result grid dgCeedSearch inside it. Each
    ''' column factory creates one DataGrid column and passes its HeaderStyle or ItemStyle to small
    ''' setters for colour, 12px font, alignment, wrapping or width. __BuildControl__control268 then
    ''' adds the columns in a fixed order that defines their indexes. The file column's item
    ''' template builds a hyperlink and a hidden input for every row, and their DataBinding handlers
    ''' copy filname and filepath from the row's DataItem. __BuildControldivSearch appends HTML
    ''' literals and filter controls in one strict sequence, so a tag opened in one literal is
    ''' closed in a later one.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control279(ByVal ctrl As TableItemStyle)
        ctrl.BackColor = System.Drawing.Color.Gainsboro
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control280(ByVal ctrl As TableItemStyle)
        Dim font As FontInfo = ctrl.Font
        ' Unit(12, Pixel) gives 12px, and wrapping it in FontUnit makes the header font an
        ' explicit pixel size rather than a named size such as Small.
        Dim sizeUnit As Unit = New Unit(12.0R, UnitType.Pixel)
        Dim fontSize As FontUnit = New FontUnit(sizeUnit)
        font.Size = fontSize
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control281(ByVal ctrl As TableItemStyle)
        ' Only item cells are left-aligned; the header alignment of this column is left to the
        ' skin or the browser.
        ctrl.HorizontalAlign = HorizontalAlign.Left
    End Sub

    ''' <summary>
    ''' Header and item content are not built here. Each CompiledTemplateBuilder wraps a build
    ''' method that the DataGrid calls once for the header and once for every data row, so each row
    ''' gets fresh control instances.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control274() As TemplateColumn
        Dim column As TemplateColumn
        Dim newColumn As TemplateColumn = New TemplateColumn()
        newColumn.HeaderTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control275))
        newColumn.ItemTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control276))
        ' Two setters target HeaderStyle (gray background, then 12px font) and only alignment goes
        ' to ItemStyle. Both are applied to the same style object, so their order does not matter.
        __BuildControl__control279(newColumn.HeaderStyle)
        __BuildControl__control280(newColumn.HeaderStyle)
        __BuildControl__control281(newColumn.ItemStyle)
        column = newColumn
        Return column
    End Function

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control283(ByVal ctrl As TableItemStyle)
        ctrl.BackColor = System.Drawing.Color.Gainsboro
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control284(ByVal ctrl As TableItemStyle)
        Dim font As FontInfo = ctrl.Font
        Dim sizeUnit As Unit = New Unit(12.0R, UnitType.Pixel)
        Dim fontSize As FontUnit = New FontUnit(sizeUnit)
        font.Size = fontSize
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control285(ByVal ctrl As TableItemStyle)
        ctrl.Wrap = True
    End Sub

    ''' <summary>
    ''' Renders the SubFrom field as plain cell text under the header "Sub From Date". The bound
    ''' records must expose a field with exactly that name, or binding the grid fails.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control282() As BoundColumn
        Dim column As BoundColumn
        Dim newColumn As BoundColumn = New BoundColumn()
        newColumn.DataField = "SubFrom"
        newColumn.HeaderText = "Sub From Date"
        __BuildControl__control283(newColumn.HeaderStyle)
        __BuildControl__control284(newColumn.HeaderStyle)
        ' Wrap is applied to item cells only, so long dates or names break onto several lines
        ' inside the cell instead of widening the column.
        __BuildControl__control285(newColumn.ItemStyle)
        column = newColumn
        Return column
    End Function

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control287(ByVal ctrl As TableItemStyle)
        ctrl.BackColor = System.Drawing.Color.Gainsboro
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control288(ByVal ctrl As TableItemStyle)
        Dim font As FontInfo = ctrl.Font
        Dim sizeUnit As Unit = New Unit(12.0R, UnitType.Pixel)
        Dim fontSize As FontUnit = New FontUnit(sizeUnit)
        font.Size = fontSize
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control289(ByVal ctrl As TableItemStyle)
        ctrl.Wrap = True
    End Sub

    ''' <summary>
    ''' Same shape as the SubFrom column but bound to SubTo. The header gets the same gray
    ''' background and 12px font.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control286() As BoundColumn
        Dim column As BoundColumn
        Dim newColumn As BoundColumn = New BoundColumn()
        newColumn.DataField = "SubTo"
        newColumn.HeaderText = "Sub To Date"
        __BuildControl__control287(newColumn.HeaderStyle)
        __BuildControl__control288(newColumn.HeaderStyle)
        __BuildControl__control289(newColumn.ItemStyle)
        column = newColumn
        Return column
    End Function

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control291(ByVal ctrl As TableItemStyle)
        ctrl.BackColor = System.Drawing.Color.Gainsboro
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control292(ByVal ctrl As TableItemStyle)
        Dim font As FontInfo = ctrl.Font
        Dim sizeUnit As Unit = New Unit(12.0R, UnitType.Pixel)
        Dim fontSize As FontUnit = New FontUnit(sizeUnit)
        font.Size = fontSize
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control293(ByVal ctrl As TableItemStyle)
        ctrl.Wrap = True
    End Sub

    ''' <summary>
    ''' Shows the TpaName field under the header "TPA". The header style repeats the gray 12px
    ''' pattern of the date columns.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control290() As BoundColumn
        Dim column As BoundColumn
        Dim newColumn As BoundColumn = New BoundColumn()
        newColumn.DataField = "TpaName"
        newColumn.HeaderText = "TPA"
        __BuildControl__control291(newColumn.HeaderStyle)
        __BuildControl__control292(newColumn.HeaderStyle)
        __BuildControl__control293(newColumn.ItemStyle)
        column = newColumn
        Return column
    End Function

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control295(ByVal ctrl As TableItemStyle)
        ctrl.BackColor = System.Drawing.Color.Gainsboro
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control296(ByVal ctrl As TableItemStyle)
        Dim font As FontInfo = ctrl.Font
        Dim sizeUnit As Unit = New Unit(12.0R, UnitType.Pixel)
        Dim fontSize As FontUnit = New FontUnit(sizeUnit)
        font.Size = fontSize
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control297(ByVal ctrl As TableItemStyle)
        ctrl.Wrap = True
    End Sub

    ''' <summary>
    ''' Shows the IncDesc field under "Insurance Company". Item cells wrap like the other text
    ''' columns.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control294() As BoundColumn
        Dim column As BoundColumn
        Dim newColumn As BoundColumn = New BoundColumn()
        newColumn.DataField = "IncDesc"
        newColumn.HeaderText = "Insurance Company"
        __BuildControl__control295(newColumn.HeaderStyle)
        __BuildControl__control296(newColumn.HeaderStyle)
        __BuildControl__control297(newColumn.ItemStyle)
        column = newColumn
        Return column
    End Function

    ''' <summary>
    ''' Header template for the file column. It adds only a literal whose visible text is "File";
    ''' the surrounding whitespace renders as ordinary HTML whitespace.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control299(ByVal ctrl As Control)
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        File" & vbCrLf & "                                                    "))
    End Sub

    ''' <summary>
    ''' Builds the per-row file link. It is called through the item template, so every DataGridItem
    ''' gets its own HyperLink.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control301() As HyperLink
        Dim result As HyperLink
        Dim link As HyperLink = New HyperLink()
        link.TemplateControl = Me
        ' The theme skin is applied before any property is set, so the explicit ID, target and
        ' style below override whatever the skin supplies.
        link.ApplyStyleSheetSkin(Me)
        ' Every row reuses this ID. Each DataGridItem is a naming container, so the rendered
        ' client IDs still differ from row to row.
        link.ID = "lblCeedFileName"
        ' HyperLink has no command properties, so CommandName is written into the markup as an
        ' ordinary attribute. A click follows NavigateUrl and does not raise a grid command.
        CType(link, IAttributeAccessor).SetAttribute("CommandName", "Download")
        link.Target = "_blank"
        ' The inline style uses !important on every declaration, so stylesheet rules that are
        ' themselves marked !important cannot override the link's font or colour.
        CType(link, IAttributeAccessor).SetAttribute("Style", "font-family: Arial, Helvetica, sans-serif !important; font-weight: bold !important; font-size: 12px !important; float: left !important; color: #076BAD !important;")
        ' The handler runs when the row is data-bound, after the DataGrid has set the row's
        ' DataItem.
        AddHandler link.DataBinding, AddressOf __DataBinding__control301
        result = link
        Return result
    End Function

    ''' <summary>
    ''' The BindingContainer of the link is its DataGridItem, and DataItem is that row's record.
    ''' DataBinder.Eval resolves each field by name at run time and throws if the record lacks it.
    ''' Convert.ToString turns Nothing or DBNull into an empty string, so a row with no path gets an
    ''' empty attribute and URL instead of an error.
    ''' </summary>
    Public Sub __DataBinding__control301(ByVal sender As Object, ByVal e As EventArgs)
        Dim item As DataGridItem
        Dim link As HyperLink = CType(sender, HyperLink)
        item = CType(link.BindingContainer, DataGridItem)
        ' filepath is read twice, here and at NavigateUrl. For a record whose filepath is
        ' "a/b.pdf", both the CommandArgument attribute and the href become "a/b.pdf".
        CType(link, IAttributeAccessor).SetAttribute("CommandArgument", Convert.ToString(DataBinder.Eval(item, "DataItem.filepath"), CultureInfo.CurrentCulture))
        ' The field name filname must match the data source's column name exactly, spelling
        ' included, or Eval throws for every row.
        link.Text = Convert.ToString(DataBinder.Eval(item, "DataItem.filname"), CultureInfo.CurrentCulture)
        link.NavigateUrl = Convert.ToString(DataBinder.Eval(item, "DataItem.filepath"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Per-row hidden input that carries the same filepath value as the link. It posts back with
    ''' the form under a row-specific name.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control302() As HtmlInputHidden
        Dim result As HtmlInputHidden
        Dim hidden As HtmlInputHidden = New HtmlInputHidden()
        hidden.TemplateControl = Me
        CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
        hidden.ID = "hdnceedfile"
        AddHandler hidden.DataBinding, AddressOf __DataBinding__control302
        result = hidden
        Return result
    End Function

    ''' <summary>
    ''' Uses the same container lookup as the link handler, but writes filepath into Value instead
    ''' of into attributes.
    ''' </summary>
    Public Sub __DataBinding__control302(ByVal sender As Object, ByVal e As EventArgs)
        Dim item As DataGridItem
        Dim hidden As HtmlInputHidden = CType(sender, HtmlInputHidden)
        item = CType(hidden.BindingContainer, DataGridItem)
        hidden.Value = Convert.ToString(DataBinder.Eval(item, "DataItem.filepath"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Item template for the file column. Children render in the order added: whitespace, link,
    ''' whitespace, hidden input, whitespace. Both controls are siblings inside one cell.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control300(ByVal ctrl As Control)
        Dim fileLink As HyperLink
        Dim fileHidden As HtmlInputHidden
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        " & vbCrLf & "                                                        " & vbCrLf & "                                                        "))
        fileLink = __BuildControl__control301()
        parser.AddParsedSubObject(fileLink)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        "))
        fileHidden = __BuildControl__control302()
        parser.AddParsedSubObject(fileHidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control303(ByVal ctrl As TableItemStyle)
        ctrl.BackColor = System.Drawing.Color.Gainsboro
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control304(ByVal ctrl As TableItemStyle)
        Dim font As FontInfo = ctrl.Font
        Dim sizeUnit As Unit = New Unit(12.0R, UnitType.Pixel)
        Dim fontSize As FontUnit = New FontUnit(sizeUnit)
        font.Size = fontSize
    End Sub

    ''' <summary>
    ''' 12% is a percentage of the table width. Setting it on the header cell makes it the width
    ''' hint for the whole file column.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control305(ByVal ctrl As TableItemStyle)
        Dim style As TableItemStyle = ctrl
        Dim widthUnit As Unit = New Unit(12.0R, UnitType.Percentage)
        style.Width = widthUnit
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control306(ByVal ctrl As TableItemStyle)
        ctrl.HorizontalAlign = HorizontalAlign.Left
    End Sub

    ''' <summary>
    ''' Assembles the file column. HeaderStyle gets colour, font and width, while ItemStyle gets
    ''' only left alignment.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control298() As TemplateColumn
        Dim column As TemplateColumn
        Dim newColumn As TemplateColumn = New TemplateColumn()
        newColumn.HeaderTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control299))
        newColumn.ItemTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control300))
        __BuildControl__control303(newColumn.HeaderStyle)
        __BuildControl__control304(newColumn.HeaderStyle)
        __BuildControl__control305(newColumn.HeaderStyle)
        __BuildControl__control306(newColumn.ItemStyle)
        column = newColumn
        Return column
    End Function

    ''' <summary>
    ''' Keeps filepath in the column collection without showing it. It has no header text or styles,
    ''' because it is never displayed.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control307() As BoundColumn
        Dim column As BoundColumn
        Dim newColumn As BoundColumn = New BoundColumn()
        newColumn.DataField = "filepath"
        newColumn.Visible = False
        column = newColumn
        Return column
    End Function

    ''' <summary>
    ''' The add order fixes each column's Columns index: SubFrom is 2, SubTo 3, TpaName 4, IncDesc
    ''' 5, the file template 6 and the hidden filepath 7. Inserting a column shifts every later
    ''' index.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control268(ByVal ctrl As DataGridColumnCollection)
        Dim firstColumn As BoundColumn = __BuildControl__control269()
        ctrl.Add(firstColumn)
        Dim secondColumn As TemplateColumn = __BuildControl__control274()
        ctrl.Add(secondColumn)
        Dim subFromColumn As BoundColumn = __BuildControl__control282()
        ctrl.Add(subFromColumn)
        Dim subToColumn As BoundColumn = __BuildControl__control286()
        ctrl.Add(subToColumn)
        Dim tpaColumn As BoundColumn = __BuildControl__control290()
        ctrl.Add(tpaColumn)
        Dim insuranceColumn As BoundColumn = __BuildControl__control294()
        ctrl.Add(insuranceColumn)
        Dim fileColumn As TemplateColumn = __BuildControl__control298()
        ctrl.Add(fileColumn)
        Dim filePathColumn As BoundColumn = __BuildControl__control307()
        ctrl.Add(filePathColumn)
    End Sub

    ''' <summary>
    ''' Builds the search result grid. The page field dgCeedSearch is set first, so page code and
    ''' these builders refer to the same instance.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControldgCeedSearch() As DataGrid
        Dim result As DataGrid
        Dim grid As DataGrid = New DataGrid()
        dgCeedSearch = grid
        ' The skin is applied before the settings below, so ID, CssClass, padding and width set
        ' here win over the theme.
        grid.ApplyStyleSheetSkin(Me)
        grid.ID = "dgCeedSearch"
        CType(grid, IAttributeAccessor).SetAttribute("Style", "border-collapse: inherit; margin-left: 15px")
        ' With auto-generation off, only the eight columns added by __BuildControl__control268
        ' appear, and any other fields in the data source are ignored.
        grid.AutoGenerateColumns = False
        grid.BorderStyle = BorderStyle.None
        grid.CellPadding = 10
        grid.CssClass = "CommonTable dataTable"
        grid.GridLines = GridLines.None
        Dim sizedGrid As DataGrid = grid
        Dim gridWidth As Unit = New Unit(100.0R, UnitType.Percentage)
        sizedGrid.Width = gridWidth
        ' The item, alternating-item, header and pager style objects are passed to their setters
        ' before any columns exist. Column-level styles set later layer on top of these grid-wide
        ' ones.
        __BuildControl__control264(grid.ItemStyle)
        __BuildControl__control265(grid.AlternatingItemStyle)
        __BuildControl__control266(grid.HeaderStyle)
        __BuildControl__control267(grid.PagerStyle)
        __BuildControl__control268(grid.Columns)
        result = grid
        Return result
    End Function

    ''' <summary>
    ''' Builds the search panel. Its children are a flat list of literals and controls that together
    ''' form one table of filter fields, buttons and two grids.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControldivSearch() As HtmlGenericControl
        Dim result As HtmlGenericControl
        Dim div As HtmlGenericControl = New HtmlGenericControl("div")
        divSearch = div
        div.TemplateControl = Me
        div.ID = "divSearch"
        ' The panel starts hidden through CSS only. Its server Visible stays True, so all inner
        ' controls still render and post their values.
        CType(div, IAttributeAccessor).SetAttribute("style", "display: none;padding:2px;margin-top:16px;")
        Dim firstSpan As HtmlGenericControl
        Dim excludeRadio As RadioButton
        Dim tpaRow As HtmlGenericControl
        Dim insuranceLabel As Label
        Dim insuranceText As HtmlInputText
        Dim incCodeHidden As HtmlInputHidden
        Dim saveButton As HtmlInputButton
        Dim searchButton, clearButton, closeButton As Button
        Dim subGrid As DataGrid
        Dim fromText As HtmlInputText
        Dim ceedGrid As DataGrid
        Dim secondSpan As HtmlGenericControl
        Dim toText As HtmlInputText
        Dim refNoControl As HtmlGenericControl
        Dim refText As HtmlInputText
        Dim thirdSpan, pharmOnlyRow As HtmlGenericControl
        Dim includeRadio As RadioButton
        ' Every AddParsedSubObject call below appends a child in render order. Several literals
        ' hold only the closing and opening td tags between two controls, so reordering or
        ' dropping a call breaks the table markup.
        Dim parser As IParserAccessor = div
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(184263, 817, True))
        firstSpan = __BuildControlSpan8()
        parser.AddParsedSubObject(firstSpan)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                    <td style=""width: 2%; text-align: left;"">" & vbCrLf & "                                        "))
        fromText = __BuildControltxtSubFrom()
        parser.AddParsedSubObject(fromText)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                    <td style=""width: 3%; text-align: right;"">" & vbCrLf & "                                        "))
        secondSpan = __BuildControlSpan9()
        parser.AddParsedSubObject(secondSpan)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                    <td style=""width: 6%; text-align: left;"">" & vbCrLf & "                                        "))
        toText = __BuildControltxtSubTo()
        parser.AddParsedSubObject(toText)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                    <td style=""width: 7%; text-align: left;"">" & vbCrLf & "                                        "))
        ' Unnamed span with the caption "Submission Ref#". It has no ID or page field, so server
        ' code cannot look it up.
        refNoControl = __BuildControl__control209()
        parser.AddParsedSubObject(refNoControl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                    <td style=""width: 1%; text-align: left;"">" & vbCrLf & "                                        "))
        refText = __BuildControltxtRefNo()
        parser.AddParsedSubObject(refText)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & vbCrLf & "                                    <td style=""width: 20%"">" & vbCrLf & "                                        "))
        thirdSpan = __BuildControlSpan10()
        parser.AddParsedSubObject(thirdSpan)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & vbCrLf & "                                    <td style=""width: 10%; text-align: left;"">" & vbCrLf & "                                        "))
        ' pharmOnlyRow is a div holding the pharmacy-only checkbox. It sits inside a td cell
        ' opened by the preceding literal.
        pharmOnlyRow = __BuildControltrSubPharmOnly()
        parser.AddParsedSubObject(pharmOnlyRow)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(185080, 378, True))
        includeRadio = __BuildControlrbtnSubInclude()
        parser.AddParsedSubObject(includeRadio)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        excludeRadio = __BuildControlrbtnSubExclude()
        parser.AddParsedSubObject(excludeRadio)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                    "))
        ' tpaRow is a div whose own literals emit td cells for the TPA label and input, so those
        ' cells are nested inside this div.
        tpaRow = __BuildControltrSubTpa()
        parser.AddParsedSubObject(tpaRow)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    <td align=""left"" class=""TopBox"" style=""width: 10%"">" & vbCrLf & "                                        "))
        insuranceLabel = __BuildControlLabel29()
        parser.AddParsedSubObject(insuranceLabel)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                    <td align=""left"" style=""width: 15%"">" & vbCrLf & "                                        "))
        insuranceText = __BuildControltxtsubinsurance()
        parser.AddParsedSubObject(insuranceText)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        incCodeHidden = __BuildControlHidsubinccode()
        parser.AddParsedSubObject(incCodeHidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                    <td></td>" & vbCrLf & "                                    <td align=""left"" style=""width: 31%;text-align:right;""  >" & vbCrLf & "                                          "))
        saveButton = __BuildControlbtnsaveuno()
        parser.AddParsedSubObject(saveButton)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        searchButton = __BuildControlbtnSubSearch()
        parser.AddParsedSubObject(searchButton)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        clearButton = __BuildControlbtnsubclear()
        parser.AddParsedSubObject(clearButton)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        closeButton = __BuildControlbtnSubClose()
        parser.AddParsedSubObject(closeButton)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(185458, 690, True))
        subGrid = __BuildControldgSubSearch()
        parser.AddParsedSubObject(subGrid)
        ' The result grids sit in separate table rows. This literal closes the cell holding
        ' subGrid and opens an 8-column-wide cell for ceedGrid.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                </tr>" & vbCrLf & "                                <tr>" & vbCrLf & "                                    <td colspan=""8"">" & vbCrLf & "                                        "))
        ceedGrid = __BuildControldgCeedSearch()
        parser.AddParsedSubObject(ceedGrid)
        ' Closes the table and the div. These closing tags must pair with the tags opened earlier
        ' in this same sequence.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                </tr>" & vbCrLf & "                            </table>" & vbCrLf & "                        </div>" & vbCrLf & "                    "))
        result = div
        Return result
    End Function

    ''' <summary>
    ''' Builds a scrolling box: content past 350px height scrolls vertically, and long words wrap
    ''' instead of widening it. Here it holds only whitespace, so any text must be added at run
    ''' time.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlIPOtherItems() As HtmlGenericControl
        Dim result As HtmlGenericControl
        Dim div As HtmlGenericControl = New HtmlGenericControl("div")
        ' The page field is set before styling, so server code that later adds children to
        ' IPOtherItems works on this rendered div.
        IPOtherItems = div
        div.TemplateControl = Me
        div.ID = "IPOtherItems"
        CType(div, IAttributeAccessor).SetAttribute("style", "width: 99%; max-height: 350px; overflow-y: auto; word-wrap: break-word; line-height: 22px; padding-right: 10px; color: black; font-weight: bold;")
        Dim parser As IParserAccessor = div
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        result = div
        Return result
    End Function

End Class
End Namespace
