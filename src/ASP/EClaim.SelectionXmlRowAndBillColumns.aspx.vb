Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
Partial Public Class insurance_eclaim_aspx
    Inherits Global.Insurance_EClaimHome

    ''' <summary>
    ''' Creates the hidSplit hidden input and stores it in the page field before returning, so the
    ''' page's server code can read its posted value. The ID is the key that matches posted form
    ''' data and client-side lookups back to this control.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlhidSplit() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        hidSplit = ctrl
        ctrl.ID = "hidSplit"
        ' The type is written again through IAttributeAccessor, which places it in the attribute
        ' collection that is rendered with the tag.
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        Return ctrl
    End Function

    ''' <summary>
    ''' Same pattern as hidSplit, plus an inline width style; the control renders no visible box
    ''' either way, because its type is hidden.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlhidErrorpath() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        hidErrorpath = ctrl
        ctrl.ID = "hidErrorpath"
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 2px")
        Return ctrl
    End Function

    ''' <summary>
    ''' Creates hidSender and publishes it through the hidSender field. Until this builder runs,
    ''' that field is Nothing.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlhidSender() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        hidSender = ctrl
        ctrl.ID = "hidSender"
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 2px")
        Return ctrl
    End Function

    ''' <summary>
    ''' Creates hidPayer. Its ID differs from hidzpayer only in letter case and prefix, so each must
    ''' keep its exact ID to map to its own page field and posted value.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlhidPayer() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        hidPayer = ctrl
        ctrl.ID = "hidPayer"
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 2px")
        Return ctrl
    End Function

    ''' <summary>
    ''' Creates hidzpayer, following the same field, ID and attribute pattern as the other hidden
    ''' inputs.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlhidzpayer() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        hidzpayer = ctrl
        ctrl.ID = "hidzpayer"
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 2px")
        Return ctrl
    End Function

    ''' <summary>
    ''' Creates hidReceiver and assigns it to its page field for later reads of the posted value.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlhidReceiver() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        hidReceiver = ctrl
        ctrl.ID = "hidReceiver"
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 2px")
        Return ctrl
    End Function

    ''' <summary>
    ''' Creates hidRefno with a hidden type and a fixed inline width.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlhidRefno() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        hidRefno = ctrl
        ctrl.ID = "hidRefno"
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 2px")
        Return ctrl
    End Function

    ''' <summary>
    ''' Creates hidRetsubno; it is the last hidden input that AppSearch appends.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlhidRetsubno() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        hidRetsubno = ctrl
        ctrl.ID = "hidRetsubno"
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 2px")
        Return ctrl
    End Function

    ''' <summary>
    ''' Builds the search panel's div, with its children in render order. Static markup literals
    ''' alternate with the server controls, so the order of AddParsedSubObject calls fixes both
    ''' where each control renders and which table cell it sits in. Each child builder also stores
    ''' its control in a page field. Code that reads fields such as txtFrom or the hidden inputs
    ''' must therefore run after this method has been called.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlAppSearch() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("div")
        AppSearch = ctrl
        ctrl.ID = "AppSearch"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 99.5%;padding:3px;")
        Dim ctlSpan1 As HtmlGenericControl
        Dim ctlChkprodu As CheckBox
        Dim ctlChkstandardcode, ctlChktestxml As HtmlInputCheckBox
        Dim ctlTrPharmOnly, ctlTdWrite As HtmlTableCell
        Dim ctlSpan3, ctlSpan4, ctlTrTpa, ctlTrInsurance As HtmlGenericControl
        Dim ctlBtnProcess As Button
        Dim ctlTxtFrom As HtmlInputText
        Dim ctlBtnCancel As HtmlInputButton
        Dim ctlHidSplit, ctlHidErrorpath, ctlHidSender, ctlHidPayer, ctlHidzpayer, ctlHidReceiver, ctlHidRefno, ctlHidRetsubno As HtmlInputHidden
        Dim ctlSpan2 As HtmlGenericControl
        Dim ctlTxtTo As HtmlInputText
        Dim ctlControl78 As HtmlGenericControl
        Dim ctlTxtSubRefNo As HtmlInputText
        Dim ctlIbtnSearch As ImageButton
        Dim ctlControl79 As HtmlGenericControl
        Dim ctlChkTop As HtmlInputCheckBox
        ' Adding children through IParserAccessor appends them to the div's child controls in call
        ' order.
        Dim parser As IParserAccessor = ctrl
        ' Adds a block of static markup held in the page's resource store rather than as an inline
        ' string; it renders ahead of the first span.
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(173238, 513, True))
        ctlSpan1 = __BuildControlSpan1()
        parser.AddParsedSubObject(ctlSpan1)
        ' Each literal closes the previous table cell and opens the next one, so the following
        ' control lands inside that new cell. Dropping or reordering a literal leaves the table
        ' markup unbalanced.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                </td>" & vbCrLf & "                                                <td style=""width: 4%; text-align: right;"">" & vbCrLf & "                                                    "))
        ctlTxtFrom = __BuildControltxtFrom()
        parser.AddParsedSubObject(ctlTxtFrom)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                </td>" & vbCrLf & "                                                <td style=""width: 2%; text-align: right;"">" & vbCrLf & "                                                    "))
        ctlSpan2 = __BuildControlSpan2()
        parser.AddParsedSubObject(ctlSpan2)
        parser.AddParsedSubObject(New LiteralControl("&nbsp;" & vbCrLf & "                                                </td>" & vbCrLf & "                                                <td style=""width: 4%; text-align: left;"">" & vbCrLf & "                                                    "))
        ctlTxtTo = __BuildControltxtTo()
        parser.AddParsedSubObject(ctlTxtTo)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                </td>" & vbCrLf & "                                                <td style=""width: 2%; text-align: left;"">" & vbCrLf & "                                                    "))
        ctlControl78 = __BuildControl__control78()
        parser.AddParsedSubObject(ctlControl78)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                </td>" & vbCrLf & "                                                <td style=""width: 7%; text-align: left;"">" & vbCrLf & "                                                    "))
        ' The sub-reference textbox and the search image button share one cell: only whitespace
        ' separates them, with no cell break.
        ctlTxtSubRefNo = __BuildControltxtSubRefNo()
        parser.AddParsedSubObject(ctlTxtSubRefNo)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
        ctlIbtnSearch = __BuildControlibtnSearch()
        parser.AddParsedSubObject(ctlIbtnSearch)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                </td>" & vbCrLf & "                                                <td style=""width: 8%; text-align: right;"">" & vbCrLf & "                                                    "))
        ctlControl79 = __BuildControl__control79()
        parser.AddParsedSubObject(ctlControl79)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(173751, 418, True))
        ' The four checkboxes that follow are each wrapped in resource-held markup blocks. ChkTop,
        ' chkstandardcode and Chktestxml are plain HTML checkboxes, while chkprodu is a server
        ' CheckBox.
        ctlChkTop = __BuildControlChkTop()
        parser.AddParsedSubObject(ctlChkTop)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(174169, 544, True))
        ctlChkprodu = __BuildControlchkprodu()
        parser.AddParsedSubObject(ctlChkprodu)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(174713, 487, True))
        ctlChkstandardcode = __BuildControlchkstandardcode()
        parser.AddParsedSubObject(ctlChkstandardcode)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(175200, 523, True))
        ctlChktestxml = __BuildControlChktestxml()
        parser.AddParsedSubObject(ctlChktestxml)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(175723, 596, True))
        ' A server table cell, then whitespace and a second server cell, followed by a literal
        ' that opens a plain 48% cell holding Span3 and Span4.
        ctlTrPharmOnly = __BuildControltrPharmOnly()
        parser.AddParsedSubObject(ctlTrPharmOnly)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        ctlTdWrite = __BuildControltdWrite()
        parser.AddParsedSubObject(ctlTdWrite)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                <td style=""width: 48%"">" & vbCrLf & "                                                    "))
        ctlSpan3 = __BuildControlSpan3()
        parser.AddParsedSubObject(ctlSpan3)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
        ctlSpan4 = __BuildControlSpan4()
        parser.AddParsedSubObject(ctlSpan4)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(176319, 538, True))
        ' trTpa and trInsurance are appended back to back with no markup between them.
        ctlTrTpa = __BuildControltrTpa()
        parser.AddParsedSubObject(ctlTrTpa)
        ctlTrInsurance = __BuildControltrInsurance()
        parser.AddParsedSubObject(ctlTrInsurance)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(176857, 367, True))
        ' The Process and Cancel buttons are each preceded by their own resource-held markup
        ' block.
        ctlBtnProcess = __BuildControlbtnProcess()
        parser.AddParsedSubObject(ctlBtnProcess)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(177224, 369, True))
        ctlBtnCancel = __BuildControlbtnCancel()
        parser.AddParsedSubObject(ctlBtnCancel)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                               " & vbCrLf & "                                                  " & vbCrLf & "                                                    "))
        ' The eight hidden inputs come after the Cancel button, separated only by whitespace.
        ' Their order affects markup only, because each value travels under its own ID.
        ctlHidSplit = __BuildControlhidSplit()
        parser.AddParsedSubObject(ctlHidSplit)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
        ctlHidErrorpath = __BuildControlhidErrorpath()
        parser.AddParsedSubObject(ctlHidErrorpath)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
        ctlHidSender = __BuildControlhidSender()
        parser.AddParsedSubObject(ctlHidSender)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
        ctlHidPayer = __BuildControlhidPayer()
        parser.AddParsedSubObject(ctlHidPayer)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
        ctlHidzpayer = __BuildControlhidzpayer()
        parser.AddParsedSubObject(ctlHidzpayer)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
        ctlHidReceiver = __BuildControlhidReceiver()
        parser.AddParsedSubObject(ctlHidReceiver)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
        ctlHidRefno = __BuildControlhidRefno()
        parser.AddParsedSubObject(ctlHidRefno)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
        ctlHidRetsubno = __BuildControlhidRetsubno()
        parser.AddParsedSubObject(ctlHidRetsubno)
        ' The closing markup block for the panel is the last child added, after the hidden inputs.
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(177593, 296, True))
        Return ctrl
    End Function

    ''' <summary>
    ''' Builds the outer selection div, whose only server child is the AppSearch panel, padded by
    ''' whitespace literals.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControldivSelection() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("div")
        divSelection = ctrl
        ' Records this page as the template that contains the div.
        ctrl.TemplateControl = Me
        ctrl.ID = "divSelection"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "SearchDiv LGBorder")
        Dim ctlAppSearch As HtmlGenericControl
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        ' Building AppSearch here triggers the whole nested chain of builders, so every field it
        ' sets is filled by the time this method returns.
        ctlAppSearch = __BuildControlAppSearch()
        parser.AddParsedSubObject(ctlAppSearch)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
        Return ctrl
    End Function

    ''' <summary>
    ''' Builds a span that starts hidden (display: none) and is offset 550px to the left margin. Its
    ''' image is plain markup, not a server control, so it has no page field and is reachable only
    ''' by the element ID imgHidSearch.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlspnHide() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("span")
        spnHide = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "spnHide"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "display: none; margin-left: 550px")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                <img id=""imgHidSearch"" src=""../img/Expand.png"" style=""cursor:pointer;"" class=""rotate90"" title=""Hide Search"" />" & vbCrLf & "                            "))
        Return ctrl
    End Function

    ''' <summary>
    ''' Builds an unnamed table cell 1% wide. The filter textbox inside it is literal markup with no
    ''' name attribute, so the browser does not submit its text with the form and no server field
    ''' holds it.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control81() As HtmlTableCell
        Dim ctrl As New HtmlTableCell("td")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 1%; text-align: Left;")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    <input type=""text"" placeholder=""Filter bills using any field..."" id=""txtSearchBills""" & vbCrLf & "                                        style=""width: 89%; margin-bottom: 0px;"" pasteable />" & vbCrLf & "                                "))
        Return ctrl
    End Function

    ''' <summary>
    ''' Creates the txtFile server textbox and assigns it to its page field. Both the ID and Name
    ''' are set to the same value.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControltxtFile() As HtmlInputText
        Dim ctrl As New HtmlInputText()
        txtFile = ctrl
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtFile"
        ctrl.Name = "txtFile"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 70%; margin-left: 5px;")
        ' A tabindex of 1 puts this box early in keyboard tab order. The empty pasteable attribute
        ' renders as a bare marker, the same one used on the literal txtSearchBills input.
        CType(ctrl, IAttributeAccessor).SetAttribute("tabindex", "1")
        CType(ctrl, IAttributeAccessor).SetAttribute("pasteable", "")
        Return ctrl
    End Function

    ''' <summary>
    ''' Builds a 3% cell that holds a fixed caption span followed by txtFile. The literal before the
    ''' textbox supplies the caption text, so the textbox renders to its right.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control82() As HtmlTableCell
        Dim ctrl As New HtmlTableCell("td")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 3%; text-align: Left;")
        Dim ctlTxtFile As HtmlInputText
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    <span style=""border-radius: 10px 10px 10px 10px !important; padding-right: 10px !important; margin-left: 0px !important; color: #27292B;"">Xml File Name </span>" & vbCrLf & "                                    "))
        ctlTxtFile = __BuildControltxtFile()
        parser.AddParsedSubObject(ctlTxtFile)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        Return ctrl
    End Function

    ''' <summary>
    ''' Creates the Direct Upload checkbox. ApplyStyleSheetSkin runs before the ID, attribute and
    ''' Text are set, so these explicit values take precedence over any skin values for the same
    ''' properties.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlChkDirect() As CheckBox
        Dim ctrl As New CheckBox()
        ChkDirect = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "ChkDirect"
        ' The style goes into the attribute collection under the key Style, not through the
        ' control's Style property.
        CType(ctrl, IAttributeAccessor).SetAttribute("Style", "padding-right: 10px !important; margin-left: 0px !important; margin-top: 5px; color: #27292B; height: 7px;")
        ctrl.Text = "Direct Upload"
        Return ctrl
    End Function

    ''' <summary>
    ''' Creates the ChkCeed checkbox with the same skin-then-override order and the same inline
    ''' style as ChkDirect.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlChkCeed() As CheckBox
        Dim ctrl As New CheckBox()
        ChkCeed = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "ChkCeed"
        CType(ctrl, IAttributeAccessor).SetAttribute("Style", "padding-right: 10px !important; margin-left: 0px !important; margin-top: 5px; color: #27292B; height: 7px;")
        ctrl.Text = "AVMERE"
        Return ctrl
    End Function

    ''' <summary>
    ''' Creates the Zero Xml checkbox, the third in the shared cell built below.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlchkZero() As CheckBox
        Dim ctrl As New CheckBox()
        chkZero = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "chkZero"
        CType(ctrl, IAttributeAccessor).SetAttribute("Style", "padding-right: 10px !important; margin-left: 0px !important; margin-top: 5px; color: #27292B; height: 7px;")
        ctrl.Text = "Zero Xml"
        Return ctrl
    End Function

    ''' <summary>
    ''' Builds a 2% cell that holds the three server checkboxes in order, Direct Upload, AVMERE and
    ''' Zero Xml, followed by a resource-held markup block.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control83() As HtmlTableCell
        Dim ctrl As New HtmlTableCell("td")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 2%; text-align: Left;")
        Dim ctlChkDirect, ctlChkCeed, ctlChkZero As CheckBox
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        ctlChkDirect = __BuildControlChkDirect()
        parser.AddParsedSubObject(ctlChkDirect)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        ctlChkCeed = __BuildControlChkCeed()
        parser.AddParsedSubObject(ctlChkCeed)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        ctlChkZero = __BuildControlchkZero()
        parser.AddParsedSubObject(ctlChkZero)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(177889, 342, True))
        Return ctrl
    End Function

    ''' <summary>
    ''' Fills a row's cell collection. The order of the Add calls is the left-to-right column order,
    ''' the filter cell, then the file-name cell, then the checkbox cell.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control80(ByVal __ctrl As HtmlTableCellCollection)
        Dim cell1 As HtmlTableCell = __BuildControl__control81()
        __ctrl.Add(cell1)
        Dim cell2 As HtmlTableCell = __BuildControl__control82()
        __ctrl.Add(cell2)
        Dim cell3 As HtmlTableCell = __BuildControl__control83()
        __ctrl.Add(cell3)
    End Sub

    ''' <summary>
    ''' Builds the trXml row and stores it in its page field. The row starts hidden through display:
    ''' none in its inline style.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControltrXml() As HtmlTableRow
        Dim ctrl As New HtmlTableRow()
        trXml = ctrl
        ctrl.ID = "trXml"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "TableHead2")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "border: #9B9595 1px solid!important;    background-color: rgb(220, 220, 220); height: 24px; display: none; margin-left: 2px; width: 83%; line-height: 13px;")
        ' Cells are added through the row's Cells collection instead of the parser path used for
        ' the divs.
        __BuildControl__control80(ctrl.Cells)
        Return ctrl
    End Function

    ''' <summary>
    ''' Sets the CSS class of a DataGrid pager style to pgr; the class is applied where that pager
    ''' renders.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control86(ByVal __ctrl As DataGridPagerStyle)
        __ctrl.CssClass = "pgr"
    End Sub

    ''' <summary>
    ''' Centers content for whichever table style is passed in. Used on its own it changes only
    ''' alignment.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control89(ByVal __ctrl As TableItemStyle)
        __ctrl.HorizontalAlign = HorizontalAlign.Center
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control90(ByVal __ctrl As TableItemStyle)
        __ctrl.BackColor = System.Drawing.Color.Gainsboro
    End Sub

    ''' <summary>
    ''' Sets a 12-pixel font size, wrapping a Unit of 12.0 pixels in a FontUnit because
    ''' FontInfo.Size takes a FontUnit.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control91(ByVal __ctrl As TableItemStyle)
        Dim font As FontInfo = __ctrl.Font
        Dim size As New Unit(12.0R, UnitType.Pixel)
        Dim fontSize As New FontUnit(size)
        font.Size = fontSize
    End Sub

    ''' <summary>
    ''' Centers and wraps item cells, for body rows rather than headers.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control92(ByVal __ctrl As TableItemStyle)
        __ctrl.HorizontalAlign = HorizontalAlign.Center
        __ctrl.Wrap = True
    End Sub

    ''' <summary>
    ''' Builds the Sl# column bound to the Slno field. Three helpers style the same header, each
    ''' changing a different property (centered, Gainsboro background, 12px font), so their order
    ''' does not change the result. Item cells are centered and wrap.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control88() As BoundColumn
        Dim column As New BoundColumn()
        column.DataField = "Slno"
        column.HeaderText = "Sl#"
        __BuildControl__control89(column.HeaderStyle)
        __BuildControl__control90(column.HeaderStyle)
        __BuildControl__control91(column.HeaderStyle)
        __BuildControl__control92(column.ItemStyle)
        Return column
    End Function

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control94(ByVal __ctrl As TableItemStyle)
        __ctrl.BackColor = System.Drawing.Color.Gainsboro
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control95(ByVal __ctrl As TableItemStyle)
        Dim font As FontInfo = __ctrl.Font
        Dim size As New Unit(12.0R, UnitType.Pixel)
        Dim fontSize As New FontUnit(size)
        font.Size = fontSize
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control96(ByVal __ctrl As TableItemStyle)
        __ctrl.Wrap = True
    End Sub

    ''' <summary>
    ''' Builds the Module column bound to the Module field. The header gets the Gainsboro background
    ''' and 12px font but keeps default alignment, and item text wraps.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control93() As BoundColumn
        Dim column As New BoundColumn()
        column.DataField = "Module"
        column.HeaderText = "Module"
        __BuildControl__control94(column.HeaderStyle)
        __BuildControl__control95(column.HeaderStyle)
        __BuildControl__control96(column.ItemStyle)
        Return column
    End Function

    ''' <summary>
    ''' Header template body: it adds only the literal caption Bill # to the header cell.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control98(ByVal __ctrl As Control)
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                    Bill #" & vbCrLf & "                                                                "))
    End Sub

    ''' <summary>
    ''' Creates one Bill # button for a grid row. A DataGrid button whose CommandName is Edit makes
    ''' the grid raise its EditCommand event as well as ItemCommand when clicked. The width is 95%
    ''' of the cell.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control100() As Button
        Dim ctrl As New Button()
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lbBillno"
        ctrl.CssClass = "NewButton btnstyle EnableSelection"
        ctrl.CommandName = "Edit"
        Dim buttonWidth As New Unit(95.0R, UnitType.Percentage)
        ctrl.Width = buttonWidth
        ' The caption is not fixed here; it is filled when the row data-binds, through the handler
        ' below.
        AddHandler ctrl.DataBinding, AddressOf __DataBinding__control100
        Return ctrl
    End Function

    ''' <summary>
    ''' Sets the button caption from the current row's data. The button's BindingContainer is cast
    ''' to DataGridItem, which throws if the button is ever bound outside a grid item.
    ''' DataBinder.Eval reads Billno from that item's DataItem. For example, a Billno of 1045
    ''' becomes the text "1045", and a null value yields an empty caption through Convert.ToString.
    ''' </summary>
    Public Sub __DataBinding__control100(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As DataGridItem
        Dim target As Button = CType(sender, Button)
        container = CType(target.BindingContainer, DataGridItem)
        target.Text = Convert.ToString(DataBinder.Eval(container, "DataItem.Billno"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Item template body, run once per grid row. It builds a fresh button each time, so the
    ''' repeated ID lbBillno stays unique within each row's naming container.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control99(ByVal __ctrl As Control)
        Dim ctlBillno As Button
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                    "))
        ctlBillno = __BuildControl__control100()
        parser.AddParsedSubObject(ctlBillno)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                "))
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control101(ByVal __ctrl As TableItemStyle)
        __ctrl.BackColor = System.Drawing.Color.Gainsboro
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control102(ByVal __ctrl As TableItemStyle)
        Dim font As FontInfo = __ctrl.Font
        Dim size As New Unit(12.0R, UnitType.Pixel)
        Dim fontSize As New FontUnit(size)
        font.Size = fontSize
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control103(ByVal __ctrl As TableItemStyle)
        __ctrl.HorizontalAlign = HorizontalAlign.Left
    End Sub

    ''' <summary>
    ''' Builds the Bill # template column. Each template wraps a build method in a
    ''' CompiledTemplateBuilder, and that method is called with the target container whenever a
    ''' header or item cell is instantiated.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control97() As TemplateColumn
        Dim column As New TemplateColumn()
        column.HeaderTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control98))
        column.ItemTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control99))
        ' The header gets the Gainsboro background and 12px font, and item cells align left.
        __BuildControl__control101(column.HeaderStyle)
        __BuildControl__control102(column.HeaderStyle)
        __BuildControl__control103(column.ItemStyle)
        Return column
    End Function

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control105(ByVal __ctrl As TableItemStyle)
        __ctrl.BackColor = System.Drawing.Color.Gainsboro
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control106(ByVal __ctrl As TableItemStyle)
        Dim font As FontInfo = __ctrl.Font
        Dim size As New Unit(12.0R, UnitType.Pixel)
        Dim fontSize As New FontUnit(size)
        font.Size = fontSize
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control107(ByVal __ctrl As TableItemStyle)
        __ctrl.Wrap = True
    End Sub

    ''' <summary>
    ''' Builds the Bill Date column bound to Billdate. No format string is set, so the value renders
    ''' with the field's default string conversion.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control104() As BoundColumn
        Dim column As New BoundColumn()
        column.DataField = "Billdate"
        column.HeaderText = "Bill Date"
        __BuildControl__control105(column.HeaderStyle)
        __BuildControl__control106(column.HeaderStyle)
        __BuildControl__control107(column.ItemStyle)
        Return column
    End Function

    ''' <summary>
    ''' Sets a Gainsboro background on the table style passed in.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control109(ByVal __ctrl As TableItemStyle)
        __ctrl.BackColor = System.Drawing.Color.Gainsboro
    End Sub
End Class
End Namespace
