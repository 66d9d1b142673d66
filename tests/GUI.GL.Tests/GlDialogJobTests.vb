Imports System.Reflection
Imports Infragistics.Win.UltraWinToolbars

''' <summary>
''' General Ledger jobs whose main action opens a modal dialog (a search) or runs into the host's
''' error form: the test answers the dialog as a user would and sees what reached the host.
''' </summary>
Public Class GlDialogJobTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance of this class for each test, so each test works against its own
    ''' fixture. That fixture's request log is what Called searches, and its Dispose closes every
    ''' form the test leaves open.
    ''' </summary>
    Private ReadOnly fx As New GlFixture

    ''' <summary>
    ''' Runs the form's ModuleSpecificOptions handler as a toolbar click would. It passes the tool
    ''' found under the key in the form's barMenu. The cast means a form that is not a frmGLMaint
    ''' makes the call throw InvalidCastException before the handler runs.
    ''' </summary>
    Private Shared Sub Click(form As Form, key As String)
        GlFixture.Invoke(form, "ModuleSpecificOptions", New ToolClickEventArgs(CType(form, frmGLMaint).barMenu.Tools(key)))
    End Sub

    <Fact>
    Public Sub UnpostBudgetSearchesThePostedBudgetBatchesAndCancelledUnpostsNothing()
        ' The menu exists so that its DataEntryOpts handler opens the batch form. The Using block
        ' disposes it at the end of the test.
        Using menu As New frmGlMenu
            GlFixture.MenuTool(menu, "DataEntryOpts", "Budgets")
            ' The menu handler shows the form rather than returning it, so the test finds it among
            ' the open forms by type.
            Dim form = GlFixture.OpenForm(Of frmGlBudgetBatches)()
            ' No dialog action is given, so AnswerModals would cancel any dialog and answer OK to
            ' messages and error forms. It returns the name or text of each window it answered.
            Dim shown = GlFixture.AnswerModals(Sub() Click(form, "UnpostBatch"))
            ' The search, its list refused by the empty database, closes itself: no answer closed it.
            Assert.DoesNotContain("frmSearch", shown)
            ' Called matches the logged request from its start, so the batch type and posted flag
            ' must be the first parameters, in this order.
            Assert.NotNull(fx.Called("SearchBatch @BatchType='Budget' @Posted=1"))
            ' With no batch picked from the search, the unpost procedure is never sent.
            Assert.Null(fx.Called("UnPostBudget"))
            ' The form ends on its own cancel text in the first status panel after the search
            ' closes.
            Assert.Equal("Search cancelled.", form.sbStatus.Panels(0).Text)
        End Using
    End Sub

    <Fact>
    Public Sub CopyBatchSearchesTheJournalBatchesAndCancelledCopiesNothing()
        Using menu As New frmGlMenu
            GlFixture.MenuTool(menu, "DataEntryOpts", "ManualJournalEntries")
            Dim form = GlFixture.OpenForm(Of frmGLManualJournalBatches)()
            ' The ReverseCopyBatch tool is the one that opens the journal batch search.
            Dim shown = GlFixture.AnswerModals(Sub() Click(form, "ReverseCopyBatch"))
            ' The search, its list refused by the empty database, closes itself: no answer closed it.
            Assert.DoesNotContain("frmSearch", shown)
            Assert.NotNull(fx.Called("GlBatchSearch"))
            ' Reads the private mintCopyBatchKey by reflection. It must still be 0 after the
            ' search closes with no batch picked.
            Assert.Equal(0, CInt(GetType(frmGLManualJournalBatches).GetField("mintCopyBatchKey", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(form)))
            ' Without a picked batch, the copy procedure is never requested.
            Assert.Null(fx.Called("CopyBatch"))
        End Using
    End Sub

    <Fact>
    Public Sub ReallocateDisplayReadsTheBatchEntriesFromTheHost()
        ' The form is built directly, not through the menu. The test then sets the batch row and
        ' key that the menu path would supply.
        Using form As New frmGlReallocate
            ' The batch row carries only a ProcessingMonth column.
            Dim batches As New DataSet
            batches.Tables.Add("Batch").Columns.Add("ProcessingMonth", GetType(Date))
            form.BatchDataRow = batches.Tables(0).Rows.Add(#7/1/2024#)
            form.BatchKey = 41
            ' A load failure from Show is swallowed so the test can go on with the form as far as
            ' it loaded.
            Try
                form.Show()
            Catch ex As Exception
                ' The empty database has no screen settings for the form.
            End Try
            ' Two level-0 segments with Jan and Percent of -50 and 50: both lie inside -100 to
            ' 100, unlike the next test's rows.
            Dim percents As New DataTable("Percents")
            percents.Columns.Add("RevenueStructureSegmentKey", GetType(Integer))
            percents.Columns.Add("RevenueStructureSegmentCode")
            percents.Columns.Add("LevelNumber", GetType(Integer))
            percents.Columns.Add("Jan", GetType(Decimal))
            percents.Columns.Add("Percent", GetType(Decimal))
            percents.Rows.Add(3, "100", 0, -50D, -50D)
            percents.Rows.Add(4, "200", 0, 50D, 50D)
            ' The grid is given the table's default view directly, so Display works on these rows
            ' without reading them from the host.
            form.grdPercents.DataView = percents.DefaultView
            ' Display runs under AnswerModals so any message or error form it raises is answered
            ' and does not block the test.
            Dim shown = GlFixture.AnswerModals(Sub() GlFixture.Invoke(form, "Display"))
            ' The entries search must be the logged request whose first parameter is @BatchKey=0.
            Assert.NotNull(fx.Called("spSelectSearch @BatchKey=0"))
        End Using
    End Sub

    <Fact>
    Public Sub ReallocateLimitsThePercentEnteredNotAMonthsValue()
        Using form As New frmGlReallocate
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
            ' Jan is 10 on both rows while Percent is -150 and 150, so only the Percent column is
            ' out of range. A message here shows the limit is checked on Percent, not on a month.
            percents.Rows.Add(3, "100", 0, 10D, -150D)
            percents.Rows.Add(4, "200", 0, 10D, 150D)
            form.grdPercents.DataView = percents.DefaultView
            Dim shown = GlFixture.AnswerModals(Sub() GlFixture.Invoke(form, "Display"))
            ' Exactly one window is answered, the negative-limit message. The row with 150 raises
            ' nothing further before Display returns.
            Assert.Equal({"Negative percent cannot be below -100."}, shown.ToArray())
        End Using
    End Sub

    ''' <summary>A cash receipts batch form with one entry, on the batch row that its batch screen hands it.</summary>
    Private Shared Function CashReceiptsBatch(month As Date, recurring As Boolean) As frmGLCashReceipts
        ' Built directly; the screen-settings failure on Show is swallowed as in the reallocate
        ' tests.
        Dim form As New frmGLCashReceipts
        Try
            form.Show()
        Catch ex As Exception
            ' The empty database has no screen settings for the form.
        End Try
        ' One entry of amount 10 goes into the main data control's search view. That control is
        ' read from frmMaint's private _dcMainDataControl by reflection, so posting has an entry
        ' to count. The empty-view test in GlMoreJobTests expects a stop before the post dialog
        ' instead.
        Dim entries As New DataTable("Entries")
        entries.Columns.Add("Amount", GetType(Decimal))
        entries.Rows.Add(10D)
        CType(GetType(frmMaint).GetField("_dcMainDataControl", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(form), JalnoRen.SasControls.SuDataControl).SearchDataView = entries.DefaultView
        ' The batch row has the month, the recurring flag and pkey 41, which matches the BatchKey
        ' set below.
        Dim batches As New DataSet
        batches.Tables.Add("Batch").Columns.Add("BatchMonth", GetType(Date))
        batches.Tables(0).Columns.Add("RecurringBatch", GetType(Boolean))
        batches.Tables(0).Columns.Add("pkey", GetType(Integer))
        form.BatchDataRow = batches.Tables(0).Rows.Add(month, recurring, 41)
        form.BatchKey = 41
        Return form
    End Function

    <Fact>
    Public Sub PostEntriesConfirmedInItsDialogHandsTheBatchToTheLedger()
        Using form = CashReceiptsBatch(#7/1/2024#, False)
            ' BatchOptions gets the PostEntries tool. The dialog action then runs Execute on
            ' frmGlBatchPost once it is enabled, as the user's confirm would.
            Dim shown = GlFixture.AnswerModals(Sub() GlFixture.Invoke(form, "BatchOptions", New ToolClickEventArgs(form.barMenu.Tools("PostEntries"))),
                                               Sub(dialog) GlFixture.Invoke(dialog, "Execute"))
            ' The dialog's name is in shown because AnswerModals records each dialog it hands to
            ' the action.
            Assert.Contains("frmGlBatchPost", shown)
            ' The ledger posts transfer, memo, check and ECP batches; a cash receipts batch gets the base answer.
            Assert.Equal("Error posting batch.", form.sbStatus.Panels(0).Text)
        End Using
    End Sub

    <Fact>
    Public Sub PostOfARecurringDecemberBatchOffersJanuaryOfTheNextYear()
        ' MinValue stays only if the dialog action never ran, so the final assert also fails in
        ' that case.
        Dim month = Date.MinValue
        Using form = CashReceiptsBatch(#12/1/2024#, True)
            GlFixture.AnswerModals(Sub() GlFixture.Invoke(form, "BatchOptions", New ToolClickEventArgs(form.barMenu.Tools("PostEntries"))),
                                   Sub(dialog)
                                       ' The offered month is read while the dialog is still open,
                                       ' before ProcessCancel closes it.
                                       month = CType(dialog, frmGlBatchPost).NewProcessingMonth
                                       PressTool(dialog, "ProcessCancel")
                                   End Sub)
            ' A recurring batch in month 12 is offered month 1, with the year raised by one.
            Assert.Equal(#1/1/2025#, month)
        End Using
    End Sub

    <Fact>
    Public Sub CrosswalkPostBacksUpFirstAndWithoutABackupPostsNothing()
        ' Captured inside the dialog action because the backup dialog is closed by the time
        ' AnswerModals returns.
        Dim backupStatus = ""
        Using form As New frmGlCrosswalk
            ' Show and the post both run inside one action, so the load's error forms and the
            ' backup dialog are answered alike.
            Dim shown = GlFixture.AnswerModals(Sub()
                                                   form.Show()
                                                   GlFixture.Invoke(form, "BatchOptions", New ToolClickEventArgs(form.barMenu.Tools("PostEntries")))
                                               End Sub,
                                               Sub(dialog)
                                                   ' Execute on the backup dialog sends spBackup, which
                                                   ' the empty database refuses.
                                                   GlFixture.Invoke(dialog, "Execute")
                                                   ' The backup dialog's status is read before
                                                   ' ProcessCancel closes it.
                                                   backupStatus = CType(dialog, frmMaint).sbStatus.Panels(0).Text
                                                   PressTool(dialog, "ProcessCancel")
                                               End Sub)
            Assert.Contains("frmSuBackup", shown)
            Assert.Equal("Error backing up database.", backupStatus)
            Assert.NotNull(fx.Called("spBackup"))
            ' The requirement message follows the backup dialog's close, so it is the last window
            ' answered.
            Assert.Equal("You must have a successful backup to continue.", shown.Last())
            ' Without a backup, the crosswalk procedure is never requested.
            Assert.Null(fx.Called("GLCrosswalk"))
        End Using
    End Sub

    <Fact>
    Public Sub FlexSelectionValidatesTheFormulaOnSaveAndCancelledKeepsTheWizardsSelection()
        ' Captured inside the dialog action, as backupStatus is in the crosswalk test.
        Dim selectionStatus = ""
        Using form As New frmGlFlexWizard
            Dim shown = GlFixture.AnswerModals(Sub()
                                                   form.Show()
                                                   ' RecordSelection opens frmGlFlexSelection modally,
                                                   ' and the dialog action below answers it.
                                                   GlFixture.Invoke(form, "RecordSelection")
                                               End Sub,
                                               Sub(dialog)
                                                   CType(dialog, frmGlFlexSelection).txtFormulaCode.TextBoxText = "{Fund Number} = '10'"
                                                   ' The string argument makes Invoke pick the Record
                                                   ' overload that takes one String.
                                                   GlFixture.Invoke(dialog, "Record", "Save")
                                                   selectionStatus = CType(dialog, frmMaint).sbStatus.Panels(0).Text
                                                   ' The cancel closes the dialog after the failed
                                                   ' save.
                                                   GlFixture.Invoke(dialog, "RecordCancel")
                                               End Sub)
            Assert.Contains("frmGlFlexSelection", shown)
            ' The formula is checked against the report view's joins, which the empty database lacks.
            Assert.NotNull(fx.Called("ViewGroupJoins"))
            Assert.Equal("Data failed validation.", selectionStatus)
            ' The wizard's private selection field, read by reflection, must still be empty: the
            ' failed save and the cancel hand no formula back.
            Assert.Equal("", GetType(frmGlFlexWizard).GetField("mstrRecordSelection", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(form))
        End Using
    End Sub

    ''' <summary>
    ''' Closes any forms still open and ends the fixture.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        fx.Dispose()
    End Sub
End Class
