<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSuNewPassword
    Inherits frmSuMaint

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents txtPassword1 As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtPassword2 As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtUserID As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtOldPassword As JalnoRen.SasControls.SUEntry
    Friend WithEvents lblPassword2 As System.Windows.Forms.Label
    Friend WithEvents panUser As System.Windows.Forms.Panel
    Friend WithEvents panPassword As System.Windows.Forms.Panel
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSuNewPassword))
        Me.panInner = New System.Windows.Forms.Panel
        Me.panPassword = New System.Windows.Forms.Panel
        Me.lblPassword2 = New System.Windows.Forms.Label
        Me.txtPassword2 = New JalnoRen.SasControls.SUEntry
        Me.txtPassword1 = New JalnoRen.SasControls.SUEntry
        Me.panUser = New System.Windows.Forms.Panel
        Me.txtOldPassword = New JalnoRen.SasControls.SUEntry
        Me.txtUserID = New JalnoRen.SasControls.SUEntry
        Me.panInner.SuspendLayout()
        Me.panPassword.SuspendLayout()
        Me.panUser.SuspendLayout()
        Me.SuspendLayout()
        '
        'panInner
        '
        Me.panInner.AutoScroll = True
        Me.panInner.AutoScrollMinSize = New System.Drawing.Size(504, 117)
        Me.panInner.Controls.Add(Me.panPassword)
        Me.panInner.Controls.Add(Me.panUser)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 22)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(504, 146)
        Me.panInner.TabIndex = 18
        '
        'panPassword
        '
        Me.panPassword.Controls.Add(Me.lblPassword2)
        Me.panPassword.Controls.Add(Me.txtPassword2)
        Me.panPassword.Controls.Add(Me.txtPassword1)
        Me.panPassword.Location = New System.Drawing.Point(20, 60)
        Me.panPassword.Name = "panPassword"
        Me.panPassword.Size = New System.Drawing.Size(412, 44)
        Me.panPassword.TabIndex = 6
        '
        'lblPassword2
        '
        Me.lblPassword2.Location = New System.Drawing.Point(285, 22)
        Me.lblPassword2.Name = "lblPassword2"
        Me.lblPassword2.Size = New System.Drawing.Size(119, 20)
        Me.lblPassword2.TabIndex = 4
        Me.lblPassword2.Text = "(Enter Again to Verify)"
        '
        'txtPassword2
        '
        Me.txtPassword2.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPassword2.LabelText = "New Password"
        Me.txtPassword2.Location = New System.Drawing.Point(0, 22)
        Me.txtPassword2.MaxLength = 20
        Me.txtPassword2.Name = "txtPassword2"
        Me.txtPassword2.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword2.SasForm = Me
        Me.txtPassword2.SearchImage = JalnoRen.SasControls.SearchImages.Password
        Me.txtPassword2.Size = New System.Drawing.Size(308, 22)
        Me.txtPassword2.TabIndex = 3
        Me.txtPassword2.TextBoxLocation = New System.Drawing.Point(105, 0)
        '
        'txtPassword1
        '
        Me.txtPassword1.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPassword1.LabelText = "New Password"
        Me.txtPassword1.Location = New System.Drawing.Point(0, 0)
        Me.txtPassword1.MaxLength = 20
        Me.txtPassword1.Name = "txtPassword1"
        Me.txtPassword1.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword1.SasForm = Me
        Me.txtPassword1.SearchImage = JalnoRen.SasControls.SearchImages.Password
        Me.txtPassword1.Size = New System.Drawing.Size(308, 22)
        Me.txtPassword1.TabIndex = 2
        Me.txtPassword1.TextBoxLocation = New System.Drawing.Point(105, 0)
        '
        'panUser
        '
        Me.panUser.Controls.Add(Me.txtOldPassword)
        Me.panUser.Controls.Add(Me.txtUserID)
        Me.panUser.Location = New System.Drawing.Point(20, 16)
        Me.panUser.Name = "panUser"
        Me.panUser.Size = New System.Drawing.Size(412, 44)
        Me.panUser.TabIndex = 5
        '
        'txtOldPassword
        '
        Me.txtOldPassword.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtOldPassword.LabelText = "Old Password"
        Me.txtOldPassword.Location = New System.Drawing.Point(0, 22)
        Me.txtOldPassword.MaxLength = 20
        Me.txtOldPassword.Name = "txtOldPassword"
        Me.txtOldPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtOldPassword.SasForm = Me
        Me.txtOldPassword.SearchImage = JalnoRen.SasControls.SearchImages.Password
        Me.txtOldPassword.Size = New System.Drawing.Size(308, 22)
        Me.txtOldPassword.TabIndex = 1
        Me.txtOldPassword.TextBoxLocation = New System.Drawing.Point(105, 0)
        '
        'txtUserID
        '
        Me.txtUserID.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtUserID.EditType = JalnoRen.SasControls.EditTypes.AlphaNumeric
        Me.txtUserID.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtUserID.LabelText = "User ID"
        Me.txtUserID.Location = New System.Drawing.Point(0, 0)
        Me.txtUserID.MaxLength = 10
        Me.txtUserID.Name = "txtUserID"
        Me.txtUserID.SasForm = Me
        Me.txtUserID.SearchImage = JalnoRen.SasControls.SearchImages.Password
        Me.txtUserID.Size = New System.Drawing.Size(224, 22)
        Me.txtUserID.TabIndex = 0
        Me.txtUserID.TextBoxLocation = New System.Drawing.Point(105, 0)
        '
        'frmSuNewPassword
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(504, 216)
        Me.Controls.Add(Me.panInner)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmSuNewPassword"
        Me.ShowRepeatBar = False
        Me.Text = "Change Password"
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.panInner.ResumeLayout(False)
        Me.panPassword.ResumeLayout(False)
        Me.panUser.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
