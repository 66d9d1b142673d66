<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrRun
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Friend WithEvents splRegularRight As JalnoRen.SasControls.suSplitter
    Friend WithEvents tcPrRun As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents tpShared As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents tpRegularOptions As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents tpAdvancedOptions As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents grpRegularOptions As System.Windows.Forms.GroupBox
    Friend WithEvents chkWritePayeeChecks As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents txtMonth As JalnoRen.SasControls.SuDateEntry
    Friend WithEvents txtPayrollTypeKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtCheckDate As JalnoRen.SasControls.SuDateEntry
    Friend WithEvents txtBatchDescription As JalnoRen.SasControls.SUEntry
    Friend WithEvents splRegularOptions As JalnoRen.SasControls.suSplitter
    Friend WithEvents txtLastWorkedDate As JalnoRen.SasControls.SuDateEntry
    Friend WithEvents txtDeductionFrequencyLkUpKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtDaysThisPayPeriod As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtFiscalYearEnd As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtOverrideGeneralLedgerEntryDate As JalnoRen.SasControls.SuDateEntry
    Friend WithEvents chkTestPayroll As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents chkOverrideNoDirectDeposit As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents splAdvancedOptions As JalnoRen.SasControls.suSplitter
    Friend WithEvents splAdvancedLeft As JalnoRen.SasControls.suSplitter
    Friend WithEvents chkCombinePayeeChecks As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents chkCombineEmployeeChecks As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents txtOverrideCheckingAccountKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents chkAdditionalTaxOnAllChecks As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents grpMisc As System.Windows.Forms.GroupBox
    Friend WithEvents grpEmployees As System.Windows.Forms.GroupBox
    Friend WithEvents txtCalculationOptionLkUpKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents grdPayGroups As JalnoRen.SasControls.SuGrid
    Friend WithEvents grdBatches As JalnoRen.SasControls.SuGrid
    Friend WithEvents grdDates As JalnoRen.SasControls.SuGrid
    Friend WithEvents grdEmployees As JalnoRen.SasControls.SuGrid
    Friend WithEvents tsPayGroups As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbPGSelectAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsSep1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbPGUnselectAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsSep2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsBatches As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbBatchSelectAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbBatchUnselectAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
