Imports System.Reflection
Imports Infragistics.Win.UltraWinToolbars

''' <summary>
''' The General Ledger jobs as the GL menu starts them: its own tool handler opens the form, and the form's
''' data control reads the record from the host (the SQL Server stand-in records the procedure and key).
''' </summary>
Public Class GlMenuJobTests
    Implements IDisposable

    ''' <summary>
    ''' Each test gets its own fixture, so Called sees only that test's requests.
    ''' </summary>
    Private ReadOnly fx As New GlFixture

    ''' <summary>
    ''' Runs the menu handler, then takes the open form whose type name matches. It asserts the form
    ''' exists and asks its main data control for record 41. The only exception allowed is the
    ''' missing-procedure message, and any other message fails the test.
    ''' </summary>
    Private Function OpenAndFind(menu As frmGlMenu, handler As String, tool As Object, formName As String) As Form
        GlFixture.MenuTool(menu, handler, tool)
        Dim form As Form = Nothing
        ' The loop does not stop at a match, so if several forms share the name, the last one
        ' listed is used.
        For Each f As Form In Application.OpenForms
            If f.GetType().Name = formName Then form = f
        Next
        Assert.NotNull(form)
        Try
            ' Key 41 is passed as a Long; the tests then expect it in the request as @Key=41.
            MainDataControl(form).DataFind(41L)
        Catch ex As Exception
            ' The empty database answers that the procedure is missing.
            Assert.Contains("Could not find stored procedure", ex.GetBaseException().Message)
        End Try
        Return form
    End Function

    ''' <summary>
    ''' Each row gives the menu handler, the tool key, the form's type name, and the select
    ''' procedure that form's data control sends.
    ''' </summary>
    <Theory>
    <InlineData("DataEntryOpts", "Budgets", "frmGlBudgetBatches", "Select_GLBudgetBatches")>
    <InlineData("DataEntryOpts", "CashReceipts", "frmGlCashReceiptsBatches", "p_Batch_SL_GL_CR")>
    <InlineData("DataEntryOpts", "ManualJournalEntries", "frmGLManualJournalBatches", "GLMJEBatches")>
    <InlineData("CheckOptions", "CheckReconciliation", "frmGlCheckReconciliation", "CheckReconciliation")>
    <InlineData("CheckOptions", "ChecksFileMaintenance", "frmGlChecks", "spSelectCheckMaint")>
    <InlineData("CheckOptions", "RenumberChecks", "frmGlRenumberChecks", "lkuGetOriginalCheckInfo")>
    <InlineData("CheckOptions", "ReplaceReprintChecks", "frmGlReprintCheck", "CheckForReplacement")>
    <InlineData("CheckOptions", "VoidChecks", "frmGlVoidChecks", "GLChecksVoid")>
    <InlineData("MaintenanceOpts", "AccountGroups", "frmGLAccountGroups", "SELECT_ACCT_GROUP")>
    <InlineData("MaintenanceOpts", "CheckingAccounts", "frmGLCheckingAccounts", "SEL_Checks_Account_ById")>
    <InlineData("MaintenanceOpts", "ChartofAccounts", "frmGlChartOfAccounts", "SelectGlChartOfAccounts")>
    <InlineData("MaintenanceOpts", "DirectDepositBanks", "frmGlDirectDepositBanks", "spglDirectDepositBanksSelect")>
    <InlineData("MaintenanceOpts", "DirectDepositDebitRecords", "frmGlDirectDepositDebitRecords", "spglDirectDepositDebitRecordsSelect")>
    <InlineData("MaintenanceOpts", "FlexibleFinancialsSetup", "frmGlFlexWizard", "vglReportDefinitions_MAINTENANCE")>
    <InlineData("MaintenanceOpts", "ReceivedFrom", "frmGlReceivedFrom", "ReceiptSelect")>
    <InlineData("MaintenanceOpts", "SystemFile", "frmGlSystem", "pedSystem_get")>
    Public Sub MenuToolOpensItsFormWhichReadsItsRecordFromTheHost(handler As String, key As String, formName As String, procedure As String)
        Using menu As New frmGlMenu
            OpenAndFind(menu, handler, key, formName)
            ' The key must be the first parameter after the procedure name.
            Assert.NotNull(fx.Called(procedure & " @Key=41"))
        End Using
    End Sub

    <Fact>
    Public Sub FundAndReferenceButtonsOpenTheirFormsForTheirReferenceKey()
        Using menu As New frmGlMenu
            ' A ButtonTool is passed instead of a string key, so MenuTool finds the handler
            ' overload for that type. The key Fund12 gives the fund form BatchKey 12.
            Dim fund = OpenAndFind(menu, "ReferenceOpts", New ButtonTool("Fund12"), "frmGLFunds")
            Assert.Equal(12, CType(fund, frmMaint).BatchKey)
            Dim reference As New ButtonTool("Reference7")
            ' The caption Categories... gives the form text Categories, without the trailing dots.
            reference.SharedProps.Caption = "Categories..."
            Dim refForm = CType(OpenAndFind(menu, "ReferenceOpts", reference, "frmGlReferences"), frmMaint)
            Assert.Equal(7, refForm.BatchKey)
            Assert.Equal("Categories", refForm.FormText)
            ' Both forms' finds reached the host, each with record key 41.
            Assert.NotNull(fx.Called("Funds @Key=41"))
            Assert.NotNull(fx.Called("DMDRF_SELECT @Key=41"))
        End Using
    End Sub

    <Fact>
    Public Sub AdjustPostedEntriesPostsNothingUntilACheckIsLoaded()
        Using menu As New frmGlMenu
            GlFixture.MenuTool(menu, "Options", "AdjustPostedEntries")
            Dim form = GlFixture.OpenForm(Of frmGlAdjustPostedEntries)()
            Assert.NotNull(form)
            ' Counting requests before Execute lets the test prove Execute sends nothing, not even
            ' an error log.
            Dim before = fx.Sql.Requests().Length
            GlFixture.Invoke(form, "Execute")
            Assert.Equal(before, fx.Sql.Requests().Length)
            ' The status must not report a posted adjustment.
            Assert.NotEqual("Adjustment is posted.", form.sbStatus.Panels(0).Text)
        End Using
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        fx.Dispose()
    End Sub

    <Fact>
    Public Sub SaveOnTheDirectDepositBanksFormHandsTheChangedBankToTheHost()
        Using menu As New frmGlMenu
            ' As on the desktop: the empty database's errors on opening show the error form, answered here.
            Dim form As frmGlDirectDepositBanks = Nothing
            ' Opening runs under AnswerModals so the error forms from the empty database are
            ' answered rather than thrown.
            GlFixture.AnswerModals(Sub()
                                       GlFixture.MenuTool(menu, "MaintenanceOpts", "DirectDepositBanks")
                                       form = GlFixture.OpenForm(Of frmGlDirectDepositBanks)()
                                       WaitLoaded(form)
                                   End Sub)
            ' A bank as the form's select reads it from the host, then edited.
            Dim ds As New DataSet(NortaNix.SU.Procedures.Select.spglDirectDepositBanksSelect.ToString)
            With ds.Tables.Add("Bank").Columns
                ' The columns are untyped, so each value is stored as a string.
                For Each name In {"BankKey", "BankAcctID", "BankAcctDescription", "BankName", "EmployerAccountNumber", "DBKey", "DateModified"}
                    .Add(name)
                Next
            End With
            ds.Tables(0).Rows.Add(5, "B1", "First", "Bank", 12, 5, #1/3/2020#)
            ' AcceptChanges marks the row unchanged first, so the description edit leaves it
            ' Modified. The original value First is kept beside Second.
            ds.AcceptChanges()
            ds.Tables(0).Rows(0)("BankAcctDescription") = "Second"
            Dim data = MainDataControl(form)
            ' The data control gets the set, the edited row and the changed flag, so Save finds an
            ' edit to send.
            data.EditDataSet = ds
            data.EditDataRow = ds.Tables(0).Rows(0)
            data.DataIsChanged = True
            ' Calls the toolbar's click handler with sender and Save tool, as a click on Save
            ' would.
            GlFixture.AnswerModals(Sub() GlFixture.Invoke(form, "mainMenuBar_ToolClick", form.barMenu, New ToolClickEventArgs(form.barMenu.Tools("Save"))))
            ' The update must carry the row's bank key 5 as its first parameter.
            Assert.NotNull(fx.Called("GlDirectDepositBanks @BankKey=5"))
        End Using
    End Sub
End Class
