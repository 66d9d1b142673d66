' Posts batches and builds merged data views for the general ledger, handling its own batch types
' and tables and passing every other case to the base class. BatchPost builds one parameter array
' and picks a posting stored procedure from the batch type. Check batches look up their batch row
' first. Both MergedDataView overloads fold rows from a DataSet into the table behind the caller's
' view, using a second sorted DataView over the same table to find existing keys. The remaining
' methods gather input from a prompt, a search dialog or a confirmation box, run one stored
' procedure, and report the outcome as an UpdateResults. Their failures come back as results with
' code -11 and the exception message.
Option Compare Text

Imports System.Reflection
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports JalnoRen.Data
Imports NortaNix
Imports JalnoRen.Interfaces
Imports NortaNix.SU
Imports EVDEREL

Partial Public Class GeneralLedger

    Inherits SasBusiness

#Region "Member Functions"

#Region "BatchPost"

    ''' <summary>
    ''' Posts a batch by type, with one stored procedure per group of batch types. Success is always
    ''' reported as code 0 with an empty message, so the caller learns of failure only through the
    ''' exception path.
    ''' </summary>
    Public Overrides Function BatchPost(ByVal BatchKey As Long, _
                                        ByVal BatchType As LookUpValues.BatchTypes, _
                                        ByVal DeleteZeros As Boolean, _
                                        ByVal RecurringMonth As Date) As UpdateResults

        Dim Params() As SqlParameter
        Dim dr As DataRow
        Try
            ' A Date compared with Nothing is compared with its default value, so @RecurringMonth
            ' is sent only when the caller supplied a real month; otherwise the array holds just
            ' the three shared parameters.
            If RecurringMonth = Nothing Then
                ReDim Params(2)
                Params(0) = New SqlParameter("@BatchKey", BatchKey)
                Params(1) = New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)
                Params(2) = New SqlParameter("@DeleteZeroes", DeleteZeros)
            Else
                ReDim Params(3)
                Params(0) = New SqlParameter("@BatchKey", BatchKey)
                Params(1) = New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)
                Params(2) = New SqlParameter("@DeleteZeroes", DeleteZeros)
                Params(3) = New SqlParameter("@RecurringMonth", RecurringMonth)
            End If
            ' Every branch returns directly, so exactly one procedure runs per call.
            Select Case BatchType
                Case LookUpValues.BatchTypes.Transfer
                    SqlHelper.ExecuteNonQuery(SystemSettings.connectionString, CommandType.StoredProcedure, Procedures.Process.BatchProcessingTransferPost.ToString, Params)
                    Return New UpdateResults(0, "", NortaNix.Results.Successful)
                Case LookUpValues.BatchTypes.Memo
                    SqlHelper.ExecuteNonQuery(SystemSettings.connectionString, CommandType.StoredProcedure, Procedures.Process.BatchProcessingMemoPost.ToString, Params)
                    Return New UpdateResults(0, "", NortaNix.Results.Successful)
                ' ECP and Check batches share the check/ECP posting procedure. A check batch whose
                ' stored row has Calculated set takes the calculated payables-payments procedure
                ' instead and returns before reaching it.
                Case LookUpValues.BatchTypes.ECP, LookUpValues.BatchTypes.Check
                    If BatchType = LookUpValues.BatchTypes.Check Then
                        ' The check batch row is loaded by key only to read its Calculated flag.
                        dr = GetDataRow(Procedures.Select.CheckBatchSelect.ToString, "@Key", BatchKey)
                        If EVDERELMisc.BooleanValue(dr, Fields.Calculated.ToString) Then
                            SqlHelper.ExecuteNonQuery(SystemSettings.connectionString, CommandType.StoredProcedure, Procedures.Process.BatchProcessingPayablesPaymentsCalculatedPost.ToString, Params)
                            Return New UpdateResults(0, "", NortaNix.Results.Successful)
                        End If
                    End If
                    SqlHelper.ExecuteNonQuery(SystemSettings.connectionString, CommandType.StoredProcedure, Procedures.Process.BatchProcessingCheckECPPost.ToString, Params)
                    Return New UpdateResults(0, "", NortaNix.Results.Successful)
                ' Batch types not listed here, including Budget, are posted by the base class with
                ' the same arguments.
                Case Else
                    Return MyBase.BatchPost(BatchKey, BatchType, DeleteZeros, RecurringMonth)
            End Select

        Catch ex As Exception
            ' Any failure, whether building parameters, loading the row or running the procedure,
            ' is turned into the result built by SystemExceptionMessage instead of being rethrown.
            Return SystemExceptionMessage(ex)
        End Try

    End Function

#End Region

#Region "MergeDataView"

    ''' <summary>
    ''' Merges rows chosen by table name into the caller's view and returns that view. Only the
    ''' SearchInvoices result is handled here, and that match is case-insensitive under Option
    ''' Compare Text.
    ''' </summary>
    Public Overrides Function MergedDataView(ByVal TableName As String, Optional ByRef MainDataView As DataView = Nothing, Optional ByVal MergeDataSet As DataSet = Nothing, Optional ByVal BatchKey As Long = 0, Optional ByVal Amount As Decimal = 0) As DataView

        Try

            ' With nothing to merge, the main view comes back as given, even when it is Nothing.
            If MergeDataSet Is Nothing Then
                Return MainDataView
            End If

            Select Case TableName

                Case Procedures.Select.SearchInvoices.ToString

                    ' With no existing view, the merge table's own default view becomes the
                    ' result, so the caller receives the merge data unchanged.
                    If MainDataView Is Nothing Then
                        Return MergeDataSet.Tables(0).DefaultView
                    Else
                        Dim MergeDataTable As DataTable = MergeDataSet.Tables(0)
                        Dim FindDataView As New DataView
                        ' Accepting changes first commits pending edits and drops deleted rows, so
                        ' afterwards the only rows in Added state are the ones this merge inserts.
                        MainDataView.Table.AcceptChanges()
                        FindDataView.Table = MainDataView.Table
                        ' Sorting on VendorInvoiceKey is what lets Find look up the key; Find
                        ' returns -1 when no row has it.
                        FindDataView.Sort = Fields.VendorInvoiceKey.ToString
                        For Each sourceRow As DataRow In MergeDataTable.Rows
                            ' Invoices already in the main table are left untouched. The finder
                            ' view follows rows as they are added, so if the merge set holds key
                            ' 42 twice, the second copy is found and skipped.
                            If FindDataView.Find(sourceRow(Fields.VendorInvoiceKey.ToString)) < 0 Then
                                Dim destRow As DataRow = FindDataView.Table.NewRow()
                                ' Values are copied column by column by name, so the main table
                                ' must contain every column of the merge table. A missing column
                                ' throws, and any rows added before the throw stay in place.
                                For Each col As DataColumn In MergeDataSet.Tables(0).Columns
                                    destRow(col.ColumnName) = sourceRow(col.ColumnName)
                                Next
                                FindDataView.Table.Rows.Add(destRow)
                            End If
                        Next sourceRow
                        ' The merge table is disposed once its rows have been copied, so the
                        ' caller should not reuse the passed DataSet's first table afterwards.
                        MergeDataTable.Dispose()
                        Return MainDataView
                    End If

                Case Else
                    Return MyBase.MergedDataView(TableName, MainDataView, MergeDataSet, BatchKey, Amount)

            End Select

        Catch ex As Exception
            ' Errors are logged under this method's name and the main view is returned, possibly
            ' only partly merged.
            LogSystemException(ex, MethodInfo.GetCurrentMethod.Name)
        End Try

        Return MainDataView

    End Function

    ''' <summary>
    ''' Same merge contract as the string overload, but the case is chosen by table enum, and for
    ''' Search by the main table's name.
    ''' </summary>
    Public Overrides Function MergedDataView(ByVal TableName As SU.Tables, Optional ByRef MainDataView As DataView = Nothing, Optional ByVal MergeDataSet As DataSet = Nothing, Optional ByVal BatchKey As Long = 0, Optional ByVal Amount As Decimal = 0) As DataView

        Try

            If MergeDataSet Is Nothing Then
                Return MainDataView
            End If

            Select Case TableName

                ' Posted batches are keyed by PostedDate. For each date not yet present, a row
                ' with only the period, year and date is added, and other columns keep their
                ' defaults.
                Case Tables.PostedBatch
                    Dim FindDataView As New DataView
                    Dim destRow As DataRow
                    FindDataView.Table = MainDataView.Table
                    FindDataView.Sort = Fields.PostedDate.ToString
                    ' Rows are read from the merge set's table named PostedBatch, not from its
                    ' first table.
                    For Each sourceRow As DataRow In MergeDataSet.Tables(Tables.PostedBatch.ToString).Rows
                        If FindDataView.Find(sourceRow(Fields.PostedDate.ToString)) < 0 Then
                            destRow = FindDataView.Table.NewRow
                            destRow(Fields.PostingPeriod.ToString) = sourceRow(Fields.PostingPeriod.ToString)
                            destRow(Fields.PostingYear.ToString) = sourceRow(Fields.PostingYear.ToString)
                            destRow(Fields.PostedDate.ToString) = sourceRow(Fields.PostedDate.ToString)
                            FindDataView.Table.Rows.Add(destRow)
                        End If
                    Next
                    ' Sorting the caller's view by date places newly added dates in order among
                    ' the existing ones.
                    MainDataView.Sort = Fields.PostedDate.ToString

                Case Tables.Search
                    ' The main table's name tells which search produced it, and that decides which
                    ' columns get merged.
                    Select Case MainDataView.Table.TableName

                        ' Account searches are keyed by AccountKey. A matched account only has
                        ' BankERP and CashFlowGroupKey refreshed. A new account is added with
                        ' PostingScheme and Inactive set to 0.
                        Case Procedures.Search.SearchAccounts.ToString, Procedures.Search.SearchAccountsExcludeBalanceSheet.ToString
                            Dim FindDataView As New DataView
                            Dim ix As Integer
                            Dim destRow As DataRow
                            FindDataView.Table = MainDataView.Table
                            FindDataView.Sort = Fields.AccountKey.ToString
                            For Each sourceRow As DataRow In MergeDataSet.Tables(0).Rows
                                ix = FindDataView.Find(sourceRow(Fields.AccountKey.ToString))
                                ' A non-negative index is the position of the matched row within
                                ' the sorted finder view, so the row is taken from that view and
                                ' not from the table.
                                If ix >= 0 Then
                                    destRow = FindDataView.Item(ix).Row
                                    destRow(Fields.BankERP.ToString) = sourceRow(Fields.BankERP.ToString)
                                    destRow(Fields.CashFlowGroupKey.ToString) = sourceRow(Fields.CashFlowGroupKey.ToString)
                                Else
                                    destRow = FindDataView.Table.NewRow()
                                    destRow(Fields.AccountKey.ToString) = sourceRow(Fields.AccountKey.ToString)
                                    destRow(Fields.AccountCode.ToString) = sourceRow(Fields.AccountCode.ToString)
                                    destRow(Fields.AccountDescription.ToString) = sourceRow(Fields.AccountDescription.ToString)
                                    destRow(Fields.CashFlowGroupKey.ToString) = sourceRow(Fields.CashFlowGroupKey.ToString)
                                    destRow(Fields.Modified.ToString) = sourceRow(Fields.Modified.ToString)
                                    destRow(Fields.PostingScheme.ToString) = 0
                                    destRow(Fields.Inactive.ToString) = 0
                                    destRow(Fields.BankERP.ToString) = sourceRow(Fields.BankERP.ToString)
                                    FindDataView.Table.Rows.Add(destRow)
                                End If
                            Next sourceRow

                        ' For other searches, only rows with no PostingPeriodKey count as matches.
                        ' An account that exists only with a period set does not match, so a new
                        ' period-less row is added for it.
                        Case Else
                            Dim FindDataView As New DataView
                            Dim ix As Integer
                            Dim destRow As DataRow
                            FindDataView.Table = MainDataView.Table
                            FindDataView.RowFilter = Fields.PostingPeriodKey.ToString & " Is Null"
                            FindDataView.Sort = Fields.AccountKey.ToString
                            For Each sourceRow As DataRow In MergeDataSet.Tables(0).Rows
                                ix = FindDataView.Find(sourceRow(Fields.AccountKey.ToString))
                                If ix >= 0 Then
                                    destRow = FindDataView.Item(ix).Row
                                    ' The merge set's PostingPeriodBalance is stored as the row's
                                    ' CurrentBalance, both when updating and when adding.
                                    destRow(Fields.CurrentBalance.ToString) = sourceRow(Fields.PostingPeriodBalance.ToString)
                                    destRow(Fields.CashFlowGroupKey.ToString) = sourceRow(Fields.CashFlowGroupKey.ToString)
                                Else
                                    destRow = FindDataView.Table.NewRow()
                                    destRow(Fields.AccountKey.ToString) = sourceRow(Fields.AccountKey.ToString)
                                    destRow(Fields.AccountCode.ToString) = sourceRow(Fields.AccountCode.ToString)
                                    destRow(Fields.AccountDescription.ToString) = sourceRow(Fields.AccountDescription.ToString)
                                    destRow(Fields.CurrentBalance.ToString) = sourceRow(Fields.PostingPeriodBalance.ToString)
                                    destRow(Fields.CashFlowGroupKey.ToString) = sourceRow(Fields.CashFlowGroupKey.ToString)
                                    destRow(Fields.Modified.ToString) = sourceRow(Fields.Modified.ToString)
                                    ' When the table has an AccountMask column, Modified is forced
                                    ' to False on the new row, overriding the value just copied
                                    ' from the source.
                                    If destRow.Table.Columns.IndexOf("AccountMask") >= 0 Then
                                        destRow.Item("Modified") = False
                                    End If

                                    ' The added row has a null PostingPeriodKey, so it passes the
                                    ' filter. A later source row with the same AccountKey will
                                    ' update it rather than add another.
                                    FindDataView.Table.Rows.Add(destRow)
                                End If
                            Next

                    End Select

                Case Else
                    Return MyBase.MergedDataView(TableName, MainDataView, MergeDataSet, BatchKey, Amount)

            End Select
        Catch ex As Exception
            LogSystemException(ex, MethodInfo.GetCurrentMethod.Name)
        End Try

        ' The same view object the caller passed is returned, now reflecting the rows merged into
        ' its table.
        Return MainDataView

    End Function

