#Region " Imports "

Imports JalnoRen.Business.HumanResources
Imports JalnoRen.Business.General
Imports JalnoRen.SasControls
Imports JalnoRen.Interfaces
Imports JalnoRen.GUI.Images
Imports JalnoRen.Business

#End Region

Partial Public Class frmPrEmployees
	Inherits GUI.frmPrMaint
#Region " Windows Form Designer generated code "

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart3()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrEmployees))
		Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
		Me.txtSuffixLkUpKey.TextBoxLocation = New System.Drawing.Point(50, 0)
		Me.txtSuffixLkUpKey.txtEntryValue = CType(resources.GetObject("txtSuffixLkUpKey.txtEntryValue"), Object)
		Me.txtPhoneNumber1.AdditionalSelectInfo = CType(1, NortaNix.SU.AdditionalSelectInfo)
		Me.txtPhoneNumber1.DataFieldName = CType(1602, NortaNix.SU.Fields)
		Me.txtPhoneNumber1.DataTableName = CType(330, NortaNix.SU.Tables)
		Me.txtPhoneNumber1.EditType = CType(10, JalnoRen.SasControls.EditTypes)
		Me.txtPhoneNumber1.LabelLocation = New System.Drawing.Point(0, 0)
		Me.txtPhoneNumber1.LabelText = "Phone Number 1"
		Me.txtPhoneNumber1.Location = New System.Drawing.Point(14, 276)
		Me.txtPhoneNumber1.MaxLength = 30
		Me.txtPhoneNumber1.Name = "txtPhoneNumber1"
		Me.txtPhoneNumber1.SasForm = Me
		Me.txtPhoneNumber1.SearchImage = CType(11, JalnoRen.SasControls.SearchImages)
		Me.txtPhoneNumber1.Size = New System.Drawing.Size(337, 22)
		Me.txtPhoneNumber1.SuDataControl = Me.dcMainDataControl
		Me.txtPhoneNumber1.TabIndex = 16
		Me.txtPhoneNumber1.TextBoxLocation = New System.Drawing.Point(115, 0)
		Me.txtAddress1.AdditionalSelectInfo = CType(1, NortaNix.SU.AdditionalSelectInfo)
		Me.txtAddress1.DataFieldName = CType(79, NortaNix.SU.Fields)
		Me.txtAddress1.DataTableName = CType(330, NortaNix.SU.Tables)
		Me.txtAddress1.LabelLocation = New System.Drawing.Point(0, 0)
		Me.txtAddress1.LabelText = "Address 1"
		Me.txtAddress1.Location = New System.Drawing.Point(14, 140)
		Me.txtAddress1.MaxLength = 30
		Me.txtAddress1.Name = "txtAddress1"
		Me.txtAddress1.SasForm = Me
		Me.txtAddress1.SearchImage = CType(11, JalnoRen.SasControls.SearchImages)
		Me.txtAddress1.Size = New System.Drawing.Size(337, 22)
		Me.txtAddress1.SuDataControl = Me.dcMainDataControl
		Me.txtAddress1.TabIndex = 10
		Me.txtAddress1.TextBoxLocation = New System.Drawing.Point(115, 0)
		Me.txtFirstName.DataFieldName = CType(994, NortaNix.SU.Fields)
		Me.txtFirstName.DataTableName = CType(341, NortaNix.SU.Tables)
		Me.txtFirstName.LabelLocation = New System.Drawing.Point(0, 0)
		Me.txtFirstName.LabelText = "First Name"
		Me.txtFirstName.Location = New System.Drawing.Point(14, 96)
		Me.txtFirstName.MaxLength = 30
		Me.txtFirstName.Name = "txtFirstName"
		Me.txtFirstName.SasForm = Me
		Me.txtFirstName.SearchImage = CType(11, JalnoRen.SasControls.SearchImages)
		Me.txtFirstName.Size = New System.Drawing.Size(340, 22)
		Me.txtFirstName.SuDataControl = Me.dcMainDataControl
		Me.txtFirstName.TabIndex = 7
		Me.txtFirstName.TextBoxLocation = New System.Drawing.Point(115, 0)
		Me.txtState.AdditionalSelectInfo = CType(1, NortaNix.SU.AdditionalSelectInfo)
		Me.txtState.DataFieldName = CType(2053, NortaNix.SU.Fields)
		Me.txtState.DataTableName = CType(330, NortaNix.SU.Tables)
		Me.txtState.LabelLocation = New System.Drawing.Point(0, 0)
		Me.txtState.LabelText = "State/Province"
		Me.txtState.Location = New System.Drawing.Point(14, 206)
		Me.txtState.MaxLength = 10
		Me.txtState.Name = "txtState"
		Me.txtState.RequiresAdditionalValidation = True
		Me.txtState.SasForm = Me
		Me.txtState.Size = New System.Drawing.Size(277, 24)
		Me.txtState.SuDataControl = Me.dcMainDataControl
		Me.txtState.TabIndex = 13
		Me.txtState.TextBoxLocation = New System.Drawing.Point(115, 0)
		Me.txtState.txtEntryValue = CType(resources.GetObject("txtState.txtEntryValue"), Object)
		Me.txtPrefix.DataFieldName = CType(1648, NortaNix.SU.Fields)
		Me.txtPrefix.DataTableName = CType(341, NortaNix.SU.Tables)
		Me.txtPrefix.LabelLocation = New System.Drawing.Point(0, 0)
		Me.txtPrefix.LabelText = "Prefix"
		Me.txtPrefix.Location = New System.Drawing.Point(399, 74)
		Me.txtPrefix.MaxLength = 0
		Me.txtPrefix.Name = "txtPrefix"
		Me.txtPrefix.SasForm = Me
		Me.txtPrefix.Size = New System.Drawing.Size(221, 23)
		Me.txtPrefix.SuDataControl = Me.dcMainDataControl
		Me.txtPrefix.TabIndex = 5
		Me.txtPrefix.TextBoxLocation = New System.Drawing.Point(115, 0)
		Me.txtPrefix.txtEntryValue = CType(resources.GetObject("txtPrefix.txtEntryValue"), Object)
		Me.txtAddress2.AdditionalSelectInfo = CType(1, NortaNix.SU.AdditionalSelectInfo)
		Me.txtAddress2.DataFieldName = CType(80, NortaNix.SU.Fields)
		Me.txtAddress2.DataTableName = CType(330, NortaNix.SU.Tables)
		Me.txtAddress2.LabelLocation = New System.Drawing.Point(0, 0)
		Me.txtAddress2.LabelText = "Address 2"
		Me.txtAddress2.Location = New System.Drawing.Point(14, 162)
		Me.txtAddress2.MaxLength = 30
		Me.txtAddress2.Name = "txtAddress2"
		Me.txtAddress2.SasForm = Me
		Me.txtAddress2.SearchImage = CType(11, JalnoRen.SasControls.SearchImages)
		Me.txtAddress2.Size = New System.Drawing.Size(337, 22)
		Me.txtAddress2.SuDataControl = Me.dcMainDataControl
		Me.txtAddress2.TabIndex = 11
		Me.txtAddress2.TextBoxLocation = New System.Drawing.Point(115, 0)
		Me.txtLastName.DataFieldName = CType(1239, NortaNix.SU.Fields)
		Me.txtLastName.DataTableName = CType(341, NortaNix.SU.Tables)
		Me.txtLastName.LabelLocation = New System.Drawing.Point(0, 0)
		Me.txtLastName.LabelText = "Last Name"
		Me.txtLastName.Location = New System.Drawing.Point(14, 74)
		Me.txtLastName.MaxLength = 40
		Me.txtLastName.Name = "txtLastName"
		Me.txtLastName.RequiresAdditionalValidation = True
		Me.txtLastName.SasForm = Me
		Me.txtLastName.SearchImage = CType(11, JalnoRen.SasControls.SearchImages)
		Me.txtLastName.Size = New System.Drawing.Size(385, 22)
		Me.txtLastName.SuDataControl = Me.dcMainDataControl
		Me.txtLastName.TabIndex = 4
		Me.txtLastName.TextBoxLocation = New System.Drawing.Point(115, 0)
		Me.txtCity.AdditionalSelectInfo = CType(1, NortaNix.SU.AdditionalSelectInfo)
		Me.txtCity.DataFieldName = CType(465, NortaNix.SU.Fields)
		Me.txtCity.DataTableName = CType(330, NortaNix.SU.Tables)
		Me.txtCity.LabelLocation = New System.Drawing.Point(0, 0)
		Me.txtCity.LabelText = "City"
		Me.txtCity.Location = New System.Drawing.Point(14, 184)
		Me.txtCity.MaxLength = 25
		Me.txtCity.Name = "txtCity"
		Me.txtCity.SasForm = Me
		Me.txtCity.SearchImage = CType(11, JalnoRen.SasControls.SearchImages)
		Me.txtCity.Size = New System.Drawing.Size(309, 22)
		Me.txtCity.SuDataControl = Me.dcMainDataControl
		Me.txtCity.TabIndex = 12
		Me.txtCity.TextBoxLocation = New System.Drawing.Point(115, 0)
		Me.txtMiddleName.DataFieldName = CType(1330, NortaNix.SU.Fields)
		Me.txtMiddleName.DataTableName = CType(341, NortaNix.SU.Tables)
		Me.txtMiddleName.LabelLocation = New System.Drawing.Point(0, 0)
		Me.txtMiddleName.LabelText = "Middle Name"
		Me.txtMiddleName.Location = New System.Drawing.Point(399, 97)
		Me.txtMiddleName.MaxLength = 30
		Me.txtMiddleName.Name = "txtMiddleName"
		Me.txtMiddleName.SasForm = Me
		Me.txtMiddleName.SearchImage = CType(11, JalnoRen.SasControls.SearchImages)
		Me.txtMiddleName.Size = New System.Drawing.Size(342, 22)
		Me.txtMiddleName.SuDataControl = Me.dcMainDataControl
		Me.txtMiddleName.TabIndex = 8
		Me.txtMiddleName.TextBoxLocation = New System.Drawing.Point(115, 0)
		Me.txtLegalBusinessName.DataFieldName = CType(1260, NortaNix.SU.Fields)
		Me.txtLegalBusinessName.DataTableName = CType(341, NortaNix.SU.Tables)
		Me.txtLegalBusinessName.LabelLocation = New System.Drawing.Point(0, 0)
		Me.txtLegalBusinessName.LabelText = "Legal Business Name"
		Me.txtLegalBusinessName.Location = New System.Drawing.Point(14, 52)
		Me.txtLegalBusinessName.MaxLength = 75
		Me.txtLegalBusinessName.Name = "txtLegalBusinessName"
		Me.txtLegalBusinessName.RequiresAdditionalValidation = True
		Me.txtLegalBusinessName.SasForm = Me
		Me.txtLegalBusinessName.SearchImage = CType(10, JalnoRen.SasControls.SearchImages)
		Me.txtLegalBusinessName.Size = New System.Drawing.Size(620, 22)
		Me.txtLegalBusinessName.SuDataControl = Me.dcMainDataControl
		Me.txtLegalBusinessName.TabIndex = 3
		Me.txtLegalBusinessName.TextBoxLocation = New System.Drawing.Point(115, 0)
		Me.txtComment.AdditionalSelectInfo = CType(1, NortaNix.SU.AdditionalSelectInfo)
		Me.txtComment.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
		Me.txtComment.DataFieldName = CType(516, NortaNix.SU.Fields)
		Me.txtComment.DataTableName = CType(211, NortaNix.SU.Tables)
		Me.txtComment.LabelLocation = New System.Drawing.Point(0, 0)
		Me.txtComment.LabelPosition = CType(4, JalnoRen.SasControls.LabelPositions)
		Me.txtComment.LabelText = "Comments"
		Me.txtComment.Location = New System.Drawing.Point(15, 392)
		Me.txtComment.MaxLength = 1000
		Me.txtComment.MultiLine = True
		Me.txtComment.Name = "txtComment"
		Me.txtComment.SasForm = Me
		Me.txtComment.SearchImage = CType(11, JalnoRen.SasControls.SearchImages)
		Me.txtComment.Size = New System.Drawing.Size(900, 212)
		Me.txtComment.SuDataControl = Me.dcMainDataControl
		Me.txtComment.TabIndex = 21
		Me.txtComment.TextBoxLocation = New System.Drawing.Point(0, 22)
		Me.txtComment.TextScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.picSharedPr.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
		Me.picSharedPr.Location = New System.Drawing.Point(74, 4)
		Me.picSharedPr.Name = "picSharedPr"
		Me.picSharedPr.Size = New System.Drawing.Size(18, 17)
		Me.picSharedPr.TabIndex = 29
		Me.picSharedPr.TabStop = False
		Me.picSharedHr2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
		Me.picSharedHr2.Location = New System.Drawing.Point(92, 2)
		Me.picSharedHr2.Name = "picSharedHr2"
		Me.picSharedHr2.Size = New System.Drawing.Size(18, 17)
		Me.picSharedHr2.TabIndex = 30
		Me.picSharedHr2.TabStop = False
		Me.tpBenefits.Controls.Add(Me.panBenefits)
		Me.tpBenefits.Location = New System.Drawing.Point(-10000, -10000)
		Me.tpBenefits.Name = "tpBenefits"
		Me.tpBenefits.Size = New System.Drawing.Size(918, 598)
		Me.panBenefits.AutoScroll = True
		Me.panBenefits.Controls.Add(Me.splBenefits)
		Me.panBenefits.Dock = System.Windows.Forms.DockStyle.Fill
		Me.panBenefits.Location = New System.Drawing.Point(0, 0)
		Me.panBenefits.Name = "panBenefits"
		Me.panBenefits.Size = New System.Drawing.Size(918, 598)
		Me.panBenefits.TabIndex = 0
		Me.splBenefits.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
		Me.splBenefits.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.splBenefits.Location = New System.Drawing.Point(0, 22)
		Me.splBenefits.Name = "splBenefits"
		Me.splBenefits.Orientation = System.Windows.Forms.Orientation.Horizontal
		Me.splBenefits.Panel1.Controls.Add(Me.grdBenefits)
		Me.splBenefits.Panel2.Controls.Add(Me.splBenefitsPayments)
		Me.splBenefits.SasForm = Nothing
		Me.splBenefits.Size = New System.Drawing.Size(916, 576)
		Me.splBenefits.SplitterDistance = 260
		Me.splBenefits.TabIndex = 0
		Me.splBenefits.TabStop = False
		Me.grdBenefits.AddBlankLine = True
		Me.grdBenefits.AdditionalSelectInfo = CType(2, NortaNix.SU.AdditionalSelectInfo)
		Me.grdBenefits.BatchKeyFieldName = CType(834, NortaNix.SU.Fields)
		Me.grdBenefits.DataTableName = CType(118, NortaNix.SU.Tables)
		Me.grdBenefits.DataView = Nothing
		Me.grdBenefits.DeleteButton = True
		Me.grdBenefits.DeleteExecute = False
		Me.grdBenefits.Dock = System.Windows.Forms.DockStyle.Fill
		Me.grdBenefits.ImageList = Me.imgList
		Me.grdBenefits.Location = New System.Drawing.Point(0, 0)
		Me.grdBenefits.Name = "grdBenefits"
		Me.grdBenefits.NonDuplicableFieldName = CType(259, NortaNix.SU.Fields)
		Me.grdBenefits.Size = New System.Drawing.Size(912, 256)
		Me.grdBenefits.SuDataControl = Me.dcBenefits
		Me.grdBenefits.TabIndex = 0
		Me.grdBenefits.Text = "Benefits"
		Me.dcBenefits.BatchKeyName = CType(834, NortaNix.SU.Fields)
		Me.dcBenefits.DataGroup = "Benefits"
		Me.dcBenefits.DataOption = CType(4, JalnoRen.SasControls.DataOptions)
		Me.dcBenefits.MainDataGroup = "Benefits"
		Me.dcBenefits.ProcedureSelect = CType(245, NortaNix.SU.Procedures.Select)
		Me.dcBenefits.ReloadOnSave = True
		Me.dcBenefits.SuDataControl = Me.dcMainDataControl
		Me.splBenefitsPayments.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.splBenefitsPayments.Dock = System.Windows.Forms.DockStyle.Fill
		Me.splBenefitsPayments.Location = New System.Drawing.Point(0, 0)
		Me.splBenefitsPayments.Name = "splBenefitsPayments"
		Me.splBenefitsPayments.Panel1.Controls.Add(Me.grdBenefitPayments)
		Me.splBenefitsPayments.Panel2.Controls.Add(Me.grdCobraPayments)
		Me.splBenefitsPayments.SasForm = Nothing
		Me.splBenefitsPayments.Size = New System.Drawing.Size(916, 312)
		Me.splBenefitsPayments.SplitterDistance = 457
		Me.splBenefitsPayments.TabIndex = 0
		Me.splBenefitsPayments.TabStop = False
		Me.grdBenefitPayments.AddBlankLine = True
		Me.grdBenefitPayments.DataTableName = CType(152, NortaNix.SU.Tables)
		Me.grdBenefitPayments.DataView = Nothing
		Me.grdBenefitPayments.DeleteButton = True
		Me.grdBenefitPayments.Dock = System.Windows.Forms.DockStyle.Fill
		Me.grdBenefitPayments.ImageList = Me.imgList
		Me.grdBenefitPayments.Location = New System.Drawing.Point(0, 0)
		Me.grdBenefitPayments.Name = "grdBenefitPayments"
		Me.grdBenefitPayments.Size = New System.Drawing.Size(453, 308)
		Me.grdBenefitPayments.SuDataControl = Me.dcBenefits
		Me.grdBenefitPayments.TabIndex = 0
		Me.grdBenefitPayments.Text = "Benefit Payments"
		Me.grdCobraPayments.AddBlankLine = True
		Me.grdCobraPayments.DataTableName = CType(152, NortaNix.SU.Tables)
		Me.grdCobraPayments.DataView = Nothing
		Me.grdCobraPayments.DeleteButton = True
		Me.grdCobraPayments.Dock = System.Windows.Forms.DockStyle.Fill
		Me.grdCobraPayments.ImageList = Me.imgList
		Me.grdCobraPayments.Location = New System.Drawing.Point(0, 0)
		Me.grdCobraPayments.Name = "grdCobraPayments"
		Me.grdCobraPayments.Size = New System.Drawing.Size(451, 308)
		Me.grdCobraPayments.SuDataControl = Me.dcBenefits
		Me.grdCobraPayments.TabIndex = 0
		Me.grdCobraPayments.Text = "COBRA Payments"
		Me.tpCertification.Controls.Add(Me.panCertification)
		Me.tpCertification.Location = New System.Drawing.Point(-10000, -10000)
		Me.tpCertification.Name = "tpCertification"
		Me.tpCertification.Size = New System.Drawing.Size(918, 598)
		Me.panCertification.Controls.Add(Me.splCertificates)
		Me.panCertification.Dock = System.Windows.Forms.DockStyle.Fill
		Me.panCertification.Location = New System.Drawing.Point(0, 0)
		Me.panCertification.Name = "panCertification"
		Me.panCertification.Size = New System.Drawing.Size(918, 598)
		Me.panCertification.TabIndex = 0
		Me.splCertificates.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.splCertificates.Dock = System.Windows.Forms.DockStyle.Fill
		Me.splCertificates.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
		Me.splCertificates.Location = New System.Drawing.Point(0, 0)
		Me.splCertificates.Name = "splCertificates"
		Me.splCertificates.Panel1.Controls.Add(Me.splCertificateLeft)
		Me.splCertificates.Panel2.Controls.Add(Me.tsCertificateDetail)
		Me.splCertificates.Panel2.Controls.Add(Me.grdCertificateDetails)
		Me.splCertificates.SasForm = Nothing
		Me.splCertificates.Size = New System.Drawing.Size(918, 598)
		Me.splCertificates.SplitterDistance = 475
		Me.splCertificates.TabIndex = 5
		Me.splCertificates.TabStop = False
		Me.splCertificateLeft.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.splCertificateLeft.Dock = System.Windows.Forms.DockStyle.Fill
		Me.splCertificateLeft.Location = New System.Drawing.Point(0, 0)
		Me.splCertificateLeft.Name = "splCertificateLeft"
		Me.splCertificateLeft.Orientation = System.Windows.Forms.Orientation.Horizontal
		Me.splCertificateLeft.Panel1.Controls.Add(Me.splCertificateHeader)
		Me.splCertificateLeft.Panel2.Controls.Add(Me.grdCertificates)
		Me.splCertificateLeft.SasForm = Nothing
		Me.splCertificateLeft.Size = New System.Drawing.Size(475, 598)
		Me.splCertificateLeft.SplitterDistance = 503
		Me.splCertificateLeft.TabIndex = 0
		Me.splCertificateLeft.TabStop = False
		Me.splCertificateHeader.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.splCertificateHeader.Dock = System.Windows.Forms.DockStyle.Fill
		Me.splCertificateHeader.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
		Me.splCertificateHeader.Location = New System.Drawing.Point(0, 0)
		Me.splCertificateHeader.Name = "splCertificateHeader"
		Me.splCertificateHeader.Orientation = System.Windows.Forms.Orientation.Horizontal
		Me.splCertificateHeader.Panel1.Controls.Add(Me.txtCertState)
		Me.splCertificateHeader.Panel1.Controls.Add(Me.panCertificates)
		Me.splCertificateHeader.Panel2.Controls.Add(Me.grdCertificatesEducationHistory)
		Me.splCertificateHeader.SasForm = Nothing
		Me.splCertificateHeader.Size = New System.Drawing.Size(475, 503)
		Me.splCertificateHeader.SplitterDistance = 316
		Me.splCertificateHeader.TabIndex = 0
		Me.splCertificateHeader.TabStop = False
		Me.txtCertState.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
		Me.txtCertState.DataFieldName = CType(2053, NortaNix.SU.Fields)
		Me.txtCertState.DataTableName = CType(121, NortaNix.SU.Tables)
		Me.txtCertState.FieldSequence = CType(4, Short)
		Me.txtCertState.LabelLocation = New System.Drawing.Point(0, 0)
		Me.txtCertState.LabelText = "State"
		Me.txtCertState.Location = New System.Drawing.Point(8, 25)
		Me.txtCertState.MaxLength = 2
		Me.txtCertState.Name = "txtCertState"
		Me.txtCertState.OverrideHelpTopic = "CSH-HR_Employees_Cert_State_Field.htm"
		Me.txtCertState.Required = True
		Me.txtCertState.SasForm = Me
		Me.txtCertState.Size = New System.Drawing.Size(277, 24)
		Me.txtCertState.SuDataControl = Me.dcCertificates
		Me.txtCertState.TabIndex = 0
		Me.txtCertState.TextBoxLocation = New System.Drawing.Point(115, 0)
		Me.txtCertState.txtEntryValue = CType(resources.GetObject("txtCertState.txtEntryValue"), Object)
		Me.txtCertState.ValidationMask = "ABCDEFGHIJKLMNOPQRSTUVWXYZ"
		Me.dcCertificates.BatchKeyName = CType(834, NortaNix.SU.Fields)
		Me.dcCertificates.DataGroup = "Certificates"
		Me.dcCertificates.DataOption = CType(7, JalnoRen.SasControls.DataOptions)
		Me.dcCertificates.MainDataGroup = "Certificates"
		Me.dcCertificates.PrimaryKeyName = CType(399, NortaNix.SU.Fields)
		Me.dcCertificates.ProcedureSearch = CType(203, NortaNix.SU.Procedures.Search)
		Me.dcCertificates.ProcedureSelect = CType(257, NortaNix.SU.Procedures.Select)
		Me.dcCertificates.SuDataControl = Me.dcMainDataControl
		Me.panCertificates.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
		Me.panCertificates.AutoScroll = True
		Me.panCertificates.Controls.Add(Me.txtRenewalDate)
		Me.panCertificates.Controls.Add(Me.txtGradeLevelKey)
		Me.panCertificates.Controls.Add(Me.chkPrimaryCertificate)
		Me.panCertificates.Controls.Add(Me.txtRenewalRequirements)
		Me.panCertificates.Controls.Add(Me.txtRestrictions)
		Me.panCertificates.Controls.Add(Me.txtYearsValid)
		Me.panCertificates.Controls.Add(Me.txtIssueDate)
		Me.panCertificates.Controls.Add(Me.txtExpirationDate)
		Me.panCertificates.Controls.Add(Me.txtCertificateNumber)
		Me.panCertificates.Controls.Add(Me.txtCertificateLevel)
		Me.panCertificates.Controls.Add(Me.txtCertificateTitle)
		Me.panCertificates.Location = New System.Drawing.Point(8, 49)
		Me.panCertificates.MinimumSize = New System.Drawing.Size(200, 0)
		Me.panCertificates.Name = "panCertificates"
		Me.panCertificates.Size = New System.Drawing.Size(464, 266)
		Me.panCertificates.TabIndex = 1
		Me.panCertificates.Visible = False
		Me.txtRenewalDate.DataFieldName = CType(1811, NortaNix.SU.Fields)
		Me.txtRenewalDate.DataTableName = CType(121, NortaNix.SU.Tables)
		Me.txtRenewalDate.FieldSequence = CType(10, Short)
		Me.txtRenewalDate.LabelLocation = New System.Drawing.Point(0, 0)
		Me.txtRenewalDate.LabelText = "Renewal Date"
		Me.txtRenewalDate.Location = New System.Drawing.Point(0, 111)
		Me.txtRenewalDate.Name = "txtRenewalDate"
		Me.txtRenewalDate.RequiresAdditionalValidation = True
		Me.txtRenewalDate.SasForm = Me
		Me.txtRenewalDate.Size = New System.Drawing.Size(228, 23)
		Me.txtRenewalDate.SuDataControl = Me.dcCertificates
		Me.txtRenewalDate.TabIndex = 16
		Me.txtRenewalDate.TextBoxLocation = New System.Drawing.Point(115, 0)
		Me.txtGradeLevelKey.DataFieldName = CType(1123, NortaNix.SU.Fields)
		Me.txtGradeLevelKey.DataTableName = CType(121, NortaNix.SU.Tables)
		Me.txtGradeLevelKey.FieldSequence = CType(15, Short)
		Me.txtGradeLevelKey.LabelLocation = New System.Drawing.Point(0, 0)
		Me.txtGradeLevelKey.LabelText = "Grade Level"
		Me.txtGradeLevelKey.Location = New System.Drawing.Point(0, 239)
		Me.txtGradeLevelKey.MaxLength = 0
		Me.txtGradeLevelKey.Name = "txtGradeLevelKey"
		Me.txtGradeLevelKey.SasForm = Me
		Me.txtGradeLevelKey.Size = New System.Drawing.Size(277, 24)
		Me.txtGradeLevelKey.SuDataControl = Me.dcCertificates
		Me.txtGradeLevelKey.TabIndex = 15
		Me.txtGradeLevelKey.TextBoxLocation = New System.Drawing.Point(115, 0)
		Me.txtGradeLevelKey.txtEntryValue = CType(resources.GetObject("txtGradeLevelKey.txtEntryValue"), Object)
		Appearance1.ForeColorDisabled = System.Drawing.SystemColors.WindowText
		Me.chkPrimaryCertificate.Appearance = Appearance1
		Me.chkPrimaryCertificate.DataFieldName = CType(1674, NortaNix.SU.Fields)
		Me.chkPrimaryCertificate.DataTableName = CType(121, NortaNix.SU.Tables)
		Me.chkPrimaryCertificate.FieldSequence = CType(8, Short)
		Me.chkPrimaryCertificate.InSystemDataChangeFunctions = False
		Me.chkPrimaryCertificate.Location = New System.Drawing.Point(0, 66)
		Me.chkPrimaryCertificate.Name = "chkPrimaryCertificate"
		Me.chkPrimaryCertificate.Size = New System.Drawing.Size(128, 22)
		Me.chkPrimaryCertificate.SuDataControl = Me.dcCertificates
		Me.chkPrimaryCertificate.TabIndex = 3
		Me.chkPrimaryCertificate.Text = "Primary Certificate"
		Me.txtRenewalRequirements.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtRenewalRequirements.DataFieldName = CType(1812, NortaNix.SU.Fields)
		Me.txtRenewalRequirements.DataTableName = CType(121, NortaNix.SU.Tables)
		Me.txtRenewalRequirements.FieldSequence = CType(14, Short)
		Me.txtRenewalRequirements.LabelLocation = New System.Drawing.Point(0, 0)
		Me.txtRenewalRequirements.LabelText = "Renewal Requirements"
		Me.txtRenewalRequirements.Location = New System.Drawing.Point(0, 201)
		Me.txtRenewalRequirements.MaxLength = 255
		Me.txtRenewalRequirements.MultiLine = True
		Me.txtRenewalRequirements.Name = "txtRenewalRequirements"
		Me.txtRenewalRequirements.SasForm = Me
		Me.txtRenewalRequirements.SearchImage = CType(11, JalnoRen.SasControls.SearchImages)
		Me.txtRenewalRequirements.Size = New System.Drawing.Size(462, 38)
		Me.txtRenewalRequirements.SuDataControl = Me.dcCertificates
		Me.txtRenewalRequirements.TabIndex = 9
		Me.txtRenewalRequirements.TextBoxLocation = New System.Drawing.Point(115, 0)
		Me.txtRenewalRequirements.TextScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.txtRestrictions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtRestrictions.DataFieldName = CType(1871, NortaNix.SU.Fields)
		Me.txtRestrictions.DataTableName = CType(121, NortaNix.SU.Tables)
		Me.txtRestrictions.FieldSequence = CType(13, Short)
		Me.txtRestrictions.LabelLocation = New System.Drawing.Point(0, 0)
		Me.txtRestrictions.LabelText = "Restrictions"
		Me.txtRestrictions.Location = New System.Drawing.Point(0, 179)
		Me.txtRestrictions.MaxLength = 255
		Me.txtRestrictions.Name = "txtRestrictions"
		Me.txtRestrictions.SasForm = Me
		Me.txtRestrictions.SearchImage = CType(11, JalnoRen.SasControls.SearchImages)
		Me.txtRestrictions.Size = New System.Drawing.Size(462, 22)
		Me.txtRestrictions.SuDataControl = Me.dcCertificates
		Me.txtRestrictions.TabIndex = 8
		Me.txtRestrictions.TextBoxLocation = New System.Drawing.Point(115, 0)
		Me.txtYearsValid.AllowComma = False
		Me.txtYearsValid.AllowNegatives = False
		Me.txtYearsValid.DataFieldName = CType(2423, NortaNix.SU.Fields)
		Me.txtYearsValid.DataTableName = CType(121, NortaNix.SU.Tables)
		Me.txtYearsValid.EditType = CType(9, JalnoRen.SasControls.EditTypes)
		Me.txtYearsValid.FieldSequence = CType(12, Short)
		Me.txtYearsValid.LabelLocation = New System.Drawing.Point(0, 0)
		Me.txtYearsValid.LabelText = "Years Valid"
		Me.txtYearsValid.Location = New System.Drawing.Point(0, 157)
		Me.txtYearsValid.MaxLength = 2
		Me.txtYearsValid.Name = "txtYearsValid"
		Me.txtYearsValid.SasForm = Me
		Me.txtYearsValid.SearchImage = CType(10, JalnoRen.SasControls.SearchImages)
		Me.txtYearsValid.Size = New System.Drawing.Size(197, 22)
		Me.txtYearsValid.SuDataControl = Me.dcCertificates
		Me.txtYearsValid.TabIndex = 7
		Me.txtYearsValid.TextBoxLocation = New System.Drawing.Point(115, 0)
		Me.txtIssueDate.DataFieldName = CType(1215, NortaNix.SU.Fields)
		Me.txtIssueDate.DataTableName = CType(121, NortaNix.SU.Tables)
		Me.txtIssueDate.FieldSequence = CType(9, Short)
		Me.txtIssueDate.LabelLocation = New System.Drawing.Point(0, 0)
		Me.txtIssueDate.LabelText = "Issue Date"
		Me.txtIssueDate.Location = New System.Drawing.Point(0, 88)
		Me.txtIssueDate.Name = "txtIssueDate"
		Me.txtIssueDate.RequiresAdditionalValidation = True
		Me.txtIssueDate.SasForm = Me
		Me.txtIssueDate.Size = New System.Drawing.Size(228, 23)
		Me.txtIssueDate.SuDataControl = Me.dcCertificates
		Me.txtIssueDate.TabIndex = 5
		Me.txtIssueDate.TextBoxLocation = New System.Drawing.Point(115, 0)
		Me.txtExpirationDate.DataFieldName = CType(948, NortaNix.SU.Fields)
		Me.txtExpirationDate.DataTableName = CType(121, NortaNix.SU.Tables)
		Me.txtExpirationDate.FieldSequence = CType(11, Short)
		Me.txtExpirationDate.LabelLocation = New System.Drawing.Point(0, 0)
		Me.txtExpirationDate.LabelText = "Expiration Date"
		Me.txtExpirationDate.Location = New System.Drawing.Point(0, 134)
		Me.txtExpirationDate.MaxDate = New Date(2199, 12, 31, 0, 0, 0, 0)
		Me.txtExpirationDate.Name = "txtExpirationDate"
		Me.txtExpirationDate.RequiresAdditionalValidation = True
		Me.txtExpirationDate.SasForm = Me
		Me.txtExpirationDate.Size = New System.Drawing.Size(228, 23)
		Me.txtExpirationDate.SuDataControl = Me.dcCertificates
		Me.txtExpirationDate.TabIndex = 6
		Me.txtExpirationDate.TextBoxLocation = New System.Drawing.Point(115, 0)
		Me.txtCertificateNumber.DataFieldName = CType(401, NortaNix.SU.Fields)
		Me.txtCertificateNumber.DataTableName = CType(121, NortaNix.SU.Tables)
		Me.txtCertificateNumber.FieldSequence = CType(5, Short)
		Me.txtCertificateNumber.LabelLocation = New System.Drawing.Point(0, 0)
		Me.txtCertificateNumber.LabelText = "Certificate Number"
		Me.txtCertificateNumber.Location = New System.Drawing.Point(0, 0)
		Me.txtCertificateNumber.MaxLength = 15
		Me.txtCertificateNumber.Name = "txtCertificateNumber"
		Me.txtCertificateNumber.Required = True
		Me.txtCertificateNumber.SasForm = Me
		Me.txtCertificateNumber.SearchImage = CType(10, JalnoRen.SasControls.SearchImages)
		Me.txtCertificateNumber.Size = New System.Drawing.Size(256, 22)
		Me.txtCertificateNumber.SuDataControl = Me.dcCertificates
		Me.txtCertificateNumber.TabIndex = 0
		Me.txtCertificateNumber.TextBoxLocation = New System.Drawing.Point(115, 0)
		Me.txtCertificateLevel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtCertificateLevel.DataFieldName = CType(400, NortaNix.SU.Fields)
		Me.txtCertificateLevel.DataTableName = CType(121, NortaNix.SU.Tables)
		Me.txtCertificateLevel.FieldSequence = CType(7, Short)
		Me.txtCertificateLevel.LabelLocation = New System.Drawing.Point(0, 0)
		Me.txtCertificateLevel.LabelText = "Certificate Level"
		Me.txtCertificateLevel.Location = New System.Drawing.Point(0, 44)
		Me.txtCertificateLevel.MaxLength = 50
		Me.txtCertificateLevel.Name = "txtCertificateLevel"
		Me.txtCertificateLevel.SasForm = Me
		Me.txtCertificateLevel.SearchImage = CType(11, JalnoRen.SasControls.SearchImages)
		Me.txtCertificateLevel.Size = New System.Drawing.Size(462, 22)
		Me.txtCertificateLevel.SuDataControl = Me.dcCertificates
		Me.txtCertificateLevel.TabIndex = 2
		Me.txtCertificateLevel.TextBoxLocation = New System.Drawing.Point(115, 0)
		Me.txtCertificateTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtCertificateTitle.DataFieldName = CType(403, NortaNix.SU.Fields)
		Me.txtCertificateTitle.DataTableName = CType(121, NortaNix.SU.Tables)
		Me.txtCertificateTitle.FieldSequence = CType(6, Short)
		Me.txtCertificateTitle.LabelLocation = New System.Drawing.Point(0, 0)
		Me.txtCertificateTitle.LabelText = "Certificate Title"
		Me.txtCertificateTitle.Location = New System.Drawing.Point(0, 22)
		Me.txtCertificateTitle.MaxLength = 50
		Me.txtCertificateTitle.Name = "txtCertificateTitle"
		Me.txtCertificateTitle.SasForm = Me
		Me.txtCertificateTitle.SearchImage = CType(11, JalnoRen.SasControls.SearchImages)
	End Sub

#End Region
End Class
