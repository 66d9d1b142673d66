<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEmailLogin
    Inherits SasBaseClasses.frmMiscBase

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEmailLogin))
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.chkRememberCredentials = New JalnoRen.SasControls.SuCheckBox
        Me.txtPassword = New JalnoRen.SasControls.SUEntry
        Me.txtUserName = New JalnoRen.SasControls.SUEntry
        Me.btnSendEmail = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        CType(Me.barMenu, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SasBaseForm_Fill_Panel.SuspendLayout()
        Me.SuspendLayout()
        '
        'barMenu
        '
        Me.barMenu.MenuSettings.ForceSerialization = True
        Me.barMenu.ToolbarSettings.ForceSerialization = True
        '
        'SasBaseForm_Fill_Panel
        '
        Me.SasBaseForm_Fill_Panel.Controls.Add(Me.btnCancel)
        Me.SasBaseForm_Fill_Panel.Controls.Add(Me.btnSendEmail)
        Me.SasBaseForm_Fill_Panel.Controls.Add(Me.chkRememberCredentials)
        Me.SasBaseForm_Fill_Panel.Controls.Add(Me.txtPassword)
        Me.SasBaseForm_Fill_Panel.Controls.Add(Me.txtUserName)
        Me.SasBaseForm_Fill_Panel.Location = New System.Drawing.Point(0, 48)
        Me.SasBaseForm_Fill_Panel.Size = New System.Drawing.Size(385, 130)
        '
        '_SasBaseForm_Toolbars_Dock_Area_Left
        '
        Me._SasBaseForm_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 48)
        Me._SasBaseForm_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 130)
        '
        '_SasBaseForm_Toolbars_Dock_Area_Right
        '
        Me._SasBaseForm_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(385, 48)
        Me._SasBaseForm_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 130)
        '
        '_SasBaseForm_Toolbars_Dock_Area_Top
        '
        Me._SasBaseForm_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(385, 48)
        '
        '_SasBaseForm_Toolbars_Dock_Area_Bottom
        '
        Me._SasBaseForm_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 178)
        Me._SasBaseForm_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(385, 26)
        '
        'sbStatus
        '
        Me.sbStatus.Location = New System.Drawing.Point(0, 204)
        Me.sbStatus.Size = New System.Drawing.Size(385, 20)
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
        '
        'chkRememberCredentials
        '
        Me.chkRememberCredentials.AdditionalSelectInfo = CType(0, NortaNix.SU.AdditionalSelectInfo)
        Appearance1.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Me.chkRememberCredentials.Appearance = Appearance1
        Me.chkRememberCredentials.BusLayer = Nothing
        Me.chkRememberCredentials.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkRememberCredentials.DataFieldName = CType(0, NortaNix.SU.Fields)
        Me.chkRememberCredentials.DataGroup = ""
        Me.chkRememberCredentials.DataTableName = CType(0, NortaNix.SU.Tables)
        Me.chkRememberCredentials.FieldSequence = CType(0, Short)
        Me.chkRememberCredentials.Location = New System.Drawing.Point(22, 64)
        Me.chkRememberCredentials.Modified = False
        Me.chkRememberCredentials.Name = "chkRememberCredentials"
        Me.chkRememberCredentials.OriginalChecked = False
        Me.chkRememberCredentials.PreviousText = CType(False, Object)
        Me.chkRememberCredentials.SasForm = Nothing
        Me.chkRememberCredentials.Size = New System.Drawing.Size(142, 20)
        Me.chkRememberCredentials.StringValue = ""
        Me.chkRememberCredentials.SuDataControl = Nothing
        Me.chkRememberCredentials.TabIndex = 7
        Me.chkRememberCredentials.Text = "Remember Credentials"
        Me.chkRememberCredentials.TextFieldName = CType(0, NortaNix.SU.Fields)
        Me.chkRememberCredentials.ValidationInformation = Nothing
        Me.chkRememberCredentials.ValidationMessageError = ""
        Me.chkRememberCredentials.ValidationMessageWarning = ""
        Me.chkRememberCredentials.ValidCode = CType(0, JalnoRen.SasControls.ValidationCodes)
        '
        'txtPassword
        '
        Me.txtPassword.AdditionalSelectInfo = CType(0, NortaNix.SU.AdditionalSelectInfo)
        Me.txtPassword.BeforeEdit = ""
        Me.txtPassword.BusLayer = Nothing
        Me.txtPassword.CommandParameters = Nothing
        Me.txtPassword.DataFieldName = CType(0, NortaNix.SU.Fields)
        Me.txtPassword.DataGroup = ""
        Me.txtPassword.DataTableName = CType(0, NortaNix.SU.Tables)
        Me.txtPassword.DefaultText = ""
        Me.txtPassword.DisplayMember = ""
        Me.txtPassword.FieldSequence = CType(0, Short)
        Me.txtPassword.Increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtPassword.KeyFieldName = CType(0, NortaNix.SU.Fields)
        Me.txtPassword.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPassword.LabelText = "Password"
        Me.txtPassword.LabelTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.txtPassword.Location = New System.Drawing.Point(22, 42)
        Me.txtPassword.Maximum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtPassword.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.OriginalText = ""
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.PreviousText = ""
        Me.txtPassword.PrimaryKeyValue = resources.GetObject("txtPassword.PrimaryKeyValue")
        Me.txtPassword.ProcedureLookup = CType(0, NortaNix.SU.Procedures.LookUp)
        Me.txtPassword.ProcedureSearch = CType(0, NortaNix.SU.Procedures.Search)
        Me.txtPassword.ProcedureSelect = CType(0, NortaNix.SU.Procedures.Select)
        Me.txtPassword.RefFieldName = CType(0, NortaNix.SU.Fields)
        Me.txtPassword.RepeatBar = Nothing
        Me.txtPassword.SasForm = Me
        Me.txtPassword.SearchColumnFilters = Nothing
        Me.txtPassword.SearchColumnSorts = Nothing
        Me.txtPassword.SearchDataRow = Nothing
        Me.txtPassword.SearchImage = JalnoRen.SasControls.SearchImages.Lookup
        Me.txtPassword.SearchKeyFieldName = CType(0, NortaNix.SU.Fields)
        Me.txtPassword.SearchRefFieldName = CType(0, NortaNix.SU.Fields)
        Me.txtPassword.SearchSettingsSaved = False
        Me.txtPassword.SearchTextFieldName = CType(0, NortaNix.SU.Fields)
        Me.txtPassword.Size = New System.Drawing.Size(331, 22)
        Me.txtPassword.SuDataControl = Nothing
        Me.txtPassword.TabIndex = 6
        Me.txtPassword.TextBoxLocation = New System.Drawing.Point(128, 0)
        Me.txtPassword.TextBoxModified = False
        Me.txtPassword.TextBoxText = ""
        Me.txtPassword.TextFieldName = CType(0, NortaNix.SU.Fields)
        Me.txtPassword.TextSelectionLength = 0
        Me.txtPassword.TextSelectionStart = 0
        Me.txtPassword.ValidationInformation = Nothing
        Me.txtPassword.ValidationMask = ""
        Me.txtPassword.ValidationMessageError = ""
        Me.txtPassword.ValidationMessageReference = ""
        Me.txtPassword.ValidationMessageWarning = ""
        Me.txtPassword.ValidCode = CType(0, JalnoRen.SasControls.ValidationCodes)
        Me.txtPassword.ValueMember = ""
        '
        'txtUserName
        '
        Me.txtUserName.AdditionalSelectInfo = CType(0, NortaNix.SU.AdditionalSelectInfo)
        Me.txtUserName.BeforeEdit = ""
        Me.txtUserName.BusLayer = Nothing
        Me.txtUserName.CommandParameters = Nothing
        Me.txtUserName.DataFieldName = CType(0, NortaNix.SU.Fields)
        Me.txtUserName.DataGroup = ""
        Me.txtUserName.DataTableName = CType(0, NortaNix.SU.Tables)
        Me.txtUserName.DefaultText = ""
        Me.txtUserName.DisplayMember = ""
        Me.txtUserName.FieldSequence = CType(0, Short)
        Me.txtUserName.Increment = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtUserName.KeyFieldName = CType(0, NortaNix.SU.Fields)
        Me.txtUserName.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtUserName.LabelText = "User Name"
        Me.txtUserName.LabelTextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.txtUserName.Location = New System.Drawing.Point(22, 20)
        Me.txtUserName.Maximum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtUserName.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.OriginalText = ""
        Me.txtUserName.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtUserName.PreviousText = ""
        Me.txtUserName.PrimaryKeyValue = resources.GetObject("txtUserName.PrimaryKeyValue")
        Me.txtUserName.ProcedureLookup = CType(0, NortaNix.SU.Procedures.LookUp)
        Me.txtUserName.ProcedureSearch = CType(0, NortaNix.SU.Procedures.Search)
        Me.txtUserName.ProcedureSelect = CType(0, NortaNix.SU.Procedures.Select)
        Me.txtUserName.RefFieldName = CType(0, NortaNix.SU.Fields)
        Me.txtUserName.RepeatBar = Nothing
        Me.txtUserName.SasForm = Me
        Me.txtUserName.SearchColumnFilters = Nothing
        Me.txtUserName.SearchColumnSorts = Nothing
        Me.txtUserName.SearchDataRow = Nothing
        Me.txtUserName.SearchImage = JalnoRen.SasControls.SearchImages.Lookup
        Me.txtUserName.SearchKeyFieldName = CType(0, NortaNix.SU.Fields)
        Me.txtUserName.SearchRefFieldName = CType(0, NortaNix.SU.Fields)
        Me.txtUserName.SearchSettingsSaved = False
        Me.txtUserName.SearchTextFieldName = CType(0, NortaNix.SU.Fields)
        Me.txtUserName.Size = New System.Drawing.Size(331, 22)
        Me.txtUserName.SuDataControl = Nothing
        Me.txtUserName.TabIndex = 5
        Me.txtUserName.TextBoxLocation = New System.Drawing.Point(128, 0)
        Me.txtUserName.TextBoxModified = False
        Me.txtUserName.TextBoxText = ""
        Me.txtUserName.TextFieldName = CType(0, NortaNix.SU.Fields)
        Me.txtUserName.TextSelectionLength = 0
        Me.txtUserName.TextSelectionStart = 0
        Me.txtUserName.ValidationInformation = Nothing
        Me.txtUserName.ValidationMask = ""
        Me.txtUserName.ValidationMessageError = ""
        Me.txtUserName.ValidationMessageReference = ""
        Me.txtUserName.ValidationMessageWarning = ""
        Me.txtUserName.ValidCode = CType(0, JalnoRen.SasControls.ValidationCodes)
        Me.txtUserName.ValueMember = ""
        '
        'btnSendEmail
        '
        Me.btnSendEmail.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnSendEmail.Location = New System.Drawing.Point(89, 104)
        Me.btnSendEmail.Name = "btnSendEmail"
        Me.btnSendEmail.Size = New System.Drawing.Size(75, 23)
        Me.btnSendEmail.TabIndex = 8
        Me.btnSendEmail.Text = "Send Email"
        Me.btnSendEmail.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(207, 104)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 9
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmEmailLogin
        '
        Me.AcceptButton = Me.btnSendEmail
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(385, 224)
        Me.Name = "frmEmailLogin"
        Me.Text = "Enter Email Credentials"
        CType(Me.barMenu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SasBaseForm_Fill_Panel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents chkRememberCredentials As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents txtPassword As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtUserName As JalnoRen.SasControls.SUEntry
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnSendEmail As System.Windows.Forms.Button
End Class
