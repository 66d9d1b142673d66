<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated(), Global.System.CLSCompliant(False)>
Partial Class frmFaAssetsMaint
    Inherits frmFaAssets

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFaAssetsMaint))
        Me.SuspendLayout()
        '
        'dcMainDataControl
        '
        Me.dcMainDataControl.AllowAddNew = False
        Me.dcMainDataControl.IdentityControl = Me.txtAssetID
        '
        'frmFaAssetsMaint
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(792, 573)
        Me.Name = "frmFaAssetsMaint"
        Me.Text = "Asset File Maintenance"
        Me.ResumeLayout(False)

    End Sub

End Class
