<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<Global.System.CLSCompliant(False)> _
Partial Class frmRwMainSelection
    Inherits JalnoRen.GUI.frmRwFormulaBaseForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim ReportWriter1 As JalnoRen.Business.ReportWriter = New JalnoRen.Business.ReportWriter
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRwMainSelection))
        Me.splMainSplitter.SuspendLayout()
        Me.SuspendLayout()
        '
        'splMainSplitter
        '
        Me.splMainSplitter.Location = New System.Drawing.Point(0, 22)
        Me.splMainSplitter.Panel1Collapsed = True
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.BatchKeyName = NortaNix.SU.Fields.Field_ReportKey
        Me.dcMainDataControl.BusLayer = ReportWriter1
        '
        'BusLayer
        '
        Me.BusLayer = ReportWriter1
        '
        'frmRwMainSelection
        '
        Me.ClientSize = New System.Drawing.Size(672, 501)
        Me.KeyFieldName = NortaNix.SU.Fields.FIELD_ReportSelectionCode
        Me.Name = "frmRwMainSelection"
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.SEARCH_SelectionSearch
        Me.ProcedureSelect = NortaNix.SU.Procedures.[Select].SELECT_ReportSelection
        Me.SQLClauseType = JalnoRen.Business.SQLClauseType.Selection
        Me.Text = "Filter Records"
        Me.splMainSplitter.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
