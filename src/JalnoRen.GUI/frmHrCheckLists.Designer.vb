<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHrCheckLists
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
        Dim appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim dcHR As JalnoRen.Business.HumanResources = New JalnoRen.Business.HumanResources
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHrCheckLists))
        Me.panInner = New System.Windows.Forms.Panel
        Me.chkActive = New JalnoRen.SasControls.SuCheckBox
        Me.grdCheckListTasks = New JalnoRen.SasControls.SuGrid
        Me.txtCheckListDescription = New JalnoRen.SasControls.SUEntry
        Me.txtCheckListID = New JalnoRen.SasControls.SuComboEntry
        Me.panInner.SuspendLayout()
        CType(Me.grdCheckListTasks, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.BusLayer = dcHR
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
        Me.panInner.Controls.Add(Me.chkActive)
        Me.panInner.Controls.Add(Me.grdCheckListTasks)
        Me.panInner.Controls.Add(Me.txtCheckListDescription)
        Me.panInner.Controls.Add(Me.txtCheckListID)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 50)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(536, 251)
        Me.panInner.TabIndex = 22
        '
        'chkActive
        '
        Me.chkActive.AdditionalSelectInfo = CType(0, NortaNix.SU.AdditionalSelectInfo)
        appearance1.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Me.chkActive.Appearance = appearance1
        Me.chkActive.BusLayer = Nothing
        Me.chkActive.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkActive.DataFieldName = CType(54, NortaNix.SU.Fields)
        Me.chkActive.DataGroup = ""
        Me.chkActive.DataTableName = CType(128, NortaNix.SU.Tables)
        Me.chkActive.DefaultChecked = True
        Me.chkActive.FieldSequence = CType(8, Short)
        Me.chkActive.Location = New System.Drawing.Point(21, 61)
        Me.chkActive.Modified = False
        Me.chkActive.Name = "chkActive"
        Me.chkActive.OriginalChecked = False
        Me.chkActive.PreviousText = False
        Me.chkActive.SasForm = Nothing
        Me.chkActive.SearchDataView = Nothing
        Me.chkActive.Size = New System.Drawing.Size(129, 22)
        Me.chkActive.StringValue = ""
        Me.chkActive.SuDataControl = Me.dcMainDataControl
        Me.chkActive.TabIndex = 2
        Me.chkActive.Text = "Active"
        Me.chkActive.TextFieldName = CType(0, NortaNix.SU.Fields)
        Me.chkActive.ValidationInformation = Nothing
        Me.chkActive.ValidationMessageError = ""
        Me.chkActive.ValidationMessageWarning = ""
        Me.chkActive.ValidCode = CType(0, JalnoRen.SasControls.ValidationCodes)
        '
        'grdCheckListTasks
        '
        Me.grdCheckListTasks.AddBlankLine = True
        Me.grdCheckListTasks.AdditionalSelectInfo = CType(1, NortaNix.SU.AdditionalSelectInfo)
        Me.grdCheckListTasks.AllowColMoving = CType(0, Infragistics.Win.UltraWinGrid.AllowColMoving)
        Me.grdCheckListTasks.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grdCheckListTasks.BatchKey = 0
        Me.grdCheckListTasks.BatchKeyFieldName = CType(447, NortaNix.SU.Fields)
        Me.grdCheckListTasks.BusLayer = Nothing
        Me.grdCheckListTasks.DataGroup = ""
        Me.grdCheckListTasks.DataTableName = CType(130, NortaNix.SU.Tables)
        Me.grdCheckListTasks.DataView = Nothing
        Me.grdCheckListTasks.DeleteButton = True
        Me.grdCheckListTasks.DeleteExecute = False
        Me.grdCheckListTasks.Editable = CType(1, JalnoRen.SasControls.GridEditOptions)
        Me.grdCheckListTasks.ExtraDataSet = Nothing
        Me.grdCheckListTasks.FieldSequence = CType(0, Short)
        Me.grdCheckListTasks.GridStyle = CType(0, JalnoRen.SasControls.SuGrid.GridStyles)
        Me.grdCheckListTasks.HeaderClickAction = CType(3, Infragistics.Win.UltraWinGrid.HeaderClickAction)
        Me.grdCheckListTasks.IDColumnKeyFieldName = CType(0, NortaNix.SU.Fields)
        Me.grdCheckListTasks.ImageList = Me.imgList
        Me.grdCheckListTasks.Location = New System.Drawing.Point(3, 89)
        Me.grdCheckListTasks.Name = "grdCheckListTasks"
        Me.grdCheckListTasks.NonDuplicableFieldName = CType(0, NortaNix.SU.Fields)
        Me.grdCheckListTasks.PrimaryKeyFieldName = CType(450, NortaNix.SU.Fields)
        Me.grdCheckListTasks.RepeatBar = Nothing
        Me.grdCheckListTasks.SasForm = Nothing
        Me.grdCheckListTasks.Scrollbars = CType(4, Infragistics.Win.UltraWinGrid.Scrollbars)
        Me.grdCheckListTasks.SelectAllButton = Nothing
        Me.grdCheckListTasks.Size = New System.Drawing.Size(530, 159)
        Me.grdCheckListTasks.SortFields = ""
        Me.grdCheckListTasks.SuDataControl = Me.dcMainDataControl
        Me.grdCheckListTasks.TabIndex = 3
        Me.grdCheckListTasks.TabNavigation = CType(2, Infragistics.Win.UltraWinGrid.TabNavigation)
        Me.grdCheckListTasks.Text = "Checklist Tasks"
        Me.grdCheckListTasks.TextFieldName = CType(0, NortaNix.SU.Fields)
        Me.grdCheckListTasks.ToolTipManager = Nothing
        Me.grdCheckListTasks.TotalAmountColumnKeyFieldName = CType(0, NortaNix.SU.Fields)
        Me.grdCheckListTasks.TotalByColumnKeyFieldName = CType(0, NortaNix.SU.Fields)
        Me.grdCheckListTasks.UnSelectAllButton = Nothing
        Me.grdCheckListTasks.ValidationInformation = Nothing
        '
        'txtCheckListDescription
        '
        Me.txtCheckListDescription.AdditionalSelectInfo = CType(0, NortaNix.SU.AdditionalSelectInfo)
        Me.txtCheckListDescription.BeforeEdit = ""
        Me.txtCheckListDescription.BeforeEdit2 = ""
        Me.txtCheckListDescription.BusLayer = Nothing
        Me.txtCheckListDescription.CommandParameters = Nothing
        Me.txtCheckListDescription.DataFieldName = CType(443, NortaNix.SU.Fields)
        Me.txtCheckListDescription.DataGroup = ""
        Me.txtCheckListDescription.DataTableName = CType(128, NortaNix.SU.Tables)
        Me.txtCheckListDescription.DefaultText = ""
        Me.txtCheckListDescription.DisplayMember = ""
        Me.txtCheckListDescription.FieldSequence = CType(1, Short)
        Me.txtCheckListDescription.Increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtCheckListDescription.KeyFieldName = CType(0, NortaNix.SU.Fields)
        Me.txtCheckListDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCheckListDescription.LabelText = "Checklist Description"
        Me.txtCheckListDescription.Location = New System.Drawing.Point(21, 39)
        Me.txtCheckListDescription.Maximum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtCheckListDescription.MaxLength = 40
        Me.txtCheckListDescription.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtCheckListDescription.Name = "txtCheckListDescription"
        Me.txtCheckListDescription.OriginalText = ""
        Me.txtCheckListDescription.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtCheckListDescription.PreviousText = ""
        Me.txtCheckListDescription.PrimaryKeyValue = resources.GetObject("txtCheckListDescription.PrimaryKeyValue")
        Me.txtCheckListDescription.ProcedureLookup = CType(0, NortaNix.SU.Procedures.LookUp)
        Me.txtCheckListDescription.ProcedureSearch = CType(0, NortaNix.SU.Procedures.Search)
        Me.txtCheckListDescription.ProcedureSelect = CType(0, NortaNix.SU.Procedures.Select)
        Me.txtCheckListDescription.RefFieldName = CType(0, NortaNix.SU.Fields)
        Me.txtCheckListDescription.RepeatBar = Nothing
        Me.txtCheckListDescription.Required = True
        Me.txtCheckListDescription.SasForm = Me
        Me.txtCheckListDescription.SearchColumnFilters = Nothing
        Me.txtCheckListDescription.SearchColumnSorts = Nothing
        Me.txtCheckListDescription.SearchDataRow = Nothing
        Me.txtCheckListDescription.SearchImage = CType(10, JalnoRen.SasControls.SearchImages)
        Me.txtCheckListDescription.SearchKeyFieldName = CType(0, NortaNix.SU.Fields)
        Me.txtCheckListDescription.SearchRefFieldName = CType(0, NortaNix.SU.Fields)
        Me.txtCheckListDescription.SearchSettingsSaved = False
        Me.txtCheckListDescription.SearchTextFieldName = CType(0, NortaNix.SU.Fields)
        Me.txtCheckListDescription.Size = New System.Drawing.Size(409, 22)
        Me.txtCheckListDescription.SuDataControl = Me.dcMainDataControl
        Me.txtCheckListDescription.TabIndex = 1
        Me.txtCheckListDescription.TextBoxLocation = New System.Drawing.Point(115, 0)
        Me.txtCheckListDescription.TextBoxModified = False
        Me.txtCheckListDescription.TextBoxText = ""
        Me.txtCheckListDescription.TextFieldName = CType(0, NortaNix.SU.Fields)
        Me.txtCheckListDescription.TextSelectionLength = 0
        Me.txtCheckListDescription.TextSelectionStart = 0
        Me.txtCheckListDescription.ToolTipManager = Nothing
        Me.txtCheckListDescription.ValidationInformation = Nothing
        Me.txtCheckListDescription.ValidationMask = ""
        Me.txtCheckListDescription.ValidationMessageError = ""
        Me.txtCheckListDescription.ValidationMessageReference = ""
        Me.txtCheckListDescription.ValidationMessageWarning = ""
        Me.txtCheckListDescription.ValidCode = CType(0, JalnoRen.SasControls.ValidationCodes)
        Me.txtCheckListDescription.ValueMember = ""
        '
        'txtCheckListID
        '
        Me.txtCheckListID.AdditionalSelectInfo = CType(0, NortaNix.SU.AdditionalSelectInfo)
        Me.txtCheckListID.AllowColMoving = CType(0, Infragistics.Win.UltraWinGrid.AllowColMoving)
        Me.txtCheckListID.AllowRowFiltering = CType(1, Infragistics.Win.DefaultableBoolean)
        Me.txtCheckListID.BeforeEdit = ""
        Me.txtCheckListID.BeforeEdit2 = ""
        Me.txtCheckListID.BusLayer = Nothing
        Me.txtCheckListID.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCheckListID.CommandParameters = Nothing
        Me.txtCheckListID.DataFieldName = CType(444, NortaNix.SU.Fields)
        Me.txtCheckListID.DataGroup = ""
        Me.txtCheckListID.DataTableName = CType(128, NortaNix.SU.Tables)
        Me.txtCheckListID.DefaultText = ""
        Me.txtCheckListID.DisplayMember = ""
        Me.txtCheckListID.EditType = CType(8, JalnoRen.SasControls.EditTypes)
        Me.txtCheckListID.FieldSequence = CType(0, Short)
        Me.txtCheckListID.HideSelection = False
        Me.txtCheckListID.IDColumn = True
        Me.txtCheckListID.Increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtCheckListID.KeyFieldName = CType(0, NortaNix.SU.Fields)
        Me.txtCheckListID.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCheckListID.LabelText = "Checklist ID"
        Me.txtCheckListID.Location = New System.Drawing.Point(21, 15)
        Me.txtCheckListID.Maximum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtCheckListID.MaxLength = 10
        Me.txtCheckListID.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtCheckListID.Name = "txtCheckListID"
        Me.txtCheckListID.OriginalText = ""
        Me.txtCheckListID.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtCheckListID.PreviousText = ""
        Me.txtCheckListID.PrimaryKeyValue = resources.GetObject("txtCheckListID.PrimaryKeyValue")
        Me.txtCheckListID.ProcedureLookup = CType(0, NortaNix.SU.Procedures.LookUp)
        Me.txtCheckListID.ProcedureSearch = CType(0, NortaNix.SU.Procedures.Search)
        Me.txtCheckListID.ProcedureSelect = CType(0, NortaNix.SU.Procedures.Select)
        Me.txtCheckListID.RefFieldName = CType(0, NortaNix.SU.Fields)
        Me.txtCheckListID.RepeatBar = Nothing
        Me.txtCheckListID.SasForm = Me
        Me.txtCheckListID.SearchColumnFilters = Nothing
        Me.txtCheckListID.SearchColumnSorts = Nothing
        Me.txtCheckListID.SearchDataRow = Nothing
        Me.txtCheckListID.SearchImage = CType(1, JalnoRen.SasControls.SearchImages)
        Me.txtCheckListID.SearchKeyFieldName = CType(0, NortaNix.SU.Fields)
        Me.txtCheckListID.SearchPerform = False
        Me.txtCheckListID.SearchRefFieldName = CType(0, NortaNix.SU.Fields)
        Me.txtCheckListID.SearchSettingsSaved = False
        Me.txtCheckListID.SearchTextFieldName = CType(0, NortaNix.SU.Fields)
        Me.txtCheckListID.Size = New System.Drawing.Size(297, 24)
        Me.txtCheckListID.SuDataControl = Me.dcMainDataControl
        Me.txtCheckListID.TabIndex = 0
        Me.txtCheckListID.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCheckListID.TextBoxLocation = New System.Drawing.Point(115, 0)
        Me.txtCheckListID.TextBoxModified = False
        Me.txtCheckListID.TextBoxText = ""
        Me.txtCheckListID.TextFieldName = CType(0, NortaNix.SU.Fields)
        Me.txtCheckListID.TextSelectionLength = 0
        Me.txtCheckListID.TextSelectionStart = 0
        Me.txtCheckListID.ToolTipManager = Nothing
        Me.txtCheckListID.ValidationInformation = Nothing
        Me.txtCheckListID.ValidationMask = ""
        Me.txtCheckListID.ValidationMessageError = ""
        Me.txtCheckListID.ValidationMessageReference = ""
        Me.txtCheckListID.ValidationMessageWarning = ""
        Me.txtCheckListID.ValidCode = CType(0, JalnoRen.SasControls.ValidationCodes)
        Me.txtCheckListID.WordWrap = False
        '
        'frmHrCheckLists
        '
        Me.BusLayer = dcHR
        Me.ClientSize = New System.Drawing.Size(536, 349)
        Me.Controls.Add(Me.panInner)
        Me.DescriptionFieldName = CType(443, NortaNix.SU.Fields)
        Me.IdFieldName = CType(444, NortaNix.SU.Fields)
        Me.KeyFieldName = CType(447, NortaNix.SU.Fields)
        Me.Name = "frmHrCheckLists"
        Me.PrintableGrid = Me.grdCheckListTasks
        Me.ProcedureSearch = CType(210, NortaNix.SU.Procedures.Search)
        Me.ProcedureSelect = CType(265, NortaNix.SU.Procedures.Select)
        Me.SearchCaption = "Checklists Search"
        Me.ShowPrintGrid = True
        Me.Text = "Checklists"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.panInner.ResumeLayout(False)
        CType(Me.grdCheckListTasks, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents grdCheckListTasks As JalnoRen.SasControls.SuGrid
    Friend WithEvents txtCheckListDescription As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtCheckListID As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents chkActive As JalnoRen.SasControls.SuCheckBox
End Class
