<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrIaBEDS
    Inherits frmPrMaint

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrIaBEDS))
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab6 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab7 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab8 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab9 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Me.tpReportOptions = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.panReportOptions = New System.Windows.Forms.Panel
        Me.txtGenerateOption = New JalnoRen.SasControls.SuComboEntry
        Me.txtDaysDefault = New JalnoRen.SasControls.SUEntry
        Me.txtDaysPers = New JalnoRen.SasControls.SuComboEntry
        Me.txtHighestDegreePers = New JalnoRen.SasControls.SuComboEntry
        Me.chkHrHigestDegree = New JalnoRen.SasControls.SuCheckBox
        Me.txtFiscalYearEnd = New JalnoRen.SasControls.SuComboEntry
        Me.txtSystemKey = New JalnoRen.SasControls.SUEntry
        Me.chkHrFolder = New JalnoRen.SasControls.SuCheckBox
        Me.txtFolderPers = New JalnoRen.SasControls.SuComboEntry
        Me.txtPrimarySchoolDefault = New JalnoRen.SasControls.SUEntry
        Me.txtPrimarySchoolPers = New JalnoRen.SasControls.SuComboEntry
        Me.tpPayGroups = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.tsPayGroupsSelect = New System.Windows.Forms.ToolStrip
        Me.tsbPayGroupsSelectAll = New System.Windows.Forms.ToolStripButton
        Me.tssPayGroupsSep1 = New System.Windows.Forms.ToolStripSeparator
        Me.tsbPayGroupsUnselectAll = New System.Windows.Forms.ToolStripButton
        Me.tssPayGroupsSep2 = New System.Windows.Forms.ToolStripSeparator
        Me.grdPayGroups = New JalnoRen.SasControls.SuGrid
        Me.tpDeductions = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.grdDeducts = New JalnoRen.SasControls.SuGrid
        Me.tpPayCodes = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.grdPayCodes = New JalnoRen.SasControls.SuGrid
        Me.tpPermittedValues = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.panPermittedValues = New System.Windows.Forms.Panel
        Me.txtFieldID = New JalnoRen.SasControls.SuComboEntry
        Me.dcPermittedValues = New JalnoRen.SasControls.SuDataControl
        Me.grdPermittedValues = New JalnoRen.SasControls.SuGrid
        Me.tpEdit = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.grdEdit = New JalnoRen.SasControls.SuGrid
        Me.dcEdit = New JalnoRen.SasControls.SuDataControl
        Me.tcBeds = New Infragistics.Win.UltraWinTabControl.UltraTabControl
        Me.tpBedsShared = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
        Me.tpReportOptions.SuspendLayout()
        Me.panReportOptions.SuspendLayout()
        CType(Me.chkHrHigestDegree, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkHrFolder, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpPayGroups.SuspendLayout()
        Me.tsPayGroupsSelect.SuspendLayout()
        CType(Me.grdPayGroups, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpDeductions.SuspendLayout()
        CType(Me.grdDeducts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpPayCodes.SuspendLayout()
        CType(Me.grdPayCodes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpPermittedValues.SuspendLayout()
        Me.panPermittedValues.SuspendLayout()
        CType(Me.grdPermittedValues, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpEdit.SuspendLayout()
        CType(Me.grdEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tcBeds, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tcBeds.SuspendLayout()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.DataGroup = "Generate"
        Me.dcMainDataControl.MainDataGroup = "Generate"
        Me.dcMainDataControl.PrimaryKeyName = NortaNix.SU.Fields.PRIA_BEDS_BatchKey
        Me.dcMainDataControl.ReloadOnSave = True
        '
        'tpReportOptions
        '
        Me.tpReportOptions.Controls.Add(Me.panReportOptions)
        Me.tpReportOptions.Location = New System.Drawing.Point(1, 23)
        Me.tpReportOptions.Name = "tpReportOptions"
        Me.tpReportOptions.Size = New System.Drawing.Size(856, 551)
        '
        'panReportOptions
        '
        Me.panReportOptions.Controls.Add(Me.txtGenerateOption)
        Me.panReportOptions.Controls.Add(Me.txtDaysDefault)
        Me.panReportOptions.Controls.Add(Me.txtDaysPers)
        Me.panReportOptions.Controls.Add(Me.txtHighestDegreePers)
        Me.panReportOptions.Controls.Add(Me.chkHrHigestDegree)
        Me.panReportOptions.Controls.Add(Me.txtFiscalYearEnd)
        Me.panReportOptions.Controls.Add(Me.txtSystemKey)
        Me.panReportOptions.Controls.Add(Me.chkHrFolder)
        Me.panReportOptions.Controls.Add(Me.txtFolderPers)
        Me.panReportOptions.Controls.Add(Me.txtPrimarySchoolDefault)
        Me.panReportOptions.Controls.Add(Me.txtPrimarySchoolPers)
        Me.panReportOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panReportOptions.Location = New System.Drawing.Point(0, 0)
        Me.panReportOptions.Name = "panReportOptions"
        Me.panReportOptions.Size = New System.Drawing.Size(856, 551)
        Me.panReportOptions.TabIndex = 0
        '
        'txtGenerateOption
        '
        Me.txtGenerateOption.DataFieldName = NortaNix.SU.Fields.PRIA_BEDS_GenerateOption
        Me.txtGenerateOption.DataTableName = NortaNix.SU.Tables.IA_BEDS
        Me.txtGenerateOption.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtGenerateOption.LabelText = "Generate Option"
        Me.txtGenerateOption.Location = New System.Drawing.Point(11, 60)
        Me.txtGenerateOption.Name = "txtGenerateOption"
        Me.txtGenerateOption.SasForm = Me
        Me.txtGenerateOption.SearchAddButton = False
        Me.txtGenerateOption.SearchEditButton = False
        Me.txtGenerateOption.Size = New System.Drawing.Size(496, 24)
        Me.txtGenerateOption.SuDataControl = Me.dcMainDataControl
        Me.txtGenerateOption.TabIndex = 2
        Me.txtGenerateOption.Tag = ""
        Me.txtGenerateOption.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtGenerateOption.txtEntryValue = CType(resources.GetObject("txtGenerateOption.txtEntryValue"), Object)
        '
        'txtDaysDefault
        '
        Me.txtDaysDefault.DataFieldName = NortaNix.SU.Fields.PRIA_GEN_ContractDaysDefaultValue
        Me.txtDaysDefault.DataTableName = NortaNix.SU.Tables.IA_BEDS
        Me.txtDaysDefault.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDaysDefault.LabelText = "Default Value"
        Me.txtDaysDefault.Location = New System.Drawing.Point(357, 156)
        Me.txtDaysDefault.MaxLength = 3
        Me.txtDaysDefault.Name = "txtDaysDefault"
        Me.txtDaysDefault.OverrideHelpTopic = "CSH-IA_BEDS_Report_Default_Value_Field_for_Contract_Days_Work_Days.htm"
        Me.txtDaysDefault.SasForm = Me
        Me.txtDaysDefault.SearchImage = JalnoRen.SasControls.SearchImages.Number
        Me.txtDaysDefault.Size = New System.Drawing.Size(137, 22)
        Me.txtDaysDefault.SuDataControl = Me.dcMainDataControl
        Me.txtDaysDefault.TabIndex = 10
        Me.txtDaysDefault.TextBoxLocation = New System.Drawing.Point(80, 0)
        Me.txtDaysDefault.ValidationMask = "0123456789"
        '
        'txtDaysPers
        '
        Me.txtDaysPers.DataFieldName = NortaNix.SU.Fields.PRIA_GEN_OptionBPersonnelField
        Me.txtDaysPers.DataTableName = NortaNix.SU.Tables.IA_BEDS
        Me.txtDaysPers.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDaysPers.LabelText = "Contract Days/ Work Days"
        Me.txtDaysPers.Location = New System.Drawing.Point(11, 156)
        Me.txtDaysPers.Name = "txtDaysPers"
        Me.txtDaysPers.OverrideHelpTopic = "CSH-IA_BEDS_Report_Contract_Days_Work_Days_Field.htm"
        Me.txtDaysPers.SasForm = Me
        Me.txtDaysPers.SearchAddButton = False
        Me.txtDaysPers.SearchEditButton = False
        Me.txtDaysPers.Size = New System.Drawing.Size(346, 26)
        Me.txtDaysPers.SuDataControl = Me.dcMainDataControl
        Me.txtDaysPers.TabIndex = 9
        Me.txtDaysPers.Tag = "EmplDec"
        Me.txtDaysPers.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtDaysPers.TextTrim = False
        Me.txtDaysPers.txtEntryValue = CType(resources.GetObject("txtDaysPers.txtEntryValue"), Object)
        '
        'txtHighestDegreePers
        '
        Me.txtHighestDegreePers.DataFieldName = NortaNix.SU.Fields.PRIA_GEN_OptionAPersonnelField
        Me.txtHighestDegreePers.DataTableName = NortaNix.SU.Tables.IA_BEDS
        Me.txtHighestDegreePers.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtHighestDegreePers.LabelText = "Highest Degree"
        Me.txtHighestDegreePers.Location = New System.Drawing.Point(11, 132)
        Me.txtHighestDegreePers.Name = "txtHighestDegreePers"
        Me.txtHighestDegreePers.SasForm = Me
        Me.txtHighestDegreePers.SearchAddButton = False
        Me.txtHighestDegreePers.SearchEditButton = False
        Me.txtHighestDegreePers.Size = New System.Drawing.Size(346, 24)
        Me.txtHighestDegreePers.SuDataControl = Me.dcMainDataControl
        Me.txtHighestDegreePers.TabIndex = 7
        Me.txtHighestDegreePers.Tag = "EmplRef"
        Me.txtHighestDegreePers.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtHighestDegreePers.txtEntryValue = CType(resources.GetObject("txtHighestDegreePers.txtEntryValue"), Object)
        '
        'chkHrHigestDegree
        '
        Appearance1.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Me.chkHrHigestDegree.Appearance = Appearance1
        Me.chkHrHigestDegree.CheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkHrHigestDegree.DataFieldName = NortaNix.SU.Fields.PRIA_GEN_OptionAHumanResourcesFlag
        Me.chkHrHigestDegree.DataTableName = NortaNix.SU.Tables.IA_BEDS
        Me.chkHrHigestDegree.Location = New System.Drawing.Point(357, 132)
        Me.chkHrHigestDegree.Name = "chkHrHigestDegree"
        Me.chkHrHigestDegree.OverrideHelpTopic = "CSH-IA_BEDS_Report_Use_Human_Resources_Field_for_Highest_Degree.htm"
        Me.chkHrHigestDegree.Size = New System.Drawing.Size(147, 24)
        Me.chkHrHigestDegree.SuDataControl = Me.dcMainDataControl
        Me.chkHrHigestDegree.TabIndex = 8
        Me.chkHrHigestDegree.Text = "Use Human Resources"
        '
        'txtFiscalYearEnd
        '
        Me.txtFiscalYearEnd.DataFieldName = NortaNix.SU.Fields.FiscalYear
        Me.txtFiscalYearEnd.DataTableName = NortaNix.SU.Tables.IA_BEDS
        Me.txtFiscalYearEnd.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFiscalYearEnd.LabelText = "Fiscal Year End"
        Me.txtFiscalYearEnd.Location = New System.Drawing.Point(11, 14)
        Me.txtFiscalYearEnd.MaxLength = 4
        Me.txtFiscalYearEnd.Name = "txtFiscalYearEnd"
        Me.txtFiscalYearEnd.Required = True
        Me.txtFiscalYearEnd.SasForm = Me
        Me.txtFiscalYearEnd.SearchAddButton = False
        Me.txtFiscalYearEnd.SearchEditButton = False
        Me.txtFiscalYearEnd.Size = New System.Drawing.Size(187, 24)
        Me.txtFiscalYearEnd.SuDataControl = Me.dcMainDataControl
        Me.txtFiscalYearEnd.TabIndex = 0
        Me.txtFiscalYearEnd.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtFiscalYearEnd.txtEntryValue = CType(resources.GetObject("txtFiscalYearEnd.txtEntryValue"), Object)
        '
        'txtSystemKey
        '
        Me.txtSystemKey.DataFieldName = NortaNix.SU.Fields.PRIA_BEDS_SystemKey
        Me.txtSystemKey.DataTableName = NortaNix.SU.Tables.IA_BEDS
        Me.txtSystemKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtSystemKey.LabelText = "System Key"
        Me.txtSystemKey.Location = New System.Drawing.Point(11, 38)
        Me.txtSystemKey.MaxLength = 8
        Me.txtSystemKey.Name = "txtSystemKey"
        Me.txtSystemKey.Required = True
        Me.txtSystemKey.SasForm = Me
        Me.txtSystemKey.SearchImage = JalnoRen.SasControls.SearchImages.Number
        Me.txtSystemKey.Size = New System.Drawing.Size(187, 22)
        Me.txtSystemKey.SuDataControl = Me.dcMainDataControl
        Me.txtSystemKey.TabIndex = 1
        Me.txtSystemKey.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtSystemKey.ValidationMask = "0123456789"
        '
        'chkHrFolder
        '
        Appearance2.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Me.chkHrFolder.Appearance = Appearance2
        Me.chkHrFolder.CheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkHrFolder.DataFieldName = NortaNix.SU.Fields.PRIA_GEN_FolderHumanResourcesFlag
        Me.chkHrFolder.DataTableName = NortaNix.SU.Tables.IA_BEDS
        Me.chkHrFolder.Location = New System.Drawing.Point(357, 108)
        Me.chkHrFolder.Name = "chkHrFolder"
        Me.chkHrFolder.OverrideHelpTopic = "CSH-IA_BEDS_Report_Use_Human_Resources_Field_for_Folder.htm"
        Me.chkHrFolder.Size = New System.Drawing.Size(147, 24)
        Me.chkHrFolder.SuDataControl = Me.dcMainDataControl
        Me.chkHrFolder.TabIndex = 6
        Me.chkHrFolder.Text = "Use Human Resources"
        '
        'txtFolderPers
        '
        Me.txtFolderPers.DataFieldName = NortaNix.SU.Fields.PRIA_GEN_FolderPersonnelField
        Me.txtFolderPers.DataTableName = NortaNix.SU.Tables.IA_BEDS
        Me.txtFolderPers.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFolderPers.LabelText = "Folder"
        Me.txtFolderPers.Location = New System.Drawing.Point(11, 108)
        Me.txtFolderPers.Name = "txtFolderPers"
        Me.txtFolderPers.SasForm = Me
        Me.txtFolderPers.SearchAddButton = False
        Me.txtFolderPers.SearchEditButton = False
        Me.txtFolderPers.Size = New System.Drawing.Size(346, 24)
        Me.txtFolderPers.SuDataControl = Me.dcMainDataControl
        Me.txtFolderPers.TabIndex = 5
        Me.txtFolderPers.Tag = "EmplText"
        Me.txtFolderPers.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtFolderPers.txtEntryValue = CType(resources.GetObject("txtFolderPers.txtEntryValue"), Object)
        '
        'txtPrimarySchoolDefault
        '
        Me.txtPrimarySchoolDefault.DataFieldName = NortaNix.SU.Fields.PRIA_GEN_PrimarySchoolDefaultValue
        Me.txtPrimarySchoolDefault.DataTableName = NortaNix.SU.Tables.IA_BEDS
        Me.txtPrimarySchoolDefault.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPrimarySchoolDefault.LabelText = "Default Value"
        Me.txtPrimarySchoolDefault.Location = New System.Drawing.Point(357, 84)
        Me.txtPrimarySchoolDefault.MaxLength = 4
        Me.txtPrimarySchoolDefault.Name = "txtPrimarySchoolDefault"
        Me.txtPrimarySchoolDefault.OverrideHelpTopic = "CSH-IA_BEDS_Report_Default_Value_Field_for_Primary_School.htm"
        Me.txtPrimarySchoolDefault.SasForm = Me
        Me.txtPrimarySchoolDefault.SearchImage = JalnoRen.SasControls.SearchImages.Number
        Me.txtPrimarySchoolDefault.Size = New System.Drawing.Size(137, 22)
        Me.txtPrimarySchoolDefault.SuDataControl = Me.dcMainDataControl
        Me.txtPrimarySchoolDefault.TabIndex = 4
        Me.txtPrimarySchoolDefault.TextBoxLocation = New System.Drawing.Point(80, 0)
        Me.txtPrimarySchoolDefault.ValidationMask = "0123456789"
        '
        'txtPrimarySchoolPers
        '
        Me.txtPrimarySchoolPers.DataFieldName = NortaNix.SU.Fields.PRIA_GEN_OptionBHumanResourcesField
        Me.txtPrimarySchoolPers.DataTableName = NortaNix.SU.Tables.IA_BEDS
        Me.txtPrimarySchoolPers.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPrimarySchoolPers.LabelText = "Primary School"
        Me.txtPrimarySchoolPers.Location = New System.Drawing.Point(11, 84)
        Me.txtPrimarySchoolPers.Name = "txtPrimarySchoolPers"
        Me.txtPrimarySchoolPers.SasForm = Me
        Me.txtPrimarySchoolPers.SearchAddButton = False
        Me.txtPrimarySchoolPers.SearchEditButton = False
        Me.txtPrimarySchoolPers.Size = New System.Drawing.Size(346, 24)
        Me.txtPrimarySchoolPers.SuDataControl = Me.dcMainDataControl
        Me.txtPrimarySchoolPers.TabIndex = 3
        Me.txtPrimarySchoolPers.Tag = "EmplRef"
        Me.txtPrimarySchoolPers.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtPrimarySchoolPers.txtEntryValue = CType(resources.GetObject("txtPrimarySchoolPers.txtEntryValue"), Object)
        '
        'tpPayGroups
        '
        Me.tpPayGroups.Controls.Add(Me.tsPayGroupsSelect)
        Me.tpPayGroups.Controls.Add(Me.grdPayGroups)
        Me.tpPayGroups.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpPayGroups.Name = "tpPayGroups"
        Me.tpPayGroups.Size = New System.Drawing.Size(856, 551)
        '
        'tsPayGroupsSelect
        '
        Me.tsPayGroupsSelect.AutoSize = False
        Me.tsPayGroupsSelect.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbPayGroupsSelectAll, Me.tssPayGroupsSep1, Me.tsbPayGroupsUnselectAll, Me.tssPayGroupsSep2})
        Me.tsPayGroupsSelect.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.tsPayGroupsSelect.Location = New System.Drawing.Point(0, 0)
        Me.tsPayGroupsSelect.Name = "tsPayGroupsSelect"
        Me.tsPayGroupsSelect.Size = New System.Drawing.Size(856, 25)
        Me.tsPayGroupsSelect.TabIndex = 3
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
        Me.grdPayGroups.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.DistinctValues
        Me.grdPayGroups.AllowFiltering = True
        Me.grdPayGroups.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grdPayGroups.DataTableName = NortaNix.SU.Tables.TR_PayrollGroup
        Me.grdPayGroups.DataView = Nothing
        Me.grdPayGroups.DoValidate = False
        Me.grdPayGroups.Editable = JalnoRen.SasControls.GridEditOptions.EditSort
        Me.grdPayGroups.ImageList = Me.imgList
        Me.grdPayGroups.Location = New System.Drawing.Point(0, 25)
        Me.grdPayGroups.Name = "grdPayGroups"
        Me.grdPayGroups.SelectAllButton = Me.tsbPayGroupsSelectAll
        Me.grdPayGroups.SelectedCheckBox = True
        Me.grdPayGroups.Size = New System.Drawing.Size(856, 529)
        Me.grdPayGroups.SortColumns = 1
        Me.grdPayGroups.SuDataControl = Me.dcMainDataControl
        Me.grdPayGroups.TabIndex = 2
        Me.grdPayGroups.Text = "Pay Groups"
        Me.grdPayGroups.UnSelectAllButton = Me.tsbPayGroupsUnselectAll
        '
        'tpDeductions
        '
        Me.tpDeductions.Controls.Add(Me.grdDeducts)
        Me.tpDeductions.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpDeductions.Name = "tpDeductions"
        Me.tpDeductions.Size = New System.Drawing.Size(856, 551)
        '
        'grdDeducts
        '
        Me.grdDeducts.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.DistinctValues
        Me.grdDeducts.AllowFiltering = True
        Me.grdDeducts.DataTableName = NortaNix.SU.Tables.PR_Deductions
        Me.grdDeducts.DataView = Nothing
        Me.grdDeducts.AllowUserPinning = True
        Me.grdDeducts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdDeducts.DoValidate = False
        Me.grdDeducts.ImageList = Me.imgList
        Me.grdDeducts.Location = New System.Drawing.Point(0, 0)
        Me.grdDeducts.Name = "grdDeducts"
        Me.grdDeducts.Size = New System.Drawing.Size(856, 551)
        Me.grdDeducts.SortColumns = 1
        Me.grdDeducts.SuDataControl = Me.dcMainDataControl
        Me.grdDeducts.TabIndex = 1
        Me.grdDeducts.Text = "Deductions"
        '
        'tpPayCodes
        '
        Me.tpPayCodes.Controls.Add(Me.grdPayCodes)
        Me.tpPayCodes.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpPayCodes.Name = "tpPayCodes"
        Me.tpPayCodes.Size = New System.Drawing.Size(856, 551)
        '
        'grdPayCodes
        '
        Me.grdPayCodes.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.DistinctValues
        Me.grdPayCodes.AllowFiltering = True
        Me.grdPayCodes.DataTableName = NortaNix.SU.Tables.TR_PayrollBenefitCode
        Me.grdPayCodes.DataView = Nothing
        Me.grdPayCodes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdPayCodes.DoValidate = False
        Me.grdPayCodes.ImageList = Me.imgList
        Me.grdPayCodes.Location = New System.Drawing.Point(0, 0)
        Me.grdPayCodes.Name = "grdPayCodes"
        Me.grdPayCodes.Size = New System.Drawing.Size(856, 551)
        Me.grdPayCodes.SortColumns = 0
        Me.grdPayCodes.SuDataControl = Me.dcMainDataControl
        Me.grdPayCodes.TabIndex = 1
        Me.grdPayCodes.Text = "Pay Codes"
        '
        'tpPermittedValues
        '
        Me.tpPermittedValues.Controls.Add(Me.panPermittedValues)
        Me.tpPermittedValues.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpPermittedValues.Name = "tpPermittedValues"
        Me.tpPermittedValues.Size = New System.Drawing.Size(856, 551)
        '
        'panPermittedValues
        '
        Me.panPermittedValues.Controls.Add(Me.txtFieldID)
        Me.panPermittedValues.Controls.Add(Me.grdPermittedValues)
        Me.panPermittedValues.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panPermittedValues.Location = New System.Drawing.Point(0, 0)
        Me.panPermittedValues.Name = "panPermittedValues"
        Me.panPermittedValues.Size = New System.Drawing.Size(856, 551)
        Me.panPermittedValues.TabIndex = 0
        '
        'txtFieldID
        '
        Me.txtFieldID.DataFieldName = NortaNix.SU.Fields.FieldID
        Me.txtFieldID.IgnoreAddNew = True
        Me.txtFieldID.IgnoreEdit = True
        Me.txtFieldID.IgnoreSave = True
        Me.txtFieldID.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFieldID.LabelText = "Field Name"
        Me.txtFieldID.Location = New System.Drawing.Point(11, 26)
        Me.txtFieldID.Name = "txtFieldID"
        Me.txtFieldID.SasForm = Me
        Me.txtFieldID.SearchAddButton = False
        Me.txtFieldID.SearchEditButton = False
        Me.txtFieldID.Size = New System.Drawing.Size(290, 24)
        Me.txtFieldID.SuDataControl = Me.dcPermittedValues
        Me.txtFieldID.TabIndex = 0
        Me.txtFieldID.Tag = "BEDS"
        Me.txtFieldID.TextBoxLocation = New System.Drawing.Point(70, 0)
        Me.txtFieldID.txtEntryValue = CType(resources.GetObject("txtFieldID.txtEntryValue"), Object)
        '
        'dcPermittedValues
        '
        Me.dcPermittedValues.DataGroup = "PermittedValues"
        Me.dcPermittedValues.DataOption = JalnoRen.SasControls.DataOptions.Save
        Me.dcPermittedValues.MainDataGroup = "PermittedValues"
        Me.dcPermittedValues.SuDataControl = Me.dcMainDataControl
        '
        'grdPermittedValues
        '
        Me.grdPermittedValues.AddBlankLine = True
        Me.grdPermittedValues.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grdPermittedValues.DataTableName = NortaNix.SU.Tables.Translations
        Me.grdPermittedValues.DataView = Nothing
        Me.grdPermittedValues.DeleteButton = True
        Me.grdPermittedValues.AllowUserPinning = True
        Me.grdPermittedValues.ImageList = Me.imgList
        Me.grdPermittedValues.Location = New System.Drawing.Point(3, 72)
        Me.grdPermittedValues.Name = "grdPermittedValues"
        Me.grdPermittedValues.NonDuplicableFieldName = NortaNix.SU.Fields.ValueID
        Me.grdPermittedValues.Size = New System.Drawing.Size(850, 476)
        Me.grdPermittedValues.SortColumns = 2
        Me.grdPermittedValues.SuDataControl = Me.dcPermittedValues
        Me.grdPermittedValues.TabIndex = 1
        Me.grdPermittedValues.Text = "Permitted Values"
        '
        'tpEdit
        '
        Me.tpEdit.Controls.Add(Me.grdEdit)
        Me.tpEdit.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpEdit.Name = "tpEdit"
        Me.tpEdit.Size = New System.Drawing.Size(856, 551)
        '
        'grdEdit
        '
        Me.grdEdit.AddBlankLine = True
        Me.grdEdit.DataTableName = NortaNix.SU.Tables.IA_Bedsro
        Me.grdEdit.DataView = Nothing
        Me.grdEdit.DeleteButton = True
        Me.grdEdit.AllowUserPinning = True
        Me.grdEdit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdEdit.ImageList = Me.imgList
        Me.grdEdit.Location = New System.Drawing.Point(0, 0)
        Me.grdEdit.Name = "grdEdit"
        Me.grdEdit.NonDuplicableFieldName = NortaNix.SU.Fields.BuildingKey
        Me.grdEdit.Size = New System.Drawing.Size(856, 551)
        Me.grdEdit.SortColumns = 1
        Me.grdEdit.SuDataControl = Me.dcEdit
        Me.grdEdit.TabIndex = 0
        Me.grdEdit.Text = "Edit"
        '
        'dcEdit
        '
        Me.dcEdit.DataGroup = "Edit"
        Me.dcEdit.DataOption = JalnoRen.SasControls.DataOptions.GetData
        Me.dcEdit.MainDataGroup = "Edit"
        Me.dcEdit.ProcedureSelect = NortaNix.SU.Procedures.Select.IA_Bedsro
        Me.dcEdit.SuDataControl = Me.dcMainDataControl
        '
        'tcBeds
        '
        Me.tcBeds.Controls.Add(Me.tpBedsShared)
        Me.tcBeds.Controls.Add(Me.tpReportOptions)
        Me.tcBeds.Controls.Add(Me.tpPermittedValues)
        Me.tcBeds.Controls.Add(Me.tpEdit)
        Me.tcBeds.Controls.Add(Me.tpPayGroups)
        Me.tcBeds.Controls.Add(Me.tpDeductions)
        Me.tcBeds.Controls.Add(Me.tpPayCodes)
        Me.tcBeds.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tcBeds.Location = New System.Drawing.Point(0, 22)
        Me.tcBeds.Name = "tcBeds"
        Me.tcBeds.SharedControlsPage = Me.tpBedsShared
        Me.tcBeds.Size = New System.Drawing.Size(860, 577)
        Me.tcBeds.TabIndex = 0
        Me.tcBeds.TabStop = False
        UltraTab1.Key = "ReportOptions"
        UltraTab1.TabPage = Me.tpReportOptions
        UltraTab1.Text = "Report Options"
        UltraTab2.Key = "PayGroups"
        UltraTab2.TabPage = Me.tpPayGroups
        UltraTab2.Text = "Pay Groups"
        UltraTab6.Key = "Deductions"
        UltraTab6.TabPage = Me.tpDeductions
        UltraTab6.Text = "Deductions"
        UltraTab7.Key = "PayCodes"
        UltraTab7.TabPage = Me.tpPayCodes
        UltraTab7.Text = "Pay Codes"
        UltraTab8.Key = "PermittedValues"
        UltraTab8.TabPage = Me.tpPermittedValues
        UltraTab8.Text = "Permitted Values"
        UltraTab9.Key = "Edit"
        UltraTab9.TabPage = Me.tpEdit
        UltraTab9.Text = "Edit"
        Me.tcBeds.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab2, UltraTab6, UltraTab7, UltraTab8, UltraTab9})
        '
        'tpBedsShared
        '
        Me.tpBedsShared.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpBedsShared.Name = "tpBedsShared"
        Me.tpBedsShared.Size = New System.Drawing.Size(856, 551)
        '
        'frmPrIaBEDS
        '
        Me.ClientSize = New System.Drawing.Size(860, 647)
        Me.Controls.Add(Me.tcBeds)
        Me.KeyFieldName = NortaNix.SU.Fields.PRIA_BEDS_BatchKey
        Me.Name = "frmPrIaBEDS"
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.IaBEDS
        Me.ShowPrintGrid = True
        Me.ShowRepeatBar = False
        Me.TabControl = Me.tcBeds
        Me.Text = "Iowa BEDS Report"
        Me.Controls.SetChildIndex(Me.tcBeds, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.tpReportOptions.ResumeLayout(False)
        Me.panReportOptions.ResumeLayout(False)
        CType(Me.chkHrHigestDegree, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkHrFolder, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpPayGroups.ResumeLayout(False)
        Me.tsPayGroupsSelect.ResumeLayout(False)
        Me.tsPayGroupsSelect.PerformLayout()
        CType(Me.grdPayGroups, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpDeductions.ResumeLayout(False)
        CType(Me.grdDeducts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpPayCodes.ResumeLayout(False)
        CType(Me.grdPayCodes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpPermittedValues.ResumeLayout(False)
        Me.panPermittedValues.ResumeLayout(False)
        CType(Me.grdPermittedValues, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpEdit.ResumeLayout(False)
        CType(Me.grdEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tcBeds, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tcBeds.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tpBedsShared As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents tpReportOptions As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents tpPermittedValues As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents dcPermittedValues As JalnoRen.SasControls.SuDataControl
    Friend WithEvents dcEdit As JalnoRen.SasControls.SuDataControl
    Friend WithEvents tpEdit As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Private WithEvents grdEdit As JalnoRen.SasControls.SuGrid
    Private WithEvents txtPrimarySchoolPers As JalnoRen.SasControls.SuComboEntry
    Private WithEvents txtPrimarySchoolDefault As JalnoRen.SasControls.SUEntry
    Private WithEvents txtSystemKey As JalnoRen.SasControls.SUEntry
    Private WithEvents txtFolderPers As JalnoRen.SasControls.SuComboEntry
    Private WithEvents txtFiscalYearEnd As JalnoRen.SasControls.SuComboEntry
    Private WithEvents txtGenerateOption As JalnoRen.SasControls.SuComboEntry
    Private WithEvents tcBeds As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Private WithEvents chkHrFolder As JalnoRen.SasControls.SuCheckBox
    Private WithEvents panPermittedValues As System.Windows.Forms.Panel
    Private WithEvents grdPermittedValues As JalnoRen.SasControls.SuGrid
    Private WithEvents txtHighestDegreePers As JalnoRen.SasControls.SuComboEntry
    Private WithEvents chkHrHigestDegree As JalnoRen.SasControls.SuCheckBox
    Private WithEvents txtDaysPers As JalnoRen.SasControls.SuComboEntry
    Private WithEvents txtDaysDefault As JalnoRen.SasControls.SUEntry
    Friend WithEvents panReportOptions As System.Windows.Forms.Panel
    Friend WithEvents tpPayGroups As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Private WithEvents tsPayGroupsSelect As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbPayGroupsSelectAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents tssPayGroupsSep1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbPayGroupsUnselectAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents tssPayGroupsSep2 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents grdPayGroups As JalnoRen.SasControls.SuGrid
    Friend WithEvents tpDeductions As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Private WithEvents grdDeducts As JalnoRen.SasControls.SuGrid
    Friend WithEvents tpPayCodes As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Private WithEvents grdPayCodes As JalnoRen.SasControls.SuGrid
    Private WithEvents txtFieldID As JalnoRen.SasControls.SuComboEntry
End Class
