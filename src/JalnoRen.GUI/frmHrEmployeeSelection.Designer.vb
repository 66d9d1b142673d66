<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHrEmployeeSelection
    Inherits JalnoRen.GUI.frmHrMaint

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHrEmployeeSelection))
        Me.grdEmployees = New JalnoRen.SasControls.SuGrid
        Me.btnSelectAll = New System.Windows.Forms.ToolStripButton
        Me.btnUnselectAll = New System.Windows.Forms.ToolStripButton
        Me.panInner = New System.Windows.Forms.Panel
        Me.tsSelect = New System.Windows.Forms.ToolStrip
        Me.tsSep1 = New System.Windows.Forms.ToolStripSeparator
        Me.tsSep2 = New System.Windows.Forms.ToolStripSeparator
        CType(Me.grdEmployees, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panInner.SuspendLayout()
        Me.tsSelect.SuspendLayout()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.DataOption = JalnoRen.SasControls.DataOptions.SearchDataView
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
        'grdEmployees
        '
        Me.grdEmployees.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ActivityBase
        Me.grdEmployees.AllowFiltering = True
        Me.grdEmployees.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdEmployees.DataTableName = NortaNix.SU.Tables.Employees
        Me.grdEmployees.DataView = Nothing
        Me.grdEmployees.DoValidate = False
        Me.grdEmployees.Editable = JalnoRen.SasControls.GridEditOptions.MultiSelectOnly
        Me.grdEmployees.ImageList = Me.imgList
        Me.grdEmployees.Location = New System.Drawing.Point(3, 27)
        Me.grdEmployees.Name = "grdEmployees"
        Me.grdEmployees.PrimaryKeyFieldName = NortaNix.SU.Fields.EmployeeId
        Me.grdEmployees.SelectAllButton = Me.btnSelectAll
        Me.grdEmployees.SelectedCheckBox = True
        Me.grdEmployees.Size = New System.Drawing.Size(533, 230)
        Me.grdEmployees.SuDataControl = Me.dcMainDataControl
        Me.grdEmployees.TabIndex = 1
        Me.grdEmployees.Text = "Employee Selection"
        Me.grdEmployees.UnSelectAllButton = Me.btnUnselectAll
        '
        'btnSelectAll
        '
        Me.btnSelectAll.AutoToolTip = False
        Me.btnSelectAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnSelectAll.Image = CType(resources.GetObject("btnSelectAll.Image"), System.Drawing.Image)
        Me.btnSelectAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSelectAll.Name = "btnSelectAll"
        Me.btnSelectAll.Size = New System.Drawing.Size(59, 21)
        Me.btnSelectAll.Text = "Select All"
        '
        'btnUnselectAll
        '
        Me.btnUnselectAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnUnselectAll.Image = CType(resources.GetObject("btnUnselectAll.Image"), System.Drawing.Image)
        Me.btnUnselectAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnUnselectAll.Name = "btnUnselectAll"
        Me.btnUnselectAll.Size = New System.Drawing.Size(73, 21)
        Me.btnUnselectAll.Text = "Unselect All"
        '
        'panInner
        '
        Me.panInner.Controls.Add(Me.tsSelect)
        Me.panInner.Controls.Add(Me.grdEmployees)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 44)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(536, 257)
        Me.panInner.TabIndex = 20
        '
        'tsSelect
        '
        Me.tsSelect.AutoSize = False
        Me.tsSelect.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnSelectAll, Me.tsSep1, Me.btnUnselectAll, Me.tsSep2})
        Me.tsSelect.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.tsSelect.Location = New System.Drawing.Point(0, 0)
        Me.tsSelect.Name = "tsSelect"
        Me.tsSelect.Size = New System.Drawing.Size(536, 24)
        Me.tsSelect.TabIndex = 0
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
        'frmHrEmployeeSelection
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.ClientSize = New System.Drawing.Size(536, 349)
        Me.Controls.Add(Me.panInner)
        Me.Name = "frmHrEmployeeSelection"
        Me.OverrideHelpTopic = "Training_Events.htm"
        Me.PrintableGrid = Me.grdEmployees
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.EmployeeSearch
        Me.ShowPrintGrid = True
        Me.ShowRepeatBar = False
        Me.Text = "Employee Selection"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.panInner, 0)
        CType(Me.grdEmployees, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panInner.ResumeLayout(False)
        Me.tsSelect.ResumeLayout(False)
        Me.tsSelect.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grdEmployees As JalnoRen.SasControls.SuGrid
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents tsSelect As System.Windows.Forms.ToolStrip
    Friend WithEvents btnSelectAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsSep1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnUnselectAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsSep2 As System.Windows.Forms.ToolStripSeparator
End Class
