<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated(), _
Global.System.CLSCompliant(False)> _
Partial Class frmHrBuildings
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
        Dim ClassBusinessLayer As JalnoRen.Business.HumanResources = New JalnoRen.Business.HumanResources
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHrBuildings))
        Me.panInner = New System.Windows.Forms.Panel
        Me.grdRooms = New JalnoRen.SasControls.SuGrid
        Me.txtSiteKey = New JalnoRen.SasControls.SuComboEntry
        Me.txtBuildingDescription = New JalnoRen.SasControls.SUEntry
        Me.txtBuildingID = New JalnoRen.SasControls.SuComboEntry
        Me.panInner.SuspendLayout()
        CType(Me.grdRooms, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        MyBase.dcMainDataControl.AllowSaveAs = False
        MyBase.dcMainDataControl.BusLayer = ClassBusinessLayer
        MyBase.dcMainDataControl.SearchDataView = Nothing
        '
        'imgList
        '
        MyBase.imgList.ImageStream = CType(resources.GetObject("imgList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        MyBase.imgList.Images.SetKeyName(0, "Delete")
        MyBase.imgList.Images.SetKeyName(1, "MagnifyingGlass")
        MyBase.imgList.Images.SetKeyName(2, "CriticalError")
        MyBase.imgList.Images.SetKeyName(3, "WarningError")
        MyBase.imgList.Images.SetKeyName(4, "AddNew")
        MyBase.imgList.Images.SetKeyName(5, "Repeat")
        MyBase.imgList.Images.SetKeyName(6, "Calendar")
        MyBase.imgList.Images.SetKeyName(7, "Pencil")
        MyBase.imgList.Images.SetKeyName(8, "Edit")
        '
        'panInner
        '
        Me.panInner.AutoScroll = True
        Me.panInner.AutoScrollMinSize = New System.Drawing.Size(496, 111)
        Me.panInner.Controls.Add(Me.grdRooms)
        Me.panInner.Controls.Add(Me.txtSiteKey)
        Me.panInner.Controls.Add(Me.txtBuildingDescription)
        Me.panInner.Controls.Add(Me.txtBuildingID)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 50)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(792, 468)
        Me.panInner.TabIndex = 16
        '
        'grdRooms
        '
        Me.grdRooms.AddBlankLine = True
        Me.grdRooms.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.Detail
        Me.grdRooms.AllowColMoving = Infragistics.Win.UltraWinGrid.AllowColMoving.Default
        Me.grdRooms.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grdRooms.BatchKey = 0
        Me.grdRooms.BatchKeyFieldName = NortaNix.SU.Fields.BuildingKey
        Me.grdRooms.BusLayer = Nothing
        Me.grdRooms.DataGroup = ""
        Me.grdRooms.DataTableName = NortaNix.SU.Tables.tblRooms
        Me.grdRooms.DataView = Nothing
        Me.grdRooms.DeleteButton = True
        Me.grdRooms.DeleteExecute = False
        Me.grdRooms.Editable = JalnoRen.SasControls.GridEditOptions.Edit
        Me.grdRooms.ExtraDataSet = Nothing
        Me.grdRooms.FieldSequence = CType(0, Short)
        Me.grdRooms.GridStyle = JalnoRen.SasControls.SuGrid.GridStyles.Normal
        Me.grdRooms.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.grdRooms.IDColumnKeyFieldName = NortaNix.SU.Fields.RoomID
        Me.grdRooms.ImageList = Me.imgList
        Me.grdRooms.Location = New System.Drawing.Point(3, 109)
        Me.grdRooms.Name = "grdRooms"
        Me.grdRooms.NonDuplicableFieldName = NortaNix.SU.Fields.None
        Me.grdRooms.PrimaryKeyFieldName = NortaNix.SU.Fields.RoomKey
        Me.grdRooms.RepeatBar = Nothing
        Me.grdRooms.SasForm = Nothing
        Me.grdRooms.Scrollbars = Infragistics.Win.UltraWinGrid.Scrollbars.Both
        Me.grdRooms.SelectAllButton = Nothing
        Me.grdRooms.Size = New System.Drawing.Size(786, 356)
        Me.grdRooms.SortFields = ""
        Me.grdRooms.SuDataControl = Me.dcMainDataControl
        Me.grdRooms.TabIndex = 4
        Me.grdRooms.TabNavigation = Infragistics.Win.UltraWinGrid.TabNavigation.NextControlOnLastCell
        Me.grdRooms.Text = "Rooms"
        Me.grdRooms.TextFieldName = NortaNix.SU.Fields.None
        Me.grdRooms.ToolTipManager = Nothing
        Me.grdRooms.TotalAmountColumnKeyFieldName = NortaNix.SU.Fields.None
        Me.grdRooms.TotalByColumnKeyFieldName = NortaNix.SU.Fields.None
        Me.grdRooms.UnSelectAllButton = Nothing
        Me.grdRooms.ValidationInformation = Nothing
        '
        'txtSiteKey
        '
        Me.txtSiteKey.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.None
        Me.txtSiteKey.AllowColMoving = Infragistics.Win.UltraWinGrid.AllowColMoving.Default
        Me.txtSiteKey.AllowRowFiltering = Infragistics.Win.DefaultableBoolean.[True]
        Me.txtSiteKey.BeforeEdit = ""
        Me.txtSiteKey.BeforeEdit2 = ""
        Me.txtSiteKey.BusLayer = Nothing
        Me.txtSiteKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtSiteKey.CommandParameters = Nothing
        Me.txtSiteKey.DataFieldName = NortaNix.SU.Fields.SiteKey
        Me.txtSiteKey.DataGroup = ""
        Me.txtSiteKey.DataTableName = NortaNix.SU.Tables.tblBuildings
        Me.txtSiteKey.DefaultText = ""
        Me.txtSiteKey.DisplayMember = ""
        Me.txtSiteKey.EditType = JalnoRen.SasControls.EditTypes.COMBO_LOOKUP
        Me.txtSiteKey.FieldSequence = CType(2, Short)
        Me.txtSiteKey.HideSelection = False
        Me.txtSiteKey.Increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtSiteKey.KeyFieldName = NortaNix.SU.Fields.None
        Me.txtSiteKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtSiteKey.LabelText = "Site ID"
        Me.txtSiteKey.Location = New System.Drawing.Point(15, 45)
        Me.txtSiteKey.Maximum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtSiteKey.MaxLength = 10
        Me.txtSiteKey.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtSiteKey.Name = "txtSiteKey"
        Me.txtSiteKey.OriginalText = ""
        Me.txtSiteKey.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtSiteKey.PreviousText = ""
        Me.txtSiteKey.PrimaryKeyValue = CType(resources.GetObject("txtSiteKey.PrimaryKeyValue"), Object)
        Me.txtSiteKey.ProcedureLookup = NortaNix.SU.Procedures.LookUp.None
        Me.txtSiteKey.ProcedureSearch = NortaNix.SU.Procedures.Search.None
        Me.txtSiteKey.ProcedureSelect = NortaNix.SU.Procedures.Select.None
        Me.txtSiteKey.RefFieldName = NortaNix.SU.Fields.None
        Me.txtSiteKey.RepeatBar = Nothing
        Me.txtSiteKey.Required = True
        Me.txtSiteKey.SasForm = Me
        Me.txtSiteKey.SearchColumnFilters = Nothing
        Me.txtSiteKey.SearchColumnSorts = Nothing
        Me.txtSiteKey.SearchDataRow = Nothing
        Me.txtSiteKey.SearchKeyFieldName = NortaNix.SU.Fields.None
        Me.txtSiteKey.SearchRefFieldName = NortaNix.SU.Fields.None
        Me.txtSiteKey.SearchSettingsSaved = False
        Me.txtSiteKey.SearchTextFieldName = NortaNix.SU.Fields.None
        Me.txtSiteKey.Size = New System.Drawing.Size(289, 24)
        Me.txtSiteKey.SuDataControl = Me.dcMainDataControl
        Me.txtSiteKey.TabIndex = 1
        Me.txtSiteKey.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSiteKey.TextBoxLocation = New System.Drawing.Point(170, 0)
        Me.txtSiteKey.TextBoxModified = False
        Me.txtSiteKey.TextBoxText = ""
        Me.txtSiteKey.TextFieldName = NortaNix.SU.Fields.None
        Me.txtSiteKey.TextSelectionLength = CType(0, Short)
        Me.txtSiteKey.TextSelectionStart = CType(0, Short)
        Me.txtSiteKey.ToolTipManager = Nothing
        Me.txtSiteKey.ValidationInformation = Nothing
        Me.txtSiteKey.ValidationMask = ""
        Me.txtSiteKey.ValidationMessageError = ""
        Me.txtSiteKey.ValidationMessageReference = ""
        Me.txtSiteKey.ValidationMessageWarning = ""
        Me.txtSiteKey.ValidCode = JalnoRen.SasControls.ValidationCodes.VALID_CHARACTERS
        Me.txtSiteKey.WordWrap = False
        '
        'txtBuildingDescription
        '
        Me.txtBuildingDescription.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.None
        Me.txtBuildingDescription.BeforeEdit = ""
        Me.txtBuildingDescription.BeforeEdit2 = ""
        Me.txtBuildingDescription.BusLayer = Nothing
        Me.txtBuildingDescription.CommandParameters = Nothing
        Me.txtBuildingDescription.DataFieldName = NortaNix.SU.Fields.BuildingDescription
        Me.txtBuildingDescription.DataGroup = ""
        Me.txtBuildingDescription.DataTableName = NortaNix.SU.Tables.tblBuildings
        Me.txtBuildingDescription.DefaultText = ""
        Me.txtBuildingDescription.DisplayMember = ""
        Me.txtBuildingDescription.FieldSequence = CType(3, Short)
        Me.txtBuildingDescription.Increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtBuildingDescription.KeyFieldName = NortaNix.SU.Fields.None
        Me.txtBuildingDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtBuildingDescription.LabelText = "Building Description"
        Me.txtBuildingDescription.Location = New System.Drawing.Point(15, 69)
        Me.txtBuildingDescription.Maximum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtBuildingDescription.MaxLength = 40
        Me.txtBuildingDescription.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtBuildingDescription.Name = "txtBuildingDescription"
        Me.txtBuildingDescription.OriginalText = ""
        Me.txtBuildingDescription.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtBuildingDescription.PreviousText = ""
        Me.txtBuildingDescription.PrimaryKeyValue = CType(resources.GetObject("txtBuildingDescription.PrimaryKeyValue"), Object)
        Me.txtBuildingDescription.ProcedureLookup = NortaNix.SU.Procedures.LookUp.None
        Me.txtBuildingDescription.ProcedureSearch = NortaNix.SU.Procedures.Search.None
        Me.txtBuildingDescription.ProcedureSelect = NortaNix.SU.Procedures.Select.None
        Me.txtBuildingDescription.RefFieldName = NortaNix.SU.Fields.None
        Me.txtBuildingDescription.RepeatBar = Nothing
        Me.txtBuildingDescription.Required = True
        Me.txtBuildingDescription.SasForm = Me
        Me.txtBuildingDescription.SearchColumnFilters = Nothing
        Me.txtBuildingDescription.SearchColumnSorts = Nothing
        Me.txtBuildingDescription.SearchDataRow = Nothing
        Me.txtBuildingDescription.SearchImage = JalnoRen.SasControls.SearchImages.Search
        Me.txtBuildingDescription.SearchKeyFieldName = NortaNix.SU.Fields.None
        Me.txtBuildingDescription.SearchRefFieldName = NortaNix.SU.Fields.None
        Me.txtBuildingDescription.SearchSettingsSaved = False
        Me.txtBuildingDescription.SearchTextFieldName = NortaNix.SU.Fields.None
        Me.txtBuildingDescription.Size = New System.Drawing.Size(464, 22)
        Me.txtBuildingDescription.SuDataControl = Me.dcMainDataControl
        Me.txtBuildingDescription.TabIndex = 2
        Me.txtBuildingDescription.TextBoxLocation = New System.Drawing.Point(170, 0)
        Me.txtBuildingDescription.TextBoxModified = False
        Me.txtBuildingDescription.TextBoxText = ""
        Me.txtBuildingDescription.TextFieldName = NortaNix.SU.Fields.None
        Me.txtBuildingDescription.TextSelectionLength = CType(0, Short)
        Me.txtBuildingDescription.TextSelectionStart = CType(0, Short)
        Me.txtBuildingDescription.ToolTipManager = Nothing
        Me.txtBuildingDescription.ValidationInformation = Nothing
        Me.txtBuildingDescription.ValidationMask = ""
        Me.txtBuildingDescription.ValidationMessageError = ""
        Me.txtBuildingDescription.ValidationMessageReference = ""
        Me.txtBuildingDescription.ValidationMessageWarning = ""
        Me.txtBuildingDescription.ValidCode = JalnoRen.SasControls.ValidationCodes.VALID_CHARACTERS
        Me.txtBuildingDescription.ValueMember = ""
        '
        'txtBuildingID
        '
        Me.txtBuildingID.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.None
        Me.txtBuildingID.AllowColMoving = Infragistics.Win.UltraWinGrid.AllowColMoving.Default
        Me.txtBuildingID.AllowRowFiltering = Infragistics.Win.DefaultableBoolean.[True]
        Me.txtBuildingID.BeforeEdit = ""
        Me.txtBuildingID.BeforeEdit2 = ""
        Me.txtBuildingID.BusLayer = Nothing
        Me.txtBuildingID.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtBuildingID.CommandParameters = Nothing
        Me.txtBuildingID.DataFieldName = NortaNix.SU.Fields.BuildingID
        Me.txtBuildingID.DataGroup = ""
        Me.txtBuildingID.DataTableName = NortaNix.SU.Tables.tblBuildings
        Me.txtBuildingID.DefaultText = ""
        Me.txtBuildingID.DisplayMember = ""
        Me.txtBuildingID.EditType = JalnoRen.SasControls.EditTypes.COMBO_LOOKUP
        Me.txtBuildingID.FieldSequence = CType(1, Short)
        Me.txtBuildingID.HideSelection = False
        Me.txtBuildingID.IDColumn = True
        Me.txtBuildingID.Increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtBuildingID.KeyFieldName = NortaNix.SU.Fields.None
        Me.txtBuildingID.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtBuildingID.LabelText = "Building ID"
        Me.txtBuildingID.Location = New System.Drawing.Point(15, 21)
        Me.txtBuildingID.Maximum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtBuildingID.MaxLength = 10
        Me.txtBuildingID.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtBuildingID.Name = "txtBuildingID"
        Me.txtBuildingID.OriginalText = ""
        Me.txtBuildingID.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtBuildingID.PreviousText = ""
        Me.txtBuildingID.PrimaryKeyValue = CType(resources.GetObject("txtBuildingID.PrimaryKeyValue"), Object)
        Me.txtBuildingID.ProcedureLookup = NortaNix.SU.Procedures.LookUp.None
        Me.txtBuildingID.ProcedureSearch = NortaNix.SU.Procedures.Search.None
        Me.txtBuildingID.ProcedureSelect = NortaNix.SU.Procedures.Select.None
        Me.txtBuildingID.RefFieldName = NortaNix.SU.Fields.None
        Me.txtBuildingID.RepeatBar = Nothing
        Me.txtBuildingID.SasForm = Me
        Me.txtBuildingID.SearchColumnFilters = Nothing
        Me.txtBuildingID.SearchColumnSorts = Nothing
        Me.txtBuildingID.SearchDataRow = Nothing
        Me.txtBuildingID.SearchImage = JalnoRen.SasControls.SearchImages.Lookup
        Me.txtBuildingID.SearchKeyFieldName = NortaNix.SU.Fields.None
        Me.txtBuildingID.SearchPerform = False
        Me.txtBuildingID.SearchRefFieldName = NortaNix.SU.Fields.None
        Me.txtBuildingID.SearchSettingsSaved = False
        Me.txtBuildingID.SearchTextFieldName = NortaNix.SU.Fields.None
        Me.txtBuildingID.Size = New System.Drawing.Size(309, 24)
        Me.txtBuildingID.SuDataControl = Me.dcMainDataControl
        Me.txtBuildingID.TabIndex = 0
        Me.txtBuildingID.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBuildingID.TextBoxLocation = New System.Drawing.Point(170, 0)
        Me.txtBuildingID.TextBoxModified = False
        Me.txtBuildingID.TextBoxText = ""
        Me.txtBuildingID.TextFieldName = NortaNix.SU.Fields.None
        Me.txtBuildingID.TextSelectionLength = CType(0, Short)
        Me.txtBuildingID.TextSelectionStart = CType(0, Short)
        Me.txtBuildingID.ToolTipManager = Nothing
        Me.txtBuildingID.ValidationInformation = Nothing
        Me.txtBuildingID.ValidationMask = ""
        Me.txtBuildingID.ValidationMessageError = ""
        Me.txtBuildingID.ValidationMessageReference = ""
        Me.txtBuildingID.ValidationMessageWarning = ""
        Me.txtBuildingID.ValidCode = JalnoRen.SasControls.ValidationCodes.VALID_CHARACTERS
        Me.txtBuildingID.WordWrap = False
        '
        'frmHrBuildings
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BusLayer = ClassBusinessLayer
        Me.ChildGrid = Me.grdRooms
        Me.ClientSize = New System.Drawing.Size(792, 566)
        Me.Controls.Add(Me.panInner)
        Me.IdFieldName = NortaNix.SU.Fields.BuildingID
        Me.KeyFieldName = NortaNix.SU.Fields.BuildingKey
        Me.Name = "frmHrBuildings"
        Me.OverrideHelpTopic = "Buildings_Rooms_HR.htm"
        Me.PrintableGrid = Me.grdRooms
        Me.ProcedureComboSearch = NortaNix.SU.Procedures.Search.HumanResources_BuildingsComboSearch
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.HumanResources_BuildingsSearch
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.HumanResources_Buildings
        Me.SearchCaption = "Building Search"
        Me.ShowPrintGrid = True
        Me.Text = "Buildings/Rooms"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.panInner.ResumeLayout(False)
        CType(Me.grdRooms, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents txtBuildingDescription As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtBuildingID As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents grdRooms As JalnoRen.SasControls.SuGrid
    Friend WithEvents txtSiteKey As JalnoRen.SasControls.SuComboEntry
End Class
