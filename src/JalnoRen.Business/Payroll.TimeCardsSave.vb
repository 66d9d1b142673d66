' Writes the pending row changes of a DataSet's first table to the database through stored
' procedures, with one method for time cards and one for workers' comp codes. Each method builds
' an insert, an update and a delete command whose input parameters are bound by source column name
' to that table's columns. It then opens one connection, starts a transaction, attaches it to all
' three commands and passes them to UpdateDataset together with the table name. On success the
' transaction is committed. Any exception is turned into the returned UpdateResults and the
' transaction is rolled back, and the connection is closed and disposed either way.
Option Compare Text
Imports System.Data.SqlClient
Imports JalnoRen.Data.SqlHelper
Imports NortaNix
Partial Public Class Payroll
    Inherits SasBusiness


    ''' <summary>
    ''' Saves time card rows. Result starts as a zero code with an empty message and is replaced
    ''' only when an exception is caught, so that default is what callers receive on success.
    ''' </summary>
    Private Function PrTimeCardsSave(ByVal ds As DataSet, ByVal BatchKey As Integer) As UpdateResults

        Dim DeleteCommand As SqlCommand
        Dim InsertCommand As SqlCommand
        Dim UpdateCommand As SqlCommand
        ' No transaction exists yet, so the commands are first built with Nothing as their
        ' transaction and are given the real one only after the connection is opened.
        Dim oTrans As SqlTransaction = Nothing
        Dim cnUpdate As New SqlConnection(ConnectionString)

        InsertCommand = New SqlCommand()
        UpdateCommand = New SqlCommand
        DeleteCommand = New SqlCommand
        Dim Result As New UpdateResults(0, "")

        Try
            With InsertCommand
                .Connection = cnUpdate
                .Transaction = oTrans
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Insert.PrTimeCardsInsert.ToString

                ' The return value parameter has an empty source column, so it is never filled
                ' from or written back to a row.
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                ' This parameter is built from a fixed value and has no source column, so every
                ' inserted row gets the BatchKey argument whatever its own BatchKey column holds.
                ' The update command, by contrast, takes BatchKey from each row.
                .Parameters.Add(New SqlParameter("@" & SU.Fields.BatchKey.ToString, BatchKey))
                ' Each input parameter's name is "@" plus its source column name, so the DataSet's
                ' column names must match the SU.Fields names. DataRowVersion.Current sends each
                ' row's edited values.
                .Parameters.Add(New SqlParameter("@" & SU.Fields.CheckTransactionKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.CheckTransactionKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeekeySupervisor.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.EmployeekeySupervisor.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.EmployeeKey.ToString, DataRowVersion.Current, Nothing))
                ' SqlDbType.Date sends only the date part of TimeDate, so any time of day in the
                ' column is not passed on.
                .Parameters.Add(New SqlParameter("@" & SU.Fields.TimeDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.TimeDate.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.Selected.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, SU.Fields.Selected.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.AdjustmentType.ToString, SqlDbType.TinyInt, 3, ParameterDirection.Input, False, 0, 0, SU.Fields.AdjustmentType.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.AdjustmentCode.ToString, SqlDbType.Char, 8, ParameterDirection.Input, False, 0, 0, SU.Fields.AdjustmentCode.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.Adjustment.ToString, SqlDbType.Char, 8, ParameterDirection.Input, False, 0, 0, SU.Fields.Adjustment.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.PayWeeks.ToString, SqlDbType.SmallInt, 5, ParameterDirection.Input, False, 0, 0, SU.Fields.PayWeeks.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.Units.ToString, SqlDbType.Decimal, 8, ParameterDirection.Input, False, 0, 0, SU.Fields.Units.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.Rate.ToString, SqlDbType.Decimal, 8, ParameterDirection.Input, False, 0, 0, SU.Fields.Rate.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.Amount.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.Amount.ToString, DataRowVersion.Current, Nothing))
                ' CurrentUserKey is read once, when the command is built, and sent unchanged for
                ' every row in this save. Its empty source column keeps row data from overwriting
                ' it.
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With


            With UpdateCommand
                .Connection = cnUpdate
                .Transaction = oTrans
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Update.PrTimeCardsUpdate.ToString

                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                ' Unlike the insert command, the update command sends TimeKey and takes BatchKey
                ' from the row rather than from the method argument.
                .Parameters.Add(New SqlParameter("@" & SU.Fields.TimeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.TimeKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.BatchKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.BatchKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.CheckTransactionKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.CheckTransactionKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeekeySupervisor.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.EmployeekeySupervisor.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.EmployeeKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.TimeDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.TimeDate.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.Selected.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, SU.Fields.Selected.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.AdjustmentType.ToString, SqlDbType.TinyInt, 3, ParameterDirection.Input, False, 0, 0, SU.Fields.AdjustmentType.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.AdjustmentCode.ToString, SqlDbType.Char, 8, ParameterDirection.Input, False, 0, 0, SU.Fields.AdjustmentCode.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.Adjustment.ToString, SqlDbType.Char, 8, ParameterDirection.Input, False, 0, 0, SU.Fields.Adjustment.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.PayWeeks.ToString, SqlDbType.SmallInt, 5, ParameterDirection.Input, False, 0, 0, SU.Fields.PayWeeks.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.Units.ToString, SqlDbType.Decimal, 8, ParameterDirection.Input, False, 0, 0, SU.Fields.Units.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.Rate.ToString, SqlDbType.Decimal, 8, ParameterDirection.Input, False, 0, 0, SU.Fields.Rate.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.Amount.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.Amount.ToString, DataRowVersion.Current, Nothing))

                ' These two parameters use DataRowVersion.Original, so they carry CreateBy and
                ' CreateDate as they were when the row was loaded or last accepted, not any edited
                ' values.
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.CreateBy.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.CreateBy.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.CreateDate.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, 0, 0, SU.Fields.CreateDate.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))

            End With

            With DeleteCommand
                .Connection = cnUpdate
                .Transaction = oTrans
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Delete.PrTimeCardsDelete.ToString

                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                ' Delete sends only the row key, the original creation values and the current
                ' user, and none of the time card data.
                .Parameters.Add(New SqlParameter("@" & SU.Fields.TimeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.TimeKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.CreateBy.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.CreateBy.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.CreateDate.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, 0, 0, SU.Fields.CreateDate.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With
            ' The connection is opened only after all three commands are built, because
            ' BeginTransaction needs an open connection.
            cnUpdate.Open()
            ' Once a local transaction is pending on the connection, SqlClient refuses to run a
            ' command on it unless that command's Transaction is this transaction, so all three
            ' commands are assigned it here.
            oTrans = cnUpdate.BeginTransaction()
            InsertCommand.Transaction = oTrans
            UpdateCommand.Transaction = oTrans
            DeleteCommand.Transaction = oTrans
            ' Only ds.Tables(0) is passed. If ds has no tables, this line throws inside the Try,
            ' so the open transaction is rolled back and the failure is reported through Result.
            UpdateDataset(InsertCommand, DeleteCommand, UpdateCommand, ds, ds.Tables(0).TableName)
            If Not oTrans Is Nothing Then
                oTrans.Commit()
            End If
        Catch ex As Exception
            ' The exception is not rethrown, so callers learn of the failure only from the
            ' UpdateResults built by SystemExceptionMessage.
            Result = Me.SystemExceptionMessage(ex)
            ' If the failure came before BeginTransaction, for example while opening the
            ' connection, oTrans is still Nothing and no rollback is attempted.
            If Not oTrans Is Nothing Then
                oTrans.Rollback()
            End If
        Finally
            ' cnUpdate is created at declaration and never set to Nothing, so in practice the
            ' state check decides whether Close is called. Dispose then runs in every case.
            If Not cnUpdate Is Nothing AndAlso cnUpdate.State <> ConnectionState.Closed Then
                cnUpdate.Close()
            End If
            cnUpdate.Dispose()
        End Try

        ' Success returns the initial zero code with an empty message, and failure returns the
        ' result from the Catch block.
        Return Result
    End Function

    ''' <summary>
    ''' Saves workers' comp code rows in the same way as the time card save. It takes no batch key,
    ''' so every insert and update value, apart from the current user, comes from the row.
    ''' </summary>
    Private Function PrWorkersCompSave(ByVal ds As DataSet) As UpdateResults

        Dim DeleteCommand As SqlCommand
        Dim InsertCommand As SqlCommand
        Dim UpdateCommand As SqlCommand
        Dim oTrans As SqlTransaction = Nothing
        Dim cnUpdate As New SqlConnection(ConnectionString)

        InsertCommand = New SqlCommand()
        UpdateCommand = New SqlCommand
        DeleteCommand = New SqlCommand
        ' As in the time card save, this default result is returned unless an exception replaces
        ' it.
        Dim Result As New UpdateResults(0, "")

        Try
            With InsertCommand
                .Connection = cnUpdate
                .Transaction = oTrans
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Insert.PrWorkersCompInsert.ToString

                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                ' The code and description are sent as VarChar with sizes 10 and 40. These
                ' parameter types and sizes match the update command's.
                .Parameters.Add(New SqlParameter("@" & SU.Fields.WorkersCompCode.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.WorkersCompCode.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.WorkersCompDescription.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, 0, 0, SU.Fields.WorkersCompDescription.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.WorkersCompRate.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.WorkersCompRate.ToString, DataRowVersion.Current, Nothing))
                ' The user key is read once per call, and its empty source column keeps it from
                ' being filled from row data.
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

            With UpdateCommand
                .Connection = cnUpdate
                .Transaction = oTrans
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Update.PrWorkersCompUpdate.ToString

                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                ' WorkersCompKey identifies the row for update and delete and is not sent on
                ' insert.
                .Parameters.Add(New SqlParameter("@" & SU.Fields.WorkersCompKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.WorkersCompKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.WorkersCompCode.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.WorkersCompCode.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.WorkersCompDescription.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, 0, 0, SU.Fields.WorkersCompDescription.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.WorkersCompRate.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.WorkersCompRate.ToString, DataRowVersion.Current, Nothing))
                ' The original-version values come from the row as loaded, not from any edits made
                ' to CreateBy or CreateDate.
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.CreateBy.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.CreateBy.ToString, DataRowVersion.Original, Nothing))
                ' Here CreateDate is sent as DateTime with size 23, while the time card commands
                ' send it as SmallDateTime with size 16, so the two saves differ in the type they
                ' pass for the same field name.
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.CreateDate.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, 0, 0, SU.Fields.CreateDate.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))

            End With

            With DeleteCommand
                .Connection = cnUpdate
                .Transaction = oTrans
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Delete.PrWorkersCompDelete.ToString

                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.WorkersCompKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.WorkersCompKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.CreateBy.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.CreateBy.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.CreateDate.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, 0, 0, SU.Fields.CreateDate.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With
            ' The transaction is started here on the open connection and attached to each command,
            ' because SqlClient rejects commands on a connection with a pending transaction unless
            ' they carry it.
            cnUpdate.Open()
            oTrans = cnUpdate.BeginTransaction()
            InsertCommand.Transaction = oTrans
            UpdateCommand.Transaction = oTrans
            DeleteCommand.Transaction = oTrans
            ' An empty DataSet makes Tables(0) throw here, which leads to a rollback and an error
            ' result rather than an exception reaching the caller.
            UpdateDataset(InsertCommand, DeleteCommand, UpdateCommand, ds, ds.Tables(0).TableName)
            If Not oTrans Is Nothing Then
                oTrans.Commit()
            End If
        Catch ex As Exception
            ' The error is reported only through the returned UpdateResults. The rollback below
            ' undoes any rows already written during this call.
            Result = Me.SystemExceptionMessage(ex)
            If Not oTrans Is Nothing Then
                oTrans.Rollback()
            End If
        Finally
            ' The connection is closed if it is still open and then disposed, whether the save
            ' succeeded or failed.
            If Not cnUpdate Is Nothing AndAlso cnUpdate.State <> ConnectionState.Closed Then
                cnUpdate.Close()
            End If
            cnUpdate.Dispose()
        End Try

        ' The caller gets the default result on success or the exception-derived result on
        ' failure.
        Return Result
    End Function

End Class
