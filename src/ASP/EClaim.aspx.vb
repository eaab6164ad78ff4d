' Builds the server control tree for the e-claim page when the page initializes.
' FrameworkInitialize points the page at its string resource, then __BuildControlTree adds the
' document head and the Eclaim form. The form builder adds a script manager, several update
' panels, a progress indicator and a hidden button, with blocks of literal markup between them.
' UpdatePanel1's content is not built right away: its template builder calls
' __BuildControl__control77 when the panel instantiates its content, which lays out the patient,
' selection, grid and search sections plus a run of hidden inputs and two buttons. Each builder
' stores the control it creates in a page field, so page code can reach these controls by name,
' and a small factory in a second namespace creates new page instances.
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.HtmlControls

Namespace ASP
    Partial Public Class insurance_eclaim_aspx
        Inherits Global.Insurance_EClaimHome

        ''' <summary>
        ''' Fills UpdatePanel1's content container; it runs as the template method, so every control
        ''' created here becomes a child of that container rather than of the form. Children are
        ''' added in render order, with literal whitespace and markup between them, so moving a call
        ''' moves the element in the output HTML.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control77(__ctrl As Control)
            Dim patientInfoTopDiv As HtmlGenericControl
            Dim incodeHidden, whetherAllHidden, icdHidden, diagnosisHidden, itemHidden, itemNotFoundHidden, sccodeHidden, patidHidden, modHidden, tableHidden As HtmlInputHidden
            Dim selectionDiv As HtmlGenericControl
            Dim errorLogBillHidden, billNoHidden As HtmlInputHidden
            Dim delTransBlockButton, fillGridButton As HtmlInputButton
            Dim viewDiv, displayDiv, searchDiv, otherItemsDiv, hideSpan, selFormDiv, visitListHolderCtl, legendBarDiv As HtmlGenericControl
            Dim nscodeHidden, concatHidden, countHidden As HtmlInputHidden
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            patientInfoTopDiv = __BuildControldivPantientInfoTop()
            parser.AddParsedSubObject(patientInfoTopDiv)
            ' The divMessage element exists only inside literal text, not as a server control, so
            ' server code cannot address it; only client-side code can locate it by its id.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    <div id=""divMessage"" class=""divLoadStatus"" style=""display: none;"">" & vbCrLf & "                    </div>" & vbCrLf & "                    "))
            selectionDiv = __BuildControldivSelection()
            parser.AddParsedSubObject(selectionDiv)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    <div id=""divExpand"" style=""margin-top: -16px"">" & vbCrLf & "                        <caption>" & vbCrLf & "                            "))
            hideSpan = __BuildControlspnHide()
            parser.AddParsedSubObject(hideSpan)
            ' Resource-based literals emit a slice of the page's string resource as-is, so they
            ' depend on FrameworkInitialize registering that resource before the tree is built.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(186148, 377, True))
            selFormDiv = __BuildControldivSelForm()
            parser.AddParsedSubObject(selFormDiv)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            visitListHolderCtl = __BuildControlVisitListHolder()
            parser.AddParsedSubObject(visitListHolderCtl)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            legendBarDiv = __BuildControlDivLegendBar()
            parser.AddParsedSubObject(legendBarDiv)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            ' The hidden inputs follow in a fixed sequence; because they live inside the update
            ' panel, their values are posted with each partial postback and are rendered again
            ' whenever this panel refreshes.
            nscodeHidden = __BuildControlhdnNscode()
            parser.AddParsedSubObject(nscodeHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            concatHidden = __BuildControlhdn_concat()
            parser.AddParsedSubObject(concatHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            countHidden = __BuildControlhdn_count()
            parser.AddParsedSubObject(countHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            incodeHidden = __BuildControlhdn_Incode()
            parser.AddParsedSubObject(incodeHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            whetherAllHidden = __BuildControlhdnWhetherAll()
            parser.AddParsedSubObject(whetherAllHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            icdHidden = __BuildControlhdnIcd()
            parser.AddParsedSubObject(icdHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            diagnosisHidden = __BuildControlhdnDiagnosis()
            parser.AddParsedSubObject(diagnosisHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            itemHidden = __BuildControlhdnItem()
            parser.AddParsedSubObject(itemHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            itemNotFoundHidden = __BuildControlhdnItemNotFound()
            parser.AddParsedSubObject(itemNotFoundHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            sccodeHidden = __BuildControlhidsccode()
            parser.AddParsedSubObject(sccodeHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            patidHidden = __BuildControlhdnpatid()
            parser.AddParsedSubObject(patidHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            modHidden = __BuildControlhdnmod()
            parser.AddParsedSubObject(modHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            tableHidden = __BuildControlhdn_table()
            parser.AddParsedSubObject(tableHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            errorLogBillHidden = __BuildControlhdnerrorlogbill()
            parser.AddParsedSubObject(errorLogBillHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            billNoHidden = __BuildControlhdnbillno()
            parser.AddParsedSubObject(billNoHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    " & vbCrLf & "                    "))
            ' These two input buttons are only created and placed here; no click handlers are
            ' attached in this method.
            delTransBlockButton = __BuildControlbtndeltransblck()
            parser.AddParsedSubObject(delTransBlockButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            fillGridButton = __BuildControlbtnfillgrid()
            parser.AddParsedSubObject(fillGridButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "                    "))
            viewDiv = __BuildControldivView()
            parser.AddParsedSubObject(viewDiv)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(186525, 256, True))
            displayDiv = __BuildControldivDIsplay()
            parser.AddParsedSubObject(displayDiv)
            ' This literal ends with a closing div tag whose opening tag sits in earlier literal
            ' markup, so edits to either literal must keep the tags balanced; the same holds for
            ' the closing div in the final literal.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            " & vbCrLf & "                    </div>" & vbCrLf & "                    "))
            searchDiv = __BuildControldivSearch()
            parser.AddParsedSubObject(searchDiv)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(186781, 1118, True))
            otherItemsDiv = __BuildControlIPOtherItems()
            parser.AddParsedSubObject(otherItemsDiv)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    </div>" & vbCrLf & "                "))
        End Sub

        ''' <summary>
        ''' No EventName is set, so this trigger fires on the default event of the control with id
        ''' dgSubSearch, and that control's postbacks refresh UpdatePanel1 asynchronously.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control309() As AsyncPostBackTrigger
            Dim result As AsyncPostBackTrigger
            Dim trigger As New AsyncPostBackTrigger()
            trigger.ControlID = "dgSubSearch"
            result = trigger
            Return result
        End Function

        ''' <summary>
        ''' Unlike the search trigger, this one names ServerClick explicitly, so only that event of
        ''' btnCancel causes the asynchronous refresh.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control310() As AsyncPostBackTrigger
            Dim result As AsyncPostBackTrigger
            Dim trigger As New AsyncPostBackTrigger()
            trigger.ControlID = "btnCancel"
            trigger.EventName = "ServerClick"
            result = trigger
            Return result
        End Function

        ''' <summary>
        ''' Receives UpdatePanel1's Triggers collection and adds both triggers to it, so postbacks
        ''' from either control update that panel without a full page reload.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control308(__ctrl As UpdatePanelTriggerCollection)
            Dim searchTrigger As AsyncPostBackTrigger = __BuildControl__control309()
            __ctrl.Add(searchTrigger)
            Dim cancelTrigger As AsyncPostBackTrigger = __BuildControl__control310()
            __ctrl.Add(cancelTrigger)
        End Sub

        ''' <summary>
        ''' Assigns the page field first, then attaches a template builder; the panel's content is
        ''' built later, when the panel instantiates its template, not during this call. The
        ''' triggers are registered on the same panel before it is returned.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlUpdatePanel1() As UpdatePanel
            Dim result As UpdatePanel
            Dim panel As New UpdatePanel()
            UpdatePanel1 = panel
            panel.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control77))
            panel.ID = "UpdatePanel1"
            __BuildControl__control308(panel.Triggers)
            result = panel
            Return result
        End Function

        ''' <summary>
        ''' UpdatePanel3's template adds nothing but whitespace, so that panel renders with no
        ''' content from markup.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control311(__ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "       " & vbCrLf & "                "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlUpdatePanel3() As UpdatePanel
            Dim result As UpdatePanel
            Dim panel As New UpdatePanel()
            UpdatePanel3 = panel
            panel.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control311))
            panel.ID = "UpdatePanel3"
            result = panel
            Return result
        End Function

        ''' <summary>
        ''' The type=button attribute keeps the input from submitting the form when clicked, and the
        ''' inline style hides it from view; it is the last child added to the form.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlhidden_button() As HtmlInputButton
            Dim result As HtmlInputButton
            Dim button As New HtmlInputButton()
            hidden_button = button
            DirectCast(button, IAttributeAccessor).SetAttribute("type", "button")
            button.ID = "hidden_button"
            DirectCast(button, IAttributeAccessor).SetAttribute("style", "display: none")
            result = button
            Return result
        End Function

        ''' <summary>
        ''' Builds the form and its children in render order. The ScriptManager is added before any
        ''' UpdatePanel or UpdateProgress, since those controls require a ScriptManager on the page
        ''' when they initialize.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlEclaim() As HtmlForm
            Dim result As HtmlForm
            Dim form As New HtmlForm()
            Eclaim = form
            form.ID = "Eclaim"
            Dim scriptManager As ScriptManager
            Dim visitDateLabel As HtmlGenericControl
            Dim panel2 As UpdatePanel
            Dim progress As UpdateProgress
            Dim allergyPanel, panel1, panel3 As UpdatePanel
            Dim hiddenButton As HtmlInputButton
            Dim parser As IParserAccessor = form
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        <iframe id=""CallingPageDiv"" style=""display: none; width: 700px; height: 700px;""></iframe>" & vbCrLf & "       " & vbCrLf & "        "))
            scriptManager = __BuildControlScriptManager1()
            parser.AddParsedSubObject(scriptManager)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "       " & vbCrLf & "        <div id=""divAdmitInfo"" title=""Admit Date"" style=""display: none"">" & vbCrLf & "            <label id=""lblVDCaption"">" & vbCrLf & "                Admit Date</label>" & vbCrLf & "            "))
            visitDateLabel = __BuildControllblVisitDate()
            parser.AddParsedSubObject(visitDateLabel)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(187899, 1423, True))
            panel2 = __BuildControlUpdatePanel2()
            parser.AddParsedSubObject(panel2)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                      </div>  </div>" & vbCrLf & "            "))
            progress = __BuildControlupdateProgress1()
            parser.AddParsedSubObject(progress)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(189322, 471, True))
            ' Each panel is created by its own builder and added in turn, so the allergy panel,
            ' UpdatePanel1 and UpdatePanel3 render in that order between the surrounding literal
            ' markup.
            allergyPanel = __BuildControlUpdPanelAllergy()
            parser.AddParsedSubObject(allergyPanel)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(189793, 765, True))
            panel1 = __BuildControlUpdatePanel1()
            parser.AddParsedSubObject(panel1)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        </div>" & vbCrLf & "        "))
            panel3 = __BuildControlUpdatePanel3()
            parser.AddParsedSubObject(panel3)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        <iframe id=""divTreatmentprint"" style=""display: none"" class=""LGShadow""></iframe>" & vbCrLf & "        <div id=""divPageLoad"" style=""display: none;"">" & vbCrLf & "        </div>" & vbCrLf & "        "))
            hiddenButton = __BuildControlhidden_button()
            parser.AddParsedSubObject(hiddenButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            result = form
            Return result
        End Function

        ''' <summary>
        ''' Turning off event validation before any child exists means postbacks are not checked
        ''' against values the server registered while rendering, so client script may post values
        ''' the page did not render. InitializeCulture runs next, before any control is created, so
        ''' culture settings made there apply while the tree is built.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControlTree(__ctrl As insurance_eclaim_aspx)
            __ctrl.EnableEventValidation = False
            InitializeCulture()
            Dim head As HtmlHead
            Dim form As HtmlForm
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "<!DOCTYPE html>" & vbCrLf & "<!DOCTYPE HTML>" & vbCrLf & "<html xmlns=""http://www.w3.org/1999/xhtml"">" & vbCrLf))
            head = __BuildControl__control2()
            parser.AddParsedSubObject(head)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "<body>" & vbCrLf & "    "))
            form = __BuildControlEclaim()
            parser.AddParsedSubObject(form)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf))
        End Sub

        ''' <summary>
        ''' Order matters here: the string resource pointer must be set before __BuildControlTree,
        ''' because the resource-based literals read from it. File dependencies are registered after
        ''' the tree so the framework can watch the page's source files.
        ''' </summary>
        <DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            Me.SetStringResourcePointer(__stringResource, 0)
            __BuildControlTree(Me)
            AddWrappedFileDependencies(__fileDependencies)
        End Sub

        ''' <summary>
        ''' Returns one fixed constant regardless of instance or request, so every instance of this
        ''' page type reports the same value.
        ''' </summary>
        <DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            Dim hash As Integer = 1752450074
            Return hash
        End Function

        ''' <summary>
        ''' Delegates straight to the base page; all request handling is inherited.
        ''' </summary>
        <DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(context As HttpContext)
            MyBase.ProcessRequest(context)
        End Sub
    End Class
End Namespace

Namespace __ASP
    ''' <summary>
    ''' The private constructor means this factory is never instantiated; only its shared method is
    ''' used.
    ''' </summary>
    Friend Class FastObjectFactory_app_web_eclaim_aspx_9c164dc4
        Private Sub New()
        End Sub

        ''' <summary>
        ''' Returns a new page object on every call, typed as Object so callers need not reference
        ''' the page class directly.
        ''' </summary>
        Public Shared Function Create_ASP_insurance_eclaim_aspx() As Object
            Dim page As Object = New ASP.insurance_eclaim_aspx()
            Return page
        End Function
    End Class
End Namespace
