Imports JalnoRen.GUI

' A negotiations process form shows its Execute tool on a shown toolbar at load; clicked there, it starts the job.
Public Class ProcessToolbarJobTests
    Inherits ProcessFormTest

    <Fact>
    Public Sub UpdatePayrollValidatesThePackageFromItsToolbar()
        Dim form As New frmNgUpdatePayroll
        ClickExecute(form)
        Assert.Equal("Data failed validation.", form.sbStatus.Panels(0).Text)
    End Sub
End Class
