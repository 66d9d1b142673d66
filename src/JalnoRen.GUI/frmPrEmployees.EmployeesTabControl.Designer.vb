Imports SasBaseClasses
Imports JalnoRen.SasControls
Imports EVDEREL
Imports Infragistics.Win.UltraWinToolbars
Imports FarPoint.Win.Spread

Imports Infragistics.Win.UltraWinTabControl
Imports Infragistics.Win.UltraWinTabs
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Win.UltraWinStatusBar

Imports NortaNix.SU.Tables
Imports NortaNix.SU.Fields
Imports NortaNix.SU.Procedures
Imports NortaNix.SU.AdditionalSelectInfo
Imports System.Runtime.CompilerServices
Imports System.ComponentModel

Partial Class frmPrEmployees
    Inherits JalnoRen.GUI.frmPrMaint

    <DebuggerStepThrough()> _
    Private Sub InitializeComponentPart12()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrEmployees))
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab(True)
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab3 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab5 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab4 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab6 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab7 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab8 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab9 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab10 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab11 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab12 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab13 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab14 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab15 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab16 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab17 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab18 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab19 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Me.txtPreviousClaimKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPreviousClaimKey.LabelText = "Previous Claim Number"
        Me.txtPreviousClaimKey.Location = New System.Drawing.Point(0, 137)
        Me.txtPreviousClaimKey.MaxLength = 25
        Me.txtPreviousClaimKey.Name = "txtPreviousClaimKey"
        Me.txtPreviousClaimKey.RequiresAdditionalValidation = True
        Me.txtPreviousClaimKey.SasForm = Me
        Me.txtPreviousClaimKey.Size = New System.Drawing.Size(348, 24)
        Me.txtPreviousClaimKey.SuDataControl = Me.dcWorkComp
        Me.txtPreviousClaimKey.TabIndex = 6
        Me.txtPreviousClaimKey.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtPreviousClaimKey.txtEntryValue = resources.GetObject("txtPreviousClaimKey.txtEntryValue")
        Me.txtClaimCost.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.LeftJoin
        Me.txtClaimCost.DataFieldName = NortaNix.SU.Fields.ClaimCost
        Me.txtClaimCost.DataTableName = NortaNix.SU.Tables.WorkCompClaims
        Me.txtClaimCost.EditType = JalnoRen.SasControls.EditTypes.CurrencyNillable
        Me.txtClaimCost.FieldSequence = CType(4, Short)
        Me.txtClaimCost.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtClaimCost.LabelText = "Claim Cost"
        Me.txtClaimCost.Location = New System.Drawing.Point(0, 94)
        Me.txtClaimCost.MaxLength = 14
        Me.txtClaimCost.Name = "txtClaimCost"
        Me.txtClaimCost.SasForm = Me
        Me.txtClaimCost.SearchImage = JalnoRen.SasControls.SearchImages.SearchButton
        Me.txtClaimCost.Size = New System.Drawing.Size(252, 22)
        Me.txtClaimCost.SuDataControl = Me.dcWorkComp
        Me.txtClaimCost.TabIndex = 4
        Me.txtClaimCost.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtClaimClosedDate.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.LeftJoin
        Me.txtClaimClosedDate.DataFieldName = NortaNix.SU.Fields.ClaimClosedDate
        Me.txtClaimClosedDate.DataTableName = NortaNix.SU.Tables.WorkCompClaims
        Me.txtClaimClosedDate.FieldSequence = CType(1, Short)
        Me.txtClaimClosedDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtClaimClosedDate.LabelText = "Claim Closed Date"
        Me.txtClaimClosedDate.Location = New System.Drawing.Point(0, 71)
        Me.txtClaimClosedDate.Name = "txtClaimClosedDate"
        Me.txtClaimClosedDate.SasForm = Me
        Me.txtClaimClosedDate.Size = New System.Drawing.Size(252, 23)
        Me.txtClaimClosedDate.SuDataControl = Me.dcWorkComp
        Me.txtClaimClosedDate.TabIndex = 3
        Me.txtClaimClosedDate.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtClaimFormReceivedDate.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.LeftJoin
        Me.txtClaimFormReceivedDate.DataFieldName = NortaNix.SU.Fields.ClaimFormReceivedDate
        Me.txtClaimFormReceivedDate.DataTableName = NortaNix.SU.Tables.WorkCompClaims
        Me.txtClaimFormReceivedDate.FieldSequence = CType(1, Short)
        Me.txtClaimFormReceivedDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtClaimFormReceivedDate.LabelText = "Claim Form Received Date"
        Me.txtClaimFormReceivedDate.Location = New System.Drawing.Point(0, 48)
        Me.txtClaimFormReceivedDate.Name = "txtClaimFormReceivedDate"
        Me.txtClaimFormReceivedDate.SasForm = Me
        Me.txtClaimFormReceivedDate.Size = New System.Drawing.Size(252, 23)
        Me.txtClaimFormReceivedDate.SuDataControl = Me.dcWorkComp
        Me.txtClaimFormReceivedDate.TabIndex = 2
        Me.txtClaimFormReceivedDate.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtClaimFormMailedDate.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.LeftJoin
        Me.txtClaimFormMailedDate.DataFieldName = NortaNix.SU.Fields.ClaimFormMailedDate
        Me.txtClaimFormMailedDate.DataTableName = NortaNix.SU.Tables.WorkCompClaims
        Me.txtClaimFormMailedDate.FieldSequence = CType(1, Short)
        Me.txtClaimFormMailedDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtClaimFormMailedDate.LabelText = "Claim Form Mailed Date"
        Me.txtClaimFormMailedDate.Location = New System.Drawing.Point(0, 25)
        Me.txtClaimFormMailedDate.Name = "txtClaimFormMailedDate"
        Me.txtClaimFormMailedDate.SasForm = Me
        Me.txtClaimFormMailedDate.Size = New System.Drawing.Size(252, 23)
        Me.txtClaimFormMailedDate.SuDataControl = Me.dcWorkComp
        Me.txtClaimFormMailedDate.TabIndex = 1
        Me.txtClaimFormMailedDate.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtClaimStatusLkUpKey.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.LeftJoin
        Me.txtClaimStatusLkUpKey.DataFieldName = NortaNix.SU.Fields.ClaimStatusLkUpKey
        Me.txtClaimStatusLkUpKey.DataTableName = NortaNix.SU.Tables.WorkCompClaims
        Me.txtClaimStatusLkUpKey.DefaultText = "Open"
        Me.txtClaimStatusLkUpKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtClaimStatusLkUpKey.LabelText = "Claim Status"
        Me.txtClaimStatusLkUpKey.Location = New System.Drawing.Point(0, 1)
        Me.txtClaimStatusLkUpKey.MaxLength = 0
        Me.txtClaimStatusLkUpKey.Name = "txtClaimStatusLkUpKey"
        Me.txtClaimStatusLkUpKey.SasForm = Me
        Me.txtClaimStatusLkUpKey.Size = New System.Drawing.Size(252, 24)
        Me.txtClaimStatusLkUpKey.SuDataControl = Me.dcWorkComp
        Me.txtClaimStatusLkUpKey.TabIndex = 0
        Me.txtClaimStatusLkUpKey.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtClaimStatusLkUpKey.txtEntryValue = resources.GetObject("txtClaimStatusLkUpKey.txtEntryValue")
        Me.txtClaimNumber.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.LeftJoin
        Me.txtClaimNumber.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtClaimNumber.DataFieldName = NortaNix.SU.Fields.ClaimNumber
        Me.txtClaimNumber.DataTableName = NortaNix.SU.Tables.WorkCompClaims
        Me.txtClaimNumber.FieldSequence = CType(4, Short)
        Me.txtClaimNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtClaimNumber.LabelText = "Claim Number"
        Me.txtClaimNumber.Location = New System.Drawing.Point(12, 12)
        Me.txtClaimNumber.MaxLength = 25
        Me.txtClaimNumber.Name = "txtClaimNumber"
        Me.txtClaimNumber.SasForm = Me
        Me.txtClaimNumber.SearchImage = JalnoRen.SasControls.SearchImages.SearchButton
        Me.txtClaimNumber.Size = New System.Drawing.Size(348, 22)
        Me.txtClaimNumber.SuDataControl = Me.dcWorkComp
        Me.txtClaimNumber.TabIndex = 0
        Me.txtClaimNumber.TextBoxLocation = New System.Drawing.Point(140, 0)
        '
        'tcEmployees
        '
        Me.tcEmployees.Controls.Add(Me.tpEmployeeShared)
        Me.tcEmployees.Controls.Add(Me.tpWorkComp)
        Me.tcEmployees.Controls.Add(Me.tpTraining)
        Me.tcEmployees.Controls.Add(Me.tpMilitaryService)
        Me.tcEmployees.Controls.Add(Me.tpPositions)
        Me.tcEmployees.Controls.Add(Me.tpFMLA)
        Me.tcEmployees.Controls.Add(Me.tpEmploymentHistory)
        Me.tcEmployees.Controls.Add(Me.tpEducation)
        Me.tcEmployees.Controls.Add(Me.tpDependents)
        Me.tcEmployees.Controls.Add(Me.tpCertification)
        Me.tcEmployees.Controls.Add(Me.tpBenefits)
        Me.tcEmployees.Controls.Add(Me.tpDemographics)
        Me.tcEmployees.Controls.Add(Me.tpNameAddress)
        Me.tcEmployees.Controls.Add(Me.tpEmployment)
        Me.tcEmployees.Controls.Add(Me.tpTaxes)
        Me.tcEmployees.Controls.Add(Me.tpWages)
        Me.tcEmployees.Controls.Add(Me.tpDeductions)
        Me.tcEmployees.Controls.Add(Me.tpDirectDeposit)
        Me.tcEmployees.Controls.Add(Me.tpLeaves)
        Me.tcEmployees.Controls.Add(Me.tpCustomFields)
        Me.tcEmployees.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tcEmployees.Location = New System.Drawing.Point(0, 22)
        Me.tcEmployees.Name = "tcEmployees"
        Me.tcEmployees.SharedControls.AddRange(New System.Windows.Forms.Control() {Me.picSharedPr, Me.picSharedHr1, Me.picSharedHr2, Me.lblSharedAppliesTo})
        Me.tcEmployees.SharedControlsPage = Me.tpEmployeeShared
        Me.tcEmployees.Size = New System.Drawing.Size(922, 653)
        Me.tcEmployees.TabIndex = 0
        Me.tcEmployees.TabLayoutStyle = CType(8, Infragistics.Win.UltraWinTabs.TabLayoutStyle)
        UltraTab1.ExcludedSharedControls.AddRange(New System.Windows.Forms.Control() {Me.picSharedHr1})
        UltraTab1.Key = "NameAddress"
        UltraTab1.TabPage = Me.tpNameAddress
        UltraTab1.Text = "Name && Address"
        UltraTab2.ExcludedSharedControls.AddRange(New System.Windows.Forms.Control() {Me.picSharedPr, Me.picSharedHr2})
        UltraTab2.Key = "Benefits"
        UltraTab2.TabPage = Me.tpBenefits
        UltraTab2.Text = "Benefits"
        UltraTab3.ExcludedSharedControls.AddRange(New System.Windows.Forms.Control() {Me.picSharedPr, Me.picSharedHr2})
        UltraTab3.Key = "Certificates"
        UltraTab3.TabPage = Me.tpCertification
        UltraTab3.Text = "Certificates"
        UltraTab5.ExcludedSharedControls.AddRange(New System.Windows.Forms.Control() {Me.picSharedHr1})
        UltraTab5.Key = "CustomFields"
        UltraTab5.TabPage = Me.tpCustomFields
        UltraTab5.Text = "Custom Fields"
        UltraTab4.ExcludedSharedControls.AddRange(New System.Windows.Forms.Control() {Me.picSharedHr1, Me.picSharedHr2})
        UltraTab4.Key = "Deductions"
        UltraTab4.TabPage = Me.tpDeductions
        UltraTab4.Text = "Deductions"
        UltraTab6.ExcludedSharedControls.AddRange(New System.Windows.Forms.Control() {Me.picSharedPr, Me.picSharedHr2})
        UltraTab6.Key = "Demographics"
        UltraTab6.TabPage = Me.tpDemographics
        UltraTab6.Text = "Demographics"
        UltraTab7.ExcludedSharedControls.AddRange(New System.Windows.Forms.Control() {Me.picSharedPr, Me.picSharedHr2})
        UltraTab7.Key = "Dependents"
        UltraTab7.TabPage = Me.tpDependents
        UltraTab7.Text = "Dependents"
        UltraTab8.ExcludedSharedControls.AddRange(New System.Windows.Forms.Control() {Me.picSharedHr1, Me.picSharedHr2})
        UltraTab8.Key = "DirectDeposit"
        UltraTab8.TabPage = Me.tpDirectDeposit
        UltraTab8.Text = "Direct Deposit"
        UltraTab9.ExcludedSharedControls.AddRange(New System.Windows.Forms.Control() {Me.picSharedPr, Me.picSharedHr2})
        UltraTab9.Key = "Education"
        UltraTab9.TabPage = Me.tpEducation
        UltraTab9.Text = "Education"
        UltraTab10.ExcludedSharedControls.AddRange(New System.Windows.Forms.Control() {Me.picSharedHr1})
        UltraTab10.Key = "Employment"
        UltraTab10.TabPage = Me.tpEmployment
        UltraTab10.Text = "Employment"
        UltraTab11.ExcludedSharedControls.AddRange(New System.Windows.Forms.Control() {Me.picSharedPr, Me.picSharedHr2})
        UltraTab11.Key = "EmploymentHistory"
        UltraTab11.TabPage = Me.tpEmploymentHistory
        UltraTab11.Text = "Employment History"
        UltraTab12.ExcludedSharedControls.AddRange(New System.Windows.Forms.Control() {Me.picSharedPr, Me.picSharedHr2})
        UltraTab12.Key = "FMLA"
        UltraTab12.TabPage = Me.tpFMLA
        UltraTab12.Text = "FMLA"
        UltraTab13.ExcludedSharedControls.AddRange(New System.Windows.Forms.Control() {Me.picSharedHr1})
        UltraTab13.Key = "Leaves"
        UltraTab13.TabPage = Me.tpLeaves
        UltraTab13.Text = "Leaves"
        UltraTab14.ExcludedSharedControls.AddRange(New System.Windows.Forms.Control() {Me.picSharedPr, Me.picSharedHr2})
        UltraTab14.Key = "MilitaryService"
        UltraTab14.TabPage = Me.tpMilitaryService
        UltraTab14.Text = "Military Service"
        UltraTab15.ExcludedSharedControls.AddRange(New System.Windows.Forms.Control() {Me.picSharedPr, Me.picSharedHr2})
        UltraTab15.Key = "Positions"
        UltraTab15.TabPage = Me.tpPositions
        UltraTab15.Text = "Positions"
        UltraTab16.ExcludedSharedControls.AddRange(New System.Windows.Forms.Control() {Me.picSharedHr1, Me.picSharedHr2})
        UltraTab16.Key = "Taxes"
        UltraTab16.TabPage = Me.tpTaxes
        UltraTab16.Text = "Taxes"
        UltraTab17.ExcludedSharedControls.AddRange(New System.Windows.Forms.Control() {Me.picSharedPr, Me.picSharedHr2})
        UltraTab17.Key = "Trainings"
        UltraTab17.TabPage = Me.tpTraining
        UltraTab17.Text = "Trainings"
        UltraTab18.ExcludedSharedControls.AddRange(New System.Windows.Forms.Control() {Me.picSharedHr1, Me.picSharedHr2})
        UltraTab18.Key = "Wages"
        UltraTab18.TabPage = Me.tpWages
        UltraTab18.Text = "Wages"
        UltraTab19.ExcludedSharedControls.AddRange(New System.Windows.Forms.Control() {Me.picSharedPr, Me.picSharedHr2})
        UltraTab19.Key = "WorkComp"
        UltraTab19.TabPage = Me.tpWorkComp
        UltraTab19.Text = "Work Comp"
        Me.tcEmployees.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab2, UltraTab3, UltraTab5, UltraTab4, UltraTab6, UltraTab7, UltraTab8, UltraTab9, UltraTab10, UltraTab11, UltraTab12, UltraTab13, UltraTab14, UltraTab15, UltraTab16, UltraTab17, UltraTab18, UltraTab19})
        Me.tcEmployees.TabStop = False
        '
        'tpEmployeeShared
        '
        Me.tpEmployeeShared.Controls.Add(Me.picSharedPr)
        Me.tpEmployeeShared.Controls.Add(Me.picSharedHr1)
        Me.tpEmployeeShared.Controls.Add(Me.picSharedHr2)
        Me.tpEmployeeShared.Controls.Add(Me.lblSharedAppliesTo)
        Me.tpEmployeeShared.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpEmployeeShared.Name = "tpEmployeeShared"
        Me.tpEmployeeShared.Size = New System.Drawing.Size(918, 607)
        '
        'lblSharedAppliesTo
        '
        Me.lblSharedAppliesTo.AutoSize = True
        Me.lblSharedAppliesTo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSharedAppliesTo.Location = New System.Drawing.Point(3, 4)
        Me.lblSharedAppliesTo.Name = "lblSharedAppliesTo"
        Me.lblSharedAppliesTo.Size = New System.Drawing.Size(71, 13)
        Me.lblSharedAppliesTo.TabIndex = 28
        Me.lblSharedAppliesTo.Text = "Applies To:"
        '
        'frmPrEmployees
        '
        Me.ClientSize = New System.Drawing.Size(922, 732)
        Me.Controls.Add(Me.tcEmployees)
        Me.DescriptionFieldName = NortaNix.SU.Fields.EmployeeName
        Me.IdFieldName = NortaNix.SU.Fields.EmployeeID
        Me.KeyFieldName = NortaNix.SU.Fields.EmployeeKey
        Me.Name = "frmPrEmployees"
        Me.ProcedureComboSearch = NortaNix.SU.Procedures.Search.PrEmployeeComboSearch
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.PrEmployeeSearch
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.PrEmployeeSelect
        Me.SearchCaption = "Employee Search"
        Me.ShowSearchBar = True
        Me.Sort = "EmployeeID"
        Me.TabControl = Me.tcEmployees
        Me.Text = "Employees"
        Me.Controls.SetChildIndex(Me.tcEmployees, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.tpWageExpenseAccts.ResumeLayout(False)
        CType(Me.grdExpenseAccounts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpWageExpendedPR.ResumeLayout(False)
        Me.panWagesExpensed.ResumeLayout(False)
        CType(Me.chkWagesExpensed, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpWageNegotiations.ResumeLayout(False)
        Me.panWageNegotiations.ResumeLayout(False)
        Me.tpWageIllinois.ResumeLayout(False)
        Me.tpWageIllinois.PerformLayout()
        Me.tsIllinoisEIS.ResumeLayout(False)
        Me.tsIllinoisEIS.PerformLayout()
        CType(Me.grdIllinoisEIS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSharedHr1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpNameAddress.ResumeLayout(False)
        Me.panAddressTab.ResumeLayout(False)
        Me.panAddress.ResumeLayout(False)
        CType(Me.chkWebLinkW2Consent, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkActive, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdEmail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSharedPr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSharedHr2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpBenefits.ResumeLayout(False)
        Me.panBenefits.ResumeLayout(False)
        Me.splBenefits.Panel1.ResumeLayout(False)
        Me.splBenefits.Panel2.ResumeLayout(False)
        Me.splBenefits.ResumeLayout(False)
        CType(Me.grdBenefits, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splBenefitsPayments.Panel1.ResumeLayout(False)
        Me.splBenefitsPayments.Panel2.ResumeLayout(False)
        Me.splBenefitsPayments.ResumeLayout(False)
        CType(Me.grdBenefitPayments, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdCobraPayments, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpCertification.ResumeLayout(False)
        Me.panCertification.ResumeLayout(False)
        Me.splCertificates.Panel1.ResumeLayout(False)
        Me.splCertificates.Panel2.ResumeLayout(False)
        Me.splCertificates.Panel2.PerformLayout()
        Me.splCertificates.ResumeLayout(False)
        Me.splCertificateLeft.Panel1.ResumeLayout(False)
        Me.splCertificateLeft.Panel2.ResumeLayout(False)
        Me.splCertificateLeft.ResumeLayout(False)
        Me.splCertificateHeader.Panel1.ResumeLayout(False)
        Me.splCertificateHeader.Panel2.ResumeLayout(False)
        Me.splCertificateHeader.ResumeLayout(False)
        Me.panCertificates.ResumeLayout(False)
        CType(Me.chkPrimaryCertificate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdCertificatesEducationHistory, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdCertificates, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tsCertificateDetail.ResumeLayout(False)
        Me.tsCertificateDetail.PerformLayout()
        CType(Me.grdCertificateDetails, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpCustomFields.ResumeLayout(False)
        Me.panCustomFields.ResumeLayout(False)
        Me.splCustomFields.Panel1.ResumeLayout(False)
        Me.splCustomFields.Panel2.ResumeLayout(False)
        Me.splCustomFields.ResumeLayout(False)
        Me.splCustomTop.Panel1.ResumeLayout(False)
        Me.splCustomTop.Panel2.ResumeLayout(False)
        Me.splCustomTop.ResumeLayout(False)
        CType(Me.grdCustomDates, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdCustomNumeric, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splCustomBottom.Panel1.ResumeLayout(False)
        Me.splCustomBottom.Panel2.ResumeLayout(False)
        Me.splCustomBottom.ResumeLayout(False)
        CType(Me.grdCustomReferenced, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdCustomText, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpDeductions.ResumeLayout(False)
        Me.splDeductions.Panel1.ResumeLayout(False)
        Me.splDeductions.Panel2.ResumeLayout(False)
        Me.splDeductions.ResumeLayout(False)
        Me.splDeductionTop.Panel1.ResumeLayout(False)
        Me.splDeductionTop.Panel2.ResumeLayout(False)
        Me.splDeductionTop.ResumeLayout(False)
        Me.grpHSA.ResumeLayout(False)
        Me.splDeductionRates.Panel1.ResumeLayout(False)
        Me.splDeductionRates.Panel2.ResumeLayout(False)
        Me.splDeductionRates.ResumeLayout(False)
        Me.grpEmployeeDeducts.ResumeLayout(False)
        Me.panDedEmplee.ResumeLayout(False)
        CType(Me.chkDedEmpleeProcessIfNoPay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdDedEmpleeFreq, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkDedEmpleeDeclining, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkDedEmpleeRegPPonly, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkDedEmpleeActive, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpEmployerDeducts.ResumeLayout(False)
        Me.panDedEmplr.ResumeLayout(False)
        CType(Me.grdDedEmplrFreq, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkDedEmplrDeclining, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkDedEmplrProcessIfNoPay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkDedEmplrRegPPonly, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkDedEmplrActive, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splDeductionBottom.Panel1.ResumeLayout(False)
        Me.splDeductionBottom.Panel2.ResumeLayout(False)
        Me.splDeductionBottom.ResumeLayout(False)
        CType(Me.grdDeductionList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdDeductXref, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpDemographics.ResumeLayout(False)
        Me.panDemographics.ResumeLayout(False)
        Me.tpDependents.ResumeLayout(False)
        Me.panDependents.ResumeLayout(False)
        Me.splDependents.Panel1.ResumeLayout(False)
        Me.splDependents.Panel2.ResumeLayout(False)
        Me.splDependents.ResumeLayout(False)
        CType(Me.grdDependents, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdDependentsBenefits, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpDirectDeposit.ResumeLayout(False)
        Me.splDirectDeposit.Panel1.ResumeLayout(False)
        Me.splDirectDeposit.Panel2.ResumeLayout(False)
        Me.splDirectDeposit.ResumeLayout(False)
        Me.panDirectDeposit.ResumeLayout(False)
        Me.grpCheckSequence.ResumeLayout(False)
        Me.grpCheckSequence.PerformLayout()
        Me.grpDirDepAccount.ResumeLayout(False)
        CType(Me.grdDirectDepositAmounts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkDirDepDeclining, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkDirDepRegularPayPeriodOnly, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkDirDepActive, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdDirectDeposits, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpEducation.ResumeLayout(False)
        Me.panEducation.ResumeLayout(False)
        Me.splEducation.Panel1.ResumeLayout(False)
        Me.splEducation.Panel2.ResumeLayout(False)
        Me.splEducation.ResumeLayout(False)
        CType(Me.grdEducationHistory, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splContinuingEducation.Panel1.ResumeLayout(False)
        Me.splContinuingEducation.Panel2.ResumeLayout(False)
        Me.splContinuingEducation.ResumeLayout(False)
        CType(Me.grdContinuingEducation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdContinuingEducationPayments, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpEmployment.ResumeLayout(False)
        Me.panEmployment.ResumeLayout(False)
        CType(Me.grdRace, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splEmployment.Panel1.ResumeLayout(False)
        Me.splEmployment.Panel2.ResumeLayout(False)
        Me.splEmployment.ResumeLayout(False)
        CType(Me.grdEmployeeDates, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdEmployeeSorts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpEmploymentHistory.ResumeLayout(False)
        Me.panEmploymentHistory.ResumeLayout(False)
        CType(Me.grdEmploymentHistory, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpFMLA.ResumeLayout(False)
        Me.splFMLA.Panel1.ResumeLayout(False)
        Me.splFMLA.Panel2.ResumeLayout(False)
        Me.splFMLA.ResumeLayout(False)
        CType(Me.grdFMLA, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdFmlaPayments, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panFMLA.ResumeLayout(False)
        Me.tpLeaves.ResumeLayout(False)
        Me.panLeaveTab.ResumeLayout(False)
        Me.splLeaves.Panel1.ResumeLayout(False)
        Me.splLeaves.Panel2.ResumeLayout(False)
        Me.splLeaves.ResumeLayout(False)
        Me.splLeaveTop.Panel1.ResumeLayout(False)
        Me.splLeaveTop.Panel2.ResumeLayout(False)
        Me.splLeaveTop.ResumeLayout(False)
        Me.panLeaves.ResumeLayout(False)
        CType(Me.txtHideOnCheck, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCarryOverBalance, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkLeaveActive, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdLeaveDetail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdLeaves, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpMilitaryService.ResumeLayout(False)
        Me.panMilitaryService.ResumeLayout(False)
        CType(Me.grdMilitaryService, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpPositions.ResumeLayout(False)
        Me.panPositions.ResumeLayout(False)
        Me.splPositions.Panel1.ResumeLayout(False)
        Me.splPositions.Panel2.ResumeLayout(False)
        Me.splPositions.ResumeLayout(False)
        CType(Me.grdPositions, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdEvaluations, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpTaxes.ResumeLayout(False)
        Me.splTaxes.Panel1.ResumeLayout(False)
        Me.splTaxes.Panel2.ResumeLayout(False)
        Me.splTaxes.ResumeLayout(False)
        Me.splTaxTop.Panel1.ResumeLayout(False)
        Me.splTaxTop.Panel2.ResumeLayout(False)
        Me.splTaxTop.ResumeLayout(False)
        Me.panTaxes.ResumeLayout(False)
        Me.grpMultipleStates.ResumeLayout(False)
        CType(Me.chkSubtractState1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpW4.ResumeLayout(False)
        CType(Me.txtNonresidentAlien, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkOverrideDocumentation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkSpouseFilingCertificate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkDoesYourSpouseWork, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkExempt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkTaxActive, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpAddnlTaxes.ResumeLayout(False)
        CType(Me.chkRegularPayPeriodOnly, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdTaxFrequency, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splTaxBottom.Panel1.ResumeLayout(False)
        Me.splTaxBottom.Panel2.ResumeLayout(False)
        Me.splTaxBottom.ResumeLayout(False)
        CType(Me.grdTaxes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdTaxesXref, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpTraining.ResumeLayout(False)
        Me.panTrainingEvents.ResumeLayout(False)
        Me.panTraining.ResumeLayout(False)
        CType(Me.chkTrainingEventAttended, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdTrainingEvents, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpWages.ResumeLayout(False)
        Me.splWages.Panel1.ResumeLayout(False)
        Me.splWages.Panel2.ResumeLayout(False)
        Me.splWages.ResumeLayout(False)
        Me.splWagesTop.Panel1.ResumeLayout(False)
        Me.splWagesTop.Panel2.ResumeLayout(False)
        Me.splWagesTop.ResumeLayout(False)
        Me.panWages.ResumeLayout(False)
        CType(Me.chkPayRateSameAsPrimaryPayCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkWageActive, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkPrimaryPayCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tcWages, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tcWages.ResumeLayout(False)
        Me.splWagesBottom.Panel1.ResumeLayout(False)
        Me.splWagesBottom.Panel2.ResumeLayout(False)
        Me.splWagesBottom.ResumeLayout(False)
        Me.splWagesList.Panel1.ResumeLayout(False)
        Me.splWagesList.ResumeLayout(False)
        CType(Me.grdWages, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdWagesXref, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpWorkComp.ResumeLayout(False)
        Me.panWorkComp.ResumeLayout(False)
        Me.splWorkComp.Panel1.ResumeLayout(False)
        Me.splWorkComp.Panel2.ResumeLayout(False)
        Me.splWorkComp.ResumeLayout(False)
        Me.panWorkCompInjury.ResumeLayout(False)
        Me.splWorkCompLeft.Panel1.ResumeLayout(False)
        Me.splWorkCompLeft.Panel2.ResumeLayout(False)
        Me.splWorkCompLeft.ResumeLayout(False)
        CType(Me.grdWorkCompLostWork, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdWorkCompInjuries, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splWorkCompRight.Panel1.ResumeLayout(False)
        Me.splWorkCompRight.Panel2.ResumeLayout(False)
        Me.splWorkCompRight.ResumeLayout(False)
        CType(Me.grdWorkCompTreatments, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdWorkCompPayments, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panWorkCompClaim.ResumeLayout(False)
        Me.panWorkCompClaims.ResumeLayout(False)
        CType(Me.chkPreviouslyInjured, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tcEmployees, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tcEmployees.ResumeLayout(False)
        Me.tpEmployeeShared.ResumeLayout(False)
        Me.tpEmployeeShared.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
