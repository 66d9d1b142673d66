<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFaProcessRoom
    Inherits JalnoRen.GUI.frmFaMaint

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFaProcessRoom))
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab3 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab4 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab5 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab6 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Me.tpLocation = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.tsLocation = New System.Windows.Forms.ToolStrip
        Me.tsbLocationSelectAll = New System.Windows.Forms.ToolStripButton
        Me.tsSep1 = New System.Windows.Forms.ToolStripSeparator
        Me.tsbLocationUnselectAll = New System.Windows.Forms.ToolStripButton
        Me.tsSep2 = New System.Windows.Forms.ToolStripSeparator
        Me.grdUpdateAssetLocation = New JalnoRen.SasControls.SuGrid
        Me.tpCondition = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.tsCondition = New System.Windows.Forms.ToolStrip
        Me.tsbConditionSelectAll = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.tsbConditionUnSelectAll = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.grdCondition = New JalnoRen.SasControls.SuGrid
        Me.tpUndispose = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.tsUndispose = New System.Windows.Forms.ToolStrip
        Me.tsbUndisposeSelectAll = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.tsbUndisposeUnSelectAll = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.grdUndispose = New JalnoRen.SasControls.SuGrid
        Me.tpAdd = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.tpDispose = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.tpComments = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.tcMain = New Infragistics.Win.UltraWinTabControl.UltraTabControl
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
        Me.grdAdd = New JalnoRen.SasControls.SuGrid
        Me.grdDispose = New JalnoRen.SasControls.SuGrid
        Me.grdComments = New JalnoRen.SasControls.SuGrid
        Me.tpLocation.SuspendLayout()
        Me.tsLocation.SuspendLayout()
        CType(Me.grdUpdateAssetLocation, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpCondition.SuspendLayout()
        Me.tsCondition.SuspendLayout()
        CType(Me.grdCondition, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpUndispose.SuspendLayout()
        Me.tsUndispose.SuspendLayout()
        CType(Me.grdUndispose, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpAdd.SuspendLayout()
        Me.tpDispose.SuspendLayout()
        Me.tpComments.SuspendLayout()
        CType(Me.tcMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tcMain.SuspendLayout()
        CType(Me.grdAdd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdDispose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdComments, System.ComponentModel.ISupportInitialize).BeginInit()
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
        'tpLocation
        '
        Me.tpLocation.Controls.Add(Me.tsLocation)
        Me.tpLocation.Controls.Add(Me.grdUpdateAssetLocation)
        Me.tpLocation.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpLocation.Name = "tpLocation"
        Me.tpLocation.Size = New System.Drawing.Size(812, 388)
        '
        'tsLocation
        '
        Me.tsLocation.AutoSize = False
        Me.tsLocation.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbLocationSelectAll, Me.tsSep1, Me.tsbLocationUnselectAll, Me.tsSep2})
        Me.tsLocation.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.tsLocation.Location = New System.Drawing.Point(0, 0)
        Me.tsLocation.Name = "tsLocation"
        Me.tsLocation.Size = New System.Drawing.Size(812, 24)
        Me.tsLocation.TabIndex = 1
        '
        'tsbLocationSelectAll
        '
        Me.tsbLocationSelectAll.AutoToolTip = False
        Me.tsbLocationSelectAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbLocationSelectAll.Image = CType(resources.GetObject("tsbLocationSelectAll.Image"), System.Drawing.Image)
        Me.tsbLocationSelectAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbLocationSelectAll.Name = "tsbLocationSelectAll"
        Me.tsbLocationSelectAll.Size = New System.Drawing.Size(59, 21)
        Me.tsbLocationSelectAll.Text = "Select All"
        '
        'tsSep1
        '
        Me.tsSep1.Name = "tsSep1"
        Me.tsSep1.Size = New System.Drawing.Size(6, 24)
        '
        'tsbLocationUnselectAll
        '
        Me.tsbLocationUnselectAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbLocationUnselectAll.Image = CType(resources.GetObject("tsbLocationUnselectAll.Image"), System.Drawing.Image)
        Me.tsbLocationUnselectAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbLocationUnselectAll.Name = "tsbLocationUnselectAll"
        Me.tsbLocationUnselectAll.Size = New System.Drawing.Size(73, 21)
        Me.tsbLocationUnselectAll.Text = "Unselect All"
        '
        'tsSep2
        '
        Me.tsSep2.Name = "tsSep2"
        Me.tsSep2.Size = New System.Drawing.Size(6, 24)
        '
        'grdUpdateAssetLocation
        '
        Me.grdUpdateAssetLocation.AllowFiltering = True
        Me.grdUpdateAssetLocation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grdUpdateAssetLocation.Cursor = System.Windows.Forms.Cursors.Default
        Me.grdUpdateAssetLocation.DataTableName = NortaNix.SU.Tables.FixedAssets
        Me.grdUpdateAssetLocation.DataView = Nothing
        Me.grdUpdateAssetLocation.Editable = JalnoRen.SasControls.GridEditOptions.DirectEdit
        Me.grdUpdateAssetLocation.Location = New System.Drawing.Point(0, 24)
        Me.grdUpdateAssetLocation.Name = "grdUpdateAssetLocation"
        Me.grdUpdateAssetLocation.SelectAllButton = Me.tsbLocationSelectAll
        Me.grdUpdateAssetLocation.SelectedCheckBox = True
        Me.grdUpdateAssetLocation.Size = New System.Drawing.Size(812, 364)
        Me.grdUpdateAssetLocation.SortColumns = 0
        Me.grdUpdateAssetLocation.SuDataControl = Me.dcMainDataControl
        Me.grdUpdateAssetLocation.TabIndex = 0
        Me.grdUpdateAssetLocation.Text = "Update Asset Location"
        Me.grdUpdateAssetLocation.UnSelectAllButton = Me.tsbLocationUnselectAll
        '
        'tpCondition
        '
        Me.tpCondition.Controls.Add(Me.tsCondition)
        Me.tpCondition.Controls.Add(Me.grdCondition)
        Me.tpCondition.Enabled = False
        Me.tpCondition.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpCondition.Name = "tpCondition"
        Me.tpCondition.Size = New System.Drawing.Size(812, 388)
        '
        'tsCondition
        '
        Me.tsCondition.AutoSize = False
        Me.tsCondition.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbConditionSelectAll, Me.ToolStripSeparator1, Me.tsbConditionUnSelectAll, Me.ToolStripSeparator2})
        Me.tsCondition.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.tsCondition.Location = New System.Drawing.Point(0, 0)
        Me.tsCondition.Name = "tsCondition"
        Me.tsCondition.Size = New System.Drawing.Size(812, 24)
        Me.tsCondition.TabIndex = 3
        '
        'tsbConditionSelectAll
        '
        Me.tsbConditionSelectAll.AutoToolTip = False
        Me.tsbConditionSelectAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbConditionSelectAll.Image = CType(resources.GetObject("tsbConditionSelectAll.Image"), System.Drawing.Image)
        Me.tsbConditionSelectAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbConditionSelectAll.Name = "tsbConditionSelectAll"
        Me.tsbConditionSelectAll.Size = New System.Drawing.Size(59, 21)
        Me.tsbConditionSelectAll.Text = "Select All"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 24)
        '
        'tsbConditionUnSelectAll
        '
        Me.tsbConditionUnSelectAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbConditionUnSelectAll.Image = CType(resources.GetObject("tsbConditionUnSelectAll.Image"), System.Drawing.Image)
        Me.tsbConditionUnSelectAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbConditionUnSelectAll.Name = "tsbConditionUnSelectAll"
        Me.tsbConditionUnSelectAll.Size = New System.Drawing.Size(73, 21)
        Me.tsbConditionUnSelectAll.Text = "Unselect All"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 24)
        '
        'grdCondition
        '
        Me.grdCondition.AllowFiltering = True
        Me.grdCondition.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grdCondition.Cursor = System.Windows.Forms.Cursors.Default
        Me.grdCondition.DataTableName = NortaNix.SU.Tables.FixedAssets
        Me.grdCondition.DataView = Nothing
        Me.grdCondition.Editable = JalnoRen.SasControls.GridEditOptions.DirectEdit
        Me.grdCondition.Location = New System.Drawing.Point(0, 24)
        Me.grdCondition.Name = "grdCondition"
        Me.grdCondition.SelectAllButton = Me.tsbConditionSelectAll
        Me.grdCondition.SelectedCheckBox = True
        Me.grdCondition.Size = New System.Drawing.Size(812, 364)
        Me.grdCondition.SortColumns = 0
        Me.grdCondition.SuDataControl = Me.dcMainDataControl
        Me.grdCondition.TabIndex = 2
        Me.grdCondition.Text = "Update Asset Condition"
        Me.grdCondition.UnSelectAllButton = Me.tsbConditionUnSelectAll
        '
        'tpUndispose
        '
        Me.tpUndispose.Controls.Add(Me.tsUndispose)
        Me.tpUndispose.Controls.Add(Me.grdUndispose)
        Me.tpUndispose.Enabled = False
        Me.tpUndispose.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpUndispose.Name = "tpUndispose"
        Me.tpUndispose.Size = New System.Drawing.Size(812, 388)
        '
        'tsUndispose
        '
        Me.tsUndispose.AutoSize = False
        Me.tsUndispose.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbUndisposeSelectAll, Me.ToolStripSeparator3, Me.tsbUndisposeUnSelectAll, Me.ToolStripSeparator4})
        Me.tsUndispose.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.tsUndispose.Location = New System.Drawing.Point(0, 0)
        Me.tsUndispose.Name = "tsUndispose"
        Me.tsUndispose.Size = New System.Drawing.Size(812, 24)
        Me.tsUndispose.TabIndex = 5
        '
        'tsbUndisposeSelectAll
        '
        Me.tsbUndisposeSelectAll.AutoToolTip = False
        Me.tsbUndisposeSelectAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbUndisposeSelectAll.Image = CType(resources.GetObject("tsbUndisposeSelectAll.Image"), System.Drawing.Image)
        Me.tsbUndisposeSelectAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbUndisposeSelectAll.Name = "tsbUndisposeSelectAll"
        Me.tsbUndisposeSelectAll.Size = New System.Drawing.Size(59, 21)
        Me.tsbUndisposeSelectAll.Text = "Select All"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 24)
        '
        'tsbUndisposeUnSelectAll
        '
        Me.tsbUndisposeUnSelectAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbUndisposeUnSelectAll.Image = CType(resources.GetObject("tsbUndisposeUnSelectAll.Image"), System.Drawing.Image)
        Me.tsbUndisposeUnSelectAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbUndisposeUnSelectAll.Name = "tsbUndisposeUnSelectAll"
        Me.tsbUndisposeUnSelectAll.Size = New System.Drawing.Size(73, 21)
        Me.tsbUndisposeUnSelectAll.Text = "Unselect All"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 24)
        '
        'grdUndispose
        '
        Me.grdUndispose.AllowFiltering = True
        Me.grdUndispose.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grdUndispose.Cursor = System.Windows.Forms.Cursors.Default
        Me.grdUndispose.DataTableName = NortaNix.SU.Tables.FixedAssets
        Me.grdUndispose.DataView = Nothing
        Me.grdUndispose.Editable = JalnoRen.SasControls.GridEditOptions.DirectEdit
        Me.grdUndispose.Location = New System.Drawing.Point(0, 24)
        Me.grdUndispose.Name = "grdUndispose"
        Me.grdUndispose.SelectAllButton = Me.tsbUndisposeSelectAll
        Me.grdUndispose.SelectedCheckBox = True
        Me.grdUndispose.Size = New System.Drawing.Size(812, 364)
        Me.grdUndispose.SortColumns = 0
        Me.grdUndispose.SuDataControl = Me.dcMainDataControl
        Me.grdUndispose.TabIndex = 4
        Me.grdUndispose.Text = "Undispose Assets (No GL)"
        Me.grdUndispose.UnSelectAllButton = Me.tsbUndisposeUnSelectAll
        '
        'tpAdd
        '
        Me.tpAdd.Controls.Add(Me.grdAdd)
        Me.tpAdd.Enabled = False
        Me.tpAdd.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpAdd.Name = "tpAdd"
        Me.tpAdd.Size = New System.Drawing.Size(812, 388)
        '
        'tpDispose
        '
        Me.tpDispose.Controls.Add(Me.grdDispose)
        Me.tpDispose.Enabled = False
        Me.tpDispose.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpDispose.Name = "tpDispose"
        Me.tpDispose.Size = New System.Drawing.Size(812, 388)
        '
        'tpComments
        '
        Me.tpComments.Controls.Add(Me.grdComments)
        Me.tpComments.Location = New System.Drawing.Point(1, 23)
        Me.tpComments.Name = "tpComments"
        Me.tpComments.Size = New System.Drawing.Size(812, 388)
        '
        'tcMain
        '
        Me.tcMain.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.tcMain.Controls.Add(Me.tpLocation)
        Me.tcMain.Controls.Add(Me.tpCondition)
        Me.tcMain.Controls.Add(Me.tpUndispose)
        Me.tcMain.Controls.Add(Me.tpAdd)
        Me.tcMain.Controls.Add(Me.tpDispose)
        Me.tcMain.Controls.Add(Me.tpComments)
        Me.tcMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tcMain.Location = New System.Drawing.Point(0, 44)
        Me.tcMain.Name = "tcMain"
        Me.tcMain.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.tcMain.Size = New System.Drawing.Size(816, 414)
        Me.tcMain.TabIndex = 0
        UltraTab1.Key = "Location"
        UltraTab1.TabPage = Me.tpLocation
        UltraTab1.Text = "Update Asset Location"
        UltraTab2.Key = "Condition"
        UltraTab2.TabPage = Me.tpCondition
        UltraTab2.Text = "Update Asset Condition"
        UltraTab3.Key = "Undispose"
        UltraTab3.TabPage = Me.tpUndispose
        UltraTab3.Text = "Undispose Assets (No GL)"
        UltraTab4.Key = "Add"
        UltraTab4.TabPage = Me.tpAdd
        UltraTab4.Text = "Add Assets"
        UltraTab5.Key = "Dispose"
        UltraTab5.TabPage = Me.tpDispose
        UltraTab5.Text = "Dispose Assets"
        UltraTab6.Key = "Comments"
        UltraTab6.TabPage = Me.tpComments
        UltraTab6.Text = "View Comments"
        Me.tcMain.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab2, UltraTab3, UltraTab4, UltraTab5, UltraTab6})
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(812, 388)
        '
        'grdAdd
        '
        Me.grdAdd.AllowFiltering = True
        Me.grdAdd.Cursor = System.Windows.Forms.Cursors.Default
        Me.grdAdd.DataTableName = NortaNix.SU.Tables.FixedAssets
        Me.grdAdd.DataView = Nothing
        Me.grdAdd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdAdd.Editable = JalnoRen.SasControls.GridEditOptions.None
        Me.grdAdd.EditableGrid = False
        Me.grdAdd.Location = New System.Drawing.Point(0, 0)
        Me.grdAdd.Name = "grdAdd"
        Me.grdAdd.Size = New System.Drawing.Size(812, 388)
        Me.grdAdd.SortColumns = 0
        Me.grdAdd.SuDataControl = Me.dcMainDataControl
        Me.grdAdd.TabIndex = 0
        Me.grdAdd.Text = "Add Assets"
        '
        'grdDispose
        '
        Me.grdDispose.AllowFiltering = True
        Me.grdDispose.Cursor = System.Windows.Forms.Cursors.Default
        Me.grdDispose.DataTableName = NortaNix.SU.Tables.FixedAssets
        Me.grdDispose.DataView = Nothing
        Me.grdDispose.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdDispose.Editable = JalnoRen.SasControls.GridEditOptions.None
        Me.grdDispose.EditableGrid = False
        Me.grdDispose.Location = New System.Drawing.Point(0, 0)
        Me.grdDispose.Name = "grdDispose"
        Me.grdDispose.Size = New System.Drawing.Size(812, 388)
        Me.grdDispose.SortColumns = 0
        Me.grdDispose.SuDataControl = Me.dcMainDataControl
        Me.grdDispose.TabIndex = 0
        Me.grdDispose.Text = "Dispose Assets"
        '
        'grdComments
        '
        Me.grdComments.AllowFiltering = True
        Me.grdComments.Cursor = System.Windows.Forms.Cursors.Default
        Me.grdComments.DataTableName = NortaNix.SU.Tables.FixedAssets
        Me.grdComments.DataView = Nothing
        Me.grdComments.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdComments.Editable = JalnoRen.SasControls.GridEditOptions.None
        Me.grdComments.EditableGrid = False
        Me.grdComments.Location = New System.Drawing.Point(0, 0)
        Me.grdComments.Name = "grdComments"
        Me.grdComments.Size = New System.Drawing.Size(812, 388)
        Me.grdComments.SortColumns = 0
        Me.grdComments.SuDataControl = Me.dcMainDataControl
        Me.grdComments.TabIndex = 0
        Me.grdComments.Text = "View Comments"
        '
        'frmFaProcessRoom
        '
        Me.ClientSize = New System.Drawing.Size(816, 506)
        Me.Controls.Add(Me.tcMain)
        Me.Name = "frmFaProcessRoom"
        Me.ShowRepeatBar = False
        Me.TabControl = Me.tcMain
        Me.Text = "Process Room Inventory"
        Me.Controls.SetChildIndex(Me.tcMain, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.tpLocation.ResumeLayout(False)
        Me.tsLocation.ResumeLayout(False)
        Me.tsLocation.PerformLayout()
        CType(Me.grdUpdateAssetLocation, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpCondition.ResumeLayout(False)
        Me.tsCondition.ResumeLayout(False)
        Me.tsCondition.PerformLayout()
        CType(Me.grdCondition, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpUndispose.ResumeLayout(False)
        Me.tsUndispose.ResumeLayout(False)
        Me.tsUndispose.PerformLayout()
        CType(Me.grdUndispose, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpAdd.ResumeLayout(False)
        Me.tpDispose.ResumeLayout(False)
        Me.tpComments.ResumeLayout(False)
        CType(Me.tcMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tcMain.ResumeLayout(False)
        CType(Me.grdAdd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdDispose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdComments, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tcMain As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents tpLocation As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents tpCondition As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents tpUndispose As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents tpAdd As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents tpDispose As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents tpComments As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents grdUpdateAssetLocation As JalnoRen.SasControls.SuGrid
    Friend WithEvents tsLocation As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbLocationSelectAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsSep1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbLocationUnselectAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsSep2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsCondition As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbConditionSelectAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbConditionUnSelectAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents grdCondition As JalnoRen.SasControls.SuGrid
    Friend WithEvents tsUndispose As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbUndisposeSelectAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbUndisposeUnSelectAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents grdUndispose As JalnoRen.SasControls.SuGrid
    Friend WithEvents grdAdd As JalnoRen.SasControls.SuGrid
    Friend WithEvents grdDispose As JalnoRen.SasControls.SuGrid
    Friend WithEvents grdComments As JalnoRen.SasControls.SuGrid
End Class
