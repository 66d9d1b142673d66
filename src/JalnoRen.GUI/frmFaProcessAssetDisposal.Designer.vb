<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<Global.System.CLSCompliant(False)> _
Partial Class frmFaProcessAssetDisposal
    Inherits frmFaMaint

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

    Friend WithEvents panTop As System.Windows.Forms.Panel
    Friend WithEvents btnRefigure As System.Windows.Forms.Button
    Friend WithEvents grdDepreciation As JalnoRen.SasControls.SuGrid
    Friend WithEvents txtTotalCost As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtBookValue As JalnoRen.SasControls.SUEntry
    Friend WithEvents grpDepreciationTotals As System.Windows.Forms.GroupBox
    Friend WithEvents txtDepreciationAccumulated As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtDepreciationCurrentYear As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtDisposalTypeKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtDisposalDate As JalnoRen.SasControls.SuDateEntry
    Friend WithEvents txtSaleAmount As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtAssetKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents grdCredits As JalnoRen.SasControls.SuGrid
    Friend WithEvents grdDebits As JalnoRen.SasControls.SuGrid
    Friend WithEvents grdAssetsScanned As JalnoRen.SasControls.SuGrid
    Friend WithEvents grdTotals As JalnoRen.SasControls.SuGrid
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFaProcessAssetDisposal))
        Me.grdAssetsScanned = New JalnoRen.SasControls.SuGrid
        Me.grdTotals = New JalnoRen.SasControls.SuGrid
        Me.grdCredits = New JalnoRen.SasControls.SuGrid
        Me.grdDebits = New JalnoRen.SasControls.SuGrid
        Me.panTop = New System.Windows.Forms.Panel
        Me.txtAssetKey = New JalnoRen.SasControls.SuComboEntry
        Me.btnRefigure = New System.Windows.Forms.Button
        Me.grdDepreciation = New JalnoRen.SasControls.SuGrid
        Me.txtTotalCost = New JalnoRen.SasControls.SUEntry
        Me.txtBookValue = New JalnoRen.SasControls.SUEntry
        Me.grpDepreciationTotals = New System.Windows.Forms.GroupBox
        Me.txtDepreciationAccumulated = New JalnoRen.SasControls.SUEntry
        Me.txtDepreciationCurrentYear = New JalnoRen.SasControls.SUEntry
        Me.txtDisposalTypeKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtDisposalDate = New JalnoRen.SasControls.SuDateEntry
        Me.txtSaleAmount = New JalnoRen.SasControls.SUEntry
        Me.splDisposals = New JalnoRen.SasControls.suSplitter
        Me.splBottom = New JalnoRen.SasControls.suSplitter
        Me.splDisposalEntries = New JalnoRen.SasControls.suSplitter
        Me.splTotals = New JalnoRen.SasControls.suSplitter
        Me.splTop = New System.Windows.Forms.Splitter
        Me.panInner = New System.Windows.Forms.Panel
        CType(Me.grdAssetsScanned, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdTotals, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdCredits, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdDebits, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panTop.SuspendLayout()
        CType(Me.grdDepreciation, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpDepreciationTotals.SuspendLayout()
        CType(Me.splDisposals.Panel1, System.Windows.Forms.SplitterPanel).SuspendLayout()
        CType(Me.splDisposals.Panel2, System.Windows.Forms.SplitterPanel).SuspendLayout()
        CType(Me.splDisposals, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splDisposals.SuspendLayout()
        CType(Me.splBottom.Panel1, System.Windows.Forms.SplitterPanel).SuspendLayout()
        CType(Me.splBottom.Panel2, System.Windows.Forms.SplitterPanel).SuspendLayout()
        CType(Me.splBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splBottom.SuspendLayout()
        CType(Me.splDisposalEntries.Panel1, System.Windows.Forms.SplitterPanel).SuspendLayout()
        CType(Me.splDisposalEntries.Panel2, System.Windows.Forms.SplitterPanel).SuspendLayout()
        CType(Me.splDisposalEntries, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splDisposalEntries.SuspendLayout()
        CType(Me.splTotals.Panel1, System.Windows.Forms.SplitterPanel).SuspendLayout()
        CType(Me.splTotals.Panel2, System.Windows.Forms.SplitterPanel).SuspendLayout()
        CType(Me.splTotals, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splTotals.SuspendLayout()
        Me.panInner.SuspendLayout()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.AllowAddNew = False
        Me.dcMainDataControl.AllowChangeID = False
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
        'grdAssetsScanned
        '
        Me.grdAssetsScanned.Cursor = System.Windows.Forms.Cursors.Default
        Me.grdAssetsScanned.DataTableName = NortaNix.SU.Tables.AssetsScanned
        Me.grdAssetsScanned.DataView = Nothing
        Me.grdAssetsScanned.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdAssetsScanned.Editable = JalnoRen.SasControls.GridEditOptions.Edit
        Me.grdAssetsScanned.EditableGrid = False
        Me.grdAssetsScanned.Location = New System.Drawing.Point(0, 0)
        Me.grdAssetsScanned.Name = "grdAssetsScanned"
        Me.grdAssetsScanned.Size = New System.Drawing.Size(92, 96)
        Me.grdAssetsScanned.TabIndex = 7
        Me.grdAssetsScanned.Text = "Scanner Assets"
        '
        'grdTotals
        '
        Me.grdTotals.Cursor = System.Windows.Forms.Cursors.Default
        Me.grdTotals.DataView = Nothing
        Me.grdTotals.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdTotals.Editable = JalnoRen.SasControls.GridEditOptions.Edit
        Me.grdTotals.EditableGrid = False
        Me.grdTotals.Location = New System.Drawing.Point(0, 0)
        Me.grdTotals.Name = "grdTotals"
        Me.grdTotals.Size = New System.Drawing.Size(884, 111)
        Me.grdTotals.TabIndex = 1
        Me.grdTotals.TabNavigation = Infragistics.Win.UltraWinGrid.TabNavigation.NextControl
        Me.grdTotals.TabStop = False
        Me.grdTotals.Text = "Batch Totals"
        '
        'grdCredits
        '
        Me.grdCredits.AddBlankLine = True
        Me.grdCredits.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.DisposalEntries2
        Me.grdCredits.DataTableName = NortaNix.SU.Tables.DisposalEntries
        Me.grdCredits.DataView = Nothing
        Me.grdCredits.DeleteButton = True
        Me.grdCredits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdCredits.ImageList = Me.imgList
        Me.grdCredits.Location = New System.Drawing.Point(0, 0)
        Me.grdCredits.Name = "grdCredits"
        Me.grdCredits.Size = New System.Drawing.Size(436, 153)
        Me.grdCredits.SuDataControl = Me.dcMainDataControl
        Me.grdCredits.TabIndex = 10
        Me.grdCredits.Text = "Credits"
        Me.grdCredits.UpdateMode = Infragistics.Win.UltraWinGrid.UpdateMode.OnUpdate
        '
        'grdDebits
        '
        Me.grdDebits.AddBlankLine = True
        Me.grdDebits.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.DisposalEntries
        Me.grdDebits.DataTableName = NortaNix.SU.Tables.DisposalEntries
        Me.grdDebits.DataView = Nothing
        Me.grdDebits.DeleteButton = True
        Me.grdDebits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdDebits.ImageList = Me.imgList
        Me.grdDebits.Location = New System.Drawing.Point(0, 0)
        Me.grdDebits.Name = "grdDebits"
        Me.grdDebits.Size = New System.Drawing.Size(440, 153)
        Me.grdDebits.SuDataControl = Me.dcMainDataControl
        Me.grdDebits.TabIndex = 9
        Me.grdDebits.Text = "Debits"
        Me.grdDebits.UpdateMode = Infragistics.Win.UltraWinGrid.UpdateMode.OnUpdate
        '
        'panTop
        '
        Me.panTop.AutoScroll = True
        Me.panTop.Controls.Add(Me.txtAssetKey)
        Me.panTop.Controls.Add(Me.btnRefigure)
        Me.panTop.Controls.Add(Me.grdDepreciation)
        Me.panTop.Controls.Add(Me.txtTotalCost)
        Me.panTop.Controls.Add(Me.txtBookValue)
        Me.panTop.Controls.Add(Me.grpDepreciationTotals)
        Me.panTop.Controls.Add(Me.txtDisposalTypeKey)
        Me.panTop.Controls.Add(Me.txtDisposalDate)
        Me.panTop.Controls.Add(Me.txtSaleAmount)
        Me.panTop.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panTop.Location = New System.Drawing.Point(0, 0)
        Me.panTop.Name = "panTop"
        Me.panTop.Size = New System.Drawing.Size(884, 188)
        Me.panTop.TabIndex = 1
        '
        'txtAssetKey
        '
        Me.txtAssetKey.AllowInvalidID = False
        Me.txtAssetKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtAssetKey.DataFieldName = NortaNix.SU.Fields.AssetKey
        Me.txtAssetKey.DataTableName = NortaNix.SU.Tables.FaAssetDisposal
        Me.txtAssetKey.IDColumn = True
        Me.txtAssetKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtAssetKey.LabelText = "Asset Tag"
        Me.txtAssetKey.Location = New System.Drawing.Point(9, 18)
        Me.txtAssetKey.MaxLength = 20
        Me.txtAssetKey.Name = "txtAssetKey"
        Me.txtAssetKey.Required = True
        Me.txtAssetKey.RequiresAdditionalValidation = True
        Me.txtAssetKey.SasForm = Me
        Me.txtAssetKey.Size = New System.Drawing.Size(379, 24)
        Me.txtAssetKey.SuDataControl = Me.dcMainDataControl
        Me.txtAssetKey.TabIndex = 0
        Me.txtAssetKey.TextBoxLocation = New System.Drawing.Point(100, 0)
        Me.txtAssetKey.txtEntryValue = CType(resources.GetObject("txtAssetKey.txtEntryValue"), Object)
        '
        'btnRefigure
        '
        Me.btnRefigure.Location = New System.Drawing.Point(20, 132)
        Me.btnRefigure.Name = "btnRefigure"
        Me.btnRefigure.Size = New System.Drawing.Size(249, 23)
        Me.btnRefigure.TabIndex = 4
        Me.btnRefigure.Text = "Calculate GL Entries"
        '
        'grdDepreciation
        '
        Me.grdDepreciation.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.DisposalEntries3
        Me.grdDepreciation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grdDepreciation.DataTableName = NortaNix.SU.Tables.DisposalEntries
        Me.grdDepreciation.DataView = Nothing
        Me.grdDepreciation.Editable = JalnoRen.SasControls.GridEditOptions.Edit
        Me.grdDepreciation.EditableGrid = False
        Me.grdDepreciation.Location = New System.Drawing.Point(394, 92)
        Me.grdDepreciation.Name = "grdDepreciation"
        Me.grdDepreciation.Size = New System.Drawing.Size(487, 90)
        Me.grdDepreciation.SuDataControl = Me.dcMainDataControl
        Me.grdDepreciation.TabIndex = 8
        Me.grdDepreciation.TabStop = False
        Me.grdDepreciation.Text = "Depreciation Entries"
        '
        'txtTotalCost
        '
        Me.txtTotalCost.DataFieldName = NortaNix.SU.Fields.DisposalTotalCost
        Me.txtTotalCost.DataTableName = NortaNix.SU.Tables.FaAssetDisposalTotals
        Me.txtTotalCost.EditType = JalnoRen.SasControls.EditTypes.Decimal
        Me.txtTotalCost.Enabled = False
        Me.txtTotalCost.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtTotalCost.LabelText = "Total Cost"
        Me.txtTotalCost.Location = New System.Drawing.Point(697, 35)
        Me.txtTotalCost.MaxLength = 14
        Me.txtTotalCost.Name = "txtTotalCost"
        Me.txtTotalCost.SasForm = Me
        Me.txtTotalCost.SearchImage = JalnoRen.SasControls.SearchImages.SearchAmount
        Me.txtTotalCost.Size = New System.Drawing.Size(180, 22)
        Me.txtTotalCost.SuDataControl = Me.dcMainDataControl
        Me.txtTotalCost.TabIndex = 6
        Me.txtTotalCost.TabStop = False
        Me.txtTotalCost.TextBoxLocation = New System.Drawing.Point(80, 0)
        Me.txtTotalCost.TextBoxReadOnly = True
        Me.txtTotalCost.TextTabStop = False
        Me.txtTotalCost.ValidationMessageReference = Nothing
        '
        'txtBookValue
        '
        Me.txtBookValue.EditType = JalnoRen.SasControls.EditTypes.Decimal
        Me.txtBookValue.Enabled = False
        Me.txtBookValue.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtBookValue.LabelText = "Book Value"
        Me.txtBookValue.Location = New System.Drawing.Point(697, 57)
        Me.txtBookValue.MaxLength = 14
        Me.txtBookValue.Name = "txtBookValue"
        Me.txtBookValue.SasForm = Me
        Me.txtBookValue.SearchImage = JalnoRen.SasControls.SearchImages.SearchAmount
        Me.txtBookValue.Size = New System.Drawing.Size(180, 22)
        Me.txtBookValue.SuDataControl = Me.dcMainDataControl
        Me.txtBookValue.TabIndex = 7
        Me.txtBookValue.TabStop = False
        Me.txtBookValue.TextBoxLocation = New System.Drawing.Point(80, 0)
        Me.txtBookValue.TextBoxReadOnly = True
        Me.txtBookValue.TextTabStop = False
        Me.txtBookValue.ValidationMessageReference = Nothing
        '
        'grpDepreciationTotals
        '
        Me.grpDepreciationTotals.Controls.Add(Me.txtDepreciationAccumulated)
        Me.grpDepreciationTotals.Controls.Add(Me.txtDepreciationCurrentYear)
        Me.grpDepreciationTotals.Location = New System.Drawing.Point(394, 14)
        Me.grpDepreciationTotals.Name = "grpDepreciationTotals"
        Me.grpDepreciationTotals.Size = New System.Drawing.Size(295, 72)
        Me.grpDepreciationTotals.TabIndex = 25
        Me.grpDepreciationTotals.TabStop = False
        Me.grpDepreciationTotals.Text = "Depreciation"
        '
        'txtDepreciationAccumulated
        '
        Me.txtDepreciationAccumulated.EditType = JalnoRen.SasControls.EditTypes.Decimal
        Me.txtDepreciationAccumulated.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDepreciationAccumulated.LabelText = "Depreciation Accumulated"
        Me.txtDepreciationAccumulated.Location = New System.Drawing.Point(5, 43)
        Me.txtDepreciationAccumulated.MaxLength = 14
        Me.txtDepreciationAccumulated.Name = "txtDepreciationAccumulated"
        Me.txtDepreciationAccumulated.SasForm = Me
        Me.txtDepreciationAccumulated.SearchAddButton = False
        Me.txtDepreciationAccumulated.SearchEditButton = False
        Me.txtDepreciationAccumulated.SearchImage = JalnoRen.SasControls.SearchImages.SearchTotal
        Me.txtDepreciationAccumulated.Size = New System.Drawing.Size(276, 22)
        Me.txtDepreciationAccumulated.SuDataControl = Me.dcMainDataControl
        Me.txtDepreciationAccumulated.TabIndex = 5
        Me.txtDepreciationAccumulated.TabStop = False
        Me.txtDepreciationAccumulated.Tag = "DepreciationAccumulated"
        Me.txtDepreciationAccumulated.TextBoxLocation = New System.Drawing.Point(160, 0)
        Me.txtDepreciationAccumulated.TextBoxReadOnly = True
        Me.txtDepreciationAccumulated.ValidationMessageReference = Nothing
        '
        'txtDepreciationCurrentYear
        '
        Me.txtDepreciationCurrentYear.EditType = JalnoRen.SasControls.EditTypes.Decimal
        Me.txtDepreciationCurrentYear.Enabled = False
        Me.txtDepreciationCurrentYear.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDepreciationCurrentYear.LabelText = "Depreciation Current Year"
        Me.txtDepreciationCurrentYear.Location = New System.Drawing.Point(5, 21)
        Me.txtDepreciationCurrentYear.MaxLength = 14
        Me.txtDepreciationCurrentYear.Name = "txtDepreciationCurrentYear"
        Me.txtDepreciationCurrentYear.OverrideHelpTopic = "CSH-FAI_Process_Asset_Disposal_Depreciation_Field.htm"
        Me.txtDepreciationCurrentYear.SasForm = Me
        Me.txtDepreciationCurrentYear.SearchImage = JalnoRen.SasControls.SearchImages.SearchDollar
        Me.txtDepreciationCurrentYear.Size = New System.Drawing.Size(276, 22)
        Me.txtDepreciationCurrentYear.SuDataControl = Me.dcMainDataControl
        Me.txtDepreciationCurrentYear.TabIndex = 4
        Me.txtDepreciationCurrentYear.TabStop = False
        Me.txtDepreciationCurrentYear.TextBoxLocation = New System.Drawing.Point(160, 0)
        Me.txtDepreciationCurrentYear.TextBoxReadOnly = True
        Me.txtDepreciationCurrentYear.ValidationMessageReference = Nothing
        '
        'txtDisposalTypeKey
        '
        Me.txtDisposalTypeKey.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Alphabetically
        Me.txtDisposalTypeKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtDisposalTypeKey.DataFieldName = NortaNix.SU.Fields.DisposalTypeKey
        Me.txtDisposalTypeKey.DataTableName = NortaNix.SU.Tables.FaAssetDisposal
        Me.txtDisposalTypeKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDisposalTypeKey.LabelText = "Disposal Type ID"
        Me.txtDisposalTypeKey.Location = New System.Drawing.Point(9, 65)
        Me.txtDisposalTypeKey.MaxLength = 10
        Me.txtDisposalTypeKey.Name = "txtDisposalTypeKey"
        Me.txtDisposalTypeKey.Required = True
        Me.txtDisposalTypeKey.SasForm = Me
        Me.txtDisposalTypeKey.Size = New System.Drawing.Size(262, 24)
        Me.txtDisposalTypeKey.SuDataControl = Me.dcMainDataControl
        Me.txtDisposalTypeKey.TabIndex = 2
        Me.txtDisposalTypeKey.TextBoxLocation = New System.Drawing.Point(100, 0)
        Me.txtDisposalTypeKey.txtEntryValue = CType(resources.GetObject("txtDisposalTypeKey.txtEntryValue"), Object)
        '
        'txtDisposalDate
        '
        Me.txtDisposalDate.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Alphabetically
        Me.txtDisposalDate.DataFieldName = NortaNix.SU.Fields.DisposalDate
        Me.txtDisposalDate.DataTableName = NortaNix.SU.Tables.FaAssetDisposal
        Me.txtDisposalDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDisposalDate.LabelText = "Disposal Date"
        Me.txtDisposalDate.Location = New System.Drawing.Point(9, 42)
        Me.txtDisposalDate.Name = "txtDisposalDate"
        Me.txtDisposalDate.Required = True
        Me.txtDisposalDate.SasForm = Me
        Me.txtDisposalDate.Size = New System.Drawing.Size(218, 23)
        Me.txtDisposalDate.SuDataControl = Me.dcMainDataControl
        Me.txtDisposalDate.TabIndex = 1
        Me.txtDisposalDate.TextBoxLocation = New System.Drawing.Point(100, 0)
        '
        'txtSaleAmount
        '
        Me.txtSaleAmount.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Alphabetically
        Me.txtSaleAmount.DataFieldName = NortaNix.SU.Fields.SaleAmount
        Me.txtSaleAmount.DataTableName = NortaNix.SU.Tables.FaAssetDisposal
        Me.txtSaleAmount.DefaultText = "0.00"
        Me.txtSaleAmount.EditType = JalnoRen.SasControls.EditTypes.Decimal
        Me.txtSaleAmount.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtSaleAmount.LabelText = "Sale Amount"
        Me.txtSaleAmount.Location = New System.Drawing.Point(9, 89)
        Me.txtSaleAmount.MaxLength = 14
        Me.txtSaleAmount.Name = "txtSaleAmount"
        Me.txtSaleAmount.SasForm = Me
        Me.txtSaleAmount.SearchImage = JalnoRen.SasControls.SearchImages.SearchDollar
        Me.txtSaleAmount.Size = New System.Drawing.Size(239, 22)
        Me.txtSaleAmount.SuDataControl = Me.dcMainDataControl
        Me.txtSaleAmount.TabIndex = 3
        Me.txtSaleAmount.TextBoxLocation = New System.Drawing.Point(100, 0)
        '
        'splDisposals
        '
        Me.splDisposals.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splDisposals.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splDisposals.Location = New System.Drawing.Point(0, 0)
        Me.splDisposals.Name = "splDisposals"
        Me.splDisposals.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splDisposals.Panel1
        '
        Me.splDisposals.Panel1.Controls.Add(Me.panTop)
        '
        'splDisposals.Panel2
        '
        Me.splDisposals.Panel2.Controls.Add(Me.splBottom)
        Me.splDisposals.Size = New System.Drawing.Size(888, 472)
        Me.splDisposals.SplitterDistance = 192
        Me.splDisposals.TabIndex = 19
        Me.splDisposals.TabStop = False
        '
        'splBottom
        '
        Me.splBottom.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splBottom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splBottom.Location = New System.Drawing.Point(0, 0)
        Me.splBottom.Name = "splBottom"
        Me.splBottom.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splBottom.Panel1
        '
        Me.splBottom.Panel1.Controls.Add(Me.splDisposalEntries)
        '
        'splBottom.Panel2
        '
        Me.splBottom.Panel2.Controls.Add(Me.splTotals)
        Me.splBottom.Size = New System.Drawing.Size(888, 276)
        Me.splBottom.SplitterDistance = 157
        Me.splBottom.TabIndex = 0
        Me.splBottom.TabStop = False
        '
        'splDisposalEntries
        '
        Me.splDisposalEntries.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splDisposalEntries.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splDisposalEntries.Location = New System.Drawing.Point(0, 0)
        Me.splDisposalEntries.Name = "splDisposalEntries"
        '
        'splDisposalEntries.Panel1
        '
        Me.splDisposalEntries.Panel1.Controls.Add(Me.grdDebits)
        '
        'splDisposalEntries.Panel2
        '
        Me.splDisposalEntries.Panel2.Controls.Add(Me.grdCredits)
        Me.splDisposalEntries.Size = New System.Drawing.Size(888, 157)
        Me.splDisposalEntries.SplitterDistance = 444
        Me.splDisposalEntries.TabIndex = 0
        Me.splDisposalEntries.TabStop = False
        '
        'splTotals
        '
        Me.splTotals.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splTotals.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splTotals.Location = New System.Drawing.Point(0, 0)
        Me.splTotals.Name = "splTotals"
        '
        'splTotals.Panel1
        '
        Me.splTotals.Panel1.Controls.Add(Me.grdTotals)
        '
        'splTotals.Panel2
        '
        Me.splTotals.Panel2.Controls.Add(Me.grdAssetsScanned)
        Me.splTotals.Panel2Collapsed = True
        Me.splTotals.Size = New System.Drawing.Size(888, 115)
        Me.splTotals.SplitterDistance = 402
        Me.splTotals.TabIndex = 0
        Me.splTotals.TabStop = False
        '
        'splTop
        '
        Me.splTop.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.splTop.Location = New System.Drawing.Point(0, 0)
        Me.splTop.Name = "splTop"
        Me.splTop.Size = New System.Drawing.Size(888, 6)
        Me.splTop.TabIndex = 2
        Me.splTop.TabStop = False
        '
        'panInner
        '
        Me.panInner.Controls.Add(Me.splTop)
        Me.panInner.Controls.Add(Me.splDisposals)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 44)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(888, 472)
        Me.panInner.TabIndex = 18
        '
        'frmFaProcessAssetDisposal
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BatchType = NortaNix.SU.LookUpValues.BatchTypes.FixedAssets
        Me.ClientSize = New System.Drawing.Size(888, 564)
        Me.Controls.Add(Me.panInner)
        Me.IdFieldName = NortaNix.SU.Fields.AssetTag
        Me.KeyFieldName = NortaNix.SU.Fields.AssetKey
        Me.Name = "frmFaProcessAssetDisposal"
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.FixedAssetDisposalTag
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.FaAssetDisposal
        Me.SearchCaption = "Asset Disposal Search"
        Me.Text = "Process Asset Disposal"
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        CType(Me.grdAssetsScanned, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdTotals, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdCredits, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdDebits, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panTop.ResumeLayout(False)
        CType(Me.grdDepreciation, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpDepreciationTotals.ResumeLayout(False)
        CType(Me.splDisposals.Panel1, System.Windows.Forms.SplitterPanel).ResumeLayout(False)
        CType(Me.splDisposals.Panel2, System.Windows.Forms.SplitterPanel).ResumeLayout(False)
        CType(Me.splDisposals, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splDisposals.ResumeLayout(False)
        CType(Me.splBottom.Panel1, System.Windows.Forms.SplitterPanel).ResumeLayout(False)
        CType(Me.splBottom.Panel2, System.Windows.Forms.SplitterPanel).ResumeLayout(False)
        CType(Me.splBottom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splBottom.ResumeLayout(False)
        CType(Me.splDisposalEntries.Panel1, System.Windows.Forms.SplitterPanel).ResumeLayout(False)
        CType(Me.splDisposalEntries.Panel2, System.Windows.Forms.SplitterPanel).ResumeLayout(False)
        CType(Me.splDisposalEntries, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splDisposalEntries.ResumeLayout(False)
        CType(Me.splTotals.Panel1, System.Windows.Forms.SplitterPanel).ResumeLayout(False)
        CType(Me.splTotals.Panel2, System.Windows.Forms.SplitterPanel).ResumeLayout(False)
        CType(Me.splTotals, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splTotals.ResumeLayout(False)
        Me.panInner.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents splDisposals As JalnoRen.SasControls.suSplitter
    Friend WithEvents splDisposalEntries As JalnoRen.SasControls.suSplitter
    Friend WithEvents splBottom As JalnoRen.SasControls.suSplitter
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents splTop As System.Windows.Forms.Splitter
    Friend WithEvents splTotals As JalnoRen.SasControls.suSplitter
End Class
