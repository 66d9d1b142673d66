<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGlBatchPost
   Inherits frmSuBatchPost

   'Form overrides dispose to clean up the component list.
   <System.Diagnostics.DebuggerNonUserCode()> _
   Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
      If Disposing Then
         If Not components Is Nothing Then
            components.Dispose()
         End If
      End If
      MyBase.Dispose(Disposing)
   End Sub

   'Required by the Windows Form Designer
   Private components As System.ComponentModel.IContainer

   'Required by the Windows Form Designer
   'Do not modify the following code. 
   'You may modify it using the Windows Form Designer. 
   <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
      Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGlBatchPost))
      Me.SuspendLayout()
      '
      'dcMainDataControl
      '
      Me.dcMainDataControl.IdentityControl = Me.txtDescription
      '
      'frmGlBatchPost
      '
      Me.ClientSize = New System.Drawing.Size(450, 233)
      Me.FormType = NortaNix.SU.FormTypes.AR
      Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
      Me.Module = NortaNix.SU.LookUpValues.Modules.GeneralLedger
      Me.Name = "frmGlBatchPost"
      Me.ResumeLayout(False)

   End Sub

End Class
