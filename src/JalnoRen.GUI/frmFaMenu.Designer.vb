<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFaMenu
    Inherits GUI.frmMenuParent

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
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
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFaMenu))
        Dim MainMenu As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("mnuMain")
        Dim FileTool As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("File")
        Dim AssetsTool As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Assets")
        Dim MaintenanceTool As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Maintenance")
        Dim OptionsTool As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Options")
        Dim ReportsTool As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Reports")
        Dim HelpTool As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Help")
        Dim FileTool1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("File")
        Dim ImportFAITool As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ImportFAI")
        Dim PrintScreenTool As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PrintScreen")
        Dim PrinterSetupTool As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PrinterSetup")
        Dim CloseTool As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Close")
        Dim OptionsTool1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Options")
        Dim MoveTool As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Move")
        Dim ProcessAssetDisposalTool As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ProcessAssetDisposal")
        Dim ProcessDepreciationTool As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ProcessDepreciation")
        Dim ProcessReplacementCostTool As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ProcessReplacementCost")
        Dim ProcessScannerDataTool As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ProcessScannerData")
        Dim ProcessWebLinkTool As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("ProcessWebLink")
        Dim ProcessCatchUpDepreciationTool As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ProcessCatchUpDepreciation")
        Dim ReportsTool1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Reports")
        Dim ReportSearchTool As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ReportSearch")
        Dim ReportWriterCustomTool As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("ReportWriterCustom")
        Dim ReportWriterStandardTool As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("ReportWriterStandard")
        Dim HelpTool1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Help")
        Dim HelpWithThisScreenTool As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("HelpWithThisScreen")
        Dim HelpWithThisProductTool As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("HelpWithThisProduct")
        Dim AboutTool As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("About")
        Dim PrinterSetupTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PrinterSetup")
        Dim PrintScreenTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PrintScreen")
        Dim CloseTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Close")
        Dim ReportWriterStandardTool1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("ReportWriterStandard")
        Dim ReportWriterCustomTool1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("ReportWriterCustom")
        Dim RightsTool As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Rights")
        Dim HelpWithThisScreenTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("HelpWithThisScreen")
        Dim HelpWithThisProductTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("HelpWithThisProduct")
        Dim SearchForHelpOnTool As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SearchForHelpOn")
        Dim AboutTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("About")
        Dim WhatsThisHelpTool As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("WhatsThisHelp")
        Dim _Appearance27 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim MaintenanceTool1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Maintenance")
        Dim BuildingsTool As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Buildings")
        Dim DepartmentsTool As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Departments")
        Dim RoomsTool As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Rooms")
        Dim SitesTool As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Sites")
        Dim ClassesTool As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Classes")
        Dim ConditionsTool As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Conditions")
        Dim CustomFieldsTool As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("CustomFields")
        Dim CustomLookupListsTool As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("CustomLookupLists")
        Dim DisposalTypesTool As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("DisposalTypes")
        Dim OwnersTool As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Owners")
        Dim SubClassesTool As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SubClasses")
        Dim ClassesTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Classes")
        Dim OwnersTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Owners")
        Dim ConditionsTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Conditions")
        Dim DisposalTypesTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("DisposalTypes")
        Dim AddNewAssetsTool As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AddNewAssets")
        Dim BuildingsTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Buildings")
        Dim RoomsTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Rooms")
        Dim AssetFileMaintenanceTool As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AssetFileMaintenance")
        Dim DepartmentsTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Departments")
        Dim SubClassesTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SubClasses")
        Dim ProcessScannerDataTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ProcessScannerData")
        Dim SitesTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Sites")
        Dim ProcessReplacementCostTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ProcessReplacementCost")
        Dim ProcessAssetDisposalTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ProcessAssetDisposal")
        Dim ProcessDepreciationTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ProcessDepreciation")
        Dim ProcessCatchUpDepreciationTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ProcessCatchUpDepreciation")
        Dim CustomFieldsTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("CustomFields")
        Dim CustomLookupListsTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("CustomLookupLists")
        Dim AssetsTool1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Assets")
        Dim AddNewAssetsTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AddNewAssets")
        Dim AdjustAssetsTool As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AdjustAssets")
        Dim AssetFileMaintenanceTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AssetFileMaintenance")
        Dim AdjustAssetsTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AdjustAssets")
        Dim ImportFAITool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ImportFAI")
        Dim ReportSearchTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ReportSearch")
        Dim ProcessWebLinkTool1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("ProcessWebLink")
        Dim ViewRoomInventoryTool As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ViewRoomInventory")
        Dim ProcessRoomTool As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ProcessRoom")
        Dim ViewRoomInventoryTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ViewRoomInventory")
        Dim ProcessRoomTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ProcessRoom")
        Dim MoveTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Move")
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
        Me.imgList.Images.SetKeyName(8, "Edit")
        '
        'barMenu
        '
        Me.barMenu.AlwaysShowMenusExpanded = Infragistics.Win.DefaultableBoolean.[True]
        Me.barMenu.DesignerFlags = 1
        Me.barMenu.DockWithinContainer = Me
        Me.barMenu.DockWithinContainerBaseType = GetType(GUI.frmMenuParent)
        Me.barMenu.ShowFullMenusDelay = 500
        Me.barMenu.ShowToolTips = False
        Me.barMenu.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2003
        MainMenu.DockedColumn = 0
        MainMenu.DockedRow = 0
        MainMenu.IsMainMenuBar = True
        MainMenu.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {FileTool, AssetsTool, MaintenanceTool, OptionsTool, ReportsTool, HelpTool})
        MainMenu.Text = "Main Menu"
        Me.barMenu.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {MainMenu})
        FileTool1.SharedPropsInternal.Caption = "&File"
        FileTool1.SharedPropsInternal.Category = "File"
        PrintScreenTool.InstanceProps.IsFirstInGroup = True
        CloseTool.InstanceProps.IsFirstInGroup = True
        FileTool1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ImportFAITool, PrintScreenTool, PrinterSetupTool, CloseTool})
        OptionsTool1.SharedPropsInternal.Caption = "&Options"
        OptionsTool1.SharedPropsInternal.Category = "Options"
        OptionsTool1.SharedPropsInternal.Visible = False
        ProcessCatchUpDepreciationTool.InstanceProps.IsFirstInGroup = True
        OptionsTool1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {MoveTool, ProcessAssetDisposalTool, ProcessDepreciationTool, ProcessReplacementCostTool, ProcessScannerDataTool, ProcessWebLinkTool, ProcessCatchUpDepreciationTool})
        ReportsTool1.SharedPropsInternal.Caption = "&Reports"
        ReportsTool1.SharedPropsInternal.Category = "Reports"
        ReportsTool1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ReportSearchTool, ReportWriterCustomTool, ReportWriterStandardTool})
        HelpTool1.SharedPropsInternal.Caption = "&Help"
        HelpTool1.SharedPropsInternal.Category = "Help"
        AboutTool.InstanceProps.IsFirstInGroup = True
        HelpTool1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {HelpWithThisScreenTool, HelpWithThisProductTool, AboutTool})
        PrinterSetupTool1.SharedPropsInternal.Caption = "Printer Set&up..."
        PrinterSetupTool1.SharedPropsInternal.Category = "File"
        PrinterSetupTool1.SharedPropsInternal.Visible = False
        PrintScreenTool1.SharedPropsInternal.Caption = "&Print Screen"
        PrintScreenTool1.SharedPropsInternal.Category = "File"
        PrintScreenTool1.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.CtrlP
        CloseTool1.SharedPropsInternal.Caption = "&Close"
        CloseTool1.SharedPropsInternal.Category = "File"
        CloseTool1.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ReportWriterStandardTool1.SharedPropsInternal.Caption = "Report Writer - Standard"
        ReportWriterStandardTool1.SharedPropsInternal.Category = "Reports"
        ReportWriterCustomTool1.SharedPropsInternal.Caption = "Report Writer - Custom"
        ReportWriterCustomTool1.SharedPropsInternal.Category = "Reports"
        ReportWriterCustomTool1.SharedPropsInternal.Visible = False
        RightsTool.SharedPropsInternal.Caption = "Rights"
        RightsTool.SharedPropsInternal.Category = "Rights"
        RightsTool.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        HelpWithThisScreenTool1.SharedPropsInternal.Caption = "Help with this Screen..."
        HelpWithThisScreenTool1.SharedPropsInternal.Category = "Help"
        HelpWithThisScreenTool1.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.ShiftF1
        HelpWithThisProductTool1.SharedPropsInternal.Caption = "School Accounting System Help..."
        HelpWithThisProductTool1.SharedPropsInternal.Category = "Help"
        SearchForHelpOnTool.SharedPropsInternal.Caption = "&Search For Help On..."
        SearchForHelpOnTool.SharedPropsInternal.Category = "Help"
        AboutTool1.SharedPropsInternal.Caption = "About School Accounting System..."
        AboutTool1.SharedPropsInternal.Category = "Help"
        _Appearance27.Image = resources.GetObject("Appearance1.Image")
        WhatsThisHelpTool.SharedPropsInternal.AppearancesSmall.Appearance = _Appearance27
        WhatsThisHelpTool.SharedPropsInternal.Caption = "What's This Help"
        WhatsThisHelpTool.SharedPropsInternal.Category = "Help"
        MaintenanceTool1.SharedPropsInternal.Caption = "&Maintenance"
        MaintenanceTool1.SharedPropsInternal.Category = "Maintenance"
        MaintenanceTool1.SharedPropsInternal.Visible = False
        BuildingsTool.InstanceProps.IsFirstInGroup = True
        ClassesTool.InstanceProps.IsFirstInGroup = True
        MaintenanceTool1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {BuildingsTool, DepartmentsTool, RoomsTool, SitesTool, ClassesTool, ConditionsTool, CustomFieldsTool, CustomLookupListsTool, DisposalTypesTool, OwnersTool, SubClassesTool})
        ClassesTool1.SharedPropsInternal.Caption = "Classes..."
        ClassesTool1.SharedPropsInternal.Category = "Maintenance"
        ClassesTool1.SharedPropsInternal.Visible = False
        OwnersTool1.SharedPropsInternal.Caption = "Owners..."
        OwnersTool1.SharedPropsInternal.Category = "Maintenance"
        OwnersTool1.SharedPropsInternal.Visible = False
        ConditionsTool1.SharedPropsInternal.Caption = "Conditions..."
        ConditionsTool1.SharedPropsInternal.Category = "Maintenance"
        ConditionsTool1.SharedPropsInternal.Visible = False
        DisposalTypesTool1.SharedPropsInternal.Caption = "Disposal Types..."
        DisposalTypesTool1.SharedPropsInternal.Category = "Maintenance"
        DisposalTypesTool1.SharedPropsInternal.Visible = False
        AddNewAssetsTool.SharedPropsInternal.Caption = "Add New Assets..."
        AddNewAssetsTool.SharedPropsInternal.Category = "Assets"
        AddNewAssetsTool.SharedPropsInternal.Visible = False
        BuildingsTool1.SharedPropsInternal.Caption = "Buildings..."
        BuildingsTool1.SharedPropsInternal.Category = "Maintenance"
        BuildingsTool1.SharedPropsInternal.Visible = False
        RoomsTool1.SharedPropsInternal.Caption = "Rooms..."
        RoomsTool1.SharedPropsInternal.Category = "Maintenance"
        RoomsTool1.SharedPropsInternal.Visible = False
        AssetFileMaintenanceTool.SharedPropsInternal.Caption = "Asset File Maintenance..."
        AssetFileMaintenanceTool.SharedPropsInternal.Category = "Assets"
        AssetFileMaintenanceTool.SharedPropsInternal.Visible = False
        DepartmentsTool1.SharedPropsInternal.Caption = "Departments..."
        DepartmentsTool1.SharedPropsInternal.Category = "Maintenance"
        DepartmentsTool1.SharedPropsInternal.Visible = False
        SubClassesTool1.SharedPropsInternal.Caption = "Sub Classes..."
        SubClassesTool1.SharedPropsInternal.Category = "Maintenance"
        SubClassesTool1.SharedPropsInternal.Visible = False
        ProcessScannerDataTool1.SharedPropsInternal.Caption = "Process Scanner Data..."
        ProcessScannerDataTool1.SharedPropsInternal.Category = "Options"
        ProcessScannerDataTool1.SharedPropsInternal.Visible = False
        SitesTool1.SharedPropsInternal.Caption = "Sites..."
        SitesTool1.SharedPropsInternal.Category = "Maintenance"
        SitesTool1.SharedPropsInternal.Visible = False
        ProcessReplacementCostTool1.SharedPropsInternal.Caption = "Process Replacement Cost..."
        ProcessReplacementCostTool1.SharedPropsInternal.Category = "Options"
        ProcessReplacementCostTool1.SharedPropsInternal.Visible = False
        ProcessAssetDisposalTool1.SharedPropsInternal.Caption = "Process Asset Disposal..."
        ProcessAssetDisposalTool1.SharedPropsInternal.Category = "Options"
        ProcessAssetDisposalTool1.SharedPropsInternal.Visible = False
        ProcessDepreciationTool1.SharedPropsInternal.Caption = "Process Depreciation..."
        ProcessDepreciationTool1.SharedPropsInternal.Category = "Options"
        ProcessDepreciationTool1.SharedPropsInternal.Visible = False
        ProcessCatchUpDepreciationTool1.SharedPropsInternal.Caption = "Process Catch-Up Depreciation..."
        ProcessCatchUpDepreciationTool1.SharedPropsInternal.Category = "Options"
        ProcessCatchUpDepreciationTool1.SharedPropsInternal.Visible = False
        CustomFieldsTool1.SharedPropsInternal.Caption = "Custom Fields..."
        CustomFieldsTool1.SharedPropsInternal.Category = "Maintenance"
        CustomFieldsTool1.SharedPropsInternal.Visible = False
        CustomLookupListsTool1.SharedPropsInternal.Caption = "Custom Lookup Lists..."
        CustomLookupListsTool1.SharedPropsInternal.Category = "Maintenance"
        CustomLookupListsTool1.SharedPropsInternal.Visible = False
        AssetsTool1.SharedPropsInternal.Caption = "Assets"
        AssetsTool1.SharedPropsInternal.Category = "Assets"
        AssetsTool1.SharedPropsInternal.Visible = False
        AssetsTool1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {AddNewAssetsTool1, AdjustAssetsTool, AssetFileMaintenanceTool1})
        AdjustAssetsTool1.SharedPropsInternal.Caption = "Adjust Assets..."
        AdjustAssetsTool1.SharedPropsInternal.Category = "Assets"
        AdjustAssetsTool1.SharedPropsInternal.Visible = False
        ImportFAITool1.SharedPropsInternal.Caption = "Import FAI Files..."
        ImportFAITool1.SharedPropsInternal.Category = "Options"
        ImportFAITool1.SharedPropsInternal.Visible = False
        ReportSearchTool1.SharedPropsInternal.Caption = "Report Search..."
        ReportSearchTool1.SharedPropsInternal.Category = "Reports"
        ProcessWebLinkTool1.SharedPropsInternal.Caption = "Process Web Link Room Inventory"
        ProcessWebLinkTool1.SharedPropsInternal.Category = "Options"
        ProcessWebLinkTool1.SharedPropsInternal.Visible = False
        ProcessWebLinkTool1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ViewRoomInventoryTool, ProcessRoomTool})
        ViewRoomInventoryTool1.SharedPropsInternal.Caption = "View Room Inventory Status..."
        ViewRoomInventoryTool1.SharedPropsInternal.Category = "Options"
        ViewRoomInventoryTool1.SharedPropsInternal.Visible = False
        ProcessRoomTool1.SharedPropsInternal.Caption = "Process Room Inventory..."
        ProcessRoomTool1.SharedPropsInternal.Category = "Options"
        ProcessRoomTool1.SharedPropsInternal.Visible = False
        MoveTool1.SharedPropsInternal.Caption = "Move Assets..."
        MoveTool1.SharedPropsInternal.Category = "Options"
        MoveTool1.SharedPropsInternal.Visible = False
        Me.barMenu.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {FileTool1, OptionsTool1, ReportsTool1, HelpTool1, PrinterSetupTool1, PrintScreenTool1, CloseTool1, ReportWriterStandardTool1, ReportWriterCustomTool1, RightsTool, HelpWithThisScreenTool1, HelpWithThisProductTool1, SearchForHelpOnTool, AboutTool1, WhatsThisHelpTool, MaintenanceTool1, ClassesTool1, OwnersTool1, ConditionsTool1, DisposalTypesTool1, AddNewAssetsTool, BuildingsTool1, RoomsTool1, AssetFileMaintenanceTool, DepartmentsTool1, SubClassesTool1, ProcessScannerDataTool1, SitesTool1, ProcessReplacementCostTool1, ProcessAssetDisposalTool1, ProcessDepreciationTool1, ProcessCatchUpDepreciationTool1, CustomFieldsTool1, CustomLookupListsTool1, AssetsTool1, AdjustAssetsTool1, ImportFAITool1, ReportSearchTool1, ProcessWebLinkTool1, ViewRoomInventoryTool1, ProcessRoomTool1, MoveTool1})
        '
        '_frmMaint_Toolbars_Dock_Area_Top
        '
        Me._frmMaint_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.[Grouping]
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
        Me._frmMaint_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.[Grouping]
        Me._frmMaint_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmMaint_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmMaint_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmMaint_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 579)
        Me._frmMaint_Toolbars_Dock_Area_Bottom.Name = "_frmMaint_Toolbars_Dock_Area_Bottom"
        Me._frmMaint_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(784, 0)
        Me._frmMaint_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.barMenu
        '
        '_frmMaint_Toolbars_Dock_Area_Left
        '
        Me._frmMaint_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.[Grouping]
        Me._frmMaint_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmMaint_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmMaint_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmMaint_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 51)
        Me._frmMaint_Toolbars_Dock_Area_Left.Name = "_frmMaint_Toolbars_Dock_Area_Left"
        Me._frmMaint_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 528)
        Me._frmMaint_Toolbars_Dock_Area_Left.ToolbarsManager = Me.barMenu
        '
        '_frmMaint_Toolbars_Dock_Area_Right
        '
        Me._frmMaint_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.[Grouping]
        Me._frmMaint_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmMaint_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmMaint_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmMaint_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(784, 51)
        Me._frmMaint_Toolbars_Dock_Area_Right.Name = "_frmMaint_Toolbars_Dock_Area_Right"
        Me._frmMaint_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 528)
        Me._frmMaint_Toolbars_Dock_Area_Right.ToolbarsManager = Me.barMenu
        '
        'frmFaMenu
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(784, 596)
        Me.Controls.Add(Me._frmMaint_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmMaint_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmMaint_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me._frmMaint_Toolbars_Dock_Area_Top)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Module = Global.NortaNix.SU.LookUpValues.Modules.FixedAssets
        Me.Name = "frmFaMenu"
        Me.Text = "Fixed Asset Inventory"
        Me.Controls.SetChildIndex(Me._frmMaint_Toolbars_Dock_Area_Top, 0)
        Me.Controls.SetChildIndex(Me._frmMaint_Toolbars_Dock_Area_Bottom, 0)
        Me.Controls.SetChildIndex(Me._frmMaint_Toolbars_Dock_Area_Left, 0)
        Me.Controls.SetChildIndex(Me._frmMaint_Toolbars_Dock_Area_Right, 0)
        CType(Me.barMenu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
