' Declares the state and controls of a report designer form that hosts an ActiveReports designer
' surface with Infragistics toolbars, a report explorer, a property grid and tree views. It holds
' the report model, its formula, variable and system field collections, default settings, toolbar
' and state button references, and several Boolean flags. The constructor only calls
' InitializeComponent. Dispose releases the component container before handing off to the base
' form. The form also implements the WinForms IMessageFilter interface.
#Region "Imports statements"

Imports Infragistics.Win.UltraWinTabControl
Imports Infragistics.Win.UltraWinToolbars
Imports JalnoRen.Business
Imports JalnoRen.CommonData
Imports JalnoRen.Interfaces
Imports JalnoRen.GlobalVariables
Imports System.Drawing.Printing


#End Region

<System.CLSCompliant(False)> _
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmRwDesigner
    Inherits SasBaseClasses.SasBaseForm
    Implements IMessageFilter

#Region "Declarations"

#Region "Windows API"

    ''' <summary>
    ''' Standard Win32 message identifiers: &amp;H100 is WM_KEYDOWN and &amp;H104 is WM_SYSKEYDOWN,
    ''' the key-down message sent when Alt is held. They are instance fields rather than constants,
    ''' so each form instance carries its own copy.
    ''' </summary>
    Private WM_KEYDOWN As Int32 = &H100
    Private WM_SYSKEYDOWN As Int32 = &H104

#End Region

#Region "Variables"

    Private _Report As clsRwReport

    Private _ViewGroupDetails As clsRwViewGroupDetails

    Private _Formulas As clsRwFormulas
    Private _Variables As clsRwVariables
    Private _SystemFields As clsRwSystemFields

    ''' <summary>
    ''' Starts True, unlike the other Boolean fields in this region, which all start False.
    ''' </summary>
    Private _AllowDesignerLayoutChangedEvent As Boolean = True
    Private _ReloadReport As Boolean = False

    Private _DefaultSettings As clsRwDefaultSettings
    Private _SectionFonts As clsRwDefaultSectionFonts
    Private _DataTypes As clsRwDefaultDataTypes

    Private _PrintWidth As Single

    Private _FieldList As clsRwViewFields
    Private _BusLayer As IBusiness
    Private _SelectingObject As Boolean = False

    Private _controlAdded As Boolean = False
    Private _controlMoved As Boolean = False
    Private _controlSized As Boolean = False
    Private _controlPasted As Boolean = False

    ''' <summary>
    ''' The report key starts at -1 rather than the Integer default of 0, so a real key of 0 cannot
    ''' be mistaken for the starting value.
    ''' </summary>
    Private _ReportKey As Integer = -1

    ''' <summary>
    ''' The view group key also starts at -1, for the same reason as the report key.
    ''' </summary>
    Private _ViewGroupKey As Integer = -1

    Private _PurchaseOrderFormat As Boolean = False

    Private _SkipStatusMessage As Boolean = False
    Private ca As Boolean = False
    ''' <summary>
    ''' An auto-implemented public property that starts as Nothing, so code outside the form can
    ''' supply or read the dataset.
    ''' </summary>
    Public Property ReportDataset As DataSet = Nothing

    ''' <summary>
    ''' The dictionary is created at declaration, so it already exists when the constructor runs.
    ''' Keys are strings and values are ISuSplitter instances, and a duplicate key passed to Add
    ''' would throw.
    ''' </summary>
    Private Splitters As Dictionary(Of String, ISuSplitter) = New Dictionary(Of String, ISuSplitter)


