Partial Class frmPrEmployees
    Inherits JalnoRen.GUI.frmPrMaint

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrEmployees))
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.txtCertificateTitle.Size = New System.Drawing.Size(462, 22)
        Me.txtCertificateTitle.SuDataControl = Me.dcCertificates
        Me.txtCertificateTitle.TabIndex = 1
        Me.txtCertificateTitle.TextBoxLocation = New System.Drawing.Point(115, 0)
        Me.grdCertificatesEducationHistory.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.DataOnly
        Me.grdCertificatesEducationHistory.BatchKeyFieldName = 898
        Me.grdCertificatesEducationHistory.DataTableName = 124
        Me.grdCertificatesEducationHistory.DataView = Nothing
        Me.grdCertificatesEducationHistory.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdCertificatesEducationHistory.ImageList = Me.imgList
        Me.grdCertificatesEducationHistory.Location = New System.Drawing.Point(0, 0)
        Me.grdCertificatesEducationHistory.Name = "grdCertificatesEducationHistory"
        Me.grdCertificatesEducationHistory.PrimaryKeyFieldName = 398
        Me.grdCertificatesEducationHistory.Size = New System.Drawing.Size(471, 179)
        Me.grdCertificatesEducationHistory.SuDataControl = Me.dcCertificates
        Me.grdCertificatesEducationHistory.TabIndex = 3
        Me.grdCertificatesEducationHistory.Text = "Degree"
        Me.grdCertificates.BatchKeyFieldName = 898
        Me.grdCertificates.DataView = Nothing
        Me.grdCertificates.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdCertificates.Editable = JalnoRen.SasControls.GridEditOptions.NotAllowed
        Me.grdCertificates.EditableGrid = False
        Me.grdCertificates.ImageList = Me.imgList
        Me.grdCertificates.Location = New System.Drawing.Point(0, 0)
        Me.grdCertificates.Name = "grdCertificates"
        Me.grdCertificates.PrimaryKeyFieldName = 399
        Me.grdCertificates.Size = New System.Drawing.Size(471, 87)
        Me.grdCertificates.SuDataControl = Me.dcCertificates
        Me.grdCertificates.TabIndex = 2
        Me.grdCertificates.Text = "Employee Certificates"
        Me.tsCertificateDetail.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbAddNew, Me.ToolStripSeparator1, Me.tsbEdit})
        Me.tsCertificateDetail.Location = New System.Drawing.Point(0, 0)
        Me.tsCertificateDetail.Name = "tsCertificateDetail"
        Me.tsCertificateDetail.Size = New System.Drawing.Size(435, 25)
        Me.tsCertificateDetail.TabIndex = 3
        Me.tsbAddNew.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbAddNew.Image = CType(resources.GetObject("tsbAddNew.Image"), System.Drawing.Image)
        Me.tsbAddNew.ImageTransparentColor = System.Drawing.Color.Silver
        Me.tsbAddNew.Name = "tsbAddNew"
        Me.tsbAddNew.Size = New System.Drawing.Size(23, 22)
        Me.tsbAddNew.Text = "New Record"
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        Me.tsbEdit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbEdit.Image = CType(resources.GetObject("tsbEdit.Image"), System.Drawing.Image)
        Me.tsbEdit.ImageTransparentColor = System.Drawing.Color.Silver
        Me.tsbEdit.Name = "tsbEdit"
        Me.tsbEdit.Size = New System.Drawing.Size(23, 22)
        Me.tsbEdit.Text = "Edit Record"
        Me.grdCertificateDetails.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grdCertificateDetails.DataTableName = 122
        Me.grdCertificateDetails.DataView = Nothing
        Me.grdCertificateDetails.Editable = JalnoRen.SasControls.GridEditOptions.NotAllowed
        Me.grdCertificateDetails.EditableGrid = False
        Me.grdCertificateDetails.Location = New System.Drawing.Point(3, 25)
        Me.grdCertificateDetails.Name = "grdCertificateDetails"
        Me.grdCertificateDetails.Size = New System.Drawing.Size(433, 573)
        Me.grdCertificateDetails.SuDataControl = Me.dcCertificateEndorsements
        Me.grdCertificateDetails.TabIndex = 4
        Me.grdCertificateDetails.Text = "Certificate Details"
        Me.dcCertificateEndorsements.BatchKeyName = 399
        Me.dcCertificateEndorsements.DataGroup = "Certificates"
        Me.dcCertificateEndorsements.DataOption = JalnoRen.SasControls.DataOptions.DisplayOnly
        Me.dcCertificateEndorsements.MainDataGroup = "Certificates"
        Me.dcCertificateEndorsements.ProcedureSelect = 253
        Me.dcCertificateEndorsements.SuDataControl = Me.dcCertificates
        Me.tpCustomFields.Controls.Add(Me.panCustomFields)
        Me.tpCustomFields.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpCustomFields.Name = "tpCustomFields"
        Me.tpCustomFields.Size = New System.Drawing.Size(918, 598)
        Me.panCustomFields.Controls.Add(Me.splCustomFields)
        Me.panCustomFields.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panCustomFields.Location = New System.Drawing.Point(0, 0)
        Me.panCustomFields.Name = "panCustomFields"
        Me.panCustomFields.Size = New System.Drawing.Size(918, 598)
        Me.panCustomFields.TabIndex = 0
        Me.splCustomFields.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.splCustomFields.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splCustomFields.Location = New System.Drawing.Point(0, 21)
        Me.splCustomFields.Name = "splCustomFields"
        Me.splCustomFields.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splCustomFields.Panel1
        '
        Me.splCustomFields.Panel1.Controls.Add(Me.splCustomTop)
        '
        'splCustomFields.Panel2
        '
        Me.splCustomFields.Panel2.Controls.Add(Me.splCustomBottom)
        Me.splCustomFields.SasForm = Nothing
        Me.splCustomFields.Size = New System.Drawing.Size(915, 577)
        Me.splCustomFields.SplitterDistance = 287
        Me.splCustomFields.TabIndex = 0
        Me.splCustomFields.TabStop = False
        Me.splCustomTop.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splCustomTop.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splCustomTop.Location = New System.Drawing.Point(0, 0)
        Me.splCustomTop.Name = "splCustomTop"
        '
        'splCustomTop.Panel1
        '
        Me.splCustomTop.Panel1.Controls.Add(Me.grdCustomDates)
        '
        'splCustomTop.Panel2
        '
        Me.splCustomTop.Panel2.Controls.Add(Me.grdCustomNumeric)
        Me.splCustomTop.SasForm = Nothing
        Me.splCustomTop.Size = New System.Drawing.Size(915, 287)
        Me.splCustomTop.SplitterDistance = 454
        Me.splCustomTop.TabIndex = 0
        Me.splCustomTop.TabStop = False
        Me.grdCustomDates.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.DataOnly
        Me.grdCustomDates.DataTableName = 199
        Me.grdCustomDates.DataView = Nothing
        Me.grdCustomDates.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdCustomDates.GridStyle = JalnoRen.SasControls.SuGrid.GridStyles.Variable
        Me.grdCustomDates.HeadersVisible = False
        Me.grdCustomDates.ImageList = Me.imgList
        Me.grdCustomDates.Location = New System.Drawing.Point(0, 0)
        Me.grdCustomDates.Name = "grdCustomDates"
        Me.grdCustomDates.Size = New System.Drawing.Size(450, 283)
        Me.grdCustomDates.SortColumns = 0
        Me.grdCustomDates.SuDataControl = Me.dcCustomFields
        Me.grdCustomDates.TabIndex = 0
        Me.grdCustomDates.Text = "Date Fields"
        Me.dcCustomFields.BatchKeyName = 834
        Me.dcCustomFields.DataGroup = "CustomFields"
        Me.dcCustomFields.DataOption = JalnoRen.SasControls.DataOptions.AddNewRelated
        Me.dcCustomFields.MainDataGroup = "CustomFields"
        Me.dcCustomFields.ProcedureSelect = 400
        Me.dcCustomFields.ReloadOnSave = True
        Me.dcCustomFields.SuDataControl = Me.dcMainDataControl
        Me.grdCustomNumeric.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.DataOnly
        Me.grdCustomNumeric.DataTableName = 200
        Me.grdCustomNumeric.DataView = Nothing
        Me.grdCustomNumeric.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdCustomNumeric.GridStyle = JalnoRen.SasControls.SuGrid.GridStyles.Variable
        Me.grdCustomNumeric.HeadersVisible = False
        Me.grdCustomNumeric.ImageList = Me.imgList
        Me.grdCustomNumeric.Location = New System.Drawing.Point(0, 0)
        Me.grdCustomNumeric.Name = "grdCustomNumeric"
        Me.grdCustomNumeric.Size = New System.Drawing.Size(453, 283)
        Me.grdCustomNumeric.SortColumns = 0
        Me.grdCustomNumeric.SuDataControl = Me.dcCustomFields
        Me.grdCustomNumeric.TabIndex = 0
        Me.grdCustomNumeric.Text = "Numeric Fields"
        Me.splCustomBottom.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splCustomBottom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splCustomBottom.Location = New System.Drawing.Point(0, 0)
        Me.splCustomBottom.Name = "splCustomBottom"
        '
        'splCustomBottom.Panel1
        '
        Me.splCustomBottom.Panel1.Controls.Add(Me.grdCustomReferenced)
        '
        'splCustomBottom.Panel2
        '
        Me.splCustomBottom.Panel2.Controls.Add(Me.grdCustomText)
        Me.splCustomBottom.SasForm = Nothing
        Me.splCustomBottom.Size = New System.Drawing.Size(915, 286)
        Me.splCustomBottom.SplitterDistance = 400
        Me.splCustomBottom.TabIndex = 0
        Me.splCustomBottom.TabStop = False
        Me.grdCustomReferenced.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.DataOnly
        Me.grdCustomReferenced.DataTableName = 201
        Me.grdCustomReferenced.DataView = Nothing
        Me.grdCustomReferenced.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdCustomReferenced.GridStyle = JalnoRen.SasControls.SuGrid.GridStyles.Variable
        Me.grdCustomReferenced.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.Default
        Me.grdCustomReferenced.HeadersVisible = False
        Me.grdCustomReferenced.ImageList = Me.imgList
        Me.grdCustomReferenced.Location = New System.Drawing.Point(0, 0)
        Me.grdCustomReferenced.Name = "grdCustomReferenced"
        Me.grdCustomReferenced.Size = New System.Drawing.Size(396, 282)
        Me.grdCustomReferenced.SortColumns = 0
        Me.grdCustomReferenced.SuDataControl = Me.dcCustomFields
        Me.grdCustomReferenced.TabIndex = 0
        Me.grdCustomReferenced.Text = "Referenced Fields"
        Me.grdCustomText.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.DataOnly
        Me.grdCustomText.DataTableName = 202
        Me.grdCustomText.DataView = Nothing
        Me.grdCustomText.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdCustomText.GridStyle = JalnoRen.SasControls.SuGrid.GridStyles.Variable
        Me.grdCustomText.HeadersVisible = False
        Me.grdCustomText.ImageList = Me.imgList
        Me.grdCustomText.Location = New System.Drawing.Point(0, 0)
        Me.grdCustomText.Name = "grdCustomText"
        Me.grdCustomText.Size = New System.Drawing.Size(507, 282)
        Me.grdCustomText.SortColumns = 0
        Me.grdCustomText.SuDataControl = Me.dcCustomFields
        Me.grdCustomText.TabIndex = 0
        Me.grdCustomText.Text = "Text Fields"
        Me.tpDeductions.Controls.Add(Me.splDeductions)
        Me.tpDeductions.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpDeductions.Name = "tpDeductions"
        Me.tpDeductions.Size = New System.Drawing.Size(918, 598)
        Me.splDeductions.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splDeductions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splDeductions.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.splDeductions.Location = New System.Drawing.Point(0, 0)
        Me.splDeductions.Name = "splDeductions"
        Me.splDeductions.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splDeductions.Panel1
        '
        Me.splDeductions.Panel1.Controls.Add(Me.splDeductionTop)
        '
        'splDeductions.Panel2
        '
        Me.splDeductions.Panel2.Controls.Add(Me.splDeductionBottom)
        Me.splDeductions.SasForm = Nothing
        Me.splDeductions.Size = New System.Drawing.Size(918, 598)
        Me.splDeductions.SplitterDistance = 440
        Me.splDeductions.TabIndex = 0
        Me.splDeductions.TabStop = False
        Me.splDeductionTop.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splDeductionTop.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splDeductionTop.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.splDeductionTop.Location = New System.Drawing.Point(0, 0)
        Me.splDeductionTop.Name = "splDeductionTop"
        Me.splDeductionTop.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splDeductionTop.Panel1
        '
        Me.splDeductionTop.Panel1.AutoScroll = True
        Me.splDeductionTop.Panel1.Controls.Add(Me.txtDeductionComments)
        Me.splDeductionTop.Panel1.Controls.Add(Me.txtDeductionKey)
        Me.splDeductionTop.Panel1.Controls.Add(Me.txtDeductMemberNumber)
        Me.splDeductionTop.Panel1.Controls.Add(Me.grpHSA)
        '
        'splDeductionTop.Panel2
        '
        Me.splDeductionTop.Panel2.Controls.Add(Me.splDeductionRates)
        Me.splDeductionTop.SasForm = Nothing
        Me.splDeductionTop.Size = New System.Drawing.Size(918, 440)
        Me.splDeductionTop.SplitterDistance = 110
        Me.splDeductionTop.TabIndex = 0
        Me.splDeductionTop.TabStop = False
        Me.txtDeductionComments.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtDeductionComments.DataFieldName = 516
        Me.txtDeductionComments.DataTableName = 204
        Me.txtDeductionComments.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDeductionComments.LabelPosition = JalnoRen.SasControls.LabelPositions.Top
        Me.txtDeductionComments.LabelText = "Comments"
        Me.txtDeductionComments.Location = New System.Drawing.Point(13, 48)
        Me.txtDeductionComments.MaxLength = 1000
        Me.txtDeductionComments.MinimumSize = New System.Drawing.Size(522, 115)
        Me.txtDeductionComments.MultiLine = True
        Me.txtDeductionComments.Name = "txtDeductionComments"
        Me.txtDeductionComments.SasForm = Me
        Me.txtDeductionComments.SearchImage = JalnoRen.SasControls.SearchImages.Images
        Me.txtDeductionComments.Size = New System.Drawing.Size(522, 301)
        Me.txtDeductionComments.SuDataControl = Me.dcDeductions
        Me.txtDeductionComments.TabIndex = 2
        Me.txtDeductionComments.TextBoxLocation = New System.Drawing.Point(0, 22)
        Me.txtDeductionComments.TextScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.dcDeductions.BatchKeyName = 834
        Me.dcDeductions.DataGroup = "Deductions"
        Me.dcDeductions.DataOption = JalnoRen.SasControls.DataOptions.AddNewMainFull
        Me.dcDeductions.MainDataGroup = "Deductions"
        Me.dcDeductions.PrimaryKeyName = 827
        Me.dcDeductions.ProcedureSearch = 340
        Me.dcDeductions.ProcedureSelect = 409
        Me.dcDeductions.ReloadOnSave = True
        Me.dcDeductions.SuDataControl = Me.dcMainDataControl
        Me.txtDeductionKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtDeductionKey.DataFieldName = 644
        Me.txtDeductionKey.DataTableName = 204
        Me.txtDeductionKey.EditType = JalnoRen.SasControls.EditTypes.UpperCase
        Me.txtDeductionKey.IDColumn = True
        Me.txtDeductionKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDeductionKey.LabelText = "Deduction ID"
        Me.txtDeductionKey.Location = New System.Drawing.Point(13, 26)
        Me.txtDeductionKey.MaxLength = 10
        Me.txtDeductionKey.Name = "txtDeductionKey"
        Me.txtDeductionKey.Required = True
        Me.txtDeductionKey.SasForm = Me
        Me.txtDeductionKey.Size = New System.Drawing.Size(262, 24)
        Me.txtDeductionKey.SuDataControl = Me.dcDeductions
        Me.txtDeductionKey.TabIndex = 0
        Me.txtDeductionKey.TextBoxLocation = New System.Drawing.Point(100, 0)
        Me.txtDeductionKey.txtEntryValue = CType(resources.GetObject("txtDeductionKey.txtEntryValue"), Object)
        Me.txtDeductMemberNumber.DataFieldName = 1328
        Me.txtDeductMemberNumber.DataTableName = 204
        Me.txtDeductMemberNumber.FieldSequence = CType(14, Short)
        Me.txtDeductMemberNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDeductMemberNumber.LabelText = "Member Number"
        Me.txtDeductMemberNumber.Location = New System.Drawing.Point(274, 26)
        Me.txtDeductMemberNumber.MaxLength = 20
        Me.txtDeductMemberNumber.Name = "txtDeductMemberNumber"
        Me.txtDeductMemberNumber.SasForm = Me
        Me.txtDeductMemberNumber.SearchImage = JalnoRen.SasControls.SearchImages.Images
        Me.txtDeductMemberNumber.Size = New System.Drawing.Size(261, 22)
        Me.txtDeductMemberNumber.SuDataControl = Me.dcDeductions
        Me.txtDeductMemberNumber.TabIndex = 1
        Me.txtDeductMemberNumber.TextBoxLocation = New System.Drawing.Point(100, 0)
        Me.grpHSA.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpHSA.Controls.Add(Me.txtAmountDue)
        Me.grpHSA.Controls.Add(Me.txtStandardEntryClassCodeLkUpKey)
        Me.grpHSA.Controls.Add(Me.txtAddenda)
        Me.grpHSA.Controls.Add(Me.txtDirectDepositTransactionCodeLkUpKey)
        Me.grpHSA.Controls.Add(Me.txtDirectDepositBankKey)
        Me.grpHSA.Controls.Add(Me.txtAccountNumber)
        Me.grpHSA.Location = New System.Drawing.Point(537, 6)
        Me.grpHSA.MinimumSize = New System.Drawing.Size(354, 162)
        Me.grpHSA.Name = "grpHSA"
        Me.grpHSA.Size = New System.Drawing.Size(354, 162)
        Me.grpHSA.TabIndex = 3
        Me.grpHSA.TabStop = False
        Me.grpHSA.Text = "Individual Bank Account Deduction"
        Me.txtAmountDue.DataFieldName = 130
        Me.txtAmountDue.DataTableName = 204
        Me.txtAmountDue.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtAmountDue.LabelText = "Amount Due"
        Me.txtAmountDue.Location = New System.Drawing.Point(13, 135)
        Me.txtAmountDue.MaxLength = 17
        Me.txtAmountDue.Name = "txtAmountDue"
        Me.txtAmountDue.SasForm = Me
        Me.txtAmountDue.SearchImage = JalnoRen.SasControls.SearchImages.Images
        Me.txtAmountDue.Size = New System.Drawing.Size(325, 22)
        Me.txtAmountDue.SuDataControl = Me.dcDeductions
        Me.txtAmountDue.TabIndex = 5
        Me.txtAmountDue.TextBoxLocation = New System.Drawing.Point(175, 0)
        Me.txtStandardEntryClassCodeLkUpKey.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.DataOnly
        Me.txtStandardEntryClassCodeLkUpKey.DataFieldName = 2040
        Me.txtStandardEntryClassCodeLkUpKey.DataTableName = 85
        Me.txtStandardEntryClassCodeLkUpKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtStandardEntryClassCodeLkUpKey.LabelText = "Standard Entry Class Code"
        Me.txtStandardEntryClassCodeLkUpKey.Location = New System.Drawing.Point(13, 89)
        Me.txtStandardEntryClassCodeLkUpKey.MaxLength = 0
        Me.txtStandardEntryClassCodeLkUpKey.Name = "txtStandardEntryClassCodeLkUpKey"
        Me.txtStandardEntryClassCodeLkUpKey.SasForm = Me
        Me.txtStandardEntryClassCodeLkUpKey.Size = New System.Drawing.Size(263, 24)
        Me.txtStandardEntryClassCodeLkUpKey.SuDataControl = Me.dcDeductions
        Me.txtStandardEntryClassCodeLkUpKey.TabIndex = 3
        Me.txtStandardEntryClassCodeLkUpKey.TextBoxLocation = New System.Drawing.Point(175, 0)
        Me.txtStandardEntryClassCodeLkUpKey.txtEntryValue = CType(resources.GetObject("txtStandardEntryClassCodeLkUpKey.txtEntryValue"), Object)
        Me.txtAddenda.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.DataOnly
        Me.txtAddenda.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAddenda.DataFieldName = 64
        Me.txtAddenda.DataTableName = 85
        Me.txtAddenda.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtAddenda.LabelText = "Addenda"
        Me.txtAddenda.Location = New System.Drawing.Point(13, 113)
        Me.txtAddenda.MaxLength = 80
        Me.txtAddenda.Name = "txtAddenda"
        Me.txtAddenda.SasForm = Me
        Me.txtAddenda.SearchImage = JalnoRen.SasControls.SearchImages.Images
        Me.txtAddenda.Size = New System.Drawing.Size(337, 22)
        Me.txtAddenda.SuDataControl = Me.dcDeductions
        Me.txtAddenda.TabIndex = 4
        Me.txtAddenda.TextBoxLocation = New System.Drawing.Point(175, 0)
        Me.txtDirectDepositTransactionCodeLkUpKey.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.DataOnly
        Me.txtDirectDepositTransactionCodeLkUpKey.DataFieldName = 740
        Me.txtDirectDepositTransactionCodeLkUpKey.DataTableName = 85
        Me.txtDirectDepositTransactionCodeLkUpKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDirectDepositTransactionCodeLkUpKey.LabelText = "Direct Deposit Transaction Code"
        Me.txtDirectDepositTransactionCodeLkUpKey.Location = New System.Drawing.Point(13, 41)
        Me.txtDirectDepositTransactionCodeLkUpKey.MaxLength = 0
        Me.txtDirectDepositTransactionCodeLkUpKey.Name = "txtDirectDepositTransactionCodeLkUpKey"
        Me.txtDirectDepositTransactionCodeLkUpKey.SasForm = Me
        Me.txtDirectDepositTransactionCodeLkUpKey.Size = New System.Drawing.Size(250, 24)
        Me.txtDirectDepositTransactionCodeLkUpKey.SuDataControl = Me.dcDeductions
        Me.txtDirectDepositTransactionCodeLkUpKey.TabIndex = 1
        Me.txtDirectDepositTransactionCodeLkUpKey.Tag = "Allow0"
        Me.txtDirectDepositTransactionCodeLkUpKey.TextBoxLocation = New System.Drawing.Point(175, 0)
        Me.txtDirectDepositTransactionCodeLkUpKey.txtEntryValue = CType(resources.GetObject("txtDirectDepositTransactionCodeLkUpKey.txtEntryValue"), Object)
        Me.txtDirectDepositBankKey.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.DataOnly
        Me.txtDirectDepositBankKey.DataFieldName = 726
        Me.txtDirectDepositBankKey.DataTableName = 85
        Me.txtDirectDepositBankKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDirectDepositBankKey.LabelText = "Direct Deposit Bank ID"
        Me.txtDirectDepositBankKey.Location = New System.Drawing.Point(13, 65)
        Me.txtDirectDepositBankKey.MaxLength = 10
        Me.txtDirectDepositBankKey.Name = "txtDirectDepositBankKey"
        Me.txtDirectDepositBankKey.RequiresAdditionalValidation = True
        Me.txtDirectDepositBankKey.SasForm = Me
        Me.txtDirectDepositBankKey.Size = New System.Drawing.Size(337, 24)
        Me.txtDirectDepositBankKey.SuDataControl = Me.dcDeductions
        Me.txtDirectDepositBankKey.TabIndex = 2
        Me.txtDirectDepositBankKey.TextBoxLocation = New System.Drawing.Point(175, 0)
        Me.txtDirectDepositBankKey.txtEntryValue = CType(resources.GetObject("txtDirectDepositBankKey.txtEntryValue"), Object)
        Me.txtAccountNumber.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.DataOnly
        Me.txtAccountNumber.DataFieldName = 44
        Me.txtAccountNumber.DataTableName = 85
        Me.txtAccountNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtAccountNumber.LabelText = "Account Number"
        Me.txtAccountNumber.Location = New System.Drawing.Point(13, 19)
        Me.txtAccountNumber.MaxLength = 17
        Me.txtAccountNumber.Name = "txtAccountNumber"
        Me.txtAccountNumber.SasForm = Me
        Me.txtAccountNumber.SearchImage = JalnoRen.SasControls.SearchImages.Images
        Me.txtAccountNumber.Size = New System.Drawing.Size(325, 22)
        Me.txtAccountNumber.SuDataControl = Me.dcDeductions
        Me.txtAccountNumber.TabIndex = 0
        Me.txtAccountNumber.TextBoxLocation = New System.Drawing.Point(175, 0)
        Me.splDeductionRates.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splDeductionRates.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splDeductionRates.Location = New System.Drawing.Point(0, 0)
        Me.splDeductionRates.Name = "splDeductionRates"
        '
        'splDeductionRates.Panel1
        '
        Me.splDeductionRates.Panel1.Controls.Add(Me.grpEmployeeDeducts)
        '
        'splDeductionRates.Panel2
        '
        Me.splDeductionRates.Panel2.Controls.Add(Me.grpEmployerDeducts)
        Me.splDeductionRates.SasForm = Nothing
        Me.splDeductionRates.Size = New System.Drawing.Size(918, 326)
        Me.splDeductionRates.SplitterDistance = 454
        Me.splDeductionRates.TabIndex = 0
        Me.splDeductionRates.TabStop = False
        Me.grpEmployeeDeducts.Controls.Add(Me.panDedEmplee)
        Me.grpEmployeeDeducts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpEmployeeDeducts.Location = New System.Drawing.Point(0, 0)
        Me.grpEmployeeDeducts.Name = "grpEmployeeDeducts"
        Me.grpEmployeeDeducts.Size = New System.Drawing.Size(450, 322)
        Me.grpEmployeeDeducts.TabIndex = 0
        Me.grpEmployeeDeducts.TabStop = False
        Me.grpEmployeeDeducts.Text = "Employee"
        Me.panDedEmplee.AutoScroll = True
        Me.panDedEmplee.AutoScrollMinSize = New System.Drawing.Size(406, 280)
        Me.panDedEmplee.Controls.Add(Me.chkDedEmpleeProcessIfNoPay)
        Me.panDedEmplee.Controls.Add(Me.grdDedEmpleeFreq)
        Me.panDedEmplee.Controls.Add(Me.txtDedEmpleeAnnualTotal)
        Me.panDedEmplee.Controls.Add(Me.txtDedEmpleeEndDate)
        Me.panDedEmplee.Controls.Add(Me.txtDedEmpleeStartDate)
        Me.panDedEmplee.Controls.Add(Me.txtDedEmpleeBalance)
        Me.panDedEmplee.Controls.Add(Me.chkDedEmpleeDeclining)
        Me.panDedEmplee.Controls.Add(Me.chkDedEmpleeRegPPonly)
        Me.panDedEmplee.Controls.Add(Me.txtDedEmpleeRateType)
        Me.panDedEmplee.Controls.Add(Me.chkDedEmpleeActive)
        Me.panDedEmplee.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panDedEmplee.Location = New System.Drawing.Point(3, 16)
        Me.panDedEmplee.Name = "panDedEmplee"
        Me.panDedEmplee.Size = New System.Drawing.Size(444, 303)
        Me.panDedEmplee.TabIndex = 0
        Me.chkDedEmpleeProcessIfNoPay.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.DataOnly
        Appearance16.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance16.TextHAlignAsString = "Left"
        Appearance16.TextVAlignAsString = "Middle"
        Me.chkDedEmpleeProcessIfNoPay.Appearance = Appearance16
        Me.chkDedEmpleeProcessIfNoPay.DataFieldName = 1703
        Me.chkDedEmpleeProcessIfNoPay.DataTableName = 206
        Me.chkDedEmpleeProcessIfNoPay.InSystemDataChangeFunctions = False
        Me.chkDedEmpleeProcessIfNoPay.Location = New System.Drawing.Point(225, 87)
        Me.chkDedEmpleeProcessIfNoPay.Name = "chkDedEmpleeProcessIfNoPay"
        Me.chkDedEmpleeProcessIfNoPay.Required = False
        Me.chkDedEmpleeProcessIfNoPay.Size = New System.Drawing.Size(158, 20)
        Me.chkDedEmpleeProcessIfNoPay.SuDataControl = Me.dcDeductions
        Me.chkDedEmpleeProcessIfNoPay.TabIndex = 9
        Me.chkDedEmpleeProcessIfNoPay.Text = "Process if No Pay "
        Me.chkDedEmpleeProcessIfNoPay.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.grdDedEmpleeFreq.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.DataOnly
        Me.grdDedEmpleeFreq.AllowColMoving = Infragistics.Win.UltraWinGrid.AllowColMoving.NotAllowed
        Me.grdDedEmpleeFreq.AllowUserSort = False
        Me.grdDedEmpleeFreq.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdDedEmpleeFreq.DataTableName = 205
        Me.grdDedEmpleeFreq.DataView = Nothing
        Me.grdDedEmpleeFreq.GridStyle = JalnoRen.SasControls.SuGrid.GridStyles.Variable
        Me.grdDedEmpleeFreq.ImageList = Me.imgList
        Me.grdDedEmpleeFreq.Location = New System.Drawing.Point(1, 110)
        Me.grdDedEmpleeFreq.Name = "grdDedEmpleeFreq"
        Me.grdDedEmpleeFreq.Size = New System.Drawing.Size(442, 190)
        Me.grdDedEmpleeFreq.SortColumns = 0
        Me.grdDedEmpleeFreq.SuDataControl = Me.dcDeductions
        Me.grdDedEmpleeFreq.TabIndex = 8
        Me.grdDedEmpleeFreq.Text = "Employee Amounts"
        Me.txtDedEmpleeAnnualTotal.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.DataOnly
        Me.txtDedEmpleeAnnualTotal.DataFieldName = 133
        Me.txtDedEmpleeAnnualTotal.DataTableName = 206
        Me.txtDedEmpleeAnnualTotal.EditType = JalnoRen.SasControls.EditTypes.RealNumber
        Me.txtDedEmpleeAnnualTotal.FieldSequence = CType(14, Short)
        Me.txtDedEmpleeAnnualTotal.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDedEmpleeAnnualTotal.LabelText = "Annual Total"
        Me.txtDedEmpleeAnnualTotal.Location = New System.Drawing.Point(225, 45)
        Me.txtDedEmpleeAnnualTotal.MaxLength = 14
        Me.txtDedEmpleeAnnualTotal.Name = "txtDedEmpleeAnnualTotal"
        Me.txtDedEmpleeAnnualTotal.SasForm = Me
        Me.txtDedEmpleeAnnualTotal.SearchImage = JalnoRen.SasControls.SearchImages.Images
        Me.txtDedEmpleeAnnualTotal.Size = New System.Drawing.Size(179, 22)
        Me.txtDedEmpleeAnnualTotal.SuDataControl = Me.dcDeductions
        Me.txtDedEmpleeAnnualTotal.TabIndex = 6
        Me.txtDedEmpleeAnnualTotal.TextBoxLocation = New System.Drawing.Point(75, 0)
        Me.txtDedEmpleeEndDate.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.DataOnly
        Me.txtDedEmpleeEndDate.DataFieldName = 872
        Me.txtDedEmpleeEndDate.DataTableName = 206
        Me.txtDedEmpleeEndDate.FieldSequence = CType(4, Short)
        Me.txtDedEmpleeEndDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDedEmpleeEndDate.LabelText = "End Date"
        Me.txtDedEmpleeEndDate.Location = New System.Drawing.Point(10, 70)
        Me.txtDedEmpleeEndDate.Name = "txtDedEmpleeEndDate"
        Me.txtDedEmpleeEndDate.RequiresAdditionalValidation = True
        Me.txtDedEmpleeEndDate.SasForm = Me
        Me.txtDedEmpleeEndDate.Size = New System.Drawing.Size(183, 23)
        Me.txtDedEmpleeEndDate.SuDataControl = Me.dcDeductions
        Me.txtDedEmpleeEndDate.TabIndex = 3
        Me.txtDedEmpleeEndDate.TextBoxLocation = New System.Drawing.Point(70, 0)
        Me.txtDedEmpleeStartDate.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.DataOnly
        Me.txtDedEmpleeStartDate.DataFieldName = 2042
        Me.txtDedEmpleeStartDate.DataTableName = 206
        Me.txtDedEmpleeStartDate.FieldSequence = CType(4, Short)
        Me.txtDedEmpleeStartDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDedEmpleeStartDate.LabelText = "Start Date"
        Me.txtDedEmpleeStartDate.Location = New System.Drawing.Point(10, 47)
        Me.txtDedEmpleeStartDate.Name = "txtDedEmpleeStartDate"
        Me.txtDedEmpleeStartDate.RequiresAdditionalValidation = True
        Me.txtDedEmpleeStartDate.SasForm = Me
        Me.txtDedEmpleeStartDate.Size = New System.Drawing.Size(183, 23)
        Me.txtDedEmpleeStartDate.SuDataControl = Me.dcDeductions
        Me.txtDedEmpleeStartDate.TabIndex = 2
        Me.txtDedEmpleeStartDate.TextBoxLocation = New System.Drawing.Point(70, 0)
        Me.txtDedEmpleeBalance.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.DataOnly
        Me.txtDedEmpleeBalance.DataFieldName = 220
        Me.txtDedEmpleeBalance.DataTableName = 206
        Me.txtDedEmpleeBalance.Editable = False
        Me.txtDedEmpleeBalance.EditType = JalnoRen.SasControls.EditTypes.RealNumber
        Me.txtDedEmpleeBalance.FieldSequence = CType(14, Short)
        Me.txtDedEmpleeBalance.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDedEmpleeBalance.LabelText = "Balance"
        Me.txtDedEmpleeBalance.Location = New System.Drawing.Point(225, 23)
        Me.txtDedEmpleeBalance.MaxLength = 14
        Me.txtDedEmpleeBalance.Name = "txtDedEmpleeBalance"
        Me.txtDedEmpleeBalance.SasForm = Me
        Me.txtDedEmpleeBalance.SearchImage = JalnoRen.SasControls.SearchImages.Images
        Me.txtDedEmpleeBalance.Size = New System.Drawing.Size(179, 22)
        Me.txtDedEmpleeBalance.SuDataControl = Me.dcDeductions
        Me.txtDedEmpleeBalance.TabIndex = 5
        Me.txtDedEmpleeBalance.TabStop = False
        Me.txtDedEmpleeBalance.TextBoxLocation = New System.Drawing.Point(75, 0)
        Me.txtDedEmpleeBalance.TextBoxReadOnly = True
        Me.chkDedEmpleeDeclining.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.DataOnly
        Appearance18.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance18.TextHAlignAsString = "Left"
        Appearance18.TextVAlignAsString = "Middle"
        Me.chkDedEmpleeDeclining.Appearance = Appearance18
        Me.chkDedEmpleeDeclining.DataFieldName = 635
        Me.chkDedEmpleeDeclining.DataTableName = 206
        Me.chkDedEmpleeDeclining.InSystemDataChangeFunctions = False
        Me.chkDedEmpleeDeclining.Location = New System.Drawing.Point(225, 3)
        Me.chkDedEmpleeDeclining.Name = "chkDedEmpleeDeclining"
        Me.chkDedEmpleeDeclining.Required = False
        Me.chkDedEmpleeDeclining.Size = New System.Drawing.Size(90, 20)
        Me.chkDedEmpleeDeclining.SuDataControl = Me.dcDeductions
        Me.chkDedEmpleeDeclining.TabIndex = 4
        Me.chkDedEmpleeDeclining.Text = "Declining"
        Me.chkDedEmpleeDeclining.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkDedEmpleeRegPPonly.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.DataOnly
        Appearance17.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance17.TextHAlignAsString = "Left"
        Appearance17.TextVAlignAsString = "Middle"
        Me.chkDedEmpleeRegPPonly.Appearance = Appearance17
        Me.chkDedEmpleeRegPPonly.DataFieldName = 1802
        Me.chkDedEmpleeRegPPonly.DataTableName = 206
        Me.chkDedEmpleeRegPPonly.InSystemDataChangeFunctions = False
        Me.chkDedEmpleeRegPPonly.Location = New System.Drawing.Point(225, 67)
    End Sub

End Class
