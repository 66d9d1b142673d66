<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGLCheckingAccounts
    Inherits frmGLMaint

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents txtDirectDepositDebitRecordKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtCheckingAccountDescription As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtCheckingAccountID As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtPayeeKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents grpDirectDeposit As System.Windows.Forms.GroupBox
    Friend WithEvents grdReconcillationAccounts As JalnoRen.SasControls.SuGrid

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGLCheckingAccounts))
        Me.panInner = New System.Windows.Forms.Panel
        Me.chkSystemLogin = New JalnoRen.SasControls.SuCheckBox
        Me.chkOverride = New JalnoRen.SasControls.SuCheckBox
        Me.grpPrCheckFormats = New System.Windows.Forms.GroupBox
        Me.txtPREmployeeEmailDirectDepositWizardKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtPRPayeeCheckWizardKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtPRPayeeDirectDepositWizardKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtPREmployeeCheckWizardKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtPREmployeeDirectDepositWizardKey = New JalnoRen.SasControls.SuComboEntry
        Me.grpApCheckFormats = New System.Windows.Forms.GroupBox
        Me.txtApCheckWizardKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtApDirectDepositWizardKey = New JalnoRen.SasControls.SuComboEntry
        Me.grpDirectDeposit = New System.Windows.Forms.GroupBox
        Me.txtDirectDepositDebitRecordKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtPayeeKey = New JalnoRen.SasControls.SuComboEntry
        Me.grdReconcillationAccounts = New JalnoRen.SasControls.SuGrid
        Me.txtCheckingAccountDescription = New JalnoRen.SasControls.SUEntry
        Me.txtCheckingAccountID = New JalnoRen.SasControls.SuComboEntry
        Me.panInner.SuspendLayout()
        CType(Me.chkSystemLogin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkOverride, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpPrCheckFormats.SuspendLayout()
        Me.grpApCheckFormats.SuspendLayout()
        Me.grpDirectDeposit.SuspendLayout()
        CType(Me.grdReconcillationAccounts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.AllowSaveAs = False
        '
        'panInner
        '
        Me.panInner.AutoScroll = True
        Me.panInner.Controls.Add(Me.chkSystemLogin)
        Me.panInner.Controls.Add(Me.chkOverride)
        Me.panInner.Controls.Add(Me.grpPrCheckFormats)
        Me.panInner.Controls.Add(Me.grpApCheckFormats)
        Me.panInner.Controls.Add(Me.grpDirectDeposit)
        Me.panInner.Controls.Add(Me.grdReconcillationAccounts)
        Me.panInner.Controls.Add(Me.txtCheckingAccountDescription)
        Me.panInner.Controls.Add(Me.txtCheckingAccountID)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 44)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(848, 426)
        Me.panInner.TabIndex = 0
        '
        'chkSystemLogin
        '
        Me.chkSystemLogin.IgnoreEdit = True
        Me.chkSystemLogin.IgnoreSave = True
        Me.chkSystemLogin.Location = New System.Drawing.Point(13, 387)
        Me.chkSystemLogin.Name = "chkSystemLogin"
        Me.chkSystemLogin.Size = New System.Drawing.Size(180, 32)
        Me.chkSystemLogin.SuDataControl = Me.dcMainDataControl
        Me.chkSystemLogin.TabIndex = 7
        Me.chkSystemLogin.Text = "Multiple Federal ID Checking Account"
        '
        'chkOverride
        '
        Me.chkOverride.CheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkOverride.DataFieldName = NortaNix.SU.Fields.AccountsPayableOverride
        Me.chkOverride.DataTableName = NortaNix.SU.Tables.Checks_Account
        Me.chkOverride.Location = New System.Drawing.Point(377, 12)
        Me.chkOverride.Name = "chkOverride"
        Me.chkOverride.Size = New System.Drawing.Size(232, 28)
        Me.chkOverride.SuDataControl = Me.dcMainDataControl
        Me.chkOverride.TabIndex = 1
        Me.chkOverride.Text = "Override Accounts Payable Cash Account with Selected Reconciliation Account"
        '
        'grpPrCheckFormats
        '
        Me.grpPrCheckFormats.Controls.Add(Me.txtPREmployeeEmailDirectDepositWizardKey)
        Me.grpPrCheckFormats.Controls.Add(Me.txtPRPayeeCheckWizardKey)
        Me.grpPrCheckFormats.Controls.Add(Me.txtPRPayeeDirectDepositWizardKey)
        Me.grpPrCheckFormats.Controls.Add(Me.txtPREmployeeCheckWizardKey)
        Me.grpPrCheckFormats.Controls.Add(Me.txtPREmployeeDirectDepositWizardKey)
        Me.grpPrCheckFormats.Location = New System.Drawing.Point(12, 231)
        Me.grpPrCheckFormats.Name = "grpPrCheckFormats"
        Me.grpPrCheckFormats.Size = New System.Drawing.Size(574, 149)
        Me.grpPrCheckFormats.TabIndex = 5
        Me.grpPrCheckFormats.TabStop = False
        Me.grpPrCheckFormats.Text = "Payroll Default Check Format Information"
        '
        'txtPREmployeeEmailDirectDepositWizardKey
        '
        Me.txtPREmployeeEmailDirectDepositWizardKey.DataFieldName = NortaNix.SU.Fields.PrEmployeeEmailDeposit
        Me.txtPREmployeeEmailDirectDepositWizardKey.DataTableName = NortaNix.SU.Tables.Checks_Account
        Me.txtPREmployeeEmailDirectDepositWizardKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPREmployeeEmailDirectDepositWizardKey.LabelText = "Employee Email Direct Deposits"
        Me.txtPREmployeeEmailDirectDepositWizardKey.Location = New System.Drawing.Point(9, 68)
        Me.txtPREmployeeEmailDirectDepositWizardKey.MaxLength = 50
        Me.txtPREmployeeEmailDirectDepositWizardKey.Name = "txtPREmployeeEmailDirectDepositWizardKey"
        Me.txtPREmployeeEmailDirectDepositWizardKey.SasForm = Me
        Me.txtPREmployeeEmailDirectDepositWizardKey.SearchAddButton = False
        Me.txtPREmployeeEmailDirectDepositWizardKey.SearchEditButton = False
        Me.txtPREmployeeEmailDirectDepositWizardKey.Size = New System.Drawing.Size(559, 27)
        Me.txtPREmployeeEmailDirectDepositWizardKey.SuDataControl = Me.dcMainDataControl
        Me.txtPREmployeeEmailDirectDepositWizardKey.TabIndex = 2
        Me.txtPREmployeeEmailDirectDepositWizardKey.Tag = "PREmpCks"
        Me.txtPREmployeeEmailDirectDepositWizardKey.TextBoxLocation = New System.Drawing.Point(160, 0)
        Me.txtPREmployeeEmailDirectDepositWizardKey.txtEntryValue = resources.GetObject("txtPREmployeeEmailDirectDepositWizardKey.txtEntryValue")
        '
        'txtPRPayeeCheckWizardKey
        '
        Me.txtPRPayeeCheckWizardKey.DataFieldName = NortaNix.SU.Fields.PrPayeeCheck
        Me.txtPRPayeeCheckWizardKey.DataTableName = NortaNix.SU.Tables.Checks_Account
        Me.txtPRPayeeCheckWizardKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPRPayeeCheckWizardKey.LabelText = "Payee Checks"
        Me.txtPRPayeeCheckWizardKey.Location = New System.Drawing.Point(9, 95)
        Me.txtPRPayeeCheckWizardKey.MaxLength = 50
        Me.txtPRPayeeCheckWizardKey.Name = "txtPRPayeeCheckWizardKey"
        Me.txtPRPayeeCheckWizardKey.SasForm = Me
        Me.txtPRPayeeCheckWizardKey.SearchAddButton = False
        Me.txtPRPayeeCheckWizardKey.SearchEditButton = False
        Me.txtPRPayeeCheckWizardKey.Size = New System.Drawing.Size(559, 24)
        Me.txtPRPayeeCheckWizardKey.SuDataControl = Me.dcMainDataControl
        Me.txtPRPayeeCheckWizardKey.TabIndex = 3
        Me.txtPRPayeeCheckWizardKey.Tag = "PRPayeeCks"
        Me.txtPRPayeeCheckWizardKey.TextBoxLocation = New System.Drawing.Point(160, 0)
        Me.txtPRPayeeCheckWizardKey.txtEntryValue = resources.GetObject("txtPRPayeeCheckWizardKey.txtEntryValue")
        '
        'txtPRPayeeDirectDepositWizardKey
        '
        Me.txtPRPayeeDirectDepositWizardKey.DataFieldName = NortaNix.SU.Fields.PrPayeeDeposit
        Me.txtPRPayeeDirectDepositWizardKey.DataTableName = NortaNix.SU.Tables.Checks_Account
        Me.txtPRPayeeDirectDepositWizardKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPRPayeeDirectDepositWizardKey.LabelText = "Payee Direct Deposits"
        Me.txtPRPayeeDirectDepositWizardKey.Location = New System.Drawing.Point(9, 119)
        Me.txtPRPayeeDirectDepositWizardKey.MaxLength = 50
        Me.txtPRPayeeDirectDepositWizardKey.Name = "txtPRPayeeDirectDepositWizardKey"
        Me.txtPRPayeeDirectDepositWizardKey.SasForm = Me
        Me.txtPRPayeeDirectDepositWizardKey.SearchAddButton = False
        Me.txtPRPayeeDirectDepositWizardKey.SearchEditButton = False
        Me.txtPRPayeeDirectDepositWizardKey.Size = New System.Drawing.Size(559, 24)
        Me.txtPRPayeeDirectDepositWizardKey.SuDataControl = Me.dcMainDataControl
        Me.txtPRPayeeDirectDepositWizardKey.TabIndex = 4
        Me.txtPRPayeeDirectDepositWizardKey.Tag = "PRPayeeCks"
        Me.txtPRPayeeDirectDepositWizardKey.TextBoxLocation = New System.Drawing.Point(160, 0)
        Me.txtPRPayeeDirectDepositWizardKey.txtEntryValue = resources.GetObject("txtPRPayeeDirectDepositWizardKey.txtEntryValue")
        '
        'txtPREmployeeCheckWizardKey
        '
        Me.txtPREmployeeCheckWizardKey.DataFieldName = NortaNix.SU.Fields.PrEmployeeCheck
        Me.txtPREmployeeCheckWizardKey.DataTableName = NortaNix.SU.Tables.Checks_Account
        Me.txtPREmployeeCheckWizardKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPREmployeeCheckWizardKey.LabelText = "Employee Checks"
        Me.txtPREmployeeCheckWizardKey.Location = New System.Drawing.Point(9, 20)
        Me.txtPREmployeeCheckWizardKey.MaxLength = 50
        Me.txtPREmployeeCheckWizardKey.Name = "txtPREmployeeCheckWizardKey"
        Me.txtPREmployeeCheckWizardKey.SasForm = Me
        Me.txtPREmployeeCheckWizardKey.SearchAddButton = False
        Me.txtPREmployeeCheckWizardKey.SearchEditButton = False
        Me.txtPREmployeeCheckWizardKey.Size = New System.Drawing.Size(559, 24)
        Me.txtPREmployeeCheckWizardKey.SuDataControl = Me.dcMainDataControl
        Me.txtPREmployeeCheckWizardKey.TabIndex = 0
        Me.txtPREmployeeCheckWizardKey.Tag = "PREmpCks"
        Me.txtPREmployeeCheckWizardKey.TextBoxLocation = New System.Drawing.Point(160, 0)
        Me.txtPREmployeeCheckWizardKey.txtEntryValue = resources.GetObject("txtPREmployeeCheckWizardKey.txtEntryValue")
        '
        'txtPREmployeeDirectDepositWizardKey
        '
        Me.txtPREmployeeDirectDepositWizardKey.DataFieldName = NortaNix.SU.Fields.PrEmployeeDeposit
        Me.txtPREmployeeDirectDepositWizardKey.DataTableName = NortaNix.SU.Tables.Checks_Account
        Me.txtPREmployeeDirectDepositWizardKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPREmployeeDirectDepositWizardKey.LabelText = "Employee Direct Deposits"
        Me.txtPREmployeeDirectDepositWizardKey.Location = New System.Drawing.Point(9, 44)
        Me.txtPREmployeeDirectDepositWizardKey.MaxLength = 50
        Me.txtPREmployeeDirectDepositWizardKey.Name = "txtPREmployeeDirectDepositWizardKey"
        Me.txtPREmployeeDirectDepositWizardKey.SasForm = Me
        Me.txtPREmployeeDirectDepositWizardKey.SearchAddButton = False
        Me.txtPREmployeeDirectDepositWizardKey.SearchEditButton = False
        Me.txtPREmployeeDirectDepositWizardKey.Size = New System.Drawing.Size(559, 24)
        Me.txtPREmployeeDirectDepositWizardKey.SuDataControl = Me.dcMainDataControl
        Me.txtPREmployeeDirectDepositWizardKey.TabIndex = 1
        Me.txtPREmployeeDirectDepositWizardKey.Tag = "PREmpCks"
        Me.txtPREmployeeDirectDepositWizardKey.TextBoxLocation = New System.Drawing.Point(160, 0)
        Me.txtPREmployeeDirectDepositWizardKey.txtEntryValue = resources.GetObject("txtPREmployeeDirectDepositWizardKey.txtEntryValue")
        '
        'grpApCheckFormats
        '
        Me.grpApCheckFormats.Controls.Add(Me.txtApCheckWizardKey)
        Me.grpApCheckFormats.Controls.Add(Me.txtApDirectDepositWizardKey)
        Me.grpApCheckFormats.Location = New System.Drawing.Point(12, 153)
        Me.grpApCheckFormats.Name = "grpApCheckFormats"
        Me.grpApCheckFormats.Size = New System.Drawing.Size(574, 72)
        Me.grpApCheckFormats.TabIndex = 4
        Me.grpApCheckFormats.TabStop = False
        Me.grpApCheckFormats.Text = "Accounts Payable Default Check Format Information"
        '
        'txtApCheckWizardKey
        '
        Me.txtApCheckWizardKey.DataFieldName = NortaNix.SU.Fields.ApCheck
        Me.txtApCheckWizardKey.DataTableName = NortaNix.SU.Tables.Checks_Account
        Me.txtApCheckWizardKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtApCheckWizardKey.LabelText = "Vendor Checks"
        Me.txtApCheckWizardKey.Location = New System.Drawing.Point(8, 20)
        Me.txtApCheckWizardKey.MaxLength = 50
        Me.txtApCheckWizardKey.Name = "txtApCheckWizardKey"
        Me.txtApCheckWizardKey.SasForm = Me
        Me.txtApCheckWizardKey.SearchAddButton = False
        Me.txtApCheckWizardKey.SearchEditButton = False
        Me.txtApCheckWizardKey.Size = New System.Drawing.Size(559, 24)
        Me.txtApCheckWizardKey.SuDataControl = Me.dcMainDataControl
        Me.txtApCheckWizardKey.TabIndex = 0
        Me.txtApCheckWizardKey.Tag = "APCks"
        Me.txtApCheckWizardKey.TextBoxLocation = New System.Drawing.Point(160, 0)
        Me.txtApCheckWizardKey.txtEntryValue = resources.GetObject("txtApCheckWizardKey.txtEntryValue")
        '
        'txtApDirectDepositWizardKey
        '
        Me.txtApDirectDepositWizardKey.DataFieldName = NortaNix.SU.Fields.ApDirectDeposit
        Me.txtApDirectDepositWizardKey.DataTableName = NortaNix.SU.Tables.Checks_Account
        Me.txtApDirectDepositWizardKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtApDirectDepositWizardKey.LabelText = "Vendor Direct Deposits"
        Me.txtApDirectDepositWizardKey.Location = New System.Drawing.Point(8, 44)
        Me.txtApDirectDepositWizardKey.MaxLength = 50
        Me.txtApDirectDepositWizardKey.Name = "txtApDirectDepositWizardKey"
        Me.txtApDirectDepositWizardKey.SasForm = Me
        Me.txtApDirectDepositWizardKey.SearchAddButton = False
        Me.txtApDirectDepositWizardKey.SearchEditButton = False
        Me.txtApDirectDepositWizardKey.Size = New System.Drawing.Size(559, 24)
        Me.txtApDirectDepositWizardKey.SuDataControl = Me.dcMainDataControl
        Me.txtApDirectDepositWizardKey.TabIndex = 1
        Me.txtApDirectDepositWizardKey.Tag = "APCks"
        Me.txtApDirectDepositWizardKey.TextBoxLocation = New System.Drawing.Point(160, 0)
        Me.txtApDirectDepositWizardKey.txtEntryValue = resources.GetObject("txtApDirectDepositWizardKey.txtEntryValue")
        '
        'grpDirectDeposit
        '
        Me.grpDirectDeposit.Controls.Add(Me.txtDirectDepositDebitRecordKey)
        Me.grpDirectDeposit.Controls.Add(Me.txtPayeeKey)
        Me.grpDirectDeposit.Location = New System.Drawing.Point(12, 68)
        Me.grpDirectDeposit.Name = "grpDirectDeposit"
        Me.grpDirectDeposit.Size = New System.Drawing.Size(364, 76)
        Me.grpDirectDeposit.TabIndex = 3
        Me.grpDirectDeposit.TabStop = False
        Me.grpDirectDeposit.Text = "Direct Deposit Information"
        '
        'txtDirectDepositDebitRecordKey
        '
        Me.txtDirectDepositDebitRecordKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtDirectDepositDebitRecordKey.DataFieldName = NortaNix.SU.Fields.DirectDepositRecordKey
        Me.txtDirectDepositDebitRecordKey.DataTableName = NortaNix.SU.Tables.Checks_Account
        Me.txtDirectDepositDebitRecordKey.EditType = JalnoRen.SasControls.EditTypes.Integer
        Me.txtDirectDepositDebitRecordKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDirectDepositDebitRecordKey.LabelText = "Direct Deposit Debit Record ID"
        Me.txtDirectDepositDebitRecordKey.Location = New System.Drawing.Point(8, 20)
        Me.txtDirectDepositDebitRecordKey.MaxLength = 10
        Me.txtDirectDepositDebitRecordKey.Name = "txtDirectDepositDebitRecordKey"
        Me.txtDirectDepositDebitRecordKey.SasForm = Me
        Me.txtDirectDepositDebitRecordKey.Size = New System.Drawing.Size(322, 24)
        Me.txtDirectDepositDebitRecordKey.SuDataControl = Me.dcMainDataControl
        Me.txtDirectDepositDebitRecordKey.TabIndex = 0
        Me.txtDirectDepositDebitRecordKey.TextBoxLocation = New System.Drawing.Point(160, 0)
        Me.txtDirectDepositDebitRecordKey.txtEntryValue = resources.GetObject("txtDirectDepositDebitRecordKey.txtEntryValue")
        '
        'txtPayeeKey
        '
        Me.txtPayeeKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtPayeeKey.DataFieldName = NortaNix.SU.Fields.PayeeKey
        Me.txtPayeeKey.DataTableName = NortaNix.SU.Tables.Checks_Account
        Me.txtPayeeKey.EditType = JalnoRen.SasControls.EditTypes.Integer
        Me.txtPayeeKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPayeeKey.LabelText = "Direct Deposit Payee ID"
        Me.txtPayeeKey.Location = New System.Drawing.Point(8, 46)
        Me.txtPayeeKey.MaxLength = 10
        Me.txtPayeeKey.Name = "txtPayeeKey"
        Me.txtPayeeKey.SasForm = Me
        Me.txtPayeeKey.Size = New System.Drawing.Size(322, 24)
        Me.txtPayeeKey.SuDataControl = Me.dcMainDataControl
        Me.txtPayeeKey.TabIndex = 1
        Me.txtPayeeKey.TextBoxLocation = New System.Drawing.Point(160, 0)
        Me.txtPayeeKey.txtEntryValue = resources.GetObject("txtPayeeKey.txtEntryValue")
        '
        'grdReconcillationAccounts
        '
        Me.grdReconcillationAccounts.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Memo
        Me.grdReconcillationAccounts.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grdReconcillationAccounts.DataTableName = NortaNix.SU.Tables.Off_Sets_Pool
        Me.grdReconcillationAccounts.DataView = Nothing
        Me.grdReconcillationAccounts.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.grdReconcillationAccounts.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.True
        Me.grdReconcillationAccounts.DisplayLayout.MaxColScrollRegions = 1
        Me.grdReconcillationAccounts.DisplayLayout.MaxRowScrollRegions = 1
        Me.grdReconcillationAccounts.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.grdReconcillationAccounts.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.grdReconcillationAccounts.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Me.grdReconcillationAccounts.DisplayLayout.Override.CellPadding = 0
        Me.grdReconcillationAccounts.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.grdReconcillationAccounts.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Me.grdReconcillationAccounts.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.False
        Me.grdReconcillationAccounts.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToLastItem
        Me.grdReconcillationAccounts.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.grdReconcillationAccounts.DoValidate = False
        Me.grdReconcillationAccounts.Editable = JalnoRen.SasControls.GridEditOptions.EditLastColumn
        Me.grdReconcillationAccounts.Location = New System.Drawing.Point(615, 6)
        Me.grdReconcillationAccounts.Name = "grdReconcillationAccounts"
        Me.grdReconcillationAccounts.SelectedCheckBox = True
        Me.grdReconcillationAccounts.Size = New System.Drawing.Size(230, 413)
        Me.grdReconcillationAccounts.SortSelected = True
        Me.grdReconcillationAccounts.SuDataControl = Me.dcMainDataControl
        Me.grdReconcillationAccounts.TabIndex = 6
        Me.grdReconcillationAccounts.Text = "Reconciliation Accounts"
        '
        'txtCheckingAccountDescription
        '
        Me.txtCheckingAccountDescription.DataFieldName = NortaNix.SU.Fields.Description
        Me.txtCheckingAccountDescription.DataTableName = NortaNix.SU.Tables.Checks_Account
        Me.txtCheckingAccountDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCheckingAccountDescription.LabelText = "Checking Account Description"
        Me.txtCheckingAccountDescription.Location = New System.Drawing.Point(20, 40)
        Me.txtCheckingAccountDescription.MaxLength = 40
        Me.txtCheckingAccountDescription.Name = "txtCheckingAccountDescription"
        Me.txtCheckingAccountDescription.Required = True
        Me.txtCheckingAccountDescription.SasForm = Me
        Me.txtCheckingAccountDescription.SearchImage = JalnoRen.SasControls.SearchImages.Description
        Me.txtCheckingAccountDescription.Size = New System.Drawing.Size(495, 22)
        Me.txtCheckingAccountDescription.SuDataControl = Me.dcMainDataControl
        Me.txtCheckingAccountDescription.TabIndex = 2
        Me.txtCheckingAccountDescription.TextBoxLocation = New System.Drawing.Point(160, 0)
        '
        'txtCheckingAccountID
        '
        Me.txtCheckingAccountID.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCheckingAccountID.DataFieldName = NortaNix.SU.Fields.ID
        Me.txtCheckingAccountID.DataTableName = NortaNix.SU.Tables.Checks_Account
        Me.txtCheckingAccountID.EditType = JalnoRen.SasControls.EditTypes.Integer
        Me.txtCheckingAccountID.IDColumn = True
        Me.txtCheckingAccountID.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCheckingAccountID.LabelText = "Checking Account ID"
        Me.txtCheckingAccountID.Location = New System.Drawing.Point(20, 16)
        Me.txtCheckingAccountID.MaxLength = 10
        Me.txtCheckingAccountID.Name = "txtCheckingAccountID"
        Me.txtCheckingAccountID.SasForm = Me
        Me.txtCheckingAccountID.SearchImage = JalnoRen.SasControls.SearchImages.ID
        Me.txtCheckingAccountID.SearchPerform = False
        Me.txtCheckingAccountID.Size = New System.Drawing.Size(342, 24)
        Me.txtCheckingAccountID.SuDataControl = Me.dcMainDataControl
        Me.txtCheckingAccountID.TabIndex = 0
        Me.txtCheckingAccountID.TextBoxLocation = New System.Drawing.Point(160, 0)
        Me.txtCheckingAccountID.txtEntryValue = resources.GetObject("txtCheckingAccountID.txtEntryValue")
        '
        'frmGLCheckingAccounts
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(848, 518)
        Me.Controls.Add(Me.panInner)
        Me.DescriptionFieldName = NortaNix.SU.Fields.Description
        Me.IdFieldName = NortaNix.SU.Fields.ID
        Me.KeyFieldName = NortaNix.SU.Fields.RecordKey
        Me.Name = "frmGLCheckingAccounts"
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.SEL_Checks_Account
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.SEL_Checks_Account_ById
        Me.SearchCaption = "Checking Account Search"
        Me.Text = "Checking Accounts"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.panInner.ResumeLayout(False)
        CType(Me.chkSystemLogin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkOverride, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpPrCheckFormats.ResumeLayout(False)
        Me.grpApCheckFormats.ResumeLayout(False)
        Me.grpDirectDeposit.ResumeLayout(False)
        CType(Me.grdReconcillationAccounts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpApCheckFormats As System.Windows.Forms.GroupBox
    Friend WithEvents txtApCheckWizardKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtApDirectDepositWizardKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents grpPrCheckFormats As System.Windows.Forms.GroupBox
    Friend WithEvents txtPRPayeeCheckWizardKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtPRPayeeDirectDepositWizardKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtPREmployeeCheckWizardKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtPREmployeeDirectDepositWizardKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtPREmployeeEmailDirectDepositWizardKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents chkOverride As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents chkSystemLogin As JalnoRen.SasControls.SuCheckBox
End Class
