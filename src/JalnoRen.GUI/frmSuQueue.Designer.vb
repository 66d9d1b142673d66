<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<System.CLSCompliant(False)> _
Partial Class frmSuQueue
  Inherits frmSuReportList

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
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSuQueue))
    CType(Me.grdReportList, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'grdReportList
    '
    Me.grdReportList.DataTableName = NortaNix.SU.Tables.Queue
    Me.grdReportList.DisplayLayout.ForceSerialization = True
    Me.grdReportList.Size = New System.Drawing.Size(789, 266)
    '
    'frmSuQueue
    '
    Me.ClientSize = New System.Drawing.Size(792, 566)
    Me.Name = "frmSuQueue"
    Me.OverrideHelpTopic = "Queue.htm"
    Me.ProcedureSearch = NortaNix.SU.Procedures.Search.Report_Queue_Select
    Me.Text = "Queue"
    CType(Me.grdReportList, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)

  End Sub
End Class
