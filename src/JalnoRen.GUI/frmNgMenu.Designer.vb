<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNgMenu
    Inherits JalnoRen.GUI.frmMenuParent

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents barMenu As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents _frmMaint_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmMaint_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmMaint_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmMaint_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim cmToolbar As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("mnuMain")
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNgMenu))
        Dim PopupMenuTool2 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("File")
        Dim PopupMenuTool8 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Maintenance")
        Dim PopupMenuTool11 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Payroll")
        Dim PopupMenuTool13 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Options")
        Dim PopupMenuTool14 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Reports")
        Dim PopupMenuTool15 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Help")
        Dim ToolbarFileMenuButtonTool As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("File")
        Dim PreviewButtonTool As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PrintScreen")
        Dim PrinterSetupButtonTool As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PrinterSetup")
        Dim CloseButtonTool As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Close")
        Dim PopupMenuTool4 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Reports")
        Dim ReportSearchButtonTool As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ReportSearch")
        Dim PopupMenuTool5 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Help")
        Dim HelpWithThisScreenButtonTool As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("HelpWithThisScreen")
        Dim HelpWithThisProductButtonTool As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("HelpWithThisProduct")
        Dim AboutButtonTool As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("About")
        Dim ToolbarFileMenuPrinterSetupButtonTool As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PrinterSetup")
        Dim ToolbarFilePreviewButtonTool As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PrintScreen")
        Dim ToolbarFileCloseButtonTool As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Close")
        Dim ToolbarHelpMenuHelpWithThisScreenButtonTool As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("HelpWithThisScreen")
        Dim ToolbarHelpMenuHelpWithThisProductButtonTool As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("HelpWithThisProduct")
        Dim ToolbarHelpMenuAboutButtonTool As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("About")
        Dim PopupMenuTool1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Payroll")
        Dim PayrollToolbarEmployeesButtonTool As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Employees")
        Dim PayrollToolbarDeductionsButtonTool As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Deductions")
        Dim PayrollToolbarPayCodesButtonTool As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PayCodes")
        Dim PayrollToolbarPayGroupsButtonTool As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PayGroups")
        Dim PayrollToolbarTaxesButtonTool As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Taxes")
        Dim PopupMenuTool3 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("PayrollReports")
        Dim PopupMenuTool7 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Maintenance")
        Dim MaintenanceToolbarDeductionRatesButtonTool As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("DeductionRates")
        Dim MaintenanceToolbarEmployeeRatesButtonTool As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("EmployeeNegotiationRates")
        Dim MaintenanceToolbarPackagesButtonTool As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Packages")
        Dim MaintenanceToolbarSystemFileButtonTool As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SystemFile")
        Dim MaintenanceToolbarSalarySchedulesButtonTool As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SalarySchedules")
        Dim OptionsToolbarCalculatePayroll As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("CalculatePayroll")
        Dim OptionsToolbarTaxes As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Taxes")
        Dim OptionsToolbarPayCodesButtonTool As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PayCodes")
        Dim OptionsToolbarBudgetsButtonTool As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Budgets")
        Dim OptionsToolbarDeductionsButtonTool As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Deductions")
        Dim OptionsToolbarFundButtonTool As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Fund")
        Dim PopupMenuTool6 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("PayrollReports")
        Dim ToolbarsManager_ToolbarsManager_Toolbars_0_Tools_ReportsReportListButtonTool As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ReportList")
        Dim ToolbarsManager_ToolbarsManager_Toolbars_0_Tools_OptionsSalarySchedulesButtonTool As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SalarySchedules")
        Dim ToolbarsManager_ToolbarsManager_Toolbars_0_Tools_OptionsEmployeeNegotiationRatesButtonTool As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("EmployeeNegotiationRates")
        Dim ToolbarsManager_ToolbarsManager_Toolbars_0_Tools_OptionsSystemFileButtonTool As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SystemFile")
        Dim PopupMenuTool12 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Options")
        Dim ToolbarsManager_ToolbarsManager_Toolbars_2_Tools_BudgetBatchButtonTool As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Budgets")
        Dim ToolbarsManager_ToolbarsManager_Toolbars_2_Tools_CalculatePayrollButtonTool As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("CalculatePayroll")
        Dim ToolbarsManager_ToolbarsManager_Toolbars_2_Tools_OptionsCreatePayrollWagesForNewYearButtonTool As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("CreatePayrollWagesForNewYear")
        Dim ToolbarsManager_ToolbarsManager_Toolbars_2_Tools_OptionsExportButtonTool As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Export")
        Dim ToolbarsManager_ToolbarsManager_Toolbars_2_Tools_UpdatePayrollWithNegotiationPackagesButtonTool As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("UpdatePayrollWithNegotiationPackages")
        Dim OptionsToolbarCreatePayrollWagesForNewYearButtonTool As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("CreatePayrollWagesForNewYear")
        Dim OptionsToolbarUpdatePayrollWithNegotiationPackagesButtonTool As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("UpdatePayrollWithNegotiationPackages")
        Dim ButtonTool16 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("DeductionRates")
        Dim ToolbarsManager_ToolbarsManager_Toolbars_2_Tools_OptionsEmployeesButtonTool As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Employees")
        Dim ToolbarsManager_ToolbarsManager_Toolbars_2_Tools_OptionsPayGroupsButtonTool As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PayGroups")
        Dim ToolbarsManager_ToolbarsManager_Toolbars_2_Tools_OptionsPackagesButtonTool As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Packages")
        Dim ToolbarsManager_ToolbarsManager_Toolbars_2_Tools_OptionsReportSearchButtonTool As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ReportSearch")
        Dim ToolbarsManager_ToolbarsManager_Toolbars_2_Tools_OptionsReportListButtonTool As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ReportList")
        Dim OptionsToolbarExportButtonTool As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Export")
        Me.barMenu = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frmMaint_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmMaint_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmMaint_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmMaint_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        CType(Me.barMenu, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.barMenu.AlwaysShowMenusExpanded = Infragistics.Win.DefaultableBoolean.True
        Me.barMenu.DesignerFlags = 1
        Me.barMenu.DockWithinContainer = Me
        Me.barMenu.DockWithinContainerBaseType = GetType(JalnoRen.GUI.frmMenuParent)
        Me.barMenu.ShowFullMenusDelay = 500
        Me.barMenu.ShowToolTips = False
        Me.barMenu.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2003
        '
        'cmToolbar
        '
        cmToolbar.DockedColumn = 0
        cmToolbar.DockedRow = 0
        cmToolbar.IsMainMenuBar = True
        cmToolbar.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {PopupMenuTool2, PopupMenuTool8, PopupMenuTool11, PopupMenuTool13, PopupMenuTool14, PopupMenuTool15})
        cmToolbar.Text = "Main Menu"
        Me.barMenu.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {cmToolbar})
        ToolbarFileMenuButtonTool.SharedPropsInternal.Caption = "&File"
        ToolbarFileMenuButtonTool.SharedPropsInternal.Category = "File"
        CloseButtonTool.InstanceProps.IsFirstInGroup = True
        ToolbarFileMenuButtonTool.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {PreviewButtonTool, PrinterSetupButtonTool, CloseButtonTool})
        PopupMenuTool4.SharedPropsInternal.Caption = "&Reports"
        PopupMenuTool4.SharedPropsInternal.Category = "Reports"
        PopupMenuTool4.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ReportSearchButtonTool})
        PopupMenuTool5.SharedPropsInternal.Caption = "&Help"
        PopupMenuTool5.SharedPropsInternal.Category = "Help"
        AboutButtonTool.InstanceProps.IsFirstInGroup = True
        PopupMenuTool5.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {HelpWithThisScreenButtonTool, HelpWithThisProductButtonTool, AboutButtonTool})
        ToolbarFileMenuPrinterSetupButtonTool.SharedPropsInternal.Caption = "Printer Set&up..."
        ToolbarFileMenuPrinterSetupButtonTool.SharedPropsInternal.Category = "File"
        ToolbarFileMenuPrinterSetupButtonTool.SharedPropsInternal.Visible = False
        ToolbarFilePreviewButtonTool.SharedPropsInternal.Caption = "&Print Screen"
        ToolbarFilePreviewButtonTool.SharedPropsInternal.Category = "File"
        ToolbarFilePreviewButtonTool.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.CtrlP
        ToolbarFileCloseButtonTool.SharedPropsInternal.Caption = "&Close"
        ToolbarFileCloseButtonTool.SharedPropsInternal.Category = "File"
        ToolbarFileCloseButtonTool.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ToolbarHelpMenuHelpWithThisScreenButtonTool.SharedPropsInternal.Caption = "Help with this Screen..."
        ToolbarHelpMenuHelpWithThisScreenButtonTool.SharedPropsInternal.Category = "Help"
        ToolbarHelpMenuHelpWithThisScreenButtonTool.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.ShiftF1
        ToolbarHelpMenuHelpWithThisProductButtonTool.SharedPropsInternal.Caption = "School Accounting System Help..."
        ToolbarHelpMenuHelpWithThisProductButtonTool.SharedPropsInternal.Category = "Help"
        ToolbarHelpMenuAboutButtonTool.SharedPropsInternal.Caption = "About School Accounting System..."
        ToolbarHelpMenuAboutButtonTool.SharedPropsInternal.Category = "Help"
        PopupMenuTool1.SharedPropsInternal.Caption = "&Payroll"
        PopupMenuTool1.SharedPropsInternal.Category = "Payroll"
        PopupMenuTool1.SharedPropsInternal.Visible = False
        PopupMenuTool3.InstanceProps.IsFirstInGroup = True
        PopupMenuTool1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {PayrollToolbarEmployeesButtonTool, PayrollToolbarDeductionsButtonTool, PayrollToolbarPayCodesButtonTool, PayrollToolbarPayGroupsButtonTool, PayrollToolbarTaxesButtonTool, PopupMenuTool3})
        PopupMenuTool7.SharedPropsInternal.Caption = "&Maintenance"
        PopupMenuTool7.SharedPropsInternal.Category = "Maintenance"
        PopupMenuTool7.SharedPropsInternal.Visible = False
        PopupMenuTool7.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {MaintenanceToolbarDeductionRatesButtonTool, MaintenanceToolbarEmployeeRatesButtonTool, MaintenanceToolbarPackagesButtonTool, MaintenanceToolbarSystemFileButtonTool, MaintenanceToolbarSalarySchedulesButtonTool})
        OptionsToolbarCalculatePayroll.SharedPropsInternal.Caption = "Calculate Budget..."
        OptionsToolbarCalculatePayroll.SharedPropsInternal.Category = "Options"
        OptionsToolbarCalculatePayroll.SharedPropsInternal.Visible = False
        OptionsToolbarTaxes.SharedPropsInternal.Caption = "Taxes..."
        OptionsToolbarTaxes.SharedPropsInternal.Category = "Payroll"
        OptionsToolbarTaxes.SharedPropsInternal.Visible = False
        OptionsToolbarPayCodesButtonTool.SharedPropsInternal.Caption = "Pay Codes..."
        OptionsToolbarPayCodesButtonTool.SharedPropsInternal.Category = "Payroll"
        OptionsToolbarPayCodesButtonTool.SharedPropsInternal.Visible = False
        OptionsToolbarBudgetsButtonTool.SharedPropsInternal.Caption = "Budgets..."
        OptionsToolbarBudgetsButtonTool.SharedPropsInternal.Category = "Options"
        OptionsToolbarBudgetsButtonTool.SharedPropsInternal.Visible = False
        OptionsToolbarDeductionsButtonTool.SharedPropsInternal.Caption = "Deductions..."
        OptionsToolbarDeductionsButtonTool.SharedPropsInternal.Category = "Payroll"
        OptionsToolbarDeductionsButtonTool.SharedPropsInternal.Visible = False
        OptionsToolbarFundButtonTool.SharedPropsInternal.Caption = "Fund..."
        OptionsToolbarFundButtonTool.SharedPropsInternal.Category = "Maintenance"
        OptionsToolbarFundButtonTool.SharedPropsInternal.Visible = False
        PopupMenuTool6.SharedPropsInternal.Caption = "Reports"
        PopupMenuTool6.SharedPropsInternal.Category = "Reports"
        PopupMenuTool6.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ToolbarsManager_ToolbarsManager_Toolbars_0_Tools_ReportsReportListButtonTool})
        ToolbarsManager_ToolbarsManager_Toolbars_0_Tools_OptionsSalarySchedulesButtonTool.SharedPropsInternal.Caption = "Salary Schedules..."
        ToolbarsManager_ToolbarsManager_Toolbars_0_Tools_OptionsSalarySchedulesButtonTool.SharedPropsInternal.Category = "Maintenance"
        ToolbarsManager_ToolbarsManager_Toolbars_0_Tools_OptionsSalarySchedulesButtonTool.SharedPropsInternal.Visible = False
        ToolbarsManager_ToolbarsManager_Toolbars_0_Tools_OptionsEmployeeNegotiationRatesButtonTool.SharedPropsInternal.Caption = "Employee Negotiation Rates..."
        ToolbarsManager_ToolbarsManager_Toolbars_0_Tools_OptionsEmployeeNegotiationRatesButtonTool.SharedPropsInternal.Category = "Maintenance"
        ToolbarsManager_ToolbarsManager_Toolbars_0_Tools_OptionsEmployeeNegotiationRatesButtonTool.SharedPropsInternal.Visible = False
        ToolbarsManager_ToolbarsManager_Toolbars_0_Tools_OptionsSystemFileButtonTool.SharedPropsInternal.Caption = "Negotiations System File..."
        ToolbarsManager_ToolbarsManager_Toolbars_0_Tools_OptionsSystemFileButtonTool.SharedPropsInternal.Category = "Maintenance"
        ToolbarsManager_ToolbarsManager_Toolbars_0_Tools_OptionsSystemFileButtonTool.SharedPropsInternal.Visible = False
        PopupMenuTool12.SharedPropsInternal.Caption = "&Options"
        PopupMenuTool12.SharedPropsInternal.Category = "Options"
        PopupMenuTool12.SharedPropsInternal.Visible = False
        PopupMenuTool12.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ToolbarsManager_ToolbarsManager_Toolbars_2_Tools_BudgetBatchButtonTool, ToolbarsManager_ToolbarsManager_Toolbars_2_Tools_CalculatePayrollButtonTool, ToolbarsManager_ToolbarsManager_Toolbars_2_Tools_OptionsCreatePayrollWagesForNewYearButtonTool, ToolbarsManager_ToolbarsManager_Toolbars_2_Tools_OptionsExportButtonTool, ToolbarsManager_ToolbarsManager_Toolbars_2_Tools_UpdatePayrollWithNegotiationPackagesButtonTool})
        OptionsToolbarCreatePayrollWagesForNewYearButtonTool.SharedPropsInternal.Caption = "Create Payroll Wages for New Year..."
        OptionsToolbarCreatePayrollWagesForNewYearButtonTool.SharedPropsInternal.Category = "Options"
        OptionsToolbarCreatePayrollWagesForNewYearButtonTool.SharedPropsInternal.Visible = False
        OptionsToolbarUpdatePayrollWithNegotiationPackagesButtonTool.SharedPropsInternal.Caption = "Update Payroll with Packages..."
        OptionsToolbarUpdatePayrollWithNegotiationPackagesButtonTool.SharedPropsInternal.Category = "Options"
        OptionsToolbarUpdatePayrollWithNegotiationPackagesButtonTool.SharedPropsInternal.Visible = False
        ButtonTool16.SharedPropsInternal.Caption = "Deduction Rates..."
        ButtonTool16.SharedPropsInternal.Category = "Maintenance"
        ButtonTool16.SharedPropsInternal.Visible = False
        ToolbarsManager_ToolbarsManager_Toolbars_2_Tools_OptionsEmployeesButtonTool.SharedPropsInternal.Caption = "Employees..."
        ToolbarsManager_ToolbarsManager_Toolbars_2_Tools_OptionsEmployeesButtonTool.SharedPropsInternal.Category = "Payroll"
        ToolbarsManager_ToolbarsManager_Toolbars_2_Tools_OptionsEmployeesButtonTool.SharedPropsInternal.Visible = False
        ToolbarsManager_ToolbarsManager_Toolbars_2_Tools_OptionsPayGroupsButtonTool.SharedPropsInternal.Caption = "Pay Groups..."
        ToolbarsManager_ToolbarsManager_Toolbars_2_Tools_OptionsPayGroupsButtonTool.SharedPropsInternal.Category = "Payroll"
        ToolbarsManager_ToolbarsManager_Toolbars_2_Tools_OptionsPayGroupsButtonTool.SharedPropsInternal.Visible = False
        ToolbarsManager_ToolbarsManager_Toolbars_2_Tools_OptionsPackagesButtonTool.SharedPropsInternal.Caption = "Packages..."
        ToolbarsManager_ToolbarsManager_Toolbars_2_Tools_OptionsPackagesButtonTool.SharedPropsInternal.Category = "Maintenance"
        ToolbarsManager_ToolbarsManager_Toolbars_2_Tools_OptionsPackagesButtonTool.SharedPropsInternal.Visible = False
        ToolbarsManager_ToolbarsManager_Toolbars_2_Tools_OptionsReportSearchButtonTool.SharedPropsInternal.Caption = "Report Search..."
        ToolbarsManager_ToolbarsManager_Toolbars_2_Tools_OptionsReportSearchButtonTool.SharedPropsInternal.Category = "Reports"
        ToolbarsManager_ToolbarsManager_Toolbars_2_Tools_OptionsReportListButtonTool.SharedPropsInternal.Caption = "Report List..."
        ToolbarsManager_ToolbarsManager_Toolbars_2_Tools_OptionsReportListButtonTool.SharedPropsInternal.Category = "Reports"
        OptionsToolbarExportButtonTool.SharedPropsInternal.Caption = "Export Pay Codes for Mail Merge..."
        OptionsToolbarExportButtonTool.SharedPropsInternal.Category = "Options"
        OptionsToolbarExportButtonTool.SharedPropsInternal.Visible = False
        Me.barMenu.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ToolbarFileMenuButtonTool, PopupMenuTool4, PopupMenuTool5, ToolbarFileMenuPrinterSetupButtonTool, ToolbarFilePreviewButtonTool, ToolbarFileCloseButtonTool, ToolbarHelpMenuHelpWithThisScreenButtonTool, ToolbarHelpMenuHelpWithThisProductButtonTool, ToolbarHelpMenuAboutButtonTool, PopupMenuTool1, PopupMenuTool7, OptionsToolbarCalculatePayroll, OptionsToolbarTaxes, OptionsToolbarPayCodesButtonTool, OptionsToolbarBudgetsButtonTool, OptionsToolbarDeductionsButtonTool, OptionsToolbarFundButtonTool, PopupMenuTool6, ToolbarsManager_ToolbarsManager_Toolbars_0_Tools_OptionsSalarySchedulesButtonTool, ToolbarsManager_ToolbarsManager_Toolbars_0_Tools_OptionsEmployeeNegotiationRatesButtonTool, ToolbarsManager_ToolbarsManager_Toolbars_0_Tools_OptionsSystemFileButtonTool, PopupMenuTool12, OptionsToolbarCreatePayrollWagesForNewYearButtonTool, OptionsToolbarUpdatePayrollWithNegotiationPackagesButtonTool, ButtonTool16, ToolbarsManager_ToolbarsManager_Toolbars_2_Tools_OptionsEmployeesButtonTool, ToolbarsManager_ToolbarsManager_Toolbars_2_Tools_OptionsPayGroupsButtonTool, ToolbarsManager_ToolbarsManager_Toolbars_2_Tools_OptionsPackagesButtonTool, ToolbarsManager_ToolbarsManager_Toolbars_2_Tools_OptionsReportSearchButtonTool, ToolbarsManager_ToolbarsManager_Toolbars_2_Tools_OptionsReportListButtonTool, OptionsToolbarExportButtonTool})
        '
        '_frmMaint_Toolbars_Dock_Area_Top
        '
        Me._frmMaint_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmMaint_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmMaint_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmMaint_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmMaint_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmMaint_Toolbars_Dock_Area_Top.Name = "_frmMaint_Toolbars_Dock_Area_Top"
        Me._frmMaint_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(784, 22)
        Me._frmMaint_Toolbars_Dock_Area_Top.ToolbarsManager = Me.barMenu
        '
        '_frmMaint_Toolbars_Dock_Area_Bottom
        '
        Me._frmMaint_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmMaint_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmMaint_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmMaint_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmMaint_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 580)
        Me._frmMaint_Toolbars_Dock_Area_Bottom.Name = "_frmMaint_Toolbars_Dock_Area_Bottom"
        Me._frmMaint_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(784, 0)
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
        Me._frmMaint_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 558)
        Me._frmMaint_Toolbars_Dock_Area_Left.ToolbarsManager = Me.barMenu
        '
        '_frmMaint_Toolbars_Dock_Area_Right
        '
        Me._frmMaint_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmMaint_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmMaint_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmMaint_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmMaint_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(784, 22)
        Me._frmMaint_Toolbars_Dock_Area_Right.Name = "_frmMaint_Toolbars_Dock_Area_Right"
        Me._frmMaint_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 558)
        Me._frmMaint_Toolbars_Dock_Area_Right.ToolbarsManager = Me.barMenu
        '
        'frmNgMenu
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(784, 597)
        Me.Controls.Add(Me._frmMaint_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmMaint_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmMaint_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me._frmMaint_Toolbars_Dock_Area_Top)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Module = NortaNix.SU.LookUpValues.Modules.Negotiations
        Me.Name = "frmNgMenu"
        Me.Text = "Negotiations"
        Me.Controls.SetChildIndex(Me._frmMaint_Toolbars_Dock_Area_Top, 0)
        Me.Controls.SetChildIndex(Me._frmMaint_Toolbars_Dock_Area_Bottom, 0)
        Me.Controls.SetChildIndex(Me._frmMaint_Toolbars_Dock_Area_Left, 0)
        Me.Controls.SetChildIndex(Me._frmMaint_Toolbars_Dock_Area_Right, 0)
        CType(Me.barMenu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
