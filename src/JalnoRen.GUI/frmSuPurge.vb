' Declares the designer-managed half of a maintenance form derived from frmSuMaint. It holds
' WithEvents fields for grouped options, and most groups pair a SuCheckBox with a count Label and
' often a date or combo entry, alongside tab pages and a grid. The constructor must run
' InitializeComponent before these fields are used, because until then they are Nothing. Three
' private fields hold state for the rest of the class: a progress DataTable, a dictionary of
' threads keyed by integer, and a processing flag. Dispose releases the components container
' before passing control to the base form.
Imports JalnoRen
Imports JalnoRen.Business
Imports JalnoRen.Data
Imports Infragistics.Win.Misc
Imports Infragistics.Win.UltraWinTabControl

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<CLSCompliant(False)> Partial Public Class frmSuPurge
    Inherits JalnoRen.GUI.frmSuMaint

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers in the partial class bind to these controls through Handles
    ''' clauses, and Friend access lets the designer code and other code in the assembly reach them.
    ''' </summary>
    Friend WithEvents txtFaDisposedMonth As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents lblFaAssetCount As System.Windows.Forms.Label
    Friend WithEvents chkFADisposed As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents tpRW As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents panRW As System.Windows.Forms.Panel
    Friend WithEvents grpRwPurge As System.Windows.Forms.GroupBox
    Friend WithEvents grpRwAudit As System.Windows.Forms.GroupBox
    Friend WithEvents lblRwAuditCount As System.Windows.Forms.Label
    Friend WithEvents chkRwAudit As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents txtRwAuditDate As JalnoRen.SasControls.SuDateEntry
    Friend WithEvents splPR As JalnoRen.SasControls.suSplitter
    Friend WithEvents grpSuUsers As System.Windows.Forms.GroupBox
    Friend WithEvents lblSuUserCount As System.Windows.Forms.Label
    Friend WithEvents chkSuUsers As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents tpProgress As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents grdPurgeProcess As JalnoRen.SasControls.SuGrid
    Friend WithEvents grpSystemLog As System.Windows.Forms.GroupBox
    Friend WithEvents lblSuSystemLogCount As System.Windows.Forms.Label
    Friend WithEvents chkSuSystemLog As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents txtSuSystemLogDate As JalnoRen.SasControls.SuDateEntry
    Friend WithEvents grpUserActivity As System.Windows.Forms.GroupBox
    Friend WithEvents lblUserActivityTotal As System.Windows.Forms.Label
    Friend WithEvents chkSuUserActivity As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents txtSuUserActvityDate As JalnoRen.SasControls.SuDateEntry
    Friend WithEvents lblApRequisition As System.Windows.Forms.Label
    Friend WithEvents grpAp1099s As System.Windows.Forms.GroupBox
    Friend WithEvents txtAp1099Date As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents lblAp1099s As System.Windows.Forms.Label
    Friend WithEvents chkAp1099s As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents grpPrW2s As System.Windows.Forms.GroupBox
    Friend WithEvents txtPrW2Date As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents lblPrW2Count As System.Windows.Forms.Label
    Friend WithEvents chkPrW2s As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents grpPurge As System.Windows.Forms.GroupBox
    Friend WithEvents grpGLAR As System.Windows.Forms.GroupBox
    Friend WithEvents txtGLArFiscalYearEnd As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents chkGlAnnualReports As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents lblGlReceivedFroms As System.Windows.Forms.Label
    Friend WithEvents chkGlReceivedFroms As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents lblGlArCount As System.Windows.Forms.Label
    Friend WithEvents lblPrPayeeCount As System.Windows.Forms.Label
    Friend WithEvents chkPrPayees As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents txtHrBenefitsDate As JalnoRen.SasControls.SuDateEntry

    ''' <summary>
    ''' VB runs field initializers before the constructor body, so this table, named PurgeProgress,
    ''' exists before InitializeComponent runs, even if no rows are ever added.
    ''' </summary>
    Private _ProgressTable As New DataTable("PurgeProgress")
    ''' <summary>
    ''' This is declared but not created here, so it stays Nothing until some code assigns it.
    ''' </summary>
    Private _PurgeThreads As Dictionary(Of Integer, Threading.Thread)
    Private _Processing As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The check skips components when the designer never created it, and it also skips it
        ' during finalization, when disposing is False.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' This is called in every case, so the base form releases its own resources whatever
        ' disposing is.
        MyBase.Dispose(disposing)
    End Sub
End Class
