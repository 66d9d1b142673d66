<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<System.CLSCompliant(False)> _
Partial Class frmSuLogin
    Inherits JalnoRen.GUI.frmSuMaint

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents grpLogin As System.Windows.Forms.GroupBox
    Friend WithEvents txtPassword As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtUserID As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtCustomerNumber As JalnoRen.SasControls.SUEntry
    Friend WithEvents picLogo As System.Windows.Forms.PictureBox
    Friend WithEvents grpServerInfo As System.Windows.Forms.GroupBox
    Friend WithEvents txtServer As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtDatabaseName As JalnoRen.SasControls.SUEntry

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSuLogin))
        Me.panInner = New System.Windows.Forms.Panel
        Me.bntCancel = New System.Windows.Forms.Button
        Me.grpLogin = New System.Windows.Forms.GroupBox
        Me.txtCustomerNumber = New JalnoRen.SasControls.SUEntry
        Me.txtUserID = New JalnoRen.SasControls.SUEntry
        Me.txtPassword = New JalnoRen.SasControls.SUEntry
        Me.btnOK = New System.Windows.Forms.Button
        Me.grpServerInfo = New System.Windows.Forms.GroupBox
        Me.txtDatabaseName = New JalnoRen.SasControls.SUEntry
        Me.txtServer = New JalnoRen.SasControls.SUEntry
        Me.picLogo = New System.Windows.Forms.PictureBox
        Me.panInner.SuspendLayout()
        Me.grpLogin.SuspendLayout()
        Me.grpServerInfo.SuspendLayout()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.DataOption = JalnoRen.SasControls.DataOptions.Find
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
        Me.imgList.Images.SetKeyName(9, "Binoc")
        Me.imgList.Images.SetKeyName(10, "Go")
        Me.imgList.Images.SetKeyName(11, "FilterRecords")
        '
        'panInner
        '
        Me.panInner.AutoScroll = True
        Me.panInner.Controls.Add(Me.bntCancel)
        Me.panInner.Controls.Add(Me.grpLogin)
        Me.panInner.Controls.Add(Me.btnOK)
        Me.panInner.Controls.Add(Me.grpServerInfo)
        Me.panInner.Controls.Add(Me.picLogo)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 22)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(516, 121)
        Me.panInner.TabIndex = 0
        '
        'bntCancel
        '
        Me.bntCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.bntCancel.Location = New System.Drawing.Point(376, 116)
        Me.bntCancel.Name = "bntCancel"
        Me.bntCancel.Size = New System.Drawing.Size(75, 23)
        Me.bntCancel.TabIndex = 4
        Me.bntCancel.Text = "Cancel"
        Me.bntCancel.UseVisualStyleBackColor = True
        '
        'grpLogin
        '
        Me.grpLogin.Controls.Add(Me.txtCustomerNumber)
        Me.grpLogin.Controls.Add(Me.txtUserID)
        Me.grpLogin.Controls.Add(Me.txtPassword)
        Me.grpLogin.Location = New System.Drawing.Point(130, 5)
        Me.grpLogin.Name = "grpLogin"
        Me.grpLogin.Size = New System.Drawing.Size(361, 105)
        Me.grpLogin.TabIndex = 0
        Me.grpLogin.TabStop = False
        Me.grpLogin.Text = "School Accounting System"
        '
        'txtCustomerNumber
        '
        Me.txtCustomerNumber.AllowComma = False
        Me.txtCustomerNumber.AllowDecimals = False
        Me.txtCustomerNumber.AllowNegatives = False
        Me.txtCustomerNumber.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCustomerNumber.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtCustomerNumber.LabelText = "Customer Number"
        Me.txtCustomerNumber.Location = New System.Drawing.Point(12, 22)
        Me.txtCustomerNumber.MaxLength = 5
        Me.txtCustomerNumber.Name = "txtCustomerNumber"
        Me.txtCustomerNumber.Required = True
        Me.txtCustomerNumber.SasForm = Me
        Me.txtCustomerNumber.SearchImage = JalnoRen.SasControls.SearchImages.LightBulb
        Me.txtCustomerNumber.Size = New System.Drawing.Size(235, 24)
        Me.txtCustomerNumber.TabIndex = 0
        Me.txtCustomerNumber.TextBoxLocation = New System.Drawing.Point(130, 0)
        Me.txtCustomerNumber.ValidationMessageReference = Nothing
        '
        'txtUserID
        '
        Me.txtUserID.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtUserID.EditType = JalnoRen.SasControls.EditTypes.Alpha_Numeric
        Me.txtUserID.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtUserID.LabelText = "User ID"
        Me.txtUserID.Location = New System.Drawing.Point(12, 45)
        Me.txtUserID.MaxLength = 10
        Me.txtUserID.Name = "txtUserID"
        Me.txtUserID.Required = True
        Me.txtUserID.SasForm = Me
        Me.txtUserID.SearchImage = JalnoRen.SasControls.SearchImages.LightBulb
        Me.txtUserID.Size = New System.Drawing.Size(275, 24)
        Me.txtUserID.TabIndex = 1
        Me.txtUserID.TextBoxLocation = New System.Drawing.Point(130, 0)
        Me.txtUserID.ValidationMessageReference = Nothing
        '
        'txtPassword
        '
        Me.txtPassword.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPassword.LabelText = "Password"
        Me.txtPassword.Location = New System.Drawing.Point(12, 70)
        Me.txtPassword.MaxLength = 20
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.Required = True
        Me.txtPassword.SasForm = Me
        Me.txtPassword.SearchImage = JalnoRen.SasControls.SearchImages.None
        Me.txtPassword.Size = New System.Drawing.Size(345, 24)
        Me.txtPassword.TabIndex = 2
        Me.txtPassword.TextBoxLocation = New System.Drawing.Point(130, 0)
        Me.txtPassword.TextTrim = False
        Me.txtPassword.ValidationMessageReference = Nothing
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(271, 116)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 3
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'grpServerInfo
        '
        Me.grpServerInfo.Controls.Add(Me.txtDatabaseName)
        Me.grpServerInfo.Controls.Add(Me.txtServer)
        Me.grpServerInfo.Location = New System.Drawing.Point(130, 5)
        Me.grpServerInfo.Name = "grpServerInfo"
        Me.grpServerInfo.Size = New System.Drawing.Size(346, 80)
        Me.grpServerInfo.TabIndex = 5
        Me.grpServerInfo.TabStop = False
        Me.grpServerInfo.Text = "Server Information"
        Me.grpServerInfo.Visible = False
        '
        'txtDatabaseName
        '
        Me.txtDatabaseName.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDatabaseName.LabelText = "Database Name"
        Me.txtDatabaseName.Location = New System.Drawing.Point(12, 47)
        Me.txtDatabaseName.Name = "txtDatabaseName"
        Me.txtDatabaseName.SasForm = Me
        Me.txtDatabaseName.SearchImage = JalnoRen.SasControls.SearchImages.None
        Me.txtDatabaseName.Size = New System.Drawing.Size(326, 20)
        Me.txtDatabaseName.TabIndex = 1
        Me.txtDatabaseName.TextBoxLocation = New System.Drawing.Point(105, 0)
        '
        'txtServer
        '
        Me.txtServer.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtServer.LabelText = "Server Name"
        Me.txtServer.Location = New System.Drawing.Point(12, 23)
        Me.txtServer.Name = "txtServer"
        Me.txtServer.SasForm = Me
        Me.txtServer.SearchImage = JalnoRen.SasControls.SearchImages.None
        Me.txtServer.Size = New System.Drawing.Size(326, 20)
        Me.txtServer.TabIndex = 0
        Me.txtServer.TextBoxLocation = New System.Drawing.Point(105, 0)
        '
        'picLogo
        '
        Me.picLogo.Image = CType(resources.GetObject("picLogo.Image"), System.Drawing.Image)
        Me.picLogo.Location = New System.Drawing.Point(0, 3)
        Me.picLogo.Name = "picLogo"
        Me.picLogo.Size = New System.Drawing.Size(124, 107)
        Me.picLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picLogo.TabIndex = 2
        Me.picLogo.TabStop = False
        '
        'frmSuLogin
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.bntCancel
        Me.ClientSize = New System.Drawing.Size(516, 191)
        Me.Controls.Add(Me.panInner)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmSuLogin"
        Me.OverrideHelpFormText = "Login"
        Me.ShowRepeatBar = False
        Me.Text = "JalnoRen, Inc."
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.panInner.ResumeLayout(False)
        Me.grpLogin.ResumeLayout(False)
        Me.grpServerInfo.ResumeLayout(False)
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents bntCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button

End Class
