<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<CLSCompliant(False)> _
Partial Class frmHrBenefitTypes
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHrBenefitTypes))
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.panInner = New System.Windows.Forms.Panel
        Me.chkActive = New JalnoRen.SasControls.SuCheckBox
        Me.txtBenefitTypeDescription = New JalnoRen.SasControls.SUEntry
        Me.txtBenefitTypeID = New JalnoRen.SasControls.SuComboEntry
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
        Me.panInner.Controls.Add(Me.chkActive)
        Me.panInner.Controls.Add(Me.txtBenefitTypeDescription)
        Me.panInner.Controls.Add(Me.txtBenefitTypeID)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 52)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(536, 116)
        Me.panInner.TabIndex = 26
        '
        'chkActive
        '
        Me.chkActive.AdditionalSelectInfo = CType(0, NortaNix.SU.AdditionalSelectInfo)
        Appearance1.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Me.chkActive.Appearance = Appearance1
        Me.chkActive.BusLayer = Nothing
        Me.chkActive.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkActive.DataFieldName = NortaNix.SU.Fields.bnty_Active
        Me.chkActive.DataGroup = ""
        Me.chkActive.DataTableName = NortaNix.SU.Tables.BenefitTypes
        Me.chkActive.FieldSequence = CType(1, Short)
        Me.chkActive.Location = New System.Drawing.Point(370, 19)
        Me.chkActive.Modified = False
        Me.chkActive.Name = "chkActive"
        Me.chkActive.OriginalChecked = False
        Me.chkActive.PreviousText = False
        Me.chkActive.SasForm = Nothing
        Me.chkActive.SearchDataView = Nothing
        Me.chkActive.Size = New System.Drawing.Size(61, 20)
        Me.chkActive.StringValue = ""
        Me.chkActive.SuDataControl = Me.dcMainDataControl
        Me.chkActive.TabIndex = 1
        Me.chkActive.Text = "Active"
        Me.chkActive.TextFieldName = CType(0, NortaNix.SU.Fields)
        Me.chkActive.ValidationInformation = Nothing
        Me.chkActive.ValidationMessageError = ""
        Me.chkActive.ValidationMessageWarning = ""
        Me.chkActive.ValidCode = CType(0, JalnoRen.SasControls.ValidationCodes)
        '
        'txtBenefitTypeDescription
        '
        Me.txtBenefitTypeDescription.AdditionalSelectInfo = CType(0, NortaNix.SU.AdditionalSelectInfo)
        Me.txtBenefitTypeDescription.BeforeEdit = ""
        Me.txtBenefitTypeDescription.BeforeEdit2 = ""
        Me.txtBenefitTypeDescription.BusLayer = Nothing
        Me.txtBenefitTypeDescription.CommandParameters = Nothing
        Me.txtBenefitTypeDescription.DataFieldName = NortaNix.SU.Fields.bnty_Description
        Me.txtBenefitTypeDescription.DataGroup = ""
        Me.txtBenefitTypeDescription.DataTableName = NortaNix.SU.Tables.BenefitTypes
        Me.txtBenefitTypeDescription.DefaultText = ""
        Me.txtBenefitTypeDescription.DisplayMember = ""
        Me.txtBenefitTypeDescription.FieldSequence = CType(2, Short)
        Me.txtBenefitTypeDescription.Increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtBenefitTypeDescription.KeyFieldName = CType(0, NortaNix.SU.Fields)
        Me.txtBenefitTypeDescription.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtBenefitTypeDescription.LabelText = "Benefit Type Description"
        Me.txtBenefitTypeDescription.Location = New System.Drawing.Point(12, 41)
        Me.txtBenefitTypeDescription.Maximum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtBenefitTypeDescription.MaxLength = 40
        Me.txtBenefitTypeDescription.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtBenefitTypeDescription.Name = "txtBenefitTypeDescription"
        Me.txtBenefitTypeDescription.OriginalText = ""
        Me.txtBenefitTypeDescription.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtBenefitTypeDescription.PreviousText = ""
        Me.txtBenefitTypeDescription.PrimaryKeyValue = CType(resources.GetObject("txtBenefitTypeDescription.PrimaryKeyValue"), Object)
        Me.txtBenefitTypeDescription.ProcedureLookup = CType(0, NortaNix.SU.Procedures.LookUp)
        Me.txtBenefitTypeDescription.ProcedureSearch = CType(0, NortaNix.SU.Procedures.Search)
        Me.txtBenefitTypeDescription.ProcedureSelect = CType(0, NortaNix.SU.Procedures.Select)
        Me.txtBenefitTypeDescription.RefFieldName = CType(0, NortaNix.SU.Fields)
        Me.txtBenefitTypeDescription.RepeatBar = Nothing
        Me.txtBenefitTypeDescription.Required = True
        Me.txtBenefitTypeDescription.SasForm = Me
        Me.txtBenefitTypeDescription.SearchColumnFilters = Nothing
        Me.txtBenefitTypeDescription.SearchColumnSorts = Nothing
        Me.txtBenefitTypeDescription.SearchDataRow = Nothing
        Me.txtBenefitTypeDescription.SearchImage = CType(10, JalnoRen.SasControls.SearchImages)
        Me.txtBenefitTypeDescription.SearchKeyFieldName = CType(0, NortaNix.SU.Fields)
        Me.txtBenefitTypeDescription.SearchRefFieldName = CType(0, NortaNix.SU.Fields)
        Me.txtBenefitTypeDescription.SearchSettingsSaved = False
        Me.txtBenefitTypeDescription.SearchTextFieldName = CType(0, NortaNix.SU.Fields)
        Me.txtBenefitTypeDescription.Size = New System.Drawing.Size(459, 22)
        Me.txtBenefitTypeDescription.SuDataControl = Me.dcMainDataControl
        Me.txtBenefitTypeDescription.TabIndex = 2
        Me.txtBenefitTypeDescription.TextBoxLocation = New System.Drawing.Point(165, 0)
        Me.txtBenefitTypeDescription.TextBoxModified = False
        Me.txtBenefitTypeDescription.TextBoxText = ""
        Me.txtBenefitTypeDescription.TextFieldName = CType(0, NortaNix.SU.Fields)
        Me.txtBenefitTypeDescription.TextSelectionLength = 0
        Me.txtBenefitTypeDescription.TextSelectionStart = 0
        Me.txtBenefitTypeDescription.ValidationInformation = Nothing
        Me.txtBenefitTypeDescription.ValidationMask = ""
        Me.txtBenefitTypeDescription.ValidationMessageError = ""
        Me.txtBenefitTypeDescription.ValidationMessageReference = ""
        Me.txtBenefitTypeDescription.ValidationMessageWarning = ""
        Me.txtBenefitTypeDescription.ValidCode = CType(0, JalnoRen.SasControls.ValidationCodes)
        Me.txtBenefitTypeDescription.ValueMember = ""
        '
        'txtBenefitTypeID
        '
        Me.txtBenefitTypeID.AdditionalSelectInfo = CType(0, NortaNix.SU.AdditionalSelectInfo)
        Me.txtBenefitTypeID.AllowColMoving = Infragistics.Win.UltraWinGrid.AllowColMoving.[Default]
        Me.txtBenefitTypeID.AllowRowFiltering = Infragistics.Win.DefaultableBoolean.[True]
        Me.txtBenefitTypeID.BeforeEdit = ""
        Me.txtBenefitTypeID.BeforeEdit2 = ""
        Me.txtBenefitTypeID.BusLayer = Nothing
        Me.txtBenefitTypeID.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtBenefitTypeID.CommandParameters = Nothing
        Me.txtBenefitTypeID.DataFieldName = NortaNix.SU.Fields.bnty_BenefitTypeID
        Me.txtBenefitTypeID.DataGroup = ""
        Me.txtBenefitTypeID.DataTableName = NortaNix.SU.Tables.BenefitTypes
        Me.txtBenefitTypeID.DefaultText = ""
        Me.txtBenefitTypeID.DisplayMember = ""
        Me.txtBenefitTypeID.EditType = CType(8, JalnoRen.SasControls.EditTypes)
        Me.txtBenefitTypeID.FieldSequence = CType(0, Short)
        Me.txtBenefitTypeID.HideSelection = False
        Me.txtBenefitTypeID.IDColumn = True
        Me.txtBenefitTypeID.Increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtBenefitTypeID.KeyFieldName = CType(0, NortaNix.SU.Fields)
        Me.txtBenefitTypeID.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtBenefitTypeID.LabelText = "Benefit Type ID"
        Me.txtBenefitTypeID.Location = New System.Drawing.Point(12, 17)
        Me.txtBenefitTypeID.Maximum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtBenefitTypeID.MaxLength = 10
        Me.txtBenefitTypeID.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtBenefitTypeID.Name = "txtBenefitTypeID"
        Me.txtBenefitTypeID.OriginalText = ""
        Me.txtBenefitTypeID.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtBenefitTypeID.PreviousText = ""
        Me.txtBenefitTypeID.PrimaryKeyValue = CType(resources.GetObject("txtBenefitTypeID.PrimaryKeyValue"), Object)
        Me.txtBenefitTypeID.ProcedureLookup = CType(0, NortaNix.SU.Procedures.LookUp)
        Me.txtBenefitTypeID.ProcedureSearch = CType(0, NortaNix.SU.Procedures.Search)
        Me.txtBenefitTypeID.ProcedureSelect = CType(0, NortaNix.SU.Procedures.Select)
        Me.txtBenefitTypeID.RefFieldName = CType(0, NortaNix.SU.Fields)
        Me.txtBenefitTypeID.RepeatBar = Nothing
        Me.txtBenefitTypeID.SasForm = Me
        Me.txtBenefitTypeID.SearchColumnFilters = Nothing
        Me.txtBenefitTypeID.SearchColumnSorts = Nothing
        Me.txtBenefitTypeID.SearchDataRow = Nothing
        Me.txtBenefitTypeID.SearchImage = CType(1, JalnoRen.SasControls.SearchImages)
        Me.txtBenefitTypeID.SearchKeyFieldName = CType(0, NortaNix.SU.Fields)
        Me.txtBenefitTypeID.SearchPerform = False
        Me.txtBenefitTypeID.SearchRefFieldName = CType(0, NortaNix.SU.Fields)
        Me.txtBenefitTypeID.SearchSettingsSaved = False
        Me.txtBenefitTypeID.SearchTextFieldName = CType(0, NortaNix.SU.Fields)
        Me.txtBenefitTypeID.Size = New System.Drawing.Size(347, 24)
        Me.txtBenefitTypeID.SuDataControl = Me.dcMainDataControl
        Me.txtBenefitTypeID.TabIndex = 0
        Me.txtBenefitTypeID.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBenefitTypeID.TextBoxLocation = New System.Drawing.Point(165, 0)
        Me.txtBenefitTypeID.TextBoxModified = False
        Me.txtBenefitTypeID.TextBoxText = ""
        Me.txtBenefitTypeID.TextFieldName = CType(0, NortaNix.SU.Fields)
        Me.txtBenefitTypeID.TextSelectionLength = 0
        Me.txtBenefitTypeID.TextSelectionStart = 0
        Me.txtBenefitTypeID.ValidationInformation = Nothing
        Me.txtBenefitTypeID.ValidationMask = ""
        Me.txtBenefitTypeID.ValidationMessageError = ""
        Me.txtBenefitTypeID.ValidationMessageReference = ""
        Me.txtBenefitTypeID.ValidationMessageWarning = ""
        Me.txtBenefitTypeID.ValidCode = CType(0, JalnoRen.SasControls.ValidationCodes)
        Me.txtBenefitTypeID.ValueMember = ""
        Me.txtBenefitTypeID.WordWrap = False
        '
        'frmHrBenefitTypes
        '
        Me.BusLayer = HumanResources1
        Me.ClientSize = New System.Drawing.Size(536, 214)
        Me.Controls.Add(Me.panInner)
        Me.DescriptionFieldName = NortaNix.SU.Fields.bnty_Description
        Me.IdFieldName = NortaNix.SU.Fields.bnty_BenefitTypeID
        Me.KeyFieldName = NortaNix.SU.Fields.bnty_BenefitTypesKey
        Me.Name = "frmHrBenefitTypes"
        Me.ProcedureSearch = NortaNix.SU.Procedures.Benefit_Types_S2
        Me.ProcedureSelect = NortaNix.SU.Procedures.Benefit_Types_SEL
        Me.SearchCaption = "Benefit Types Search"
        Me.Text = "Benefit Types"
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.panInner.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents txtBenefitTypeDescription As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtBenefitTypeID As JalnoRen.SasControls.SuComboEntry
    Friend WithEvents chkActive As JalnoRen.SasControls.SuCheckBox
End Class
