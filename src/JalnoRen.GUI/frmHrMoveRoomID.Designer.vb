<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated(), CLSCompliant(False)> _
Partial Class frmHrMoveRoomID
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHrMoveRoomID))
        Me.panInner.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtOldDescription
        '
        Me.txtOldDescription.DataFieldName = NortaNix.SU.Fields.BldID
        Me.txtOldDescription.DataTableName = NortaNix.SU.Tables.HrRoom
        Me.txtOldDescription.LabelText = "Old Building ID"
        '
        'txtNewKey
        '
        Me.txtNewKey.DataFieldName = NortaNix.SU.Fields.BldID
        Me.txtNewKey.DataTableName = NortaNix.SU.Tables.HrRoom
        Me.txtNewKey.LabelText = "New Building ID"
        '
        'txtID
        '
        Me.txtID.DataFieldName = NortaNix.SU.Fields.RoomID
        Me.txtID.DataTableName = NortaNix.SU.Tables.HrRoom
        Me.txtID.LabelText = "Room ID to Move"
        '
        'frmHrMoveRoomID
        '
        Me.ClientSize = New System.Drawing.Size(515, 231)
        Me.IdFieldName = NortaNix.SU.Fields.RoomID
        Me.KeyFieldName = NortaNix.SU.Fields.RoomKey
        Me.Name = "frmHrMoveRoomID"
        Me.ProcedureComboSearch = NortaNix.SU.Procedures.Search.HrRoomComboSearch
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.HrRoomSearch
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.HrRoomSelect
        Me.SearchCaption = "Room ID Search"
        Me.Text = "Move Room ID"
        Me.panInner.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
