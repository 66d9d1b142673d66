' Saves salary schedule changes held in a DataSet to SQL Server in one local transaction.
' NgSalarySchedulesSave opens a connection and starts a transaction. It then saves three tables in
' a fixed order: schedule details, schedules, then steps admin. Each table goes through insert,
' update and delete stored-procedure commands bound to that connection and transaction.
' NgSalaryScheduleProcs builds the details commands, NgStepsProcs is called for the schedules
' commands, and the steps-admin commands are built inline. If the schedules table held exactly one
' newly added row, one more procedure runs at the end to create detail records for that schedule.
#Region " Imports "

Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports JalnoRen.Data
Imports JalnoRen.Interfaces
Imports SasBaseClasses
Imports NortaNix

#End Region  'Imports

Partial Public Class Negotiations
    Inherits SasBusiness

#Region " Private "

#Region " Save Methods "

#Region " Ng Salary Schedules"

    ''' <summary>
    ''' Returns the UpdateResults built here, or the one SystemExceptionMessage produces from any
    ''' exception. The DataSet must hold a table named by Tables.NgSalarySchedules. If it does not,
    ''' the first row count check throws a NullReferenceException, which is caught and returned as a
    ''' failure result.
    ''' </summary>
    Private Function NgSalarySchedulesSave(ByVal ds As DataSet) As UpdateResults
        '
        ' DataTables("Ng Salary Schedules")
        '
        ' Open a connection
        '
        Dim connection As New SqlConnection(ConnectionString)
        Dim updateCommand As New SqlCommand
        Dim insertCommand As New SqlCommand
        Dim deleteCommand As New SqlCommand
        ' Stays as UpdateResults(0, "") unless the Catch block replaces it, so callers get this
        ' value when every save and the commit succeed.
        Dim result As New UpdateResults(0, "")
        '
        ' Start a local transaction
        '
        Dim sqlTran As SqlTransaction = Nothing
        ' The Try covers opening the connection, so a failed open is also reported through the
        ' result rather than thrown to the caller.
        Try
            ' Must be decided before any table is saved. Saving a table through a data adapter
            ' accepts its changes, so an Added row would no longer read as Added afterwards.
            Dim prepForTranTween As Boolean = False
            ' Only a schedules table with exactly one row qualifies. With two Added rows, or one
            ' row plus a Deleted one, the flag stays False and no detail rows are generated.
            If ds.Tables(Tables.NgSalarySchedules.ToString).Rows.Count = 1 Then
                ' Example: a single row that is Added sets the flag. A single row that is Modified
                ' or Unchanged leaves it False.
                If ds.Tables(Tables.NgSalarySchedules.ToString).Rows(0).RowState = DataRowState.Added Then
                    prepForTranTween = True
                End If
            End If
            ' If Open throws, sqlTran is still Nothing, so the Catch block skips the rollback.
            connection.Open()
            ' Every command below must name this transaction. A SqlCommand run on a connection
            ' with a pending local transaction fails if its Transaction property is not set.
            sqlTran = connection.BeginTransaction()
            '
            ' Enlist the insert command in the local transaction.
            '
            NgSalaryScheduleProcs(insertCommand, updateCommand, deleteCommand, connection, sqlTran)
            ' Sends each pending row of the details table through the insert, update or delete
            ' command that matches its row state. The details table is saved before the schedules
            ' table.
            SqlHelper.UpdateDataset(insertCommand, deleteCommand, updateCommand, ds, Tables.NgSalaryScheduleDetails.ToString)

            ' The same three variables are passed to NgStepsProcs with the open connection and
            ' transaction. Whatever commands they hold afterwards are the ones used to save the
            ' schedules table.
            NgStepsProcs(insertCommand, updateCommand, deleteCommand, connection, sqlTran)
            ' After this save, the schedules row holds whatever values the save leaves in it. The
            ' detail-creation step at the end reads its key from that row.
            SqlHelper.UpdateDataset(insertCommand, deleteCommand, updateCommand, ds, Tables.NgSalarySchedules.ToString)


            ' Fresh commands are needed here. The earlier commands already carry their own
            ' parameter collections, and adding to them would clash on names such as @RETURN_VALUE
            ' and @CurrentUserKey.
            insertCommand = New SqlCommand
            updateCommand = New SqlCommand
            deleteCommand = New SqlCommand
            With insertCommand
                .Connection = connection
                .Transaction = sqlTran
                .CommandType = CommandType.StoredProcedure
                ' Inserting a steps-admin row sends no step key, only the schedule key, fiscal
                ' year, schedule text and user.
                .CommandText = Procedures.Insert.NgStepsAdmin.ToString

                ' The SqlParameter arguments run in this order: name, type, size, direction,
                ' nullable, precision, scale, source column, source version and value. The return
                ' code lands in this parameter, but nothing in this method reads it.
                Dim p_ As New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing)
                .Parameters.Add(p_)
                ' The source column ties the parameter to the row column of the same name, so each
                ' saved row supplies its own value. The "@" name built from the same enum text
                ' must match the procedure's parameter name.
                p_ = New SqlParameter("@" & Fields.NgSalaryScheduleKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.NgSalaryScheduleKey.ToString, DataRowVersion.Current, Nothing)
                .Parameters.Add(p_)
                p_ = New SqlParameter("@" & Fields.FiscalYear.ToString, SqlDbType.SmallInt, 5, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.FiscalYear.ToString, DataRowVersion.Current, Nothing)
                .Parameters.Add(p_)
                p_ = New SqlParameter("@" & Fields.SalarySchedule.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.SalarySchedule.ToString, DataRowVersion.Current, Nothing)
                .Parameters.Add(p_)
                ' An empty source column means the row supplies no value for this parameter. The
                ' fixed value is the current user key, read once when the command is built and
                ' shared by every row in this save.
                p_ = New SqlParameter("@" & "CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, CType(SystemSettings.CurrentUserKey, Integer))
                .Parameters.Add(p_)
            End With
            With updateCommand
                .Connection = connection
                .Transaction = sqlTran
                .CommandType = CommandType.StoredProcedure
                ' An updated row is identified by NgStepKey, and its changed values are sent
                ' alongside the originals below.
                .CommandText = Procedures.Update.NgStepsAdmin.ToString
                Dim p_ As New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing)
                .Parameters.Add(p_)
                p_ = New SqlParameter("@" & Fields.NgStepKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.NgStepKey.ToString, DataRowVersion.Current, Nothing)
                .Parameters.Add(p_)
                p_ = New SqlParameter("@" & Fields.NgSalaryScheduleKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.NgSalaryScheduleKey.ToString, DataRowVersion.Current, Nothing)
                .Parameters.Add(p_)
                p_ = New SqlParameter("@" & Fields.FiscalYear.ToString, SqlDbType.SmallInt, 5, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.FiscalYear.ToString, DataRowVersion.Current, Nothing)
                .Parameters.Add(p_)
                p_ = New SqlParameter("@" & Fields.SalarySchedule.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.SalarySchedule.ToString, DataRowVersion.Current, Nothing)
                .Parameters.Add(p_)
                ' DataRowVersion.Original supplies the value the row held when it was loaded or
                ' last accepted, not the edited value.
                p_ = New SqlParameter("@Original_" & Fields.NgSalaryRangeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.NgSalaryRangeKey.ToString, DataRowVersion.Original, Nothing)
                .Parameters.Add(p_)
                ' LastModified goes as its original value so the procedure sees the timestamp the
                ' edit began from.
                p_ = New SqlParameter("@Original_" & Fields.LastModified.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.LastModified.ToString, DataRowVersion.Original, Nothing)
                .Parameters.Add(p_)
                ' Same fixed user key as the insert command.
                p_ = New SqlParameter("@" & "CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, CType(SystemSettings.CurrentUserKey, Integer))
                .Parameters.Add(p_)
            End With
            With deleteCommand
                .Connection = connection
                .Transaction = sqlTran
                .CommandType = CommandType.StoredProcedure
                ' Deleting a row sends its key, the same two original values as the update, and
                ' the user key.
                .CommandText = Procedures.Delete.NgStepsAdmin.ToString
                Dim p_ As New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing)
                .Parameters.Add(p_)
                ' The row key is bound by column, so each deleted row supplies its own value.
                p_ = New SqlParameter("@" & Fields.NgStepKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.NgStepKey.ToString, DataRowVersion.Current, Nothing)
                .Parameters.Add(p_)
                p_ = New SqlParameter("@Original_" & Fields.NgSalaryRangeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.NgSalaryRangeKey.ToString, DataRowVersion.Original, Nothing)
                .Parameters.Add(p_)
                p_ = New SqlParameter("@Original_" & Fields.LastModified.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.LastModified.ToString, DataRowVersion.Original, Nothing)
                .Parameters.Add(p_)
                p_ = New SqlParameter("@" & "CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, CType(SystemSettings.CurrentUserKey, Integer))
                .Parameters.Add(p_)
            End With
            ' The steps-admin table is saved last, after both the details and schedules tables,
            ' and inside the same transaction.
            SqlHelper.UpdateDataset(insertCommand, deleteCommand, updateCommand, ds, Tables.NgStepsAdmin.ToString)
            '
            ' if it's a new record, we gotta create the detail records for the ranges in place so we need a later SsnKey to join to.
            '
            If prepForTranTween Then

                ' Dim params(2) declares indexes 0 to 2, so it holds three parameters, all filled
                ' below.
                Dim params(2) As SqlParameter
                ' The key is read from the schedules row after that table has been saved, so the
                ' procedure gets the value the row holds after that save.
                params(0) = New SqlParameter("@" & Fields.NgSalaryScheduleKey.ToString, ds.Tables(Tables.NgSalarySchedules.ToString).Rows(0).Item(Fields.NgSalaryScheduleKey.ToString))
                ' SalaryGrade comes from the same schedules row and is passed without an explicit
                ' SQL type. The type is inferred from the value.
                params(1) = New SqlParameter("@" & Fields.SalaryGrade.ToString, ds.Tables(Tables.NgSalarySchedules.ToString).Rows(0).Item(Fields.SalaryGrade.ToString))
                params(2) = New SqlParameter("@" & "CurrentUserKey", CType(SystemSettings.CurrentUserKey, Integer))
                ' Runs on sqlTran, so any detail rows it creates commit or roll back together with
                ' the three table saves.
                SqlHelper.ExecuteNonQuery(sqlTran, CommandType.StoredProcedure, Procedures.Insert.InsertDetailsForSalarySchedule.ToString, params)
            End If
            ' Only reached if nothing above threw. Once the transaction has begun, sqlTran is
            ' always set here.
            If Not sqlTran Is Nothing Then
                sqlTran.Commit()
            End If
        Catch e As Exception
            ' The exception is not rethrown. Callers learn of the failure only through the
            ' returned result.
            result = SystemExceptionMessage(e)
            If Not sqlTran Is Nothing Then
                ' Undoes every table save and the detail creation done so far in this transaction.
                ' When the failure came before BeginTransaction, there is nothing to roll back.
                sqlTran.Rollback()
            End If
        Finally
            ' Runs on both the success and failure paths, so the connection is closed however the
            ' method ends.
            If Not connection Is Nothing AndAlso Not connection.State = ConnectionState.Closed Then
                connection.Close()
            End If
            connection.Dispose()
        End Try
        ' Either the default success result or the one built in the Catch block.
        Return result
    End Function


    ''' <summary>
    ''' Builds the insert, update and delete commands for the schedule details table on the given
    ''' connection and transaction. The arguments are ByRef, so the caller's variables end up
    ''' pointing at the commands built here. The caller must pass an open connection and the active
    ''' transaction, because both are only assigned here, not checked.
    ''' </summary>
    Private Sub NgSalaryScheduleProcs(ByRef comInsert As System.Data.SqlClient.SqlCommand, ByRef comUpdate As System.Data.SqlClient.SqlCommand, ByRef comDelete As System.Data.SqlClient.SqlCommand, ByRef cnMain As System.Data.SqlClient.SqlConnection, ByRef trans As System.Data.SqlClient.SqlTransaction)
        ' New instances replace whatever the caller's variables held, so parameters never pile up
        ' across repeated calls.
        comInsert = New SqlCommand
        comUpdate = New SqlCommand
        comDelete = New SqlCommand

        With comInsert
            .Connection = cnMain
            .Transaction = trans
            .CommandType = System.Data.CommandType.StoredProcedure
            ' Inserting a detail row sends no detail key. It sends the schedule key, grade, fiscal
            ' year, step and range amounts, flag and user.
            .CommandText = Procedures.Insert.NgSalaryScheduleDetails.ToString
            Dim p_ As New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing)
            .Parameters.Add(p_)
            ' Links the detail row to its schedule through the NgSalaryScheduleKey column of each
            ' row being saved.
            p_ = New SqlParameter("@" & Fields.NgSalaryScheduleKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.NgSalaryScheduleKey.ToString, DataRowVersion.Current, Nothing)
            .Parameters.Add(p_)
            ' SalaryGrade is sent as Decimal with size 14, while the step and range amounts below
            ' use size 18.
            p_ = New SqlParameter("@" & Fields.SalaryGrade.ToString, SqlDbType.Decimal, 14, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.SalaryGrade.ToString, DataRowVersion.Current, Nothing)
            .Parameters.Add(p_)
            p_ = New SqlParameter("@" & Fields.FiscalYear.ToString, SqlDbType.SmallInt, 5, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.FiscalYear.ToString, DataRowVersion.Current, Nothing)
            .Parameters.Add(p_)
            ' Step X and steps 1 to 7 follow, each a Decimal bound to the row column of the same
            ' name.
            p_ = New SqlParameter("@" & Fields.SalaryRangeStepX.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.SalaryRangeStepX.ToString, DataRowVersion.Current, Nothing)
            .Parameters.Add(p_)
            p_ = New SqlParameter("@" & Fields.SalaryRangeStep1.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.SalaryRangeStep1.ToString, DataRowVersion.Current, Nothing)
            .Parameters.Add(p_)
            p_ = New SqlParameter("@" & Fields.SalaryRangeStep2.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.SalaryRangeStep2.ToString, DataRowVersion.Current, Nothing)
            .Parameters.Add(p_)
            p_ = New SqlParameter("@" & Fields.SalaryRangeStep3.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.SalaryRangeStep3.ToString, DataRowVersion.Current, Nothing)
            .Parameters.Add(p_)
            p_ = New SqlParameter("@" & Fields.SalaryRangeStep4.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.SalaryRangeStep4.ToString, DataRowVersion.Current, Nothing)
            .Parameters.Add(p_)
            p_ = New SqlParameter("@" & Fields.SalaryRangeStep5.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.SalaryRangeStep5.ToString, DataRowVersion.Current, Nothing)
            .Parameters.Add(p_)
            p_ = New SqlParameter("@" & Fields.SalaryRangeStep6.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.SalaryRangeStep6.ToString, DataRowVersion.Current, Nothing)
            .Parameters.Add(p_)
            p_ = New SqlParameter("@" & Fields.SalaryRangeStep7.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.SalaryRangeStep7.ToString, DataRowVersion.Current, Nothing)
            .Parameters.Add(p_)
            ' Minimum, midpoint and maximum are sent as separate Decimal columns from the row.
            p_ = New SqlParameter("@" & Fields.SalaryRangeMinimum.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.SalaryRangeMinimum.ToString, DataRowVersion.Current, Nothing)
            .Parameters.Add(p_)
            p_ = New SqlParameter("@" & Fields.SalaryRangeMidpoint.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.SalaryRangeMidpoint.ToString, DataRowVersion.Current, Nothing)
            .Parameters.Add(p_)
            p_ = New SqlParameter("@" & Fields.SalaryRangeMaximum.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.SalaryRangeMaximum.ToString, DataRowVersion.Current, Nothing)
            .Parameters.Add(p_)
            ' Sent as a Bit, taken from the row's IsCollaredTwice column.
            p_ = New SqlParameter("@" & Fields.IsCollaredTwice.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.IsCollaredTwice.ToString, DataRowVersion.Current, Nothing)
            .Parameters.Add(p_)
            ' Fixed current user key, read when the commands are built, not per row.
            p_ = New SqlParameter("@" & "CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, CType(SystemSettings.CurrentUserKey, Integer))
            .Parameters.Add(p_)
        End With

        With comUpdate
            .Connection = cnMain
            .Transaction = trans
            .CommandType = System.Data.CommandType.StoredProcedure
            ' An update sends the same value set as the insert, plus the detail key and the
            ' original values.
            .CommandText = Procedures.Update.NgSalaryScheduleDetails.ToString
            Dim p_ As New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing)
            .Parameters.Add(p_)
            ' NgSalaryScheduleDetailKey identifies which detail row is being updated.
            p_ = New SqlParameter("@" & Fields.NgSalaryScheduleDetailKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.NgSalaryScheduleDetailKey.ToString, DataRowVersion.Current, Nothing)
            .Parameters.Add(p_)
            p_ = New SqlParameter("@" & Fields.NgSalaryScheduleKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.NgSalaryScheduleKey.ToString, DataRowVersion.Current, Nothing)
            .Parameters.Add(p_)
            p_ = New SqlParameter("@" & Fields.SalaryGrade.ToString, SqlDbType.Decimal, 14, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.SalaryGrade.ToString, DataRowVersion.Current, Nothing)
            .Parameters.Add(p_)
            p_ = New SqlParameter("@" & Fields.FiscalYear.ToString, SqlDbType.SmallInt, 5, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.FiscalYear.ToString, DataRowVersion.Current, Nothing)
            .Parameters.Add(p_)
            p_ = New SqlParameter("@" & Fields.SalaryRangeStepX.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.SalaryRangeStepX.ToString, DataRowVersion.Current, Nothing)
            .Parameters.Add(p_)
            p_ = New SqlParameter("@" & Fields.SalaryRangeStep1.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.SalaryRangeStep1.ToString, DataRowVersion.Current, Nothing)
            .Parameters.Add(p_)
            p_ = New SqlParameter("@" & Fields.SalaryRangeStep2.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.SalaryRangeStep2.ToString, DataRowVersion.Current, Nothing)
            .Parameters.Add(p_)
            p_ = New SqlParameter("@" & Fields.SalaryRangeStep3.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.SalaryRangeStep3.ToString, DataRowVersion.Current, Nothing)
            .Parameters.Add(p_)
            p_ = New SqlParameter("@" & Fields.SalaryRangeStep4.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.SalaryRangeStep4.ToString, DataRowVersion.Current, Nothing)
            .Parameters.Add(p_)
            p_ = New SqlParameter("@" & Fields.SalaryRangeStep5.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.SalaryRangeStep5.ToString, DataRowVersion.Current, Nothing)
            .Parameters.Add(p_)
            p_ = New SqlParameter("@" & Fields.SalaryRangeStep6.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.SalaryRangeStep6.ToString, DataRowVersion.Current, Nothing)
            .Parameters.Add(p_)
            p_ = New SqlParameter("@" & Fields.SalaryRangeStep7.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.SalaryRangeStep7.ToString, DataRowVersion.Current, Nothing)
            .Parameters.Add(p_)
            p_ = New SqlParameter("@" & Fields.SalaryRangeMinimum.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.SalaryRangeMinimum.ToString, DataRowVersion.Current, Nothing)
            .Parameters.Add(p_)
            p_ = New SqlParameter("@" & Fields.SalaryRangeMidpoint.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.SalaryRangeMidpoint.ToString, DataRowVersion.Current, Nothing)
            .Parameters.Add(p_)
            p_ = New SqlParameter("@" & Fields.SalaryRangeMaximum.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.SalaryRangeMaximum.ToString, DataRowVersion.Current, Nothing)
            .Parameters.Add(p_)
            p_ = New SqlParameter("@" & Fields.IsCollaredTwice.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.IsCollaredTwice.ToString, DataRowVersion.Current, Nothing)
            .Parameters.Add(p_)
            ' Read from the row's Original version, so the procedure gets the loaded value rather
            ' than any edit.
            p_ = New SqlParameter("@Original_" & Fields.NgSalaryRangeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.NgSalaryRangeKey.ToString, DataRowVersion.Original, Nothing)
            .Parameters.Add(p_)
            ' The original LastModified timestamp goes with the update, as it does for the
            ' steps-admin commands.
            p_ = New SqlParameter("@Original_" & Fields.LastModified.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.LastModified.ToString, DataRowVersion.Original, Nothing)
            .Parameters.Add(p_)
            p_ = New SqlParameter("@" & "CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, CType(SystemSettings.CurrentUserKey, Integer))
            .Parameters.Add(p_)
        End With

        With comDelete
            .Connection = cnMain
            .Transaction = trans
            .CommandType = System.Data.CommandType.StoredProcedure
            ' A delete sends only the detail key, the two original values and the user key, with
            ' no amounts.
            .CommandText = Procedures.Delete.NgSalaryScheduleDetails.ToString
            Dim p_ As New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing)
            .Parameters.Add(p_)
            ' The detail key is taken from the row being deleted through its column binding.
            p_ = New SqlParameter("@" & Fields.NgSalaryScheduleDetailKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.NgSalaryScheduleDetailKey.ToString, DataRowVersion.Current, Nothing)
            .Parameters.Add(p_)
            p_ = New SqlParameter("@Original_" & Fields.NgSalaryRangeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.NgSalaryRangeKey.ToString, DataRowVersion.Original, Nothing)
            .Parameters.Add(p_)
            p_ = New SqlParameter("@Original_" & Fields.LastModified.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.LastModified.ToString, DataRowVersion.Original, Nothing)
            .Parameters.Add(p_)
            ' Same fixed user key as the insert and update commands built in this method.
            p_ = New SqlParameter("@" & "CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, CType(SystemSettings.CurrentUserKey, Integer))
            .Parameters.Add(p_)
        End With

    End Sub


#End Region


#End Region

#End Region

End Class
