<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<CLSCompliant(False)> _
<System.ComponentModel.DefaultEvent("TextBoxTextChanged"), System.ComponentModel.DefaultProperty("TextBoxText")> _
Partial Public Class SuFormDateEntry
    Inherits SuDateEntry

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
        Dim appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        CType(Me.txtEntry, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblEntry
        '
        Me.lblEntry.Size = New System.Drawing.Size(0, 21)
        Me.lblEntry.Visible = False
        '
        'txtEntry
        '
        appearance1.BorderAlpha = Infragistics.Win.Alpha.Transparent
        appearance1.BorderColor = System.Drawing.Color.Transparent
        appearance1.BorderColor2 = System.Drawing.Color.Transparent
        appearance1.BorderColor3DBase = System.Drawing.Color.Transparent
        Me.txtEntry.Appearance = appearance1
        Me.txtEntry.BorderStyle = Infragistics.Win.UIElementBorderStyle.None
        Me.txtEntry.Dock = System.Windows.Forms.DockStyle.Fill
        appearance3.BorderAlpha = Infragistics.Win.Alpha.Transparent
        appearance3.BorderColor = System.Drawing.Color.Transparent
        appearance3.BorderColor2 = System.Drawing.Color.Transparent
        appearance3.BorderColor3DBase = System.Drawing.Color.Transparent
        Me.txtEntry.DropDownAppearance = appearance3
        Me.txtEntry.Location = New System.Drawing.Point(0, 0)
        Me.txtEntry.Size = New System.Drawing.Size(88, 17)
        '
        'SuFormDateEntry
        '
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.Name = "SuFormDateEntry"
        Me.Size = New System.Drawing.Size(88, 21)
        Me.TextBoxLocation = New System.Drawing.Point(0, 0)
        CType(Me.txtEntry, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
