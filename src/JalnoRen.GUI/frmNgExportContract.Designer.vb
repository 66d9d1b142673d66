<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNgExportContract
    Inherits JalnoRen.GUI.frmNgMaint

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNgExportContract))
        Me.splMain = New JalnoRen.SasControls.suSplitter
        Me.splTop = New JalnoRen.SasControls.suSplitter
        Me.panMain = New System.Windows.Forms.Panel
        Me.panCustomFields = New System.Windows.Forms.Panel
        Me.grdCustomFields = New JalnoRen.SasControls.SuGrid
        Me.tsbCustomFieldsSelectAll = New System.Windows.Forms.ToolStripButton
        Me.tsbCustomFieldsUnselectAll = New System.Windows.Forms.ToolStripButton
        Me.tsCustomFields = New System.Windows.Forms.ToolStrip
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.txtMaxPayCodes = New JalnoRen.SasControls.SUEntry
        Me.txtFileName = New JalnoRen.SasControls.SUEntry
        Me.txtFiscalYearEnd = New JalnoRen.SasControls.SUEntry
        Me.grdPayCodeSelection = New JalnoRen.SasControls.SuGrid
        Me.tsbPayCodesSelectAll = New System.Windows.Forms.ToolStripButton
        Me.tsbPayCodesUnselectAll = New System.Windows.Forms.ToolStripButton
        Me.tsPayCodeSelection = New System.Windows.Forms.ToolStrip
        Me.tssPayCodesSep1 = New System.Windows.Forms.ToolStripSeparator
        Me.tssPayCodesSep2 = New System.Windows.Forms.ToolStripSeparator
        Me.tsEmployeeSelection = New System.Windows.Forms.ToolStrip
        Me.tsbEmployeesSelectAll = New System.Windows.Forms.ToolStripButton
        Me.tsSep1 = New System.Windows.Forms.ToolStripSeparator
        Me.tsbEmployeesUnselectAll = New System.Windows.Forms.ToolStripButton
        Me.tsSep2 = New System.Windows.Forms.ToolStripSeparator
        Me.grdEmployeeSelection = New JalnoRen.SasControls.SuGrid
        Me.dlgExportFileName = New System.Windows.Forms.SaveFileDialog
        Me.splMain.Panel1.SuspendLayout()
        Me.splMain.Panel2.SuspendLayout()
        Me.splMain.SuspendLayout()
        Me.splTop.Panel1.SuspendLayout()
        Me.splTop.Panel2.SuspendLayout()
        Me.splTop.SuspendLayout()
        Me.panMain.SuspendLayout()
        Me.panCustomFields.SuspendLayout()
        CType(Me.grdCustomFields, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tsCustomFields.SuspendLayout()
        CType(Me.grdPayCodeSelection, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tsPayCodeSelection.SuspendLayout()
        Me.tsEmployeeSelection.SuspendLayout()
        CType(Me.grdEmployeeSelection, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.DataOption = CType((JalnoRen.SasControls.DataOptions.View Or JalnoRen.SasControls.DataOptions.Add), JalnoRen.SasControls.DataOptions)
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
        '
        'splMain
        '
        Me.splMain.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splMain.Location = New System.Drawing.Point(0, 22)
        Me.splMain.Name = "splMain"
        Me.splMain.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splMain.Panel1
        '
        Me.splMain.Panel1.Controls.Add(Me.splTop)
        '
        'splMain.Panel2
        '
        Me.splMain.Panel2.Controls.Add(Me.tsEmployeeSelection)
        Me.splMain.Panel2.Controls.Add(Me.grdEmployeeSelection)
        Me.splMain.Size = New System.Drawing.Size(784, 494)
        Me.splMain.SplitterDistance = 247
        Me.splMain.TabIndex = 0
        Me.splMain.TabStop = False
        '
        'splTop
        '
        Me.splTop.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splTop.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splTop.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.splTop.Location = New System.Drawing.Point(0, 0)
        Me.splTop.Name = "splTop"
        '
        'splTop.Panel1
        '
        Me.splTop.Panel1.Controls.Add(Me.panMain)
        '
        'splTop.Panel2
        '
        Me.splTop.Panel2.Controls.Add(Me.grdPayCodeSelection)
        Me.splTop.Panel2.Controls.Add(Me.tsPayCodeSelection)
        Me.splTop.Size = New System.Drawing.Size(784, 247)
        Me.splTop.SplitterDistance = 435
        Me.splTop.TabIndex = 0
        Me.splTop.TabStop = False
        '
        'panMain
        '
        Me.panMain.AutoScroll = True
        Me.panMain.Controls.Add(Me.panCustomFields)
        Me.panMain.Controls.Add(Me.txtMaxPayCodes)
        Me.panMain.Controls.Add(Me.txtFileName)
        Me.panMain.Controls.Add(Me.txtFiscalYearEnd)
        Me.panMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panMain.Location = New System.Drawing.Point(0, 0)
        Me.panMain.Name = "panMain"
        Me.panMain.Size = New System.Drawing.Size(431, 243)
        Me.panMain.TabIndex = 0
        '
        'panCustomFields
        '
        Me.panCustomFields.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.panCustomFields.Controls.Add(Me.grdCustomFields)
        Me.panCustomFields.Controls.Add(Me.tsCustomFields)
        Me.panCustomFields.Location = New System.Drawing.Point(4, 90)
        Me.panCustomFields.Name = "panCustomFields"
        Me.panCustomFields.Size = New System.Drawing.Size(424, 150)
        Me.panCustomFields.TabIndex = 3
        '
        'grdCustomFields
        '
        Me.grdCustomFields.AdditionalSelectInfo = CType((NortaNix.SU.AdditionalSelectInfo.SelectAllButton Or NortaNix.SU.AdditionalSelectInfo.UnselectAllButton), NortaNix.SU.AdditionalSelectInfo)
        Me.grdCustomFields.AllowFiltering = True
        Me.grdCustomFields.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grdCustomFields.DataTableName = NortaNix.SU.Tables.CustomFieldPayCodes
        Me.grdCustomFields.DoValidate = False
        Me.grdCustomFields.Editable = JalnoRen.SasControls.GridEditOptions.ReadOnly
        Me.grdCustomFields.ImageList = Me.imgList
        Me.grdCustomFields.Location = New System.Drawing.Point(6, 27)
        Me.grdCustomFields.Name = "grdCustomFields"
        Me.grdCustomFields.PrimaryKeyFieldName = NortaNix.SU.Fields.CustomFieldKey
        Me.grdCustomFields.SelectAllButton = Me.tsbCustomFieldsSelectAll
        Me.grdCustomFields.SelectedCheckBox = True
        Me.grdCustomFields.Size = New System.Drawing.Size(415, 120)
        Me.grdCustomFields.SuDataControl = Me.dcMainDataControl
        Me.grdCustomFields.TabIndex = 4
        Me.grdCustomFields.Text = "Custom Field Selection"
        Me.grdCustomFields.UnSelectAllButton = Me.tsbCustomFieldsUnselectAll
        '
        'tsbCustomFieldsSelectAll
        '
        Me.tsbCustomFieldsSelectAll.AutoToolTip = False
        Me.tsbCustomFieldsSelectAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbCustomFieldsSelectAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbCustomFieldsSelectAll.Name = "tsbCustomFieldsSelectAll"
        Me.tsbCustomFieldsSelectAll.Size = New System.Drawing.Size(59, 21)
        Me.tsbCustomFieldsSelectAll.Text = "Select All"
        '
        'tsbCustomFieldsUnselectAll
        '
        Me.tsbCustomFieldsUnselectAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbCustomFieldsUnselectAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbCustomFieldsUnselectAll.Name = "tsbCustomFieldsUnselectAll"
        Me.tsbCustomFieldsUnselectAll.Size = New System.Drawing.Size(73, 21)
        Me.tsbCustomFieldsUnselectAll.Text = "Unselect All"
        '
        'tsCustomFields
        '
        Me.tsCustomFields.AutoSize = False
        Me.tsCustomFields.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbCustomFieldsSelectAll, Me.ToolStripSeparator1, Me.tsbCustomFieldsUnselectAll, Me.ToolStripSeparator2})
        Me.tsCustomFields.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.tsCustomFields.Location = New System.Drawing.Point(0, 0)
        Me.tsCustomFields.Name = "tsCustomFields"
        Me.tsCustomFields.Size = New System.Drawing.Size(424, 24)
        Me.tsCustomFields.TabIndex = 3
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 24)
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 24)
        '
        'txtMaxPayCodes
        '
        Me.txtMaxPayCodes.AllowComma = False
        Me.txtMaxPayCodes.AllowDecimals = False
        Me.txtMaxPayCodes.AllowNegatives = False
        Me.txtMaxPayCodes.AllowNulls = False
        Me.txtMaxPayCodes.AllowZeros = False
        Me.txtMaxPayCodes.DataFieldName = NortaNix.SU.Fields.MaxPayCodes
        Me.txtMaxPayCodes.EditType = JalnoRen.SasControls.EditTypes.Numeric
        Me.txtMaxPayCodes.IgnoreEdit = True
        Me.txtMaxPayCodes.IgnoreSave = True
        Me.txtMaxPayCodes.Incrementable = True
        Me.txtMaxPayCodes.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtMaxPayCodes.LabelText = "Maximum Employee Pay Codes Exported"
        Me.txtMaxPayCodes.Location = New System.Drawing.Point(10, 57)
        Me.txtMaxPayCodes.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.txtMaxPayCodes.MaxLength = 2
        Me.txtMaxPayCodes.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtMaxPayCodes.Name = "txtMaxPayCodes"
        Me.txtMaxPayCodes.PrimaryKeyValue = Nothing
        Me.txtMaxPayCodes.Required = True
        Me.txtMaxPayCodes.SasForm = Me
        Me.txtMaxPayCodes.SearchImage = JalnoRen.SasControls.SearchImages.Repeat
        Me.txtMaxPayCodes.Size = New System.Drawing.Size(169, 27)
        Me.txtMaxPayCodes.SuDataControl = Me.dcMainDataControl
        Me.txtMaxPayCodes.TabIndex = 2
        Me.txtMaxPayCodes.TextBoxLocation = New System.Drawing.Point(110, 0)
        '
        'txtFileName
        '
        Me.txtFileName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFileName.DataFieldName = NortaNix.SU.Fields.FileName
        Me.txtFileName.DataTableName = NortaNix.SU.Tables.ContractFile
        Me.txtFileName.DefaultText = "Contract.txt"
        Me.txtFileName.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFileName.LabelText = "File Name"
        Me.txtFileName.Location = New System.Drawing.Point(10, 13)
        Me.txtFileName.Name = "txtFileName"
        Me.txtFileName.PrimaryKeyValue = Nothing
        Me.txtFileName.Required = True
        Me.txtFileName.SasForm = Me
        Me.txtFileName.SearchPerform = False
        Me.txtFileName.Size = New System.Drawing.Size(407, 22)
        Me.txtFileName.SuDataControl = Me.dcMainDataControl
        Me.txtFileName.TabIndex = 0
        Me.txtFileName.TextBoxLocation = New System.Drawing.Point(110, 0)
        '
        'txtFiscalYearEnd
        '
        Me.txtFiscalYearEnd.AllowComma = False
        Me.txtFiscalYearEnd.AllowDecimals = False
        Me.txtFiscalYearEnd.AllowNegatives = False
        Me.txtFiscalYearEnd.AllowNulls = False
        Me.txtFiscalYearEnd.AllowZeros = False
        Me.txtFiscalYearEnd.DataFieldName = NortaNix.SU.Fields.MaxPayCodes
        Me.txtFiscalYearEnd.EditType = JalnoRen.SasControls.EditTypes.Numeric
        Me.txtFiscalYearEnd.IgnoreAddNew = True
        Me.txtFiscalYearEnd.IgnoreEdit = True
        Me.txtFiscalYearEnd.IgnoreSave = True
        Me.txtFiscalYearEnd.Incrementable = True
        Me.txtFiscalYearEnd.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFiscalYearEnd.LabelText = "Fiscal Year End "
        Me.txtFiscalYearEnd.Location = New System.Drawing.Point(10, 35)
        Me.txtFiscalYearEnd.Maximum = New Decimal(New Integer() {2050, 0, 0, 0})
        Me.txtFiscalYearEnd.MaxLength = 4
        Me.txtFiscalYearEnd.Minimum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.txtFiscalYearEnd.Name = "txtFiscalYearEnd"
        Me.txtFiscalYearEnd.PrimaryKeyValue = Nothing
        Me.txtFiscalYearEnd.Required = True
        Me.txtFiscalYearEnd.SasForm = Me
        Me.txtFiscalYearEnd.SearchImage = JalnoRen.SasControls.SearchImages.Repeat
        Me.txtFiscalYearEnd.Size = New System.Drawing.Size(190, 22)
        Me.txtFiscalYearEnd.SuDataControl = Me.dcMainDataControl
        Me.txtFiscalYearEnd.TabIndex = 1
        Me.txtFiscalYearEnd.TextBoxLocation = New System.Drawing.Point(110, 0)
        '
        'grdPayCodeSelection
        '
        Me.grdPayCodeSelection.AdditionalSelectInfo = CType((NortaNix.SU.AdditionalSelectInfo.SelectAllButton Or NortaNix.SU.AdditionalSelectInfo.UnselectAllButton), NortaNix.SU.AdditionalSelectInfo)
        Me.grdPayCodeSelection.AllowFiltering = True
        Me.grdPayCodeSelection.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grdPayCodeSelection.DataTableName = NortaNix.SU.Tables.PayCodes
        Me.grdPayCodeSelection.DoValidate = False
        Me.grdPayCodeSelection.Editable = JalnoRen.SasControls.GridEditOptions.ReadOnly
        Me.grdPayCodeSelection.ImageList = Me.imgList
        Me.grdPayCodeSelection.Location = New System.Drawing.Point(0, 24)
        Me.grdPayCodeSelection.Name = "grdPayCodeSelection"
        Me.grdPayCodeSelection.PrimaryKeyFieldName = NortaNix.SU.Fields.PayCodeKey
        Me.grdPayCodeSelection.SelectAllButton = Me.tsbPayCodesSelectAll
        Me.grdPayCodeSelection.SelectedCheckBox = True
        Me.grdPayCodeSelection.Size = New System.Drawing.Size(340, 221)
        Me.grdPayCodeSelection.SortColumns = 1
        Me.grdPayCodeSelection.SuDataControl = Me.dcMainDataControl
        Me.grdPayCodeSelection.TabIndex = 2
        Me.grdPayCodeSelection.Text = "Pay Code Selection"
        Me.grdPayCodeSelection.UnSelectAllButton = Me.tsbPayCodesUnselectAll
        '
        'tsbPayCodesSelectAll
        '
        Me.tsbPayCodesSelectAll.AutoToolTip = False
        Me.tsbPayCodesSelectAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbPayCodesSelectAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbPayCodesSelectAll.Name = "tsbPayCodesSelectAll"
        Me.tsbPayCodesSelectAll.Size = New System.Drawing.Size(59, 21)
        Me.tsbPayCodesSelectAll.Text = "Select All"
        '
        'tsbPayCodesUnselectAll
        '
        Me.tsbPayCodesUnselectAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbPayCodesUnselectAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbPayCodesUnselectAll.Name = "tsbPayCodesUnselectAll"
        Me.tsbPayCodesUnselectAll.Size = New System.Drawing.Size(73, 21)
        Me.tsbPayCodesUnselectAll.Text = "Unselect All"
        '
        'tsPayCodeSelection
        '
        Me.tsPayCodeSelection.AutoSize = False
        Me.tsPayCodeSelection.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbPayCodesSelectAll, Me.tssPayCodesSep1, Me.tsbPayCodesUnselectAll, Me.tssPayCodesSep2})
        Me.tsPayCodeSelection.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.tsPayCodeSelection.Location = New System.Drawing.Point(0, 0)
        Me.tsPayCodeSelection.Name = "tsPayCodeSelection"
        Me.tsPayCodeSelection.Size = New System.Drawing.Size(341, 24)
        Me.tsPayCodeSelection.TabIndex = 0
        '
        'tssPayCodesSep1
        '
        Me.tssPayCodesSep1.Name = "tssPayCodesSep1"
        Me.tssPayCodesSep1.Size = New System.Drawing.Size(6, 24)
        '
        'tssPayCodesSep2
        '
        Me.tssPayCodesSep2.Name = "tssPayCodesSep2"
        Me.tssPayCodesSep2.Size = New System.Drawing.Size(6, 24)
        '
        'tsEmployeeSelection
        '
        Me.tsEmployeeSelection.AutoSize = False
        Me.tsEmployeeSelection.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbEmployeesSelectAll, Me.tsSep1, Me.tsbEmployeesUnselectAll, Me.tsSep2})
        Me.tsEmployeeSelection.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.tsEmployeeSelection.Location = New System.Drawing.Point(0, 0)
        Me.tsEmployeeSelection.Name = "tsEmployeeSelection"
        Me.tsEmployeeSelection.Size = New System.Drawing.Size(780, 27)
        Me.tsEmployeeSelection.TabIndex = 0
        '
        'tsbEmployeesSelectAll
        '
        Me.tsbEmployeesSelectAll.AutoToolTip = False
        Me.tsbEmployeesSelectAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbEmployeesSelectAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbEmployeesSelectAll.Name = "tsbEmployeesSelectAll"
        Me.tsbEmployeesSelectAll.Size = New System.Drawing.Size(59, 24)
        Me.tsbEmployeesSelectAll.Text = "Select All"
        '
        'tsSep1
        '
        Me.tsSep1.Name = "tsSep1"
        Me.tsSep1.Size = New System.Drawing.Size(6, 27)
        '
        'tsbEmployeesUnselectAll
        '
        Me.tsbEmployeesUnselectAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbEmployeesUnselectAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbEmployeesUnselectAll.Name = "tsbEmployeesUnselectAll"
        Me.tsbEmployeesUnselectAll.Size = New System.Drawing.Size(73, 24)
        Me.tsbEmployeesUnselectAll.Text = "Unselect All"
        '
        'tsSep2
        '
        Me.tsSep2.Name = "tsSep2"
        Me.tsSep2.Size = New System.Drawing.Size(6, 27)
        '
        'grdEmployeeSelection
        '
        Me.grdEmployeeSelection.AdditionalSelectInfo = CType((NortaNix.SU.AdditionalSelectInfo.SelectAllButton Or NortaNix.SU.AdditionalSelectInfo.UnselectAllButton), NortaNix.SU.AdditionalSelectInfo)
        Me.grdEmployeeSelection.AllowFiltering = True
        Me.grdEmployeeSelection.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grdEmployeeSelection.DataTableName = NortaNix.SU.Tables.Employees
        Me.grdEmployeeSelection.DoValidate = False
        Me.grdEmployeeSelection.Editable = JalnoRen.SasControls.GridEditOptions.ReadOnly
        Me.grdEmployeeSelection.ImageList = Me.imgList
        Me.grdEmployeeSelection.Location = New System.Drawing.Point(0, 24)
        Me.grdEmployeeSelection.Name = "grdEmployeeSelection"
        Me.grdEmployeeSelection.PrimaryKeyFieldName = NortaNix.SU.Fields.EmployeeKey
        Me.grdEmployeeSelection.SelectAllButton = Me.tsbEmployeesSelectAll
        Me.grdEmployeeSelection.SelectedCheckBox = True
        Me.grdEmployeeSelection.Size = New System.Drawing.Size(780, 217)
        Me.grdEmployeeSelection.SortColumns = 1
        Me.grdEmployeeSelection.SuDataControl = Me.dcMainDataControl
        Me.grdEmployeeSelection.TabIndex = 1
        Me.grdEmployeeSelection.Text = "Employee Selection"
        Me.grdEmployeeSelection.UnSelectAllButton = Me.tsbEmployeesUnselectAll
        '
        'dlgExportFileName
        '
        Me.dlgExportFileName.DefaultExt = "txt"
        Me.dlgExportFileName.Filter = "Text Files|*.txt"
        '
        'frmNgExportContract
        '
        Me.ClientSize = New System.Drawing.Size(784, 564)
        Me.Controls.Add(Me.splMain)
        Me.Name = "frmNgExportContract"
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.sp_App_ExportPayCodes_sel
        Me.ShowRepeatBar = False
        Me.Text = "Export Pay Codes for Mail Merge"
        Me.Controls.SetChildIndex(Me.splMain, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.splMain.Panel1.ResumeLayout(False)
        Me.splMain.Panel2.ResumeLayout(False)
        Me.splMain.ResumeLayout(False)
        Me.splTop.Panel1.ResumeLayout(False)
        Me.splTop.Panel2.ResumeLayout(False)
        Me.splTop.ResumeLayout(False)
        Me.panMain.ResumeLayout(False)
        Me.panCustomFields.ResumeLayout(False)
        CType(Me.grdCustomFields, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tsCustomFields.ResumeLayout(False)
        Me.tsCustomFields.PerformLayout()
        CType(Me.grdPayCodeSelection, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tsPayCodeSelection.ResumeLayout(False)
        Me.tsPayCodeSelection.PerformLayout()
        Me.tsEmployeeSelection.ResumeLayout(False)
        Me.tsEmployeeSelection.PerformLayout()
        CType(Me.grdEmployeeSelection, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents splMain As JalnoRen.SasControls.suSplitter
    Friend WithEvents splTop As JalnoRen.SasControls.suSplitter
    Friend WithEvents panMain As System.Windows.Forms.Panel
    Friend WithEvents txtFiscalYearEnd As JalnoRen.SasControls.SUEntry
    Friend WithEvents grdPayCodeSelection As JalnoRen.SasControls.SuGrid
    Friend WithEvents tsbPayCodesSelectAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbPayCodesUnselectAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsPayCodeSelection As System.Windows.Forms.ToolStrip
    Friend WithEvents tssPayCodesSep1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tssPayCodesSep2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsEmployeeSelection As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbEmployeesSelectAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsSep1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbEmployeesUnselectAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsSep2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents grdEmployeeSelection As JalnoRen.SasControls.SuGrid
    Friend WithEvents txtFileName As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtMaxPayCodes As JalnoRen.SasControls.SUEntry
    Friend WithEvents dlgExportFileName As System.Windows.Forms.SaveFileDialog
    Friend WithEvents panCustomFields As System.Windows.Forms.Panel
    Friend WithEvents grdCustomFields As JalnoRen.SasControls.SuGrid
    Friend WithEvents tsbCustomFieldsSelectAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbCustomFieldsUnselectAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsCustomFields As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
End Class
