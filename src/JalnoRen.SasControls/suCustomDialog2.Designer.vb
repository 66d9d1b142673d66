<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class suCustomDialog2
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(suCustomDialog2))
        Me.lblMessage = New System.Windows.Forms.Label
        Me.picQuestion = New System.Windows.Forms.PictureBox
        Me.panMain = New System.Windows.Forms.Panel
        CType(Me.picQuestion, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblMessage
        '
        Me.lblMessage.AutoSize = True
        Me.lblMessage.Location = New System.Drawing.Point(93, 31)
        Me.lblMessage.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(79, 17)
        Me.lblMessage.TabIndex = 0
        Me.lblMessage.Text = "lblMessage"
        '
        'picQuestion
        '
        Me.picQuestion.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.picQuestion.Image = My.Resources.Resources.Question
        Me.picQuestion.Location = New System.Drawing.Point(25, 20)
        Me.picQuestion.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.picQuestion.Name = "picQuestion"
        Me.picQuestion.Size = New System.Drawing.Size(51, 47)
        Me.picQuestion.TabIndex = 5
        Me.picQuestion.TabStop = False
        '
        'panMain
        '
        Me.panMain.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.panMain.BackColor = System.Drawing.Color.White
        Me.panMain.Controls.Add(Me.picQuestion)
        Me.panMain.Controls.Add(Me.lblMessage)
        Me.panMain.Location = New System.Drawing.Point(0, 0)
        Me.panMain.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.panMain.Name = "panMain"
        Me.panMain.Size = New System.Drawing.Size(653, 123)
        Me.panMain.TabIndex = 6
        '
        'suCustomDialog2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(653, 176)
        Me.ControlBox = False
        Me.Controls.Add(Me.panMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Name = "suCustomDialog2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "School Accounting System"
        CType(Me.picQuestion, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panMain.ResumeLayout(False)
        Me.panMain.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblMessage As System.Windows.Forms.Label
    Friend WithEvents picQuestion As System.Windows.Forms.PictureBox
    Friend WithEvents panMain As System.Windows.Forms.Panel
End Class
