<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated(), Global.System.CLSCompliant(False)> _
Partial Class frmFaMoveAssets
  Inherits JalnoRen.GUI.frmFaMaint

  'Form overrides dispose to clean up the component list.
  <System.Diagnostics.DebuggerNonUserCode()> _
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    If disposing AndAlso components IsNot Nothing Then
      components.Dispose()
    End If
    MyBase.Dispose(disposing)
  End Sub
  Friend WithEvents splMain As JalnoRen.SasControls.suSplitter
  Friend WithEvents txtRoomKey As JalnoRen.SasControls.SuComboEntry
  Friend WithEvents grdAssets As JalnoRen.SasControls.SuGrid
  Friend WithEvents tsbSelectAll As System.Windows.Forms.ToolStripButton
  Friend WithEvents tsbUnselectAll As System.Windows.Forms.ToolStripButton
  Friend WithEvents tsSelect As System.Windows.Forms.ToolStrip
  Friend WithEvents tsSep1 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents tsSep2 As System.Windows.Forms.ToolStripSeparator

  'Required by the Windows Form Designer
  Private components As System.ComponentModel.IContainer

  'NOTE: The following procedure is required by the Windows Form Designer
  'It can be modified using the Windows Form Designer.  
  'Do not modify it using the code editor.
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFaMoveAssets))
    Me.splMain = New JalnoRen.SasControls.suSplitter
    Me.txtRoomKey = New JalnoRen.SasControls.SuComboEntry
    Me.grdAssets = New JalnoRen.SasControls.SuGrid
    Me.tsbSelectAll = New System.Windows.Forms.ToolStripButton
    Me.tsbUnselectAll = New System.Windows.Forms.ToolStripButton
    Me.tsSelect = New System.Windows.Forms.ToolStrip
    Me.tsSep1 = New System.Windows.Forms.ToolStripSeparator
    Me.tsSep2 = New System.Windows.Forms.ToolStripSeparator
    Me.splMain.Panel1.SuspendLayout()
    Me.splMain.Panel2.SuspendLayout()
    Me.splMain.SuspendLayout()
    CType(Me.grdAssets, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.tsSelect.SuspendLayout()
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
    'splMain
    '
    Me.splMain.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.splMain.Dock = System.Windows.Forms.DockStyle.Fill
    Me.splMain.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
    Me.splMain.Location = New System.Drawing.Point(0, 44)
    Me.splMain.Name = "splMain"
    Me.splMain.Orientation = System.Windows.Forms.Orientation.Horizontal
    '
    'splMain.Panel1
    '
    Me.splMain.Panel1.Controls.Add(Me.txtRoomKey)
    '
    'splMain.Panel2
    '
    Me.splMain.Panel2.Controls.Add(Me.grdAssets)
    Me.splMain.Panel2.Controls.Add(Me.tsSelect)
    Me.splMain.SasForm = Nothing
    Me.splMain.Size = New System.Drawing.Size(695, 455)
    Me.splMain.SplitterDistance = 43
    Me.splMain.TabIndex = 0
    Me.splMain.TabStop = False
    '
    'txtRoomKey
    '
    Me.txtRoomKey.DataFieldName = NortaNix.SU.Fields.intRoomKey
    Me.txtRoomKey.LabelLocation = New System.Drawing.Point(0, 0)
    Me.txtRoomKey.LabelText = "New Room ID"
    Me.txtRoomKey.Location = New System.Drawing.Point(11, 10)
    Me.txtRoomKey.Name = "txtRoomKey"
    Me.txtRoomKey.Required = True
    Me.txtRoomKey.SasForm = Me
    Me.txtRoomKey.Size = New System.Drawing.Size(256, 24)
    Me.txtRoomKey.SuDataControl = Me.dcMainDataControl
    Me.txtRoomKey.TabIndex = 0
    Me.txtRoomKey.TextBoxLocation = New System.Drawing.Point(105, 0)
    Me.txtRoomKey.txtEntryValue = resources.GetObject("txtRoomKey.txtEntryValue")
    '
    'grdAssets
    '
    Me.grdAssets.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Name_Or_Person_Or_Assignment_Or_Room_Or_Tag
    Me.grdAssets.AllowFiltering = True
    Me.grdAssets.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
    Me.grdAssets.DataTableName = NortaNix.SU.Tables.tblFaAsset
    Me.grdAssets.DataView = Nothing
    Me.grdAssets.Editable = JalnoRen.SasControls.GridEditOptions.CanAddDeleteUpdate
    Me.grdAssets.ImageList = Me.imgList
    Me.grdAssets.Location = New System.Drawing.Point(0, 24)
    Me.grdAssets.Name = "grdAssets"
    Me.grdAssets.SelectAllButton = Me.tsbSelectAll
    Me.grdAssets.SelectedCheckBox = True
    Me.grdAssets.Size = New System.Drawing.Size(691, 382)
    Me.grdAssets.SortColumns = 1
    Me.grdAssets.TabIndex = 0
    Me.grdAssets.Text = "Assets"
    Me.grdAssets.UnSelectAllButton = Me.tsbUnselectAll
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
    'tsbUnselectAll
    '
    Me.tsbUnselectAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
    Me.tsbUnselectAll.Image = CType(resources.GetObject("tsbUnselectAll.Image"), System.Drawing.Image)
    Me.tsbUnselectAll.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.tsbUnselectAll.Name = "tsbUnselectAll"
    Me.tsbUnselectAll.Size = New System.Drawing.Size(73, 21)
    Me.tsbUnselectAll.Text = "Unselect All"
    '
    'tsSelect
    '
    Me.tsSelect.AutoSize = False
    Me.tsSelect.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbSelectAll, Me.tsSep1, Me.tsbUnselectAll, Me.tsSep2})
    Me.tsSelect.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
    Me.tsSelect.Location = New System.Drawing.Point(0, 0)
    Me.tsSelect.Name = "tsSelect"
    Me.tsSelect.Size = New System.Drawing.Size(691, 24)
    Me.tsSelect.TabIndex = 2
    '
    'tsSep1
    '
    Me.tsSep1.Name = "tsSep1"
    Me.tsSep1.Size = New System.Drawing.Size(6, 24)
    '
    'tsSep2
    '
    Me.tsSep2.Name = "tsSep2"
    Me.tsSep2.Size = New System.Drawing.Size(6, 24)
    '
    'frmFaMoveAssets
    '
    Me.ClientSize = New System.Drawing.Size(695, 547)
    Me.Controls.Add(Me.splMain)
    Me.Name = "frmFaMoveAssets"
    Me.ShowRepeatBar = False
    Me.Text = "Move Assets"
    Me.Controls.SetChildIndex(Me.splMain, 0)
    Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
    Me.splMain.Panel1.ResumeLayout(False)
    Me.splMain.Panel2.ResumeLayout(False)
    Me.splMain.ResumeLayout(False)
    CType(Me.grdAssets, System.ComponentModel.ISupportInitialize).EndInit()
    Me.tsSelect.ResumeLayout(False)
    Me.tsSelect.PerformLayout()
    Me.ResumeLayout(False)

  End Sub

End Class
