<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHrMaint
    Inherits JalnoRen.GUI.frmMaint

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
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

    Friend WithEvents _frmGLMaint_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmGLMaint_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmGLMaint_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmGLMaint_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents barMenu As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHrMaint))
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
        Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Display")
        Dim ButtonTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Execute")
        Dim ButtonTool14 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ProcessCancel")
        Dim ButtonTool15 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ProcessFind")
        Dim UltraToolbar6 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("mnuRunReport")
        Dim ButtonTool16 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Email")
        Dim PopupMenuTool6 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("File")
        Dim ButtonTool17 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PrintGrid")
        Dim ButtonTool18 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PrintScreen")
        Dim ButtonTool19 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PrinterSetup")
        Dim ButtonTool20 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Close")
        Dim PopupMenuTool7 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Options")
        Dim ButtonTool21 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Combine")
        Dim ButtonTool22 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Convert")
        Dim ButtonTool23 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Copy")
        Dim ButtonTool24 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Import")
        Dim ButtonTool25 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Import2")
        Dim ButtonTool26 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Move")
        Dim ButtonTool27 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ChangeBatchOptions")
        Dim ButtonTool28 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("DeleteBatch")
        Dim ButtonTool29 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PostEntries")
        Dim ButtonTool30 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SetScreenPreferences")
        Dim PopupMenuTool8 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Reports")
        Dim ButtonTool31 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ReportList")
        Dim PopupMenuTool9 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Help")
        Dim ButtonTool32 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("HelpWithThisScreen")
        Dim ButtonTool33 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("HelpWithThisProduct")
        Dim ButtonTool34 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("About")
        Dim ButtonTool35 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PrinterSetup")
        Dim ButtonTool36 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PrintScreen")
        Dim ButtonTool37 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Close")
        Dim ButtonTool38 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("HelpWithThisScreen")
        Dim ButtonTool39 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("HelpWithThisProduct")
        Dim ButtonTool40 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("First")
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool41 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Previous")
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool42 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Next")
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool43 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Last")
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool44 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("New")
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool45 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Find")
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool46 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save")
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool47 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Delete")
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool48 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Cancel")
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool49 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SaveAndClear")
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool50 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SetScreenPreferences")
        Dim ButtonTool51 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PrintGrid")
        Dim LabelTool2 As Infragistics.Win.UltraWinToolbars.LabelTool = New Infragistics.Win.UltraWinToolbars.LabelTool("Description")
        Dim ButtonTool52 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ProcessCancel")
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool53 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Execute")
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool54 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ChangeBatchOptions")
        Dim ButtonTool55 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("DeleteBatch")
        Dim ButtonTool56 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PostEntries")
        Dim ButtonTool57 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Combine")
        Dim ButtonTool58 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Import")
        Dim ButtonTool59 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Filter")
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool60 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Import2")
        Dim ButtonTool61 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Copy")
        Dim ButtonTool62 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Display")
        Dim ButtonTool63 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ReportList")
        Dim ButtonTool64 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("About")
        Dim ButtonTool65 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Move")
        Dim ControlContainerTool2 As Infragistics.Win.UltraWinToolbars.ControlContainerTool = New Infragistics.Win.UltraWinToolbars.ControlContainerTool("SearchControlContainer")
        Dim ButtonTool66 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ProcessFind")
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim PopupMenuTool10 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("PinTo")
        Dim StateButtonTool1 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("SUTasks", "")
        Dim StateButtonTool2 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("GLTasks", "")
        Dim StateButtonTool3 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("APTasks", "")
        Dim StateButtonTool4 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("PRTasks", "")
        Dim StateButtonTool5 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("HRTasks", "")
        Dim StateButtonTool6 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("NGTasks", "")
        Dim StateButtonTool7 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("FATasks", "")
        Dim StateButtonTool8 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("APTasks", "")
        Dim StateButtonTool9 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("FATasks", "")
        Dim StateButtonTool10 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("GLTasks", "")
        Dim StateButtonTool11 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("HRTasks", "")
        Dim StateButtonTool12 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("SUTasks", "")
        Dim StateButtonTool13 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("NGTasks", "")
        Dim StateButtonTool14 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("PRTasks", "")
        Dim ButtonTool67 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Convert")
        Dim ButtonTool68 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Email")
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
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
        Me.imgList.Images.SetKeyName(9, "Binoc")
        Me.imgList.Images.SetKeyName(10, "Go")
        Me.imgList.Images.SetKeyName(11, "FilterRecords")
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
        '
        'mnuMain
        '
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 1
        UltraToolbar1.FloatingSize = New System.Drawing.Size(267, 24)
        UltraToolbar1.IsMainMenuBar = True
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {PopupMenuTool1, PopupMenuTool2, PopupMenuTool3, PopupMenuTool4, PopupMenuTool5})
        UltraToolbar1.Text = "Menu Bar"
        '
        'mnuNavigation
        '
        UltraToolbar2.DockedColumn = 0
        UltraToolbar2.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        UltraToolbar2.DockedRow = 1
        UltraToolbar2.FloatingSize = New System.Drawing.Size(20, 18)
        ButtonTool2.InstanceProps.IsFirstInGroup = True
        ButtonTool3.InstanceProps.IsFirstInGroup = True
        ButtonTool4.InstanceProps.IsFirstInGroup = True
        ButtonTool5.InstanceProps.IsFirstInGroup = True
        ButtonTool6.InstanceProps.IsFirstInGroup = True
        UltraToolbar2.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool2, ButtonTool3, ButtonTool4, ButtonTool5, ButtonTool6})
        UltraToolbar2.Text = "Navigation"
        '
        'mnuRecord
        '
        UltraToolbar3.DockedColumn = 1
        UltraToolbar3.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        UltraToolbar3.DockedRow = 1
        ButtonTool8.InstanceProps.IsFirstInGroup = True
        ButtonTool9.InstanceProps.IsFirstInGroup = True
        ButtonTool10.InstanceProps.IsFirstInGroup = True
        ButtonTool11.InstanceProps.IsFirstInGroup = True
        UltraToolbar3.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool7, ButtonTool8, ButtonTool9, ButtonTool10, ButtonTool11})
        UltraToolbar3.Text = "Record"
        '
        'barSearch
        '
        UltraToolbar4.DockedColumn = 0
        UltraToolbar4.DockedRow = 0
        UltraToolbar4.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ControlContainerTool1, LabelTool1})
        UltraToolbar4.Text = "Search"
        '
        'mnuProcess
        '
        UltraToolbar5.DockedColumn = 0
        UltraToolbar5.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        UltraToolbar5.DockedRow = 0
        ButtonTool13.InstanceProps.IsFirstInGroup = True
        ButtonTool14.InstanceProps.IsFirstInGroup = True
        ButtonTool15.InstanceProps.IsFirstInGroup = True
        UltraToolbar5.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool12, ButtonTool13, ButtonTool14, ButtonTool15})
        UltraToolbar5.Text = "Process"
        UltraToolbar5.Visible = False
        '
        'mnuRunReport
        '
        UltraToolbar6.DockedColumn = 0
        UltraToolbar6.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        UltraToolbar6.DockedRow = 0
        UltraToolbar6.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool16})
        UltraToolbar6.Text = "Run Report"
        UltraToolbar6.Visible = False
        '
        'barMenu.Toolbars
        '
        Me.barMenu.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1, UltraToolbar2, UltraToolbar3, UltraToolbar4, UltraToolbar5, UltraToolbar6})
        '
        'File
        '
        PopupMenuTool6.SharedPropsInternal.Caption = "&File"
        PopupMenuTool6.SharedPropsInternal.Category = "File"
        ButtonTool20.InstanceProps.IsFirstInGroup = True
        PopupMenuTool6.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool17, ButtonTool18, ButtonTool19, ButtonTool20})
        '
        'Options
        '
        PopupMenuTool7.SharedPropsInternal.Caption = "&Options"
        PopupMenuTool7.SharedPropsInternal.Category = "Options"
        ButtonTool27.InstanceProps.IsFirstInGroup = True
        ButtonTool30.InstanceProps.IsFirstInGroup = True
        PopupMenuTool7.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool21, ButtonTool22, ButtonTool23, ButtonTool24, ButtonTool25, ButtonTool26, ButtonTool27, ButtonTool28, ButtonTool29, ButtonTool30})
        '
        'Reports
        '
        PopupMenuTool8.SharedPropsInternal.Caption = "&Reports"
        PopupMenuTool8.SharedPropsInternal.Category = "Reports"
        PopupMenuTool8.SharedPropsInternal.Visible = False
        PopupMenuTool8.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool31})
        '
        'Help
        '
        PopupMenuTool9.SharedPropsInternal.Caption = "&Help"
        PopupMenuTool9.SharedPropsInternal.Category = "Help"
        ButtonTool34.InstanceProps.IsFirstInGroup = True
        PopupMenuTool9.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool32, ButtonTool33, ButtonTool34})
        '
        'PrinterSetup
        '
        ButtonTool35.SharedPropsInternal.Caption = "Printer Set&up..."
        ButtonTool35.SharedPropsInternal.Category = "File"
        ButtonTool35.SharedPropsInternal.Visible = False
        '
        'PrintScreen
        '
        ButtonTool36.SharedPropsInternal.Caption = "&Print Screen"
        ButtonTool36.SharedPropsInternal.Category = "File"
        ButtonTool36.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.CtrlP
        '
        'Close
        '
        ButtonTool37.SharedPropsInternal.Caption = "&Close"
        ButtonTool37.SharedPropsInternal.Category = "File"
        ButtonTool37.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        '
        'HelpWithThisScreen
        '
        ButtonTool38.SharedPropsInternal.Caption = "Help with this Screen..."
        ButtonTool38.SharedPropsInternal.Category = "Help"
        ButtonTool38.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.ShiftF1
        '
        'HelpWithThisProduct
        '
        ButtonTool39.SharedPropsInternal.Caption = "School Accounting System Help..."
        ButtonTool39.SharedPropsInternal.Category = "Help"
        '
        'First
        '
        Appearance1.Image = CType(resources.GetObject("Appearance1.Image"), Object)
        ButtonTool40.SharedPropsInternal.AppearancesSmall.Appearance = Appearance1
        ButtonTool40.SharedPropsInternal.Caption = "First"
        ButtonTool40.SharedPropsInternal.Category = "Navigation"
        ButtonTool40.SharedPropsInternal.ToolTipText = "First Record"
        '
        'Previous
        '
        Appearance2.Image = CType(resources.GetObject("Appearance2.Image"), Object)
        ButtonTool41.SharedPropsInternal.AppearancesSmall.Appearance = Appearance2
        ButtonTool41.SharedPropsInternal.Caption = "Previous"
        ButtonTool41.SharedPropsInternal.Category = "Navigation"
        ButtonTool41.SharedPropsInternal.ToolTipText = "Previous Record"
        '
        'Next
        '
        Appearance3.Image = CType(resources.GetObject("Appearance3.Image"), Object)
        ButtonTool42.SharedPropsInternal.AppearancesSmall.Appearance = Appearance3
        ButtonTool42.SharedPropsInternal.Caption = "Next"
        ButtonTool42.SharedPropsInternal.Category = "Navigation"
        ButtonTool42.SharedPropsInternal.ToolTipText = "Next Record"
        '
        'Last
        '
        Appearance4.Image = CType(resources.GetObject("Appearance4.Image"), Object)
        ButtonTool43.SharedPropsInternal.AppearancesSmall.Appearance = Appearance4
        ButtonTool43.SharedPropsInternal.Caption = "Last"
        ButtonTool43.SharedPropsInternal.Category = "Navigation"
        ButtonTool43.SharedPropsInternal.ToolTipText = "Last Record"
        '
        'New
        '
        Appearance5.Image = CType(resources.GetObject("Appearance5.Image"), Object)
        ButtonTool44.SharedPropsInternal.AppearancesSmall.Appearance = Appearance5
        ButtonTool44.SharedPropsInternal.Caption = "New"
        ButtonTool44.SharedPropsInternal.Category = "Navigation"
        ButtonTool44.SharedPropsInternal.ToolTipText = "New Record"
        '
        'Find
        '
        Appearance6.Image = CType(resources.GetObject("Appearance6.Image"), Object)
        ButtonTool45.SharedPropsInternal.AppearancesSmall.Appearance = Appearance6
        ButtonTool45.SharedPropsInternal.Caption = "Find"
        ButtonTool45.SharedPropsInternal.Category = "Record"
        '
        'Save
        '
        Appearance7.Image = CType(resources.GetObject("Appearance7.Image"), Object)
        ButtonTool46.SharedPropsInternal.AppearancesSmall.Appearance = Appearance7
        ButtonTool46.SharedPropsInternal.Caption = "Save"
        ButtonTool46.SharedPropsInternal.Category = "Record"
        '
        'Delete
        '
        Appearance8.Image = CType(resources.GetObject("Appearance8.Image"), Object)
        ButtonTool47.SharedPropsInternal.AppearancesSmall.Appearance = Appearance8
        ButtonTool47.SharedPropsInternal.Caption = "Delete"
        ButtonTool47.SharedPropsInternal.Category = "Record"
        '
        'Cancel
        '
        Appearance9.Image = CType(resources.GetObject("Appearance9.Image"), Object)
        ButtonTool48.SharedPropsInternal.AppearancesSmall.Appearance = Appearance9
        ButtonTool48.SharedPropsInternal.Caption = "Cancel"
        ButtonTool48.SharedPropsInternal.Category = "Record"
        '
        'SaveAndClear
        '
        Appearance10.Image = CType(resources.GetObject("Appearance10.Image"), Object)
        ButtonTool49.SharedPropsInternal.AppearancesSmall.Appearance = Appearance10
        ButtonTool49.SharedPropsInternal.Caption = "Save and Clear"
        ButtonTool49.SharedPropsInternal.Category = "Record"
        '
        'SetScreenPreferences
        '
        ButtonTool50.SharedPropsInternal.Caption = "Set Screen Preferences..."
        ButtonTool50.SharedPropsInternal.Category = "Options"
        ButtonTool50.SharedPropsInternal.Visible = False
        '
        'PrintGrid
        '
        ButtonTool51.SharedPropsInternal.Caption = "Print &Grid"
        ButtonTool51.SharedPropsInternal.Category = "File"
        ButtonTool51.SharedPropsInternal.Visible = False
        '
        'Description
        '
        LabelTool2.SharedPropsInternal.Category = "Search"
        '
        'ProcessCancel
        '
        Appearance11.Image = CType(resources.GetObject("Appearance11.Image"), Object)
        ButtonTool52.SharedPropsInternal.AppearancesSmall.Appearance = Appearance11
        ButtonTool52.SharedPropsInternal.Caption = "Cancel"
        ButtonTool52.SharedPropsInternal.Category = "Process"
        '
        'Execute
        '
        Appearance12.Image = CType(resources.GetObject("Appearance12.Image"), Object)
        ButtonTool53.SharedPropsInternal.AppearancesSmall.Appearance = Appearance12
        ButtonTool53.SharedPropsInternal.Caption = "Execute"
        ButtonTool53.SharedPropsInternal.Category = "Process"
        ButtonTool53.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.CtrlE
        '
        'ChangeBatchOptions
        '
        ButtonTool54.SharedPropsInternal.Caption = "Change Batch Options..."
        ButtonTool54.SharedPropsInternal.Category = "BatchOptions"
        ButtonTool54.SharedPropsInternal.Visible = False
        '
        'DeleteBatch
        '
        ButtonTool55.SharedPropsInternal.Caption = "Delete Batch"
        ButtonTool55.SharedPropsInternal.Category = "BatchOptions"
        ButtonTool55.SharedPropsInternal.Visible = False
        '
        'PostEntries
        '
        ButtonTool56.SharedPropsInternal.Caption = "Post Entries..."
        ButtonTool56.SharedPropsInternal.Category = "BatchOptions"
        ButtonTool56.SharedPropsInternal.Visible = False
        '
        'Combine
        '
        ButtonTool57.SharedPropsInternal.Caption = "Combine Rooms..."
        ButtonTool57.SharedPropsInternal.Category = "Options"
        ButtonTool57.SharedPropsInternal.Visible = False
        '
        'Import
        '
        ButtonTool58.SharedPropsInternal.Caption = "Import"
        ButtonTool58.SharedPropsInternal.Category = "Options"
        '
        'Filter
        '
        Appearance13.Image = CType(resources.GetObject("Appearance13.Image"), Object)
        ButtonTool59.SharedPropsInternal.AppearancesSmall.Appearance = Appearance13
        ButtonTool59.SharedPropsInternal.Caption = "Filter"
        ButtonTool59.SharedPropsInternal.Category = "Navigation"
        ButtonTool59.SharedPropsInternal.Visible = False
        '
        'Import2
        '
        ButtonTool60.SharedPropsInternal.Caption = "Import2"
        ButtonTool60.SharedPropsInternal.Category = "Options"
        ButtonTool60.SharedPropsInternal.Visible = False
        '
        'Copy
        '
        ButtonTool61.SharedPropsInternal.Caption = "Copy"
        ButtonTool61.SharedPropsInternal.Category = "Options"
        ButtonTool61.SharedPropsInternal.Visible = False
        '
        'Display
        '
        ButtonTool62.SharedPropsInternal.Caption = "Display"
        ButtonTool62.SharedPropsInternal.Category = "Process"
        ButtonTool62.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool62.SharedPropsInternal.Visible = False
        '
        'ReportList
        '
        ButtonTool63.SharedPropsInternal.Caption = "Report List..."
        ButtonTool63.SharedPropsInternal.Category = "Reports"
        ButtonTool63.SharedPropsInternal.Visible = False
        '
        'About
        '
        ButtonTool64.SharedPropsInternal.Caption = "About School Accounting System..."
        ButtonTool64.SharedPropsInternal.Category = "Help"
        '
        'Move
        '
        ButtonTool65.SharedPropsInternal.Caption = "Move"
        ButtonTool65.SharedPropsInternal.Category = "Options"
        ButtonTool65.SharedPropsInternal.Visible = False
        '
        'SearchControlContainer
        '
        ControlContainerTool2.SharedPropsInternal.Caption = "SearchControlContainer"
        ControlContainerTool2.SharedPropsInternal.Category = "Search"
        '
        'ProcessFind
        '
        Appearance14.Image = CType(resources.GetObject("Appearance14.Image"), Object)
        ButtonTool66.SharedPropsInternal.AppearancesSmall.Appearance = Appearance14
        ButtonTool66.SharedPropsInternal.Caption = "Find"
        ButtonTool66.SharedPropsInternal.Category = "Process"
        ButtonTool66.SharedPropsInternal.Visible = False
        '
        'PinTo
        '
        PopupMenuTool10.SharedPropsInternal.Caption = "Pin To"
        PopupMenuTool10.SharedPropsInternal.Category = "PinTo"
        PopupMenuTool10.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {StateButtonTool1, StateButtonTool2, StateButtonTool3, StateButtonTool4, StateButtonTool5, StateButtonTool6, StateButtonTool7})
        StateButtonTool8.SharedPropsInternal.Caption = "Accounts Payable Common Tasks"
        StateButtonTool8.SharedPropsInternal.Category = "PinTo"
        StateButtonTool9.SharedPropsInternal.Caption = "Fixed Asset Inventory Common Tasks"
        StateButtonTool9.SharedPropsInternal.Category = "PinTo"
        StateButtonTool10.SharedPropsInternal.Caption = "General Ledger Common Tasks"
        StateButtonTool10.SharedPropsInternal.Category = "PinTo"
        StateButtonTool11.SharedPropsInternal.Caption = "Human Resources Common Tasks"
        StateButtonTool11.SharedPropsInternal.Category = "PinTo"
        StateButtonTool12.SharedPropsInternal.Caption = "Main Screen Common Tasks"
        StateButtonTool12.SharedPropsInternal.Category = "PinTo"
        StateButtonTool13.SharedPropsInternal.Caption = "Negotiations Common Tasks"
        StateButtonTool13.SharedPropsInternal.Category = "PinTo"
        StateButtonTool14.SharedPropsInternal.Caption = "Payroll Common Tasks"
        StateButtonTool14.SharedPropsInternal.Category = "PinTo"
        '
        'Convert
        '
        ButtonTool67.SharedPropsInternal.Caption = "Convert IDs to Alpha..."
        ButtonTool67.SharedPropsInternal.Category = "Options"
        ButtonTool67.SharedPropsInternal.Visible = False
        '
        'Email
        '
        Appearance15.Image = My.Resources.Resources.EmailBlack
        ButtonTool68.SharedPropsInternal.AppearancesSmall.Appearance = Appearance15
        ButtonTool68.SharedPropsInternal.Caption = "Email"
        ButtonTool68.SharedPropsInternal.Category = "RunReport"
        Me.barMenu.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {PopupMenuTool6, PopupMenuTool7, PopupMenuTool8, PopupMenuTool9, ButtonTool35, ButtonTool36, ButtonTool37, ButtonTool38, ButtonTool39, ButtonTool40, ButtonTool41, ButtonTool42, ButtonTool43, ButtonTool44, ButtonTool45, ButtonTool46, ButtonTool47, ButtonTool48, ButtonTool49, ButtonTool50, ButtonTool51, LabelTool2, ButtonTool52, ButtonTool53, ButtonTool54, ButtonTool55, ButtonTool56, ButtonTool57, ButtonTool58, ButtonTool59, ButtonTool60, ButtonTool61, ButtonTool62, ButtonTool63, ButtonTool64, ButtonTool65, ControlContainerTool2, ButtonTool66, PopupMenuTool10, StateButtonTool8, StateButtonTool9, StateButtonTool10, StateButtonTool11, StateButtonTool12, StateButtonTool13, StateButtonTool14, ButtonTool67, ButtonTool68})
        '
        '_frmGLMaint_Toolbars_Dock_Area_Top
        '
        Me._frmGLMaint_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmGLMaint_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmGLMaint_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmGLMaint_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmGLMaint_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmGLMaint_Toolbars_Dock_Area_Top.Name = "_frmGLMaint_Toolbars_Dock_Area_Top"
        Me._frmGLMaint_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(536, 79)
        Me._frmGLMaint_Toolbars_Dock_Area_Top.ToolbarsManager = Me.barMenu
        '
        '_frmGLMaint_Toolbars_Dock_Area_Bottom
        '
        Me._frmGLMaint_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmGLMaint_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmGLMaint_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmGLMaint_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmGLMaint_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 300)
        Me._frmGLMaint_Toolbars_Dock_Area_Bottom.Name = "_frmGLMaint_Toolbars_Dock_Area_Bottom"
        Me._frmGLMaint_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(536, 29)
        Me._frmGLMaint_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.barMenu
        '
        '_frmGLMaint_Toolbars_Dock_Area_Left
        '
        Me._frmGLMaint_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmGLMaint_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmGLMaint_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmGLMaint_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmGLMaint_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 79)
        Me._frmGLMaint_Toolbars_Dock_Area_Left.Name = "_frmGLMaint_Toolbars_Dock_Area_Left"
        Me._frmGLMaint_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 221)
        Me._frmGLMaint_Toolbars_Dock_Area_Left.ToolbarsManager = Me.barMenu
        '
        '_frmGLMaint_Toolbars_Dock_Area_Right
        '
        Me._frmGLMaint_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmGLMaint_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmGLMaint_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmGLMaint_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmGLMaint_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(536, 79)
        Me._frmGLMaint_Toolbars_Dock_Area_Right.Name = "_frmGLMaint_Toolbars_Dock_Area_Right"
        Me._frmGLMaint_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 221)
        Me._frmGLMaint_Toolbars_Dock_Area_Right.ToolbarsManager = Me.barMenu
        '
        'frmHrMaint
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(536, 349)
        Me.Controls.Add(Me._frmGLMaint_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmGLMaint_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmGLMaint_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me._frmGLMaint_Toolbars_Dock_Area_Top)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.HelpPrefix = "HR"
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Module = NortaNix.SU.LookUpValues.Modules.HumanResources
        Me.Name = "frmHrMaint"
        Me.Controls.SetChildIndex(Me._frmGLMaint_Toolbars_Dock_Area_Top, 0)
        Me.Controls.SetChildIndex(Me._frmGLMaint_Toolbars_Dock_Area_Bottom, 0)
        Me.Controls.SetChildIndex(Me._frmGLMaint_Toolbars_Dock_Area_Left, 0)
        Me.Controls.SetChildIndex(Me._frmGLMaint_Toolbars_Dock_Area_Right, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        CType(Me.barMenu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
