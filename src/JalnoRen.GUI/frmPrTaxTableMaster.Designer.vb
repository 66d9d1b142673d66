<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrTaxTableMaster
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrTaxTableMaster))
        Me.splTaxTable = New JalnoRen.SasControls.suSplitter
        Me.panTaxTable = New System.Windows.Forms.Panel
        Me.txtChangedVersion = New JalnoRen.SasControls.SUEntry
        Me.txtStateProvinceKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtTaxTypeLkUpKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtConnectionString = New JalnoRen.SasControls.SUEntry
        Me.txtAllowance3 = New JalnoRen.SasControls.SUEntry
        Me.txtExemption2 = New JalnoRen.SasControls.SUEntry
        Me.txtLimit1 = New JalnoRen.SasControls.SUEntry
        Me.txtAllowances2 = New JalnoRen.SasControls.SUEntry
        Me.txtAllowances1 = New JalnoRen.SasControls.SUEntry
        Me.txtSupplementalRate = New JalnoRen.SasControls.SUEntry
        Me.txtTaxRate = New JalnoRen.SasControls.SUEntry
        Me.txtExemption1 = New JalnoRen.SasControls.SUEntry
        Me.txtTaxTableLkUpKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtTaxYear = New JalnoRen.SasControls.SUEntry
        Me.grdTaxTable = New JalnoRen.SasControls.SuGrid
        Me.splTaxTable.Panel1.SuspendLayout()
        Me.splTaxTable.Panel2.SuspendLayout()
        Me.splTaxTable.SuspendLayout()
        Me.panTaxTable.SuspendLayout()
        CType(Me.grdTaxTable, System.ComponentModel.ISupportInitialize).BeginInit()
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
        'splTaxTable
        '
        Me.splTaxTable.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splTaxTable.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splTaxTable.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.splTaxTable.Location = New System.Drawing.Point(0, 22)
        Me.splTaxTable.Name = "splTaxTable"
        '
        'splTaxTable.Panel1
        '
        Me.splTaxTable.Panel1.Controls.Add(Me.panTaxTable)
        '
        'splTaxTable.Panel2
        '
        Me.splTaxTable.Panel2.Controls.Add(Me.grdTaxTable)
        Me.splTaxTable.Size = New System.Drawing.Size(971, 567)
        Me.splTaxTable.SplitterDistance = 404
        Me.splTaxTable.TabIndex = 0
        Me.splTaxTable.TabStop = False
        '
        'panTaxTable
        '
        Me.panTaxTable.AutoScroll = True
        Me.panTaxTable.Controls.Add(Me.txtChangedVersion)
        Me.panTaxTable.Controls.Add(Me.txtStateProvinceKey)
        Me.panTaxTable.Controls.Add(Me.txtTaxTypeLkUpKey)
        Me.panTaxTable.Controls.Add(Me.txtConnectionString)
        Me.panTaxTable.Controls.Add(Me.txtAllowance3)
        Me.panTaxTable.Controls.Add(Me.txtExemption2)
        Me.panTaxTable.Controls.Add(Me.txtLimit1)
        Me.panTaxTable.Controls.Add(Me.txtAllowances2)
        Me.panTaxTable.Controls.Add(Me.txtAllowances1)
        Me.panTaxTable.Controls.Add(Me.txtSupplementalRate)
        Me.panTaxTable.Controls.Add(Me.txtTaxRate)
        Me.panTaxTable.Controls.Add(Me.txtExemption1)
        Me.panTaxTable.Controls.Add(Me.txtTaxTableLkUpKey)
        Me.panTaxTable.Controls.Add(Me.txtTaxYear)
        Me.panTaxTable.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panTaxTable.Location = New System.Drawing.Point(0, 0)
        Me.panTaxTable.Name = "panTaxTable"
        Me.panTaxTable.Size = New System.Drawing.Size(400, 563)
        Me.panTaxTable.TabIndex = 0
        '
        'txtChangedVersion
        '
        Me.txtChangedVersion.DataFieldName = NortaNix.SU.Fields.SUM_Changed_Version
        Me.txtChangedVersion.DataTableName = NortaNix.SU.Tables.Taxes
        Me.txtChangedVersion.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtChangedVersion.LabelText = "Changed Version"
        Me.txtChangedVersion.Location = New System.Drawing.Point(10, 328)
        Me.txtChangedVersion.MaxLength = 11
        Me.txtChangedVersion.Name = "txtChangedVersion"
        Me.txtChangedVersion.Processing = False
        Me.txtChangedVersion.SasForm = Me
        Me.txtChangedVersion.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
        Me.txtChangedVersion.Size = New System.Drawing.Size(313, 22)
        Me.txtChangedVersion.SuDataControl = Me.dcMainDataControl
        Me.txtChangedVersion.TabIndex = 13
        Me.txtChangedVersion.TextBoxLocation = New System.Drawing.Point(200, 0)
        '
        'txtStateProvinceKey
        '
        Me.txtStateProvinceKey.CompositeKey = True
        Me.txtStateProvinceKey.DataFieldName = NortaNix.SU.Fields.STP_State_Province_ID
        Me.txtStateProvinceKey.DataTableName = NortaNix.SU.Tables.Taxes
        Me.txtStateProvinceKey.IDColumn = True
        Me.txtStateProvinceKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtStateProvinceKey.LabelText = "State/Province"
        Me.txtStateProvinceKey.Location = New System.Drawing.Point(10, 82)
        Me.txtStateProvinceKey.MaxLength = 10
        Me.txtStateProvinceKey.Name = "txtStateProvinceKey"
        Me.txtStateProvinceKey.Processing = False
        Me.txtStateProvinceKey.SasForm = Me
        Me.txtStateProvinceKey.SearchAddButton = False
        Me.txtStateProvinceKey.SearchEditButton = False
        Me.txtStateProvinceKey.Size = New System.Drawing.Size(387, 24)
        Me.txtStateProvinceKey.SuDataControl = Me.dcMainDataControl
        Me.txtStateProvinceKey.TabIndex = 2
        Me.txtStateProvinceKey.TextBoxLocation = New System.Drawing.Point(200, 0)
        Me.txtStateProvinceKey.txtEntryValue = CType(resources.GetObject("txtStateProvinceKey.txtEntryValue"), Object)
        '
        'txtTaxTypeLkUpKey
        '
        Me.txtTaxTypeLkUpKey.CompositeKey = True
        Me.txtTaxTypeLkUpKey.DataFieldName = NortaNix.SU.Fields.TXL_Tax_Type_Lk_Up_Key
        Me.txtTaxTypeLkUpKey.DataTableName = NortaNix.SU.Tables.Taxes
        Me.txtTaxTypeLkUpKey.IDColumn = True
        Me.txtTaxTypeLkUpKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtTaxTypeLkUpKey.LabelText = "Tax Type"
        Me.txtTaxTypeLkUpKey.Location = New System.Drawing.Point(10, 58)
        Me.txtTaxTypeLkUpKey.Name = "txtTaxTypeLkUpKey"
        Me.txtTaxTypeLkUpKey.Processing = False
        Me.txtTaxTypeLkUpKey.Required = True
        Me.txtTaxTypeLkUpKey.SasForm = Me
        Me.txtTaxTypeLkUpKey.SearchAddButton = False
        Me.txtTaxTypeLkUpKey.SearchEditButton = False
        Me.txtTaxTypeLkUpKey.Size = New System.Drawing.Size(387, 24)
        Me.txtTaxTypeLkUpKey.SuDataControl = Me.dcMainDataControl
        Me.txtTaxTypeLkUpKey.TabIndex = 1
        Me.txtTaxTypeLkUpKey.TextBoxLocation = New System.Drawing.Point(200, 0)
        Me.txtTaxTypeLkUpKey.txtEntryValue = CType(resources.GetObject("txtTaxTypeLkUpKey.txtEntryValue"), Object)
        '
        'txtConnectionString
        '
        Me.txtConnectionString.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtConnectionString.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtConnectionString.LabelPosition = JalnoRen.SasControls.LabelPositions.Top
        Me.txtConnectionString.LabelText = "Connection String"
        Me.txtConnectionString.Location = New System.Drawing.Point(10, 18)
        Me.txtConnectionString.Name = "txtConnectionString"
        Me.txtConnectionString.Processing = False
        Me.txtConnectionString.SasForm = Me
        Me.txtConnectionString.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
        Me.txtConnectionString.Size = New System.Drawing.Size(387, 40)
        Me.txtConnectionString.TabIndex = 0
        Me.txtConnectionString.TextBoxLocation = New System.Drawing.Point(0, 16)
        '
        'txtAllowance3
        '
        Me.txtAllowance3.AllowNegatives = False
        Me.txtAllowance3.DataFieldName = NortaNix.SU.Fields.ASA3_Actual_Salary_Allowance_3
        Me.txtAllowance3.DataTableName = NortaNix.SU.Tables.Taxes
        Me.txtAllowance3.EditType = JalnoRen.SasControls.EditTypes.CurrencyEdit
        Me.txtAllowance3.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtAllowance3.LabelText = "Each Subsequent Personal Allowance"
        Me.txtAllowance3.Location = New System.Drawing.Point(10, 284)
        Me.txtAllowance3.MaxLength = 14
        Me.txtAllowance3.Name = "txtAllowance3"
        Me.txtAllowance3.Processing = False
        Me.txtAllowance3.SasForm = Me
        Me.txtAllowance3.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
        Me.txtAllowance3.Size = New System.Drawing.Size(313, 22)
        Me.txtAllowance3.SuDataControl = Me.dcMainDataControl
        Me.txtAllowance3.TabIndex = 11
        Me.txtAllowance3.TextBoxLocation = New System.Drawing.Point(200, 0)
        '
        'txtExemption2
        '
        Me.txtExemption2.AllowNegatives = False
        Me.txtExemption2.DataFieldName = NortaNix.SU.Fields.EXM1_Exemption_Allowance_2
        Me.txtExemption2.DataTableName = NortaNix.SU.Tables.Taxes
        Me.txtExemption2.EditType = JalnoRen.SasControls.EditTypes.CurrencyEdit
        Me.txtExemption2.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtExemption2.LabelText = "Exemption2"
        Me.txtExemption2.Location = New System.Drawing.Point(10, 218)
        Me.txtExemption2.MaxLength = 14
        Me.txtExemption2.Name = "txtExemption2"
        Me.txtExemption2.Processing = False
        Me.txtExemption2.SasForm = Me
        Me.txtExemption2.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
        Me.txtExemption2.Size = New System.Drawing.Size(313, 22)
        Me.txtExemption2.SuDataControl = Me.dcMainDataControl
        Me.txtExemption2.TabIndex = 8
        Me.txtExemption2.TextBoxLocation = New System.Drawing.Point(200, 0)
        '
        'txtLimit1
        '
        Me.txtLimit1.AllowNegatives = False
        Me.txtLimit1.DataFieldName = NortaNix.SU.Fields.STG_Standard_Tax_Amount
        Me.txtLimit1.DataTableName = NortaNix.SU.Tables.Taxes
        Me.txtLimit1.EditType = JalnoRen.SasControls.EditTypes.CurrencyEdit
        Me.txtLimit1.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtLimit1.LabelText = "Limit"
        Me.txtLimit1.Location = New System.Drawing.Point(10, 306)
        Me.txtLimit1.MaxLength = 14
        Me.txtLimit1.Name = "txtLimit1"
        Me.txtLimit1.Processing = False
        Me.txtLimit1.SasForm = Me
        Me.txtLimit1.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
        Me.txtLimit1.Size = New System.Drawing.Size(313, 22)
        Me.txtLimit1.SuDataControl = Me.dcMainDataControl
        Me.txtLimit1.TabIndex = 12
        Me.txtLimit1.TextBoxLocation = New System.Drawing.Point(200, 0)
        '
        'txtAllowances2
        '
        Me.txtAllowances2.AllowNegatives = False
        Me.txtAllowances2.DataFieldName = NortaNix.SU.Fields.ASA2_Actual_Salary_Allowance_2
        Me.txtAllowances2.DataTableName = NortaNix.SU.Tables.Taxes
        Me.txtAllowances2.EditType = JalnoRen.SasControls.EditTypes.CurrencyEdit
        Me.txtAllowances2.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtAllowances2.LabelText = "Dollars Per Line 2 Allowances"
        Me.txtAllowances2.Location = New System.Drawing.Point(10, 262)
        Me.txtAllowances2.MaxLength = 14
        Me.txtAllowances2.Name = "txtAllowances2"
        Me.txtAllowances2.Processing = False
        Me.txtAllowances2.SasForm = Me
        Me.txtAllowances2.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
        Me.txtAllowances2.Size = New System.Drawing.Size(313, 22)
        Me.txtAllowances2.SuDataControl = Me.dcMainDataControl
        Me.txtAllowances2.TabIndex = 10
        Me.txtAllowances2.TextBoxLocation = New System.Drawing.Point(200, 0)
        '
        'txtAllowances1
        '
        Me.txtAllowances1.AllowNegatives = False
        Me.txtAllowances1.DataFieldName = NortaNix.SU.Fields.ASA1_Actual_Salary_Allowance_1
        Me.txtAllowances1.DataTableName = NortaNix.SU.Tables.Taxes
        Me.txtAllowances1.EditType = JalnoRen.SasControls.EditTypes.CurrencyEdit
        Me.txtAllowances1.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtAllowances1.LabelText = "Dollars Per Withholding Allowance"
        Me.txtAllowances1.Location = New System.Drawing.Point(10, 240)
        Me.txtAllowances1.MaxLength = 14
        Me.txtAllowances1.Name = "txtAllowances1"
        Me.txtAllowances1.Processing = False
        Me.txtAllowances1.SasForm = Me
        Me.txtAllowances1.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
        Me.txtAllowances1.Size = New System.Drawing.Size(313, 22)
        Me.txtAllowances1.SuDataControl = Me.dcMainDataControl
        Me.txtAllowances1.TabIndex = 9
        Me.txtAllowances1.TextBoxLocation = New System.Drawing.Point(200, 0)
        '
        'txtSupplementalRate
        '
        Me.txtSupplementalRate.AllowNegatives = False
        Me.txtSupplementalRate.DataFieldName = NortaNix.SU.Fields.STA_Separate_Supplemental_Tax_Amount
        Me.txtSupplementalRate.DataTableName = NortaNix.SU.Tables.Taxes
        Me.txtSupplementalRate.Decimals = CType(4, Byte)
        Me.txtSupplementalRate.EditType = JalnoRen.SasControls.EditTypes.CurrencyEdit
        Me.txtSupplementalRate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtSupplementalRate.LabelText = "Supplemental Rate"
        Me.txtSupplementalRate.Location = New System.Drawing.Point(10, 174)
        Me.txtSupplementalRate.Maximum = New Decimal(New Integer() {100, 0, 0, 0})
        Me.txtSupplementalRate.MaxLength = 14
        Me.txtSupplementalRate.Name = "txtSupplementalRate"
        Me.txtSupplementalRate.Processing = False
        Me.txtSupplementalRate.SasForm = Me
        Me.txtSupplementalRate.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
        Me.txtSupplementalRate.Size = New System.Drawing.Size(313, 22)
        Me.txtSupplementalRate.SuDataControl = Me.dcMainDataControl
        Me.txtSupplementalRate.TabIndex = 6
        Me.txtSupplementalRate.TextBoxLocation = New System.Drawing.Point(200, 0)
        '
        'txtTaxRate
        '
        Me.txtTaxRate.AllowNegatives = False
        Me.txtTaxRate.DataFieldName = NortaNix.SU.Fields.TXR_Tax_Rate
        Me.txtTaxRate.DataTableName = NortaNix.SU.Tables.Taxes
        Me.txtTaxRate.Decimals = CType(4, Byte)
        Me.txtTaxRate.EditType = JalnoRen.SasControls.EditTypes.CurrencyEdit
        Me.txtTaxRate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtTaxRate.LabelText = "Tax Rate"
        Me.txtTaxRate.Location = New System.Drawing.Point(10, 152)
        Me.txtTaxRate.Maximum = New Decimal(New Integer() {100, 0, 0, 0})
        Me.txtTaxRate.MaxLength = 14
        Me.txtTaxRate.Name = "txtTaxRate"
        Me.txtTaxRate.Processing = False
        Me.txtTaxRate.SasForm = Me
        Me.txtTaxRate.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
        Me.txtTaxRate.Size = New System.Drawing.Size(313, 22)
        Me.txtTaxRate.SuDataControl = Me.dcMainDataControl
        Me.txtTaxRate.TabIndex = 5
        Me.txtTaxRate.TextBoxLocation = New System.Drawing.Point(200, 0)
        '
        'txtExemption1
        '
        Me.txtExemption1.AllowNegatives = False
        Me.txtExemption1.DataFieldName = NortaNix.SU.Fields.EXM_Exemption_Allowance
        Me.txtExemption1.DataTableName = NortaNix.SU.Tables.Taxes
        Me.txtExemption1.EditType = JalnoRen.SasControls.EditTypes.CurrencyEdit
        Me.txtExemption1.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtExemption1.LabelText = "Standard Tax"
        Me.txtExemption1.Location = New System.Drawing.Point(10, 196)
        Me.txtExemption1.MaxLength = 14
        Me.txtExemption1.Name = "txtExemption1"
        Me.txtExemption1.Processing = False
        Me.txtExemption1.SasForm = Me
        Me.txtExemption1.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
        Me.txtExemption1.Size = New System.Drawing.Size(313, 22)
        Me.txtExemption1.SuDataControl = Me.dcMainDataControl
        Me.txtExemption1.TabIndex = 7
        Me.txtExemption1.TextBoxLocation = New System.Drawing.Point(200, 0)
        '
        'txtTaxTableLkUpKey
        '
        Me.txtTaxTableLkUpKey.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTaxTableLkUpKey.CompositeKey = True
        Me.txtTaxTableLkUpKey.DataFieldName = NortaNix.SU.Fields.TXT_Tax_Name_Lk_Up_Key
        Me.txtTaxTableLkUpKey.DataTableName = NortaNix.SU.Tables.Taxes
        Me.txtTaxTableLkUpKey.IDColumn = True
        Me.txtTaxTableLkUpKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtTaxTableLkUpKey.LabelText = "Tax Table"
        Me.txtTaxTableLkUpKey.Location = New System.Drawing.Point(10, 128)
        Me.txtTaxTableLkUpKey.MaximumSize = New System.Drawing.Size(441, 40)
        Me.txtTaxTableLkUpKey.Name = "txtTaxTableLkUpKey"
        Me.txtTaxTableLkUpKey.Processing = False
        Me.txtTaxTableLkUpKey.SasForm = Me
        Me.txtTaxTableLkUpKey.SearchAddButton = False
        Me.txtTaxTableLkUpKey.SearchEditButton = False
        Me.txtTaxTableLkUpKey.Size = New System.Drawing.Size(313, 24)
        Me.txtTaxTableLkUpKey.SuDataControl = Me.dcMainDataControl
        Me.txtTaxTableLkUpKey.TabIndex = 4
        Me.txtTaxTableLkUpKey.TextBoxLocation = New System.Drawing.Point(200, 0)
        Me.txtTaxTableLkUpKey.txtEntryValue = CType(resources.GetObject("txtTaxTableLkUpKey.txtEntryValue"), Object)
        '
        'txtTaxYear
        '
        Me.txtTaxYear.AllowComma = False
        Me.txtTaxYear.AllowDecimals = False
        Me.txtTaxYear.AllowLookUpNotFound = True
        Me.txtTaxYear.AllowNegatives = False
        Me.txtTaxYear.AllowZeros = False
        Me.txtTaxYear.CompositeKey = True
        Me.txtTaxYear.DataFieldName = NortaNix.SU.Fields.TXY_Tax_Year
        Me.txtTaxYear.DataTableName = NortaNix.SU.Tables.Taxes
        Me.txtTaxYear.EditType = JalnoRen.SasControls.EditTypes.CurrencyEdit
        Me.txtTaxYear.IDColumn = True
        Me.txtTaxYear.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtTaxYear.LabelText = "Tax Year"
        Me.txtTaxYear.Location = New System.Drawing.Point(10, 106)
        Me.txtTaxYear.Maximum = New Decimal(New Integer() {2030, 0, 0, 0})
        Me.txtTaxYear.MaxLength = 4
        Me.txtTaxYear.Minimum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.txtTaxYear.Name = "txtTaxYear"
        Me.txtTaxYear.Processing = False
        Me.txtTaxYear.SasForm = Me
        Me.txtTaxYear.SearchAddButton = False
        Me.txtTaxYear.SearchEditButton = False
        Me.txtTaxYear.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
        Me.txtTaxYear.Size = New System.Drawing.Size(277, 22)
        Me.txtTaxYear.SuDataControl = Me.dcMainDataControl
        Me.txtTaxYear.TabIndex = 3
        Me.txtTaxYear.TextBoxLocation = New System.Drawing.Point(200, 0)
        '
        'grdTaxTable
        '
        Me.grdTaxTable.AddBlankLine = True
        Me.grdTaxTable.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.OrderFollowsPrimaryKeySort
        Me.grdTaxTable.AllowUserSort = False
        Me.grdTaxTable.DataTableName = NortaNix.SU.Tables.TaxTables
        Me.grdTaxTable.DataView = Nothing
        Me.grdTaxTable.DeleteButton = True
        Me.grdTaxTable.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdTaxTable.ImageList = Me.imgList
        Me.grdTaxTable.Location = New System.Drawing.Point(0, 0)
        Me.grdTaxTable.Name = "grdTaxTable"
        Me.grdTaxTable.OverridePrintHeading = ""
        Me.grdTaxTable.PrimaryKeyFieldName = NortaNix.SU.Fields.TTL_Tax_Table_Lk_Up_Key
        Me.grdTaxTable.Size = New System.Drawing.Size(559, 563)
        Me.grdTaxTable.SortColumns = 0
        Me.grdTaxTable.SuDataControl = Me.dcMainDataControl
        Me.grdTaxTable.TabIndex = 0
        Me.grdTaxTable.Text = "Tax Table"
        '
        'frmPrTaxTableMaster
        '
        Me.ClientSize = New System.Drawing.Size(971, 637)
        Me.Controls.Add(Me.splTaxTable)
        Me.Name = "frmPrTaxTableMaster"
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.PrTaxTableSearch
        Me.ProcedureSelect = NortaNix.SU.Procedures.[Select].PrTaxTableSelect
        Me.SearchCaption = "Tax Table Master Search"
        Me.Text = "Tax Table Master Maintenance"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.splTaxTable, 0)
        Me.splTaxTable.Panel1.ResumeLayout(False)
        Me.splTaxTable.Panel2.ResumeLayout(False)
        Me.splTaxTable.ResumeLayout(False)
        Me.panTaxTable.ResumeLayout(False)
        CType(Me.grdTaxTable, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents splTaxTable As JalnoRen.SasControls.suSplitter
    Friend WithEvents panTaxTable As System.Windows.Forms.Panel
    Friend WithEvents txtAllowance3 As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtExemption2 As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtLimit1 As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtAllowances2 As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtAllowances1 As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtSupplementalRate As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtTaxRate As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtExemption1 As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtTaxTableLkUpKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtTaxYear As JalnoRen.SasControls.SUEntry
    Friend WithEvents grdTaxTable As JalnoRen.SasControls.SuGrid
    Friend WithEvents txtConnectionString As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtStateProvinceKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtTaxTypeLkUpKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtChangedVersion As JalnoRen.SasControls.SUEntry
End Class
