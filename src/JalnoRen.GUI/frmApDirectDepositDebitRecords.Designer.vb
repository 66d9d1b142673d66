Imports NortaNix

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmApDirectDepositDebitRecords
    Inherits frmGlDirectDepositDebitRecords

    'Form overrides dispose to clean up the component list.
    <DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not (components Is Nothing) Then
            components.Dispose()
        End If

        MyBase.Dispose(disposing)

    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmApDirectDepositDebitRecords))
        Me.SuspendLayout()
        '
        'frmApDirectDepositDebitRecords
        '
        Me.ClientSize = New System.Drawing.Size(546, 280)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Module = SU.LookUpValues.Modules.Payables
        Me.Name = "frmApDirectDepositDebitRecords"
        Me.ResumeLayout(False)

    End Sub

End Class
