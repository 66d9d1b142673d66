#Region "Imports"
Imports System.ComponentModel
Imports JalnoRen.SasControls.CustomReportControl
Imports JalnoRen.SasControls
Imports Infragistics.Win.UltraWinGrid
Imports JalnoRen.Business
#End Region

Partial Public Class frmPrEmployees
	Inherits frmPrMaint

	<DebuggerStepThrough()> _
	Private Sub InitializeComponentPart6()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrEmployees))
		Dim appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
		Dim appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
		Dim appearance47 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
		' 
		' splDependents
		' 
		Me.splDependents.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.splDependents.Location = New System.Drawing.Point(0, 21)
		Me.splDependents.Name = "splDependents"
		Me.splDependents.Orientation = System.Windows.Forms.Orientation.Horizontal
		' 
		' splDependents.Panel1
		' 
		Me.splDependents.Panel1.Controls.Add(Me.grdDependents)
		' 
		' splDependents.Panel2
		' 
		Me.splDependents.Panel2.Controls.Add(Me.grdDependentsBenefits)
		Me.splDependents.SasForm = Nothing
		Me.splDependents.Size = New System.Drawing.Size(918, 577)
		Me.splDependents.SplitterDistance = 287
		Me.splDependents.TabIndex = 0
		Me.splDependents.TabStop = False
		' 
		' grdDependents
		' 
		Me.grdDependents.AddBlankLine = True
		Me.grdDependents.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.EmployeeDefaultData
		Me.grdDependents.BatchKeyFieldName = NortaNix.SU.Fields.EmployeeKey
		Me.grdDependents.DataTableName = NortaNix.SU.Tables.Dependent
		Me.grdDependents.DataView = Nothing
		Me.grdDependents.DeleteButton = True
		Me.grdDependents.Dock = System.Windows.Forms.DockStyle.Fill
		Me.grdDependents.ImageList = Me.imgList
		Me.grdDependents.Location = New System.Drawing.Point(0, 0)
		Me.grdDependents.Name = "grdDependents"
		Me.grdDependents.Size = New System.Drawing.Size(914, 283)
		Me.grdDependents.SuDataControl = Me.dcDependents
		Me.grdDependents.TabIndex = 0
		Me.grdDependents.Text = "Dependents"
		' 
		' dcDependents
		' 
		Me.dcDependents.BatchKeyName = NortaNix.SU.Fields.EmployeeKey
		Me.dcDependents.DataGroup = "Dependents"
		Me.dcDependents.DataOption = JalnoRen.SasControls.DataOptions.ReadOnly
		Me.dcDependents.MainDataGroup = "Dependents"
		Me.dcDependents.PrimaryKeyName = NortaNix.SU.Fields.DependentKey
		Me.dcDependents.ProcedureSelect = NortaNix.SU.Procedures.Select.GetPrDependents
		Me.dcDependents.ReloadOnSave = True
		Me.dcDependents.SuDataControl = Me.dcMainDataControl
		' 
		' grdDependentsBenefits
		' 
		Me.grdDependentsBenefits.DataTableName = NortaNix.SU.Tables.DependentExternalBenefitStatus
		Me.grdDependentsBenefits.DataView = Nothing
		Me.grdDependentsBenefits.Dock = System.Windows.Forms.DockStyle.Fill
		Me.grdDependentsBenefits.ImageList = Me.imgList
		Me.grdDependentsBenefits.Location = New System.Drawing.Point(0, 0)
		Me.grdDependentsBenefits.Name = "grdDependentsBenefits"
		Me.grdDependentsBenefits.Size = New System.Drawing.Size(914, 282)
		Me.grdDependentsBenefits.SuDataControl = Me.dcDependents
		Me.grdDependentsBenefits.TabIndex = 0
		Me.grdDependentsBenefits.Text = "Dependent Benefits"
		' 
		' tpDirectDeposit
		' 
		Me.tpDirectDeposit.Controls.Add(Me.splDirectDeposit)
		Me.tpDirectDeposit.Location = New System.Drawing.Point(-10000, -10000)
		Me.tpDirectDeposit.Name = "tpDirectDeposit"
		Me.tpDirectDeposit.Size = New System.Drawing.Size(918, 598)
		' 
		' splDirectDeposit
		' 
		Me.splDirectDeposit.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.splDirectDeposit.Dock = System.Windows.Forms.DockStyle.Fill
		Me.splDirectDeposit.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
		Me.splDirectDeposit.Location = New System.Drawing.Point(0, 0)
		Me.splDirectDeposit.Name = "splDirectDeposit"
		Me.splDirectDeposit.Orientation = System.Windows.Forms.Orientation.Horizontal
		' 
		' splDirectDeposit.Panel1
		' 
		Me.splDirectDeposit.Panel1.Controls.Add(Me.panDirectDeposit)
		' 
		' splDirectDeposit.Panel2
		' 
		Me.splDirectDeposit.Panel2.Controls.Add(Me.grdDirectDeposits)
		Me.splDirectDeposit.SasForm = Nothing
		Me.splDirectDeposit.Size = New System.Drawing.Size(918, 598)
		Me.splDirectDeposit.SplitterDistance = 297
		Me.splDirectDeposit.TabIndex = 0
		Me.splDirectDeposit.TabStop = False
		' 
		' panDirectDeposit
		' 
		Me.panDirectDeposit.AutoScroll = True
		Me.panDirectDeposit.Controls.Add(Me.grpCheckSequence)
		Me.panDirectDeposit.Controls.Add(Me.txtDirDepDistributionMethod)
		Me.panDirectDeposit.Controls.Add(Me.grpDirDepAccount)
		Me.panDirectDeposit.Controls.Add(Me.txtDirDepSequence)
		Me.panDirectDeposit.Controls.Add(Me.grdDirectDepositAmounts)
		Me.panDirectDeposit.Controls.Add(Me.txtDirDepEndDate)
		Me.panDirectDeposit.Controls.Add(Me.txtDirDepStartDate)
		Me.panDirectDeposit.Controls.Add(Me.txtDirDepositBalance)
		Me.panDirectDeposit.Controls.Add(Me.chkDirDepDeclining)
		Me.panDirectDeposit.Controls.Add(Me.chkDirDepRegularPayPeriodOnly)
		Me.panDirectDeposit.Controls.Add(Me.txtDirDepRateTypeLkupKey)
		Me.panDirectDeposit.Controls.Add(Me.chkDirDepActive)
		Me.panDirectDeposit.Dock = System.Windows.Forms.DockStyle.Fill
		Me.panDirectDeposit.Location = New System.Drawing.Point(0, 0)
		Me.panDirectDeposit.Name = "panDirectDeposit"
		Me.panDirectDeposit.Size = New System.Drawing.Size(914, 293)
		Me.panDirectDeposit.TabIndex = 0
		' 
		' grpCheckSequence
		' 
		Me.grpCheckSequence.Controls.Add(Me.btnDirDepSelective)
		Me.grpCheckSequence.Controls.Add(Me.txtDirDepCheckSequence)
		Me.grpCheckSequence.Controls.Add(Me.btnDirDepAll)
		Me.grpCheckSequence.Location = New System.Drawing.Point(20, 193)
		Me.grpCheckSequence.Name = "grpCheckSequence"
		Me.grpCheckSequence.Size = New System.Drawing.Size(233, 67)
		Me.grpCheckSequence.TabIndex = 12
		Me.grpCheckSequence.TabStop = False
		Me.grpCheckSequence.Text = "Check Sequence Information"
		' 
		' btnDirDepSelective
		' 
		Me.btnDirDepSelective.AutoSize = True
		Me.btnDirDepSelective.FieldValue = (CType((resources.GetObject("btnDirDepSelective.FieldValue")), Object))
		Me.btnDirDepSelective.Location = New System.Drawing.Point(58, 19)
		Me.btnDirDepSelective.Name = "btnDirDepSelective"
		Me.btnDirDepSelective.Size = New System.Drawing.Size(69, 17)
		Me.btnDirDepSelective.TabIndex = 1
		Me.btnDirDepSelective.TabStop = True
		Me.btnDirDepSelective.Text = "Selective"
		Me.btnDirDepSelective.UseVisualStyleBackColor = True
		' 
		' txtDirDepCheckSequence
		' 
		Me.txtDirDepCheckSequence.AllowComma = False
		Me.txtDirDepCheckSequence.AllowDecimals = False
		Me.txtDirDepCheckSequence.AllowNegatives = False
		Me.txtDirDepCheckSequence.AllowZeros = False
		Me.txtDirDepCheckSequence.DataFieldName = NortaNix.SU.Fields.CheckSequence
		Me.txtDirDepCheckSequence.DataTableName = NortaNix.SU.Tables.BankInfo
		Me.txtDirDepCheckSequence.EditType = JalnoRen.SasControls.EditTypes.Int
		Me.txtDirDepCheckSequence.FieldSequence = 14
		Me.txtDirDepCheckSequence.LabelLocation = New System.Drawing.Point(0, 0)
		Me.txtDirDepCheckSequence.LabelText = "Check Sequence"
		Me.txtDirDepCheckSequence.Location = New System.Drawing.Point(7, 39)
		Me.txtDirDepCheckSequence.MaxLength = 2
		Me.txtDirDepCheckSequence.Name = "txtDirDepCheckSequence"
		Me.txtDirDepCheckSequence.SasForm = Me
		Me.txtDirDepCheckSequence.SearchImage = JalnoRen.SasControls.SearchImages.Primary
		Me.txtDirDepCheckSequence.Size = New System.Drawing.Size(205, 22)
		Me.txtDirDepCheckSequence.SuDataControl = Me.dcDirectDeposits
		Me.txtDirDepCheckSequence.TabIndex = 8
		Me.txtDirDepCheckSequence.TextBoxLocation = New System.Drawing.Point(140, 0)
		' 
		' dcDirectDeposits
		' 
		Me.dcDirectDeposits.BatchKeyName = NortaNix.SU.Fields.EmployeeKey
		Me.dcDirectDeposits.DataGroup = "DirectDeposit"
		Me.dcDirectDeposits.DataOption = JalnoRen.SasControls.DataOptions.ReadWrite
		Me.dcDirectDeposits.MainDataGroup = "DirectDeposit"
		Me.dcDirectDeposits.PrimaryKeyName = NortaNix.SU.Fields.DirectDepositKey
		Me.dcDirectDeposits.ProcedureSearch = NortaNix.SU.Procedures.Search.PrBankInfo
		Me.dcDirectDeposits.ProcedureSelect = NortaNix.SU.Procedures.Select.GetPrBankInfo
		Me.dcDirectDeposits.ReloadOnSave = True
		Me.dcDirectDeposits.SuDataControl = Me.dcMainDataControl
		' 
		' btnDirDepAll
		' 
		Me.btnDirDepAll.AutoSize = True
		Me.btnDirDepAll.FieldValue = (CType((resources.GetObject("btnDirDepAll.FieldValue")), Object))
		Me.btnDirDepAll.Location = New System.Drawing.Point(7, 19)
		Me.btnDirDepAll.Name = "btnDirDepAll"
		Me.btnDirDepAll.Size = New System.Drawing.Size(36, 17)
		Me.btnDirDepAll.TabIndex = 0
		Me.btnDirDepAll.TabStop = True
		Me.btnDirDepAll.Text = "All"
		Me.btnDirDepAll.UseVisualStyleBackColor = True
		' 
		' txtDirDepDistributionMethod
		' 
		Me.txtDirDepDistributionMethod.DataFieldName = NortaNix.SU.Fields.DistributionMethod
		Me.txtDirDepDistributionMethod.DataTableName = NortaNix.SU.Tables.BankInfo
		Me.txtDirDepDistributionMethod.LabelLocation = New System.Drawing.Point(0, 0)
		Me.txtDirDepDistributionMethod.LabelText = "Distribution Method"
		Me.txtDirDepDistributionMethod.Location = New System.Drawing.Point(20, 163)
		Me.txtDirDepDistributionMethod.MaxLength = 15
		Me.txtDirDepDistributionMethod.Name = "txtDirDepDistributionMethod"
		Me.txtDirDepDistributionMethod.Required = True
		Me.txtDirDepDistributionMethod.SasForm = Me
		Me.txtDirDepDistributionMethod.Size = New System.Drawing.Size(281, 24)
		Me.txtDirDepDistributionMethod.SuDataControl = Me.dcDirectDeposits
		Me.txtDirDepDistributionMethod.TabIndex = 9
		Me.txtDirDepDistributionMethod.TextBoxLocation = New System.Drawing.Point(140, 0)
		Me.txtDirDepDistributionMethod.txtEntryValue = (CType((resources.GetObject("txtDirDepDistributionMethod.txtEntryValue")), Object))
		' 
		' grpDirDepAccount
		' 
		Me.grpDirDepAccount.Controls.Add(Me.txtDirDepTranCode)
		Me.grpDirDepAccount.Controls.Add(Me.txtDirDepBankKey)
		Me.grpDirDepAccount.Controls.Add(Me.txtDirDepAccountNumber)
		Me.grpDirDepAccount.Location = New System.Drawing.Point(411, 15)
		Me.grpDirDepAccount.Name = "grpDirDepAccount"
		Me.grpDirDepAccount.Size = New System.Drawing.Size(357, 100)
		Me.grpDirDepAccount.TabIndex = 10
		Me.grpDirDepAccount.TabStop = False
		Me.grpDirDepAccount.Text = "Direct Deposit Account Information"
		' 
		' txtDirDepTranCode
		' 
		Me.txtDirDepTranCode.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.EmployeeDefaultData
		Me.txtDirDepTranCode.DataFieldName = NortaNix.SU.Fields.BankTransitID
		Me.txtDirDepTranCode.DataTableName = NortaNix.SU.Tables.GlobalLink
		Me.txtDirDepTranCode.LabelLocation = New System.Drawing.Point(0, 0)
		Me.txtDirDepTranCode.LabelText = "Direct Deposit Transaction Code"
		Me.txtDirDepTranCode.Location = New System.Drawing.Point(13, 41)
		Me.txtDirDepTranCode.MaxLength = 0
		Me.txtDirDepTranCode.Name = "txtDirDepTranCode"
		Me.txtDirDepTranCode.SasForm = Me
		Me.txtDirDepTranCode.Size = New System.Drawing.Size(250, 24)
		Me.txtDirDepTranCode.SuDataControl = Me.dcDirectDeposits
		Me.txtDirDepTranCode.TabIndex = 1
		Me.txtDirDepTranCode.Tag = "Allow0"
		Me.txtDirDepTranCode.TextBoxLocation = New System.Drawing.Point(175, 0)
		Me.txtDirDepTranCode.txtEntryValue = (CType((resources.GetObject("txtDirDepTranCode.txtEntryValue")), Object))
		' 
		' txtDirDepBankKey
		' 
		Me.txtDirDepBankKey.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.EmployeeDefaultData
		Me.txtDirDepBankKey.DataFieldName = NortaNix.SU.Fields.BankKey
		Me.txtDirDepBankKey.DataTableName = NortaNix.SU.Tables.GlobalLink
		Me.txtDirDepBankKey.LabelLocation = New System.Drawing.Point(0, 0)
		Me.txtDirDepBankKey.LabelText = "Direct Deposit Bank ID"
		Me.txtDirDepBankKey.Location = New System.Drawing.Point(13, 65)
		Me.txtDirDepBankKey.MaxLength = 10
		Me.txtDirDepBankKey.Name = "txtDirDepBankKey"
		Me.txtDirDepBankKey.RequiresAdditionalValidation = True
		Me.txtDirDepBankKey.SasForm = Me
		Me.txtDirDepBankKey.Size = New System.Drawing.Size(337, 24)
		Me.txtDirDepBankKey.SuDataControl = Me.dcDirectDeposits
		Me.txtDirDepBankKey.TabIndex = 2
		Me.txtDirDepBankKey.TextBoxLocation = New System.Drawing.Point(175, 0)
		Me.txtDirDepBankKey.txtEntryValue = (CType((resources.GetObject("txtDirDepBankKey.txtEntryValue")), Object))
		' 
		' txtDirDepAccountNumber
		' 
		Me.txtDirDepAccountNumber.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.EmployeeDefaultData
		Me.txtDirDepAccountNumber.DataFieldName = NortaNix.SU.Fields.AccountNumberOrParent
		Me.txtDirDepAccountNumber.DataTableName = NortaNix.SU.Tables.GlobalLink
		Me.txtDirDepAccountNumber.LabelLocation = New System.Drawing.Point(0, 0)
		Me.txtDirDepAccountNumber.LabelText = "Account Number"
		Me.txtDirDepAccountNumber.Location = New System.Drawing.Point(13, 19)
		Me.txtDirDepAccountNumber.MaxLength = 17
		Me.txtDirDepAccountNumber.Name = "txtDirDepAccountNumber"
		Me.txtDirDepAccountNumber.SasForm = Me
		Me.txtDirDepAccountNumber.SearchImage = JalnoRen.SasControls.SearchImages.Primary
		Me.txtDirDepAccountNumber.Size = New System.Drawing.Size(325, 22)
		Me.txtDirDepAccountNumber.SuDataControl = Me.dcDirectDeposits
		Me.txtDirDepAccountNumber.TabIndex = 0
		Me.txtDirDepAccountNumber.TextBoxLocation = New System.Drawing.Point(175, 0)
		' 
		' txtDirDepSequence
		' 
		Me.txtDirDepSequence.AllowComma = False
		Me.txtDirDepSequence.AllowDecimals = False
		Me.txtDirDepSequence.AllowNegatives = False
		Me.txtDirDepSequence.AllowZeros = False
		Me.txtDirDepSequence.DataFieldName = NortaNix.SU.Fields.DirectDepositSequence
		Me.txtDirDepSequence.DataTableName = NortaNix.SU.Tables.BankInfo
		Me.txtDirDepSequence.EditType = JalnoRen.SasControls.EditTypes.Int
		Me.txtDirDepSequence.FieldSequence = 14
		Me.txtDirDepSequence.LabelLocation = New System.Drawing.Point(0, 0)
		Me.txtDirDepSequence.LabelText = "Direct Deposit Sequence"
		Me.txtDirDepSequence.Location = New System.Drawing.Point(20, 69)
		Me.txtDirDepSequence.MaxLength = 3
		Me.txtDirDepSequence.Name = "txtDirDepSequence"
		Me.txtDirDepSequence.SasForm = Me
		Me.txtDirDepSequence.SearchImage = JalnoRen.SasControls.SearchImages.Primary
		Me.txtDirDepSequence.Size = New System.Drawing.Size(205, 22)
		Me.txtDirDepSequence.SuDataControl = Me.dcDirectDeposits
		Me.txtDirDepSequence.TabIndex = 4
		Me.txtDirDepSequence.TextBoxLocation = New System.Drawing.Point(140, 0)
		' 
		' grdDirectDepositAmounts
		' 
		Me.grdDirectDepositAmounts.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.EmployeeDefaultData
		Me.grdDirectDepositAmounts.AllowColMoving = Infragistics.Win.UltraWinGrid.AllowColMoving.NotAllowed
		Me.grdDirectDepositAmounts.AllowUserSort = False
		Me.grdDirectDepositAmounts.DataTableName = NortaNix.SU.Tables.DirectDepositAmounts
		Me.grdDirectDepositAmounts.DataView = Nothing
		Me.grdDirectDepositAmounts.GridStyle = JalnoRen.SasControls.SuGrid.GridStyles.Send
		Me.grdDirectDepositAmounts.HeadersVisible = False
		Me.grdDirectDepositAmounts.ImageList = Me.imgList
		Me.grdDirectDepositAmounts.Location = New System.Drawing.Point(411, 121)
		Me.grdDirectDepositAmounts.Name = "grdDirectDepositAmounts"
		Me.grdDirectDepositAmounts.Size = New System.Drawing.Size(357, 169)
		Me.grdDirectDepositAmounts.SortColumns = 0
		Me.grdDirectDepositAmounts.SuDataControl = Me.dcDirectDeposits
		Me.grdDirectDepositAmounts.TabIndex = 11
		Me.grdDirectDepositAmounts.Text = "Direct Deposit Amounts"
		' 
		' txtDirDepEndDate
		' 
		Me.txtDirDepEndDate.DataFieldName = NortaNix.SU.Fields.EndDate
		Me.txtDirDepEndDate.DataTableName = NortaNix.SU.Tables.BankInfo
		Me.txtDirDepEndDate.FieldSequence = 4
		Me.txtDirDepEndDate.LabelLocation = New System.Drawing.Point(0, 0)
		Me.txtDirDepEndDate.LabelText = "End Date"
		Me.txtDirDepEndDate.Location = New System.Drawing.Point(20, 114)
		Me.txtDirDepEndDate.Name = "txtDirDepEndDate"
		Me.txtDirDepEndDate.RequiresAdditionalValidation = True
		Me.txtDirDepEndDate.SasForm = Me
		Me.txtDirDepEndDate.Size = New System.Drawing.Size(253, 23)
		Me.txtDirDepEndDate.SuDataControl = Me.dcDirectDeposits
		Me.txtDirDepEndDate.TabIndex = 6
		Me.txtDirDepEndDate.TextBoxLocation = New System.Drawing.Point(140, 0)
		' 
		' txtDirDepStartDate
		' 
		Me.txtDirDepStartDate.DataFieldName = NortaNix.SU.Fields.StartDate
		Me.txtDirDepStartDate.DataTableName = NortaNix.SU.Tables.BankInfo
		Me.txtDirDepStartDate.FieldSequence = 4
		Me.txtDirDepStartDate.LabelLocation = New System.Drawing.Point(0, 0)
		Me.txtDirDepStartDate.LabelText = "Start Date"
		Me.txtDirDepStartDate.Location = New System.Drawing.Point(20, 91)
		Me.txtDirDepStartDate.Name = "txtDirDepStartDate"
		Me.txtDirDepStartDate.RequiresAdditionalValidation = True
		Me.txtDirDepStartDate.SasForm = Me
		Me.txtDirDepStartDate.Size = New System.Drawing.Size(253, 23)
		Me.txtDirDepStartDate.SuDataControl = Me.dcDirectDeposits
		Me.txtDirDepStartDate.TabIndex = 5
		Me.txtDirDepStartDate.TextBoxLocation = New System.Drawing.Point(140, 0)
		' 
		' txtDirDepositBalance
		' 
		Me.txtDirDepositBalance.DataFieldName = NortaNix.SU.Fields.DepositBalance
		Me.txtDirDepositBalance.DataTableName = NortaNix.SU.Tables.BankInfo
		Me.txtDirDepositBalance.Editable = False
		Me.txtDirDepositBalance.EditType = JalnoRen.SasControls.EditTypes.Int
		Me.txtDirDepositBalance.FieldSequence = 14
		Me.txtDirDepositBalance.LabelLocation = New System.Drawing.Point(0, 0)
		Me.txtDirDepositBalance.LabelText = "Balance"
		Me.txtDirDepositBalance.Location = New System.Drawing.Point(246, 48)
		Me.txtDirDepositBalance.MaxLength = 14
		Me.txtDirDepositBalance.Name = "txtDirDepositBalance"
		Me.txtDirDepositBalance.SasForm = Me
		Me.txtDirDepositBalance.SearchImage = JalnoRen.SasControls.SearchImages.Primary
		Me.txtDirDepositBalance.Size = New System.Drawing.Size(159, 22)
		Me.txtDirDepositBalance.SuDataControl = Me.dcDirectDeposits
		Me.txtDirDepositBalance.TabIndex = 3
		Me.txtDirDepositBalance.TabStop = False
		Me.txtDirDepositBalance.TextBoxLocation = New System.Drawing.Point(55, 0)
		Me.txtDirDepositBalance.TextBoxReadOnly = True
		' 
		' chkDirDepDeclining
		' 
		appearance1.ForeColorDisabled = System.Drawing.SystemColors.WindowText
		appearance1.TextHAlignAsString = "Left"
		appearance1.TextVAlignAsString = "Middle"
		Me.chkDirDepDeclining.Appearance = appearance1
		Me.chkDirDepDeclining.DataFieldName = NortaNix.SU.Fields.DeclineItem
		Me.chkDirDepDeclining.DataTableName = NortaNix.SU.Tables.BankInfo
		Me.chkDirDepDeclining.InSystemDataChangeFunctions = False
		Me.chkDirDepDeclining.Location = New System.Drawing.Point(20, 48)
		Me.chkDirDepDeclining.Name = "chkDirDepDeclining"
		Me.chkDirDepDeclining.Size = New System.Drawing.Size(155, 20)
		Me.chkDirDepDeclining.SuDataControl = Me.dcDirectDeposits
		Me.chkDirDepDeclining.TabIndex = 2
		Me.chkDirDepDeclining.Text = "Declining"
		Me.chkDirDepDeclining.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		' 
		' chkDirDepRegularPayPeriodOnly
		' 
		appearance7.ForeColorDisabled = System.Drawing.SystemColors.WindowText
		appearance7.TextHAlignAsString = "Left"
		appearance7.TextVAlignAsString = "Middle"
		Me.chkDirDepRegularPayPeriodOnly.Appearance = appearance7
		Me.chkDirDepRegularPayPeriodOnly.DataFieldName = NortaNix.SU.Fields.RegularPayPeriod
		Me.chkDirDepRegularPayPeriodOnly.DataTableName = NortaNix.SU.Tables.BankInfo
		Me.chkDirDepRegularPayPeriodOnly.InSystemDataChangeFunctions = False
		Me.chkDirDepRegularPayPeriodOnly.Location = New System.Drawing.Point(20, 137)
		Me.chkDirDepRegularPayPeriodOnly.Name = "chkDirDepRegularPayPeriodOnly"
		Me.chkDirDepRegularPayPeriodOnly.Size = New System.Drawing.Size(155, 29)
		Me.chkDirDepRegularPayPeriodOnly.SuDataControl = Me.dcDirectDeposits
		Me.chkDirDepRegularPayPeriodOnly.TabIndex = 7
		Me.chkDirDepRegularPayPeriodOnly.Text = "Regular Pay Period Only"
		Me.chkDirDepRegularPayPeriodOnly.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		' 
		' txtDirDepRateTypeLkupKey
		' 
		Me.txtDirDepRateTypeLkupKey.DataFieldName = NortaNix.SU.Fields.DirectDepositRateTypeLkupKey
		Me.txtDirDepRateTypeLkupKey.DataTableName = NortaNix.SU.Tables.BankInfo
		Me.txtDirDepRateTypeLkupKey.LabelLocation = New System.Drawing.Point(0, 0)
		Me.txtDirDepRateTypeLkupKey.LabelText = "Direct Deposit Type"
		Me.txtDirDepRateTypeLkupKey.Location = New System.Drawing.Point(20, 23)
		Me.txtDirDepRateTypeLkupKey.MaxLength = 15
		Me.txtDirDepRateTypeLkupKey.Name = "txtDirDepRateTypeLkupKey"
		Me.txtDirDepRateTypeLkupKey.Required = True
		Me.txtDirDepRateTypeLkupKey.SasForm = Me
		Me.txtDirDepRateTypeLkupKey.Size = New System.Drawing.Size(281, 24)
		Me.txtDirDepRateTypeLkupKey.SuDataControl = Me.dcDirectDeposits
		Me.txtDirDepRateTypeLkupKey.TabIndex = 0
		Me.txtDirDepRateTypeLkupKey.TextBoxLocation = New System.Drawing.Point(140, 0)
		Me.txtDirDepRateTypeLkupKey.txtEntryValue = (CType((resources.GetObject("txtDirDepRateTypeLkupKey.txtEntryValue")), Object))
		' 
		' chkDirDepActive
		' 
		appearance47.ForeColorDisabled = System.Drawing.SystemColors.WindowText
		appearance47.TextHAlignAsString = "Left"
		appearance47.TextVAlignAsString = "Middle"
		Me.chkDirDepActive.Appearance = appearance47
		Me.chkDirDepActive.DataFieldName = NortaNix.SU.Fields.IsActive
		Me.chkDirDepActive.DataTableName = NortaNix.SU.Tables.BankInfo
		Me.chkDirDepActive.InSystemDataChangeFunctions = False
		Me.chkDirDepActive.Location = New System.Drawing.Point(319, 23)
		Me.chkDirDepActive.Name = "chkDirDepActive"
		Me.chkDirDepActive.Size = New System.Drawing.Size(64, 20)
		Me.chkDirDepActive.SuDataControl = Me.dcDirectDeposits
		Me.chkDirDepActive.TabIndex = 1
		Me.chkDirDepActive.Text = "Active"
		Me.chkDirDepActive.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		' 
		' grdDirectDeposits
		' 
		Me.grdDirectDeposits.BatchKeyFieldName = NortaNix.SU.Fields.EmployeeKey
		Me.grdDirectDeposits.DataView = Nothing
		Me.grdDirectDeposits.Dock = System.Windows.Forms.DockStyle.Fill
		Me.grdDirectDeposits.Editable = JalnoRen.SasControls.GridEditOptions.WithSecurity
		Me.grdDirectDeposits.EditableGrid = False
		Me.grdDirectDeposits.ImageList = Me.imgList
		Me.grdDirectDeposits.Location = New System.Drawing.Point(0, 0)
		Me.grdDirectDeposits.Name = "grdDirectDeposits"
		Me.grdDirectDeposits.PrimaryKeyFieldName = NortaNix.SU.Fields.DirectDepositKey
		Me.grdDirectDeposits.Size = New System.Drawing.Size(914, 293)
		Me.grdDirectDeposits.SuDataControl = Me.dcDirectDeposits
		Me.grdDirectDeposits.TabIndex = 1
		Me.grdDirectDeposits.Text = "Direct Deposit Splits"
		' 
		' tpEducation
		' 
		Me.tpEducation.Controls.Add(Me.panEducation)
		Me.tpEducation.Location = New System.Drawing.Point(-10000, -10000)
		Me.tpEducation.Name = "tpEducation"
		Me.tpEducation.Size = New System.Drawing.Size(918, 598)
		' 
		' panEducation
		' 
		Me.panEducation.AutoScroll = True
		Me.panEducation.Controls.Add(Me.splEducation)
		Me.panEducation.Dock = System.Windows.Forms.DockStyle.Fill
		Me.panEducation.Location = New System.Drawing.Point(0, 0)
		Me.panEducation.Name = "panEducation"
		Me.panEducation.Size = New System.Drawing.Size(918, 598)
		Me.panEducation.TabIndex = 1
		' 
		' splEducation
		' 
		Me.splEducation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
		Me.splEducation.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.splEducation.Location = New System.Drawing.Point(0, 21)
		Me.splEducation.Name = "splEducation"
		Me.splEducation.Orientation = System.Windows.Forms.Orientation.Horizontal
		' 
		' splEducation.Panel1
		' 
		Me.splEducation.Panel1.Controls.Add(Me.grdEducationHistory)
		' 
		' splEducation.Panel2
		' 
		Me.splEducation.Panel2.Controls.Add(Me.splContinuingEducation)
		Me.splEducation.SasForm = Nothing
		Me.splEducation.Size = New System.Drawing.Size(918, 577)
		Me.splEducation.SplitterDistance = 190
		Me.splEducation.TabIndex = 0
		Me.splEducation.TabStop = False
		' 
		' grdEducationHistory
		' 
		Me.grdEducationHistory.AddBlankLine = True
		Me.grdEducationHistory.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.EmployeeDefaultData
		Me.grdEducationHistory.BatchKeyFieldName = NortaNix.SU.Fields.EmployeeKey
		Me.grdEducationHistory.DataTableName = NortaNix.SU.Tables.Education
		Me.grdEducationHistory.DataView = Nothing
		Me.grdEducationHistory.DeleteButton = True
		Me.grdEducationHistory.DeleteExecute = False
		Me.grdEducationHistory.Dock = System.Windows.Forms.DockStyle.Fill
		Me.grdEducationHistory.ImageList = Me.imgList
		Me.grdEducationHistory.Location = New System.Drawing.Point(0, 0)
		Me.grdEducationHistory.Name = "grdEducationHistory"
		Me.grdEducationHistory.Size = New System.Drawing.Size(914, 186)
		Me.grdEducationHistory.SuDataControl = Me.dcEducation
		Me.grdEducationHistory.TabIndex = 0
		Me.grdEducationHistory.Text = "Education History Information"
		' 
		' dcEducation
		' 
		Me.dcEducation.BatchKeyName = NortaNix.SU.Fields.EmployeeKey
		Me.dcEducation.DataGroup = "Education"
		Me.dcEducation.DataOption = JalnoRen.SasControls.DataOptions.ReadOnly
		Me.dcEducation.MainDataGroup = "Education"
		Me.dcEducation.ProcedureSelect = NortaNix.SU.Procedures.Select.GetPrEducations
		Me.dcEducation.ReloadOnSave = True
		Me.dcEducation.SuDataControl = Me.dcMainDataControl
		' 
		' splContinuingEducation
		' 
		Me.splContinuingEducation.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.splContinuingEducation.Dock = System.Windows.Forms.DockStyle.Fill
		Me.splContinuingEducation.Location = New System.Drawing.Point(0, 0)
		Me.splContinuingEducation.Name = "splContinuingEducation"
		Me.splContinuingEducation.Orientation = System.Windows.Forms.Orientation.Horizontal
		' 
		' splContinuingEducation.Panel1
		' 
		Me.splContinuingEducation.Panel1.Controls.Add(Me.grdContinuingEducation)
		' 
		' splContinuingEducation.Panel2
		' 
		Me.splContinuingEducation.Panel2.Controls.Add(Me.grdContinuingEducationPayments)
		Me.splContinuingEducation.SasForm = Nothing
		Me.splContinuingEducation.Size = New System.Drawing.Size(918, 383)
		Me.splContinuingEducation.SplitterDistance = 244
		Me.splContinuingEducation.TabIndex = 0
		Me.splContinuingEducation.TabStop = False
		' 
		' grdContinuingEducation
		' 
		Me.grdContinuingEducation.AddBlankLine = True
		Me.grdContinuingEducation.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.EmployeeDefaultData
		Me.grdContinuingEducation.BatchKeyFieldName = NortaNix.SU.Fields.EmployeeKey
		Me.grdContinuingEducation.DataTableName = NortaNix.SU.Tables.ContinuingEducation
		Me.grdContinuingEducation.DataView = Nothing
		Me.grdContinuingEducation.DeleteButton = True
		Me.grdContinuingEducation.DeleteExecute = False
		Me.grdContinuingEducation.Dock = System.Windows.Forms.DockStyle.Fill
		Me.grdContinuingEducation.ImageList = Me.imgList
		Me.grdContinuingEducation.Location = New System.Drawing.Point(0, 0)
		Me.grdContinuingEducation.Name = "grdContinuingEducation"
		Me.grdContinuingEducation.Size = New System.Drawing.Size(914, 240)
		Me.grdContinuingEducation.SuDataControl = Me.dcEducation
		Me.grdContinuingEducation.TabIndex = 0
		Me.grdContinuingEducation.Text = "Continuing Education Information"
		' 
		' grdContinuingEducationPayments
		' 
		Me.grdContinuingEducationPayments.AddBlankLine = True
		Me.grdContinuingEducationPayments.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.EmployeeDefaultData
		Me.grdContinuingEducationPayments.DataTableName = NortaNix.SU.Tables.ContinuingEducationPayments
		Me.grdContinuingEducationPayments.DataView = Nothing
		Me.grdContinuingEducationPayments.DeleteButton = True
		Me.grdContinuingEducationPayments.Dock = System.Windows.Forms.DockStyle.Fill
		Me.grdContinuingEducationPayments.ImageList = Me.imgList
		Me.grdContinuingEducationPayments.Location = New System.Drawing.Point(0, 0)
		Me.grdContinuingEducationPayments.Name = "grdContinuingEducationPayments"
		Me.grdContinuingEducationPayments.PrimaryKeyFieldName = NortaNix.SU.Fields.ClassKey
		Me.grdContinuingEducationPayments.Size = New System.Drawing.Size(914, 131)
		Me.grdContinuingEducationPayments.SuDataControl = Me.dcEducation
		Me.grdContinuingEducationPayments.TabIndex = 0
		Me.grdContinuingEducationPayments.Text = "Continuing Education Payments"
		' 
		' tpEmployment
		' 
		Me.tpEmployment.Controls.Add(Me.panEmployment)
		Me.tpEmployment.Location = New System.Drawing.Point(-10000, -10000)
		Me.tpEmployment.Name = "tpEmployment"
		Me.tpEmployment.Size = New System.Drawing.Size(918, 598)
		' 
		' panEmployment
		' 
		Me.panEmployment.AutoScroll = True
		Me.panEmployment.Controls.Add(Me.txtAge)
		Me.panEmployment.Controls.Add(Me.grdRace)
		Me.panEmployment.Controls.Add(Me.txtTaxPayPeriodsPerYear)
		Me.panEmployment.Controls.Add(Me.splEmployment)
		Me.panEmployment.Controls.Add(Me.txtPosition)
		Me.panEmployment.Controls.Add(Me.txtTenureDate)
		Me.panEmployment.Controls.Add(Me.txtCheckingAccountKey)
		Me.panEmployment.Controls.Add(Me.txtLastSSNVSDate)
		Me.panEmployment.Controls.Add(Me.txtLastPaidDate)
		Me.panEmployment.Controls.Add(Me.txtLastWorkedDate)
		Me.panEmployment.Controls.Add(Me.txtTerminationReasonLkUpKey)
		Me.panEmployment.Controls.Add(Me.txtPayGroupKey)
		Me.panEmployment.Controls.Add(Me.txtFederalID)
		Me.panEmployment.Controls.Add(Me.txtGenderLkUpKey)
		Me.panEmployment.Controls.Add(Me.txtBirthDate)
		Me.panEmployment.Controls.Add(Me.txtEmployeeNumber)
		Me.panEmployment.Controls.Add(Me.txtSalaryType)
		Me.panEmployment.Controls.Add(Me.txtResidentStatusLkUpKey)
		Me.panEmployment.Controls.Add(Me.txtEthnicityLkUpKey)
		Me.panEmployment.Controls.Add(Me.txtMaritalStatusLkUpKey)
		Me.panEmployment.Controls.Add(Me.txtYearsOfServiceTotal)
		Me.panEmployment.Controls.Add(Me.txtYearsOfServiceExternalOutOfState)
		Me.panEmployment.Controls.Add(Me.txtYearsOfServiceExternal)
		Me.panEmployment.Controls.Add(Me.txtYearsOfService)
		Me.panEmployment.Dock = System.Windows.Forms.DockStyle.Fill
		Me.panEmployment.Location = New System.Drawing.Point(0, 0)
		Me.panEmployment.Name = "panEmployment"
		Me.panEmployment.Size = New System.Drawing.Size(918, 598)
		Me.panEmployment.TabIndex = 0
		' 
		' txtAge
		' 
		Me.txtAge.EditType = JalnoRen.SasControls.EditTypes.Numeric
		Me.txtAge.Enabled = False
		Me.txtAge.LabelLocation = New System.Drawing.Point(0, 0)
		Me.txtAge.LabelText = "Age"
		Me.txtAge.Location = New System.Drawing.Point(314, 66)
		Me.txtAge.Name = "txtAge"
		Me.txtAge.SasForm = Me
		Me.txtAge.SearchImage = JalnoRen.SasControls.SearchImages.Secondary
		Me.txtAge.Size = New System.Drawing.Size(123, 22)
		Me.txtAge.TabIndex = 3
		Me.txtAge.TabStop = False
		Me.txtAge.TextBoxLocation = New System.Drawing.Point(40, 0)
		Me.txtAge.TextBoxReadOnly = True
		' 
		' grdRace
		' 
		Me.grdRace.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.EmployeeDefaultData
		Me.grdRace.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.grdRace.BatchKeyFieldName = NortaNix.SU.Fields.EmployeeKey
		Me.grdRace.DataTableName = NortaNix.SU.Tables.EmployeeRace
		Me.grdRace.DataView = Nothing
		Me.grdRace.DoValidate = False
		Me.grdRace.Editable = JalnoRen.SasControls.GridEditOptions.WithSecurityAndAllow
		Me.grdRace.ImageList = Me.imgList
		Me.grdRace.Location = New System.Drawing.Point(484, 3)
		Me.grdRace.MinimumSize = New System.Drawing.Size(296, 150)
		Me.grdRace.Name = "grdRace"
		Me.grdRace.PrimaryKeyFieldName = NortaNix.SU.Fields.EmployeeRaceKey
		Me.grdRace.Scrollbars = Infragistics.Win.UltraWinGrid.Scrollbars.Default
		Me.grdRace.Size = New System.Drawing.Size(431, 150)
		Me.grdRace.SuDataControl = Me.dcEmployment
		Me.grdRace.TabIndex = 22
		Me.grdRace.Text = "Races"
		' 
		' dcEmployment
		' 
		Me.dcEmployment.BatchKeyName = NortaNix.SU.Fields.EmployeeKey2
		Me.dcEmployment.DataGroup = "Employment"
		Me.dcEmployment.DataOption = JalnoRen.SasControls.DataOptions.ReadWrite
		Me.dcEmployment.MainDataGroup = "Employment"
		Me.dcEmployment.PrimaryKeyName = NortaNix.SU.Fields.EmployeeKey2
		Me.dcEmployment.ProcedureSelect = NortaNix.SU.Procedures.Select.GetPrEmployments
		Me.dcEmployment.ReloadOnSave = True
		Me.dcEmployment.SuDataControl = Me.dcMainDataControl
		' 
		' txtTaxPayPeriodsPerYear
		' 
		Me.txtTaxPayPeriodsPerYear.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.EmployeeDefaultData
		Me.txtTaxPayPeriodsPerYear.AllowComma = False
		Me.txtTaxPayPeriodsPerYear.AllowNegatives = False
		Me.txtTaxPayPeriodsPerYear.AllowZeros = False
		Me.txtTaxPayPeriodsPerYear.DataFieldName = NortaNix.SU.Fields.Pp
		Me.txtTaxPayPeriodsPerYear.DataTableName = NortaNix.SU.Tables.EmployeeTaxStuff
		Me.txtTaxPayPeriodsPerYear.Decimals = CType(0, Byte)
		Me.txtTaxPayPeriodsPerYear.EditType = JalnoRen.SasControls.EditTypes.Int
		Me.txtTaxPayPeriodsPerYear.FieldSequence = 11
		Me.txtTaxPayPeriodsPerYear.LabelLocation = New System.Drawing.Point(0, 0)
		Me.txtTaxPayPeriodsPerYear.LabelText = "Tax Pay Periods Per Year"
		Me.txtTaxPayPeriodsPerYear.Location = New System.Drawing.Point(11, 340)
		Me.txtTaxPayPeriodsPerYear.MaxLength = 2
		Me.txtTaxPayPeriodsPerYear.Name = "txtTaxPayPeriodsPerYear"
		Me.txtTaxPayPeriodsPerYear.Required = True
		Me.txtTaxPayPeriodsPerYear.SasForm = Me
		Me.txtTaxPayPeriodsPerYear.SearchImage = JalnoRen.SasControls.SearchImages.Primary
		Me.txtTaxPayPeriodsPerYear.Size = New System.Drawing.Size(261, 22)
		Me.txtTaxPayPeriodsPerYear.SuDataControl = Me.dcEmployment
		Me.txtTaxPayPeriodsPerYear.TabIndex = 15
		Me.txtTaxPayPeriodsPerYear.TextBoxLocation = New System.Drawing.Point(200, 0)
		' 
		' splEmployment
		' 
		Me.splEmployment.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
		Me.splEmployment.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.splEmployment.Location = New System.Drawing.Point(484, 156)
		Me.splEmployment.Name = "splEmployment"
		Me.splEmployment.Orientation = System.Windows.Forms.Orientation.Horizontal
		' 
		' splEmployment.Panel1
		' 
		Me.splEmployment.Panel1.Controls.Add(Me.grdEmployeeDates)
		' 
		' splEmployment.Panel2
		' 
		Me.splEmployment.Panel2.Controls.Add(Me.grdEmployeeSorts)
		Me.splEmployment.SasForm = Nothing
		Me.splEmployment.Size = New System.Drawing.Size(431, 439)
		Me.splEmployment.SplitterDistance = 218
		Me.splEmployment.TabIndex = 23
		Me.splEmployment.TabStop = False
		' 
		' grdEmployeeDates
		' 
		Me.grdEmployeeDates.AddBlankLine = True
	End Sub
End Class
