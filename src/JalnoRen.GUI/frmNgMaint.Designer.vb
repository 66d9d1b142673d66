<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNgMaint
    Inherits JalnoRen.GUI.frmMaint

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents barMenu As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents _frmGLMaint_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmGLMaint_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmGLMaint_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmGLMaint_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNgMaint))
        Dim mnuMain As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("mnuMain")
        Dim PopupMenuTool1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("File")
        Dim PopupMenuTool4 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Lock")
        Dim PopupMenuTool5 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Options")
        Dim PopupMenuTool2 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Reports")
        Dim PopupMenuTool3 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("PinTo")
        Dim PopupMenuTool6 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Help")
        Dim mnuNavigation As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("mnuNavigation")
        Dim btnFirst As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("First")
        Dim btnPrevious As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Previous")
        Dim btnNext As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Next")
        Dim btnlast As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Last")
        Dim btnNew As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("New")
        Dim btnFilter As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Filter")
        Dim mnuRecord As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("mnuRecord")
        Dim btnFind As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Find")
        Dim Btnsave As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save")
        Dim Btndelete As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Delete")
        Dim Btncancel As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Cancel")
        Dim btnSaveAndClear As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SaveAndClear")
        Dim barSearch As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("barSearch")
        Dim SearchControlContainer As Infragistics.Win.UltraWinToolbars.ControlContainerTool = New Infragistics.Win.UltraWinToolbars.ControlContainerTool("SearchControlContainer")
        Dim Description As Infragistics.Win.UltraWinToolbars.LabelTool = New Infragistics.Win.UltraWinToolbars.LabelTool("Description")
        Dim mnuProcess As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("mnuProcess")
        Dim ProcessFind As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ProcessFind")
        Dim Execute As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Execute")
        Dim ProcessCancel As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ProcessCancel")
        Dim Display As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Display")
        Dim PopupMenuTool7 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("File")
        Dim PrintGrid As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PrintGrid")
        Dim PrintScreen3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PrintScreen")
        Dim PrinterSetup1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PrinterSetup")
        Dim Close1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Close")
        Dim PopupMenuTool8 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Options")
        Dim CopyAnotherPackage1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("CopyAnotherPackage")
        Dim btnDeleteBatch1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("DeleteBatch")
        Dim DeletePackageRates1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("DeletePackageRates")
        Dim ExportSpreadsheet1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ExportSpreadsheet")
        Dim PopupMenuTool9 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Reports")
        Dim PopupMenuTool10 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Help")
        Dim HelpWithThisScreen1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("HelpWithThisScreen")
        Dim HelpWithThisProduct1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("HelpWithThisProduct")
        Dim About1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("About")
        Dim PrinterSetup2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PrinterSetup")
        Dim PrintScreen2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PrintScreen")
        Dim Close2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Close")
        Dim Rights2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Rights")
        Dim HelpWithThisScreen2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("HelpWithThisScreen")
        Dim HelpWithThisProduct2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("HelpWithThisProduct")
        Dim About2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("About")
        Dim btnFirst2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("First")
        Dim Appearance31 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim btnPrevious2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Previous")
        Dim Appearance32 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim btnNext2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Next")
        Dim Appearance33 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim btnlast2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Last")
        Dim Appearance35 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim btnNew2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("New")
        Dim Appearance36 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim btnFind2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Find")
        Dim Appearance37 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Btnsave2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save")
        Dim Appearance38 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Btndelete2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Delete")
        Dim Appearance39 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Btncancel2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Cancel")
        Dim Appearance40 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim btnSaveAndClear2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SaveAndClear")
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim DeletePackageRates2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("DeletePackageRates")
        Dim CopyAnotherPackage2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("CopyAnotherPackage")
        Dim NewPackage As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("NewPackage")
        Dim PrintGrid2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PrintGrid")
        Dim Description2 As Infragistics.Win.UltraWinToolbars.LabelTool = New Infragistics.Win.UltraWinToolbars.LabelTool("Description")
        Dim ID As Infragistics.Win.UltraWinToolbars.TextBoxTool = New Infragistics.Win.UltraWinToolbars.TextBoxTool("ID")
        Dim btnFilter2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Filter")
        Dim Appearance34 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Display2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Display")
        Dim ProcessFind2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ProcessFind")
        Dim Appearance41 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Execute2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Execute")
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ProcessCancel2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ProcessCancel")
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim IDCombo As Infragistics.Win.UltraWinToolbars.ComboBoxTool = New Infragistics.Win.UltraWinToolbars.ComboBoxTool("IDCombo")
        Dim valueList1 As Infragistics.Win.ValueList = New Infragistics.Win.ValueList(CType((0), Short))
        Dim SearchControlContainer2 As Infragistics.Win.UltraWinToolbars.ControlContainerTool = New Infragistics.Win.UltraWinToolbars.ControlContainerTool("SearchControlContainer")
        Dim PopupMenuTool11 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Lock")
        Dim LockAmounts1 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("LockAmounts", "")
        Dim LockPercents1 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("LockPercents", "")
        Dim LockFTE1 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("LockFTE", "")
        Dim LockTotals1 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("LockTotals", "")
        Dim LockBenefits1 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("LockBenefits", "")
        Dim LockAmounts2 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("LockAmounts", "")
        Dim LockPercents2 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("LockPercents", "")
        Dim LockFTE2 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("LockFTE", "")
        Dim LockTotals2 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("LockTotals", "")
        Dim LockBenefits2 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("LockBenefits", "")
        Dim ExportSpreadsheet2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ExportSpreadsheet")
        Dim APTasks As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("APTasks", "")
        Dim FATasks As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("FATasks", "")
        Dim GLTasks As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("GLTasks", "")
        Dim HRTasks As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("HRTasks", "")
        Dim SUTasks As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("SUTasks", "")
        Dim NGTasks As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("NGTasks", "")
        Dim PRTasks As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("PRTasks", "")
        Dim PopupMenuTool12 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("PinTo")
        Dim SUTasks2 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("SUTasks", "")
        Dim GLTasks2 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("GLTasks", "")
        Dim APTasks2 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("APTasks", "")
        Dim PRTasks2 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("PRTasks", "")
        Dim HRTasks2 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("HRTasks", "")
        Dim NGTasks2 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("NGTasks", "")
        Dim FATasks2 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("FATasks", "")
        Dim DeleteBatch1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("DeleteBatch")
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
        Me.barMenu.ShowFullMenusDelay = 500
        Me.barMenu.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2003
        mnuMain.DockedColumn = 0
        mnuMain.DockedRow = 0
        mnuMain.IsMainMenuBar = True
        mnuMain.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {PopupMenuTool1, PopupMenuTool4, PopupMenuTool5, PopupMenuTool2, PopupMenuTool3, PopupMenuTool6})
        mnuMain.Text = "Main"
        mnuNavigation.DockedColumn = 0
        mnuNavigation.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        mnuNavigation.DockedRow = 0
        mnuNavigation.FloatingSize = New System.Drawing.Size(20, 18)
        btnPrevious.InstanceProps.IsFirstInGroup = True
        btnNext.InstanceProps.IsFirstInGroup = True
        btnlast.InstanceProps.IsFirstInGroup = True
        btnNew.InstanceProps.IsFirstInGroup = True
        btnFilter.InstanceProps.IsFirstInGroup = True
        mnuNavigation.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {btnFirst, btnPrevious, btnNext, btnlast, btnNew, btnFilter})
        mnuNavigation.Text = "Navigation"
        mnuRecord.DockedColumn = 1
        mnuRecord.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        mnuRecord.DockedRow = 0
        Btnsave.InstanceProps.IsFirstInGroup = True
        Btndelete.InstanceProps.IsFirstInGroup = True
        Btncancel.InstanceProps.IsFirstInGroup = True
        btnSaveAndClear.InstanceProps.IsFirstInGroup = True
        mnuRecord.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {btnFind, Btnsave, Btndelete, Btncancel, btnSaveAndClear})
        mnuRecord.Text = "Record"
        barSearch.DockedColumn = 0
        barSearch.DockedRow = 1
        barSearch.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {SearchControlContainer, Description})
        barSearch.Text = "Search"
        barSearch.Visible = False
        mnuProcess.DockedColumn = 2
        mnuProcess.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        mnuProcess.DockedRow = 0
        ProcessFind.InstanceProps.IsFirstInGroup = True
        Execute.InstanceProps.IsFirstInGroup = True
        ProcessCancel.InstanceProps.IsFirstInGroup = True
        Display.InstanceProps.IsFirstInGroup = True
        mnuProcess.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ProcessFind, Execute, ProcessCancel, Display})
        mnuProcess.Text = "Process"
        mnuProcess.Visible = False
        Me.barMenu.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {mnuMain, mnuNavigation, mnuRecord, barSearch, mnuProcess})
        PopupMenuTool7.SharedPropsInternal.Caption = "&File"
        PopupMenuTool7.SharedPropsInternal.Category = "File"
        Close1.InstanceProps.IsFirstInGroup = True
        PopupMenuTool7.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {PrintGrid, PrintScreen3, PrinterSetup1, Close1})
        PopupMenuTool8.SharedPropsInternal.Caption = "&Options"
        PopupMenuTool8.SharedPropsInternal.Category = "Options"
        CopyAnotherPackage1.InstanceProps.IsFirstInGroup = True
        PopupMenuTool8.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {CopyAnotherPackage1, btnDeleteBatch1, DeletePackageRates1, ExportSpreadsheet1})
        PopupMenuTool9.SharedPropsInternal.Caption = "&Reports"
        PopupMenuTool9.SharedPropsInternal.Category = "Reports"
        PopupMenuTool10.SharedPropsInternal.Caption = "&Help"
        PopupMenuTool10.SharedPropsInternal.Category = "Help"
        About1.InstanceProps.IsFirstInGroup = True
        PopupMenuTool10.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {HelpWithThisScreen1, HelpWithThisProduct1, About1})
        PrinterSetup2.SharedPropsInternal.Caption = "Printer Set&up..."
        PrinterSetup2.SharedPropsInternal.Category = "File"
        PrinterSetup2.SharedPropsInternal.Visible = False
        PrintScreen2.SharedPropsInternal.Caption = "&Print Screen"
        PrintScreen2.SharedPropsInternal.Category = "File"
        PrintScreen2.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.CtrlP
        Close2.SharedPropsInternal.Caption = "&Close"
        Close2.SharedPropsInternal.Category = "File"
        Close2.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Rights2.SharedPropsInternal.Caption = "Rights"
        Rights2.SharedPropsInternal.Category = "Rights"
        Rights2.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        HelpWithThisScreen2.SharedPropsInternal.Caption = "Help with this Screen..."
        HelpWithThisScreen2.SharedPropsInternal.Category = "Help"
        HelpWithThisScreen2.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.ShiftF1
        HelpWithThisProduct2.SharedPropsInternal.Caption = "School Accounting System Help..."
        HelpWithThisProduct2.SharedPropsInternal.Category = "Help"
        About2.SharedPropsInternal.Caption = "About School Accounting System..."
        About2.SharedPropsInternal.Category = "Help"
        Appearance31.Image = CType(resources.GetObject("Appearance1.Image"), Object)
        btnFirst2.SharedPropsInternal.AppearancesSmall.Appearance = Appearance31
        btnFirst2.SharedPropsInternal.Caption = "First"
        btnFirst2.SharedPropsInternal.Category = "Navigation"
        btnFirst2.SharedPropsInternal.ToolTipText = "First Record"
        Appearance32.Image = CType(resources.GetObject("Appearance2.Image"), Object)
        btnPrevious2.SharedPropsInternal.AppearancesSmall.Appearance = Appearance32
        btnPrevious2.SharedPropsInternal.Caption = "Previous"
        btnPrevious2.SharedPropsInternal.Category = "Navigation"
        btnPrevious2.SharedPropsInternal.ToolTipText = "Previous Record"
        Appearance33.Image = CType(resources.GetObject("Appearance3.Image"), Object)
        btnNext2.SharedPropsInternal.AppearancesSmall.Appearance = Appearance33
        btnNext2.SharedPropsInternal.Caption = "Next"
        btnNext2.SharedPropsInternal.Category = "Navigation"
        btnNext2.SharedPropsInternal.ToolTipText = "Next Record"
        Appearance35.Image = CType(resources.GetObject("Appearance4.Image"), Object)
        btnlast2.SharedPropsInternal.AppearancesSmall.Appearance = Appearance35
        btnlast2.SharedPropsInternal.Caption = "Last"
        btnlast2.SharedPropsInternal.Category = "Navigation"
        btnlast2.SharedPropsInternal.ToolTipText = "Last Record"
        Appearance36.Image = CType(resources.GetObject("Appearance5.Image"), Object)
        btnNew2.SharedPropsInternal.AppearancesSmall.Appearance = Appearance36
        btnNew2.SharedPropsInternal.Caption = "New"
        btnNew2.SharedPropsInternal.Category = "Navigation"
        btnNew2.SharedPropsInternal.ToolTipText = "New Record"
        Appearance37.Image = CType(resources.GetObject("Appearance6.Image"), Object)
        btnFind2.SharedPropsInternal.AppearancesSmall.Appearance = Appearance37
        btnFind2.SharedPropsInternal.Caption = "Find"
        btnFind2.SharedPropsInternal.Category = "Record"
        Appearance38.Image = CType(resources.GetObject("Appearance7.Image"), Object)
        Btnsave2.SharedPropsInternal.AppearancesSmall.Appearance = Appearance38
        Btnsave2.SharedPropsInternal.Caption = "Save"
        Btnsave2.SharedPropsInternal.Category = "Record"
        Appearance39.Image = CType(resources.GetObject("Appearance8.Image"), Object)
        Btndelete2.SharedPropsInternal.AppearancesSmall.Appearance = Appearance39
        Btndelete2.SharedPropsInternal.Caption = "Delete"
        Btndelete2.SharedPropsInternal.Category = "Record"
        Appearance40.Image = CType(resources.GetObject("Appearance9.Image"), Object)
        Btncancel2.SharedPropsInternal.AppearancesSmall.Appearance = Appearance40
        Btncancel2.SharedPropsInternal.Caption = "Cancel"
        Btncancel2.SharedPropsInternal.Category = "Record"
        Appearance9.Image = CType(resources.GetObject("Appearance10.Image"), Object)
        btnSaveAndClear2.SharedPropsInternal.AppearancesSmall.Appearance = Appearance9
        btnSaveAndClear2.SharedPropsInternal.Caption = "Save and Clear"
        btnSaveAndClear2.SharedPropsInternal.Category = "Record"
        DeletePackageRates2.SharedPropsInternal.Caption = "Delete Package Rates"
        DeletePackageRates2.SharedPropsInternal.Category = "Options"
        DeletePackageRates2.SharedPropsInternal.Visible = False
        CopyAnotherPackage2.SharedPropsInternal.Caption = "Copy Package..."
        CopyAnotherPackage2.SharedPropsInternal.Category = "Options"
        CopyAnotherPackage2.SharedPropsInternal.Visible = False
        NewPackage.SharedPropsInternal.Caption = "New Package"
        NewPackage.SharedPropsInternal.Category = "Package"
        NewPackage.SharedPropsInternal.Visible = False
        PrintGrid2.SharedPropsInternal.Caption = "Print &Grid"
        PrintGrid2.SharedPropsInternal.Category = "File"
        PrintGrid2.SharedPropsInternal.Visible = False
        Description2.SharedPropsInternal.Category = "Search"
        ID.SharedPropsInternal.Caption = "ID"
        ID.SharedPropsInternal.Category = "Search"
        Appearance34.Image = My.Resources.Resources.Filtered
        btnFilter2.SharedPropsInternal.AppearancesSmall.Appearance = Appearance34
        btnFilter2.SharedPropsInternal.Caption = "Filter"
        btnFilter2.SharedPropsInternal.Category = "Navigation"
        btnFilter2.SharedPropsInternal.Visible = False
        Display2.SharedPropsInternal.Caption = "Display"
        Display2.SharedPropsInternal.Category = "Process"
        Display2.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Display2.SharedPropsInternal.Visible = False
        Appearance41.Image = My.Resources.Resources.binoc
        ProcessFind2.SharedPropsInternal.AppearancesSmall.Appearance = Appearance41
        ProcessFind2.SharedPropsInternal.Caption = "ProcessFind"
        ProcessFind2.SharedPropsInternal.Category = "Process"
        ProcessFind2.SharedPropsInternal.Visible = False
        Appearance1.Image = My.Resources.Resources.lightning2
        Execute2.SharedPropsInternal.AppearancesSmall.Appearance = Appearance1
        Execute2.SharedPropsInternal.Caption = "Execute"
        Execute2.SharedPropsInternal.Category = "Process"
        Appearance10.Image = My.Resources.Resources.Cancel
        ProcessCancel2.SharedPropsInternal.AppearancesSmall.Appearance = Appearance10
        ProcessCancel2.SharedPropsInternal.Caption = "ProcessCancel"
        ProcessCancel2.SharedPropsInternal.Category = "Process"
        IDCombo.SharedPropsInternal.Category = "Search"
        IDCombo.ValueList = valueList1
        SearchControlContainer2.SharedPropsInternal.Category = "Search"
        PopupMenuTool11.SharedPropsInternal.Caption = "&Lock"
        PopupMenuTool11.SharedPropsInternal.Category = "Lock"
        PopupMenuTool11.SharedPropsInternal.Visible = False
        PopupMenuTool11.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {LockAmounts1, LockPercents1, LockFTE1, LockTotals1, LockBenefits1})
        LockAmounts2.SharedPropsInternal.Caption = "Salary Schedule - Amounts"
        LockAmounts2.SharedPropsInternal.Category = "Lock"
        LockPercents2.SharedPropsInternal.Caption = "Salary Schedule - Percents"
        LockPercents2.SharedPropsInternal.Category = "Lock"
        LockFTE2.SharedPropsInternal.Caption = "FTE/Hours"
        LockFTE2.SharedPropsInternal.Category = "Lock"
        LockTotals2.SharedPropsInternal.Caption = "Salary Totals"
        LockTotals2.SharedPropsInternal.Category = "Lock"
        LockBenefits2.SharedPropsInternal.Caption = "Benefit Totals"
        LockBenefits2.SharedPropsInternal.Category = "Lock"
        ExportSpreadsheet2.SharedPropsInternal.Caption = "Export Spreadsheet"
        ExportSpreadsheet2.SharedPropsInternal.Category = "Options"
        ExportSpreadsheet2.SharedPropsInternal.Visible = False
        APTasks.SharedPropsInternal.Caption = "Accounts Payable Common Tasks"
        APTasks.SharedPropsInternal.Category = "PinTo"
        FATasks.SharedPropsInternal.Caption = "Fixed Asset Inventory Common Tasks"
        FATasks.SharedPropsInternal.Category = "PinTo"
        GLTasks.SharedPropsInternal.Caption = "General Ledger Common Tasks"
        GLTasks.SharedPropsInternal.Category = "PinTo"
        HRTasks.SharedPropsInternal.Caption = "Human Resources Common Tasks"
        HRTasks.SharedPropsInternal.Category = "PinTo"
        SUTasks.SharedPropsInternal.Caption = "Main Screen Common Tasks"
        SUTasks.SharedPropsInternal.Category = "PinTo"
        NGTasks.SharedPropsInternal.Caption = "Negotiations Common Tasks"
        NGTasks.SharedPropsInternal.Category = "PinTo"
        PRTasks.SharedPropsInternal.Caption = "Payroll Common Tasks"
        PRTasks.SharedPropsInternal.Category = "PinTo"
        PopupMenuTool12.SharedPropsInternal.Caption = "Pin To"
        PopupMenuTool12.SharedPropsInternal.Category = "PinTo"
        PopupMenuTool12.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {SUTasks2, GLTasks2, APTasks2, PRTasks2, HRTasks2, NGTasks2, FATasks2})
        DeleteBatch1.SharedPropsInternal.Caption = "Delete Batch"
        DeleteBatch1.SharedPropsInternal.Category = "BatchOptions"
        DeleteBatch1.SharedPropsInternal.Visible = False
        Me.barMenu.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {PopupMenuTool7, PopupMenuTool8, PopupMenuTool9, PopupMenuTool10, PrinterSetup2, PrintScreen2, Close2, Rights2, HelpWithThisScreen2, HelpWithThisProduct2, About2, btnFirst2, btnPrevious2, btnNext2, btnlast2, btnNew2, btnFind2, Btnsave2, Btndelete2, Btncancel2, btnSaveAndClear2, DeletePackageRates2, CopyAnotherPackage2, NewPackage, PrintGrid2, Description2, ID, btnFilter2, Display2, ProcessFind2, Execute2, ProcessCancel2, IDCombo, SearchControlContainer2, PopupMenuTool11, LockAmounts2, LockPercents2, LockFTE2, LockTotals2, LockBenefits2, ExportSpreadsheet2, APTasks, FATasks, GLTasks, HRTasks, SUTasks, NGTasks, PRTasks, PopupMenuTool12, DeleteBatch1})
        '
        '_frmGLMaint_Toolbars_Dock_Area_Top
        '
        Me._frmGLMaint_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmGLMaint_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmGLMaint_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmGLMaint_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmGLMaint_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmGLMaint_Toolbars_Dock_Area_Top.Name = "_frmGLMaint_Toolbars_Dock_Area_Top"
        Me._frmGLMaint_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(784, 51)
        Me._frmGLMaint_Toolbars_Dock_Area_Top.ToolbarsManager = Me.barMenu
        '
        '_frmGLMaint_Toolbars_Dock_Area_Bottom
        '
        Me._frmGLMaint_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmGLMaint_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmGLMaint_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmGLMaint_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmGLMaint_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 516)
        Me._frmGLMaint_Toolbars_Dock_Area_Bottom.Name = "_frmGLMaint_Toolbars_Dock_Area_Bottom"
        Me._frmGLMaint_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(784, 28)
        Me._frmGLMaint_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.barMenu
        '
        '_frmGLMaint_Toolbars_Dock_Area_Left
        '
        Me._frmGLMaint_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmGLMaint_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmGLMaint_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmGLMaint_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmGLMaint_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 51)
        Me._frmGLMaint_Toolbars_Dock_Area_Left.Name = "_frmGLMaint_Toolbars_Dock_Area_Left"
        Me._frmGLMaint_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 465)
        Me._frmGLMaint_Toolbars_Dock_Area_Left.ToolbarsManager = Me.barMenu
        '
        '_frmGLMaint_Toolbars_Dock_Area_Right
        '
        Me._frmGLMaint_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmGLMaint_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmGLMaint_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmGLMaint_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmGLMaint_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(784, 51)
        Me._frmGLMaint_Toolbars_Dock_Area_Right.Name = "_frmGLMaint_Toolbars_Dock_Area_Right"
        Me._frmGLMaint_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 465)
        Me._frmGLMaint_Toolbars_Dock_Area_Right.ToolbarsManager = Me.barMenu
        '
        'frmNgMaint
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(784, 564)
        Me.Controls.Add(Me._frmGLMaint_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmGLMaint_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmGLMaint_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me._frmGLMaint_Toolbars_Dock_Area_Top)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.HelpPrefix = "NG"
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Module = NortaNix.SU.LookUpValues.Modules.Negotiations
        Me.Name = "frmNgMaint"
        Me.Text = "NG Maintenance Form"
        Me.Controls.SetChildIndex(Me._frmGLMaint_Toolbars_Dock_Area_Top, 0)
        Me.Controls.SetChildIndex(Me._frmGLMaint_Toolbars_Dock_Area_Bottom, 0)
        Me.Controls.SetChildIndex(Me._frmGLMaint_Toolbars_Dock_Area_Left, 0)
        Me.Controls.SetChildIndex(Me._frmGLMaint_Toolbars_Dock_Area_Right, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        CType(Me.barMenu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
