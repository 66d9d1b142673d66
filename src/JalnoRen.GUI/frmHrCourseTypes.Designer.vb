<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmHrCourseTypes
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
        Dim Business1 As JalnoRen.Business.HumanResources = New JalnoRen.Business.HumanResources
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHrCourseTypes))
        Me.panInner = New System.Windows.Forms.Panel
        Me.grdCourses = New JalnoRen.SasControls.SuGrid
        Me.txtCourseTypeDescription = New JalnoRen.SasControls.SUEntry
        Me.txtCourseTypeID = New JalnoRen.SasControls.SuComboEntry
        Me.panInner.SuspendLayout()
        CType(Me.grdCourses, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.AllowSaveAs = False
        Me.dcMainDataControl.BusLayer = Business1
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
        Me.panInner.Controls.Add(Me.grdCourses)
        Me.panInner.Controls.Add(Me.txtCourseTypeDescription)
        Me.panInner.Controls.Add(Me.txtCourseTypeID)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 50)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(792, 468)
        Me.panInner.TabIndex = 23
        '
        'grdCourses
        '
        Me.grdCourses.AddBlankLine = True
        Me.grdCourses.AdditionalSelectInfo = 1
        Me.grdCourses.AllowColMoving = Infragistics.Win.UltraWinGrid.AllowColMoving.[Default]
        Me.grdCourses.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grdCourses.BatchKey = 0
        Me.grdCourses.BatchKeyFieldName = NortaNix.SU.Fields.HrCourseTypes_CourseTypeKey
        Me.grdCourses.BusLayer = Nothing
        Me.grdCourses.DataGroup = ""
        Me.grdCourses.DataTableName = NortaNix.SU.Tables.HrCourses
        Me.grdCourses.DataView = Nothing
        Me.grdCourses.DeleteButton = True
        Me.grdCourses.DeleteExecute = False
        Me.grdCourses.Editable = JalnoRen.SasControls.GridEditOptions.AllowAdd
        Me.grdCourses.ExtraDataSet = Nothing
        Me.grdCourses.FieldSequence = 0
        Me.grdCourses.GridStyle = JalnoRen.SasControls.SuGrid.GridStyles.UnBoundGrid
        Me.grdCourses.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.grdCourses.IDColumnKeyFieldName = NortaNix.SU.Fields.HrCourses_CourseKey
        Me.grdCourses.ImageList = Me.imgList
        Me.grdCourses.Location = New System.Drawing.Point(3, 89)
        Me.grdCourses.Name = "grdCourses"
        Me.grdCourses.NonDuplicableFieldName = NortaNix.SU.Fields.None
        Me.grdCourses.PrimaryKeyFieldName = NortaNix.SU.Fields.HrCourses_CourseID
        Me.grdCourses.RepeatBar = Nothing
        Me.grdCourses.SasForm = Nothing
        Me.grdCourses.Scrollbars = Infragistics.Win.UltraWinGrid.Scrollbars.Both
        Me.grdCourses.SelectAllButton = Nothing
        Me.grdCourses.Size = New System.Drawing.Size(786, 376)
        Me.grdCourses.SortFields = ""
        Me.grdCourses.SuDataControl = Me.dcMainDataControl
        Me.grdCourses.TabIndex = 3
        Me.grdCourses.TabNavigation = Infragistics.Win.UltraWinGrid.TabNavigation.NextControlOnLastCell
        Me.grdCourses.Text = "Courses"
        Me.grdCourses.TextFieldName = NortaNix.SU.Fields.None
        Me.grdCourses.ToolTipManager = Nothing
        Me.grdCourses.TotalAmountColumnKeyFieldName = NortaNix.SU.Fields.None
        Me.grdCourses.TotalByColumnKeyFieldName = NortaNix.SU.Fields.None
        Me.grdCourses.UnSelectAllButton = Nothing
        Me.grdCourses.ValidationInformation = Nothing
        '
        'txtCourseTypeDescription
        '
        Me.txtCourseTypeDescription.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.None
        Me.txtCourseTypeDescription.BeforeEdit = ""
        Me.txtCourseTypeDescription.BeforeEdit2 = ""
        Me.txtCourseTypeDescription.BusLayer = Nothing
        Me.txtCourseTypeDescription.CommandParameters = Nothing
        Me.txtCourseTypeDescription.DataFieldName = NortaNix.SU.Fields.HrCourseTypes_CourseTypeDescription
        Me.txtCourseTypeDescription.DataGroup = ""
        Me.txtCourseTypeDescription.DataTableName = NortaNix.SU.Tables.HrCourseTypes
        Me.txtCourseTypeDescription.DefaultText = ""
        Me.txtCourseTypeDescription.DisplayMember = ""
        Me.txtCourseTypeDescription.FieldSequence = CType(1, Short)
        Me.txtCourseTypeDescription.Increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtCourseTypeDescription.KeyFieldName = NortaNix.SU.Fields.None
        Me.txtCourseTypeDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCourseTypeDescription.LabelText = "Course Type Description"
        Me.txtCourseTypeDescription.Location = New System.Drawing.Point(21, 49)
        Me.txtCourseTypeDescription.Maximum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtCourseTypeDescription.MaxLength = 40
        Me.txtCourseTypeDescription.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtCourseTypeDescription.Name = "txtCourseTypeDescription"
        Me.txtCourseTypeDescription.OriginalText = ""
        Me.txtCourseTypeDescription.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtCourseTypeDescription.PreviousText = ""
        Me.txtCourseTypeDescription.PrimaryKeyValue = CType(resources.GetObject("txtCourseTypeDescription.PrimaryKeyValue"), Object)
        Me.txtCourseTypeDescription.ProcedureLookup = NortaNix.SU.Procedures.LookUp.None
        Me.txtCourseTypeDescription.ProcedureSearch = NortaNix.SU.Procedures.Search.None
        Me.txtCourseTypeDescription.ProcedureSelect = NortaNix.SU.Procedures.Select.None
        Me.txtCourseTypeDescription.RefFieldName = NortaNix.SU.Fields.None
        Me.txtCourseTypeDescription.RepeatBar = Nothing
        Me.txtCourseTypeDescription.Required = True
        Me.txtCourseTypeDescription.SasForm = Me
        Me.txtCourseTypeDescription.SearchColumnFilters = Nothing
        Me.txtCourseTypeDescription.SearchColumnSorts = Nothing
        Me.txtCourseTypeDescription.SearchDataRow = Nothing
        Me.txtCourseTypeDescription.SearchImage = JalnoRen.SasControls.SearchImages.ReadOnly
        Me.txtCourseTypeDescription.SearchKeyFieldName = NortaNix.SU.Fields.None
        Me.txtCourseTypeDescription.SearchRefFieldName = NortaNix.SU.Fields.None
        Me.txtCourseTypeDescription.SearchSettingsSaved = False
        Me.txtCourseTypeDescription.SearchTextFieldName = NortaNix.SU.Fields.None
        Me.txtCourseTypeDescription.Size = New System.Drawing.Size(439, 22)
        Me.txtCourseTypeDescription.SuDataControl = Me.dcMainDataControl
        Me.txtCourseTypeDescription.TabIndex = 1
        Me.txtCourseTypeDescription.TextBoxLocation = New System.Drawing.Point(145, 0)
        Me.txtCourseTypeDescription.TextBoxModified = False
        Me.txtCourseTypeDescription.TextBoxText = ""
        Me.txtCourseTypeDescription.TextFieldName = NortaNix.SU.Fields.None
        Me.txtCourseTypeDescription.TextSelectionLength = 0
        Me.txtCourseTypeDescription.TextSelectionStart = 0
        Me.txtCourseTypeDescription.ToolTipManager = Nothing
        Me.txtCourseTypeDescription.ValidationInformation = Nothing
        Me.txtCourseTypeDescription.ValidationMask = ""
        Me.txtCourseTypeDescription.ValidationMessageError = ""
        Me.txtCourseTypeDescription.ValidationMessageReference = ""
        Me.txtCourseTypeDescription.ValidationMessageWarning = ""
        Me.txtCourseTypeDescription.ValidCode = JalnoRen.SasControls.ValidationCodes.[Required]
        Me.txtCourseTypeDescription.ValueMember = ""
        '
        'txtCourseTypeID
        '
        Me.txtCourseTypeID.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.None
        Me.txtCourseTypeID.AllowColMoving = Infragistics.Win.UltraWinGrid.AllowColMoving.[Default]
        Me.txtCourseTypeID.AllowRowFiltering = Infragistics.Win.DefaultableBoolean.[True]
        Me.txtCourseTypeID.BeforeEdit = ""
        Me.txtCourseTypeID.BeforeEdit2 = ""
        Me.txtCourseTypeID.BusLayer = Nothing
        Me.txtCourseTypeID.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCourseTypeID.CommandParameters = Nothing
        Me.txtCourseTypeID.DataFieldName = NortaNix.SU.Fields.HrCourseTypes_CourseTypeID
        Me.txtCourseTypeID.DataGroup = ""
        Me.txtCourseTypeID.DataTableName = NortaNix.SU.Tables.HrCourseTypes
        Me.txtCourseTypeID.DefaultText = ""
        Me.txtCourseTypeID.DisplayMember = ""
        Me.txtCourseTypeID.EditType = JalnoRen.SasControls.EditTypes.[String]
        Me.txtCourseTypeID.FieldSequence = CType(0, Short)
        Me.txtCourseTypeID.HideSelection = False
        Me.txtCourseTypeID.IDColumn = True
        Me.txtCourseTypeID.Increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtCourseTypeID.KeyFieldName = NortaNix.SU.Fields.None
        Me.txtCourseTypeID.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCourseTypeID.LabelText = "Course Type ID"
        Me.txtCourseTypeID.Location = New System.Drawing.Point(21, 25)
        Me.txtCourseTypeID.Maximum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtCourseTypeID.MaxLength = 10
        Me.txtCourseTypeID.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtCourseTypeID.Name = "txtCourseTypeID"
        Me.txtCourseTypeID.OriginalText = ""
        Me.txtCourseTypeID.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtCourseTypeID.PreviousText = ""
        Me.txtCourseTypeID.PrimaryKeyValue = CType(resources.GetObject("txtCourseTypeID.PrimaryKeyValue"), Object)
        Me.txtCourseTypeID.ProcedureLookup = NortaNix.SU.Procedures.LookUp.None
        Me.txtCourseTypeID.ProcedureSearch = NortaNix.SU.Procedures.Search.None
        Me.txtCourseTypeID.ProcedureSelect = NortaNix.SU.Procedures.Select.None
        Me.txtCourseTypeID.RefFieldName = NortaNix.SU.Fields.None
        Me.txtCourseTypeID.RepeatBar = Nothing
        Me.txtCourseTypeID.SasForm = Me
        Me.txtCourseTypeID.SearchColumnFilters = Nothing
        Me.txtCourseTypeID.SearchColumnSorts = Nothing
        Me.txtCourseTypeID.SearchDataRow = Nothing
        Me.txtCourseTypeID.SearchImage = JalnoRen.SasControls.SearchImages.MagnifyingGlass
        Me.txtCourseTypeID.SearchKeyFieldName = NortaNix.SU.Fields.None
        Me.txtCourseTypeID.SearchPerform = False
        Me.txtCourseTypeID.SearchRefFieldName = NortaNix.SU.Fields.None
        Me.txtCourseTypeID.SearchSettingsSaved = False
        Me.txtCourseTypeID.SearchTextFieldName = NortaNix.SU.Fields.None
        Me.txtCourseTypeID.Size = New System.Drawing.Size(327, 24)
        Me.txtCourseTypeID.SuDataControl = Me.dcMainDataControl
        Me.txtCourseTypeID.TabIndex = 0
        Me.txtCourseTypeID.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCourseTypeID.TextBoxLocation = New System.Drawing.Point(145, 0)
        Me.txtCourseTypeID.TextBoxModified = False
        Me.txtCourseTypeID.TextBoxText = ""
        Me.txtCourseTypeID.TextFieldName = NortaNix.SU.Fields.None
        Me.txtCourseTypeID.TextSelectionLength = 0
        Me.txtCourseTypeID.TextSelectionStart = 0
        Me.txtCourseTypeID.ToolTipManager = Nothing
        Me.txtCourseTypeID.ValidationInformation = Nothing
        Me.txtCourseTypeID.ValidationMask = ""
        Me.txtCourseTypeID.ValidationMessageError = ""
        Me.txtCourseTypeID.ValidationMessageReference = ""
        Me.txtCourseTypeID.ValidationMessageWarning = ""
        Me.txtCourseTypeID.ValidCode = JalnoRen.SasControls.ValidationCodes.[Required]
        Me.txtCourseTypeID.WordWrap = False
        '
        'frmHrCourseTypes
        '
        Me.BusLayer = Business1
        Me.ChildGrid = Me.grdCourses
        Me.ClientSize = New System.Drawing.Size(792, 566)
        Me.Controls.Add(Me.panInner)
        Me.DescriptionFieldName = NortaNix.SU.Fields.HrCourseTypes_CourseTypeDescription
        Me.IdFieldName = NortaNix.SU.Fields.HrCourseTypes_CourseTypeID
        Me.KeyFieldName = NortaNix.SU.Fields.HrCourseTypes_CourseTypeKey
        Me.Name = "frmHrCourseTypes"
        Me.PrintableGrid = Me.grdCourses
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.CourseTypes
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.CourseTypes
        Me.SearchCaption = "Course Types Search"
        Me.ShowPrintGrid = True
        Me.Text = "Courses"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.panInner.ResumeLayout(False)
        CType(Me.grdCourses, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents txtCourseTypeDescription As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtCourseTypeID As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents grdCourses As JalnoRen.SasControls.SuGrid

End Class
