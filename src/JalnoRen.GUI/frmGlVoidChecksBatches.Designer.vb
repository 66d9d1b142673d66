<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGlVoidChecksBatches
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim GeneralLedger1 As JalnoRen.Business.GeneralLedger = New JalnoRen.Business.GeneralLedger
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGlVoidChecksBatches))
        Me.panInner = New System.Windows.Forms.Panel
        Me.txtJournalCode = New JalnoRen.SasControls.SuComboEntry
        Me.txtMonth = New JalnoRen.SasControls.SuDateEntry
        Me.txtBatchDescription = New JalnoRen.SasControls.SUEntry
        Dim SuDateEntry1 As JalnoRen.SasControls.SuDateEntry = New JalnoRen.SasControls.SuDateEntry
        Me.panInner.SuspendLayout()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.BusLayer = GeneralLedger1
        '
        'SuDateEntry1
        '
        SuDateEntry1.AdditionalSelectInfo = CType(0, NortaNix.SU.AdditionalSelectInfo)
        SuDateEntry1.BeforeEdit = ""
        SuDateEntry1.BusLayer = Nothing
        SuDateEntry1.CommandParameters = Nothing
        SuDateEntry1.DataFieldName = NortaNix.SU.Fields.SUGLBADATE
        SuDateEntry1.DataGroup = ""
        SuDateEntry1.DataTableName = NortaNix.SU.Tables.SUGLBATCHES
        SuDateEntry1.DefaultText = ""
        SuDateEntry1.DisplayMember = ""
        SuDateEntry1.FieldSequence = CType(0, Short)
        SuDateEntry1.HideSelection = False
        SuDateEntry1.Increment = New Decimal(New Integer() {1, 0, 0, 0})
        SuDateEntry1.KeyFieldName = CType(0, NortaNix.SU.Fields)
        SuDateEntry1.LabelLocation = New System.Drawing.Point(0, 0)
        SuDateEntry1.LabelText = "Void Date"
        SuDateEntry1.LabelTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        SuDateEntry1.Location = New System.Drawing.Point(16, 41)
        SuDateEntry1.Maximum = New Decimal(New Integer() {0, 0, 0, 0})
        SuDateEntry1.MaxLength = 0
        SuDateEntry1.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        SuDateEntry1.Name = "txtBatchDate"
        SuDateEntry1.OriginalText = ""
        SuDateEntry1.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        SuDateEntry1.PreviousText = ""
        SuDateEntry1.PrimaryKeyValue = Nothing
        SuDateEntry1.ProcedureLookup = CType(0, NortaNix.SU.Procedures.LookUp)
        SuDateEntry1.ProcedureSearch = CType(0, NortaNix.SU.Procedures.Search)
        SuDateEntry1.ProcedureSelect = CType(0, NortaNix.SU.Procedures.Select)
        SuDateEntry1.RefFieldName = CType(0, NortaNix.SU.Fields)
        SuDateEntry1.RepeatBar = Nothing
        SuDateEntry1.Required = True
        SuDateEntry1.SasForm = Me
        SuDateEntry1.SearchColumnFilters = Nothing
        SuDateEntry1.SearchColumnSorts = Nothing
        SuDateEntry1.SearchDataRow = Nothing
        SuDateEntry1.SearchKeyFieldName = CType(0, NortaNix.SU.Fields)
        SuDateEntry1.SearchRefFieldName = CType(0, NortaNix.SU.Fields)
        SuDateEntry1.SearchSettingsSaved = False
        SuDateEntry1.SearchTextFieldName = CType(0, NortaNix.SU.Fields)
        SuDateEntry1.Size = New System.Drawing.Size(216, 23)
        SuDateEntry1.SuDataControl = Me.dcMainDataControl
        SuDateEntry1.TabIndex = 1
        SuDateEntry1.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        SuDateEntry1.TextBoxLocation = New System.Drawing.Point(105, 0)
        SuDateEntry1.TextBoxModified = False
        SuDateEntry1.TextBoxText = ""
        SuDateEntry1.TextFieldName = CType(0, NortaNix.SU.Fields)
        SuDateEntry1.TextSelectionLength = 0
        SuDateEntry1.TextSelectionStart = 0
        SuDateEntry1.ValidationInformation = Nothing
        SuDateEntry1.ValidationMask = ""
        SuDateEntry1.ValidationMessageError = ""
        SuDateEntry1.ValidationMessageReference = Nothing
        SuDateEntry1.ValidationMessageWarning = ""
        SuDateEntry1.ValidCode = CType(0, JalnoRen.SasControls.ValidationCodes)
        SuDateEntry1.Value = Nothing
        SuDateEntry1.ValueMember = ""
        SuDateEntry1.WordWrap = False
        '
        'panInner
        '
        Me.panInner.AutoScroll = True
        Me.panInner.Controls.Add(Me.txtJournalCode)
        Me.panInner.Controls.Add(SuDateEntry1)
        Me.panInner.Controls.Add(Me.txtMonth)
        Me.panInner.Controls.Add(Me.txtBatchDescription)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 50)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(532, 227)
        Me.panInner.TabIndex = 18
        '
        'txtJournalCode
        '
        Me.txtJournalCode.AdditionalSelectInfo = CType(0, NortaNix.SU.AdditionalSelectInfo)
        Me.txtJournalCode.BeforeEdit = ""
        Me.txtJournalCode.BusLayer = Nothing
        Me.txtJournalCode.CommandParameters = Nothing
        Me.txtJournalCode.DataFieldName = NortaNix.SU.Fields.SUGLREDESCRIPTION
        Me.txtJournalCode.DataGroup = ""
        Me.txtJournalCode.DataTableName = CType(0, NortaNix.SU.Tables)
        Me.txtJournalCode.DefaultText = ""
        Me.txtJournalCode.DisplayMember = ""
        Me.txtJournalCode.FieldSequence = CType(0, Short)
        Me.txtJournalCode.HideSelection = False
        Me.txtJournalCode.Increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtJournalCode.KeyFieldName = CType(0, NortaNix.SU.Fields)
        Me.txtJournalCode.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtJournalCode.LabelText = "Journal Code"
        Me.txtJournalCode.LabelTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.txtJournalCode.Location = New System.Drawing.Point(16, 87)
        Me.txtJournalCode.Maximum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtJournalCode.MaxLength = 0
        Me.txtJournalCode.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtJournalCode.Name = "txtJournalCode"
        Me.txtJournalCode.OriginalText = ""
        Me.txtJournalCode.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtJournalCode.PreviousText = ""
        Me.txtJournalCode.PrimaryKeyValue = Nothing
        Me.txtJournalCode.ProcedureLookup = CType(0, NortaNix.SU.Procedures.LookUp)
        Me.txtJournalCode.ProcedureSearch = CType(0, NortaNix.SU.Procedures.Search)
        Me.txtJournalCode.ProcedureSelect = CType(0, NortaNix.SU.Procedures.Select)
        Me.txtJournalCode.RefFieldName = CType(0, NortaNix.SU.Fields)
        Me.txtJournalCode.RepeatBar = Nothing
        Me.txtJournalCode.SasForm = Me
        Me.txtJournalCode.SearchColumnFilters = Nothing
        Me.txtJournalCode.SearchColumnSorts = Nothing
        Me.txtJournalCode.SearchDataRow = Nothing
        Me.txtJournalCode.SearchKeyFieldName = CType(0, NortaNix.SU.Fields)
        Me.txtJournalCode.SearchRefFieldName = CType(0, NortaNix.SU.Fields)
        Me.txtJournalCode.SearchSettingsSaved = False
        Me.txtJournalCode.SearchTextFieldName = CType(0, NortaNix.SU.Fields)
        Me.txtJournalCode.Size = New System.Drawing.Size(194, 24)
        Me.txtJournalCode.SuDataControl = Nothing
        Me.txtJournalCode.TabIndex = 3
        Me.txtJournalCode.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtJournalCode.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtJournalCode.TextBoxModified = False
        Me.txtJournalCode.TextBoxText = ""
        Me.txtJournalCode.TextFieldName = CType(0, NortaNix.SU.Fields)
        Me.txtJournalCode.TextSelectionLength = 0
        Me.txtJournalCode.TextSelectionStart = 0
        Me.txtJournalCode.ValidationInformation = Nothing
        Me.txtJournalCode.ValidationMask = ""
        Me.txtJournalCode.ValidationMessageError = ""
        Me.txtJournalCode.ValidationMessageReference = ""
        Me.txtJournalCode.ValidationMessageWarning = ""
        Me.txtJournalCode.ValidCode = CType(0, JalnoRen.SasControls.ValidationCodes)
        Me.txtJournalCode.ValueMember = ""
        Me.txtJournalCode.WordWrap = False
        '
        'txtMonth
        '
        Me.txtMonth.AdditionalSelectInfo = CType(0, NortaNix.SU.AdditionalSelectInfo)
        Me.txtMonth.BeforeEdit = ""
        Me.txtMonth.BusLayer = Nothing
        Me.txtMonth.CommandParameters = Nothing
        Me.txtMonth.DataFieldName = NortaNix.SU.Fields.SUGLBAMONTH
        Me.txtMonth.DataGroup = ""
        Me.txtMonth.DataTableName = NortaNix.SU.Tables.SUGLBATCHES
        Me.txtMonth.DefaultText = ""
        Me.txtMonth.DisplayMember = ""
        Me.txtMonth.EditType = JalnoRen.SasControls.EditTypes.Month
        Me.txtMonth.FieldSequence = CType(0, Short)
        Me.txtMonth.HideSelection = False
        Me.txtMonth.Increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtMonth.KeyFieldName = CType(0, NortaNix.SU.Fields)
        Me.txtMonth.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtMonth.LabelText = "Processing Month"
        Me.txtMonth.LabelTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.txtMonth.Location = New System.Drawing.Point(16, 64)
        Me.txtMonth.Maximum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtMonth.MaxLength = 0
        Me.txtMonth.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtMonth.Name = "txtMonth"
        Me.txtMonth.OriginalText = ""
        Me.txtMonth.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtMonth.PreviousText = ""
        Me.txtMonth.PrimaryKeyValue = CType(resources.GetObject("txtMonth.PrimaryKeyValue"), Object)
        Me.txtMonth.ProcedureLookup = CType(0, NortaNix.SU.Procedures.LookUp)
        Me.txtMonth.ProcedureSearch = CType(0, NortaNix.SU.Procedures.Search)
        Me.txtMonth.ProcedureSelect = CType(0, NortaNix.SU.Procedures.Select)
        Me.txtMonth.RefFieldName = CType(0, NortaNix.SU.Fields)
        Me.txtMonth.RepeatBar = Nothing
        Me.txtMonth.Required = True
        Me.txtMonth.SasForm = Me
        Me.txtMonth.SearchColumnFilters = Nothing
        Me.txtMonth.SearchColumnSorts = Nothing
        Me.txtMonth.SearchDataRow = Nothing
        Me.txtMonth.SearchKeyFieldName = CType(0, NortaNix.SU.Fields)
        Me.txtMonth.SearchRefFieldName = CType(0, NortaNix.SU.Fields)
        Me.txtMonth.SearchSettingsSaved = False
        Me.txtMonth.SearchTextFieldName = CType(0, NortaNix.SU.Fields)
        Me.txtMonth.Size = New System.Drawing.Size(216, 23)
        Me.txtMonth.SuDataControl = Me.dcMainDataControl
        Me.txtMonth.TabIndex = 2
        Me.txtMonth.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtMonth.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtMonth.TextBoxModified = False
        Me.txtMonth.TextBoxText = ""
        Me.txtMonth.TextFieldName = CType(0, NortaNix.SU.Fields)
        Me.txtMonth.TextSelectionLength = 0
        Me.txtMonth.TextSelectionStart = 0
        Me.txtMonth.ValidationInformation = Nothing
        Me.txtMonth.ValidationMask = ""
        Me.txtMonth.ValidationMessageError = ""
        Me.txtMonth.ValidationMessageReference = Nothing
        Me.txtMonth.ValidationMessageWarning = ""
        Me.txtMonth.ValidCode = CType(0, JalnoRen.SasControls.ValidationCodes)
        Me.txtMonth.Value = Nothing
        Me.txtMonth.ValueMember = ""
        Me.txtMonth.WordWrap = False
        '
        'txtBatchDescription
        '
        Me.txtBatchDescription.AdditionalSelectInfo = CType(0, NortaNix.SU.AdditionalSelectInfo)
        Me.txtBatchDescription.BeforeEdit = ""
        Me.txtBatchDescription.BusLayer = Nothing
        Me.txtBatchDescription.CommandParameters = Nothing
        Me.txtBatchDescription.DataFieldName = NortaNix.SU.Fields.SUGLBADESCRIPTION
        Me.txtBatchDescription.DataGroup = ""
        Me.txtBatchDescription.DataTableName = NortaNix.SU.Tables.SUGLBATCHES
        Me.txtBatchDescription.DefaultText = "Void Checks"
        Me.txtBatchDescription.DisplayMember = ""
        Me.txtBatchDescription.FieldSequence = CType(0, Short)
        Me.txtBatchDescription.IDColumn = True
        Me.txtBatchDescription.Increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtBatchDescription.KeyFieldName = CType(0, NortaNix.SU.Fields)
        Me.txtBatchDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtBatchDescription.LabelText = "Batch Description"
        Me.txtBatchDescription.LabelTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.txtBatchDescription.Location = New System.Drawing.Point(16, 19)
        Me.txtBatchDescription.Maximum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtBatchDescription.MaxLength = 50
        Me.txtBatchDescription.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtBatchDescription.Name = "txtBatchDescription"
        Me.txtBatchDescription.OriginalText = ""
        Me.txtBatchDescription.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtBatchDescription.PreviousText = ""
        Me.txtBatchDescription.PrimaryKeyValue = CType(resources.GetObject("txtBatchDescription.PrimaryKeyValue"), Object)
        Me.txtBatchDescription.ProcedureLookup = CType(0, NortaNix.SU.Procedures.LookUp)
        Me.txtBatchDescription.ProcedureSearch = CType(0, NortaNix.SU.Procedures.Search)
        Me.txtBatchDescription.ProcedureSelect = CType(0, NortaNix.SU.Procedures.Select)
        Me.txtBatchDescription.RefFieldName = CType(0, NortaNix.SU.Fields)
        Me.txtBatchDescription.RepeatBar = Nothing
        Me.txtBatchDescription.Required = True
        Me.txtBatchDescription.SasForm = Me
        Me.txtBatchDescription.SearchColumnFilters = Nothing
        Me.txtBatchDescription.SearchColumnSorts = Nothing
        Me.txtBatchDescription.SearchDataRow = Nothing
        Me.txtBatchDescription.SearchImage = JalnoRen.SasControls.SearchImages.Lookup
        Me.txtBatchDescription.SearchKeyFieldName = CType(0, NortaNix.SU.Fields)
        Me.txtBatchDescription.SearchPerform = False
        Me.txtBatchDescription.SearchRefFieldName = CType(0, NortaNix.SU.Fields)
        Me.txtBatchDescription.SearchSettingsSaved = False
        Me.txtBatchDescription.SearchTextFieldName = CType(0, NortaNix.SU.Fields)
        Me.txtBatchDescription.Size = New System.Drawing.Size(454, 22)
        Me.txtBatchDescription.SuDataControl = Me.dcMainDataControl
        Me.txtBatchDescription.TabIndex = 0
        Me.txtBatchDescription.TextBoxLocation = New System.Drawing.Point(105, 0)
        Me.txtBatchDescription.TextBoxModified = False
        Me.txtBatchDescription.TextBoxText = ""
        Me.txtBatchDescription.TextFieldName = CType(0, NortaNix.SU.Fields)
        Me.txtBatchDescription.TextSelectionLength = 0
        Me.txtBatchDescription.TextSelectionStart = 0
        Me.txtBatchDescription.ValidationInformation = Nothing
        Me.txtBatchDescription.ValidationMask = ""
        Me.txtBatchDescription.ValidationMessageError = ""
        Me.txtBatchDescription.ValidationMessageReference = Nothing
        Me.txtBatchDescription.ValidationMessageWarning = ""
        Me.txtBatchDescription.ValidCode = CType(0, JalnoRen.SasControls.ValidationCodes)
        Me.txtBatchDescription.ValueMember = ""
        '
        'frmGlVoidChecksBatches
        '
        Me.BusLayer = GeneralLedger1
        Me.ClientSize = New System.Drawing.Size(532, 323)
        Me.Controls.Add(Me.panInner)
        Me.Name = "frmGlVoidChecskBatches"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.panInner.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents txtMonth As JalnoRen.SasControls.SuDateEntry
    Friend WithEvents txtBatchDescription As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtJournalCode As JalnoRen.SasControls.SuComboEntry
End Class
