<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<Global.System.CLSCompliant(False)> _
Partial Class frmHrPositions
    Inherits JalnoRen.GUI.frmHrMaint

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
        Dim Appearance1 As Infragistics.Win.Appearance
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHrPositions))
        Appearance1 = New Infragistics.Win.Appearance
        Me.panInner = New System.Windows.Forms.Panel
        Me.txtPositionDescription = New JalnoRen.SasControls.SUEntry
        Me.txtBuildingKey = New JalnoRen.SasControls.SuComboEntry
        Me.chkActive = New JalnoRen.SasControls.SuCheckBox
        Me.txtExtension = New JalnoRen.SasControls.SUEntry
        Me.txtCellPhoneNumber = New JalnoRen.SasControls.SUEntry
        Me.txtPhoneType = New JalnoRen.SasControls.SUEntry
        Me.txtFteValue = New JalnoRen.SasControls.SUEntry
        Me.txtDepartmentKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtSiteKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtPositionTitleKey = New JalnoRen.SasControls.SuComboEntry
        Me.grdPositionsEmployees = New JalnoRen.SasControls.SuGrid
        Me.grdPositionSearch = New JalnoRen.SasControls.SuGrid
        Me.splMain = New JalnoRen.SasControls.suSplitter
        Me.spltop = New JalnoRen.SasControls.suSplitter
        Me.panInner.SuspendLayout()
        CType(Me.chkActive, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdPositionsEmployees, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdPositionSearch, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splMain.Panel1.SuspendLayout()
        Me.splMain.Panel2.SuspendLayout()
        Me.splMain.SuspendLayout()
        Me.spltop.Panel1.SuspendLayout()
        Me.spltop.Panel2.SuspendLayout()
        Me.spltop.SuspendLayout()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.ReloadOnSave = True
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
        Me.panInner.Controls.Add(Me.txtPositionDescription)
        Me.panInner.Controls.Add(Me.txtBuildingKey)
        Me.panInner.Controls.Add(Me.chkActive)
        Me.panInner.Controls.Add(Me.txtExtension)
        Me.panInner.Controls.Add(Me.txtCellPhoneNumber)
        Me.panInner.Controls.Add(Me.txtPhoneType)
        Me.panInner.Controls.Add(Me.txtFteValue)
        Me.panInner.Controls.Add(Me.txtDepartmentKey)
        Me.panInner.Controls.Add(Me.txtSiteKey)
        Me.panInner.Controls.Add(Me.txtPositionTitleKey)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 0)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(430, 248)
        Me.panInner.TabIndex = 0
        '
        'txtPositionDescription
        '
        Me.txtPositionDescription.DataFieldName = NortaNix.SU.Fields.PositionDescription
        Me.txtPositionDescription.DataTableName = NortaNix.SU.Tables.Positions
        Me.txtPositionDescription.Decimals = CType(4, Byte)
        Me.txtPositionDescription.FieldSequence = CType(5, Short)
        Me.txtPositionDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPositionDescription.LabelText = "Position Description"
        Me.txtPositionDescription.Location = New System.Drawing.Point(21, 39)
        Me.txtPositionDescription.MaxLength = 50
        Me.txtPositionDescription.Name = "txtPositionDescription"
        Me.txtPositionDescription.SasForm = Me
        Me.txtPositionDescription.SearchImage = JalnoRen.SasControls.SearchImages.SelectImg
        Me.txtPositionDescription.Size = New System.Drawing.Size(402, 22)
        Me.txtPositionDescription.SuDataControl = Me.dcMainDataControl
        Me.txtPositionDescription.TabIndex = 1
        Me.txtPositionDescription.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtBuildingKey
        '
        Me.txtBuildingKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtBuildingKey.DataFieldName = NortaNix.SU.Fields.BuildingName
        Me.txtBuildingKey.DataTableName = NortaNix.SU.Tables.Positions
        Me.txtBuildingKey.EditType = JalnoRen.SasControls.EditTypes.CodeValue
        Me.txtBuildingKey.FieldSequence = CType(2, Short)
        Me.txtBuildingKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtBuildingKey.LabelText = "Building ID"
        Me.txtBuildingKey.Location = New System.Drawing.Point(21, 85)
        Me.txtBuildingKey.MaxLength = 10
        Me.txtBuildingKey.Name = "txtBuildingKey"
        Me.txtBuildingKey.RequiresAdditionalValidation = True
        Me.txtBuildingKey.SasForm = Me
        Me.txtBuildingKey.Size = New System.Drawing.Size(277, 24)
        Me.txtBuildingKey.SuDataControl = Me.dcMainDataControl
        Me.txtBuildingKey.TabIndex = 3
        Me.txtBuildingKey.TextBoxLocation = New System.Drawing.Point(115, 0)
        Me.txtBuildingKey.txtEntryValue = resources.GetObject("txtBuildingKey.txtEntryValue")
        '
        'chkActive
        '
        Appearance1.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Me.chkActive.Appearance = Appearance1
        Me.chkActive.DataFieldName = NortaNix.SU.Fields.Active
        Me.chkActive.DataTableName = NortaNix.SU.Tables.Positions
        Me.chkActive.FieldSequence = CType(8, Short)
        Me.chkActive.Location = New System.Drawing.Point(21, 221)
        Me.chkActive.Name = "chkActive"
        Me.chkActive.Size = New System.Drawing.Size(129, 20)
        Me.chkActive.SuDataControl = Me.dcMainDataControl
        Me.chkActive.TabIndex = 9
        Me.chkActive.Text = "Active"
        '
        'txtExtension
        '
        Me.txtExtension.AllowComma = False
        Me.txtExtension.AllowDecimals = False
        Me.txtExtension.AllowNegatives = False
        Me.txtExtension.DataFieldName = NortaNix.SU.Fields.Extension
        Me.txtExtension.DataTableName = NortaNix.SU.Tables.Positions
        Me.txtExtension.EditType = JalnoRen.SasControls.EditTypes.Numeric
        Me.txtExtension.FieldSequence = CType(6, Short)
        Me.txtExtension.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtExtension.LabelText = "Extension"
        Me.txtExtension.Location = New System.Drawing.Point(21, 177)
        Me.txtExtension.MaxLength = 10
        Me.txtExtension.Name = "txtExtension"
        Me.txtExtension.SasForm = Me
        Me.txtExtension.SearchImage = JalnoRen.SasControls.SearchImages.Telephone
        Me.txtExtension.Size = New System.Drawing.Size(234, 22)
        Me.txtExtension.SuDataControl = Me.dcMainDataControl
        Me.txtExtension.TabIndex = 7
        Me.txtExtension.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtCellPhoneNumber
        '
        Me.txtCellPhoneNumber.DataFieldName = NortaNix.SU.Fields.CellPhoneNumber
        Me.txtCellPhoneNumber.DataTableName = NortaNix.SU.Tables.Positions
        Me.txtCellPhoneNumber.Decimals = CType(4, Byte)
        Me.txtCellPhoneNumber.EditType = JalnoRen.SasControls.EditTypes.Phone
        Me.txtCellPhoneNumber.FieldSequence = CType(7, Short)
        Me.txtCellPhoneNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCellPhoneNumber.LabelText = "Cell Phone Number"
        Me.txtCellPhoneNumber.Location = New System.Drawing.Point(21, 199)
        Me.txtCellPhoneNumber.MaxLength = 30
        Me.txtCellPhoneNumber.Name = "txtCellPhoneNumber"
        Me.txtCellPhoneNumber.SasForm = Me
        Me.txtCellPhoneNumber.SearchImage = JalnoRen.SasControls.SearchImages.Telephone
        Me.txtCellPhoneNumber.Size = New System.Drawing.Size(360, 22)
        Me.txtCellPhoneNumber.SuDataControl = Me.dcMainDataControl
        Me.txtCellPhoneNumber.TabIndex = 8
        Me.txtCellPhoneNumber.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtPhoneType
        '
        Me.txtPhoneType.DataFieldName = NortaNix.SU.Fields.OfficePhoneNumber
        Me.txtPhoneType.DataTableName = NortaNix.SU.Tables.Positions
        Me.txtPhoneType.Decimals = CType(4, Byte)
        Me.txtPhoneType.EditType = JalnoRen.SasControls.EditTypes.Phone
        Me.txtPhoneType.FieldSequence = CType(5, Short)
        Me.txtPhoneType.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPhoneType.LabelText = "Office Phone Number"
        Me.txtPhoneType.Location = New System.Drawing.Point(21, 155)
        Me.txtPhoneType.MaxLength = 30
        Me.txtPhoneType.Name = "txtPhoneType"
        Me.txtPhoneType.SasForm = Me
        Me.txtPhoneType.SearchImage = JalnoRen.SasControls.SearchImages.Telephone
        Me.txtPhoneType.Size = New System.Drawing.Size(360, 22)
        Me.txtPhoneType.SuDataControl = Me.dcMainDataControl
        Me.txtPhoneType.TabIndex = 6
        Me.txtPhoneType.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtFteValue
        '
        Me.txtFteValue.AllowComma = False
        Me.txtFteValue.AllowNegatives = False
        Me.txtFteValue.DataFieldName = NortaNix.SU.Fields.PositionFte
        Me.txtFteValue.DataTableName = NortaNix.SU.Tables.Positions
        Me.txtFteValue.Decimals = CType(4, Byte)
        Me.txtFteValue.EditType = JalnoRen.SasControls.EditTypes.Numeric
        Me.txtFteValue.FieldSequence = CType(4, Short)
        Me.txtFteValue.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFteValue.LabelText = "Position FTE Value"
        Me.txtFteValue.Location = New System.Drawing.Point(21, 133)
        Me.txtFteValue.MaxLength = 6
        Me.txtFteValue.Name = "txtFteValue"
        Me.txtFteValue.SasForm = Me
        Me.txtFteValue.SearchImage = JalnoRen.SasControls.SearchImages.Telephone
        Me.txtFteValue.Size = New System.Drawing.Size(217, 22)
        Me.txtFteValue.SuDataControl = Me.dcMainDataControl
        Me.txtFteValue.TabIndex = 5
        Me.txtFteValue.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtDepartmentKey
        '
        Me.txtDepartmentKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtDepartmentKey.DataFieldName = NortaNix.SU.Fields.DepartmentName
        Me.txtDepartmentKey.DataTableName = NortaNix.SU.Tables.Positions
        Me.txtDepartmentKey.EditType = JalnoRen.SasControls.EditTypes.CodeValue
        Me.txtDepartmentKey.FieldSequence = CType(3, Short)
        Me.txtDepartmentKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDepartmentKey.LabelText = "Department ID"
        Me.txtDepartmentKey.Location = New System.Drawing.Point(21, 109)
        Me.txtDepartmentKey.MaxLength = 10
        Me.txtDepartmentKey.Name = "txtDepartmentKey"
        Me.txtDepartmentKey.SasForm = Me
        Me.txtDepartmentKey.Size = New System.Drawing.Size(277, 24)
        Me.txtDepartmentKey.SuDataControl = Me.dcMainDataControl
        Me.txtDepartmentKey.TabIndex = 4
        Me.txtDepartmentKey.TextBoxLocation = New System.Drawing.Point(115, 0)
        Me.txtDepartmentKey.txtEntryValue = resources.GetObject("txtDepartmentKey.txtEntryValue")
        '
        'txtSiteKey
        '
        Me.txtSiteKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtSiteKey.DataFieldName = NortaNix.SU.Fields.SiteName
        Me.txtSiteKey.DataTableName = NortaNix.SU.Tables.Positions
        Me.txtSiteKey.EditType = JalnoRen.SasControls.EditTypes.CodeValue
        Me.txtSiteKey.FieldSequence = CType(1, Short)
        Me.txtSiteKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtSiteKey.LabelText = "Site ID"
        Me.txtSiteKey.Location = New System.Drawing.Point(21, 61)
        Me.txtSiteKey.MaxLength = 10
        Me.txtSiteKey.Name = "txtSiteKey"
        Me.txtSiteKey.SasForm = Me
        Me.txtSiteKey.Size = New System.Drawing.Size(277, 24)
        Me.txtSiteKey.SuDataControl = Me.dcMainDataControl
        Me.txtSiteKey.TabIndex = 2
        Me.txtSiteKey.TextBoxLocation = New System.Drawing.Point(115, 0)
        Me.txtSiteKey.txtEntryValue = resources.GetObject("txtSiteKey.txtEntryValue")
        '
        'txtPositionTitleKey
        '
        Me.txtPositionTitleKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtPositionTitleKey.DataFieldName = NortaNix.SU.Fields.PositionTitleKey
        Me.txtPositionTitleKey.DataTableName = NortaNix.SU.Tables.Positions
        Me.txtPositionTitleKey.EditType = JalnoRen.SasControls.EditTypes.CodeValue
        Me.txtPositionTitleKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPositionTitleKey.LabelText = "Position Title ID"
        Me.txtPositionTitleKey.Location = New System.Drawing.Point(21, 15)
        Me.txtPositionTitleKey.MaxLength = 10
        Me.txtPositionTitleKey.Name = "txtPositionTitleKey"
        Me.txtPositionTitleKey.Required = True
        Me.txtPositionTitleKey.SasForm = Me
        Me.txtPositionTitleKey.Size = New System.Drawing.Size(277, 24)
        Me.txtPositionTitleKey.SuDataControl = Me.dcMainDataControl
        Me.txtPositionTitleKey.TabIndex = 0
        Me.txtPositionTitleKey.TextBoxLocation = New System.Drawing.Point(115, 0)
        Me.txtPositionTitleKey.txtEntryValue = resources.GetObject("txtPositionTitleKey.txtEntryValue")
        '
        'grdPositionsEmployees
        '
        Me.grdPositionsEmployees.AddBlankLine = True
        Me.grdPositionsEmployees.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.EmployeeNames
        Me.grdPositionsEmployees.DataTableName = NortaNix.SU.Tables.PositionsEmployees
        Me.grdPositionsEmployees.DataView = Nothing
        Me.grdPositionsEmployees.DeleteButton = True
        Me.grdPositionsEmployees.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdPositionsEmployees.ImageList = Me.imgList
        Me.grdPositionsEmployees.Location = New System.Drawing.Point(0, 0)
        Me.grdPositionsEmployees.Name = "grdPositionsEmployees"
        Me.grdPositionsEmployees.Size = New System.Drawing.Size(342, 248)
        Me.grdPositionsEmployees.SuDataControl = Me.dcMainDataControl
        Me.grdPositionsEmployees.TabIndex = 10
        Me.grdPositionsEmployees.Text = "Position Employees"
        '
        'grdPositionSearch
        '
        Me.grdPositionSearch.AllowFiltering = True
        Me.grdPositionSearch.DataTableName = NortaNix.SU.Tables.Positions
        Me.grdPositionSearch.DataView = Nothing
        Me.grdPositionSearch.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdPositionSearch.Editable = JalnoRen.SasControls.GridEditOptions.Selected
        Me.grdPositionSearch.EditableGrid = False
        Me.grdPositionSearch.GridStyle = JalnoRen.SasControls.SuGrid.GridStyles.Search
        Me.grdPositionSearch.ImageList = Me.imgList
        Me.grdPositionSearch.Location = New System.Drawing.Point(0, 0)
        Me.grdPositionSearch.Name = "grdPositionSearch"
        Me.grdPositionSearch.PrimaryKeyFieldName = NortaNix.SU.Fields.PositionKey
        Me.grdPositionSearch.Size = New System.Drawing.Size(780, 212)
        Me.grdPositionSearch.SuDataControl = Me.dcMainDataControl
        Me.grdPositionSearch.TabIndex = 11
        Me.grdPositionSearch.Text = "Positions"
        '
        'splMain
        '
        Me.splMain.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splMain.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.splMain.Location = New System.Drawing.Point(0, 44)
        Me.splMain.Name = "splMain"
        Me.splMain.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splMain.Panel1
        '
        Me.splMain.Panel1.Controls.Add(Me.spltop)
        '
        'splMain.Panel2
        '
        Me.splMain.Panel2.Controls.Add(Me.grdPositionSearch)
        Me.splMain.Size = New System.Drawing.Size(784, 472)
        Me.splMain.SplitterDistance = 252
        Me.splMain.TabIndex = 0
        Me.splMain.TabStop = False
        '
        'spltop
        '
        Me.spltop.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.spltop.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spltop.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.spltop.Location = New System.Drawing.Point(0, 0)
        Me.spltop.Name = "spltop"
        '
        'spltop.Panel1
        '
        Me.spltop.Panel1.Controls.Add(Me.panInner)
        '
        'spltop.Panel2
        '
        Me.spltop.Panel2.Controls.Add(Me.grdPositionsEmployees)
        Me.spltop.Size = New System.Drawing.Size(784, 252)
        Me.spltop.SplitterDistance = 434
        Me.spltop.TabIndex = 0
        Me.spltop.TabStop = False
        '
        'frmHrPositions
        '
        Me.ClientSize = New System.Drawing.Size(784, 564)
        Me.Controls.Add(Me.splMain)
        Me.KeyFieldName = NortaNix.SU.Fields.PositionKey
        Me.Name = "frmHrPositions"
        Me.NavigationGrid = Me.grdPositionSearch
        Me.PrintableGrid = Me.grdPositionSearch
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.Positions
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.Positions
        Me.SearchCaption = "Positions Search"
        Me.ShowPrintGrid = True
        Me.Text = "Positions"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.splMain, 0)
        Me.panInner.ResumeLayout(False)
        CType(Me.chkActive, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdPositionsEmployees, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdPositionSearch, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splMain.Panel1.ResumeLayout(False)
        Me.splMain.Panel2.ResumeLayout(False)
        Me.splMain.ResumeLayout(False)
        Me.spltop.Panel1.ResumeLayout(False)
        Me.spltop.Panel2.ResumeLayout(False)
        Me.spltop.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents grdPositionSearch As JalnoRen.SasControls.SuGrid
    Friend WithEvents txtPositionTitleKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtFteValue As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtDepartmentKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtSiteKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtCellPhoneNumber As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtPhoneType As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtExtension As JalnoRen.SasControls.SUEntry
    Friend WithEvents chkActive As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents grdPositionsEmployees As JalnoRen.SasControls.SuGrid
    Friend WithEvents txtBuildingKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtPositionDescription As JalnoRen.SasControls.SUEntry
    Friend WithEvents splMain As JalnoRen.SasControls.suSplitter
    Friend WithEvents spltop As JalnoRen.SasControls.suSplitter

End Class
