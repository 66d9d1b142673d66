<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMiscBase
    Inherits SasBaseForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMiscBase))
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance("Error", 30531641)
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance("NoError", 32079157)
        Dim UltraStatusPanel1 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Dim UltraStatusPanel2 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Dim UltraStatusPanel3 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Dim UltraStatusPanel4 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Dim UltraStatusPanel5 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Dim UltraStatusPanel6 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraStatusPanel7 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Dim UltraStatusPanel8 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("mnuMain")
        Dim PopupMenuTool1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("File")
        Dim PopupMenuTool2 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Options")
        Dim PopupMenuTool3 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Reports")
        Dim PopupMenuTool4 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Help")
        Dim UltraToolbar2 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("Search")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SearchNew")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Edit")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Filter")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("DoFilter")
        Dim UltraToolbar3 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("Record")
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Find")
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save")
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Delete")
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Cancel")
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SaveAndClear")
        Dim UltraToolbar4 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("Process")
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Execute")
        Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ProcessCancel")
        Dim PopupMenuTool5 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("File")
        Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PrintGrid")
        Dim ButtonTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PrintScreen")
        Dim ButtonTool14 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PrinterSetup")
        Dim ButtonTool15 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Close")
        Dim PopupMenuTool6 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Help")
        Dim ButtonTool16 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("HelpWithThisScreen")
        Dim ButtonTool17 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("HelpWithThisProduct")
        Dim ButtonTool18 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PrinterSetup")
        Dim ButtonTool19 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PrintScreen")
        Dim ButtonTool20 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Close")
        Dim StateButtonTool1 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("QuickTab", "")
        Dim StateButtonTool2 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("EnterBetweenFields", "")
        Dim ButtonTool21 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("HelpWithThisScreen")
        Dim ButtonTool22 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("HelpWithThisProduct")
        Dim PopupMenuTool7 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Reports")
        Dim ButtonTool23 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Listing")
        Dim ButtonTool24 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Listing")
        Dim ButtonTool25 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PrintGrid")
        Dim ButtonTool26 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SearchNew")
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool27 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Edit")
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool28 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Filter")
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool29 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("DoFilter")
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool30 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Find")
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool31 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save")
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool32 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Delete")
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool33 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Cancel")
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool34 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SaveAndClear")
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool35 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Export")
        Dim ButtonTool36 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Execute")
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool37 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ProcessCancel")
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim PopupMenuTool8 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Options")
        Dim ButtonTool38 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Export")
        Dim ButtonTool39 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuContactList")
        Me.SasBaseForm_Fill_Panel = New System.Windows.Forms.Panel
        Me.sbStatus = New Infragistics.Win.UltraWinStatusBar.UltraStatusBar
        Me.lblSuToolTip = New Infragistics.Win.Misc.UltraLabel
        Me._SasBaseForm_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.barMenu = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._SasBaseForm_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._SasBaseForm_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._SasBaseForm_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        CType(Me.sbStatus, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.imgList.Images.SetKeyName(12, "lightning")
        '
        'SasBaseForm_Fill_Panel
        '
        Me.SasBaseForm_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.SasBaseForm_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SasBaseForm_Fill_Panel.Location = New System.Drawing.Point(0, 22)
        Me.SasBaseForm_Fill_Panel.Name = "SasBaseForm_Fill_Panel"
        Me.SasBaseForm_Fill_Panel.Size = New System.Drawing.Size(608, 310)
        Me.SasBaseForm_Fill_Panel.TabIndex = 0
        '
        'sbStatus
        '
        Appearance1.Image = 2
        Appearance1.ImageHAlign = Infragistics.Win.HAlign.Right
        Appearance1.ImageVAlign = Infragistics.Win.VAlign.Middle
        Me.sbStatus.Appearances.Add(Appearance1)
        Me.sbStatus.Appearances.Add(Appearance2)
        Me.sbStatus.ImageList = Me.imgList
        Me.sbStatus.Location = New System.Drawing.Point(0, 360)
        Me.sbStatus.Name = "sbStatus"
        UltraStatusPanel1.BorderStyle = CType(7, Infragistics.Win.UIElementBorderStyle)
        UltraStatusPanel1.Key = "StatusMessage"
        UltraStatusPanel1.SizingMode = CType(3, Infragistics.Win.UltraWinStatusBar.PanelSizingMode)
        UltraStatusPanel2.Appearance = New Infragistics.Win.LinkedAppearance(30531641)
        UltraStatusPanel2.Key = "Error"
        UltraStatusPanel2.Visible = False
        UltraStatusPanel2.Width = 20
        UltraStatusPanel3.BorderStyle = CType(7, Infragistics.Win.UIElementBorderStyle)
        UltraStatusPanel3.Key = "Misc1"
        UltraStatusPanel3.SizingMode = CType(1, Infragistics.Win.UltraWinStatusBar.PanelSizingMode)
        UltraStatusPanel3.Visible = False
        UltraStatusPanel4.BorderStyle = CType(7, Infragistics.Win.UIElementBorderStyle)
        UltraStatusPanel4.Key = "Misc2"
        UltraStatusPanel4.SizingMode = CType(1, Infragistics.Win.UltraWinStatusBar.PanelSizingMode)
        UltraStatusPanel4.Visible = False
        UltraStatusPanel5.BorderStyle = CType(7, Infragistics.Win.UIElementBorderStyle)
        UltraStatusPanel5.Key = "Misc3"
        UltraStatusPanel5.SizingMode = CType(1, Infragistics.Win.UltraWinStatusBar.PanelSizingMode)
        UltraStatusPanel5.Visible = False
        Appearance3.ForeColor = System.Drawing.Color.Red
        UltraStatusPanel6.Appearance = Appearance3
        UltraStatusPanel6.BorderStyle = CType(7, Infragistics.Win.UIElementBorderStyle)
        UltraStatusPanel6.Key = "ReadOnly"
        UltraStatusPanel6.SizingMode = CType(1, Infragistics.Win.UltraWinStatusBar.PanelSizingMode)
        UltraStatusPanel6.Text = "Read Only"
        UltraStatusPanel6.Visible = False
        UltraStatusPanel7.BorderStyle = CType(7, Infragistics.Win.UIElementBorderStyle)
        UltraStatusPanel7.Key = "CreatedBy"
        UltraStatusPanel7.SizingMode = CType(1, Infragistics.Win.UltraWinStatusBar.PanelSizingMode)
        UltraStatusPanel7.Text = "Created"
        UltraStatusPanel7.Visible = False
        UltraStatusPanel7.Width = 50
        UltraStatusPanel8.BorderStyle = CType(7, Infragistics.Win.UIElementBorderStyle)
        UltraStatusPanel8.Key = "ChangedBy"
        UltraStatusPanel8.SizingMode = CType(1, Infragistics.Win.UltraWinStatusBar.PanelSizingMode)
        UltraStatusPanel8.Text = "Last Changed"
        UltraStatusPanel8.Visible = False
        UltraStatusPanel8.Width = 80
        Me.sbStatus.Panels.AddRange(New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel() {UltraStatusPanel1, UltraStatusPanel2, UltraStatusPanel3, UltraStatusPanel4, UltraStatusPanel5, UltraStatusPanel6, UltraStatusPanel7, UltraStatusPanel8})
        Me.sbStatus.ScaleImages = CType(1, Infragistics.Win.ScaleImage)
        Me.sbStatus.Size = New System.Drawing.Size(608, 20)
        Me.sbStatus.TabIndex = 13
        '
        'lblSuToolTip
        '
        Me.lblSuToolTip.BackColorInternal = System.Drawing.SystemColors.Info
        Me.lblSuToolTip.ForeColor = System.Drawing.SystemColors.InfoText
        Me.lblSuToolTip.Location = New System.Drawing.Point(529, 340)
        Me.lblSuToolTip.Name = "lblSuToolTip"
        Me.lblSuToolTip.Size = New System.Drawing.Size(67, 14)
        Me.lblSuToolTip.TabIndex = 13
        Me.lblSuToolTip.Text = "lblSuToolTip"
        Me.lblSuToolTip.Visible = False
        '
        '_SasBaseForm_Toolbars_Dock_Area_Left
        '
        Me._SasBaseForm_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._SasBaseForm_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._SasBaseForm_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._SasBaseForm_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._SasBaseForm_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 22)
        Me._SasBaseForm_Toolbars_Dock_Area_Left.Name = "_SasBaseForm_Toolbars_Dock_Area_Left"
        Me._SasBaseForm_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 310)
        Me._SasBaseForm_Toolbars_Dock_Area_Left.ToolbarsManager = Me.barMenu
        '
        'barMenu
        '
        Me.barMenu.AlwaysShowMenusExpanded = Infragistics.Win.DefaultableBoolean.True
        Me.barMenu.DesignerFlags = 0
        Me.barMenu.DockWithinContainer = Me
        Me.barMenu.DockWithinContainerBaseType = GetType(SasBaseForm)
        Me.barMenu.ShowFullMenusDelay = 500
        Me.barMenu.Style = CType(2, Infragistics.Win.UltraWinToolbars.ToolbarStyle)
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        UltraToolbar1.IsMainMenuBar = True
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {PopupMenuTool1, PopupMenuTool2, PopupMenuTool3, PopupMenuTool4})
        UltraToolbar1.Text = "mnuMain"
        UltraToolbar2.DockedColumn = 1
        UltraToolbar2.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        UltraToolbar2.DockedRow = 0
        ButtonTool2.InstanceProps.IsFirstInGroup = True
        ButtonTool3.InstanceProps.IsFirstInGroup = True
        ButtonTool4.InstanceProps.IsFirstInGroup = True
        UltraToolbar2.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool2, ButtonTool3, ButtonTool4})
        UltraToolbar2.Text = "Search"
        UltraToolbar3.DockedColumn = 0
        UltraToolbar3.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        UltraToolbar3.DockedRow = 0
        ButtonTool6.InstanceProps.IsFirstInGroup = True
        ButtonTool7.InstanceProps.IsFirstInGroup = True
        ButtonTool8.InstanceProps.IsFirstInGroup = True
        ButtonTool9.InstanceProps.IsFirstInGroup = True
        UltraToolbar3.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool5, ButtonTool6, ButtonTool7, ButtonTool8, ButtonTool9})
        UltraToolbar3.Text = "Record"
        UltraToolbar4.DockedColumn = 0
        UltraToolbar4.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        UltraToolbar4.DockedRow = 1
        ButtonTool11.InstanceProps.IsFirstInGroup = True
        UltraToolbar4.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool10, ButtonTool11})
        UltraToolbar4.Text = "Process"
        UltraToolbar4.Visible = False
        Me.barMenu.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1, UltraToolbar2, UltraToolbar3, UltraToolbar4})
        PopupMenuTool5.SharedPropsInternal.Caption = "&File"
        PopupMenuTool5.SharedPropsInternal.Category = "File"
        ButtonTool15.InstanceProps.IsFirstInGroup = True
        PopupMenuTool5.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool12, ButtonTool13, ButtonTool14, ButtonTool15})
        PopupMenuTool6.SharedPropsInternal.Caption = "&Help"
        PopupMenuTool6.SharedPropsInternal.Category = "Help"
        PopupMenuTool6.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool16, ButtonTool17})
        ButtonTool18.SharedPropsInternal.Caption = "Printer Set&up..."
        ButtonTool18.SharedPropsInternal.Category = "File"
        ButtonTool18.SharedPropsInternal.Visible = False
        ButtonTool19.SharedPropsInternal.Caption = "&Print Screen"
        ButtonTool19.SharedPropsInternal.Category = "File"
        ButtonTool19.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.CtrlP
        ButtonTool20.SharedPropsInternal.Caption = "&Close"
        ButtonTool20.SharedPropsInternal.Category = "File"
        ButtonTool20.SharedPropsInternal.DisplayStyle = CType(2, Infragistics.Win.UltraWinToolbars.ToolDisplayStyle)
        StateButtonTool1.MenuDisplayStyle = CType(1, Infragistics.Win.UltraWinToolbars.StateButtonMenuDisplayStyle)
        StateButtonTool1.SharedPropsInternal.Caption = "Quick Tab"
        StateButtonTool1.SharedPropsInternal.Category = "Options"
        StateButtonTool1.SharedPropsInternal.Visible = False
        StateButtonTool2.MenuDisplayStyle = CType(1, Infragistics.Win.UltraWinToolbars.StateButtonMenuDisplayStyle)
        StateButtonTool2.SharedPropsInternal.Caption = "Enter Between Fields"
        StateButtonTool2.SharedPropsInternal.Category = "Options"
        ButtonTool21.SharedPropsInternal.Caption = "Help with this Screen..."
        ButtonTool21.SharedPropsInternal.Category = "Help"
        ButtonTool22.SharedPropsInternal.Caption = "School Accounting System Help..."
        ButtonTool22.SharedPropsInternal.Category = "Help"
        PopupMenuTool7.SharedPropsInternal.Caption = "&Reports"
        PopupMenuTool7.SharedPropsInternal.Category = "Reports"
        PopupMenuTool7.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool23})
        ButtonTool24.SharedPropsInternal.Caption = "Listing"
        ButtonTool24.SharedPropsInternal.Category = "Reports"
        ButtonTool25.SharedPropsInternal.Caption = "Print &Grid"
        ButtonTool25.SharedPropsInternal.Category = "File"
        ButtonTool25.SharedPropsInternal.Visible = False
        Appearance4.Image = resources.GetObject("Appearance4.Image")
        ButtonTool26.SharedPropsInternal.AppearancesSmall.Appearance = Appearance4
        ButtonTool26.SharedPropsInternal.Caption = "New"
        ButtonTool26.SharedPropsInternal.Category = "Search"
        ButtonTool26.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.CtrlN
        ButtonTool26.SharedPropsInternal.ToolTipText = "New Record (Ctrl+N)"
        Appearance5.Image = resources.GetObject("Appearance5.Image")
        ButtonTool27.SharedPropsInternal.AppearancesSmall.Appearance = Appearance5
        ButtonTool27.SharedPropsInternal.Caption = "Edit"
        ButtonTool27.SharedPropsInternal.Category = "Search"
        ButtonTool27.SharedPropsInternal.ToolTipText = "Edit Record"
        Appearance6.Image = resources.GetObject("Appearance6.Image")
        ButtonTool28.SharedPropsInternal.AppearancesSmall.Appearance = Appearance6
        ButtonTool28.SharedPropsInternal.Caption = "Filter"
        ButtonTool28.SharedPropsInternal.Category = "Search"
        ButtonTool28.SharedPropsInternal.Visible = False
        Appearance7.Image = resources.GetObject("Appearance7.Image")
        ButtonTool29.SharedPropsInternal.AppearancesSmall.Appearance = Appearance7
        ButtonTool29.SharedPropsInternal.Caption = "Do Filter"
        ButtonTool29.SharedPropsInternal.Category = "Search"
        ButtonTool29.SharedPropsInternal.Visible = False
        Appearance8.Image = resources.GetObject("Appearance8.Image")
        ButtonTool30.SharedPropsInternal.AppearancesSmall.Appearance = Appearance8
        ButtonTool30.SharedPropsInternal.Caption = "Find"
        ButtonTool30.SharedPropsInternal.Category = "Record"
        Appearance9.Image = resources.GetObject("Appearance9.Image")
        ButtonTool31.SharedPropsInternal.AppearancesSmall.Appearance = Appearance9
        ButtonTool31.SharedPropsInternal.Caption = "Save"
        ButtonTool31.SharedPropsInternal.Category = "Record"
        Appearance10.Image = resources.GetObject("Appearance10.Image")
        ButtonTool32.SharedPropsInternal.AppearancesSmall.Appearance = Appearance10
        ButtonTool32.SharedPropsInternal.Caption = "Delete"
        ButtonTool32.SharedPropsInternal.Category = "Record"
        Appearance11.Image = resources.GetObject("Appearance11.Image")
        ButtonTool33.SharedPropsInternal.AppearancesSmall.Appearance = Appearance11
        ButtonTool33.SharedPropsInternal.Caption = "Cancel"
        ButtonTool33.SharedPropsInternal.Category = "Record"
        Appearance12.Image = resources.GetObject("Appearance12.Image")
        ButtonTool34.SharedPropsInternal.AppearancesSmall.Appearance = Appearance12
        ButtonTool34.SharedPropsInternal.Caption = "Save And Clear"
        ButtonTool34.SharedPropsInternal.Category = "Record"
        ButtonTool35.SharedPropsInternal.Caption = "Export Grid"
        ButtonTool35.SharedPropsInternal.Category = "Options"
        ButtonTool35.SharedPropsInternal.Visible = False
        Appearance13.Image = resources.GetObject("Appearance13.Image")
        ButtonTool36.SharedPropsInternal.AppearancesLarge.Appearance = Appearance13
        Appearance14.Image = resources.GetObject("Appearance14.Image")
        ButtonTool36.SharedPropsInternal.AppearancesSmall.Appearance = Appearance14
        ButtonTool36.SharedPropsInternal.Caption = "Execute"
        ButtonTool36.SharedPropsInternal.Category = "Process"
        ButtonTool36.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.CtrlE
        Appearance15.Image = resources.GetObject("Appearance15.Image")
        ButtonTool37.SharedPropsInternal.AppearancesLarge.Appearance = Appearance15
        Appearance16.Image = resources.GetObject("Appearance16.Image")
        ButtonTool37.SharedPropsInternal.AppearancesSmall.Appearance = Appearance16
        ButtonTool37.SharedPropsInternal.Caption = "Cancel"
        ButtonTool37.SharedPropsInternal.Category = "Process"
        PopupMenuTool8.SharedPropsInternal.Caption = "Options"
        PopupMenuTool8.SharedPropsInternal.Category = "Options"
        PopupMenuTool8.SharedPropsInternal.Visible = False
        PopupMenuTool8.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool38})
        ButtonTool39.SharedPropsInternal.Caption = "Contact List"
        Me.barMenu.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {PopupMenuTool5, PopupMenuTool6, ButtonTool18, ButtonTool19, ButtonTool20, StateButtonTool1, StateButtonTool2, ButtonTool21, ButtonTool22, PopupMenuTool7, ButtonTool24, ButtonTool25, ButtonTool26, ButtonTool27, ButtonTool28, ButtonTool29, ButtonTool30, ButtonTool31, ButtonTool32, ButtonTool33, ButtonTool34, ButtonTool35, ButtonTool36, ButtonTool37, PopupMenuTool8, ButtonTool39})
        '
        '_SasBaseForm_Toolbars_Dock_Area_Right
        '
        Me._SasBaseForm_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._SasBaseForm_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._SasBaseForm_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._SasBaseForm_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._SasBaseForm_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(608, 22)
        Me._SasBaseForm_Toolbars_Dock_Area_Right.Name = "_SasBaseForm_Toolbars_Dock_Area_Right"
        Me._SasBaseForm_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 310)
        Me._SasBaseForm_Toolbars_Dock_Area_Right.ToolbarsManager = Me.barMenu
        '
        '_SasBaseForm_Toolbars_Dock_Area_Top
        '
        Me._SasBaseForm_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._SasBaseForm_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._SasBaseForm_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._SasBaseForm_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._SasBaseForm_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._SasBaseForm_Toolbars_Dock_Area_Top.Name = "_SasBaseForm_Toolbars_Dock_Area_Top"
        Me._SasBaseForm_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(608, 22)
        Me._SasBaseForm_Toolbars_Dock_Area_Top.ToolbarsManager = Me.barMenu
        '
        '_SasBaseForm_Toolbars_Dock_Area_Bottom
        '
        Me._SasBaseForm_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._SasBaseForm_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._SasBaseForm_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._SasBaseForm_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._SasBaseForm_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 332)
        Me._SasBaseForm_Toolbars_Dock_Area_Bottom.Name = "_SasBaseForm_Toolbars_Dock_Area_Bottom"
        Me._SasBaseForm_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(608, 28)
        Me._SasBaseForm_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.barMenu
        '
        'frmMiscBase
        '
        Me.ClientSize = New System.Drawing.Size(608, 380)
        Me.Controls.Add(Me.lblSuToolTip)
        Me.Controls.Add(Me.SasBaseForm_Fill_Panel)
        Me.Controls.Add(Me._SasBaseForm_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._SasBaseForm_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._SasBaseForm_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me.sbStatus)
        Me.Controls.Add(Me._SasBaseForm_Toolbars_Dock_Area_Top)
        Me.KeyPreview = True
        Me.Name = "frmMiscBase"
        Me.Text = "Miscellaneous Base Form"
        CType(Me.sbStatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.barMenu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Protected WithEvents barMenu As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Protected WithEvents SasBaseForm_Fill_Panel As System.Windows.Forms.Panel
    Protected WithEvents _SasBaseForm_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Protected WithEvents _SasBaseForm_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Protected WithEvents _SasBaseForm_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Protected WithEvents _SasBaseForm_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Protected WithEvents sbStatus As Infragistics.Win.UltraWinStatusBar.UltraStatusBar
    Protected WithEvents lblSuToolTip As Infragistics.Win.Misc.UltraLabel

End Class
