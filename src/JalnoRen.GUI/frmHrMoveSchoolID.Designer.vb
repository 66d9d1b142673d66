<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmHrMoveSchoolID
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHrMoveSchoolID))
        Me.panInner.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtOldDescription
        '
        Me.txtOldDescription.DataFieldName = NortaNix.SU.Fields.SchoolType
        Me.txtOldDescription.DataTableName = NortaNix.SU.Tables.SchoolType
        Me.txtOldDescription.LabelText = "Old School Type ID"
        '
        'txtNewKey
        '
        Me.txtNewKey.DataFieldName = NortaNix.SU.Fields.SchoolType
        Me.txtNewKey.DataTableName = NortaNix.SU.Tables.SchoolType
        Me.txtNewKey.LabelText = "New School Type ID"
        '
        'txtID
        '
        Me.txtID.DataFieldName = NortaNix.SU.Fields.School
        Me.txtID.DataTableName = NortaNix.SU.Tables.SchoolType
        Me.txtID.LabelText = "School ID to Move"
        '
        'frmHrMoveSchoolID
        '
        Me.ClientSize = New System.Drawing.Size(515, 231)
        Me.IdFieldName = NortaNix.SU.Fields.School
        Me.KeyFieldName = NortaNix.SU.Fields.School_school_type
        Me.Name = "frmHrMoveSchoolID"
        Me.ProcedureComboSearch = NortaNix.SU.Procedures.Search.School_Select_ComboSearch
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.School_Select_Search
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.School_Selects
        Me.SearchCaption = "School ID Search"
        Me.Text = "Move School ID"
        Me.panInner.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
