<System.CLSCompliant(False)> _
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFaMaint
    Inherits JalnoRen.GUI.frmMaint

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents _frmGLMaint_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmGLMaint_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmGLMaint_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmGLMaint_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents barMenu As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFaMaint))
        Dim OptionSet1 As Infragistics.Win.UltraWinToolbars.OptionSet = New Infragistics.Win.UltraWinToolbars.OptionSet("NewAssets")
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("mnuMain")
        Dim PopupMenuTool1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("File")
        Dim PopupMenuTool2 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Options")
        Dim PopupMenuTool3 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Reports")
        Dim PopupMenuTool4 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("PinTo")
        Dim PopupMenuTool5 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Help")
        Dim UltraToolbar2 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("mnuNavigation")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("First")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Previous")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Next")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Last")
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("New")
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Filter")
        Dim UltraToolbar3 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("mnuRecord")
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Find")
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save")
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Delete")
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Cancel")
        Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SaveAndClear")
        Dim UltraToolbar4 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("barSearch")
        Dim ControlContainerTool1 As Infragistics.Win.UltraWinToolbars.ControlContainerTool = New Infragistics.Win.UltraWinToolbars.ControlContainerTool("SearchControlContainer")
        Dim LabelTool1 As Infragistics.Win.UltraWinToolbars.LabelTool = New Infragistics.Win.UltraWinToolbars.LabelTool("Description")
        Dim UltraToolbar5 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("mnuProcess")
        Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Execute")
        Dim ButtonTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ProcessCancel")
        Dim UltraToolbar6 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("mnuRunReport")
        Dim ButtonTool14 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Email")
        Dim PopupMenuTool6 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("File")
        Dim ButtonTool15 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PrintScreen")
        Dim ButtonTool16 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PrinterSetup")
        Dim ButtonTool17 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PrintGrid")
        Dim ButtonTool18 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Close")
        Dim PopupMenuTool7 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Options")
        Dim ButtonTool19 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Combine")
        Dim ButtonTool20 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Import")
        Dim ButtonTool21 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("UndisposeAssets")
        Dim ButtonTool22 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Update")
        Dim ButtonTool23 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ChangeBatchOptions")
        Dim ButtonTool24 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("DeleteBatch")
        Dim ButtonTool25 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PostEntries")
        Dim ButtonTool26 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SetScreenPreferences")
        Dim StateButtonTool1 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("View", "NewAssets")
        Dim StateButtonTool2 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("View2", "NewAssets")
        Dim StateButtonTool3 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("View3", "NewAssets")
        Dim PopupMenuTool8 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Reports")
        Dim PopupMenuTool9 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Help")
        Dim ButtonTool27 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("HelpWithThisScreen")
        Dim ButtonTool28 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("HelpWithThisProduct")
        Dim ButtonTool29 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("About")
        Dim ButtonTool30 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PrinterSetup")
        Dim ButtonTool31 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PrintScreen")
        Dim ButtonTool32 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Close")
        Dim ButtonTool33 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Rights")
        Dim ButtonTool34 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("HelpWithThisScreen")
        Dim ButtonTool35 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("HelpWithThisProduct")
        Dim ButtonTool36 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("About")
        Dim ButtonTool37 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("First")
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool38 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Previous")
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool39 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Next")
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool40 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Last")
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool41 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("New")
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool42 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Find")
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool43 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save")
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool44 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Delete")
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool45 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Cancel")
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool46 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SaveAndClear")
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool47 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SetScreenPreferences")
        Dim ButtonTool48 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PrintGrid")
        Dim StateButtonTool4 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("View", "NewAssets")
        Dim LabelTool2 As Infragistics.Win.UltraWinToolbars.LabelTool = New Infragistics.Win.UltraWinToolbars.LabelTool("Description")
        Dim ButtonTool49 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ProcessCancel")
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool50 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Execute")
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool51 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ChangeBatchOptions")
        Dim ButtonTool52 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("DeleteBatch")
        Dim ButtonTool53 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PostEntries")
        Dim ButtonTool54 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Combine")
        Dim StateButtonTool5 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("View2", "NewAssets")
        Dim ButtonTool55 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Import")
        Dim ButtonTool56 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Update")
        Dim ButtonTool57 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("DisposeMissingAssets")
        Dim ButtonTool58 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("UndisposeAssets")
        Dim ButtonTool59 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Filter")
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ControlContainerTool2 As Infragistics.Win.UltraWinToolbars.ControlContainerTool = New Infragistics.Win.UltraWinToolbars.ControlContainerTool("SearchControlContainer")
        Dim PopupMenuTool10 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("PinTo")
        Dim StateButtonTool6 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("SUTasks", "")
        Dim StateButtonTool7 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("GLTasks", "")
        Dim StateButtonTool8 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("APTasks", "")
        Dim StateButtonTool9 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("PRTasks", "")
        Dim StateButtonTool10 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("HRTasks", "")
        Dim StateButtonTool11 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("NGTasks", "")
        Dim StateButtonTool12 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("FATasks", "")
        Dim StateButtonTool13 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("APTasks", "")
        Dim StateButtonTool14 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("FATasks", "")
        Dim StateButtonTool15 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("GLTasks", "")
        Dim StateButtonTool16 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("HRTasks", "")
        Dim StateButtonTool17 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("SUTasks", "")
        Dim StateButtonTool18 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("NGTasks", "")
        Dim StateButtonTool19 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("PRTasks", "")
        Dim ButtonTool60 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Email")
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool20 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("View3", "NewAssets")
        Me.barMenu = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frmGLMaint_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmGLMaint_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmGLMaint_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmGLMaint_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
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
        Me.barMenu.DockWithinContainerBaseType = GetType(JalnoRen.GUI.frmMaint)
        Me.barMenu.OptionSets.Add(OptionSet1)
        Me.barMenu.ShowFullMenusDelay = 0
        Me.barMenu.ShowQuickCustomizeButton = False
        Me.barMenu.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.OfficeXP
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        UltraToolbar1.FloatingSize = New System.Drawing.Size(267, 24)
        UltraToolbar1.IsMainMenuBar = True
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {PopupMenuTool1, PopupMenuTool2, PopupMenuTool3, PopupMenuTool4, PopupMenuTool5})
        UltraToolbar1.Text = "Menu Bar"
        UltraToolbar2.DockedColumn = 0
        UltraToolbar2.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        UltraToolbar2.DockedRow = 0
        UltraToolbar2.FloatingSize = New System.Drawing.Size(20, 18)
        ButtonTool2.InstanceProps.IsFirstInGroup = True
        ButtonTool3.InstanceProps.IsFirstInGroup = True
        ButtonTool4.InstanceProps.IsFirstInGroup = True
        ButtonTool5.InstanceProps.IsFirstInGroup = True
        ButtonTool6.InstanceProps.IsFirstInGroup = True
        UltraToolbar2.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool2, ButtonTool3, ButtonTool4, ButtonTool5, ButtonTool6})
        UltraToolbar2.Text = "Navigation"
        UltraToolbar3.DockedColumn = 1
        UltraToolbar3.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        UltraToolbar3.DockedRow = 0
        ButtonTool8.InstanceProps.IsFirstInGroup = True
        ButtonTool9.InstanceProps.IsFirstInGroup = True
        ButtonTool10.InstanceProps.IsFirstInGroup = True
        ButtonTool11.InstanceProps.IsFirstInGroup = True
        UltraToolbar3.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool7, ButtonTool8, ButtonTool9, ButtonTool10, ButtonTool11})
        UltraToolbar3.Text = "Record"
        UltraToolbar4.DockedColumn = 0
        UltraToolbar4.DockedRow = 1
        UltraToolbar4.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ControlContainerTool1, LabelTool1})
        UltraToolbar4.Text = "Search"
        UltraToolbar5.DockedColumn = 2
        UltraToolbar5.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        UltraToolbar5.DockedRow = 0
        ButtonTool13.InstanceProps.IsFirstInGroup = True
        UltraToolbar5.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool12, ButtonTool13})
        UltraToolbar5.Text = "Process"
        UltraToolbar5.Visible = False
        UltraToolbar6.DockedColumn = 0
        UltraToolbar6.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        UltraToolbar6.DockedRow = 1
        UltraToolbar6.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool14})
        UltraToolbar6.Text = "Run Report"
        UltraToolbar6.Visible = False
        Me.barMenu.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1, UltraToolbar2, UltraToolbar3, UltraToolbar4, UltraToolbar5, UltraToolbar6})
        PopupMenuTool6.SharedPropsInternal.Caption = "&File"
        PopupMenuTool6.SharedPropsInternal.Category = "File"
        ButtonTool18.InstanceProps.IsFirstInGroup = True
        PopupMenuTool6.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool15, ButtonTool16, ButtonTool17, ButtonTool18})
        PopupMenuTool7.SharedPropsInternal.Caption = "&Options"
        PopupMenuTool7.SharedPropsInternal.Category = "Options"
        PopupMenuTool7.SharedPropsInternal.Visible = False
        ButtonTool19.InstanceProps.IsFirstInGroup = True
        ButtonTool23.InstanceProps.IsFirstInGroup = True
        ButtonTool26.InstanceProps.IsFirstInGroup = True
        StateButtonTool1.MenuDisplayStyle = Infragistics.Win.UltraWinToolbars.StateButtonMenuDisplayStyle.DisplayToolImage
        StateButtonTool2.MenuDisplayStyle = Infragistics.Win.UltraWinToolbars.StateButtonMenuDisplayStyle.DisplayToolImage
        StateButtonTool3.MenuDisplayStyle = Infragistics.Win.UltraWinToolbars.StateButtonMenuDisplayStyle.DisplayToolImage
        PopupMenuTool7.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool19, ButtonTool20, ButtonTool21, ButtonTool22, ButtonTool23, ButtonTool24, ButtonTool25, ButtonTool26, StateButtonTool1, StateButtonTool2, StateButtonTool3})
        PopupMenuTool8.SharedPropsInternal.Caption = "&Reports"
        PopupMenuTool8.SharedPropsInternal.Category = "Reports"
        PopupMenuTool9.SharedPropsInternal.Caption = "&Help"
        PopupMenuTool9.SharedPropsInternal.Category = "Help"
        ButtonTool29.InstanceProps.IsFirstInGroup = True
        PopupMenuTool9.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool27, ButtonTool28, ButtonTool29})
        ButtonTool30.SharedPropsInternal.Caption = "Printer Set&up..."
        ButtonTool30.SharedPropsInternal.Category = "File"
        ButtonTool30.SharedPropsInternal.Visible = False
        ButtonTool31.SharedPropsInternal.Caption = "&Print Screen"
        ButtonTool31.SharedPropsInternal.Category = "File"
        ButtonTool31.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.CtrlP
        ButtonTool32.SharedPropsInternal.Caption = "&Close"
        ButtonTool32.SharedPropsInternal.Category = "File"
        ButtonTool32.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool33.SharedPropsInternal.Caption = "Rights"
        ButtonTool33.SharedPropsInternal.Category = "Rights"
        ButtonTool33.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool34.SharedPropsInternal.Caption = "Help with this Screen..."
        ButtonTool34.SharedPropsInternal.Category = "Help"
        ButtonTool34.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.ShiftF1
        ButtonTool35.SharedPropsInternal.Caption = "School Accounting System Help..."
        ButtonTool35.SharedPropsInternal.Category = "Help"
        ButtonTool36.SharedPropsInternal.Caption = "About School Accounting System..."
        ButtonTool36.SharedPropsInternal.Category = "Help"
        Appearance1.Image = CType(resources.GetObject("Appearance1.Image"), Object)
        ButtonTool37.SharedPropsInternal.AppearancesSmall.Appearance = Appearance1
        ButtonTool37.SharedPropsInternal.Caption = "First"
        ButtonTool37.SharedPropsInternal.Category = "Navigation"
        ButtonTool37.SharedPropsInternal.ToolTipText = "First Record"
        Appearance2.Image = CType(resources.GetObject("Appearance2.Image"), Object)
        ButtonTool38.SharedPropsInternal.AppearancesSmall.Appearance = Appearance2
        ButtonTool38.SharedPropsInternal.Caption = "Previous"
        ButtonTool38.SharedPropsInternal.Category = "Navigation"
        ButtonTool38.SharedPropsInternal.ToolTipText = "Previous Record"
        Appearance3.Image = CType(resources.GetObject("Appearance3.Image"), Object)
        ButtonTool39.SharedPropsInternal.AppearancesSmall.Appearance = Appearance3
        ButtonTool39.SharedPropsInternal.Caption = "Next"
        ButtonTool39.SharedPropsInternal.Category = "Navigation"
        ButtonTool39.SharedPropsInternal.ToolTipText = "Next Record"
        Appearance4.Image = CType(resources.GetObject("Appearance4.Image"), Object)
        ButtonTool40.SharedPropsInternal.AppearancesSmall.Appearance = Appearance4
        ButtonTool40.SharedPropsInternal.Caption = "Last"
        ButtonTool40.SharedPropsInternal.Category = "Navigation"
        ButtonTool40.SharedPropsInternal.ToolTipText = "Last Record"
        Appearance5.Image = CType(resources.GetObject("Appearance5.Image"), Object)
        ButtonTool41.SharedPropsInternal.AppearancesSmall.Appearance = Appearance5
        ButtonTool41.SharedPropsInternal.Caption = "New"
        ButtonTool41.SharedPropsInternal.Category = "Navigation"
        ButtonTool41.SharedPropsInternal.ToolTipText = "New Record"
        Appearance6.Image = CType(resources.GetObject("Appearance6.Image"), Object)
        ButtonTool42.SharedPropsInternal.AppearancesSmall.Appearance = Appearance6
        ButtonTool42.SharedPropsInternal.Caption = "Find"
        ButtonTool42.SharedPropsInternal.Category = "Record"
        Appearance7.Image = CType(resources.GetObject("Appearance7.Image"), Object)
        ButtonTool43.SharedPropsInternal.AppearancesSmall.Appearance = Appearance7
        ButtonTool43.SharedPropsInternal.Caption = "Save"
        ButtonTool43.SharedPropsInternal.Category = "Record"
        Appearance8.Image = CType(resources.GetObject("Appearance8.Image"), Object)
        ButtonTool44.SharedPropsInternal.AppearancesSmall.Appearance = Appearance8
        ButtonTool44.SharedPropsInternal.Caption = "Delete"
        ButtonTool44.SharedPropsInternal.Category = "Record"
        Appearance9.Image = CType(resources.GetObject("Appearance9.Image"), Object)
        ButtonTool45.SharedPropsInternal.AppearancesSmall.Appearance = Appearance9
        ButtonTool45.SharedPropsInternal.Caption = "Cancel"
        ButtonTool45.SharedPropsInternal.Category = "Record"
        Appearance10.Image = CType(resources.GetObject("Appearance10.Image"), Object)
        ButtonTool46.SharedPropsInternal.AppearancesSmall.Appearance = Appearance10
        ButtonTool46.SharedPropsInternal.Caption = "Save and Clear"
        ButtonTool46.SharedPropsInternal.Category = "Record"
        ButtonTool47.SharedPropsInternal.Caption = "Set Screen Preferences..."
        ButtonTool47.SharedPropsInternal.Category = "Options"
        ButtonTool47.SharedPropsInternal.Visible = False
        ButtonTool48.SharedPropsInternal.Caption = "Print &Grid"
        ButtonTool48.SharedPropsInternal.Category = "File"
        ButtonTool48.SharedPropsInternal.Visible = False
        StateButtonTool4.MenuDisplayStyle = Infragistics.Win.UltraWinToolbars.StateButtonMenuDisplayStyle.DisplayToolImage
        StateButtonTool4.OptionSetKey = "NewAssets"
        StateButtonTool4.SharedPropsInternal.Caption = "View Accounts Payable Assets"
        StateButtonTool4.SharedPropsInternal.Category = "Options"
        StateButtonTool4.SharedPropsInternal.Visible = False
        LabelTool2.SharedPropsInternal.Category = "Search"
        Appearance11.Image = CType(resources.GetObject("Appearance11.Image"), Object)
        ButtonTool49.SharedPropsInternal.AppearancesSmall.Appearance = Appearance11
        ButtonTool49.SharedPropsInternal.Caption = "Cancel"
        ButtonTool49.SharedPropsInternal.Category = "Process"
        Appearance12.Image = CType(resources.GetObject("Appearance12.Image"), Object)
        ButtonTool50.SharedPropsInternal.AppearancesSmall.Appearance = Appearance12
        ButtonTool50.SharedPropsInternal.Caption = "Execute"
        ButtonTool50.SharedPropsInternal.Category = "Process"
        ButtonTool50.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.CtrlE
        ButtonTool51.SharedPropsInternal.Caption = "Change Batch Options..."
        ButtonTool51.SharedPropsInternal.Category = "BatchOptions"
        ButtonTool51.SharedPropsInternal.Visible = False
        ButtonTool52.SharedPropsInternal.Caption = "Delete Batch"
        ButtonTool52.SharedPropsInternal.Category = "BatchOptions"
        ButtonTool52.SharedPropsInternal.Visible = False
        ButtonTool53.SharedPropsInternal.Caption = "Post Entries..."
        ButtonTool53.SharedPropsInternal.Category = "BatchOptions"
        ButtonTool53.SharedPropsInternal.Visible = False
        ButtonTool54.SharedPropsInternal.Caption = "Combine Rooms..."
        ButtonTool54.SharedPropsInternal.Category = "Options"
        ButtonTool54.SharedPropsInternal.Visible = False
        StateButtonTool5.MenuDisplayStyle = Infragistics.Win.UltraWinToolbars.StateButtonMenuDisplayStyle.DisplayToolImage
        StateButtonTool5.OptionSetKey = "NewAssets"
        StateButtonTool5.SharedPropsInternal.Caption = "View Scanner Assets"
        StateButtonTool5.SharedPropsInternal.Category = "Options"
        StateButtonTool5.SharedPropsInternal.Visible = False
        ButtonTool55.SharedPropsInternal.Caption = "Import Scanner Data"
        ButtonTool55.SharedPropsInternal.Category = "Options"
        ButtonTool55.SharedPropsInternal.Visible = False
        ButtonTool56.SharedPropsInternal.Caption = "Update Asset Location"
        ButtonTool56.SharedPropsInternal.Category = "Options"
        ButtonTool56.SharedPropsInternal.Visible = False
        ButtonTool57.SharedPropsInternal.Caption = "Dispose Missing Assets"
        ButtonTool57.SharedPropsInternal.Category = "Options"
        ButtonTool57.SharedPropsInternal.Visible = False
        ButtonTool58.SharedPropsInternal.Caption = "Undispose Assets (No GL)"
        ButtonTool58.SharedPropsInternal.Category = "Options"
        ButtonTool58.SharedPropsInternal.Visible = False
        Appearance13.Image = My.Resources.Resources.Filtered
        ButtonTool59.SharedPropsInternal.AppearancesSmall.Appearance = Appearance13
        ButtonTool59.SharedPropsInternal.Caption = "Filter"
        ButtonTool59.SharedPropsInternal.Category = "Navigation"
        ButtonTool59.SharedPropsInternal.Visible = False
        ControlContainerTool2.SharedPropsInternal.Caption = "SearchControlContainer"
        ControlContainerTool2.SharedPropsInternal.Category = "Search"
        PopupMenuTool10.SharedPropsInternal.Caption = "Pin To"
        PopupMenuTool10.SharedPropsInternal.Category = "PinTo"
        PopupMenuTool10.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {StateButtonTool6, StateButtonTool7, StateButtonTool8, StateButtonTool9, StateButtonTool10, StateButtonTool11, StateButtonTool12})
        StateButtonTool13.SharedPropsInternal.Caption = "Accounts Payable Common Tasks"
        StateButtonTool13.SharedPropsInternal.Category = "PinTo"
        StateButtonTool14.SharedPropsInternal.Caption = "Fixed Asset Inventory Common Tasks"
        StateButtonTool14.SharedPropsInternal.Category = "PinTo"
        StateButtonTool15.SharedPropsInternal.Caption = "General Ledger Common Tasks"
        StateButtonTool15.SharedPropsInternal.Category = "PinTo"
        StateButtonTool16.SharedPropsInternal.Caption = "Human Resources Common Tasks"
        StateButtonTool16.SharedPropsInternal.Category = "PinTo"
        StateButtonTool17.SharedPropsInternal.Caption = "Main Screen Common Tasks"
        StateButtonTool17.SharedPropsInternal.Category = "PinTo"
        StateButtonTool18.SharedPropsInternal.Caption = "Negotiations Common Tasks"
        StateButtonTool18.SharedPropsInternal.Category = "PinTo"
        StateButtonTool19.SharedPropsInternal.Caption = "Payroll Common Tasks"
        StateButtonTool19.SharedPropsInternal.Category = "PinTo"
        Appearance14.Image = My.Resources.Resources.EmailBlack
        ButtonTool60.SharedPropsInternal.AppearancesSmall.Appearance = Appearance14
        ButtonTool60.SharedPropsInternal.Caption = "Email"
        ButtonTool60.SharedPropsInternal.Category = "RunReport"
        StateButtonTool20.MenuDisplayStyle = Infragistics.Win.UltraWinToolbars.StateButtonMenuDisplayStyle.DisplayToolImage
        StateButtonTool20.OptionSetKey = "NewAssets"
        StateButtonTool20.SharedPropsInternal.Caption = "View Web Link Assets"
        StateButtonTool20.SharedPropsInternal.Category = "Options"
        StateButtonTool20.SharedPropsInternal.Visible = False
        Me.barMenu.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {PopupMenuTool6, PopupMenuTool7, PopupMenuTool8, PopupMenuTool9, ButtonTool30, ButtonTool31, ButtonTool32, ButtonTool33, ButtonTool34, ButtonTool35, ButtonTool36, ButtonTool37, ButtonTool38, ButtonTool39, ButtonTool40, ButtonTool41, ButtonTool42, ButtonTool43, ButtonTool44, ButtonTool45, ButtonTool46, ButtonTool47, ButtonTool48, StateButtonTool4, LabelTool2, ButtonTool49, ButtonTool50, ButtonTool51, ButtonTool52, ButtonTool53, ButtonTool54, StateButtonTool5, ButtonTool55, ButtonTool56, ButtonTool57, ButtonTool58, ButtonTool59, ControlContainerTool2, PopupMenuTool10, StateButtonTool13, StateButtonTool14, StateButtonTool15, StateButtonTool16, StateButtonTool17, StateButtonTool18, StateButtonTool19, ButtonTool60, StateButtonTool20})
        '
        '_frmGLMaint_Toolbars_Dock_Area_Top
        '
        Me._frmGLMaint_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmGLMaint_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmGLMaint_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmGLMaint_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmGLMaint_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmGLMaint_Toolbars_Dock_Area_Top.Name = "_frmGLMaint_Toolbars_Dock_Area_Top"
        Me._frmGLMaint_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(536, 44)
        Me._frmGLMaint_Toolbars_Dock_Area_Top.ToolbarsManager = Me.barMenu
        '
        '_frmGLMaint_Toolbars_Dock_Area_Bottom
        '
        Me._frmGLMaint_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmGLMaint_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmGLMaint_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmGLMaint_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmGLMaint_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 301)
        Me._frmGLMaint_Toolbars_Dock_Area_Bottom.Name = "_frmGLMaint_Toolbars_Dock_Area_Bottom"
        Me._frmGLMaint_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(536, 28)
        Me._frmGLMaint_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.barMenu
        '
        '_frmGLMaint_Toolbars_Dock_Area_Left
        '
        Me._frmGLMaint_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmGLMaint_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmGLMaint_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmGLMaint_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmGLMaint_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 44)
        Me._frmGLMaint_Toolbars_Dock_Area_Left.Name = "_frmGLMaint_Toolbars_Dock_Area_Left"
        Me._frmGLMaint_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 257)
        Me._frmGLMaint_Toolbars_Dock_Area_Left.ToolbarsManager = Me.barMenu
        '
        '_frmGLMaint_Toolbars_Dock_Area_Right
        '
        Me._frmGLMaint_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmGLMaint_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmGLMaint_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmGLMaint_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmGLMaint_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(536, 44)
        Me._frmGLMaint_Toolbars_Dock_Area_Right.Name = "_frmGLMaint_Toolbars_Dock_Area_Right"
        Me._frmGLMaint_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 257)
        Me._frmGLMaint_Toolbars_Dock_Area_Right.ToolbarsManager = Me.barMenu
        '
        'frmFaMaint
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(536, 349)
        Me.Controls.Add(Me._frmGLMaint_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmGLMaint_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmGLMaint_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me._frmGLMaint_Toolbars_Dock_Area_Top)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.HelpPrefix = "FAI"
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Module = NortaNix.SU.LookUpValues.Modules.FixedAssets
        Me.Name = "frmFaMaint"
        Me.Controls.SetChildIndex(Me._frmGLMaint_Toolbars_Dock_Area_Top, 0)
        Me.Controls.SetChildIndex(Me._frmGLMaint_Toolbars_Dock_Area_Bottom, 0)
        Me.Controls.SetChildIndex(Me._frmGLMaint_Toolbars_Dock_Area_Left, 0)
        Me.Controls.SetChildIndex(Me._frmGLMaint_Toolbars_Dock_Area_Right, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        CType(Me.barMenu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
