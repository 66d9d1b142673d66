Imports JalnoRen.GUI

' Fixed asset and report writer process forms show their Execute tool on a shown toolbar at load;
' clicked there, it starts the job. The room inventory process has its own process tools.
Public Class ProcessToolbarJobTests
    Inherits ProcessFormTest

    <Fact>
    Public Sub ReplacementCostAsksBeforePostingFromItsToolbar()
        ' As the batch form opens it for its batch.
        ClickExecute(New frmFaProcessReplacementCost With {.BatchKey = 7})
        Assert.Contains("Would you like to continue to post replacement cost?", Shown)
    End Sub

    <Fact>
    Public Sub ReportWriterRunAsksForAReportFromItsToolbar()
        ClickExecute(New frmRwMainScreen)
        Assert.Contains("You must select a report to run.", Shown)
    End Sub

    <Fact>
    Public Sub RoomInventoryProcessLoadsWithItsOwnProcessTools()
        ' As the menu's Options > Process Room Inventory opens it.
        Dim form As New frmFaProcessRoom
        form.Show()
        WaitLoaded(form)
        ' The room's own process bar holds its four tools; the entry tools show until a tab of another step opens.
        Dim bar = form.barMenu.Toolbars("mnuProcessRoom")
        Assert.True(bar.Visible)
        Assert.Equal({"UpdateSelectedEntries", "IgnoreSelectedEntries", "AddAssets", "DisposeAssets"}, bar.Tools.Cast(Of Infragistics.Win.UltraWinToolbars.ToolBase).Select(Function(t) t.Key))
        Assert.True(form.barMenu.Tools("UpdateSelectedEntries").SharedProps.Visible)
    End Sub
End Class
