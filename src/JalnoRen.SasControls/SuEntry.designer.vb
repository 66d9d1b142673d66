Partial Class SUEntry
    Inherits SuControlParent

    'UserControl1 overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Protected WithEvents lblEntry As Label
    Protected WithEvents txtEntry As System.Windows.Forms.TextBox
    Protected WithEvents cmdSearch As System.Windows.Forms.Button

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblEntry = New System.Windows.Forms.Label()
        Me.txtEntry = New System.Windows.Forms.TextBox()
        Me.cmdSearch = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblEntry
        '
        Me.lblEntry.Location = New System.Drawing.Point(0, 0)
        Me.lblEntry.Name = "lblEntry"
        Me.lblEntry.Size = New System.Drawing.Size(100, 20)
        Me.lblEntry.TabIndex = 0
        Me.lblEntry.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtEntry
        '
        Me.txtEntry.BackColor = System.Drawing.SystemColors.Window
        Me.txtEntry.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtEntry.Location = New System.Drawing.Point(105, 0)
        Me.txtEntry.Name = "txtEntry"
        Me.txtEntry.Size = New System.Drawing.Size(161, 20)
        Me.txtEntry.TabIndex = 1
        '
        'cmdSearch
        '
        Me.cmdSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSearch.AutoSize = True
        Me.cmdSearch.ImageIndex = 0
        Me.cmdSearch.Location = New System.Drawing.Point(286, 0)
        Me.cmdSearch.Name = "cmdSearch"
        Me.cmdSearch.Size = New System.Drawing.Size(20, 20)
        Me.cmdSearch.TabIndex = 2
        '
        'SUEntry
        '
        Me.Controls.Add(Me.txtEntry)
        Me.Controls.Add(Me.cmdSearch)
        Me.Controls.Add(Me.lblEntry)
        Me.Name = "SUEntry"
        Me.Size = New System.Drawing.Size(306, 22)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
