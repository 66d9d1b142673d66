''' -----------------------------------------------------------------------------
''' Project	 : JalnoRen.Business
''' Class	 : HumanResources
''' 
''' -----------------------------------------------------------------------------
Option Compare Text

Imports System.Data.SqlClient
Imports JalnoRen.Data
Imports NortaNix
Imports NortaNix.SystemFunctions
Imports NortaNix.SU
Imports EVDEREL

Partial Public Class HumanResources
    Inherits SasBusiness

    ''' <summary>
    ''' Saves pending DataSet changes for training types and training events through stored
    ''' procedures, each save running inside one SQL transaction on its own connection. Each method
    ''' builds insert, update and delete commands whose parameters are bound to DataSet columns by
    ''' name, and passes them to SqlHelper.UpdateDataset for the first table. When a second table
    ''' exists and the first table has rows, each method then passes the same commands, connection
    ''' and transaction to a child helper and saves a named child table. Any exception is turned
    ''' into the returned UpdateResults by SystemExceptionMessage and the transaction is rolled
    ''' back. The connection is closed and disposed on every path, and only the training type save
    ''' calls AcceptChanges after committing.
    ''' </summary>
    Private Function HrTrainingTypesSave(ByVal ds As DataSet) As UpdateResults
        ' Each call creates its own connection; the Finally block owns its lifetime and always
        ' disposes it.
        Dim sqlConnection As New SqlConnection(ConnectionString)
        Dim sqlInsertCommand As New SqlCommand
        Dim sqlUpdateCommand As New SqlCommand
        Dim sqlDeleteCommand As New SqlCommand
        ' On success this freshly created UpdateResults is returned unchanged; only the Catch
        ' block replaces it.
        Dim ReturnCount As New UpdateResults
        ' Starts as Nothing so the commit and rollback checks can tell whether BeginTransaction
        ' was reached; if Open throws, no rollback is attempted.
        Dim sqlTrans As SqlTransaction = Nothing

        Try
            sqlConnection.Open()

            ' All three commands are enlisted in this transaction, so the parent save and the
            ' child save commit or roll back together.
            sqlTrans = sqlConnection.BeginTransaction

            With sqlInsertCommand
                .Connection = sqlConnection
                .Transaction = sqlTrans
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Insert.HrTrainingTypes.ToString
                ' The return value parameter has an empty source column, so no row value is read
                ' into it.
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, _
                    "", DataRowVersion.Current, Nothing))
                ' Each source column name equals the field name, so the parameter takes that
                ' column's Current value from whichever row is being saved.
                .Parameters.Add(New SqlParameter(("@" & SU.Fields.TrainingTypeCode.ToString), SqlDbType.VarChar, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.TrainingTypeCode.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter(("@" & SU.Fields.TrainingTypeDescription.ToString), SqlDbType.VarChar, 40, ParameterDirection.Input, False, 0, 0, SU.Fields.TrainingTypeDescription.ToString, DataRowVersion.Current, Nothing))
                ' CurrentUserKey has no source column and a fixed value taken when the command is
                ' built, so every row saved in this call sends the same user key.
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

            ' Update sends the key and edited values, plus two Original-version values used to
            ' identify the row as it was loaded.
            With sqlUpdateCommand
                .Connection = sqlConnection
                .Transaction = sqlTrans
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Update.HrTrainingTypes.ToString
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, _
                    "", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter(("@" & SU.Fields.TrainingTypeKey.ToString), SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.TrainingTypeKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter(("@" & SU.Fields.TrainingTypeCode.ToString), SqlDbType.VarChar, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.TrainingTypeCode.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter(("@" & SU.Fields.TrainingTypeDescription.ToString), SqlDbType.VarChar, 40, ParameterDirection.Input, False, 0, 0, SU.Fields.TrainingTypeDescription.ToString, DataRowVersion.Current, Nothing))
                ' DataRowVersion.Original sends the timestamp as it was when the row was read, not
                ' any edited value, so the procedure receives the state the user started from.
                .Parameters.Add(New SqlParameter(("@Original_" & SU.Fields.RecordTimeStamp.ToString), SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.RecordTimeStamp.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter(("@Original_" & SU.Fields.EffectiveDate.ToString), SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, 0, 0, SU.Fields.EffectiveDate.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

            ' Delete sends only the key, the two original values and the user key; descriptive
            ' columns are not passed.
            With sqlDeleteCommand
                .Connection = sqlConnection
                .Transaction = sqlTrans
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Delete.HrTrainingTypes.ToString
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, _
                    "", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter(("@" & SU.Fields.TrainingTypeKey.ToString), SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.TrainingTypeKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter(("@Original_" & SU.Fields.RecordTimeStamp.ToString), SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.RecordTimeStamp.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter(("@Original_" & SU.Fields.EffectiveDate.ToString), SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, 0, 0, SU.Fields.EffectiveDate.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

            ' SqlHelper takes its commands in the order insert, delete, update, which differs from
            ' the order they are declared here. The first table is chosen by position, so its name
            ' does not matter.
            SqlHelper.UpdateDataset(sqlInsertCommand, sqlDeleteCommand, sqlUpdateCommand, ds, ds.Tables(0).TableName, False)

            '   Need to check for a child table since the Sql Bits is not reporting correct counts
            If ds.Tables.Count > 1 And ds.Tables(0).Rows.Count > 0 Then
                ' The same three command objects, connection and transaction are handed to
                ' HrTrainingProcs. The next UpdateDataset reuses those exact objects, so the map
                ' table is saved with whatever command text and parameters they hold after this
                ' call returns. The key passed in is read from the DataSet by
                ' EVDERELNumbers.IntegerValue.
                HrTrainingProcs(sqlInsertCommand, sqlUpdateCommand, sqlDeleteCommand, sqlConnection, sqlTrans, EVDERELNumbers.IntegerValue(ds, SU.Fields.TrainingTypeKey.ToString))
                ' DataClearNulls runs on the map table, keyed by the not-allowed key column,
                ' before that table is saved. The map table is therefore saved in whatever state
                ' this call leaves it.
                DataClearNulls(ds, SU.Tables.TrainingTypesNotAllowedMap.ToString, SU.Fields.TrainingTypeNotAllowedKey.ToString)
                ' This save runs in the same transaction. If it throws, control goes to the Catch
                ' block, which also undoes the training type rows saved above.
                SqlHelper.UpdateDataset(sqlInsertCommand, sqlDeleteCommand, sqlUpdateCommand, ds, SU.Tables.TrainingTypesNotAllowedMap.ToString, False)
            End If

            ' sqlTrans is set as soon as BeginTransaction returns, so on this path it holds the
            ' open transaction; Commit makes both saves permanent.
            If sqlTrans Is Nothing = False Then
                sqlTrans.Commit()
            End If

            ' AcceptChanges runs only after both saves and the commit succeed. If any throws, the
            ' row states stay pending, so the same dataset can be saved again.
            ds.AcceptChanges()

        Catch oEx As Exception
            ' Failures reach the caller as a returned UpdateResults value rather than as a thrown
            ' exception.
            ReturnCount = SystemExceptionMessage(oEx)
            ' If Open failed, sqlTrans is still Nothing and there is nothing to roll back.
            If sqlTrans Is Nothing = False Then
                sqlTrans.Rollback()
            End If
        Finally
            ' The connection is closed only if it is still open; Dispose then runs regardless of
            ' its state.
            If sqlConnection Is Nothing = False Then
                If sqlConnection.State <> ConnectionState.Closed Then
                    sqlConnection.Close()
                End If
            End If
            sqlConnection.Dispose()
        End Try

        ' For example, a save that throws on the map table returns the SystemExceptionMessage
        ' result, and the dataset keeps its pending row states.
        Return ReturnCount

    End Function

    ''' <summary>
    ''' Follows the same flow as HrTrainingTypesSave, but for training event rows with more columns
    ''' and a different child table. It calls no AcceptChanges, so after a successful commit the
    ''' rows still show as added, modified or deleted until the caller accepts them.
    ''' </summary>
    Private Function HrTrainingEventsSave(ByVal ds As DataSet) As UpdateResults
        Dim sqlConnection As New SqlConnection(ConnectionString)
        Dim sqlInsertCommand As New SqlCommand
        Dim sqlUpdateCommand As New SqlCommand
        Dim sqlDeleteCommand As New SqlCommand
        Dim ReturnCount As New UpdateResults
        Dim sqlTrans As SqlTransaction = Nothing

        Try
            sqlConnection.Open()

            ' The event commands and the child-table commands all share this one transaction.
            sqlTrans = sqlConnection.BeginTransaction

            With sqlInsertCommand
                .Connection = sqlConnection
                .Transaction = sqlTrans
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Insert.HrTrainingEvents.ToString
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, _
                    "", DataRowVersion.Current, Nothing))
                ' Insert sends TrainingEventKey as an input-only parameter, so nothing is written
                ' back into the row by this command.
                .Parameters.Add(New SqlParameter("@" & SU.Fields.TrainingEventKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.TrainingEventKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.ProviderKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.ProviderKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.FacilityKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.FacilityKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.CourseKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.CourseKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.TrainingEventTypeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.TrainingEventTypeKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.TeacherKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.TeacherKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.TrainingEventName.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, 0, 0, SU.Fields.TrainingEventName.ToString, DataRowVersion.Current, Nothing))
                ' CourseFee is passed as Decimal from the row's CourseFee column.
                .Parameters.Add(New SqlParameter("@" & SU.Fields.CourseFee.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.CourseFee.ToString, DataRowVersion.Current, Nothing))
                ' The Bit parameter carries the ConductedInHouse column value.
                .Parameters.Add(New SqlParameter("@" & SU.Fields.ConductedInHouse.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, SU.Fields.ConductedInHouse.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.EventStartDate.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, 0, 0, SU.Fields.EventStartDate.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.EventEndDate.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, 0, 0, SU.Fields.EventEndDate.ToString, DataRowVersion.Current, Nothing))
                ' Notes is declared as varchar with size 1000, the largest string parameter in
                ' this method.
                .Parameters.Add(New SqlParameter("@" & SU.Fields.Notes.ToString, SqlDbType.VarChar, 1000, ParameterDirection.Input, False, 0, 0, SU.Fields.Notes.ToString, DataRowVersion.Current, Nothing))
                ' Every event row saved in this call is sent with the same user key, fixed when
                ' the command is built.
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))

            End With

            ' The update command sends every insert column plus TrainingEventEmployeeKey and the
            ' two Original-version values.
            With sqlUpdateCommand
                .Connection = sqlConnection
                .Transaction = sqlTrans
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Update.HrTrainingEvents.ToString
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, _
                    "", DataRowVersion.Current, Nothing))
                ' Update and delete send the row's TrainingEventEmployeeKey column as their first
                ' key, while insert does not send that column at all.
                .Parameters.Add(New SqlParameter("@" & SU.Fields.TrainingEventEmployeeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.TrainingEventEmployeeKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.TrainingEventKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.TrainingEventKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.ProviderKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.ProviderKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.FacilityKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.FacilityKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.CourseKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.CourseKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.TrainingEventTypeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.TrainingEventTypeKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.TeacherKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.TeacherKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.TrainingEventName.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, 0, 0, SU.Fields.TrainingEventName.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.CourseFee.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.CourseFee.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.ConductedInHouse.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, SU.Fields.ConductedInHouse.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.EventStartDate.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, 0, 0, SU.Fields.EventStartDate.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.EventEndDate.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, 0, 0, SU.Fields.EventEndDate.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.Notes.ToString, SqlDbType.VarChar, 1000, ParameterDirection.Input, False, 0, 0, SU.Fields.Notes.ToString, DataRowVersion.Current, Nothing))
                ' The Original version carries the values as they were loaded, not as they were
                ' edited.
                .Parameters.Add(New SqlParameter(("@Original_" & SU.Fields.RecordTimeStamp.ToString), SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.RecordTimeStamp.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter(("@Original_" & SU.Fields.EffectiveDate.ToString), SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, 0, 0, SU.Fields.EffectiveDate.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

            ' Delete sends TrainingEventEmployeeKey, the two original values and the user key, and
            ' nothing else.
            With sqlDeleteCommand
                .Connection = sqlConnection
                .Transaction = sqlTrans
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Delete.HrTrainingEvents.ToString
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, _
                    "", DataRowVersion.Current, Nothing))
                ' The key is read from the Current version of the row being deleted.
                .Parameters.Add(New SqlParameter("@" & SU.Fields.TrainingEventEmployeeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.TrainingEventEmployeeKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter(("@Original_" & SU.Fields.RecordTimeStamp.ToString), SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.RecordTimeStamp.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter(("@Original_" & SU.Fields.EffectiveDate.ToString), SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, 0, 0, SU.Fields.EffectiveDate.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))

            End With

            ' This call passes five arguments, without the trailing False that the training type
            ' save passes.
            SqlHelper.UpdateDataset(sqlInsertCommand, sqlDeleteCommand, sqlUpdateCommand, ds, ds.Tables(0).TableName)

            ' The nested checks make the child save run only when a second table exists and the
            ' first table holds rows.
            If ds.Tables.Count > 1 Then
                If ds.Tables(0).Rows.Count > 0 Then
                    ' Here DataClearNulls runs before the child helper, keyed by Faxback. The
                    ' training type save runs it after its helper.
                    DataClearNulls(ds, SU.Tables.EventsProviderFacilityCourseWrittenAdditionalInfo.ToString, SU.Fields.Faxback.ToString)
                    ' The same command objects are passed to HrTrainingEventsEmployeesProcs and
                    ' then reused by the next UpdateDataset. The key is TrainingEventEmployeeKey
                    ' as read by EVDERELNumbers.IntegerValue.
                    HrTrainingEventsEmployeesProcs(sqlInsertCommand, sqlUpdateCommand, sqlDeleteCommand, sqlConnection, sqlTrans, EVDERELNumbers.IntegerValue(ds, SU.Fields.TrainingEventEmployeeKey.ToString))

                    ' The child table is saved in the same transaction, so an exception here rolls
                    ' back the event rows saved above.
                    SqlHelper.UpdateDataset(sqlInsertCommand, sqlDeleteCommand, sqlUpdateCommand, ds, SU.Tables.EventsProviderFacilityCourseWrittenAdditionalInfo.ToString)
                End If
            End If


            ' Commit covers both the event save and the child-table save together.
            If sqlTrans Is Nothing = False Then
                sqlTrans.Commit()
            End If

        Catch oEx As Exception
            ' The exception becomes the returned UpdateResults, so callers check the result rather
            ' than catch an exception.
            ReturnCount = SystemExceptionMessage(oEx)
            ' A transaction exists only if Open and BeginTransaction both succeeded.
            If sqlTrans Is Nothing = False Then
                sqlTrans.Rollback()
            End If
        Finally
            ' The connection is closed if still open, and Dispose runs on every path.
            If sqlConnection Is Nothing = False Then
                If sqlConnection.State <> ConnectionState.Closed Then
                    sqlConnection.Close()
                End If
            End If
            sqlConnection.Dispose()
        End Try

        ' Returns the untouched initial UpdateResults on success, or the converted exception
        ' result on failure.
        Return ReturnCount

    End Function


End Class
