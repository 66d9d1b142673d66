''' <summary>
''' On load, sets up a shared check-processing form for automatic payment stubs. It sets the check
''' type, the report and description text, and the labels for starting and ending stub numbers. It
''' also limits the batch search to rows whose AutomaticPaymentCount is not zero.
''' </summary>
Public Class frmPrAutopayStubs

    Private Sub Form_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        mintCheckType = SU.LookUpValues.CheckTypes.AutoPay

        mstrCheckTypeForReport = "Automatic Payment"

        mintEmplWizardField = Fields.EmplChkType

        mintPayWizardField = Fields.EmplChkType

        mstrCheckTypeDescription = "automatic payment stub"

        txtStartingCheckNumber.LabelText = "Starting Stub Number"

        txtEndingCheckNumber.LabelText = "Ending Stub Number"

        txtBatchDescription.SearchColumnFilters = New ColumnFilter() {New ColumnFilter("AutomaticPaymentCount", Infragistics.Win.UltraWinGrid.FilterComparisionOperator.NotEquals, 0)}

    End Sub

End Class
