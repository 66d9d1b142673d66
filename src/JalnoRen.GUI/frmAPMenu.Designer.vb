<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAPMenu
    Inherits frmMenuParent

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents barMenu As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents _frmMaint_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmMaint_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmMaint_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmMaint_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAPMenu))
        Dim UltraToolbar1 As New Infragistics.Win.UltraWinToolbars.UltraToolbar("mnuMain")
        Dim PopupMenuTool1 As New Infragistics.Win.UltraWinToolbars.PopupMenuTool("File")
        Dim PopupMenuTool2 As New Infragistics.Win.UltraWinToolbars.PopupMenuTool("DataEntry")
        Dim PopupMenuTool3 As New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Requisitions")
        Dim PopupMenuTool4 As New Infragistics.Win.UltraWinToolbars.PopupMenuTool("CheckCycle")
        Dim PopupMenuTool5 As New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Maintenance")
        Dim PopupMenuTool6 As New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Options")
        Dim PopupMenuTool7 As New Infragistics.Win.UltraWinToolbars.PopupMenuTool("GovernmentReporting")
        Dim PopupMenuTool8 As New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Reports")
        Dim PopupMenuTool9 As New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Help")
        Dim PopupMenuTool10 As New Infragistics.Win.UltraWinToolbars.PopupMenuTool("File")
        Dim ButtonTool1 As New Infragistics.Win.UltraWinToolbars.ButtonTool("PrintScreen")
        Dim ButtonTool2 As New Infragistics.Win.UltraWinToolbars.ButtonTool("PrinterSetup")
        Dim ButtonTool3 As New Infragistics.Win.UltraWinToolbars.ButtonTool("Close")
        Dim PopupMenuTool11 As New Infragistics.Win.UltraWinToolbars.PopupMenuTool("CheckCycle")
        Dim ButtonTool4 As New Infragistics.Win.UltraWinToolbars.ButtonTool("SelectInvoicesToPay")
        Dim PopupMenuTool12 As New Infragistics.Win.UltraWinToolbars.PopupMenuTool("PreCheckReports")
        Dim ButtonTool5 As New Infragistics.Win.UltraWinToolbars.ButtonTool("Checks")
        Dim ButtonTool6 As New Infragistics.Win.UltraWinToolbars.ButtonTool("DirectDepositStubs")
        Dim ButtonTool7 As New Infragistics.Win.UltraWinToolbars.ButtonTool("EmailDirectDepositStubs")
        Dim ButtonTool8 As New Infragistics.Win.UltraWinToolbars.ButtonTool("AutoPayStubs")
        Dim PopupMenuTool13 As New Infragistics.Win.UltraWinToolbars.PopupMenuTool("PostCheckReports")
        Dim ButtonTool9 As New Infragistics.Win.UltraWinToolbars.ButtonTool("CreateDirectDeposit")
        Dim ButtonTool10 As New Infragistics.Win.UltraWinToolbars.ButtonTool("Backup")
        Dim ButtonTool11 As New Infragistics.Win.UltraWinToolbars.ButtonTool("UpdateChecks")
        Dim PopupMenuTool14 As New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Reports")
        Dim ButtonTool12 As New Infragistics.Win.UltraWinToolbars.ButtonTool("ReportSearch")
        Dim PopupMenuTool15 As New Infragistics.Win.UltraWinToolbars.PopupMenuTool("ReportWriterCustom")
        Dim PopupMenuTool16 As New Infragistics.Win.UltraWinToolbars.PopupMenuTool("ReportWriterStandard")
        Dim PopupMenuTool17 As New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Help")
        Dim ButtonTool13 As New Infragistics.Win.UltraWinToolbars.ButtonTool("HelpWithThisScreen")
        Dim ButtonTool14 As New Infragistics.Win.UltraWinToolbars.ButtonTool("HelpWithThisProduct")
        Dim ButtonTool15 As New Infragistics.Win.UltraWinToolbars.ButtonTool("About")
        Dim ButtonTool16 As New Infragistics.Win.UltraWinToolbars.ButtonTool("PrinterSetup")
        Dim ButtonTool17 As New Infragistics.Win.UltraWinToolbars.ButtonTool("PrintScreen")
        Dim ButtonTool18 As New Infragistics.Win.UltraWinToolbars.ButtonTool("Close")
        Dim PopupMenuTool18 As New Infragistics.Win.UltraWinToolbars.PopupMenuTool("ReportWriterStandard")
        Dim PopupMenuTool19 As New Infragistics.Win.UltraWinToolbars.PopupMenuTool("ReportWriterCustom")
        Dim ButtonTool19 As New Infragistics.Win.UltraWinToolbars.ButtonTool("Rights")
        Dim ButtonTool20 As New Infragistics.Win.UltraWinToolbars.ButtonTool("HelpWithThisScreen")
        Dim ButtonTool21 As New Infragistics.Win.UltraWinToolbars.ButtonTool("HelpWithThisProduct")
        Dim ButtonTool22 As New Infragistics.Win.UltraWinToolbars.ButtonTool("About")
        Dim PopupMenuTool20 As New Infragistics.Win.UltraWinToolbars.PopupMenuTool("DataEntry")
        Dim ButtonTool23 As New Infragistics.Win.UltraWinToolbars.ButtonTool("Invoices")
        Dim ButtonTool24 As New Infragistics.Win.UltraWinToolbars.ButtonTool("PurchaseOrders")
        Dim PopupMenuTool21 As New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Maintenance")
        Dim ButtonTool25 As New Infragistics.Win.UltraWinToolbars.ButtonTool("SystemFile")
        Dim ButtonTool26 As New Infragistics.Win.UltraWinToolbars.ButtonTool("BoardReportSetup")
        Dim ButtonTool27 As New Infragistics.Win.UltraWinToolbars.ButtonTool("CheckSetup")
        Dim ButtonTool28 As New Infragistics.Win.UltraWinToolbars.ButtonTool("CostCenters")
        Dim ButtonTool29 As New Infragistics.Win.UltraWinToolbars.ButtonTool("CustomFields")
        Dim ButtonTool30 As New Infragistics.Win.UltraWinToolbars.ButtonTool("LabelSetup")
        Dim ButtonTool31 As New Infragistics.Win.UltraWinToolbars.ButtonTool("POFormatSetup")
        Dim ButtonTool32 As New Infragistics.Win.UltraWinToolbars.ButtonTool("ShipToAddress")
        Dim ButtonTool33 As New Infragistics.Win.UltraWinToolbars.ButtonTool("VendorGroups")
        Dim ButtonTool34 As New Infragistics.Win.UltraWinToolbars.ButtonTool("Vendors")
        Dim ButtonTool35 As New Infragistics.Win.UltraWinToolbars.ButtonTool("VoucherJacketSetup")
        Dim PopupMenuTool22 As New Infragistics.Win.UltraWinToolbars.PopupMenuTool("GovernmentReporting")
        Dim ButtonTool36 As New Infragistics.Win.UltraWinToolbars.ButtonTool("Vendor1099s")
        Dim ButtonTool37 As New Infragistics.Win.UltraWinToolbars.ButtonTool("Invoices")
        Dim ButtonTool38 As New Infragistics.Win.UltraWinToolbars.ButtonTool("PurchaseOrders")
        Dim ButtonTool39 As New Infragistics.Win.UltraWinToolbars.ButtonTool("RequisitionEntry")
        Dim ButtonTool40 As New Infragistics.Win.UltraWinToolbars.ButtonTool("SelectInvoicesToPay")
        Dim ButtonTool41 As New Infragistics.Win.UltraWinToolbars.ButtonTool("Checks")
        Dim ButtonTool42 As New Infragistics.Win.UltraWinToolbars.ButtonTool("Backup")
        Dim ButtonTool43 As New Infragistics.Win.UltraWinToolbars.ButtonTool("UpdateChecks")
        Dim ButtonTool44 As New Infragistics.Win.UltraWinToolbars.ButtonTool("Vendors")
        Dim ButtonTool45 As New Infragistics.Win.UltraWinToolbars.ButtonTool("ShipToAddress")
        Dim ButtonTool46 As New Infragistics.Win.UltraWinToolbars.ButtonTool("CheckSetup")
        Dim ButtonTool47 As New Infragistics.Win.UltraWinToolbars.ButtonTool("BoardReportSetup")
        Dim PopupMenuTool23 As New Infragistics.Win.UltraWinToolbars.PopupMenuTool("ReferenceFiles")
        Dim ButtonTool48 As New Infragistics.Win.UltraWinToolbars.ButtonTool("Vendor1099s")
        Dim PopupMenuTool24 As New Infragistics.Win.UltraWinToolbars.PopupMenuTool("RemotePurchaseOrder")
        Dim ButtonTool49 As New Infragistics.Win.UltraWinToolbars.ButtonTool("Export")
        Dim ButtonTool50 As New Infragistics.Win.UltraWinToolbars.ButtonTool("ImportPurchaseOrders")
        Dim ButtonTool51 As New Infragistics.Win.UltraWinToolbars.ButtonTool("ImportRequisitions")
        Dim PopupMenuTool25 As New Infragistics.Win.UltraWinToolbars.PopupMenuTool("PreCheckReports")
        Dim ButtonTool52 As New Infragistics.Win.UltraWinToolbars.ButtonTool("ReportList")
        Dim PopupMenuTool26 As New Infragistics.Win.UltraWinToolbars.PopupMenuTool("PostCheckReports")
        Dim ButtonTool53 As New Infragistics.Win.UltraWinToolbars.ButtonTool("ReportList")
        Dim ButtonTool54 As New Infragistics.Win.UltraWinToolbars.ButtonTool("LabelSetup")
        Dim ButtonTool55 As New Infragistics.Win.UltraWinToolbars.ButtonTool("POFormatSetup")
        Dim ButtonTool56 As New Infragistics.Win.UltraWinToolbars.ButtonTool("VoucherJacketSetup")
        Dim ButtonTool57 As New Infragistics.Win.UltraWinToolbars.ButtonTool("SystemFile")
        Dim PopupMenuTool27 As New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Options")
        Dim PopupMenuTool28 As New Infragistics.Win.UltraWinToolbars.PopupMenuTool("CheckOptions")
        Dim ButtonTool58 As New Infragistics.Win.UltraWinToolbars.ButtonTool("ClearOutstandingPOs")
        Dim PopupMenuTool29 As New Infragistics.Win.UltraWinToolbars.PopupMenuTool("DirectDepositOptions")
        Dim ButtonTool59 As New Infragistics.Win.UltraWinToolbars.ButtonTool("EmailPurchaseOrders")
        Dim ButtonTool60 As New Infragistics.Win.UltraWinToolbars.ButtonTool("ExpenseOutstandingPayables")
        Dim ButtonTool61 As New Infragistics.Win.UltraWinToolbars.ButtonTool("InvoiceTransfer")
        Dim ButtonTool62 As New Infragistics.Win.UltraWinToolbars.ButtonTool("PurchaseOrderInquiry")
        Dim ButtonTool63 As New Infragistics.Win.UltraWinToolbars.ButtonTool("RenumberPurchaseOrders")
        Dim ButtonTool64 As New Infragistics.Win.UltraWinToolbars.ButtonTool("VendorInquiry")
        Dim ButtonTool65 As New Infragistics.Win.UltraWinToolbars.ButtonTool("VoidInvoices")
        Dim ButtonTool66 As New Infragistics.Win.UltraWinToolbars.ButtonTool("ExpenseOutstandingPayables")
        Dim ButtonTool67 As New Infragistics.Win.UltraWinToolbars.ButtonTool("PurchaseOrderInquiry")
        Dim ButtonTool68 As New Infragistics.Win.UltraWinToolbars.ButtonTool("VendorInquiry")
        Dim ButtonTool69 As New Infragistics.Win.UltraWinToolbars.ButtonTool("VoidInvoices")
        Dim ButtonTool70 As New Infragistics.Win.UltraWinToolbars.ButtonTool("CostCenters")
        Dim ButtonTool71 As New Infragistics.Win.UltraWinToolbars.ButtonTool("ReportSearch")
        Dim PopupMenuTool30 As New Infragistics.Win.UltraWinToolbars.PopupMenuTool("CheckOptions")
        Dim ButtonTool72 As New Infragistics.Win.UltraWinToolbars.ButtonTool("ChecksFileMaintenance")
        Dim ButtonTool73 As New Infragistics.Win.UltraWinToolbars.ButtonTool("RenumberChecks")
        Dim ButtonTool74 As New Infragistics.Win.UltraWinToolbars.ButtonTool("ReplaceReprintChecks")
        Dim ButtonTool75 As New Infragistics.Win.UltraWinToolbars.ButtonTool("VoidChecks")
        Dim ButtonTool76 As New Infragistics.Win.UltraWinToolbars.ButtonTool("ChecksFileMaintenance")
        Dim ButtonTool77 As New Infragistics.Win.UltraWinToolbars.ButtonTool("RenumberChecks")
        Dim ButtonTool78 As New Infragistics.Win.UltraWinToolbars.ButtonTool("ReplaceReprintChecks")
        Dim ButtonTool79 As New Infragistics.Win.UltraWinToolbars.ButtonTool("VoidChecks")
        Dim ButtonTool80 As New Infragistics.Win.UltraWinToolbars.ButtonTool("CustomFields")
        Dim ButtonTool81 As New Infragistics.Win.UltraWinToolbars.ButtonTool("VendorGroups")
        Dim ButtonTool82 As New Infragistics.Win.UltraWinToolbars.ButtonTool("ClearOutstandingPOs")
        Dim ButtonTool83 As New Infragistics.Win.UltraWinToolbars.ButtonTool("RenumberPurchaseOrders")
        Dim PopupMenuTool31 As New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Requisitions")
        Dim ButtonTool84 As New Infragistics.Win.UltraWinToolbars.ButtonTool("CancelOutstandingReqs")
        Dim ButtonTool85 As New Infragistics.Win.UltraWinToolbars.ButtonTool("RenumberRequisitions")
        Dim ButtonTool86 As New Infragistics.Win.UltraWinToolbars.ButtonTool("RequisitionApproval")
        Dim ButtonTool87 As New Infragistics.Win.UltraWinToolbars.ButtonTool("RequisitionEntry")
        Dim ButtonTool88 As New Infragistics.Win.UltraWinToolbars.ButtonTool("RequisitionInquiry")
        Dim ButtonTool89 As New Infragistics.Win.UltraWinToolbars.ButtonTool("RequisitionOptions")
        Dim ButtonTool90 As New Infragistics.Win.UltraWinToolbars.ButtonTool("RequisitionStatus")
        Dim ButtonTool91 As New Infragistics.Win.UltraWinToolbars.ButtonTool("RequisitionOptions")
        Dim ButtonTool92 As New Infragistics.Win.UltraWinToolbars.ButtonTool("RequisitionApproval")
        Dim ButtonTool93 As New Infragistics.Win.UltraWinToolbars.ButtonTool("RequisitionStatus")
        Dim ButtonTool94 As New Infragistics.Win.UltraWinToolbars.ButtonTool("RecreateDirectDeposit")
        Dim ButtonTool95 As New Infragistics.Win.UltraWinToolbars.ButtonTool("DirectDepositStubs")
        Dim ButtonTool96 As New Infragistics.Win.UltraWinToolbars.ButtonTool("CreateDirectDeposit")
        Dim ButtonTool97 As New Infragistics.Win.UltraWinToolbars.ButtonTool("RenumberRequisitions")
        Dim ButtonTool98 As New Infragistics.Win.UltraWinToolbars.ButtonTool("RequisitionInquiry")
        Dim ButtonTool99 As New Infragistics.Win.UltraWinToolbars.ButtonTool("DirectDepositPrenotification")
        Dim ButtonTool100 As New Infragistics.Win.UltraWinToolbars.ButtonTool("EmailDirectDepositStubs")
        Dim ButtonTool101 As New Infragistics.Win.UltraWinToolbars.ButtonTool("CancelOutstandingReqs")
        Dim PopupMenuTool32 As New Infragistics.Win.UltraWinToolbars.PopupMenuTool("DirectDepositOptions")
        Dim ButtonTool102 As New Infragistics.Win.UltraWinToolbars.ButtonTool("CheckingAccounts")
        Dim ButtonTool103 As New Infragistics.Win.UltraWinToolbars.ButtonTool("DirectDepositBanks")
        Dim ButtonTool104 As New Infragistics.Win.UltraWinToolbars.ButtonTool("DirectDepositDebitRecords")
        Dim ButtonTool105 As New Infragistics.Win.UltraWinToolbars.ButtonTool("DirectDepositPrenotification")
        Dim ButtonTool106 As New Infragistics.Win.UltraWinToolbars.ButtonTool("RecreateDirectDeposit")
        Dim ButtonTool107 As New Infragistics.Win.UltraWinToolbars.ButtonTool("DirectDepositDebitRecords")
        Dim ButtonTool108 As New Infragistics.Win.UltraWinToolbars.ButtonTool("CheckingAccounts")
        Dim ButtonTool109 As New Infragistics.Win.UltraWinToolbars.ButtonTool("DirectDepositBanks")
        Dim ButtonTool110 As New Infragistics.Win.UltraWinToolbars.ButtonTool("ReportList")
        Dim ButtonTool111 As New Infragistics.Win.UltraWinToolbars.ButtonTool("AutoPayStubs")
        Dim ButtonTool112 As New Infragistics.Win.UltraWinToolbars.ButtonTool("InvoiceTransfer")
        Dim ButtonTool113 As New Infragistics.Win.UltraWinToolbars.ButtonTool("EmailPurchaseOrders")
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
        Me.imgList.Images.SetKeyName(8, "Edit")
        '
        'barMenu
        '
        Me.barMenu.AlwaysShowMenusExpanded = Infragistics.Win.DefaultableBoolean.[True]
        Me.barMenu.DesignerFlags = 1
        Me.barMenu.DockWithinContainer = Me
        Me.barMenu.DockWithinContainerBaseType = GetType(frmMenuParent)
        Me.barMenu.ShowFullMenusDelay = 500
        Me.barMenu.ShowToolTips = False
        Me.barMenu.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2003
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        UltraToolbar1.IsMainMenuBar = True
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {PopupMenuTool1, PopupMenuTool2, PopupMenuTool3, PopupMenuTool4, PopupMenuTool5, PopupMenuTool6, PopupMenuTool7, PopupMenuTool8, PopupMenuTool9})
        UltraToolbar1.Text = "Main Menu"
        Me.barMenu.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        PopupMenuTool10.SharedPropsInternal.Caption = "&File"
        PopupMenuTool10.SharedPropsInternal.Category = "File"
        ButtonTool3.InstanceProps.IsFirstInGroup = True
        PopupMenuTool10.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool2, ButtonTool3})
        PopupMenuTool11.SharedPropsInternal.Caption = "&Check Cycle"
        PopupMenuTool11.SharedPropsInternal.Category = "CheckCycle"
        PopupMenuTool11.SharedPropsInternal.Visible = False
        ButtonTool10.InstanceProps.IsFirstInGroup = True
        PopupMenuTool11.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool4, PopupMenuTool12, ButtonTool5, ButtonTool6, ButtonTool7, ButtonTool8, PopupMenuTool13, ButtonTool9, ButtonTool10, ButtonTool11})
        PopupMenuTool14.SharedPropsInternal.Caption = "&Reports"
        PopupMenuTool14.SharedPropsInternal.Category = "Reports"
        PopupMenuTool14.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool12, PopupMenuTool15, PopupMenuTool16})
        PopupMenuTool17.SharedPropsInternal.Caption = "&Help"
        PopupMenuTool17.SharedPropsInternal.Category = "Help"
        ButtonTool15.InstanceProps.IsFirstInGroup = True
        PopupMenuTool17.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool13, ButtonTool14, ButtonTool15})
        ButtonTool16.SharedPropsInternal.Caption = "Printer Set&up..."
        ButtonTool16.SharedPropsInternal.Category = "File"
        ButtonTool16.SharedPropsInternal.Visible = False
        ButtonTool17.SharedPropsInternal.Caption = "&Print Screen"
        ButtonTool17.SharedPropsInternal.Category = "File"
        ButtonTool17.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.CtrlP
        ButtonTool18.SharedPropsInternal.Caption = "&Close"
        ButtonTool18.SharedPropsInternal.Category = "File"
        ButtonTool18.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        PopupMenuTool18.SharedPropsInternal.Caption = "Report Writer - Standard"
        PopupMenuTool18.SharedPropsInternal.Category = "Reports"
        PopupMenuTool19.SharedPropsInternal.Caption = "Report Writer - Custom"
        PopupMenuTool19.SharedPropsInternal.Category = "Reports"
        PopupMenuTool19.SharedPropsInternal.Visible = False
        ButtonTool19.SharedPropsInternal.Caption = "Rights"
        ButtonTool19.SharedPropsInternal.Category = "Rights"
        ButtonTool19.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool20.SharedPropsInternal.Caption = "Help with this Screen..."
        ButtonTool20.SharedPropsInternal.Category = "Help"
        ButtonTool20.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.ShiftF1
        ButtonTool21.SharedPropsInternal.Caption = "School Accounting System Help..."
        ButtonTool21.SharedPropsInternal.Category = "Help"
        ButtonTool22.SharedPropsInternal.Caption = "About School Accounting System..."
        ButtonTool22.SharedPropsInternal.Category = "Help"
        PopupMenuTool20.SharedPropsInternal.Caption = "&Data Entry"
        PopupMenuTool20.SharedPropsInternal.Category = "DataEntry"
        PopupMenuTool20.SharedPropsInternal.Visible = False
        PopupMenuTool20.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool23, ButtonTool24})
        PopupMenuTool21.SharedPropsInternal.Caption = "&Maintenance"
        PopupMenuTool21.SharedPropsInternal.Category = "Maintenance"
        PopupMenuTool21.SharedPropsInternal.Visible = False
        PopupMenuTool21.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool25, ButtonTool26, ButtonTool27, ButtonTool28, ButtonTool29, ButtonTool30, ButtonTool31, ButtonTool32, ButtonTool33, ButtonTool34, ButtonTool35})
        PopupMenuTool22.SharedPropsInternal.Caption = "&Government Reporting"
        PopupMenuTool22.SharedPropsInternal.Category = "GovernmentReporting"
        PopupMenuTool22.SharedPropsInternal.Visible = False
        PopupMenuTool22.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool36})
        ButtonTool37.SharedPropsInternal.Caption = "Invoices..."
        ButtonTool37.SharedPropsInternal.Category = "DataEntry"
        ButtonTool37.SharedPropsInternal.Visible = False
        ButtonTool38.SharedPropsInternal.Caption = "Purchase Orders..."
        ButtonTool38.SharedPropsInternal.Category = "DataEntry"
        ButtonTool38.SharedPropsInternal.Visible = False
        ButtonTool39.SharedPropsInternal.Caption = "Requisition Entry..."
        ButtonTool39.SharedPropsInternal.Category = "Requisitions"
        ButtonTool39.SharedPropsInternal.Visible = False
        ButtonTool40.SharedPropsInternal.Caption = "Select Invoices to Pay..."
        ButtonTool40.SharedPropsInternal.Category = "CheckCycle"
        ButtonTool40.SharedPropsInternal.Visible = False
        ButtonTool41.SharedPropsInternal.Caption = "Checks..."
        ButtonTool41.SharedPropsInternal.Category = "CheckCycle"
        ButtonTool41.SharedPropsInternal.Visible = False
        ButtonTool42.SharedPropsInternal.Caption = "Backup..."
        ButtonTool42.SharedPropsInternal.Category = "CheckCycle"
        ButtonTool43.SharedPropsInternal.Caption = "Update Checks"
        ButtonTool43.SharedPropsInternal.Category = "CheckCycle"
        ButtonTool43.SharedPropsInternal.Visible = False
        ButtonTool44.SharedPropsInternal.Caption = "Vendors..."
        ButtonTool44.SharedPropsInternal.Category = "Maintenance"
        ButtonTool44.SharedPropsInternal.Visible = False
        ButtonTool45.SharedPropsInternal.Caption = "Ship To Addresses..."
        ButtonTool45.SharedPropsInternal.Category = "Maintenance"
        ButtonTool45.SharedPropsInternal.Visible = False
        ButtonTool46.SharedPropsInternal.Caption = "Check Setup - Vendors..."
        ButtonTool46.SharedPropsInternal.Category = "Maintenance"
        ButtonTool46.SharedPropsInternal.Visible = False
        ButtonTool47.SharedPropsInternal.Caption = "Board Report Setup..."
        ButtonTool47.SharedPropsInternal.Category = "Maintenance"
        ButtonTool47.SharedPropsInternal.Visible = False
        PopupMenuTool23.SharedPropsInternal.Caption = "Reference Files"
        PopupMenuTool23.SharedPropsInternal.Category = "Maintenance"
        ButtonTool48.SharedPropsInternal.Caption = "Vendor 1099s..."
        ButtonTool48.SharedPropsInternal.Category = "GovernmentReporting"
        ButtonTool48.SharedPropsInternal.Visible = False
        PopupMenuTool24.SharedPropsInternal.Caption = "Remote Purchase Order"
        PopupMenuTool24.SharedPropsInternal.Category = "Remote"
        ButtonTool49.SharedPropsInternal.Caption = "Export"
        ButtonTool49.SharedPropsInternal.Category = "Remote"
        ButtonTool50.SharedPropsInternal.Caption = "Import Purchase Orders..."
        ButtonTool50.SharedPropsInternal.Category = "Remote"
        ButtonTool51.SharedPropsInternal.Caption = "Import Requisitions..."
        ButtonTool51.SharedPropsInternal.Category = "Remote"
        PopupMenuTool25.SharedPropsInternal.Caption = "Pre-Check Reports"
        PopupMenuTool25.SharedPropsInternal.Category = "CheckCycle"
        PopupMenuTool25.SharedPropsInternal.Visible = False
        ButtonTool52.InstanceProps.Tag = "Pre-Check Reports (AP)"
        PopupMenuTool25.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool52})
        PopupMenuTool26.SharedPropsInternal.Caption = "Post-Check Reports"
        PopupMenuTool26.SharedPropsInternal.Category = "CheckCycle"
        PopupMenuTool26.SharedPropsInternal.Visible = False
        ButtonTool53.InstanceProps.Tag = "Post-Check Reports (AP)"
        PopupMenuTool26.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool53})
        ButtonTool54.SharedPropsInternal.Caption = "Label Setup..."
        ButtonTool54.SharedPropsInternal.Category = "Maintenance"
        ButtonTool54.SharedPropsInternal.Visible = False
        ButtonTool55.SharedPropsInternal.Caption = "Purchase Order Format Setup..."
        ButtonTool55.SharedPropsInternal.Category = "Maintenance"
        ButtonTool55.SharedPropsInternal.Visible = False
        ButtonTool56.SharedPropsInternal.Caption = "Voucher Jacket Setup..."
        ButtonTool56.SharedPropsInternal.Category = "Maintenance"
        ButtonTool56.SharedPropsInternal.Visible = False
        ButtonTool57.SharedPropsInternal.Caption = "Accounts Payable System File..."
        ButtonTool57.SharedPropsInternal.Category = "Maintenance"
        ButtonTool57.SharedPropsInternal.Visible = False
        PopupMenuTool27.SharedPropsInternal.Caption = "&Options"
        PopupMenuTool27.SharedPropsInternal.Category = "Options"
        PopupMenuTool27.SharedPropsInternal.Visible = False
        PopupMenuTool27.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {PopupMenuTool28, ButtonTool58, PopupMenuTool29, ButtonTool59, ButtonTool60, ButtonTool61, ButtonTool62, ButtonTool63, ButtonTool64, ButtonTool65})
        ButtonTool66.SharedPropsInternal.Caption = "Expense Outstanding Payables..."
        ButtonTool66.SharedPropsInternal.Category = "Options"
        ButtonTool66.SharedPropsInternal.Visible = False
        ButtonTool67.SharedPropsInternal.Caption = "Purchase Order Inquiry..."
        ButtonTool67.SharedPropsInternal.Category = "Options"
        ButtonTool67.SharedPropsInternal.Visible = False
        ButtonTool68.SharedPropsInternal.Caption = "Vendor Inquiry..."
        ButtonTool68.SharedPropsInternal.Category = "Options"
        ButtonTool68.SharedPropsInternal.Visible = False
        ButtonTool69.SharedPropsInternal.Caption = "Void Invoices..."
        ButtonTool69.SharedPropsInternal.Category = "Options"
        ButtonTool69.SharedPropsInternal.Visible = False
        ButtonTool70.SharedPropsInternal.Caption = "Cost Centers..."
        ButtonTool70.SharedPropsInternal.Category = "Maintenance"
        ButtonTool70.SharedPropsInternal.Visible = False
        ButtonTool71.SharedPropsInternal.Caption = "Report Search..."
        ButtonTool71.SharedPropsInternal.Category = "Reports"
        PopupMenuTool30.SharedPropsInternal.Caption = "Check Options"
        PopupMenuTool30.SharedPropsInternal.Category = "CheckOptions"
        PopupMenuTool30.SharedPropsInternal.Visible = False
        PopupMenuTool30.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool72, ButtonTool73, ButtonTool74, ButtonTool75})
        ButtonTool76.SharedPropsInternal.Caption = "Checks File Maintenance..."
        ButtonTool76.SharedPropsInternal.Category = "CheckOptions"
        ButtonTool76.SharedPropsInternal.Visible = False
        ButtonTool77.SharedPropsInternal.Caption = "Renumber Checks..."
        ButtonTool77.SharedPropsInternal.Category = "CheckOptions"
        ButtonTool77.SharedPropsInternal.Visible = False
        ButtonTool78.SharedPropsInternal.Caption = "Replace/Reprint Checks..."
        ButtonTool78.SharedPropsInternal.Category = "CheckOptions"
        ButtonTool78.SharedPropsInternal.Visible = False
        ButtonTool79.SharedPropsInternal.Caption = "Void Checks..."
        ButtonTool79.SharedPropsInternal.Category = "CheckOptions"
        ButtonTool79.SharedPropsInternal.Visible = False
        ButtonTool80.SharedPropsInternal.Caption = "Custom Fields..."
        ButtonTool80.SharedPropsInternal.Category = "Maintenance"
        ButtonTool80.SharedPropsInternal.Visible = False
        ButtonTool81.SharedPropsInternal.Caption = "Vendor Groups..."
        ButtonTool81.SharedPropsInternal.Category = "Maintenance"
        ButtonTool81.SharedPropsInternal.Visible = False
        ButtonTool82.SharedPropsInternal.Caption = "Cancel Outstanding Purchase Orders..."
        ButtonTool82.SharedPropsInternal.Category = "Options"
        ButtonTool82.SharedPropsInternal.Visible = False
        ButtonTool83.SharedPropsInternal.Caption = "Renumber Purchase Orders..."
        ButtonTool83.SharedPropsInternal.Category = "Options"
        ButtonTool83.SharedPropsInternal.Visible = False
        PopupMenuTool31.SharedPropsInternal.Caption = "Requisitions"
        PopupMenuTool31.SharedPropsInternal.Category = "Requisitions"
        PopupMenuTool31.SharedPropsInternal.Visible = False
        PopupMenuTool31.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool84, ButtonTool85, ButtonTool86, ButtonTool87, ButtonTool88, ButtonTool89, ButtonTool90})
        ButtonTool91.SharedPropsInternal.Caption = "Requisition Options..."
        ButtonTool91.SharedPropsInternal.Category = "Requisitions"
        ButtonTool91.SharedPropsInternal.Visible = False
        ButtonTool92.SharedPropsInternal.Caption = "Requisition Approvals..."
        ButtonTool92.SharedPropsInternal.Category = "Requisitions"
        ButtonTool92.SharedPropsInternal.Visible = False
        ButtonTool93.SharedPropsInternal.Caption = "Requisition Status..."
        ButtonTool93.SharedPropsInternal.Category = "Requisitions"
        ButtonTool93.SharedPropsInternal.Visible = False
        ButtonTool94.SharedPropsInternal.Caption = "Recreate Direct Deposit File..."
        ButtonTool94.SharedPropsInternal.Category = "DirectDepositOptions"
        ButtonTool94.SharedPropsInternal.Visible = False
        ButtonTool95.SharedPropsInternal.Caption = "Direct Deposit Stubs..."
        ButtonTool95.SharedPropsInternal.Category = "CheckCycle"
        ButtonTool95.SharedPropsInternal.Visible = False
        ButtonTool96.SharedPropsInternal.Caption = "Create Direct Deposit File..."
        ButtonTool96.SharedPropsInternal.Category = "CheckCycle"
        ButtonTool96.SharedPropsInternal.Visible = False
        ButtonTool97.SharedPropsInternal.Caption = "Renumber Requisitions..."
        ButtonTool97.SharedPropsInternal.Category = "Requisitions"
        ButtonTool97.SharedPropsInternal.Visible = False
        ButtonTool98.SharedPropsInternal.Caption = "Requisition Inquiry..."
        ButtonTool98.SharedPropsInternal.Category = "Requisitions"
        ButtonTool98.SharedPropsInternal.Visible = False
        ButtonTool99.SharedPropsInternal.Caption = "Direct Deposit Prenotification..."
        ButtonTool99.SharedPropsInternal.Category = "DirectDepositOptions"
        ButtonTool100.SharedPropsInternal.Caption = "Email Direct Deposit Stubs..."
        ButtonTool100.SharedPropsInternal.Category = "CheckCycle"
        ButtonTool100.SharedPropsInternal.Visible = False
        ButtonTool101.SharedPropsInternal.Caption = "Cancel Outstanding/Rejected Requisitions..."
        ButtonTool101.SharedPropsInternal.Category = "Requisitions"
        ButtonTool101.SharedPropsInternal.Visible = False
        PopupMenuTool32.SharedPropsInternal.Caption = "Direct Deposit Options"
        PopupMenuTool32.SharedPropsInternal.Category = "DirectDepositOptions"
        PopupMenuTool32.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool102, ButtonTool103, ButtonTool104, ButtonTool105, ButtonTool106})
        ButtonTool107.SharedPropsInternal.Caption = "Direct Deposit Debit Records..."
        ButtonTool107.SharedPropsInternal.Category = "DirectDepositOptions"
        ButtonTool108.SharedPropsInternal.Caption = "Checking Accounts..."
        ButtonTool108.SharedPropsInternal.Category = "DirectDepositOptions"
        ButtonTool109.SharedPropsInternal.Caption = "Direct Deposit Banks..."
        ButtonTool109.SharedPropsInternal.Category = "DirectDepositOptions"
        ButtonTool110.SharedPropsInternal.Caption = "Report List..."
        ButtonTool110.SharedPropsInternal.Category = "Reports"
        ButtonTool111.SharedPropsInternal.Caption = "Automatic Payment Stubs…"
        ButtonTool111.SharedPropsInternal.Category = "CheckCycle"
        ButtonTool111.SharedPropsInternal.Visible = False
        ButtonTool112.SharedPropsInternal.Caption = "Invoice Transfer..."
        ButtonTool112.SharedPropsInternal.Category = "Options"
        ButtonTool112.SharedPropsInternal.Visible = False
        ButtonTool113.SharedPropsInternal.Caption = "Email Purchase Orders..."
        ButtonTool113.SharedPropsInternal.Category = "Options"
        ButtonTool113.SharedPropsInternal.Visible = False
        Me.barMenu.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {PopupMenuTool10, PopupMenuTool11, PopupMenuTool14, PopupMenuTool17, ButtonTool16, ButtonTool17, ButtonTool18, PopupMenuTool18, PopupMenuTool19, ButtonTool19, ButtonTool20, ButtonTool21, ButtonTool22, PopupMenuTool20, PopupMenuTool21, PopupMenuTool22, ButtonTool37, ButtonTool38, ButtonTool39, ButtonTool40, ButtonTool41, ButtonTool42, ButtonTool43, ButtonTool44, ButtonTool45, ButtonTool46, ButtonTool47, PopupMenuTool23, ButtonTool48, PopupMenuTool24, ButtonTool49, ButtonTool50, ButtonTool51, PopupMenuTool25, PopupMenuTool26, ButtonTool54, ButtonTool55, ButtonTool56, ButtonTool57, PopupMenuTool27, ButtonTool66, ButtonTool67, ButtonTool68, ButtonTool69, ButtonTool70, ButtonTool71, PopupMenuTool30, ButtonTool76, ButtonTool77, ButtonTool78, ButtonTool79, ButtonTool80, ButtonTool81, ButtonTool82, ButtonTool83, PopupMenuTool31, ButtonTool91, ButtonTool92, ButtonTool93, ButtonTool94, ButtonTool95, ButtonTool96, ButtonTool97, ButtonTool98, ButtonTool99, ButtonTool100, ButtonTool101, PopupMenuTool32, ButtonTool107, ButtonTool108, ButtonTool109, ButtonTool110, ButtonTool111, ButtonTool112, ButtonTool113})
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
        Me._frmMaint_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 581)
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
        Me._frmMaint_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 530)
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
        Me._frmMaint_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 530)
        Me._frmMaint_Toolbars_Dock_Area_Right.ToolbarsManager = Me.barMenu
        '
        'frmAPMenu
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(784, 598)
        Me.Controls.Add(Me._frmMaint_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmMaint_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmMaint_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me._frmMaint_Toolbars_Dock_Area_Top)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Module = NortaNix.SU.LookUpValues.Modules.AP
        Me.Name = "frmAPMenu"
        Me.Text = "Accounts Payable"
        Me.Controls.SetChildIndex(Me._frmMaint_Toolbars_Dock_Area_Top, 0)
        Me.Controls.SetChildIndex(Me._frmMaint_Toolbars_Dock_Area_Bottom, 0)
        Me.Controls.SetChildIndex(Me._frmMaint_Toolbars_Dock_Area_Left, 0)
        Me.Controls.SetChildIndex(Me._frmMaint_Toolbars_Dock_Area_Right, 0)
        CType(Me.barMenu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
