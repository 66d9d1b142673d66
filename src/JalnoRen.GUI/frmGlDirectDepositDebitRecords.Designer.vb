<System.CLSCompliant(False)> _
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGlDirectDepositDebitRecords
#Region " Windows Form Designer generated code "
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
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim GeneralLedger1 As JalnoRen.Business.GeneralLedger = New JalnoRen.Business.GeneralLedger
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGlDirectDepositDebitRecords))
        Me.panInner = New System.Windows.Forms.Panel
        Me.txtIndividualIdentificationNumber = New JalnoRen.SasControls.SUEntry
        Me.txtAccountNumber = New JalnoRen.SasControls.SUEntry
        Me.txtDirectDepositBankKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtDirectDepositTransactionCodeLkUpKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtDirectDepositDebitRecordDescription = New JalnoRen.SasControls.SUEntry
        Me.txtDirectDepositDebitRecordID = New JalnoRen.SasControls.SuComboEntry
        Me.panInner.SuspendLayout()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.BusLayer = GeneralLedger1
        '
        'panInner
        '
        Me.panInner.AutoScroll = True
        Me.panInner.AutoScrollMinSize = New System.Drawing.Size(519, 181)
        Me.panInner.Controls.Add(Me.txtIndividualIdentificationNumber)
        Me.panInner.Controls.Add(Me.txtAccountNumber)
        Me.panInner.Controls.Add(Me.txtDirectDepositBankKey)
        Me.panInner.Controls.Add(Me.txtDirectDepositTransactionCodeLkUpKey)
        Me.panInner.Controls.Add(Me.txtDirectDepositDebitRecordDescription)
        Me.panInner.Controls.Add(Me.txtDirectDepositDebitRecordID)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 50)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(546, 182)
        Me.panInner.TabIndex = 18
        '
        'txtIndividualIdentificationNumber
        '
        Me.txtIndividualIdentificationNumber.AdditionalSelectInfo = CType(0, NortaNix.SU.AdditionalSelectInfo)
        Me.txtIndividualIdentificationNumber.BeforeEdit = ""
        Me.txtIndividualIdentificationNumber.BeforeEdit2 = ""
        Me.txtIndividualIdentificationNumber.BusLayer = Nothing
        Me.txtIndividualIdentificationNumber.CommandParameters = Nothing
        Me.txtIndividualIdentificationNumber.DataFieldName = CType(1179, NortaNix.SU.Fields)
        Me.txtIndividualIdentificationNumber.DataGroup = ""
        Me.txtIndividualIdentificationNumber.DataTableName = CType(84, NortaNix.SU.Tables)
        Me.txtIndividualIdentificationNumber.DefaultText = ""
        Me.txtIndividualIdentificationNumber.DisplayMember = ""
        Me.txtIndividualIdentificationNumber.FieldSequence = CType(0, Short)
        Me.txtIndividualIdentificationNumber.Increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtIndividualIdentificationNumber.KeyFieldName = CType(0, NortaNix.SU.Fields)
        Me.txtIndividualIdentificationNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtIndividualIdentificationNumber.LabelText = "Individual Identification Number"
        Me.txtIndividualIdentificationNumber.Location = New System.Drawing.Point(22, 135)
        Me.txtIndividualIdentificationNumber.Maximum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtIndividualIdentificationNumber.MaxLength = 15
        Me.txtIndividualIdentificationNumber.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtIndividualIdentificationNumber.Name = "txtIndividualIdentificationNumber"
        Me.txtIndividualIdentificationNumber.OriginalText = ""
        Me.txtIndividualIdentificationNumber.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtIndividualIdentificationNumber.PreviousText = ""
        Me.txtIndividualIdentificationNumber.PrimaryKeyValue = resources.GetObject("txtIndividualIdentificationNumber.PrimaryKeyValue")
        Me.txtIndividualIdentificationNumber.ProcedureLookup = CType(0, NortaNix.SU.Procedures.LookUp)
        Me.txtIndividualIdentificationNumber.ProcedureSearch = CType(0, NortaNix.SU.Procedures.Search)
        Me.txtIndividualIdentificationNumber.ProcedureSelect = CType(0, NortaNix.SU.Procedures.Select)
        Me.txtIndividualIdentificationNumber.RefFieldName = CType(0, NortaNix.SU.Fields)
        Me.txtIndividualIdentificationNumber.RepeatBar = Nothing
        Me.txtIndividualIdentificationNumber.Required = True
        Me.txtIndividualIdentificationNumber.SasForm = Me
        Me.txtIndividualIdentificationNumber.SearchColumnFilters = Nothing
        Me.txtIndividualIdentificationNumber.SearchColumnSorts = Nothing
        Me.txtIndividualIdentificationNumber.SearchDataRow = Nothing
        Me.txtIndividualIdentificationNumber.SearchImage = JalnoRen.SasControls.SearchImages.Maint
        Me.txtIndividualIdentificationNumber.SearchKeyFieldName = CType(0, NortaNix.SU.Fields)
        Me.txtIndividualIdentificationNumber.SearchRefFieldName = CType(0, NortaNix.SU.Fields)
        Me.txtIndividualIdentificationNumber.SearchSettingsSaved = False
        Me.txtIndividualIdentificationNumber.SearchTextFieldName = CType(0, NortaNix.SU.Fields)
        Me.txtIndividualIdentificationNumber.Size = New System.Drawing.Size(356, 22)
        Me.txtIndividualIdentificationNumber.SuDataControl = Me.dcMainDataControl
        Me.txtIndividualIdentificationNumber.TabIndex = 5
        Me.txtIndividualIdentificationNumber.TextBoxLocation = New System.Drawing.Point(210, 0)
        Me.txtIndividualIdentificationNumber.TextBoxModified = False
        Me.txtIndividualIdentificationNumber.TextBoxText = ""
        Me.txtIndividualIdentificationNumber.TextFieldName = CType(0, NortaNix.SU.Fields)
        Me.txtIndividualIdentificationNumber.TextSelectionLength = 0
        Me.txtIndividualIdentificationNumber.TextSelectionStart = 0
        Me.txtIndividualIdentificationNumber.ToolTipManager = Nothing
        Me.txtIndividualIdentificationNumber.ValidationInformation = Nothing
        Me.txtIndividualIdentificationNumber.ValidationMask = ""
        Me.txtIndividualIdentificationNumber.ValidationMessageError = ""
        Me.txtIndividualIdentificationNumber.ValidationMessageReference = ""
        Me.txtIndividualIdentificationNumber.ValidationMessageWarning = ""
        Me.txtIndividualIdentificationNumber.ValidCode = JalnoRen.SasControls.ValidationCodes.Char
        Me.txtIndividualIdentificationNumber.ValueMember = ""
        '
        'txtAccountNumber
        '
        Me.txtAccountNumber.AdditionalSelectInfo = CType(0, NortaNix.SU.AdditionalSelectInfo)
        Me.txtAccountNumber.BeforeEdit = ""
        Me.txtAccountNumber.BeforeEdit2 = ""
        Me.txtAccountNumber.BusLayer = Nothing
        Me.txtAccountNumber.CommandParameters = Nothing
        Me.txtAccountNumber.DataFieldName = CType(44, NortaNix.SU.Fields)
        Me.txtAccountNumber.DataGroup = ""
        Me.txtAccountNumber.DataTableName = CType(84, NortaNix.SU.Tables)
        Me.txtAccountNumber.DefaultText = ""
        Me.txtAccountNumber.DisplayMember = ""
        Me.txtAccountNumber.FieldSequence = CType(0, Short)
        Me.txtAccountNumber.Increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtAccountNumber.KeyFieldName = CType(0, NortaNix.SU.Fields)
        Me.txtAccountNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtAccountNumber.LabelText = "Account Number"
        Me.txtAccountNumber.Location = New System.Drawing.Point(22, 113)
        Me.txtAccountNumber.Maximum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtAccountNumber.MaxLength = 17
        Me.txtAccountNumber.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtAccountNumber.Name = "txtAccountNumber"
        Me.txtAccountNumber.OriginalText = ""
        Me.txtAccountNumber.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtAccountNumber.PreviousText = ""
        Me.txtAccountNumber.PrimaryKeyValue = resources.GetObject("txtAccountNumber.PrimaryKeyValue")
        Me.txtAccountNumber.ProcedureLookup = CType(0, NortaNix.SU.Procedures.LookUp)
        Me.txtAccountNumber.ProcedureSearch = CType(0, NortaNix.SU.Procedures.Search)
        Me.txtAccountNumber.ProcedureSelect = CType(0, NortaNix.SU.Procedures.Select)
        Me.txtAccountNumber.RefFieldName = CType(0, NortaNix.SU.Fields)
        Me.txtAccountNumber.RepeatBar = Nothing
        Me.txtAccountNumber.Required = True
        Me.txtAccountNumber.SasForm = Me
        Me.txtAccountNumber.SearchColumnFilters = Nothing
        Me.txtAccountNumber.SearchColumnSorts = Nothing
        Me.txtAccountNumber.SearchDataRow = Nothing
        Me.txtAccountNumber.SearchImage = JalnoRen.SasControls.SearchImages.Maint
        Me.txtAccountNumber.SearchKeyFieldName = CType(0, NortaNix.SU.Fields)
        Me.txtAccountNumber.SearchRefFieldName = CType(0, NortaNix.SU.Fields)
        Me.txtAccountNumber.SearchSettingsSaved = False
        Me.txtAccountNumber.SearchTextFieldName = CType(0, NortaNix.SU.Fields)
        Me.txtAccountNumber.Size = New System.Drawing.Size(368, 22)
        Me.txtAccountNumber.SuDataControl = Me.dcMainDataControl
        Me.txtAccountNumber.TabIndex = 4
        Me.txtAccountNumber.TextBoxLocation = New System.Drawing.Point(210, 0)
        Me.txtAccountNumber.TextBoxModified = False
        Me.txtAccountNumber.TextBoxText = ""
        Me.txtAccountNumber.TextFieldName = CType(0, NortaNix.SU.Fields)
        Me.txtAccountNumber.TextSelectionLength = 0
        Me.txtAccountNumber.TextSelectionStart = 0
        Me.txtAccountNumber.TextTrim = False
        Me.txtAccountNumber.ToolTipManager = Nothing
        Me.txtAccountNumber.ValidationInformation = Nothing
        Me.txtAccountNumber.ValidationMask = " 1234567890"
        Me.txtAccountNumber.ValidationMessageError = ""
        Me.txtAccountNumber.ValidationMessageReference = ""
        Me.txtAccountNumber.ValidationMessageWarning = ""
        Me.txtAccountNumber.ValidCode = JalnoRen.SasControls.ValidationCodes.Char
        Me.txtAccountNumber.ValueMember = ""
        '
        'txtDirectDepositBankKey
        '
        Me.txtDirectDepositBankKey.AdditionalSelectInfo = CType(0, NortaNix.SU.AdditionalSelectInfo)
        Me.txtDirectDepositBankKey.AllowColMoving = CType(0, Infragistics.Win.UltraWinGrid.AllowColMoving)
        Me.txtDirectDepositBankKey.AllowRowFiltering = CType(1, Infragistics.Win.DefaultableBoolean)
        Me.txtDirectDepositBankKey.BeforeEdit = ""
        Me.txtDirectDepositBankKey.BeforeEdit2 = ""
        Me.txtDirectDepositBankKey.BusLayer = Nothing
        Me.txtDirectDepositBankKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtDirectDepositBankKey.CommandParameters = Nothing
        Me.txtDirectDepositBankKey.DataFieldName = CType(726, NortaNix.SU.Fields)
        Me.txtDirectDepositBankKey.DataGroup = ""
        Me.txtDirectDepositBankKey.DataTableName = CType(84, NortaNix.SU.Tables)
        Me.txtDirectDepositBankKey.DefaultText = ""
        Me.txtDirectDepositBankKey.DisplayMember = ""
        Me.txtDirectDepositBankKey.EditType = CType(8, JalnoRen.SasControls.EditTypes)
        Me.txtDirectDepositBankKey.FieldSequence = CType(0, Short)
        Me.txtDirectDepositBankKey.HideSelection = False
        Me.txtDirectDepositBankKey.Increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtDirectDepositBankKey.KeyFieldName = CType(0, NortaNix.SU.Fields)
        Me.txtDirectDepositBankKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDirectDepositBankKey.LabelText = "Direct Deposit Bank ID"
        Me.txtDirectDepositBankKey.Location = New System.Drawing.Point(22, 89)
        Me.txtDirectDepositBankKey.Maximum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtDirectDepositBankKey.MaxLength = 10
        Me.txtDirectDepositBankKey.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtDirectDepositBankKey.Name = "txtDirectDepositBankKey"
        Me.txtDirectDepositBankKey.OriginalText = ""
        Me.txtDirectDepositBankKey.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtDirectDepositBankKey.PreviousText = ""
        Me.txtDirectDepositBankKey.PrimaryKeyValue = resources.GetObject("txtDirectDepositBankKey.PrimaryKeyValue")
        Me.txtDirectDepositBankKey.ProcedureLookup = CType(0, NortaNix.SU.Procedures.LookUp)
        Me.txtDirectDepositBankKey.ProcedureSearch = CType(0, NortaNix.SU.Procedures.Search)
        Me.txtDirectDepositBankKey.ProcedureSelect = CType(0, NortaNix.SU.Procedures.Select)
        Me.txtDirectDepositBankKey.RefFieldName = CType(0, NortaNix.SU.Fields)
        Me.txtDirectDepositBankKey.RepeatBar = Nothing
        Me.txtDirectDepositBankKey.Required = True
        Me.txtDirectDepositBankKey.SasForm = Me
        Me.txtDirectDepositBankKey.SearchColumnFilters = Nothing
        Me.txtDirectDepositBankKey.SearchColumnSorts = Nothing
        Me.txtDirectDepositBankKey.SearchDataRow = Nothing
        Me.txtDirectDepositBankKey.SearchKeyFieldName = CType(0, NortaNix.SU.Fields)
        Me.txtDirectDepositBankKey.SearchRefFieldName = CType(0, NortaNix.SU.Fields)
        Me.txtDirectDepositBankKey.SearchSettingsSaved = False
        Me.txtDirectDepositBankKey.SearchTextFieldName = CType(0, NortaNix.SU.Fields)
        Me.txtDirectDepositBankKey.Size = New System.Drawing.Size(372, 24)
        Me.txtDirectDepositBankKey.SuDataControl = Me.dcMainDataControl
        Me.txtDirectDepositBankKey.TabIndex = 3
        Me.txtDirectDepositBankKey.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDirectDepositBankKey.TextBoxLocation = New System.Drawing.Point(210, 0)
        Me.txtDirectDepositBankKey.TextBoxModified = False
        Me.txtDirectDepositBankKey.TextBoxText = ""
        Me.txtDirectDepositBankKey.TextFieldName = CType(0, NortaNix.SU.Fields)
        Me.txtDirectDepositBankKey.TextSelectionLength = 0
        Me.txtDirectDepositBankKey.TextSelectionStart = 0
        Me.txtDirectDepositBankKey.TextTrim = False
        Me.txtDirectDepositBankKey.ToolTipManager = Nothing
        Me.txtDirectDepositBankKey.txtEntryValue = resources.GetObject("txtDirectDepositBankKey.txtEntryValue")
        Me.txtDirectDepositBankKey.ValidationInformation = Nothing
        Me.txtDirectDepositBankKey.ValidationMask = ""
        Me.txtDirectDepositBankKey.ValidationMessageError = ""
        Me.txtDirectDepositBankKey.ValidationMessageReference = ""
        Me.txtDirectDepositBankKey.ValidationMessageWarning = ""
        Me.txtDirectDepositBankKey.ValidCode = JalnoRen.SasControls.ValidationCodes.Char
        Me.txtDirectDepositBankKey.WordWrap = False
        '
        'txtDirectDepositTransactionCodeLkUpKey
        '
        Me.txtDirectDepositTransactionCodeLkUpKey.AdditionalSelectInfo = CType(0, NortaNix.SU.AdditionalSelectInfo)
        Me.txtDirectDepositTransactionCodeLkUpKey.AllowColMoving = CType(0, Infragistics.Win.UltraWinGrid.AllowColMoving)
        Me.txtDirectDepositTransactionCodeLkUpKey.AllowRowFiltering = CType(1, Infragistics.Win.DefaultableBoolean)
        Me.txtDirectDepositTransactionCodeLkUpKey.BeforeEdit = ""
        Me.txtDirectDepositTransactionCodeLkUpKey.BeforeEdit2 = ""
        Me.txtDirectDepositTransactionCodeLkUpKey.BusLayer = Nothing
        Me.txtDirectDepositTransactionCodeLkUpKey.CommandParameters = Nothing
        Me.txtDirectDepositTransactionCodeLkUpKey.DataFieldName = CType(740, NortaNix.SU.Fields)
        Me.txtDirectDepositTransactionCodeLkUpKey.DataGroup = ""
        Me.txtDirectDepositTransactionCodeLkUpKey.DataTableName = CType(84, NortaNix.SU.Tables)
        Me.txtDirectDepositTransactionCodeLkUpKey.DefaultText = ""
        Me.txtDirectDepositTransactionCodeLkUpKey.DisplayMember = ""
        Me.txtDirectDepositTransactionCodeLkUpKey.FieldSequence = CType(0, Short)
        Me.txtDirectDepositTransactionCodeLkUpKey.HideSelection = False
        Me.txtDirectDepositTransactionCodeLkUpKey.Increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtDirectDepositTransactionCodeLkUpKey.KeyFieldName = CType(0, NortaNix.SU.Fields)
        Me.txtDirectDepositTransactionCodeLkUpKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDirectDepositTransactionCodeLkUpKey.LabelText = "Direct Deposit Transaction Code"
        Me.txtDirectDepositTransactionCodeLkUpKey.Location = New System.Drawing.Point(22, 65)
        Me.txtDirectDepositTransactionCodeLkUpKey.Maximum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtDirectDepositTransactionCodeLkUpKey.MaxLength = 0
        Me.txtDirectDepositTransactionCodeLkUpKey.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtDirectDepositTransactionCodeLkUpKey.Name = "txtDirectDepositTransactionCodeLkUpKey"
        Me.txtDirectDepositTransactionCodeLkUpKey.OriginalText = ""
        Me.txtDirectDepositTransactionCodeLkUpKey.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtDirectDepositTransactionCodeLkUpKey.PreviousText = ""
        Me.txtDirectDepositTransactionCodeLkUpKey.PrimaryKeyValue = resources.GetObject("txtDirectDepositTransactionCodeLkUpKey.PrimaryKeyValue")
        Me.txtDirectDepositTransactionCodeLkUpKey.ProcedureLookup = CType(0, NortaNix.SU.Procedures.LookUp)
        Me.txtDirectDepositTransactionCodeLkUpKey.ProcedureSearch = CType(0, NortaNix.SU.Procedures.Search)
        Me.txtDirectDepositTransactionCodeLkUpKey.ProcedureSelect = CType(0, NortaNix.SU.Procedures.Select)
        Me.txtDirectDepositTransactionCodeLkUpKey.RefFieldName = CType(0, NortaNix.SU.Fields)
        Me.txtDirectDepositTransactionCodeLkUpKey.RepeatBar = Nothing
        Me.txtDirectDepositTransactionCodeLkUpKey.Required = True
        Me.txtDirectDepositTransactionCodeLkUpKey.SasForm = Me
        Me.txtDirectDepositTransactionCodeLkUpKey.SearchColumnFilters = Nothing
        Me.txtDirectDepositTransactionCodeLkUpKey.SearchColumnSorts = Nothing
        Me.txtDirectDepositTransactionCodeLkUpKey.SearchDataRow = Nothing
        Me.txtDirectDepositTransactionCodeLkUpKey.SearchKeyFieldName = CType(0, NortaNix.SU.Fields)
        Me.txtDirectDepositTransactionCodeLkUpKey.SearchRefFieldName = CType(0, NortaNix.SU.Fields)
        Me.txtDirectDepositTransactionCodeLkUpKey.SearchSettingsSaved = False
        Me.txtDirectDepositTransactionCodeLkUpKey.SearchTextFieldName = CType(0, NortaNix.SU.Fields)
        Me.txtDirectDepositTransactionCodeLkUpKey.Size = New System.Drawing.Size(290, 24)
        Me.txtDirectDepositTransactionCodeLkUpKey.SuDataControl = Me.dcMainDataControl
        Me.txtDirectDepositTransactionCodeLkUpKey.TabIndex = 2
        Me.txtDirectDepositTransactionCodeLkUpKey.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDirectDepositTransactionCodeLkUpKey.TextBoxLocation = New System.Drawing.Point(210, 0)
        Me.txtDirectDepositTransactionCodeLkUpKey.TextBoxModified = False
        Me.txtDirectDepositTransactionCodeLkUpKey.TextBoxText = ""
        Me.txtDirectDepositTransactionCodeLkUpKey.TextFieldName = CType(0, NortaNix.SU.Fields)
        Me.txtDirectDepositTransactionCodeLkUpKey.TextSelectionLength = 0
        Me.txtDirectDepositTransactionCodeLkUpKey.TextSelectionStart = 0
        Me.txtDirectDepositTransactionCodeLkUpKey.TextTrim = False
        Me.txtDirectDepositTransactionCodeLkUpKey.ToolTipManager = Nothing
        Me.txtDirectDepositTransactionCodeLkUpKey.txtEntryValue = resources.GetObject("txtDirectDepositTransactionCodeLkUpKey.txtEntryValue")
        Me.txtDirectDepositTransactionCodeLkUpKey.ValidationInformation = Nothing
        Me.txtDirectDepositTransactionCodeLkUpKey.ValidationMask = ""
        Me.txtDirectDepositTransactionCodeLkUpKey.ValidationMessageError = ""
        Me.txtDirectDepositTransactionCodeLkUpKey.ValidationMessageReference = ""
        Me.txtDirectDepositTransactionCodeLkUpKey.ValidationMessageWarning = ""
        Me.txtDirectDepositTransactionCodeLkUpKey.ValidCode = JalnoRen.SasControls.ValidationCodes.Char
        Me.txtDirectDepositTransactionCodeLkUpKey.WordWrap = False
        '
        'txtDirectDepositDebitRecordDescription
        '
        Me.txtDirectDepositDebitRecordDescription.AdditionalSelectInfo = CType(0, NortaNix.SU.AdditionalSelectInfo)
        Me.txtDirectDepositDebitRecordDescription.BeforeEdit = ""
        Me.txtDirectDepositDebitRecordDescription.BeforeEdit2 = ""
        Me.txtDirectDepositDebitRecordDescription.BusLayer = Nothing
        Me.txtDirectDepositDebitRecordDescription.CommandParameters = Nothing
        Me.txtDirectDepositDebitRecordDescription.DataFieldName = CType(728, NortaNix.SU.Fields)
        Me.txtDirectDepositDebitRecordDescription.DataGroup = ""
        Me.txtDirectDepositDebitRecordDescription.DataTableName = CType(84, NortaNix.SU.Tables)
        Me.txtDirectDepositDebitRecordDescription.DefaultText = ""
        Me.txtDirectDepositDebitRecordDescription.DisplayMember = ""
        Me.txtDirectDepositDebitRecordDescription.FieldSequence = CType(0, Short)
        Me.txtDirectDepositDebitRecordDescription.Increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtDirectDepositDebitRecordDescription.KeyFieldName = CType(0, NortaNix.SU.Fields)
        Me.txtDirectDepositDebitRecordDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDirectDepositDebitRecordDescription.LabelText = "Direct Deposit Debit Record Description"
        Me.txtDirectDepositDebitRecordDescription.Location = New System.Drawing.Point(22, 43)
        Me.txtDirectDepositDebitRecordDescription.Maximum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtDirectDepositDebitRecordDescription.MaxLength = 40
        Me.txtDirectDepositDebitRecordDescription.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtDirectDepositDebitRecordDescription.Name = "txtDirectDepositDebitRecordDescription"
        Me.txtDirectDepositDebitRecordDescription.OriginalText = ""
        Me.txtDirectDepositDebitRecordDescription.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtDirectDepositDebitRecordDescription.PreviousText = ""
        Me.txtDirectDepositDebitRecordDescription.PrimaryKeyValue = resources.GetObject("txtDirectDepositDebitRecordDescription.PrimaryKeyValue")
        Me.txtDirectDepositDebitRecordDescription.ProcedureLookup = CType(0, NortaNix.SU.Procedures.LookUp)
        Me.txtDirectDepositDebitRecordDescription.ProcedureSearch = CType(0, NortaNix.SU.Procedures.Search)
        Me.txtDirectDepositDebitRecordDescription.ProcedureSelect = CType(0, NortaNix.SU.Procedures.Select)
        Me.txtDirectDepositDebitRecordDescription.RefFieldName = CType(0, NortaNix.SU.Fields)
        Me.txtDirectDepositDebitRecordDescription.RepeatBar = Nothing
        Me.txtDirectDepositDebitRecordDescription.Required = True
        Me.txtDirectDepositDebitRecordDescription.SasForm = Me
        Me.txtDirectDepositDebitRecordDescription.SearchColumnFilters = Nothing
        Me.txtDirectDepositDebitRecordDescription.SearchColumnSorts = Nothing
        Me.txtDirectDepositDebitRecordDescription.SearchDataRow = Nothing
        Me.txtDirectDepositDebitRecordDescription.SearchImage = JalnoRen.SasControls.SearchImages.Maint
        Me.txtDirectDepositDebitRecordDescription.SearchKeyFieldName = CType(0, NortaNix.SU.Fields)
        Me.txtDirectDepositDebitRecordDescription.SearchRefFieldName = CType(0, NortaNix.SU.Fields)
        Me.txtDirectDepositDebitRecordDescription.SearchSettingsSaved = False
        Me.txtDirectDepositDebitRecordDescription.SearchTextFieldName = CType(0, NortaNix.SU.Fields)
        Me.txtDirectDepositDebitRecordDescription.Size = New System.Drawing.Size(509, 22)
        Me.txtDirectDepositDebitRecordDescription.SuDataControl = Me.dcMainDataControl
        Me.txtDirectDepositDebitRecordDescription.TabIndex = 1
        Me.txtDirectDepositDebitRecordDescription.TextBoxLocation = New System.Drawing.Point(210, 0)
        Me.txtDirectDepositDebitRecordDescription.TextBoxModified = False
        Me.txtDirectDepositDebitRecordDescription.TextBoxText = ""
        Me.txtDirectDepositDebitRecordDescription.TextFieldName = CType(0, NortaNix.SU.Fields)
        Me.txtDirectDepositDebitRecordDescription.TextSelectionLength = 0
        Me.txtDirectDepositDebitRecordDescription.TextSelectionStart = 0
        Me.txtDirectDepositDebitRecordDescription.ToolTipManager = Nothing
        Me.txtDirectDepositDebitRecordDescription.ValidationInformation = Nothing
        Me.txtDirectDepositDebitRecordDescription.ValidationMask = ""
        Me.txtDirectDepositDebitRecordDescription.ValidationMessageError = ""
        Me.txtDirectDepositDebitRecordDescription.ValidationMessageReference = ""
        Me.txtDirectDepositDebitRecordDescription.ValidationMessageWarning = ""
        Me.txtDirectDepositDebitRecordDescription.ValidCode = JalnoRen.SasControls.ValidationCodes.Char
        Me.txtDirectDepositDebitRecordDescription.ValueMember = ""
        '
        'txtDirectDepositDebitRecordID
        '
        Me.txtDirectDepositDebitRecordID.AdditionalSelectInfo = CType(0, NortaNix.SU.AdditionalSelectInfo)
        Me.txtDirectDepositDebitRecordID.AllowColMoving = CType(0, Infragistics.Win.UltraWinGrid.AllowColMoving)
        Me.txtDirectDepositDebitRecordID.AllowRowFiltering = CType(1, Infragistics.Win.DefaultableBoolean)
        Me.txtDirectDepositDebitRecordID.BeforeEdit = ""
        Me.txtDirectDepositDebitRecordID.BeforeEdit2 = ""
        Me.txtDirectDepositDebitRecordID.BusLayer = Nothing
        Me.txtDirectDepositDebitRecordID.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtDirectDepositDebitRecordID.CommandParameters = Nothing
        Me.txtDirectDepositDebitRecordID.DataFieldName = CType(729, NortaNix.SU.Fields)
        Me.txtDirectDepositDebitRecordID.DataGroup = ""
        Me.txtDirectDepositDebitRecordID.DataTableName = CType(84, NortaNix.SU.Tables)
        Me.txtDirectDepositDebitRecordID.DefaultText = ""
        Me.txtDirectDepositDebitRecordID.DisplayMember = ""
        Me.txtDirectDepositDebitRecordID.EditType = CType(8, JalnoRen.SasControls.EditTypes)
        Me.txtDirectDepositDebitRecordID.FieldSequence = CType(0, Short)
        Me.txtDirectDepositDebitRecordID.HideSelection = False
        Me.txtDirectDepositDebitRecordID.IDColumn = True
        Me.txtDirectDepositDebitRecordID.Increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtDirectDepositDebitRecordID.KeyFieldName = CType(0, NortaNix.SU.Fields)
        Me.txtDirectDepositDebitRecordID.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDirectDepositDebitRecordID.LabelText = "Direct Deposit Debit Record ID"
        Me.txtDirectDepositDebitRecordID.Location = New System.Drawing.Point(22, 19)
        Me.txtDirectDepositDebitRecordID.Maximum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtDirectDepositDebitRecordID.MaxLength = 10
        Me.txtDirectDepositDebitRecordID.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtDirectDepositDebitRecordID.Name = "txtDirectDepositDebitRecordID"
        Me.txtDirectDepositDebitRecordID.OriginalText = ""
        Me.txtDirectDepositDebitRecordID.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtDirectDepositDebitRecordID.PreviousText = ""
        Me.txtDirectDepositDebitRecordID.PrimaryKeyValue = resources.GetObject("txtDirectDepositDebitRecordID.PrimaryKeyValue")
        Me.txtDirectDepositDebitRecordID.ProcedureLookup = CType(0, NortaNix.SU.Procedures.LookUp)
        Me.txtDirectDepositDebitRecordID.ProcedureSearch = CType(0, NortaNix.SU.Procedures.Search)
        Me.txtDirectDepositDebitRecordID.ProcedureSelect = CType(0, NortaNix.SU.Procedures.Select)
        Me.txtDirectDepositDebitRecordID.RefFieldName = CType(0, NortaNix.SU.Fields)
        Me.txtDirectDepositDebitRecordID.RepeatBar = Nothing
        Me.txtDirectDepositDebitRecordID.SasForm = Me
        Me.txtDirectDepositDebitRecordID.SearchColumnFilters = Nothing
        Me.txtDirectDepositDebitRecordID.SearchColumnSorts = Nothing
        Me.txtDirectDepositDebitRecordID.SearchDataRow = Nothing
        Me.txtDirectDepositDebitRecordID.SearchImage = JalnoRen.SasControls.SearchImages.All
        Me.txtDirectDepositDebitRecordID.SearchKeyFieldName = CType(0, NortaNix.SU.Fields)
        Me.txtDirectDepositDebitRecordID.SearchPerform = False
        Me.txtDirectDepositDebitRecordID.SearchRefFieldName = CType(0, NortaNix.SU.Fields)
        Me.txtDirectDepositDebitRecordID.SearchSettingsSaved = False
        Me.txtDirectDepositDebitRecordID.SearchTextFieldName = CType(0, NortaNix.SU.Fields)
        Me.txtDirectDepositDebitRecordID.Size = New System.Drawing.Size(392, 24)
        Me.txtDirectDepositDebitRecordID.SuDataControl = Me.dcMainDataControl
        Me.txtDirectDepositDebitRecordID.TabIndex = 0
        Me.txtDirectDepositDebitRecordID.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDirectDepositDebitRecordID.TextBoxLocation = New System.Drawing.Point(210, 0)
        Me.txtDirectDepositDebitRecordID.TextBoxModified = False
        Me.txtDirectDepositDebitRecordID.TextBoxText = ""
        Me.txtDirectDepositDebitRecordID.TextFieldName = CType(0, NortaNix.SU.Fields)
        Me.txtDirectDepositDebitRecordID.TextSelectionLength = 0
        Me.txtDirectDepositDebitRecordID.TextSelectionStart = 0
        Me.txtDirectDepositDebitRecordID.ToolTipManager = Nothing
        Me.txtDirectDepositDebitRecordID.txtEntryValue = resources.GetObject("txtDirectDepositDebitRecordID.txtEntryValue")
        Me.txtDirectDepositDebitRecordID.ValidationInformation = Nothing
        Me.txtDirectDepositDebitRecordID.ValidationMask = ""
        Me.txtDirectDepositDebitRecordID.ValidationMessageError = ""
        Me.txtDirectDepositDebitRecordID.ValidationMessageReference = ""
        Me.txtDirectDepositDebitRecordID.ValidationMessageWarning = ""
        Me.txtDirectDepositDebitRecordID.ValidCode = JalnoRen.SasControls.ValidationCodes.Char
        Me.txtDirectDepositDebitRecordID.WordWrap = False
        '
        'frmGlDirectDepositDebitRecords
        '
        Me.BusLayer = GeneralLedger1
        Me.ClientSize = New System.Drawing.Size(546, 280)
        Me.Controls.Add(Me.panInner)
        Me.DescriptionFieldName = CType(728, NortaNix.SU.Fields)
        Me.IdFieldName = CType(729, NortaNix.SU.Fields)
        Me.KeyFieldName = CType(730, NortaNix.SU.Fields)
        Me.Name = "frmGlDirectDepositDebitRecords"
        Me.ProcedureSearch = CType(141, NortaNix.SU.Procedures.Search)
        Me.ProcedureSelect = CType(186, NortaNix.SU.Procedures.Select)
        Me.SearchCaption = "Direct Deposit Debit Record Search"
        Me.Text = "Direct Deposit Debit Records"
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.panInner.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

    'TABLE:  84 GL_DIRECT_DEPOSIT_DEBIT_RECORD
    'DATA FIELD:    728 DIRECT_DEPOSIT_DEBIT_RECORD_DESC
    'DATA FIELD:    730 DIRECT_DEPOSIT_DEBIT_RECORD_KEY
    'DATA FIELD:    729 DIRECT_DEPOSIT_DEBIT_RECORD_ID

    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents txtDirectDepositDebitRecordID As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtDirectDepositDebitRecordDescription As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtDirectDepositTransactionCodeLkUpKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtDirectDepositBankKey As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents txtAccountNumber As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtIndividualIdentificationNumber As JalnoRen.SasControls.SUEntry

End Class
