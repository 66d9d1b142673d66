<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<System.CLSCompliant(False)> _
Partial Class frmFaDepartments
    Inherits JalnoRen.GUI.frmFaMaint

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents txtDepartmentDescription As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtDepartmentID As JalnoRen.SasControls.SuComboEntry

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim FixedAssets1 As JalnoRen.Business.FixedAssets = New JalnoRen.Business.FixedAssets
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFaDepartments))
        Me.panInner = New System.Windows.Forms.Panel
        Me.txtDepartmentDescription = New JalnoRen.SasControls.SUEntry
        Me.txtDepartmentID = New JalnoRen.SasControls.SuComboEntry
        Me.panInner.SuspendLayout()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.BusLayer = FixedAssets1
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
        Me.panInner.Controls.Add(Me.txtDepartmentDescription)
        Me.panInner.Controls.Add(Me.txtDepartmentID)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 54)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(464, 83)
        Me.panInner.TabIndex = 13
        '
        'txtDepartmentDescription
        '
        Me.txtDepartmentDescription.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.None
        Me.txtDepartmentDescription.BeforeEdit = ""
        Me.txtDepartmentDescription.BeforeEdit2 = ""
        Me.txtDepartmentDescription.BusLayer = Nothing
        Me.txtDepartmentDescription.CommandParameters = Nothing
        Me.txtDepartmentDescription.DataFieldName = NortaNix.SU.Fields.FaDepartment_Description
        Me.txtDepartmentDescription.DataGroup = ""
        Me.txtDepartmentDescription.DataTableName = NortaNix.SU.Tables.FaDepartments
        Me.txtDepartmentDescription.DefaultText = ""
        Me.txtDepartmentDescription.DisplayMember = ""
        Me.txtDepartmentDescription.FieldSequence = CType(0, Short)
        Me.txtDepartmentDescription.Increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtDepartmentDescription.KeyFieldName = NortaNix.SU.Fields.None
        Me.txtDepartmentDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDepartmentDescription.LabelText = "Department Description"
        Me.txtDepartmentDescription.Location = New System.Drawing.Point(8, 38)
        Me.txtDepartmentDescription.Maximum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtDepartmentDescription.MaxLength = 40
        Me.txtDepartmentDescription.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtDepartmentDescription.Name = "txtDepartmentDescription"
        Me.txtDepartmentDescription.OriginalText = ""
        Me.txtDepartmentDescription.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtDepartmentDescription.PreviousText = ""
        Me.txtDepartmentDescription.PrimaryKeyValue = CType(resources.GetObject("txtDepartmentDescription.PrimaryKeyValue"), Object)
        Me.txtDepartmentDescription.ProcedureLookup = NortaNix.SU.Procedures.LookUp.None
        Me.txtDepartmentDescription.ProcedureSearch = NortaNix.SU.Procedures.Search.None
        Me.txtDepartmentDescription.ProcedureSelect = NortaNix.SU.Procedures.[Select].None
        Me.txtDepartmentDescription.RefFieldName = NortaNix.SU.Fields.None
        Me.txtDepartmentDescription.RepeatBar = Nothing
        Me.txtDepartmentDescription.Required = True
        Me.txtDepartmentDescription.SasForm = Me
        Me.txtDepartmentDescription.SearchColumnFilters = Nothing
        Me.txtDepartmentDescription.SearchColumnSorts = Nothing
        Me.txtDepartmentDescription.SearchDataRow = Nothing
        Me.txtDepartmentDescription.SearchImage = JalnoRen.SasControls.SearchImages.Edit
        Me.txtDepartmentDescription.SearchKeyFieldName = NortaNix.SU.Fields.None
        Me.txtDepartmentDescription.SearchRefFieldName = NortaNix.SU.Fields.None
        Me.txtDepartmentDescription.SearchSettingsSaved = False
        Me.txtDepartmentDescription.SearchTextFieldName = NortaNix.SU.Fields.None
        Me.txtDepartmentDescription.Size = New System.Drawing.Size(439, 22)
        Me.txtDepartmentDescription.SuDataControl = Me.dcMainDataControl
        Me.txtDepartmentDescription.TabIndex = 1
        Me.txtDepartmentDescription.TextBoxLocation = New System.Drawing.Point(145, 0)
        Me.txtDepartmentDescription.TextBoxModified = False
        Me.txtDepartmentDescription.TextBoxText = ""
        Me.txtDepartmentDescription.TextFieldName = NortaNix.SU.Fields.None
        Me.txtDepartmentDescription.TextSelectionLength = 0
        Me.txtDepartmentDescription.TextSelectionStart = 0
        Me.txtDepartmentDescription.ToolTipManager = Nothing
        Me.txtDepartmentDescription.ValidationInformation = Nothing
        Me.txtDepartmentDescription.ValidationMask = ""
        Me.txtDepartmentDescription.ValidationMessageError = ""
        Me.txtDepartmentDescription.ValidationMessageReference = ""
        Me.txtDepartmentDescription.ValidationMessageWarning = ""
        Me.txtDepartmentDescription.ValidCode = JalnoRen.SasControls.ValidationCodes.None
        Me.txtDepartmentDescription.ValueMember = ""
        '
        'txtDepartmentID
        '
        Me.txtDepartmentID.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.None
        Me.txtDepartmentID.BeforeEdit = ""
        Me.txtDepartmentID.BeforeEdit2 = ""
        Me.txtDepartmentID.BusLayer = Nothing
        Me.txtDepartmentID.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtDepartmentID.CommandParameters = Nothing
        Me.txtDepartmentID.DataFieldName = NortaNix.SU.Fields.FaDepartment_ID
        Me.txtDepartmentID.DataGroup = ""
        Me.txtDepartmentID.DataTableName = NortaNix.SU.Tables.FaDepartments
        Me.txtDepartmentID.DefaultText = ""
        Me.txtDepartmentID.DisplayMember = ""
        Me.txtDepartmentID.EditType = JalnoRen.SasControls.EditTypes.Searchable_ComboBox
        Me.txtDepartmentID.FieldSequence = CType(0, Short)
        Me.txtDepartmentID.IDColumn = True
        Me.txtDepartmentID.Increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtDepartmentID.KeyFieldName = NortaNix.SU.Fields.None
        Me.txtDepartmentID.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDepartmentID.LabelText = "Department ID"
        Me.txtDepartmentID.Location = New System.Drawing.Point(8, 14)
        Me.txtDepartmentID.Maximum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtDepartmentID.MaxLength = 10
        Me.txtDepartmentID.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtDepartmentID.Name = "txtDepartmentID"
        Me.txtDepartmentID.OriginalText = ""
        Me.txtDepartmentID.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtDepartmentID.PreviousText = ""
        Me.txtDepartmentID.PrimaryKeyValue = CType(resources.GetObject("txtDepartmentID.PrimaryKeyValue"), Object)
        Me.txtDepartmentID.ProcedureLookup = NortaNix.SU.Procedures.LookUp.None
        Me.txtDepartmentID.ProcedureSearch = NortaNix.SU.Procedures.Search.None
        Me.txtDepartmentID.ProcedureSelect = NortaNix.SU.Procedures.[Select].None
        Me.txtDepartmentID.RefFieldName = NortaNix.SU.Fields.None
        Me.txtDepartmentID.RepeatBar = Nothing
        Me.txtDepartmentID.SasForm = Me
        Me.txtDepartmentID.SearchColumnFilters = Nothing
        Me.txtDepartmentID.SearchColumnSorts = Nothing
        Me.txtDepartmentID.SearchDataRow = Nothing
        Me.txtDepartmentID.SearchImage = JalnoRen.SasControls.SearchImages.MagnifyingGlass
        Me.txtDepartmentID.SearchKeyFieldName = NortaNix.SU.Fields.None
        Me.txtDepartmentID.SearchPerform = False
        Me.txtDepartmentID.SearchRefFieldName = NortaNix.SU.Fields.None
        Me.txtDepartmentID.SearchSettingsSaved = False
        Me.txtDepartmentID.SearchTextFieldName = NortaNix.SU.Fields.None
        Me.txtDepartmentID.Size = New System.Drawing.Size(327, 24)
        Me.txtDepartmentID.SuDataControl = Me.dcMainDataControl
        Me.txtDepartmentID.TabIndex = 0
        Me.txtDepartmentID.TextBoxLocation = New System.Drawing.Point(145, 0)
        Me.txtDepartmentID.TextBoxModified = False
        Me.txtDepartmentID.TextBoxText = ""
        Me.txtDepartmentID.TextFieldName = NortaNix.SU.Fields.None
        Me.txtDepartmentID.TextSelectionLength = 0
        Me.txtDepartmentID.TextSelectionStart = 0
        Me.txtDepartmentID.ToolTipManager = Nothing
        Me.txtDepartmentID.ValidationInformation = Nothing
        Me.txtDepartmentID.ValidationMask = ""
        Me.txtDepartmentID.ValidationMessageError = ""
        Me.txtDepartmentID.ValidationMessageReference = ""
        Me.txtDepartmentID.ValidationMessageWarning = ""
        Me.txtDepartmentID.ValidCode = JalnoRen.SasControls.ValidationCodes.None
        Me.txtDepartmentID.ValueMember = ""
        '
        'frmFaDepartments
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BusLayer = FixedAssets1
        Me.ClientSize = New System.Drawing.Size(464, 185)
        Me.Controls.Add(Me.panInner)
        Me.IdFieldName = NortaNix.SU.Fields.FaDepartment_ID
        Me.KeyFieldName = NortaNix.SU.Fields.FaDepartment_Name
        Me.Name = "frmFaDepartments"
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.FaDepartments_Search
        Me.ProcedureSelect = NortaNix.SU.Procedures.[Select].FaDepartments_Select
        Me.SearchCaption = "Department Search"
        Me.Text = "Departments"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.panInner.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