#End Region

    ''' <summary>
    ''' Asks for a start date, then runs the budget purchase-order import for the given batch row.
    ''' </summary>
    Public Function BudgetImportPurchaseOrders(ByVal dr As DataRow) As UpdateResults

        Dim result As String

        Try
            Do
                ' The prompt is pre-filled with the row's EntryDate in MM/dd/yyyy form. It repeats
                ' until the text parses as a date.
                result = InputBox("Beginning Date to Import", "Import Purchase Orders to Budget", EVDERELDates.Format(dr(Fields.EntryDate.ToString), "MM/dd/yyyy"))
                ' InputBox returns an empty string both on Cancel and on a blank entry, and either
                ' ends the import as Cancelled without touching the database.
                If result = "" Then
                    Return New UpdateResults(0, "Purchase Order import was cancelled.", NortaNix.Results.Cancelled)
                End If

            Loop Until EVDERELDates.IsDate(result)

            ' The batch key and entry date come from the row, while the prompted text, converted
            ' with CDate, is sent as @ExpectedDate.
            SqlHelper.ExecuteNonQuery(ConnectionString, CommandType.StoredProcedure, Procedures.Insert.BudgetPurchaseOrderImport.ToString, _
                                            New SqlParameter("@BatchKey", dr(Fields.BatchKey.ToString)), _
                                            New SqlParameter("@EntryDate", dr(Fields.EntryDate.ToString)), _
                                            New SqlParameter("@ExpectedDate", CDate(result)), _
                                            New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey))

            Return New UpdateResults(0, "Purchase Order import completed.", NortaNix.Results.Successful)

        Catch ex As Exception
            ' Any failure, including a missing column in the row, becomes code -11 carrying the
            ' exception text.
            Return New UpdateResults(-11, ex.Message)
        End Try

    End Function

    ''' <summary>
    ''' Sends one bank register row's clearing fields to the clear procedure. Parameter names are
    ''' built from the field names, so renaming a field also renames the parameter the procedure
    ''' must accept.
    ''' </summary>
    Public Function ClearCheck(ByVal dr As DataRow) As UpdateResults
        Try

            ' BankFeedTransactionKey and reasonCode are sent under an Original_ prefix, while
            ' AuditSequence, AskedCleared and ClearedDate use their plain names.
            SqlHelper.ExecuteNonQuery(ConnectionString(), CommandType.StoredProcedure, Procedures.Update.BankRegisterClear.ToString, _
                                            New SqlParameter("@" & Fields.AuditSequence.ToString, dr(Fields.AuditSequence.ToString)), _
                                            New SqlParameter("@" & Fields.AskedCleared.ToString, dr(Fields.AskedCleared.ToString)), _
                                            New SqlParameter("@" & Fields.ClearedDate.ToString, dr(Fields.ClearedDate.ToString)), _
                                            New SqlParameter("@Original_" & Fields.BankFeedTransactionKey.ToString, dr(Fields.BankFeedTransactionKey.ToString)), _
                                            New SqlParameter("@Original_" & Fields.reasonCode.ToString, dr(Fields.reasonCode.ToString)), _
                                            New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey))

            Return New UpdateResults(0, "Succeeded.", NortaNix.Results.Successful)

        Catch ex As Exception
            Return New UpdateResults(-11, ex.Message)
        End Try

    End Function

    ''' <summary>
    ''' Copies a batch, optionally reversed, and returns the new batch's key in the result.
    ''' </summary>
    Public Function CopyBatch(ByVal dr As DataRow, ByVal ReverseCopy As Boolean) As UpdateResults

        Dim BatchKey As Integer
        Try

            ' The procedure's scalar result is taken as the new batch key. The description,
            ' processing month and recurring flag all come from the source row.
            BatchKey = CInt(SqlHelper.ExecuteScalar(ConnectionString, CommandType.StoredProcedure, Procedures.Process.CopyBatch.ToString, _
                                            New SqlParameter("@Key", dr(Fields.BatchKey.ToString)), _
                                            New SqlParameter("@ReverseCopy", ReverseCopy), _
                                            New SqlParameter("@ProcessingMonth", dr(Fields.ProcessingMonth.ToString)), _
                                            New SqlParameter("@BatchDescription", dr(Fields.BatchDescription.ToString)), _
                                            New SqlParameter("@RecurringEntries", dr(Fields.RecurringEntries.ToString)), _
                                            New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)))

            ' The new key travels in the result's last argument so the caller can open the copy.
            Return New UpdateResults(0, "Batch successfully copied.", NortaNix.Results.Successful, "", BatchKey)

        Catch ex As Exception
            Return New UpdateResults(-11, ex.Message)
        End Try

    End Function

#Region "Unpost Budget"

    ''' <summary>
    ''' Lets the user pick a posted budget batch and unposts it.
    ''' </summary>
    Public Function UnpostBudget(ByVal HelpNameSpace As String) As UpdateResults

        Dim BatchKey As Integer
        ' The array has two slots, indexes 0 and 1, which restrict the batch search to posted
        ' Budget batches.
        Dim Params() As SqlParameter = New SqlParameter(1) {}
        Try

            Params(0) = New SqlParameter("@BatchType", LookUpValues.BatchTypes.Budget.ToString)
            Params(1) = New SqlParameter("@Posted", True)

            Dim dv As New DataView
            Dim Search As New Search
            Select Case Search.SearchShow(Procedures.Search.SearchBatch.ToString, "Budget Batch Search", dv, False, False, False, Fields.BatchKey, , Params, Nothing, Nothing, Me, Nothing, HelpNameSpace)
                Case SearchSelection.OK
                    ' The key is read from the row the user selected in the search dialog.
                    BatchKey = CInt(Search.SearchDataRow.Item(Fields.BatchKey.ToString))

                    SqlHelper.ExecuteNonQuery(ConnectionString, CommandType.StoredProcedure, Procedures.Process.UnPostBudget.ToString, _
                                                New SqlParameter("@BatchKey", BatchKey), _
                                                New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey))
                    ' The unposted batch's key is returned with the success result.
                    Return New UpdateResults(0, "Budget unposted.", NortaNix.Results.Successful, "", BatchKey)

                ' Any outcome of the dialog other than OK, such as closing it, is reported as
                ' Cancelled with no database call.
                Case Else
                    Return New UpdateResults(0, "No batch selected.", NortaNix.Results.Cancelled)
            End Select

        Catch ex As Exception
            Return New UpdateResults(-11, ex.Message)
        End Try

    End Function

