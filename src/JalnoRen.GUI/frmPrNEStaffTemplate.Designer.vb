<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrNEStaffTemplate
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrNEStaffTemplate))
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab8 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab9 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab10 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab11 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab3 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab4 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab5 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Me.tpReportOptions = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.panGenerate = New System.Windows.Forms.Panel()
        Me.txtStaffID = New JalnoRen.SasControls.SuComboEntry()
        Me.txtFiscalYearEnd = New JalnoRen.SasControls.SuComboEntry()
        Me.txtDfltEducation = New JalnoRen.SasControls.SuComboEntry()
        Me.txtDfltContractDate = New JalnoRen.SasControls.SuDateEntry()
        Me.txtEducation = New JalnoRen.SasControls.SuComboEntry()
        Me.txtDfltNSSRS = New JalnoRen.SasControls.SuComboEntry()
        Me.txtParaprofAss = New JalnoRen.SasControls.SuComboEntry()
        Me.txtDfltContract = New JalnoRen.SasControls.SuComboEntry()
        Me.chkHrEducation = New JalnoRen.SasControls.SuCheckBox()
        Me.txtDfltParaprofAss = New JalnoRen.SasControls.SuComboEntry()
        Me.txtCountyDistrictNumber = New JalnoRen.SasControls.SUEntry()
        Me.txtNSSRS = New JalnoRen.SasControls.SuComboEntry()
        Me.txtContract = New JalnoRen.SasControls.SuComboEntry()
        Me.txtContractDate = New JalnoRen.SasControls.SuComboEntry()
        Me.lblDefault = New System.Windows.Forms.Label()
        Me.lblCustomField = New System.Windows.Forms.Label()
        Me.tpPayGroups = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.tsPayGroupsSelect = New System.Windows.Forms.ToolStrip()
        Me.tsbPayGroupsSelectAll = New System.Windows.Forms.ToolStripButton()
        Me.tssPayGroupsSep1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbPayGroupsUnselectAll = New System.Windows.Forms.ToolStripButton()
        Me.tssPayGroupsSep2 = New System.Windows.Forms.ToolStripSeparator()
        Me.grdPayGroups = New JalnoRen.SasControls.SuGrid()
        Me.tpDeductions = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.grdDeducts = New JalnoRen.SasControls.SuGrid()
        Me.tpPayCodes = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.grdPayCodes = New JalnoRen.SasControls.SuGrid()
        Me.tpTaxes = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.grdTaxes = New JalnoRen.SasControls.SuGrid()
        Me.tpDemographics = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.grdDemographics = New JalnoRen.SasControls.SuGrid()
        Me.dcDemographics = New JalnoRen.SasControls.SuDataControl()
        Me.tpAssignments = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.grdAssignments = New JalnoRen.SasControls.SuGrid()
        Me.dcAssignments = New JalnoRen.SasControls.SuDataControl()
        Me.tpPermittedValues = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.panPermittedValues = New System.Windows.Forms.Panel()
        Me.grdPermittedValues = New JalnoRen.SasControls.SuGrid()
        Me.dcPermittedValues = New JalnoRen.SasControls.SuDataControl()
        Me.tpUpdateDates = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.grdUpdateDates = New JalnoRen.SasControls.SuGrid()
        Me.dcUpdateDates = New JalnoRen.SasControls.SuDataControl()
        Me.tcMain = New Infragistics.Win.UltraWinTabControl.UltraTabControl()
        Me.tpMainSharedControls = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage()
        Me.dlgReportToDisk = New System.Windows.Forms.SaveFileDialog()
        Me.tpReportOptions.SuspendLayout()
        Me.panGenerate.SuspendLayout()
        CType(Me.chkHrEducation, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpPayGroups.SuspendLayout()
        Me.tsPayGroupsSelect.SuspendLayout()
        CType(Me.grdPayGroups, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpDeductions.SuspendLayout()
        CType(Me.grdDeducts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpPayCodes.SuspendLayout()
        CType(Me.grdPayCodes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpTaxes.SuspendLayout()
        CType(Me.grdTaxes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpDemographics.SuspendLayout()
        CType(Me.grdDemographics, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpAssignments.SuspendLayout()
        CType(Me.grdAssignments, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpPermittedValues.SuspendLayout()
        Me.panPermittedValues.SuspendLayout()
        CType(Me.grdPermittedValues, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpUpdateDates.SuspendLayout()
        CType(Me.grdUpdateDates, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tcMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tcMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.ReloadOnSave = True
        '
        'tpReportOptions
        '
        Me.tpReportOptions.Controls.Add(Me.panGenerate)
        Me.tpReportOptions.Location = New System.Drawing.Point(1, 23)
        Me.tpReportOptions.Name = "tpReportOptions"
        Me.tpReportOptions.Size = New System.Drawing.Size(939, 503)
        '
        'panGenerate
        '
        Me.panGenerate.Controls.Add(Me.txtStaffID)
        Me.panGenerate.Controls.Add(Me.txtFiscalYearEnd)
        Me.panGenerate.Controls.Add(Me.txtDfltEducation)
        Me.panGenerate.Controls.Add(Me.txtDfltContractDate)
        Me.panGenerate.Controls.Add(Me.txtEducation)
        Me.panGenerate.Controls.Add(Me.txtDfltNSSRS)
        Me.panGenerate.Controls.Add(Me.txtParaprofAss)
        Me.panGenerate.Controls.Add(Me.txtDfltContract)
        Me.panGenerate.Controls.Add(Me.chkHrEducation)
        Me.panGenerate.Controls.Add(Me.txtDfltParaprofAss)
        Me.panGenerate.Controls.Add(Me.txtCountyDistrictNumber)
        Me.panGenerate.Controls.Add(Me.txtNSSRS)
        Me.panGenerate.Controls.Add(Me.txtContract)
        Me.panGenerate.Controls.Add(Me.txtContractDate)
        Me.panGenerate.Controls.Add(Me.lblDefault)
        Me.panGenerate.Controls.Add(Me.lblCustomField)
        Me.panGenerate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panGenerate.Location = New System.Drawing.Point(0, 0)
        Me.panGenerate.Name = "panGenerate"
        Me.panGenerate.Size = New System.Drawing.Size(939, 503)
        Me.panGenerate.TabIndex = 0
        '
        'txtStaffID
        '
        Me.txtStaffID.DataFieldName = NortaNix.SU.Fields.stfStaffNo
        Me.txtStaffID.DataTableName = NortaNix.SU.Tables.Staff_hst
        Me.txtStaffID.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtStaffID.LabelText = "Staff ID"
        Me.txtStaffID.Location = New System.Drawing.Point(11, 148)
        Me.txtStaffID.Name = "txtStaffID"
        Me.txtStaffID.Required = True
        Me.txtStaffID.SasForm = Me
        Me.txtStaffID.SearchAddButton = False
        Me.txtStaffID.SearchEditButton = False
        Me.txtStaffID.Size = New System.Drawing.Size(396, 24)
        Me.txtStaffID.SuDataControl = Me.dcMainDataControl
        Me.txtStaffID.TabIndex = 13
        Me.txtStaffID.Tag = "EmplText"
        Me.txtStaffID.TextBoxLocation = New System.Drawing.Point(155, 0)
        Me.txtStaffID.txtEntryValue = CType(resources.GetObject("txtStaffID.txtEntryValue"), Object)
        '
        'txtFiscalYearEnd
        '
        Me.txtFiscalYearEnd.DataFieldName = NortaNix.SU.Fields.dstpr_FiscalPeriodEnd
        Me.txtFiscalYearEnd.DataTableName = NortaNix.SU.Tables.District_hst
        Me.txtFiscalYearEnd.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFiscalYearEnd.LabelText = "Fiscal Year End"
        Me.txtFiscalYearEnd.Location = New System.Drawing.Point(586, 28)
        Me.txtFiscalYearEnd.MaxLength = 4
        Me.txtFiscalYearEnd.Name = "txtFiscalYearEnd"
        Me.txtFiscalYearEnd.Required = True
        Me.txtFiscalYearEnd.SasForm = Me
        Me.txtFiscalYearEnd.SearchAddButton = False
        Me.txtFiscalYearEnd.SearchEditButton = False
        Me.txtFiscalYearEnd.Size = New System.Drawing.Size(237, 24)
        Me.txtFiscalYearEnd.SuDataControl = Me.dcMainDataControl
        Me.txtFiscalYearEnd.TabIndex = 14
        Me.txtFiscalYearEnd.TextBoxLocation = New System.Drawing.Point(155, 0)
        Me.txtFiscalYearEnd.txtEntryValue = CType(resources.GetObject("txtFiscalYearEnd.txtEntryValue"), Object)
        Me.txtFiscalYearEnd.ValidationMask = "0123456789"
        '
        'txtDfltEducation
        '
        Me.txtDfltEducation.DataFieldName = NortaNix.SU.Fields.stfEdAttFacDflt
        Me.txtDfltEducation.DataTableName = NortaNix.SU.Tables.Staff_hst
        Me.txtDfltEducation.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDfltEducation.Location = New System.Drawing.Point(407, 28)
        Me.txtDfltEducation.MaxLength = 2
        Me.txtDfltEducation.Name = "txtDfltEducation"
        Me.txtDfltEducation.SasForm = Me
        Me.txtDfltEducation.SearchAddButton = False
        Me.txtDfltEducation.SearchEditButton = False
        Me.txtDfltEducation.Size = New System.Drawing.Size(67, 24)
        Me.txtDfltEducation.SuDataControl = Me.dcMainDataControl
        Me.txtDfltEducation.TabIndex = 1
        Me.txtDfltEducation.TextBoxLocation = New System.Drawing.Point(0, 0)
        Me.txtDfltEducation.txtEntryValue = CType(resources.GetObject("txtDfltEducation.txtEntryValue"), Object)
        '
        'txtDfltContractDate
        '
        Me.txtDfltContractDate.DataFieldName = NortaNix.SU.Fields.stfDateOfContrDflt
        Me.txtDfltContractDate.DataTableName = NortaNix.SU.Tables.Staff_hst
        Me.txtDfltContractDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDfltContractDate.Location = New System.Drawing.Point(407, 101)
        Me.txtDfltContractDate.Name = "txtDfltContractDate"
        Me.txtDfltContractDate.SasForm = Me
        Me.txtDfltContractDate.Size = New System.Drawing.Size(107, 23)
        Me.txtDfltContractDate.SuDataControl = Me.dcMainDataControl
        Me.txtDfltContractDate.TabIndex = 10
        Me.txtDfltContractDate.TextBoxLocation = New System.Drawing.Point(0, 0)
        '
        'txtEducation
        '
        Me.txtEducation.DataFieldName = NortaNix.SU.Fields.stfEducAttain
        Me.txtEducation.DataTableName = NortaNix.SU.Tables.Staff_hst
        Me.txtEducation.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEducation.LabelText = "Education Attained"
        Me.txtEducation.Location = New System.Drawing.Point(11, 28)
        Me.txtEducation.Name = "txtEducation"
        Me.txtEducation.SasForm = Me
        Me.txtEducation.SearchAddButton = False
        Me.txtEducation.SearchEditButton = False
        Me.txtEducation.Size = New System.Drawing.Size(396, 24)
        Me.txtEducation.SuDataControl = Me.dcMainDataControl
        Me.txtEducation.TabIndex = 0
        Me.txtEducation.Tag = "EmplRef"
        Me.txtEducation.TextBoxLocation = New System.Drawing.Point(155, 0)
        Me.txtEducation.txtEntryValue = CType(resources.GetObject("txtEducation.txtEntryValue"), Object)
        '
        'txtDfltNSSRS
        '
        Me.txtDfltNSSRS.DataFieldName = NortaNix.SU.Fields.stfSSRSDeflt
        Me.txtDfltNSSRS.DataTableName = NortaNix.SU.Tables.Staff_hst
        Me.txtDfltNSSRS.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDfltNSSRS.Location = New System.Drawing.Point(407, 124)
        Me.txtDfltNSSRS.MaxLength = 3
        Me.txtDfltNSSRS.Name = "txtDfltNSSRS"
        Me.txtDfltNSSRS.Required = True
        Me.txtDfltNSSRS.SasForm = Me
        Me.txtDfltNSSRS.SearchAddButton = False
        Me.txtDfltNSSRS.SearchEditButton = False
        Me.txtDfltNSSRS.Size = New System.Drawing.Size(67, 24)
        Me.txtDfltNSSRS.SuDataControl = Me.dcMainDataControl
        Me.txtDfltNSSRS.TabIndex = 12
        Me.txtDfltNSSRS.TextBoxLocation = New System.Drawing.Point(0, 0)
        Me.txtDfltNSSRS.txtEntryValue = CType(resources.GetObject("txtDfltNSSRS.txtEntryValue"), Object)
        '
        'txtParaprofAss
        '
        Me.txtParaprofAss.DataFieldName = NortaNix.SU.Fields.stfParaprofAssess
        Me.txtParaprofAss.DataTableName = NortaNix.SU.Tables.Staff_hst
        Me.txtParaprofAss.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtParaprofAss.LabelText = "Paraprofessional Assessment"
        Me.txtParaprofAss.Location = New System.Drawing.Point(11, 52)
        Me.txtParaprofAss.Name = "txtParaprofAss"
        Me.txtParaprofAss.SasForm = Me
        Me.txtParaprofAss.SearchAddButton = False
        Me.txtParaprofAss.SearchEditButton = False
        Me.txtParaprofAss.Size = New System.Drawing.Size(396, 24)
        Me.txtParaprofAss.SuDataControl = Me.dcMainDataControl
        Me.txtParaprofAss.TabIndex = 3
        Me.txtParaprofAss.Tag = "EmplRef"
        Me.txtParaprofAss.TextBoxLocation = New System.Drawing.Point(155, 0)
        Me.txtParaprofAss.txtEntryValue = CType(resources.GetObject("txtParaprofAss.txtEntryValue"), Object)
        '
        'txtDfltContract
        '
        Me.txtDfltContract.DataFieldName = NortaNix.SU.Fields.stfCntrctDflt
        Me.txtDfltContract.DataTableName = NortaNix.SU.Tables.Staff_hst
        Me.txtDfltContract.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDfltContract.Location = New System.Drawing.Point(407, 76)
        Me.txtDfltContract.MaxLength = 1
        Me.txtDfltContract.Name = "txtDfltContract"
        Me.txtDfltContract.SasForm = Me
        Me.txtDfltContract.SearchAddButton = False
        Me.txtDfltContract.SearchEditButton = False
        Me.txtDfltContract.Size = New System.Drawing.Size(67, 24)
        Me.txtDfltContract.SuDataControl = Me.dcMainDataControl
        Me.txtDfltContract.TabIndex = 6
        Me.txtDfltContract.TextBoxLocation = New System.Drawing.Point(0, 0)
        Me.txtDfltContract.txtEntryValue = CType(resources.GetObject("txtDfltContract.txtEntryValue"), Object)
        '
        'chkHrEducation
        '
        Appearance3.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Me.chkHrEducation.Appearance = Appearance3
        Me.chkHrEducation.CheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkHrEducation.DataFieldName = NortaNix.SU.Fields.loecdUseEntityRef
        Me.chkHrEducation.DataTableName = NortaNix.SU.Tables.Staff_hst
        Me.chkHrEducation.Location = New System.Drawing.Point(474, 28)
        Me.chkHrEducation.Name = "chkHrEducation"
        Me.chkHrEducation.Size = New System.Drawing.Size(88, 24)
        Me.chkHrEducation.SuDataControl = Me.dcMainDataControl
        Me.chkHrEducation.TabIndex = 2
        Me.chkHrEducation.Text = "Use Human Resources"
        '
        'txtDfltParaprofAss
        '
        Me.txtDfltParaprofAss.DataFieldName = NortaNix.SU.Fields.stfParaprof_Assess_dflt
        Me.txtDfltParaprofAss.DataTableName = NortaNix.SU.Tables.Staff_hst
        Me.txtDfltParaprofAss.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDfltParaprofAss.Location = New System.Drawing.Point(407, 52)
        Me.txtDfltParaprofAss.MaxLength = 1
        Me.txtDfltParaprofAss.Name = "txtDfltParaprofAss"
        Me.txtDfltParaprofAss.SasForm = Me
        Me.txtDfltParaprofAss.SearchAddButton = False
        Me.txtDfltParaprofAss.SearchEditButton = False
        Me.txtDfltParaprofAss.Size = New System.Drawing.Size(67, 24)
        Me.txtDfltParaprofAss.SuDataControl = Me.dcMainDataControl
        Me.txtDfltParaprofAss.TabIndex = 4
        Me.txtDfltParaprofAss.TextBoxLocation = New System.Drawing.Point(0, 0)
        Me.txtDfltParaprofAss.txtEntryValue = CType(resources.GetObject("txtDfltParaprofAss.txtEntryValue"), Object)
        '
        'txtCountyDistrictNumber
        '
        Me.txtCountyDistrictNumber.DataFieldName = NortaNix.SU.Fields.dstdCtyDistNo
        Me.txtCountyDistrictNumber.DataTableName = NortaNix.SU.Tables.District_hst
        Me.txtCountyDistrictNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCountyDistrictNumber.LabelText = "County District Number"
        Me.txtCountyDistrictNumber.Location = New System.Drawing.Point(586, 52)
        Me.txtCountyDistrictNumber.MaxLength = 7
        Me.txtCountyDistrictNumber.Name = "txtCountyDistrictNumber"
        Me.txtCountyDistrictNumber.Required = True
        Me.txtCountyDistrictNumber.SasForm = Me
        Me.txtCountyDistrictNumber.SearchImage = JalnoRen.SasControls.SearchImages.District
        Me.txtCountyDistrictNumber.Size = New System.Drawing.Size(237, 22)
        Me.txtCountyDistrictNumber.SuDataControl = Me.dcMainDataControl
        Me.txtCountyDistrictNumber.TabIndex = 15
        Me.txtCountyDistrictNumber.TextBoxLocation = New System.Drawing.Point(155, 0)
        '
        'txtNSSRS
        '
        Me.txtNSSRS.DataFieldName = NortaNix.SU.Fields.dblAssignOrig
        Me.txtNSSRS.DataTableName = NortaNix.SU.Tables.Staff_hst
        Me.txtNSSRS.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtNSSRS.LabelText = "Include on NSSRS Report"
        Me.txtNSSRS.Location = New System.Drawing.Point(11, 124)
        Me.txtNSSRS.Name = "txtNSSRS"
        Me.txtNSSRS.SasForm = Me
        Me.txtNSSRS.SearchAddButton = False
        Me.txtNSSRS.SearchEditButton = False
        Me.txtNSSRS.Size = New System.Drawing.Size(396, 24)
        Me.txtNSSRS.SuDataControl = Me.dcMainDataControl
        Me.txtNSSRS.TabIndex = 11
        Me.txtNSSRS.Tag = "EmplRef"
        Me.txtNSSRS.TextBoxLocation = New System.Drawing.Point(155, 0)
        Me.txtNSSRS.txtEntryValue = CType(resources.GetObject("txtNSSRS.txtEntryValue"), Object)
        '
        'txtContract
        '
        Me.txtContract.DataFieldName = NortaNix.SU.Fields.stfContract
        Me.txtContract.DataTableName = NortaNix.SU.Tables.Staff_hst
        Me.txtContract.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtContract.LabelText = "Contract"
        Me.txtContract.Location = New System.Drawing.Point(11, 76)
        Me.txtContract.Name = "txtContract"
        Me.txtContract.SasForm = Me
        Me.txtContract.SearchAddButton = False
        Me.txtContract.SearchEditButton = False
        Me.txtContract.Size = New System.Drawing.Size(396, 24)
        Me.txtContract.SuDataControl = Me.dcMainDataControl
        Me.txtContract.TabIndex = 5
        Me.txtContract.Tag = "EmplRef"
        Me.txtContract.TextBoxLocation = New System.Drawing.Point(155, 0)
        Me.txtContract.txtEntryValue = CType(resources.GetObject("txtContract.txtEntryValue"), Object)
        '
        'txtContractDate
        '
        Me.txtContractDate.DataFieldName = NortaNix.SU.Fields.dtsdLastCntt
        Me.txtContractDate.DataTableName = NortaNix.SU.Tables.Staff_hst
        Me.txtContractDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtContractDate.LabelText = "Date of Contract"
        Me.txtContractDate.Location = New System.Drawing.Point(11, 100)
        Me.txtContractDate.Name = "txtContractDate"
        Me.txtContractDate.SasForm = Me
        Me.txtContractDate.SearchAddButton = False
        Me.txtContractDate.SearchEditButton = False
        Me.txtContractDate.Size = New System.Drawing.Size(396, 24)
        Me.txtContractDate.SuDataControl = Me.dcMainDataControl
        Me.txtContractDate.TabIndex = 9
        Me.txtContractDate.Tag = "EmplDate"
        Me.txtContractDate.TextBoxLocation = New System.Drawing.Point(155, 0)
        Me.txtContractDate.txtEntryValue = CType(resources.GetObject("txtContractDate.txtEntryValue"), Object)
        '
        'lblDefault
        '
        Me.lblDefault.AutoSize = True
        Me.lblDefault.Location = New System.Drawing.Point(400, 12)
        Me.lblDefault.Name = "lblDefault"
        Me.lblDefault.Size = New System.Drawing.Size(71, 13)
        Me.lblDefault.TabIndex = 27
        Me.lblDefault.Text = "Default Value"
        '
        'lblCustomField
        '
        Me.lblCustomField.AutoSize = True
        Me.lblCustomField.Location = New System.Drawing.Point(172, 12)
        Me.lblCustomField.Name = "lblCustomField"
        Me.lblCustomField.Size = New System.Drawing.Size(67, 13)
        Me.lblCustomField.TabIndex = 26
        Me.lblCustomField.Text = "Custom Field"
        '
        'tpPayGroups
        '
        Me.tpPayGroups.Controls.Add(Me.tsPayGroupsSelect)
        Me.tpPayGroups.Controls.Add(Me.grdPayGroups)
        Me.tpPayGroups.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpPayGroups.Name = "tpPayGroups"
        Me.tpPayGroups.Size = New System.Drawing.Size(939, 503)
        '
        'tsPayGroupsSelect
        '
        Me.tsPayGroupsSelect.AutoSize = False
        Me.tsPayGroupsSelect.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbPayGroupsSelectAll, Me.tssPayGroupsSep1, Me.tsbPayGroupsUnselectAll, Me.tssPayGroupsSep2})
        Me.tsPayGroupsSelect.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.tsPayGroupsSelect.Location = New System.Drawing.Point(0, 0)
        Me.tsPayGroupsSelect.Name = "tsPayGroupsSelect"
        Me.tsPayGroupsSelect.Size = New System.Drawing.Size(939, 25)
        Me.tsPayGroupsSelect.TabIndex = 2
        '
        'tsbPayGroupsSelectAll
        '
        Me.tsbPayGroupsSelectAll.AutoToolTip = False
        Me.tsbPayGroupsSelectAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbPayGroupsSelectAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbPayGroupsSelectAll.Name = "tsbPayGroupsSelectAll"
        Me.tsbPayGroupsSelectAll.Size = New System.Drawing.Size(59, 22)
        Me.tsbPayGroupsSelectAll.Text = "Select All"
        '
        'tssPayGroupsSep1
        '
        Me.tssPayGroupsSep1.Name = "tssPayGroupsSep1"
        Me.tssPayGroupsSep1.Size = New System.Drawing.Size(6, 25)
        '
        'tsbPayGroupsUnselectAll
        '
        Me.tsbPayGroupsUnselectAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbPayGroupsUnselectAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbPayGroupsUnselectAll.Name = "tsbPayGroupsUnselectAll"
        Me.tsbPayGroupsUnselectAll.Size = New System.Drawing.Size(73, 22)
        Me.tsbPayGroupsUnselectAll.Text = "Unselect All"
        '
        'tssPayGroupsSep2
        '
        Me.tssPayGroupsSep2.Name = "tssPayGroupsSep2"
        Me.tssPayGroupsSep2.Size = New System.Drawing.Size(6, 25)
        '
        'grdPayGroups
        '
        Me.grdPayGroups.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.IncludeCreationInfo
        Me.grdPayGroups.AllowFiltering = True
        Me.grdPayGroups.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grdPayGroups.DataTableName = NortaNix.SU.Tables.PayGrouping
        Me.grdPayGroups.DataView = Nothing
        Me.grdPayGroups.DoValidate = False
        Me.grdPayGroups.Editable = CType((JalnoRen.SasControls.GridEditOptions.AllowUpdate Or JalnoRen.SasControls.GridEditOptions.AllowDelete), JalnoRen.SasControls.GridEditOptions)
        Me.grdPayGroups.ImageList = Me.imgList
        Me.grdPayGroups.Location = New System.Drawing.Point(0, 25)
        Me.grdPayGroups.Name = "grdPayGroups"
        Me.grdPayGroups.SelectAllButton = Me.tsbPayGroupsSelectAll
        Me.grdPayGroups.SelectedCheckBox = True
        Me.grdPayGroups.Size = New System.Drawing.Size(939, 478)
        Me.grdPayGroups.SortColumns = 1
        Me.grdPayGroups.SuDataControl = Me.dcMainDataControl
        Me.grdPayGroups.TabIndex = 3
        Me.grdPayGroups.Text = "Pay Groups"
        Me.grdPayGroups.UnSelectAllButton = Me.tsbPayGroupsUnselectAll
        '
        'tpDeductions
        '
        Me.tpDeductions.Controls.Add(Me.grdDeducts)
        Me.tpDeductions.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpDeductions.Name = "tpDeductions"
        Me.tpDeductions.Size = New System.Drawing.Size(939, 503)
        '
        'grdDeducts
        '
        Me.grdDeducts.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.IncludeCreationInfo
        Me.grdDeducts.AllowFiltering = True
        Me.grdDeducts.DataTableName = NortaNix.SU.Tables.Deduction
        Me.grdDeducts.DataView = Nothing
        Me.grdDeducts.AllowUserPinning = True
        Me.grdDeducts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdDeducts.DoValidate = False
        Me.grdDeducts.ImageList = Me.imgList
        Me.grdDeducts.Location = New System.Drawing.Point(0, 0)
        Me.grdDeducts.Name = "grdDeducts"
        Me.grdDeducts.Size = New System.Drawing.Size(939, 503)
        Me.grdDeducts.SortColumns = 0
        Me.grdDeducts.SortFields = "DeductionID"
        Me.grdDeducts.SuDataControl = Me.dcMainDataControl
        Me.grdDeducts.TabIndex = 0
        Me.grdDeducts.Text = "Deductions"
        '
        'tpPayCodes
        '
        Me.tpPayCodes.Controls.Add(Me.grdPayCodes)
        Me.tpPayCodes.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpPayCodes.Name = "tpPayCodes"
        Me.tpPayCodes.Size = New System.Drawing.Size(939, 503)
        '
        'grdPayCodes
        '
        Me.grdPayCodes.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.IncludeCreationInfo
        Me.grdPayCodes.AllowFiltering = True
        Me.grdPayCodes.DataTableName = NortaNix.SU.Tables.PayType
        Me.grdPayCodes.DataView = Nothing
        Me.grdPayCodes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdPayCodes.DoValidate = False
        Me.grdPayCodes.ImageList = Me.imgList
        Me.grdPayCodes.Location = New System.Drawing.Point(0, 0)
        Me.grdPayCodes.Name = "grdPayCodes"
        Me.grdPayCodes.Size = New System.Drawing.Size(939, 503)
        Me.grdPayCodes.SortColumns = 0
        Me.grdPayCodes.SortFields = "PayCodeID"
        Me.grdPayCodes.SuDataControl = Me.dcMainDataControl
        Me.grdPayCodes.TabIndex = 0
        Me.grdPayCodes.Text = "Pay Codes"
        '
        'tpTaxes
        '
        Me.tpTaxes.Controls.Add(Me.grdTaxes)
        Me.tpTaxes.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpTaxes.Name = "tpTaxes"
        Me.tpTaxes.Size = New System.Drawing.Size(939, 503)
        '
        'grdTaxes
        '
        Me.grdTaxes.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.IncludeCreationInfo
        Me.grdTaxes.AllowFiltering = True
        Me.grdTaxes.DataTableName = NortaNix.SU.Tables.Tax
        Me.grdTaxes.DataView = Nothing
        Me.grdTaxes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdTaxes.Editable = CType((JalnoRen.SasControls.GridEditOptions.AllowUpdate Or JalnoRen.SasControls.GridEditOptions.AllowDelete), JalnoRen.SasControls.GridEditOptions)
        Me.grdTaxes.ImageList = Me.imgList
        Me.grdTaxes.Location = New System.Drawing.Point(0, 0)
        Me.grdTaxes.Name = "grdTaxes"
        Me.grdTaxes.SelectedCheckBox = True
        Me.grdTaxes.Size = New System.Drawing.Size(939, 503)
        Me.grdTaxes.SortColumns = 1
        Me.grdTaxes.SuDataControl = Me.dcMainDataControl
        Me.grdTaxes.TabIndex = 0
        Me.grdTaxes.Text = "Taxes"
        '
        'tpDemographics
        '
        Me.tpDemographics.Controls.Add(Me.grdDemographics)
        Me.tpDemographics.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpDemographics.Name = "tpDemographics"
        Me.tpDemographics.Size = New System.Drawing.Size(939, 503)
        '
        'grdDemographics
        '
        Me.grdDemographics.AllowFiltering = True
        Me.grdDemographics.DataTableName = NortaNix.SU.Tables.StaffM_jn
        Me.grdDemographics.DataView = Nothing
        Me.grdDemographics.DeleteButton = True
        Me.grdDemographics.AllowUserPinning = True
        Me.grdDemographics.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdDemographics.ImageList = Me.imgList
        Me.grdDemographics.Location = New System.Drawing.Point(0, 0)
        Me.grdDemographics.Name = "grdDemographics"
        Me.grdDemographics.NonDuplicableFieldName = NortaNix.SU.Fields.pstdPayStatus
        Me.grdDemographics.Size = New System.Drawing.Size(939, 503)
        Me.grdDemographics.SortColumns = 1
        Me.grdDemographics.SuDataControl = Me.dcDemographics
        Me.grdDemographics.TabIndex = 0
        Me.grdDemographics.Text = "Staff Demographics"
        '
        'dcDemographics
        '
        Me.dcDemographics.DataOption = JalnoRen.SasControls.DataOptions.None
        Me.dcDemographics.ProcedureSearch = NortaNix.SU.Procedures.Search.StaffMultipleJoinSearch
        Me.dcDemographics.SuDataControl = Me.dcMainDataControl
        '
        'tpAssignments
        '
        Me.tpAssignments.Controls.Add(Me.grdAssignments)
        Me.tpAssignments.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpAssignments.Name = "tpAssignments"
        Me.tpAssignments.Size = New System.Drawing.Size(939, 503)
        '
        'grdAssignments
        '
        Me.grdAssignments.AddBlankLine = True
        Me.grdAssignments.AllowFiltering = True
        Me.grdAssignments.DataTableName = NortaNix.SU.Tables.PeriodPermittedValues
        Me.grdAssignments.DataView = Nothing
        Me.grdAssignments.DeleteButton = True
        Me.grdAssignments.AllowUserPinning = True
        Me.grdAssignments.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdAssignments.ImageList = Me.imgList
        Me.grdAssignments.Location = New System.Drawing.Point(0, 0)
        Me.grdAssignments.Name = "grdAssignments"
        Me.grdAssignments.Size = New System.Drawing.Size(939, 503)
        Me.grdAssignments.SortColumns = 0
        Me.grdAssignments.SuDataControl = Me.dcAssignments
        Me.grdAssignments.TabIndex = 0
        Me.grdAssignments.Text = "Staff Position Assignments"
        '
        'dcAssignments
        '
        Me.dcAssignments.DataOption = JalnoRen.SasControls.DataOptions.Unlimited
        Me.dcAssignments.ProcedureSelect = NortaNix.SU.Procedures.Select.PeriodPermittedValuesSelect
        Me.dcAssignments.SuDataControl = Me.dcMainDataControl
        '
        'tpPermittedValues
        '
        Me.tpPermittedValues.Controls.Add(Me.panPermittedValues)
        Me.tpPermittedValues.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpPermittedValues.Name = "tpPermittedValues"
        Me.tpPermittedValues.Size = New System.Drawing.Size(939, 503)
        '
        'panPermittedValues
        '
        Me.panPermittedValues.Controls.Add(Me.grdPermittedValues)
        Me.panPermittedValues.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panPermittedValues.Location = New System.Drawing.Point(0, 0)
        Me.panPermittedValues.Name = "panPermittedValues"
        Me.panPermittedValues.Size = New System.Drawing.Size(939, 503)
        Me.panPermittedValues.TabIndex = 1
        '
        'grdPermittedValues
        '
        Me.grdPermittedValues.AddBlankLine = True
        Me.grdPermittedValues.AllowFiltering = True
        Me.grdPermittedValues.DataTableName = NortaNix.SU.Tables.PermittedValues
        Me.grdPermittedValues.DataView = Nothing
        Me.grdPermittedValues.DeleteButton = True
        Me.grdPermittedValues.AllowUserPinning = True
        Me.grdPermittedValues.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdPermittedValues.ImageList = Me.imgList
        Me.grdPermittedValues.Location = New System.Drawing.Point(0, 0)
        Me.grdPermittedValues.Name = "grdPermittedValues"
        Me.grdPermittedValues.NonDuplicableFieldName = NortaNix.SU.Fields.colCollection
        Me.grdPermittedValues.Size = New System.Drawing.Size(939, 503)
        Me.grdPermittedValues.SortColumns = 2
        Me.grdPermittedValues.SuDataControl = Me.dcPermittedValues
        Me.grdPermittedValues.TabIndex = 1
        Me.grdPermittedValues.Text = "Assignment Codes"
        '
        'dcPermittedValues
        '
        Me.dcPermittedValues.DataGroup = "PermittedValues"
        Me.dcPermittedValues.DataOption = JalnoRen.SasControls.DataOptions.None
        Me.dcPermittedValues.MainDataGroup = "PermittedValues"
        Me.dcPermittedValues.ProcedureSearch = NortaNix.SU.Procedures.Search.PermittedValuesSearch
        Me.dcPermittedValues.SuDataControl = Me.dcMainDataControl
        '
        'tpUpdateDates
        '
        Me.tpUpdateDates.Controls.Add(Me.grdUpdateDates)
        Me.tpUpdateDates.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpUpdateDates.Name = "tpUpdateDates"
        Me.tpUpdateDates.Size = New System.Drawing.Size(939, 503)
        '
        'grdUpdateDates
        '
        Me.grdUpdateDates.AllowFiltering = True
        Me.grdUpdateDates.DataView = Nothing
        Me.grdUpdateDates.AllowUserPinning = True
        Me.grdUpdateDates.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdUpdateDates.ImageList = Me.imgList
        Me.grdUpdateDates.Location = New System.Drawing.Point(0, 0)
        Me.grdUpdateDates.Name = "grdUpdateDates"
        Me.grdUpdateDates.Size = New System.Drawing.Size(939, 503)
        Me.grdUpdateDates.SortColumns = 2
        Me.grdUpdateDates.SuDataControl = Me.dcUpdateDates
        Me.grdUpdateDates.TabIndex = 0
        Me.grdUpdateDates.Text = "Update Dates"
        '
        'dcUpdateDates
        '
        Me.dcUpdateDates.DataOption = JalnoRen.SasControls.DataOptions.None
        Me.dcUpdateDates.ProcedureSearch = NortaNix.SU.Procedures.Search.StaffUpdateDatesSearch
        Me.dcUpdateDates.SuDataControl = Me.dcMainDataControl
        '
        'tcMain
        '
        Me.tcMain.Controls.Add(Me.tpMainSharedControls)
        Me.tcMain.Controls.Add(Me.tpReportOptions)
        Me.tcMain.Controls.Add(Me.tpDemographics)
        Me.tcMain.Controls.Add(Me.tpAssignments)
        Me.tcMain.Controls.Add(Me.tpPermittedValues)
        Me.tcMain.Controls.Add(Me.tpDeductions)
        Me.tcMain.Controls.Add(Me.tpPayCodes)
        Me.tcMain.Controls.Add(Me.tpTaxes)
        Me.tcMain.Controls.Add(Me.tpPayGroups)
        Me.tcMain.Controls.Add(Me.tpUpdateDates)
        Me.tcMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tcMain.Location = New System.Drawing.Point(0, 22)
        Me.tcMain.Name = "tcMain"
        Me.tcMain.SharedControlsPage = Me.tpMainSharedControls
        Me.tcMain.Size = New System.Drawing.Size(943, 529)
        Me.tcMain.TabIndex = 0
        UltraTab1.Key = "ReportOptions"
        UltraTab1.TabPage = Me.tpReportOptions
        UltraTab1.Text = "Report Options"
        UltraTab2.Key = "PayGroups"
        UltraTab2.TabPage = Me.tpPayGroups
        UltraTab2.Text = "Pay Groups"
        UltraTab8.Key = "Deductions"
        UltraTab8.TabPage = Me.tpDeductions
        UltraTab8.Text = "Deductions"
        UltraTab9.Key = "PayCodes"
        UltraTab9.TabPage = Me.tpPayCodes
        UltraTab9.Text = "Pay Codes"
        UltraTab10.Key = "Taxes"
        UltraTab10.TabPage = Me.tpTaxes
        UltraTab10.Text = "Taxes"
        UltraTab11.Key = "Demographics"
        UltraTab11.TabPage = Me.tpDemographics
        UltraTab11.Text = "Staff Demographics"
        UltraTab3.Key = "Assignments"
        UltraTab3.TabPage = Me.tpAssignments
        UltraTab3.Text = "Staff Position Assignments"
        UltraTab4.Key = "PermittedValues"
        UltraTab4.TabPage = Me.tpPermittedValues
        UltraTab4.Text = "Assignment Codes"
        UltraTab5.Key = "UpdateDates"
        UltraTab5.TabPage = Me.tpUpdateDates
        UltraTab5.Text = "Update Dates"
        Me.tcMain.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab2, UltraTab8, UltraTab9, UltraTab10, UltraTab11, UltraTab3, UltraTab4, UltraTab5})
        Me.tcMain.TabStop = False
        '
        'tpMainSharedControls
        '
        Me.tpMainSharedControls.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpMainSharedControls.Name = "tpMainSharedControls"
        Me.tpMainSharedControls.Size = New System.Drawing.Size(939, 503)
        '
        'dlgReportToDisk
        '
        Me.dlgReportToDisk.Title = "Create Report File"
        '
        'frmPrNEStaffTemplate
        '
        Me.ClientSize = New System.Drawing.Size(943, 599)
        Me.Controls.Add(Me.tcMain)
        Me.ExportableGrid = Me.grdDemographics
        Me.KeyFieldName = NortaNix.SU.Fields.proExtId
        Me.Name = "frmPrNEStaffTemplate"
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.DistrictSelect
        Me.ShowRepeatBar = False
        Me.TabControl = Me.tcMain
        Me.Text = "Nebraska Staff Reporting"
        Me.Controls.SetChildIndex(Me.tcMain, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.tpReportOptions.ResumeLayout(False)
        Me.panGenerate.ResumeLayout(False)
        Me.panGenerate.PerformLayout()
        CType(Me.chkHrEducation, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpPayGroups.ResumeLayout(False)
        Me.tsPayGroupsSelect.ResumeLayout(False)
        Me.tsPayGroupsSelect.PerformLayout()
        CType(Me.grdPayGroups, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpDeductions.ResumeLayout(False)
        CType(Me.grdDeducts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpPayCodes.ResumeLayout(False)
        CType(Me.grdPayCodes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpTaxes.ResumeLayout(False)
        CType(Me.grdTaxes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpDemographics.ResumeLayout(False)
        CType(Me.grdDemographics, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpAssignments.ResumeLayout(False)
        CType(Me.grdAssignments, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpPermittedValues.ResumeLayout(False)
        Me.panPermittedValues.ResumeLayout(False)
        CType(Me.grdPermittedValues, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpUpdateDates.ResumeLayout(False)
        CType(Me.grdUpdateDates, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tcMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tcMain.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents txtContract As JalnoRen.SasControls.SuComboEntry
    Private WithEvents txtFiscalYearEnd As JalnoRen.SasControls.SuComboEntry
    Private WithEvents txtCountyDistrictNumber As JalnoRen.SasControls.SUEntry
    Private WithEvents chkHrEducation As JalnoRen.SasControls.SuCheckBox
    Private WithEvents txtParaprofAss As JalnoRen.SasControls.SuComboEntry
    Private WithEvents txtEducation As JalnoRen.SasControls.SuComboEntry
    Private WithEvents txtDfltEducation As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents lblDefault As System.Windows.Forms.Label
    Friend WithEvents lblCustomField As System.Windows.Forms.Label
    Private WithEvents txtNSSRS As JalnoRen.SasControls.SuComboEntry
    Private WithEvents txtContractDate As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtDfltContractDate As JalnoRen.SasControls.SuDateEntry
    Private WithEvents txtDfltNSSRS As JalnoRen.SasControls.SuComboEntry
    Private WithEvents txtDfltContract As JalnoRen.SasControls.SuComboEntry
    Private WithEvents txtDfltParaprofAss As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents tcMain As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents tpMainSharedControls As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents tpReportOptions As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents tpDemographics As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Private WithEvents grdDemographics As JalnoRen.SasControls.SuGrid
    Friend WithEvents dcDemographics As JalnoRen.SasControls.SuDataControl
    Private WithEvents dlgReportToDisk As System.Windows.Forms.SaveFileDialog
    Private WithEvents txtStaffID As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents tpAssignments As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents tpPermittedValues As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Private WithEvents grdAssignments As JalnoRen.SasControls.SuGrid
    Friend WithEvents dcAssignments As JalnoRen.SasControls.SuDataControl
    Friend WithEvents dcPermittedValues As JalnoRen.SasControls.SuDataControl
    Private WithEvents panPermittedValues As System.Windows.Forms.Panel
    Private WithEvents grdPermittedValues As JalnoRen.SasControls.SuGrid
    Friend WithEvents tpDeductions As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents tpPayCodes As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents tpTaxes As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents tpPayGroups As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Private WithEvents grdDeducts As JalnoRen.SasControls.SuGrid
    Private WithEvents grdPayCodes As JalnoRen.SasControls.SuGrid
    Friend WithEvents grdTaxes As JalnoRen.SasControls.SuGrid
    Private WithEvents tsPayGroupsSelect As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbPayGroupsSelectAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents tssPayGroupsSep1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbPayGroupsUnselectAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents tssPayGroupsSep2 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents grdPayGroups As JalnoRen.SasControls.SuGrid
    Friend WithEvents panGenerate As System.Windows.Forms.Panel
    Friend WithEvents tpUpdateDates As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Private WithEvents grdUpdateDates As JalnoRen.SasControls.SuGrid
    Friend WithEvents dcUpdateDates As JalnoRen.SasControls.SuDataControl

End Class
