Partial Class frmPrPayees
    Inherits JalnoRen.GUI.frmPrMaint

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrPayees))
        Dim appearance21 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim appearance33 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim appearance35 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim appearance22 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim appearance31 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Me.tcPayees = New Infragistics.Win.UltraWinTabControl.UltraTabControl
        Me.tpShared = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
        Me.panInner = New System.Windows.Forms.Panel
        Me.panPrimaryAddress = New System.Windows.Forms.Panel
        Me.txtContactPerson = New JalnoRen.SasControls.SUEntry
        Me.txtInternetAddress = New JalnoRen.SasControls.SUEntry
        Me.txtCountry = New JalnoRen.SasControls.SuComboEntry
        Me.txtAttention = New JalnoRen.SasControls.SUEntry
        Me.txtPhoneNumber1 = New JalnoRen.SasControls.SUEntry
        Me.txtFaxNumber = New JalnoRen.SasControls.SUEntry
        Me.txtPostalCode = New JalnoRen.SasControls.SUEntry
        Me.txtPhoneNumber2 = New JalnoRen.SasControls.SUEntry
        Me.txtState = New JalnoRen.SasControls.SuComboEntry
        Me.txtCity = New JalnoRen.SasControls.SUEntry
        Me.txtAddress2 = New JalnoRen.SasControls.SUEntry
        Me.txtAddress1 = New JalnoRen.SasControls.SUEntry
        Me.grpCheckOptions = New System.Windows.Forms.GroupBox
        Me.txtStubPrintingPreference = New JalnoRen.SasControls.SuComboEntry
        Me.chkStubPrintSchoolIDNumber = New JalnoRen.SasControls.SuCheckBox
        Me.chkStubPrintMemberNumber = New JalnoRen.SasControls.SuCheckBox
        Me.chkStubPrintEmployeeSocialSecurityNumber = New JalnoRen.SasControls.SuCheckBox
        Me.chkStubPrintEmployeeID = New JalnoRen.SasControls.SuCheckBox
        Me.grpDeductionRegister = New System.Windows.Forms.GroupBox
        Me.chkPrintSchoolIDNumber = New JalnoRen.SasControls.SuCheckBox
        Me.chkPrintMemberNumber = New JalnoRen.SasControls.SuCheckBox
        Me.chkPrintEmployeeSocialSecurityNumber = New JalnoRen.SasControls.SuCheckBox
        Me.chkPrintEmployeeID = New JalnoRen.SasControls.SuCheckBox
        Me.txtComment = New JalnoRen.SasControls.SUEntry
        Me.txtEntityRoles = New JalnoRen.SasControls.SUEntry
        Me.txtSuffixLkUpKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtPrefix = New JalnoRen.SasControls.SuComboEntry
        Me.chkActive = New JalnoRen.SasControls.SuCheckBox
        Me.txtLegalBusinessName = New JalnoRen.SasControls.SUEntry
        Me.txtMiddleName = New JalnoRen.SasControls.SUEntry
        Me.txtFirstName = New JalnoRen.SasControls.SUEntry
        Me.txtLastName = New JalnoRen.SasControls.SUEntry
        Me.txtEntityID = New JalnoRen.SasControls.SuComboEntry
        Me.splMain = New JalnoRen.SasControls.suSplitter
        Me.tpGeneral = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.grdEmail = New JalnoRen.SasControls.SuGrid
        Me.tpMiscellaneous = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.panMisc = New System.Windows.Forms.Panel
        Me.grpTaxes = New System.Windows.Forms.GroupBox
        Me.panTaxInformation = New System.Windows.Forms.Panel
        Me.txtPrintLocation = New JalnoRen.SasControls.SuComboEntry
        Me.txtAdditionalRecipientName = New JalnoRen.SasControls.SUEntry
        Me.chkTaxExempt = New JalnoRen.SasControls.SuCheckBox
        Me.txtW9ReceivedDate = New JalnoRen.SasControls.SuDateEntry
        Me.txtW9SentDate = New JalnoRen.SasControls.SuDateEntry
        Me.txt1099Box = New JalnoRen.SasControls.SuComboEntry
        Me.txtFederalIDType = New JalnoRen.SasControls.SuComboEntry
        Me.txtFederalID = New JalnoRen.SasControls.SUEntry
        Me.grpDirectDeposit = New System.Windows.Forms.GroupBox
        Me.chkAutomaticPayment = New JalnoRen.SasControls.SuCheckBox
        Me.chkDirectDeposit = New JalnoRen.SasControls.SuCheckBox
        Me.panDirectDepositInactive = New System.Windows.Forms.Panel
        Me.txtAddendaDisabled = New JalnoRen.SasControls.SUEntry
        Me.txtDirectDepositTransactionCodeLkUpKeyDisabled = New JalnoRen.SasControls.SuComboEntry
        Me.txtStandardEntryClassCodeLkUpKeyDisabled = New JalnoRen.SasControls.SuComboEntry
        Me.txtDirectDepositBankKeyDisabled = New JalnoRen.SasControls.SuComboEntry
        Me.txtAccountNumberDisabled = New JalnoRen.SasControls.SUEntry
        Me.panDirectDepositActive = New System.Windows.Forms.Panel
        Me.txtAddenda = New JalnoRen.SasControls.SUEntry
        Me.txtDirectDepositTransactionCodeLkUpKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtStandardEntryClassCodeLkUpKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtDirectDepositBankKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtAccountNumber = New JalnoRen.SasControls.SUEntry
        CType(Me.tcPayees, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tcPayees.SuspendLayout()
        Me.panInner.SuspendLayout()
        Me.panPrimaryAddress.SuspendLayout()
        Me.grpCheckOptions.SuspendLayout()
        CType(Me.chkStubPrintSchoolIDNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkStubPrintMemberNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkStubPrintEmployeeSocialSecurityNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkStubPrintEmployeeID, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpDeductionRegister.SuspendLayout()
        CType(Me.chkPrintSchoolIDNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkPrintMemberNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkPrintEmployeeSocialSecurityNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkPrintEmployeeID, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkActive, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splMain.Panel1.SuspendLayout()
        Me.splMain.Panel2.SuspendLayout()
        Me.splMain.SuspendLayout()
        Me.tpGeneral.SuspendLayout()
        CType(Me.grdEmail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpMiscellaneous.SuspendLayout()
        Me.panMisc.SuspendLayout()
        Me.grpTaxes.SuspendLayout()
        Me.panTaxInformation.SuspendLayout()
        CType(Me.chkTaxExempt, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpDirectDeposit.SuspendLayout()
        CType(Me.chkAutomaticPayment, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkDirectDeposit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panDirectDepositInactive.SuspendLayout()
        Me.panDirectDepositActive.SuspendLayout()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.DataGroup = "General"
        Me.dcMainDataControl.MainDataGroup = "General"
        Me.dcMainDataControl.ReloadOnSave = True
        '
        'imgList
        '
        Me.imgList.ImageStream = CType(resources.GetObject("imgList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgList.Images.SetKeyName(0, "Delete")
        Me.imgList.Images.SetKeyName(1, "MagnifyingGlass")
        Me.imgList.Images.SetKeyName(2, "CriticalError")
        Me.imgList.Images.SetKeyName(3, "WarningError")
        Me.imgList.Images.SetKeyName(4, "AddNew")
        Me.imgList.Images.SetKeyName(5, "Repeat")
        Me.imgList.Images.SetKeyName(6, "Calendar")
        Me.imgList.Images.SetKeyName(7, "Pencil")
        Me.imgList.Images.SetKeyName(8, "Edit")
        Me.imgList.Images.SetKeyName(9, "Binoc")
        Me.imgList.Images.SetKeyName(10, "Go")
        Me.imgList.Images.SetKeyName(11, "FilterRecords")
        '
        'tcPayees
        '
        Me.tcPayees.Controls.Add(Me.tpShared)
        Me.tcPayees.Controls.Add(Me.tpGeneral)
        Me.tcPayees.Controls.Add(Me.tpMiscellaneous)
        Me.tcPayees.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tcPayees.Location = New System.Drawing.Point(0, 22)
        Me.tcPayees.Name = "tcPayees"
        Me.tcPayees.SharedControlsPage = Me.tpShared
        Me.tcPayees.Size = New System.Drawing.Size(907, 654)
        Me.tcPayees.TabIndex = 0
        UltraTab1.Key = "General"
        UltraTab1.TabPage = Me.tpGeneral
        UltraTab1.Text = "General"
        UltraTab2.Key = "Miscellaneous"
        UltraTab2.TabPage = Me.tpMiscellaneous
        UltraTab2.Text = "Miscellaneous"
        Me.tcPayees.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab2})
        Me.tcPayees.TabStop = False
        '
        'tpShared
        '
        Me.tpShared.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpShared.Name = "tpShared"
        Me.tpShared.Size = New System.Drawing.Size(903, 628)
        '
        'panInner
        '
        Me.panInner.AutoScroll = True
        Me.panInner.Controls.Add(Me.panPrimaryAddress)
        Me.panInner.Controls.Add(Me.grpCheckOptions)
        Me.panInner.Controls.Add(Me.grpDeductionRegister)
        Me.panInner.Controls.Add(Me.txtComment)
        Me.panInner.Controls.Add(Me.txtEntityRoles)
        Me.panInner.Controls.Add(Me.txtSuffixLkUpKey)
        Me.panInner.Controls.Add(Me.txtPrefix)
        Me.panInner.Controls.Add(Me.chkActive)
        Me.panInner.Controls.Add(Me.txtLegalBusinessName)
        Me.panInner.Controls.Add(Me.txtMiddleName)
        Me.panInner.Controls.Add(Me.txtFirstName)
        Me.panInner.Controls.Add(Me.txtLastName)
        Me.panInner.Controls.Add(Me.txtEntityID)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 0)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(899, 441)
        Me.panInner.TabIndex = 0
        '
        'panPrimaryAddress
        '
        Me.panPrimaryAddress.Controls.Add(Me.txtContactPerson)
        Me.panPrimaryAddress.Controls.Add(Me.txtInternetAddress)
        Me.panPrimaryAddress.Controls.Add(Me.txtCountry)
        Me.panPrimaryAddress.Controls.Add(Me.txtAttention)
        Me.panPrimaryAddress.Controls.Add(Me.txtPhoneNumber1)
        Me.panPrimaryAddress.Controls.Add(Me.txtFaxNumber)
        Me.panPrimaryAddress.Controls.Add(Me.txtPostalCode)
        Me.panPrimaryAddress.Controls.Add(Me.txtPhoneNumber2)
        Me.panPrimaryAddress.Controls.Add(Me.txtState)
        Me.panPrimaryAddress.Controls.Add(Me.txtCity)
        Me.panPrimaryAddress.Controls.Add(Me.txtAddress2)
        Me.panPrimaryAddress.Controls.Add(Me.txtAddress1)
        Me.panPrimaryAddress.Location = New System.Drawing.Point(12, 109)
        Me.panPrimaryAddress.Name = "panPrimaryAddress"
        Me.panPrimaryAddress.Size = New System.Drawing.Size(460, 267)
        Me.panPrimaryAddress.TabIndex = 9
        '
        'txtContactPerson
        '
        Me.txtContactPerson.AdditionalSelectInfo = CType(1, NortaNix.SU.AdditionalSelectInfo)
        Me.txtContactPerson.DataFieldName = CType(530, NortaNix.SU.Fields)
        Me.txtContactPerson.DataTableName = CType(330, NortaNix.SU.Tables)
        Me.txtContactPerson.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtContactPerson.LabelText = "Contact Person"
        Me.txtContactPerson.Location = New System.Drawing.Point(0, 246)
        Me.txtContactPerson.MaxLength = 30
        Me.txtContactPerson.Name = "txtContactPerson"
        Me.txtContactPerson.SasForm = Me
        Me.txtContactPerson.SearchImage = JalnoRen.SasControls.SearchImages.Person
        Me.txtContactPerson.Size = New System.Drawing.Size(381, 22)
        Me.txtContactPerson.SuDataControl = Me.dcMainDataControl
        Me.txtContactPerson.TabIndex = 11
        Me.txtContactPerson.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtInternetAddress
        '
        Me.txtInternetAddress.AdditionalSelectInfo = CType(1, NortaNix.SU.AdditionalSelectInfo)
        Me.txtInternetAddress.DataFieldName = CType(1188, NortaNix.SU.Fields)
        Me.txtInternetAddress.DataTableName = CType(330, NortaNix.SU.Tables)
        Me.txtInternetAddress.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtInternetAddress.LabelText = "Internet Address"
        Me.txtInternetAddress.Location = New System.Drawing.Point(0, 224)
        Me.txtInternetAddress.MaxLength = 50
        Me.txtInternetAddress.Name = "txtInternetAddress"
        Me.txtInternetAddress.SasForm = Me
        Me.txtInternetAddress.SearchImage = JalnoRen.SasControls.SearchImages.Email
        Me.txtInternetAddress.Size = New System.Drawing.Size(440, 22)
        Me.txtInternetAddress.SuDataControl = Me.dcMainDataControl
        Me.txtInternetAddress.TabIndex = 10
        Me.txtInternetAddress.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtCountry
        '
        Me.txtCountry.AdditionalSelectInfo = CType(1, NortaNix.SU.AdditionalSelectInfo)
        Me.txtCountry.DataFieldName = CType(549, NortaNix.SU.Fields)
        Me.txtCountry.DataTableName = CType(330, NortaNix.SU.Tables)
        Me.txtCountry.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCountry.LabelText = "Country"
        Me.txtCountry.Location = New System.Drawing.Point(0, 134)
        Me.txtCountry.MaxLength = 10
        Me.txtCountry.Name = "txtCountry"
        Me.txtCountry.RequiresAdditionalValidation = True
        Me.txtCountry.SasForm = Me
        Me.txtCountry.Size = New System.Drawing.Size(242, 24)
        Me.txtCountry.SuDataControl = Me.dcMainDataControl
        Me.txtCountry.TabIndex = 6
        Me.txtCountry.TextBoxLocation = New System.Drawing.Point(115, 0)
        Me.txtCountry.txtEntryValue = CType(resources.GetObject("txtCountry.txtEntryValue"), Object)
        '
        'txtAttention
        '
        Me.txtAttention.AdditionalSelectInfo = CType(1, NortaNix.SU.AdditionalSelectInfo)
        Me.txtAttention.DataFieldName = CType(176, NortaNix.SU.Fields)
        Me.txtAttention.DataTableName = CType(330, NortaNix.SU.Tables)
        Me.txtAttention.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtAttention.LabelText = "Attention"
        Me.txtAttention.Location = New System.Drawing.Point(0, 0)
        Me.txtAttention.MaxLength = 30
        Me.txtAttention.Name = "txtAttention"
        Me.txtAttention.SasForm = Me
        Me.txtAttention.SearchImage = JalnoRen.SasControls.SearchImages.Person
        Me.txtAttention.Size = New System.Drawing.Size(381, 22)
        Me.txtAttention.SuDataControl = Me.dcMainDataControl
        Me.txtAttention.TabIndex = 0
        Me.txtAttention.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtPhoneNumber1
        '
        Me.txtPhoneNumber1.AdditionalSelectInfo = CType(1, NortaNix.SU.AdditionalSelectInfo)
        Me.txtPhoneNumber1.DataFieldName = CType(1602, NortaNix.SU.Fields)
        Me.txtPhoneNumber1.DataTableName = CType(330, NortaNix.SU.Tables)
        Me.txtPhoneNumber1.EditType = JalnoRen.SasControls.EditTypes.TelephoneNumber
        Me.txtPhoneNumber1.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPhoneNumber1.LabelText = "Phone Number 1"
        Me.txtPhoneNumber1.Location = New System.Drawing.Point(0, 158)
        Me.txtPhoneNumber1.MaxLength = 30
        Me.txtPhoneNumber1.Name = "txtPhoneNumber1"
        Me.txtPhoneNumber1.SasForm = Me
        Me.txtPhoneNumber1.SearchImage = JalnoRen.SasControls.SearchImages.Person
        Me.txtPhoneNumber1.Size = New System.Drawing.Size(381, 22)
        Me.txtPhoneNumber1.SuDataControl = Me.dcMainDataControl
        Me.txtPhoneNumber1.TabIndex = 7
        Me.txtPhoneNumber1.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtFaxNumber
        '
        Me.txtFaxNumber.AdditionalSelectInfo = CType(1, NortaNix.SU.AdditionalSelectInfo)
        Me.txtFaxNumber.DataFieldName = CType(956, NortaNix.SU.Fields)
        Me.txtFaxNumber.DataTableName = CType(330, NortaNix.SU.Tables)
        Me.txtFaxNumber.EditType = JalnoRen.SasControls.EditTypes.TelephoneNumber
        Me.txtFaxNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFaxNumber.LabelText = "Fax Number"
        Me.txtFaxNumber.Location = New System.Drawing.Point(0, 202)
        Me.txtFaxNumber.MaxLength = 30
        Me.txtFaxNumber.Name = "txtFaxNumber"
        Me.txtFaxNumber.SasForm = Me
        Me.txtFaxNumber.SearchImage = JalnoRen.SasControls.SearchImages.Person
        Me.txtFaxNumber.Size = New System.Drawing.Size(381, 22)
        Me.txtFaxNumber.SuDataControl = Me.dcMainDataControl
        Me.txtFaxNumber.TabIndex = 9
        Me.txtFaxNumber.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtPostalCode
        '
        Me.txtPostalCode.AdditionalSelectInfo = CType(1, NortaNix.SU.AdditionalSelectInfo)
        Me.txtPostalCode.DataFieldName = CType(2431, NortaNix.SU.Fields)
        Me.txtPostalCode.DataTableName = CType(330, NortaNix.SU.Tables)
        Me.txtPostalCode.EditType = JalnoRen.SasControls.EditTypes.ZipCode
        Me.txtPostalCode.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPostalCode.LabelText = "Zip Code"
        Me.txtPostalCode.Location = New System.Drawing.Point(0, 112)
        Me.txtPostalCode.MaxLength = 15
        Me.txtPostalCode.Name = "txtPostalCode"
        Me.txtPostalCode.SasForm = Me
        Me.txtPostalCode.SearchImage = JalnoRen.SasControls.SearchImages.Address
        Me.txtPostalCode.Size = New System.Drawing.Size(261, 22)
        Me.txtPostalCode.SuDataControl = Me.dcMainDataControl
        Me.txtPostalCode.TabIndex = 5
        Me.txtPostalCode.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtPhoneNumber2
        '
        Me.txtPhoneNumber2.AdditionalSelectInfo = CType(1, NortaNix.SU.AdditionalSelectInfo)
        Me.txtPhoneNumber2.DataFieldName = CType(1603, NortaNix.SU.Fields)
        Me.txtPhoneNumber2.DataTableName = CType(330, NortaNix.SU.Tables)
        Me.txtPhoneNumber2.EditType = JalnoRen.SasControls.EditTypes.TelephoneNumber
        Me.txtPhoneNumber2.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPhoneNumber2.LabelText = "Phone Number 2"
        Me.txtPhoneNumber2.Location = New System.Drawing.Point(0, 180)
        Me.txtPhoneNumber2.MaxLength = 30
        Me.txtPhoneNumber2.Name = "txtPhoneNumber2"
        Me.txtPhoneNumber2.SasForm = Me
        Me.txtPhoneNumber2.SearchImage = JalnoRen.SasControls.SearchImages.Person
        Me.txtPhoneNumber2.Size = New System.Drawing.Size(381, 22)
        Me.txtPhoneNumber2.SuDataControl = Me.dcMainDataControl
        Me.txtPhoneNumber2.TabIndex = 8
        Me.txtPhoneNumber2.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtState
        '
        Me.txtState.AdditionalSelectInfo = CType(1, NortaNix.SU.AdditionalSelectInfo)
        Me.txtState.DataFieldName = CType(2053, NortaNix.SU.Fields)
        Me.txtState.DataTableName = CType(330, NortaNix.SU.Tables)
        Me.txtState.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtState.LabelText = "State/Province"
        Me.txtState.Location = New System.Drawing.Point(0, 88)
        Me.txtState.MaxLength = 10
        Me.txtState.Name = "txtState"
        Me.txtState.RequiresAdditionalValidation = True
        Me.txtState.SasForm = Me
        Me.txtState.Size = New System.Drawing.Size(277, 24)
        Me.txtState.SuDataControl = Me.dcMainDataControl
        Me.txtState.TabIndex = 4
        Me.txtState.TextBoxLocation = New System.Drawing.Point(115, 0)
        Me.txtState.txtEntryValue = CType(resources.GetObject("txtState.txtEntryValue"), Object)
        '
        'txtCity
        '
        Me.txtCity.AdditionalSelectInfo = CType(1, NortaNix.SU.AdditionalSelectInfo)
        Me.txtCity.DataFieldName = CType(465, NortaNix.SU.Fields)
        Me.txtCity.DataTableName = CType(330, NortaNix.SU.Tables)
        Me.txtCity.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCity.LabelText = "City"
        Me.txtCity.Location = New System.Drawing.Point(0, 66)
        Me.txtCity.MaxLength = 25
        Me.txtCity.Name = "txtCity"
        Me.txtCity.SasForm = Me
        Me.txtCity.SearchImage = JalnoRen.SasControls.SearchImages.Person
        Me.txtCity.Size = New System.Drawing.Size(313, 22)
        Me.txtCity.SuDataControl = Me.dcMainDataControl
        Me.txtCity.TabIndex = 3
        Me.txtCity.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtAddress2
        '
        Me.txtAddress2.AdditionalSelectInfo = CType(1, NortaNix.SU.AdditionalSelectInfo)
        Me.txtAddress2.DataFieldName = CType(80, NortaNix.SU.Fields)
        Me.txtAddress2.DataTableName = CType(330, NortaNix.SU.Tables)
        Me.txtAddress2.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtAddress2.LabelText = "Address 2"
        Me.txtAddress2.Location = New System.Drawing.Point(0, 44)
        Me.txtAddress2.MaxLength = 30
        Me.txtAddress2.Name = "txtAddress2"
        Me.txtAddress2.SasForm = Me
        Me.txtAddress2.SearchImage = JalnoRen.SasControls.SearchImages.Person
        Me.txtAddress2.Size = New System.Drawing.Size(381, 22)
        Me.txtAddress2.SuDataControl = Me.dcMainDataControl
        Me.txtAddress2.TabIndex = 2
        Me.txtAddress2.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtAddress1
        '
        Me.txtAddress1.AdditionalSelectInfo = CType(1, NortaNix.SU.AdditionalSelectInfo)
        Me.txtAddress1.DataFieldName = CType(79, NortaNix.SU.Fields)
        Me.txtAddress1.DataTableName = CType(330, NortaNix.SU.Tables)
        Me.txtAddress1.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtAddress1.LabelText = "Address 1"
        Me.txtAddress1.Location = New System.Drawing.Point(0, 22)
        Me.txtAddress1.MaxLength = 30
        Me.txtAddress1.Name = "txtAddress1"
        Me.txtAddress1.SasForm = Me
        Me.txtAddress1.SearchImage = JalnoRen.SasControls.SearchImages.Person
        Me.txtAddress1.Size = New System.Drawing.Size(381, 22)
        Me.txtAddress1.SuDataControl = Me.dcMainDataControl
        Me.txtAddress1.TabIndex = 1
        Me.txtAddress1.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'grpCheckOptions
        '
        Me.grpCheckOptions.Controls.Add(Me.txtStubPrintingPreference)
        Me.grpCheckOptions.Controls.Add(Me.chkStubPrintSchoolIDNumber)
        Me.grpCheckOptions.Controls.Add(Me.chkStubPrintMemberNumber)
        Me.grpCheckOptions.Controls.Add(Me.chkStubPrintEmployeeSocialSecurityNumber)
        Me.grpCheckOptions.Controls.Add(Me.chkStubPrintEmployeeID)
        Me.grpCheckOptions.Location = New System.Drawing.Point(478, 246)
        Me.grpCheckOptions.Name = "grpCheckOptions"
        Me.grpCheckOptions.Size = New System.Drawing.Size(414, 130)
        Me.grpCheckOptions.TabIndex = 11
        Me.grpCheckOptions.TabStop = False
        Me.grpCheckOptions.Text = "Check Options"
        '
        'txtStubPrintingPreference
        '
        Me.txtStubPrintingPreference.AdditionalSelectInfo = CType(1, NortaNix.SU.AdditionalSelectInfo)
        Me.txtStubPrintingPreference.DataFieldName = CType(2106, NortaNix.SU.Fields)
        Me.txtStubPrintingPreference.DataTableName = CType(239, NortaNix.SU.Tables)
        Me.txtStubPrintingPreference.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtStubPrintingPreference.LabelText = "Stub Printing Preference"
        Me.txtStubPrintingPreference.Location = New System.Drawing.Point(6, 19)
        Me.txtStubPrintingPreference.MaxLength = 0
        Me.txtStubPrintingPreference.Name = "txtStubPrintingPreference"
        Me.txtStubPrintingPreference.Required = True
        Me.txtStubPrintingPreference.SasForm = Me
        Me.txtStubPrintingPreference.Size = New System.Drawing.Size(403, 24)
        Me.txtStubPrintingPreference.SuDataControl = Me.dcMainDataControl
        Me.txtStubPrintingPreference.TabIndex = 0
        Me.txtStubPrintingPreference.TextBoxLocation = New System.Drawing.Point(220, 0)
        Me.txtStubPrintingPreference.txtEntryValue = CType(resources.GetObject("txtStubPrintingPreference.txtEntryValue"), Object)
        '
        'chkStubPrintSchoolIDNumber
        '
        Me.chkStubPrintSchoolIDNumber.AdditionalSelectInfo = CType(1, NortaNix.SU.AdditionalSelectInfo)
        appearance21.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        appearance21.TextHAlignAsString = "Left"
        appearance21.TextVAlignAsString = "Middle"
        Me.chkStubPrintSchoolIDNumber.Appearance = appearance21
        Me.chkStubPrintSchoolIDNumber.DataFieldName = CType(2107, NortaNix.SU.Fields)
        Me.chkStubPrintSchoolIDNumber.DataTableName = CType(239, NortaNix.SU.Tables)
        Me.chkStubPrintSchoolIDNumber.Location = New System.Drawing.Point(6, 43)
        Me.chkStubPrintSchoolIDNumber.Name = "chkStubPrintSchoolIDNumber"
        Me.chkStubPrintSchoolIDNumber.Size = New System.Drawing.Size(236, 24)
        Me.chkStubPrintSchoolIDNumber.SuDataControl = Me.dcMainDataControl
        Me.chkStubPrintSchoolIDNumber.TabIndex = 1
        Me.chkStubPrintSchoolIDNumber.Text = "Print School ID Number"
        Me.chkStubPrintSchoolIDNumber.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkStubPrintMemberNumber
        '
        Me.chkStubPrintMemberNumber.AdditionalSelectInfo = CType(1, NortaNix.SU.AdditionalSelectInfo)
        appearance16.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        appearance16.TextHAlignAsString = "Left"
        appearance16.TextVAlignAsString = "Middle"
        Me.chkStubPrintMemberNumber.Appearance = appearance16
        Me.chkStubPrintMemberNumber.DataFieldName = CType(2104, NortaNix.SU.Fields)
        Me.chkStubPrintMemberNumber.DataTableName = CType(239, NortaNix.SU.Tables)
        Me.chkStubPrintMemberNumber.Location = New System.Drawing.Point(6, 104)
        Me.chkStubPrintMemberNumber.Name = "chkStubPrintMemberNumber"
        Me.chkStubPrintMemberNumber.Size = New System.Drawing.Size(236, 24)
        Me.chkStubPrintMemberNumber.SuDataControl = Me.dcMainDataControl
        Me.chkStubPrintMemberNumber.TabIndex = 4
        Me.chkStubPrintMemberNumber.Text = "Print Member Number"
        Me.chkStubPrintMemberNumber.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkStubPrintEmployeeSocialSecurityNumber
        '
        Me.chkStubPrintEmployeeSocialSecurityNumber.AdditionalSelectInfo = CType(1, NortaNix.SU.AdditionalSelectInfo)
        appearance2.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        appearance2.TextHAlignAsString = "Left"
        appearance2.TextVAlignAsString = "Middle"
        Me.chkStubPrintEmployeeSocialSecurityNumber.Appearance = appearance2
        Me.chkStubPrintEmployeeSocialSecurityNumber.DataFieldName = CType(2103, NortaNix.SU.Fields)
        Me.chkStubPrintEmployeeSocialSecurityNumber.DataTableName = CType(239, NortaNix.SU.Tables)
        Me.chkStubPrintEmployeeSocialSecurityNumber.Location = New System.Drawing.Point(6, 83)
        Me.chkStubPrintEmployeeSocialSecurityNumber.Name = "chkStubPrintEmployeeSocialSecurityNumber"
        Me.chkStubPrintEmployeeSocialSecurityNumber.Size = New System.Drawing.Size(236, 24)
        Me.chkStubPrintEmployeeSocialSecurityNumber.SuDataControl = Me.dcMainDataControl
        Me.chkStubPrintEmployeeSocialSecurityNumber.TabIndex = 3
        Me.chkStubPrintEmployeeSocialSecurityNumber.Text = "Print Employee Social Security Number"
        Me.chkStubPrintEmployeeSocialSecurityNumber.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkStubPrintEmployeeID
        '
        Me.chkStubPrintEmployeeID.AdditionalSelectInfo = CType(1, NortaNix.SU.AdditionalSelectInfo)
        appearance18.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        appearance18.TextHAlignAsString = "Left"
        appearance18.TextVAlignAsString = "Middle"
        Me.chkStubPrintEmployeeID.Appearance = appearance18
        Me.chkStubPrintEmployeeID.DataFieldName = CType(2102, NortaNix.SU.Fields)
        Me.chkStubPrintEmployeeID.DataTableName = CType(239, NortaNix.SU.Tables)
        Me.chkStubPrintEmployeeID.Location = New System.Drawing.Point(6, 63)
        Me.chkStubPrintEmployeeID.Name = "chkStubPrintEmployeeID"
        Me.chkStubPrintEmployeeID.Size = New System.Drawing.Size(236, 24)
        Me.chkStubPrintEmployeeID.SuDataControl = Me.dcMainDataControl
        Me.chkStubPrintEmployeeID.TabIndex = 2
        Me.chkStubPrintEmployeeID.Text = "Print Employee ID"
        Me.chkStubPrintEmployeeID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'grpDeductionRegister
        '
        Me.grpDeductionRegister.Controls.Add(Me.chkPrintSchoolIDNumber)
        Me.grpDeductionRegister.Controls.Add(Me.chkPrintMemberNumber)
        Me.grpDeductionRegister.Controls.Add(Me.chkPrintEmployeeSocialSecurityNumber)
        Me.grpDeductionRegister.Controls.Add(Me.chkPrintEmployeeID)
        Me.grpDeductionRegister.Location = New System.Drawing.Point(478, 119)
        Me.grpDeductionRegister.Name = "grpDeductionRegister"
        Me.grpDeductionRegister.Size = New System.Drawing.Size(277, 117)
        Me.grpDeductionRegister.TabIndex = 10
        Me.grpDeductionRegister.TabStop = False
        Me.grpDeductionRegister.Text = "Report Options"
        '
        'chkPrintSchoolIDNumber
        '
        Me.chkPrintSchoolIDNumber.AdditionalSelectInfo = CType(1, NortaNix.SU.AdditionalSelectInfo)
        appearance33.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        appearance33.TextHAlignAsString = "Left"
        appearance33.TextVAlignAsString = "Middle"
        Me.chkPrintSchoolIDNumber.Appearance = appearance33
        Me.chkPrintSchoolIDNumber.DataFieldName = CType(1696, NortaNix.SU.Fields)
        Me.chkPrintSchoolIDNumber.DataTableName = CType(239, NortaNix.SU.Tables)
        Me.chkPrintSchoolIDNumber.Location = New System.Drawing.Point(6, 19)
        Me.chkPrintSchoolIDNumber.Name = "chkPrintSchoolIDNumber"
        Me.chkPrintSchoolIDNumber.Size = New System.Drawing.Size(236, 20)
        Me.chkPrintSchoolIDNumber.SuDataControl = Me.dcMainDataControl
        Me.chkPrintSchoolIDNumber.TabIndex = 0
        Me.chkPrintSchoolIDNumber.Text = "Print School ID Number"
        Me.chkPrintSchoolIDNumber.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkPrintMemberNumber
        '
        Me.chkPrintMemberNumber.AdditionalSelectInfo = CType(1, NortaNix.SU.AdditionalSelectInfo)
        appearance35.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        appearance35.TextHAlignAsString = "Left"
        appearance35.TextVAlignAsString = "Middle"
        Me.chkPrintMemberNumber.Appearance = appearance35
        Me.chkPrintMemberNumber.DataFieldName = CType(1689, NortaNix.SU.Fields)
        Me.chkPrintMemberNumber.DataTableName = CType(239, NortaNix.SU.Tables)
        Me.chkPrintMemberNumber.Location = New System.Drawing.Point(6, 79)
        Me.chkPrintMemberNumber.Name = "chkPrintMemberNumber"
        Me.chkPrintMemberNumber.Size = New System.Drawing.Size(236, 20)
        Me.chkPrintMemberNumber.SuDataControl = Me.dcMainDataControl
        Me.chkPrintMemberNumber.TabIndex = 3
        Me.chkPrintMemberNumber.Text = "Print Member Number"
        Me.chkPrintMemberNumber.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkPrintEmployeeSocialSecurityNumber
        '
        Me.chkPrintEmployeeSocialSecurityNumber.AdditionalSelectInfo = CType(1, NortaNix.SU.AdditionalSelectInfo)
        appearance20.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        appearance20.TextHAlignAsString = "Left"
        appearance20.TextVAlignAsString = "Middle"
        Me.chkPrintEmployeeSocialSecurityNumber.Appearance = appearance20
        Me.chkPrintEmployeeSocialSecurityNumber.DataFieldName = CType(1683, NortaNix.SU.Fields)
        Me.chkPrintEmployeeSocialSecurityNumber.DataTableName = CType(239, NortaNix.SU.Tables)
        Me.chkPrintEmployeeSocialSecurityNumber.Location = New System.Drawing.Point(6, 59)
        Me.chkPrintEmployeeSocialSecurityNumber.Name = "chkPrintEmployeeSocialSecurityNumber"
        Me.chkPrintEmployeeSocialSecurityNumber.Size = New System.Drawing.Size(236, 20)
        Me.chkPrintEmployeeSocialSecurityNumber.SuDataControl = Me.dcMainDataControl
        Me.chkPrintEmployeeSocialSecurityNumber.TabIndex = 2
        Me.chkPrintEmployeeSocialSecurityNumber.Text = "Print Employee Social Security Number"
        Me.chkPrintEmployeeSocialSecurityNumber.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkPrintEmployeeID
        '
        Me.chkPrintEmployeeID.AdditionalSelectInfo = CType(1, NortaNix.SU.AdditionalSelectInfo)
        appearance22.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        appearance22.TextHAlignAsString = "Left"
        appearance22.TextVAlignAsString = "Middle"
        Me.chkPrintEmployeeID.Appearance = appearance22
        Me.chkPrintEmployeeID.DataFieldName = CType(1682, NortaNix.SU.Fields)
        Me.chkPrintEmployeeID.DataTableName = CType(239, NortaNix.SU.Tables)
        Me.chkPrintEmployeeID.Location = New System.Drawing.Point(6, 39)
        Me.chkPrintEmployeeID.Name = "chkPrintEmployeeID"
        Me.chkPrintEmployeeID.Size = New System.Drawing.Size(236, 20)
        Me.chkPrintEmployeeID.SuDataControl = Me.dcMainDataControl
        Me.chkPrintEmployeeID.TabIndex = 1
        Me.chkPrintEmployeeID.Text = "Print Employee ID"
        Me.chkPrintEmployeeID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtComment
        '
        Me.txtComment.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.txtComment.DataFieldName = CType(516, NortaNix.SU.Fields)
        Me.txtComment.DataTableName = CType(341, NortaNix.SU.Tables)
        Me.txtComment.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtComment.LabelPosition = JalnoRen.SasControls.LabelPositions.Top
        Me.txtComment.LabelText = "Comments"
        Me.txtComment.Location = New System.Drawing.Point(12, 380)
        Me.txtComment.MaxLength = 1000
        Me.txtComment.MinimumSize = New System.Drawing.Size(884, 48)
        Me.txtComment.MultiLine = True
        Me.txtComment.Name = "txtComment"
        Me.txtComment.SasForm = Me
        Me.txtComment.SearchImage = JalnoRen.SasControls.SearchImages.Person
        Me.txtComment.Size = New System.Drawing.Size(884, 58)
        Me.txtComment.SuDataControl = Me.dcMainDataControl
        Me.txtComment.TabIndex = 12
        Me.txtComment.TextBoxLocation = New System.Drawing.Point(0, 22)
        Me.txtComment.TextScrollBars = System.Windows.Forms.ScrollBars.Vertical
        '
        'txtEntityRoles
        '
        Me.txtEntityRoles.EditType = JalnoRen.SasControls.EditTypes.Text
        Me.txtEntityRoles.Enabled = False
        Me.txtEntityRoles.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEntityRoles.LabelText = "Entity Roles"
        Me.txtEntityRoles.Location = New System.Drawing.Point(418, 19)
        Me.txtEntityRoles.Name = "txtEntityRoles"
        Me.txtEntityRoles.SasForm = Me
        Me.txtEntityRoles.SearchImage = JalnoRen.SasControls.SearchImages.Person
        Me.txtEntityRoles.Size = New System.Drawing.Size(469, 22)
        Me.txtEntityRoles.TabIndex = 2
        Me.txtEntityRoles.TabStop = False
        Me.txtEntityRoles.TextBoxLocation = New System.Drawing.Point(75, 0)
        Me.txtEntityRoles.TextBoxReadOnly = True
        '
        'txtSuffixLkUpKey
        '
        Me.txtSuffixLkUpKey.DataFieldName = CType(2127, NortaNix.SU.Fields)
        Me.txtSuffixLkUpKey.DataTableName = CType(341, NortaNix.SU.Tables)
        Me.txtSuffixLkUpKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtSuffixLkUpKey.LabelText = "Suffix"
        Me.txtSuffixLkUpKey.Location = New System.Drawing.Point(600, 64)
        Me.txtSuffixLkUpKey.MaxLength = 0
        Me.txtSuffixLkUpKey.Name = "txtSuffixLkUpKey"
        Me.txtSuffixLkUpKey.SasForm = Me
        Me.txtSuffixLkUpKey.Size = New System.Drawing.Size(156, 23)
        Me.txtSuffixLkUpKey.SuDataControl = Me.dcMainDataControl
        Me.txtSuffixLkUpKey.TabIndex = 6
        Me.txtSuffixLkUpKey.TextBoxLocation = New System.Drawing.Point(50, 0)
        Me.txtSuffixLkUpKey.txtEntryValue = CType(resources.GetObject("txtSuffixLkUpKey.txtEntryValue"), Object)
        '
        'txtPrefix
        '
        Me.txtPrefix.DataFieldName = CType(1648, NortaNix.SU.Fields)
        Me.txtPrefix.DataTableName = CType(341, NortaNix.SU.Tables)
        Me.txtPrefix.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPrefix.LabelText = "Prefix"
        Me.txtPrefix.Location = New System.Drawing.Point(422, 65)
        Me.txtPrefix.MaxLength = 0
        Me.txtPrefix.Name = "txtPrefix"
        Me.txtPrefix.SasForm = Me
        Me.txtPrefix.Size = New System.Drawing.Size(181, 23)
        Me.txtPrefix.SuDataControl = Me.dcMainDataControl
        Me.txtPrefix.TabIndex = 5
        Me.txtPrefix.TextBoxLocation = New System.Drawing.Point(75, 0)
        Me.txtPrefix.txtEntryValue = CType(resources.GetObject("txtPrefix.txtEntryValue"), Object)
        '
        'chkActive
        '
        Me.chkActive.AdditionalSelectInfo = CType(1, NortaNix.SU.AdditionalSelectInfo)
        appearance19.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        appearance19.TextHAlignAsString = "Left"
        appearance19.TextVAlignAsString = "Middle"
        Me.chkActive.Appearance = appearance19
        Me.chkActive.DataFieldName = CType(54, NortaNix.SU.Fields)
        Me.chkActive.DataTableName = CType(239, NortaNix.SU.Tables)
        Me.chkActive.Location = New System.Drawing.Point(320, 19)
        Me.chkActive.Name = "chkActive"
        Me.chkActive.Size = New System.Drawing.Size(66, 20)
        Me.chkActive.SuDataControl = Me.dcMainDataControl
        Me.chkActive.TabIndex = 1
        Me.chkActive.Text = "Active"
        Me.chkActive.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtLegalBusinessName
        '
        Me.txtLegalBusinessName.DataFieldName = CType(1260, NortaNix.SU.Fields)
        Me.txtLegalBusinessName.DataTableName = CType(341, NortaNix.SU.Tables)
        Me.txtLegalBusinessName.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtLegalBusinessName.LabelText = "Legal Business Name"
        Me.txtLegalBusinessName.Location = New System.Drawing.Point(12, 43)
        Me.txtLegalBusinessName.MaxLength = 75
        Me.txtLegalBusinessName.Name = "txtLegalBusinessName"
        Me.txtLegalBusinessName.RequiresAdditionalValidation = True
        Me.txtLegalBusinessName.SasForm = Me
        Me.txtLegalBusinessName.SearchImage = JalnoRen.SasControls.SearchImages.Person
        Me.txtLegalBusinessName.Size = New System.Drawing.Size(624, 22)
        Me.txtLegalBusinessName.SuDataControl = Me.dcMainDataControl
        Me.txtLegalBusinessName.TabIndex = 3
        Me.txtLegalBusinessName.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtMiddleName
        '
        Me.txtMiddleName.DataFieldName = CType(1330, NortaNix.SU.Fields)
        Me.txtMiddleName.DataTableName = CType(341, NortaNix.SU.Tables)
        Me.txtMiddleName.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtMiddleName.LabelText = "Middle Name"
        Me.txtMiddleName.Location = New System.Drawing.Point(422, 88)
        Me.txtMiddleName.MaxLength = 30
        Me.txtMiddleName.Name = "txtMiddleName"
        Me.txtMiddleName.SasForm = Me
        Me.txtMiddleName.SearchImage = JalnoRen.SasControls.SearchImages.Person
        Me.txtMiddleName.Size = New System.Drawing.Size(302, 22)
        Me.txtMiddleName.SuDataControl = Me.dcMainDataControl
        Me.txtMiddleName.TabIndex = 8
        Me.txtMiddleName.TextBoxLocation = New System.Drawing.Point(75, 0)
        '
        'txtFirstName
        '
        Me.txtFirstName.DataFieldName = CType(994, NortaNix.SU.Fields)
        Me.txtFirstName.DataTableName = CType(341, NortaNix.SU.Tables)
        Me.txtFirstName.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFirstName.LabelText = "First Name"
        Me.txtFirstName.Location = New System.Drawing.Point(12, 87)
        Me.txtFirstName.MaxLength = 30
        Me.txtFirstName.Name = "txtFirstName"
        Me.txtFirstName.SasForm = Me
        Me.txtFirstName.SearchImage = JalnoRen.SasControls.SearchImages.Person
        Me.txtFirstName.Size = New System.Drawing.Size(342, 22)
        Me.txtFirstName.SuDataControl = Me.dcMainDataControl
        Me.txtFirstName.TabIndex = 7
        Me.txtFirstName.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtLastName
        '
        Me.txtLastName.DataFieldName = CType(1239, NortaNix.SU.Fields)
        Me.txtLastName.DataTableName = CType(341, NortaNix.SU.Tables)
        Me.txtLastName.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtLastName.LabelText = "Last Name"
        Me.txtLastName.Location = New System.Drawing.Point(12, 65)
        Me.txtLastName.MaxLength = 40
        Me.txtLastName.Name = "txtLastName"
        Me.txtLastName.RequiresAdditionalValidation = True
        Me.txtLastName.SasForm = Me
        Me.txtLastName.SearchImage = JalnoRen.SasControls.SearchImages.Person
        Me.txtLastName.Size = New System.Drawing.Size(404, 22)
        Me.txtLastName.SuDataControl = Me.dcMainDataControl
        Me.txtLastName.TabIndex = 4
        Me.txtLastName.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtEntityID
        '
        Me.txtEntityID.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtEntityID.DataFieldName = CType(897, NortaNix.SU.Fields)
        Me.txtEntityID.DataTableName = CType(341, NortaNix.SU.Tables)
        Me.txtEntityID.EditType = JalnoRen.SasControls.EditTypes.EntityId
        Me.txtEntityID.IDColumn = True
        Me.txtEntityID.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEntityID.LabelText = "Payee ID"
        Me.txtEntityID.Location = New System.Drawing.Point(12, 19)
        Me.txtEntityID.MaxLength = 10
        Me.txtEntityID.Name = "txtEntityID"
        Me.txtEntityID.RequiresAdditionalValidation = True
        Me.txtEntityID.SasForm = Me
        Me.txtEntityID.SearchImage = JalnoRen.SasControls.SearchImages.View
        Me.txtEntityID.SearchPerform = False
        Me.txtEntityID.Size = New System.Drawing.Size(297, 24)
        Me.txtEntityID.SuDataControl = Me.dcMainDataControl
        Me.txtEntityID.TabIndex = 0
        Me.txtEntityID.TextBoxLocation = New System.Drawing.Point(115, 0)
        Me.txtEntityID.txtEntryValue = CType(resources.GetObject("txtEntityID.txtEntryValue"), Object)
        '
        'splMain
        '
        Me.splMain.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splMain.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.splMain.FixedPanelContainerControl = Me.panInner
        Me.splMain.Location = New System.Drawing.Point(0, 0)
        Me.splMain.Name = "splMain"
        Me.splMain.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splMain.Panel1
        '
        Me.splMain.Panel1.Controls.Add(Me.panInner)
        '
        'splMain.Panel2
        '
        Me.splMain.Panel2.Controls.Add(Me.grdEmail)
        Me.splMain.Size = New System.Drawing.Size(903, 628)
        Me.splMain.SplitterDistance = 445
        Me.splMain.TabIndex = 0
        Me.splMain.TabStop = False
        '
        'tpGeneral
        '
        Me.tpGeneral.Controls.Add(Me.splMain)
        Me.tpGeneral.Location = New System.Drawing.Point(1, 23)
        Me.tpGeneral.Name = "tpGeneral"
        Me.tpGeneral.Size = New System.Drawing.Size(903, 628)
        '
        'grdEmail
        '
        Me.grdEmail.AdditionalSelectInfo = CType(1, NortaNix.SU.AdditionalSelectInfo)
        Me.grdEmail.DataTableName = CType(340, NortaNix.SU.Tables)
        Me.grdEmail.DataView = Nothing
        Me.grdEmail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdEmail.GridStyle = JalnoRen.SasControls.SuGrid.GridStyles.EditGridSaveSeparate
        Me.grdEmail.ImageList = Me.imgList
        Me.grdEmail.Location = New System.Drawing.Point(0, 0)
        Me.grdEmail.Name = "grdEmail"
        Me.grdEmail.Size = New System.Drawing.Size(899, 175)
        Me.grdEmail.SortColumns = 0
        Me.grdEmail.SortFields = "EmailAddressTypeSequence"
        Me.grdEmail.SuDataControl = Me.dcMainDataControl
        Me.grdEmail.TabIndex = 0
        Me.grdEmail.Text = "Email Addresses"
        '
        'tpMiscellaneous
        '
        Me.tpMiscellaneous.Controls.Add(Me.panMisc)
        Me.tpMiscellaneous.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpMiscellaneous.Name = "tpMiscellaneous"
        Me.tpMiscellaneous.Size = New System.Drawing.Size(903, 628)
        '
        'panMisc
        '
        Me.panMisc.Controls.Add(Me.grpTaxes)
        Me.panMisc.Controls.Add(Me.grpDirectDeposit)
        Me.panMisc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panMisc.Location = New System.Drawing.Point(0, 0)
        Me.panMisc.Name = "panMisc"
        Me.panMisc.Size = New System.Drawing.Size(903, 628)
        Me.panMisc.TabIndex = 0
        '
        'grpTaxes
        '
        Me.grpTaxes.Controls.Add(Me.panTaxInformation)
        Me.grpTaxes.Location = New System.Drawing.Point(11, 212)
        Me.grpTaxes.Name = "grpTaxes"
        Me.grpTaxes.Size = New System.Drawing.Size(470, 225)
        Me.grpTaxes.TabIndex = 1
        Me.grpTaxes.TabStop = False
        Me.grpTaxes.Text = "Tax Information"
        Me.grpTaxes.Visible = False
        '
        'panTaxInformation
        '
        Me.panTaxInformation.Controls.Add(Me.txtPrintLocation)
        Me.panTaxInformation.Controls.Add(Me.txtAdditionalRecipientName)
        Me.panTaxInformation.Controls.Add(Me.chkTaxExempt)
        Me.panTaxInformation.Controls.Add(Me.txtW9ReceivedDate)
        Me.panTaxInformation.Controls.Add(Me.txtW9SentDate)
        Me.panTaxInformation.Controls.Add(Me.txt1099Box)
        Me.panTaxInformation.Controls.Add(Me.txtFederalIDType)
        Me.panTaxInformation.Controls.Add(Me.txtFederalID)
        Me.panTaxInformation.Location = New System.Drawing.Point(16, 19)
        Me.panTaxInformation.Name = "panTaxInformation"
        Me.panTaxInformation.Size = New System.Drawing.Size(446, 203)
        Me.panTaxInformation.TabIndex = 0
        '
        'txtPrintLocation
        '
        Me.txtPrintLocation.DataFieldName = CType(1787, NortaNix.SU.Fields)
        Me.txtPrintLocation.DataTableName = CType(341, NortaNix.SU.Tables)
        Me.txtPrintLocation.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPrintLocation.LabelText = "Print Location"
        Me.txtPrintLocation.Location = New System.Drawing.Point(5, 108)
        Me.txtPrintLocation.Name = "txtPrintLocation"
        Me.txtPrintLocation.SasForm = Me
        Me.txtPrintLocation.Size = New System.Drawing.Size(242, 24)
        Me.txtPrintLocation.SuDataControl = Me.dcMainDataControl
        Me.txtPrintLocation.TabIndex = 4
        Me.txtPrintLocation.TextBoxLocation = New System.Drawing.Point(115, 0)
        Me.txtPrintLocation.txtEntryValue = CType(resources.GetObject("txtPrintLocation.txtEntryValue"), Object)
        '
        'txtAdditionalRecipientName
        '
        Me.txtAdditionalRecipientName.DataFieldName = CType(75, NortaNix.SU.Fields)
        Me.txtAdditionalRecipientName.DataTableName = CType(341, NortaNix.SU.Tables)
        Me.txtAdditionalRecipientName.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtAdditionalRecipientName.LabelText = "Additional Recipient Name"
        Me.txtAdditionalRecipientName.Location = New System.Drawing.Point(5, 82)
        Me.txtAdditionalRecipientName.MaxLength = 40
        Me.txtAdditionalRecipientName.Name = "txtAdditionalRecipientName"
        Me.txtAdditionalRecipientName.SasForm = Me
        Me.txtAdditionalRecipientName.SearchImage = JalnoRen.SasControls.SearchImages.Person
        Me.txtAdditionalRecipientName.Size = New System.Drawing.Size(421, 26)
        Me.txtAdditionalRecipientName.SuDataControl = Me.dcMainDataControl
        Me.txtAdditionalRecipientName.TabIndex = 3
        Me.txtAdditionalRecipientName.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'chkTaxExempt
        '
        appearance1.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        appearance1.TextHAlignAsString = "Left"
        appearance1.TextVAlignAsString = "Middle"
        Me.chkTaxExempt.Appearance = appearance1
        Me.chkTaxExempt.DataFieldName = CType(2165, NortaNix.SU.Fields)
        Me.chkTaxExempt.DataTableName = CType(341, NortaNix.SU.Tables)
        Me.chkTaxExempt.Location = New System.Drawing.Point(5, 132)
        Me.chkTaxExempt.Name = "chkTaxExempt"
        Me.chkTaxExempt.Size = New System.Drawing.Size(128, 22)
        Me.chkTaxExempt.SuDataControl = Me.dcMainDataControl
        Me.chkTaxExempt.TabIndex = 5
        Me.chkTaxExempt.Text = "Tax Exempt"
        Me.chkTaxExempt.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtW9ReceivedDate
        '
        Me.txtW9ReceivedDate.DataFieldName = CType(2364, NortaNix.SU.Fields)
        Me.txtW9ReceivedDate.DataTableName = CType(341, NortaNix.SU.Tables)
        Me.txtW9ReceivedDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtW9ReceivedDate.LabelText = "W9 Received Date"
        Me.txtW9ReceivedDate.Location = New System.Drawing.Point(5, 177)
        Me.txtW9ReceivedDate.Name = "txtW9ReceivedDate"
        Me.txtW9ReceivedDate.RequiresAdditionalValidation = True
        Me.txtW9ReceivedDate.SasForm = Me
        Me.txtW9ReceivedDate.Size = New System.Drawing.Size(242, 23)
        Me.txtW9ReceivedDate.SuDataControl = Me.dcMainDataControl
        Me.txtW9ReceivedDate.TabIndex = 7
        Me.txtW9ReceivedDate.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtW9SentDate
        '
        Me.txtW9SentDate.DataFieldName = CType(2365, NortaNix.SU.Fields)
        Me.txtW9SentDate.DataTableName = CType(341, NortaNix.SU.Tables)
        Me.txtW9SentDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtW9SentDate.LabelText = "W9 Sent Date"
        Me.txtW9SentDate.Location = New System.Drawing.Point(5, 154)
        Me.txtW9SentDate.Name = "txtW9SentDate"
        Me.txtW9SentDate.RequiresAdditionalValidation = True
        Me.txtW9SentDate.SasForm = Me
        Me.txtW9SentDate.Size = New System.Drawing.Size(242, 23)
        Me.txtW9SentDate.SuDataControl = Me.dcMainDataControl
        Me.txtW9SentDate.TabIndex = 6
        Me.txtW9SentDate.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txt1099Box
        '
        Me.txt1099Box.DataFieldName = CType(958, NortaNix.SU.Fields)
        Me.txt1099Box.DataTableName = CType(341, NortaNix.SU.Tables)
        Me.txt1099Box.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txt1099Box.LabelText = "Federal Form Box ID"
        Me.txt1099Box.Location = New System.Drawing.Point(5, 58)
        Me.txt1099Box.MaxLength = 10
        Me.txt1099Box.Name = "txt1099Box"
        Me.txt1099Box.RequiresAdditionalValidation = True
        Me.txt1099Box.SasForm = Me
        Me.txt1099Box.Size = New System.Drawing.Size(221, 24)
        Me.txt1099Box.SuDataControl = Me.dcMainDataControl
        Me.txt1099Box.TabIndex = 2
        Me.txt1099Box.TextBoxLocation = New System.Drawing.Point(115, 0)
        Me.txt1099Box.txtEntryValue = CType(resources.GetObject("txt1099Box.txtEntryValue"), Object)
        '
        'txtFederalIDType
        '
        Me.txtFederalIDType.DataFieldName = CType(970, NortaNix.SU.Fields)
        Me.txtFederalIDType.DataTableName = CType(341, NortaNix.SU.Tables)
        Me.txtFederalIDType.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFederalIDType.LabelText = "Federal ID Type"
        Me.txtFederalIDType.Location = New System.Drawing.Point(5, 12)
        Me.txtFederalIDType.MaxLength = 0
        Me.txtFederalIDType.Name = "txtFederalIDType"
        Me.txtFederalIDType.SasForm = Me
        Me.txtFederalIDType.Size = New System.Drawing.Size(364, 24)
        Me.txtFederalIDType.SuDataControl = Me.dcMainDataControl
        Me.txtFederalIDType.TabIndex = 0
        Me.txtFederalIDType.TextBoxLocation = New System.Drawing.Point(115, 0)
        Me.txtFederalIDType.txtEntryValue = CType(resources.GetObject("txtFederalIDType.txtEntryValue"), Object)
        '
        'txtFederalID
        '
        Me.txtFederalID.DataFieldName = CType(968, NortaNix.SU.Fields)
        Me.txtFederalID.DataTableName = CType(341, NortaNix.SU.Tables)
        Me.txtFederalID.EditType = JalnoRen.SasControls.EditTypes.EntityId
        Me.txtFederalID.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFederalID.LabelText = "Federal ID"
        Me.txtFederalID.Location = New System.Drawing.Point(5, 36)
        Me.txtFederalID.MaxLength = 11
        Me.txtFederalID.Name = "txtFederalID"
        Me.txtFederalID.SasForm = Me
        Me.txtFederalID.SearchImage = JalnoRen.SasControls.SearchImages.Address
        Me.txtFederalID.Size = New System.Drawing.Size(239, 22)
        Me.txtFederalID.SuDataControl = Me.dcMainDataControl
        Me.txtFederalID.TabIndex = 1
        Me.txtFederalID.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'grpDirectDeposit
        '
        Me.grpDirectDeposit.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpDirectDeposit.Controls.Add(Me.chkAutomaticPayment)
        Me.grpDirectDeposit.Controls.Add(Me.chkDirectDeposit)
        Me.grpDirectDeposit.Controls.Add(Me.panDirectDepositInactive)
        Me.grpDirectDeposit.Controls.Add(Me.panDirectDepositActive)
        Me.grpDirectDeposit.Location = New System.Drawing.Point(11, 12)
        Me.grpDirectDeposit.MinimumSize = New System.Drawing.Size(483, 190)
        Me.grpDirectDeposit.Name = "grpDirectDeposit"
        Me.grpDirectDeposit.Size = New System.Drawing.Size(877, 190)
        Me.grpDirectDeposit.TabIndex = 0
        Me.grpDirectDeposit.TabStop = False
        Me.grpDirectDeposit.Text = "Direct Deposit"
        '
        'chkAutomaticPayment
        '
        Me.chkAutomaticPayment.AdditionalSelectInfo = CType(1, NortaNix.SU.AdditionalSelectInfo)
        appearance3.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Me.chkAutomaticPayment.Appearance = appearance3
        Me.chkAutomaticPayment.DataFieldName = CType(185, NortaNix.SU.Fields)
        Me.chkAutomaticPayment.DataTableName = CType(239, NortaNix.SU.Tables)
        Me.chkAutomaticPayment.Location = New System.Drawing.Point(21, 19)
        Me.chkAutomaticPayment.Name = "chkAutomaticPayment"
        Me.chkAutomaticPayment.Size = New System.Drawing.Size(189, 20)
        Me.chkAutomaticPayment.SuDataControl = Me.dcMainDataControl
        Me.chkAutomaticPayment.TabIndex = 0
        Me.chkAutomaticPayment.Text = "Automatic Payment"
        '
        'chkDirectDeposit
        '
        Me.chkDirectDeposit.AdditionalSelectInfo = CType(1, NortaNix.SU.AdditionalSelectInfo)
        appearance31.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Me.chkDirectDeposit.Appearance = appearance31
        Me.chkDirectDeposit.DataFieldName = CType(54, NortaNix.SU.Fields)
        Me.chkDirectDeposit.DataTableName = CType(85, NortaNix.SU.Tables)
        Me.chkDirectDeposit.Location = New System.Drawing.Point(21, 39)
        Me.chkDirectDeposit.Name = "chkDirectDeposit"
        Me.chkDirectDeposit.Size = New System.Drawing.Size(189, 20)
        Me.chkDirectDeposit.SuDataControl = Me.dcMainDataControl
        Me.chkDirectDeposit.TabIndex = 1
        Me.chkDirectDeposit.Text = "Direct Deposit"
        '
        'panDirectDepositInactive
        '
        Me.panDirectDepositInactive.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panDirectDepositInactive.Controls.Add(Me.txtAddendaDisabled)
        Me.panDirectDepositInactive.Controls.Add(Me.txtDirectDepositTransactionCodeLkUpKeyDisabled)
        Me.panDirectDepositInactive.Controls.Add(Me.txtStandardEntryClassCodeLkUpKeyDisabled)
        Me.panDirectDepositInactive.Controls.Add(Me.txtDirectDepositBankKeyDisabled)
        Me.panDirectDepositInactive.Controls.Add(Me.txtAccountNumberDisabled)
        Me.panDirectDepositInactive.Enabled = False
        Me.panDirectDepositInactive.Location = New System.Drawing.Point(16, 55)
        Me.panDirectDepositInactive.MinimumSize = New System.Drawing.Size(406, 128)
        Me.panDirectDepositInactive.Name = "panDirectDepositInactive"
        Me.panDirectDepositInactive.Size = New System.Drawing.Size(860, 128)
        Me.panDirectDepositInactive.TabIndex = 3
        '
        'txtAddendaDisabled
        '
        Me.txtAddendaDisabled.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAddendaDisabled.Editable = False
        Me.txtAddendaDisabled.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtAddendaDisabled.LabelText = "Addenda"
        Me.txtAddendaDisabled.Location = New System.Drawing.Point(5, 98)
        Me.txtAddendaDisabled.MaxLength = 80
        Me.txtAddendaDisabled.Name = "txtAddendaDisabled"
        Me.txtAddendaDisabled.SasForm = Me
        Me.txtAddendaDisabled.SearchImage = JalnoRen.SasControls.SearchImages.Person
        Me.txtAddendaDisabled.Size = New System.Drawing.Size(854, 22)
        Me.txtAddendaDisabled.TabIndex = 5
        Me.txtAddendaDisabled.TabStop = False
        Me.txtAddendaDisabled.TextBoxLocation = New System.Drawing.Point(175, 0)
        Me.txtAddendaDisabled.TextBoxReadOnly = True
        '
        'txtDirectDepositTransactionCodeLkUpKeyDisabled
        '
        Me.txtDirectDepositTransactionCodeLkUpKeyDisabled.Editable = False
        Me.txtDirectDepositTransactionCodeLkUpKeyDisabled.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDirectDepositTransactionCodeLkUpKeyDisabled.LabelText = "Direct Deposit Transaction Code"
        Me.txtDirectDepositTransactionCodeLkUpKeyDisabled.Location = New System.Drawing.Point(5, 26)
        Me.txtDirectDepositTransactionCodeLkUpKeyDisabled.MaxLength = 0
        Me.txtDirectDepositTransactionCodeLkUpKeyDisabled.Name = "txtDirectDepositTransactionCodeLkUpKeyDisabled"
        Me.txtDirectDepositTransactionCodeLkUpKeyDisabled.SasForm = Me
        Me.txtDirectDepositTransactionCodeLkUpKeyDisabled.Size = New System.Drawing.Size(250, 24)
        Me.txtDirectDepositTransactionCodeLkUpKeyDisabled.TabIndex = 2
        Me.txtDirectDepositTransactionCodeLkUpKeyDisabled.TabStop = False
        Me.txtDirectDepositTransactionCodeLkUpKeyDisabled.TextBoxLocation = New System.Drawing.Point(175, 0)
        Me.txtDirectDepositTransactionCodeLkUpKeyDisabled.TextBoxReadOnly = True
        Me.txtDirectDepositTransactionCodeLkUpKeyDisabled.txtEntryValue = CType(resources.GetObject("txtDirectDepositTransactionCodeLkUpKeyDisabled.txtEntryValue"), Object)
        '
        'txtStandardEntryClassCodeLkUpKeyDisabled
        '
        Me.txtStandardEntryClassCodeLkUpKeyDisabled.Editable = False
        Me.txtStandardEntryClassCodeLkUpKeyDisabled.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtStandardEntryClassCodeLkUpKeyDisabled.LabelText = "Standard Entry Class Code"
        Me.txtStandardEntryClassCodeLkUpKeyDisabled.Location = New System.Drawing.Point(5, 74)
        Me.txtStandardEntryClassCodeLkUpKeyDisabled.MaxLength = 0
        Me.txtStandardEntryClassCodeLkUpKeyDisabled.Name = "txtStandardEntryClassCodeLkUpKeyDisabled"
        Me.txtStandardEntryClassCodeLkUpKeyDisabled.SasForm = Me
        Me.txtStandardEntryClassCodeLkUpKeyDisabled.Size = New System.Drawing.Size(263, 24)
        Me.txtStandardEntryClassCodeLkUpKeyDisabled.TabIndex = 4
        Me.txtStandardEntryClassCodeLkUpKeyDisabled.TabStop = False
        Me.txtStandardEntryClassCodeLkUpKeyDisabled.TextBoxLocation = New System.Drawing.Point(175, 0)
        Me.txtStandardEntryClassCodeLkUpKeyDisabled.TextBoxReadOnly = True
        Me.txtStandardEntryClassCodeLkUpKeyDisabled.txtEntryValue = CType(resources.GetObject("txtStandardEntryClassCodeLkUpKeyDisabled.txtEntryValue"), Object)
        '
        'txtDirectDepositBankKeyDisabled
        '
        Me.txtDirectDepositBankKeyDisabled.Editable = False
        Me.txtDirectDepositBankKeyDisabled.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDirectDepositBankKeyDisabled.LabelText = "Direct Deposit Bank ID"
        Me.txtDirectDepositBankKeyDisabled.Location = New System.Drawing.Point(5, 50)
        Me.txtDirectDepositBankKeyDisabled.MaxLength = 10
        Me.txtDirectDepositBankKeyDisabled.Name = "txtDirectDepositBankKeyDisabled"
        Me.txtDirectDepositBankKeyDisabled.RequiresAdditionalValidation = True
        Me.txtDirectDepositBankKeyDisabled.SasForm = Me
        Me.txtDirectDepositBankKeyDisabled.Size = New System.Drawing.Size(303, 24)
        Me.txtDirectDepositBankKeyDisabled.TabIndex = 3
        Me.txtDirectDepositBankKeyDisabled.TabStop = False
        Me.txtDirectDepositBankKeyDisabled.TextBoxLocation = New System.Drawing.Point(175, 0)
        Me.txtDirectDepositBankKeyDisabled.TextBoxReadOnly = True
        Me.txtDirectDepositBankKeyDisabled.txtEntryValue = CType(resources.GetObject("txtDirectDepositBankKeyDisabled.txtEntryValue"), Object)
        '
        'txtAccountNumberDisabled
        '
        Me.txtAccountNumberDisabled.Editable = False
        Me.txtAccountNumberDisabled.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtAccountNumberDisabled.LabelText = "Account Number"
        Me.txtAccountNumberDisabled.Location = New System.Drawing.Point(5, 4)
        Me.txtAccountNumberDisabled.MaxLength = 17
        Me.txtAccountNumberDisabled.Name = "txtAccountNumberDisabled"
        Me.txtAccountNumberDisabled.SasForm = Me
        Me.txtAccountNumberDisabled.SearchImage = JalnoRen.SasControls.SearchImages.Person
        Me.txtAccountNumberDisabled.Size = New System.Drawing.Size(325, 22)
        Me.txtAccountNumberDisabled.TabIndex = 1
        Me.txtAccountNumberDisabled.TabStop = False
        Me.txtAccountNumberDisabled.TextBoxLocation = New System.Drawing.Point(175, 0)
        Me.txtAccountNumberDisabled.TextBoxReadOnly = True
        Me.txtAccountNumberDisabled.ValidationMask = " 0123456789"
        '
        'panDirectDepositActive
        '
        Me.panDirectDepositActive.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panDirectDepositActive.Controls.Add(Me.txtAddenda)
        Me.panDirectDepositActive.Controls.Add(Me.txtDirectDepositTransactionCodeLkUpKey)
        Me.panDirectDepositActive.Controls.Add(Me.txtStandardEntryClassCodeLkUpKey)
        Me.panDirectDepositActive.Controls.Add(Me.txtDirectDepositBankKey)
        Me.panDirectDepositActive.Controls.Add(Me.txtAccountNumber)
        Me.panDirectDepositActive.Location = New System.Drawing.Point(16, 55)
        Me.panDirectDepositActive.MinimumSize = New System.Drawing.Size(406, 128)
        Me.panDirectDepositActive.Name = "panDirectDepositActive"
        Me.panDirectDepositActive.Size = New System.Drawing.Size(861, 128)
        Me.panDirectDepositActive.TabIndex = 2
        Me.panDirectDepositActive.Visible = False
        '
        'txtAddenda
        '
        Me.txtAddenda.AdditionalSelectInfo = CType(1, NortaNix.SU.AdditionalSelectInfo)
        Me.txtAddenda.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAddenda.DataFieldName = CType(64, NortaNix.SU.Fields)
        Me.txtAddenda.DataTableName = CType(85, NortaNix.SU.Tables)
        Me.txtAddenda.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtAddenda.LabelText = "Addenda"
        Me.txtAddenda.Location = New System.Drawing.Point(5, 98)
        Me.txtAddenda.MaxLength = 80
        Me.txtAddenda.Name = "txtAddenda"
        Me.txtAddenda.SasForm = Me
        Me.txtAddenda.SearchImage = JalnoRen.SasControls.SearchImages.Person
        Me.txtAddenda.Size = New System.Drawing.Size(855, 22)
        Me.txtAddenda.SuDataControl = Me.dcMainDataControl
        Me.txtAddenda.TabIndex = 4
        Me.txtAddenda.TextBoxLocation = New System.Drawing.Point(175, 0)
        '
        'txtDirectDepositTransactionCodeLkUpKey
        '
        Me.txtDirectDepositTransactionCodeLkUpKey.AdditionalSelectInfo = CType(1, NortaNix.SU.AdditionalSelectInfo)
        Me.txtDirectDepositTransactionCodeLkUpKey.DataFieldName = CType(740, NortaNix.SU.Fields)
        Me.txtDirectDepositTransactionCodeLkUpKey.DataTableName = CType(85, NortaNix.SU.Tables)
        Me.txtDirectDepositTransactionCodeLkUpKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDirectDepositTransactionCodeLkUpKey.LabelText = "Direct Deposit Transaction Code"
        Me.txtDirectDepositTransactionCodeLkUpKey.Location = New System.Drawing.Point(5, 26)
        Me.txtDirectDepositTransactionCodeLkUpKey.MaxLength = 0
        Me.txtDirectDepositTransactionCodeLkUpKey.Name = "txtDirectDepositTransactionCodeLkUpKey"
        Me.txtDirectDepositTransactionCodeLkUpKey.SasForm = Me
        Me.txtDirectDepositTransactionCodeLkUpKey.Size = New System.Drawing.Size(250, 24)
        Me.txtDirectDepositTransactionCodeLkUpKey.SuDataControl = Me.dcMainDataControl
        Me.txtDirectDepositTransactionCodeLkUpKey.TabIndex = 1
        Me.txtDirectDepositTransactionCodeLkUpKey.TextBoxLocation = New System.Drawing.Point(175, 0)
        Me.txtDirectDepositTransactionCodeLkUpKey.txtEntryValue = CType(resources.GetObject("txtDirectDepositTransactionCodeLkUpKey.txtEntryValue"), Object)
        '
        'txtStandardEntryClassCodeLkUpKey
        '
        Me.txtStandardEntryClassCodeLkUpKey.AdditionalSelectInfo = CType(1, NortaNix.SU.AdditionalSelectInfo)
        Me.txtStandardEntryClassCodeLkUpKey.DataFieldName = CType(2040, NortaNix.SU.Fields)
        Me.txtStandardEntryClassCodeLkUpKey.DataTableName = CType(85, NortaNix.SU.Tables)
        Me.txtStandardEntryClassCodeLkUpKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtStandardEntryClassCodeLkUpKey.LabelText = "Standard Entry Class Code"
        Me.txtStandardEntryClassCodeLkUpKey.Location = New System.Drawing.Point(5, 74)
        Me.txtStandardEntryClassCodeLkUpKey.MaxLength = 0
        Me.txtStandardEntryClassCodeLkUpKey.Name = "txtStandardEntryClassCodeLkUpKey"
        Me.txtStandardEntryClassCodeLkUpKey.SasForm = Me
        Me.txtStandardEntryClassCodeLkUpKey.Size = New System.Drawing.Size(263, 24)
        Me.txtStandardEntryClassCodeLkUpKey.SuDataControl = Me.dcMainDataControl
        Me.txtStandardEntryClassCodeLkUpKey.TabIndex = 3
        Me.txtStandardEntryClassCodeLkUpKey.TextBoxLocation = New System.Drawing.Point(175, 0)
        Me.txtStandardEntryClassCodeLkUpKey.txtEntryValue = CType(resources.GetObject("txtStandardEntryClassCodeLkUpKey.txtEntryValue"), Object)
        '
        'txtDirectDepositBankKey
        '
        Me.txtDirectDepositBankKey.AdditionalSelectInfo = CType(1, NortaNix.SU.AdditionalSelectInfo)
        Me.txtDirectDepositBankKey.DataFieldName = CType(726, NortaNix.SU.Fields)
        Me.txtDirectDepositBankKey.DataTableName = CType(85, NortaNix.SU.Tables)
        Me.txtDirectDepositBankKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDirectDepositBankKey.LabelText = "Direct Deposit Bank ID"
        Me.txtDirectDepositBankKey.Location = New System.Drawing.Point(5, 50)
        Me.txtDirectDepositBankKey.MaxLength = 10
        Me.txtDirectDepositBankKey.Name = "txtDirectDepositBankKey"
        Me.txtDirectDepositBankKey.RequiresAdditionalValidation = True
        Me.txtDirectDepositBankKey.SasForm = Me
        Me.txtDirectDepositBankKey.Size = New System.Drawing.Size(337, 24)
        Me.txtDirectDepositBankKey.SuDataControl = Me.dcMainDataControl
        Me.txtDirectDepositBankKey.TabIndex = 2
        Me.txtDirectDepositBankKey.TextBoxLocation = New System.Drawing.Point(175, 0)
        Me.txtDirectDepositBankKey.txtEntryValue = CType(resources.GetObject("txtDirectDepositBankKey.txtEntryValue"), Object)
        '
        'txtAccountNumber
        '
        Me.txtAccountNumber.AdditionalSelectInfo = CType(1, NortaNix.SU.AdditionalSelectInfo)
        Me.txtAccountNumber.DataFieldName = CType(44, NortaNix.SU.Fields)
        Me.txtAccountNumber.DataTableName = CType(85, NortaNix.SU.Tables)
        Me.txtAccountNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtAccountNumber.LabelText = "Account Number"
        Me.txtAccountNumber.Location = New System.Drawing.Point(5, 4)
        Me.txtAccountNumber.MaxLength = 17
        Me.txtAccountNumber.Name = "txtAccountNumber"
        Me.txtAccountNumber.SasForm = Me
        Me.txtAccountNumber.SearchImage = JalnoRen.SasControls.SearchImages.Person
        Me.txtAccountNumber.Size = New System.Drawing.Size(325, 22)
        Me.txtAccountNumber.SuDataControl = Me.dcMainDataControl
        Me.txtAccountNumber.TabIndex = 0
        Me.txtAccountNumber.TextBoxLocation = New System.Drawing.Point(175, 0)
        Me.txtAccountNumber.ValidationMask = " 0123456789"
        '
        'frmPrPayees
        '
        Me.ClientSize = New System.Drawing.Size(907, 724)
        Me.Controls.Add(Me.tcPayees)
        Me.DescriptionFieldName = CType(1260, NortaNix.SU.Fields)
        Me.IdFieldName = CType(897, NortaNix.SU.Fields)
        Me.KeyFieldName = CType(898, NortaNix.SU.Fields)
        Me.Name = "frmPrPayees"
        Me.ProcedureComboSearch = CType(392, NortaNix.SU.Procedures.Search)
        Me.ProcedureSearch = CType(393, NortaNix.SU.Procedures.Search)
        Me.ProcedureSelect = CType(498, NortaNix.SU.Procedures.Select)
        Me.SearchCaption = "Payees Search"
        Me.ShowSearchBar = True
        Me.Sort = "PayeeID"
        Me.TabControl = Me.tcPayees
        Me.Text = "Payees"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.tcPayees, 0)
        CType(Me.tcPayees, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tcPayees.ResumeLayout(False)
        Me.panInner.ResumeLayout(False)
        Me.panPrimaryAddress.ResumeLayout(False)
        Me.grpCheckOptions.ResumeLayout(False)
        CType(Me.chkStubPrintSchoolIDNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkStubPrintMemberNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkStubPrintEmployeeSocialSecurityNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkStubPrintEmployeeID, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpDeductionRegister.ResumeLayout(False)
        CType(Me.chkPrintSchoolIDNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkPrintMemberNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkPrintEmployeeSocialSecurityNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkPrintEmployeeID, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkActive, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splMain.Panel1.ResumeLayout(False)
        Me.splMain.Panel2.ResumeLayout(False)
        Me.splMain.ResumeLayout(False)
        Me.tpGeneral.ResumeLayout(False)
        CType(Me.grdEmail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpMiscellaneous.ResumeLayout(False)
        Me.panMisc.ResumeLayout(False)
        Me.grpTaxes.ResumeLayout(False)
        Me.panTaxInformation.ResumeLayout(False)
        CType(Me.chkTaxExempt, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpDirectDeposit.ResumeLayout(False)
        CType(Me.chkAutomaticPayment, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkDirectDeposit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panDirectDepositInactive.ResumeLayout(False)
        Me.panDirectDepositActive.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
