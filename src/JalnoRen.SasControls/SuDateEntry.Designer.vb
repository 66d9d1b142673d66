<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SuDateEntry
    Inherits SuControlParent

    'Component overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Component Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Component Designer
    'It can be modified using the Component Designer.  Do not modify it
    'using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblEntry = New System.Windows.Forms.Label
        Me.txtEntry = New Infragistics.Win.UltraWinEditors.UltraDateTimeEditor
        CType(Me.txtEntry, System.ComponentModel.ISupportInitialize).BeginInit()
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
        'txtEntry
        '
        Me.txtEntry.AutoFillDate = Infragistics.Win.UltraWinMaskedEdit.AutoFillDate.Year
        Me.txtEntry.Location = New System.Drawing.Point(105, 0)
        Me.txtEntry.MaskInput = "{LOC}mm/dd/yyyy"
        Me.txtEntry.MaxDate = New Date(2099, 12, 31, 0, 0, 0, 0)
        Me.txtEntry.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.txtEntry.Name = "txtEntry"
        Me.txtEntry.Size = New System.Drawing.Size(88, 21)
        Me.txtEntry.TabIndex = 0
        Me.txtEntry.Value = Nothing
        '
        'SuDateEntry
        '
        Me.Controls.Add(Me.txtEntry)
        Me.Controls.Add(Me.lblEntry)
        Me.Name = "SuDateEntry"
        Me.Size = New System.Drawing.Size(212, 23)
        CType(Me.txtEntry, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Protected WithEvents lblEntry As System.Windows.Forms.Label
    Protected WithEvents txtEntry As Infragistics.Win.UltraWinEditors.UltraDateTimeEditor

End Class
