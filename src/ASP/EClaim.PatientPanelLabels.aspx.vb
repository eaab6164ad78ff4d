Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls

Namespace ASP
Partial Public Class insurance_eclaim_aspx
    Inherits Global.Insurance_EClaimHome

    ''' <summary>
    ''' Builds the contents of the UpdatePanel2 template. Controls are added to the container in the
    ''' order they should render, and static markup is added as LiteralControls between them. Each
    ''' server control is built by its own builder, which also stores it in the matching page field.
    ''' This method runs when the panel instantiates its ContentTemplate, so those fields stay unset
    ''' until then.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control16(ByVal __ctrl As Control)
        Dim tblCtrl As HtmlTable
        Dim primkeyHidden, noResultHidden As HtmlInputHidden
        Dim saveButton, closeButton As Button
        Dim valueHidden, descHidden, codeHidden, valueCatHidden, descCatHidden, itemIndexHidden As HtmlInputHidden
        ' AddParsedSubObject goes through the IParserAccessor interface, so the container treats
        ' each object as parsed markup and appends it as a child in call order. Changing the order
        ' of these calls changes the rendered HTML order.
        Dim parser As IParserAccessor = __ctrl
        ' This literal opens the scrolling divBillDetails div, which has a fixed 542px height and
        ' overflow:auto so long content scrolls inside the box. Its closing tag is not in this
        ' string but in a later literal, so edits to the wrapper markup must keep the opening and
        ' closing literals in step.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "         " & vbCrLf & "              " & vbCrLf & "              " & vbCrLf & "                        <div id=""divBillDetails"" style=""margin-top: 34px;box-sizing:border-box; width: 98.2%; overflow: auto; height: 542px;margin-left:25px;"">" & vbCrLf & "                            "))
        ' The table builder returns the control already assigned to its page field. It becomes the
        ' first server control inside divBillDetails.
        tblCtrl = __BuildControltbl()
        parser.AddParsedSubObject(tblCtrl)
        ' This markup is taken from the page's embedded string resource at the given offset and
        ' length, not from an inline string. The final True argument marks the text as ASCII-only.
        ' It sits between the table and the Save button, so any markup that must appear there
        ' belongs in that resource block.
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(165836, 326, True))
        saveButton = __BuildControlbtnSave()
        parser.AddParsedSubObject(saveButton)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        closeButton = __BuildControlbtnUClose()
        parser.AddParsedSubObject(closeButton)
        ' This closes a div that lies after the Save and Close buttons. The hidden fields added
        ' next therefore render outside that div but still inside the panel content.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </div>" & vbCrLf & "                            "))
        ' The hidden inputs below carry their values between client script and server code on each
        ' postback. Because they live inside the UpdatePanel template, a partial postback of this
        ' panel re-renders them with their current server-side values.
        valueHidden = __BuildControlhidValue()
        parser.AddParsedSubObject(valueHidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        descHidden = __BuildControlhidDesc()
        parser.AddParsedSubObject(descHidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        codeHidden = __BuildControlhidCode()
        parser.AddParsedSubObject(codeHidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        valueCatHidden = __BuildControlhidValueCat()
        parser.AddParsedSubObject(valueCatHidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        descCatHidden = __BuildControlhidDescCat()
        parser.AddParsedSubObject(descCatHidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        itemIndexHidden = __BuildControlhidItemIndex()
        parser.AddParsedSubObject(itemIndexHidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        primkeyHidden = __BuildControlhidPrimkey()
        parser.AddParsedSubObject(primkeyHidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        ' This is the last server control in the template. Whatever flag it carries must be set
        ' before the panel renders for the client to see it.
        noResultHidden = __BuildControlhdnNoResult()
        parser.AddParsedSubObject(noResultHidden)
        ' This trailing literal closes two more divs. Their opening tags are not in this method,
        ' so this markup depends on the surrounding page markup and must be kept balanced with it.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "                        </div>" & vbCrLf & "                </div>" & vbCrLf & "     " & vbCrLf & "                    "))
    End Sub

    ''' <summary>
    ''' Creates the UpdatePanel whose content is produced by __BuildControl__control16. It stores
    ''' the panel in the UpdatePanel2 field before setting its template and ID, so code-behind can
    ''' reach the panel as soon as the builder returns.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlUpdatePanel2() As UpdatePanel
        Dim result As UpdatePanel
        Dim ctrl As UpdatePanel = New UpdatePanel()
        UpdatePanel2 = ctrl
        ' CompiledTemplateBuilder wraps the build method as an ITemplate. The inner controls are
        ' created only when the panel instantiates the template, not at this point, which is why
        ' the child control fields are still empty right after this function returns.
        ctrl.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control16))
        ' The ID becomes part of the client ID that the script manager uses to target this panel
        ' during partial postbacks. Renaming it breaks any client or server code that refers to
        ' UpdatePanel2 by ID.
        ctrl.ID = "UpdatePanel2"
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Fills the progress template with a static overlay div that holds a loader image. It has no
    ''' server controls, so it needs only a single literal.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control75(ByVal __ctrl As Control)
        Dim parser As IParserAccessor = __ctrl
        ' The image path is written as plain markup, so it is sent to the browser unchanged and
        ' resolves relative to the page's URL. Moving the page to another folder depth would break
        ' the "../img/PageLoader.gif" reference.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    " & vbCrLf & "                    <div class=""overlay"">" & vbCrLf & "                        <div class=""loader"">" & vbCrLf & "                            <img src=""../img/PageLoader.gif"" />" & vbCrLf & "                        </div>" & vbCrLf & "                    </div>" & vbCrLf & "                "))
    End Sub

    ''' <summary>
    ''' Creates the UpdateProgress that shows the overlay template during asynchronous postbacks. No
    ''' AssociatedUpdatePanelID is set here, so it reacts to async postbacks from any UpdatePanel on
    ''' the page, not only UpdatePanel2.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlupdateProgress1() As UpdateProgress
        Dim result As UpdateProgress
        Dim ctrl As UpdateProgress = New UpdateProgress()
        updateProgress1 = ctrl
        ' The progress template is built lazily, in the same way as the UpdatePanel content. The
        ' overlay markup exists only once the control instantiates the template.
        ctrl.ProgressTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control75))
        ctrl.ID = "updateProgress1"
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds the patient photo image with a placeholder source. Server code can replace Src later,
    ''' and the placeholder shows whenever it does not.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlimgPhoto() As HtmlImage
        Dim result As HtmlImage
        Dim ctrl As HtmlImage = New HtmlImage()
        imgPhoto = ctrl
        ' Setting TemplateControl ties the control to this page, so relative paths and resources
        ' are resolved in the page's context.
        ctrl.TemplateControl = Me
        ctrl.Src = "../Img/nophoto.png"
        ctrl.ID = "imgPhoto"
        ' Class and style go through IAttributeAccessor, so they are written out verbatim as HTML
        ' attributes instead of being mapped to typed properties.
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "LGShadow LGBorder")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "padding: 4px; border-color: rgb(168, 168, 168); height: 100px;")
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds the label that displays the patient number. Its text is empty here and is filled by
    ''' server code.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxtPtNo() As Label
        Dim result As Label
        Dim ctrl As Label = New Label()
        txtPtNo = ctrl
        ' ApplyStyleSheetSkin runs before any property is assigned. This lets a style sheet theme
        ' skin supply default appearance, while values set afterwards, such as ID, take precedence
        ' over the skin.
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "txtPtNo"
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds a hidden input next to the patient number label. Unlike the label's text, its value
    ''' is posted back from the browser, so client script can read or change it and the server sees
    ''' the new value.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhidptno() As HtmlInputHidden
        Dim result As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        hidptno = ctrl
        ' The type attribute is set explicitly to match the declared markup attribute.
        ' HtmlInputHidden already renders as a hidden input.
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidptno"
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds the blue boxed div that wraps the patient number label and its hidden field. The two
    ''' children are built by their own builders and appended between whitespace literals, so the
    ''' label renders before the hidden input.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControllblPatientId() As HtmlGenericControl
        Dim result As HtmlGenericControl
        Dim ctrl As HtmlGenericControl = New HtmlGenericControl("div")
        lblPatientId = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "BlueRTCurveBox")
        ctrl.ID = "lblPatientId"
        Dim ptNoLabel As Label
        Dim ptNoHidden As HtmlInputHidden
        ' Adding children through the parser accessor places them inside this div. They are
        ' therefore rendered within the BlueRTCurveBox container and not at page level.
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        ptNoLabel = __BuildControltxtPtNo()
        parser.AddParsedSubObject(ptNoLabel)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        ptNoHidden = __BuildControlhidptno()
        parser.AddParsedSubObject(ptNoHidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        result = ctrl
        Return result
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxtPtName() As Label
        Dim result As Label
        Dim ctrl As Label = New Label()
        txtPtName = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "txtPtName"
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds the 90%-wide red box div that holds only the patient name label. Setting InnerText or
    ''' InnerHtml on this div would replace the label, so code should write to txtPtName instead.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControllblPatientName() As HtmlGenericControl
        Dim result As HtmlGenericControl
        Dim ctrl As HtmlGenericControl = New HtmlGenericControl("div")
        lblPatientName = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "RedRBCurveBox")
        ctrl.ID = "lblPatientName"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 90%")
        Dim ptNameLabel As Label
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        ptNameLabel = __BuildControltxtPtName()
        parser.AddParsedSubObject(ptNameLabel)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds an HTML label element whose only child is a whitespace literal. Its visible text is
    ''' empty until server code sets its content, which replaces that literal child.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControllblInsurSchemeName() As HtmlGenericControl
        Dim result As HtmlGenericControl
        Dim ctrl As HtmlGenericControl = New HtmlGenericControl("label")
        lblInsurSchemeName = ctrl
        ctrl.ID = "lblInsurSchemeName"
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds the green box that shows the insurance scheme name. The style attribute overrides the
    ''' RedRBCurveBox background with rgb(21,129,58) and narrows it to 60%, so the shared class
    ''' supplies the shape and this element supplies the colour.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControllblInsuranceSchemeStat() As HtmlGenericControl
        Dim result As HtmlGenericControl
        Dim ctrl As HtmlGenericControl = New HtmlGenericControl("div")
        lblInsuranceSchemeStat = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "RedRBCurveBox")
        ctrl.ID = "lblInsuranceSchemeStat"
        ' The inline style takes precedence over the class's background colour. Changing the
        ' colour here does not affect other RedRBCurveBox elements.
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "background-color: rgb(21, 129, 58); width: 60%")
        Dim schemeNameLabel As HtmlGenericControl
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        schemeNameLabel = __BuildControllblInsurSchemeName()
        parser.AddParsedSubObject(schemeNameLabel)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            " & vbCrLf & "                        "))
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds a grey, 60%-wide box that uses the same class-plus-inline-colour approach as the
    ''' scheme status box. It contains only whitespace, so it shows as an empty styled box unless
    ''' server code fills it.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlDiv3() As HtmlGenericControl
        Dim result As HtmlGenericControl
        Dim ctrl As HtmlGenericControl = New HtmlGenericControl("div")
        Div3 = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "RedRBCurveBox")
        ctrl.ID = "Div3"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "background-color: rgb(124, 116, 116); width: 60%")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds the label that holds the patient's age text. The text is set elsewhere at runtime.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxtage() As Label
        Dim result As Label
        Dim ctrl As Label = New Label()
        txtage = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "txtage"
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds the right-aligned age row. The inline style sets bold 14px black text and a gray
    ''' bottom border that separates it from the rows below. The age label is its only server child.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControllblPatientAge() As HtmlGenericControl
        Dim result As HtmlGenericControl
        Dim ctrl As HtmlGenericControl = New HtmlGenericControl("div")
        lblPatientAge = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "PSub")
        ctrl.ID = "lblPatientAge"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "text-align: right; font-weight: bold; font-size: 14px; color: black; line-height: 21px; border-bottom: 1px solid gray; margin-bottom: 5px; width: 95%;")
        Dim ageLabel As Label
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        ageLabel = __BuildControltxtage()
        parser.AddParsedSubObject(ageLabel)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds the label for the TPA value. It renders after the static "TPA : " prefix in its
    ''' container.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControllblTPA() As Label
        Dim result As Label
        Dim ctrl As Label = New Label()
        lblTPA = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblTPA"
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds the TPA row. A static "TPA : " span is followed by the lblTPA label, so the caption
    ''' always renders, even when the label text is empty.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControllblpatientTPA() As HtmlGenericControl
        Dim result As HtmlGenericControl
        Dim ctrl As HtmlGenericControl = New HtmlGenericControl("div")
        lblpatientTPA = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "PSub")
        ctrl.ID = "lblpatientTPA"
        Dim tpaLabel As Label
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            <span>TPA : </span>" & vbCrLf & "                            "))
        tpaLabel = __BuildControllblTPA()
        parser.AddParsedSubObject(tpaLabel)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds the label for the insurance company value, which is placed after the static
    ''' "Insurance : " prefix.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControllblinscompany() As Label
        Dim result As Label
        Dim ctrl As Label = New Label()
        lblinscompany = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblinscompany"
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds the insurance row in the same prefix-span-then-label pattern as the TPA row.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControllblpatientInsurance() As HtmlGenericControl
        Dim result As HtmlGenericControl
        Dim ctrl As HtmlGenericControl = New HtmlGenericControl("div")
        lblpatientInsurance = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "PSub")
        ctrl.ID = "lblpatientInsurance"
        Dim companyLabel As Label
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            <span>Insurance : </span>" & vbCrLf & "                            "))
        companyLabel = __BuildControllblinscompany()
        parser.AddParsedSubObject(companyLabel)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds the policy name label. Unlike the plain value labels above, it also sets
    ''' TemplateControl before the skin is applied.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControllblpolicyname() As Label
        Dim result As Label
        Dim ctrl As Label = New Label()
        lblpolicyname = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblpolicyname"
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds the doctor name label. Its text is placed right after the static "Dr." span.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControllbldoctor() As Label
        Dim result As Label
        Dim ctrl As Label = New Label()
        lbldoctor = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lbldoctor"
        result = ctrl
        Return result
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControllblspeciality() As Label
        Dim result As Label
        Dim ctrl As Label = New Label()
        lblspeciality = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblspeciality"
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds the doctor line from three literals and two labels. For example, doctor text "A" and
    ''' speciality text "B" render as "Dr. A (B)". If the speciality is empty the parentheses still
    ''' render as "()", because they are static literals.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlLblDocName() As HtmlGenericControl
        Dim result As HtmlGenericControl
        Dim ctrl As HtmlGenericControl = New HtmlGenericControl("div")
        LblDocName = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "PSub")
        ctrl.ID = "LblDocName"
        Dim doctorLabel, specialityLabel As Label
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            <span>Dr.</span>" & vbCrLf & "                            "))
        doctorLabel = __BuildControllbldoctor()
        parser.AddParsedSubObject(doctorLabel)
        ' This literal opens the span that holds the opening parenthesis, and the literal after
        ' the speciality label closes it. The speciality label's output therefore sits inside that
        ' span.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            <span>("))
        specialityLabel = __BuildControllblspeciality()
        parser.AddParsedSubObject(specialityLabel)
        parser.AddParsedSubObject(New LiteralControl(")</span>" & vbCrLf & "                        "))
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds a caption label with fixed text "Inv. No". Text is assigned after
    ''' ApplyStyleSheetSkin, so this caption replaces any Text a skin might supply.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlLabel11() As Label
        Dim result As Label
        Dim ctrl As Label = New Label()
        Label11 = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "Label11"
        ctrl.Text = "Inv. No"
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds the label that shows the invoice number. It has no text here, so it stays blank until
    ''' server code sets it.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxtInvNo() As Label
        Dim result As Label
        Dim ctrl As Label = New Label()
        txtInvNo = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "txtInvNo"
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds the fixed "Inv. Date" caption, with the same skin-then-text order as the other
    ''' captions.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlLabel12() As Label
        Dim result As Label
        Dim ctrl As Label = New Label()
        Label12 = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "Label12"
        ctrl.Text = "Inv. Date"
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds the invoice date value label, which is filled at runtime.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxtInvDate() As Label
        Dim result As Label
        Dim ctrl As Label = New Label()
        txtInvDate = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "txtInvDate"
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds the fixed "Sex" caption label.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlLabel1() As Label
        Dim result As Label
        Dim ctrl As Label = New Label()
        Label1 = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "Label1"
        ctrl.Text = "Sex"
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds the value label for the patient's sex, which is filled by server code.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxtsex() As Label
        Dim result As Label
        Dim ctrl As Label = New Label()
        txtsex = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "txtsex"
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds the fixed "Mobile" caption label.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlLabel3() As Label
        Dim result As Label
        Dim ctrl As Label = New Label()
        Label3 = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "Label3"
        ctrl.Text = "Mobile"
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds the mobile number value label, which starts empty.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxtmobile() As Label
        Dim result As Label
        Dim ctrl As Label = New Label()
        txtmobile = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "txtmobile"
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds the fixed "E Mail" caption label.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlLabel4() As Label
        Dim result As Label
        Dim ctrl As Label = New Label()
        Label4 = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "Label4"
        ctrl.Text = "E Mail"
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds the email value label, which starts empty.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxtemail() As Label
        Dim result As Label
        Dim ctrl As Label = New Label()
        txtemail = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "txtemail"
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds the fixed "Receiver Id" caption label.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlLabel6() As Label
        Dim result As Label
        Dim ctrl As Label = New Label()
        Label6 = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "Label6"
        ctrl.Text = "Receiver Id"
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds the receiver id value label, which is filled at runtime.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControllblreceiverid() As Label
        Dim result As Label
        Dim ctrl As Label = New Label()
        lblreceiverid = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblreceiverid"
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds the fixed "Payer Id" caption label.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlLabel7() As Label
        Dim result As Label
        Dim ctrl As Label = New Label()
        Label7 = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "Label7"
        ctrl.Text = "Payer Id"
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds the payer id value label, which is filled at runtime.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControllblpayerid() As Label
        Dim result As Label
        Dim ctrl As Label = New Label()
        lblpayerid = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblpayerid"
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds the fixed "Gross" caption label.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlLabel16() As Label
        Dim result As Label
        Dim ctrl As Label = New Label()
        Label16 = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "Label16"
        ctrl.Text = "Gross"
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds the gross amount value label. Any number formatting is done by whatever code sets its
    ''' Text.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxtgross() As Label
        Dim result As Label
        Dim ctrl As Label = New Label()
        txtgross = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "txtgross"
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds the fixed "Patient Pay" caption label.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlLabel18() As Label
        Dim result As Label
        Dim ctrl As Label = New Label()
        Label18 = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "Label18"
        ctrl.Text = "Patient Pay"
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds the patient pay amount value label, which starts empty.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxtPtpay() As Label
        Dim result As Label
        Dim ctrl As Label = New Label()
        txtPtpay = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "txtPtpay"
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds the fixed "Credit" caption label.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlLabel10() As Label
        Dim result As Label
        Dim ctrl As Label = New Label()
        Label10 = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "Label10"
        ctrl.Text = "Credit"
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds the credit amount value label, which starts empty.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxtCredit() As Label
        Dim result As Label
        Dim ctrl As Label = New Label()
        txtCredit = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "txtCredit"
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds the message label with no initial text, so it renders empty until server code sets
    ''' Text.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControllblMsg() As Label
        Dim result As Label
        Dim ctrl As Label = New Label()
        lblMsg = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblMsg"
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds a hidden input whose value travels to and from the browser on each postback. Client
    ''' script and server code can therefore exchange a value through it without showing it.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhidAdvance() As HtmlInputHidden
        Dim result As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        hidAdvance = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hidAdvance"
        ' For these hidden inputs, the type and style attributes are copied verbatim from the
        ' markup. A hidden input is not displayed, so the width style has no visible effect.
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 50px")
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds another hidden round-trip field with the same attributes and build order as
    ''' hidAdvance.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhidModule() As HtmlInputHidden
        Dim result As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        hidModule = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hidModule"
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 50px")
        result = ctrl
        Return result
    End Function

    ''' <summary>
    ''' Builds the last hidden round-trip field. It follows the same pattern: the page field is
    ''' assigned first, then TemplateControl, ID and the verbatim attributes.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhidSlno() As HtmlInputHidden
        Dim result As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        hidSlno = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hidSlno"
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 50px")
        result = ctrl
        Return result
    End Function
End Class
End Namespace
