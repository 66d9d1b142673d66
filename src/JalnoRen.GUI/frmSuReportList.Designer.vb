<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSuReportList
    Inherits JalnoRen.GUI.frmSuMaint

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
        Dim SasBusiness1 As JalnoRen.Business.SasBusiness = New JalnoRen.Business.SasBusiness()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSuReportList))
        Me.panInner = New System.Windows.Forms.Panel()
        Me.grdReportList = New JalnoRen.SasControls.SuGrid()
        Me.tsbSelectAll = New System.Windows.Forms.ToolStripButton()
        Me.tsbUnselectAll = New System.Windows.Forms.ToolStripButton()
        Me.tsReportList = New System.Windows.Forms.ToolStrip()
        Me.tsSep1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsSep2 = New System.Windows.Forms.ToolStripSeparator()
        Me.panInner.SuspendLayout()
        CType(Me.grdReportList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tsReportList.SuspendLayout()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.AllowAddNew = False
        Me.dcMainDataControl.AllowChangeID = False
        Me.dcMainDataControl.AllowRecordChange = False
        Me.dcMainDataControl.AllowSaveAs = False
        Me.dcMainDataControl.BusLayer = SasBusiness1
        Me.dcMainDataControl.DataOption = JalnoRen.SasControls.DataOptions.NoDataLoad
        Me.dcMainDataControl.PrimaryKeyName = NortaNix.SU.Fields.ReportKey
        '
        'panInner
        '
        Me.panInner.Controls.Add(Me.grdReportList)
        Me.panInner.Controls.Add(Me.tsReportList)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 22)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(792, 496)
        Me.panInner.TabIndex = 0
        '
        'grdReportList
        '
        Me.grdReportList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grdReportList.DataTableName = NortaNix.SU.Tables.REPORT
        Me.grdReportList.DataView = Nothing
        Me.grdReportList.ImageList = Me.imgList
        Me.grdReportList.Location = New System.Drawing.Point(0, 27)
        Me.grdReportList.Name = "grdReportList"
        Me.grdReportList.SelectAllButton = Me.tsbSelectAll
        Me.grdReportList.SelectedCheckBox = True
        Me.grdReportList.Size = New System.Drawing.Size(789, 466)
        Me.grdReportList.SuDataControl = Me.dcMainDataControl
        Me.grdReportList.TabIndex = 0
        Me.grdReportList.Text = "Report List"
        Me.grdReportList.UnSelectAllButton = Me.tsbUnselectAll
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
        'tsReportList
        '
        Me.tsReportList.AutoSize = False
        Me.tsReportList.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbSelectAll, Me.tsSep1, Me.tsbUnselectAll, Me.tsSep2})
        Me.tsReportList.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.tsReportList.Location = New System.Drawing.Point(0, 0)
        Me.tsReportList.Name = "tsReportList"
        Me.tsReportList.Size = New System.Drawing.Size(792, 24)
        Me.tsReportList.TabIndex = 1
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
        'frmSuReportList
        '
        Me.BusLayer = SasBusiness1
        Me.ClientSize = New System.Drawing.Size(792, 566)
        Me.Controls.Add(Me.panInner)
        Me.Name = "frmSuReportList"
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.FORM_REPORT_LIST
        Me.ShowRepeatBar = False
        Me.Text = "Report List"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.panInner.ResumeLayout(False)
        CType(Me.grdReportList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tsReportList.ResumeLayout(False)
        Me.tsReportList.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents tsReportList As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbSelectAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsSep1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbUnselectAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsSep2 As System.Windows.Forms.ToolStripSeparator
    Protected WithEvents grdReportList As JalnoRen.SasControls.SuGrid
End Class
