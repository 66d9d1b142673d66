<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<CLSCompliant(False)> _
<System.ComponentModel.DefaultEvent("TextBoxTextChanged"), _
System.ComponentModel.DefaultProperty("TextBoxText")> _
Partial Public Class suFormEntry
    Inherits SUEntry

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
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


    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        '
        'lblEntry
        '
        Me.lblEntry.Size = New System.Drawing.Size(0, 20)
        Me.lblEntry.Visible = False
        '
        'txtEntry
        '
        Me.txtEntry.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtEntry.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtEntry.Location = New System.Drawing.Point(0, 0)
        Me.txtEntry.Size = New System.Drawing.Size(310, 13)
        Me.txtEntry.TabIndex = 0
        '
        'cmdSearch
        '
        Me.cmdSearch.Location = New System.Drawing.Point(290, 0)
        Me.cmdSearch.Visible = False
        '
        'suFormEntry
        '
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.Name = "suFormEntry"
        Me.Size = New System.Drawing.Size(310, 20)
        Me.TextBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBoxLocation = New System.Drawing.Point(0, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
