Partial Class frmPr941Base
    Inherits JalnoRen.GUI.frmPrMaint

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPr941Base))
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance28 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance29 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance27 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        '
        'txtPreparerFirm
        '
        Me.txtPreparerFirm.Location = New System.Drawing.Point(160, 1096)
        Me.txtPreparerFirm.MaxLength = 30
        Me.txtPreparerFirm.Name = "txtPreparerFirm"
        Me.txtPreparerFirm.SasForm = Me
        Me.txtPreparerFirm.Size = New System.Drawing.Size(426, 21)
        Me.txtPreparerFirm.SuDataControl = Me.dcMainDataControl
        Me.txtPreparerFirm.TabIndex = 29
        Me.txtPreparerFirm.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPreparerFirm.TextBoxLocation = New System.Drawing.Point(0, 0)
        '
        'txtPreparerName
        '
        Me.txtPreparerName.BackColor = System.Drawing.Color.White
        Me.txtPreparerName.DataFieldName = NortaNix.SU.Fields.f1660_PrepName
        Me.txtPreparerName.DataTableName = NortaNix.SU.Tables.tPrepare
        Me.txtPreparerName.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPreparerName.Location = New System.Drawing.Point(160, 1016)
        Me.txtPreparerName.MaxLength = 30
        Me.txtPreparerName.Name = "txtPreparerName"
        Me.txtPreparerName.SasForm = Me
        Me.txtPreparerName.Size = New System.Drawing.Size(426, 21)
        Me.txtPreparerName.SuDataControl = Me.dcMainDataControl
        Me.txtPreparerName.TabIndex = 28
        Me.txtPreparerName.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPreparerName.TextBoxLocation = New System.Drawing.Point(0, 0)
        '
        'chkPreparerSelfEmployed
        '
        Appearance1.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Me.chkPreparerSelfEmployed.Appearance = Appearance1
        Me.chkPreparerSelfEmployed.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkPreparerSelfEmployed.DataFieldName = NortaNix.SU.Fields.f1663_PrepSelfEmp
        Me.chkPreparerSelfEmployed.DataTableName = NortaNix.SU.Tables.tPrepare
        Me.chkPreparerSelfEmployed.InSystemDataChangeFunctions = False
        Me.chkPreparerSelfEmployed.Location = New System.Drawing.Point(868, 985)
        Me.chkPreparerSelfEmployed.Name = "chkPreparerSelfEmployed"
        Me.chkPreparerSelfEmployed.Size = New System.Drawing.Size(21, 21)
        Me.chkPreparerSelfEmployed.SuDataControl = Me.dcMainDataControl
        Me.chkPreparerSelfEmployed.TabIndex = 27
        '
        'txtSignatureDate
        '
        Me.txtSignatureDate.BackColor = System.Drawing.SystemColors.Window
        Me.txtSignatureDate.DataFieldName = NortaNix.SU.Fields.f1980_SigDate
        Me.txtSignatureDate.DataTableName = NortaNix.SU.Tables.tPrepare
        Me.txtSignatureDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtSignatureDate.Location = New System.Drawing.Point(208, 947)
        Me.txtSignatureDate.Name = "txtSignatureDate"
        Me.txtSignatureDate.SasForm = Me
        Me.txtSignatureDate.Size = New System.Drawing.Size(127, 19)
        Me.txtSignatureDate.SuDataControl = Me.dcMainDataControl
        Me.txtSignatureDate.TabIndex = 25
        Me.txtSignatureDate.TextBoxLocation = New System.Drawing.Point(0, 0)
        '
        'txtSignaturePhone
        '
        Me.txtSignaturePhone.BackColor = System.Drawing.Color.White
        Me.txtSignaturePhone.DataFieldName = NortaNix.SU.Fields.f1992_SignPhone
        Me.txtSignaturePhone.DataTableName = NortaNix.SU.Tables.tPrepare
        Me.txtSignaturePhone.EditType = JalnoRen.SasControls.EditTypes.PhoneNumber
        Me.txtSignaturePhone.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtSignaturePhone.Location = New System.Drawing.Point(724, 947)
        Me.txtSignaturePhone.MaxLength = 12
        Me.txtSignaturePhone.Name = "txtSignaturePhone"
        Me.txtSignaturePhone.SasForm = Me
        Me.txtSignaturePhone.Size = New System.Drawing.Size(175, 21)
        Me.txtSignaturePhone.SuDataControl = Me.dcMainDataControl
        Me.txtSignaturePhone.TabIndex = 26
        Me.txtSignaturePhone.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSignaturePhone.TextBoxLocation = New System.Drawing.Point(0, 0)
        '
        'txtSignatureTitle
        '
        Me.txtSignatureTitle.BackColor = System.Drawing.Color.White
        Me.txtSignatureTitle.DataFieldName = NortaNix.SU.Fields.f1993_SignTitle
        Me.txtSignatureTitle.DataTableName = NortaNix.SU.Tables.tPrepare
        Me.txtSignatureTitle.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtSignatureTitle.Location = New System.Drawing.Point(676, 896)
        Me.txtSignatureTitle.MaxLength = 20
        Me.txtSignatureTitle.Name = "txtSignatureTitle"
        Me.txtSignatureTitle.SasForm = Me
        Me.txtSignatureTitle.Size = New System.Drawing.Size(223, 21)
        Me.txtSignatureTitle.SuDataControl = Me.dcMainDataControl
        Me.txtSignatureTitle.TabIndex = 24
        Me.txtSignatureTitle.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSignatureTitle.TextBoxLocation = New System.Drawing.Point(0, 0)
        '
        'txtSignatureName
        '
        Me.txtSignatureName.BackColor = System.Drawing.Color.White
        Me.txtSignatureName.DataFieldName = NortaNix.SU.Fields.f1991_SignName
        Me.txtSignatureName.DataTableName = NortaNix.SU.Tables.tPrepare
        Me.txtSignatureName.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtSignatureName.Location = New System.Drawing.Point(676, 855)
        Me.txtSignatureName.MaxLength = 20
        Me.txtSignatureName.Name = "txtSignatureName"
        Me.txtSignatureName.SasForm = Me
        Me.txtSignatureName.Size = New System.Drawing.Size(223, 21)
        Me.txtSignatureName.SuDataControl = Me.dcMainDataControl
        Me.txtSignatureName.TabIndex = 23
        Me.txtSignatureName.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSignatureName.TextBoxLocation = New System.Drawing.Point(0, 0)
        '
        'txtDesigneePin5
        '
        Me.txtDesigneePin5.AllowComma = False
        Me.txtDesigneePin5.AllowDecimals = False
        Me.txtDesigneePin5.AllowNegatives = False
        Me.txtDesigneePin5.BackColor = System.Drawing.Color.White
        Me.txtDesigneePin5.EditType = JalnoRen.SasControls.EditTypes.NonNegativeDouble
        Me.txtDesigneePin5.IgnoreEdit = True
        Me.txtDesigneePin5.IgnoreSave = True
        Me.txtDesigneePin5.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDesigneePin5.Location = New System.Drawing.Point(820, 716)
        Me.txtDesigneePin5.MaxLength = 1
        Me.txtDesigneePin5.Name = "txtDesigneePin5"
        Me.txtDesigneePin5.SasForm = Me
        Me.txtDesigneePin5.Size = New System.Drawing.Size(21, 20)
        Me.txtDesigneePin5.SuDataControl = Me.dcMainDataControl
        Me.txtDesigneePin5.TabIndex = 21
        Me.txtDesigneePin5.TabStop = False
        Me.txtDesigneePin5.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDesigneePin5.TextBoxLocation = New System.Drawing.Point(0, 0)
        Me.txtDesigneePin5.TextTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtDesigneePin4
        '
        Me.txtDesigneePin4.AllowComma = False
        Me.txtDesigneePin4.AllowDecimals = False
        Me.txtDesigneePin4.AllowNegatives = False
        Me.txtDesigneePin4.BackColor = System.Drawing.Color.White
        Me.txtDesigneePin4.EditType = JalnoRen.SasControls.EditTypes.NonNegativeDouble
        Me.txtDesigneePin4.IgnoreEdit = True
        Me.txtDesigneePin4.IgnoreSave = True
        Me.txtDesigneePin4.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDesigneePin4.Location = New System.Drawing.Point(784, 716)
        Me.txtDesigneePin4.MaxLength = 1
        Me.txtDesigneePin4.Name = "txtDesigneePin4"
        Me.txtDesigneePin4.SasForm = Me
        Me.txtDesigneePin4.Size = New System.Drawing.Size(21, 20)
        Me.txtDesigneePin4.SuDataControl = Me.dcMainDataControl
        Me.txtDesigneePin4.TabIndex = 20
        Me.txtDesigneePin4.TabStop = False
        Me.txtDesigneePin4.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDesigneePin4.TextBoxLocation = New System.Drawing.Point(0, 0)
        Me.txtDesigneePin4.TextTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtDesigneePin3
        '
        Me.txtDesigneePin3.AllowComma = False
        Me.txtDesigneePin3.AllowDecimals = False
        Me.txtDesigneePin3.AllowNegatives = False
        Me.txtDesigneePin3.BackColor = System.Drawing.Color.White
        Me.txtDesigneePin3.EditType = JalnoRen.SasControls.EditTypes.NonNegativeDouble
        Me.txtDesigneePin3.IgnoreEdit = True
        Me.txtDesigneePin3.IgnoreSave = True
        Me.txtDesigneePin3.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDesigneePin3.Location = New System.Drawing.Point(748, 716)
        Me.txtDesigneePin3.MaxLength = 1
        Me.txtDesigneePin3.Name = "txtDesigneePin3"
        Me.txtDesigneePin3.SasForm = Me
        Me.txtDesigneePin3.Size = New System.Drawing.Size(21, 20)
        Me.txtDesigneePin3.SuDataControl = Me.dcMainDataControl
        Me.txtDesigneePin3.TabIndex = 19
        Me.txtDesigneePin3.TabStop = False
        Me.txtDesigneePin3.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDesigneePin3.TextBoxLocation = New System.Drawing.Point(0, 0)
        Me.txtDesigneePin3.TextTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtDesigneePin2
        '
        Me.txtDesigneePin2.AllowComma = False
        Me.txtDesigneePin2.AllowDecimals = False
        Me.txtDesigneePin2.AllowNegatives = False
        Me.txtDesigneePin2.BackColor = System.Drawing.Color.White
        Me.txtDesigneePin2.EditType = JalnoRen.SasControls.EditTypes.NonNegativeDouble
        Me.txtDesigneePin2.IgnoreEdit = True
        Me.txtDesigneePin2.IgnoreSave = True
        Me.txtDesigneePin2.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDesigneePin2.Location = New System.Drawing.Point(712, 716)
        Me.txtDesigneePin2.MaxLength = 1
        Me.txtDesigneePin2.Name = "txtDesigneePin2"
        Me.txtDesigneePin2.SasForm = Me
        Me.txtDesigneePin2.Size = New System.Drawing.Size(21, 20)
        Me.txtDesigneePin2.SuDataControl = Me.dcMainDataControl
        Me.txtDesigneePin2.TabIndex = 18
        Me.txtDesigneePin2.TabStop = False
        Me.txtDesigneePin2.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDesigneePin2.TextBoxLocation = New System.Drawing.Point(0, 0)
        Me.txtDesigneePin2.TextTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtDesigneePin1
        '
        Me.txtDesigneePin1.AllowComma = False
        Me.txtDesigneePin1.AllowDecimals = False
        Me.txtDesigneePin1.AllowNegatives = False
        Me.txtDesigneePin1.BackColor = System.Drawing.Color.White
        Me.txtDesigneePin1.EditType = JalnoRen.SasControls.EditTypes.NonNegativeDouble
        Me.txtDesigneePin1.IgnoreEdit = True
        Me.txtDesigneePin1.IgnoreSave = True
        Me.txtDesigneePin1.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDesigneePin1.Location = New System.Drawing.Point(676, 716)
        Me.txtDesigneePin1.MaxLength = 1
        Me.txtDesigneePin1.Name = "txtDesigneePin1"
        Me.txtDesigneePin1.SasForm = Me
        Me.txtDesigneePin1.Size = New System.Drawing.Size(21, 20)
        Me.txtDesigneePin1.SuDataControl = Me.dcMainDataControl
        Me.txtDesigneePin1.TabIndex = 17
        Me.txtDesigneePin1.TabStop = False
        Me.txtDesigneePin1.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDesigneePin1.TextBoxLocation = New System.Drawing.Point(0, 0)
        Me.txtDesigneePin1.TextTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtDesigneePhone
        '
        Me.txtDesigneePhone.BackColor = System.Drawing.Color.White
        Me.txtDesigneePhone.DataFieldName = NortaNix.SU.Fields.f710_DesPhone
        Me.txtDesigneePhone.DataTableName = NortaNix.SU.Tables.tPrepare
        Me.txtDesigneePhone.EditType = JalnoRen.SasControls.EditTypes.PhoneNumber
        Me.txtDesigneePhone.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDesigneePhone.Location = New System.Drawing.Point(724, 678)
        Me.txtDesigneePhone.MaxLength = 12
        Me.txtDesigneePhone.Name = "txtDesigneePhone"
        Me.txtDesigneePhone.SasForm = Me
        Me.txtDesigneePhone.Size = New System.Drawing.Size(175, 21)
        Me.txtDesigneePhone.SuDataControl = Me.dcMainDataControl
        Me.txtDesigneePhone.TabIndex = 16
        Me.txtDesigneePhone.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDesigneePhone.TextBoxLocation = New System.Drawing.Point(0, 0)
        '
        'txtDesigneeName
        '
        Me.txtDesigneeName.BackColor = System.Drawing.Color.White
        Me.txtDesigneeName.DataFieldName = NortaNix.SU.Fields.f709_DesName
        Me.txtDesigneeName.DataTableName = NortaNix.SU.Tables.tPrepare
        Me.txtDesigneeName.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDesigneeName.Location = New System.Drawing.Point(388, 678)
        Me.txtDesigneeName.MaxLength = 30
        Me.txtDesigneeName.Name = "txtDesigneeName"
        Me.txtDesigneeName.SasForm = Me
        Me.txtDesigneeName.Size = New System.Drawing.Size(285, 21)
        Me.txtDesigneeName.SuDataControl = Me.dcMainDataControl
        Me.txtDesigneeName.TabIndex = 15
        Me.txtDesigneeName.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDesigneeName.TextBoxLocation = New System.Drawing.Point(0, 0)
        '
        'chkNoDesignee
        '
        Appearance3.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Me.chkNoDesignee.Appearance = Appearance3
        Me.chkNoDesignee.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkNoDesignee.DataFieldName = NortaNix.SU.Fields.f1401_NoDesignee
        Me.chkNoDesignee.DataTableName = NortaNix.SU.Tables.tPrepare
        Me.chkNoDesignee.InSystemDataChangeFunctions = False
        Me.chkNoDesignee.Location = New System.Drawing.Point(62, 745)
        Me.chkNoDesignee.Name = "chkNoDesignee"
        Me.chkNoDesignee.Size = New System.Drawing.Size(21, 24)
        Me.chkNoDesignee.SuDataControl = Me.dcMainDataControl
        Me.chkNoDesignee.TabIndex = 22
        Me.chkNoDesignee.TabStop = False
        '
        'chkAllowDesignee
        '
        Appearance4.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Me.chkAllowDesignee.Appearance = Appearance4
        Me.chkAllowDesignee.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkAllowDesignee.DataFieldName = NortaNix.SU.Fields.f107_Allow
        Me.chkAllowDesignee.DataTableName = NortaNix.SU.Tables.tPrepare
        Me.chkAllowDesignee.InSystemDataChangeFunctions = False
        Me.chkAllowDesignee.Location = New System.Drawing.Point(62, 678)
        Me.chkAllowDesignee.Name = "chkAllowDesignee"
        Me.chkAllowDesignee.Size = New System.Drawing.Size(21, 24)
        Me.chkAllowDesignee.SuDataControl = Me.dcMainDataControl
        Me.chkAllowDesignee.TabIndex = 14
        Me.chkAllowDesignee.TabStop = False
        '
        'txtFinalWageDate
        '
        Me.txtFinalWageDate.BackColor = System.Drawing.SystemColors.Window
        Me.txtFinalWageDate.DataFieldName = NortaNix.SU.Fields.f991_FinalWagesPaidDate
        Me.txtFinalWageDate.DataTableName = NortaNix.SU.Tables.tPrepare
        Me.txtFinalWageDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFinalWageDate.Location = New System.Drawing.Point(304, 546)
        Me.txtFinalWageDate.Name = "txtFinalWageDate"
        Me.txtFinalWageDate.SasForm = Me
        Me.txtFinalWageDate.Size = New System.Drawing.Size(127, 19)
        Me.txtFinalWageDate.SuDataControl = Me.dcMainDataControl
        Me.txtFinalWageDate.TabIndex = 12
        Me.txtFinalWageDate.TextBoxLocation = New System.Drawing.Point(0, 0)
        '
        'chkSeasonalEmployer
        '
        Appearance5.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Me.chkSeasonalEmployer.Appearance = Appearance5
        Me.chkSeasonalEmployer.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkSeasonalEmployer.DataFieldName = NortaNix.SU.Fields.f1930_IsSeaso
        Me.chkSeasonalEmployer.DataTableName = NortaNix.SU.Tables.tPrepare
        Me.chkSeasonalEmployer.InSystemDataChangeFunctions = False
        Me.chkSeasonalEmployer.Location = New System.Drawing.Point(760, 582)
        Me.chkSeasonalEmployer.Name = "chkSeasonalEmployer"
        Me.chkSeasonalEmployer.Size = New System.Drawing.Size(21, 21)
        Me.chkSeasonalEmployer.SuDataControl = Me.dcMainDataControl
        Me.chkSeasonalEmployer.TabIndex = 13
        '
        'chkBusinessClosed
        '
        Appearance28.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Me.chkBusinessClosed.Appearance = Appearance28
        Me.chkBusinessClosed.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkBusinessClosed.DataFieldName = NortaNix.SU.Fields.f330_Closed
        Me.chkBusinessClosed.DataTableName = NortaNix.SU.Tables.tPrepare
        Me.chkBusinessClosed.InSystemDataChangeFunctions = False
        Me.chkBusinessClosed.Location = New System.Drawing.Point(760, 511)
        Me.chkBusinessClosed.Name = "chkBusinessClosed"
        Me.chkBusinessClosed.Size = New System.Drawing.Size(21, 24)
        Me.chkBusinessClosed.SuDataControl = Me.dcMainDataControl
        Me.chkBusinessClosed.TabIndex = 11
        '
        'txtNamePage2
        '
        Me.txtNamePage2.BackColor = System.Drawing.Color.White
        Me.txtNamePage2.DataFieldName = NortaNix.SU.Fields.FIELD861
        Me.txtNamePage2.DataTableName = NortaNix.SU.Tables.tPrepare
        Me.txtNamePage2.IgnoreSave = True
        Me.txtNamePage2.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtNamePage2.Location = New System.Drawing.Point(21, 38)
        Me.txtNamePage2.Name = "txtNamePage2"
        Me.txtNamePage2.SasForm = Me
        Me.txtNamePage2.Size = New System.Drawing.Size(590, 24)
        Me.txtNamePage2.SuDataControl = Me.dcMainDataControl
        Me.txtNamePage2.TabIndex = 0
        Me.txtNamePage2.TabStop = False
        Me.txtNamePage2.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtNamePage2.TextBoxLocation = New System.Drawing.Point(0, 0)
        Me.txtNamePage2.TextBoxReadOnly = True
        '
        'txtEIN
        '
        Me.txtEIN.BackColor = System.Drawing.Color.White
        Me.txtEIN.DataFieldName = NortaNix.SU.Fields.FIELD860
        Me.txtEIN.DataTableName = NortaNix.SU.Tables.tPrepare
        Me.txtEIN.IgnoreSave = True
        Me.txtEIN.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEIN.Location = New System.Drawing.Point(617, 38)
        Me.txtEIN.Name = "txtEIN"
        Me.txtEIN.SasForm = Me
        Me.txtEIN.Size = New System.Drawing.Size(294, 24)
        Me.txtEIN.SuDataControl = Me.dcMainDataControl
        Me.txtEIN.TabIndex = 1
        Me.txtEIN.TabStop = False
        Me.txtEIN.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtEIN.TextBoxLocation = New System.Drawing.Point(0, 0)
        Me.txtEIN.TextBoxReadOnly = True
        '
        'txtTotalLiability
        '
        Me.txtTotalLiability.AllowNegatives = False
        Me.txtTotalLiability.BackColor = System.Drawing.Color.White
        Me.txtTotalLiability.DataFieldName = NortaNix.SU.Fields.f2230_TFTaxesLiab
        Me.txtTotalLiability.DataTableName = NortaNix.SU.Tables.tPrepare
        Me.txtTotalLiability.EditType = JalnoRen.SasControls.EditTypes.NonNegativeDouble
        Me.txtTotalLiability.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtTotalLiability.Location = New System.Drawing.Point(353, 405)
        Me.txtTotalLiability.MaxLength = 14
        Me.txtTotalLiability.Name = "txtTotalLiability"
        Me.txtTotalLiability.SasForm = Me
        Me.txtTotalLiability.Size = New System.Drawing.Size(207, 21)
        Me.txtTotalLiability.SuDataControl = Me.dcMainDataControl
        Me.txtTotalLiability.TabIndex = 9
        Me.txtTotalLiability.TabStop = False
        Me.txtTotalLiability.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTotalLiability.TextBoxLocation = New System.Drawing.Point(0, 0)
        Me.txtTotalLiability.TextBoxReadOnly = True
        '
        'txtMonth3
        '
        Me.txtMonth3.AllowNegatives = False
        Me.txtMonth3.BackColor = System.Drawing.Color.White
        Me.txtMonth3.DataFieldName = NortaNix.SU.Fields.f1354_Month3
        Me.txtMonth3.DataTableName = NortaNix.SU.Tables.tPrepare
        Me.txtMonth3.EditType = JalnoRen.SasControls.EditTypes.NonNegativeDouble
        Me.txtMonth3.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtMonth3.Location = New System.Drawing.Point(353, 368)
        Me.txtMonth3.MaxLength = 14
        Me.txtMonth3.Name = "txtMonth3"
        Me.txtMonth3.SasForm = Me
        Me.txtMonth3.Size = New System.Drawing.Size(207, 21)
        Me.txtMonth3.SuDataControl = Me.dcMainDataControl
        Me.txtMonth3.TabIndex = 8
        Me.txtMonth3.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtMonth3.TextBoxLocation = New System.Drawing.Point(0, 0)
        '
        'txtMonth2
        '
        Me.txtMonth2.AllowNegatives = False
        Me.txtMonth2.BackColor = System.Drawing.Color.White
        Me.txtMonth2.DataFieldName = NortaNix.SU.Fields.f1353_Month2
        Me.txtMonth2.DataTableName = NortaNix.SU.Tables.tPrepare
        Me.txtMonth2.EditType = JalnoRen.SasControls.EditTypes.NonNegativeDouble
        Me.txtMonth2.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtMonth2.Location = New System.Drawing.Point(353, 331)
        Me.txtMonth2.MaxLength = 14
        Me.txtMonth2.Name = "txtMonth2"
        Me.txtMonth2.SasForm = Me
        Me.txtMonth2.Size = New System.Drawing.Size(207, 21)
        Me.txtMonth2.SuDataControl = Me.dcMainDataControl
        Me.txtMonth2.TabIndex = 7
        Me.txtMonth2.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtMonth2.TextBoxLocation = New System.Drawing.Point(0, 0)
        '
        'txtMonth1
        '
        Me.txtMonth1.AllowNegatives = False
        Me.txtMonth1.BackColor = System.Drawing.Color.White
        Me.txtMonth1.DataFieldName = NortaNix.SU.Fields.f1352_Month1
        Me.txtMonth1.DataTableName = NortaNix.SU.Tables.tPrepare
        Me.txtMonth1.EditType = JalnoRen.SasControls.EditTypes.NonNegativeDouble
        Me.txtMonth1.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtMonth1.Location = New System.Drawing.Point(353, 294)
        Me.txtMonth1.MaxLength = 14
        Me.txtMonth1.Name = "txtMonth1"
        Me.txtMonth1.SasForm = Me
        Me.txtMonth1.Size = New System.Drawing.Size(207, 21)
        Me.txtMonth1.SuDataControl = Me.dcMainDataControl
        Me.txtMonth1.TabIndex = 6
        Me.txtMonth1.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtMonth1.TextBoxLocation = New System.Drawing.Point(0, 0)
        '
        'chkSemiWeekly
        '
        Appearance29.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Me.chkSemiWeekly.Appearance = Appearance29
        Me.chkSemiWeekly.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkSemiWeekly.DataFieldName = NortaNix.SU.Fields.f1950_DepSchedMon
        Me.chkSemiWeekly.DataTableName = NortaNix.SU.Tables.tPrepare
        Me.chkSemiWeekly.InSystemDataChangeFunctions = False
        Me.chkSemiWeekly.Location = New System.Drawing.Point(146, 428)
        Me.chkSemiWeekly.Name = "chkSemiWeekly"
        Me.chkSemiWeekly.Size = New System.Drawing.Size(21, 24)
        Me.chkSemiWeekly.SuDataControl = Me.dcMainDataControl
        Me.chkSemiWeekly.TabIndex = 10
        '
        'chkMonthly
        '
        Appearance2.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Me.chkMonthly.Appearance = Appearance2
        Me.chkMonthly.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkMonthly.DataFieldName = NortaNix.SU.Fields.f1358_Monthly
        Me.chkMonthly.DataTableName = NortaNix.SU.Tables.tPrepare
        Me.chkMonthly.InSystemDataChangeFunctions = False
        Me.chkMonthly.Location = New System.Drawing.Point(146, 243)
        Me.chkMonthly.Name = "chkMonthly"
        Me.chkMonthly.Size = New System.Drawing.Size(21, 24)
        Me.chkMonthly.SuDataControl = Me.dcMainDataControl
        Me.chkMonthly.TabIndex = 5
        '
        'chkLessThan2500
        '
        Appearance27.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Me.chkLessThan2500.Appearance = Appearance27
        Me.chkLessThan2500.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkLessThan2500.DataFieldName = NortaNix.SU.Fields.f1262_NotExceed2500
        Me.chkLessThan2500.DataTableName = NortaNix.SU.Tables.tPrepare
        Me.chkLessThan2500.InSystemDataChangeFunctions = False
        Me.chkLessThan2500.Location = New System.Drawing.Point(146, 178)
        Me.chkLessThan2500.Name = "chkLessThan2500"
        Me.chkLessThan2500.Size = New System.Drawing.Size(21, 24)
        Me.chkLessThan2500.SuDataControl = Me.dcMainDataControl
        Me.chkLessThan2500.TabIndex = 4
        '
        'picPage2
        '
        Me.picPage2.BackgroundImage = CType(resources.GetObject("picPage2.BackgroundImage"), System.Drawing.Image)
        Me.picPage2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.picPage2.Location = New System.Drawing.Point(0, 0)
        Me.picPage2.Name = "picPage2"
        Me.picPage2.Size = New System.Drawing.Size(931, 1226)
        Me.picPage2.TabIndex = 0
        Me.picPage2.TabStop = False
        '
        'tpScheduleB
        '
        Me.tpScheduleB.Controls.Add(Me.panScheduleB)
        Me.tpScheduleB.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpScheduleB.Name = "tpScheduleB"
        Me.tpScheduleB.Size = New System.Drawing.Size(960, 599)
        '
        'panScheduleB
        '
        Me.panScheduleB.AutoScroll = True
        Me.panScheduleB.Controls.Add(Me.txtTotal)
        Me.panScheduleB.Controls.Add(Me.txtTotalC)
        Me.panScheduleB.Controls.Add(Me.txtC24)
        Me.panScheduleB.Controls.Add(Me.txtC16)
        Me.panScheduleB.Controls.Add(Me.txtC8)
        Me.panScheduleB.Controls.Add(Me.txtC31)
        Me.panScheduleB.Controls.Add(Me.txtC23)
        Me.panScheduleB.Controls.Add(Me.txtC15)
        Me.panScheduleB.Controls.Add(Me.txtC7)
        Me.panScheduleB.Controls.Add(Me.txtC30)
        Me.panScheduleB.Controls.Add(Me.txtC22)
        Me.panScheduleB.Controls.Add(Me.txtC14)
        Me.panScheduleB.Controls.Add(Me.txtC6)
        Me.panScheduleB.Controls.Add(Me.txtC29)
        Me.panScheduleB.Controls.Add(Me.txtC21)
        Me.panScheduleB.Controls.Add(Me.txtC13)
        Me.panScheduleB.Controls.Add(Me.txtC5)
        Me.panScheduleB.Controls.Add(Me.txtC28)
        Me.panScheduleB.Controls.Add(Me.txtC20)
        Me.panScheduleB.Controls.Add(Me.txtC12)
        Me.panScheduleB.Controls.Add(Me.txtC4)
        Me.panScheduleB.Controls.Add(Me.txtC27)
        Me.panScheduleB.Controls.Add(Me.txtC19)
        Me.panScheduleB.Controls.Add(Me.txtC11)
        Me.panScheduleB.Controls.Add(Me.txtC3)
        Me.panScheduleB.Controls.Add(Me.txtC26)
        Me.panScheduleB.Controls.Add(Me.txtC18)
        Me.panScheduleB.Controls.Add(Me.txtC10)
        Me.panScheduleB.Controls.Add(Me.txtC2)
        Me.panScheduleB.Controls.Add(Me.txtC25)
        Me.panScheduleB.Controls.Add(Me.txtC17)
        Me.panScheduleB.Controls.Add(Me.txtC9)
        Me.panScheduleB.Controls.Add(Me.txtC1)
        Me.panScheduleB.Controls.Add(Me.txtTotalB)
        Me.panScheduleB.Controls.Add(Me.txtB24)
        Me.panScheduleB.Controls.Add(Me.txtB16)
        Me.panScheduleB.Controls.Add(Me.txtB8)
        Me.panScheduleB.Controls.Add(Me.txtB31)
        Me.panScheduleB.Controls.Add(Me.txtB23)
        Me.panScheduleB.Controls.Add(Me.txtB15)
        Me.panScheduleB.Controls.Add(Me.txtB7)
        Me.panScheduleB.Controls.Add(Me.txtB30)
        Me.panScheduleB.Controls.Add(Me.txtB22)
        Me.panScheduleB.Controls.Add(Me.txtB14)
        Me.panScheduleB.Controls.Add(Me.txtB6)
        Me.panScheduleB.Controls.Add(Me.txtB29)
        Me.panScheduleB.Controls.Add(Me.txtB21)
        Me.panScheduleB.Controls.Add(Me.txtB13)
        Me.panScheduleB.Controls.Add(Me.txtB5)
        Me.panScheduleB.Controls.Add(Me.txtB28)
        Me.panScheduleB.Controls.Add(Me.txtB20)
        Me.panScheduleB.Controls.Add(Me.txtB12)
        Me.panScheduleB.Controls.Add(Me.txtB4)
        Me.panScheduleB.Controls.Add(Me.txtB27)
        Me.panScheduleB.Controls.Add(Me.txtB19)
        Me.panScheduleB.Controls.Add(Me.txtB11)
        Me.panScheduleB.Controls.Add(Me.txtB3)
        Me.panScheduleB.Controls.Add(Me.txtB26)
        Me.panScheduleB.Controls.Add(Me.txtB18)
        Me.panScheduleB.Controls.Add(Me.txtB10)
        Me.panScheduleB.Controls.Add(Me.txtB2)
        Me.panScheduleB.Controls.Add(Me.txtB25)
        Me.panScheduleB.Controls.Add(Me.txtB17)
        Me.panScheduleB.Controls.Add(Me.txtB9)
        Me.panScheduleB.Controls.Add(Me.txtB1)
        Me.panScheduleB.Controls.Add(Me.txtTotalA)
        Me.panScheduleB.Controls.Add(Me.txtA24)
        Me.panScheduleB.Controls.Add(Me.txtA16)
        Me.panScheduleB.Controls.Add(Me.txtA8)
        Me.panScheduleB.Controls.Add(Me.txtA31)
        Me.panScheduleB.Controls.Add(Me.txtA23)
        Me.panScheduleB.Controls.Add(Me.txtA15)
        Me.panScheduleB.Controls.Add(Me.txtA7)
        Me.panScheduleB.Controls.Add(Me.txtA30)
        Me.panScheduleB.Controls.Add(Me.txtA22)
        Me.panScheduleB.Controls.Add(Me.txtA14)
        Me.panScheduleB.Controls.Add(Me.txtA6)
        Me.panScheduleB.Controls.Add(Me.txtA29)
        Me.panScheduleB.Controls.Add(Me.txtA21)
        Me.panScheduleB.Controls.Add(Me.txtA13)
        Me.panScheduleB.Controls.Add(Me.txtA5)
        Me.panScheduleB.Controls.Add(Me.txtA28)
        Me.panScheduleB.Controls.Add(Me.txtA20)
        Me.panScheduleB.Controls.Add(Me.txtA12)
        Me.panScheduleB.Controls.Add(Me.txtA4)
        Me.panScheduleB.Controls.Add(Me.txtA27)
        Me.panScheduleB.Controls.Add(Me.txtA19)
        Me.panScheduleB.Controls.Add(Me.txtA11)
        Me.panScheduleB.Controls.Add(Me.txtA3)
        Me.panScheduleB.Controls.Add(Me.txtA26)
        Me.panScheduleB.Controls.Add(Me.txtA18)
        Me.panScheduleB.Controls.Add(Me.txtA10)
        Me.panScheduleB.Controls.Add(Me.txtA2)
        Me.panScheduleB.Controls.Add(Me.txtA25)
        Me.panScheduleB.Controls.Add(Me.txtA17)
        Me.panScheduleB.Controls.Add(Me.txtA9)
        Me.panScheduleB.Controls.Add(Me.txtA1)
        Me.panScheduleB.Controls.Add(Me.txtYear4)
        Me.panScheduleB.Controls.Add(Me.txtYear3)
        Me.panScheduleB.Controls.Add(Me.txtYear2)
        Me.panScheduleB.Controls.Add(Me.txtYear1)
        Me.panScheduleB.Controls.Add(Me.txtSBEIN9)
        Me.panScheduleB.Controls.Add(Me.txtSBEIN8)
        Me.panScheduleB.Controls.Add(Me.txtSBEIN7)
        Me.panScheduleB.Controls.Add(Me.txtSBEIN6)
        Me.panScheduleB.Controls.Add(Me.txtSBEIN5)
        Me.panScheduleB.Controls.Add(Me.txtSBEIN4)
        Me.panScheduleB.Controls.Add(Me.txtSBEIN3)
        Me.panScheduleB.Controls.Add(Me.txtSBEIN2)
        Me.panScheduleB.Controls.Add(Me.txtSBEIN1)
        Me.panScheduleB.Controls.Add(Me.chkSB4)
        Me.panScheduleB.Controls.Add(Me.chkSB3)
        Me.panScheduleB.Controls.Add(Me.chkSB2)
        Me.panScheduleB.Controls.Add(Me.chkSB1)
        Me.panScheduleB.Controls.Add(Me.txtSBName)
        Me.panScheduleB.Controls.Add(Me.picScheduleB)
        Me.panScheduleB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panScheduleB.Location = New System.Drawing.Point(0, 0)
        Me.panScheduleB.Name = "panScheduleB"
        Me.panScheduleB.Size = New System.Drawing.Size(960, 599)
        Me.panScheduleB.TabIndex = 0
        '
        'txtTotal
        '
        Me.txtTotal.BackColor = System.Drawing.Color.White
        Me.txtTotal.DataFieldName = NortaNix.SU.Fields.f2219_FT2Total
        Me.txtTotal.DataTableName = NortaNix.SU.Tables.tPrepare
        Me.txtTotal.EditType = JalnoRen.SasControls.EditTypes.NonNegativeDouble
        Me.txtTotal.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtTotal.Location = New System.Drawing.Point(699, 1321)
        Me.txtTotal.MaxLength = 14
        Me.txtTotal.Name = "txtTotal"
        Me.txtTotal.SasForm = Me
        Me.txtTotal.Size = New System.Drawing.Size(202, 26)
        Me.txtTotal.SuDataControl = Me.dcMainDataControl

    End Sub
End Class
