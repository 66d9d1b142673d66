<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHrSchoolTypes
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
        Dim HumanResources1 As JalnoRen.Business.HumanResources = New JalnoRen.Business.HumanResources()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHrSchoolTypes))
        Me.panInner = New System.Windows.Forms.Panel()
        Me.grdSchools = New JalnoRen.SasControls.SuGrid()
        Me.txtSchoolTypeDescription = New JalnoRen.SasControls.SUEntry()
        Me.txtSchoolTypeID = New JalnoRen.SasControls.SuComboEntry()
        Me.panInner.SuspendLayout()
        CType(Me.grdSchools, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.AllowSaveAs = False
        Me.dcMainDataControl.BusLayer = HumanResources1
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
        Me.panInner.Controls.Add(Me.grdSchools)
        Me.panInner.Controls.Add(Me.txtSchoolTypeDescription)
        Me.panInner.Controls.Add(Me.txtSchoolTypeID)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 50)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(792, 468)
        Me.panInner.TabIndex = 22
        '
        'grdSchools
        '
        Me.grdSchools.AddBlankLine = True
        Me.grdSchools.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Inactive
        Me.grdSchools.AllowColMoving = Infragistics.Win.UltraWinGrid.AllowColMoving.[Default]
        Me.grdSchools.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdSchools.BatchKey = 0
        Me.grdSchools.BatchKeyFieldName = NortaNix.SU.Fields.d_school_typeschool_type_id
        Me.grdSchools.BusLayer = Nothing
        Me.grdSchools.DataGroup = ""
        Me.grdSchools.DataTableName = NortaNix.SU.Tables.SCHOOL_TYPES
        Me.grdSchools.DataView = Nothing
        Me.grdSchools.DeleteButton = True
        Me.grdSchools.DeleteExecute = False
        Me.grdSchools.Editable = JalnoRen.SasControls.GridEditOptions.FULL_EDIT
        Me.grdSchools.ExtraDataSet = Nothing
        Me.grdSchools.FieldSequence = CType(0, Short)
        Me.grdSchools.GridStyle = JalnoRen.SasControls.SuGrid.GridStyles.Detail
        Me.grdSchools.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.grdSchools.IDColumnKeyFieldName = NortaNix.SU.Fields.d_school_typeid
        Me.grdSchools.ImageList = Me.imgList
        Me.grdSchools.Location = New System.Drawing.Point(3, 89)
        Me.grdSchools.Name = "grdSchools"
        Me.grdSchools.NonDuplicableFieldName = NortaNix.SU.Fields.NONE
        Me.grdSchools.PrimaryKeyFieldName = NortaNix.SU.Fields.d_school_typeschool_id
        Me.grdSchools.RepeatBar = Nothing
        Me.grdSchools.SasForm = Nothing
        Me.grdSchools.Scrollbars = Infragistics.Win.UltraWinGrid.Scrollbars.Both
        Me.grdSchools.SelectAllButton = Nothing
        Me.grdSchools.Size = New System.Drawing.Size(786, 376)
        Me.grdSchools.SortFields = ""
        Me.grdSchools.SuDataControl = Me.dcMainDataControl
        Me.grdSchools.TabIndex = 2
        Me.grdSchools.TabNavigation = Infragistics.Win.UltraWinGrid.TabNavigation.NextControl
        Me.grdSchools.Text = "Schools"
        Me.grdSchools.TextFieldName = NortaNix.SU.Fields.NONE
        Me.grdSchools.ToolTipManager = Nothing
        Me.grdSchools.TotalAmountColumnKeyFieldName = NortaNix.SU.Fields.NONE
        Me.grdSchools.TotalByColumnKeyFieldName = NortaNix.SU.Fields.NONE
        Me.grdSchools.UnSelectAllButton = Nothing
        Me.grdSchools.ValidationInformation = Nothing
        '
        'txtSchoolTypeDescription
        '
        Me.txtSchoolTypeDescription.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.None
        Me.txtSchoolTypeDescription.BeforeEdit = ""
        Me.txtSchoolTypeDescription.BeforeEdit2 = ""
        Me.txtSchoolTypeDescription.BusLayer = Nothing
        Me.txtSchoolTypeDescription.CommandParameters = Nothing
        Me.txtSchoolTypeDescription.DataFieldName = NortaNix.SU.Fields.CODE_DESCRIPTION
        Me.txtSchoolTypeDescription.DataGroup = ""
        Me.txtSchoolTypeDescription.DataTableName = NortaNix.SU.Tables.CODES_MASTERS
        Me.txtSchoolTypeDescription.DefaultText = ""
        Me.txtSchoolTypeDescription.DisplayMember = ""
        Me.txtSchoolTypeDescription.FieldSequence = CType(1, Short)
        Me.txtSchoolTypeDescription.Increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtSchoolTypeDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtSchoolTypeDescription.LabelText = "School Type Description"
        Me.txtSchoolTypeDescription.Location = New System.Drawing.Point(21, 49)
        Me.txtSchoolTypeDescription.Maximum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtSchoolTypeDescription.MaxLength = 40
        Me.txtSchoolTypeDescription.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtSchoolTypeDescription.Name = "txtSchoolTypeDescription"
        Me.txtSchoolTypeDescription.OriginalText = ""
        Me.txtSchoolTypeDescription.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtSchoolTypeDescription.PreviousText = ""
        Me.txtSchoolTypeDescription.PrimaryKeyValue = CType(resources.GetObject("txtSchoolTypeDescription.PrimaryKeyValue"), Object)
        Me.txtSchoolTypeDescription.ProcedureLookup = NortaNix.SU.Procedures.LookUp.NONE
        Me.txtSchoolTypeDescription.ProcedureSearch = NortaNix.SU.Procedures.Search.NONE
        Me.txtSchoolTypeDescription.ProcedureSelect = NortaNix.SU.Procedures.Select.NONE
        Me.txtSchoolTypeDescription.RefFieldName = NortaNix.SU.Fields.NONE
        Me.txtSchoolTypeDescription.RepeatBar = Nothing
        Me.txtSchoolTypeDescription.Required = True
        Me.txtSchoolTypeDescription.SasForm = Me
        Me.txtSchoolTypeDescription.SearchColumnFilters = Nothing
        Me.txtSchoolTypeDescription.SearchColumnSorts = Nothing
        Me.txtSchoolTypeDescription.SearchDataRow = Nothing
        Me.txtSchoolTypeDescription.SearchImage = JalnoRen.SasControls.SearchImages.None
        Me.txtSchoolTypeDescription.SearchKeyFieldName = NortaNix.SU.Fields.NONE
        Me.txtSchoolTypeDescription.SearchRefFieldName = NortaNix.SU.Fields.NONE
        Me.txtSchoolTypeDescription.SearchSettingsSaved = False
        Me.txtSchoolTypeDescription.SearchTextFieldName = NortaNix.SU.Fields.NONE
        Me.txtSchoolTypeDescription.Size = New System.Drawing.Size(439, 22)
        Me.txtSchoolTypeDescription.SuDataControl = Me.dcMainDataControl
        Me.txtSchoolTypeDescription.TabIndex = 1
        Me.txtSchoolTypeDescription.TextBoxLocation = New System.Drawing.Point(145, 0)
        Me.txtSchoolTypeDescription.TextBoxModified = False
        Me.txtSchoolTypeDescription.TextBoxText = ""
        Me.txtSchoolTypeDescription.TextFieldName = NortaNix.SU.Fields.NONE
        Me.txtSchoolTypeDescription.TextSelectionLength = 0
        Me.txtSchoolTypeDescription.TextSelectionStart = 0
        Me.txtSchoolTypeDescription.ToolTipManager = Nothing
        Me.txtSchoolTypeDescription.ValidationInformation = Nothing
        Me.txtSchoolTypeDescription.ValidationMask = ""
        Me.txtSchoolTypeDescription.ValidationMessageError = ""
        Me.txtSchoolTypeDescription.ValidationMessageReference = ""
        Me.txtSchoolTypeDescription.ValidationMessageWarning = ""
        Me.txtSchoolTypeDescription.ValidCode = JalnoRen.SasControls.ValidationCodes.NONE
        Me.txtSchoolTypeDescription.ValueMember = ""
        '
        'txtSchoolTypeID
        '
        Me.txtSchoolTypeID.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.None
        Me.txtSchoolTypeID.AllowColMoving = Infragistics.Win.UltraWinGrid.AllowColMoving.[Default]
        Me.txtSchoolTypeID.AllowRowFiltering = Infragistics.Win.DefaultableBoolean.[True]
        Me.txtSchoolTypeID.BeforeEdit = ""
        Me.txtSchoolTypeID.BeforeEdit2 = ""
        Me.txtSchoolTypeID.BusLayer = Nothing
        Me.txtSchoolTypeID.CharacterCasing = Global.System.Windows.Forms.CharacterCasing.Upper
        Me.txtSchoolTypeID.CommandParameters = Nothing
        Me.txtSchoolTypeID.DataFieldName = NortaNix.SU.Fields.d_school_typeschool_type
        Me.txtSchoolTypeID.DataGroup = ""
        Me.txtSchoolTypeID.DataTableName = NortaNix.SU.Tables.CODES_MASTERS
        Me.txtSchoolTypeID.DefaultText = ""
        Me.txtSchoolTypeID.DisplayMember = ""
        Me.txtSchoolTypeID.EditType = JalnoRen.SasControls.EditTypes.ALPHA
        Me.txtSchoolTypeID.FieldSequence = CType(0, Short)
        Me.txtSchoolTypeID.HideSelection = False
        Me.txtSchoolTypeID.IDColumn = True
        Me.txtSchoolTypeID.Increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtSchoolTypeID.KeyFieldName = NortaNix.SU.Fields.NONE
        Me.txtSchoolTypeID.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtSchoolTypeID.LabelText = "School Type ID"
        Me.txtSchoolTypeID.Location = New System.Drawing.Point(21, 25)
        Me.txtSchoolTypeID.Maximum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtSchoolTypeID.MaxLength = 10
        Me.txtSchoolTypeID.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtSchoolTypeID.Name = "txtSchoolTypeID"
        Me.txtSchoolTypeID.OriginalText = ""
        Me.txtSchoolTypeID.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtSchoolTypeID.PreviousText = ""
        Me.txtSchoolTypeID.PrimaryKeyValue = CType(resources.GetObject("txtSchoolTypeID.PrimaryKeyValue"), Object)
        Me.txtSchoolTypeID.ProcedureLookup = NortaNix.SU.Procedures.LookUp.NONE
        Me.txtSchoolTypeID.ProcedureSearch = NortaNix.SU.Procedures.Search.NONE
        Me.txtSchoolTypeID.ProcedureSelect = NortaNix.SU.Procedures.Select.NONE
        Me.txtSchoolTypeID.RefFieldName = NortaNix.SU.Fields.NONE
        Me.txtSchoolTypeID.RepeatBar = Nothing
        Me.txtSchoolTypeID.SasForm = Me
        Me.txtSchoolTypeID.SearchColumnFilters = Nothing
        Me.txtSchoolTypeID.SearchColumnSorts = Nothing
        Me.txtSchoolTypeID.SearchDataRow = Nothing
        Me.txtSchoolTypeID.SearchImage = JalnoRen.SasControls.SearchImages.MagnifyingGlass
        Me.txtSchoolTypeID.SearchKeyFieldName = NortaNix.SU.Fields.NONE
        Me.txtSchoolTypeID.SearchPerform = False
        Me.txtSchoolTypeID.SearchRefFieldName = NortaNix.SU.Fields.NONE
        Me.txtSchoolTypeID.SearchSettingsSaved = False
        Me.txtSchoolTypeID.SearchTextFieldName = NortaNix.SU.Fields.NONE
        Me.txtSchoolTypeID.Size = New System.Drawing.Size(327, 24)
        Me.txtSchoolTypeID.SuDataControl = Me.dcMainDataControl
        Me.txtSchoolTypeID.TabIndex = 0
        Me.txtSchoolTypeID.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSchoolTypeID.TextBoxLocation = New System.Drawing.Point(145, 0)
        Me.txtSchoolTypeID.TextBoxModified = False
        Me.txtSchoolTypeID.TextBoxText = ""
        Me.txtSchoolTypeID.TextFieldName = NortaNix.SU.Fields.NONE
        Me.txtSchoolTypeID.TextSelectionLength = 0
        Me.txtSchoolTypeID.TextSelectionStart = 0
        Me.txtSchoolTypeID.ToolTipManager = Nothing
        Me.txtSchoolTypeID.ValidationInformation = Nothing
        Me.txtSchoolTypeID.ValidationMask = ""
        Me.txtSchoolTypeID.ValidationMessageError = ""
        Me.txtSchoolTypeID.ValidationMessageReference = ""
        Me.txtSchoolTypeID.ValidationMessageWarning = ""
        Me.txtSchoolTypeID.ValidCode = JalnoRen.SasControls.ValidationCodes.NONE
        Me.txtSchoolTypeID.WordWrap = False
        '
        'frmHrSchoolTypes
        '
        Me.BusLayer = HumanResources1
        Me.ChildGrid = Me.grdSchools
        Me.ClientSize = New System.Drawing.Size(792, 566)
        Me.Controls.Add(Me.panInner)
        Me.IdFieldName = NortaNix.SU.Fields.d_school_typeschool_type
        Me.KeyFieldName = NortaNix.SU.Fields.d_school_typeschool_type_id
        Me.Name = "frmHrSchoolTypes"
        Me.PrintableGrid = Me.grdSchools
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.searchschool_treport
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.selectschool_treport
        Me.SearchCaption = "School Types Search"
        Me.ShowPrintGrid = True
        Me.Text = "Schools"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.panInner.ResumeLayout(False)
        CType(Me.grdSchools, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents txtSchoolTypeDescription As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtSchoolTypeID As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents grdSchools As JalnoRen.SasControls.SuGrid
End Class
