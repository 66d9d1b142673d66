<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<CLSCompliant(False)> _
Partial Class frmGlReceivedFrom
    Inherits JalnoRen.GUI.frmGLMaint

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGlReceivedFrom))
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.txtEntityID = New JalnoRen.SasControls.SuComboEntry
        Me.txtLegalBusinessName = New JalnoRen.SasControls.SUEntry
        Me.txtLastName = New JalnoRen.SasControls.SUEntry
        Me.txtFirstName = New JalnoRen.SasControls.SUEntry
        Me.txtMiddleName = New JalnoRen.SasControls.SUEntry
        Me.txtAddress1 = New JalnoRen.SasControls.SUEntry
        Me.txtAddress2 = New JalnoRen.SasControls.SUEntry
        Me.txtState = New JalnoRen.SasControls.SuComboEntry
        Me.txtPostalCode = New JalnoRen.SasControls.SUEntry
        Me.txtAttention = New JalnoRen.SasControls.SUEntry
        Me.chkActive = New JalnoRen.SasControls.SuCheckBox
        Me.txtPhoneNumber1 = New JalnoRen.SasControls.SUEntry
        Me.txtFaxNumber = New JalnoRen.SasControls.SUEntry
        Me.txtPhoneNumber2 = New JalnoRen.SasControls.SUEntry
        Me.panInner = New System.Windows.Forms.Panel
        Me.grdExpenseAccounts = New JalnoRen.SasControls.SuGrid
        Me.txtEntityRoles = New JalnoRen.SasControls.SUEntry
        Me.txtSuffixLkUpKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtPrefix = New JalnoRen.SasControls.SuComboEntry
        Me.txtContactPerson = New JalnoRen.SasControls.SUEntry
        Me.txtInternetAddress = New JalnoRen.SasControls.SUEntry
        Me.txtReceivedFromDescription = New JalnoRen.SasControls.SUEntry
        Me.txtCountry = New JalnoRen.SasControls.SuComboEntry
        Me.txtCity = New JalnoRen.SasControls.SUEntry
        Me.grdEmail = New JalnoRen.SasControls.SuGrid
        Me.splRcvdFrom = New JalnoRen.SasControls.suSplitter
        CType(Me.chkActive, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panInner.SuspendLayout()
        CType(Me.grdExpenseAccounts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdEmail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splRcvdFrom.Panel1.SuspendLayout()
        Me.splRcvdFrom.Panel2.SuspendLayout()
        Me.splRcvdFrom.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtEntityID
        '
        Me.txtEntityID.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtEntityID.DataFieldName = NortaNix.SU.Fields.ReceivedFromID
        Me.txtEntityID.DataTableName = NortaNix.SU.Tables.ReceivedFrom
        Me.txtEntityID.EditType = JalnoRen.SasControls.EditTypes.Integer
        Me.txtEntityID.IDColumn = True
        Me.txtEntityID.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEntityID.LabelText = "Received From ID"
        Me.txtEntityID.Location = New System.Drawing.Point(12, 19)
        Me.txtEntityID.MaxLength = 10
        Me.txtEntityID.Name = "txtEntityID"
        Me.txtEntityID.RequiresAdditionalValidation = True
        Me.txtEntityID.SasForm = Me
        Me.txtEntityID.SearchImage = JalnoRen.SasControls.SearchImages.OneToManyRel
        Me.txtEntityID.SearchPerform = False
        Me.txtEntityID.Size = New System.Drawing.Size(297, 24)
        Me.txtEntityID.SuDataControl = Me.dcMainDataControl
        Me.txtEntityID.TabIndex = 0
        Me.txtEntityID.TextBoxLocation = New System.Drawing.Point(115, 0)
        Me.txtEntityID.txtEntryValue = CType(resources.GetObject("txtEntityID.txtEntryValue"), Object)
        '
        'txtLegalBusinessName
        '
        Me.txtLegalBusinessName.DataFieldName = NortaNix.SU.Fields.LegalBusinessName
        Me.txtLegalBusinessName.DataTableName = NortaNix.SU.Tables.ReceivedFrom
        Me.txtLegalBusinessName.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtLegalBusinessName.LabelText = "Legal Business Name"
        Me.txtLegalBusinessName.Location = New System.Drawing.Point(12, 43)
        Me.txtLegalBusinessName.MaxLength = 75
        Me.txtLegalBusinessName.Name = "txtLegalBusinessName"
        Me.txtLegalBusinessName.RequiresAdditionalValidation = True
        Me.txtLegalBusinessName.SasForm = Me
        Me.txtLegalBusinessName.SearchImage = JalnoRen.SasControls.SearchImages.Business
        Me.txtLegalBusinessName.Size = New System.Drawing.Size(624, 22)
        Me.txtLegalBusinessName.SuDataControl = Me.dcMainDataControl
        Me.txtLegalBusinessName.TabIndex = 2
        Me.txtLegalBusinessName.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtLastName
        '
        Me.txtLastName.DataFieldName = NortaNix.SU.Fields.LastName
        Me.txtLastName.DataTableName = NortaNix.SU.Tables.ReceivedFrom
        Me.txtLastName.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtLastName.LabelText = "Last Name"
        Me.txtLastName.Location = New System.Drawing.Point(12, 65)
        Me.txtLastName.MaxLength = 40
        Me.txtLastName.Name = "txtLastName"
        Me.txtLastName.RequiresAdditionalValidation = True
        Me.txtLastName.SasForm = Me
        Me.txtLastName.SearchImage = JalnoRen.SasControls.SearchImages.Business
        Me.txtLastName.Size = New System.Drawing.Size(404, 22)
        Me.txtLastName.SuDataControl = Me.dcMainDataControl
        Me.txtLastName.TabIndex = 3
        Me.txtLastName.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtFirstName
        '
        Me.txtFirstName.DataFieldName = NortaNix.SU.Fields.FirstName
        Me.txtFirstName.DataTableName = NortaNix.SU.Tables.ReceivedFrom
        Me.txtFirstName.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFirstName.LabelText = "First Name"
        Me.txtFirstName.Location = New System.Drawing.Point(12, 87)
        Me.txtFirstName.MaxLength = 30
        Me.txtFirstName.Name = "txtFirstName"
        Me.txtFirstName.SasForm = Me
        Me.txtFirstName.SearchImage = JalnoRen.SasControls.SearchImages.Business
        Me.txtFirstName.Size = New System.Drawing.Size(342, 22)
        Me.txtFirstName.SuDataControl = Me.dcMainDataControl
        Me.txtFirstName.TabIndex = 6
        Me.txtFirstName.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtMiddleName
        '
        Me.txtMiddleName.DataFieldName = NortaNix.SU.Fields.MiddleName
        Me.txtMiddleName.DataTableName = NortaNix.SU.Tables.ReceivedFrom
        Me.txtMiddleName.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtMiddleName.LabelText = "Middle Name"
        Me.txtMiddleName.Location = New System.Drawing.Point(422, 88)
        Me.txtMiddleName.MaxLength = 30
        Me.txtMiddleName.Name = "txtMiddleName"
        Me.txtMiddleName.SasForm = Me
        Me.txtMiddleName.SearchImage = JalnoRen.SasControls.SearchImages.Business
        Me.txtMiddleName.Size = New System.Drawing.Size(302, 22)
        Me.txtMiddleName.SuDataControl = Me.dcMainDataControl
        Me.txtMiddleName.TabIndex = 7
        Me.txtMiddleName.TextBoxLocation = New System.Drawing.Point(75, 0)
        '
        'txtAddress1
        '
        Me.txtAddress1.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Additional
        Me.txtAddress1.DataFieldName = NortaNix.SU.Fields.AddressLine1
        Me.txtAddress1.DataTableName = NortaNix.SU.Tables.Address
        Me.txtAddress1.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtAddress1.LabelText = "Address 1"
        Me.txtAddress1.Location = New System.Drawing.Point(12, 143)
        Me.txtAddress1.MaxLength = 30
        Me.txtAddress1.Name = "txtAddress1"
        Me.txtAddress1.SasForm = Me
        Me.txtAddress1.SearchImage = JalnoRen.SasControls.SearchImages.Business
        Me.txtAddress1.Size = New System.Drawing.Size(337, 22)
        Me.txtAddress1.SuDataControl = Me.dcMainDataControl
        Me.txtAddress1.TabIndex = 9
        Me.txtAddress1.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtAddress2
        '
        Me.txtAddress2.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Additional
        Me.txtAddress2.DataFieldName = NortaNix.SU.Fields.AddressLine2
        Me.txtAddress2.DataTableName = NortaNix.SU.Tables.Address
        Me.txtAddress2.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtAddress2.LabelText = "Address 2"
        Me.txtAddress2.Location = New System.Drawing.Point(12, 165)
        Me.txtAddress2.MaxLength = 30
        Me.txtAddress2.Name = "txtAddress2"
        Me.txtAddress2.SasForm = Me
        Me.txtAddress2.SearchImage = JalnoRen.SasControls.SearchImages.Business
        Me.txtAddress2.Size = New System.Drawing.Size(337, 22)
        Me.txtAddress2.SuDataControl = Me.dcMainDataControl
        Me.txtAddress2.TabIndex = 10
        Me.txtAddress2.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtState
        '
        Me.txtState.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Additional
        Me.txtState.DataFieldName = NortaNix.SU.Fields.State_ProvinceCode
        Me.txtState.DataTableName = NortaNix.SU.Tables.Address
        Me.txtState.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtState.LabelText = "State/Province"
        Me.txtState.Location = New System.Drawing.Point(12, 209)
        Me.txtState.MaxLength = 10
        Me.txtState.Name = "txtState"
        Me.txtState.RequiresAdditionalValidation = True
        Me.txtState.SasForm = Me
        Me.txtState.Size = New System.Drawing.Size(277, 24)
        Me.txtState.SuDataControl = Me.dcMainDataControl
        Me.txtState.TabIndex = 12
        Me.txtState.TextBoxLocation = New System.Drawing.Point(115, 0)
        Me.txtState.txtEntryValue = CType(resources.GetObject("txtState.txtEntryValue"), Object)
        '
        'txtPostalCode
        '
        Me.txtPostalCode.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Additional
        Me.txtPostalCode.DataFieldName = NortaNix.SU.Fields.Zip
        Me.txtPostalCode.DataTableName = NortaNix.SU.Tables.Address
        Me.txtPostalCode.EditType = JalnoRen.SasControls.EditTypes.Zip
        Me.txtPostalCode.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPostalCode.LabelText = "Zip Code"
        Me.txtPostalCode.Location = New System.Drawing.Point(12, 233)
        Me.txtPostalCode.MaxLength = 15
        Me.txtPostalCode.Name = "txtPostalCode"
        Me.txtPostalCode.SasForm = Me
        Me.txtPostalCode.SearchImage = JalnoRen.SasControls.SearchImages.Numbers
        Me.txtPostalCode.Size = New System.Drawing.Size(261, 22)
        Me.txtPostalCode.SuDataControl = Me.dcMainDataControl
        Me.txtPostalCode.TabIndex = 13
        Me.txtPostalCode.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtAttention
        '
        Me.txtAttention.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Additional
        Me.txtAttention.DataFieldName = NortaNix.SU.Fields.Attention
        Me.txtAttention.DataTableName = NortaNix.SU.Tables.Address
        Me.txtAttention.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtAttention.LabelText = "Attention"
        Me.txtAttention.Location = New System.Drawing.Point(12, 121)
        Me.txtAttention.MaxLength = 30
        Me.txtAttention.Name = "txtAttention"
        Me.txtAttention.SasForm = Me
        Me.txtAttention.SearchImage = JalnoRen.SasControls.SearchImages.Business
        Me.txtAttention.Size = New System.Drawing.Size(337, 22)
        Me.txtAttention.SuDataControl = Me.dcMainDataControl
        Me.txtAttention.TabIndex = 8
        Me.txtAttention.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'chkActive
        '
        Me.chkActive.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Additional
        Appearance6.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance6.TextHAlignAsString = "Left"
        Appearance6.TextVAlignAsString = "Middle"
        Me.chkActive.Appearance = Appearance6
        Me.chkActive.DataFieldName = NortaNix.SU.Fields.Active
        Me.chkActive.DataTableName = NortaNix.SU.Tables.EntityRole
        Me.chkActive.Location = New System.Drawing.Point(329, 19)
        Me.chkActive.Name = "chkActive"
        Me.chkActive.SasForm = Me
        Me.chkActive.Size = New System.Drawing.Size(66, 20)
        Me.chkActive.SuDataControl = Me.dcMainDataControl
        Me.chkActive.TabIndex = 1
        Me.chkActive.Text = "Active"
        Me.chkActive.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtPhoneNumber1
        '
        Me.txtPhoneNumber1.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Additional
        Me.txtPhoneNumber1.DataFieldName = NortaNix.SU.Fields.TelephoneNumber1
        Me.txtPhoneNumber1.DataTableName = NortaNix.SU.Tables.Address
        Me.txtPhoneNumber1.EditType = JalnoRen.SasControls.EditTypes.Phone
        Me.txtPhoneNumber1.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPhoneNumber1.LabelText = "Phone Number 1"
        Me.txtPhoneNumber1.Location = New System.Drawing.Point(12, 279)
        Me.txtPhoneNumber1.MaxLength = 30
        Me.txtPhoneNumber1.Name = "txtPhoneNumber1"
        Me.txtPhoneNumber1.SasForm = Me
        Me.txtPhoneNumber1.SearchImage = JalnoRen.SasControls.SearchImages.Business
        Me.txtPhoneNumber1.Size = New System.Drawing.Size(337, 22)
        Me.txtPhoneNumber1.SuDataControl = Me.dcMainDataControl
        Me.txtPhoneNumber1.TabIndex = 15
        Me.txtPhoneNumber1.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtFaxNumber
        '
        Me.txtFaxNumber.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Additional
        Me.txtFaxNumber.DataFieldName = NortaNix.SU.Fields.FaxNumber
        Me.txtFaxNumber.DataTableName = NortaNix.SU.Tables.Address
        Me.txtFaxNumber.EditType = JalnoRen.SasControls.EditTypes.Phone
        Me.txtFaxNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFaxNumber.LabelText = "Fax Number"
        Me.txtFaxNumber.Location = New System.Drawing.Point(12, 323)
        Me.txtFaxNumber.MaxLength = 30
        Me.txtFaxNumber.Name = "txtFaxNumber"
        Me.txtFaxNumber.SasForm = Me
        Me.txtFaxNumber.SearchImage = JalnoRen.SasControls.SearchImages.Business
        Me.txtFaxNumber.Size = New System.Drawing.Size(337, 22)
        Me.txtFaxNumber.SuDataControl = Me.dcMainDataControl
        Me.txtFaxNumber.TabIndex = 17
        Me.txtFaxNumber.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtPhoneNumber2
        '
        Me.txtPhoneNumber2.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Additional
        Me.txtPhoneNumber2.DataFieldName = NortaNix.SU.Fields.TelephoneNumber2
        Me.txtPhoneNumber2.DataTableName = NortaNix.SU.Tables.Address
        Me.txtPhoneNumber2.EditType = JalnoRen.SasControls.EditTypes.Phone
        Me.txtPhoneNumber2.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPhoneNumber2.LabelText = "Phone Number 2"
        Me.txtPhoneNumber2.Location = New System.Drawing.Point(12, 301)
        Me.txtPhoneNumber2.MaxLength = 30
        Me.txtPhoneNumber2.Name = "txtPhoneNumber2"
        Me.txtPhoneNumber2.SasForm = Me
        Me.txtPhoneNumber2.SearchImage = JalnoRen.SasControls.SearchImages.Business
        Me.txtPhoneNumber2.Size = New System.Drawing.Size(337, 22)
        Me.txtPhoneNumber2.SuDataControl = Me.dcMainDataControl
        Me.txtPhoneNumber2.TabIndex = 16
        Me.txtPhoneNumber2.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'panInner
        '
        Me.panInner.AutoScroll = True
        Me.panInner.Controls.Add(Me.grdExpenseAccounts)
        Me.panInner.Controls.Add(Me.txtEntityRoles)
        Me.panInner.Controls.Add(Me.txtSuffixLkUpKey)
        Me.panInner.Controls.Add(Me.txtPrefix)
        Me.panInner.Controls.Add(Me.txtContactPerson)
        Me.panInner.Controls.Add(Me.txtInternetAddress)
        Me.panInner.Controls.Add(Me.txtReceivedFromDescription)
        Me.panInner.Controls.Add(Me.txtCountry)
        Me.panInner.Controls.Add(Me.chkActive)
        Me.panInner.Controls.Add(Me.txtAttention)
        Me.panInner.Controls.Add(Me.txtPhoneNumber1)
        Me.panInner.Controls.Add(Me.txtFaxNumber)
        Me.panInner.Controls.Add(Me.txtPostalCode)
        Me.panInner.Controls.Add(Me.txtPhoneNumber2)
        Me.panInner.Controls.Add(Me.txtState)
        Me.panInner.Controls.Add(Me.txtLegalBusinessName)
        Me.panInner.Controls.Add(Me.txtCity)
        Me.panInner.Controls.Add(Me.txtAddress2)
        Me.panInner.Controls.Add(Me.txtAddress1)
        Me.panInner.Controls.Add(Me.txtMiddleName)
        Me.panInner.Controls.Add(Me.txtFirstName)
        Me.panInner.Controls.Add(Me.txtLastName)
        Me.panInner.Controls.Add(Me.txtEntityID)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 0)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(822, 417)
        Me.panInner.TabIndex = 0
        '
        'grdExpenseAccounts
        '
        Me.grdExpenseAccounts.AddBlankLine = True
        Me.grdExpenseAccounts.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Additional
        Me.grdExpenseAccounts.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grdExpenseAccounts.DataTableName = NortaNix.SU.Tables.EntityAccount
        Me.grdExpenseAccounts.DataView = Nothing
        Me.grdExpenseAccounts.DeleteButton = True
        Me.grdExpenseAccounts.ImageList = Me.imgList
        Me.grdExpenseAccounts.Location = New System.Drawing.Point(501, 121)
        Me.grdExpenseAccounts.Name = "grdExpenseAccounts"
        Me.grdExpenseAccounts.Size = New System.Drawing.Size(318, 290)
        Me.grdExpenseAccounts.SuDataControl = Me.dcMainDataControl
        Me.grdExpenseAccounts.TabIndex = 23
        Me.grdExpenseAccounts.Text = "Receipt Accounts"
        '
        'txtEntityRoles
        '
        Me.txtEntityRoles.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.txtEntityRoles.EditType = JalnoRen.SasControls.EditTypes.Str20
        Me.txtEntityRoles.Enabled = False
        Me.txtEntityRoles.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEntityRoles.LabelText = "Entity Roles"
        Me.txtEntityRoles.Location = New System.Drawing.Point(418, 15)
        Me.txtEntityRoles.MinimumSize = New System.Drawing.Size(362, 22)
        Me.txtEntityRoles.Name = "txtEntityRoles"
        Me.txtEntityRoles.SasForm = Me
        Me.txtEntityRoles.SearchImage = JalnoRen.SasControls.SearchImages.Business
        Me.txtEntityRoles.Size = New System.Drawing.Size(394, 22)
        Me.txtEntityRoles.TabIndex = 22
        Me.txtEntityRoles.TabStop = False
        Me.txtEntityRoles.TextBoxLocation = New System.Drawing.Point(75, 0)
        Me.txtEntityRoles.TextBoxReadOnly = True
        '
        'txtSuffixLkUpKey
        '
        Me.txtSuffixLkUpKey.DataFieldName = NortaNix.SU.Fields.SuffixLkUpKey
        Me.txtSuffixLkUpKey.DataTableName = NortaNix.SU.Tables.ReceivedFrom
        Me.txtSuffixLkUpKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtSuffixLkUpKey.LabelText = "Suffix"
        Me.txtSuffixLkUpKey.Location = New System.Drawing.Point(600, 64)
        Me.txtSuffixLkUpKey.MaxLength = 0
        Me.txtSuffixLkUpKey.Name = "txtSuffixLkUpKey"
        Me.txtSuffixLkUpKey.SasForm = Me
        Me.txtSuffixLkUpKey.Size = New System.Drawing.Size(156, 23)
        Me.txtSuffixLkUpKey.SuDataControl = Me.dcMainDataControl
        Me.txtSuffixLkUpKey.TabIndex = 5
        Me.txtSuffixLkUpKey.TextBoxLocation = New System.Drawing.Point(50, 0)
        Me.txtSuffixLkUpKey.txtEntryValue = CType(resources.GetObject("txtSuffixLkUpKey.txtEntryValue"), Object)
        '
        'txtPrefix
        '
        Me.txtPrefix.DataFieldName = NortaNix.SU.Fields.PrefixLkUpKey
        Me.txtPrefix.DataTableName = NortaNix.SU.Tables.ReceivedFrom
        Me.txtPrefix.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPrefix.LabelText = "Prefix"
        Me.txtPrefix.Location = New System.Drawing.Point(422, 65)
        Me.txtPrefix.MaxLength = 0
        Me.txtPrefix.Name = "txtPrefix"
        Me.txtPrefix.SasForm = Me
        Me.txtPrefix.Size = New System.Drawing.Size(181, 23)
        Me.txtPrefix.SuDataControl = Me.dcMainDataControl
        Me.txtPrefix.TabIndex = 4
        Me.txtPrefix.TextBoxLocation = New System.Drawing.Point(75, 0)
        Me.txtPrefix.txtEntryValue = CType(resources.GetObject("txtPrefix.txtEntryValue"), Object)
        '
        'txtContactPerson
        '
        Me.txtContactPerson.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Additional
        Me.txtContactPerson.DataFieldName = NortaNix.SU.Fields.ContactName
        Me.txtContactPerson.DataTableName = NortaNix.SU.Tables.Address
        Me.txtContactPerson.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtContactPerson.LabelText = "Contact Person"
        Me.txtContactPerson.Location = New System.Drawing.Point(12, 367)
        Me.txtContactPerson.MaxLength = 30
        Me.txtContactPerson.Name = "txtContactPerson"
        Me.txtContactPerson.SasForm = Me
        Me.txtContactPerson.SearchImage = JalnoRen.SasControls.SearchImages.Business
        Me.txtContactPerson.Size = New System.Drawing.Size(337, 22)
        Me.txtContactPerson.SuDataControl = Me.dcMainDataControl
        Me.txtContactPerson.TabIndex = 20
        Me.txtContactPerson.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtInternetAddress
        '
        Me.txtInternetAddress.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Additional
        Me.txtInternetAddress.DataFieldName = NortaNix.SU.Fields.InternetAddress
        Me.txtInternetAddress.DataTableName = NortaNix.SU.Tables.Address
        Me.txtInternetAddress.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtInternetAddress.LabelText = "Internet Address"
        Me.txtInternetAddress.Location = New System.Drawing.Point(12, 345)
        Me.txtInternetAddress.MaxLength = 50
        Me.txtInternetAddress.Name = "txtInternetAddress"
        Me.txtInternetAddress.SasForm = Me
        Me.txtInternetAddress.SearchImage = JalnoRen.SasControls.SearchImages.Mail
        Me.txtInternetAddress.Size = New System.Drawing.Size(471, 22)
        Me.txtInternetAddress.SuDataControl = Me.dcMainDataControl
        Me.txtInternetAddress.TabIndex = 19
        Me.txtInternetAddress.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtReceivedFromDescription
        '
        Me.txtReceivedFromDescription.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Additional
        Me.txtReceivedFromDescription.DataFieldName = NortaNix.SU.Fields.Description
        Me.txtReceivedFromDescription.DataTableName = NortaNix.SU.Tables.EntityRole
        Me.txtReceivedFromDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtReceivedFromDescription.LabelText = "Description"
        Me.txtReceivedFromDescription.Location = New System.Drawing.Point(12, 389)
        Me.txtReceivedFromDescription.MaxLength = 40
        Me.txtReceivedFromDescription.Name = "txtReceivedFromDescription"
        Me.txtReceivedFromDescription.SasForm = Me
        Me.txtReceivedFromDescription.SearchImage = JalnoRen.SasControls.SearchImages.Business
        Me.txtReceivedFromDescription.Size = New System.Drawing.Size(404, 22)
        Me.txtReceivedFromDescription.SuDataControl = Me.dcMainDataControl
        Me.txtReceivedFromDescription.TabIndex = 21
        Me.txtReceivedFromDescription.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtCountry
        '
        Me.txtCountry.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Additional
        Me.txtCountry.DataFieldName = NortaNix.SU.Fields.CountryCode
        Me.txtCountry.DataTableName = NortaNix.SU.Tables.Address
        Me.txtCountry.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCountry.LabelText = "Country"
        Me.txtCountry.Location = New System.Drawing.Point(12, 255)
        Me.txtCountry.MaxLength = 10
        Me.txtCountry.Name = "txtCountry"
        Me.txtCountry.RequiresAdditionalValidation = True
        Me.txtCountry.SasForm = Me
        Me.txtCountry.Size = New System.Drawing.Size(242, 24)
        Me.txtCountry.SuDataControl = Me.dcMainDataControl
        Me.txtCountry.TabIndex = 14
        Me.txtCountry.TextBoxLocation = New System.Drawing.Point(115, 0)
        Me.txtCountry.txtEntryValue = CType(resources.GetObject("txtCountry.txtEntryValue"), Object)
        '
        'txtCity
        '
        Me.txtCity.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Additional
        Me.txtCity.DataFieldName = NortaNix.SU.Fields.CityNme
        Me.txtCity.DataTableName = NortaNix.SU.Tables.Address
        Me.txtCity.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCity.LabelText = "City"
        Me.txtCity.Location = New System.Drawing.Point(12, 187)
        Me.txtCity.MaxLength = 25
        Me.txtCity.Name = "txtCity"
        Me.txtCity.SasForm = Me
        Me.txtCity.SearchImage = JalnoRen.SasControls.SearchImages.Business
        Me.txtCity.Size = New System.Drawing.Size(321, 22)
        Me.txtCity.SuDataControl = Me.dcMainDataControl
        Me.txtCity.TabIndex = 11
        Me.txtCity.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'grdEmail
        '
        Me.grdEmail.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Additional
        Me.grdEmail.DataTableName = NortaNix.SU.Tables.ReceivedFromEmail
        Me.grdEmail.DataView = Nothing
        Me.grdEmail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdEmail.GridStyle = JalnoRen.SasControls.SuGrid.GridStyles.LinkTable
        Me.grdEmail.ImageList = Me.imgList
        Me.grdEmail.Location = New System.Drawing.Point(0, 0)
        Me.grdEmail.Name = "grdEmail"
        Me.grdEmail.Size = New System.Drawing.Size(822, 87)
        Me.grdEmail.SortColumns = 0
        Me.grdEmail.SortFields = "EmailAddressTypeSequence"
        Me.grdEmail.SuDataControl = Me.dcMainDataControl
        Me.grdEmail.TabIndex = 34
        Me.grdEmail.Text = "Email Addresses"
        '
        'splRcvdFrom
        '
        Me.splRcvdFrom.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splRcvdFrom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splRcvdFrom.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.splRcvdFrom.FixedPanelContainerControl = Me.panInner
        Me.splRcvdFrom.Location = New System.Drawing.Point(0, 44)
        Me.splRcvdFrom.Name = "splRcvdFrom"
        Me.splRcvdFrom.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splRcvdFrom.Panel1
        '
        Me.splRcvdFrom.Panel1.Controls.Add(Me.panInner)
        '
        'splRcvdFrom.Panel2
        '
        Me.splRcvdFrom.Panel2.Controls.Add(Me.grdEmail)
        Me.splRcvdFrom.Size = New System.Drawing.Size(826, 516)
        Me.splRcvdFrom.SplitterDistance = 421
        Me.splRcvdFrom.TabIndex = 0
        Me.splRcvdFrom.TabStop = False
        '
        'frmGlReceivedFrom
        '
        Me.ClientSize = New System.Drawing.Size(826, 608)
        Me.Controls.Add(Me.splRcvdFrom)
        Me.DescriptionFieldName = NortaNix.SU.Fields.LegalBusinessName
        Me.IdFieldName = NortaNix.SU.Fields.ReceivedFromID
        Me.KeyFieldName = NortaNix.SU.Fields.ReceivedFromKey
        Me.Name = "frmGlReceivedFrom"
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.EntitySearchName
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.ReceiptSelect
        Me.SearchCaption = "Received From Search"
        Me.Sort = "ReceivedFromID"
        Me.Text = "Received Froms"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.splRcvdFrom, 0)
        CType(Me.chkActive, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panInner.ResumeLayout(False)
        CType(Me.grdExpenseAccounts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdEmail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splRcvdFrom.Panel1.ResumeLayout(False)
        Me.splRcvdFrom.Panel2.ResumeLayout(False)
        Me.splRcvdFrom.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtEntityID As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtLegalBusinessName As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtLastName As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtFirstName As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtMiddleName As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtAddress1 As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtAddress2 As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtState As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtPostalCode As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtAttention As JalnoRen.SasControls.SUEntry
    Friend WithEvents chkActive As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents txtPhoneNumber1 As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtFaxNumber As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtPhoneNumber2 As JalnoRen.SasControls.SUEntry
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents txtCountry As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtReceivedFromDescription As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtCity As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtContactPerson As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtInternetAddress As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtPrefix As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents grdEmail As JalnoRen.SasControls.SuGrid
    Friend WithEvents txtSuffixLkUpKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents splRcvdFrom As JalnoRen.SasControls.suSplitter
    Friend WithEvents txtEntityRoles As JalnoRen.SasControls.SUEntry
    Friend WithEvents grdExpenseAccounts As JalnoRen.SasControls.SuGrid
End Class
