' Defines the columns and per-row templates of a billing data grid on the page class: bound
' columns for patient number and money figures, template columns for patient name, row selection
' and status, and hidden columns whose values stay on each row for server code to read. Each
' column-building function creates a column, sets its data field or header and item templates,
' then passes its HeaderStyle and ItemStyle to small style setters. The style setters touch mostly
' separate properties (back color, 12px font, alignment, wrap), so their call order rarely changes
' the result. Template methods run once per header and once per data row when the grid
' instantiates templates; data-binding handlers then fill values from the row's data item.
Imports System.Web.UI
Imports System.Web.UI.WebControls


Namespace ASP
Partial Class insurance_eclaim_aspx
    Inherits Insurance_EClaimHome

    ''' <summary>
    ''' Sets a 12-pixel font on the style it is given; it is applied to the patient-number header,
    ''' and the same pattern recurs for every visible column header below.
    ''' </summary>
    Private Sub __BuildControl__control110(ByVal __ctrl As System.Web.UI.WebControls.TableItemStyle)
        Dim __ctrl1 As System.Web.UI.WebControls.FontInfo
        __ctrl1 = __ctrl.Font
        __ctrl1.Size = New System.Web.UI.WebControls.FontUnit(New System.Web.UI.WebControls.Unit(12, System.Web.UI.WebControls.UnitType.Pixel))
    End Sub

    ''' <summary>
    ''' Lets patient-number cells wrap, so a long number grows the row height instead of widening
    ''' the column.
    ''' </summary>
    Private Sub __BuildControl__control111(ByVal __ctrl As System.Web.UI.WebControls.TableItemStyle)

        __ctrl.Wrap = True

    End Sub

    ''' <summary>
    ''' Builds the patient-number column: each cell shows the row's PatientNo field as text, under
    ''' the header "Patient ID.". The two header setters write different properties, so swapping
    ''' them would not change the header.
    ''' </summary>
    Private Function __BuildControl__control108() As System.Web.UI.WebControls.BoundColumn
        Dim __ctrl As System.Web.UI.WebControls.BoundColumn
        __ctrl = New System.Web.UI.WebControls.BoundColumn

        ' BoundColumn looks DataField up as one field name on each data item; if the bound source
        ' has no PatientNo field, data binding fails with an exception rather than showing an
        ' empty cell.
        __ctrl.DataField = "PatientNo"
        __ctrl.HeaderText = "Patient ID."
        __BuildControl__control109(__ctrl.HeaderStyle)
        __BuildControl__control110(__ctrl.HeaderStyle)
        __BuildControl__control111(__ctrl.ItemStyle)
        Return __ctrl

    End Function

    ''' <summary>
    ''' Header template of the patient-name column: the header cell contains only the literal text
    ''' "Patient Name" with surrounding whitespace, no server controls.
    ''' </summary>
    Private Sub __BuildControl__control113(ByVal __ctrl As System.Web.UI.Control)
        Dim __parser As System.Web.UI.IParserAccessor
        __parser = __ctrl
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                                    Patient Name" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                                "))
    End Sub

    ''' <summary>
    ''' Builds the markup that opens each patient-name cell. The control holds 3 fixed strings and 2
    ''' data-bound slots, rendered in the order fixed 0, bound 0, fixed 1, bound 1, fixed 2, so
    ''' bound slot 0 lands inside the data-module attribute of the hidden img and slot 1 inside
    ''' data-ptno of the patient picture. With Module "A" and PatientNo "P12", the output contains
    ''' data-module='A' and data-ptno='P12'.
    ''' </summary>
    Private Function __BuildControl__control115() As System.Web.UI.DataBoundLiteralControl
        Dim __ctrl As New System.Web.UI.DataBoundLiteralControl(3, 2)
        ' Pointing TemplateControl at the page makes the page's Eval and other template services
        ' reach this control while it binds.
        __ctrl.TemplateControl = Me
        __ctrl.SetStaticString(0, "" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                                    " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                                    <img class=" & _
            """Pmod"" alt=""""" & " style=""width: 20px; display: none"" id=""img1"" data-module=" & _
            "'")
        __ctrl.SetStaticString(1, "' />" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                                    <img class=""PLink DisableSelection"" alt=""""" & _
            " style=""width: 20px;"" id=""imgPatient"" src=""../Img/nophoto.png""" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                                        data-ptno" & _
            "='")
        __ctrl.SetStaticString(2, "' />" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                                    ")
        ' Values come in only when DataBinding fires for the row; until then the bound slots are
        ' empty and the attributes render as ''.
        AddHandler __ctrl.DataBinding, AddressOf __DataBind__control115
        Return __ctrl
    End Function

    ''' <summary>
    ''' Fills both data-bound slots of the patient-name markup from the current row. Eval reads from
    ''' the page's current data item, which the grid sets while it binds this row, so it yields the
    ''' same row as Container.DataItem.
    ''' </summary>
    Public Sub __DataBind__control115(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim __ctrl As System.Web.UI.DataBoundLiteralControl
        Dim Container As System.Web.UI.WebControls.DataGridItem
        __ctrl = CType(sender, System.Web.UI.DataBoundLiteralControl)
        Container = CType(__ctrl.BindingContainer, System.Web.UI.WebControls.DataGridItem)
        ' Convert.ToString turns a DBNull or Nothing field into an empty string, so a missing
        ' Module gives data-module='' instead of an error; the slot index must match the order set
        ' by the fixed strings.
        __ctrl.SetDataBoundString(0, System.Convert.ToString(Eval("Module"), System.Globalization.CultureInfo.CurrentCulture))
        __ctrl.SetDataBoundString(1, System.Convert.ToString(Eval("PatientNo"), System.Globalization.CultureInfo.CurrentCulture))
    End Sub

    ''' <summary>
    ''' Builds the label that shows the patient's name in each row. Its ID repeats on every row, but
    ''' because each DataGridItem is a naming container, the rendered ClientID gets a per-row prefix
    ''' and server code can find it with Item.FindControl("lblPatientname").
    ''' </summary>
    Private Function __BuildControl__control116() As System.Web.UI.WebControls.Label
        Dim __ctrl As New System.Web.UI.WebControls.Label
        __ctrl.TemplateControl = Me
        __ctrl.ApplyStyleSheetSkin(Me.Page)
        __ctrl.ID = "lblPatientname"
        __ctrl.CssClass = "LabelEllipsisStyle"
        ' The 150px width works with the LabelEllipsisStyle class so long names stay on one line
        ' in a fixed-width cell.
        __ctrl.Width = New System.Web.UI.WebControls.Unit(150, System.Web.UI.WebControls.UnitType.Pixel)
        AddHandler __ctrl.DataBinding, AddressOf __DataBinding__control116
        Return __ctrl
    End Function

    ''' <summary>
    ''' Reads Patientname through DataItem on the grid row by reflection; the path is resolved on
    ''' each call, so a renamed field fails only at bind time.
    ''' </summary>
    Public Sub __DataBinding__control116(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim __ctrl As System.Web.UI.WebControls.Label
        Dim Container As System.Web.UI.WebControls.DataGridItem
        __ctrl = CType(sender, System.Web.UI.WebControls.Label)
        Container = CType(__ctrl.BindingContainer, System.Web.UI.WebControls.DataGridItem)
        __ctrl.Text = System.Convert.ToString(DataBinder.Eval(Container, "DataItem.Patientname"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Builds the per-row image that starts hidden through an inline display:none style; it has no
    ''' binding handler, so anything that reveals it must change its style after the row is built.
    ''' </summary>
    Private Function __BuildControl__control117() As System.Web.UI.WebControls.Image
        Dim __ctrl As New System.Web.UI.WebControls.Image
        __ctrl.TemplateControl = Me
        __ctrl.ApplyStyleSheetSkin(Me.Page)
        __ctrl.ID = "imgPattype"
        ' The style goes in through IAttributeAccessor as a raw attribute, not through the Style
        ' collection, so it renders exactly as written.
        CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("Style", "display: none")
        __ctrl.Width = New System.Web.UI.WebControls.Unit(20, System.Web.UI.WebControls.UnitType.Pixel)
        __ctrl.ImageUrl = "../Img/vip.png"
        Return __ctrl
    End Function

    ''' <summary>
    ''' Item template of the patient-name column, run once per data row with that row's cell as
    ''' container. Children are added in render order: the data-bound picture markup, the name
    ''' label, whitespace, the hidden image, then trailing whitespace. Moving an AddParsedSubObject
    ''' call moves that element in the cell.
    ''' </summary>
    Private Sub __BuildControl__control114(ByVal __ctrl As System.Web.UI.Control)
        Dim __ctrl1 As System.Web.UI.DataBoundLiteralControl
        __ctrl1 = __BuildControl__control115()

        Dim __parser As System.Web.UI.IParserAccessor
        __parser = __ctrl

        __parser.AddParsedSubObject(__ctrl1)

        Dim __ctrl2 As System.Web.UI.WebControls.Label
        __ctrl2 = __BuildControl__control116()

        __parser.AddParsedSubObject(__ctrl2)
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                                    "))
        Dim __ctrl3 As System.Web.UI.WebControls.Image
        __ctrl3 = __BuildControl__control117()

        __parser.AddParsedSubObject(__ctrl3)
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                                    " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                                " _
            ))
    End Sub

    ''' <summary>
    ''' Gray header background; this color recurs on the headers of the other visible columns below.
    ''' </summary>
    Private Sub __BuildControl__control118(ByVal __ctrl As System.Web.UI.WebControls.TableItemStyle)

        __ctrl.BackColor = System.Drawing.Color.Gainsboro

    End Sub

    Private Sub __BuildControl__control119(ByVal __ctrl As System.Web.UI.WebControls.TableItemStyle)
        Dim __ctrl1 As System.Web.UI.WebControls.FontInfo
        __ctrl1 = __ctrl.Font
        __ctrl1.Size = New System.Web.UI.WebControls.FontUnit(New System.Web.UI.WebControls.Unit(12, System.Web.UI.WebControls.UnitType.Pixel))
    End Sub

    ''' <summary>
    ''' Left-aligns the patient-name cells and tags them with the PInfoTd class.
    ''' </summary>
    Private Sub __BuildControl__control120(ByVal __ctrl As System.Web.UI.WebControls.TableItemStyle)

        __ctrl.HorizontalAlign = System.Web.UI.WebControls.HorizontalAlign.Left
        __ctrl.CssClass = "PInfoTd"

    End Sub

    ''' <summary>
    ''' Builds the patient-name template column. CompiledTemplateBuilder wraps each method so the
    ''' grid can call it per header or row with a fresh container; the column itself holds no
    ''' per-row controls.
    ''' </summary>
    Private Function __BuildControl__control112() As System.Web.UI.WebControls.TemplateColumn
        Dim __ctrl As System.Web.UI.WebControls.TemplateColumn

        __ctrl = New System.Web.UI.WebControls.TemplateColumn
        __ctrl.HeaderTemplate = New System.Web.UI.CompiledTemplateBuilder(New System.Web.UI.BuildTemplateMethod(AddressOf Me.__BuildControl__control113))
        __ctrl.ItemTemplate = New System.Web.UI.CompiledTemplateBuilder(New System.Web.UI.BuildTemplateMethod(AddressOf Me.__BuildControl__control114))
        __BuildControl__control118(__ctrl.HeaderStyle)
        __BuildControl__control119(__ctrl.HeaderStyle)
        __BuildControl__control120(__ctrl.ItemStyle)
        Return __ctrl

    End Function

    Private Sub __BuildControl__control122(ByVal __ctrl As System.Web.UI.WebControls.TableItemStyle)

        __ctrl.BackColor = System.Drawing.Color.Gainsboro

    End Sub

    Private Sub __BuildControl__control123(ByVal __ctrl As System.Web.UI.WebControls.TableItemStyle)
        Dim __ctrl1 As System.Web.UI.WebControls.FontInfo
        __ctrl1 = __ctrl.Font
        __ctrl1.Size = New System.Web.UI.WebControls.FontUnit(New System.Web.UI.WebControls.Unit(12, System.Web.UI.WebControls.UnitType.Pixel))
    End Sub

    ''' <summary>
    ''' Right-aligns the header so it lines up over the right-aligned figures below it.
    ''' </summary>
    Private Sub __BuildControl__control124(ByVal __ctrl As System.Web.UI.WebControls.TableItemStyle)

        __ctrl.HorizontalAlign = System.Web.UI.WebControls.HorizontalAlign.Right
    End Sub

    ''' <summary>
    ''' Right-aligns amount cells so digits line up, and allows wrapping when the value is wider
    ''' than the column.
    ''' </summary>
    Private Sub __BuildControl__control125(ByVal __ctrl As System.Web.UI.WebControls.TableItemStyle)

        __ctrl.HorizontalAlign = System.Web.UI.WebControls.HorizontalAlign.Right
        __ctrl.Wrap = True

    End Sub

    ''' <summary>
    ''' Builds a column that reads the Gross field but shows it under the header "Net". With no
    ''' DataFormatString set, each value renders through its default string conversion, so a decimal
    ''' 150.5 appears as "150.5", not "150.50".
    ''' </summary>
    Private Function __BuildControl__control121() As System.Web.UI.WebControls.BoundColumn
        Dim __ctrl As System.Web.UI.WebControls.BoundColumn
        __ctrl = New System.Web.UI.WebControls.BoundColumn

        __ctrl.DataField = "Gross"
        __ctrl.HeaderText = "Net"
        __BuildControl__control122(__ctrl.HeaderStyle)
        __BuildControl__control123(__ctrl.HeaderStyle)
        __BuildControl__control124(__ctrl.HeaderStyle)
        __BuildControl__control125(__ctrl.ItemStyle)
        Return __ctrl

    End Function

    Private Sub __BuildControl__control127(ByVal __ctrl As System.Web.UI.WebControls.TableItemStyle)

        __ctrl.BackColor = System.Drawing.Color.Gainsboro

    End Sub

    Private Sub __BuildControl__control128(ByVal __ctrl As System.Web.UI.WebControls.TableItemStyle)
        Dim __ctrl1 As System.Web.UI.WebControls.FontInfo
        __ctrl1 = __ctrl.Font
        __ctrl1.Size = New System.Web.UI.WebControls.FontUnit(New System.Web.UI.WebControls.Unit(12, System.Web.UI.WebControls.UnitType.Pixel))
    End Sub

    Private Sub __BuildControl__control129(ByVal __ctrl As System.Web.UI.WebControls.TableItemStyle)

        __ctrl.HorizontalAlign = System.Web.UI.WebControls.HorizontalAlign.Right
    End Sub

    Private Sub __BuildControl__control130(ByVal __ctrl As System.Web.UI.WebControls.TableItemStyle)

        __ctrl.HorizontalAlign = System.Web.UI.WebControls.HorizontalAlign.Right
        __ctrl.Wrap = True

    End Sub

    ''' <summary>
    ''' Builds the Patient Pay column from the Patientpay field, with gray 12px right-aligned header
    ''' and right-aligned wrapping cells, the same styling as the Net column.
    ''' </summary>
    Private Function __BuildControl__control126() As System.Web.UI.WebControls.BoundColumn
        Dim __ctrl As System.Web.UI.WebControls.BoundColumn
        __ctrl = New System.Web.UI.WebControls.BoundColumn

        __ctrl.DataField = "Patientpay"
        __ctrl.HeaderText = "Patient Pay"
        __BuildControl__control127(__ctrl.HeaderStyle)
        __BuildControl__control128(__ctrl.HeaderStyle)
        __BuildControl__control129(__ctrl.HeaderStyle)
        __BuildControl__control130(__ctrl.ItemStyle)
        Return __ctrl

    End Function

    Private Sub __BuildControl__control132(ByVal __ctrl As System.Web.UI.WebControls.TableItemStyle)

        __ctrl.BackColor = System.Drawing.Color.Gainsboro

    End Sub

    Private Sub __BuildControl__control133(ByVal __ctrl As System.Web.UI.WebControls.TableItemStyle)
        Dim __ctrl1 As System.Web.UI.WebControls.FontInfo
        __ctrl1 = __ctrl.Font
        __ctrl1.Size = New System.Web.UI.WebControls.FontUnit(New System.Web.UI.WebControls.Unit(12, System.Web.UI.WebControls.UnitType.Pixel))
    End Sub

    Private Sub __BuildControl__control134(ByVal __ctrl As System.Web.UI.WebControls.TableItemStyle)

        __ctrl.HorizontalAlign = System.Web.UI.WebControls.HorizontalAlign.Right
    End Sub

    Private Sub __BuildControl__control135(ByVal __ctrl As System.Web.UI.WebControls.TableItemStyle)

        __ctrl.HorizontalAlign = System.Web.UI.WebControls.HorizontalAlign.Right
        __ctrl.Wrap = True

    End Sub

    ''' <summary>
    ''' Builds the Credit column from the Credit field, styled like the other amount columns.
    ''' </summary>
    Private Function __BuildControl__control131() As System.Web.UI.WebControls.BoundColumn
        Dim __ctrl As System.Web.UI.WebControls.BoundColumn
        __ctrl = New System.Web.UI.WebControls.BoundColumn

        __ctrl.DataField = "Credit"
        __ctrl.HeaderText = "Credit"
        __BuildControl__control132(__ctrl.HeaderStyle)
        __BuildControl__control133(__ctrl.HeaderStyle)
        __BuildControl__control134(__ctrl.HeaderStyle)
        __BuildControl__control135(__ctrl.ItemStyle)
        Return __ctrl

    End Function

    ''' <summary>
    ''' Right-aligns the header of the activity patient-pay column; this setter is applied before
    ''' the color and font ones, and since they touch different properties the order does not
    ''' matter.
    ''' </summary>
    Private Sub __BuildControl__control137(ByVal __ctrl As System.Web.UI.WebControls.TableItemStyle)

        __ctrl.HorizontalAlign = System.Web.UI.WebControls.HorizontalAlign.Right
    End Sub

    Private Sub __BuildControl__control138(ByVal __ctrl As System.Web.UI.WebControls.TableItemStyle)

        __ctrl.BackColor = System.Drawing.Color.Gainsboro

    End Sub

    Private Sub __BuildControl__control139(ByVal __ctrl As System.Web.UI.WebControls.TableItemStyle)
        Dim __ctrl1 As System.Web.UI.WebControls.FontInfo
        __ctrl1 = __ctrl.Font
        __ctrl1.Size = New System.Web.UI.WebControls.FontUnit(New System.Web.UI.WebControls.Unit(12, System.Web.UI.WebControls.UnitType.Pixel))
    End Sub

    Private Sub __BuildControl__control140(ByVal __ctrl As System.Web.UI.WebControls.TableItemStyle)

        __ctrl.HorizontalAlign = System.Web.UI.WebControls.HorizontalAlign.Right
        __ctrl.Wrap = True

    End Sub

    ''' <summary>
    ''' Builds the "Activity Patient Pay" column from DetailPtpay, hidden by default. A DataGrid
    ''' does not render hidden columns, but their cells are still filled during binding, so server
    ''' code can read the value from the row's cells or show the column by setting Visible to True.
    ''' </summary>
    Private Function __BuildControl__control136() As System.Web.UI.WebControls.BoundColumn
        Dim __ctrl As System.Web.UI.WebControls.BoundColumn
        __ctrl = New System.Web.UI.WebControls.BoundColumn

        __ctrl.DataField = "DetailPtpay"
        __ctrl.HeaderText = "Activity Patient Pay"
        __ctrl.Visible = False
        __BuildControl__control137(__ctrl.HeaderStyle)
        __BuildControl__control138(__ctrl.HeaderStyle)
        __BuildControl__control139(__ctrl.HeaderStyle)
        __BuildControl__control140(__ctrl.ItemStyle)
        Return __ctrl

    End Function

    Private Sub __BuildControl__control142(ByVal __ctrl As System.Web.UI.WebControls.TableItemStyle)

        __ctrl.HorizontalAlign = System.Web.UI.WebControls.HorizontalAlign.Right
    End Sub

    Private Sub __BuildControl__control143(ByVal __ctrl As System.Web.UI.WebControls.TableItemStyle)

        __ctrl.BackColor = System.Drawing.Color.Gainsboro

    End Sub

    Private Sub __BuildControl__control144(ByVal __ctrl As System.Web.UI.WebControls.TableItemStyle)
        Dim __ctrl1 As System.Web.UI.WebControls.FontInfo
        __ctrl1 = __ctrl.Font
        __ctrl1.Size = New System.Web.UI.WebControls.FontUnit(New System.Web.UI.WebControls.Unit(12, System.Web.UI.WebControls.UnitType.Pixel))
    End Sub

    Private Sub __BuildControl__control145(ByVal __ctrl As System.Web.UI.WebControls.TableItemStyle)

        __ctrl.HorizontalAlign = System.Web.UI.WebControls.HorizontalAlign.Right
        __ctrl.Wrap = True

    End Sub

    ''' <summary>
    ''' Builds the hidden "Activity Credit" column from DetailCredit; it follows the same
    ''' hidden-but-filled pattern and styling as the activity patient-pay column.
    ''' </summary>
    Private Function __BuildControl__control141() As System.Web.UI.WebControls.BoundColumn
        Dim __ctrl As System.Web.UI.WebControls.BoundColumn
        __ctrl = New System.Web.UI.WebControls.BoundColumn

        __ctrl.DataField = "DetailCredit"
        __ctrl.HeaderText = "Activity Credit"
        __ctrl.Visible = False
        __BuildControl__control142(__ctrl.HeaderStyle)
        __BuildControl__control143(__ctrl.HeaderStyle)
        __BuildControl__control144(__ctrl.HeaderStyle)
        __BuildControl__control145(__ctrl.ItemStyle)
        Return __ctrl

    End Function

    ''' <summary>
    ''' Header template of the selection column: a plain HTML checkbox labelled "Select". It is not
    ''' a server control and has no name attribute, so browsers do not submit it and only client
    ''' script can read its state.
    ''' </summary>
    Private Sub __BuildControl__control147(ByVal __ctrl As System.Web.UI.Control)
        Dim __parser As System.Web.UI.IParserAccessor
        __parser = __ctrl
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                                    <input type=""checkbox"" id=""chkAllgrid"" class=""chkAllgrid"" title=""Select"" />" & _
            "Select" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                                "))
    End Sub

    ''' <summary>
    ''' Builds the per-row selection checkbox. The ChkSub class is what client script can use to
    ''' find row checkboxes; on postback each one restores its own state under its per-row unique
    ''' ID.
    ''' </summary>
    Private Function __BuildControl__control149() As System.Web.UI.WebControls.CheckBox
        Dim __ctrl As New System.Web.UI.WebControls.CheckBox
        __ctrl.TemplateControl = Me
        __ctrl.ApplyStyleSheetSkin(Me.Page)
        __ctrl.ID = "chkSelect"
        __ctrl.CssClass = "ChkSub"
        AddHandler __ctrl.DataBinding, AddressOf __DataBinding__control149
        Return __ctrl
    End Function

    ''' <summary>
    ''' Sets the row checkbox from the row's Status field through the page's chkSelect method. A
    ''' DBNull status becomes "N" before the call, so chkSelect always gets a string for null
    ''' database values.
    ''' </summary>
    Public Sub __DataBinding__control149(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim __ctrl As System.Web.UI.WebControls.CheckBox
        Dim Container As System.Web.UI.WebControls.DataGridItem
        __ctrl = CType(sender, System.Web.UI.WebControls.CheckBox)
        Container = CType(__ctrl.BindingContainer, System.Web.UI.WebControls.DataGridItem)
        ' IIf evaluates both branches, so Status is read twice whatever its value; CStr then
        ' converts the chosen object, e.g. a Status of "Y" passes "Y" and a DBNull passes "N".
        __ctrl.Checked = chkSelect(CStr(IIf(IsDBNull(DataBinder.Eval(Container, "DataItem.Status")) = True, "N", DataBinder.Eval(Container, "DataItem.Status"))))
    End Sub

    ''' <summary>
    ''' Item template of the selection column: whitespace, the checkbox, whitespace, added in that
    ''' order for each data row.
    ''' </summary>
    Private Sub __BuildControl__control148(ByVal __ctrl As System.Web.UI.Control)
        Dim __parser As System.Web.UI.IParserAccessor

        __parser = __ctrl

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                                    "))
        Dim __ctrl2 As System.Web.UI.WebControls.CheckBox
        __ctrl2 = __BuildControl__control149()

        __parser.AddParsedSubObject(__ctrl2)
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                                " _
            ))
    End Sub

    Private Sub __BuildControl__control150(ByVal __ctrl As System.Web.UI.WebControls.TableItemStyle)

        __ctrl.BackColor = System.Drawing.Color.Gainsboro

    End Sub

    Private Sub __BuildControl__control151(ByVal __ctrl As System.Web.UI.WebControls.TableItemStyle)
        Dim __ctrl1 As System.Web.UI.WebControls.FontInfo
        __ctrl1 = __ctrl.Font
        __ctrl1.Size = New System.Web.UI.WebControls.FontUnit(New System.Web.UI.WebControls.Unit(12, System.Web.UI.WebControls.UnitType.Pixel))
    End Sub

    Private Sub __BuildControl__control152(ByVal __ctrl As System.Web.UI.WebControls.TableItemStyle)

        __ctrl.HorizontalAlign = System.Web.UI.WebControls.HorizontalAlign.Right
    End Sub

    Private Sub __BuildControl__control153(ByVal __ctrl As System.Web.UI.WebControls.TableItemStyle)

        __ctrl.HorizontalAlign = System.Web.UI.WebControls.HorizontalAlign.Center

    End Sub

    ''' <summary>
    ''' Builds the selection template column. Headers are gray, 12px and right-aligned, while the
    ''' checkbox cells are centered.
    ''' </summary>
    Private Function __BuildControl__control146() As System.Web.UI.WebControls.TemplateColumn
        Dim __ctrl As System.Web.UI.WebControls.TemplateColumn

        __ctrl = New System.Web.UI.WebControls.TemplateColumn
        __ctrl.HeaderTemplate = New System.Web.UI.CompiledTemplateBuilder(New System.Web.UI.BuildTemplateMethod(AddressOf Me.__BuildControl__control147))
        __ctrl.ItemTemplate = New System.Web.UI.CompiledTemplateBuilder(New System.Web.UI.BuildTemplateMethod(AddressOf Me.__BuildControl__control148))
        __BuildControl__control150(__ctrl.HeaderStyle)
        __BuildControl__control151(__ctrl.HeaderStyle)
        __BuildControl__control152(__ctrl.HeaderStyle)
        __BuildControl__control153(__ctrl.ItemStyle)
        Return __ctrl

    End Function

    ''' <summary>
    ''' Hidden column carrying Moduleslno on each row; it has no header or style, so it exists only
    ''' so server code can read the value back from the row's cells.
    ''' </summary>
    Private Function __BuildControl__control154() As System.Web.UI.WebControls.BoundColumn
        Dim __ctrl As System.Web.UI.WebControls.BoundColumn
        __ctrl = New System.Web.UI.WebControls.BoundColumn

        __ctrl.DataField = "Moduleslno"
        __ctrl.Visible = False
        Return __ctrl

    End Function

    ''' <summary>
    ''' Hidden column carrying the row's Error field for server-side use.
    ''' </summary>
    Private Function __BuildControl__control155() As System.Web.UI.WebControls.BoundColumn
        Dim __ctrl As System.Web.UI.WebControls.BoundColumn
        __ctrl = New System.Web.UI.WebControls.BoundColumn

        __ctrl.DataField = "Error"
        __ctrl.Visible = False
        Return __ctrl

    End Function

    ''' <summary>
    ''' Hidden column carrying UniqueId for each row.
    ''' </summary>
    Private Function __BuildControl__control156() As System.Web.UI.WebControls.BoundColumn
        Dim __ctrl As System.Web.UI.WebControls.BoundColumn
        __ctrl = New System.Web.UI.WebControls.BoundColumn

        __ctrl.DataField = "UniqueId"
        __ctrl.Visible = False
        Return __ctrl

    End Function

    ''' <summary>
    ''' Hidden column carrying Ins_Slno for each row.
    ''' </summary>
    Private Function __BuildControl__control157() As System.Web.UI.WebControls.BoundColumn
        Dim __ctrl As System.Web.UI.WebControls.BoundColumn
        __ctrl = New System.Web.UI.WebControls.BoundColumn

        __ctrl.DataField = "Ins_Slno"
        __ctrl.Visible = False
        Return __ctrl

    End Function

    ''' <summary>
    ''' Hidden column carrying Refund for each row.
    ''' </summary>
    Private Function __BuildControl__control158() As System.Web.UI.WebControls.BoundColumn
        Dim __ctrl As System.Web.UI.WebControls.BoundColumn
        __ctrl = New System.Web.UI.WebControls.BoundColumn

        __ctrl.DataField = "Refund"
        __ctrl.Visible = False
        Return __ctrl

    End Function

    ''' <summary>
    ''' Hidden column carrying the row's Type field.
    ''' </summary>
    Private Function __BuildControl__control159() As System.Web.UI.WebControls.BoundColumn
        Dim __ctrl As System.Web.UI.WebControls.BoundColumn
        __ctrl = New System.Web.UI.WebControls.BoundColumn

        __ctrl.DataField = "Type"
        __ctrl.Visible = False
        Return __ctrl

    End Function

    ''' <summary>
    ''' Hidden column for the field named "Ip/Vsc_Slno"; BoundColumn looks up DataField as a single
    ''' name, not a binding path, so the slash is read as part of the field name.
    ''' </summary>
    Private Function __BuildControl__control160() As System.Web.UI.WebControls.BoundColumn
        Dim __ctrl As System.Web.UI.WebControls.BoundColumn
        __ctrl = New System.Web.UI.WebControls.BoundColumn

        __ctrl.DataField = "Ip/Vsc_Slno"
        __ctrl.Visible = False
        Return __ctrl

    End Function

    ''' <summary>
    ''' Hidden column carrying Excludeicd for each row.
    ''' </summary>
    Private Function __BuildControl__control161() As System.Web.UI.WebControls.BoundColumn
        Dim __ctrl As System.Web.UI.WebControls.BoundColumn
        __ctrl = New System.Web.UI.WebControls.BoundColumn

        __ctrl.DataField = "Excludeicd"
        __ctrl.Visible = False
        Return __ctrl

    End Function

    ''' <summary>
    ''' Header template of the status column: only the literal text "Status".
    ''' </summary>
    Private Sub __BuildControl__control163(ByVal __ctrl As System.Web.UI.Control)
        Dim __parser As System.Web.UI.IParserAccessor
        __parser = __ctrl
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                                    Status" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                                "))
    End Sub

    ''' <summary>
    ''' Builds a 10px text box per row. No binding handler is attached, so it starts empty on each
    ''' row; any text typed in it posts back under the row-prefixed unique name.
    ''' </summary>
    Private Function __BuildControl__control165() As System.Web.UI.WebControls.TextBox
        Dim __ctrl As New System.Web.UI.WebControls.TextBox
        __ctrl.TemplateControl = Me
        __ctrl.ApplyStyleSheetSkin(Me.Page)
        __ctrl.ID = "txtstatus"
        __ctrl.Width = New System.Web.UI.WebControls.Unit(10, System.Web.UI.WebControls.UnitType.Pixel)
        Return __ctrl
    End Function

    ''' <summary>
    ''' Item template of the status column: whitespace, the text box, whitespace, in render order.
    ''' </summary>
    Private Sub __BuildControl__control164(ByVal __ctrl As System.Web.UI.Control)
        Dim __parser As System.Web.UI.IParserAccessor
        __parser = __ctrl

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                                    "))
        Dim __ctrl2 As System.Web.UI.WebControls.TextBox
        __ctrl2 = __BuildControl__control165()

        __parser.AddParsedSubObject(__ctrl2)
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                                " _
            ))
    End Sub

    ''' <summary>
    ''' Centers the status header; it runs before the gray and font setters, which set other
    ''' properties.
    ''' </summary>
    Private Sub __BuildControl__control166(ByVal __ctrl As System.Web.UI.WebControls.TableItemStyle)

        __ctrl.HorizontalAlign = System.Web.UI.WebControls.HorizontalAlign.Center
    End Sub

    Private Sub __BuildControl__control167(ByVal __ctrl As System.Web.UI.WebControls.TableItemStyle)

        __ctrl.BackColor = System.Drawing.Color.Gainsboro

    End Sub

    Private Sub __BuildControl__control168(ByVal __ctrl As System.Web.UI.WebControls.TableItemStyle)
        Dim __ctrl1 As System.Web.UI.WebControls.FontInfo
        __ctrl1 = __ctrl.Font
        __ctrl1.Size = New System.Web.UI.WebControls.FontUnit(New System.Web.UI.WebControls.Unit(12, System.Web.UI.WebControls.UnitType.Pixel))
    End Sub

    Private Sub __BuildControl__control169(ByVal __ctrl As System.Web.UI.WebControls.TableItemStyle)

        __ctrl.HorizontalAlign = System.Web.UI.WebControls.HorizontalAlign.Center
    End Sub

    ''' <summary>
    ''' Builds the status template column, with the header and the text-box cells both centered.
    ''' </summary>
    Private Function __BuildControl__control162() As System.Web.UI.WebControls.TemplateColumn
        Dim __ctrl As System.Web.UI.WebControls.TemplateColumn

        __ctrl = New System.Web.UI.WebControls.TemplateColumn
        __ctrl.HeaderTemplate = New System.Web.UI.CompiledTemplateBuilder(New System.Web.UI.BuildTemplateMethod(AddressOf Me.__BuildControl__control163))
        __ctrl.ItemTemplate = New System.Web.UI.CompiledTemplateBuilder(New System.Web.UI.BuildTemplateMethod(AddressOf Me.__BuildControl__control164))
        __BuildControl__control166(__ctrl.HeaderStyle)
        __BuildControl__control167(__ctrl.HeaderStyle)
        __BuildControl__control168(__ctrl.HeaderStyle)
        __BuildControl__control169(__ctrl.ItemStyle)
        Return __ctrl

    End Function

    ''' <summary>
    ''' Header template holding only whitespace, so any header cell built from it is blank.
    ''' </summary>
    Private Sub __BuildControl__control171(ByVal __ctrl As System.Web.UI.Control)
        Dim __parser As System.Web.UI.IParserAccessor
        __parser = __ctrl
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                                "))
    End Sub

    ''' <summary>
    ''' Item template that puts a view icon in each row. Its img_PatientRecord id is literal markup,
    ''' so it is the same on every row and is not reachable as a server control.
    ''' </summary>
    Private Sub __BuildControl__control172(ByVal __ctrl As System.Web.UI.Control)
        Dim __parser As System.Web.UI.IParserAccessor
        __parser = __ctrl
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                                    <img src=""../img/view.png"" id=" & _
            """img_PatientRecord"" title=""View Patient Record"" class=""DisableSelection"" />" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                                " _
            ))
    End Sub

    ''' <summary>
    ''' Centers the header it is given.
    ''' </summary>
    Private Sub __BuildControl__control173(ByVal __ctrl As System.Web.UI.WebControls.TableItemStyle)

        __ctrl.HorizontalAlign = System.Web.UI.WebControls.HorizontalAlign.Center
    End Sub

    ''' <summary>
    ''' Gray header background, same as the other visible headers.
    ''' </summary>
    Private Sub __BuildControl__control174(ByVal __ctrl As System.Web.UI.WebControls.TableItemStyle)

        __ctrl.BackColor = System.Drawing.Color.Gainsboro

    End Sub

    ''' <summary>
    ''' 12-pixel header font, same as the other visible headers.
    ''' </summary>
    Private Sub __BuildControl__control175(ByVal __ctrl As System.Web.UI.WebControls.TableItemStyle)
        Dim __ctrl1 As System.Web.UI.WebControls.FontInfo
        __ctrl1 = __ctrl.Font
        __ctrl1.Size = New System.Web.UI.WebControls.FontUnit(New System.Web.UI.WebControls.Unit(12, System.Web.UI.WebControls.UnitType.Pixel))
    End Sub

    ''' <summary>
    ''' Centers the item cells it is given, so the view icon sits in the middle of its column.
    ''' </summary>
    Private Sub __BuildControl__control176(ByVal __ctrl As System.Web.UI.WebControls.TableItemStyle)

        __ctrl.HorizontalAlign = System.Web.UI.WebControls.HorizontalAlign.Center
    End Sub

End Class
End Namespace
