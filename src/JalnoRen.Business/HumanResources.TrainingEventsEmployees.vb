' Saves the training-event employee rows of a DataSet to the database through stored procedures,
' all inside one transaction. HrTrainingEventsEmployeesSave opens a connection and starts a
' transaction. It then has HrTrainingEventsEmployeesProcs build insert, update and delete commands
' bound to both, and hands them with the DataSet's first table to SqlHelper.UpdateDataset. The
' commands must be built after the transaction starts, since each one is tied to it. An exception
' rolls back the transaction and becomes the returned result, while success commits and returns a
' zero result.
Imports System.Math
Imports JalnoRen.Data
Imports NortaNix
Partial Public Class HumanResources
    Inherits SasBusiness
    Private Sub HrTrainingEventsEmployeesProcs(ByRef comInsert As SqlClient.SqlCommand, _
                                  ByRef comUpdate As SqlClient.SqlCommand, _
                                  ByRef comDelete As SqlClient.SqlCommand, _
                                  ByRef cnMain As SqlClient.SqlConnection, _
                                  ByRef trans As SqlClient.SqlTransaction, _
                                  ByVal TrainingEventKey As Integer)

        comInsert = New SqlClient.SqlCommand
        comUpdate = New SqlClient.SqlCommand
        comDelete = New SqlClient.SqlCommand
        comInsert.Connection = cnMain
        comInsert.Transaction = trans
        comInsert.CommandType = CommandType.StoredProcedure
        ' NameOf gives only the last identifier, so the procedure name sent is the bare member
        ' name, for example Insert.
        comInsert.CommandText = NameOf(SU.Procedures.Insert)
        ' The return-value parameter carries the procedure's integer result. It has no source
        ' column, so it is not bound to any row column.
        comInsert.Parameters.Add(New SqlClient.SqlParameter _
            ("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, _
            CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
        ' With a positive key, every inserted row gets that fixed event key; for example, 7 puts
        ' all new rows under event 7. With zero or less, as Save passes, the key is read from each
        ' row's own column.
        If TrainingEventKey > 0 Then
            comInsert.Parameters.Add(New SqlClient.SqlParameter _
                ("@" & SU.Fields.TrainingEventKey.ToString, TrainingEventKey))
        Else
            comInsert.Parameters.Add(New SqlClient.SqlParameter _
                ("@" & SU.Fields.TrainingEventKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, _
                CType(0, Byte), CType(0, Byte), SU.Fields.TrainingEventKey.ToString, DataRowVersion.Current, Nothing))
        End If
        comInsert.Parameters.Add(New SqlClient.SqlParameter _
            ("@" & SU.Fields.EmployeeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, _
            CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeKey.ToString, DataRowVersion.Current, Nothing))
        comInsert.Parameters.Add(New SqlClient.SqlParameter _
            ("@" & SU.Fields.TrainingEventsEmployeeDisabled.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, _
            CType(0, Byte), CType(0, Byte), SU.Fields.TrainingEventsEmployeeDisabled.ToString, DataRowVersion.Current, Nothing))
        comInsert.Parameters.Add(New SqlClient.SqlParameter _
            ("@" & SU.Fields.Comments.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, _
            CType(0, Byte), CType(0, Byte), SU.Fields.Comments.ToString, DataRowVersion.Current, Nothing))
        comInsert.Parameters.Add(New SqlClient.SqlParameter _
            ("@" & SU.Fields.EmployeePayrate.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, _
            CType(0, Byte), CType(0, Byte), SU.Fields.EmployeePayrate.ToString, DataRowVersion.Current, Nothing))
        comInsert.Parameters.Add(New SqlClient.SqlParameter _
            ("@" & SU.Fields.AdminAllocatedAmount.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, _
            CType(0, Byte), CType(0, Byte), SU.Fields.AdminAllocatedAmount.ToString, DataRowVersion.Current, Nothing))
        comInsert.Parameters.Add(New SqlClient.SqlParameter _
            ("@" & SU.Fields.HrFundAllocatedAmount.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, _
            CType(0, Byte), CType(0, Byte), SU.Fields.HrFundAllocatedAmount.ToString, DataRowVersion.Current, Nothing))
        comInsert.Parameters.Add(New SqlClient.SqlParameter _
            ("@" & SU.Fields.GeneralLedgerAllocatedAmount.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, _
            CType(0, Byte), CType(0, Byte), SU.Fields.GeneralLedgerAllocatedAmount.ToString, DataRowVersion.Current, Nothing))
        comInsert.Parameters.Add(New SqlClient.SqlParameter _
            ("@" & SU.Fields.OtherAllocatedAmount.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, _
            CType(0, Byte), CType(0, Byte), SU.Fields.OtherAllocatedAmount.ToString, DataRowVersion.Current, Nothing))
        comInsert.Parameters.Add(New SqlClient.SqlParameter _
            ("@" & SU.Fields.ClassStatusKey.ToString, SqlDbType.SmallInt, 5, ParameterDirection.Input, False, _
            CType(0, Byte), CType(0, Byte), SU.Fields.ClassStatusKey.ToString, DataRowVersion.Current, Nothing))
        comInsert.Parameters.Add(New SqlClient.SqlParameter _
            ("@" & SU.Fields.Remarks.ToString, SqlDbType.VarChar, 1000, ParameterDirection.Input, False, _
            CType(0, Byte), CType(0, Byte), SU.Fields.Remarks.ToString, DataRowVersion.Current, Nothing))
        ' An empty source column plus a fixed value means the user key is captured once here and
        ' sent unchanged for every row in this save.
        comInsert.Parameters.Add(New SqlClient.SqlParameter _
            ("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, _
            CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
        comUpdate.Connection = cnMain
        comUpdate.Transaction = trans
        comUpdate.CommandType = CommandType.StoredProcedure
        comUpdate.CommandText = NameOf(SU.Procedures.Update)
        comUpdate.Parameters.Add(New SqlClient.SqlParameter _
            ("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, _
            CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
        ' Update, unlike insert, also sends the row's own key column. Its event key always comes
        ' from the row, never from a fixed value.
        comUpdate.Parameters.Add(New SqlClient.SqlParameter _
            ("@" & SU.Fields.TrainingEventEmployeeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, _
            CType(0, Byte), CType(0, Byte), SU.Fields.TrainingEventEmployeeKey.ToString, DataRowVersion.Current, Nothing))
        comUpdate.Parameters.Add(New SqlClient.SqlParameter _
            ("@" & SU.Fields.TrainingEventKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, _
            CType(0, Byte), CType(0, Byte), SU.Fields.TrainingEventKey.ToString, DataRowVersion.Current, Nothing))
        comUpdate.Parameters.Add(New SqlClient.SqlParameter _
            ("@" & SU.Fields.EmployeeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, _
            CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeKey.ToString, DataRowVersion.Current, Nothing))
        comUpdate.Parameters.Add(New SqlClient.SqlParameter _
            ("@" & SU.Fields.TrainingEventsEmployeeDisabled.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, _
            CType(0, Byte), CType(0, Byte), SU.Fields.TrainingEventsEmployeeDisabled.ToString, DataRowVersion.Current, Nothing))
        comUpdate.Parameters.Add(New SqlClient.SqlParameter _
            ("@" & SU.Fields.Comments.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, _
            CType(0, Byte), CType(0, Byte), SU.Fields.Comments.ToString, DataRowVersion.Current, Nothing))
        comUpdate.Parameters.Add(New SqlClient.SqlParameter _
            ("@" & SU.Fields.EmployeePayrate.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, _
            CType(0, Byte), CType(0, Byte), SU.Fields.EmployeePayrate.ToString, DataRowVersion.Current, Nothing))
        comUpdate.Parameters.Add(New SqlClient.SqlParameter _
            ("@" & SU.Fields.AdminAllocatedAmount.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, _
            CType(0, Byte), CType(0, Byte), SU.Fields.AdminAllocatedAmount.ToString, DataRowVersion.Current, Nothing))
        comUpdate.Parameters.Add(New SqlClient.SqlParameter _
            ("@" & SU.Fields.HrFundAllocatedAmount.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, _
            CType(0, Byte), CType(0, Byte), SU.Fields.HrFundAllocatedAmount.ToString, DataRowVersion.Current, Nothing))
        comUpdate.Parameters.Add(New SqlClient.SqlParameter _
            ("@" & SU.Fields.GeneralLedgerAllocatedAmount.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, _
            CType(0, Byte), CType(0, Byte), SU.Fields.GeneralLedgerAllocatedAmount.ToString, DataRowVersion.Current, Nothing))
        comUpdate.Parameters.Add(New SqlClient.SqlParameter _
            ("@" & SU.Fields.OtherAllocatedAmount.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, _
            CType(0, Byte), CType(0, Byte), SU.Fields.OtherAllocatedAmount.ToString, DataRowVersion.Current, Nothing))
        comUpdate.Parameters.Add(New SqlClient.SqlParameter _
            ("@" & SU.Fields.ClassStatusKey.ToString, SqlDbType.SmallInt, 5, ParameterDirection.Input, False, _
            CType(0, Byte), CType(0, Byte), SU.Fields.ClassStatusKey.ToString, DataRowVersion.Current, Nothing))
        comUpdate.Parameters.Add(New SqlClient.SqlParameter _
            ("@" & SU.Fields.Remarks.ToString, SqlDbType.VarChar, 1000, ParameterDirection.Input, False, _
            CType(0, Byte), CType(0, Byte), SU.Fields.Remarks.ToString, DataRowVersion.Current, Nothing))
        ' The Original row version sends the key and LastUpdate as they were when the row was
        ' loaded, not as edited, so the procedure can compare them with what is stored.
        comUpdate.Parameters.Add(New SqlClient.SqlParameter _
            ("@Original_" & SU.Fields.Key.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, _
            CType(0, Byte), CType(0, Byte), SU.Fields.Key.ToString, DataRowVersion.Original, Nothing))
        comUpdate.Parameters.Add(New SqlClient.SqlParameter _
            ("@Original_" & SU.Fields.LastUpdate.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, _
            CType(0, Byte), CType(0, Byte), SU.Fields.LastUpdate.ToString, DataRowVersion.Original, Nothing))
        comUpdate.Parameters.Add(New SqlClient.SqlParameter _
            ("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, _
            CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
        comDelete.Connection = cnMain
        comDelete.Transaction = trans
        comDelete.CommandType = CommandType.StoredProcedure
        comDelete.CommandText = NameOf(SU.Procedures.Delete)
        comDelete.Parameters.Add(New SqlClient.SqlParameter _
            ("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, _
            CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
        comDelete.Parameters.Add(New SqlClient.SqlParameter _
            ("@" & SU.Fields.TrainingEventEmployeeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, _
            CType(0, Byte), CType(0, Byte), SU.Fields.TrainingEventEmployeeKey.ToString, DataRowVersion.Current, Nothing))
        ' Delete sends the row key plus the same original key and LastUpdate pair used by update.
        comDelete.Parameters.Add(New SqlClient.SqlParameter _
            ("@Original_" & SU.Fields.Key.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, _
            CType(0, Byte), CType(0, Byte), SU.Fields.Key.ToString, DataRowVersion.Original, Nothing))
        comDelete.Parameters.Add(New SqlClient.SqlParameter _
            ("@Original_" & SU.Fields.LastUpdate.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, _
            CType(0, Byte), CType(0, Byte), SU.Fields.LastUpdate.ToString, DataRowVersion.Original, Nothing))
        comDelete.Parameters.Add(New SqlClient.SqlParameter _
            ("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, _
            CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))

    End Sub
    Private Function HrTrainingEventsEmployeesSave _
      (ByVal ds As DataSet) As NortaNix.UpdateResults

        ' The connection is created here but opened inside the Try, so an open failure is caught
        ' and reported like any other error.
        Dim cnMain As New SqlClient.SqlConnection(ConnectionString)

        ' Starts as Nothing so the Catch and the commit step can tell whether a transaction was
        ' ever begun.
        Dim trans As SqlClient.SqlTransaction = Nothing

        ' These command objects are replaced by HrTrainingEventsEmployeesProcs before use.
        Dim comInsert As New SqlClient.SqlCommand

        Dim comUpdate As New SqlClient.SqlCommand

        Dim comDelete As New SqlClient.SqlCommand

        ' Stays at zero and empty text unless an exception replaces it, so a normal save returns
        ' this value.
        Dim ReturnValue As New UpdateResults(0, "")

        Try

            cnMain.Open()

            ' Begun before the commands are built because each command is bound to this
            ' transaction.
            trans = cnMain.BeginTransaction()

            ' A zero key makes the insert command read the event key from each row.
            HrTrainingEventsEmployeesProcs(comInsert, comUpdate, comDelete, cnMain, trans, 0)

            ' The argument order is insert, delete, update. Only the first table's name is passed,
            ' so only that table is written.
            SqlHelper.UpdateDataset(comInsert, comDelete, comUpdate, ds, ds.Tables(0).TableName)

            If Not trans Is Nothing Then

                trans.Commit()

            End If

        Catch ex As Exception

            ' Any failure, including in Open or in the commit, becomes the returned result instead
            ' of propagating.
            ReturnValue = SystemExceptionMessage(ex)

            If Not trans Is Nothing Then

                ' Rolls back the rows already written in this save, so no partial set is
                ' committed. This is skipped when the failure came before BeginTransaction.
                trans.Rollback()

            End If

        Finally

            ' Runs on success and failure alike, and closes the connection only if it is not
            ' already closed.
            If Not cnMain Is Nothing AndAlso Not cnMain.State = ConnectionState.Closed Then

                cnMain.Close()

            End If

            cnMain.Dispose()

        End Try

        ' Callers learn of a failure only through this value, since exceptions are not rethrown.
        Return ReturnValue

    End Function
End Class
