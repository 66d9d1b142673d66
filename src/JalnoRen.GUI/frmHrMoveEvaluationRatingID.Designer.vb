<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated(), CLSCompliant(False)> _
Partial Class frmHrMoveEvaluationRatingID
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHrMoveEvaluationRatingID))
        Me.panInner.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtOldDescription
        '
        Me.txtOldDescription.DataFieldName = NortaNix.SU.Fields.ERErtID
        Me.txtOldDescription.DataTableName = NortaNix.SU.Tables.HrEvaluationRating
        Me.txtOldDescription.LabelText = "Old Evaluation Rating Type ID"
        '
        'txtNewKey
        '
        Me.txtNewKey.DataFieldName = NortaNix.SU.Fields.ERErtID
        Me.txtNewKey.DataTableName = NortaNix.SU.Tables.HrEvaluationRating
        Me.txtNewKey.LabelText = "New Evaluation Rating Type ID"
        '
        'txtID
        '
        Me.txtID.DataFieldName = NortaNix.SU.Fields.ERRatingID
        Me.txtID.DataTableName = NortaNix.SU.Tables.HrEvaluationRating
        Me.txtID.LabelText = "Evaluation Rating ID to Move"
        '
        'frmHrMoveEvaluationRatingID
        '
        Me.ClientSize = New System.Drawing.Size(482, 236)
        Me.IdFieldName = NortaNix.SU.Fields.ERRatingID
        Me.KeyFieldName = NortaNix.SU.Fields.ERKey
        Me.Name = "frmHrMoveEvaluationRatingID"
        Me.ProcedureComboSearch = NortaNix.SU.Procedures.Search.HrEvaluationRatingComboSearch
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.HrEvaluationRatingSearch
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.HrEvaluationRatingSelect
        Me.SearchCaption = "Evaluation Rating ID Search"
        Me.Text = "Move Evaluation Rating ID"
        Me.panInner.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
