Partial Class frmPrEmployees
    Inherits frmPrMaint

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart8()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrEmployees))
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        '
        'txtEndingSalary
        '
        Me.txtEndingSalary.Size = New System.Drawing.Size(279, 22)
        Me.txtEndingSalary.SuDataControl = Me.dcEmploymentHistory
        Me.txtEndingSalary.TabIndex = 8
        Me.txtEndingSalary.TextBoxLocation = New System.Drawing.Point(140, 0)
        '
        'txtStartingSalary
        '
        Me.txtStartingSalary.DataFieldName = NortaNix.SU.Fields.link_EMP_PAY_RATE
        Me.txtStartingSalary.DataTableName = NortaNix.SU.Tables.Employments
        Me.txtStartingSalary.EditType = JalnoRen.SasControls.EditTypes.BusinessLogicEdit
        Me.txtStartingSalary.FieldSequence = CType(1, Short)
        Me.txtStartingSalary.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtStartingSalary.LabelText = "Starting Salary"
        Me.txtStartingSalary.Location = New System.Drawing.Point(11, 115)
        Me.txtStartingSalary.MaxLength = 14
        Me.txtStartingSalary.Name = "txtStartingSalary"
        Me.txtStartingSalary.SasForm = Me
        Me.txtStartingSalary.SearchImage = CType(10, JalnoRen.SasControls.SearchImages)
        Me.txtStartingSalary.Size = New System.Drawing.Size(279, 22)
        Me.txtStartingSalary.SuDataControl = Me.dcEmploymentHistory
        Me.txtStartingSalary.TabIndex = 7
        Me.txtStartingSalary.TextBoxLocation = New System.Drawing.Point(140, 0)
        '
        'txtEmpHistTerminationDate
        '
        Me.txtEmpHistTerminationDate.DataFieldName = NortaNix.SU.Fields.EEH_TERMINATION_DATE
        Me.txtEmpHistTerminationDate.DataTableName = NortaNix.SU.Tables.Employments
        Me.txtEmpHistTerminationDate.FieldSequence = CType(1, Short)
        Me.txtEmpHistTerminationDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEmpHistTerminationDate.LabelText = "Termination Date"
        Me.txtEmpHistTerminationDate.Location = New System.Drawing.Point(391, 69)
        Me.txtEmpHistTerminationDate.Name = "txtEmpHistTerminationDate"
        Me.txtEmpHistTerminationDate.OverrideHelpTopic = "CSH-HR_Employees_Emp_History_Termination_Date_Field.htm"
        Me.txtEmpHistTerminationDate.RequiresAdditionalValidation = True
        Me.txtEmpHistTerminationDate.SasForm = Me
        Me.txtEmpHistTerminationDate.Size = New System.Drawing.Size(259, 23)
        Me.txtEmpHistTerminationDate.SuDataControl = Me.dcEmploymentHistory
        Me.txtEmpHistTerminationDate.TabIndex = 4
        Me.txtEmpHistTerminationDate.TextBoxLocation = New System.Drawing.Point(140, 0)
        '
        'txtEmpHistHireDate
        '
        Me.txtEmpHistHireDate.DataFieldName = NortaNix.SU.Fields.EEH_HIRE_DATE
        Me.txtEmpHistHireDate.DataTableName = NortaNix.SU.Tables.Employments
        Me.txtEmpHistHireDate.FieldSequence = CType(1, Short)
        Me.txtEmpHistHireDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEmpHistHireDate.LabelText = "Hire Date"
        Me.txtEmpHistHireDate.Location = New System.Drawing.Point(11, 69)
        Me.txtEmpHistHireDate.Name = "txtEmpHistHireDate"
        Me.txtEmpHistHireDate.OverrideHelpTopic = "CSH-HR_Employees_Emp_History_Hire_Date_Field.htm"
        Me.txtEmpHistHireDate.RequiresAdditionalValidation = True
        Me.txtEmpHistHireDate.SasForm = Me
        Me.txtEmpHistHireDate.Size = New System.Drawing.Size(259, 23)
        Me.txtEmpHistHireDate.SuDataControl = Me.dcEmploymentHistory
        Me.txtEmpHistHireDate.TabIndex = 3
        Me.txtEmpHistHireDate.TextBoxLocation = New System.Drawing.Point(140, 0)
        '
        'txtResponsibilities
        '
        Me.txtResponsibilities.DataFieldName = NortaNix.SU.Fields.EEH_RESPONSIBILITIES
        Me.txtResponsibilities.DataTableName = NortaNix.SU.Tables.Employments
        Me.txtResponsibilities.FieldSequence = CType(2, Short)
        Me.txtResponsibilities.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtResponsibilities.LabelText = "Responsibilities"
        Me.txtResponsibilities.Location = New System.Drawing.Point(11, 205)
        Me.txtResponsibilities.MaxLength = 255
        Me.txtResponsibilities.MultiLine = True
        Me.txtResponsibilities.Name = "txtResponsibilities"
        Me.txtResponsibilities.SasForm = Me
        Me.txtResponsibilities.SearchImage = CType(11, JalnoRen.SasControls.SearchImages)
        Me.txtResponsibilities.Size = New System.Drawing.Size(769, 44)
        Me.txtResponsibilities.SuDataControl = Me.dcEmploymentHistory
        Me.txtResponsibilities.TabIndex = 12
        Me.txtResponsibilities.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtResponsibilities.TextScrollBars = System.Windows.Forms.ScrollBars.Vertical
        '
        'txtWorkSchedule
        '
        Me.txtWorkSchedule.DataFieldName = NortaNix.SU.Fields.EEH_WORK_SCHEDULE
        Me.txtWorkSchedule.DataTableName = NortaNix.SU.Tables.Employments
        Me.txtWorkSchedule.FieldSequence = CType(2, Short)
        Me.txtWorkSchedule.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtWorkSchedule.LabelText = "Work Schedule"
        Me.txtWorkSchedule.Location = New System.Drawing.Point(11, 183)
        Me.txtWorkSchedule.MaxLength = 100
        Me.txtWorkSchedule.Name = "txtWorkSchedule"
        Me.txtWorkSchedule.SasForm = Me
        Me.txtWorkSchedule.SearchImage = CType(11, JalnoRen.SasControls.SearchImages)
        Me.txtWorkSchedule.Size = New System.Drawing.Size(769, 22)
        Me.txtWorkSchedule.SuDataControl = Me.dcEmploymentHistory
        Me.txtWorkSchedule.TabIndex = 11
        Me.txtWorkSchedule.TextBoxLocation = New System.Drawing.Point(140, 0)
        '
        'txtSupervisorName
        '
        Me.txtSupervisorName.DataFieldName = NortaNix.SU.Fields.EEH_SUPERVISOR_NAME
        Me.txtSupervisorName.DataTableName = NortaNix.SU.Tables.Employments
        Me.txtSupervisorName.FieldSequence = CType(2, Short)
        Me.txtSupervisorName.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtSupervisorName.LabelText = "Supervisor Name"
        Me.txtSupervisorName.Location = New System.Drawing.Point(11, 161)
        Me.txtSupervisorName.MaxLength = 100
        Me.txtSupervisorName.Name = "txtSupervisorName"
        Me.txtSupervisorName.SasForm = Me
        Me.txtSupervisorName.SearchImage = CType(11, JalnoRen.SasControls.SearchImages)
        Me.txtSupervisorName.Size = New System.Drawing.Size(769, 22)
        Me.txtSupervisorName.SuDataControl = Me.dcEmploymentHistory
        Me.txtSupervisorName.TabIndex = 10
        Me.txtSupervisorName.TextBoxLocation = New System.Drawing.Point(140, 0)
        '
        'txtPositionTitleKey
        '
        Me.txtPositionTitleKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtPositionTitleKey.DataFieldName = NortaNix.SU.Fields.EEH_PTN_TTL_LKUP_KEY
        Me.txtPositionTitleKey.DataTableName = NortaNix.SU.Tables.Employments
        Me.txtPositionTitleKey.EditType = JalnoRen.SasControls.EditTypes.ValidIDRequired
        Me.txtPositionTitleKey.FieldSequence = CType(4, Short)
        Me.txtPositionTitleKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPositionTitleKey.LabelText = "Position Title ID"
        Me.txtPositionTitleKey.Location = New System.Drawing.Point(11, 45)
        Me.txtPositionTitleKey.MaxLength = 10
        Me.txtPositionTitleKey.Name = "txtPositionTitleKey"
        Me.txtPositionTitleKey.Required = True
        Me.txtPositionTitleKey.SasForm = Me
        Me.txtPositionTitleKey.Size = New System.Drawing.Size(302, 24)
        Me.txtPositionTitleKey.SuDataControl = Me.dcEmploymentHistory
        Me.txtPositionTitleKey.TabIndex = 1
        Me.txtPositionTitleKey.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtPositionTitleKey.txtEntryValue = CType(resources.GetObject("txtPositionTitleKey.txtEntryValue"), Object)
        '
        'txtEmployerHistoryKey
        '
        Me.txtEmployerHistoryKey.DataFieldName = NortaNix.SU.Fields.EEH_ER_EMP_HIST_KEY
        Me.txtEmployerHistoryKey.DataTableName = NortaNix.SU.Tables.Employments
        Me.txtEmployerHistoryKey.EditType = JalnoRen.SasControls.EditTypes.ValidIDRequired
        Me.txtEmployerHistoryKey.FieldSequence = CType(4, Short)
        Me.txtEmployerHistoryKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEmployerHistoryKey.LabelText = "Employer History ID"
        Me.txtEmployerHistoryKey.Location = New System.Drawing.Point(11, 21)
        Me.txtEmployerHistoryKey.MaxLength = 10
        Me.txtEmployerHistoryKey.Name = "txtEmployerHistoryKey"
        Me.txtEmployerHistoryKey.Required = True
        Me.txtEmployerHistoryKey.SasForm = Me
        Me.txtEmployerHistoryKey.Size = New System.Drawing.Size(302, 24)
        Me.txtEmployerHistoryKey.SuDataControl = Me.dcEmploymentHistory
        Me.txtEmployerHistoryKey.TabIndex = 0
        Me.txtEmployerHistoryKey.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtEmployerHistoryKey.txtEntryValue = CType(resources.GetObject("txtEmployerHistoryKey.txtEntryValue"), Object)
        '
        'grdEmploymentHistory
        '
        Me.grdEmploymentHistory.AllowFiltering = True
        Me.grdEmploymentHistory.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grdEmploymentHistory.DataTableName = NortaNix.SU.Tables.Employments
        Me.grdEmploymentHistory.DataView = Nothing
        Me.grdEmploymentHistory.Editable = JalnoRen.SasControls.GridEditOptions.NotEditable
        Me.grdEmploymentHistory.EditableGrid = False
        Me.grdEmploymentHistory.GridStyle = JalnoRen.SasControls.SuGrid.GridStyles.HRSystem
        Me.grdEmploymentHistory.ImageList = Me.imgList
        Me.grdEmploymentHistory.Location = New System.Drawing.Point(0, 299)
        Me.grdEmploymentHistory.Name = "grdEmploymentHistory"
        Me.grdEmploymentHistory.PrimaryKeyFieldName = NortaNix.SU.Fields.EEH_KEY
        Me.grdEmploymentHistory.Size = New System.Drawing.Size(918, 301)
        Me.grdEmploymentHistory.SuDataControl = Me.dcEmploymentHistory
        Me.grdEmploymentHistory.TabIndex = 14
        Me.grdEmploymentHistory.Text = "Employment History"
        '
        'tpFMLA
        '
        Me.tpFMLA.Controls.Add(Me.splFMLA)
        Me.tpFMLA.Controls.Add(Me.panFMLA)
        Me.tpFMLA.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpFMLA.Name = "tpFMLA"
        Me.tpFMLA.Size = New System.Drawing.Size(918, 598)
        '
        'splFMLA
        '
        Me.splFMLA.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.splFMLA.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splFMLA.Location = New System.Drawing.Point(0, 210)
        Me.splFMLA.Name = "splFMLA"
        '
        'splFMLA.Panel1
        '
        Me.splFMLA.Panel1.Controls.Add(Me.grdFMLA)
        '
        'splFMLA.Panel2
        '
        Me.splFMLA.Panel2.Controls.Add(Me.grdFmlaPayments)
        Me.splFMLA.SasForm = Nothing
        Me.splFMLA.Size = New System.Drawing.Size(1007, 391)
        Me.splFMLA.SplitterDistance = 502
        Me.splFMLA.TabIndex = 11
        Me.splFMLA.TabStop = False
        '
        'grdFMLA
        '
        Me.grdFMLA.DataTableName = NortaNix.SU.Tables.FMLALeaves
        Me.grdFMLA.DataView = Nothing
        Me.grdFMLA.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdFMLA.Editable = JalnoRen.SasControls.GridEditOptions.NotEditable
        Me.grdFMLA.EditableGrid = False
        Me.grdFMLA.GridStyle = JalnoRen.SasControls.SuGrid.GridStyles.HRSystem
        Me.grdFMLA.ImageList = Me.imgList
        Me.grdFMLA.Location = New System.Drawing.Point(0, 0)
        Me.grdFMLA.Name = "grdFMLA"
        Me.grdFMLA.PrimaryKeyFieldName = NortaNix.SU.Fields.FML_KEY
        Me.grdFMLA.Size = New System.Drawing.Size(498, 387)
        Me.grdFMLA.SuDataControl = Me.dcFMLA
        Me.grdFMLA.TabIndex = 1
        Me.grdFMLA.Text = "FMLA Leaves"
        '
        'dcFMLA
        '
        Me.dcFMLA.BatchKeyName = NortaNix.SU.Fields.EMP_KEY
        Me.dcFMLA.DataGroup = "FMLA"
        Me.dcFMLA.DataOption = JalnoRen.SasControls.DataOptions.Staging
        Me.dcFMLA.MainDataGroup = "FMLA"
        Me.dcFMLA.PrimaryKeyName = NortaNix.SU.Fields.FML_KEY
        Me.dcFMLA.ProcedureSearch = NortaNix.SU.Procedures.Search.HR_EMP_FMLA_SEARCH
        Me.dcFMLA.ProcedureSelect = NortaNix.SU.Procedures.Select.HR_EMP_FMLAS_SELECT
        Me.dcFMLA.SuDataControl = Me.dcMainDataControl
        '
        'grdFmlaPayments
        '
        Me.grdFmlaPayments.AddBlankLine = True
        Me.grdFmlaPayments.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.PayCodes
        Me.grdFmlaPayments.DataTableName = NortaNix.SU.Tables.FMLAPayments
        Me.grdFmlaPayments.DataView = Nothing
        Me.grdFmlaPayments.DeleteButton = True
        Me.grdFmlaPayments.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdFmlaPayments.ImageList = Me.imgList
        Me.grdFmlaPayments.Location = New System.Drawing.Point(0, 0)
        Me.grdFmlaPayments.Name = "grdFmlaPayments"
        Me.grdFmlaPayments.PrimaryKeyFieldName = NortaNix.SU.Fields.FML_KEY
        Me.grdFmlaPayments.Size = New System.Drawing.Size(497, 387)
        Me.grdFmlaPayments.SuDataControl = Me.dcFMLA
        Me.grdFmlaPayments.TabIndex = 1
        Me.grdFmlaPayments.Text = "Payments"
        '
        'panFMLA
        '
        Me.panFMLA.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panFMLA.AutoScroll = True
        Me.panFMLA.Controls.Add(Me.txtComments)
        Me.panFMLA.Controls.Add(Me.txtMedicalCertificationReceivedDate)
        Me.panFMLA.Controls.Add(Me.txtApprovalDate)
        Me.panFMLA.Controls.Add(Me.txtFMLANoticeReceivedDate)
        Me.panFMLA.Controls.Add(Me.txtFMLANoticeSentDate)
        Me.panFMLA.Controls.Add(Me.txtApproverKey)
        Me.panFMLA.Controls.Add(Me.txtFMLAEndDate)
        Me.panFMLA.Controls.Add(Me.txtRequestedDate)
        Me.panFMLA.Controls.Add(Me.txtFMLAStartDate)
        Me.panFMLA.Controls.Add(Me.txtFMLAReasonLkUpKey)
        Me.panFMLA.Controls.Add(Me.txtClaimKey)
        Me.panFMLA.Location = New System.Drawing.Point(0, 0)
        Me.panFMLA.Name = "panFMLA"
        Me.panFMLA.Size = New System.Drawing.Size(1007, 210)
        Me.panFMLA.TabIndex = 0
        '
        'txtComments
        '
        Me.txtComments.DataFieldName = NortaNix.SU.Fields.FML_COMMENT
        Me.txtComments.DataTableName = NortaNix.SU.Tables.FMLALeaves
        Me.txtComments.FieldSequence = CType(25, Short)
        Me.txtComments.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtComments.LabelText = "Comments"
        Me.txtComments.Location = New System.Drawing.Point(15, 147)
        Me.txtComments.MaxLength = 255
        Me.txtComments.MultiLine = True
        Me.txtComments.Name = "txtComments"
        Me.txtComments.OverrideHelpTopic = "CSH-HR_Employees_FMLA_Comments_Field.htm"
        Me.txtComments.SasForm = Me
        Me.txtComments.SearchImage = CType(11, JalnoRen.SasControls.SearchImages)
        Me.txtComments.Size = New System.Drawing.Size(695, 54)
        Me.txtComments.SuDataControl = Me.dcFMLA
        Me.txtComments.TabIndex = 5
        Me.txtComments.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtComments.TextScrollBars = System.Windows.Forms.ScrollBars.Vertical
        '
        'txtMedicalCertificationReceivedDate
        '
        Me.txtMedicalCertificationReceivedDate.DataFieldName = NortaNix.SU.Fields.FML_MED_CERT_RCVD_DT
        Me.txtMedicalCertificationReceivedDate.DataTableName = NortaNix.SU.Tables.FMLALeaves
        Me.txtMedicalCertificationReceivedDate.FieldSequence = CType(1, Short)
        Me.txtMedicalCertificationReceivedDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtMedicalCertificationReceivedDate.LabelText = "Medical Certification Received Date"
        Me.txtMedicalCertificationReceivedDate.Location = New System.Drawing.Point(438, 118)
        Me.txtMedicalCertificationReceivedDate.Name = "txtMedicalCertificationReceivedDate"
        Me.txtMedicalCertificationReceivedDate.SasForm = Me
        Me.txtMedicalCertificationReceivedDate.Size = New System.Drawing.Size(252, 29)
        Me.txtMedicalCertificationReceivedDate.SuDataControl = Me.dcFMLA
        Me.txtMedicalCertificationReceivedDate.TabIndex = 10
        Me.txtMedicalCertificationReceivedDate.TextBoxLocation = New System.Drawing.Point(140, 0)
        '
        'txtApprovalDate
        '
        Me.txtApprovalDate.DataFieldName = NortaNix.SU.Fields.FML_APPROVAL_DATE
        Me.txtApprovalDate.DataTableName = NortaNix.SU.Tables.FMLALeaves
        Me.txtApprovalDate.FieldSequence = CType(1, Short)
        Me.txtApprovalDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtApprovalDate.LabelText = "Approval Date"
        Me.txtApprovalDate.Location = New System.Drawing.Point(438, 42)
        Me.txtApprovalDate.Name = "txtApprovalDate"
        Me.txtApprovalDate.SasForm = Me
        Me.txtApprovalDate.Size = New System.Drawing.Size(252, 23)
        Me.txtApprovalDate.SuDataControl = Me.dcFMLA
        Me.txtApprovalDate.TabIndex = 7
        Me.txtApprovalDate.TextBoxLocation = New System.Drawing.Point(140, 0)
        '
        'txtFMLANoticeReceivedDate
        '
        Me.txtFMLANoticeReceivedDate.DataFieldName = NortaNix.SU.Fields.FML_NOTICE_DAE_RCVD_DT
        Me.txtFMLANoticeReceivedDate.DataTableName = NortaNix.SU.Tables.FMLALeaves
        Me.txtFMLANoticeReceivedDate.FieldSequence = CType(1, Short)
        Me.txtFMLANoticeReceivedDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFMLANoticeReceivedDate.LabelText = "FMLA Notice Received Date"
        Me.txtFMLANoticeReceivedDate.Location = New System.Drawing.Point(438, 65)
        Me.txtFMLANoticeReceivedDate.Name = "txtFMLANoticeReceivedDate"
        Me.txtFMLANoticeReceivedDate.SasForm = Me
        Me.txtFMLANoticeReceivedDate.Size = New System.Drawing.Size(252, 30)
        Me.txtFMLANoticeReceivedDate.SuDataControl = Me.dcFMLA
        Me.txtFMLANoticeReceivedDate.TabIndex = 8
        Me.txtFMLANoticeReceivedDate.TextBoxLocation = New System.Drawing.Point(140, 0)
        '
        'txtFMLANoticeSentDate
        '
        Me.txtFMLANoticeSentDate.DataFieldName = NortaNix.SU.Fields.FML_NOTICE_DATE_SENT_DT
        Me.txtFMLANoticeSentDate.DataTableName = NortaNix.SU.Tables.FMLALeaves
        Me.txtFMLANoticeSentDate.FieldSequence = CType(1, Short)
        Me.txtFMLANoticeSentDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFMLANoticeSentDate.LabelText = "FMLA Notice Sent Date"
        Me.txtFMLANoticeSentDate.Location = New System.Drawing.Point(438, 95)
        Me.txtFMLANoticeSentDate.Name = "txtFMLANoticeSentDate"
        Me.txtFMLANoticeSentDate.SasForm = Me
        Me.txtFMLANoticeSentDate.Size = New System.Drawing.Size(252, 23)
        Me.txtFMLANoticeSentDate.SuDataControl = Me.dcFMLA
        Me.txtFMLANoticeSentDate.TabIndex = 9
        Me.txtFMLANoticeSentDate.TextBoxLocation = New System.Drawing.Point(140, 0)
        '
        'txtApproverKey
        '
        Me.txtApproverKey.DataFieldName = NortaNix.SU.Fields.FML_APPROVER_LKUP_KEY
        Me.txtApproverKey.DataTableName = NortaNix.SU.Tables.FMLALeaves
        Me.txtApproverKey.FieldSequence = CType(4, Short)
        Me.txtApproverKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtApproverKey.LabelText = "Approver ID"
        Me.txtApproverKey.Location = New System.Drawing.Point(438, 18)
        Me.txtApproverKey.MaxLength = 25
        Me.txtApproverKey.Name = "txtApproverKey"
        Me.txtApproverKey.SasForm = Me
        Me.txtApproverKey.Size = New System.Drawing.Size(302, 24)
        Me.txtApproverKey.SuDataControl = Me.dcFMLA
        Me.txtApproverKey.TabIndex = 6
        Me.txtApproverKey.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtApproverKey.txtEntryValue = CType(resources.GetObject("txtApproverKey.txtEntryValue"), Object)
        '
        'txtFMLAEndDate
        '
        Me.txtFMLAEndDate.DataFieldName = NortaNix.SU.Fields.FML_END_DT
        Me.txtFMLAEndDate.DataTableName = NortaNix.SU.Tables.FMLALeaves
        Me.txtFMLAEndDate.FieldSequence = CType(1, Short)
        Me.txtFMLAEndDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFMLAEndDate.LabelText = "FMLA End Date"
        Me.txtFMLAEndDate.Location = New System.Drawing.Point(15, 67)
        Me.txtFMLAEndDate.Name = "txtFMLAEndDate"
        Me.txtFMLAEndDate.RequiresAdditionalValidation = True
        Me.txtFMLAEndDate.SasForm = Me
        Me.txtFMLAEndDate.Size = New System.Drawing.Size(252, 23)
        Me.txtFMLAEndDate.SuDataControl = Me.dcFMLA
        Me.txtFMLAEndDate.TabIndex = 2
        Me.txtFMLAEndDate.TextBoxLocation = New System.Drawing.Point(140, 0)
        '
        'txtRequestedDate
        '
        Me.txtRequestedDate.DataFieldName = NortaNix.SU.Fields.FML_REQUEST_DAE_DT
        Me.txtRequestedDate.DataTableName = NortaNix.SU.Tables.FMLALeaves
        Me.txtRequestedDate.FieldSequence = CType(1, Short)
        Me.txtRequestedDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtRequestedDate.LabelText = "Requested Date"
        Me.txtRequestedDate.Location = New System.Drawing.Point(15, 21)
        Me.txtRequestedDate.Name = "txtRequestedDate"
        Me.txtRequestedDate.Required = True
        Me.txtRequestedDate.SasForm = Me
        Me.txtRequestedDate.Size = New System.Drawing.Size(252, 23)
        Me.txtRequestedDate.SuDataControl = Me.dcFMLA
        Me.txtRequestedDate.TabIndex = 0
        Me.txtRequestedDate.TextBoxLocation = New System.Drawing.Point(140, 0)
        '
        'txtFMLAStartDate
        '
        Me.txtFMLAStartDate.DataFieldName = NortaNix.SU.Fields.FML_START_DT
        Me.txtFMLAStartDate.DataTableName = NortaNix.SU.Tables.FMLALeaves
        Me.txtFMLAStartDate.FieldSequence = CType(1, Short)
        Me.txtFMLAStartDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFMLAStartDate.LabelText = "FMLA Start Date"
        Me.txtFMLAStartDate.Location = New System.Drawing.Point(15, 44)
        Me.txtFMLAStartDate.Name = "txtFMLAStartDate"
        Me.txtFMLAStartDate.Required = True
        Me.txtFMLAStartDate.RequiresAdditionalValidation = True
        Me.txtFMLAStartDate.SasForm = Me
        Me.txtFMLAStartDate.Size = New System.Drawing.Size(252, 23)
        Me.txtFMLAStartDate.SuDataControl = Me.dcFMLA
        Me.txtFMLAStartDate.TabIndex = 1
        Me.txtFMLAStartDate.TextBoxLocation = New System.Drawing.Point(140, 0)
        '
        'txtFMLAReasonLkUpKey
        '
        Me.txtFMLAReasonLkUpKey.DataFieldName = NortaNix.SU.Fields.FML_REASON_FMLA_LKUP_KEY
        Me.txtFMLAReasonLkUpKey.DataTableName = NortaNix.SU.Tables.FMLALeaves
        Me.txtFMLAReasonLkUpKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFMLAReasonLkUpKey.LabelText = "FMLA Reason"
        Me.txtFMLAReasonLkUpKey.Location = New System.Drawing.Point(15, 90)
        Me.txtFMLAReasonLkUpKey.MaxLength = 0
        Me.txtFMLAReasonLkUpKey.Name = "txtFMLAReasonLkUpKey"
        Me.txtFMLAReasonLkUpKey.Required = True
        Me.txtFMLAReasonLkUpKey.SasForm = Me
        Me.txtFMLAReasonLkUpKey.Size = New System.Drawing.Size(417, 24)
        Me.txtFMLAReasonLkUpKey.SuDataControl = Me.dcFMLA
        Me.txtFMLAReasonLkUpKey.TabIndex = 3
        Me.txtFMLAReasonLkUpKey.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtFMLAReasonLkUpKey.txtEntryValue = CType(resources.GetObject("txtFMLAReasonLkUpKey.txtEntryValue"), Object)
        '
        'txtClaimKey
        '
        Me.txtClaimKey.DataFieldName = NortaNix.SU.Fields.CCLM_CLAIM_NO
        Me.txtClaimKey.DataTableName = NortaNix.SU.Tables.FMLALeaves
        Me.txtClaimKey.FieldSequence = CType(4, Short)
        Me.txtClaimKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtClaimKey.LabelText = "Workers' Compensation Claim Number"
        Me.txtClaimKey.Location = New System.Drawing.Point(15, 114)
        Me.txtClaimKey.MaxLength = 25
        Me.txtClaimKey.Name = "txtClaimKey"
        Me.txtClaimKey.OverrideHelpTopic = "CSH-HR_Employees_Workers__Compensation_Claim_Number_Field.htm"
        Me.txtClaimKey.RequiresAdditionalValidation = True
        Me.txtClaimKey.SasForm = Me
        Me.txtClaimKey.Size = New System.Drawing.Size(348, 33)
        Me.txtClaimKey.SuDataControl = Me.dcFMLA
        Me.txtClaimKey.TabIndex = 4
        Me.txtClaimKey.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtClaimKey.txtEntryValue = CType(resources.GetObject("txtClaimKey.txtEntryValue"), Object)
        '
        'tpLeaves
        '
        Me.tpLeaves.Controls.Add(Me.panLeaveTab)
        Me.tpLeaves.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpLeaves.Name = "tpLeaves"
        Me.tpLeaves.Size = New System.Drawing.Size(918, 598)
        '
        'panLeaveTab
        '
        Me.panLeaveTab.Controls.Add(Me.splLeaves)
        Me.panLeaveTab.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panLeaveTab.Location = New System.Drawing.Point(0, 0)
        Me.panLeaveTab.Name = "panLeaveTab"
        Me.panLeaveTab.Size = New System.Drawing.Size(918, 598)
        Me.panLeaveTab.TabIndex = 0
        '
        'splLeaves
        '
        Me.splLeaves.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.splLeaves.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splLeaves.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.splLeaves.Location = New System.Drawing.Point(0, 21)
        Me.splLeaves.Name = "splLeaves"
        Me.splLeaves.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splLeaves.Panel1
        '
        Me.splLeaves.Panel1.Controls.Add(Me.splLeaveTop)
        '
        'splLeaves.Panel2
        '
        Me.splLeaves.Panel2.Controls.Add(Me.grdLeaves)
        Me.splLeaves.SasForm = Nothing
        Me.splLeaves.Size = New System.Drawing.Size(918, 574)
        Me.splLeaves.SplitterDistance = 260
        Me.splLeaves.TabIndex = 0
        Me.splLeaves.TabStop = False
        '
        'splLeaveTop
        '
        Me.splLeaveTop.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splLeaveTop.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splLeaveTop.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.splLeaveTop.Location = New System.Drawing.Point(0, 0)
        Me.splLeaveTop.Name = "splLeaveTop"
        '
        'splLeaveTop.Panel1
        '
        Me.splLeaveTop.Panel1.Controls.Add(Me.panLeaves)
        '
        'splLeaveTop.Panel2
        '
        Me.splLeaveTop.Panel2.Controls.Add(Me.grdLeaveDetail)
        Me.splLeaveTop.SasForm = Nothing
        Me.splLeaveTop.Size = New System.Drawing.Size(918, 260)
        Me.splLeaveTop.SplitterDistance = 302
        Me.splLeaveTop.TabIndex = 0
        Me.splLeaveTop.TabStop = False
        '
        'panLeaves
        '
        Me.panLeaves.AutoScroll = True
        Me.panLeaves.Controls.Add(Me.txtLeaveKey)
        Me.panLeaves.Controls.Add(Me.txtHideOnCheck)
        Me.panLeaves.Controls.Add(Me.txtCarryOverBalance)
        Me.panLeaves.Controls.Add(Me.txtCarryOverMaximum)
        Me.panLeaves.Controls.Add(Me.txtUnitsPerPayPeriod)
        Me.panLeaves.Controls.Add(Me.txtMaximumBalance)
        Me.panLeaves.Controls.Add(Me.txtBeginningBalance)
        Me.panLeaves.Controls.Add(Me.txtLeaveEndDate)
        Me.panLeaves.Controls.Add(Me.txtLeaveStartDate)
        Me.panLeaves.Controls.Add(Me.chkLeaveActive)
        Me.panLeaves.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panLeaves.Location = New System.Drawing.Point(0, 0)
        Me.panLeaves.Name = "panLeaves"
        Me.panLeaves.Size = New System.Drawing.Size(298, 256)
        Me.panLeaves.TabIndex = 0
        '
        'txtLeaveKey
        '
        Me.txtLeaveKey.AllowInvalidID = False
        Me.txtLeaveKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtLeaveKey.CompositeKey = True
        Me.txtLeaveKey.DataFieldName = NortaNix.SU.Fields.LEV_LEAVE_LKUP_KEY
        Me.txtLeaveKey.DataTableName = NortaNix.SU.Tables.Leaves
        Me.txtLeaveKey.EditType = JalnoRen.SasControls.EditTypes.ValidIDRequired
        Me.txtLeaveKey.IDColumn = True
        Me.txtLeaveKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtLeaveKey.LabelText = "Leave ID"
        Me.txtLeaveKey.Location = New System.Drawing.Point(9, 14)
        Me.txtLeaveKey.MaxLength = 10
        Me.txtLeaveKey.Name = "txtLeaveKey"
        Me.txtLeaveKey.Required = True
        Me.txtLeaveKey.SasForm = Me
        Me.txtLeaveKey.Size = New System.Drawing.Size(282, 24)
        Me.txtLeaveKey.SuDataControl = Me.dcLeaves
        Me.txtLeaveKey.TabIndex = 0
        Me.txtLeaveKey.TextBoxLocation = New System.Drawing.Point(120, 0)
        Me.txtLeaveKey.txtEntryValue = CType(resources.GetObject("txtLeaveKey.txtEntryValue"), Object)
        '
        'dcLeaves
        '
        Me.dcLeaves.BatchKeyName = NortaNix.SU.Fields.EMP_KEY
        Me.dcLeaves.DataGroup = "Leaves"
        Me.dcLeaves.DataOption = JalnoRen.SasControls.DataOptions.Staging
        Me.dcLeaves.MainDataGroup = "Leaves"
        Me.dcLeaves.PrimaryKeyName = NortaNix.SU.Fields.LEV_KEY
        Me.dcLeaves.ProcedureSearch = NortaNix.SU.Procedures.Search.HR_EMP_LEAVE_SEARCH
        Me.dcLeaves.ProcedureSelect = NortaNix.SU.Procedures.Select.HR_EMP_LEAVES_SELECT
        Me.dcLeaves.ReloadOnSave = True
        Me.dcLeaves.SuDataControl = Me.dcMainDataControl
        '
        'txtHideOnCheck
        '
        Appearance3.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance3.TextHAlignAsString = "Left"
        Appearance3.TextVAlignAsString = "Middle"
        Me.txtHideOnCheck.Appearance = Appearance3
        Me.txtHideOnCheck.DataFieldName = NortaNix.SU.Fields.LEV_CHECK
        Me.txtHideOnCheck.DataTableName = NortaNix.SU.Tables.Leaves
        Me.txtHideOnCheck.InSystemDataChangeFunctions = False
        Me.txtHideOnCheck.Location = New System.Drawing.Point(9, 212)
        Me.txtHideOnCheck.Name = "txtHideOnCheck"
        Me.txtHideOnCheck.Size = New System.Drawing.Size(134, 20)
        Me.txtHideOnCheck.SuDataControl = Me.dcLeaves
        Me.txtHideOnCheck.TabIndex = 9
        Me.txtHideOnCheck.Text = "Hide on Check"
        Me.txtHideOnCheck.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCarryOverBalance
        '
        Appearance4.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance4.TextHAlignAsString = "Left"
        Appearance4.TextVAlignAsString = "Middle"
        Me.txtCarryOverBalance.Appearance = Appearance4
        Me.txtCarryOverBalance.DataFieldName = NortaNix.SU.Fields.LEV_CARRY_OVER
        Me.txtCarryOverBalance.DataTableName = NortaNix.SU.Tables.Leaves
        Me.txtCarryOverBalance.InSystemDataChangeFunctions = False
        Me.txtCarryOverBalance.Location = New System.Drawing.Point(9, 192)
        Me.txtCarryOverBalance.Name = "txtCarryOverBalance"
        Me.txtCarryOverBalance.Size = New System.Drawing.Size(134, 20)
        Me.txtCarryOverBalance.SuDataControl = Me.dcLeaves
        Me.txtCarryOverBalance.TabIndex = 8
        Me.txtCarryOverBalance.Text = "Carry Over Balance"
        Me.txtCarryOverBalance.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCarryOverMaximum
        '
        Me.txtCarryOverMaximum.DataFieldName = NortaNix.SU.Fields.LEV_CARRY_OVER_MAX
        Me.txtCarryOverMaximum.DataTableName = NortaNix.SU.Tables.Leaves
        Me.txtCarryOverMaximum.Decimals = CType(4, Byte)
        Me.txtCarryOverMaximum.EditType = JalnoRen.SasControls.EditTypes.BusinessLogicEdit
        Me.txtCarryOverMaximum.FieldSequence = CType(14, Short)
        Me.txtCarryOverMaximum.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCarryOverMaximum.LabelText = "Carry Over Maximum"
        Me.txtCarryOverMaximum.Location = New System.Drawing.Point(9, 170)
        Me.txtCarryOverMaximum.MaxLength = 14
        Me.txtCarryOverMaximum.Name = "txtCarryOverMaximum"
        Me.txtCarryOverMaximum.SasForm = Me
        Me.txtCarryOverMaximum.SearchImage = CType(11, JalnoRen.SasControls.SearchImages)
        Me.txtCarryOverMaximum.Size = New System.Drawing.Size(233, 22)
        Me.txtCarryOverMaximum.SuDataControl = Me.dcLeaves
        Me.txtCarryOverMaximum.TabIndex = 7
        Me.txtCarryOverMaximum.TextBoxLocation = New System.Drawing.Point(120, 0)
        '
        'txtUnitsPerPayPeriod
        '
        Me.txtUnitsPerPayPeriod.DataFieldName = NortaNix.SU.Fields.LEV_UNITS_PER_PP
        Me.txtUnitsPerPayPeriod.DataTableName = NortaNix.SU.Tables.Leaves
        Me.txtUnitsPerPayPeriod.Decimals = CType(4, Byte)
        Me.txtUnitsPerPayPeriod.EditType = JalnoRen.SasControls.EditTypes.BusinessLogicEdit
        Me.txtUnitsPerPayPeriod.FieldSequence = CType(14, Short)
        Me.txtUnitsPerPayPeriod.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtUnitsPerPayPeriod.LabelText = "Units Per Pay Period"
        Me.txtUnitsPerPayPeriod.Location = New System.Drawing.Point(9, 126)
        Me.txtUnitsPerPayPeriod.MaxLength = 14
        Me.txtUnitsPerPayPeriod.Name = "txtUnitsPerPayPeriod"
        Me.txtUnitsPerPayPeriod.SasForm = Me
        Me.txtUnitsPerPayPeriod.SearchImage = CType(11, JalnoRen.SasControls.SearchImages)
        Me.txtUnitsPerPayPeriod.Size = New System.Drawing.Size(233, 22)
        Me.txtUnitsPerPayPeriod.SuDataControl = Me.dcLeaves
        Me.txtUnitsPerPayPeriod.TabIndex = 5
    End Sub

End Class
