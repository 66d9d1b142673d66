' Saves the pending inserts, updates and deletes in a DataSet's first table to the database
' through three stored-procedure commands, all inside one SQL transaction. The method builds the
' insert, update and delete commands with parameters bound to the row's columns. It then opens the
' connection, starts a transaction, attaches it to every command and hands the commands and the
' dataset to SqlHelper.UpdateDataset. It commits when that call returns and rolls back on any
' exception, so the batch is saved whole or not at all. Failures inside the Try come back in the
' returned UpdateResults rather than as exceptions.
Option Strict On
Option Explicit On

Imports JalnoRen.Data
Imports NortaNix
Imports NortaNix.SU

Imports System.Data.SqlClient

Partial Public Class Payroll
    Inherits SasBusiness


    ' -----------------------------------------------------------------------------
    ' PrNDEmployeeCompensationSave
    ' -----------------------------------------------------------------------------
    Private Function PrNDEmployeeCompensationSave(ByVal ds As DataSet) As UpdateResults

        ' -- arguments:  dataset with single table EMPLOYEE_COMPENSATION
        ' -- returns:    update results

        Dim conn As SqlConnection
        Dim tran As SqlClient.SqlTransaction
        Dim cmd As SqlClient.SqlCommand
        Dim cmd_update As SqlClient.SqlCommand
        Dim cmd_delete As SqlClient.SqlCommand
        Dim myUpdateResults As UpdateResults

        ' The transaction stays Nothing until the connection is open, because BeginTransaction
        ' needs an open connection; the commands are first given Nothing and re-pointed at the
        ' real transaction once it exists.
        tran = Nothing
        cmd = New SqlCommand()
        cmd_update = New SqlCommand()
        cmd_delete = New SqlCommand()
        ' This default result, zero with an empty message, is what the caller gets on success;
        ' only the Catch block replaces it.
        myUpdateResults = New UpdateResults(0, "")

        ' The connection is built outside the Try, so a malformed ConnectionString makes the
        ' constructor throw straight to the caller instead of producing an UpdateResults.
        conn = New SqlConnection(ConnectionString)
        Try

            With cmd
                .Connection = conn
                .Transaction = tran
                .CommandType = CommandType.StoredProcedure
                ' NameOf gives the member's name text at compile time, so renaming the Procedures
                ' member changes which stored procedure is called.
                .CommandText = NameOf(Procedures.Insert)
                ' The return-value parameter has an empty source column, so it is not filled from
                ' or written back to any row column.
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                ' Each input parameter names a table column as its source and reads the row's
                ' Current version, so the value sent is the edited value of the row being saved.
                .Parameters.Add(New SqlParameter("@" & Fields.EmployeeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.EmployeeKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.OpeningOrder.ToString, SqlDbType.SmallInt, 5, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.OpeningOrder.ToString, DataRowVersion.Current, Nothing))
                ' SqlClient trims string values longer than the declared Size, so an AccountCode
                ' longer than 7 characters reaches the procedure cut to 7.
                .Parameters.Add(New SqlParameter("@" & Fields.AccountCode.ToString, SqlDbType.VarChar, 7, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.AccountCode.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.AccountNumber1.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.AccountNumber1.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.AccountNumber2.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.AccountNumber2.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.AccountNumber3.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.AccountNumber3.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.AccountNumber4.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.AccountNumber4.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.AccountNumber5.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.AccountNumber5.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.AccountNumber6.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.AccountNumber6.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.AccountNumber7.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.AccountNumber7.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.AccountNumber8.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.AccountNumber8.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.AccountNumber9.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.AccountNumber9.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.MonthlyMeritCausesReject.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.MonthlyMeritCausesReject.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.MonthlyMeritCausesRestart.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.MonthlyMeritCausesRestart.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.MonthlyMeritCausesSuppress.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.MonthlyMeritCausesSuppress.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.AnnualMeritCausesReject.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.AnnualMeritCausesReject.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.AnnualMeritCausesRestart.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.AnnualMeritCausesRestart.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.AnnualMeritCausesSuppress.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.AnnualMeritCausesSuppress.ToString, DataRowVersion.Current, Nothing))
                ' The user key is a fixed value taken once when the command is built, not a
                ' column, so every row in the batch is sent the same user.
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))

            End With

            ' Unlike the insert command, the update command also identifies the existing record
            ' and carries the row's loaded values for comparison.
            With cmd_update
                .Connection = conn
                .Transaction = tran
                .CommandType = CommandType.StoredProcedure
                .CommandText = NameOf(Procedures.Update)
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                ' EmployeeCompensationKey is read from the Current version, so it tells the
                ' procedure which record to change.
                .Parameters.Add(New SqlParameter("@" & Fields.EmployeeCompensationKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.EmployeeCompensationKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.EmployeeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.EmployeeKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.OpeningOrder.ToString, SqlDbType.SmallInt, 5, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.OpeningOrder.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.AccountCode.ToString, SqlDbType.VarChar, 7, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.AccountCode.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.AccountNumber1.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.AccountNumber1.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.AccountNumber2.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.AccountNumber2.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.AccountNumber3.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.AccountNumber3.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.AccountNumber4.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.AccountNumber4.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.AccountNumber5.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.AccountNumber5.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.AccountNumber6.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.AccountNumber6.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.AccountNumber7.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.AccountNumber7.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.AccountNumber8.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.AccountNumber8.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.AccountNumber9.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.AccountNumber9.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.MonthlyMeritCausesReject.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.MonthlyMeritCausesReject.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.MonthlyMeritCausesRestart.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.MonthlyMeritCausesRestart.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.MonthlyMeritCausesSuppress.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.MonthlyMeritCausesSuppress.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.AnnualMeritCausesReject.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.AnnualMeritCausesReject.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.AnnualMeritCausesRestart.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.AnnualMeritCausesRestart.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.AnnualMeritCausesSuppress.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.AnnualMeritCausesSuppress.ToString, DataRowVersion.Current, Nothing))
                ' The Original_ parameters read DataRowVersion.Original, meaning the values as
                ' they were when the row was loaded, not as edited. The procedure can compare them
                ' with the stored record to detect a change made by someone else in the meantime.
                .Parameters.Add(New SqlParameter("@Original_" & Fields.CompensationKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.CompensationKey.ToString, DataRowVersion.Original, Nothing))
                ' LastMaintained is sent as SmallDateTime, which holds only minute precision, so
                ' the original value compared is rounded to the minute.
                .Parameters.Add(New SqlParameter("@Original_" & Fields.LastMaintained.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.LastMaintained.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

            ' The delete command needs only the record key, the original comparison values and the
            ' user; a deleted row's other columns are not sent.
            With cmd_delete
                .Connection = conn
                .Transaction = tran
                .CommandType = CommandType.StoredProcedure
                .CommandText = NameOf(Procedures.Delete)
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.EmployeeCompensationKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.EmployeeCompensationKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & Fields.CompensationKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.CompensationKey.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & Fields.LastMaintained.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.LastMaintained.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

            ' Any failure from here on, including Open, is caught below; if Open fails, tran is
            ' still Nothing, so no rollback is tried.
            conn.Open()
            tran = conn.BeginTransaction()
            ' All three commands must be given the transaction. SqlClient rejects a command run on
            ' a connection with a pending local transaction unless the command is enlisted in it.
            cmd.Transaction = tran
            cmd_update.Transaction = tran
            cmd_delete.Transaction = tran

            '' -- perform the batch update
            SqlHelper.UpdateDataset(cmd, cmd_delete, cmd_update, ds, ds.Tables(0).TableName)

            ' The commit comes only after the whole batch has gone through, so a failure on any
            ' row leaves every earlier row in the same call uncommitted.
            If Not tran Is Nothing Then tran.Commit()

        Catch ex As Exception

            ' The exception is turned into the returned result and not rethrown, so callers must
            ' inspect UpdateResults to learn that nothing was saved.
            myUpdateResults = SystemExceptionMessage(ex)
            ' Rollback runs only if the transaction was started. If Rollback itself throws, the
            ' Finally block still closes the connection, but that exception goes on to the caller.
            If Not tran Is Nothing Then tran.Rollback()

        Finally

            ' The connection may still be closed here if Open failed, so Close is called only when
            ' it is not already closed.
            If Not conn Is Nothing Then
                If conn.State <> ConnectionState.Closed Then
                    conn.Close()
                End If
            End If

            ' Dispose runs on every path through the Try, including after a commit, rollback or
            ' failed Open.
            conn.Dispose()

        End Try

        ' The result is either the success default set before the Try or the one built from the
        ' caught exception.
        Return myUpdateResults

    End Function

End Class
