Imports JalnoRen.SasControls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFaOwners
    Inherits frmFaMaint
    'Windows Form Designer generated code

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'Windows Form Designer requires the following procedure
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents txtOwnerDescription As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtOwnerID As JalnoRen.SasControls.SuComboEntry

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim mainBusLayer As JalnoRen.Business.FixedAssets = New JalnoRen.Business.FixedAssets
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFaOwners))
        Me.panInner = New System.Windows.Forms.Panel
        Me.txtOwnerDescription = New JalnoRen.SasControls.SUEntry
        Me.txtOwnerID = New JalnoRen.SasControls.SuComboEntry
        Me.panInner.SuspendLayout()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.BusLayer = mainBusLayer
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
        Me.panInner.Controls.Add(Me.txtOwnerDescription)
        Me.panInner.Controls.Add(Me.txtOwnerID)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 54)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(458, 89)
        Me.panInner.TabIndex = 15
        '
        'txtOwnerDescription
        '
        Me.txtOwnerDescription.AdditionalSelectInfo = CType(NortaNix.SU.AdditionalSelectInfo.None, NortaNix.SU.AdditionalSelectInfo)
        Me.txtOwnerDescription.BeforeEdit = ""
        Me.txtOwnerDescription.BeforeEdit2 = ""
        Me.txtOwnerDescription.BusLayer = Nothing
        Me.txtOwnerDescription.CommandParameters = Nothing
        Me.txtOwnerDescription.DataFieldName = NortaNix.SU.Fields.OwnerDescription
        Me.txtOwnerDescription.DataGroup = ""
        Me.txtOwnerDescription.DataTableName = NortaNix.SU.Tables.FaOwners
        Me.txtOwnerDescription.DefaultText = ""
        Me.txtOwnerDescription.DisplayMember = ""
        Me.txtOwnerDescription.FieldSequence = CType(0, Short)
        Me.txtOwnerDescription.Increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtOwnerDescription.KeyFieldName = NortaNix.SU.Fields.NotSet
        Me.txtOwnerDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtOwnerDescription.LabelText = "Owner Description"
        Me.txtOwnerDescription.Location = New System.Drawing.Point(8, 38)
        Me.txtOwnerDescription.Maximum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtOwnerDescription.MaxLength = 40
        Me.txtOwnerDescription.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtOwnerDescription.Name = "txtOwnerDescription"
        Me.txtOwnerDescription.OriginalText = ""
        Me.txtOwnerDescription.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtOwnerDescription.PreviousText = ""
        Me.txtOwnerDescription.PrimaryKeyValue = CType(resources.GetObject("txtOwnerDescription.PrimaryKeyValue"), Object)
        Me.txtOwnerDescription.ProcedureLookup = CType(0, NortaNix.SU.Procedures.LookUp)
        Me.txtOwnerDescription.ProcedureSearch = CType(0, NortaNix.SU.Procedures.Search)
        Me.txtOwnerDescription.ProcedureSelect = CType(0, NortaNix.SU.Procedures.Select)
        Me.txtOwnerDescription.RefFieldName = CType(0, NortaNix.SU.Fields)
        Me.txtOwnerDescription.RepeatBar = Nothing
        Me.txtOwnerDescription.Required = True
        Me.txtOwnerDescription.SasForm = Me
        Me.txtOwnerDescription.SearchColumnFilters = Nothing
        Me.txtOwnerDescription.SearchColumnSorts = Nothing
        Me.txtOwnerDescription.SearchDataRow = Nothing
        Me.txtOwnerDescription.SearchImage = JalnoRen.SasControls.SearchImages.MagnifyingGlass
        Me.txtOwnerDescription.SearchKeyFieldName = NortaNix.SU.Fields.NotSet
        Me.txtOwnerDescription.SearchRefFieldName = NortaNix.SU.Fields.NotSet
        Me.txtOwnerDescription.SearchSettingsSaved = False
        Me.txtOwnerDescription.SearchTextFieldName = NortaNix.SU.Fields.NotSet
        Me.txtOwnerDescription.Size = New System.Drawing.Size(439, 22)
        Me.txtOwnerDescription.SuDataControl = Me.dcMainDataControl
        Me.txtOwnerDescription.TabIndex = 1
        Me.txtOwnerDescription.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtOwnerDescription.TextBoxModified = False
        Me.txtOwnerDescription.TextBoxText = ""
        Me.txtOwnerDescription.TextFieldName = NortaNix.SU.Fields.NotSet
        Me.txtOwnerDescription.TextSelectionLength = 0
        Me.txtOwnerDescription.TextSelectionStart = 0
        Me.txtOwnerDescription.ToolTipManager = Nothing
        Me.txtOwnerDescription.ValidationInformation = Nothing
        Me.txtOwnerDescription.ValidationMask = ""
        Me.txtOwnerDescription.ValidationMessageError = ""
        Me.txtOwnerDescription.ValidationMessageReference = ""
        Me.txtOwnerDescription.ValidationMessageWarning = ""
        Me.txtOwnerDescription.ValidCode = Nothing
        Me.txtOwnerDescription.ValueMember = ""
        '
        'txtOwnerID
        '
        Me.txtOwnerID.AdditionalSelectInfo = CType(NortaNix.SU.AdditionalSelectInfo.None, NortaNix.SU.AdditionalSelectInfo)
        Me.txtOwnerID.BeforeEdit = ""
        Me.txtOwnerID.BeforeEdit2 = ""
        Me.txtOwnerID.BusLayer = Nothing
        Me.txtOwnerID.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtOwnerID.CommandParameters = Nothing
        Me.txtOwnerID.DataFieldName = NortaNix.SU.Fields.OwnerID
        Me.txtOwnerID.DataGroup = ""
        Me.txtOwnerID.DataTableName = NortaNix.SU.Tables.FaOwners
        Me.txtOwnerID.DefaultText = ""
        Me.txtOwnerID.DisplayMember = ""
        Me.txtOwnerID.EditType = CType(JalnoRen.SasControls.EditTypes.SuComboEntry, JalnoRen.SasControls.EditTypes)
        Me.txtOwnerID.FieldSequence = CType(0, Short)
        Me.txtOwnerID.IDColumn = True
        Me.txtOwnerID.Increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtOwnerID.KeyFieldName = NortaNix.SU.Fields.NotSet
        Me.txtOwnerID.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtOwnerID.LabelText = "Owner ID"
        Me.txtOwnerID.Location = New System.Drawing.Point(8, 14)
        Me.txtOwnerID.Maximum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtOwnerID.MaxLength = 10
        Me.txtOwnerID.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtOwnerID.Name = "txtOwnerID"
        Me.txtOwnerID.OriginalText = ""
        Me.txtOwnerID.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtOwnerID.PreviousText = ""
        Me.txtOwnerID.PrimaryKeyValue = CType(resources.GetObject("txtOwnerID.PrimaryKeyValue"), Object)
        Me.txtOwnerID.ProcedureLookup = CType(0, NortaNix.SU.Procedures.LookUp)
        Me.txtOwnerID.ProcedureSearch = CType(0, NortaNix.SU.Procedures.Search)
        Me.txtOwnerID.ProcedureSelect = CType(0, NortaNix.SU.Procedures.Select)
        Me.txtOwnerID.RefFieldName = CType(0, NortaNix.SU.Fields)
        Me.txtOwnerID.RepeatBar = Nothing
        Me.txtOwnerID.SasForm = Me
        Me.txtOwnerID.SearchColumnFilters = Nothing
        Me.txtOwnerID.SearchColumnSorts = Nothing
        Me.txtOwnerID.SearchDataRow = Nothing
        Me.txtOwnerID.SearchImage = JalnoRen.SasControls.SearchImages.Binoculars
        Me.txtOwnerID.SearchKeyFieldName = NortaNix.SU.Fields.NotSet
        Me.txtOwnerID.SearchPerform = False
        Me.txtOwnerID.SearchRefFieldName = NortaNix.SU.Fields.NotSet
        Me.txtOwnerID.SearchSettingsSaved = False
        Me.txtOwnerID.SearchTextFieldName = NortaNix.SU.Fields.NotSet
        Me.txtOwnerID.Size = New System.Drawing.Size(322, 24)
        Me.txtOwnerID.SuDataControl = Me.dcMainDataControl
        Me.txtOwnerID.TabIndex = 0
        Me.txtOwnerID.TextBoxLocation = New System.Drawing.Point(140, 0)
        Me.txtOwnerID.TextBoxModified = False
        Me.txtOwnerID.TextBoxText = ""
        Me.txtOwnerID.TextFieldName = NortaNix.SU.Fields.NotSet
        Me.txtOwnerID.TextSelectionLength = 0
        Me.txtOwnerID.TextSelectionStart = 0
        Me.txtOwnerID.ToolTipManager = Nothing
        Me.txtOwnerID.ValidationInformation = Nothing
        Me.txtOwnerID.ValidationMask = ""
        Me.txtOwnerID.ValidationMessageError = ""
        Me.txtOwnerID.ValidationMessageReference = ""
        Me.txtOwnerID.ValidationMessageWarning = ""
        Me.txtOwnerID.ValidCode = Nothing
        Me.txtOwnerID.ValueMember = ""
        '
        'frmFaOwners
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BusLayer = mainBusLayer
        Me.ClientSize = New System.Drawing.Size(458, 191)
        Me.Controls.Add(Me.panInner)
        Me.IdFieldName = NortaNix.SU.Fields.OwnerID
        Me.KeyFieldName = NortaNix.SU.Fields.OwnerIdDescription
        Me.Name = "frmFaOwners"
        Me.ProcedureSearch = NortaNix.SU.Procedures.FaOwnersSearch
        Me.ProcedureSelect = NortaNix.SU.Procedures.FaOwnersSelectList
        Me.SearchCaption = "Owner Search"
        Me.Text = "Owners"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.panInner.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
