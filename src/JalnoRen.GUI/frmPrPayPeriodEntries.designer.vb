Partial Class frmPrPayPeriodEntries
    Inherits JalnoRen.GUI.frmPrMaint

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrPayPeriodEntries))
        Dim sbRefs_Panel1 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Dim sbRefs_Panel2 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Dim sbTotals_Panel6 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Dim sbTotals_Panel1 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Dim sbTotals_Panel2 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Dim sbTotals_Panel3 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Dim sbTotals_Panel4 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Me.tpIndividualEntry = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.splEnties = New JalnoRen.SasControls.suSplitter
        Me.splTop = New JalnoRen.SasControls.suSplitter
        Me.panMainEntry = New System.Windows.Forms.Panel
        Me.txtEndDate = New JalnoRen.SasControls.SuDateEntry
        Me.txtStartDate = New JalnoRen.SasControls.SuDateEntry
        Me.txtComments = New JalnoRen.SasControls.SUEntry
        Me.txtPayRate = New JalnoRen.SasControls.SUEntry
        Me.txtHours = New JalnoRen.SasControls.SUEntry
        Me.txtDateSequence = New JalnoRen.SasControls.SUEntry
        Me.txtCheckSequence = New JalnoRen.SasControls.SUEntry
        Me.txtCheckingAccountKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtDollars = New JalnoRen.SasControls.SUEntry
        Me.txtUnits = New JalnoRen.SasControls.SUEntry
        Me.chkAbsence = New JalnoRen.SasControls.SuCheckBox
        Me.txtPayCodeKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtEmployeeKey = New JalnoRen.SasControls.SuComboEntry
        Me.grpContract = New System.Windows.Forms.GroupBox
        Me.lblContractComments = New System.Windows.Forms.Label
        Me.lblContractAbsenceRate = New System.Windows.Forms.Label
        Me.lblContractBalance = New System.Windows.Forms.Label
        Me.lblContractRemainingPayments = New System.Windows.Forms.Label
        Me.lblContractRate = New System.Windows.Forms.Label
        Me.grpUnitPay = New System.Windows.Forms.GroupBox
        Me.lblUnitComments = New System.Windows.Forms.Label
        Me.lblUnitDefaultRate = New System.Windows.Forms.Label
        Me.lblUnitPayRate = New System.Windows.Forms.Label
        Me.tsEntries = New System.Windows.Forms.ToolStrip
        Me.tsbDisplayAllNoTotals = New System.Windows.Forms.ToolStripButton
        Me.tssDisplayAllSep = New System.Windows.Forms.ToolStripSeparator
        Me.tsbDisplayAllTotals = New System.Windows.Forms.ToolStripButton
        Me.tssDisplayAllTotalsSep = New System.Windows.Forms.ToolStripSeparator
        Me.tsbEmployeeOnly = New System.Windows.Forms.ToolStripButton
        Me.tssEmployeeOnlySep = New System.Windows.Forms.ToolStripSeparator
        Me.tsbEmployeeAndSubstitute = New System.Windows.Forms.ToolStripButton
        Me.tssEmployeeAndSubstituteSep = New System.Windows.Forms.ToolStripSeparator
        Me.grdDetail = New JalnoRen.SasControls.SuGrid
        Me.splBottom = New JalnoRen.SasControls.suSplitter
        Me.splExpenseAccounts = New JalnoRen.SasControls.suSplitter
        Me.grdExpenseAccounts = New JalnoRen.SasControls.SuGrid
        Me.dcGrids = New JalnoRen.SasControls.SuDataControl
        Me.tsExpenseAccounts = New System.Windows.Forms.ToolStrip
        Me.tsbSearchEmployeeExpense = New System.Windows.Forms.ToolStripButton
        Me.tssSearchEmployeeExpenseSep = New System.Windows.Forms.ToolStripSeparator
        Me.tsbCopySubbedForExpense = New System.Windows.Forms.ToolStripButton
        Me.tssCopySubbedForExpenseSep = New System.Windows.Forms.ToolStripSeparator
        Me.tsbSearchSubbedForExpense = New System.Windows.Forms.ToolStripButton
        Me.tssSearchSubbedForExpenseSep = New System.Windows.Forms.ToolStripSeparator
        Me.grdIllinoisEIS = New JalnoRen.SasControls.SuGrid
        Me.grdXref = New JalnoRen.SasControls.SuGrid
        Me.sbRefs = New Infragistics.Win.UltraWinStatusBar.UltraStatusBar
        Me.sbTotals = New Infragistics.Win.UltraWinStatusBar.UltraStatusBar
        Me.tpGridEntry = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.grdGridEntry = New JalnoRen.SasControls.SuGrid
        Me.tcPayPeriodEntries = New Infragistics.Win.UltraWinTabControl.UltraTabControl
        Me.tpSharedControls = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
        Me.tpIndividualEntry.SuspendLayout()
        Me.splEnties.Panel1.SuspendLayout()
        Me.splEnties.Panel2.SuspendLayout()
        Me.splEnties.SuspendLayout()
        Me.splTop.Panel1.SuspendLayout()
        Me.splTop.Panel2.SuspendLayout()
        Me.splTop.SuspendLayout()
        Me.panMainEntry.SuspendLayout()
        CType(Me.chkAbsence, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpContract.SuspendLayout()
        Me.grpUnitPay.SuspendLayout()
        Me.tsEntries.SuspendLayout()
        CType(Me.grdDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splBottom.Panel1.SuspendLayout()
        Me.splBottom.Panel2.SuspendLayout()
        Me.splBottom.SuspendLayout()
        Me.splExpenseAccounts.Panel1.SuspendLayout()
        Me.splExpenseAccounts.Panel2.SuspendLayout()
        Me.splExpenseAccounts.SuspendLayout()
        CType(Me.grdExpenseAccounts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tsExpenseAccounts.SuspendLayout()
        CType(Me.grdIllinoisEIS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdXref, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbRefs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbTotals, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpGridEntry.SuspendLayout()
        CType(Me.grdGridEntry, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tcPayPeriodEntries, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tcPayPeriodEntries.SuspendLayout()
        Me.tpSharedControls.SuspendLayout()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.DataGroup = "MainEntry"
        Me.dcMainDataControl.DataOption = JalnoRen.SasControls.DataOptions.EditOnly
        Me.dcMainDataControl.MainDataGroup = "MainEntry"
        Me.dcMainDataControl.PrimaryKeyName = NortaNix.SU.Fields.BatchEntryKey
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
        'tpIndividualEntry
        '
        Me.tpIndividualEntry.Controls.Add(Me.splEnties)
        Me.tpIndividualEntry.Controls.Add(Me.sbRefs)
        Me.tpIndividualEntry.Controls.Add(Me.sbTotals)
        Me.tpIndividualEntry.Location = New System.Drawing.Point(1, 23)
        Me.tpIndividualEntry.Name = "tpIndividualEntry"
        Me.tpIndividualEntry.Size = New System.Drawing.Size(1004, 636)
        '
        'splEnties
        '
        Me.splEnties.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splEnties.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splEnties.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.splEnties.Location = New System.Drawing.Point(0, 0)
        Me.splEnties.Name = "splEnties"
        Me.splEnties.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splEnties.Panel1
        '
        Me.splEnties.Panel1.Controls.Add(Me.splTop)
        '
        'splEnties.Panel2
        '
        Me.splEnties.Panel2.Controls.Add(Me.splBottom)
        Me.splEnties.SasForm = Nothing
        Me.splEnties.Size = New System.Drawing.Size(1004, 636)
        Me.splEnties.SplitterDistance = 311
        Me.splEnties.TabIndex = 0
        Me.splEnties.TabStop = False
        '
        'splTop
        '
        Me.splTop.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splTop.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splTop.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.splTop.Location = New System.Drawing.Point(0, 0)
        Me.splTop.Name = "splTop"
        '
        'splTop.Panel1
        '
        Me.splTop.Panel1.Controls.Add(Me.panMainEntry)
        '
        'splTop.Panel2
        '
        Me.splTop.Panel2.Controls.Add(Me.tsEntries)
        Me.splTop.Panel2.Controls.Add(Me.grdDetail)
        Me.splTop.SasForm = Nothing
        Me.splTop.Size = New System.Drawing.Size(1004, 311)
        Me.splTop.SplitterDistance = 511
        Me.splTop.TabIndex = 0
        Me.splTop.TabStop = False
        '
        'panMainEntry
        '
        Me.panMainEntry.AutoScroll = True
        Me.panMainEntry.AutoScrollMinSize = New System.Drawing.Size(454, 307)
        Me.panMainEntry.AutoSize = True
        Me.panMainEntry.Controls.Add(Me.txtEndDate)
        Me.panMainEntry.Controls.Add(Me.txtStartDate)
        Me.panMainEntry.Controls.Add(Me.txtComments)
        Me.panMainEntry.Controls.Add(Me.txtPayRate)
        Me.panMainEntry.Controls.Add(Me.txtHours)
        Me.panMainEntry.Controls.Add(Me.txtDateSequence)
        Me.panMainEntry.Controls.Add(Me.txtCheckSequence)
        Me.panMainEntry.Controls.Add(Me.txtCheckingAccountKey)
        Me.panMainEntry.Controls.Add(Me.txtDollars)
        Me.panMainEntry.Controls.Add(Me.txtUnits)
        Me.panMainEntry.Controls.Add(Me.chkAbsence)
        Me.panMainEntry.Controls.Add(Me.txtPayCodeKey)
        Me.panMainEntry.Controls.Add(Me.txtEmployeeKey)
        Me.panMainEntry.Controls.Add(Me.grpContract)
        Me.panMainEntry.Controls.Add(Me.grpUnitPay)
        Me.panMainEntry.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panMainEntry.Location = New System.Drawing.Point(0, 0)
        Me.panMainEntry.Name = "panMainEntry"
        Me.panMainEntry.Size = New System.Drawing.Size(507, 307)
        Me.panMainEntry.TabIndex = 0
        '
        'txtEndDate
        '
        Me.txtEndDate.DataFieldName = NortaNix.SU.Fields.PrPeriodEndDate
        Me.txtEndDate.DataTableName = NortaNix.SU.Tables.BatchEntry
        Me.txtEndDate.FieldSequence = CType(13, Short)
        Me.txtEndDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEndDate.LabelText = "End Date"
        Me.txtEndDate.Location = New System.Drawing.Point(313, 127)
        Me.txtEndDate.Name = "txtEndDate"
        Me.txtEndDate.Required = True
        Me.txtEndDate.RequiresAdditionalValidation = True
        Me.txtEndDate.SasForm = Me
        Me.txtEndDate.Size = New System.Drawing.Size(183, 23)
        Me.txtEndDate.SuDataControl = Me.dcMainDataControl
        Me.txtEndDate.TabIndex = 11
        Me.txtEndDate.TextBoxLocation = New System.Drawing.Point(70, 0)
        '
        'txtStartDate
        '
        Me.txtStartDate.DataFieldName = NortaNix.SU.Fields.PrPeriodStartDate
        Me.txtStartDate.DataTableName = NortaNix.SU.Tables.BatchEntry
        Me.txtStartDate.FieldSequence = CType(12, Short)
        Me.txtStartDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtStartDate.LabelText = "Start Date"
        Me.txtStartDate.Location = New System.Drawing.Point(313, 104)
        Me.txtStartDate.Name = "txtStartDate"
        Me.txtStartDate.Required = True
        Me.txtStartDate.RequiresAdditionalValidation = True
        Me.txtStartDate.SasForm = Me
        Me.txtStartDate.Size = New System.Drawing.Size(183, 23)
        Me.txtStartDate.SuDataControl = Me.dcMainDataControl
        Me.txtStartDate.TabIndex = 10
        Me.txtStartDate.TextBoxLocation = New System.Drawing.Point(70, 0)
        '
        'txtComments
        '
        Me.txtComments.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtComments.AutoScroll = True
        Me.txtComments.DataFieldName = NortaNix.SU.Fields.BatchComments
        Me.txtComments.DataTableName = NortaNix.SU.Tables.BatchEntry
        Me.txtComments.FieldSequence = CType(14, Short)
        Me.txtComments.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtComments.LabelPosition = JalnoRen.SasControls.LabelPositions.Top
        Me.txtComments.LabelText = "Comments"
        Me.txtComments.Location = New System.Drawing.Point(18, 152)
        Me.txtComments.MaxLength = 1000
        Me.txtComments.MultiLine = True
        Me.txtComments.Name = "txtComments"
        Me.txtComments.SasForm = Me
        Me.txtComments.SearchImage = JalnoRen.SasControls.SearchImages.MagnifyingGlass
        Me.txtComments.Size = New System.Drawing.Size(479, 63)
        Me.txtComments.SuDataControl = Me.dcMainDataControl
        Me.txtComments.TabIndex = 12
        Me.txtComments.TextBoxLocation = New System.Drawing.Point(0, 22)
        Me.txtComments.TextScrollBars = System.Windows.Forms.ScrollBars.Vertical
        '
        'txtPayRate
        '
        Me.txtPayRate.DataFieldName = NortaNix.SU.Fields.PayRate
        Me.txtPayRate.DataTableName = NortaNix.SU.Tables.BatchEntry
        Me.txtPayRate.Decimals = CType(4, Byte)
        Me.txtPayRate.EditType = JalnoRen.SasControls.EditTypes.Decimal
        Me.txtPayRate.FieldSequence = CType(9, Short)
        Me.txtPayRate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPayRate.LabelText = "Pay Rate"
        Me.txtPayRate.Location = New System.Drawing.Point(313, 60)
        Me.txtPayRate.MaxLength = 14
        Me.txtPayRate.Name = "txtPayRate"
        Me.txtPayRate.SasForm = Me
        Me.txtPayRate.SearchImage = JalnoRen.SasControls.SearchImages.MagnifyingGlass
        Me.txtPayRate.Size = New System.Drawing.Size(182, 22)
        Me.txtPayRate.SuDataControl = Me.dcMainDataControl
        Me.txtPayRate.TabIndex = 8
        Me.txtPayRate.TextBoxLocation = New System.Drawing.Point(70, 0)
        '
        'txtHours
        '
        Me.txtHours.DataFieldName = NortaNix.SU.Fields.BatchHours
        Me.txtHours.DataTableName = NortaNix.SU.Tables.BatchEntry
        Me.txtHours.Decimals = CType(4, Byte)
        Me.txtHours.EditType = JalnoRen.SasControls.EditTypes.Decimal
        Me.txtHours.FieldSequence = CType(8, Short)
        Me.txtHours.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtHours.LabelText = "Hours"
        Me.txtHours.Location = New System.Drawing.Point(313, 38)
        Me.txtHours.MaxLength = 14
        Me.txtHours.Name = "txtHours"
        Me.txtHours.SasForm = Me
        Me.txtHours.SearchImage = JalnoRen.SasControls.SearchImages.MagnifyingGlass
        Me.txtHours.Size = New System.Drawing.Size(182, 22)
        Me.txtHours.SuDataControl = Me.dcMainDataControl
        Me.txtHours.TabIndex = 7
        Me.txtHours.TextBoxLocation = New System.Drawing.Point(70, 0)
        '
        'txtDateSequence
        '
        Me.txtDateSequence.AllowComma = False
        Me.txtDateSequence.AllowDecimals = False
        Me.txtDateSequence.AllowNegatives = False
        Me.txtDateSequence.AllowZeros = False
        Me.txtDateSequence.DataFieldName = NortaNix.SU.Fields.DateIncrement
        Me.txtDateSequence.DataTableName = NortaNix.SU.Tables.BatchEntry
        Me.txtDateSequence.DefaultText = "1"
        Me.txtDateSequence.EditType = JalnoRen.SasControls.EditTypes.Decimal
        Me.txtDateSequence.FieldSequence = CType(6, Short)
        Me.txtDateSequence.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDateSequence.LabelText = "Date Sequence"
        Me.txtDateSequence.Location = New System.Drawing.Point(18, 130)
        Me.txtDateSequence.MaxLength = 2
        Me.txtDateSequence.Name = "txtDateSequence"
        Me.txtDateSequence.Required = True
        Me.txtDateSequence.SasForm = Me
        Me.txtDateSequence.SearchImage = JalnoRen.SasControls.SearchImages.MagnifyingGlass
        Me.txtDateSequence.Size = New System.Drawing.Size(180, 22)
        Me.txtDateSequence.SuDataControl = Me.dcMainDataControl
        Me.txtDateSequence.TabIndex = 5
        Me.txtDateSequence.TextBoxLocation = New System.Drawing.Point(120, 0)
        '
        'txtCheckSequence
        '
        Me.txtCheckSequence.AllowComma = False
        Me.txtCheckSequence.AllowDecimals = False
        Me.txtCheckSequence.AllowNegatives = False
        Me.txtCheckSequence.AllowZeros = False
        Me.txtCheckSequence.DataFieldName = NortaNix.SU.Fields.PrBatchCheckSequence
        Me.txtCheckSequence.DataTableName = NortaNix.SU.Tables.BatchEntry
        Me.txtCheckSequence.DefaultText = "1"
        Me.txtCheckSequence.EditType = JalnoRen.SasControls.EditTypes.Decimal
        Me.txtCheckSequence.FieldSequence = CType(5, Short)
        Me.txtCheckSequence.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCheckSequence.LabelText = "Check Sequence"
        Me.txtCheckSequence.Location = New System.Drawing.Point(18, 108)
        Me.txtCheckSequence.MaxLength = 2
        Me.txtCheckSequence.Name = "txtCheckSequence"
        Me.txtCheckSequence.Required = True
        Me.txtCheckSequence.SasForm = Me
        Me.txtCheckSequence.SearchImage = JalnoRen.SasControls.SearchImages.MagnifyingGlass
        Me.txtCheckSequence.Size = New System.Drawing.Size(180, 22)
        Me.txtCheckSequence.SuDataControl = Me.dcMainDataControl
        Me.txtCheckSequence.TabIndex = 4
        Me.txtCheckSequence.TextBoxLocation = New System.Drawing.Point(120, 0)
        '
        'txtCheckingAccountKey
        '
        Me.txtCheckingAccountKey.DataFieldName = NortaNix.SU.Fields.CheckingAccountKey
        Me.txtCheckingAccountKey.DataTableName = NortaNix.SU.Tables.BatchEntry
        Me.txtCheckingAccountKey.FieldSequence = CType(4, Short)
        Me.txtCheckingAccountKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCheckingAccountKey.LabelText = "Checking Account ID"
        Me.txtCheckingAccountKey.Location = New System.Drawing.Point(18, 84)
        Me.txtCheckingAccountKey.MaxLength = 0
        Me.txtCheckingAccountKey.Name = "txtCheckingAccountKey"
        Me.txtCheckingAccountKey.Required = True
        Me.txtCheckingAccountKey.SasForm = Me
        Me.txtCheckingAccountKey.Size = New System.Drawing.Size(282, 24)
        Me.txtCheckingAccountKey.SuDataControl = Me.dcMainDataControl
        Me.txtCheckingAccountKey.TabIndex = 3
        Me.txtCheckingAccountKey.TextBoxLocation = New System.Drawing.Point(120, 0)
        Me.txtCheckingAccountKey.txtEntryValue = resources.GetObject("txtCheckingAccountKey.txtEntryValue")
        '
        'txtDollars
        '
        Me.txtDollars.DataFieldName = NortaNix.SU.Fields.BatchDollars
        Me.txtDollars.DataTableName = NortaNix.SU.Tables.BatchEntry
        Me.txtDollars.EditType = JalnoRen.SasControls.EditTypes.Decimal
        Me.txtDollars.FieldSequence = CType(10, Short)
        Me.txtDollars.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDollars.LabelText = "Dollars"
        Me.txtDollars.Location = New System.Drawing.Point(313, 82)
        Me.txtDollars.MaxLength = 14
        Me.txtDollars.Name = "txtDollars"
        Me.txtDollars.SasForm = Me
        Me.txtDollars.SearchImage = JalnoRen.SasControls.SearchImages.MagnifyingGlass
        Me.txtDollars.Size = New System.Drawing.Size(182, 22)
        Me.txtDollars.SuDataControl = Me.dcMainDataControl
        Me.txtDollars.TabIndex = 9
        Me.txtDollars.TextBoxLocation = New System.Drawing.Point(70, 0)
        '
        'txtUnits
        '
        Me.txtUnits.DataFieldName = NortaNix.SU.Fields.BatchUnits
        Me.txtUnits.DataTableName = NortaNix.SU.Tables.BatchEntry
        Me.txtUnits.Decimals = CType(4, Byte)
        Me.txtUnits.EditType = JalnoRen.SasControls.EditTypes.Decimal
        Me.txtUnits.FieldSequence = CType(7, Short)
        Me.txtUnits.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtUnits.LabelText = "Units"
        Me.txtUnits.Location = New System.Drawing.Point(313, 16)
        Me.txtUnits.MaxLength = 14
        Me.txtUnits.Name = "txtUnits"
        Me.txtUnits.SasForm = Me
        Me.txtUnits.SearchImage = JalnoRen.SasControls.SearchImages.MagnifyingGlass
        Me.txtUnits.Size = New System.Drawing.Size(182, 22)
        Me.txtUnits.SuDataControl = Me.dcMainDataControl
        Me.txtUnits.TabIndex = 6
        Me.txtUnits.TextBoxLocation = New System.Drawing.Point(70, 0)
        '
        'chkAbsence
        '
        Me.chkAbsence.DataFieldName = NortaNix.SU.Fields.Absence
        Me.chkAbsence.DataTableName = NortaNix.SU.Tables.BatchEntry
        Me.chkAbsence.Enabled = False
        Me.chkAbsence.FieldSequence = CType(3, Short)
        Me.chkAbsence.InSystemDataChangeFunctions = False
        Me.chkAbsence.Location = New System.Drawing.Point(18, 64)
        Me.chkAbsence.Name = "chkAbsence"
        Me.chkAbsence.Required = False
        Me.chkAbsence.Size = New System.Drawing.Size(133, 20)
        Me.chkAbsence.SuDataControl = Me.dcMainDataControl
        Me.chkAbsence.TabIndex = 2
        Me.chkAbsence.Text = "Absence"
        '
        'txtPayCodeKey
        '
        Me.txtPayCodeKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtPayCodeKey.DataFieldName = NortaNix.SU.Fields.PayCodeKey
        Me.txtPayCodeKey.DataTableName = NortaNix.SU.Tables.BatchEntry
        Me.txtPayCodeKey.EditType = JalnoRen.SasControls.EditTypes.UpperCase
        Me.txtPayCodeKey.FieldSequence = CType(2, Short)
        Me.txtPayCodeKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPayCodeKey.LabelText = "Pay Code ID"
        Me.txtPayCodeKey.Location = New System.Drawing.Point(18, 40)
        Me.txtPayCodeKey.MaxLength = 10
        Me.txtPayCodeKey.Name = "txtPayCodeKey"
        Me.txtPayCodeKey.Required = True
        Me.txtPayCodeKey.SasForm = Me
        Me.txtPayCodeKey.Size = New System.Drawing.Size(282, 24)
        Me.txtPayCodeKey.SuDataControl = Me.dcMainDataControl
        Me.txtPayCodeKey.TabIndex = 1
        Me.txtPayCodeKey.TextBoxLocation = New System.Drawing.Point(120, 0)
        Me.txtPayCodeKey.txtEntryValue = resources.GetObject("txtPayCodeKey.txtEntryValue")
        '
        'txtEmployeeKey
        '
        Me.txtEmployeeKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtEmployeeKey.DataFieldName = NortaNix.SU.Fields.EmployeeKey
        Me.txtEmployeeKey.DataTableName = NortaNix.SU.Tables.BatchEntry
        Me.txtEmployeeKey.EditType = JalnoRen.SasControls.EditTypes.UpperCase
        Me.txtEmployeeKey.FieldSequence = CType(1, Short)
        Me.txtEmployeeKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEmployeeKey.LabelText = "Employee ID"
        Me.txtEmployeeKey.Location = New System.Drawing.Point(18, 16)
        Me.txtEmployeeKey.MaxLength = 10
        Me.txtEmployeeKey.Name = "txtEmployeeKey"
        Me.txtEmployeeKey.Required = True
        Me.txtEmployeeKey.RequiresAdditionalValidation = True
        Me.txtEmployeeKey.SasForm = Me
        Me.txtEmployeeKey.Size = New System.Drawing.Size(282, 24)
        Me.txtEmployeeKey.SuDataControl = Me.dcMainDataControl
        Me.txtEmployeeKey.TabIndex = 0
        Me.txtEmployeeKey.TextBoxLocation = New System.Drawing.Point(120, 0)
        Me.txtEmployeeKey.txtEntryValue = resources.GetObject("txtEmployeeKey.txtEntryValue")
        '
        'grpContract
        '
        Me.grpContract.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpContract.Controls.Add(Me.lblContractComments)
        Me.grpContract.Controls.Add(Me.lblContractAbsenceRate)
        Me.grpContract.Controls.Add(Me.lblContractBalance)
        Me.grpContract.Controls.Add(Me.lblContractRemainingPayments)
        Me.grpContract.Controls.Add(Me.lblContractRate)
        Me.grpContract.Location = New System.Drawing.Point(8, 221)
        Me.grpContract.Name = "grpContract"
        Me.grpContract.Size = New System.Drawing.Size(494, 85)
        Me.grpContract.TabIndex = 13
        Me.grpContract.TabStop = False
        Me.grpContract.Text = "Contract Information"
        Me.grpContract.Visible = False
        '
        'lblContractComments
        '
        Me.lblContractComments.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblContractComments.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblContractComments.Location = New System.Drawing.Point(6, 60)
        Me.lblContractComments.Name = "lblContractComments"
        Me.lblContractComments.Size = New System.Drawing.Size(482, 22)
        Me.lblContractComments.TabIndex = 4
        Me.lblContractComments.Text = "Comments:"
        '
        'lblContractAbsenceRate
        '
        Me.lblContractAbsenceRate.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblContractAbsenceRate.Location = New System.Drawing.Point(222, 38)
        Me.lblContractAbsenceRate.Name = "lblContractAbsenceRate"
        Me.lblContractAbsenceRate.Size = New System.Drawing.Size(212, 18)
        Me.lblContractAbsenceRate.TabIndex = 3
        Me.lblContractAbsenceRate.Text = "Absence Rate: 0.00"
        '
        'lblContractBalance
        '
        Me.lblContractBalance.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblContractBalance.Location = New System.Drawing.Point(6, 38)
        Me.lblContractBalance.Name = "lblContractBalance"
        Me.lblContractBalance.Size = New System.Drawing.Size(212, 18)
        Me.lblContractBalance.TabIndex = 2
        Me.lblContractBalance.Text = "Contract Balance: 0.00"
        '
        'lblContractRemainingPayments
        '
        Me.lblContractRemainingPayments.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblContractRemainingPayments.Location = New System.Drawing.Point(222, 16)
        Me.lblContractRemainingPayments.Name = "lblContractRemainingPayments"
        Me.lblContractRemainingPayments.Size = New System.Drawing.Size(212, 18)
        Me.lblContractRemainingPayments.TabIndex = 1
        Me.lblContractRemainingPayments.Text = "Remaining Payments: 0"
        '
        'lblContractRate
        '
        Me.lblContractRate.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblContractRate.Location = New System.Drawing.Point(6, 16)
        Me.lblContractRate.Name = "lblContractRate"
        Me.lblContractRate.Size = New System.Drawing.Size(212, 18)
        Me.lblContractRate.TabIndex = 0
        Me.lblContractRate.Text = "Pay Rate: 0.00"
        '
        'grpUnitPay
        '
        Me.grpUnitPay.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpUnitPay.Controls.Add(Me.lblUnitComments)
        Me.grpUnitPay.Controls.Add(Me.lblUnitDefaultRate)
        Me.grpUnitPay.Controls.Add(Me.lblUnitPayRate)
        Me.grpUnitPay.Location = New System.Drawing.Point(8, 221)
        Me.grpUnitPay.Name = "grpUnitPay"
        Me.grpUnitPay.Size = New System.Drawing.Size(494, 85)
        Me.grpUnitPay.TabIndex = 14
        Me.grpUnitPay.TabStop = False
        Me.grpUnitPay.Text = "Unit Pay Information"
        Me.grpUnitPay.Visible = False
        '
        'lblUnitComments
        '
        Me.lblUnitComments.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblUnitComments.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblUnitComments.Location = New System.Drawing.Point(6, 38)
        Me.lblUnitComments.Name = "lblUnitComments"
        Me.lblUnitComments.Size = New System.Drawing.Size(482, 44)
        Me.lblUnitComments.TabIndex = 4
        Me.lblUnitComments.Text = "Comments:"
        '
        'lblUnitDefaultRate
        '
        Me.lblUnitDefaultRate.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblUnitDefaultRate.Location = New System.Drawing.Point(222, 16)
        Me.lblUnitDefaultRate.Name = "lblUnitDefaultRate"
        Me.lblUnitDefaultRate.Size = New System.Drawing.Size(212, 18)
        Me.lblUnitDefaultRate.TabIndex = 1
        Me.lblUnitDefaultRate.Text = "Default Rate: 0.00"
        '
        'lblUnitPayRate
        '
        Me.lblUnitPayRate.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblUnitPayRate.Location = New System.Drawing.Point(6, 16)
        Me.lblUnitPayRate.Name = "lblUnitPayRate"
        Me.lblUnitPayRate.Size = New System.Drawing.Size(212, 18)
        Me.lblUnitPayRate.TabIndex = 0
        Me.lblUnitPayRate.Text = "Pay Rate: 0.00"
        '
        'tsEntries
        '
        Me.tsEntries.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbDisplayAllNoTotals, Me.tssDisplayAllSep, Me.tsbDisplayAllTotals, Me.tssDisplayAllTotalsSep, Me.tsbEmployeeOnly, Me.tssEmployeeOnlySep, Me.tsbEmployeeAndSubstitute, Me.tssEmployeeAndSubstituteSep})
        Me.tsEntries.Location = New System.Drawing.Point(0, 0)
        Me.tsEntries.Name = "tsEntries"
        Me.tsEntries.Size = New System.Drawing.Size(485, 25)
        Me.tsEntries.TabIndex = 2
        '
        'tsbDisplayAllNoTotals
        '
        Me.tsbDisplayAllNoTotals.Checked = True
        Me.tsbDisplayAllNoTotals.CheckState = System.Windows.Forms.CheckState.Checked
        Me.tsbDisplayAllNoTotals.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbDisplayAllNoTotals.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tsbDisplayAllNoTotals.Image = CType(resources.GetObject("tsbDisplayAllNoTotals.Image"), System.Drawing.Image)
        Me.tsbDisplayAllNoTotals.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbDisplayAllNoTotals.Name = "tsbDisplayAllNoTotals"
        Me.tsbDisplayAllNoTotals.Size = New System.Drawing.Size(114, 22)
        Me.tsbDisplayAllNoTotals.Text = "Display All (No Totals)"
        '
        'tssDisplayAllSep
        '
        Me.tssDisplayAllSep.Name = "tssDisplayAllSep"
        Me.tssDisplayAllSep.Size = New System.Drawing.Size(6, 25)
        '
        'tsbDisplayAllTotals
        '
        Me.tsbDisplayAllTotals.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbDisplayAllTotals.Image = CType(resources.GetObject("tsbDisplayAllTotals.Image"), System.Drawing.Image)
        Me.tsbDisplayAllTotals.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbDisplayAllTotals.Name = "tsbDisplayAllTotals"
        Me.tsbDisplayAllTotals.Size = New System.Drawing.Size(137, 22)
        Me.tsbDisplayAllTotals.Text = "Display All (With Totals)"
        '
        'tssDisplayAllTotalsSep
        '
        Me.tssDisplayAllTotalsSep.Name = "tssDisplayAllTotalsSep"
        Me.tssDisplayAllTotalsSep.Size = New System.Drawing.Size(6, 25)
        '
        'tsbEmployeeOnly
        '
        Me.tsbEmployeeOnly.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbEmployeeOnly.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tsbEmployeeOnly.Image = CType(resources.GetObject("tsbEmployeeOnly.Image"), System.Drawing.Image)
        Me.tsbEmployeeOnly.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbEmployeeOnly.Name = "tsbEmployeeOnly"
        Me.tsbEmployeeOnly.Size = New System.Drawing.Size(81, 22)
        Me.tsbEmployeeOnly.Text = "Employee Only"
        '
        'tssEmployeeOnlySep
        '
        Me.tssEmployeeOnlySep.Name = "tssEmployeeOnlySep"
        Me.tssEmployeeOnlySep.Size = New System.Drawing.Size(6, 25)
        '
        'tsbEmployeeAndSubstitute
        '
        Me.tsbEmployeeAndSubstitute.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbEmployeeAndSubstitute.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tsbEmployeeAndSubstitute.Image = CType(resources.GetObject("tsbEmployeeAndSubstitute.Image"), System.Drawing.Image)
        Me.tsbEmployeeAndSubstitute.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbEmployeeAndSubstitute.Name = "tsbEmployeeAndSubstitute"
        Me.tsbEmployeeAndSubstitute.Size = New System.Drawing.Size(128, 17)
        Me.tsbEmployeeAndSubstitute.Text = "Employee and Substitute"
        Me.tsbEmployeeAndSubstitute.Visible = False
        '
        'tssEmployeeAndSubstituteSep
        '
        Me.tssEmployeeAndSubstituteSep.Name = "tssEmployeeAndSubstituteSep"
        Me.tssEmployeeAndSubstituteSep.Size = New System.Drawing.Size(6, 25)
        Me.tssEmployeeAndSubstituteSep.Visible = False
        '
        'grdDetail
        '
        Me.grdDetail.AllowFiltering = True
        Me.grdDetail.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdDetail.BatchKeyFieldName = NortaNix.SU.Fields.BatchKey
        Me.grdDetail.Cursor = System.Windows.Forms.Cursors.Default
        Me.grdDetail.DataTableName = NortaNix.SU.Tables.BatchEntry
        Me.grdDetail.DataView = Nothing
        Me.grdDetail.Editable = JalnoRen.SasControls.GridEditOptions.EditFullRow
        Me.grdDetail.EditableGrid = False
        Me.grdDetail.ImageList = Me.imgList
        Me.grdDetail.Location = New System.Drawing.Point(2, 28)
        Me.grdDetail.Name = "grdDetail"
        Me.grdDetail.PrimaryKeyFieldName = NortaNix.SU.Fields.BatchEntryKey
        Me.grdDetail.Size = New System.Drawing.Size(485, 277)
        Me.grdDetail.SortColumns = 0
        Me.grdDetail.SuDataControl = Me.dcMainDataControl
        Me.grdDetail.TabIndex = 0
        Me.grdDetail.TabNavigation = Infragistics.Win.UltraWinGrid.TabNavigation.NextControl
        Me.grdDetail.TabStop = False
        Me.grdDetail.Text = "Batch Entries"
        '
        'splBottom
        '
        Me.splBottom.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splBottom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splBottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.splBottom.Location = New System.Drawing.Point(0, 0)
        Me.splBottom.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.splBottom.Name = "splBottom"
        '
        'splBottom.Panel1
        '
        Me.splBottom.Panel1.Controls.Add(Me.splExpenseAccounts)
        '
        'splBottom.Panel2
        '
        Me.splBottom.Panel2.Controls.Add(Me.grdXref)
        Me.splBottom.SasForm = Nothing
        Me.splBottom.Size = New System.Drawing.Size(1004, 321)
        Me.splBottom.SplitterDistance = 468
        Me.splBottom.SplitterWidth = 3
        Me.splBottom.TabIndex = 0
        Me.splBottom.TabStop = False
        '
        'splExpenseAccounts
        '
        Me.splExpenseAccounts.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splExpenseAccounts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splExpenseAccounts.Location = New System.Drawing.Point(0, 0)
        Me.splExpenseAccounts.Margin = New System.Windows.Forms.Padding(2, 1, 2, 1)
        Me.splExpenseAccounts.Name = "splExpenseAccounts"
        Me.splExpenseAccounts.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splExpenseAccounts.Panel1
        '
        Me.splExpenseAccounts.Panel1.Controls.Add(Me.grdExpenseAccounts)
        Me.splExpenseAccounts.Panel1.Controls.Add(Me.tsExpenseAccounts)
        '
        'splExpenseAccounts.Panel2
        '
        Me.splExpenseAccounts.Panel2.Controls.Add(Me.grdIllinoisEIS)
        Me.splExpenseAccounts.SasForm = Nothing
        Me.splExpenseAccounts.Size = New System.Drawing.Size(468, 321)
        Me.splExpenseAccounts.SplitterDistance = 186
        Me.splExpenseAccounts.SplitterWidth = 1
        Me.splExpenseAccounts.TabIndex = 0
        Me.splExpenseAccounts.TabStop = False
        '
        'grdExpenseAccounts
        '
        Me.grdExpenseAccounts.AddBlankLine = True
        Me.grdExpenseAccounts.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.OrderCurrencyReceipts
        Me.grdExpenseAccounts.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdExpenseAccounts.DataTableName = NortaNix.SU.Tables.BatchEntryExpense
        Me.grdExpenseAccounts.DataView = Nothing
        Me.grdExpenseAccounts.DeleteButton = True
        Me.grdExpenseAccounts.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdExpenseAccounts.ImageList = Me.imgList
        Me.grdExpenseAccounts.Location = New System.Drawing.Point(0, -1)
        Me.grdExpenseAccounts.Margin = New System.Windows.Forms.Padding(2, 1, 2, 1)
        Me.grdExpenseAccounts.Name = "grdExpenseAccounts"
        Me.grdExpenseAccounts.PrimaryKeyFieldName = NortaNix.SU.Fields.BatchEntryExpenseKey
        Me.grdExpenseAccounts.Size = New System.Drawing.Size(466, 160)
        Me.grdExpenseAccounts.SortColumns = 0
        Me.grdExpenseAccounts.SuDataControl = Me.dcGrids
        Me.grdExpenseAccounts.TabIndex = 0
        Me.grdExpenseAccounts.Text = "Expense Accounts"
        '
        'dcGrids
        '
        Me.dcGrids.BatchKeyName = NortaNix.SU.Fields.BatchEntryKey
        Me.dcGrids.DataGroup = "MainEntry"
        Me.dcGrids.DataOption = JalnoRen.SasControls.DataOptions.EditAndList
        Me.dcGrids.MainDataGroup = "MainEntry"
        Me.dcGrids.ProcedureSelect = NortaNix.SU.Procedures.Select.BatchEntry_Select
        Me.dcGrids.SuDataControl = Me.dcMainDataControl
        '
        'tsExpenseAccounts
        '
        Me.tsExpenseAccounts.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.tsExpenseAccounts.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbSearchEmployeeExpense, Me.tssSearchEmployeeExpenseSep, Me.tsbCopySubbedForExpense, Me.tssCopySubbedForExpenseSep, Me.tsbSearchSubbedForExpense, Me.tssSearchSubbedForExpenseSep})
        Me.tsExpenseAccounts.Location = New System.Drawing.Point(0, 157)
        Me.tsExpenseAccounts.Name = "tsExpenseAccounts"
        Me.tsExpenseAccounts.Size = New System.Drawing.Size(464, 25)
        Me.tsExpenseAccounts.TabIndex = 1
        '
        'tsbSearchEmployeeExpense
        '
        Me.tsbSearchEmployeeExpense.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbSearchEmployeeExpense.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tsbSearchEmployeeExpense.Image = CType(resources.GetObject("tsbSearchEmployeeExpense.Image"), System.Drawing.Image)
        Me.tsbSearchEmployeeExpense.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbSearchEmployeeExpense.Name = "tsbSearchEmployeeExpense"
        Me.tsbSearchEmployeeExpense.Size = New System.Drawing.Size(138, 22)
        Me.tsbSearchEmployeeExpense.Text = "Search Employee Expense"
        '
        'tssSearchEmployeeExpenseSep
        '
        Me.tssSearchEmployeeExpenseSep.Name = "tssSearchEmployeeExpenseSep"
        Me.tssSearchEmployeeExpenseSep.Size = New System.Drawing.Size(6, 25)
        '
        'tsbCopySubbedForExpense
        '
        Me.tsbCopySubbedForExpense.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbCopySubbedForExpense.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tsbCopySubbedForExpense.Image = CType(resources.GetObject("tsbCopySubbedForExpense.Image"), System.Drawing.Image)
        Me.tsbCopySubbedForExpense.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbCopySubbedForExpense.Name = "tsbCopySubbedForExpense"
        Me.tsbCopySubbedForExpense.Size = New System.Drawing.Size(137, 22)
        Me.tsbCopySubbedForExpense.Text = "Copy Subbed For Expense"
        Me.tsbCopySubbedForExpense.Visible = False
        '
        'tssCopySubbedForExpenseSep
        '
        Me.tssCopySubbedForExpenseSep.Name = "tssCopySubbedForExpenseSep"
        Me.tssCopySubbedForExpenseSep.Size = New System.Drawing.Size(6, 25)
        Me.tssCopySubbedForExpenseSep.Visible = False
        '
        'tsbSearchSubbedForExpense
        '
        Me.tsbSearchSubbedForExpense.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbSearchSubbedForExpense.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tsbSearchSubbedForExpense.Image = CType(resources.GetObject("tsbSearchSubbedForExpense.Image"), System.Drawing.Image)
        Me.tsbSearchSubbedForExpense.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbSearchSubbedForExpense.Name = "tsbSearchSubbedForExpense"
        Me.tsbSearchSubbedForExpense.Size = New System.Drawing.Size(147, 22)
        Me.tsbSearchSubbedForExpense.Text = "Search Subbed For Expense"
        Me.tsbSearchSubbedForExpense.Visible = False
        '
        'tssSearchSubbedForExpenseSep
        '
        Me.tssSearchSubbedForExpenseSep.Name = "tssSearchSubbedForExpenseSep"
        Me.tssSearchSubbedForExpenseSep.Size = New System.Drawing.Size(6, 25)
        Me.tssSearchSubbedForExpenseSep.Visible = False
        '
        'grdIllinoisEIS
        '
        Me.grdIllinoisEIS.AddBlankLine = True
        Me.grdIllinoisEIS.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.OrderCurrencyReceipts
        Me.grdIllinoisEIS.DataTableName = NortaNix.SU.Tables.BatchEntryIllinoisEIS
        Me.grdIllinoisEIS.DataView = Nothing
        Me.grdIllinoisEIS.DeleteButton = True
        Me.grdIllinoisEIS.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdIllinoisEIS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdIllinoisEIS.ImageList = Me.imgList
        Me.grdIllinoisEIS.Location = New System.Drawing.Point(0, 0)
        Me.grdIllinoisEIS.Margin = New System.Windows.Forms.Padding(2, 1, 2, 1)
        Me.grdIllinoisEIS.Name = "grdIllinoisEIS"
        Me.grdIllinoisEIS.Size = New System.Drawing.Size(464, 130)
        Me.grdIllinoisEIS.SuDataControl = Me.dcGrids
        Me.grdIllinoisEIS.TabIndex = 0
        Me.grdIllinoisEIS.Text = "Illinois EIS"
        '
        'grdXref
        '
        Me.grdXref.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.OrderCurrencyReceipts
        Me.grdXref.AllowFiltering = True
        Me.grdXref.Cursor = System.Windows.Forms.Cursors.Default
        Me.grdXref.DataTableName = NortaNix.SU.Tables.BatchEntryXref
        Me.grdXref.DataView = Nothing
        Me.grdXref.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdXref.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdXref.ImageList = Me.imgList
        Me.grdXref.Location = New System.Drawing.Point(0, 0)
        Me.grdXref.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.grdXref.Name = "grdXref"
        Me.grdXref.PrimaryKeyFieldName = NortaNix.SU.Fields.BatchEntryXrefKey
        Me.grdXref.SearchPerform = False
        Me.grdXref.SetToTop = False
        Me.grdXref.Size = New System.Drawing.Size(529, 317)
        Me.grdXref.SortColumns = 0
        Me.grdXref.SuDataControl = Me.dcGrids
        Me.grdXref.TabIndex = 0
        Me.grdXref.Text = "Cross References"
        Me.grdXref.ValidateColumnType = False
        '
        'sbRefs
        '
        Me.sbRefs.ImageList = Me.imgList
        Me.sbRefs.Location = New System.Drawing.Point(0, 590)
        Me.sbRefs.Name = "sbRefs"
        Me.sbRefs.Padding = New Infragistics.Win.UltraWinStatusBar.UIElementMargins(1, 1, 1, 1)
        sbRefs_Panel1.BorderStyle = Infragistics.Win.UIElementBorderStyle.Inset
        sbRefs_Panel1.Key = "EmployeeName"
        sbRefs_Panel1.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Spring
        sbRefs_Panel1.Text = "Employee Name:"
        sbRefs_Panel1.Width = 150
        sbRefs_Panel2.BorderStyle = Infragistics.Win.UIElementBorderStyle.Inset
        sbRefs_Panel2.Key = "PayCodeDescription"
        sbRefs_Panel2.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Spring
        sbRefs_Panel2.Text = "Pay Code Description:"
        sbRefs_Panel2.Width = 150
        Me.sbRefs.Panels.AddRange(New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel() {sbRefs_Panel1, sbRefs_Panel2})
        Me.sbRefs.Size = New System.Drawing.Size(1004, 23)
        Me.sbRefs.TabIndex = 4
        Me.sbRefs.ViewStyle = Infragistics.Win.UltraWinStatusBar.ViewStyle.Standard
        '
        'sbTotals
        '
        Me.sbTotals.ImageList = Me.imgList
        Me.sbTotals.Location = New System.Drawing.Point(0, 613)
        Me.sbTotals.Name = "sbTotals"
        Me.sbTotals.Padding = New Infragistics.Win.UltraWinStatusBar.UIElementMargins(1, 1, 1, 1)
        sbTotals_Panel6.BorderStyle = Infragistics.Win.UIElementBorderStyle.Inset
        sbTotals_Panel6.Key = "COA"
        sbTotals_Panel6.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Spring
        sbTotals_Panel6.Text = "Chart of Account Description:"
        sbTotals_Panel1.BorderStyle = Infragistics.Win.UIElementBorderStyle.Inset
        sbTotals_Panel1.Key = "Units"
        sbTotals_Panel1.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Spring
        sbTotals_Panel1.Text = "Total Units: 0.00"
        sbTotals_Panel1.Width = 150
        sbTotals_Panel2.BorderStyle = Infragistics.Win.UIElementBorderStyle.Inset
        sbTotals_Panel2.Key = "Dollars"
        sbTotals_Panel2.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Spring
        sbTotals_Panel2.Text = "Total Dollars: 0.00"
        sbTotals_Panel2.Width = 150
        sbTotals_Panel3.BorderStyle = Infragistics.Win.UIElementBorderStyle.Inset
        sbTotals_Panel3.Key = "LeaveBalance"
        sbTotals_Panel3.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Spring
        sbTotals_Panel3.Text = "Leave Balance:"
        sbTotals_Panel3.Visible = False
        sbTotals_Panel4.BorderStyle = Infragistics.Win.UIElementBorderStyle.Inset
        sbTotals_Panel4.Key = "MainLeaveBalance"
        sbTotals_Panel4.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Spring
        sbTotals_Panel4.Text = "Main Leave Balance:"
        sbTotals_Panel4.Visible = False
        Me.sbTotals.Panels.AddRange(New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel() {sbTotals_Panel6, sbTotals_Panel1, sbTotals_Panel2, sbTotals_Panel3, sbTotals_Panel4})
        Me.sbTotals.Size = New System.Drawing.Size(1004, 23)
        Me.sbTotals.TabIndex = 3
        Me.sbTotals.ViewStyle = Infragistics.Win.UltraWinStatusBar.ViewStyle.Standard
        '
        'tpGridEntry
        '
        Me.tpGridEntry.Controls.Add(Me.grdGridEntry)
        Me.tpGridEntry.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpGridEntry.Name = "tpGridEntry"
        Me.tpGridEntry.Size = New System.Drawing.Size(1004, 636)
        '
        'grdGridEntry
        '
        Me.grdGridEntry.AddBlankLine = True
        Me.grdGridEntry.AllowFiltering = True
        Me.grdGridEntry.BatchKeyFieldName = NortaNix.SU.Fields.BatchKey
        Me.grdGridEntry.Cursor = System.Windows.Forms.Cursors.Default
        Me.grdGridEntry.DataTableName = NortaNix.SU.Tables.BatchEntry
        Me.grdGridEntry.DataView = Nothing
        Me.grdGridEntry.DeleteButton = True
        Me.grdGridEntry.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdGridEntry.ImageList = Me.imgList
        Me.grdGridEntry.Location = New System.Drawing.Point(0, 0)
        Me.grdGridEntry.Name = "grdGridEntry"
        Me.grdGridEntry.PrimaryKeyFieldName = NortaNix.SU.Fields.BatchEntryKey
        Me.grdGridEntry.Size = New System.Drawing.Size(1004, 636)
        Me.grdGridEntry.SortColumns = 0
        Me.grdGridEntry.SuDataControl = Me.dcMainDataControl
        Me.grdGridEntry.TabIndex = 0
        Me.grdGridEntry.Text = "Batch Entries"
        '
        'tcPayPeriodEntries
        '
        Me.tcPayPeriodEntries.Controls.Add(Me.tpSharedControls)
        Me.tcPayPeriodEntries.Controls.Add(Me.tpIndividualEntry)
        Me.tcPayPeriodEntries.Controls.Add(Me.tpGridEntry)
        Me.tcPayPeriodEntries.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tcPayPeriodEntries.Location = New System.Drawing.Point(0, 22)
        Me.tcPayPeriodEntries.Name = "tcPayPeriodEntries"
        Me.tcPayPeriodEntries.SharedControls.AddRange(New System.Windows.Forms.Control() {Me.sbRefs, Me.sbTotals})
        Me.tcPayPeriodEntries.SharedControlsPage = Me.tpSharedControls
        Me.tcPayPeriodEntries.Size = New System.Drawing.Size(1008, 662)
        Me.tcPayPeriodEntries.TabIndex = 0
        UltraTab1.Key = "MainEntry"
        UltraTab1.TabPage = Me.tpIndividualEntry
        UltraTab1.Text = "Individual Entry"
        UltraTab2.Key = "GridEntry"
        UltraTab2.TabPage = Me.tpGridEntry
        UltraTab2.Text = "Grid Entry"
        Me.tcPayPeriodEntries.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab2})
        Me.tcPayPeriodEntries.TabStop = False
        '
        'tpSharedControls
        '
        Me.tpSharedControls.Controls.Add(Me.sbRefs)
        Me.tpSharedControls.Controls.Add(Me.sbTotals)
        Me.tpSharedControls.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpSharedControls.Name = "tpSharedControls"
        Me.tpSharedControls.Size = New System.Drawing.Size(1004, 636)
        '
        'frmPrPayPeriodEntries
        '
        Me.BatchType = NortaNix.SU.LookUpValues.BatchTypes.PrPayPeriodEntry
        Me.ClientSize = New System.Drawing.Size(1008, 732)
        Me.Controls.Add(Me.tcPayPeriodEntries)
        Me.FormType = NortaNix.SU.FormTypes.DataEntryForm
        Me.KeyFieldName = NortaNix.SU.Fields.BatchEntryKey
        Me.Name = "frmPrPayPeriodEntries"
        Me.NavigationGrid = Me.grdDetail
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.PrPeriod_Search
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.BatchEntry_Search
        Me.SearchCaption = "Pay Period Entries Search"
        Me.ShowPrintGrid = True
        Me.Text = "Pay Period Entries"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.tcPayPeriodEntries, 0)
        Me.tpIndividualEntry.ResumeLayout(False)
        Me.splEnties.Panel1.ResumeLayout(False)
        Me.splEnties.Panel2.ResumeLayout(False)
        Me.splEnties.ResumeLayout(False)
        Me.splTop.Panel1.ResumeLayout(False)
        Me.splTop.Panel1.PerformLayout()
        Me.splTop.Panel2.ResumeLayout(False)
        Me.splTop.Panel2.PerformLayout()
        Me.splTop.ResumeLayout(False)
        Me.panMainEntry.ResumeLayout(False)
        CType(Me.chkAbsence, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpContract.ResumeLayout(False)
        Me.grpUnitPay.ResumeLayout(False)
        Me.tsEntries.ResumeLayout(False)
        Me.tsEntries.PerformLayout()
        CType(Me.grdDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splBottom.Panel1.ResumeLayout(False)
        Me.splBottom.Panel2.ResumeLayout(False)
        Me.splBottom.ResumeLayout(False)
        Me.splExpenseAccounts.Panel1.ResumeLayout(False)
        Me.splExpenseAccounts.Panel1.PerformLayout()
        Me.splExpenseAccounts.Panel2.ResumeLayout(False)
        Me.splExpenseAccounts.ResumeLayout(False)
        CType(Me.grdExpenseAccounts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tsExpenseAccounts.ResumeLayout(False)
        Me.tsExpenseAccounts.PerformLayout()
        CType(Me.grdIllinoisEIS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdXref, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbRefs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbTotals, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpGridEntry.ResumeLayout(False)
        CType(Me.grdGridEntry, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tcPayPeriodEntries, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tcPayPeriodEntries.ResumeLayout(False)
        Me.tpSharedControls.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
