<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class suCalc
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(suCalc))
        Me.calc = New Infragistics.Win.UltraWinEditors.UltraWinCalc.UltraCalculator()
        CType(Me.calc, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'calc
        '
        Me.calc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.calc.Location = New System.Drawing.Point(0, 0)
        Me.calc.Name = "calc"
        Me.calc.Size = New System.Drawing.Size(291, 209)
        Me.calc.TabIndex = 0
        Me.calc.Text = "0."
        '
        'suCalc
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(291, 209)
        Me.Controls.Add(Me.calc)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "suCalc"
        Me.TopMost = True
        CType(Me.calc, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents calc As Infragistics.Win.UltraWinEditors.UltraWinCalc.UltraCalculator
End Class
