Partial Public Class frmPrEmployees
    Inherits JalnoRen.GUI.frmPrMaint

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart11()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrEmployees))
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab3 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab4 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.txtPayCodeKey.Location = New System.Drawing.Point(9, 23)
        Me.txtPayCodeKey.MaxLength = 10
        Me.txtPayCodeKey.Name = "txtPayCodeKey"
        Me.txtPayCodeKey.Required = True
        Me.txtPayCodeKey.SasForm = Me
        Me.txtPayCodeKey.Size = New System.Drawing.Size(282, 24)
        Me.txtPayCodeKey.SuDataControl = Me.dcWages
        Me.txtPayCodeKey.TabIndex = 0
        Me.txtPayCodeKey.TextBoxLocation = New System.Drawing.Point(120, 0)
        Me.txtPayCodeKey.txtEntryValue = CType(resources.GetObject("txtPayCodeKey.txtEntryValue"), Object)
        Me.txtWagePayGroupKey.DataFieldName = NortaNix.SU.Fields.PAY_GROUP_KEY
        Me.txtWagePayGroupKey.DataTableName = NortaNix.SU.Tables.EMPLOYEE_WAGES
        Me.txtWagePayGroupKey.EditType = JalnoRen.SasControls.EditTypes.ComboEntry
        Me.txtWagePayGroupKey.FieldSequence = CType(9, Short)
        Me.txtWagePayGroupKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtWagePayGroupKey.LabelText = "Pay Group ID"
        Me.txtWagePayGroupKey.Location = New System.Drawing.Point(262, 47)
        Me.txtWagePayGroupKey.MaxLength = 30
        Me.txtWagePayGroupKey.Name = "txtWagePayGroupKey"
        Me.txtWagePayGroupKey.Required = True
        Me.txtWagePayGroupKey.SasForm = Me
        Me.txtWagePayGroupKey.Size = New System.Drawing.Size(282, 24)
        Me.txtWagePayGroupKey.SuDataControl = Me.dcWages
        Me.txtWagePayGroupKey.TabIndex = 13
        Me.txtWagePayGroupKey.TextBoxLocation = New System.Drawing.Point(120, 0)
        Me.txtWagePayGroupKey.txtEntryValue = CType(resources.GetObject("txtWagePayGroupKey.txtEntryValue"), Object)
        Me.txtContractBalance.DataFieldName = NortaNix.SU.Fields.CONTRACT_BALANCE
        Me.txtContractBalance.DataTableName = NortaNix.SU.Tables.EMPLOYEE_WAGES
        Me.txtContractBalance.EditType = JalnoRen.SasControls.EditTypes.CurrencyNillable
        Me.txtContractBalance.FieldSequence = CType(14, Short)
        Me.txtContractBalance.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtContractBalance.LabelText = "Contract Balance"
        Me.txtContractBalance.Location = New System.Drawing.Point(9, 136)
        Me.txtContractBalance.MaxLength = 14
        Me.txtContractBalance.Name = "txtContractBalance"
        Me.txtContractBalance.SasForm = Me
        Me.txtContractBalance.SearchImage = JalnoRen.SasControls.SearchImages.None
        Me.txtContractBalance.Size = New System.Drawing.Size(233, 22)
        Me.txtContractBalance.SuDataControl = Me.dcWages
        Me.txtContractBalance.TabIndex = 7
        Me.txtContractBalance.TextBoxLocation = New System.Drawing.Point(120, 0)
        Appearance2.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance2.TextHAlignAsString = "Left"
        Appearance2.TextVAlignAsString = "Middle"
        Me.chkPrimaryPayCode.Appearance = Appearance2
        Me.chkPrimaryPayCode.DataFieldName = NortaNix.SU.Fields.PRIMARY_PAY_CODE
        Me.chkPrimaryPayCode.DataTableName = NortaNix.SU.Tables.EMPLOYEE_WAGES
        Me.chkPrimaryPayCode.InSystemDataChangeFunctions = False
        Me.chkPrimaryPayCode.Location = New System.Drawing.Point(371, 23)
        Me.chkPrimaryPayCode.Name = "chkPrimaryPayCode"
        Me.chkPrimaryPayCode.Required = False
        Me.chkPrimaryPayCode.Size = New System.Drawing.Size(133, 20)
        Me.chkPrimaryPayCode.SuDataControl = Me.dcWages
        Me.chkPrimaryPayCode.TabIndex = 2
        Me.chkPrimaryPayCode.Text = "Primary Pay Code"
        Me.chkPrimaryPayCode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.txtTotalPayments.DataFieldName = NortaNix.SU.Fields.TOTAL_PAYMENTS
        Me.txtTotalPayments.DataTableName = NortaNix.SU.Tables.EMPLOYEE_WAGES
        Me.txtTotalPayments.Decimals = CType(4, Byte)
        Me.txtTotalPayments.EditType = JalnoRen.SasControls.EditTypes.CurrencyNillable
        Me.txtTotalPayments.FieldSequence = CType(14, Short)
        Me.txtTotalPayments.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtTotalPayments.LabelText = "Total Payments"
        Me.txtTotalPayments.Location = New System.Drawing.Point(9, 158)
        Me.txtTotalPayments.MaxLength = 14
        Me.txtTotalPayments.Name = "txtTotalPayments"
        Me.txtTotalPayments.SasForm = Me
        Me.txtTotalPayments.SearchImage = JalnoRen.SasControls.SearchImages.None
        Me.txtTotalPayments.Size = New System.Drawing.Size(233, 22)
        Me.txtTotalPayments.SuDataControl = Me.dcWages
        Me.txtTotalPayments.TabIndex = 8
        Me.txtTotalPayments.TextBoxLocation = New System.Drawing.Point(120, 0)
        Me.txtPayRate.DataFieldName = NortaNix.SU.Fields.PAY_RATE
        Me.txtPayRate.DataTableName = NortaNix.SU.Tables.EMPLOYEE_WAGES
        Me.txtPayRate.Decimals = CType(4, Byte)
        Me.txtPayRate.EditType = JalnoRen.SasControls.EditTypes.CurrencyNillable
        Me.txtPayRate.FieldSequence = CType(14, Short)
        Me.txtPayRate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPayRate.LabelText = "Pay Rate"
        Me.txtPayRate.Location = New System.Drawing.Point(9, 227)
        Me.txtPayRate.MaxLength = 14
        Me.txtPayRate.Name = "txtPayRate"
        Me.txtPayRate.SasForm = Me
        Me.txtPayRate.SearchImage = JalnoRen.SasControls.SearchImages.None
        Me.txtPayRate.Size = New System.Drawing.Size(233, 22)
        Me.txtPayRate.SuDataControl = Me.dcWages
        Me.txtPayRate.TabIndex = 11
        Me.txtPayRate.TextBoxLocation = New System.Drawing.Point(120, 0)
        Me.txtRemainingPayments.DataFieldName = NortaNix.SU.Fields.REMAINING_PAYMENTS
        Me.txtRemainingPayments.DataTableName = NortaNix.SU.Tables.EMPLOYEE_WAGES
        Me.txtRemainingPayments.Decimals = CType(4, Byte)
        Me.txtRemainingPayments.EditType = JalnoRen.SasControls.EditTypes.CurrencyNillable
        Me.txtRemainingPayments.FieldSequence = CType(14, Short)
        Me.txtRemainingPayments.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtRemainingPayments.LabelText = "Remaining Payments"
        Me.txtRemainingPayments.Location = New System.Drawing.Point(9, 180)
        Me.txtRemainingPayments.MaxLength = 14
        Me.txtRemainingPayments.Name = "txtRemainingPayments"
        Me.txtRemainingPayments.SasForm = Me
        Me.txtRemainingPayments.SearchImage = JalnoRen.SasControls.SearchImages.None
        Me.txtRemainingPayments.Size = New System.Drawing.Size(233, 22)
        Me.txtRemainingPayments.SuDataControl = Me.dcWages
        Me.txtRemainingPayments.TabIndex = 9
        Me.txtRemainingPayments.TextBoxLocation = New System.Drawing.Point(120, 0)
        Me.tcWages.Controls.Add(Me.tpWagesShared)
        Me.tcWages.Controls.Add(Me.tpWageExpenseAccts)
        Me.tcWages.Controls.Add(Me.tpWageExpendedPR)
        Me.tcWages.Controls.Add(Me.tpWageNegotiations)
        Me.tcWages.Controls.Add(Me.tpWageIllinois)
        Me.tcWages.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tcWages.Location = New System.Drawing.Point(0, 0)
        Me.tcWages.Name = "tcWages"
        Me.tcWages.SharedControlsPage = Me.tpWagesShared
        Me.tcWages.Size = New System.Drawing.Size(349, 303)
        Me.tcWages.TabIndex = 0
        UltraTab1.Key = "ExpenseAccounts"
        UltraTab1.TabPage = Me.tpWageExpenseAccts
        UltraTab1.Text = "Expense Accounts"
        UltraTab2.Key = "ExpensedPayroll"
        UltraTab2.TabPage = Me.tpWageExpendedPR
        UltraTab2.Text = "Expensed Payroll"
        UltraTab3.Key = "Negotiations"
        UltraTab3.TabPage = Me.tpWageNegotiations
        UltraTab3.Text = "Negotiations"
        UltraTab4.Key = "IllinoisEIS"
        UltraTab4.TabPage = Me.tpWageIllinois
        UltraTab4.Text = "Illinois EIS"
        UltraTab4.Visible = False
        Me.tcWages.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab2, UltraTab3, UltraTab4})
        Me.tpWagesShared.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpWagesShared.Name = "tpWagesShared"
        Me.tpWagesShared.Size = New System.Drawing.Size(345, 277)
        Me.splWagesBottom.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splWagesBottom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splWagesBottom.Location = New System.Drawing.Point(0, 0)
        Me.splWagesBottom.Name = "splWagesBottom"
        Me.splWagesBottom.Panel1.Controls.Add(Me.splWagesList)
        Me.splWagesBottom.Panel2.Controls.Add(Me.grdWagesXref)
        Me.splWagesBottom.SasForm = Nothing
        Me.splWagesBottom.Size = New System.Drawing.Size(918, 287)
        Me.splWagesBottom.SplitterDistance = 457
        Me.splWagesBottom.TabIndex = 0
        Me.splWagesBottom.TabStop = False
        Me.splWagesList.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splWagesList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splWagesList.Location = New System.Drawing.Point(0, 0)
        Me.splWagesList.Name = "splWagesList"
        Me.splWagesList.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.splWagesList.Panel1.Controls.Add(Me.grdWages)
        Me.splWagesList.Panel2Collapsed = True
        Me.splWagesList.SasForm = Nothing
        Me.splWagesList.Size = New System.Drawing.Size(457, 287)
        Me.splWagesList.SplitterDistance = 160
        Me.splWagesList.TabIndex = 0
        Me.splWagesList.TabStop = False
        Me.grdWages.AllowFiltering = True
        Me.grdWages.BatchKeyFieldName = NortaNix.SU.Fields.EMPLOYEE_KEY
        Me.grdWages.DataView = Nothing
        Me.grdWages.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdWages.Editable = JalnoRen.SasControls.GridEditOptions.NewRowsOnly
        Me.grdWages.EditableGrid = False
        Me.grdWages.ImageList = Me.imgList
        Me.grdWages.Location = New System.Drawing.Point(0, 0)
        Me.grdWages.Name = "grdWages"
        Me.grdWages.PrimaryKeyFieldName = NortaNix.SU.Fields.EMPLOYEE_WAGES_KEY
        Me.grdWages.Size = New System.Drawing.Size(453, 283)
        Me.grdWages.SortColumns = CType(0, Short)
        Me.grdWages.SuDataControl = Me.dcWages
        Me.grdWages.TabIndex = 0
        Me.grdWages.Text = "Employee Wages"
        Me.grdWagesXref.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Default
        Me.grdWagesXref.AllowFiltering = True
        Me.grdWagesXref.Cursor = System.Windows.Forms.Cursors.Default
        Me.grdWagesXref.DataTableName = NortaNix.SU.Tables.EMPLOYEE_RECURRING_PR
        Me.grdWagesXref.DataView = Nothing
        Me.grdWagesXref.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdWagesXref.ImageList = Me.imgList
        Me.grdWagesXref.Location = New System.Drawing.Point(0, 0)
        Me.grdWagesXref.Name = "grdWagesXref"
        Me.grdWagesXref.SearchPerform = False
        Me.grdWagesXref.SetToTop = False
        Me.grdWagesXref.Size = New System.Drawing.Size(453, 283)
        Me.grdWagesXref.SortColumns = CType(0, Short)
        Me.grdWagesXref.SuDataControl = Me.dcWages
        Me.grdWagesXref.TabIndex = 0
        Me.grdWagesXref.Text = "Cross References"
        Me.grdWagesXref.ValidateColumnType = False
        Me.tpWorkComp.Controls.Add(Me.panWorkComp)
        Me.tpWorkComp.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpWorkComp.Name = "tpWorkComp"
        Me.tpWorkComp.Size = New System.Drawing.Size(918, 598)
        Me.panWorkComp.Controls.Add(Me.splWorkComp)
        Me.panWorkComp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panWorkComp.Location = New System.Drawing.Point(0, 0)
        Me.panWorkComp.Name = "panWorkComp"
        Me.panWorkComp.Size = New System.Drawing.Size(918, 598)
        Me.panWorkComp.TabIndex = 0
        Me.splWorkComp.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splWorkComp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splWorkComp.Location = New System.Drawing.Point(0, 0)
        Me.splWorkComp.Name = "splWorkComp"
        Me.splWorkComp.Panel1.AutoScroll = True
        Me.splWorkComp.Panel1.Controls.Add(Me.panWorkCompInjury)
        Me.splWorkComp.Panel1.Controls.Add(Me.splWorkCompLeft)
        Me.splWorkComp.Panel2.Controls.Add(Me.splWorkCompRight)
        Me.splWorkComp.Panel2.Controls.Add(Me.panWorkCompClaim)
        Me.splWorkComp.SasForm = Nothing
        Me.splWorkComp.Size = New System.Drawing.Size(918, 598)
        Me.splWorkComp.SplitterDistance = 474
        Me.splWorkComp.TabIndex = 0
        Me.splWorkComp.TabStop = False
        Me.panWorkCompInjury.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panWorkCompInjury.AutoScroll = True
        Me.panWorkCompInjury.Controls.Add(Me.txtWorkCompComments)
        Me.panWorkCompInjury.Controls.Add(Me.txtSiteKey)
        Me.panWorkCompInjury.Controls.Add(Me.txtRoomKey)
        Me.panWorkCompInjury.Controls.Add(Me.txtWitnessName)
        Me.panWorkCompInjury.Controls.Add(Me.txtBodyPartsInjured)
        Me.panWorkCompInjury.Controls.Add(Me.txtOffSiteLocation)
        Me.panWorkCompInjury.Controls.Add(Me.txtInjuryDateTime)
        Me.panWorkCompInjury.Controls.Add(Me.txtInjuryDescription)
        Me.panWorkCompInjury.Controls.Add(Me.txtBuildingKey)
        Me.panWorkCompInjury.Controls.Add(Me.txtWitnessPhoneNumber)
        Me.panWorkCompInjury.Location = New System.Drawing.Point(0, 0)
        Me.panWorkCompInjury.Name = "panWorkCompInjury"
        Me.panWorkCompInjury.Size = New System.Drawing.Size(471, 282)
        Me.panWorkCompInjury.TabIndex = 0
        Me.txtWorkCompComments.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtWorkCompComments.DataFieldName = NortaNix.SU.Fields.COMMENTS
        Me.txtWorkCompComments.DataTableName = NortaNix.SU.Tables.WORKERS_COMP
        Me.txtWorkCompComments.FieldSequence = CType(2, Short)
        Me.txtWorkCompComments.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtWorkCompComments.LabelPosition = JalnoRen.SasControls.LabelPositions.Above
        Me.txtWorkCompComments.LabelText = "Comments"
        Me.txtWorkCompComments.Location = New System.Drawing.Point(9, 226)
        Me.txtWorkCompComments.MaxLength = 255
        Me.txtWorkCompComments.MultiLine = True
        Me.txtWorkCompComments.Name = "txtWorkCompComments"
        Me.txtWorkCompComments.OverrideHelpTopic = "CSH-HR_Employees_Work_Comp_Comments_Field.htm"
        Me.txtWorkCompComments.SasForm = Me
        Me.txtWorkCompComments.SearchImage = JalnoRen.SasControls.SearchImages.None
        Me.txtWorkCompComments.Size = New System.Drawing.Size(462, 48)
        Me.txtWorkCompComments.SuDataControl = Me.dcWorkComp
        Me.txtWorkCompComments.TabIndex = 9
        Me.txtWorkCompComments.TextBoxLocation = New System.Drawing.Point(0, 14)
        Me.txtWorkCompComments.TextScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.dcWorkComp.BatchKeyName = NortaNix.SU.Fields.EMPLOYEE_KEY
        Me.dcWorkComp.DataGroup = "WorkComp"
        Me.dcWorkComp.DataOption = JalnoRen.SasControls.DataOptions.Multiple_Records
        Me.dcWorkComp.MainDataGroup = "WorkComp"
        Me.dcWorkComp.PrimaryKeyName = NortaNix.SU.Fields.WORKERS_COMP_KEY
        Me.dcWorkComp.ProcedureSearch = NortaNix.SU.Procedures.Search.WORKERS_COMP_SRCH
        Me.dcWorkComp.ProcedureSelect = NortaNix.SU.Procedures.Select.WORKERS_COMP_SRCH_SEL_WITH_DATA
        Me.dcWorkComp.SuDataControl = Me.dcMainDataControl
        Me.txtSiteKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtSiteKey.DataFieldName = NortaNix.SU.Fields.SITE_KEY
        Me.txtSiteKey.DataTableName = NortaNix.SU.Tables.WORKERS_COMP
        Me.txtSiteKey.EditType = JalnoRen.SasControls.EditTypes.ComboEntry
        Me.txtSiteKey.FieldSequence = CType(4, Short)
        Me.txtSiteKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtSiteKey.LabelText = "Site ID"
        Me.txtSiteKey.Location = New System.Drawing.Point(9, 88)
        Me.txtSiteKey.MaxLength = 10
        Me.txtSiteKey.Name = "txtSiteKey"
        Me.txtSiteKey.SasForm = Me
        Me.txtSiteKey.Size = New System.Drawing.Size(287, 24)
        Me.txtSiteKey.SuDataControl = Me.dcWorkComp
        Me.txtSiteKey.TabIndex = 3
        Me.txtSiteKey.TextBoxLocation = New System.Drawing.Point(125, 0)
        Me.txtSiteKey.txtEntryValue = CType(resources.GetObject("txtSiteKey.txtEntryValue"), Object)
        Me.txtRoomKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtRoomKey.DataFieldName = NortaNix.SU.Fields.ROOM_KEY
        Me.txtRoomKey.DataTableName = NortaNix.SU.Tables.WORKERS_COMP
        Me.txtRoomKey.EditType = JalnoRen.SasControls.EditTypes.ComboEntry
        Me.txtRoomKey.FieldSequence = CType(6, Short)
        Me.txtRoomKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtRoomKey.LabelText = "Room ID"
        Me.txtRoomKey.Location = New System.Drawing.Point(9, 136)
        Me.txtRoomKey.MaxLength = 10
        Me.txtRoomKey.Name = "txtRoomKey"
        Me.txtRoomKey.RequiresAdditionalValidation = True
        Me.txtRoomKey.SasForm = Me
        Me.txtRoomKey.Size = New System.Drawing.Size(287, 24)
        Me.txtRoomKey.SuDataControl = Me.dcWorkComp
        Me.txtRoomKey.TabIndex = 5
        Me.txtRoomKey.TextBoxLocation = New System.Drawing.Point(125, 0)
        Me.txtRoomKey.txtEntryValue = CType(resources.GetObject("txtRoomKey.txtEntryValue"), Object)
        Me.txtWitnessName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtWitnessName.DataFieldName = NortaNix.SU.Fields.WITNESS_NAME
        Me.txtWitnessName.DataTableName = NortaNix.SU.Tables.WORKERS_COMP
        Me.txtWitnessName.FieldSequence = CType(8, Short)
        Me.txtWitnessName.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtWitnessName.LabelText = "Witness Name"
        Me.txtWitnessName.Location = New System.Drawing.Point(9, 182)
        Me.txtWitnessName.MaxLength = 100
        Me.txtWitnessName.MinimumSize = New System.Drawing.Size(379, 22)
        Me.txtWitnessName.Name = "txtWitnessName"
        Me.txtWitnessName.SasForm = Me
        Me.txtWitnessName.SearchImage = JalnoRen.SasControls.SearchImages.None
        Me.txtWitnessName.Size = New System.Drawing.Size(465, 22)
        Me.txtWitnessName.SuDataControl = Me.dcWorkComp
        Me.txtWitnessName.TabIndex = 7
        Me.txtWitnessName.TextBoxLocation = New System.Drawing.Point(125, 0)
        Me.txtBodyPartsInjured.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBodyPartsInjured.DataFieldName = NortaNix.SU.Fields.BODY_PARTS_INJURED
        Me.txtBodyPartsInjured.DataTableName = NortaNix.SU.Tables.WORKERS_COMP
        Me.txtBodyPartsInjured.FieldSequence = CType(2, Short)
        Me.txtBodyPartsInjured.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtBodyPartsInjured.LabelText = "Body Parts Injured"
        Me.txtBodyPartsInjured.Location = New System.Drawing.Point(9, 44)
        Me.txtBodyPartsInjured.MaxLength = 255
        Me.txtBodyPartsInjured.MinimumSize = New System.Drawing.Size(379, 22)
        Me.txtBodyPartsInjured.Name = "txtBodyPartsInjured"
        Me.txtBodyPartsInjured.Required = True
        Me.txtBodyPartsInjured.SasForm = Me
        Me.txtBodyPartsInjured.SearchImage = JalnoRen.SasControls.SearchImages.None
        Me.txtBodyPartsInjured.Size = New System.Drawing.Size(468, 22)
        Me.txtBodyPartsInjured.SuDataControl = Me.dcWorkComp
        Me.txtBodyPartsInjured.TabIndex = 1
        Me.txtBodyPartsInjured.TextBoxLocation = New System.Drawing.Point(125, 0)
        Me.txtOffSiteLocation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtOffSiteLocation.DataFieldName = NortaNix.SU.Fields.OFFSITE_LOCATION
        Me.txtOffSiteLocation.DataTableName = NortaNix.SU.Tables.WORKERS_COMP
        Me.txtOffSiteLocation.FieldSequence = CType(7, Short)
        Me.txtOffSiteLocation.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtOffSiteLocation.LabelText = "Offsite Location"
        Me.txtOffSiteLocation.Location = New System.Drawing.Point(9, 160)
        Me.txtOffSiteLocation.MaxLength = 255
        Me.txtOffSiteLocation.MinimumSize = New System.Drawing.Size(379, 22)
        Me.txtOffSiteLocation.Name = "txtOffSiteLocation"
        Me.txtOffSiteLocation.SasForm = Me
        Me.txtOffSiteLocation.SearchImage = JalnoRen.SasControls.SearchImages.None
        Me.txtOffSiteLocation.Size = New System.Drawing.Size(465, 22)
        Me.txtOffSiteLocation.SuDataControl = Me.dcWorkComp
        Me.txtOffSiteLocation.TabIndex = 6
        Me.txtOffSiteLocation.TextBoxLocation = New System.Drawing.Point(125, 0)
        Me.txtInjuryDateTime.DataFieldName = NortaNix.SU.Fields.INJURY_DATE_TIME
        Me.txtInjuryDateTime.DataTableName = NortaNix.SU.Tables.WORKERS_COMP
        Me.txtInjuryDateTime.FieldSequence = CType(1, Short)
        Me.txtInjuryDateTime.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtInjuryDateTime.LabelText = "Injury Date/Time"
        Me.txtInjuryDateTime.Location = New System.Drawing.Point(9, 21)
        Me.txtInjuryDateTime.Name = "txtInjuryDateTime"
        Me.txtInjuryDateTime.OverrideHelpTopic = "CSH-HR_Employees_Injury_Date_Field.htm"
        Me.txtInjuryDateTime.OverrideHelpTopicTime = "CSH-HR_Employees_Injury_Time_Field.htm"
        Me.txtInjuryDateTime.Required = True
        Me.txtInjuryDateTime.SasForm = Me
        Me.txtInjuryDateTime.Size = New System.Drawing.Size(314, 23)
        Me.txtInjuryDateTime.SuDataControl = Me.dcWorkComp
        Me.txtInjuryDateTime.TabIndex = 0
        Me.txtInjuryDateTime.TextBoxLocation = New System.Drawing.Point(125, 0)
        Me.txtInjuryDateTime.TextBoxText = ""
        Me.txtInjuryDescription.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtInjuryDescription.DataFieldName = NortaNix.SU.Fields.INJURY_DESCRIPTION
        Me.txtInjuryDescription.DataTableName = NortaNix.SU.Tables.WORKERS_COMP
        Me.txtInjuryDescription.FieldSequence = CType(3, Short)
        Me.txtInjuryDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtInjuryDescription.LabelText = "Injury Description"
        Me.txtInjuryDescription.Location = New System.Drawing.Point(9, 66)
        Me.txtInjuryDescription.MaxLength = 255
        Me.txtInjuryDescription.MinimumSize = New System.Drawing.Size(379, 22)
        Me.txtInjuryDescription.Name = "txtInjuryDescription"
        Me.txtInjuryDescription.Required = True
        Me.txtInjuryDescription.SasForm = Me
        Me.txtInjuryDescription.SearchImage = JalnoRen.SasControls.SearchImages.None
        Me.txtInjuryDescription.Size = New System.Drawing.Size(468, 22)
        Me.txtInjuryDescription.SuDataControl = Me.dcWorkComp
        Me.txtInjuryDescription.TabIndex = 2
        Me.txtInjuryDescription.TextBoxLocation = New System.Drawing.Point(125, 0)
        Me.txtBuildingKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtBuildingKey.DataFieldName = NortaNix.SU.Fields.BUILDING_KEY
        Me.txtBuildingKey.DataTableName = NortaNix.SU.Tables.WORKERS_COMP
        Me.txtBuildingKey.EditType = JalnoRen.SasControls.EditTypes.ComboEntry
        Me.txtBuildingKey.FieldSequence = CType(5, Short)
        Me.txtBuildingKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtBuildingKey.LabelText = "Building ID"
        Me.txtBuildingKey.Location = New System.Drawing.Point(9, 112)
        Me.txtBuildingKey.MaxLength = 10
        Me.txtBuildingKey.Name = "txtBuildingKey"
        Me.txtBuildingKey.RequiresAdditionalValidation = True
        Me.txtBuildingKey.SasForm = Me
        Me.txtBuildingKey.Size = New System.Drawing.Size(287, 24)
        Me.txtBuildingKey.SuDataControl = Me.dcWorkComp
        Me.txtBuildingKey.TabIndex = 4
        Me.txtBuildingKey.TextBoxLocation = New System.Drawing.Point(125, 0)
        Me.txtBuildingKey.txtEntryValue = CType(resources.GetObject("txtBuildingKey.txtEntryValue"), Object)
        Me.txtWitnessPhoneNumber.DataFieldName = NortaNix.SU.Fields.WITNESS_PHONE_NUMBER
        Me.txtWitnessPhoneNumber.DataTableName = NortaNix.SU.Tables.WORKERS_COMP
        Me.txtWitnessPhoneNumber.EditType = JalnoRen.SasControls.EditTypes.Phone
        Me.txtWitnessPhoneNumber.FieldSequence = CType(9, Short)
        Me.txtWitnessPhoneNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtWitnessPhoneNumber.LabelText = "Witness Phone Number"
        Me.txtWitnessPhoneNumber.Location = New System.Drawing.Point(9, 204)
        Me.txtWitnessPhoneNumber.MaxLength = 30
        Me.txtWitnessPhoneNumber.Name = "txtWitnessPhoneNumber"
        Me.txtWitnessPhoneNumber.SasForm = Me
        Me.txtWitnessPhoneNumber.SearchImage = JalnoRen.SasControls.SearchImages.None
        Me.txtWitnessPhoneNumber.Size = New System.Drawing.Size(379, 22)
        Me.txtWitnessPhoneNumber.SuDataControl = Me.dcWorkComp
        Me.txtWitnessPhoneNumber.TabIndex = 8
        Me.txtWitnessPhoneNumber.TextBoxLocation = New System.Drawing.Point(125, 0)
        Me.splWorkCompLeft.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.splWorkCompLeft.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splWorkCompLeft.Location = New System.Drawing.Point(2, 284)
        Me.splWorkCompLeft.Name = "splWorkCompLeft"
        Me.splWorkCompLeft.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.splWorkCompLeft.Panel1.Controls.Add(Me.grdWorkCompLostWork)
        Me.splWorkCompLeft.Panel2.Controls.Add(Me.grdWorkCompInjuries)
        Me.splWorkCompLeft.SasForm = Nothing
        Me.splWorkCompLeft.Size = New System.Drawing.Size(471, 311)
        Me.splWorkCompLeft.SplitterDistance = 145
        Me.splWorkCompLeft.TabIndex = 1
        Me.splWorkCompLeft.TabStop = False
        Me.grdWorkCompLostWork.AddBlankLine = True
        Me.grdWorkCompLostWork.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Default
        Me.grdWorkCompLostWork.DataTableName = NortaNix.SU.Tables.WORKERS_COMP_LOST_WK
        Me.grdWorkCompLostWork.DataView = Nothing
        Me.grdWorkCompLostWork.DeleteButton = True
        Me.grdWorkCompLostWork.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdWorkCompLostWork.ImageList = Me.imgList
        Me.grdWorkCompLostWork.Location = New System.Drawing.Point(0, 0)
        Me.grdWorkCompLostWork.Name = "grdWorkCompLostWork"
        Me.grdWorkCompLostWork.Size = New System.Drawing.Size(467, 141)
        Me.grdWorkCompLostWork.SuDataControl = Me.dcWorkComp
        Me.grdWorkCompLostWork.TabIndex = 0
        Me.grdWorkCompLostWork.Text = "Lost Work Information"
        Me.grdWorkCompInjuries.DataTableName = NortaNix.SU.Tables.WORKERS_COMP
        Me.grdWorkCompInjuries.DataView = Nothing
        Me.grdWorkCompInjuries.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdWorkCompInjuries.Editable = JalnoRen.SasControls.GridEditOptions.NewRowsOnly
        Me.grdWorkCompInjuries.EditableGrid = False
        Me.grdWorkCompInjuries.GridStyle = JalnoRen.SasControls.SuGrid.GridStyles.Binding_Navigator
        Me.grdWorkCompInjuries.ImageList = Me.imgList
        Me.grdWorkCompInjuries.Location = New System.Drawing.Point(0, 0)
        Me.grdWorkCompInjuries.Name = "grdWorkCompInjuries"
        Me.grdWorkCompInjuries.PrimaryKeyFieldName = NortaNix.SU.Fields.WORKERS_COMP_KEY
        Me.grdWorkCompInjuries.Size = New System.Drawing.Size(467, 158)
        Me.grdWorkCompInjuries.SuDataControl = Me.dcWorkComp
        Me.grdWorkCompInjuries.TabIndex = 0
        Me.grdWorkCompInjuries.Text = "Workers' Compensation Injuries"
        Me.splWorkCompRight.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.splWorkCompRight.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splWorkCompRight.Location = New System.Drawing.Point(3, 223)
        Me.splWorkCompRight.Name = "splWorkCompRight"
        Me.splWorkCompRight.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.splWorkCompRight.Panel1.Controls.Add(Me.grdWorkCompTreatments)
        Me.splWorkCompRight.Panel2.Controls.Add(Me.grdWorkCompPayments)
        Me.splWorkCompRight.SasForm = Nothing
        Me.splWorkCompRight.Size = New System.Drawing.Size(435, 372)
        Me.splWorkCompRight.SplitterDistance = 173
        Me.splWorkCompRight.TabIndex = 1
        Me.splWorkCompRight.TabStop = False
        Me.grdWorkCompTreatments.AddBlankLine = True
        Me.grdWorkCompTreatments.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Default
        Me.grdWorkCompTreatments.DataTableName = NortaNix.SU.Tables.WORKERS_COMP_TREATMENT
        Me.grdWorkCompTreatments.DataView = Nothing
        Me.grdWorkCompTreatments.DeleteButton = True
        Me.grdWorkCompTreatments.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdWorkCompTreatments.ImageList = Me.imgList
        Me.grdWorkCompTreatments.Location = New System.Drawing.Point(0, 0)
        Me.grdWorkCompTreatments.Name = "grdWorkCompTreatments"
        Me.grdWorkCompTreatments.Size = New System.Drawing.Size(431, 169)
        Me.grdWorkCompTreatments.SuDataControl = Me.dcWorkComp
        Me.grdWorkCompTreatments.TabIndex = 0
        Me.grdWorkCompTreatments.Text = "Treatments"
        Me.grdWorkCompPayments.AddBlankLine = True
        Me.grdWorkCompPayments.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Default
        Me.grdWorkCompPayments.DataTableName = NortaNix.SU.Tables.WORKERS_COMP_PAYMENT
        Me.grdWorkCompPayments.DataView = Nothing
        Me.grdWorkCompPayments.DeleteButton = True
        Me.grdWorkCompPayments.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdWorkCompPayments.ImageList = Me.imgList
        Me.grdWorkCompPayments.Location = New System.Drawing.Point(0, 0)
        Me.grdWorkCompPayments.Name = "grdWorkCompPayments"
        Me.grdWorkCompPayments.OverrideHelpTopic = "CSH-HR_Employees_Work_Comp_Payments_List.htm"
        Me.grdWorkCompPayments.PrimaryKeyFieldName = NortaNix.SU.Fields.WORKERS_COMP_KEY
        Me.grdWorkCompPayments.Size = New System.Drawing.Size(431, 191)
        Me.grdWorkCompPayments.SuDataControl = Me.dcWorkComp
        Me.grdWorkCompPayments.TabIndex = 0
        Me.grdWorkCompPayments.Text = "Payments"
        Me.panWorkCompClaim.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panWorkCompClaim.AutoScroll = True
        Me.panWorkCompClaim.Controls.Add(Me.panWorkCompClaims)
        Me.panWorkCompClaim.Controls.Add(Me.txtClaimNumber)
        Me.panWorkCompClaim.Location = New System.Drawing.Point(1, 1)
        Me.panWorkCompClaim.Name = "panWorkCompClaim"
        Me.panWorkCompClaim.Size = New System.Drawing.Size(437, 217)
        Me.panWorkCompClaim.TabIndex = 0
        Me.panWorkCompClaims.Controls.Add(Me.chkPreviouslyInjured)
        Me.panWorkCompClaims.Controls.Add(Me.txtPreviousClaimKey)
        Me.panWorkCompClaims.Controls.Add(Me.txtClaimCost)
        Me.panWorkCompClaims.Controls.Add(Me.txtClaimClosedDate)
        Me.panWorkCompClaims.Controls.Add(Me.txtClaimFormReceivedDate)
        Me.panWorkCompClaims.Controls.Add(Me.txtClaimFormMailedDate)
        Me.panWorkCompClaims.Controls.Add(Me.txtClaimStatusLkUpKey)
        Me.panWorkCompClaims.Location = New System.Drawing.Point(12, 33)
        Me.panWorkCompClaims.Name = "panWorkCompClaims"
        Me.panWorkCompClaims.Size = New System.Drawing.Size(356, 165)
        Me.panWorkCompClaims.TabIndex = 1
        Me.panWorkCompClaims.Visible = False
        Me.chkPreviouslyInjured.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Default
        Appearance1.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Me.chkPreviouslyInjured.Appearance = Appearance1
        Me.chkPreviouslyInjured.DataFieldName = NortaNix.SU.Fields.PREVIOUSLY_INJURED
        Me.chkPreviouslyInjured.DataTableName = NortaNix.SU.Tables.WORKERS_COMP_CLAIM
        Me.chkPreviouslyInjured.InSystemDataChangeFunctions = False
        Me.chkPreviouslyInjured.Location = New System.Drawing.Point(0, 116)
        Me.chkPreviouslyInjured.Name = "chkPreviouslyInjured"
        Me.chkPreviouslyInjured.Size = New System.Drawing.Size(153, 21)
        Me.chkPreviouslyInjured.SuDataControl = Me.dcWorkComp
        Me.chkPreviouslyInjured.TabIndex = 5
        Me.chkPreviouslyInjured.Text = "Previously Injured"
        Me.txtPreviousClaimKey.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Default
        Me.txtPreviousClaimKey.DataFieldName = NortaNix.SU.Fields.PREVIOUS_CLAIM_KEY
        Me.txtPreviousClaimKey.DataTableName = NortaNix.SU.Tables.WORKERS_COMP_CLAIM
        Me.txtPreviousClaimKey.FieldSequence = CType(4, Short)
    End Sub

End Class
