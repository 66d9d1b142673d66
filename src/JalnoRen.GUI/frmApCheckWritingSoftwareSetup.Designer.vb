<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmApCheckWritingSoftwareSetup
    Inherits JalnoRen.GUI.frmSuWizardBaseFunction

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmApCheckWritingSoftwareSetup))
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.tpGeneral = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.panGeneral = New System.Windows.Forms.Panel()
        Me.grdCheckingAccounts = New JalnoRen.SasControls.SuGrid()
        Me.txtReportName = New JalnoRen.SasControls.SuComboEntry()
        Me.txtBankAccountNumberOnDirDepStubs = New JalnoRen.SasControls.SuComboEntry()
        Me.chkSortByVendorID = New JalnoRen.SasControls.SuCheckBox()
        Me.tpWizard = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.lblFieldSelection = New System.Windows.Forms.Label()
        Me.splMainReport = New JalnoRen.SasControls.suSplitter()
        Me.panMainReporFields = New System.Windows.Forms.Panel()
        Me.grdFields = New JalnoRen.SasControls.SuGrid()
        Me.grdWizardReport = New JalnoRen.SasControls.SuGrid()
        Me.tcMain = New Infragistics.Win.UltraWinTabControl.UltraTabControl()
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage()
        Me.dlgChecksSave = New System.Windows.Forms.SaveFileDialog()
        Me.chkPrintZeroBalanceChecks = New JalnoRen.SasControls.SuCheckBox()
        Me.tpGeneral.SuspendLayout()
        Me.panGeneral.SuspendLayout()
        CType(Me.grdCheckingAccounts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkSortByVendorID, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpWizard.SuspendLayout()
        Me.splMainReport.Panel1.SuspendLayout()
        Me.splMainReport.Panel2.SuspendLayout()
        Me.splMainReport.SuspendLayout()
        Me.panMainReporFields.SuspendLayout()
        CType(Me.grdFields, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdWizardReport, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tcMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tcMain.SuspendLayout()
        CType(Me.chkPrintZeroBalanceChecks, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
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
        'tpGeneral
        '
        Me.tpGeneral.Controls.Add(Me.panGeneral)
        Me.tpGeneral.Location = New System.Drawing.Point(1, 23)
        Me.tpGeneral.Name = "tpGeneral"
        Me.tpGeneral.Size = New System.Drawing.Size(844, 529)
        '
        'panGeneral
        '
        Me.panGeneral.Controls.Add(Me.chkPrintZeroBalanceChecks)
        Me.panGeneral.Controls.Add(Me.grdCheckingAccounts)
        Me.panGeneral.Controls.Add(Me.txtReportName)
        Me.panGeneral.Controls.Add(Me.txtBankAccountNumberOnDirDepStubs)
        Me.panGeneral.Controls.Add(Me.chkSortByVendorID)
        Me.panGeneral.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panGeneral.Location = New System.Drawing.Point(0, 0)
        Me.panGeneral.Name = "panGeneral"
        Me.panGeneral.Size = New System.Drawing.Size(844, 529)
        Me.panGeneral.TabIndex = 0
        '
        'grdCheckingAccounts
        '
        Me.grdCheckingAccounts.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.AdditionalSelectInfoNoApplication
        Me.grdCheckingAccounts.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdCheckingAccounts.Cursor = System.Windows.Forms.Cursors.Hand
        Me.grdCheckingAccounts.DataTableName = NortaNix.SU.Tables.CheckWritingSoftwareAccounts
        Me.grdCheckingAccounts.DataView = Nothing
        Me.grdCheckingAccounts.ImageList = Me.imgList
        Me.grdCheckingAccounts.Location = New System.Drawing.Point(3, 150)
        Me.grdCheckingAccounts.Name = "grdCheckingAccounts"
        Me.grdCheckingAccounts.Size = New System.Drawing.Size(838, 376)
        Me.grdCheckingAccounts.SuDataControl = Me.dcMainDataControl
        Me.grdCheckingAccounts.TabIndex = 3
        Me.grdCheckingAccounts.Text = "Checking Accounts"
        '
        'txtReportName
        '
        Me.txtReportName.AllowLookUpNotFound = True
        Me.txtReportName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtReportName.DataFieldName = NortaNix.SU.Fields.ReportsName
        Me.txtReportName.DataTableName = NortaNix.SU.Tables.Report
        Me.txtReportName.IDColumn = True
        Me.txtReportName.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtReportName.LabelText = "Report Name"
        Me.txtReportName.Location = New System.Drawing.Point(18, 25)
        Me.txtReportName.MaxLength = 255
        Me.txtReportName.Name = "txtReportName"
        Me.txtReportName.Processing = False
        Me.txtReportName.Required = True
        Me.txtReportName.RequiresAdditionalValidation = True
        Me.txtReportName.SasForm = Me
        Me.txtReportName.SearchImage = CType(1, Short)
        Me.txtReportName.SearchPerform = False
        Me.txtReportName.Size = New System.Drawing.Size(808, 24)
        Me.txtReportName.SuDataControl = Me.dcMainDataControl
        Me.txtReportName.TabIndex = 0
        Me.txtReportName.TextBoxLocation = New System.Drawing.Point(149, 0)
        Me.txtReportName.txtEntryValue = CType(resources.GetObject("txtReportName.txtEntryValue"), Object)
        '
        'txtBankAccountNumberOnDirDepStubs
        '
        Me.txtBankAccountNumberOnDirDepStubs.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.AdditionalSelectInfoNoApplication
        Me.txtBankAccountNumberOnDirDepStubs.DataFieldName = NortaNix.SU.Fields.PrintBankAccountInformationOnDirectDeposit
        Me.txtBankAccountNumberOnDirDepStubs.DataTableName = NortaNix.SU.Tables.CheckWritingSoftwareSetup
        Me.txtBankAccountNumberOnDirDepStubs.DefaultText = "Do Not Print Bank Account Information"
        Me.txtBankAccountNumberOnDirDepStubs.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtBankAccountNumberOnDirDepStubs.LabelPosition = JalnoRen.SasControls.LabelPositions.Vertical
        Me.txtBankAccountNumberOnDirDepStubs.LabelText = "Bank Account Information on Direct Deposit Stubs"
        Me.txtBankAccountNumberOnDirDepStubs.Location = New System.Drawing.Point(18, 89)
        Me.txtBankAccountNumberOnDirDepStubs.MaxLength = 0
        Me.txtBankAccountNumberOnDirDepStubs.Name = "txtBankAccountNumberOnDirDepStubs"
        Me.txtBankAccountNumberOnDirDepStubs.Processing = False
        Me.txtBankAccountNumberOnDirDepStubs.SasForm = Me
        Me.txtBankAccountNumberOnDirDepStubs.Size = New System.Drawing.Size(309, 45)
        Me.txtBankAccountNumberOnDirDepStubs.SuDataControl = Me.dcMainDataControl
        Me.txtBankAccountNumberOnDirDepStubs.TabIndex = 2
        Me.txtBankAccountNumberOnDirDepStubs.TextBoxLocation = New System.Drawing.Point(0, 20)
        Me.txtBankAccountNumberOnDirDepStubs.txtEntryValue = CType(resources.GetObject("txtBankAccountNumberOnDirDepStubs.txtEntryValue"), Object)
        '
        'chkSortByVendorID
        '
        Me.chkSortByVendorID.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.AdditionalSelectInfoNoApplication
        Appearance8.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Me.chkSortByVendorID.Appearance = Appearance8
        Me.chkSortByVendorID.DataFieldName = NortaNix.SU.Fields.SortByVendorID
        Me.chkSortByVendorID.DataTableName = NortaNix.SU.Tables.CheckWritingSoftwareSetup
        Me.chkSortByVendorID.InSystemDataChangeFunctions = False
        Me.chkSortByVendorID.Location = New System.Drawing.Point(18, 49)
        Me.chkSortByVendorID.Name = "chkSortByVendorID"
        Me.chkSortByVendorID.Size = New System.Drawing.Size(162, 20)
        Me.chkSortByVendorID.SuDataControl = Me.dcMainDataControl
        Me.chkSortByVendorID.TabIndex = 1
        Me.chkSortByVendorID.Text = "Sort by Vendor ID"
        '
        'tpWizard
        '
        Me.tpWizard.Controls.Add(Me.lblFieldSelection)
        Me.tpWizard.Controls.Add(Me.splMainReport)
        Me.tpWizard.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpWizard.Name = "tpWizard"
        Me.tpWizard.Size = New System.Drawing.Size(844, 529)
        '
        'lblFieldSelection
        '
        Me.lblFieldSelection.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFieldSelection.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblFieldSelection.Location = New System.Drawing.Point(0, 0)
        Me.lblFieldSelection.Name = "lblFieldSelection"
        Me.lblFieldSelection.Size = New System.Drawing.Size(844, 17)
        Me.lblFieldSelection.TabIndex = 0
        Me.lblFieldSelection.Text = "Field Selection"
        Me.lblFieldSelection.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'splMainReport
        '
        Me.splMainReport.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.splMainReport.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splMainReport.Location = New System.Drawing.Point(0, 17)
        Me.splMainReport.Name = "splMainReport"
        '
        'splMainReport.Panel1
        '
        Me.splMainReport.Panel1.Controls.Add(Me.panMainReporFields)
        '
        'splMainReport.Panel2
        '
        Me.splMainReport.Panel2.Controls.Add(Me.grdWizardReport)
        Me.splMainReport.Size = New System.Drawing.Size(847, 515)
        Me.splMainReport.SplitterDistance = 338
        Me.splMainReport.TabIndex = 1
        Me.splMainReport.TabStop = False
        '
        'panMainReporFields
        '
        Me.panMainReporFields.Controls.Add(Me.grdFields)
        Me.panMainReporFields.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panMainReporFields.Location = New System.Drawing.Point(0, 0)
        Me.panMainReporFields.Name = "panMainReporFields"
        Me.panMainReporFields.Size = New System.Drawing.Size(334, 511)
        Me.panMainReporFields.TabIndex = 0
        '
        'grdFields
        '
        Me.grdFields.AllowFiltering = True
        Me.grdFields.AlwaysSelectOnDoubleClick = True
        Me.grdFields.Cursor = System.Windows.Forms.Cursors.Default
        Me.grdFields.DataView = Nothing
        Me.grdFields.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdFields.Editable = JalnoRen.SasControls.GridEditOptions.SearchSelected
        Me.grdFields.EditableGrid = False
        Me.grdFields.GridStyle = JalnoRen.SasControls.SuGrid.GridStyles.Description
        Me.grdFields.Location = New System.Drawing.Point(0, 0)
        Me.grdFields.Name = "grdFields"
        Me.grdFields.Size = New System.Drawing.Size(334, 511)
        Me.grdFields.TabIndex = 0
        Me.grdFields.Text = "Report Fields"
        '
        'grdWizardReport
        '
        Me.grdWizardReport.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.AdditionalSelectInfoNoApplication
        Me.grdWizardReport.AllowColMoving = Infragistics.Win.UltraWinGrid.AllowColMoving.NotAllowed
        Me.grdWizardReport.AllowUserSort = False
        Me.grdWizardReport.DataTableName = NortaNix.SU.Tables.ReportLayout
        Me.grdWizardReport.DataView = Nothing
        Me.grdWizardReport.DeleteButton = True
        Me.grdWizardReport.DeleteExecute = False
        Me.grdWizardReport.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdWizardReport.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.Select
        Me.grdWizardReport.ImageList = Me.imgList
        Me.grdWizardReport.Location = New System.Drawing.Point(0, 0)
        Me.grdWizardReport.Name = "grdWizardReport"
        Me.grdWizardReport.Size = New System.Drawing.Size(501, 511)
        Me.grdWizardReport.SuDataControl = Me.dcMainFields
        Me.grdWizardReport.TabIndex = 0
        Me.grdWizardReport.Text = "Report Layout"
        Me.grdWizardReport.UpdateMode = Infragistics.Win.UltraWinGrid.UpdateMode.OnCellChange
        '
        'tcMain
        '
        Me.tcMain.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.tcMain.Controls.Add(Me.tpGeneral)
        Me.tcMain.Controls.Add(Me.tpWizard)
        Me.tcMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tcMain.Location = New System.Drawing.Point(0, 22)
        Me.tcMain.Name = "tcMain"
        Me.tcMain.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.tcMain.Size = New System.Drawing.Size(848, 555)
        Me.tcMain.TabIndex = 0
        UltraTab1.Key = "General"
        UltraTab1.TabPage = Me.tpGeneral
        UltraTab1.Text = "General"
        UltraTab2.Key = "FieldSelection"
        UltraTab2.TabPage = Me.tpWizard
        UltraTab2.Text = "Field Selection"
        Me.tcMain.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab2})
        Me.tcMain.TabStop = False
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(844, 529)
        '
        'dlgChecksSave
        '
        Me.dlgChecksSave.FileName = "APCHECK"
        Me.dlgChecksSave.Filter = "All files|*.*"
        '
        'chkPrintZeroBalanceChecks
        '
        Me.chkPrintZeroBalanceChecks.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.AdditionalSelectInfoNoApplication
        Appearance4.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Me.chkPrintZeroBalanceChecks.Appearance = Appearance4
        Me.chkPrintZeroBalanceChecks.DataFieldName = NortaNix.SU.Fields.PrintZeroBalanceChecks
        Me.chkPrintZeroBalanceChecks.DataTableName = NortaNix.SU.Tables.CheckWritingSoftwareSetup
        Me.chkPrintZeroBalanceChecks.InSystemDataChangeFunctions = False
        Me.chkPrintZeroBalanceChecks.Location = New System.Drawing.Point(18, 69)
        Me.chkPrintZeroBalanceChecks.Name = "chkPrintZeroBalanceChecks"
        Me.chkPrintZeroBalanceChecks.Size = New System.Drawing.Size(162, 20)
        Me.chkPrintZeroBalanceChecks.SuDataControl = Me.dcMainDataControl
        Me.chkPrintZeroBalanceChecks.TabIndex = 8
        Me.chkPrintZeroBalanceChecks.Text = "Print Zero Balance Checks"
        '
        'frmApCheckWritingSoftwareSetup
        '
        Me.ClientSize = New System.Drawing.Size(848, 625)
        Me.Controls.Add(Me.tcMain)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Module = NortaNix.SU.LookUpValues.Modules.APAccountsPayable
        Me.Name = "frmApCheckWritingSoftwareSetup"
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.ApCheckWritingSoftwareSetupSearch
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.ApCheckWritingSoftwareSetupSelect
        Me.ShowSearchBar = True
        Me.Text = "Check Writing Software"
        Me.WizardType = NortaNix.SU.LookUpValues.WizardTypes.APCheckWriting
        Me.Controls.SetChildIndex(Me.tcMain, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.tpGeneral.ResumeLayout(False)
        Me.panGeneral.ResumeLayout(False)
        CType(Me.grdCheckingAccounts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkSortByVendorID, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpWizard.ResumeLayout(False)
        Me.splMainReport.Panel1.ResumeLayout(False)
        Me.splMainReport.Panel2.ResumeLayout(False)
        Me.splMainReport.ResumeLayout(False)
        Me.panMainReporFields.ResumeLayout(False)
        CType(Me.grdFields, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdWizardReport, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tcMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tcMain.ResumeLayout(False)
        CType(Me.chkPrintZeroBalanceChecks, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtReportName As SasControls.SuComboEntry
    Protected WithEvents txtBankAccountNumberOnDirDepStubs As JalnoRen.SasControls.SuComboEntry
    Protected WithEvents chkSortByVendorID As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents grdCheckingAccounts As JalnoRen.SasControls.SuGrid
    Friend WithEvents tcMain As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents tpGeneral As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents tpWizard As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents lblFieldSelection As System.Windows.Forms.Label
    Friend WithEvents splMainReport As JalnoRen.SasControls.suSplitter
    Protected Friend WithEvents panMainReporFields As System.Windows.Forms.Panel
    Friend WithEvents grdFields As JalnoRen.SasControls.SuGrid
    Friend WithEvents grdWizardReport As JalnoRen.SasControls.SuGrid
    Friend WithEvents panGeneral As System.Windows.Forms.Panel
    Friend WithEvents dlgChecksSave As System.Windows.Forms.SaveFileDialog
    Protected WithEvents chkPrintZeroBalanceChecks As JalnoRen.SasControls.SuCheckBox

End Class
