<System.CLSCompliant(False)> _
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPr403bHoraceMann
    Inherits JalnoRen.GUI.frmPr403b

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPr403bHoraceMann))
        Me.txtEmail = New JalnoRen.SasControls.SuComboEntry
        Me.txtStatusDate = New JalnoRen.SasControls.SuComboEntry
        Me.txtSubType = New JalnoRen.SasControls.SuComboEntry
        Me.txtPlanEligibility = New JalnoRen.SasControls.SuComboEntry
        Me.txtVestedDate = New JalnoRen.SasControls.SuComboEntry
        Me.txtHRArea = New JalnoRen.SasControls.SuComboEntry
        Me.txtHRSubArea = New JalnoRen.SasControls.SuComboEntry
        Me.txtPlanID = New JalnoRen.SasControls.SUEntry
        Me.txtDMCNumber = New JalnoRen.SasControls.SUEntry
        Me.txtContractedHours = New JalnoRen.SasControls.SuComboEntry
        Me.txtFiscalYearEnd = New JalnoRen.SasControls.SuComboEntry
        Me.splReportOptions.Panel2.SuspendLayout()
        Me.splReportOptions.SuspendLayout()
        CType(Me.grdDeducts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdContributions, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdPrBatches, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'splReportOptions
        '
        '
        'splReportOptions.Panel2
        '
        Me.splReportOptions.Panel2.Controls.Add(Me.txtFiscalYearEnd)
        Me.splReportOptions.Panel2.Controls.Add(Me.txtContractedHours)
        Me.splReportOptions.Panel2.Controls.Add(Me.txtPlanID)
        Me.splReportOptions.Panel2.Controls.Add(Me.txtDMCNumber)
        Me.splReportOptions.Panel2.Controls.Add(Me.txtHRSubArea)
        Me.splReportOptions.Panel2.Controls.Add(Me.txtHRArea)
        Me.splReportOptions.Panel2.Controls.Add(Me.txtVestedDate)
        Me.splReportOptions.Panel2.Controls.Add(Me.txtPlanEligibility)
        Me.splReportOptions.Panel2.Controls.Add(Me.txtEmail)
        Me.splReportOptions.Panel2.Controls.Add(Me.txtStatusDate)
        Me.splReportOptions.Panel2.Controls.Add(Me.txtSubType)
        Me.splReportOptions.Size = New System.Drawing.Size(838, 468)
        Me.splReportOptions.SplitterDistance = 417
        '
        'grdDeducts
        '
        Me.grdDeducts.DisplayLayout.ForceSerialization = True
        Me.grdDeducts.Size = New System.Drawing.Size(780, 518)
        '
        'grdContributions
        '
        Me.grdContributions.DisplayLayout.ForceSerialization = True
        Me.grdContributions.Size = New System.Drawing.Size(780, 518)
        '
        'grdPrBatches
        '
        Me.grdPrBatches.DisplayLayout.ForceSerialization = True
        Me.grdPrBatches.Size = New System.Drawing.Size(378, 403)
        '
        'txtEmail
        '
        Me.txtEmail.DataFieldName = NortaNix.SU.Fields.UserDefined18Text
        Me.txtEmail.DataTableName = NortaNix.SU.Tables.tblEmployeeMaster
        Me.txtEmail.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEmail.LabelText = "Email Address"
        Me.txtEmail.Location = New System.Drawing.Point(10, 41)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.SasForm = Me
        Me.txtEmail.SearchAddButton = False
        Me.txtEmail.SearchEditButton = False
        Me.txtEmail.Size = New System.Drawing.Size(387, 24)
        Me.txtEmail.SuDataControl = Me.dcMainDataControl
        Me.txtEmail.TabIndex = 2
        Me.txtEmail.Tag = "EmailField"
        Me.txtEmail.TextBoxLocation = New System.Drawing.Point(145, 0)
        Me.txtEmail.txtEntryValue = CType(resources.GetObject("txtEmail.txtEntryValue"), Object)
        '
        'txtStatusDate
        '
        Me.txtStatusDate.DataFieldName = NortaNix.SU.Fields.AlternateType_TypeDate
        Me.txtStatusDate.DataTableName = NortaNix.SU.Tables.tblEmployeeMaster
        Me.txtStatusDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtStatusDate.LabelText = "Employment Status Date"
        Me.txtStatusDate.Location = New System.Drawing.Point(10, 89)
        Me.txtStatusDate.Name = "txtStatusDate"
        Me.txtStatusDate.SasForm = Me
        Me.txtStatusDate.SearchAddButton = False
        Me.txtStatusDate.SearchEditButton = False
        Me.txtStatusDate.Size = New System.Drawing.Size(387, 24)
        Me.txtStatusDate.SuDataControl = Me.dcMainDataControl
        Me.txtStatusDate.TabIndex = 5
        Me.txtStatusDate.Tag = "EmplDate"
        Me.txtStatusDate.TextBoxLocation = New System.Drawing.Point(145, 0)
        Me.txtStatusDate.txtEntryValue = CType(resources.GetObject("txtStatusDate.txtEntryValue"), Object)
        '
        'txtSubType
        '
        Me.txtSubType.DataFieldName = NortaNix.SU.Fields.AlternateType_Type
        Me.txtSubType.DataTableName = NortaNix.SU.Tables.tblEmployeeMaster
        Me.txtSubType.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtSubType.LabelText = "Employment Sub Type"
        Me.txtSubType.Location = New System.Drawing.Point(10, 65)
        Me.txtSubType.Name = "txtSubType"
        Me.txtSubType.SasForm = Me
        Me.txtSubType.SearchAddButton = False
        Me.txtSubType.SearchEditButton = False
        Me.txtSubType.Size = New System.Drawing.Size(387, 24)
        Me.txtSubType.SuDataControl = Me.dcMainDataControl
        Me.txtSubType.TabIndex = 4
        Me.txtSubType.Tag = "EmplRef"
        Me.txtSubType.TextBoxLocation = New System.Drawing.Point(145, 0)
        Me.txtSubType.txtEntryValue = CType(resources.GetObject("txtSubType.txtEntryValue"), Object)
        '
        'txtPlanEligibility
        '
        Me.txtPlanEligibility.DataFieldName = NortaNix.SU.Fields.AlternateType_TypeEligibilityDate
        Me.txtPlanEligibility.DataTableName = NortaNix.SU.Tables.tblEmployeeMaster
        Me.txtPlanEligibility.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPlanEligibility.LabelText = "Plan Eligibility"
        Me.txtPlanEligibility.Location = New System.Drawing.Point(10, 161)
        Me.txtPlanEligibility.Name = "txtPlanEligibility"
        Me.txtPlanEligibility.SasForm = Me
        Me.txtPlanEligibility.SearchAddButton = False
        Me.txtPlanEligibility.SearchEditButton = False
        Me.txtPlanEligibility.Size = New System.Drawing.Size(387, 24)
        Me.txtPlanEligibility.SuDataControl = Me.dcMainDataControl
        Me.txtPlanEligibility.TabIndex = 9
        Me.txtPlanEligibility.Tag = "EmplRef"
        Me.txtPlanEligibility.TextBoxLocation = New System.Drawing.Point(145, 0)
        Me.txtPlanEligibility.txtEntryValue = CType(resources.GetObject("txtPlanEligibility.txtEntryValue"), Object)
        '
        'txtVestedDate
        '
        Me.txtVestedDate.DataFieldName = NortaNix.SU.Fields.AlternateType_TypeExpirationDate
        Me.txtVestedDate.DataTableName = NortaNix.SU.Tables.tblEmployeeMaster
        Me.txtVestedDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtVestedDate.LabelText = "Vesting Date"
        Me.txtVestedDate.Location = New System.Drawing.Point(10, 185)
        Me.txtVestedDate.Name = "txtVestedDate"
        Me.txtVestedDate.SasForm = Me
        Me.txtVestedDate.SearchAddButton = False
        Me.txtVestedDate.SearchEditButton = False
        Me.txtVestedDate.Size = New System.Drawing.Size(387, 24)
        Me.txtVestedDate.SuDataControl = Me.dcMainDataControl
        Me.txtVestedDate.TabIndex = 10
        Me.txtVestedDate.Tag = "EmplDate"
        Me.txtVestedDate.TextBoxLocation = New System.Drawing.Point(145, 0)
        Me.txtVestedDate.txtEntryValue = CType(resources.GetObject("txtVestedDate.txtEntryValue"), Object)
        '
        'txtHRArea
        '
        Me.txtHRArea.DataFieldName = NortaNix.SU.Fields.AlternateType_TypeStatus
        Me.txtHRArea.DataTableName = NortaNix.SU.Tables.tblEmployeeMaster
        Me.txtHRArea.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtHRArea.LabelText = "HR Area/Location Code"
        Me.txtHRArea.Location = New System.Drawing.Point(10, 113)
        Me.txtHRArea.Name = "txtHRArea"
        Me.txtHRArea.SasForm = Me
        Me.txtHRArea.SearchAddButton = False
        Me.txtHRArea.SearchEditButton = False
        Me.txtHRArea.Size = New System.Drawing.Size(387, 24)
        Me.txtHRArea.SuDataControl = Me.dcMainDataControl
        Me.txtHRArea.TabIndex = 6
        Me.txtHRArea.Tag = "EmplSorts"
        Me.txtHRArea.TextBoxLocation = New System.Drawing.Point(145, 0)
        Me.txtHRArea.txtEntryValue = CType(resources.GetObject("txtHRArea.txtEntryValue"), Object)
        '
        'txtHRSubArea
        '
        Me.txtHRSubArea.DataFieldName = NortaNix.SU.Fields.AlternateType_SicCode
        Me.txtHRSubArea.DataTableName = NortaNix.SU.Tables.tblEmployeeMaster
        Me.txtHRSubArea.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtHRSubArea.LabelText = "HR SubArea"
        Me.txtHRSubArea.Location = New System.Drawing.Point(10, 137)
        Me.txtHRSubArea.Name = "txtHRSubArea"
        Me.txtHRSubArea.SasForm = Me
        Me.txtHRSubArea.SearchAddButton = False
        Me.txtHRSubArea.SearchEditButton = False
        Me.txtHRSubArea.Size = New System.Drawing.Size(387, 24)
        Me.txtHRSubArea.SuDataControl = Me.dcMainDataControl
        Me.txtHRSubArea.TabIndex = 7
        Me.txtHRSubArea.Tag = "EmplSorts"
        Me.txtHRSubArea.TextBoxLocation = New System.Drawing.Point(145, 0)
        Me.txtHRSubArea.txtEntryValue = CType(resources.GetObject("txtHRSubArea.txtEntryValue"), Object)
        '
        'txtPlanID
        '
        Me.txtPlanID.DataFieldName = NortaNix.SU.Fields.UserDefined20Text
        Me.txtPlanID.DataTableName = NortaNix.SU.Tables.tblEmployeeMaster
        Me.txtPlanID.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPlanID.LabelText = "Employer Plan ID"
        Me.txtPlanID.Location = New System.Drawing.Point(10, 257)
        Me.txtPlanID.MaxLength = 20
        Me.txtPlanID.Name = "txtPlanID"
        Me.txtPlanID.SasForm = Me
        Me.txtPlanID.SearchImage = JalnoRen.SasControls.SearchImages.Question
        Me.txtPlanID.Size = New System.Drawing.Size(320, 22)
        Me.txtPlanID.SuDataControl = Me.dcMainDataControl
        Me.txtPlanID.TabIndex = 12
        Me.txtPlanID.TextBoxLocation = New System.Drawing.Point(145, 0)
        Me.txtPlanID.Visible = False
        '
        'txtDMCNumber
        '
        Me.txtDMCNumber.DataFieldName = NortaNix.SU.Fields.UserDefined19Text
        Me.txtDMCNumber.DataTableName = NortaNix.SU.Tables.tblEmployeeMaster
        Me.txtDMCNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDMCNumber.LabelText = "DMC Number"
        Me.txtDMCNumber.Location = New System.Drawing.Point(10, 19)
        Me.txtDMCNumber.MaxLength = 50
        Me.txtDMCNumber.Name = "txtDMCNumber"
        Me.txtDMCNumber.Required = True
        Me.txtDMCNumber.SasForm = Me
        Me.txtDMCNumber.SearchImage = JalnoRen.SasControls.SearchImages.Question
        Me.txtDMCNumber.Size = New System.Drawing.Size(320, 22)
        Me.txtDMCNumber.SuDataControl = Me.dcMainDataControl
        Me.txtDMCNumber.TabIndex = 0
        Me.txtDMCNumber.TextBoxLocation = New System.Drawing.Point(145, 0)
        '
        'txtContractedHours
        '
        Me.txtContractedHours.DataFieldName = NortaNix.SU.Fields.AlternateType_TypeEmployment
        Me.txtContractedHours.DataTableName = NortaNix.SU.Tables.tblEmployeeMaster
        Me.txtContractedHours.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtContractedHours.LabelText = "Hours Worked"
        Me.txtContractedHours.Location = New System.Drawing.Point(10, 209)
        Me.txtContractedHours.Name = "txtContractedHours"
        Me.txtContractedHours.SasForm = Me
        Me.txtContractedHours.SearchAddButton = False
        Me.txtContractedHours.SearchEditButton = False
        Me.txtContractedHours.Size = New System.Drawing.Size(387, 24)
        Me.txtContractedHours.SuDataControl = Me.dcMainDataControl
        Me.txtContractedHours.TabIndex = 11
        Me.txtContractedHours.Tag = "EmplDec"
        Me.txtContractedHours.TextBoxLocation = New System.Drawing.Point(145, 0)
        Me.txtContractedHours.txtEntryValue = CType(resources.GetObject("txtContractedHours.txtEntryValue"), Object)
        '
        'txtFiscalYearEnd
        '
        Me.txtFiscalYearEnd.DataFieldName = NortaNix.SU.Fields.Ledgers_CalendarApplyChangesDate
        Me.txtFiscalYearEnd.DataTableName = NortaNix.SU.Tables.tblPayrollMaster
        Me.txtFiscalYearEnd.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFiscalYearEnd.LabelText = "Fiscal Year End"
        Me.txtFiscalYearEnd.Location = New System.Drawing.Point(10, 233)
        Me.txtFiscalYearEnd.MaxLength = 4
        Me.txtFiscalYearEnd.Name = "txtFiscalYearEnd"
        Me.txtFiscalYearEnd.Required = True
        Me.txtFiscalYearEnd.SasForm = Me
        Me.txtFiscalYearEnd.SearchAddButton = False
        Me.txtFiscalYearEnd.SearchEditButton = False
        Me.txtFiscalYearEnd.Size = New System.Drawing.Size(227, 24)
        Me.txtFiscalYearEnd.SuDataControl = Me.dcMainDataControl
        Me.txtFiscalYearEnd.TabIndex = 13
        Me.txtFiscalYearEnd.TextBoxLocation = New System.Drawing.Point(145, 0)
        Me.txtFiscalYearEnd.txtEntryValue = CType(resources.GetObject("txtFiscalYearEnd.txtEntryValue"), Object)
        '
        'frmPr403bHoraceMann
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(842, 564)
        Me.Name = "frmPr403bHoraceMann"
        Me.OverrideHelpTopic = "403b_Reporting_-_Horace_Mann.htm"
        Me.Text = "403b Reporting - Horace Mann"
        Me.splReportOptions.Panel2.ResumeLayout(False)
        Me.splReportOptions.ResumeLayout(False)
        CType(Me.grdDeducts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdContributions, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdPrBatches, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtEmail As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtStatusDate As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtSubType As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtVestedDate As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtPlanEligibility As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtHRSubArea As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtHRArea As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtPlanID As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtDMCNumber As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtContractedHours As JalnoRen.SasControls.SuComboEntry
    Private WithEvents txtFiscalYearEnd As JalnoRen.SasControls.SuComboEntry
End Class
