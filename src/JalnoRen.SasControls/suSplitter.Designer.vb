<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class suSplitter
  Inherits System.Windows.Forms.SplitContainer

  'Required by the Windows Form Designer
  Private components As System.ComponentModel.IContainer

#Region " Dispose(disposing As Boolean) "
  <System.Diagnostics.DebuggerNonUserCode()> _
  Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
    Try
      If disposing Then
        If Not (Me.components Is Nothing) Then
          Me.components.Dispose()
        End If
      End If
    Finally
      MyBase.Dispose(disposing)
    End Try
  End Sub
#End Region

#Region " InitializeComponent() "
  'Required by the Windows Form Designer
  <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
  End Sub
#End Region

End Class
