Namespace ASP
<Global.System.Runtime.CompilerServices.CompilerGlobalScopeAttribute()>  _
Partial Public Class insurance_eclaim_aspx
    Inherits Global.Insurance_EClaimHome
    
    ''' <summary>
    ''' Shared across every instance of the page class; it is set to True only after both shared
    ''' fields below are filled, so the setup block in the constructor runs on the first
    ''' construction and is skipped after that.
    ''' </summary>
    Private Shared __initialized As Boolean
    
    ''' <summary>
    ''' Filled once from ReadStringResource and kept for the life of the class; the
    ''' WriteUTF8ResourceString calls in __Render__control2 write slices of the page's string
    ''' resource by offset and length.
    ''' </summary>
    Private Shared __stringResource As Object
    
    ''' <summary>
    ''' Holds the wrapped list of the two paths the page depends on, built once in the constructor
    ''' and shared by all instances.
    ''' </summary>
    Private Shared __fileDependencies As Object
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Sub New()
        MyBase.New
        ' Set on every instance, before the one-time shared setup, so each page object reports the
        ' same app-relative path that is also the first dependency below.
        Me.AppRelativeVirtualPath = "~/Insurance/EClaim.aspx"
        If (insurance_eclaim_aspx.__initialized = False) Then
            ' Read only on the first construction; later instances reuse the shared value instead
            ' of reading the resource again.
            insurance_eclaim_aspx.__stringResource = Me.ReadStringResource
            Dim dependencies() As String
            ' ReDim with an upper bound of 1 gives a two-element array, indexes 0 and 1, which the
            ' next two lines fill exactly.
            ReDim dependencies(1)
            dependencies(0) = "~/Insurance/EClaim.aspx"
            dependencies(1) = "~/Insurance/EClaim.aspx.vb"
            insurance_eclaim_aspx.__fileDependencies = GetWrappedFileDependencies(dependencies)
            ' Setting the flag last means a constructor that throws partway through leaves it
            ' False, so the next construction repeats the whole block.
            insurance_eclaim_aspx.__initialized = True
        End If
        ' This runs outside the one-time block, so every request's page object sets it;
        ' ScriptTimeout is in seconds, and 30000000 seconds is about 30000000 / 86400 ≈ 347 days.
        Me.Server.ScriptTimeout = 30000000
    End Sub
    
    ''' <summary>
    ''' Returning False turns off name-based wiring of page events, so a handler such as Page_Load
    ''' runs only if it is attached explicitly, for example with Handles.
    ''' </summary>
    Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
        Get
            Return False
        End Get
    End Property
    
    '''<summary>
    '''__BuildControl__control3 builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControl__control3() As Global.System.Web.UI.HtmlControls.HtmlMeta
        ' Builds the meta element that declares the content type and UTF-8 charset; it becomes
        ' child 0 of the head and is rendered first by __Render__control2.
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlMeta
        ctrl = New Global.System.Web.UI.HtmlControls.HtmlMeta
        ctrl.Attributes("http-equiv") = "Content-Type"
        ctrl.Content = "text/html; charset=utf-8"
        Return ctrl
    End Function
    
    '''<summary>
    '''__BuildControl__control4 builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControl__control4() As Global.System.Web.UI.HtmlControls.HtmlMeta
        ' Builds the viewport meta element, child 1 of the head, so the page scales to the device
        ' width at zoom 1.0.
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlMeta
        ctrl = New Global.System.Web.UI.HtmlControls.HtmlMeta
        ctrl.Name = "viewport"
        ctrl.Content = "width=device-width, initial-scale=1.0"
        Return ctrl
    End Function
    
    '''<summary>
    '''__BuildControl__control5 builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControl__control5() As Global.System.Web.UI.HtmlControls.HtmlTitle
        ' The title text is added as a LiteralControl child through IParserAccessor, the same path
        ' markup content takes, so it renders between the title tags; this is child 2 of the head.
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlTitle
        ctrl = New Global.System.Web.UI.HtmlControls.HtmlTitle
        Dim parser As Global.System.Web.UI.IParserAccessor = CType(ctrl, Global.System.Web.UI.IParserAccessor)
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl("Ellíder EMR - Easy to Use Web EMR for your clinical requirements."))
        Return ctrl
    End Function
    
    '''<summary>
    '''__BuildControl__control6 builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControl__control6() As Global.System.Web.UI.HtmlControls.HtmlLink
        ' Favicon link, child 3 of the head; the href is relative to the page's folder, so
        ' "../Img" resolves against the folder above the one holding EClaim.aspx.
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlLink
        ctrl = New Global.System.Web.UI.HtmlControls.HtmlLink
        ctrl.Attributes("rel") = "shortcut icon"
        ctrl.Href = "../Img/favicon.ico"
        Return ctrl
    End Function
    
    '''<summary>
    '''__BuildControl__control7 builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControl__control7() As Global.System.Web.UI.HtmlControls.HtmlLink
        ' Child 4 of the head; this link carries rel but no type attribute, unlike most of the
        ' links that follow.
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlLink
        ctrl = New Global.System.Web.UI.HtmlControls.HtmlLink
        ctrl.Href = "../jqueryui/css/cupertino/jquery-ui-1.10.0.custom.css"
        ctrl.Attributes("rel") = "stylesheet"
        Return ctrl
    End Function
    
    '''<summary>
    '''__BuildControl__control8 builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControl__control8() As Global.System.Web.UI.HtmlControls.HtmlLink
        ' Child 5 of the head, a stylesheet link with an explicit text/css type.
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlLink
        ctrl = New Global.System.Web.UI.HtmlControls.HtmlLink
        ctrl.Attributes("rel") = "stylesheet"
        ctrl.Attributes("type") = "text/css"
        ctrl.Href = "../css/EMRdemo.css"
        Return ctrl
    End Function
    
    '''<summary>
    '''__BuildControl__control9 builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControl__control9() As Global.System.Web.UI.HtmlControls.HtmlLink
        ' Child 6 of the head, rendered right after the stylesheet from __BuildControl__control8.
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlLink
        ctrl = New Global.System.Web.UI.HtmlControls.HtmlLink
        ctrl.Attributes("rel") = "stylesheet"
        ctrl.Attributes("type") = "text/css"
        ctrl.Href = "../css/EMRpatientRecord.css"
        Return ctrl
    End Function
    
    '''<summary>
    '''__BuildControl__control10 builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControl__control10() As Global.System.Web.UI.HtmlControls.HtmlLink
        ' Child 7 of the head; its href is the same stylesheet path as the one in
        ' __BuildControl__control7.
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlLink
        ctrl = New Global.System.Web.UI.HtmlControls.HtmlLink
        ctrl.Href = "../jqueryui/css/cupertino/jquery-ui-1.10.0.custom.css"
        ctrl.Attributes("rel") = "stylesheet"
        Return ctrl
    End Function
    
    '''<summary>
    '''__BuildControl__control11 builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControl__control11() As Global.System.Web.UI.HtmlControls.HtmlLink
        ' Child 8 of the head; unlike the other links its href has no "../" prefix, so it resolves
        ' against the page's own folder.
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlLink
        ctrl = New Global.System.Web.UI.HtmlControls.HtmlLink
        ctrl.Href = "css/StyleForms.css"
        ctrl.Attributes("rel") = "stylesheet"
        ctrl.Attributes("type") = "text/css"
        Return ctrl
    End Function
    
    '''<summary>
    '''__BuildControl__control12 builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControl__control12() As Global.System.Web.UI.HtmlControls.HtmlLink
        ' Child 9 of the head; it is the last child rendered before the first resource slice is
        ' written.
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlLink
        ctrl = New Global.System.Web.UI.HtmlControls.HtmlLink
        ctrl.Href = "../CSS/jquery.datetimepicker.css"
        ctrl.Attributes("rel") = "stylesheet"
        ctrl.Attributes("type") = "text/css"
        Return ctrl
    End Function
    
    '''<summary>
    '''__BuildControl__control13 builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControl__control13() As Global.System.Web.UI.HtmlControls.HtmlLink
        ' Child 10 of the head; in __Render__control2 it is written between the first resource
        ' slice and the literal dataTables script tag.
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlLink
        ctrl = New Global.System.Web.UI.HtmlControls.HtmlLink
        ctrl.Href = "../css/EMRStyle.css"
        ctrl.Attributes("rel") = "stylesheet"
        ctrl.Attributes("type") = "text/css"
        Return ctrl
    End Function
    
    '''<summary>
    '''__BuildControl__control14 builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControl__control14() As Global.System.Web.UI.HtmlControls.HtmlLink
        ' Child 11 of the head, rendered just before the large resource slice that starts at
        ' offset 618.
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlLink
        ctrl = New Global.System.Web.UI.HtmlControls.HtmlLink
        ctrl.Href = "../jqueryui/css/cupertino/jquery-ui-1.10.0.custom.css"
        ctrl.Attributes("rel") = "stylesheet"
        ctrl.Attributes("type") = "text/css"
        Return ctrl
    End Function
    
    '''<summary>
    '''__BuildControl__control15 builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControl__control15() As Global.System.Web.UI.HtmlControls.HtmlLink
        ' Child 12 of the head and the last one added; its href is set to an empty string.
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlLink
        ctrl = New Global.System.Web.UI.HtmlControls.HtmlLink
        ctrl.Attributes("rel") = "stylesheet"
        ctrl.Href = ""
        ctrl.Attributes("type") = "text/css"
        Return ctrl
    End Function
    
    '''<summary>
    '''__BuildControl__control2 builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControl__control2() As Global.System.Web.UI.HtmlControls.HtmlHead
        ' Builds the head element and adds thirteen children in a fixed order; __Render__control2
        ' addresses them only by index, so adding, removing or reordering a child here shifts
        ' every index there and puts links and resource text out of place.
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlHead
        ctrl = New Global.System.Web.UI.HtmlControls.HtmlHead("head")
        Dim __ctrl3 As Global.System.Web.UI.HtmlControls.HtmlMeta
        __ctrl3 = Me.__BuildControl__control3
        Dim __ctrl12 As Global.System.Web.UI.HtmlControls.HtmlLink
        Dim __ctrl13 As Global.System.Web.UI.HtmlControls.HtmlLink
        Dim __ctrl14 As Global.System.Web.UI.HtmlControls.HtmlLink
        Dim __ctrl15 As Global.System.Web.UI.HtmlControls.HtmlLink
        Dim __ctrl4 As Global.System.Web.UI.HtmlControls.HtmlMeta
        Dim __ctrl5 As Global.System.Web.UI.HtmlControls.HtmlTitle
        Dim __ctrl6 As Global.System.Web.UI.HtmlControls.HtmlLink
        Dim __ctrl7 As Global.System.Web.UI.HtmlControls.HtmlLink
        Dim __ctrl8 As Global.System.Web.UI.HtmlControls.HtmlLink
        Dim __ctrl9 As Global.System.Web.UI.HtmlControls.HtmlLink
        Dim __ctrl10 As Global.System.Web.UI.HtmlControls.HtmlLink
        Dim __ctrl11 As Global.System.Web.UI.HtmlControls.HtmlLink
        ' Children go in through IParserAccessor.AddParsedSubObject, the same route parsed markup
        ' uses, so each one lands in ctrl.Controls in call order: __ctrl3 at index 0 through
        ' __ctrl15 at index 12.
        Dim parser As Global.System.Web.UI.IParserAccessor = CType(ctrl, Global.System.Web.UI.IParserAccessor)
        ' __ctrl3 was built above the declarations but is added here, first, which keeps it at
        ' index 0.
        parser.AddParsedSubObject(__ctrl3)
        __ctrl4 = Me.__BuildControl__control4
        parser.AddParsedSubObject(__ctrl4)
        __ctrl5 = Me.__BuildControl__control5
        parser.AddParsedSubObject(__ctrl5)
        __ctrl6 = Me.__BuildControl__control6
        parser.AddParsedSubObject(__ctrl6)
        __ctrl7 = Me.__BuildControl__control7
        parser.AddParsedSubObject(__ctrl7)
        __ctrl8 = Me.__BuildControl__control8
        parser.AddParsedSubObject(__ctrl8)
        __ctrl9 = Me.__BuildControl__control9
        parser.AddParsedSubObject(__ctrl9)
        __ctrl10 = Me.__BuildControl__control10
        parser.AddParsedSubObject(__ctrl10)
        __ctrl11 = Me.__BuildControl__control11
        parser.AddParsedSubObject(__ctrl11)
        __ctrl12 = Me.__BuildControl__control12
        parser.AddParsedSubObject(__ctrl12)
        __ctrl13 = Me.__BuildControl__control13
        parser.AddParsedSubObject(__ctrl13)
        __ctrl14 = Me.__BuildControl__control14
        parser.AddParsedSubObject(__ctrl14)
        __ctrl15 = Me.__BuildControl__control15
        parser.AddParsedSubObject(__ctrl15)
        ' Replacing the default child rendering with __Render__control2 lets the head write raw
        ' resource text and runtime values between its children instead of rendering the children
        ' back to back.
        ctrl.SetRenderMethodDelegate(New Global.System.Web.UI.RenderMethod(AddressOf Me.__Render__control2))
        Return ctrl
    End Function
    
    ''' <summary>
    ''' Renders the head by writing its children by index, interleaved with resource slices and
    ''' values computed per request; the indices map to the order set in __BuildControl__control2 (0
    ''' content-type meta, 1 viewport meta, 2 title, 3 favicon, 4 to 12 the stylesheet links).
    ''' </summary>
    Private Sub __Render__control2(ByVal __w As Global.System.Web.UI.HtmlTextWriter, ByVal parameterContainer As Global.System.Web.UI.Control)
        ' Children 0 to 9 are written in a row with nothing between them, so the meta tags, title
        ' and the first seven links appear in the order they were added.
        parameterContainer.Controls(0).RenderControl(__w)
        parameterContainer.Controls(1).RenderControl(__w)
        parameterContainer.Controls(2).RenderControl(__w)
        parameterContainer.Controls(3).RenderControl(__w)
        parameterContainer.Controls(4).RenderControl(__w)
        parameterContainer.Controls(5).RenderControl(__w)
        parameterContainer.Controls(6).RenderControl(__w)
        parameterContainer.Controls(7).RenderControl(__w)
        parameterContainer.Controls(8).RenderControl(__w)
        parameterContainer.Controls(9).RenderControl(__w)
        ' The resource slices are contiguous, since each starts where the previous one ended: 0 +
        ' 618 = 618, 618 + 95517 = 96135, 96135 + 2587 = 98722, 98722 + 17982 = 116704, 116704 +
        ' 8782 = 125486, and the last ends at 125486 + 29042 = 154528. Changing one length without
        ' moving the following offsets would cut or repeat text.
        Me.WriteUTF8ResourceString(__w, 0, 618, true)
        parameterContainer.Controls(10).RenderControl(__w)
        ' A literal script tag written directly to the output; the closing tag is split across two
        ' string parts only because of the line continuation, and the two halves join into one
        ' tag.
        __w.Write(Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "        <script type=""text/javascript"" src=""../jqueryui/js/jquery.dataTables.js""></s" & _ 
                "cript>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "   ")
        parameterContainer.Controls(11).RenderControl(__w)
        ' The largest slice, 95517 characters long, sits between children 11 and 12.
        Me.WriteUTF8ResourceString(__w, 618, 95517, true)
        parameterContainer.Controls(12).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 96135, 2587, true)
        ' sAllowedTypes is written as is, between two resource slices, so its text becomes part of
        ' the output at exactly this point with no encoding applied here.
        __w.Write(sAllowedTypes)
        Me.WriteUTF8ResourceString(__w, 98722, 17982, true)
        ' Uses the server's current date and current culture, so the day is two digits, the month
        ' is an abbreviated name whose text depends on that culture, and the year has four digits;
        ' the value closes a quoted string that the previous resource slice opens.
        __w.Write(DateTime.Today.ToString("dd MMM yyyy"))
        ' Closes that quoted value with "');", adds two line breaks and starts a script line that
        ' begins with //, so the date written next sits inside a commented-out line.
        __w.Write("');"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"            //$('#txt"& _ 
                "SelectedDate').val('")
        ' The same date again, in numeric form: day 5 of month 3 gives "05-03-" followed by the
        ' four-digit year.
        __w.Write(DateTime.Today.ToString("dd-MM-yyyy"))
        Me.WriteUTF8ResourceString(__w, 116704, 8782, true)
        ' Request("DoCode") searches query string, form, cookies and server variables in turn;
        ' JavaScriptStringEncode escapes quotes, backslashes and control characters so the value
        ' can sit inside a script string literal, and it returns an empty string when the key is
        ' absent and the value is Nothing.
        __w.Write(Global.System.Web.HttpUtility.JavaScriptStringEncode(Request("DoCode")))
        ' The closing slice; nothing is written after it, so it finishes the head's output.
        Me.WriteUTF8ResourceString(__w, 125486, 29042, true)
    End Sub
    
    '''<summary>
    '''__BuildControlScriptManager1 builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControlScriptManager1() As Global.System.Web.UI.ScriptManager
        ' The new control is stored in the ScriptManager1 field before its ID is set, so page code
        ' reaches it through that field.
        Dim ctrl As Global.System.Web.UI.ScriptManager
        ctrl = New Global.System.Web.UI.ScriptManager
        Me.ScriptManager1 = ctrl
        ctrl.ID = "ScriptManager1"
        ' AsyncPostBackTimeout is in seconds, so 2500 allows an asynchronous postback about 2500 /
        ' 60 ≈ 41.7 minutes before the client gives up.
        ctrl.AsyncPostBackTimeout = 2500
        Return ctrl
    End Function
    
    '''<summary>
    '''__BuildControlhidheight builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControlhidheight() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        ' A hidden input kept in the hidheight field; it is nested inside the lblVisitDate label,
        ' not placed directly in the form.
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        ctrl = New Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Me.hidheight = ctrl
        ' Writes type="hidden" as an attribute as well, so the rendered input stays hidden.
        ctrl.Attributes("type") = "hidden"
        ctrl.ID = "hidheight"
        Return ctrl
    End Function
    
    '''<summary>
    '''__BuildControlhidrsumheight builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControlhidrsumheight() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        ' Second hidden input, kept in the hidrsumheight field and built the same way as
        ' hidheight; both are children of lblVisitDate.
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        ctrl = New Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Me.hidrsumheight = ctrl
        ctrl.Attributes("type") = "hidden"
        ctrl.ID = "hidrsumheight"
        Return ctrl
    End Function
    
    '''<summary>
    '''__BuildControllblVisitDate builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControllblVisitDate() As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        ' Builds a label element whose children, in order, are whitespace, hidheight, whitespace,
        ' hidrsumheight and whitespace, giving Controls indices 0 to 4 with the two inputs at 1
        ' and 3.
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        ctrl = New Global.System.Web.UI.HtmlControls.HtmlGenericControl("label")
        Me.lblVisitDate = ctrl
        ctrl.ID = "lblVisitDate"
        Dim __ctrl As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim __ctrl_2 As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim parser As Global.System.Web.UI.IParserAccessor = CType(ctrl, Global.System.Web.UI.IParserAccessor)
        ' The whitespace literals keep the line breaks and indentation of the markup, so the
        ' rendered HTML keeps that layout.
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                "))
        __ctrl = Me.__BuildControlhidheight
        parser.AddParsedSubObject(__ctrl)
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                "))
        __ctrl_2 = Me.__BuildControlhidrsumheight
        parser.AddParsedSubObject(__ctrl_2)
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl("" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "            "))
        Return ctrl
    End Function
    
    '''<summary>
    '''__BuildControlButton2 builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControlButton2() As Global.System.Web.UI.HtmlControls.HtmlInputButton
        ' An HtmlInputButton of type button, so a click does not submit the form by itself; its
        ' caption comes from Value.
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlInputButton
        ctrl = New Global.System.Web.UI.HtmlControls.HtmlInputButton
        Me.Button2 = ctrl
        ctrl.Attributes("type") = "button"
        ctrl.ID = "Button2"
        ctrl.Value = "Patient Details"
        ' An inline style set as an attribute; it stretches the button to full width with
        ' left-aligned bold text.
        ctrl.Attributes("style") = "background-color: #ececec; border: 1px solid #B0B0B0;box-shadow:none; width: 100%; p"& _ 
            "adding: 5px; margin-left: 0px; cursor: pointer; text-align: left; font-weight: bo"& _ 
            "ld;"
        Return ctrl
    End Function
    
    '''<summary>
    '''__BuildControlLabel2 builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControlLabel2() As Global.System.Web.UI.WebControls.Label
        ' Each WebControls.Label here follows the same pattern: stored in its field, then the
        ' theme skin is applied, then ID and Text are set. Because Text is assigned after
        ' ApplyStyleSheetSkin, the value set here overrides any Text a skin supplies.
        Dim ctrl As Global.System.Web.UI.WebControls.Label
        ctrl = New Global.System.Web.UI.WebControls.Label
        Me.Label2 = ctrl
        ctrl.ApplyStyleSheetSkin(Me.Page)
        ctrl.ID = "Label2"
        ctrl.Text = "Patient ID"
        Return ctrl
    End Function
    
    '''<summary>
    '''__BuildControllblptnos builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControllblptnos() As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        ' Each lbl label here is an empty HTML label element with a blank class and a 12px font
        ' size; anything it shows has to be set on its field after it is built.
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        ctrl = New Global.System.Web.UI.HtmlControls.HtmlGenericControl("label")
        Me.lblptnos = ctrl
        ctrl.ID = "lblptnos"
        ctrl.Attributes("class") = ""
        ctrl.Attributes("style") = "font-size: 12px;"
        Return ctrl
    End Function
    
    '''<summary>
    '''__BuildControlLabel13 builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControlLabel13() As Global.System.Web.UI.WebControls.Label
        ' Caption label with the text "Invoice No"; the value label lblInvN is built next, the
        ' same caption-then-value pairing used throughout.
        Dim ctrl As Global.System.Web.UI.WebControls.Label
        ctrl = New Global.System.Web.UI.WebControls.Label
        Me.Label13 = ctrl
        ctrl.ApplyStyleSheetSkin(Me.Page)
        ctrl.ID = "Label13"
        ctrl.Text = "Invoice No"
        Return ctrl
    End Function
    
    '''<summary>
    '''__BuildControllblInvN builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControllblInvN() As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        ' Value label stored in the lblInvN field; it starts empty.
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        ctrl = New Global.System.Web.UI.HtmlControls.HtmlGenericControl("label")
        Me.lblInvN = ctrl
        ctrl.ID = "lblInvN"
        ctrl.Attributes("class") = ""
        ctrl.Attributes("style") = "font-size: 12px;"
        Return ctrl
    End Function
    
    '''<summary>
    '''__BuildControlLabel14 builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControlLabel14() As Global.System.Web.UI.WebControls.Label
        ' Caption label "Patient Name", paired with lblptnames.
        Dim ctrl As Global.System.Web.UI.WebControls.Label
        ctrl = New Global.System.Web.UI.WebControls.Label
        Me.Label14 = ctrl
        ctrl.ApplyStyleSheetSkin(Me.Page)
        ctrl.ID = "Label14"
        ctrl.Text = "Patient Name"
        Return ctrl
    End Function
    
    '''<summary>
    '''__BuildControllblptnames builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControllblptnames() As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        ' Value label stored in lblptnames; it starts empty.
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        ctrl = New Global.System.Web.UI.HtmlControls.HtmlGenericControl("label")
        Me.lblptnames = ctrl
        ctrl.ID = "lblptnames"
        ctrl.Attributes("class") = ""
        ctrl.Attributes("style") = "font-size: 12px;"
        Return ctrl
    End Function
    
    '''<summary>
    '''__BuildControlLabel17 builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControlLabel17() As Global.System.Web.UI.WebControls.Label
        ' Caption label "Invoice Date", paired with lblInvD.
        Dim ctrl As Global.System.Web.UI.WebControls.Label
        ctrl = New Global.System.Web.UI.WebControls.Label
        Me.Label17 = ctrl
        ctrl.ApplyStyleSheetSkin(Me.Page)
        ctrl.ID = "Label17"
        ctrl.Text = "Invoice Date"
        Return ctrl
    End Function
    
    '''<summary>
    '''__BuildControllblInvD builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControllblInvD() As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        ' Value label stored in lblInvD; it starts empty.
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        ctrl = New Global.System.Web.UI.HtmlControls.HtmlGenericControl("label")
        Me.lblInvD = ctrl
        ctrl.ID = "lblInvD"
        ctrl.Attributes("class") = ""
        ctrl.Attributes("style") = "font-size: 12px;"
        Return ctrl
    End Function
    
    '''<summary>
    '''__BuildControlLabel19 builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControlLabel19() As Global.System.Web.UI.WebControls.Label
        ' Caption label "Age", paired with lblag.
        Dim ctrl As Global.System.Web.UI.WebControls.Label
        ctrl = New Global.System.Web.UI.WebControls.Label
        Me.Label19 = ctrl
        ctrl.ApplyStyleSheetSkin(Me.Page)
        ctrl.ID = "Label19"
        ctrl.Text = "Age"
        Return ctrl
    End Function
    
    '''<summary>
    '''__BuildControllblag builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControllblag() As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        ' Value label stored in lblag; it starts empty.
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        ctrl = New Global.System.Web.UI.HtmlControls.HtmlGenericControl("label")
        Me.lblag = ctrl
        ctrl.ID = "lblag"
        ctrl.Attributes("class") = ""
        ctrl.Attributes("style") = "font-size: 12px;"
        Return ctrl
    End Function
    
    '''<summary>
    '''__BuildControlLabel20 builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControlLabel20() As Global.System.Web.UI.WebControls.Label
        ' Caption label "Doctor", paired with lbldoct.
        Dim ctrl As Global.System.Web.UI.WebControls.Label
        ctrl = New Global.System.Web.UI.WebControls.Label
        Me.Label20 = ctrl
        ctrl.ApplyStyleSheetSkin(Me.Page)
        ctrl.ID = "Label20"
        ctrl.Text = "Doctor"
        Return ctrl
    End Function
    
    '''<summary>
    '''__BuildControllbldoct builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControllbldoct() As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        ' Value label stored in lbldoct; it starts empty.
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        ctrl = New Global.System.Web.UI.HtmlControls.HtmlGenericControl("label")
        Me.lbldoct = ctrl
        ctrl.ID = "lbldoct"
        ctrl.Attributes("class") = ""
        ctrl.Attributes("style") = "font-size: 12px;"
        Return ctrl
    End Function
    
    '''<summary>
    '''__BuildControlLabel33 builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControlLabel33() As Global.System.Web.UI.WebControls.Label
        ' Caption label "Mobile", paired with lblmob.
        Dim ctrl As Global.System.Web.UI.WebControls.Label
        ctrl = New Global.System.Web.UI.WebControls.Label
        Me.Label33 = ctrl
        ctrl.ApplyStyleSheetSkin(Me.Page)
        ctrl.ID = "Label33"
        ctrl.Text = "Mobile"
        Return ctrl
    End Function
    
    '''<summary>
    '''__BuildControllblmob builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControllblmob() As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        ' Value label stored in lblmob; it starts empty.
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        ctrl = New Global.System.Web.UI.HtmlControls.HtmlGenericControl("label")
        Me.lblmob = ctrl
        ctrl.ID = "lblmob"
        ctrl.Attributes("class") = ""
        ctrl.Attributes("style") = "font-size: 12px;"
        Return ctrl
    End Function
    
    '''<summary>
    '''__BuildControlLabel34 builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControlLabel34() As Global.System.Web.UI.WebControls.Label
        ' Caption label "TPA", paired with lbltpaname.
        Dim ctrl As Global.System.Web.UI.WebControls.Label
        ctrl = New Global.System.Web.UI.WebControls.Label
        Me.Label34 = ctrl
        ctrl.ApplyStyleSheetSkin(Me.Page)
        ctrl.ID = "Label34"
        ctrl.Text = "TPA"
        Return ctrl
    End Function
    
    '''<summary>
    '''__BuildControllbltpaname builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControllbltpaname() As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        ' Value label stored in lbltpaname; it starts empty.
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        ctrl = New Global.System.Web.UI.HtmlControls.HtmlGenericControl("label")
        Me.lbltpaname = ctrl
        ctrl.ID = "lbltpaname"
        ctrl.Attributes("class") = ""
        ctrl.Attributes("style") = "font-size: 12px;"
        Return ctrl
    End Function
    
    '''<summary>
    '''__BuildControlLabel35 builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControlLabel35() As Global.System.Web.UI.WebControls.Label
        ' Caption label "Email", paired with lblemal.
        Dim ctrl As Global.System.Web.UI.WebControls.Label
        ctrl = New Global.System.Web.UI.WebControls.Label
        Me.Label35 = ctrl
        ctrl.ApplyStyleSheetSkin(Me.Page)
        ctrl.ID = "Label35"
        ctrl.Text = "Email"
        Return ctrl
    End Function
    
    '''<summary>
    '''__BuildControllblemal builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControllblemal() As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        ' Value label stored in lblemal; it starts empty.
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        ctrl = New Global.System.Web.UI.HtmlControls.HtmlGenericControl("label")
        Me.lblemal = ctrl
        ctrl.ID = "lblemal"
        ctrl.Attributes("class") = ""
        ctrl.Attributes("style") = "font-size: 12px;"
        Return ctrl
    End Function
    
    '''<summary>
    '''__BuildControlLabel5 builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControlLabel5() As Global.System.Web.UI.WebControls.Label
        ' Caption label "Insurance", paired with lblins.
        Dim ctrl As Global.System.Web.UI.WebControls.Label
        ctrl = New Global.System.Web.UI.WebControls.Label
        Me.Label5 = ctrl
        ctrl.ApplyStyleSheetSkin(Me.Page)
        ctrl.ID = "Label5"
        ctrl.Text = "Insurance"
        Return ctrl
    End Function
    
    '''<summary>
    '''__BuildControllblins builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControllblins() As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        ' Value label stored in lblins; it starts empty.
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        ctrl = New Global.System.Web.UI.HtmlControls.HtmlGenericControl("label")
        Me.lblins = ctrl
        ctrl.ID = "lblins"
        ctrl.Attributes("class") = ""
        ctrl.Attributes("style") = "font-size: 12px;"
        Return ctrl
    End Function
    
    '''<summary>
    '''__BuildControlLabel37 builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControlLabel37() As Global.System.Web.UI.WebControls.Label
        ' Caption label "Receiver Id", paired with lblrecv.
        Dim ctrl As Global.System.Web.UI.WebControls.Label
        ctrl = New Global.System.Web.UI.WebControls.Label
        Me.Label37 = ctrl
        ctrl.ApplyStyleSheetSkin(Me.Page)
        ctrl.ID = "Label37"
        ctrl.Text = "Receiver Id"
        Return ctrl
    End Function
    
    '''<summary>
    '''__BuildControllblrecv builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControllblrecv() As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        ' Value label stored in lblrecv; it starts empty.
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        ctrl = New Global.System.Web.UI.HtmlControls.HtmlGenericControl("label")
        Me.lblrecv = ctrl
        ctrl.ID = "lblrecv"
        ctrl.Attributes("class") = ""
        ctrl.Attributes("style") = "font-size: 12px;"
        Return ctrl
    End Function
    
    '''<summary>
    '''__BuildControlLabel36 builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControlLabel36() As Global.System.Web.UI.WebControls.Label
        ' Caption label "Policy", paired with lblpoly.
        Dim ctrl As Global.System.Web.UI.WebControls.Label
        ctrl = New Global.System.Web.UI.WebControls.Label
        Me.Label36 = ctrl
        ctrl.ApplyStyleSheetSkin(Me.Page)
        ctrl.ID = "Label36"
        ctrl.Text = "Policy"
        Return ctrl
    End Function
    
    '''<summary>
    '''__BuildControllblpoly builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControllblpoly() As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        ' Value label stored in lblpoly; it starts empty.
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        ctrl = New Global.System.Web.UI.HtmlControls.HtmlGenericControl("label")
        Me.lblpoly = ctrl
        ctrl.ID = "lblpoly"
        ctrl.Attributes("class") = ""
        ctrl.Attributes("style") = "font-size: 12px;"
        Return ctrl
    End Function
    
    '''<summary>
    '''__BuildControlLabel15 builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControlLabel15() As Global.System.Web.UI.WebControls.Label
        ' Unlike the other captions, this label's Text is set to an empty string, so it renders
        ' with no caption unless page code sets one.
        Dim ctrl As Global.System.Web.UI.WebControls.Label
        ctrl = New Global.System.Web.UI.WebControls.Label
        Me.Label15 = ctrl
        ctrl.ApplyStyleSheetSkin(Me.Page)
        ctrl.ID = "Label15"
        ctrl.Text = ""
        Return ctrl
    End Function
    
    '''<summary>
    '''__BuildControlLabel39 builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControlLabel39() As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        ' Despite its Label-style name, this is an HTML label element, not a WebControls.Label, so
        ' it has no Text property; its content goes through InnerText or InnerHtml, and no skin is
        ' applied to it.
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        ctrl = New Global.System.Web.UI.HtmlControls.HtmlGenericControl("label")
        Me.Label39 = ctrl
        ctrl.ID = "Label39"
        ctrl.Attributes("class") = ""
        ctrl.Attributes("style") = "font-size: 12px;"
        Return ctrl
    End Function
    
    '''<summary>
    '''__BuildControlLabel38 builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControlLabel38() As Global.System.Web.UI.WebControls.Label
        ' Caption label "Payer Id", paired with lblpayr, the last pair on the page.
        Dim ctrl As Global.System.Web.UI.WebControls.Label
        ctrl = New Global.System.Web.UI.WebControls.Label
        Me.Label38 = ctrl
        ctrl.ApplyStyleSheetSkin(Me.Page)
        ctrl.ID = "Label38"
        ctrl.Text = "Payer Id"
        Return ctrl
    End Function
    
    '''<summary>
    '''__BuildControllblpayr builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function __BuildControllblpayr() As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        ' Value label stored in lblpayr; like the other value labels, it starts empty with a 12px
        ' font.
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlGenericControl
        ctrl = New Global.System.Web.UI.HtmlControls.HtmlGenericControl("label")
        Me.lblpayr = ctrl
        ctrl.ID = "lblpayr"
        ctrl.Attributes("class") = ""
        ctrl.Attributes("style") = "font-size: 12px;"
        Return ctrl
    End Function
    
End Class
End Namespace
