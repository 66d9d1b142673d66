<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSuUserOptions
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
    Friend WithEvents txtWorkPhone As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtWorkExt As JalnoRen.SasControls.SUEntry
    Friend WithEvents chkShowReadOnlyWarning As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents chkAutoRefresh As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents chkExpandGroups As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents chkExpandOnLogin As JalnoRen.SasControls.SuCheckBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSuUserOptions))
        Me.panInner = New System.Windows.Forms.Panel
        Me.txtWorkPhone = New JalnoRen.SasControls.SUEntry
        Me.txtWorkExt = New JalnoRen.SasControls.SUEntry
        Me.chkShowReadOnlyWarning = New JalnoRen.SasControls.SuCheckBox
        Me.chkAutoRefresh = New JalnoRen.SasControls.SuCheckBox
        Me.chkExpandGroups = New JalnoRen.SasControls.SuCheckBox
        Me.chkExpandOnLogin = New JalnoRen.SasControls.SuCheckBox
        Me.panInner.SuspendLayout()
        CType(Me.chkShowReadOnlyWarning, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkAutoRefresh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkExpandGroups, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkExpandOnLogin, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'panInner
        '
        Me.panInner.AutoScroll = True
        Me.panInner.Controls.Add(Me.chkExpandOnLogin)
        Me.panInner.Controls.Add(Me.chkExpandGroups)
        Me.panInner.Controls.Add(Me.chkAutoRefresh)
        Me.panInner.Controls.Add(Me.chkShowReadOnlyWarning)
        Me.panInner.Controls.Add(Me.txtWorkExt)
        Me.panInner.Controls.Add(Me.txtWorkPhone)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 22)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(504, 170)
        Me.panInner.TabIndex = 18
        '
        'txtWorkPhone
        '
        Me.txtWorkPhone.DataFieldName = NortaNix.SU.Fields.WorkPhone
        Me.txtWorkPhone.DataTableName = NortaNix.SU.Tables.SuUser
        Me.txtWorkPhone.EditType = JalnoRen.SasControls.EditTypes.PhoneType
        Me.txtWorkPhone.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtWorkPhone.LabelText = "Work Phone"
        Me.txtWorkPhone.Location = New System.Drawing.Point(20, 16)
        Me.txtWorkPhone.MaxLength = 20
        Me.txtWorkPhone.Name = "txtWorkPhone"
        Me.txtWorkPhone.SasForm = Me
        Me.txtWorkPhone.Size = New System.Drawing.Size(280, 22)
        Me.txtWorkPhone.SuDataControl = Me.dcMainDataControl
        Me.txtWorkPhone.TabIndex = 0
        Me.txtWorkPhone.TextBoxLocation = New System.Drawing.Point(150, 0)
        '
        'txtWorkExt
        '
        Me.txtWorkExt.DataFieldName = NortaNix.SU.Fields.WorkExt
        Me.txtWorkExt.DataTableName = NortaNix.SU.Tables.SuUser
        Me.txtWorkExt.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtWorkExt.LabelText = "Extension"
        Me.txtWorkExt.Location = New System.Drawing.Point(20, 40)
        Me.txtWorkExt.MaxLength = 10
        Me.txtWorkExt.Name = "txtWorkExt"
        Me.txtWorkExt.SasForm = Me
        Me.txtWorkExt.Size = New System.Drawing.Size(230, 22)
        Me.txtWorkExt.SuDataControl = Me.dcMainDataControl
        Me.txtWorkExt.TabIndex = 1
        Me.txtWorkExt.TextBoxLocation = New System.Drawing.Point(150, 0)
        '
        'chkShowReadOnlyWarning
        '
        Me.chkShowReadOnlyWarning.DataFieldName = NortaNix.SU.Fields.ShowReadOnlyWarning
        Me.chkShowReadOnlyWarning.DataTableName = NortaNix.SU.Tables.SuUser
        Me.chkShowReadOnlyWarning.Location = New System.Drawing.Point(20, 70)
        Me.chkShowReadOnlyWarning.Name = "chkShowReadOnlyWarning"
        Me.chkShowReadOnlyWarning.Size = New System.Drawing.Size(220, 18)
        Me.chkShowReadOnlyWarning.SuDataControl = Me.dcMainDataControl
        Me.chkShowReadOnlyWarning.TabIndex = 2
        Me.chkShowReadOnlyWarning.Text = "Show Read Only Warning"
        '
        'chkAutoRefresh
        '
        Me.chkAutoRefresh.DataFieldName = NortaNix.SU.Fields.AutoRefresh
        Me.chkAutoRefresh.DataTableName = NortaNix.SU.Tables.SuUser
        Me.chkAutoRefresh.Location = New System.Drawing.Point(20, 92)
        Me.chkAutoRefresh.Name = "chkAutoRefresh"
        Me.chkAutoRefresh.Size = New System.Drawing.Size(220, 18)
        Me.chkAutoRefresh.SuDataControl = Me.dcMainDataControl
        Me.chkAutoRefresh.TabIndex = 3
        Me.chkAutoRefresh.Text = "Auto Refresh"
        '
        'chkExpandGroups
        '
        Me.chkExpandGroups.DataFieldName = NortaNix.SU.Fields.ExpandGroups
        Me.chkExpandGroups.DataTableName = NortaNix.SU.Tables.SuUser
        Me.chkExpandGroups.Location = New System.Drawing.Point(20, 114)
        Me.chkExpandGroups.Name = "chkExpandGroups"
        Me.chkExpandGroups.Size = New System.Drawing.Size(220, 18)
        Me.chkExpandGroups.SuDataControl = Me.dcMainDataControl
        Me.chkExpandGroups.TabIndex = 4
        Me.chkExpandGroups.Text = "Expand Groups"
        '
        'chkExpandOnLogin
        '
        Me.chkExpandOnLogin.DataFieldName = NortaNix.SU.Fields.ExpandOnLogin
        Me.chkExpandOnLogin.DataTableName = NortaNix.SU.Tables.SuUser
        Me.chkExpandOnLogin.Location = New System.Drawing.Point(20, 136)
        Me.chkExpandOnLogin.Name = "chkExpandOnLogin"
        Me.chkExpandOnLogin.Size = New System.Drawing.Size(220, 18)
        Me.chkExpandOnLogin.SuDataControl = Me.dcMainDataControl
        Me.chkExpandOnLogin.TabIndex = 5
        Me.chkExpandOnLogin.Text = "Expand On Login"
        '
        'frmSuUserOptions
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(504, 240)
        Me.Controls.Add(Me.panInner)
        Me.FormType = NortaNix.SU.FormTypes.Options
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyFieldName = NortaNix.SU.Fields.UserKey
        Me.Name = "frmSuUserOptions"
        Me.ProcedureSelect = NortaNix.SU.Procedures.Select.Select_suUserOptions
        Me.ShowRepeatBar = False
        Me.Text = "User Options"
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        Me.panInner.ResumeLayout(False)
        CType(Me.chkShowReadOnlyWarning, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkAutoRefresh, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkExpandGroups, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkExpandOnLogin, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
