Namespace ASP
Partial Public Class insurance_eclaim_aspx
    Inherits Global.Insurance_EClaimHome

    ''' <summary>
    ''' Builds a span of class InsLabel whose only child is a literal ending in the caption
    ''' "Submission #". No page field receives this span, so code can reach it only through the
    ''' Controls collection of the parent that adds it. The DebuggerNonUserCode attribute on this
    ''' method, and on every builder below, makes the debugger step over it.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control78() As System.Web.UI.HtmlControls.HtmlGenericControl
        Dim ctrl As System.Web.UI.HtmlControls.HtmlGenericControl
        Dim __parser As System.Web.UI.IParserAccessor

        ctrl = New System.Web.UI.HtmlControls.HtmlGenericControl("span")
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("class", "InsLabel")
        __parser = CType(ctrl, System.Web.UI.IParserAccessor)
        ' The ChrW(13) ChrW(10) pairs and the runs of spaces go into the HTML verbatim. Browsers
        ' collapse such whitespace to at most one space, so only "Submission #" is visible.
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                       " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                    Submission #"))

        Return ctrl
    End Function

    ''' <summary>
    ''' Creates the submission number text box and stores it in txtSubRefNo, so page code works on
    ''' the same instance that this method returns.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControltxtSubRefNo() as Global.System.Web.UI.HtmlControls.HtmlInputText
        Dim ctrl as Global.System.Web.UI.HtmlControls.HtmlInputText

        ctrl = new Global.System.Web.UI.HtmlControls.HtmlInputText

        ' The field is assigned before any property is set, and every builder here follows this
        ' pattern. The page field and the returned object are therefore one instance from the
        ' start.
        Me.txtSubRefNo = ctrl
        CType(ctrl,  System.Web.UI.IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtSubRefNo" 
        ' Disabled renders the disabled attribute. Browsers neither accept typing in a disabled
        ' input nor post its value, so posted data never changes this box, and any content must
        ' come from server or client code. MaxLength 10 limits typing only once the box is
        ' enabled.
        ctrl.Disabled = true
        ctrl.MaxLength = 10
        CType(ctrl,  System.Web.UI.IAttributeAccessor).SetAttribute("autocomplete", "off")
        ctrl.Name = "txtSubRefNo" 
        CType(ctrl,  System.Web.UI.IAttributeAccessor).SetAttribute("class", "NewText")
        CType(ctrl,  System.Web.UI.IAttributeAccessor).SetAttribute("style", "width: 65%;")

        return ctrl
    End Function

    ''' <summary>
    ''' The ImageButton renders an image input that submits the form when clicked.
    ''' ApplyStyleSheetSkin runs first, so the ID, image, alternate text, style and tooltip set
    ''' after it win over any matching skin in the page's style sheet theme.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlibtnSearch() as Global.System.Web.UI.WebControls.ImageButton
        Dim ctrl as Global.System.Web.UI.WebControls.ImageButton

        ctrl = new Global.System.Web.UI.WebControls.ImageButton

        Me.ibtnSearch = ctrl
        ctrl.ApplyStyleSheetSkin(Me.Page)
        ctrl.ID = "ibtnSearch" 
        ctrl.AlternateText = "Search Submission No:" 
        ctrl.ImageUrl = "~/img/SearchSmall.png" 
        CType(ctrl,  System.Web.UI.IAttributeAccessor).SetAttribute("Style", "height: 16px; vertical-align: bottom;border:none;  ")
        ' A TabIndex of -1 takes the button out of keyboard tab order. It can still be clicked
        ' with the mouse.
        ctrl.TabIndex = CType(-1,Short)
        ctrl.ToolTip = "Submission Number Search" 

        return ctrl
    End Function

    ''' <summary>
    ''' A server CheckBox with no Text renders a bare input. Its caption comes from the hand-written
    ''' label added in __BuildControl__control79.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlchkIncPendBills() as Global.System.Web.UI.WebControls.CheckBox
        Dim ctrl as Global.System.Web.UI.WebControls.CheckBox

        ctrl = new Global.System.Web.UI.WebControls.CheckBox

        Me.chkIncPendBills = ctrl
        ' The skin is applied before the ID and any other property, the same order used for every
        ' Web control in this class, so explicit settings override the theme.
        ctrl.ApplyStyleSheetSkin(Me.Page)
        ctrl.ID = "chkIncPendBills" 

        return ctrl
    End Function

    ''' <summary>
    ''' Span that wraps chkIncPendBills and its caption. Children are added in the order whitespace,
    ''' check box, label, and they render in that same order.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control79() As System.Web.UI.HtmlControls.HtmlGenericControl
        Dim ctrl As System.Web.UI.HtmlControls.HtmlGenericControl
        Dim __parser As System.Web.UI.IParserAccessor

        ctrl = New System.Web.UI.HtmlControls.HtmlGenericControl("span")
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("class", "InsLabel")
        CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("style", "cursor: default; ")
        __parser = CType(ctrl, System.Web.UI.IParserAccessor)
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                        "))

        Dim chkIncPendBills As Global.System.Web.UI.WebControls.CheckBox
        chkIncPendBills = __BuildControlchkIncPendBills()
        __parser.AddParsedSubObject(chkIncPendBills)

        ' The label's for attribute is the fixed string "chkIncPendBills", while the check box
        ' renders with its ClientID. Clicking the caption toggles the box only while those two
        ' strings match, so changing the ID, or a naming container that prefixes client IDs, would
        ' detach the caption.
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                     <label for=""chkIncPendBills"">   Include Pending Bills</label>"))

        Return ctrl
    End Function

    ''' <summary>
    ''' HTML check box with only type and ID set. It starts unchecked and, unlike the Web-control
    ''' check boxes, has no skin applied.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlChkTop() as Global.System.Web.UI.HtmlControls.HtmlInputCheckBox
        Dim ctrl as Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

        ctrl = new Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

        Me.ChkTop = ctrl
        CType(ctrl,  System.Web.UI.IAttributeAccessor).SetAttribute("type", "checkbox")
        ctrl.ID = "ChkTop" 

        return ctrl
    End Function

    ''' <summary>
    ''' Server check box with the skin applied but no Text and no default state, so it renders
    ''' unchecked and without a caption of its own.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlchkprodu() as Global.System.Web.UI.WebControls.CheckBox
        Dim ctrl as Global.System.Web.UI.WebControls.CheckBox

        ctrl = new Global.System.Web.UI.WebControls.CheckBox

        Me.chkprodu = ctrl
        ctrl.ApplyStyleSheetSkin(Me.Page)
        ctrl.ID = "chkprodu" 

        return ctrl
    End Function

    ''' <summary>
    ''' chkstandardcode and Chktestxml are built identically as unchecked HTML check boxes,
    ''' differing only in ID and Name.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlchkstandardcode() as Global.System.Web.UI.HtmlControls.HtmlInputCheckBox
        Dim ctrl as Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

        ctrl = new Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

        Me.chkstandardcode = ctrl
        ctrl.ID = "chkstandardcode" 
        ctrl.Name = "chkstandardcode" 
        CType(ctrl,  System.Web.UI.IAttributeAccessor).SetAttribute("type", "checkbox")

        return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlChktestxml() as Global.System.Web.UI.HtmlControls.HtmlInputCheckBox
        Dim ctrl as Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

        ctrl = new Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

        Me.Chktestxml = ctrl
        ctrl.ID = "Chktestxml" 
        ctrl.Name = "Chktestxml" 
        CType(ctrl,  System.Web.UI.IAttributeAccessor).SetAttribute("type", "checkbox")

        return ctrl
    End Function

    ''' <summary>
    ''' Unlike chkIncPendBills, this check box carries its own Text, so the control renders the
    ''' matching label element itself.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlchkPharmOnly() as Global.System.Web.UI.WebControls.CheckBox
        Dim ctrl as Global.System.Web.UI.WebControls.CheckBox

        ctrl = new Global.System.Web.UI.WebControls.CheckBox

        Me.chkPharmOnly = ctrl
        ctrl.ApplyStyleSheetSkin(Me.Page)
        ctrl.ID = "chkPharmOnly" 
        ctrl.Text = "Pharmacy Bills only" 

        return ctrl
    End Function

    ''' <summary>
    ''' Table cell holding chkPharmOnly between two pieces of literal markup. With Visible set to
    ''' False, the cell and everything inside it emit no HTML at all until server code sets
    ''' trPharmOnly.Visible to True. The check box still exists on the server, and its field is
    ''' still set.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControltrPharmOnly() as Global.System.Web.UI.HtmlControls.HtmlTableCell
        Dim ctrl as Global.System.Web.UI.HtmlControls.HtmlTableCell

        ctrl = new Global.System.Web.UI.HtmlControls.HtmlTableCell("td")

        Me.trPharmOnly = ctrl
        ctrl.ID = "trPharmOnly" 
        ctrl.Visible = false
        CType(ctrl,  System.Web.UI.IAttributeAccessor).SetAttribute("style", "width: 50%")
        Dim __parser As System.Web.UI.IParserAccessor = CType(ctrl, System.Web.UI.IParserAccessor)
        Dim __ctrl As System.Web.UI.Control 

        ' CreateResourceBasedLiteralControl takes an offset, a length and an ASCII-only flag, and
        ' returns a literal whose text is that slice of the page's embedded string resource, not
        ' an inline string. The slices used here join end to end: 170779 + 307 = 171086, which is
        ' exactly where the first slice in tdWrite begins. Each later call starts at the previous
        ' offset plus length, so together they describe one continuous stretch of that resource.
        __ctrl = Me.CreateResourceBasedLiteralControl(170779, 307, true)
        __parser.AddParsedSubObject(__ctrl)
        Dim chkPharmOnly As Global.System.Web.UI.WebControls.CheckBox
        chkPharmOnly = __BuildControlchkPharmOnly()
        __parser.AddParsedSubObject(chkPharmOnly)
        ' This trailing literal closes a span element, so the cell's markup is well formed only
        ' together with the resource text placed before the check box.
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                        </span>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                "))

        return ctrl
    End Function

    ''' <summary>
    ''' chkIP, chkOPC, chkOPR, chkPharmacy and chkBilling are built the same way, and all start
    ''' Checked. A first visit therefore shows every category ticked; on postbacks, the state posted
    ''' by the browser replaces this default.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlchkIP() as Global.System.Web.UI.WebControls.CheckBox
        Dim ctrl as Global.System.Web.UI.WebControls.CheckBox

        ctrl = new Global.System.Web.UI.WebControls.CheckBox

        Me.chkIP = ctrl
        ctrl.ApplyStyleSheetSkin(Me.Page)
        ctrl.ID = "chkIP" 
        ctrl.Checked = true

        return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlchkOPC() as Global.System.Web.UI.WebControls.CheckBox
        Dim ctrl as Global.System.Web.UI.WebControls.CheckBox

        ctrl = new Global.System.Web.UI.WebControls.CheckBox

        Me.chkOPC = ctrl
        ctrl.ApplyStyleSheetSkin(Me.Page)
        ctrl.ID = "chkOPC" 
        ctrl.Checked = true

        return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlchkOPR() as Global.System.Web.UI.WebControls.CheckBox
        Dim ctrl as Global.System.Web.UI.WebControls.CheckBox

        ctrl = new Global.System.Web.UI.WebControls.CheckBox

        Me.chkOPR = ctrl
        ctrl.ApplyStyleSheetSkin(Me.Page)
        ctrl.ID = "chkOPR" 
        ctrl.Checked = true

        return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlchkPharmacy() as Global.System.Web.UI.WebControls.CheckBox
        Dim ctrl as Global.System.Web.UI.WebControls.CheckBox

        ctrl = new Global.System.Web.UI.WebControls.CheckBox

        Me.chkPharmacy = ctrl
        ctrl.ApplyStyleSheetSkin(Me.Page)
        ctrl.ID = "chkPharmacy" 
        ctrl.Checked = true

        return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlchkBilling() as Global.System.Web.UI.WebControls.CheckBox
        Dim ctrl as Global.System.Web.UI.WebControls.CheckBox

        ctrl = new Global.System.Web.UI.WebControls.CheckBox

        Me.chkBilling = ctrl
        ctrl.ApplyStyleSheetSkin(Me.Page)
        ctrl.ID = "chkBilling" 
        ctrl.Checked = true

        return ctrl
    End Function

    ''' <summary>
    ''' Cell gathering the five category check boxes. Each box is preceded by its own resource
    ''' slice, and the slices follow on directly: 171086 + 308 = 171394, 171394 + 271 = 171665,
    ''' 171665 + 295 = 171960, 171960 + 302 = 172262.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControltdWrite() as Global.System.Web.UI.HtmlControls.HtmlTableCell
        Dim ctrl as Global.System.Web.UI.HtmlControls.HtmlTableCell

        ctrl = new Global.System.Web.UI.HtmlControls.HtmlTableCell("td")

        Me.tdWrite = ctrl
        ctrl.ID = "tdWrite" 
        ' Width 50% matches trPharmOnly, the other td built in this class.
        CType(ctrl,  System.Web.UI.IAttributeAccessor).SetAttribute("style", "width: 50%; margin-right: 3px")
        Dim __parser As System.Web.UI.IParserAccessor = CType(ctrl, System.Web.UI.IParserAccessor)
        Dim __ctrl As System.Web.UI.Control 

        __ctrl = Me.CreateResourceBasedLiteralControl(171086, 308, true)
        __parser.AddParsedSubObject(__ctrl)
        Dim chkIP As Global.System.Web.UI.WebControls.CheckBox
        chkIP = __BuildControlchkIP()
        __parser.AddParsedSubObject(chkIP)

        __ctrl = Me.CreateResourceBasedLiteralControl(171394, 271, true)
        __parser.AddParsedSubObject(__ctrl)
        Dim chkOPC As Global.System.Web.UI.WebControls.CheckBox
        chkOPC = __BuildControlchkOPC()
        __parser.AddParsedSubObject(chkOPC)

        __ctrl = Me.CreateResourceBasedLiteralControl(171665, 295, true)
        __parser.AddParsedSubObject(__ctrl)
        Dim chkOPR As Global.System.Web.UI.WebControls.CheckBox
        chkOPR = __BuildControlchkOPR()
        __parser.AddParsedSubObject(chkOPR)

        __ctrl = Me.CreateResourceBasedLiteralControl(171960, 302, true)
        __parser.AddParsedSubObject(__ctrl)
        Dim chkPharmacy As Global.System.Web.UI.WebControls.CheckBox
        chkPharmacy = __BuildControlchkPharmacy()
        __parser.AddParsedSubObject(chkPharmacy)

        __ctrl = Me.CreateResourceBasedLiteralControl(172262, 313, true)
        __parser.AddParsedSubObject(__ctrl)
        Dim chkBilling As Global.System.Web.UI.WebControls.CheckBox
        chkBilling = __BuildControlchkBilling()
        __parser.AddParsedSubObject(chkBilling)
        ' The final inline literal supplies the visible word "Billing" after chkBilling and closes
        ' a span, so this caption belongs to the last box even though the box has no Text.
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                                        Billing</span>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                "))

        Return ctrl
    End Function

    ''' <summary>
    ''' rdobtnInclude and rdobtnExclude share GroupName "a". They render with the same name
    ''' attribute, so the browser keeps at most one of them selected.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlrdobtnInclude() as Global.System.Web.UI.WebControls.RadioButton
        Dim ctrl as Global.System.Web.UI.WebControls.RadioButton

        ctrl = new Global.System.Web.UI.WebControls.RadioButton

        Me.rdobtnInclude = ctrl
        ctrl.ApplyStyleSheetSkin(Me.Page)
        ctrl.ID = "rdobtnInclude" 
        ctrl.Text = "Based on TPA" 
        ' Include starts selected, so on a first visit the choice is "Based on TPA" until the user
        ' picks the other option.
        ctrl.Checked = true
        ctrl.GroupName = "a" 
        ' AutoPostBack makes selecting this option submit the page at once, so the server sees the
        ' change without a separate button. rdobtnExclude is set up the same way.
        ctrl.AutoPostBack = true
        ctrl.CssClass = "ChKinc" 

        return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlrdobtnExclude() as Global.System.Web.UI.WebControls.RadioButton
        Dim ctrl as Global.System.Web.UI.WebControls.RadioButton

        ctrl = new Global.System.Web.UI.WebControls.RadioButton

        Me.rdobtnExclude = ctrl
        ctrl.ApplyStyleSheetSkin(Me.Page)
        ctrl.ID = "rdobtnExclude" 
        ctrl.Text = "Based on Insurance Company" 
        ctrl.GroupName = "a" 
        ctrl.AutoPostBack = true

        return ctrl
    End Function

    ''' <summary>
    ''' Span that lays out the two radio buttons side by side, separated by whitespace literals,
    ''' with the same margins and cursor as trTpa1 and Span7.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlSpan3() as Global.System.Web.UI.HtmlControls.HtmlGenericControl
        Dim ctrl as Global.System.Web.UI.HtmlControls.HtmlGenericControl

        ctrl = new Global.System.Web.UI.HtmlControls.HtmlGenericControl("span")

        Me.Span3 = ctrl
        ctrl.ID = "Span3" 
        CType(ctrl,  System.Web.UI.IAttributeAccessor).SetAttribute("class", "InsLabel")
        CType(ctrl,  System.Web.UI.IAttributeAccessor).SetAttribute("style", "margin-left: 10px; padding-right: 25px; cursor: default;")
        Dim __parser As System.Web.UI.IParserAccessor= CType(ctrl, System.Web.UI.IParserAccessor)
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                        "))

        Dim rdobtnInclude As Global.System.Web.UI.WebControls.RadioButton
        rdobtnInclude = __BuildControlrdobtnInclude()
        __parser.AddParsedSubObject(rdobtnInclude)

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                        "))

        Dim rdobtnExclude As Global.System.Web.UI.WebControls.RadioButton
        rdobtnExclude = __BuildControlrdobtnExclude()
        __parser.AddParsedSubObject(rdobtnExclude)

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                    "))

        Return ctrl
    End Function

    ''' <summary>
    ''' AutoPostBack is on, so chkNetwork submits the page as soon as it is ticked or cleared. It
    ''' starts unchecked.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlchkNetwork() as Global.System.Web.UI.WebControls.CheckBox
        Dim ctrl as Global.System.Web.UI.WebControls.CheckBox

        ctrl = new Global.System.Web.UI.WebControls.CheckBox

        Me.chkNetwork = ctrl
        ctrl.ApplyStyleSheetSkin(Me.Page)
        ctrl.ID = "chkNetwork" 
        ctrl.Text = "Use Network Selection" 
        ctrl.AutoPostBack = true

        return ctrl
    End Function

    ''' <summary>
    ''' Span that holds only chkNetwork. Its 40px left margin indents it further than the 10px used
    ''' by the neighbouring spans.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlSpan4() as Global.System.Web.UI.HtmlControls.HtmlGenericControl
        Dim ctrl as Global.System.Web.UI.HtmlControls.HtmlGenericControl

        ctrl = new Global.System.Web.UI.HtmlControls.HtmlGenericControl("span")

        Me.Span4 = ctrl
        ctrl.ID = "Span4" 
        CType(ctrl,  System.Web.UI.IAttributeAccessor).SetAttribute("class", "InsLabel")
        CType(ctrl,  System.Web.UI.IAttributeAccessor).SetAttribute("style", "margin-left: 40px; padding-right: 25px; cursor: default; display: normal")
        Dim __parser As System.Web.UI.IParserAccessor= CType(ctrl, System.Web.UI.IParserAccessor)
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                        "))

        Dim chkNetwork As Global.System.Web.UI.WebControls.CheckBox
        chkNetwork = __BuildControlchkNetwork()
        __parser.AddParsedSubObject(chkNetwork)

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                    "))

        Return ctrl
    End Function

    ''' <summary>
    ''' Caption span reading "TPA". It is stored in trTpa1, so server code can restyle or hide it
    ''' separately from the input beside it.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControltrTpa1() as Global.System.Web.UI.HtmlControls.HtmlGenericControl
        Dim ctrl as Global.System.Web.UI.HtmlControls.HtmlGenericControl

        ctrl = new Global.System.Web.UI.HtmlControls.HtmlGenericControl("span")

        Me.trTpa1 = ctrl
        ctrl.ID = "trTpa1" 
        CType(ctrl,  System.Web.UI.IAttributeAccessor).SetAttribute("class", "InsLabel")
        CType(ctrl,  System.Web.UI.IAttributeAccessor).SetAttribute("style", "margin-left: 10px; padding-right: 25px; cursor: default;")
        Dim __parser As System.Web.UI.IParserAccessor= CType(ctrl, System.Web.UI.IParserAccessor)
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("TPA"))

        Return ctrl
    End Function

    ''' <summary>
    ''' Visible text input for the TPA name. Tabindex 4 places it before txtInsurance (5) in
    ''' keyboard order, and autocomplete off stops the browser from offering remembered entries.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlDiv_TPAName() as Global.System.Web.UI.HtmlControls.HtmlInputText
        Dim ctrl as Global.System.Web.UI.HtmlControls.HtmlInputText

        ctrl = new Global.System.Web.UI.HtmlControls.HtmlInputText

        Me.Div_TPAName = ctrl
        ctrl.ID = "Div_TPAName" 
        CType(ctrl,  System.Web.UI.IAttributeAccessor).SetAttribute("class", "TPANAME")
        CType(ctrl,  System.Web.UI.IAttributeAccessor).SetAttribute("type", "text")
        CType(ctrl,  System.Web.UI.IAttributeAccessor).SetAttribute("autocomplete", "off")
        CType(ctrl,  System.Web.UI.IAttributeAccessor).SetAttribute("tabindex", "4")
        CType(ctrl,  System.Web.UI.IAttributeAccessor).SetAttribute("style", "width: 30%;")

        return ctrl
    End Function

    ''' <summary>
    ''' Hidden input with no initial value. Whatever client code writes into it is posted back and
    ''' readable as hidTPACode.Value, without being shown to the user.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlhidTPACode() as Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl as Global.System.Web.UI.HtmlControls.HtmlInputHidden

        ctrl = new Global.System.Web.UI.HtmlControls.HtmlInputHidden

        Me.hidTPACode = ctrl
        ctrl.ID = "hidTPACode" 
        CType(ctrl,  System.Web.UI.IAttributeAccessor).SetAttribute("class", "TPACODE")
        CType(ctrl,  System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")

        return ctrl
    End Function

    ''' <summary>
    ''' Label captioned "Insurance Company". A Label given a single literal child uses that text as
    ''' its Text, so server code can change the caption through lblNurseStationName.Text.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControllblNurseStationName() as Global.System.Web.UI.WebControls.Label
        Dim ctrl as Global.System.Web.UI.WebControls.Label

        ctrl = new Global.System.Web.UI.WebControls.Label

        Me.lblNurseStationName = ctrl
        ctrl.ApplyStyleSheetSkin(Me.Page)
        ctrl.ID = "lblNurseStationName" 
        CType(ctrl,  System.Web.UI.IAttributeAccessor).SetAttribute("Style", " padding:5px; z-index: 1500;")
        Dim __parser As System.Web.UI.IParserAccessor = CType(ctrl, System.Web.UI.IParserAccessor)

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("Insurance Company"))

        return ctrl
    End Function

    ''' <summary>
    ''' Empty div hidden through inline display:none. Unlike Visible set to False, the element is
    ''' still sent to the browser, so client script can reveal it without a postback.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControldivNurseStationSel1() as Global.System.Web.UI.HtmlControls.HtmlGenericControl
        Dim ctrl as Global.System.Web.UI.HtmlControls.HtmlGenericControl

        ctrl = new Global.System.Web.UI.HtmlControls.HtmlGenericControl("div")

        Me.divNurseStationSel1 = ctrl
        ctrl.ID = "divNurseStationSel1" 
        CType(ctrl,  System.Web.UI.IAttributeAccessor).SetAttribute("class", "divNurseStationSel")
        CType(ctrl,  System.Web.UI.IAttributeAccessor).SetAttribute("style", "left: 9px;outline: 1px solid #989898;  margin-top: -20px; display: none; background-color: white; width: 400px")
        Dim __parser As System.Web.UI.IParserAccessor = CType(ctrl, System.Web.UI.IParserAccessor)
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                            "))

        Return ctrl
    End Function

    ''' <summary>
    ''' Clickable span titled "Select Insurance Company". It holds the caption label, a resource
    ''' slice starting at 172262 + 313 = 172575 (continuing the tdWrite run), and then the hidden
    ''' div. Absolute positioning and z-index 100 lift it above the surrounding content.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlBTNprocedure() as Global.System.Web.UI.HtmlControls.HtmlGenericControl
        Dim ctrl as Global.System.Web.UI.HtmlControls.HtmlGenericControl

        ctrl = new Global.System.Web.UI.HtmlControls.HtmlGenericControl("span")

        Me.BTNprocedure = ctrl
        ctrl.ID = "BTNprocedure" 
        CType(ctrl,  System.Web.UI.IAttributeAccessor).SetAttribute("title", "Select Insurance Company")
        CType(ctrl,  System.Web.UI.IAttributeAccessor).SetAttribute("class", "InsLabel")
        ' Line-height 0px together with absolute positioning keeps the span from taking vertical
        ' space in the row, so the caption overlays the area next to the inputs.
        CType(ctrl,  System.Web.UI.IAttributeAccessor).SetAttribute("style", "cursor: pointer; margin-left: 10px; padding: 3px 0px; color: #27292B; position: absolute; line-height: 0px; z-index: 100; background-color: white;")
        Dim __parser As System.Web.UI.IParserAccessor= CType(ctrl, System.Web.UI.IParserAccessor)
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                            "))

        Dim lblNurseStationName As Global.System.Web.UI.WebControls.Label
        lblNurseStationName = __BuildControllblNurseStationName()
        __parser.AddParsedSubObject(lblNurseStationName)

        Dim __ctrl As System.Web.UI.Control 

        __ctrl = Me.CreateResourceBasedLiteralControl(172575, 333, true)
        __parser.AddParsedSubObject(__ctrl)

        Dim divNurseStationSel1 As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        divNurseStationSel1 = __BuildControldivNurseStationSel1()
        __parser.AddParsedSubObject(divNurseStationSel1)

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                        "))

        Return ctrl
    End Function

    ''' <summary>
    ''' Span grouping the TPA row. Its four pieces are caption, name box, hidden value and selector
    ''' span, added and rendered in that order.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControltrTpa() as Global.System.Web.UI.HtmlControls.HtmlGenericControl
        Dim ctrl as Global.System.Web.UI.HtmlControls.HtmlGenericControl

        ctrl = new Global.System.Web.UI.HtmlControls.HtmlGenericControl("span")

        Me.trTpa = ctrl
        ctrl.ID = "trTpa" 
        Dim __parser As System.Web.UI.IParserAccessor= CType(ctrl, System.Web.UI.IParserAccessor)

        Dim trTpa1 As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        trTpa1 = __BuildControltrTpa1()
        __parser.AddParsedSubObject(trTpa1)

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                        "))

        Dim Div_TPAName As Global.System.Web.UI.HtmlControls.HtmlInputText
        Div_TPAName = __BuildControlDiv_TPAName()
        __parser.AddParsedSubObject(Div_TPAName)

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                        "))

        Dim hidTPACode As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        hidTPACode = __BuildControlhidTPACode()
        __parser.AddParsedSubObject(hidTPACode)

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                        "))

        Dim BTNprocedure As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        BTNprocedure = __BuildControlBTNprocedure()
        __parser.AddParsedSubObject(BTNprocedure)

        Return ctrl
    End Function

    ''' <summary>
    ''' Caption span reading "Insurance", styled the same as trTpa1 so the two rows line up.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlSpan7() as Global.System.Web.UI.HtmlControls.HtmlGenericControl
        Dim ctrl as Global.System.Web.UI.HtmlControls.HtmlGenericControl

        ctrl = new Global.System.Web.UI.HtmlControls.HtmlGenericControl("span")

        Me.Span7 = ctrl
        ctrl.ID = "Span7" 
        CType(ctrl,  System.Web.UI.IAttributeAccessor).SetAttribute("class", "InsLabel")
        CType(ctrl,  System.Web.UI.IAttributeAccessor).SetAttribute("style", "margin-left: 10px; padding-right: 25px; cursor: default;")
        Dim __parser As System.Web.UI.IParserAccessor= CType(ctrl, System.Web.UI.IParserAccessor)
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("Insurance"))

        Return ctrl
    End Function

    ''' <summary>
    ''' Visible text input for the insurance company. Tabindex 5 puts it right after Div_TPAName in
    ''' tab order.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControltxtInsurance() as Global.System.Web.UI.HtmlControls.HtmlInputText
        Dim ctrl as Global.System.Web.UI.HtmlControls.HtmlInputText

        ctrl = new Global.System.Web.UI.HtmlControls.HtmlInputText

        Me.txtInsurance = ctrl
        ctrl.ID = "txtInsurance" 
        CType(ctrl,  System.Web.UI.IAttributeAccessor).SetAttribute("autocomplete", "off")
        CType(ctrl,  System.Web.UI.IAttributeAccessor).SetAttribute("class", "TXTINSURANCE")
        CType(ctrl,  System.Web.UI.IAttributeAccessor).SetAttribute("style", "width: 30%")
        CType(ctrl,  System.Web.UI.IAttributeAccessor).SetAttribute("tabindex", "5")
        CType(ctrl,  System.Web.UI.IAttributeAccessor).SetAttribute("type", "text")

        return ctrl
    End Function

    ''' <summary>
    ''' Hidden companion of txtInsurance, built the same way as hidTPACode. It starts empty, and any
    ''' client-set value reaches the server on postback.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlHidInsCode() as Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl as Global.System.Web.UI.HtmlControls.HtmlInputHidden

        ctrl = new Global.System.Web.UI.HtmlControls.HtmlInputHidden

        Me.HidInsCode = ctrl
        ctrl.ID = "HidInsCode" 
        CType(ctrl,  System.Web.UI.IAttributeAccessor).SetAttribute("class", "INSCODE")
        CType(ctrl,  System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")

        return ctrl
    End Function

    ''' <summary>
    ''' Label showing "Network". As with lblNurseStationName, the literal child becomes its Text.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControllblInsNetwork() as Global.System.Web.UI.WebControls.Label
        Dim ctrl as Global.System.Web.UI.WebControls.Label

        ctrl = new Global.System.Web.UI.WebControls.Label

        Me.lblInsNetwork = ctrl
        ctrl.ApplyStyleSheetSkin(Me.Page)
        ctrl.ID = "lblInsNetwork" 
        CType(ctrl,  System.Web.UI.IAttributeAccessor).SetAttribute("Style", "margin-top: 10px; z-index: 1500;")
        Dim __parser As System.Web.UI.IParserAccessor = CType(ctrl, System.Web.UI.IParserAccessor)

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("Network"))

        return ctrl
    End Function

    ''' <summary>
    ''' Div hidden by CSS that shares the divNurseStationSel class with divNurseStationSel1, so
    ''' rules for that class style both. LGShadow is an additional class on this div only.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControldivInNetwork() as Global.System.Web.UI.HtmlControls.HtmlGenericControl
        Dim ctrl as Global.System.Web.UI.HtmlControls.HtmlGenericControl

        ctrl = new Global.System.Web.UI.HtmlControls.HtmlGenericControl("div")

        Me.divInNetwork = ctrl
        ctrl.ID = "divInNetwork" 
        CType(ctrl,  System.Web.UI.IAttributeAccessor).SetAttribute("class", "LGShadow  divNurseStationSel")
        CType(ctrl,  System.Web.UI.IAttributeAccessor).SetAttribute("style", "display: none; margin-top: -20px; margin-left: -8px; border: 1px solid gray; width: 400px")
        Dim __parser As System.Web.UI.IParserAccessor = CType(ctrl, System.Web.UI.IParserAccessor)
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                                "))

        Return ctrl
    End Function

    ''' <summary>
    ''' Span titled "Select Network" whose literal slice starts at 172575 + 333 = 172908. Its layout
    ''' mirrors BTNprocedure, except for wider horizontal padding.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlBtnInsurane() as Global.System.Web.UI.HtmlControls.HtmlGenericControl
        Dim ctrl as Global.System.Web.UI.HtmlControls.HtmlGenericControl

        ctrl = new Global.System.Web.UI.HtmlControls.HtmlGenericControl("span")

        Me.BtnInsurane = ctrl
        ctrl.ID = "BtnInsurane" 
        CType(ctrl,  System.Web.UI.IAttributeAccessor).SetAttribute("title", "Select Network")
        CType(ctrl,  System.Web.UI.IAttributeAccessor).SetAttribute("class", "InsLabel")
        ' With Visible set to False, nothing in this subtree reaches the browser, including
        ' lblInsNetwork and divInNetwork, until server code sets BtnInsurane.Visible to True.
        ' Client script alone cannot reveal it.
        ctrl.Visible = false
        CType(ctrl,  System.Web.UI.IAttributeAccessor).SetAttribute("style", "cursor: pointer; margin-left: 10px; padding: 4px 8px; color: #27292B; position: absolute; line-height: 0px; z-index: 100; background-color: white;")
        Dim __parser As System.Web.UI.IParserAccessor= CType(ctrl, System.Web.UI.IParserAccessor)
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                                "))

        Dim lblInsNetwork As Global.System.Web.UI.WebControls.Label
        lblInsNetwork = __BuildControllblInsNetwork()
        __parser.AddParsedSubObject(lblInsNetwork)

        Dim __ctrl As System.Web.UI.Control 

        __ctrl = Me.CreateResourceBasedLiteralControl(172908, 330, true)
        __parser.AddParsedSubObject(__ctrl)

        Dim divInNetwork As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        divInNetwork = __BuildControldivInNetwork()
        __parser.AddParsedSubObject(divInNetwork)

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                            "))

        Return ctrl
    End Function

    ''' <summary>
    ''' Span grouping the insurance row in the same order as trTpa: caption, input, hidden value,
    ''' selector.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControltrInsurance() as Global.System.Web.UI.HtmlControls.HtmlGenericControl
        Dim ctrl as Global.System.Web.UI.HtmlControls.HtmlGenericControl

        ctrl = new Global.System.Web.UI.HtmlControls.HtmlGenericControl("span")

        Me.trInsurance = ctrl
        ctrl.ID = "trInsurance" 
        Dim __parser As System.Web.UI.IParserAccessor= CType(ctrl, System.Web.UI.IParserAccessor)

        Dim Span7 As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        Span7 = __BuildControlSpan7()
        __parser.AddParsedSubObject(Span7)

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                            "))

        Dim txtInsurance As Global.System.Web.UI.HtmlControls.HtmlInputText
        txtInsurance = __BuildControltxtInsurance()
        __parser.AddParsedSubObject(txtInsurance)

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                            "))

        Dim HidInsCode As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        HidInsCode = __BuildControlHidInsCode()
        __parser.AddParsedSubObject(HidInsCode)

        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                                            "))

        Dim BtnInsurane As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        BtnInsurane = __BuildControlBtnInsurane()
        __parser.AddParsedSubObject(BtnInsurane)

        Return ctrl
    End Function

    ''' <summary>
    ''' Server Button rendered as a submit input. Clicking it posts the whole form back to the page,
    ''' including the check boxes, radio buttons, text boxes and hidden fields above.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlbtnProcess() as Global.System.Web.UI.WebControls.Button
        Dim ctrl as Global.System.Web.UI.WebControls.Button

        ctrl = new Global.System.Web.UI.WebControls.Button

        Me.btnProcess = ctrl
        ctrl.ApplyStyleSheetSkin(Me.Page)
        ctrl.ID = "btnProcess" 
        ctrl.Text = "Process" 
        ctrl.CssClass = "NewButton" 
        CType(ctrl,  System.Web.UI.IAttributeAccessor).SetAttribute("Style", "width: 100px; height: 30px;margin-top:1px;")

        return ctrl
    End Function

    ''' <summary>
    ''' HTML button of type "button", which does not submit the form by itself, so any effect of
    ''' clicking it depends on script.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlbtnCancel() as Global.System.Web.UI.HtmlControls.HtmlInputButton
        Dim ctrl as Global.System.Web.UI.HtmlControls.HtmlInputButton

        ctrl = new Global.System.Web.UI.HtmlControls.HtmlInputButton

        Me.btnCancel = ctrl
        CType(ctrl,  System.Web.UI.IAttributeAccessor).SetAttribute("type", "button")
        ctrl.ID = "btnCancel" 
        ' Accesskey "C" matches the "[Alt+C]" hint written into the caption. If either one
        ' changes, the other must change with it to stay accurate.
        CType(ctrl,  System.Web.UI.IAttributeAccessor).SetAttribute("accesskey", "C")
        CType(ctrl,  System.Web.UI.IAttributeAccessor).SetAttribute("class", "NewButton")
        CType(ctrl,  System.Web.UI.IAttributeAccessor).SetAttribute("style", "width: 100px; height: 30px;margin-top:1px;")
        CType(ctrl,  System.Web.UI.IAttributeAccessor).SetAttribute("title", "Clear")
        ctrl.Value = "Clear[Alt+C]" 

        return ctrl
    End Function

End Class
End Namespace
