<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGlBatch
   Inherits frmGLMaint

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
      Dim GeneralLedger1 As JalnoRen.Business.GeneralLedger = New JalnoRen.Business.GeneralLedger
      Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGlBatch))
      Me.SuspendLayout()
      '
      'dcMainDataControl
      '
      Me.dcMainDataControl.BusLayer = GeneralLedger1
      '
      'frmGlBatch
      '
      Me.BusLayer = GeneralLedger1
      Me.ClientSize = New System.Drawing.Size(567, 225)
      Me.HelpPrefix = "SAS"
      Me.Name = "frmGlBatch"
      Me.OverrideHelpFormText = "Batch_Options"
      Me.OverrideHelpTopic = "Batch_Options.htm"
      Me.ResumeLayout(False)

   End Sub

End Class
