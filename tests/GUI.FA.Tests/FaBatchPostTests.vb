Imports JalnoRen.GUI
Imports NortaNix

''' <summary>
''' The fixed-asset batch post against the SQL Server stand-in, whose empty database gives no batch
''' entries: the post is read where the business layer hands it to the host.
''' </summary>
Public Class FaBatchPostTests
    Inherits ProcessFormTest

    ' Each FA batch type, of the process forms and of the batch header forms, posts through the FA
    ' post procedure of the process form it opens, with GL's post parameters; a month given is sent
    ' as @RecurringMonth, none given sends none. (The batch forms' Post stops at "There are no
    ' entries in this batch." while the empty database holds no entries.)
    <Fact>
    Public Sub BatchPostSendsTheFixedAssetPostOfTheBatchType()
        Dim fixedAssets As New JalnoRen.Business.FixedAssets
        fixedAssets.BatchPost(7, SU.LookUpValues.BatchTypes.ProcessDepreciation, True, #1/31/2024#)
        fixedAssets.BatchPost(12, SU.LookUpValues.BatchTypes.ProcessCatchupDepreciation, False, Nothing)
        Dim headerTypes = {SU.LookUpValues.BatchTypes.AddNew, SU.LookUpValues.BatchTypes.Adjust, SU.LookUpValues.BatchTypes.AssetDisposal,
                           SU.LookUpValues.BatchTypes.Depreciation, SU.LookUpValues.BatchTypes.AssetDepreciation,
                           SU.LookUpValues.BatchTypes.liReplacementCostBatchType}
        For i = 0 To headerTypes.Length - 1
            fixedAssets.BatchPost(20 + i, headerTypes(i), False, Nothing)
        Next
        Dim rpc = mSql.Requests().Where(Function(l) l.StartsWith("RPC spfa")).ToArray()
        Assert.Equal(8, rpc.Length)
        Assert.StartsWith("RPC spfaDepreciationPostProcess @BatchKey=7 @CurrentUserKey=1 @DeleteZeroes=1 @RecurringMonth=", rpc(0))
        Assert.Equal("RPC spfaCatchUpPostProcess @BatchKey=12 @CurrentUserKey=1 @DeleteZeroes=0", rpc(1))
        Dim posts = {"spfaBatchPostProcess", "spfaBatchPostProcess", "spfaBatchPostProcess", "spfaDepreciationPostProcess",
                     "spfaCatchUpPostProcess", "spfaReplacementCostPostProcess"}
        For i = 0 To posts.Length - 1
            Assert.Equal("RPC " & posts(i) & " @BatchKey=" & (20 + i) & " @CurrentUserKey=1 @DeleteZeroes=0", rpc(2 + i))
        Next
    End Sub
End Class
