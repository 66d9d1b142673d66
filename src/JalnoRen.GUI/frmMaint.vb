Imports SasBaseClasses
Imports Infragistics.Win.UltraWinStatusBar
Imports NortaNix
Imports JalnoRen.Interfaces
Imports JalnoRen.SasControls
Imports System.Data.OleDb
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars
Imports NortaNix.booleans
Imports Infragistics.Win.UltraWinEditors
Imports JalnoRen.Business.MaintenanceBusinessLayer
Imports JalnoRen.Business
Imports Infragistics.Win.UltraWinTabControl
Imports System.ComponentModel
Imports Infragistics.Win

''' <summary>
''' A form that allows users to search for, save, and delete records.
''' </summary>
<CLSCompliant(False)> _
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMaint
    Inherits SasBaseForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents hpHelp As System.Windows.Forms.HelpProvider
    ''' <summary>
    ''' DataOption is set to All in the designer. The control is not added to Controls, so it
    ''' has no place in the layout.
    ''' </summary>
    Protected WithEvents dcMainDataControl As JalnoRen.SasControls.SuDataControl
    ''' <summary>
    ''' Panels are found by key: "StatusMessage" springs to fill the width and is the only panel
    ''' shown at start. "Error", "Misc1" to "Misc3", "ReadOnly" and "Progress" start hidden. The
    ''' "Error" panel links to appearance 30531641, which draws imgList image 2
    ''' ("CriticalError") on the right, so changing the image list order changes that icon.
    ''' </summary>
    Friend WithEvents sbStatus As Infragistics.Win.UltraWinStatusBar.UltraStatusBar
    ''' <summary>
    ''' The label starts hidden with the system Info colours, so it looks like a normal tooltip
    ''' when it is shown.
    ''' </summary>
    Protected WithEvents lblSuToolTip As Infragistics.Win.Misc.UltraLabel
    ''' <summary>
    ''' The dialog defaults to the file name "Export.txt" and the title "File to Export".
    ''' Callers that change these keep the new values for later exports on this form.
    ''' </summary>
    Friend WithEvents dlgSave As System.Windows.Forms.SaveFileDialog

    ' Declare this variable as SuGrid so the normal Infragistic functions are not lost
    Private WithEvents grdMain As JalnoRen.SasControls.SuGrid = Nothing
    ''' <summary>
    ''' The child grid is Nothing until a derived form assigns it through ChildGrid.
    ''' </summary>
    Private WithEvents grdChild As JalnoRen.SasControls.SuGrid = Nothing
    ''' <summary>
    ''' The print and export grids are not WithEvents, so Handles clauses cannot bind to them.
    ''' </summary>
    Private grdPrint As SasControls.SuGrid = Nothing
    Private grdExport As SasControls.SuGrid = Nothing

    ''' <summary>
    ''' SasBaseForm must build imgList before InitializeComponent runs, because
    ''' InitializeComponent loads its image stream and sets the inherited FormType.
    ''' </summary>
    Public Sub New()
        ' The base constructor runs first so that inherited members such as imgList exist when
        ' the designer code touches them.
        MyBase.New()

        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Only managed components are released when disposing is True. On the finalizer path the
    ''' container is left alone.
    ''' </summary>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            ' The container is Nothing unless components were added to it, so the check avoids
            ' a null call.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base is always disposed last, whichever path called this, so its cleanup runs
        ' after the form's own components are gone.
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMaint))
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance("Error", 30531641)
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance("NoError", 32079157)
        Dim UltraStatusPanel1 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel()
        Dim UltraStatusPanel2 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel()
        Dim UltraStatusPanel3 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel()
        Dim UltraStatusPanel4 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel()
        Dim UltraStatusPanel5 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel()
        Dim UltraStatusPanel6 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel()
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraStatusPanel7 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel()
        Me.hpHelp = New System.Windows.Forms.HelpProvider()
        Me.sbStatus = New Infragistics.Win.UltraWinStatusBar.UltraStatusBar()
        Me.lblSuToolTip = New Infragistics.Win.Misc.UltraLabel()
        Me.dlgSave = New System.Windows.Forms.SaveFileDialog()
        Me.dcMainDataControl = New JalnoRen.SasControls.SuDataControl()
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
        Me.imgList.Images.SetKeyName(9, "Binoc")
        Me.imgList.Images.SetKeyName(10, "Go")
        Me.imgList.Images.SetKeyName(11, "FilterRecords")
        Me.imgList.Images.SetKeyName(12, "lightning")
        '
        'sbStatus
        '
        Appearance1.Image = 2
        Appearance1.ImageHAlign = Infragistics.Win.HAlign.Right
        Appearance1.ImageVAlign = Infragistics.Win.VAlign.Middle
        Me.sbStatus.Appearances.Add(Appearance1)
        Me.sbStatus.Appearances.Add(Appearance2)
        Me.sbStatus.ImageList = Me.imgList
        Me.sbStatus.Location = New System.Drawing.Point(0, 504)
        Me.sbStatus.Name = "sbStatus"
        UltraStatusPanel1.BorderStyle = Infragistics.Win.UIElementBorderStyle.InsetSoft
        UltraStatusPanel1.Key = "StatusMessage"
        UltraStatusPanel1.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Spring
        UltraStatusPanel2.Appearance = New Infragistics.Win.LinkedAppearance(30531641)
        UltraStatusPanel2.Key = "Error"
        UltraStatusPanel2.Visible = False
        UltraStatusPanel2.Width = 20
        UltraStatusPanel3.BorderStyle = Infragistics.Win.UIElementBorderStyle.InsetSoft
        UltraStatusPanel3.Key = "Misc1"
        UltraStatusPanel3.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Automatic
        UltraStatusPanel3.Visible = False
        UltraStatusPanel4.BorderStyle = Infragistics.Win.UIElementBorderStyle.InsetSoft
        UltraStatusPanel4.Key = "Misc2"
        UltraStatusPanel4.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Automatic
        UltraStatusPanel4.Visible = False
        UltraStatusPanel5.BorderStyle = Infragistics.Win.UIElementBorderStyle.InsetSoft
        UltraStatusPanel5.Key = "Misc3"
        UltraStatusPanel5.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Automatic
        UltraStatusPanel5.Visible = False
        Appearance3.ForeColor = System.Drawing.Color.Red
        UltraStatusPanel6.Appearance = Appearance3
        UltraStatusPanel6.BorderStyle = Infragistics.Win.UIElementBorderStyle.InsetSoft
        UltraStatusPanel6.Key = "ReadOnly"
        UltraStatusPanel6.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Automatic
        UltraStatusPanel6.Text = "Read Only"
        UltraStatusPanel6.Visible = False
        UltraStatusPanel7.Key = "Progress"
        UltraStatusPanel7.Style = Infragistics.Win.UltraWinStatusBar.PanelStyle.Progress
        UltraStatusPanel7.Visible = False
        Me.sbStatus.Panels.AddRange(New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel() {UltraStatusPanel1, UltraStatusPanel2, UltraStatusPanel3, UltraStatusPanel4, UltraStatusPanel5, UltraStatusPanel6, UltraStatusPanel7})
        Me.sbStatus.ScaleImages = Infragistics.Win.ScaleImage.OnlyWhenNeeded
        Me.sbStatus.Size = New System.Drawing.Size(656, 20)
        Me.sbStatus.TabIndex = 12
        '
        'lblSuToolTip
        '
        Me.lblSuToolTip.BackColorInternal = System.Drawing.SystemColors.Info
        Me.lblSuToolTip.ForeColor = System.Drawing.SystemColors.InfoText
        Me.lblSuToolTip.Location = New System.Drawing.Point(568, 480)
        Me.lblSuToolTip.Name = "lblSuToolTip"
        Me.lblSuToolTip.Size = New System.Drawing.Size(67, 14)
        Me.lblSuToolTip.TabIndex = 13
        Me.lblSuToolTip.Text = "lblSuToolTip"
        Me.lblSuToolTip.Visible = False
        '
        'dlgSave
        '
        Me.dlgSave.FileName = "Export.txt"
        Me.dlgSave.Title = "File to Export"
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.DataOption = JalnoRen.SasControls.DataOptions.All
        '
        'frmMaint
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(656, 524)
        Me.Controls.Add(Me.lblSuToolTip)
        Me.Controls.Add(Me.sbStatus)
        Me.FormType = NortaNix.SU.FormTypes.Maintenance
        Me.HelpButton = True
        Me.KeyPreview = True
        Me.Name = "frmMaint"
        Me.Text = "Maintenance Form"
        CType(Me.sbStatus, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub


#Region " Public Classes "
    ''' <summary>
    ''' The grid used to edit child rows.
    ''' </summary>
    <System.ComponentModel.Category("Grids"), System.ComponentModel.Browsable(True), System.ComponentModel.Description("The datagrid used to edit child rows.")> _
    Public Property ChildGrid() As JalnoRen.SasControls.SuGrid
        Get
            Return Me.grdChild
        End Get
        Set(ByVal Value As JalnoRen.SasControls.SuGrid)
            ' Assigning a WithEvents field moves any Handles-clause handlers from the old grid
            ' to the new one. Setting Nothing detaches them.
            Me.grdChild = Value
        End Set
    End Property

