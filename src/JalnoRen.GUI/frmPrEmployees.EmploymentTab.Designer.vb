Partial Class frmPrEmployees
    Inherits frmPrMaint

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart7()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrEmployees))
        '
        'grdEmployeeDates
        '
        Me.grdEmployeeDates.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.None
        Me.grdEmployeeDates.DataTableName = NortaNix.SU.Tables.EmployeeDate
        Me.grdEmployeeDates.DataView = Nothing
        Me.grdEmployeeDates.DeleteButton = True
        Me.grdEmployeeDates.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdEmployeeDates.ImageList = Me.imgList
        Me.grdEmployeeDates.Location = New System.Drawing.Point(0, 0)
        Me.grdEmployeeDates.Name = "grdEmployeeDates"
        Me.grdEmployeeDates.Size = New System.Drawing.Size(427, 214)
        Me.grdEmployeeDates.SuDataControl = Me.dcEmployment
        Me.grdEmployeeDates.TabIndex = 0
        Me.grdEmployeeDates.Text = "Employee Dates"
        '
        'grdEmployeeSorts
        '
        Me.grdEmployeeSorts.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.None
        Me.grdEmployeeSorts.DataTableName = NortaNix.SU.Tables.EmployeeCheckField
        Me.grdEmployeeSorts.DataView = Nothing
        Me.grdEmployeeSorts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdEmployeeSorts.GridStyle = JalnoRen.SasControls.SuGrid.GridStyles.[ReadOnly]
        Me.grdEmployeeSorts.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.[Default]
        Me.grdEmployeeSorts.HeadersVisible = False
        Me.grdEmployeeSorts.ImageList = Me.imgList
        Me.grdEmployeeSorts.Location = New System.Drawing.Point(0, 0)
        Me.grdEmployeeSorts.Name = "grdEmployeeSorts"
        Me.grdEmployeeSorts.Size = New System.Drawing.Size(427, 213)
        Me.grdEmployeeSorts.SortColumns = 1
        Me.grdEmployeeSorts.SortFields = "CustomFieldDescription"
        Me.grdEmployeeSorts.SuDataControl = Me.dcEmployment
        Me.grdEmployeeSorts.TabIndex = 0
        Me.grdEmployeeSorts.Text = "Employee Sort Groups"
        '
        'txtPosition
        '
        Me.txtPosition.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.None
        Me.txtPosition.DataFieldName = NortaNix.SU.Fields.PayPositionKey
        Me.txtPosition.DataTableName = NortaNix.SU.Tables.[Set]
        Me.txtPosition.FieldSequence = CType(14, Short)
        Me.txtPosition.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPosition.LabelText = "Position"
        Me.txtPosition.Location = New System.Drawing.Point(11, 230)
        Me.txtPosition.MaxLength = 30
        Me.txtPosition.Name = "txtPosition"
        Me.txtPosition.SasForm = Me
        Me.txtPosition.SearchImage = JalnoRen.SasControls.SearchImages.Employees
        Me.txtPosition.Size = New System.Drawing.Size(462, 22)
        Me.txtPosition.SuDataControl = Me.dcEmployment
        Me.txtPosition.TabIndex = 10
        Me.txtPosition.TextBoxLocation = New System.Drawing.Point(200, 0)
        '
        'txtTenureDate
        '
        Me.txtTenureDate.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.None
        Me.txtTenureDate.DataFieldName = NortaNix.SU.Fields.DatePublicPositionTenure
        Me.txtTenureDate.DataTableName = NortaNix.SU.Tables.[Set]
        Me.txtTenureDate.FieldSequence = CType(4, Short)
        Me.txtTenureDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtTenureDate.LabelText = "Tenure Date"
        Me.txtTenureDate.Location = New System.Drawing.Point(11, 207)
        Me.txtTenureDate.Name = "txtTenureDate"
        Me.txtTenureDate.SasForm = Me
        Me.txtTenureDate.Size = New System.Drawing.Size(313, 23)
        Me.txtTenureDate.SuDataControl = Me.dcEmployment
        Me.txtTenureDate.TabIndex = 9
        Me.txtTenureDate.TextBoxLocation = New System.Drawing.Point(200, 0)
        '
        'txtCheckingAccountKey
        '
        Me.txtCheckingAccountKey.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.None
        Me.txtCheckingAccountKey.DataFieldName = NortaNix.SU.Fields.CheckingAccountKey
        Me.txtCheckingAccountKey.DataTableName = NortaNix.SU.Tables.[Set]
        Me.txtCheckingAccountKey.FieldSequence = CType(7, Short)
        Me.txtCheckingAccountKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCheckingAccountKey.LabelText = "Checking Account ID"
        Me.txtCheckingAccountKey.Location = New System.Drawing.Point(11, 362)
        Me.txtCheckingAccountKey.MaxLength = 0
        Me.txtCheckingAccountKey.Name = "txtCheckingAccountKey"
        Me.txtCheckingAccountKey.Required = True
        Me.txtCheckingAccountKey.SasForm = Me
        Me.txtCheckingAccountKey.Size = New System.Drawing.Size(362, 24)
        Me.txtCheckingAccountKey.SuDataControl = Me.dcEmployment
        Me.txtCheckingAccountKey.TabIndex = 16
        Me.txtCheckingAccountKey.TextBoxLocation = New System.Drawing.Point(200, 0)
        Me.txtCheckingAccountKey.txtEntryValue = CType(resources.GetObject("txtCheckingAccountKey.txtEntryValue"), Object)
        '
        'txtLastSSNVSDate
        '
        Me.txtLastSSNVSDate.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.None
        Me.txtLastSSNVSDate.DataFieldName = NortaNix.SU.Fields.DateSSNVerificationReceived
        Me.txtLastSSNVSDate.DataTableName = NortaNix.SU.Tables.[Set]
        Me.txtLastSSNVSDate.FieldSequence = CType(4, Short)
        Me.txtLastSSNVSDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtLastSSNVSDate.LabelText = "Last SSNVS Date"
        Me.txtLastSSNVSDate.Location = New System.Drawing.Point(11, 456)
        Me.txtLastSSNVSDate.Name = "txtLastSSNVSDate"
        Me.txtLastSSNVSDate.SasForm = Me
        Me.txtLastSSNVSDate.Size = New System.Drawing.Size(313, 23)
        Me.txtLastSSNVSDate.SuDataControl = Me.dcEmployment
        Me.txtLastSSNVSDate.TabIndex = 20
        Me.txtLastSSNVSDate.TextBoxLocation = New System.Drawing.Point(200, 0)
        '
        'txtLastPaidDate
        '
        Me.txtLastPaidDate.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.None
        Me.txtLastPaidDate.DataFieldName = NortaNix.SU.Fields.DateLastPaidChecked
        Me.txtLastPaidDate.DataTableName = NortaNix.SU.Tables.[Set]
        Me.txtLastPaidDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtLastPaidDate.LabelText = "Last Paid Date"
        Me.txtLastPaidDate.Location = New System.Drawing.Point(11, 410)
        Me.txtLastPaidDate.Name = "txtLastPaidDate"
        Me.txtLastPaidDate.SasForm = Me
        Me.txtLastPaidDate.Size = New System.Drawing.Size(313, 23)
        Me.txtLastPaidDate.SuDataControl = Me.dcEmployment
        Me.txtLastPaidDate.TabIndex = 18
        Me.txtLastPaidDate.TextBoxLocation = New System.Drawing.Point(200, 0)
        '
        'txtLastWorkedDate
        '
        Me.txtLastWorkedDate.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.None
        Me.txtLastWorkedDate.DataFieldName = NortaNix.SU.Fields.DateLastWorked
        Me.txtLastWorkedDate.DataTableName = NortaNix.SU.Tables.[Set]
        Me.txtLastWorkedDate.FieldSequence = CType(1, Short)
        Me.txtLastWorkedDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtLastWorkedDate.LabelText = "Last Worked Date"
        Me.txtLastWorkedDate.Location = New System.Drawing.Point(11, 433)
        Me.txtLastWorkedDate.Name = "txtLastWorkedDate"
        Me.txtLastWorkedDate.SasForm = Me
        Me.txtLastWorkedDate.Size = New System.Drawing.Size(313, 23)
        Me.txtLastWorkedDate.SuDataControl = Me.dcEmployment
        Me.txtLastWorkedDate.TabIndex = 19
        Me.txtLastWorkedDate.TextBoxLocation = New System.Drawing.Point(200, 0)
        '
        'txtTerminationReasonLkUpKey
        '
        Me.txtTerminationReasonLkUpKey.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.None
        Me.txtTerminationReasonLkUpKey.DataFieldName = NortaNix.SU.Fields.TerminationReasonLkUpKey
        Me.txtTerminationReasonLkUpKey.DataTableName = NortaNix.SU.Tables.[Set]
        Me.txtTerminationReasonLkUpKey.FieldSequence = CType(6, Short)
        Me.txtTerminationReasonLkUpKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtTerminationReasonLkUpKey.LabelText = "Termination Reason"
        Me.txtTerminationReasonLkUpKey.Location = New System.Drawing.Point(11, 479)
        Me.txtTerminationReasonLkUpKey.MaxLength = 0
        Me.txtTerminationReasonLkUpKey.Name = "txtTerminationReasonLkUpKey"
        Me.txtTerminationReasonLkUpKey.SasForm = Me
        Me.txtTerminationReasonLkUpKey.Size = New System.Drawing.Size(394, 24)
        Me.txtTerminationReasonLkUpKey.SuDataControl = Me.dcEmployment
        Me.txtTerminationReasonLkUpKey.TabIndex = 21
        Me.txtTerminationReasonLkUpKey.TextBoxLocation = New System.Drawing.Point(200, 0)
        Me.txtTerminationReasonLkUpKey.txtEntryValue = CType(resources.GetObject("txtTerminationReasonLkUpKey.txtEntryValue"), Object)
        '
        'txtPayGroupKey
        '
        Me.txtPayGroupKey.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.None
        Me.txtPayGroupKey.DataFieldName = NortaNix.SU.Fields.PayGroupKey
        Me.txtPayGroupKey.DataTableName = NortaNix.SU.Tables.[Set]
        Me.txtPayGroupKey.EditType = JalnoRen.SasControls.EditTypes.[Integer]
        Me.txtPayGroupKey.FieldSequence = CType(9, Short)
        Me.txtPayGroupKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPayGroupKey.LabelText = "Pay Group ID"
        Me.txtPayGroupKey.Location = New System.Drawing.Point(11, 386)
        Me.txtPayGroupKey.MaxLength = 30
        Me.txtPayGroupKey.Name = "txtPayGroupKey"
        Me.txtPayGroupKey.Required = True
        Me.txtPayGroupKey.SasForm = Me
        Me.txtPayGroupKey.Size = New System.Drawing.Size(362, 24)
        Me.txtPayGroupKey.SuDataControl = Me.dcEmployment
        Me.txtPayGroupKey.TabIndex = 17
        Me.txtPayGroupKey.TextBoxLocation = New System.Drawing.Point(200, 0)
        Me.txtPayGroupKey.txtEntryValue = CType(resources.GetObject("txtPayGroupKey.txtEntryValue"), Object)
        '
        'txtFederalID
        '
        Me.txtFederalID.DataFieldName = NortaNix.SU.Fields.EmployeeSocial
        Me.txtFederalID.DataTableName = NortaNix.SU.Tables.Employer
        Me.txtFederalID.EditType = JalnoRen.SasControls.EditTypes.SocialSecurityNumber
        Me.txtFederalID.FieldSequence = CType(18, Short)
        Me.txtFederalID.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFederalID.LabelText = "Social Security Number (Federal ID)"
        Me.txtFederalID.Location = New System.Drawing.Point(11, 20)
        Me.txtFederalID.MaxLength = 11
        Me.txtFederalID.Name = "txtFederalID"
        Me.txtFederalID.SasForm = Me
        Me.txtFederalID.SearchImage = JalnoRen.SasControls.SearchImages.Exists
        Me.txtFederalID.Size = New System.Drawing.Size(323, 22)
        Me.txtFederalID.SuDataControl = Me.dcEmployment
        Me.txtFederalID.TabIndex = 0
        Me.txtFederalID.TextBoxLocation = New System.Drawing.Point(200, 0)
        '
        'txtGenderLkUpKey
        '
        Me.txtGenderLkUpKey.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.None
        Me.txtGenderLkUpKey.DataFieldName = NortaNix.SU.Fields.GenderLkUpKey
        Me.txtGenderLkUpKey.DataTableName = NortaNix.SU.Tables.[Set]
        Me.txtGenderLkUpKey.FieldSequence = CType(17, Short)
        Me.txtGenderLkUpKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtGenderLkUpKey.LabelText = "Gender"
        Me.txtGenderLkUpKey.Location = New System.Drawing.Point(11, 42)
        Me.txtGenderLkUpKey.Name = "txtGenderLkUpKey"
        Me.txtGenderLkUpKey.SasForm = Me
        Me.txtGenderLkUpKey.Size = New System.Drawing.Size(314, 24)
        Me.txtGenderLkUpKey.SuDataControl = Me.dcEmployment
        Me.txtGenderLkUpKey.TabIndex = 1
        Me.txtGenderLkUpKey.TextBoxLocation = New System.Drawing.Point(200, 0)
        Me.txtGenderLkUpKey.txtEntryValue = CType(resources.GetObject("txtGenderLkUpKey.txtEntryValue"), Object)
        '
        'txtBirthDate
        '
        Me.txtBirthDate.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.None
        Me.txtBirthDate.DataFieldName = NortaNix.SU.Fields.DateBirth
        Me.txtBirthDate.DataTableName = NortaNix.SU.Tables.[Set]
        Me.txtBirthDate.FieldSequence = CType(2, Short)
        Me.txtBirthDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtBirthDate.LabelText = "Birth Date"
        Me.txtBirthDate.Location = New System.Drawing.Point(11, 66)
        Me.txtBirthDate.Name = "txtBirthDate"
        Me.txtBirthDate.RequiresAdditionalValidation = True
        Me.txtBirthDate.SasForm = Me
        Me.txtBirthDate.Size = New System.Drawing.Size(313, 23)
        Me.txtBirthDate.SuDataControl = Me.dcEmployment
        Me.txtBirthDate.TabIndex = 2
        Me.txtBirthDate.TextBoxLocation = New System.Drawing.Point(200, 0)
        '
        'txtEmployeeNumber
        '
        Me.txtEmployeeNumber.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.None
        Me.txtEmployeeNumber.DataFieldName = NortaNix.SU.Fields.EmployeeNumber
        Me.txtEmployeeNumber.DataTableName = NortaNix.SU.Tables.[Set]
        Me.txtEmployeeNumber.FieldSequence = CType(14, Short)
        Me.txtEmployeeNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEmployeeNumber.LabelText = "Employee Number"
        Me.txtEmployeeNumber.Location = New System.Drawing.Point(11, 161)
        Me.txtEmployeeNumber.MaxLength = 15
        Me.txtEmployeeNumber.Name = "txtEmployeeNumber"
        Me.txtEmployeeNumber.SasForm = Me
        Me.txtEmployeeNumber.SearchImage = JalnoRen.SasControls.SearchImages.Employees
        Me.txtEmployeeNumber.Size = New System.Drawing.Size(347, 22)
        Me.txtEmployeeNumber.SuDataControl = Me.dcEmployment
        Me.txtEmployeeNumber.TabIndex = 7
        Me.txtEmployeeNumber.TextBoxLocation = New System.Drawing.Point(200, 0)
        '
        'txtSalaryType
        '
        Me.txtSalaryType.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.None
        Me.txtSalaryType.DataFieldName = NortaNix.SU.Fields.ScheduleFlagKey
        Me.txtSalaryType.DataTableName = NortaNix.SU.Tables.[Set]
        Me.txtSalaryType.FieldSequence = CType(8, Short)
        Me.txtSalaryType.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtSalaryType.LabelText = "Salary Type"
        Me.txtSalaryType.Location = New System.Drawing.Point(11, 183)
        Me.txtSalaryType.MaxLength = 0
        Me.txtSalaryType.Name = "txtSalaryType"
        Me.txtSalaryType.Required = True
        Me.txtSalaryType.SasForm = Me
        Me.txtSalaryType.Size = New System.Drawing.Size(347, 24)
        Me.txtSalaryType.SuDataControl = Me.dcEmployment
        Me.txtSalaryType.TabIndex = 8
        Me.txtSalaryType.TextBoxLocation = New System.Drawing.Point(200, 0)
        Me.txtSalaryType.txtEntryValue = CType(resources.GetObject("txtSalaryType.txtEntryValue"), Object)
        '
        'txtResidentStatusLkUpKey
        '
        Me.txtResidentStatusLkUpKey.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.None
        Me.txtResidentStatusLkUpKey.DataFieldName = NortaNix.SU.Fields.ResidentStatusLkUpKey
        Me.txtResidentStatusLkUpKey.DataTableName = NortaNix.SU.Tables.[Set]
        Me.txtResidentStatusLkUpKey.FieldSequence = CType(3, Short)
        Me.txtResidentStatusLkUpKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtResidentStatusLkUpKey.LabelText = "Resident Status"
        Me.txtResidentStatusLkUpKey.Location = New System.Drawing.Point(11, 137)
        Me.txtResidentStatusLkUpKey.MaxLength = 0
        Me.txtResidentStatusLkUpKey.Name = "txtResidentStatusLkUpKey"
        Me.txtResidentStatusLkUpKey.SasForm = Me
        Me.txtResidentStatusLkUpKey.Size = New System.Drawing.Size(467, 24)
        Me.txtResidentStatusLkUpKey.SuDataControl = Me.dcEmployment
        Me.txtResidentStatusLkUpKey.TabIndex = 6
        Me.txtResidentStatusLkUpKey.TextBoxLocation = New System.Drawing.Point(200, 0)
        Me.txtResidentStatusLkUpKey.txtEntryValue = CType(resources.GetObject("txtResidentStatusLkUpKey.txtEntryValue"), Object)
        '
        'txtEthnicityLkUpKey
        '
        Me.txtEthnicityLkUpKey.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.None
        Me.txtEthnicityLkUpKey.DataFieldName = NortaNix.SU.Fields.EthnicityLkUpKey
        Me.txtEthnicityLkUpKey.DataTableName = NortaNix.SU.Tables.[Set]
        Me.txtEthnicityLkUpKey.FieldSequence = CType(2, Short)
        Me.txtEthnicityLkUpKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEthnicityLkUpKey.LabelText = "Ethnicity"
        Me.txtEthnicityLkUpKey.Location = New System.Drawing.Point(11, 113)
        Me.txtEthnicityLkUpKey.MaxLength = 0
        Me.txtEthnicityLkUpKey.Name = "txtEthnicityLkUpKey"
        Me.txtEthnicityLkUpKey.SasForm = Me
        Me.txtEthnicityLkUpKey.Size = New System.Drawing.Size(467, 24)
        Me.txtEthnicityLkUpKey.SuDataControl = Me.dcEmployment
        Me.txtEthnicityLkUpKey.TabIndex = 5
        Me.txtEthnicityLkUpKey.TextBoxLocation = New System.Drawing.Point(200, 0)
        Me.txtEthnicityLkUpKey.txtEntryValue = CType(resources.GetObject("txtEthnicityLkUpKey.txtEntryValue"), Object)
        '
        'txtMaritalStatusLkUpKey
        '
        Me.txtMaritalStatusLkUpKey.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.None
        Me.txtMaritalStatusLkUpKey.DataFieldName = NortaNix.SU.Fields.TypeofMarredFilingJointlyorSeparate
        Me.txtMaritalStatusLkUpKey.DataTableName = NortaNix.SU.Tables.[Set]
        Me.txtMaritalStatusLkUpKey.FieldSequence = CType(16, Short)
        Me.txtMaritalStatusLkUpKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtMaritalStatusLkUpKey.LabelText = "Marital Status"
        Me.txtMaritalStatusLkUpKey.Location = New System.Drawing.Point(11, 89)
        Me.txtMaritalStatusLkUpKey.MaxLength = 0
        Me.txtMaritalStatusLkUpKey.Name = "txtMaritalStatusLkUpKey"
        Me.txtMaritalStatusLkUpKey.SasForm = Me
        Me.txtMaritalStatusLkUpKey.Size = New System.Drawing.Size(467, 24)
        Me.txtMaritalStatusLkUpKey.SuDataControl = Me.dcEmployment
        Me.txtMaritalStatusLkUpKey.TabIndex = 4
        Me.txtMaritalStatusLkUpKey.TextBoxLocation = New System.Drawing.Point(200, 0)
        Me.txtMaritalStatusLkUpKey.txtEntryValue = CType(resources.GetObject("txtMaritalStatusLkUpKey.txtEntryValue"), Object)
        '
        'txtYearsOfServiceTotal
        '
        Me.txtYearsOfServiceTotal.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.None
        Me.txtYearsOfServiceTotal.AllowComma = False
        Me.txtYearsOfServiceTotal.AllowNegatives = False
        Me.txtYearsOfServiceTotal.DataFieldName = NortaNix.SU.Fields.YearsOfServiceTotal
        Me.txtYearsOfServiceTotal.DataTableName = NortaNix.SU.Tables.[Set]
        Me.txtYearsOfServiceTotal.Decimals = CType(0, Byte)
        Me.txtYearsOfServiceTotal.Editable = False
        Me.txtYearsOfServiceTotal.EditType = JalnoRen.SasControls.EditTypes.[Single]
        Me.txtYearsOfServiceTotal.FieldSequence = CType(11, Short)
        Me.txtYearsOfServiceTotal.IgnoreSave = True
        Me.txtYearsOfServiceTotal.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtYearsOfServiceTotal.LabelText = "Years of Service (Total)"
        Me.txtYearsOfServiceTotal.Location = New System.Drawing.Point(11, 318)
        Me.txtYearsOfServiceTotal.MaxLength = 6
        Me.txtYearsOfServiceTotal.Name = "txtYearsOfServiceTotal"
        Me.txtYearsOfServiceTotal.SasForm = Me
        Me.txtYearsOfServiceTotal.SearchImage = JalnoRen.SasControls.SearchImages.Employees
        Me.txtYearsOfServiceTotal.Size = New System.Drawing.Size(283, 22)
        Me.txtYearsOfServiceTotal.SuDataControl = Me.dcEmployment
        Me.txtYearsOfServiceTotal.TabIndex = 14
        Me.txtYearsOfServiceTotal.TabStop = False
        Me.txtYearsOfServiceTotal.TextBoxLocation = New System.Drawing.Point(200, 0)
        Me.txtYearsOfServiceTotal.TextBoxReadOnly = True
        '
        'txtYearsOfServiceExternalOutOfState
        '
        Me.txtYearsOfServiceExternalOutOfState.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.None
        Me.txtYearsOfServiceExternalOutOfState.AllowComma = False
        Me.txtYearsOfServiceExternalOutOfState.AllowNegatives = False
        Me.txtYearsOfServiceExternalOutOfState.DataFieldName = NortaNix.SU.Fields.YearsOfServiceExternalOutOfState
        Me.txtYearsOfServiceExternalOutOfState.DataTableName = NortaNix.SU.Tables.[Set]
        Me.txtYearsOfServiceExternalOutOfState.Decimals = CType(0, Byte)
        Me.txtYearsOfServiceExternalOutOfState.EditType = JalnoRen.SasControls.EditTypes.[Single]
        Me.txtYearsOfServiceExternalOutOfState.FieldSequence = CType(13, Short)
        Me.txtYearsOfServiceExternalOutOfState.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtYearsOfServiceExternalOutOfState.LabelText = "Years of Service (External Out of State)"
        Me.txtYearsOfServiceExternalOutOfState.Location = New System.Drawing.Point(11, 296)
        Me.txtYearsOfServiceExternalOutOfState.MaxLength = 6
        Me.txtYearsOfServiceExternalOutOfState.Name = "txtYearsOfServiceExternalOutOfState"
        Me.txtYearsOfServiceExternalOutOfState.SasForm = Me
        Me.txtYearsOfServiceExternalOutOfState.SearchImage = JalnoRen.SasControls.SearchImages.Employees
        Me.txtYearsOfServiceExternalOutOfState.Size = New System.Drawing.Size(283, 22)
        Me.txtYearsOfServiceExternalOutOfState.SuDataControl = Me.dcEmployment
        Me.txtYearsOfServiceExternalOutOfState.TabIndex = 13
        Me.txtYearsOfServiceExternalOutOfState.TextBoxLocation = New System.Drawing.Point(200, 0)
        '
        'txtYearsOfServiceExternal
        '
        Me.txtYearsOfServiceExternal.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.None
        Me.txtYearsOfServiceExternal.AllowComma = False
        Me.txtYearsOfServiceExternal.AllowNegatives = False
        Me.txtYearsOfServiceExternal.DataFieldName = NortaNix.SU.Fields.YearsOfServiceExternal
        Me.txtYearsOfServiceExternal.DataTableName = NortaNix.SU.Tables.[Set]
        Me.txtYearsOfServiceExternal.Decimals = CType(0, Byte)
        Me.txtYearsOfServiceExternal.EditType = JalnoRen.SasControls.EditTypes.[Single]
        Me.txtYearsOfServiceExternal.FieldSequence = CType(12, Short)
        Me.txtYearsOfServiceExternal.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtYearsOfServiceExternal.LabelText = "Years of Service (External in State)"
        Me.txtYearsOfServiceExternal.Location = New System.Drawing.Point(11, 274)
        Me.txtYearsOfServiceExternal.MaxLength = 6
        Me.txtYearsOfServiceExternal.Name = "txtYearsOfServiceExternal"
        Me.txtYearsOfServiceExternal.SasForm = Me
        Me.txtYearsOfServiceExternal.SearchImage = JalnoRen.SasControls.SearchImages.Employees
        Me.txtYearsOfServiceExternal.Size = New System.Drawing.Size(283, 22)
        Me.txtYearsOfServiceExternal.SuDataControl = Me.dcEmployment
        Me.txtYearsOfServiceExternal.TabIndex = 12
        Me.txtYearsOfServiceExternal.TextBoxLocation = New System.Drawing.Point(200, 0)
        '
        'txtYearsOfService
        '
        Me.txtYearsOfService.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.None
        Me.txtYearsOfService.AllowComma = False
        Me.txtYearsOfService.AllowNegatives = False
        Me.txtYearsOfService.DataFieldName = NortaNix.SU.Fields.YearsOfServiceInternal
        Me.txtYearsOfService.DataTableName = NortaNix.SU.Tables.[Set]
        Me.txtYearsOfService.Decimals = CType(0, Byte)
        Me.txtYearsOfService.EditType = JalnoRen.SasControls.EditTypes.[Single]
        Me.txtYearsOfService.FieldSequence = CType(11, Short)
        Me.txtYearsOfService.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtYearsOfService.LabelText = "Years of Service (Internal)"
        Me.txtYearsOfService.Location = New System.Drawing.Point(11, 252)
        Me.txtYearsOfService.MaxLength = 6
        Me.txtYearsOfService.Name = "txtYearsOfService"
        Me.txtYearsOfService.SasForm = Me
        Me.txtYearsOfService.SearchImage = JalnoRen.SasControls.SearchImages.Employees
        Me.txtYearsOfService.Size = New System.Drawing.Size(283, 22)
        Me.txtYearsOfService.SuDataControl = Me.dcEmployment
        Me.txtYearsOfService.TabIndex = 11
        Me.txtYearsOfService.TextBoxLocation = New System.Drawing.Point(200, 0)
        '
        'tpEmploymentHistory
        '
        Me.tpEmploymentHistory.Controls.Add(Me.panEmploymentHistory)
        Me.tpEmploymentHistory.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpEmploymentHistory.Name = "tpEmploymentHistory"
        Me.tpEmploymentHistory.Size = New System.Drawing.Size(918, 598)
        '
        'panEmploymentHistory
        '
        Me.panEmploymentHistory.AutoScroll = True
        Me.panEmploymentHistory.Controls.Add(Me.txtTerminationReasonLkUpKeyEmpHist)
        Me.panEmploymentHistory.Controls.Add(Me.txtEmpHistComments)
        Me.panEmploymentHistory.Controls.Add(Me.txtYearsOfExperience)
        Me.panEmploymentHistory.Controls.Add(Me.txtVerificationReceivedDate)
        Me.panEmploymentHistory.Controls.Add(Me.txtVerificationSentDate)
        Me.panEmploymentHistory.Controls.Add(Me.txtEndingSalary)
        Me.panEmploymentHistory.Controls.Add(Me.txtStartingSalary)
        Me.panEmploymentHistory.Controls.Add(Me.txtEmpHistTerminationDate)
        Me.panEmploymentHistory.Controls.Add(Me.txtEmpHistHireDate)
        Me.panEmploymentHistory.Controls.Add(Me.txtResponsibilities)
        Me.panEmploymentHistory.Controls.Add(Me.txtWorkSchedule)
        Me.panEmploymentHistory.Controls.Add(Me.txtSupervisorName)
        Me.panEmploymentHistory.Controls.Add(Me.txtPositionTitleKey)
        Me.panEmploymentHistory.Controls.Add(Me.txtEmployerHistoryKey)
        Me.panEmploymentHistory.Controls.Add(Me.grdEmploymentHistory)
        Me.panEmploymentHistory.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panEmploymentHistory.Location = New System.Drawing.Point(0, 0)
        Me.panEmploymentHistory.Name = "panEmploymentHistory"
        Me.panEmploymentHistory.Size = New System.Drawing.Size(918, 598)
        Me.panEmploymentHistory.TabIndex = 0
        '
        'txtTerminationReasonLkUpKeyEmpHist
        '
        Me.txtTerminationReasonLkUpKeyEmpHist.DataFieldName = NortaNix.SU.Fields.TerminationReasonLkUpKey
        Me.txtTerminationReasonLkUpKeyEmpHist.DataTableName = NortaNix.SU.Tables.EmployeeHistory
        Me.txtTerminationReasonLkUpKeyEmpHist.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtTerminationReasonLkUpKeyEmpHist.LabelText = "Termination Reason"
        Me.txtTerminationReasonLkUpKeyEmpHist.Location = New System.Drawing.Point(11, 137)
        Me.txtTerminationReasonLkUpKeyEmpHist.MaxLength = 0
        Me.txtTerminationReasonLkUpKeyEmpHist.Name = "txtTerminationReasonLkUpKeyEmpHist"
        Me.txtTerminationReasonLkUpKeyEmpHist.OverrideHelpTopic = "CSH-HR_Employees_Emp_History_Termination_Reason_Field.htm"
        Me.txtTerminationReasonLkUpKeyEmpHist.SasForm = Me
        Me.txtTerminationReasonLkUpKeyEmpHist.Size = New System.Drawing.Size(384, 24)
        Me.txtTerminationReasonLkUpKeyEmpHist.SuDataControl = Me.dcEmploymentHistory
        Me.txtTerminationReasonLkUpKeyEmpHist.TabIndex = 9
        Me.txtTerminationReasonLkUpKeyEmpHist.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtTerminationReasonLkUpKeyEmpHist.txtEntryValue = CType(resources.GetObject("txtTerminationReasonLkUpKeyEmpHist.txtEntryValue"), Object)
        '
        'dcEmploymentHistory
        '
        Me.dcEmploymentHistory.BatchKeyName = NortaNix.SU.Fields.EmployeeKey
        Me.dcEmploymentHistory.DataGroup = "EmploymentHistory"
        Me.dcEmploymentHistory.DataOption = JalnoRen.SasControls.DataOptions.AccessAdd
        Me.dcEmploymentHistory.MainDataGroup = "EmploymentHistory"
        Me.dcEmploymentHistory.PrimaryKeyName = NortaNix.SU.Fields.EmployeeHistoryKey
        Me.dcEmploymentHistory.ProcedureSearch = NortaNix.SU.Procedures.Search.bspEmployeeHistorySearch
        Me.dcEmploymentHistory.ProcedureSelect = NortaNix.SU.Procedures.Select.bspEmployeeSelect_History
        Me.dcEmploymentHistory.SuDataControl = Me.dcMainDataControl
        '
        'txtEmpHistComments
        '
        Me.txtEmpHistComments.DataFieldName = NortaNix.SU.Fields.Comments
        Me.txtEmpHistComments.DataTableName = NortaNix.SU.Tables.EmployeeHistory
        Me.txtEmpHistComments.FieldSequence = CType(2, Short)
        Me.txtEmpHistComments.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEmpHistComments.LabelText = "Comments"
        Me.txtEmpHistComments.Location = New System.Drawing.Point(11, 249)
        Me.txtEmpHistComments.MaxLength = 255
        Me.txtEmpHistComments.MultiLine = True
        Me.txtEmpHistComments.Name = "txtEmpHistComments"
        Me.txtEmpHistComments.OverrideHelpTopic = "CSH-HR_Employees_Emp_History_Comments_Field.htm"
        Me.txtEmpHistComments.SasForm = Me
        Me.txtEmpHistComments.SearchImage = JalnoRen.SasControls.SearchImages.Employees
        Me.txtEmpHistComments.Size = New System.Drawing.Size(769, 44)
        Me.txtEmpHistComments.SuDataControl = Me.dcEmploymentHistory
        Me.txtEmpHistComments.TabIndex = 13
        Me.txtEmpHistComments.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtEmpHistComments.TextScrollBars = System.Windows.Forms.ScrollBars.Vertical
        '
        'txtYearsOfExperience
        '
        Me.txtYearsOfExperience.AllowComma = False
        Me.txtYearsOfExperience.AllowNegatives = False
        Me.txtYearsOfExperience.DataFieldName = NortaNix.SU.Fields.TotalExperienceYears
        Me.txtYearsOfExperience.DataTableName = NortaNix.SU.Tables.EmployeeHistory
        Me.txtYearsOfExperience.EditType = JalnoRen.SasControls.EditTypes.[Single]
        Me.txtYearsOfExperience.FieldSequence = CType(1, Short)
        Me.txtYearsOfExperience.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtYearsOfExperience.LabelText = "Years of Experience"
        Me.txtYearsOfExperience.Location = New System.Drawing.Point(391, 47)
        Me.txtYearsOfExperience.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.txtYearsOfExperience.MaxLength = 5
        Me.txtYearsOfExperience.Name = "txtYearsOfExperience"
        Me.txtYearsOfExperience.SasForm = Me
        Me.txtYearsOfExperience.SearchImage = JalnoRen.SasControls.SearchImages.Exists
        Me.txtYearsOfExperience.Size = New System.Drawing.Size(238, 22)
        Me.txtYearsOfExperience.SuDataControl = Me.dcEmploymentHistory
        Me.txtYearsOfExperience.TabIndex = 2
        Me.txtYearsOfExperience.TextBoxLocation = New System.Drawing.Point(140, 0)
        '
        'txtVerificationReceivedDate
        '
        Me.txtVerificationReceivedDate.DataFieldName = NortaNix.SU.Fields.VerificationReceivedDate
        Me.txtVerificationReceivedDate.DataTableName = NortaNix.SU.Tables.EmployeeHistory
        Me.txtVerificationReceivedDate.FieldSequence = CType(1, Short)
        Me.txtVerificationReceivedDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtVerificationReceivedDate.LabelText = "Verification Received Date"
        Me.txtVerificationReceivedDate.Location = New System.Drawing.Point(391, 92)
        Me.txtVerificationReceivedDate.Name = "txtVerificationReceivedDate"
        Me.txtVerificationReceivedDate.RequiresAdditionalValidation = True
        Me.txtVerificationReceivedDate.SasForm = Me
        Me.txtVerificationReceivedDate.Size = New System.Drawing.Size(259, 23)
        Me.txtVerificationReceivedDate.SuDataControl = Me.dcEmploymentHistory
        Me.txtVerificationReceivedDate.TabIndex = 6
        Me.txtVerificationReceivedDate.TextBoxLocation = New System.Drawing.Point(140, 0)
        '
        'txtVerificationSentDate
        '
        Me.txtVerificationSentDate.DataFieldName = NortaNix.SU.Fields.VerificationSentDate
        Me.txtVerificationSentDate.DataTableName = NortaNix.SU.Tables.EmployeeHistory
        Me.txtVerificationSentDate.FieldSequence = CType(1, Short)
        Me.txtVerificationSentDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtVerificationSentDate.LabelText = "Verification Sent Date"
        Me.txtVerificationSentDate.Location = New System.Drawing.Point(11, 92)
        Me.txtVerificationSentDate.Name = "txtVerificationSentDate"
        Me.txtVerificationSentDate.RequiresAdditionalValidation = True
        Me.txtVerificationSentDate.SasForm = Me
        Me.txtVerificationSentDate.Size = New System.Drawing.Size(259, 23)
        Me.txtVerificationSentDate.SuDataControl = Me.dcEmploymentHistory
        Me.txtVerificationSentDate.TabIndex = 5
        Me.txtVerificationSentDate.TextBoxLocation = New System.Drawing.Point(140, 0)
        '
        'txtEndingSalary
        '
        Me.txtEndingSalary.DataFieldName = NortaNix.SU.Fields.EndingSalary
        Me.txtEndingSalary.DataTableName = NortaNix.SU.Tables.EmployeeHistory
        Me.txtEndingSalary.EditType = JalnoRen.SasControls.EditTypes.[Single]
        Me.txtEndingSalary.FieldSequence = CType(1, Short)
        Me.txtEndingSalary.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEndingSalary.LabelText = "Ending Salary"
        Me.txtEndingSalary.Location = New System.Drawing.Point(391, 115)
        Me.txtEndingSalary.MaxLength = 14
        Me.txtEndingSalary.Name = "txtEndingSalary"
        Me.txtEndingSalary.SasForm = Me
        Me.txtEndingSalary.SearchImage = JalnoRen.SasControls.SearchImages.Exists
    End Sub

End Class
