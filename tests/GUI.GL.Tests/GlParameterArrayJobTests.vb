''' <summary>
''' Forms that build their search or select parameters as IDbDataParameter(): opened as the GL menu opens them,
''' the tool the user presses sends its request with those parameters to the host, and no cast error is logged.
''' </summary>
Public Class GlParameterArrayJobTests
    Implements IDisposable

    Private ReadOnly fx As New GlFixture

    Private Function Sent(request As String) As Integer
        Return fx.Sql.Requests().Count(Function(l) l = "RPC " & request)
    End Function

    ''' <summary>Opens the form with a GL menu tool, lets it load and presses one of its tools; gives how often the
    ''' request was sent by the load, and the windows that showed.</summary>
    Private Function PressAfterLoad(Of T As Form)(handler As String, menuTool As String, tool As String, request As String, ByRef atLoad As Integer) As List(Of String)
        Dim loaded = 0
        Dim shown As List(Of String)
        Using menu As New frmGlMenu
            shown = GlFixture.AnswerModals(Sub()
                                               GlFixture.MenuTool(menu, handler, menuTool)
                                               Dim form = GlFixture.OpenForm(Of T)()
                                               WaitLoaded(form)
                                               loaded = Sent(request)
                                               PressTool(form, tool)
                                           End Sub)
        End Using
        atLoad = loaded
        Assert.DoesNotContain(fx.Sql.Requests(), Function(l) l.Contains("Specified cast"))
        Return shown
    End Function

    <Fact>
    Public Sub CheckReconciliationSearchesItsBatchesOnLoadAndOnFind()
        Const search = "CheckReconciliationBatches @BatchType='CheckReconciliation' @Posted=1"
        Dim atLoad = 0
        Dim shown = PressAfterLoad(Of frmGlCheckReconciliation)("CheckOptions", "CheckReconciliation", "Find", search, atLoad)
        Assert.True(atLoad > 0)
        Assert.True(Sent(search) > atLoad)
        ' Each search, its list refused by the empty database, closes itself: no answer closed it.
        Assert.DoesNotContain("frmSearch", shown)
    End Sub

    <Fact>
    Public Sub SystemFileNewReadsTheEmptyRecordForTheLoginAndModule()
        Dim request = $"pedSystem_get @SystemLogin='{SystemSettings.SystemLogin}' @Module='GeneralLedger'"
        Dim atLoad = 0
        PressAfterLoad(Of frmGlSystem)("MaintenanceOpts", "SystemFile", "New", request, atLoad)
        Assert.Equal(atLoad + 1, Sent(request))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        fx.Dispose()
    End Sub
End Class
