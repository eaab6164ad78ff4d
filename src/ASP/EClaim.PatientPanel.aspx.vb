Option Strict On
Option Explicit On

Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
Partial Public Class insurance_eclaim_aspx
    Inherits Global.Insurance_EClaimHome

    ''' <summary>
    ''' Creates the hidden input hidInsslno and stores it in the page field of the same name before
    ''' it sets anything else, so the page's own code and the control tree hold one and the same
    ''' instance. The template body built for UpdPanelAllergy calls this method and adds the result
    ''' to its container right after hidSlno. Each call makes a new control and overwrites the
    ''' field, so the field always points at the control created by the latest call.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlhidInsslno() As HtmlInputHidden
        Dim result As HtmlInputHidden
        Dim control As HtmlInputHidden = New HtmlInputHidden()
        ' The field is set before ID and attributes so that it is already usable when the caller
        ' adds the control. Any later reassignment of this field does not change which control is
        ' actually rendered.
        hidInsslno = control
        ' Ties the control to this page as its template owner, so the control resolves against
        ' this page and not against the UpdatePanel that will contain it.
        control.TemplateControl = Me
        control.ID = "hidInsslno"
        ' Writes "type" into the attribute collection. It matches the type HtmlInputHidden already
        ' renders, so the output stays a hidden input.
        CType(control, IAttributeAccessor).SetAttribute("type", "hidden")
        CType(control, IAttributeAccessor).SetAttribute("style", "width: 50px")
        result = control
        Return result
    End Function

    ''' <summary>
    ''' Builds hidVscslno the same way as hidInsslno: field first, owner page, ID, then type and
    ''' style. Only the ID and the backing field differ, so a change to one of these hidden-field
    ''' builders usually has to be repeated in the others.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlhidVscslno() As HtmlInputHidden
        Dim result As HtmlInputHidden
        Dim control As HtmlInputHidden = New HtmlInputHidden()
        hidVscslno = control
        control.TemplateControl = Me
        control.ID = "hidVscslno"
        CType(control, IAttributeAccessor).SetAttribute("type", "hidden")
        CType(control, IAttributeAccessor).SetAttribute("style", "width: 50px")
        result = control
        Return result
    End Function

    ''' <summary>
    ''' Builds hidOrgcredit. The caller places it directly after hidVscslno in the same table cell,
    ''' and that call order fixes its position in the rendered markup.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlhidOrgcredit() As HtmlInputHidden
        Dim result As HtmlInputHidden
        Dim control As HtmlInputHidden = New HtmlInputHidden()
        hidOrgcredit = control
        control.TemplateControl = Me
        control.ID = "hidOrgcredit"
        CType(control, IAttributeAccessor).SetAttribute("type", "hidden")
        CType(control, IAttributeAccessor).SetAttribute("style", "width: 50px")
        result = control
        Return result
    End Function

    ''' <summary>
    ''' Builds hidOrgnet with the shared hidden-field pattern. The ID set here is the server ID that
    ''' page code uses to find the control.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlhidOrgnet() As HtmlInputHidden
        Dim result As HtmlInputHidden
        Dim control As HtmlInputHidden = New HtmlInputHidden()
        hidOrgnet = control
        control.TemplateControl = Me
        control.ID = "hidOrgnet"
        CType(control, IAttributeAccessor).SetAttribute("type", "hidden")
        CType(control, IAttributeAccessor).SetAttribute("style", "width: 50px")
        result = control
        Return result
    End Function

    ''' <summary>
    ''' Builds hidOrgptpay, the last of the hidden fields named "hid…" in the panel's hidden-field
    ''' cell. The two fields named "hdn…" follow it.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlhidOrgptpay() As HtmlInputHidden
        Dim result As HtmlInputHidden
        Dim control As HtmlInputHidden = New HtmlInputHidden()
        hidOrgptpay = control
        control.TemplateControl = Me
        control.ID = "hidOrgptpay"
        CType(control, IAttributeAccessor).SetAttribute("type", "hidden")
        CType(control, IAttributeAccessor).SetAttribute("style", "width: 50px")
        result = control
        Return result
    End Function

    ''' <summary>
    ''' Builds hdnDecimal. Apart from its ID and backing field it is identical to the hidden inputs
    ''' above.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlhdnDecimal() As HtmlInputHidden
        Dim result As HtmlInputHidden
        Dim control As HtmlInputHidden = New HtmlInputHidden()
        hdnDecimal = control
        control.TemplateControl = Me
        control.ID = "hdnDecimal"
        CType(control, IAttributeAccessor).SetAttribute("type", "hidden")
        CType(control, IAttributeAccessor).SetAttribute("style", "width: 50px")
        result = control
        Return result
    End Function

    ''' <summary>
    ''' Builds hdnhosMulti, the final hidden input the panel template adds before it closes the
    ''' table cell, row, table and enclosing div.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlhdnhosMulti() As HtmlInputHidden
        Dim result As HtmlInputHidden
        Dim control As HtmlInputHidden = New HtmlInputHidden()
        hdnhosMulti = control
        control.TemplateControl = Me
        control.ID = "hdnhosMulti"
        CType(control, IAttributeAccessor).SetAttribute("type", "hidden")
        CType(control, IAttributeAccessor).SetAttribute("style", "width: 50px")
        result = control
        Return result
    End Function

    ''' <summary>
    ''' Builds lblBedNumber as a plain div, not a Label, despite its name. It starts out hidden, and
    ''' its only child is a whitespace literal.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControllblBedNumber() As HtmlGenericControl
        Dim result As HtmlGenericControl
        Dim control As HtmlGenericControl = New HtmlGenericControl("div")
        lblBedNumber = control
        control.TemplateControl = Me
        ' The class is set before the ID, and the inline style after it. Attribute order has no
        ' effect on behaviour here; the class and style values are what change the look.
        CType(control, IAttributeAccessor).SetAttribute("class", "RedRBCurveBox")
        control.ID = "lblBedNumber"
        ' The inline display none keeps the box hidden until something changes its style at run
        ' time. Removing it shows the box on first render.
        CType(control, IAttributeAccessor).SetAttribute("style", "background-color: rgb(124, 116, 116); display: none")
        Dim parser As IParserAccessor = control
        ' Gives the div a whitespace child so that it renders as an open and close tag pair.
        ' Setting InnerHtml or InnerText on it later replaces this child.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        result = control
        Return result
    End Function

    ''' <summary>
    ''' Builds DivAlergy as a hidden div with the shadow and border classes. It follows the same
    ''' pattern as DivReferrence: field, owner page, ID, class, hidden style and a whitespace child.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlDivAlergy() As HtmlGenericControl
        Dim result As HtmlGenericControl
        Dim control As HtmlGenericControl = New HtmlGenericControl("div")
        DivAlergy = control
        control.TemplateControl = Me
        control.ID = "DivAlergy"
        CType(control, IAttributeAccessor).SetAttribute("class", "Alergy LGShadow LGBorder")
        ' Hidden on first render. Whatever shows this box has to override display none.
        CType(control, IAttributeAccessor).SetAttribute("style", "display: none")
        Dim parser As IParserAccessor = control
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        result = control
        Return result
    End Function

    ''' <summary>
    ''' Builds DivReferrence. The panel template places it right after DivAlergy and before the
    ''' reference-request iframe, so the three render as siblings after the info table.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlDivReferrence() As HtmlGenericControl
        Dim result As HtmlGenericControl
        Dim control As HtmlGenericControl = New HtmlGenericControl("div")
        DivReferrence = control
        control.TemplateControl = Me
        control.ID = "DivReferrence"
        CType(control, IAttributeAccessor).SetAttribute("class", "Reference LGShadow LGBorder")
        ' Starts hidden, like DivAlergy and lblBedNumber.
        CType(control, IAttributeAccessor).SetAttribute("style", "display: none")
        Dim parser As IParserAccessor = control
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        result = control
        Return result
    End Function

    ''' <summary>
    ''' Fills the container passed in by UpdPanelAllergy's content template. It adds server controls
    ''' and literal markup strictly in sequence, and that sequence is the render order. The HTML
    ''' table around the invoice and amount fields exists only inside the literal strings and
    ''' resource literals, so every open tag in one literal is closed by a later one. Moving or
    ''' removing a control call without adjusting the literals next to it breaks the nesting. The
    ''' method only adds controls and returns nothing.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control76(ByVal container As Control)
        Dim ctlPhoto As HtmlImage
        Dim ctlDocName As HtmlGenericControl
        Dim ctlLabel11, ctlInvNo, ctlLabel12, ctlInvDate, ctlLabel1, ctlSex, ctlLabel3, ctlMobile, ctlLabel4 As Label
        Dim ctlPatientId As HtmlGenericControl
        Dim ctlEmail, ctlLabel6, ctlReceiverId, ctlLabel7, ctlPayerId, ctlLabel16, ctlGross, ctlLabel18, ctlPtpay, ctlLabel10 As Label
        Dim ctlPatientName As HtmlGenericControl
        Dim ctlCredit, ctlMsg As Label
        Dim ctlAdvance, ctlModule, ctlSlno, ctlInsslno, ctlVscslno, ctlOrgcredit, ctlOrgnet, ctlOrgptpay As HtmlInputHidden
        Dim ctlInsuranceSchemeStat As HtmlGenericControl
        Dim ctlDecimal, ctlHosMulti As HtmlInputHidden
        Dim ctlBedNumber, ctlAlergy, ctlReferrence, ctlDiv3, ctlPatientAge, ctlPatientTpa, ctlPatientInsurance As HtmlGenericControl
        Dim ctlPolicyName As Label
        ' Children go into the container handed to this method by the template, not into the page.
        ' The controls therefore live inside the UpdatePanel's content.
        Dim parser As IParserAccessor = container
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        ' The photo is the first server control in the panel. All the labels that follow render
        ' after it.
        ctlPhoto = __BuildControlimgPhoto()
        parser.AddParsedSubObject(ctlPhoto)
        ' Emits a run of static markup stored in the page's resources instead of an inline string.
        ' Its text is not visible here, so any change to the surrounding structure has to respect
        ' whatever it opens or closes.
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(166162, 322, True))
        ctlPatientId = __BuildControllblPatientId()
        parser.AddParsedSubObject(ctlPatientId)
        ' The HTML comment in this literal is sent to the browser as part of the response.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        <!-- Name <br>-->" & vbCrLf & "                        "))
        ctlPatientName = __BuildControllblPatientName()
        parser.AddParsedSubObject(ctlPatientName)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        ctlInsuranceSchemeStat = __BuildControllblInsuranceSchemeStat()
        parser.AddParsedSubObject(ctlInsuranceSchemeStat)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        ctlDiv3 = __BuildControlDiv3()
        parser.AddParsedSubObject(ctlDiv3)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        ctlPatientAge = __BuildControllblPatientAge()
        parser.AddParsedSubObject(ctlPatientAge)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        ctlPatientTpa = __BuildControllblpatientTPA()
        parser.AddParsedSubObject(ctlPatientTpa)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        ctlPatientInsurance = __BuildControllblpatientInsurance()
        parser.AddParsedSubObject(ctlPatientInsurance)
        ' Opens the lblpatientInsuranceInfo div as plain text. It is not a server control, so
        ' server code cannot find it by ID. lblpolicyname is added inside it.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        <div class=""PSub"" id=""lblpatientInsuranceInfo"">" & vbCrLf & "                            <span>Policy : </span>" & vbCrLf & "                            "))
        ctlPolicyName = __BuildControllblpolicyname()
        parser.AddParsedSubObject(ctlPolicyName)
        ' Closes the policy div opened two literals earlier, so lblpolicyname is its only server
        ' child.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        </div>" & vbCrLf & "                        "))
        ctlDocName = __BuildControlLblDocName()
        parser.AddParsedSubObject(ctlDocName)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(166484, 345, True))
        ctlLabel11 = __BuildControlLabel11()
        parser.AddParsedSubObject(ctlLabel11)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(166829, 312, True))
        ctlInvNo = __BuildControltxtInvNo()
        parser.AddParsedSubObject(ctlInvNo)
        ' Closes the invoice-number cell and row and opens the next row's right-aligned label
        ' cell. Label12 and txtInvDate land in that row.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                </tr>" & vbCrLf & "                                <tr>" & vbCrLf & "                                    <td align=""right"" style=""width: 5%"">" & vbCrLf & "                                        "))
        ctlLabel12 = __BuildControlLabel12()
        parser.AddParsedSubObject(ctlLabel12)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(167141, 278, True))
        ctlInvDate = __BuildControltxtInvDate()
        parser.AddParsedSubObject(ctlInvDate)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(167419, 286, True))
        ctlLabel1 = __BuildControlLabel1()
        parser.AddParsedSubObject(ctlLabel1)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(167705, 293, True))
        ctlSex = __BuildControltxtsex()
        parser.AddParsedSubObject(ctlSex)
        ' Closes the row that holds txtsex and opens a new one for the mobile label. The row
        ' boundaries live only in these strings.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                </tr>" & vbCrLf & "                                " & vbCrLf & "                                <tr>" & vbCrLf & "                                    <td align=""right"">" & vbCrLf & "                                        "))
        ctlLabel3 = __BuildControlLabel3()
        parser.AddParsedSubObject(ctlLabel3)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(167998, 293, True))
        ctlMobile = __BuildControltxtmobile()
        parser.AddParsedSubObject(ctlMobile)
        ' Closes the mobile cell and starts the markup for the email row that Label4 and txtemail
        ' fill.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                    <tr>" & vbCrLf & "                                        <td align=""right"">" & vbCrLf & "                                            "))
        ctlLabel4 = __BuildControlLabel4()
        parser.AddParsedSubObject(ctlLabel4)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(168291, 313, True))
        ctlEmail = __BuildControltxtemail()
        parser.AddParsedSubObject(ctlEmail)
        ' The static markup between txtemail and Label6 comes from resources. The table rows
        ' around the receiver ID depend on it.
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(168604, 405, True))
        ctlLabel6 = __BuildControlLabel6()
        parser.AddParsedSubObject(ctlLabel6)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(169009, 320, True))
        ctlReceiverId = __BuildControllblreceiverid()
        parser.AddParsedSubObject(ctlReceiverId)
        ' Opens the row for the payer ID. Its label cell carries the TopBox class, unlike the
        ' plain right-aligned cells above it.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        </td>" & vbCrLf & "                                    </tr>" & vbCrLf & "                                    <tr>" & vbCrLf & "                                        <td align=""right"" class=""TopBox"">" & vbCrLf & "                                            "))
        ctlLabel7 = __BuildControlLabel7()
        parser.AddParsedSubObject(ctlLabel7)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(169329, 320, True))
        ctlPayerId = __BuildControllblpayerid()
        parser.AddParsedSubObject(ctlPayerId)
        ' Each amount (gross, patient pay, credit) gets its own row with a right-aligned label
        ' cell. This literal opens the gross row.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        </td>" & vbCrLf & "                                    </tr>" & vbCrLf & "                                    <tr>" & vbCrLf & "                                        <td align=""right"">" & vbCrLf & "                                            "))
        ctlLabel16 = __BuildControlLabel16()
        parser.AddParsedSubObject(ctlLabel16)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(169649, 261, True))
        ctlGross = __BuildControltxtgross()
        parser.AddParsedSubObject(ctlGross)
        ' Closes the gross row and opens the patient-pay row.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        </td>" & vbCrLf & "                                    </tr>" & vbCrLf & "                                    <tr>" & vbCrLf & "                                        <td align=""right"">" & vbCrLf & "                                            "))
        ctlLabel18 = __BuildControlLabel18()
        parser.AddParsedSubObject(ctlLabel18)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(169910, 261, True))
        ctlPtpay = __BuildControltxtPtpay()
        parser.AddParsedSubObject(ctlPtpay)
        ' Closes the patient-pay row and opens the credit row.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        </td>" & vbCrLf & "                                    </tr>" & vbCrLf & "                                    <tr>" & vbCrLf & "                                        <td align=""right"">" & vbCrLf & "                                            "))
        ctlLabel10 = __BuildControlLabel10()
        parser.AddParsedSubObject(ctlLabel10)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(170171, 261, True))
        ctlCredit = __BuildControltxtCredit()
        parser.AddParsedSubObject(ctlCredit)
        ' The resource markup between txtCredit and lblMsg comes before the message label.
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(170432, 347, True))
        ctlMsg = __BuildControllblMsg()
        parser.AddParsedSubObject(ctlMsg)
        ' Starts with a closing span tag, so lblMsg sits inside a span opened by the static markup
        ' added just before it; keep the two in step when editing. Then it opens a centred cell
        ' spanning 6 columns that holds every hidden input.
        parser.AddParsedSubObject(New LiteralControl("</span>" & vbCrLf & "                                    </td>" & vbCrLf & "                                </tr>" & vbCrLf & "                                <tr>" & vbCrLf & "                                    <td align=""center"" class=""TopBox"" colspan=""6"">" & vbCrLf & "                                        "))
        ' From here on, ten hidden inputs go into that one cell, in this order: advance, module,
        ' slno, insslno, vscslno, orgcredit, orgnet, orgptpay, decimal, hosMulti. Only whitespace
        ' separates them.
        ctlAdvance = __BuildControlhidAdvance()
        parser.AddParsedSubObject(ctlAdvance)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        ctlModule = __BuildControlhidModule()
        parser.AddParsedSubObject(ctlModule)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        ctlSlno = __BuildControlhidSlno()
        parser.AddParsedSubObject(ctlSlno)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        ' Each hidden-field builder also sets its page field, so after the template runs,
        ' hidInsslno and its siblings refer to these instances.
        ctlInsslno = __BuildControlhidInsslno()
        parser.AddParsedSubObject(ctlInsslno)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        ctlVscslno = __BuildControlhidVscslno()
        parser.AddParsedSubObject(ctlVscslno)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        ctlOrgcredit = __BuildControlhidOrgcredit()
        parser.AddParsedSubObject(ctlOrgcredit)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        ctlOrgnet = __BuildControlhidOrgnet()
        parser.AddParsedSubObject(ctlOrgnet)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        ctlOrgptpay = __BuildControlhidOrgptpay()
        parser.AddParsedSubObject(ctlOrgptpay)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        ctlDecimal = __BuildControlhdnDecimal()
        parser.AddParsedSubObject(ctlDecimal)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        ctlHosMulti = __BuildControlhdnhosMulti()
        parser.AddParsedSubObject(ctlHosMulti)
        ' Closes the hidden-field cell, its row, the table and the div that wraps it. The bed
        ' number, allergy and reference boxes added next are therefore outside the table.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                </tr>" & vbCrLf & "                            </table>" & vbCrLf & "                        </div>" & vbCrLf & "                        "))
        ' The bed-number box comes after the table, and the allergy box follows it.
        ctlBedNumber = __BuildControllblBedNumber()
        parser.AddParsedSubObject(ctlBedNumber)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        " & vbCrLf & "                        "))
        ctlAlergy = __BuildControlDivAlergy()
        parser.AddParsedSubObject(ctlAlergy)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        ' The reference box is added last among the server controls in the panel.
        ctlReferrence = __BuildControlDivReferrence()
        parser.AddParsedSubObject(ctlReferrence)
        ' The reference-request iframe is plain markup, hidden by default, and never a server
        ' control. Only client-side code can address it, by its id.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        <iframe id=""divReferenceRequest"" class=""LGBorder LGShadow"" style=""display: none""></iframe>" & vbCrLf & "                    "))
    End Sub

    ''' <summary>
    ''' Creates UpdPanelAllergy and gives it a content template that calls the panel-body builder.
    ''' The panel's children are therefore built when the panel instantiates its template, not when
    ''' this method runs.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlUpdPanelAllergy() As UpdatePanel
        Dim result As UpdatePanel
        Dim control As UpdatePanel = New UpdatePanel()
        UpdPanelAllergy = control
        ' The template wraps the panel-body builder as a delegate. Every field that builder sets
        ' (photo, labels, hidden inputs, hidden divs) is filled only once the template is
        ' instantiated into the panel.
        control.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control76))
        control.ID = "UpdPanelAllergy"
        result = control
        Return result
    End Function

    ''' <summary>
    ''' Creates Label8 with the caption "Patient ID". ApplyStyleSheetSkin runs first, so the Text
    ''' and attributes set afterwards take precedence over anything the stylesheet theme supplies.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlLabel8() As Label
        Dim result As Label
        Dim control As Label = New Label()
        Label8 = control
        control.ApplyStyleSheetSkin(Me)
        control.ID = "Label8"
        control.Text = "Patient ID"
        ' The blue box class goes through the attribute collection, not CssClass. The caption
        ' labels share this class, and the value labels use the red one.
        CType(control, IAttributeAccessor).SetAttribute("class", "BlueRoundBox")
        CType(control, IAttributeAccessor).SetAttribute("Style", "font-size: 14px;")
        result = control
        Return result
    End Function

    ''' <summary>
    ''' Creates lblid, the value half of the Patient ID pair: an empty label element with the red
    ''' box class. Unlike the hidden divs, it gets no owner page.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControllblid() As HtmlGenericControl
        Dim result As HtmlGenericControl
        Dim control As HtmlGenericControl = New HtmlGenericControl("label")
        lblid = control
        control.ID = "lblid"
        CType(control, IAttributeAccessor).SetAttribute("class", "RedRoundBox")
        CType(control, IAttributeAccessor).SetAttribute("style", "font-size: 14px;")
        result = control
        Return result
    End Function

    ''' <summary>
    ''' Creates Label30 with the caption "Patient Name", following the same skin-then-properties
    ''' order as Label8.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlLabel30() As Label
        Dim result As Label
        Dim control As Label = New Label()
        Label30 = control
        control.ApplyStyleSheetSkin(Me)
        control.ID = "Label30"
        control.Text = "Patient Name"
        CType(control, IAttributeAccessor).SetAttribute("class", "BlueRoundBox")
        CType(control, IAttributeAccessor).SetAttribute("Style", "font-size: 14px;")
        result = control
        Return result
    End Function

    ''' <summary>
    ''' Creates lblname, the empty red label that pairs with the Patient Name caption.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControllblname() As HtmlGenericControl
        Dim result As HtmlGenericControl
        Dim control As HtmlGenericControl = New HtmlGenericControl("label")
        lblname = control
        control.ID = "lblname"
        CType(control, IAttributeAccessor).SetAttribute("class", "RedRoundBox")
        CType(control, IAttributeAccessor).SetAttribute("style", "font-size: 14px;")
        result = control
        Return result
    End Function

    ''' <summary>
    ''' Creates Label31 with the caption "Invoice No".
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlLabel31() As Label
        Dim result As Label
        Dim control As Label = New Label()
        Label31 = control
        control.ApplyStyleSheetSkin(Me)
        control.ID = "Label31"
        control.Text = "Invoice No"
        CType(control, IAttributeAccessor).SetAttribute("class", "BlueRoundBox")
        CType(control, IAttributeAccessor).SetAttribute("Style", "font-size: 14px;")
        result = control
        Return result
    End Function

    ''' <summary>
    ''' Creates lblInVNo. Unlike lblid and lblname, it gets a whitespace child, so it renders as an
    ''' open and close tag pair with content between them.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControllblInVNo() As HtmlGenericControl
        Dim result As HtmlGenericControl
        Dim control As HtmlGenericControl = New HtmlGenericControl("label")
        lblInVNo = control
        control.ID = "lblInVNo"
        CType(control, IAttributeAccessor).SetAttribute("class", "RedRoundBox")
        CType(control, IAttributeAccessor).SetAttribute("style", "font-size: 14px;")
        Dim parser As IParserAccessor = control
        ' Setting InnerText or InnerHtml on this label later replaces the whitespace child.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
        result = control
        Return result
    End Function

    ''' <summary>
    ''' Creates Label32 with the caption "Invoice Date", the last caption in the top strip.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlLabel32() As Label
        Dim result As Label
        Dim control As Label = New Label()
        Label32 = control
        control.ApplyStyleSheetSkin(Me)
        control.ID = "Label32"
        control.Text = "Invoice Date"
        CType(control, IAttributeAccessor).SetAttribute("class", "BlueRoundBox")
        CType(control, IAttributeAccessor).SetAttribute("Style", "font-size: 14px;")
        result = control
        Return result
    End Function

    ''' <summary>
    ''' Creates lblInvdate, the red value label for the invoice date. Like lblInVNo, it carries a
    ''' whitespace child.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControllblInvdate() As HtmlGenericControl
        Dim result As HtmlGenericControl
        Dim control As HtmlGenericControl = New HtmlGenericControl("label")
        lblInvdate = control
        control.ID = "lblInvdate"
        CType(control, IAttributeAccessor).SetAttribute("class", "RedRoundBox")
        CType(control, IAttributeAccessor).SetAttribute("style", "font-size: 14px;")
        Dim parser As IParserAccessor = control
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
        result = control
        Return result
    End Function

    ''' <summary>
    ''' Creates hdnDocCode, a hidden input with its Value set explicitly. It is placed last in the
    ''' top strip, after all visible pairs.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlhdnDocCode() As HtmlInputHidden
        Dim result As HtmlInputHidden
        Dim control As HtmlInputHidden = New HtmlInputHidden()
        hdnDocCode = control
        CType(control, IAttributeAccessor).SetAttribute("type", "hidden")
        control.Value = ""
        control.ID = "hdnDocCode"
        result = control
        Return result
    End Function

    ''' <summary>
    ''' Builds divPantientInfoTop, an absolutely positioned strip that starts hidden. It holds four
    ''' caption and value pairs (Patient ID, Patient Name, Invoice No, Invoice Date) separated by
    ''' non-breaking spaces, followed by the hdnDocCode hidden input. Each child builder also sets
    ''' its page field, so after this call lblid, lblname, lblInVNo, lblInvdate and hdnDocCode all
    ''' point at children of this div.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControldivPantientInfoTop() As HtmlGenericControl
        Dim result As HtmlGenericControl
        Dim control As HtmlGenericControl = New HtmlGenericControl("div")
        divPantientInfoTop = control
        control.TemplateControl = Me
        control.ID = "divPantientInfoTop"
        ' The absolute position at top -5px and left 20%, with z-index 30, lays the strip over
        ' other content. It stays invisible until display none is changed.
        CType(control, IAttributeAccessor).SetAttribute("style", "position: absolute; top: -5px; left: 20%; z-index: 30; font-size: 14px; width: 100%; display: none;")
        Dim ctlLabel8 As Label
        Dim ctlId As HtmlGenericControl
        Dim ctlLabel30 As Label
        Dim ctlName As HtmlGenericControl
        Dim ctlLabel31 As Label
        Dim ctlInvNo As HtmlGenericControl
        Dim ctlLabel32 As Label
        Dim ctlInvDate As HtmlGenericControl
        Dim ctlDocCode As HtmlInputHidden
        Dim parser As IParserAccessor = control
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        ' Children are added caption first, then value, for each pair. That order is the
        ' left-to-right order on screen.
        ctlLabel8 = __BuildControlLabel8()
        parser.AddParsedSubObject(ctlLabel8)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        &nbsp;" & vbCrLf & "                    "))
        ctlId = __BuildControllblid()
        parser.AddParsedSubObject(ctlId)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        &nbsp;" & vbCrLf & "                    "))
        ctlLabel30 = __BuildControlLabel30()
        parser.AddParsedSubObject(ctlLabel30)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        &nbsp;" & vbCrLf & "                    "))
        ctlName = __BuildControllblname()
        parser.AddParsedSubObject(ctlName)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        &nbsp;" & vbCrLf & "                    "))
        ctlLabel31 = __BuildControlLabel31()
        parser.AddParsedSubObject(ctlLabel31)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        &nbsp;" & vbCrLf & "                    "))
        ctlInvNo = __BuildControllblInVNo()
        parser.AddParsedSubObject(ctlInvNo)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        &nbsp;" & vbCrLf & "                    "))
        ctlLabel32 = __BuildControlLabel32()
        parser.AddParsedSubObject(ctlLabel32)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        &nbsp;" & vbCrLf & "                    "))
        ctlInvDate = __BuildControllblInvdate()
        parser.AddParsedSubObject(ctlInvDate)
        ' A blank-line literal separates the last visible pair from the hidden doc-code input.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "                        "))
        ctlDocCode = __BuildControlhdnDocCode()
        parser.AddParsedSubObject(ctlDocCode)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
        result = control
        Return result
    End Function

    ''' <summary>
    ''' Creates Span1, the "From" caption. The text is a literal child, not an attribute, so
    ''' replacing the span's inner content removes the caption.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlSpan1() As HtmlGenericControl
        Dim result As HtmlGenericControl
        Dim control As HtmlGenericControl = New HtmlGenericControl("span")
        Span1 = control
        control.ID = "Span1"
        CType(control, IAttributeAccessor).SetAttribute("class", "InsLabel")
        CType(control, IAttributeAccessor).SetAttribute("style", "cursor: default; ")
        Dim parser As IParserAccessor = control
        parser.AddParsedSubObject(New LiteralControl("From"))
        result = control
        Return result
    End Function

    ''' <summary>
    ''' Creates txtFrom, a text input with tab index 1. Its width comes from the 85% style, and its
    ''' class is TXTFROM.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControltxtFrom() As HtmlInputText
        Dim result As HtmlInputText
        Dim control As HtmlInputText = New HtmlInputText()
        txtFrom = control
        CType(control, IAttributeAccessor).SetAttribute("type", "text")
        control.ID = "txtFrom"
        control.Name = "txtFrom"
        CType(control, IAttributeAccessor).SetAttribute("style", "width: 85%;  ")
        ' Tab index 1 here and 2 on txtTo make keyboard focus move from the From field to the To
        ' field.
        CType(control, IAttributeAccessor).SetAttribute("tabindex", "1")
        CType(control, IAttributeAccessor).SetAttribute("class", "TXTFROM")
        result = control
        Return result
    End Function

    ''' <summary>
    ''' Creates Span2, the "To" caption, built the same way as Span1.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlSpan2() As HtmlGenericControl
        Dim result As HtmlGenericControl
        Dim control As HtmlGenericControl = New HtmlGenericControl("span")
        Span2 = control
        control.ID = "Span2"
        CType(control, IAttributeAccessor).SetAttribute("class", "InsLabel")
        CType(control, IAttributeAccessor).SetAttribute("style", "cursor: default; ")
        Dim parser As IParserAccessor = control
        parser.AddParsedSubObject(New LiteralControl("To"))
        result = control
        Return result
    End Function

    ''' <summary>
    ''' Creates txtTo, the partner of txtFrom with tab index 2. Besides the shared width style, it
    ''' also sets Size.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControltxtTo() As HtmlInputText
        Dim result As HtmlInputText
        Dim control As HtmlInputText = New HtmlInputText()
        txtTo = control
        CType(control, IAttributeAccessor).SetAttribute("type", "text")
        control.ID = "txtTo"
        control.Name = "txtTo"
        CType(control, IAttributeAccessor).SetAttribute("style", "width: 85%;  ")
        CType(control, IAttributeAccessor).SetAttribute("tabindex", "2")
        ' Size renders as the size attribute. The inline CSS width of 85% overrides it for the
        ' field's displayed width.
        control.Size = 20
        CType(control, IAttributeAccessor).SetAttribute("class", "TXTTO")
        result = control
        Return result
    End Function

End Class
End Namespace
