Imports JalnoRen.SasControls

' The pop-up calculator that a numeric field's calculator button opens.
Public Class CalculatorJobTests
    Implements IDisposable

    Private ReadOnly fx As New SuFixture
    Private mDriver As Timer

    Public Sub Dispose() Implements IDisposable.Dispose
        mDriver?.Dispose()
        fx.Dispose()
    End Sub

    <Fact>
    Public Sub TheCalculatorButtonOfAnAmountFieldPutsTheResultOfEnterInTheFieldAndMarksTheRecordChanged()
        Dim options As New frmApRequisitionOptions
        SuFixture.Run(options, "Show")
        Dim field = options.txtMinimumBidAmount
        field.TextBoxText = "7"
        Dim closedItself As Boolean
        ' The calculator opens modally from the click below, which blocks this method until it
        ' closes; this timer's ticks run inside that modal loop and drive the calculator.
        mDriver = New Timer With {.Interval = 100}
        AddHandler mDriver.Tick, Sub()
                                     Dim calc = SuFixture.Opened(Of suCalc)()
                                     ' Ticks that come before the calculator is shown modally
                                     ' return and try again 100 ms later.
                                     If calc Is Nothing OrElse Not calc.Visible OrElse Not calc.Modal Then Return
                                     mDriver.Stop()
                                     ' 12.5 * 2 gives the 25 asserted below.
                                     For Each key In {"1", "2", ".", "5", "*", "2"}
                                         calc.PushButton(key)
                                     Next
                                     SuFixture.Run(calc, "suCalc_KeyUp", calc, New KeyEventArgs(Keys.Enter))
                                     ' This is recorded before the fallback Close, so the
                                     ' assertion reflects Enter alone, while the fallback still
                                     ' lets the blocked click return.
                                     closedItself = calc.IsDisposed OrElse Not calc.Visible
                                     If Not closedItself Then calc.Close()
                                 End Sub
        mDriver.Start()
        SuFixture.Run(field, "cmdSearch_Click", field, EventArgs.Empty)
        Assert.True(closedItself)
        Assert.Equal(25D, field.TextBoxValue)
        ' Entering a result should also flag the field's data control as changed.
        Assert.True(field.SuDataControl.DataIsChanged)
        Assert.Empty(Application.OpenForms.OfType(Of suCalc))
    End Sub
End Class
