' Designer half of a pay-period entry form derived from frmPrMaint, holding its control fields (a
' tab control with individual-entry and grid-entry pages, grids, labels, status bars and a
' splitter) and its starting-state fields. The constructor runs InitializeComponent, and Dispose
' releases the component container before passing control to the base form.
Imports JalnoRen.SasBase
Imports EVDEREL
Imports JalnoRen.SasControls
Imports NortaNix.SU
Imports NortaNix
Imports SasBaseClasses
Imports JalnoRen.SasReports
Imports JalnoRen.UpdateReceiver
Imports System.Data.OleDb
Imports System.Drawing
Imports System.Math
Imports System.Windows.Forms

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<CLSCompliant(False)> Partial Class frmPrPayPeriodEntries
    Inherits frmPrMaint

    ''' <summary>
    ''' The control fields below have no initializers, so they hold Nothing when the constructor
    ''' starts, and InitializeComponent runs before anything else here.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container is only disposed on an explicit dispose (disposing True) and only when one
        ' exists; a finalizer call skips it.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base form's Dispose runs on every path, after this form's container is released, so
        ' frmPrMaint's own cleanup always follows.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents tcPayPeriodEntries As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents tpSharedControls As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents tpIndividualEntry As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents tpGridEntry As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents grdXref As JalnoRen.SasControls.SuGrid
    Friend WithEvents lblContractRemainingPayments As System.Windows.Forms.Label
    Friend WithEvents lblContractRate As System.Windows.Forms.Label
    Friend WithEvents lblContractComments As System.Windows.Forms.Label
    Friend WithEvents lblContractAbsenceRate As System.Windows.Forms.Label
    Friend WithEvents lblContractBalance As System.Windows.Forms.Label
    Friend WithEvents grpUnitPay As System.Windows.Forms.GroupBox
    Friend WithEvents lblUnitComments As System.Windows.Forms.Label
    Friend WithEvents lblUnitDefaultRate As System.Windows.Forms.Label
    Friend WithEvents lblUnitPayRate As System.Windows.Forms.Label
    Friend WithEvents dcGrids As JalnoRen.SasControls.SuDataControl
    Friend WithEvents tssSearchEmployeeExpenseSep As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tssCopySubbedForExpenseSep As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tssSearchSubbedForExpenseSep As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents grdExpenseAccounts As JalnoRen.SasControls.SuGrid
    Friend WithEvents tssDisplayAllSep As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tssEmployeeOnlySep As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tssEmployeeAndSubstituteSep As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents sbRefs As Infragistics.Win.UltraWinStatusBar.UltraStatusBar
    Friend WithEvents sbTotals As Infragistics.Win.UltraWinStatusBar.UltraStatusBar
    Friend WithEvents splExpenseAccounts As JalnoRen.SasControls.suSplitter
    Friend WithEvents grdIllinoisEIS As JalnoRen.SasControls.SuGrid
    Friend WithEvents tsbDisplayAllTotals As System.Windows.Forms.ToolStripButton
    Friend WithEvents tssDisplayAllTotalsSep As System.Windows.Forms.ToolStripSeparator

#Region "Class Level Declations"
    ''' <summary>
    ''' The Private fields serve this form only, while the Protected ones below can also be used by
    ''' forms derived from it.
    ''' </summary>
    Private mintEmployeeWageKey As Integer = 0
    Private _EmployeeKey As Integer = 0
    Private _EmployeeID As String = ""
    Protected mintFiscalYearEnd As Integer = 0
    Protected mintLeaveKey As Integer = 0
    ''' <summary>
    ''' New Date() gives the default Date value, midnight on 1 January of year 1, not the current
    ''' date.
    ''' </summary>
    Protected mdatLastDateWorked As Date = New Date()
    Protected _IXRATRO As Boolean = False
#Region "Built In Search Controls"
    ''' <summary>
    ''' Built as a field initializer from the text of the PayPeriodHistoryKey field name, so it
    ''' exists before InitializeComponent runs, and WithEvents lets Handles clauses on this form
    ''' receive its events.
    ''' </summary>
    Private WithEvents chkSelectedGroupBy As New suGridCheckBoxOnGroupBy([SU].Fields.PayPeriodHistoryKey.ToString())
#End Region
    Private mbolValidationEmployeeKey As Boolean = False

#End Region
End Class
