Imports System.Windows.Forms
Imports Infragistics
Imports Infragistics.Win.UltraWinToolbars
Imports JalnoRen.SasControls.SuTreeView
Imports Infragistics.Win.UltraWinTabControl
Imports JalnoRen.SasControls
Imports DataDynamics.ActiveReports.Design
Imports Infragistics.Win.UltraWinStatusBar


Partial Public Class frmRwDesigner
    Inherits SasBaseClasses.SasBaseForm
    Implements IMessageFilter

    'NOTE: The following procedure is required by the Window Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRwDesigner))
        Dim UltraTab5 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab6 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab7 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab8 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("tbMain")
        Dim PopupMenuTool1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("File")
        Dim PopupMenuTool2 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Edit")
        Dim PopupMenuTool3 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("View")
        Dim PopupMenuTool4 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Insert")
        Dim PopupMenuTool5 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Format")
        Dim PopupMenuTool6 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Alignment")
        Dim PopupMenuTool7 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Maintenance")
        Dim PopupMenuTool8 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Help")
        Dim PopupMenuTool9 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Debug")
        Dim UltraToolbar2 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("tbFormat")
        Dim FontListTool1 As Infragistics.Win.UltraWinToolbars.FontListTool = New Infragistics.Win.UltraWinToolbars.FontListTool("FontName")
        Dim ComboBoxTool1 As Infragistics.Win.UltraWinToolbars.ComboBoxTool = New Infragistics.Win.UltraWinToolbars.ComboBoxTool("FontSize")
        Dim StateButtonTool1 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Bold", "")
        Dim StateButtonTool2 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Italic", "")
        Dim StateButtonTool3 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Underline", "")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("FontSettings")
        Dim PopupMenuTool10 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("AlignFont")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("BackColor")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ForeColor")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("LineColor")
        Dim PopupMenuTool11 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("LineStyle")
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Border")
        Dim UltraToolbar3 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("tbAlignment")
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AlignToGrid")
        Dim PopupMenuTool12 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("AlignFields")
        Dim PopupMenuTool13 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("MakeSameSize")
        Dim PopupMenuTool14 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("HorizSpacing")
        Dim PopupMenuTool15 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("VertSpacing")
        Dim PopupMenuTool16 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("AlignInSection")
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("BringToFront")
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SendToBack")
        Dim StateButtonTool4 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("LockControls", "")
        Dim UltraToolbar4 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("tbToolbox")
        Dim StateButtonTool5 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Pointer", "")
        Dim StateButtonTool6 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Label", "")
        Dim StateButtonTool7 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Line", "")
        Dim StateButtonTool8 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Image", "")
        Dim StateButtonTool9 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Shape", "")
        Dim StateButtonTool10 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Subreport", "")
        Dim StateButtonTool11 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("PageBreak", "")
        Dim StateButtonTool12 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Barcode", "")
        Dim StateButtonTool13 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Chart", "")
        Dim UltraToolbar5 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("tbMaintenance")
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("FilterRecords")
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Selections")
        Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Formulas")
        Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Parameters")
        Dim ButtonTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("CategoriesScreens")
        Dim UltraToolbar6 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("tbReport")
        Dim ButtonTool14 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Execute")
        Dim ButtonTool15 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save")
        Dim ButtonTool16 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("RedoHeaders")
        Dim ButtonTool17 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("RedoFooters")
        Dim ButtonTool18 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("FitToPage")
        Dim ButtonTool19 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AdjustHeaderFields")
        Dim ButtonTool20 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("MoveGroupUp")
        Dim ButtonTool21 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("MoveGroupDown")
        Dim ButtonTool22 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Cancel")
        Dim ComboBoxTool2 As Infragistics.Win.UltraWinToolbars.ComboBoxTool = New Infragistics.Win.UltraWinToolbars.ComboBoxTool("Zoom")
        Dim PopupMenuTool17 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("File")
        Dim ButtonTool23 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Execute")
        Dim ButtonTool24 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ReportSettings")
        Dim ButtonTool25 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save")
        Dim ButtonTool26 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SaveAs")
        Dim ButtonTool27 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PrintScreen")
        Dim ButtonTool28 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PrinterSetup")
        Dim ButtonTool29 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Close")
        Dim ButtonTool30 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("FontSettings")
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool31 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("BackColor")
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool32 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ForeColor")
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool33 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("LineColor")
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool34 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Border")
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool35 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("BringToFront")
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool36 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SendToBack")
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool37 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AlignLefts")
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool38 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AlignCenters")
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool39 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AlignRights")
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool40 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AlignTops")
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool41 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AlignMiddles")
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool42 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AlignBottoms")
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool43 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AlignToGrid")
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool44 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SizeSameWidth")
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool45 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SizeSameHeight")
        Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool46 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SizeSameBoth")
        Dim Appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool47 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("HorizSpaceDecrease")
        Dim Appearance21 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool48 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("HorizSpaceEqual")
        Dim Appearance22 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool49 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("HorizSpaceIncrease")
        Dim Appearance23 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool50 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("VertSpaceDecrease")
        Dim Appearance24 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool51 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("VertSpaceEqual")
        Dim Appearance25 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool52 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("VertSpaceIncrease")
        Dim Appearance26 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool53 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("MoveGroupUp")
        Dim Appearance27 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool54 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("MoveGroupDown")
        Dim Appearance28 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim PopupMenuTool18 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Edit")
        Dim ButtonTool55 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Cut")
        Dim ButtonTool56 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Copy")
        Dim ButtonTool57 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Paste")
        Dim ButtonTool58 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Delete")
        Dim PopupMenuTool19 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("View")
        Dim StateButtonTool14 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("ContentsList", "")
        Dim StateButtonTool15 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("FieldsList", "")
        Dim StateButtonTool16 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("PropertiesList", "")
        Dim StateButtonTool17 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("PropertiesListHelp", "")
        Dim StateButtonTool18 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Grid", "")
        Dim StateButtonTool19 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("FieldNames", "")
        Dim PopupMenuTool20 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Toolbars")
        Dim ButtonTool59 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("DisplayParentReports")
        Dim PopupMenuTool21 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Insert")
        Dim ButtonTool60 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ReportHeaderFooter")
        Dim ButtonTool61 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PageHeaderFooter")
        Dim ButtonTool62 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("GroupHeaderFooter")
        Dim PopupMenuTool22 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("SpecialFields")
        Dim StateButtonTool20 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Pointer", "")
        Dim StateButtonTool21 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Label", "")
        Dim StateButtonTool22 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Line", "")
        Dim StateButtonTool23 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Image", "")
        Dim StateButtonTool24 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Shape", "")
        Dim StateButtonTool25 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Subreport", "")
        Dim StateButtonTool26 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("PageBreak", "")
        Dim StateButtonTool27 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Barcode", "")
        Dim StateButtonTool28 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Chart", "")
        Dim PopupMenuTool23 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Alignment")
        Dim ButtonTool63 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AlignToGrid")
        Dim PopupMenuTool24 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("AlignFields")
        Dim PopupMenuTool25 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("MakeSameSize")
        Dim PopupMenuTool26 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("HorizSpacing")
        Dim PopupMenuTool27 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("VertSpacing")
        Dim PopupMenuTool28 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("AlignInSection")
        Dim ButtonTool64 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("BringToFront")
        Dim ButtonTool65 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SendToBack")
        Dim ButtonTool66 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("MoveGroupUp")
        Dim ButtonTool67 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("MoveGroupDown")
        Dim ButtonTool68 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("FitToPage")
        Dim ButtonTool69 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AdjustHeaderFields")
        Dim StateButtonTool29 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("LockControls", "")
        Dim PopupMenuTool29 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Help")
        Dim ButtonTool70 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("HelpWithThisScreen")
        Dim ButtonTool71 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("HelpWithThisProduct")
        Dim ButtonTool72 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AboutSAS")
        Dim PopupMenuTool30 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Debug")
        Dim ButtonTool73 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("MiscTesting")
        Dim ButtonTool74 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("DataSource")
        Dim ButtonTool75 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ReportSettingsAR")
        Dim ButtonTool76 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("OpenRPX")
        Dim ButtonTool77 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SaveRPX")
        Dim StateButtonTool30 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("RegularPropertyGrid", "")
        Dim ButtonTool78 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ValidateReportFields")
        Dim ButtonTool79 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Delete")
        Dim Appearance29 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool80 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Paste")
        Dim Appearance30 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool81 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Copy")
        Dim Appearance31 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool82 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Cut")
        Dim Appearance32 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim StateButtonTool31 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("ContentsList", "")
        Dim StateButtonTool32 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("FieldsList", "")
        Dim StateButtonTool33 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("PropertiesList", "")
        Dim StateButtonTool34 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("PropertiesListHelp", "")
        Dim StateButtonTool35 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Grid", "")
        Dim StateButtonTool36 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("FieldNames", "")
        Dim PopupMenuTool31 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Toolbars")
        Dim StateButtonTool37 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("ViewReport", "")
        Dim StateButtonTool38 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("ViewFormat", "")
        Dim StateButtonTool39 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("ViewAlignment", "")
        Dim StateButtonTool40 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("ViewToolbox", "")
        Dim StateButtonTool41 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("ViewMaintenance", "")
        Dim StateButtonTool42 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("ViewFormat", "")
        Dim StateButtonTool43 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("ViewAlignment", "")
        Dim StateButtonTool44 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("ViewToolbox", "")
        Dim Appearance33 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim PopupMenuTool32 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("AlignFont")
        Dim Appearance34 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim StateButtonTool45 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("AlignLeft", "")
        Dim StateButtonTool46 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("AlignCenter", "")
        Dim StateButtonTool47 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("AlignRight", "")
        Dim StateButtonTool48 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("AlignJustify", "")
        Dim PopupMenuTool33 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("AlignFields")
        Dim Appearance35 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool83 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AlignLefts")
        Dim ButtonTool84 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AlignCenters")
        Dim ButtonTool85 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AlignRights")
        Dim ButtonTool86 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AlignTops")
        Dim ButtonTool87 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AlignMiddles")
        Dim ButtonTool88 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AlignBottoms")
        Dim PopupMenuTool34 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("MakeSameSize")
        Dim Appearance36 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool89 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SizeSameWidth")
        Dim ButtonTool90 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SizeSameHeight")
        Dim ButtonTool91 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SizeSameBoth")
        Dim PopupMenuTool35 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("HorizSpacing")
        Dim Appearance37 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool92 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("HorizSpaceEqual")
        Dim ButtonTool93 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("HorizSpaceIncrease")
        Dim ButtonTool94 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("HorizSpaceDecrease")
        Dim ButtonTool95 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("HorizSpaceRemove")
        Dim PopupMenuTool36 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("VertSpacing")
        Dim Appearance38 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool96 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("VertSpaceEqual")
        Dim ButtonTool97 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("VertSpaceIncrease")
        Dim ButtonTool98 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("VertSpaceDecrease")
        Dim ButtonTool99 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("VertSpaceRemove")
        Dim PopupMenuTool37 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("LineStyle")
        Dim Appearance39 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim StateButtonTool49 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Transparent", "")
        Dim StateButtonTool50 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Solid", "")
        Dim StateButtonTool51 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Dash", "")
        Dim StateButtonTool52 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Dot", "")
        Dim StateButtonTool53 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("DashDot", "")
        Dim StateButtonTool54 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("DashDotDot", "")
        Dim FontListTool2 As Infragistics.Win.UltraWinToolbars.FontListTool = New Infragistics.Win.UltraWinToolbars.FontListTool("FontName")
        Dim ComboBoxTool3 As Infragistics.Win.UltraWinToolbars.ComboBoxTool = New Infragistics.Win.UltraWinToolbars.ComboBoxTool("FontSize")
        Dim ValueList1 As Infragistics.Win.ValueList = New Infragistics.Win.ValueList(0)
        Dim StateButtonTool55 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("LockControls", "")
        Dim Appearance40 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool100 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ReportHeaderFooter")
        Dim ButtonTool101 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PageHeaderFooter")
        Dim ButtonTool102 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("GroupHeaderFooter")
        Dim PopupMenuTool38 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("SpecialFields")
        Dim ButtonTool103 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PrintDate")
        Dim ButtonTool104 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PageNumber")
        Dim ButtonTool105 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ReportName")
        Dim ButtonTool106 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("UserID")
        Dim ButtonTool107 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SubHeading")
        Dim ButtonTool108 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("RecordCount")
        Dim StateButtonTool56 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Pointer", "")
        Dim Appearance41 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim StateButtonTool57 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Label", "")
        Dim Appearance42 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim StateButtonTool58 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Line", "")
        Dim Appearance43 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim StateButtonTool59 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Image", "")
        Dim Appearance44 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim StateButtonTool60 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Subreport", "")
        Dim Appearance45 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim StateButtonTool61 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("PageBreak", "")
        Dim Appearance46 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim StateButtonTool62 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Shape", "")
        Dim Appearance47 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim StateButtonTool63 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Chart", "")
        Dim Appearance48 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim StateButtonTool64 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Barcode", "")
        Dim Appearance49 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool109 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("MiscTesting")
        Dim ButtonTool110 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("DataSource")
        Dim ButtonTool111 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("OpenRPX")
        Dim ButtonTool112 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SaveRPX")
        Dim StateButtonTool65 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("RegularPropertyGrid", "")
        Dim ButtonTool113 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ValidateReportFields")
        Dim PopupMenuTool39 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Maintenance")
        Dim ButtonTool114 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("FilterRecords")
        Dim ButtonTool115 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Selections")
        Dim ButtonTool116 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Formulas")
        Dim ButtonTool117 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Parameters")
        Dim ButtonTool118 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("CategoriesScreens")
        Dim ButtonTool119 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Selections")
        Dim Appearance50 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool120 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Formulas")
        Dim Appearance51 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool121 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Parameters")
        Dim Appearance52 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool122 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PrintDate")
        Dim ButtonTool123 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PageNumber")
        Dim ButtonTool124 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ReportName")
        Dim ButtonTool125 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("UserID")
        Dim ButtonTool126 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SubHeading")
        Dim ButtonTool127 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AboutSAS")
        Dim ButtonTool128 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Execute")
        Dim Appearance53 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool129 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save")
        Dim Appearance54 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool130 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SaveAs")
        Dim ButtonTool131 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ReportSettings")
        Dim ButtonTool132 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Close")
        Dim StateButtonTool66 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Bold", "")
        Dim Appearance55 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim StateButtonTool67 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Italic", "")
        Dim Appearance56 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim StateButtonTool68 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Underline", "")
        Dim Appearance57 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim StateButtonTool69 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("AlignLeft", "")
        Dim Appearance58 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim StateButtonTool70 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("AlignCenter", "")
        Dim Appearance59 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim StateButtonTool71 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("AlignRight", "")
        Dim Appearance60 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim StateButtonTool72 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("AlignJustify", "")
        Dim Appearance61 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool133 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SectionAlignLeft")
        Dim Appearance62 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool134 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SectionAlignCenter")
        Dim Appearance63 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool135 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SectionAlignRight")
        Dim Appearance64 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim PopupMenuTool40 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("AlignInSection")
        Dim Appearance65 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool136 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SectionAlignLeft")
        Dim ButtonTool137 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SectionAlignCenter")
        Dim ButtonTool138 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SectionAlignRight")
        Dim ButtonTool139 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SectionAlignTop")
        Dim ButtonTool140 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SectionAlignMiddle")
        Dim ButtonTool141 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SectionAlignBottom")
        Dim PopupMenuTool41 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Format")
        Dim StateButtonTool73 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Bold", "")
        Dim StateButtonTool74 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Italic", "")
        Dim StateButtonTool75 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Underline", "")
        Dim ButtonTool142 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("FontSettings")
        Dim PopupMenuTool42 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("AlignFont")
        Dim ButtonTool143 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("BackColor")
        Dim ButtonTool144 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ForeColor")
        Dim ButtonTool145 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("LineColor")
        Dim PopupMenuTool43 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("LineStyle")
        Dim ButtonTool146 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Border")
        Dim ButtonTool147 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("HorizSpaceRemove")
        Dim Appearance66 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool148 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("VertSpaceRemove")
        Dim Appearance67 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool149 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SectionAlignTop")
        Dim Appearance68 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool150 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SectionAlignMiddle")
        Dim Appearance69 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool151 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SectionAlignBottom")
        Dim Appearance70 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim StateButtonTool76 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Transparent", "")
        Dim StateButtonTool77 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Solid", "")
        Dim Appearance71 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim StateButtonTool78 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Dash", "")
        Dim Appearance72 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim StateButtonTool79 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Dot", "")
        Dim Appearance73 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim StateButtonTool80 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("DashDot", "")
        Dim Appearance74 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim StateButtonTool81 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("DashDotDot", "")
        Dim Appearance75 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool152 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("FilterRecords")
        Dim Appearance76 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim StateButtonTool82 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("ViewMaintenance", "")
        Dim ButtonTool153 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("FitToPage")
        Dim Appearance77 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool154 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AdjustHeaderFields")
        Dim Appearance78 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool155 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ReportSettingsAR")
        Dim ButtonTool156 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("CategoriesScreens")
        Dim Appearance79 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ComboBoxTool4 As Infragistics.Win.UltraWinToolbars.ComboBoxTool = New Infragistics.Win.UltraWinToolbars.ComboBoxTool("Zoom")
        Dim ValueList2 As Infragistics.Win.ValueList = New Infragistics.Win.ValueList(0)
        Dim ButtonTool157 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("HelpWithThisScreen")
        Dim ButtonTool158 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("HelpWithThisProduct")
        Dim ButtonTool159 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("RedoHeaders")
        Dim Appearance80 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool160 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("RedoFooters")
        Dim Appearance81 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool161 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Cancel")
        Dim Appearance82 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim StateButtonTool83 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("ViewReport", "")
        Dim ButtonTool162 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PrintScreen")
        Dim ButtonTool163 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PrinterSetup")
        Dim ButtonTool164 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("RecordCount")
        Dim ButtonTool165 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("DisplayParentReports")
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance("Error", 30531641)
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance("NoError", 32079157)
        Dim StatusBarPanel1 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel()
        Dim StatusBarPanel2 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel()
        Dim StatusBarPanel3 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel()
        Dim StatusBarPanel4 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel()
        Dim StatusBarPanel5 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel()
        Dim StatusBarPanel6 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel()
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim StatusBarPanel7 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel()
        Dim StatusBarPanel8 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel()
        Me.UltraTabPageControl1 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.trFields = New JalnoRen.SasControls.SuTreeView()
        Me.UltraTabPageControl2 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.trFormulas = New JalnoRen.SasControls.SuTreeView()
        Me.UltraTabPageControl3 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.trParameters = New JalnoRen.SasControls.SuTreeView()
        Me.UltraTabPageControl4 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.trSystemFields = New JalnoRen.SasControls.SuTreeView()
        Me.dlgFont = New System.Windows.Forms.FontDialog()
        Me.dlgColor = New System.Windows.Forms.ColorDialog()
        Me.pnlDesigner = New System.Windows.Forms.Panel()
        Me.grpDesignSurface = New System.Windows.Forms.GroupBox()
        Me.ardMain = New DataDynamics.ActiveReports.Design.Designer()
        Me.splDesigner = New System.Windows.Forms.Splitter()
        Me.pnlPropertyWindow = New System.Windows.Forms.Panel()
        Me.tabQuery = New Infragistics.Win.UltraWinTabControl.UltraTabControl()
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage()
        Me.splFieldsProperties = New System.Windows.Forms.Splitter()
        Me.tvFields = New System.Windows.Forms.TreeView()
        Me.arPropertyGrid = New System.Windows.Forms.PropertyGrid()
        Me.splReportContentsFields = New System.Windows.Forms.Splitter()
        Me.pnlReportContents = New System.Windows.Forms.Panel()
        Me.arReportExplorer = New DataDynamics.ActiveReports.Design.ReportExplorer()
        Me.cxtDesigner = New System.Windows.Forms.ContextMenu()
        Me.mnuContextDesignerExecute = New System.Windows.Forms.MenuItem()
        Me.cxtControls = New System.Windows.Forms.ContextMenu()
        Me.mnuContextControlExecute = New System.Windows.Forms.MenuItem()
        Me.MenuItem16 = New System.Windows.Forms.MenuItem()
        Me.mnuContextControlCut = New System.Windows.Forms.MenuItem()
        Me.mnuContextControlCopy = New System.Windows.Forms.MenuItem()
        Me.mnuContextControlDelete = New System.Windows.Forms.MenuItem()
        Me.MenuItem21 = New System.Windows.Forms.MenuItem()
        Me.mnuContextControlBringToFront = New System.Windows.Forms.MenuItem()
        Me.mnuContextControlSendToBack = New System.Windows.Forms.MenuItem()
        Me.MenuItem24 = New System.Windows.Forms.MenuItem()
        Me.mnuContextControlFormatBorder = New System.Windows.Forms.MenuItem()
        Me.cxtSections = New System.Windows.Forms.ContextMenu()
        Me.mnuContextSectionExecute = New System.Windows.Forms.MenuItem()
        Me.MenuItem26 = New System.Windows.Forms.MenuItem()
        Me.mnuContextSectionPaste = New System.Windows.Forms.MenuItem()
        Me.MenuItem1 = New System.Windows.Forms.MenuItem()
        Me.mnuContextSectionDelete = New System.Windows.Forms.MenuItem()
        Me.barMenu = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frmRwDesigner_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frmRwDesigner_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frmRwDesigner_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frmRwDesigner_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me.tFormatSep4 = New System.Windows.Forms.ToolBarButton()
        Me.sbStatus = New Infragistics.Win.UltraWinStatusBar.UltraStatusBar()
        Me.UltraTabPageControl1.SuspendLayout()
        CType(Me.trFields, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl2.SuspendLayout()
        CType(Me.trFormulas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl3.SuspendLayout()
        CType(Me.trParameters, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl4.SuspendLayout()
        CType(Me.trSystemFields, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlDesigner.SuspendLayout()
        Me.grpDesignSurface.SuspendLayout()
        Me.pnlPropertyWindow.SuspendLayout()
        CType(Me.tabQuery, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabQuery.SuspendLayout()
        Me.pnlReportContents.SuspendLayout()
        CType(Me.barMenu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbStatus, System.ComponentModel.ISupportInitialize).BeginInit()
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
        'UltraTabPageControl1
        '
        Me.UltraTabPageControl1.Controls.Add(Me.trFields)
        Me.UltraTabPageControl1.Location = New System.Drawing.Point(1, 23)
        Me.UltraTabPageControl1.Name = "UltraTabPageControl1"
        Me.UltraTabPageControl1.Size = New System.Drawing.Size(212, 240)
        '
        'trFields
        '
        Me.trFields.ChildNodeFieldName = NortaNix.SU.Fields.Report_Fields_ReportFieldId
        Me.trFields.DataType = JalnoRen.SasControls.TreeDataType.ReportFields
        Me.trFields.Dock = System.Windows.Forms.DockStyle.Fill
        Me.trFields.KeyFieldName = NortaNix.SU.Fields.Tables_TableId
        Me.trFields.Location = New System.Drawing.Point(0, 0)
        Me.trFields.Name = "trFields"
        Me.trFields.ParentNodeFieldName = NortaNix.SU.Fields.Report_Fields_TableId
        Me.trFields.ProcedureSelect = NortaNix.SU.Procedures.[Select].usp_sel_Report_Fields
        Me.trFields.Size = New System.Drawing.Size(212, 240)
        Me.trFields.TabIndex = 8
        '
        'UltraTabPageControl2
        '
        Me.UltraTabPageControl2.Controls.Add(Me.trFormulas)
        Me.UltraTabPageControl2.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl2.Name = "UltraTabPageControl2"
        Me.UltraTabPageControl2.Size = New System.Drawing.Size(212, 240)
        '
        'trFormulas
        '
        Me.trFormulas.ChildNodeFieldName = NortaNix.SU.Fields.Report_Formulas_ReportFormulaId
        Me.trFormulas.DataType = JalnoRen.SasControls.TreeDataType.ReportFormulas
        Me.trFormulas.Dock = System.Windows.Forms.DockStyle.Fill
        Me.trFormulas.Location = New System.Drawing.Point(0, 0)
        Me.trFormulas.Name = "trFormulas"
        Me.trFormulas.ProcedureSelect = NortaNix.SU.Procedures.[Select].usp_sel_Report_Formulas
        Me.trFormulas.Size = New System.Drawing.Size(212, 240)
        Me.trFormulas.TabIndex = 9
        '
        'UltraTabPageControl3
        '
        Me.UltraTabPageControl3.Controls.Add(Me.trParameters)
        Me.UltraTabPageControl3.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl3.Name = "UltraTabPageControl3"
        Me.UltraTabPageControl3.Size = New System.Drawing.Size(212, 240)
        '
        'trParameters
        '
        Me.trParameters.ChildNodeFieldName = NortaNix.SU.Fields.Report_Parameters_ReportParameterId
        Me.trParameters.DataTableName = NortaNix.SU.Tables.Report_Parameters
        Me.trParameters.DataType = JalnoRen.SasControls.TreeDataType.ReportParameters
        Me.trParameters.Dock = System.Windows.Forms.DockStyle.Fill
        Me.trParameters.Location = New System.Drawing.Point(0, 0)
        Me.trParameters.Name = "trParameters"
        Me.trParameters.ProcedureSearch = NortaNix.SU.Procedures.Search.usp_srch_Report_Parameters_by_ReportId
        Me.trParameters.Size = New System.Drawing.Size(212, 240)
        Me.trParameters.TabIndex = 10
        '
        'UltraTabPageControl4
        '
        Me.UltraTabPageControl4.Controls.Add(Me.trSystemFields)
        Me.UltraTabPageControl4.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl4.Name = "UltraTabPageControl4"
        Me.UltraTabPageControl4.Size = New System.Drawing.Size(212, 240)
        '
        'trSystemFields
        '
        Me.trSystemFields.ChildNodeFieldName = NortaNix.SU.Fields.Report_Field_Types_ReportFieldTypeId
        Me.trSystemFields.DataTableName = NortaNix.SU.Tables.System_Fields
        Me.trSystemFields.DataType = JalnoRen.SasControls.TreeDataType.SystemFields
        Me.trSystemFields.Dock = System.Windows.Forms.DockStyle.Fill
        Me.trSystemFields.Location = New System.Drawing.Point(0, 0)
        Me.trSystemFields.Name = "trSystemFields"
        Me.trSystemFields.ParentNodeFieldName = NortaNix.SU.Fields.System_Fields_SystemId
        Me.trSystemFields.ProcedureSelect = NortaNix.SU.Procedures.[Select].usp_sel_System_Fields
        Me.trSystemFields.Size = New System.Drawing.Size(212, 240)
        Me.trSystemFields.TabIndex = 12
        '
        'pnlDesigner
        '
        Me.pnlDesigner.Controls.Add(Me.grpDesignSurface)
        Me.pnlDesigner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlDesigner.Location = New System.Drawing.Point(29, 107)
        Me.pnlDesigner.Name = "pnlDesigner"
        Me.pnlDesigner.Size = New System.Drawing.Size(859, 569)
        Me.pnlDesigner.TabIndex = 24
        '
        'grpDesignSurface
        '
        Me.grpDesignSurface.Controls.Add(Me.ardMain)
        Me.grpDesignSurface.Controls.Add(Me.splDesigner)
        Me.grpDesignSurface.Controls.Add(Me.pnlPropertyWindow)
        Me.grpDesignSurface.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpDesignSurface.Location = New System.Drawing.Point(0, 0)
        Me.grpDesignSurface.Name = "grpDesignSurface"
        Me.grpDesignSurface.Size = New System.Drawing.Size(859, 569)
        Me.grpDesignSurface.TabIndex = 22
        Me.grpDesignSurface.TabStop = False
        '
        'ardMain
        '
        Me.ardMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ardMain.EnableScripting = False
        Me.ardMain.IsDirty = True
        Me.ardMain.Location = New System.Drawing.Point(3, 16)
        Me.ardMain.LockControls = False
        Me.ardMain.Name = "ardMain"
        Me.ardMain.PropertyGrid = Nothing
        Me.ardMain.ReportTabsVisible = False
        Me.ardMain.ShowDataSourceIcon = False
        Me.ardMain.Size = New System.Drawing.Size(631, 550)
        Me.ardMain.TabIndex = 0
        Me.ardMain.TabStop = False
        Me.ardMain.Toolbox = Nothing
        Me.ardMain.ToolBoxItem = Nothing
        '
        'splDesigner
        '
        Me.splDesigner.Dock = System.Windows.Forms.DockStyle.Right
        Me.splDesigner.Location = New System.Drawing.Point(634, 16)
        Me.splDesigner.Name = "splDesigner"
        Me.splDesigner.Size = New System.Drawing.Size(6, 550)
        Me.splDesigner.TabIndex = 6
        Me.splDesigner.TabStop = False
        '
        'pnlPropertyWindow
        '
        Me.pnlPropertyWindow.Controls.Add(Me.tabQuery)
        Me.pnlPropertyWindow.Controls.Add(Me.splFieldsProperties)
        Me.pnlPropertyWindow.Controls.Add(Me.tvFields)
        Me.pnlPropertyWindow.Controls.Add(Me.arPropertyGrid)
        Me.pnlPropertyWindow.Controls.Add(Me.splReportContentsFields)
        Me.pnlPropertyWindow.Controls.Add(Me.pnlReportContents)
        Me.pnlPropertyWindow.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlPropertyWindow.Location = New System.Drawing.Point(640, 16)
        Me.pnlPropertyWindow.Name = "pnlPropertyWindow"
        Me.pnlPropertyWindow.Size = New System.Drawing.Size(216, 550)
        Me.pnlPropertyWindow.TabIndex = 19
        '
        'tabQuery
        '
        Me.tabQuery.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.tabQuery.Controls.Add(Me.UltraTabPageControl1)
        Me.tabQuery.Controls.Add(Me.UltraTabPageControl2)
        Me.tabQuery.Controls.Add(Me.UltraTabPageControl3)
        Me.tabQuery.Controls.Add(Me.UltraTabPageControl4)
        Me.tabQuery.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabQuery.Location = New System.Drawing.Point(0, 158)
        Me.tabQuery.Name = "tabQuery"
        Me.tabQuery.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.tabQuery.Size = New System.Drawing.Size(216, 266)
        Me.tabQuery.TabIndex = 45
        UltraTab5.Key = "Fields"
        UltraTab5.TabPage = Me.UltraTabPageControl1
        UltraTab5.Text = "Fields"
        UltraTab5.Visible = False
        UltraTab6.Key = "Formulas"
        UltraTab6.TabPage = Me.UltraTabPageControl2
        UltraTab6.Text = "Formulas"
        UltraTab6.Visible = False
        UltraTab7.Key = "Variables"
        UltraTab7.TabPage = Me.UltraTabPageControl3
        UltraTab7.Text = "Variable Fields"
        UltraTab7.Visible = False
        UltraTab8.Key = "SystemFields"
        UltraTab8.TabPage = Me.UltraTabPageControl4
        UltraTab8.Text = "System Fields"
        UltraTab8.Visible = False
        Me.tabQuery.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab5, UltraTab6, UltraTab7, UltraTab8})
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(212, 240)
        '
        'splFieldsProperties
        '
        Me.splFieldsProperties.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.splFieldsProperties.Location = New System.Drawing.Point(0, 424)
        Me.splFieldsProperties.Name = "splFieldsProperties"
        Me.splFieldsProperties.Size = New System.Drawing.Size(216, 6)
        Me.splFieldsProperties.TabIndex = 42
        Me.splFieldsProperties.TabStop = False
        '
        'tvFields
        '
        Me.tvFields.Location = New System.Drawing.Point(0, 240)
        Me.tvFields.Name = "tvFields"
        Me.tvFields.Size = New System.Drawing.Size(216, 144)
        Me.tvFields.TabIndex = 40
        Me.tvFields.Visible = False
        '
        'arPropertyGrid
        '
        Me.arPropertyGrid.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.arPropertyGrid.LineColor = System.Drawing.SystemColors.ScrollBar
        Me.arPropertyGrid.Location = New System.Drawing.Point(0, 430)
        Me.arPropertyGrid.Name = "arPropertyGrid"
        Me.arPropertyGrid.Size = New System.Drawing.Size(216, 120)
        Me.arPropertyGrid.TabIndex = 38
        Me.arPropertyGrid.ToolbarVisible = False
        '
        'splReportContentsFields
        '
        Me.splReportContentsFields.Dock = System.Windows.Forms.DockStyle.Top
        Me.splReportContentsFields.Location = New System.Drawing.Point(0, 152)
        Me.splReportContentsFields.Name = "splReportContentsFields"
        Me.splReportContentsFields.Size = New System.Drawing.Size(216, 6)
        Me.splReportContentsFields.TabIndex = 36
        Me.splReportContentsFields.TabStop = False
        '
        'pnlReportContents
        '
        Me.pnlReportContents.Controls.Add(Me.arReportExplorer)
        Me.pnlReportContents.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlReportContents.Location = New System.Drawing.Point(0, 0)
        Me.pnlReportContents.Name = "pnlReportContents"
        Me.pnlReportContents.Size = New System.Drawing.Size(216, 152)
        Me.pnlReportContents.TabIndex = 7
        '
        'arReportExplorer
        '
        Me.arReportExplorer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.arReportExplorer.FieldsVisible = False
        Me.arReportExplorer.Location = New System.Drawing.Point(0, 0)
        Me.arReportExplorer.Name = "arReportExplorer"
        Me.arReportExplorer.ParametersVisible = False
        Me.arReportExplorer.ReportDesigner = Me.ardMain
        Me.arReportExplorer.ReportSettingsVisible = False
        Me.arReportExplorer.Size = New System.Drawing.Size(216, 152)
        Me.arReportExplorer.TabIndex = 34
        '
        'cxtDesigner
        '
        Me.cxtDesigner.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuContextDesignerExecute})
        '
        'mnuContextDesignerExecute
        '
        Me.mnuContextDesignerExecute.Index = 0
        Me.mnuContextDesignerExecute.Text = "Execute"
        '
        'cxtControls
        '
        Me.cxtControls.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuContextControlExecute, Me.MenuItem16, Me.mnuContextControlCut, Me.mnuContextControlCopy, Me.mnuContextControlDelete, Me.MenuItem21, Me.mnuContextControlBringToFront, Me.mnuContextControlSendToBack, Me.MenuItem24, Me.mnuContextControlFormatBorder})
        '
        'mnuContextControlExecute
        '
        Me.mnuContextControlExecute.Index = 0
        Me.mnuContextControlExecute.Text = "Execute"
        '
        'MenuItem16
        '
        Me.MenuItem16.Index = 1
        Me.MenuItem16.Text = "-"
        '
        'mnuContextControlCut
        '
        Me.mnuContextControlCut.Index = 2
        Me.mnuContextControlCut.Text = "Cut"
        '
        'mnuContextControlCopy
        '
        Me.mnuContextControlCopy.Index = 3
        Me.mnuContextControlCopy.Text = "Copy"
        '
        'mnuContextControlDelete
        '
        Me.mnuContextControlDelete.Index = 4
        Me.mnuContextControlDelete.Text = "Delete"
        '
        'MenuItem21
        '
        Me.MenuItem21.Index = 5
        Me.MenuItem21.Text = "-"
        '
        'mnuContextControlBringToFront
        '
        Me.mnuContextControlBringToFront.Index = 6
        Me.mnuContextControlBringToFront.Text = "Bring to Front"
        '
        'mnuContextControlSendToBack
        '
        Me.mnuContextControlSendToBack.Index = 7
        Me.mnuContextControlSendToBack.Text = "Send to Back"
        '
        'MenuItem24
        '
        Me.MenuItem24.Index = 8
        Me.MenuItem24.Text = "-"
        '
        'mnuContextControlFormatBorder
        '
        Me.mnuContextControlFormatBorder.Index = 9
        Me.mnuContextControlFormatBorder.Text = "Format Border"
        '
        'cxtSections
        '
        Me.cxtSections.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuContextSectionExecute, Me.MenuItem26, Me.mnuContextSectionPaste, Me.MenuItem1, Me.mnuContextSectionDelete})
        '
        'mnuContextSectionExecute
        '
        Me.mnuContextSectionExecute.Index = 0
        Me.mnuContextSectionExecute.Text = "Execute"
        '
        'MenuItem26
        '
        Me.MenuItem26.Index = 1
        Me.MenuItem26.Text = "-"
        '
        'mnuContextSectionPaste
        '
        Me.mnuContextSectionPaste.Index = 2
        Me.mnuContextSectionPaste.Text = "Paste"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 3
        Me.MenuItem1.Text = "-"
        '
        'mnuContextSectionDelete
        '
        Me.mnuContextSectionDelete.Index = 4
        Me.mnuContextSectionDelete.Shortcut = System.Windows.Forms.Shortcut.Del
        Me.mnuContextSectionDelete.Text = "Delete"
        '
        'barMenu
        '
        Me.barMenu.DesignerFlags = 1
        Me.barMenu.DockWithinContainer = Me
        Me.barMenu.DockWithinContainerBaseType = GetType(System.Windows.Forms.Form)
        Me.barMenu.ShowFullMenusDelay = 500
        Me.barMenu.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2003
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        UltraToolbar1.IsMainMenuBar = True
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {PopupMenuTool1, PopupMenuTool2, PopupMenuTool3, PopupMenuTool4, PopupMenuTool5, PopupMenuTool6, PopupMenuTool7, PopupMenuTool8, PopupMenuTool9})
        UltraToolbar1.Text = "Main"
        UltraToolbar2.DockedColumn = 0
        UltraToolbar2.DockedRow = 1
        UltraToolbar2.FloatingLocation = New System.Drawing.Point(580, 590)
        UltraToolbar2.FloatingSize = New System.Drawing.Size(406, 48)
        PopupMenuTool10.InstanceProps.IsFirstInGroup = True
        ButtonTool2.InstanceProps.IsFirstInGroup = True
        ButtonTool4.InstanceProps.IsFirstInGroup = True
        ButtonTool5.InstanceProps.IsFirstInGroup = True
        UltraToolbar2.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {FontListTool1, ComboBoxTool1, StateButtonTool1, StateButtonTool2, StateButtonTool3, ButtonTool1, PopupMenuTool10, ButtonTool2, ButtonTool3, ButtonTool4, PopupMenuTool11, ButtonTool5})
        UltraToolbar2.Text = "Format"
        UltraToolbar3.DockedColumn = 1
        UltraToolbar3.DockedRow = 2
        PopupMenuTool12.InstanceProps.IsFirstInGroup = True
        ButtonTool7.InstanceProps.IsFirstInGroup = True
        StateButtonTool4.InstanceProps.IsFirstInGroup = True
        UltraToolbar3.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool6, PopupMenuTool12, PopupMenuTool13, PopupMenuTool14, PopupMenuTool15, PopupMenuTool16, ButtonTool7, ButtonTool8, StateButtonTool4})
        UltraToolbar3.Text = "Alignment"
        UltraToolbar4.DockedColumn = 0
        UltraToolbar4.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        UltraToolbar4.DockedRow = 0
        StateButtonTool5.Checked = True
        UltraToolbar4.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {StateButtonTool5, StateButtonTool6, StateButtonTool7, StateButtonTool8, StateButtonTool9, StateButtonTool10, StateButtonTool11, StateButtonTool12, StateButtonTool13})
        UltraToolbar4.Text = "Toolbox"
        UltraToolbar5.DockedColumn = 1
        UltraToolbar5.DockedRow = 1
        UltraToolbar5.FloatingSize = New System.Drawing.Size(233, 24)
        ButtonTool9.InstanceProps.IsFirstInGroup = True
        ButtonTool11.InstanceProps.IsFirstInGroup = True
        UltraToolbar5.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool9, ButtonTool10, ButtonTool11, ButtonTool12, ButtonTool13})
        UltraToolbar5.Text = "Maintenance"
        UltraToolbar6.DockedColumn = 0
        UltraToolbar6.DockedRow = 2
        UltraToolbar6.FloatingSize = New System.Drawing.Size(410, 24)
        ButtonTool16.InstanceProps.IsFirstInGroup = True
        ButtonTool18.InstanceProps.IsFirstInGroup = True
        ButtonTool20.InstanceProps.IsFirstInGroup = True
        ButtonTool22.InstanceProps.IsFirstInGroup = True
        ComboBoxTool2.InstanceProps.IsFirstInGroup = True
        ComboBoxTool2.InstanceProps.Width = 57
        UltraToolbar6.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool14, ButtonTool15, ButtonTool16, ButtonTool17, ButtonTool18, ButtonTool19, ButtonTool20, ButtonTool21, ButtonTool22, ComboBoxTool2})
        UltraToolbar6.Text = "Report"
        Me.barMenu.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1, UltraToolbar2, UltraToolbar3, UltraToolbar4, UltraToolbar5, UltraToolbar6})
        PopupMenuTool17.SharedPropsInternal.Caption = "&File"
        PopupMenuTool17.SharedPropsInternal.Category = "Main"
        ButtonTool25.InstanceProps.IsFirstInGroup = True
        ButtonTool27.InstanceProps.IsFirstInGroup = True
        ButtonTool29.InstanceProps.IsFirstInGroup = True
        PopupMenuTool17.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool23, ButtonTool24, ButtonTool25, ButtonTool26, ButtonTool27, ButtonTool28, ButtonTool29})
        Appearance4.Image = CType(resources.GetObject("Appearance4.Image"), Object)
        ButtonTool30.SharedPropsInternal.AppearancesSmall.Appearance = Appearance4
        ButtonTool30.SharedPropsInternal.Caption = "Font Settings..."
        ButtonTool30.SharedPropsInternal.Category = "Format"
        Appearance5.Image = CType(resources.GetObject("Appearance5.Image"), Object)
        ButtonTool31.SharedPropsInternal.AppearancesSmall.Appearance = Appearance5
        ButtonTool31.SharedPropsInternal.Caption = "BackColor..."
        ButtonTool31.SharedPropsInternal.Category = "Format"
        ButtonTool31.SharedPropsInternal.ToolTipText = "BackColor"
        Appearance6.Image = CType(resources.GetObject("Appearance6.Image"), Object)
        ButtonTool32.SharedPropsInternal.AppearancesSmall.Appearance = Appearance6
        ButtonTool32.SharedPropsInternal.Caption = "ForeColor..."
        ButtonTool32.SharedPropsInternal.Category = "Format"
        ButtonTool32.SharedPropsInternal.ToolTipText = "ForeColor"
        Appearance7.Image = CType(resources.GetObject("Appearance7.Image"), Object)
        ButtonTool33.SharedPropsInternal.AppearancesSmall.Appearance = Appearance7
        ButtonTool33.SharedPropsInternal.Caption = "Line Color"
        ButtonTool33.SharedPropsInternal.Category = "Format"
        Appearance8.Image = CType(resources.GetObject("Appearance8.Image"), Object)
        ButtonTool34.SharedPropsInternal.AppearancesSmall.Appearance = Appearance8
        ButtonTool34.SharedPropsInternal.Caption = "Border..."
        ButtonTool34.SharedPropsInternal.Category = "Format"
        ButtonTool34.SharedPropsInternal.ToolTipText = "Border"
        Appearance9.Image = CType(resources.GetObject("Appearance9.Image"), Object)
        ButtonTool35.SharedPropsInternal.AppearancesSmall.Appearance = Appearance9
        ButtonTool35.SharedPropsInternal.Caption = "Bring to Front"
        ButtonTool35.SharedPropsInternal.Category = "Align"
        Appearance10.Image = CType(resources.GetObject("Appearance10.Image"), Object)
        ButtonTool36.SharedPropsInternal.AppearancesSmall.Appearance = Appearance10
        ButtonTool36.SharedPropsInternal.Caption = "Send to Back"
        ButtonTool36.SharedPropsInternal.Category = "Align"
        Appearance11.Image = CType(resources.GetObject("Appearance11.Image"), Object)
        ButtonTool37.SharedPropsInternal.AppearancesSmall.Appearance = Appearance11
        ButtonTool37.SharedPropsInternal.Caption = "Lefts"
        ButtonTool37.SharedPropsInternal.Category = "Align"
        ButtonTool37.SharedPropsInternal.ToolTipText = "Align Lefts"
        Appearance12.Image = CType(resources.GetObject("Appearance12.Image"), Object)
        ButtonTool38.SharedPropsInternal.AppearancesSmall.Appearance = Appearance12
        ButtonTool38.SharedPropsInternal.Caption = "Centers"
        ButtonTool38.SharedPropsInternal.Category = "Align"
        ButtonTool38.SharedPropsInternal.ToolTipText = "Align Centers"
        Appearance13.Image = CType(resources.GetObject("Appearance13.Image"), Object)
        ButtonTool39.SharedPropsInternal.AppearancesSmall.Appearance = Appearance13
        ButtonTool39.SharedPropsInternal.Caption = "Rights"
        ButtonTool39.SharedPropsInternal.Category = "Align"
        ButtonTool39.SharedPropsInternal.ToolTipText = "Align Rights"
        Appearance14.Image = CType(resources.GetObject("Appearance14.Image"), Object)
        ButtonTool40.SharedPropsInternal.AppearancesSmall.Appearance = Appearance14
        ButtonTool40.SharedPropsInternal.Caption = "Tops"
        ButtonTool40.SharedPropsInternal.Category = "Align"
        ButtonTool40.SharedPropsInternal.ToolTipText = "Align Tops"
        Appearance15.Image = CType(resources.GetObject("Appearance15.Image"), Object)
        ButtonTool41.SharedPropsInternal.AppearancesSmall.Appearance = Appearance15
        ButtonTool41.SharedPropsInternal.Caption = "Middles"
        ButtonTool41.SharedPropsInternal.Category = "Align"
        ButtonTool41.SharedPropsInternal.ToolTipText = "Align Middles"
        Appearance16.Image = CType(resources.GetObject("Appearance16.Image"), Object)
        ButtonTool42.SharedPropsInternal.AppearancesSmall.Appearance = Appearance16
        ButtonTool42.SharedPropsInternal.Caption = "Bottoms"
        ButtonTool42.SharedPropsInternal.Category = "Align"
        ButtonTool42.SharedPropsInternal.ToolTipText = "Align Bottoms"
        Appearance17.Image = CType(resources.GetObject("Appearance17.Image"), Object)
        ButtonTool43.SharedPropsInternal.AppearancesSmall.Appearance = Appearance17
        ButtonTool43.SharedPropsInternal.Caption = "Align to Grid"
        ButtonTool43.SharedPropsInternal.Category = "Align"
        Appearance18.Image = CType(resources.GetObject("Appearance18.Image"), Object)
        ButtonTool44.SharedPropsInternal.AppearancesSmall.Appearance = Appearance18
        ButtonTool44.SharedPropsInternal.Caption = "Width"
        ButtonTool44.SharedPropsInternal.Category = "Align"
        ButtonTool44.SharedPropsInternal.ToolTipText = "Make Same Width"
        Appearance19.Image = CType(resources.GetObject("Appearance19.Image"), Object)
        ButtonTool45.SharedPropsInternal.AppearancesSmall.Appearance = Appearance19
        ButtonTool45.SharedPropsInternal.Caption = "Height"
        ButtonTool45.SharedPropsInternal.Category = "Align"
        ButtonTool45.SharedPropsInternal.ToolTipText = "Make Same Height"
        Appearance20.Image = CType(resources.GetObject("Appearance20.Image"), Object)
        ButtonTool46.SharedPropsInternal.AppearancesSmall.Appearance = Appearance20
        ButtonTool46.SharedPropsInternal.Caption = "Both"
        ButtonTool46.SharedPropsInternal.Category = "Align"
        ButtonTool46.SharedPropsInternal.ToolTipText = "Make Same Size"
        Appearance21.Image = CType(resources.GetObject("Appearance21.Image"), Object)
        ButtonTool47.SharedPropsInternal.AppearancesSmall.Appearance = Appearance21
        ButtonTool47.SharedPropsInternal.Caption = "Decrease"
        ButtonTool47.SharedPropsInternal.Category = "Align"
        ButtonTool47.SharedPropsInternal.ToolTipText = "Decrease Horizontal Spacing"
        Appearance22.Image = CType(resources.GetObject("Appearance22.Image"), Object)
        ButtonTool48.SharedPropsInternal.AppearancesSmall.Appearance = Appearance22
        ButtonTool48.SharedPropsInternal.Caption = "Equal"
        ButtonTool48.SharedPropsInternal.Category = "Align"
        ButtonTool48.SharedPropsInternal.ToolTipText = "Equal Horizontal Spacing"
        Appearance23.Image = CType(resources.GetObject("Appearance23.Image"), Object)
        ButtonTool49.SharedPropsInternal.AppearancesSmall.Appearance = Appearance23
        ButtonTool49.SharedPropsInternal.Caption = "Increase"
        ButtonTool49.SharedPropsInternal.Category = "Align"
        ButtonTool49.SharedPropsInternal.ToolTipText = "Increase Horizontal Spacing"
        Appearance24.Image = CType(resources.GetObject("Appearance24.Image"), Object)
        ButtonTool50.SharedPropsInternal.AppearancesSmall.Appearance = Appearance24
        ButtonTool50.SharedPropsInternal.Caption = "Decrease"
        ButtonTool50.SharedPropsInternal.Category = "Align"
        ButtonTool50.SharedPropsInternal.ToolTipText = "Decrease Vertical Spacing"
        Appearance25.Image = CType(resources.GetObject("Appearance25.Image"), Object)
        ButtonTool51.SharedPropsInternal.AppearancesSmall.Appearance = Appearance25
        ButtonTool51.SharedPropsInternal.Caption = "Equal"
        ButtonTool51.SharedPropsInternal.Category = "Align"
        ButtonTool51.SharedPropsInternal.ToolTipText = "Equal Vertical Spacing"
        Appearance26.Image = CType(resources.GetObject("Appearance26.Image"), Object)
        ButtonTool52.SharedPropsInternal.AppearancesSmall.Appearance = Appearance26
        ButtonTool52.SharedPropsInternal.Caption = "Increase"
        ButtonTool52.SharedPropsInternal.Category = "Align"
        ButtonTool52.SharedPropsInternal.ToolTipText = "Increase Vertical Spacing"
        Appearance27.Image = CType(resources.GetObject("Appearance27.Image"), Object)
        ButtonTool53.SharedPropsInternal.AppearancesSmall.Appearance = Appearance27
        ButtonTool53.SharedPropsInternal.Caption = "Move Group Up"
        ButtonTool53.SharedPropsInternal.Category = "Report"
        Appearance28.Image = CType(resources.GetObject("Appearance28.Image"), Object)
        ButtonTool54.SharedPropsInternal.AppearancesSmall.Appearance = Appearance28
        ButtonTool54.SharedPropsInternal.Caption = "Move Group Down"
        ButtonTool54.SharedPropsInternal.Category = "Report"
        PopupMenuTool18.SharedPropsInternal.Caption = "&Edit"
        PopupMenuTool18.SharedPropsInternal.Category = "Main"
        ButtonTool55.InstanceProps.IsFirstInGroup = True
        ButtonTool58.InstanceProps.IsFirstInGroup = True
        PopupMenuTool18.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool55, ButtonTool56, ButtonTool57, ButtonTool58})
        PopupMenuTool19.SharedPropsInternal.Caption = "&View"
        PopupMenuTool19.SharedPropsInternal.Category = "Main"
        StateButtonTool14.MenuDisplayStyle = Infragistics.Win.UltraWinToolbars.StateButtonMenuDisplayStyle.DisplayCheckmark
        StateButtonTool15.MenuDisplayStyle = Infragistics.Win.UltraWinToolbars.StateButtonMenuDisplayStyle.DisplayCheckmark
        StateButtonTool16.MenuDisplayStyle = Infragistics.Win.UltraWinToolbars.StateButtonMenuDisplayStyle.DisplayCheckmark
        StateButtonTool17.MenuDisplayStyle = Infragistics.Win.UltraWinToolbars.StateButtonMenuDisplayStyle.DisplayCheckmark
        StateButtonTool18.InstanceProps.IsFirstInGroup = True
        StateButtonTool18.MenuDisplayStyle = Infragistics.Win.UltraWinToolbars.StateButtonMenuDisplayStyle.DisplayCheckmark
        StateButtonTool19.InstanceProps.IsFirstInGroup = True
        StateButtonTool19.MenuDisplayStyle = Infragistics.Win.UltraWinToolbars.StateButtonMenuDisplayStyle.DisplayCheckmark
        PopupMenuTool20.InstanceProps.IsFirstInGroup = True
        ButtonTool59.InstanceProps.IsFirstInGroup = True
        PopupMenuTool19.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {StateButtonTool14, StateButtonTool15, StateButtonTool16, StateButtonTool17, StateButtonTool18, StateButtonTool19, PopupMenuTool20, ButtonTool59})
        PopupMenuTool21.SharedPropsInternal.Caption = "&Insert"
        PopupMenuTool21.SharedPropsInternal.Category = "Main"
        PopupMenuTool22.InstanceProps.IsFirstInGroup = True
        StateButtonTool20.Checked = True
        StateButtonTool20.InstanceProps.IsFirstInGroup = True
        PopupMenuTool21.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool60, ButtonTool61, ButtonTool62, PopupMenuTool22, StateButtonTool20, StateButtonTool21, StateButtonTool22, StateButtonTool23, StateButtonTool24, StateButtonTool25, StateButtonTool26, StateButtonTool27, StateButtonTool28})
        PopupMenuTool23.SharedPropsInternal.Caption = "&Alignment"
        PopupMenuTool23.SharedPropsInternal.Category = "Main"
        PopupMenuTool24.InstanceProps.IsFirstInGroup = True
        ButtonTool64.InstanceProps.IsFirstInGroup = True
        ButtonTool66.InstanceProps.IsFirstInGroup = True
        ButtonTool68.InstanceProps.IsFirstInGroup = True
        StateButtonTool29.InstanceProps.IsFirstInGroup = True
        PopupMenuTool23.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool63, PopupMenuTool24, PopupMenuTool25, PopupMenuTool26, PopupMenuTool27, PopupMenuTool28, ButtonTool64, ButtonTool65, ButtonTool66, ButtonTool67, ButtonTool68, ButtonTool69, StateButtonTool29})
        PopupMenuTool29.SharedPropsInternal.Caption = "&Help"
        PopupMenuTool29.SharedPropsInternal.Category = "Main"
        ButtonTool72.InstanceProps.IsFirstInGroup = True
        PopupMenuTool29.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool70, ButtonTool71, ButtonTool72})
        PopupMenuTool30.SharedPropsInternal.Caption = "Debug"
        PopupMenuTool30.SharedPropsInternal.Category = "Main"
        ButtonTool76.InstanceProps.IsFirstInGroup = True
        StateButtonTool30.InstanceProps.IsFirstInGroup = True
        StateButtonTool30.MenuDisplayStyle = Infragistics.Win.UltraWinToolbars.StateButtonMenuDisplayStyle.DisplayCheckmark
        PopupMenuTool30.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool73, ButtonTool74, ButtonTool75, ButtonTool76, ButtonTool77, StateButtonTool30, ButtonTool78})
        Appearance29.Image = CType(resources.GetObject("Appearance29.Image"), Object)
        ButtonTool79.SharedPropsInternal.AppearancesSmall.Appearance = Appearance29
        ButtonTool79.SharedPropsInternal.Caption = "Delete"
        ButtonTool79.SharedPropsInternal.Category = "Edit"
        ButtonTool79.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.Del
        Appearance30.Image = CType(resources.GetObject("Appearance30.Image"), Object)
        ButtonTool80.SharedPropsInternal.AppearancesSmall.Appearance = Appearance30
        ButtonTool80.SharedPropsInternal.Caption = "Paste"
        ButtonTool80.SharedPropsInternal.Category = "Edit"
        ButtonTool80.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.CtrlV
        Appearance31.Image = CType(resources.GetObject("Appearance31.Image"), Object)
        ButtonTool81.SharedPropsInternal.AppearancesSmall.Appearance = Appearance31
        ButtonTool81.SharedPropsInternal.Caption = "Copy"
        ButtonTool81.SharedPropsInternal.Category = "Edit"
        ButtonTool81.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.CtrlC
        Appearance32.Image = CType(resources.GetObject("Appearance32.Image"), Object)
        ButtonTool82.SharedPropsInternal.AppearancesSmall.Appearance = Appearance32
        ButtonTool82.SharedPropsInternal.Caption = "Cut"
        ButtonTool82.SharedPropsInternal.Category = "Edit"
        ButtonTool82.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.CtrlX
        StateButtonTool31.MenuDisplayStyle = Infragistics.Win.UltraWinToolbars.StateButtonMenuDisplayStyle.DisplayCheckmark
        StateButtonTool31.SharedPropsInternal.Caption = "Contents List"
        StateButtonTool31.SharedPropsInternal.Category = "View"
        StateButtonTool32.MenuDisplayStyle = Infragistics.Win.UltraWinToolbars.StateButtonMenuDisplayStyle.DisplayCheckmark
        StateButtonTool32.SharedPropsInternal.Caption = "Fields List"
        StateButtonTool32.SharedPropsInternal.Category = "View"
        StateButtonTool32.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars
        StateButtonTool33.MenuDisplayStyle = Infragistics.Win.UltraWinToolbars.StateButtonMenuDisplayStyle.DisplayCheckmark
        StateButtonTool33.SharedPropsInternal.Caption = "Properties List"
        StateButtonTool33.SharedPropsInternal.Category = "View"
        StateButtonTool34.MenuDisplayStyle = Infragistics.Win.UltraWinToolbars.StateButtonMenuDisplayStyle.DisplayCheckmark
        StateButtonTool34.SharedPropsInternal.Caption = "Properties List Help"
        StateButtonTool34.SharedPropsInternal.Category = "View"
        StateButtonTool35.MenuDisplayStyle = Infragistics.Win.UltraWinToolbars.StateButtonMenuDisplayStyle.DisplayCheckmark
        StateButtonTool35.SharedPropsInternal.Caption = "Grid"
        StateButtonTool35.SharedPropsInternal.Category = "View"
        StateButtonTool36.MenuDisplayStyle = Infragistics.Win.UltraWinToolbars.StateButtonMenuDisplayStyle.DisplayCheckmark
        StateButtonTool36.SharedPropsInternal.Caption = "Field Names"
        StateButtonTool36.SharedPropsInternal.Category = "View"
        PopupMenuTool31.SharedPropsInternal.Caption = "Toolbars"
        PopupMenuTool31.SharedPropsInternal.Category = "View"
        StateButtonTool37.MenuDisplayStyle = Infragistics.Win.UltraWinToolbars.StateButtonMenuDisplayStyle.DisplayCheckmark
        StateButtonTool38.MenuDisplayStyle = Infragistics.Win.UltraWinToolbars.StateButtonMenuDisplayStyle.DisplayCheckmark
        StateButtonTool39.MenuDisplayStyle = Infragistics.Win.UltraWinToolbars.StateButtonMenuDisplayStyle.DisplayCheckmark
        StateButtonTool41.MenuDisplayStyle = Infragistics.Win.UltraWinToolbars.StateButtonMenuDisplayStyle.DisplayCheckmark
        PopupMenuTool31.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {StateButtonTool37, StateButtonTool38, StateButtonTool39, StateButtonTool40, StateButtonTool41})
        StateButtonTool42.MenuDisplayStyle = Infragistics.Win.UltraWinToolbars.StateButtonMenuDisplayStyle.DisplayCheckmark
        StateButtonTool42.SharedPropsInternal.Caption = "Format"
        StateButtonTool42.SharedPropsInternal.Category = "ViewToolbars"
        StateButtonTool43.MenuDisplayStyle = Infragistics.Win.UltraWinToolbars.StateButtonMenuDisplayStyle.DisplayCheckmark
        StateButtonTool43.SharedPropsInternal.Caption = "Alignment"
        StateButtonTool43.SharedPropsInternal.Category = "ViewToolbars"
        Appearance33.Image = CType(resources.GetObject("Appearance33.Image"), Object)
        StateButtonTool44.SharedPropsInternal.AppearancesSmall.Appearance = Appearance33
        StateButtonTool44.SharedPropsInternal.Caption = "Toolbox"
        StateButtonTool44.SharedPropsInternal.Category = "ViewToolbars"
        Appearance34.Image = CType(resources.GetObject("Appearance34.Image"), Object)
        PopupMenuTool32.SharedPropsInternal.AppearancesSmall.Appearance = Appearance34
        PopupMenuTool32.SharedPropsInternal.Caption = "Align"
        PopupMenuTool32.SharedPropsInternal.Category = "Format"
        PopupMenuTool32.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        PopupMenuTool32.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {StateButtonTool45, StateButtonTool46, StateButtonTool47, StateButtonTool48})
        Appearance35.Image = CType(resources.GetObject("Appearance35.Image"), Object)
        PopupMenuTool33.SharedPropsInternal.AppearancesSmall.Appearance = Appearance35
        PopupMenuTool33.SharedPropsInternal.Caption = "Align Fields"
        PopupMenuTool33.SharedPropsInternal.Category = "Align"
        PopupMenuTool33.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool86.InstanceProps.IsFirstInGroup = True
        PopupMenuTool33.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool83, ButtonTool84, ButtonTool85, ButtonTool86, ButtonTool87, ButtonTool88})
        Appearance36.Image = CType(resources.GetObject("Appearance36.Image"), Object)
        PopupMenuTool34.SharedPropsInternal.AppearancesSmall.Appearance = Appearance36
        PopupMenuTool34.SharedPropsInternal.Caption = "Make Same Size"
        PopupMenuTool34.SharedPropsInternal.Category = "Align"
        PopupMenuTool34.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        PopupMenuTool34.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool89, ButtonTool90, ButtonTool91})
        Appearance37.Image = CType(resources.GetObject("Appearance37.Image"), Object)
        PopupMenuTool35.SharedPropsInternal.AppearancesSmall.Appearance = Appearance37
        PopupMenuTool35.SharedPropsInternal.Caption = "Horizontal Spacing"
        PopupMenuTool35.SharedPropsInternal.Category = "Align"
        PopupMenuTool35.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool95.InstanceProps.IsFirstInGroup = True
        PopupMenuTool35.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool92, ButtonTool93, ButtonTool94, ButtonTool95})
        Appearance38.Image = CType(resources.GetObject("Appearance38.Image"), Object)
        PopupMenuTool36.SharedPropsInternal.AppearancesSmall.Appearance = Appearance38
        PopupMenuTool36.SharedPropsInternal.Caption = "Vertical Spacing"
        PopupMenuTool36.SharedPropsInternal.Category = "Align"
        PopupMenuTool36.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool99.InstanceProps.IsFirstInGroup = True
        PopupMenuTool36.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool96, ButtonTool97, ButtonTool98, ButtonTool99})
        Appearance39.Image = CType(resources.GetObject("Appearance39.Image"), Object)
        PopupMenuTool37.SharedPropsInternal.AppearancesSmall.Appearance = Appearance39
        PopupMenuTool37.SharedPropsInternal.Caption = "Line Style"
        PopupMenuTool37.SharedPropsInternal.Category = "Format"
        PopupMenuTool37.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        PopupMenuTool37.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {StateButtonTool49, StateButtonTool50, StateButtonTool51, StateButtonTool52, StateButtonTool53, StateButtonTool54})
        FontListTool2.SharedPropsInternal.Caption = "Font Name"
        FontListTool2.SharedPropsInternal.Category = "Format"
        ComboBoxTool3.SharedPropsInternal.Caption = "Font Size"
        ComboBoxTool3.SharedPropsInternal.Category = "Format"
        ComboBoxTool3.SharedPropsInternal.Width = 50
        ComboBoxTool3.ValueList = ValueList1
        Appearance40.Image = CType(resources.GetObject("Appearance40.Image"), Object)
        StateButtonTool55.SharedPropsInternal.AppearancesSmall.Appearance = Appearance40
        StateButtonTool55.SharedPropsInternal.Caption = "Lock Controls"
        StateButtonTool55.SharedPropsInternal.Category = "Align"
        ButtonTool100.SharedPropsInternal.Caption = "Report Header/Footer"
        ButtonTool100.SharedPropsInternal.Category = "Insert"
        ButtonTool101.SharedPropsInternal.Caption = "Page Header/Footer"
        ButtonTool101.SharedPropsInternal.Category = "Insert"
        ButtonTool102.SharedPropsInternal.Caption = "Group Header/Footer"
        ButtonTool102.SharedPropsInternal.Category = "Insert"
        PopupMenuTool38.SharedPropsInternal.Caption = "Special Fields"
        PopupMenuTool38.SharedPropsInternal.Category = "Insert"
        PopupMenuTool38.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool103, ButtonTool104, ButtonTool105, ButtonTool106, ButtonTool107, ButtonTool108})
        StateButtonTool56.Checked = True
        Appearance41.Image = CType(resources.GetObject("Appearance41.Image"), Object)
        StateButtonTool56.SharedPropsInternal.AppearancesSmall.Appearance = Appearance41
        StateButtonTool56.SharedPropsInternal.Caption = "Pointer"
        StateButtonTool56.SharedPropsInternal.Category = "Insert"
        Appearance42.Image = CType(resources.GetObject("Appearance42.Image"), Object)
        StateButtonTool57.SharedPropsInternal.AppearancesSmall.Appearance = Appearance42
        StateButtonTool57.SharedPropsInternal.Caption = "Label"
        StateButtonTool57.SharedPropsInternal.Category = "Insert"
        Appearance43.Image = CType(resources.GetObject("Appearance43.Image"), Object)
        StateButtonTool58.SharedPropsInternal.AppearancesSmall.Appearance = Appearance43
        StateButtonTool58.SharedPropsInternal.Caption = "Line"
        StateButtonTool58.SharedPropsInternal.Category = "Insert"
        Appearance44.Image = CType(resources.GetObject("Appearance44.Image"), Object)
        StateButtonTool59.SharedPropsInternal.AppearancesSmall.Appearance = Appearance44
        StateButtonTool59.SharedPropsInternal.Caption = "Image"
        StateButtonTool59.SharedPropsInternal.Category = "Insert"
        Appearance45.Image = CType(resources.GetObject("Appearance45.Image"), Object)
        StateButtonTool60.SharedPropsInternal.AppearancesSmall.Appearance = Appearance45
        StateButtonTool60.SharedPropsInternal.Caption = "Subreport"
        StateButtonTool60.SharedPropsInternal.Category = "Insert"
        Appearance46.Image = CType(resources.GetObject("Appearance46.Image"), Object)
        StateButtonTool61.SharedPropsInternal.AppearancesSmall.Appearance = Appearance46
        StateButtonTool61.SharedPropsInternal.Caption = "Page Break"
        StateButtonTool61.SharedPropsInternal.Category = "Insert"
        StateButtonTool61.SharedPropsInternal.Visible = False
        Appearance47.Image = CType(resources.GetObject("Appearance47.Image"), Object)
        StateButtonTool62.SharedPropsInternal.AppearancesSmall.Appearance = Appearance47
        StateButtonTool62.SharedPropsInternal.Caption = "Shape"
        StateButtonTool62.SharedPropsInternal.Category = "Insert"
        Appearance48.Image = CType(resources.GetObject("Appearance48.Image"), Object)
        StateButtonTool63.SharedPropsInternal.AppearancesSmall.Appearance = Appearance48
        StateButtonTool63.SharedPropsInternal.Caption = "Chart"
        StateButtonTool63.SharedPropsInternal.Category = "Insert"
        StateButtonTool63.SharedPropsInternal.Visible = False
        Appearance49.Image = CType(resources.GetObject("Appearance49.Image"), Object)
        StateButtonTool64.SharedPropsInternal.AppearancesSmall.Appearance = Appearance49
        StateButtonTool64.SharedPropsInternal.Caption = "Barcode"
        StateButtonTool64.SharedPropsInternal.Category = "Insert"
        ButtonTool109.SharedPropsInternal.Caption = "Misc Testing"
        ButtonTool109.SharedPropsInternal.Category = "Debug"
        ButtonTool110.SharedPropsInternal.Caption = "Data Source"
        ButtonTool110.SharedPropsInternal.Category = "Debug"
        ButtonTool111.SharedPropsInternal.Caption = "Open RPX..."
        ButtonTool111.SharedPropsInternal.Category = "Debug"
        ButtonTool112.SharedPropsInternal.Caption = "Save RPX..."
        ButtonTool112.SharedPropsInternal.Category = "Debug"
        StateButtonTool65.MenuDisplayStyle = Infragistics.Win.UltraWinToolbars.StateButtonMenuDisplayStyle.DisplayCheckmark
        StateButtonTool65.SharedPropsInternal.Caption = "Regular PropertyGrid"
        StateButtonTool65.SharedPropsInternal.Category = "Debug"
        ButtonTool113.SharedPropsInternal.Caption = "Validate Report Fields (Blob only; not subtables like Params and Selections)"
        ButtonTool113.SharedPropsInternal.Category = "Debug"
        PopupMenuTool39.SharedPropsInternal.Caption = "&Maintenance"
        PopupMenuTool39.SharedPropsInternal.Category = "Main"
        ButtonTool116.InstanceProps.IsFirstInGroup = True
        ButtonTool118.InstanceProps.IsFirstInGroup = True
        PopupMenuTool39.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool114, ButtonTool115, ButtonTool116, ButtonTool117, ButtonTool118})
        Appearance50.Image = CType(resources.GetObject("Appearance50.Image"), Object)
        ButtonTool119.SharedPropsInternal.AppearancesSmall.Appearance = Appearance50
        ButtonTool119.SharedPropsInternal.Caption = "Report Selections..."
        ButtonTool119.SharedPropsInternal.Category = "Maintenance"
        ButtonTool119.SharedPropsInternal.ToolTipText = "Report Selections"
        Appearance51.Image = CType(resources.GetObject("Appearance51.Image"), Object)
        ButtonTool120.SharedPropsInternal.AppearancesSmall.Appearance = Appearance51
        ButtonTool120.SharedPropsInternal.Caption = "Formulas..."
        ButtonTool120.SharedPropsInternal.Category = "Maintenance"
        ButtonTool120.SharedPropsInternal.ToolTipText = "Formulas"
        Appearance52.Image = CType(resources.GetObject("Appearance52.Image"), Object)
        ButtonTool121.SharedPropsInternal.AppearancesSmall.Appearance = Appearance52
        ButtonTool121.SharedPropsInternal.Caption = "Report Parameters..."
        ButtonTool121.SharedPropsInternal.Category = "Maintenance"
        ButtonTool121.SharedPropsInternal.ToolTipText = "Report Parameters"
        ButtonTool122.SharedPropsInternal.Caption = "Print Date"
        ButtonTool122.SharedPropsInternal.Category = "SpecialFields"
        ButtonTool123.SharedPropsInternal.Caption = "Page Number"
        ButtonTool123.SharedPropsInternal.Category = "SpecialFields"
        ButtonTool124.SharedPropsInternal.Caption = "Report Name"
        ButtonTool124.SharedPropsInternal.Category = "SpecialFields"
        ButtonTool125.SharedPropsInternal.Caption = "User ID"
        ButtonTool125.SharedPropsInternal.Category = "SpecialFields"
        ButtonTool126.SharedPropsInternal.Caption = "Sub Heading"
        ButtonTool126.SharedPropsInternal.Category = "SpecialFields"
        ButtonTool127.SharedPropsInternal.Caption = "About School Accounting System..."
        ButtonTool127.SharedPropsInternal.Category = "Help"
        Appearance53.Image = CType(resources.GetObject("Appearance53.Image"), Object)
        ButtonTool128.SharedPropsInternal.AppearancesSmall.Appearance = Appearance53
        ButtonTool128.SharedPropsInternal.Caption = "&Execute..."
        ButtonTool128.SharedPropsInternal.Category = "File"
        ButtonTool128.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.CtrlE
        ButtonTool128.SharedPropsInternal.ToolTipText = "Execute (Ctrl+E)"
        Appearance54.Image = CType(resources.GetObject("Appearance54.Image"), Object)
        ButtonTool129.SharedPropsInternal.AppearancesSmall.Appearance = Appearance54
        ButtonTool129.SharedPropsInternal.Caption = "&Save"
        ButtonTool129.SharedPropsInternal.Category = "File"
        ButtonTool129.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.CtrlS
        ButtonTool129.SharedPropsInternal.ToolTipText = "Save (Ctrl+S)"
        ButtonTool130.SharedPropsInternal.Caption = "Save &As..."
        ButtonTool130.SharedPropsInternal.Category = "File"
        ButtonTool131.SharedPropsInternal.Caption = "Report Settings..."
        ButtonTool131.SharedPropsInternal.Category = "File"
        ButtonTool132.SharedPropsInternal.Caption = "&Close"
        ButtonTool132.SharedPropsInternal.Category = "File"
        Appearance55.Image = CType(resources.GetObject("Appearance55.Image"), Object)
        StateButtonTool66.SharedPropsInternal.AppearancesSmall.Appearance = Appearance55
        StateButtonTool66.SharedPropsInternal.Caption = "Bold"
        StateButtonTool66.SharedPropsInternal.Category = "Format"
        Appearance56.Image = CType(resources.GetObject("Appearance56.Image"), Object)
        StateButtonTool67.SharedPropsInternal.AppearancesSmall.Appearance = Appearance56
        StateButtonTool67.SharedPropsInternal.Caption = "Italic"
        StateButtonTool67.SharedPropsInternal.Category = "Format"
        Appearance57.Image = CType(resources.GetObject("Appearance57.Image"), Object)
        StateButtonTool68.SharedPropsInternal.AppearancesSmall.Appearance = Appearance57
        StateButtonTool68.SharedPropsInternal.Caption = "Underline"
        StateButtonTool68.SharedPropsInternal.Category = "Format"
        Appearance58.Image = CType(resources.GetObject("Appearance58.Image"), Object)
        StateButtonTool69.SharedPropsInternal.AppearancesSmall.Appearance = Appearance58
        StateButtonTool69.SharedPropsInternal.Caption = "Left"
        StateButtonTool69.SharedPropsInternal.Category = "Format"
        Appearance59.Image = CType(resources.GetObject("Appearance59.Image"), Object)
        StateButtonTool70.SharedPropsInternal.AppearancesSmall.Appearance = Appearance59
        StateButtonTool70.SharedPropsInternal.Caption = "Center"
        StateButtonTool70.SharedPropsInternal.Category = "Format"
        Appearance60.Image = CType(resources.GetObject("Appearance60.Image"), Object)
        StateButtonTool71.SharedPropsInternal.AppearancesSmall.Appearance = Appearance60
        StateButtonTool71.SharedPropsInternal.Caption = "Right"
        StateButtonTool71.SharedPropsInternal.Category = "Format"
        Appearance61.Image = CType(resources.GetObject("Appearance61.Image"), Object)
        StateButtonTool72.SharedPropsInternal.AppearancesSmall.Appearance = Appearance61
        StateButtonTool72.SharedPropsInternal.Caption = "Justify"
        StateButtonTool72.SharedPropsInternal.Category = "Format"
        Appearance62.Image = CType(resources.GetObject("Appearance62.Image"), Object)
        ButtonTool133.SharedPropsInternal.AppearancesSmall.Appearance = Appearance62
        ButtonTool133.SharedPropsInternal.Caption = "Left"
        ButtonTool133.SharedPropsInternal.Category = "Align"
        Appearance63.Image = CType(resources.GetObject("Appearance63.Image"), Object)
        ButtonTool134.SharedPropsInternal.AppearancesSmall.Appearance = Appearance63
        ButtonTool134.SharedPropsInternal.Caption = "Center"
        ButtonTool134.SharedPropsInternal.Category = "Align"
        Appearance64.Image = CType(resources.GetObject("Appearance64.Image"), Object)
        ButtonTool135.SharedPropsInternal.AppearancesSmall.Appearance = Appearance64
        ButtonTool135.SharedPropsInternal.Caption = "Right"
        ButtonTool135.SharedPropsInternal.Category = "Align"
        Appearance65.Image = CType(resources.GetObject("Appearance65.Image"), Object)
        PopupMenuTool40.SharedPropsInternal.AppearancesSmall.Appearance = Appearance65
        PopupMenuTool40.SharedPropsInternal.Caption = "Align in Section"
        PopupMenuTool40.SharedPropsInternal.Category = "Align"
        PopupMenuTool40.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool139.InstanceProps.IsFirstInGroup = True
        PopupMenuTool40.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool136, ButtonTool137, ButtonTool138, ButtonTool139, ButtonTool140, ButtonTool141})
        PopupMenuTool41.SharedPropsInternal.Caption = "Fo&rmat"
        PopupMenuTool41.SharedPropsInternal.Category = "Main"
        PopupMenuTool42.InstanceProps.IsFirstInGroup = True
        ButtonTool143.InstanceProps.IsFirstInGroup = True
        ButtonTool145.InstanceProps.IsFirstInGroup = True
        ButtonTool146.InstanceProps.IsFirstInGroup = True
        PopupMenuTool41.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {StateButtonTool73, StateButtonTool74, StateButtonTool75, ButtonTool142, PopupMenuTool42, ButtonTool143, ButtonTool144, ButtonTool145, PopupMenuTool43, ButtonTool146})
        Appearance66.Image = CType(resources.GetObject("Appearance66.Image"), Object)
        ButtonTool147.SharedPropsInternal.AppearancesSmall.Appearance = Appearance66
        ButtonTool147.SharedPropsInternal.Caption = "Remove"
        ButtonTool147.SharedPropsInternal.Category = "Align"
        Appearance67.Image = CType(resources.GetObject("Appearance67.Image"), Object)
        ButtonTool148.SharedPropsInternal.AppearancesSmall.Appearance = Appearance67
        ButtonTool148.SharedPropsInternal.Caption = "Remove"
        ButtonTool148.SharedPropsInternal.Category = "Align"
        Appearance68.Image = CType(resources.GetObject("Appearance68.Image"), Object)
        ButtonTool149.SharedPropsInternal.AppearancesSmall.Appearance = Appearance68
        ButtonTool149.SharedPropsInternal.Caption = "Top"
        ButtonTool149.SharedPropsInternal.Category = "Align"
        Appearance69.Image = CType(resources.GetObject("Appearance69.Image"), Object)
        ButtonTool150.SharedPropsInternal.AppearancesSmall.Appearance = Appearance69
        ButtonTool150.SharedPropsInternal.Caption = "Middle"
        ButtonTool150.SharedPropsInternal.Category = "Align"
        Appearance70.Image = CType(resources.GetObject("Appearance70.Image"), Object)
        ButtonTool151.SharedPropsInternal.AppearancesSmall.Appearance = Appearance70
        ButtonTool151.SharedPropsInternal.Caption = "Bottom"
        ButtonTool151.SharedPropsInternal.Category = "Align"
        StateButtonTool76.SharedPropsInternal.Caption = "Transparent"
        StateButtonTool76.SharedPropsInternal.Category = "LineStyle"
        Appearance71.Image = CType(resources.GetObject("Appearance71.Image"), Object)
        StateButtonTool77.SharedPropsInternal.AppearancesSmall.Appearance = Appearance71
        StateButtonTool77.SharedPropsInternal.Caption = "Solid"
        StateButtonTool77.SharedPropsInternal.Category = "LineStyle"
        Appearance72.Image = CType(resources.GetObject("Appearance72.Image"), Object)
        StateButtonTool78.SharedPropsInternal.AppearancesSmall.Appearance = Appearance72
        StateButtonTool78.SharedPropsInternal.Caption = "Dash"
        StateButtonTool78.SharedPropsInternal.Category = "LineStyle"
        Appearance73.Image = CType(resources.GetObject("Appearance73.Image"), Object)
        StateButtonTool79.SharedPropsInternal.AppearancesSmall.Appearance = Appearance73
        StateButtonTool79.SharedPropsInternal.Caption = "Dot"
        StateButtonTool79.SharedPropsInternal.Category = "LineStyle"
        Appearance74.Image = CType(resources.GetObject("Appearance74.Image"), Object)
        StateButtonTool80.SharedPropsInternal.AppearancesSmall.Appearance = Appearance74
        StateButtonTool80.SharedPropsInternal.Caption = "Dash Dot"
        StateButtonTool80.SharedPropsInternal.Category = "LineStyle"
        Appearance75.Image = CType(resources.GetObject("Appearance75.Image"), Object)
        StateButtonTool81.SharedPropsInternal.AppearancesSmall.Appearance = Appearance75
        StateButtonTool81.SharedPropsInternal.Caption = "Dash Dot Dot"
        StateButtonTool81.SharedPropsInternal.Category = "LineStyle"
        Appearance76.Image = CType(resources.GetObject("Appearance76.Image"), Object)
        ButtonTool152.SharedPropsInternal.AppearancesSmall.Appearance = Appearance76
        ButtonTool152.SharedPropsInternal.Caption = "Filter Records..."
        ButtonTool152.SharedPropsInternal.Category = "Maintenance"
        ButtonTool152.SharedPropsInternal.ToolTipText = "Filter Records"
        StateButtonTool82.MenuDisplayStyle = Infragistics.Win.UltraWinToolbars.StateButtonMenuDisplayStyle.DisplayCheckmark
        StateButtonTool82.SharedPropsInternal.Caption = "Maintenance"
        StateButtonTool82.SharedPropsInternal.Category = "ViewToolbars"
        Appearance77.Image = CType(resources.GetObject("Appearance77.Image"), Object)
        ButtonTool153.SharedPropsInternal.AppearancesSmall.Appearance = Appearance77
        ButtonTool153.SharedPropsInternal.Caption = "Fit To Page"
        ButtonTool153.SharedPropsInternal.Category = "Report"
        Appearance78.Image = CType(resources.GetObject("Appearance78.Image"), Object)
        ButtonTool154.SharedPropsInternal.AppearancesSmall.Appearance = Appearance78
        ButtonTool154.SharedPropsInternal.Caption = "Adjust Header Fields"
        ButtonTool154.SharedPropsInternal.Category = "Report"
        ButtonTool155.SharedPropsInternal.Caption = "Report Settings (AR)..."
        ButtonTool155.SharedPropsInternal.Category = "Debug"
        Appearance79.Image = CType(resources.GetObject("Appearance79.Image"), Object)
        ButtonTool156.SharedPropsInternal.AppearancesSmall.Appearance = Appearance79
        ButtonTool156.SharedPropsInternal.Caption = "Categories / Screens..."
        ButtonTool156.SharedPropsInternal.Category = "Maintenance"
        ButtonTool156.SharedPropsInternal.ToolTipText = "Categories / Screens"
        ComboBoxTool4.SharedPropsInternal.Caption = "Zoom"
        ComboBoxTool4.SharedPropsInternal.Category = "Report"
        ComboBoxTool4.ValueList = ValueList2
        ButtonTool157.SharedPropsInternal.Caption = "Help with this Screen..."
        ButtonTool157.SharedPropsInternal.Category = "Help"
        ButtonTool158.SharedPropsInternal.Caption = "School Accounting System Help..."
        ButtonTool158.SharedPropsInternal.Category = "Help"
        Appearance80.Image = CType(resources.GetObject("Appearance80.Image"), Object)
        ButtonTool159.SharedPropsInternal.AppearancesSmall.Appearance = Appearance80
        ButtonTool159.SharedPropsInternal.Caption = "Redo Headers"
        ButtonTool159.SharedPropsInternal.Category = "Report"
        ButtonTool159.SharedPropsInternal.ToolTipText = "Redo Headers"
        Appearance81.Image = CType(resources.GetObject("Appearance81.Image"), Object)
        ButtonTool160.SharedPropsInternal.AppearancesSmall.Appearance = Appearance81
        ButtonTool160.SharedPropsInternal.Caption = "Redo Footers"
        ButtonTool160.SharedPropsInternal.Category = "Report"
        ButtonTool160.SharedPropsInternal.ToolTipText = "Redo Footers"
        Appearance82.Image = CType(resources.GetObject("Appearance82.Image"), Object)
        ButtonTool161.SharedPropsInternal.AppearancesSmall.Appearance = Appearance82
        ButtonTool161.SharedPropsInternal.Caption = "Cancel"
        ButtonTool161.SharedPropsInternal.Category = "Report"
        ButtonTool161.SharedPropsInternal.ToolTipText = "Cancel"
        StateButtonTool83.MenuDisplayStyle = Infragistics.Win.UltraWinToolbars.StateButtonMenuDisplayStyle.DisplayCheckmark
        StateButtonTool83.SharedPropsInternal.Caption = "Report"
        StateButtonTool83.SharedPropsInternal.Category = "ViewToolbars"
        ButtonTool162.SharedPropsInternal.Caption = "Print Screen"
        ButtonTool162.SharedPropsInternal.Category = "File"
        ButtonTool162.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.CtrlP
        ButtonTool163.SharedPropsInternal.Caption = "Printer Set&up..."
        ButtonTool163.SharedPropsInternal.Category = "File"
        ButtonTool163.SharedPropsInternal.Visible = False
        ButtonTool164.SharedPropsInternal.Caption = "Record Count"
        ButtonTool164.SharedPropsInternal.Category = "SpecialFields"
        ButtonTool165.SharedPropsInternal.Caption = "Parent Reports..."
        ButtonTool165.SharedPropsInternal.Category = "View"
        Me.barMenu.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {PopupMenuTool17, ButtonTool30, ButtonTool31, ButtonTool32, ButtonTool33, ButtonTool34, ButtonTool35, ButtonTool36, ButtonTool37, ButtonTool38, ButtonTool39, ButtonTool40, ButtonTool41, ButtonTool42, ButtonTool43, ButtonTool44, ButtonTool45, ButtonTool46, ButtonTool47, ButtonTool48, ButtonTool49, ButtonTool50, ButtonTool51, ButtonTool52, ButtonTool53, ButtonTool54, PopupMenuTool18, PopupMenuTool19, PopupMenuTool21, PopupMenuTool23, PopupMenuTool29, PopupMenuTool30, ButtonTool79, ButtonTool80, ButtonTool81, ButtonTool82, StateButtonTool31, StateButtonTool32, StateButtonTool33, StateButtonTool34, StateButtonTool35, StateButtonTool36, PopupMenuTool31, StateButtonTool42, StateButtonTool43, StateButtonTool44, PopupMenuTool32, PopupMenuTool33, PopupMenuTool34, PopupMenuTool35, PopupMenuTool36, PopupMenuTool37, FontListTool2, ComboBoxTool3, StateButtonTool55, ButtonTool100, ButtonTool101, ButtonTool102, PopupMenuTool38, StateButtonTool56, StateButtonTool57, StateButtonTool58, StateButtonTool59, StateButtonTool60, StateButtonTool61, StateButtonTool62, StateButtonTool63, StateButtonTool64, ButtonTool109, ButtonTool110, ButtonTool111, ButtonTool112, StateButtonTool65, ButtonTool113, PopupMenuTool39, ButtonTool119, ButtonTool120, ButtonTool121, ButtonTool122, ButtonTool123, ButtonTool124, ButtonTool125, ButtonTool126, ButtonTool127, ButtonTool128, ButtonTool129, ButtonTool130, ButtonTool131, ButtonTool132, StateButtonTool66, StateButtonTool67, StateButtonTool68, StateButtonTool69, StateButtonTool70, StateButtonTool71, StateButtonTool72, ButtonTool133, ButtonTool134, ButtonTool135, PopupMenuTool40, PopupMenuTool41, ButtonTool147, ButtonTool148, ButtonTool149, ButtonTool150, ButtonTool151, StateButtonTool76, StateButtonTool77, StateButtonTool78, StateButtonTool79, StateButtonTool80, StateButtonTool81, ButtonTool152, StateButtonTool82, ButtonTool153, ButtonTool154, ButtonTool155, ButtonTool156, ComboBoxTool4, ButtonTool157, ButtonTool158, ButtonTool159, ButtonTool160, ButtonTool161, StateButtonTool83, ButtonTool162, ButtonTool163, ButtonTool164, ButtonTool165})
        '
        '_frmRwDesigner_Toolbars_Dock_Area_Left
        '
        Me._frmRwDesigner_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmRwDesigner_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmRwDesigner_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmRwDesigner_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmRwDesigner_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 107)
        Me._frmRwDesigner_Toolbars_Dock_Area_Left.Name = "_frmRwDesigner_Toolbars_Dock_Area_Left"
        Me._frmRwDesigner_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(29, 569)
        Me._frmRwDesigner_Toolbars_Dock_Area_Left.ToolbarsManager = Me.barMenu
        '
        '_frmRwDesigner_Toolbars_Dock_Area_Right
        '
        Me._frmRwDesigner_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmRwDesigner_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmRwDesigner_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmRwDesigner_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmRwDesigner_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(888, 107)
        Me._frmRwDesigner_Toolbars_Dock_Area_Right.Name = "_frmRwDesigner_Toolbars_Dock_Area_Right"
        Me._frmRwDesigner_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 569)
        Me._frmRwDesigner_Toolbars_Dock_Area_Right.ToolbarsManager = Me.barMenu
        '
        '_frmRwDesigner_Toolbars_Dock_Area_Top
        '
        Me._frmRwDesigner_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmRwDesigner_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmRwDesigner_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmRwDesigner_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmRwDesigner_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmRwDesigner_Toolbars_Dock_Area_Top.Name = "_frmRwDesigner_Toolbars_Dock_Area_Top"
        Me._frmRwDesigner_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(888, 107)
        Me._frmRwDesigner_Toolbars_Dock_Area_Top.ToolbarsManager = Me.barMenu
        '
        '_frmRwDesigner_Toolbars_Dock_Area_Bottom
        '
        Me._frmRwDesigner_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmRwDesigner_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmRwDesigner_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmRwDesigner_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmRwDesigner_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 676)
        Me._frmRwDesigner_Toolbars_Dock_Area_Bottom.Name = "_frmRwDesigner_Toolbars_Dock_Area_Bottom"
        Me._frmRwDesigner_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(888, 0)
        Me._frmRwDesigner_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.barMenu
        '
        'tFormatSep4
        '
        Me.tFormatSep4.Name = "tFormatSep4"
        Me.tFormatSep4.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'sbStatus
        '
        Appearance2.Image = 2
        Appearance2.ImageHAlign = Infragistics.Win.HAlign.Right
        Appearance2.ImageVAlign = Infragistics.Win.VAlign.Middle
        Me.sbStatus.Appearances.Add(Appearance2)
        Me.sbStatus.Appearances.Add(Appearance3)
        Me.sbStatus.ImageList = Me.imgList
        Me.sbStatus.Location = New System.Drawing.Point(0, 676)
        Me.sbStatus.Name = "sbStatus"
        StatusBarPanel1.BorderStyle = Infragistics.Win.UIElementBorderStyle.InsetSoft
        StatusBarPanel1.Key = "StatusMessage"
        StatusBarPanel1.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Spring
        StatusBarPanel2.Appearance = New Infragistics.Win.LinkedAppearance(30531641)
        StatusBarPanel2.Key = "Error"
        StatusBarPanel2.Visible = False
        StatusBarPanel2.Width = 20
        StatusBarPanel3.BorderStyle = Infragistics.Win.UIElementBorderStyle.InsetSoft
        StatusBarPanel3.Key = "Misc1"
        StatusBarPanel3.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Automatic
        StatusBarPanel3.Visible = False
        StatusBarPanel4.BorderStyle = Infragistics.Win.UIElementBorderStyle.InsetSoft
        StatusBarPanel4.Key = "Misc2"
        StatusBarPanel4.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Automatic
        StatusBarPanel4.Visible = False
        StatusBarPanel5.BorderStyle = Infragistics.Win.UIElementBorderStyle.InsetSoft
        StatusBarPanel5.Key = "Misc3"
        StatusBarPanel5.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Automatic
        StatusBarPanel5.Visible = False
        Appearance1.ForeColor = System.Drawing.Color.Red
        StatusBarPanel6.Appearance = Appearance1
        StatusBarPanel6.BorderStyle = Infragistics.Win.UIElementBorderStyle.InsetSoft
        StatusBarPanel6.Key = "ReadOnly"
        StatusBarPanel6.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Automatic
        StatusBarPanel6.Text = "Read Only"
        StatusBarPanel6.Visible = False
        StatusBarPanel7.BorderStyle = Infragistics.Win.UIElementBorderStyle.InsetSoft
        StatusBarPanel7.Key = "CreatedBy"
        StatusBarPanel7.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Automatic
        StatusBarPanel7.Text = "Created"
        StatusBarPanel7.Visible = False
        StatusBarPanel7.Width = 50
        StatusBarPanel8.BorderStyle = Infragistics.Win.UIElementBorderStyle.InsetSoft
        StatusBarPanel8.Key = "ChangedBy"
        StatusBarPanel8.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Automatic
        StatusBarPanel8.Text = "Last Changed"
        StatusBarPanel8.Visible = False
        StatusBarPanel8.Width = 80
        Me.sbStatus.Panels.AddRange(New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel() {StatusBarPanel1, StatusBarPanel2, StatusBarPanel3, StatusBarPanel4, StatusBarPanel5, StatusBarPanel6, StatusBarPanel7, StatusBarPanel8})
        Me.sbStatus.ScaleImages = Infragistics.Win.ScaleImage.Always
        Me.sbStatus.Size = New System.Drawing.Size(888, 20)
        Me.sbStatus.TabIndex = 29
        '
        'frmRwDesigner
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(888, 696)
        Me.Controls.Add(Me.pnlDesigner)
        Me.Controls.Add(Me._frmRwDesigner_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmRwDesigner_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmRwDesigner_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me.sbStatus)
        Me.Controls.Add(Me._frmRwDesigner_Toolbars_Dock_Area_Top)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(640, 480)
        Me.[Module] = NortaNix.SU.LookUpValues.Modules.ReportWriter
        Me.Name = "frmRwDesigner"
        Me.OverrideHelpTopic = "Report_Writer.htm"
        Me.Text = "Report Writer"
        Me.UltraTabPageControl1.ResumeLayout(False)
        CType(Me.trFields, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl2.ResumeLayout(False)
        CType(Me.trFormulas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl3.ResumeLayout(False)
        CType(Me.trParameters, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl4.ResumeLayout(False)
        CType(Me.trSystemFields, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlDesigner.ResumeLayout(False)
        Me.grpDesignSurface.ResumeLayout(False)
        Me.pnlPropertyWindow.ResumeLayout(False)
        CType(Me.tabQuery, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabQuery.ResumeLayout(False)
        Me.pnlReportContents.ResumeLayout(False)
        CType(Me.barMenu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbStatus, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
