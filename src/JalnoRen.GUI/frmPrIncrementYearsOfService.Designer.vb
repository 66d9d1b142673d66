<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<CLSCompliant(False)> _
Partial Class frmPrIncrementYearsOfService
    Inherits frmPrMaint

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents panInner As System.Windows.Forms.Panel

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrIncrementYearsOfService))
        Me.panInner = New System.Windows.Forms.Panel()
        Me.tsSelect = New System.Windows.Forms.ToolStrip()
        Me.btnSelectAll = New System.Windows.Forms.ToolStripButton()
        Me.tsSep1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnUnselectAll = New System.Windows.Forms.ToolStripButton()
        Me.tsSep2 = New System.Windows.Forms.ToolStripSeparator()
        Me.grdEmployees = New JalnoRen.SasControls.SuGrid()
        Me.panInner.SuspendLayout()
        Me.tsSelect.SuspendLayout()
        CType(Me.grdEmployees,System.ComponentModel.ISupportInitialize).BeginInit
        Me.SuspendLayout
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.DataOption = JalnoRen.SasControls.DataOptions.none
        '
        'panInner
        '
        Me.panInner.Controls.Add(Me.tsSelect)
        Me.panInner.Controls.Add(Me.grdEmployees)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 22)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(784, 494)
        Me.panInner.TabIndex = 0
        '
        'tsSelect
        '
        Me.tsSelect.AutoSize = false
        Me.tsSelect.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnSelectAll, Me.tsSep1, Me.btnUnselectAll, Me.tsSep2})
        Me.tsSelect.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.tsSelect.Location = New System.Drawing.Point(0, 0)
        Me.tsSelect.Name = "tsSelect"
        Me.tsSelect.Size = New System.Drawing.Size(784, 24)
        Me.tsSelect.TabIndex = 0
        '
        'btnSelectAll
        '
        Me.btnSelectAll.AutoToolTip = false
        Me.btnSelectAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnSelectAll.Image = CType(resources.GetObject("btnSelectAll.Image"),System.Drawing.Image)
        Me.btnSelectAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSelectAll.Name = "btnSelectAll"
        Me.btnSelectAll.Size = New System.Drawing.Size(59, 21)
        Me.btnSelectAll.Text = "Select All"
        '
        'tsSep1
        '
        Me.tsSep1.Name = "tsSep1"
        Me.tsSep1.Size = New System.Drawing.Size(6, 24)
        '
        'btnUnselectAll
        '
        Me.btnUnselectAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnUnselectAll.Image = CType(resources.GetObject("btnUnselectAll.Image"),System.Drawing.Image)
        Me.btnUnselectAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnUnselectAll.Name = "btnUnselectAll"
        Me.btnUnselectAll.Size = New System.Drawing.Size(73, 21)
        Me.btnUnselectAll.Text = "Unselect All"
        '
        'tsSep2
        '
        Me.tsSep2.Name = "tsSep2"
        Me.tsSep2.Size = New System.Drawing.Size(6, 24)
        '
        'grdEmployees
        '
        Me.grdEmployees.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Rtrim
        Me.grdEmployees.AllowFiltering = true
        Me.grdEmployees.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.grdEmployees.DataTableName = NortaNix.SU.Tables.vprEmployee
        Me.grdEmployees.DataView = Nothing
        Me.grdEmployees.DoValidate = false
        Me.grdEmployees.Editable = JalnoRen.SasControls.GridEditOptions.Data
        Me.grdEmployees.ImageList = Me.imgList
        Me.grdEmployees.Location = New System.Drawing.Point(3, 27)
        Me.grdEmployees.Name = "grdEmployees"
        Me.grdEmployees.PrimaryKeyFieldName = NortaNix.SU.Fields.EmplID
        Me.grdEmployees.SelectAllButton = Me.btnSelectAll
        Me.grdEmployees.SelectedCheckBox = true
        Me.grdEmployees.Size = New System.Drawing.Size(781, 467)
        Me.grdEmployees.SuDataControl = Me.dcMainDataControl
        Me.grdEmployees.TabIndex = 1
        Me.grdEmployees.Text = "Employee Selection"
        Me.grdEmployees.UnSelectAllButton = Me.btnUnselectAll
        '
        'frmPrIncrementYearsOfService
        '
        Me.ClientSize = New System.Drawing.Size(784, 564)
        Me.Controls.Add(Me.panInner)
        Me.Name = "frmPrIncrementYearsOfService"
        Me.PrintableGrid = Me.grdEmployees
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.sprIncrementYearsOfService
        Me.ShowPrintGrid = true
        Me.ShowRepeatBar = false
        Me.Text = "Increment Years of Service"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.panInner.ResumeLayout(false)
        Me.tsSelect.ResumeLayout(false)
        Me.tsSelect.PerformLayout
        CType(Me.grdEmployees,System.ComponentModel.ISupportInitialize).EndInit
        Me.ResumeLayout(false)

End Sub
    Friend WithEvents tsSelect As System.Windows.Forms.ToolStrip
    Friend WithEvents btnSelectAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsSep1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnUnselectAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsSep2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents grdEmployees As JalnoRen.SasControls.SuGrid
End Class
