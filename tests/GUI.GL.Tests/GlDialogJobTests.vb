Imports System.Reflection
Imports Infragistics.Win.UltraWinToolbars

''' <summary>
''' General Ledger jobs whose main action opens a modal dialog (a search) or runs into the host's
''' error form: the test answers the dialog as a user would and sees what reached the host.
''' </summary>
Public Class GlDialogJobTests
    Implements IDisposable

    Private ReadOnly fx As New GlFixture

    Private Shared Sub Click(form As Form, key As String)
        GlFixture.Invoke(form, "ModuleSpecificOptions", New ToolClickEventArgs(CType(form, frmGLMaint).barMenu.Tools(key)))
    End Sub

    <Fact>
    Public Sub UnpostBudgetSearchesThePostedBudgetBatchesAndCancelledUnpostsNothing()
        Using menu As New frmGlMenu
            GlFixture.MenuTool(menu, "DataEntryOpts", "Budgets")
            Dim form = GlFixture.OpenForm(Of frmGlBudgetBatches)()
            Dim shown = GlFixture.AnswerModals(Sub() Click(form, "UnpostBatch"))
            Assert.Contains("frmSearch", shown)
            Assert.NotNull(fx.Called("SearchBatch @BatchType='Budget' @Posted=1"))
            Assert.Null(fx.Called("UnPostBudget"))
            Assert.Equal("Search cancelled.", form.sbStatus.Panels(0).Text)
        End Using
    End Sub

    <Fact>
    Public Sub CopyBatchSearchesTheJournalBatchesAndCancelledCopiesNothing()
        Using menu As New frmGlMenu
            GlFixture.MenuTool(menu, "DataEntryOpts", "ManualJournalEntries")
            Dim form = GlFixture.OpenForm(Of frmGLManualJournalBatches)()
            Dim shown = GlFixture.AnswerModals(Sub() Click(form, "ReverseCopyBatch"))
            Assert.Contains("frmSearch", shown)
            Assert.NotNull(fx.Called("GlBatchSearch"))
            Assert.Equal(0, CInt(GetType(frmGLManualJournalBatches).GetField("mintCopyBatchKey", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(form)))
            Assert.Null(fx.Called("CopyBatch"))
        End Using
    End Sub

    <Fact>
    Public Sub ReallocateDisplayReadsTheBatchEntriesFromTheHost()
        Using form As New frmGlReallocate
            Dim batches As New DataSet
            batches.Tables.Add("Batch").Columns.Add("ProcessingMonth", GetType(Date))
            form.BatchDataRow = batches.Tables(0).Rows.Add(#7/1/2024#)
            form.BatchKey = 41
            Try
                form.Show()
            Catch ex As Exception
                ' The empty database has no screen settings for the form.
            End Try
            Dim percents As New DataTable("Percents")
            percents.Columns.Add("RevenueStructureSegmentKey", GetType(Integer))
            percents.Columns.Add("RevenueStructureSegmentCode")
            percents.Columns.Add("LevelNumber", GetType(Integer))
            percents.Columns.Add("Jan", GetType(Decimal))
            percents.Columns.Add("Percent", GetType(Decimal))
            percents.Rows.Add(3, "100", 0, -50D, -50D)
            percents.Rows.Add(4, "200", 0, 50D, 50D)
            form.grdPercents.DataView = percents.DefaultView
            Dim shown = GlFixture.AnswerModals(Sub() GlFixture.Invoke(form, "Display"))
            Assert.NotNull(fx.Called("spSelectSearch @BatchKey=0"))
        End Using
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        fx.Dispose()
    End Sub
End Class
