Imports JalnoRen.SasControls
Imports NortaNix

Partial Class frmPrEmployees
    Inherits frmPrMaint

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrEmployees))
        Me.chkWagesExpensed.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tpWageNegotiations.Controls.Add(Me.panWageNegotiations)
        Me.tpWageNegotiations.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpWageNegotiations.Name = "tpWageNegotiations"
        Me.tpWageNegotiations.Size = New System.Drawing.Size(345, 277)
        '
        'panWageNegotiations
        '
        Me.panWageNegotiations.AutoScroll = True
        Me.panWageNegotiations.Controls.Add(Me.txtStep)
        Me.panWageNegotiations.Controls.Add(Me.txtLane)
        Me.panWageNegotiations.Controls.Add(Me.txtPositionEmployeeKey)
        Me.panWageNegotiations.Controls.Add(Me.txtFTE)
        Me.panWageNegotiations.Controls.Add(Me.txtAdditionalPercent)
        Me.panWageNegotiations.Controls.Add(Me.txtAdditionalDegreeHours)
        Me.panWageNegotiations.Controls.Add(Me.txtPackageKey)
        Me.panWageNegotiations.Controls.Add(Me.txtAdditionalDollars)
        Me.panWageNegotiations.Controls.Add(Me.txtPreviousYear)
        Me.panWageNegotiations.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panWageNegotiations.Location = New System.Drawing.Point(0, 0)
        Me.panWageNegotiations.Name = "panWageNegotiations"
        Me.panWageNegotiations.Size = New System.Drawing.Size(345, 277)
        Me.panWageNegotiations.TabIndex = 0
        '
        'txtStep
        '
        Me.txtStep.AllowComma = False
        Me.txtStep.AllowNegatives = False
        Me.txtStep.DataFieldName = SU.Fields.flngStepKey
        Me.txtStep.DataTableName = SU.Tables.tblEntitySalaries
        Me.txtStep.Decimals = CType(4, Byte)
        Me.txtStep.EditType = SasControls.EditTypes.Autofill
        Me.txtStep.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtStep.LabelText = "Step"
        Me.txtStep.Location = New System.Drawing.Point(19, 145)
        Me.txtStep.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.txtStep.MaxLength = 8
        Me.txtStep.Name = "txtStep"
        Me.txtStep.SasForm = Me
        Me.txtStep.SearchImage = SasControls.SearchImages.Video
        Me.txtStep.Size = New System.Drawing.Size(253, 22)
        Me.txtStep.SuDataControl = Me.dcWages
        Me.txtStep.TabIndex = 6
        Me.txtStep.TextBoxLocation = New System.Drawing.Point(140, 0)
        '
        'txtLane
        '
        Me.txtLane.AllowComma = False
        Me.txtLane.AllowDecimals = False
        Me.txtLane.AllowNegatives = False
        Me.txtLane.DataFieldName = SU.Fields.fstrLane
        Me.txtLane.DataTableName = SU.Tables.tblEntitySalaries
        Me.txtLane.EditType = SasControls.EditTypes.Autofill
        Me.txtLane.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtLane.LabelText = "Lane"
        Me.txtLane.Location = New System.Drawing.Point(19, 167)
        Me.txtLane.MaxLength = 3
        Me.txtLane.Name = "txtLane"
        Me.txtLane.SasForm = Me
        Me.txtLane.SearchImage = SasControls.SearchImages.Video
        Me.txtLane.Size = New System.Drawing.Size(253, 22)
        Me.txtLane.SuDataControl = Me.dcWages
        Me.txtLane.TabIndex = 7
        Me.txtLane.TextBoxLocation = New System.Drawing.Point(140, 0)
        '
        'txtPositionEmployeeKey
        '
        Me.txtPositionEmployeeKey.DataFieldName = SU.Fields.flngPositionEmployeeKey
        Me.txtPositionEmployeeKey.DataTableName = SU.Tables.tblEntitySalaries
        Me.txtPositionEmployeeKey.EditType = SasControls.EditTypes.ComboSearch
        Me.txtPositionEmployeeKey.FieldSequence = CType(9, Short)
        Me.txtPositionEmployeeKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPositionEmployeeKey.LabelText = "Position Title ID"
        Me.txtPositionEmployeeKey.Location = New System.Drawing.Point(19, 189)
        Me.txtPositionEmployeeKey.MaxLength = 10
        Me.txtPositionEmployeeKey.Name = "txtPositionEmployeeKey"
        Me.txtPositionEmployeeKey.SasForm = Me
        Me.txtPositionEmployeeKey.SearchAddButton = False
        Me.txtPositionEmployeeKey.SearchEditButton = False
        Me.txtPositionEmployeeKey.Size = New System.Drawing.Size(306, 22)
        Me.txtPositionEmployeeKey.SuDataControl = Me.dcWages
        Me.txtPositionEmployeeKey.TabIndex = 8
        Me.txtPositionEmployeeKey.TextBoxLocation = New System.Drawing.Point(140, 0)
        '
        'txtFTE
        '
        Me.txtFTE.DataFieldName = SU.Fields.fdblFTE
        Me.txtFTE.DataTableName = SU.Tables.tblEntitySalaries
        Me.txtFTE.Decimals = CType(4, Byte)
        Me.txtFTE.EditType = SasControls.EditTypes.Autofill
        Me.txtFTE.FieldSequence = CType(14, Short)
        Me.txtFTE.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFTE.LabelText = "FTE"
        Me.txtFTE.Location = New System.Drawing.Point(19, 123)
        Me.txtFTE.MaxLength = 6
        Me.txtFTE.Name = "txtFTE"
        Me.txtFTE.SasForm = Me
        Me.txtFTE.SearchImage = SasControls.SearchImages.Enterprise
        Me.txtFTE.Size = New System.Drawing.Size(253, 22)
        Me.txtFTE.SuDataControl = Me.dcWages
        Me.txtFTE.TabIndex = 5
        Me.txtFTE.TextBoxLocation = New System.Drawing.Point(140, 0)
        '
        'txtAdditionalPercent
        '
        Me.txtAdditionalPercent.DataFieldName = SU.Fields.fdblAdditionalPercent
        Me.txtAdditionalPercent.DataTableName = SU.Tables.tblEntitySalaries
        Me.txtAdditionalPercent.Decimals = CType(4, Byte)
        Me.txtAdditionalPercent.EditType = SasControls.EditTypes.Autofill
        Me.txtAdditionalPercent.FieldSequence = CType(14, Short)
        Me.txtAdditionalPercent.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtAdditionalPercent.LabelText = "Additional Percent"
        Me.txtAdditionalPercent.Location = New System.Drawing.Point(19, 79)
        Me.txtAdditionalPercent.MaxLength = 10
        Me.txtAdditionalPercent.Name = "txtAdditionalPercent"
        Me.txtAdditionalPercent.SasForm = Me
        Me.txtAdditionalPercent.SearchImage = SasControls.SearchImages.Enterprise
        Me.txtAdditionalPercent.Size = New System.Drawing.Size(253, 22)
        Me.txtAdditionalPercent.SuDataControl = Me.dcWages
        Me.txtAdditionalPercent.TabIndex = 3
        Me.txtAdditionalPercent.TextBoxLocation = New System.Drawing.Point(140, 0)
        '
        'txtAdditionalDegreeHours
        '
        Me.txtAdditionalDegreeHours.DataFieldName = SU.Fields.fdblAdditionalDegreeHours
        Me.txtAdditionalDegreeHours.DataTableName = SU.Tables.tblEntitySalaries
        Me.txtAdditionalDegreeHours.Decimals = CType(4, Byte)
        Me.txtAdditionalDegreeHours.EditType = SasControls.EditTypes.Autofill
        Me.txtAdditionalDegreeHours.FieldSequence = CType(14, Short)
        Me.txtAdditionalDegreeHours.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtAdditionalDegreeHours.LabelText = "Additional Degree Hours"
        Me.txtAdditionalDegreeHours.Location = New System.Drawing.Point(19, 57)
        Me.txtAdditionalDegreeHours.MaxLength = 10
        Me.txtAdditionalDegreeHours.Name = "txtAdditionalDegreeHours"
        Me.txtAdditionalDegreeHours.SasForm = Me
        Me.txtAdditionalDegreeHours.SearchImage = SasControls.SearchImages.Enterprise
        Me.txtAdditionalDegreeHours.Size = New System.Drawing.Size(253, 22)
        Me.txtAdditionalDegreeHours.SuDataControl = Me.dcWages
        Me.txtAdditionalDegreeHours.TabIndex = 2
        Me.txtAdditionalDegreeHours.TextBoxLocation = New System.Drawing.Point(140, 0)
        '
        'txtPackageKey
        '
        Me.txtPackageKey.DataFieldName = SU.Fields.flngPackageKey
        Me.txtPackageKey.DataTableName = SU.Tables.tblEntitySalaries
        Me.txtPackageKey.Editable = False
        Me.txtPackageKey.EditType = SasControls.EditTypes.ComboSearch
        Me.txtPackageKey.FieldSequence = CType(9, Short)
        Me.txtPackageKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPackageKey.LabelText = "Package ID"
        Me.txtPackageKey.Location = New System.Drawing.Point(19, 11)
        Me.txtPackageKey.MaxLength = 30
        Me.txtPackageKey.Name = "txtPackageKey"
        Me.txtPackageKey.SasForm = Me
        Me.txtPackageKey.SearchAddButton = False
        Me.txtPackageKey.SearchEditButton = False
        Me.txtPackageKey.Size = New System.Drawing.Size(302, 24)
        Me.txtPackageKey.SuDataControl = Me.dcWages
        Me.txtPackageKey.TabIndex = 0
        Me.txtPackageKey.TabStop = False
        Me.txtPackageKey.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtPackageKey.TextBoxReadOnly = True
        Me.txtPackageKey.txtEntryValue = CType(resources.GetObject("txtPackageKey.txtEntryValue"), Object)
        '
        'txtAdditionalDollars
        '
        Me.txtAdditionalDollars.DataFieldName = SU.Fields.fmnyAdditionalDollars
        Me.txtAdditionalDollars.DataTableName = SU.Tables.tblEntitySalaries
        Me.txtAdditionalDollars.EditType = SasControls.EditTypes.Autofill
        Me.txtAdditionalDollars.FieldSequence = CType(14, Short)
        Me.txtAdditionalDollars.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtAdditionalDollars.LabelText = "Additional Dollars"
        Me.txtAdditionalDollars.Location = New System.Drawing.Point(19, 35)
        Me.txtAdditionalDollars.MaxLength = 14
        Me.txtAdditionalDollars.Name = "txtAdditionalDollars"
        Me.txtAdditionalDollars.SasForm = Me
        Me.txtAdditionalDollars.SearchImage = SasControls.SearchImages.Enterprise
        Me.txtAdditionalDollars.Size = New System.Drawing.Size(253, 22)
        Me.txtAdditionalDollars.SuDataControl = Me.dcWages
        Me.txtAdditionalDollars.TabIndex = 1
        Me.txtAdditionalDollars.TextBoxLocation = New System.Drawing.Point(140, 0)
        '
        'txtPreviousYear
        '
        Me.txtPreviousYear.DataFieldName = SU.Fields.fdblPreviousYear
        Me.txtPreviousYear.DataTableName = SU.Tables.tblEntitySalaries
        Me.txtPreviousYear.Decimals = CType(4, Byte)
        Me.txtPreviousYear.EditType = SasControls.EditTypes.Autofill
        Me.txtPreviousYear.FieldSequence = CType(14, Short)
        Me.txtPreviousYear.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPreviousYear.LabelText = "Previous Year"
        Me.txtPreviousYear.Location = New System.Drawing.Point(19, 101)
        Me.txtPreviousYear.MaxLength = 14
        Me.txtPreviousYear.Name = "txtPreviousYear"
        Me.txtPreviousYear.SasForm = Me
        Me.txtPreviousYear.SearchImage = SasControls.SearchImages.Enterprise
        Me.txtPreviousYear.Size = New System.Drawing.Size(253, 22)
        Me.txtPreviousYear.SuDataControl = Me.dcWages
        Me.txtPreviousYear.TabIndex = 4
        Me.txtPreviousYear.TextBoxLocation = New System.Drawing.Point(140, 0)
        '
        'tpWageIllinois
        '
        Me.tpWageIllinois.Controls.Add(Me.tsIllinoisEIS)
        Me.tpWageIllinois.Controls.Add(Me.grdIllinoisEIS)
        Me.tpWageIllinois.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpWageIllinois.Name = "tpWageIllinois"
        Me.tpWageIllinois.Size = New System.Drawing.Size(345, 277)
        '
        'tsIllinoisEIS
        '
        Me.tsIllinoisEIS.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.tsIllinoisEIS.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbIllinoisEISCopyToPayCodes, Me.tsbIllinoisEISCopyToPayCodesSep, Me.tsbIllinoisEISCopyToPPE, Me.tsbIllinoisEISCopyToPPESep})
        Me.tsIllinoisEIS.Location = New System.Drawing.Point(0, 252)
        Me.tsIllinoisEIS.Name = "tsIllinoisEIS"
        Me.tsIllinoisEIS.Size = New System.Drawing.Size(345, 25)
        Me.tsIllinoisEIS.TabIndex = 5
        '
        'tsbIllinoisEISCopyToPayCodes
        '
        Me.tsbIllinoisEISCopyToPayCodes.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbIllinoisEISCopyToPayCodes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tsbIllinoisEISCopyToPayCodes.Image = CType(resources.GetObject("tsbIllinoisEISCopyToPayCodes.Image"), System.Drawing.Image)
        Me.tsbIllinoisEISCopyToPayCodes.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbIllinoisEISCopyToPayCodes.Name = "tsbIllinoisEISCopyToPayCodes"
        Me.tsbIllinoisEISCopyToPayCodes.Size = New System.Drawing.Size(115, 22)
        Me.tsbIllinoisEISCopyToPayCodes.Text = "Copy to All Pay Codes"
        '
        'tsbIllinoisEISCopyToPayCodesSep
        '
        Me.tsbIllinoisEISCopyToPayCodesSep.Name = "tsbIllinoisEISCopyToPayCodesSep"
        Me.tsbIllinoisEISCopyToPayCodesSep.Size = New System.Drawing.Size(6, 25)
        '
        'tsbIllinoisEISCopyToPPE
        '
        Me.tsbIllinoisEISCopyToPPE.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbIllinoisEISCopyToPPE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tsbIllinoisEISCopyToPPE.Image = CType(resources.GetObject("tsbIllinoisEISCopyToPPE.Image"), System.Drawing.Image)
        Me.tsbIllinoisEISCopyToPPE.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbIllinoisEISCopyToPPE.Name = "tsbIllinoisEISCopyToPPE"
        Me.tsbIllinoisEISCopyToPPE.Size = New System.Drawing.Size(150, 22)
        Me.tsbIllinoisEISCopyToPPE.Text = "Copy to All Pay Period Entries"
        '
        'tsbIllinoisEISCopyToPPESep
        '
        Me.tsbIllinoisEISCopyToPPESep.Name = "tsbIllinoisEISCopyToPPESep"
        Me.tsbIllinoisEISCopyToPPESep.Size = New System.Drawing.Size(6, 25)
        '
        'grdIllinoisEIS
        '
        Me.grdIllinoisEIS.AddBlankLine = True
        Me.grdIllinoisEIS.AdditionalSelectInfo = SU.AdditionalSelectInfo.None
        Me.grdIllinoisEIS.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grdIllinoisEIS.DataTableName = SU.Tables.tblEntitySalaryPayComponents
        Me.grdIllinoisEIS.DataView = Nothing
        Me.grdIllinoisEIS.DeleteButton = True
        Me.grdIllinoisEIS.ImageList = Me.imgList
        Me.grdIllinoisEIS.Location = New System.Drawing.Point(0, 0)
        Me.grdIllinoisEIS.Name = "grdIllinoisEIS"
        Me.grdIllinoisEIS.Size = New System.Drawing.Size(431, 249)
        Me.grdIllinoisEIS.SuDataControl = Me.dcWages
        Me.grdIllinoisEIS.TabIndex = 4
        Me.grdIllinoisEIS.Text = "Illinois EIS"
        '
        'picSharedHr1
        '
        Me.picSharedHr1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.picSharedHr1.Location = New System.Drawing.Point(74, 2)
        Me.picSharedHr1.Name = "picSharedHr1"
        Me.picSharedHr1.Size = New System.Drawing.Size(18, 17)
        Me.picSharedHr1.TabIndex = 31
        Me.picSharedHr1.TabStop = False
        '
        'tpNameAddress
        '
        Me.tpNameAddress.Controls.Add(Me.panAddressTab)
        Me.tpNameAddress.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpNameAddress.Name = "tpNameAddress"
        Me.tpNameAddress.Size = New System.Drawing.Size(918, 607)
        '
        'panAddressTab
        '
        Me.panAddressTab.AutoScroll = True
        Me.panAddressTab.BackColor = System.Drawing.SystemColors.Control
        Me.panAddressTab.Controls.Add(Me.panAddress)
        Me.panAddressTab.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panAddressTab.Location = New System.Drawing.Point(0, 0)
        Me.panAddressTab.Name = "panAddressTab"
        Me.panAddressTab.Size = New System.Drawing.Size(918, 607)
        Me.panAddressTab.TabIndex = 0
        '
        'panAddress
        '
        Me.panAddress.AutoScroll = True
        Me.panAddress.AutoScrollMinSize = New System.Drawing.Size(780, 468)
        Me.panAddress.Controls.Add(Me.chkWebLinkW2Consent)
        Me.panAddress.Controls.Add(Me.txtLastNameChangedDate)
        Me.panAddress.Controls.Add(Me.txtPreviousLastName)
        Me.panAddress.Controls.Add(Me.txtNickname)
        Me.panAddress.Controls.Add(Me.txtEntityRoles)
        Me.panAddress.Controls.Add(Me.chkActive)
        Me.panAddress.Controls.Add(Me.txtEmployeeStatus)
        Me.panAddress.Controls.Add(Me.txtContactPerson)
        Me.panAddress.Controls.Add(Me.txtAttention)
        Me.panAddress.Controls.Add(Me.txtInternetAddress)
        Me.panAddress.Controls.Add(Me.grdEmail)
        Me.panAddress.Controls.Add(Me.txtPostalCode)
        Me.panAddress.Controls.Add(Me.txtFaxNumber)
        Me.panAddress.Controls.Add(Me.txtEntityID)
        Me.panAddress.Controls.Add(Me.txtPhoneNumber2)
        Me.panAddress.Controls.Add(Me.txtCountry)
        Me.panAddress.Controls.Add(Me.txtSuffixLkUpKey)
        Me.panAddress.Controls.Add(Me.txtPhoneNumber1)
        Me.panAddress.Controls.Add(Me.txtAddress1)
        Me.panAddress.Controls.Add(Me.txtFirstName)
        Me.panAddress.Controls.Add(Me.txtState)
        Me.panAddress.Controls.Add(Me.txtPrefix)
        Me.panAddress.Controls.Add(Me.txtAddress2)
        Me.panAddress.Controls.Add(Me.txtLastName)
        Me.panAddress.Controls.Add(Me.txtCity)
        Me.panAddress.Controls.Add(Me.txtMiddleName)
        Me.panAddress.Controls.Add(Me.txtLegalBusinessName)
        Me.panAddress.Controls.Add(Me.txtComment)
        Me.panAddress.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panAddress.Location = New System.Drawing.Point(0, 0)
        Me.panAddress.Name = "panAddress"
        Me.panAddress.Size = New System.Drawing.Size(918, 607)
        Me.panAddress.TabIndex = 0
        '
        'chkWebLinkW2Consent
        '
        Me.chkWebLinkW2Consent.AdditionalSelectInfo = SU.AdditionalSelectInfo.None
        Me.chkWebLinkW2Consent.DataFieldName = SU.Fields.fblnWebLinkW2Consent
        Me.chkWebLinkW2Consent.DataTableName = SU.Tables.tblEntityIdentifications
        Me.chkWebLinkW2Consent.InSystemDataChangeFunctions = False
        Me.chkWebLinkW2Consent.Location = New System.Drawing.Point(399, 200)
        Me.chkWebLinkW2Consent.Name = "chkWebLinkW2Consent"
        Me.chkWebLinkW2Consent.Size = New System.Drawing.Size(127, 22)
        Me.chkWebLinkW2Consent.SuDataControl = Me.dcMainDataControl
        Me.chkWebLinkW2Consent.TabIndex = 25
        Me.chkWebLinkW2Consent.Text = "Web Link W2 Consent"
        '
        'txtLastNameChangedDate
        '
        Me.txtLastNameChangedDate.AdditionalSelectInfo = SU.AdditionalSelectInfo.None
        Me.txtLastNameChangedDate.DataFieldName = SU.Fields.fdtmLastNameChangedDate
        Me.txtLastNameChangedDate.DataTableName = SU.Tables.tblEntityIdentifications
        Me.txtLastNameChangedDate.FieldSequence = CType(17, Short)
        Me.txtLastNameChangedDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtLastNameChangedDate.LabelText = "Last Name Changed Date"
        Me.txtLastNameChangedDate.Location = New System.Drawing.Point(399, 169)
        Me.txtLastNameChangedDate.Name = "txtLastNameChangedDate"
        Me.txtLastNameChangedDate.SasForm = Me
        Me.txtLastNameChangedDate.Size = New System.Drawing.Size(228, 31)
        Me.txtLastNameChangedDate.SuDataControl = Me.dcMainDataControl
        Me.txtLastNameChangedDate.TabIndex = 24
        Me.txtLastNameChangedDate.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtPreviousLastName
        '
        Me.txtPreviousLastName.AdditionalSelectInfo = SU.AdditionalSelectInfo.None
        Me.txtPreviousLastName.DataFieldName = SU.Fields.fstrPreviousLastName
        Me.txtPreviousLastName.DataTableName = SU.Tables.tblEntityIdentifications
        Me.txtPreviousLastName.FieldSequence = CType(4, Short)
        Me.txtPreviousLastName.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPreviousLastName.LabelText = "Previous Last Name"
        Me.txtPreviousLastName.Location = New System.Drawing.Point(399, 147)
        Me.txtPreviousLastName.MaxLength = 40
        Me.txtPreviousLastName.Name = "txtPreviousLastName"
        Me.txtPreviousLastName.SasForm = Me
        Me.txtPreviousLastName.SearchImage = SasControls.SearchImages.Enterprise
        Me.txtPreviousLastName.Size = New System.Drawing.Size(404, 22)
        Me.txtPreviousLastName.SuDataControl = Me.dcMainDataControl
        Me.txtPreviousLastName.TabIndex = 23
        Me.txtPreviousLastName.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtNickname
        '
        Me.txtNickname.AdditionalSelectInfo = SU.AdditionalSelectInfo.None
        Me.txtNickname.DataFieldName = SU.Fields.fstrNickname
        Me.txtNickname.DataTableName = SU.Tables.tblEntityIdentifications
        Me.txtNickname.FieldSequence = CType(16, Short)
        Me.txtNickname.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtNickname.LabelText = "Nickname"
        Me.txtNickname.Location = New System.Drawing.Point(399, 125)
        Me.txtNickname.MaxLength = 30
        Me.txtNickname.Name = "txtNickname"
        Me.txtNickname.SasForm = Me
        Me.txtNickname.SearchImage = SasControls.SearchImages.Enterprise
        Me.txtNickname.Size = New System.Drawing.Size(337, 22)
        Me.txtNickname.SuDataControl = Me.dcMainDataControl
        Me.txtNickname.TabIndex = 22
        Me.txtNickname.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtEntityRoles
        '
        Me.txtEntityRoles.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtEntityRoles.Editable = False
        Me.txtEntityRoles.EditType = SasControls.EditTypes.CheckCombo
        Me.txtEntityRoles.Enabled = False
        Me.txtEntityRoles.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEntityRoles.LabelText = "Entity Roles"
        Me.txtEntityRoles.Location = New System.Drawing.Point(399, 0)
        Me.txtEntityRoles.Name = "txtEntityRoles"
        Me.txtEntityRoles.SasForm = Me
        Me.txtEntityRoles.SearchImage = SasControls.SearchImages.Enterprise
        Me.txtEntityRoles.Size = New System.Drawing.Size(317, 22)
        Me.txtEntityRoles.TabIndex = 11
        Me.txtEntityRoles.TabStop = False
        Me.txtEntityRoles.TextBoxLocation = New System.Drawing.Point(95, 0)
        Me.txtEntityRoles.TextBoxReadOnly = True
        '
        'chkActive
        '
        Me.chkActive.AdditionalSelectInfo = SU.AdditionalSelectInfo.None
        Me.chkActive.DataFieldName = SU.Fields.fblnActive
        Me.chkActive.DataTableName = SU.Tables.tblEntityIdentifications
        Me.chkActive.InSystemDataChangeFunctions = False
        Me.chkActive.Location = New System.Drawing.Point(318, 32)
        Me.chkActive.Name = "chkActive"
        Me.chkActive.Size = New System.Drawing.Size(66, 16)
        Me.chkActive.SuDataControl = Me.dcMainDataControl
        Me.chkActive.TabIndex = 1
        Me.chkActive.Text = "Active"
        '
        'txtEmployeeStatus
        '
        Me.txtEmployeeStatus.AdditionalSelectInfo = SU.AdditionalSelectInfo.None
        Me.txtEmployeeStatus.DataFieldName = SU.Fields.flngEmployeeStatusTypeLookupKey
        Me.txtEmployeeStatus.DataTableName = SU.Tables.tblEntityIdentifications
        Me.txtEmployeeStatus.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEmployeeStatus.LabelText = "Employee Status"
        Me.txtEmployeeStatus.Location = New System.Drawing.Point(399, 28)
        Me.txtEmployeeStatus.MaxLength = 0
        Me.txtEmployeeStatus.Name = "txtEmployeeStatus"
        Me.txtEmployeeStatus.SasForm = Me
        Me.txtEmployeeStatus.Size = New System.Drawing.Size(264, 24)
        Me.txtEmployeeStatus.SuDataControl = Me.dcMainDataControl
        Me.txtEmployeeStatus.TabIndex = 2
        Me.txtEmployeeStatus.TextBoxLocation = New System.Drawing.Point(115, 0)
        Me.txtEmployeeStatus.txtEntryValue = CType(resources.GetObject("txtEmployeeStatus.txtEntryValue"), Object)
        '
        'txtContactPerson
        '
        Me.txtContactPerson.AdditionalSelectInfo = SU.AdditionalSelectInfo.None
        Me.txtContactPerson.DataFieldName = SU.Fields.fstrContactPersonName
        Me.txtContactPerson.DataTableName = SU.Tables.tblEntityInternetAddresses
        Me.txtContactPerson.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtContactPerson.LabelText = "Contact Person"
        Me.txtContactPerson.Location = New System.Drawing.Point(14, 364)
        Me.txtContactPerson.MaxLength = 30
        Me.txtContactPerson.Name = "txtContactPerson"
        Me.txtContactPerson.SasForm = Me
        Me.txtContactPerson.SearchImage = SasControls.SearchImages.Enterprise
        Me.txtContactPerson.Size = New System.Drawing.Size(337, 22)
        Me.txtContactPerson.SuDataControl = Me.dcMainDataControl
        Me.txtContactPerson.TabIndex = 20
        Me.txtContactPerson.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtAttention
        '
        Me.txtAttention.AdditionalSelectInfo = SU.AdditionalSelectInfo.None
        Me.txtAttention.DataFieldName = SU.Fields.fstrAttentionName
        Me.txtAttention.DataTableName = SU.Tables.tblEntityInternetAddresses
        Me.txtAttention.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtAttention.LabelText = "Attention"
        Me.txtAttention.Location = New System.Drawing.Point(14, 118)
        Me.txtAttention.MaxLength = 30
        Me.txtAttention.Name = "txtAttention"
        Me.txtAttention.SasForm = Me
        Me.txtAttention.SearchImage = SasControls.SearchImages.Enterprise
        Me.txtAttention.Size = New System.Drawing.Size(337, 22)
        Me.txtAttention.SuDataControl = Me.dcMainDataControl
        Me.txtAttention.TabIndex = 9
        Me.txtAttention.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtInternetAddress
        '
        Me.txtInternetAddress.AdditionalSelectInfo = SU.AdditionalSelectInfo.None
        Me.txtInternetAddress.DataFieldName = SU.Fields.fstrInternetAddress
        Me.txtInternetAddress.DataTableName = SU.Tables.tblEntityInternetAddresses
        Me.txtInternetAddress.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtInternetAddress.LabelText = "Internet Address"
        Me.txtInternetAddress.Location = New System.Drawing.Point(14, 342)
        Me.txtInternetAddress.MaxLength = 50
        Me.txtInternetAddress.MinimumSize = New System.Drawing.Size(357, 22)
        Me.txtInternetAddress.Name = "txtInternetAddress"
        Me.txtInternetAddress.SasForm = Me
        Me.txtInternetAddress.SearchImage = SasControls.SearchImages.Quote
        Me.txtInternetAddress.Size = New System.Drawing.Size(357, 22)
        Me.txtInternetAddress.SuDataControl = Me.dcMainDataControl
        Me.txtInternetAddress.TabIndex = 19
        Me.txtInternetAddress.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'grdEmail
        '
        Me.grdEmail.AdditionalSelectInfo = SU.AdditionalSelectInfo.None
        Me.grdEmail.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdEmail.DataTableName = SU.Tables.tblEntityEmailAddresses
        Me.grdEmail.DataView = Nothing
        Me.grdEmail.GridStyle = SasControls.SuGrid.GridStyles.Simple
        Me.grdEmail.ImageList = Me.imgList
        Me.grdEmail.Location = New System.Drawing.Point(390, 230)
        Me.grdEmail.Name = "grdEmail"
        Me.grdEmail.Size = New System.Drawing.Size(519, 153)
        Me.grdEmail.SortColumns = 0
        Me.grdEmail.SortFields = "EmailAddressTypeSequence"
        Me.grdEmail.SuDataControl = Me.dcMainDataControl
        Me.grdEmail.TabIndex = 26
        Me.grdEmail.Text = "Email Addresses"
        '
        'txtPostalCode
        '
        Me.txtPostalCode.AdditionalSelectInfo = SU.AdditionalSelectInfo.None
        Me.txtPostalCode.DataFieldName = SU.Fields.fstrPostalCode
        Me.txtPostalCode.DataTableName = SU.Tables.tblEntityInternetAddresses
        Me.txtPostalCode.EditType = SasControls.EditTypes.Decimal
        Me.txtPostalCode.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPostalCode.LabelText = "Zip Code"
        Me.txtPostalCode.Location = New System.Drawing.Point(14, 230)
        Me.txtPostalCode.MaxLength = 15
        Me.txtPostalCode.Name = "txtPostalCode"
        Me.txtPostalCode.SasForm = Me
        Me.txtPostalCode.SearchImage = SasControls.SearchImages.Video
        Me.txtPostalCode.Size = New System.Drawing.Size(261, 22)
        Me.txtPostalCode.SuDataControl = Me.dcMainDataControl
        Me.txtPostalCode.TabIndex = 14
        Me.txtPostalCode.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtFaxNumber
        '
        Me.txtFaxNumber.AdditionalSelectInfo = SU.AdditionalSelectInfo.None
        Me.txtFaxNumber.DataFieldName = SU.Fields.fstrFaxNumber
        Me.txtFaxNumber.DataTableName = SU.Tables.tblEntityInternetAddresses
        Me.txtFaxNumber.EditType = SasControls.EditTypes.UnformattedPhone
        Me.txtFaxNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFaxNumber.LabelText = "Fax Number"
        Me.txtFaxNumber.Location = New System.Drawing.Point(14, 320)
        Me.txtFaxNumber.MaxLength = 30
        Me.txtFaxNumber.Name = "txtFaxNumber"
        Me.txtFaxNumber.SasForm = Me
        Me.txtFaxNumber.SearchImage = SasControls.SearchImages.Enterprise
        Me.txtFaxNumber.Size = New System.Drawing.Size(337, 22)
        Me.txtFaxNumber.SuDataControl = Me.dcMainDataControl
        Me.txtFaxNumber.TabIndex = 18
        Me.txtFaxNumber.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtEntityID
        '
        Me.txtEntityID.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtEntityID.DataFieldName = SU.Fields.fstrEntityID
        Me.txtEntityID.DataTableName = SU.Tables.tblEntities
        Me.txtEntityID.EditType = SasControls.EditTypes.ComboSearch
        Me.txtEntityID.IDColumn = True
        Me.txtEntityID.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEntityID.LabelText = "Employee ID"
        Me.txtEntityID.Location = New System.Drawing.Point(14, 28)
        Me.txtEntityID.MaxLength = 10
        Me.txtEntityID.Name = "txtEntityID"
        Me.txtEntityID.SasForm = Me
        Me.txtEntityID.SearchImage = SasControls.SearchImages.Extensions
        Me.txtEntityID.SearchPerform = False
        Me.txtEntityID.Size = New System.Drawing.Size(297, 24)
        Me.txtEntityID.SuDataControl = Me.dcMainDataControl
        Me.txtEntityID.TabIndex = 0
        Me.txtEntityID.TextBoxLocation = New System.Drawing.Point(115, 0)
        Me.txtEntityID.txtEntryValue = CType(resources.GetObject("txtEntityID.txtEntryValue"), Object)
        '
        'txtPhoneNumber2
        '
        Me.txtPhoneNumber2.AdditionalSelectInfo = SU.AdditionalSelectInfo.None
        Me.txtPhoneNumber2.DataFieldName = SU.Fields.fstrPhoneNumber2
        Me.txtPhoneNumber2.DataTableName = SU.Tables.tblEntityInternetAddresses
        Me.txtPhoneNumber2.EditType = SasControls.EditTypes.UnformattedPhone
        Me.txtPhoneNumber2.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPhoneNumber2.LabelText = "Phone Number 2"
        Me.txtPhoneNumber2.Location = New System.Drawing.Point(14, 298)
        Me.txtPhoneNumber2.MaxLength = 30
        Me.txtPhoneNumber2.Name = "txtPhoneNumber2"
        Me.txtPhoneNumber2.SasForm = Me
        Me.txtPhoneNumber2.SearchImage = SasControls.SearchImages.Enterprise
        Me.txtPhoneNumber2.Size = New System.Drawing.Size(337, 22)
        Me.txtPhoneNumber2.SuDataControl = Me.dcMainDataControl
        Me.txtPhoneNumber2.TabIndex = 17
        Me.txtPhoneNumber2.TextBoxLocation = New System.Drawing.Point(115, 0)
        '
        'txtCountry
        '
        Me.txtCountry.AdditionalSelectInfo = SU.AdditionalSelectInfo.None
        Me.txtCountry.DataFieldName = SU.Fields.flngCountryLookupKey
        Me.txtCountry.DataTableName = SU.Tables.tblEntityInternetAddresses
        Me.txtCountry.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCountry.LabelText = "Country"
        Me.txtCountry.Location = New System.Drawing.Point(14, 252)
        Me.txtCountry.MaxLength = 10
        Me.txtCountry.Name = "txtCountry"
        Me.txtCountry.RequiresAdditionalValidation = True
        Me.txtCountry.SasForm = Me
        Me.txtCountry.Size = New System.Drawing.Size(242, 24)
        Me.txtCountry.SuDataControl = Me.dcMainDataControl
        Me.txtCountry.TabIndex = 15
        Me.txtCountry.TextBoxLocation = New System.Drawing.Point(115, 0)
        Me.txtCountry.txtEntryValue = CType(resources.GetObject("txtCountry.txtEntryValue"), Object)
        '
        'txtSuffixLkUpKey
        '
        Me.txtSuffixLkUpKey.DataFieldName = SU.Fields.flngSuffixLkUpKey
        Me.txtSuffixLkUpKey.DataTableName = SU.Tables.tblEntities
        Me.txtSuffixLkUpKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtSuffixLkUpKey.LabelText = "Suffix"
        Me.txtSuffixLkUpKey.Location = New System.Drawing.Point(620, 74)
        Me.txtSuffixLkUpKey.MaxLength = 0
        Me.txtSuffixLkUpKey.Name = "txtSuffixLkUpKey"
        Me.txtSuffixLkUpKey.SasForm = Me
        Me.txtSuffixLkUpKey.Size = New System.Drawing.Size(156, 23)
        Me.txtSuffixLkUpKey.SuDataControl = Me.dcMainDataControl
        Me.txtSuffixLkUpKey.TabIndex = 6
    End Sub

End Class
