''' <summary>
''' The cash receipts entry form's totals grid, on the form that its batch screen opens for a batch: New, an entry typed
''' and Save find each totals row by its key.
''' </summary>
Public Class GlCashReceiptsTotalsJobTests
    Implements IDisposable

    Private ReadOnly fx As New GlFixture

    <Fact>
    Public Sub NewAndSaveOfAnEntryFindTheReceiptAndBatchTotalRows()
        ' As frmGlCashReceiptsBatches hands on the batch it closes on.
        Dim form As New frmGLCashReceipts With {.BatchKey = 77}
        GlFixture.AnswerModals(Sub()
                                   form.Show()
                                   WaitLoaded(form)
                               End Sub)
        Dim before = fx.Sql.Requests().Length
        GlFixture.AnswerModals(Sub()
                                   PressTool(form, "New")
                                   form.txtNetEntry.TextBoxText = "250.00"
                                   form.txtReceiptNumber.TextBoxText = "R-1207"
                                   PressTool(form, "Save")
                               End Sub)
        ' The empty database has no batch 77 to save into, but the totals log no error of their own.
        Dim logged = fx.Sql.Requests().Skip(before).Where(Function(l) l.StartsWith("RPC spsuSystemLogInsert ")).ToArray()
        Assert.DoesNotContain(logged, Function(l) l.Contains("@SubroutineName='GridTotals'") OrElse l.Contains("@SubroutineName='BatchTotals'"))
        Dim columns = form.grdTotals.DisplayLayout.Bands(0).Columns
        Assert.True(columns("RowName").Hidden AndAlso columns("RowKey").Hidden)
        Dim captions = form.grdTotals.Rows.Select(Function(r) r.Cells("TotalName").Text).ToArray()
        Assert.Contains("Receipt Number", captions)
        Assert.Contains("Batch Total", captions)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        fx.Dispose()
    End Sub
End Class
