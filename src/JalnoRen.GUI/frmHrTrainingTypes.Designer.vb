<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHrTrainingTypes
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
        Dim HumanResources1 As JalnoRen.Business.HumanResources = New JalnoRen.Business.HumanResources
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHrTrainingTypes))
        Me.panInner = New System.Windows.Forms.Panel
        Me.grdTraining = New JalnoRen.SasControls.SuGrid
        Me.txtTrainingTypeDescription = New JalnoRen.SasControls.SUEntry
        Me.txtTrainingTypeID = New JalnoRen.SasControls.SuComboEntry
        Me.panInner.SuspendLayout()
        CType(Me.grdTraining, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.panInner.Controls.Add(Me.grdTraining)
        Me.panInner.Controls.Add(Me.txtTrainingTypeDescription)
        Me.panInner.Controls.Add(Me.txtTrainingTypeID)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 50)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(792, 468)
        Me.panInner.TabIndex = 24
        '
        'grdTraining
        '
        Me.grdTraining.AddBlankLine = True
        Me.grdTraining.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.NewDatasetJoin
        Me.grdTraining.AllowColMoving = Infragistics.Win.UltraWinGrid.AllowColMoving.[Default]
        Me.grdTraining.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdTraining.BatchKey = 0
        Me.grdTraining.BatchKeyFieldName = NortaNix.SU.Fields.TrainingTypeGridID
        Me.grdTraining.BusLayer = Nothing
        Me.grdTraining.DataGroup = ""
        Me.grdTraining.DataTableName = NortaNix.SU.Tables.Trainings
        Me.grdTraining.DataView = Nothing
        Me.grdTraining.DeleteButton = True
        Me.grdTraining.DeleteExecute = False
        Me.grdTraining.Editable = JalnoRen.SasControls.GridEditOptions.AllowModify
        Me.grdTraining.ExtraDataSet = Nothing
        Me.grdTraining.FieldSequence = CType(0, Short)
        Me.grdTraining.GridStyle = JalnoRen.SasControls.SuGrid.GridStyles.Grid
        Me.grdTraining.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.grdTraining.IDColumnKeyFieldName = NortaNix.SU.Fields.TrainingTypeDescription
        Me.grdTraining.ImageList = Me.imgList
        Me.grdTraining.Location = New System.Drawing.Point(0, 90)
        Me.grdTraining.Name = "grdTraining"
        Me.grdTraining.NonDuplicableFieldName = NortaNix.SU.Fields.None_
        Me.grdTraining.PrimaryKeyFieldName = NortaNix.SU.Fields.TrainingGridID
        Me.grdTraining.RepeatBar = Nothing
        Me.grdTraining.SasForm = Nothing
        Me.grdTraining.Scrollbars = Infragistics.Win.UltraWinGrid.Scrollbars.Both
        Me.grdTraining.SelectAllButton = Nothing
        Me.grdTraining.Size = New System.Drawing.Size(792, 378)
        Me.grdTraining.SortFields = ""
        Me.grdTraining.SuDataControl = Me.dcMainDataControl
        Me.grdTraining.TabIndex = 2
        Me.grdTraining.TabNavigation = Infragistics.Win.UltraWinGrid.TabNavigation.NextControlOnLastCell
        Me.grdTraining.Text = "Trainings"
        Me.grdTraining.TextFieldName = NortaNix.SU.Fields.None_
        Me.grdTraining.ToolTipManager = Nothing
        Me.grdTraining.TotalAmountColumnKeyFieldName = NortaNix.SU.Fields.None_
        Me.grdTraining.TotalByColumnKeyFieldName = NortaNix.SU.Fields.None_
        Me.grdTraining.UnSelectAllButton = Nothing
        Me.grdTraining.ValidationInformation = Nothing
        '
        'txtTrainingTypeDescription
        '
        Me.txtTrainingTypeDescription.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.None_
        Me.txtTrainingTypeDescription.BeforeEdit = ""
        Me.txtTrainingTypeDescription.BeforeEdit2 = ""
        Me.txtTrainingTypeDescription.BusLayer = Nothing
        Me.txtTrainingTypeDescription.CommandParameters = Nothing
        Me.txtTrainingTypeDescription.DataFieldName = NortaNix.SU.Fields.Description
        Me.txtTrainingTypeDescription.DataGroup = ""
        Me.txtTrainingTypeDescription.DataTableName = NortaNix.SU.Tables.TrainingTypes
        Me.txtTrainingTypeDescription.DefaultText = ""
        Me.txtTrainingTypeDescription.DisplayMember = ""
        Me.txtTrainingTypeDescription.FieldSequence = CType(1, Short)
        Me.txtTrainingTypeDescription.Increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtTrainingTypeDescription.KeyFieldName = NortaNix.SU.Fields.None_
        Me.txtTrainingTypeDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtTrainingTypeDescription.LabelText = "Training Type Description"
        Me.txtTrainingTypeDescription.Location = New System.Drawing.Point(21, 49)
        Me.txtTrainingTypeDescription.Maximum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtTrainingTypeDescription.MaxLength = 40
        Me.txtTrainingTypeDescription.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtTrainingTypeDescription.Name = "txtTrainingTypeDescription"
        Me.txtTrainingTypeDescription.OriginalText = ""
        Me.txtTrainingTypeDescription.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtTrainingTypeDescription.PreviousText = ""
        Me.txtTrainingTypeDescription.PrimaryKeyValue = resources.GetObject("txtTrainingTypeDescription.PrimaryKeyValue")
        Me.txtTrainingTypeDescription.ProcedureLookup = NortaNix.SU.Procedures.LookUp.None_
        Me.txtTrainingTypeDescription.ProcedureSearch = NortaNix.SU.Procedures.Search.None_
        Me.txtTrainingTypeDescription.ProcedureSelect = NortaNix.SU.Procedures.[Select].None_
        Me.txtTrainingTypeDescription.RefFieldName = NortaNix.SU.Fields.None_
        Me.txtTrainingTypeDescription.RepeatBar = Nothing
        Me.txtTrainingTypeDescription.Required = True
        Me.txtTrainingTypeDescription.SasForm = CType(Me, JalnoRen.Interfaces.ISasForms)
        Me.txtTrainingTypeDescription.SearchColumnFilters = Nothing
        Me.txtTrainingTypeDescription.SearchColumnSorts = Nothing
        Me.txtTrainingTypeDescription.SearchDataRow = Nothing
        Me.txtTrainingTypeDescription.SearchImage = JalnoRen.SasControls.SearchImages.Repeat
        Me.txtTrainingTypeDescription.SearchKeyFieldName = NortaNix.SU.Fields.None_
        Me.txtTrainingTypeDescription.SearchRefFieldName = NortaNix.SU.Fields.None_
        Me.txtTrainingTypeDescription.SearchSettingsSaved = False
        Me.txtTrainingTypeDescription.SearchTextFieldName = NortaNix.SU.Fields.None_
        Me.txtTrainingTypeDescription.Size = New System.Drawing.Size(465, 22)
        Me.txtTrainingTypeDescription.SuDataControl = Me.dcMainDataControl
        Me.txtTrainingTypeDescription.TabIndex = 1
        Me.txtTrainingTypeDescription.TextBoxLocation = New System.Drawing.Point(170, 0)
        Me.txtTrainingTypeDescription.TextBoxModified = False
        Me.txtTrainingTypeDescription.TextBoxText = ""
        Me.txtTrainingTypeDescription.TextFieldName = NortaNix.SU.Fields.None_
        Me.txtTrainingTypeDescription.TextSelectionLength = 0
        Me.txtTrainingTypeDescription.TextSelectionStart = 0
        Me.txtTrainingTypeDescription.ToolTipManager = Nothing
        Me.txtTrainingTypeDescription.ValidationInformation = Nothing
        Me.txtTrainingTypeDescription.ValidationMask = ""
        Me.txtTrainingTypeDescription.ValidationMessageError = ""
        Me.txtTrainingTypeDescription.ValidationMessageReference = ""
        Me.txtTrainingTypeDescription.ValidationMessageWarning = ""
        Me.txtTrainingTypeDescription.ValidCode = JalnoRen.SasControls.ValidationCodes.None_
        Me.txtTrainingTypeDescription.ValueMember = ""
        '
        'txtTrainingTypeID
        '
        Me.txtTrainingTypeID.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.None_
        Me.txtTrainingTypeID.AllowColMoving = Infragistics.Win.UltraWinGrid.AllowColMoving.[Default]
        Me.txtTrainingTypeID.AllowRowFiltering = Infragistics.Win.DefaultableBoolean.[True]
        Me.txtTrainingTypeID.BeforeEdit = ""
        Me.txtTrainingTypeID.BeforeEdit2 = ""
        Me.txtTrainingTypeID.BusLayer = Nothing
        Me.txtTrainingTypeID.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtTrainingTypeID.CommandParameters = Nothing
        Me.txtTrainingTypeID.DataFieldName = NortaNix.SU.Fields.TrainingTypeID
        Me.txtTrainingTypeID.DataGroup = ""
        Me.txtTrainingTypeID.DataTableName = NortaNix.SU.Tables.TrainingTypes
        Me.txtTrainingTypeID.DefaultText = ""
        Me.txtTrainingTypeID.DisplayMember = ""
        Me.txtTrainingTypeID.EditType = JalnoRen.SasControls.EditTypes.IdBox
        Me.txtTrainingTypeID.FieldSequence = CType(0, Short)
        Me.txtTrainingTypeID.HideSelection = False
        Me.txtTrainingTypeID.IDColumn = True
        Me.txtTrainingTypeID.Increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtTrainingTypeID.KeyFieldName = NortaNix.SU.Fields.None_
        Me.txtTrainingTypeID.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtTrainingTypeID.LabelText = "Training Type ID"
        Me.txtTrainingTypeID.Location = New System.Drawing.Point(21, 25)
        Me.txtTrainingTypeID.Maximum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtTrainingTypeID.MaxLength = 10
        Me.txtTrainingTypeID.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtTrainingTypeID.Name = "txtTrainingTypeID"
        Me.txtTrainingTypeID.OriginalText = ""
        Me.txtTrainingTypeID.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtTrainingTypeID.PreviousText = ""
        Me.txtTrainingTypeID.PrimaryKeyValue = resources.GetObject("txtTrainingTypeID.PrimaryKeyValue")
        Me.txtTrainingTypeID.ProcedureLookup = NortaNix.SU.Procedures.LookUp.None_
        Me.txtTrainingTypeID.ProcedureSearch = NortaNix.SU.Procedures.Search.None_
        Me.txtTrainingTypeID.ProcedureSelect = NortaNix.SU.Procedures.[Select].None_
        Me.txtTrainingTypeID.RefFieldName = NortaNix.SU.Fields.None_
        Me.txtTrainingTypeID.RepeatBar = Nothing
        Me.txtTrainingTypeID.SasForm = CType(Me, JalnoRen.Interfaces.ISasForms)
        Me.txtTrainingTypeID.SearchColumnFilters = Nothing
        Me.txtTrainingTypeID.SearchColumnSorts = Nothing
        Me.txtTrainingTypeID.SearchDataRow = Nothing
        Me.txtTrainingTypeID.SearchImage = JalnoRen.SasControls.SearchImages.Search
        Me.txtTrainingTypeID.SearchKeyFieldName = NortaNix.SU.Fields.None_
        Me.txtTrainingTypeID.SearchPerform = False
        Me.txtTrainingTypeID.SearchRefFieldName = NortaNix.SU.Fields.None_
        Me.txtTrainingTypeID.SearchSettingsSaved = False
        Me.txtTrainingTypeID.SearchTextFieldName = NortaNix.SU.Fields.None_
        Me.txtTrainingTypeID.Size = New System.Drawing.Size(352, 24)
        Me.txtTrainingTypeID.SuDataControl = Me.dcMainDataControl
        Me.txtTrainingTypeID.TabIndex = 0
        Me.txtTrainingTypeID.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTrainingTypeID.TextBoxLocation = New System.Drawing.Point(170, 0)
        Me.txtTrainingTypeID.TextBoxModified = False
        Me.txtTrainingTypeID.TextBoxText = ""
        Me.txtTrainingTypeID.TextFieldName = NortaNix.SU.Fields.None_
        Me.txtTrainingTypeID.TextSelectionLength = 0
        Me.txtTrainingTypeID.TextSelectionStart = 0
        Me.txtTrainingTypeID.ToolTipManager = Nothing
        Me.txtTrainingTypeID.ValidationInformation = Nothing
        Me.txtTrainingTypeID.ValidationMask = ""
        Me.txtTrainingTypeID.ValidationMessageError = ""
        Me.txtTrainingTypeID.ValidationMessageReference = ""
        Me.txtTrainingTypeID.ValidationMessageWarning = ""
        Me.txtTrainingTypeID.ValidCode = JalnoRen.SasControls.ValidationCodes.None_
        Me.txtTrainingTypeID.WordWrap = False
        '
        'frmHrTrainingTypes
        '
        Me.BusLayer = HumanResources1
        Me.ChildGrid = Me.grdTraining
        Me.ClientSize = New System.Drawing.Size(792, 566)
        Me.Controls.Add(Me.panInner)
        Me.DescriptionFieldName = NortaNix.SU.Fields.Description
        Me.IdFieldName = NortaNix.SU.Fields.TrainingTypeID
        Me.KeyFieldName = NortaNix.SU.Fields.TrainingTypeGridID
        Me.Name = "frmHrTrainingTypes"
        Me.PrintableGrid = Me.grdTraining
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.GetTrainingTypes
        Me.ProcedureSelect = NortaNix.SU.Procedures.[Select].GetTrainingByTrainingType
        Me.SearchCaption = "Training Types Search"
        Me.ShowPrintGrid = True
        Me.Text = "Trainings"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.panInner.ResumeLayout(False)
        CType(Me.grdTraining, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents txtTrainingTypeDescription As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtTrainingTypeID As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents grdTraining As JalnoRen.SasControls.SuGrid

End Class