#End Region

#Region "Variables"

    ''' <summary>
    ''' This variable remembers the Business Layer for this form.
    ''' </summary>
    Protected mBusLayer As JalnoRen.Interfaces.IBusiness

    Protected drSearchDataRow As System.Data.DataRow

    ''' <summary>
    ''' The parent container that contains this form.
    ''' </summary>
    Private ParentContainer As Control = Nothing

    ''' <summary>
    ''' Close the form if it is modal or if it allows multiples and is one of the children of a master form.
    ''' </summary>
    Private bolCloseIfModal As Boolean = True

    ''' <summary>
    ''' Close the form if it has saved at least one record. This variable is set to false if the user canceled out of the last search.
    ''' </summary>
    Private bolCloseOnSave As Boolean = False

    ''' <summary>
    ''' A flag to help processing so that we don't do an DoEvents so often we lockup the form.
    ''' </summary>
    Private bolDoEvents As Boolean = True

    ''' <summary>
    ''' If this flag is set, some of the beforClose() code can be avoided.
    ''' </summary>
    Private bolInFormClosingEvents As Boolean = False

    ''' <summary>
    ''' A flag to indicate that we are running event code for a toolclick. This can keep ToolClicks from running multipile times.
    ''' </summary>
    Protected bolInToolClickEvents As Boolean = False

    ''' <summary>
    ''' After veryify the deletion of all child records, delete the parent entry as well.
    ''' </summary>
    Private bolSelectChildTable As Boolean = False

    ''' <summary>
    ''' Tell that we don't want to show the export Grid.
    ''' </summary>
    Private bolShowExportGrid As Boolean = False

    ''' <summary>
    ''' Tell that we don't want to show the print Grid.
    ''' </summary>
    Private bolShowPrintGrid As Boolean = False

    ''' <summary>
    ''' Tell that we want to show the search bar.
    ''' </summary>
    Private bolShowSearchBar As Boolean = False

    ''' <summary>
    ''' Tell that we want to show the repeat bar.
    ''' </summary>
    Private bolShowRepeatBar As Boolean = True

    ''' <summary>
    ''' A flag to let us know when the user does not have any right to access the form.
    ''' </summary>
    Protected bolNoRights As Boolean = False

    ''' <summary>
    ''' Allow more than one form of this type at a time.  Need to set this
    ''' before loading the form
    ''' </summary>
    Protected _AllowMultiples As Boolean = False

    ''' <summary>
    ''' An indicator the the form is a multiple form that's not what we see here.
    ''' </summary>
    Protected _MainAllowMultiples As Boolean = False

    ''' <summary>
    ''' What was the previously active tab?
    ''' </summary>
    Protected intPrevTab As Integer = 0

    ''' <summary>
    ''' The key value of the form's parent.
    ''' </summary>
    Private intParentKey As Integer = 0

    ''' <summary>
    ''' This variable remembers the last entry ID that was saved. Usefull for repeat save of existing entries.
    ''' </summary>
    Protected mlngLastSavedEntry As Long = 0

    ''' <summary>
    ''' This variable holds the Repeat Bar universal control.
    ''' </summary>
    Protected RepeatBar As New JalnoRen.SasControls.SuRepeatBar()

    ''' <summary>
    ''' Is the form currently loaded in View only mode?
    ''' </summary>
    Protected Property FormLoadedAsReadOnly() As Boolean = False

    ''' <summary>
    ''' This variable stores whether the ToolBar's Save item is visible.
    ''' </summary>
    Private ToolBarVisible_Save As Boolean = False

    ''' <summary>
    ''' This variable stores whether the ToolBar's SaveAndClear item is visible.
    ''' </summary>
    Private ToolBarVisible_SaveAndClear As Boolean = False

    ''' <summary>
    ''' This variable stores whether the ToolBar's Delete item is visible.
    ''' </summary>
    Private ToolBarVisible_Delete As Boolean = False

    ''' <summary>
    ''' This variable stores whether the ToolBar's Execute item is visible.
    ''' </summary>
    Private ToolBarVisible_Execute As Boolean = False

#End Region

#Region "Properties"

    ''' <summary>
    ''' The Full Employee ID control, including EmployeeID and it's non-SearchBar validation label.
    ''' </summary>
    Protected suEmployeeIDControl As SasControls.SuControlParent = Nothing

    ''' <summary>
    ''' The Full Vendor ID control, including VendorID and it's non-SearchBar validation label.
    ''' </summary>
    Protected suVendorIDControl As SasControls.SuControlParent = Nothing

    ''' <summary>
    ''' The Full COA ID control, including COA_ID and it's non-SearchBar validation label.
    ''' </summary>
    Protected suCOAControl As SasControls.SuControlParent = Nothing

    ''' <summary>
    ''' This dictionary remembers all of the splitter controls associated with this form.
    ''' </summary>
    Protected Splitters As Dictionary(Of String, ISuSplitter)

    ' Set this variable if you want a group box search panel above the search bar.
    Private ToolBarExists_barSearch As Boolean

    ' Set this variable if you want a top menu bar.
    Private ToolBarExists_mnuMain As Boolean

    Private ToolBarExists_mnuMove As Boolean

    ' Set this variable if you want a menu for maintenance pages.
    Private ToolBarExists_mnuNavigation As Boolean

    ' Set this variable if you have transfer, copy, or recalculation
    Private ToolBarExists_mnuProcess As Boolean

    ' Set this variable if you have menu buttons for common routines (not daily).
    Private ToolBarExists_mnuRecord As Boolean

    ' Set this variable if you have menu buttons for special reports.
    Private ToolBarExists_mnuWriter As Boolean

    ''' <summary>
    ''' A flag that indicates if we are batch searching. Used to be real slow.
    ''' </summary>
    Private _BatchSearching As Boolean = False


#End Region


#Region "Controls"


    ''' <summary>
    ''' SearchBar - The Employee ID Text Box
    ''' </summary>
    Protected WithEvents suEntryID As SuControlParent

    ''' <summary>
    ''' NotSearchBar - The Employee ID Text Box
    ''' </summary>
    Protected WithEvents suEntryIDSearch As SuControlParent

    ''' <summary>
    ''' NotSearchBar - The ProcessingMonth Text Box
    ''' </summary>
    Protected WithEvents suProcessingMonth As SuControlParent

    ''' <summary>
    ''' The Main Menu bar.
    ''' </summary>
    Protected WithEvents mainMenuBar As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager

    ''' <summary>
    ''' This control displays the form tabs.
    ''' </summary>
    Private WithEvents tabMain As Infragistics.Win.UltraWinTabControl.UltraTabControl

#End Region

End Class
