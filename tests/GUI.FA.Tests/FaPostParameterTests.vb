Imports JalnoRen.GUI
Imports NortaNix

''' <summary>
''' The depreciation batch form builds its batch search parameters as IDbDataParameter(): opened as the
''' depreciation batch form opens it, its Post tool sends that search with those parameters to the host
''' and logs no cast error.
''' </summary>
Public Class FaPostParameterTests
    Implements IDisposable

    Private ReadOnly mServer As New SqlStandIn

    Public Sub New()
        SystemSettings.connectionString = mServer.ConnectionString
        SystemSettings.ServerName = "127.0.0.1," & mServer.Port
        SystemSettings.DatabaseName = "SASTest"
        SystemSettings.CurrentUserKey = 1
    End Sub

    <Fact>
    Public Sub PostSearchesTheBatchEntriesWithTheFormsParameters()
        ' The modal windows are answered from before the form is made: its toolbars can log an error as they build.
        Using timer As New Timer With {.Interval = 50}
            AnswerModals(timer, DialogResult.OK)
            Using form As New frmFaProcessDepreciation With {.BatchKey = 7}
                form.Show()
                WaitLoaded(form)
                ' The Post tool shows for a user whose rights (from the database) allow the batch post,
                ' which the empty database gives no one: it is clicked through the toolbars manager.
                Dim bar As Object = GetType(frmMaint).GetProperty("mainMenuBar", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(form)
                bar.GetType().GetMethod("RaiseToolClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(bar, {bar.Tools("PostEntries")})
                Application.DoEvents()
            End Using
        End Using
        Assert.Contains("RPC FaBatch @BatchType='ProcessDepreciation' @Posted=0", mServer.Requests())
        Assert.DoesNotContain(mServer.Requests(), Function(l) l.Contains("Specified cast"))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        mServer.Dispose()
    End Sub
End Class
