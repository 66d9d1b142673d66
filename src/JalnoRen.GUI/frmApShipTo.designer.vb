<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmApShipTo
    Inherits JalnoRen.GUI.frmApMaint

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmApShipTo))
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.panInner = New System.Windows.Forms.Panel
        Me.txtEntityRoles = New JalnoRen.SasControls.SUEntry
        Me.txtSuffixLkUpKey = New JalnoRen.SasControls.SuComboEntry
        Me.grpReq = New System.Windows.Forms.GroupBox
        Me.txtRequisitionPrefix = New JalnoRen.SasControls.SUEntry
        Me.txtRequisitionLength = New JalnoRen.SasControls.SUEntry
        Me.txtPrefix = New JalnoRen.SasControls.SuComboEntry
        Me.txtContactPerson = New JalnoRen.SasControls.SUEntry
        Me.txtInternetAddress = New JalnoRen.SasControls.SUEntry
        Me.grpPO = New System.Windows.Forms.GroupBox
        Me.txtPurchaseOrderPrefix = New JalnoRen.SasControls.SUEntry
        Me.txtPurchaseOrderLength = New JalnoRen.SasControls.SUEntry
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
        Me.splShipTo = New JalnoRen.SasControls.suSplitter
        Me.panInner.SuspendLayout()
        Me.grpReq.SuspendLayout()
        Me.grpPO.SuspendLayout()
        CType(Me.chkActive, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdEmail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splShipTo.Panel1.SuspendLayout()
        Me.splShipTo.Panel2.SuspendLayout()
        Me.splShipTo.SuspendLayout()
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
        'panInner
        '
        Me.panInner.AutoScroll = True
        Me.panInner.Controls.Add(Me.txtEntityRoles)
        Me.panInner.Controls.Add(Me.txtSuffixLkUpKey)
        Me.panInner.Controls.Add(Me.grpReq)
        Me.panInner.Controls.Add(Me.txtPrefix)
        Me.panInner.Controls.Add(Me.txtContactPerson)
        Me.panInner.Controls.Add(Me.txtInternetAddress)
        Me.panInner.Controls.Add(Me.grpPO)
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
        Me.panInner.Size = New System.Drawing.Size(816, 391)
        Me.panInner.TabIndex = 0
        '
        'txtEntityRoles
        '
        Me.txtEntityRoles.EditType = CType(3, JalnoRen.SasControls.EditTypes)
        Me.txtEntityRoles.Enabled = False
        Me.txtEntityRoles.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEntityRoles.LabelText = "Entity Roles"
        Me.txtEntityRoles.Location = New System.Drawing.Point(402, 21)
        Me.txtEntityRoles.Name = "txtEntityRoles"
        Me.txtEntityRoles.SasForm = Me
        Me.txtEntityRoles.SearchImage = CType(11, JalnoRen.SasControls.SearchImages)
        Me.txtEntityRoles.Size = New System.Drawing.Size(375, 22)
        Me.txtEntityRoles.TabIndex = 23
        Me.txtEntityRoles.TabStop = False
        Me.txtEntityRoles.TextBoxLocation = New System.Drawing.Point(75, 0)
        Me.txtEntityRoles.TextBoxReadOnly = True
        '
        'txtSuffixLkUpKey
        '
        Me.txtSuffixLkUpKey.DataFieldName = NortaNix.SU.Fields.SuffixLkUpKey
        Me.txtSuffixLkUpKey.DataTableName = NortaNix.SU.Tables.EntityName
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
        Me.txtSuffixLkUpKey.txtEntryValue = CType(resources.GetObject("txtSuffixLkUpKey.txtEntryValue"), Object)
        '
        'grpReq
        '
        Me.grpReq.Controls.Add(Me.txtRequisitionPrefix)
        Me.grpReq.Controls.Add(Me.txtRequisitionLength)
        Me.grpReq.Location = New System.Drawing.Point(391, 212)
        Me.grpReq.Name = "grpReq"
        Me.grpReq.Size = New System.Drawing.Size(311, 76)
        Me.grpReq.TabIndex = 22
        Me.grpReq.TabStop = False
        Me.grpReq.Text = "Requisition"
        '
        'txtRequisitionPrefix
        '
        Me.txtRequisitionPrefix.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.IncludeBlanks
        Me.txtRequisitionPrefix.DataFieldName = NortaNix.SU.Fields.ReqPrefix
        Me.txtRequisitionPrefix.DataTableName = NortaNix.SU.Tables.Control
        Me.txtRequisitionPrefix.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtRequisitionPrefix.LabelText = "Requisition Prefix"
        Me.txtRequisitionPrefix.Location = New System.Drawing.Point(12, 19)
        Me.txtRequisitionPrefix.MaxLength = 11
        Me.txtRequisitionPrefix.Name = "txtRequisitionPrefix"
        Me.txtRequisitionPrefix.RequiresAdditionalValidation = True
        Me.txtRequisitionPrefix.SasForm = Me
        Me.txtRequisitionPrefix.SearchImage = CType(11, JalnoRen.SasControls.SearchImages)
        Me.txtRequisitionPrefix.Size = New System.Drawing.Size(242, 22)
        Me.txtRequisitionPrefix.SuDataControl = Me.dcMainDataControl
        Me.txtRequisitionPrefix.TabIndex = 0
        Me.txtRequisitionPrefix.TextBoxLocation = New System.Drawing.Point(150, 0)
        '
        'txtRequisitionLength
        '
        Me.txtRequisitionLength.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.IncludeBlanks
        Me.txtRequisitionLength.AllowComma = False
        Me.txtRequisitionLength.AllowDecimals = False
        Me.txtRequisitionLength.AllowNegatives = False
        Me.txtRequisitionLength.AllowZeros = False
        Me.txtRequisitionLength.DataFieldName = NortaNix.SU.Fields.ReqLength
        Me.txtRequisitionLength.DataTableName = NortaNix.SU.Tables.Control
        Me.txtRequisitionLength.EditType = CType(9, JalnoRen.SasControls.EditTypes)
        Me.txtRequisitionLength.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtRequisitionLength.LabelText = "Requisition Length"
        Me.txtRequisitionLength.Location = New System.Drawing.Point(12, 41)
        Me.txtRequisitionLength.Maximum = New Decimal(New Integer() {15, 0, 0, 0})
        Me.txtRequisitionLength.MaxLength = 2
        Me.txtRequisitionLength.Minimum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.txtRequisitionLength.Name = "txtRequisitionLength"
        Me.txtRequisitionLength.RequiresAdditionalValidation = True
        Me.txtRequisitionLength.SasForm = Me
        Me.txtRequisitionLength.SearchImage = CType(10, JalnoRen.SasControls.SearchImages)
        Me.txtRequisitionLength.Size = New System.Drawing.Size(215, 22)
        Me.txtRequisitionLength.SuDataControl = Me.dcMainDataControl
        Me.txtRequisitionLength.TabIndex = 1
        Me.txtRequisitionLength.TextBoxLocation = New System.Drawing.Point(150, 0)
        '
        'txtPrefix
        '
        Me.txtPrefix.DataFieldName = NortaNix.SU.Fields.PrefixLkUpKey
        Me.txtPrefix.DataTableName = NortaNix.SU.Tables.EntityName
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
        Me.txtPrefix.txtEntryValue = CType(resources.GetObject("txtPrefix.txtEntryValue"), Object)
        '
        'txtContactPerson
        '
        Me.txtContactPerson.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.IncludeBlanks
        Me.txtContactPerson.DataFieldName = NortaNix.SU.Fields.Contact
        Me.txtContactPerson.DataTableName = NortaNix.SU.Tables.Entity
        Me.txtContactPerson.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtContactPerson.LabelText = "Contact Person"
        Me.txtContactPerson.Location = New System.Drawing.Point(12, 364)
        Me.txtContactPerson.MaxLength = 30
        Me.txtContactPerson.Name = "txtContactPerson"
        Me.txtContactPerson.SasForm = Me
        Me.txtContactPerson.SearchImage = CType(11, JalnoRen.SasControls.SearchImages)
        Me.txtContactPerson.Size = New System.Drawing.Size(337, 22)
        Me.txtContactPerson.SuDataControl = Me.dcMainDataControl
        Me.txtContactPerson.TabIndex = 20
        Me.txtContactPerson.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtInternetAddress
        '
        Me.txtInternetAddress.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.IncludeBlanks
        Me.txtInternetAddress.DataFieldName = NortaNix.SU.Fields.InternetAddress
        Me.txtInternetAddress.DataTableName = NortaNix.SU.Tables.Entity
        Me.txtInternetAddress.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtInternetAddress.LabelText = "Internet Address"
        Me.txtInternetAddress.Location = New System.Drawing.Point(12, 342)
        Me.txtInternetAddress.MaxLength = 50
        Me.txtInternetAddress.Name = "txtInternetAddress"
        Me.txtInternetAddress.SasForm = Me
        Me.txtInternetAddress.SearchImage = CType(7, JalnoRen.SasControls.SearchImages)
        Me.txtInternetAddress.Size = New System.Drawing.Size(471, 22)
        Me.txtInternetAddress.SuDataControl = Me.dcMainDataControl
        Me.txtInternetAddress.TabIndex = 19
        Me.txtInternetAddress.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'grpPO
        '
        Me.grpPO.Controls.Add(Me.txtPurchaseOrderPrefix)
        Me.grpPO.Controls.Add(Me.txtPurchaseOrderLength)
        Me.grpPO.Location = New System.Drawing.Point(391, 130)
        Me.grpPO.Name = "grpPO"
        Me.grpPO.Size = New System.Drawing.Size(311, 76)
        Me.grpPO.TabIndex = 21
        Me.grpPO.TabStop = False
        Me.grpPO.Text = "Purchase Order"
        '
        'txtPurchaseOrderPrefix
        '
        Me.txtPurchaseOrderPrefix.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.IncludeBlanks
        Me.txtPurchaseOrderPrefix.DataFieldName = NortaNix.SU.Fields.PoPrefix
        Me.txtPurchaseOrderPrefix.DataTableName = NortaNix.SU.Tables.Control
        Me.txtPurchaseOrderPrefix.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPurchaseOrderPrefix.LabelText = "Purchase Order Prefix"
        Me.txtPurchaseOrderPrefix.Location = New System.Drawing.Point(12, 19)
        Me.txtPurchaseOrderPrefix.MaxLength = 11
        Me.txtPurchaseOrderPrefix.Name = "txtPurchaseOrderPrefix"
        Me.txtPurchaseOrderPrefix.RequiresAdditionalValidation = True
        Me.txtPurchaseOrderPrefix.SasForm = Me
        Me.txtPurchaseOrderPrefix.SearchImage = CType(11, JalnoRen.SasControls.SearchImages)
        Me.txtPurchaseOrderPrefix.Size = New System.Drawing.Size(242, 22)
        Me.txtPurchaseOrderPrefix.SuDataControl = Me.dcMainDataControl
        Me.txtPurchaseOrderPrefix.TabIndex = 0
        Me.txtPurchaseOrderPrefix.TextBoxLocation = New System.Drawing.Point(150, 0)
        '
        'txtPurchaseOrderLength
        '
        Me.txtPurchaseOrderLength.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.IncludeBlanks
        Me.txtPurchaseOrderLength.AllowComma = False
        Me.txtPurchaseOrderLength.AllowDecimals = False
        Me.txtPurchaseOrderLength.AllowNegatives = False
        Me.txtPurchaseOrderLength.AllowZeros = False
        Me.txtPurchaseOrderLength.DataFieldName = NortaNix.SU.Fields.PoLength
        Me.txtPurchaseOrderLength.DataTableName = NortaNix.SU.Tables.Control
        Me.txtPurchaseOrderLength.EditType = CType(9, JalnoRen.SasControls.EditTypes)
        Me.txtPurchaseOrderLength.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPurchaseOrderLength.LabelText = "Purchase Order Length"
        Me.txtPurchaseOrderLength.Location = New System.Drawing.Point(12, 41)
        Me.txtPurchaseOrderLength.Maximum = New Decimal(New Integer() {15, 0, 0, 0})
        Me.txtPurchaseOrderLength.MaxLength = 2
        Me.txtPurchaseOrderLength.Minimum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.txtPurchaseOrderLength.Name = "txtPurchaseOrderLength"
        Me.txtPurchaseOrderLength.RequiresAdditionalValidation = True
        Me.txtPurchaseOrderLength.SasForm = Me
        Me.txtPurchaseOrderLength.SearchImage = CType(10, JalnoRen.SasControls.SearchImages)
        Me.txtPurchaseOrderLength.Size = New System.Drawing.Size(215, 22)
        Me.txtPurchaseOrderLength.SuDataControl = Me.dcMainDataControl
        Me.txtPurchaseOrderLength.TabIndex = 1
        Me.txtPurchaseOrderLength.TextBoxLocation = New System.Drawing.Point(150, 0)
        '
        'txtCountry
        '
        Me.txtCountry.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.IncludeBlanks
        Me.txtCountry.DataFieldName = NortaNix.SU.Fields.CountryLkUpKey
        Me.txtCountry.DataTableName = NortaNix.SU.Tables.Entity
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
        Me.txtCountry.txtEntryValue = CType(resources.GetObject("txtCountry.txtEntryValue"), Object)
        '
        'chkActive
        '
        Me.chkActive.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.IncludeBlanks
        Appearance1.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance1.TextHAlignAsString = "Left"
        Appearance1.TextVAlignAsString = "Middle"
        Me.chkActive.Appearance = Appearance1
        Me.chkActive.DataFieldName = NortaNix.SU.Fields.Active
        Me.chkActive.DataTableName = NortaNix.SU.Tables.Control
        Me.chkActive.Location = New System.Drawing.Point(330, 21)
        Me.chkActive.Name = "chkActive"
        Me.chkActive.SasForm = Me
        Me.chkActive.Size = New System.Drawing.Size(66, 20)
        Me.chkActive.SuDataControl = Me.dcMainDataControl
        Me.chkActive.TabIndex = 1
        Me.chkActive.Text = "Active"
        Me.chkActive.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtAttention
        '
        Me.txtAttention.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.IncludeBlanks
        Me.txtAttention.DataFieldName = NortaNix.SU.Fields.Attention
        Me.txtAttention.DataTableName = NortaNix.SU.Tables.Entity
        Me.txtAttention.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtAttention.LabelText = "Attention"
        Me.txtAttention.Location = New System.Drawing.Point(12, 118)
        Me.txtAttention.MaxLength = 30
        Me.txtAttention.Name = "txtAttention"
        Me.txtAttention.SasForm = Me
        Me.txtAttention.SearchImage = CType(11, JalnoRen.SasControls.SearchImages)
        Me.txtAttention.Size = New System.Drawing.Size(337, 22)
        Me.txtAttention.SuDataControl = Me.dcMainDataControl
        Me.txtAttention.TabIndex = 8
        Me.txtAttention.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtPhoneNumber1
        '
        Me.txtPhoneNumber1.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.IncludeBlanks
        Me.txtPhoneNumber1.DataFieldName = NortaNix.SU.Fields.PhoneNumber1
        Me.txtPhoneNumber1.DataTableName = NortaNix.SU.Tables.Entity
        Me.txtPhoneNumber1.EditType = CType(10, JalnoRen.SasControls.EditTypes)
        Me.txtPhoneNumber1.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPhoneNumber1.LabelText = "Phone Number 1"
        Me.txtPhoneNumber1.Location = New System.Drawing.Point(12, 276)
        Me.txtPhoneNumber1.MaxLength = 30
        Me.txtPhoneNumber1.Name = "txtPhoneNumber1"
        Me.txtPhoneNumber1.SasForm = Me
        Me.txtPhoneNumber1.SearchImage = CType(11, JalnoRen.SasControls.SearchImages)
        Me.txtPhoneNumber1.Size = New System.Drawing.Size(337, 22)
        Me.txtPhoneNumber1.SuDataControl = Me.dcMainDataControl
        Me.txtPhoneNumber1.TabIndex = 15
        Me.txtPhoneNumber1.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtFaxNumber
        '
        Me.txtFaxNumber.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.IncludeBlanks
        Me.txtFaxNumber.DataFieldName = NortaNix.SU.Fields.FaxNumber
        Me.txtFaxNumber.DataTableName = NortaNix.SU.Tables.Entity
        Me.txtFaxNumber.EditType = CType(10, JalnoRen.SasControls.EditTypes)
        Me.txtFaxNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFaxNumber.LabelText = "Fax Number"
        Me.txtFaxNumber.Location = New System.Drawing.Point(12, 320)
        Me.txtFaxNumber.MaxLength = 30
        Me.txtFaxNumber.Name = "txtFaxNumber"
        Me.txtFaxNumber.SasForm = Me
        Me.txtFaxNumber.SearchImage = CType(11, JalnoRen.SasControls.SearchImages)
        Me.txtFaxNumber.Size = New System.Drawing.Size(337, 22)
        Me.txtFaxNumber.SuDataControl = Me.dcMainDataControl
        Me.txtFaxNumber.TabIndex = 17
        Me.txtFaxNumber.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtPostalCode
        '
        Me.txtPostalCode.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.IncludeBlanks
        Me.txtPostalCode.DataFieldName = NortaNix.SU.Fields.Zip
        Me.txtPostalCode.DataTableName = NortaNix.SU.Tables.Entity
        Me.txtPostalCode.EditType = CType(13, JalnoRen.SasControls.EditTypes)
        Me.txtPostalCode.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPostalCode.LabelText = "Zip Code"
        Me.txtPostalCode.Location = New System.Drawing.Point(12, 230)
        Me.txtPostalCode.MaxLength = 15
        Me.txtPostalCode.Name = "txtPostalCode"
        Me.txtPostalCode.SasForm = Me
        Me.txtPostalCode.SearchImage = CType(10, JalnoRen.SasControls.SearchImages)
        Me.txtPostalCode.Size = New System.Drawing.Size(294, 22)
        Me.txtPostalCode.SuDataControl = Me.dcMainDataControl
        Me.txtPostalCode.TabIndex = 13
        Me.txtPostalCode.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtPhoneNumber2
        '
        Me.txtPhoneNumber2.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.IncludeBlanks
        Me.txtPhoneNumber2.DataFieldName = NortaNix.SU.Fields.PhoneNumber2
        Me.txtPhoneNumber2.DataTableName = NortaNix.SU.Tables.Entity
        Me.txtPhoneNumber2.EditType = CType(10, JalnoRen.SasControls.EditTypes)
        Me.txtPhoneNumber2.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPhoneNumber2.LabelText = "Phone Number 2"
        Me.txtPhoneNumber2.Location = New System.Drawing.Point(12, 298)
        Me.txtPhoneNumber2.MaxLength = 30
        Me.txtPhoneNumber2.Name = "txtPhoneNumber2"
        Me.txtPhoneNumber2.SasForm = Me
        Me.txtPhoneNumber2.SearchImage = CType(11, JalnoRen.SasControls.SearchImages)
        Me.txtPhoneNumber2.Size = New System.Drawing.Size(337, 22)
        Me.txtPhoneNumber2.SuDataControl = Me.dcMainDataControl
        Me.txtPhoneNumber2.TabIndex = 16
        Me.txtPhoneNumber2.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtState
        '
        Me.txtState.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.IncludeBlanks
        Me.txtState.DataFieldName = NortaNix.SU.Fields.StateProvinceLkUpKey
        Me.txtState.DataTableName = NortaNix.SU.Tables.Entity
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
        Me.txtState.txtEntryValue = CType(resources.GetObject("txtState.txtEntryValue"), Object)
        '
        'txtLegalBusinessName
        '
        Me.txtLegalBusinessName.DataFieldName = NortaNix.SU.Fields.LegalBusinessName
        Me.txtLegalBusinessName.DataTableName = NortaNix.SU.Tables.EntityName
        Me.txtLegalBusinessName.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtLegalBusinessName.LabelText = "Legal Business Name"
        Me.txtLegalBusinessName.Location = New System.Drawing.Point(13, 45)
        Me.txtLegalBusinessName.MaxLength = 75
        Me.txtLegalBusinessName.Name = "txtLegalBusinessName"
        Me.txtLegalBusinessName.RequiresAdditionalValidation = True
        Me.txtLegalBusinessName.SasForm = Me
        Me.txtLegalBusinessName.SearchImage = CType(10, JalnoRen.SasControls.SearchImages)
        Me.txtLegalBusinessName.Size = New System.Drawing.Size(622, 22)
        Me.txtLegalBusinessName.SuDataControl = Me.dcMainDataControl
        Me.txtLegalBusinessName.TabIndex = 2
        Me.txtLegalBusinessName.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtCity
        '
        Me.txtCity.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.IncludeBlanks
        Me.txtCity.DataFieldName = NortaNix.SU.Fields.City
        Me.txtCity.DataTableName = NortaNix.SU.Tables.Entity
        Me.txtCity.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCity.LabelText = "City"
        Me.txtCity.Location = New System.Drawing.Point(12, 184)
        Me.txtCity.MaxLength = 25
        Me.txtCity.Name = "txtCity"
        Me.txtCity.SasForm = Me
        Me.txtCity.SearchImage = CType(10, JalnoRen.SasControls.SearchImages)
        Me.txtCity.Size = New System.Drawing.Size(321, 22)
        Me.txtCity.SuDataControl = Me.dcMainDataControl
        Me.txtCity.TabIndex = 11
        Me.txtCity.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtAddress2
        '
        Me.txtAddress2.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.IncludeBlanks
        Me.txtAddress2.DataFieldName = NortaNix.SU.Fields.Address2
        Me.txtAddress2.DataTableName = NortaNix.SU.Tables.Entity
        Me.txtAddress2.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtAddress2.LabelText = "Address 2"
        Me.txtAddress2.Location = New System.Drawing.Point(12, 162)
        Me.txtAddress2.MaxLength = 30
        Me.txtAddress2.Name = "txtAddress2"
        Me.txtAddress2.SasForm = Me
        Me.txtAddress2.SearchImage = CType(11, JalnoRen.SasControls.SearchImages)
        Me.txtAddress2.Size = New System.Drawing.Size(337, 22)
        Me.txtAddress2.SuDataControl = Me.dcMainDataControl
        Me.txtAddress2.TabIndex = 10
        Me.txtAddress2.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtAddress1
        '
        Me.txtAddress1.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.IncludeBlanks
        Me.txtAddress1.DataFieldName = NortaNix.SU.Fields.Address1
        Me.txtAddress1.DataTableName = NortaNix.SU.Tables.Entity
        Me.txtAddress1.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtAddress1.LabelText = "Address 1"
        Me.txtAddress1.Location = New System.Drawing.Point(12, 140)
        Me.txtAddress1.MaxLength = 30
        Me.txtAddress1.Name = "txtAddress1"
        Me.txtAddress1.SasForm = Me
        Me.txtAddress1.SearchImage = CType(11, JalnoRen.SasControls.SearchImages)
        Me.txtAddress1.Size = New System.Drawing.Size(337, 22)
        Me.txtAddress1.SuDataControl = Me.dcMainDataControl
        Me.txtAddress1.TabIndex = 9
        Me.txtAddress1.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtMiddleName
        '
        Me.txtMiddleName.DataFieldName = NortaNix.SU.Fields.MiddleName
        Me.txtMiddleName.DataTableName = NortaNix.SU.Tables.EntityName
        Me.txtMiddleName.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtMiddleName.LabelText = "Middle Name"
        Me.txtMiddleName.Location = New System.Drawing.Point(402, 91)
        Me.txtMiddleName.MaxLength = 30
        Me.txtMiddleName.Name = "txtMiddleName"
        Me.txtMiddleName.SasForm = Me
        Me.txtMiddleName.SearchImage = CType(11, JalnoRen.SasControls.SearchImages)
        Me.txtMiddleName.Size = New System.Drawing.Size(291, 22)
        Me.txtMiddleName.SuDataControl = Me.dcMainDataControl
        Me.txtMiddleName.TabIndex = 7
        Me.txtMiddleName.TextBoxLocation = New System.Drawing.Point(75, 0)
        '
        'txtFirstName
        '
        Me.txtFirstName.DataFieldName = NortaNix.SU.Fields.FirstName
        Me.txtFirstName.DataTableName = NortaNix.SU.Tables.EntityName
        Me.txtFirstName.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFirstName.LabelText = "First Name"
        Me.txtFirstName.Location = New System.Drawing.Point(13, 89)
        Me.txtFirstName.MaxLength = 30
        Me.txtFirstName.Name = "txtFirstName"
        Me.txtFirstName.SasForm = Me
        Me.txtFirstName.SearchImage = CType(11, JalnoRen.SasControls.SearchImages)
        Me.txtFirstName.Size = New System.Drawing.Size(328, 22)
        Me.txtFirstName.SuDataControl = Me.dcMainDataControl
        Me.txtFirstName.TabIndex = 6
        Me.txtFirstName.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtLastName
        '
        Me.txtLastName.DataFieldName = NortaNix.SU.Fields.LastName
        Me.txtLastName.DataTableName = NortaNix.SU.Tables.EntityName
        Me.txtLastName.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtLastName.LabelText = "Last Name"
        Me.txtLastName.Location = New System.Drawing.Point(13, 67)
        Me.txtLastName.MaxLength = 40
        Me.txtLastName.Name = "txtLastName"
        Me.txtLastName.RequiresAdditionalValidation = True
        Me.txtLastName.SasForm = Me
        Me.txtLastName.SearchImage = CType(11, JalnoRen.SasControls.SearchImages)
        Me.txtLastName.Size = New System.Drawing.Size(389, 22)
        Me.txtLastName.SuDataControl = Me.dcMainDataControl
        Me.txtLastName.TabIndex = 3
        Me.txtLastName.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtEntityID
        '
        Me.txtEntityID.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtEntityID.DataFieldName = NortaNix.SU.Fields.EntityID
        Me.txtEntityID.DataTableName = NortaNix.SU.Tables.EntityName
        Me.txtEntityID.EditType = CType(8, JalnoRen.SasControls.EditTypes)
        Me.txtEntityID.IDColumn = True
        Me.txtEntityID.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEntityID.LabelText = "Ship To Address ID"
        Me.txtEntityID.Location = New System.Drawing.Point(13, 21)
        Me.txtEntityID.MaxLength = 10
        Me.txtEntityID.Name = "txtEntityID"
        Me.txtEntityID.SasForm = Me
        Me.txtEntityID.SearchImage = CType(1, JalnoRen.SasControls.SearchImages)
        Me.txtEntityID.SearchPerform = False
        Me.txtEntityID.Size = New System.Drawing.Size(297, 24)
        Me.txtEntityID.SuDataControl = Me.dcMainDataControl
        Me.txtEntityID.TabIndex = 0
        Me.txtEntityID.TextBoxLocation = New System.Drawing.Point(115, 0)
        Me.txtEntityID.txtEntryValue = CType(resources.GetObject("txtEntityID.txtEntryValue"), Object)
        '
        'grdEmail
        '
        Me.grdEmail.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.IncludeBlanks
        Me.grdEmail.DataTableName = NortaNix.SU.Tables.EmailName
        Me.grdEmail.DataView = Nothing
        Me.grdEmail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdEmail.GridStyle = JalnoRen.SasControls.SuGrid.GridStyles.Edit_Add_Delete_OnlyOneLookUp
        Me.grdEmail.ImageList = Me.imgList
        Me.grdEmail.Location = New System.Drawing.Point(0, 0)
        Me.grdEmail.Name = "grdEmail"
        Me.grdEmail.Size = New System.Drawing.Size(816, 150)
        Me.grdEmail.SortColumns = 0
        Me.grdEmail.SortFields = "EmailAddressTypeSequence"
        Me.grdEmail.SuDataControl = Me.dcMainDataControl
        Me.grdEmail.TabIndex = 34
        Me.grdEmail.Text = "Email Addresses"
        '
        'splShipTo
        '
        Me.splShipTo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splShipTo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splShipTo.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.splShipTo.FixedPanelContainerControl = Me.panInner
        Me.splShipTo.Location = New System.Drawing.Point(0, 22)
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
        Me.splShipTo.Size = New System.Drawing.Size(820, 553)
        Me.splShipTo.SplitterDistance = 395
        Me.splShipTo.TabIndex = 0
        Me.splShipTo.TabStop = False
        '
        'frmApShipTo
        '
        Me.ClientSize = New System.Drawing.Size(820, 623)
        Me.Controls.Add(Me.splShipTo)
        Me.DescriptionFieldName = NortaNix.SU.Fields.LegalBusinessName
        Me.IdFieldName = NortaNix.SU.Fields.EntityID
        Me.KeyFieldName = NortaNix.SU.Fields.EntityKey
        Me.Name = "frmApShipTo"
        Me.ProcedureComboSearch = NortaNix.SU.Procedures.Search.usp_Entity_ComboSearch
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.usp_ShipToAddress_Search
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.usp_ShipToAddress_SelectOne
        Me.SearchCaption = "Ship To Addresses Search"
        Me.Sort = "ShipToAddressID"
        Me.Text = "Ship To Addresses"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.splShipTo, 0)
        Me.panInner.ResumeLayout(False)
        Me.grpReq.ResumeLayout(False)
        Me.grpPO.ResumeLayout(False)
        CType(Me.chkActive, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdEmail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splShipTo.Panel1.ResumeLayout(False)
        Me.splShipTo.Panel2.ResumeLayout(False)
        Me.splShipTo.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents txtPurchaseOrderPrefix As JalnoRen.SasControls.SUEntry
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
    Friend WithEvents txtPurchaseOrderLength As JalnoRen.SasControls.SUEntry
    Friend WithEvents grpPO As System.Windows.Forms.GroupBox
    Friend WithEvents txtContactPerson As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtInternetAddress As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtPrefix As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents grpReq As System.Windows.Forms.GroupBox
    Friend WithEvents txtRequisitionPrefix As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtRequisitionLength As JalnoRen.SasControls.SUEntry
    Friend WithEvents grdEmail As JalnoRen.SasControls.SuGrid
    Friend WithEvents txtSuffixLkUpKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents splShipTo As JalnoRen.SasControls.suSplitter
    Friend WithEvents txtEntityRoles As JalnoRen.SasControls.SUEntry
End Class
