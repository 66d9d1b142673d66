Partial Class frmSuMasterMenu
    Inherits frmMenuParent

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSuMasterMenu))
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("mnuMain")
        Dim PopupMenuTool1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("File")
        Dim PopupMenuTool2 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Menus")
        Dim PopupMenuTool3 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Maintenance")
        Dim PopupMenuTool4 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Utilities")
        Dim PopupMenuTool5 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Help")
        Dim UltraToolbar2 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("mnuButtonBar")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("GL")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AP")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PR")
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("HR")
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("NG")
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("FA")
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("RW")
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Queue")
        Dim PopupMenuTool6 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("File")
        Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("LoginDifferentUser")
        Dim ButtonTool60 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PrintScreen")
        Dim ButtonTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PrinterSetup")
        Dim ButtonTool15 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Close")
        Dim PopupMenuTool7 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Menus")
        Dim ButtonTool16 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("GL")
        Dim ButtonTool17 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AP")
        Dim ButtonTool18 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PR")
        Dim ButtonTool19 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("HR")
        Dim ButtonTool20 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("NG")
        Dim ButtonTool21 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("FA")
        Dim ButtonTool22 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("RW")
        Dim PopupMenuTool8 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Maintenance")
        Dim ButtonTool23 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SystemFile")
        Dim PopupMenuTool9 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Help")
        Dim ButtonTool24 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("HelpWithThisScreen")
        Dim ButtonTool25 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("HelpWithThisProduct")
        Dim ButtonTool27 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("About")
        Dim ButtonTool29 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PrinterSetup")
        Dim ButtonTool30 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PrintScreen")
        Dim ButtonTool31 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Close")
        Dim ButtonTool32 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("HelpWithThisScreen")
        Dim ButtonTool33 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("HelpWithThisProduct")
        Dim ButtonTool35 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("About")
        Dim ButtonTool36 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ViewLogFile")
        Dim ButtonTool39 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("LoginDifferentUser")
        Dim ButtonTool40 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("GL")
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool41 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AP")
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool42 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PR")
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool43 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("NG")
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool44 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("FA")
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool45 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("RW")
        Dim Appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance21 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool46 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Queue")
        Dim Appearance22 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance23 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool47 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SystemFile")
        Dim PopupMenuTool10 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Utilities")
        Dim ButtonTool38 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ViewLogFile")
        Dim ButtonTool26 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("CheckForUpdates")
        Dim ButtonTool14 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("DatabaseUtilities")
        Dim ButtonTool50 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PurgeData")
        Dim ButtonTool64 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("UploadDatabase")
        Dim ButtonTool61 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("UserOptions")
        Dim ButtonTool51 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("UserSecurity")
        Dim ButtonTool37 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("WebLink")
        Dim PopupMenuTool18 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("AccountsPayable")
        Dim PopupMenuTool19 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("FixedAssets")
        Dim PopupMenuTool14 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("GeneralLedger")
        Dim PopupMenuTool22 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Payroll")
        Dim PopupMenuTool21 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("ReportWriter")
        Dim PopupMenuTool11 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Setup")
        Dim ButtonTool53 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PurgeData")
        Dim ButtonTool54 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("UserSecurity")
        Dim ButtonTool55 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("UserOptions")
        Dim PopupMenuTool12 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Setup")
        Dim ButtonTool83 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("DeductionCrossRef")
        Dim ButtonTool68 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("EmployeeBeginningBalances")
        Dim ButtonTool79 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("CheckingAccountChange")
        Dim ButtonTool56 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("GeneralLedgerBeginningBalances")
        Dim ButtonTool91 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("GeneralLedgerGAAPBeginningBalances")
        Dim ButtonTool82 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("UpdateRemainingContractPayments")
        Dim ButtonTool57 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("GeneralLedgerBeginningBalances")
        Dim ButtonTool58 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("DatabaseUtilities")
        Dim ButtonTool59 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("HR")
        Dim Appearance24 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance25 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("CheckForUpdates")
        Dim ButtonTool34 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("WebLink")
        Dim PopupMenuTool13 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("GeneralLedger")
        Dim ButtonTool52 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ChangeProcessingMonth")
        Dim ButtonTool66 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("FixFiscalYearBeginningBalances")
        Dim ButtonTool93 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("FixGAAPBeginningBalances")
        Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("RecreateChartOfAccountReferences")
        Dim ButtonTool76 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("UnlockBatch")
        Dim ButtonTool81 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("UnpostBatch")
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("RecreateChartOfAccountReferences")
        Dim PopupMenuTool15 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("AccountsPayable")
        Dim ButtonTool71 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AccrualOutstandingPurchaseOrders")
        Dim ButtonTool48 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ChangeProcessingMonth")
        Dim ButtonTool85 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ChangeVoidCheckMonth")
        Dim ButtonTool75 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("UnlockBatch")
        Dim PopupMenuTool16 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Payroll")
        Dim ButtonTool62 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ChangeProcessingMonth")
        Dim ButtonTool86 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ChangeVoidCheckMonth")
        Dim ButtonTool77 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("UnlockBatch")
        Dim PopupMenuTool17 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("FixedAssets")
        Dim ButtonTool88 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("DeleteBatch")
        Dim ButtonTool89 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("UnpostBatch")
        Dim ButtonTool28 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ChangeProcessingMonth")
        Dim ButtonTool63 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("UploadDatabase")
        Dim ButtonTool65 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("FixFiscalYearBeginningBalances")
        Dim ButtonTool67 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("EmployeeBeginningBalances")
        Dim ButtonTool49 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("UpdateRemainingContractPayments")
        Dim ButtonTool70 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AccrualOutstandingPurchaseOrders")
        Dim PopupMenuTool20 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("ReportWriter")
        Dim ButtonTool73 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ImportReports")
        Dim ButtonTool72 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ImportReports")
        Dim ButtonTool74 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("UnlockBatch")
        Dim ButtonTool78 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("CheckingAccountChange")
        Dim ButtonTool80 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("UnpostBatch")
        Dim ButtonTool69 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("DeductionCrossRef")
        Dim ButtonTool84 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ChangeVoidCheckMonth")
        Dim ButtonTool87 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("DeleteBatch")
        Dim ButtonTool90 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("GeneralLedgerGAAPBeginningBalances")
        Dim ButtonTool92 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("FixGAAPBeginningBalances")
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.barMenu = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frmMaint_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frmMaint_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frmMaint_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frmMaint_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me.panInner = New System.Windows.Forms.Panel()
        Me.picBackup = New Infragistics.Win.UltraWinEditors.UltraPictureBox()
        Me.picQ = New Infragistics.Win.UltraWinEditors.UltraPictureBox()
        Me.picRw = New Infragistics.Win.UltraWinEditors.UltraPictureBox()
        Me.picNg = New Infragistics.Win.UltraWinEditors.UltraPictureBox()
        Me.picHR = New Infragistics.Win.UltraWinEditors.UltraPictureBox()
        Me.picAP = New Infragistics.Win.UltraWinEditors.UltraPictureBox()
        Me.picGL = New Infragistics.Win.UltraWinEditors.UltraPictureBox()
        Me.picPR = New Infragistics.Win.UltraWinEditors.UltraPictureBox()
        Me.picFA = New Infragistics.Win.UltraWinEditors.UltraPictureBox()
        Me.picLogo = New System.Windows.Forms.PictureBox()
        Me.splMain = New JalnoRen.SasControls.suSplitter()
        Me.flpFeed = New System.Windows.Forms.FlowLayoutPanel()
        Me.sprRSS = New FarPoint.Win.Spread.FpSpread()
        Me.sprRSS_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.chkGodMode = New System.Windows.Forms.CheckBox()
        Me.btnReportWriter = New System.Windows.Forms.Button()
        CType(Me.barMenu, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panInner.SuspendLayout()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splMain.Panel1.SuspendLayout()
        Me.splMain.Panel2.SuspendLayout()
        Me.splMain.SuspendLayout()
        CType(Me.sprRSS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprRSS_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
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
        '
        'barMenu
        '
        Me.barMenu.AlwaysShowMenusExpanded = Infragistics.Win.DefaultableBoolean.[True]
        Me.barMenu.DesignerFlags = 0
        Me.barMenu.DockWithinContainer = Me
        Me.barMenu.DockWithinContainerBaseType = GetType(frmMenuParent)
        Me.barMenu.ShowFullMenusDelay = 500
        Me.barMenu.ShowQuickCustomizeButton = False
        Me.barMenu.ShowToolTips = False
        Me.barMenu.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.OfficeXP
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        UltraToolbar1.IsMainMenuBar = True
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {PopupMenuTool1, PopupMenuTool2, PopupMenuTool3, PopupMenuTool4, PopupMenuTool5})
        UltraToolbar1.Text = "Main Menu"
        UltraToolbar2.DockedColumn = 0
        UltraToolbar2.DockedRow = 1
        ButtonTool3.InstanceProps.IsFirstInGroup = True
        ButtonTool4.InstanceProps.IsFirstInGroup = True
        ButtonTool5.InstanceProps.IsFirstInGroup = True
        ButtonTool6.InstanceProps.IsFirstInGroup = True
        ButtonTool7.InstanceProps.IsFirstInGroup = True
        ButtonTool8.InstanceProps.IsFirstInGroup = True
        ButtonTool9.InstanceProps.IsFirstInGroup = True
        UltraToolbar2.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool2, ButtonTool3, ButtonTool4, ButtonTool5, ButtonTool6, ButtonTool7, ButtonTool8, ButtonTool9})
        UltraToolbar2.Settings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[True]
        UltraToolbar2.Settings.CaptionPlacement = Infragistics.Win.TextPlacement.Left
        UltraToolbar2.Settings.FillEntireRow = Infragistics.Win.DefaultableBoolean.[True]
        UltraToolbar2.Settings.ToolDisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        UltraToolbar2.Settings.ToolSpacing = 10
        UltraToolbar2.Text = "Master Menu"
        UltraToolbar2.Visible = False
        Me.barMenu.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1, UltraToolbar2})
        PopupMenuTool6.SharedPropsInternal.Caption = "&File"
        PopupMenuTool6.SharedPropsInternal.Category = "File"
        ButtonTool60.InstanceProps.IsFirstInGroup = True
        ButtonTool15.InstanceProps.IsFirstInGroup = True
        PopupMenuTool6.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool11, ButtonTool60, ButtonTool13, ButtonTool15})
        PopupMenuTool7.SharedPropsInternal.Caption = "Menus"
        PopupMenuTool7.SharedPropsInternal.Category = "Menus"
        PopupMenuTool7.SharedPropsInternal.Visible = False
        PopupMenuTool7.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool16, ButtonTool17, ButtonTool18, ButtonTool19, ButtonTool20, ButtonTool21, ButtonTool22})
        PopupMenuTool8.SharedPropsInternal.Caption = "&Maintenance"
        PopupMenuTool8.SharedPropsInternal.Category = "Maintenance"
        PopupMenuTool8.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool23})
        PopupMenuTool9.SharedPropsInternal.Caption = "&Help"
        PopupMenuTool9.SharedPropsInternal.Category = "Help"
        ButtonTool27.InstanceProps.IsFirstInGroup = True
        PopupMenuTool9.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool24, ButtonTool25, ButtonTool27})
        ButtonTool29.SharedPropsInternal.Caption = "Printer Set&up..."
        ButtonTool29.SharedPropsInternal.Category = "File"
        ButtonTool29.SharedPropsInternal.Visible = False
        ButtonTool30.SharedPropsInternal.Caption = "&Print Screen"
        ButtonTool30.SharedPropsInternal.Category = "File"
        ButtonTool30.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.CtrlP
        ButtonTool31.SharedPropsInternal.Caption = "&Close"
        ButtonTool31.SharedPropsInternal.Category = "File"
        ButtonTool31.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool32.SharedPropsInternal.Caption = "Help with this Screen..."
        ButtonTool32.SharedPropsInternal.Category = "Help"
        ButtonTool32.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.ShiftF1
        ButtonTool33.SharedPropsInternal.Caption = "School Accounting System Help..."
        ButtonTool33.SharedPropsInternal.Category = "Help"
        ButtonTool35.SharedPropsInternal.Caption = "About School Accounting System..."
        ButtonTool35.SharedPropsInternal.Category = "Help"
        ButtonTool36.SharedPropsInternal.Caption = "Activity Log..."
        ButtonTool36.SharedPropsInternal.Category = "Utilities"
        ButtonTool39.SharedPropsInternal.Caption = "Login Different User"
        ButtonTool39.SharedPropsInternal.Category = "File"
        Appearance10.Image = CType(resources.GetObject("Appearance10.Image"), Object)
        ButtonTool40.SharedPropsInternal.AppearancesLarge.Appearance = Appearance10
        Appearance11.Image = CType(resources.GetObject("Appearance11.Image"), Object)
        ButtonTool40.SharedPropsInternal.AppearancesSmall.Appearance = Appearance11
        ButtonTool40.SharedPropsInternal.Caption = "GL"
        ButtonTool40.SharedPropsInternal.Category = "Menus"
        Appearance12.Image = CType(resources.GetObject("Appearance12.Image"), Object)
        ButtonTool41.SharedPropsInternal.AppearancesLarge.Appearance = Appearance12
        Appearance13.Image = CType(resources.GetObject("Appearance13.Image"), Object)
        ButtonTool41.SharedPropsInternal.AppearancesSmall.Appearance = Appearance13
        ButtonTool41.SharedPropsInternal.Caption = "AP"
        ButtonTool41.SharedPropsInternal.Category = "Menus"
        Appearance14.Image = CType(resources.GetObject("Appearance14.Image"), Object)
        ButtonTool42.SharedPropsInternal.AppearancesLarge.Appearance = Appearance14
        Appearance15.Image = CType(resources.GetObject("Appearance15.Image"), Object)
        ButtonTool42.SharedPropsInternal.AppearancesSmall.Appearance = Appearance15
        ButtonTool42.SharedPropsInternal.Caption = "PR"
        ButtonTool42.SharedPropsInternal.Category = "Menus"
        Appearance16.Image = CType(resources.GetObject("Appearance16.Image"), Object)
        ButtonTool43.SharedPropsInternal.AppearancesLarge.Appearance = Appearance16
        Appearance17.Image = CType(resources.GetObject("Appearance17.Image"), Object)
        ButtonTool43.SharedPropsInternal.AppearancesSmall.Appearance = Appearance17
        ButtonTool43.SharedPropsInternal.Caption = "NG"
        ButtonTool43.SharedPropsInternal.Category = "Menus"
        Appearance18.Image = CType(resources.GetObject("Appearance18.Image"), Object)
        ButtonTool44.SharedPropsInternal.AppearancesLarge.Appearance = Appearance18
        Appearance19.Image = CType(resources.GetObject("Appearance19.Image"), Object)
        ButtonTool44.SharedPropsInternal.AppearancesSmall.Appearance = Appearance19
        ButtonTool44.SharedPropsInternal.Caption = "FAI"
        ButtonTool44.SharedPropsInternal.Category = "Menus"
        Appearance20.Image = CType(resources.GetObject("Appearance20.Image"), Object)
        ButtonTool45.SharedPropsInternal.AppearancesLarge.Appearance = Appearance20
        Appearance21.Image = CType(resources.GetObject("Appearance21.Image"), Object)
        ButtonTool45.SharedPropsInternal.AppearancesSmall.Appearance = Appearance21
        ButtonTool45.SharedPropsInternal.Caption = "RW"
        ButtonTool45.SharedPropsInternal.Category = "Menus"
        Appearance22.Image = CType(resources.GetObject("Appearance22.Image"), Object)
        ButtonTool46.SharedPropsInternal.AppearancesLarge.Appearance = Appearance22
        Appearance23.Image = CType(resources.GetObject("Appearance23.Image"), Object)
        ButtonTool46.SharedPropsInternal.AppearancesSmall.Appearance = Appearance23
        ButtonTool46.SharedPropsInternal.Caption = "Queue"
        ButtonTool46.SharedPropsInternal.Category = "Menus"
        ButtonTool47.SharedPropsInternal.Caption = "&System File..."
        ButtonTool47.SharedPropsInternal.Category = "Maintenance"
        PopupMenuTool10.SharedPropsInternal.Caption = "&Utilities"
        PopupMenuTool10.SharedPropsInternal.Category = "Utilities"
        PopupMenuTool18.InstanceProps.IsFirstInGroup = True
        PopupMenuTool10.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool38, ButtonTool26, ButtonTool14, ButtonTool50, ButtonTool64, ButtonTool61, ButtonTool51, ButtonTool37, PopupMenuTool18, PopupMenuTool19, PopupMenuTool14, PopupMenuTool22, PopupMenuTool21, PopupMenuTool11})
        ButtonTool53.SharedPropsInternal.Caption = "Purge Data..."
        ButtonTool53.SharedPropsInternal.Category = "Utilities"
        ButtonTool53.SharedPropsInternal.Visible = False
        ButtonTool54.SharedPropsInternal.Caption = "User Security..."
        ButtonTool54.SharedPropsInternal.Category = "Utilities"
        ButtonTool54.SharedPropsInternal.Visible = False
        ButtonTool55.SharedPropsInternal.Caption = "User Options..."
        ButtonTool55.SharedPropsInternal.Category = "Utilities"
        PopupMenuTool12.SharedPropsInternal.Caption = "Setup"
        PopupMenuTool12.SharedPropsInternal.Category = "Utilities"
        PopupMenuTool12.SharedPropsInternal.Visible = False
        PopupMenuTool12.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool83, ButtonTool68, ButtonTool79, ButtonTool56, ButtonTool91, ButtonTool82})
        ButtonTool57.SharedPropsInternal.Caption = "General Ledger Beginning Balances..."
        ButtonTool57.SharedPropsInternal.Category = "Utilities"
        ButtonTool58.SharedPropsInternal.Caption = "Database Utilities..."
        ButtonTool58.SharedPropsInternal.Category = "Utilities"
        Appearance24.Image = CType(resources.GetObject("Appearance24.Image"), Object)
        ButtonTool59.SharedPropsInternal.AppearancesLarge.Appearance = Appearance24
        Appearance25.Image = CType(resources.GetObject("Appearance25.Image"), Object)
        ButtonTool59.SharedPropsInternal.AppearancesSmall.Appearance = Appearance25
        ButtonTool59.SharedPropsInternal.Caption = "HR"
        ButtonTool59.SharedPropsInternal.Category = "Menus"
        ButtonTool1.SharedPropsInternal.Caption = "Check for Updates..."
        ButtonTool1.SharedPropsInternal.Category = "Utilities"
        ButtonTool1.SharedPropsInternal.Visible = False
        ButtonTool34.SharedPropsInternal.Caption = "Web Link Setup Options..."
        ButtonTool34.SharedPropsInternal.Category = "Utilities"
        ButtonTool34.SharedPropsInternal.Visible = False
        PopupMenuTool13.SharedPropsInternal.Caption = "General Ledger"
        PopupMenuTool13.SharedPropsInternal.Category = "Utilities"
        PopupMenuTool13.SharedPropsInternal.Visible = False
        ButtonTool52.InstanceProps.Tag = "GL"
        ButtonTool76.InstanceProps.Tag = "GL"
        ButtonTool81.InstanceProps.Tag = "GL"
        PopupMenuTool13.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool52, ButtonTool66, ButtonTool93, ButtonTool12, ButtonTool76, ButtonTool81})
        ButtonTool10.SharedPropsInternal.Caption = "Recreate Chart of Account References"
        ButtonTool10.SharedPropsInternal.Category = "Utilities"
        PopupMenuTool15.SharedPropsInternal.Caption = "Accounts Payable"
        PopupMenuTool15.SharedPropsInternal.Category = "Utilities"
        PopupMenuTool15.SharedPropsInternal.Visible = False
        ButtonTool48.InstanceProps.Tag = "AP"
        ButtonTool85.InstanceProps.Tag = "AP"
        ButtonTool75.InstanceProps.Tag = "AP"
        PopupMenuTool15.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool71, ButtonTool48, ButtonTool85, ButtonTool75})
        PopupMenuTool16.SharedPropsInternal.Caption = "Payroll"
        PopupMenuTool16.SharedPropsInternal.Category = "Utilities"
        PopupMenuTool16.SharedPropsInternal.Visible = False
        ButtonTool62.InstanceProps.Tag = "PR"
        ButtonTool86.InstanceProps.Tag = "PR"
        ButtonTool77.InstanceProps.Tag = "PR"
        PopupMenuTool16.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool62, ButtonTool86, ButtonTool77})
        PopupMenuTool17.SharedPropsInternal.Caption = "Fixed Assets"
        PopupMenuTool17.SharedPropsInternal.Category = "Utilities"
        PopupMenuTool17.SharedPropsInternal.Visible = False
        ButtonTool88.InstanceProps.Tag = "FA"
        ButtonTool89.InstanceProps.Tag = "FA"
        PopupMenuTool17.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool88, ButtonTool89})
        ButtonTool28.SharedPropsInternal.Caption = "Change Processing Month on Entries..."
        ButtonTool28.SharedPropsInternal.Category = "Utilities"
        ButtonTool63.SharedPropsInternal.Caption = "Upload Database to EVDEREL..."
        ButtonTool63.SharedPropsInternal.Category = "Utilities"
        ButtonTool65.SharedPropsInternal.Caption = "Fix Fiscal Year Beginning Balances..."
        ButtonTool65.SharedPropsInternal.Category = "Utilities"
        ButtonTool67.SharedPropsInternal.Caption = "Employee Beginning Balances..."
        ButtonTool67.SharedPropsInternal.Category = "Utilities"
        ButtonTool49.SharedPropsInternal.Caption = "Update Remaining Contract Payments..."
        ButtonTool49.SharedPropsInternal.Category = "Utilities"
        ButtonTool70.SharedPropsInternal.Caption = "Accrual Outstanding Purchase Orders..."
        ButtonTool70.SharedPropsInternal.Category = "Utilities"
        PopupMenuTool20.SharedPropsInternal.Caption = "Report Writer"
        PopupMenuTool20.SharedPropsInternal.Category = "Utilities"
        PopupMenuTool20.SharedPropsInternal.Visible = False
        PopupMenuTool20.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool73})
        ButtonTool72.SharedPropsInternal.Caption = "Import Reports..."
        ButtonTool72.SharedPropsInternal.Category = "Utilities"
        ButtonTool74.SharedPropsInternal.Caption = "Unlock Batch..."
        ButtonTool74.SharedPropsInternal.Category = "Utilities"
        ButtonTool78.SharedPropsInternal.Caption = "Employee Checking Account Change..."
        ButtonTool78.SharedPropsInternal.Category = "Utilities"
        ButtonTool80.SharedPropsInternal.Caption = "Unpost Batch..."
        ButtonTool80.SharedPropsInternal.Category = "Utilities"
        ButtonTool69.SharedPropsInternal.Caption = "Deduction/Pay Code Cross References..."
        ButtonTool69.SharedPropsInternal.Category = "Utilities"
        ButtonTool84.SharedPropsInternal.Caption = "Change Processing Month on Void Check..."
        ButtonTool84.SharedPropsInternal.Category = "Utilities"
        ButtonTool87.SharedPropsInternal.Caption = "Delete Batch..."
        ButtonTool87.SharedPropsInternal.Category = "Utilities"
        ButtonTool90.SharedPropsInternal.Caption = "General Ledger Reversing GAAP Beginning Balances..."
        ButtonTool90.SharedPropsInternal.Category = "Utilities"
        ButtonTool92.SharedPropsInternal.Caption = "Fix GAAP Beginning Balances..."
        ButtonTool92.SharedPropsInternal.Category = "Utilities"
        Me.barMenu.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {PopupMenuTool6, PopupMenuTool7, PopupMenuTool8, PopupMenuTool9, ButtonTool29, ButtonTool30, ButtonTool31, ButtonTool32, ButtonTool33, ButtonTool35, ButtonTool36, ButtonTool39, ButtonTool40, ButtonTool41, ButtonTool42, ButtonTool43, ButtonTool44, ButtonTool45, ButtonTool46, ButtonTool47, PopupMenuTool10, ButtonTool53, ButtonTool54, ButtonTool55, PopupMenuTool12, ButtonTool57, ButtonTool58, ButtonTool59, ButtonTool1, ButtonTool34, PopupMenuTool13, ButtonTool10, PopupMenuTool15, PopupMenuTool16, PopupMenuTool17, ButtonTool28, ButtonTool63, ButtonTool65, ButtonTool67, ButtonTool49, ButtonTool70, PopupMenuTool20, ButtonTool72, ButtonTool74, ButtonTool78, ButtonTool80, ButtonTool69, ButtonTool84, ButtonTool87, ButtonTool90, ButtonTool92})
        Me.barMenu.UseLargeImagesOnToolbar = True
        '
        '_frmMaint_Toolbars_Dock_Area_Top
        '
        Me._frmMaint_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmMaint_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmMaint_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmMaint_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmMaint_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmMaint_Toolbars_Dock_Area_Top.Name = "_frmMaint_Toolbars_Dock_Area_Top"
        Me._frmMaint_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(1008, 22)
        Me._frmMaint_Toolbars_Dock_Area_Top.ToolbarsManager = Me.barMenu
        '
        '_frmMaint_Toolbars_Dock_Area_Bottom
        '
        Me._frmMaint_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmMaint_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmMaint_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmMaint_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmMaint_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 715)
        Me._frmMaint_Toolbars_Dock_Area_Bottom.Name = "_frmMaint_Toolbars_Dock_Area_Bottom"
        Me._frmMaint_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(1008, 0)
        Me._frmMaint_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.barMenu
        '
        '_frmMaint_Toolbars_Dock_Area_Left
        '
        Me._frmMaint_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmMaint_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmMaint_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmMaint_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmMaint_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 22)
        Me._frmMaint_Toolbars_Dock_Area_Left.Name = "_frmMaint_Toolbars_Dock_Area_Left"
        Me._frmMaint_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 693)
        Me._frmMaint_Toolbars_Dock_Area_Left.ToolbarsManager = Me.barMenu
        '
        '_frmMaint_Toolbars_Dock_Area_Right
        '
        Me._frmMaint_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmMaint_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmMaint_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmMaint_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmMaint_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(1008, 22)
        Me._frmMaint_Toolbars_Dock_Area_Right.Name = "_frmMaint_Toolbars_Dock_Area_Right"
        Me._frmMaint_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 693)
        Me._frmMaint_Toolbars_Dock_Area_Right.ToolbarsManager = Me.barMenu
        '
        'panInner
        '
        Me.panInner.BackColor = System.Drawing.Color.White
        Me.panInner.Controls.Add(Me.picBackup)
        Me.panInner.Controls.Add(Me.picQ)
        Me.panInner.Controls.Add(Me.picRw)
        Me.panInner.Controls.Add(Me.picNg)
        Me.panInner.Controls.Add(Me.picHR)
        Me.panInner.Controls.Add(Me.picAP)
        Me.panInner.Controls.Add(Me.picGL)
        Me.panInner.Controls.Add(Me.picPR)
        Me.panInner.Controls.Add(Me.picFA)
        Me.panInner.Controls.Add(Me.picLogo)
        Me.panInner.Controls.Add(Me.splMain)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 22)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(1008, 693)
        Me.panInner.TabIndex = 0
        '
        'picBackup
        '
        Appearance1.AlphaLevel = CType(100, Short)
        Appearance1.Cursor = System.Windows.Forms.Cursors.No
        Appearance1.ImageAlpha = Infragistics.Win.Alpha.UseAlphaLevel
        Me.picBackup.Appearance = Appearance1
        Me.picBackup.BorderShadowColor = System.Drawing.Color.Empty
        Me.picBackup.Enabled = False
        Me.picBackup.Image = CType(resources.GetObject("picBackup.Image"), Object)
        Me.picBackup.Location = New System.Drawing.Point(906, 16)
        Me.picBackup.Name = "picBackup"
        Me.picBackup.ScaleImage = Infragistics.Win.ScaleImage.Never
        Me.picBackup.Size = New System.Drawing.Size(77, 71)
        Me.picBackup.TabIndex = 23
        Me.picBackup.Tag = "Backup"
        '
        'picQ
        '
        Appearance2.AlphaLevel = CType(255, Short)
        Appearance2.Cursor = System.Windows.Forms.Cursors.Hand
        Appearance2.ImageAlpha = Infragistics.Win.Alpha.UseAlphaLevel
        Me.picQ.Appearance = Appearance2
        Me.picQ.BorderShadowColor = System.Drawing.Color.Empty
        Me.picQ.Image = CType(resources.GetObject("picQ.Image"), Object)
        Me.picQ.Location = New System.Drawing.Point(829, 16)
        Me.picQ.Name = "picQ"
        Me.picQ.ScaleImage = Infragistics.Win.ScaleImage.Never
        Me.picQ.Size = New System.Drawing.Size(77, 71)
        Me.picQ.TabIndex = 22
        Me.picQ.Tag = "Queue"
        '
        'picRw
        '
        Appearance3.AlphaLevel = CType(100, Short)
        Appearance3.Cursor = System.Windows.Forms.Cursors.No
        Appearance3.ImageAlpha = Infragistics.Win.Alpha.UseAlphaLevel
        Me.picRw.Appearance = Appearance3
        Me.picRw.BorderShadowColor = System.Drawing.Color.Empty
        Me.picRw.Enabled = False
        Me.picRw.Image = CType(resources.GetObject("picRw.Image"), Object)
        Me.picRw.Location = New System.Drawing.Point(752, 16)
        Me.picRw.Name = "picRw"
        Me.picRw.ScaleImage = Infragistics.Win.ScaleImage.Never
        Me.picRw.Size = New System.Drawing.Size(77, 71)
        Me.picRw.TabIndex = 21
        Me.picRw.Tag = "RW"
        '
        'picNg
        '
        Appearance4.AlphaLevel = CType(100, Short)
        Appearance4.Cursor = System.Windows.Forms.Cursors.No
        Appearance4.ImageAlpha = Infragistics.Win.Alpha.UseAlphaLevel
        Me.picNg.Appearance = Appearance4
        Me.picNg.BorderShadowColor = System.Drawing.Color.Empty
        Me.picNg.Enabled = False
        Me.picNg.Image = CType(resources.GetObject("picNg.Image"), Object)
        Me.picNg.Location = New System.Drawing.Point(598, 16)
        Me.picNg.Name = "picNg"
        Me.picNg.ScaleImage = Infragistics.Win.ScaleImage.Never
        Me.picNg.Size = New System.Drawing.Size(77, 71)
        Me.picNg.TabIndex = 20
        Me.picNg.Tag = "NG"
        '
        'picHR
        '
        Appearance5.AlphaLevel = CType(100, Short)
        Appearance5.Cursor = System.Windows.Forms.Cursors.No
        Appearance5.ImageAlpha = Infragistics.Win.Alpha.UseAlphaLevel
        Me.picHR.Appearance = Appearance5
        Me.picHR.BorderShadowColor = System.Drawing.Color.Empty
        Me.picHR.Enabled = False
        Me.picHR.Image = CType(resources.GetObject("picHR.Image"), Object)
        Me.picHR.Location = New System.Drawing.Point(521, 16)
        Me.picHR.Name = "picHR"
        Me.picHR.ScaleImage = Infragistics.Win.ScaleImage.Never
        Me.picHR.Size = New System.Drawing.Size(77, 71)
        Me.picHR.TabIndex = 19
        Me.picHR.Tag = "HR"
        '
        'picAP
        '
        Appearance6.AlphaLevel = CType(100, Short)
        Appearance6.Cursor = System.Windows.Forms.Cursors.No
        Appearance6.ImageAlpha = Infragistics.Win.Alpha.UseAlphaLevel
        Me.picAP.Appearance = Appearance6
        Me.picAP.BorderShadowColor = System.Drawing.Color.Empty
        Me.picAP.Enabled = False
        Me.picAP.Image = CType(resources.GetObject("picAP.Image"), Object)
        Me.picAP.Location = New System.Drawing.Point(367, 16)
        Me.picAP.Name = "picAP"
        Me.picAP.ScaleImage = Infragistics.Win.ScaleImage.Never
        Me.picAP.Size = New System.Drawing.Size(77, 71)
        Me.picAP.TabIndex = 18
        Me.picAP.Tag = "AP"
        '
        'picGL
        '
        Appearance7.AlphaLevel = CType(100, Short)
        Appearance7.Cursor = System.Windows.Forms.Cursors.No
        Appearance7.ImageAlpha = Infragistics.Win.Alpha.UseAlphaLevel
        Me.picGL.Appearance = Appearance7
        Me.picGL.BorderShadowColor = System.Drawing.Color.Empty
        Me.picGL.Enabled = False
        Me.picGL.Image = CType(resources.GetObject("picGL.Image"), Object)
        Me.picGL.Location = New System.Drawing.Point(290, 16)
        Me.picGL.Name = "picGL"
        Me.picGL.ScaleImage = Infragistics.Win.ScaleImage.Never
        Me.picGL.Size = New System.Drawing.Size(77, 71)
        Me.picGL.TabIndex = 17
        Me.picGL.Tag = "GL"
        '
        'picPR
        '
        Appearance8.AlphaLevel = CType(100, Short)
        Appearance8.Cursor = System.Windows.Forms.Cursors.No
        Appearance8.ImageAlpha = Infragistics.Win.Alpha.UseAlphaLevel
        Me.picPR.Appearance = Appearance8
        Me.picPR.BorderShadowColor = System.Drawing.Color.Empty
        Me.picPR.Enabled = False
        Me.picPR.Image = CType(resources.GetObject("picPR.Image"), Object)
        Me.picPR.Location = New System.Drawing.Point(444, 16)
        Me.picPR.Name = "picPR"
        Me.picPR.ScaleImage = Infragistics.Win.ScaleImage.Never
        Me.picPR.Size = New System.Drawing.Size(77, 71)
        Me.picPR.TabIndex = 16
        Me.picPR.Tag = "PR"
        '
        'picFA
        '
        Appearance9.AlphaLevel = CType(100, Short)
        Appearance9.Cursor = System.Windows.Forms.Cursors.No
        Appearance9.ImageAlpha = Infragistics.Win.Alpha.UseAlphaLevel
        Me.picFA.Appearance = Appearance9
        Me.picFA.BorderShadowColor = System.Drawing.Color.Empty
        Me.picFA.Enabled = False
        Me.picFA.Image = CType(resources.GetObject("picFA.Image"), Object)
        Me.picFA.Location = New System.Drawing.Point(675, 16)
        Me.picFA.Name = "picFA"
        Me.picFA.ScaleImage = Infragistics.Win.ScaleImage.Never
        Me.picFA.Size = New System.Drawing.Size(77, 71)
        Me.picFA.TabIndex = 15
        Me.picFA.Tag = "FA"
        '
        'picLogo
        '
        Me.picLogo.Image = CType(resources.GetObject("picLogo.Image"), System.Drawing.Image)
        Me.picLogo.Location = New System.Drawing.Point(39, 14)
        Me.picLogo.Name = "picLogo"
        Me.picLogo.Size = New System.Drawing.Size(203, 75)
        Me.picLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picLogo.TabIndex = 1
        Me.picLogo.TabStop = False
        '
        'splMain
        '
        Me.splMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.splMain.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(149, Byte), Integer))
        Me.splMain.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splMain.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.splMain.IsSplitterFixed = True
        Me.splMain.Location = New System.Drawing.Point(3, 106)
        Me.splMain.Name = "splMain"
        '
        'splMain.Panel1
        '
        Me.splMain.Panel1.BackColor = System.Drawing.Color.White
        Me.splMain.Panel1.Controls.Add(Me.flpFeed)
        Me.splMain.Panel1.Controls.Add(Me.sprRSS)
        '
        'splMain.Panel2
        '
        Me.splMain.Panel2.BackColor = System.Drawing.Color.White
        Me.splMain.Panel2.Controls.Add(Me.chkGodMode)
        Me.splMain.Panel2.Controls.Add(Me.btnReportWriter)
        Me.splMain.Size = New System.Drawing.Size(1002, 575)
        Me.splMain.SplitterDistance = 262
        Me.splMain.SplitterWidth = 2
        Me.splMain.TabIndex = 0
        Me.splMain.TabStop = False
        '
        'flpFeed
        '
        Me.flpFeed.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.flpFeed.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.flpFeed.Location = New System.Drawing.Point(3, 3)
        Me.flpFeed.Name = "flpFeed"
        Me.flpFeed.Size = New System.Drawing.Size(252, 436)
        Me.flpFeed.TabIndex = 0
        '
        'sprRSS
        '
        Me.sprRSS.AccessibleDescription = ""
        Me.sprRSS.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.sprRSS.AutoClipboard = False
        Me.sprRSS.BackColor = System.Drawing.Color.White
        Me.sprRSS.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.sprRSS.CellNoteIndicatorVisible = False
        Me.sprRSS.Location = New System.Drawing.Point(0, 445)
        Me.sprRSS.MoveActiveOnFocus = False
        Me.sprRSS.Name = "sprRSS"
        Me.sprRSS.SelectionBlockOptions = CType(0, FarPoint.Win.Spread.SelectionBlockOptions)
        Me.sprRSS.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.sprRSS_Sheet1})
        Me.sprRSS.Size = New System.Drawing.Size(255, 128)
        Me.sprRSS.TabIndex = 1
        Me.sprRSS.TabStop = False
        Me.sprRSS.Visible = False
        '
        'sprRSS_Sheet1
        '
        Me.sprRSS_Sheet1.Reset()
        Me.sprRSS_Sheet1.SheetName = "Sheet1"
        Me.sprRSS_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.sprRSS_Sheet1.AllowNoteEdit = True
        Me.sprRSS_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'chkGodMode
        '
        Me.chkGodMode.Location = New System.Drawing.Point(16, 524)
        Me.chkGodMode.Name = "chkGodMode"
        Me.chkGodMode.Size = New System.Drawing.Size(82, 24)
        Me.chkGodMode.TabIndex = 11
        Me.chkGodMode.Text = "Developer"
        Me.chkGodMode.Visible = False
        '
        'btnReportWriter
        '
        Me.btnReportWriter.Location = New System.Drawing.Point(104, 524)
        Me.btnReportWriter.Name = "btnReportWriter"
        Me.btnReportWriter.Size = New System.Drawing.Size(55, 23)
        Me.btnReportWriter.TabIndex = 10
        Me.btnReportWriter.Text = "test"
        Me.btnReportWriter.Visible = False
        '
        'frmSuMasterMenu
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1008, 732)
        Me.Controls.Add(Me.panInner)
        Me.Controls.Add(Me._frmMaint_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmMaint_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmMaint_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me._frmMaint_Toolbars_Dock_Area_Top)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Module = NortaNix.SU.LookUpValues.Modules.SAS
        Me.Name = "frmSuMasterMenu"
        Me.OverrideHelpTopic = "School_Accounting_System.htm"
        Me.Text = "JalnoRen, Inc. School Accounting System"
        Me.Controls.SetChildIndex(Me._frmMaint_Toolbars_Dock_Area_Top, 0)
        Me.Controls.SetChildIndex(Me._frmMaint_Toolbars_Dock_Area_Bottom, 0)
        Me.Controls.SetChildIndex(Me._frmMaint_Toolbars_Dock_Area_Left, 0)
        Me.Controls.SetChildIndex(Me._frmMaint_Toolbars_Dock_Area_Right, 0)
        Me.Controls.SetChildIndex(Me.panInner, 0)
        CType(Me.barMenu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panInner.ResumeLayout(False)
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splMain.Panel1.ResumeLayout(False)
        Me.splMain.Panel2.ResumeLayout(False)
        Me.splMain.ResumeLayout(False)
        CType(Me.sprRSS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprRSS_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
