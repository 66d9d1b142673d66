<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRwMaint
    Inherits frmMaint

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents barMenu As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents _frmGLMaint_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmGLMaint_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmGLMaint_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmGLMaint_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim Appearance1, Appearance2, Appearance3, Appearance4, Appearance5, Appearance6, Appearance7, Appearance8, Appearance9, Appearance10,
            Appearance11, Appearance12, Appearance13, Appearance14, Appearance15, Appearance16, Appearance17, Appearance18, Appearance19, Appearance20,
            Appearance21, Appearance22, Appearance23, Appearance24, Appearance25, Appearance26, Appearance27, Appearance28, Appearance29 As Infragistics.Win.Appearance
        Dim mnuFirst, mnuPrevious, mnuNext, mnuLast, mnuNew,
            mnuFind, mnuSave, mnuDelete, mnuCancel, mnuSaveAndClear, mnuCheckFormula,
            mnuFindSearch, mnuExecute, mnuProcessCancel,
            mnuRunReportWriter, mnuEdit, mnuReportWriterNew, mnuReportWizard, mnuReportWriterTree, mnuFindWriter,
            mnuToScreen, mnuToPrinter, mnuExportReport, mnuEmail, mnuReportCancel, mnuQueue, mnuFavoriteNot, mnuFavorite,
            mnuRetrieveChoices, mnuClearParameters, mnuSaveSettings, mnuRetrieveSettings,
            CommandView1, CommandView2, CommandView3, CommandView4,
            mnuPrintGrid, mnuPrintScreen, mnuPrinterSetup, mnuClose,
            mnuOptionsDisplayReports, mnuExport, mnuImport, mnuSetScreenPreferences, mnuView,
            mnuHelpWithThisScreen, mnuSUHelp, mnuAbout,
            ButtonTool1, ButtonTool2, ButtonTool4, ButtonTool7, ButtonTool8, ButtonTool9,
            ButtonTool16, ButtonTool17, ButtonTool18, ButtonTool19, ButtonTool20, ButtonTool21, ButtonTool3, ButtonTool5, ButtonTool6,
            ButtonTool10, ButtonTool11, ButtonTool12, ButtonTool13, ButtonTool14, ButtonTool15,
            ButtonTool22, ButtonTool23, ButtonTool24, ButtonTool25,
            CommandView5, CommandView6, CommandView7, CommandView8, CommandView9, CommandView10, CommandView11, CommandView12,
            CommandView13, mnuReportWriterDefaults1, CommandView14, mnuDisplayReports,
            CommandView16, CommandView17, CommandView18, CommandView19,
            mnuReportWizard1, mnuSUHelpSystemMain, mnuExportReportsMain, CommandView20,
            mnuEmail1, mnuFavorite1, mnuFavoriteNot1 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim mnuDescriptionSearch, LabelTool2 As Infragistics.Win.UltraWinToolbars.LabelTool
        Dim mnuFile, mnuMaint, mnuOptions, mnuReports, mnuHelp, mnuFileMain, mnuOptionsMain, mnuReportsMain, mnuHelpMain, mnuMaint1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRwMaint))
        Dim mnuFilter, CommandView15 As Infragistics.Win.UltraWinToolbars.StateButtonTool
        Dim mnuIDseach, TextBoxTool2 As Infragistics.Win.UltraWinToolbars.TextBoxTool
        Dim mnuMain As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("mnuMain")
        mnuFile = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("File")
        mnuMaint = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Maintenance")
        mnuOptions = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Options")
        mnuReports = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Reports")
        mnuHelp = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Help")
        Dim barMove As Infragistics.Win.UltraWinToolbars.UltraToolbar
        Dim mnuNavigation As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("mnuNavigation")
        mnuFirst = New Infragistics.Win.UltraWinToolbars.ButtonTool("First")
        mnuPrevious = New Infragistics.Win.UltraWinToolbars.ButtonTool("Previous")
        mnuNext = New Infragistics.Win.UltraWinToolbars.ButtonTool("Next")
        mnuLast = New Infragistics.Win.UltraWinToolbars.ButtonTool("Last")
        mnuNew = New Infragistics.Win.UltraWinToolbars.ButtonTool("New")
        mnuFilter = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Filter", "")
        Dim mnuRecord As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("mnuRecord")
        mnuFind = New Infragistics.Win.UltraWinToolbars.ButtonTool("Find")
        mnuSave = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save")
        mnuDelete = New Infragistics.Win.UltraWinToolbars.ButtonTool("Delete")
        mnuCancel = New Infragistics.Win.UltraWinToolbars.ButtonTool("Cancel")
        mnuSaveAndClear = New Infragistics.Win.UltraWinToolbars.ButtonTool("SaveAndClear")
        mnuCheckFormula = New Infragistics.Win.UltraWinToolbars.ButtonTool("CheckFormula")
        Dim barSearch As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("barSearch")
        mnuFindSearch = New Infragistics.Win.UltraWinToolbars.ButtonTool("Find")
        mnuIDseach = New Infragistics.Win.UltraWinToolbars.TextBoxTool("ID")
        mnuDescriptionSearch = New Infragistics.Win.UltraWinToolbars.LabelTool("Description")
        Dim mnuProcess As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("mnuProcess")
        mnuExecute = New Infragistics.Win.UltraWinToolbars.ButtonTool("Execute")
        mnuProcessCancel = New Infragistics.Win.UltraWinToolbars.ButtonTool("ProcessCancel")
        Dim mnuWriter As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("mnuWriter")
        mnuRunReportWriter = New Infragistics.Win.UltraWinToolbars.ButtonTool("Execute")
        mnuEdit = New Infragistics.Win.UltraWinToolbars.ButtonTool("Edit")
        mnuReportWriterNew = New Infragistics.Win.UltraWinToolbars.ButtonTool("New")
        mnuReportWizard = New Infragistics.Win.UltraWinToolbars.ButtonTool("ReportWizard")
        mnuReportWriterTree = New Infragistics.Win.UltraWinToolbars.ButtonTool("Tree")
        mnuFindWriter = New Infragistics.Win.UltraWinToolbars.ButtonTool("Find")
        Dim mnuRunReport As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("mnuRunReport")
        mnuToScreen = New Infragistics.Win.UltraWinToolbars.ButtonTool("ToScreen")
        mnuToPrinter = New Infragistics.Win.UltraWinToolbars.ButtonTool("ToPrinter")
        mnuExportReport = New Infragistics.Win.UltraWinToolbars.ButtonTool("ExportReport")
        mnuEmail = New Infragistics.Win.UltraWinToolbars.ButtonTool("Email")
        mnuReportCancel = New Infragistics.Win.UltraWinToolbars.ButtonTool("ReportCancel")
        mnuQueue = New Infragistics.Win.UltraWinToolbars.ButtonTool("Queue")
        mnuFavoriteNot = New Infragistics.Win.UltraWinToolbars.ButtonTool("FavoriteNot")
        mnuFavorite = New Infragistics.Win.UltraWinToolbars.ButtonTool("Favorite")
        Dim mnuParameters As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("mnuParameters")
        mnuRetrieveChoices = New Infragistics.Win.UltraWinToolbars.ButtonTool("CopyChoices")
        mnuClearParameters = New Infragistics.Win.UltraWinToolbars.ButtonTool("ClearParameters")
        Dim mnuSettings As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("mnuSettings")
        mnuSaveSettings = New Infragistics.Win.UltraWinToolbars.ButtonTool("SaveSettings")
        mnuRetrieveSettings = New Infragistics.Win.UltraWinToolbars.ButtonTool("RetrieveSettings")
        barMove = New Infragistics.Win.UltraWinToolbars.UltraToolbar("Move")
        CommandView1 = New Infragistics.Win.UltraWinToolbars.ButtonTool("Top")
        CommandView2 = New Infragistics.Win.UltraWinToolbars.ButtonTool("Up")
        CommandView3 = New Infragistics.Win.UltraWinToolbars.ButtonTool("Down")
        CommandView4 = New Infragistics.Win.UltraWinToolbars.ButtonTool("Bottom")
        mnuFileMain = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("File")
        mnuPrintGrid = New Infragistics.Win.UltraWinToolbars.ButtonTool("PrintGrid")
        mnuPrintScreen = New Infragistics.Win.UltraWinToolbars.ButtonTool("PrintScreen")
        mnuPrinterSetup = New Infragistics.Win.UltraWinToolbars.ButtonTool("PrinterSetup")
        mnuClose = New Infragistics.Win.UltraWinToolbars.ButtonTool("Close")
        mnuOptionsMain = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Options")
        mnuOptionsDisplayReports = New Infragistics.Win.UltraWinToolbars.ButtonTool("DisplayReports")
        mnuExport = New Infragistics.Win.UltraWinToolbars.ButtonTool("Export")
        mnuImport = New Infragistics.Win.UltraWinToolbars.ButtonTool("Import")
        mnuSetScreenPreferences = New Infragistics.Win.UltraWinToolbars.ButtonTool("SetScreenPreferences")
        mnuView = New Infragistics.Win.UltraWinToolbars.ButtonTool("View")
        mnuReportsMain = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Reports")
        mnuHelpMain = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Help")
        mnuHelpWithThisScreen = New Infragistics.Win.UltraWinToolbars.ButtonTool("HelpWithThisScreen")
        mnuSUHelp = New Infragistics.Win.UltraWinToolbars.ButtonTool("HelpWithThisProduct")
        mnuAbout = New Infragistics.Win.UltraWinToolbars.ButtonTool("About")
        ButtonTool1 = New Infragistics.Win.UltraWinToolbars.ButtonTool("PrinterSetup")
        ButtonTool2 = New Infragistics.Win.UltraWinToolbars.ButtonTool("PrintScreen")
        ButtonTool4 = New Infragistics.Win.UltraWinToolbars.ButtonTool("Close")
        ButtonTool7 = New Infragistics.Win.UltraWinToolbars.ButtonTool("HelpWithThisScreen")
        ButtonTool8 = New Infragistics.Win.UltraWinToolbars.ButtonTool("About")
        ButtonTool9 = New Infragistics.Win.UltraWinToolbars.ButtonTool("First")
        Appearance1 = New Infragistics.Win.Appearance()
        ButtonTool16 = New Infragistics.Win.UltraWinToolbars.ButtonTool("Previous")
        Appearance2 = New Infragistics.Win.Appearance()
        ButtonTool17 = New Infragistics.Win.UltraWinToolbars.ButtonTool("Next")
        Appearance3 = New Infragistics.Win.Appearance()
        ButtonTool18 = New Infragistics.Win.UltraWinToolbars.ButtonTool("Last")
        Appearance4 = New Infragistics.Win.Appearance()
        ButtonTool19 = New Infragistics.Win.UltraWinToolbars.ButtonTool("New")
        Appearance5 = New Infragistics.Win.Appearance()
        ButtonTool20 = New Infragistics.Win.UltraWinToolbars.ButtonTool("Find")
        Appearance6 = New Infragistics.Win.Appearance()
        ButtonTool21 = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save")
        Appearance7 = New Infragistics.Win.Appearance()
        ButtonTool3 = New Infragistics.Win.UltraWinToolbars.ButtonTool("Delete")
        Appearance8 = New Infragistics.Win.Appearance()
        ButtonTool5 = New Infragistics.Win.UltraWinToolbars.ButtonTool("Cancel")
        Appearance9 = New Infragistics.Win.Appearance()
        ButtonTool6 = New Infragistics.Win.UltraWinToolbars.ButtonTool("SaveAndClear")
        Appearance10 = New Infragistics.Win.Appearance()
        ButtonTool10 = New Infragistics.Win.UltraWinToolbars.ButtonTool("SetScreenPreferences")
        ButtonTool11 = New Infragistics.Win.UltraWinToolbars.ButtonTool("Import")
        ButtonTool12 = New Infragistics.Win.UltraWinToolbars.ButtonTool("PrintGrid")
        LabelTool2 = New Infragistics.Win.UltraWinToolbars.LabelTool("Description")
        TextBoxTool2 = New Infragistics.Win.UltraWinToolbars.TextBoxTool("ID")
        ButtonTool13 = New Infragistics.Win.UltraWinToolbars.ButtonTool("Execute")
        Appearance11 = New Infragistics.Win.Appearance()
        ButtonTool14 = New Infragistics.Win.UltraWinToolbars.ButtonTool("ProcessCancel")
        Appearance12 = New Infragistics.Win.Appearance()
        ButtonTool15 = New Infragistics.Win.UltraWinToolbars.ButtonTool("Export")
        ButtonTool22 = New Infragistics.Win.UltraWinToolbars.ButtonTool("Edit")
        Appearance13 = New Infragistics.Win.Appearance()
        ButtonTool23 = New Infragistics.Win.UltraWinToolbars.ButtonTool("Tree")
        Appearance14 = New Infragistics.Win.Appearance()
        ButtonTool24 = New Infragistics.Win.UltraWinToolbars.ButtonTool("ReportWriterDefaults")
        ButtonTool25 = New Infragistics.Win.UltraWinToolbars.ButtonTool("CheckFormula")
        Appearance15 = New Infragistics.Win.Appearance()
        CommandView5 = New Infragistics.Win.UltraWinToolbars.ButtonTool("ToScreen")
        Appearance16 = New Infragistics.Win.Appearance()
        CommandView6 = New Infragistics.Win.UltraWinToolbars.ButtonTool("ToPrinter")
        Appearance17 = New Infragistics.Win.Appearance()
        CommandView7 = New Infragistics.Win.UltraWinToolbars.ButtonTool("ReportCancel")
        Appearance18 = New Infragistics.Win.Appearance()
        CommandView8 = New Infragistics.Win.UltraWinToolbars.ButtonTool("Queue")
        Appearance19 = New Infragistics.Win.Appearance()
        CommandView9 = New Infragistics.Win.UltraWinToolbars.ButtonTool("CopyChoices")
        CommandView10 = New Infragistics.Win.UltraWinToolbars.ButtonTool("ClearParameters")
        CommandView11 = New Infragistics.Win.UltraWinToolbars.ButtonTool("SaveSettings")
        CommandView12 = New Infragistics.Win.UltraWinToolbars.ButtonTool("RetrieveSettings")
        mnuMaint1 = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Maintenance")
        CommandView13 = New Infragistics.Win.UltraWinToolbars.ButtonTool("ReportCategories")
        mnuReportWriterDefaults1 = New Infragistics.Win.UltraWinToolbars.ButtonTool("ReportWriterDefaults")
        CommandView14 = New Infragistics.Win.UltraWinToolbars.ButtonTool("ReportCategories")
        mnuDisplayReports = New Infragistics.Win.UltraWinToolbars.ButtonTool("DisplayReports")
        CommandView15 = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Filter", "")
        Appearance20 = New Infragistics.Win.Appearance()
        CommandView16 = New Infragistics.Win.UltraWinToolbars.ButtonTool("Top")
        Appearance21 = New Infragistics.Win.Appearance()
        CommandView17 = New Infragistics.Win.UltraWinToolbars.ButtonTool("Up")
        Appearance22 = New Infragistics.Win.Appearance()
        CommandView18 = New Infragistics.Win.UltraWinToolbars.ButtonTool("Down")
        Appearance23 = New Infragistics.Win.Appearance()
        CommandView19 = New Infragistics.Win.UltraWinToolbars.ButtonTool("Bottom")
        Appearance24 = New Infragistics.Win.Appearance()
        mnuReportWizard1 = New Infragistics.Win.UltraWinToolbars.ButtonTool("ReportWizard")
        Appearance25 = New Infragistics.Win.Appearance()
        mnuSUHelpSystemMain = New Infragistics.Win.UltraWinToolbars.ButtonTool("HelpWithThisProduct")
        mnuExportReportsMain = New Infragistics.Win.UltraWinToolbars.ButtonTool("ExportReport")
        Appearance26 = New Infragistics.Win.Appearance()
        CommandView20 = New Infragistics.Win.UltraWinToolbars.ButtonTool("View")
        mnuEmail1 = New Infragistics.Win.UltraWinToolbars.ButtonTool("Email")
        Appearance27 = New Infragistics.Win.Appearance()
        mnuFavorite1 = New Infragistics.Win.UltraWinToolbars.ButtonTool("Favorite")
        Appearance28 = New Infragistics.Win.Appearance()
        mnuFavoriteNot1 = New Infragistics.Win.UltraWinToolbars.ButtonTool("FavoriteNot")
        Appearance29 = New Infragistics.Win.Appearance()
        Me.barMenu = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frmGLMaint_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frmGLMaint_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frmGLMaint_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frmGLMaint_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        CType(Me.barMenu, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblSuToolTip
        '
        Me.lblSuToolTip.Location = New System.Drawing.Point(473, 416)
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
        Me.barMenu.ShowFullMenusDelay = 500
        Me.barMenu.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2003
        mnuMain.DockedColumn = 0
        mnuMain.DockedRow = 0
        mnuMain.IsMainMenuBar = True
        mnuMain.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {mnuFile, mnuMaint, mnuOptions, mnuReports, mnuHelp})
        mnuMain.Text = "Main"
        mnuNavigation.DockedColumn = 0
        mnuNavigation.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        mnuNavigation.DockedRow = 0
        mnuNavigation.FloatingSize = New System.Drawing.Size(20, 18)
        mnuPrevious.InstanceProps.IsFirstInGroup = True
        mnuNext.InstanceProps.IsFirstInGroup = True
        mnuLast.InstanceProps.IsFirstInGroup = True
        mnuNew.InstanceProps.IsFirstInGroup = True
        mnuFilter.InstanceProps.IsFirstInGroup = True
        mnuNavigation.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {mnuFirst, mnuPrevious, mnuNext, mnuLast, mnuNew, mnuFilter})
        mnuNavigation.Text = "Navigation"
        mnuRecord.DockedColumn = 1
        mnuRecord.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        mnuRecord.DockedRow = 0
        mnuSave.InstanceProps.IsFirstInGroup = True
        mnuDelete.InstanceProps.IsFirstInGroup = True
        mnuCancel.InstanceProps.IsFirstInGroup = True
        mnuSaveAndClear.InstanceProps.IsFirstInGroup = True
        mnuCheckFormula.InstanceProps.IsFirstInGroup = True
        mnuRecord.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {mnuFind, mnuSave, mnuDelete, mnuCancel, mnuSaveAndClear, mnuCheckFormula})
        mnuRecord.Text = "Record"
        barSearch.DockedColumn = 1
        barSearch.DockedRow = 0
        barSearch.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {mnuFindSearch, mnuIDseach, mnuDescriptionSearch})
        barSearch.Text = "Search"
        barSearch.Visible = False
        mnuProcess.DockedColumn = 0
        mnuProcess.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        mnuProcess.DockedRow = 0
        mnuExecute.InstanceProps.IsFirstInGroup = True
        mnuProcessCancel.InstanceProps.IsFirstInGroup = True
        mnuProcess.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {mnuExecute, mnuProcessCancel})
        mnuProcess.Text = "Process"
        mnuProcess.Visible = False
        mnuWriter.DockedColumn = 0
        mnuWriter.DockedRow = 1
        mnuEdit.InstanceProps.IsFirstInGroup = True
        mnuReportWriterNew.InstanceProps.IsFirstInGroup = True
        mnuReportWizard.InstanceProps.IsFirstInGroup = True
        mnuReportWriterTree.InstanceProps.IsFirstInGroup = True
        mnuFindWriter.InstanceProps.IsFirstInGroup = True
        mnuWriter.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {mnuRunReportWriter, mnuEdit, mnuReportWriterNew, mnuReportWizard, mnuReportWriterTree, mnuFindWriter})
        mnuWriter.Text = "RwMain"
        mnuWriter.Visible = False
        mnuRunReport.DockedColumn = 0
        mnuRunReport.DockedRow = 1
        mnuRunReport.FloatingSize = New System.Drawing.Size(251, 24)
        mnuToPrinter.InstanceProps.IsFirstInGroup = True
        mnuExportReport.InstanceProps.IsFirstInGroup = True
        mnuEmail.InstanceProps.IsFirstInGroup = True
        mnuReportCancel.InstanceProps.IsFirstInGroup = True
        mnuQueue.InstanceProps.IsFirstInGroup = True
        mnuFavoriteNot.InstanceProps.IsFirstInGroup = True
        mnuFavorite.InstanceProps.IsFirstInGroup = True
        mnuRunReport.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {mnuToScreen, mnuToPrinter, mnuExportReport, mnuEmail, mnuReportCancel, mnuQueue, mnuFavoriteNot, mnuFavorite})
        mnuRunReport.Text = "RunReport"
        mnuRunReport.Visible = False
        mnuParameters.DockedColumn = 1
        mnuParameters.DockedRow = 1
        mnuClearParameters.InstanceProps.IsFirstInGroup = True
        mnuParameters.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {mnuRetrieveChoices, mnuClearParameters})
        mnuParameters.Text = "Parameters"
        mnuParameters.Visible = False
        mnuSettings.DockedColumn = 0
        mnuSettings.DockedRow = 1
        mnuRetrieveSettings.InstanceProps.IsFirstInGroup = True
        mnuSettings.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {mnuSaveSettings, mnuRetrieveSettings})
        mnuSettings.Text = "Settings"
        mnuSettings.Visible = False
        barMove.DockedColumn = 0
        barMove.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        barMove.DockedRow = 0
        CommandView2.InstanceProps.IsFirstInGroup = True
        CommandView3.InstanceProps.IsFirstInGroup = True
        CommandView4.InstanceProps.IsFirstInGroup = True
        barMove.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {CommandView1, CommandView2, CommandView3, CommandView4})
        barMove.Text = "Move"
        barMove.Visible = False
        Me.barMenu.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {mnuMain, mnuNavigation, mnuRecord, barSearch, mnuProcess, mnuWriter, mnuRunReport, mnuParameters, mnuSettings, barMove})
        mnuFileMain.SharedPropsInternal.Caption = "&File"
        mnuFileMain.SharedPropsInternal.Category = "File"
        mnuClose.InstanceProps.IsFirstInGroup = True
        mnuFileMain.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {mnuPrintGrid, mnuPrintScreen, mnuPrinterSetup, mnuClose})
        mnuOptionsMain.SharedPropsInternal.Caption = "&Options"
        mnuOptionsMain.SharedPropsInternal.Category = "Options"
        mnuOptionsMain.SharedPropsInternal.Visible = False
        mnuView.InstanceProps.IsFirstInGroup = True
        mnuOptionsMain.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {mnuOptionsDisplayReports, mnuExport, mnuImport, mnuSetScreenPreferences, mnuView})
        mnuReportsMain.SharedPropsInternal.Caption = "&Reports"
        mnuReportsMain.SharedPropsInternal.Category = "Reports"
        mnuReportsMain.SharedPropsInternal.Visible = False
        mnuHelpMain.SharedPropsInternal.Caption = "&Help"
        mnuHelpMain.SharedPropsInternal.Category = "Help"
        mnuAbout.InstanceProps.IsFirstInGroup = True
        mnuHelpMain.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {mnuHelpWithThisScreen, mnuSUHelp, mnuAbout})
        ButtonTool1.SharedPropsInternal.Caption = "Printer Set&up..."
        ButtonTool1.SharedPropsInternal.Category = "File"
        ButtonTool1.SharedPropsInternal.Visible = False
        ButtonTool2.SharedPropsInternal.Caption = "&Print Screen"
        ButtonTool2.SharedPropsInternal.Category = "File"
        ButtonTool2.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.CtrlP
        ButtonTool4.SharedPropsInternal.Caption = "&Close"
        ButtonTool4.SharedPropsInternal.Category = "File"
        ButtonTool4.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool7.SharedPropsInternal.Caption = "Help with this Screen..."
        ButtonTool7.SharedPropsInternal.Category = "Help"
        ButtonTool7.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.ShiftF1
        ButtonTool8.SharedPropsInternal.Caption = "About School Accounting System..."
        ButtonTool8.SharedPropsInternal.Category = "Help"
        Appearance1.Image = CType(resources.GetObject("Appearance1.Image"), Object)
        ButtonTool9.SharedPropsInternal.AppearancesSmall.Appearance = Appearance1
        ButtonTool9.SharedPropsInternal.Caption = "First"
        ButtonTool9.SharedPropsInternal.Category = "Navigation"
        ButtonTool9.SharedPropsInternal.ToolTipText = "First Record"
        Appearance2.Image = CType(resources.GetObject("Appearance2.Image"), Object)
        ButtonTool16.SharedPropsInternal.AppearancesSmall.Appearance = Appearance2
        ButtonTool16.SharedPropsInternal.Caption = "Previous"
        ButtonTool16.SharedPropsInternal.Category = "Navigation"
        ButtonTool16.SharedPropsInternal.ToolTipText = "Previous Record"
        Appearance3.Image = CType(resources.GetObject("Appearance3.Image"), Object)
        ButtonTool17.SharedPropsInternal.AppearancesSmall.Appearance = Appearance3
        ButtonTool17.SharedPropsInternal.Caption = "Next"
        ButtonTool17.SharedPropsInternal.Category = "Navigation"
        ButtonTool17.SharedPropsInternal.ToolTipText = "Next Record"
        Appearance4.Image = CType(resources.GetObject("Appearance4.Image"), Object)
        ButtonTool18.SharedPropsInternal.AppearancesSmall.Appearance = Appearance4
        ButtonTool18.SharedPropsInternal.Caption = "Last"
        ButtonTool18.SharedPropsInternal.Category = "Navigation"
        ButtonTool18.SharedPropsInternal.ToolTipText = "Last Record"
        Appearance5.Image = CType(resources.GetObject("Appearance5.Image"), Object)
        ButtonTool19.SharedPropsInternal.AppearancesSmall.Appearance = Appearance5
        ButtonTool19.SharedPropsInternal.Caption = "New"
        ButtonTool19.SharedPropsInternal.Category = "Navigation"
        ButtonTool19.SharedPropsInternal.ToolTipText = "New Record"
        Appearance6.Image = CType(resources.GetObject("Appearance6.Image"), Object)
        ButtonTool20.SharedPropsInternal.AppearancesSmall.Appearance = Appearance6
        ButtonTool20.SharedPropsInternal.Caption = "Find"
        ButtonTool20.SharedPropsInternal.Category = "Record"
        Appearance7.Image = CType(resources.GetObject("Appearance7.Image"), Object)
        ButtonTool21.SharedPropsInternal.AppearancesSmall.Appearance = Appearance7
        ButtonTool21.SharedPropsInternal.Caption = "Save"
        ButtonTool21.SharedPropsInternal.Category = "Record"
        Appearance8.Image = CType(resources.GetObject("Appearance8.Image"), Object)
        ButtonTool3.SharedPropsInternal.AppearancesSmall.Appearance = Appearance8
        ButtonTool3.SharedPropsInternal.Caption = "Delete"
        ButtonTool3.SharedPropsInternal.Category = "Record"
        Appearance9.Image = CType(resources.GetObject("Appearance9.Image"), Object)
        ButtonTool5.SharedPropsInternal.AppearancesSmall.Appearance = Appearance9
        ButtonTool5.SharedPropsInternal.Caption = "Cancel"
        ButtonTool5.SharedPropsInternal.Category = "Record"
        Appearance10.Image = CType(resources.GetObject("Appearance10.Image"), Object)
        ButtonTool6.SharedPropsInternal.AppearancesSmall.Appearance = Appearance10
        ButtonTool6.SharedPropsInternal.Caption = "Save and Clear"
        ButtonTool6.SharedPropsInternal.Category = "Record"
        ButtonTool10.SharedPropsInternal.Caption = "Set Screen Preferences..."
        ButtonTool10.SharedPropsInternal.Category = "Options"
        ButtonTool10.SharedPropsInternal.Visible = False
        ButtonTool11.SharedPropsInternal.Caption = "Import..."
        ButtonTool11.SharedPropsInternal.Category = "Options"
        ButtonTool11.SharedPropsInternal.Visible = False
        ButtonTool12.SharedPropsInternal.Caption = "Print &Grid"
        ButtonTool12.SharedPropsInternal.Category = "File"
        ButtonTool12.SharedPropsInternal.Visible = False
        LabelTool2.SharedPropsInternal.Category = "Search"
        TextBoxTool2.SharedPropsInternal.Caption = "ID"
        TextBoxTool2.SharedPropsInternal.Category = "Search"
        Appearance11.Image = CType(resources.GetObject("Appearance11.Image"), Object)
        ButtonTool13.SharedPropsInternal.AppearancesSmall.Appearance = Appearance11
        ButtonTool13.SharedPropsInternal.Caption = "Execute"
        ButtonTool13.SharedPropsInternal.Category = "Process"
        Appearance12.Image = CType(resources.GetObject("Appearance12.Image"), Object)
        ButtonTool14.SharedPropsInternal.AppearancesSmall.Appearance = Appearance12
        ButtonTool14.SharedPropsInternal.Caption = "Cancel"
        ButtonTool14.SharedPropsInternal.Category = "Process"
        ButtonTool15.SharedPropsInternal.Caption = "Export..."
        ButtonTool15.SharedPropsInternal.Category = "Options"
        ButtonTool15.SharedPropsInternal.Visible = False
        Appearance13.Image = CType(resources.GetObject("Appearance13.Image"), Object)
        ButtonTool22.SharedPropsInternal.AppearancesSmall.Appearance = Appearance13
        ButtonTool22.SharedPropsInternal.Caption = "Edit"
        ButtonTool22.SharedPropsInternal.Category = "RwMain"
        Appearance14.Image = CType(resources.GetObject("Appearance14.Image"), Object)
        ButtonTool23.SharedPropsInternal.AppearancesSmall.Appearance = Appearance14
        ButtonTool23.SharedPropsInternal.Caption = "Directory"
        ButtonTool23.SharedPropsInternal.Category = "RwMain"
        ButtonTool24.SharedPropsInternal.Caption = "Report Writer Defaults..."
        ButtonTool24.SharedPropsInternal.Category = "Maintenance"
        ButtonTool24.SharedPropsInternal.Visible = False
        Appearance15.Image = CType(resources.GetObject("Appearance15.Image"), Object)
        ButtonTool25.SharedPropsInternal.AppearancesSmall.Appearance = Appearance15
        ButtonTool25.SharedPropsInternal.Caption = "Check Formula"
        ButtonTool25.SharedPropsInternal.Category = "Record"
        ButtonTool25.SharedPropsInternal.Visible = False
        Appearance16.Image = CType(resources.GetObject("Appearance16.Image"), Object)
        CommandView5.SharedPropsInternal.AppearancesSmall.Appearance = Appearance16
        CommandView5.SharedPropsInternal.Caption = "To Screen"
        CommandView5.SharedPropsInternal.Category = "RunReport"
        Appearance17.Image = CType(resources.GetObject("Appearance17.Image"), Object)
        CommandView6.SharedPropsInternal.AppearancesSmall.Appearance = Appearance17
        CommandView6.SharedPropsInternal.Caption = "To Printer"
        CommandView6.SharedPropsInternal.Category = "RunReport"
        Appearance18.Image = CType(resources.GetObject("Appearance18.Image"), Object)
        CommandView7.SharedPropsInternal.AppearancesSmall.Appearance = Appearance18
        CommandView7.SharedPropsInternal.Caption = "Cancel"
        CommandView7.SharedPropsInternal.Category = "RunReport"
        Appearance19.Image = CType(resources.GetObject("Appearance19.Image"), Object)
        CommandView8.SharedPropsInternal.AppearancesSmall.Appearance = Appearance19
        CommandView8.SharedPropsInternal.Caption = "To Queue"
        CommandView8.SharedPropsInternal.Category = "RunReport"
        CommandView9.SharedPropsInternal.Caption = "Copy Choices"
        CommandView9.SharedPropsInternal.Category = "Parameters"
        CommandView9.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        CommandView10.SharedPropsInternal.Caption = "Clear Parameters"
        CommandView10.SharedPropsInternal.Category = "Parameters"
        CommandView10.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        CommandView11.SharedPropsInternal.Caption = "Save Settings"
        CommandView11.SharedPropsInternal.Category = "Settings"
        CommandView11.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        CommandView12.SharedPropsInternal.Caption = "Retrieve Settings"
        CommandView12.SharedPropsInternal.Category = "Settings"
        CommandView12.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        mnuMaint1.SharedPropsInternal.Caption = "Maintenance"
        mnuMaint1.SharedPropsInternal.Category = "Maintenance"
        mnuMaint1.SharedPropsInternal.Visible = False
        mnuMaint1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {CommandView13, mnuReportWriterDefaults1})
        CommandView14.SharedPropsInternal.Caption = "Report Categories..."
        CommandView14.SharedPropsInternal.Category = "Maintenance"
        mnuDisplayReports.SharedPropsInternal.Caption = "Display Reports"
        mnuDisplayReports.SharedPropsInternal.Category = "Options"
        mnuDisplayReports.SharedPropsInternal.Visible = False
        Appearance20.Image = CType(resources.GetObject("Appearance20.Image"), Object)
        CommandView15.SharedPropsInternal.AppearancesSmall.Appearance = Appearance20
        CommandView15.SharedPropsInternal.Caption = "Filter"
        CommandView15.SharedPropsInternal.Category = "Navigation"
        CommandView15.SharedPropsInternal.Visible = False
        Appearance21.Image = CType(resources.GetObject("Appearance21.Image"), Object)
        CommandView16.SharedPropsInternal.AppearancesSmall.Appearance = Appearance21
        CommandView16.SharedPropsInternal.Caption = "Top"
        CommandView16.SharedPropsInternal.Category = "Move"
        Appearance22.Image = CType(resources.GetObject("Appearance22.Image"), Object)
        CommandView17.SharedPropsInternal.AppearancesSmall.Appearance = Appearance22
        CommandView17.SharedPropsInternal.Caption = "Up"
        CommandView17.SharedPropsInternal.Category = "Move"
        Appearance23.Image = CType(resources.GetObject("Appearance23.Image"), Object)
        CommandView18.SharedPropsInternal.AppearancesSmall.Appearance = Appearance23
        CommandView18.SharedPropsInternal.Caption = "Down"
        CommandView18.SharedPropsInternal.Category = "Move"
        Appearance24.Image = CType(resources.GetObject("Appearance24.Image"), Object)
        CommandView19.SharedPropsInternal.AppearancesSmall.Appearance = Appearance24
        CommandView19.SharedPropsInternal.Caption = "Bottom"
        CommandView19.SharedPropsInternal.Category = "Move"
        Appearance25.Image = CType(resources.GetObject("Appearance25.Image"), Object)
        mnuReportWizard1.SharedPropsInternal.AppearancesSmall.Appearance = Appearance25
        mnuReportWizard1.SharedPropsInternal.Caption = "Report Wizard"
        mnuReportWizard1.SharedPropsInternal.Category = "RwMain"
        mnuSUHelpSystemMain.SharedPropsInternal.Caption = "School Accounting System Help..."
        mnuSUHelpSystemMain.SharedPropsInternal.Category = "Help"
        Appearance26.Image = CType(resources.GetObject("Appearance26.Image"), Object)
        mnuExportReportsMain.SharedPropsInternal.AppearancesSmall.Appearance = Appearance26
        mnuExportReportsMain.SharedPropsInternal.Caption = "Export"
        mnuExportReportsMain.SharedPropsInternal.Category = "RunReport"
        CommandView20.SharedPropsInternal.Caption = "View Reports with Images…"
        CommandView20.SharedPropsInternal.Category = "Options"
        CommandView20.SharedPropsInternal.Visible = False
        Appearance27.Image = My.Resources.Resources.EmailBlack
        mnuEmail1.SharedPropsInternal.AppearancesSmall.Appearance = Appearance27
        mnuEmail1.SharedPropsInternal.Caption = "Email"
        mnuEmail1.SharedPropsInternal.Category = "RunReport"
        Appearance28.Image = My.Resources.Resources.StarColor16x16
        mnuFavorite1.SharedPropsInternal.AppearancesSmall.Appearance = Appearance28
        mnuFavorite1.SharedPropsInternal.Caption = "Favorite"
        mnuFavorite1.SharedPropsInternal.Category = "RunReport"
        mnuFavorite1.SharedPropsInternal.ToolTipText = "Favorite Reports"
        mnuFavorite1.SharedPropsInternal.Visible = False
        Appearance29.Image = My.Resources.Resources.StarOutline16x16
        mnuFavoriteNot1.SharedPropsInternal.AppearancesSmall.Appearance = Appearance29
        mnuFavoriteNot1.SharedPropsInternal.Caption = "FavoriteNot"
        mnuFavoriteNot1.SharedPropsInternal.Category = "RunReport"
        mnuFavoriteNot1.SharedPropsInternal.ToolTipText = "Favorite Reports"
        mnuFavoriteNot1.SharedPropsInternal.Visible = False
        Me.barMenu.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {mnuFileMain, mnuOptionsMain, mnuReportsMain, mnuHelpMain, ButtonTool1, ButtonTool2, ButtonTool4, ButtonTool7, ButtonTool8, ButtonTool9, ButtonTool16, ButtonTool17, ButtonTool18, ButtonTool19, ButtonTool20, ButtonTool21, ButtonTool3, ButtonTool5, ButtonTool6, ButtonTool10, ButtonTool11, ButtonTool12, LabelTool2, TextBoxTool2, ButtonTool13, ButtonTool14, ButtonTool15, ButtonTool22, ButtonTool23, ButtonTool24, ButtonTool25, CommandView5, CommandView6, CommandView7, CommandView8, CommandView9, CommandView10, CommandView11, CommandView12, mnuMaint1, CommandView14, mnuDisplayReports, CommandView15, CommandView16, CommandView17, CommandView18, CommandView19, mnuReportWizard1, mnuSUHelpSystemMain, mnuExportReportsMain, CommandView20, mnuEmail1, mnuFavorite1, mnuFavoriteNot1})
        '
        '_frmGLMaint_Toolbars_Dock_Area_Top
        '
        Me._frmGLMaint_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmGLMaint_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmGLMaint_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmGLMaint_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmGLMaint_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmGLMaint_Toolbars_Dock_Area_Top.Name = "_frmGLMaint_Toolbars_Dock_Area_Top"
        Me._frmGLMaint_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(664, 51)
        Me._frmGLMaint_Toolbars_Dock_Area_Top.ToolbarsManager = Me.barMenu
        '
        '_frmGLMaint_Toolbars_Dock_Area_Bottom
        '
        Me._frmGLMaint_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmGLMaint_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmGLMaint_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmGLMaint_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmGLMaint_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 433)
        Me._frmGLMaint_Toolbars_Dock_Area_Bottom.Name = "_frmGLMaint_Toolbars_Dock_Area_Bottom"
        Me._frmGLMaint_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(664, 28)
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
        Me._frmGLMaint_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 382)
        Me._frmGLMaint_Toolbars_Dock_Area_Left.ToolbarsManager = Me.barMenu
        '
        '_frmGLMaint_Toolbars_Dock_Area_Right
        '
        Me._frmGLMaint_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmGLMaint_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmGLMaint_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmGLMaint_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmGLMaint_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(664, 51)
        Me._frmGLMaint_Toolbars_Dock_Area_Right.Name = "_frmGLMaint_Toolbars_Dock_Area_Right"
        Me._frmGLMaint_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 382)
        Me._frmGLMaint_Toolbars_Dock_Area_Right.ToolbarsManager = Me.barMenu
        '
        'frmRwMaint
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(664, 481)
        Me.Controls.Add(Me._frmGLMaint_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmGLMaint_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmGLMaint_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me._frmGLMaint_Toolbars_Dock_Area_Top)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.HelpPrefix = "RW"
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.[Module] = NortaNix.SU.LookUpValues.Modules.ReportWriter
        Me.Name = "frmRwMaint"
        Me.Controls.SetChildIndex(Me._frmGLMaint_Toolbars_Dock_Area_Top, 0)
        Me.Controls.SetChildIndex(Me._frmGLMaint_Toolbars_Dock_Area_Bottom, 0)
        Me.Controls.SetChildIndex(Me._frmGLMaint_Toolbars_Dock_Area_Left, 0)
        Me.Controls.SetChildIndex(Me._frmGLMaint_Toolbars_Dock_Area_Right, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        CType(Me.barMenu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
