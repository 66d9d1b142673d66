<System.CLSCompliant(False)> _
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFaAssets
    Inherits JalnoRen.GUI.frmFaMaint

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents tcAssets As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents tpGeneral As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents tpAcquisitionDepreciation As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents tpCustomFields As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents txtAssetDescription As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtAssetID As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtManufacturer As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtSerialNumber As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtModelNumber As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtDisposalTypeKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtDisposalDate As JalnoRen.SasControls.SuDateEntry
    Friend WithEvents txtRoomKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtBuildingKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtConditionKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtOwnerKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtVendorKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtDepartmentKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtReplacementCostChangeFactor As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtSubClassKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtUsefulLife As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtBookValue As JalnoRen.SasControls.SUEntry
    Friend WithEvents grpDepreciationAccounts As System.Windows.Forms.GroupBox
    Friend WithEvents grdDebits As JalnoRen.SasControls.SuGrid
    Friend WithEvents grdAssetsCustomText As JalnoRen.SasControls.SuGrid
    Friend WithEvents grdExpenseAccounts As JalnoRen.SasControls.SuGrid
    Friend WithEvents chkPurchasedNew As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents txtPurchaseDate As JalnoRen.SasControls.SuDateEntry
    Friend WithEvents txtTotalCost As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtPurchaseCost As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtQuantity As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtSalvageValue As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtChartOfAccountKeyCredits As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtChartOfAccountKeyDebits As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents grdCredits As JalnoRen.SasControls.SuGrid
    Friend WithEvents grdAssetsCustomReference As JalnoRen.SasControls.SuGrid
    Friend WithEvents txtDepreciationAccumulated As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtDepreciationCurrentYear As JalnoRen.SasControls.SUEntry
    Friend WithEvents panGeneral As System.Windows.Forms.Panel
    Friend WithEvents panAcquisitionDepreciation As System.Windows.Forms.Panel
    Friend WithEvents splDepreciationAccounts As JalnoRen.SasControls.suSplitter
    Friend WithEvents splMiscellaneous As JalnoRen.SasControls.suSplitter
    Friend WithEvents grdAssets As JalnoRen.SasControls.SuGrid

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFaAssets))
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab3 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Me.tpGeneral = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.panGeneral = New System.Windows.Forms.Panel
        Me.txtConditionKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtOwnerKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtVendorKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtDepartmentKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtDisposalTypeKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtRoomKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtBuildingKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtSiteKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtEnteredDate = New JalnoRen.SasControls.SuDateEntry
        Me.splGeneral = New JalnoRen.SasControls.suSplitter
        Me.grdExpenseAccounts = New JalnoRen.SasControls.SuGrid
        Me.grdAssets = New JalnoRen.SasControls.SuGrid
        Me.txtAssetID = New JalnoRen.SasControls.SUEntry
        Me.chkDisposed = New JalnoRen.SasControls.SuCheckBox
        Me.txtAssetDescription = New JalnoRen.SasControls.SUEntry
        Me.txtSerialNumber = New JalnoRen.SasControls.SUEntry
        Me.txtManufacturer = New JalnoRen.SasControls.SUEntry
        Me.txtModelNumber = New JalnoRen.SasControls.SUEntry
        Me.txtDisposalDate = New JalnoRen.SasControls.SuDateEntry
        Me.tpAcquisitionDepreciation = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.panAcquisitionDepreciation = New System.Windows.Forms.Panel
        Me.txtFirstYearDepreciationTypeLkUpKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtDepreciationTypeLkupKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtClassKey = New JalnoRen.SasControls.SuComboEntry
        Me.chkPurchasedNew = New JalnoRen.SasControls.SuCheckBox
        Me.grpDepreciationAccounts = New System.Windows.Forms.GroupBox
        Me.splDepreciationAccounts = New JalnoRen.SasControls.suSplitter
        Me.grdDebits = New JalnoRen.SasControls.SuGrid
        Me.grdCredits = New JalnoRen.SasControls.SuGrid
        Me.txtPurchaseDate = New JalnoRen.SasControls.SuDateEntry
        Me.txtTotalCost = New JalnoRen.SasControls.SUEntry
        Me.txtPurchaseCost = New JalnoRen.SasControls.SUEntry
        Me.txtQuantity = New JalnoRen.SasControls.SUEntry
        Me.txtChartOfAccountKeyCredits = New JalnoRen.SasControls.SuComboEntry
        Me.txtChartOfAccountKeyDebits = New JalnoRen.SasControls.SuComboEntry
        Me.txtDepreciationAccumulated = New JalnoRen.SasControls.SUEntry
        Me.txtDepreciationCurrentYear = New JalnoRen.SasControls.SUEntry
        Me.txtSalvageValue = New JalnoRen.SasControls.SUEntry
        Me.txtBookValue = New JalnoRen.SasControls.SUEntry
        Me.txtReplacementCost = New JalnoRen.SasControls.SUEntry
        Me.txtUsefulLife = New JalnoRen.SasControls.SUEntry
        Me.txtReplacementCostChangeFactor = New JalnoRen.SasControls.SUEntry
        Me.txtSubClassKey = New JalnoRen.SasControls.SuComboEntry
        Me.tpCustomFields = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.splMiscellaneous = New JalnoRen.SasControls.suSplitter
        Me.grdAssetsCustomText = New JalnoRen.SasControls.SuGrid
        Me.grdAssetsCustomReference = New JalnoRen.SasControls.SuGrid
        Me.tcAssets = New Infragistics.Win.UltraWinTabControl.UltraTabControl
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
        Me.tpGeneral.SuspendLayout()
        Me.panGeneral.SuspendLayout()
        Me.splGeneral.Panel1.SuspendLayout()
        Me.splGeneral.Panel2.SuspendLayout()
        Me.splGeneral.SuspendLayout()
        CType(Me.grdExpenseAccounts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdAssets, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkDisposed, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpAcquisitionDepreciation.SuspendLayout()
        Me.panAcquisitionDepreciation.SuspendLayout()
        CType(Me.chkPurchasedNew, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpDepreciationAccounts.SuspendLayout()
        Me.splDepreciationAccounts.Panel1.SuspendLayout()
        Me.splDepreciationAccounts.Panel2.SuspendLayout()
        Me.splDepreciationAccounts.SuspendLayout()
        CType(Me.grdDebits, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdCredits, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpCustomFields.SuspendLayout()
        Me.splMiscellaneous.Panel1.SuspendLayout()
        Me.splMiscellaneous.Panel2.SuspendLayout()
        Me.splMiscellaneous.SuspendLayout()
        CType(Me.grdAssetsCustomText, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdAssetsCustomReference, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tcAssets, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tcAssets.SuspendLayout()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.DataGroup = "General"
        Me.dcMainDataControl.MainDataGroup = "General"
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
        'tpGeneral
        '
        Me.tpGeneral.AutoScroll = True
        Me.tpGeneral.Controls.Add(Me.panGeneral)
        Me.tpGeneral.Location = New System.Drawing.Point(1, 23)
        Me.tpGeneral.Name = "tpGeneral"
        Me.tpGeneral.Size = New System.Drawing.Size(807, 437)
        '
        'panGeneral
        '
        Me.panGeneral.AutoScroll = True
        Me.panGeneral.Controls.Add(Me.txtConditionKey)
        Me.panGeneral.Controls.Add(Me.txtOwnerKey)
        Me.panGeneral.Controls.Add(Me.txtVendorKey)
        Me.panGeneral.Controls.Add(Me.txtDepartmentKey)
        Me.panGeneral.Controls.Add(Me.txtDisposalTypeKey)
        Me.panGeneral.Controls.Add(Me.txtRoomKey)
        Me.panGeneral.Controls.Add(Me.txtBuildingKey)
        Me.panGeneral.Controls.Add(Me.txtSiteKey)
        Me.panGeneral.Controls.Add(Me.txtEnteredDate)
        Me.panGeneral.Controls.Add(Me.splGeneral)
        Me.panGeneral.Controls.Add(Me.txtAssetID)
        Me.panGeneral.Controls.Add(Me.chkDisposed)
        Me.panGeneral.Controls.Add(Me.txtAssetDescription)
        Me.panGeneral.Controls.Add(Me.txtSerialNumber)
        Me.panGeneral.Controls.Add(Me.txtManufacturer)
        Me.panGeneral.Controls.Add(Me.txtModelNumber)
        Me.panGeneral.Controls.Add(Me.txtDisposalDate)
        Me.panGeneral.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panGeneral.Location = New System.Drawing.Point(0, 0)
        Me.panGeneral.Name = "panGeneral"
        Me.panGeneral.Size = New System.Drawing.Size(807, 437)
        Me.panGeneral.TabIndex = 0
        '
        'txtConditionKey
        '
        Me.txtConditionKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtConditionKey.DataFieldName = NortaNix.SU.Fields.ConditionKey
        Me.txtConditionKey.DataTableName = NortaNix.SU.Tables.Assets
        Me.txtConditionKey.EditType = JalnoRen.SasControls.EditTypes.Varchar
        Me.txtConditionKey.FieldSequence = CType(15, Short)
        Me.txtConditionKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtConditionKey.LabelText = "Condition ID"
        Me.txtConditionKey.Location = New System.Drawing.Point(13, 316)
        Me.txtConditionKey.MaxLength = 10
        Me.txtConditionKey.Name = "txtConditionKey"
        Me.txtConditionKey.SasForm = Me
        Me.txtConditionKey.Size = New System.Drawing.Size(267, 24)
        Me.txtConditionKey.SuDataControl = Me.dcMainDataControl
        Me.txtConditionKey.TabIndex = 15
        Me.txtConditionKey.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtConditionKey.txtEntryValue = CType(resources.GetObject("txtConditionKey.txtEntryValue"), Object)
        Me.txtConditionKey.ValidationMessageReference = Nothing
        '
        'txtOwnerKey
        '
        Me.txtOwnerKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtOwnerKey.DataFieldName = NortaNix.SU.Fields.OwnerKey
        Me.txtOwnerKey.DataTableName = NortaNix.SU.Tables.Assets
        Me.txtOwnerKey.EditType = JalnoRen.SasControls.EditTypes.Varchar
        Me.txtOwnerKey.FieldSequence = CType(14, Short)
        Me.txtOwnerKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtOwnerKey.LabelText = "Owner ID"
        Me.txtOwnerKey.Location = New System.Drawing.Point(13, 292)
        Me.txtOwnerKey.MaxLength = 10
        Me.txtOwnerKey.Name = "txtOwnerKey"
        Me.txtOwnerKey.SasForm = Me
        Me.txtOwnerKey.Size = New System.Drawing.Size(267, 24)
        Me.txtOwnerKey.SuDataControl = Me.dcMainDataControl
        Me.txtOwnerKey.TabIndex = 14
        Me.txtOwnerKey.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtOwnerKey.txtEntryValue = CType(resources.GetObject("txtOwnerKey.txtEntryValue"), Object)
        Me.txtOwnerKey.ValidationMessageReference = Nothing
        '
        'txtVendorKey
        '
        Me.txtVendorKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtVendorKey.DataFieldName = NortaNix.SU.Fields.VendorKey
        Me.txtVendorKey.DataTableName = NortaNix.SU.Tables.Assets
        Me.txtVendorKey.EditType = JalnoRen.SasControls.EditTypes.Varchar
        Me.txtVendorKey.FieldSequence = CType(13, Short)
        Me.txtVendorKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtVendorKey.LabelText = "Vendor ID"
        Me.txtVendorKey.Location = New System.Drawing.Point(13, 268)
        Me.txtVendorKey.MaxLength = 10
        Me.txtVendorKey.Name = "txtVendorKey"
        Me.txtVendorKey.SasForm = Me
        Me.txtVendorKey.SearchImage = JalnoRen.SasControls.SearchImages.Magnifier
        Me.txtVendorKey.SearchPerform = False
        Me.txtVendorKey.Size = New System.Drawing.Size(288, 24)
        Me.txtVendorKey.SuDataControl = Me.dcMainDataControl
        Me.txtVendorKey.TabIndex = 13
        Me.txtVendorKey.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtVendorKey.txtEntryValue = CType(resources.GetObject("txtVendorKey.txtEntryValue"), Object)
        Me.txtVendorKey.ValidationMessageReference = Nothing
        '
        'txtDepartmentKey
        '
        Me.txtDepartmentKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtDepartmentKey.DataFieldName = NortaNix.SU.Fields.DepartmentKey
        Me.txtDepartmentKey.DataTableName = NortaNix.SU.Tables.Assets
        Me.txtDepartmentKey.EditType = JalnoRen.SasControls.EditTypes.Varchar
        Me.txtDepartmentKey.FieldSequence = CType(12, Short)
        Me.txtDepartmentKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDepartmentKey.LabelText = "Department ID"
        Me.txtDepartmentKey.Location = New System.Drawing.Point(13, 244)
        Me.txtDepartmentKey.MaxLength = 10
        Me.txtDepartmentKey.Name = "txtDepartmentKey"
        Me.txtDepartmentKey.SasForm = Me
        Me.txtDepartmentKey.Size = New System.Drawing.Size(267, 24)
        Me.txtDepartmentKey.SuDataControl = Me.dcMainDataControl
        Me.txtDepartmentKey.TabIndex = 12
        Me.txtDepartmentKey.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtDepartmentKey.txtEntryValue = CType(resources.GetObject("txtDepartmentKey.txtEntryValue"), Object)
        Me.txtDepartmentKey.ValidationMessageReference = Nothing
        '
        'txtDisposalTypeKey
        '
        Me.txtDisposalTypeKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtDisposalTypeKey.DataFieldName = NortaNix.SU.Fields.DisposalTypeKey
        Me.txtDisposalTypeKey.DataTableName = NortaNix.SU.Tables.DisposalTypes
        Me.txtDisposalTypeKey.Editable = False
        Me.txtDisposalTypeKey.FieldSequence = CType(8, Short)
        Me.txtDisposalTypeKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDisposalTypeKey.LabelText = "Disposal Type ID"
        Me.txtDisposalTypeKey.Location = New System.Drawing.Point(13, 136)
        Me.txtDisposalTypeKey.MaxLength = 10
        Me.txtDisposalTypeKey.Name = "txtDisposalTypeKey"
        Me.txtDisposalTypeKey.SasForm = Me
        Me.txtDisposalTypeKey.Size = New System.Drawing.Size(267, 24)
        Me.txtDisposalTypeKey.SuDataControl = Me.dcMainDataControl
        Me.txtDisposalTypeKey.TabIndex = 8
        Me.txtDisposalTypeKey.TabStop = False
        Me.txtDisposalTypeKey.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtDisposalTypeKey.TextBoxReadOnly = True
        Me.txtDisposalTypeKey.txtEntryValue = CType(resources.GetObject("txtDisposalTypeKey.txtEntryValue"), Object)
        Me.txtDisposalTypeKey.ValidationMessageReference = Nothing
        '
        'txtRoomKey
        '
        Me.txtRoomKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtRoomKey.DataFieldName = NortaNix.SU.Fields.RoomKey
        Me.txtRoomKey.DataTableName = NortaNix.SU.Tables.Assets
        Me.txtRoomKey.EditType = JalnoRen.SasControls.EditTypes.Varchar
        Me.txtRoomKey.FieldSequence = CType(11, Short)
        Me.txtRoomKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtRoomKey.LabelText = "Room ID"
        Me.txtRoomKey.Location = New System.Drawing.Point(13, 220)
        Me.txtRoomKey.MaxLength = 10
        Me.txtRoomKey.Name = "txtRoomKey"
        Me.txtRoomKey.Required = True
        Me.txtRoomKey.RequiresAdditionalValidation = True
        Me.txtRoomKey.SasForm = Me
        Me.txtRoomKey.Size = New System.Drawing.Size(267, 24)
        Me.txtRoomKey.SuDataControl = Me.dcMainDataControl
        Me.txtRoomKey.TabIndex = 11
        Me.txtRoomKey.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtRoomKey.txtEntryValue = CType(resources.GetObject("txtRoomKey.txtEntryValue"), Object)
        Me.txtRoomKey.ValidationMessageReference = Nothing
        '
        'txtBuildingKey
        '
        Me.txtBuildingKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtBuildingKey.DataFieldName = NortaNix.SU.Fields.BuildingKey
        Me.txtBuildingKey.DataTableName = NortaNix.SU.Tables.Buildings
        Me.txtBuildingKey.EditType = JalnoRen.SasControls.EditTypes.Varchar
        Me.txtBuildingKey.FieldSequence = CType(10, Short)
        Me.txtBuildingKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtBuildingKey.LabelText = "Building ID"
        Me.txtBuildingKey.Location = New System.Drawing.Point(13, 196)
        Me.txtBuildingKey.MaxLength = 10
        Me.txtBuildingKey.Name = "txtBuildingKey"
        Me.txtBuildingKey.Required = True
        Me.txtBuildingKey.RequiresAdditionalValidation = True
        Me.txtBuildingKey.SasForm = Me
        Me.txtBuildingKey.Size = New System.Drawing.Size(267, 24)
        Me.txtBuildingKey.SuDataControl = Me.dcMainDataControl
        Me.txtBuildingKey.TabIndex = 10
        Me.txtBuildingKey.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtBuildingKey.txtEntryValue = CType(resources.GetObject("txtBuildingKey.txtEntryValue"), Object)
        Me.txtBuildingKey.ValidationMessageReference = Nothing
        '
        'txtSiteKey
        '
        Me.txtSiteKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtSiteKey.DataFieldName = NortaNix.SU.Fields.SiteKey
        Me.txtSiteKey.DataTableName = NortaNix.SU.Tables.Buildings
        Me.txtSiteKey.EditType = JalnoRen.SasControls.EditTypes.Varchar
        Me.txtSiteKey.FieldSequence = CType(9, Short)
        Me.txtSiteKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtSiteKey.LabelText = "Site ID"
        Me.txtSiteKey.Location = New System.Drawing.Point(13, 172)
        Me.txtSiteKey.MaxLength = 10
        Me.txtSiteKey.Name = "txtSiteKey"
        Me.txtSiteKey.SasForm = Me
        Me.txtSiteKey.Size = New System.Drawing.Size(267, 24)
        Me.txtSiteKey.SuDataControl = Me.dcMainDataControl
        Me.txtSiteKey.TabIndex = 9
        Me.txtSiteKey.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtSiteKey.txtEntryValue = CType(resources.GetObject("txtSiteKey.txtEntryValue"), Object)
        Me.txtSiteKey.ValidationMessageReference = Nothing
        '
        'txtEnteredDate
        '
        Me.txtEnteredDate.DataFieldName = NortaNix.SU.Fields.EnteredDate
        Me.txtEnteredDate.DataTableName = NortaNix.SU.Tables.Assets
        Me.txtEnteredDate.FieldSequence = CType(1, Short)
        Me.txtEnteredDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEnteredDate.LabelText = "Entered Date"
        Me.txtEnteredDate.Location = New System.Drawing.Point(452, 12)
        Me.txtEnteredDate.Name = "txtEnteredDate"
        Me.txtEnteredDate.Required = True
        Me.txtEnteredDate.SasForm = Me
        Me.txtEnteredDate.Size = New System.Drawing.Size(221, 23)
        Me.txtEnteredDate.SuDataControl = Me.dcMainDataControl
        Me.txtEnteredDate.TabIndex = 1
        Me.txtEnteredDate.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtEnteredDate.ValidationMessageReference = Nothing
        '
        'splGeneral
        '
        Me.splGeneral.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.splGeneral.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splGeneral.Location = New System.Drawing.Point(318, 103)
        Me.splGeneral.Name = "splGeneral"
        Me.splGeneral.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splGeneral.Panel1
        '
        Me.splGeneral.Panel1.Controls.Add(Me.grdExpenseAccounts)
        '
        'splGeneral.Panel2
        '
        Me.splGeneral.Panel2.Controls.Add(Me.grdAssets)
        Me.splGeneral.Panel2Collapsed = True
        Me.splGeneral.SasForm = Nothing
        Me.splGeneral.Size = New System.Drawing.Size(486, 331)
        Me.splGeneral.SplitterDistance = 160
        Me.splGeneral.TabIndex = 19
        Me.splGeneral.TabStop = False
        '
        'grdExpenseAccounts
        '
        Me.grdExpenseAccounts.AddBlankLine = True
        Me.grdExpenseAccounts.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ExpenseAccount
        Me.grdExpenseAccounts.DataTableName = NortaNix.SU.Tables.AccountBalances
        Me.grdExpenseAccounts.DataView = Nothing
        Me.grdExpenseAccounts.DeleteButton = True
        Me.grdExpenseAccounts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdExpenseAccounts.FieldSequence = CType(16, Short)
        Me.grdExpenseAccounts.ImageList = Me.imgList
        Me.grdExpenseAccounts.Location = New System.Drawing.Point(0, 0)
        Me.grdExpenseAccounts.Name = "grdExpenseAccounts"
        Me.grdExpenseAccounts.Size = New System.Drawing.Size(482, 327)
        Me.grdExpenseAccounts.SuDataControl = Me.dcMainDataControl
        Me.grdExpenseAccounts.TabIndex = 0
        Me.grdExpenseAccounts.Text = "Expense Accounts"
        '
        'grdAssets
        '
        Me.grdAssets.Cursor = System.Windows.Forms.Cursors.Default
        Me.grdAssets.DataTableName = NortaNix.SU.Tables.Assets_ScanIn
        Me.grdAssets.DataView = Nothing
        Me.grdAssets.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdAssets.Editable = JalnoRen.SasControls.GridEditOptions.AllowDeleteRows
        Me.grdAssets.EditableGrid = False
        Me.grdAssets.Location = New System.Drawing.Point(0, 0)
        Me.grdAssets.Name = "grdAssets"
        Me.grdAssets.Size = New System.Drawing.Size(146, 42)
        Me.grdAssets.TabIndex = 0
        Me.grdAssets.Text = "Scanned Assets"
        '
        'txtAssetID
        '
        Me.txtAssetID.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtAssetID.DataFieldName = NortaNix.SU.Fields.AssetID
        Me.txtAssetID.DataTableName = NortaNix.SU.Tables.Assets
        Me.txtAssetID.IDColumn = True
        Me.txtAssetID.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtAssetID.LabelText = "Asset Tag"
        Me.txtAssetID.Location = New System.Drawing.Point(13, 13)
        Me.txtAssetID.MaxLength = 20
        Me.txtAssetID.Name = "txtAssetID"
        Me.txtAssetID.Required = True
        Me.txtAssetID.SasForm = Me
        Me.txtAssetID.SearchImage = CType(1, JalnoRen.SasControls.SearchImages)
        Me.txtAssetID.SearchPerform = False
        Me.txtAssetID.Size = New System.Drawing.Size(405, 22)
        Me.txtAssetID.SuDataControl = Me.dcMainDataControl
        Me.txtAssetID.TabIndex = 0
        Me.txtAssetID.TextBoxLocation = New System.Drawing.Point(105, 0)
        '
        'chkDisposed
        '
        Appearance2.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance2.TextHAlignAsString = "Left"
        Appearance2.TextVAlignAsString = "Middle"
        Me.chkDisposed.Appearance = Appearance2
        Me.chkDisposed.DataFieldName = NortaNix.SU.Fields.isDisposed
        Me.chkDisposed.DataTableName = NortaNix.SU.Tables.Assets
        Me.chkDisposed.Enabled = False
        Me.chkDisposed.FieldSequence = CType(6, Short)
        Me.chkDisposed.InSystemDataChangeFunctions = False
        Me.chkDisposed.Location = New System.Drawing.Point(13, 93)
        Me.chkDisposed.Name = "chkDisposed"
        Me.chkDisposed.SasForm = Me
        Me.chkDisposed.Size = New System.Drawing.Size(120, 20)
        Me.chkDisposed.SuDataControl = Me.dcMainDataControl
        Me.chkDisposed.TabIndex = 6
        Me.chkDisposed.Text = "Disposed"
        Me.chkDisposed.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtAssetDescription
        '
        Me.txtAssetDescription.DataFieldName = NortaNix.SU.Fields.AssetDescription
        Me.txtAssetDescription.DataTableName = NortaNix.SU.Tables.Assets
        Me.txtAssetDescription.FieldSequence = CType(2, Short)
        Me.txtAssetDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtAssetDescription.LabelText = "Asset Description"
        Me.txtAssetDescription.Location = New System.Drawing.Point(13, 35)
        Me.txtAssetDescription.MaxLength = 40
        Me.txtAssetDescription.Name = "txtAssetDescription"
        Me.txtAssetDescription.Required = True
        Me.txtAssetDescription.SasForm = Me
        Me.txtAssetDescription.SearchImage = JalnoRen.SasControls.SearchImages.HistoryCalendar
        Me.txtAssetDescription.Size = New System.Drawing.Size(392, 22)
        Me.txtAssetDescription.SuDataControl = Me.dcMainDataControl
        Me.txtAssetDescription.TabIndex = 2
        Me.txtAssetDescription.TextBoxLocation = New System.Drawing.Point(105, 0)
        '
        'txtSerialNumber
        '
        Me.txtSerialNumber.DataFieldName = NortaNix.SU.Fields.SerialNumber
        Me.txtSerialNumber.DataTableName = NortaNix.SU.Tables.Assets
        Me.txtSerialNumber.FieldSequence = CType(3, Short)
        Me.txtSerialNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtSerialNumber.LabelText = "Serial Number"
        Me.txtSerialNumber.Location = New System.Drawing.Point(452, 35)
        Me.txtSerialNumber.MaxLength = 25
        Me.txtSerialNumber.Name = "txtSerialNumber"
        Me.txtSerialNumber.SasForm = Me
        Me.txtSerialNumber.SearchImage = JalnoRen.SasControls.SearchImages.ImportFile
        Me.txtSerialNumber.Size = New System.Drawing.Size(286, 22)
        Me.txtSerialNumber.SuDataControl = Me.dcMainDataControl
        Me.txtSerialNumber.TabIndex = 3
        Me.txtSerialNumber.TextBoxLocation = New System.Drawing.Point(105, 0)
        '
        'txtManufacturer
        '
        Me.txtManufacturer.DataFieldName = NortaNix.SU.Fields.Manufacturer
        Me.txtManufacturer.DataTableName = NortaNix.SU.Tables.Assets
        Me.txtManufacturer.FieldSequence = CType(4, Short)
        Me.txtManufacturer.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtManufacturer.LabelText = "Manufacturer"
        Me.txtManufacturer.Location = New System.Drawing.Point(13, 57)
        Me.txtManufacturer.MaxLength = 50
        Me.txtManufacturer.Name = "txtManufacturer"
        Me.txtManufacturer.SasForm = Me
        Me.txtManufacturer.SearchImage = JalnoRen.SasControls.SearchImages.ImportFile
        Me.txtManufacturer.Size = New System.Drawing.Size(439, 22)
        Me.txtManufacturer.SuDataControl = Me.dcMainDataControl
        Me.txtManufacturer.TabIndex = 4
        Me.txtManufacturer.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtManufacturer.ValidationMessageReference = Nothing
        '
        'txtModelNumber
        '
        Me.txtModelNumber.DataFieldName = NortaNix.SU.Fields.ModelNumber
        Me.txtModelNumber.DataTableName = NortaNix.SU.Tables.Assets
        Me.txtModelNumber.FieldSequence = CType(5, Short)
        Me.txtModelNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtModelNumber.LabelText = "Model Number"
        Me.txtModelNumber.Location = New System.Drawing.Point(452, 57)
        Me.txtModelNumber.MaxLength = 25
        Me.txtModelNumber.Name = "txtModelNumber"
        Me.txtModelNumber.SasForm = Me
        Me.txtModelNumber.SearchImage = JalnoRen.SasControls.SearchImages.ImportFile
        Me.txtModelNumber.Size = New System.Drawing.Size(286, 22)
        Me.txtModelNumber.SuDataControl = Me.dcMainDataControl
        Me.txtModelNumber.TabIndex = 5
        Me.txtModelNumber.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtModelNumber.ValidationMessageReference = Nothing
        '
        'txtDisposalDate
        '
        Me.txtDisposalDate.DataFieldName = NortaNix.SU.Fields.DisposalDate
        Me.txtDisposalDate.DataTableName = NortaNix.SU.Tables.DisposalTypes
        Me.txtDisposalDate.DoDefault = False
        Me.txtDisposalDate.DropDownButtonDisplayStyle = Infragistics.Win.ButtonDisplayStyle.Always
        Me.txtDisposalDate.Enabled = False
        Me.txtDisposalDate.FieldSequence = CType(7, Short)
        Me.txtDisposalDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDisposalDate.LabelText = "Disposal Date"
        Me.txtDisposalDate.Location = New System.Drawing.Point(13, 113)
        Me.txtDisposalDate.Name = "txtDisposalDate"
        Me.txtDisposalDate.SasForm = Me
        Me.txtDisposalDate.Size = New System.Drawing.Size(201, 23)
        Me.txtDisposalDate.SuDataControl = Me.dcMainDataControl
        Me.txtDisposalDate.TabIndex = 7
        Me.txtDisposalDate.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtDisposalDate.TextBoxReadOnly = True
        Me.txtDisposalDate.ValidationMessageReference = Nothing
        '
        'tpAcquisitionDepreciation
        '
        Me.tpAcquisitionDepreciation.AutoScroll = True
        Me.tpAcquisitionDepreciation.Controls.Add(Me.panAcquisitionDepreciation)
        Me.tpAcquisitionDepreciation.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpAcquisitionDepreciation.Name = "tpAcquisitionDepreciation"
        Me.tpAcquisitionDepreciation.Size = New System.Drawing.Size(807, 446)
        '
        'panAcquisitionDepreciation
        '
        Me.panAcquisitionDepreciation.AutoScroll = True
        Me.panAcquisitionDepreciation.Controls.Add(Me.txtFirstYearDepreciationTypeLkUpKey)
        Me.panAcquisitionDepreciation.Controls.Add(Me.txtDepreciationTypeLkupKey)
        Me.panAcquisitionDepreciation.Controls.Add(Me.txtClassKey)
        Me.panAcquisitionDepreciation.Controls.Add(Me.chkPurchasedNew)
        Me.panAcquisitionDepreciation.Controls.Add(Me.grpDepreciationAccounts)
        Me.panAcquisitionDepreciation.Controls.Add(Me.txtPurchaseDate)
        Me.panAcquisitionDepreciation.Controls.Add(Me.txtTotalCost)
        Me.panAcquisitionDepreciation.Controls.Add(Me.txtPurchaseCost)
        Me.panAcquisitionDepreciation.Controls.Add(Me.txtQuantity)
        Me.panAcquisitionDepreciation.Controls.Add(Me.txtChartOfAccountKeyCredits)
        Me.panAcquisitionDepreciation.Controls.Add(Me.txtChartOfAccountKeyDebits)
        Me.panAcquisitionDepreciation.Controls.Add(Me.txtDepreciationAccumulated)
        Me.panAcquisitionDepreciation.Controls.Add(Me.txtDepreciationCurrentYear)
        Me.panAcquisitionDepreciation.Controls.Add(Me.txtSalvageValue)
        Me.panAcquisitionDepreciation.Controls.Add(Me.txtBookValue)
        Me.panAcquisitionDepreciation.Controls.Add(Me.txtReplacementCost)
        Me.panAcquisitionDepreciation.Controls.Add(Me.txtUsefulLife)
        Me.panAcquisitionDepreciation.Controls.Add(Me.txtReplacementCostChangeFactor)
        Me.panAcquisitionDepreciation.Controls.Add(Me.txtSubClassKey)
        Me.panAcquisitionDepreciation.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panAcquisitionDepreciation.Location = New System.Drawing.Point(0, 0)
        Me.panAcquisitionDepreciation.Name = "panAcquisitionDepreciation"
        Me.panAcquisitionDepreciation.Size = New System.Drawing.Size(807, 446)
        Me.panAcquisitionDepreciation.TabIndex = 0
        '
        'txtFirstYearDepreciationTypeLkUpKey
        '
        Me.txtFirstYearDepreciationTypeLkUpKey.DataFieldName = NortaNix.SU.Fields.FirstYearDepTypeKey
        Me.txtFirstYearDepreciationTypeLkUpKey.DataTableName = NortaNix.SU.Tables.DepreciationTypes
        Me.txtFirstYearDepreciationTypeLkUpKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFirstYearDepreciationTypeLkUpKey.LabelText = "First Year Depreciation Type"
        Me.txtFirstYearDepreciationTypeLkUpKey.Location = New System.Drawing.Point(353, 234)
        Me.txtFirstYearDepreciationTypeLkUpKey.Name = "txtFirstYearDepreciationTypeLkUpKey"
        Me.txtFirstYearDepreciationTypeLkUpKey.SasForm = Me
        Me.txtFirstYearDepreciationTypeLkUpKey.Size = New System.Drawing.Size(330, 24)
        Me.txtFirstYearDepreciationTypeLkUpKey.SuDataControl = Me.dcMainDataControl
        Me.txtFirstYearDepreciationTypeLkUpKey.TabIndex = 17
        Me.txtFirstYearDepreciationTypeLkUpKey.TextBoxLocation = New System.Drawing.Point(180, 0)
        Me.txtFirstYearDepreciationTypeLkUpKey.txtEntryValue = CType(resources.GetObject("txtFirstYearDepreciationTypeLkUpKey.txtEntryValue"), Object)
        '
        'txtDepreciationTypeLkupKey
        '
        Me.txtDepreciationTypeLkupKey.DataFieldName = NortaNix.SU.Fields.DepreciationTypeLkupKey
        Me.txtDepreciationTypeLkupKey.DataTableName = NortaNix.SU.Tables.DepreciationTypes
        Me.txtDepreciationTypeLkupKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDepreciationTypeLkupKey.LabelText = "Depreciation Type"
        Me.txtDepreciationTypeLkupKey.Location = New System.Drawing.Point(353, 210)
        Me.txtDepreciationTypeLkupKey.Name = "txtDepreciationTypeLkupKey"
        Me.txtDepreciationTypeLkupKey.Required = True
        Me.txtDepreciationTypeLkupKey.SasForm = Me
        Me.txtDepreciationTypeLkupKey.Size = New System.Drawing.Size(330, 24)
        Me.txtDepreciationTypeLkupKey.SuDataControl = Me.dcMainDataControl
        Me.txtDepreciationTypeLkupKey.TabIndex = 16
        Me.txtDepreciationTypeLkupKey.TextBoxLocation = New System.Drawing.Point(180, 0)
        Me.txtDepreciationTypeLkupKey.txtEntryValue = CType(resources.GetObject("txtDepreciationTypeLkupKey.txtEntryValue"), Object)
        '
        'txtClassKey
        '
        Me.txtClassKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtClassKey.DataFieldName = NortaNix.SU.Fields.ClassKey
        Me.txtClassKey.DataTableName = NortaNix.SU.Tables.Assets
        Me.txtClassKey.EditType = JalnoRen.SasControls.EditTypes.Varchar
        Me.txtClassKey.FieldSequence = CType(21, Short)
        Me.txtClassKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtClassKey.LabelText = "Class ID"
        Me.txtClassKey.Location = New System.Drawing.Point(11, 54)
        Me.txtClassKey.MaxLength = 10
        Me.txtClassKey.Name = "txtClassKey"
        Me.txtClassKey.SasForm = Me
        Me.txtClassKey.Size = New System.Drawing.Size(342, 24)
        Me.txtClassKey.SuDataControl = Me.dcMainDataControl
        Me.txtClassKey.TabIndex = 5
        Me.txtClassKey.TextBoxLocation = New System.Drawing.Point(180, 0)
        Me.txtClassKey.txtEntryValue = CType(resources.GetObject("txtClassKey.txtEntryValue"), Object)
        Me.txtClassKey.ValidationMessageReference = Nothing
        '
        'chkPurchasedNew
        '
        Appearance1.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance1.TextHAlignAsString = "Left"
        Appearance1.TextVAlignAsString = "Middle"
        Me.chkPurchasedNew.Appearance = Appearance1
        Me.chkPurchasedNew.Checked = True
        Me.chkPurchasedNew.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPurchasedNew.DataFieldName = NortaNix.SU.Fields.PurchasedNew
        Me.chkPurchasedNew.DataTableName = NortaNix.SU.Tables.Assets
        Me.chkPurchasedNew.DefaultChecked = True
        Me.chkPurchasedNew.FieldSequence = CType(20, Short)
        Me.chkPurchasedNew.InSystemDataChangeFunctions = False
        Me.chkPurchasedNew.Location = New System.Drawing.Point(475, 32)
        Me.chkPurchasedNew.Modified = True
        Me.chkPurchasedNew.Name = "chkPurchasedNew"
        Me.chkPurchasedNew.SasForm = Me
        Me.chkPurchasedNew.Size = New System.Drawing.Size(120, 20)
        Me.chkPurchasedNew.SuDataControl = Me.dcMainDataControl
        Me.chkPurchasedNew.TabIndex = 4
        Me.chkPurchasedNew.Text = "Purchased New"
        Me.chkPurchasedNew.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'grpDepreciationAccounts
        '
        Me.grpDepreciationAccounts.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grpDepreciationAccounts.Controls.Add(Me.splDepreciationAccounts)
        Me.grpDepreciationAccounts.Location = New System.Drawing.Point(3, 259)
        Me.grpDepreciationAccounts.Name = "grpDepreciationAccounts"
        Me.grpDepreciationAccounts.Size = New System.Drawing.Size(801, 183)
        Me.grpDepreciationAccounts.TabIndex = 18
        Me.grpDepreciationAccounts.TabStop = False
        Me.grpDepreciationAccounts.Text = "Depreciation Accounts"
        '
        'splDepreciationAccounts
        '
        Me.splDepreciationAccounts.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.splDepreciationAccounts.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splDepreciationAccounts.Location = New System.Drawing.Point(3, 19)
        Me.splDepreciationAccounts.Name = "splDepreciationAccounts"
        '
        'splDepreciationAccounts.Panel1
        '
        Me.splDepreciationAccounts.Panel1.Controls.Add(Me.grdDebits)
        '
        'splDepreciationAccounts.Panel2
        '
        Me.splDepreciationAccounts.Panel2.Controls.Add(Me.grdCredits)
        Me.splDepreciationAccounts.SasForm = Nothing
        Me.splDepreciationAccounts.Size = New System.Drawing.Size(795, 164)
        Me.splDepreciationAccounts.SplitterDistance = 395
        Me.splDepreciationAccounts.TabIndex = 0
        Me.splDepreciationAccounts.TabStop = False
        '
        'grdDebits
        '
        Me.grdDebits.AddBlankLine = True
        Me.grdDebits.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.AssetDebit
        Me.grdDebits.DataTableName = NortaNix.SU.Tables.AccountBalances
        Me.grdDebits.DataView = Nothing
        Me.grdDebits.DeleteButton = True
        Me.grdDebits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdDebits.ImageList = Me.imgList
        Me.grdDebits.Location = New System.Drawing.Point(0, 0)
        Me.grdDebits.Name = "grdDebits"
        Me.grdDebits.Size = New System.Drawing.Size(391, 160)
        Me.grdDebits.SuDataControl = Me.dcMainDataControl
        Me.grdDebits.TabIndex = 0
        Me.grdDebits.Text = "Debits"
        Me.grdDebits.UpdateMode = Infragistics.Win.UltraWinGrid.UpdateMode.OnUpdate
        '
        'grdCredits
        '
        Me.grdCredits.AddBlankLine = True
        Me.grdCredits.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.AssetCredit
        Me.grdCredits.DataTableName = NortaNix.SU.Tables.AccountBalances
        Me.grdCredits.DataView = Nothing
        Me.grdCredits.DeleteButton = True
        Me.grdCredits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdCredits.ImageList = Me.imgList
        Me.grdCredits.Location = New System.Drawing.Point(0, 0)
        Me.grdCredits.Name = "grdCredits"
        Me.grdCredits.Size = New System.Drawing.Size(392, 160)
        Me.grdCredits.SuDataControl = Me.dcMainDataControl
        Me.grdCredits.TabIndex = 0
        Me.grdCredits.Text = "Credits"
        Me.grdCredits.UpdateMode = Infragistics.Win.UltraWinGrid.UpdateMode.OnUpdate
        '
        'txtPurchaseDate
        '
        Me.txtPurchaseDate.DataFieldName = NortaNix.SU.Fields.PurchaseDate
        Me.txtPurchaseDate.DataTableName = NortaNix.SU.Tables.Assets
        Me.txtPurchaseDate.FieldSequence = CType(19, Short)
        Me.txtPurchaseDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPurchaseDate.LabelText = "Purchase Date"
        Me.txtPurchaseDate.Location = New System.Drawing.Point(229, 31)
        Me.txtPurchaseDate.Name = "txtPurchaseDate"
        Me.txtPurchaseDate.Required = True
        Me.txtPurchaseDate.SasForm = Me
        Me.txtPurchaseDate.Size = New System.Drawing.Size(221, 23)
        Me.txtPurchaseDate.SuDataControl = Me.dcMainDataControl
        Me.txtPurchaseDate.TabIndex = 3
        Me.txtPurchaseDate.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtPurchaseDate.ValidationMessageReference = Nothing
        '
        'txtTotalCost
        '
        Me.txtTotalCost.EditType = JalnoRen.SasControls.EditTypes.Currency
        Me.txtTotalCost.Enabled = False
        Me.txtTotalCost.FieldSequence = CType(18, Short)
        Me.txtTotalCost.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtTotalCost.LabelText = "Total Cost"
        Me.txtTotalCost.Location = New System.Drawing.Point(475, 9)
        Me.txtTotalCost.MaxLength = 14
        Me.txtTotalCost.Name = "txtTotalCost"
        Me.txtTotalCost.SasForm = Me
        Me.txtTotalCost.SearchImage = JalnoRen.SasControls.SearchImages.HistoryCalendar
        Me.txtTotalCost.Size = New System.Drawing.Size(221, 22)
        Me.txtTotalCost.TabIndex = 2
        Me.txtTotalCost.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtTotalCost.TextBoxReadOnly = True
        Me.txtTotalCost.ValidationMessageReference = Nothing
        '
        'txtPurchaseCost
        '
        Me.txtPurchaseCost.AllowNegatives = False
        Me.txtPurchaseCost.DataFieldName = NortaNix.SU.Fields.replacementCost
        Me.txtPurchaseCost.DataTableName = NortaNix.SU.Tables.Assets
        Me.txtPurchaseCost.EditType = JalnoRen.SasControls.EditTypes.Currency
        Me.txtPurchaseCost.FieldSequence = CType(17, Short)
        Me.txtPurchaseCost.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPurchaseCost.LabelText = "Unit Cost"
        Me.txtPurchaseCost.Location = New System.Drawing.Point(229, 9)
        Me.txtPurchaseCost.MaxLength = 14
        Me.txtPurchaseCost.Name = "txtPurchaseCost"
        Me.txtPurchaseCost.SasForm = Me
        Me.txtPurchaseCost.SearchImage = JalnoRen.SasControls.SearchImages.HistoryCalendar
        Me.txtPurchaseCost.Size = New System.Drawing.Size(221, 22)
        Me.txtPurchaseCost.SuDataControl = Me.dcMainDataControl
        Me.txtPurchaseCost.TabIndex = 1
        Me.txtPurchaseCost.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtPurchaseCost.ValidationMessageReference = Nothing
        '
        'txtQuantity
        '
        Me.txtQuantity.AllowNegatives = False
        Me.txtQuantity.DataFieldName = NortaNix.SU.Fields.Quantity
        Me.txtQuantity.DataTableName = NortaNix.SU.Tables.Assets
        Me.txtQuantity.DefaultText = "1.00"
        Me.txtQuantity.EditType = JalnoRen.SasControls.EditTypes.Currency
        Me.txtQuantity.FieldSequence = CType(16, Short)
        Me.txtQuantity.Incrementable = True
        Me.txtQuantity.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtQuantity.LabelText = "Quantity"
        Me.txtQuantity.Location = New System.Drawing.Point(11, 9)
        Me.txtQuantity.MaxLength = 10
        Me.txtQuantity.Name = "txtQuantity"
        Me.txtQuantity.SasForm = Me
        Me.txtQuantity.SearchImage = JalnoRen.SasControls.SearchImages.HistoryCalendar
        Me.txtQuantity.Size = New System.Drawing.Size(221, 22)
        Me.txtQuantity.SuDataControl = Me.dcMainDataControl
        Me.txtQuantity.TabIndex = 0
        Me.txtQuantity.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtQuantity.ValidationMessageReference = Nothing
        '
        'txtChartOfAccountKeyCredits
        '
        Me.txtChartOfAccountKeyCredits.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.FaAccumulated
        Me.txtChartOfAccountKeyCredits.DataFieldName = NortaNix.SU.Fields.chartOfAccountKey
        Me.txtChartOfAccountKeyCredits.DataTableName = NortaNix.SU.Tables.AccountBalances
        Me.txtChartOfAccountKeyCredits.FieldSequence = CType(31, Short)
        Me.txtChartOfAccountKeyCredits.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtChartOfAccountKeyCredits.LabelText = "Reserved for Inventories Account"
        Me.txtChartOfAccountKeyCredits.Location = New System.Drawing.Point(353, 101)
        Me.txtChartOfAccountKeyCredits.MaxLength = 36
        Me.txtChartOfAccountKeyCredits.Name = "txtChartOfAccountKeyCredits"
        Me.txtChartOfAccountKeyCredits.RequiresAdditionalValidation = True
        Me.txtChartOfAccountKeyCredits.SasForm = Me
        Me.txtChartOfAccountKeyCredits.Size = New System.Drawing.Size(452, 24)
        Me.txtChartOfAccountKeyCredits.SuDataControl = Me.dcMainDataControl
        Me.txtChartOfAccountKeyCredits.TabIndex = 15
        Me.txtChartOfAccountKeyCredits.TextBoxLocation = New System.Drawing.Point(180, 0)
        Me.txtChartOfAccountKeyCredits.txtEntryValue = CType(resources.GetObject("txtChartOfAccountKeyCredits.txtEntryValue"), Object)
        Me.txtChartOfAccountKeyCredits.ValidationMessageReference = Nothing
        '
        'txtChartOfAccountKeyDebits
        '
        Me.txtChartOfAccountKeyDebits.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.FaExpense
        Me.txtChartOfAccountKeyDebits.DataFieldName = NortaNix.SU.Fields.chartOfAccountKey
        Me.txtChartOfAccountKeyDebits.DataTableName = NortaNix.SU.Tables.AccountBalances
        Me.txtChartOfAccountKeyDebits.FieldSequence = CType(30, Short)
        Me.txtChartOfAccountKeyDebits.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtChartOfAccountKeyDebits.LabelText = "Inventories Account"
        Me.txtChartOfAccountKeyDebits.Location = New System.Drawing.Point(353, 77)
        Me.txtChartOfAccountKeyDebits.MaxLength = 36
        Me.txtChartOfAccountKeyDebits.Name = "txtChartOfAccountKeyDebits"
        Me.txtChartOfAccountKeyDebits.RequiresAdditionalValidation = True
        Me.txtChartOfAccountKeyDebits.SasForm = Me
        Me.txtChartOfAccountKeyDebits.Size = New System.Drawing.Size(452, 24)
        Me.txtChartOfAccountKeyDebits.SuDataControl = Me.dcMainDataControl
        Me.txtChartOfAccountKeyDebits.TabIndex = 14
        Me.txtChartOfAccountKeyDebits.TextBoxLocation = New System.Drawing.Point(180, 0)
        Me.txtChartOfAccountKeyDebits.txtEntryValue = CType(resources.GetObject("txtChartOfAccountKeyDebits.txtEntryValue"), Object)
        '
        'txtDepreciationAccumulated
        '
        Me.txtDepreciationAccumulated.AllowNegatives = False
        Me.txtDepreciationAccumulated.EditType = JalnoRen.SasControls.EditTypes.Currency
        Me.txtDepreciationAccumulated.FieldSequence = CType(29, Short)
        Me.txtDepreciationAccumulated.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDepreciationAccumulated.LabelText = "Depreciation Accumulated"
        Me.txtDepreciationAccumulated.Location = New System.Drawing.Point(11, 234)
        Me.txtDepreciationAccumulated.MaxLength = 14
        Me.txtDepreciationAccumulated.Name = "txtDepreciationAccumulated"
        Me.txtDepreciationAccumulated.OverrideSearchTitle = "Depreciation Accumulated Search"
        Me.txtDepreciationAccumulated.SasForm = Me
        Me.txtDepreciationAccumulated.SearchAddButton = False
        Me.txtDepreciationAccumulated.SearchEditButton = False
        Me.txtDepreciationAccumulated.SearchImage = JalnoRen.SasControls.SearchImages.Magnifier
        Me.txtDepreciationAccumulated.Size = New System.Drawing.Size(296, 22)
        Me.txtDepreciationAccumulated.SuDataControl = Me.dcMainDataControl
        Me.txtDepreciationAccumulated.TabIndex = 13
        Me.txtDepreciationAccumulated.Tag = "DepreciationAccumulated"
        Me.txtDepreciationAccumulated.TextBoxLocation = New System.Drawing.Point(180, 0)
        Me.txtDepreciationAccumulated.ValidationMessageReference = Nothing
        Me.txtDepreciationAccumulated.WordWrap = False
        '
        'txtDepreciationCurrentYear
        '
        Me.txtDepreciationCurrentYear.EditType = JalnoRen.SasControls.EditTypes.Currency
        Me.txtDepreciationCurrentYear.Enabled = False
        Me.txtDepreciationCurrentYear.FieldSequence = CType(28, Short)
        Me.txtDepreciationCurrentYear.HideSelection = False
        Me.txtDepreciationCurrentYear.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDepreciationCurrentYear.LabelText = "Depreciation Current Year"
        Me.txtDepreciationCurrentYear.Location = New System.Drawing.Point(11, 212)
        Me.txtDepreciationCurrentYear.MaxLength = 14
        Me.txtDepreciationCurrentYear.Name = "txtDepreciationCurrentYear"
        Me.txtDepreciationCurrentYear.OverrideHelpTopic = "CSH-FAI_Asset_File_Maintenance_Depreciation_Field.htm"
        Me.txtDepreciationCurrentYear.SasForm = Me
        Me.txtDepreciationCurrentYear.SearchImage = JalnoRen.SasControls.SearchImages.HistoryCalendar
        Me.txtDepreciationCurrentYear.Size = New System.Drawing.Size(296, 22)
        Me.txtDepreciationCurrentYear.SuDataControl = Me.dcMainDataControl
        Me.txtDepreciationCurrentYear.TabIndex = 12
        Me.txtDepreciationCurrentYear.TextBoxLocation = New System.Drawing.Point(180, 0)
        Me.txtDepreciationCurrentYear.TextBoxReadOnly = True
        Me.txtDepreciationCurrentYear.ValidationMessageReference = Nothing
        Me.txtDepreciationCurrentYear.WordWrap = False
        '
        'txtSalvageValue
        '
        Me.txtSalvageValue.AllowNegatives = False
        Me.txtSalvageValue.DataFieldName = NortaNix.SU.Fields.residualValue
        Me.txtSalvageValue.DataTableName = NortaNix.SU.Tables.Assets
        Me.txtSalvageValue.EditType = JalnoRen.SasControls.EditTypes.Currency
        Me.txtSalvageValue.FieldSequence = CType(27, Short)
        Me.txtSalvageValue.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtSalvageValue.LabelText = "Salvage Value"
        Me.txtSalvageValue.Location = New System.Drawing.Point(11, 190)
        Me.txtSalvageValue.MaxLength = 14
        Me.txtSalvageValue.Name = "txtSalvageValue"
        Me.txtSalvageValue.SasForm = Me
        Me.txtSalvageValue.SearchImage = JalnoRen.SasControls.SearchImages.HistoryCalendar
        Me.txtSalvageValue.Size = New System.Drawing.Size(296, 22)
        Me.txtSalvageValue.SuDataControl = Me.dcMainDataControl
        Me.txtSalvageValue.TabIndex = 11
        Me.txtSalvageValue.TextBoxLocation = New System.Drawing.Point(180, 0)
        Me.txtSalvageValue.ValidationMessageReference = Nothing
        '
        'txtBookValue
        '
        Me.txtBookValue.EditType = JalnoRen.SasControls.EditTypes.Currency
        Me.txtBookValue.Enabled = False
        Me.txtBookValue.FieldSequence = CType(26, Short)
        Me.txtBookValue.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtBookValue.LabelText = "Book Value"
        Me.txtBookValue.Location = New System.Drawing.Point(11, 168)
        Me.txtBookValue.MaxLength = 14
        Me.txtBookValue.Name = "txtBookValue"
        Me.txtBookValue.SasForm = Me
        Me.txtBookValue.SearchImage = JalnoRen.SasControls.SearchImages.HistoryCalendar
        Me.txtBookValue.Size = New System.Drawing.Size(296, 22)
        Me.txtBookValue.TabIndex = 10
        Me.txtBookValue.TextBoxLocation = New System.Drawing.Point(180, 0)
        Me.txtBookValue.TextBoxReadOnly = True
        Me.txtBookValue.ValidationMessageReference = Nothing
        '
        'txtReplacementCost
        '
        Me.txtReplacementCost.AllowNegatives = False
        Me.txtReplacementCost.EditType = JalnoRen.SasControls.EditTypes.Currency
        Me.txtReplacementCost.FieldSequence = CType(24, Short)
        Me.txtReplacementCost.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtReplacementCost.LabelText = "Replacement Cost"
        Me.txtReplacementCost.Location = New System.Drawing.Point(11, 124)
        Me.txtReplacementCost.MaxLength = 14
        Me.txtReplacementCost.Name = "txtReplacementCost"
        Me.txtReplacementCost.OverrideHelpTopic = "CSH-FAI_Asset_File_Maintenance_Replacement_Cost_Field.htm"
        Me.txtReplacementCost.OverrideSearchTitle = "Replacement Cost Search"
        Me.txtReplacementCost.SasForm = Me
        Me.txtReplacementCost.SearchAddButton = False
        Me.txtReplacementCost.SearchEditButton = False
        Me.txtReplacementCost.SearchImage = JalnoRen.SasControls.SearchImages.Magnifier
        Me.txtReplacementCost.Size = New System.Drawing.Size(296, 22)
        Me.txtReplacementCost.SuDataControl = Me.dcMainDataControl
        Me.txtReplacementCost.TabIndex = 8
        Me.txtReplacementCost.Tag = "ReplacementCost"
        Me.txtReplacementCost.TextBoxLocation = New System.Drawing.Point(180, 0)
        Me.txtReplacementCost.ValidationMessageReference = Nothing
        '
        'txtUsefulLife
        '
        Me.txtUsefulLife.AllowNegatives = False
        Me.txtUsefulLife.DataFieldName = NortaNix.SU.Fields.usefulLife
        Me.txtUsefulLife.DataTableName = NortaNix.SU.Tables.Assets
        Me.txtUsefulLife.EditType = JalnoRen.SasControls.EditTypes.Currency
        Me.txtUsefulLife.FieldSequence = CType(25, Short)
        Me.txtUsefulLife.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtUsefulLife.LabelText = "Useful Life"
        Me.txtUsefulLife.Location = New System.Drawing.Point(11, 146)
        Me.txtUsefulLife.MaxLength = 10
        Me.txtUsefulLife.Name = "txtUsefulLife"
        Me.txtUsefulLife.SasForm = Me
        Me.txtUsefulLife.SearchImage = JalnoRen.SasControls.SearchImages.HistoryCalendar
        Me.txtUsefulLife.Size = New System.Drawing.Size(296, 22)
        Me.txtUsefulLife.SuDataControl = Me.dcMainDataControl
        Me.txtUsefulLife.TabIndex = 9
        Me.txtUsefulLife.TextBoxLocation = New System.Drawing.Point(180, 0)
        '
        'txtReplacementCostChangeFactor
        '
        Me.txtReplacementCostChangeFactor.AllowNegatives = False
        Me.txtReplacementCostChangeFactor.DataFieldName = NortaNix.SU.Fields.ReplacementCostFactor
        Me.txtReplacementCostChangeFactor.DataTableName = NortaNix.SU.Tables.Assets
        Me.txtReplacementCostChangeFactor.Decimals = CType(4, Byte)
        Me.txtReplacementCostChangeFactor.EditType = JalnoRen.SasControls.EditTypes.Currency
        Me.txtReplacementCostChangeFactor.FieldSequence = CType(23, Short)
        Me.txtReplacementCostChangeFactor.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtReplacementCostChangeFactor.LabelText = "Replacement Cost Change Factor"
        Me.txtReplacementCostChangeFactor.Location = New System.Drawing.Point(11, 102)
        Me.txtReplacementCostChangeFactor.MaxLength = 10
        Me.txtReplacementCostChangeFactor.Name = "txtReplacementCostChangeFactor"
        Me.txtReplacementCostChangeFactor.SasForm = Me
        Me.txtReplacementCostChangeFactor.SearchImage = JalnoRen.SasControls.SearchImages.HistoryCalendar
        Me.txtReplacementCostChangeFactor.Size = New System.Drawing.Size(296, 22)
        Me.txtReplacementCostChangeFactor.SuDataControl = Me.dcMainDataControl
        Me.txtReplacementCostChangeFactor.TabIndex = 7
        Me.txtReplacementCostChangeFactor.TextBoxLocation = New System.Drawing.Point(180, 0)
        Me.txtReplacementCostChangeFactor.ValidationMessageReference = Nothing
        '
        'txtSubClassKey
        '
        Me.txtSubClassKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtSubClassKey.DataFieldName = NortaNix.SU.Fields.SubClassKey
        Me.txtSubClassKey.DataTableName = NortaNix.SU.Tables.Assets
        Me.txtSubClassKey.EditType = JalnoRen.SasControls.EditTypes.Varchar
        Me.txtSubClassKey.FieldSequence = CType(22, Short)
        Me.txtSubClassKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtSubClassKey.LabelText = "Sub Class ID"
        Me.txtSubClassKey.Location = New System.Drawing.Point(11, 78)
        Me.txtSubClassKey.MaxLength = 10
        Me.txtSubClassKey.Name = "txtSubClassKey"
        Me.txtSubClassKey.RequiresAdditionalValidation = True
        Me.txtSubClassKey.SasForm = Me
        Me.txtSubClassKey.Size = New System.Drawing.Size(342, 24)
        Me.txtSubClassKey.SuDataControl = Me.dcMainDataControl
        Me.txtSubClassKey.TabIndex = 6
        Me.txtSubClassKey.TextBoxLocation = New System.Drawing.Point(180, 0)
        Me.txtSubClassKey.txtEntryValue = CType(resources.GetObject("txtSubClassKey.txtEntryValue"), Object)
        Me.txtSubClassKey.ValidationMessageReference = Nothing
        '
        'tpCustomFields
        '
        Me.tpCustomFields.Controls.Add(Me.splMiscellaneous)
        Me.tpCustomFields.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpCustomFields.Name = "tpCustomFields"
        Me.tpCustomFields.Size = New System.Drawing.Size(807, 446)
        '
        'splMiscellaneous
        '
        Me.splMiscellaneous.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splMiscellaneous.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splMiscellaneous.Location = New System.Drawing.Point(0, 0)
        Me.splMiscellaneous.Name = "splMiscellaneous"
        Me.splMiscellaneous.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splMiscellaneous.Panel1
        '
        Me.splMiscellaneous.Panel1.Controls.Add(Me.grdAssetsCustomText)
        '
        'splMiscellaneous.Panel2
        '
        Me.splMiscellaneous.Panel2.Controls.Add(Me.grdAssetsCustomReference)
        Me.splMiscellaneous.SasForm = Nothing
        Me.splMiscellaneous.Size = New System.Drawing.Size(807, 446)
        Me.splMiscellaneous.SplitterDistance = 219
        Me.splMiscellaneous.TabIndex = 0
        Me.splMiscellaneous.TabStop = False
        '
        'grdAssetsCustomText
        '
        Me.grdAssetsCustomText.AdditionalSelectInfo = CType(1, NortaNix.SU.AdditionalSelectInfo)
        Me.grdAssetsCustomText.DataTableName = NortaNix.SU.Tables.AssetsCustomText
        Me.grdAssetsCustomText.DataView = Nothing
        Me.grdAssetsCustomText.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdAssetsCustomText.GridStyle = JalnoRen.SasControls.SuGrid.GridStyles.CustomFields
        Me.grdAssetsCustomText.HeadersVisible = False
        Me.grdAssetsCustomText.ImageList = Me.imgList
        Me.grdAssetsCustomText.Location = New System.Drawing.Point(0, 0)
        Me.grdAssetsCustomText.Name = "grdAssetsCustomText"
        Me.grdAssetsCustomText.Size = New System.Drawing.Size(803, 215)
        Me.grdAssetsCustomText.SuDataControl = Me.dcMainDataControl
        Me.grdAssetsCustomText.TabIndex = 0
        Me.grdAssetsCustomText.Text = "Text Fields"
        '
        'grdAssetsCustomReference
        '
        Me.grdAssetsCustomReference.AdditionalSelectInfo = CType(1, NortaNix.SU.AdditionalSelectInfo)
        Me.grdAssetsCustomReference.DataTableName = NortaNix.SU.Tables.AssetsCustomReference
        Me.grdAssetsCustomReference.DataView = Nothing
        Me.grdAssetsCustomReference.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdAssetsCustomReference.GridStyle = JalnoRen.SasControls.SuGrid.GridStyles.CustomFields
        Me.grdAssetsCustomReference.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.Default
        Me.grdAssetsCustomReference.HeadersVisible = False
        Me.grdAssetsCustomReference.ImageList = Me.imgList
        Me.grdAssetsCustomReference.Location = New System.Drawing.Point(0, 0)
        Me.grdAssetsCustomReference.Name = "grdAssetsCustomReference"
        Me.grdAssetsCustomReference.Size = New System.Drawing.Size(803, 219)
        Me.grdAssetsCustomReference.SuDataControl = Me.dcMainDataControl
        Me.grdAssetsCustomReference.TabIndex = 0
        Me.grdAssetsCustomReference.Text = "Referenced Fields"
        '
        'tcAssets
        '
        Me.tcAssets.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.tcAssets.Controls.Add(Me.tpGeneral)
        Me.tcAssets.Controls.Add(Me.tpAcquisitionDepreciation)
        Me.tcAssets.Controls.Add(Me.tpCustomFields)
        Me.tcAssets.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tcAssets.ImageList = Me.imgList
        Me.tcAssets.Location = New System.Drawing.Point(0, 44)
        Me.tcAssets.Name = "tcAssets"
        Me.tcAssets.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.tcAssets.Size = New System.Drawing.Size(811, 463)
        Me.tcAssets.TabIndex = 0
        UltraTab1.Key = "General"
        UltraTab1.TabPage = Me.tpGeneral
        UltraTab1.Text = "General"
        UltraTab2.Key = "AcquisitionDepreciation"
        UltraTab2.TabPage = Me.tpAcquisitionDepreciation
        UltraTab2.Text = "Acquisition/Depreciation"
        UltraTab3.Key = "CustomFields"
        UltraTab3.TabPage = Me.tpCustomFields
        UltraTab3.Text = "Custom Fields"
        Me.tcAssets.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab2, UltraTab3})
        Me.tcAssets.TabStop = False
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(807, 437)
        '
        'frmFaAssets
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(811, 564)
        Me.Controls.Add(Me.tcAssets)
        Me.DescriptionFieldName = NortaNix.SU.Fields.AssetDescription
        Me.IdFieldName = NortaNix.SU.Fields.AssetID
        Me.KeyFieldName = NortaNix.SU.Fields.AssetsKey
        Me.Name = "frmFaAssets"
        Me.ProcedureComboSearch = NortaNix.SU.Procedures.Search.MaintenanceComboLookupView
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.MaintenanceLookupView
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.Asset
        Me.ShowPrintGrid = True
        Me.ShowSearchBar = True
        Me.TabControl = Me.tcAssets
        Me.Text = "Assets"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.tcAssets, 0)
        Me.tpGeneral.ResumeLayout(False)
        Me.panGeneral.ResumeLayout(False)
        Me.splGeneral.Panel1.ResumeLayout(False)
        Me.splGeneral.Panel2.ResumeLayout(False)
        Me.splGeneral.ResumeLayout(False)
        CType(Me.grdExpenseAccounts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdAssets, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkDisposed, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpAcquisitionDepreciation.ResumeLayout(False)
        Me.panAcquisitionDepreciation.ResumeLayout(False)
        CType(Me.chkPurchasedNew, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpDepreciationAccounts.ResumeLayout(False)
        Me.splDepreciationAccounts.Panel1.ResumeLayout(False)
        Me.splDepreciationAccounts.Panel2.ResumeLayout(False)
        Me.splDepreciationAccounts.ResumeLayout(False)
        CType(Me.grdDebits, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdCredits, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpCustomFields.ResumeLayout(False)
        Me.splMiscellaneous.Panel1.ResumeLayout(False)
        Me.splMiscellaneous.Panel2.ResumeLayout(False)
        Me.splMiscellaneous.ResumeLayout(False)
        CType(Me.grdAssetsCustomText, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdAssetsCustomReference, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tcAssets, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tcAssets.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtSiteKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents splGeneral As JalnoRen.SasControls.suSplitter
    Friend WithEvents txtClassKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtEnteredDate As JalnoRen.SasControls.SuDateEntry
    Protected WithEvents txtReplacementCost As JalnoRen.SasControls.SUEntry
    Protected WithEvents chkDisposed As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents txtFirstYearDepreciationTypeLkUpKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtDepreciationTypeLkupKey As JalnoRen.SasControls.SuComboEntry

End Class
