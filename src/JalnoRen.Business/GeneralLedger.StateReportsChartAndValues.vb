' Writes pending row changes for state-report chart-of-accounts mappings and state-report values
' from a DataSet to SQL Server through stored procedures. Each save method builds an insert, an
' update and a delete command whose parameters are bound to columns of ds.Tables(0). It then opens
' a connection, starts one transaction, attaches it to all three commands and passes them to
' SqlHelper.UpdateDataset, which applies the changed rows. The transaction is committed on
' success. On any exception it is rolled back, and the error is turned into the UpdateResults that
' the method returns.
Option Compare Text

Imports System.Data.SqlClient

Imports CookComputing.XmlRpc

Imports JalnoRen.Data
Imports JalnoRen.Interfaces
Imports SasBaseClasses
Imports JalnoRen.SuComponents
Imports NortaNix

Partial Public Class GeneralLedger
 Inherits SasBusiness
    ''' <summary>
    ''' Returns UpdateResults(0, "") when the whole batch commits, otherwise the result of
    ''' SystemExceptionMessage. Only the first table of ds is written. If ds has no tables,
    ''' ds.Tables(0) throws inside the Try, the catch reports it, and no rollback is attempted
    ''' because no transaction exists yet.
    ''' </summary>
    Private Function GLStateReportsChartOfAccountsSave(ByVal ds As DataSet) As UpdateResults
        Dim objSqlConnection As New SqlConnection(ConnectionString())
        ' The transaction stays Nothing until BeginTransaction succeeds, so the catch and commit
        ' checks can tell whether a transaction was ever started.
        Dim objSqlTransaction As SqlTransaction = Nothing
        Dim objSqlCommandInsert As New SqlCommand
        Dim objSqlCommandUpdate As New SqlCommand
        Dim objSqlCommandDelete As New SqlCommand
        Dim ur As New UpdateResults(0, "")

        Try
            With objSqlCommandInsert
                .Connection = objSqlConnection
                ' objSqlTransaction is still Nothing here; each command gets the live transaction
                ' only after the connection is opened below.
                .Transaction = objSqlTransaction
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Insert.GLStateReportsChartOfAccounts.ToString

                ' The return-value parameter has no source column, so no row value is copied into
                ' it; it only receives the procedure's return code.
                .Parameters.Add(New SqlParameter("@" + "RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))

                ' Each input parameter's source column is its own name without the "@". With
                ' DataRowVersion.Current, the value comes from the row's current data, so the
                ' table's column names must match these field names exactly. The insert sends no
                ' StateReportChartOfAccountsKey, unlike the update and delete commands.
                .Parameters.Add(New SqlParameter("@" + SU.Fields.ChartOfAccountsKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ChartOfAccountsKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.JournalEntryTypeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.JournalEntryTypeKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.StateReportKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.StateReportKey.ToString, DataRowVersion.Current, Nothing))
                ' AccountNumber is bound as Int, so a value in that column that cannot convert to
                ' an integer makes the save throw and roll back.
                .Parameters.Add(New SqlParameter("@" + SU.Fields.AccountNumber.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.AccountNumber.ToString, DataRowVersion.Current, Nothing))
                ' SortBy and UserName are VarChar with size 15. SqlParameter sends at most 15
                ' characters, so a 20-character value reaches the procedure as its first 15
                ' characters.
                .Parameters.Add(New SqlParameter("@" + SU.Fields.SortBy.ToString, SqlDbType.VarChar, 15, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.SortBy.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.UserName.ToString, SqlDbType.VarChar, 15, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.UserName.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.CashFlowFlag.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.CashFlowFlag.ToString, DataRowVersion.Current, Nothing))
            End With

            With objSqlCommandUpdate
                .Connection = objSqlConnection
                .Transaction = objSqlTransaction
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Update.GLStateReportsChartOfAccounts.ToString

                .Parameters.Add(New SqlParameter("@" + "RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))

                ' The update sends the row's key first, followed by the same columns as the
                ' insert, so the procedure receives every column and not just the edited ones.
                .Parameters.Add(New SqlParameter("@" + SU.Fields.StateReportChartOfAccountsKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.StateReportChartOfAccountsKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.ChartOfAccountsKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ChartOfAccountsKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.JournalEntryTypeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.JournalEntryTypeKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.StateReportKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.StateReportKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.AccountNumber.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.AccountNumber.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.SortBy.ToString, SqlDbType.VarChar, 15, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.SortBy.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.UserName.ToString, SqlDbType.VarChar, 15, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.UserName.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.CashFlowFlag.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.CashFlowFlag.ToString, DataRowVersion.Current, Nothing))
            End With

            With objSqlCommandDelete
                .Connection = objSqlConnection
                .Transaction = objSqlTransaction
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Delete.GLStateReportsChartOfAccounts.ToString

                .Parameters.Add(New SqlParameter("@" + "RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))

                ' Delete passes only the row key.
                .Parameters.Add(New SqlParameter("@" + SU.Fields.StateReportChartOfAccountsKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.StateReportChartOfAccountsKey.ToString, DataRowVersion.Current, Nothing))
            End With

            ' A transaction can only begin on an open connection, so Open must come first.
            ' Assigning the transaction to all three commands makes every insert, update and
            ' delete for the batch succeed or fail together. Without these assignments, commands
            ' on a connection that has a pending transaction would fail.
            objSqlConnection.Open()
            objSqlTransaction = objSqlConnection.BeginTransaction()
            objSqlCommandInsert.Transaction = objSqlTransaction
            objSqlCommandUpdate.Transaction = objSqlTransaction
            objSqlCommandDelete.Transaction = objSqlTransaction

            ' The commands are passed in the order insert, delete, update, and the table name
            ' selects which table of ds is applied.
            SqlHelper.UpdateDataset(objSqlCommandInsert, objSqlCommandDelete, objSqlCommandUpdate, ds, ds.Tables(0).TableName)

            ' Reaching this line means BeginTransaction returned and UpdateDataset did not throw,
            ' so the commit makes all row changes permanent at once.
            If objSqlTransaction IsNot Nothing Then
                objSqlTransaction.Commit()
            End If
        Catch ex As Exception
            ' A failure on any single row ends the whole batch. The exception becomes the returned
            ' result instead of propagating to the caller, and the rollback undoes rows already
            ' written in this call.
            ur = SystemExceptionMessage(ex)

            If objSqlTransaction IsNot Nothing Then
                objSqlTransaction.Rollback()
            End If
        Finally
            ' Runs on success and on failure alike. The connection is closed after the commit or
            ' rollback has finished, then disposed.
            If objSqlConnection IsNot Nothing AndAlso objSqlConnection.State <> ConnectionState.Closed Then
                objSqlConnection.Close()
            End If
            objSqlConnection.Dispose()
        End Try
        Return ur
    End Function

    ''' <summary>
    ''' Same save pattern as the chart-of-accounts save, with three differences: it writes
    ''' state-report value rows, it prepares null columns before saving, and it sends extra
    ''' parameters holding the current user key and the original company key and value date.
    ''' </summary>
    Private Function GLStateReportsValuesSave(ByVal ds As DataSet) As UpdateResults
        Dim objSqlConnection As New SqlConnection(ConnectionString())
        Dim objSqlTransaction As SqlTransaction = Nothing
        Dim objSqlCommandInsert As New SqlCommand
        Dim objSqlCommandUpdate As New SqlCommand
        Dim objSqlCommandDelete As New SqlCommand
        Dim ur As New UpdateResults(0, "")

        Try
            ' Both helpers run inside the Try before any command is built. A failure in either one
            ' is reported through the same UpdateResults path, and no transaction has begun at
            ' that point.
            Me.DataClearNulls(ds, ds.Tables(0).TableName, SU.Fields.Value.ToString)
            Me.DataZeroNulls(ds.Tables(0))

            With objSqlCommandInsert
                .Connection = objSqlConnection
                .Transaction = objSqlTransaction
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Insert.GLStateReportsValues.ToString

                .Parameters.Add(New SqlParameter("@" + "RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))

                .Parameters.Add(New SqlParameter("@" + SU.Fields.ChartOfAccountsKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ChartOfAccountsKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.JournalEntryTypeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.JournalEntryTypeKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.StateReportKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.StateReportKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.SortBy.ToString, SqlDbType.VarChar, 15, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.SortBy.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.UserName.ToString, SqlDbType.VarChar, 15, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.UserName.ToString, DataRowVersion.Current, Nothing))
                ' Value is bound as Decimal and DisplayBalanceValue as Bit, each taken from the
                ' row's current data.
                .Parameters.Add(New SqlParameter("@" + SU.Fields.Value.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Value.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.DisplayBalanceValue.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.DisplayBalanceValue.ToString, DataRowVersion.Current, Nothing))

                ' @CurrentUserKey has no source column and a fixed value, read once when the
                ' command is built. As a result, every inserted row in the batch sends the same
                ' user key, for example 7 for all rows if CurrentUserKey is 7 at that moment.
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
            End With

            With objSqlCommandUpdate
                .Connection = objSqlConnection
                .Transaction = objSqlTransaction
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Update.GLStateReportsValues.ToString

                .Parameters.Add(New SqlParameter("@" + "RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))

                ' The update identifies the row by StateReportValueKey and resends all of the
                ' insert's columns along with it.
                .Parameters.Add(New SqlParameter("@" + SU.Fields.StateReportValueKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.StateReportValueKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.ChartOfAccountsKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ChartOfAccountsKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.JournalEntryTypeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.JournalEntryTypeKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.StateReportKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.StateReportKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.SortBy.ToString, SqlDbType.VarChar, 15, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.SortBy.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.UserName.ToString, SqlDbType.VarChar, 15, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.UserName.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.Value.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Value.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.DisplayBalanceValue.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.DisplayBalanceValue.ToString, DataRowVersion.Current, Nothing))

                ' The Original_ parameters read DataRowVersion.Original, so the procedure receives
                ' CompanyKey and ValueDate as they were when the row was loaded or last accepted.
                ' An edit to either column in the DataSet is not sent, because neither column has
                ' a Current-version parameter.
                .Parameters.Add(New SqlParameter("@Original_" + SU.Fields.CompanyKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.CompanyKey.ToString, DataRowVersion.Original, Nothing))
                ' ValueDate is sent as SmallDateTime, which keeps minutes but not seconds, so a
                ' time of 10:15:40 does not reach the procedure exactly.
                .Parameters.Add(New SqlParameter("@Original_" + SU.Fields.ValueDate.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ValueDate.ToString, DataRowVersion.Original, Nothing))

                ' Uses the same fixed user key as the insert, so updates in one batch all report
                ' the same user.
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
            End With

            With objSqlCommandDelete
                .Connection = objSqlConnection
                .Transaction = objSqlTransaction
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Delete.GLStateReportsValues.ToString

                .Parameters.Add(New SqlParameter("@" + "RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))

                ' The delete passes the row key together with the row's original CompanyKey and
                ' ValueDate and the current user key.
                .Parameters.Add(New SqlParameter("@" + SU.Fields.StateReportValueKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.StateReportValueKey.ToString, DataRowVersion.Current, Nothing))

                .Parameters.Add(New SqlParameter("@Original_" + SU.Fields.CompanyKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.CompanyKey.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" + SU.Fields.ValueDate.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ValueDate.ToString, DataRowVersion.Original, Nothing))

                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
            End With

            ' As in the chart-of-accounts save, the connection is opened, a transaction is started
            ' on it, and that transaction is shared by all three commands before the batch runs.
            objSqlConnection.Open()
            objSqlTransaction = objSqlConnection.BeginTransaction()
            objSqlCommandInsert.Transaction = objSqlTransaction
            objSqlCommandUpdate.Transaction = objSqlTransaction
            objSqlCommandDelete.Transaction = objSqlTransaction

            ' Only rows of ds.Tables(0) are applied, after the null handling above has already
            ' changed them.
            SqlHelper.UpdateDataset(objSqlCommandInsert, objSqlCommandDelete, objSqlCommandUpdate, ds, ds.Tables(0).TableName)

            If objSqlTransaction IsNot Nothing Then
                objSqlTransaction.Commit()
            End If
        Catch ex As Exception
            ' The rollback undoes every row written earlier in this call, and the returned
            ' UpdateResults carries the error.
            ur = SystemExceptionMessage(ex)

            If objSqlTransaction IsNot Nothing Then
                objSqlTransaction.Rollback()
            End If
        Finally
            ' The connection is always closed and disposed, whether the batch committed or was
            ' rolled back.
            If objSqlConnection IsNot Nothing AndAlso objSqlConnection.State <> ConnectionState.Closed Then
                objSqlConnection.Close()
            End If
            objSqlConnection.Dispose()
        End Try
        Return ur
    End Function
End Class
