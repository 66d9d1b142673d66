Partial Class frmPrTaxes
    Inherits JalnoRen.GUI.frmPrMaint

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrTaxes))
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab3 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.tpGeneral = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.splGeneral = New JalnoRen.SasControls.suSplitter
        Me.panInner = New System.Windows.Forms.Panel
        Me.grpGeneral = New System.Windows.Forms.GroupBox
        Me.txtCity = New JalnoRen.SasControls.SuComboEntry
        Me.txtStateProvinceKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtSchoolIDNumber = New JalnoRen.SasControls.SUEntry
        Me.txtTaxDescription = New JalnoRen.SasControls.SUEntry
        Me.chkActive = New JalnoRen.SasControls.SuCheckBox
        Me.txtTaxTypeLkUpKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtExpenseAccountMask = New JalnoRen.SasControls.SUEntry
        Me.txtPayablesAccountMask = New JalnoRen.SasControls.SUEntry
        Me.txtCheckDescription = New JalnoRen.SasControls.SUEntry
        Me.txtTaxID = New JalnoRen.SasControls.SuComboEntry
        Me.grpPayeeCheckInformation = New System.Windows.Forms.GroupBox
        Me.chkHoldCheck = New JalnoRen.SasControls.SuCheckBox
        Me.txtPayGroupKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtPayeeKey = New JalnoRen.SasControls.SuComboEntry
        Me.grpReportOptions = New System.Windows.Forms.GroupBox
        Me.chkPrintEmployeeW4InformationOnCheck = New JalnoRen.SasControls.SuCheckBox
        Me.chkPrintMemberNumber = New JalnoRen.SasControls.SuCheckBox
        Me.chkPrintEmployeeSocialSecurityNumber = New JalnoRen.SasControls.SuCheckBox
        Me.chkPrintGrossWages = New JalnoRen.SasControls.SuCheckBox
        Me.chkPrintEmployeeID = New JalnoRen.SasControls.SuCheckBox
        Me.chkHideOnChecks = New JalnoRen.SasControls.SuCheckBox
        Me.grdXref = New JalnoRen.SasControls.SuGrid
        Me.tpTaxTable = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.splTaxTable = New JalnoRen.SasControls.suSplitter
        Me.panTaxTable = New System.Windows.Forms.Panel
        Me.txtFiscalYearLimit = New JalnoRen.SasControls.SuComboEntry
        Me.dcTaxTable = New JalnoRen.SasControls.SuDataControl
        Me.txtAllowance3 = New JalnoRen.SasControls.SUEntry
        Me.txtExemption2 = New JalnoRen.SasControls.SUEntry
        Me.chkCalculateEmployerShare = New JalnoRen.SasControls.SuCheckBox
        Me.txtLimit1 = New JalnoRen.SasControls.SUEntry
        Me.txtAllowances2 = New JalnoRen.SasControls.SUEntry
        Me.txtAllowances1 = New JalnoRen.SasControls.SUEntry
        Me.txtSupplementalRate = New JalnoRen.SasControls.SUEntry
        Me.txtTaxRate = New JalnoRen.SasControls.SUEntry
        Me.txtExemption1 = New JalnoRen.SasControls.SUEntry
        Me.txtTaxTableLkUpKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtTaxYear = New JalnoRen.SasControls.SuComboEntry
        Me.grdTaxTable = New JalnoRen.SasControls.SuGrid
        Me.tpPayables = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.splPayables = New JalnoRen.SasControls.suSplitter
        Me.payPayables = New System.Windows.Forms.Panel
        Me.txtOverridePayment = New JalnoRen.SasControls.SUEntry
        Me.dcPayables = New JalnoRen.SasControls.SuDataControl
        Me.txtAmountDue = New JalnoRen.SasControls.SUEntry
        Me.txtFundKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtCheckingAccountKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtTaxKey = New JalnoRen.SasControls.SuComboEntry
        Me.grdPayables = New JalnoRen.SasControls.SuGrid
        Me.tcTaxes = New Infragistics.Win.UltraWinTabControl.UltraTabControl
        Me.tpShared = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
        Me.tpGeneral.SuspendLayout()
        Me.splGeneral.Panel1.SuspendLayout()
        Me.splGeneral.Panel2.SuspendLayout()
        Me.splGeneral.SuspendLayout()
        Me.panInner.SuspendLayout()
        Me.grpGeneral.SuspendLayout()
        CType(Me.chkActive, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpPayeeCheckInformation.SuspendLayout()
        CType(Me.chkHoldCheck, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpReportOptions.SuspendLayout()
        CType(Me.chkPrintEmployeeW4InformationOnCheck, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkPrintMemberNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkPrintEmployeeSocialSecurityNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkPrintGrossWages, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkPrintEmployeeID, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkHideOnChecks, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdXref, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpTaxTable.SuspendLayout()
        Me.splTaxTable.Panel1.SuspendLayout()
        Me.splTaxTable.Panel2.SuspendLayout()
        Me.splTaxTable.SuspendLayout()
        Me.panTaxTable.SuspendLayout()
        CType(Me.chkCalculateEmployerShare, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdTaxTable, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpPayables.SuspendLayout()
        Me.splPayables.Panel1.SuspendLayout()
        Me.splPayables.Panel2.SuspendLayout()
        Me.splPayables.SuspendLayout()
        Me.payPayables.SuspendLayout()
        CType(Me.grdPayables, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tcTaxes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tcTaxes.SuspendLayout()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.AllowSaveAs = False
        Me.dcMainDataControl.DataGroup = "General"
        Me.dcMainDataControl.MainDataGroup = "General"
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
        'tpGeneral
        '
        Me.tpGeneral.Controls.Add(Me.splGeneral)
        Me.tpGeneral.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpGeneral.Name = "tpGeneral"
        Me.tpGeneral.Size = New System.Drawing.Size(780, 468)
        '
        'splGeneral
        '
        Me.splGeneral.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splGeneral.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splGeneral.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.splGeneral.Location = New System.Drawing.Point(0, 0)
        Me.splGeneral.Name = "splGeneral"
        '
        'splGeneral.Panel1
        '
        Me.splGeneral.Panel1.Controls.Add(Me.panInner)
        '
        'splGeneral.Panel2
        '
        Me.splGeneral.Panel2.Controls.Add(Me.grdXref)
        Me.splGeneral.Size = New System.Drawing.Size(780, 468)
        Me.splGeneral.SplitterDistance = 475
        Me.splGeneral.TabIndex = 0
        Me.splGeneral.TabStop = False
        '
        'panInner
        '
        Me.panInner.AutoScroll = True
        Me.panInner.Controls.Add(Me.grpGeneral)
        Me.panInner.Controls.Add(Me.grpPayeeCheckInformation)
        Me.panInner.Controls.Add(Me.grpReportOptions)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 0)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(471, 464)
        Me.panInner.TabIndex = 0
        '
        'grpGeneral
        '
        Me.grpGeneral.Controls.Add(Me.txtCity)
        Me.grpGeneral.Controls.Add(Me.txtStateProvinceKey)
        Me.grpGeneral.Controls.Add(Me.txtSchoolIDNumber)
        Me.grpGeneral.Controls.Add(Me.txtTaxDescription)
        Me.grpGeneral.Controls.Add(Me.chkActive)
        Me.grpGeneral.Controls.Add(Me.txtTaxTypeLkUpKey)
        Me.grpGeneral.Controls.Add(Me.txtExpenseAccountMask)
        Me.grpGeneral.Controls.Add(Me.txtPayablesAccountMask)
        Me.grpGeneral.Controls.Add(Me.txtCheckDescription)
        Me.grpGeneral.Controls.Add(Me.txtTaxID)
        Me.grpGeneral.Location = New System.Drawing.Point(9, 3)
        Me.grpGeneral.Name = "grpGeneral"
        Me.grpGeneral.Size = New System.Drawing.Size(456, 238)
        Me.grpGeneral.TabIndex = 0
        Me.grpGeneral.TabStop = False
        Me.grpGeneral.Text = "General Information"
        '
        'txtCity
        '
        Me.txtCity.DataFieldName = NortaNix.SU.Fields.City
        Me.txtCity.DataTableName = NortaNix.SU.Tables.PrTaxes
        Me.txtCity.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCity.LabelText = "City"
        Me.txtCity.Location = New System.Drawing.Point(6, 91)
        Me.txtCity.MaxLength = 10
        Me.txtCity.Name = "txtCity"
        Me.txtCity.Required = True
        Me.txtCity.SasForm = Me
        Me.txtCity.SearchAddButton = False
        Me.txtCity.SearchEditButton = False
        Me.txtCity.Size = New System.Drawing.Size(332, 24)
        Me.txtCity.SuDataControl = Me.dcMainDataControl
        Me.txtCity.TabIndex = 4
        Me.txtCity.TextBoxLocation = New System.Drawing.Point(170, 0)
        Me.txtCity.txtEntryValue = resources.GetObject("txtCity.txtEntryValue")
        '
        'txtStateProvinceKey
        '
        Me.txtStateProvinceKey.DataFieldName = NortaNix.SU.Fields.StateProvinceKey
        Me.txtStateProvinceKey.DataTableName = NortaNix.SU.Tables.PrTaxes
        Me.txtStateProvinceKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtStateProvinceKey.LabelText = "State/Province"
        Me.txtStateProvinceKey.Location = New System.Drawing.Point(6, 67)
        Me.txtStateProvinceKey.MaxLength = 10
        Me.txtStateProvinceKey.Name = "txtStateProvinceKey"
        Me.txtStateProvinceKey.Required = True
        Me.txtStateProvinceKey.SasForm = Me
        Me.txtStateProvinceKey.SearchAddButton = False
        Me.txtStateProvinceKey.SearchEditButton = False
        Me.txtStateProvinceKey.Size = New System.Drawing.Size(332, 24)
        Me.txtStateProvinceKey.SuDataControl = Me.dcMainDataControl
        Me.txtStateProvinceKey.TabIndex = 3
        Me.txtStateProvinceKey.TextBoxLocation = New System.Drawing.Point(170, 0)
        Me.txtStateProvinceKey.txtEntryValue = resources.GetObject("txtStateProvinceKey.txtEntryValue")
        '
        'txtSchoolIDNumber
        '
        Me.txtSchoolIDNumber.DataFieldName = NortaNix.SU.Fields.SchoolIDNum
        Me.txtSchoolIDNumber.DataTableName = NortaNix.SU.Tables.PrTaxes
        Me.txtSchoolIDNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtSchoolIDNumber.LabelText = "School ID Number"
        Me.txtSchoolIDNumber.Location = New System.Drawing.Point(6, 159)
        Me.txtSchoolIDNumber.MaxLength = 20
        Me.txtSchoolIDNumber.Name = "txtSchoolIDNumber"
        Me.txtSchoolIDNumber.SasForm = Me
        Me.txtSchoolIDNumber.SearchImage = JalnoRen.SasControls.SearchImages.MagnifyingGlass
        Me.txtSchoolIDNumber.Size = New System.Drawing.Size(349, 22)
        Me.txtSchoolIDNumber.SuDataControl = Me.dcMainDataControl
        Me.txtSchoolIDNumber.TabIndex = 7
        Me.txtSchoolIDNumber.TextBoxLocation = New System.Drawing.Point(170, 0)
        '
        'txtTaxDescription
        '
        Me.txtTaxDescription.DataFieldName = NortaNix.SU.Fields.TaxDescription
        Me.txtTaxDescription.DataTableName = NortaNix.SU.Tables.PrTaxes
        Me.txtTaxDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtTaxDescription.LabelText = "Tax Description"
        Me.txtTaxDescription.Location = New System.Drawing.Point(6, 115)
        Me.txtTaxDescription.MaxLength = 40
        Me.txtTaxDescription.Name = "txtTaxDescription"
        Me.txtTaxDescription.Required = True
        Me.txtTaxDescription.SasForm = Me
        Me.txtTaxDescription.SearchImage = JalnoRen.SasControls.SearchImages.MagnifyingGlass
        Me.txtTaxDescription.Size = New System.Drawing.Size(449, 22)
        Me.txtTaxDescription.SuDataControl = Me.dcMainDataControl
        Me.txtTaxDescription.TabIndex = 5
        Me.txtTaxDescription.TextBoxLocation = New System.Drawing.Point(170, 0)
        '
        'chkActive
        '
        Appearance1.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance1.TextHAlignAsString = "Left"
        Appearance1.TextVAlignAsString = "Middle"
        Me.chkActive.Appearance = Appearance1
        Me.chkActive.DataFieldName = NortaNix.SU.Fields.Active
        Me.chkActive.DataTableName = NortaNix.SU.Tables.PrTaxes
        Me.chkActive.Location = New System.Drawing.Point(367, 19)
        Me.chkActive.Name = "chkActive"
        Me.chkActive.Size = New System.Drawing.Size(68, 24)
        Me.chkActive.SuDataControl = Me.dcMainDataControl
        Me.chkActive.TabIndex = 1
        Me.chkActive.Text = "Active"
        Me.chkActive.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtTaxTypeLkUpKey
        '
        Me.txtTaxTypeLkUpKey.DataFieldName = NortaNix.SU.Fields.TaxTypeLkUpKey
        Me.txtTaxTypeLkUpKey.DataTableName = NortaNix.SU.Tables.PrTaxes
        Me.txtTaxTypeLkUpKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtTaxTypeLkUpKey.LabelText = "Tax Type"
        Me.txtTaxTypeLkUpKey.Location = New System.Drawing.Point(6, 43)
        Me.txtTaxTypeLkUpKey.Name = "txtTaxTypeLkUpKey"
        Me.txtTaxTypeLkUpKey.Required = True
        Me.txtTaxTypeLkUpKey.SasForm = Me
        Me.txtTaxTypeLkUpKey.SearchAddButton = False
        Me.txtTaxTypeLkUpKey.SearchEditButton = False
        Me.txtTaxTypeLkUpKey.Size = New System.Drawing.Size(429, 24)
        Me.txtTaxTypeLkUpKey.SuDataControl = Me.dcMainDataControl
        Me.txtTaxTypeLkUpKey.TabIndex = 2
        Me.txtTaxTypeLkUpKey.TextBoxLocation = New System.Drawing.Point(170, 0)
        Me.txtTaxTypeLkUpKey.txtEntryValue = resources.GetObject("txtTaxTypeLkUpKey.txtEntryValue")
        '
        'txtExpenseAccountMask
        '
        Me.txtExpenseAccountMask.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtExpenseAccountMask.DataFieldName = NortaNix.SU.Fields.ExpenseAcctMask
        Me.txtExpenseAccountMask.DataTableName = NortaNix.SU.Tables.PrTaxes
        Me.txtExpenseAccountMask.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtExpenseAccountMask.LabelText = "Expense Mask"
        Me.txtExpenseAccountMask.Location = New System.Drawing.Point(6, 203)
        Me.txtExpenseAccountMask.MaxLength = 36
        Me.txtExpenseAccountMask.Name = "txtExpenseAccountMask"
        Me.txtExpenseAccountMask.SasForm = Me
        Me.txtExpenseAccountMask.SearchImage = JalnoRen.SasControls.SearchImages.MagnifyingGlass
        Me.txtExpenseAccountMask.Size = New System.Drawing.Size(417, 22)
        Me.txtExpenseAccountMask.SuDataControl = Me.dcMainDataControl
        Me.txtExpenseAccountMask.TabIndex = 9
        Me.txtExpenseAccountMask.TextBoxLocation = New System.Drawing.Point(170, 0)
        Me.txtExpenseAccountMask.ValidationMask = "1234567890 X"
        '
        'txtPayablesAccountMask
        '
        Me.txtPayablesAccountMask.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtPayablesAccountMask.DataFieldName = NortaNix.SU.Fields.PayablesAcctMask
        Me.txtPayablesAccountMask.DataTableName = NortaNix.SU.Tables.PrTaxes
        Me.txtPayablesAccountMask.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPayablesAccountMask.LabelText = "Payables Mask"
        Me.txtPayablesAccountMask.Location = New System.Drawing.Point(6, 181)
        Me.txtPayablesAccountMask.MaxLength = 36
        Me.txtPayablesAccountMask.Name = "txtPayablesAccountMask"
        Me.txtPayablesAccountMask.RequiresAdditionalValidation = True
        Me.txtPayablesAccountMask.SasForm = Me
        Me.txtPayablesAccountMask.SearchImage = JalnoRen.SasControls.SearchImages.MagnifyingGlass
        Me.txtPayablesAccountMask.Size = New System.Drawing.Size(417, 22)
        Me.txtPayablesAccountMask.SuDataControl = Me.dcMainDataControl
        Me.txtPayablesAccountMask.TabIndex = 8
        Me.txtPayablesAccountMask.TextBoxLocation = New System.Drawing.Point(170, 0)
        Me.txtPayablesAccountMask.ValidationMask = "1234567890 X"
        '
        'txtCheckDescription
        '
        Me.txtCheckDescription.DataFieldName = NortaNix.SU.Fields.TaxCheckDescription
        Me.txtCheckDescription.DataTableName = NortaNix.SU.Tables.PrTaxes
        Me.txtCheckDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCheckDescription.LabelText = "Tax Check Description"
        Me.txtCheckDescription.Location = New System.Drawing.Point(6, 137)
        Me.txtCheckDescription.MaxLength = 15
        Me.txtCheckDescription.Name = "txtCheckDescription"
        Me.txtCheckDescription.Required = True
        Me.txtCheckDescription.SasForm = Me
        Me.txtCheckDescription.SearchImage = JalnoRen.SasControls.SearchImages.MagnifyingGlass
        Me.txtCheckDescription.Size = New System.Drawing.Size(309, 22)
        Me.txtCheckDescription.SuDataControl = Me.dcMainDataControl
        Me.txtCheckDescription.TabIndex = 6
        Me.txtCheckDescription.TextBoxLocation = New System.Drawing.Point(170, 0)
        '
        'txtTaxID
        '
        Me.txtTaxID.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtTaxID.DataFieldName = NortaNix.SU.Fields.TaxID
        Me.txtTaxID.DataTableName = NortaNix.SU.Tables.PrTaxes
        Me.txtTaxID.EditType = JalnoRen.SasControls.EditTypes.PrCodes
        Me.txtTaxID.IDColumn = True
        Me.txtTaxID.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtTaxID.LabelText = "Tax ID"
        Me.txtTaxID.Location = New System.Drawing.Point(6, 19)
        Me.txtTaxID.MaxLength = 10
        Me.txtTaxID.Name = "txtTaxID"
        Me.txtTaxID.SasForm = Me
        Me.txtTaxID.SearchImage = JalnoRen.SasControls.SearchImages.DrillDown
        Me.txtTaxID.SearchPerform = False
        Me.txtTaxID.Size = New System.Drawing.Size(352, 24)
        Me.txtTaxID.SuDataControl = Me.dcMainDataControl
        Me.txtTaxID.TabIndex = 0
        Me.txtTaxID.TextBoxLocation = New System.Drawing.Point(170, 0)
        Me.txtTaxID.txtEntryValue = resources.GetObject("txtTaxID.txtEntryValue")
        '
        'grpPayeeCheckInformation
        '
        Me.grpPayeeCheckInformation.Controls.Add(Me.chkHoldCheck)
        Me.grpPayeeCheckInformation.Controls.Add(Me.txtPayGroupKey)
        Me.grpPayeeCheckInformation.Controls.Add(Me.txtPayeeKey)
        Me.grpPayeeCheckInformation.Location = New System.Drawing.Point(8, 247)
        Me.grpPayeeCheckInformation.Name = "grpPayeeCheckInformation"
        Me.grpPayeeCheckInformation.Size = New System.Drawing.Size(456, 75)
        Me.grpPayeeCheckInformation.TabIndex = 1
        Me.grpPayeeCheckInformation.TabStop = False
        Me.grpPayeeCheckInformation.Text = "Payee Check Information"
        '
        'chkHoldCheck
        '
        Appearance8.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance8.TextHAlignAsString = "Left"
        Appearance8.TextVAlignAsString = "Middle"
        Me.chkHoldCheck.Appearance = Appearance8
        Me.chkHoldCheck.DataFieldName = NortaNix.SU.Fields.HoldCheck
        Me.chkHoldCheck.DataTableName = NortaNix.SU.Tables.PrTaxes
        Me.chkHoldCheck.Location = New System.Drawing.Point(327, 19)
        Me.chkHoldCheck.Name = "chkHoldCheck"
        Me.chkHoldCheck.Size = New System.Drawing.Size(115, 20)
        Me.chkHoldCheck.SuDataControl = Me.dcMainDataControl
        Me.chkHoldCheck.TabIndex = 1
        Me.chkHoldCheck.Text = "Hold Check"
        Me.chkHoldCheck.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtPayGroupKey
        '
        Me.txtPayGroupKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtPayGroupKey.DataFieldName = NortaNix.SU.Fields.PayGroupID
        Me.txtPayGroupKey.DataTableName = NortaNix.SU.Tables.PrTaxes
        Me.txtPayGroupKey.EditType = JalnoRen.SasControls.EditTypes.PrCodes
        Me.txtPayGroupKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPayGroupKey.LabelText = "Pay Group ID"
        Me.txtPayGroupKey.Location = New System.Drawing.Point(6, 43)
        Me.txtPayGroupKey.MaxLength = 10
        Me.txtPayGroupKey.Name = "txtPayGroupKey"
        Me.txtPayGroupKey.SasForm = Me
        Me.txtPayGroupKey.Size = New System.Drawing.Size(332, 24)
        Me.txtPayGroupKey.SuDataControl = Me.dcMainDataControl
        Me.txtPayGroupKey.TabIndex = 2
        Me.txtPayGroupKey.TextBoxLocation = New System.Drawing.Point(170, 0)
        Me.txtPayGroupKey.txtEntryValue = resources.GetObject("txtPayGroupKey.txtEntryValue")
        '
        'txtPayeeKey
        '
        Me.txtPayeeKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtPayeeKey.DataFieldName = NortaNix.SU.Fields.PayeeID
        Me.txtPayeeKey.DataTableName = NortaNix.SU.Tables.PrTaxes
        Me.txtPayeeKey.EditType = JalnoRen.SasControls.EditTypes.PrCodes
        Me.txtPayeeKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPayeeKey.LabelText = "Payee ID"
        Me.txtPayeeKey.Location = New System.Drawing.Point(6, 19)
        Me.txtPayeeKey.MaxLength = 10
        Me.txtPayeeKey.Name = "txtPayeeKey"
        Me.txtPayeeKey.SasForm = Me
        Me.txtPayeeKey.Size = New System.Drawing.Size(332, 24)
        Me.txtPayeeKey.SuDataControl = Me.dcMainDataControl
        Me.txtPayeeKey.TabIndex = 0
        Me.txtPayeeKey.TextBoxLocation = New System.Drawing.Point(170, 0)
        Me.txtPayeeKey.txtEntryValue = resources.GetObject("txtPayeeKey.txtEntryValue")
        '
        'grpReportOptions
        '
        Me.grpReportOptions.Controls.Add(Me.chkPrintEmployeeW4InformationOnCheck)
        Me.grpReportOptions.Controls.Add(Me.chkPrintMemberNumber)
        Me.grpReportOptions.Controls.Add(Me.chkPrintEmployeeSocialSecurityNumber)
        Me.grpReportOptions.Controls.Add(Me.chkPrintGrossWages)
        Me.grpReportOptions.Controls.Add(Me.chkPrintEmployeeID)
        Me.grpReportOptions.Controls.Add(Me.chkHideOnChecks)
        Me.grpReportOptions.Location = New System.Drawing.Point(8, 326)
        Me.grpReportOptions.Name = "grpReportOptions"
        Me.grpReportOptions.Size = New System.Drawing.Size(455, 100)
        Me.grpReportOptions.TabIndex = 2
        Me.grpReportOptions.TabStop = False
        Me.grpReportOptions.Text = "Report Options"
        '
        'chkPrintEmployeeW4InformationOnCheck
        '
        Appearance15.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance15.TextHAlignAsString = "Left"
        Appearance15.TextVAlignAsString = "Middle"
        Me.chkPrintEmployeeW4InformationOnCheck.Appearance = Appearance15
        Me.chkPrintEmployeeW4InformationOnCheck.DataFieldName = NortaNix.SU.Fields.PrintEmployeeW4OnCheck
        Me.chkPrintEmployeeW4InformationOnCheck.DataTableName = NortaNix.SU.Tables.PrTaxes
        Me.chkPrintEmployeeW4InformationOnCheck.Location = New System.Drawing.Point(206, 40)
        Me.chkPrintEmployeeW4InformationOnCheck.Name = "chkPrintEmployeeW4InformationOnCheck"
        Me.chkPrintEmployeeW4InformationOnCheck.Size = New System.Drawing.Size(236, 21)
        Me.chkPrintEmployeeW4InformationOnCheck.SuDataControl = Me.dcMainDataControl
        Me.chkPrintEmployeeW4InformationOnCheck.TabIndex = 5
        Me.chkPrintEmployeeW4InformationOnCheck.Text = "Print Employee W4 Information on Check"
        Me.chkPrintEmployeeW4InformationOnCheck.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkPrintMemberNumber
        '
        Appearance3.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance3.TextHAlignAsString = "Left"
        Appearance3.TextVAlignAsString = "Middle"
        Me.chkPrintMemberNumber.Appearance = Appearance3
        Me.chkPrintMemberNumber.DataFieldName = NortaNix.SU.Fields.PrintMemberNumber
        Me.chkPrintMemberNumber.DataTableName = NortaNix.SU.Tables.PrTaxes
        Me.chkPrintMemberNumber.Location = New System.Drawing.Point(206, 40)
        Me.chkPrintMemberNumber.Name = "chkPrintMemberNumber"
        Me.chkPrintMemberNumber.Size = New System.Drawing.Size(236, 21)
        Me.chkPrintMemberNumber.SuDataControl = Me.dcMainDataControl
        Me.chkPrintMemberNumber.TabIndex = 3
        Me.chkPrintMemberNumber.Text = "Print Member Number"
        Me.chkPrintMemberNumber.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkPrintMemberNumber.Visible = False
        '
        'chkPrintEmployeeSocialSecurityNumber
        '
        Appearance5.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance5.TextHAlignAsString = "Left"
        Appearance5.TextVAlignAsString = "Middle"
        Me.chkPrintEmployeeSocialSecurityNumber.Appearance = Appearance5
        Me.chkPrintEmployeeSocialSecurityNumber.DataFieldName = NortaNix.SU.Fields.PrintEmployeeSSNumber
        Me.chkPrintEmployeeSocialSecurityNumber.DataTableName = NortaNix.SU.Tables.PrTaxes
        Me.chkPrintEmployeeSocialSecurityNumber.Location = New System.Drawing.Point(206, 19)
        Me.chkPrintEmployeeSocialSecurityNumber.Name = "chkPrintEmployeeSocialSecurityNumber"
        Me.chkPrintEmployeeSocialSecurityNumber.Size = New System.Drawing.Size(236, 21)
        Me.chkPrintEmployeeSocialSecurityNumber.SuDataControl = Me.dcMainDataControl
        Me.chkPrintEmployeeSocialSecurityNumber.TabIndex = 1
        Me.chkPrintEmployeeSocialSecurityNumber.Text = "Print Employee Social Security Number"
        Me.chkPrintEmployeeSocialSecurityNumber.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkPrintGrossWages
        '
        Appearance4.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance4.TextHAlignAsString = "Left"
        Appearance4.TextVAlignAsString = "Middle"
        Me.chkPrintGrossWages.Appearance = Appearance4
        Me.chkPrintGrossWages.DataFieldName = NortaNix.SU.Fields.PrintGrossWages
        Me.chkPrintGrossWages.DataTableName = NortaNix.SU.Tables.PrTaxes
        Me.chkPrintGrossWages.Location = New System.Drawing.Point(13, 19)
        Me.chkPrintGrossWages.Name = "chkPrintGrossWages"
        Me.chkPrintGrossWages.Size = New System.Drawing.Size(156, 21)
        Me.chkPrintGrossWages.SuDataControl = Me.dcMainDataControl
        Me.chkPrintGrossWages.TabIndex = 0
        Me.chkPrintGrossWages.Text = "Print Gross Wages"
        Me.chkPrintGrossWages.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkPrintEmployeeID
        '
        Appearance2.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance2.TextHAlignAsString = "Left"
        Appearance2.TextVAlignAsString = "Middle"
        Me.chkPrintEmployeeID.Appearance = Appearance2
        Me.chkPrintEmployeeID.DataFieldName = NortaNix.SU.Fields.PrintEmployeeID
        Me.chkPrintEmployeeID.DataTableName = NortaNix.SU.Tables.PrTaxes
        Me.chkPrintEmployeeID.Location = New System.Drawing.Point(13, 40)
        Me.chkPrintEmployeeID.Name = "chkPrintEmployeeID"
        Me.chkPrintEmployeeID.Size = New System.Drawing.Size(156, 21)
        Me.chkPrintEmployeeID.SuDataControl = Me.dcMainDataControl
        Me.chkPrintEmployeeID.TabIndex = 2
        Me.chkPrintEmployeeID.Text = "Print Employee ID"
        Me.chkPrintEmployeeID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkHideOnChecks
        '
        Appearance13.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance13.TextHAlignAsString = "Left"
        Appearance13.TextVAlignAsString = "Middle"
        Me.chkHideOnChecks.Appearance = Appearance13
        Me.chkHideOnChecks.DataFieldName = NortaNix.SU.Fields.HideOnChecks
        Me.chkHideOnChecks.DataTableName = NortaNix.SU.Tables.PrTaxes
        Me.chkHideOnChecks.Location = New System.Drawing.Point(13, 61)
        Me.chkHideOnChecks.Name = "chkHideOnChecks"
        Me.chkHideOnChecks.Size = New System.Drawing.Size(156, 20)
        Me.chkHideOnChecks.SuDataControl = Me.dcMainDataControl
        Me.chkHideOnChecks.TabIndex = 4
        Me.chkHideOnChecks.Text = "Hide on Check"
        Me.chkHideOnChecks.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'grdXref
        '
        Me.grdXref.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.PrCross
        Me.grdXref.Cursor = System.Windows.Forms.Cursors.Default
        Me.grdXref.DataTableName = NortaNix.SU.Tables.PrCodes
        Me.grdXref.DataView = Nothing
        Me.grdXref.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdXref.DoValidate = False
        Me.grdXref.ImageList = Me.imgList
        Me.grdXref.Location = New System.Drawing.Point(0, 0)
        Me.grdXref.Name = "grdXref"
        Me.grdXref.SearchPerform = False
        Me.grdXref.SetToTop = False
        Me.grdXref.Size = New System.Drawing.Size(297, 464)
        Me.grdXref.SortColumns = 0
        Me.grdXref.SuDataControl = Me.dcMainDataControl
        Me.grdXref.TabIndex = 0
        Me.grdXref.Text = "Cross References"
        Me.grdXref.ValidateColumnType = False
        '
        'tpTaxTable
        '
        Me.tpTaxTable.Controls.Add(Me.splTaxTable)
        Me.tpTaxTable.Location = New System.Drawing.Point(1, 23)
        Me.tpTaxTable.Name = "tpTaxTable"
        Me.tpTaxTable.Size = New System.Drawing.Size(780, 468)
        '
        'splTaxTable
        '
        Me.splTaxTable.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splTaxTable.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splTaxTable.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.splTaxTable.Location = New System.Drawing.Point(0, 0)
        Me.splTaxTable.Name = "splTaxTable"
        '
        'splTaxTable.Panel1
        '
        Me.splTaxTable.Panel1.Controls.Add(Me.panTaxTable)
        '
        'splTaxTable.Panel2
        '
        Me.splTaxTable.Panel2.Controls.Add(Me.grdTaxTable)
        Me.splTaxTable.Size = New System.Drawing.Size(780, 468)
        Me.splTaxTable.SplitterDistance = 362
        Me.splTaxTable.TabIndex = 0
        Me.splTaxTable.TabStop = False
        '
        'panTaxTable
        '
        Me.panTaxTable.AutoScroll = True
        Me.panTaxTable.Controls.Add(Me.txtFiscalYearLimit)
        Me.panTaxTable.Controls.Add(Me.txtAllowance3)
        Me.panTaxTable.Controls.Add(Me.txtExemption2)
        Me.panTaxTable.Controls.Add(Me.chkCalculateEmployerShare)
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
        Me.panTaxTable.Size = New System.Drawing.Size(358, 464)
        Me.panTaxTable.TabIndex = 0
        '
        'txtFiscalYearLimit
        '
        Me.txtFiscalYearLimit.DataFieldName = NortaNix.SU.Fields.FiscalYearLimit
        Me.txtFiscalYearLimit.DataTableName = NortaNix.SU.Tables.PrTaxTables
        Me.txtFiscalYearLimit.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFiscalYearLimit.LabelText = "Limit Range"
        Me.txtFiscalYearLimit.Location = New System.Drawing.Point(20, 328)
        Me.txtFiscalYearLimit.Name = "txtFiscalYearLimit"
        Me.txtFiscalYearLimit.SasForm = Me
        Me.txtFiscalYearLimit.SearchAddButton = False
        Me.txtFiscalYearLimit.SearchEditButton = False
        Me.txtFiscalYearLimit.Size = New System.Drawing.Size(338, 24)
        Me.txtFiscalYearLimit.SuDataControl = Me.dcTaxTable
        Me.txtFiscalYearLimit.TabIndex = 13
        Me.txtFiscalYearLimit.TextBoxLocation = New System.Drawing.Point(200, 0)
        Me.txtFiscalYearLimit.txtEntryValue = resources.GetObject("txtFiscalYearLimit.txtEntryValue")
        '
        'dcTaxTable
        '
        Me.dcTaxTable.AllowChangeID = False
        Me.dcTaxTable.AllowRecordChange = False
        Me.dcTaxTable.AllowSaveAs = False
        Me.dcTaxTable.BatchKeyName = NortaNix.SU.Fields.TaxKey
        Me.dcTaxTable.DataGroup = "TaxTable"
        Me.dcTaxTable.DataOption = JalnoRen.SasControls.DataOptions.AutoDetailDefault
        Me.dcTaxTable.MainDataGroup = "TaxTable"
        Me.dcTaxTable.PrimaryKeyName = NortaNix.SU.Fields.TaxTableKey
        Me.dcTaxTable.ProcedureSelect = NortaNix.SU.Procedures.Select.PrTaxTablesSelect
        Me.dcTaxTable.SuDataControl = Me.dcMainDataControl
        '
        'txtAllowance3
        '
        Me.txtAllowance3.AllowNegatives = False
        Me.txtAllowance3.DataFieldName = NortaNix.SU.Fields.Allowance3
        Me.txtAllowance3.DataTableName = NortaNix.SU.Tables.PrTaxTables
        Me.txtAllowance3.EditType = JalnoRen.SasControls.EditTypes.numeric_number14
        Me.txtAllowance3.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtAllowance3.LabelText = "Each Subsequent Personal Allowance"
        Me.txtAllowance3.Location = New System.Drawing.Point(20, 214)
        Me.txtAllowance3.MaxLength = 14
        Me.txtAllowance3.Name = "txtAllowance3"
        Me.txtAllowance3.SasForm = Me
        Me.txtAllowance3.SearchImage = JalnoRen.SasControls.SearchImages.MagnifyingGlass
        Me.txtAllowance3.Size = New System.Drawing.Size(313, 22)
        Me.txtAllowance3.SuDataControl = Me.dcTaxTable
        Me.txtAllowance3.TabIndex = 8
        Me.txtAllowance3.TextBoxLocation = New System.Drawing.Point(200, 0)
        '
        'txtExemption2
        '
        Me.txtExemption2.AllowNegatives = False
        Me.txtExemption2.DataFieldName = NortaNix.SU.Fields.Exemption2
        Me.txtExemption2.DataTableName = NortaNix.SU.Tables.PrTaxTables
        Me.txtExemption2.EditType = JalnoRen.SasControls.EditTypes.numeric_number14
        Me.txtExemption2.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtExemption2.LabelText = "Exemption2"
        Me.txtExemption2.Location = New System.Drawing.Point(20, 148)
        Me.txtExemption2.MaxLength = 14
        Me.txtExemption2.Name = "txtExemption2"
        Me.txtExemption2.SasForm = Me
        Me.txtExemption2.SearchImage = JalnoRen.SasControls.SearchImages.MagnifyingGlass
        Me.txtExemption2.Size = New System.Drawing.Size(313, 22)
        Me.txtExemption2.SuDataControl = Me.dcTaxTable
        Me.txtExemption2.TabIndex = 5
        Me.txtExemption2.TextBoxLocation = New System.Drawing.Point(200, 0)
        '
        'chkCalculateEmployerShare
        '
        Appearance10.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance10.TextHAlignAsString = "Left"
        Appearance10.TextVAlignAsString = "Middle"
        Me.chkCalculateEmployerShare.Appearance = Appearance10
        Me.chkCalculateEmployerShare.DataFieldName = NortaNix.SU.Fields.CalculateEmployerShare
        Me.chkCalculateEmployerShare.DataTableName = NortaNix.SU.Tables.PrTaxTables
        Me.chkCalculateEmployerShare.Location = New System.Drawing.Point(20, 280)
        Me.chkCalculateEmployerShare.Name = "chkCalculateEmployerShare"
        Me.chkCalculateEmployerShare.Size = New System.Drawing.Size(215, 21)
        Me.chkCalculateEmployerShare.SuDataControl = Me.dcTaxTable
        Me.chkCalculateEmployerShare.TabIndex = 11
        Me.chkCalculateEmployerShare.Text = "Calculate Employer Share"
        Me.chkCalculateEmployerShare.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtLimit1
        '
        Me.txtLimit1.AllowNegatives = False
        Me.txtLimit1.DataFieldName = NortaNix.SU.Fields.Limit1
        Me.txtLimit1.DataTableName = NortaNix.SU.Tables.PrTaxTables
        Me.txtLimit1.EditType = JalnoRen.SasControls.EditTypes.numeric_number14
        Me.txtLimit1.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtLimit1.LabelText = "Limit"
        Me.txtLimit1.Location = New System.Drawing.Point(20, 236)
        Me.txtLimit1.MaxLength = 14
        Me.txtLimit1.Name = "txtLimit1"
        Me.txtLimit1.SasForm = Me
        Me.txtLimit1.SearchImage = JalnoRen.SasControls.SearchImages.MagnifyingGlass
        Me.txtLimit1.Size = New System.Drawing.Size(313, 22)
        Me.txtLimit1.SuDataControl = Me.dcTaxTable
        Me.txtLimit1.TabIndex = 9
        Me.txtLimit1.TextBoxLocation = New System.Drawing.Point(200, 0)
        '
        'txtAllowances2
        '
        Me.txtAllowances2.AllowNegatives = False
        Me.txtAllowances2.DataFieldName = NortaNix.SU.Fields.Allowance2
        Me.txtAllowances2.DataTableName = NortaNix.SU.Tables.PrTaxTables
        Me.txtAllowances2.EditType = JalnoRen.SasControls.EditTypes.numeric_number14
        Me.txtAllowances2.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtAllowances2.LabelText = "Dollars Per Line 2 Allowances"
        Me.txtAllowances2.Location = New System.Drawing.Point(20, 192)
        Me.txtAllowances2.MaxLength = 14
        Me.txtAllowances2.Name = "txtAllowances2"
        Me.txtAllowances2.SasForm = Me
        Me.txtAllowances2.SearchImage = JalnoRen.SasControls.SearchImages.MagnifyingGlass
        Me.txtAllowances2.Size = New System.Drawing.Size(313, 22)
        Me.txtAllowances2.SuDataControl = Me.dcTaxTable
        Me.txtAllowances2.TabIndex = 7
        Me.txtAllowances2.TextBoxLocation = New System.Drawing.Point(200, 0)
        '
        'txtAllowances1
        '
        Me.txtAllowances1.AllowNegatives = False
        Me.txtAllowances1.DataFieldName = NortaNix.SU.Fields.Allowance1
        Me.txtAllowances1.DataTableName = NortaNix.SU.Tables.PrTaxTables
        Me.txtAllowances1.EditType = JalnoRen.SasControls.EditTypes.numeric_number14
        Me.txtAllowances1.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtAllowances1.LabelText = "Dollars Per Withholding Allowance"
        Me.txtAllowances1.Location = New System.Drawing.Point(20, 170)
        Me.txtAllowances1.MaxLength = 14
        Me.txtAllowances1.Name = "txtAllowances1"
        Me.txtAllowances1.SasForm = Me
        Me.txtAllowances1.SearchImage = JalnoRen.SasControls.SearchImages.MagnifyingGlass
        Me.txtAllowances1.Size = New System.Drawing.Size(313, 22)
        Me.txtAllowances1.SuDataControl = Me.dcTaxTable
        Me.txtAllowances1.TabIndex = 6
        Me.txtAllowances1.TextBoxLocation = New System.Drawing.Point(200, 0)
        '
        'txtSupplementalRate
        '
        Me.txtSupplementalRate.AllowNegatives = False
        Me.txtSupplementalRate.DataFieldName = NortaNix.SU.Fields.SupplementalRate
        Me.txtSupplementalRate.DataTableName = NortaNix.SU.Tables.PrTaxTables
        Me.txtSupplementalRate.Decimals = CType(4, Byte)
        Me.txtSupplementalRate.EditType = JalnoRen.SasControls.EditTypes.numeric_number14
        Me.txtSupplementalRate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtSupplementalRate.LabelText = "Supplemental Rate"
        Me.txtSupplementalRate.Location = New System.Drawing.Point(20, 104)
        Me.txtSupplementalRate.Maximum = New Decimal(New Integer() {100, 0, 0, 0})
        Me.txtSupplementalRate.MaxLength = 14
        Me.txtSupplementalRate.Name = "txtSupplementalRate"
        Me.txtSupplementalRate.SasForm = Me
        Me.txtSupplementalRate.SearchImage = JalnoRen.SasControls.SearchImages.MagnifyingGlass
        Me.txtSupplementalRate.Size = New System.Drawing.Size(313, 22)
        Me.txtSupplementalRate.SuDataControl = Me.dcTaxTable
        Me.txtSupplementalRate.TabIndex = 3
        Me.txtSupplementalRate.TextBoxLocation = New System.Drawing.Point(200, 0)
        '
        'txtTaxRate
        '
        Me.txtTaxRate.AllowNegatives = False
        Me.txtTaxRate.DataFieldName = NortaNix.SU.Fields.TaxRate
        Me.txtTaxRate.DataTableName = NortaNix.SU.Tables.PrTaxTables
        Me.txtTaxRate.Decimals = CType(4, Byte)
        Me.txtTaxRate.EditType = JalnoRen.SasControls.EditTypes.numeric_number14
        Me.txtTaxRate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtTaxRate.LabelText = "Tax Rate"
        Me.txtTaxRate.Location = New System.Drawing.Point(20, 82)
        Me.txtTaxRate.Maximum = New Decimal(New Integer() {100, 0, 0, 0})
        Me.txtTaxRate.MaxLength = 14
        Me.txtTaxRate.Name = "txtTaxRate"
        Me.txtTaxRate.SasForm = Me
        Me.txtTaxRate.SearchImage = JalnoRen.SasControls.SearchImages.MagnifyingGlass
        Me.txtTaxRate.Size = New System.Drawing.Size(313, 22)
        Me.txtTaxRate.SuDataControl = Me.dcTaxTable
        Me.txtTaxRate.TabIndex = 2
        Me.txtTaxRate.TextBoxLocation = New System.Drawing.Point(200, 0)
        '
        'txtExemption1
        '
        Me.txtExemption1.AllowNegatives = False
        Me.txtExemption1.DataFieldName = NortaNix.SU.Fields.Exemption1
        Me.txtExemption1.DataTableName = NortaNix.SU.Tables.PrTaxTables
        Me.txtExemption1.EditType = JalnoRen.SasControls.EditTypes.numeric_number14
        Me.txtExemption1.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtExemption1.LabelText = "Standard Tax"
        Me.txtExemption1.Location = New System.Drawing.Point(20, 126)
        Me.txtExemption1.MaxLength = 14
        Me.txtExemption1.Name = "txtExemption1"
        Me.txtExemption1.SasForm = Me
        Me.txtExemption1.SearchImage = JalnoRen.SasControls.SearchImages.MagnifyingGlass
        Me.txtExemption1.Size = New System.Drawing.Size(313, 22)
        Me.txtExemption1.SuDataControl = Me.dcTaxTable
        Me.txtExemption1.TabIndex = 4
        Me.txtExemption1.TextBoxLocation = New System.Drawing.Point(200, 0)
        '
        'txtTaxTableLkUpKey
        '
        Me.txtTaxTableLkUpKey.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTaxTableLkUpKey.CompositeKey = True
        Me.txtTaxTableLkUpKey.DataFieldName = NortaNix.SU.Fields.TaxTableLkUpKey
        Me.txtTaxTableLkUpKey.DataTableName = NortaNix.SU.Tables.PrTaxTables
        Me.txtTaxTableLkUpKey.IDColumn = True
        Me.txtTaxTableLkUpKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtTaxTableLkUpKey.LabelPosition = JalnoRen.SasControls.LabelPositions.Top
        Me.txtTaxTableLkUpKey.LabelText = "Tax Table Description"
        Me.txtTaxTableLkUpKey.Location = New System.Drawing.Point(20, 42)
        Me.txtTaxTableLkUpKey.MaximumSize = New System.Drawing.Size(441, 40)
        Me.txtTaxTableLkUpKey.Name = "txtTaxTableLkUpKey"
        Me.txtTaxTableLkUpKey.SasForm = Me
        Me.txtTaxTableLkUpKey.SearchAddButton = False
        Me.txtTaxTableLkUpKey.SearchEditButton = False
        Me.txtTaxTableLkUpKey.Size = New System.Drawing.Size(333, 40)
        Me.txtTaxTableLkUpKey.SuDataControl = Me.dcTaxTable
        Me.txtTaxTableLkUpKey.TabIndex = 1
        Me.txtTaxTableLkUpKey.TextBoxLocation = New System.Drawing.Point(0, 16)
        Me.txtTaxTableLkUpKey.txtEntryValue = resources.GetObject("txtTaxTableLkUpKey.txtEntryValue")
        '
        'txtTaxYear
        '
        Me.txtTaxYear.AllowComma = False
        Me.txtTaxYear.AllowDecimals = False
        Me.txtTaxYear.AllowLookUpNotFound = True
        Me.txtTaxYear.AllowNegatives = False
        Me.txtTaxYear.AllowZeros = False
        Me.txtTaxYear.CompositeKey = True
        Me.txtTaxYear.DataFieldName = NortaNix.SU.Fields.TaxYear
        Me.txtTaxYear.DataTableName = NortaNix.SU.Tables.PrTaxTables
        Me.txtTaxYear.EditType = JalnoRen.SasControls.EditTypes.numeric_number14
        Me.txtTaxYear.IDColumn = True
        Me.txtTaxYear.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtTaxYear.LabelText = "Tax Year"
        Me.txtTaxYear.Location = New System.Drawing.Point(20, 18)
        Me.txtTaxYear.Maximum = New Decimal(New Integer() {2030, 0, 0, 0})
        Me.txtTaxYear.MaxLength = 4
        Me.txtTaxYear.Minimum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.txtTaxYear.Name = "txtTaxYear"
        Me.txtTaxYear.SasForm = Me
        Me.txtTaxYear.SearchAddButton = False
        Me.txtTaxYear.SearchEditButton = False
        Me.txtTaxYear.Size = New System.Drawing.Size(294, 24)
        Me.txtTaxYear.SuDataControl = Me.dcTaxTable
        Me.txtTaxYear.TabIndex = 0
        Me.txtTaxYear.TextBoxLocation = New System.Drawing.Point(200, 0)
        Me.txtTaxYear.txtEntryValue = resources.GetObject("txtTaxYear.txtEntryValue")
        '
        'grdTaxTable
        '
        Me.grdTaxTable.AddBlankLine = True
        Me.grdTaxTable.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.PrCross
        Me.grdTaxTable.AllowUserSort = False
        Me.grdTaxTable.DataTableName = NortaNix.SU.Tables.PrTaxTableRates
        Me.grdTaxTable.DataView = Nothing
        Me.grdTaxTable.DeleteButton = True
        Me.grdTaxTable.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdTaxTable.ImageList = Me.imgList
        Me.grdTaxTable.Location = New System.Drawing.Point(0, 0)
        Me.grdTaxTable.Name = "grdTaxTable"
        Me.grdTaxTable.PrimaryKeyFieldName = NortaNix.SU.Fields.TaxTableRateKey
        Me.grdTaxTable.Size = New System.Drawing.Size(410, 464)
        Me.grdTaxTable.SortColumns = 0
        Me.grdTaxTable.SuDataControl = Me.dcTaxTable
        Me.grdTaxTable.TabIndex = 1
        Me.grdTaxTable.Text = "Tax Table"
        '
        'tpPayables
        '
        Me.tpPayables.Controls.Add(Me.splPayables)
        Me.tpPayables.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpPayables.Name = "tpPayables"
        Me.tpPayables.Size = New System.Drawing.Size(780, 468)
        '
        'splPayables
        '
        Me.splPayables.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splPayables.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splPayables.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.splPayables.Location = New System.Drawing.Point(0, 0)
        Me.splPayables.Name = "splPayables"
        Me.splPayables.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splPayables.Panel1
        '
        Me.splPayables.Panel1.Controls.Add(Me.payPayables)
        '
        'splPayables.Panel2
        '
        Me.splPayables.Panel2.Controls.Add(Me.grdPayables)
        Me.splPayables.Size = New System.Drawing.Size(780, 468)
        Me.splPayables.SplitterDistance = 160
        Me.splPayables.TabIndex = 0
        Me.splPayables.TabStop = False
        '
        'payPayables
        '
        Me.payPayables.Controls.Add(Me.txtOverridePayment)
        Me.payPayables.Controls.Add(Me.txtAmountDue)
        Me.payPayables.Controls.Add(Me.txtFundKey)
        Me.payPayables.Controls.Add(Me.txtCheckingAccountKey)
        Me.payPayables.Controls.Add(Me.txtTaxKey)
        Me.payPayables.Dock = System.Windows.Forms.DockStyle.Fill
        Me.payPayables.Location = New System.Drawing.Point(0, 0)
        Me.payPayables.Name = "payPayables"
        Me.payPayables.Size = New System.Drawing.Size(776, 156)
        Me.payPayables.TabIndex = 0
        '
        'txtOverridePayment
        '
        Me.txtOverridePayment.DataFieldName = NortaNix.SU.Fields.OverridePayment
        Me.txtOverridePayment.DataTableName = NortaNix.SU.Tables.ApDetails
        Me.txtOverridePayment.EditType = JalnoRen.SasControls.EditTypes.numeric_number14
        Me.txtOverridePayment.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtOverridePayment.LabelText = "Override Payment"
        Me.txtOverridePayment.Location = New System.Drawing.Point(18, 112)
        Me.txtOverridePayment.MaxLength = 14
        Me.txtOverridePayment.Name = "txtOverridePayment"
        Me.txtOverridePayment.SasForm = Me
        Me.txtOverridePayment.SearchImage = JalnoRen.SasControls.SearchImages.MagnifyingGlass
        Me.txtOverridePayment.Size = New System.Drawing.Size(239, 22)
        Me.txtOverridePayment.SuDataControl = Me.dcPayables
        Me.txtOverridePayment.TabIndex = 4
        Me.txtOverridePayment.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'dcPayables
        '
        Me.dcPayables.DataGroup = "Payables"
        Me.dcPayables.DataOption = JalnoRen.SasControls.DataOptions.AutoDetailDefault
        Me.dcPayables.MainDataGroup = "Payables"
        Me.dcPayables.PrimaryKeyName = NortaNix.SU.Fields.DetailNumber
        Me.dcPayables.ProcedureSearch = NortaNix.SU.Procedures.Search.ApDetailsSearch
        Me.dcPayables.ProcedureSelect = NortaNix.SU.Procedures.Select.ApDetailsSelect
        Me.dcPayables.SuDataControl = Me.dcMainDataControl
        '
        'txtAmountDue
        '
        Me.txtAmountDue.DataFieldName = NortaNix.SU.Fields.AmountDue
        Me.txtAmountDue.DataTableName = NortaNix.SU.Tables.ApDetails
        Me.txtAmountDue.EditType = JalnoRen.SasControls.EditTypes.numeric_number14
        Me.txtAmountDue.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtAmountDue.LabelText = "Amount Due"
        Me.txtAmountDue.Location = New System.Drawing.Point(18, 90)
        Me.txtAmountDue.MaxLength = 14
        Me.txtAmountDue.Name = "txtAmountDue"
        Me.txtAmountDue.SasForm = Me
        Me.txtAmountDue.SearchImage = JalnoRen.SasControls.SearchImages.MagnifyingGlass
        Me.txtAmountDue.Size = New System.Drawing.Size(239, 22)
        Me.txtAmountDue.SuDataControl = Me.dcPayables
        Me.txtAmountDue.TabIndex = 3
        Me.txtAmountDue.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtFundKey
        '
        Me.txtFundKey.AllowInvalidID = False
        Me.txtFundKey.CompositeKey = True
        Me.txtFundKey.DataFieldName = NortaNix.SU.Fields.FundKey
        Me.txtFundKey.DataTableName = NortaNix.SU.Tables.ApDetails
        Me.txtFundKey.IDColumn = True
        Me.txtFundKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFundKey.LabelText = "Fund Number"
        Me.txtFundKey.Location = New System.Drawing.Point(18, 66)
        Me.txtFundKey.MaxLength = 0
        Me.txtFundKey.Name = "txtFundKey"
        Me.txtFundKey.Required = True
        Me.txtFundKey.SasForm = Me
        Me.txtFundKey.Size = New System.Drawing.Size(277, 24)
        Me.txtFundKey.SuDataControl = Me.dcPayables
        Me.txtFundKey.TabIndex = 2
        Me.txtFundKey.TextBoxLocation = New System.Drawing.Point(115, 0)
        Me.txtFundKey.txtEntryValue = resources.GetObject("txtFundKey.txtEntryValue")
        '
        'txtCheckingAccountKey
        '
        Me.txtCheckingAccountKey.AllowInvalidID = False
        Me.txtCheckingAccountKey.CompositeKey = True
        Me.txtCheckingAccountKey.DataFieldName = NortaNix.SU.Fields.CheckingAcctKey
        Me.txtCheckingAccountKey.DataTableName = NortaNix.SU.Tables.ApDetails
        Me.txtCheckingAccountKey.IDColumn = True
        Me.txtCheckingAccountKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCheckingAccountKey.LabelText = "Checking Account ID"
        Me.txtCheckingAccountKey.Location = New System.Drawing.Point(18, 42)
        Me.txtCheckingAccountKey.MaxLength = 0
        Me.txtCheckingAccountKey.Name = "txtCheckingAccountKey"
        Me.txtCheckingAccountKey.Required = True
        Me.txtCheckingAccountKey.SasForm = Me
        Me.txtCheckingAccountKey.Size = New System.Drawing.Size(277, 24)
        Me.txtCheckingAccountKey.SuDataControl = Me.dcPayables
        Me.txtCheckingAccountKey.TabIndex = 1
        Me.txtCheckingAccountKey.TextBoxLocation = New System.Drawing.Point(115, 0)
        Me.txtCheckingAccountKey.txtEntryValue = resources.GetObject("txtCheckingAccountKey.txtEntryValue")
        '
        'txtTaxKey
        '
        Me.txtTaxKey.AllowInvalidID = False
        Me.txtTaxKey.CompositeKey = True
        Me.txtTaxKey.DataFieldName = NortaNix.SU.Fields.TaxKey
        Me.txtTaxKey.DataTableName = NortaNix.SU.Tables.ApDetails
        Me.txtTaxKey.IDColumn = True
        Me.txtTaxKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtTaxKey.LabelText = "Tax ID"
        Me.txtTaxKey.Location = New System.Drawing.Point(18, 18)
        Me.txtTaxKey.MaxLength = 0
        Me.txtTaxKey.Name = "txtTaxKey"
        Me.txtTaxKey.Required = True
        Me.txtTaxKey.SasForm = Me
        Me.txtTaxKey.SearchAddButton = False
        Me.txtTaxKey.SearchEditButton = False
        Me.txtTaxKey.Size = New System.Drawing.Size(277, 24)
        Me.txtTaxKey.SuDataControl = Me.dcPayables
        Me.txtTaxKey.TabIndex = 0
        Me.txtTaxKey.TextBoxLocation = New System.Drawing.Point(115, 0)
        Me.txtTaxKey.txtEntryValue = resources.GetObject("txtTaxKey.txtEntryValue")
        Me.txtTaxKey.ValidationMessageWarning = "Reverted to Original Value"
        Me.txtTaxKey.ValidCode = JalnoRen.SasControls.ValidationCodes.ExpenseAccountMask
        '
        'grdPayables
        '
        Me.grdPayables.AllowFiltering = True
        Me.grdPayables.DataTableName = NortaNix.SU.Tables.ApDetails
        Me.grdPayables.DataView = Nothing
        Me.grdPayables.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdPayables.Editable = JalnoRen.SasControls.GridEditOptions.AddDelete
        Me.grdPayables.EditableGrid = False
        Me.grdPayables.GridStyle = JalnoRen.SasControls.SuGrid.GridStyles.Detail
        Me.grdPayables.ImageList = Me.imgList
        Me.grdPayables.Location = New System.Drawing.Point(0, 0)
        Me.grdPayables.Name = "grdPayables"
        Me.grdPayables.PrimaryKeyFieldName = NortaNix.SU.Fields.DetailNumber
        Me.grdPayables.Size = New System.Drawing.Size(776, 300)
        Me.grdPayables.SuDataControl = Me.dcPayables
        Me.grdPayables.TabIndex = 0
        Me.grdPayables.Text = "Taxes Payable"
        '
        'tcTaxes
        '
        Me.tcTaxes.Controls.Add(Me.tpShared)
        Me.tcTaxes.Controls.Add(Me.tpGeneral)
        Me.tcTaxes.Controls.Add(Me.tpTaxTable)
        Me.tcTaxes.Controls.Add(Me.tpPayables)
        Me.tcTaxes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tcTaxes.Location = New System.Drawing.Point(0, 22)
        Me.tcTaxes.Name = "tcTaxes"
        Me.tcTaxes.SharedControlsPage = Me.tpShared
        Me.tcTaxes.Size = New System.Drawing.Size(784, 494)
        Me.tcTaxes.TabIndex = 0
        UltraTab1.Key = "General"
        UltraTab1.TabPage = Me.tpGeneral
        UltraTab1.Text = "General"
        UltraTab2.Key = "TaxTable"
        UltraTab2.TabPage = Me.tpTaxTable
        UltraTab2.Text = "Tax Table"
        UltraTab3.Key = "Payables"
        UltraTab3.TabPage = Me.tpPayables
        UltraTab3.Text = "Taxes Payable"
        Me.tcTaxes.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab2, UltraTab3})
        Me.tcTaxes.TabStop = False
        '
        'tpShared
        '
        Me.tpShared.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpShared.Name = "tpShared"
        Me.tpShared.Size = New System.Drawing.Size(780, 468)
        '
        'frmPrTaxes
        '
        Me.ClientSize = New System.Drawing.Size(784, 564)
        Me.Controls.Add(Me.tcTaxes)
        Me.DescriptionFieldName = NortaNix.SU.Fields.TaxDescription
        Me.IdFieldName = NortaNix.SU.Fields.TaxID
        Me.KeyFieldName = NortaNix.SU.Fields.TaxKey
        Me.Name = "frmPrTaxes"
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.PrTaxesSearch
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.PrTaxesSelect
        Me.SearchCaption = "Taxes Search"
        Me.ShowPrintGrid = True
        Me.ShowSearchBar = True
        Me.Sort = "TaxID"
        Me.TabControl = Me.tcTaxes
        Me.Text = "Taxes"
        Me.Controls.SetChildIndex(Me.tcTaxes, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.tpGeneral.ResumeLayout(False)
        Me.splGeneral.Panel1.ResumeLayout(False)
        Me.splGeneral.Panel2.ResumeLayout(False)
        Me.splGeneral.ResumeLayout(False)
        Me.panInner.ResumeLayout(False)
        Me.grpGeneral.ResumeLayout(False)
        CType(Me.chkActive, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpPayeeCheckInformation.ResumeLayout(False)
        CType(Me.chkHoldCheck, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpReportOptions.ResumeLayout(False)
        CType(Me.chkPrintEmployeeW4InformationOnCheck, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkPrintMemberNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkPrintEmployeeSocialSecurityNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkPrintGrossWages, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkPrintEmployeeID, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkHideOnChecks, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdXref, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpTaxTable.ResumeLayout(False)
        Me.splTaxTable.Panel1.ResumeLayout(False)
        Me.splTaxTable.Panel2.ResumeLayout(False)
        Me.splTaxTable.ResumeLayout(False)
        Me.panTaxTable.ResumeLayout(False)
        CType(Me.chkCalculateEmployerShare, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdTaxTable, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpPayables.ResumeLayout(False)
        Me.splPayables.Panel1.ResumeLayout(False)
        Me.splPayables.Panel2.ResumeLayout(False)
        Me.splPayables.ResumeLayout(False)
        Me.payPayables.ResumeLayout(False)
        CType(Me.grdPayables, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tcTaxes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tcTaxes.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
