<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHrMoveTrainingID
    Inherits frmHrMove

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHrMoveTrainingID))
        Me.panInner.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtOldDescription
        '
        Me.txtOldDescription.DataFieldName = NortaNix.SU.Fields.TrainingType
        Me.txtOldDescription.DataTableName = NortaNix.SU.Tables.TrainingType
        Me.txtOldDescription.LabelText = "Old Training Type ID"
        '
        'txtNewKey
        '
        Me.txtNewKey.DataFieldName = NortaNix.SU.Fields.TrainingType
        Me.txtNewKey.DataTableName = NortaNix.SU.Tables.TrainingType
        Me.txtNewKey.LabelText = "New Training Type ID"
        '
        'txtID
        '
        Me.txtID.DataFieldName = NortaNix.SU.Fields.Training
        Me.txtID.DataTableName = NortaNix.SU.Tables.TrainingType
        Me.txtID.LabelText = "Training ID to Move"
        '
        'frmHrMoveTrainingID
        '
        Me.ClientSize = New System.Drawing.Size(515, 231)
        Me.Controls.Add(Me.panInner)
        Me.IdFieldName = NortaNix.SU.Fields.Training
        Me.KeyFieldName = NortaNix.SU.Fields.Training_train_type
        Me.Name = "frmHrMoveTrainingID"
        Me.ProcedureComboSearch = NortaNix.SU.Procedures.Search.Training_Select_ComboSearch
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.Training_Select_Search
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.Trainings
        Me.SearchCaption = "Training ID Search"
        Me.Text = "Move Training ID"
        Me.panInner.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
