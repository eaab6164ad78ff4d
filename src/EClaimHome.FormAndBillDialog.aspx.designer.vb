Imports System.Web
Imports System.Web.HttpResponse
Imports System.Web.HttpContext
Imports System.Net
Imports System.IO.StreamWriter
Imports System
Imports Microsoft.VisualBasic
Imports System.Web.Mail
Imports System.Web.UI.WebControls
Imports System.Data
Imports System.Data.SqlClient
Imports System.Math
Imports System.Net.Mail
Imports System.Configuration.ConfigurationManager
Imports System.Web.Services
Imports System.Web.UI
Imports Dhaservice
Imports Cylaza.Mediware.CAS.Domain
Imports Cylaza.Mediware.CAS.SqlDataLayer

Partial Class Insurance_EClaimHome
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    ''' <summary>
    ''' Only one ScriptManager may exist on the page, and it must come before the UpdatePanel and
    ''' UpdateProgress controls declared below. Without it those controls throw at runtime instead
    ''' of doing partial rendering.
    ''' </summary>
    Protected WithEvents ScriptManager1 As Global.System.Web.UI.ScriptManager
    ''' <summary>
    ''' Every WithEvents field here is bound to the markup control with the same ID. Renaming only
    ''' one side breaks that binding.
    ''' </summary>
    Protected WithEvents hidheight As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hidrsumheight As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents lblVisitDate As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents Button2 As Global.System.Web.UI.HtmlControls.HtmlInputButton
    Protected WithEvents Label2 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblptnos As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents Label13 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblInvN As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents Label14 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblptnames As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents Label17 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblInvD As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents Label19 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblag As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents Label20 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lbldoct As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents Label33 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblmob As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents Label34 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lbltpaname As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents Label35 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblemal As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents Label5 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblins As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents Label37 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblrecv As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents Label36 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblpoly As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents Label15 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents Label39 As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents Label38 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblpayr As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents div5 As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents btnShowInvDet As Global.System.Web.UI.HtmlControls.HtmlInputButton
    Protected WithEvents Label21 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents txtPolicyno As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents Label22 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents txtCardno As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents Label23 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents txtClaimno As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents Label24 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents txtApprno As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents lblDiagnosis As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents Div6 As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents DivLoadDiagnosis As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents DivLoadDiagnosisHead As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents divDiagnosis As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents div4 As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents btnShowDenial As Global.System.Web.UI.HtmlControls.HtmlInputButton
    Protected WithEvents Dgbill As Global.System.Web.UI.WebControls.GridView
    Protected WithEvents trbill As Global.System.Web.UI.HtmlControls.HtmlTableRow
    Protected WithEvents tblProc As Global.System.Web.UI.HtmlControls.HtmlTable
    Protected WithEvents Div2 As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents tbl As Global.System.Web.UI.HtmlControls.HtmlTable
    Protected WithEvents btnSave As Global.System.Web.UI.WebControls.Button
    Protected WithEvents btnUClose As Global.System.Web.UI.WebControls.Button
    ''' <summary>
    ''' HtmlInputHidden values go to the browser and come back on the next postback. They carry page
    ''' state between requests because the instance fields below do not survive a postback.
    ''' </summary>
    Protected WithEvents hidValue As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hidDesc As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hidCode As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hidValueCat As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hidDescCat As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hidItemIndex As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hidPrimkey As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hdnNoResult As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    ''' <summary>
    ''' During an asynchronous postback only this panel's contents are re-rendered. Server changes
    ''' to controls outside any UpdatePanel are not shown until a full postback.
    ''' </summary>
    Protected WithEvents UpdatePanel2 As Global.System.Web.UI.UpdatePanel
    ''' <summary>
    ''' This is shown in the browser while an asynchronous postback is running.
    ''' </summary>
    Protected WithEvents updateProgress1 As Global.System.Web.UI.UpdateProgress
    Protected WithEvents imgPhoto As Global.System.Web.UI.HtmlControls.HtmlImage
    Protected WithEvents txtPtNo As Global.System.Web.UI.WebControls.Label
    Protected WithEvents hidptno As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents lblPatientId As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents txtPtName As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblPatientName As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents lblInsurSchemeName As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents lblInsuranceSchemeStat As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents Div3 As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents txtage As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblPatientAge As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents lblTPA As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblpatientTPA As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents lblinscompany As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblpatientInsurance As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents lblpolicyname As Global.System.Web.UI.WebControls.Label
    Protected WithEvents trSubTpa As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents Label29 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents txtsubinsurance As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents Hidsubinccode As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents btnsaveuno As Global.System.Web.UI.HtmlControls.HtmlInputButton
    Protected WithEvents btnSubSearch As Global.System.Web.UI.WebControls.Button
    Protected WithEvents btnsubclear As Global.System.Web.UI.WebControls.Button
    Protected WithEvents btnSubClose As Global.System.Web.UI.WebControls.Button
    Protected WithEvents dgSubSearch As Global.System.Web.UI.WebControls.DataGrid
    Protected WithEvents dgCeedSearch As Global.System.Web.UI.WebControls.DataGrid
    Protected WithEvents divSearch As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents IPOtherItems As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents UpdatePanel1 As Global.System.Web.UI.UpdatePanel
    Protected WithEvents UpdatePanel3 As Global.System.Web.UI.UpdatePanel
    Protected WithEvents hidden_button As Global.System.Web.UI.HtmlControls.HtmlInputButton
    Protected WithEvents Eclaim As Global.System.Web.UI.HtmlControls.HtmlForm

    Dim ssql As String
    Dim erstring As String
    ''' <summary>
    ''' Until assigned, a Date holds Date.MinValue (1 January 0001), not Nothing. An unset range
    ''' start or end therefore compares as the earliest possible date.
    ''' </summary>
    Dim Fdte As Date
    Dim Tdte As Date
    Dim mode As String
    Dim isChecked As Boolean
    Dim Stextn As String
    Dim Checked As Boolean
    Dim SelectCount As Integer
    Dim Ttextn As String
    Dim Mtextn As String
    Dim Directupload As String


    Dim cnt As Integer
    Dim complaints As String
    Dim compFlag As String
    Dim product As String
    Dim Activitid As String
    Dim Remark As String
    Dim Modifier As String
    Dim LabRes As String
    Dim Toothno As String
    Private LICdfalg As Integer
    Private SFactor As Double
    Private Siunit As String
    Private claimReq As String
    ''' <summary>
    ''' Unlike the surrounding fields, this one is Public, so it can be read from outside the class.
    ''' </summary>
    Public sAllowedTypes As String

    Private opcConcode As String
    Private senderId As String
    Private receiverId As String
    Private payerid As String
    Dim Confac As String
    Dim TopUpfalg As String
    ''' <summary>
    ''' These strings start as Nothing, not "". Joining them with &amp; treats Nothing as "", but
    ''' calling a string method on them before assignment throws.
    ''' </summary>
    Private errorstr As String
    Private errorstrvitals As String
    ''' <summary>
    ''' These credentials stay Nothing until assigned. Code that reads them must set them first in
    ''' the same request.
    ''' </summary>
    Private _credentials As System.Net.NetworkCredential


End Class
