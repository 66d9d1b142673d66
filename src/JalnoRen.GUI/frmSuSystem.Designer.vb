<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSuSystem
    Inherits JalnoRen.GUI.frmSuMaint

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSuSystem))
        Dim Appearance132 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance133 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance134 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance135 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance136 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Me.tpGeneral = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.panGeneral = New System.Windows.Forms.Panel
        Me.txtPwdExpireDays = New JalnoRen.SasControls.SUEntry
        Me.txtAccountingBasis = New JalnoRen.SasControls.SuComboEntry
        Me.chkReversingGaap = New JalnoRen.SasControls.SuCheckBox
        Me.panBackgroundColor = New System.Windows.Forms.Panel
        Me.btnReset = New System.Windows.Forms.Button
        Me.cpBackgroundColor = New Infragistics.Win.UltraWinEditors.UltraColorPicker
        Me.lblBackgroundColor = New System.Windows.Forms.Label
        Me.grpEmail = New System.Windows.Forms.GroupBox
        Me.txtPauseBetweenGroups = New JalnoRen.SasControls.SUEntry
        Me.txtNumberOfEmailsPerGroup = New JalnoRen.SasControls.SUEntry
        Me.chkSendEmailsInGroups = New JalnoRen.SasControls.SuCheckBox
        Me.txtDisclaimerFont = New JalnoRen.SasControls.SUEntry
        Me.txtMessageFont = New JalnoRen.SasControls.SUEntry
        Me.txtDisclaimer = New JalnoRen.SasControls.SUEntry
        Me.txtPortNumber = New JalnoRen.SasControls.SUEntry
        Me.txtMailServer = New JalnoRen.SasControls.SUEntry
        Me.chkSSL = New JalnoRen.SasControls.SuCheckBox
        Me.txtFyEndMonth = New JalnoRen.SasControls.SUEntry
        Me.txtArea = New JalnoRen.SasControls.SUEntry
        Me.txtDistrict = New JalnoRen.SasControls.SUEntry
        Me.txtCounty = New JalnoRen.SasControls.SUEntry
        Me.txtFederalID = New JalnoRen.SasControls.SUEntry
        Me.txtEmailAddress = New JalnoRen.SasControls.SUEntry
        Me.txtPhoneNumber1 = New JalnoRen.SasControls.SUEntry
        Me.txtFaxNumber = New JalnoRen.SasControls.SUEntry
        Me.txtPostalCode = New JalnoRen.SasControls.SUEntry
        Me.txtPhoneNumber2 = New JalnoRen.SasControls.SUEntry
        Me.txtState = New JalnoRen.SasControls.SuComboEntry
        Me.txtCity = New JalnoRen.SasControls.SUEntry
        Me.txtAddress2 = New JalnoRen.SasControls.SUEntry
        Me.txtAddress1 = New JalnoRen.SasControls.SUEntry
        Me.txtOrganization = New JalnoRen.SasControls.SUEntry
        Me.txtDbVersion = New JalnoRen.SasControls.SUEntry
        Me.tpBackup = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.panBackup = New System.Windows.Forms.Panel
        Me.txtBackupType = New JalnoRen.SasControls.SUEntry
        Me.lblMakeBackup = New System.Windows.Forms.Label
        Me.btnMakeBackup = New System.Windows.Forms.Button
        Me.txtLastSucessfulBackup = New JalnoRen.SasControls.SUEntry
        Me.txtLastBackupAttempt = New JalnoRen.SasControls.SUEntry
        Me.txtUserName = New JalnoRen.SasControls.SUEntry
        Me.txtPassword = New JalnoRen.SasControls.SUEntry
        Me.txtToEmail = New JalnoRen.SasControls.SUEntry
        Me.chkEmailNotification = New JalnoRen.SasControls.SuCheckBox
        Me.txtBackupTime = New JalnoRen.SasControls.SUEntry
        Me.txtFromDisplayName = New JalnoRen.SasControls.SUEntry
        Me.txtFromEmailAddress = New JalnoRen.SasControls.SUEntry
        Me.chkDailyBackup = New JalnoRen.SasControls.SuCheckBox
        Me.txtBackupCopies = New JalnoRen.SasControls.SUEntry
        Me.txtBackupDays = New JalnoRen.SasControls.SUEntry
        Me.tcMain = New Infragistics.Win.UltraWinTabControl.UltraTabControl
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
        Me.tpGeneral.SuspendLayout()
        Me.panGeneral.SuspendLayout()
        CType(Me.chkReversingGaap, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panBackgroundColor.SuspendLayout()
        CType(Me.cpBackgroundColor, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpEmail.SuspendLayout()
        CType(Me.chkSendEmailsInGroups, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkSSL, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpBackup.SuspendLayout()
        Me.panBackup.SuspendLayout()
        CType(Me.chkEmailNotification, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkDailyBackup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tcMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tcMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.RedisplayAfterSave = False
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
        Me.imgList.Images.SetKeyName(12, "lightning")
        '
        'tpGeneral
        '
        Me.tpGeneral.Controls.Add(Me.panGeneral)
        Me.tpGeneral.Location = New System.Drawing.Point(1, 23)
        Me.tpGeneral.Name = "tpGeneral"
        Me.tpGeneral.Size = New System.Drawing.Size(822, 511)
        '
        'panGeneral
        '
        Me.panGeneral.AutoScroll = True
        Me.panGeneral.AutoScrollMinSize = New System.Drawing.Size(822, 465)
        Me.panGeneral.Controls.Add(Me.txtPwdExpireDays)
        Me.panGeneral.Controls.Add(Me.txtAccountingBasis)
        Me.panGeneral.Controls.Add(Me.chkReversingGaap)
        Me.panGeneral.Controls.Add(Me.panBackgroundColor)
        Me.panGeneral.Controls.Add(Me.grpEmail)
        Me.panGeneral.Controls.Add(Me.txtFyEndMonth)
        Me.panGeneral.Controls.Add(Me.txtArea)
        Me.panGeneral.Controls.Add(Me.txtDistrict)
        Me.panGeneral.Controls.Add(Me.txtCounty)
        Me.panGeneral.Controls.Add(Me.txtFederalID)
        Me.panGeneral.Controls.Add(Me.txtEmailAddress)
        Me.panGeneral.Controls.Add(Me.txtPhoneNumber1)
        Me.panGeneral.Controls.Add(Me.txtFaxNumber)
        Me.panGeneral.Controls.Add(Me.txtPostalCode)
        Me.panGeneral.Controls.Add(Me.txtPhoneNumber2)
        Me.panGeneral.Controls.Add(Me.txtState)
        Me.panGeneral.Controls.Add(Me.txtCity)
        Me.panGeneral.Controls.Add(Me.txtAddress2)
        Me.panGeneral.Controls.Add(Me.txtAddress1)
        Me.panGeneral.Controls.Add(Me.txtOrganization)
        Me.panGeneral.Controls.Add(Me.txtDbVersion)
        Me.panGeneral.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panGeneral.Location = New System.Drawing.Point(0, 0)
        Me.panGeneral.Name = "panGeneral"
        Me.panGeneral.Size = New System.Drawing.Size(822, 511)
        Me.panGeneral.TabIndex = 0
        '
        'txtPwdExpireDays
        '
        Me.txtPwdExpireDays.AllowComma = False
        Me.txtPwdExpireDays.AllowDecimals = False
        Me.txtPwdExpireDays.AllowNegatives = False
        Me.txtPwdExpireDays.AllowNulls = False
        Me.txtPwdExpireDays.EditType = JalnoRen.SasControls.EditTypes.Numeric
        Me.txtPwdExpireDays.IgnoreEdit = True
        Me.txtPwdExpireDays.IgnoreSave = True
        Me.txtPwdExpireDays.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPwdExpireDays.LabelText = "Days Before User Password Change Required"
        Me.txtPwdExpireDays.Location = New System.Drawing.Point(28, 259)
        Me.txtPwdExpireDays.MaxLength = 3
        Me.txtPwdExpireDays.Name = "txtPwdExpireDays"
        Me.txtPwdExpireDays.SasForm = Me
        Me.txtPwdExpireDays.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
        Me.txtPwdExpireDays.Size = New System.Drawing.Size(195, 41)
        Me.txtPwdExpireDays.SuDataControl = Me.dcMainDataControl
        Me.txtPwdExpireDays.TabIndex = 11
        Me.txtPwdExpireDays.TextBoxLocation = New System.Drawing.Point(120, 0)
        '
        'txtAccountingBasis
        '
        Me.txtAccountingBasis.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.NoBusinessLogic
        Me.txtAccountingBasis.Editable = False
        Me.txtAccountingBasis.IgnoreAddNew = True
        Me.txtAccountingBasis.IgnoreEdit = True
        Me.txtAccountingBasis.IgnoreSave = True
        Me.txtAccountingBasis.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtAccountingBasis.LabelText = "Accounting Basis"
        Me.txtAccountingBasis.Location = New System.Drawing.Point(490, 235)
        Me.txtAccountingBasis.Name = "txtAccountingBasis"
        Me.txtAccountingBasis.SasForm = Me
        Me.txtAccountingBasis.Size = New System.Drawing.Size(254, 24)
        Me.txtAccountingBasis.SuDataControl = Me.dcMainDataControl
        Me.txtAccountingBasis.TabIndex = 18
        Me.txtAccountingBasis.TabStop = False
        Me.txtAccountingBasis.TextBoxLocation = New System.Drawing.Point(120, 0)
        Me.txtAccountingBasis.TextBoxReadOnly = True
        Me.txtAccountingBasis.txtEntryValue = CType(resources.GetObject("txtAccountingBasis.txtEntryValue"), Object)
        '
        'chkReversingGaap
        '
        Me.chkReversingGaap.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.NoBusinessLogic
        Appearance132.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Appearance132.TextHAlignAsString = "Left"
        Appearance132.TextVAlignAsString = "Middle"
        Me.chkReversingGaap.Appearance = Appearance132
        Me.chkReversingGaap.IgnoreAddNew = True
        Me.chkReversingGaap.IgnoreEdit = True
        Me.chkReversingGaap.IgnoreSave = True
        Me.chkReversingGaap.Location = New System.Drawing.Point(490, 213)
        Me.chkReversingGaap.Name = "chkReversingGaap"
        Me.chkReversingGaap.Size = New System.Drawing.Size(134, 22)
        Me.chkReversingGaap.SuDataControl = Me.dcMainDataControl
        Me.chkReversingGaap.TabIndex = 17
        Me.chkReversingGaap.Text = "Reversing GAAP"
        Me.chkReversingGaap.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panBackgroundColor
        '
        Me.panBackgroundColor.Controls.Add(Me.btnReset)
        Me.panBackgroundColor.Controls.Add(Me.cpBackgroundColor)
        Me.panBackgroundColor.Controls.Add(Me.lblBackgroundColor)
        Me.panBackgroundColor.Location = New System.Drawing.Point(490, 80)
        Me.panBackgroundColor.Name = "panBackgroundColor"
        Me.panBackgroundColor.Size = New System.Drawing.Size(301, 23)
        Me.panBackgroundColor.TabIndex = 11
        '
        'btnReset
        '
        Me.btnReset.Location = New System.Drawing.Point(248, -1)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(53, 23)
        Me.btnReset.TabIndex = 1
        Me.btnReset.Text = "Reset"
        Me.btnReset.UseVisualStyleBackColor = True
        '
        'cpBackgroundColor
        '
        Me.cpBackgroundColor.Location = New System.Drawing.Point(120, 0)
        Me.cpBackgroundColor.Name = "cpBackgroundColor"
        Me.cpBackgroundColor.Size = New System.Drawing.Size(118, 21)
        Me.cpBackgroundColor.TabIndex = 0
        Me.cpBackgroundColor.Text = "Control"
        '
        'lblBackgroundColor
        '
        Me.lblBackgroundColor.AutoSize = True
        Me.lblBackgroundColor.Location = New System.Drawing.Point(0, 4)
        Me.lblBackgroundColor.Name = "lblBackgroundColor"
        Me.lblBackgroundColor.Size = New System.Drawing.Size(92, 13)
        Me.lblBackgroundColor.TabIndex = 35
        Me.lblBackgroundColor.Text = "Background Color"
        '
        'grpEmail
        '
        Me.grpEmail.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grpEmail.Controls.Add(Me.txtPauseBetweenGroups)
        Me.grpEmail.Controls.Add(Me.txtNumberOfEmailsPerGroup)
        Me.grpEmail.Controls.Add(Me.chkSendEmailsInGroups)
        Me.grpEmail.Controls.Add(Me.txtDisclaimerFont)
        Me.grpEmail.Controls.Add(Me.txtMessageFont)
        Me.grpEmail.Controls.Add(Me.txtDisclaimer)
        Me.grpEmail.Controls.Add(Me.txtPortNumber)
        Me.grpEmail.Controls.Add(Me.txtMailServer)
        Me.grpEmail.Controls.Add(Me.chkSSL)
        Me.grpEmail.Location = New System.Drawing.Point(17, 312)
        Me.grpEmail.MinimumSize = New System.Drawing.Size(796, 193)
        Me.grpEmail.Name = "grpEmail"
        Me.grpEmail.Size = New System.Drawing.Size(796, 196)
        Me.grpEmail.TabIndex = 19
        Me.grpEmail.TabStop = False
        Me.grpEmail.Text = "Email Options"
        '
        'txtPauseBetweenGroups
        '
        Me.txtPauseBetweenGroups.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.NoBusinessLogic
        Me.txtPauseBetweenGroups.AllowComma = False
        Me.txtPauseBetweenGroups.AllowDecimals = False
        Me.txtPauseBetweenGroups.AllowNegatives = False
        Me.txtPauseBetweenGroups.AllowZeros = False
        Me.txtPauseBetweenGroups.Editable = False
        Me.txtPauseBetweenGroups.EditType = JalnoRen.SasControls.EditTypes.Numeric
        Me.txtPauseBetweenGroups.IgnoreAddNew = True
        Me.txtPauseBetweenGroups.IgnoreEdit = True
        Me.txtPauseBetweenGroups.IgnoreSave = True
        Me.txtPauseBetweenGroups.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPauseBetweenGroups.LabelText = "Pause Between Groups (Minutes)"
        Me.txtPauseBetweenGroups.Location = New System.Drawing.Point(550, 61)
        Me.txtPauseBetweenGroups.MaxLength = 2
        Me.txtPauseBetweenGroups.Name = "txtPauseBetweenGroups"
        Me.txtPauseBetweenGroups.SasForm = Me
        Me.txtPauseBetweenGroups.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
        Me.txtPauseBetweenGroups.Size = New System.Drawing.Size(240, 22)
        Me.txtPauseBetweenGroups.SuDataControl = Me.dcMainDataControl
        Me.txtPauseBetweenGroups.TabIndex = 8
        Me.txtPauseBetweenGroups.TabStop = False
        Me.txtPauseBetweenGroups.TextBoxLocation = New System.Drawing.Point(170, 0)
        Me.txtPauseBetweenGroups.TextBoxReadOnly = True
        '
        'txtNumberOfEmailsPerGroup
        '
        Me.txtNumberOfEmailsPerGroup.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.NoBusinessLogic
        Me.txtNumberOfEmailsPerGroup.AllowComma = False
        Me.txtNumberOfEmailsPerGroup.AllowDecimals = False
        Me.txtNumberOfEmailsPerGroup.AllowNegatives = False
        Me.txtNumberOfEmailsPerGroup.AllowZeros = False
        Me.txtNumberOfEmailsPerGroup.Editable = False
        Me.txtNumberOfEmailsPerGroup.EditType = JalnoRen.SasControls.EditTypes.Numeric
        Me.txtNumberOfEmailsPerGroup.IgnoreAddNew = True
        Me.txtNumberOfEmailsPerGroup.IgnoreEdit = True
        Me.txtNumberOfEmailsPerGroup.IgnoreSave = True
        Me.txtNumberOfEmailsPerGroup.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtNumberOfEmailsPerGroup.LabelText = "Number of Emails per Group"
        Me.txtNumberOfEmailsPerGroup.Location = New System.Drawing.Point(550, 39)
        Me.txtNumberOfEmailsPerGroup.MaxLength = 4
        Me.txtNumberOfEmailsPerGroup.Name = "txtNumberOfEmailsPerGroup"
        Me.txtNumberOfEmailsPerGroup.SasForm = Me
        Me.txtNumberOfEmailsPerGroup.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
        Me.txtNumberOfEmailsPerGroup.Size = New System.Drawing.Size(240, 22)
        Me.txtNumberOfEmailsPerGroup.SuDataControl = Me.dcMainDataControl
        Me.txtNumberOfEmailsPerGroup.TabIndex = 7
        Me.txtNumberOfEmailsPerGroup.TabStop = False
        Me.txtNumberOfEmailsPerGroup.TextBoxLocation = New System.Drawing.Point(170, 0)
        Me.txtNumberOfEmailsPerGroup.TextBoxReadOnly = True
        '
        'chkSendEmailsInGroups
        '
        Me.chkSendEmailsInGroups.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.NoBusinessLogic
        Appearance133.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Me.chkSendEmailsInGroups.Appearance = Appearance133
        Me.chkSendEmailsInGroups.Location = New System.Drawing.Point(550, 19)
        Me.chkSendEmailsInGroups.Name = "chkSendEmailsInGroups"
        Me.chkSendEmailsInGroups.Size = New System.Drawing.Size(184, 20)
        Me.chkSendEmailsInGroups.SuDataControl = Me.dcMainDataControl
        Me.chkSendEmailsInGroups.TabIndex = 6
        Me.chkSendEmailsInGroups.Text = "Send Emails in Groups"
        '
        'txtDisclaimerFont
        '
        Me.txtDisclaimerFont.AllowComma = False
        Me.txtDisclaimerFont.AllowNegatives = False
        Me.txtDisclaimerFont.DataFieldName = NortaNix.SU.Fields.DisclaimerFont
        Me.txtDisclaimerFont.DataTableName = NortaNix.SU.Tables.System
        Me.txtDisclaimerFont.EditType = JalnoRen.SasControls.EditTypes.Font
        Me.txtDisclaimerFont.IgnoreEdit = True
        Me.txtDisclaimerFont.IgnoreSave = True
        Me.txtDisclaimerFont.Incrementable = True
        Me.txtDisclaimerFont.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDisclaimerFont.LabelText = "Disclaimer Font"
        Me.txtDisclaimerFont.LabelTextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.txtDisclaimerFont.Location = New System.Drawing.Point(16, 116)
        Me.txtDisclaimerFont.MaxLength = 50
        Me.txtDisclaimerFont.Name = "txtDisclaimerFont"
        Me.txtDisclaimerFont.SasForm = Me
        Me.txtDisclaimerFont.Size = New System.Drawing.Size(498, 33)
        Me.txtDisclaimerFont.SuDataControl = Me.dcMainDataControl
        Me.txtDisclaimerFont.TabIndex = 4
        Me.txtDisclaimerFont.TextBoxLocation = New System.Drawing.Point(120, 0)
        Me.txtDisclaimerFont.TextBoxReadOnly = True
        '
        'txtMessageFont
        '
        Me.txtMessageFont.AllowComma = False
        Me.txtMessageFont.AllowNegatives = False
        Me.txtMessageFont.DataFieldName = NortaNix.SU.Fields.MessageFont
        Me.txtMessageFont.DataTableName = NortaNix.SU.Tables.System
        Me.txtMessageFont.EditType = JalnoRen.SasControls.EditTypes.Font
        Me.txtMessageFont.IgnoreEdit = True
        Me.txtMessageFont.IgnoreSave = True
        Me.txtMessageFont.Incrementable = True
        Me.txtMessageFont.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtMessageFont.LabelText = "Email Message Font"
        Me.txtMessageFont.LabelTextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.txtMessageFont.Location = New System.Drawing.Point(16, 83)
        Me.txtMessageFont.MaxLength = 50
        Me.txtMessageFont.Name = "txtMessageFont"
        Me.txtMessageFont.SasForm = Me
        Me.txtMessageFont.Size = New System.Drawing.Size(498, 33)
        Me.txtMessageFont.SuDataControl = Me.dcMainDataControl
        Me.txtMessageFont.TabIndex = 3
        Me.txtMessageFont.TextBoxLocation = New System.Drawing.Point(120, 0)
        Me.txtMessageFont.TextBoxReadOnly = True
        '
        'txtDisclaimer
        '
        Me.txtDisclaimer.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.NoBusinessLogic
        Me.txtDisclaimer.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.txtDisclaimer.IgnoreAddNew = True
        Me.txtDisclaimer.IgnoreEdit = True
        Me.txtDisclaimer.IgnoreSave = True
        Me.txtDisclaimer.LabelLocation = New System.Drawing.Point(0, 4)
        Me.txtDisclaimer.LabelText = "Disclaimer"
        Me.txtDisclaimer.LabelTextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.txtDisclaimer.Location = New System.Drawing.Point(16, 149)
        Me.txtDisclaimer.MaxLength = 1000
        Me.txtDisclaimer.MultiLine = True
        Me.txtDisclaimer.Name = "txtDisclaimer"
        Me.txtDisclaimer.SasForm = Me
        Me.txtDisclaimer.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
        Me.txtDisclaimer.Size = New System.Drawing.Size(774, 41)
        Me.txtDisclaimer.SuDataControl = Me.dcMainDataControl
        Me.txtDisclaimer.TabIndex = 5
        Me.txtDisclaimer.TextBoxLocation = New System.Drawing.Point(120, 0)
        Me.txtDisclaimer.TextScrollBars = System.Windows.Forms.ScrollBars.Vertical
        '
        'txtPortNumber
        '
        Me.txtPortNumber.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.NoBusinessLogic
        Me.txtPortNumber.AllowComma = False
        Me.txtPortNumber.AllowDecimals = False
        Me.txtPortNumber.AllowNegatives = False
        Me.txtPortNumber.EditType = JalnoRen.SasControls.EditTypes.Numeric
        Me.txtPortNumber.IgnoreAddNew = True
        Me.txtPortNumber.IgnoreEdit = True
        Me.txtPortNumber.IgnoreSave = True
        Me.txtPortNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPortNumber.LabelText = "Port Number"
        Me.txtPortNumber.Location = New System.Drawing.Point(16, 61)
        Me.txtPortNumber.MaxLength = 3
        Me.txtPortNumber.Name = "txtPortNumber"
        Me.txtPortNumber.SasForm = Me
        Me.txtPortNumber.SearchImage = JalnoRen.SasControls.SearchImages.Binoc
        Me.txtPortNumber.Size = New System.Drawing.Size(195, 22)
        Me.txtPortNumber.SuDataControl = Me.dcMainDataControl
        Me.txtPortNumber.TabIndex = 2
        Me.txtPortNumber.TextBoxLocation = New System.Drawing.Point(120, 0)
        '
        'txtMailServer
        '
        Me.txtMailServer.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.NoBusinessLogic
        Me.txtMailServer.IgnoreAddNew = True
        Me.txtMailServer.IgnoreEdit = True
        Me.txtMailServer.IgnoreSave = True
        Me.txtMailServer.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtMailServer.LabelText = "Mail Server"
        Me.txtMailServer.Location = New System.Drawing.Point(16, 39)
        Me.txtMailServer.MaxLength = 50
        Me.txtMailServer.Name = "txtMailServer"
        Me.txtMailServer.SasForm = Me
        Me.txtMailServer.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
        Me.txtMailServer.Size = New System.Drawing.Size(437, 22)
        Me.txtMailServer.SuDataControl = Me.dcMainDataControl
        Me.txtMailServer.TabIndex = 1
        Me.txtMailServer.TextBoxLocation = New System.Drawing.Point(120, 0)
        '
        'chkSSL
        '
        Me.chkSSL.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.NoBusinessLogic
        Appearance134.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Me.chkSSL.Appearance = Appearance134
        Me.chkSSL.Location = New System.Drawing.Point(16, 19)
        Me.chkSSL.Name = "chkSSL"
        Me.chkSSL.Size = New System.Drawing.Size(134, 20)
        Me.chkSSL.SuDataControl = Me.dcMainDataControl
        Me.chkSSL.TabIndex = 0
        Me.chkSSL.Text = "Enable SSL"
        '
        'txtFyEndMonth
        '
        Me.txtFyEndMonth.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.NoBusinessLogic
        Me.txtFyEndMonth.AllowComma = False
        Me.txtFyEndMonth.AllowDecimals = False
        Me.txtFyEndMonth.AllowNegatives = False
        Me.txtFyEndMonth.AllowZeros = False
        Me.txtFyEndMonth.EditType = JalnoRen.SasControls.EditTypes.Numeric
        Me.txtFyEndMonth.IgnoreAddNew = True
        Me.txtFyEndMonth.IgnoreEdit = True
        Me.txtFyEndMonth.IgnoreSave = True
        Me.txtFyEndMonth.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFyEndMonth.LabelText = "Fiscal Year End Month"
        Me.txtFyEndMonth.Location = New System.Drawing.Point(490, 191)
        Me.txtFyEndMonth.MaxLength = 2
        Me.txtFyEndMonth.Name = "txtFyEndMonth"
        Me.txtFyEndMonth.Required = True
        Me.txtFyEndMonth.SasForm = Me
        Me.txtFyEndMonth.SearchImage = JalnoRen.SasControls.SearchImages.Binoc
        Me.txtFyEndMonth.Size = New System.Drawing.Size(195, 22)
        Me.txtFyEndMonth.SuDataControl = Me.dcMainDataControl
        Me.txtFyEndMonth.TabIndex = 16
        Me.txtFyEndMonth.TextBoxLocation = New System.Drawing.Point(120, 0)
        '
        'txtArea
        '
        Me.txtArea.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.NoBusinessLogic
        Me.txtArea.IgnoreAddNew = True
        Me.txtArea.IgnoreEdit = True
        Me.txtArea.IgnoreSave = True
        Me.txtArea.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtArea.LabelText = "AEA Number"
        Me.txtArea.Location = New System.Drawing.Point(490, 169)
        Me.txtArea.MaxLength = 30
        Me.txtArea.Name = "txtArea"
        Me.txtArea.SasForm = Me
        Me.txtArea.SearchImage = JalnoRen.SasControls.SearchImages.Binoc
        Me.txtArea.Size = New System.Drawing.Size(294, 22)
        Me.txtArea.SuDataControl = Me.dcMainDataControl
        Me.txtArea.TabIndex = 15
        Me.txtArea.TextBoxLocation = New System.Drawing.Point(120, 0)
        '
        'txtDistrict
        '
        Me.txtDistrict.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.NoBusinessLogic
        Me.txtDistrict.IgnoreAddNew = True
        Me.txtDistrict.IgnoreEdit = True
        Me.txtDistrict.IgnoreSave = True
        Me.txtDistrict.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDistrict.LabelText = "District"
        Me.txtDistrict.Location = New System.Drawing.Point(490, 147)
        Me.txtDistrict.MaxLength = 30
        Me.txtDistrict.Name = "txtDistrict"
        Me.txtDistrict.SasForm = Me
        Me.txtDistrict.SearchImage = JalnoRen.SasControls.SearchImages.Binoc
        Me.txtDistrict.Size = New System.Drawing.Size(294, 22)
        Me.txtDistrict.SuDataControl = Me.dcMainDataControl
        Me.txtDistrict.TabIndex = 14
        Me.txtDistrict.TextBoxLocation = New System.Drawing.Point(120, 0)
        '
        'txtCounty
        '
        Me.txtCounty.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.NoBusinessLogic
        Me.txtCounty.IgnoreAddNew = True
        Me.txtCounty.IgnoreEdit = True
        Me.txtCounty.IgnoreSave = True
        Me.txtCounty.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCounty.LabelText = "County"
        Me.txtCounty.Location = New System.Drawing.Point(490, 125)
        Me.txtCounty.MaxLength = 30
        Me.txtCounty.Name = "txtCounty"
        Me.txtCounty.OwnerName = "frmSuMaint"
        Me.txtCounty.SasForm = Me
        Me.txtCounty.SearchImage = JalnoRen.SasControls.SearchImages.Binoc
        Me.txtCounty.Size = New System.Drawing.Size(294, 22)
        Me.txtCounty.SuDataControl = Me.dcMainDataControl
        Me.txtCounty.TabIndex = 13
        Me.txtCounty.TextBoxLocation = New System.Drawing.Point(120, 0)
        '
        'txtFederalID
        '
        Me.txtFederalID.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.NoBusinessLogic
        Me.txtFederalID.DataFieldName = NortaNix.SU.Fields.FederalID
        Me.txtFederalID.EditType = JalnoRen.SasControls.EditTypes.Alpha
        Me.txtFederalID.IgnoreAddNew = True
        Me.txtFederalID.IgnoreEdit = True
        Me.txtFederalID.IgnoreSave = True
        Me.txtFederalID.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFederalID.LabelText = "Federal ID"
        Me.txtFederalID.Location = New System.Drawing.Point(490, 103)
        Me.txtFederalID.MaxLength = 10
        Me.txtFederalID.Name = "txtFederalID"
        Me.txtFederalID.SasForm = Me
        Me.txtFederalID.SearchImage = JalnoRen.SasControls.SearchImages.Binoc
        Me.txtFederalID.Size = New System.Drawing.Size(242, 22)
        Me.txtFederalID.SuDataControl = Me.dcMainDataControl
        Me.txtFederalID.TabIndex = 12
        Me.txtFederalID.TextBoxLocation = New System.Drawing.Point(120, 0)
        Me.txtFederalID.ValidationMask = "1234567890-"
        '
        'txtEmailAddress
        '
        Me.txtEmailAddress.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.NoBusinessLogic
        Me.txtEmailAddress.DataFieldName = NortaNix.SU.Fields.EmailAddress
        Me.txtEmailAddress.IgnoreAddNew = True
        Me.txtEmailAddress.IgnoreEdit = True
        Me.txtEmailAddress.IgnoreSave = True
        Me.txtEmailAddress.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEmailAddress.LabelText = "Email Address"
        Me.txtEmailAddress.Location = New System.Drawing.Point(28, 237)
        Me.txtEmailAddress.MaxLength = 50
        Me.txtEmailAddress.Name = "txtEmailAddress"
        Me.txtEmailAddress.SasForm = Me
        Me.txtEmailAddress.SearchImage = JalnoRen.SasControls.SearchImages.Binoc
        Me.txtEmailAddress.Size = New System.Drawing.Size(462, 22)
        Me.txtEmailAddress.SuDataControl = Me.dcMainDataControl
        Me.txtEmailAddress.TabIndex = 10
        Me.txtEmailAddress.TextBoxLocation = New System.Drawing.Point(120, 0)
        '
        'txtPhoneNumber1
        '
        Me.txtPhoneNumber1.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.NoBusinessLogic
        Me.txtPhoneNumber1.DataFieldName = NortaNix.SU.Fields.PhoneNumber
        Me.txtPhoneNumber1.EditType = JalnoRen.SasControls.EditTypes.Phone
        Me.txtPhoneNumber1.IgnoreAddNew = True
        Me.txtPhoneNumber1.IgnoreEdit = True
        Me.txtPhoneNumber1.IgnoreSave = True
        Me.txtPhoneNumber1.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPhoneNumber1.LabelText = "Phone Number 1"
        Me.txtPhoneNumber1.Location = New System.Drawing.Point(28, 171)
        Me.txtPhoneNumber1.MaxLength = 20
        Me.txtPhoneNumber1.Name = "txtPhoneNumber1"
        Me.txtPhoneNumber1.SasForm = Me
        Me.txtPhoneNumber1.SearchImage = JalnoRen.SasControls.SearchImages.Binoc
        Me.txtPhoneNumber1.Size = New System.Drawing.Size(294, 22)
        Me.txtPhoneNumber1.SuDataControl = Me.dcMainDataControl
        Me.txtPhoneNumber1.TabIndex = 7
        Me.txtPhoneNumber1.TextBoxLocation = New System.Drawing.Point(120, 0)
        '
        'txtFaxNumber
        '
        Me.txtFaxNumber.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.NoBusinessLogic
        Me.txtFaxNumber.DataFieldName = NortaNix.SU.Fields.FaxNumber
        Me.txtFaxNumber.EditType = JalnoRen.SasControls.EditTypes.Phone
        Me.txtFaxNumber.IgnoreAddNew = True
        Me.txtFaxNumber.IgnoreEdit = True
        Me.txtFaxNumber.IgnoreSave = True
        Me.txtFaxNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFaxNumber.LabelText = "Fax Number"
        Me.txtFaxNumber.Location = New System.Drawing.Point(28, 215)
        Me.txtFaxNumber.MaxLength = 20
        Me.txtFaxNumber.Name = "txtFaxNumber"
        Me.txtFaxNumber.SasForm = Me
        Me.txtFaxNumber.SearchImage = JalnoRen.SasControls.SearchImages.Binoc
        Me.txtFaxNumber.Size = New System.Drawing.Size(294, 22)
        Me.txtFaxNumber.SuDataControl = Me.dcMainDataControl
        Me.txtFaxNumber.TabIndex = 9
        Me.txtFaxNumber.TextBoxLocation = New System.Drawing.Point(120, 0)
        '
        'txtPostalCode
        '
        Me.txtPostalCode.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.NoBusinessLogic
        Me.txtPostalCode.DataFieldName = NortaNix.SU.Fields.PostalCode
        Me.txtPostalCode.EditType = JalnoRen.SasControls.EditTypes.ZipCode
        Me.txtPostalCode.IgnoreAddNew = True
        Me.txtPostalCode.IgnoreEdit = True
        Me.txtPostalCode.IgnoreSave = True
        Me.txtPostalCode.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPostalCode.LabelText = "Zip Code"
        Me.txtPostalCode.Location = New System.Drawing.Point(28, 149)
        Me.txtPostalCode.MaxLength = 20
        Me.txtPostalCode.Name = "txtPostalCode"
        Me.txtPostalCode.SasForm = Me
        Me.txtPostalCode.SearchImage = JalnoRen.SasControls.SearchImages.Binoc
        Me.txtPostalCode.Size = New System.Drawing.Size(242, 22)
        Me.txtPostalCode.SuDataControl = Me.dcMainDataControl
        Me.txtPostalCode.TabIndex = 6
        Me.txtPostalCode.TextBoxLocation = New System.Drawing.Point(120, 0)
        '
        'txtPhoneNumber2
        '
        Me.txtPhoneNumber2.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.NoBusinessLogic
        Me.txtPhoneNumber2.DataFieldName = NortaNix.SU.Fields.PhoneNumber2
        Me.txtPhoneNumber2.EditType = JalnoRen.SasControls.EditTypes.Phone
        Me.txtPhoneNumber2.IgnoreAddNew = True
        Me.txtPhoneNumber2.IgnoreEdit = True
        Me.txtPhoneNumber2.IgnoreSave = True
        Me.txtPhoneNumber2.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPhoneNumber2.LabelText = "Phone Number 2"
        Me.txtPhoneNumber2.Location = New System.Drawing.Point(28, 193)
        Me.txtPhoneNumber2.MaxLength = 20
        Me.txtPhoneNumber2.Name = "txtPhoneNumber2"
        Me.txtPhoneNumber2.SasForm = Me
        Me.txtPhoneNumber2.SearchImage = JalnoRen.SasControls.SearchImages.Binoc
        Me.txtPhoneNumber2.Size = New System.Drawing.Size(294, 22)
        Me.txtPhoneNumber2.SuDataControl = Me.dcMainDataControl
        Me.txtPhoneNumber2.TabIndex = 8
        Me.txtPhoneNumber2.TextBoxLocation = New System.Drawing.Point(120, 0)
        '
        'txtState
        '
        Me.txtState.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.NoBusinessLogic
        Me.txtState.DataFieldName = NortaNix.SU.Fields.State
        Me.txtState.IgnoreAddNew = True
        Me.txtState.IgnoreEdit = True
        Me.txtState.IgnoreSave = True
        Me.txtState.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtState.LabelText = "State"
        Me.txtState.Location = New System.Drawing.Point(28, 125)
        Me.txtState.MaxLength = 10
        Me.txtState.Name = "txtState"
        Me.txtState.RequiresAdditionalValidation = True
        Me.txtState.SasForm = Me
        Me.txtState.Size = New System.Drawing.Size(195, 24)
        Me.txtState.SuDataControl = Me.dcMainDataControl
        Me.txtState.TabIndex = 5
        Me.txtState.TextBoxLocation = New System.Drawing.Point(120, 0)
        Me.txtState.txtEntryValue = CType(resources.GetObject("txtState.txtEntryValue"), Object)
        '
        'txtCity
        '
        Me.txtCity.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.NoBusinessLogic
        Me.txtCity.DataFieldName = NortaNix.SU.Fields.City
        Me.txtCity.IgnoreAddNew = True
        Me.txtCity.IgnoreEdit = True
        Me.txtCity.IgnoreSave = True
        Me.txtCity.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCity.LabelText = "City"
        Me.txtCity.Location = New System.Drawing.Point(28, 103)
        Me.txtCity.MaxLength = 30
        Me.txtCity.Name = "txtCity"
        Me.txtCity.SasForm = Me
        Me.txtCity.SearchImage = JalnoRen.SasControls.SearchImages.Binoc
        Me.txtCity.Size = New System.Drawing.Size(364, 22)
        Me.txtCity.SuDataControl = Me.dcMainDataControl
        Me.txtCity.TabIndex = 4
        Me.txtCity.TextBoxLocation = New System.Drawing.Point(120, 0)
        '
        'txtAddress2
        '
        Me.txtAddress2.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.NoBusinessLogic
        Me.txtAddress2.DataFieldName = NortaNix.SU.Fields.Address2
        Me.txtAddress2.IgnoreAddNew = True
        Me.txtAddress2.IgnoreEdit = True
        Me.txtAddress2.IgnoreSave = True
        Me.txtAddress2.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtAddress2.LabelText = "Address 2"
        Me.txtAddress2.Location = New System.Drawing.Point(28, 81)
        Me.txtAddress2.MaxLength = 50
        Me.txtAddress2.Name = "txtAddress2"
        Me.txtAddress2.SasForm = Me
        Me.txtAddress2.SearchImage = JalnoRen.SasControls.SearchImages.Binoc
        Me.txtAddress2.Size = New System.Drawing.Size(462, 22)
        Me.txtAddress2.SuDataControl = Me.dcMainDataControl
        Me.txtAddress2.TabIndex = 3
        Me.txtAddress2.TextBoxLocation = New System.Drawing.Point(120, 0)
        '
        'txtAddress1
        '
        Me.txtAddress1.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.NoBusinessLogic
        Me.txtAddress1.DataFieldName = NortaNix.SU.Fields.Address1
        Me.txtAddress1.IgnoreAddNew = True
        Me.txtAddress1.IgnoreEdit = True
        Me.txtAddress1.IgnoreSave = True
        Me.txtAddress1.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtAddress1.LabelText = "Address 1"
        Me.txtAddress1.Location = New System.Drawing.Point(28, 59)
        Me.txtAddress1.MaxLength = 50
        Me.txtAddress1.Name = "txtAddress1"
        Me.txtAddress1.SasForm = Me
        Me.txtAddress1.SearchImage = JalnoRen.SasControls.SearchImages.Binoc
        Me.txtAddress1.Size = New System.Drawing.Size(462, 22)
        Me.txtAddress1.SuDataControl = Me.dcMainDataControl
        Me.txtAddress1.TabIndex = 2
        Me.txtAddress1.TextBoxLocation = New System.Drawing.Point(120, 0)
        '
        'txtOrganization
        '
        Me.txtOrganization.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.NoBusinessLogic
        Me.txtOrganization.Editable = False
        Me.txtOrganization.IgnoreAddNew = True
        Me.txtOrganization.IgnoreEdit = True
        Me.txtOrganization.IgnoreSave = True
        Me.txtOrganization.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtOrganization.LabelText = "Organization"
        Me.txtOrganization.Location = New System.Drawing.Point(28, 37)
        Me.txtOrganization.Name = "txtOrganization"
        Me.txtOrganization.SasForm = Me
        Me.txtOrganization.SearchImage = JalnoRen.SasControls.SearchImages.Binoc
        Me.txtOrganization.Size = New System.Drawing.Size(561, 22)
        Me.txtOrganization.SuDataControl = Me.dcMainDataControl
        Me.txtOrganization.TabIndex = 1
        Me.txtOrganization.TabStop = False
        Me.txtOrganization.TextBoxLocation = New System.Drawing.Point(120, 0)
        Me.txtOrganization.TextBoxReadOnly = True
        '
        'txtDbVersion
        '
        Me.txtDbVersion.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.NoBusinessLogic
        Me.txtDbVersion.EditType = JalnoRen.SasControls.EditTypes.MultiLineText
        Me.txtDbVersion.IgnoreAddNew = True
        Me.txtDbVersion.IgnoreEdit = True
        Me.txtDbVersion.IgnoreSave = True
        Me.txtDbVersion.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDbVersion.LabelText = "Database Version"
        Me.txtDbVersion.Location = New System.Drawing.Point(28, 15)
        Me.txtDbVersion.Name = "txtDbVersion"
        Me.txtDbVersion.SasForm = Me
        Me.txtDbVersion.SearchImage = JalnoRen.SasControls.SearchImages.Binoc
        Me.txtDbVersion.Size = New System.Drawing.Size(229, 22)
        Me.txtDbVersion.SuDataControl = Me.dcMainDataControl
        Me.txtDbVersion.TabIndex = 0
        Me.txtDbVersion.TextBoxLocation = New System.Drawing.Point(120, 0)
        '
        'tpBackup
        '
        Me.tpBackup.Controls.Add(Me.panBackup)
        Me.tpBackup.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpBackup.Name = "tpBackup"
        Me.tpBackup.Size = New System.Drawing.Size(822, 511)
        '
        'panBackup
        '
        Me.panBackup.AutoScroll = True
        Me.panBackup.Controls.Add(Me.txtBackupType)
        Me.panBackup.Controls.Add(Me.lblMakeBackup)
        Me.panBackup.Controls.Add(Me.btnMakeBackup)
        Me.panBackup.Controls.Add(Me.txtLastSucessfulBackup)
        Me.panBackup.Controls.Add(Me.txtLastBackupAttempt)
        Me.panBackup.Controls.Add(Me.txtUserName)
        Me.panBackup.Controls.Add(Me.txtPassword)
        Me.panBackup.Controls.Add(Me.txtToEmail)
        Me.panBackup.Controls.Add(Me.chkEmailNotification)
        Me.panBackup.Controls.Add(Me.txtBackupTime)
        Me.panBackup.Controls.Add(Me.txtFromDisplayName)
        Me.panBackup.Controls.Add(Me.txtFromEmailAddress)
        Me.panBackup.Controls.Add(Me.chkDailyBackup)
        Me.panBackup.Controls.Add(Me.txtBackupCopies)
        Me.panBackup.Controls.Add(Me.txtBackupDays)
        Me.panBackup.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panBackup.Location = New System.Drawing.Point(0, 0)
        Me.panBackup.Name = "panBackup"
        Me.panBackup.Size = New System.Drawing.Size(822, 511)
        Me.panBackup.TabIndex = 0
        '
        'txtBackupType
        '
        Me.txtBackupType.Editable = False
        Me.txtBackupType.IgnoreAddNew = True
        Me.txtBackupType.IgnoreEdit = True
        Me.txtBackupType.IgnoreSave = True
        Me.txtBackupType.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtBackupType.LabelText = "Backup Type"
        Me.txtBackupType.Location = New System.Drawing.Point(377, 280)
        Me.txtBackupType.Name = "txtBackupType"
        Me.txtBackupType.SasForm = Me
        Me.txtBackupType.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
        Me.txtBackupType.Size = New System.Drawing.Size(265, 22)
        Me.txtBackupType.TabIndex = 12
        Me.txtBackupType.TabStop = False
        Me.txtBackupType.TextBoxLocation = New System.Drawing.Point(90, 0)
        Me.txtBackupType.TextBoxReadOnly = True
        '
        'lblMakeBackup
        '
        Me.lblMakeBackup.AutoSize = True
        Me.lblMakeBackup.Location = New System.Drawing.Point(21, 262)
        Me.lblMakeBackup.Name = "lblMakeBackup"
        Me.lblMakeBackup.Size = New System.Drawing.Size(139, 13)
        Me.lblMakeBackup.TabIndex = 14
        Me.lblMakeBackup.Text = "Make Today's Backup Now"
        '
        'btnMakeBackup
        '
        Me.btnMakeBackup.ImageKey = "lightning"
        Me.btnMakeBackup.ImageList = Me.imgList
        Me.btnMakeBackup.Location = New System.Drawing.Point(210, 257)
        Me.btnMakeBackup.Name = "btnMakeBackup"
        Me.btnMakeBackup.Size = New System.Drawing.Size(22, 22)
        Me.btnMakeBackup.TabIndex = 10
        Me.btnMakeBackup.UseVisualStyleBackColor = True
        '
        'txtLastSucessfulBackup
        '
        Me.txtLastSucessfulBackup.Editable = False
        Me.txtLastSucessfulBackup.IgnoreAddNew = True
        Me.txtLastSucessfulBackup.IgnoreEdit = True
        Me.txtLastSucessfulBackup.IgnoreSave = True
        Me.txtLastSucessfulBackup.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtLastSucessfulBackup.LabelText = "Last Successful Daily Backup"
        Me.txtLastSucessfulBackup.Location = New System.Drawing.Point(21, 302)
        Me.txtLastSucessfulBackup.Name = "txtLastSucessfulBackup"
        Me.txtLastSucessfulBackup.SasForm = Me
        Me.txtLastSucessfulBackup.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
        Me.txtLastSucessfulBackup.Size = New System.Drawing.Size(356, 22)
        Me.txtLastSucessfulBackup.TabIndex = 13
        Me.txtLastSucessfulBackup.TabStop = False
        Me.txtLastSucessfulBackup.TextBoxLocation = New System.Drawing.Point(190, 0)
        Me.txtLastSucessfulBackup.TextBoxReadOnly = True
        '
        'txtLastBackupAttempt
        '
        Me.txtLastBackupAttempt.Editable = False
        Me.txtLastBackupAttempt.IgnoreAddNew = True
        Me.txtLastBackupAttempt.IgnoreEdit = True
        Me.txtLastBackupAttempt.IgnoreSave = True
        Me.txtLastBackupAttempt.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtLastBackupAttempt.LabelText = "Last Daily Backup Attempt"
        Me.txtLastBackupAttempt.Location = New System.Drawing.Point(21, 280)
        Me.txtLastBackupAttempt.Name = "txtLastBackupAttempt"
        Me.txtLastBackupAttempt.SasForm = Me
        Me.txtLastBackupAttempt.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
        Me.txtLastBackupAttempt.Size = New System.Drawing.Size(356, 22)
        Me.txtLastBackupAttempt.TabIndex = 11
        Me.txtLastBackupAttempt.TabStop = False
        Me.txtLastBackupAttempt.TextBoxLocation = New System.Drawing.Point(190, 0)
        Me.txtLastBackupAttempt.TextBoxReadOnly = True
        '
        'txtUserName
        '
        Me.txtUserName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtUserName.IgnoreAddNew = True
        Me.txtUserName.IgnoreEdit = True
        Me.txtUserName.IgnoreSave = True
        Me.txtUserName.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtUserName.LabelText = "User Name"
        Me.txtUserName.Location = New System.Drawing.Point(21, 196)
        Me.txtUserName.MaxLength = 128
        Me.txtUserName.MinimumSize = New System.Drawing.Size(545, 22)
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.SasForm = Me
        Me.txtUserName.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
        Me.txtUserName.Size = New System.Drawing.Size(559, 22)
        Me.txtUserName.SuDataControl = Me.dcMainDataControl
        Me.txtUserName.TabIndex = 8
        Me.txtUserName.TextBoxLocation = New System.Drawing.Point(190, 0)
        '
        'txtPassword
        '
        Me.txtPassword.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPassword.IgnoreAddNew = True
        Me.txtPassword.IgnoreEdit = True
        Me.txtPassword.IgnoreSave = True
        Me.txtPassword.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPassword.LabelText = "Password"
        Me.txtPassword.Location = New System.Drawing.Point(21, 218)
        Me.txtPassword.MaxLength = 128
        Me.txtPassword.MinimumSize = New System.Drawing.Size(545, 22)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.SasForm = Me
        Me.txtPassword.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
        Me.txtPassword.Size = New System.Drawing.Size(559, 22)
        Me.txtPassword.SuDataControl = Me.dcMainDataControl
        Me.txtPassword.TabIndex = 9
        Me.txtPassword.TextBoxLocation = New System.Drawing.Point(190, 0)
        '
        'txtToEmail
        '
        Me.txtToEmail.AllowComma = False
        Me.txtToEmail.AllowDecimals = False
        Me.txtToEmail.AllowNegatives = False
        Me.txtToEmail.AllowZeros = False
        Me.txtToEmail.DataTableName = NortaNix.SU.Tables.SchoolSystem
        Me.txtToEmail.EditType = JalnoRen.SasControls.EditTypes.Email
        Me.txtToEmail.IgnoreAddNew = True
        Me.txtToEmail.IgnoreEdit = True
        Me.txtToEmail.IgnoreSave = True
        Me.txtToEmail.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtToEmail.LabelText = "To Email Address"
        Me.txtToEmail.Location = New System.Drawing.Point(21, 130)
        Me.txtToEmail.MaxLength = 128
        Me.txtToEmail.Name = "txtToEmail"
        Me.txtToEmail.SasForm = Me
        Me.txtToEmail.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
        Me.txtToEmail.SearchPerform = False
        Me.txtToEmail.Size = New System.Drawing.Size(698, 22)
        Me.txtToEmail.SuDataControl = Me.dcMainDataControl
        Me.txtToEmail.TabIndex = 5
        Me.txtToEmail.Tag = ";"
        Me.txtToEmail.TextBoxLocation = New System.Drawing.Point(190, 0)
        '
        'chkEmailNotification
        '
        Me.chkEmailNotification.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.NoBusinessLogic
        Appearance135.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Me.chkEmailNotification.Appearance = Appearance135
        Me.chkEmailNotification.Location = New System.Drawing.Point(21, 110)
        Me.chkEmailNotification.Name = "chkEmailNotification"
        Me.chkEmailNotification.Size = New System.Drawing.Size(205, 20)
        Me.chkEmailNotification.SuDataControl = Me.dcMainDataControl
        Me.chkEmailNotification.TabIndex = 4
        Me.chkEmailNotification.Text = "Email Notification"
        '
        'txtBackupTime
        '
        Me.txtBackupTime.DataTableName = NortaNix.SU.Tables.SchoolSystem
        Me.txtBackupTime.EditType = JalnoRen.SasControls.EditTypes.Time
        Me.txtBackupTime.IgnoreAddNew = True
        Me.txtBackupTime.IgnoreEdit = True
        Me.txtBackupTime.IgnoreSave = True
        Me.txtBackupTime.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtBackupTime.LabelText = "Backup Time"
        Me.txtBackupTime.Location = New System.Drawing.Point(21, 88)
        Me.txtBackupTime.MaxLength = 8
        Me.txtBackupTime.Name = "txtBackupTime"
        Me.txtBackupTime.SasForm = Me
        Me.txtBackupTime.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
        Me.txtBackupTime.Size = New System.Drawing.Size(274, 22)
        Me.txtBackupTime.SuDataControl = Me.dcMainDataControl
        Me.txtBackupTime.TabIndex = 3
        Me.txtBackupTime.TextBoxLocation = New System.Drawing.Point(190, 0)
        '
        'txtFromDisplayName
        '
        Me.txtFromDisplayName.AllowComma = False
        Me.txtFromDisplayName.AllowDecimals = False
        Me.txtFromDisplayName.AllowNegatives = False
        Me.txtFromDisplayName.AllowZeros = False
        Me.txtFromDisplayName.DataTableName = NortaNix.SU.Tables.SchoolSystem
        Me.txtFromDisplayName.IgnoreAddNew = True
        Me.txtFromDisplayName.IgnoreEdit = True
        Me.txtFromDisplayName.IgnoreSave = True
        Me.txtFromDisplayName.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFromDisplayName.LabelText = "From Display Name"
        Me.txtFromDisplayName.Location = New System.Drawing.Point(21, 174)
        Me.txtFromDisplayName.MaxLength = 128
        Me.txtFromDisplayName.Name = "txtFromDisplayName"
        Me.txtFromDisplayName.SasForm = Me
        Me.txtFromDisplayName.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
        Me.txtFromDisplayName.Size = New System.Drawing.Size(698, 22)
        Me.txtFromDisplayName.SuDataControl = Me.dcMainDataControl
        Me.txtFromDisplayName.TabIndex = 7
        Me.txtFromDisplayName.TextBoxLocation = New System.Drawing.Point(190, 0)
        '
        'txtFromEmailAddress
        '
        Me.txtFromEmailAddress.AllowComma = False
        Me.txtFromEmailAddress.AllowDecimals = False
        Me.txtFromEmailAddress.AllowNegatives = False
        Me.txtFromEmailAddress.AllowZeros = False
        Me.txtFromEmailAddress.DataTableName = NortaNix.SU.Tables.SchoolSystem
        Me.txtFromEmailAddress.EditType = JalnoRen.SasControls.EditTypes.Email
        Me.txtFromEmailAddress.IgnoreAddNew = True
        Me.txtFromEmailAddress.IgnoreEdit = True
        Me.txtFromEmailAddress.IgnoreSave = True
        Me.txtFromEmailAddress.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFromEmailAddress.LabelText = "From Email Address"
        Me.txtFromEmailAddress.Location = New System.Drawing.Point(21, 152)
        Me.txtFromEmailAddress.MaxLength = 128
        Me.txtFromEmailAddress.Name = "txtFromEmailAddress"
        Me.txtFromEmailAddress.SasForm = Me
        Me.txtFromEmailAddress.SearchImage = JalnoRen.SasControls.SearchImages.FilterRecords
        Me.txtFromEmailAddress.SearchPerform = False
        Me.txtFromEmailAddress.Size = New System.Drawing.Size(698, 22)
        Me.txtFromEmailAddress.SuDataControl = Me.dcMainDataControl
        Me.txtFromEmailAddress.TabIndex = 6
        Me.txtFromEmailAddress.TextBoxLocation = New System.Drawing.Point(190, 0)
        '
        'chkDailyBackup
        '
        Me.chkDailyBackup.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.NoBusinessLogic
        Appearance136.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Me.chkDailyBackup.Appearance = Appearance136
        Me.chkDailyBackup.Location = New System.Drawing.Point(21, 68)
        Me.chkDailyBackup.Name = "chkDailyBackup"
        Me.chkDailyBackup.Size = New System.Drawing.Size(205, 20)
        Me.chkDailyBackup.SuDataControl = Me.dcMainDataControl
        Me.chkDailyBackup.TabIndex = 2
        Me.chkDailyBackup.Text = "Complete Daily Backup"
        '
        'txtBackupCopies
        '
        Me.txtBackupCopies.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.NoBusinessLogic
        Me.txtBackupCopies.AllowComma = False
        Me.txtBackupCopies.AllowDecimals = False
        Me.txtBackupCopies.AllowNegatives = False
        Me.txtBackupCopies.AllowZeros = False
        Me.txtBackupCopies.EditType = JalnoRen.SasControls.EditTypes.Numeric
        Me.txtBackupCopies.IgnoreAddNew = True
        Me.txtBackupCopies.IgnoreEdit = True
        Me.txtBackupCopies.IgnoreSave = True
        Me.txtBackupCopies.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtBackupCopies.LabelText = "Minimum Number of Backups to Keep"
        Me.txtBackupCopies.Location = New System.Drawing.Point(21, 46)
        Me.txtBackupCopies.MaxLength = 3
        Me.txtBackupCopies.Name = "txtBackupCopies"
        Me.txtBackupCopies.SasForm = Me
        Me.txtBackupCopies.SearchImage = JalnoRen.SasControls.SearchImages.Binoc
        Me.txtBackupCopies.Size = New System.Drawing.Size(274, 22)
        Me.txtBackupCopies.SuDataControl = Me.dcMainDataControl
        Me.txtBackupCopies.TabIndex = 1
        Me.txtBackupCopies.TextBoxLocation = New System.Drawing.Point(190, 0)
        '
        'txtBackupDays
        '
        Me.txtBackupDays.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.NoBusinessLogic
        Me.txtBackupDays.AllowComma = False
        Me.txtBackupDays.AllowDecimals = False
        Me.txtBackupDays.AllowNegatives = False
        Me.txtBackupDays.AllowZeros = False
        Me.txtBackupDays.EditType = JalnoRen.SasControls.EditTypes.Numeric
        Me.txtBackupDays.IgnoreAddNew = True
        Me.txtBackupDays.IgnoreEdit = True
        Me.txtBackupDays.IgnoreSave = True
        Me.txtBackupDays.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtBackupDays.LabelText = "Number of Days to Keep Backups"
        Me.txtBackupDays.Location = New System.Drawing.Point(21, 24)
        Me.txtBackupDays.MaxLength = 3
        Me.txtBackupDays.Name = "txtBackupDays"
        Me.txtBackupDays.SasForm = Me
        Me.txtBackupDays.SearchImage = JalnoRen.SasControls.SearchImages.Binoc
        Me.txtBackupDays.Size = New System.Drawing.Size(274, 22)
        Me.txtBackupDays.SuDataControl = Me.dcMainDataControl
        Me.txtBackupDays.TabIndex = 0
        Me.txtBackupDays.TextBoxLocation = New System.Drawing.Point(190, 0)
        '
        'tcMain
        '
        Me.tcMain.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.tcMain.Controls.Add(Me.tpGeneral)
        Me.tcMain.Controls.Add(Me.tpBackup)
        Me.tcMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tcMain.Location = New System.Drawing.Point(0, 22)
        Me.tcMain.Name = "tcMain"
        Me.tcMain.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.tcMain.Size = New System.Drawing.Size(826, 537)
        Me.tcMain.TabIndex = 0
        '
        'UltraTab1
        '
        UltraTab1.Key = "General"
        UltraTab1.TabPage = Me.tpGeneral
        UltraTab1.Text = "General"
        '
        'UltraTab2
        '
        UltraTab2.Key = "Backup"
        UltraTab2.TabPage = Me.tpBackup
        UltraTab2.Text = "Backup Options"
        '
        'tcMain.Tabs
        '
        Me.tcMain.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab2})
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(822, 511)
        '
        'frmSuSystem
        '
        Me.ClientSize = New System.Drawing.Size(826, 607)
        Me.Controls.Add(Me.tcMain)
        Me.Name = "frmSuSystem"
        Me.ProcedureSelect = NortaNix.SU.Procedures.[Select].SchoolSystemSelect
        Me.ShowRepeatBar = False
        Me.Text = "System File"
        Me.Controls.SetChildIndex(Me.tcMain, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.tpGeneral.ResumeLayout(False)
        Me.panGeneral.ResumeLayout(False)
        CType(Me.chkReversingGaap, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panBackgroundColor.ResumeLayout(False)
        Me.panBackgroundColor.PerformLayout()
        CType(Me.cpBackgroundColor, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpEmail.ResumeLayout(False)
        CType(Me.chkSendEmailsInGroups, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkSSL, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpBackup.ResumeLayout(False)
        Me.panBackup.ResumeLayout(False)
        Me.panBackup.PerformLayout()
        CType(Me.chkEmailNotification, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkDailyBackup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tcMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tcMain.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panGeneral As System.Windows.Forms.Panel
    Friend WithEvents txtDbVersion As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtOrganization As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtEmailAddress As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtPhoneNumber1 As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtFaxNumber As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtPostalCode As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtPhoneNumber2 As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtState As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtCity As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtAddress2 As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtAddress1 As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtArea As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtDistrict As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtCounty As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtFederalID As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtFyEndMonth As JalnoRen.SasControls.SUEntry
    Friend WithEvents grpEmail As System.Windows.Forms.GroupBox
    Friend WithEvents chkSSL As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents txtPortNumber As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtMailServer As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtDisclaimer As JalnoRen.SasControls.SUEntry
    Friend WithEvents lblBackgroundColor As System.Windows.Forms.Label
    Friend WithEvents cpBackgroundColor As Infragistics.Win.UltraWinEditors.UltraColorPicker
    Friend WithEvents btnReset As System.Windows.Forms.Button
    Friend WithEvents panBackgroundColor As System.Windows.Forms.Panel
    Friend WithEvents chkReversingGaap As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents txtAccountingBasis As JalnoRen.SasControls.SuComboEntry
    Protected WithEvents txtDisclaimerFont As JalnoRen.SasControls.SUEntry
    Protected WithEvents txtMessageFont As JalnoRen.SasControls.SUEntry
    Friend WithEvents tcMain As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents tpGeneral As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents tpBackup As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents panBackup As System.Windows.Forms.Panel
    Friend WithEvents chkDailyBackup As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents txtBackupCopies As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtBackupDays As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtFromDisplayName As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtFromEmailAddress As JalnoRen.SasControls.SUEntry
    Friend WithEvents chkEmailNotification As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents txtBackupTime As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtToEmail As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtUserName As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtPassword As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtLastSucessfulBackup As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtLastBackupAttempt As JalnoRen.SasControls.SUEntry
    Friend WithEvents lblMakeBackup As System.Windows.Forms.Label
    Friend WithEvents btnMakeBackup As System.Windows.Forms.Button
    Friend WithEvents txtBackupType As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtPauseBetweenGroups As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtNumberOfEmailsPerGroup As JalnoRen.SasControls.SUEntry
    Friend WithEvents chkSendEmailsInGroups As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents txtPwdExpireDays As JalnoRen.SasControls.SUEntry
End Class
