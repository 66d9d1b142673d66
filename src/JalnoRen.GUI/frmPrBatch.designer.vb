<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<System.CLSCompliant(False)> _
Partial Class frmPrBatch
    Inherits frmPrMaint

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrBatch))
        Me.SuspendLayout()
        '
        'frmPrBatch
        '
        Me.ClientSize = New System.Drawing.Size(615, 246)
        Me.CloseOnSave = True
        Me.FormType = SU.FormTypes.Batch
        Me.HelpPrefix = "SAS"
        Me.IdFieldName = Fields.BatchKey
        Me.KeyFieldName = Fields.BatchID
        Me.Name = "frmPrBatch"
        Me.OverrideHelpFormText = "Batch_Options"
        Me.OverrideHelpTopic = "Batch_Options.htm"
        Me.ProcedureSearch = Procedures.BatchesSearch
        Me.ProcedureSelect = Procedures.BatchesSelectForKey
        Me.SearchAddIfEmpty = True
        Me.ShowRepeatBar = False
        Me.Text = "Payroll Batch"
        Me.ResumeLayout(False)

    End Sub
End Class
