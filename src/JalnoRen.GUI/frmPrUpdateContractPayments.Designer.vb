<CLSCompliant(False)> _
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrUpdateContractPayments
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrUpdateContractPayments))
        Me.splMain = New JalnoRen.SasControls.suSplitter
        Me.panMain = New System.Windows.Forms.Panel
        Me.txtTotalPayments = New JalnoRen.SasControls.SUEntry
        Me.txtRemainingPayments = New JalnoRen.SasControls.SUEntry
        Me.txtUpdateOption = New JalnoRen.SasControls.SuComboEntry
        Me.txtStartDate = New JalnoRen.SasControls.SuDateEntry
        Me.txtFiscalYearEnd = New JalnoRen.SasControls.SUEntry
        Me.tsEmployeeSelection = New System.Windows.Forms.ToolStrip
        Me.tsbEmployeesSelectAll = New System.Windows.Forms.ToolStripButton
        Me.tsSep1 = New System.Windows.Forms.ToolStripSeparator
        Me.tsbEmployeesUnselectAll = New System.Windows.Forms.ToolStripButton
        Me.tsSep2 = New System.Windows.Forms.ToolStripSeparator
        Me.grdEmployeeSelection = New JalnoRen.SasControls.SuGrid
        Me.splMain.Panel1.SuspendLayout()
        Me.splMain.Panel2.SuspendLayout()
        Me.splMain.SuspendLayout()
        Me.panMain.SuspendLayout()
        Me.tsEmployeeSelection.SuspendLayout()
        CType(Me.grdEmployeeSelection, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.imgList.Images.SetKeyName(9, "Binoc")
        Me.imgList.Images.SetKeyName(10, "Go")
        Me.imgList.Images.SetKeyName(11, "FilterRecords")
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
        Me.splMain.Panel1.Controls.Add(Me.panMain)
        '
        'splMain.Panel2
        '
        Me.splMain.Panel2.Controls.Add(Me.tsEmployeeSelection)
        Me.splMain.Panel2.Controls.Add(Me.grdEmployeeSelection)
        Me.splMain.Panel2Collapsed = True
        Me.splMain.Size = New System.Drawing.Size(784, 492)
        Me.splMain.SplitterDistance = 136
        Me.splMain.TabIndex = 0
        Me.splMain.TabStop = False
        '
        'panMain
        '
        Me.panMain.AutoScroll = True
        Me.panMain.Controls.Add(Me.txtTotalPayments)
        Me.panMain.Controls.Add(Me.txtRemainingPayments)
        Me.panMain.Controls.Add(Me.txtUpdateOption)
        Me.panMain.Controls.Add(Me.txtStartDate)
        Me.panMain.Controls.Add(Me.txtFiscalYearEnd)
        Me.panMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panMain.Location = New System.Drawing.Point(0, 0)
        Me.panMain.Name = "panMain"
        Me.panMain.Size = New System.Drawing.Size(780, 488)
        Me.panMain.TabIndex = 0
        '
        'txtTotalPayments
        '
        Me.txtTotalPayments.DataFieldName = NortaNix.SU.Fields.PrContractPayount
        Me.txtTotalPayments.DataTableName = NortaNix.SU.Tables.PrContract
        Me.txtTotalPayments.Decimals = CType(4, Byte)
        Me.txtTotalPayments.EditType = JalnoRen.SasControls.EditTypes.Amount
        Me.txtTotalPayments.FieldSequence = CType(14, Short)
        Me.txtTotalPayments.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtTotalPayments.LabelText = "Total Payments"
        Me.txtTotalPayments.Location = New System.Drawing.Point(10, 59)
        Me.txtTotalPayments.MaxLength = 14
        Me.txtTotalPayments.Name = "txtTotalPayments"
        Me.txtTotalPayments.SasForm = Me
        Me.txtTotalPayments.SearchImage = JalnoRen.SasControls.SearchImages.Edit
        Me.txtTotalPayments.Size = New System.Drawing.Size(233, 22)
        Me.txtTotalPayments.SuDataControl = Me.dcMainDataControl
        Me.txtTotalPayments.TabIndex = 2
        Me.txtTotalPayments.TextBoxLocation = New System.Drawing.Point(120, 0)
        '
        'txtRemainingPayments
        '
        Me.txtRemainingPayments.DataFieldName = NortaNix.SU.Fields.PrContractRemainingPayments
        Me.txtRemainingPayments.DataTableName = NortaNix.SU.Tables.PrContract
        Me.txtRemainingPayments.Decimals = CType(4, Byte)
        Me.txtRemainingPayments.EditType = JalnoRen.SasControls.EditTypes.Amount
        Me.txtRemainingPayments.FieldSequence = CType(14, Short)
        Me.txtRemainingPayments.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtRemainingPayments.LabelText = "Remaining Payments"
        Me.txtRemainingPayments.Location = New System.Drawing.Point(10, 37)
        Me.txtRemainingPayments.MaxLength = 14
        Me.txtRemainingPayments.Name = "txtRemainingPayments"
        Me.txtRemainingPayments.SasForm = Me
        Me.txtRemainingPayments.SearchImage = JalnoRen.SasControls.SearchImages.Edit
        Me.txtRemainingPayments.Size = New System.Drawing.Size(233, 22)
        Me.txtRemainingPayments.SuDataControl = Me.dcMainDataControl
        Me.txtRemainingPayments.TabIndex = 1
        Me.txtRemainingPayments.TextBoxLocation = New System.Drawing.Point(120, 0)
        '
        'txtUpdateOption
        '
        Me.txtUpdateOption.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtUpdateOption.LabelText = "Update Option"
        Me.txtUpdateOption.Location = New System.Drawing.Point(10, 13)
        Me.txtUpdateOption.Name = "txtUpdateOption"
        Me.txtUpdateOption.Required = True
        Me.txtUpdateOption.SasForm = Me
        Me.txtUpdateOption.SearchAddButton = False
        Me.txtUpdateOption.SearchEditButton = False
        Me.txtUpdateOption.Size = New System.Drawing.Size(232, 24)
        Me.txtUpdateOption.SuDataControl = Me.dcMainDataControl
        Me.txtUpdateOption.TabIndex = 0
        Me.txtUpdateOption.TextBoxLocation = New System.Drawing.Point(120, 0)
        Me.txtUpdateOption.txtEntryValue = resources.GetObject("txtUpdateOption.txtEntryValue")
        '
        'txtStartDate
        '
        Me.txtStartDate.DataFieldName = NortaNix.SU.Fields.PrContractStartDate
        Me.txtStartDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtStartDate.LabelText = "Start Date"
        Me.txtStartDate.Location = New System.Drawing.Point(10, 103)
        Me.txtStartDate.Name = "txtStartDate"
        Me.txtStartDate.SasForm = Me
        Me.txtStartDate.Size = New System.Drawing.Size(227, 24)
        Me.txtStartDate.SuDataControl = Me.dcMainDataControl
        Me.txtStartDate.TabIndex = 4
        Me.txtStartDate.TextBoxLocation = New System.Drawing.Point(120, 0)
        '
        'txtFiscalYearEnd
        '
        Me.txtFiscalYearEnd.AllowComma = False
        Me.txtFiscalYearEnd.AllowDecimals = False
        Me.txtFiscalYearEnd.AllowNegatives = False
        Me.txtFiscalYearEnd.AllowNulls = False
        Me.txtFiscalYearEnd.AllowZeros = False
        Me.txtFiscalYearEnd.DataFieldName = NortaNix.SU.Fields.PrContractFiscalYear
        Me.txtFiscalYearEnd.EditType = JalnoRen.SasControls.EditTypes.Amount
        Me.txtFiscalYearEnd.Incrementable = True
        Me.txtFiscalYearEnd.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFiscalYearEnd.LabelText = "Fiscal Year End "
        Me.txtFiscalYearEnd.Location = New System.Drawing.Point(10, 81)
        Me.txtFiscalYearEnd.Maximum = New Decimal(New Integer() {2050, 0, 0, 0})
        Me.txtFiscalYearEnd.MaxLength = 4
        Me.txtFiscalYearEnd.Minimum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.txtFiscalYearEnd.Name = "txtFiscalYearEnd"
        Me.txtFiscalYearEnd.Required = True
        Me.txtFiscalYearEnd.SasForm = Me
        Me.txtFiscalYearEnd.SearchImage = JalnoRen.SasControls.SearchImages.Edit
        Me.txtFiscalYearEnd.Size = New System.Drawing.Size(195, 22)
        Me.txtFiscalYearEnd.SuDataControl = Me.dcMainDataControl
        Me.txtFiscalYearEnd.TabIndex = 3
        Me.txtFiscalYearEnd.TextBoxLocation = New System.Drawing.Point(120, 0)
        '
        'tsEmployeeSelection
        '
        Me.tsEmployeeSelection.AutoSize = False
        Me.tsEmployeeSelection.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbEmployeesSelectAll, Me.tsSep1, Me.tsbEmployeesUnselectAll, Me.tsSep2})
        Me.tsEmployeeSelection.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.tsEmployeeSelection.Location = New System.Drawing.Point(0, 0)
        Me.tsEmployeeSelection.Name = "tsEmployeeSelection"
        Me.tsEmployeeSelection.Size = New System.Drawing.Size(146, 24)
        Me.tsEmployeeSelection.TabIndex = 4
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
        Me.tsbEmployeesUnselectAll.Size = New System.Drawing.Size(73, 19)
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
        Me.grdEmployeeSelection.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdEmployeeSelection.DataTableName = NortaNix.SU.Tables.PrContract
        Me.grdEmployeeSelection.DataView = Nothing
        Me.grdEmployeeSelection.DoValidate = False
        Me.grdEmployeeSelection.Editable = JalnoRen.SasControls.GridEditOptions.AllowEditWithNoDelete
        Me.grdEmployeeSelection.ImageList = Me.imgList
        Me.grdEmployeeSelection.Location = New System.Drawing.Point(0, 24)
        Me.grdEmployeeSelection.Name = "grdEmployeeSelection"
        Me.grdEmployeeSelection.PrimaryKeyFieldName = NortaNix.SU.Fields.PrContractKey
        Me.grdEmployeeSelection.SelectAllButton = Me.tsbEmployeesSelectAll
        Me.grdEmployeeSelection.SelectedCheckBox = True
        Me.grdEmployeeSelection.Size = New System.Drawing.Size(780, 326)
        Me.grdEmployeeSelection.SortColumns = 1
        Me.grdEmployeeSelection.SuDataControl = Me.dcMainDataControl
        Me.grdEmployeeSelection.TabIndex = 3
        Me.grdEmployeeSelection.Text = "Employee Wage Selection"
        Me.grdEmployeeSelection.UnSelectAllButton = Me.tsbEmployeesUnselectAll
        '
        'frmPrUpdateContractPayments
        '
        Me.ClientSize = New System.Drawing.Size(784, 562)
        Me.Controls.Add(Me.splMain)
        Me.Name = "frmPrUpdateContractPayments"
        Me.ShowRepeatBar = False
        Me.Text = "Update Remaining Contract Payments"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.splMain, 0)
        Me.splMain.Panel1.ResumeLayout(False)
        Me.splMain.Panel2.ResumeLayout(False)
        Me.splMain.ResumeLayout(False)
        Me.panMain.ResumeLayout(False)
        Me.tsEmployeeSelection.ResumeLayout(False)
        Me.tsEmployeeSelection.PerformLayout()
        CType(Me.grdEmployeeSelection, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents splMain As JalnoRen.SasControls.suSplitter
    Friend WithEvents panMain As System.Windows.Forms.Panel
    Friend WithEvents txtUpdateOption As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtStartDate As JalnoRen.SasControls.SuDateEntry
    Friend WithEvents txtFiscalYearEnd As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtTotalPayments As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtRemainingPayments As JalnoRen.SasControls.SUEntry
    Friend WithEvents tsEmployeeSelection As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbEmployeesSelectAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsSep1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbEmployeesUnselectAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsSep2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents grdEmployeeSelection As JalnoRen.SasControls.SuGrid
End Class
