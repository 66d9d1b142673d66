<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated(), CLSCompliant(False)> _
Partial Class frmHrMovePositionTitleID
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHrMovePositionTitleID))
        Me.panInner.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtOldDescription
        '
        Me.txtOldDescription.DataFieldName = NortaNix.SU.Fields.PtiPtyID
        Me.txtOldDescription.DataTableName = NortaNix.SU.Tables.HrPositionTitle
        Me.txtOldDescription.LabelText = "Old Position Type ID"
        '
        'txtNewKey
        '
        Me.txtNewKey.DataFieldName = NortaNix.SU.Fields.PtiPtyID
        Me.txtNewKey.DataTableName = NortaNix.SU.Tables.HrPositionTitle
        Me.txtNewKey.LabelText = "New Position Type ID"
        '
        'txtID
        '
        Me.txtID.DataFieldName = NortaNix.SU.Fields.PtiID
        Me.txtID.DataTableName = NortaNix.SU.Tables.HrPositionTitle
        Me.txtID.LabelText = "Position Title ID to Move"
        '
        'frmHrMovePositionTitleID
        '
        Me.ClientSize = New System.Drawing.Size(482, 236)
        Me.IdFieldName = NortaNix.SU.Fields.PtiID
        Me.KeyFieldName = NortaNix.SU.Fields.PtiKey
        Me.Name = "frmHrMovePositionTitleID"
        Me.ProcedureComboSearch = NortaNix.SU.Procedures.Search.HrPositionTitleComboSearch
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.HrPositionTitleSearch
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.HrPositionTitleSelect
        Me.SearchCaption = "Position Title ID Search"
        Me.Text = "Move Position Title ID"
        Me.panInner.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
