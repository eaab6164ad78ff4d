Option Strict On
Option Explicit On

Imports System.Globalization
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
Partial Public Class insurance_eclaim_aspx
    Inherits Global.Insurance_EClaimHome

    ''' <summary>
    ''' Defines three DataGrid template columns for the page's grid: one built from templates and
    ''' styles defined outside this listing, a Remarks column, and an Attachment column. Each column
    ''' function creates a TemplateColumn, hands its header and item templates to builder delegates,
    ''' and applies header and item styles. The grid calls those delegates once per header or row,
    ''' and each call adds child controls to the cell in a fixed order. Controls that show row data
    ''' register DataBinding handlers. Those handlers read fields of the row's data item only when
    ''' DataBind reaches the row, so the values exist only after the grid is bound.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control170() As TemplateColumn
        Dim result As TemplateColumn
        Dim column As TemplateColumn = New TemplateColumn()
        ' Each CompiledTemplateBuilder only wraps a method; nothing is built until the grid
        ' instantiates the template for a cell, which then becomes the container argument of that
        ' method.
        column.HeaderTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control171))
        column.ItemTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control172))
        ' All three calls write to the same HeaderStyle object, so a property set by more than one
        ' of them keeps the value from the last call; only the following call affects data cells.
        __BuildControl__control173(column.HeaderStyle)
        __BuildControl__control174(column.HeaderStyle)
        __BuildControl__control175(column.HeaderStyle)
        __BuildControl__control176(column.ItemStyle)
        result = column
        Return result
    End Function

    ''' <summary>
    ''' Builds the Remarks header cell: a single literal whose text, including the surrounding line
    ''' breaks and indentation, renders as the header content.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control178(ByVal __ctrl As Control)
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                    Remarks" & vbCrLf & "                                                                "))
    End Sub

    ''' <summary>
    ''' Returns an empty literal whose text is filled in later by __DataBind__control181 when the
    ''' row is data bound.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control181() As DataBoundLiteralControl
        Dim result As DataBoundLiteralControl
        ' The constructor reserves one static and one data-bound string slot; index 0 is the only
        ' bound slot, which is the one the binding handler writes.
        Dim literal As DataBoundLiteralControl = New DataBoundLiteralControl(1, 1)
        ' Attaching the handler here means the text is set only when DataBind reaches this
        ' literal; a postback without rebinding renders whatever text view state restored.
        AddHandler literal.DataBinding, AddressOf Me.__DataBind__control181
        result = literal
        Return result
    End Function

    ''' <summary>
    ''' Supplies the remark text for the Remarks textarea of the row being bound.
    ''' </summary>
    Public Sub __DataBind__control181(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As DataGridItem
        Dim literal As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
        container = CType(literal.BindingContainer, DataGridItem)
        ' Me.Eval reads the current data item from the page's binding context, so it only works
        ' while a DataBind call is in progress. Convert.ToString turns Nothing or DBNull into an
        ' empty string. HtmlEncode keeps markup in stored remarks from being parsed, so a stored
        ' "a<b" is written as "a&lt;b" and shows as "a<b" inside the textarea.
        literal.SetDataBoundString(0, HttpUtility.HtmlEncode(Convert.ToString(Me.Eval("HRemarks"), CultureInfo.CurrentCulture)))
    End Sub

    ''' <summary>
    ''' Builds the per-row remarks textarea with the class txtrem and 90% width.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control180() As HtmlTextArea
        Dim result As HtmlTextArea
        Dim textArea As HtmlTextArea = New HtmlTextArea()
        textArea.TemplateControl = Me
        ' The same ID is used in every row; the DataGridItem is a naming container, so the
        ' rendered client IDs still differ from row to row.
        textArea.ID = "txtremarks"
        CType(textArea, IAttributeAccessor).SetAttribute("class", "txtrem")
        CType(textArea, IAttributeAccessor).SetAttribute("style", "width: 90%")
        ' The bound literal becomes the textarea's inner content, so the encoded remark is the
        ' initial text the user sees and edits.
        Dim literal As DataBoundLiteralControl = __BuildControl__control181()
        Dim parser As IParserAccessor = textArea
        parser.AddParsedSubObject(literal)
        result = textArea
        Return result
    End Function

    ''' <summary>
    ''' Builds the Remarks item cell: the textarea, framed by whitespace literals that keep the
    ''' markup layout.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control179(ByVal __ctrl As Control)
        Dim remarksArea As HtmlTextArea
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                    "))
        ' The textarea is added between the two literals; changing the order of AddParsedSubObject
        ' calls changes both render order and child indexes.
        remarksArea = __BuildControl__control180()
        parser.AddParsedSubObject(remarksArea)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                    " & vbCrLf & "                                                                "))
    End Sub

    ''' <summary>
    ''' Header style for the Remarks column: left alignment.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control182(ByVal __ctrl As TableItemStyle)
        __ctrl.HorizontalAlign = HorizontalAlign.Left
    End Sub

    ''' <summary>
    ''' Header style for the Remarks column: light grey background.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control183(ByVal __ctrl As TableItemStyle)
        __ctrl.BackColor = System.Drawing.Color.Gainsboro
    End Sub

    ''' <summary>
    ''' Header style for the Remarks column: font size and width.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control184(ByVal __ctrl As TableItemStyle)
        Dim font As FontInfo = __ctrl.Font
        ' A 12-pixel Unit is wrapped in a FontUnit, so the header renders with font-size:12px.
        Dim size As Unit = New Unit(12.0R, UnitType.Pixel)
        Dim fontSize As FontUnit = New FontUnit(size)
        font.Size = fontSize
        Dim style As TableItemStyle = __ctrl
        ' The size variable is reused; 10.0 with UnitType.Percentage renders as width:10%.
        size = New Unit(10.0R, UnitType.Percentage)
        style.Width = size
    End Sub

    ''' <summary>
    ''' Item style for the Remarks column: left alignment and the same 10% width as its header.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control185(ByVal __ctrl As TableItemStyle)
        __ctrl.HorizontalAlign = HorizontalAlign.Left
        Dim style As TableItemStyle = __ctrl
        Dim size As Unit = New Unit(10.0R, UnitType.Percentage)
        style.Width = size
    End Sub

    ''' <summary>
    ''' Assembles the Remarks column from the header and item templates above and their styles.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control177() As TemplateColumn
        Dim result As TemplateColumn
        Dim column As TemplateColumn = New TemplateColumn()
        column.HeaderTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control178))
        column.ItemTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control179))
        ' The three header calls set alignment, colour and font size plus width respectively, so
        ' their order does not change the result; the last call styles only data cells.
        __BuildControl__control182(column.HeaderStyle)
        __BuildControl__control183(column.HeaderStyle)
        __BuildControl__control184(column.HeaderStyle)
        __BuildControl__control185(column.ItemStyle)
        result = column
        Return result
    End Function

    ''' <summary>
    ''' Builds the Attachment header cell from one literal, in the same way as the Remarks header.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control187(ByVal __ctrl As Control)
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                    Attachment" & vbCrLf & "                                                                "))
    End Sub

    ''' <summary>
    ''' Builds the attachment icon shown in every row.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control189() As Image
        Dim result As Image
        Dim attachImage As Image = New Image()
        attachImage.TemplateControl = Me
        ' The stylesheet skin is applied before the ID, attributes and CssClass are set, so those
        ' explicit values take precedence over anything the skin sets.
        attachImage.ApplyStyleSheetSkin(Me)
        attachImage.ID = "imgAttach"
        CType(attachImage, IAttributeAccessor).SetAttribute("alt", "")
        CType(attachImage, IAttributeAccessor).SetAttribute("Style", "width: 20px; display: normal")
        ' The path is relative to the requested page's URL, not resolved with "~", so it depends
        ' on the folder depth of the page that renders it.
        CType(attachImage, IAttributeAccessor).SetAttribute("src", "../Img/Attach.png")
        attachImage.CssClass = "DisableSelection"
        result = attachImage
        Return result
    End Function

    ''' <summary>
    ''' Builds the per-row file upload input, which is kept hidden.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control190() As FileUpload
        Dim result As FileUpload
        Dim upload As FileUpload = New FileUpload()
        upload.TemplateControl = Me
        upload.ApplyStyleSheetSkin(Me)
        upload.ID = "fupattachment"
        upload.CssClass = "fa"
        ' display:none keeps the input out of view; the upload itself is still part of the row's
        ' markup.
        CType(upload, IAttributeAccessor).SetAttribute("Style", "display: none; width: 78px")
        ' On change, the browser calls the client function readURL with this input element.
        CType(upload, IAttributeAccessor).SetAttribute("onChange", "readURL(this);")
        result = upload
        Return result
    End Function

    ''' <summary>
    ''' Builds a borderless, read-only text box that takes 40% of the cell.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control191() As HtmlInputText
        Dim result As HtmlInputText
        Dim input As HtmlInputText = New HtmlInputText()
        input.TemplateControl = Me
        CType(input, IAttributeAccessor).SetAttribute("type", "text")
        input.ID = "lblfilename"
        CType(input, IAttributeAccessor).SetAttribute("class", "lf")
        ' readonly blocks typing in the browser, but the box stays a normal posted form field.
        CType(input, IAttributeAccessor).SetAttribute("readonly", "readonly")
        CType(input, IAttributeAccessor).SetAttribute("title", "")
        CType(input, IAttributeAccessor).SetAttribute("style", "border: none; background: none; width: 40%")
        result = input
        Return result
    End Function

    ''' <summary>
    ''' Builds the hdnfiledata hidden field. It has no binding handler, so data binding never
    ''' assigns its value.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control192() As HtmlInputHidden
        Dim result As HtmlInputHidden
        Dim hidden As HtmlInputHidden = New HtmlInputHidden()
        hidden.TemplateControl = Me
        CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
        CType(hidden, IAttributeAccessor).SetAttribute("class", "f")
        hidden.ID = "hdnfiledata"
        result = hidden
        Return result
    End Function

    ''' <summary>
    ''' Builds the hdnbillno hidden field, whose value comes from the row's Moduleslno field.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control193() As HtmlInputHidden
        Dim result As HtmlInputHidden
        Dim hidden As HtmlInputHidden = New HtmlInputHidden()
        hidden.TemplateControl = Me
        CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
        CType(hidden, IAttributeAccessor).SetAttribute("class", "b")
        hidden.ID = "hdnbillno"
        ' Binding is deferred to the handler, so the field stays empty until the row is data
        ' bound.
        AddHandler hidden.DataBinding, AddressOf Me.__DataBinding__control193
        result = hidden
        Return result
    End Function

    ''' <summary>
    ''' Copies Moduleslno into both the field's value and a data-moduleslno attribute.
    ''' </summary>
    Public Sub __DataBinding__control193(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As DataGridItem
        Dim hidden As HtmlInputHidden = CType(sender, HtmlInputHidden)
        ' BindingContainer must be a DataGridItem; placing this template in any other container
        ' makes the cast throw InvalidCastException.
        container = CType(hidden.BindingContainer, DataGridItem)
        ' Moduleslno is evaluated twice, once for the attribute and once for Value; a Nothing or
        ' DBNull field becomes an empty string in both.
        CType(hidden, IAttributeAccessor).SetAttribute("data-moduleslno", Convert.ToString(DataBinder.Eval(container, "DataItem.Moduleslno"), CultureInfo.CurrentCulture))
        hidden.Value = Convert.ToString(DataBinder.Eval(container, "DataItem.Moduleslno"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Builds the hdnModule hidden field with class m.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control194() As HtmlInputHidden
        Dim result As HtmlInputHidden
        Dim hidden As HtmlInputHidden = New HtmlInputHidden()
        hidden.TemplateControl = Me
        CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
        CType(hidden, IAttributeAccessor).SetAttribute("class", "m")
        hidden.ID = "hdnModule"
        AddHandler hidden.DataBinding, AddressOf Me.__DataBinding__control194
        result = hidden
        Return result
    End Function

    ''' <summary>
    ''' Sets the field's value from the row's Module field, using the same cast-then-evaluate
    ''' pattern as the other hidden-field handlers.
    ''' </summary>
    Public Sub __DataBinding__control194(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As DataGridItem
        Dim hidden As HtmlInputHidden = CType(sender, HtmlInputHidden)
        container = CType(hidden.BindingContainer, DataGridItem)
        hidden.Value = Convert.ToString(DataBinder.Eval(container, "DataItem.Module"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Builds the hdnPatientNo hidden field with class p.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control195() As HtmlInputHidden
        Dim result As HtmlInputHidden
        Dim hidden As HtmlInputHidden = New HtmlInputHidden()
        hidden.TemplateControl = Me
        CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
        CType(hidden, IAttributeAccessor).SetAttribute("class", "p")
        hidden.ID = "hdnPatientNo"
        AddHandler hidden.DataBinding, AddressOf Me.__DataBinding__control195
        result = hidden
        Return result
    End Function

    ''' <summary>
    ''' Sets the field's value from the row's PatientNo field; DataBinder.Eval throws if the data
    ''' item has no such property or column.
    ''' </summary>
    Public Sub __DataBinding__control195(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As DataGridItem
        Dim hidden As HtmlInputHidden = CType(sender, HtmlInputHidden)
        container = CType(hidden.BindingContainer, DataGridItem)
        hidden.Value = Convert.ToString(DataBinder.Eval(container, "DataItem.PatientNo"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Builds the hdninsslno hidden field with class I.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control196() As HtmlInputHidden
        Dim result As HtmlInputHidden
        Dim hidden As HtmlInputHidden = New HtmlInputHidden()
        hidden.TemplateControl = Me
        CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
        CType(hidden, IAttributeAccessor).SetAttribute("class", "I")
        hidden.ID = "hdninsslno"
        AddHandler hidden.DataBinding, AddressOf Me.__DataBinding__control196
        result = hidden
        Return result
    End Function

    ''' <summary>
    ''' Copies Ins_Slno into both a data-insslno attribute and the value, in the same way as the
    ''' Moduleslno handler.
    ''' </summary>
    Public Sub __DataBinding__control196(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As DataGridItem
        Dim hidden As HtmlInputHidden = CType(sender, HtmlInputHidden)
        container = CType(hidden.BindingContainer, DataGridItem)
        CType(hidden, IAttributeAccessor).SetAttribute("data-insslno", Convert.ToString(DataBinder.Eval(container, "DataItem.Ins_Slno"), CultureInfo.CurrentCulture))
        hidden.Value = Convert.ToString(DataBinder.Eval(container, "DataItem.Ins_Slno"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Builds the hdnpattype hidden field with class pt.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control197() As HtmlInputHidden
        Dim result As HtmlInputHidden
        Dim hidden As HtmlInputHidden = New HtmlInputHidden()
        hidden.TemplateControl = Me
        CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
        CType(hidden, IAttributeAccessor).SetAttribute("class", "pt")
        hidden.ID = "hdnpattype"
        AddHandler hidden.DataBinding, AddressOf Me.__DataBinding__control197
        result = hidden
        Return result
    End Function

    ''' <summary>
    ''' Sets the field's value from the row's ptype field.
    ''' </summary>
    Public Sub __DataBinding__control197(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As DataGridItem
        Dim hidden As HtmlInputHidden = CType(sender, HtmlInputHidden)
        container = CType(hidden.BindingContainer, DataGridItem)
        hidden.Value = Convert.ToString(DataBinder.Eval(container, "DataItem.ptype"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Builds the hdnadmitdate hidden field with class ad.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control198() As HtmlInputHidden
        Dim result As HtmlInputHidden
        Dim hidden As HtmlInputHidden = New HtmlInputHidden()
        hidden.TemplateControl = Me
        CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
        CType(hidden, IAttributeAccessor).SetAttribute("class", "ad")
        hidden.ID = "hdnadmitdate"
        AddHandler hidden.DataBinding, AddressOf Me.__DataBinding__control198
        result = hidden
        Return result
    End Function

    ''' <summary>
    ''' Sets the field's value from the row's Admitdate field. A date is formatted with the server
    ''' thread's CurrentCulture, so the same value renders in a different day and month order under
    ''' different cultures, and anything parsing it must use that culture.
    ''' </summary>
    Public Sub __DataBinding__control198(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As DataGridItem
        Dim hidden As HtmlInputHidden = CType(sender, HtmlInputHidden)
        container = CType(hidden.BindingContainer, DataGridItem)
        hidden.Value = Convert.ToString(DataBinder.Eval(container, "DataItem.Admitdate"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Builds the hdnvistno hidden field with class vn.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control199() As HtmlInputHidden
        Dim result As HtmlInputHidden
        Dim hidden As HtmlInputHidden = New HtmlInputHidden()
        hidden.TemplateControl = Me
        CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
        CType(hidden, IAttributeAccessor).SetAttribute("class", "vn")
        hidden.ID = "hdnvistno"
        AddHandler hidden.DataBinding, AddressOf Me.__DataBinding__control199
        result = hidden
        Return result
    End Function

    ''' <summary>
    ''' Sets the field's value from the row's Visitno field.
    ''' </summary>
    Public Sub __DataBinding__control199(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As DataGridItem
        Dim hidden As HtmlInputHidden = CType(sender, HtmlInputHidden)
        container = CType(hidden.BindingContainer, DataGridItem)
        hidden.Value = Convert.ToString(DataBinder.Eval(container, "DataItem.Visitno"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Builds the hdnvisitdate hidden field with class vd.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control200() As HtmlInputHidden
        Dim result As HtmlInputHidden
        Dim hidden As HtmlInputHidden = New HtmlInputHidden()
        hidden.TemplateControl = Me
        CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
        CType(hidden, IAttributeAccessor).SetAttribute("class", "vd")
        hidden.ID = "hdnvisitdate"
        AddHandler hidden.DataBinding, AddressOf Me.__DataBinding__control200
        result = hidden
        Return result
    End Function

    ''' <summary>
    ''' Sets the field's value from the row's Visitdate field; date formatting follows
    ''' CurrentCulture, as with the admit date.
    ''' </summary>
    Public Sub __DataBinding__control200(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As DataGridItem
        Dim hidden As HtmlInputHidden = CType(sender, HtmlInputHidden)
        container = CType(hidden.BindingContainer, DataGridItem)
        hidden.Value = Convert.ToString(DataBinder.Eval(container, "DataItem.Visitdate"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Builds the hdndocode hidden field with class Docode.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control201() As HtmlInputHidden
        Dim result As HtmlInputHidden
        Dim hidden As HtmlInputHidden = New HtmlInputHidden()
        hidden.TemplateControl = Me
        CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
        hidden.ID = "hdndocode"
        CType(hidden, IAttributeAccessor).SetAttribute("class", "Docode")
        AddHandler hidden.DataBinding, AddressOf Me.__DataBinding__control201
        result = hidden
        Return result
    End Function

    ''' <summary>
    ''' Sets the field's value from the row's DoCode field.
    ''' </summary>
    Public Sub __DataBinding__control201(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As DataGridItem
        Dim hidden As HtmlInputHidden = CType(sender, HtmlInputHidden)
        container = CType(hidden.BindingContainer, DataGridItem)
        hidden.Value = Convert.ToString(DataBinder.Eval(container, "DataItem.DoCode"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Builds the hdnipNo hidden field with class ipNo.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control202() As HtmlInputHidden
        Dim result As HtmlInputHidden
        Dim hidden As HtmlInputHidden = New HtmlInputHidden()
        hidden.TemplateControl = Me
        CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
        CType(hidden, IAttributeAccessor).SetAttribute("class", "ipNo")
        hidden.ID = "hdnipNo"
        AddHandler hidden.DataBinding, AddressOf Me.__DataBinding__control202
        result = hidden
        Return result
    End Function

    ''' <summary>
    ''' Sets the field's value from the row's Ip/Vsc_Slno field.
    ''' </summary>
    Public Sub __DataBinding__control202(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As DataGridItem
        Dim hidden As HtmlInputHidden = CType(sender, HtmlInputHidden)
        container = CType(hidden.BindingContainer, DataGridItem)
        ' DataBinder.Eval splits a path only at dots and brackets, so "Ip/Vsc_Slno" is looked up
        ' as one name and must match a single field of the data item exactly.
        hidden.Value = Convert.ToString(DataBinder.Eval(container, "DataItem.Ip/Vsc_Slno"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Builds the hdnbilldate hidden field. It uses class ad, the same class as hdnadmitdate, so a
    ''' lookup by that class within a row returns both fields.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control203() As HtmlInputHidden
        Dim result As HtmlInputHidden
        Dim hidden As HtmlInputHidden = New HtmlInputHidden()
        hidden.TemplateControl = Me
        CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
        CType(hidden, IAttributeAccessor).SetAttribute("class", "ad")
        hidden.ID = "hdnbilldate"
        AddHandler hidden.DataBinding, AddressOf Me.__DataBinding__control203
        result = hidden
        Return result
    End Function

    ''' <summary>
    ''' Sets the field's value from the row's Billdate field, formatted with CurrentCulture.
    ''' </summary>
    Public Sub __DataBinding__control203(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As DataGridItem
        Dim hidden As HtmlInputHidden = CType(sender, HtmlInputHidden)
        container = CType(hidden.BindingContainer, DataGridItem)
        hidden.Value = Convert.ToString(DataBinder.Eval(container, "DataItem.Billdate"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Builds the Attachment item cell. Children are added in this order: icon, hidden upload,
    ''' file-name box, file-data field, then eleven row-bound hidden fields, each separated by a
    ''' whitespace literal.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control188(ByVal __ctrl As Control)
        Dim attachImage As Image
        Dim admitDateHidden, visitNoHidden, visitDateHidden, doCodeHidden, ipNoHidden, billDateHidden As HtmlInputHidden
        Dim attachmentUpload As FileUpload
        Dim fileNameInput As HtmlInputText
        Dim fileDataHidden, billNoHidden, moduleHidden, patientNoHidden, insSlnoHidden, patTypeHidden As HtmlInputHidden
        Dim parser As IParserAccessor = __ctrl
        ' Each whitespace literal is a child control too, so the controls built here sit at odd
        ' child indexes of the cell.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                    "))
        attachImage = __BuildControl__control189()
        parser.AddParsedSubObject(attachImage)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                    " & vbCrLf & "                                                                    "))
        attachmentUpload = __BuildControl__control190()
        parser.AddParsedSubObject(attachmentUpload)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                    "))
        fileNameInput = __BuildControl__control191()
        parser.AddParsedSubObject(fileNameInput)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                    "))
        fileDataHidden = __BuildControl__control192()
        parser.AddParsedSubObject(fileDataHidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                    "))
        ' From here on, every hidden field has a DataBinding handler except hdnfiledata, which was
        ' added above.
        billNoHidden = __BuildControl__control193()
        parser.AddParsedSubObject(billNoHidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                    "))
        moduleHidden = __BuildControl__control194()
        parser.AddParsedSubObject(moduleHidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                    "))
        patientNoHidden = __BuildControl__control195()
        parser.AddParsedSubObject(patientNoHidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                    "))
        insSlnoHidden = __BuildControl__control196()
        parser.AddParsedSubObject(insSlnoHidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                    "))
        patTypeHidden = __BuildControl__control197()
        parser.AddParsedSubObject(patTypeHidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                    "))
        admitDateHidden = __BuildControl__control198()
        parser.AddParsedSubObject(admitDateHidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                    "))
        visitNoHidden = __BuildControl__control199()
        parser.AddParsedSubObject(visitNoHidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                    "))
        visitDateHidden = __BuildControl__control200()
        parser.AddParsedSubObject(visitDateHidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                    "))
        doCodeHidden = __BuildControl__control201()
        parser.AddParsedSubObject(doCodeHidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                    "))
        ipNoHidden = __BuildControl__control202()
        parser.AddParsedSubObject(ipNoHidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                    "))
        billDateHidden = __BuildControl__control203()
        parser.AddParsedSubObject(billDateHidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                "))
    End Sub

    ''' <summary>
    ''' Header style for the Attachment column: left alignment.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control204(ByVal __ctrl As TableItemStyle)
        __ctrl.HorizontalAlign = HorizontalAlign.Left
    End Sub

    ''' <summary>
    ''' Header style for the Attachment column: light grey background.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control205(ByVal __ctrl As TableItemStyle)
        __ctrl.BackColor = System.Drawing.Color.Gainsboro
    End Sub

    ''' <summary>
    ''' Header style for the Attachment column: a 12px font, with no width set, unlike the Remarks
    ''' header.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control206(ByVal __ctrl As TableItemStyle)
        Dim font As FontInfo = __ctrl.Font
        Dim size As Unit = New Unit(12.0R, UnitType.Pixel)
        Dim fontSize As FontUnit = New FontUnit(size)
        font.Size = fontSize
    End Sub

    ''' <summary>
    ''' Item style for the Attachment column: left alignment and a 2px width and height.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control207(ByVal __ctrl As TableItemStyle)
        __ctrl.HorizontalAlign = HorizontalAlign.Left
        Dim widthStyle As TableItemStyle = __ctrl
        ' Browsers widen and heighten table cells to fit their content, so with the icon, text box
        ' and hidden fields in the cell, the 2px values act only as minimums.
        Dim size As Unit = New Unit(2.0R, UnitType.Pixel)
        widthStyle.Width = size
        Dim heightStyle As TableItemStyle = __ctrl
        size = New Unit(2.0R, UnitType.Pixel)
        heightStyle.Height = size
    End Sub

    ''' <summary>
    ''' Assembles the Attachment column from its header and item templates and their styles.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control186() As TemplateColumn
        Dim result As TemplateColumn
        Dim column As TemplateColumn = New TemplateColumn()
        column.HeaderTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control187))
        column.ItemTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control188))
        ' Each of the three header calls sets a different property, so applying them in another
        ' order gives the same header; the last call styles the data cells.
        __BuildControl__control204(column.HeaderStyle)
        __BuildControl__control205(column.HeaderStyle)
        __BuildControl__control206(column.HeaderStyle)
        __BuildControl__control207(column.ItemStyle)
        result = column
        Return result
    End Function

End Class
End Namespace
