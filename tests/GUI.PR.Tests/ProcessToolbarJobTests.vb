Imports JalnoRen.GUI

' A payroll process form shows its Execute tool on a shown toolbar at load; clicked there, it starts the job.
Public Class ProcessToolbarJobTests
    Inherits ProcessFormTest

    <Fact>
    Public Sub IncrementYearsOfServiceAsksForTheEmployeesFromItsToolbar()
        ClickExecute(New frmPrIncrementYearsOfService)
        Assert.Contains("There are no employees selected", Shown)
    End Sub
End Class
