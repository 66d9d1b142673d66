<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<System.CLSCompliant(False)> _
Partial Class frmPrMOSIS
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrMOSIS))
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab3 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab4 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Me.tpGenerate = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.splGenerate = New JalnoRen.SasControls.suSplitter()
        Me.txtEmail = New JalnoRen.SasControls.SuComboEntry()
        Me.txtEarlyTermDate = New JalnoRen.SasControls.SuComboEntry()
        Me.txtLateHireDate = New JalnoRen.SasControls.SuComboEntry()
        Me.txtComments = New JalnoRen.SasControls.SuComboEntry()
        Me.txtExtendedContractSalary = New JalnoRen.SasControls.SuComboEntry()
        Me.txtExtendedContractDuration = New JalnoRen.SasControls.SuComboEntry()
        Me.txtHighestDegreeDefault = New JalnoRen.SasControls.SuComboEntry()
        Me.txtHigestDegree = New JalnoRen.SasControls.SuComboEntry()
        Me.txtFiscalAgent = New JalnoRen.SasControls.SuComboEntry()
        Me.chkHrHighestDegree = New JalnoRen.SasControls.SuCheckBox()
        Me.txtCareerLadderDefault = New JalnoRen.SasControls.SuComboEntry()
        Me.txtFiscalAgentDefault = New JalnoRen.SasControls.SUEntry()
        Me.txtCareerLadder = New JalnoRen.SasControls.SuComboEntry()
        Me.txtDistrictCode = New JalnoRen.SasControls.SUEntry()
        Me.lblDefaultValue = New System.Windows.Forms.Label()
        Me.txtFiscalYearEnd = New JalnoRen.SasControls.SuComboEntry()
        Me.lblCustomField = New System.Windows.Forms.Label()
        Me.splBottom = New JalnoRen.SasControls.suSplitter()
        Me.grdPayCodes = New JalnoRen.SasControls.SuGrid()
        Me.tsPayGroupsSelect = New System.Windows.Forms.ToolStrip()
        Me.tsbPayGroupsSelectAll = New System.Windows.Forms.ToolStripButton()
        Me.tssPayGroupsSep1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbPayGroupsUnselectAll = New System.Windows.Forms.ToolStripButton()
        Me.tssPayGroupsSep2 = New System.Windows.Forms.ToolStripSeparator()
        Me.grdPayGroups = New JalnoRen.SasControls.SuGrid()
        Me.tpCore = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.grdCore = New JalnoRen.SasControls.SuGrid()
        Me.dcCoreData = New JalnoRen.SasControls.SuDataControl()
        Me.tpSchool = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.grdSchoolData = New JalnoRen.SasControls.SuGrid()
        Me.dcSchoolData = New JalnoRen.SasControls.SuDataControl()
        Me.tpImport = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.splImport = New JalnoRen.SasControls.suSplitter()
        Me.chkOverride = New JalnoRen.SasControls.SuCheckBox()
        Me.txtFileName = New JalnoRen.SasControls.SUEntry()
        Me.grdDisplay = New JalnoRen.SasControls.SuGrid()
        Me.tcMOSIS = New Infragistics.Win.UltraWinTabControl.UltraTabControl()
        Me.tpShared = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage()
        Me.dlgReportToDisk = New System.Windows.Forms.SaveFileDialog()
        Me.dlgOpen = New System.Windows.Forms.OpenFileDialog()
        Me.tpGenerate.SuspendLayout()
        Me.splGenerate.Panel1.SuspendLayout()
        Me.splGenerate.Panel2.SuspendLayout()
        Me.splGenerate.SuspendLayout()
        CType(Me.chkHrHighestDegree, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splBottom.Panel1.SuspendLayout()
        Me.splBottom.Panel2.SuspendLayout()
        Me.splBottom.SuspendLayout()
        CType(Me.grdPayCodes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tsPayGroupsSelect.SuspendLayout()
        CType(Me.grdPayGroups, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpCore.SuspendLayout()
        CType(Me.grdCore, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpSchool.SuspendLayout()
        CType(Me.grdSchoolData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpImport.SuspendLayout()
        Me.splImport.Panel1.SuspendLayout()
        Me.splImport.Panel2.SuspendLayout()
        Me.splImport.SuspendLayout()
        CType(Me.chkOverride, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdDisplay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tcMOSIS, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tcMOSIS.SuspendLayout()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.ReloadOnSave = True
        '
        'tpGenerate
        '
        Me.tpGenerate.Controls.Add(Me.splGenerate)
        Me.tpGenerate.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpGenerate.Name = "tpGenerate"
        Me.tpGenerate.Size = New System.Drawing.Size(819, 597)
        '
        'splGenerate
        '
        Me.splGenerate.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splGenerate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splGenerate.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.splGenerate.Location = New System.Drawing.Point(0, 0)
        Me.splGenerate.Name = "splGenerate"
        Me.splGenerate.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splGenerate.Panel1
        '
        Me.splGenerate.Panel1.Controls.Add(Me.txtEmail)
        Me.splGenerate.Panel1.Controls.Add(Me.txtEarlyTermDate)
        Me.splGenerate.Panel1.Controls.Add(Me.txtLateHireDate)
        Me.splGenerate.Panel1.Controls.Add(Me.txtComments)
        Me.splGenerate.Panel1.Controls.Add(Me.txtExtendedContractSalary)
        Me.splGenerate.Panel1.Controls.Add(Me.txtExtendedContractDuration)
        Me.splGenerate.Panel1.Controls.Add(Me.txtHighestDegreeDefault)
        Me.splGenerate.Panel1.Controls.Add(Me.txtHigestDegree)
        Me.splGenerate.Panel1.Controls.Add(Me.txtFiscalAgent)
        Me.splGenerate.Panel1.Controls.Add(Me.chkHrHighestDegree)
        Me.splGenerate.Panel1.Controls.Add(Me.txtCareerLadderDefault)
        Me.splGenerate.Panel1.Controls.Add(Me.txtFiscalAgentDefault)
        Me.splGenerate.Panel1.Controls.Add(Me.txtCareerLadder)
        Me.splGenerate.Panel1.Controls.Add(Me.txtDistrictCode)
        Me.splGenerate.Panel1.Controls.Add(Me.lblDefaultValue)
        Me.splGenerate.Panel1.Controls.Add(Me.txtFiscalYearEnd)
        Me.splGenerate.Panel1.Controls.Add(Me.lblCustomField)
        '
        'splGenerate.Panel2
        '
        Me.splGenerate.Panel2.Controls.Add(Me.splBottom)
        Me.splGenerate.Size = New System.Drawing.Size(819, 597)
        Me.splGenerate.SplitterDistance = 262
        Me.splGenerate.TabIndex = 0
        Me.splGenerate.TabStop = False
        '
        'txtEmail
        '
        Me.txtEmail.DataFieldName = NortaNix.SU.Fields.EmailAddressType
        Me.txtEmail.DataTableName = NortaNix.SU.Tables.tr_MoEmployee
        Me.txtEmail.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEmail.LabelText = "Email Address"
        Me.txtEmail.Location = New System.Drawing.Point(19, 223)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.SasForm = Me
        Me.txtEmail.SearchAddButton = False
        Me.txtEmail.SearchEditButton = False
        Me.txtEmail.Size = New System.Drawing.Size(386, 24)
        Me.txtEmail.SuDataControl = Me.dcMainDataControl
        Me.txtEmail.TabIndex = 12
        Me.txtEmail.Tag = "EmailAddressType"
        Me.txtEmail.TextBoxLocation = New System.Drawing.Point(145, 0)
        Me.txtEmail.txtEntryValue = CType(resources.GetObject("txtEmail.txtEntryValue"), Object)
        '
        'txtEarlyTermDate
        '
        Me.txtEarlyTermDate.DataFieldName = NortaNix.SU.Fields.EmplEndDate
        Me.txtEarlyTermDate.DataTableName = NortaNix.SU.Tables.tr_MO_Employee
        Me.txtEarlyTermDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEarlyTermDate.LabelText = "Early Termination Date"
        Me.txtEarlyTermDate.Location = New System.Drawing.Point(19, 175)
        Me.txtEarlyTermDate.Name = "txtEarlyTermDate"
        Me.txtEarlyTermDate.SasForm = Me
        Me.txtEarlyTermDate.SearchAddButton = False
        Me.txtEarlyTermDate.SearchEditButton = False
        Me.txtEarlyTermDate.Size = New System.Drawing.Size(386, 24)
        Me.txtEarlyTermDate.SuDataControl = Me.dcMainDataControl
        Me.txtEarlyTermDate.TabIndex = 10
        Me.txtEarlyTermDate.Tag = "EmplDate"
        Me.txtEarlyTermDate.TextBoxLocation = New System.Drawing.Point(145, 0)
        Me.txtEarlyTermDate.txtEntryValue = CType(resources.GetObject("txtEarlyTermDate.txtEntryValue"), Object)
        '
        'txtLateHireDate
        '
        Me.txtLateHireDate.DataFieldName = NortaNix.SU.Fields.EmplStartDate
        Me.txtLateHireDate.DataTableName = NortaNix.SU.Tables.tr_MO_Employee
        Me.txtLateHireDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtLateHireDate.LabelText = "Late Hire Date"
        Me.txtLateHireDate.Location = New System.Drawing.Point(19, 151)
        Me.txtLateHireDate.Name = "txtLateHireDate"
        Me.txtLateHireDate.SasForm = Me
        Me.txtLateHireDate.SearchAddButton = False
        Me.txtLateHireDate.SearchEditButton = False
        Me.txtLateHireDate.Size = New System.Drawing.Size(386, 24)
        Me.txtLateHireDate.SuDataControl = Me.dcMainDataControl
        Me.txtLateHireDate.TabIndex = 9
        Me.txtLateHireDate.Tag = "EmplDate"
        Me.txtLateHireDate.TextBoxLocation = New System.Drawing.Point(145, 0)
        Me.txtLateHireDate.txtEntryValue = CType(resources.GetObject("txtLateHireDate.txtEntryValue"), Object)
        '
        'txtComments
        '
        Me.txtComments.DataFieldName = NortaNix.SU.Fields.EmplComments
        Me.txtComments.DataTableName = NortaNix.SU.Tables.tr_MO_Employee
        Me.txtComments.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtComments.LabelText = "Comments"
        Me.txtComments.Location = New System.Drawing.Point(19, 199)
        Me.txtComments.Name = "txtComments"
        Me.txtComments.SasForm = Me
        Me.txtComments.SearchAddButton = False
        Me.txtComments.SearchEditButton = False
        Me.txtComments.Size = New System.Drawing.Size(386, 24)
        Me.txtComments.SuDataControl = Me.dcMainDataControl
        Me.txtComments.TabIndex = 11
        Me.txtComments.Tag = "EmplText"
        Me.txtComments.TextBoxLocation = New System.Drawing.Point(145, 0)
        Me.txtComments.txtEntryValue = CType(resources.GetObject("txtComments.txtEntryValue"), Object)
        '
        'txtExtendedContractSalary
        '
        Me.txtExtendedContractSalary.DataFieldName = NortaNix.SU.Fields.EmplExtendedContractSalary
        Me.txtExtendedContractSalary.DataTableName = NortaNix.SU.Tables.tr_MO_Employee
        Me.txtExtendedContractSalary.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtExtendedContractSalary.LabelText = "Extended Contract Salary"
        Me.txtExtendedContractSalary.Location = New System.Drawing.Point(19, 127)
        Me.txtExtendedContractSalary.Name = "txtExtendedContractSalary"
        Me.txtExtendedContractSalary.SasForm = Me
        Me.txtExtendedContractSalary.SearchAddButton = False
        Me.txtExtendedContractSalary.SearchEditButton = False
        Me.txtExtendedContractSalary.Size = New System.Drawing.Size(386, 24)
        Me.txtExtendedContractSalary.SuDataControl = Me.dcMainDataControl
        Me.txtExtendedContractSalary.TabIndex = 8
        Me.txtExtendedContractSalary.Tag = "EmplDec"
        Me.txtExtendedContractSalary.TextBoxLocation = New System.Drawing.Point(145, 0)
        Me.txtExtendedContractSalary.txtEntryValue = CType(resources.GetObject("txtExtendedContractSalary.txtEntryValue"), Object)
        '
        'txtExtendedContractDuration
        '
        Me.txtExtendedContractDuration.DataFieldName = NortaNix.SU.Fields.EmplExtendedContracDuration
        Me.txtExtendedContractDuration.DataTableName = NortaNix.SU.Tables.tr_MO_Employee
        Me.txtExtendedContractDuration.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtExtendedContractDuration.LabelText = "Extended Contract Duration"
        Me.txtExtendedContractDuration.Location = New System.Drawing.Point(19, 103)
        Me.txtExtendedContractDuration.Name = "txtExtendedContractDuration"
        Me.txtExtendedContractDuration.SasForm = Me
        Me.txtExtendedContractDuration.SearchAddButton = False
        Me.txtExtendedContractDuration.SearchEditButton = False
        Me.txtExtendedContractDuration.Size = New System.Drawing.Size(386, 24)
        Me.txtExtendedContractDuration.SuDataControl = Me.dcMainDataControl
        Me.txtExtendedContractDuration.TabIndex = 7
        Me.txtExtendedContractDuration.Tag = "EmplDec"
        Me.txtExtendedContractDuration.TextBoxLocation = New System.Drawing.Point(145, 0)
        Me.txtExtendedContractDuration.txtEntryValue = CType(resources.GetObject("txtExtendedContractDuration.txtEntryValue"), Object)
        '
        'txtHighestDegreeDefault
        '
        Me.txtHighestDegreeDefault.DataFieldName = NortaNix.SU.Fields.HighestDegreeDefaultValue
        Me.txtHighestDegreeDefault.DataTableName = NortaNix.SU.Tables.tr_MO_Employee
        Me.txtHighestDegreeDefault.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtHighestDegreeDefault.Location = New System.Drawing.Point(409, 79)
        Me.txtHighestDegreeDefault.MaxLength = 4
        Me.txtHighestDegreeDefault.Name = "txtHighestDegreeDefault"
        Me.txtHighestDegreeDefault.OverrideSearchTitle = "Highest Degree Search"
        Me.txtHighestDegreeDefault.RequiresAdditionalValidation = True
        Me.txtHighestDegreeDefault.SasForm = Me
        Me.txtHighestDegreeDefault.SearchAddButton = False
        Me.txtHighestDegreeDefault.SearchEditButton = False
        Me.txtHighestDegreeDefault.Size = New System.Drawing.Size(79, 24)
        Me.txtHighestDegreeDefault.SuDataControl = Me.dcMainDataControl
        Me.txtHighestDegreeDefault.TabIndex = 5
        Me.txtHighestDegreeDefault.TextBoxLocation = New System.Drawing.Point(0, 0)
        Me.txtHighestDegreeDefault.txtEntryValue = CType(resources.GetObject("txtHighestDegreeDefault.txtEntryValue"), Object)
        '
        'txtHigestDegree
        '
        Me.txtHigestDegree.DataFieldName = NortaNix.SU.Fields.EmplHighestDegree
        Me.txtHigestDegree.DataTableName = NortaNix.SU.Tables.tr_MO_Employee
        Me.txtHigestDegree.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtHigestDegree.LabelText = "Highest Degree"
        Me.txtHigestDegree.Location = New System.Drawing.Point(19, 79)
        Me.txtHigestDegree.Name = "txtHigestDegree"
        Me.txtHigestDegree.RequiresAdditionalValidation = True
        Me.txtHigestDegree.SasForm = Me
        Me.txtHigestDegree.SearchAddButton = False
        Me.txtHigestDegree.SearchEditButton = False
        Me.txtHigestDegree.Size = New System.Drawing.Size(386, 24)
        Me.txtHigestDegree.SuDataControl = Me.dcMainDataControl
        Me.txtHigestDegree.TabIndex = 4
        Me.txtHigestDegree.Tag = "EmplRef"
        Me.txtHigestDegree.TextBoxLocation = New System.Drawing.Point(145, 0)
        Me.txtHigestDegree.txtEntryValue = CType(resources.GetObject("txtHigestDegree.txtEntryValue"), Object)
        '
        'txtFiscalAgent
        '
        Me.txtFiscalAgent.DataFieldName = NortaNix.SU.Fields.FiscalAgentDistrictNumber
        Me.txtFiscalAgent.DataTableName = NortaNix.SU.Tables.tr_MO_Employee
        Me.txtFiscalAgent.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFiscalAgent.LabelText = "Fiscal Agent County District"
        Me.txtFiscalAgent.Location = New System.Drawing.Point(19, 31)
        Me.txtFiscalAgent.Name = "txtFiscalAgent"
        Me.txtFiscalAgent.RequiresAdditionalValidation = True
        Me.txtFiscalAgent.SasForm = Me
        Me.txtFiscalAgent.SearchAddButton = False
        Me.txtFiscalAgent.SearchEditButton = False
        Me.txtFiscalAgent.Size = New System.Drawing.Size(386, 24)
        Me.txtFiscalAgent.SuDataControl = Me.dcMainDataControl
        Me.txtFiscalAgent.TabIndex = 0
        Me.txtFiscalAgent.Tag = "EmplRef"
        Me.txtFiscalAgent.TextBoxLocation = New System.Drawing.Point(145, 0)
        Me.txtFiscalAgent.txtEntryValue = CType(resources.GetObject("txtFiscalAgent.txtEntryValue"), Object)
        '
        'chkHrHighestDegree
        '
        Appearance1.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Me.chkHrHighestDegree.Appearance = Appearance1
        Me.chkHrHighestDegree.CheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkHrHighestDegree.DataFieldName = NortaNix.SU.Fields.HigestDegreeUseHRWhenInDefaultFolder
        Me.chkHrHighestDegree.DataTableName = NortaNix.SU.Tables.tr_MO_Employee
        Me.chkHrHighestDegree.Location = New System.Drawing.Point(488, 79)
        Me.chkHrHighestDegree.Name = "chkHrHighestDegree"
        Me.chkHrHighestDegree.OverrideHelpTopic = "CSH-IA_BEDS_Report_Use_Human_Resources_Field_for_Folder.htm"
        Me.chkHrHighestDegree.Size = New System.Drawing.Size(147, 24)
        Me.chkHrHighestDegree.SuDataControl = Me.dcMainDataControl
        Me.chkHrHighestDegree.TabIndex = 6
        Me.chkHrHighestDegree.Text = "Use Human Resources"
        '
        'txtCareerLadderDefault
        '
        Me.txtCareerLadderDefault.DataFieldName = NortaNix.SU.Fields.CareerLadderDefaultValue
        Me.txtCareerLadderDefault.DataTableName = NortaNix.SU.Tables.tr_MO_Employee
        Me.txtCareerLadderDefault.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCareerLadderDefault.Location = New System.Drawing.Point(409, 55)
        Me.txtCareerLadderDefault.MaxLength = 1
        Me.txtCareerLadderDefault.Name = "txtCareerLadderDefault"
        Me.txtCareerLadderDefault.OverrideSearchTitle = "Career Ladder Stage Search"
        Me.txtCareerLadderDefault.RequiresAdditionalValidation = True
        Me.txtCareerLadderDefault.SasForm = Me
        Me.txtCareerLadderDefault.SearchAddButton = False
        Me.txtCareerLadderDefault.SearchEditButton = False
        Me.txtCareerLadderDefault.Size = New System.Drawing.Size(64, 24)
        Me.txtCareerLadderDefault.SuDataControl = Me.dcMainDataControl
        Me.txtCareerLadderDefault.TabIndex = 3
        Me.txtCareerLadderDefault.TextBoxLocation = New System.Drawing.Point(0, 0)
        Me.txtCareerLadderDefault.txtEntryValue = CType(resources.GetObject("txtCareerLadderDefault.txtEntryValue"), Object)
        '
        'txtFiscalAgentDefault
        '
        Me.txtFiscalAgentDefault.DataFieldName = NortaNix.SU.Fields.FiscalAgentDistrictNumberDefaultValue
        Me.txtFiscalAgentDefault.DataTableName = NortaNix.SU.Tables.tr_MO_Employee
        Me.txtFiscalAgentDefault.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFiscalAgentDefault.Location = New System.Drawing.Point(409, 31)
        Me.txtFiscalAgentDefault.MaxLength = 6
        Me.txtFiscalAgentDefault.Name = "txtFiscalAgentDefault"
        Me.txtFiscalAgentDefault.RequiresAdditionalValidation = True
        Me.txtFiscalAgentDefault.SasForm = Me
        Me.txtFiscalAgentDefault.SearchImage = JalnoRen.SasControls.SearchImages.DropDown
        Me.txtFiscalAgentDefault.Size = New System.Drawing.Size(93, 22)
        Me.txtFiscalAgentDefault.SuDataControl = Me.dcMainDataControl
        Me.txtFiscalAgentDefault.TabIndex = 1
        Me.txtFiscalAgentDefault.TextBoxLocation = New System.Drawing.Point(0, 0)
        Me.txtFiscalAgentDefault.ValidationMask = "1234567890"
        '
        'txtCareerLadder
        '
        Me.txtCareerLadder.DataFieldName = NortaNix.SU.Fields.EmplCareerLadderStage
        Me.txtCareerLadder.DataTableName = NortaNix.SU.Tables.tr_MO_Employee
        Me.txtCareerLadder.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCareerLadder.LabelText = "Career Ladder Stage"
        Me.txtCareerLadder.Location = New System.Drawing.Point(19, 55)
        Me.txtCareerLadder.Name = "txtCareerLadder"
        Me.txtCareerLadder.RequiresAdditionalValidation = True
        Me.txtCareerLadder.SasForm = Me
        Me.txtCareerLadder.SearchAddButton = False
        Me.txtCareerLadder.SearchEditButton = False
        Me.txtCareerLadder.Size = New System.Drawing.Size(386, 24)
        Me.txtCareerLadder.SuDataControl = Me.dcMainDataControl
        Me.txtCareerLadder.TabIndex = 2
        Me.txtCareerLadder.Tag = "EmplRef"
        Me.txtCareerLadder.TextBoxLocation = New System.Drawing.Point(145, 0)
        Me.txtCareerLadder.txtEntryValue = CType(resources.GetObject("txtCareerLadder.txtEntryValue"), Object)
        '
        'txtDistrictCode
        '
        Me.txtDistrictCode.DataFieldName = NortaNix.SU.Fields.DistrictCode
        Me.txtDistrictCode.DataTableName = NortaNix.SU.Tables.tr_MO_Employee
        Me.txtDistrictCode.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDistrictCode.LabelText = "District Code"
        Me.txtDistrictCode.Location = New System.Drawing.Point(596, 53)
        Me.txtDistrictCode.MaxLength = 6
        Me.txtDistrictCode.Name = "txtDistrictCode"
        Me.txtDistrictCode.Required = True
        Me.txtDistrictCode.RequiresAdditionalValidation = True
        Me.txtDistrictCode.SasForm = Me
        Me.txtDistrictCode.SearchImage = JalnoRen.SasControls.SearchImages.DropDown
        Me.txtDistrictCode.Size = New System.Drawing.Size(187, 22)
        Me.txtDistrictCode.SuDataControl = Me.dcMainDataControl
        Me.txtDistrictCode.TabIndex = 14
        Me.txtDistrictCode.TextBoxLocation = New System.Drawing.Point(105, 0)
        '
        'lblDefaultValue
        '
        Me.lblDefaultValue.AutoSize = True
        Me.lblDefaultValue.Location = New System.Drawing.Point(409, 15)
        Me.lblDefaultValue.Name = "lblDefaultValue"
        Me.lblDefaultValue.Size = New System.Drawing.Size(71, 13)
        Me.lblDefaultValue.TabIndex = 15
        Me.lblDefaultValue.Text = "Default Value"
        '
        'txtFiscalYearEnd
        '
        Me.txtFiscalYearEnd.DataFieldName = NortaNix.SU.Fields.FiscalYearEnd
        Me.txtFiscalYearEnd.DataTableName = NortaNix.SU.Tables.tr_MO_Employee
        Me.txtFiscalYearEnd.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFiscalYearEnd.LabelText = "Fiscal Year End"
        Me.txtFiscalYearEnd.Location = New System.Drawing.Point(596, 29)
        Me.txtFiscalYearEnd.MaxLength = 4
        Me.txtFiscalYearEnd.Name = "txtFiscalYearEnd"
        Me.txtFiscalYearEnd.Required = True
        Me.txtFiscalYearEnd.SasForm = Me
        Me.txtFiscalYearEnd.SearchAddButton = False
        Me.txtFiscalYearEnd.SearchEditButton = False
        Me.txtFiscalYearEnd.Size = New System.Drawing.Size(187, 24)
        Me.txtFiscalYearEnd.SuDataControl = Me.dcMainDataControl
        Me.txtFiscalYearEnd.TabIndex = 13
        Me.txtFiscalYearEnd.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtFiscalYearEnd.txtEntryValue = CType(resources.GetObject("txtFiscalYearEnd.txtEntryValue"), Object)
        Me.txtFiscalYearEnd.ValidationMask = "0123456789"
        '
        'lblCustomField
        '
        Me.lblCustomField.AutoSize = True
        Me.lblCustomField.Location = New System.Drawing.Point(168, 15)
        Me.lblCustomField.Name = "lblCustomField"
        Me.lblCustomField.Size = New System.Drawing.Size(67, 13)
        Me.lblCustomField.TabIndex = 14
        Me.lblCustomField.Text = "Custom Field"
        '
        'splBottom
        '
        Me.splBottom.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splBottom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splBottom.Location = New System.Drawing.Point(0, 0)
        Me.splBottom.Name = "splBottom"
        '
        'splBottom.Panel1
        '
        Me.splBottom.Panel1.Controls.Add(Me.grdPayCodes)
        '
        'splBottom.Panel2
        '
        Me.splBottom.Panel2.Controls.Add(Me.tsPayGroupsSelect)
        Me.splBottom.Panel2.Controls.Add(Me.grdPayGroups)
        Me.splBottom.Size = New System.Drawing.Size(819, 331)
        Me.splBottom.SplitterDistance = 409
        Me.splBottom.TabIndex = 0
        Me.splBottom.TabStop = False
        '
        'grdPayCodes
        '
        Me.grdPayCodes.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Blank
        Me.grdPayCodes.AllowFiltering = True
        Me.grdPayCodes.DataTableName = NortaNix.SU.Tables.tr_GenericCode
        Me.grdPayCodes.DataView = Nothing
        Me.grdPayCodes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdPayCodes.DoValidate = False
        Me.grdPayCodes.ImageList = Me.imgList
        Me.grdPayCodes.Location = New System.Drawing.Point(0, 0)
        Me.grdPayCodes.Name = "grdPayCodes"
        Me.grdPayCodes.Size = New System.Drawing.Size(405, 327)
        Me.grdPayCodes.SortColumns = Infragistics.Win.DefaultableBoolean.Default
        Me.grdPayCodes.SuDataControl = Me.dcMainDataControl
        Me.grdPayCodes.TabIndex = 0
        Me.grdPayCodes.Text = "Pay Codes"
        '
        'tsPayGroupsSelect
        '
        Me.tsPayGroupsSelect.AutoSize = False
        Me.tsPayGroupsSelect.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbPayGroupsSelectAll, Me.tssPayGroupsSep1, Me.tsbPayGroupsUnselectAll, Me.tssPayGroupsSep2})
        Me.tsPayGroupsSelect.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.tsPayGroupsSelect.Location = New System.Drawing.Point(0, 0)
        Me.tsPayGroupsSelect.Name = "tsPayGroupsSelect"
        Me.tsPayGroupsSelect.Size = New System.Drawing.Size(402, 25)
        Me.tsPayGroupsSelect.TabIndex = 1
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
        Me.grdPayGroups.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Blank
        Me.grdPayGroups.AllowFiltering = True
        Me.grdPayGroups.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grdPayGroups.DataTableName = NortaNix.SU.Tables.tr_PayGroup
        Me.grdPayGroups.DataView = Nothing
        Me.grdPayGroups.DoValidate = False
        Me.grdPayGroups.Editable = JalnoRen.SasControls.GridEditOptions.AllowUpdate
        Me.grdPayGroups.ImageList = Me.imgList
        Me.grdPayGroups.Location = New System.Drawing.Point(3, 25)
        Me.grdPayGroups.Name = "grdPayGroups"
        Me.grdPayGroups.SelectAllButton = Me.tsbPayGroupsSelectAll
        Me.grdPayGroups.SelectedCheckBox = True
        Me.grdPayGroups.Size = New System.Drawing.Size(398, 307)
        Me.grdPayGroups.SortColumns = Infragistics.Win.DefaultableBoolean.True
        Me.grdPayGroups.SuDataControl = Me.dcMainDataControl
        Me.grdPayGroups.TabIndex = 0
        Me.grdPayGroups.Text = "Pay Groups"
        Me.grdPayGroups.UnSelectAllButton = Me.tsbPayGroupsUnselectAll
        '
        'tpCore
        '
        Me.tpCore.Controls.Add(Me.grdCore)
        Me.tpCore.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpCore.Name = "tpCore"
        Me.tpCore.Size = New System.Drawing.Size(819, 597)
        '
        'grdCore
        '
        Me.grdCore.AllowFiltering = True
        Me.grdCore.DataView = Nothing
        Me.grdCore.DeleteButton = True
        Me.grdCore.AllowUserPinning = True
        Me.grdCore.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdCore.ImageList = Me.imgList
        Me.grdCore.Location = New System.Drawing.Point(0, 0)
        Me.grdCore.Name = "grdCore"
        Me.grdCore.NonDuplicableFieldName = NortaNix.SU.Fields.EmployeeID
        Me.grdCore.Size = New System.Drawing.Size(819, 597)
        Me.grdCore.SortColumns = Infragistics.Win.DefaultableBoolean.True
        Me.grdCore.SuDataControl = Me.dcCoreData
        Me.grdCore.TabIndex = 0
        Me.grdCore.Text = "Core Data"
        '
        'dcCoreData
        '
        Me.dcCoreData.DataOption = JalnoRen.SasControls.DataOptions.ValidationOnEdit
        Me.dcCoreData.ProcedureSearch = NortaNix.SU.Procedures.Search.tr_MOSIS_Core
        Me.dcCoreData.SuDataControl = Me.dcMainDataControl
        '
        'tpSchool
        '
        Me.tpSchool.Controls.Add(Me.grdSchoolData)
        Me.tpSchool.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpSchool.Name = "tpSchool"
        Me.tpSchool.Size = New System.Drawing.Size(819, 597)
        '
        'grdSchoolData
        '
        Me.grdSchoolData.AddBlankLine = True
        Me.grdSchoolData.AllowFiltering = True
        Me.grdSchoolData.DataView = Nothing
        Me.grdSchoolData.DeleteButton = True
        Me.grdSchoolData.AllowUserPinning = True
        Me.grdSchoolData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdSchoolData.ImageList = Me.imgList
        Me.grdSchoolData.Location = New System.Drawing.Point(0, 0)
        Me.grdSchoolData.Name = "grdSchoolData"
        Me.grdSchoolData.Size = New System.Drawing.Size(819, 597)
        Me.grdSchoolData.SortColumns = Infragistics.Win.DefaultableBoolean.True
        Me.grdSchoolData.SuDataControl = Me.dcSchoolData
        Me.grdSchoolData.TabIndex = 1
        Me.grdSchoolData.Text = "School Data"
        '
        'dcSchoolData
        '
        Me.dcSchoolData.DataOption = JalnoRen.SasControls.DataOptions.ValidationOnEdit
        Me.dcSchoolData.ProcedureSearch = NortaNix.SU.Procedures.Search.tr_MOSIS_School
        Me.dcSchoolData.SuDataControl = Me.dcMainDataControl
        '
        'tpImport
        '
        Me.tpImport.Controls.Add(Me.splImport)
        Me.tpImport.Location = New System.Drawing.Point(1, 23)
        Me.tpImport.Name = "tpImport"
        Me.tpImport.Size = New System.Drawing.Size(819, 597)
        '
        'splImport
        '
        Me.splImport.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splImport.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splImport.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.splImport.Location = New System.Drawing.Point(0, 0)
        Me.splImport.Name = "splImport"
        Me.splImport.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splImport.Panel1
        '
        Me.splImport.Panel1.Controls.Add(Me.chkOverride)
        Me.splImport.Panel1.Controls.Add(Me.txtFileName)
        '
        'splImport.Panel2
        '
        Me.splImport.Panel2.Controls.Add(Me.grdDisplay)
        Me.splImport.Size = New System.Drawing.Size(819, 597)
        Me.splImport.SplitterDistance = 90
        Me.splImport.TabIndex = 0
        Me.splImport.TabStop = False
        '
        'chkOverride
        '
        Appearance2.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Me.chkOverride.Appearance = Appearance2
        Me.chkOverride.DataFieldName = NortaNix.SU.Fields.HrOverrideSalary
        Me.chkOverride.DataTableName = NortaNix.SU.Tables.tr_MO_Employee
        Me.chkOverride.Location = New System.Drawing.Point(9, 43)
        Me.chkOverride.Name = "chkOverride"
        Me.chkOverride.Size = New System.Drawing.Size(423, 24)
        Me.chkOverride.SuDataControl = Me.dcMainDataControl
        Me.chkOverride.TabIndex = 1
        Me.chkOverride.Text = "Override Import File Salaries and FTEs with Employee File Salaries and FTEs"
        '
        'txtFileName
        '
        Me.txtFileName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFileName.DataFieldName = NortaNix.SU.Fields.ImportFileName
        Me.txtFileName.DataTableName = NortaNix.SU.Tables.tr_MaintenenceControl
        Me.txtFileName.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFileName.LabelText = "File Name"
        Me.txtFileName.Location = New System.Drawing.Point(9, 15)
        Me.txtFileName.Name = "txtFileName"
        Me.txtFileName.Required = True
        Me.txtFileName.SasForm = Me
        Me.txtFileName.SearchPerform = False
        Me.txtFileName.Size = New System.Drawing.Size(756, 22)
        Me.txtFileName.SuDataControl = Me.dcMainDataControl
        Me.txtFileName.TabIndex = 0
        Me.txtFileName.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'grdDisplay
        '
        Me.grdDisplay.DataView = Nothing
        Me.grdDisplay.DeleteButton = True
        Me.grdDisplay.AllowUserPinning = True
        Me.grdDisplay.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdDisplay.ImageList = Me.imgList
        Me.grdDisplay.Location = New System.Drawing.Point(0, 0)
        Me.grdDisplay.Name = "grdDisplay"
        Me.grdDisplay.Size = New System.Drawing.Size(815, 499)
        Me.grdDisplay.SortColumns = Infragistics.Win.DefaultableBoolean.True
        Me.grdDisplay.TabIndex = 0
        Me.grdDisplay.Text = "Display"
        '
        'tcMOSIS
        '
        Me.tcMOSIS.Controls.Add(Me.tpShared)
        Me.tcMOSIS.Controls.Add(Me.tpGenerate)
        Me.tcMOSIS.Controls.Add(Me.tpCore)
        Me.tcMOSIS.Controls.Add(Me.tpSchool)
        Me.tcMOSIS.Controls.Add(Me.tpImport)
        Me.tcMOSIS.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tcMOSIS.Location = New System.Drawing.Point(0, 22)
        Me.tcMOSIS.Name = "tcMOSIS"
        Me.tcMOSIS.SharedControlsPage = Me.tpShared
        Me.tcMOSIS.Size = New System.Drawing.Size(823, 623)
        Me.tcMOSIS.TabIndex = 0
        UltraTab1.Key = "Generate"
        UltraTab1.TabPage = Me.tpGenerate
        UltraTab1.Text = "Generate Core Data"
        UltraTab2.Key = "Core"
        UltraTab2.TabPage = Me.tpCore
        UltraTab2.Text = "Edit Core Data"
        UltraTab3.Key = "School"
        UltraTab3.TabPage = Me.tpSchool
        UltraTab3.Text = "Edit School Data"
        UltraTab4.Key = "Import"
        UltraTab4.TabPage = Me.tpImport
        UltraTab4.Text = "Import School Data"
        Me.tcMOSIS.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab2, UltraTab3, UltraTab4})
        Me.tcMOSIS.TabStop = False
        '
        'tpShared
        '
        Me.tpShared.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpShared.Name = "tpShared"
        Me.tpShared.Size = New System.Drawing.Size(819, 597)
        '
        'dlgReportToDisk
        '
        Me.dlgReportToDisk.Title = "Create Report File"
        '
        'dlgOpen
        '
        Me.dlgOpen.AddExtension = False
        Me.dlgOpen.Title = "File to Import"
        '
        'frmPrMOSIS
        '
        Me.ClientSize = New System.Drawing.Size(823, 693)
        Me.Controls.Add(Me.tcMOSIS)
        Me.KeyFieldName = NortaNix.SU.Fields.MOEmployeeKey
        Me.Name = "frmPrMOSIS"
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.tr_MO_Employee
        Me.ShowPrintGrid = True
        Me.ShowRepeatBar = False
        Me.TabControl = Me.tcMOSIS
        Me.Text = "MOSIS"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.tcMOSIS, 0)
        Me.tpGenerate.ResumeLayout(False)
        Me.splGenerate.Panel1.ResumeLayout(False)
        Me.splGenerate.Panel1.PerformLayout()
        Me.splGenerate.Panel2.ResumeLayout(False)
        Me.splGenerate.ResumeLayout(False)
        CType(Me.chkHrHighestDegree, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splBottom.Panel1.ResumeLayout(False)
        Me.splBottom.Panel2.ResumeLayout(False)
        Me.splBottom.ResumeLayout(False)
        CType(Me.grdPayCodes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tsPayGroupsSelect.ResumeLayout(False)
        Me.tsPayGroupsSelect.PerformLayout()
        CType(Me.grdPayGroups, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpCore.ResumeLayout(False)
        CType(Me.grdCore, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpSchool.ResumeLayout(False)
        CType(Me.grdSchoolData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpImport.ResumeLayout(False)
        Me.splImport.Panel1.ResumeLayout(False)
        Me.splImport.Panel2.ResumeLayout(False)
        Me.splImport.ResumeLayout(False)
        CType(Me.chkOverride, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdDisplay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tcMOSIS, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tcMOSIS.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents tcMOSIS As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents tpShared As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents tpGenerate As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents splGenerate As JalnoRen.SasControls.suSplitter
    Private WithEvents txtFiscalYearEnd As JalnoRen.SasControls.SuComboEntry
    Private WithEvents txtDistrictCode As JalnoRen.SasControls.SUEntry
    Private WithEvents chkHrHighestDegree As JalnoRen.SasControls.SuCheckBox
    Private WithEvents txtFiscalAgentDefault As JalnoRen.SasControls.SUEntry
    Friend WithEvents splBottom As JalnoRen.SasControls.suSplitter
    Private WithEvents grdPayCodes As JalnoRen.SasControls.SuGrid
    Friend WithEvents tpCore As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Private WithEvents grdCore As JalnoRen.SasControls.SuGrid
    Friend WithEvents tpSchool As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents txtFiscalAgent As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents lblDefaultValue As System.Windows.Forms.Label
    Friend WithEvents lblCustomField As System.Windows.Forms.Label
    Private WithEvents txtHighestDegreeDefault As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtHigestDegree As JalnoRen.SasControls.SuComboEntry
    Private WithEvents txtCareerLadderDefault As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtCareerLadder As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtEarlyTermDate As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtLateHireDate As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtComments As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtExtendedContractSalary As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtExtendedContractDuration As JalnoRen.SasControls.SuComboEntry
    Private WithEvents tsPayGroupsSelect As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbPayGroupsSelectAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents tssPayGroupsSep1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbPayGroupsUnselectAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents tssPayGroupsSep2 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents grdPayGroups As JalnoRen.SasControls.SuGrid
    Friend WithEvents dcCoreData As JalnoRen.SasControls.SuDataControl
    Friend WithEvents txtEmail As JalnoRen.SasControls.SuComboEntry
    Private WithEvents grdSchoolData As JalnoRen.SasControls.SuGrid
    Friend WithEvents dcSchoolData As JalnoRen.SasControls.SuDataControl
    Protected WithEvents dlgReportToDisk As System.Windows.Forms.SaveFileDialog
    Friend WithEvents tpImport As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents splImport As JalnoRen.SasControls.suSplitter
    Private WithEvents chkOverride As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents txtFileName As JalnoRen.SasControls.SUEntry
    Friend WithEvents dlgOpen As System.Windows.Forms.OpenFileDialog
    Private WithEvents grdDisplay As JalnoRen.SasControls.SuGrid

End Class
