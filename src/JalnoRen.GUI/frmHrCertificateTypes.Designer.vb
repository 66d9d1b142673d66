<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHrCertificateTypes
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
        Dim HumanResources1 As JalnoRen.Business.HumanResources = New JalnoRen.Business.HumanResources
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHrCertificateTypes))
        Dim HumanResources2 As JalnoRen.Business.HumanResources = New JalnoRen.Business.HumanResources
        Me.panInner = New System.Windows.Forms.Panel
        Me.txtCertificateTypeDescription = New JalnoRen.SasControls.SUEntry
        Me.txtCertificateTypeID = New JalnoRen.SasControls.SuComboEntry
        Me.panInner.SuspendLayout()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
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
        Me.panInner.Controls.Add(Me.txtCertificateTypeDescription)
        Me.panInner.Controls.Add(Me.txtCertificateTypeID)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 52)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(484, 98)
        Me.panInner.TabIndex = 20
        '
        'txtCertificateTypeDescription
        '
        Me.txtCertificateTypeDescription.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.NoneSelected
        Me.txtCertificateTypeDescription.BeforeEdit = ""
        Me.txtCertificateTypeDescription.BeforeEdit2 = ""
        Me.txtCertificateTypeDescription.BusLayer = Nothing
        Me.txtCertificateTypeDescription.CommandParameters = Nothing
        Me.txtCertificateTypeDescription.DataFieldName = NortaNix.SU.Fields.CertificateTypeDescription
        Me.txtCertificateTypeDescription.DataGroup = ""
        Me.txtCertificateTypeDescription.DataTableName = NortaNix.SU.Tables.CertificateType
        Me.txtCertificateTypeDescription.DefaultText = ""
        Me.txtCertificateTypeDescription.DisplayMember = ""
        Me.txtCertificateTypeDescription.FieldSequence = CType(1, Short)
        Me.txtCertificateTypeDescription.Increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtCertificateTypeDescription.KeyFieldName = NortaNix.SU.Fields.None
        Me.txtCertificateTypeDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCertificateTypeDescription.LabelText = "Certificate Type Description"
        Me.txtCertificateTypeDescription.Location = New System.Drawing.Point(21, 49)
        Me.txtCertificateTypeDescription.Maximum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtCertificateTypeDescription.MaxLength = 40
        Me.txtCertificateTypeDescription.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtCertificateTypeDescription.Name = "txtCertificateTypeDescription"
        Me.txtCertificateTypeDescription.OriginalText = ""
        Me.txtCertificateTypeDescription.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtCertificateTypeDescription.PreviousText = ""
        Me.txtCertificateTypeDescription.PrimaryKeyValue = resources.GetObject("txtCertificateTypeDescription.PrimaryKeyValue")
        Me.txtCertificateTypeDescription.ProcedureLookup = NortaNix.SU.Procedures.LookUp.None
        Me.txtCertificateTypeDescription.ProcedureSearch = NortaNix.SU.Procedures.Search.None
        Me.txtCertificateTypeDescription.ProcedureSelect = NortaNix.SU.Procedures.Select.None
        Me.txtCertificateTypeDescription.RefFieldName = NortaNix.SU.Fields.None
        Me.txtCertificateTypeDescription.RepeatBar = Nothing
        Me.txtCertificateTypeDescription.Required = True
        Me.txtCertificateTypeDescription.SasForm = Me
        Me.txtCertificateTypeDescription.SearchColumnFilters = Nothing
        Me.txtCertificateTypeDescription.SearchColumnSorts = Nothing
        Me.txtCertificateTypeDescription.SearchDataRow = Nothing
        Me.txtCertificateTypeDescription.SearchImage = JalnoRen.SasControls.SearchImages.SearchBar
        Me.txtCertificateTypeDescription.SearchKeyFieldName = NortaNix.SU.Fields.None
        Me.txtCertificateTypeDescription.SearchRefFieldName = NortaNix.SU.Fields.None
        Me.txtCertificateTypeDescription.SearchSettingsSaved = False
        Me.txtCertificateTypeDescription.SearchTextFieldName = NortaNix.SU.Fields.None
        Me.txtCertificateTypeDescription.Size = New System.Drawing.Size(439, 22)
        Me.txtCertificateTypeDescription.SuDataControl = Me.dcMainDataControl
        Me.txtCertificateTypeDescription.TabIndex = 1
        Me.txtCertificateTypeDescription.TextBoxLocation = New System.Drawing.Point(145, 0)
        Me.txtCertificateTypeDescription.TextBoxModified = False
        Me.txtCertificateTypeDescription.TextBoxText = ""
        Me.txtCertificateTypeDescription.TextFieldName = NortaNix.SU.Fields.None
        Me.txtCertificateTypeDescription.TextSelectionLength = 0
        Me.txtCertificateTypeDescription.TextSelectionStart = 0
        Me.txtCertificateTypeDescription.ValidationInformation = Nothing
        Me.txtCertificateTypeDescription.ValidationMask = ""
        Me.txtCertificateTypeDescription.ValidationMessageError = ""
        Me.txtCertificateTypeDescription.ValidationMessageReference = ""
        Me.txtCertificateTypeDescription.ValidationMessageWarning = ""
        Me.txtCertificateTypeDescription.ValidCode = JalnoRen.SasControls.ValidationCodes.NotValidated
        Me.txtCertificateTypeDescription.ValueMember = ""
        '
        'txtCertificateTypeID
        '
        Me.txtCertificateTypeID.AdditionalSelectInfo = NortaNix.SU.AdditionalSelectInfo.NoneSelected
        Me.txtCertificateTypeID.AllowColMoving = Infragistics.Win.UltraWinGrid.AllowColMoving.[Default]
        Me.txtCertificateTypeID.AllowRowFiltering = Infragistics.Win.DefaultableBoolean.[True]
        Me.txtCertificateTypeID.BeforeEdit = ""
        Me.txtCertificateTypeID.BeforeEdit2 = ""
        Me.txtCertificateTypeID.BusLayer = Nothing
        Me.txtCertificateTypeID.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCertificateTypeID.CommandParameters = Nothing
        Me.txtCertificateTypeID.DataFieldName = NortaNix.SU.Fields.CertificateTypeID
        Me.txtCertificateTypeID.DataGroup = ""
        Me.txtCertificateTypeID.DataTableName = NortaNix.SU.Tables.CertificateType
        Me.txtCertificateTypeID.DefaultText = ""
        Me.txtCertificateTypeID.DisplayMember = ""
        Me.txtCertificateTypeID.EditType = JalnoRen.SasControls.EditTypes.Text
        Me.txtCertificateTypeID.FieldSequence = CType(0, Short)
        Me.txtCertificateTypeID.HideSelection = False
        Me.txtCertificateTypeID.IDColumn = True
        Me.txtCertificateTypeID.Increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtCertificateTypeID.KeyFieldName = NortaNix.SU.Fields.None
        Me.txtCertificateTypeID.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCertificateTypeID.LabelText = "Certificate Type ID"
        Me.txtCertificateTypeID.Location = New System.Drawing.Point(21, 25)
        Me.txtCertificateTypeID.Maximum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtCertificateTypeID.MaxLength = 10
        Me.txtCertificateTypeID.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtCertificateTypeID.Name = "txtCertificateTypeID"
        Me.txtCertificateTypeID.OriginalText = ""
        Me.txtCertificateTypeID.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtCertificateTypeID.PreviousText = ""
        Me.txtCertificateTypeID.PrimaryKeyValue = resources.GetObject("txtCertificateTypeID.PrimaryKeyValue")
        Me.txtCertificateTypeID.ProcedureLookup = NortaNix.SU.Procedures.LookUp.None
        Me.txtCertificateTypeID.ProcedureSearch = NortaNix.SU.Procedures.Search.None
        Me.txtCertificateTypeID.ProcedureSelect = NortaNix.SU.Procedures.Select.None
        Me.txtCertificateTypeID.RefFieldName = NortaNix.SU.Fields.None
        Me.txtCertificateTypeID.RepeatBar = Nothing
        Me.txtCertificateTypeID.SasForm = Me
        Me.txtCertificateTypeID.SearchColumnFilters = Nothing
        Me.txtCertificateTypeID.SearchColumnSorts = Nothing
        Me.txtCertificateTypeID.SearchDataRow = Nothing
        Me.txtCertificateTypeID.SearchImage = JalnoRen.SasControls.SearchImages.Grid
        Me.txtCertificateTypeID.SearchKeyFieldName = NortaNix.SU.Fields.None
        Me.txtCertificateTypeID.SearchPerform = False
        Me.txtCertificateTypeID.SearchRefFieldName = NortaNix.SU.Fields.None
        Me.txtCertificateTypeID.SearchSettingsSaved = False
        Me.txtCertificateTypeID.SearchTextFieldName = NortaNix.SU.Fields.None
        Me.txtCertificateTypeID.SuDataControl = Me.dcMainDataControl
        Me.txtCertificateTypeID.TabIndex = 0
        Me.txtCertificateTypeID.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCertificateTypeID.TextBoxLocation = New System.Drawing.Point(145, 0)
        Me.txtCertificateTypeID.TextBoxModified = False
        Me.txtCertificateTypeID.TextBoxText = ""
        Me.txtCertificateTypeID.TextFieldName = NortaNix.SU.Fields.None
        Me.txtCertificateTypeID.TextSelectionLength = 0
        Me.txtCertificateTypeID.TextSelectionStart = 0
        Me.txtCertificateTypeID.ValidationInformation = Nothing
        Me.txtCertificateTypeID.ValidationMask = ""
        Me.txtCertificateTypeID.ValidationMessageError = ""
        Me.txtCertificateTypeID.ValidationMessageReference = ""
        Me.txtCertificateTypeID.ValidationMessageWarning = ""
        Me.txtCertificateTypeID.ValidCode = JalnoRen.SasControls.ValidationCodes.NotValidated
        Me.txtCertificateTypeID.ValueMember = ""
        Me.txtCertificateTypeID.WordWrap = False
        '
        'frmHrCertificateTypes
        '
        Me.BusLayer = HumanResources2
        Me.ClientSize = New System.Drawing.Size(484, 196)
        Me.Controls.Add(Me.panInner)
        Me.DescriptionFieldName = NortaNix.SU.Fields.CertificateTypeDescription
        Me.IdFieldName = NortaNix.SU.Fields.CertificateTypeID
        Me.KeyFieldName = NortaNix.SU.Fields.CertificateTypeKey
        Me.Name = "frmHrCertificateTypes"
        Me.ProcedureSearch = NortaNix.SU.Procedures.Search.SearchCertificateType
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.SelectCertificateType
        Me.SearchCaption = "Certificate Types Search"
        Me.Text = "Certificate Types"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.panInner.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents txtCertificateTypeDescription As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtCertificateTypeID As JalnoRen.SasControls.SuComboEntry
End Class