#End Region
    'Required by the Windows Form Designer
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrRun))
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab3 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Me.tpRegularOptions = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.splRegularOptions = New JalnoRen.SasControls.suSplitter
        Me.grpRegularOptions = New System.Windows.Forms.GroupBox
        Me.chkTestPayroll = New JalnoRen.SasControls.SuCheckBox
        Me.chkOverrideNoDirectDeposit = New JalnoRen.SasControls.SuCheckBox
        Me.txtOverrideGeneralLedgerEntryDate = New JalnoRen.SasControls.SuDateEntry
        Me.txtFiscalYearEnd = New JalnoRen.SasControls.SUEntry
        Me.txtDaysThisPayPeriod = New JalnoRen.SasControls.SUEntry
        Me.txtDeductionFrequencyLkUpKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtLastWorkedDate = New JalnoRen.SasControls.SuDateEntry
        Me.chkWritePayeeChecks = New JalnoRen.SasControls.SuCheckBox
        Me.txtMonth = New JalnoRen.SasControls.SuDateEntry
        Me.txtPayrollTypeKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtCheckDate = New JalnoRen.SasControls.SuDateEntry
        Me.txtBatchDescription = New JalnoRen.SasControls.SUEntry
        Me.splRegularRight = New JalnoRen.SasControls.suSplitter
        Me.tsPayGroups = New System.Windows.Forms.ToolStrip
        Me.tsbPGSelectAll = New System.Windows.Forms.ToolStripButton
        Me.tsSep1 = New System.Windows.Forms.ToolStripSeparator
        Me.tsbPGUnselectAll = New System.Windows.Forms.ToolStripButton
        Me.tsSep2 = New System.Windows.Forms.ToolStripSeparator
        Me.grdPayGroups = New JalnoRen.SasControls.SuGrid
        Me.tsBatches = New System.Windows.Forms.ToolStrip
        Me.tsbBatchSelectAll = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.tsbBatchUnselectAll = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.grdBatches = New JalnoRen.SasControls.SuGrid
        Me.tpAdvancedOptions = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.splAdvancedOptions = New JalnoRen.SasControls.suSplitter
        Me.splAdvancedLeft = New JalnoRen.SasControls.suSplitter
        Me.grpMisc = New System.Windows.Forms.GroupBox
        Me.chkAdditionalTaxOnAllChecks = New JalnoRen.SasControls.SuCheckBox
        Me.chkCombinePayeeChecks = New JalnoRen.SasControls.SuCheckBox
        Me.txtOverrideCheckingAccountKey = New JalnoRen.SasControls.SuComboEntry
        Me.chkCombineEmployeeChecks = New JalnoRen.SasControls.SuCheckBox
        Me.grpEmployees = New System.Windows.Forms.GroupBox
        Me.grdEmployees = New JalnoRen.SasControls.SuGrid
        Me.txtCalculationOptionLkUpKey = New JalnoRen.SasControls.SuComboEntry
        Me.grdDates = New JalnoRen.SasControls.SuGrid
        Me.tcPrRun = New Infragistics.Win.UltraWinTabControl.UltraTabControl
        Me.tpShared = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
        Me.tpRegularOptions.SuspendLayout()
        Me.splRegularOptions.Panel1.SuspendLayout()
        Me.splRegularOptions.Panel2.SuspendLayout()
        Me.splRegularOptions.SuspendLayout()
        Me.grpRegularOptions.SuspendLayout()
        CType(Me.chkTestPayroll, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkOverrideNoDirectDeposit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkWritePayeeChecks, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splRegularRight.Panel1.SuspendLayout()
        Me.splRegularRight.Panel2.SuspendLayout()
        Me.splRegularRight.SuspendLayout()
        Me.tsPayGroups.SuspendLayout()
        CType(Me.grdPayGroups, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tsBatches.SuspendLayout()
        CType(Me.grdBatches, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpAdvancedOptions.SuspendLayout()
        Me.splAdvancedOptions.Panel1.SuspendLayout()
        Me.splAdvancedOptions.Panel2.SuspendLayout()
        Me.splAdvancedOptions.SuspendLayout()
        Me.splAdvancedLeft.Panel1.SuspendLayout()
        Me.splAdvancedLeft.Panel2.SuspendLayout()
        Me.splAdvancedLeft.SuspendLayout()
        Me.grpMisc.SuspendLayout()
        CType(Me.chkAdditionalTaxOnAllChecks, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkCombinePayeeChecks, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkCombineEmployeeChecks, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpEmployees.SuspendLayout()
        CType(Me.grdEmployees, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdDates, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tcPrRun, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tcPrRun.SuspendLayout()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.AllowSaveAs = False
        Me.dcMainDataControl.DataGroup = "RegularOptions"
        Me.dcMainDataControl.MainDataGroup = "RegularOptions"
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
        'tpRegularOptions
        '
        Me.tpRegularOptions.Controls.Add(Me.splRegularOptions)
        Me.tpRegularOptions.Location = New System.Drawing.Point(1, 23)
        Me.tpRegularOptions.Name = "tpRegularOptions"
        Me.tpRegularOptions.Size = New System.Drawing.Size(914, 382)
        '
        'splRegularOptions
        '
        Me.splRegularOptions.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splRegularOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splRegularOptions.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.splRegularOptions.Location = New System.Drawing.Point(0, 0)
        Me.splRegularOptions.Name = "splRegularOptions"
        '
        'splRegularOptions.Panel1
        '
        Me.splRegularOptions.Panel1.AutoScroll = True
        Me.splRegularOptions.Panel1.AutoScrollMinSize = New System.Drawing.Size(456, 319)
        Me.splRegularOptions.Panel1.Controls.Add(Me.grpRegularOptions)
        '
        'splRegularOptions.Panel2
        '
        Me.splRegularOptions.Panel2.Controls.Add(Me.splRegularRight)
        Me.splRegularOptions.Size = New System.Drawing.Size(914, 382)
        Me.splRegularOptions.SplitterDistance = 466
        Me.splRegularOptions.TabIndex = 0
        Me.splRegularOptions.TabStop = False
        '
        'grpRegularOptions
        '
        Me.grpRegularOptions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpRegularOptions.Controls.Add(Me.chkTestPayroll)
        Me.grpRegularOptions.Controls.Add(Me.chkOverrideNoDirectDeposit)
        Me.grpRegularOptions.Controls.Add(Me.txtOverrideGeneralLedgerEntryDate)
        Me.grpRegularOptions.Controls.Add(Me.txtFiscalYearEnd)
        Me.grpRegularOptions.Controls.Add(Me.txtDaysThisPayPeriod)
        Me.grpRegularOptions.Controls.Add(Me.txtDeductionFrequencyLkUpKey)
        Me.grpRegularOptions.Controls.Add(Me.txtLastWorkedDate)
        Me.grpRegularOptions.Controls.Add(Me.chkWritePayeeChecks)
        Me.grpRegularOptions.Controls.Add(Me.txtMonth)
        Me.grpRegularOptions.Controls.Add(Me.txtPayrollTypeKey)
        Me.grpRegularOptions.Controls.Add(Me.txtCheckDate)
        Me.grpRegularOptions.Controls.Add(Me.txtBatchDescription)
        Me.grpRegularOptions.Location = New System.Drawing.Point(3, 3)
        Me.grpRegularOptions.Name = "grpRegularOptions"
        Me.grpRegularOptions.Size = New System.Drawing.Size(456, 306)
        Me.grpRegularOptions.TabIndex = 0
        Me.grpRegularOptions.TabStop = False
        Me.grpRegularOptions.Text = "Information for this Payroll"
        '
        'chkTestPayroll
        '
        Appearance1.TextHAlignAsString = "Left"
        Appearance1.TextVAlignAsString = "Middle"
        Me.chkTestPayroll.Appearance = Appearance1
        Me.chkTestPayroll.DataFieldName = NortaNix.SU.Fields.Pr_RunTestPayroll_tiny
        Me.chkTestPayroll.DataTableName = NortaNix.SU.Tables.Pr_Run_nvarchar
        Me.chkTestPayroll.Enabled = False
        Me.chkTestPayroll.Location = New System.Drawing.Point(10, 270)
        Me.chkTestPayroll.Name = "chkTestPayroll"
        Me.chkTestPayroll.Size = New System.Drawing.Size(199, 20)
        Me.chkTestPayroll.SuDataControl = Me.dcMainDataControl
        Me.chkTestPayroll.TabIndex = 11
        Me.chkTestPayroll.Text = "Test Payroll (No Checks)"
        Me.chkTestPayroll.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkOverrideNoDirectDeposit
        '
        Appearance7.TextHAlignAsString = "Left"
        Appearance7.TextVAlignAsString = "Middle"
        Me.chkOverrideNoDirectDeposit.Appearance = Appearance7
        Me.chkOverrideNoDirectDeposit.DataFieldName = NortaNix.SU.Fields.Pr_OverrideNoDirectDeposit_tiny
        Me.chkOverrideNoDirectDeposit.DataTableName = NortaNix.SU.Tables.Pr_Run_nvarchar
        Me.chkOverrideNoDirectDeposit.Enabled = False
        Me.chkOverrideNoDirectDeposit.Location = New System.Drawing.Point(10, 250)
        Me.chkOverrideNoDirectDeposit.Name = "chkOverrideNoDirectDeposit"
        Me.chkOverrideNoDirectDeposit.Size = New System.Drawing.Size(199, 20)
        Me.chkOverrideNoDirectDeposit.SuDataControl = Me.dcMainDataControl
        Me.chkOverrideNoDirectDeposit.TabIndex = 10
        Me.chkOverrideNoDirectDeposit.Text = "Override - No Direct Deposit"
        Me.chkOverrideNoDirectDeposit.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtOverrideGeneralLedgerEntryDate
        '
        Me.txtOverrideGeneralLedgerEntryDate.DataFieldName = NortaNix.SU.Fields.Pr_OverrideGeneralLedgerEntryDate_nvarchar
        Me.txtOverrideGeneralLedgerEntryDate.DataTableName = NortaNix.SU.Tables.Pr_Run_nvarchar
        Me.txtOverrideGeneralLedgerEntryDate.Enabled = False
        Me.txtOverrideGeneralLedgerEntryDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtOverrideGeneralLedgerEntryDate.LabelText = "Override General Ledger Entry Date"
        Me.txtOverrideGeneralLedgerEntryDate.Location = New System.Drawing.Point(10, 207)
        Me.txtOverrideGeneralLedgerEntryDate.Name = "txtOverrideGeneralLedgerEntryDate"
        Me.txtOverrideGeneralLedgerEntryDate.SasForm = Me
        Me.txtOverrideGeneralLedgerEntryDate.Size = New System.Drawing.Size(296, 23)
        Me.txtOverrideGeneralLedgerEntryDate.SuDataControl = Me.dcMainDataControl
        Me.txtOverrideGeneralLedgerEntryDate.TabIndex = 8
        Me.txtOverrideGeneralLedgerEntryDate.TextBoxLocation = New System.Drawing.Point(185, 0)
        Me.txtOverrideGeneralLedgerEntryDate.ValidationMessageReference = Nothing
        '
        'txtFiscalYearEnd
        '
        Me.txtFiscalYearEnd.AllowComma = False
        Me.txtFiscalYearEnd.AllowDecimals = False
        Me.txtFiscalYearEnd.AllowNegatives = False
        Me.txtFiscalYearEnd.DataFieldName = NortaNix.SU.Fields.Pr_FiscalYearEnd_nvarchar
        Me.txtFiscalYearEnd.DataTableName = NortaNix.SU.Tables.Pr_Run_nvarchar
        Me.txtFiscalYearEnd.EditType = JalnoRen.SasControls.EditTypes.Whole_Number
        Me.txtFiscalYearEnd.Enabled = False
        Me.txtFiscalYearEnd.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFiscalYearEnd.LabelText = "Fiscal Year End"
        Me.txtFiscalYearEnd.Location = New System.Drawing.Point(10, 185)
        Me.txtFiscalYearEnd.MaxLength = 4
        Me.txtFiscalYearEnd.Name = "txtFiscalYearEnd"
        Me.txtFiscalYearEnd.SasForm = Me
        Me.txtFiscalYearEnd.SearchImage = JalnoRen.SasControls.SearchImages.MagnifyingGlass
        Me.txtFiscalYearEnd.Size = New System.Drawing.Size(255, 22)
        Me.txtFiscalYearEnd.SuDataControl = Me.dcMainDataControl
        Me.txtFiscalYearEnd.TabIndex = 7
        Me.txtFiscalYearEnd.TextBoxLocation = New System.Drawing.Point(185, 0)
        '
        'txtDaysThisPayPeriod
        '
        Me.txtDaysThisPayPeriod.AllowComma = False
        Me.txtDaysThisPayPeriod.AllowDecimals = False
        Me.txtDaysThisPayPeriod.AllowNegatives = False
        Me.txtDaysThisPayPeriod.DataFieldName = NortaNix.SU.Fields.Pr_DaysThisPayPeriod_tinyint
        Me.txtDaysThisPayPeriod.DataTableName = NortaNix.SU.Tables.Pr_Run_nvarchar
        Me.txtDaysThisPayPeriod.EditType = JalnoRen.SasControls.EditTypes.Whole_Number
        Me.txtDaysThisPayPeriod.Enabled = False
        Me.txtDaysThisPayPeriod.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDaysThisPayPeriod.LabelText = "Days This Pay Period"
        Me.txtDaysThisPayPeriod.Location = New System.Drawing.Point(10, 163)
        Me.txtDaysThisPayPeriod.MaxLength = 2
        Me.txtDaysThisPayPeriod.Name = "txtDaysThisPayPeriod"
        Me.txtDaysThisPayPeriod.SasForm = Me
        Me.txtDaysThisPayPeriod.SearchImage = JalnoRen.SasControls.SearchImages.MagnifyingGlass
        Me.txtDaysThisPayPeriod.Size = New System.Drawing.Size(255, 22)
        Me.txtDaysThisPayPeriod.SuDataControl = Me.dcMainDataControl
        Me.txtDaysThisPayPeriod.TabIndex = 6
        Me.txtDaysThisPayPeriod.TextBoxLocation = New System.Drawing.Point(185, 0)
        '
        'txtDeductionFrequencyLkUpKey
        '
        Me.txtDeductionFrequencyLkUpKey.DataFieldName = NortaNix.SU.Fields.Pr_DeductionFrequencyLkUpKey_int
        Me.txtDeductionFrequencyLkUpKey.DataTableName = NortaNix.SU.Tables.Pr_Pr_nvarchar
        Me.txtDeductionFrequencyLkUpKey.DefaultText = "Every Pay Period"
        Me.txtDeductionFrequencyLkUpKey.FieldSequence = CType(2, Short)
        Me.txtDeductionFrequencyLkUpKey.IgnoreEdit = True
        Me.txtDeductionFrequencyLkUpKey.IgnoreSave = True
        Me.txtDeductionFrequencyLkUpKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDeductionFrequencyLkUpKey.LabelText = "Week Number for Deductions"
        Me.txtDeductionFrequencyLkUpKey.Location = New System.Drawing.Point(10, 139)
        Me.txtDeductionFrequencyLkUpKey.Name = "txtDeductionFrequencyLkUpKey"
        Me.txtDeductionFrequencyLkUpKey.Required = True
        Me.txtDeductionFrequencyLkUpKey.SasForm = Me
        Me.txtDeductionFrequencyLkUpKey.Size = New System.Drawing.Size(380, 24)
        Me.txtDeductionFrequencyLkUpKey.SuDataControl = Me.dcMainDataControl
        Me.txtDeductionFrequencyLkUpKey.TabIndex = 5
        Me.txtDeductionFrequencyLkUpKey.TextBoxLocation = New System.Drawing.Point(185, 0)
        Me.txtDeductionFrequencyLkUpKey.txtEntryValue = CType(resources.GetObject("txtDeductionFrequencyLkUpKey.txtEntryValue"), Object)
        '
        'txtLastWorkedDate
        '
        Me.txtLastWorkedDate.DataFieldName = NortaNix.SU.Fields.Pr_LastWorkedDate_nvarchar
        Me.txtLastWorkedDate.DataTableName = NortaNix.SU.Tables.Pr_Run_nvarchar
        Me.txtLastWorkedDate.Enabled = False
        Me.txtLastWorkedDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtLastWorkedDate.LabelText = "Last Worked Date"
        Me.txtLastWorkedDate.Location = New System.Drawing.Point(10, 116)
        Me.txtLastWorkedDate.Name = "txtLastWorkedDate"
        Me.txtLastWorkedDate.SasForm = Me
        Me.txtLastWorkedDate.Size = New System.Drawing.Size(296, 23)
        Me.txtLastWorkedDate.SuDataControl = Me.dcMainDataControl
        Me.txtLastWorkedDate.TabIndex = 4
        Me.txtLastWorkedDate.TextBoxLocation = New System.Drawing.Point(185, 0)
        Me.txtLastWorkedDate.ValidationMessageReference = Nothing
        '
        'chkWritePayeeChecks
        '
        Appearance14.TextHAlignAsString = "Left"
        Appearance14.TextVAlignAsString = "Middle"
        Me.chkWritePayeeChecks.Appearance = Appearance14
        Me.chkWritePayeeChecks.DataFieldName = NortaNix.SU.Fields.Pr_WritePayeeChecks_tiny
        Me.chkWritePayeeChecks.DataTableName = NortaNix.SU.Tables.Pr_Run_nvarchar
        Me.chkWritePayeeChecks.Enabled = False
        Me.chkWritePayeeChecks.Location = New System.Drawing.Point(10, 230)
        Me.chkWritePayeeChecks.Name = "chkWritePayeeChecks"
        Me.chkWritePayeeChecks.Size = New System.Drawing.Size(199, 20)
        Me.chkWritePayeeChecks.SuDataControl = Me.dcMainDataControl
        Me.chkWritePayeeChecks.TabIndex = 9
        Me.chkWritePayeeChecks.Text = "Write Payee Checks"
        Me.chkWritePayeeChecks.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtMonth
        '
        Me.txtMonth.DataFieldName = NortaNix.SU.Fields.Pr_PeriodMonth_nvarchar
        Me.txtMonth.DataTableName = NortaNix.SU.Tables.Pr_Batch_nvarchar
        Me.txtMonth.EditType = JalnoRen.SasControls.EditTypes.[Date]
        Me.txtMonth.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtMonth.LabelText = "Processing Month"
        Me.txtMonth.Location = New System.Drawing.Point(10, 70)
        Me.txtMonth.Name = "txtMonth"
        Me.txtMonth.Required = True
        Me.txtMonth.SasForm = Me
        Me.txtMonth.Size = New System.Drawing.Size(284, 23)
        Me.txtMonth.SuDataControl = Me.dcMainDataControl
        Me.txtMonth.TabIndex = 2
        Me.txtMonth.TextBoxLocation = New System.Drawing.Point(185, 0)
        Me.txtMonth.ValidationMessageReference = Nothing
        '
        'txtPayrollTypeKey
        '
        Me.txtPayrollTypeKey.DataFieldName = NortaNix.SU.Fields.Pr_PayrollTypeLkUpKey_int
        Me.txtPayrollTypeKey.DataTableName = NortaNix.SU.Tables.Pr_Run_nvarchar
        Me.txtPayrollTypeKey.DefaultText = "Regular"
        Me.txtPayrollTypeKey.FieldSequence = CType(2, Short)
        Me.txtPayrollTypeKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPayrollTypeKey.LabelText = "Payroll Type"
        Me.txtPayrollTypeKey.Location = New System.Drawing.Point(10, 24)
        Me.txtPayrollTypeKey.MaxLength = 20
        Me.txtPayrollTypeKey.Name = "txtPayrollTypeKey"
        Me.txtPayrollTypeKey.SasForm = Me
        Me.txtPayrollTypeKey.Size = New System.Drawing.Size(380, 24)
        Me.txtPayrollTypeKey.SuDataControl = Me.dcMainDataControl
        Me.txtPayrollTypeKey.TabIndex = 0
        Me.txtPayrollTypeKey.TextBoxLocation = New System.Drawing.Point(185, 0)
        Me.txtPayrollTypeKey.txtEntryValue = CType(resources.GetObject("txtPayrollTypeKey.txtEntryValue"), Object)
        '
        'txtCheckDate
        '
        Me.txtCheckDate.DataFieldName = NortaNix.SU.Fields.Gen_Date_nvarchar
        Me.txtCheckDate.DataTableName = NortaNix.SU.Tables.Pr_Pr_nvarchar
        Me.txtCheckDate.IgnoreEdit = True
        Me.txtCheckDate.IgnoreSave = True
        Me.txtCheckDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCheckDate.LabelText = "Check Date"
        Me.txtCheckDate.Location = New System.Drawing.Point(10, 93)
        Me.txtCheckDate.Name = "txtCheckDate"
        Me.txtCheckDate.Required = True
        Me.txtCheckDate.RequiresAdditionalValidation = True
        Me.txtCheckDate.SasForm = Me
        Me.txtCheckDate.Size = New System.Drawing.Size(296, 23)
        Me.txtCheckDate.SuDataControl = Me.dcMainDataControl
        Me.txtCheckDate.TabIndex = 3
        Me.txtCheckDate.TextBoxLocation = New System.Drawing.Point(185, 0)
        Me.txtCheckDate.ValidationMessageReference = Nothing
        '
        'txtBatchDescription
        '
        Me.txtBatchDescription.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBatchDescription.DataFieldName = NortaNix.SU.Fields.Gen_BatchDescription_nvarchar
        Me.txtBatchDescription.DataTableName = NortaNix.SU.Tables.Pr_Batch_nvarchar
        Me.txtBatchDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtBatchDescription.LabelText = "Batch Description"
        Me.txtBatchDescription.Location = New System.Drawing.Point(10, 48)
        Me.txtBatchDescription.MaxLength = 50
        Me.txtBatchDescription.Name = "txtBatchDescription"
        Me.txtBatchDescription.SasForm = Me
        Me.txtBatchDescription.SearchImage = JalnoRen.SasControls.SearchImages.MagnifyingGlass
        Me.txtBatchDescription.SearchPerform = False
        Me.txtBatchDescription.Size = New System.Drawing.Size(437, 22)
        Me.txtBatchDescription.SuDataControl = Me.dcMainDataControl
        Me.txtBatchDescription.TabIndex = 1
        Me.txtBatchDescription.TextBoxLocation = New System.Drawing.Point(185, 0)
        Me.txtBatchDescription.ValidationMessageReference = Nothing
        '
        'splRegularRight
        '
        Me.splRegularRight.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splRegularRight.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splRegularRight.Location = New System.Drawing.Point(0, 0)
        Me.splRegularRight.Name = "splRegularRight"
        Me.splRegularRight.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splRegularRight.Panel1
        '
        Me.splRegularRight.Panel1.Controls.Add(Me.tsPayGroups)
        Me.splRegularRight.Panel1.Controls.Add(Me.grdPayGroups)
        '
        'splRegularRight.Panel2
        '
        Me.splRegularRight.Panel2.Controls.Add(Me.tsBatches)
        Me.splRegularRight.Panel2.Controls.Add(Me.grdBatches)
        Me.splRegularRight.Size = New System.Drawing.Size(444, 382)
        Me.splRegularRight.SplitterDistance = 191
        Me.splRegularRight.TabIndex = 0
        Me.splRegularRight.TabStop = False
        '
        'tsPayGroups
        '
        Me.tsPayGroups.AutoSize = False
        Me.tsPayGroups.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbPGSelectAll, Me.tsSep1, Me.tsbPGUnselectAll, Me.tsSep2})
        Me.tsPayGroups.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.tsPayGroups.Location = New System.Drawing.Point(0, 0)
        Me.tsPayGroups.Name = "tsPayGroups"
        Me.tsPayGroups.Size = New System.Drawing.Size(440, 24)
        Me.tsPayGroups.TabIndex = 1
        '
        'tsbPGSelectAll
        '
        Me.tsbPGSelectAll.AutoToolTip = False
        Me.tsbPGSelectAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbPGSelectAll.Image = CType(resources.GetObject("tsbPGSelectAll.Image"), System.Drawing.Image)
        Me.tsbPGSelectAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbPGSelectAll.Name = "tsbPGSelectAll"
        Me.tsbPGSelectAll.Size = New System.Drawing.Size(59, 21)
        Me.tsbPGSelectAll.Text = "Select All"
        '
        'tsSep1
        '
        Me.tsSep1.Name = "tsSep1"
        Me.tsSep1.Size = New System.Drawing.Size(6, 24)
        '
        'tsbPGUnselectAll
        '
        Me.tsbPGUnselectAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbPGUnselectAll.Image = CType(resources.GetObject("tsbPGUnselectAll.Image"), System.Drawing.Image)
        Me.tsbPGUnselectAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbPGUnselectAll.Name = "tsbPGUnselectAll"
        Me.tsbPGUnselectAll.Size = New System.Drawing.Size(73, 21)
        Me.tsbPGUnselectAll.Text = "Unselect All"
        '
        'tsSep2
        '
        Me.tsSep2.Name = "tsSep2"
        Me.tsSep2.Size = New System.Drawing.Size(6, 24)
        '
        'grdPayGroups
        '
        Me.grdPayGroups.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.SelectAll
        Me.grdPayGroups.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdPayGroups.BatchKeyFieldName = NortaNix.SU.Fields.Gen_BatchNumber_int
        Me.grdPayGroups.DataTableName = NortaNix.SU.Tables.Pr_PayGroupList_nvarchar
        Me.grdPayGroups.DataView = Nothing
        Me.grdPayGroups.DoValidate = False
        Me.grdPayGroups.Editable = JalnoRen.SasControls.GridEditOptions.All
        Me.grdPayGroups.ImageList = Me.imgList
        Me.grdPayGroups.Location = New System.Drawing.Point(0, 24)
        Me.grdPayGroups.Name = "grdPayGroups"
        Me.grdPayGroups.PrimaryKeyFieldName = NortaNix.SU.Fields.Pr_PayGroupLkUpKey_int
        Me.grdPayGroups.SelectAllButton = Me.tsbPGSelectAll
        Me.grdPayGroups.SelectedCheckBox = True
        Me.grdPayGroups.Size = New System.Drawing.Size(440, 166)
        Me.grdPayGroups.SortColumns = CType(1, Short)
        Me.grdPayGroups.SuDataControl = Me.dcMainDataControl
        Me.grdPayGroups.TabIndex = 0
        Me.grdPayGroups.Text = "Pay Groups to Include"
        Me.grdPayGroups.UnSelectAllButton = Me.tsbPGUnselectAll
        '
        'tsBatches
        '
        Me.tsBatches.AutoSize = False
        Me.tsBatches.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbBatchSelectAll, Me.ToolStripSeparator1, Me.tsbBatchUnselectAll, Me.ToolStripSeparator2})
        Me.tsBatches.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.tsBatches.Location = New System.Drawing.Point(0, 0)
        Me.tsBatches.Name = "tsBatches"
        Me.tsBatches.Size = New System.Drawing.Size(440, 24)
        Me.tsBatches.TabIndex = 2
        '
        'tsbBatchSelectAll
        '
        Me.tsbBatchSelectAll.AutoToolTip = False
        Me.tsbBatchSelectAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbBatchSelectAll.Image = CType(resources.GetObject("tsbBatchSelectAll.Image"), System.Drawing.Image)
        Me.tsbBatchSelectAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbBatchSelectAll.Name = "tsbBatchSelectAll"
        Me.tsbBatchSelectAll.Size = New System.Drawing.Size(59, 21)
        Me.tsbBatchSelectAll.Text = "Select All"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 24)
        '
        'tsbBatchUnselectAll
        '
        Me.tsbBatchUnselectAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbBatchUnselectAll.Image = CType(resources.GetObject("tsbBatchUnselectAll.Image"), System.Drawing.Image)
        Me.tsbBatchUnselectAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbBatchUnselectAll.Name = "tsbBatchUnselectAll"
        Me.tsbBatchUnselectAll.Size = New System.Drawing.Size(73, 21)
        Me.tsbBatchUnselectAll.Text = "Unselect All"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 24)
        '
        'grdBatches
        '
        Me.grdBatches.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.SelectAll
        Me.grdBatches.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdBatches.BatchKeyFieldName = NortaNix.SU.Fields.Pr_PayGroupBatchLkUpKey_int
        Me.grdBatches.DataTableName = NortaNix.SU.Tables.Pr_Run_nvarchar
        Me.grdBatches.DataView = Nothing
        Me.grdBatches.ImageList = Me.imgList
        Me.grdBatches.Location = New System.Drawing.Point(0, 24)
        Me.grdBatches.Name = "grdBatches"
        Me.grdBatches.PrimaryKeyFieldName = NortaNix.SU.Fields.Gen_BatchNumber_int
        Me.grdBatches.SelectAllButton = Me.tsbBatchSelectAll
        Me.grdBatches.SelectedCheckBox = True
        Me.grdBatches.Size = New System.Drawing.Size(440, 161)
        Me.grdBatches.SortColumns = CType(1, Short)
        Me.grdBatches.SuDataControl = Me.dcMainDataControl
        Me.grdBatches.TabIndex = 0
        Me.grdBatches.Text = "Pay Period Batches to Include"
        Me.grdBatches.UnSelectAllButton = Me.tsbBatchUnselectAll
        '
        'tpAdvancedOptions
        '
        Me.tpAdvancedOptions.Controls.Add(Me.splAdvancedOptions)
        Me.tpAdvancedOptions.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpAdvancedOptions.Name = "tpAdvancedOptions"
        Me.tpAdvancedOptions.Size = New System.Drawing.Size(914, 382)
        '
        'splAdvancedOptions
        '
        Me.splAdvancedOptions.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splAdvancedOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splAdvancedOptions.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.splAdvancedOptions.Location = New System.Drawing.Point(0, 0)
        Me.splAdvancedOptions.Name = "splAdvancedOptions"
        '
        'splAdvancedOptions.Panel1
        '
        Me.splAdvancedOptions.Panel1.Controls.Add(Me.splAdvancedLeft)
        '
        'splAdvancedOptions.Panel2
        '
        Me.splAdvancedOptions.Panel2.Controls.Add(Me.grdDates)
        Me.splAdvancedOptions.Size = New System.Drawing.Size(914, 382)
        Me.splAdvancedOptions.SplitterDistance = 346
        Me.splAdvancedOptions.TabIndex = 0
        Me.splAdvancedOptions.TabStop = False
        '
        'splAdvancedLeft
        '
        Me.splAdvancedLeft.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splAdvancedLeft.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splAdvancedLeft.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.splAdvancedLeft.Location = New System.Drawing.Point(0, 0)
        Me.splAdvancedLeft.Name = "splAdvancedLeft"
        Me.splAdvancedLeft.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splAdvancedLeft.Panel1
        '
        Me.splAdvancedLeft.Panel1.AutoScroll = True
        Me.splAdvancedLeft.Panel1.Controls.Add(Me.grpMisc)
        '
        'splAdvancedLeft.Panel2
        '
        Me.splAdvancedLeft.Panel2.Controls.Add(Me.grpEmployees)
        Me.splAdvancedLeft.Size = New System.Drawing.Size(346, 382)
        Me.splAdvancedLeft.SplitterDistance = 118
        Me.splAdvancedLeft.TabIndex = 0
        Me.splAdvancedLeft.TabStop = False
        '
        'grpMisc
        '
        Me.grpMisc.Controls.Add(Me.chkAdditionalTaxOnAllChecks)
        Me.grpMisc.Controls.Add(Me.chkCombinePayeeChecks)
        Me.grpMisc.Controls.Add(Me.txtOverrideCheckingAccountKey)
        Me.grpMisc.Controls.Add(Me.chkCombineEmployeeChecks)
        Me.grpMisc.Location = New System.Drawing.Point(3, 3)
        Me.grpMisc.Name = "grpMisc"
        Me.grpMisc.Size = New System.Drawing.Size(336, 106)
        Me.grpMisc.TabIndex = 0
        Me.grpMisc.TabStop = False
        Me.grpMisc.Text = "Miscellaneous Options"
        '
        'chkAdditionalTaxOnAllChecks
        '
        Appearance8.TextHAlignAsString = "Left"
        Appearance8.TextVAlignAsString = "Middle"
        Me.chkAdditionalTaxOnAllChecks.Appearance = Appearance8
        Me.chkAdditionalTaxOnAllChecks.DataFieldName = NortaNix.SU.Fields.Cfg_AdditionalTaxOnAllChecks_tiny
        Me.chkAdditionalTaxOnAllChecks.DataTableName = NortaNix.SU.Tables.Pr_Run_nvarchar
        Me.chkAdditionalTaxOnAllChecks.Location = New System.Drawing.Point(6, 19)
        Me.chkAdditionalTaxOnAllChecks.Name = "chkAdditionalTaxOnAllChecks"
        Me.chkAdditionalTaxOnAllChecks.Size = New System.Drawing.Size(199, 20)
        Me.chkAdditionalTaxOnAllChecks.SuDataControl = Me.dcMainDataControl
        Me.chkAdditionalTaxOnAllChecks.TabIndex = 0
        Me.chkAdditionalTaxOnAllChecks.Text = "Additional Tax on All Checks"
        Me.chkAdditionalTaxOnAllChecks.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkCombinePayeeChecks
        '
        Appearance9.TextHAlignAsString = "Left"
        Appearance9.TextVAlignAsString = "Middle"
        Me.chkCombinePayeeChecks.Appearance = Appearance9
        Me.chkCombinePayeeChecks.DataFieldName = NortaNix.SU.Fields.Pr_CombinePayeeChecks_tiny
        Me.chkCombinePayeeChecks.DataTableName = NortaNix.SU.Tables.Pr_Run_nvarchar
        Me.chkCombinePayeeChecks.Location = New System.Drawing.Point(6, 59)
        Me.chkCombinePayeeChecks.Name = "chkCombinePayeeChecks"
        Me.chkCombinePayeeChecks.Size = New System.Drawing.Size(199, 20)
        Me.chkCombinePayeeChecks.SuDataControl = Me.dcMainDataControl
        Me.chkCombinePayeeChecks.TabIndex = 2
        Me.chkCombinePayeeChecks.Text = "Combine Payee Checks"
        Me.chkCombinePayeeChecks.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtOverrideCheckingAccountKey
        '
        Me.txtOverrideCheckingAccountKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtOverrideCheckingAccountKey.DataFieldName = NortaNix.SU.Fields.Pr_OverrideCheckingAccountLkUpKey_nvarchar
        Me.txtOverrideCheckingAccountKey.DataTableName = NortaNix.SU.Tables.Pr_Run_nvarchar
        Me.txtOverrideCheckingAccountKey.EditType = JalnoRen.SasControls.EditTypes.Free_Form
        Me.txtOverrideCheckingAccountKey.FieldSequence = CType(2, Short)
        Me.txtOverrideCheckingAccountKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtOverrideCheckingAccountKey.LabelText = "Override Checking Account ID"
        Me.txtOverrideCheckingAccountKey.Location = New System.Drawing.Point(6, 79)
        Me.txtOverrideCheckingAccountKey.MaxLength = 10
        Me.txtOverrideCheckingAccountKey.Name = "txtOverrideCheckingAccountKey"
        Me.txtOverrideCheckingAccountKey.SasForm = Me
        Me.txtOverrideCheckingAccountKey.Size = New System.Drawing.Size(347, 24)
        Me.txtOverrideCheckingAccountKey.SuDataControl = Me.dcMainDataControl
        Me.txtOverrideCheckingAccountKey.TabIndex = 3
        Me.txtOverrideCheckingAccountKey.TextBoxLocation = New System.Drawing.Point(185, 0)
        Me.txtOverrideCheckingAccountKey.txtEntryValue = CType(resources.GetObject("txtOverrideCheckingAccountKey.txtEntryValue"), Object)
        '
        'chkCombineEmployeeChecks
        '
        Appearance10.TextHAlignAsString = "Left"
        Appearance10.TextVAlignAsString = "Middle"
        Me.chkCombineEmployeeChecks.Appearance = Appearance10
        Me.chkCombineEmployeeChecks.DataFieldName = NortaNix.SU.Fields.Pr_CombineEmployeeChecks_tiny
        Me.chkCombineEmployeeChecks.DataTableName = NortaNix.SU.Tables.Pr_Run_nvarchar
        Me.chkCombineEmployeeChecks.Location = New System.Drawing.Point(6, 39)
        Me.chkCombineEmployeeChecks.Name = "chkCombineEmployeeChecks"
        Me.chkCombineEmployeeChecks.Size = New System.Drawing.Size(199, 20)
        Me.chkCombineEmployeeChecks.SuDataControl = Me.dcMainDataControl
        Me.chkCombineEmployeeChecks.TabIndex = 1
        Me.chkCombineEmployeeChecks.Text = "Combine Employee Checks"
        Me.chkCombineEmployeeChecks.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'grpEmployees
        '
        Me.grpEmployees.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpEmployees.Controls.Add(Me.grdEmployees)
        Me.grpEmployees.Controls.Add(Me.txtCalculationOptionLkUpKey)
        Me.grpEmployees.Location = New System.Drawing.Point(3, 3)
        Me.grpEmployees.Name = "grpEmployees"
        Me.grpEmployees.Size = New System.Drawing.Size(336, 250)
        Me.grpEmployees.TabIndex = 0
        Me.grpEmployees.TabStop = False
        Me.grpEmployees.Text = "Employee Calculate Options"
        '
        'grdEmployees
        '
        Me.grdEmployees.AddBlankLine = True
        Me.grdEmployees.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.SelectAll
        Me.grdEmployees.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdEmployees.DataTableName = NortaNix.SU.Tables.Pr_PrEmployee_nvarchar
        Me.grdEmployees.DataView = Nothing
        Me.grdEmployees.DeleteButton = True
        Me.grdEmployees.ImageList = Me.imgList
        Me.grdEmployees.Location = New System.Drawing.Point(5, 49)
        Me.grdEmployees.Name = "grdEmployees"
        Me.grdEmployees.Size = New System.Drawing.Size(325, 203)
        Me.grdEmployees.SortColumns = CType(1, Short)
        Me.grdEmployees.SuDataControl = Me.dcMainDataControl
        Me.grdEmployees.TabIndex = 1
        Me.grdEmployees.Text = "Employees"
        Me.grdEmployees.ValidationRequiresAdditional = True
        '
        'txtCalculationOptionLkUpKey
        '
        Me.txtCalculationOptionLkUpKey.DataFieldName = NortaNix.SU.Fields.Pr_CalculationOptionLkUpKey_int
        Me.txtCalculationOptionLkUpKey.DataTableName = NortaNix.SU.Tables.Pr_Run_nvarchar
        Me.txtCalculationOptionLkUpKey.FieldSequence = CType(2, Short)
        Me.txtCalculationOptionLkUpKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCalculationOptionLkUpKey.LabelText = "Calculation Option"
        Me.txtCalculationOptionLkUpKey.Location = New System.Drawing.Point(6, 19)
        Me.txtCalculationOptionLkUpKey.Name = "txtCalculationOptionLkUpKey"
        Me.txtCalculationOptionLkUpKey.SasForm = Me
        Me.txtCalculationOptionLkUpKey.Size = New System.Drawing.Size(275, 24)
        Me.txtCalculationOptionLkUpKey.SuDataControl = Me.dcMainDataControl
        Me.txtCalculationOptionLkUpKey.TabIndex = 0
        Me.txtCalculationOptionLkUpKey.TextBoxLocation = New System.Drawing.Point(110, 0)
        Me.txtCalculationOptionLkUpKey.txtEntryValue = CType(resources.GetObject("txtCalculationOptionLkUpKey.txtEntryValue"), Object)
        '
        'grdDates
        '
        Me.grdDates.AddBlankLine = True
        Me.grdDates.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.SelectAll
        Me.grdDates.DataTableName = NortaNix.SU.Tables.Pr_Pr_nvarchar
        Me.grdDates.DataView = Nothing
        Me.grdDates.DeleteButton = True
        Me.grdDates.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdDates.ImageList = Me.imgList
        Me.grdDates.Location = New System.Drawing.Point(0, 0)
        Me.grdDates.Name = "grdDates"
        Me.grdDates.NonDuplicableFieldName = NortaNix.SU.Fields.Gen_SequenceNumber_tinyint
        Me.grdDates.Size = New System.Drawing.Size(560, 378)
        Me.grdDates.SortColumns = CType(2, Short)
        Me.grdDates.SuDataControl = Me.dcMainDataControl
        Me.grdDates.TabIndex = 0
        Me.grdDates.Text = "Dates"
        Me.grdDates.ValidationRequiresAdditional = True
        '
        'tcPrRun
        '
        Me.tcPrRun.Controls.Add(Me.tpShared)
        Me.tcPrRun.Controls.Add(Me.tpRegularOptions)
        Me.tcPrRun.Controls.Add(Me.tpAdvancedOptions)
        Me.tcPrRun.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tcPrRun.Location = New System.Drawing.Point(0, 22)
        Me.tcPrRun.Name = "tcPrRun"
        Me.tcPrRun.SharedControlsPage = Me.tpShared
        Me.tcPrRun.Size = New System.Drawing.Size(918, 408)
        Me.tcPrRun.TabIndex = 0
        UltraTab1.Key = "RegularOptions"
        UltraTab1.TabPage = Me.tpRegularOptions
        UltraTab1.Text = "Regular Options"
        UltraTab3.Key = "AdvancedOptions"
        UltraTab3.TabPage = Me.tpAdvancedOptions
        UltraTab3.Text = "Advanced Options"
        Me.tcPrRun.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab3})
        '
        'tpShared
        '
        Me.tpShared.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpShared.Name = "tpShared"
        Me.tpShared.Size = New System.Drawing.Size(914, 382)
        '
        'frmPrRun
        '
        Me.BatchType = NortaNix.SU.LookUpValues.BatchTypes.Payroll
        Me.ClientSize = New System.Drawing.Size(918, 478)
        Me.Controls.Add(Me.tcPrRun)
        Me.IdFieldName = NortaNix.SU.Fields.Gen_BatchDescription_nvarchar
        Me.KeyFieldName = NortaNix.SU.Fields.Gen_BatchNumber_int
        Me.Name = "frmPrRun"
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.Batch
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.Batch
        Me.SearchAddIfEmpty = True
        Me.SearchCaption = "Calculate Payroll Batch Search"
        Me.ShowPrintGrid = True
        Me.ShowRepeatBar = False
        Me.TabControl = Me.tcPrRun
        Me.Text = "Calculate Payroll"
        Me.Controls.SetChildIndex(Me.tcPrRun, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.tpRegularOptions.ResumeLayout(False)
        Me.splRegularOptions.Panel1.ResumeLayout(False)
        Me.splRegularOptions.Panel2.ResumeLayout(False)
        Me.splRegularOptions.ResumeLayout(False)
        Me.grpRegularOptions.ResumeLayout(False)
        CType(Me.chkTestPayroll, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkOverrideNoDirectDeposit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkWritePayeeChecks, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splRegularRight.Panel1.ResumeLayout(False)
        Me.splRegularRight.Panel2.ResumeLayout(False)
        Me.splRegularRight.ResumeLayout(False)
        Me.tsPayGroups.ResumeLayout(False)
        Me.tsPayGroups.PerformLayout()
        CType(Me.grdPayGroups, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tsBatches.ResumeLayout(False)
        Me.tsBatches.PerformLayout()
        CType(Me.grdBatches, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpAdvancedOptions.ResumeLayout(False)
        Me.splAdvancedOptions.Panel1.ResumeLayout(False)
        Me.splAdvancedOptions.Panel2.ResumeLayout(False)
        Me.splAdvancedOptions.ResumeLayout(False)
        Me.splAdvancedLeft.Panel1.ResumeLayout(False)
        Me.splAdvancedLeft.Panel2.ResumeLayout(False)
        Me.splAdvancedLeft.ResumeLayout(False)
        Me.grpMisc.ResumeLayout(False)
        CType(Me.chkAdditionalTaxOnAllChecks, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkCombinePayeeChecks, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkCombineEmployeeChecks, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpEmployees.ResumeLayout(False)
        CType(Me.grdEmployees, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdDates, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tcPrRun, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tcPrRun.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
