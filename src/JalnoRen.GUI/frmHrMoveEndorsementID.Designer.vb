<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated(), CLSCompliant(False)> _
Partial Class frmHrMoveEndorsementID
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHrMoveEndorsementID))
        Me.panInner.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtOldDescription
        '
        Me.txtOldDescription.DataFieldName = NortaNix.SU.Fields.EndorEtyID
        Me.txtOldDescription.DataTableName = NortaNix.SU.Tables.HrEndorsement
        Me.txtOldDescription.LabelText = "Old Endorsement Type ID"
        '
        'txtNewKey
        '
        Me.txtNewKey.DataFieldName = NortaNix.SU.Fields.EndorEtyID
        Me.txtNewKey.DataTableName = NortaNix.SU.Tables.HrEndorsement
        Me.txtNewKey.LabelText = "New Endorsement Type ID"
        '
        'txtID
        '
        Me.txtID.DataFieldName = NortaNix.SU.Fields.EndorID
        Me.txtID.DataTableName = NortaNix.SU.Tables.HrEndorsement
        Me.txtID.LabelText = "Endorsement ID to Move"
        '
        'frmHrMoveEndorsementID
        '
        Me.ClientSize = New System.Drawing.Size(482, 236)
        Me.IdFieldName = NortaNix.SU.Fields.EndorID
        Me.KeyFieldName = NortaNix.SU.Fields.EndorKey
        Me.Name = "frmHrMoveEndorsementID"
        Me.ProcedureComboSearch = NortaNix.SU.Procedures.Search.HrEndorsementComboSearch
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.HrEndorsementSearch
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.HrEndorsementSelect
        Me.SearchButtonAdd = False
        Me.SearchButtonEdit = False
        Me.SearchCaption = "Endorsement ID Search"
        Me.Text = "Move Endorsement ID"
        Me.panInner.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
