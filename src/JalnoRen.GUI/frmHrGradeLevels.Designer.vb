<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHrGradeLevels
    Inherits JalnoRen.GUI.frmHrMaint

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
        Dim BusLayer As JalnoRen.Business.HumanResources = New JalnoRen.Business.HumanResources
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHrGradeLevels))
        Me.panInner = New System.Windows.Forms.Panel
        Me.txtGradeLevelDescription = New JalnoRen.SasControls.SUEntry
        Me.txtGradeLevelID = New JalnoRen.SasControls.SuComboEntry
        Me.panInner.SuspendLayout()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.BusLayer = BusLayer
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
        Me.panInner.Controls.Add(Me.txtGradeLevelDescription)
        Me.panInner.Controls.Add(Me.txtGradeLevelID)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 50)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(474, 105)
        Me.panInner.TabIndex = 21
        '
        'txtGradeLevelDescription
        '
        Me.txtGradeLevelDescription.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.None
        Me.txtGradeLevelDescription.BeforeEdit = ""
        Me.txtGradeLevelDescription.BeforeEdit2 = ""
        Me.txtGradeLevelDescription.BusLayer = Nothing
        Me.txtGradeLevelDescription.CommandParameters = Nothing
        Me.txtGradeLevelDescription.DataFieldName = Global.NortaNix.SU.Fields.hr_grade_levels_description
        Me.txtGradeLevelDescription.DataGroup = ""
        Me.txtGradeLevelDescription.DataTableName = Global.NortaNix.SU.Tables.hr_grade_levels
        Me.txtGradeLevelDescription.DefaultText = ""
        Me.txtGradeLevelDescription.DisplayMember = ""
        Me.txtGradeLevelDescription.FieldSequence = CType(1, Short)
        Me.txtGradeLevelDescription.Increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtGradeLevelDescription.KeyFieldName = Global.NortaNix.SU.Fields.None
        Me.txtGradeLevelDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtGradeLevelDescription.LabelText = "Grade Level Description"
        Me.txtGradeLevelDescription.Location = New System.Drawing.Point(21, 49)
        Me.txtGradeLevelDescription.Maximum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtGradeLevelDescription.MaxLength = 40
        Me.txtGradeLevelDescription.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtGradeLevelDescription.Name = "txtGradeLevelDescription"
        Me.txtGradeLevelDescription.OriginalText = ""
        Me.txtGradeLevelDescription.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtGradeLevelDescription.PreviousText = ""
        Me.txtGradeLevelDescription.PrimaryKeyValue = resources.GetObject("txtGradeLevelDescription.PrimaryKeyValue")
        Me.txtGradeLevelDescription.ProcedureLookup = NortaNix.SU.Procedures.LookUp.None
        Me.txtGradeLevelDescription.ProcedureSearch = NortaNix.SU.Procedures.Search.None
        Me.txtGradeLevelDescription.ProcedureSelect = NortaNix.SU.Procedures.Select.None
        Me.txtGradeLevelDescription.RefFieldName = Global.NortaNix.SU.Fields.None
        Me.txtGradeLevelDescription.RepeatBar = Nothing
        Me.txtGradeLevelDescription.Required = True
        Me.txtGradeLevelDescription.SasForm = Me
        Me.txtGradeLevelDescription.SearchColumnFilters = Nothing
        Me.txtGradeLevelDescription.SearchColumnSorts = Nothing
        Me.txtGradeLevelDescription.SearchDataRow = Nothing
        Me.txtGradeLevelDescription.SearchImage = JalnoRen.SasControls.SearchImages.Pencil
        Me.txtGradeLevelDescription.SearchKeyFieldName = Global.NortaNix.SU.Fields.None
        Me.txtGradeLevelDescription.SearchRefFieldName = Global.NortaNix.SU.Fields.None
        Me.txtGradeLevelDescription.SearchSettingsSaved = False
        Me.txtGradeLevelDescription.SearchTextFieldName = Global.NortaNix.SU.Fields.None
        Me.txtGradeLevelDescription.Size = New System.Drawing.Size(439, 22)
        Me.txtGradeLevelDescription.SuDataControl = Me.dcMainDataControl
        Me.txtGradeLevelDescription.TabIndex = 1
        Me.txtGradeLevelDescription.TextBoxLocation = New System.Drawing.Point(145, 0)
        Me.txtGradeLevelDescription.TextBoxModified = False
        Me.txtGradeLevelDescription.TextBoxText = ""
        Me.txtGradeLevelDescription.TextFieldName = Global.NortaNix.SU.Fields.None
        Me.txtGradeLevelDescription.TextSelectionLength = 0
        Me.txtGradeLevelDescription.TextSelectionStart = 0
        Me.txtGradeLevelDescription.ToolTipManager = Nothing
        Me.txtGradeLevelDescription.ValidationInformation = Nothing
        Me.txtGradeLevelDescription.ValidationMask = ""
        Me.txtGradeLevelDescription.ValidationMessageError = ""
        Me.txtGradeLevelDescription.ValidationMessageReference = ""
        Me.txtGradeLevelDescription.ValidationMessageWarning = ""
        Me.txtGradeLevelDescription.ValidCode = JalnoRen.SasControls.ValidationCodes.None
        Me.txtGradeLevelDescription.ValueMember = ""
        '
        'txtGradeLevelID
        '
        Me.txtGradeLevelID.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.None
        Me.txtGradeLevelID.AllowColMoving = Infragistics.Win.UltraWinGrid.AllowColMoving.Default
        Me.txtGradeLevelID.AllowRowFiltering = Infragistics.Win.DefaultableBoolean.True
        Me.txtGradeLevelID.BeforeEdit = ""
        Me.txtGradeLevelID.BeforeEdit2 = ""
        Me.txtGradeLevelID.BusLayer = Nothing
        Me.txtGradeLevelID.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtGradeLevelID.CommandParameters = Nothing
        Me.txtGradeLevelID.DataFieldName = Global.NortaNix.SU.Fields.hr_grade_levels_id
        Me.txtGradeLevelID.DataGroup = ""
        Me.txtGradeLevelID.DataTableName = Global.NortaNix.SU.Tables.hr_grade_levels
        Me.txtGradeLevelID.DefaultText = ""
        Me.txtGradeLevelID.DisplayMember = ""
        Me.txtGradeLevelID.EditType = JalnoRen.SasControls.EditTypes.SortedAscending
        Me.txtGradeLevelID.FieldSequence = CType(0, Short)
        Me.txtGradeLevelID.HideSelection = False
        Me.txtGradeLevelID.IDColumn = True
        Me.txtGradeLevelID.Increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtGradeLevelID.KeyFieldName = Global.NortaNix.SU.Fields.None
        Me.txtGradeLevelID.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtGradeLevelID.LabelText = "Grade Level ID"
        Me.txtGradeLevelID.Location = New System.Drawing.Point(21, 25)
        Me.txtGradeLevelID.Maximum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtGradeLevelID.MaxLength = 10
        Me.txtGradeLevelID.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtGradeLevelID.Name = "txtGradeLevelID"
        Me.txtGradeLevelID.OriginalText = ""
        Me.txtGradeLevelID.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtGradeLevelID.PreviousText = ""
        Me.txtGradeLevelID.PrimaryKeyValue = resources.GetObject("txtGradeLevelID.PrimaryKeyValue")
        Me.txtGradeLevelID.ProcedureLookup = NortaNix.SU.Procedures.LookUp.None
        Me.txtGradeLevelID.ProcedureSearch = NortaNix.SU.Procedures.Search.None
        Me.txtGradeLevelID.ProcedureSelect = NortaNix.SU.Procedures.Select.None
        Me.txtGradeLevelID.RefFieldName = Global.NortaNix.SU.Fields.None
        Me.txtGradeLevelID.RepeatBar = Nothing
        Me.txtGradeLevelID.SasForm = Me
        Me.txtGradeLevelID.SearchColumnFilters = Nothing
        Me.txtGradeLevelID.SearchColumnSorts = Nothing
        Me.txtGradeLevelID.SearchDataRow = Nothing
        Me.txtGradeLevelID.SearchImage = JalnoRen.SasControls.SearchImages.MGlass
        Me.txtGradeLevelID.SearchKeyFieldName = Global.NortaNix.SU.Fields.None
        Me.txtGradeLevelID.SearchPerform = False
        Me.txtGradeLevelID.SearchRefFieldName = Global.NortaNix.SU.Fields.None
        Me.txtGradeLevelID.SearchSettingsSaved = False
        Me.txtGradeLevelID.SearchTextFieldName = Global.NortaNix.SU.Fields.None
        Me.txtGradeLevelID.Size = New System.Drawing.Size(327, 24)
        Me.txtGradeLevelID.SuDataControl = Me.dcMainDataControl
        Me.txtGradeLevelID.TabIndex = 0
        Me.txtGradeLevelID.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtGradeLevelID.TextBoxLocation = New System.Drawing.Point(145, 0)
        Me.txtGradeLevelID.TextBoxModified = False
        Me.txtGradeLevelID.TextBoxText = ""
        Me.txtGradeLevelID.TextFieldName = Global.NortaNix.SU.Fields.None
        Me.txtGradeLevelID.TextSelectionLength = 0
        Me.txtGradeLevelID.TextSelectionStart = 0
        Me.txtGradeLevelID.ToolTipManager = Nothing
        Me.txtGradeLevelID.ValidationInformation = Nothing
        Me.txtGradeLevelID.ValidationMask = ""
        Me.txtGradeLevelID.ValidationMessageError = ""
        Me.txtGradeLevelID.ValidationMessageReference = ""
        Me.txtGradeLevelID.ValidationMessageWarning = ""
        Me.txtGradeLevelID.ValidCode = JalnoRen.SasControls.ValidationCodes.None
        Me.txtGradeLevelID.WordWrap = False
        '
        'frmHrGradeLevels
        '
        Me.BusLayer = BusLayer
        Me.ClientSize = New System.Drawing.Size(474, 203)
        Me.Controls.Add(Me.panInner)
        Me.DescriptionFieldName = Global.NortaNix.SU.Fields.hr_grade_levels_description
        Me.IdFieldName = Global.NortaNix.SU.Fields.hr_grade_levels_id
        Me.KeyFieldName = Global.NortaNix.SU.Fields.hr_grade_levels_key
        Me.Name = "frmHrGradeLevels"
        Me.ProcedureSearch = Global.NortaNix.SU.Procedures.Search.frmHrGradeLevelsSearch
        Me.ProcedureSelect = Global.NortaNix.SU.Procedures.Select.frmHrGradeLevelsSelect01
        Me.SearchCaption = "Grade Levels Search"
        Me.Text = "Grade Levels"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.panInner.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents txtGradeLevelDescription As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtGradeLevelID As JalnoRen.SasControls.SuComboEntry
End Class
