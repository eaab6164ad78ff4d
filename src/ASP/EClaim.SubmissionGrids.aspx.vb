' Builds the submission search grid dgSubSearch for the insurance e-claim page, plus further
' column, template and style builders for a numbered submission list. __BuildControldgSubSearch
' creates the grid, applies its styles and hands its Columns collection to
' __BuildControl__control215, which adds nine columns whose builders set data fields, header text
' and cell styles. Template columns wrap their item builders in CompiledTemplateBuilder delegates,
' so those builders run once per grid row and create fresh controls inside each cell. Each
' databound child control registers a DataBinding handler. When DataBind runs, that handler casts
' the control's BindingContainer to a DataGridItem and reads one field of that row's DataItem
' through DataBinder.Eval.
Imports System.Web.UI.WebControls
Imports System.Web.UI

Namespace ASP
Partial Class insurance_eclaim_aspx
    Inherits Insurance_EClaimHome

    ''' <summary>
    ''' Fills the read-only label in the submission number cell from the row's Subno field. The
    ''' BindingContainer cast throws InvalidCastException if the label is ever placed outside a
    ''' DataGridItem. Convert.ToString turns a Nothing or DBNull value into an empty string, so a
    ''' row without a number shows a blank label.
    ''' </summary>
    Public Sub __DataBinding__control225(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim target As System.Web.UI.WebControls.Label = CType(sender, System.Web.UI.WebControls.Label)
        Dim container As System.Web.UI.WebControls.DataGridItem = CType(target.BindingContainer, System.Web.UI.WebControls.DataGridItem)
        ' DataBinder.Eval resolves DataItem on the row and then Subno on that item, so a
        ' misspelled or missing field fails with an exception only when the grid is bound, not
        ' when the controls are built.
        target.Text = Convert.ToString(DataBinder.Eval(container, "DataItem.Subno"), System.Globalization.CultureInfo.CurrentCulture)

    End Sub

    ''' <summary>
    ''' Item template for the submission number column. It runs for every row and adds the lbSubNo
    ''' button and then the lblsubno label into the cell, with literal whitespace between them so
    ''' the rendered markup keeps its line breaks.
    ''' </summary>
    Private Sub __BuildControl__control223(ByVal __ctrl As System.Web.UI.Control)

        ' Adding through IParserAccessor appends each object to the cell's Controls collection, so
        ' the order of the calls below is the render order.
        Dim __parser As System.Web.UI.IParserAccessor = __ctrl

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                                        "))

        Dim __ctrl_lbSubNo As System.Web.UI.WebControls.Button
        __ctrl_lbSubNo = Me.__BuildControl__control224()
        __parser.AddParsedSubObject(__ctrl_lbSubNo)

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                                        "))

        Dim __ctrl_lblsubno As System.Web.UI.WebControls.Label
        __ctrl_lblsubno = Me.__BuildControl__control225()
        __parser.AddParsedSubObject(__ctrl_lblsubno)

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                                    "))

    End Sub

    Private Sub __BuildControl__control226(ByVal __ctrl As System.Web.UI.WebControls.TableItemStyle)

        __ctrl.BackColor = System.Drawing.Color.Gainsboro

    End Sub

    Private Sub __BuildControl__control227(ByVal __ctrl As System.Web.UI.WebControls.TableItemStyle)

        ' A FontUnit built from a pixel Unit fixes header text at 12px, whatever the browser's
        ' default size is.
        __ctrl.Font.Size = New System.Web.UI.WebControls.FontUnit(New System.Web.UI.WebControls.Unit(12, System.Web.UI.WebControls.UnitType.Pixel))

    End Sub

    Private Sub __BuildControl__control228(ByVal __ctrl As System.Web.UI.WebControls.TableItemStyle)

        __ctrl.HorizontalAlign = System.Web.UI.WebControls.HorizontalAlign.Left

    End Sub

    ''' <summary>
    ''' Builds the submission number column. The header template comes from
    ''' __BuildControl__control222 and the item template from __BuildControl__control223. Wrapping
    ''' them in CompiledTemplateBuilder objects defers those builders until the grid creates its
    ''' rows.
    ''' </summary>
    Private Function __BuildControl__control221() As System.Web.UI.WebControls.TemplateColumn

        Dim __ctrl As New System.Web.UI.WebControls.TemplateColumn

        __ctrl.HeaderTemplate = New System.Web.UI.CompiledTemplateBuilder(AddressOf Me.__BuildControl__control222)
        __ctrl.ItemTemplate = New System.Web.UI.CompiledTemplateBuilder(AddressOf Me.__BuildControl__control223)
        ' Helpers 226 and 227 both act on HeaderStyle, so their settings add up to a grey
        ' background with 12px text.
        Me.__BuildControl__control226(__ctrl.HeaderStyle)
        Me.__BuildControl__control227(__ctrl.HeaderStyle)
        ' Only the item cells are left aligned here; this column sets no header alignment.
        Me.__BuildControl__control228(__ctrl.ItemStyle)

        Return __ctrl

    End Function

    Private Sub __BuildControl__control230(ByVal __ctrl As System.Web.UI.WebControls.TableItemStyle)

        __ctrl.BackColor = System.Drawing.Color.Gainsboro

    End Sub

    Private Sub __BuildControl__control231(ByVal __ctrl As System.Web.UI.WebControls.TableItemStyle)

        __ctrl.Font.Size = New System.Web.UI.WebControls.FontUnit(New System.Web.UI.WebControls.Unit(12, System.Web.UI.WebControls.UnitType.Pixel))

    End Sub

    Private Sub __BuildControl__control232(ByVal __ctrl As System.Web.UI.WebControls.TableItemStyle)

        ' Wrap True lets long values break across lines in the item cells instead of widening the
        ' column.
        __ctrl.Wrap = True

    End Sub

    ''' <summary>
    ''' Builds the bound column that prints the SubFrom field as plain cell text. No
    ''' DataFormatString is set, so a DateTime value shows in the current culture's default format.
    ''' </summary>
    Private Function __BuildControl__control229() As System.Web.UI.WebControls.BoundColumn

        Dim __ctrl As New System.Web.UI.WebControls.BoundColumn

        ' DataField must name a column or property of each data item; if no field matches that
        ' name, binding throws.
        __ctrl.DataField = "SubFrom"
        __ctrl.HeaderText = "Sub From Date"
        Me.__BuildControl__control230(__ctrl.HeaderStyle)
        Me.__BuildControl__control231(__ctrl.HeaderStyle)
        Me.__BuildControl__control232(__ctrl.ItemStyle)

        Return __ctrl

    End Function

    Private Sub __BuildControl__control234(ByVal __ctrl As System.Web.UI.WebControls.TableItemStyle)

        __ctrl.BackColor = System.Drawing.Color.Gainsboro

    End Sub

    Private Sub __BuildControl__control235(ByVal __ctrl As System.Web.UI.WebControls.TableItemStyle)

        __ctrl.Font.Size = New System.Web.UI.WebControls.FontUnit(New System.Web.UI.WebControls.Unit(12, System.Web.UI.WebControls.UnitType.Pixel))

    End Sub

    Private Sub __BuildControl__control236(ByVal __ctrl As System.Web.UI.WebControls.TableItemStyle)

        __ctrl.Wrap = True

    End Sub

    ''' <summary>
    ''' Same shape as the SubFrom column, but reads SubTo; its style helpers repeat the grey header,
    ''' 12px font and item wrapping.
    ''' </summary>
    Private Function __BuildControl__control233() As System.Web.UI.WebControls.BoundColumn

        Dim __ctrl As New System.Web.UI.WebControls.BoundColumn

        __ctrl.DataField = "SubTo"
        __ctrl.HeaderText = "Sub To Date"
        Me.__BuildControl__control234(__ctrl.HeaderStyle)
        Me.__BuildControl__control235(__ctrl.HeaderStyle)
        Me.__BuildControl__control236(__ctrl.ItemStyle)

        Return __ctrl

    End Function

    Private Sub __BuildControl__control238(ByVal __ctrl As System.Web.UI.WebControls.TableItemStyle)

        __ctrl.BackColor = System.Drawing.Color.Gainsboro

    End Sub

    Private Sub __BuildControl__control239(ByVal __ctrl As System.Web.UI.WebControls.TableItemStyle)

        __ctrl.Font.Size = New System.Web.UI.WebControls.FontUnit(New System.Web.UI.WebControls.Unit(12, System.Web.UI.WebControls.UnitType.Pixel))

    End Sub

    Private Sub __BuildControl__control240(ByVal __ctrl As System.Web.UI.WebControls.TableItemStyle)

        __ctrl.Wrap = True

    End Sub

    ''' <summary>
    ''' Bound column showing TpaName under the header TPA, styled like the date columns.
    ''' </summary>
    Private Function __BuildControl__control237() As System.Web.UI.WebControls.BoundColumn

        Dim __ctrl As New System.Web.UI.WebControls.BoundColumn

        __ctrl.DataField = "TpaName"
        __ctrl.HeaderText = "TPA"
        Me.__BuildControl__control238(__ctrl.HeaderStyle)
        Me.__BuildControl__control239(__ctrl.HeaderStyle)
        Me.__BuildControl__control240(__ctrl.ItemStyle)

        Return __ctrl

    End Function

    Private Sub __BuildControl__control242(ByVal __ctrl As System.Web.UI.WebControls.TableItemStyle)

        __ctrl.BackColor = System.Drawing.Color.Gainsboro

    End Sub

    Private Sub __BuildControl__control243(ByVal __ctrl As System.Web.UI.WebControls.TableItemStyle)

        __ctrl.Font.Size = New System.Web.UI.WebControls.FontUnit(New System.Web.UI.WebControls.Unit(12, System.Web.UI.WebControls.UnitType.Pixel))

    End Sub

    Private Sub __BuildControl__control244(ByVal __ctrl As System.Web.UI.WebControls.TableItemStyle)

        __ctrl.Wrap = True

    End Sub

    ''' <summary>
    ''' Bound column showing IncDesc under the header Insurance Company, styled like the date
    ''' columns.
    ''' </summary>
    Private Function __BuildControl__control241() As System.Web.UI.WebControls.BoundColumn

        Dim __ctrl As New System.Web.UI.WebControls.BoundColumn

        __ctrl.DataField = "IncDesc"
        __ctrl.HeaderText = "Insurance Company"
        Me.__BuildControl__control242(__ctrl.HeaderStyle)
        Me.__BuildControl__control243(__ctrl.HeaderStyle)
        Me.__BuildControl__control244(__ctrl.ItemStyle)

        Return __ctrl

    End Function

    ''' <summary>
    ''' Header template for the unique id column. It holds a single literal with the header text and
    ''' surrounding whitespace, so the header cell carries no server controls.
    ''' </summary>
    Private Sub __BuildControl__control246(ByVal __ctrl As System.Web.UI.Control)

        Dim __parser As System.Web.UI.IParserAccessor = __ctrl

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                                        DHA Unique Id" & vbCrLf & "                                                    "))

    End Sub

    ''' <summary>
    ''' Builds the per-row txtuniqid text box. MaxLength 20 renders a maxlength attribute that
    ''' limits typing in the browser; the control itself does not check posted values against it.
    ''' </summary>
    Private Function __BuildControl__control248() As System.Web.UI.WebControls.TextBox

        Dim __ctrl As New System.Web.UI.WebControls.TextBox

        __ctrl.TemplateControl = Me
        ' Applies the page's stylesheet theme skin before the explicit settings below, so those
        ' settings override the skin.
        __ctrl.ApplyStyleSheetSkin(Me)
        ' Every row's box has this same ID. Because DataGridItem is a naming container, each box
        ' still renders with a distinct client id, and server code finds it per row with
        ' FindControl.
        __ctrl.ID = "txtuniqid"
        __ctrl.MaxLength = 20
        __ctrl.Width = New System.Web.UI.WebControls.Unit(85, System.Web.UI.WebControls.UnitType.Pixel)
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control248

        Return __ctrl

    End Function

    ''' <summary>
    ''' Prefills the text box with the row's Uniqueid value. Because binding sets Text, a DataBind
    ''' after a postback replaces whatever the user typed in every row.
    ''' </summary>
    Public Sub __DataBinding__control248(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim target As System.Web.UI.WebControls.TextBox = CType(sender, System.Web.UI.WebControls.TextBox)
        Dim container As System.Web.UI.WebControls.DataGridItem = CType(target.BindingContainer, System.Web.UI.WebControls.DataGridItem)
        target.Text = Convert.ToString(DataBinder.Eval(container, "DataItem.Uniqueid"), System.Globalization.CultureInfo.CurrentCulture)

    End Sub

    ''' <summary>
    ''' Item template for the unique id column. It places one txtuniqid box in each row's cell,
    ''' between literal whitespace.
    ''' </summary>
    Private Sub __BuildControl__control247(ByVal __ctrl As System.Web.UI.Control)

        Dim __parser As System.Web.UI.IParserAccessor = __ctrl

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                                        "))

        Dim __ctrl_txtuniqid As System.Web.UI.WebControls.TextBox
        __ctrl_txtuniqid = Me.__BuildControl__control248()
        __parser.AddParsedSubObject(__ctrl_txtuniqid)

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                                    "))

    End Sub

    Private Sub __BuildControl__control249(ByVal __ctrl As System.Web.UI.WebControls.TableItemStyle)

        __ctrl.HorizontalAlign = System.Web.UI.WebControls.HorizontalAlign.Left

    End Sub

    Private Sub __BuildControl__control250(ByVal __ctrl As System.Web.UI.WebControls.TableItemStyle)

        __ctrl.BackColor = System.Drawing.Color.Gainsboro

    End Sub

    Private Sub __BuildControl__control251(ByVal __ctrl As System.Web.UI.WebControls.TableItemStyle)

        __ctrl.Font.Size = New System.Web.UI.WebControls.FontUnit(New System.Web.UI.WebControls.Unit(12, System.Web.UI.WebControls.UnitType.Pixel))

    End Sub

    Private Sub __BuildControl__control252(ByVal __ctrl As System.Web.UI.WebControls.TableItemStyle)

        ' A percentage Unit on the header cell sets the column's share of the table width. With
        ' the grid at 100 percent, this is 12 percent of its container.
        __ctrl.Width = New System.Web.UI.WebControls.Unit(12, System.Web.UI.WebControls.UnitType.Percentage)

    End Sub

    Private Sub __BuildControl__control253(ByVal __ctrl As System.Web.UI.WebControls.TableItemStyle)

        __ctrl.HorizontalAlign = System.Web.UI.WebControls.HorizontalAlign.Left

    End Sub

    ''' <summary>
    ''' Builds the unique id column. Four helpers all act on HeaderStyle and combine into a grey,
    ''' 12px, left-aligned header that is 12 percent wide; the fifth helper left aligns the item
    ''' cells.
    ''' </summary>
    Private Function __BuildControl__control245() As System.Web.UI.WebControls.TemplateColumn

        Dim __ctrl As New System.Web.UI.WebControls.TemplateColumn

        __ctrl.HeaderTemplate = New System.Web.UI.CompiledTemplateBuilder(AddressOf Me.__BuildControl__control246)
        __ctrl.ItemTemplate = New System.Web.UI.CompiledTemplateBuilder(AddressOf Me.__BuildControl__control247)
        Me.__BuildControl__control249(__ctrl.HeaderStyle)
        Me.__BuildControl__control250(__ctrl.HeaderStyle)
        Me.__BuildControl__control251(__ctrl.HeaderStyle)
        Me.__BuildControl__control252(__ctrl.HeaderStyle)
        Me.__BuildControl__control253(__ctrl.ItemStyle)

        Return __ctrl

    End Function

    Private Sub __BuildControl__control255(ByVal __ctrl As System.Web.UI.Control)

        Dim __parser As System.Web.UI.IParserAccessor = __ctrl

        ' The header text File sits inside one literal, with whitespace on both sides.
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                                        File" & vbCrLf & "                                                    "))

    End Sub

    ''' <summary>
    ''' Builds the per-row file link lblFileName. Target _blank opens it in a new browser window.
    ''' </summary>
    Private Function __BuildControl__control257() As System.Web.UI.WebControls.HyperLink

        Dim __ctrl As New System.Web.UI.WebControls.HyperLink

        __ctrl.TemplateControl = Me
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "lblFileName"
        ' HyperLink has no command properties, so CommandName goes into the Attributes collection
        ' and renders as a plain attribute on the anchor tag; clicking the link navigates rather
        ' than posting back.
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("CommandName", "Download")
        __ctrl.Target = "_blank"
        ' The inline style marks every rule !important, so the link keeps its font, float and
        ' colour over class-based rules from the grid's CSS.
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("Style", "font-family: Arial, Helvetica, sans-serif !important; font-weight: bold !important; font-size: 12px !important; float: left !important; color: #076BAD !important;")
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control257

        Return __ctrl

    End Function

    ''' <summary>
    ''' Binds the link from two fields: filname gives the visible text, and filepath gives both
    ''' NavigateUrl and the CommandArgument attribute. If filepath is empty, the HyperLink renders
    ''' an anchor without an href, so the link cannot be clicked.
    ''' </summary>
    Public Sub __DataBinding__control257(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim target As System.Web.UI.WebControls.HyperLink = CType(sender, System.Web.UI.WebControls.HyperLink)
        Dim container As System.Web.UI.WebControls.DataGridItem = CType(target.BindingContainer, System.Web.UI.WebControls.DataGridItem)
        CType(target, System.Web.UI.IAttributeAccessor).SetAttribute("CommandArgument", Convert.ToString(DataBinder.Eval(container, "DataItem.filepath"), System.Globalization.CultureInfo.CurrentCulture))
        target.Text = Convert.ToString(DataBinder.Eval(container, "DataItem.filname"), System.Globalization.CultureInfo.CurrentCulture)
        target.NavigateUrl = Convert.ToString(DataBinder.Eval(container, "DataItem.filepath"), System.Globalization.CultureInfo.CurrentCulture)

    End Sub

    ''' <summary>
    ''' Builds the hidden input hdnxmlfile, which carries the row's file path back to the server on
    ''' postback.
    ''' </summary>
    Private Function __BuildControl__control258() As System.Web.UI.HtmlControls.HtmlInputHidden

        Dim __ctrl As New System.Web.UI.HtmlControls.HtmlInputHidden

        __ctrl.TemplateControl = Me
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hdnxmlfile"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control258

        Return __ctrl

    End Function

    ''' <summary>
    ''' Writes filepath into the hidden input's value. HtmlInputHidden reloads Value from the posted
    ''' form, so server code can read each row's path after a postback even if the grid is not
    ''' rebound.
    ''' </summary>
    Public Sub __DataBinding__control258(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim target As System.Web.UI.HtmlControls.HtmlInputHidden = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
        Dim container As System.Web.UI.WebControls.DataGridItem = CType(target.BindingContainer, System.Web.UI.WebControls.DataGridItem)
        target.Value = Convert.ToString(DataBinder.Eval(container, "DataItem.filepath"), System.Globalization.CultureInfo.CurrentCulture)

    End Sub

    ''' <summary>
    ''' File column item template. It adds the link first and the hidden input second, with literal
    ''' whitespace around them; both controls bind to the same filepath field.
    ''' </summary>
    Private Sub __BuildControl__control256(ByVal __ctrl As System.Web.UI.Control)

        Dim __parser As System.Web.UI.IParserAccessor = __ctrl

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                                        " & vbCrLf & "                                                        " & vbCrLf & "                                                        "))

        Dim __ctrl_lblFileName As System.Web.UI.WebControls.HyperLink
        __ctrl_lblFileName = Me.__BuildControl__control257()
        __parser.AddParsedSubObject(__ctrl_lblFileName)

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                                        "))

        Dim __ctrl_hdnxmlfile As System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl_hdnxmlfile = Me.__BuildControl__control258()
        __parser.AddParsedSubObject(__ctrl_hdnxmlfile)

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                                    "))

    End Sub

    Private Sub __BuildControl__control259(ByVal __ctrl As System.Web.UI.WebControls.TableItemStyle)

        __ctrl.BackColor = System.Drawing.Color.Gainsboro

    End Sub

    Private Sub __BuildControl__control260(ByVal __ctrl As System.Web.UI.WebControls.TableItemStyle)

        __ctrl.Font.Size = New System.Web.UI.WebControls.FontUnit(New System.Web.UI.WebControls.Unit(12, System.Web.UI.WebControls.UnitType.Pixel))

    End Sub

    Private Sub __BuildControl__control261(ByVal __ctrl As System.Web.UI.WebControls.TableItemStyle)

        __ctrl.Width = New System.Web.UI.WebControls.Unit(12, System.Web.UI.WebControls.UnitType.Percentage)

    End Sub

    Private Sub __BuildControl__control262(ByVal __ctrl As System.Web.UI.WebControls.TableItemStyle)

        __ctrl.HorizontalAlign = System.Web.UI.WebControls.HorizontalAlign.Left

    End Sub

    ''' <summary>
    ''' Builds the File column, with header text from __BuildControl__control255 and row controls
    ''' from __BuildControl__control256. The header is grey, 12px and 12 percent wide, and the item
    ''' cells are left aligned.
    ''' </summary>
    Private Function __BuildControl__control254() As System.Web.UI.WebControls.TemplateColumn

        Dim __ctrl As New System.Web.UI.WebControls.TemplateColumn

        __ctrl.HeaderTemplate = New System.Web.UI.CompiledTemplateBuilder(AddressOf Me.__BuildControl__control255)
        __ctrl.ItemTemplate = New System.Web.UI.CompiledTemplateBuilder(AddressOf Me.__BuildControl__control256)
        Me.__BuildControl__control259(__ctrl.HeaderStyle)
        Me.__BuildControl__control260(__ctrl.HeaderStyle)
        Me.__BuildControl__control261(__ctrl.HeaderStyle)
        Me.__BuildControl__control262(__ctrl.ItemStyle)

        Return __ctrl

    End Function

    ''' <summary>
    ''' Column bound to filepath that is not rendered because Visible is False. It gets no header
    ''' text or styles because nothing of it is shown.
    ''' </summary>
    Private Function __BuildControl__control263() As System.Web.UI.WebControls.BoundColumn

        Dim __ctrl As New System.Web.UI.WebControls.BoundColumn

        __ctrl.DataField = "filepath"
        __ctrl.Visible = False

        Return __ctrl

    End Function

    ''' <summary>
    ''' Adds the nine columns in display order. The order of the Add calls fixes each column's index
    ''' in Columns and each cell's index in a row's Cells. For example, the File column is at index
    ''' 7 and the hidden filepath column at index 8, so inserting or moving a column here shifts
    ''' every later index.
    ''' </summary>
    Private Sub __BuildControl__control215(ByVal __ctrl As System.Web.UI.WebControls.DataGridColumnCollection)

        Dim BoundColumn1 As System.Web.UI.WebControls.BoundColumn
        BoundColumn1 = Me.__BuildControl__control216()
        __ctrl.Add(BoundColumn1)

        Dim TemplateColumn1 As System.Web.UI.WebControls.TemplateColumn
        TemplateColumn1 = Me.__BuildControl__control221()
        __ctrl.Add(TemplateColumn1)

        Dim BoundColumn2 As System.Web.UI.WebControls.BoundColumn
        BoundColumn2 = Me.__BuildControl__control229()
        __ctrl.Add(BoundColumn2)

        Dim BoundColumn3 As System.Web.UI.WebControls.BoundColumn
        BoundColumn3 = Me.__BuildControl__control233()
        __ctrl.Add(BoundColumn3)

        Dim BoundColumn4 As System.Web.UI.WebControls.BoundColumn
        BoundColumn4 = Me.__BuildControl__control237()
        __ctrl.Add(BoundColumn4)

        Dim BoundColumn5 As System.Web.UI.WebControls.BoundColumn
        BoundColumn5 = Me.__BuildControl__control241()
        __ctrl.Add(BoundColumn5)

        Dim TemplateColumn2 As System.Web.UI.WebControls.TemplateColumn
        TemplateColumn2 = Me.__BuildControl__control245()
        __ctrl.Add(TemplateColumn2)

        Dim TemplateColumn3 As System.Web.UI.WebControls.TemplateColumn
        TemplateColumn3 = Me.__BuildControl__control254()
        __ctrl.Add(TemplateColumn3)

        Dim BoundColumn6 As System.Web.UI.WebControls.BoundColumn
        BoundColumn6 = Me.__BuildControl__control263()
        __ctrl.Add(BoundColumn6)

    End Sub

    ''' <summary>
    ''' Creates dgSubSearch and first assigns it to the page's dgSubSearch field, so that field
    ''' refers to the same grid this method configures and returns.
    ''' </summary>
    Private Function __BuildControldgSubSearch() As System.Web.UI.WebControls.DataGrid

        Dim __ctrl As New System.Web.UI.WebControls.DataGrid

        Me.dgSubSearch = __ctrl
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "dgSubSearch"
        ' This inline style sits beside the CssClass below; border-collapse inherit takes the
        ' table's collapse mode from the enclosing element.
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("Style", "border-collapse: inherit; margin-left: 1px")
        ' With AutoGenerateColumns False, the grid shows only the columns added by
        ' __BuildControl__control215; True would also append one column per data field.
        __ctrl.AutoGenerateColumns = False
        __ctrl.BorderStyle = System.Web.UI.WebControls.BorderStyle.None
        __ctrl.CellPadding = 10
        __ctrl.CssClass = "CommonTable dataTable"
        __ctrl.GridLines = System.Web.UI.WebControls.GridLines.None
        __ctrl.Width = New System.Web.UI.WebControls.Unit(100, System.Web.UI.WebControls.UnitType.Percentage)
        ' Grid styles apply to whole rows, while each column builder's HeaderStyle and ItemStyle
        ' apply to that column's cells.
        Me.__BuildControl__control211(__ctrl.ItemStyle)
        Me.__BuildControl__control212(__ctrl.AlternatingItemStyle)
        Me.__BuildControl__control213(__ctrl.HeaderStyle)
        Me.__BuildControl__control214(__ctrl.PagerStyle)
        Me.__BuildControl__control215(__ctrl.Columns)

        Return __ctrl

    End Function

    ''' <summary>
    ''' Helpers 264, 265 and 266 each set a 30px height on whatever TableItemStyle the caller
    ''' passes, and 267 gives a pager style the pgr class.
    ''' </summary>
    Private Sub __BuildControl__control264(ByVal __ctrl As System.Web.UI.WebControls.TableItemStyle)

        __ctrl.Height = New System.Web.UI.WebControls.Unit(30, System.Web.UI.WebControls.UnitType.Pixel)

    End Sub

    Private Sub __BuildControl__control265(ByVal __ctrl As System.Web.UI.WebControls.TableItemStyle)

        __ctrl.Height = New System.Web.UI.WebControls.Unit(30, System.Web.UI.WebControls.UnitType.Pixel)

    End Sub

    Private Sub __BuildControl__control266(ByVal __ctrl As System.Web.UI.WebControls.TableItemStyle)

        __ctrl.Height = New System.Web.UI.WebControls.Unit(30, System.Web.UI.WebControls.UnitType.Pixel)

    End Sub

    Private Sub __BuildControl__control267(ByVal __ctrl As System.Web.UI.WebControls.DataGridPagerStyle)

        __ctrl.CssClass = "pgr"

    End Sub

    Private Sub __BuildControl__control270(ByVal __ctrl As System.Web.UI.WebControls.TableItemStyle)

        __ctrl.BackColor = System.Drawing.Color.Gainsboro

    End Sub

    Private Sub __BuildControl__control271(ByVal __ctrl As System.Web.UI.WebControls.TableItemStyle)

        __ctrl.Font.Size = New System.Web.UI.WebControls.FontUnit(New System.Web.UI.WebControls.Unit(12, System.Web.UI.WebControls.UnitType.Pixel))

    End Sub

    Private Sub __BuildControl__control272(ByVal __ctrl As System.Web.UI.WebControls.TableItemStyle)

        __ctrl.HorizontalAlign = System.Web.UI.WebControls.HorizontalAlign.Center

    End Sub

    Private Sub __BuildControl__control273(ByVal __ctrl As System.Web.UI.WebControls.TableItemStyle)

        __ctrl.HorizontalAlign = System.Web.UI.WebControls.HorizontalAlign.Center
        __ctrl.Wrap = True

    End Sub

    ''' <summary>
    ''' Builds a serial number column from the Slno field with the header Sl#. Both header and item
    ''' cells are centred, and item text may wrap.
    ''' </summary>
    Private Function __BuildControl__control269() As System.Web.UI.WebControls.BoundColumn

        Dim __ctrl As New System.Web.UI.WebControls.BoundColumn

        __ctrl.DataField = "Slno"
        __ctrl.HeaderText = "Sl#"
        Me.__BuildControl__control270(__ctrl.HeaderStyle)
        Me.__BuildControl__control271(__ctrl.HeaderStyle)
        Me.__BuildControl__control272(__ctrl.HeaderStyle)
        Me.__BuildControl__control273(__ctrl.ItemStyle)

        Return __ctrl

    End Function

    ''' <summary>
    ''' Header template holding only the literal text Submission No with surrounding whitespace.
    ''' </summary>
    Private Sub __BuildControl__control275(ByVal __ctrl As System.Web.UI.Control)

        Dim __parser As System.Web.UI.IParserAccessor = __ctrl

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                                        Submission No" & vbCrLf & "                                                    "))

    End Sub

    ''' <summary>
    ''' Builds btnCeedSubNo, one per row. Inside a DataGrid, the CommandName Edit matters: a click
    ''' raises the grid's ItemCommand and then its EditCommand, with the clicked row available as
    ''' the event's Item.
    ''' </summary>
    Private Function __BuildControl__control277() As System.Web.UI.WebControls.Button

        Dim __ctrl As New System.Web.UI.WebControls.Button

        __ctrl.TemplateControl = Me
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "btnCeedSubNo"
        __ctrl.CssClass = "NewButton btnstyle"
        __ctrl.CommandName = "Edit"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control277

        Return __ctrl

    End Function

    ''' <summary>
    ''' Sets both the caption and the CommandArgument to Subno, so a command handler can read the
    ''' submission number straight from the event without looking up the row. A Nothing or DBNull
    ''' Subno gives an empty caption and an empty argument.
    ''' </summary>
    Public Sub __DataBinding__control277(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim target As System.Web.UI.WebControls.Button = CType(sender, System.Web.UI.WebControls.Button)
        Dim container As System.Web.UI.WebControls.DataGridItem = CType(target.BindingContainer, System.Web.UI.WebControls.DataGridItem)
        target.Text = Convert.ToString(DataBinder.Eval(container, "DataItem.Subno"), System.Globalization.CultureInfo.CurrentCulture)
        target.CommandArgument = Convert.ToString(DataBinder.Eval(container, "DataItem.Subno"), System.Globalization.CultureInfo.CurrentCulture)

    End Sub

    ''' <summary>
    ''' Builds lblceedsubno with Visible False. It renders nothing, but it stays in the row's
    ''' control tree with its bound Text, so server code can still reach it per row through
    ''' FindControl.
    ''' </summary>
    Private Function __BuildControl__control278() As System.Web.UI.WebControls.Label

        Dim __ctrl As New System.Web.UI.WebControls.Label

        __ctrl.TemplateControl = Me
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "lblceedsubno"
        __ctrl.Visible = False
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control278

        Return __ctrl

    End Function

    Public Sub __DataBinding__control278(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim target As System.Web.UI.WebControls.Label = CType(sender, System.Web.UI.WebControls.Label)
        Dim container As System.Web.UI.WebControls.DataGridItem = CType(target.BindingContainer, System.Web.UI.WebControls.DataGridItem)
        target.Text = Convert.ToString(DataBinder.Eval(container, "DataItem.Subno"), System.Globalization.CultureInfo.CurrentCulture)

    End Sub

    ''' <summary>
    ''' Item template that adds the button and then the hidden label. In each cell's Controls the
    ''' button comes before the label, with literal whitespace around both.
    ''' </summary>
    Private Sub __BuildControl__control276(ByVal __ctrl As System.Web.UI.Control)

        Dim __parser As System.Web.UI.IParserAccessor = __ctrl

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                                        "))

        Dim __ctrl_btnCeedSubNo As System.Web.UI.WebControls.Button
        __ctrl_btnCeedSubNo = Me.__BuildControl__control277()
        __parser.AddParsedSubObject(__ctrl_btnCeedSubNo)

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                                        "))

        Dim __ctrl_lblceedsubno As System.Web.UI.WebControls.Label
        __ctrl_lblceedsubno = Me.__BuildControl__control278()
        __parser.AddParsedSubObject(__ctrl_lblceedsubno)

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                                    "))

    End Sub

End Class
End Namespace
