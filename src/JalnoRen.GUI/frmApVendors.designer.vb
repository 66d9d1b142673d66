Partial Class frmApVendors
    Inherits JalnoRen.GUI.frmApMaint

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmApVendors))
        Dim Appearance56 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraTab21 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab(True)
        Dim UltraTab22 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab23 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim Appearance69 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance55 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance59 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance49 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance68 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab(True)
        Dim UltraTab24 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab25 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Me.tpPrimaryAddress = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.panPrimaryAddress = New System.Windows.Forms.Panel
        Me.txtContactPerson = New JalnoRen.SasControls.SUEntry
        Me.txtAttention = New JalnoRen.SasControls.SUEntry
        Me.txtInternetAddress = New JalnoRen.SasControls.SUEntry
        Me.txtPostalCode = New JalnoRen.SasControls.SUEntry
        Me.txtFaxNumber = New JalnoRen.SasControls.SUEntry
        Me.txtPhoneNumber2 = New JalnoRen.SasControls.SUEntry
        Me.txtCountry = New JalnoRen.SasControls.SuComboEntry
        Me.txtPhoneNumber1 = New JalnoRen.SasControls.SUEntry
        Me.txtAddress1 = New JalnoRen.SasControls.SUEntry
        Me.txtState = New JalnoRen.SasControls.SuComboEntry
        Me.txtAddress2 = New JalnoRen.SasControls.SUEntry
        Me.txtCity = New JalnoRen.SasControls.SUEntry
        Me.tpPOAddress = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.panPurchaseOrderAddress = New System.Windows.Forms.Panel
        Me.chkPoSame = New JalnoRen.SasControls.SuCheckBox
        Me.panPoAddress = New System.Windows.Forms.Panel
        Me.txtPoInternetAddress = New JalnoRen.SasControls.SUEntry
        Me.txtPoContactPerson = New JalnoRen.SasControls.SUEntry
        Me.txtPoAttention = New JalnoRen.SasControls.SUEntry
        Me.txtPoCountry = New JalnoRen.SasControls.SuComboEntry
        Me.txtPoAddress1 = New JalnoRen.SasControls.SUEntry
        Me.txtPoAddress2 = New JalnoRen.SasControls.SUEntry
        Me.txtPoCity = New JalnoRen.SasControls.SUEntry
        Me.txtPoState = New JalnoRen.SasControls.SuComboEntry
        Me.txtPoPhoneNumber1 = New JalnoRen.SasControls.SUEntry
        Me.txtPoPhoneNumber2 = New JalnoRen.SasControls.SUEntry
        Me.txtPoFaxNumber = New JalnoRen.SasControls.SUEntry
        Me.txtPoZip = New JalnoRen.SasControls.SUEntry
        Me.tpTaxAddress = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.panTaxFormAddress = New System.Windows.Forms.Panel
        Me.chkTaxSame = New JalnoRen.SasControls.SuCheckBox
        Me.panTaxAddress = New System.Windows.Forms.Panel
        Me.txtTaxInternet = New JalnoRen.SasControls.SUEntry
        Me.txtTaxContact = New JalnoRen.SasControls.SUEntry
        Me.txtTaxAttention = New JalnoRen.SasControls.SUEntry
        Me.txtTaxCountry = New JalnoRen.SasControls.SuComboEntry
        Me.txtTaxAddress1 = New JalnoRen.SasControls.SUEntry
        Me.txtTaxAddress2 = New JalnoRen.SasControls.SUEntry
        Me.txtTaxCity = New JalnoRen.SasControls.SUEntry
        Me.txtTaxState = New JalnoRen.SasControls.SuComboEntry
        Me.txtTaxPhone1 = New JalnoRen.SasControls.SUEntry
        Me.txtTaxPhone2 = New JalnoRen.SasControls.SUEntry
        Me.txtTaxFax = New JalnoRen.SasControls.SUEntry
        Me.txtTaxZip = New JalnoRen.SasControls.SUEntry
        Me.tpAddress = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.panAddressTab = New System.Windows.Forms.Panel
        Me.splEmail = New JalnoRen.SasControls.suSplitter
        Me.panAddressTop = New System.Windows.Forms.Panel
        Me.tcAddresses = New Infragistics.Win.UltraWinTabControl.UltraTabControl
        Me.UltraTabSharedControlsPage2 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
        Me.txtEntityRoles = New JalnoRen.SasControls.SUEntry
        Me.txtVendorID = New JalnoRen.SasControls.SuComboEntry
        Me.txtSuffixLkUpKey = New JalnoRen.SasControls.SuComboEntry
        Me.chkActive = New JalnoRen.SasControls.SuCheckBox
        Me.txtFirstName = New JalnoRen.SasControls.SUEntry
        Me.txtPrefix = New JalnoRen.SasControls.SuComboEntry
        Me.txtLastName = New JalnoRen.SasControls.SUEntry
        Me.txtMiddleName = New JalnoRen.SasControls.SUEntry
        Me.txtLegalBusinessName = New JalnoRen.SasControls.SUEntry
        Me.grdEmail = New JalnoRen.SasControls.SuGrid
        Me.tpMiscellaneous = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.panMiscTab = New System.Windows.Forms.Panel
        Me.splMiscFixed = New JalnoRen.SasControls.suSplitter
        Me.grpTaxes = New System.Windows.Forms.GroupBox
        Me.panTaxInformation = New System.Windows.Forms.Panel
        Me.txtPrintLocation = New JalnoRen.SasControls.SuComboEntry
        Me.chkTaxExempt = New JalnoRen.SasControls.SuCheckBox
        Me.txtW9ReceivedDate = New JalnoRen.SasControls.SuDateEntry
        Me.txtW9SentDate = New JalnoRen.SasControls.SuDateEntry
        Me.txtSalesTaxID = New JalnoRen.SasControls.SUEntry
        Me.txt1099Box = New JalnoRen.SasControls.SuComboEntry
        Me.chk1099 = New JalnoRen.SasControls.SuCheckBox
        Me.txtFederalIDType = New JalnoRen.SasControls.SuComboEntry
        Me.txtFederalID = New JalnoRen.SasControls.SUEntry
        Me.txtAdditionalRecipientName = New JalnoRen.SasControls.SUEntry
        Me.grpMiscInfo = New Infragistics.Win.Misc.UltraGroupBox
        Me.splMiscInfo = New JalnoRen.SasControls.suSplitter
        Me.panMiscTop = New System.Windows.Forms.Panel
        Me.grdComments = New JalnoRen.SasControls.SuGrid
        Me.txtCustomerID = New JalnoRen.SasControls.SUEntry
        Me.txtComment = New JalnoRen.SasControls.SUEntry
        Me.txtLastCheckDate = New JalnoRen.SasControls.SuDateEntry
        Me.txtVendorDescription = New JalnoRen.SasControls.SUEntry
        Me.splMiscBottom = New JalnoRen.SasControls.suSplitter
        Me.grdExpenseAccounts = New JalnoRen.SasControls.SuGrid
        Me.grdVendorsVendorGroups = New JalnoRen.SasControls.SuGrid
        Me.tpDirectDeposit = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.panDirectDeposit = New System.Windows.Forms.Panel
        Me.chkAutomaticPayment = New JalnoRen.SasControls.SuCheckBox
        Me.chkDirectDeposit = New JalnoRen.SasControls.SuCheckBox
        Me.panDirectDepositActive = New System.Windows.Forms.Panel
        Me.txtAddenda = New JalnoRen.SasControls.SUEntry
        Me.txtDirectDepositTransactionCodeLkUpKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtStandardEntryClassCodeLkUpKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtDirectDepositBankKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtAccountNumber = New JalnoRen.SasControls.SUEntry
        Me.panDirectDepositInactive = New System.Windows.Forms.Panel
        Me.txtAddendaDisabled = New JalnoRen.SasControls.SUEntry
        Me.txtDirectDepositTransactionCodeLkUpKeyDisabled = New JalnoRen.SasControls.SuComboEntry
        Me.txtStandardEntryClassCodeLkUpKeyDisabled = New JalnoRen.SasControls.SuComboEntry
        Me.txtDirectDepositBankKeyDisabled = New JalnoRen.SasControls.SuComboEntry
        Me.txtAccountNumberDisabled = New JalnoRen.SasControls.SUEntry
        Me.tcMain = New Infragistics.Win.UltraWinTabControl.UltraTabControl
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
        Me.tpPrimaryAddress.SuspendLayout()
        Me.panPrimaryAddress.SuspendLayout()
        Me.tpPOAddress.SuspendLayout()
        Me.panPurchaseOrderAddress.SuspendLayout()
        CType(Me.chkPoSame, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panPoAddress.SuspendLayout()
        Me.tpTaxAddress.SuspendLayout()
        Me.panTaxFormAddress.SuspendLayout()
        CType(Me.chkTaxSame, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panTaxAddress.SuspendLayout()
        Me.tpAddress.SuspendLayout()
        Me.panAddressTab.SuspendLayout()
        Me.splEmail.Panel1.SuspendLayout()
        Me.splEmail.Panel2.SuspendLayout()
        Me.splEmail.SuspendLayout()
        Me.panAddressTop.SuspendLayout()
        CType(Me.tcAddresses, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tcAddresses.SuspendLayout()
        CType(Me.chkActive, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdEmail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpMiscellaneous.SuspendLayout()
        Me.panMiscTab.SuspendLayout()
        Me.splMiscFixed.Panel1.SuspendLayout()
        Me.splMiscFixed.Panel2.SuspendLayout()
        Me.splMiscFixed.SuspendLayout()
        Me.grpTaxes.SuspendLayout()
        Me.panTaxInformation.SuspendLayout()
        CType(Me.chkTaxExempt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chk1099, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpMiscInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpMiscInfo.SuspendLayout()
        Me.splMiscInfo.Panel1.SuspendLayout()
        Me.splMiscInfo.Panel2.SuspendLayout()
        Me.splMiscInfo.SuspendLayout()
        Me.panMiscTop.SuspendLayout()
        CType(Me.grdComments, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splMiscBottom.Panel1.SuspendLayout()
        Me.splMiscBottom.Panel2.SuspendLayout()
        Me.splMiscBottom.SuspendLayout()
        CType(Me.grdExpenseAccounts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdVendorsVendorGroups, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpDirectDeposit.SuspendLayout()
        Me.panDirectDeposit.SuspendLayout()
        CType(Me.chkAutomaticPayment, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkDirectDeposit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panDirectDepositActive.SuspendLayout()
        Me.panDirectDepositInactive.SuspendLayout()
        CType(Me.tcMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tcMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.DataGroup = "Address"
        Me.dcMainDataControl.MainDataGroup = "Address"
        Me.dcMainDataControl.ReloadOnSave = True
        '
        'lblSuToolTip
        '
        Me.lblSuToolTip.Location = New System.Drawing.Point(942, 544)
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
        '
        'tpPrimaryAddress
        '
        Me.tpPrimaryAddress.Controls.Add(Me.panPrimaryAddress)
        Me.tpPrimaryAddress.Location = New System.Drawing.Point(1, 23)
        Me.tpPrimaryAddress.Name = "tpPrimaryAddress"
        Me.tpPrimaryAddress.Size = New System.Drawing.Size(595, 313)
        '
        'panPrimaryAddress
        '
        Me.panPrimaryAddress.AutoScroll = True
        Me.panPrimaryAddress.Controls.Add(Me.txtContactPerson)
        Me.panPrimaryAddress.Controls.Add(Me.txtAttention)
        Me.panPrimaryAddress.Controls.Add(Me.txtInternetAddress)
        Me.panPrimaryAddress.Controls.Add(Me.txtPostalCode)
        Me.panPrimaryAddress.Controls.Add(Me.txtFaxNumber)
        Me.panPrimaryAddress.Controls.Add(Me.txtPhoneNumber2)
        Me.panPrimaryAddress.Controls.Add(Me.txtCountry)
        Me.panPrimaryAddress.Controls.Add(Me.txtPhoneNumber1)
        Me.panPrimaryAddress.Controls.Add(Me.txtAddress1)
        Me.panPrimaryAddress.Controls.Add(Me.txtState)
        Me.panPrimaryAddress.Controls.Add(Me.txtAddress2)
        Me.panPrimaryAddress.Controls.Add(Me.txtCity)
        Me.panPrimaryAddress.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panPrimaryAddress.Location = New System.Drawing.Point(0, 0)
        Me.panPrimaryAddress.Name = "panPrimaryAddress"
        Me.panPrimaryAddress.Size = New System.Drawing.Size(595, 313)
        Me.panPrimaryAddress.TabIndex = 0
        '
        'txtContactPerson
        '
        Me.txtContactPerson.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Contains
        Me.txtContactPerson.DataFieldName = NortaNix.SU.Fields.vnd_ContactPersonLegalBusinessName
        Me.txtContactPerson.DataTableName = NortaNix.SU.Tables.Vendor
        Me.txtContactPerson.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtContactPerson.LabelText = "Contact Person"
        Me.txtContactPerson.Location = New System.Drawing.Point(10, 282)
        Me.txtContactPerson.MaxLength = 30
        Me.txtContactPerson.Name = "txtContactPerson"
        Me.txtContactPerson.SasForm = Me
        Me.txtContactPerson.SearchImage = JalnoRen.SasControls.SearchImages.SearchAllFields
        Me.txtContactPerson.Size = New System.Drawing.Size(381, 22)
        Me.txtContactPerson.SuDataControl = Me.dcMainDataControl
        Me.txtContactPerson.TabIndex = 11
        Me.txtContactPerson.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtAttention
        '
        Me.txtAttention.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Contains
        Me.txtAttention.DataFieldName = NortaNix.SU.Fields.ent_Attention
        Me.txtAttention.DataTableName = NortaNix.SU.Tables.Vendor
        Me.txtAttention.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtAttention.LabelText = "Attention"
        Me.txtAttention.Location = New System.Drawing.Point(10, 36)
        Me.txtAttention.MaxLength = 30
        Me.txtAttention.Name = "txtAttention"
        Me.txtAttention.SasForm = Me
        Me.txtAttention.SearchImage = JalnoRen.SasControls.SearchImages.SearchAllFields
        Me.txtAttention.Size = New System.Drawing.Size(381, 22)
        Me.txtAttention.SuDataControl = Me.dcMainDataControl
        Me.txtAttention.TabIndex = 0
        Me.txtAttention.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtInternetAddress
        '
        Me.txtInternetAddress.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Contains
        Me.txtInternetAddress.DataFieldName = NortaNix.SU.Fields.vnd_InternetAddress
        Me.txtInternetAddress.DataTableName = NortaNix.SU.Tables.Vendor
        Me.txtInternetAddress.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtInternetAddress.LabelText = "Internet Address"
        Me.txtInternetAddress.Location = New System.Drawing.Point(10, 260)
        Me.txtInternetAddress.MaxLength = 50
        Me.txtInternetAddress.MinimumSize = New System.Drawing.Size(357, 22)
        Me.txtInternetAddress.Name = "txtInternetAddress"
        Me.txtInternetAddress.SasForm = Me
        Me.txtInternetAddress.SearchImage = JalnoRen.SasControls.SearchImages.AddressSearch
        Me.txtInternetAddress.Size = New System.Drawing.Size(550, 22)
        Me.txtInternetAddress.SuDataControl = Me.dcMainDataControl
        Me.txtInternetAddress.TabIndex = 10
        Me.txtInternetAddress.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtPostalCode
        '
        Me.txtPostalCode.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Contains
        Me.txtPostalCode.DataFieldName = NortaNix.SU.Fields.adr_PostalCode
        Me.txtPostalCode.DataTableName = NortaNix.SU.Tables.Vendor
        Me.txtPostalCode.EditType = JalnoRen.SasControls.EditTypes.Postal
        Me.txtPostalCode.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPostalCode.LabelText = "Zip Code"
        Me.txtPostalCode.Location = New System.Drawing.Point(10, 148)
        Me.txtPostalCode.MaxLength = 15
        Me.txtPostalCode.Name = "txtPostalCode"
        Me.txtPostalCode.SasForm = Me
        Me.txtPostalCode.SearchImage = JalnoRen.SasControls.SearchImages.Zip
        Me.txtPostalCode.Size = New System.Drawing.Size(261, 22)
        Me.txtPostalCode.SuDataControl = Me.dcMainDataControl
        Me.txtPostalCode.TabIndex = 5
        Me.txtPostalCode.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtFaxNumber
        '
        Me.txtFaxNumber.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Contains
        Me.txtFaxNumber.DataFieldName = NortaNix.SU.Fields.ent_FaxNumber
        Me.txtFaxNumber.DataTableName = NortaNix.SU.Tables.Vendor
        Me.txtFaxNumber.EditType = JalnoRen.SasControls.EditTypes.Phone
        Me.txtFaxNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFaxNumber.LabelText = "Fax Number"
        Me.txtFaxNumber.Location = New System.Drawing.Point(10, 238)
        Me.txtFaxNumber.MaxLength = 30
        Me.txtFaxNumber.Name = "txtFaxNumber"
        Me.txtFaxNumber.SasForm = Me
        Me.txtFaxNumber.SearchImage = JalnoRen.SasControls.SearchImages.SearchAllFields
        Me.txtFaxNumber.Size = New System.Drawing.Size(381, 22)
        Me.txtFaxNumber.SuDataControl = Me.dcMainDataControl
        Me.txtFaxNumber.TabIndex = 9
        Me.txtFaxNumber.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtPhoneNumber2
        '
        Me.txtPhoneNumber2.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Contains
        Me.txtPhoneNumber2.DataFieldName = NortaNix.SU.Fields.ent_MainPhoneNumber2
        Me.txtPhoneNumber2.DataTableName = NortaNix.SU.Tables.Vendor
        Me.txtPhoneNumber2.EditType = JalnoRen.SasControls.EditTypes.Phone
        Me.txtPhoneNumber2.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPhoneNumber2.LabelText = "Phone Number 2"
        Me.txtPhoneNumber2.Location = New System.Drawing.Point(10, 216)
        Me.txtPhoneNumber2.MaxLength = 30
        Me.txtPhoneNumber2.Name = "txtPhoneNumber2"
        Me.txtPhoneNumber2.SasForm = Me
        Me.txtPhoneNumber2.SearchImage = JalnoRen.SasControls.SearchImages.SearchAllFields
        Me.txtPhoneNumber2.Size = New System.Drawing.Size(381, 22)
        Me.txtPhoneNumber2.SuDataControl = Me.dcMainDataControl
        Me.txtPhoneNumber2.TabIndex = 8
        Me.txtPhoneNumber2.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtCountry
        '
        Me.txtCountry.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Contains
        Me.txtCountry.DataFieldName = NortaNix.SU.Fields.adr_CountryLkUp_Key
        Me.txtCountry.DataTableName = NortaNix.SU.Tables.Vendor
        Me.txtCountry.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCountry.LabelText = "Country"
        Me.txtCountry.Location = New System.Drawing.Point(10, 170)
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
        'txtPhoneNumber1
        '
        Me.txtPhoneNumber1.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Contains
        Me.txtPhoneNumber1.DataFieldName = NortaNix.SU.Fields.ent_MainPhoneNumber1
        Me.txtPhoneNumber1.DataTableName = NortaNix.SU.Tables.Vendor
        Me.txtPhoneNumber1.EditType = JalnoRen.SasControls.EditTypes.Phone
        Me.txtPhoneNumber1.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPhoneNumber1.LabelText = "Phone Number 1"
        Me.txtPhoneNumber1.Location = New System.Drawing.Point(10, 194)
        Me.txtPhoneNumber1.MaxLength = 30
        Me.txtPhoneNumber1.Name = "txtPhoneNumber1"
        Me.txtPhoneNumber1.SasForm = Me
        Me.txtPhoneNumber1.SearchImage = JalnoRen.SasControls.SearchImages.SearchAllFields
        Me.txtPhoneNumber1.Size = New System.Drawing.Size(381, 22)
        Me.txtPhoneNumber1.SuDataControl = Me.dcMainDataControl
        Me.txtPhoneNumber1.TabIndex = 7
        Me.txtPhoneNumber1.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtAddress1
        '
        Me.txtAddress1.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Contains
        Me.txtAddress1.DataFieldName = NortaNix.SU.Fields.adr_Address1
        Me.txtAddress1.DataTableName = NortaNix.SU.Tables.Vendor
        Me.txtAddress1.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtAddress1.LabelText = "Address 1"
        Me.txtAddress1.Location = New System.Drawing.Point(10, 58)
        Me.txtAddress1.MaxLength = 30
        Me.txtAddress1.Name = "txtAddress1"
        Me.txtAddress1.SasForm = Me
        Me.txtAddress1.SearchImage = JalnoRen.SasControls.SearchImages.SearchAllFields
        Me.txtAddress1.Size = New System.Drawing.Size(381, 22)
        Me.txtAddress1.SuDataControl = Me.dcMainDataControl
        Me.txtAddress1.TabIndex = 1
        Me.txtAddress1.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtState
        '
        Me.txtState.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Contains
        Me.txtState.DataFieldName = NortaNix.SU.Fields.adr_State
        Me.txtState.DataTableName = NortaNix.SU.Tables.Vendor
        Me.txtState.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtState.LabelText = "State/Province"
        Me.txtState.Location = New System.Drawing.Point(10, 124)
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
        'txtAddress2
        '
        Me.txtAddress2.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Contains
        Me.txtAddress2.DataFieldName = NortaNix.SU.Fields.adr_Address2
        Me.txtAddress2.DataTableName = NortaNix.SU.Tables.Vendor
        Me.txtAddress2.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtAddress2.LabelText = "Address 2"
        Me.txtAddress2.Location = New System.Drawing.Point(10, 80)
        Me.txtAddress2.MaxLength = 30
        Me.txtAddress2.Name = "txtAddress2"
        Me.txtAddress2.SasForm = Me
        Me.txtAddress2.SearchImage = JalnoRen.SasControls.SearchImages.SearchAllFields
        Me.txtAddress2.Size = New System.Drawing.Size(381, 22)
        Me.txtAddress2.SuDataControl = Me.dcMainDataControl
        Me.txtAddress2.TabIndex = 2
        Me.txtAddress2.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtCity
        '
        Me.txtCity.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Contains
        Me.txtCity.DataFieldName = NortaNix.SU.Fields.adr_City
        Me.txtCity.DataTableName = NortaNix.SU.Tables.Vendor
        Me.txtCity.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCity.LabelText = "City"
        Me.txtCity.Location = New System.Drawing.Point(10, 102)
        Me.txtCity.MaxLength = 25
        Me.txtCity.Name = "txtCity"
        Me.txtCity.SasForm = Me
        Me.txtCity.SearchImage = JalnoRen.SasControls.SearchImages.SearchAllFields
        Me.txtCity.Size = New System.Drawing.Size(313, 22)
        Me.txtCity.SuDataControl = Me.dcMainDataControl
        Me.txtCity.TabIndex = 3
        Me.txtCity.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'tpPOAddress
        '
        Me.tpPOAddress.Controls.Add(Me.panPurchaseOrderAddress)
        Me.tpPOAddress.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpPOAddress.Name = "tpPOAddress"
        Me.tpPOAddress.Size = New System.Drawing.Size(595, 313)
        '
        'panPurchaseOrderAddress
        '
        Me.panPurchaseOrderAddress.AutoScroll = True
        Me.panPurchaseOrderAddress.Controls.Add(Me.chkPoSame)
        Me.panPurchaseOrderAddress.Controls.Add(Me.panPoAddress)
        Me.panPurchaseOrderAddress.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panPurchaseOrderAddress.Location = New System.Drawing.Point(0, 0)
        Me.panPurchaseOrderAddress.Name = "panPurchaseOrderAddress"
        Me.panPurchaseOrderAddress.Size = New System.Drawing.Size(595, 313)
        Me.panPurchaseOrderAddress.TabIndex = 0
        '
        'chkPoSame
        '
        Appearance56.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance56.TextHAlignAsString = "Left"
        Appearance56.TextVAlignAsString = "Middle"
        Me.chkPoSame.Appearance = Appearance56
        Me.chkPoSame.Location = New System.Drawing.Point(33, 9)
        Me.chkPoSame.Name = "chkPoSame"
        Me.chkPoSame.SasForm = Me
        Me.chkPoSame.Size = New System.Drawing.Size(158, 16)
        Me.chkPoSame.TabIndex = 0
        Me.chkPoSame.Text = "Same as Primary Address"
        Me.chkPoSame.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panPoAddress
        '
        Me.panPoAddress.Controls.Add(Me.txtPoInternetAddress)
        Me.panPoAddress.Controls.Add(Me.txtPoContactPerson)
        Me.panPoAddress.Controls.Add(Me.txtPoAttention)
        Me.panPoAddress.Controls.Add(Me.txtPoCountry)
        Me.panPoAddress.Controls.Add(Me.txtPoAddress1)
        Me.panPoAddress.Controls.Add(Me.txtPoAddress2)
        Me.panPoAddress.Controls.Add(Me.txtPoCity)
        Me.panPoAddress.Controls.Add(Me.txtPoState)
        Me.panPoAddress.Controls.Add(Me.txtPoPhoneNumber1)
        Me.panPoAddress.Controls.Add(Me.txtPoPhoneNumber2)
        Me.panPoAddress.Controls.Add(Me.txtPoFaxNumber)
        Me.panPoAddress.Controls.Add(Me.txtPoZip)
        Me.panPoAddress.Location = New System.Drawing.Point(0, 31)
        Me.panPoAddress.Name = "panPoAddress"
        Me.panPoAddress.Size = New System.Drawing.Size(593, 279)
        Me.panPoAddress.TabIndex = 1
        '
        'txtPoInternetAddress
        '
        Me.txtPoInternetAddress.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.POOriginalData
        Me.txtPoInternetAddress.DataFieldName = NortaNix.SU.Fields.vnd_InternetAddress
        Me.txtPoInternetAddress.DataTableName = NortaNix.SU.Tables.Vendor
        Me.txtPoInternetAddress.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPoInternetAddress.LabelText = "Internet Address"
        Me.txtPoInternetAddress.Location = New System.Drawing.Point(10, 229)
        Me.txtPoInternetAddress.MaxLength = 50
        Me.txtPoInternetAddress.MinimumSize = New System.Drawing.Size(358, 22)
        Me.txtPoInternetAddress.Name = "txtPoInternetAddress"
        Me.txtPoInternetAddress.SasForm = Me
        Me.txtPoInternetAddress.SearchImage = JalnoRen.SasControls.SearchImages.AddressSearch
        Me.txtPoInternetAddress.Size = New System.Drawing.Size(550, 22)
        Me.txtPoInternetAddress.SuDataControl = Me.dcMainDataControl
        Me.txtPoInternetAddress.TabIndex = 10
        Me.txtPoInternetAddress.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtPoContactPerson
        '
        Me.txtPoContactPerson.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.POOriginalData
        Me.txtPoContactPerson.DataFieldName = NortaNix.SU.Fields.vnd_ContactPersonLegalBusinessName
        Me.txtPoContactPerson.DataTableName = NortaNix.SU.Tables.Vendor
        Me.txtPoContactPerson.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPoContactPerson.LabelText = "Contact Person"
        Me.txtPoContactPerson.Location = New System.Drawing.Point(10, 251)
        Me.txtPoContactPerson.MaxLength = 30
        Me.txtPoContactPerson.Name = "txtPoContactPerson"
        Me.txtPoContactPerson.SasForm = Me
        Me.txtPoContactPerson.SearchImage = JalnoRen.SasControls.SearchImages.SearchAllFields
        Me.txtPoContactPerson.Size = New System.Drawing.Size(381, 22)
        Me.txtPoContactPerson.SuDataControl = Me.dcMainDataControl
        Me.txtPoContactPerson.TabIndex = 11
        Me.txtPoContactPerson.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtPoAttention
        '
        Me.txtPoAttention.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.POOriginalData
        Me.txtPoAttention.DataFieldName = NortaNix.SU.Fields.ent_Attention
        Me.txtPoAttention.DataTableName = NortaNix.SU.Tables.Vendor
        Me.txtPoAttention.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPoAttention.LabelText = "Attention"
        Me.txtPoAttention.Location = New System.Drawing.Point(10, 5)
        Me.txtPoAttention.MaxLength = 30
        Me.txtPoAttention.Name = "txtPoAttention"
        Me.txtPoAttention.SasForm = Me
        Me.txtPoAttention.SearchImage = JalnoRen.SasControls.SearchImages.SearchAllFields
        Me.txtPoAttention.Size = New System.Drawing.Size(381, 22)
        Me.txtPoAttention.SuDataControl = Me.dcMainDataControl
        Me.txtPoAttention.TabIndex = 0
        Me.txtPoAttention.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtPoCountry
        '
        Me.txtPoCountry.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.POOriginalData
        Me.txtPoCountry.DataFieldName = NortaNix.SU.Fields.adr_CountryLkUp_Key
        Me.txtPoCountry.DataTableName = NortaNix.SU.Tables.Vendor
        Me.txtPoCountry.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPoCountry.LabelText = "Country"
        Me.txtPoCountry.Location = New System.Drawing.Point(10, 139)
        Me.txtPoCountry.MaxLength = 10
        Me.txtPoCountry.Name = "txtPoCountry"
        Me.txtPoCountry.RequiresAdditionalValidation = True
        Me.txtPoCountry.SasForm = Me
        Me.txtPoCountry.Size = New System.Drawing.Size(242, 24)
        Me.txtPoCountry.SuDataControl = Me.dcMainDataControl
        Me.txtPoCountry.TabIndex = 6
        Me.txtPoCountry.TextBoxLocation = New System.Drawing.Point(115, 0)
        Me.txtPoCountry.txtEntryValue = CType(resources.GetObject("txtPoCountry.txtEntryValue"), Object)
        '
        'txtPoAddress1
        '
        Me.txtPoAddress1.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.POOriginalData
        Me.txtPoAddress1.DataFieldName = NortaNix.SU.Fields.adr_Address1
        Me.txtPoAddress1.DataTableName = NortaNix.SU.Tables.Vendor
        Me.txtPoAddress1.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPoAddress1.LabelText = "Address 1"
        Me.txtPoAddress1.Location = New System.Drawing.Point(10, 27)
        Me.txtPoAddress1.MaxLength = 30
        Me.txtPoAddress1.Name = "txtPoAddress1"
        Me.txtPoAddress1.SasForm = Me
        Me.txtPoAddress1.SearchImage = JalnoRen.SasControls.SearchImages.SearchAllFields
        Me.txtPoAddress1.Size = New System.Drawing.Size(381, 22)
        Me.txtPoAddress1.SuDataControl = Me.dcMainDataControl
        Me.txtPoAddress1.TabIndex = 1
        Me.txtPoAddress1.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtPoAddress2
        '
        Me.txtPoAddress2.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.POOriginalData
        Me.txtPoAddress2.DataFieldName = NortaNix.SU.Fields.adr_Address2
        Me.txtPoAddress2.DataTableName = NortaNix.SU.Tables.Vendor
        Me.txtPoAddress2.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPoAddress2.LabelText = "Address 2"
        Me.txtPoAddress2.Location = New System.Drawing.Point(10, 49)
        Me.txtPoAddress2.MaxLength = 30
        Me.txtPoAddress2.Name = "txtPoAddress2"
        Me.txtPoAddress2.SasForm = Me
        Me.txtPoAddress2.SearchImage = JalnoRen.SasControls.SearchImages.SearchAllFields
        Me.txtPoAddress2.Size = New System.Drawing.Size(381, 22)
        Me.txtPoAddress2.SuDataControl = Me.dcMainDataControl
        Me.txtPoAddress2.TabIndex = 2
        Me.txtPoAddress2.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtPoCity
        '
        Me.txtPoCity.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.POOriginalData
        Me.txtPoCity.DataFieldName = NortaNix.SU.Fields.adr_City
        Me.txtPoCity.DataTableName = NortaNix.SU.Tables.Vendor
        Me.txtPoCity.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPoCity.LabelText = "City"
        Me.txtPoCity.Location = New System.Drawing.Point(10, 71)
        Me.txtPoCity.MaxLength = 25
        Me.txtPoCity.Name = "txtPoCity"
        Me.txtPoCity.SasForm = Me
        Me.txtPoCity.SearchImage = JalnoRen.SasControls.SearchImages.SearchAllFields
        Me.txtPoCity.Size = New System.Drawing.Size(313, 22)
        Me.txtPoCity.SuDataControl = Me.dcMainDataControl
        Me.txtPoCity.TabIndex = 3
        Me.txtPoCity.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtPoState
        '
        Me.txtPoState.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.POOriginalData
        Me.txtPoState.DataFieldName = NortaNix.SU.Fields.adr_State
        Me.txtPoState.DataTableName = NortaNix.SU.Tables.Vendor
        Me.txtPoState.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPoState.LabelText = "State/Province"
        Me.txtPoState.Location = New System.Drawing.Point(10, 93)
        Me.txtPoState.MaxLength = 10
        Me.txtPoState.Name = "txtPoState"
        Me.txtPoState.RequiresAdditionalValidation = True
        Me.txtPoState.SasForm = Me
        Me.txtPoState.Size = New System.Drawing.Size(277, 24)
        Me.txtPoState.SuDataControl = Me.dcMainDataControl
        Me.txtPoState.TabIndex = 4
        Me.txtPoState.TextBoxLocation = New System.Drawing.Point(115, 0)
        Me.txtPoState.txtEntryValue = CType(resources.GetObject("txtPoState.txtEntryValue"), Object)
        '
        'txtPoPhoneNumber1
        '
        Me.txtPoPhoneNumber1.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.POOriginalData
        Me.txtPoPhoneNumber1.DataFieldName = NortaNix.SU.Fields.ent_MainPhoneNumber1
        Me.txtPoPhoneNumber1.DataTableName = NortaNix.SU.Tables.Vendor
        Me.txtPoPhoneNumber1.EditType = JalnoRen.SasControls.EditTypes.Phone
        Me.txtPoPhoneNumber1.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPoPhoneNumber1.LabelText = "Phone Number 1"
        Me.txtPoPhoneNumber1.Location = New System.Drawing.Point(10, 163)
        Me.txtPoPhoneNumber1.MaxLength = 30
        Me.txtPoPhoneNumber1.Name = "txtPoPhoneNumber1"
        Me.txtPoPhoneNumber1.SasForm = Me
        Me.txtPoPhoneNumber1.SearchImage = JalnoRen.SasControls.SearchImages.SearchAllFields
        Me.txtPoPhoneNumber1.Size = New System.Drawing.Size(381, 22)
        Me.txtPoPhoneNumber1.SuDataControl = Me.dcMainDataControl
        Me.txtPoPhoneNumber1.TabIndex = 7
        Me.txtPoPhoneNumber1.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtPoPhoneNumber2
        '
        Me.txtPoPhoneNumber2.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.POOriginalData
        Me.txtPoPhoneNumber2.DataFieldName = NortaNix.SU.Fields.ent_MainPhoneNumber2
        Me.txtPoPhoneNumber2.DataTableName = NortaNix.SU.Tables.Vendor
        Me.txtPoPhoneNumber2.EditType = JalnoRen.SasControls.EditTypes.Phone
        Me.txtPoPhoneNumber2.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPoPhoneNumber2.LabelText = "Phone Number 2"
        Me.txtPoPhoneNumber2.Location = New System.Drawing.Point(10, 185)
        Me.txtPoPhoneNumber2.MaxLength = 30
        Me.txtPoPhoneNumber2.Name = "txtPoPhoneNumber2"
        Me.txtPoPhoneNumber2.SasForm = Me
        Me.txtPoPhoneNumber2.SearchImage = JalnoRen.SasControls.SearchImages.SearchAllFields
        Me.txtPoPhoneNumber2.Size = New System.Drawing.Size(381, 22)
        Me.txtPoPhoneNumber2.SuDataControl = Me.dcMainDataControl
        Me.txtPoPhoneNumber2.TabIndex = 8
        Me.txtPoPhoneNumber2.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtPoFaxNumber
        '
        Me.txtPoFaxNumber.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.POOriginalData
        Me.txtPoFaxNumber.DataFieldName = NortaNix.SU.Fields.ent_FaxNumber
        Me.txtPoFaxNumber.DataTableName = NortaNix.SU.Tables.Vendor
        Me.txtPoFaxNumber.EditType = JalnoRen.SasControls.EditTypes.Phone
        Me.txtPoFaxNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPoFaxNumber.LabelText = "Fax Number"
        Me.txtPoFaxNumber.Location = New System.Drawing.Point(10, 207)
        Me.txtPoFaxNumber.MaxLength = 30
        Me.txtPoFaxNumber.Name = "txtPoFaxNumber"
        Me.txtPoFaxNumber.SasForm = Me
        Me.txtPoFaxNumber.SearchImage = JalnoRen.SasControls.SearchImages.SearchAllFields
        Me.txtPoFaxNumber.Size = New System.Drawing.Size(381, 22)
        Me.txtPoFaxNumber.SuDataControl = Me.dcMainDataControl
        Me.txtPoFaxNumber.TabIndex = 9
        Me.txtPoFaxNumber.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtPoZip
        '
        Me.txtPoZip.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.POOriginalData
        Me.txtPoZip.DataFieldName = NortaNix.SU.Fields.adr_PostalCode
        Me.txtPoZip.DataTableName = NortaNix.SU.Tables.Vendor
        Me.txtPoZip.EditType = JalnoRen.SasControls.EditTypes.Postal
        Me.txtPoZip.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPoZip.LabelText = "Zip Code"
        Me.txtPoZip.Location = New System.Drawing.Point(10, 117)
        Me.txtPoZip.MaxLength = 15
        Me.txtPoZip.Name = "txtPoZip"
        Me.txtPoZip.SasForm = Me
        Me.txtPoZip.SearchImage = JalnoRen.SasControls.SearchImages.Zip
        Me.txtPoZip.Size = New System.Drawing.Size(261, 22)
        Me.txtPoZip.SuDataControl = Me.dcMainDataControl
        Me.txtPoZip.TabIndex = 5
        Me.txtPoZip.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'tpTaxAddress
        '
        Me.tpTaxAddress.Controls.Add(Me.panTaxFormAddress)
        Me.tpTaxAddress.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpTaxAddress.Name = "tpTaxAddress"
        Me.tpTaxAddress.Size = New System.Drawing.Size(595, 313)
        '
        'panTaxFormAddress
        '
        Me.panTaxFormAddress.AutoScroll = True
        Me.panTaxFormAddress.Controls.Add(Me.chkTaxSame)
        Me.panTaxFormAddress.Controls.Add(Me.panTaxAddress)
        Me.panTaxFormAddress.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panTaxFormAddress.Location = New System.Drawing.Point(0, 0)
        Me.panTaxFormAddress.Name = "panTaxFormAddress"
        Me.panTaxFormAddress.Size = New System.Drawing.Size(595, 313)
        Me.panTaxFormAddress.TabIndex = 0
        '
        'chkTaxSame
        '
        Appearance7.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance7.TextHAlignAsString = "Left"
        Appearance7.TextVAlignAsString = "Middle"
        Me.chkTaxSame.Appearance = Appearance7
        Me.chkTaxSame.Location = New System.Drawing.Point(33, 9)
        Me.chkTaxSame.Name = "chkTaxSame"
        Me.chkTaxSame.SasForm = Me
        Me.chkTaxSame.Size = New System.Drawing.Size(158, 16)
        Me.chkTaxSame.TabIndex = 0
        Me.chkTaxSame.Text = "Same as Primary Address"
        Me.chkTaxSame.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panTaxAddress
        '
        Me.panTaxAddress.Controls.Add(Me.txtTaxInternet)
        Me.panTaxAddress.Controls.Add(Me.txtTaxContact)
        Me.panTaxAddress.Controls.Add(Me.txtTaxAttention)
        Me.panTaxAddress.Controls.Add(Me.txtTaxCountry)
        Me.panTaxAddress.Controls.Add(Me.txtTaxAddress1)
        Me.panTaxAddress.Controls.Add(Me.txtTaxAddress2)
        Me.panTaxAddress.Controls.Add(Me.txtTaxCity)
        Me.panTaxAddress.Controls.Add(Me.txtTaxState)
        Me.panTaxAddress.Controls.Add(Me.txtTaxPhone1)
        Me.panTaxAddress.Controls.Add(Me.txtTaxPhone2)
        Me.panTaxAddress.Controls.Add(Me.txtTaxFax)
        Me.panTaxAddress.Controls.Add(Me.txtTaxZip)
        Me.panTaxAddress.Location = New System.Drawing.Point(0, 31)
        Me.panTaxAddress.Name = "panTaxAddress"
        Me.panTaxAddress.Size = New System.Drawing.Size(593, 279)
        Me.panTaxAddress.TabIndex = 1
        '
        'txtTaxInternet
        '
        Me.txtTaxInternet.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Tax
        Me.txtTaxInternet.DataFieldName = NortaNix.SU.Fields.vnd_InternetAddress
        Me.txtTaxInternet.DataTableName = NortaNix.SU.Tables.Vendor
        Me.txtTaxInternet.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtTaxInternet.LabelText = "Internet Address"
        Me.txtTaxInternet.Location = New System.Drawing.Point(10, 229)
        Me.txtTaxInternet.MaxLength = 50
        Me.txtTaxInternet.MinimumSize = New System.Drawing.Size(358, 22)
        Me.txtTaxInternet.Name = "txtTaxInternet"
        Me.txtTaxInternet.SasForm = Me
        Me.txtTaxInternet.SearchImage = JalnoRen.SasControls.SearchImages.AddressSearch
        Me.txtTaxInternet.Size = New System.Drawing.Size(550, 22)
        Me.txtTaxInternet.SuDataControl = Me.dcMainDataControl
        Me.txtTaxInternet.TabIndex = 10
        Me.txtTaxInternet.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtTaxContact
        '
        Me.txtTaxContact.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Tax
        Me.txtTaxContact.DataFieldName = NortaNix.SU.Fields.vnd_ContactPersonLegalBusinessName
        Me.txtTaxContact.DataTableName = NortaNix.SU.Tables.Vendor
        Me.txtTaxContact.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtTaxContact.LabelText = "Contact Person"
        Me.txtTaxContact.Location = New System.Drawing.Point(10, 251)
        Me.txtTaxContact.MaxLength = 30
        Me.txtTaxContact.Name = "txtTaxContact"
        Me.txtTaxContact.SasForm = Me
        Me.txtTaxContact.SearchImage = JalnoRen.SasControls.SearchImages.SearchAllFields
        Me.txtTaxContact.Size = New System.Drawing.Size(381, 22)
        Me.txtTaxContact.SuDataControl = Me.dcMainDataControl
        Me.txtTaxContact.TabIndex = 11
        Me.txtTaxContact.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtTaxAttention
        '
        Me.txtTaxAttention.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Tax
        Me.txtTaxAttention.DataFieldName = NortaNix.SU.Fields.ent_Attention
        Me.txtTaxAttention.DataTableName = NortaNix.SU.Tables.Vendor
        Me.txtTaxAttention.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtTaxAttention.LabelText = "Attention"
        Me.txtTaxAttention.Location = New System.Drawing.Point(10, 5)
        Me.txtTaxAttention.MaxLength = 30
        Me.txtTaxAttention.Name = "txtTaxAttention"
        Me.txtTaxAttention.SasForm = Me
        Me.txtTaxAttention.SearchImage = JalnoRen.SasControls.SearchImages.SearchAllFields
        Me.txtTaxAttention.Size = New System.Drawing.Size(381, 22)
        Me.txtTaxAttention.SuDataControl = Me.dcMainDataControl
        Me.txtTaxAttention.TabIndex = 0
        Me.txtTaxAttention.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtTaxCountry
        '
        Me.txtTaxCountry.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Tax
        Me.txtTaxCountry.DataFieldName = NortaNix.SU.Fields.adr_CountryLkUp_Key
        Me.txtTaxCountry.DataTableName = NortaNix.SU.Tables.Vendor
        Me.txtTaxCountry.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtTaxCountry.LabelText = "Country"
        Me.txtTaxCountry.Location = New System.Drawing.Point(10, 139)
        Me.txtTaxCountry.MaxLength = 10
        Me.txtTaxCountry.Name = "txtTaxCountry"
        Me.txtTaxCountry.RequiresAdditionalValidation = True
        Me.txtTaxCountry.SasForm = Me
        Me.txtTaxCountry.Size = New System.Drawing.Size(242, 24)
        Me.txtTaxCountry.SuDataControl = Me.dcMainDataControl
        Me.txtTaxCountry.TabIndex = 6
        Me.txtTaxCountry.TextBoxLocation = New System.Drawing.Point(115, 0)
        Me.txtTaxCountry.txtEntryValue = CType(resources.GetObject("txtTaxCountry.txtEntryValue"), Object)
        '
        'txtTaxAddress1
        '
        Me.txtTaxAddress1.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Tax
        Me.txtTaxAddress1.DataFieldName = NortaNix.SU.Fields.adr_Address1
        Me.txtTaxAddress1.DataTableName = NortaNix.SU.Tables.Vendor
        Me.txtTaxAddress1.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtTaxAddress1.LabelText = "Address 1"
        Me.txtTaxAddress1.Location = New System.Drawing.Point(10, 27)
        Me.txtTaxAddress1.MaxLength = 30
        Me.txtTaxAddress1.Name = "txtTaxAddress1"
        Me.txtTaxAddress1.SasForm = Me
        Me.txtTaxAddress1.SearchImage = JalnoRen.SasControls.SearchImages.SearchAllFields
        Me.txtTaxAddress1.Size = New System.Drawing.Size(381, 22)
        Me.txtTaxAddress1.SuDataControl = Me.dcMainDataControl
        Me.txtTaxAddress1.TabIndex = 1
        Me.txtTaxAddress1.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtTaxAddress2
        '
        Me.txtTaxAddress2.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Tax
        Me.txtTaxAddress2.DataFieldName = NortaNix.SU.Fields.adr_Address2
        Me.txtTaxAddress2.DataTableName = NortaNix.SU.Tables.Vendor
        Me.txtTaxAddress2.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtTaxAddress2.LabelText = "Address 2"
        Me.txtTaxAddress2.Location = New System.Drawing.Point(10, 49)
        Me.txtTaxAddress2.MaxLength = 30
        Me.txtTaxAddress2.Name = "txtTaxAddress2"
        Me.txtTaxAddress2.SasForm = Me
        Me.txtTaxAddress2.SearchImage = JalnoRen.SasControls.SearchImages.SearchAllFields
        Me.txtTaxAddress2.Size = New System.Drawing.Size(381, 22)
        Me.txtTaxAddress2.SuDataControl = Me.dcMainDataControl
        Me.txtTaxAddress2.TabIndex = 2
        Me.txtTaxAddress2.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtTaxCity
        '
        Me.txtTaxCity.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Tax
        Me.txtTaxCity.DataFieldName = NortaNix.SU.Fields.adr_City
        Me.txtTaxCity.DataTableName = NortaNix.SU.Tables.Vendor
        Me.txtTaxCity.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtTaxCity.LabelText = "City"
        Me.txtTaxCity.Location = New System.Drawing.Point(10, 71)
        Me.txtTaxCity.MaxLength = 25
        Me.txtTaxCity.Name = "txtTaxCity"
        Me.txtTaxCity.SasForm = Me
        Me.txtTaxCity.SearchImage = JalnoRen.SasControls.SearchImages.SearchAllFields
        Me.txtTaxCity.Size = New System.Drawing.Size(313, 22)
        Me.txtTaxCity.SuDataControl = Me.dcMainDataControl
        Me.txtTaxCity.TabIndex = 3
        Me.txtTaxCity.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtTaxState
        '
        Me.txtTaxState.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Tax
        Me.txtTaxState.DataFieldName = NortaNix.SU.Fields.adr_State
        Me.txtTaxState.DataTableName = NortaNix.SU.Tables.Vendor
        Me.txtTaxState.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtTaxState.LabelText = "State/Province"
        Me.txtTaxState.Location = New System.Drawing.Point(10, 93)
        Me.txtTaxState.MaxLength = 10
        Me.txtTaxState.Name = "txtTaxState"
        Me.txtTaxState.RequiresAdditionalValidation = True
        Me.txtTaxState.SasForm = Me
        Me.txtTaxState.Size = New System.Drawing.Size(277, 24)
        Me.txtTaxState.SuDataControl = Me.dcMainDataControl
        Me.txtTaxState.TabIndex = 4
        Me.txtTaxState.TextBoxLocation = New System.Drawing.Point(115, 0)
        Me.txtTaxState.txtEntryValue = CType(resources.GetObject("txtTaxState.txtEntryValue"), Object)
        '
        'txtTaxPhone1
        '
        Me.txtTaxPhone1.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Tax
        Me.txtTaxPhone1.DataFieldName = NortaNix.SU.Fields.ent_MainPhoneNumber1
        Me.txtTaxPhone1.DataTableName = NortaNix.SU.Tables.Vendor
        Me.txtTaxPhone1.EditType = JalnoRen.SasControls.EditTypes.Phone
        Me.txtTaxPhone1.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtTaxPhone1.LabelText = "Phone Number 1"
        Me.txtTaxPhone1.Location = New System.Drawing.Point(10, 163)
        Me.txtTaxPhone1.MaxLength = 30
        Me.txtTaxPhone1.Name = "txtTaxPhone1"
        Me.txtTaxPhone1.SasForm = Me
        Me.txtTaxPhone1.SearchImage = JalnoRen.SasControls.SearchImages.SearchAllFields
        Me.txtTaxPhone1.Size = New System.Drawing.Size(381, 22)
        Me.txtTaxPhone1.SuDataControl = Me.dcMainDataControl
        Me.txtTaxPhone1.TabIndex = 7
        Me.txtTaxPhone1.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtTaxPhone2
        '
        Me.txtTaxPhone2.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Tax
        Me.txtTaxPhone2.DataFieldName = NortaNix.SU.Fields.ent_MainPhoneNumber2
        Me.txtTaxPhone2.DataTableName = NortaNix.SU.Tables.Vendor
        Me.txtTaxPhone2.EditType = JalnoRen.SasControls.EditTypes.Phone
        Me.txtTaxPhone2.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtTaxPhone2.LabelText = "Phone Number 2"
        Me.txtTaxPhone2.Location = New System.Drawing.Point(10, 185)
        Me.txtTaxPhone2.MaxLength = 30
        Me.txtTaxPhone2.Name = "txtTaxPhone2"
        Me.txtTaxPhone2.SasForm = Me
        Me.txtTaxPhone2.SearchImage = JalnoRen.SasControls.SearchImages.SearchAllFields
        Me.txtTaxPhone2.Size = New System.Drawing.Size(381, 22)
        Me.txtTaxPhone2.SuDataControl = Me.dcMainDataControl
        Me.txtTaxPhone2.TabIndex = 8
        Me.txtTaxPhone2.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtTaxFax
        '
        Me.txtTaxFax.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Tax
        Me.txtTaxFax.DataFieldName = NortaNix.SU.Fields.ent_FaxNumber
        Me.txtTaxFax.DataTableName = NortaNix.SU.Tables.Vendor
        Me.txtTaxFax.EditType = JalnoRen.SasControls.EditTypes.Phone
        Me.txtTaxFax.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtTaxFax.LabelText = "Fax Number"
        Me.txtTaxFax.Location = New System.Drawing.Point(10, 207)
        Me.txtTaxFax.MaxLength = 30
        Me.txtTaxFax.Name = "txtTaxFax"
        Me.txtTaxFax.SasForm = Me
        Me.txtTaxFax.SearchImage = JalnoRen.SasControls.SearchImages.SearchAllFields
        Me.txtTaxFax.Size = New System.Drawing.Size(381, 22)
        Me.txtTaxFax.SuDataControl = Me.dcMainDataControl
        Me.txtTaxFax.TabIndex = 9
        Me.txtTaxFax.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtTaxZip
        '
        Me.txtTaxZip.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Tax
        Me.txtTaxZip.DataFieldName = NortaNix.SU.Fields.adr_PostalCode
        Me.txtTaxZip.DataTableName = NortaNix.SU.Tables.Vendor
        Me.txtTaxZip.EditType = JalnoRen.SasControls.EditTypes.Postal
        Me.txtTaxZip.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtTaxZip.LabelText = "Zip Code"
        Me.txtTaxZip.Location = New System.Drawing.Point(10, 117)
        Me.txtTaxZip.MaxLength = 15
        Me.txtTaxZip.Name = "txtTaxZip"
        Me.txtTaxZip.SasForm = Me
        Me.txtTaxZip.SearchImage = JalnoRen.SasControls.SearchImages.Zip
        Me.txtTaxZip.Size = New System.Drawing.Size(261, 22)
        Me.txtTaxZip.SuDataControl = Me.dcMainDataControl
        Me.txtTaxZip.TabIndex = 5
        Me.txtTaxZip.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'tpAddress
        '
        Me.tpAddress.Controls.Add(Me.panAddressTab)
        Me.tpAddress.Location = New System.Drawing.Point(1, 23)
        Me.tpAddress.Name = "tpAddress"
        Me.tpAddress.Size = New System.Drawing.Size(908, 599)
        '
        'panAddressTab
        '
        Me.panAddressTab.AutoScroll = True
        Me.panAddressTab.AutoScrollMinSize = New System.Drawing.Size(792, 522)
        Me.panAddressTab.BackColor = System.Drawing.SystemColors.Control
        Me.panAddressTab.Controls.Add(Me.splEmail)
        Me.panAddressTab.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panAddressTab.Location = New System.Drawing.Point(0, 0)
        Me.panAddressTab.Name = "panAddressTab"
        Me.panAddressTab.Size = New System.Drawing.Size(908, 599)
        Me.panAddressTab.TabIndex = 0
        '
        'splEmail
        '
        Me.splEmail.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splEmail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splEmail.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.splEmail.FixedPanelContainerControl = Me.panAddressTop
        Me.splEmail.Location = New System.Drawing.Point(0, 0)
        Me.splEmail.Name = "splEmail"
        Me.splEmail.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splEmail.Panel1
        '
        Me.splEmail.Panel1.Controls.Add(Me.panAddressTop)
        '
        'splEmail.Panel2
        '
        Me.splEmail.Panel2.Controls.Add(Me.grdEmail)
        Me.splEmail.Size = New System.Drawing.Size(908, 599)
        Me.splEmail.SplitterDistance = 469
        Me.splEmail.TabIndex = 0
        Me.splEmail.TabStop = False
        '
        'panAddressTop
        '
        Me.panAddressTop.AutoScroll = True
        Me.panAddressTop.Controls.Add(Me.tcAddresses)
        Me.panAddressTop.Controls.Add(Me.txtEntityRoles)
        Me.panAddressTop.Controls.Add(Me.txtVendorID)
        Me.panAddressTop.Controls.Add(Me.txtSuffixLkUpKey)
        Me.panAddressTop.Controls.Add(Me.chkActive)
        Me.panAddressTop.Controls.Add(Me.txtFirstName)
        Me.panAddressTop.Controls.Add(Me.txtPrefix)
        Me.panAddressTop.Controls.Add(Me.txtLastName)
        Me.panAddressTop.Controls.Add(Me.txtMiddleName)
        Me.panAddressTop.Controls.Add(Me.txtLegalBusinessName)
        Me.panAddressTop.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panAddressTop.Location = New System.Drawing.Point(0, 0)
        Me.panAddressTop.Name = "panAddressTop"
        Me.panAddressTop.Size = New System.Drawing.Size(904, 465)
        Me.panAddressTop.TabIndex = 0
        '
        'tcAddresses
        '
        Me.tcAddresses.Controls.Add(Me.UltraTabSharedControlsPage2)
        Me.tcAddresses.Controls.Add(Me.tpPrimaryAddress)
        Me.tcAddresses.Controls.Add(Me.tpPOAddress)
        Me.tcAddresses.Controls.Add(Me.tpTaxAddress)
        Me.tcAddresses.Location = New System.Drawing.Point(12, 118)
        Me.tcAddresses.Name = "tcAddresses"
        Me.tcAddresses.SharedControlsPage = Me.UltraTabSharedControlsPage2
        Me.tcAddresses.Size = New System.Drawing.Size(599, 339)
        Me.tcAddresses.TabIndex = 9
        UltraTab21.Key = "Pri"
        UltraTab21.TabPage = Me.tpPrimaryAddress
        UltraTab21.Text = "Primary Address"
        UltraTab22.Key = "PO"
        UltraTab22.TabPage = Me.tpPOAddress
        UltraTab22.Text = "Purchase Order Address"
        UltraTab23.Key = "Tax"
        UltraTab23.TabPage = Me.tpTaxAddress
        UltraTab23.Text = "Tax Form Address"
        Me.tcAddresses.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab21, UltraTab22, UltraTab23})
        '
        'UltraTabSharedControlsPage2
        '
        Me.UltraTabSharedControlsPage2.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage2.Name = "UltraTabSharedControlsPage2"
        Me.UltraTabSharedControlsPage2.Size = New System.Drawing.Size(595, 313)
        '
        'txtEntityRoles
        '
        Me.txtEntityRoles.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtEntityRoles.EditType = JalnoRen.SasControls.EditTypes.NoEdit
        Me.txtEntityRoles.Enabled = False
        Me.txtEntityRoles.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEntityRoles.LabelText = "Entity Roles"
        Me.txtEntityRoles.Location = New System.Drawing.Point(395, 22)
        Me.txtEntityRoles.MinimumSize = New System.Drawing.Size(380, 22)
        Me.txtEntityRoles.Name = "txtEntityRoles"
        Me.txtEntityRoles.SasForm = Me
        Me.txtEntityRoles.SearchImage = JalnoRen.SasControls.SearchImages.SearchAllFields
        Me.txtEntityRoles.Size = New System.Drawing.Size(502, 22)
        Me.txtEntityRoles.TabIndex = 11
        Me.txtEntityRoles.TabStop = False
        Me.txtEntityRoles.TextBoxLocation = New System.Drawing.Point(75, 0)
        Me.txtEntityRoles.TextBoxReadOnly = True
        '
        'txtVendorID
        '
        Me.txtVendorID.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtVendorID.DataFieldName = NortaNix.SU.Fields.vnd_ID
        Me.txtVendorID.DataTableName = NortaNix.SU.Tables.VendorView
        Me.txtVendorID.EditType = JalnoRen.SasControls.EditTypes.ID
        Me.txtVendorID.IDColumn = True
        Me.txtVendorID.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtVendorID.LabelText = "Vendor ID"
        Me.txtVendorID.Location = New System.Drawing.Point(12, 22)
        Me.txtVendorID.MaxLength = 10
        Me.txtVendorID.Name = "txtVendorID"
        Me.txtVendorID.SasForm = Me
        Me.txtVendorID.SearchImage = JalnoRen.SasControls.SearchImages.Id
        Me.txtVendorID.SearchPerform = False
        Me.txtVendorID.Size = New System.Drawing.Size(297, 24)
        Me.txtVendorID.SuDataControl = Me.dcMainDataControl
        Me.txtVendorID.TabIndex = 0
        Me.txtVendorID.TextBoxLocation = New System.Drawing.Point(115, 0)
        Me.txtVendorID.txtEntryValue = CType(resources.GetObject("txtVendorID.txtEntryValue"), Object)
        '
        'txtSuffixLkUpKey
        '
        Me.txtSuffixLkUpKey.DataFieldName = NortaNix.SU.Fields.vnd_SuffixLkUp_Key
        Me.txtSuffixLkUpKey.DataTableName = NortaNix.SU.Tables.VendorView
        Me.txtSuffixLkUpKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtSuffixLkUpKey.LabelText = "Suffix"
        Me.txtSuffixLkUpKey.Location = New System.Drawing.Point(597, 67)
        Me.txtSuffixLkUpKey.MaxLength = 0
        Me.txtSuffixLkUpKey.Name = "txtSuffixLkUpKey"
        Me.txtSuffixLkUpKey.SasForm = Me
        Me.txtSuffixLkUpKey.Size = New System.Drawing.Size(156, 23)
        Me.txtSuffixLkUpKey.SuDataControl = Me.dcMainDataControl
        Me.txtSuffixLkUpKey.TabIndex = 5
        Me.txtSuffixLkUpKey.TextBoxLocation = New System.Drawing.Point(50, 0)
        Me.txtSuffixLkUpKey.txtEntryValue = CType(resources.GetObject("txtSuffixLkUpKey.txtEntryValue"), Object)
        '
        'chkActive
        '
        Me.chkActive.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Contains
        Appearance69.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance69.TextHAlignAsString = "Left"
        Appearance69.TextVAlignAsString = "Middle"
        Me.chkActive.Appearance = Appearance69
        Me.chkActive.DataFieldName = NortaNix.SU.Fields.ent_ActiveInactive
        Me.chkActive.DataTableName = NortaNix.SU.Tables.ENT_Entity
        Me.chkActive.Location = New System.Drawing.Point(326, 22)
        Me.chkActive.Name = "chkActive"
        Me.chkActive.SasForm = Me
        Me.chkActive.Size = New System.Drawing.Size(54, 20)
        Me.chkActive.SuDataControl = Me.dcMainDataControl
        Me.chkActive.TabIndex = 1
        Me.chkActive.Text = "Active"
        Me.chkActive.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtFirstName
        '
        Me.txtFirstName.DataFieldName = NortaNix.SU.Fields.vnd_FirstName
        Me.txtFirstName.DataTableName = NortaNix.SU.Tables.VendorView
        Me.txtFirstName.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFirstName.LabelText = "First Name"
        Me.txtFirstName.Location = New System.Drawing.Point(12, 90)
        Me.txtFirstName.MaxLength = 30
        Me.txtFirstName.Name = "txtFirstName"
        Me.txtFirstName.SasForm = Me
        Me.txtFirstName.SearchImage = JalnoRen.SasControls.SearchImages.SearchAllFields
        Me.txtFirstName.Size = New System.Drawing.Size(340, 22)
        Me.txtFirstName.SuDataControl = Me.dcMainDataControl
        Me.txtFirstName.TabIndex = 6
        Me.txtFirstName.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtPrefix
        '
        Me.txtPrefix.DataFieldName = NortaNix.SU.Fields.vnd_PrefixLkUp_Key
        Me.txtPrefix.DataTableName = NortaNix.SU.Tables.VendorView
        Me.txtPrefix.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPrefix.LabelText = "Prefix"
        Me.txtPrefix.Location = New System.Drawing.Point(395, 68)
        Me.txtPrefix.MaxLength = 0
        Me.txtPrefix.Name = "txtPrefix"
        Me.txtPrefix.SasForm = Me
        Me.txtPrefix.Size = New System.Drawing.Size(181, 23)
        Me.txtPrefix.SuDataControl = Me.dcMainDataControl
        Me.txtPrefix.TabIndex = 4
        Me.txtPrefix.TextBoxLocation = New System.Drawing.Point(75, 0)
        Me.txtPrefix.txtEntryValue = CType(resources.GetObject("txtPrefix.txtEntryValue"), Object)
        '
        'txtLastName
        '
        Me.txtLastName.DataFieldName = NortaNix.SU.Fields.vnd_LastName
        Me.txtLastName.DataTableName = NortaNix.SU.Tables.VendorView
        Me.txtLastName.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtLastName.LabelText = "Last Name"
        Me.txtLastName.Location = New System.Drawing.Point(12, 68)
        Me.txtLastName.MaxLength = 40
        Me.txtLastName.Name = "txtLastName"
        Me.txtLastName.RequiresAdditionalValidation = True
        Me.txtLastName.SasForm = Me
        Me.txtLastName.SearchImage = JalnoRen.SasControls.SearchImages.SearchAllFields
        Me.txtLastName.Size = New System.Drawing.Size(385, 22)
        Me.txtLastName.SuDataControl = Me.dcMainDataControl
        Me.txtLastName.TabIndex = 3
        Me.txtLastName.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtMiddleName
        '
        Me.txtMiddleName.DataFieldName = NortaNix.SU.Fields.vnd_MiddleName
        Me.txtMiddleName.DataTableName = NortaNix.SU.Tables.VendorView
        Me.txtMiddleName.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtMiddleName.LabelText = "Middle Name"
        Me.txtMiddleName.Location = New System.Drawing.Point(395, 91)
        Me.txtMiddleName.MaxLength = 30
        Me.txtMiddleName.Name = "txtMiddleName"
        Me.txtMiddleName.SasForm = Me
        Me.txtMiddleName.SearchImage = JalnoRen.SasControls.SearchImages.SearchAllFields
        Me.txtMiddleName.Size = New System.Drawing.Size(302, 22)
        Me.txtMiddleName.SuDataControl = Me.dcMainDataControl
        Me.txtMiddleName.TabIndex = 7
        Me.txtMiddleName.TextBoxLocation = New System.Drawing.Point(75, 0)
        '
        'txtLegalBusinessName
        '
        Me.txtLegalBusinessName.DataFieldName = NortaNix.SU.Fields.vnd_LegalBusinessName
        Me.txtLegalBusinessName.DataTableName = NortaNix.SU.Tables.VendorView
        Me.txtLegalBusinessName.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtLegalBusinessName.LabelText = "Legal Business Name"
        Me.txtLegalBusinessName.Location = New System.Drawing.Point(12, 46)
        Me.txtLegalBusinessName.MaxLength = 75
        Me.txtLegalBusinessName.Name = "txtLegalBusinessName"
        Me.txtLegalBusinessName.RequiresAdditionalValidation = True
        Me.txtLegalBusinessName.SasForm = Me
        Me.txtLegalBusinessName.SearchImage = JalnoRen.SasControls.SearchImages.Zip
        Me.txtLegalBusinessName.Size = New System.Drawing.Size(620, 22)
        Me.txtLegalBusinessName.SuDataControl = Me.dcMainDataControl
        Me.txtLegalBusinessName.TabIndex = 2
        Me.txtLegalBusinessName.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'grdEmail
        '
        Me.grdEmail.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Contains
        Me.grdEmail.DataTableName = NortaNix.SU.Tables.VendorEmailAddressView
        Me.grdEmail.DataView = Nothing
        Me.grdEmail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdEmail.GridStyle = JalnoRen.SasControls.SuGrid.GridStyles.Child
        Me.grdEmail.ImageList = Me.imgList
        Me.grdEmail.Location = New System.Drawing.Point(0, 0)
        Me.grdEmail.Name = "grdEmail"
        Me.grdEmail.Size = New System.Drawing.Size(904, 122)
        Me.grdEmail.SortColumns = 0
        Me.grdEmail.SortFields = "EmailAddressTypeSequence"
        Me.grdEmail.SuDataControl = Me.dcMainDataControl
        Me.grdEmail.TabIndex = 11
        Me.grdEmail.Text = "Email Addresses"
        '
        'tpMiscellaneous
        '
        Me.tpMiscellaneous.Controls.Add(Me.panMiscTab)
        Me.tpMiscellaneous.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpMiscellaneous.Name = "tpMiscellaneous"
        Me.tpMiscellaneous.Size = New System.Drawing.Size(908, 599)
        '
        'panMiscTab
        '
        Me.panMiscTab.AutoScroll = True
        Me.panMiscTab.AutoScrollMinSize = New System.Drawing.Size(821, 468)
        Me.panMiscTab.Controls.Add(Me.splMiscFixed)
        Me.panMiscTab.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panMiscTab.Location = New System.Drawing.Point(0, 0)
        Me.panMiscTab.Name = "panMiscTab"
        Me.panMiscTab.Size = New System.Drawing.Size(908, 599)
        Me.panMiscTab.TabIndex = 0
        '
        'splMiscFixed
        '
        Me.splMiscFixed.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splMiscFixed.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splMiscFixed.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.splMiscFixed.Location = New System.Drawing.Point(0, 0)
        Me.splMiscFixed.Name = "splMiscFixed"
        Me.splMiscFixed.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splMiscFixed.Panel1
        '
        Me.splMiscFixed.Panel1.Controls.Add(Me.grpTaxes)
        '
        'splMiscFixed.Panel2
        '
        Me.splMiscFixed.Panel2.Controls.Add(Me.grpMiscInfo)
        Me.splMiscFixed.Size = New System.Drawing.Size(908, 599)
        Me.splMiscFixed.SplitterDistance = 170
        Me.splMiscFixed.TabIndex = 0
        Me.splMiscFixed.TabStop = False
        '
        'grpTaxes
        '
        Me.grpTaxes.Controls.Add(Me.panTaxInformation)
        Me.grpTaxes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpTaxes.Location = New System.Drawing.Point(0, 0)
        Me.grpTaxes.Name = "grpTaxes"
        Me.grpTaxes.Size = New System.Drawing.Size(904, 166)
        Me.grpTaxes.TabIndex = 0
        Me.grpTaxes.TabStop = False
        Me.grpTaxes.Text = "Tax Information"
        '
        'panTaxInformation
        '
        Me.panTaxInformation.Controls.Add(Me.txtPrintLocation)
        Me.panTaxInformation.Controls.Add(Me.chkTaxExempt)
        Me.panTaxInformation.Controls.Add(Me.txtW9ReceivedDate)
        Me.panTaxInformation.Controls.Add(Me.txtW9SentDate)
        Me.panTaxInformation.Controls.Add(Me.txtSalesTaxID)
        Me.panTaxInformation.Controls.Add(Me.txt1099Box)
        Me.panTaxInformation.Controls.Add(Me.chk1099)
        Me.panTaxInformation.Controls.Add(Me.txtFederalIDType)
        Me.panTaxInformation.Controls.Add(Me.txtFederalID)
        Me.panTaxInformation.Controls.Add(Me.txtAdditionalRecipientName)
        Me.panTaxInformation.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panTaxInformation.Location = New System.Drawing.Point(3, 16)
        Me.panTaxInformation.Name = "panTaxInformation"
        Me.panTaxInformation.Size = New System.Drawing.Size(898, 147)
        Me.panTaxInformation.TabIndex = 0
        '
        'txtPrintLocation
        '
        Me.txtPrintLocation.DataFieldName = NortaNix.SU.Fields.vnd_PrintLocationLkUp_Key
        Me.txtPrintLocation.DataTableName = NortaNix.SU.Tables.VendorView
        Me.txtPrintLocation.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPrintLocation.LabelText = "Print Location"
        Me.txtPrintLocation.Location = New System.Drawing.Point(11, 110)
        Me.txtPrintLocation.Name = "txtPrintLocation"
        Me.txtPrintLocation.SasForm = Me
        Me.txtPrintLocation.Size = New System.Drawing.Size(242, 24)
        Me.txtPrintLocation.SuDataControl = Me.dcMainDataControl
        Me.txtPrintLocation.TabIndex = 4
        Me.txtPrintLocation.TextBoxLocation = New System.Drawing.Point(115, 0)
        Me.txtPrintLocation.txtEntryValue = CType(resources.GetObject("txtPrintLocation.txtEntryValue"), Object)
        '
        'chkTaxExempt
        '
        Appearance55.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance55.TextHAlignAsString = "Left"
        Appearance55.TextVAlignAsString = "Middle"
        Me.chkTaxExempt.Appearance = Appearance55
        Me.chkTaxExempt.DataFieldName = NortaNix.SU.Fields.vnd_TaxExempt
        Me.chkTaxExempt.DataTableName = NortaNix.SU.Tables.VendorView
        Me.chkTaxExempt.Location = New System.Drawing.Point(445, 36)
        Me.chkTaxExempt.Name = "chkTaxExempt"
        Me.chkTaxExempt.SasForm = Me
        Me.chkTaxExempt.Size = New System.Drawing.Size(128, 22)
        Me.chkTaxExempt.SuDataControl = Me.dcMainDataControl
        Me.chkTaxExempt.TabIndex = 6
        Me.chkTaxExempt.Text = "Tax Exempt"
        Me.chkTaxExempt.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtW9ReceivedDate
        '
        Me.txtW9ReceivedDate.DataFieldName = NortaNix.SU.Fields.vnd_W9ReceivedDate
        Me.txtW9ReceivedDate.DataTableName = NortaNix.SU.Tables.VendorView
        Me.txtW9ReceivedDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtW9ReceivedDate.LabelText = "W9 Received Date"
        Me.txtW9ReceivedDate.Location = New System.Drawing.Point(445, 81)
        Me.txtW9ReceivedDate.Name = "txtW9ReceivedDate"
        Me.txtW9ReceivedDate.RequiresAdditionalValidation = True
        Me.txtW9ReceivedDate.SasForm = Me
        Me.txtW9ReceivedDate.Size = New System.Drawing.Size(234, 23)
        Me.txtW9ReceivedDate.SuDataControl = Me.dcMainDataControl
        Me.txtW9ReceivedDate.TabIndex = 8
        Me.txtW9ReceivedDate.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtW9SentDate
        '
        Me.txtW9SentDate.DataFieldName = NortaNix.SU.Fields.vnd_W9SentDate
        Me.txtW9SentDate.DataTableName = NortaNix.SU.Tables.VendorView
        Me.txtW9SentDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtW9SentDate.LabelText = "W9 Sent Date"
        Me.txtW9SentDate.Location = New System.Drawing.Point(445, 58)
        Me.txtW9SentDate.Name = "txtW9SentDate"
        Me.txtW9SentDate.RequiresAdditionalValidation = True
        Me.txtW9SentDate.SasForm = Me
        Me.txtW9SentDate.Size = New System.Drawing.Size(234, 23)
        Me.txtW9SentDate.SuDataControl = Me.dcMainDataControl
        Me.txtW9SentDate.TabIndex = 7
        Me.txtW9SentDate.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtSalesTaxID
        '
        Me.txtSalesTaxID.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Contains
        Me.txtSalesTaxID.DataFieldName = NortaNix.SU.Fields.ent_SalesTaxID
        Me.txtSalesTaxID.DataTableName = NortaNix.SU.Tables.ENT_Entity
        Me.txtSalesTaxID.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtSalesTaxID.LabelText = "Sales Tax ID"
        Me.txtSalesTaxID.Location = New System.Drawing.Point(445, 104)
        Me.txtSalesTaxID.MaxLength = 30
        Me.txtSalesTaxID.Name = "txtSalesTaxID"
        Me.txtSalesTaxID.SasForm = Me
        Me.txtSalesTaxID.SearchImage = JalnoRen.SasControls.SearchImages.SearchAllFields
        Me.txtSalesTaxID.Size = New System.Drawing.Size(363, 22)
        Me.txtSalesTaxID.SuDataControl = Me.dcMainDataControl
        Me.txtSalesTaxID.TabIndex = 9
        Me.txtSalesTaxID.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txt1099Box
        '
        Me.txt1099Box.DataFieldName = NortaNix.SU.Fields.vnd_1099Box
        Me.txt1099Box.DataTableName = NortaNix.SU.Tables.VendorView
        Me.txt1099Box.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txt1099Box.LabelText = "Federal Form Box ID"
        Me.txt1099Box.Location = New System.Drawing.Point(11, 60)
        Me.txt1099Box.MaxLength = 10
        Me.txt1099Box.Name = "txt1099Box"
        Me.txt1099Box.RequiresAdditionalValidation = True
        Me.txt1099Box.SasForm = Me
        Me.txt1099Box.Size = New System.Drawing.Size(216, 24)
        Me.txt1099Box.SuDataControl = Me.dcMainDataControl
        Me.txt1099Box.TabIndex = 2
        Me.txt1099Box.TextBoxLocation = New System.Drawing.Point(115, 0)
        Me.txt1099Box.txtEntryValue = CType(resources.GetObject("txt1099Box.txtEntryValue"), Object)
        '
        'chk1099
        '
        Appearance59.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance59.TextHAlignAsString = "Left"
        Appearance59.TextVAlignAsString = "Middle"
        Me.chk1099.Appearance = Appearance59
        Me.chk1099.DataFieldName = NortaNix.SU.Fields.vnd_1099
        Me.chk1099.DataTableName = NortaNix.SU.Tables.VendorView
        Me.chk1099.Location = New System.Drawing.Point(445, 14)
        Me.chk1099.Name = "chk1099"
        Me.chk1099.SasForm = Me
        Me.chk1099.Size = New System.Drawing.Size(128, 22)
        Me.chk1099.SuDataControl = Me.dcMainDataControl
        Me.chk1099.TabIndex = 5
        Me.chk1099.Text = "Accumulate 1099 Amount"
        Me.chk1099.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtFederalIDType
        '
        Me.txtFederalIDType.DataFieldName = NortaNix.SU.Fields.vnd_FederalIDTypeLkUp_Key
        Me.txtFederalIDType.DataTableName = NortaNix.SU.Tables.VendorView
        Me.txtFederalIDType.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFederalIDType.LabelText = "Federal ID Type"
        Me.txtFederalIDType.Location = New System.Drawing.Point(11, 14)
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
        Me.txtFederalID.DataFieldName = NortaNix.SU.Fields.vnd_FederalID
        Me.txtFederalID.DataTableName = NortaNix.SU.Tables.VendorView
        Me.txtFederalID.EditType = JalnoRen.SasControls.EditTypes.ID
        Me.txtFederalID.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFederalID.LabelText = "Federal ID"
        Me.txtFederalID.Location = New System.Drawing.Point(11, 38)
        Me.txtFederalID.MaxLength = 11
        Me.txtFederalID.Name = "txtFederalID"
        Me.txtFederalID.SasForm = Me
        Me.txtFederalID.SearchImage = JalnoRen.SasControls.SearchImages.SearchAllFields
        Me.txtFederalID.Size = New System.Drawing.Size(216, 22)
        Me.txtFederalID.SuDataControl = Me.dcMainDataControl
        Me.txtFederalID.TabIndex = 1
        Me.txtFederalID.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtAdditionalRecipientName
        '
        Me.txtAdditionalRecipientName.DataFieldName = NortaNix.SU.Fields.adr_ContactPerson
        Me.txtAdditionalRecipientName.DataTableName = NortaNix.SU.Tables.VendorView
        Me.txtAdditionalRecipientName.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtAdditionalRecipientName.LabelText = "Additional Recipient Name"
        Me.txtAdditionalRecipientName.Location = New System.Drawing.Point(11, 84)
        Me.txtAdditionalRecipientName.MaxLength = 40
        Me.txtAdditionalRecipientName.Name = "txtAdditionalRecipientName"
        Me.txtAdditionalRecipientName.SasForm = Me
        Me.txtAdditionalRecipientName.SearchImage = JalnoRen.SasControls.SearchImages.SearchAllFields
        Me.txtAdditionalRecipientName.Size = New System.Drawing.Size(421, 26)
        Me.txtAdditionalRecipientName.SuDataControl = Me.dcMainDataControl
        Me.txtAdditionalRecipientName.TabIndex = 3
        Me.txtAdditionalRecipientName.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'grpMiscInfo
        '
        Me.grpMiscInfo.Controls.Add(Me.splMiscInfo)
        Me.grpMiscInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpMiscInfo.Location = New System.Drawing.Point(0, 0)
        Me.grpMiscInfo.Name = "grpMiscInfo"
        Me.grpMiscInfo.Size = New System.Drawing.Size(904, 421)
        Me.grpMiscInfo.TabIndex = 0
        Me.grpMiscInfo.Text = "Miscellaneous Information"
        '
        'splMiscInfo
        '
        Me.splMiscInfo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splMiscInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splMiscInfo.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.splMiscInfo.Location = New System.Drawing.Point(3, 16)
        Me.splMiscInfo.Name = "splMiscInfo"
        Me.splMiscInfo.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splMiscInfo.Panel1
        '
        Me.splMiscInfo.Panel1.Controls.Add(Me.panMiscTop)
        Me.splMiscInfo.Panel1MinSize = 150
        '
        'splMiscInfo.Panel2
        '
        Me.splMiscInfo.Panel2.Controls.Add(Me.splMiscBottom)
        Me.splMiscInfo.Size = New System.Drawing.Size(898, 402)
        Me.splMiscInfo.SplitterDistance = 180
        Me.splMiscInfo.TabIndex = 0
        Me.splMiscInfo.TabStop = False
        '
        'panMiscTop
        '
        Me.panMiscTop.Controls.Add(Me.grdComments)
        Me.panMiscTop.Controls.Add(Me.txtCustomerID)
        Me.panMiscTop.Controls.Add(Me.txtComment)
        Me.panMiscTop.Controls.Add(Me.txtLastCheckDate)
        Me.panMiscTop.Controls.Add(Me.txtVendorDescription)
        Me.panMiscTop.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panMiscTop.Location = New System.Drawing.Point(0, 0)
        Me.panMiscTop.Name = "panMiscTop"
        Me.panMiscTop.Size = New System.Drawing.Size(894, 176)
        Me.panMiscTop.TabIndex = 0
        '
        'grdComments
        '
        Me.grdComments.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Contains
        Me.grdComments.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdComments.DataTableName = NortaNix.SU.Tables.VendorCustomFields
        Me.grdComments.DataView = Nothing
        Me.grdComments.GridStyle = JalnoRen.SasControls.SuGrid.GridStyles.Child
        Me.grdComments.HeadersVisible = False
        Me.grdComments.Location = New System.Drawing.Point(410, 14)
        Me.grdComments.Name = "grdComments"
        Me.grdComments.Size = New System.Drawing.Size(481, 159)
        Me.grdComments.SuDataControl = Me.dcMainDataControl
        Me.grdComments.TabIndex = 4
        Me.grdComments.Text = "Custom Fields"
        '
        'txtCustomerID
        '
        Me.txtCustomerID.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Contains
        Me.txtCustomerID.DataFieldName = NortaNix.SU.Fields.ent_CustomerId
        Me.txtCustomerID.DataTableName = NortaNix.SU.Tables.ENT_Entity
        Me.txtCustomerID.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCustomerID.LabelText = "Customer ID"
        Me.txtCustomerID.Location = New System.Drawing.Point(11, 59)
        Me.txtCustomerID.MaxLength = 30
        Me.txtCustomerID.Name = "txtCustomerID"
        Me.txtCustomerID.SasForm = Me
        Me.txtCustomerID.SearchImage = JalnoRen.SasControls.SearchImages.Zip
        Me.txtCustomerID.Size = New System.Drawing.Size(329, 22)
        Me.txtCustomerID.SuDataControl = Me.dcMainDataControl
        Me.txtCustomerID.TabIndex = 2
        Me.txtCustomerID.TextBoxLocation = New System.Drawing.Point(110, 0)
        '
        'txtComment
        '
        Me.txtComment.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtComment.DataFieldName = NortaNix.SU.Fields.vnd_Comment
        Me.txtComment.DataTableName = NortaNix.SU.Tables.VendorView
        Me.txtComment.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtComment.LabelPosition = JalnoRen.SasControls.LabelPositions.Top
        Me.txtComment.LabelText = "Comments"
        Me.txtComment.Location = New System.Drawing.Point(11, 81)
        Me.txtComment.MaxLength = 1000
        Me.txtComment.MultiLine = True
        Me.txtComment.Name = "txtComment"
        Me.txtComment.SasForm = Me
        Me.txtComment.SearchImage = JalnoRen.SasControls.SearchImages.SearchAllFields
        Me.txtComment.Size = New System.Drawing.Size(394, 92)
        Me.txtComment.SuDataControl = Me.dcMainDataControl
        Me.txtComment.TabIndex = 3
        Me.txtComment.TextBoxLocation = New System.Drawing.Point(0, 22)
        Me.txtComment.TextScrollBars = System.Windows.Forms.ScrollBars.Vertical
        '
        'txtLastCheckDate
        '
        Me.txtLastCheckDate.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Contains
        Me.txtLastCheckDate.DataFieldName = NortaNix.SU.Fields.ent_LastCheckOutDate
        Me.txtLastCheckDate.DataTableName = NortaNix.SU.Tables.ENT_Entity
        Me.txtLastCheckDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtLastCheckDate.LabelText = "Last Check Date"
        Me.txtLastCheckDate.Location = New System.Drawing.Point(11, 36)
        Me.txtLastCheckDate.Name = "txtLastCheckDate"
        Me.txtLastCheckDate.SasForm = Me
        Me.txtLastCheckDate.Size = New System.Drawing.Size(229, 23)
        Me.txtLastCheckDate.SuDataControl = Me.dcMainDataControl
        Me.txtLastCheckDate.TabIndex = 1
        Me.txtLastCheckDate.TextBoxLocation = New System.Drawing.Point(110, 0)
        '
        'txtVendorDescription
        '
        Me.txtVendorDescription.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Contains
        Me.txtVendorDescription.DataFieldName = NortaNix.SU.Fields.ent_Description
        Me.txtVendorDescription.DataTableName = NortaNix.SU.Tables.ENT_Entity
        Me.txtVendorDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtVendorDescription.LabelText = "Vendor Description"
        Me.txtVendorDescription.Location = New System.Drawing.Point(11, 14)
        Me.txtVendorDescription.MaxLength = 40
        Me.txtVendorDescription.Name = "txtVendorDescription"
        Me.txtVendorDescription.SasForm = Me
        Me.txtVendorDescription.SearchImage = JalnoRen.SasControls.SearchImages.SearchAllFields
        Me.txtVendorDescription.Size = New System.Drawing.Size(393, 22)
        Me.txtVendorDescription.SuDataControl = Me.dcMainDataControl
        Me.txtVendorDescription.TabIndex = 0
        Me.txtVendorDescription.TextBoxLocation = New System.Drawing.Point(110, 0)
        '
        'splMiscBottom
        '
        Me.splMiscBottom.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splMiscBottom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splMiscBottom.Location = New System.Drawing.Point(0, 0)
        Me.splMiscBottom.Name = "splMiscBottom"
        '
        'splMiscBottom.Panel1
        '
        Me.splMiscBottom.Panel1.Controls.Add(Me.grdExpenseAccounts)
        '
        'splMiscBottom.Panel2
        '
        Me.splMiscBottom.Panel2.Controls.Add(Me.grdVendorsVendorGroups)
        Me.splMiscBottom.Size = New System.Drawing.Size(898, 218)
        Me.splMiscBottom.SplitterDistance = 439
        Me.splMiscBottom.TabIndex = 0
        Me.splMiscBottom.TabStop = False
        '
        'grdExpenseAccounts
        '
        Me.grdExpenseAccounts.AddBlankLine = True
        Me.grdExpenseAccounts.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Contains
        Me.grdExpenseAccounts.DataTableName = NortaNix.SU.Tables.Accounts
        Me.grdExpenseAccounts.DataView = Nothing
        Me.grdExpenseAccounts.DeleteButton = True
        Me.grdExpenseAccounts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdExpenseAccounts.ImageList = Me.imgList
        Me.grdExpenseAccounts.Location = New System.Drawing.Point(0, 0)
        Me.grdExpenseAccounts.Name = "grdExpenseAccounts"
        Me.grdExpenseAccounts.Size = New System.Drawing.Size(435, 214)
        Me.grdExpenseAccounts.SuDataControl = Me.dcMainDataControl
        Me.grdExpenseAccounts.TabIndex = 0
        Me.grdExpenseAccounts.Text = "Expense Accounts"
        '
        'grdVendorsVendorGroups
        '
        Me.grdVendorsVendorGroups.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Contains
        Me.grdVendorsVendorGroups.DataTableName = NortaNix.SU.Tables.VendorXVendorGroups
        Me.grdVendorsVendorGroups.DataView = Nothing
        Me.grdVendorsVendorGroups.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdVendorsVendorGroups.Editable = JalnoRen.SasControls.GridEditOptions.AllowAllEdits
        Me.grdVendorsVendorGroups.ImageList = Me.imgList
        Me.grdVendorsVendorGroups.Location = New System.Drawing.Point(0, 0)
        Me.grdVendorsVendorGroups.Name = "grdVendorsVendorGroups"
        Me.grdVendorsVendorGroups.Size = New System.Drawing.Size(451, 214)
        Me.grdVendorsVendorGroups.SortColumns = 2
        Me.grdVendorsVendorGroups.SortSelected = True
        Me.grdVendorsVendorGroups.SuDataControl = Me.dcMainDataControl
        Me.grdVendorsVendorGroups.TabIndex = 0
        Me.grdVendorsVendorGroups.Text = "Vendor Groups"
        '
        'tpDirectDeposit
        '
        Me.tpDirectDeposit.Controls.Add(Me.panDirectDeposit)
        Me.tpDirectDeposit.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpDirectDeposit.Name = "tpDirectDeposit"
        Me.tpDirectDeposit.Size = New System.Drawing.Size(908, 599)
        '
        'panDirectDeposit
        '
        Me.panDirectDeposit.AutoScroll = True
        Me.panDirectDeposit.Controls.Add(Me.chkAutomaticPayment)
        Me.panDirectDeposit.Controls.Add(Me.chkDirectDeposit)
        Me.panDirectDeposit.Controls.Add(Me.panDirectDepositActive)
        Me.panDirectDeposit.Controls.Add(Me.panDirectDepositInactive)
        Me.panDirectDeposit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panDirectDeposit.Location = New System.Drawing.Point(0, 0)
        Me.panDirectDeposit.Name = "panDirectDeposit"
        Me.panDirectDeposit.Size = New System.Drawing.Size(908, 599)
        Me.panDirectDeposit.TabIndex = 0
        '
        'chkAutomaticPayment
        '
        Me.chkAutomaticPayment.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Contains
        Appearance49.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Me.chkAutomaticPayment.Appearance = Appearance49
        Me.chkAutomaticPayment.DataFieldName = NortaNix.SU.Fields.ent_AutomaticPayment
        Me.chkAutomaticPayment.DataTableName = NortaNix.SU.Tables.ENT_Entity
        Me.chkAutomaticPayment.Location = New System.Drawing.Point(25, 26)
        Me.chkAutomaticPayment.Name = "chkAutomaticPayment"
        Me.chkAutomaticPayment.Size = New System.Drawing.Size(188, 20)
        Me.chkAutomaticPayment.SuDataControl = Me.dcMainDataControl
        Me.chkAutomaticPayment.TabIndex = 7
        Me.chkAutomaticPayment.Text = "Automatic Payment"
        '
        'chkDirectDeposit
        '
        Me.chkDirectDeposit.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Contains
        Appearance68.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Me.chkDirectDeposit.Appearance = Appearance68
        Me.chkDirectDeposit.DataFieldName = NortaNix.SU.Fields.ent_ActiveInactive
        Me.chkDirectDeposit.DataTableName = NortaNix.SU.Tables.DirectDeposit
        Me.chkDirectDeposit.Location = New System.Drawing.Point(25, 46)
        Me.chkDirectDeposit.Name = "chkDirectDeposit"
        Me.chkDirectDeposit.Size = New System.Drawing.Size(188, 20)
        Me.chkDirectDeposit.SuDataControl = Me.dcMainDataControl
        Me.chkDirectDeposit.TabIndex = 0
        Me.chkDirectDeposit.Text = "Direct Deposit"
        '
        'panDirectDepositActive
        '
        Me.panDirectDepositActive.Controls.Add(Me.txtAddenda)
        Me.panDirectDepositActive.Controls.Add(Me.txtDirectDepositTransactionCodeLkUpKey)
        Me.panDirectDepositActive.Controls.Add(Me.txtStandardEntryClassCodeLkUpKey)
        Me.panDirectDepositActive.Controls.Add(Me.txtDirectDepositBankKey)
        Me.panDirectDepositActive.Controls.Add(Me.txtAccountNumber)
        Me.panDirectDepositActive.Location = New System.Drawing.Point(20, 62)
        Me.panDirectDepositActive.Name = "panDirectDepositActive"
        Me.panDirectDepositActive.Size = New System.Drawing.Size(733, 132)
        Me.panDirectDepositActive.TabIndex = 6
        Me.panDirectDepositActive.Visible = False
        '
        'txtAddenda
        '
        Me.txtAddenda.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Contains
        Me.txtAddenda.DataFieldName = NortaNix.SU.Fields.ent_Addenda
        Me.txtAddenda.DataTableName = NortaNix.SU.Tables.DirectDeposit
        Me.txtAddenda.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtAddenda.LabelText = "Addenda"
        Me.txtAddenda.Location = New System.Drawing.Point(5, 98)
        Me.txtAddenda.MaxLength = 80
        Me.txtAddenda.Name = "txtAddenda"
        Me.txtAddenda.SasForm = Me
        Me.txtAddenda.SearchImage = JalnoRen.SasControls.SearchImages.Zip
        Me.txtAddenda.Size = New System.Drawing.Size(712, 22)
        Me.txtAddenda.SuDataControl = Me.dcMainDataControl
        Me.txtAddenda.TabIndex = 5
        Me.txtAddenda.TextBoxLocation = New System.Drawing.Point(175, 0)
        '
        'txtDirectDepositTransactionCodeLkUpKey
        '
        Me.txtDirectDepositTransactionCodeLkUpKey.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Contains
        Me.txtDirectDepositTransactionCodeLkUpKey.DataFieldName = NortaNix.SU.Fields.ent_DirectDepositTransCodeLkUp_Key
        Me.txtDirectDepositTransactionCodeLkUpKey.DataTableName = NortaNix.SU.Tables.DirectDeposit
        Me.txtDirectDepositTransactionCodeLkUpKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDirectDepositTransactionCodeLkUpKey.LabelText = "Direct Deposit Transaction Code"
        Me.txtDirectDepositTransactionCodeLkUpKey.Location = New System.Drawing.Point(5, 26)
        Me.txtDirectDepositTransactionCodeLkUpKey.MaxLength = 0
        Me.txtDirectDepositTransactionCodeLkUpKey.Name = "txtDirectDepositTransactionCodeLkUpKey"
        Me.txtDirectDepositTransactionCodeLkUpKey.SasForm = Me
        Me.txtDirectDepositTransactionCodeLkUpKey.Size = New System.Drawing.Size(250, 24)
        Me.txtDirectDepositTransactionCodeLkUpKey.SuDataControl = Me.dcMainDataControl
        Me.txtDirectDepositTransactionCodeLkUpKey.TabIndex = 2
        Me.txtDirectDepositTransactionCodeLkUpKey.TextBoxLocation = New System.Drawing.Point(175, 0)
        Me.txtDirectDepositTransactionCodeLkUpKey.txtEntryValue = CType(resources.GetObject("txtDirectDepositTransactionCodeLkUpKey.txtEntryValue"), Object)
        '
        'txtStandardEntryClassCodeLkUpKey
        '
        Me.txtStandardEntryClassCodeLkUpKey.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Contains
        Me.txtStandardEntryClassCodeLkUpKey.DataFieldName = NortaNix.SU.Fields.ent_StandardEntryClassLkUp_Key
        Me.txtStandardEntryClassCodeLkUpKey.DataTableName = NortaNix.SU.Tables.DirectDeposit
        Me.txtStandardEntryClassCodeLkUpKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtStandardEntryClassCodeLkUpKey.LabelText = "Standard Entry Class Code"
        Me.txtStandardEntryClassCodeLkUpKey.Location = New System.Drawing.Point(5, 74)
        Me.txtStandardEntryClassCodeLkUpKey.MaxLength = 0
        Me.txtStandardEntryClassCodeLkUpKey.Name = "txtStandardEntryClassCodeLkUpKey"
        Me.txtStandardEntryClassCodeLkUpKey.SasForm = Me
        Me.txtStandardEntryClassCodeLkUpKey.Size = New System.Drawing.Size(263, 24)
        Me.txtStandardEntryClassCodeLkUpKey.SuDataControl = Me.dcMainDataControl
        Me.txtStandardEntryClassCodeLkUpKey.TabIndex = 4
        Me.txtStandardEntryClassCodeLkUpKey.TextBoxLocation = New System.Drawing.Point(175, 0)
        Me.txtStandardEntryClassCodeLkUpKey.txtEntryValue = CType(resources.GetObject("txtStandardEntryClassCodeLkUpKey.txtEntryValue"), Object)
        '
        'txtDirectDepositBankKey
        '
        Me.txtDirectDepositBankKey.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Contains
        Me.txtDirectDepositBankKey.DataFieldName = NortaNix.SU.Fields.DirectDeposit_Key
        Me.txtDirectDepositBankKey.DataTableName = NortaNix.SU.Tables.DirectDeposit
        Me.txtDirectDepositBankKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDirectDepositBankKey.LabelText = "Direct Deposit Bank ID"
        Me.txtDirectDepositBankKey.Location = New System.Drawing.Point(5, 50)
        Me.txtDirectDepositBankKey.MaxLength = 10
        Me.txtDirectDepositBankKey.Name = "txtDirectDepositBankKey"
        Me.txtDirectDepositBankKey.RequiresAdditionalValidation = True
        Me.txtDirectDepositBankKey.SasForm = Me
        Me.txtDirectDepositBankKey.Size = New System.Drawing.Size(337, 24)
        Me.txtDirectDepositBankKey.SuDataControl = Me.dcMainDataControl
        Me.txtDirectDepositBankKey.TabIndex = 3
        Me.txtDirectDepositBankKey.TextBoxLocation = New System.Drawing.Point(175, 0)
        Me.txtDirectDepositBankKey.txtEntryValue = CType(resources.GetObject("txtDirectDepositBankKey.txtEntryValue"), Object)
        '
        'txtAccountNumber
        '
        Me.txtAccountNumber.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Contains
        Me.txtAccountNumber.DataFieldName = NortaNix.SU.Fields.dde_AccountNumber
        Me.txtAccountNumber.DataTableName = NortaNix.SU.Tables.DirectDeposit
        Me.txtAccountNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtAccountNumber.LabelText = "Account Number"
        Me.txtAccountNumber.Location = New System.Drawing.Point(5, 4)
        Me.txtAccountNumber.MaxLength = 17
        Me.txtAccountNumber.Name = "txtAccountNumber"
        Me.txtAccountNumber.SasForm = Me
        Me.txtAccountNumber.SearchImage = JalnoRen.SasControls.SearchImages.Zip
        Me.txtAccountNumber.Size = New System.Drawing.Size(330, 22)
        Me.txtAccountNumber.SuDataControl = Me.dcMainDataControl
        Me.txtAccountNumber.TabIndex = 1
        Me.txtAccountNumber.TextBoxLocation = New System.Drawing.Point(175, 0)
        Me.txtAccountNumber.ValidationMask = " 0123456789"
        '
        'panDirectDepositInactive
        '
        Me.panDirectDepositInactive.Controls.Add(Me.txtAddendaDisabled)
        Me.panDirectDepositInactive.Controls.Add(Me.txtDirectDepositTransactionCodeLkUpKeyDisabled)
        Me.panDirectDepositInactive.Controls.Add(Me.txtStandardEntryClassCodeLkUpKeyDisabled)
        Me.panDirectDepositInactive.Controls.Add(Me.txtDirectDepositBankKeyDisabled)
        Me.panDirectDepositInactive.Controls.Add(Me.txtAccountNumberDisabled)
        Me.panDirectDepositInactive.Location = New System.Drawing.Point(20, 62)
        Me.panDirectDepositInactive.Name = "panDirectDepositInactive"
        Me.panDirectDepositInactive.Size = New System.Drawing.Size(733, 132)
        Me.panDirectDepositInactive.TabIndex = 8
        '
        'txtAddendaDisabled
        '
        Me.txtAddendaDisabled.Editable = False
        Me.txtAddendaDisabled.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtAddendaDisabled.LabelText = "Addenda"
        Me.txtAddendaDisabled.Location = New System.Drawing.Point(5, 98)
        Me.txtAddendaDisabled.MaxLength = 80
        Me.txtAddendaDisabled.Name = "txtAddendaDisabled"
        Me.txtAddendaDisabled.SasForm = Me
        Me.txtAddendaDisabled.SearchImage = JalnoRen.SasControls.SearchImages.Zip
        Me.txtAddendaDisabled.Size = New System.Drawing.Size(712, 22)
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
        Me.txtDirectDepositBankKeyDisabled.Size = New System.Drawing.Size(302, 24)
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
        Me.txtAccountNumberDisabled.SearchImage = JalnoRen.SasControls.SearchImages.Zip
        Me.txtAccountNumberDisabled.Size = New System.Drawing.Size(330, 22)
        Me.txtAccountNumberDisabled.TabIndex = 1
        Me.txtAccountNumberDisabled.TabStop = False
        Me.txtAccountNumberDisabled.TextBoxLocation = New System.Drawing.Point(175, 0)
        Me.txtAccountNumberDisabled.TextBoxReadOnly = True
        Me.txtAccountNumberDisabled.ValidationMask = " 0123456789"
        '
        'tcMain
        '
        Me.tcMain.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.tcMain.Controls.Add(Me.tpAddress)
        Me.tcMain.Controls.Add(Me.tpMiscellaneous)
        Me.tcMain.Controls.Add(Me.tpDirectDeposit)
        Me.tcMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tcMain.Location = New System.Drawing.Point(0, 22)
        Me.tcMain.Name = "tcMain"
        Me.tcMain.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.tcMain.Size = New System.Drawing.Size(912, 625)
        Me.tcMain.TabIndex = 0
        UltraTab1.Key = "Address"
        UltraTab1.TabPage = Me.tpAddress
        UltraTab1.Text = "Address"
        UltraTab24.Key = "Miscellaneous"
        UltraTab24.TabPage = Me.tpMiscellaneous
        UltraTab24.Text = "Miscellaneous"
        UltraTab25.Key = "DirectDeposit"
        UltraTab25.TabPage = Me.tpDirectDeposit
        UltraTab25.Text = "Direct Deposit"
        Me.tcMain.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab24, UltraTab25})
        Me.tcMain.TabStop = False
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(908, 599)
        '
        'frmApVendors
        '
        Me.ClientSize = New System.Drawing.Size(912, 695)
        Me.Controls.Add(Me.tcMain)
        Me.DescriptionFieldName = NortaNix.SU.Fields.vnd_LegalBusinessName
        Me.IdFieldName = NortaNix.SU.Fields.vnd_ID
        Me.KeyFieldName = NortaNix.SU.Fields.vnd_Key
        Me.Name = "frmApVendors"
        Me.ProcedureComboSearch = NortaNix.SU.Procedures.Search.sprVendor_SearchCombo
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.sprVendor_Search
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.sprVendor_Select
        Me.SearchCaption = "Vendor Search"
        Me.ShowSearchBar = True
        Me.Sort = "VendorID"
        Me.TabControl = Me.tcMain
        Me.Text = "Vendors"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.tcMain, 0)
        Me.tpPrimaryAddress.ResumeLayout(False)
        Me.panPrimaryAddress.ResumeLayout(False)
        Me.tpPOAddress.ResumeLayout(False)
        Me.panPurchaseOrderAddress.ResumeLayout(False)
        CType(Me.chkPoSame, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panPoAddress.ResumeLayout(False)
        Me.tpTaxAddress.ResumeLayout(False)
        Me.panTaxFormAddress.ResumeLayout(False)
        CType(Me.chkTaxSame, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panTaxAddress.ResumeLayout(False)
        Me.tpAddress.ResumeLayout(False)
        Me.panAddressTab.ResumeLayout(False)
        Me.splEmail.Panel1.ResumeLayout(False)
        Me.splEmail.Panel2.ResumeLayout(False)
        Me.splEmail.ResumeLayout(False)
        Me.panAddressTop.ResumeLayout(False)
        CType(Me.tcAddresses, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tcAddresses.ResumeLayout(False)
        CType(Me.chkActive, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdEmail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpMiscellaneous.ResumeLayout(False)
        Me.panMiscTab.ResumeLayout(False)
        Me.splMiscFixed.Panel1.ResumeLayout(False)
        Me.splMiscFixed.Panel2.ResumeLayout(False)
        Me.splMiscFixed.ResumeLayout(False)
        Me.grpTaxes.ResumeLayout(False)
        Me.panTaxInformation.ResumeLayout(False)
        CType(Me.chkTaxExempt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chk1099, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grpMiscInfo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpMiscInfo.ResumeLayout(False)
        Me.splMiscInfo.Panel1.ResumeLayout(False)
        Me.splMiscInfo.Panel2.ResumeLayout(False)
        Me.splMiscInfo.ResumeLayout(False)
        Me.panMiscTop.ResumeLayout(False)
        CType(Me.grdComments, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splMiscBottom.Panel1.ResumeLayout(False)
        Me.splMiscBottom.Panel2.ResumeLayout(False)
        Me.splMiscBottom.ResumeLayout(False)
        CType(Me.grdExpenseAccounts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdVendorsVendorGroups, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpDirectDeposit.ResumeLayout(False)
        Me.panDirectDeposit.ResumeLayout(False)
        CType(Me.chkAutomaticPayment, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkDirectDeposit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panDirectDepositActive.ResumeLayout(False)
        Me.panDirectDepositInactive.ResumeLayout(False)
        CType(Me.tcMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tcMain.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
