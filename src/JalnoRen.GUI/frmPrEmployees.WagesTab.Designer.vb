Partial Class frmPrEmployees
    Inherits JalnoRen.GUI.frmPrMaint

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart10()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrEmployees))
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        '
        'txtEventFeeExpense
        '
        Me.txtEventFeeExpense.SuDataControl = Me.dcTraining
        Me.txtEventFeeExpense.TabIndex = 7
        Me.txtEventFeeExpense.TextBoxLocation = New System.Drawing.Point(180, 0)
        '
        'dcTraining
        '
        Me.dcTraining.BatchKeyName = NortaNix.SU.Fields.PayrollBatchHistoryKey
        Me.dcTraining.DataGroup = "Trainings"
        Me.dcTraining.DataOption = JalnoRen.SasControls.DataOptions.Standard
        Me.dcTraining.MainDataGroup = "Trainings"
        Me.dcTraining.PrimaryKeyName = NortaNix.SU.Fields.PrEmployeeTrainingEventHI
        Me.dcTraining.ProcedureSearch = NortaNix.SU.Procedures.Search.uspPrEmployeeTrainingEventSearch
        Me.dcTraining.ProcedureSelect = NortaNix.SU.Procedures.Select.uspPrEmployeeTrainingEventSelect
        Me.dcTraining.SuDataControl = Me.dcMainDataControl
        '
        'txtMiscellaneousExpense
        '
        Me.txtMiscellaneousExpense.DataFieldName = NortaNix.SU.Fields.MiscellaneousExpenseAmount
        Me.txtMiscellaneousExpense.DataTableName = NortaNix.SU.Tables.PrEmployeeTrainingEventHI
        Me.txtMiscellaneousExpense.EditType = JalnoRen.SasControls.EditTypes.Number
        Me.txtMiscellaneousExpense.FieldSequence = CType(1, Short)
        Me.txtMiscellaneousExpense.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtMiscellaneousExpense.LabelText = "Miscellaneous Expense"
        Me.txtMiscellaneousExpense.Location = New System.Drawing.Point(378, 111)
        Me.txtMiscellaneousExpense.MaxLength = 14
        Me.txtMiscellaneousExpense.Name = "txtMiscellaneousExpense"
        Me.txtMiscellaneousExpense.SasForm = Me
        Me.txtMiscellaneousExpense.SearchImage = JalnoRen.SasControls.SearchImages.Money
        Me.txtMiscellaneousExpense.Size = New System.Drawing.Size(314, 22)
        Me.txtMiscellaneousExpense.SuDataControl = Me.dcTraining
        Me.txtMiscellaneousExpense.TabIndex = 8
        Me.txtMiscellaneousExpense.TextBoxLocation = New System.Drawing.Point(180, 0)
        '
        'txtLodgingExpense
        '
        Me.txtLodgingExpense.DataFieldName = NortaNix.SU.Fields.LodgingExpenseAmount
        Me.txtLodgingExpense.DataTableName = NortaNix.SU.Tables.PrEmployeeTrainingEventHI
        Me.txtLodgingExpense.EditType = JalnoRen.SasControls.EditTypes.Number
        Me.txtLodgingExpense.FieldSequence = CType(1, Short)
        Me.txtLodgingExpense.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtLodgingExpense.LabelText = "Lodging Expense"
        Me.txtLodgingExpense.Location = New System.Drawing.Point(20, 89)
        Me.txtLodgingExpense.MaxLength = 14
        Me.txtLodgingExpense.Name = "txtLodgingExpense"
        Me.txtLodgingExpense.SasForm = Me
        Me.txtLodgingExpense.SearchImage = JalnoRen.SasControls.SearchImages.Money
        Me.txtLodgingExpense.Size = New System.Drawing.Size(314, 22)
        Me.txtLodgingExpense.SuDataControl = Me.dcTraining
        Me.txtLodgingExpense.TabIndex = 5
        Me.txtLodgingExpense.TextBoxLocation = New System.Drawing.Point(180, 0)
        '
        'txtFoodExpense
        '
        Me.txtFoodExpense.DataFieldName = NortaNix.SU.Fields.FoodExpenseAmount
        Me.txtFoodExpense.DataTableName = NortaNix.SU.Tables.PrEmployeeTrainingEventHI
        Me.txtFoodExpense.EditType = JalnoRen.SasControls.EditTypes.Number
        Me.txtFoodExpense.FieldSequence = CType(1, Short)
        Me.txtFoodExpense.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFoodExpense.LabelText = "Food Expense"
        Me.txtFoodExpense.Location = New System.Drawing.Point(378, 89)
        Me.txtFoodExpense.MaxLength = 14
        Me.txtFoodExpense.Name = "txtFoodExpense"
        Me.txtFoodExpense.SasForm = Me
        Me.txtFoodExpense.SearchImage = JalnoRen.SasControls.SearchImages.Money
        Me.txtFoodExpense.Size = New System.Drawing.Size(314, 22)
        Me.txtFoodExpense.SuDataControl = Me.dcTraining
        Me.txtFoodExpense.TabIndex = 6
        Me.txtFoodExpense.TextBoxLocation = New System.Drawing.Point(180, 0)
        '
        'chkAirTransportationExpense
        '
        Me.chkAirTransportationExpense.DataFieldName = NortaNix.SU.Fields.AirTransportationExpenseAmount
        Me.chkAirTransportationExpense.DataTableName = NortaNix.SU.Tables.PrEmployeeTrainingEventHI
        Me.chkAirTransportationExpense.EditType = JalnoRen.SasControls.EditTypes.Number
        Me.chkAirTransportationExpense.FieldSequence = CType(1, Short)
        Me.chkAirTransportationExpense.LabelLocation = New System.Drawing.Point(0, 0)
        Me.chkAirTransportationExpense.LabelText = "Air Transportation Expense"
        Me.chkAirTransportationExpense.Location = New System.Drawing.Point(20, 67)
        Me.chkAirTransportationExpense.MaxLength = 14
        Me.chkAirTransportationExpense.Name = "chkAirTransportationExpense"
        Me.chkAirTransportationExpense.SasForm = Me
        Me.chkAirTransportationExpense.SearchImage = JalnoRen.SasControls.SearchImages.Money
        Me.chkAirTransportationExpense.Size = New System.Drawing.Size(314, 22)
        Me.chkAirTransportationExpense.SuDataControl = Me.dcTraining
        Me.chkAirTransportationExpense.TabIndex = 3
        Me.chkAirTransportationExpense.TextBoxLocation = New System.Drawing.Point(180, 0)
        '
        'txtGroundTransportationExpense
        '
        Me.txtGroundTransportationExpense.DataFieldName = NortaNix.SU.Fields.GroundTransportationExpenseAmount
        Me.txtGroundTransportationExpense.DataTableName = NortaNix.SU.Tables.PrEmployeeTrainingEventHI
        Me.txtGroundTransportationExpense.EditType = JalnoRen.SasControls.EditTypes.Number
        Me.txtGroundTransportationExpense.FieldSequence = CType(1, Short)
        Me.txtGroundTransportationExpense.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtGroundTransportationExpense.LabelText = "Ground Transportation Expense"
        Me.txtGroundTransportationExpense.Location = New System.Drawing.Point(378, 67)
        Me.txtGroundTransportationExpense.MaxLength = 14
        Me.txtGroundTransportationExpense.Name = "txtGroundTransportationExpense"
        Me.txtGroundTransportationExpense.SasForm = Me
        Me.txtGroundTransportationExpense.SearchImage = JalnoRen.SasControls.SearchImages.Money
        Me.txtGroundTransportationExpense.Size = New System.Drawing.Size(314, 22)
        Me.txtGroundTransportationExpense.SuDataControl = Me.dcTraining
        Me.txtGroundTransportationExpense.TabIndex = 4
        Me.txtGroundTransportationExpense.TextBoxLocation = New System.Drawing.Point(180, 0)
        '
        'chkTrainingEventAttended
        '
        Appearance1.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Me.chkTrainingEventAttended.Appearance = Appearance1
        Me.chkTrainingEventAttended.DataFieldName = NortaNix.SU.Fields.TrainingEventAttendedIndicator
        Me.chkTrainingEventAttended.DataTableName = NortaNix.SU.Tables.PrEmployeeTrainingEventHI
        Me.chkTrainingEventAttended.InSystemDataChangeFunctions = False
        Me.chkTrainingEventAttended.Location = New System.Drawing.Point(20, 45)
        Me.chkTrainingEventAttended.Name = "chkTrainingEventAttended"
        Me.chkTrainingEventAttended.Size = New System.Drawing.Size(194, 22)
        Me.chkTrainingEventAttended.SuDataControl = Me.dcTraining
        Me.chkTrainingEventAttended.TabIndex = 1
        Me.chkTrainingEventAttended.Text = "Training Event Attended"
        '
        'txtTrainingComments
        '
        Me.txtTrainingComments.DataFieldName = NortaNix.SU.Fields.Comments
        Me.txtTrainingComments.DataTableName = NortaNix.SU.Tables.PrEmployeeTrainingEventHI
        Me.txtTrainingComments.FieldSequence = CType(2, Short)
        Me.txtTrainingComments.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtTrainingComments.LabelText = "Comments"
        Me.txtTrainingComments.Location = New System.Drawing.Point(20, 133)
        Me.txtTrainingComments.MaxLength = 255
        Me.txtTrainingComments.MultiLine = True
        Me.txtTrainingComments.Name = "txtTrainingComments"
        Me.txtTrainingComments.OverrideHelpTopic = "CSH-HR_Employees_Trainings_Comments_Field.htm"
        Me.txtTrainingComments.SasForm = Me
        Me.txtTrainingComments.SearchImage = JalnoRen.SasControls.SearchImages.Number
        Me.txtTrainingComments.Size = New System.Drawing.Size(759, 49)
        Me.txtTrainingComments.SuDataControl = Me.dcTraining
        Me.txtTrainingComments.TabIndex = 9
        Me.txtTrainingComments.TextBoxLocation = New System.Drawing.Point(180, 0)
        Me.txtTrainingComments.TextScrollBars = System.Windows.Forms.ScrollBars.Vertical
        '
        'txtMileage
        '
        Me.txtMileage.AllowDecimals = False
        Me.txtMileage.DataFieldName = NortaNix.SU.Fields.MileageAmount
        Me.txtMileage.DataTableName = NortaNix.SU.Tables.PrEmployeeTrainingEventHI
        Me.txtMileage.EditType = JalnoRen.SasControls.EditTypes.Number
        Me.txtMileage.FieldSequence = CType(1, Short)
        Me.txtMileage.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtMileage.LabelText = "Mileage"
        Me.txtMileage.Location = New System.Drawing.Point(378, 45)
        Me.txtMileage.Maximum = New Decimal(New Integer() {32767, 0, 0, 0})
        Me.txtMileage.MaxLength = 5
        Me.txtMileage.Name = "txtMileage"
        Me.txtMileage.SasForm = Me
        Me.txtMileage.SearchImage = JalnoRen.SasControls.SearchImages.Money
        Me.txtMileage.Size = New System.Drawing.Size(287, 22)
        Me.txtMileage.SuDataControl = Me.dcTraining
        Me.txtMileage.TabIndex = 2
        Me.txtMileage.TextBoxLocation = New System.Drawing.Point(180, 0)
        '
        'txtTrainingEventKey
        '
        Me.txtTrainingEventKey.DataFieldName = NortaNix.SU.Fields.PrTrainingEventKey
        Me.txtTrainingEventKey.DataTableName = NortaNix.SU.Tables.PrEmployeeTrainingEventHI
        Me.txtTrainingEventKey.EditType = JalnoRen.SasControls.EditTypes.DescriptionOnly
        Me.txtTrainingEventKey.FieldSequence = CType(4, Short)
        Me.txtTrainingEventKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtTrainingEventKey.LabelText = "Training Event Description"
        Me.txtTrainingEventKey.Location = New System.Drawing.Point(20, 21)
        Me.txtTrainingEventKey.MaxLength = 40
        Me.txtTrainingEventKey.Name = "txtTrainingEventKey"
        Me.txtTrainingEventKey.Required = True
        Me.txtTrainingEventKey.SasForm = Me
        Me.txtTrainingEventKey.Size = New System.Drawing.Size(533, 24)
        Me.txtTrainingEventKey.SuDataControl = Me.dcTraining
        Me.txtTrainingEventKey.TabIndex = 0
        Me.txtTrainingEventKey.TextBoxLocation = New System.Drawing.Point(180, 0)
        Me.txtTrainingEventKey.txtEntryValue = CType(resources.GetObject("txtTrainingEventKey.txtEntryValue"), Object)
        '
        'grdTrainingEvents
        '
        Me.grdTrainingEvents.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdTrainingEvents.DataTableName = NortaNix.SU.Tables.PrEmployeeTrainingEventHI
        Me.grdTrainingEvents.DataView = Nothing
        Me.grdTrainingEvents.Editable = JalnoRen.SasControls.GridEditOptions.AllowAdd
        Me.grdTrainingEvents.EditableGrid = False
        Me.grdTrainingEvents.GridStyle = JalnoRen.SasControls.SuGrid.GridStyles.MultiLineDisplay
        Me.grdTrainingEvents.ImageList = Me.imgList
        Me.grdTrainingEvents.Location = New System.Drawing.Point(0, 186)
        Me.grdTrainingEvents.Name = "grdTrainingEvents"
        Me.grdTrainingEvents.PrimaryKeyFieldName = NortaNix.SU.Fields.PrEmployeeTrainingEventHI
        Me.grdTrainingEvents.Size = New System.Drawing.Size(922, 415)
        Me.grdTrainingEvents.SuDataControl = Me.dcTraining
        Me.grdTrainingEvents.TabIndex = 10
        Me.grdTrainingEvents.Text = "Training Events"
        '
        'tpWages
        '
        Me.tpWages.Controls.Add(Me.splWages)
        Me.tpWages.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpWages.Name = "tpWages"
        Me.tpWages.Size = New System.Drawing.Size(918, 598)
        '
        'splWages
        '
        Me.splWages.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splWages.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splWages.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.splWages.Location = New System.Drawing.Point(0, 0)
        Me.splWages.Name = "splWages"
        Me.splWages.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splWages.Panel1
        '
        Me.splWages.Panel1.Controls.Add(Me.splWagesTop)
        '
        'splWages.Panel2
        '
        Me.splWages.Panel2.Controls.Add(Me.splWagesBottom)
        Me.splWages.SasForm = Nothing
        Me.splWages.Size = New System.Drawing.Size(918, 598)
        Me.splWages.SplitterDistance = 307
        Me.splWages.TabIndex = 0
        Me.splWages.TabStop = False
        '
        'splWagesTop
        '
        Me.splWagesTop.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splWagesTop.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splWagesTop.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.splWagesTop.Location = New System.Drawing.Point(0, 0)
        Me.splWagesTop.Name = "splWagesTop"
        '
        'splWagesTop.Panel1
        '
        Me.splWagesTop.Panel1.Controls.Add(Me.panWages)
        '
        'splWagesTop.Panel2
        '
        Me.splWagesTop.Panel2.Controls.Add(Me.tcWages)
        Me.splWagesTop.SasForm = Nothing
        Me.splWagesTop.Size = New System.Drawing.Size(918, 307)
        Me.splWagesTop.SplitterDistance = 561
        Me.splWagesTop.TabIndex = 0
        Me.splWagesTop.TabStop = False
        '
        'panWages
        '
        Me.panWages.AutoScroll = True
        Me.panWages.AutoScrollMinSize = New System.Drawing.Size(514, 292)
        Me.panWages.Controls.Add(Me.txtTotalHours)
        Me.panWages.Controls.Add(Me.chkPayRateSameAsPrimaryPayCode)
        Me.panWages.Controls.Add(Me.txtHoursPerDay)
        Me.panWages.Controls.Add(Me.txtWageComments)
        Me.panWages.Controls.Add(Me.txtAbsencePerDay)
        Me.panWages.Controls.Add(Me.txtCheckDescription)
        Me.panWages.Controls.Add(Me.txtAdditionalDays)
        Me.panWages.Controls.Add(Me.txtStartDate)
        Me.panWages.Controls.Add(Me.txtRegularDays)
        Me.panWages.Controls.Add(Me.txtFiscalYearEnd)
        Me.panWages.Controls.Add(Me.txtPercentOfDeductions)
        Me.panWages.Controls.Add(Me.txtTotalContract)
        Me.panWages.Controls.Add(Me.txtCheckSequence)
        Me.panWages.Controls.Add(Me.chkWageActive)
        Me.panWages.Controls.Add(Me.txtWageCheckingAccountKey)
        Me.panWages.Controls.Add(Me.txtPayCodeKey)
        Me.panWages.Controls.Add(Me.txtWagePayGroupKey)
        Me.panWages.Controls.Add(Me.txtContractBalance)
        Me.panWages.Controls.Add(Me.chkPrimaryPayCode)
        Me.panWages.Controls.Add(Me.txtTotalPayments)
        Me.panWages.Controls.Add(Me.txtPayRate)
        Me.panWages.Controls.Add(Me.txtRemainingPayments)
        Me.panWages.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panWages.Location = New System.Drawing.Point(0, 0)
        Me.panWages.Name = "panWages"
        Me.panWages.Size = New System.Drawing.Size(557, 303)
        Me.panWages.TabIndex = 0
        '
        'txtTotalHours
        '
        Me.txtTotalHours.AllowComma = False
        Me.txtTotalHours.AllowNegatives = False
        Me.txtTotalHours.DataFieldName = NortaNix.SU.Fields.TotalHours
        Me.txtTotalHours.DataTableName = NortaNix.SU.Tables.PrEmployeePay
        Me.txtTotalHours.Decimals = CType(4, Byte)
        Me.txtTotalHours.EditType = JalnoRen.SasControls.EditTypes.Number
        Me.txtTotalHours.FieldSequence = CType(14, Short)
        Me.txtTotalHours.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtTotalHours.LabelText = "Total Hours"
        Me.txtTotalHours.Location = New System.Drawing.Point(262, 71)
        Me.txtTotalHours.MaxLength = 8
        Me.txtTotalHours.Name = "txtTotalHours"
        Me.txtTotalHours.SasForm = Me
        Me.txtTotalHours.SearchImage = JalnoRen.SasControls.SearchImages.Number
        Me.txtTotalHours.Size = New System.Drawing.Size(233, 22)
        Me.txtTotalHours.SuDataControl = Me.dcWages
        Me.txtTotalHours.TabIndex = 14
        Me.txtTotalHours.TextBoxLocation = New System.Drawing.Point(120, 0)
        '
        'chkPayRateSameAsPrimaryPayCode
        '
        Appearance6.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance6.TextHAlignAsString = "Left"
        Appearance6.TextVAlignAsString = "Middle"
        Me.chkPayRateSameAsPrimaryPayCode.Appearance = Appearance6
        Me.chkPayRateSameAsPrimaryPayCode.DataFieldName = NortaNix.SU.Fields.UsePrimaryCode
        Me.chkPayRateSameAsPrimaryPayCode.DataTableName = NortaNix.SU.Tables.PrEmployeePay
        Me.chkPayRateSameAsPrimaryPayCode.InSystemDataChangeFunctions = False
        Me.chkPayRateSameAsPrimaryPayCode.Location = New System.Drawing.Point(9, 202)
        Me.chkPayRateSameAsPrimaryPayCode.Name = "chkPayRateSameAsPrimaryPayCode"
        Me.chkPayRateSameAsPrimaryPayCode.Required = False
        Me.chkPayRateSameAsPrimaryPayCode.Size = New System.Drawing.Size(135, 25)
        Me.chkPayRateSameAsPrimaryPayCode.SuDataControl = Me.dcWages
        Me.chkPayRateSameAsPrimaryPayCode.TabIndex = 10
        Me.chkPayRateSameAsPrimaryPayCode.Text = "Pay Rate Same as Primary Pay Code"
        Me.chkPayRateSameAsPrimaryPayCode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtHoursPerDay
        '
        Me.txtHoursPerDay.AllowComma = False
        Me.txtHoursPerDay.AllowNegatives = False
        Me.txtHoursPerDay.DataFieldName = NortaNix.SU.Fields.HoursPerDay
        Me.txtHoursPerDay.DataTableName = NortaNix.SU.Tables.PrEmployeePay
        Me.txtHoursPerDay.Decimals = CType(4, Byte)
        Me.txtHoursPerDay.EditType = JalnoRen.SasControls.EditTypes.Number
        Me.txtHoursPerDay.FieldSequence = CType(14, Short)
        Me.txtHoursPerDay.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtHoursPerDay.LabelText = "Hours Per Day"
        Me.txtHoursPerDay.Location = New System.Drawing.Point(262, 227)
        Me.txtHoursPerDay.Maximum = New Decimal(New Integer() {24, 0, 0, 0})
        Me.txtHoursPerDay.MaxLength = 8
        Me.txtHoursPerDay.Name = "txtHoursPerDay"
        Me.txtHoursPerDay.SasForm = Me
        Me.txtHoursPerDay.SearchImage = JalnoRen.SasControls.SearchImages.Number
        Me.txtHoursPerDay.Size = New System.Drawing.Size(233, 22)
        Me.txtHoursPerDay.SuDataControl = Me.dcWages
        Me.txtHoursPerDay.TabIndex = 21
        Me.txtHoursPerDay.TextBoxLocation = New System.Drawing.Point(120, 0)
        '
        'txtWageComments
        '
        Me.txtWageComments.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtWageComments.DataFieldName = NortaNix.SU.Fields.Comments
        Me.txtWageComments.DataTableName = NortaNix.SU.Tables.PrEmployeePay
        Me.txtWageComments.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtWageComments.LabelPosition = JalnoRen.SasControls.LabelPositions.Top
        Me.txtWageComments.LabelText = "Comments"
        Me.txtWageComments.Location = New System.Drawing.Point(9, 250)
        Me.txtWageComments.MaxLength = 1000
        Me.txtWageComments.MultiLine = True
        Me.txtWageComments.Name = "txtWageComments"
        Me.txtWageComments.SasForm = Me
        Me.txtWageComments.SearchImage = JalnoRen.SasControls.SearchImages.Number
        Me.txtWageComments.Size = New System.Drawing.Size(545, 48)
        Me.txtWageComments.SuDataControl = Me.dcWages
        Me.txtWageComments.TabIndex = 12
        Me.txtWageComments.TextBoxLocation = New System.Drawing.Point(0, 22)
        Me.txtWageComments.TextScrollBars = System.Windows.Forms.ScrollBars.Vertical
        '
        'txtAbsencePerDay
        '
        Me.txtAbsencePerDay.DataFieldName = NortaNix.SU.Fields.AbsencePerDayAmount
        Me.txtAbsencePerDay.DataTableName = NortaNix.SU.Tables.PrEmployeePay
        Me.txtAbsencePerDay.Decimals = CType(4, Byte)
        Me.txtAbsencePerDay.EditType = JalnoRen.SasControls.EditTypes.Number
        Me.txtAbsencePerDay.FieldSequence = CType(14, Short)
        Me.txtAbsencePerDay.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtAbsencePerDay.LabelText = "Absence Per Day"
        Me.txtAbsencePerDay.Location = New System.Drawing.Point(262, 205)
        Me.txtAbsencePerDay.MaxLength = 14
        Me.txtAbsencePerDay.Name = "txtAbsencePerDay"
        Me.txtAbsencePerDay.SasForm = Me
        Me.txtAbsencePerDay.SearchImage = JalnoRen.SasControls.SearchImages.Number
        Me.txtAbsencePerDay.Size = New System.Drawing.Size(233, 22)
        Me.txtAbsencePerDay.SuDataControl = Me.dcWages
        Me.txtAbsencePerDay.TabIndex = 20
        Me.txtAbsencePerDay.TextBoxLocation = New System.Drawing.Point(120, 0)
        '
        'txtCheckDescription
        '
        Me.txtCheckDescription.DataFieldName = NortaNix.SU.Fields.CheckDescription
        Me.txtCheckDescription.DataTableName = NortaNix.SU.Tables.PrEmployeePay
        Me.txtCheckDescription.FieldSequence = CType(14, Short)
        Me.txtCheckDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCheckDescription.LabelText = "Check Description"
        Me.txtCheckDescription.Location = New System.Drawing.Point(9, 69)
        Me.txtCheckDescription.MaxLength = 15
        Me.txtCheckDescription.Name = "txtCheckDescription"
        Me.txtCheckDescription.Required = True
        Me.txtCheckDescription.SasForm = Me
        Me.txtCheckDescription.SearchImage = JalnoRen.SasControls.SearchImages.Number
        Me.txtCheckDescription.Size = New System.Drawing.Size(256, 22)
        Me.txtCheckDescription.SuDataControl = Me.dcWages
        Me.txtCheckDescription.TabIndex = 4
        Me.txtCheckDescription.TextBoxLocation = New System.Drawing.Point(120, 0)
        '
        'txtAdditionalDays
        '
        Me.txtAdditionalDays.AllowComma = False
        Me.txtAdditionalDays.AllowNegatives = False
        Me.txtAdditionalDays.DataFieldName = NortaNix.SU.Fields.AdditionalDaysAmount
        Me.txtAdditionalDays.DataTableName = NortaNix.SU.Tables.PrEmployeePay
        Me.txtAdditionalDays.Decimals = CType(4, Byte)
        Me.txtAdditionalDays.EditType = JalnoRen.SasControls.EditTypes.Number
        Me.txtAdditionalDays.FieldSequence = CType(14, Short)
        Me.txtAdditionalDays.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtAdditionalDays.LabelText = "Additional Days"
        Me.txtAdditionalDays.Location = New System.Drawing.Point(262, 183)
        Me.txtAdditionalDays.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.txtAdditionalDays.MaxLength = 8
        Me.txtAdditionalDays.Name = "txtAdditionalDays"
        Me.txtAdditionalDays.SasForm = Me
        Me.txtAdditionalDays.SearchImage = JalnoRen.SasControls.SearchImages.Number
        Me.txtAdditionalDays.Size = New System.Drawing.Size(233, 22)
        Me.txtAdditionalDays.SuDataControl = Me.dcWages
        Me.txtAdditionalDays.TabIndex = 19
        Me.txtAdditionalDays.TextBoxLocation = New System.Drawing.Point(120, 0)
        '
        'txtStartDate
        '
        Me.txtStartDate.DataFieldName = NortaNix.SU.Fields.StartDate
        Me.txtStartDate.DataTableName = NortaNix.SU.Tables.PrEmployeePay
        Me.txtStartDate.FieldSequence = CType(4, Short)
        Me.txtStartDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtStartDate.LabelText = "Start Date"
        Me.txtStartDate.Location = New System.Drawing.Point(9, 91)
        Me.txtStartDate.Name = "txtStartDate"
        Me.txtStartDate.SasForm = Me
        Me.txtStartDate.Size = New System.Drawing.Size(233, 23)
        Me.txtStartDate.SuDataControl = Me.dcWages
        Me.txtStartDate.TabIndex = 5
        Me.txtStartDate.TextBoxLocation = New System.Drawing.Point(120, 0)
        '
        'txtRegularDays
        '
        Me.txtRegularDays.AllowComma = False
        Me.txtRegularDays.AllowNegatives = False
        Me.txtRegularDays.DataFieldName = NortaNix.SU.Fields.RegularDaysAmount
        Me.txtRegularDays.DataTableName = NortaNix.SU.Tables.PrEmployeePay
        Me.txtRegularDays.Decimals = CType(4, Byte)
        Me.txtRegularDays.EditType = JalnoRen.SasControls.EditTypes.Number
        Me.txtRegularDays.FieldSequence = CType(14, Short)
        Me.txtRegularDays.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtRegularDays.LabelText = "Regular Days"
        Me.txtRegularDays.Location = New System.Drawing.Point(262, 161)
        Me.txtRegularDays.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.txtRegularDays.MaxLength = 8
        Me.txtRegularDays.Name = "txtRegularDays"
        Me.txtRegularDays.SasForm = Me
        Me.txtRegularDays.SearchImage = JalnoRen.SasControls.SearchImages.Number
        Me.txtRegularDays.Size = New System.Drawing.Size(233, 22)
        Me.txtRegularDays.SuDataControl = Me.dcWages
        Me.txtRegularDays.TabIndex = 18
        Me.txtRegularDays.TextBoxLocation = New System.Drawing.Point(120, 0)
        '
        'txtFiscalYearEnd
        '
        Me.txtFiscalYearEnd.AllowComma = False
        Me.txtFiscalYearEnd.AllowDecimals = False
        Me.txtFiscalYearEnd.AllowNegatives = False
        Me.txtFiscalYearEnd.AllowZeros = False
        Me.txtFiscalYearEnd.CompositeKey = True
        Me.txtFiscalYearEnd.DataFieldName = NortaNix.SU.Fields.PrFiscalYearEnd
        Me.txtFiscalYearEnd.DataTableName = NortaNix.SU.Tables.PrEmployeePay
        Me.txtFiscalYearEnd.EditType = JalnoRen.SasControls.EditTypes.Number
        Me.txtFiscalYearEnd.IDColumn = True
        Me.txtFiscalYearEnd.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFiscalYearEnd.LabelText = "Fiscal Year End"
        Me.txtFiscalYearEnd.Location = New System.Drawing.Point(9, 47)
        Me.txtFiscalYearEnd.Maximum = New Decimal(New Integer() {2030, 0, 0, 0})
        Me.txtFiscalYearEnd.MaxLength = 4
        Me.txtFiscalYearEnd.Minimum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.txtFiscalYearEnd.Name = "txtFiscalYearEnd"
        Me.txtFiscalYearEnd.Required = True
        Me.txtFiscalYearEnd.SasForm = Me
        Me.txtFiscalYearEnd.SearchImage = JalnoRen.SasControls.SearchImages.Number
        Me.txtFiscalYearEnd.Size = New System.Drawing.Size(188, 22)
        Me.txtFiscalYearEnd.SuDataControl = Me.dcWages
        Me.txtFiscalYearEnd.TabIndex = 3
        Me.txtFiscalYearEnd.TextBoxLocation = New System.Drawing.Point(120, 0)
        '
        'txtPercentOfDeductions
        '
        Me.txtPercentOfDeductions.AllowComma = False
        Me.txtPercentOfDeductions.AllowNegatives = False
        Me.txtPercentOfDeductions.DataFieldName = NortaNix.SU.Fields.PercentOfDeductionsAmount
        Me.txtPercentOfDeductions.DataTableName = NortaNix.SU.Tables.PrEmployeePay
        Me.txtPercentOfDeductions.Decimals = CType(4, Byte)
        Me.txtPercentOfDeductions.EditType = JalnoRen.SasControls.EditTypes.Number
        Me.txtPercentOfDeductions.FieldSequence = CType(14, Short)
        Me.txtPercentOfDeductions.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPercentOfDeductions.LabelText = "Percent of Deductions"
        Me.txtPercentOfDeductions.Location = New System.Drawing.Point(262, 139)
        Me.txtPercentOfDeductions.Maximum = New Decimal(New Integer() {999999, 0, 0, 262144})
        Me.txtPercentOfDeductions.MaxLength = 8
        Me.txtPercentOfDeductions.Name = "txtPercentOfDeductions"
        Me.txtPercentOfDeductions.SasForm = Me
        Me.txtPercentOfDeductions.SearchImage = JalnoRen.SasControls.SearchImages.Number
        Me.txtPercentOfDeductions.Size = New System.Drawing.Size(233, 22)
        Me.txtPercentOfDeductions.SuDataControl = Me.dcWages
        Me.txtPercentOfDeductions.TabIndex = 17
        Me.txtPercentOfDeductions.TextBoxLocation = New System.Drawing.Point(120, 0)
        '
        'txtTotalContract
        '
        Me.txtTotalContract.DataFieldName = NortaNix.SU.Fields.TotalContractAmount
        Me.txtTotalContract.DataTableName = NortaNix.SU.Tables.PrEmployeePay
        Me.txtTotalContract.EditType = JalnoRen.SasControls.EditTypes.Number
        Me.txtTotalContract.FieldSequence = CType(14, Short)
        Me.txtTotalContract.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtTotalContract.LabelText = "Total Contract"
        Me.txtTotalContract.Location = New System.Drawing.Point(9, 114)
        Me.txtTotalContract.MaxLength = 14
        Me.txtTotalContract.Name = "txtTotalContract"
        Me.txtTotalContract.SasForm = Me
        Me.txtTotalContract.SearchImage = JalnoRen.SasControls.SearchImages.Number
        Me.txtTotalContract.Size = New System.Drawing.Size(233, 22)
        Me.txtTotalContract.SuDataControl = Me.dcWages
        Me.txtTotalContract.TabIndex = 6
        Me.txtTotalContract.TextBoxLocation = New System.Drawing.Point(120, 0)
        '
        'txtCheckSequence
        '
        Me.txtCheckSequence.AllowComma = False
        Me.txtCheckSequence.AllowDecimals = False
        Me.txtCheckSequence.AllowNegatives = False
        Me.txtCheckSequence.AllowZeros = False
        Me.txtCheckSequence.DataFieldName = NortaNix.SU.Fields.CheckSequence
        Me.txtCheckSequence.DataTableName = NortaNix.SU.Tables.PrEmployeePay
        Me.txtCheckSequence.DefaultText = "1"
        Me.txtCheckSequence.EditType = JalnoRen.SasControls.EditTypes.Number
        Me.txtCheckSequence.FieldSequence = CType(14, Short)
        Me.txtCheckSequence.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCheckSequence.LabelText = "Check Sequence"
        Me.txtCheckSequence.Location = New System.Drawing.Point(262, 117)
        Me.txtCheckSequence.MaxLength = 2
        Me.txtCheckSequence.Name = "txtCheckSequence"
        Me.txtCheckSequence.Required = True
        Me.txtCheckSequence.SasForm = Me
        Me.txtCheckSequence.SearchImage = JalnoRen.SasControls.SearchImages.Number
        Me.txtCheckSequence.Size = New System.Drawing.Size(182, 22)
        Me.txtCheckSequence.SuDataControl = Me.dcWages
        Me.txtCheckSequence.TabIndex = 16
        Me.txtCheckSequence.TextBoxLocation = New System.Drawing.Point(120, 0)
        '
        'chkWageActive
        '
        Appearance3.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance3.TextHAlignAsString = "Left"
        Appearance3.TextVAlignAsString = "Middle"
        Me.chkWageActive.Appearance = Appearance3
        Me.chkWageActive.DataFieldName = NortaNix.SU.Fields.ActiveIndicator
        Me.chkWageActive.DataTableName = NortaNix.SU.Tables.PrEmployeePay
        Me.chkWageActive.InSystemDataChangeFunctions = False
        Me.chkWageActive.Location = New System.Drawing.Point(291, 23)
        Me.chkWageActive.Name = "chkWageActive"
        Me.chkWageActive.Size = New System.Drawing.Size(60, 20)
        Me.chkWageActive.SuDataControl = Me.dcWages
        Me.chkWageActive.TabIndex = 1
        Me.chkWageActive.Text = "Active"
        Me.chkWageActive.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtWageCheckingAccountKey
        '
        Me.txtWageCheckingAccountKey.DataFieldName = NortaNix.SU.Fields.PrCheckingAccountKey
        Me.txtWageCheckingAccountKey.DataTableName = NortaNix.SU.Tables.PrEmployeePay
        Me.txtWageCheckingAccountKey.FieldSequence = CType(7, Short)
        Me.txtWageCheckingAccountKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtWageCheckingAccountKey.LabelText = "Checking Account ID"
        Me.txtWageCheckingAccountKey.Location = New System.Drawing.Point(262, 93)
        Me.txtWageCheckingAccountKey.MaxLength = 0
        Me.txtWageCheckingAccountKey.Name = "txtWageCheckingAccountKey"
        Me.txtWageCheckingAccountKey.Required = True
        Me.txtWageCheckingAccountKey.SasForm = Me
        Me.txtWageCheckingAccountKey.Size = New System.Drawing.Size(282, 24)
        Me.txtWageCheckingAccountKey.SuDataControl = Me.dcWages
        Me.txtWageCheckingAccountKey.TabIndex = 15
        Me.txtWageCheckingAccountKey.TextBoxLocation = New System.Drawing.Point(120, 0)
        Me.txtWageCheckingAccountKey.txtEntryValue = CType(resources.GetObject("txtWageCheckingAccountKey.txtEntryValue"), Object)
        '
        'txtPayCodeKey
        '
        Me.txtPayCodeKey.AllowInvalidID = False
        Me.txtPayCodeKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtPayCodeKey.CompositeKey = True
        Me.txtPayCodeKey.DataFieldName = NortaNix.SU.Fields.PrPayCodeKey
        Me.txtPayCodeKey.DataTableName = NortaNix.SU.Tables.PrEmployeePay
        Me.txtPayCodeKey.EditType = JalnoRen.SasControls.EditTypes.Text
        Me.txtPayCodeKey.IDColumn = True
        Me.txtPayCodeKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPayCodeKey.LabelText = "Pay Code ID"

    End Sub

End Class
