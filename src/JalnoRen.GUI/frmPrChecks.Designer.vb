Imports SU = NortaNix.SU

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmPrChecks
    Inherits JalnoRen.GUI.frmGlChecks

    'Form overrides dispose to clean up the component list. 
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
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
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrChecks))
        Me.SuspendLayout()
        '
        'frmPrChecks
        '
        Me.ClientSize = New System.Drawing.Size(784, 399)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Module = SU.LookUpValues.Modules.Payroll
        Me.Name = "frmPrChecks"
        Me.TopControl = Me.txtCheckTypeLkUpKey
        Me.ResumeLayout(False)

    End Sub

End Class
