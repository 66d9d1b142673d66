<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmHrSelect
    Inherits JalnoRen.GUI.frmHrMaint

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHrSelect))
        Me.panInner = New System.Windows.Forms.Panel()
        Me.txtBenefitKey = New JalnoRen.SasControls.SuComboEntry()
        Me.txtPersonnelDate = New JalnoRen.SasControls.SuComboEntry()
        Me.panDateSelect = New System.Windows.Forms.Panel()
        Me.txtFromDate = New JalnoRen.SasControls.SuDateEntry()
        Me.txtToDate = New JalnoRen.SasControls.SuDateEntry()
        Me.txtSelect = New JalnoRen.SasControls.SuComboEntry()
        Me.panSelect = New System.Windows.Forms.Panel()
        Me.tsSelect = New System.Windows.Forms.ToolStrip()
        Me.btnSelectAll = New System.Windows.Forms.ToolStripButton()
        Me.tsSep1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnUnselectAll = New System.Windows.Forms.ToolStripButton()
        Me.tsSep2 = New System.Windows.Forms.ToolStripSeparator()
        Me.grdEmployees = New JalnoRen.SasControls.SuGrid()
        Me.panInner.SuspendLayout()
        Me.panDateSelect.SuspendLayout()
        Me.panSelect.SuspendLayout()
        Me.tsSelect.SuspendLayout()
        CType(Me.grdEmployees, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblSuToolTip
        '
        Me.lblSuToolTip.Location = New System.Drawing.Point(595, 526)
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
        Me.panInner.Controls.Add(Me.txtBenefitKey)
        Me.panInner.Controls.Add(Me.txtPersonnelDate)
        Me.panInner.Controls.Add(Me.panDateSelect)
        Me.panInner.Controls.Add(Me.txtSelect)
        Me.panInner.Controls.Add(Me.panSelect)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 44)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(792, 474)
        Me.panInner.TabIndex = 18
        '
        'txtBenefitKey
        '
        Me.txtBenefitKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtBenefitKey.DataFieldName = NortaNix.SU.Fields.BenefitId
        Me.txtBenefitKey.DataTableName = NortaNix.SU.Tables.Benefit
        Me.txtBenefitKey.EditType = JalnoRen.SasControls.EditTypes.alphabetic
        Me.txtBenefitKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtBenefitKey.LabelText = "Benefit ID"
        Me.txtBenefitKey.Location = New System.Drawing.Point(12, 43)
        Me.txtBenefitKey.MaxLength = 10
        Me.txtBenefitKey.Name = "txtBenefitKey"
        Me.txtBenefitKey.Required = True
        Me.txtBenefitKey.SasForm = Me
        Me.txtBenefitKey.SearchAddButton = False
        Me.txtBenefitKey.SearchEditButton = False
        Me.txtBenefitKey.Size = New System.Drawing.Size(267, 24)
        Me.txtBenefitKey.SuDataControl = Me.dcMainDataControl
        Me.txtBenefitKey.TabIndex = 16
        Me.txtBenefitKey.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtBenefitKey.txtEntryValue = CType(resources.GetObject("txtBenefitKey.txtEntryValue"), Object)
        Me.txtBenefitKey.Visible = False
        '
        'txtPersonnelDate
        '
        Me.txtPersonnelDate.DataFieldName = NortaNix.SU.Fields.CustomFieldCode
        Me.txtPersonnelDate.DataTableName = NortaNix.SU.Tables.PersCustomFieldXref
        Me.txtPersonnelDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPersonnelDate.LabelText = "Custom Field"
        Me.txtPersonnelDate.Location = New System.Drawing.Point(12, 94)
        Me.txtPersonnelDate.Name = "txtPersonnelDate"
        Me.txtPersonnelDate.Required = True
        Me.txtPersonnelDate.SasForm = Me
        Me.txtPersonnelDate.SearchAddButton = False
        Me.txtPersonnelDate.SearchEditButton = False
        Me.txtPersonnelDate.Size = New System.Drawing.Size(346, 24)
        Me.txtPersonnelDate.TabIndex = 1
        Me.txtPersonnelDate.Tag = "EmplDate"
        Me.txtPersonnelDate.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtPersonnelDate.txtEntryValue = CType(resources.GetObject("txtPersonnelDate.txtEntryValue"), Object)
        Me.txtPersonnelDate.Visible = False
        '
        'panDateSelect
        '
        Me.panDateSelect.Controls.Add(Me.txtFromDate)
        Me.panDateSelect.Controls.Add(Me.txtToDate)
        Me.panDateSelect.Location = New System.Drawing.Point(12, 43)
        Me.panDateSelect.Name = "panDateSelect"
        Me.panDateSelect.Size = New System.Drawing.Size(243, 46)
        Me.panDateSelect.TabIndex = 2
        Me.panDateSelect.Visible = False
        '
        'txtFromDate
        '
        Me.txtFromDate.DataFieldName = NortaNix.SU.Fields.EmploymentHrlyBeginDate
        Me.txtFromDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFromDate.LabelText = "From Date"
        Me.txtFromDate.Location = New System.Drawing.Point(0, 0)
        Me.txtFromDate.Name = "txtFromDate"
        Me.txtFromDate.RequiresAdditionalValidation = True
        Me.txtFromDate.SasForm = Me
        Me.txtFromDate.Size = New System.Drawing.Size(225, 23)
        Me.txtFromDate.TabIndex = 0
        Me.txtFromDate.TextBoxLocation = New System.Drawing.Point(105, 0)
        '
        'txtToDate
        '
        Me.txtToDate.DataFieldName = NortaNix.SU.Fields.EmploymentSalBeginDate
        Me.txtToDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtToDate.LabelText = "To Date"
        Me.txtToDate.Location = New System.Drawing.Point(0, 23)
        Me.txtToDate.Name = "txtToDate"
        Me.txtToDate.RequiresAdditionalValidation = True
        Me.txtToDate.SasForm = Me
        Me.txtToDate.Size = New System.Drawing.Size(225, 23)
        Me.txtToDate.TabIndex = 1
        Me.txtToDate.TextBoxLocation = New System.Drawing.Point(105, 0)
        '
        'txtSelect
        '
        Me.txtSelect.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtSelect.LabelText = "Select"
        Me.txtSelect.Location = New System.Drawing.Point(12, 19)
        Me.txtSelect.MaxLength = 0
        Me.txtSelect.Name = "txtSelect"
        Me.txtSelect.SasForm = Me
        Me.txtSelect.SearchAddButton = False
        Me.txtSelect.SearchEditButton = False
        Me.txtSelect.Size = New System.Drawing.Size(327, 24)
        Me.txtSelect.TabIndex = 0
        Me.txtSelect.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtSelect.txtEntryValue = CType(resources.GetObject("txtSelect.txtEntryValue"), Object)
        '
        'panSelect
        '
        Me.panSelect.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.panSelect.Controls.Add(Me.tsSelect)
        Me.panSelect.Controls.Add(Me.grdEmployees)
        Me.panSelect.Location = New System.Drawing.Point(0, 124)
        Me.panSelect.Name = "panSelect"
        Me.panSelect.Size = New System.Drawing.Size(792, 350)
        Me.panSelect.TabIndex = 15
        Me.panSelect.Visible = False
        '
        'tsSelect
        '
        Me.tsSelect.AutoSize = False
        Me.tsSelect.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnSelectAll, Me.tsSep1, Me.btnUnselectAll, Me.tsSep2})
        Me.tsSelect.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.tsSelect.Location = New System.Drawing.Point(0, 0)
        Me.tsSelect.Name = "tsSelect"
        Me.tsSelect.Size = New System.Drawing.Size(792, 24)
        Me.tsSelect.TabIndex = 0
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
        'tsSep1
        '
        Me.tsSep1.Name = "tsSep1"
        Me.tsSep1.Size = New System.Drawing.Size(6, 24)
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
        'tsSep2
        '
        Me.tsSep2.Name = "tsSep2"
        Me.tsSep2.Size = New System.Drawing.Size(6, 24)
        '
        'grdEmployees
        '
        Me.grdEmployees.AllowFiltering = True
        Me.grdEmployees.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grdEmployees.DataTableName = NortaNix.SU.Tables.Employee
        Me.grdEmployees.DataView = Nothing
        Me.grdEmployees.DoValidate = False
        Me.grdEmployees.Editable = JalnoRen.SasControls.GridEditOptions.oneClickNoAddNoDelete
        Me.grdEmployees.ImageList = Me.imgList
        Me.grdEmployees.Location = New System.Drawing.Point(3, 27)
        Me.grdEmployees.Name = "grdEmployees"
        Me.grdEmployees.SelectAllButton = Me.btnSelectAll
        Me.grdEmployees.SelectedCheckBox = True
        Me.grdEmployees.Size = New System.Drawing.Size(786, 325)
        Me.grdEmployees.TabIndex = 2
        Me.grdEmployees.Text = "Employee Selection"
        Me.grdEmployees.UnSelectAllButton = Me.btnUnselectAll
        '
        'frmHrSelect
        '
        Me.ClientSize = New System.Drawing.Size(792, 566)
        Me.Controls.Add(Me.panInner)
        Me.Name = "frmHrSelect"
        Me.PrintableGrid = Me.grdEmployees
        Me.ShowPrintGrid = True
        Me.ShowRepeatBar = False
        Me.Text = "Select Email Criteria"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.panInner.ResumeLayout(False)
        Me.panDateSelect.ResumeLayout(False)
        Me.panSelect.ResumeLayout(False)
        Me.tsSelect.ResumeLayout(False)
        Me.tsSelect.PerformLayout()
        CType(Me.grdEmployees, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents panSelect As System.Windows.Forms.Panel
    Friend WithEvents tsSelect As System.Windows.Forms.ToolStrip
    Friend WithEvents btnSelectAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsSep1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnUnselectAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsSep2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents grdEmployees As JalnoRen.SasControls.SuGrid
    Friend WithEvents txtToDate As JalnoRen.SasControls.SuDateEntry
    Friend WithEvents txtFromDate As JalnoRen.SasControls.SuDateEntry
    Friend WithEvents txtSelect As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents panDateSelect As System.Windows.Forms.Panel
    Friend WithEvents txtPersonnelDate As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtBenefitKey As JalnoRen.SasControls.SuComboEntry
End Class
