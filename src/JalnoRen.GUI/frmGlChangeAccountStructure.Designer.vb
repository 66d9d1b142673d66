<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGlChangeAccountStructure
    Inherits JalnoRen.GUI.frmGLMaint

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents splInner As JalnoRen.SasControls.suSplitter
    Friend WithEvents tbsStructureType As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents tbBalanceSheet As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents tbRevenue As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents tbExpenditure As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents tsMove As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbtnTop As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbtnUp As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbtnDown As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbtnBottom As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents grdBalanceSheet As JalnoRen.SasControls.SuGrid
    Friend WithEvents grdRevenue As JalnoRen.SasControls.SuGrid
    Friend WithEvents grdExpenditure As JalnoRen.SasControls.SuGrid
    Friend WithEvents grdPreview As JalnoRen.SasControls.SuGrid

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGlChangeAccountStructure))
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab3 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Me.tbBalanceSheet = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.grdBalanceSheet = New JalnoRen.SasControls.SuGrid
        Me.tbRevenue = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.grdRevenue = New JalnoRen.SasControls.SuGrid
        Me.tbExpenditure = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.grdExpenditure = New JalnoRen.SasControls.SuGrid
        Me.panInner = New System.Windows.Forms.Panel
        Me.splInner = New JalnoRen.SasControls.suSplitter
        Me.tsMove = New System.Windows.Forms.ToolStrip
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.tsbtnTop = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.tsbtnUp = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.tsbtnDown = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.tsbtnBottom = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.tbsStructureType = New Infragistics.Win.UltraWinTabControl.UltraTabControl
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
        Me.grdPreview = New JalnoRen.SasControls.SuGrid
        Me.tbBalanceSheet.SuspendLayout()
        CType(Me.grdBalanceSheet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbRevenue.SuspendLayout()
        CType(Me.grdRevenue, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbExpenditure.SuspendLayout()
        CType(Me.grdExpenditure, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panInner.SuspendLayout()
        Me.splInner.Panel1.SuspendLayout()
        Me.splInner.Panel2.SuspendLayout()
        Me.splInner.SuspendLayout()
        Me.tsMove.SuspendLayout()
        CType(Me.tbsStructureType, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbsStructureType.SuspendLayout()
        CType(Me.grdPreview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.ReloadOnSave = True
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
        '
        'tbBalanceSheet
        '
        Me.tbBalanceSheet.Controls.Add(Me.grdBalanceSheet)
        Me.tbBalanceSheet.Location = New System.Drawing.Point(1, 23)
        Me.tbBalanceSheet.Name = "tbBalanceSheet"
        Me.tbBalanceSheet.Size = New System.Drawing.Size(248, 292)
        '
        'grdBalanceSheet
        '
        Me.grdBalanceSheet.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.sGroupCode
        Me.grdBalanceSheet.AllowUserSort = False
        Me.grdBalanceSheet.Cursor = System.Windows.Forms.Cursors.Default
        Me.grdBalanceSheet.DataView = Nothing
        Me.grdBalanceSheet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdBalanceSheet.DoValidate = False
        Me.grdBalanceSheet.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.Default
        Me.grdBalanceSheet.ImageList = Me.imgList
        Me.grdBalanceSheet.Location = New System.Drawing.Point(0, 0)
        Me.grdBalanceSheet.Name = "grdBalanceSheet"
        Me.grdBalanceSheet.Size = New System.Drawing.Size(248, 292)
        Me.grdBalanceSheet.SortColumns = 0
        Me.grdBalanceSheet.SuDataControl = Me.dcMainDataControl
        Me.grdBalanceSheet.TabIndex = 6
        Me.grdBalanceSheet.Text = "Balance Sheet"
        Me.grdBalanceSheet.ValidateColumnType = False
        '
        'tbRevenue
        '
        Me.tbRevenue.Controls.Add(Me.grdRevenue)
        Me.tbRevenue.Location = New System.Drawing.Point(-10000, -10000)
        Me.tbRevenue.Name = "tbRevenue"
        Me.tbRevenue.Size = New System.Drawing.Size(248, 270)
        '
        'grdRevenue
        '
        Me.grdRevenue.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.sIncomeCode
        Me.grdRevenue.AllowUserSort = False
        Me.grdRevenue.Cursor = System.Windows.Forms.Cursors.Default
        Me.grdRevenue.DataView = Nothing
        Me.grdRevenue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdRevenue.DoValidate = False
        Me.grdRevenue.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.Default
        Me.grdRevenue.ImageList = Me.imgList
        Me.grdRevenue.Location = New System.Drawing.Point(0, 0)
        Me.grdRevenue.Name = "grdRevenue"
        Me.grdRevenue.Size = New System.Drawing.Size(248, 270)
        Me.grdRevenue.SortColumns = 0
        Me.grdRevenue.SuDataControl = Me.dcMainDataControl
        Me.grdRevenue.TabIndex = 7
        Me.grdRevenue.Text = "Revenue"
        Me.grdRevenue.ValidateColumnType = False
        '
        'tbExpenditure
        '
        Me.tbExpenditure.Controls.Add(Me.grdExpenditure)
        Me.tbExpenditure.Location = New System.Drawing.Point(-10000, -10000)
        Me.tbExpenditure.Name = "tbExpenditure"
        Me.tbExpenditure.Size = New System.Drawing.Size(248, 270)
        '
        'grdExpenditure
        '
        Me.grdExpenditure.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.sExpenseCode
        Me.grdExpenditure.AllowUserSort = False
        Me.grdExpenditure.Cursor = System.Windows.Forms.Cursors.Default
        Me.grdExpenditure.DataView = Nothing
        Me.grdExpenditure.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdExpenditure.DoValidate = False
        Me.grdExpenditure.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.Default
        Me.grdExpenditure.ImageList = Me.imgList
        Me.grdExpenditure.Location = New System.Drawing.Point(0, 0)
        Me.grdExpenditure.Name = "grdExpenditure"
        Me.grdExpenditure.Size = New System.Drawing.Size(248, 270)
        Me.grdExpenditure.SortColumns = 0
        Me.grdExpenditure.SuDataControl = Me.dcMainDataControl
        Me.grdExpenditure.TabIndex = 7
        Me.grdExpenditure.Text = "Expenditure"
        Me.grdExpenditure.ValidateColumnType = False
        '
        'panInner
        '
        Me.panInner.Controls.Add(Me.splInner)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 22)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(637, 318)
        Me.panInner.TabIndex = 18
        '
        'splInner
        '
        Me.splInner.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splInner.Location = New System.Drawing.Point(0, 0)
        Me.splInner.Name = "splInner"
        '
        'splInner.Panel1
        '
        Me.splInner.Panel1.Controls.Add(Me.tsMove)
        Me.splInner.Panel1.Controls.Add(Me.tbsStructureType)
        '
        'splInner.Panel2
        '
        Me.splInner.Panel2.Controls.Add(Me.grdPreview)
        Me.splInner.Size = New System.Drawing.Size(637, 318)
        Me.splInner.SplitterDistance = 282
        Me.splInner.TabIndex = 0
        Me.splInner.TabStop = False
        '
        'tsMove
        '
        Me.tsMove.Dock = System.Windows.Forms.DockStyle.Left
        Me.tsMove.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsMove.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator5, Me.tsbtnTop, Me.ToolStripSeparator1, Me.tsbtnUp, Me.ToolStripSeparator2, Me.tsbtnDown, Me.ToolStripSeparator3, Me.tsbtnBottom, Me.ToolStripSeparator4})
        Me.tsMove.Location = New System.Drawing.Point(0, 0)
        Me.tsMove.Name = "tsMove"
        Me.tsMove.Size = New System.Drawing.Size(24, 314)
        Me.tsMove.TabIndex = 1
        Me.tsMove.Text = "Move"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(21, 6)
        '
        'tsbtnTop
        '
        Me.tsbtnTop.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtnTop.Image = CType(resources.GetObject("tsbtnTop.Image"), System.Drawing.Image)
        Me.tsbtnTop.ImageTransparentColor = System.Drawing.Color.Silver
        Me.tsbtnTop.Name = "tsbtnTop"
        Me.tsbtnTop.Size = New System.Drawing.Size(21, 20)
        Me.tsbtnTop.Text = "Top"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(21, 6)
        '
        'tsbtnUp
        '
        Me.tsbtnUp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtnUp.Image = CType(resources.GetObject("tsbtnUp.Image"), System.Drawing.Image)
        Me.tsbtnUp.ImageTransparentColor = System.Drawing.Color.Silver
        Me.tsbtnUp.Name = "tsbtnUp"
        Me.tsbtnUp.Size = New System.Drawing.Size(21, 20)
        Me.tsbtnUp.Text = "Up"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(21, 6)
        '
        'tsbtnDown
        '
        Me.tsbtnDown.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtnDown.Image = CType(resources.GetObject("tsbtnDown.Image"), System.Drawing.Image)
        Me.tsbtnDown.ImageTransparentColor = System.Drawing.Color.Silver
        Me.tsbtnDown.Name = "tsbtnDown"
        Me.tsbtnDown.Size = New System.Drawing.Size(21, 20)
        Me.tsbtnDown.Text = "Down"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(21, 6)
        '
        'tsbtnBottom
        '
        Me.tsbtnBottom.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtnBottom.Image = CType(resources.GetObject("tsbtnBottom.Image"), System.Drawing.Image)
        Me.tsbtnBottom.ImageTransparentColor = System.Drawing.Color.Silver
        Me.tsbtnBottom.Name = "tsbtnBottom"
        Me.tsbtnBottom.Size = New System.Drawing.Size(21, 20)
        Me.tsbtnBottom.Text = "Bottom"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(21, 6)
        '
        'tbsStructureType
        '
        Me.tbsStructureType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.tbsStructureType.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.tbsStructureType.Controls.Add(Me.tbBalanceSheet)
        Me.tbsStructureType.Controls.Add(Me.tbRevenue)
        Me.tbsStructureType.Controls.Add(Me.tbExpenditure)
        Me.tbsStructureType.Location = New System.Drawing.Point(27, 0)
        Me.tbsStructureType.Name = "tbsStructureType"
        Me.tbsStructureType.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.tbsStructureType.Size = New System.Drawing.Size(252, 318)
        Me.tbsStructureType.TabIndex = 0
        Me.tbsStructureType.TabLayoutStyle = Infragistics.Win.UltraWinTabs.TabLayoutStyle.MultiRowSizeToFit
        UltraTab1.Key = "BalanceSheet"
        UltraTab1.TabPage = Me.tbBalanceSheet
        UltraTab1.Text = "Balance Sheet"
        UltraTab2.Key = "Revenue"
        UltraTab2.TabPage = Me.tbRevenue
        UltraTab2.Text = "Revenue"
        UltraTab3.Key = "Expenditure"
        UltraTab3.TabPage = Me.tbExpenditure
        UltraTab3.Text = "Expenditure"
        Me.tbsStructureType.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab2, UltraTab3})
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(248, 292)
        '
        'grdPreview
        '
        Me.grdPreview.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.sCompany
        Me.grdPreview.AllowFiltering = True
        Me.grdPreview.Cursor = System.Windows.Forms.Cursors.Default
        Me.grdPreview.DataView = Nothing
        Me.grdPreview.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdPreview.DoValidate = False
        Me.grdPreview.Editable = JalnoRen.SasControls.GridEditOptions.OnGrid
        Me.grdPreview.EditableGrid = False
        Me.grdPreview.ImageList = Me.imgList
        Me.grdPreview.Location = New System.Drawing.Point(0, 0)
        Me.grdPreview.Name = "grdPreview"
        Me.grdPreview.Size = New System.Drawing.Size(347, 314)
        Me.grdPreview.SuDataControl = Me.dcMainDataControl
        Me.grdPreview.TabIndex = 7
        Me.grdPreview.Text = "Preview"
        Me.grdPreview.ValidateColumnType = False
        '
        'frmGlChangeAccountStructure
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(637, 388)
        Me.Controls.Add(Me.panInner)
        Me.ExportableGrid = Me.grdPreview
        Me.Name = "frmGlChangeAccountStructure"
        Me.PrintableGrid = Me.grdPreview
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.GlAccountView
        Me.ShowPrintGrid = True
        Me.ShowRepeatBar = False
        Me.TabControl = Me.tbsStructureType
        Me.Text = "Change Account Structure"
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.tbBalanceSheet.ResumeLayout(False)
        CType(Me.grdBalanceSheet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbRevenue.ResumeLayout(False)
        CType(Me.grdRevenue, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbExpenditure.ResumeLayout(False)
        CType(Me.grdExpenditure, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panInner.ResumeLayout(False)
        Me.splInner.Panel1.ResumeLayout(False)
        Me.splInner.Panel1.PerformLayout()
        Me.splInner.Panel2.ResumeLayout(False)
        Me.splInner.ResumeLayout(False)
        Me.tsMove.ResumeLayout(False)
        Me.tsMove.PerformLayout()
        CType(Me.tbsStructureType, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbsStructureType.ResumeLayout(False)
        CType(Me.grdPreview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
