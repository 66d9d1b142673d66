Partial Public Class frmPrEmployees
    Inherits JalnoRen.GUI.frmPrMaint

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrEmployees))
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        '
        'chkDedEmpleeRegPPonly
        '
        Me.chkDedEmpleeRegPPonly.Name = "chkDedEmpleeRegPPonly"
        Me.chkDedEmpleeRegPPonly.Required = False
        Me.chkDedEmpleeRegPPonly.Size = New System.Drawing.Size(158, 20)
        Me.chkDedEmpleeRegPPonly.SuDataControl = Me.dcDeductions
        Me.chkDedEmpleeRegPPonly.TabIndex = 7
        Me.chkDedEmpleeRegPPonly.Text = "Regular Pay Period Only"
        Me.chkDedEmpleeRegPPonly.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtDedEmpleeRateType
        '
        Me.txtDedEmpleeRateType.AdditionalSelectInfo = CType(1, NortaNix.SU.AdditionalSelectInfo)
        Me.txtDedEmpleeRateType.DataFieldName = NortaNix.SU.Fields.RateTypeKey
        Me.txtDedEmpleeRateType.DataTableName = NortaNix.SU.Tables.Deductions
        Me.txtDedEmpleeRateType.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDedEmpleeRateType.LabelText = "Rate Type"
        Me.txtDedEmpleeRateType.Location = New System.Drawing.Point(10, 23)
        Me.txtDedEmpleeRateType.Name = "txtDedEmpleeRateType"
        Me.txtDedEmpleeRateType.RequiresAdditionalValidation = True
        Me.txtDedEmpleeRateType.SasForm = Me
        Me.txtDedEmpleeRateType.Size = New System.Drawing.Size(215, 24)
        Me.txtDedEmpleeRateType.SuDataControl = Me.dcDeductions
        Me.txtDedEmpleeRateType.TabIndex = 1
        Me.txtDedEmpleeRateType.TextBoxLocation = New System.Drawing.Point(70, 0)
        Me.txtDedEmpleeRateType.txtEntryValue = CType(resources.GetObject("txtDedEmpleeRateType.txtEntryValue"), Object)
        '
        'chkDedEmpleeActive
        '
        Me.chkDedEmpleeActive.AdditionalSelectInfo = CType(1, NortaNix.SU.AdditionalSelectInfo)
        Appearance1.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance1.TextHAlignAsString = "Left"
        Appearance1.TextVAlignAsString = "Middle"
        Me.chkDedEmpleeActive.Appearance = Appearance1
        Me.chkDedEmpleeActive.DataFieldName = NortaNix.SU.Fields.Active
        Me.chkDedEmpleeActive.DataTableName = NortaNix.SU.Tables.Deductions
        Me.chkDedEmpleeActive.InSystemDataChangeFunctions = False
        Me.chkDedEmpleeActive.Location = New System.Drawing.Point(10, 3)
        Me.chkDedEmpleeActive.Name = "chkDedEmpleeActive"
        Me.chkDedEmpleeActive.Required = False
        Me.chkDedEmpleeActive.Size = New System.Drawing.Size(83, 20)
        Me.chkDedEmpleeActive.SuDataControl = Me.dcDeductions
        Me.chkDedEmpleeActive.TabIndex = 0
        Me.chkDedEmpleeActive.Text = "Active"
        Me.chkDedEmpleeActive.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'grpEmployerDeducts
        '
        Me.grpEmployerDeducts.Controls.Add(Me.panDedEmplr)
        Me.grpEmployerDeducts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpEmployerDeducts.Location = New System.Drawing.Point(0, 0)
        Me.grpEmployerDeducts.Name = "grpEmployerDeducts"
        Me.grpEmployerDeducts.Size = New System.Drawing.Size(456, 322)
        Me.grpEmployerDeducts.TabIndex = 0
        Me.grpEmployerDeducts.TabStop = False
        Me.grpEmployerDeducts.Tag = "Expense"
        Me.grpEmployerDeducts.Text = "Employer"
        '
        'panDedEmplr
        '
        Me.panDedEmplr.AutoScroll = True
        Me.panDedEmplr.AutoScrollMinSize = New System.Drawing.Size(409, 280)
        Me.panDedEmplr.Controls.Add(Me.grdDedEmplrFreq)
        Me.panDedEmplr.Controls.Add(Me.txtDedEmplrAnnualTotal)
        Me.panDedEmplr.Controls.Add(Me.txtDedEmplrEndDate)
        Me.panDedEmplr.Controls.Add(Me.txtDedEmplrBalance)
        Me.panDedEmplr.Controls.Add(Me.txtDedEmplrStartDate)
        Me.panDedEmplr.Controls.Add(Me.chkDedEmplrDeclining)
        Me.panDedEmplr.Controls.Add(Me.chkDedEmplrProcessIfNoPay)
        Me.panDedEmplr.Controls.Add(Me.chkDedEmplrRegPPonly)
        Me.panDedEmplr.Controls.Add(Me.txtDedEmplrRateType)
        Me.panDedEmplr.Controls.Add(Me.chkDedEmplrActive)
        Me.panDedEmplr.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panDedEmplr.Location = New System.Drawing.Point(3, 16)
        Me.panDedEmplr.Name = "panDedEmplr"
        Me.panDedEmplr.Size = New System.Drawing.Size(450, 303)
        Me.panDedEmplr.TabIndex = 0
        '
        'grdDedEmplrFreq
        '
        Me.grdDedEmplrFreq.AdditionalSelectInfo = CType(14, NortaNix.SU.AdditionalSelectInfo)
        Me.grdDedEmplrFreq.AllowColMoving = Infragistics.Win.UltraWinGrid.AllowColMoving.NotAllowed
        Me.grdDedEmplrFreq.AllowUserSort = False
        Me.grdDedEmplrFreq.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grdDedEmplrFreq.DataTableName = NortaNix.SU.Tables.DeductionAmtFreq
        Me.grdDedEmplrFreq.DataView = Nothing
        Me.grdDedEmplrFreq.GridStyle = JalnoRen.SasControls.SuGrid.GridStyles.Form
        Me.grdDedEmplrFreq.ImageList = Me.imgList
        Me.grdDedEmplrFreq.Location = New System.Drawing.Point(1, 110)
        Me.grdDedEmplrFreq.Name = "grdDedEmplrFreq"
        Me.grdDedEmplrFreq.Size = New System.Drawing.Size(446, 190)
        Me.grdDedEmplrFreq.SortColumns = 0
        Me.grdDedEmplrFreq.SuDataControl = Me.dcDeductions
        Me.grdDedEmplrFreq.TabIndex = 9
        Me.grdDedEmplrFreq.Text = "Employer Amounts"
        '
        'txtDedEmplrAnnualTotal
        '
        Me.txtDedEmplrAnnualTotal.AdditionalSelectInfo = CType(14, NortaNix.SU.AdditionalSelectInfo)
        Me.txtDedEmplrAnnualTotal.DataFieldName = NortaNix.SU.Fields.AnnualTotal
        Me.txtDedEmplrAnnualTotal.DataTableName = NortaNix.SU.Tables.Deductions
        Me.txtDedEmplrAnnualTotal.EditType = JalnoRen.SasControls.EditTypes.tCurrencyWShekel
        Me.txtDedEmplrAnnualTotal.FieldSequence = CType(14, Short)
        Me.txtDedEmplrAnnualTotal.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDedEmplrAnnualTotal.LabelText = "Annual Total"
        Me.txtDedEmplrAnnualTotal.Location = New System.Drawing.Point(225, 45)
        Me.txtDedEmplrAnnualTotal.MaxLength = 14
        Me.txtDedEmplrAnnualTotal.Name = "txtDedEmplrAnnualTotal"
        Me.txtDedEmplrAnnualTotal.SasForm = Me
        Me.txtDedEmplrAnnualTotal.SearchImage = JalnoRen.SasControls.SearchImages.small
        Me.txtDedEmplrAnnualTotal.Size = New System.Drawing.Size(179, 22)
        Me.txtDedEmplrAnnualTotal.SuDataControl = Me.dcDeductions
        Me.txtDedEmplrAnnualTotal.TabIndex = 6
        Me.txtDedEmplrAnnualTotal.TextBoxLocation = New System.Drawing.Point(75, 0)
        '
        'txtDedEmplrEndDate
        '
        Me.txtDedEmplrEndDate.AdditionalSelectInfo = CType(14, NortaNix.SU.AdditionalSelectInfo)
        Me.txtDedEmplrEndDate.DataFieldName = NortaNix.SU.Fields.EndDate
        Me.txtDedEmplrEndDate.DataTableName = NortaNix.SU.Tables.Deductions
        Me.txtDedEmplrEndDate.FieldSequence = CType(4, Short)
        Me.txtDedEmplrEndDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDedEmplrEndDate.LabelText = "End Date"
        Me.txtDedEmplrEndDate.Location = New System.Drawing.Point(10, 70)
        Me.txtDedEmplrEndDate.Name = "txtDedEmplrEndDate"
        Me.txtDedEmplrEndDate.RequiresAdditionalValidation = True
        Me.txtDedEmplrEndDate.SasForm = Me
        Me.txtDedEmplrEndDate.Size = New System.Drawing.Size(183, 23)
        Me.txtDedEmplrEndDate.SuDataControl = Me.dcDeductions
        Me.txtDedEmplrEndDate.TabIndex = 3
        Me.txtDedEmplrEndDate.TextBoxLocation = New System.Drawing.Point(70, 0)
        '
        'txtDedEmplrBalance
        '
        Me.txtDedEmplrBalance.AdditionalSelectInfo = CType(14, NortaNix.SU.AdditionalSelectInfo)
        Me.txtDedEmplrBalance.DataFieldName = NortaNix.SU.Fields.Balance
        Me.txtDedEmplrBalance.DataTableName = NortaNix.SU.Tables.Deductions
        Me.txtDedEmplrBalance.Editable = False
        Me.txtDedEmplrBalance.EditType = JalnoRen.SasControls.EditTypes.tCurrencyWShekel
        Me.txtDedEmplrBalance.FieldSequence = CType(14, Short)
        Me.txtDedEmplrBalance.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDedEmplrBalance.LabelText = "Balance"
        Me.txtDedEmplrBalance.Location = New System.Drawing.Point(225, 23)
        Me.txtDedEmplrBalance.MaxLength = 14
        Me.txtDedEmplrBalance.Name = "txtDedEmplrBalance"
        Me.txtDedEmplrBalance.SasForm = Me
        Me.txtDedEmplrBalance.SearchImage = JalnoRen.SasControls.SearchImages.small
        Me.txtDedEmplrBalance.Size = New System.Drawing.Size(179, 22)
        Me.txtDedEmplrBalance.SuDataControl = Me.dcDeductions
        Me.txtDedEmplrBalance.TabIndex = 5
        Me.txtDedEmplrBalance.TabStop = False
        Me.txtDedEmplrBalance.TextBoxLocation = New System.Drawing.Point(75, 0)
        Me.txtDedEmplrBalance.TextBoxReadOnly = True
        '
        'txtDedEmplrStartDate
        '
        Me.txtDedEmplrStartDate.AdditionalSelectInfo = CType(14, NortaNix.SU.AdditionalSelectInfo)
        Me.txtDedEmplrStartDate.DataFieldName = NortaNix.SU.Fields.StartDate
        Me.txtDedEmplrStartDate.DataTableName = NortaNix.SU.Tables.Deductions
        Me.txtDedEmplrStartDate.FieldSequence = CType(4, Short)
        Me.txtDedEmplrStartDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDedEmplrStartDate.LabelText = "Start Date"
        Me.txtDedEmplrStartDate.Location = New System.Drawing.Point(10, 47)
        Me.txtDedEmplrStartDate.Name = "txtDedEmplrStartDate"
        Me.txtDedEmplrStartDate.RequiresAdditionalValidation = True
        Me.txtDedEmplrStartDate.SasForm = Me
        Me.txtDedEmplrStartDate.Size = New System.Drawing.Size(183, 23)
        Me.txtDedEmplrStartDate.SuDataControl = Me.dcDeductions
        Me.txtDedEmplrStartDate.TabIndex = 2
        Me.txtDedEmplrStartDate.TextBoxLocation = New System.Drawing.Point(70, 0)
        '
        'chkDedEmplrDeclining
        '
        Me.chkDedEmplrDeclining.AdditionalSelectInfo = CType(14, NortaNix.SU.AdditionalSelectInfo)
        Appearance2.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance2.TextHAlignAsString = "Left"
        Appearance2.TextVAlignAsString = "Middle"
        Me.chkDedEmplrDeclining.Appearance = Appearance2
        Me.chkDedEmplrDeclining.DataFieldName = NortaNix.SU.Fields.Declining
        Me.chkDedEmplrDeclining.DataTableName = NortaNix.SU.Tables.Deductions
        Me.chkDedEmplrDeclining.InSystemDataChangeFunctions = False
        Me.chkDedEmplrDeclining.Location = New System.Drawing.Point(225, 3)
        Me.chkDedEmplrDeclining.Name = "chkDedEmplrDeclining"
        Me.chkDedEmplrDeclining.Required = False
        Me.chkDedEmplrDeclining.Size = New System.Drawing.Size(89, 20)
        Me.chkDedEmplrDeclining.SuDataControl = Me.dcDeductions
        Me.chkDedEmplrDeclining.TabIndex = 4
        Me.chkDedEmplrDeclining.Text = "Declining"
        Me.chkDedEmplrDeclining.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkDedEmplrProcessIfNoPay
        '
        Me.chkDedEmplrProcessIfNoPay.AdditionalSelectInfo = CType(14, NortaNix.SU.AdditionalSelectInfo)
        Appearance3.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance3.TextHAlignAsString = "Left"
        Appearance3.TextVAlignAsString = "Middle"
        Me.chkDedEmplrProcessIfNoPay.Appearance = Appearance3
        Me.chkDedEmplrProcessIfNoPay.DataFieldName = NortaNix.SU.Fields.ProcessIfNoPay
        Me.chkDedEmplrProcessIfNoPay.DataTableName = NortaNix.SU.Tables.Deductions
        Me.chkDedEmplrProcessIfNoPay.InSystemDataChangeFunctions = False
        Me.chkDedEmplrProcessIfNoPay.Location = New System.Drawing.Point(225, 87)
        Me.chkDedEmplrProcessIfNoPay.Name = "chkDedEmplrProcessIfNoPay"
        Me.chkDedEmplrProcessIfNoPay.Required = False
        Me.chkDedEmplrProcessIfNoPay.Size = New System.Drawing.Size(158, 20)
        Me.chkDedEmplrProcessIfNoPay.SuDataControl = Me.dcDeductions
        Me.chkDedEmplrProcessIfNoPay.TabIndex = 8
        Me.chkDedEmplrProcessIfNoPay.Text = "Process if No Pay "
        Me.chkDedEmplrProcessIfNoPay.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkDedEmplrRegPPonly
        '
        Me.chkDedEmplrRegPPonly.AdditionalSelectInfo = CType(14, NortaNix.SU.AdditionalSelectInfo)
        Appearance4.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance4.TextHAlignAsString = "Left"
        Appearance4.TextVAlignAsString = "Middle"
        Me.chkDedEmplrRegPPonly.Appearance = Appearance4
        Me.chkDedEmplrRegPPonly.DataFieldName = NortaNix.SU.Fields.RegPPonly
        Me.chkDedEmplrRegPPonly.DataTableName = NortaNix.SU.Tables.Deductions
        Me.chkDedEmplrRegPPonly.InSystemDataChangeFunctions = False
        Me.chkDedEmplrRegPPonly.Location = New System.Drawing.Point(225, 67)
        Me.chkDedEmplrRegPPonly.Name = "chkDedEmplrRegPPonly"
        Me.chkDedEmplrRegPPonly.Required = False
        Me.chkDedEmplrRegPPonly.Size = New System.Drawing.Size(158, 20)
        Me.chkDedEmplrRegPPonly.SuDataControl = Me.dcDeductions
        Me.chkDedEmplrRegPPonly.TabIndex = 7
        Me.chkDedEmplrRegPPonly.Text = "Regular Pay Period Only"
        Me.chkDedEmplrRegPPonly.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtDedEmplrRateType
        '
        Me.txtDedEmplrRateType.AdditionalSelectInfo = CType(14, NortaNix.SU.AdditionalSelectInfo)
        Me.txtDedEmplrRateType.DataFieldName = NortaNix.SU.Fields.RateTypeKey
        Me.txtDedEmplrRateType.DataTableName = NortaNix.SU.Tables.Deductions
        Me.txtDedEmplrRateType.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDedEmplrRateType.LabelText = "Rate Type"
        Me.txtDedEmplrRateType.Location = New System.Drawing.Point(10, 23)
        Me.txtDedEmplrRateType.Name = "txtDedEmplrRateType"
        Me.txtDedEmplrRateType.RequiresAdditionalValidation = True
        Me.txtDedEmplrRateType.SasForm = Me
        Me.txtDedEmplrRateType.Size = New System.Drawing.Size(215, 24)
        Me.txtDedEmplrRateType.SuDataControl = Me.dcDeductions
        Me.txtDedEmplrRateType.TabIndex = 1
        Me.txtDedEmplrRateType.TextBoxLocation = New System.Drawing.Point(70, 0)
        Me.txtDedEmplrRateType.txtEntryValue = CType(resources.GetObject("txtDedEmplrRateType.txtEntryValue"), Object)
        '
        'chkDedEmplrActive
        '
        Me.chkDedEmplrActive.AdditionalSelectInfo = CType(14, NortaNix.SU.AdditionalSelectInfo)
        Appearance5.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance5.TextHAlignAsString = "Left"
        Appearance5.TextVAlignAsString = "Middle"
        Me.chkDedEmplrActive.Appearance = Appearance5
        Me.chkDedEmplrActive.DataFieldName = NortaNix.SU.Fields.Active
        Me.chkDedEmplrActive.DataTableName = NortaNix.SU.Tables.Deductions
        Me.chkDedEmplrActive.InSystemDataChangeFunctions = False
        Me.chkDedEmplrActive.Location = New System.Drawing.Point(10, 3)
        Me.chkDedEmplrActive.Name = "chkDedEmplrActive"
        Me.chkDedEmplrActive.Required = False
        Me.chkDedEmplrActive.Size = New System.Drawing.Size(83, 20)
        Me.chkDedEmplrActive.SuDataControl = Me.dcDeductions
        Me.chkDedEmplrActive.TabIndex = 0
        Me.chkDedEmplrActive.Text = "Active"
        Me.chkDedEmplrActive.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'splDeductionBottom
        '
        Me.splDeductionBottom.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splDeductionBottom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splDeductionBottom.Location = New System.Drawing.Point(0, 0)
        Me.splDeductionBottom.Name = "splDeductionBottom"
        '
        'splDeductionBottom.Panel1
        '
        Me.splDeductionBottom.Panel1.Controls.Add(Me.grdDeductionList)
        '
        'splDeductionBottom.Panel2
        '
        Me.splDeductionBottom.Panel2.Controls.Add(Me.grdDeductXref)
        Me.splDeductionBottom.SasForm = Nothing
        Me.splDeductionBottom.Size = New System.Drawing.Size(918, 154)
        Me.splDeductionBottom.SplitterDistance = 449
        Me.splDeductionBottom.TabIndex = 0
        Me.splDeductionBottom.TabStop = False
        '
        'grdDeductionList
        '
        Me.grdDeductionList.AllowFiltering = True
        Me.grdDeductionList.BatchKeyFieldName = NortaNix.SU.Fields.EmployeeKey
        Me.grdDeductionList.DataView = Nothing
        Me.grdDeductionList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdDeductionList.Editable = JalnoRen.SasControls.GridEditOptions.RowLevel
        Me.grdDeductionList.EditableGrid = False
        Me.grdDeductionList.ImageList = Me.imgList
        Me.grdDeductionList.Location = New System.Drawing.Point(0, 0)
        Me.grdDeductionList.Name = "grdDeductionList"
        Me.grdDeductionList.PrimaryKeyFieldName = NortaNix.SU.Fields.DeductionKey
        Me.grdDeductionList.Size = New System.Drawing.Size(445, 150)
        Me.grdDeductionList.SuDataControl = Me.dcDeductions
        Me.grdDeductionList.TabIndex = 0
        Me.grdDeductionList.Text = "Employee Deductions"
        '
        'grdDeductXref
        '
        Me.grdDeductXref.AdditionalSelectInfo = CType(1, NortaNix.SU.AdditionalSelectInfo)
        Me.grdDeductXref.AllowFiltering = True
        Me.grdDeductXref.DataTableName = NortaNix.SU.Tables.DeductXref
        Me.grdDeductXref.DataView = Nothing
        Me.grdDeductXref.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdDeductXref.ImageList = Me.imgList
        Me.grdDeductXref.Location = New System.Drawing.Point(0, 0)
        Me.grdDeductXref.Name = "grdDeductXref"
        Me.grdDeductXref.SearchPerform = False
        Me.grdDeductXref.SetToTop = False
        Me.grdDeductXref.Size = New System.Drawing.Size(461, 150)
        Me.grdDeductXref.SortColumns = 0
        Me.grdDeductXref.SuDataControl = Me.dcDeductions
        Me.grdDeductXref.TabIndex = 0
        Me.grdDeductXref.Tag = ""
        Me.grdDeductXref.Text = "Cross References"
        Me.grdDeductXref.ValidateColumnType = False
        '
        'tpDemographics
        '
        Me.tpDemographics.Controls.Add(Me.panDemographics)
        Me.tpDemographics.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpDemographics.Name = "tpDemographics"
        Me.tpDemographics.Size = New System.Drawing.Size(918, 598)
        '
        'panDemographics
        '
        Me.panDemographics.AutoScroll = True
        Me.panDemographics.Controls.Add(Me.txtEmergencyContactPhoneNumber)
        Me.panDemographics.Controls.Add(Me.txtEmergencyContactRelationship)
        Me.panDemographics.Controls.Add(Me.txtEmergencyContactPerson)
        Me.panDemographics.Controls.Add(Me.txtOtherIDExpirationDate)
        Me.panDemographics.Controls.Add(Me.txtOtherIDTypeLkUpKey)
        Me.panDemographics.Controls.Add(Me.txtOtherIDNumber)
        Me.panDemographics.Controls.Add(Me.txtMVRReceivedDate)
        Me.panDemographics.Controls.Add(Me.txtPhysicalExaminationDate)
        Me.panDemographics.Controls.Add(Me.txtFingerPrintsTakenDate)
        Me.panDemographics.Controls.Add(Me.txtBackgroundCheckDate)
        Me.panDemographics.Controls.Add(Me.txtDriversLicenseStateProvinceKey)
        Me.panDemographics.Controls.Add(Me.txtDriversLicenseExpirationDate)
        Me.panDemographics.Controls.Add(Me.txtDriversLicenseTypeKey)
        Me.panDemographics.Controls.Add(Me.txtDriversLicenseNumber)
        Me.panDemographics.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panDemographics.Location = New System.Drawing.Point(0, 0)
        Me.panDemographics.Name = "panDemographics"
        Me.panDemographics.Size = New System.Drawing.Size(918, 598)
        Me.panDemographics.TabIndex = 0
        '
        'txtEmergencyContactPhoneNumber
        '
        Me.txtEmergencyContactPhoneNumber.DataFieldName = NortaNix.SU.Fields.EmergencyContactPhoneNumber
        Me.txtEmergencyContactPhoneNumber.DataTableName = NortaNix.SU.Tables.EmplDemograph
        Me.txtEmergencyContactPhoneNumber.EditType = JalnoRen.SasControls.EditTypes.tPhone
        Me.txtEmergencyContactPhoneNumber.FieldSequence = CType(29, Short)
        Me.txtEmergencyContactPhoneNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEmergencyContactPhoneNumber.LabelText = "Emergency Contact Phone Number"
        Me.txtEmergencyContactPhoneNumber.Location = New System.Drawing.Point(11, 76)
        Me.txtEmergencyContactPhoneNumber.MaxLength = 30
        Me.txtEmergencyContactPhoneNumber.Name = "txtEmergencyContactPhoneNumber"
        Me.txtEmergencyContactPhoneNumber.SasForm = Me
        Me.txtEmergencyContactPhoneNumber.SearchImage = JalnoRen.SasControls.SearchImages.small
        Me.txtEmergencyContactPhoneNumber.Size = New System.Drawing.Size(392, 27)
        Me.txtEmergencyContactPhoneNumber.SuDataControl = Me.dcDemographics
        Me.txtEmergencyContactPhoneNumber.TabIndex = 2
        Me.txtEmergencyContactPhoneNumber.TextBoxLocation = New System.Drawing.Point(170, 0)
        '
        'dcDemographics
        '
        Me.dcDemographics.BatchKeyName = NortaNix.SU.Fields.EmployeeKey
        Me.dcDemographics.DataGroup = "Demographics"
        Me.dcDemographics.DataOption = JalnoRen.SasControls.DataOptions.TableNoPopulate
        Me.dcDemographics.MainDataGroup = "Demographics"
        Me.dcDemographics.PrimaryKeyName = NortaNix.SU.Fields.EmployeeKey
        Me.dcDemographics.ProcedureSelect = NortaNix.SU.Procedures.Select.sp_PrEmpleDemograph_s2_Demographics
        Me.dcDemographics.ReloadOnSave = True
        Me.dcDemographics.SuDataControl = Me.dcMainDataControl
        '
        'txtEmergencyContactRelationship
        '
        Me.txtEmergencyContactRelationship.DataFieldName = NortaNix.SU.Fields.EmergencyContactRelationship
        Me.txtEmergencyContactRelationship.DataTableName = NortaNix.SU.Tables.EmplDemograph
        Me.txtEmergencyContactRelationship.FieldSequence = CType(28, Short)
        Me.txtEmergencyContactRelationship.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEmergencyContactRelationship.LabelText = "Emergency Contact Relationship"
        Me.txtEmergencyContactRelationship.Location = New System.Drawing.Point(11, 52)
        Me.txtEmergencyContactRelationship.Name = "txtEmergencyContactRelationship"
        Me.txtEmergencyContactRelationship.SasForm = Me
        Me.txtEmergencyContactRelationship.Size = New System.Drawing.Size(397, 24)
        Me.txtEmergencyContactRelationship.SuDataControl = Me.dcDemographics
        Me.txtEmergencyContactRelationship.TabIndex = 1
        Me.txtEmergencyContactRelationship.TextBoxLocation = New System.Drawing.Point(170, 0)
        Me.txtEmergencyContactRelationship.txtEntryValue = CType(resources.GetObject("txtEmergencyContactRelationship.txtEntryValue"), Object)
        '
        'txtEmergencyContactPerson
        '
        Me.txtEmergencyContactPerson.DataFieldName = NortaNix.SU.Fields.EmergencyContactPerson
        Me.txtEmergencyContactPerson.DataTableName = NortaNix.SU.Tables.EmplDemograph
        Me.txtEmergencyContactPerson.FieldSequence = CType(27, Short)
        Me.txtEmergencyContactPerson.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEmergencyContactPerson.LabelText = "Emergency Contact Person"
        Me.txtEmergencyContactPerson.Location = New System.Drawing.Point(11, 30)
        Me.txtEmergencyContactPerson.MaxLength = 100
        Me.txtEmergencyContactPerson.Name = "txtEmergencyContactPerson"
        Me.txtEmergencyContactPerson.SasForm = Me
        Me.txtEmergencyContactPerson.SearchImage = JalnoRen.SasControls.SearchImages.small
        Me.txtEmergencyContactPerson.Size = New System.Drawing.Size(801, 22)
        Me.txtEmergencyContactPerson.SuDataControl = Me.dcDemographics
        Me.txtEmergencyContactPerson.TabIndex = 0
        Me.txtEmergencyContactPerson.TextBoxLocation = New System.Drawing.Point(170, 0)
        '
        'txtOtherIDExpirationDate
        '
        Me.txtOtherIDExpirationDate.DataFieldName = NortaNix.SU.Fields.OtherIDExpirationDate
        Me.txtOtherIDExpirationDate.DataTableName = NortaNix.SU.Tables.EmplDemograph
        Me.txtOtherIDExpirationDate.FieldSequence = CType(6, Short)
        Me.txtOtherIDExpirationDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtOtherIDExpirationDate.LabelText = "Other ID Expiration Date"
        Me.txtOtherIDExpirationDate.Location = New System.Drawing.Point(11, 268)
        Me.txtOtherIDExpirationDate.Name = "txtOtherIDExpirationDate"
        Me.txtOtherIDExpirationDate.SasForm = Me
        Me.txtOtherIDExpirationDate.Size = New System.Drawing.Size(282, 23)
        Me.txtOtherIDExpirationDate.SuDataControl = Me.dcDemographics
        Me.txtOtherIDExpirationDate.TabIndex = 10
        Me.txtOtherIDExpirationDate.TextBoxLocation = New System.Drawing.Point(170, 0)
        '
        'txtOtherIDTypeLkUpKey
        '
        Me.txtOtherIDTypeLkUpKey.DataFieldName = NortaNix.SU.Fields.OtherIDTypeLkUpKey
        Me.txtOtherIDTypeLkUpKey.DataTableName = NortaNix.SU.Tables.EmplDemograph
        Me.txtOtherIDTypeLkUpKey.FieldSequence = CType(5, Short)
        Me.txtOtherIDTypeLkUpKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtOtherIDTypeLkUpKey.LabelText = "Other ID Type"
        Me.txtOtherIDTypeLkUpKey.Location = New System.Drawing.Point(11, 244)
        Me.txtOtherIDTypeLkUpKey.Name = "txtOtherIDTypeLkUpKey"
        Me.txtOtherIDTypeLkUpKey.SasForm = Me
        Me.txtOtherIDTypeLkUpKey.Size = New System.Drawing.Size(401, 24)
        Me.txtOtherIDTypeLkUpKey.SuDataControl = Me.dcDemographics
        Me.txtOtherIDTypeLkUpKey.TabIndex = 9
        Me.txtOtherIDTypeLkUpKey.TextBoxLocation = New System.Drawing.Point(170, 0)
        Me.txtOtherIDTypeLkUpKey.txtEntryValue = CType(resources.GetObject("txtOtherIDTypeLkUpKey.txtEntryValue"), Object)
        '
        'txtOtherIDNumber
        '
        Me.txtOtherIDNumber.DataFieldName = NortaNix.SU.Fields.OtherID_Number
        Me.txtOtherIDNumber.DataTableName = NortaNix.SU.Tables.EmplDemograph
        Me.txtOtherIDNumber.FieldSequence = CType(4, Short)
        Me.txtOtherIDNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtOtherIDNumber.LabelText = "Other ID Number"
        Me.txtOtherIDNumber.Location = New System.Drawing.Point(11, 222)
        Me.txtOtherIDNumber.MaxLength = 15
        Me.txtOtherIDNumber.Name = "txtOtherIDNumber"
        Me.txtOtherIDNumber.SasForm = Me
        Me.txtOtherIDNumber.SearchImage = JalnoRen.SasControls.SearchImages.standard
        Me.txtOtherIDNumber.Size = New System.Drawing.Size(330, 22)
        Me.txtOtherIDNumber.SuDataControl = Me.dcDemographics
        Me.txtOtherIDNumber.TabIndex = 8
        Me.txtOtherIDNumber.TextBoxLocation = New System.Drawing.Point(170, 0)
        '
        'txtMVRReceivedDate
        '
        Me.txtMVRReceivedDate.DataFieldName = NortaNix.SU.Fields.MVRReceivedDate
        Me.txtMVRReceivedDate.DataTableName = NortaNix.SU.Tables.EmplDemograph
        Me.txtMVRReceivedDate.FieldSequence = CType(6, Short)
        Me.txtMVRReceivedDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtMVRReceivedDate.LabelText = "Motor Vehicle Report Received Date"
        Me.txtMVRReceivedDate.Location = New System.Drawing.Point(11, 196)
        Me.txtMVRReceivedDate.Name = "txtMVRReceivedDate"
        Me.txtMVRReceivedDate.SasForm = Me
        Me.txtMVRReceivedDate.Size = New System.Drawing.Size(282, 26)
        Me.txtMVRReceivedDate.SuDataControl = Me.dcDemographics
        Me.txtMVRReceivedDate.TabIndex = 7
        Me.txtMVRReceivedDate.TextBoxLocation = New System.Drawing.Point(170, 0)
        '
        'txtPhysicalExaminationDate
        '
        Me.txtPhysicalExaminationDate.DataFieldName = NortaNix.SU.Fields.PhysicalExaminationDate
        Me.txtPhysicalExaminationDate.DataTableName = NortaNix.SU.Tables.EmplDemograph
        Me.txtPhysicalExaminationDate.FieldSequence = CType(10, Short)
        Me.txtPhysicalExaminationDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPhysicalExaminationDate.LabelText = "Physical Examination Date"
        Me.txtPhysicalExaminationDate.Location = New System.Drawing.Point(11, 337)
        Me.txtPhysicalExaminationDate.Name = "txtPhysicalExaminationDate"
        Me.txtPhysicalExaminationDate.SasForm = Me
        Me.txtPhysicalExaminationDate.Size = New System.Drawing.Size(282, 23)
        Me.txtPhysicalExaminationDate.SuDataControl = Me.dcDemographics
        Me.txtPhysicalExaminationDate.TabIndex = 13
        Me.txtPhysicalExaminationDate.TextBoxLocation = New System.Drawing.Point(170, 0)
        '
        'txtFingerPrintsTakenDate
        '
        Me.txtFingerPrintsTakenDate.DataFieldName = NortaNix.SU.Fields.FingerprintDate
        Me.txtFingerPrintsTakenDate.DataTableName = NortaNix.SU.Tables.EmplDemograph
        Me.txtFingerPrintsTakenDate.FieldSequence = CType(9, Short)
        Me.txtFingerPrintsTakenDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFingerPrintsTakenDate.LabelText = "Fingerprints Taken Date"
        Me.txtFingerPrintsTakenDate.Location = New System.Drawing.Point(11, 314)
        Me.txtFingerPrintsTakenDate.Name = "txtFingerPrintsTakenDate"
        Me.txtFingerPrintsTakenDate.SasForm = Me
        Me.txtFingerPrintsTakenDate.Size = New System.Drawing.Size(282, 23)
        Me.txtFingerPrintsTakenDate.SuDataControl = Me.dcDemographics
        Me.txtFingerPrintsTakenDate.TabIndex = 12
        Me.txtFingerPrintsTakenDate.TextBoxLocation = New System.Drawing.Point(170, 0)
        '
        'txtBackgroundCheckDate
        '
        Me.txtBackgroundCheckDate.DataFieldName = NortaNix.SU.Fields.BackgroundCheckDate
        Me.txtBackgroundCheckDate.DataTableName = NortaNix.SU.Tables.EmplDemograph
        Me.txtBackgroundCheckDate.FieldSequence = CType(8, Short)
        Me.txtBackgroundCheckDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtBackgroundCheckDate.LabelText = "Background Check Date"
        Me.txtBackgroundCheckDate.Location = New System.Drawing.Point(11, 291)
        Me.txtBackgroundCheckDate.Name = "txtBackgroundCheckDate"
        Me.txtBackgroundCheckDate.SasForm = Me
        Me.txtBackgroundCheckDate.Size = New System.Drawing.Size(282, 23)
        Me.txtBackgroundCheckDate.SuDataControl = Me.dcDemographics
        Me.txtBackgroundCheckDate.TabIndex = 11
        Me.txtBackgroundCheckDate.TextBoxLocation = New System.Drawing.Point(170, 0)
        '
        'txtDriversLicenseStateProvinceKey
        '
        Me.txtDriversLicenseStateProvinceKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtDriversLicenseStateProvinceKey.DataFieldName = NortaNix.SU.Fields.DriversLicenseStateProvinceKey
        Me.txtDriversLicenseStateProvinceKey.DataTableName = NortaNix.SU.Tables.EmplDemograph
        Me.txtDriversLicenseStateProvinceKey.EditType = JalnoRen.SasControls.EditTypes.tState
        Me.txtDriversLicenseStateProvinceKey.FieldSequence = CType(7, Short)
        Me.txtDriversLicenseStateProvinceKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDriversLicenseStateProvinceKey.LabelText = "Driver's License State"
        Me.txtDriversLicenseStateProvinceKey.Location = New System.Drawing.Point(11, 172)
        Me.txtDriversLicenseStateProvinceKey.MaxLength = 2
        Me.txtDriversLicenseStateProvinceKey.Name = "txtDriversLicenseStateProvinceKey"
        Me.txtDriversLicenseStateProvinceKey.SasForm = Me
        Me.txtDriversLicenseStateProvinceKey.Size = New System.Drawing.Size(332, 24)
        Me.txtDriversLicenseStateProvinceKey.SuDataControl = Me.dcDemographics
        Me.txtDriversLicenseStateProvinceKey.TabIndex = 6
        Me.txtDriversLicenseStateProvinceKey.TextBoxLocation = New System.Drawing.Point(170, 0)
        Me.txtDriversLicenseStateProvinceKey.txtEntryValue = CType(resources.GetObject("txtDriversLicenseStateProvinceKey.txtEntryValue"), Object)
        '
        'txtDriversLicenseExpirationDate
        '
        Me.txtDriversLicenseExpirationDate.DataFieldName = NortaNix.SU.Fields.DriversLicenseExpirationDate
        Me.txtDriversLicenseExpirationDate.DataTableName = NortaNix.SU.Tables.EmplDemograph
        Me.txtDriversLicenseExpirationDate.FieldSequence = CType(6, Short)
        Me.txtDriversLicenseExpirationDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDriversLicenseExpirationDate.LabelText = "Driver's License Expiration Date"
        Me.txtDriversLicenseExpirationDate.Location = New System.Drawing.Point(11, 149)
        Me.txtDriversLicenseExpirationDate.Name = "txtDriversLicenseExpirationDate"
        Me.txtDriversLicenseExpirationDate.SasForm = Me
        Me.txtDriversLicenseExpirationDate.Size = New System.Drawing.Size(282, 23)
        Me.txtDriversLicenseExpirationDate.SuDataControl = Me.dcDemographics
        Me.txtDriversLicenseExpirationDate.TabIndex = 5
        Me.txtDriversLicenseExpirationDate.TextBoxLocation = New System.Drawing.Point(170, 0)
        '
        'txtDriversLicenseTypeKey
        '
        Me.txtDriversLicenseTypeKey.DataFieldName = NortaNix.SU.Fields.DriversLicenseTypeKey
        Me.txtDriversLicenseTypeKey.DataTableName = NortaNix.SU.Tables.EmplDemograph
        Me.txtDriversLicenseTypeKey.FieldSequence = CType(5, Short)
        Me.txtDriversLicenseTypeKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDriversLicenseTypeKey.LabelText = "Driver's License Type"
        Me.txtDriversLicenseTypeKey.Location = New System.Drawing.Point(11, 125)
        Me.txtDriversLicenseTypeKey.Name = "txtDriversLicenseTypeKey"
        Me.txtDriversLicenseTypeKey.SasForm = Me
        Me.txtDriversLicenseTypeKey.Size = New System.Drawing.Size(403, 24)
        Me.txtDriversLicenseTypeKey.SuDataControl = Me.dcDemographics
        Me.txtDriversLicenseTypeKey.TabIndex = 4
        Me.txtDriversLicenseTypeKey.TextBoxLocation = New System.Drawing.Point(170, 0)
        Me.txtDriversLicenseTypeKey.txtEntryValue = CType(resources.GetObject("txtDriversLicenseTypeKey.txtEntryValue"), Object)
        '
        'txtDriversLicenseNumber
        '
        Me.txtDriversLicenseNumber.DataFieldName = NortaNix.SU.Fields.DriversLicenseNumber
        Me.txtDriversLicenseNumber.DataTableName = NortaNix.SU.Tables.EmplDemograph
        Me.txtDriversLicenseNumber.FieldSequence = CType(4, Short)
        Me.txtDriversLicenseNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDriversLicenseNumber.LabelText = "Driver's License Number"
        Me.txtDriversLicenseNumber.Location = New System.Drawing.Point(11, 103)
        Me.txtDriversLicenseNumber.MaxLength = 15
        Me.txtDriversLicenseNumber.Name = "txtDriversLicenseNumber"
        Me.txtDriversLicenseNumber.SasForm = Me
        Me.txtDriversLicenseNumber.SearchImage = JalnoRen.SasControls.SearchImages.standard
        Me.txtDriversLicenseNumber.Size = New System.Drawing.Size(348, 22)
        Me.txtDriversLicenseNumber.SuDataControl = Me.dcDemographics
        Me.txtDriversLicenseNumber.TabIndex = 3
        Me.txtDriversLicenseNumber.TextBoxLocation = New System.Drawing.Point(170, 0)
        '
        'tpDependents
        '
        Me.tpDependents.Controls.Add(Me.panDependents)
        Me.tpDependents.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpDependents.Name = "tpDependents"
        Me.tpDependents.Size = New System.Drawing.Size(918, 598)
        '
        'panDependents
        '
        Me.panDependents.Controls.Add(Me.splDependents)
        Me.panDependents.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panDependents.Location = New System.Drawing.Point(0, 0)
        Me.panDependents.Name = "panDependents"
        Me.panDependents.Size = New System.Drawing.Size(918, 598)
        Me.panDependents.TabIndex = 0
        '
        'splDependents
        '
        Me.splDependents.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    End Sub

End Class
