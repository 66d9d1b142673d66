<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated(),  _
 Global.System.CLSCompliant(False)> _
Partial Class frmGlCheckReconciliation
    Inherits frmGLMaint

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGlCheckReconciliation))
        Dim UltraStatusPanel1 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel()
        Dim UltraStatusPanel2 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel()
        Dim UltraStatusPanel3 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel()
        Dim UltraStatusPanel4 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel()
        Dim UltraStatusPanel5 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel()
        Dim UltraStatusPanel6 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel()
        Dim UltraStatusPanel7 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel()
        Dim UltraStatusPanel8 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel()
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab3 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab4 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Me.tpStatement = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.panInner = New System.Windows.Forms.Panel()
        Me.txtBankStatementDate = New JalnoRen.SasControls.SuDateEntry()
        Me.txtMonth = New JalnoRen.SasControls.SuDateEntry()
        Me.txtEndingBalance = New JalnoRen.SasControls.SUEntry()
        Me.txtCheckingAccountKey = New JalnoRen.SasControls.SuComboEntry()
        Me.txtBatchDescription = New JalnoRen.SasControls.SUEntry()
        Me.tpTransactions = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.sbTotals = New Infragistics.Win.UltraWinStatusBar.UltraStatusBar()
        Me.splTransactions = New JalnoRen.SasControls.suSplitter()
        Me.panChecks = New System.Windows.Forms.Panel()
        Me.sbCheckTotals = New Infragistics.Win.UltraWinStatusBar.UltraStatusBar()
        Me.tsChecks = New System.Windows.Forms.ToolStrip()
        Me.btnSelectAllChecks = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnUnselectAllChecks = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.grdChecks = New JalnoRen.SasControls.SuGrid()
        Me.panTransactions = New System.Windows.Forms.Panel()
        Me.sbGlTotals = New Infragistics.Win.UltraWinStatusBar.UltraStatusBar()
        Me.tsTransactions = New System.Windows.Forms.ToolStrip()
        Me.btnSelectAllTransactions = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnUnselectAllTransactions = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.grdTransactions = New JalnoRen.SasControls.SuGrid()
        Me.tpCheckEntry = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.panCheckEntry = New System.Windows.Forms.Panel()
        Me.txtCheckKey = New JalnoRen.SasControls.SUEntry()
        Me.tpAdjustments = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.panAdjustments = New System.Windows.Forms.Panel()
        Me.txtChartOfAccountKey = New JalnoRen.SasControls.SuComboEntry()
        Me.dcAdjustments = New JalnoRen.SasControls.SuDataControl()
        Me.txtNetEntry = New JalnoRen.SasControls.SUEntry()
        Me.txtTransactionDescription = New JalnoRen.SasControls.SUEntry()
        Me.grdAdjustments = New JalnoRen.SasControls.SuGrid()
        Me.tcReconciliation = New Infragistics.Win.UltraWinTabControl.UltraTabControl()
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage()
        Me.tpStatement.SuspendLayout()
        Me.panInner.SuspendLayout()
        Me.tpTransactions.SuspendLayout()
        CType(Me.sbTotals, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splTransactions.Panel1.SuspendLayout()
        Me.splTransactions.Panel2.SuspendLayout()
        Me.splTransactions.SuspendLayout()
        Me.panChecks.SuspendLayout()
        CType(Me.sbCheckTotals, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tsChecks.SuspendLayout()
        CType(Me.grdChecks, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panTransactions.SuspendLayout()
        CType(Me.sbGlTotals, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tsTransactions.SuspendLayout()
        CType(Me.grdTransactions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpCheckEntry.SuspendLayout()
        Me.panCheckEntry.SuspendLayout()
        Me.tpAdjustments.SuspendLayout()
        Me.panAdjustments.SuspendLayout()
        CType(Me.grdAdjustments, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tcReconciliation, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tcReconciliation.SuspendLayout()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.AllowSaveAs = False
        Me.dcMainDataControl.DataGroup = "Statement"
        Me.dcMainDataControl.MainDataGroup = "Statement"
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
        'tpStatement
        '
        Me.tpStatement.Controls.Add(Me.panInner)
        Me.tpStatement.Location = New System.Drawing.Point(1, 23)
        Me.tpStatement.Name = "tpStatement"
        Me.tpStatement.Size = New System.Drawing.Size(746, 306)
        '
        'panInner
        '
        Me.panInner.AutoScroll = True
        Me.panInner.Controls.Add(Me.txtBankStatementDate)
        Me.panInner.Controls.Add(Me.txtMonth)
        Me.panInner.Controls.Add(Me.txtEndingBalance)
        Me.panInner.Controls.Add(Me.txtCheckingAccountKey)
        Me.panInner.Controls.Add(Me.txtBatchDescription)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 0)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(746, 306)
        Me.panInner.TabIndex = 0
        '
        'txtBankStatementDate
        '
        Me.txtBankStatementDate.DataFieldName = NortaNix.SU.Fields.BatchDate
        Me.txtBankStatementDate.DataTableName = NortaNix.SU.Tables.CheckReconciliations
        Me.txtBankStatementDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtBankStatementDate.LabelText = "Bank Statement Date"
        Me.txtBankStatementDate.Location = New System.Drawing.Point(22, 92)
        Me.txtBankStatementDate.Name = "txtBankStatementDate"
        Me.txtBankStatementDate.Required = True
        Me.txtBankStatementDate.SasForm = Me
        Me.txtBankStatementDate.Size = New System.Drawing.Size(226, 23)
        Me.txtBankStatementDate.SuDataControl = Me.dcMainDataControl
        Me.txtBankStatementDate.TabIndex = 3
        Me.txtBankStatementDate.TextBoxLocation = New System.Drawing.Point(115, 0)
        Me.txtBankStatementDate.ValidationMessageReference = Nothing
        '
        'txtMonth
        '
        Me.txtMonth.DataFieldName = NortaNix.SU.Fields.ProcessingMonth
        Me.txtMonth.DataTableName = NortaNix.SU.Tables.Batches
        Me.txtMonth.EditType = JalnoRen.SasControls.EditTypes.Month
        Me.txtMonth.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtMonth.LabelText = "Processing Month"
        Me.txtMonth.Location = New System.Drawing.Point(22, 69)
        Me.txtMonth.Name = "txtMonth"
        Me.txtMonth.Required = True
        Me.txtMonth.SasForm = Me
        Me.txtMonth.Size = New System.Drawing.Size(226, 23)
        Me.txtMonth.SuDataControl = Me.dcMainDataControl
        Me.txtMonth.TabIndex = 2
        Me.txtMonth.TextBoxLocation = New System.Drawing.Point(115, 0)
        Me.txtMonth.ValidationMessageReference = Nothing
        '
        'txtEndingBalance
        '
        Me.txtEndingBalance.DataFieldName = NortaNix.SU.Fields.EndingBalance
        Me.txtEndingBalance.DataTableName = NortaNix.SU.Tables.CheckReconciliations
        Me.txtEndingBalance.EditType = JalnoRen.SasControls.EditTypes.Numeric
        Me.txtEndingBalance.FieldSequence = CType(3, Short)
        Me.txtEndingBalance.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEndingBalance.LabelText = "Ending Balance"
        Me.txtEndingBalance.Location = New System.Drawing.Point(22, 115)
        Me.txtEndingBalance.MaxLength = 14
        Me.txtEndingBalance.Name = "txtEndingBalance"
        Me.txtEndingBalance.Required = True
        Me.txtEndingBalance.SasForm = Me
        Me.txtEndingBalance.SearchImage = JalnoRen.SasControls.SearchImages.Go
        Me.txtEndingBalance.Size = New System.Drawing.Size(241, 22)
        Me.txtEndingBalance.SuDataControl = Me.dcMainDataControl
        Me.txtEndingBalance.TabIndex = 4
        Me.txtEndingBalance.TextBoxLocation = New System.Drawing.Point(115, 0)
        Me.txtEndingBalance.ValidationMessageReference = Nothing
        '
        'txtCheckingAccountKey
        '
        Me.txtCheckingAccountKey.DataFieldName = NortaNix.SU.Fields.CheckingAccountKey
        Me.txtCheckingAccountKey.DataTableName = NortaNix.SU.Tables.CheckReconciliations
        Me.txtCheckingAccountKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCheckingAccountKey.LabelText = "Checking Account ID"
        Me.txtCheckingAccountKey.Location = New System.Drawing.Point(22, 45)
        Me.txtCheckingAccountKey.MaxLength = 0
        Me.txtCheckingAccountKey.Name = "txtCheckingAccountKey"
        Me.txtCheckingAccountKey.Required = True
        Me.txtCheckingAccountKey.SasForm = Me
        Me.txtCheckingAccountKey.Size = New System.Drawing.Size(277, 24)
        Me.txtCheckingAccountKey.SuDataControl = Me.dcMainDataControl
        Me.txtCheckingAccountKey.TabIndex = 1
        Me.txtCheckingAccountKey.TextBoxLocation = New System.Drawing.Point(115, 0)
        Me.txtCheckingAccountKey.txtEntryValue = resources.GetObject("txtCheckingAccountKey.txtEntryValue")
        '
        'txtBatchDescription
        '
        Me.txtBatchDescription.DataFieldName = NortaNix.SU.Fields.BatchDescription
        Me.txtBatchDescription.DataTableName = NortaNix.SU.Tables.Batches
        Me.txtBatchDescription.DefaultText = "Check Reconciliation"
        Me.txtBatchDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtBatchDescription.LabelText = "Batch Description"
        Me.txtBatchDescription.Location = New System.Drawing.Point(22, 23)
        Me.txtBatchDescription.MaxLength = 50
        Me.txtBatchDescription.Name = "txtBatchDescription"
        Me.txtBatchDescription.SasForm = Me
        Me.txtBatchDescription.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
        Me.txtBatchDescription.SearchPerform = False
        Me.txtBatchDescription.Size = New System.Drawing.Size(484, 22)
        Me.txtBatchDescription.SuDataControl = Me.dcMainDataControl
        Me.txtBatchDescription.TabIndex = 0
        Me.txtBatchDescription.TextBoxLocation = New System.Drawing.Point(115, 0)
        Me.txtBatchDescription.ValidationMessageReference = Nothing
        '
        'tpTransactions
        '
        Me.tpTransactions.Controls.Add(Me.sbTotals)
        Me.tpTransactions.Controls.Add(Me.splTransactions)
        Me.tpTransactions.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpTransactions.Name = "tpTransactions"
        Me.tpTransactions.Size = New System.Drawing.Size(746, 306)
        '
        'sbTotals
        '
        Me.sbTotals.Dock = System.Windows.Forms.DockStyle.Top
        Me.sbTotals.Location = New System.Drawing.Point(0, 0)
        Me.sbTotals.Name = "sbTotals"
        Me.sbTotals.Padding = New Infragistics.Win.UltraWinStatusBar.UIElementMargins(1, 1, 1, 1)
        UltraStatusPanel1.BorderStyle = Infragistics.Win.UIElementBorderStyle.InsetSoft
        UltraStatusPanel1.Key = "StatementBalance"
        UltraStatusPanel1.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Spring
        UltraStatusPanel1.Text = "Statement Balance:"
        UltraStatusPanel2.BorderStyle = Infragistics.Win.UIElementBorderStyle.InsetSoft
        UltraStatusPanel2.Key = "ClearedBalance"
        UltraStatusPanel2.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Spring
        UltraStatusPanel2.Text = "Cleared Balance:"
        UltraStatusPanel3.BorderStyle = Infragistics.Win.UIElementBorderStyle.InsetSoft
        UltraStatusPanel3.Key = "Difference"
        UltraStatusPanel3.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Spring
        UltraStatusPanel3.Text = "Difference:"
        Me.sbTotals.Panels.AddRange(New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel() {UltraStatusPanel1, UltraStatusPanel2, UltraStatusPanel3})
        Me.sbTotals.Size = New System.Drawing.Size(746, 23)
        Me.sbTotals.TabIndex = 1
        Me.sbTotals.ViewStyle = Infragistics.Win.UltraWinStatusBar.ViewStyle.Office2007
        '
        'splTransactions
        '
        Me.splTransactions.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.splTransactions.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splTransactions.Location = New System.Drawing.Point(0, 22)
        Me.splTransactions.Name = "splTransactions"
        '
        'splTransactions.Panel1
        '
        Me.splTransactions.Panel1.Controls.Add(Me.panChecks)
        '
        'splTransactions.Panel2
        '
        Me.splTransactions.Panel2.Controls.Add(Me.panTransactions)
        Me.splTransactions.Size = New System.Drawing.Size(749, 256)
        Me.splTransactions.SplitterDistance = 370
        Me.splTransactions.TabIndex = 0
        Me.splTransactions.TabStop = False
        '
        'panChecks
        '
        Me.panChecks.Controls.Add(Me.sbCheckTotals)
        Me.panChecks.Controls.Add(Me.tsChecks)
        Me.panChecks.Controls.Add(Me.grdChecks)
        Me.panChecks.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panChecks.Location = New System.Drawing.Point(0, 0)
        Me.panChecks.Name = "panChecks"
        Me.panChecks.Size = New System.Drawing.Size(366, 252)
        Me.panChecks.TabIndex = 0
        '
        'sbCheckTotals
        '
        Me.sbCheckTotals.Location = New System.Drawing.Point(0, 229)
        Me.sbCheckTotals.Name = "sbCheckTotals"
        Me.sbCheckTotals.Padding = New Infragistics.Win.UltraWinStatusBar.UIElementMargins(1, 1, 1, 1)
        UltraStatusPanel4.BorderStyle = Infragistics.Win.UIElementBorderStyle.InsetSoft
        UltraStatusPanel4.Key = "Cleared"
        UltraStatusPanel4.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Spring
        UltraStatusPanel4.Text = "Cleared:"
        UltraStatusPanel5.BorderStyle = Infragistics.Win.UIElementBorderStyle.InsetSoft
        UltraStatusPanel5.Key = "Uncleared"
        UltraStatusPanel5.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Spring
        UltraStatusPanel5.Text = "Uncleared:"
        UltraStatusPanel6.BorderStyle = Infragistics.Win.UIElementBorderStyle.InsetSoft
        UltraStatusPanel6.Key = "VoidCleared"
        UltraStatusPanel6.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Automatic
        UltraStatusPanel6.Text = "Void Cleared:"
        Me.sbCheckTotals.Panels.AddRange(New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel() {UltraStatusPanel4, UltraStatusPanel5, UltraStatusPanel6})
        Me.sbCheckTotals.Size = New System.Drawing.Size(366, 23)
        Me.sbCheckTotals.TabIndex = 2
        Me.sbCheckTotals.ViewStyle = Infragistics.Win.UltraWinStatusBar.ViewStyle.Office2007
        '
        'tsChecks
        '
        Me.tsChecks.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tsChecks.AutoSize = False
        Me.tsChecks.Dock = System.Windows.Forms.DockStyle.None
        Me.tsChecks.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnSelectAllChecks, Me.ToolStripSeparator1, Me.btnUnselectAllChecks, Me.ToolStripSeparator3})
        Me.tsChecks.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.tsChecks.Location = New System.Drawing.Point(0, 3)
        Me.tsChecks.Name = "tsChecks"
        Me.tsChecks.Size = New System.Drawing.Size(366, 24)
        Me.tsChecks.TabIndex = 1
        '
        'btnSelectAllChecks
        '
        Me.btnSelectAllChecks.AutoToolTip = False
        Me.btnSelectAllChecks.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnSelectAllChecks.Image = CType(resources.GetObject("btnSelectAllChecks.Image"), System.Drawing.Image)
        Me.btnSelectAllChecks.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSelectAllChecks.Name = "btnSelectAllChecks"
        Me.btnSelectAllChecks.Size = New System.Drawing.Size(59, 21)
        Me.btnSelectAllChecks.Text = "Select All"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 24)
        '
        'btnUnselectAllChecks
        '
        Me.btnUnselectAllChecks.AutoToolTip = False
        Me.btnUnselectAllChecks.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnUnselectAllChecks.Image = CType(resources.GetObject("btnUnselectAllChecks.Image"), System.Drawing.Image)
        Me.btnUnselectAllChecks.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnUnselectAllChecks.Name = "btnUnselectAllChecks"
        Me.btnUnselectAllChecks.Size = New System.Drawing.Size(73, 21)
        Me.btnUnselectAllChecks.Text = "Unselect All"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 24)
        '
        'grdChecks
        '
        Me.grdChecks.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.BatchDetail
        Me.grdChecks.AllowFiltering = True
        Me.grdChecks.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdChecks.BatchKeyFieldName = NortaNix.SU.Fields.GeneralLedgerBatchKey
        Me.grdChecks.Cursor = System.Windows.Forms.Cursors.Default
        Me.grdChecks.DataTableName = NortaNix.SU.Tables.CheckDetail
        Me.grdChecks.DataView = Nothing
        Me.grdChecks.DoValidate = False
        Me.grdChecks.Editable = JalnoRen.SasControls.GridEditOptions.SelectOnly
        Me.grdChecks.ImageList = Me.imgList
        Me.grdChecks.Location = New System.Drawing.Point(0, 30)
        Me.grdChecks.Name = "grdChecks"
        Me.grdChecks.SelectedCheckBox = True
        Me.grdChecks.Size = New System.Drawing.Size(366, 200)
        Me.grdChecks.SuDataControl = Me.dcMainDataControl
        Me.grdChecks.TabIndex = 0
        Me.grdChecks.Text = "Checks"
        '
        'panTransactions
        '
        Me.panTransactions.Controls.Add(Me.sbGlTotals)
        Me.panTransactions.Controls.Add(Me.tsTransactions)
        Me.panTransactions.Controls.Add(Me.grdTransactions)
        Me.panTransactions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panTransactions.Location = New System.Drawing.Point(0, 0)
        Me.panTransactions.Name = "panTransactions"
        Me.panTransactions.Size = New System.Drawing.Size(371, 252)
        Me.panTransactions.TabIndex = 0
        '
        'sbGlTotals
        '
        Me.sbGlTotals.Location = New System.Drawing.Point(0, 229)
        Me.sbGlTotals.Name = "sbGlTotals"
        Me.sbGlTotals.Padding = New Infragistics.Win.UltraWinStatusBar.UIElementMargins(1, 1, 1, 1)
        UltraStatusPanel7.BorderStyle = Infragistics.Win.UIElementBorderStyle.InsetSoft
        UltraStatusPanel7.Key = "Cleared"
        UltraStatusPanel7.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Spring
        UltraStatusPanel7.Text = "Cleared:"
        UltraStatusPanel8.BorderStyle = Infragistics.Win.UIElementBorderStyle.InsetSoft
        UltraStatusPanel8.Key = "Uncleared"
        UltraStatusPanel8.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Spring
        UltraStatusPanel8.Text = "Uncleared:"
        Me.sbGlTotals.Panels.AddRange(New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel() {UltraStatusPanel7, UltraStatusPanel8})
        Me.sbGlTotals.Size = New System.Drawing.Size(371, 23)
        Me.sbGlTotals.TabIndex = 2
        Me.sbGlTotals.ViewStyle = Infragistics.Win.UltraWinStatusBar.ViewStyle.Office2007
        '
        'tsTransactions
        '
        Me.tsTransactions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tsTransactions.AutoSize = False
        Me.tsTransactions.Dock = System.Windows.Forms.DockStyle.None
        Me.tsTransactions.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnSelectAllTransactions, Me.ToolStripSeparator2, Me.btnUnselectAllTransactions, Me.ToolStripSeparator4})
        Me.tsTransactions.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.tsTransactions.Location = New System.Drawing.Point(0, 3)
        Me.tsTransactions.Name = "tsTransactions"
        Me.tsTransactions.Size = New System.Drawing.Size(371, 24)
        Me.tsTransactions.TabIndex = 1
        '
        'btnSelectAllTransactions
        '
        Me.btnSelectAllTransactions.AutoToolTip = False
        Me.btnSelectAllTransactions.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnSelectAllTransactions.Image = CType(resources.GetObject("btnSelectAllTransactions.Image"), System.Drawing.Image)
        Me.btnSelectAllTransactions.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSelectAllTransactions.Name = "btnSelectAllTransactions"
        Me.btnSelectAllTransactions.Size = New System.Drawing.Size(59, 21)
        Me.btnSelectAllTransactions.Text = "Select All"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 24)
        '
        'btnUnselectAllTransactions
        '
        Me.btnUnselectAllTransactions.AutoToolTip = False
        Me.btnUnselectAllTransactions.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnUnselectAllTransactions.Image = CType(resources.GetObject("btnUnselectAllTransactions.Image"), System.Drawing.Image)
        Me.btnUnselectAllTransactions.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnUnselectAllTransactions.Name = "btnUnselectAllTransactions"
        Me.btnUnselectAllTransactions.Size = New System.Drawing.Size(73, 21)
        Me.btnUnselectAllTransactions.Text = "Unselect All"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 24)
        '
        'grdTransactions
        '
        Me.grdTransactions.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.BatchDetail
        Me.grdTransactions.AllowFiltering = True
        Me.grdTransactions.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdTransactions.BatchKeyFieldName = NortaNix.SU.Fields.GeneralLedgerBatchKey
        Me.grdTransactions.Cursor = System.Windows.Forms.Cursors.Default
        Me.grdTransactions.DataTableName = NortaNix.SU.Tables.GeneralLedgerDetail
        Me.grdTransactions.DataView = Nothing
        Me.grdTransactions.DoValidate = False
        Me.grdTransactions.Editable = JalnoRen.SasControls.GridEditOptions.SelectOnly
        Me.grdTransactions.ImageList = Me.imgList
        Me.grdTransactions.Location = New System.Drawing.Point(0, 30)
        Me.grdTransactions.Name = "grdTransactions"
        Me.grdTransactions.SelectedCheckBox = True
        Me.grdTransactions.Size = New System.Drawing.Size(371, 200)
        Me.grdTransactions.SuDataControl = Me.dcMainDataControl
        Me.grdTransactions.TabIndex = 0
        Me.grdTransactions.Text = "Deposits and Manual Journal Entries"
        '
        'tpCheckEntry
        '
        Me.tpCheckEntry.Controls.Add(Me.panCheckEntry)
        Me.tpCheckEntry.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpCheckEntry.Name = "tpCheckEntry"
        Me.tpCheckEntry.Size = New System.Drawing.Size(746, 306)
        '
        'panCheckEntry
        '
        Me.panCheckEntry.AutoScroll = True
        Me.panCheckEntry.Controls.Add(Me.txtCheckKey)
        Me.panCheckEntry.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panCheckEntry.Location = New System.Drawing.Point(0, 0)
        Me.panCheckEntry.Name = "panCheckEntry"
        Me.panCheckEntry.Size = New System.Drawing.Size(746, 306)
        Me.panCheckEntry.TabIndex = 0
        '
        'txtCheckKey
        '
        Me.txtCheckKey.AllowComma = False
        Me.txtCheckKey.AllowDecimals = False
        Me.txtCheckKey.AllowNegatives = False
        Me.txtCheckKey.AllowZeros = False
        Me.txtCheckKey.DataFieldName = NortaNix.SU.Fields.CheckKey
        Me.txtCheckKey.DataTableName = NortaNix.SU.Tables.CheckDetail
        Me.txtCheckKey.EditType = JalnoRen.SasControls.EditTypes.Numeric
        Me.txtCheckKey.FieldSequence = CType(3, Short)
        Me.txtCheckKey.HideSelection = False
        Me.txtCheckKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCheckKey.LabelText = "Check Number"
        Me.txtCheckKey.Location = New System.Drawing.Point(23, 22)
        Me.txtCheckKey.MaxLength = 15
        Me.txtCheckKey.Name = "txtCheckKey"
        Me.txtCheckKey.Required = True
        Me.txtCheckKey.RequiresAdditionalValidation = True
        Me.txtCheckKey.SasForm = Me
        Me.txtCheckKey.SearchImage = JalnoRen.SasControls.SearchImages.Go
        Me.txtCheckKey.Size = New System.Drawing.Size(231, 22)
        Me.txtCheckKey.TabIndex = 0
        Me.txtCheckKey.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtCheckKey.ValidationMessageReference = Nothing
        Me.txtCheckKey.WordWrap = False
        '
        'tpAdjustments
        '
        Me.tpAdjustments.Controls.Add(Me.panAdjustments)
        Me.tpAdjustments.Controls.Add(Me.grdAdjustments)
        Me.tpAdjustments.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpAdjustments.Name = "tpAdjustments"
        Me.tpAdjustments.Size = New System.Drawing.Size(746, 306)
        '
        'panAdjustments
        '
        Me.panAdjustments.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panAdjustments.AutoScroll = True
        Me.panAdjustments.Controls.Add(Me.txtChartOfAccountKey)
        Me.panAdjustments.Controls.Add(Me.txtNetEntry)
        Me.panAdjustments.Controls.Add(Me.txtTransactionDescription)
        Me.panAdjustments.Location = New System.Drawing.Point(0, 0)
        Me.panAdjustments.Name = "panAdjustments"
        Me.panAdjustments.Size = New System.Drawing.Size(746, 96)
        Me.panAdjustments.TabIndex = 0
        '
        'txtChartOfAccountKey
        '
        Me.txtChartOfAccountKey.DataFieldName = NortaNix.SU.Fields.ChartOfAccountId
        Me.txtChartOfAccountKey.DataTableName = NortaNix.SU.Tables.GeneralLedgerDetail
        Me.txtChartOfAccountKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtChartOfAccountKey.LabelText = "Cash Account Number"
        Me.txtChartOfAccountKey.Location = New System.Drawing.Point(22, 15)
        Me.txtChartOfAccountKey.MaxLength = 36
        Me.txtChartOfAccountKey.Name = "txtChartOfAccountKey"
        Me.txtChartOfAccountKey.Required = True
        Me.txtChartOfAccountKey.SasForm = Me
        Me.txtChartOfAccountKey.SearchAddButton = False
        Me.txtChartOfAccountKey.SearchEditButton = False
        Me.txtChartOfAccountKey.Size = New System.Drawing.Size(378, 24)
        Me.txtChartOfAccountKey.SuDataControl = Me.dcAdjustments
        Me.txtChartOfAccountKey.TabIndex = 0
        Me.txtChartOfAccountKey.TextBoxLocation = New System.Drawing.Point(160, 0)
        Me.txtChartOfAccountKey.txtEntryValue = resources.GetObject("txtChartOfAccountKey.txtEntryValue")
        '
        'dcAdjustments
        '
        Me.dcAdjustments.BatchKeyName = NortaNix.SU.Fields.BatchKey
        Me.dcAdjustments.DataGroup = "Adjustments"
        Me.dcAdjustments.DataOption = JalnoRen.SasControls.DataOptions.All
        Me.dcAdjustments.MainDataGroup = "Adjustments"
        Me.dcAdjustments.PrimaryKeyName = NortaNix.SU.Fields.TransactionKey
        Me.dcAdjustments.ProcedureSearch = NortaNix.SU.Procedures.Search.CheckReconciliationAdjustments
        Me.dcAdjustments.ProcedureSelect = NortaNix.SU.Procedures.Select.CheckReconciliationAdjustments
        Me.dcAdjustments.SuDataControl = Me.dcMainDataControl
        '
        'txtNetEntry
        '
        Me.txtNetEntry.AllowZeros = False
        Me.txtNetEntry.DataFieldName = NortaNix.SU.Fields.NetEntry
        Me.txtNetEntry.DataTableName = NortaNix.SU.Tables.GeneralLedgerDetail
        Me.txtNetEntry.EditType = JalnoRen.SasControls.EditTypes.Numeric
        Me.txtNetEntry.FieldSequence = CType(3, Short)
        Me.txtNetEntry.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtNetEntry.LabelText = "Amount"
        Me.txtNetEntry.Location = New System.Drawing.Point(22, 61)
        Me.txtNetEntry.MaxLength = 14
        Me.txtNetEntry.Name = "txtNetEntry"
        Me.txtNetEntry.Required = True
        Me.txtNetEntry.SasForm = Me
        Me.txtNetEntry.SearchImage = JalnoRen.SasControls.SearchImages.Go
        Me.txtNetEntry.Size = New System.Drawing.Size(286, 22)
        Me.txtNetEntry.SuDataControl = Me.dcAdjustments
        Me.txtNetEntry.TabIndex = 2
        Me.txtNetEntry.TextBoxLocation = New System.Drawing.Point(160, 0)
        Me.txtNetEntry.ValidationMessageReference = Nothing
        '
        'txtTransactionDescription
        '
        Me.txtTransactionDescription.DataFieldName = NortaNix.SU.Fields.TransactionDescription
        Me.txtTransactionDescription.DataTableName = NortaNix.SU.Tables.GeneralLedgerDetail
        Me.txtTransactionDescription.FieldSequence = CType(3, Short)
        Me.txtTransactionDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtTransactionDescription.LabelText = "Transaction Description"
        Me.txtTransactionDescription.Location = New System.Drawing.Point(22, 39)
        Me.txtTransactionDescription.MaxLength = 40
        Me.txtTransactionDescription.Name = "txtTransactionDescription"
        Me.txtTransactionDescription.Required = True
        Me.txtTransactionDescription.RequiresAdditionalValidation = True
        Me.txtTransactionDescription.SasForm = Me
        Me.txtTransactionDescription.SearchImage = JalnoRen.SasControls.SearchImages.Go
        Me.txtTransactionDescription.Size = New System.Drawing.Size(560, 22)
        Me.txtTransactionDescription.SuDataControl = Me.dcAdjustments
        Me.txtTransactionDescription.TabIndex = 1
        Me.txtTransactionDescription.TextBoxLocation = New System.Drawing.Point(160, 0)
        Me.txtTransactionDescription.ValidationMessageReference = Nothing
        '
        'grdAdjustments
        '
        Me.grdAdjustments.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdAdjustments.BatchKeyFieldName = NortaNix.SU.Fields.BatchKey
        Me.grdAdjustments.Cursor = System.Windows.Forms.Cursors.Default
        Me.grdAdjustments.DataTableName = NortaNix.SU.Tables.GeneralLedgerDetail
        Me.grdAdjustments.DataView = Nothing
        Me.grdAdjustments.DeleteExecute = False
        Me.grdAdjustments.DoValidate = False
        Me.grdAdjustments.Editable = JalnoRen.SasControls.GridEditOptions.NoEdit
        Me.grdAdjustments.EditableGrid = False
        Me.grdAdjustments.GridStyle = JalnoRen.SasControls.SuGrid.GridStyles.Search
        Me.grdAdjustments.IgnoreDataChanged = True
        Me.grdAdjustments.ImageList = Me.imgList
        Me.grdAdjustments.Location = New System.Drawing.Point(0, 96)
        Me.grdAdjustments.Name = "grdAdjustments"
        Me.grdAdjustments.PrimaryKeyFieldName = NortaNix.SU.Fields.TransactionKey
        Me.grdAdjustments.Size = New System.Drawing.Size(746, 181)
        Me.grdAdjustments.SuDataControl = Me.dcAdjustments
        Me.grdAdjustments.TabIndex = 3
        Me.grdAdjustments.Text = "Adjustments"
        '
        'tcReconciliation
        '
        Me.tcReconciliation.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.tcReconciliation.Controls.Add(Me.tpStatement)
        Me.tcReconciliation.Controls.Add(Me.tpTransactions)
        Me.tcReconciliation.Controls.Add(Me.tpCheckEntry)
        Me.tcReconciliation.Controls.Add(Me.tpAdjustments)
        Me.tcReconciliation.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tcReconciliation.Location = New System.Drawing.Point(0, 22)
        Me.tcReconciliation.Name = "tcReconciliation"
        Me.tcReconciliation.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.tcReconciliation.Size = New System.Drawing.Size(750, 332)
        Me.tcReconciliation.TabIndex = 0
        UltraTab1.Key = "Statement"
        UltraTab1.TabPage = Me.tpStatement
        UltraTab1.Text = "Statement Information"
        UltraTab2.Key = "Transactions"
        UltraTab2.TabPage = Me.tpTransactions
        UltraTab2.Text = "Statement Transactions"
        UltraTab3.Key = "CheckEntry"
        UltraTab3.TabPage = Me.tpCheckEntry
        UltraTab3.Text = "Optional Check Entry"
        UltraTab4.Key = "Adjustments"
        UltraTab4.TabPage = Me.tpAdjustments
        UltraTab4.Text = "Adjustments"
        Me.tcReconciliation.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab2, UltraTab3, UltraTab4})
        Me.tcReconciliation.TabStop = False
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(746, 306)
        '
        'frmGlCheckReconciliation
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BatchType = NortaNix.SU.LookUpValues.BatchTypes.CheckReconciliation
        Me.ClientSize = New System.Drawing.Size(750, 402)
        Me.Controls.Add(Me.tcReconciliation)
        Me.IdFieldName = NortaNix.SU.Fields.BatchDescription
        Me.KeyFieldName = NortaNix.SU.Fields.BatchKey
        Me.Name = "frmGlCheckReconciliation"
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.CheckReconciliationBatches
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.CheckReconciliation
        Me.SearchAddIfEmpty = True
        Me.SearchCaption = "Check Reconciliation Batch Search"
        Me.ShowRepeatBar = False
        Me.TabControl = Me.tcReconciliation
        Me.Text = "Check Reconciliation"
        Me.Controls.SetChildIndex(Me.tcReconciliation, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.tpStatement.ResumeLayout(False)
        Me.panInner.ResumeLayout(False)
        Me.tpTransactions.ResumeLayout(False)
        CType(Me.sbTotals, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splTransactions.Panel1.ResumeLayout(False)
        Me.splTransactions.Panel2.ResumeLayout(False)
        Me.splTransactions.ResumeLayout(False)
        Me.panChecks.ResumeLayout(False)
        CType(Me.sbCheckTotals, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tsChecks.ResumeLayout(False)
        Me.tsChecks.PerformLayout()
        CType(Me.grdChecks, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panTransactions.ResumeLayout(False)
        CType(Me.sbGlTotals, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tsTransactions.ResumeLayout(False)
        Me.tsTransactions.PerformLayout()
        CType(Me.grdTransactions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpCheckEntry.ResumeLayout(False)
        Me.panCheckEntry.ResumeLayout(False)
        Me.tpAdjustments.ResumeLayout(False)
        Me.panAdjustments.ResumeLayout(False)
        CType(Me.grdAdjustments, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tcReconciliation, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tcReconciliation.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents txtBatchDescription As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtCheckingAccountKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtEndingBalance As JalnoRen.SasControls.SUEntry
    Friend WithEvents tcReconciliation As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents tpStatement As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents tpTransactions As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents tpCheckEntry As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents tpAdjustments As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents splTransactions As JalnoRen.SasControls.suSplitter
    Friend WithEvents panChecks As System.Windows.Forms.Panel
    Friend WithEvents tsChecks As System.Windows.Forms.ToolStrip
    Friend WithEvents btnSelectAllChecks As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents grdChecks As JalnoRen.SasControls.SuGrid
    Friend WithEvents panTransactions As System.Windows.Forms.Panel
    Friend WithEvents tsTransactions As System.Windows.Forms.ToolStrip
    Friend WithEvents btnSelectAllTransactions As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents grdTransactions As JalnoRen.SasControls.SuGrid
    Friend WithEvents btnUnselectAllChecks As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnUnselectAllTransactions As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents panCheckEntry As System.Windows.Forms.Panel
    Friend WithEvents txtCheckKey As JalnoRen.SasControls.SUEntry
    Friend WithEvents panAdjustments As System.Windows.Forms.Panel
    Friend WithEvents txtTransactionDescription As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtNetEntry As JalnoRen.SasControls.SUEntry
    Friend WithEvents grdAdjustments As JalnoRen.SasControls.SuGrid
    Friend WithEvents txtChartOfAccountKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents dcAdjustments As JalnoRen.SasControls.SuDataControl
    Friend WithEvents sbCheckTotals As Infragistics.Win.UltraWinStatusBar.UltraStatusBar
    Friend WithEvents sbTotals As Infragistics.Win.UltraWinStatusBar.UltraStatusBar
    Friend WithEvents sbGlTotals As Infragistics.Win.UltraWinStatusBar.UltraStatusBar
    Friend WithEvents txtMonth As JalnoRen.SasControls.SuDateEntry
    Friend WithEvents txtBankStatementDate As JalnoRen.SasControls.SuDateEntry
End Class
