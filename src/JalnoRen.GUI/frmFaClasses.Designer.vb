<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<Global.System.CLSCompliant(False)> _
Partial Class frmFaClasses
    Inherits JalnoRen.GUI.frmFaMaint

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents txtClassDescription As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtClassID As JalnoRen.SasControls.SuComboEntry

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim FixedAssets1 As JalnoRen.Business.FixedAssets = New JalnoRen.Business.FixedAssets
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFaClasses))
        Me.panInner = New System.Windows.Forms.Panel
        Me.txtClassDescription = New JalnoRen.SasControls.SUEntry
        Me.txtClassID = New JalnoRen.SasControls.SuComboEntry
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
        Me.panInner.AutoScrollMinSize = New System.Drawing.Size(455, 85)
        Me.panInner.Controls.Add(Me.txtClassDescription)
        Me.panInner.Controls.Add(Me.txtClassID)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 54)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(458, 101)
        Me.panInner.TabIndex = 14
        '
        'txtClassDescription
        '
        Me.txtClassDescription.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.None
        Me.txtClassDescription.BeforeEdit = ""
        Me.txtClassDescription.BeforeEdit2 = ""
        Me.txtClassDescription.BusLayer = Nothing
        Me.txtClassDescription.CommandParameters = Nothing
        Me.txtClassDescription.DataFieldName = NortaNix.SU.Fields.fa_class_description
        Me.txtClassDescription.DataGroup = ""
        Me.txtClassDescription.DataTableName = NortaNix.SU.Tables.sas_fa_classes
        Me.txtClassDescription.DefaultText = ""
        Me.txtClassDescription.DisplayMember = ""
        Me.txtClassDescription.FieldSequence = CType(0, Short)
        Me.txtClassDescription.Increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtClassDescription.KeyFieldName = NortaNix.SU.Fields.Unknown
        Me.txtClassDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtClassDescription.LabelText = "Class Description"
        Me.txtClassDescription.Location = New System.Drawing.Point(8, 40)
        Me.txtClassDescription.Maximum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtClassDescription.MaxLength = 40
        Me.txtClassDescription.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtClassDescription.Name = "txtClassDescription"
        Me.txtClassDescription.OriginalText = ""
        Me.txtClassDescription.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtClassDescription.PreviousText = ""
        Me.txtClassDescription.PrimaryKeyValue = CType(resources.GetObject("txtClassDescription.PrimaryKeyValue"), Object)
        Me.txtClassDescription.ProcedureLookup = NortaNix.SU.Procedures.LookUp.None
        Me.txtClassDescription.ProcedureSearch = NortaNix.SU.Procedures.Search.None
        Me.txtClassDescription.ProcedureSelect = NortaNix.SU.Procedures.Select.None
        Me.txtClassDescription.RefFieldName = NortaNix.SU.Fields.Unknown
        Me.txtClassDescription.RepeatBar = Nothing
        Me.txtClassDescription.Required = True
        Me.txtClassDescription.SasForm = Me
        Me.txtClassDescription.SearchColumnFilters = Nothing
        Me.txtClassDescription.SearchColumnSorts = Nothing
        Me.txtClassDescription.SearchDataRow = Nothing
        Me.txtClassDescription.SearchImage = CType(10, JalnoRen.SasControls.SearchImages)
        Me.txtClassDescription.SearchKeyFieldName = NortaNix.SU.Fields.Unknown
        Me.txtClassDescription.SearchRefFieldName = NortaNix.SU.Fields.Unknown
        Me.txtClassDescription.SearchSettingsSaved = False
        Me.txtClassDescription.SearchTextFieldName = NortaNix.SU.Fields.Unknown
        Me.txtClassDescription.Size = New System.Drawing.Size(439, 22)
        Me.txtClassDescription.SuDataControl = Me.dcMainDataControl
        Me.txtClassDescription.TabIndex = 1
        Me.txtClassDescription.TextBoxLocation = New System.Drawing.Point(145, 0)
        Me.txtClassDescription.TextBoxModified = False
        Me.txtClassDescription.TextBoxText = ""
        Me.txtClassDescription.TextFieldName = NortaNix.SU.Fields.Unknown
        Me.txtClassDescription.TextSelectionLength = 0
        Me.txtClassDescription.TextSelectionStart = 0
        Me.txtClassDescription.ToolTipManager = Nothing
        Me.txtClassDescription.ValidationInformation = Nothing
        Me.txtClassDescription.ValidationMask = ""
        Me.txtClassDescription.ValidationMessageError = ""
        Me.txtClassDescription.ValidationMessageReference = ""
        Me.txtClassDescription.ValidationMessageWarning = ""
        Me.txtClassDescription.ValidCode = CType(0, JalnoRen.SasControls.ValidationCodes)
        Me.txtClassDescription.ValueMember = ""
        '
        'txtClassID
        '
        Me.txtClassID.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.None
        Me.txtClassID.AllowColMoving = Infragistics.Win.UltraWinGrid.AllowColMoving.[Default]
        Me.txtClassID.AllowRowFiltering = Infragistics.Win.DefaultableBoolean.[True]
        Me.txtClassID.BeforeEdit = ""
        Me.txtClassID.BeforeEdit2 = ""
        Me.txtClassID.BusLayer = Nothing
        Me.txtClassID.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtClassID.CommandParameters = Nothing
        Me.txtClassID.DataFieldName = NortaNix.SU.Fields.fa_class_id
        Me.txtClassID.DataGroup = ""
        Me.txtClassID.DataTableName = NortaNix.SU.Tables.sas_fa_classes
        Me.txtClassID.DefaultText = ""
        Me.txtClassID.DisplayMember = ""
        Me.txtClassID.EditType = JalnoRen.SasControls.EditTypes.String
        Me.txtClassID.FieldSequence = CType(0, Short)
        Me.txtClassID.HideSelection = False
        Me.txtClassID.IDColumn = True
        Me.txtClassID.Increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtClassID.KeyFieldName = NortaNix.SU.Fields.Unknown
        Me.txtClassID.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtClassID.LabelText = "Class ID"
        Me.txtClassID.Location = New System.Drawing.Point(8, 16)
        Me.txtClassID.Maximum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtClassID.MaxLength = 10
        Me.txtClassID.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtClassID.Name = "txtClassID"
        Me.txtClassID.OriginalText = ""
        Me.txtClassID.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtClassID.PreviousText = ""
        Me.txtClassID.PrimaryKeyValue = CType(resources.GetObject("txtClassID.PrimaryKeyValue"), Object)
        Me.txtClassID.ProcedureLookup = NortaNix.SU.Procedures.LookUp.None
        Me.txtClassID.ProcedureSearch = NortaNix.SU.Procedures.Search.None
        Me.txtClassID.ProcedureSelect = NortaNix.SU.Procedures.Select.None
        Me.txtClassID.RefFieldName = NortaNix.SU.Fields.Unknown
        Me.txtClassID.RepeatBar = Nothing
        Me.txtClassID.SasForm = Me
        Me.txtClassID.SearchColumnFilters = Nothing
        Me.txtClassID.SearchColumnSorts = Nothing
        Me.txtClassID.SearchDataRow = Nothing
        Me.txtClassID.SearchImage = CType(1, JalnoRen.SasControls.SearchImages)
        Me.txtClassID.SearchKeyFieldName = NortaNix.SU.Fields.Unknown
        Me.txtClassID.SearchPerform = False
        Me.txtClassID.SearchRefFieldName = NortaNix.SU.Fields.Unknown
        Me.txtClassID.SearchSettingsSaved = False
        Me.txtClassID.SearchTextFieldName = NortaNix.SU.Fields.Unknown
        Me.txtClassID.Size = New System.Drawing.Size(327, 24)
        Me.txtClassID.SuDataControl = Me.dcMainDataControl
        Me.txtClassID.TabIndex = 0
        Me.txtClassID.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtClassID.TextBoxLocation = New System.Drawing.Point(145, 0)
        Me.txtClassID.TextBoxModified = False
        Me.txtClassID.TextBoxText = ""
        Me.txtClassID.TextFieldName = NortaNix.SU.Fields.Unknown
        Me.txtClassID.TextSelectionLength = 0
        Me.txtClassID.TextSelectionStart = 0
        Me.txtClassID.ToolTipManager = Nothing
        Me.txtClassID.ValidationInformation = Nothing
        Me.txtClassID.ValidationMask = ""
        Me.txtClassID.ValidationMessageError = ""
        Me.txtClassID.ValidationMessageReference = ""
        Me.txtClassID.ValidationMessageWarning = ""
        Me.txtClassID.ValidCode = CType(0, JalnoRen.SasControls.ValidationCodes)
        Me.txtClassID.WordWrap = False
        '
        'frmFaClasses
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BusLayer = FixedAssets1
        Me.ClientSize = New System.Drawing.Size(458, 203)
        Me.Controls.Add(Me.panInner)
        Me.DescriptionFieldName = NortaNix.SU.Fields.fa_class_description
        Me.IdFieldName = NortaNix.SU.Fields.fa_class_id
        Me.KeyFieldName = NortaNix.SU.Fields.fa_class_key
        Me.Name = "frmFaClasses"
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.faLookupClasses
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.fa_classes
        Me.SearchCaption = "Class Search"
        Me.Text = "Classes"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.panInner.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
