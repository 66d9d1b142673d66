' Once loaded outside the designer, creates a Payroll business layer if none is set, configures
' the toolbar, then passes that layer to the main data control.
Partial Public Class frmPrMaint
   Inherits frmMaint

   Private Sub frmPrMaint_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
      If Me.DesignMode Then
         Exit Sub
      End If
      Try
         If BusLayer Is Nothing Then
            BusLayer = New JalnoRen.Business.Payroll
         End If
         ToolBarSettings()
         dcMainDataControl.BusLayer = BusLayer
      Catch ex As Exception
         ' Failures are logged under this method's name and not rethrown.
         LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
      End Try
   End Sub

End Class