#End Region

#Region "Zero Balance"

    ''' <summary>
    ''' Lets the user choose a fiscal year and confirm before zero-balance entries are created for
    ''' it.
    ''' </summary>
    Public Function ZeroBeginningBalances(ByVal HelpNameSpace As String) As UpdateResults

        Try

            'asked fiscal year
            Dim dv As New DataView
            Dim Search As New Search
            Select Case Search.SearchShow(Procedures.Search.SearchFiscalYear.ToString, "Select Fiscal Year", dv, False, False, False, Fields.FiscalYearBegin, , Nothing, Nothing, Nothing, Me, Nothing, HelpNameSpace)
                Case SearchSelection.OK
                    ' Answering No ends the process as Cancelled with nothing written to the
                    ' database.
                    If MessageBox.Show("Continue creating zero balance accounts?", SystemSettings.ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                        Return New UpdateResults(0, "Process cancelled.", NortaNix.Results.Cancelled)
                    End If
                    ' The selected row's FiscalYearBegin identifies the year, and @AddZeroBalance
                    ' is fixed at 1 for this call.
                    SqlHelper.ExecuteNonQuery(ConnectionString, CommandType.StoredProcedure, Procedures.Update.UpdateCreateZeroBalance.ToString, _
                                    New SqlParameter("@FiscalYearBegin", Search.SearchDataRow.Item(Fields.FiscalYearBegin.ToString)), _
                                    New SqlParameter("@AddZeroBalance", 1), _
                                    New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey))

                    Return New UpdateResults(0, "Zero balance entries created.", NortaNix.Results.Successful)
                ' Leaving the fiscal year search without OK ends the process as Cancelled before
                ' any confirmation is asked.
                Case Else
                    Return New UpdateResults(0, "No fiscal year selected.", NortaNix.Results.Cancelled)
            End Select

        Catch ex As Exception
            Return New UpdateResults(-11, ex.Message)
        End Try

    End Function

#End Region

#End Region

End Class
