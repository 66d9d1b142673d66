Imports JalnoRen.SasControls

Partial Class frmPr941Base
    Inherits JalnoRen.GUI.frmPrMaint

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        Dim resources As New System.ComponentModel.ComponentResourceManager(GetType(frmPr941Base))
        Dim CheckBoxAppearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim CheckBoxAppearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim CheckBoxAppearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim CheckBoxAppearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        '
        'txtBox5bCalc
        '
        Me.txtBox5bCalc.TabIndex = 25
        Me.txtBox5bCalc.TabStop = False
        Me.txtBox5bCalc.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBox5bCalc.TextBoxLocation = New System.Drawing.Point(0, 0)
        Me.txtBox5bCalc.TextBoxReadOnly = True
        '
        'txtBox5aCalc
        '
        Me.txtBox5aCalc.AllowNegatives = False
        Me.txtBox5aCalc.BackColor = System.Drawing.Color.White
        Me.txtBox5aCalc.DataFieldName = NortaNix.SU.Fields.PR941D5ACalculated
        Me.txtBox5aCalc.DataTableName = NortaNix.SU.Tables.PR941D_sas
        Me.txtBox5aCalc.EditType = JalnoRen.SasControls.EditTypes.Numeric
        Me.txtBox5aCalc.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtBox5aCalc.Location = New System.Drawing.Point(518, 476)
        Me.txtBox5aCalc.MaxLength = 14
        Me.txtBox5aCalc.Name = "txtBox5aCalc"
        Me.txtBox5aCalc.SasForm = Me
        Me.txtBox5aCalc.Size = New System.Drawing.Size(145, 21)
        Me.txtBox5aCalc.SuDataControl = Me.dcMainDataControl
        Me.txtBox5aCalc.TabIndex = 23
        Me.txtBox5aCalc.TabStop = False
        Me.txtBox5aCalc.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBox5aCalc.TextBoxLocation = New System.Drawing.Point(0, 0)
        Me.txtBox5aCalc.TextBoxReadOnly = True
        '
        'txtBox5cAmount
        '
        Me.txtBox5cAmount.AllowNegatives = False
        Me.txtBox5cAmount.BackColor = System.Drawing.Color.White
        Me.txtBox5cAmount.DataFieldName = NortaNix.SU.Fields.PR941D5CAmount
        Me.txtBox5cAmount.DataTableName = NortaNix.SU.Tables.PR941D_sas
        Me.txtBox5cAmount.EditType = JalnoRen.SasControls.EditTypes.Numeric
        Me.txtBox5cAmount.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtBox5cAmount.Location = New System.Drawing.Point(291, 536)
        Me.txtBox5cAmount.MaxLength = 14
        Me.txtBox5cAmount.Name = "txtBox5cAmount"
        Me.txtBox5cAmount.SasForm = Me
        Me.txtBox5cAmount.Size = New System.Drawing.Size(145, 21)
        Me.txtBox5cAmount.SuDataControl = Me.dcMainDataControl
        Me.txtBox5cAmount.TabIndex = 26
        Me.txtBox5cAmount.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBox5cAmount.TextBoxLocation = New System.Drawing.Point(0, 0)
        '
        'txtBox5bAmount
        '
        Me.txtBox5bAmount.AllowNegatives = False
        Me.txtBox5bAmount.BackColor = System.Drawing.Color.White
        Me.txtBox5bAmount.DataFieldName = NortaNix.SU.Fields.PR941D5BAmount
        Me.txtBox5bAmount.DataTableName = NortaNix.SU.Tables.PR941D_sas
        Me.txtBox5bAmount.EditType = JalnoRen.SasControls.EditTypes.Numeric
        Me.txtBox5bAmount.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtBox5bAmount.Location = New System.Drawing.Point(291, 505)
        Me.txtBox5bAmount.MaxLength = 14
        Me.txtBox5bAmount.Name = "txtBox5bAmount"
        Me.txtBox5bAmount.SasForm = Me
        Me.txtBox5bAmount.Size = New System.Drawing.Size(145, 21)
        Me.txtBox5bAmount.SuDataControl = Me.dcMainDataControl
        Me.txtBox5bAmount.TabIndex = 24
        Me.txtBox5bAmount.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBox5bAmount.TextBoxLocation = New System.Drawing.Point(0, 0)
        '
        'txtBox5aAmount
        '
        Me.txtBox5aAmount.AllowNegatives = False
        Me.txtBox5aAmount.BackColor = System.Drawing.Color.White
        Me.txtBox5aAmount.DataFieldName = NortaNix.SU.Fields.PR941D5AAmount
        Me.txtBox5aAmount.DataTableName = NortaNix.SU.Tables.PR941D_sas
        Me.txtBox5aAmount.EditType = JalnoRen.SasControls.EditTypes.Numeric
        Me.txtBox5aAmount.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtBox5aAmount.Location = New System.Drawing.Point(291, 476)
        Me.txtBox5aAmount.MaxLength = 14
        Me.txtBox5aAmount.Name = "txtBox5aAmount"
        Me.txtBox5aAmount.SasForm = Me
        Me.txtBox5aAmount.Size = New System.Drawing.Size(145, 21)
        Me.txtBox5aAmount.SuDataControl = Me.dcMainDataControl
        Me.txtBox5aAmount.TabIndex = 22
        Me.txtBox5aAmount.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBox5aAmount.TextBoxLocation = New System.Drawing.Point(0, 0)
        '
        'txtBox3Amount
        '
        Me.txtBox3Amount.AllowNegatives = False
        Me.txtBox3Amount.AllowZeros = False
        Me.txtBox3Amount.BackColor = System.Drawing.Color.White
        Me.txtBox3Amount.DataFieldName = NortaNix.SU.Fields.PR941D3Amount
        Me.txtBox3Amount.DataTableName = NortaNix.SU.Tables.PR941D_sas
        Me.txtBox3Amount.EditType = JalnoRen.SasControls.EditTypes.Numeric
        Me.txtBox3Amount.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtBox3Amount.Location = New System.Drawing.Point(700, 395)
        Me.txtBox3Amount.MaxLength = 14
        Me.txtBox3Amount.Name = "txtBox3Amount"
        Me.txtBox3Amount.Required = True
        Me.txtBox3Amount.SasForm = Me
        Me.txtBox3Amount.Size = New System.Drawing.Size(204, 21)
        Me.txtBox3Amount.SuDataControl = Me.dcMainDataControl
        Me.txtBox3Amount.TabIndex = 20
        Me.txtBox3Amount.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBox3Amount.TextBoxLocation = New System.Drawing.Point(0, 0)
        '
        'txtBox2Amount
        '
        Me.txtBox2Amount.AllowNegatives = False
        Me.txtBox2Amount.AllowZeros = False
        Me.txtBox2Amount.BackColor = System.Drawing.Color.White
        Me.txtBox2Amount.DataFieldName = NortaNix.SU.Fields.PR941D2Amount
        Me.txtBox2Amount.DataTableName = NortaNix.SU.Tables.PR941D_sas
        Me.txtBox2Amount.EditType = JalnoRen.SasControls.EditTypes.Numeric
        Me.txtBox2Amount.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtBox2Amount.Location = New System.Drawing.Point(700, 366)
        Me.txtBox2Amount.MaxLength = 14
        Me.txtBox2Amount.Name = "txtBox2Amount"
        Me.txtBox2Amount.Required = True
        Me.txtBox2Amount.SasForm = Me
        Me.txtBox2Amount.Size = New System.Drawing.Size(204, 21)
        Me.txtBox2Amount.SuDataControl = Me.dcMainDataControl
        Me.txtBox2Amount.TabIndex = 19
        Me.txtBox2Amount.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBox2Amount.TextBoxLocation = New System.Drawing.Point(0, 0)
        '
        'txtBox1Count
        '
        Me.txtBox1Count.AllowDecimals = False
        Me.txtBox1Count.AllowNegatives = False
        Me.txtBox1Count.AllowZeros = False
        Me.txtBox1Count.BackColor = System.Drawing.Color.White
        Me.txtBox1Count.DataFieldName = NortaNix.SU.Fields.PR941D1EmployeeCount
        Me.txtBox1Count.DataTableName = NortaNix.SU.Tables.PR941D_sas
        Me.txtBox1Count.EditType = JalnoRen.SasControls.EditTypes.Numeric
        Me.txtBox1Count.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtBox1Count.Location = New System.Drawing.Point(700, 335)
        Me.txtBox1Count.MaxLength = 7
        Me.txtBox1Count.Name = "txtBox1Count"
        Me.txtBox1Count.Required = True
        Me.txtBox1Count.SasForm = Me
        Me.txtBox1Count.Size = New System.Drawing.Size(204, 21)
        Me.txtBox1Count.SuDataControl = Me.dcMainDataControl
        Me.txtBox1Count.TabIndex = 18
        Me.txtBox1Count.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBox1Count.TextBoxLocation = New System.Drawing.Point(0, 0)
        '
        'txtZipCode
        '
        Me.txtZipCode.BackColor = System.Drawing.Color.White
        Me.txtZipCode.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtZipCode.Location = New System.Drawing.Point(482, 232)
        Me.txtZipCode.Name = "txtZipCode"
        Me.txtZipCode.SasForm = Me
        Me.txtZipCode.Size = New System.Drawing.Size(111, 24)
        Me.txtZipCode.TabIndex = 13
        Me.txtZipCode.TabStop = False
        Me.txtZipCode.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtZipCode.TextBoxLocation = New System.Drawing.Point(0, 0)
        Me.txtZipCode.TextBoxReadOnly = True
        '
        'txtState
        '
        Me.txtState.BackColor = System.Drawing.Color.White
        Me.txtState.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtState.Location = New System.Drawing.Point(409, 232)
        Me.txtState.Name = "txtState"
        Me.txtState.SasForm = Me
        Me.txtState.Size = New System.Drawing.Size(56, 24)
        Me.txtState.TabIndex = 12
        Me.txtState.TabStop = False
        Me.txtState.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtState.TextBoxLocation = New System.Drawing.Point(0, 0)
        Me.txtState.TextBoxReadOnly = True
        '
        'txtCity
        '
        Me.txtCity.BackColor = System.Drawing.Color.White
        Me.txtCity.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCity.Location = New System.Drawing.Point(88, 232)
        Me.txtCity.Name = "txtCity"
        Me.txtCity.SasForm = Me
        Me.txtCity.Size = New System.Drawing.Size(303, 24)
        Me.txtCity.TabIndex = 11
        Me.txtCity.TabStop = False
        Me.txtCity.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCity.TextBoxLocation = New System.Drawing.Point(0, 0)
        Me.txtCity.TextBoxReadOnly = True
        '
        'txtEIN9
        '
        Me.txtEIN9.BackColor = System.Drawing.Color.White
        Me.txtEIN9.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEIN9.Location = New System.Drawing.Point(567, 68)
        Me.txtEIN9.Name = "txtEIN9"
        Me.txtEIN9.SasForm = Me
        Me.txtEIN9.Size = New System.Drawing.Size(26, 20)
        Me.txtEIN9.TabIndex = 8
        Me.txtEIN9.TabStop = False
        Me.txtEIN9.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtEIN9.TextBoxLocation = New System.Drawing.Point(0, 0)
        Me.txtEIN9.TextBoxReadOnly = True
        Me.txtEIN9.TextTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtEIN8
        '
        Me.txtEIN8.BackColor = System.Drawing.Color.White
        Me.txtEIN8.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEIN8.Location = New System.Drawing.Point(526, 68)
        Me.txtEIN8.Name = "txtEIN8"
        Me.txtEIN8.SasForm = Me
        Me.txtEIN8.Size = New System.Drawing.Size(26, 20)
        Me.txtEIN8.TabIndex = 7
        Me.txtEIN8.TabStop = False
        Me.txtEIN8.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtEIN8.TextBoxLocation = New System.Drawing.Point(0, 0)
        Me.txtEIN8.TextBoxReadOnly = True
        Me.txtEIN8.TextTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtEIN7
        '
        Me.txtEIN7.BackColor = System.Drawing.Color.White
        Me.txtEIN7.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEIN7.Location = New System.Drawing.Point(484, 68)
        Me.txtEIN7.Name = "txtEIN7"
        Me.txtEIN7.SasForm = Me
        Me.txtEIN7.Size = New System.Drawing.Size(26, 20)
        Me.txtEIN7.TabIndex = 6
        Me.txtEIN7.TabStop = False
        Me.txtEIN7.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtEIN7.TextBoxLocation = New System.Drawing.Point(0, 0)
        Me.txtEIN7.TextBoxReadOnly = True
        Me.txtEIN7.TextTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtEIN6
        '
        Me.txtEIN6.BackColor = System.Drawing.Color.White
        Me.txtEIN6.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEIN6.Location = New System.Drawing.Point(441, 68)
        Me.txtEIN6.Name = "txtEIN6"
        Me.txtEIN6.SasForm = Me
        Me.txtEIN6.Size = New System.Drawing.Size(26, 20)
        Me.txtEIN6.TabIndex = 5
        Me.txtEIN6.TabStop = False
        Me.txtEIN6.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtEIN6.TextBoxLocation = New System.Drawing.Point(0, 0)
        Me.txtEIN6.TextBoxReadOnly = True
        Me.txtEIN6.TextTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtEIN5
        '
        Me.txtEIN5.BackColor = System.Drawing.Color.White
        Me.txtEIN5.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEIN5.Location = New System.Drawing.Point(398, 68)
        Me.txtEIN5.Name = "txtEIN5"
        Me.txtEIN5.SasForm = Me
        Me.txtEIN5.Size = New System.Drawing.Size(26, 20)
        Me.txtEIN5.TabIndex = 4
        Me.txtEIN5.TabStop = False
        Me.txtEIN5.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtEIN5.TextBoxLocation = New System.Drawing.Point(0, 0)
        Me.txtEIN5.TextBoxReadOnly = True
        Me.txtEIN5.TextTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtEIN4
        '
        Me.txtEIN4.BackColor = System.Drawing.Color.White
        Me.txtEIN4.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEIN4.Location = New System.Drawing.Point(356, 68)
        Me.txtEIN4.Name = "txtEIN4"
        Me.txtEIN4.SasForm = Me
        Me.txtEIN4.Size = New System.Drawing.Size(26, 20)
        Me.txtEIN4.TabIndex = 3
        Me.txtEIN4.TabStop = False
        Me.txtEIN4.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtEIN4.TextBoxLocation = New System.Drawing.Point(0, 0)
        Me.txtEIN4.TextBoxReadOnly = True
        Me.txtEIN4.TextTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtEIN3
        '
        Me.txtEIN3.BackColor = System.Drawing.Color.White
        Me.txtEIN3.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEIN3.Location = New System.Drawing.Point(313, 68)
        Me.txtEIN3.Name = "txtEIN3"
        Me.txtEIN3.SasForm = Me
        Me.txtEIN3.Size = New System.Drawing.Size(26, 20)
        Me.txtEIN3.TabIndex = 2
        Me.txtEIN3.TabStop = False
        Me.txtEIN3.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtEIN3.TextBoxLocation = New System.Drawing.Point(0, 0)
        Me.txtEIN3.TextBoxReadOnly = True
        Me.txtEIN3.TextTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtEIN2
        '
        Me.txtEIN2.BackColor = System.Drawing.Color.White
        Me.txtEIN2.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEIN2.Location = New System.Drawing.Point(249, 68)
        Me.txtEIN2.Name = "txtEIN2"
        Me.txtEIN2.SasForm = Me
        Me.txtEIN2.Size = New System.Drawing.Size(26, 20)
        Me.txtEIN2.TabIndex = 1
        Me.txtEIN2.TabStop = False
        Me.txtEIN2.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtEIN2.TextBoxLocation = New System.Drawing.Point(0, 0)
        Me.txtEIN2.TextBoxReadOnly = True
        Me.txtEIN2.TextTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtEIN1
        '
        Me.txtEIN1.BackColor = System.Drawing.Color.White
        Me.txtEIN1.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEIN1.Location = New System.Drawing.Point(205, 68)
        Me.txtEIN1.Name = "txtEIN1"
        Me.txtEIN1.SasForm = Me
        Me.txtEIN1.Size = New System.Drawing.Size(26, 20)
        Me.txtEIN1.TabIndex = 0
        Me.txtEIN1.TabStop = False
        Me.txtEIN1.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtEIN1.TextBoxLocation = New System.Drawing.Point(0, 0)
        Me.txtEIN1.TextBoxReadOnly = True
        Me.txtEIN1.TextTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'chk4
        '
        CheckBoxAppearance14.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Me.chk4.Appearance = CheckBoxAppearance14
        Me.chk4.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chk4.InSystemDataChangeFunctions = False
        Me.chk4.Location = New System.Drawing.Point(649, 202)
        Me.chk4.Name = "chk4"
        Me.chk4.Size = New System.Drawing.Size(21, 24)
        Me.chk4.TabIndex = 17
        Me.chk4.TabStop = False
        '
        'chk3
        '
        CheckBoxAppearance15.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Me.chk3.Appearance = CheckBoxAppearance15
        Me.chk3.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chk3.InSystemDataChangeFunctions = False
        Me.chk3.Location = New System.Drawing.Point(649, 174)
        Me.chk3.Name = "chk3"
        Me.chk3.Size = New System.Drawing.Size(21, 24)
        Me.chk3.TabIndex = 16
        Me.chk3.TabStop = False
        '
        'chk2
        '
        CheckBoxAppearance16.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Me.chk2.Appearance = CheckBoxAppearance16
        Me.chk2.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chk2.InSystemDataChangeFunctions = False
        Me.chk2.Location = New System.Drawing.Point(649, 146)
        Me.chk2.Name = "chk2"
        Me.chk2.Size = New System.Drawing.Size(21, 24)
        Me.chk2.TabIndex = 15
        Me.chk2.TabStop = False
        '
        'chk1
        '
        CheckBoxAppearance17.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Me.chk1.Appearance = CheckBoxAppearance17
        Me.chk1.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chk1.InSystemDataChangeFunctions = False
        Me.chk1.Location = New System.Drawing.Point(649, 118)
        Me.chk1.Name = "chk1"
        Me.chk1.Size = New System.Drawing.Size(21, 24)
        Me.chk1.TabIndex = 14
        Me.chk1.TabStop = False
        '
        'chkCheckAndGo
        '
        Me.chkCheckAndGo.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkCheckAndGo.DataFieldName = NortaNix.SU.Fields.PR941D5Box
        Me.chkCheckAndGo.DataTableName = NortaNix.SU.Tables.PR941D_sas
        Me.chkCheckAndGo.InSystemDataChangeFunctions = False
        Me.chkCheckAndGo.Location = New System.Drawing.Point(695, 425)
        Me.chkCheckAndGo.Name = "chkCheckAndGo"
        Me.chkCheckAndGo.Size = New System.Drawing.Size(21, 24)
        Me.chkCheckAndGo.SuDataControl = Me.dcMainDataControl
        Me.chkCheckAndGo.TabIndex = 21
        '
        'txtAddress
        '
        Me.txtAddress.BackColor = System.Drawing.Color.White
        Me.txtAddress.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtAddress.Location = New System.Drawing.Point(88, 186)
        Me.txtAddress.Name = "txtAddress"
        Me.txtAddress.SasForm = Me
        Me.txtAddress.Size = New System.Drawing.Size(505, 24)
        Me.txtAddress.TabIndex = 10
        Me.txtAddress.TabStop = False
        Me.txtAddress.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtAddress.TextBoxLocation = New System.Drawing.Point(0, 0)
        Me.txtAddress.TextBoxReadOnly = True
        '
        'txtName
        '
        Me.txtName.BackColor = System.Drawing.Color.White
        Me.txtName.DataFieldName = NortaNix.SU.Fields.Name
        Me.txtName.DataTableName = NortaNix.SU.Tables.PR941D_sas
        Me.txtName.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtName.Location = New System.Drawing.Point(180, 106)
        Me.txtName.Name = "txtName"
        Me.txtName.Required = True
        Me.txtName.SasForm = Me
        Me.txtName.Size = New System.Drawing.Size(413, 24)
        Me.txtName.SuDataControl = Me.dcMainDataControl
        Me.txtName.TabIndex = 9
        Me.txtName.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtName.TextBoxLocation = New System.Drawing.Point(0, 0)
        '
        'picPage1
        '
        Me.picPage1.BackgroundImage = CType(resources.GetObject("picPage1.BackgroundImage"), System.Drawing.Image)
        Me.picPage1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.picPage1.Location = New System.Drawing.Point(0, 0)
        Me.picPage1.Name = "picPage1"
        Me.picPage1.Size = New System.Drawing.Size(937, 1175)
        Me.picPage1.TabIndex = 0
        Me.picPage1.TabStop = False
        '
        'tpPage2
        '
        Me.tpPage2.Controls.Add(Me.panPage2)
        Me.tpPage2.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpPage2.Name = "tpPage2"
        Me.tpPage2.Size = New System.Drawing.Size(960, 599)
        '
        'panPage2
        '
        Me.panPage2.AutoScroll = True
        Me.panPage2.Controls.Add(Me.txtPreparerStateKey)
        Me.panPage2.Controls.Add(Me.txtPreparerZip)
        Me.panPage2.Controls.Add(Me.txtPreparerPhone)
        Me.panPage2.Controls.Add(Me.txtPreparerEIN)
        Me.panPage2.Controls.Add(Me.txtPreparedDate)
        Me.panPage2.Controls.Add(Me.txtPreparerPTIN)
        Me.panPage2.Controls.Add(Me.txtPreparerCity)
        Me.panPage2.Controls.Add(Me.txtPreparerAddress)
        Me.panPage2.Controls.Add(Me.txtPreparerFirm)
        Me.panPage2.Controls.Add(Me.txtPreparerName)
        Me.panPage2.Controls.Add(Me.chkPreparerSelfEmployed)
        Me.panPage2.Controls.Add(Me.txtSignatureDate)
        Me.panPage2.Controls.Add(Me.txtSignaturePhone)
        Me.panPage2.Controls.Add(Me.txtSignatureTitle)
        Me.panPage2.Controls.Add(Me.txtSignatureName)
        Me.panPage2.Controls.Add(Me.txtDesigneePin5)
        Me.panPage2.Controls.Add(Me.txtDesigneePin4)
        Me.panPage2.Controls.Add(Me.txtDesigneePin3)
        Me.panPage2.Controls.Add(Me.txtDesigneePin2)
        Me.panPage2.Controls.Add(Me.txtDesigneePin1)
        Me.panPage2.Controls.Add(Me.txtDesigneePhone)
        Me.panPage2.Controls.Add(Me.txtDesigneeName)
        Me.panPage2.Controls.Add(Me.chkNoDesignee)
        Me.panPage2.Controls.Add(Me.chkAllowDesignee)
        Me.panPage2.Controls.Add(Me.txtFinalWageDate)
        Me.panPage2.Controls.Add(Me.chkSeasonalEmployer)
        Me.panPage2.Controls.Add(Me.chkBusinessClosed)
        Me.panPage2.Controls.Add(Me.txtNamePage2)
        Me.panPage2.Controls.Add(Me.txtEIN)
        Me.panPage2.Controls.Add(Me.txtTotalLiability)
        Me.panPage2.Controls.Add(Me.txtMonth3)
        Me.panPage2.Controls.Add(Me.txtMonth2)
        Me.panPage2.Controls.Add(Me.txtMonth1)
        Me.panPage2.Controls.Add(Me.chkSemiWeekly)
        Me.panPage2.Controls.Add(Me.chkMonthly)
        Me.panPage2.Controls.Add(Me.chkLessThan2500)
        Me.panPage2.Controls.Add(Me.picPage2)
        Me.panPage2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panPage2.Location = New System.Drawing.Point(0, 0)
        Me.panPage2.Name = "panPage2"
        Me.panPage2.Size = New System.Drawing.Size(960, 599)
        Me.panPage2.TabIndex = 0
        '
        'txtPreparerStateKey
        '
        Me.txtPreparerStateKey.DataFieldName = NortaNix.SU.Fields.PreparerStateKey
        Me.txtPreparerStateKey.DataTableName = NortaNix.SU.Tables.PR941D_sas
        Me.txtPreparerStateKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPreparerStateKey.Location = New System.Drawing.Point(532, 1176)
        Me.txtPreparerStateKey.Name = "txtPreparerStateKey"
        Me.txtPreparerStateKey.SasForm = Me
        Me.txtPreparerStateKey.Size = New System.Drawing.Size(54, 23)
        Me.txtPreparerStateKey.SuDataControl = Me.dcMainDataControl
        Me.txtPreparerStateKey.TabIndex = 32
        Me.txtPreparerStateKey.TextBoxLocation = New System.Drawing.Point(0, 0)
        Me.txtPreparerStateKey.txtEntryValue = CType(resources.GetObject("txtPreparerStateKey.txtEntryValue"), Object)
        '
        'txtPreparerZip
        '
        Me.txtPreparerZip.BackColor = System.Drawing.Color.White
        Me.txtPreparerZip.DataFieldName = NortaNix.SU.Fields.PreparerZIP
        Me.txtPreparerZip.DataTableName = NortaNix.SU.Tables.PR941D_sas
        Me.txtPreparerZip.EditType = JalnoRen.SasControls.EditTypes.Zip
        Me.txtPreparerZip.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPreparerZip.Location = New System.Drawing.Point(701, 1176)
        Me.txtPreparerZip.MaxLength = 12
        Me.txtPreparerZip.Name = "txtPreparerZip"
        Me.txtPreparerZip.SasForm = Me
        Me.txtPreparerZip.Size = New System.Drawing.Size(198, 21)
        Me.txtPreparerZip.SuDataControl = Me.dcMainDataControl
        Me.txtPreparerZip.TabIndex = 37
        Me.txtPreparerZip.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPreparerZip.TextBoxLocation = New System.Drawing.Point(0, 0)
        '
        'txtPreparerPhone
        '
        Me.txtPreparerPhone.BackColor = System.Drawing.Color.White
        Me.txtPreparerPhone.DataFieldName = NortaNix.SU.Fields.PreparerPhone
        Me.txtPreparerPhone.DataTableName = NortaNix.SU.Tables.PR941D_sas
        Me.txtPreparerPhone.EditType = JalnoRen.SasControls.EditTypes.Phone
        Me.txtPreparerPhone.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPreparerPhone.Location = New System.Drawing.Point(701, 1137)
        Me.txtPreparerPhone.MaxLength = 12
        Me.txtPreparerPhone.Name = "txtPreparerPhone"
        Me.txtPreparerPhone.SasForm = Me
        Me.txtPreparerPhone.Size = New System.Drawing.Size(198, 21)
        Me.txtPreparerPhone.SuDataControl = Me.dcMainDataControl
        Me.txtPreparerPhone.TabIndex = 36
        Me.txtPreparerPhone.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPreparerPhone.TextBoxLocation = New System.Drawing.Point(0, 0)
        '
        'txtPreparerEIN
        '
        Me.txtPreparerEIN.BackColor = System.Drawing.Color.White
        Me.txtPreparerEIN.DataFieldName = NortaNix.SU.Fields.PreparerEIN
        Me.txtPreparerEIN.DataTableName = NortaNix.SU.Tables.PR941D_sas
        Me.txtPreparerEIN.EditType = JalnoRen.SasControls.EditTypes.EIN
        Me.txtPreparerEIN.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPreparerEIN.Location = New System.Drawing.Point(701, 1096)
        Me.txtPreparerEIN.MaxLength = 11
        Me.txtPreparerEIN.Name = "txtPreparerEIN"
        Me.txtPreparerEIN.SasForm = Me
        Me.txtPreparerEIN.Size = New System.Drawing.Size(198, 21)
        Me.txtPreparerEIN.SuDataControl = Me.dcMainDataControl
        Me.txtPreparerEIN.TabIndex = 35
        Me.txtPreparerEIN.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPreparerEIN.TextBoxLocation = New System.Drawing.Point(0, 0)
        '
        'txtPreparedDate
        '
        Me.txtPreparedDate.BackColor = System.Drawing.SystemColors.Window
        Me.txtPreparedDate.DataFieldName = NortaNix.SU.Fields.PreparedDate
        Me.txtPreparedDate.DataTableName = NortaNix.SU.Tables.PR941D_sas
        Me.txtPreparedDate.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPreparedDate.Location = New System.Drawing.Point(701, 1058)
        Me.txtPreparedDate.Name = "txtPreparedDate"
        Me.txtPreparedDate.SasForm = Me
        Me.txtPreparedDate.Size = New System.Drawing.Size(136, 19)
        Me.txtPreparedDate.SuDataControl = Me.dcMainDataControl
        Me.txtPreparedDate.TabIndex = 34
        Me.txtPreparedDate.TextBoxLocation = New System.Drawing.Point(0, 0)
        '
        'txtPreparerPTIN
        '
        Me.txtPreparerPTIN.BackColor = System.Drawing.Color.White
        Me.txtPreparerPTIN.DataFieldName = NortaNix.SU.Fields.PreparerPTIN
        Me.txtPreparerPTIN.DataTableName = NortaNix.SU.Tables.PR941D_sas
        Me.txtPreparerPTIN.EditType = JalnoRen.SasControls.EditTypes.SSN
        Me.txtPreparerPTIN.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPreparerPTIN.Location = New System.Drawing.Point(701, 1016)
        Me.txtPreparerPTIN.MaxLength = 11
        Me.txtPreparerPTIN.Name = "txtPreparerPTIN"
        Me.txtPreparerPTIN.SasForm = Me
        Me.txtPreparerPTIN.Size = New System.Drawing.Size(198, 21)
        Me.txtPreparerPTIN.SuDataControl = Me.dcMainDataControl
        Me.txtPreparerPTIN.TabIndex = 33
        Me.txtPreparerPTIN.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPreparerPTIN.TextBoxLocation = New System.Drawing.Point(0, 0)
        '
        'txtPreparerCity
        '
        Me.txtPreparerCity.BackColor = System.Drawing.Color.White
        Me.txtPreparerCity.DataFieldName = NortaNix.SU.Fields.PreparerCity
        Me.txtPreparerCity.DataTableName = NortaNix.SU.Tables.PR941D_sas
        Me.txtPreparerCity.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPreparerCity.Location = New System.Drawing.Point(160, 1176)
        Me.txtPreparerCity.MaxLength = 25
        Me.txtPreparerCity.Name = "txtPreparerCity"
        Me.txtPreparerCity.SasForm = Me
        Me.txtPreparerCity.Size = New System.Drawing.Size(294, 21)
        Me.txtPreparerCity.SuDataControl = Me.dcMainDataControl
        Me.txtPreparerCity.TabIndex = 31
        Me.txtPreparerCity.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPreparerCity.TextBoxLocation = New System.Drawing.Point(0, 0)
        '
        'txtPreparerAddress
        '
        Me.txtPreparerAddress.BackColor = System.Drawing.Color.White
        Me.txtPreparerAddress.DataFieldName = NortaNix.SU.Fields.PreparerAddress
        Me.txtPreparerAddress.DataTableName = NortaNix.SU.Tables.PR941D_sas
        Me.txtPreparerAddress.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPreparerAddress.Location = New System.Drawing.Point(160, 1137)
        Me.txtPreparerAddress.MaxLength = 30
        Me.txtPreparerAddress.Name = "txtPreparerAddress"
        Me.txtPreparerAddress.SasForm = Me
        Me.txtPreparerAddress.Size = New System.Drawing.Size(426, 21)
        Me.txtPreparerAddress.SuDataControl = Me.dcMainDataControl
        Me.txtPreparerAddress.TabIndex = 30
        Me.txtPreparerAddress.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPreparerAddress.TextBoxLocation = New System.Drawing.Point(0, 0)
        '
        'txtPreparerFirm
        '
        Me.txtPreparerFirm.BackColor = System.Drawing.Color.White
        Me.txtPreparerFirm.DataFieldName = NortaNix.SU.Fields.PreparerFirm
        Me.txtPreparerFirm.DataTableName = NortaNix.SU.Tables.PR941D_sas
        Me.txtPreparerFirm.LabelLocation = New System.Drawing.Point(0, 0)
    End Sub

End Class
