<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<CLSCompliant(False)> _
Partial Class frmPr403bING
    Inherits frmPr403b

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
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPr403bING))
        Me.txtPlanStatusDate = New JalnoRen.SasControls.SuComboEntry
        Me.txtPlanStatusSubType = New JalnoRen.SasControls.SuComboEntry
        Me.txtPlanStatus = New JalnoRen.SasControls.SuComboEntry
        Me.txtEmploymentStatusDate = New JalnoRen.SasControls.SuComboEntry
        Me.txtEmploymentStatusSubType = New JalnoRen.SasControls.SuComboEntry
        Me.txtOfficePhone = New JalnoRen.SasControls.SuComboEntry
        Me.txtPlanEntryDate = New JalnoRen.SasControls.SuComboEntry
        Me.chkTest = New JalnoRen.SasControls.SuCheckBox
        Me.txtOfficePhoneExtension = New JalnoRen.SasControls.SuComboEntry
        Me.txtDefaultPlanStatus = New JalnoRen.SasControls.SuComboEntry
        Me.chkExcludeI = New JalnoRen.SasControls.SuCheckBox
        Me.chkExcludeX = New JalnoRen.SasControls.SuCheckBox
        Me.txtCurrentlyContributing = New JalnoRen.SasControls.SuComboEntry
        Me.splReportOptions.Panel2.SuspendLayout()
        Me.splReportOptions.SuspendLayout()
        CType(Me.grdDeducts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdContributions, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdPrBatches, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkTest, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkExcludeI, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkExcludeX, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'splReportOptions.Panel2
        '
        Me.splReportOptions.Panel2.Controls.Add(Me.txtCurrentlyContributing)
        Me.splReportOptions.Panel2.Controls.Add(Me.chkExcludeX)
        Me.splReportOptions.Panel2.Controls.Add(Me.chkExcludeI)
        Me.splReportOptions.Panel2.Controls.Add(Me.txtDefaultPlanStatus)
        Me.splReportOptions.Panel2.Controls.Add(Me.txtOfficePhoneExtension)
        Me.splReportOptions.Panel2.Controls.Add(Me.chkTest)
        Me.splReportOptions.Panel2.Controls.Add(Me.txtPlanEntryDate)
        Me.splReportOptions.Panel2.Controls.Add(Me.txtOfficePhone)
        Me.splReportOptions.Panel2.Controls.Add(Me.txtEmploymentStatusDate)
        Me.splReportOptions.Panel2.Controls.Add(Me.txtEmploymentStatusSubType)
        Me.splReportOptions.Panel2.Controls.Add(Me.txtPlanStatusDate)
        Me.splReportOptions.Panel2.Controls.Add(Me.txtPlanStatusSubType)
        Me.splReportOptions.Panel2.Controls.Add(Me.txtPlanStatus)
        Me.splReportOptions.SplitterDistance = 412
        '
        'grdDeducts
        '
        Me.grdDeducts.AllowUserPinning = True
        Me.grdDeducts.Size = New System.Drawing.Size(780, 518)
        '
        'grdContributions
        '
        Me.grdContributions.AllowUserPinning = True
        Me.grdContributions.Size = New System.Drawing.Size(780, 518)
        '
        'grdPrBatches
        '
        Me.grdPrBatches.DisplayLayout.ForceSerialization = True
        '
        'txtPlanStatusDate
        '
        Me.txtPlanStatusDate.DataFieldName = NortaNix.SU.Fields.Personnel5
        Me.txtPlanStatusDate.DataTableName = NortaNix.SU.Tables.PersonnelData
        Me.txtPlanStatusDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPlanStatusDate.LabelText = "Plan Status Date"
        Me.txtPlanStatusDate.Location = New System.Drawing.Point(9, 138)
        Me.txtPlanStatusDate.Name = "txtPlanStatusDate"
        Me.txtPlanStatusDate.SasForm = Me
        Me.txtPlanStatusDate.SearchAddButton = False
        Me.txtPlanStatusDate.SearchEditButton = False
        Me.txtPlanStatusDate.Size = New System.Drawing.Size(345, 24)
        Me.txtPlanStatusDate.SuDataControl = Me.dcMainDataControl
        Me.txtPlanStatusDate.TabIndex = 5
        Me.txtPlanStatusDate.Tag = "EmplDate"
        Me.txtPlanStatusDate.TextBoxLocation = New System.Drawing.Point(155, 0)
        Me.txtPlanStatusDate.txtEntryValue = resources.GetObject("txtPlanStatusDate.txtEntryValue")
        '
        'txtPlanStatusSubType
        '
        Me.txtPlanStatusSubType.DataFieldName = NortaNix.SU.Fields.Personnel4
        Me.txtPlanStatusSubType.DataTableName = NortaNix.SU.Tables.PersonnelData
        Me.txtPlanStatusSubType.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPlanStatusSubType.LabelText = "Plan Status Sub Type"
        Me.txtPlanStatusSubType.Location = New System.Drawing.Point(9, 114)
        Me.txtPlanStatusSubType.Name = "txtPlanStatusSubType"
        Me.txtPlanStatusSubType.SasForm = Me
        Me.txtPlanStatusSubType.SearchAddButton = False
        Me.txtPlanStatusSubType.SearchEditButton = False
        Me.txtPlanStatusSubType.Size = New System.Drawing.Size(345, 24)
        Me.txtPlanStatusSubType.SuDataControl = Me.dcMainDataControl
        Me.txtPlanStatusSubType.TabIndex = 4
        Me.txtPlanStatusSubType.Tag = "EmplRef"
        Me.txtPlanStatusSubType.TextBoxLocation = New System.Drawing.Point(155, 0)
        Me.txtPlanStatusSubType.txtEntryValue = resources.GetObject("txtPlanStatusSubType.txtEntryValue")
        '
        'txtPlanStatus
        '
        Me.txtPlanStatus.DataFieldName = NortaNix.SU.Fields.Personnel3
        Me.txtPlanStatus.DataTableName = NortaNix.SU.Tables.PersonnelData
        Me.txtPlanStatus.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPlanStatus.LabelText = "Plan Status"
        Me.txtPlanStatus.Location = New System.Drawing.Point(9, 66)
        Me.txtPlanStatus.Name = "txtPlanStatus"
        Me.txtPlanStatus.SasForm = Me
        Me.txtPlanStatus.SearchAddButton = False
        Me.txtPlanStatus.SearchEditButton = False
        Me.txtPlanStatus.Size = New System.Drawing.Size(345, 24)
        Me.txtPlanStatus.SuDataControl = Me.dcMainDataControl
        Me.txtPlanStatus.TabIndex = 2
        Me.txtPlanStatus.Tag = "EmplRef"
        Me.txtPlanStatus.TextBoxLocation = New System.Drawing.Point(155, 0)
        Me.txtPlanStatus.txtEntryValue = resources.GetObject("txtPlanStatus.txtEntryValue")
        '
        'txtEmploymentStatusDate
        '
        Me.txtEmploymentStatusDate.DataFieldName = NortaNix.SU.Fields.Personnel8
        Me.txtEmploymentStatusDate.DataTableName = NortaNix.SU.Tables.PersonnelData
        Me.txtEmploymentStatusDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEmploymentStatusDate.LabelText = "Employment Status Date"
        Me.txtEmploymentStatusDate.Location = New System.Drawing.Point(9, 186)
        Me.txtEmploymentStatusDate.Name = "txtEmploymentStatusDate"
        Me.txtEmploymentStatusDate.SasForm = Me
        Me.txtEmploymentStatusDate.SearchAddButton = False
        Me.txtEmploymentStatusDate.SearchEditButton = False
        Me.txtEmploymentStatusDate.Size = New System.Drawing.Size(345, 24)
        Me.txtEmploymentStatusDate.SuDataControl = Me.dcMainDataControl
        Me.txtEmploymentStatusDate.TabIndex = 8
        Me.txtEmploymentStatusDate.Tag = "EmplDate"
        Me.txtEmploymentStatusDate.TextBoxLocation = New System.Drawing.Point(155, 0)
        Me.txtEmploymentStatusDate.txtEntryValue = resources.GetObject("txtEmploymentStatusDate.txtEntryValue")
        '
        'txtEmploymentStatusSubType
        '
        Me.txtEmploymentStatusSubType.DataFieldName = NortaNix.SU.Fields.Personnel7
        Me.txtEmploymentStatusSubType.DataTableName = NortaNix.SU.Tables.PersonnelData
        Me.txtEmploymentStatusSubType.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEmploymentStatusSubType.LabelText = "Employment Status Sub Type"
        Me.txtEmploymentStatusSubType.Location = New System.Drawing.Point(9, 162)
        Me.txtEmploymentStatusSubType.Name = "txtEmploymentStatusSubType"
        Me.txtEmploymentStatusSubType.SasForm = Me
        Me.txtEmploymentStatusSubType.SearchAddButton = False
        Me.txtEmploymentStatusSubType.SearchEditButton = False
        Me.txtEmploymentStatusSubType.Size = New System.Drawing.Size(345, 24)
        Me.txtEmploymentStatusSubType.SuDataControl = Me.dcMainDataControl
        Me.txtEmploymentStatusSubType.TabIndex = 7
        Me.txtEmploymentStatusSubType.Tag = "EmplRef"
        Me.txtEmploymentStatusSubType.TextBoxLocation = New System.Drawing.Point(155, 0)
        Me.txtEmploymentStatusSubType.txtEntryValue = resources.GetObject("txtEmploymentStatusSubType.txtEntryValue")
        '
        'txtOfficePhone
        '
        Me.txtOfficePhone.DataFieldName = NortaNix.SU.Fields.Personnel1
        Me.txtOfficePhone.DataTableName = NortaNix.SU.Tables.PersonnelData
        Me.txtOfficePhone.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtOfficePhone.LabelText = "Office Phone"
        Me.txtOfficePhone.Location = New System.Drawing.Point(9, 18)
        Me.txtOfficePhone.Name = "txtOfficePhone"
        Me.txtOfficePhone.SasForm = Me
        Me.txtOfficePhone.SearchAddButton = False
        Me.txtOfficePhone.SearchEditButton = False
        Me.txtOfficePhone.Size = New System.Drawing.Size(345, 24)
        Me.txtOfficePhone.SuDataControl = Me.dcMainDataControl
        Me.txtOfficePhone.TabIndex = 0
        Me.txtOfficePhone.Tag = "EmplText"
        Me.txtOfficePhone.TextBoxLocation = New System.Drawing.Point(155, 0)
        Me.txtOfficePhone.txtEntryValue = resources.GetObject("txtOfficePhone.txtEntryValue")
        '
        'txtPlanEntryDate
        '
        Me.txtPlanEntryDate.DataFieldName = NortaNix.SU.Fields.Personnel9
        Me.txtPlanEntryDate.DataTableName = NortaNix.SU.Tables.PersonnelData
        Me.txtPlanEntryDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPlanEntryDate.LabelText = "Plan Entry Date"
        Me.txtPlanEntryDate.Location = New System.Drawing.Point(9, 210)
        Me.txtPlanEntryDate.Name = "txtPlanEntryDate"
        Me.txtPlanEntryDate.SasForm = Me
        Me.txtPlanEntryDate.SearchAddButton = False
        Me.txtPlanEntryDate.SearchEditButton = False
        Me.txtPlanEntryDate.Size = New System.Drawing.Size(345, 24)
        Me.txtPlanEntryDate.SuDataControl = Me.dcMainDataControl
        Me.txtPlanEntryDate.TabIndex = 9
        Me.txtPlanEntryDate.Tag = "EmplDate"
        Me.txtPlanEntryDate.TextBoxLocation = New System.Drawing.Point(155, 0)
        Me.txtPlanEntryDate.txtEntryValue = resources.GetObject("txtPlanEntryDate.txtEntryValue")
        '
        'chkTest
        '
        Appearance4.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Me.chkTest.Appearance = Appearance4
        Me.chkTest.DataFieldName = NortaNix.SU.Fields.ChkTestFile1121137
        Me.chkTest.DataTableName = NortaNix.SU.Tables.PersonnelData
        Me.chkTest.IgnoreValidate = True
        Me.chkTest.Location = New System.Drawing.Point(9, 258)
        Me.chkTest.Name = "chkTest"
        Me.chkTest.Size = New System.Drawing.Size(313, 20)
        Me.chkTest.SuDataControl = Me.dcMainDataControl
        Me.chkTest.TabIndex = 11
        Me.chkTest.Text = "Test File"
        '
        'txtOfficePhoneExtension
        '
        Me.txtOfficePhoneExtension.DataFieldName = NortaNix.SU.Fields.Personnel2
        Me.txtOfficePhoneExtension.DataTableName = NortaNix.SU.Tables.PersonnelData
        Me.txtOfficePhoneExtension.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtOfficePhoneExtension.LabelText = "Office Phone Extension"
        Me.txtOfficePhoneExtension.Location = New System.Drawing.Point(9, 42)
        Me.txtOfficePhoneExtension.Name = "txtOfficePhoneExtension"
        Me.txtOfficePhoneExtension.SasForm = Me
        Me.txtOfficePhoneExtension.SearchAddButton = False
        Me.txtOfficePhoneExtension.SearchEditButton = False
        Me.txtOfficePhoneExtension.Size = New System.Drawing.Size(345, 24)
        Me.txtOfficePhoneExtension.SuDataControl = Me.dcMainDataControl
        Me.txtOfficePhoneExtension.TabIndex = 1
        Me.txtOfficePhoneExtension.Tag = "EmplText"
        Me.txtOfficePhoneExtension.TextBoxLocation = New System.Drawing.Point(155, 0)
        Me.txtOfficePhoneExtension.txtEntryValue = resources.GetObject("txtOfficePhoneExtension.txtEntryValue")
        '
        'txtDefaultPlanStatus
        '
        Me.txtDefaultPlanStatus.DataFieldName = NortaNix.SU.Fields.Text1
        Me.txtDefaultPlanStatus.DataTableName = NortaNix.SU.Tables.PersonnelData
        Me.txtDefaultPlanStatus.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDefaultPlanStatus.LabelText = "Default Plan Status"
        Me.txtDefaultPlanStatus.Location = New System.Drawing.Point(9, 90)
        Me.txtDefaultPlanStatus.Name = "txtDefaultPlanStatus"
        Me.txtDefaultPlanStatus.Required = True
        Me.txtDefaultPlanStatus.SasForm = Me
        Me.txtDefaultPlanStatus.SearchAddButton = False
        Me.txtDefaultPlanStatus.SearchEditButton = False
        Me.txtDefaultPlanStatus.Size = New System.Drawing.Size(240, 24)
        Me.txtDefaultPlanStatus.SuDataControl = Me.dcMainDataControl
        Me.txtDefaultPlanStatus.TabIndex = 3
        Me.txtDefaultPlanStatus.Tag = ""
        Me.txtDefaultPlanStatus.TextBoxLocation = New System.Drawing.Point(155, 0)
        Me.txtDefaultPlanStatus.txtEntryValue = resources.GetObject("txtDefaultPlanStatus.txtEntryValue")
        '
        'chkExcludeI
        '
        Appearance6.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Me.chkExcludeI.Appearance = Appearance6
        Me.chkExcludeI.DataFieldName = NortaNix.SU.Fields.ChkExcludeIneligibile1123137
        Me.chkExcludeI.DataTableName = NortaNix.SU.Tables.PersonnelData
        Me.chkExcludeI.IgnoreValidate = True
        Me.chkExcludeI.Location = New System.Drawing.Point(9, 278)
        Me.chkExcludeI.Name = "chkExcludeI"
        Me.chkExcludeI.Size = New System.Drawing.Size(313, 20)
        Me.chkExcludeI.SuDataControl = Me.dcMainDataControl
        Me.chkExcludeI.TabIndex = 12
        Me.chkExcludeI.Text = "Exclude Ineligible Employees from Census"
        '
        'chkExcludeX
        '
        Appearance5.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Me.chkExcludeX.Appearance = Appearance5
        Me.chkExcludeX.DataFieldName = NortaNix.SU.Fields.ChkExcludeEligibileNotParticipating1123137
        Me.chkExcludeX.DataTableName = NortaNix.SU.Tables.PersonnelData
        Me.chkExcludeX.IgnoreValidate = True
        Me.chkExcludeX.Location = New System.Drawing.Point(9, 298)
        Me.chkExcludeX.Name = "chkExcludeX"
        Me.chkExcludeX.Size = New System.Drawing.Size(313, 20)
        Me.chkExcludeX.SuDataControl = Me.dcMainDataControl
        Me.chkExcludeX.TabIndex = 13
        Me.chkExcludeX.Text = "Exclude Eligible not Participating Employees from Census"
        '
        'txtCurrentlyContributing
        '
        Me.txtCurrentlyContributing.DataFieldName = NortaNix.SU.Fields.Personnel10
        Me.txtCurrentlyContributing.DataTableName = NortaNix.SU.Tables.PersonnelData
        Me.txtCurrentlyContributing.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCurrentlyContributing.LabelText = "Currently Contributing"
        Me.txtCurrentlyContributing.Location = New System.Drawing.Point(9, 234)
        Me.txtCurrentlyContributing.Name = "txtCurrentlyContributing"
        Me.txtCurrentlyContributing.SasForm = Me
        Me.txtCurrentlyContributing.SearchAddButton = False
        Me.txtCurrentlyContributing.SearchEditButton = False
        Me.txtCurrentlyContributing.Size = New System.Drawing.Size(345, 24)
        Me.txtCurrentlyContributing.SuDataControl = Me.dcMainDataControl
        Me.txtCurrentlyContributing.TabIndex = 10
        Me.txtCurrentlyContributing.Tag = "EmplRef"
        Me.txtCurrentlyContributing.TextBoxLocation = New System.Drawing.Point(155, 0)
        Me.txtCurrentlyContributing.txtEntryValue = resources.GetObject("txtCurrentlyContributing.txtEntryValue")
        '
        'frmPr403bING
        '
        Me.ClientSize = New System.Drawing.Size(784, 564)
        Me.Name = "frmPr403bING"
        Me.OverrideHelpTopic = "403b_Reporting_-_ING.htm"
        Me.Text = "403b Reporting - ING"
        Me.splReportOptions.Panel2.ResumeLayout(False)
        Me.splReportOptions.ResumeLayout(False)
        CType(Me.grdDeducts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdContributions, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdPrBatches, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkTest, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkExcludeI, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkExcludeX, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtPlanStatusDate As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtPlanStatusSubType As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtPlanStatus As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtEmploymentStatusDate As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtEmploymentStatusSubType As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtOfficePhone As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtPlanEntryDate As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents chkTest As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents txtOfficePhoneExtension As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtDefaultPlanStatus As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents chkExcludeX As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents chkExcludeI As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents txtCurrentlyContributing As JalnoRen.SasControls.SuComboEntry
End Class