#Region "Control Definitions"

    'Combo box controls used for text formatting


    'Toolbars for formatting
    Private _tbFormat As UltraToolbar
    ''' <summary>
    ''' The toolbar references are plain fields rather than WithEvents, so holding them does not
    ''' bind any event handlers.
    ''' </summary>
    Private _tbAlignment As UltraToolbar
    Private _tbToolbox As UltraToolbar
    Private _tbMaintenance As UltraToolbar
    Private _tbReport As UltraToolbar

    'Main state button controls
    Private _btLockControls As StateButtonTool

    'State Button controls on the Format menu
    Private _btFontBold As StateButtonTool
    ''' <summary>
    ''' StateButtonTool keeps a checked state, which suits toggles such as bold, italic and
    ''' underline. Alignment and line style are PopupMenuTool instances because each offers several
    ''' choices.
    ''' </summary>
    Private _btFontItalic As StateButtonTool
    Private _btFontUnderline As StateButtonTool
    Private _btFontAlign As PopupMenuTool
    Private _btLineStyle As PopupMenuTool

    'View State button controls
    Private _btViewContentsList As StateButtonTool
    ''' <summary>
    ''' Each View button is a StateButtonTool, so its checked state can track whether the matching
    ''' panel, grid or toolbar is shown.
    ''' </summary>
    Private _btViewFieldsList As StateButtonTool
    Private _btViewPropertiesList As StateButtonTool
    Private _btViewPropertiesListHelp As StateButtonTool
    Private _btViewGrid As StateButtonTool
    Private _btViewFieldNames As StateButtonTool
    Private _btViewToolbarFormat As StateButtonTool
    Private _btViewToolbarAlignment As StateButtonTool
    Private _btViewToolbarToolbox As StateButtonTool
    Private _btViewToolbarMaintenance As StateButtonTool
    Private _btViewToolbarReport As StateButtonTool

    Private _btInsertPointer As StateButtonTool

    Private _btRegularPropertyGrid As StateButtonTool

#End Region

#Region "Flags"

    'Flags used to determine what state the toolbox buttons and the font/line style
    'buttons on the design surface should be in.
    Private _ToolboxButtonClicked As Boolean = False
    ''' <summary>
    ''' These flags all start False; they are named for toolbox, font and line-style button clicks
    ''' and the F5 key.
    ''' </summary>
    Private _FontButtonClicked As Boolean = False
    Private _LineStyleButtonClicked As Boolean = False
    Private _F5Key As Boolean = False

#End Region

#End Region

#End Region

#Region "Constructor"

    ''' <summary>
    ''' InitializeComponent creates and wires the WithEvents controls declared in the designer
    ''' region. Nothing else runs here, so every field keeps its declared initial value until some
    ''' other code assigns it.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

#End Region

#Region " Windows Form Designer generated code "

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes sure MyBase.Dispose always runs, even if disposing the container
        ' throws.
        Try
            ' components can be Nothing when no designer component needed a container. When
            ' disposing is False, as on a finalizer call, managed components are left alone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods declared with Handles clauses bind to these controls whenever a
    ''' control is assigned to the field.
    ''' </summary>
    Friend WithEvents pnlDesigner As System.Windows.Forms.Panel
    Friend WithEvents grpDesignSurface As System.Windows.Forms.GroupBox
    Friend WithEvents pnlPropertyWindow As System.Windows.Forms.Panel
    Friend WithEvents arReportExplorer As DataDynamics.ActiveReports.Design.ReportExplorer
    Friend WithEvents pnlReportContents As System.Windows.Forms.Panel
    Friend WithEvents splReportContentsFields As System.Windows.Forms.Splitter
    Friend WithEvents arPropertyGrid As System.Windows.Forms.PropertyGrid
    Friend WithEvents tvFields As System.Windows.Forms.TreeView
    Friend WithEvents splFieldsProperties As System.Windows.Forms.Splitter
    Friend WithEvents splDesigner As System.Windows.Forms.Splitter
    Friend WithEvents cxtDesigner As System.Windows.Forms.ContextMenu
    ''' <summary>
    ''' The tab control holds four page controls, each carrying one SuTreeView, for fields,
    ''' formulas, parameters and system fields respectively.
    ''' </summary>
    Friend WithEvents tabQuery As UltraTabControl
    Friend WithEvents UltraTabSharedControlsPage1 As UltraTabSharedControlsPage
    Friend WithEvents UltraTabPageControl1 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents trFields As JalnoRen.SasControls.SuTreeView
    Friend WithEvents UltraTabPageControl2 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents trFormulas As JalnoRen.SasControls.SuTreeView
    Friend WithEvents UltraTabPageControl3 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents trParameters As JalnoRen.SasControls.SuTreeView
    Friend WithEvents UltraTabPageControl4 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents trSystemFields As JalnoRen.SasControls.SuTreeView
    Friend WithEvents cxtControls As System.Windows.Forms.ContextMenu
    ''' <summary>
    ''' Separate context menus serve the designer surface, its controls and its sections. The
    ''' numbered MenuItem fields sit between the named commands in those menus.
    ''' </summary>
    Friend WithEvents mnuContextControlExecute As System.Windows.Forms.MenuItem
    Friend WithEvents cxtSections As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuContextSectionExecute As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem16 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuContextControlCut As System.Windows.Forms.MenuItem
    Friend WithEvents mnuContextControlCopy As System.Windows.Forms.MenuItem
    Friend WithEvents mnuContextControlDelete As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem21 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuContextControlBringToFront As System.Windows.Forms.MenuItem
    Friend WithEvents mnuContextControlSendToBack As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem24 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuContextControlFormatBorder As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem26 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuContextSectionDelete As System.Windows.Forms.MenuItem
    Friend WithEvents mnuContextSectionPaste As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuContextDesignerExecute As System.Windows.Forms.MenuItem
    Friend WithEvents dlgFont As System.Windows.Forms.FontDialog
    ''' <summary>
    ''' barMenu is the Infragistics toolbar manager; the four dock areas let its toolbars attach to
    ''' the left, right, top and bottom edges of the form.
    ''' </summary>
    Friend WithEvents barMenu As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents _frmRwDesigner_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmRwDesigner_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmRwDesigner_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmRwDesigner_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents tFormatSep4 As System.Windows.Forms.ToolBarButton
    ''' <summary>
    ''' ardMain is the ActiveReports Designer control itself, while arReportExplorer shows the
    ''' report's structure beside it.
    ''' </summary>
    Friend WithEvents ardMain As DataDynamics.ActiveReports.Design.Designer
    Friend WithEvents dlgColor As System.Windows.Forms.ColorDialog
    Friend WithEvents sbStatus As Infragistics.Win.UltraWinStatusBar.UltraStatusBar

#End Region

End Class
