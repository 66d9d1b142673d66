<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrAdjustDeductionBalance
    Inherits JalnoRen.GUI.frmPrMaint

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrAdjustDeductionBalance))
        Me.splMain = New JalnoRen.SasControls.suSplitter
        Me.panLeaves = New System.Windows.Forms.Panel
        Me.txtRateDescription = New JalnoRen.SasControls.SuComboEntry
        Me.txtShare = New JalnoRen.SasControls.SuComboEntry
        Me.txtAdjustOption = New JalnoRen.SasControls.SuComboEntry
        Me.txtDeductionKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtBalance = New JalnoRen.SasControls.SUEntry
        Me.tsEmployeeSelection = New System.Windows.Forms.ToolStrip
        Me.tsbEmployeesSelectAll = New System.Windows.Forms.ToolStripButton
        Me.tsSep1 = New System.Windows.Forms.ToolStripSeparator
        Me.tsbEmployeesUnselectAll = New System.Windows.Forms.ToolStripButton
        Me.tsSep2 = New System.Windows.Forms.ToolStripSeparator
        Me.grdEmployeeSelection = New JalnoRen.SasControls.SuGrid
        Me.splMain.Panel1.SuspendLayout()
        Me.splMain.Panel2.SuspendLayout()
        Me.splMain.SuspendLayout()
        Me.panLeaves.SuspendLayout()
        Me.tsEmployeeSelection.SuspendLayout()
        CType(Me.grdEmployeeSelection, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'splMain
        '
        Me.splMain.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splMain.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.splMain.Location = New System.Drawing.Point(0, 22)
        Me.splMain.Name = "splMain"
        Me.splMain.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splMain.Panel1
        '
        Me.splMain.Panel1.Controls.Add(Me.panLeaves)
        '
        'splMain.Panel2
        '
        Me.splMain.Panel2.Controls.Add(Me.tsEmployeeSelection)
        Me.splMain.Panel2.Controls.Add(Me.grdEmployeeSelection)
        Me.splMain.Size = New System.Drawing.Size(784, 494)
        Me.splMain.SplitterDistance = 153
        Me.splMain.TabIndex = 0
        Me.splMain.TabStop = False
        '
        'panLeaves
        '
        Me.panLeaves.AutoScroll = True
        Me.panLeaves.Controls.Add(Me.txtRateDescription)
        Me.panLeaves.Controls.Add(Me.txtShare)
        Me.panLeaves.Controls.Add(Me.txtAdjustOption)
        Me.panLeaves.Controls.Add(Me.txtDeductionKey)
        Me.panLeaves.Controls.Add(Me.txtBalance)
        Me.panLeaves.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panLeaves.Location = New System.Drawing.Point(0, 0)
        Me.panLeaves.Name = "panLeaves"
        Me.panLeaves.Size = New System.Drawing.Size(780, 149)
        Me.panLeaves.TabIndex = 0
        '
        'txtRateDescription
        '
        Me.txtRateDescription.DataFieldName = NortaNix.SU.Fields.DeductionRateDescription
        Me.txtRateDescription.DataTableName = NortaNix.SU.Tables.DeductionRates
        Me.txtRateDescription.Editable = False
        Me.txtRateDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtRateDescription.LabelText = "Rate Description"
        Me.txtRateDescription.Location = New System.Drawing.Point(17, 106)
        Me.txtRateDescription.Name = "txtRateDescription"
        Me.txtRateDescription.SasForm = Me
        Me.txtRateDescription.SearchAddButton = False
        Me.txtRateDescription.SearchEditButton = False
        Me.txtRateDescription.Size = New System.Drawing.Size(282, 24)
        Me.txtRateDescription.SuDataControl = Me.dcMainDataControl
        Me.txtRateDescription.TabIndex = 4
        Me.txtRateDescription.TabStop = False
        Me.txtRateDescription.TextBoxLocation = New System.Drawing.Point(120, 0)
        Me.txtRateDescription.TextBoxReadOnly = True
        Me.txtRateDescription.txtEntryValue = CType(resources.GetObject("txtRateDescription.txtEntryValue"), Object)
        '
        'txtShare
        '
        Me.txtShare.DataFieldName = NortaNix.SU.Fields.DeductionShareLkUpKey
        Me.txtShare.DataTableName = NortaNix.SU.Tables.EmployeeDeductions
        Me.txtShare.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtShare.LabelText = "Share to Adjust"
        Me.txtShare.Location = New System.Drawing.Point(17, 36)
        Me.txtShare.Name = "txtShare"
        Me.txtShare.Required = True
        Me.txtShare.SasForm = Me
        Me.txtShare.SearchAddButton = False
        Me.txtShare.SearchEditButton = False
        Me.txtShare.Size = New System.Drawing.Size(256, 24)
        Me.txtShare.SuDataControl = Me.dcMainDataControl
        Me.txtShare.TabIndex = 1
        Me.txtShare.TextBoxLocation = New System.Drawing.Point(120, 0)
        Me.txtShare.txtEntryValue = CType(resources.GetObject("txtShare.txtEntryValue"), Object)
        '
        'txtAdjustOption
        '
        Me.txtAdjustOption.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtAdjustOption.LabelText = "Adjust Option"
        Me.txtAdjustOption.Location = New System.Drawing.Point(17, 60)
        Me.txtAdjustOption.Name = "txtAdjustOption"
        Me.txtAdjustOption.Required = True
        Me.txtAdjustOption.SasForm = Me
        Me.txtAdjustOption.SearchAddButton = False
        Me.txtAdjustOption.SearchEditButton = False
        Me.txtAdjustOption.Size = New System.Drawing.Size(342, 24)
        Me.txtAdjustOption.SuDataControl = Me.dcMainDataControl
        Me.txtAdjustOption.TabIndex = 2
        Me.txtAdjustOption.TextBoxLocation = New System.Drawing.Point(120, 0)
        Me.txtAdjustOption.txtEntryValue = CType(resources.GetObject("txtAdjustOption.txtEntryValue"), Object)
        '
        'txtDeductionKey
        '
        Me.txtDeductionKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtDeductionKey.DataFieldName = NortaNix.SU.Fields.DeductionsKey
        Me.txtDeductionKey.DataTableName = NortaNix.SU.Tables.Deductions
        Me.txtDeductionKey.EditType = JalnoRen.SasControls.EditTypes.Key
        Me.txtDeductionKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDeductionKey.LabelText = "Deduction ID"
        Me.txtDeductionKey.Location = New System.Drawing.Point(17, 12)
        Me.txtDeductionKey.MaxLength = 10
        Me.txtDeductionKey.Name = "txtDeductionKey"
        Me.txtDeductionKey.Required = True
        Me.txtDeductionKey.SasForm = Me
        Me.txtDeductionKey.SearchAddButton = False
        Me.txtDeductionKey.SearchEditButton = False
        Me.txtDeductionKey.Size = New System.Drawing.Size(282, 24)
        Me.txtDeductionKey.SuDataControl = Me.dcMainDataControl
        Me.txtDeductionKey.TabIndex = 0
        Me.txtDeductionKey.TextBoxLocation = New System.Drawing.Point(120, 0)
        Me.txtDeductionKey.txtEntryValue = CType(resources.GetObject("txtDeductionKey.txtEntryValue"), Object)
        '
        'txtBalance
        '
        Me.txtBalance.DataFieldName = NortaNix.SU.Fields.Balance
        Me.txtBalance.DataTableName = NortaNix.SU.Tables.EmployeeDeductions
        Me.txtBalance.Decimals = CType(4, Byte)
        Me.txtBalance.Editable = False
        Me.txtBalance.EditType = JalnoRen.SasControls.EditTypes.Money
        Me.txtBalance.Enabled = False
        Me.txtBalance.FieldSequence = CType(14, Short)
        Me.txtBalance.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtBalance.LabelText = "New Balance "
        Me.txtBalance.Location = New System.Drawing.Point(17, 84)
        Me.txtBalance.MaxLength = 14
        Me.txtBalance.Name = "txtBalance"
        Me.txtBalance.SasForm = Me
        Me.txtBalance.SearchImage = JalnoRen.SasControls.SearchImages.Money
        Me.txtBalance.Size = New System.Drawing.Size(233, 22)
        Me.txtBalance.SuDataControl = Me.dcMainDataControl
        Me.txtBalance.TabIndex = 3
        Me.txtBalance.TabStop = False
        Me.txtBalance.TextBoxLocation = New System.Drawing.Point(120, 0)
        Me.txtBalance.TextBoxReadOnly = True
        '
        'tsEmployeeSelection
        '
        Me.tsEmployeeSelection.AutoSize = False
        Me.tsEmployeeSelection.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbEmployeesSelectAll, Me.tsSep1, Me.tsbEmployeesUnselectAll, Me.tsSep2})
        Me.tsEmployeeSelection.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.tsEmployeeSelection.Location = New System.Drawing.Point(0, 0)
        Me.tsEmployeeSelection.Name = "tsEmployeeSelection"
        Me.tsEmployeeSelection.Size = New System.Drawing.Size(780, 24)
        Me.tsEmployeeSelection.TabIndex = 2
        '
        'tsbEmployeesSelectAll
        '
        Me.tsbEmployeesSelectAll.AutoToolTip = False
        Me.tsbEmployeesSelectAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbEmployeesSelectAll.Image = CType(resources.GetObject("tsbEmployeesSelectAll.Image"), System.Drawing.Image)
        Me.tsbEmployeesSelectAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbEmployeesSelectAll.Name = "tsbEmployeesSelectAll"
        Me.tsbEmployeesSelectAll.Size = New System.Drawing.Size(59, 21)
        Me.tsbEmployeesSelectAll.Text = "Select All"
        '
        'tsSep1
        '
        Me.tsSep1.Name = "tsSep1"
        Me.tsSep1.Size = New System.Drawing.Size(6, 24)
        '
        'tsbEmployeesUnselectAll
        '
        Me.tsbEmployeesUnselectAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbEmployeesUnselectAll.Image = CType(resources.GetObject("tsbEmployeesUnselectAll.Image"), System.Drawing.Image)
        Me.tsbEmployeesUnselectAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbEmployeesUnselectAll.Name = "tsbEmployeesUnselectAll"
        Me.tsbEmployeesUnselectAll.Size = New System.Drawing.Size(73, 21)
        Me.tsbEmployeesUnselectAll.Text = "Unselect All"
        '
        'tsSep2
        '
        Me.tsSep2.Name = "tsSep2"
        Me.tsSep2.Size = New System.Drawing.Size(6, 24)
        '
        'grdEmployeeSelection
        '
        Me.grdEmployeeSelection.AllowFiltering = True
        Me.grdEmployeeSelection.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grdEmployeeSelection.DataTableName = NortaNix.SU.Tables.EmployeesSelectableByKey
        Me.grdEmployeeSelection.DataView = Nothing
        Me.grdEmployeeSelection.DoValidate = False
        Me.grdEmployeeSelection.Editable = JalnoRen.SasControls.GridEditOptions.CheckBoxes
        Me.grdEmployeeSelection.ImageList = Me.imgList
        Me.grdEmployeeSelection.Location = New System.Drawing.Point(0, 26)
        Me.grdEmployeeSelection.Name = "grdEmployeeSelection"
        Me.grdEmployeeSelection.PrimaryKeyFieldName = NortaNix.SU.Fields.EmployeeKey
        Me.grdEmployeeSelection.SelectAllButton = Me.tsbEmployeesSelectAll
        Me.grdEmployeeSelection.SelectedCheckBox = True
        Me.grdEmployeeSelection.Size = New System.Drawing.Size(780, 309)
        Me.grdEmployeeSelection.SortColumns = 1
        Me.grdEmployeeSelection.TabIndex = 0
        Me.grdEmployeeSelection.Text = "Employee Selection"
        Me.grdEmployeeSelection.UnSelectAllButton = Me.tsbEmployeesUnselectAll
        '
        'frmPrAdjustDeductionBalance
        '
        Me.ClientSize = New System.Drawing.Size(784, 564)
        Me.Controls.Add(Me.splMain)
        Me.Name = "frmPrAdjustDeductionBalance"
        Me.ShowPrintGrid = True
        Me.ShowRepeatBar = False
        Me.Text = "Adjust Deduction Balances"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.splMain, 0)
        Me.splMain.Panel1.ResumeLayout(False)
        Me.splMain.Panel2.ResumeLayout(False)
        Me.splMain.ResumeLayout(False)
        Me.panLeaves.ResumeLayout(False)
        Me.tsEmployeeSelection.ResumeLayout(False)
        Me.tsEmployeeSelection.PerformLayout()
        CType(Me.grdEmployeeSelection, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents splMain As JalnoRen.SasControls.suSplitter
    Friend WithEvents panLeaves As System.Windows.Forms.Panel
    Friend WithEvents txtShare As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtAdjustOption As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtDeductionKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtBalance As JalnoRen.SasControls.SUEntry
    Friend WithEvents tsEmployeeSelection As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbEmployeesSelectAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsSep1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbEmployeesUnselectAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsSep2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents grdEmployeeSelection As JalnoRen.SasControls.SuGrid
    Friend WithEvents txtRateDescription As JalnoRen.SasControls.SuComboEntry
End Class
