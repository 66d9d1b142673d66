<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated(), CLSCompliant(False)> _
Partial Class frmHrMoveCourseID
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHrMoveCourseID))
        Me.panInner.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtOldDescription
        '
        Me.txtOldDescription.DataFieldName = NortaNix.SU.Fields.CrsCtyID
        Me.txtOldDescription.DataTableName = NortaNix.SU.Tables.HrCourse
        Me.txtOldDescription.LabelText = "Old Course Type ID"
        '
        'txtNewKey
        '
        Me.txtNewKey.DataFieldName = NortaNix.SU.Fields.CrsCtyID
        Me.txtNewKey.DataTableName = NortaNix.SU.Tables.HrCourse
        Me.txtNewKey.LabelText = "New Course Type ID"
        '
        'txtID
        '
        Me.txtID.DataFieldName = NortaNix.SU.Fields.CrsID
        Me.txtID.DataTableName = NortaNix.SU.Tables.HrCourse
        Me.txtID.LabelText = "Course ID to Move"
        '
        'imgList
        '
        Me.imgList.ImageStream = CType(resources.GetObject("imgList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgList.Images.SetKeyName(0, "Delete")
        Me.imgList.Images.SetKeyName(1, "MagnifyingGlass")
        Me.imgList.Images.SetKeyName(2, "CriticalError")
        Me.imgList.Images.SetKeyName(3, "WarningError")
        Me.imgList.Images.SetKeyName(4, "AddNew")
        Me.imgList.Images.SetKeyName(5, "Repeat")
        Me.imgList.Images.SetKeyName(6, "Calendar")
        Me.imgList.Images.SetKeyName(7, "Pencil")
        Me.imgList.Images.SetKeyName(8, "Edit")
        Me.imgList.Images.SetKeyName(9, "Binoc")
        Me.imgList.Images.SetKeyName(10, "Go")
        Me.imgList.Images.SetKeyName(11, "FilterRecords")
        '
        'frmHrMoveCourseID
        '
        Me.ClientSize = New System.Drawing.Size(515, 231)
        Me.IdFieldName = NortaNix.SU.Fields.CrsID
        Me.KeyFieldName = NortaNix.SU.Fields.CrsKey
        Me.Name = "frmHrMoveCourseID"
        Me.ProcedureComboSearch = NortaNix.SU.Procedures.Search.HrCourseComboSearch
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.HrCourseSearch
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.HrCourseSelect
        Me.SearchCaption = "Course ID Search"
        Me.Text = "Move Course ID"
        Me.panInner.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
