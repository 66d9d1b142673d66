Imports System.Reflection

''' <summary>
''' General Ledger jobs that the batch, chart-of-accounts, fund and check screens open: the entry forms and
''' sub-screens read their records from the host, their options reach their own procedures, and their main
''' action stops at its own message or question on an empty screen with nothing sent to the host.
''' </summary>
Public Class GlMoreJobTests
    Implements IDisposable

    ''' <summary>
    ''' Each test gets its own fixture and request log.
    ''' </summary>
    Private ReadOnly fx As New GlFixture

    ''' <summary>Answers each modal message box with a button and cancels any other modal dialog, keeping what showed.</summary>
    Private NotInheritable Class DialogAnswer
        Implements IDisposable
        ''' <summary>
        ''' A Windows Forms timer ticks on the UI thread. A modal dialog runs its own message loop,
        ''' so ticks still arrive while a dialog is up.
        ''' </summary>
        Private ReadOnly mTimer As New Timer With {.Interval = 50}
        Public ReadOnly Shown As New List(Of String)
        Public Sub New(answer As DialogResult)
            AddHandler mTimer.Tick, Sub()
                                        ' Each tick answers at most one window, walking from the
                                        ' oldest open form. Unlike AnswerModals, it leaves the
                                        ' fixture's throwing LogException in place.
                                        For Each f As Form In Application.OpenForms
                                            If f.IsDisposed OrElse Not f.Visible Then Continue For
                                            If f.GetType().Name.Contains("MessageBox") Then
                                                Dim text = f.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
                                                ' A message box's text comes from its private
                                                ' msgbox_text field when that exists, otherwise from
                                                ' its caption.
                                                Shown.Add(If(text Is Nothing, f.Text, CStr(text.GetValue(f))))
                                                ' Setting DialogResult on a modal form closes it.
                                                f.DialogResult = answer
                                                Exit For
                                            ElseIf f.Modal Then
                                                Shown.Add(f.GetType().Name)
                                                f.DialogResult = DialogResult.Cancel
                                                Exit For
                                            End If
                                        Next
                                    End Sub
            ' Starting in the constructor covers everything done inside the test's Using block.
            mTimer.Start()
        End Sub
        Public Sub Dispose() Implements IDisposable.Dispose
            ' Disposing the timer stops it, so it cannot answer windows in later tests.
            mTimer.Dispose()
        End Sub
    End Class

    ''' <summary>
    ''' Creates the form through its parameterless constructor and shows it. DoEvents then lets
    ''' pending load messages run before the test goes on.
    ''' </summary>
    Private Shared Function Open(formType As Type) As Form
        Dim form = CType(Activator.CreateInstance(formType), Form)
        Try
            form.Show()
        Catch ex As Exception
            ' The empty database has no screen settings for the form, and some loads (the combine and file
            ' screens) then stop on what they did not get; Mono passes that out of Show only at times.
        End Try
        Application.DoEvents()
        Return form
    End Function

    ''' <summary>The procedure calls sent since a count of requests, without the error log the program writes.</summary>
    Private Function SentSince(before As Integer) As String()
        ' Only procedure calls count, and the program's error-log inserts are dropped. A screen
        ' that logs an error still counts as sending nothing.
        Return fx.Sql.Requests().Skip(before).Where(Function(l) l.StartsWith("RPC ") AndAlso Not l.StartsWith("RPC spsuSystemLogInsert ")).ToArray()
    End Function

    ''' <summary>
    ''' Each row pairs a form with the select procedure its main data control sends.
    ''' </summary>
    <Theory>
    <InlineData(GetType(frmGLManualJournalEntries), "TransactionMJSelect")>
    <InlineData(GetType(frmGLCashReceipts), "CashReceiptsDetail")>
    <InlineData(GetType(frmGLBudgets), "SelectBudgetsList")>
    <InlineData(GetType(frmGlBudgetTransfer), "GeneralLedgerBudgetTransfer")>
    <InlineData(GetType(frmGlChangeAccountStructure), "GlAccountView")>
    <InlineData(GetType(frmGlCrosswalk), "ChartOfAccountXwalk")>
    <InlineData(GetType(frmGlCoaCombine), "EPROCEDURE_IDS_NAMES_ALL_SELECT")>
    Public Sub FormReadsItsRecordFromTheHost(formType As Type, procedure As String)
        Using form = Open(formType)
            Dim dc = CType(GetType(frmMaint).GetField("_dcMainDataControl", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(form), JalnoRen.SasControls.SuDataControl)
            ' ThrowsAny accepts any exception type; the next line checks its innermost message.
            Dim ex = Assert.ThrowsAny(Of Exception)(Sub() dc.DataFind(41L))
            Assert.Contains("Could not find stored procedure '" & procedure & "'", ex.GetBaseException().Message)
            ' The request is logged even though the database lacks the procedure.
            Assert.NotNull(fx.Called(procedure & " @Key=41"))
        End Using
    End Sub

    ''' <summary>
    ''' Each row gives the form, the action to invoke and the one message expected on an empty
    ''' screen.
    ''' </summary>
    <Theory>
    <InlineData(GetType(frmGlBudgetTransfer), "Execute", "There is nothing to post.")>
    <InlineData(GetType(frmGlAccountTransfer), "Execute", "There is nothing to post.")>
    <InlineData(GetType(frmGlExportChecks), "Execute", "Not enough information to export.")>
    Public Sub EmptyScreenShowsItsMessageAndSendsNothing(formType As Type, action As String, message As String)
        ' The OK answer closes the message so the action can return.
        Using form = Open(formType), answer As New DialogAnswer(DialogResult.OK)
            Dim before = fx.Sql.Requests().Length
            GlFixture.Invoke(form, action)
            Application.DoEvents()
            ' Exactly one window must be answered, and it must be this message.
            Assert.Equal({message}, answer.Shown.ToArray())
            Assert.Empty(SentSince(before))
        End Using
    End Sub

    <Fact>
    Public Sub BatchPostOfABatchWithoutEntriesStopsBeforeItsDialog()
        Using form = CType(Open(GetType(frmGLCashReceipts)), frmMaint), answer As New DialogAnswer(DialogResult.OK)
            Dim dc = CType(GetType(frmMaint).GetField("_dcMainDataControl", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(form), JalnoRen.SasControls.SuDataControl)
            ' An empty table gives the batch zero entries; CashReceiptsBatch in GlDialogJobTests
            ' gives one.
            dc.SearchDataView = New DataTable().DefaultView
            Dim before = fx.Sql.Requests().Length
            ' PostEntries is invoked directly, not through the BatchOptions tool.
            GlFixture.Invoke(form, "PostEntries")
            Application.DoEvents()
            Assert.Equal({"There are no entries in this batch."}, answer.Shown.ToArray())
            ' No post dialog is left open.
            Assert.Null(GlFixture.OpenForm(Of frmGlBatchPost)())
            Assert.Empty(SentSince(before))
        End Using
    End Sub

    <Theory>
    <InlineData(GetType(frmGlCoaCombine), "Do you want to combine these IDs?")>
    Public Sub ExecuteAsksFirstAndNoSendsNothing(formType As Type, question As String)
        ' Answering No must stop the combine before anything reaches the host.
        Using form = Open(formType), answer As New DialogAnswer(DialogResult.No)
            Dim before = fx.Sql.Requests().Length
            GlFixture.Invoke(form, "Execute")
            Application.DoEvents()
            Assert.Equal({question}, answer.Shown.ToArray())
            Assert.Empty(SentSince(before))
        End Using
    End Sub

    <Fact>
    Public Sub AddNewAccountsWithNoRowsStopsAtNothingToPost()
        ' A Yes answer would confirm any question, yet none is shown: with no rows, Execute stops
        ' before asking.
        Using form = Open(GetType(frmGlAddNewAccounts)), answer As New DialogAnswer(DialogResult.Yes)
            Dim before = fx.Sql.Requests().Length
            GlFixture.Invoke(form, "Execute")
            Application.DoEvents()
            Assert.Empty(answer.Shown)
            Assert.Empty(SentSince(before))
            ' The stop is reported only in the first status panel.
            Assert.Equal("Nothing to post.", CType(form, frmMaint).sbStatus.Panels(0).Text)
        End Using
    End Sub

    <Fact>
    Public Sub TransferJournalEntriesListsTheJournalsBatchesFromTheHost()
        Using form = Open(GetType(frmGLManualJournalEntries))
            Dim before = fx.Sql.Requests().Length
            ' The string argument selects the TransferSelect overload that takes a journal code.
            GlFixture.Invoke(form, "TransferSelect", "PJ")
            ' Exactly one procedure call is sent: the batch list for journal PJ.
            Assert.Equal({"RPC GlJournalBatches @JournalCode='PJ'"}, SentSince(before))
            ' The form ends on its error status after that one request.
            Assert.Equal("Error transferring journal.", CType(form, frmMaint).sbStatus.Panels(0).Text)
        End Using
    End Sub

    ''' <summary>
    ''' Closes remaining forms and ends the fixture.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        fx.Dispose()
    End Sub
End Class
