''' <summary>
''' Shows the inherited increment-step check box and, after each data load, sets it to checked as
''' new data flagged for update.
''' </summary>
Public Class frmNgCreateNewWages
    Inherits frmPrCreateNewWages

    Private Sub frmNgCreateNewWages_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        chkIncrementStep.Visible = True
    End Sub

    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        MyBase.FormLoadedDataView(FormDataIsLoaded)

        chkIncrementStep.NewData(True, SasControls.ValidationCodes.Update)
    End Sub
End Class
