Imports System.ComponentModel

<System.CLSCompliant(False), Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmApReprintCheck
    Inherits frmGlReprintCheck

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As ComponentResourceManager = New ComponentResourceManager(GetType(frmApReprintCheck))
        Me.SuspendLayout()
        '
        'frmApReprintCheck
        '
        Me.ClientSize = New System.Drawing.Size(494, 412)
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Module = NortaNix.SU.LookUpValues.Modules.AccountsPayable
        Me.Name = "frmApReprintCheck"
        Me.ResumeLayout(False)

    End Sub

End Class
