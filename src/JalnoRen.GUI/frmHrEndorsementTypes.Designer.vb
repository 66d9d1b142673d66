<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated(), _
 Global.System.CLSCompliant(False)> _
Partial Class frmHrEndorsementTypes
    Inherits frmHrMaint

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
        Dim Appearance24 As Infragistics.Win.Appearance
        Dim HumanResources20 As JalnoRen.Business.HumanResources = New JalnoRen.Business.HumanResources
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHrEndorsementTypes))
        Dim HumanResources21 As JalnoRen.Business.HumanResources
        Appearance24 = New Infragistics.Win.Appearance
        HumanResources21 = New JalnoRen.Business.HumanResources
        Me.panInner = New System.Windows.Forms.Panel
        Me.grdEndorsements = New JalnoRen.SasControls.SuGrid
        Me.chkActive = New JalnoRen.SasControls.SuCheckBox
        Me.txtEndorsementTypeDescription = New JalnoRen.SasControls.SUEntry
        Me.txtEndorsementTypeID = New JalnoRen.SasControls.SuComboEntry
        Me.panInner.SuspendLayout()
        CType(Me.grdEndorsements, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.AllowSaveAs = False
        Me.dcMainDataControl.BusLayer = HumanResources20
        Me.dcMainDataControl.ReloadOnSave = True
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
        Me.panInner.Controls.Add(Me.grdEndorsements)
        Me.panInner.Controls.Add(Me.chkActive)
        Me.panInner.Controls.Add(Me.txtEndorsementTypeDescription)
        Me.panInner.Controls.Add(Me.txtEndorsementTypeID)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 50)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(792, 468)
        Me.panInner.TabIndex = 21
        '
        'grdEndorsements
        '
        Me.grdEndorsements.AddBlankLine = True
        Me.grdEndorsements.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.All
        Me.grdEndorsements.AllowColMoving = Infragistics.Win.UltraWinGrid.AllowColMoving.[Default]
        Me.grdEndorsements.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.grdEndorsements.BatchKey = 0
        Me.grdEndorsements.BatchKeyFieldName = NortaNix.SU.Fields.EndorsementTypeKey
        Me.grdEndorsements.BusLayer = Nothing
        Me.grdEndorsements.DataGroup = ""
        Me.grdEndorsements.DataTableName = NortaNix.SU.Tables.Endorsements
        Me.grdEndorsements.DataView = Nothing
        Me.grdEndorsements.DeleteButton = True
        Me.grdEndorsements.DeleteExecute = False
        Me.grdEndorsements.Editable = JalnoRen.SasControls.GridEditOptions.EditableHere
        Me.grdEndorsements.ExtraDataSet = Nothing
        Me.grdEndorsements.FieldSequence = CType(0, Short)
        Me.grdEndorsements.GridStyle = JalnoRen.SasControls.SuGrid.GridStyles.Standard
        Me.grdEndorsements.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.grdEndorsements.IDColumnKeyFieldName = NortaNix.SU.Fields.EndorsementID
        Me.grdEndorsements.ImageList = Me.imgList
        Me.grdEndorsements.Location = New System.Drawing.Point(3, 89)
        Me.grdEndorsements.Name = "grdEndorsements"
        Me.grdEndorsements.NonDuplicableFieldName = NortaNix.SU.Fields.None
        Me.grdEndorsements.PrimaryKeyFieldName = NortaNix.SU.Fields.EndorsementKey
        Me.grdEndorsements.RepeatBar = Nothing
        Me.grdEndorsements.SasForm = Nothing
        Me.grdEndorsements.Scrollbars = Infragistics.Win.UltraWinGrid.Scrollbars.Both
        Me.grdEndorsements.SelectAllButton = Nothing
        Me.grdEndorsements.Size = New System.Drawing.Size(786, 376)
        Me.grdEndorsements.SortFields = ""
        Me.grdEndorsements.SuDataControl = Me.dcMainDataControl
        Me.grdEndorsements.TabIndex = 10
        Me.grdEndorsements.TabNavigation = Infragistics.Win.UltraWinGrid.TabNavigation.NextControl
        Me.grdEndorsements.Text = "Endorsements"
        Me.grdEndorsements.TextFieldName = NortaNix.SU.Fields.None
        Me.grdEndorsements.ToolTipManager = Nothing
        Me.grdEndorsements.TotalAmountColumnKeyFieldName = NortaNix.SU.Fields.None
        Me.grdEndorsements.TotalByColumnKeyFieldName = NortaNix.SU.Fields.None
        Me.grdEndorsements.UnSelectAllButton = Nothing
        Me.grdEndorsements.ValidationInformation = Nothing
        '
        'chkActive
        '
        Me.chkActive.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.None
        Appearance24.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Me.chkActive.Appearance = Appearance24
        Me.chkActive.BusLayer = Nothing
        Me.chkActive.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkActive.DataFieldName = NortaNix.SU.Fields.EndorsementTypeActiveFlag
        Me.chkActive.DataGroup = ""
        Me.chkActive.DataTableName = NortaNix.SU.Tables.EndorsementTypes
        Me.chkActive.FieldSequence = CType(1, Short)
        Me.chkActive.Location = New System.Drawing.Point(379, 27)
        Me.chkActive.Modified = False
        Me.chkActive.Name = "chkActive"
        Me.chkActive.OriginalChecked = False
        Me.chkActive.PreviousText = False
        Me.chkActive.SasForm = Nothing
        Me.chkActive.SearchDataView = Nothing
        Me.chkActive.Size = New System.Drawing.Size(60, 20)
        Me.chkActive.StringValue = ""
        Me.chkActive.SuDataControl = Me.dcMainDataControl
        Me.chkActive.TabIndex = 1
        Me.chkActive.Text = "Active"
        Me.chkActive.TextFieldName = NortaNix.SU.Fields.None
        Me.chkActive.ValidationInformation = Nothing
        Me.chkActive.ValidationMessageError = ""
        Me.chkActive.ValidationMessageWarning = ""
        Me.chkActive.ValidCode = JalnoRen.SasControls.ValidationCodes.None
        '
        'txtEndorsementTypeDescription
        '
        Me.txtEndorsementTypeDescription.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.None
        Me.txtEndorsementTypeDescription.BeforeEdit = ""
        Me.txtEndorsementTypeDescription.BeforeEdit2 = ""
        Me.txtEndorsementTypeDescription.BusLayer = Nothing
        Me.txtEndorsementTypeDescription.CommandParameters = Nothing
        Me.txtEndorsementTypeDescription.DataFieldName = NortaNix.SU.Fields.EndorsementTypeDescription
        Me.txtEndorsementTypeDescription.DataGroup = ""
        Me.txtEndorsementTypeDescription.DataTableName = NortaNix.SU.Tables.EndorsementTypes
        Me.txtEndorsementTypeDescription.DefaultText = ""
        Me.txtEndorsementTypeDescription.DisplayMember = ""
        Me.txtEndorsementTypeDescription.FieldSequence = CType(2, Short)
        Me.txtEndorsementTypeDescription.Increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtEndorsementTypeDescription.KeyFieldName = NortaNix.SU.Fields.None
        Me.txtEndorsementTypeDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEndorsementTypeDescription.LabelText = "Endorsement Type Description"
        Me.txtEndorsementTypeDescription.Location = New System.Drawing.Point(21, 49)
        Me.txtEndorsementTypeDescription.Maximum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtEndorsementTypeDescription.MaxLength = 40
        Me.txtEndorsementTypeDescription.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtEndorsementTypeDescription.Name = "txtEndorsementTypeDescription"
        Me.txtEndorsementTypeDescription.OriginalText = ""
        Me.txtEndorsementTypeDescription.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtEndorsementTypeDescription.PreviousText = ""
        Me.txtEndorsementTypeDescription.PrimaryKeyValue = CType(resources.GetObject("txtEndorsementTypeDescription.PrimaryKeyValue"), Object)
        Me.txtEndorsementTypeDescription.ProcedureLookup = NortaNix.SU.Procedures.LookUp.None
        Me.txtEndorsementTypeDescription.ProcedureSearch = NortaNix.SU.Procedures.Search.None
        Me.txtEndorsementTypeDescription.ProcedureSelect = NortaNix.SU.Procedures.[Select].None
        Me.txtEndorsementTypeDescription.RefFieldName = NortaNix.SU.Fields.None
        Me.txtEndorsementTypeDescription.RepeatBar = Nothing
        Me.txtEndorsementTypeDescription.Required = True
        Me.txtEndorsementTypeDescription.SasForm = Me
        Me.txtEndorsementTypeDescription.SearchColumnFilters = Nothing
        Me.txtEndorsementTypeDescription.SearchColumnSorts = Nothing
        Me.txtEndorsementTypeDescription.SearchDataRow = Nothing
        Me.txtEndorsementTypeDescription.SearchImage = JalnoRen.SasControls.SearchImages.Search
        Me.txtEndorsementTypeDescription.SearchKeyFieldName = NortaNix.SU.Fields.None
        Me.txtEndorsementTypeDescription.SearchRefFieldName = NortaNix.SU.Fields.None
        Me.txtEndorsementTypeDescription.SearchSettingsSaved = False
        Me.txtEndorsementTypeDescription.SearchTextFieldName = NortaNix.SU.Fields.None
        Me.txtEndorsementTypeDescription.Size = New System.Drawing.Size(459, 22)
        Me.txtEndorsementTypeDescription.SuDataControl = Me.dcMainDataControl
        Me.txtEndorsementTypeDescription.TabIndex = 2
        Me.txtEndorsementTypeDescription.TextBoxLocation = New System.Drawing.Point(165, 0)
        Me.txtEndorsementTypeDescription.TextBoxModified = False
        Me.txtEndorsementTypeDescription.TextBoxText = ""
        Me.txtEndorsementTypeDescription.TextFieldName = NortaNix.SU.Fields.None
        Me.txtEndorsementTypeDescription.TextSelectionLength = 0
        Me.txtEndorsementTypeDescription.TextSelectionStart = 0
        Me.txtEndorsementTypeDescription.ToolTipManager = Nothing
        Me.txtEndorsementTypeDescription.ValidationInformation = Nothing
        Me.txtEndorsementTypeDescription.ValidationMask = ""
        Me.txtEndorsementTypeDescription.ValidationMessageError = ""
        Me.txtEndorsementTypeDescription.ValidationMessageReference = ""
        Me.txtEndorsementTypeDescription.ValidationMessageWarning = ""
        Me.txtEndorsementTypeDescription.ValidCode = JalnoRen.SasControls.ValidationCodes.None
        Me.txtEndorsementTypeDescription.ValueMember = ""
        '
        'txtEndorsementTypeID
        '
        Me.txtEndorsementTypeID.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.None
        Me.txtEndorsementTypeID.AllowColMoving = Infragistics.Win.UltraWinGrid.AllowColMoving.[Default]
        Me.txtEndorsementTypeID.AllowRowFiltering = Infragistics.Win.DefaultableBoolean.[True]
        Me.txtEndorsementTypeID.BeforeEdit = ""
        Me.txtEndorsementTypeID.BeforeEdit2 = ""
        Me.txtEndorsementTypeID.BusLayer = Nothing
        Me.txtEndorsementTypeID.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtEndorsementTypeID.CommandParameters = Nothing
        Me.txtEndorsementTypeID.DataFieldName = NortaNix.SU.Fields.EndorsementTypeID
        Me.txtEndorsementTypeID.DataGroup = ""
        Me.txtEndorsementTypeID.DataTableName = NortaNix.SU.Tables.EndorsementTypes
        Me.txtEndorsementTypeID.DefaultText = ""
        Me.txtEndorsementTypeID.DisplayMember = ""
        Me.txtEndorsementTypeID.EditType = JalnoRen.SasControls.EditTypes.Either
        Me.txtEndorsementTypeID.FieldSequence = CType(0, Short)
        Me.txtEndorsementTypeID.HideSelection = False
        Me.txtEndorsementTypeID.IDColumn = True
        Me.txtEndorsementTypeID.Increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtEndorsementTypeID.KeyFieldName = NortaNix.SU.Fields.None
        Me.txtEndorsementTypeID.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtEndorsementTypeID.LabelText = "Endorsement Type ID"
        Me.txtEndorsementTypeID.Location = New System.Drawing.Point(21, 25)
        Me.txtEndorsementTypeID.Maximum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtEndorsementTypeID.MaxLength = 10
        Me.txtEndorsementTypeID.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtEndorsementTypeID.Name = "txtEndorsementTypeID"
        Me.txtEndorsementTypeID.OriginalText = ""
        Me.txtEndorsementTypeID.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtEndorsementTypeID.PreviousText = ""
        Me.txtEndorsementTypeID.PrimaryKeyValue = CType(resources.GetObject("txtEndorsementTypeID.PrimaryKeyValue"), Object)
        Me.txtEndorsementTypeID.ProcedureLookup = NortaNix.SU.Procedures.LookUp.None
        Me.txtEndorsementTypeID.ProcedureSearch = NortaNix.SU.Procedures.Search.None
        Me.txtEndorsementTypeID.ProcedureSelect = NortaNix.SU.Procedures.[Select].None
        Me.txtEndorsementTypeID.RefFieldName = NortaNix.SU.Fields.None
        Me.txtEndorsementTypeID.RepeatBar = Nothing
        Me.txtEndorsementTypeID.SasForm = Me
        Me.txtEndorsementTypeID.SearchColumnFilters = Nothing
        Me.txtEndorsementTypeID.SearchColumnSorts = Nothing
        Me.txtEndorsementTypeID.SearchDataRow = Nothing
        Me.txtEndorsementTypeID.SearchImage = JalnoRen.SasControls.SearchImages.Magnifier
        Me.txtEndorsementTypeID.SearchKeyFieldName = NortaNix.SU.Fields.None
        Me.txtEndorsementTypeID.SearchPerform = False
        Me.txtEndorsementTypeID.SearchRefFieldName = NortaNix.SU.Fields.None
        Me.txtEndorsementTypeID.SearchSettingsSaved = False
        Me.txtEndorsementTypeID.SearchTextFieldName = NortaNix.SU.Fields.None
        Me.txtEndorsementTypeID.Size = New System.Drawing.Size(347, 24)
        Me.txtEndorsementTypeID.SuDataControl = Me.dcMainDataControl
        Me.txtEndorsementTypeID.TabIndex = 0
        Me.txtEndorsementTypeID.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtEndorsementTypeID.TextBoxLocation = New System.Drawing.Point(165, 0)
        Me.txtEndorsementTypeID.TextBoxModified = False
        Me.txtEndorsementTypeID.TextBoxText = ""
        Me.txtEndorsementTypeID.TextFieldName = NortaNix.SU.Fields.None
        Me.txtEndorsementTypeID.TextSelectionLength = 0
        Me.txtEndorsementTypeID.TextSelectionStart = 0
        Me.txtEndorsementTypeID.ToolTipManager = Nothing
        Me.txtEndorsementTypeID.ValidationInformation = Nothing
        Me.txtEndorsementTypeID.ValidationMask = ""
        Me.txtEndorsementTypeID.ValidationMessageError = ""
        Me.txtEndorsementTypeID.ValidationMessageReference = ""
        Me.txtEndorsementTypeID.ValidationMessageWarning = ""
        Me.txtEndorsementTypeID.ValidCode = JalnoRen.SasControls.ValidationCodes.None
        Me.txtEndorsementTypeID.WordWrap = False
        '
        'frmHrEndorsementTypes
        '
        Me.BusLayer = HumanResources21
        Me.ChildGrid = Me.grdEndorsements
        Me.ClientSize = New System.Drawing.Size(792, 566)
        Me.Controls.Add(Me.panInner)
        Me.DescriptionFieldName = NortaNix.SU.Fields.EndorsementTypeDescription
        Me.IdFieldName = NortaNix.SU.Fields.EndorsementTypeID
        Me.KeyFieldName = NortaNix.SU.Fields.EndorsementTypeKey
        Me.Name = "frmHrEndorsementTypes"
        Me.PrintableGrid = Me.grdEndorsements
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.GetEndorsementTypesSearchData
        Me.ProcedureSelect = NortaNix.SU.Procedures.[Select].GetEndorsementTypesSelectData
        Me.SearchCaption = "Endorsement Types Search"
        Me.ShowPrintGrid = True
        Me.Text = "Endorsements"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.panInner.ResumeLayout(False)
        CType(Me.grdEndorsements, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents txtEndorsementTypeDescription As SasControls.SUEntry
    Friend WithEvents txtEndorsementTypeID As SasControls.SuComboEntry
    Friend WithEvents chkActive As SasControls.SuCheckBox
    Friend WithEvents grdEndorsements As SasControls.SuGrid
End Class
