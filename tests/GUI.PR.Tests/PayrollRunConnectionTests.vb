Imports JalnoRen.GUI

' The payroll run as the menu starts it: the process form opens its own connection for the calculation,
' and the calculation request reaches the host.
Public Class PayrollRunConnectionTests
    Inherits ProcessFormTest

    Public Sub New()
        MyBase.New(DialogResult.Yes)
    End Sub

    ' Execute on the run form, confirmed, hands the batch to the process form, whose calculation goes to
    ' the host on a connection that Mono's SqlClient accepts (the empty database holds no batch: key 0).
    <Fact>
    Public Sub CalculatePayrollSendsTheCalculationToTheHost()
        ClickExecute(New frmPrRun)
        Dim until = Date.Now.AddSeconds(5)
        Do Until mSql.Requests().Any(Function(l) l.StartsWith("RPC tPayrollProcess")) OrElse Date.Now > until
            Application.DoEvents()
        Loop
        Assert.Contains("Do you want to continue calculating the payroll?", Shown)
        Assert.Contains(mSql.Requests(), Function(l) l.StartsWith("RPC tPayrollProcess @PayrollProcessBatchKey="))
    End Sub
End Class
