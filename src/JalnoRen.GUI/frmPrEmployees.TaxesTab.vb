#Region "Imports Statements"

Imports JalnoRen.SasControls
Imports JalnoRen.Business
Imports NortaNix
Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolBars
Imports Infragistics.Win.UltraWinTabControl

#End Region

Partial Public Class frmPrEmployees
    Inherits frmPrMaint

#Region "Windows Form Designer generated code"

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart9()
        Dim resources As New System.ComponentModel.ComponentResourceManager(GetType(frmPrEmployees))
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        '
        'txtUnitsPerPayPeriod
        '
        Me.txtUnitsPerPayPeriod.TextBoxLocation = New System.Drawing.Point(120, 0)
        '
        'txtMaximumBalance
        '
        Me.txtMaximumBalance.DataFieldName = NortaNix.SU.Fields.MAXIMUM_BALANCE
        Me.txtMaximumBalance.DataTableName = NortaNix.SU.Tables.LEAVES
        Me.txtMaximumBalance.Decimals = CType(4, Byte)
        Me.txtMaximumBalance.EditType = JalnoRen.SasControls.EditTypes.Number
        Me.txtMaximumBalance.FieldSequence = CType(14, Short)
        Me.txtMaximumBalance.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtMaximumBalance.LabelText = "Maximum Balance"
        Me.txtMaximumBalance.Location = New System.Drawing.Point(9, 148)
        Me.txtMaximumBalance.MaxLength = 14
        Me.txtMaximumBalance.Name = "txtMaximumBalance"
        Me.txtMaximumBalance.SasForm = Me
        Me.txtMaximumBalance.SearchImage = JalnoRen.SasControls.SearchImages.SERVICE
        Me.txtMaximumBalance.Size = New System.Drawing.Size(233, 22)
        Me.txtMaximumBalance.SuDataControl = Me.dcLeaves
        Me.txtMaximumBalance.TabIndex = 6
        Me.txtMaximumBalance.TextBoxLocation = New System.Drawing.Point(120, 0)
        '
        'txtBeginningBalance
        '
        Me.txtBeginningBalance.DataFieldName = NortaNix.SU.Fields.BEGINNING_BALANCE
        Me.txtBeginningBalance.DataTableName = NortaNix.SU.Tables.LEAVES
        Me.txtBeginningBalance.Decimals = CType(4, Byte)
        Me.txtBeginningBalance.EditType = JalnoRen.SasControls.EditTypes.Number
        Me.txtBeginningBalance.FieldSequence = CType(14, Short)
        Me.txtBeginningBalance.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtBeginningBalance.LabelText = "Beginning Balance"
        Me.txtBeginningBalance.Location = New System.Drawing.Point(9, 104)
        Me.txtBeginningBalance.MaxLength = 14
        Me.txtBeginningBalance.Name = "txtBeginningBalance"
        Me.txtBeginningBalance.SasForm = Me
        Me.txtBeginningBalance.SearchImage = JalnoRen.SasControls.SearchImages.SERVICE
        Me.txtBeginningBalance.Size = New System.Drawing.Size(233, 22)
        Me.txtBeginningBalance.SuDataControl = Me.dcLeaves
        Me.txtBeginningBalance.TabIndex = 4
        Me.txtBeginningBalance.TextBoxLocation = New System.Drawing.Point(120, 0)
        '
        'txtLeaveEndDate
        '
        Me.txtLeaveEndDate.DataFieldName = NortaNix.SU.Fields.LEAVE_END_DATE
        Me.txtLeaveEndDate.DataTableName = NortaNix.SU.Tables.LEAVES
        Me.txtLeaveEndDate.FieldSequence = CType(4, Short)
        Me.txtLeaveEndDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtLeaveEndDate.LabelText = "End Date"
        Me.txtLeaveEndDate.Location = New System.Drawing.Point(9, 61)
        Me.txtLeaveEndDate.MinDate = New Date(1990, 1, 1, 0, 0, 0, 0)
        Me.txtLeaveEndDate.Name = "txtLeaveEndDate"
        Me.txtLeaveEndDate.Required = True
        Me.txtLeaveEndDate.RequiresAdditionalValidation = True
        Me.txtLeaveEndDate.SasForm = Me
        Me.txtLeaveEndDate.Size = New System.Drawing.Size(233, 23)
        Me.txtLeaveEndDate.SuDataControl = Me.dcLeaves
        Me.txtLeaveEndDate.TabIndex = 2
        Me.txtLeaveEndDate.TextBoxLocation = New System.Drawing.Point(120, 0)
        '
        'txtLeaveStartDate
        '
        Me.txtLeaveStartDate.CompositeKey = True
        Me.txtLeaveStartDate.DataFieldName = NortaNix.SU.Fields.LEAVE_START_DATE
        Me.txtLeaveStartDate.DataTableName = NortaNix.SU.Tables.LEAVES
        Me.txtLeaveStartDate.FieldSequence = CType(4, Short)
        Me.txtLeaveStartDate.IDColumn = True
        Me.txtLeaveStartDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtLeaveStartDate.LabelText = "Start Date"
        Me.txtLeaveStartDate.Location = New System.Drawing.Point(9, 38)
        Me.txtLeaveStartDate.MinDate = New Date(1990, 1, 1, 0, 0, 0, 0)
        Me.txtLeaveStartDate.Name = "txtLeaveStartDate"
        Me.txtLeaveStartDate.Required = True
        Me.txtLeaveStartDate.SasForm = Me
        Me.txtLeaveStartDate.Size = New System.Drawing.Size(233, 23)
        Me.txtLeaveStartDate.SuDataControl = Me.dcLeaves
        Me.txtLeaveStartDate.TabIndex = 1
        Me.txtLeaveStartDate.TextBoxLocation = New System.Drawing.Point(120, 0)
        '
        'chkLeaveActive
        '
        Appearance1.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance1.TextHAlignAsString = "Left"
        Appearance1.TextVAlignAsString = "Middle"
        Me.chkLeaveActive.Appearance = Appearance1
        Me.chkLeaveActive.DataFieldName = NortaNix.SU.Fields.ACTIVE
        Me.chkLeaveActive.DataTableName = NortaNix.SU.Tables.LEAVES
        Me.chkLeaveActive.InSystemDataChangeFunctions = False
        Me.chkLeaveActive.Location = New System.Drawing.Point(9, 84)
        Me.chkLeaveActive.Name = "chkLeaveActive"
        Me.chkLeaveActive.Size = New System.Drawing.Size(134, 20)
        Me.chkLeaveActive.SuDataControl = Me.dcLeaves
        Me.chkLeaveActive.TabIndex = 3
        Me.chkLeaveActive.Text = "Active"
        Me.chkLeaveActive.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'grdLeaveDetail
        '
        Me.grdLeaveDetail.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.EmployeeLeaves
        Me.grdLeaveDetail.DataTableName = NortaNix.SU.Tables.LEAVE_DETAIL
        Me.grdLeaveDetail.DataView = Nothing
        Me.grdLeaveDetail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdLeaveDetail.ImageList = Me.imgList
        Me.grdLeaveDetail.Location = New System.Drawing.Point(0, 0)
        Me.grdLeaveDetail.Name = "grdLeaveDetail"
        Me.grdLeaveDetail.Size = New System.Drawing.Size(608, 256)
        Me.grdLeaveDetail.SuDataControl = Me.dcLeaves
        Me.grdLeaveDetail.TabIndex = 3
        Me.grdLeaveDetail.Text = "Leave Detail"
        '
        'grdLeaves
        '
        Me.grdLeaves.BatchKeyFieldName = NortaNix.SU.Fields.EMPLOYEE_KEY
        Me.grdLeaves.DataView = Nothing
        Me.grdLeaves.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdLeaves.Editable = JalnoRen.SasControls.GridEditOptions.Both
        Me.grdLeaves.EditableGrid = False
        Me.grdLeaves.ImageList = Me.imgList
        Me.grdLeaves.Location = New System.Drawing.Point(0, 0)
        Me.grdLeaves.Name = "grdLeaves"
        Me.grdLeaves.PrimaryKeyFieldName = NortaNix.SU.Fields.LEAVE_KEY
        Me.grdLeaves.Size = New System.Drawing.Size(914, 306)
        Me.grdLeaves.SortColumns = 0
        Me.grdLeaves.SuDataControl = Me.dcLeaves
        Me.grdLeaves.TabIndex = 0
        Me.grdLeaves.Text = "Employee Leaves"
        '
        'tpMilitaryService
        '
        Me.tpMilitaryService.Controls.Add(Me.panMilitaryService)
        Me.tpMilitaryService.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpMilitaryService.Name = "tpMilitaryService"
        Me.tpMilitaryService.Size = New System.Drawing.Size(918, 598)
        '
        'panMilitaryService
        '
        Me.panMilitaryService.Controls.Add(Me.grdMilitaryService)
        Me.panMilitaryService.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panMilitaryService.Location = New System.Drawing.Point(0, 0)
        Me.panMilitaryService.Name = "panMilitaryService"
        Me.panMilitaryService.Size = New System.Drawing.Size(918, 598)
        Me.panMilitaryService.TabIndex = 0
        '
        'grdMilitaryService
        '
        Me.grdMilitaryService.AddBlankLine = True
        Me.grdMilitaryService.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.grdMilitaryService.BatchKeyFieldName = NortaNix.SU.Fields.EMPLOYEE_KEY
        Me.grdMilitaryService.DataTableName = NortaNix.SU.Tables.MILITARY_SERVICE
        Me.grdMilitaryService.DataView = Nothing
        Me.grdMilitaryService.DeleteButton = True
        Me.grdMilitaryService.ImageList = Me.imgList
        Me.grdMilitaryService.Location = New System.Drawing.Point(0, 21)
        Me.grdMilitaryService.Name = "grdMilitaryService"
        Me.grdMilitaryService.Size = New System.Drawing.Size(918, 577)
        Me.grdMilitaryService.SuDataControl = Me.dcMilitaryService
        Me.grdMilitaryService.TabIndex = 3
        Me.grdMilitaryService.Text = "Military Service"
        '
        'dcMilitaryService
        '
        Me.dcMilitaryService.BatchKeyName = NortaNix.SU.Fields.EMPLOYEE_KEY
        Me.dcMilitaryService.DataGroup = "MilitaryService"
        Me.dcMilitaryService.DataOption = JalnoRen.SasControls.DataOptions.Batch
        Me.dcMilitaryService.MainDataGroup = "MilitaryService"
        Me.dcMilitaryService.PrimaryKeyName = NortaNix.SU.Fields.MILITARY_SERVICE_KEY
        Me.dcMilitaryService.ProcedureSearch = NortaNix.SU.Procedures.Search.dboSearch_tpr_MILITARY_SERVICE
        Me.dcMilitaryService.SuDataControl = Me.dcMainDataControl
        '
        'tpPositions
        '
        Me.tpPositions.Controls.Add(Me.panPositions)
        Me.tpPositions.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpPositions.Name = "tpPositions"
        Me.tpPositions.Size = New System.Drawing.Size(918, 598)
        '
        'panPositions
        '
        Me.panPositions.AutoScroll = True
        Me.panPositions.Controls.Add(Me.splPositions)
        Me.panPositions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panPositions.Location = New System.Drawing.Point(0, 0)
        Me.panPositions.Name = "panPositions"
        Me.panPositions.Size = New System.Drawing.Size(918, 598)
        Me.panPositions.TabIndex = 0
        '
        'splPositions
        '
        Me.splPositions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.splPositions.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splPositions.Location = New System.Drawing.Point(0, 21)
        Me.splPositions.Name = "splPositions"
        Me.splPositions.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splPositions.Panel1
        '
        Me.splPositions.Panel1.Controls.Add(Me.grdPositions)
        '
        'splPositions.Panel2
        '
        Me.splPositions.Panel2.Controls.Add(Me.grdEvaluations)
        Me.splPositions.SasForm = Nothing
        Me.splPositions.Size = New System.Drawing.Size(916, 577)
        Me.splPositions.SplitterDistance = 287
        Me.splPositions.TabIndex = 0
        Me.splPositions.TabStop = False
        '
        'grdPositions
        '
        Me.grdPositions.AddBlankLine = True
        Me.grdPositions.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.EmployeeLeaves
        Me.grdPositions.BatchKeyFieldName = NortaNix.SU.Fields.EMPLOYEE_KEY
        Me.grdPositions.DataTableName = NortaNix.SU.Tables.POSITION_CHANGES
        Me.grdPositions.DataView = Nothing
        Me.grdPositions.DeleteButton = True
        Me.grdPositions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdPositions.ImageList = Me.imgList
        Me.grdPositions.Location = New System.Drawing.Point(0, 0)
        Me.grdPositions.Name = "grdPositions"
        Me.grdPositions.Size = New System.Drawing.Size(912, 283)
        Me.grdPositions.SuDataControl = Me.dcPositions
        Me.grdPositions.TabIndex = 0
        Me.grdPositions.Text = "Positions"
        '
        'dcPositions
        '
        Me.dcPositions.BatchKeyName = NortaNix.SU.Fields.EMPLOYEE_KEY
        Me.dcPositions.DataGroup = "Positions"
        Me.dcPositions.DataOption = JalnoRen.SasControls.DataOptions.PrimaryKeyWithBatch
        Me.dcPositions.MainDataGroup = "Positions"
        Me.dcPositions.ProcedureSelect = NortaNix.SU.Procedures.Select.dboSelect_tpr_POSITIONS
        Me.dcPositions.ReloadOnSave = True
        Me.dcPositions.SuDataControl = Me.dcMainDataControl
        '
        'grdEvaluations
        '
        Me.grdEvaluations.AddBlankLine = True
        Me.grdEvaluations.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.EmployeeLeaves
        Me.grdEvaluations.DataTableName = NortaNix.SU.Tables.EVALUATIONS
        Me.grdEvaluations.DataView = Nothing
        Me.grdEvaluations.DeleteButton = True
        Me.grdEvaluations.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdEvaluations.ImageList = Me.imgList
        Me.grdEvaluations.Location = New System.Drawing.Point(0, 0)
        Me.grdEvaluations.Name = "grdEvaluations"
        Me.grdEvaluations.Size = New System.Drawing.Size(912, 282)
        Me.grdEvaluations.SuDataControl = Me.dcPositions
        Me.grdEvaluations.TabIndex = 0
        Me.grdEvaluations.Text = "Evaluations"
        '
        'tpTaxes
        '
        Me.tpTaxes.Controls.Add(Me.splTaxes)
        Me.tpTaxes.Location = New System.Drawing.Point(1, 43)
        Me.tpTaxes.Name = "tpTaxes"
        Me.tpTaxes.Size = New System.Drawing.Size(918, 607)
        '
        'splTaxes
        '
        Me.splTaxes.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splTaxes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splTaxes.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.splTaxes.Location = New System.Drawing.Point(0, 0)
        Me.splTaxes.Name = "splTaxes"
        Me.splTaxes.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splTaxes.Panel1
        '
        Me.splTaxes.Panel1.Controls.Add(Me.splTaxTop)
        '
        'splTaxes.Panel2
        '
        Me.splTaxes.Panel2.Controls.Add(Me.splTaxBottom)
        Me.splTaxes.SasForm = Nothing
        Me.splTaxes.Size = New System.Drawing.Size(918, 607)
        Me.splTaxes.SplitterDistance = 300
        Me.splTaxes.TabIndex = 0
        Me.splTaxes.TabStop = False
        '
        'splTaxTop
        '
        Me.splTaxTop.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splTaxTop.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splTaxTop.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.splTaxTop.Location = New System.Drawing.Point(0, 0)
        Me.splTaxTop.Name = "splTaxTop"
        '
        'splTaxTop.Panel1
        '
        Me.splTaxTop.Panel1.Controls.Add(Me.panTaxes)
        '
        'splTaxTop.Panel2
        '
        Me.splTaxTop.Panel2.Controls.Add(Me.grpAddnlTaxes)
        Me.splTaxTop.SasForm = Nothing
        Me.splTaxTop.Size = New System.Drawing.Size(918, 300)
        Me.splTaxTop.SplitterDistance = 533
        Me.splTaxTop.TabIndex = 1
        Me.splTaxTop.TabStop = False
        '
        'panTaxes
        '
        Me.panTaxes.AutoScroll = True
        Me.panTaxes.Controls.Add(Me.grpMultipleStates)
        Me.panTaxes.Controls.Add(Me.grpW4)
        Me.panTaxes.Controls.Add(Me.chkTaxActive)
        Me.panTaxes.Controls.Add(Me.txtTaxKey)
        Me.panTaxes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panTaxes.Location = New System.Drawing.Point(0, 0)
        Me.panTaxes.Name = "panTaxes"
        Me.panTaxes.Size = New System.Drawing.Size(529, 296)
        Me.panTaxes.TabIndex = 0
        '
        'grpMultipleStates
        '
        Me.grpMultipleStates.Controls.Add(Me.chkSubtractState1)
        Me.grpMultipleStates.Location = New System.Drawing.Point(285, 60)
        Me.grpMultipleStates.Name = "grpMultipleStates"
        Me.grpMultipleStates.Size = New System.Drawing.Size(171, 64)
        Me.grpMultipleStates.TabIndex = 3
        Me.grpMultipleStates.TabStop = False
        Me.grpMultipleStates.Text = "Multiple States"
        '
        'chkSubtractState1
        '
        Appearance2.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance2.TextHAlignAsString = "Left"
        Appearance2.TextVAlignAsString = "Middle"
        Me.chkSubtractState1.Appearance = Appearance2
        Me.chkSubtractState1.DataFieldName = NortaNix.SU.Fields.STATE_1_SUBTRACTION_FLAG
        Me.chkSubtractState1.DataTableName = NortaNix.SU.Tables.TAXES
        Me.chkSubtractState1.InSystemDataChangeFunctions = False
        Me.chkSubtractState1.Location = New System.Drawing.Point(15, 19)
        Me.chkSubtractState1.Name = "chkSubtractState1"
        Me.chkSubtractState1.Size = New System.Drawing.Size(134, 20)
        Me.chkSubtractState1.SuDataControl = Me.dcTaxes
        Me.chkSubtractState1.TabIndex = 0
        Me.chkSubtractState1.Text = "Subtract State 1"
        Me.chkSubtractState1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dcTaxes
        '
        Me.dcTaxes.BatchKeyName = NortaNix.SU.Fields.EMPLOYEE_KEY
        Me.dcTaxes.DataGroup = "Taxes"
        Me.dcTaxes.DataOption = JalnoRen.SasControls.DataOptions.LeftGrid
        Me.dcTaxes.MainDataGroup = "Taxes"
        Me.dcTaxes.PrimaryKeyName = NortaNix.SU.Fields.TAX_KEY
        Me.dcTaxes.ProcedureSearch = NortaNix.SU.Procedures.Search.dboSearch_tpr_TAXES
        Me.dcTaxes.ProcedureSelect = NortaNix.SU.Procedures.Select.dboSelect_tpr_TAXES
        Me.dcTaxes.ReloadOnSave = True
        Me.dcTaxes.SuDataControl = Me.dcMainDataControl
        '
        'grpW4
        '
        Me.grpW4.Controls.Add(Me.txtNonresidentAlien)
        Me.grpW4.Controls.Add(Me.chkOverrideDocumentation)
        Me.grpW4.Controls.Add(Me.chkSpouseFilingCertificate)
        Me.grpW4.Controls.Add(Me.chkDoesYourSpouseWork)
        Me.grpW4.Controls.Add(Me.txtAdditionalAllowances)
        Me.grpW4.Controls.Add(Me.chkExempt)
        Me.grpW4.Controls.Add(Me.txtTaxTableLkUpKey)
        Me.grpW4.Controls.Add(Me.txtAllowances)
        Me.grpW4.Location = New System.Drawing.Point(7, 60)
        Me.grpW4.Name = "grpW4"
        Me.grpW4.Size = New System.Drawing.Size(272, 192)
        Me.grpW4.TabIndex = 2
        Me.grpW4.TabStop = False
        Me.grpW4.Text = "W4 Information"
        '
        'txtNonresidentAlien
        '
        Appearance3.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance3.TextHAlignAsString = "Left"
        Appearance3.TextVAlignAsString = "Middle"
        Me.txtNonresidentAlien.Appearance = Appearance3
        Me.txtNonresidentAlien.DataFieldName = NortaNix.SU.Fields.NONRESIDENT_ALIEN
        Me.txtNonresidentAlien.DataTableName = NortaNix.SU.Tables.TAXES
        Me.txtNonresidentAlien.InSystemDataChangeFunctions = False
        Me.txtNonresidentAlien.Location = New System.Drawing.Point(15, 167)
        Me.txtNonresidentAlien.Name = "txtNonresidentAlien"
        Me.txtNonresidentAlien.Size = New System.Drawing.Size(147, 20)
        Me.txtNonresidentAlien.SuDataControl = Me.dcTaxes
        Me.txtNonresidentAlien.TabIndex = 7
        Me.txtNonresidentAlien.Text = "Nonresident Alien"
        Me.txtNonresidentAlien.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkOverrideDocumentation
        '
        Appearance4.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance4.TextHAlignAsString = "Left"
        Appearance4.TextVAlignAsString = "Middle"
        Me.chkOverrideDocumentation.Appearance = Appearance4
        Me.chkOverrideDocumentation.DataFieldName = NortaNix.SU.Fields.DOCUMENTATION_OVERRIDE_FLAG
        Me.chkOverrideDocumentation.DataTableName = NortaNix.SU.Tables.TAXES
        Me.chkOverrideDocumentation.InSystemDataChangeFunctions = False
        Me.chkOverrideDocumentation.Location = New System.Drawing.Point(15, 147)
        Me.chkOverrideDocumentation.Name = "chkOverrideDocumentation"
        Me.chkOverrideDocumentation.Size = New System.Drawing.Size(147, 20)
        Me.chkOverrideDocumentation.SuDataControl = Me.dcTaxes
        Me.chkOverrideDocumentation.TabIndex = 6
        Me.chkOverrideDocumentation.Text = "Override Documentation"
        Me.chkOverrideDocumentation.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkSpouseFilingCertificate
        '
        Appearance5.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance5.TextHAlignAsString = "Left"
        Appearance5.TextVAlignAsString = "Middle"
        Me.chkSpouseFilingCertificate.Appearance = Appearance5
        Me.chkSpouseFilingCertificate.DataFieldName = NortaNix.SU.Fields.SPOUSE_CERTIFICATE_FILED
        Me.chkSpouseFilingCertificate.DataTableName = NortaNix.SU.Tables.TAXES
        Me.chkSpouseFilingCertificate.InSystemDataChangeFunctions = False
        Me.chkSpouseFilingCertificate.Location = New System.Drawing.Point(15, 127)
        Me.chkSpouseFilingCertificate.Name = "chkSpouseFilingCertificate"
        Me.chkSpouseFilingCertificate.Size = New System.Drawing.Size(147, 20)
        Me.chkSpouseFilingCertificate.SuDataControl = Me.dcTaxes
        Me.chkSpouseFilingCertificate.TabIndex = 5
        Me.chkSpouseFilingCertificate.Text = "Spouse Filing Certificate"
        Me.chkSpouseFilingCertificate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkDoesYourSpouseWork
        '
        Appearance6.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance6.TextHAlignAsString = "Left"
        Appearance6.TextVAlignAsString = "Middle"
        Me.chkDoesYourSpouseWork.Appearance = Appearance6
        Me.chkDoesYourSpouseWork.DataFieldName = NortaNix.SU.Fields.DOES_YOUR_SPOUSE_WORK
        Me.chkDoesYourSpouseWork.DataTableName = NortaNix.SU.Tables.TAXES
        Me.chkDoesYourSpouseWork.InSystemDataChangeFunctions = False
        Me.chkDoesYourSpouseWork.Location = New System.Drawing.Point(15, 107)
        Me.chkDoesYourSpouseWork.Name = "chkDoesYourSpouseWork"
        Me.chkDoesYourSpouseWork.Size = New System.Drawing.Size(147, 20)
        Me.chkDoesYourSpouseWork.SuDataControl = Me.dcTaxes
        Me.chkDoesYourSpouseWork.TabIndex = 4
        Me.chkDoesYourSpouseWork.Text = "Does Your Spouse Work"
        Me.chkDoesYourSpouseWork.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtAdditionalAllowances
        '
        Me.txtAdditionalAllowances.AllowComma = False
        Me.txtAdditionalAllowances.AllowDecimals = False
        Me.txtAdditionalAllowances.AllowNegatives = False
        Me.txtAdditionalAllowances.DataFieldName = NortaNix.SU.Fields.ADDITIONAL_ALLOWANCES
        Me.txtAdditionalAllowances.DataTableName = NortaNix.SU.Tables.TAXES
        Me.txtAdditionalAllowances.EditType = JalnoRen.SasControls.EditTypes.Number
        Me.txtAdditionalAllowances.FieldSequence = CType(14, Short)
        Me.txtAdditionalAllowances.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtAdditionalAllowances.LabelText = "Additional Allowances"
        Me.txtAdditionalAllowances.Location = New System.Drawing.Point(15, 85)
        Me.txtAdditionalAllowances.MaxLength = 2
        Me.txtAdditionalAllowances.Name = "txtAdditionalAllowances"
        Me.txtAdditionalAllowances.SasForm = Me
        Me.txtAdditionalAllowances.SearchImage = JalnoRen.SasControls.SearchImages.SERVICE
        Me.txtAdditionalAllowances.Size = New System.Drawing.Size(198, 22)
        Me.txtAdditionalAllowances.SuDataControl = Me.dcTaxes
        Me.txtAdditionalAllowances.TabIndex = 3
        Me.txtAdditionalAllowances.TextBoxLocation = New System.Drawing.Point(134, 0)
        '
        'chkExempt
        '
        Appearance7.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance7.TextHAlignAsString = "Left"
        Appearance7.TextVAlignAsString = "Middle"
        Me.chkExempt.Appearance = Appearance7
        Me.chkExempt.DataFieldName = NortaNix.SU.Fields.EXEMPT
        Me.chkExempt.DataTableName = NortaNix.SU.Tables.TAXES
        Me.chkExempt.InSystemDataChangeFunctions = False
        Me.chkExempt.Location = New System.Drawing.Point(15, 43)
        Me.chkExempt.Name = "chkExempt"
        Me.chkExempt.Size = New System.Drawing.Size(147, 20)
        Me.chkExempt.SuDataControl = Me.dcTaxes
        Me.chkExempt.TabIndex = 1
        Me.chkExempt.Text = "Exempt"
        Me.chkExempt.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtTaxTableLkUpKey
        '
        Me.txtTaxTableLkUpKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtTaxTableLkUpKey.DataFieldName = NortaNix.SU.Fields.TAX_TABLE_LKUP_KEY
        Me.txtTaxTableLkUpKey.DataTableName = NortaNix.SU.Tables.TAXES
        Me.txtTaxTableLkUpKey.EditType = JalnoRen.SasControls.EditTypes.Combo
        Me.txtTaxTableLkUpKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtTaxTableLkUpKey.LabelText = "Tax Table"
        Me.txtTaxTableLkUpKey.Location = New System.Drawing.Point(15, 19)
        Me.txtTaxTableLkUpKey.MaxLength = 10
        Me.txtTaxTableLkUpKey.Name = "txtTaxTableLkUpKey"
        Me.txtTaxTableLkUpKey.Required = True
        Me.txtTaxTableLkUpKey.SasForm = Me
        Me.txtTaxTableLkUpKey.SearchAddButton = False
        Me.txtTaxTableLkUpKey.SearchEditButton = False
        Me.txtTaxTableLkUpKey.Size = New System.Drawing.Size(229, 24)
        Me.txtTaxTableLkUpKey.SuDataControl = Me.dcTaxes
        Me.txtTaxTableLkUpKey.TabIndex = 0
        Me.txtTaxTableLkUpKey.TextBoxLocation = New System.Drawing.Point(134, 0)
        Me.txtTaxTableLkUpKey.txtEntryValue = CType(resources.GetObject("txtTaxTableLkUpKey.txtEntryValue"), Object)
        '
        'txtAllowances
        '
        Me.txtAllowances.AllowComma = False
        Me.txtAllowances.AllowDecimals = False
        Me.txtAllowances.AllowNegatives = False
        Me.txtAllowances.DataFieldName = NortaNix.SU.Fields.ALLOWANCES
        Me.txtAllowances.DataTableName = NortaNix.SU.Tables.TAXES
        Me.txtAllowances.EditType = JalnoRen.SasControls.EditTypes.Number
        Me.txtAllowances.FieldSequence = CType(14, Short)
        Me.txtAllowances.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtAllowances.LabelText = "Allowances"
        Me.txtAllowances.Location = New System.Drawing.Point(15, 63)
        Me.txtAllowances.MaxLength = 2
        Me.txtAllowances.Name = "txtAllowances"
        Me.txtAllowances.SasForm = Me
        Me.txtAllowances.SearchImage = JalnoRen.SasControls.SearchImages.SERVICE
        Me.txtAllowances.Size = New System.Drawing.Size(198, 22)
        Me.txtAllowances.SuDataControl = Me.dcTaxes
        Me.txtAllowances.TabIndex = 2
        Me.txtAllowances.TextBoxLocation = New System.Drawing.Point(134, 0)
        '
        'chkTaxActive
        '
        Appearance8.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance8.TextHAlignAsString = "Left"
        Appearance8.TextVAlignAsString = "Middle"
        Me.chkTaxActive.Appearance = Appearance8
        Me.chkTaxActive.DataFieldName = NortaNix.SU.Fields.ACTIVE
        Me.chkTaxActive.DataTableName = NortaNix.SU.Tables.TAXES
        Me.chkTaxActive.InSystemDataChangeFunctions = False
        Me.chkTaxActive.Location = New System.Drawing.Point(318, 30)
        Me.chkTaxActive.Name = "chkTaxActive"
        Me.chkTaxActive.Size = New System.Drawing.Size(60, 20)
        Me.chkTaxActive.SuDataControl = Me.dcTaxes
        Me.chkTaxActive.TabIndex = 1
        Me.chkTaxActive.Text = "Active"
        Me.chkTaxActive.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtTaxKey
        '
        Me.txtTaxKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtTaxKey.DataFieldName = NortaNix.SU.Fields.TAX_ID
        Me.txtTaxKey.DataTableName = NortaNix.SU.Tables.TAXES
        Me.txtTaxKey.EditType = JalnoRen.SasControls.EditTypes.Combo
        Me.txtTaxKey.IDColumn = True
        Me.txtTaxKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtTaxKey.LabelText = "Tax ID"
        Me.txtTaxKey.Location = New System.Drawing.Point(22, 30)
        Me.txtTaxKey.MaxLength = 10
        Me.txtTaxKey.Name = "txtTaxKey"
        Me.txtTaxKey.Required = True
        Me.txtTaxKey.SasForm = Me
        Me.txtTaxKey.Size = New System.Drawing.Size(296, 24)
        Me.txtTaxKey.SuDataControl = Me.dcTaxes
        Me.txtTaxKey.TabIndex = 0
        Me.txtTaxKey.TextBoxLocation = New System.Drawing.Point(134, 0)
        Me.txtTaxKey.txtEntryValue = CType(resources.GetObject("txtTaxKey.txtEntryValue"), Object)
        '
        'grpAddnlTaxes
        '
        Me.grpAddnlTaxes.Controls.Add(Me.chkRegularPayPeriodOnly)
        Me.grpAddnlTaxes.Controls.Add(Me.txtTaxRateTypeLkupKey)
        Me.grpAddnlTaxes.Controls.Add(Me.grdTaxFrequency)
        Me.grpAddnlTaxes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpAddnlTaxes.Location = New System.Drawing.Point(0, 0)
        Me.grpAddnlTaxes.Name = "grpAddnlTaxes"
        Me.grpAddnlTaxes.Size = New System.Drawing.Size(377, 296)
        Me.grpAddnlTaxes.TabIndex = 0
        Me.grpAddnlTaxes.TabStop = False
        Me.grpAddnlTaxes.Text = "Additional Taxes"
        '
        'chkRegularPayPeriodOnly
        '
        Appearance9.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance9.TextHAlignAsString = "Left"
        Appearance9.TextVAlignAsString = "Middle"
        Me.chkRegularPayPeriodOnly.Appearance = Appearance9
        Me.chkRegularPayPeriodOnly.DataFieldName = NortaNix.SU.Fields.ONLY_EFFECT_REGULAR_PAY_PERIOD
        Me.chkRegularPayPeriodOnly.DataTableName = NortaNix.SU.Tables.TAXES
        Me.chkRegularPayPeriodOnly.InSystemDataChangeFunctions = False
        Me.chkRegularPayPeriodOnly.Location = New System.Drawing.Point(230, 19)
        Me.chkRegularPayPeriodOnly.Name = "chkRegularPayPeriodOnly"
        Me.chkRegularPayPeriodOnly.Size = New System.Drawing.Size(151, 20)
        Me.chkRegularPayPeriodOnly.SuDataControl = Me.dcTaxes
        Me.chkRegularPayPeriodOnly.TabIndex = 1
        Me.chkRegularPayPeriodOnly.Text = "Regular Pay Period Only"
        Me.chkRegularPayPeriodOnly.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtTaxRateTypeLkupKey
        '
        Me.txtTaxRateTypeLkupKey.DataFieldName = NortaNix.SU.Fields.TAX_RATE_TYPE_LKUP_KEY
        Me.txtTaxRateTypeLkupKey.DataTableName = NortaNix.SU.Tables.TAXES
        Me.txtTaxRateTypeLkupKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtTaxRateTypeLkupKey.LabelText = "Rate Type"
        Me.txtTaxRateTypeLkupKey.Location = New System.Drawing.Point(15, 19)
        Me.txtTaxRateTypeLkupKey.MaxLength = 15
        Me.txtTaxRateTypeLkupKey.Name = "txtTaxRateTypeLkupKey"
        Me.txtTaxRateTypeLkupKey.SasForm = Me
        Me.txtTaxRateTypeLkupKey.Size = New System.Drawing.Size(209, 24)
        Me.txtTaxRateTypeLkupKey.SuDataControl = Me.dcTaxes
        Me.txtTaxRateTypeLkupKey.TabIndex = 0
        Me.txtTaxRateTypeLkupKey.TextBoxLocation = New System.Drawing.Point(70, 0)
        Me.txtTaxRateTypeLkupKey.txtEntryValue = CType(resources.GetObject("txtTaxRateTypeLkupKey.txtEntryValue"), Object)
        '
        'grdTaxFrequency
        '
        Me.grdTaxFrequency.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.EmployeeLeaves
        Me.grdTaxFrequency.AllowColMoving = Infragistics.Win.UltraWinGrid.AllowColMoving.NotAllowed
        Me.grdTaxFrequency.AllowUserSort = False
        Me.grdTaxFrequency.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.grdTaxFrequency.DataTableName = NortaNix.SU.Tables.TAX_FREQUENCY
        Me.grdTaxFrequency.DataView = Nothing
        Me.grdTaxFrequency.GridStyle = JalnoRen.SasControls.SuGrid.GridStyles.List
        Me.grdTaxFrequency.HeadersVisible = False
        Me.grdTaxFrequency.ImageList = Me.imgList
        Me.grdTaxFrequency.Location = New System.Drawing.Point(0, 49)
        Me.grdTaxFrequency.Name = "grdTaxFrequency"
        Me.grdTaxFrequency.Size = New System.Drawing.Size(374, 244)
        Me.grdTaxFrequency.SortColumns = 0
        Me.grdTaxFrequency.SuDataControl = Me.dcTaxes
        Me.grdTaxFrequency.TabIndex = 0
        Me.grdTaxFrequency.Text = "Additional Tax Amounts"
        '
        'splTaxBottom
        '
        Me.splTaxBottom.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splTaxBottom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splTaxBottom.Location = New System.Drawing.Point(0, 0)
        Me.splTaxBottom.Name = "splTaxBottom"
        '
        'splTaxBottom.Panel1
        '
        Me.splTaxBottom.Panel1.Controls.Add(Me.grdTaxes)
        '
        'splTaxBottom.Panel2
        '
        Me.splTaxBottom.Panel2.Controls.Add(Me.grdTaxesXref)
        Me.splTaxBottom.SasForm = Nothing
        Me.splTaxBottom.Size = New System.Drawing.Size(918, 303)
        Me.splTaxBottom.SplitterDistance = 449
        Me.splTaxBottom.TabIndex = 0
        Me.splTaxBottom.TabStop = False
        '
        'grdTaxes
        '
        Me.grdTaxes.AllowFiltering = True
        Me.grdTaxes.BatchKeyFieldName = NortaNix.SU.Fields.EMPLOYEE_KEY
        Me.grdTaxes.DataView = Nothing
        Me.grdTaxes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdTaxes.Editable = JalnoRen.SasControls.GridEditOptions.Both
        Me.grdTaxes.EditableGrid = False
        Me.grdTaxes.ImageList = Me.imgList
        Me.grdTaxes.Location = New System.Drawing.Point(0, 0)
        Me.grdTaxes.Name = "grdTaxes"
        Me.grdTaxes.PrimaryKeyFieldName = NortaNix.SU.Fields.TAX_KEY
        Me.grdTaxes.Size = New System.Drawing.Size(445, 299)
        Me.grdTaxes.SuDataControl = Me.dcTaxes
        Me.grdTaxes.TabIndex = 0
        Me.grdTaxes.Text = "Employee Taxes"
        '
        'grdTaxesXref
        '
        Me.grdTaxesXref.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.EmployeeLeaves
        Me.grdTaxesXref.AllowFiltering = True
        Me.grdTaxesXref.Cursor = System.Windows.Forms.Cursors.Default
        Me.grdTaxesXref.DataTableName = NortaNix.SU.Tables.TAX_XREF
        Me.grdTaxesXref.DataView = Nothing
        Me.grdTaxesXref.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdTaxesXref.ImageList = Me.imgList
        Me.grdTaxesXref.Location = New System.Drawing.Point(0, 0)
        Me.grdTaxesXref.Name = "grdTaxesXref"
        Me.grdTaxesXref.SearchPerform = False
        Me.grdTaxesXref.SetToTop = False
        Me.grdTaxesXref.Size = New System.Drawing.Size(461, 299)
        Me.grdTaxesXref.SortColumns = 0
        Me.grdTaxesXref.SuDataControl = Me.dcTaxes
        Me.grdTaxesXref.TabIndex = 0
        Me.grdTaxesXref.Text = "Cross References"
        Me.grdTaxesXref.ValidateColumnType = False
        '
        'tpTraining
        '
        Me.tpTraining.Controls.Add(Me.panTrainingEvents)
        Me.tpTraining.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpTraining.Name = "tpTraining"
        Me.tpTraining.Size = New System.Drawing.Size(918, 598)
        '
        'panTrainingEvents
        '
        Me.panTrainingEvents.AutoScroll = True
        Me.panTrainingEvents.Controls.Add(Me.panTraining)
        Me.panTrainingEvents.Controls.Add(Me.grdTrainingEvents)
        Me.panTrainingEvents.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panTrainingEvents.Location = New System.Drawing.Point(0, 0)
        Me.panTrainingEvents.Name = "panTrainingEvents"
        Me.panTrainingEvents.Size = New System.Drawing.Size(918, 598)
        Me.panTrainingEvents.TabIndex = 0
        '
        'panTraining
        '
        Me.panTraining.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panTraining.AutoScroll = True
        Me.panTraining.Controls.Add(Me.txtEventFeeExpense)
        Me.panTraining.Controls.Add(Me.txtMiscellaneousExpense)
        Me.panTraining.Controls.Add(Me.txtLodgingExpense)
        Me.panTraining.Controls.Add(Me.txtFoodExpense)
        Me.panTraining.Controls.Add(Me.chkAirTransportationExpense)
        Me.panTraining.Controls.Add(Me.txtGroundTransportationExpense)
        Me.panTraining.Controls.Add(Me.chkTrainingEventAttended)
        Me.panTraining.Controls.Add(Me.txtTrainingComments)
        Me.panTraining.Controls.Add(Me.txtMileage)
        Me.panTraining.Controls.Add(Me.txtTrainingEventKey)
        Me.panTraining.Location = New System.Drawing.Point(0, 0)
        Me.panTraining.Name = "panTraining"
        Me.panTraining.Size = New System.Drawing.Size(918, 186)
        Me.panTraining.TabIndex = 0
        '
        'txtEventFeeExpense
        '
        Me.txtEventFeeExpense.DataFieldName = NortaNix.SU.Fields.EVENT_FEE_EXPENSE
        Me.txtEventFeeExpense.DataTableName = NortaNix.SU.Tables.EVENTS_EMPLOYEES
        Me.txtEventFeeExpense.EditType = JalnoRen.SasControls.EditTypes.Number
        Me.txtEventFeeExpense.FieldSequence = CType(1, Short)
        Me.txtEventFeeExpense.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEventFeeExpense.LabelText = "Event Fee Expense"
        Me.txtEventFeeExpense.Location = New System.Drawing.Point(20, 111)
        Me.txtEventFeeExpense.MaxLength = 14
        Me.txtEventFeeExpense.Name = "txtEventFeeExpense"
        Me.txtEventFeeExpense.SasForm = Me
        Me.txtEventFeeExpense.SearchImage = JalnoRen.SasControls.SearchImages.SIGNATURE
        Me.txtEventFeeExpense.Size = New System.Drawing.Size(314, 22)
    End Sub

#End Region

End Class
