<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<Global.System.CLSCompliant(False)> _
Partial Class frmFaDisposalTypes
    Inherits frmFaMaint

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents txtDisposalTypeDescription As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtDisposalTypeID As JalnoRen.SasControls.SuComboEntry

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim _FixedAssets As JalnoRen.Business.FixedAssets = New JalnoRen.Business.FixedAssets
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFaDisposalTypes))
        Me.panInner = New System.Windows.Forms.Panel
        Me.txtDisposalTypeDescription = New JalnoRen.SasControls.SUEntry
        Me.txtDisposalTypeID = New JalnoRen.SasControls.SuComboEntry
        Me.panInner.SuspendLayout()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.BusLayer = _FixedAssets
        Me.dcMainDataControl.SearchDataView = Nothing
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
        Me.panInner.Controls.Add(Me.txtDisposalTypeDescription)
        Me.panInner.Controls.Add(Me.txtDisposalTypeID)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 54)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(470, 85)
        Me.panInner.TabIndex = 17
        '
        'txtDisposalTypeDescription
        '
        Me.txtDisposalTypeDescription.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.NONE
        Me.txtDisposalTypeDescription.BeforeEdit = ""
        Me.txtDisposalTypeDescription.BeforeEdit2 = ""
        Me.txtDisposalTypeDescription.BusLayer = Nothing
        Me.txtDisposalTypeDescription.CommandParameters = Nothing
        Me.txtDisposalTypeDescription.DataFieldName = NortaNix.SU.Fields.DISPOSAL_TYPE_DESC
        Me.txtDisposalTypeDescription.DataGroup = ""
        Me.txtDisposalTypeDescription.DataTableName = NortaNix.SU.Tables.FA_DISPOSAL_TYPES
        Me.txtDisposalTypeDescription.DefaultText = ""
        Me.txtDisposalTypeDescription.DisplayMember = ""
        Me.txtDisposalTypeDescription.FieldSequence = CType(0, Short)
        Me.txtDisposalTypeDescription.Increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtDisposalTypeDescription.KeyFieldName = NortaNix.SU.Fields.UNDEFINED
        Me.txtDisposalTypeDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDisposalTypeDescription.LabelText = "Disposal Type Description"
        Me.txtDisposalTypeDescription.Location = New System.Drawing.Point(8, 38)
        Me.txtDisposalTypeDescription.Maximum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtDisposalTypeDescription.MaxLength = 40
        Me.txtDisposalTypeDescription.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtDisposalTypeDescription.Name = "txtDisposalTypeDescription"
        Me.txtDisposalTypeDescription.OriginalText = ""
        Me.txtDisposalTypeDescription.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtDisposalTypeDescription.PreviousText = ""
        Me.txtDisposalTypeDescription.PrimaryKeyValue = resources.GetObject("txtDisposalTypeDescription.PrimaryKeyValue")
        Me.txtDisposalTypeDescription.ProcedureLookup = NortaNix.SU.Procedures.LookUp.NONE
        Me.txtDisposalTypeDescription.ProcedureSearch = NortaNix.SU.Procedures.Search.NONE
        Me.txtDisposalTypeDescription.ProcedureSelect = NortaNix.SU.Procedures.Select.NONE
        Me.txtDisposalTypeDescription.RefFieldName = NortaNix.SU.Fields.UNDEFINED
        Me.txtDisposalTypeDescription.RepeatBar = Nothing
        Me.txtDisposalTypeDescription.Required = True
        Me.txtDisposalTypeDescription.SasForm = Me
        Me.txtDisposalTypeDescription.SearchColumnFilters = Nothing
        Me.txtDisposalTypeDescription.SearchColumnSorts = Nothing
        Me.txtDisposalTypeDescription.SearchDataRow = Nothing
        Me.txtDisposalTypeDescription.SearchImage = JalnoRen.SasControls.SearchImages.IMAGE3
        Me.txtDisposalTypeDescription.SearchKeyFieldName = NortaNix.SU.Fields.UNDEFINED
        Me.txtDisposalTypeDescription.SearchRefFieldName = NortaNix.SU.Fields.UNDEFINED
        Me.txtDisposalTypeDescription.SearchSettingsSaved = False
        Me.txtDisposalTypeDescription.SearchTextFieldName = NortaNix.SU.Fields.UNDEFINED
        Me.txtDisposalTypeDescription.Size = New System.Drawing.Size(454, 22)
        Me.txtDisposalTypeDescription.SuDataControl = Me.dcMainDataControl
        Me.txtDisposalTypeDescription.TabIndex = 1
        Me.txtDisposalTypeDescription.TextBoxLocation = New System.Drawing.Point(160, 0)
        Me.txtDisposalTypeDescription.TextBoxModified = False
        Me.txtDisposalTypeDescription.TextBoxText = ""
        Me.txtDisposalTypeDescription.TextFieldName = NortaNix.SU.Fields.UNDEFINED
        Me.txtDisposalTypeDescription.TextSelectionLength = 0
        Me.txtDisposalTypeDescription.TextSelectionStart = 0
        Me.txtDisposalTypeDescription.ToolTipManager = Nothing
        Me.txtDisposalTypeDescription.ValidationInformation = Nothing
        Me.txtDisposalTypeDescription.ValidationMask = ""
        Me.txtDisposalTypeDescription.ValidationMessageError = ""
        Me.txtDisposalTypeDescription.ValidationMessageReference = ""
        Me.txtDisposalTypeDescription.ValidationMessageWarning = ""
        Me.txtDisposalTypeDescription.ValidCode = JalnoRen.SasControls.ValidationCodes.VALID_NULL
        Me.txtDisposalTypeDescription.ValueMember = ""
        '
        'txtDisposalTypeID
        '
        Me.txtDisposalTypeID.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.NONE
        Me.txtDisposalTypeID.BeforeEdit = ""
        Me.txtDisposalTypeID.BeforeEdit2 = ""
        Me.txtDisposalTypeID.BusLayer = Nothing
        Me.txtDisposalTypeID.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtDisposalTypeID.CommandParameters = Nothing
        Me.txtDisposalTypeID.DataFieldName = NortaNix.SU.Fields.DISPOSAL_TYPE_ID
        Me.txtDisposalTypeID.DataGroup = ""
        Me.txtDisposalTypeID.DataTableName = NortaNix.SU.Tables.FA_DISPOSAL_TYPES
        Me.txtDisposalTypeID.DefaultText = ""
        Me.txtDisposalTypeID.DisplayMember = ""
        Me.txtDisposalTypeID.EditType = JalnoRen.SasControls.EditTypes.EDIT_TEXT
        Me.txtDisposalTypeID.FieldSequence = CType(0, Short)
        Me.txtDisposalTypeID.IDColumn = True
        Me.txtDisposalTypeID.Increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtDisposalTypeID.KeyFieldName = NortaNix.SU.Fields.UNDEFINED
        Me.txtDisposalTypeID.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDisposalTypeID.LabelText = "Disposal Type ID"
        Me.txtDisposalTypeID.Location = New System.Drawing.Point(8, 14)
        Me.txtDisposalTypeID.Maximum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtDisposalTypeID.MaxLength = 10
        Me.txtDisposalTypeID.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtDisposalTypeID.Name = "txtDisposalTypeID"
        Me.txtDisposalTypeID.OriginalText = ""
        Me.txtDisposalTypeID.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtDisposalTypeID.PreviousText = ""
        Me.txtDisposalTypeID.PrimaryKeyValue = resources.GetObject("txtDisposalTypeID.PrimaryKeyValue")
        Me.txtDisposalTypeID.ProcedureLookup = NortaNix.SU.Procedures.LookUp.NONE
        Me.txtDisposalTypeID.ProcedureSearch = NortaNix.SU.Procedures.Search.NONE
        Me.txtDisposalTypeID.ProcedureSelect = NortaNix.SU.Procedures.Select.NONE
        Me.txtDisposalTypeID.RefFieldName = NortaNix.SU.Fields.UNDEFINED
        Me.txtDisposalTypeID.RepeatBar = Nothing
        Me.txtDisposalTypeID.SasForm = Me
        Me.txtDisposalTypeID.SearchColumnFilters = Nothing
        Me.txtDisposalTypeID.SearchColumnSorts = Nothing
        Me.txtDisposalTypeID.SearchDataRow = Nothing
        Me.txtDisposalTypeID.SearchImage = JalnoRen.SasControls.SearchImages.IMAGE0
        Me.txtDisposalTypeID.SearchKeyFieldName = NortaNix.SU.Fields.UNDEFINED
        Me.txtDisposalTypeID.SearchPerform = False
        Me.txtDisposalTypeID.SearchRefFieldName = NortaNix.SU.Fields.UNDEFINED
        Me.txtDisposalTypeID.SearchSettingsSaved = False
        Me.txtDisposalTypeID.SearchTextFieldName = NortaNix.SU.Fields.UNDEFINED
        Me.txtDisposalTypeID.Size = New System.Drawing.Size(342, 24)
        Me.txtDisposalTypeID.SuDataControl = Me.dcMainDataControl
        Me.txtDisposalTypeID.TabIndex = 0
        Me.txtDisposalTypeID.TextBoxLocation = New System.Drawing.Point(160, 0)
        Me.txtDisposalTypeID.TextBoxModified = False
        Me.txtDisposalTypeID.TextBoxText = ""
        Me.txtDisposalTypeID.TextFieldName = NortaNix.SU.Fields.UNDEFINED
        Me.txtDisposalTypeID.TextSelectionLength = 0
        Me.txtDisposalTypeID.TextSelectionStart = 0
        Me.txtDisposalTypeID.ToolTipManager = Nothing
        Me.txtDisposalTypeID.ValidationInformation = Nothing
        Me.txtDisposalTypeID.ValidationMask = ""
        Me.txtDisposalTypeID.ValidationMessageError = ""
        Me.txtDisposalTypeID.ValidationMessageReference = ""
        Me.txtDisposalTypeID.ValidationMessageWarning = ""
        Me.txtDisposalTypeID.ValidCode = JalnoRen.SasControls.ValidationCodes.VALID_NULL
        Me.txtDisposalTypeID.ValueMember = ""
        '
        'frmFaDisposalTypes
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BusLayer = _FixedAssets
        Me.ClientSize = New System.Drawing.Size(470, 187)
        Me.Controls.Add(Me.panInner)
        Me.IdFieldName = NortaNix.SU.Fields.DISPOSAL_TYPE_ID
        Me.KeyFieldName = NortaNix.SU.Fields.DISPOSAL_TYPE_KEY_ID
        Me.Name = "frmFaDisposalTypes"
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.FA_DISPOSAL_TYPES_SEARCH
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.FA_DISPOSAL_TYPES_SELECT
        Me.SearchCaption = "Disposal Type Search"
        Me.Text = "Disposal Types"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.panInner.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub


End Class
