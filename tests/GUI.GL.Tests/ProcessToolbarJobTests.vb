Imports JalnoRen.GUI

' A general ledger process form shows its Execute tool on a shown toolbar at load; clicked there, it starts the job.
Public Class ProcessToolbarJobTests
    Inherits ProcessFormTest

    <Fact>
    Public Sub FundsCopyNamesTheMissingFundFromItsToolbar()
        ' As the funds screen's Copy Accounts to New Fund opens it.
        Dim form As New frmGlFundsCopy
        ClickExecute(form)
        Assert.Equal("Old Fund Number", MainDataControl(form).GetInvalidControls())
    End Sub
End Class
