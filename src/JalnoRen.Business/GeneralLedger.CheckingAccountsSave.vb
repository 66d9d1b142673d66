' Saves general-ledger checking data from a DataSet to the database through stored procedures.
' Each routine builds SqlCommands whose parameters are bound to row columns by source-column name
' and DataRowVersion, then hands them to SqlHelper.UpdateDataset with a table name. The deposit
' save first writes table 0 and then, inside the same transaction, writes the
' checking-transactions table stamped with the deposit key read back from table 0's first row. The
' reconciliation save writes table 0 with only an insert command configured and no transaction.
' Both turn any exception into the returned UpdateResults rather than throwing, and both close and
' dispose their connection.
Imports System.Data.SqlClient
Imports FarPoint.Win.Spread
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinEditors

Imports JalnoRen.Data
Imports JalnoRen.Data.SqlHelper
Imports NortaNix
Imports UpdateResults = NortaNix.UpdateResults
Imports EVDEREL
Imports EVDEREL.FlexGrid
Imports SUF = NortaNix.SuFunctions
Imports SU = NortaNix.SU

Partial Public Class GeneralLedger
    Inherits SasBusiness

#Region "GL Checking Account Deposits"

    ''' <summary>
    ''' Saves a checking deposit and links its selected transactions in one transaction, so both
    ''' writes commit together or roll back together. It returns an UpdateResults that stays at (0,
    ''' "") on success and is replaced by SystemExceptionMessage(ex) on any failure.
    ''' </summary>
    Private Function GlCheckingAccountsSave(ByVal ds As DataSet) As UpdateResults
        ' The connection is opened inside the Try, so a failure to open is still caught and
        ' reported through results.
        Dim conn As New SqlConnection(ConnectionString)
        Dim trans As SqlTransaction = Nothing
        Dim insertCmd As New SqlCommand
        Dim updateCmd As New SqlCommand
        Dim deleteCmd As New SqlCommand

        Dim results As New UpdateResults(0, "")

        Try
            conn.Open()
            ' All three commands share this transaction, and so does the second save further down.
            trans = conn.BeginTransaction
            With insertCmd
                .Connection = conn
                .Transaction = trans
                .CommandType = CommandType.StoredProcedure
                ' NameOf yields only the final member name, so the procedure text here is just the
                ' identifier Insert, not a qualified path.
                .CommandText = NameOf(SU.Procedures.Insert)

                ' The return-value slot receives the procedure's integer return code when the
                ' command runs.
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CByte(0), CByte(0), "", DataRowVersion.Current, Nothing))
                With .Parameters
                    ' Each input parameter takes its value from the row column of the same name in
                    ' the Current version, so only the column names have to match the procedure's
                    ' parameter names.
                    .Add(New SqlParameter("@" & SU.Fields.CheckNumber.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.CheckNumber.ToString, DataRowVersion.Current, Nothing))
                    .Add(New SqlParameter("@" & SU.Fields.CurrencyLookupKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.CurrencyLookupKey.ToString, DataRowVersion.Current, Nothing))
                    .Add(New SqlParameter("@" & SU.Fields.CheckingAccountLookupKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.CheckingAccountLookupKey.ToString, DataRowVersion.Current, Nothing))
                    .Add(New SqlParameter("@" & SU.Fields.PayeeLookupKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.PayeeLookupKey.ToString, DataRowVersion.Current, Nothing))
                    .Add(New SqlParameter("@" & SU.Fields.WithdrawalBankAccountLookupKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.WithdrawalBankAccountLookupKey.ToString, DataRowVersion.Current, Nothing))
                    .Add(New SqlParameter("@" & SU.Fields.DepositBankAccountLookupKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.DepositBankAccountLookupKey.ToString, DataRowVersion.Current, Nothing))
                    .Add(New SqlParameter("@" & SU.Fields.ProcessedFlag.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.ProcessedFlag.ToString, DataRowVersion.Current, Nothing))
                    .Add(New SqlParameter("@" & SU.Fields.IsDeposit.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.IsDeposit.ToString, DataRowVersion.Current, Nothing))
                    .Add(New SqlParameter("@" & SU.Fields.IsTransfer.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.IsTransfer.ToString, DataRowVersion.Current, Nothing))
                    .Add(New SqlParameter("@" & SU.Fields.JournalEntryNumber.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.JournalEntryNumber.ToString, DataRowVersion.Current, Nothing))
                    .Add(New SqlParameter("@" & SU.Fields.PayeeName.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, 0, 0, SU.Fields.PayeeName.ToString, DataRowVersion.Current, Nothing))
                    .Add(New SqlParameter("@" & SU.Fields.IsProcessed.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, SU.Fields.IsProcessed.ToString, DataRowVersion.Current, Nothing))
                    ' MainCheckingAccountFlag is sent as a single Char, unlike the other flags,
                    ' which go as Int or Bit.
                    .Add(New SqlParameter("@" & SU.Fields.MainCheckingAccountFlag.ToString, SqlDbType.Char, 1, ParameterDirection.Input, False, 0, 0, SU.Fields.MainCheckingAccountFlag.ToString, DataRowVersion.Current, Nothing))

                    ' This parameter has an empty source column and a fixed Value, so every row
                    ' saved in this call carries the same user key.
                    .Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
                End With
            End With

            With updateCmd
                .Connection = conn
                .Transaction = trans
                .CommandType = CommandType.StoredProcedure
                .CommandText = NameOf(SU.Procedures.Update)

                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                With .Parameters
                    ' The update command identifies the row by CheckingDepositKey. The insert
                    ' command does not send this key, so a new row's key is not taken from the
                    ' DataSet.
                    .Add(New SqlParameter("@" & SU.Fields.CheckingDepositKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.CheckingDepositKey.ToString, DataRowVersion.Current, Nothing))

                    .Add(New SqlParameter("@" & SU.Fields.CheckNumber.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.CheckNumber.ToString, DataRowVersion.Current, Nothing))
                    .Add(New SqlParameter("@" & SU.Fields.CurrencyLookupKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.CurrencyLookupKey.ToString, DataRowVersion.Current, Nothing))
                    .Add(New SqlParameter("@" & SU.Fields.CheckingAccountLookupKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.CheckingAccountLookupKey.ToString, DataRowVersion.Current, Nothing))
                    .Add(New SqlParameter("@" & SU.Fields.PayeeLookupKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.PayeeLookupKey.ToString, DataRowVersion.Current, Nothing))
                    .Add(New SqlParameter("@" & SU.Fields.WithdrawalBankAccountLookupKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.WithdrawalBankAccountLookupKey.ToString, DataRowVersion.Current, Nothing))
                    .Add(New SqlParameter("@" & SU.Fields.DepositBankAccountLookupKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.DepositBankAccountLookupKey.ToString, DataRowVersion.Current, Nothing))
                    .Add(New SqlParameter("@" & SU.Fields.ProcessedFlag.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.ProcessedFlag.ToString, DataRowVersion.Current, Nothing))
                    .Add(New SqlParameter("@" & SU.Fields.IsDeposit.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.IsDeposit.ToString, DataRowVersion.Current, Nothing))
                    .Add(New SqlParameter("@" & SU.Fields.IsTransfer.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.IsTransfer.ToString, DataRowVersion.Current, Nothing))
                    .Add(New SqlParameter("@" & SU.Fields.JournalEntryNumber.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.JournalEntryNumber.ToString, DataRowVersion.Current, Nothing))
                    .Add(New SqlParameter("@" & SU.Fields.PayeeName.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, 0, 0, SU.Fields.PayeeName.ToString, DataRowVersion.Current, Nothing))
                    .Add(New SqlParameter("@" & SU.Fields.IsProcessed.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, SU.Fields.IsProcessed.ToString, DataRowVersion.Current, Nothing))
                    .Add(New SqlParameter("@" & SU.Fields.MainCheckingAccountFlag.ToString, SqlDbType.Char, 1, ParameterDirection.Input, False, 0, 0, SU.Fields.MainCheckingAccountFlag.ToString, DataRowVersion.Current, Nothing))

                    ' ChangeCounter and ChangeDateTime are read from the Original row version,
                    ' meaning the values as loaded, not as edited. This lets the procedure match
                    ' the row as it was when read.
                    .Add(New SqlParameter("@Original_" & SU.Fields.ChangeCounter.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.ChangeCounter.ToString, DataRowVersion.Original, Nothing))
                    .Add(New SqlParameter("@Original_" & SU.Fields.ChangeDateTime.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, 0, 0, SU.Fields.ChangeDateTime.ToString, DataRowVersion.Original, Nothing))
                    .Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
                End With
            End With

            With deleteCmd
                .Connection = conn
                .Transaction = trans
                .CommandType = CommandType.StoredProcedure
                .CommandText = NameOf(SU.Procedures.Delete)

                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))

                ' The delete command sends only the key, the two original concurrency values and
                ' the user key. The other columns are not needed to remove a row.
                .Parameters.Add(New SqlParameter("@" & SU.Fields.CheckingDepositKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.CheckingDepositKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.ChangeCounter.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.ChangeCounter.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.ChangeDateTime.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, 0, 0, SU.Fields.ChangeDateTime.ToString, DataRowVersion.Original, Nothing))

                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

            ' This first pass writes only table 0, the deposit itself, using whichever of the
            ' three commands fits each changed row's state.
            SqlHelper.UpdateDataset(insertCmd, deleteCmd, updateCmd, ds, ds.Tables(0).TableName)

            'link the selected transactions to the saved deposit
            If ds.Tables(0).Rows.Count > 0 Then
                ' The deposit key is read from row 0 after the first save, so any value that save
                ' left in the row is what gets passed on. Only the first row is consulted. With an
                ' empty table 0 the whole linking step is skipped.
                SelectedKeySet(ds.Tables(SU.Tables.GlCheckingAccountTransactions.ToString), SU.Fields.Selected.ToString, SU.Fields.CheckingDepositKey.ToString, CInt(ds.Tables(0).Rows(0)(SU.Fields.CheckingDepositKey.ToString)))

                ' Fresh commands replace the first set, because their parameters are bound to
                ' deposit columns that the transactions table does not share. Only the update
                ' command is configured below.
                insertCmd = New SqlCommand
                updateCmd = New SqlCommand
                deleteCmd = New SqlCommand

                With updateCmd
                    .Connection = conn
                    .Transaction = trans
                    .CommandType = CommandType.StoredProcedure
                    ' Unlike the other procedure names, this one is formed with ToString of the
                    ' member.
                    .CommandText = SU.Procedures.UpdateCheckingDepositKey.ToString

                    .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                    With .Parameters
                        .Add(New SqlParameter("@" & SU.Fields.CheckingTransactionKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.CheckingTransactionKey.ToString, DataRowVersion.Current, Nothing))
                        ' The deposit key column is bound in its Current version, so the value set
                        ' just above on the transaction rows is the one sent.
                        .Add(New SqlParameter("@" & SU.Fields.CheckingDepositKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.CheckingDepositKey.ToString, DataRowVersion.Current, Nothing))
                        .Add(New SqlParameter("@Original_" & SU.Fields.ChangeCounter.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.ChangeCounter.ToString, DataRowVersion.Original, Nothing))
                        .Add(New SqlParameter("@Original_" & SU.Fields.ChangeDateTime.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, 0, 0, SU.Fields.ChangeDateTime.ToString, DataRowVersion.Original, Nothing))
                        .Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
                    End With
                End With

                ' This second pass targets the checking-transactions table by name rather than by
                ' index.
                SqlHelper.UpdateDataset(insertCmd, deleteCmd, updateCmd, ds, SU.Tables.GlCheckingAccountTransactions.ToString)
            End If

            ' trans is still Nothing only if Open or BeginTransaction threw. On this path both
            ' have succeeded, so the commit covers both saves.
            If trans IsNot Nothing Then
                trans.Commit()
            End If
        Catch ex As Exception
            ' The exception is turned into the function's result instead of propagating, so
            ' callers must inspect results to detect failure.
            results = SystemExceptionMessage(ex)
            ' The Nothing check covers a failure before BeginTransaction. In that case there is
            ' nothing to roll back.
            If trans IsNot Nothing Then
                trans.Rollback()
            End If
        Finally
            ' The state check avoids calling Close on a connection that never opened. Dispose then
            ' runs either way.
            If conn IsNot Nothing _
                    AndAlso conn.State <> ConnectionState.Closed Then
                conn.Close()
            End If
            conn.Dispose()
        End Try
        Return results
    End Function

#End Region

#Region "GL Check Reconciliation"


    ''' <summary>
    ''' Saves the check-reconciliation rows in table 0. Only the insert command is given a
    ''' connection, text and parameters. No transaction is used, so each row write stands on its
    ''' own. Like the deposit save, it reports failure through the returned UpdateResults.
    ''' </summary>
    Private Function GLCheckReconciliationSave(ByVal ds As DataSet) As UpdateResults
        Dim conn As New SqlConnection(ConnectionString)
        Dim deleteCmd As SqlCommand
        Dim insertCmd As New SqlCommand
        Dim updateCmd As New SqlCommand
        ' The update and delete commands are left without connection or text. Only added rows
        ' reach a configured command.
        deleteCmd = New SqlCommand
        Dim results As New UpdateResults(0, "")

        Try
            With insertCmd
                .Connection = conn
                .CommandType = CommandType.StoredProcedure
                ' The procedure name resolves to Insert, the same text the deposit save uses. The
                ' two routines therefore differ only in the parameters they bind.
                .CommandText = NameOf(SU.Procedures.Insert)

                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                With .Parameters
                    .Add(New SqlParameter("@" & SU.Fields.GlCheckingAccountKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.GlCheckingAccountKey.ToString, DataRowVersion.Current, Nothing))
                    .Add(New SqlParameter("@" & SU.Fields.CalendarKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.CalendarKey.ToString, DataRowVersion.Current, Nothing))
                    ' StatementDate is sent as SqlDbType.Date, which carries the date with no time
                    ' part.
                    .Add(New SqlParameter("@" & SU.Fields.StatementDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.StatementDate.ToString, DataRowVersion.Current, Nothing))
                    ' The insert also passes the Original ChangeCounter and ChangeDateTime, taken
                    ' from the row's Original version.
                    .Add(New SqlParameter("@Original_" & SU.Fields.ChangeCounter.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.ChangeCounter.ToString, DataRowVersion.Original, Nothing))
                    .Add(New SqlParameter("@Original_" & SU.Fields.ChangeDateTime.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, 0, 0, SU.Fields.ChangeDateTime.ToString, DataRowVersion.Original, Nothing))
                    .Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
                End With
            End With
            ' The connection is opened only after the command is built. An open failure still
            ' lands in the Catch below.
            conn.Open()
            SqlHelper.UpdateDataset(insertCmd, deleteCmd, updateCmd, ds, ds.Tables(0).TableName)
        Catch ex As Exception
            ' No rollback is needed here, since no transaction was started.
            results = SystemExceptionMessage(ex)
        Finally
            ' This is the same close-then-dispose pattern as the deposit save. It runs whether or
            ' not the update threw.
            If conn IsNot Nothing AndAlso conn.State <> ConnectionState.Closed Then
                conn.Close()
            End If
            conn.Dispose()
        End Try

        ' results is still the initial (0, "") unless an exception replaced it.
        Return results
    End Function

#End Region

End Class
