Imports JalnoRen.Business


<System.CLSCompliant(False)> _
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFaConditions
    Inherits frmFaMaint

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents txtConditionDescription As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtConditionID As JalnoRen.SasControls.SuComboEntry

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim FixedAssets1 As FixedAssets = New FixedAssets
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFaConditions))
        Me.panInner = New System.Windows.Forms.Panel
        Me.txtConditionDescription = New JalnoRen.SasControls.SUEntry
        Me.txtConditionID = New JalnoRen.SasControls.SuComboEntry
        Me.panInner.SuspendLayout()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.BusLayer = FixedAssets1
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
        Me.panInner.Controls.Add(Me.txtConditionDescription)
        Me.panInner.Controls.Add(Me.txtConditionID)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 54)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(470, 83)
        Me.panInner.TabIndex = 16
        '
        'txtConditionDescription
        '
        Me.txtConditionDescription.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.NoValue
        Me.txtConditionDescription.BeforeEdit = ""
        Me.txtConditionDescription.BeforeEdit2 = ""
        Me.txtConditionDescription.BusLayer = Nothing
        Me.txtConditionDescription.CommandParameters = Nothing
        Me.txtConditionDescription.DataFieldName = NortaNix.SU.Fields.ConditionDescription
        Me.txtConditionDescription.DataGroup = ""
        Me.txtConditionDescription.DataTableName = NortaNix.SU.Tables.FaConditions
        Me.txtConditionDescription.DefaultText = ""
        Me.txtConditionDescription.DisplayMember = ""
        Me.txtConditionDescription.FieldSequence = CType(0, Short)
        Me.txtConditionDescription.Increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtConditionDescription.KeyFieldName = NortaNix.SU.Fields.SU_NoValue
        Me.txtConditionDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtConditionDescription.LabelText = "Condition Description"
        Me.txtConditionDescription.Location = New System.Drawing.Point(8, 40)
        Me.txtConditionDescription.Maximum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtConditionDescription.MaxLength = 40
        Me.txtConditionDescription.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtConditionDescription.Name = "txtConditionDescription"
        Me.txtConditionDescription.OriginalText = ""
        Me.txtConditionDescription.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtConditionDescription.PreviousText = ""
        Me.txtConditionDescription.PrimaryKeyValue = resources.GetObject("txtConditionDescription.PrimaryKeyValue")
        Me.txtConditionDescription.ProcedureLookup = NortaNix.SU.Procedures.LookUp.NoValue
        Me.txtConditionDescription.ProcedureSearch = NortaNix.SU.Procedures.Search.NoValue
        Me.txtConditionDescription.ProcedureSelect = NortaNix.SU.Procedures.[Select].NoValue
        Me.txtConditionDescription.RefFieldName = NortaNix.SU.Fields.SU_NoValue
        Me.txtConditionDescription.RepeatBar = Nothing
        Me.txtConditionDescription.Required = True
        Me.txtConditionDescription.SasForm = Me
        Me.txtConditionDescription.SearchColumnFilters = Nothing
        Me.txtConditionDescription.SearchColumnSorts = Nothing
        Me.txtConditionDescription.SearchDataRow = Nothing
        Me.txtConditionDescription.SearchImage = JalnoRen.SasControls.SearchImages.SearchImage1
        Me.txtConditionDescription.SearchKeyFieldName = NortaNix.SU.Fields.SU_NoValue
        Me.txtConditionDescription.SearchRefFieldName = NortaNix.SU.Fields.SU_NoValue
        Me.txtConditionDescription.SearchSettingsSaved = False
        Me.txtConditionDescription.SearchTextFieldName = NortaNix.SU.Fields.SU_NoValue
        Me.txtConditionDescription.Size = New System.Drawing.Size(439, 22)
        Me.txtConditionDescription.SuDataControl = Me.dcMainDataControl
        Me.txtConditionDescription.TabIndex = 1
        Me.txtConditionDescription.TextBoxLocation = New System.Drawing.Point(145, 0)
        Me.txtConditionDescription.TextBoxModified = False
        Me.txtConditionDescription.TextBoxText = ""
        Me.txtConditionDescription.TextFieldName = NortaNix.SU.Fields.SU_NoValue
        Me.txtConditionDescription.TextSelectionLength = 0
        Me.txtConditionDescription.TextSelectionStart = 0
        Me.txtConditionDescription.ToolTipManager = Nothing
        Me.txtConditionDescription.ValidationInformation = Nothing
        Me.txtConditionDescription.ValidationMask = ""
        Me.txtConditionDescription.ValidationMessageError = ""
        Me.txtConditionDescription.ValidationMessageReference = ""
        Me.txtConditionDescription.ValidationMessageWarning = ""
        Me.txtConditionDescription.ValidCode = JalnoRen.SasControls.ValidationCodes.Success
        Me.txtConditionDescription.ValueMember = ""
        '
        'txtConditionID
        '
        Me.txtConditionID.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.NoValue
        Me.txtConditionID.AllowColMoving = Infragistics.Win.UltraWinGrid.AllowColMoving.[Default]
        Me.txtConditionID.AllowRowFiltering = Infragistics.Win.DefaultableBoolean.[True]
        Me.txtConditionID.BeforeEdit = ""
        Me.txtConditionID.BeforeEdit2 = ""
        Me.txtConditionID.BusLayer = Nothing
        Me.txtConditionID.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtConditionID.CommandParameters = Nothing
        Me.txtConditionID.DataFieldName = NortaNix.SU.Fields.ConditionID
        Me.txtConditionID.DataGroup = ""
        Me.txtConditionID.DataTableName = NortaNix.SU.Tables.FaConditions
        Me.txtConditionID.DefaultText = ""
        Me.txtConditionID.DisplayMember = ""
        Me.txtConditionID.EditType = JalnoRen.SasControls.EditTypes.SearchImage
        Me.txtConditionID.FieldSequence = CType(0, Short)
        Me.txtConditionID.HideSelection = False
        Me.txtConditionID.IDColumn = True
        Me.txtConditionID.Increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtConditionID.KeyFieldName = NortaNix.SU.Fields.SU_NoValue
        Me.txtConditionID.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtConditionID.LabelText = "Condition ID"
        Me.txtConditionID.Location = New System.Drawing.Point(8, 16)
        Me.txtConditionID.Maximum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtConditionID.MaxLength = 10
        Me.txtConditionID.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtConditionID.Name = "txtConditionID"
        Me.txtConditionID.OriginalText = ""
        Me.txtConditionID.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtConditionID.PreviousText = ""
        Me.txtConditionID.PrimaryKeyValue = resources.GetObject("txtConditionID.PrimaryKeyValue")
        Me.txtConditionID.ProcedureLookup = NortaNix.SU.Procedures.LookUp.NoValue
        Me.txtConditionID.ProcedureSearch = NortaNix.SU.Procedures.Search.NoValue
        Me.txtConditionID.ProcedureSelect = NortaNix.SU.Procedures.[Select].NoValue
        Me.txtConditionID.RefFieldName = NortaNix.SU.Fields.SU_NoValue
        Me.txtConditionID.RepeatBar = Nothing
        Me.txtConditionID.SasForm = Me
        Me.txtConditionID.SearchColumnFilters = Nothing
        Me.txtConditionID.SearchColumnSorts = Nothing
        Me.txtConditionID.SearchDataRow = Nothing
        Me.txtConditionID.SearchImage = JalnoRen.SasControls.SearchImages.SearchImage
        Me.txtConditionID.SearchKeyFieldName = NortaNix.SU.Fields.SU_NoValue
        Me.txtConditionID.SearchPerform = False
        Me.txtConditionID.SearchRefFieldName = NortaNix.SU.Fields.SU_NoValue
        Me.txtConditionID.SearchSettingsSaved = False
        Me.txtConditionID.SearchTextFieldName = NortaNix.SU.Fields.SU_NoValue
        Me.txtConditionID.Size = New System.Drawing.Size(327, 24)
        Me.txtConditionID.SuDataControl = Me.dcMainDataControl
        Me.txtConditionID.TabIndex = 0
        Me.txtConditionID.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtConditionID.TextBoxLocation = New System.Drawing.Point(145, 0)
        Me.txtConditionID.TextBoxModified = False
        Me.txtConditionID.TextBoxText = ""
        Me.txtConditionID.TextFieldName = NortaNix.SU.Fields.SU_NoValue
        Me.txtConditionID.TextSelectionLength = 0
        Me.txtConditionID.TextSelectionStart = 0
        Me.txtConditionID.ToolTipManager = Nothing
        Me.txtConditionID.ValidationInformation = Nothing
        Me.txtConditionID.ValidationMask = ""
        Me.txtConditionID.ValidationMessageError = ""
        Me.txtConditionID.ValidationMessageReference = ""
        Me.txtConditionID.ValidationMessageWarning = ""
        Me.txtConditionID.ValidCode = JalnoRen.SasControls.ValidationCodes.Success
        Me.txtConditionID.WordWrap = False
        '
        'frmFaConditions
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BusLayer = FixedAssets1
        Me.ClientSize = New System.Drawing.Size(470, 185)
        Me.Controls.Add(Me.panInner)
        Me.IdFieldName = NortaNix.SU.Fields.ConditionID
        Me.KeyFieldName = NortaNix.SU.Fields.ConditionKey
        Me.Name = "frmFaConditions"
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.FaConditionsSearch
        Me.ProcedureSelect = NortaNix.SU.Procedures.[Select].FaConditionsSelect
        Me.SearchCaption = "Condition Search"
        Me.Text = "Conditions"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.panInner.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
