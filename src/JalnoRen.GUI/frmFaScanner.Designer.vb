<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<Global.System.CLSCompliant(False)> Partial Class frmFaScanner
    Inherits JalnoRen.GUI.frmFaMaint

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents grdAssetsScanned As JalnoRen.SasControls.SuGrid
    Friend WithEvents tsSelect As System.Windows.Forms.ToolStrip
    Friend WithEvents btnSelectAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsSep1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnUnselectAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsSep2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents dlgOpen As System.Windows.Forms.OpenFileDialog

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim bizFixedAssets1 As JalnoRen.Business.FixedAssets = New JalnoRen.Business.FixedAssets
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFaScanner))
        Me.panInner = New System.Windows.Forms.Panel
        Me.tsSelect = New System.Windows.Forms.ToolStrip
        Me.btnSelectAll = New System.Windows.Forms.ToolStripButton
        Me.tsSep1 = New System.Windows.Forms.ToolStripSeparator
        Me.btnUnselectAll = New System.Windows.Forms.ToolStripButton
        Me.tsSep2 = New System.Windows.Forms.ToolStripSeparator
        Me.grdAssetsScanned = New JalnoRen.SasControls.SuGrid
        Me.dlgOpen = New System.Windows.Forms.OpenFileDialog
        Me.panInner.SuspendLayout()
        Me.tsSelect.SuspendLayout()
        CType(Me.grdAssetsScanned, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.AllowAddNew = False
        Me.dcMainDataControl.AllowChangeID = False
        Me.dcMainDataControl.BusLayer = bizFixedAssets1
        Me.dcMainDataControl.DataOption = JalnoRen.SasControls.DataOptions.Grid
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
        'panInner
        '
        Me.panInner.Controls.Add(Me.tsSelect)
        Me.panInner.Controls.Add(Me.grdAssetsScanned)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 44)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(629, 290)
        Me.panInner.TabIndex = 18
        '
        'tsSelect
        '
        Me.tsSelect.AutoSize = False
        Me.tsSelect.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnSelectAll, Me.tsSep1, Me.btnUnselectAll, Me.tsSep2})
        Me.tsSelect.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.tsSelect.Location = New System.Drawing.Point(0, 0)
        Me.tsSelect.Name = "tsSelect"
        Me.tsSelect.Size = New System.Drawing.Size(629, 27)
        Me.tsSelect.TabIndex = 4
        Me.tsSelect.Visible = False
        '
        'btnSelectAll
        '
        Me.btnSelectAll.AutoToolTip = False
        Me.btnSelectAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnSelectAll.Image = CType(resources.GetObject("btnSelectAll.Image"), System.Drawing.Image)
        Me.btnSelectAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSelectAll.Name = "btnSelectAll"
        Me.btnSelectAll.Size = New System.Drawing.Size(59, 24)
        Me.btnSelectAll.Text = "Select All"
        '
        'tsSep1
        '
        Me.tsSep1.Name = "tsSep1"
        Me.tsSep1.Size = New System.Drawing.Size(6, 27)
        '
        'btnUnselectAll
        '
        Me.btnUnselectAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnUnselectAll.Image = CType(resources.GetObject("btnUnselectAll.Image"), System.Drawing.Image)
        Me.btnUnselectAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnUnselectAll.Name = "btnUnselectAll"
        Me.btnUnselectAll.Size = New System.Drawing.Size(73, 24)
        Me.btnUnselectAll.Text = "Unselect All"
        '
        'tsSep2
        '
        Me.tsSep2.Name = "tsSep2"
        Me.tsSep2.Size = New System.Drawing.Size(6, 27)
        '
        'grdAssetsScanned
        '
        Me.grdAssetsScanned.AllowFiltering = True
        Me.grdAssetsScanned.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grdAssetsScanned.Cursor = System.Windows.Forms.Cursors.Default
        Me.grdAssetsScanned.DataTableName = NortaNix.SU.Tables.AssetTrack_Scanner
        Me.grdAssetsScanned.Editable = JalnoRen.SasControls.GridEditOptions.ReadOnlyEXCEPTSearchFields
        Me.grdAssetsScanned.Location = New System.Drawing.Point(0, 0)
        Me.grdAssetsScanned.Name = "grdAssetsScanned"
        Me.grdAssetsScanned.SelectedCheckBox = True
        Me.grdAssetsScanned.Size = New System.Drawing.Size(629, 287)
        Me.grdAssetsScanned.SuDataControl = Me.dcMainDataControl
        Me.grdAssetsScanned.TabIndex = 0
        Me.grdAssetsScanned.Text = "Scanner Assets"
        '
        'dlgOpen
        '
        Me.dlgOpen.AddExtension = False
        Me.dlgOpen.DefaultExt = "dat"
        Me.dlgOpen.Filter = "All Files|*.*"
        Me.dlgOpen.Title = "Select Scanner File"
        '
        'frmFaScanner
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BusLayer = bizFixedAssets1
        Me.ClientSize = New System.Drawing.Size(629, 382)
        Me.Controls.Add(Me.panInner)
        Me.IdFieldName = NortaNix.SU.Fields.AssetsScanned_AssetTagNumber
        Me.KeyFieldName = NortaNix.SU.Fields.AssetsScanned_AssetScanId
        Me.Name = "frmFaScanner"
        Me.PrintableGrid = Me.grdAssetsScanned
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.AssetsScanned
        Me.ProcedureSelect = NortaNix.SU.Procedures.[Select].AssetsScanned
        Me.ShowPrintGrid = True
        Me.ShowRepeatBar = False
        Me.Text = "Process Scanner Data"
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.panInner.ResumeLayout(False)
        Me.tsSelect.ResumeLayout(False)
        Me.tsSelect.PerformLayout()
        CType(Me.grdAssetsScanned, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
