<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGlStartNewFiscalYear
    Inherits JalnoRen.GUI.frmGLMaint

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGlStartNewFiscalYear))
        Me.panInner = New System.Windows.Forms.Panel
        Me.tsSelectAll = New System.Windows.Forms.ToolStrip
        Me.tsbSelectAll = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.tsbUnselectAll = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.grdFiscalYears = New JalnoRen.SasControls.SuGrid
        Me.panInner.SuspendLayout()
        Me.tsSelectAll.SuspendLayout()
        CType(Me.grdFiscalYears, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.DataOption = CType((JalnoRen.SasControls.DataOptions.[ReadOnly] Or JalnoRen.SasControls.DataOptions.HasKey), JalnoRen.SasControls.DataOptions)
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
        'panInner
        '
        Me.panInner.Controls.Add(Me.tsSelectAll)
        Me.panInner.Controls.Add(Me.grdFiscalYears)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 22)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(532, 253)
        Me.panInner.TabIndex = 19
        '
        'tsSelectAll
        '
        Me.tsSelectAll.AutoSize = False
        Me.tsSelectAll.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbSelectAll, Me.ToolStripSeparator1, Me.tsbUnselectAll, Me.ToolStripSeparator2})
        Me.tsSelectAll.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.tsSelectAll.Location = New System.Drawing.Point(0, 0)
        Me.tsSelectAll.Name = "tsSelectAll"
        Me.tsSelectAll.Size = New System.Drawing.Size(532, 24)
        Me.tsSelectAll.TabIndex = 2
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
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 24)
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
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 24)
        '
        'grdFiscalYears
        '
        Me.grdFiscalYears.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.SelectedCheckBox
        Me.grdFiscalYears.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grdFiscalYears.Cursor = System.Windows.Forms.Cursors.Default
        Me.grdFiscalYears.DataTableName = NortaNix.SU.Tables.FiscalYearStart
        Me.grdFiscalYears.DataView = Nothing
        Me.grdFiscalYears.ImageList = Me.imgList
        Me.grdFiscalYears.Location = New System.Drawing.Point(0, 27)
        Me.grdFiscalYears.Name = "grdFiscalYears"
        Me.grdFiscalYears.OverrideHelpTopic = "CSH-GL_Start_New_Fiscal_Year_Funds_List.htm"
        Me.grdFiscalYears.SelectAllButton = Me.tsbSelectAll
        Me.grdFiscalYears.SelectedCheckBox = True
        Me.grdFiscalYears.Size = New System.Drawing.Size(532, 226)
        Me.grdFiscalYears.SuDataControl = Me.dcMainDataControl
        Me.grdFiscalYears.TabIndex = 1
        Me.grdFiscalYears.UnSelectAllButton = Me.tsbUnselectAll
        '
        'frmGlStartNewFiscalYear
        '
        Me.ClientSize = New System.Drawing.Size(532, 323)
        Me.Controls.Add(Me.panInner)
        Me.Name = "frmGlStartNewFiscalYear"
        Me.PrintableGrid = Me.grdFiscalYears
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.gl_FiscalYearStartList_s
        Me.ShowPrintGrid = True
        Me.ShowRepeatBar = False
        Me.Text = "Start New Fiscal Year"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.panInner.ResumeLayout(False)
        Me.tsSelectAll.ResumeLayout(False)
        Me.tsSelectAll.PerformLayout()
        CType(Me.grdFiscalYears, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents grdFiscalYears As JalnoRen.SasControls.SuGrid
    Friend WithEvents tsSelectAll As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbSelectAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbUnselectAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator

End Class
