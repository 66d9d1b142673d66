Imports JalnoRen.GUI

' Add New Assets, opened as its batch form opens it for the saved batch: the empty database refuses the
' batch's row, so the form closes itself while it is still loading and no window is left behind. (The
' room inventory batch key stays 0, as the batch form opened from the menu hands it.)
Public Class FaAssetsNewCloseTests
    Inherits ProcessFormTest

    <Fact>
    Public Sub AddNewAssetsWhoseBatchTheDatabaseRefusesClosesItsWindow()
        Dim form As New frmFaAssetsNew
        form.BatchKey = 21
        form.Show()
        WaitLoaded(form)
        Assert.Contains(mSql.Requests(), Function(l) l.StartsWith("RPC BatchSelect @Key=21"))
        Assert.True(form.IsDisposed)
    End Sub
End Class
