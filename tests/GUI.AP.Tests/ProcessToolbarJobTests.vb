Imports JalnoRen.GUI

' A payables process form shows its Execute tool on a shown toolbar at load; clicked there, it starts the job.
Public Class ProcessToolbarJobTests
    Inherits ProcessFormTest

    <Fact>
    Public Sub InvoiceTransferChecksItsPathFromItsToolbar()
        Dim form As New frmApInvoiceTransfer
        form.Show()
        WaitLoaded(form)
        form.txtNetworkPath.TextBoxText = "/nonexistent/invoices.txt"
        ClickExecute(form)
        Assert.Equal(JalnoRen.SasControls.ValidationCodes.vInvalidLookUpData, form.txtNetworkPath.ValidCode)
    End Sub
End Class
