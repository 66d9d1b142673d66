Partial Public Class frmPr941Base
    Inherits frmPrMaint

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart4()

        Me.txtTotal.TabIndex = 114
        Me.txtTotal.TabStop = False
        Me.txtTotal.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTotal.TextBoxLocation = New System.Drawing.Point(0, 0)
        Me.txtTotal.TextBoxReadOnly = True
        '
        'txtTotalC
        '
        Me.txtTotalC.BackColor = System.Drawing.Color.White
        Me.txtTotalC.DataFieldName = NortaNix.SU.Fields.CS_PR_PR941_NUMERIC_ENTRY_175
        Me.txtTotalC.DataTableName = NortaNix.SU.Tables.CS_PR_PR941_FI
        Me.txtTotalC.EditType = JalnoRen.SasControls.EditTypes.Numeric
        Me.txtTotalC.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtTotalC.Location = New System.Drawing.Point(699, 1059)
        Me.txtTotalC.MaxLength = 14
        Me.txtTotalC.Name = "txtTotalC"
        Me.txtTotalC.SasForm = Me
        Me.txtTotalC.Size = New System.Drawing.Size(202, 26)
        Me.txtTotalC.SuDataControl = Me.dcMainDataControl
        Me.txtTotalC.TabIndex = 113
        Me.txtTotalC.TabStop = False
        Me.txtTotalC.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTotalC.TextBoxLocation = New System.Drawing.Point(0, 0)
        Me.txtTotalC.TextBoxReadOnly = True
        '
        'txtC24
        '
        Me.txtC24.AllowNegatives = False
        Me.txtC24.BackColor = System.Drawing.Color.White
        Me.txtC24.DataFieldName = NortaNix.SU.Fields.CS_PR_PR941_NUMERIC_ENTRY_160
        Me.txtC24.DataTableName = NortaNix.SU.Tables.CS_PR_PR941_FI
        Me.txtC24.EditType = JalnoRen.SasControls.EditTypes.Numeric
        Me.txtC24.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtC24.Location = New System.Drawing.Point(374, 1251)
        Me.txtC24.MaxLength = 14
        Me.txtC24.Name = "txtC24"
        Me.txtC24.SasForm = Me
        Me.txtC24.Size = New System.Drawing.Size(134, 21)
        Me.txtC24.SuDataControl = Me.dcMainDataControl
        Me.txtC24.TabIndex = 105
        Me.txtC24.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtC24.TextBoxLocation = New System.Drawing.Point(0, 0)
        '
        'txtC16
        '
        Me.txtC16.AllowNegatives = False
        Me.txtC16.BackColor = System.Drawing.Color.White
        Me.txtC16.DataFieldName = NortaNix.SU.Fields.CS_PR_PR941_NUMERIC_ENTRY_101
        Me.txtC16.DataTableName = NortaNix.SU.Tables.CS_PR_PR941_FI
        Me.txtC16.EditType = JalnoRen.SasControls.EditTypes.Numeric
        Me.txtC16.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtC16.Location = New System.Drawing.Point(206, 1251)
        Me.txtC16.MaxLength = 14
        Me.txtC16.Name = "txtC16"
        Me.txtC16.SasForm = Me
        Me.txtC16.Size = New System.Drawing.Size(134, 21)
        Me.txtC16.SuDataControl = Me.dcMainDataControl
        Me.txtC16.TabIndex = 97
        Me.txtC16.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtC16.TextBoxLocation = New System.Drawing.Point(0, 0)
        '
        'txtC8
        '
        Me.txtC8.AllowNegatives = False
        Me.txtC8.BackColor = System.Drawing.Color.White
        Me.txtC8.DataFieldName = NortaNix.SU.Fields.CS_PR_PR941_NUMERIC_ENTRY_146
        Me.txtC8.DataTableName = NortaNix.SU.Tables.CS_PR_PR941_FI
        Me.txtC8.EditType = JalnoRen.SasControls.EditTypes.Numeric
        Me.txtC8.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtC8.Location = New System.Drawing.Point(39, 1251)
        Me.txtC8.MaxLength = 14
        Me.txtC8.Name = "txtC8"
        Me.txtC8.SasForm = Me
        Me.txtC8.Size = New System.Drawing.Size(134, 21)
        Me.txtC8.SuDataControl = Me.dcMainDataControl
        Me.txtC8.TabIndex = 89
        Me.txtC8.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtC8.TextBoxLocation = New System.Drawing.Point(0, 0)
        '
        'txtC31
        '
        Me.txtC31.AllowNegatives = False
        Me.txtC31.BackColor = System.Drawing.Color.White
        Me.txtC31.DataFieldName = NortaNix.SU.Fields.CS_PR_PR941_NUMERIC_ENTRY_185
        Me.txtC31.DataTableName = NortaNix.SU.Tables.CS_PR_PR941_FI
        Me.txtC31.EditType = JalnoRen.SasControls.EditTypes.Numeric
        Me.txtC31.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtC31.Location = New System.Drawing.Point(540, 1217)
        Me.txtC31.MaxLength = 14
        Me.txtC31.Name = "txtC31"
        Me.txtC31.SasForm = Me
        Me.txtC31.Size = New System.Drawing.Size(134, 21)
        Me.txtC31.SuDataControl = Me.dcMainDataControl
        Me.txtC31.TabIndex = 112
        Me.txtC31.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtC31.TextBoxLocation = New System.Drawing.Point(0, 0)
        '
        'txtC23
        '
        Me.txtC23.AllowNegatives = False
        Me.txtC23.BackColor = System.Drawing.Color.White
        Me.txtC23.DataFieldName = NortaNix.SU.Fields.CS_PR_PR941_NUMERIC_ENTRY_159
        Me.txtC23.DataTableName = NortaNix.SU.Tables.CS_PR_PR941_FI
        Me.txtC23.EditType = JalnoRen.SasControls.EditTypes.Numeric
        Me.txtC23.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtC23.Location = New System.Drawing.Point(374, 1217)
        Me.txtC23.MaxLength = 14
        Me.txtC23.Name = "txtC23"
        Me.txtC23.SasForm = Me
        Me.txtC23.Size = New System.Drawing.Size(134, 21)
        Me.txtC23.SuDataControl = Me.dcMainDataControl
        Me.txtC23.TabIndex = 104
        Me.txtC23.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtC23.TextBoxLocation = New System.Drawing.Point(0, 0)
        '
        'txtC15
        '
        Me.txtC15.AllowNegatives = False
        Me.txtC15.BackColor = System.Drawing.Color.White
        Me.txtC15.DataFieldName = NortaNix.SU.Fields.CS_PR_PR941_NUMERIC_ENTRY_100
        Me.txtC15.DataTableName = NortaNix.SU.Tables.CS_PR_PR941_FI
        Me.txtC15.EditType = JalnoRen.SasControls.EditTypes.Numeric
        Me.txtC15.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtC15.Location = New System.Drawing.Point(206, 1217)
        Me.txtC15.MaxLength = 14
        Me.txtC15.Name = "txtC15"
        Me.txtC15.SasForm = Me
        Me.txtC15.Size = New System.Drawing.Size(134, 21)
        Me.txtC15.SuDataControl = Me.dcMainDataControl
        Me.txtC15.TabIndex = 96
        Me.txtC15.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtC15.TextBoxLocation = New System.Drawing.Point(0, 0)
        '
        'txtC7
        '
        Me.txtC7.AllowNegatives = False
        Me.txtC7.BackColor = System.Drawing.Color.White
        Me.txtC7.DataFieldName = NortaNix.SU.Fields.CS_PR_PR941_NUMERIC_ENTRY_145
        Me.txtC7.DataTableName = NortaNix.SU.Tables.CS_PR_PR941_FI
        Me.txtC7.EditType = JalnoRen.SasControls.EditTypes.Numeric
        Me.txtC7.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtC7.Location = New System.Drawing.Point(39, 1217)
        Me.txtC7.MaxLength = 14
        Me.txtC7.Name = "txtC7"
        Me.txtC7.SasForm = Me
        Me.txtC7.Size = New System.Drawing.Size(134, 21)
        Me.txtC7.SuDataControl = Me.dcMainDataControl
        Me.txtC7.TabIndex = 88
        Me.txtC7.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtC7.TextBoxLocation = New System.Drawing.Point(0, 0)
        '
        'txtC30
        '
        Me.txtC30.AllowNegatives = False
        Me.txtC30.BackColor = System.Drawing.Color.White
        Me.txtC30.DataFieldName = NortaNix.SU.Fields.CS_PR_PR941_NUMERIC_ENTRY_184
        Me.txtC30.DataTableName = NortaNix.SU.Tables.CS_PR_PR941_FI
        Me.txtC30.EditType = JalnoRen.SasControls.EditTypes.Numeric
        Me.txtC30.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtC30.Location = New System.Drawing.Point(540, 1182)
        Me.txtC30.MaxLength = 14
        Me.txtC30.Name = "txtC30"
        Me.txtC30.SasForm = Me
        Me.txtC30.Size = New System.Drawing.Size(134, 21)
        Me.txtC30.SuDataControl = Me.dcMainDataControl
        Me.txtC30.TabIndex = 111
        Me.txtC30.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtC30.TextBoxLocation = New System.Drawing.Point(0, 0)
        '
        'txtC22
        '
        Me.txtC22.AllowNegatives = False
        Me.txtC22.BackColor = System.Drawing.Color.White
        Me.txtC22.DataFieldName = NortaNix.SU.Fields.CS_PR_PR941_NUMERIC_ENTRY_158
        Me.txtC22.DataTableName = NortaNix.SU.Tables.CS_PR_PR941_FI
        Me.txtC22.EditType = JalnoRen.SasControls.EditTypes.Numeric
        Me.txtC22.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtC22.Location = New System.Drawing.Point(374, 1182)
        Me.txtC22.MaxLength = 14
        Me.txtC22.Name = "txtC22"
        Me.txtC22.SasForm = Me
        Me.txtC22.Size = New System.Drawing.Size(134, 21)
        Me.txtC22.SuDataControl = Me.dcMainDataControl
        Me.txtC22.TabIndex = 103
        Me.txtC22.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtC22.TextBoxLocation = New System.Drawing.Point(0, 0)
        '
        'txtC14
        '
        Me.txtC14.AllowNegatives = False
        Me.txtC14.BackColor = System.Drawing.Color.White
        Me.txtC14.DataFieldName = NortaNix.SU.Fields.CS_PR_PR941_NUMERIC_ENTRY_99
        Me.txtC14.DataTableName = NortaNix.SU.Tables.CS_PR_PR941_FI
        Me.txtC14.EditType = JalnoRen.SasControls.EditTypes.Numeric
        Me.txtC14.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtC14.Location = New System.Drawing.Point(206, 1182)
        Me.txtC14.MaxLength = 14
        Me.txtC14.Name = "txtC14"
        Me.txtC14.SasForm = Me
        Me.txtC14.Size = New System.Drawing.Size(134, 21)
        Me.txtC14.SuDataControl = Me.dcMainDataControl
        Me.txtC14.TabIndex = 95
        Me.txtC14.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtC14.TextBoxLocation = New System.Drawing.Point(0, 0)
        '
        'txtC6
        '
        Me.txtC6.AllowNegatives = False
        Me.txtC6.BackColor = System.Drawing.Color.White
        Me.txtC6.DataFieldName = NortaNix.SU.Fields.CS_PR_PR941_NUMERIC_ENTRY_144
        Me.txtC6.DataTableName = NortaNix.SU.Tables.CS_PR_PR941_FI
        Me.txtC6.EditType = JalnoRen.SasControls.EditTypes.Numeric
        Me.txtC6.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtC6.Location = New System.Drawing.Point(39, 1182)
        Me.txtC6.MaxLength = 14
        Me.txtC6.Name = "txtC6"
        Me.txtC6.SasForm = Me
        Me.txtC6.Size = New System.Drawing.Size(134, 21)
        Me.txtC6.SuDataControl = Me.dcMainDataControl
        Me.txtC6.TabIndex = 87
        Me.txtC6.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtC6.TextBoxLocation = New System.Drawing.Point(0, 0)
        '
        'txtC29
        '
        Me.txtC29.AllowNegatives = False
        Me.txtC29.BackColor = System.Drawing.Color.White
        Me.txtC29.DataFieldName = NortaNix.SU.Fields.CS_PR_PR941_NUMERIC_ENTRY_182
        Me.txtC29.DataTableName = NortaNix.SU.Tables.CS_PR_PR941_FI
        Me.txtC29.EditType = JalnoRen.SasControls.EditTypes.Numeric
        Me.txtC29.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtC29.Location = New System.Drawing.Point(540, 1149)
        Me.txtC29.MaxLength = 14
        Me.txtC29.Name = "txtC29"
        Me.txtC29.SasForm = Me
        Me.txtC29.Size = New System.Drawing.Size(134, 21)
        Me.txtC29.SuDataControl = Me.dcMainDataControl
        Me.txtC29.TabIndex = 110
        Me.txtC29.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtC29.TextBoxLocation = New System.Drawing.Point(0, 0)
        '
        'txtC21
        '
        Me.txtC21.AllowNegatives = False
        Me.txtC21.BackColor = System.Drawing.Color.White
        Me.txtC21.DataFieldName = NortaNix.SU.Fields.CS_PR_PR941_NUMERIC_ENTRY_157
        Me.txtC21.DataTableName = NortaNix.SU.Tables.CS_PR_PR941_FI
        Me.txtC21.EditType = JalnoRen.SasControls.EditTypes.Numeric
        Me.txtC21.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtC21.Location = New System.Drawing.Point(374, 1149)
        Me.txtC21.MaxLength = 14
        Me.txtC21.Name = "txtC21"
        Me.txtC21.SasForm = Me
        Me.txtC21.Size = New System.Drawing.Size(134, 21)
        Me.txtC21.SuDataControl = Me.dcMainDataControl
        Me.txtC21.TabIndex = 102
        Me.txtC21.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtC21.TextBoxLocation = New System.Drawing.Point(0, 0)
        '
        'txtC13
        '
        Me.txtC13.AllowNegatives = False
        Me.txtC13.BackColor = System.Drawing.Color.White
        Me.txtC13.DataFieldName = NortaNix.SU.Fields.CS_PR_PR941_NUMERIC_ENTRY_98
        Me.txtC13.DataTableName = NortaNix.SU.Tables.CS_PR_PR941_FI
        Me.txtC13.EditType = JalnoRen.SasControls.EditTypes.Numeric
        Me.txtC13.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtC13.Location = New System.Drawing.Point(206, 1149)
        Me.txtC13.MaxLength = 14
        Me.txtC13.Name = "txtC13"
        Me.txtC13.SasForm = Me
        Me.txtC13.Size = New System.Drawing.Size(134, 21)
        Me.txtC13.SuDataControl = Me.dcMainDataControl
        Me.txtC13.TabIndex = 94
        Me.txtC13.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtC13.TextBoxLocation = New System.Drawing.Point(0, 0)
        '
        'txtC5
        '
        Me.txtC5.AllowNegatives = False
        Me.txtC5.BackColor = System.Drawing.Color.White
        Me.txtC5.DataFieldName = NortaNix.SU.Fields.CS_PR_PR941_NUMERIC_ENTRY_143
        Me.txtC5.DataTableName = NortaNix.SU.Tables.CS_PR_PR941_FI
        Me.txtC5.EditType = JalnoRen.SasControls.EditTypes.Numeric
        Me.txtC5.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtC5.Location = New System.Drawing.Point(39, 1149)
        Me.txtC5.MaxLength = 14
        Me.txtC5.Name = "txtC5"
        Me.txtC5.SasForm = Me
        Me.txtC5.Size = New System.Drawing.Size(134, 21)
        Me.txtC5.SuDataControl = Me.dcMainDataControl
        Me.txtC5.TabIndex = 86
        Me.txtC5.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtC5.TextBoxLocation = New System.Drawing.Point(0, 0)
        '
        'txtC28
        '
        Me.txtC28.AllowNegatives = False
        Me.txtC28.BackColor = System.Drawing.Color.White
        Me.txtC28.DataFieldName = NortaNix.SU.Fields.CS_PR_PR941_NUMERIC_ENTRY_181
        Me.txtC28.DataTableName = NortaNix.SU.Tables.CS_PR_PR941_FI
        Me.txtC28.EditType = JalnoRen.SasControls.EditTypes.Numeric
        Me.txtC28.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtC28.Location = New System.Drawing.Point(540, 1115)
        Me.txtC28.MaxLength = 14
        Me.txtC28.Name = "txtC28"
        Me.txtC28.SasForm = Me
        Me.txtC28.Size = New System.Drawing.Size(134, 21)
        Me.txtC28.SuDataControl = Me.dcMainDataControl
        Me.txtC28.TabIndex = 109
        Me.txtC28.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtC28.TextBoxLocation = New System.Drawing.Point(0, 0)
        '
        'txtC20
        '
        Me.txtC20.AllowNegatives = False
        Me.txtC20.BackColor = System.Drawing.Color.White
        Me.txtC20.DataFieldName = NortaNix.SU.Fields.CS_PR_PR941_NUMERIC_ENTRY_156
        Me.txtC20.DataTableName = NortaNix.SU.Tables.CS_PR_PR941_FI
        Me.txtC20.EditType = JalnoRen.SasControls.EditTypes.Numeric
        Me.txtC20.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtC20.Location = New System.Drawing.Point(374, 1115)
        Me.txtC20.MaxLength = 14
        Me.txtC20.Name = "txtC20"
        Me.txtC20.SasForm = Me
        Me.txtC20.Size = New System.Drawing.Size(134, 21)
        Me.txtC20.SuDataControl = Me.dcMainDataControl
        Me.txtC20.TabIndex = 101
        Me.txtC20.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtC20.TextBoxLocation = New System.Drawing.Point(0, 0)
        '
        'txtC12
        '
        Me.txtC12.AllowNegatives = False
        Me.txtC12.BackColor = System.Drawing.Color.White
        Me.txtC12.DataFieldName = NortaNix.SU.Fields.CS_PR_PR941_NUMERIC_ENTRY_97
        Me.txtC12.DataTableName = NortaNix.SU.Tables.CS_PR_PR941_FI
        Me.txtC12.EditType = JalnoRen.SasControls.EditTypes.Numeric
        Me.txtC12.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtC12.Location = New System.Drawing.Point(206, 1115)
        Me.txtC12.MaxLength = 14
        Me.txtC12.Name = "txtC12"
        Me.txtC12.SasForm = Me
        Me.txtC12.Size = New System.Drawing.Size(134, 21)
        Me.txtC12.SuDataControl = Me.dcMainDataControl
        Me.txtC12.TabIndex = 93
        Me.txtC12.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtC12.TextBoxLocation = New System.Drawing.Point(0, 0)
        '
        'txtC4
        '
        Me.txtC4.AllowNegatives = False
        Me.txtC4.BackColor = System.Drawing.Color.White
        Me.txtC4.DataFieldName = NortaNix.SU.Fields.CS_PR_PR941_NUMERIC_ENTRY_142
        Me.txtC4.DataTableName = NortaNix.SU.Tables.CS_PR_PR941_FI
        Me.txtC4.EditType = JalnoRen.SasControls.EditTypes.Numeric
        Me.txtC4.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtC4.Location = New System.Drawing.Point(39, 1115)
        Me.txtC4.MaxLength = 14
        Me.txtC4.Name = "txtC4"
        Me.txtC4.SasForm = Me
        Me.txtC4.Size = New System.Drawing.Size(134, 21)
        Me.txtC4.SuDataControl = Me.dcMainDataControl
        Me.txtC4.TabIndex = 85
        Me.txtC4.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtC4.TextBoxLocation = New System.Drawing.Point(0, 0)
        '
        'txtC27
        '
        Me.txtC27.AllowNegatives = False
        Me.txtC27.BackColor = System.Drawing.Color.White
        Me.txtC27.DataFieldName = NortaNix.SU.Fields.CS_PR_PR941_NUMERIC_ENTRY_180
        Me.txtC27.DataTableName = NortaNix.SU.Tables.CS_PR_PR941_FI
        Me.txtC27.EditType = JalnoRen.SasControls.EditTypes.Numeric
        Me.txtC27.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtC27.Location = New System.Drawing.Point(540, 1080)
        Me.txtC27.MaxLength = 14
        Me.txtC27.Name = "txtC27"
        Me.txtC27.SasForm = Me
        Me.txtC27.Size = New System.Drawing.Size(134, 21)
        Me.txtC27.SuDataControl = Me.dcMainDataControl
        Me.txtC27.TabIndex = 108
        Me.txtC27.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtC27.TextBoxLocation = New System.Drawing.Point(0, 0)
        '
        'txtC19
        '
        Me.txtC19.AllowNegatives = False
        Me.txtC19.BackColor = System.Drawing.Color.White
        Me.txtC19.DataFieldName = NortaNix.SU.Fields.CS_PR_PR941_NUMERIC_ENTRY_155
        Me.txtC19.DataTableName = NortaNix.SU.Tables.CS_PR_PR941_FI
        Me.txtC19.EditType = JalnoRen.SasControls.EditTypes.Numeric
        Me.txtC19.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtC19.Location = New System.Drawing.Point(374, 1080)
        Me.txtC19.MaxLength = 14
        Me.txtC19.Name = "txtC19"
        Me.txtC19.SasForm = Me
        Me.txtC19.Size = New System.Drawing.Size(134, 21)
        Me.txtC19.SuDataControl = Me.dcMainDataControl
        Me.txtC19.TabIndex = 100
        Me.txtC19.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtC19.TextBoxLocation = New System.Drawing.Point(0, 0)
        '
        'txtC11
        '
        Me.txtC11.AllowNegatives = False
        Me.txtC11.BackColor = System.Drawing.Color.White
        Me.txtC11.DataFieldName = NortaNix.SU.Fields.CS_PR_PR941_NUMERIC_ENTRY_96
        Me.txtC11.DataTableName = NortaNix.SU.Tables.CS_PR_PR941_FI
        Me.txtC11.EditType = JalnoRen.SasControls.EditTypes.Numeric
        Me.txtC11.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtC11.Location = New System.Drawing.Point(206, 1080)
        Me.txtC11.MaxLength = 14
        Me.txtC11.Name = "txtC11"
        Me.txtC11.SasForm = Me
        Me.txtC11.Size = New System.Drawing.Size(134, 21)
        Me.txtC11.SuDataControl = Me.dcMainDataControl
        Me.txtC11.TabIndex = 92
        Me.txtC11.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtC11.TextBoxLocation = New System.Drawing.Point(0, 0)
        '
        'txtC3
        '
        Me.txtC3.AllowNegatives = False
        Me.txtC3.BackColor = System.Drawing.Color.White
        Me.txtC3.DataFieldName = NortaNix.SU.Fields.CS_PR_PR941_NUMERIC_ENTRY_141
        Me.txtC3.DataTableName = NortaNix.SU.Tables.CS_PR_PR941_FI
        Me.txtC3.EditType = JalnoRen.SasControls.EditTypes.Numeric
        Me.txtC3.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtC3.Location = New System.Drawing.Point(39, 1080)
        Me.txtC3.MaxLength = 14
        Me.txtC3.Name = "txtC3"
        Me.txtC3.SasForm = Me
        Me.txtC3.Size = New System.Drawing.Size(134, 21)
        Me.txtC3.SuDataControl = Me.dcMainDataControl
        Me.txtC3.TabIndex = 84
        Me.txtC3.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtC3.TextBoxLocation = New System.Drawing.Point(0, 0)
        '
        'txtC26
        '
        Me.txtC26.AllowNegatives = False
        Me.txtC26.BackColor = System.Drawing.Color.White
        Me.txtC26.DataFieldName = NortaNix.SU.Fields.CS_PR_PR941_NUMERIC_ENTRY_179
        Me.txtC26.DataTableName = NortaNix.SU.Tables.CS_PR_PR941_FI
        Me.txtC26.EditType = JalnoRen.SasControls.EditTypes.Numeric
        Me.txtC26.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtC26.Location = New System.Drawing.Point(540, 1046)
        Me.txtC26.MaxLength = 14
        Me.txtC26.Name = "txtC26"
        Me.txtC26.SasForm = Me
        Me.txtC26.Size = New System.Drawing.Size(134, 21)
        Me.txtC26.SuDataControl = Me.dcMainDataControl
        Me.txtC26.TabIndex = 107
        Me.txtC26.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtC26.TextBoxLocation = New System.Drawing.Point(0, 0)
        '
        'txtC18
        '
        Me.txtC18.AllowNegatives = False
        Me.txtC18.BackColor = System.Drawing.Color.White
        Me.txtC18.DataFieldName = NortaNix.SU.Fields.CS_PR_PR941_NUMERIC_ENTRY_154
        Me.txtC18.DataTableName = NortaNix.SU.Tables.CS_PR_PR941_FI
        Me.txtC18.EditType = JalnoRen.SasControls.EditTypes.Numeric
        Me.txtC18.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtC18.Location = New System.Drawing.Point(374, 1046)
        Me.txtC18.MaxLength = 14
        Me.txtC18.Name = "txtC18"
        Me.txtC18.SasForm = Me
        Me.txtC18.Size = New System.Drawing.Size(134, 21)
        Me.txtC18.SuDataControl = Me.dcMainDataControl
        Me.txtC18.TabIndex = 99
        Me.txtC18.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtC18.TextBoxLocation = New System.Drawing.Point(0, 0)
        '
        'txtC10
        '
        Me.txtC10.AllowNegatives = False
        Me.txtC10.BackColor = System.Drawing.Color.White
        Me.txtC10.DataFieldName = NortaNix.SU.Fields.CS_PR_PR941_NUMERIC_ENTRY_95
        Me.txtC10.DataTableName = NortaNix.SU.Tables.CS_PR_PR941_FI
        Me.txtC10.EditType = JalnoRen.SasControls.EditTypes.Numeric
        Me.txtC10.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtC10.Location = New System.Drawing.Point(206, 1046)
        Me.txtC10.MaxLength = 14
        Me.txtC10.Name = "txtC10"
        Me.txtC10.SasForm = Me
        Me.txtC10.Size = New System.Drawing.Size(134, 21)
        Me.txtC10.SuDataControl = Me.dcMainDataControl
        Me.txtC10.TabIndex = 91
        Me.txtC10.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtC10.TextBoxLocation = New System.Drawing.Point(0, 0)
        '
        'txtC2
        '
        Me.txtC2.AllowNegatives = False
        Me.txtC2.BackColor = System.Drawing.Color.White
        Me.txtC2.DataFieldName = NortaNix.SU.Fields.CS_PR_PR941_NUMERIC_ENTRY_153
        Me.txtC2.DataTableName = NortaNix.SU.Tables.CS_PR_PR941_FI
        Me.txtC2.EditType = JalnoRen.SasControls.EditTypes.Numeric
        Me.txtC2.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtC2.Location = New System.Drawing.Point(39, 1046)
        Me.txtC2.MaxLength = 14
        Me.txtC2.Name = "txtC2"
        Me.txtC2.SasForm = Me
        Me.txtC2.Size = New System.Drawing.Size(134, 21)
        Me.txtC2.SuDataControl = Me.dcMainDataControl
        Me.txtC2.TabIndex = 83
        Me.txtC2.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtC2.TextBoxLocation = New System.Drawing.Point(0, 0)
        '
        'txtC25
        '
        Me.txtC25.AllowNegatives = False
        Me.txtC25.BackColor = System.Drawing.Color.White
        Me.txtC25.DataFieldName = NortaNix.SU.Fields.CS_PR_PR941_NUMERIC_ENTRY_178
        Me.txtC25.DataTableName = NortaNix.SU.Tables.CS_PR_PR941_FI
        Me.txtC25.EditType = JalnoRen.SasControls.EditTypes.Numeric
        Me.txtC25.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtC25.Location = New System.Drawing.Point(540, 1014)
        Me.txtC25.MaxLength = 14
        Me.txtC25.Name = "txtC25"
        Me.txtC25.SasForm = Me
        Me.txtC25.Size = New System.Drawing.Size(134, 21)
        Me.txtC25.SuDataControl = Me.dcMainDataControl
        Me.txtC25.TabIndex = 106
        Me.txtC25.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtC25.TextBoxLocation = New System.Drawing.Point(0, 0)
        '
        'txtC17
        '
        Me.txtC17.AllowNegatives = False
        Me.txtC17.BackColor = System.Drawing.Color.White
        Me.txtC17.DataFieldName = NortaNix.SU.Fields.CS_PR_PR941_NUMERIC_ENTRY_152
        Me.txtC17.DataTableName = NortaNix.SU.Tables.CS_PR_PR941_FI
        Me.txtC17.EditType = JalnoRen.SasControls.EditTypes.Numeric
        Me.txtC17.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtC17.Location = New System.Drawing.Point(374, 1014)
        Me.txtC17.MaxLength = 14
        Me.txtC17.Name = "txtC17"
        Me.txtC17.SasForm = Me
        Me.txtC17.Size = New System.Drawing.Size(134, 21)
        Me.txtC17.SuDataControl = Me.dcMainDataControl
        Me.txtC17.TabIndex = 98
        Me.txtC17.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtC17.TextBoxLocation = New System.Drawing.Point(0, 0)
        '
        'txtC9
        '
        Me.txtC9.AllowNegatives = False
        Me.txtC9.BackColor = System.Drawing.Color.White
        Me.txtC9.DataFieldName = NortaNix.SU.Fields.CS_PR_PR941_NUMERIC_ENTRY_147
        Me.txtC9.DataTableName = NortaNix.SU.Tables.CS_PR_PR941_FI
        Me.txtC9.EditType = JalnoRen.SasControls.EditTypes.Numeric
        Me.txtC9.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtC9.Location = New System.Drawing.Point(206, 1014)
        Me.txtC9.MaxLength = 14
        Me.txtC9.Name = "txtC9"
        Me.txtC9.SasForm = Me
        Me.txtC9.Size = New System.Drawing.Size(134, 21)
        Me.txtC9.SuDataControl = Me.dcMainDataControl
        Me.txtC9.TabIndex = 90
        Me.txtC9.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtC9.TextBoxLocation = New System.Drawing.Point(0, 0)
        '
        'txtC1
        '
        Me.txtC1.AllowNegatives = False
        Me.txtC1.BackColor = System.Drawing.Color.White
        Me.txtC1.DataFieldName = NortaNix.SU.Fields.CS_PR_PR941_NUMERIC_ENTRY_140
        Me.txtC1.DataTableName = NortaNix.SU.Tables.CS_PR_PR941_FI
        Me.txtC1.EditType = JalnoRen.SasControls.EditTypes.Numeric
        Me.txtC1.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtC1.Location = New System.Drawing.Point(39, 1014)
        Me.txtC1.MaxLength = 14
        Me.txtC1.Name = "txtC1"
        Me.txtC1.SasForm = Me
        Me.txtC1.Size = New System.Drawing.Size(134, 21)
        Me.txtC1.SuDataControl = Me.dcMainDataControl
        Me.txtC1.TabIndex = 82
        Me.txtC1.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtC1.TextBoxLocation = New System.Drawing.Point(0, 0)
        '
        'txtTotalB
        '
        Me.txtTotalB.BackColor = System.Drawing.Color.White
        Me.txtTotalB.DataFieldName = NortaNix.SU.Fields.CS_PR_PR941_NUMERIC_ENTRY_1172
        Me.txtTotalB.DataTableName = NortaNix.SU.Tables.CS_PR_PR941_FI
        Me.txtTotalB.EditType = JalnoRen.SasControls.EditTypes.Numeric
        Me.txtTotalB.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtTotalB.Location = New System.Drawing.Point(699, 763)
        Me.txtTotalB.MaxLength = 14
        Me.txtTotalB.Name = "txtTotalB"

    End Sub


End Class
