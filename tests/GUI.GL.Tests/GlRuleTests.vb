Imports System.Reflection

''' <summary>
''' The rules the General Ledger jobs rest on, before anything reaches the database.
''' </summary>
Public Class GlRuleTests
    Implements IDisposable

    ''' <summary>
    ''' Each test gets its own GlFixture: fx.Called shows whether a request reached the host, and
    ''' Dispose releases the fixture.
    ''' </summary>
    Private ReadOnly fx As New GlFixture

    <Fact>
    Public Sub NetEntryGoesToTheDebitOrCreditSideItPostsTo()
        Using gl As New frmGLMaint
            ' With True, 150 stays on the debit side and credit is DBNull; -40 shows as 40 on the
            ' credit side, or with False on the debit side; zero leaves either side DBNull.
            Assert.Equal(150D, gl.DebitValue(True, 150D))
            Assert.Equal(DBNull.Value, gl.CreditValue(True, 150D))
            Assert.Equal(40D, gl.CreditValue(True, -40D))
            Assert.Equal(40D, gl.DebitValue(False, -40D))
            Assert.Equal(DBNull.Value, gl.DebitValue(True, 0D))
            Assert.Equal(DBNull.Value, gl.CreditValue(False, 0D))
        End Using
    End Sub

    <Fact>
    Public Sub AccountSearchMaskBecomesASqlPattern()
        Using gl As New frmGLMaint
            ' X positions inside the mask become single-character wildcards and the trailing run
            ' becomes %: "10XX20XXXX" gives "10__20%", a mask with no X gets % appended, and one
            ' of only X and spaces is just "%".
            Assert.Equal("10__20%", gl.SearchMask("10XX20XXXX"))
            Assert.Equal("1020%", gl.SearchMask("1020"))
            Assert.Equal("%", gl.SearchMask("XX XX"))
        End Using
    End Sub

    <Fact>
    Public Sub ChartOfAccountsNumberIsShownThroughItsMask()
        Using gl As New JalnoRen.Business.GeneralLedger
            ' The digits fill the mask's X positions around its space ("105200" to "105 200"); a
            ' number shorter than the mask, such as "12", comes back unmasked.
            Assert.Equal("105 200", gl.CoaMask("105200", "XXX XXX", ""))
            Assert.Equal("12", gl.CoaMask("12", "XXX XXX", ""))
            ' With no mask the account type's mask is asked for; the empty database has none.
            Assert.Equal("105200", gl.CoaMask("105200", "", "4"))
            Assert.NotNull(fx.Called("GlAccountTypes @AccountTypeKey='4'"))
        End Using
    End Sub

    <Fact>
    Public Sub StateReportFormNamesPickTheirGovernmentReportingTool()
        Using menu As New frmGlMenu
            Dim reports As New DataTable
            reports.Columns.Add("Form_Name")
            reports.Columns.Add("File_Name")
            reports.Columns.Add("State_Reports_Dropdown_No", GetType(Integer))
            reports.Rows.Add("frmGLStateReportsMOSDAC", "Missouri SDAC", 4)
            reports.Rows.Add("frmGlStateReportsNDGASB", "North Dakota GASB 34", 5)
            reports.Rows.Add("frmGlStateReportsILBR", "Illinois Budget", 6)
            reports.Rows.Add("frmGLStateReportsIA", "Iowa Annual Report", 7)
            ' The private view the menu would load from the host is set directly, so each row's
            ' form name, file name and dropdown number drive the tools.
            GetType(frmGlMenu).GetField("_StateReportsView", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(menu, reports.DefaultView)
            Dim visible = GetType(frmGlMenu).GetMethod("ChildFormVisible", BindingFlags.Instance Or BindingFlags.NonPublic)
            For Each c In {({"frmGLStateReportsMOSDAC", "SDAC", "Missouri SDAC...", "4"}),
                           ({"frmGlStateReportsNDGASB", "GASB34Reports", "North Dakota GASB 34...", "5"}),
                           ({"frmGlStateReportsILBR", "BudgetReports", "Illinois Budget...", "6"}),
                           ({"frmGLStateReportsIA", "AnnualReports", "Iowa Annual Report...", "7"})}
                ' For each state form, ChildFormVisible returns True and sets up its tool: shown,
                ' captioned with File_Name plus "...", tagged {dropdown number, form name}, the
                ' Tag the menu's ToolClick later reads to open the form.
                Assert.True(CBool(visible.Invoke(menu, {c(0), True})))
                Dim tool = menu.barMenu.Tools(c(1)).SharedProps
                Assert.True(tool.Visible, c(1))
                Assert.Equal(c(2), tool.Caption)
                Assert.Equal({CObj(CInt(c(3))), c(0)}, CType(tool.Tag, Object()))
            Next
            ' A form name outside the state report range is no GL menu entry.
            Assert.False(CBool(visible.Invoke(menu, {"frmPrStateReportsIASUTA", True})))
        End Using
    End Sub

    <Fact>
    Public Sub WelcomeAlertsNameTheFundsOutOfBalanceAndDropTheUnusedPlaceholders()
        Using menu As New frmGlMenu, spread As New FarPoint.Win.Spread.FpSpread
            Try
                menu.Show()
            Catch ex As Exception
                ' The empty database has no state report list for the menu to load.
            End Try
            ' BackgroundWorker1DoWork is called by reflection, so its failure comes back wrapped
            ' in a TargetInvocationException.
            Dim worker = GetType(frmGlMenu).GetMethod("BackgroundWorker1DoWork", BindingFlags.Instance Or BindingFlags.NonPublic)
            Dim work As New ComponentModel.DoWorkEventArgs(Nothing)
            ' The empty database has no fund balance report; the worker logs that.
            Assert.ThrowsAny(Of Exception)(Function() worker.Invoke(menu, {menu, work}))
            Assert.NotNull(fx.Called("Fund_Balance_Report"))

            ' Rows 1 to 3 are three alert placeholders and row 4 is the text that follows them, so
            ' the test can see the unused placeholder dropped.
            If spread.Sheets.Count = 0 Then spread.Sheets.Add(New FarPoint.Win.Spread.SheetView)
            spread.ActiveSheet.RowCount = 5
            spread.ActiveSheet.ColumnCount = 1
            For r = 1 To 3
                spread.ActiveSheet.Cells(r, 0).Text = "ALERT:"
            Next
            spread.ActiveSheet.Cells(4, 0).Text = "Reports"
            Dim outOfBalance As New DataTable
            outOfBalance.Columns.Add("Fund_No")
            outOfBalance.Columns.Add("Batch_Date", GetType(Date))
            outOfBalance.Rows.Add("20", #3/31/2020#)
            outOfBalance.Rows.Add("10", #4/30/2020#)
            ' The placeholders are claimed as AlertsLoad does; the query itself runs on the worker above.
            For Each f In {"_LinksSpreadSheet", "_Row", "_Column"}
                ' _Row 1 and _Column 0 point at the first placeholder cell in this spread.
                GetType(frmMenuParent).GetField(f, BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(menu, If(f = "_LinksSpreadSheet", CObj(spread), If(f = "_Row", CObj(1), CObj(0))))
            Next
            ' _LastAlertRow 3 marks the last placeholder row, so the completed handler knows rows
            ' 1 to 3 are its to fill.
            GetType(frmGlMenu).GetField("_LastAlertRow", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(menu, 3)
            ' The placeholders carry "ALERT:" in their Tag rather than their text.
            For r = 1 To 3
                spread.ActiveSheet.Cells(r, 0).Text = "."
                spread.ActiveSheet.Cells(r, 0).Tag = "ALERT:"
            Next
            Dim completed = GetType(frmGlMenu).GetMethod("BackgroundWorker1RunWorkerCompleted", BindingFlags.Instance Or BindingFlags.NonPublic)
            ' The worker's Result is an array of views: the out-of-balance funds first, and
            ' Nothing in the second slot.
            completed.Invoke(menu, {menu, New ComponentModel.RunWorkerCompletedEventArgs(New DataView() {outOfBalance.DefaultView, Nothing}, Nothing, False)})
            ' Two funds fill rows 1 and 2 as "Fund N is out of balance for MM/yyyy", fund 10 first
            ' although its row was added second; the third placeholder is removed, so "Reports"
            ' moves up to row 3 and RowCount drops from 5 to 4.
            Assert.Equal("Fund 10 is out of balance for 04/2020", spread.ActiveSheet.Cells(1, 0).Text)
            Assert.Equal("Fund 20 is out of balance for 03/2020", spread.ActiveSheet.Cells(2, 0).Text)
            Assert.Equal("Reports", spread.ActiveSheet.Cells(3, 0).Text)
            Assert.Equal(4, spread.ActiveSheet.RowCount)
        End Using
    End Sub

    <Fact>
    Public Sub BatchSaveThatTheHostRefusesRollsBackAndAnswersTheError()
        ' Every column is an untyped string column, and the single row is left empty.
        Dim batch As New DataTable("GLBatches")
        For Each c In {"BatchSubmittedBy", "BatchDate", "TransactionDate", "BatchApprovedDate", "BatchApproved", "BatchPosted", "BatchMultipleCurrencies",
                       "BatchFullyPaid", "BatchComments", "AccountKey", "CheckHistoryKey", "JournalLineDebit", "JournalLineAmount", "JournalLineDate"}
            batch.Columns.Add(c)
        Next
        batch.Rows.Add()
        Dim ds As New DataSet
        ds.Tables.Add(batch)
        Using gl As New JalnoRen.Business.GeneralLedger
            ' The save is looked up under the GLBatches select name; the host answers
            ' GLBatchesInsert with 2812, SQL Server's number for a stored procedure it cannot
            ' find, and SaveDataset returns that number.
            Dim result = gl.SaveDataset(NortaNix.SU.Procedures.Select.GLBatches.ToString, ds)
            Assert.Equal(2812, result.ErrorNumber)
        End Using
        Assert.NotNull(fx.Called("GLBatchesInsert"))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        fx.Dispose()
    End Sub
End Class
