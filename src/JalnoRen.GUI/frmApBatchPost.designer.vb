Option Strict Off

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated(), _
 CLSCompliant(False)> _
Partial Class frmApBatchPost

    Inherits JalnoRen.GUI.frmSuBatchPost
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmApBatchPost))
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.IdentityControl = Me.txtDescription
        '
        'frmApBatchPost
        '
        Me.ClientSize = New System.Drawing.Size(450, 233)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Module = CType(593, NortaNix.SU.LookUpValues.Modules)
        Me.Name = "frmApBatchPost"
        Me.ResumeLayout(False)

    End Sub

End Class
