<System.CLSCompliant(False)> _
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHrEmployerHistory
    Inherits JalnoRen.GUI.frmHrMaint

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
    'It is not possible to modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHrEmployerHistory))
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.splShipTo = New JalnoRen.SasControls.suSplitter
        Me.panInner = New System.Windows.Forms.Panel
        Me.txtComment = New JalnoRen.SasControls.SUEntry
        Me.txtEntityRoles = New JalnoRen.SasControls.SUEntry
        Me.txtSuffixLkUpKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtPrefix = New JalnoRen.SasControls.SuComboEntry
        Me.txtContactPerson = New JalnoRen.SasControls.SUEntry
        Me.txtInternetAddress = New JalnoRen.SasControls.SUEntry
        Me.txtCountry = New JalnoRen.SasControls.SuComboEntry
        Me.chkActive = New JalnoRen.SasControls.SuCheckBox
        Me.txtAttention = New JalnoRen.SasControls.SUEntry
        Me.txtPhoneNumber1 = New JalnoRen.SasControls.SUEntry
        Me.txtFaxNumber = New JalnoRen.SasControls.SUEntry
        Me.txtPostalCode = New JalnoRen.SasControls.SUEntry
        Me.txtPhoneNumber2 = New JalnoRen.SasControls.SUEntry
        Me.txtState = New JalnoRen.SasControls.SuComboEntry
        Me.txtLegalBusinessName = New JalnoRen.SasControls.SUEntry
        Me.txtCity = New JalnoRen.SasControls.SUEntry
        Me.txtAddress2 = New JalnoRen.SasControls.SUEntry
        Me.txtAddress1 = New JalnoRen.SasControls.SUEntry
        Me.txtMiddleName = New JalnoRen.SasControls.SUEntry
        Me.txtFirstName = New JalnoRen.SasControls.SUEntry
        Me.txtLastName = New JalnoRen.SasControls.SUEntry
        Me.txtEntityID = New JalnoRen.SasControls.SuComboEntry
        Me.grdEmail = New JalnoRen.SasControls.SuGrid
        Me.splShipTo.Panel1.SuspendLayout()
        Me.splShipTo.Panel2.SuspendLayout()
        Me.splShipTo.SuspendLayout()
        Me.panInner.SuspendLayout()
        CType(Me.chkActive, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdEmail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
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
        'splShipTo
        '
        Me.splShipTo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splShipTo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splShipTo.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.splShipTo.FixedPanelContainerControl = Me.panInner
        Me.splShipTo.Location = New System.Drawing.Point(0, 44)
        Me.splShipTo.Name = "splShipTo"
        Me.splShipTo.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splShipTo.Panel1
        '
        Me.splShipTo.Panel1.Controls.Add(Me.panInner)
        '
        'splShipTo.Panel2
        '
        Me.splShipTo.Panel2.Controls.Add(Me.grdEmail)
        Me.splShipTo.Size = New System.Drawing.Size(787, 490)
        Me.splShipTo.SplitterDistance = 395
        Me.splShipTo.TabIndex = 18
        Me.splShipTo.TabStop = False
        '
        'panInner
        '
        Me.panInner.AutoScroll = True
        Me.panInner.Controls.Add(Me.txtComment)
        Me.panInner.Controls.Add(Me.txtEntityRoles)
        Me.panInner.Controls.Add(Me.txtSuffixLkUpKey)
        Me.panInner.Controls.Add(Me.txtPrefix)
        Me.panInner.Controls.Add(Me.txtContactPerson)
        Me.panInner.Controls.Add(Me.txtInternetAddress)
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
        Me.panInner.Size = New System.Drawing.Size(783, 391)
        Me.panInner.TabIndex = 0
        '
        'txtComment
        '
        Me.txtComment.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtComment.DataFieldName = NortaNix.SU.Fields.CompanyAbbreviation_ID
        Me.txtComment.DataTableName = NortaNix.SU.Tables.Company_SCR
        Me.txtComment.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtComment.LabelPosition = JalnoRen.SasControls.LabelPositions.Top
        Me.txtComment.LabelText = "Comments"
        Me.txtComment.Location = New System.Drawing.Point(402, 220)
        Me.txtComment.MaxLength = 1000
        Me.txtComment.MinimumSize = New System.Drawing.Size(342, 53)
        Me.txtComment.MultiLine = True
        Me.txtComment.Name = "txtComment"
        Me.txtComment.SasForm = Me
        Me.txtComment.SearchImage = JalnoRen.SasControls.SearchImages.Edit
        Me.txtComment.Size = New System.Drawing.Size(371, 110)
        Me.txtComment.SuDataControl = Me.dcMainDataControl
        Me.txtComment.TabIndex = 24
        Me.txtComment.TextBoxLocation = New System.Drawing.Point(0, 22)
        Me.txtComment.TextScrollBars = System.Windows.Forms.ScrollBars.Vertical
        '
        'txtEntityRoles
        '
        Me.txtEntityRoles.EditType = JalnoRen.SasControls.EditTypes.Varchar
        Me.txtEntityRoles.Enabled = False
        Me.txtEntityRoles.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEntityRoles.LabelText = "Entity Roles"
        Me.txtEntityRoles.Location = New System.Drawing.Point(402, 21)
        Me.txtEntityRoles.Name = "txtEntityRoles"
        Me.txtEntityRoles.SasForm = Me
        Me.txtEntityRoles.SearchImage = JalnoRen.SasControls.SearchImages.Edit
        Me.txtEntityRoles.Size = New System.Drawing.Size(375, 22)
        Me.txtEntityRoles.TabIndex = 23
        Me.txtEntityRoles.TabStop = False
        Me.txtEntityRoles.TextBoxLocation = New System.Drawing.Point(75, 0)
        Me.txtEntityRoles.TextBoxReadOnly = True
        '
        'txtSuffixLkUpKey
        '
        Me.txtSuffixLkUpKey.DataFieldName = NortaNix.SU.Fields.SuffixLkupKey_ID
        Me.txtSuffixLkUpKey.DataTableName = NortaNix.SU.Tables.Company_SCR
        Me.txtSuffixLkUpKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtSuffixLkUpKey.LabelText = "Suffix"
        Me.txtSuffixLkUpKey.Location = New System.Drawing.Point(603, 67)
        Me.txtSuffixLkUpKey.MaxLength = 0
        Me.txtSuffixLkUpKey.Name = "txtSuffixLkUpKey"
        Me.txtSuffixLkUpKey.SasForm = Me
        Me.txtSuffixLkUpKey.Size = New System.Drawing.Size(156, 24)
        Me.txtSuffixLkUpKey.SuDataControl = Me.dcMainDataControl
        Me.txtSuffixLkUpKey.TabIndex = 5
        Me.txtSuffixLkUpKey.TextBoxLocation = New System.Drawing.Point(50, 0)
        Me.txtSuffixLkUpKey.txtEntryValue = resources.GetObject("txtSuffixLkUpKey.txtEntryValue")
        '
        'txtPrefix
        '
        Me.txtPrefix.DataFieldName = NortaNix.SU.Fields.PrefixLkupKey_ID
        Me.txtPrefix.DataTableName = NortaNix.SU.Tables.Company_SCR
        Me.txtPrefix.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPrefix.LabelText = "Prefix"
        Me.txtPrefix.Location = New System.Drawing.Point(402, 67)
        Me.txtPrefix.MaxLength = 0
        Me.txtPrefix.Name = "txtPrefix"
        Me.txtPrefix.SasForm = Me
        Me.txtPrefix.Size = New System.Drawing.Size(181, 24)
        Me.txtPrefix.SuDataControl = Me.dcMainDataControl
        Me.txtPrefix.TabIndex = 4
        Me.txtPrefix.TextBoxLocation = New System.Drawing.Point(75, 0)
        Me.txtPrefix.txtEntryValue = resources.GetObject("txtPrefix.txtEntryValue")
        '
        'txtContactPerson
        '
        Me.txtContactPerson.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ModuleHistory
        Me.txtContactPerson.DataFieldName = NortaNix.SU.Fields.ContactPerson_ID
        Me.txtContactPerson.DataTableName = NortaNix.SU.Tables.CorrespondenceContent_SCR
        Me.txtContactPerson.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtContactPerson.LabelText = "Contact Person"
        Me.txtContactPerson.Location = New System.Drawing.Point(12, 364)
        Me.txtContactPerson.MaxLength = 30
        Me.txtContactPerson.Name = "txtContactPerson"
        Me.txtContactPerson.SasForm = Me
        Me.txtContactPerson.SearchImage = JalnoRen.SasControls.SearchImages.Edit
        Me.txtContactPerson.Size = New System.Drawing.Size(337, 22)
        Me.txtContactPerson.SuDataControl = Me.dcMainDataControl
        Me.txtContactPerson.TabIndex = 20
        Me.txtContactPerson.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtInternetAddress
        '
        Me.txtInternetAddress.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ModuleHistory
        Me.txtInternetAddress.DataFieldName = NortaNix.SU.Fields.InternetAddress_ID
        Me.txtInternetAddress.DataTableName = NortaNix.SU.Tables.CorrespondenceContent_SCR
        Me.txtInternetAddress.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtInternetAddress.LabelText = "Internet Address"
        Me.txtInternetAddress.Location = New System.Drawing.Point(12, 342)
        Me.txtInternetAddress.MaxLength = 50
        Me.txtInternetAddress.Name = "txtInternetAddress"
        Me.txtInternetAddress.SasForm = Me
        Me.txtInternetAddress.SearchImage = JalnoRen.SasControls.SearchImages.Web
        Me.txtInternetAddress.Size = New System.Drawing.Size(449, 22)
        Me.txtInternetAddress.SuDataControl = Me.dcMainDataControl
        Me.txtInternetAddress.TabIndex = 19
        Me.txtInternetAddress.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtCountry
        '
        Me.txtCountry.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ModuleHistory
        Me.txtCountry.DataFieldName = NortaNix.SU.Fields.CountryKey_ID
        Me.txtCountry.DataTableName = NortaNix.SU.Tables.CorrespondenceContent_SCR
        Me.txtCountry.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCountry.LabelText = "Country"
        Me.txtCountry.Location = New System.Drawing.Point(12, 252)
        Me.txtCountry.MaxLength = 10
        Me.txtCountry.Name = "txtCountry"
        Me.txtCountry.RequiresAdditionalValidation = True
        Me.txtCountry.SasForm = Me
        Me.txtCountry.Size = New System.Drawing.Size(242, 24)
        Me.txtCountry.SuDataControl = Me.dcMainDataControl
        Me.txtCountry.TabIndex = 14
        Me.txtCountry.TextBoxLocation = New System.Drawing.Point(115, 0)
        Me.txtCountry.txtEntryValue = resources.GetObject("txtCountry.txtEntryValue")
        '
        'chkActive
        '
        Me.chkActive.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ModuleHistory
        Appearance1.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance1.TextHAlignAsString = "Left"
        Appearance1.TextVAlignAsString = "Middle"
        Me.chkActive.Appearance = Appearance1
        Me.chkActive.DataFieldName = NortaNix.SU.Fields.Active_IND
        Me.chkActive.DataTableName = NortaNix.SU.Tables.Company_HLD
        Me.chkActive.Location = New System.Drawing.Point(320, 21)
        Me.chkActive.Name = "chkActive"
        Me.chkActive.Size = New System.Drawing.Size(66, 20)
        Me.chkActive.SuDataControl = Me.dcMainDataControl
        Me.chkActive.TabIndex = 1
        Me.chkActive.Text = "Active"
        Me.chkActive.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtAttention
        '
        Me.txtAttention.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ModuleHistory
        Me.txtAttention.DataFieldName = NortaNix.SU.Fields.AttentionCode_ID
        Me.txtAttention.DataTableName = NortaNix.SU.Tables.CorrespondenceContent_SCR
        Me.txtAttention.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtAttention.LabelText = "Attention"
        Me.txtAttention.Location = New System.Drawing.Point(12, 118)
        Me.txtAttention.MaxLength = 30
        Me.txtAttention.Name = "txtAttention"
        Me.txtAttention.SasForm = Me
        Me.txtAttention.SearchImage = JalnoRen.SasControls.SearchImages.Edit
        Me.txtAttention.Size = New System.Drawing.Size(337, 22)
        Me.txtAttention.SuDataControl = Me.dcMainDataControl
        Me.txtAttention.TabIndex = 8
        Me.txtAttention.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtPhoneNumber1
        '
        Me.txtPhoneNumber1.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ModuleHistory
        Me.txtPhoneNumber1.DataFieldName = NortaNix.SU.Fields.PhoneNumber1_ID
        Me.txtPhoneNumber1.DataTableName = NortaNix.SU.Tables.CorrespondenceContent_SCR
        Me.txtPhoneNumber1.EditType = JalnoRen.SasControls.EditTypes.PhoneNumber
        Me.txtPhoneNumber1.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPhoneNumber1.LabelText = "Phone Number 1"
        Me.txtPhoneNumber1.Location = New System.Drawing.Point(12, 276)
        Me.txtPhoneNumber1.MaxLength = 30
        Me.txtPhoneNumber1.Name = "txtPhoneNumber1"
        Me.txtPhoneNumber1.SasForm = Me
        Me.txtPhoneNumber1.SearchImage = JalnoRen.SasControls.SearchImages.Edit
        Me.txtPhoneNumber1.Size = New System.Drawing.Size(337, 22)
        Me.txtPhoneNumber1.SuDataControl = Me.dcMainDataControl
        Me.txtPhoneNumber1.TabIndex = 15
        Me.txtPhoneNumber1.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtFaxNumber
        '
        Me.txtFaxNumber.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ModuleHistory
        Me.txtFaxNumber.DataFieldName = NortaNix.SU.Fields.FaxNumber_ID
        Me.txtFaxNumber.DataTableName = NortaNix.SU.Tables.CorrespondenceContent_SCR
        Me.txtFaxNumber.EditType = JalnoRen.SasControls.EditTypes.PhoneNumber
        Me.txtFaxNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFaxNumber.LabelText = "Fax Number"
        Me.txtFaxNumber.Location = New System.Drawing.Point(12, 320)
        Me.txtFaxNumber.MaxLength = 30
        Me.txtFaxNumber.Name = "txtFaxNumber"
        Me.txtFaxNumber.SasForm = Me
        Me.txtFaxNumber.SearchImage = JalnoRen.SasControls.SearchImages.Edit
        Me.txtFaxNumber.Size = New System.Drawing.Size(337, 22)
        Me.txtFaxNumber.SuDataControl = Me.dcMainDataControl
        Me.txtFaxNumber.TabIndex = 17
        Me.txtFaxNumber.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtPostalCode
        '
        Me.txtPostalCode.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ModuleHistory
        Me.txtPostalCode.DataFieldName = NortaNix.SU.Fields.PostalCode_ID
        Me.txtPostalCode.DataTableName = NortaNix.SU.Tables.CorrespondenceContent_SCR
        Me.txtPostalCode.EditType = JalnoRen.SasControls.EditTypes.ZipCode
        Me.txtPostalCode.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPostalCode.LabelText = "Zip Code"
        Me.txtPostalCode.Location = New System.Drawing.Point(12, 230)
        Me.txtPostalCode.MaxLength = 15
        Me.txtPostalCode.Name = "txtPostalCode"
        Me.txtPostalCode.SasForm = Me
        Me.txtPostalCode.SearchImage = JalnoRen.SasControls.SearchImages.Question
        Me.txtPostalCode.Size = New System.Drawing.Size(294, 22)
        Me.txtPostalCode.SuDataControl = Me.dcMainDataControl
        Me.txtPostalCode.TabIndex = 13
        Me.txtPostalCode.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtPhoneNumber2
        '
        Me.txtPhoneNumber2.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ModuleHistory
        Me.txtPhoneNumber2.DataFieldName = NortaNix.SU.Fields.PhoneNumber2_ID
        Me.txtPhoneNumber2.DataTableName = NortaNix.SU.Tables.CorrespondenceContent_SCR
        Me.txtPhoneNumber2.EditType = JalnoRen.SasControls.EditTypes.PhoneNumber
        Me.txtPhoneNumber2.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPhoneNumber2.LabelText = "Phone Number 2"
        Me.txtPhoneNumber2.Location = New System.Drawing.Point(12, 298)
        Me.txtPhoneNumber2.MaxLength = 30
        Me.txtPhoneNumber2.Name = "txtPhoneNumber2"
        Me.txtPhoneNumber2.SasForm = Me
        Me.txtPhoneNumber2.SearchImage = JalnoRen.SasControls.SearchImages.Edit
        Me.txtPhoneNumber2.Size = New System.Drawing.Size(337, 22)
        Me.txtPhoneNumber2.SuDataControl = Me.dcMainDataControl
        Me.txtPhoneNumber2.TabIndex = 16
        Me.txtPhoneNumber2.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtState
        '
        Me.txtState.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ModuleHistory
        Me.txtState.DataFieldName = NortaNix.SU.Fields.StateKey_ID
        Me.txtState.DataTableName = NortaNix.SU.Tables.CorrespondenceContent_SCR
        Me.txtState.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtState.LabelText = "State/Province"
        Me.txtState.Location = New System.Drawing.Point(12, 206)
        Me.txtState.MaxLength = 10
        Me.txtState.Name = "txtState"
        Me.txtState.RequiresAdditionalValidation = True
        Me.txtState.SasForm = Me
        Me.txtState.Size = New System.Drawing.Size(277, 24)
        Me.txtState.SuDataControl = Me.dcMainDataControl
        Me.txtState.TabIndex = 12
        Me.txtState.TextBoxLocation = New System.Drawing.Point(115, 0)
        Me.txtState.txtEntryValue = resources.GetObject("txtState.txtEntryValue")
        '
        'txtLegalBusinessName
        '
        Me.txtLegalBusinessName.DataFieldName = NortaNix.SU.Fields.LegalBusinessName_ID
        Me.txtLegalBusinessName.DataTableName = NortaNix.SU.Tables.Company_SCR
        Me.txtLegalBusinessName.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtLegalBusinessName.LabelText = "Legal Business Name"
        Me.txtLegalBusinessName.Location = New System.Drawing.Point(13, 45)
        Me.txtLegalBusinessName.MaxLength = 75
        Me.txtLegalBusinessName.Name = "txtLegalBusinessName"
        Me.txtLegalBusinessName.RequiresAdditionalValidation = True
        Me.txtLegalBusinessName.SasForm = Me
        Me.txtLegalBusinessName.SearchImage = JalnoRen.SasControls.SearchImages.Question
        Me.txtLegalBusinessName.Size = New System.Drawing.Size(622, 22)
        Me.txtLegalBusinessName.SuDataControl = Me.dcMainDataControl
        Me.txtLegalBusinessName.TabIndex = 2
        Me.txtLegalBusinessName.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtCity
        '
        Me.txtCity.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ModuleHistory
        Me.txtCity.DataFieldName = NortaNix.SU.Fields.City_ID
        Me.txtCity.DataTableName = NortaNix.SU.Tables.CorrespondenceContent_SCR
        Me.txtCity.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCity.LabelText = "City"
        Me.txtCity.Location = New System.Drawing.Point(12, 184)
        Me.txtCity.MaxLength = 25
        Me.txtCity.Name = "txtCity"
        Me.txtCity.SasForm = Me
        Me.txtCity.SearchImage = JalnoRen.SasControls.SearchImages.Question
        Me.txtCity.Size = New System.Drawing.Size(321, 22)
        Me.txtCity.SuDataControl = Me.dcMainDataControl
        Me.txtCity.TabIndex = 11
        Me.txtCity.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtAddress2
        '
        Me.txtAddress2.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ModuleHistory
        Me.txtAddress2.DataFieldName = NortaNix.SU.Fields.Address2_ID
        Me.txtAddress2.DataTableName = NortaNix.SU.Tables.CorrespondenceContent_SCR
        Me.txtAddress2.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtAddress2.LabelText = "Address 2"
        Me.txtAddress2.Location = New System.Drawing.Point(12, 162)
        Me.txtAddress2.MaxLength = 30
        Me.txtAddress2.Name = "txtAddress2"
        Me.txtAddress2.SasForm = Me
        Me.txtAddress2.SearchImage = JalnoRen.SasControls.SearchImages.Edit
        Me.txtAddress2.Size = New System.Drawing.Size(337, 22)
        Me.txtAddress2.SuDataControl = Me.dcMainDataControl
        Me.txtAddress2.TabIndex = 10
        Me.txtAddress2.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtAddress1
        '
        Me.txtAddress1.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ModuleHistory
        Me.txtAddress1.DataFieldName = NortaNix.SU.Fields.Address1_ID
        Me.txtAddress1.DataTableName = NortaNix.SU.Tables.CorrespondenceContent_SCR
        Me.txtAddress1.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtAddress1.LabelText = "Address 1"
        Me.txtAddress1.Location = New System.Drawing.Point(12, 140)
        Me.txtAddress1.MaxLength = 30
        Me.txtAddress1.Name = "txtAddress1"
        Me.txtAddress1.SasForm = Me
        Me.txtAddress1.SearchImage = JalnoRen.SasControls.SearchImages.Edit
        Me.txtAddress1.Size = New System.Drawing.Size(337, 22)
        Me.txtAddress1.SuDataControl = Me.dcMainDataControl
        Me.txtAddress1.TabIndex = 9
        Me.txtAddress1.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtMiddleName
        '
        Me.txtMiddleName.DataFieldName = NortaNix.SU.Fields.MiddleName_ID
        Me.txtMiddleName.DataTableName = NortaNix.SU.Tables.Company_SCR
        Me.txtMiddleName.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtMiddleName.LabelText = "Middle Name"
        Me.txtMiddleName.Location = New System.Drawing.Point(402, 91)
        Me.txtMiddleName.MaxLength = 30
        Me.txtMiddleName.Name = "txtMiddleName"
        Me.txtMiddleName.SasForm = Me
        Me.txtMiddleName.SearchImage = JalnoRen.SasControls.SearchImages.Edit
        Me.txtMiddleName.Size = New System.Drawing.Size(291, 22)
        Me.txtMiddleName.SuDataControl = Me.dcMainDataControl
        Me.txtMiddleName.TabIndex = 7
        Me.txtMiddleName.TextBoxLocation = New System.Drawing.Point(75, 0)
        '
        'txtFirstName
        '
        Me.txtFirstName.DataFieldName = NortaNix.SU.Fields.FirstName_ID
        Me.txtFirstName.DataTableName = NortaNix.SU.Tables.Company_SCR
        Me.txtFirstName.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFirstName.LabelText = "First Name"
        Me.txtFirstName.Location = New System.Drawing.Point(13, 89)
        Me.txtFirstName.MaxLength = 30
        Me.txtFirstName.Name = "txtFirstName"
        Me.txtFirstName.SasForm = Me
        Me.txtFirstName.SearchImage = JalnoRen.SasControls.SearchImages.Edit
        Me.txtFirstName.Size = New System.Drawing.Size(328, 22)
        Me.txtFirstName.SuDataControl = Me.dcMainDataControl
        Me.txtFirstName.TabIndex = 6
        Me.txtFirstName.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtLastName
        '
        Me.txtLastName.DataFieldName = NortaNix.SU.Fields.LastName_ID
        Me.txtLastName.DataTableName = NortaNix.SU.Tables.Company_SCR
        Me.txtLastName.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtLastName.LabelText = "Last Name"
        Me.txtLastName.Location = New System.Drawing.Point(13, 67)
        Me.txtLastName.MaxLength = 40
        Me.txtLastName.Name = "txtLastName"
        Me.txtLastName.RequiresAdditionalValidation = True
        Me.txtLastName.SasForm = Me
        Me.txtLastName.SearchImage = JalnoRen.SasControls.SearchImages.Edit
        Me.txtLastName.Size = New System.Drawing.Size(389, 22)
        Me.txtLastName.SuDataControl = Me.dcMainDataControl
        Me.txtLastName.TabIndex = 3
        Me.txtLastName.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtEntityID
        '
        Me.txtEntityID.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtEntityID.DataFieldName = NortaNix.SU.Fields.EntityID
        Me.txtEntityID.DataTableName = NortaNix.SU.Tables.Company_SCR
        Me.txtEntityID.EditType = JalnoRen.SasControls.EditTypes.MultipurposeKey
        Me.txtEntityID.IDColumn = True
        Me.txtEntityID.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEntityID.LabelText = "Employer History ID"
        Me.txtEntityID.Location = New System.Drawing.Point(13, 21)
        Me.txtEntityID.MaxLength = 10
        Me.txtEntityID.Name = "txtEntityID"
        Me.txtEntityID.SasForm = Me
        Me.txtEntityID.SearchImage = JalnoRen.SasControls.SearchImages.Filter
        Me.txtEntityID.SearchPerform = False
        Me.txtEntityID.Size = New System.Drawing.Size(297, 24)
        Me.txtEntityID.SuDataControl = Me.dcMainDataControl
        Me.txtEntityID.TabIndex = 0
        Me.txtEntityID.TextBoxLocation = New System.Drawing.Point(115, 0)
        Me.txtEntityID.txtEntryValue = resources.GetObject("txtEntityID.txtEntryValue")
        '
        'grdEmail
        '
        Me.grdEmail.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.ModuleHistory
        Me.grdEmail.DataTableName = NortaNix.SU.Tables.EmailAddress
        Me.grdEmail.DataView = Nothing
        Me.grdEmail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdEmail.GridStyle = JalnoRen.SasControls.SuGrid.GridStyles.Normal
        Me.grdEmail.ImageList = Me.imgList
        Me.grdEmail.Location = New System.Drawing.Point(0, 0)
        Me.grdEmail.Name = "grdEmail"
        Me.grdEmail.Size = New System.Drawing.Size(783, 87)
        Me.grdEmail.SortColumns = 0
        Me.grdEmail.SortFields = "EmailAddressTypeSequence"
        Me.grdEmail.SuDataControl = Me.dcMainDataControl
        Me.grdEmail.TabIndex = 34
        Me.grdEmail.Text = "Email Addresses"
        '
        'frmHrEmployerHistory
        '
        Me.ClientSize = New System.Drawing.Size(787, 582)
        Me.Controls.Add(Me.splShipTo)
        Me.DescriptionFieldName = NortaNix.SU.Fields.LegalBusinessName_ID
        Me.IdFieldName = NortaNix.SU.Fields.EntityID
        Me.KeyFieldName = NortaNix.SU.Fields.CompanyKey_ID
        Me.Name = "frmHrEmployerHistory"
        Me.ProcedureComboSearch = NortaNix.SU.Procedures.Search.usp_Company_ComboSearch
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.usp_Company_Search
        Me.ProcedureSelect = NortaNix.SU.Procedures.[Select].usp_Company_Select
        Me.SearchCaption = "Employer History Search"
        Me.Sort = "EmployerHistoryID"
        Me.Text = "Employer History"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.splShipTo, 0)
        Me.splShipTo.Panel1.ResumeLayout(False)
        Me.splShipTo.Panel2.ResumeLayout(False)
        Me.splShipTo.ResumeLayout(False)
        Me.panInner.ResumeLayout(False)
        CType(Me.chkActive, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdEmail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents splShipTo As JalnoRen.SasControls.suSplitter
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents txtEntityRoles As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtSuffixLkUpKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtPrefix As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtContactPerson As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtInternetAddress As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtCountry As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents chkActive As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents txtAttention As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtPhoneNumber1 As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtFaxNumber As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtPostalCode As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtPhoneNumber2 As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtState As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtLegalBusinessName As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtCity As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtAddress2 As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtAddress1 As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtMiddleName As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtFirstName As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtLastName As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtEntityID As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents grdEmail As JalnoRen.SasControls.SuGrid
    Friend WithEvents txtComment As JalnoRen.SasControls.SUEntry
End Class
