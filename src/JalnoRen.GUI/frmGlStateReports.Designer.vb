<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGlStateReports
    Inherits JalnoRen.GUI.frmGLMaint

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGlStateReports))
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab3 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab4 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab5 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Me.tpGenerate = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.splGenerate = New JalnoRen.SasControls.suSplitter
        Me.panGenerate = New System.Windows.Forms.Panel
        Me.txtFiscalYearEndDate = New JalnoRen.SasControls.SuComboEntry
        Me.txtFiscalYear = New JalnoRen.SasControls.SuComboEntry
        Me.splReports = New JalnoRen.SasControls.suSplitter
        Me.grdReports = New JalnoRen.SasControls.SuGrid
        Me.tsbSelectAll = New System.Windows.Forms.ToolStripButton
        Me.tsbUnselectAll = New System.Windows.Forms.ToolStripButton
        Me.tsSelectUnselect = New System.Windows.Forms.ToolStrip
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.grdFunds = New JalnoRen.SasControls.SuGrid
        Me.tpEdit = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.splEdit = New JalnoRen.SasControls.suSplitter
        Me.txtReportFund = New JalnoRen.SasControls.SuComboEntry
        Me.txtStateReportNameKey = New JalnoRen.SasControls.SuComboEntry
        Me.splEditGrids = New JalnoRen.SasControls.suSplitter
        Me.sprAR = New JalnoRen.SasControls.SuSpread
        Me.suSpread_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.grdEdit = New JalnoRen.SasControls.SuGrid
        Me.tpMissing = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.grdMissing = New JalnoRen.SasControls.SuGrid
        Me.tpBudgetBatches = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.grdBudgetBatches = New JalnoRen.SasControls.SuGrid
        Me.dcBudgetBatches = New JalnoRen.SasControls.SuDataControl
        Me.tpGASBRevenue = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.grdGASBRevenue = New JalnoRen.SasControls.SuGrid
        Me.dcGASBRevenue = New JalnoRen.SasControls.SuDataControl
        Me.tcAR = New Infragistics.Win.UltraWinTabControl.UltraTabControl
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
        Me.tpGenerate.SuspendLayout()
        Me.splGenerate.Panel1.SuspendLayout()
        Me.splGenerate.Panel2.SuspendLayout()
        Me.splGenerate.SuspendLayout()
        Me.panGenerate.SuspendLayout()
        Me.splReports.Panel1.SuspendLayout()
        Me.splReports.Panel2.SuspendLayout()
        Me.splReports.SuspendLayout()
        CType(Me.grdReports, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tsSelectUnselect.SuspendLayout()
        CType(Me.grdFunds, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpEdit.SuspendLayout()
        Me.splEdit.Panel1.SuspendLayout()
        Me.splEdit.Panel2.SuspendLayout()
        Me.splEdit.SuspendLayout()
        Me.splEditGrids.Panel1.SuspendLayout()
        Me.splEditGrids.Panel2.SuspendLayout()
        Me.splEditGrids.SuspendLayout()
        CType(Me.sprAR, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.suSpread_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpMissing.SuspendLayout()
        CType(Me.grdMissing, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpBudgetBatches.SuspendLayout()
        CType(Me.grdBudgetBatches, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpGASBRevenue.SuspendLayout()
        CType(Me.grdGASBRevenue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tcAR, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tcAR.SuspendLayout()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.DataGroup = "Generate"
        Me.dcMainDataControl.MainDataGroup = "Generate"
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
        Me.imgList.Images.SetKeyName(9, "Binoc")
        Me.imgList.Images.SetKeyName(10, "Go")
        Me.imgList.Images.SetKeyName(11, "FilterRecords")
        '
        'tpGenerate
        '
        Me.tpGenerate.Controls.Add(Me.splGenerate)
        Me.tpGenerate.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpGenerate.Name = "tpGenerate"
        Me.tpGenerate.Size = New System.Drawing.Size(980, 568)
        '
        'splGenerate
        '
        Me.splGenerate.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splGenerate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splGenerate.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.splGenerate.Location = New System.Drawing.Point(0, 0)
        Me.splGenerate.Name = "splGenerate"
        Me.splGenerate.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splGenerate.Panel1
        '
        Me.splGenerate.Panel1.Controls.Add(Me.panGenerate)
        '
        'splGenerate.Panel2
        '
        Me.splGenerate.Panel2.Controls.Add(Me.splReports)
        Me.splGenerate.Size = New System.Drawing.Size(980, 568)
        Me.splGenerate.SplitterDistance = 74
        Me.splGenerate.TabIndex = 0
        Me.splGenerate.TabStop = False
        '
        'panGenerate
        '
        Me.panGenerate.AutoScroll = True
        Me.panGenerate.Controls.Add(Me.txtFiscalYearEndDate)
        Me.panGenerate.Controls.Add(Me.txtFiscalYear)
        Me.panGenerate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panGenerate.Location = New System.Drawing.Point(0, 0)
        Me.panGenerate.Name = "panGenerate"
        Me.panGenerate.Size = New System.Drawing.Size(976, 70)
        Me.panGenerate.TabIndex = 0
        '
        'txtFiscalYearEndDate
        '
        Me.txtFiscalYearEndDate.DataFieldName = NortaNix.SU.Fields.RptFiscalYearEnd
        Me.txtFiscalYearEndDate.DataTableName = NortaNix.SU.Tables.StateReportYears
        Me.txtFiscalYearEndDate.EditType = JalnoRen.SasControls.EditTypes.EditDate
        Me.txtFiscalYearEndDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFiscalYearEndDate.LabelText = "Fiscal Year End"
        Me.txtFiscalYearEndDate.Location = New System.Drawing.Point(11, 14)
        Me.txtFiscalYearEndDate.MaxLength = 10
        Me.txtFiscalYearEndDate.Name = "txtFiscalYearEndDate"
        Me.txtFiscalYearEndDate.Required = True
        Me.txtFiscalYearEndDate.SasForm = Me
        Me.txtFiscalYearEndDate.Size = New System.Drawing.Size(225, 23)
        Me.txtFiscalYearEndDate.SuDataControl = Me.dcMainDataControl
        Me.txtFiscalYearEndDate.TabIndex = 0
        Me.txtFiscalYearEndDate.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtFiscalYearEndDate.txtEntryValue = CType(resources.GetObject("txtFiscalYearEndDate.txtEntryValue"), Object)
        '
        'txtFiscalYear
        '
        Me.txtFiscalYear.AllowComma = False
        Me.txtFiscalYear.AllowDecimals = False
        Me.txtFiscalYear.AllowNegatives = False
        Me.txtFiscalYear.AllowNulls = False
        Me.txtFiscalYear.AllowZeros = False
        Me.txtFiscalYear.DataFieldName = NortaNix.SU.Fields.RptYear
        Me.txtFiscalYear.DataTableName = NortaNix.SU.Tables.StateReportYears
        Me.txtFiscalYear.EditType = JalnoRen.SasControls.EditTypes.EditInteger
        Me.txtFiscalYear.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFiscalYear.LabelText = "Year"
        Me.txtFiscalYear.Location = New System.Drawing.Point(11, 37)
        Me.txtFiscalYear.Name = "txtFiscalYear"
        Me.txtFiscalYear.Required = True
        Me.txtFiscalYear.SasForm = Me
        Me.txtFiscalYear.Size = New System.Drawing.Size(198, 24)
        Me.txtFiscalYear.SuDataControl = Me.dcMainDataControl
        Me.txtFiscalYear.TabIndex = 1
        Me.txtFiscalYear.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtFiscalYear.txtEntryValue = CType(resources.GetObject("txtFiscalYear.txtEntryValue"), Object)
        '
        'splReports
        '
        Me.splReports.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splReports.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splReports.Location = New System.Drawing.Point(0, 0)
        Me.splReports.Name = "splReports"
        '
        'splReports.Panel1
        '
        Me.splReports.Panel1.Controls.Add(Me.grdReports)
        Me.splReports.Panel1.Controls.Add(Me.tsSelectUnselect)
        '
        'splReports.Panel2
        '
        Me.splReports.Panel2.Controls.Add(Me.grdFunds)
        Me.splReports.Size = New System.Drawing.Size(980, 490)
        Me.splReports.SplitterDistance = 407
        Me.splReports.TabIndex = 0
        Me.splReports.TabStop = False
        '
        'grdReports
        '
        Me.grdReports.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ProcedureSelect
        Me.grdReports.DataTableName = NortaNix.SU.Tables.StateReports
        Me.grdReports.DataView = Nothing
        Me.grdReports.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdReports.DoValidate = False
        Me.grdReports.Editable = JalnoRen.SasControls.GridEditOptions.InheritFromTabPage
        Me.grdReports.IgnoreDataChanged = True
        Me.grdReports.ImageList = Me.imgList
        Me.grdReports.Location = New System.Drawing.Point(0, 25)
        Me.grdReports.Name = "grdReports"
        Me.grdReports.SelectAllButton = Me.tsbSelectAll
        Me.grdReports.SelectedCheckBox = True
        Me.grdReports.Size = New System.Drawing.Size(403, 461)
        Me.grdReports.SortColumns = 1
        Me.grdReports.TabIndex = 0
        Me.grdReports.Text = "Reports"
        Me.grdReports.UnSelectAllButton = Me.tsbUnselectAll
        '
        'tsbSelectAll
        '
        Me.tsbSelectAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbSelectAll.Image = CType(resources.GetObject("tsbSelectAll.Image"), System.Drawing.Image)
        Me.tsbSelectAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbSelectAll.Name = "tsbSelectAll"
        Me.tsbSelectAll.Size = New System.Drawing.Size(59, 22)
        Me.tsbSelectAll.Text = "Select All"
        '
        'tsbUnselectAll
        '
        Me.tsbUnselectAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbUnselectAll.Image = CType(resources.GetObject("tsbUnselectAll.Image"), System.Drawing.Image)
        Me.tsbUnselectAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbUnselectAll.Name = "tsbUnselectAll"
        Me.tsbUnselectAll.Size = New System.Drawing.Size(73, 22)
        Me.tsbUnselectAll.Text = "Unselect All"
        '
        'tsSelectUnselect
        '
        Me.tsSelectUnselect.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbSelectAll, Me.ToolStripSeparator1, Me.tsbUnselectAll, Me.ToolStripSeparator2})
        Me.tsSelectUnselect.Location = New System.Drawing.Point(0, 0)
        Me.tsSelectUnselect.Name = "tsSelectUnselect"
        Me.tsSelectUnselect.Size = New System.Drawing.Size(403, 25)
        Me.tsSelectUnselect.TabIndex = 3
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'grdFunds
        '
        Me.grdFunds.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ProcedureSelect
        Me.grdFunds.AllowUserSort = False
        Me.grdFunds.Cursor = System.Windows.Forms.Cursors.Default
        Me.grdFunds.DataTableName = NortaNix.SU.Tables.Funds
        Me.grdFunds.DataView = Nothing
        Me.grdFunds.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdFunds.ImageList = Me.imgList
        Me.grdFunds.Location = New System.Drawing.Point(0, 0)
        Me.grdFunds.Name = "grdFunds"
        Me.grdFunds.Size = New System.Drawing.Size(565, 486)
        Me.grdFunds.SortColumns = 0
        Me.grdFunds.SortFields = "Fund"
        Me.grdFunds.SuDataControl = Me.dcMainDataControl
        Me.grdFunds.TabIndex = 0
        Me.grdFunds.Text = "Funds"
        '
        'tpEdit
        '
        Me.tpEdit.Controls.Add(Me.splEdit)
        Me.tpEdit.Location = New System.Drawing.Point(1, 23)
        Me.tpEdit.Name = "tpEdit"
        Me.tpEdit.Size = New System.Drawing.Size(980, 568)
        '
        'splEdit
        '
        Me.splEdit.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splEdit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splEdit.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.splEdit.Location = New System.Drawing.Point(0, 0)
        Me.splEdit.Name = "splEdit"
        Me.splEdit.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splEdit.Panel1
        '
        Me.splEdit.Panel1.AutoScroll = True
        Me.splEdit.Panel1.Controls.Add(Me.txtReportFund)
        Me.splEdit.Panel1.Controls.Add(Me.txtStateReportNameKey)
        '
        'splEdit.Panel2
        '
        Me.splEdit.Panel2.Controls.Add(Me.splEditGrids)
        Me.splEdit.Size = New System.Drawing.Size(980, 568)
        Me.splEdit.SplitterDistance = 35
        Me.splEdit.TabIndex = 0
        Me.splEdit.TabStop = False
        '
        'txtReportFund
        '
        Me.txtReportFund.DataFieldName = NortaNix.SU.Fields.StateReportFundKey
        Me.txtReportFund.IgnoreEdit = True
        Me.txtReportFund.IgnoreSave = True
        Me.txtReportFund.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtReportFund.LabelText = "Report Fund Description"
        Me.txtReportFund.Location = New System.Drawing.Point(478, 3)
        Me.txtReportFund.Name = "txtReportFund"
        Me.txtReportFund.SasForm = Me
        Me.txtReportFund.Size = New System.Drawing.Size(485, 24)
        Me.txtReportFund.SuDataControl = Me.dcMainDataControl
        Me.txtReportFund.TabIndex = 1
        Me.txtReportFund.TextBoxLocation = New System.Drawing.Point(130, 0)
        Me.txtReportFund.txtEntryValue = CType(resources.GetObject("txtReportFund.txtEntryValue"), Object)
        '
        'txtStateReportNameKey
        '
        Me.txtStateReportNameKey.DataFieldName = NortaNix.SU.Fields.StateReportNameKey
        Me.txtStateReportNameKey.IgnoreEdit = True
        Me.txtStateReportNameKey.IgnoreSave = True
        Me.txtStateReportNameKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtStateReportNameKey.LabelText = "Report Name"
        Me.txtStateReportNameKey.Location = New System.Drawing.Point(10, 4)
        Me.txtStateReportNameKey.Name = "txtStateReportNameKey"
        Me.txtStateReportNameKey.SasForm = Me
        Me.txtStateReportNameKey.Size = New System.Drawing.Size(468, 24)
        Me.txtStateReportNameKey.SuDataControl = Me.dcMainDataControl
        Me.txtStateReportNameKey.TabIndex = 0
        Me.txtStateReportNameKey.TextBoxLocation = New System.Drawing.Point(80, 0)
        Me.txtStateReportNameKey.txtEntryValue = CType(resources.GetObject("txtStateReportNameKey.txtEntryValue"), Object)
        '
        'splEditGrids
        '
        Me.splEditGrids.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splEditGrids.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splEditGrids.Location = New System.Drawing.Point(0, 0)
        Me.splEditGrids.Name = "splEditGrids"
        '
        'splEditGrids.Panel1
        '
        Me.splEditGrids.Panel1.Controls.Add(Me.sprAR)
        '
        'splEditGrids.Panel2
        '
        Me.splEditGrids.Panel2.Controls.Add(Me.grdEdit)
        Me.splEditGrids.Size = New System.Drawing.Size(980, 529)
        Me.splEditGrids.SplitterDistance = 490
        Me.splEditGrids.TabIndex = 0
        Me.splEditGrids.TabStop = False
        '
        'sprAR
        '
        Me.sprAR.AccessibleDescription = "suSpread"
        Me.sprAR.Dock = System.Windows.Forms.DockStyle.Fill
        Me.sprAR.Location = New System.Drawing.Point(0, 0)
        Me.sprAR.Name = "sprAR"
        Me.sprAR.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.suSpread_Sheet1})
        Me.sprAR.Size = New System.Drawing.Size(486, 525)
        Me.sprAR.SuDataControl = Me.dcMainDataControl
        Me.sprAR.TabIndex = 0
        Me.sprAR.Text = "Edit_List"
        '
        'suSpread_Sheet1
        '
        Me.suSpread_Sheet1.Reset()
        Me.suSpread_Sheet1.SheetName = "Sheet1"
        Me.suSpread_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.suSpread_Sheet1.AllowNoteEdit = True
        Me.suSpread_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'grdEdit
        '
        Me.grdEdit.AllowFiltering = True
        Me.grdEdit.DataView = Nothing
        Me.grdEdit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdEdit.GridStyle = JalnoRen.SasControls.SuGrid.GridStyles.Report
        Me.grdEdit.Location = New System.Drawing.Point(0, 0)
        Me.grdEdit.Name = "grdEdit"
        Me.grdEdit.Size = New System.Drawing.Size(482, 525)
        Me.grdEdit.TabIndex = 0
        Me.grdEdit.Text = "Edit"
        Me.grdEdit.UpdateMode = Infragistics.Win.UltraWinGrid.UpdateMode.OnCellChangeOrLostFocus
        '
        'tpMissing
        '
        Me.tpMissing.Controls.Add(Me.grdMissing)
        Me.tpMissing.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpMissing.Name = "tpMissing"
        Me.tpMissing.Size = New System.Drawing.Size(980, 568)
        '
        'grdMissing
        '
        Me.grdMissing.AllowFiltering = True
        Me.grdMissing.DataView = Nothing
        Me.grdMissing.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdMissing.Editable = JalnoRen.SasControls.GridEditOptions.InheritFromProperty
        Me.grdMissing.EditableGrid = False
        Me.grdMissing.GridStyle = JalnoRen.SasControls.SuGrid.GridStyles.Report
        Me.grdMissing.IgnoreDataChanged = True
        Me.grdMissing.Location = New System.Drawing.Point(0, 0)
        Me.grdMissing.Name = "grdMissing"
        Me.grdMissing.Size = New System.Drawing.Size(980, 568)
        Me.grdMissing.TabIndex = 1
        Me.grdMissing.Text = "Missing"
        Me.grdMissing.UpdateMode = Infragistics.Win.UltraWinGrid.UpdateMode.OnCellChangeOrLostFocus
        '
        'tpBudgetBatches
        '
        Me.tpBudgetBatches.Controls.Add(Me.grdBudgetBatches)
        Me.tpBudgetBatches.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpBudgetBatches.Name = "tpBudgetBatches"
        Me.tpBudgetBatches.Size = New System.Drawing.Size(980, 568)
        '
        'grdBudgetBatches
        '
        Me.grdBudgetBatches.AllowFiltering = True
        Me.grdBudgetBatches.DataView = Nothing
        Me.grdBudgetBatches.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdBudgetBatches.Location = New System.Drawing.Point(0, 0)
        Me.grdBudgetBatches.Name = "grdBudgetBatches"
        Me.grdBudgetBatches.Size = New System.Drawing.Size(980, 568)
        Me.grdBudgetBatches.SuDataControl = Me.dcBudgetBatches
        Me.grdBudgetBatches.TabIndex = 0
        Me.grdBudgetBatches.Text = "Budget Batches"
        '
        'dcBudgetBatches
        '
        Me.dcBudgetBatches.DataGroup = "BudgetBatches"
        Me.dcBudgetBatches.DataOption = JalnoRen.SasControls.DataOptions.Properties
        Me.dcBudgetBatches.MainDataGroup = "BudgetBatches"
        Me.dcBudgetBatches.ProcedureSearch = NortaNix.SU.Procedures.Search.BudgetsBatches
        Me.dcBudgetBatches.SuDataControl = Me.dcMainDataControl
        '
        'tpGASBRevenue
        '
        Me.tpGASBRevenue.Controls.Add(Me.grdGASBRevenue)
        Me.tpGASBRevenue.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpGASBRevenue.Name = "tpGASBRevenue"
        Me.tpGASBRevenue.Size = New System.Drawing.Size(980, 568)
        '
        'grdGASBRevenue
        '
        Me.grdGASBRevenue.AllowFiltering = True
        Me.grdGASBRevenue.DataTableName = NortaNix.SU.Tables.GASBRevenue
        Me.grdGASBRevenue.DataView = Nothing
        Me.grdGASBRevenue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdGASBRevenue.Location = New System.Drawing.Point(0, 0)
        Me.grdGASBRevenue.Name = "grdGASBRevenue"
        Me.grdGASBRevenue.Size = New System.Drawing.Size(980, 568)
        Me.grdGASBRevenue.SuDataControl = Me.dcGASBRevenue
        Me.grdGASBRevenue.TabIndex = 0
        Me.grdGASBRevenue.Text = "GASB Revenue"
        '
        'dcGASBRevenue
        '
        Me.dcGASBRevenue.DataGroup = "GASBRevenue"
        Me.dcGASBRevenue.DataOption = JalnoRen.SasControls.DataOptions.Properties
        Me.dcGASBRevenue.IgnoreEdit = True
        Me.dcGASBRevenue.MainDataGroup = "GASBRevenue"
        Me.dcGASBRevenue.ProcedureSearch = NortaNix.SU.Procedures.Search.GASBRevenuereport
        Me.dcGASBRevenue.ProcedureSelect = NortaNix.SU.Procedures.Select.GASBRevenue
        Me.dcGASBRevenue.SuDataControl = Me.dcMainDataControl
        '
        'tcAR
        '
        Me.tcAR.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.tcAR.Controls.Add(Me.tpGenerate)
        Me.tcAR.Controls.Add(Me.tpEdit)
        Me.tcAR.Controls.Add(Me.tpMissing)
        Me.tcAR.Controls.Add(Me.tpBudgetBatches)
        Me.tcAR.Controls.Add(Me.tpGASBRevenue)
        Me.tcAR.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tcAR.Location = New System.Drawing.Point(0, 22)
        Me.tcAR.Name = "tcAR"
        Me.tcAR.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.tcAR.Size = New System.Drawing.Size(984, 594)
        Me.tcAR.TabIndex = 0
        UltraTab1.Key = "Generate"
        UltraTab1.TabPage = Me.tpGenerate
        UltraTab1.Text = "Generate"
        UltraTab2.Key = "Edit"
        UltraTab2.TabPage = Me.tpEdit
        UltraTab2.Text = "Edit"
        UltraTab2.Visible = False
        UltraTab3.Key = "Missing"
        UltraTab3.TabPage = Me.tpMissing
        UltraTab3.Text = "Missing"
        UltraTab3.Visible = False
        UltraTab4.Key = "BudgetBatches"
        UltraTab4.TabPage = Me.tpBudgetBatches
        UltraTab4.Text = "Budget Batches"
        UltraTab4.Visible = False
        UltraTab5.Key = "GASBRevenue"
        UltraTab5.TabPage = Me.tpGASBRevenue
        UltraTab5.Text = "GASB Revenue"
        UltraTab5.Visible = False
        Me.tcAR.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab2, UltraTab3, UltraTab4, UltraTab5})
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(980, 568)
        '
        'frmGlStateReports
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(984, 664)
        Me.Controls.Add(Me.tcAR)
        Me.KeyFieldName = NortaNix.SU.Fields.StateReportKey
        Me.Name = "frmGlStateReports"
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.StateReports
        Me.ShowPrintGrid = True
        Me.ShowRepeatBar = False
        Me.TabControl = Me.tcAR
        Me.Text = "General Ledger State Reports"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.tcAR, 0)
        Me.tpGenerate.ResumeLayout(False)
        Me.splGenerate.Panel1.ResumeLayout(False)
        Me.splGenerate.Panel2.ResumeLayout(False)
        Me.splGenerate.ResumeLayout(False)
        Me.panGenerate.ResumeLayout(False)
        Me.splReports.Panel1.ResumeLayout(False)
        Me.splReports.Panel1.PerformLayout()
        Me.splReports.Panel2.ResumeLayout(False)
        Me.splReports.ResumeLayout(False)
        CType(Me.grdReports, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tsSelectUnselect.ResumeLayout(False)
        Me.tsSelectUnselect.PerformLayout()
        CType(Me.grdFunds, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpEdit.ResumeLayout(False)
        Me.splEdit.Panel1.ResumeLayout(False)
        Me.splEdit.Panel2.ResumeLayout(False)
        Me.splEdit.ResumeLayout(False)
        Me.splEditGrids.Panel1.ResumeLayout(False)
        Me.splEditGrids.Panel2.ResumeLayout(False)
        Me.splEditGrids.ResumeLayout(False)
        CType(Me.sprAR, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.suSpread_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdEdit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpMissing.ResumeLayout(False)
        CType(Me.grdMissing, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpBudgetBatches.ResumeLayout(False)
        CType(Me.grdBudgetBatches, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpGASBRevenue.ResumeLayout(False)
        CType(Me.grdGASBRevenue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tcAR, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tcAR.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Protected WithEvents tcAR As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Protected WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Protected WithEvents tpGenerate As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Protected WithEvents tpEdit As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Protected WithEvents tpMissing As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Protected WithEvents suSpread_Sheet1 As FarPoint.Win.Spread.SheetView
    Protected WithEvents grdMissing As JalnoRen.SasControls.SuGrid
    Protected WithEvents sprAR As JalnoRen.SasControls.SuSpread
    Protected WithEvents tpBudgetBatches As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Protected WithEvents txtReportFund As JalnoRen.SasControls.SuComboEntry
    Protected WithEvents txtStateReportNameKey As JalnoRen.SasControls.SuComboEntry
    Protected WithEvents splReports As JalnoRen.SasControls.suSplitter
    Protected WithEvents txtFiscalYearEndDate As JalnoRen.SasControls.SuComboEntry
    Protected WithEvents txtFiscalYear As JalnoRen.SasControls.SuComboEntry
    Protected WithEvents panGenerate As System.Windows.Forms.Panel
    Protected WithEvents grdBudgetBatches As JalnoRen.SasControls.SuGrid
    Protected WithEvents dcBudgetBatches As JalnoRen.SasControls.SuDataControl
    Protected WithEvents splGenerate As JalnoRen.SasControls.suSplitter
    Protected WithEvents splEdit As JalnoRen.SasControls.suSplitter
    Protected WithEvents splEditGrids As JalnoRen.SasControls.suSplitter
    Protected WithEvents grdEdit As JalnoRen.SasControls.SuGrid
    Protected WithEvents grdReports As JalnoRen.SasControls.SuGrid
    Protected WithEvents grdFunds As JalnoRen.SasControls.SuGrid
    Protected WithEvents tsSelectUnselect As System.Windows.Forms.ToolStrip
    Protected WithEvents tsbSelectAll As System.Windows.Forms.ToolStripButton
    Protected WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Protected WithEvents tsbUnselectAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tpGASBRevenue As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Protected WithEvents grdGASBRevenue As JalnoRen.SasControls.SuGrid
    Protected WithEvents dcGASBRevenue As JalnoRen.SasControls.SuDataControl
End Class
