Imports JalnoRen.Interfaces
Imports System.Data.SqlClient
Imports JalnoRen.SasControls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmApChecks
    Inherits frmGlChecks

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmApChecks))
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.AllowAddNew = False
        Me.dcMainDataControl.AllowChangeID = False
        '
        'frmApChecks
        '
        Me.ClientSize = New System.Drawing.Size(784, 399)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Module = NortaNix.SU.LookUpValues.Modules.AccountsPaybleCheck
        Me.Name = "frmApChecks"
        Me.TopControl = CType(Me.txtCheckTypeLkUpKey, JalnoRen.Interfaces.ISasControls)
        Me.ResumeLayout(False)

    End Sub

End Class
