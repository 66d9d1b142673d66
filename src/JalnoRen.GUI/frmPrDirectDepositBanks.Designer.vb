<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrDirectDepositBanks
    Inherits frmGlDirectDepositBanks

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrDirectDepositBanks))
        Me.SuspendLayout()
        '
        'frmPrDirectDepositBanks
        '
        Me.ClientSize = New System.Drawing.Size(504, 227)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Module = NortaNix.SU.LookUpValues.Modules.Payroll
        Me.Name = "frmPrDirectDepositBanks"
        Me.ResumeLayout(False)

    End Sub

End Class
