Imports Infragistics.Win.UltraWinToolbars

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmGlMenu
    Inherits frmMenuParent


    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents barMenu As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents _frmMaint_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmMaint_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmMaint_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmMaint_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGlMenu))
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("mnuMain")
        Dim PopupMenuTool1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("File")
        Dim PopupMenuTool2 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("DataEntry")
        Dim PopupMenuTool3 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("CheckOptions")
        Dim PopupMenuTool4 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Maintenance")
        Dim PopupMenuTool5 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Options")
        Dim PopupMenuTool6 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("GovernmentReporting")
        Dim PopupMenuTool7 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Reports")
        Dim PopupMenuTool8 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Help")
        Dim PopupMenuTool9 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("CheckOptions")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("CheckReconciliation")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ChecksFileMaintenance")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("RenumberChecks")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ReplaceReprintChecks")
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("VoidChecks")
        Dim PopupMenuTool10 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Reports")
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ReportSearch")
        Dim PopupMenuTool11 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("ReportWriterCustom")
        Dim PopupMenuTool12 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("ReportWriterStandard")
        Dim PopupMenuTool13 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Help")
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("HelpWithThisScreen")
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("HelpWithThisProduct")
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("About")
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PrinterSetup")
        Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PrintScreen")
        Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Close")
        Dim PopupMenuTool14 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("ReportWriterStandard")
        Dim PopupMenuTool15 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("ReportWriterCustom")
        Dim ButtonTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Rights")
        Dim ButtonTool14 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("HelpWithThisScreen")
        Dim ButtonTool15 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("HelpWithThisProduct")
        Dim ButtonTool16 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SearchForHelpOn")
        Dim ButtonTool17 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("About")
        Dim ButtonTool18 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("WhatsThisHelp")
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim PopupMenuTool16 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("DataEntry")
        Dim ButtonTool19 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Budgets")
        Dim ButtonTool20 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("CashReceipts")
        Dim ButtonTool21 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ManualJournalEntries")
        Dim PopupMenuTool17 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Maintenance")
        Dim ButtonTool22 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AccountGroups")
        Dim ButtonTool23 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ChartofAccounts")
        Dim ButtonTool24 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("CheckingAccounts")
        Dim ButtonTool25 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("DirectDepositBanks")
        Dim ButtonTool26 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("DirectDepositDebitRecords")
        Dim ButtonTool27 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("FlexibleFinancialsSetup")
        Dim ButtonTool28 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SystemFile")
        Dim ButtonTool29 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ReceivedFrom")
        Dim PopupMenuTool18 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("ReferenceFiles")
        Dim PopupMenuTool19 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("GovernmentReporting")
        Dim ButtonTool30 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Parrascope")
        Dim ButtonTool31 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AnnualReports")
        Dim ButtonTool32 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("BudgetReports")
        Dim ButtonTool33 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("GASB34Reports")
        Dim ButtonTool34 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SDAC")
        Dim ButtonTool35 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ManualJournalEntries")
        Dim ButtonTool36 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("CashReceipts")
        Dim ButtonTool37 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Budgets")
        Dim ButtonTool38 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("CheckReconciliation")
        Dim ButtonTool39 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("VoidChecks")
        Dim ButtonTool40 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("RenumberChecks")
        Dim ButtonTool41 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ChecksFileMaintenance")
        Dim ButtonTool42 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ChartofAccounts")
        Dim ButtonTool43 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("FlexibleFinancialsSetup")
        Dim ButtonTool44 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AccountGroups")
        Dim ButtonTool45 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SystemFile")
        Dim PopupMenuTool20 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("ReferenceFiles")
        Dim ButtonTool46 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AnnualReports")
        Dim ButtonTool47 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("CheckingAccounts")
        Dim ButtonTool48 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("DirectDepositBanks")
        Dim ButtonTool49 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ReplaceReprintChecks")
        Dim PopupMenuTool21 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("File")
        Dim ButtonTool50 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PrintScreen")
        Dim ButtonTool51 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PrinterSetup")
        Dim ButtonTool52 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Close")
        Dim ButtonTool53 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("DirectDepositDebitRecords")
        Dim ButtonTool54 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ReportSearch")
        Dim ButtonTool55 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ReceivedFrom")
        Dim ButtonTool56 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("BudgetReports")
        Dim ButtonTool57 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("GASB34Reports")
        Dim ButtonTool58 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Parrascope")
        Dim ButtonTool59 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SDAC")
        Dim PopupMenuTool22 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Options")
        Dim ButtonTool60 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AdjustPostedEntries")
        Dim ButtonTool61 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AdjustPostedEntries")
        Me.barMenu = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frmMaint_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frmMaint_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frmMaint_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frmMaint_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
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
        Me.barMenu.AlwaysShowMenusExpanded = Infragistics.Win.DefaultableBoolean.[True]
        Me.barMenu.DesignerFlags = 1
        Me.barMenu.DockWithinContainer = Me
        Me.barMenu.DockWithinContainerBaseType = GetType(JalnoRen.GUI.frmMenuParent)
        Me.barMenu.ShowFullMenusDelay = 500
        Me.barMenu.ShowToolTips = False
        Me.barMenu.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.OfficeXP
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        UltraToolbar1.IsMainMenuBar = True
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {PopupMenuTool1, PopupMenuTool2, PopupMenuTool3, PopupMenuTool4, PopupMenuTool5, PopupMenuTool6, PopupMenuTool7, PopupMenuTool8})
        UltraToolbar1.Text = "Main Menu"
        Me.barMenu.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        PopupMenuTool9.SharedPropsInternal.Caption = "&Check Options"
        PopupMenuTool9.SharedPropsInternal.Category = "CheckOptions"
        PopupMenuTool9.SharedPropsInternal.Visible = False
        PopupMenuTool9.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool2, ButtonTool3, ButtonTool4, ButtonTool5})
        PopupMenuTool10.SharedPropsInternal.Caption = "&Reports"
        PopupMenuTool10.SharedPropsInternal.Category = "Reports"
        PopupMenuTool10.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool6, PopupMenuTool11, PopupMenuTool12})
        PopupMenuTool13.SharedPropsInternal.Caption = "&Help"
        PopupMenuTool13.SharedPropsInternal.Category = "Help"
        ButtonTool9.InstanceProps.IsFirstInGroup = True
        PopupMenuTool13.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool7, ButtonTool8, ButtonTool9})
        ButtonTool10.SharedPropsInternal.Caption = "Printer Set&up..."
        ButtonTool10.SharedPropsInternal.Category = "File"
        ButtonTool10.SharedPropsInternal.Visible = False
        ButtonTool11.SharedPropsInternal.Caption = "&Print Screen"
        ButtonTool11.SharedPropsInternal.Category = "File"
        ButtonTool11.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.CtrlP
        ButtonTool12.SharedPropsInternal.Caption = "&Close"
        ButtonTool12.SharedPropsInternal.Category = "File"
        ButtonTool12.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        PopupMenuTool14.SharedPropsInternal.Caption = "Report Writer - Standard"
        PopupMenuTool14.SharedPropsInternal.Category = "Reports"
        PopupMenuTool15.SharedPropsInternal.Caption = "Report Writer - Custom"
        PopupMenuTool15.SharedPropsInternal.Category = "Reports"
        PopupMenuTool15.SharedPropsInternal.Visible = False
        ButtonTool13.SharedPropsInternal.Caption = "Rights"
        ButtonTool13.SharedPropsInternal.Category = "Rights"
        ButtonTool13.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool14.SharedPropsInternal.Caption = "Help with this Screen..."
        ButtonTool14.SharedPropsInternal.Category = "Help"
        ButtonTool14.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.ShiftF1
        ButtonTool15.SharedPropsInternal.Caption = "School Accounting System Help..."
        ButtonTool15.SharedPropsInternal.Category = "Help"
        ButtonTool16.SharedPropsInternal.Caption = "&Search For Help On..."
        ButtonTool16.SharedPropsInternal.Category = "Help"
        ButtonTool17.SharedPropsInternal.Caption = "About School Accounting System..."
        ButtonTool17.SharedPropsInternal.Category = "Help"
        Appearance1.Image = resources.GetObject("Appearance1.Image")
        ButtonTool18.SharedPropsInternal.AppearancesSmall.Appearance = Appearance1
        ButtonTool18.SharedPropsInternal.Caption = "What's This Help"
        ButtonTool18.SharedPropsInternal.Category = "Help"
        PopupMenuTool16.SharedPropsInternal.Caption = "&Data Entry"
        PopupMenuTool16.SharedPropsInternal.Category = "DataEntry"
        PopupMenuTool16.SharedPropsInternal.Visible = False
        PopupMenuTool16.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool19, ButtonTool20, ButtonTool21})
        PopupMenuTool17.SharedPropsInternal.Caption = "&Maintenance"
        PopupMenuTool17.SharedPropsInternal.Category = "Maintenance"
        PopupMenuTool17.SharedPropsInternal.Visible = False
        PopupMenuTool17.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool22, ButtonTool23, ButtonTool24, ButtonTool25, ButtonTool26, ButtonTool27, ButtonTool28, ButtonTool29, PopupMenuTool18})
        PopupMenuTool19.SharedPropsInternal.Caption = "&Government Reporting"
        PopupMenuTool19.SharedPropsInternal.Category = "GovernmentReporting"
        PopupMenuTool19.SharedPropsInternal.Visible = False
        PopupMenuTool19.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool30, ButtonTool31, ButtonTool32, ButtonTool33, ButtonTool34})
        ButtonTool35.SharedPropsInternal.Caption = "Manual Journal Entries..."
        ButtonTool35.SharedPropsInternal.Category = "DataEntry"
        ButtonTool35.SharedPropsInternal.Visible = False
        ButtonTool36.SharedPropsInternal.Caption = "Cash Receipts..."
        ButtonTool36.SharedPropsInternal.Category = "DataEntry"
        ButtonTool36.SharedPropsInternal.Visible = False
        ButtonTool37.SharedPropsInternal.Caption = "Budgets..."
        ButtonTool37.SharedPropsInternal.Category = "DataEntry"
        ButtonTool37.SharedPropsInternal.Visible = False
        ButtonTool38.SharedPropsInternal.Caption = "Check Reconciliation..."
        ButtonTool38.SharedPropsInternal.Category = "CheckOptions"
        ButtonTool38.SharedPropsInternal.Visible = False
        ButtonTool39.SharedPropsInternal.Caption = "Void Checks..."
        ButtonTool39.SharedPropsInternal.Category = "CheckOptions"
        ButtonTool40.SharedPropsInternal.Caption = "Renumber Checks..."
        ButtonTool40.SharedPropsInternal.Category = "CheckOptions"
        ButtonTool40.SharedPropsInternal.Visible = False
        ButtonTool41.SharedPropsInternal.Caption = "Checks File Maintenance..."
        ButtonTool41.SharedPropsInternal.Category = "CheckOptions"
        ButtonTool41.SharedPropsInternal.Visible = False
        ButtonTool42.SharedPropsInternal.Caption = "Chart of Accounts..."
        ButtonTool42.SharedPropsInternal.Category = "Maintenance"
        ButtonTool42.SharedPropsInternal.Visible = False
        ButtonTool43.SharedPropsInternal.Caption = "Flexible Financial Report Setup..."
        ButtonTool43.SharedPropsInternal.Category = "Maintenance"
        ButtonTool43.SharedPropsInternal.Visible = False
        ButtonTool44.SharedPropsInternal.Caption = "Account Groups..."
        ButtonTool44.SharedPropsInternal.Category = "Maintenance"
        ButtonTool44.SharedPropsInternal.Visible = False
        ButtonTool45.SharedPropsInternal.Caption = "General Ledger System File..."
        ButtonTool45.SharedPropsInternal.Category = "Maintenance"
        ButtonTool45.SharedPropsInternal.Visible = False
        PopupMenuTool20.SharedPropsInternal.Caption = "Reference Files"
        PopupMenuTool20.SharedPropsInternal.Category = "Maintenance"
        PopupMenuTool20.SharedPropsInternal.Visible = False
        ButtonTool46.SharedPropsInternal.Caption = "Annual Reports..."
        ButtonTool46.SharedPropsInternal.Category = "GovernmentReporting"
        ButtonTool46.SharedPropsInternal.Visible = False
        ButtonTool47.SharedPropsInternal.Caption = "Checking Accounts..."
        ButtonTool47.SharedPropsInternal.Category = "Maintenance"
        ButtonTool47.SharedPropsInternal.Visible = False
        ButtonTool48.SharedPropsInternal.Caption = "Direct Deposit Banks..."
        ButtonTool48.SharedPropsInternal.Category = "Maintenance"
        ButtonTool48.SharedPropsInternal.Visible = False
        ButtonTool49.SharedPropsInternal.Caption = "Replace/Reprint Checks..."
        ButtonTool49.SharedPropsInternal.Category = "CheckOptions"
        ButtonTool49.SharedPropsInternal.Visible = False
        PopupMenuTool21.SharedPropsInternal.Caption = "&File"
        PopupMenuTool21.SharedPropsInternal.Category = "File"
        ButtonTool52.InstanceProps.IsFirstInGroup = True
        PopupMenuTool21.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool50, ButtonTool51, ButtonTool52})
        ButtonTool53.SharedPropsInternal.Caption = "Direct Deposit Debit Records..."
        ButtonTool53.SharedPropsInternal.Category = "Maintenance"
        ButtonTool53.SharedPropsInternal.Visible = False
        ButtonTool54.SharedPropsInternal.Caption = "Report Search..."
        ButtonTool54.SharedPropsInternal.Category = "Reports"
        ButtonTool55.SharedPropsInternal.Caption = "Received Froms..."
        ButtonTool55.SharedPropsInternal.Category = "Maintenance"
        ButtonTool55.SharedPropsInternal.Visible = False
        ButtonTool56.SharedPropsInternal.Caption = "Budget Reports..."
        ButtonTool56.SharedPropsInternal.Category = "GovernmentReporting"
        ButtonTool56.SharedPropsInternal.Visible = False
        ButtonTool57.SharedPropsInternal.Caption = "GASB 34 Reports..."
        ButtonTool57.SharedPropsInternal.Category = "GovernmentReporting"
        ButtonTool57.SharedPropsInternal.Visible = False
        ButtonTool58.SharedPropsInternal.Caption = "Parrascope Reporting..."
        ButtonTool58.SharedPropsInternal.Category = "GovernmentReporting"
        ButtonTool58.SharedPropsInternal.Visible = False
        ButtonTool59.SharedPropsInternal.Caption = "SDAC..."
        ButtonTool59.SharedPropsInternal.Category = "GovernmentReporting"
        ButtonTool59.SharedPropsInternal.Visible = False
        PopupMenuTool22.SharedPropsInternal.Caption = "&Options"
        PopupMenuTool22.SharedPropsInternal.Category = "Options"
        PopupMenuTool22.SharedPropsInternal.Visible = False
        PopupMenuTool22.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool60})
        ButtonTool61.SharedPropsInternal.Caption = "Adjust Posted Entries..."
        ButtonTool61.SharedPropsInternal.Category = "Options"
        ButtonTool61.SharedPropsInternal.Visible = False
        Me.barMenu.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {PopupMenuTool9, PopupMenuTool10, PopupMenuTool13, ButtonTool10, ButtonTool11, ButtonTool12, PopupMenuTool14, PopupMenuTool15, ButtonTool13, ButtonTool14, ButtonTool15, ButtonTool16, ButtonTool17, ButtonTool18, PopupMenuTool16, PopupMenuTool17, PopupMenuTool19, ButtonTool35, ButtonTool36, ButtonTool37, ButtonTool38, ButtonTool39, ButtonTool40, ButtonTool41, ButtonTool42, ButtonTool43, ButtonTool44, ButtonTool45, PopupMenuTool20, ButtonTool46, ButtonTool47, ButtonTool48, ButtonTool49, PopupMenuTool21, ButtonTool53, ButtonTool54, ButtonTool55, ButtonTool56, ButtonTool57, ButtonTool58, ButtonTool59, PopupMenuTool22, ButtonTool61})
        '
        '_frmMaint_Toolbars_Dock_Area_Top
        '
        Me._frmMaint_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmMaint_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmMaint_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmMaint_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmMaint_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmMaint_Toolbars_Dock_Area_Top.Name = "_frmMaint_Toolbars_Dock_Area_Top"
        Me._frmMaint_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(784, 51)
        Me._frmMaint_Toolbars_Dock_Area_Top.ToolbarsManager = Me.barMenu
        '
        '_frmMaint_Toolbars_Dock_Area_Bottom
        '
        Me._frmMaint_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmMaint_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmMaint_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmMaint_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmMaint_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 578)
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
        Me._frmMaint_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 51)
        Me._frmMaint_Toolbars_Dock_Area_Left.Name = "_frmMaint_Toolbars_Dock_Area_Left"
        Me._frmMaint_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 527)
        Me._frmMaint_Toolbars_Dock_Area_Left.ToolbarsManager = Me.barMenu
        '
        '_frmMaint_Toolbars_Dock_Area_Right
        '
        Me._frmMaint_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmMaint_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmMaint_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmMaint_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmMaint_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(784, 51)
        Me._frmMaint_Toolbars_Dock_Area_Right.Name = "_frmMaint_Toolbars_Dock_Area_Right"
        Me._frmMaint_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 527)
        Me._frmMaint_Toolbars_Dock_Area_Right.ToolbarsManager = Me.barMenu
        '
        'frmGlMenu
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(784, 595)
        Me.Controls.Add(Me._frmMaint_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmMaint_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmMaint_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me._frmMaint_Toolbars_Dock_Area_Top)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Module = NortaNix.SU.LookUpValues.Modules.General_Ledger
        Me.Name = "frmGlMenu"
        Me.Text = "General Ledger"
        Me.Controls.SetChildIndex(Me._frmMaint_Toolbars_Dock_Area_Top, 0)
        Me.Controls.SetChildIndex(Me._frmMaint_Toolbars_Dock_Area_Bottom, 0)
        Me.Controls.SetChildIndex(Me._frmMaint_Toolbars_Dock_Area_Left, 0)
        Me.Controls.SetChildIndex(Me._frmMaint_Toolbars_Dock_Area_Right, 0)
        CType(Me.barMenu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
