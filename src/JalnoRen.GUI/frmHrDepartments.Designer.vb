<CLSCompliant(False)> _
Partial Class frmHrDepartments
    Inherits JalnoRen.GUI.frmHrMaint

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents txtDepartmentDescription As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtDepartmentID As JalnoRen.SasControls.SuComboEntry

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim Object_BusLayer As JalnoRen.Business.HumanResources = New JalnoRen.Business.HumanResources()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHrDepartments))
        Me.panInner = New System.Windows.Forms.Panel()
        Me.txtDepartmentDescription = New JalnoRen.SasControls.SUEntry()
        Me.txtDepartmentID = New JalnoRen.SasControls.SuComboEntry()
        Me.panInner.SuspendLayout()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.BusLayer = Object_BusLayer
        Me.dcMainDataControl.SearchDataView = Nothing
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
        '
        'panInner
        '
        Me.panInner.AutoScroll = True
        Me.panInner.AutoScrollMinSize = New System.Drawing.Size(455, 85)
        Me.panInner.Controls.Add(Me.txtDepartmentDescription)
        Me.panInner.Controls.Add(Me.txtDepartmentID)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 44)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(464, 93)
        Me.panInner.TabIndex = 13
        '
        'txtDepartmentDescription
        '
        Me.txtDepartmentDescription.DataFieldName = NortaNix.SU.Fields.DptDescription
        Me.txtDepartmentDescription.DataTableName = NortaNix.SU.Tables.Department
        Me.txtDepartmentDescription.FieldSequence = 2
        Me.txtDepartmentDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDepartmentDescription.LabelText = "Department Description"
        Me.txtDepartmentDescription.Location = New System.Drawing.Point(8, 38)
        Me.txtDepartmentDescription.MaxLength = 40
        Me.txtDepartmentDescription.Name = "txtDepartmentDescription"
        Me.txtDepartmentDescription.PrimaryKeyValue = CType(resources.GetObject("txtDepartmentDescription.PrimaryKeyValue"), Object)
        Me.txtDepartmentDescription.Required = True
        Me.txtDepartmentDescription.SasForm = Me
        Me.txtDepartmentDescription.SearchImage = JalnoRen.SasControls.SearchImages.Binoc
        Me.txtDepartmentDescription.Size = New System.Drawing.Size(439, 22)
        Me.txtDepartmentDescription.SuDataControl = Me.dcMainDataControl
        Me.txtDepartmentDescription.TabIndex = 1
        Me.txtDepartmentDescription.TextBoxLocation = New System.Drawing.Point(145, 0)
        '
        'txtDepartmentID
        '
        Me.txtDepartmentID.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtDepartmentID.DataFieldName = NortaNix.SU.Fields.DptID
        Me.txtDepartmentID.DataTableName = NortaNix.SU.Tables.Department
        Me.txtDepartmentID.EditType = JalnoRen.SasControls.EditTypes.AlphaNumeric
        Me.txtDepartmentID.FieldSequence = 1
        Me.txtDepartmentID.IDColumn = True
        Me.txtDepartmentID.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDepartmentID.LabelText = "Department ID"
        Me.txtDepartmentID.Location = New System.Drawing.Point(8, 14)
        Me.txtDepartmentID.MaxLength = 10
        Me.txtDepartmentID.Name = "txtDepartmentID"
        Me.txtDepartmentID.PrimaryKeyValue = CType(resources.GetObject("txtDepartmentID.PrimaryKeyValue"), Object)
        Me.txtDepartmentID.SasForm = Me
        Me.txtDepartmentID.SearchImage = JalnoRen.SasControls.SearchImages.MagnifyingGlass
        Me.txtDepartmentID.SearchPerform = False
        Me.txtDepartmentID.Size = New System.Drawing.Size(284, 24)
        Me.txtDepartmentID.SuDataControl = Me.dcMainDataControl
        Me.txtDepartmentID.TabIndex = 0
        Me.txtDepartmentID.TextBoxLocation = New System.Drawing.Point(145, 0)
        Me.txtDepartmentID.txtEntryValue = CType(resources.GetObject("txtDepartmentID.txtEntryValue"), Object)
        '
        'frmHrDepartments
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BusLayer = Object_BusLayer
        Me.ClientSize = New System.Drawing.Size(464, 185)
        Me.Controls.Add(Me.panInner)
        Me.IdFieldName = NortaNix.SU.Fields.DptID
        Me.KeyFieldName = NortaNix.SU.Fields.DptKey
        Me.Name = "frmHrDepartments"
        Me.OverrideHelpTopic = "Departments_HR.htm"
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.usp_srch_Department
        Me.ProcedureSelect = NortaNix.SU.Procedures.[Select].usp_select_Department
        Me.SearchCaption = "Department Search"
        Me.Text = "Departments"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.panInner.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
