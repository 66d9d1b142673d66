Partial Class frmError
    Inherits System.Windows.Forms.Form

#Region  " Windows Form Designer generated code "

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows Form Designer generated code 
    Friend WithEvents txtError As System.Windows.Forms.TextBox
    Friend WithEvents mnuMain As System.Windows.Forms.MainMenu
    Friend WithEvents mnuPrintScreen As System.Windows.Forms.MenuItem

    'Required by the Windows Form Designer 
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer 
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmError))
        Me.txtError = New System.Windows.Forms.TextBox
        Me.mnuMain = New System.Windows.Forms.MainMenu(Me.components)
        Me.mnuPrintScreen = New System.Windows.Forms.MenuItem
        Me.SuspendLayout()
        '
        'txtError
        '
        Me.txtError.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtError.Location = New System.Drawing.Point(0, 0)
        Me.txtError.Multiline = True
        Me.txtError.Name = "txtError"
        Me.txtError.ReadOnly = True
        Me.txtError.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtError.Size = New System.Drawing.Size(536, 377)
        Me.txtError.TabIndex = 0
        Me.txtError.TabStop = False
        '
        'mnuMain
        '
        Me.mnuMain.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuPrintScreen})
        '
        'mnuPrintScreen
        '
        Me.mnuPrintScreen.Index = 0
        Me.mnuPrintScreen.Text = "Print Screen"
        '
        'frmError
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(536, 377)
        Me.Controls.Add(Me.txtError)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Menu = Me.mnuMain
        Me.Name = "frmError"
        Me.Text = "Application Error"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

End Class
