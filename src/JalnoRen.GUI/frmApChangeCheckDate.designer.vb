Imports System.ComponentModel
Imports JalnoRen.SasControls

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
 Partial Class frmApChangeCheckDate
    Inherits JalnoRen.GUI.frmGlChangeCheckDate

    'Form overrides dispose to clean up the component list.
    <DebuggerNonUserCode()> _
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
    <DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(frmApChangeCheckDate))
        Me.SuspendLayout()
        '
        'frmApChangeCheckDate
        '
        Me.ClientSize = New System.Drawing.Size(506, 196)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Module = NortaNix.SU.LookUpValues.Modules.Accounts_Payable
        Me.Name = "frmApChangeCheckDate"
        Me.TopControl = Me.txtBatchDescription
        Me.ResumeLayout(False)

    End Sub
End Class
