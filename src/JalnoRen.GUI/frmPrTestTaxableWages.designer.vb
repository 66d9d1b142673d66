<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<Global.System.CLSCompliant(False)> Partial Class frmPrTestTaxableWages
    Inherits JalnoRen.GUI.frmPrMaint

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrTestTaxableWages))
        Me.splMain = New JalnoRen.SasControls.suSplitter
        Me.splTop = New JalnoRen.SasControls.suSplitter
        Me.grpGenerate = New System.Windows.Forms.GroupBox
        Me.txtStartingMonth = New JalnoRen.SasControls.SuComboEntry
        Me.txtEndingMonth = New JalnoRen.SasControls.SuComboEntry
        Me.txtBatchKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtStartingDate = New JalnoRen.SasControls.SuDateEntry
        Me.txtEndingDate = New JalnoRen.SasControls.SuDateEntry
        Me.txtGenerateOption = New JalnoRen.SasControls.SuComboEntry
        Me.grpLastGenerated = New System.Windows.Forms.GroupBox
        Me.txtDateLastGenerated = New JalnoRen.SasControls.SuDateEntry
        Me.txtLastStartingMonth = New JalnoRen.SasControls.SuDateEntry
        Me.txtLastEndingMonth = New JalnoRen.SasControls.SuDateEntry
        Me.txtLastBatchKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtLastStartingDate = New JalnoRen.SasControls.SuDateEntry
        Me.txtLastEndingDate = New JalnoRen.SasControls.SuDateEntry
        Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer
        Me.grdTaxes = New JalnoRen.SasControls.SuGrid
        Me.tsbSelectAll = New System.Windows.Forms.ToolStripButton
        Me.tsbUnselectAll = New System.Windows.Forms.ToolStripButton
        Me.tsSelect = New System.Windows.Forms.ToolStrip
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.splMain.Panel1.SuspendLayout()
        Me.splMain.Panel2.SuspendLayout()
        Me.splMain.SuspendLayout()
        Me.splTop.Panel1.SuspendLayout()
        Me.splTop.Panel2.SuspendLayout()
        Me.splTop.SuspendLayout()
        Me.grpGenerate.SuspendLayout()
        Me.grpLastGenerated.SuspendLayout()
        Me.ToolStripContainer1.ContentPanel.SuspendLayout()
        Me.ToolStripContainer1.TopToolStripPanel.SuspendLayout()
        Me.ToolStripContainer1.SuspendLayout()
        CType(Me.grdTaxes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tsSelect.SuspendLayout()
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
        Me.splMain.Panel1.Controls.Add(Me.splTop)
        '
        'splMain.Panel2
        '
        Me.splMain.Panel2.Controls.Add(Me.ToolStripContainer1)
        Me.splMain.Size = New System.Drawing.Size(784, 494)
        Me.splMain.SplitterDistance = 174
        Me.splMain.TabIndex = 0
        Me.splMain.TabStop = False
        '
        'splTop
        '
        Me.splTop.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splTop.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splTop.Location = New System.Drawing.Point(0, 0)
        Me.splTop.Name = "splTop"
        '
        'splTop.Panel1
        '
        Me.splTop.Panel1.Controls.Add(Me.grpGenerate)
        '
        'splTop.Panel2
        '
        Me.splTop.Panel2.Controls.Add(Me.grpLastGenerated)
        Me.splTop.Size = New System.Drawing.Size(784, 174)
        Me.splTop.SplitterDistance = 392
        Me.splTop.TabIndex = 0
        Me.splTop.TabStop = False
        '
        'grpGenerate
        '
        Me.grpGenerate.Controls.Add(Me.txtStartingMonth)
        Me.grpGenerate.Controls.Add(Me.txtEndingMonth)
        Me.grpGenerate.Controls.Add(Me.txtBatchKey)
        Me.grpGenerate.Controls.Add(Me.txtStartingDate)
        Me.grpGenerate.Controls.Add(Me.txtEndingDate)
        Me.grpGenerate.Controls.Add(Me.txtGenerateOption)
        Me.grpGenerate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpGenerate.Location = New System.Drawing.Point(0, 0)
        Me.grpGenerate.Name = "grpGenerate"
        Me.grpGenerate.Size = New System.Drawing.Size(388, 170)
        Me.grpGenerate.TabIndex = 0
        Me.grpGenerate.TabStop = False
        Me.grpGenerate.Text = "Generate"
        '
        'txtStartingMonth
        '
        Me.txtStartingMonth.DataFieldName = CType(609, NortaNix.SU.Fields)
        Me.txtStartingMonth.DataTableName = CType(261, NortaNix.SU.Tables)
        Me.txtStartingMonth.Editable = False
        Me.txtStartingMonth.EditType = JalnoRen.SasControls.EditTypes.MaskedEdit
        Me.txtStartingMonth.IgnoreEdit = True
        Me.txtStartingMonth.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtStartingMonth.LabelText = "Starting Processing Month"
        Me.txtStartingMonth.Location = New System.Drawing.Point(6, 113)
        Me.txtStartingMonth.MaxLength = 7
        Me.txtStartingMonth.Name = "txtStartingMonth"
        Me.txtStartingMonth.RequiresAdditionalValidation = True
        Me.txtStartingMonth.SasForm = Me
        Me.txtStartingMonth.Size = New System.Drawing.Size(260, 23)
        Me.txtStartingMonth.SuDataControl = Me.dcMainDataControl
        Me.txtStartingMonth.TabIndex = 4
        Me.txtStartingMonth.TabStop = False
        Me.txtStartingMonth.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtStartingMonth.TextBoxReadOnly = True
        Me.txtStartingMonth.txtEntryValue = CType(resources.GetObject("txtStartingMonth.txtEntryValue"), System.Object)
        '
        'txtEndingMonth
        '
        Me.txtEndingMonth.DataFieldName = CType(611, NortaNix.SU.Fields)
        Me.txtEndingMonth.DataTableName = CType(261, NortaNix.SU.Tables)
        Me.txtEndingMonth.Editable = False
        Me.txtEndingMonth.EditType = JalnoRen.SasControls.EditTypes.MaskedEdit
        Me.txtEndingMonth.IgnoreEdit = True
        Me.txtEndingMonth.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEndingMonth.LabelText = "Ending Processing Month"
        Me.txtEndingMonth.Location = New System.Drawing.Point(6, 136)
        Me.txtEndingMonth.MaxLength = 7
        Me.txtEndingMonth.Name = "txtEndingMonth"
        Me.txtEndingMonth.RequiresAdditionalValidation = True
        Me.txtEndingMonth.SasForm = Me
        Me.txtEndingMonth.Size = New System.Drawing.Size(260, 23)
        Me.txtEndingMonth.SuDataControl = Me.dcMainDataControl
        Me.txtEndingMonth.TabIndex = 5
        Me.txtEndingMonth.TabStop = False
        Me.txtEndingMonth.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtEndingMonth.TextBoxReadOnly = True
        Me.txtEndingMonth.txtEntryValue = CType(resources.GetObject("txtEndingMonth.txtEntryValue"), System.Object)
        '
        'txtBatchKey
        '
        Me.txtBatchKey.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBatchKey.DataFieldName = CType(236, NortaNix.SU.Fields)
        Me.txtBatchKey.DataTableName = CType(261, NortaNix.SU.Tables)
        Me.txtBatchKey.Editable = False
        Me.txtBatchKey.IgnoreEdit = True
        Me.txtBatchKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtBatchKey.LabelText = "Batch Description"
        Me.txtBatchKey.Location = New System.Drawing.Point(6, 43)
        Me.txtBatchKey.Name = "txtBatchKey"
        Me.txtBatchKey.SasForm = Me
        Me.txtBatchKey.SearchAddButton = False
        Me.txtBatchKey.SearchEditButton = False
        Me.txtBatchKey.Size = New System.Drawing.Size(376, 24)
        Me.txtBatchKey.SuDataControl = Me.dcMainDataControl
        Me.txtBatchKey.TabIndex = 1
        Me.txtBatchKey.TabStop = False
        Me.txtBatchKey.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtBatchKey.TextBoxReadOnly = True
        Me.txtBatchKey.txtEntryValue = CType(resources.GetObject("txtBatchKey.txtEntryValue"), System.Object)
        Me.txtBatchKey.ValidationMessageReference = Nothing
        '
        'txtStartingDate
        '
        Me.txtStartingDate.DataFieldName = CType(253, NortaNix.SU.Fields)
        Me.txtStartingDate.DataTableName = CType(261, NortaNix.SU.Tables)
        Me.txtStartingDate.DropDownButtonDisplayStyle = CType(0, Infragistics.Win.ButtonDisplayStyle)
        Me.txtStartingDate.Editable = False
        Me.txtStartingDate.IgnoreEdit = True
        Me.txtStartingDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtStartingDate.LabelText = "Starting Date"
        Me.txtStartingDate.Location = New System.Drawing.Point(6, 67)
        Me.txtStartingDate.Name = "txtStartingDate"
        Me.txtStartingDate.RequiresAdditionalValidation = True
        Me.txtStartingDate.SasForm = Me
        Me.txtStartingDate.Size = New System.Drawing.Size(260, 23)
        Me.txtStartingDate.SuDataControl = Me.dcMainDataControl
        Me.txtStartingDate.TabIndex = 2
        Me.txtStartingDate.TabStop = False
        Me.txtStartingDate.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtStartingDate.TextBoxReadOnly = True
        '
        'txtEndingDate
        '
        Me.txtEndingDate.DataFieldName = CType(876, NortaNix.SU.Fields)
        Me.txtEndingDate.DataTableName = CType(261, NortaNix.SU.Tables)
        Me.txtEndingDate.DropDownButtonDisplayStyle = CType(0, Infragistics.Win.ButtonDisplayStyle)
        Me.txtEndingDate.Editable = False
        Me.txtEndingDate.IgnoreEdit = True
        Me.txtEndingDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEndingDate.LabelText = "Ending Date"
        Me.txtEndingDate.Location = New System.Drawing.Point(6, 90)
        Me.txtEndingDate.Name = "txtEndingDate"
        Me.txtEndingDate.RequiresAdditionalValidation = True
        Me.txtEndingDate.SasForm = Me
        Me.txtEndingDate.Size = New System.Drawing.Size(260, 23)
        Me.txtEndingDate.SuDataControl = Me.dcMainDataControl
        Me.txtEndingDate.TabIndex = 3
        Me.txtEndingDate.TabStop = False
        Me.txtEndingDate.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtEndingDate.TextBoxReadOnly = True
        '
        'txtGenerateOption
        '
        Me.txtGenerateOption.DataFieldName = CType(2197, NortaNix.SU.Fields)
        Me.txtGenerateOption.DataTableName = CType(261, NortaNix.SU.Tables)
        Me.txtGenerateOption.IgnoreEdit = True
        Me.txtGenerateOption.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtGenerateOption.LabelText = "Generate By"
        Me.txtGenerateOption.Location = New System.Drawing.Point(6, 19)
        Me.txtGenerateOption.Name = "txtGenerateOption"
        Me.txtGenerateOption.Required = True
        Me.txtGenerateOption.SasForm = Me
        Me.txtGenerateOption.SearchAddButton = False
        Me.txtGenerateOption.SearchEditButton = False
        Me.txtGenerateOption.Size = New System.Drawing.Size(342, 24)
        Me.txtGenerateOption.SuDataControl = Me.dcMainDataControl
        Me.txtGenerateOption.TabIndex = 0
        Me.txtGenerateOption.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtGenerateOption.txtEntryValue = CType(resources.GetObject("txtGenerateOption.txtEntryValue"), System.Object)
        '
        'grpLastGenerated
        '
        Me.grpLastGenerated.Controls.Add(Me.txtDateLastGenerated)
        Me.grpLastGenerated.Controls.Add(Me.txtLastStartingMonth)
        Me.grpLastGenerated.Controls.Add(Me.txtLastEndingMonth)
        Me.grpLastGenerated.Controls.Add(Me.txtLastBatchKey)
        Me.grpLastGenerated.Controls.Add(Me.txtLastStartingDate)
        Me.grpLastGenerated.Controls.Add(Me.txtLastEndingDate)
        Me.grpLastGenerated.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpLastGenerated.Location = New System.Drawing.Point(0, 0)
        Me.grpLastGenerated.Name = "grpLastGenerated"
        Me.grpLastGenerated.Size = New System.Drawing.Size(384, 170)
        Me.grpLastGenerated.TabIndex = 0
        Me.grpLastGenerated.TabStop = False
        Me.grpLastGenerated.Text = "Last Generated"
        '
        'txtDateLastGenerated
        '
        Me.txtDateLastGenerated.DataFieldName = CType(1818, NortaNix.SU.Fields)
        Me.txtDateLastGenerated.DataTableName = CType(261, NortaNix.SU.Tables)
        Me.txtDateLastGenerated.DropDownButtonDisplayStyle = CType(0, Infragistics.Win.ButtonDisplayStyle)
        Me.txtDateLastGenerated.Editable = False
        Me.txtDateLastGenerated.IgnoreAddNew = True
        Me.txtDateLastGenerated.IgnoreSave = True
        Me.txtDateLastGenerated.IgnoreValidate = True
        Me.txtDateLastGenerated.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDateLastGenerated.LabelText = "Date Last Generated"
        Me.txtDateLastGenerated.Location = New System.Drawing.Point(6, 20)
        Me.txtDateLastGenerated.Name = "txtDateLastGenerated"
        Me.txtDateLastGenerated.SasForm = Me
        Me.txtDateLastGenerated.Size = New System.Drawing.Size(260, 23)
        Me.txtDateLastGenerated.SuDataControl = Me.dcMainDataControl
        Me.txtDateLastGenerated.TabIndex = 6
        Me.txtDateLastGenerated.TabStop = False
        Me.txtDateLastGenerated.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtDateLastGenerated.TextBoxReadOnly = True
        '
        'txtLastStartingMonth
        '
        Me.txtLastStartingMonth.DataFieldName = CType(609, NortaNix.SU.Fields)
        Me.txtLastStartingMonth.DataTableName = CType(261, NortaNix.SU.Tables)
        Me.txtLastStartingMonth.DropDownButtonDisplayStyle = CType(0, Infragistics.Win.ButtonDisplayStyle)
        Me.txtLastStartingMonth.Editable = False
        Me.txtLastStartingMonth.EditType = JalnoRen.SasControls.EditTypes.MaskedEdit
        Me.txtLastStartingMonth.IgnoreAddNew = True
        Me.txtLastStartingMonth.IgnoreSave = True
        Me.txtLastStartingMonth.IgnoreValidate = True
        Me.txtLastStartingMonth.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtLastStartingMonth.LabelText = "Starting Processing Month"
        Me.txtLastStartingMonth.Location = New System.Drawing.Point(6, 113)
        Me.txtLastStartingMonth.Name = "txtLastStartingMonth"
        Me.txtLastStartingMonth.RequiresAdditionalValidation = True
        Me.txtLastStartingMonth.SasForm = Me
        Me.txtLastStartingMonth.Size = New System.Drawing.Size(260, 23)
        Me.txtLastStartingMonth.SuDataControl = Me.dcMainDataControl
        Me.txtLastStartingMonth.TabIndex = 4
        Me.txtLastStartingMonth.TabStop = False
        Me.txtLastStartingMonth.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtLastStartingMonth.TextBoxReadOnly = True
        '
        'txtLastEndingMonth
        '
        Me.txtLastEndingMonth.DataFieldName = CType(611, NortaNix.SU.Fields)
        Me.txtLastEndingMonth.DataTableName = CType(261, NortaNix.SU.Tables)
        Me.txtLastEndingMonth.DropDownButtonDisplayStyle = CType(0, Infragistics.Win.ButtonDisplayStyle)
        Me.txtLastEndingMonth.Editable = False
        Me.txtLastEndingMonth.EditType = JalnoRen.SasControls.EditTypes.MaskedEdit
        Me.txtLastEndingMonth.IgnoreAddNew = True
        Me.txtLastEndingMonth.IgnoreSave = True
        Me.txtLastEndingMonth.IgnoreValidate = True
        Me.txtLastEndingMonth.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtLastEndingMonth.LabelText = "Ending Processing Month"
        Me.txtLastEndingMonth.Location = New System.Drawing.Point(6, 136)
        Me.txtLastEndingMonth.Name = "txtLastEndingMonth"
        Me.txtLastEndingMonth.RequiresAdditionalValidation = True
        Me.txtLastEndingMonth.SasForm = Me
        Me.txtLastEndingMonth.Size = New System.Drawing.Size(260, 23)
        Me.txtLastEndingMonth.SuDataControl = Me.dcMainDataControl
        Me.txtLastEndingMonth.TabIndex = 5
        Me.txtLastEndingMonth.TabStop = False
        Me.txtLastEndingMonth.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtLastEndingMonth.TextBoxReadOnly = True
        '
        'txtLastBatchKey
        '
        Me.txtLastBatchKey.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtLastBatchKey.DataFieldName = CType(236, NortaNix.SU.Fields)
        Me.txtLastBatchKey.DataTableName = CType(261, NortaNix.SU.Tables)
        Me.txtLastBatchKey.Editable = False
        Me.txtLastBatchKey.IgnoreAddNew = True
        Me.txtLastBatchKey.IgnoreSave = True
        Me.txtLastBatchKey.IgnoreValidate = True
        Me.txtLastBatchKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtLastBatchKey.LabelText = "Batch Description"
        Me.txtLastBatchKey.Location = New System.Drawing.Point(6, 43)
        Me.txtLastBatchKey.MaxLength = 50
        Me.txtLastBatchKey.Name = "txtLastBatchKey"
        Me.txtLastBatchKey.SasForm = Me
        Me.txtLastBatchKey.Size = New System.Drawing.Size(372, 24)
        Me.txtLastBatchKey.SuDataControl = Me.dcMainDataControl
        Me.txtLastBatchKey.TabIndex = 1
        Me.txtLastBatchKey.TabStop = False
        Me.txtLastBatchKey.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtLastBatchKey.TextBoxReadOnly = True
        Me.txtLastBatchKey.txtEntryValue = CType(resources.GetObject("txtLastBatchKey.txtEntryValue"), System.Object)
        Me.txtLastBatchKey.ValidationMessageReference = Nothing
        '
        'txtLastStartingDate
        '
        Me.txtLastStartingDate.DataFieldName = CType(253, NortaNix.SU.Fields)
        Me.txtLastStartingDate.DataTableName = CType(261, NortaNix.SU.Tables)
        Me.txtLastStartingDate.DropDownButtonDisplayStyle = CType(0, Infragistics.Win.ButtonDisplayStyle)
        Me.txtLastStartingDate.Editable = False
        Me.txtLastStartingDate.IgnoreAddNew = True
        Me.txtLastStartingDate.IgnoreSave = True
        Me.txtLastStartingDate.IgnoreValidate = True
        Me.txtLastStartingDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtLastStartingDate.LabelText = "Starting Date"
        Me.txtLastStartingDate.Location = New System.Drawing.Point(6, 67)
        Me.txtLastStartingDate.Name = "txtLastStartingDate"
        Me.txtLastStartingDate.RequiresAdditionalValidation = True
        Me.txtLastStartingDate.SasForm = Me
        Me.txtLastStartingDate.Size = New System.Drawing.Size(260, 23)
        Me.txtLastStartingDate.SuDataControl = Me.dcMainDataControl
        Me.txtLastStartingDate.TabIndex = 2
        Me.txtLastStartingDate.TabStop = False
        Me.txtLastStartingDate.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtLastStartingDate.TextBoxReadOnly = True
        '
        'txtLastEndingDate
        '
        Me.txtLastEndingDate.DataFieldName = CType(876, NortaNix.SU.Fields)
        Me.txtLastEndingDate.DataTableName = CType(261, NortaNix.SU.Tables)
        Me.txtLastEndingDate.DropDownButtonDisplayStyle = CType(0, Infragistics.Win.ButtonDisplayStyle)
        Me.txtLastEndingDate.Editable = False
        Me.txtLastEndingDate.IgnoreAddNew = True
        Me.txtLastEndingDate.IgnoreSave = True
        Me.txtLastEndingDate.IgnoreValidate = True
        Me.txtLastEndingDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtLastEndingDate.LabelText = "Ending Date"
        Me.txtLastEndingDate.Location = New System.Drawing.Point(6, 90)
        Me.txtLastEndingDate.Name = "txtLastEndingDate"
        Me.txtLastEndingDate.RequiresAdditionalValidation = True
        Me.txtLastEndingDate.SasForm = Me
        Me.txtLastEndingDate.Size = New System.Drawing.Size(260, 23)
        Me.txtLastEndingDate.SuDataControl = Me.dcMainDataControl
        Me.txtLastEndingDate.TabIndex = 3
        Me.txtLastEndingDate.TabStop = False
        Me.txtLastEndingDate.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtLastEndingDate.TextBoxReadOnly = True
        '
        'ToolStripContainer1
        '
        Me.ToolStripContainer1.BottomToolStripPanelVisible = False
        '
        'ToolStripContainer1.ContentPanel
        '
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.grdTaxes)
        Me.ToolStripContainer1.ContentPanel.Size = New System.Drawing.Size(780, 287)
        Me.ToolStripContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStripContainer1.LeftToolStripPanelVisible = False
        Me.ToolStripContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripContainer1.Name = "ToolStripContainer1"
        Me.ToolStripContainer1.RightToolStripPanelVisible = False
        Me.ToolStripContainer1.Size = New System.Drawing.Size(780, 312)
        Me.ToolStripContainer1.TabIndex = 1
        Me.ToolStripContainer1.Text = "ToolStripContainer1"
        '
        'ToolStripContainer1.TopToolStripPanel
        '
        Me.ToolStripContainer1.TopToolStripPanel.Controls.Add(Me.tsSelect)
        '
        'grdTaxes
        '
        Me.grdTaxes.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Unspecified
        Me.grdTaxes.AllowFiltering = True
        Me.grdTaxes.DataTableName = CType(270, NortaNix.SU.Tables)
        Me.grdTaxes.DataView = Nothing
        Me.grdTaxes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdTaxes.Editable = JalnoRen.SasControls.GridEditOptions.AllowAdd
        Me.grdTaxes.ImageList = Me.imgList
        Me.grdTaxes.Location = New System.Drawing.Point(0, 0)
        Me.grdTaxes.Name = "grdTaxes"
        Me.grdTaxes.SelectAllButton = Me.tsbSelectAll
        Me.grdTaxes.SelectedCheckBox = True
        Me.grdTaxes.Size = New System.Drawing.Size(780, 287)
        Me.grdTaxes.SortColumns = 1
        Me.grdTaxes.SuDataControl = Me.dcMainDataControl
        Me.grdTaxes.TabIndex = 1
        Me.grdTaxes.Text = "Taxes"
        Me.grdTaxes.UnSelectAllButton = Me.tsbUnselectAll
        '
        'tsbSelectAll
        '
        Me.tsbSelectAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbSelectAll.Image = CType(resources.GetObject("tsbSelectAll.Image"), System.Drawing.Image)
        Me.tsbSelectAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbSelectAll.Name = "tsbSelectAll"
        Me.tsbSelectAll.Size = New System.Drawing.Size(59, 22)
        Me.tsbSelectAll.Text = "Select All"
        '
        'tsbUnselectAll
        '
        Me.tsbUnselectAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbUnselectAll.Image = CType(resources.GetObject("tsbUnselectAll.Image"), System.Drawing.Image)
        Me.tsbUnselectAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbUnselectAll.Name = "tsbUnselectAll"
        Me.tsbUnselectAll.Size = New System.Drawing.Size(73, 22)
        Me.tsbUnselectAll.Text = "Unselect All"
        '
        'tsSelect
        '
        Me.tsSelect.Dock = System.Windows.Forms.DockStyle.None
        Me.tsSelect.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbSelectAll, Me.ToolStripSeparator1, Me.tsbUnselectAll})
        Me.tsSelect.Location = New System.Drawing.Point(3, 0)
        Me.tsSelect.Name = "tsSelect"
        Me.tsSelect.Size = New System.Drawing.Size(150, 25)
        Me.tsSelect.TabIndex = 0
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'frmPrTestTaxableWages
        '
        Me.ClientSize = New System.Drawing.Size(784, 564)
        Me.Controls.Add(Me.splMain)
        Me.KeyFieldName = CType(2058, NortaNix.SU.Fields)
        Me.Name = "frmPrTestTaxableWages"
        Me.ProcedureSelect = CType(538, NortaNix.SU.Procedures.Select)
        Me.ShowRepeatBar = False
        Me.Text = "Test Taxable Wages"
        Me.Controls.SetChildIndex(Me.splMain, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.splMain.Panel1.ResumeLayout(False)
        Me.splMain.Panel2.ResumeLayout(False)
        Me.splMain.ResumeLayout(False)
        Me.splTop.Panel1.ResumeLayout(False)
        Me.splTop.Panel2.ResumeLayout(False)
        Me.splTop.ResumeLayout(False)
        Me.grpGenerate.ResumeLayout(False)
        Me.grpLastGenerated.ResumeLayout(False)
        Me.ToolStripContainer1.ContentPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.PerformLayout()
        Me.ToolStripContainer1.ResumeLayout(False)
        Me.ToolStripContainer1.PerformLayout()
        CType(Me.grdTaxes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tsSelect.ResumeLayout(False)
        Me.tsSelect.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents splMain As JalnoRen.SasControls.suSplitter
    Friend WithEvents grpGenerate As System.Windows.Forms.GroupBox
    Friend WithEvents txtGenerateOption As JalnoRen.SasControls.SuComboEntry
    Protected WithEvents txtStartingDate As JalnoRen.SasControls.SuDateEntry
    Protected WithEvents txtEndingDate As JalnoRen.SasControls.SuDateEntry
    Friend WithEvents txtBatchKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents splTop As JalnoRen.SasControls.suSplitter
    Protected WithEvents txtStartingMonth As JalnoRen.SasControls.SuComboEntry
    Protected WithEvents txtEndingMonth As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents grpLastGenerated As System.Windows.Forms.GroupBox
    Protected WithEvents txtDateLastGenerated As JalnoRen.SasControls.SuDateEntry
    Protected WithEvents txtLastStartingMonth As JalnoRen.SasControls.SuDateEntry
    Protected WithEvents txtLastEndingMonth As JalnoRen.SasControls.SuDateEntry
    Friend WithEvents txtLastBatchKey As JalnoRen.SasControls.SuComboEntry
    Protected WithEvents txtLastStartingDate As JalnoRen.SasControls.SuDateEntry
    Protected WithEvents txtLastEndingDate As JalnoRen.SasControls.SuDateEntry
    Friend WithEvents ToolStripContainer1 As System.Windows.Forms.ToolStripContainer
    Friend WithEvents grdTaxes As JalnoRen.SasControls.SuGrid
    Friend WithEvents tsSelect As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbSelectAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbUnselectAll As System.Windows.Forms.ToolStripButton
End Class
