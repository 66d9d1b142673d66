Partial Class frmSuPurge
    Inherits JalnoRen.GUI.frmSuMaint

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSuPurge))
        Dim UltraTab5 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab26 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab27 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab28 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab29 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab30 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab31 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab32 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Me.tpSystem = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.panSU = New System.Windows.Forms.Panel
        Me.grpSuUsers = New System.Windows.Forms.GroupBox
        Me.lblSuUserCount = New System.Windows.Forms.Label
        Me.chkSuUsers = New JalnoRen.SasControls.SuCheckBox
        Me.grpSuPurge = New System.Windows.Forms.GroupBox
        Me.grpSystemLog = New System.Windows.Forms.GroupBox
        Me.lblSuSystemLogCount = New System.Windows.Forms.Label
        Me.chkSuSystemLog = New JalnoRen.SasControls.SuCheckBox
        Me.txtSuSystemLogDate = New JalnoRen.SasControls.SuDateEntry
        Me.grpUserActivity = New System.Windows.Forms.GroupBox
        Me.lblUserActivityTotal = New System.Windows.Forms.Label
        Me.chkSuUserActivity = New JalnoRen.SasControls.SuCheckBox
        Me.txtSuUserActvityDate = New JalnoRen.SasControls.SuDateEntry
        Me.grpSuAudit = New System.Windows.Forms.GroupBox
        Me.lblSuAuditEntries = New System.Windows.Forms.Label
        Me.chkSuAudit = New JalnoRen.SasControls.SuCheckBox
        Me.txtSuAuditDate = New JalnoRen.SasControls.SuDateEntry
        Me.tpGL = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.splGL = New JalnoRen.SasControls.suSplitter
        Me.splGlTop = New JalnoRen.SasControls.suSplitter
        Me.grpPurge = New System.Windows.Forms.GroupBox
        Me.grpGLAR = New System.Windows.Forms.GroupBox
        Me.lblGlArCount = New System.Windows.Forms.Label
        Me.txtGLArFiscalYearEnd = New JalnoRen.SasControls.SuComboEntry
        Me.chkGlAnnualReports = New JalnoRen.SasControls.SuCheckBox
        Me.grpGlAudit = New System.Windows.Forms.GroupBox
        Me.lblGlAuditCount = New System.Windows.Forms.Label
        Me.chkGlAuditDelete = New JalnoRen.SasControls.SuCheckBox
        Me.txtGLAuditDate = New JalnoRen.SasControls.SuDateEntry
        Me.grpGL = New System.Windows.Forms.GroupBox
        Me.lblGlReceivedFroms = New System.Windows.Forms.Label
        Me.chkGlReceivedFroms = New JalnoRen.SasControls.SuCheckBox
        Me.lblGlCheckTotal = New System.Windows.Forms.Label
        Me.txtGlCheckRecMonth = New JalnoRen.SasControls.SuComboEntry
        Me.chkGlClearedChecks = New JalnoRen.SasControls.SuCheckBox
        Me.chkGlFunds = New JalnoRen.SasControls.SuCheckBox
        Me.chkGlLaterYears = New JalnoRen.SasControls.SuCheckBox
        Me.grdFunds = New JalnoRen.SasControls.SuGrid
        Me.grdFundFiscalYears = New JalnoRen.SasControls.SuGrid
        Me.tpAP = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.panAP = New System.Windows.Forms.Panel
        Me.grpApPurge = New System.Windows.Forms.GroupBox
        Me.grpAp1099s = New System.Windows.Forms.GroupBox
        Me.txtAp1099Date = New JalnoRen.SasControls.SuComboEntry
        Me.lblAp1099s = New System.Windows.Forms.Label
        Me.chkAp1099s = New JalnoRen.SasControls.SuCheckBox
        Me.grpPurchaseOrders = New System.Windows.Forms.GroupBox
        Me.txtApPurchaseOrderMonth = New JalnoRen.SasControls.SuComboEntry
        Me.lblApRequisition = New System.Windows.Forms.Label
        Me.lblApPurchaseOrders = New System.Windows.Forms.Label
        Me.chkApPurchaseOrders = New JalnoRen.SasControls.SuCheckBox
        Me.grpApAudit = New System.Windows.Forms.GroupBox
        Me.lblApAuditCount = New System.Windows.Forms.Label
        Me.chkApAudit = New JalnoRen.SasControls.SuCheckBox
        Me.txtApAuditDate = New JalnoRen.SasControls.SuDateEntry
        Me.grpApInvoices = New System.Windows.Forms.GroupBox
        Me.txtApInvoicePurgeOption = New JalnoRen.SasControls.SuComboEntry
        Me.txtApInvoiceMonth = New JalnoRen.SasControls.SuComboEntry
        Me.lblApInvoices = New System.Windows.Forms.Label
        Me.chkApInvoices = New JalnoRen.SasControls.SuCheckBox
        Me.grpApDelete = New System.Windows.Forms.GroupBox
        Me.lblApShipToCount = New System.Windows.Forms.Label
        Me.lblApVendorCount = New System.Windows.Forms.Label
        Me.chkApVendors = New JalnoRen.SasControls.SuCheckBox
        Me.chkApShipTo = New JalnoRen.SasControls.SuCheckBox
        Me.tpPR = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.panPR = New System.Windows.Forms.Panel
        Me.splPR = New JalnoRen.SasControls.suSplitter
        Me.splPrTop = New JalnoRen.SasControls.suSplitter
        Me.grpPrDelete = New System.Windows.Forms.GroupBox
        Me.lblPrPayeeCount = New System.Windows.Forms.Label
        Me.chkPrPayees = New JalnoRen.SasControls.SuCheckBox
        Me.lblPrPayCodesCount = New System.Windows.Forms.Label
        Me.chkPrPayCodes = New JalnoRen.SasControls.SuCheckBox
        Me.lblPrDeductionCount = New System.Windows.Forms.Label
        Me.chkPrDeductions = New JalnoRen.SasControls.SuCheckBox
        Me.grdPrEmployees = New JalnoRen.SasControls.SuGrid
        Me.grpPrPurge = New System.Windows.Forms.GroupBox
        Me.grpPrW2s = New System.Windows.Forms.GroupBox
        Me.txtPrW2Date = New JalnoRen.SasControls.SuComboEntry
        Me.lblPrW2Count = New System.Windows.Forms.Label
        Me.chkPrW2s = New JalnoRen.SasControls.SuCheckBox
        Me.grpPrWages = New System.Windows.Forms.GroupBox
        Me.txtPrFiscalYearEnd = New JalnoRen.SasControls.SuComboEntry
        Me.lblPrWagesCount = New System.Windows.Forms.Label
        Me.chkPrWages = New JalnoRen.SasControls.SuCheckBox
        Me.grpPrAudit = New System.Windows.Forms.GroupBox
        Me.lblPrAuditEntries = New System.Windows.Forms.Label
        Me.chkPrAudit = New JalnoRen.SasControls.SuCheckBox
        Me.txtPrAuditDate = New JalnoRen.SasControls.SuDateEntry
        Me.grpPrTimeCards = New System.Windows.Forms.GroupBox
        Me.txtPrTCMonth = New JalnoRen.SasControls.SuComboEntry
        Me.lblPrTCCount = New System.Windows.Forms.Label
        Me.chkPrTC = New JalnoRen.SasControls.SuCheckBox
        Me.grpPrPPE = New System.Windows.Forms.GroupBox
        Me.txtPrPPEMonth = New JalnoRen.SasControls.SuComboEntry
        Me.lblPrPPECount = New System.Windows.Forms.Label
        Me.chkPrPPE = New JalnoRen.SasControls.SuCheckBox
        Me.grpPrAdjustments = New System.Windows.Forms.GroupBox
        Me.txtPrDedAdjMonth = New JalnoRen.SasControls.SuComboEntry
        Me.lblPrDedAdjCount = New System.Windows.Forms.Label
        Me.chkPrDedAdj = New JalnoRen.SasControls.SuCheckBox
        Me.grpPrRecords = New System.Windows.Forms.GroupBox
        Me.txtPrPurgeOption = New JalnoRen.SasControls.SuComboEntry
        Me.txtPrProcessingMonth = New JalnoRen.SasControls.SuComboEntry
        Me.lblPrRecords = New System.Windows.Forms.Label
        Me.chkPrRecords = New JalnoRen.SasControls.SuCheckBox
        Me.tpHR = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.panHR = New System.Windows.Forms.Panel
        Me.chkHrClear = New JalnoRen.SasControls.SuCheckBox
        Me.grpHrPurge = New System.Windows.Forms.GroupBox
        Me.grpHrTraining = New System.Windows.Forms.GroupBox
        Me.grdTrainingEvents = New JalnoRen.SasControls.SuGrid
        Me.chkHrTraining = New JalnoRen.SasControls.SuCheckBox
        Me.txtHrTrainingDate = New JalnoRen.SasControls.SuDateEntry
        Me.grpHrAudits = New System.Windows.Forms.GroupBox
        Me.lblHrAuditEntries = New System.Windows.Forms.Label
        Me.chkHRAudits = New JalnoRen.SasControls.SuCheckBox
        Me.txtHrAuditDate = New JalnoRen.SasControls.SuDateEntry
        Me.grpHrBenefits = New System.Windows.Forms.GroupBox
        Me.txtHrBenefitsDate = New JalnoRen.SasControls.SuDateEntry
        Me.lblHrBenefitCount = New System.Windows.Forms.Label
        Me.chkHRBenefits = New JalnoRen.SasControls.SuCheckBox
        Me.grpHrChecklists = New System.Windows.Forms.GroupBox
        Me.txtHrChkLstDate = New JalnoRen.SasControls.SuDateEntry
        Me.lblHrChecklistCount = New System.Windows.Forms.Label
        Me.chkHRChecklists = New JalnoRen.SasControls.SuCheckBox
        Me.tpNG = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.panNG = New System.Windows.Forms.Panel
        Me.chkNgClear = New JalnoRen.SasControls.SuCheckBox
        Me.grpNgPurge = New System.Windows.Forms.GroupBox
        Me.grpNgAudit = New System.Windows.Forms.GroupBox
        Me.lblNgAuditCount = New System.Windows.Forms.Label
        Me.chkNgAudit = New JalnoRen.SasControls.SuCheckBox
        Me.txtNgAuditDate = New JalnoRen.SasControls.SuDateEntry
        Me.grpNgPackages = New System.Windows.Forms.GroupBox
        Me.txtNgPackageYear = New JalnoRen.SasControls.SuComboEntry
        Me.lblNgPackageCount = New System.Windows.Forms.Label
        Me.chkNgPackage = New JalnoRen.SasControls.SuCheckBox
        Me.tpFA = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.panFA = New System.Windows.Forms.Panel
        Me.chkFaClear = New JalnoRen.SasControls.SuCheckBox
        Me.grpFaPurge = New System.Windows.Forms.GroupBox
        Me.grpFaAudit = New System.Windows.Forms.GroupBox
        Me.lblFaAuditCount = New System.Windows.Forms.Label
        Me.chkFaAudit = New JalnoRen.SasControls.SuCheckBox
        Me.txtFaAuditDate = New JalnoRen.SasControls.SuDateEntry
        Me.grpFixedAssets = New System.Windows.Forms.GroupBox
        Me.txtFaDisposedMonth = New JalnoRen.SasControls.SuComboEntry
        Me.lblFaAssetCount = New System.Windows.Forms.Label
        Me.chkFADisposed = New JalnoRen.SasControls.SuCheckBox
        Me.tpRW = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.panRW = New System.Windows.Forms.Panel
        Me.grpRwPurge = New System.Windows.Forms.GroupBox
        Me.grpRwAudit = New System.Windows.Forms.GroupBox
        Me.lblRwAuditCount = New System.Windows.Forms.Label
        Me.chkRwAudit = New JalnoRen.SasControls.SuCheckBox
        Me.txtRwAuditDate = New JalnoRen.SasControls.SuDateEntry
        Me.tpProgress = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.grdPurgeProcess = New JalnoRen.SasControls.SuGrid
        Me.tcMain = New Infragistics.Win.UltraWinTabControl.UltraTabControl
        Me.tcMainShared = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
        Me.tpSystem.SuspendLayout()
        Me.panSU.SuspendLayout()
        Me.grpSuUsers.SuspendLayout()
        CType(Me.chkSuUsers, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpSuPurge.SuspendLayout()
        Me.grpSystemLog.SuspendLayout()
        CType(Me.chkSuSystemLog, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpUserActivity.SuspendLayout()
        CType(Me.chkSuUserActivity, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpSuAudit.SuspendLayout()
        CType(Me.chkSuAudit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpGL.SuspendLayout()
        Me.splGL.Panel1.SuspendLayout()
        Me.splGL.Panel2.SuspendLayout()
        Me.splGL.SuspendLayout()
        Me.splGlTop.Panel1.SuspendLayout()
        Me.splGlTop.Panel2.SuspendLayout()
        Me.splGlTop.SuspendLayout()
        Me.grpPurge.SuspendLayout()
        Me.grpGLAR.SuspendLayout()
        CType(Me.chkGlAnnualReports, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpGlAudit.SuspendLayout()
        CType(Me.chkGlAuditDelete, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpGL.SuspendLayout()
        CType(Me.chkGlReceivedFroms, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkGlClearedChecks, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkGlFunds, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkGlLaterYears, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdFunds, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdFundFiscalYears, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpAP.SuspendLayout()
        Me.panAP.SuspendLayout()
        Me.grpApPurge.SuspendLayout()
        Me.grpAp1099s.SuspendLayout()
        CType(Me.chkAp1099s, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpPurchaseOrders.SuspendLayout()
        CType(Me.chkApPurchaseOrders, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpApAudit.SuspendLayout()
        CType(Me.chkApAudit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpApInvoices.SuspendLayout()
        CType(Me.chkApInvoices, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpApDelete.SuspendLayout()
        CType(Me.chkApVendors, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkApShipTo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpPR.SuspendLayout()
        Me.panPR.SuspendLayout()
        Me.splPR.Panel1.SuspendLayout()
        Me.splPR.Panel2.SuspendLayout()
        Me.splPR.SuspendLayout()
        Me.splPrTop.Panel1.SuspendLayout()
        Me.splPrTop.Panel2.SuspendLayout()
        Me.splPrTop.SuspendLayout()
        Me.grpPrDelete.SuspendLayout()
        CType(Me.chkPrPayees, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkPrPayCodes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkPrDeductions, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdPrEmployees, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpPrPurge.SuspendLayout()
        Me.grpPrW2s.SuspendLayout()
        CType(Me.chkPrW2s, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpPrWages.SuspendLayout()
        CType(Me.chkPrWages, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpPrAudit.SuspendLayout()
        CType(Me.chkPrAudit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpPrTimeCards.SuspendLayout()
        CType(Me.chkPrTC, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpPrPPE.SuspendLayout()
        CType(Me.chkPrPPE, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpPrAdjustments.SuspendLayout()
        CType(Me.chkPrDedAdj, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpPrRecords.SuspendLayout()
        CType(Me.chkPrRecords, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpHR.SuspendLayout()
        Me.panHR.SuspendLayout()
        CType(Me.chkHrClear, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpHrPurge.SuspendLayout()
        Me.grpHrTraining.SuspendLayout()
        CType(Me.grdTrainingEvents, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkHrTraining, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpHrAudits.SuspendLayout()
        CType(Me.chkHRAudits, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpHrBenefits.SuspendLayout()
        CType(Me.chkHRBenefits, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpHrChecklists.SuspendLayout()
        CType(Me.chkHRChecklists, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpNG.SuspendLayout()
        Me.panNG.SuspendLayout()
        CType(Me.chkNgClear, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpNgPurge.SuspendLayout()
        Me.grpNgAudit.SuspendLayout()
        CType(Me.chkNgAudit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpNgPackages.SuspendLayout()
        CType(Me.chkNgPackage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpFA.SuspendLayout()
        Me.panFA.SuspendLayout()
        CType(Me.chkFaClear, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpFaPurge.SuspendLayout()
        Me.grpFaAudit.SuspendLayout()
        CType(Me.chkFaAudit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpFixedAssets.SuspendLayout()
        CType(Me.chkFADisposed, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpRW.SuspendLayout()
        Me.panRW.SuspendLayout()
        Me.grpRwPurge.SuspendLayout()
        Me.grpRwAudit.SuspendLayout()
        CType(Me.chkRwAudit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpProgress.SuspendLayout()
        CType(Me.grdPurgeProcess, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tcMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tcMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.DataOption = JalnoRen.SasControls.DataOptions.Data
        Me.dcMainDataControl.ProcedureSelect = Global.NortaNix.SU.Procedures.[Select].PR_SELECT_PR_EMPLOYEES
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
        'tpSystem
        '
        Me.tpSystem.Controls.Add(Me.panSU)
        Me.tpSystem.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpSystem.Name = "tpSystem"
        Me.tpSystem.Size = New System.Drawing.Size(1004, 636)
        '
        'panSU
        '
        Me.panSU.AutoScroll = True
        Me.panSU.Controls.Add(Me.grpSuUsers)
        Me.panSU.Controls.Add(Me.grpSuPurge)
        Me.panSU.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panSU.Location = New System.Drawing.Point(0, 0)
        Me.panSU.Name = "panSU"
        Me.panSU.Size = New System.Drawing.Size(1004, 636)
        Me.panSU.TabIndex = 0
        '
        'grpSuUsers
        '
        Me.grpSuUsers.Controls.Add(Me.lblSuUserCount)
        Me.grpSuUsers.Controls.Add(Me.chkSuUsers)
        Me.grpSuUsers.Location = New System.Drawing.Point(11, 25)
        Me.grpSuUsers.Name = "grpSuUsers"
        Me.grpSuUsers.Size = New System.Drawing.Size(430, 64)
        Me.grpSuUsers.TabIndex = 0
        Me.grpSuUsers.TabStop = False
        Me.grpSuUsers.Text = "Delete Unused"
        '
        'lblSuUserCount
        '
        Me.lblSuUserCount.AutoSize = True
        Me.lblSuUserCount.Location = New System.Drawing.Point(26, 39)
        Me.lblSuUserCount.Name = "lblSuUserCount"
        Me.lblSuUserCount.Size = New System.Drawing.Size(87, 13)
        Me.lblSuUserCount.TabIndex = 7
        Me.lblSuUserCount.Text = "Inactive Users: 0"
        '
        'chkSuUsers
        '
        Me.chkSuUsers.InSystemDataChangeFunctions = False
        Me.chkSuUsers.Location = New System.Drawing.Point(15, 19)
        Me.chkSuUsers.Name = "chkSuUsers"
        Me.chkSuUsers.Size = New System.Drawing.Size(123, 20)
        Me.chkSuUsers.TabIndex = 0
        Me.chkSuUsers.Text = "Users"
        '
        'grpSuPurge
        '
        Me.grpSuPurge.Controls.Add(Me.grpSystemLog)
        Me.grpSuPurge.Controls.Add(Me.grpUserActivity)
        Me.grpSuPurge.Controls.Add(Me.grpSuAudit)
        Me.grpSuPurge.Location = New System.Drawing.Point(11, 97)
        Me.grpSuPurge.Name = "grpSuPurge"
        Me.grpSuPurge.Size = New System.Drawing.Size(430, 218)
        Me.grpSuPurge.TabIndex = 1
        Me.grpSuPurge.TabStop = False
        Me.grpSuPurge.Text = "Purge"
        '
        'grpSystemLog
        '
        Me.grpSystemLog.Controls.Add(Me.lblSuSystemLogCount)
        Me.grpSystemLog.Controls.Add(Me.chkSuSystemLog)
        Me.grpSystemLog.Controls.Add(Me.txtSuSystemLogDate)
        Me.grpSystemLog.Location = New System.Drawing.Point(15, 82)
        Me.grpSystemLog.Name = "grpSystemLog"
        Me.grpSystemLog.Size = New System.Drawing.Size(407, 57)
        Me.grpSystemLog.TabIndex = 1
        Me.grpSystemLog.TabStop = False
        '
        'lblSuSystemLogCount
        '
        Me.lblSuSystemLogCount.AutoSize = True
        Me.lblSuSystemLogCount.Location = New System.Drawing.Point(24, 34)
        Me.lblSuSystemLogCount.Name = "lblSuSystemLogCount"
        Me.lblSuSystemLogCount.Size = New System.Drawing.Size(78, 13)
        Me.lblSuSystemLogCount.TabIndex = 5
        Me.lblSuSystemLogCount.Text = "Total Entries: 0"
        '
        'chkSuSystemLog
        '
        Me.chkSuSystemLog.InSystemDataChangeFunctions = False
        Me.chkSuSystemLog.Location = New System.Drawing.Point(9, 14)
        Me.chkSuSystemLog.Name = "chkSuSystemLog"
        Me.chkSuSystemLog.Size = New System.Drawing.Size(129, 20)
        Me.chkSuSystemLog.TabIndex = 0
        Me.chkSuSystemLog.Text = "System Log"
        '
        'txtSuSystemLogDate
        '
        Me.txtSuSystemLogDate.DropDownButtonDisplayStyle = Infragistics.Win.ButtonDisplayStyle.Always
        Me.txtSuSystemLogDate.Editable = False
        Me.txtSuSystemLogDate.IgnoreEdit = True
        Me.txtSuSystemLogDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtSuSystemLogDate.LabelText = "Ending Date"
        Me.txtSuSystemLogDate.Location = New System.Drawing.Point(152, 13)
        Me.txtSuSystemLogDate.Name = "txtSuSystemLogDate"
        Me.txtSuSystemLogDate.SasForm = Me
        Me.txtSuSystemLogDate.Size = New System.Drawing.Size(249, 23)
        Me.txtSuSystemLogDate.SuDataControl = Me.dcMainDataControl
        Me.txtSuSystemLogDate.TabIndex = 1
        Me.txtSuSystemLogDate.TabStop = False
        Me.txtSuSystemLogDate.TextBoxLocation = New System.Drawing.Point(135, 0)
        Me.txtSuSystemLogDate.TextBoxReadOnly = True
        '
        'grpUserActivity
        '
        Me.grpUserActivity.Controls.Add(Me.lblUserActivityTotal)
        Me.grpUserActivity.Controls.Add(Me.chkSuUserActivity)
        Me.grpUserActivity.Controls.Add(Me.txtSuUserActvityDate)
        Me.grpUserActivity.Location = New System.Drawing.Point(15, 19)
        Me.grpUserActivity.Name = "grpUserActivity"
        Me.grpUserActivity.Size = New System.Drawing.Size(407, 57)
        Me.grpUserActivity.TabIndex = 0
        Me.grpUserActivity.TabStop = False
        '
        'lblUserActivityTotal
        '
        Me.lblUserActivityTotal.AutoSize = True
        Me.lblUserActivityTotal.Location = New System.Drawing.Point(24, 34)
        Me.lblUserActivityTotal.Name = "lblUserActivityTotal"
        Me.lblUserActivityTotal.Size = New System.Drawing.Size(78, 13)
        Me.lblUserActivityTotal.TabIndex = 5
        Me.lblUserActivityTotal.Text = "Total Entries: 0"
        '
        'chkSuUserActivity
        '
        Me.chkSuUserActivity.InSystemDataChangeFunctions = False
        Me.chkSuUserActivity.Location = New System.Drawing.Point(9, 14)
        Me.chkSuUserActivity.Name = "chkSuUserActivity"
        Me.chkSuUserActivity.Size = New System.Drawing.Size(129, 20)
        Me.chkSuUserActivity.TabIndex = 0
        Me.chkSuUserActivity.Text = "User Activity"
        '
        'txtSuUserActvityDate
        '
        Me.txtSuUserActvityDate.DropDownButtonDisplayStyle = Infragistics.Win.ButtonDisplayStyle.Always
        Me.txtSuUserActvityDate.Editable = False
        Me.txtSuUserActvityDate.IgnoreEdit = True
        Me.txtSuUserActvityDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtSuUserActvityDate.LabelText = "Ending Date"
        Me.txtSuUserActvityDate.Location = New System.Drawing.Point(152, 13)
        Me.txtSuUserActvityDate.Name = "txtSuUserActvityDate"
        Me.txtSuUserActvityDate.SasForm = Me
        Me.txtSuUserActvityDate.Size = New System.Drawing.Size(249, 23)
        Me.txtSuUserActvityDate.SuDataControl = Me.dcMainDataControl
        Me.txtSuUserActvityDate.TabIndex = 1
        Me.txtSuUserActvityDate.TabStop = False
        Me.txtSuUserActvityDate.TextBoxLocation = New System.Drawing.Point(135, 0)
        Me.txtSuUserActvityDate.TextBoxReadOnly = True
        '
        'grpSuAudit
        '
        Me.grpSuAudit.Controls.Add(Me.lblSuAuditEntries)
        Me.grpSuAudit.Controls.Add(Me.chkSuAudit)
        Me.grpSuAudit.Controls.Add(Me.txtSuAuditDate)
        Me.grpSuAudit.Location = New System.Drawing.Point(15, 145)
        Me.grpSuAudit.Name = "grpSuAudit"
        Me.grpSuAudit.Size = New System.Drawing.Size(407, 57)
        Me.grpSuAudit.TabIndex = 2
        Me.grpSuAudit.TabStop = False
        '
        'lblSuAuditEntries
        '
        Me.lblSuAuditEntries.AutoSize = True
        Me.lblSuAuditEntries.Location = New System.Drawing.Point(24, 34)
        Me.lblSuAuditEntries.Name = "lblSuAuditEntries"
        Me.lblSuAuditEntries.Size = New System.Drawing.Size(78, 13)
        Me.lblSuAuditEntries.TabIndex = 5
        Me.lblSuAuditEntries.Text = "Total Entries: 0"
        '
        'chkSuAudit
        '
        Me.chkSuAudit.InSystemDataChangeFunctions = False
        Me.chkSuAudit.Location = New System.Drawing.Point(9, 14)
        Me.chkSuAudit.Name = "chkSuAudit"
        Me.chkSuAudit.Size = New System.Drawing.Size(129, 20)
        Me.chkSuAudit.TabIndex = 0
        Me.chkSuAudit.Text = "Audit Records"
        '
        'txtSuAuditDate
        '
        Me.txtSuAuditDate.DropDownButtonDisplayStyle = Infragistics.Win.ButtonDisplayStyle.Always
        Me.txtSuAuditDate.Editable = False
        Me.txtSuAuditDate.IgnoreEdit = True
        Me.txtSuAuditDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtSuAuditDate.LabelText = "Ending Date"
        Me.txtSuAuditDate.Location = New System.Drawing.Point(152, 13)
        Me.txtSuAuditDate.Name = "txtSuAuditDate"
        Me.txtSuAuditDate.SasForm = Me
        Me.txtSuAuditDate.Size = New System.Drawing.Size(249, 23)
        Me.txtSuAuditDate.SuDataControl = Me.dcMainDataControl
        Me.txtSuAuditDate.TabIndex = 1
        Me.txtSuAuditDate.TabStop = False
        Me.txtSuAuditDate.TextBoxLocation = New System.Drawing.Point(135, 0)
        Me.txtSuAuditDate.TextBoxReadOnly = True
        '
        'tpGL
        '
        Me.tpGL.Controls.Add(Me.splGL)
        Me.tpGL.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpGL.Name = "tpGL"
        Me.tpGL.Size = New System.Drawing.Size(1004, 636)
        '
        'splGL
        '
        Me.splGL.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splGL.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splGL.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.splGL.Location = New System.Drawing.Point(0, 0)
        Me.splGL.Name = "splGL"
        Me.splGL.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splGL.Panel1
        '
        Me.splGL.Panel1.Controls.Add(Me.splGlTop)
        '
        'splGL.Panel2
        '
        Me.splGL.Panel2.Controls.Add(Me.grdFundFiscalYears)
        Me.splGL.Size = New System.Drawing.Size(1004, 636)
        Me.splGL.SplitterDistance = 311
        Me.splGL.TabIndex = 0
        Me.splGL.TabStop = False
        '
        'splGlTop
        '
        Me.splGlTop.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splGlTop.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splGlTop.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.splGlTop.Location = New System.Drawing.Point(0, 0)
        Me.splGlTop.Name = "splGlTop"
        '
        'splGlTop.Panel1
        '
        Me.splGlTop.Panel1.AutoScroll = True
        Me.splGlTop.Panel1.Controls.Add(Me.grpPurge)
        Me.splGlTop.Panel1.Controls.Add(Me.grpGL)
        '
        'splGlTop.Panel2
        '
        Me.splGlTop.Panel2.Controls.Add(Me.grdFunds)
        Me.splGlTop.Size = New System.Drawing.Size(1004, 311)
        Me.splGlTop.SplitterDistance = 440
        Me.splGlTop.TabIndex = 0
        Me.splGlTop.TabStop = False
        '
        'grpPurge
        '
        Me.grpPurge.Controls.Add(Me.grpGLAR)
        Me.grpPurge.Controls.Add(Me.grpGlAudit)
        Me.grpPurge.Location = New System.Drawing.Point(10, 162)
        Me.grpPurge.Name = "grpPurge"
        Me.grpPurge.Size = New System.Drawing.Size(423, 142)
        Me.grpPurge.TabIndex = 1
        Me.grpPurge.TabStop = False
        Me.grpPurge.Text = "Purge"
        '
        'grpGLAR
        '
        Me.grpGLAR.Controls.Add(Me.lblGlArCount)
        Me.grpGLAR.Controls.Add(Me.txtGLArFiscalYearEnd)
        Me.grpGLAR.Controls.Add(Me.chkGlAnnualReports)
        Me.grpGLAR.Location = New System.Drawing.Point(6, 15)
        Me.grpGLAR.Name = "grpGLAR"
        Me.grpGLAR.Size = New System.Drawing.Size(407, 56)
        Me.grpGLAR.TabIndex = 0
        Me.grpGLAR.TabStop = False
        '
        'lblGlArCount
        '
        Me.lblGlArCount.AutoSize = True
        Me.lblGlArCount.Location = New System.Drawing.Point(24, 34)
        Me.lblGlArCount.Name = "lblGlArCount"
        Me.lblGlArCount.Size = New System.Drawing.Size(78, 13)
        Me.lblGlArCount.TabIndex = 6
        Me.lblGlArCount.Text = "Total Entries: 0"
        '
        'txtGLArFiscalYearEnd
        '
        Me.txtGLArFiscalYearEnd.Editable = False
        Me.txtGLArFiscalYearEnd.EditType = JalnoRen.SasControls.EditTypes.Year
        Me.txtGLArFiscalYearEnd.IgnoreEdit = True
        Me.txtGLArFiscalYearEnd.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtGLArFiscalYearEnd.LabelText = "Fiscal Year End"
        Me.txtGLArFiscalYearEnd.Location = New System.Drawing.Point(145, 13)
        Me.txtGLArFiscalYearEnd.MaxLength = 4
        Me.txtGLArFiscalYearEnd.Name = "txtGLArFiscalYearEnd"
        Me.txtGLArFiscalYearEnd.SasForm = Me
        Me.txtGLArFiscalYearEnd.Size = New System.Drawing.Size(231, 23)
        Me.txtGLArFiscalYearEnd.SuDataControl = Me.dcMainDataControl
        Me.txtGLArFiscalYearEnd.TabIndex = 1
        Me.txtGLArFiscalYearEnd.TabStop = False
        Me.txtGLArFiscalYearEnd.TextBoxLocation = New System.Drawing.Point(135, 0)
        Me.txtGLArFiscalYearEnd.TextBoxReadOnly = True
        Me.txtGLArFiscalYearEnd.txtEntryValue = CType(resources.GetObject("txtGLArFiscalYearEnd.txtEntryValue"), Object)
        '
        'chkGlAnnualReports
        '
        Me.chkGlAnnualReports.InSystemDataChangeFunctions = False
        Me.chkGlAnnualReports.Location = New System.Drawing.Point(9, 14)
        Me.chkGlAnnualReports.Name = "chkGlAnnualReports"
        Me.chkGlAnnualReports.Size = New System.Drawing.Size(126, 20)
        Me.chkGlAnnualReports.TabIndex = 0
        Me.chkGlAnnualReports.Text = "Government Reports"
        '
        'grpGlAudit
        '
        Me.grpGlAudit.Controls.Add(Me.lblGlAuditCount)
        Me.grpGlAudit.Controls.Add(Me.chkGlAuditDelete)
        Me.grpGlAudit.Controls.Add(Me.txtGLAuditDate)
        Me.grpGlAudit.Location = New System.Drawing.Point(6, 79)
        Me.grpGlAudit.Name = "grpGlAudit"
        Me.grpGlAudit.Size = New System.Drawing.Size(407, 56)
        Me.grpGlAudit.TabIndex = 1
        Me.grpGlAudit.TabStop = False
        '
        'lblGlAuditCount
        '
        Me.lblGlAuditCount.AutoSize = True
        Me.lblGlAuditCount.Location = New System.Drawing.Point(24, 34)
        Me.lblGlAuditCount.Name = "lblGlAuditCount"
        Me.lblGlAuditCount.Size = New System.Drawing.Size(78, 13)
        Me.lblGlAuditCount.TabIndex = 5
        Me.lblGlAuditCount.Text = "Total Entries: 0"
        '
        'chkGlAuditDelete
        '
        Me.chkGlAuditDelete.InSystemDataChangeFunctions = False
        Me.chkGlAuditDelete.Location = New System.Drawing.Point(9, 14)
        Me.chkGlAuditDelete.Name = "chkGlAuditDelete"
        Me.chkGlAuditDelete.Size = New System.Drawing.Size(126, 20)
        Me.chkGlAuditDelete.TabIndex = 0
        Me.chkGlAuditDelete.Text = "Audit Records"
        '
        'txtGLAuditDate
        '
        Me.txtGLAuditDate.DropDownButtonDisplayStyle = Infragistics.Win.ButtonDisplayStyle.Always
        Me.txtGLAuditDate.Editable = False
        Me.txtGLAuditDate.IgnoreEdit = True
        Me.txtGLAuditDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtGLAuditDate.LabelText = "Ending Date"
        Me.txtGLAuditDate.Location = New System.Drawing.Point(145, 13)
        Me.txtGLAuditDate.Name = "txtGLAuditDate"
        Me.txtGLAuditDate.SasForm = Me
        Me.txtGLAuditDate.Size = New System.Drawing.Size(256, 23)
        Me.txtGLAuditDate.SuDataControl = Me.dcMainDataControl
        Me.txtGLAuditDate.TabIndex = 1
        Me.txtGLAuditDate.TabStop = False
        Me.txtGLAuditDate.TextBoxLocation = New System.Drawing.Point(135, 0)
        Me.txtGLAuditDate.TextBoxReadOnly = True
        '
        'grpGL
        '
        Me.grpGL.Controls.Add(Me.lblGlReceivedFroms)
        Me.grpGL.Controls.Add(Me.chkGlReceivedFroms)
        Me.grpGL.Controls.Add(Me.lblGlCheckTotal)
        Me.grpGL.Controls.Add(Me.txtGlCheckRecMonth)
        Me.grpGL.Controls.Add(Me.chkGlClearedChecks)
        Me.grpGL.Controls.Add(Me.chkGlFunds)
        Me.grpGL.Controls.Add(Me.chkGlLaterYears)
        Me.grpGL.Location = New System.Drawing.Point(9, 15)
        Me.grpGL.Name = "grpGL"
        Me.grpGL.Size = New System.Drawing.Size(424, 141)
        Me.grpGL.TabIndex = 0
        Me.grpGL.TabStop = False
        Me.grpGL.Text = "Delete Unused"
        '
        'lblGlReceivedFroms
        '
        Me.lblGlReceivedFroms.AutoSize = True
        Me.lblGlReceivedFroms.Location = New System.Drawing.Point(27, 79)
        Me.lblGlReceivedFroms.Name = "lblGlReceivedFroms"
        Me.lblGlReceivedFroms.Size = New System.Drawing.Size(137, 13)
        Me.lblGlReceivedFroms.TabIndex = 3
        Me.lblGlReceivedFroms.Text = "Inactive Received Froms: 0"
        '
        'chkGlReceivedFroms
        '
        Me.chkGlReceivedFroms.InSystemDataChangeFunctions = False
        Me.chkGlReceivedFroms.Location = New System.Drawing.Point(15, 59)
        Me.chkGlReceivedFroms.Name = "chkGlReceivedFroms"
        Me.chkGlReceivedFroms.Size = New System.Drawing.Size(126, 20)
        Me.chkGlReceivedFroms.TabIndex = 2
        Me.chkGlReceivedFroms.Text = "Received Froms"
        '
        'lblGlCheckTotal
        '
        Me.lblGlCheckTotal.AutoSize = True
        Me.lblGlCheckTotal.Location = New System.Drawing.Point(26, 115)
        Me.lblGlCheckTotal.Name = "lblGlCheckTotal"
        Me.lblGlCheckTotal.Size = New System.Drawing.Size(94, 13)
        Me.lblGlCheckTotal.TabIndex = 6
        Me.lblGlCheckTotal.Text = "Cleared Checks: 0"
        '
        'txtGlCheckRecMonth
        '
        Me.txtGlCheckRecMonth.Editable = False
        Me.txtGlCheckRecMonth.EditType = JalnoRen.SasControls.EditTypes.BalancePeriod
        Me.txtGlCheckRecMonth.IgnoreEdit = True
        Me.txtGlCheckRecMonth.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtGlCheckRecMonth.LabelText = "Ending Processing Month"
        Me.txtGlCheckRecMonth.Location = New System.Drawing.Point(152, 94)
        Me.txtGlCheckRecMonth.MaxLength = 7
        Me.txtGlCheckRecMonth.Name = "txtGlCheckRecMonth"
        Me.txtGlCheckRecMonth.SasForm = Me
        Me.txtGlCheckRecMonth.Size = New System.Drawing.Size(242, 23)
        Me.txtGlCheckRecMonth.SuDataControl = Me.dcMainDataControl
        Me.txtGlCheckRecMonth.TabIndex = 5
        Me.txtGlCheckRecMonth.TabStop = False
        Me.txtGlCheckRecMonth.TextBoxLocation = New System.Drawing.Point(135, 0)
        Me.txtGlCheckRecMonth.TextBoxReadOnly = True
        Me.txtGlCheckRecMonth.txtEntryValue = CType(resources.GetObject("txtGlCheckRecMonth.txtEntryValue"), Object)
        '
        'chkGlClearedChecks
        '
        Me.chkGlClearedChecks.InSystemDataChangeFunctions = False
        Me.chkGlClearedChecks.Location = New System.Drawing.Point(15, 95)
        Me.chkGlClearedChecks.Name = "chkGlClearedChecks"
        Me.chkGlClearedChecks.Size = New System.Drawing.Size(126, 20)
        Me.chkGlClearedChecks.TabIndex = 4
        Me.chkGlClearedChecks.Text = "Cleared Checks"
        '
        'chkGlFunds
        '
        Me.chkGlFunds.InSystemDataChangeFunctions = False
        Me.chkGlFunds.Location = New System.Drawing.Point(15, 19)
        Me.chkGlFunds.Name = "chkGlFunds"
        Me.chkGlFunds.Size = New System.Drawing.Size(126, 20)
        Me.chkGlFunds.TabIndex = 0
        Me.chkGlFunds.Text = "Funds"
        '
        'chkGlLaterYears
        '
        Me.chkGlLaterYears.InSystemDataChangeFunctions = False
        Me.chkGlLaterYears.Location = New System.Drawing.Point(15, 39)
        Me.chkGlLaterYears.Name = "chkGlLaterYears"
        Me.chkGlLaterYears.Size = New System.Drawing.Size(126, 20)
        Me.chkGlLaterYears.TabIndex = 1
        Me.chkGlLaterYears.Text = "Later Fiscal Years"
        '
        'grdFunds
        '
        Me.grdFunds.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.SU_SELECT_NO_INFO
        Me.grdFunds.DataTableName = NortaNix.SU.Tables.GL_FUNDS
        Me.grdFunds.DataView = Nothing
        Me.grdFunds.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdFunds.Editable = JalnoRen.SasControls.GridEditOptions.AddDelete
        Me.grdFunds.Location = New System.Drawing.Point(0, 0)
        Me.grdFunds.Name = "grdFunds"
        Me.grdFunds.SelectedCheckBox = True
        Me.grdFunds.Size = New System.Drawing.Size(556, 307)
        Me.grdFunds.SuDataControl = Me.dcMainDataControl
        Me.grdFunds.TabIndex = 0
        Me.grdFunds.Text = "Delete Unused Chart of Account Numbers"
        '
        'grdFundFiscalYears
        '
        Me.grdFundFiscalYears.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.SU_SELECT_NO_INFO
        Me.grdFundFiscalYears.DataTableName = NortaNix.SU.Tables.GL_FUND_FISCAL_YEARS
        Me.grdFundFiscalYears.DataView = Nothing
        Me.grdFundFiscalYears.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdFundFiscalYears.Location = New System.Drawing.Point(0, 0)
        Me.grdFundFiscalYears.Name = "grdFundFiscalYears"
        Me.grdFundFiscalYears.Size = New System.Drawing.Size(1000, 317)
        Me.grdFundFiscalYears.SuDataControl = Me.dcMainDataControl
        Me.grdFundFiscalYears.TabIndex = 0
        Me.grdFundFiscalYears.Text = "Funds/Fiscal Years"
        '
        'tpAP
        '
        Me.tpAP.Controls.Add(Me.panAP)
        Me.tpAP.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpAP.Name = "tpAP"
        Me.tpAP.Size = New System.Drawing.Size(1004, 636)
        '
        'panAP
        '
        Me.panAP.AutoScroll = True
        Me.panAP.Controls.Add(Me.grpApPurge)
        Me.panAP.Controls.Add(Me.grpApDelete)
        Me.panAP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panAP.Location = New System.Drawing.Point(0, 0)
        Me.panAP.Name = "panAP"
        Me.panAP.Size = New System.Drawing.Size(1004, 636)
        Me.panAP.TabIndex = 0
        '
        'grpApPurge
        '
        Me.grpApPurge.Controls.Add(Me.grpAp1099s)
        Me.grpApPurge.Controls.Add(Me.grpPurchaseOrders)
        Me.grpApPurge.Controls.Add(Me.grpApAudit)
        Me.grpApPurge.Controls.Add(Me.grpApInvoices)
        Me.grpApPurge.Location = New System.Drawing.Point(9, 126)
        Me.grpApPurge.Name = "grpApPurge"
        Me.grpApPurge.Size = New System.Drawing.Size(489, 323)
        Me.grpApPurge.TabIndex = 1
        Me.grpApPurge.TabStop = False
        Me.grpApPurge.Text = "Purge"
        '
        'grpAp1099s
        '
        Me.grpAp1099s.Controls.Add(Me.txtAp1099Date)
        Me.grpAp1099s.Controls.Add(Me.lblAp1099s)
        Me.grpAp1099s.Controls.Add(Me.chkAp1099s)
        Me.grpAp1099s.Location = New System.Drawing.Point(6, 19)
        Me.grpAp1099s.Name = "grpAp1099s"
        Me.grpAp1099s.Size = New System.Drawing.Size(470, 57)
        Me.grpAp1099s.TabIndex = 0
        Me.grpAp1099s.TabStop = False
        '
        'txtAp1099Date
        '
        Me.txtAp1099Date.Editable = False
        Me.txtAp1099Date.EditType = JalnoRen.SasControls.EditTypes.BalancePeriod
        Me.txtAp1099Date.IgnoreEdit = True
        Me.txtAp1099Date.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtAp1099Date.LabelText = "Ending Date"
        Me.txtAp1099Date.Location = New System.Drawing.Point(152, 13)
        Me.txtAp1099Date.MaxLength = 7
        Me.txtAp1099Date.Name = "txtAp1099Date"
        Me.txtAp1099Date.SasForm = Me
        Me.txtAp1099Date.Size = New System.Drawing.Size(242, 23)
        Me.txtAp1099Date.SuDataControl = Me.dcMainDataControl
        Me.txtAp1099Date.TabIndex = 1
        Me.txtAp1099Date.TabStop = False
        Me.txtAp1099Date.TextBoxLocation = New System.Drawing.Point(135, 0)
        Me.txtAp1099Date.TextBoxReadOnly = True
        Me.txtAp1099Date.txtEntryValue = CType(resources.GetObject("txtAp1099Date.txtEntryValue"), Object)
        '
        'lblAp1099s
        '
        Me.lblAp1099s.AutoSize = True
        Me.lblAp1099s.Location = New System.Drawing.Point(17, 34)
        Me.lblAp1099s.Name = "lblAp1099s"
        Me.lblAp1099s.Size = New System.Drawing.Size(75, 13)
        Me.lblAp1099s.TabIndex = 6
        Me.lblAp1099s.Text = "Total 1099s: 0"
        '
        'chkAp1099s
        '
        Me.chkAp1099s.InSystemDataChangeFunctions = False
        Me.chkAp1099s.Location = New System.Drawing.Point(9, 14)
        Me.chkAp1099s.Name = "chkAp1099s"
        Me.chkAp1099s.Size = New System.Drawing.Size(123, 20)
        Me.chkAp1099s.TabIndex = 0
        Me.chkAp1099s.Text = "Vendor 1099s"
        '
        'grpPurchaseOrders
        '
        Me.grpPurchaseOrders.Controls.Add(Me.txtApPurchaseOrderMonth)
        Me.grpPurchaseOrders.Controls.Add(Me.lblApRequisition)
        Me.grpPurchaseOrders.Controls.Add(Me.lblApPurchaseOrders)
        Me.grpPurchaseOrders.Controls.Add(Me.chkApPurchaseOrders)
        Me.grpPurchaseOrders.Location = New System.Drawing.Point(6, 163)
        Me.grpPurchaseOrders.Name = "grpPurchaseOrders"
        Me.grpPurchaseOrders.Size = New System.Drawing.Size(470, 72)
        Me.grpPurchaseOrders.TabIndex = 2
        Me.grpPurchaseOrders.TabStop = False
        '
        'txtApPurchaseOrderMonth
        '
        Me.txtApPurchaseOrderMonth.Editable = False
        Me.txtApPurchaseOrderMonth.EditType = JalnoRen.SasControls.EditTypes.BalancePeriod
        Me.txtApPurchaseOrderMonth.IgnoreEdit = True
        Me.txtApPurchaseOrderMonth.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtApPurchaseOrderMonth.LabelText = "Ending Processing Month"
        Me.txtApPurchaseOrderMonth.Location = New System.Drawing.Point(152, 13)
        Me.txtApPurchaseOrderMonth.MaxLength = 7
        Me.txtApPurchaseOrderMonth.Name = "txtApPurchaseOrderMonth"
        Me.txtApPurchaseOrderMonth.SasForm = Me
        Me.txtApPurchaseOrderMonth.Size = New System.Drawing.Size(242, 23)
        Me.txtApPurchaseOrderMonth.SuDataControl = Me.dcMainDataControl
        Me.txtApPurchaseOrderMonth.TabIndex = 1
        Me.txtApPurchaseOrderMonth.TabStop = False
        Me.txtApPurchaseOrderMonth.TextBoxLocation = New System.Drawing.Point(135, 0)
        Me.txtApPurchaseOrderMonth.TextBoxReadOnly = True
        Me.txtApPurchaseOrderMonth.txtEntryValue = CType(resources.GetObject("txtApPurchaseOrderMonth.txtEntryValue"), Object)
        '
        'lblApRequisition
        '
        Me.lblApRequisition.AutoSize = True
        Me.lblApRequisition.Location = New System.Drawing.Point(173, 49)
        Me.lblApRequisition.Name = "lblApRequisition"
        Me.lblApRequisition.Size = New System.Drawing.Size(103, 13)
        Me.lblApRequisition.TabIndex = 6
        Me.lblApRequisition.Text = "Total Requisitions: 0"
        '
        'lblApPurchaseOrders
        '
        Me.lblApPurchaseOrders.AutoSize = True
        Me.lblApPurchaseOrders.Location = New System.Drawing.Point(18, 49)
        Me.lblApPurchaseOrders.Name = "lblApPurchaseOrders"
        Me.lblApPurchaseOrders.Size = New System.Drawing.Size(125, 13)
        Me.lblApPurchaseOrders.TabIndex = 6
        Me.lblApPurchaseOrders.Text = "Total Purchase Orders: 0"
        '
        'chkApPurchaseOrders
        '
        Me.chkApPurchaseOrders.InSystemDataChangeFunctions = False
        Me.chkApPurchaseOrders.Location = New System.Drawing.Point(9, 14)
        Me.chkApPurchaseOrders.Name = "chkApPurchaseOrders"
        Me.chkApPurchaseOrders.Size = New System.Drawing.Size(123, 32)
        Me.chkApPurchaseOrders.TabIndex = 0
        Me.chkApPurchaseOrders.Text = "Purchase Orders/ Requisitions"
        '
        'grpApAudit
        '
        Me.grpApAudit.Controls.Add(Me.lblApAuditCount)
        Me.grpApAudit.Controls.Add(Me.chkApAudit)
        Me.grpApAudit.Controls.Add(Me.txtApAuditDate)
        Me.grpApAudit.Location = New System.Drawing.Point(6, 243)
        Me.grpApAudit.Name = "grpApAudit"
        Me.grpApAudit.Size = New System.Drawing.Size(470, 57)
        Me.grpApAudit.TabIndex = 4
        Me.grpApAudit.TabStop = False
        '
        'lblApAuditCount
        '
        Me.lblApAuditCount.AutoSize = True
        Me.lblApAuditCount.Location = New System.Drawing.Point(24, 34)
        Me.lblApAuditCount.Name = "lblApAuditCount"
        Me.lblApAuditCount.Size = New System.Drawing.Size(78, 13)
        Me.lblApAuditCount.TabIndex = 5
        Me.lblApAuditCount.Text = "Total Entries: 0"
        '
        'chkApAudit
        '
        Me.chkApAudit.InSystemDataChangeFunctions = False
        Me.chkApAudit.Location = New System.Drawing.Point(9, 14)
        Me.chkApAudit.Name = "chkApAudit"
        Me.chkApAudit.Size = New System.Drawing.Size(129, 20)
        Me.chkApAudit.TabIndex = 0
        Me.chkApAudit.Text = "Audit Records"
        '
        'txtApAuditDate
        '
        Me.txtApAuditDate.DropDownButtonDisplayStyle = Infragistics.Win.ButtonDisplayStyle.Always
        Me.txtApAuditDate.Editable = False
        Me.txtApAuditDate.IgnoreEdit = True
        Me.txtApAuditDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtApAuditDate.LabelText = "Ending Date"
        Me.txtApAuditDate.Location = New System.Drawing.Point(152, 13)
        Me.txtApAuditDate.Name = "txtApAuditDate"
        Me.txtApAuditDate.SasForm = Me
        Me.txtApAuditDate.Size = New System.Drawing.Size(254, 23)
        Me.txtApAuditDate.SuDataControl = Me.dcMainDataControl
        Me.txtApAuditDate.TabIndex = 1
        Me.txtApAuditDate.TabStop = False
        Me.txtApAuditDate.TextBoxLocation = New System.Drawing.Point(135, 0)
        Me.txtApAuditDate.TextBoxReadOnly = True
        '
        'grpApInvoices
        '
        Me.grpApInvoices.Controls.Add(Me.txtApInvoicePurgeOption)
        Me.grpApInvoices.Controls.Add(Me.txtApInvoiceMonth)
        Me.grpApInvoices.Controls.Add(Me.lblApInvoices)
        Me.grpApInvoices.Controls.Add(Me.chkApInvoices)
        Me.grpApInvoices.Location = New System.Drawing.Point(6, 84)
        Me.grpApInvoices.Name = "grpApInvoices"
        Me.grpApInvoices.Size = New System.Drawing.Size(470, 71)
        Me.grpApInvoices.TabIndex = 1
        Me.grpApInvoices.TabStop = False
        '
        'txtApInvoicePurgeOption
        '
        Me.txtApInvoicePurgeOption.Editable = False
        Me.txtApInvoicePurgeOption.IgnoreEdit = True
        Me.txtApInvoicePurgeOption.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtApInvoicePurgeOption.LabelText = "Purge Option"
        Me.txtApInvoicePurgeOption.Location = New System.Drawing.Point(152, 36)
        Me.txtApInvoicePurgeOption.Name = "txtApInvoicePurgeOption"
        Me.txtApInvoicePurgeOption.SasForm = Me
        Me.txtApInvoicePurgeOption.Size = New System.Drawing.Size(309, 24)
        Me.txtApInvoicePurgeOption.SuDataControl = Me.dcMainDataControl
        Me.txtApInvoicePurgeOption.TabIndex = 2
        Me.txtApInvoicePurgeOption.TabStop = False
        Me.txtApInvoicePurgeOption.TextBoxLocation = New System.Drawing.Point(135, 0)
        Me.txtApInvoicePurgeOption.TextBoxReadOnly = True
        Me.txtApInvoicePurgeOption.txtEntryValue = CType(resources.GetObject("txtApInvoicePurgeOption.txtEntryValue"), Object)
        '
        'txtApInvoiceMonth
        '
        Me.txtApInvoiceMonth.Editable = False
        Me.txtApInvoiceMonth.EditType = JalnoRen.SasControls.EditTypes.BalancePeriod
        Me.txtApInvoiceMonth.IgnoreEdit = True
        Me.txtApInvoiceMonth.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtApInvoiceMonth.LabelText = "Ending Processing Month"
        Me.txtApInvoiceMonth.Location = New System.Drawing.Point(152, 13)
        Me.txtApInvoiceMonth.MaxLength = 7
        Me.txtApInvoiceMonth.Name = "txtApInvoiceMonth"
        Me.txtApInvoiceMonth.SasForm = Me
        Me.txtApInvoiceMonth.Size = New System.Drawing.Size(242, 23)
        Me.txtApInvoiceMonth.SuDataControl = Me.dcMainDataControl
        Me.txtApInvoiceMonth.TabIndex = 1
        Me.txtApInvoiceMonth.TabStop = False
        Me.txtApInvoiceMonth.TextBoxLocation = New System.Drawing.Point(135, 0)
        Me.txtApInvoiceMonth.TextBoxReadOnly = True
        Me.txtApInvoiceMonth.txtEntryValue = CType(resources.GetObject("txtApInvoiceMonth.txtEntryValue"), Object)
        '
        'lblApInvoices
        '
        Me.lblApInvoices.AutoSize = True
        Me.lblApInvoices.Location = New System.Drawing.Point(17, 34)
        Me.lblApInvoices.Name = "lblApInvoices"
        Me.lblApInvoices.Size = New System.Drawing.Size(86, 13)
        Me.lblApInvoices.TabIndex = 6
        Me.lblApInvoices.Text = "Total Invoices: 0"
        '
        'chkApInvoices
        '
        Me.chkApInvoices.InSystemDataChangeFunctions = False
        Me.chkApInvoices.Location = New System.Drawing.Point(9, 14)
        Me.chkApInvoices.Name = "chkApInvoices"
        Me.chkApInvoices.Size = New System.Drawing.Size(123, 20)
        Me.chkApInvoices.TabIndex = 0
        Me.chkApInvoices.Text = "Invoices"
        '
        'grpApDelete
        '
        Me.grpApDelete.Controls.Add(Me.lblApShipToCount)
        Me.grpApDelete.Controls.Add(Me.lblApVendorCount)
        Me.grpApDelete.Controls.Add(Me.chkApVendors)
        Me.grpApDelete.Controls.Add(Me.chkApShipTo)
        Me.grpApDelete.Location = New System.Drawing.Point(9, 15)
        Me.grpApDelete.Name = "grpApDelete"
        Me.grpApDelete.Size = New System.Drawing.Size(489, 103)
        Me.grpApDelete.TabIndex = 0
        Me.grpApDelete.TabStop = False
        Me.grpApDelete.Text = "Delete Unused"
        '
        'lblApShipToCount
        '
        Me.lblApShipToCount.AutoSize = True
        Me.lblApShipToCount.Location = New System.Drawing.Point(24, 79)
        Me.lblApShipToCount.Name = "lblApShipToCount"
        Me.lblApShipToCount.Size = New System.Drawing.Size(149, 13)
        Me.lblApShipToCount.TabIndex = 8
        Me.lblApShipToCount.Text = "Inactive Ship To Addresses: 0"
        '
        'lblApVendorCount
        '
        Me.lblApVendorCount.AutoSize = True
        Me.lblApVendorCount.Location = New System.Drawing.Point(26, 39)
        Me.lblApVendorCount.Name = "lblApVendorCount"
        Me.lblApVendorCount.Size = New System.Drawing.Size(99, 13)
        Me.lblApVendorCount.TabIndex = 7
        Me.lblApVendorCount.Text = "Inactive Vendors: 0"
        '
        'chkApVendors
        '
        Me.chkApVendors.InSystemDataChangeFunctions = False
        Me.chkApVendors.Location = New System.Drawing.Point(15, 19)
        Me.chkApVendors.Name = "chkApVendors"
        Me.chkApVendors.Size = New System.Drawing.Size(123, 20)
        Me.chkApVendors.TabIndex = 0
        Me.chkApVendors.Text = "Vendors"
        '
        'chkApShipTo
        '
        Me.chkApShipTo.InSystemDataChangeFunctions = False
        Me.chkApShipTo.Location = New System.Drawing.Point(15, 59)
        Me.chkApShipTo.Name = "chkApShipTo"
        Me.chkApShipTo.Size = New System.Drawing.Size(123, 20)
        Me.chkApShipTo.TabIndex = 1
        Me.chkApShipTo.Text = "Ship To Addresses"
        '
        'tpPR
        '
        Me.tpPR.Controls.Add(Me.panPR)
        Me.tpPR.Location = New System.Drawing.Point(1, 23)
        Me.tpPR.Name = "tpPR"
        Me.tpPR.Size = New System.Drawing.Size(1004, 636)
        '
        'panPR
        '
        Me.panPR.AutoScroll = True
        Me.panPR.Controls.Add(Me.splPR)
        Me.panPR.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panPR.Location = New System.Drawing.Point(0, 0)
        Me.panPR.Name = "panPR"
        Me.panPR.Size = New System.Drawing.Size(1004, 636)
        Me.panPR.TabIndex = 0
        '
        'splPR
        '
        Me.splPR.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splPR.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splPR.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.splPR.Location = New System.Drawing.Point(0, 0)
        Me.splPR.Name = "splPR"
        Me.splPR.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splPR.Panel1
        '
        Me.splPR.Panel1.Controls.Add(Me.splPrTop)
        '
        'splPR.Panel2
        '
        Me.splPR.Panel2.Controls.Add(Me.grpPrPurge)
        Me.splPR.Size = New System.Drawing.Size(1004, 636)
        Me.splPR.SplitterDistance = 149
        Me.splPR.TabIndex = 0
        Me.splPR.TabStop = False
        '
        'splPrTop
        '
        Me.splPrTop.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splPrTop.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splPrTop.Location = New System.Drawing.Point(0, 0)
        Me.splPrTop.Name = "splPrTop"
        '
        'splPrTop.Panel1
        '
        Me.splPrTop.Panel1.Controls.Add(Me.grpPrDelete)
        '
        'splPrTop.Panel2
        '
        Me.splPrTop.Panel2.Controls.Add(Me.grdPrEmployees)
        Me.splPrTop.Size = New System.Drawing.Size(1004, 149)
        Me.splPrTop.SplitterDistance = 224
        Me.splPrTop.TabIndex = 0
        Me.splPrTop.TabStop = False
        '
        'grpPrDelete
        '
        Me.grpPrDelete.Controls.Add(Me.lblPrPayeeCount)
        Me.grpPrDelete.Controls.Add(Me.chkPrPayees)
        Me.grpPrDelete.Controls.Add(Me.lblPrPayCodesCount)
        Me.grpPrDelete.Controls.Add(Me.chkPrPayCodes)
        Me.grpPrDelete.Controls.Add(Me.lblPrDeductionCount)
        Me.grpPrDelete.Controls.Add(Me.chkPrDeductions)
        Me.grpPrDelete.Location = New System.Drawing.Point(9, 3)
        Me.grpPrDelete.Name = "grpPrDelete"
        Me.grpPrDelete.Size = New System.Drawing.Size(196, 139)
        Me.grpPrDelete.TabIndex = 0
        Me.grpPrDelete.TabStop = False
        Me.grpPrDelete.Text = "Delete Unused"
        '
        'lblPrPayeeCount
        '
        Me.lblPrPayeeCount.AutoSize = True
        Me.lblPrPayeeCount.Location = New System.Drawing.Point(22, 115)
        Me.lblPrPayeeCount.Name = "lblPrPayeeCount"
        Me.lblPrPayeeCount.Size = New System.Drawing.Size(95, 13)
        Me.lblPrPayeeCount.TabIndex = 11
        Me.lblPrPayeeCount.Text = "Inactive Payees: 0"
        '
        'chkPrPayees
        '
        Me.chkPrPayees.InSystemDataChangeFunctions = False
        Me.chkPrPayees.Location = New System.Drawing.Point(14, 95)
        Me.chkPrPayees.Name = "chkPrPayees"
        Me.chkPrPayees.Size = New System.Drawing.Size(123, 20)
        Me.chkPrPayees.TabIndex = 10
        Me.chkPrPayees.Text = "Payees"
        '
        'lblPrPayCodesCount
        '
        Me.lblPrPayCodesCount.AutoSize = True
        Me.lblPrPayCodesCount.Location = New System.Drawing.Point(23, 77)
        Me.lblPrPayCodesCount.Name = "lblPrPayCodesCount"
        Me.lblPrPayCodesCount.Size = New System.Drawing.Size(111, 13)
        Me.lblPrPayCodesCount.TabIndex = 9
        Me.lblPrPayCodesCount.Text = "Inactive Pay Codes: 0"
        '
        'chkPrPayCodes
        '
        Me.chkPrPayCodes.InSystemDataChangeFunctions = False
        Me.chkPrPayCodes.Location = New System.Drawing.Point(15, 57)
        Me.chkPrPayCodes.Name = "chkPrPayCodes"
        Me.chkPrPayCodes.Size = New System.Drawing.Size(123, 20)
        Me.chkPrPayCodes.TabIndex = 1
        Me.chkPrPayCodes.Text = "Pay Codes"
        '
        'lblPrDeductionCount
        '
        Me.lblPrDeductionCount.AutoSize = True
        Me.lblPrDeductionCount.Location = New System.Drawing.Point(23, 39)
        Me.lblPrDeductionCount.Name = "lblPrDeductionCount"
        Me.lblPrDeductionCount.Size = New System.Drawing.Size(114, 13)
        Me.lblPrDeductionCount.TabIndex = 7
        Me.lblPrDeductionCount.Text = "Inactive Deductions: 0"
        '
        'chkPrDeductions
        '
        Me.chkPrDeductions.InSystemDataChangeFunctions = False
        Me.chkPrDeductions.Location = New System.Drawing.Point(15, 19)
        Me.chkPrDeductions.Name = "chkPrDeductions"
        Me.chkPrDeductions.Size = New System.Drawing.Size(123, 20)
        Me.chkPrDeductions.TabIndex = 0
        Me.chkPrDeductions.Text = "Deductions"
        '
        'grdPrEmployees
        '
        Me.grdPrEmployees.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.SU_SELECT_NO_INFO
        Me.grdPrEmployees.DataTableName = NortaNix.SU.Tables.PR_EMPLOYEE_LISTING
        Me.grdPrEmployees.DataView = Nothing
        Me.grdPrEmployees.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdPrEmployees.Editable = JalnoRen.SasControls.GridEditOptions.AddDelete
        Me.grdPrEmployees.Location = New System.Drawing.Point(0, 0)
        Me.grdPrEmployees.Name = "grdPrEmployees"
        Me.grdPrEmployees.SelectedCheckBox = True
        Me.grdPrEmployees.Size = New System.Drawing.Size(772, 145)
        Me.grdPrEmployees.SuDataControl = Me.dcMainDataControl
        Me.grdPrEmployees.TabIndex = 0
        Me.grdPrEmployees.Text = "Delete Inactive Employees"
        '
        'grpPrPurge
        '
        Me.grpPrPurge.Controls.Add(Me.grpPrW2s)
        Me.grpPrPurge.Controls.Add(Me.grpPrWages)
        Me.grpPrPurge.Controls.Add(Me.grpPrAudit)
        Me.grpPrPurge.Controls.Add(Me.grpPrTimeCards)
        Me.grpPrPurge.Controls.Add(Me.grpPrPPE)
        Me.grpPrPurge.Controls.Add(Me.grpPrAdjustments)
        Me.grpPrPurge.Controls.Add(Me.grpPrRecords)
        Me.grpPrPurge.Location = New System.Drawing.Point(3, 3)
        Me.grpPrPurge.Name = "grpPrPurge"
        Me.grpPrPurge.Size = New System.Drawing.Size(522, 450)
        Me.grpPrPurge.TabIndex = 1
        Me.grpPrPurge.TabStop = False
        Me.grpPrPurge.Text = "Purge"
        '
        'grpPrW2s
        '
        Me.grpPrW2s.Controls.Add(Me.txtPrW2Date)
        Me.grpPrW2s.Controls.Add(Me.lblPrW2Count)
        Me.grpPrW2s.Controls.Add(Me.chkPrW2s)
        Me.grpPrW2s.Location = New System.Drawing.Point(6, 13)
        Me.grpPrW2s.Name = "grpPrW2s"
        Me.grpPrW2s.Size = New System.Drawing.Size(497, 57)
        Me.grpPrW2s.TabIndex = 0
        Me.grpPrW2s.TabStop = False
        '
        'txtPrW2Date
        '
        Me.txtPrW2Date.Editable = False
        Me.txtPrW2Date.EditType = JalnoRen.SasControls.EditTypes.BalancePeriod
        Me.txtPrW2Date.IgnoreEdit = True
        Me.txtPrW2Date.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPrW2Date.LabelText = "Ending Date"
        Me.txtPrW2Date.Location = New System.Drawing.Point(188, 14)
        Me.txtPrW2Date.MaxLength = 7
        Me.txtPrW2Date.Name = "txtPrW2Date"
        Me.txtPrW2Date.SasForm = Me
        Me.txtPrW2Date.Size = New System.Drawing.Size(242, 23)
        Me.txtPrW2Date.SuDataControl = Me.dcMainDataControl
        Me.txtPrW2Date.TabIndex = 1
        Me.txtPrW2Date.TabStop = False
        Me.txtPrW2Date.TextBoxLocation = New System.Drawing.Point(135, 0)
        Me.txtPrW2Date.TextBoxReadOnly = True
        Me.txtPrW2Date.txtEntryValue = CType(resources.GetObject("txtPrW2Date.txtEntryValue"), Object)
        '
        'lblPrW2Count
        '
        Me.lblPrW2Count.AutoSize = True
        Me.lblPrW2Count.Location = New System.Drawing.Point(17, 37)
        Me.lblPrW2Count.Name = "lblPrW2Count"
        Me.lblPrW2Count.Size = New System.Drawing.Size(68, 13)
        Me.lblPrW2Count.TabIndex = 6
        Me.lblPrW2Count.Text = "Total W2s: 0"
        '
        'chkPrW2s
        '
        Me.chkPrW2s.InSystemDataChangeFunctions = False
        Me.chkPrW2s.Location = New System.Drawing.Point(9, 14)
        Me.chkPrW2s.Name = "chkPrW2s"
        Me.chkPrW2s.Size = New System.Drawing.Size(123, 20)
        Me.chkPrW2s.TabIndex = 0
        Me.chkPrW2s.Text = "W2s/941s"
        '
        'grpPrWages
        '
        Me.grpPrWages.Controls.Add(Me.txtPrFiscalYearEnd)
        Me.grpPrWages.Controls.Add(Me.lblPrWagesCount)
        Me.grpPrWages.Controls.Add(Me.chkPrWages)
        Me.grpPrWages.Location = New System.Drawing.Point(6, 328)
        Me.grpPrWages.Name = "grpPrWages"
        Me.grpPrWages.Size = New System.Drawing.Size(503, 52)
        Me.grpPrWages.TabIndex = 5
        Me.grpPrWages.TabStop = False
        '
        'txtPrFiscalYearEnd
        '
        Me.txtPrFiscalYearEnd.Editable = False
        Me.txtPrFiscalYearEnd.EditType = JalnoRen.SasControls.EditTypes.Year
        Me.txtPrFiscalYearEnd.IgnoreEdit = True
        Me.txtPrFiscalYearEnd.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPrFiscalYearEnd.LabelText = "Fiscal Year End"
        Me.txtPrFiscalYearEnd.Location = New System.Drawing.Point(188, 10)
        Me.txtPrFiscalYearEnd.Name = "txtPrFiscalYearEnd"
        Me.txtPrFiscalYearEnd.SasForm = Me
        Me.txtPrFiscalYearEnd.Size = New System.Drawing.Size(219, 24)
        Me.txtPrFiscalYearEnd.SuDataControl = Me.dcMainDataControl
        Me.txtPrFiscalYearEnd.TabIndex = 1
        Me.txtPrFiscalYearEnd.TabStop = False
        Me.txtPrFiscalYearEnd.TextBoxLocation = New System.Drawing.Point(135, 0)
        Me.txtPrFiscalYearEnd.TextBoxReadOnly = True
        Me.txtPrFiscalYearEnd.txtEntryValue = CType(resources.GetObject("txtPrFiscalYearEnd.txtEntryValue"), Object)
        '
        'lblPrWagesCount
        '
        Me.lblPrWagesCount.AutoSize = True
        Me.lblPrWagesCount.Location = New System.Drawing.Point(17, 32)
        Me.lblPrWagesCount.Name = "lblPrWagesCount"
        Me.lblPrWagesCount.Size = New System.Drawing.Size(78, 13)
        Me.lblPrWagesCount.TabIndex = 6
        Me.lblPrWagesCount.Text = "Total Entries: 0"
        '
        'chkPrWages
        '
        Me.chkPrWages.InSystemDataChangeFunctions = False
        Me.chkPrWages.Location = New System.Drawing.Point(9, 12)
        Me.chkPrWages.Name = "chkPrWages"
        Me.chkPrWages.Size = New System.Drawing.Size(163, 20)
        Me.chkPrWages.TabIndex = 0
        Me.chkPrWages.Text = "Employee Wages"
        '
        'grpPrAudit
        '
        Me.grpPrAudit.Controls.Add(Me.lblPrAuditEntries)
        Me.grpPrAudit.Controls.Add(Me.chkPrAudit)
        Me.grpPrAudit.Controls.Add(Me.txtPrAuditDate)
        Me.grpPrAudit.Location = New System.Drawing.Point(6, 388)
        Me.grpPrAudit.Name = "grpPrAudit"
        Me.grpPrAudit.Size = New System.Drawing.Size(503, 52)
        Me.grpPrAudit.TabIndex = 6
        Me.grpPrAudit.TabStop = False
        '
        'lblPrAuditEntries
        '
        Me.lblPrAuditEntries.AutoSize = True
        Me.lblPrAuditEntries.Location = New System.Drawing.Point(24, 32)
        Me.lblPrAuditEntries.Name = "lblPrAuditEntries"
        Me.lblPrAuditEntries.Size = New System.Drawing.Size(78, 13)
        Me.lblPrAuditEntries.TabIndex = 5
        Me.lblPrAuditEntries.Text = "Total Entries: 0"
        '
        'chkPrAudit
        '
        Me.chkPrAudit.InSystemDataChangeFunctions = False
        Me.chkPrAudit.Location = New System.Drawing.Point(9, 12)
        Me.chkPrAudit.Name = "chkPrAudit"
        Me.chkPrAudit.Size = New System.Drawing.Size(163, 20)
        Me.chkPrAudit.TabIndex = 0
        Me.chkPrAudit.Text = "Audit Records"
        '
        'txtPrAuditDate
        '
        Me.txtPrAuditDate.DropDownButtonDisplayStyle = Infragistics.Win.ButtonDisplayStyle.Always
        Me.txtPrAuditDate.Editable = False
        Me.txtPrAuditDate.IgnoreEdit = True
        Me.txtPrAuditDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPrAuditDate.LabelText = "Ending Date"
        Me.txtPrAuditDate.Location = New System.Drawing.Point(188, 11)
        Me.txtPrAuditDate.Name = "txtPrAuditDate"
        Me.txtPrAuditDate.SasForm = Me
        Me.txtPrAuditDate.Size = New System.Drawing.Size(258, 23)
        Me.txtPrAuditDate.SuDataControl = Me.dcMainDataControl
        Me.txtPrAuditDate.TabIndex = 1
        Me.txtPrAuditDate.TabStop = False
        Me.txtPrAuditDate.TextBoxLocation = New System.Drawing.Point(135, 0)
        Me.txtPrAuditDate.TextBoxReadOnly = True
        '
        'grpPrTimeCards
        '
        Me.grpPrTimeCards.Controls.Add(Me.txtPrTCMonth)
        Me.grpPrTimeCards.Controls.Add(Me.lblPrTCCount)
        Me.grpPrTimeCards.Controls.Add(Me.chkPrTC)
        Me.grpPrTimeCards.Location = New System.Drawing.Point(6, 268)
        Me.grpPrTimeCards.Name = "grpPrTimeCards"
        Me.grpPrTimeCards.Size = New System.Drawing.Size(503, 52)
        Me.grpPrTimeCards.TabIndex = 4
        Me.grpPrTimeCards.TabStop = False
        '
        'txtPrTCMonth
        '
        Me.txtPrTCMonth.Editable = False
        Me.txtPrTCMonth.EditType = JalnoRen.SasControls.EditTypes.BalancePeriod
        Me.txtPrTCMonth.IgnoreEdit = True
        Me.txtPrTCMonth.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPrTCMonth.LabelText = "Ending Processing Month"
        Me.txtPrTCMonth.Location = New System.Drawing.Point(188, 11)
        Me.txtPrTCMonth.MaxLength = 7
        Me.txtPrTCMonth.Name = "txtPrTCMonth"
        Me.txtPrTCMonth.SasForm = Me
        Me.txtPrTCMonth.Size = New System.Drawing.Size(242, 23)
        Me.txtPrTCMonth.SuDataControl = Me.dcMainDataControl
        Me.txtPrTCMonth.TabIndex = 1
        Me.txtPrTCMonth.TabStop = False
        Me.txtPrTCMonth.TextBoxLocation = New System.Drawing.Point(135, 0)
        Me.txtPrTCMonth.TextBoxReadOnly = True
        Me.txtPrTCMonth.txtEntryValue = CType(resources.GetObject("txtPrTCMonth.txtEntryValue"), Object)
        '
        'lblPrTCCount
        '
        Me.lblPrTCCount.AutoSize = True
        Me.lblPrTCCount.Location = New System.Drawing.Point(17, 32)
        Me.lblPrTCCount.Name = "lblPrTCCount"
        Me.lblPrTCCount.Size = New System.Drawing.Size(78, 13)
        Me.lblPrTCCount.TabIndex = 6
        Me.lblPrTCCount.Text = "Total Entries: 0"
        '
        'chkPrTC
        '
        Me.chkPrTC.InSystemDataChangeFunctions = False
        Me.chkPrTC.Location = New System.Drawing.Point(9, 12)
        Me.chkPrTC.Name = "chkPrTC"
        Me.chkPrTC.Size = New System.Drawing.Size(163, 20)
        Me.chkPrTC.TabIndex = 0
        Me.chkPrTC.Text = "Time Cards"
        '
        'grpPrPPE
        '
        Me.grpPrPPE.Controls.Add(Me.txtPrPPEMonth)
        Me.grpPrPPE.Controls.Add(Me.lblPrPPECount)
        Me.grpPrPPE.Controls.Add(Me.chkPrPPE)
        Me.grpPrPPE.Location = New System.Drawing.Point(6, 148)
        Me.grpPrPPE.Name = "grpPrPPE"
        Me.grpPrPPE.Size = New System.Drawing.Size(503, 52)
        Me.grpPrPPE.TabIndex = 2
        Me.grpPrPPE.TabStop = False
        '
        'txtPrPPEMonth
        '
        Me.txtPrPPEMonth.Editable = False
        Me.txtPrPPEMonth.EditType = JalnoRen.SasControls.EditTypes.BalancePeriod
        Me.txtPrPPEMonth.IgnoreEdit = True
        Me.txtPrPPEMonth.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPrPPEMonth.LabelText = "Ending Processing Month"
        Me.txtPrPPEMonth.Location = New System.Drawing.Point(188, 11)
        Me.txtPrPPEMonth.MaxLength = 7
        Me.txtPrPPEMonth.Name = "txtPrPPEMonth"
        Me.txtPrPPEMonth.SasForm = Me
        Me.txtPrPPEMonth.Size = New System.Drawing.Size(242, 23)
        Me.txtPrPPEMonth.SuDataControl = Me.dcMainDataControl
        Me.txtPrPPEMonth.TabIndex = 1
        Me.txtPrPPEMonth.TabStop = False
        Me.txtPrPPEMonth.TextBoxLocation = New System.Drawing.Point(135, 0)
        Me.txtPrPPEMonth.TextBoxReadOnly = True
        Me.txtPrPPEMonth.txtEntryValue = CType(resources.GetObject("txtPrPPEMonth.txtEntryValue"), Object)
        '
        'lblPrPPECount
        '
        Me.lblPrPPECount.AutoSize = True
        Me.lblPrPPECount.Location = New System.Drawing.Point(17, 32)
        Me.lblPrPPECount.Name = "lblPrPPECount"
        Me.lblPrPPECount.Size = New System.Drawing.Size(78, 13)
        Me.lblPrPPECount.TabIndex = 6
        Me.lblPrPPECount.Text = "Total Entries: 0"
        '
        'chkPrPPE
        '
        Me.chkPrPPE.InSystemDataChangeFunctions = False
        Me.chkPrPPE.Location = New System.Drawing.Point(9, 12)
        Me.chkPrPPE.Name = "chkPrPPE"
        Me.chkPrPPE.Size = New System.Drawing.Size(163, 20)
        Me.chkPrPPE.TabIndex = 0
        Me.chkPrPPE.Text = "Pay Period/Absence Entries"
        '
        'grpPrAdjustments
        '
        Me.grpPrAdjustments.Controls.Add(Me.txtPrDedAdjMonth)
        Me.grpPrAdjustments.Controls.Add(Me.lblPrDedAdjCount)
        Me.grpPrAdjustments.Controls.Add(Me.chkPrDedAdj)
        Me.grpPrAdjustments.Location = New System.Drawing.Point(6, 208)
        Me.grpPrAdjustments.Name = "grpPrAdjustments"
        Me.grpPrAdjustments.Size = New System.Drawing.Size(503, 52)
        Me.grpPrAdjustments.TabIndex = 3
        Me.grpPrAdjustments.TabStop = False
        '
        'txtPrDedAdjMonth
        '
        Me.txtPrDedAdjMonth.Editable = False
        Me.txtPrDedAdjMonth.EditType = JalnoRen.SasControls.EditTypes.BalancePeriod
        Me.txtPrDedAdjMonth.IgnoreEdit = True
        Me.txtPrDedAdjMonth.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPrDedAdjMonth.LabelText = "Ending Processing Month"
        Me.txtPrDedAdjMonth.Location = New System.Drawing.Point(188, 11)
        Me.txtPrDedAdjMonth.MaxLength = 7
        Me.txtPrDedAdjMonth.Name = "txtPrDedAdjMonth"
        Me.txtPrDedAdjMonth.SasForm = Me
        Me.txtPrDedAdjMonth.Size = New System.Drawing.Size(242, 23)
        Me.txtPrDedAdjMonth.SuDataControl = Me.dcMainDataControl
        Me.txtPrDedAdjMonth.TabIndex = 1
        Me.txtPrDedAdjMonth.TabStop = False
        Me.txtPrDedAdjMonth.TextBoxLocation = New System.Drawing.Point(135, 0)
        Me.txtPrDedAdjMonth.TextBoxReadOnly = True
        Me.txtPrDedAdjMonth.txtEntryValue = CType(resources.GetObject("txtPrDedAdjMonth.txtEntryValue"), Object)
        '
        'lblPrDedAdjCount
        '
        Me.lblPrDedAdjCount.AutoSize = True
        Me.lblPrDedAdjCount.Location = New System.Drawing.Point(17, 32)
        Me.lblPrDedAdjCount.Name = "lblPrDedAdjCount"
        Me.lblPrDedAdjCount.Size = New System.Drawing.Size(78, 13)
        Me.lblPrDedAdjCount.TabIndex = 6
        Me.lblPrDedAdjCount.Text = "Total Entries: 0"
        '
        'chkPrDedAdj
        '
        Me.chkPrDedAdj.InSystemDataChangeFunctions = False
        Me.chkPrDedAdj.Location = New System.Drawing.Point(9, 12)
        Me.chkPrDedAdj.Name = "chkPrDedAdj"
        Me.chkPrDedAdj.Size = New System.Drawing.Size(163, 20)
        Me.chkPrDedAdj.TabIndex = 0
        Me.chkPrDedAdj.Text = "Deduction/Tax Adjustments"
        '
        'grpPrRecords
        '
        Me.grpPrRecords.Controls.Add(Me.txtPrPurgeOption)
        Me.grpPrRecords.Controls.Add(Me.txtPrProcessingMonth)
        Me.grpPrRecords.Controls.Add(Me.lblPrRecords)
        Me.grpPrRecords.Controls.Add(Me.chkPrRecords)
        Me.grpPrRecords.Location = New System.Drawing.Point(6, 78)
        Me.grpPrRecords.Name = "grpPrRecords"
        Me.grpPrRecords.Size = New System.Drawing.Size(503, 62)
        Me.grpPrRecords.TabIndex = 1
        Me.grpPrRecords.TabStop = False
        '
        'txtPrPurgeOption
        '
        Me.txtPrPurgeOption.Editable = False
        Me.txtPrPurgeOption.IgnoreEdit = True
        Me.txtPrPurgeOption.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPrPurgeOption.LabelText = "Purge Option"
        Me.txtPrPurgeOption.Location = New System.Drawing.Point(188, 34)
        Me.txtPrPurgeOption.Name = "txtPrPurgeOption"
        Me.txtPrPurgeOption.SasForm = Me
        Me.txtPrPurgeOption.Size = New System.Drawing.Size(309, 24)
        Me.txtPrPurgeOption.SuDataControl = Me.dcMainDataControl
        Me.txtPrPurgeOption.TabIndex = 2
        Me.txtPrPurgeOption.TabStop = False
        Me.txtPrPurgeOption.TextBoxLocation = New System.Drawing.Point(135, 0)
        Me.txtPrPurgeOption.TextBoxReadOnly = True
        Me.txtPrPurgeOption.txtEntryValue = CType(resources.GetObject("txtPrPurgeOption.txtEntryValue"), Object)
        '
        'txtPrProcessingMonth
        '
        Me.txtPrProcessingMonth.Editable = False
        Me.txtPrProcessingMonth.EditType = JalnoRen.SasControls.EditTypes.BalancePeriod
        Me.txtPrProcessingMonth.IgnoreEdit = True
        Me.txtPrProcessingMonth.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPrProcessingMonth.LabelText = "Ending Processing Month"
        Me.txtPrProcessingMonth.Location = New System.Drawing.Point(188, 11)
        Me.txtPrProcessingMonth.MaxLength = 7
        Me.txtPrProcessingMonth.Name = "txtPrProcessingMonth"
        Me.txtPrProcessingMonth.SasForm = Me
        Me.txtPrProcessingMonth.Size = New System.Drawing.Size(242, 23)
        Me.txtPrProcessingMonth.SuDataControl = Me.dcMainDataControl
        Me.txtPrProcessingMonth.TabIndex = 1
        Me.txtPrProcessingMonth.TabStop = False
        Me.txtPrProcessingMonth.TextBoxLocation = New System.Drawing.Point(135, 0)
        Me.txtPrProcessingMonth.TextBoxReadOnly = True
        Me.txtPrProcessingMonth.txtEntryValue = CType(resources.GetObject("txtPrProcessingMonth.txtEntryValue"), Object)
        '
        'lblPrRecords
        '
        Me.lblPrRecords.AutoSize = True
        Me.lblPrRecords.Location = New System.Drawing.Point(17, 32)
        Me.lblPrRecords.Name = "lblPrRecords"
        Me.lblPrRecords.Size = New System.Drawing.Size(78, 13)
        Me.lblPrRecords.TabIndex = 6
        Me.lblPrRecords.Text = "Total Entries: 0"
        '
        'chkPrRecords
        '
        Me.chkPrRecords.InSystemDataChangeFunctions = False
        Me.chkPrRecords.Location = New System.Drawing.Point(9, 12)
        Me.chkPrRecords.Name = "chkPrRecords"
        Me.chkPrRecords.Size = New System.Drawing.Size(163, 20)
        Me.chkPrRecords.TabIndex = 0
        Me.chkPrRecords.Text = "Payroll Records"
        '
        'tpHR
        '
        Me.tpHR.Controls.Add(Me.panHR)
        Me.tpHR.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpHR.Name = "tpHR"
        Me.tpHR.Size = New System.Drawing.Size(1004, 636)
        '
        'panHR
        '
        Me.panHR.AutoScroll = True
        Me.panHR.Controls.Add(Me.chkHrClear)
        Me.panHR.Controls.Add(Me.grpHrPurge)
        Me.panHR.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panHR.Location = New System.Drawing.Point(0, 0)
        Me.panHR.Name = "panHR"
        Me.panHR.Size = New System.Drawing.Size(1004, 636)
        Me.panHR.TabIndex = 0
        '
        'chkHrClear
        '
        Me.chkHrClear.InSystemDataChangeFunctions = False
        Me.chkHrClear.Location = New System.Drawing.Point(17, 26)
        Me.chkHrClear.Name = "chkHrClear"
        Me.chkHrClear.Size = New System.Drawing.Size(204, 20)
        Me.chkHrClear.TabIndex = 0
        Me.chkHrClear.Text = "Clear ALL Data for this Product"
        '
        'grpHrPurge
        '
        Me.grpHrPurge.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grpHrPurge.Controls.Add(Me.grpHrTraining)
        Me.grpHrPurge.Controls.Add(Me.grpHrAudits)
        Me.grpHrPurge.Controls.Add(Me.grpHrBenefits)
        Me.grpHrPurge.Controls.Add(Me.grpHrChecklists)
        Me.grpHrPurge.Location = New System.Drawing.Point(3, 52)
        Me.grpHrPurge.Name = "grpHrPurge"
        Me.grpHrPurge.Size = New System.Drawing.Size(988, 581)
        Me.grpHrPurge.TabIndex = 1
        Me.grpHrPurge.TabStop = False
        Me.grpHrPurge.Text = "Purge"
        '
        'grpHrTraining
        '
        Me.grpHrTraining.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grpHrTraining.Controls.Add(Me.grdTrainingEvents)
        Me.grpHrTraining.Controls.Add(Me.chkHrTraining)
        Me.grpHrTraining.Controls.Add(Me.txtHrTrainingDate)
        Me.grpHrTraining.Location = New System.Drawing.Point(6, 213)
        Me.grpHrTraining.Name = "grpHrTraining"
        Me.grpHrTraining.Size = New System.Drawing.Size(982, 365)
        Me.grpHrTraining.TabIndex = 3
        Me.grpHrTraining.TabStop = False
        '
        'grdTrainingEvents
        '
        Me.grdTrainingEvents.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.SU_SELECT_NO_INFO
        Me.grdTrainingEvents.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grdTrainingEvents.DataTableName = NortaNix.SU.Tables.HR_TRAINING_EVENT_LISTING
        Me.grdTrainingEvents.DataView = Nothing
        Me.grdTrainingEvents.Editable = JalnoRen.SasControls.GridEditOptions.AddDelete
        Me.grdTrainingEvents.Enabled = False
        Me.grdTrainingEvents.Location = New System.Drawing.Point(2, 40)
        Me.grdTrainingEvents.Name = "grdTrainingEvents"
        Me.grdTrainingEvents.SelectedCheckBox = True
        Me.grdTrainingEvents.Size = New System.Drawing.Size(976, 322)
        Me.grdTrainingEvents.SuDataControl = Me.dcMainDataControl
        Me.grdTrainingEvents.TabIndex = 2
        Me.grdTrainingEvents.Text = "Delete Training Events"
        '
        'chkHrTraining
        '
        Me.chkHrTraining.InSystemDataChangeFunctions = False
        Me.chkHrTraining.Location = New System.Drawing.Point(9, 12)
        Me.chkHrTraining.Name = "chkHrTraining"
        Me.chkHrTraining.Size = New System.Drawing.Size(163, 20)
        Me.chkHrTraining.TabIndex = 0
        Me.chkHrTraining.Text = "Training Events"
        '
        'txtHrTrainingDate
        '
        Me.txtHrTrainingDate.DropDownButtonDisplayStyle = Infragistics.Win.ButtonDisplayStyle.Always
        Me.txtHrTrainingDate.Editable = False
        Me.txtHrTrainingDate.IgnoreEdit = True
        Me.txtHrTrainingDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtHrTrainingDate.LabelText = "Ending Date"
        Me.txtHrTrainingDate.Location = New System.Drawing.Point(188, 11)
        Me.txtHrTrainingDate.Name = "txtHrTrainingDate"
        Me.txtHrTrainingDate.SasForm = Me
        Me.txtHrTrainingDate.Size = New System.Drawing.Size(262, 23)
        Me.txtHrTrainingDate.SuDataControl = Me.dcMainDataControl
        Me.txtHrTrainingDate.TabIndex = 1
        Me.txtHrTrainingDate.TabStop = False
        Me.txtHrTrainingDate.TextBoxLocation = New System.Drawing.Point(135, 0)
        Me.txtHrTrainingDate.TextBoxReadOnly = True
        '
        'grpHrAudits
        '
        Me.grpHrAudits.Controls.Add(Me.lblHrAuditEntries)
        Me.grpHrAudits.Controls.Add(Me.chkHRAudits)
        Me.grpHrAudits.Controls.Add(Me.txtHrAuditDate)
        Me.grpHrAudits.Location = New System.Drawing.Point(6, 155)
        Me.grpHrAudits.Name = "grpHrAudits"
        Me.grpHrAudits.Size = New System.Drawing.Size(456, 52)
        Me.grpHrAudits.TabIndex = 2
        Me.grpHrAudits.TabStop = False
        '
        'lblHrAuditEntries
        '
        Me.lblHrAuditEntries.AutoSize = True
        Me.lblHrAuditEntries.Location = New System.Drawing.Point(24, 32)
        Me.lblHrAuditEntries.Name = "lblHrAuditEntries"
        Me.lblHrAuditEntries.Size = New System.Drawing.Size(78, 13)
        Me.lblHrAuditEntries.TabIndex = 5
        Me.lblHrAuditEntries.Text = "Total Entries: 0"
        '
        'chkHRAudits
        '
        Me.chkHRAudits.InSystemDataChangeFunctions = False
        Me.chkHRAudits.Location = New System.Drawing.Point(9, 12)
        Me.chkHRAudits.Name = "chkHRAudits"
        Me.chkHRAudits.Size = New System.Drawing.Size(163, 20)
        Me.chkHRAudits.TabIndex = 0
        Me.chkHRAudits.Text = "Audit Records"
        '
        'txtHrAuditDate
        '
        Me.txtHrAuditDate.DropDownButtonDisplayStyle = Infragistics.Win.ButtonDisplayStyle.Always
        Me.txtHrAuditDate.Editable = False
        Me.txtHrAuditDate.IgnoreEdit = True
        Me.txtHrAuditDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtHrAuditDate.LabelText = "Ending Date"
        Me.txtHrAuditDate.Location = New System.Drawing.Point(188, 11)
        Me.txtHrAuditDate.Name = "txtHrAuditDate"
        Me.txtHrAuditDate.SasForm = Me
        Me.txtHrAuditDate.Size = New System.Drawing.Size(262, 23)
        Me.txtHrAuditDate.SuDataControl = Me.dcMainDataControl
        Me.txtHrAuditDate.TabIndex = 1
        Me.txtHrAuditDate.TabStop = False
        Me.txtHrAuditDate.TextBoxLocation = New System.Drawing.Point(135, 0)
        Me.txtHrAuditDate.TextBoxReadOnly = True
        '
        'grpHrBenefits
        '
        Me.grpHrBenefits.Controls.Add(Me.txtHrBenefitsDate)
        Me.grpHrBenefits.Controls.Add(Me.lblHrBenefitCount)
        Me.grpHrBenefits.Controls.Add(Me.chkHRBenefits)
        Me.grpHrBenefits.Location = New System.Drawing.Point(8, 19)
        Me.grpHrBenefits.Name = "grpHrBenefits"
        Me.grpHrBenefits.Size = New System.Drawing.Size(456, 62)
        Me.grpHrBenefits.TabIndex = 0
        Me.grpHrBenefits.TabStop = False
        '
        'txtHrBenefitsDate
        '
        Me.txtHrBenefitsDate.DropDownButtonDisplayStyle = Infragistics.Win.ButtonDisplayStyle.Always
        Me.txtHrBenefitsDate.Editable = False
        Me.txtHrBenefitsDate.IgnoreEdit = True
        Me.txtHrBenefitsDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtHrBenefitsDate.LabelText = "Ending Date"
        Me.txtHrBenefitsDate.Location = New System.Drawing.Point(186, 12)
        Me.txtHrBenefitsDate.Name = "txtHrBenefitsDate"
        Me.txtHrBenefitsDate.SasForm = Me
        Me.txtHrBenefitsDate.Size = New System.Drawing.Size(242, 23)
        Me.txtHrBenefitsDate.SuDataControl = Me.dcMainDataControl
        Me.txtHrBenefitsDate.TabIndex = 1
        Me.txtHrBenefitsDate.TabStop = False
        Me.txtHrBenefitsDate.TextBoxLocation = New System.Drawing.Point(135, 0)
        Me.txtHrBenefitsDate.TextBoxReadOnly = True
        '
        'lblHrBenefitCount
        '
        Me.lblHrBenefitCount.AutoSize = True
        Me.lblHrBenefitCount.Location = New System.Drawing.Point(17, 32)
        Me.lblHrBenefitCount.Name = "lblHrBenefitCount"
        Me.lblHrBenefitCount.Size = New System.Drawing.Size(98, 13)
        Me.lblHrBenefitCount.TabIndex = 7
        Me.lblHrBenefitCount.Text = "Inactive Benefits: 0"
        '
        'chkHRBenefits
        '
        Me.chkHRBenefits.InSystemDataChangeFunctions = False
        Me.chkHRBenefits.Location = New System.Drawing.Point(9, 12)
        Me.chkHRBenefits.Name = "chkHRBenefits"
        Me.chkHRBenefits.Size = New System.Drawing.Size(163, 20)
        Me.chkHRBenefits.TabIndex = 0
        Me.chkHRBenefits.Text = "Benefits"
        '
        'grpHrChecklists
        '
        Me.grpHrChecklists.Controls.Add(Me.txtHrChkLstDate)
        Me.grpHrChecklists.Controls.Add(Me.lblHrChecklistCount)
        Me.grpHrChecklists.Controls.Add(Me.chkHRChecklists)
        Me.grpHrChecklists.Location = New System.Drawing.Point(6, 87)
        Me.grpHrChecklists.Name = "grpHrChecklists"
        Me.grpHrChecklists.Size = New System.Drawing.Size(456, 62)
        Me.grpHrChecklists.TabIndex = 1
        Me.grpHrChecklists.TabStop = False
        '
        'txtHrChkLstDate
        '
        Me.txtHrChkLstDate.DropDownButtonDisplayStyle = Infragistics.Win.ButtonDisplayStyle.Always
        Me.txtHrChkLstDate.Editable = False
        Me.txtHrChkLstDate.IgnoreEdit = True
        Me.txtHrChkLstDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtHrChkLstDate.LabelText = "Completed Date"
        Me.txtHrChkLstDate.Location = New System.Drawing.Point(188, 11)
        Me.txtHrChkLstDate.Name = "txtHrChkLstDate"
        Me.txtHrChkLstDate.SasForm = Me
        Me.txtHrChkLstDate.Size = New System.Drawing.Size(242, 23)
        Me.txtHrChkLstDate.SuDataControl = Me.dcMainDataControl
        Me.txtHrChkLstDate.TabIndex = 1
        Me.txtHrChkLstDate.TabStop = False
        Me.txtHrChkLstDate.TextBoxLocation = New System.Drawing.Point(135, 0)
        Me.txtHrChkLstDate.TextBoxReadOnly = True
        '
        'lblHrChecklistCount
        '
        Me.lblHrChecklistCount.AutoSize = True
        Me.lblHrChecklistCount.Location = New System.Drawing.Point(17, 32)
        Me.lblHrChecklistCount.Name = "lblHrChecklistCount"
        Me.lblHrChecklistCount.Size = New System.Drawing.Size(78, 13)
        Me.lblHrChecklistCount.TabIndex = 6
        Me.lblHrChecklistCount.Text = "Total Entries: 0"
        '
        'chkHRChecklists
        '
        Me.chkHRChecklists.InSystemDataChangeFunctions = False
        Me.chkHRChecklists.Location = New System.Drawing.Point(9, 12)
        Me.chkHRChecklists.Name = "chkHRChecklists"
        Me.chkHRChecklists.Size = New System.Drawing.Size(163, 20)
        Me.chkHRChecklists.TabIndex = 0
        Me.chkHRChecklists.Text = "Checklist Instances"
        '
        'tpNG
        '
        Me.tpNG.Controls.Add(Me.panNG)
        Me.tpNG.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpNG.Name = "tpNG"
        Me.tpNG.Size = New System.Drawing.Size(1004, 636)
        '
        'panNG
        '
        Me.panNG.AutoScroll = True
        Me.panNG.Controls.Add(Me.chkNgClear)
        Me.panNG.Controls.Add(Me.grpNgPurge)
        Me.panNG.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panNG.Location = New System.Drawing.Point(0, 0)
        Me.panNG.Name = "panNG"
        Me.panNG.Size = New System.Drawing.Size(1004, 636)
        Me.panNG.TabIndex = 0
        '
        'chkNgClear
        '
        Me.chkNgClear.InSystemDataChangeFunctions = False
        Me.chkNgClear.Location = New System.Drawing.Point(17, 26)
        Me.chkNgClear.Name = "chkNgClear"
        Me.chkNgClear.Size = New System.Drawing.Size(204, 20)
        Me.chkNgClear.TabIndex = 0
        Me.chkNgClear.Text = "Clear ALL Data for this Product"
        '
        'grpNgPurge
        '
        Me.grpNgPurge.Controls.Add(Me.grpNgAudit)
        Me.grpNgPurge.Controls.Add(Me.grpNgPackages)
        Me.grpNgPurge.Location = New System.Drawing.Point(11, 63)
        Me.grpNgPurge.Name = "grpNgPurge"
        Me.grpNgPurge.Size = New System.Drawing.Size(430, 146)
        Me.grpNgPurge.TabIndex = 1
        Me.grpNgPurge.TabStop = False
        Me.grpNgPurge.Text = "Purge"
        '
        'grpNgAudit
        '
        Me.grpNgAudit.Controls.Add(Me.lblNgAuditCount)
        Me.grpNgAudit.Controls.Add(Me.chkNgAudit)
        Me.grpNgAudit.Controls.Add(Me.txtNgAuditDate)
        Me.grpNgAudit.Location = New System.Drawing.Point(6, 76)
        Me.grpNgAudit.Name = "grpNgAudit"
        Me.grpNgAudit.Size = New System.Drawing.Size(407, 57)
        Me.grpNgAudit.TabIndex = 1
        Me.grpNgAudit.TabStop = False
        '
        'lblNgAuditCount
        '
        Me.lblNgAuditCount.AutoSize = True
        Me.lblNgAuditCount.Location = New System.Drawing.Point(24, 34)
        Me.lblNgAuditCount.Name = "lblNgAuditCount"
        Me.lblNgAuditCount.Size = New System.Drawing.Size(78, 13)
        Me.lblNgAuditCount.TabIndex = 5
        Me.lblNgAuditCount.Text = "Total Entries: 0"
        '
        'chkNgAudit
        '
        Me.chkNgAudit.InSystemDataChangeFunctions = False
        Me.chkNgAudit.Location = New System.Drawing.Point(9, 14)
        Me.chkNgAudit.Name = "chkNgAudit"
        Me.chkNgAudit.Size = New System.Drawing.Size(129, 20)
        Me.chkNgAudit.TabIndex = 0
        Me.chkNgAudit.Text = "Audit Records"
        '
        'txtNgAuditDate
        '
        Me.txtNgAuditDate.DropDownButtonDisplayStyle = Infragistics.Win.ButtonDisplayStyle.Always
        Me.txtNgAuditDate.Editable = False
        Me.txtNgAuditDate.IgnoreEdit = True
        Me.txtNgAuditDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtNgAuditDate.LabelText = "Ending Date"
        Me.txtNgAuditDate.Location = New System.Drawing.Point(152, 13)
        Me.txtNgAuditDate.Name = "txtNgAuditDate"
        Me.txtNgAuditDate.SasForm = Me
        Me.txtNgAuditDate.Size = New System.Drawing.Size(249, 23)
        Me.txtNgAuditDate.SuDataControl = Me.dcMainDataControl
        Me.txtNgAuditDate.TabIndex = 1
        Me.txtNgAuditDate.TabStop = False
        Me.txtNgAuditDate.TextBoxLocation = New System.Drawing.Point(135, 0)
        Me.txtNgAuditDate.TextBoxReadOnly = True
        '
        'grpNgPackages
        '
        Me.grpNgPackages.Controls.Add(Me.txtNgPackageYear)
        Me.grpNgPackages.Controls.Add(Me.lblNgPackageCount)
        Me.grpNgPackages.Controls.Add(Me.chkNgPackage)
        Me.grpNgPackages.Location = New System.Drawing.Point(6, 14)
        Me.grpNgPackages.Name = "grpNgPackages"
        Me.grpNgPackages.Size = New System.Drawing.Size(407, 56)
        Me.grpNgPackages.TabIndex = 0
        Me.grpNgPackages.TabStop = False
        '
        'txtNgPackageYear
        '
        Me.txtNgPackageYear.Editable = False
        Me.txtNgPackageYear.EditType = JalnoRen.SasControls.EditTypes.Year
        Me.txtNgPackageYear.IgnoreEdit = True
        Me.txtNgPackageYear.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtNgPackageYear.LabelText = "Negotiation Year End"
        Me.txtNgPackageYear.Location = New System.Drawing.Point(152, 12)
        Me.txtNgPackageYear.MaxLength = 4
        Me.txtNgPackageYear.Name = "txtNgPackageYear"
        Me.txtNgPackageYear.SasForm = Me
        Me.txtNgPackageYear.Size = New System.Drawing.Size(223, 24)
        Me.txtNgPackageYear.SuDataControl = Me.dcMainDataControl
        Me.txtNgPackageYear.TabIndex = 1
        Me.txtNgPackageYear.TabStop = False
        Me.txtNgPackageYear.TextBoxLocation = New System.Drawing.Point(135, 0)
        Me.txtNgPackageYear.TextBoxReadOnly = True
        Me.txtNgPackageYear.txtEntryValue = CType(resources.GetObject("txtNgPackageYear.txtEntryValue"), Object)
        '
        'lblNgPackageCount
        '
        Me.lblNgPackageCount.AutoSize = True
        Me.lblNgPackageCount.Location = New System.Drawing.Point(17, 34)
        Me.lblNgPackageCount.Name = "lblNgPackageCount"
        Me.lblNgPackageCount.Size = New System.Drawing.Size(94, 13)
        Me.lblNgPackageCount.TabIndex = 6
        Me.lblNgPackageCount.Text = "Total Packages: 0"
        '
        'chkNgPackage
        '
        Me.chkNgPackage.InSystemDataChangeFunctions = False
        Me.chkNgPackage.Location = New System.Drawing.Point(9, 14)
        Me.chkNgPackage.Name = "chkNgPackage"
        Me.chkNgPackage.Size = New System.Drawing.Size(123, 20)
        Me.chkNgPackage.TabIndex = 0
        Me.chkNgPackage.Text = "Packages"
        '
        'tpFA
        '
        Me.tpFA.Controls.Add(Me.panFA)
        Me.tpFA.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpFA.Name = "tpFA"
        Me.tpFA.Size = New System.Drawing.Size(1004, 636)
        '
        'panFA
        '
        Me.panFA.AutoScroll = True
        Me.panFA.Controls.Add(Me.chkFaClear)
        Me.panFA.Controls.Add(Me.grpFaPurge)
        Me.panFA.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panFA.Location = New System.Drawing.Point(0, 0)
        Me.panFA.Name = "panFA"
        Me.panFA.Size = New System.Drawing.Size(1004, 636)
        Me.panFA.TabIndex = 0
        '
        'chkFaClear
        '
        Me.chkFaClear.InSystemDataChangeFunctions = False
        Me.chkFaClear.Location = New System.Drawing.Point(17, 26)
        Me.chkFaClear.Name = "chkFaClear"
        Me.chkFaClear.Size = New System.Drawing.Size(204, 20)
        Me.chkFaClear.TabIndex = 0
        Me.chkFaClear.Text = "Clear ALL Data for this Product"
        '
        'grpFaPurge
        '
        Me.grpFaPurge.Controls.Add(Me.grpFaAudit)
        Me.grpFaPurge.Controls.Add(Me.grpFixedAssets)
        Me.grpFaPurge.Location = New System.Drawing.Point(11, 63)
        Me.grpFaPurge.Name = "grpFaPurge"
        Me.grpFaPurge.Size = New System.Drawing.Size(430, 146)
        Me.grpFaPurge.TabIndex = 1
        Me.grpFaPurge.TabStop = False
        Me.grpFaPurge.Text = "Purge"
        '
        'grpFaAudit
        '
        Me.grpFaAudit.Controls.Add(Me.lblFaAuditCount)
        Me.grpFaAudit.Controls.Add(Me.chkFaAudit)
        Me.grpFaAudit.Controls.Add(Me.txtFaAuditDate)
        Me.grpFaAudit.Location = New System.Drawing.Point(6, 76)
        Me.grpFaAudit.Name = "grpFaAudit"
        Me.grpFaAudit.Size = New System.Drawing.Size(418, 57)
        Me.grpFaAudit.TabIndex = 2
        Me.grpFaAudit.TabStop = False
        '
        'lblFaAuditCount
        '
        Me.lblFaAuditCount.AutoSize = True
        Me.lblFaAuditCount.Location = New System.Drawing.Point(24, 34)
        Me.lblFaAuditCount.Name = "lblFaAuditCount"
        Me.lblFaAuditCount.Size = New System.Drawing.Size(78, 13)
        Me.lblFaAuditCount.TabIndex = 5
        Me.lblFaAuditCount.Text = "Total Entries: 0"
        '
        'chkFaAudit
        '
        Me.chkFaAudit.InSystemDataChangeFunctions = False
        Me.chkFaAudit.Location = New System.Drawing.Point(9, 14)
        Me.chkFaAudit.Name = "chkFaAudit"
        Me.chkFaAudit.Size = New System.Drawing.Size(129, 20)
        Me.chkFaAudit.TabIndex = 0
        Me.chkFaAudit.Text = "Audit Records"
        '
        'txtFaAuditDate
        '
        Me.txtFaAuditDate.DropDownButtonDisplayStyle = Infragistics.Win.ButtonDisplayStyle.Always
        Me.txtFaAuditDate.Editable = False
        Me.txtFaAuditDate.IgnoreEdit = True
        Me.txtFaAuditDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFaAuditDate.LabelText = "Ending Date"
        Me.txtFaAuditDate.Location = New System.Drawing.Point(152, 13)
        Me.txtFaAuditDate.Name = "txtFaAuditDate"
        Me.txtFaAuditDate.SasForm = Me
        Me.txtFaAuditDate.Size = New System.Drawing.Size(255, 23)
        Me.txtFaAuditDate.SuDataControl = Me.dcMainDataControl
        Me.txtFaAuditDate.TabIndex = 1
        Me.txtFaAuditDate.TabStop = False
        Me.txtFaAuditDate.TextBoxLocation = New System.Drawing.Point(135, 0)
        Me.txtFaAuditDate.TextBoxReadOnly = True
        '
        'grpFixedAssets
        '
        Me.grpFixedAssets.Controls.Add(Me.txtFaDisposedMonth)
        Me.grpFixedAssets.Controls.Add(Me.lblFaAssetCount)
        Me.grpFixedAssets.Controls.Add(Me.chkFADisposed)
        Me.grpFixedAssets.Location = New System.Drawing.Point(6, 14)
        Me.grpFixedAssets.Name = "grpFixedAssets"
        Me.grpFixedAssets.Size = New System.Drawing.Size(418, 56)
        Me.grpFixedAssets.TabIndex = 0
        Me.grpFixedAssets.TabStop = False
        '
        'txtFaDisposedMonth
        '
        Me.txtFaDisposedMonth.Editable = False
        Me.txtFaDisposedMonth.EditType = JalnoRen.SasControls.EditTypes.BalancePeriod
        Me.txtFaDisposedMonth.IgnoreEdit = True
        Me.txtFaDisposedMonth.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFaDisposedMonth.LabelText = "Ending Processing Month"
        Me.txtFaDisposedMonth.Location = New System.Drawing.Point(149, 13)
        Me.txtFaDisposedMonth.MaxLength = 7
        Me.txtFaDisposedMonth.Name = "txtFaDisposedMonth"
        Me.txtFaDisposedMonth.SasForm = Me
        Me.txtFaDisposedMonth.Size = New System.Drawing.Size(242, 23)
        Me.txtFaDisposedMonth.SuDataControl = Me.dcMainDataControl
        Me.txtFaDisposedMonth.TabIndex = 1
        Me.txtFaDisposedMonth.TabStop = False
        Me.txtFaDisposedMonth.TextBoxLocation = New System.Drawing.Point(135, 0)
        Me.txtFaDisposedMonth.TextBoxReadOnly = True
        Me.txtFaDisposedMonth.txtEntryValue = CType(resources.GetObject("txtFaDisposedMonth.txtEntryValue"), Object)
        '
        'lblFaAssetCount
        '
        Me.lblFaAssetCount.AutoSize = True
        Me.lblFaAssetCount.Location = New System.Drawing.Point(17, 34)
        Me.lblFaAssetCount.Name = "lblFaAssetCount"
        Me.lblFaAssetCount.Size = New System.Drawing.Size(124, 13)
        Me.lblFaAssetCount.TabIndex = 6
        Me.lblFaAssetCount.Text = "Total Disposed Assets: 0"
        '
        'chkFADisposed
        '
        Me.chkFADisposed.InSystemDataChangeFunctions = False
        Me.chkFADisposed.Location = New System.Drawing.Point(9, 14)
        Me.chkFADisposed.Name = "chkFADisposed"
        Me.chkFADisposed.Size = New System.Drawing.Size(123, 20)
        Me.chkFADisposed.TabIndex = 0
        Me.chkFADisposed.Text = "Disposed Assets"
        '
        'tpRW
        '
        Me.tpRW.Controls.Add(Me.panRW)
        Me.tpRW.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpRW.Name = "tpRW"
        Me.tpRW.Size = New System.Drawing.Size(1004, 636)
        '
        'panRW
        '
        Me.panRW.AutoScroll = True
        Me.panRW.Controls.Add(Me.grpRwPurge)
        Me.panRW.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panRW.Location = New System.Drawing.Point(0, 0)
        Me.panRW.Name = "panRW"
        Me.panRW.Size = New System.Drawing.Size(1004, 636)
        Me.panRW.TabIndex = 0
        '
        'grpRwPurge
        '
        Me.grpRwPurge.Controls.Add(Me.grpRwAudit)
        Me.grpRwPurge.Location = New System.Drawing.Point(11, 17)
        Me.grpRwPurge.Name = "grpRwPurge"
        Me.grpRwPurge.Size = New System.Drawing.Size(430, 88)
        Me.grpRwPurge.TabIndex = 0
        Me.grpRwPurge.TabStop = False
        Me.grpRwPurge.Text = "Purge"
        '
        'grpRwAudit
        '
        Me.grpRwAudit.Controls.Add(Me.lblRwAuditCount)
        Me.grpRwAudit.Controls.Add(Me.chkRwAudit)
        Me.grpRwAudit.Controls.Add(Me.txtRwAuditDate)
        Me.grpRwAudit.Location = New System.Drawing.Point(6, 19)
        Me.grpRwAudit.Name = "grpRwAudit"
        Me.grpRwAudit.Size = New System.Drawing.Size(407, 57)
        Me.grpRwAudit.TabIndex = 0
        Me.grpRwAudit.TabStop = False
        '
        'lblRwAuditCount
        '
        Me.lblRwAuditCount.AutoSize = True
        Me.lblRwAuditCount.Location = New System.Drawing.Point(24, 34)
        Me.lblRwAuditCount.Name = "lblRwAuditCount"
        Me.lblRwAuditCount.Size = New System.Drawing.Size(78, 13)
        Me.lblRwAuditCount.TabIndex = 5
        Me.lblRwAuditCount.Text = "Total Entries: 0"
        '
        'chkRwAudit
        '
        Me.chkRwAudit.InSystemDataChangeFunctions = False
        Me.chkRwAudit.Location = New System.Drawing.Point(9, 14)
        Me.chkRwAudit.Name = "chkRwAudit"
        Me.chkRwAudit.Size = New System.Drawing.Size(129, 20)
        Me.chkRwAudit.TabIndex = 0
        Me.chkRwAudit.Text = "Audit Records"
        '
        'txtRwAuditDate
        '
        Me.txtRwAuditDate.DropDownButtonDisplayStyle = Infragistics.Win.ButtonDisplayStyle.Always
        Me.txtRwAuditDate.Editable = False
        Me.txtRwAuditDate.IgnoreEdit = True
        Me.txtRwAuditDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtRwAuditDate.LabelText = "Ending Date"
        Me.txtRwAuditDate.Location = New System.Drawing.Point(152, 13)
        Me.txtRwAuditDate.Name = "txtRwAuditDate"
        Me.txtRwAuditDate.SasForm = Me
        Me.txtRwAuditDate.Size = New System.Drawing.Size(249, 23)
        Me.txtRwAuditDate.SuDataControl = Me.dcMainDataControl
        Me.txtRwAuditDate.TabIndex = 1
        Me.txtRwAuditDate.TabStop = False
        Me.txtRwAuditDate.TextBoxLocation = New System.Drawing.Point(135, 0)
        Me.txtRwAuditDate.TextBoxReadOnly = True
        '
        'tpProgress
        '
        Me.tpProgress.Controls.Add(Me.grdPurgeProcess)
        Me.tpProgress.Enabled = False
        Me.tpProgress.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpProgress.Name = "tpProgress"
        Me.tpProgress.Size = New System.Drawing.Size(1004, 636)
        '
        'grdPurgeProcess
        '
        Me.grdPurgeProcess.AllowUserSort = False
        Me.grdPurgeProcess.DataView = Nothing
        Me.grdPurgeProcess.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdPurgeProcess.Editable = JalnoRen.SasControls.GridEditOptions.Delete
        Me.grdPurgeProcess.EditableGrid = False
        Me.grdPurgeProcess.Location = New System.Drawing.Point(0, 0)
        Me.grdPurgeProcess.Name = "grdPurgeProcess"
        Me.grdPurgeProcess.Size = New System.Drawing.Size(1004, 636)
        Me.grdPurgeProcess.SortColumns = 0
        Me.grdPurgeProcess.TabIndex = 0
        Me.grdPurgeProcess.Text = "Purge Process"
        '
        'tcMain
        '
        Me.tcMain.Controls.Add(Me.tcMainShared)
        Me.tcMain.Controls.Add(Me.tpGL)
        Me.tcMain.Controls.Add(Me.tpAP)
        Me.tcMain.Controls.Add(Me.tpPR)
        Me.tcMain.Controls.Add(Me.tpHR)
        Me.tcMain.Controls.Add(Me.tpNG)
        Me.tcMain.Controls.Add(Me.tpFA)
        Me.tcMain.Controls.Add(Me.tpSystem)
        Me.tcMain.Controls.Add(Me.tpRW)
        Me.tcMain.Controls.Add(Me.tpProgress)
        Me.tcMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tcMain.Location = New System.Drawing.Point(0, 22)
        Me.tcMain.Name = "tcMain"
        Me.tcMain.SharedControlsPage = Me.tcMainShared
        Me.tcMain.Size = New System.Drawing.Size(1008, 662)
        Me.tcMain.TabIndex = 0
        UltraTab5.Key = "System"
        UltraTab5.TabPage = Me.tpSystem
        UltraTab5.Text = "System Wide"
        UltraTab26.Key = "GL"
        UltraTab26.TabPage = Me.tpGL
        UltraTab26.Text = "General Ledger"
        UltraTab27.Key = "AP"
        UltraTab27.TabPage = Me.tpAP
        UltraTab27.Text = "Accounts Payable"
        UltraTab28.Key = "PR"
        UltraTab28.TabPage = Me.tpPR
        UltraTab28.Text = "Payroll"
        UltraTab29.Key = "HR"
        UltraTab29.TabPage = Me.tpHR
        UltraTab29.Text = "Human Resources"
        UltraTab30.Key = "NG"
        UltraTab30.TabPage = Me.tpNG
        UltraTab30.Text = "Negotiations"
        UltraTab31.Key = "FA"
        UltraTab31.TabPage = Me.tpFA
        UltraTab31.Text = "Fixed Asset Inventory"
        UltraTab32.Key = "RW"
        UltraTab32.TabPage = Me.tpRW
        UltraTab32.Text = "Report Writer"
        UltraTab2.Key = "Progress"
        UltraTab2.TabPage = Me.tpProgress
        UltraTab2.Text = "Progress"
        Me.tcMain.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab5, UltraTab26, UltraTab27, UltraTab28, UltraTab29, UltraTab30, UltraTab31, UltraTab32, UltraTab2})
        '
        'tcMainShared
        '
        Me.tcMainShared.Location = New System.Drawing.Point(-10000, -10000)
        Me.tcMainShared.Name = "tcMainShared"
        Me.tcMainShared.Size = New System.Drawing.Size(1004, 636)
        '
        'frmSuPurge
        '
        Me.ClientSize = New System.Drawing.Size(1008, 732)
        Me.Controls.Add(Me.tcMain)
        Me.ExportableGrid = Me.grdPurgeProcess
        Me.Name = "frmSuPurge"
        Me.ShowRepeatBar = False
        Me.Text = "Purge Data"
        Me.Controls.SetChildIndex(Me.tcMain, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.tpSystem.ResumeLayout(False)
        Me.panSU.ResumeLayout(False)
        Me.grpSuUsers.ResumeLayout(False)
        Me.grpSuUsers.PerformLayout()
        CType(Me.chkSuUsers, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpSuPurge.ResumeLayout(False)
        Me.grpSystemLog.ResumeLayout(False)
        Me.grpSystemLog.PerformLayout()
        CType(Me.chkSuSystemLog, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpUserActivity.ResumeLayout(False)
        Me.grpUserActivity.PerformLayout()
        CType(Me.chkSuUserActivity, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpSuAudit.ResumeLayout(False)
        Me.grpSuAudit.PerformLayout()
        CType(Me.chkSuAudit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpGL.ResumeLayout(False)
        Me.splGL.Panel1.ResumeLayout(False)
        Me.splGL.Panel2.ResumeLayout(False)
        Me.splGL.ResumeLayout(False)
        Me.splGlTop.Panel1.ResumeLayout(False)
        Me.splGlTop.Panel2.ResumeLayout(False)
        Me.splGlTop.ResumeLayout(False)
        Me.grpPurge.ResumeLayout(False)
        Me.grpGLAR.ResumeLayout(False)
        Me.grpGLAR.PerformLayout()
        CType(Me.chkGlAnnualReports, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpGlAudit.ResumeLayout(False)
        Me.grpGlAudit.PerformLayout()
        CType(Me.chkGlAuditDelete, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpGL.ResumeLayout(False)
        Me.grpGL.PerformLayout()
        CType(Me.chkGlReceivedFroms, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkGlClearedChecks, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkGlFunds, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkGlLaterYears, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdFunds, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdFundFiscalYears, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpAP.ResumeLayout(False)
        Me.panAP.ResumeLayout(False)
        Me.grpApPurge.ResumeLayout(False)
        Me.grpAp1099s.ResumeLayout(False)
        Me.grpAp1099s.PerformLayout()
        CType(Me.chkAp1099s, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpPurchaseOrders.ResumeLayout(False)
        Me.grpPurchaseOrders.PerformLayout()
        CType(Me.chkApPurchaseOrders, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpApAudit.ResumeLayout(False)
        Me.grpApAudit.PerformLayout()
        CType(Me.chkApAudit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpApInvoices.ResumeLayout(False)
        Me.grpApInvoices.PerformLayout()
        CType(Me.chkApInvoices, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpApDelete.ResumeLayout(False)
        Me.grpApDelete.PerformLayout()
        CType(Me.chkApVendors, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkApShipTo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpPR.ResumeLayout(False)
        Me.panPR.ResumeLayout(False)
        Me.splPR.Panel1.ResumeLayout(False)
        Me.splPR.Panel2.ResumeLayout(False)
        Me.splPR.ResumeLayout(False)
        Me.splPrTop.Panel1.ResumeLayout(False)
        Me.splPrTop.Panel2.ResumeLayout(False)
        Me.splPrTop.ResumeLayout(False)
        Me.grpPrDelete.ResumeLayout(False)
        Me.grpPrDelete.PerformLayout()
        CType(Me.chkPrPayees, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkPrPayCodes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkPrDeductions, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdPrEmployees, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpPrPurge.ResumeLayout(False)
        Me.grpPrW2s.ResumeLayout(False)
        Me.grpPrW2s.PerformLayout()
        CType(Me.chkPrW2s, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpPrWages.ResumeLayout(False)
        Me.grpPrWages.PerformLayout()
        CType(Me.chkPrWages, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpPrAudit.ResumeLayout(False)
        Me.grpPrAudit.PerformLayout()
        CType(Me.chkPrAudit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpPrTimeCards.ResumeLayout(False)
        Me.grpPrTimeCards.PerformLayout()
        CType(Me.chkPrTC, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpPrPPE.ResumeLayout(False)
        Me.grpPrPPE.PerformLayout()
        CType(Me.chkPrPPE, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpPrAdjustments.ResumeLayout(False)
        Me.grpPrAdjustments.PerformLayout()
        CType(Me.chkPrDedAdj, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpPrRecords.ResumeLayout(False)
        Me.grpPrRecords.PerformLayout()
        CType(Me.chkPrRecords, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpHR.ResumeLayout(False)
        Me.panHR.ResumeLayout(False)
        CType(Me.chkHrClear, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpHrPurge.ResumeLayout(False)
        Me.grpHrTraining.ResumeLayout(False)
        CType(Me.grdTrainingEvents, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkHrTraining, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpHrAudits.ResumeLayout(False)
        Me.grpHrAudits.PerformLayout()
        CType(Me.chkHRAudits, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpHrBenefits.ResumeLayout(False)
        Me.grpHrBenefits.PerformLayout()
        CType(Me.chkHRBenefits, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpHrChecklists.ResumeLayout(False)
        Me.grpHrChecklists.PerformLayout()
        CType(Me.chkHRChecklists, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpNG.ResumeLayout(False)
        Me.panNG.ResumeLayout(False)
        CType(Me.chkNgClear, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpNgPurge.ResumeLayout(False)
        Me.grpNgAudit.ResumeLayout(False)
        Me.grpNgAudit.PerformLayout()
        CType(Me.chkNgAudit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpNgPackages.ResumeLayout(False)
        Me.grpNgPackages.PerformLayout()
        CType(Me.chkNgPackage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpFA.ResumeLayout(False)
        Me.panFA.ResumeLayout(False)
        CType(Me.chkFaClear, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpFaPurge.ResumeLayout(False)
        Me.grpFaAudit.ResumeLayout(False)
        Me.grpFaAudit.PerformLayout()
        CType(Me.chkFaAudit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpFixedAssets.ResumeLayout(False)
        Me.grpFixedAssets.PerformLayout()
        CType(Me.chkFADisposed, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpRW.ResumeLayout(False)
        Me.panRW.ResumeLayout(False)
        Me.grpRwPurge.ResumeLayout(False)
        Me.grpRwAudit.ResumeLayout(False)
        Me.grpRwAudit.PerformLayout()
        CType(Me.chkRwAudit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpProgress.ResumeLayout(False)
        CType(Me.grdPurgeProcess, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tcMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tcMain.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
