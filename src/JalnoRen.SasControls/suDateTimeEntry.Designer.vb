<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class suDateTimeEntry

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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(suDateTimeEntry))
        Me.lblEntry = New System.Windows.Forms.Label
        Me.txtTimeEntry = New System.Windows.Forms.TextBox
        Me.txtDateEntry = New Infragistics.Win.UltraWinEditors.UltraDateTimeEditor
        CType(Me.txtDateEntry, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblEntry
        '
        Me.lblEntry.Location = New System.Drawing.Point(0, 0)
        Me.lblEntry.Name = "lblEntry"
        Me.lblEntry.Size = New System.Drawing.Size(100, 20)
        Me.lblEntry.TabIndex = 2
        Me.lblEntry.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtTimeEntry
        '
        Me.txtTimeEntry.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTimeEntry.BackColor = System.Drawing.SystemColors.Window
        Me.txtTimeEntry.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTimeEntry.Location = New System.Drawing.Point(212, 0)
        Me.txtTimeEntry.MaxLength = 8
        Me.txtTimeEntry.Name = "txtTimeEntry"
        Me.txtTimeEntry.Size = New System.Drawing.Size(63, 20)
        Me.txtTimeEntry.TabIndex = 1
        Me.txtTimeEntry.Text = "hh:mm am"
        '
        'txtDateEntry
        '
        Me.txtDateEntry.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDateEntry.AutoFillDate = Infragistics.Win.UltraWinMaskedEdit.AutoFillDate.Year
        Me.txtDateEntry.Location = New System.Drawing.Point(105, 0)
        Me.txtDateEntry.MaskInput = "{LOC}mm/dd/yyyy"
        Me.txtDateEntry.MaxDate = New Date(2099, 12, 31, 0, 0, 0, 0)
        Me.txtDateEntry.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.txtDateEntry.Name = "txtDateEntry"
        Me.txtDateEntry.Size = New System.Drawing.Size(88, 21)
        Me.txtDateEntry.TabIndex = 0
        Me.txtDateEntry.Value = Nothing
        '
        'suDateTimeEntry
        '
        Me.Controls.Add(Me.txtDateEntry)
        Me.Controls.Add(Me.txtTimeEntry)
        Me.Controls.Add(Me.lblEntry)
        Me.Name = "suDateTimeEntry"
        Me.Size = New System.Drawing.Size(294, 23)
        CType(Me.txtDateEntry, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblEntry As System.Windows.Forms.Label
    Friend WithEvents txtTimeEntry As System.Windows.Forms.TextBox
    Friend WithEvents txtDateEntry As Infragistics.Win.UltraWinEditors.UltraDateTimeEditor

End Class
