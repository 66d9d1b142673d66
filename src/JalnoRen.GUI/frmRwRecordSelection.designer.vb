Imports System.Windows.Forms

''' <summary>
''' Summary of frmRwRecordSelection.
''' </summary>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated(), Global.System.CLSCompliant(False)> _
Partial Class frmRwRecordSelection
    Inherits JalnoRen.GUI.frmRwFormulaBaseForm

    'Form overrides dispose to clean up the component list.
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
        Dim busrw As JalnoRen.Business.ReportWriter = New JalnoRen.Business.ReportWriter
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRwRecordSelection))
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
        Me.dcMainDataControl.BusLayer = busrw
        '
        'frmRwRecordSelection
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BusLayer = busrw
        Me.ClientSize = New System.Drawing.Size(672, 501)
        Me.Name = "frmRwRecordSelection"
        Me.SQLClauseType = JalnoRen.Business.SQLClauseType.Selection
        Me.Text = "Report Selection"
        Me.splMainSplitter.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
