' Holds the page-level state for an ASP.NET page: data-access, settings and service helpers,
' datasets, selection tracking, bill counters and amount totals, all created fresh for each
' request.
Imports System.Data
Imports System.Data.OleDb
Imports System.Web.UI.WebControls
Imports Cylaza.Sysatro.CAS.SqlDataLayer
Partial Class Insurance_EClaimHome
    Inherits System.Web.UI.Page

    Public objLogin As New ClassDbFunctions()
    Dim _appSetting As New AppSettings()
    Dim dsData As New DataSet


    Dim SelectedItems As String = "", SelectedCount As Int64 = 0
    ''' <summary>
    ''' Each name in this As New list gets its own DataSet, not a shared one.
    ''' </summary>
    Dim dsCompains, dsCompFlag As New DataSet
    Dim Transervice As New Dhaservice.ValidateTransactions
    Dim Labset, ConvData As New DataSet
    ''' <summary>
    ''' These counters start at zero on every request because page fields are not kept across
    ''' postbacks.
    ''' </summary>
    Dim tIBills As Integer = 0, tRBills As Integer = 0, texbills As Integer = 0, tBBills As Integer = 0, tGBills As Integer = 0
    Dim tLNAmt As Double = 0, tLPAmt As Double = 0, tLCAmt As Double = 0
    Dim billcount As Integer = 0
    Dim errflg As Boolean = True
    Private _genFunc As New GenFunction
End Class
