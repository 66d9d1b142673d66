<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSuDbUtilities
    Inherits SasBaseClasses.frmMiscBase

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSuDbUtilities))
        Dim Tab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim Tab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim Tab3 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim Tab4 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim Tab5 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim Tab6 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraToolTipInfo1 As Infragistics.Win.UltraWinToolTip.UltraToolTipInfo = New Infragistics.Win.UltraWinToolTip.UltraToolTipInfo("Execute", Infragistics.Win.ToolTipImage.Default, Nothing, Infragistics.Win.DefaultableBoolean.Default)
        Dim UltraToolTipInfo2 As Infragistics.Win.UltraWinToolTip.UltraToolTipInfo = New Infragistics.Win.UltraWinToolTip.UltraToolTipInfo("Execute", Infragistics.Win.ToolTipImage.Default, Nothing, Infragistics.Win.DefaultableBoolean.Default)
        Dim UltraToolTipInfo3 As Infragistics.Win.UltraWinToolTip.UltraToolTipInfo = New Infragistics.Win.UltraWinToolTip.UltraToolTipInfo("Execute", Infragistics.Win.ToolTipImage.Default, Nothing, Infragistics.Win.DefaultableBoolean.Default)
        Me.tpAvailableBackups = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.panAvailableBackups = New System.Windows.Forms.Panel
        Me.grdBackups = New JalnoRen.SasControls.SuGrid
        Me.txtShare = New JalnoRen.SasControls.SUEntry
        Me.txtLocalPath = New JalnoRen.SasControls.SUEntry
        Me.tpConnections = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.grdConnections = New JalnoRen.SasControls.SuGrid
        Me.tpHistory = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.splHistory = New JalnoRen.SasControls.suSplitter
        Me.grdHistory = New JalnoRen.SasControls.SuGrid
        Me.grdRestoreHistory = New JalnoRen.SasControls.SuGrid
        Me.tpMaintenance = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.splMaint = New JalnoRen.SasControls.suSplitter
        Me.panTop = New System.Windows.Forms.Panel
        Me.txtDatabaseName = New JalnoRen.SasControls.SUEntry
        Me.lblReindex = New System.Windows.Forms.Label
        Me.btnScript = New System.Windows.Forms.Button
        Me.btnReindex = New System.Windows.Forms.Button
        Me.txtScript = New JalnoRen.SasControls.SUEntry
        Me.grdResults = New JalnoRen.SasControls.SuGrid
        Me.tpRestore = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.panRestore = New System.Windows.Forms.Panel
        Me.txtComment = New JalnoRen.SasControls.SUEntry
        Me.grdRestores = New JalnoRen.SasControls.SuGrid
        Me.txtRestore = New JalnoRen.SasControls.SUEntry
        Me.tpUpdateDBs = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.tsVendorGroups = New System.Windows.Forms.ToolStrip
        Me.tsbSelectAll = New System.Windows.Forms.ToolStripButton
        Me.tsSep1 = New System.Windows.Forms.ToolStripSeparator
        Me.tsbUnselectAll = New System.Windows.Forms.ToolStripButton
        Me.tsSep2 = New System.Windows.Forms.ToolStripSeparator
        Me.grdDatabases = New JalnoRen.SasControls.SuGrid
        Me.tcMain = New Infragistics.Win.UltraWinTabControl.UltraTabControl
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
        Me.btnCopyFile = New System.Windows.Forms.Button
        Me.txtFileToCopy = New JalnoRen.SasControls.SUEntry
        CType(Me.barMenu, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SasBaseForm_Fill_Panel.SuspendLayout()
        CType(Me.sbStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpAvailableBackups.SuspendLayout()
        Me.panAvailableBackups.SuspendLayout()
        CType(Me.grdBackups, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpConnections.SuspendLayout()
        CType(Me.grdConnections, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpHistory.SuspendLayout()
        Me.splHistory.Panel1.SuspendLayout()
        Me.splHistory.Panel2.SuspendLayout()
        Me.splHistory.SuspendLayout()
        CType(Me.grdHistory, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdRestoreHistory, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpMaintenance.SuspendLayout()
        Me.splMaint.Panel1.SuspendLayout()
        Me.splMaint.Panel2.SuspendLayout()
        Me.splMaint.SuspendLayout()
        Me.panTop.SuspendLayout()
        CType(Me.grdResults, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpRestore.SuspendLayout()
        Me.panRestore.SuspendLayout()
        CType(Me.grdRestores, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpUpdateDBs.SuspendLayout()
        Me.tsVendorGroups.SuspendLayout()
        CType(Me.grdDatabases, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tcMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tcMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'barMenu
        '
        Me.barMenu.MenuSettings.ForceSerialization = True
        Me.barMenu.ToolbarSettings.ForceSerialization = True
        '
        'SasBaseForm_Fill_Panel
        '
        Me.SasBaseForm_Fill_Panel.Controls.Add(Me.tcMain)
        Me.SasBaseForm_Fill_Panel.Size = New System.Drawing.Size(1028, 662)
        '
        '_SasBaseForm_Toolbars_Dock_Area_Left
        '
        Me._SasBaseForm_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 22)
        Me._SasBaseForm_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 662)
        '
        '_SasBaseForm_Toolbars_Dock_Area_Right
        '
        Me._SasBaseForm_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(1028, 22)
        Me._SasBaseForm_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 662)
        '
        '_SasBaseForm_Toolbars_Dock_Area_Top
        '
        Me._SasBaseForm_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(1028, 22)
        '
        '_SasBaseForm_Toolbars_Dock_Area_Bottom
        '
        Me._SasBaseForm_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 684)
        Me._SasBaseForm_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(1028, 28)
        '
        'sbStatus
        '
        Me.sbStatus.Location = New System.Drawing.Point(0, 712)
        Me.sbStatus.Size = New System.Drawing.Size(1028, 20)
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
        'tpAvailableBackups
        '
        Me.tpAvailableBackups.Controls.Add(Me.panAvailableBackups)
        Me.tpAvailableBackups.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpAvailableBackups.Name = "tpAvailableBackups"
        Me.tpAvailableBackups.Size = New System.Drawing.Size(1024, 636)
        '
        'panAvailableBackups
        '
        Me.panAvailableBackups.AutoScroll = True
        Me.panAvailableBackups.Controls.Add(Me.grdBackups)
        Me.panAvailableBackups.Controls.Add(Me.txtShare)
        Me.panAvailableBackups.Controls.Add(Me.txtLocalPath)
        Me.panAvailableBackups.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panAvailableBackups.Location = New System.Drawing.Point(0, 0)
        Me.panAvailableBackups.Name = "panAvailableBackups"
        Me.panAvailableBackups.Size = New System.Drawing.Size(1024, 636)
        Me.panAvailableBackups.TabIndex = 1
        '
        'grdBackups
        '
        Me.grdBackups.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdBackups.DataView = Nothing
        Me.grdBackups.DeleteButton = True
        Me.grdBackups.DeleteExecute = False
        Me.grdBackups.Editable = CType((JalnoRen.SasControls.GridEditOptions.AllowUpdate Or JalnoRen.SasControls.GridEditOptions.AllowDelete), JalnoRen.SasControls.GridEditOptions)
        Me.grdBackups.Location = New System.Drawing.Point(3, 73)
        Me.grdBackups.Name = "grdBackups"
        Me.grdBackups.Size = New System.Drawing.Size(1018, 560)
        Me.grdBackups.SortColumns = 0
        Me.grdBackups.TabIndex = 2
        Me.grdBackups.Text = "Available Backups"
        '
        'txtShare
        '
        Me.txtShare.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtShare.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtShare.LabelText = "Path to Shared Backup Folder"
        Me.txtShare.Location = New System.Drawing.Point(11, 14)
        Me.txtShare.MaxLength = 1000
        Me.txtShare.Name = "txtShare"
        Me.txtShare.SasForm = Me
        Me.txtShare.SearchImage = JalnoRen.SasControls.SearchImages.Browse
        Me.txtShare.SearchPerform = False
        Me.txtShare.Size = New System.Drawing.Size(999, 22)
        Me.txtShare.TabIndex = 0
        Me.txtShare.TextBoxLocation = New System.Drawing.Point(160, 0)
        Me.txtShare.ToolTipOverride = "Directory"
        '
        'txtLocalPath
        '
        Me.txtLocalPath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtLocalPath.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtLocalPath.LabelText = "Local/External Backup Copies"
        Me.txtLocalPath.Location = New System.Drawing.Point(10, 36)
        Me.txtLocalPath.MaxLength = 1000
        Me.txtLocalPath.Name = "txtLocalPath"
        Me.txtLocalPath.SasForm = Me
        Me.txtLocalPath.SearchImage = JalnoRen.SasControls.SearchImages.Browse
        Me.txtLocalPath.SearchPerform = False
        Me.txtLocalPath.Size = New System.Drawing.Size(999, 22)
        Me.txtLocalPath.TabIndex = 1
        Me.txtLocalPath.TextBoxLocation = New System.Drawing.Point(160, 0)
        Me.txtLocalPath.ToolTipOverride = "Directory"
        '
        'tpConnections
        '
        Me.tpConnections.Controls.Add(Me.grdConnections)
        Me.tpConnections.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpConnections.Name = "tpConnections"
        Me.tpConnections.Size = New System.Drawing.Size(1024, 636)
        '
        'grdConnections
        '
        Me.grdConnections.DataView = Nothing
        Me.grdConnections.DeleteButton = True
        Me.grdConnections.DeleteExecute = False
        Me.grdConnections.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdConnections.Editable = CType((JalnoRen.SasControls.GridEditOptions.AllowUpdate Or JalnoRen.SasControls.GridEditOptions.AllowDelete), JalnoRen.SasControls.GridEditOptions)
        Me.grdConnections.Location = New System.Drawing.Point(0, 0)
        Me.grdConnections.Name = "grdConnections"
        Me.grdConnections.Size = New System.Drawing.Size(1024, 636)
        Me.grdConnections.SortColumns = 0
        Me.grdConnections.TabIndex = 0
        Me.grdConnections.Text = "Current Connections"
        '
        'tpHistory
        '
        Me.tpHistory.Controls.Add(Me.splHistory)
        Me.tpHistory.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpHistory.Name = "tpHistory"
        Me.tpHistory.Size = New System.Drawing.Size(1024, 636)
        '
        'splHistory
        '
        Me.splHistory.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splHistory.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splHistory.Location = New System.Drawing.Point(0, 0)
        Me.splHistory.Name = "splHistory"
        Me.splHistory.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splHistory.Panel1
        '
        Me.splHistory.Panel1.Controls.Add(Me.grdHistory)
        '
        'splHistory.Panel2
        '
        Me.splHistory.Panel2.Controls.Add(Me.grdRestoreHistory)
        Me.splHistory.SasForm = Nothing
        Me.splHistory.Size = New System.Drawing.Size(1024, 636)
        Me.splHistory.SplitterDistance = 318
        Me.splHistory.TabIndex = 0
        Me.splHistory.TabStop = False
        '
        'grdHistory
        '
        Me.grdHistory.DataView = Nothing
        Me.grdHistory.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdHistory.Editable = JalnoRen.SasControls.GridEditOptions.AllowAdd
        Me.grdHistory.EditableGrid = False
        Me.grdHistory.Location = New System.Drawing.Point(0, 0)
        Me.grdHistory.Name = "grdHistory"
        Me.grdHistory.Size = New System.Drawing.Size(1020, 314)
        Me.grdHistory.SortColumns = 0
        Me.grdHistory.TabIndex = 0
        Me.grdHistory.Text = "Backup History"
        '
        'grdRestoreHistory
        '
        Me.grdRestoreHistory.DataView = Nothing
        Me.grdRestoreHistory.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdRestoreHistory.Editable = JalnoRen.SasControls.GridEditOptions.AllowAdd
        Me.grdRestoreHistory.EditableGrid = False
        Me.grdRestoreHistory.Location = New System.Drawing.Point(0, 0)
        Me.grdRestoreHistory.Name = "grdRestoreHistory"
        Me.grdRestoreHistory.Size = New System.Drawing.Size(1020, 310)
        Me.grdRestoreHistory.SortColumns = 0
        Me.grdRestoreHistory.TabIndex = 1
        Me.grdRestoreHistory.Text = "Restore History"
        '
        'tpMaintenance
        '
        Me.tpMaintenance.Controls.Add(Me.splMaint)
        Me.tpMaintenance.Location = New System.Drawing.Point(1, 23)
        Me.tpMaintenance.Name = "tpMaintenance"
        Me.tpMaintenance.Size = New System.Drawing.Size(1024, 636)
        '
        'splMaint
        '
        Me.splMaint.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splMaint.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splMaint.Location = New System.Drawing.Point(0, 0)
        Me.splMaint.Name = "splMaint"
        Me.splMaint.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splMaint.Panel1
        '
        Me.splMaint.Panel1.Controls.Add(Me.panTop)
        '
        'splMaint.Panel2
        '
        Me.splMaint.Panel2.Controls.Add(Me.grdResults)
        Me.splMaint.Panel2Collapsed = True
        Me.splMaint.SasForm = Nothing
        Me.splMaint.Size = New System.Drawing.Size(1024, 636)
        Me.splMaint.SplitterDistance = 318
        Me.splMaint.TabIndex = 0
        Me.splMaint.TabStop = False
        '
        'panTop
        '
        Me.panTop.Controls.Add(Me.btnCopyFile)
        Me.panTop.Controls.Add(Me.txtFileToCopy)
        Me.panTop.Controls.Add(Me.txtDatabaseName)
        Me.panTop.Controls.Add(Me.lblReindex)
        Me.panTop.Controls.Add(Me.btnScript)
        Me.panTop.Controls.Add(Me.btnReindex)
        Me.panTop.Controls.Add(Me.txtScript)
        Me.panTop.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panTop.Location = New System.Drawing.Point(0, 0)
        Me.panTop.Name = "panTop"
        Me.panTop.Size = New System.Drawing.Size(1020, 632)
        Me.panTop.TabIndex = 0
        '
        'txtDatabaseName
        '
        Me.txtDatabaseName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDatabaseName.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDatabaseName.LabelText = "Database Name"
        Me.txtDatabaseName.Location = New System.Drawing.Point(14, 15)
        Me.txtDatabaseName.MaxLength = 1000
        Me.txtDatabaseName.Name = "txtDatabaseName"
        Me.txtDatabaseName.Required = True
        Me.txtDatabaseName.SasForm = Me
        Me.txtDatabaseName.SearchPerform = False
        Me.txtDatabaseName.Size = New System.Drawing.Size(959, 22)
        Me.txtDatabaseName.TabIndex = 0
        Me.txtDatabaseName.TextBoxLocation = New System.Drawing.Point(135, 0)
        '
        'lblReindex
        '
        Me.lblReindex.AutoSize = True
        Me.lblReindex.Location = New System.Drawing.Point(14, 86)
        Me.lblReindex.Name = "lblReindex"
        Me.lblReindex.Size = New System.Drawing.Size(95, 13)
        Me.lblReindex.TabIndex = 0
        Me.lblReindex.Text = "Reindex Database"
        '
        'btnScript
        '
        Me.btnScript.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnScript.ImageKey = "lightning"
        Me.btnScript.ImageList = Me.imgList
        Me.btnScript.Location = New System.Drawing.Point(983, 37)
        Me.btnScript.Name = "btnScript"
        Me.btnScript.Size = New System.Drawing.Size(21, 21)
        Me.btnScript.TabIndex = 2
        UltraToolTipInfo1.ToolTipText = "Execute"
        Me.ttManager.SetUltraToolTip(Me.btnScript, UltraToolTipInfo1)
        Me.btnScript.UseVisualStyleBackColor = True
        '
        'btnReindex
        '
        Me.btnReindex.ImageKey = "lightning"
        Me.btnReindex.ImageList = Me.imgList
        Me.btnReindex.Location = New System.Drawing.Point(149, 81)
        Me.btnReindex.Name = "btnReindex"
        Me.btnReindex.Size = New System.Drawing.Size(22, 22)
        Me.btnReindex.TabIndex = 5
        UltraToolTipInfo2.ToolTipText = "Execute"
        Me.ttManager.SetUltraToolTip(Me.btnReindex, UltraToolTipInfo2)
        Me.btnReindex.UseVisualStyleBackColor = True
        '
        'txtScript
        '
        Me.txtScript.AllowDrop = True
        Me.txtScript.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtScript.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtScript.LabelText = "Execute Script"
        Me.txtScript.Location = New System.Drawing.Point(14, 37)
        Me.txtScript.MaxLength = 1000
        Me.txtScript.Name = "txtScript"
        Me.txtScript.SasForm = Me
        Me.txtScript.SearchPerform = False
        Me.txtScript.Size = New System.Drawing.Size(959, 22)
        Me.txtScript.TabIndex = 1
        Me.txtScript.TextBoxLocation = New System.Drawing.Point(135, 0)
        '
        'grdResults
        '
        Me.grdResults.DataView = Nothing
        Me.grdResults.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.grdResults.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.grdResults.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdResults.Editable = JalnoRen.SasControls.GridEditOptions.AllowAdd
        Me.grdResults.EditableGrid = False
        Me.grdResults.Location = New System.Drawing.Point(0, 0)
        Me.grdResults.Name = "grdResults"
        Me.grdResults.Size = New System.Drawing.Size(146, 42)
        Me.grdResults.TabIndex = 0
        Me.grdResults.Text = "Results"
        '
        'tpRestore
        '
        Me.tpRestore.Controls.Add(Me.panRestore)
        Me.tpRestore.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpRestore.Name = "tpRestore"
        Me.tpRestore.Size = New System.Drawing.Size(1024, 636)
        '
        'panRestore
        '
        Me.panRestore.Controls.Add(Me.txtComment)
        Me.panRestore.Controls.Add(Me.grdRestores)
        Me.panRestore.Controls.Add(Me.txtRestore)
        Me.panRestore.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panRestore.Location = New System.Drawing.Point(0, 0)
        Me.panRestore.Name = "panRestore"
        Me.panRestore.Size = New System.Drawing.Size(1024, 636)
        Me.panRestore.TabIndex = 0
        '
        'txtComment
        '
        Me.txtComment.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtComment.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtComment.LabelText = "Comment"
        Me.txtComment.Location = New System.Drawing.Point(12, 33)
        Me.txtComment.MaxLength = 1000
        Me.txtComment.Name = "txtComment"
        Me.txtComment.Required = True
        Me.txtComment.SasForm = Me
        Me.txtComment.SearchImage = JalnoRen.SasControls.SearchImages.Edit
        Me.txtComment.Size = New System.Drawing.Size(992, 22)
        Me.txtComment.TabIndex = 1
        Me.txtComment.TextBoxLocation = New System.Drawing.Point(120, 0)
        '
        'grdRestores
        '
        Me.grdRestores.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdRestores.DataView = Nothing
        Me.grdRestores.Editable = JalnoRen.SasControls.GridEditOptions.AllowAdd
        Me.grdRestores.EditableGrid = False
        Me.grdRestores.GridStyle = JalnoRen.SasControls.SuGrid.GridStyles.Single
        Me.grdRestores.Location = New System.Drawing.Point(3, 69)
        Me.grdRestores.Name = "grdRestores"
        Me.grdRestores.Size = New System.Drawing.Size(1021, 564)
        Me.grdRestores.SortColumns = 0
        Me.grdRestores.TabIndex = 2
        Me.grdRestores.Text = "Available Backups"
        '
        'txtRestore
        '
        Me.txtRestore.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRestore.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtRestore.LabelText = "Backup to Restore"
        Me.txtRestore.Location = New System.Drawing.Point(12, 11)
        Me.txtRestore.MaxLength = 1000
        Me.txtRestore.Name = "txtRestore"
        Me.txtRestore.SasForm = Me
        Me.txtRestore.SearchPerform = False
        Me.txtRestore.Size = New System.Drawing.Size(992, 22)
        Me.txtRestore.TabIndex = 0
        Me.txtRestore.TextBoxLocation = New System.Drawing.Point(120, 0)
        '
        'tpUpdateDBs
        '
        Me.tpUpdateDBs.Controls.Add(Me.tsVendorGroups)
        Me.tpUpdateDBs.Controls.Add(Me.grdDatabases)
        Me.tpUpdateDBs.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpUpdateDBs.Name = "tpUpdateDBs"
        Me.tpUpdateDBs.Size = New System.Drawing.Size(1024, 636)
        '
        'tsVendorGroups
        '
        Me.tsVendorGroups.AutoSize = False
        Me.tsVendorGroups.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbSelectAll, Me.tsSep1, Me.tsbUnselectAll, Me.tsSep2})
        Me.tsVendorGroups.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.tsVendorGroups.Location = New System.Drawing.Point(0, 0)
        Me.tsVendorGroups.Name = "tsVendorGroups"
        Me.tsVendorGroups.Size = New System.Drawing.Size(1024, 24)
        Me.tsVendorGroups.TabIndex = 6
        '
        'tsbSelectAll
        '
        Me.tsbSelectAll.AutoToolTip = False
        Me.tsbSelectAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbSelectAll.Image = CType(resources.GetObject("tsbSelectAll.Image"), System.Drawing.Image)
        Me.tsbSelectAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbSelectAll.Name = "tsbSelectAll"
        Me.tsbSelectAll.Size = New System.Drawing.Size(59, 21)
        Me.tsbSelectAll.Text = "Select All"
        '
        'tsSep1
        '
        Me.tsSep1.Name = "tsSep1"
        Me.tsSep1.Size = New System.Drawing.Size(6, 24)
        '
        'tsbUnselectAll
        '
        Me.tsbUnselectAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbUnselectAll.Image = CType(resources.GetObject("tsbUnselectAll.Image"), System.Drawing.Image)
        Me.tsbUnselectAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbUnselectAll.Name = "tsbUnselectAll"
        Me.tsbUnselectAll.Size = New System.Drawing.Size(73, 21)
        Me.tsbUnselectAll.Text = "Unselect All"
        '
        'tsSep2
        '
        Me.tsSep2.Name = "tsSep2"
        Me.tsSep2.Size = New System.Drawing.Size(6, 24)
        '
        'grdDatabases
        '
        Me.grdDatabases.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdDatabases.DataView = Nothing
        Me.grdDatabases.Editable = CType((JalnoRen.SasControls.GridEditOptions.AllowUpdate Or JalnoRen.SasControls.GridEditOptions.AllowDelete), JalnoRen.SasControls.GridEditOptions)
        Me.grdDatabases.Location = New System.Drawing.Point(-1, 27)
        Me.grdDatabases.Name = "grdDatabases"
        Me.grdDatabases.SelectAllButton = Me.tsbSelectAll
        Me.grdDatabases.SelectedCheckBox = True
        Me.grdDatabases.Size = New System.Drawing.Size(1025, 612)
        Me.grdDatabases.TabIndex = 5
        Me.grdDatabases.Text = "Databases"
        Me.grdDatabases.UnSelectAllButton = Me.tsbUnselectAll
        '
        'tcMain
        '
        Me.tcMain.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.tcMain.Controls.Add(Me.tpAvailableBackups)
        Me.tcMain.Controls.Add(Me.tpHistory)
        Me.tcMain.Controls.Add(Me.tpMaintenance)
        Me.tcMain.Controls.Add(Me.tpConnections)
        Me.tcMain.Controls.Add(Me.tpRestore)
        Me.tcMain.Controls.Add(Me.tpUpdateDBs)
        Me.tcMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tcMain.Location = New System.Drawing.Point(0, 0)
        Me.tcMain.Name = "tcMain"
        Me.tcMain.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.tcMain.Size = New System.Drawing.Size(1028, 662)
        Me.tcMain.TabIndex = 0
        Tab1.Key = "Backups"
        Tab1.TabPage = Me.tpAvailableBackups
        Tab1.Text = "Available Backups"
        Tab2.Key = "Connections"
        Tab2.TabPage = Me.tpConnections
        Tab2.Text = "Current Connections"
        Tab3.Key = "History"
        Tab3.TabPage = Me.tpHistory
        Tab3.Text = "History"
        Tab4.Key = "Maintenance"
        Tab4.TabPage = Me.tpMaintenance
        Tab4.Text = "Maintenance"
        Tab5.Key = "Restore"
        Tab5.TabPage = Me.tpRestore
        Tab5.Text = "Restore"
        Tab6.Key = "UpdateDBs"
        Tab6.TabPage = Me.tpUpdateDBs
        Tab6.Text = "Update DBs"
        Tab6.Visible = False
        Me.tcMain.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {Tab1, Tab2, Tab3, Tab4, Tab5, Tab6})
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(1024, 636)
        '
        'btnCopyFile
        '
        Me.btnCopyFile.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCopyFile.ImageKey = "lightning"
        Me.btnCopyFile.ImageList = Me.imgList
        Me.btnCopyFile.Location = New System.Drawing.Point(983, 59)
        Me.btnCopyFile.Name = "btnCopyFile"
        Me.btnCopyFile.Size = New System.Drawing.Size(21, 21)
        Me.btnCopyFile.TabIndex = 4
        UltraToolTipInfo3.ToolTipText = "Execute"
        Me.ttManager.SetUltraToolTip(Me.btnCopyFile, UltraToolTipInfo3)
        Me.btnCopyFile.UseVisualStyleBackColor = True
        '
        'txtFileToCopy
        '
        Me.txtFileToCopy.AllowDrop = True
        Me.txtFileToCopy.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFileToCopy.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFileToCopy.LabelText = "File to Copy"
        Me.txtFileToCopy.Location = New System.Drawing.Point(14, 59)
        Me.txtFileToCopy.MaxLength = 1000
        Me.txtFileToCopy.Name = "txtFileToCopy"
        Me.txtFileToCopy.SasForm = Me
        Me.txtFileToCopy.SearchPerform = False
        Me.txtFileToCopy.Size = New System.Drawing.Size(959, 22)
        Me.txtFileToCopy.TabIndex = 3
        Me.txtFileToCopy.TextBoxLocation = New System.Drawing.Point(135, 0)
        '
        'frmSuDbUtilities
        '
        Me.ClientSize = New System.Drawing.Size(1028, 732)
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        Me.HelpPrefix = "SAS"
        Me.Name = "frmSuDbUtilities"
        Me.Text = "Database Utilities"
        CType(Me.barMenu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SasBaseForm_Fill_Panel.ResumeLayout(False)
        CType(Me.sbStatus, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpAvailableBackups.ResumeLayout(False)
        Me.panAvailableBackups.ResumeLayout(False)
        CType(Me.grdBackups, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpConnections.ResumeLayout(False)
        CType(Me.grdConnections, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpHistory.ResumeLayout(False)
        Me.splHistory.Panel1.ResumeLayout(False)
        Me.splHistory.Panel2.ResumeLayout(False)
        Me.splHistory.ResumeLayout(False)
        CType(Me.grdHistory, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdRestoreHistory, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpMaintenance.ResumeLayout(False)
        Me.splMaint.Panel1.ResumeLayout(False)
        Me.splMaint.Panel2.ResumeLayout(False)
        Me.splMaint.ResumeLayout(False)
        Me.panTop.ResumeLayout(False)
        Me.panTop.PerformLayout()
        CType(Me.grdResults, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpRestore.ResumeLayout(False)
        Me.panRestore.ResumeLayout(False)
        CType(Me.grdRestores, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpUpdateDBs.ResumeLayout(False)
        Me.tsVendorGroups.ResumeLayout(False)
        Me.tsVendorGroups.PerformLayout()
        CType(Me.grdDatabases, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tcMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tcMain.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tcMain As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents tpAvailableBackups As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents tpHistory As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents tpMaintenance As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents panAvailableBackups As System.Windows.Forms.Panel
    Friend WithEvents grdBackups As JalnoRen.SasControls.SuGrid
    Friend WithEvents txtShare As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtLocalPath As JalnoRen.SasControls.SUEntry
    Friend WithEvents grdHistory As JalnoRen.SasControls.SuGrid
    Friend WithEvents tpConnections As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents grdConnections As JalnoRen.SasControls.SuGrid
    Friend WithEvents tpRestore As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents panRestore As System.Windows.Forms.Panel
    Friend WithEvents grdRestores As JalnoRen.SasControls.SuGrid
    Friend WithEvents txtRestore As JalnoRen.SasControls.SUEntry
    Friend WithEvents splHistory As JalnoRen.SasControls.suSplitter
    Friend WithEvents grdRestoreHistory As JalnoRen.SasControls.SuGrid
    Friend WithEvents txtComment As JalnoRen.SasControls.SUEntry
    Friend WithEvents panTop As System.Windows.Forms.Panel
    Friend WithEvents btnReindex As System.Windows.Forms.Button
    Friend WithEvents txtScript As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtDatabaseName As JalnoRen.SasControls.SUEntry
    Friend WithEvents lblReindex As System.Windows.Forms.Label
    Friend WithEvents btnScript As System.Windows.Forms.Button
    Friend WithEvents splMaint As JalnoRen.SasControls.suSplitter
    Friend WithEvents grdResults As JalnoRen.SasControls.SuGrid
    Friend WithEvents tpUpdateDBs As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents tsVendorGroups As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbSelectAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsSep1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbUnselectAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsSep2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents grdDatabases As JalnoRen.SasControls.SuGrid
    Friend WithEvents btnCopyFile As System.Windows.Forms.Button
    Friend WithEvents txtFileToCopy As JalnoRen.SasControls.SUEntry

End Class
