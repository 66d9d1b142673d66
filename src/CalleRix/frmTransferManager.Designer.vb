<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmTransferManager

#Region " Windows Form Designer generated code "

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTransferManager))
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("SortToolbar")
        Dim UltraToolbar2 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("ItemListToolBar")
        Dim UltraToolbar3 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("SearchToolbar")
        Me.splMain = New JalnoRen.SasControls.suSplitter
        Me.btnViewDoc = New System.Windows.Forms.Button
        Me.lblNoUpdatesAvailable = New System.Windows.Forms.Label
        Me.grdUpdates = New JalnoRen.SasControls.SuGrid
        Me.btnDownloadFile = New System.Windows.Forms.Button
        Me.proStatus = New System.Windows.Forms.ProgressBar
        Me.lnkUsTime = New System.Windows.Forms.LinkLabel
        Me.saveDialog = New System.Windows.Forms.SaveFileDialog
        Me.downloadTimer = New System.Windows.Forms.Timer(Me.components)
        CType(Me.barMenu, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SasBaseForm_Fill_Panel.SuspendLayout()
        Me.splMain.Panel1.SuspendLayout()
        Me.splMain.Panel2.SuspendLayout()
        Me.splMain.SuspendLayout()
        CType(Me.grdUpdates, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'barMenu
        '
        Me.barMenu.MenuSettings.ForceSerialization = True
        Me.barMenu.ToolbarSettings.ForceSerialization = True
        Me.barMenu.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1, UltraToolbar2, UltraToolbar3})
        '
        'SasBaseForm_Fill_Panel
        '
        Me.SasBaseForm_Fill_Panel.Controls.Add(Me.lnkUsTime)
        Me.SasBaseForm_Fill_Panel.Controls.Add(Me.splMain)
        '
        '_SasBaseForm_Toolbars_Dock_Area_Left
        '
        Me._SasBaseForm_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 22)
        Me._SasBaseForm_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 310)
        '
        '_SasBaseForm_Toolbars_Dock_Area_Right
        '
        Me._SasBaseForm_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(608, 22)
        Me._SasBaseForm_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 310)
        '
        '_SasBaseForm_Toolbars_Dock_Area_Top
        '
        Me._SasBaseForm_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(608, 22)
        '
        '_SasBaseForm_Toolbars_Dock_Area_Bottom
        '
        Me._SasBaseForm_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 332)
        Me._SasBaseForm_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(608, 28)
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
        '
        'splMain
        '
        Me.splMain.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splMain.Location = New System.Drawing.Point(0, 0)
        Me.splMain.Name = "splMain"
        '
        'splMain.Panel1
        '
        Me.splMain.Panel1.Controls.Add(Me.btnViewDoc)
        Me.splMain.Panel1.Controls.Add(Me.lblNoUpdatesAvailable)
        '
        'splMain.Panel2
        '
        Me.splMain.Panel2.Controls.Add(Me.grdUpdates)
        Me.splMain.Panel2.Controls.Add(Me.btnDownloadFile)
        Me.splMain.Panel2.Controls.Add(Me.proStatus)
        Me.splMain.Size = New System.Drawing.Size(608, 310)
        Me.splMain.SplitterDistance = 293
        Me.splMain.TabIndex = 0
        Me.splMain.TabStop = False
        Me.splMain.Visible = False
        '
        'btnViewDoc
        '
        Me.btnViewDoc.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnViewDoc.Location = New System.Drawing.Point(46, 260)
        Me.btnViewDoc.Name = "btnViewDoc"
        Me.btnViewDoc.Size = New System.Drawing.Size(200, 23)
        Me.btnViewDoc.TabIndex = 0
        Me.btnViewDoc.Text = "View Latest Release Notes"
        '
        'lblNoUpdatesAvailable
        '
        Me.lblNoUpdatesAvailable.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblNoUpdatesAvailable.Location = New System.Drawing.Point(7, 13)
        Me.lblNoUpdatesAvailable.Name = "lblNoUpdatesAvailable"
        Me.lblNoUpdatesAvailable.Size = New System.Drawing.Size(279, 56)
        Me.lblNoUpdatesAvailable.TabIndex = 1
        Me.lblNoUpdatesAvailable.Text = "There are no new updates available. Click button below to view latest release not" & _
            "es."
        '
        'grdUpdates
        '
        Me.grdUpdates.AllowFiltering = True
        Me.grdUpdates.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdUpdates.DataView = Nothing
        Me.grdUpdates.DisplayLayout.AddNewBox.Prompt = "Add ..."
        Me.grdUpdates.DisplayLayout.GroupByBox.Prompt = " "
        Me.grdUpdates.DisplayLayout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.No
        Me.grdUpdates.DisplayLayout.Override.AllowColSizing = Infragistics.Win.UltraWinGrid.AllowColSizing.Synchronized
        Me.grdUpdates.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.False
        Me.grdUpdates.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.False
        Me.grdUpdates.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.grdUpdates.DisplayLayout.Override.NullText = ""
        Me.grdUpdates.DisplayLayout.Override.RowSizing = Infragistics.Win.UltraWinGrid.RowSizing.AutoFree
        Me.grdUpdates.DisplayLayout.Override.TipStyleCell = Infragistics.Win.UltraWinGrid.TipStyle.Hide
        Me.grdUpdates.DisplayLayout.Override.TipStyleRowConnector = Infragistics.Win.UltraWinGrid.TipStyle.Hide
        Me.grdUpdates.DisplayLayout.Override.TipStyleScroll = Infragistics.Win.UltraWinGrid.TipStyle.Hide
        Me.grdUpdates.DisplayLayout.ViewStyle = Infragistics.Win.UltraWinGrid.ViewStyle.SingleBand
        Me.grdUpdates.Editable = JalnoRen.SasControls.GridEditOptions.AllowDelete
        Me.grdUpdates.EditableGrid = False
        Me.grdUpdates.Location = New System.Drawing.Point(0, -2)
        Me.grdUpdates.Name = "grdUpdates"
        Me.grdUpdates.Size = New System.Drawing.Size(309, 218)
        Me.grdUpdates.TabIndex = 0
        Me.grdUpdates.Text = "Update List"
        '
        'btnDownloadFile
        '
        Me.btnDownloadFile.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnDownloadFile.Location = New System.Drawing.Point(52, 245)
        Me.btnDownloadFile.Name = "btnDownloadFile"
        Me.btnDownloadFile.Size = New System.Drawing.Size(192, 24)
        Me.btnDownloadFile.TabIndex = 1
        Me.btnDownloadFile.Text = "Download Latest Release"
        '
        'proStatus
        '
        Me.proStatus.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.proStatus.Location = New System.Drawing.Point(0, 286)
        Me.proStatus.Name = "proStatus"
        Me.proStatus.Size = New System.Drawing.Size(307, 20)
        Me.proStatus.TabIndex = 2
        Me.proStatus.Visible = False
        '
        'lnkUsTime
        '
        Me.lnkUsTime.AutoSize = True
        Me.lnkUsTime.Location = New System.Drawing.Point(12, 282)
        Me.lnkUsTime.Name = "lnkUsTime"
        Me.lnkUsTime.Size = New System.Drawing.Size(202, 13)
        Me.lnkUsTime.TabIndex = 1
        Me.lnkUsTime.TabStop = True
        Me.lnkUsTime.Text = "To check the official US time click here..."
        Me.lnkUsTime.Visible = False
        '
        'frmTransferManager
        '
        Me.ClientSize = New System.Drawing.Size(608, 380)
        Me.Name = "frmTransferManager"
        Me.Text = "Check for Updates"
        CType(Me.barMenu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SasBaseForm_Fill_Panel.ResumeLayout(False)
        Me.SasBaseForm_Fill_Panel.PerformLayout()
        Me.splMain.Panel1.ResumeLayout(False)
        Me.splMain.Panel2.ResumeLayout(False)
        Me.splMain.ResumeLayout(False)
        CType(Me.grdUpdates, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents splMain As JalnoRen.SasControls.suSplitter
    Friend WithEvents proStatus As System.Windows.Forms.ProgressBar
    Friend WithEvents lnkUsTime As System.Windows.Forms.LinkLabel
    Friend WithEvents btnViewDoc As System.Windows.Forms.Button
    Friend WithEvents lblNoUpdatesAvailable As System.Windows.Forms.Label
    Friend WithEvents btnDownloadFile As System.Windows.Forms.Button
    Friend WithEvents saveDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents downloadTimer As System.Windows.Forms.Timer
    Friend WithEvents grdUpdates As JalnoRen.SasControls.SuGrid

#End Region

End Class
