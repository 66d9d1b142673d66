' Saves human-resources evaluation types and prepares the stored-procedure commands for evaluation
' ratings, binding each command's parameters to DataSet columns so that DataRow changes become
' procedure calls. HrEvaluationRatingProcs only builds insert, update and delete commands and
' gives them back to its caller through ByRef arguments. HrEvaluationTypesSave builds its own
' three commands, opens the connection, starts a transaction, attaches that transaction to each
' command, and hands them to SqlHelper.UpdateDataset for the first table. It then commits, or
' rolls back on an exception, and reports the outcome as an UpdateResults.
Imports NortaNix
Imports NortaNix.Enums
Imports System.Data.SqlClient
Imports JalnoRen.Data
Imports NortaNix.Utilities



Partial Public Class HumanResources
    Inherits SasBusiness

#Region "Evaluation Rating Private Procedures"

    ''' <summary>
    ''' Builds fresh insert, update and delete commands for evaluation ratings and returns them
    ''' through the ByRef arguments, so any commands the caller passed in are replaced. cnMain and
    ''' trans are only read. The caller opens the connection, supplies the transaction and runs the
    ''' commands. A positive EvaluationRatingTypeKey makes every inserted row use that one key.
    ''' </summary>
    Private Sub HrEvaluationRatingProcs(ByRef comInsert As SqlClient.SqlCommand, _
      ByRef comUpdate As SqlClient.SqlCommand, _
      ByRef comDelete As SqlClient.SqlCommand, ByRef cnMain As SqlClient.SqlConnection, ByRef trans As SqlClient.SqlTransaction, _
        ByVal EvaluationRatingTypeKey As Integer)

        'Initialize command objects
        comInsert = New SqlCommand
        comUpdate = New SqlCommand
        comDelete = New SqlCommand


        'Insert command
        With comInsert
            .Connection = cnMain
            ' The transaction is captured as the commands are built. The caller must pass the
            ' transaction it will run under, or set Transaction on each command again later.
            .Transaction = trans
            .CommandType = CommandType.StoredProcedure
            .CommandText = Procedures.HrEvaluationRatingInsert.ToString

            ' Receives the procedure's integer return code. It has no source column, so no row
            ' value is written to it.
            .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
            ' With a positive key, the parameter carries that fixed value for every inserted row,
            ' whatever the row holds. For example, with key 7, three new rows are all inserted
            ' with rating type 7. With zero or a negative key, the value comes from each row's own
            ' EvaluationRatingTypeKey column.
            If EvaluationRatingTypeKey > 0 Then
                .Parameters.Add(New SqlParameter("@" & Fields.EvaluationRatingTypeKey.ToString, EvaluationRatingTypeKey))
            Else
                .Parameters.Add(New SqlParameter("@" & Fields.EvaluationRatingTypeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.EvaluationRatingTypeKey.ToString, DataRowVersion.Current, Nothing))
            End If
            .Parameters.Add(New SqlParameter("@" & Fields.EvaluationType.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.EvaluationType.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.Description.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.Description.ToString, DataRowVersion.Current, Nothing))
            ' The user key is read once, when the command is built, and is sent unchanged with
            ' every row this command processes.
            .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
        End With

        'Update command
        With comUpdate
            .Connection = cnMain
            .Transaction = trans
            .CommandType = CommandType.StoredProcedure
            .CommandText = Procedures.HrEvaluationRatingUpdate.ToString

            .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
            ' The row's current EvaluationRatingKey names the rating to update. Type, code and
            ' description also come from the row's current values.
            .Parameters.Add(New SqlParameter("@" & Fields.EvaluationRatingKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.EvaluationRatingKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.EvaluationRatingTypeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.EvaluationRatingTypeKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.EvaluationType.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.EvaluationType.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.Description.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.Description.ToString, DataRowVersion.Current, Nothing))
            ' These two parameters read DataRowVersion.Original. The procedure therefore receives
            ' RecordKey and LastMaintDate as they were when the row was loaded, not any edited
            ' values.
            .Parameters.Add(New SqlParameter("@Original_" & Fields.RecordKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.RecordKey.ToString, DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlParameter("@Original_" & Fields.LastMaintDate.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.LastMaintDate.ToString, DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
        End With

        'Delete command
        With comDelete
            .Connection = cnMain
            .Transaction = trans
            .CommandType = CommandType.StoredProcedure
            .CommandText = Procedures.HrEvaluationRatingDelete.ToString

            .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
            ' A delete sends only the key, the two loaded values and the user. The rating's type
            ' and description are not passed.
            .Parameters.Add(New SqlParameter("@" & Fields.EvaluationRatingKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.EvaluationRatingKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@Original_" & Fields.RecordKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.RecordKey.ToString, DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlParameter("@Original_" & Fields.LastMaintDate.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.LastMaintDate.ToString, DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))

        End With

    End Sub

    ''' <summary>
    ''' Saves every added, changed and deleted row in the first table of ds as one transaction.
    ''' Results stays UpdateResults(0, "") when the save succeeds. When any step throws, Results
    ''' becomes whatever SystemExceptionMessage builds from the exception, and the caller gets that
    ''' instead of an exception.
    ''' </summary>
    Private Function HrEvaluationTypesSave(ByVal ds As DataSet) As NortaNix.UpdateResults

        Dim cnMain As New SqlConnection(ConnectionString)
        Dim comDelete As SqlCommand
        Dim comUpdate As SqlCommand
        Dim comInsert As SqlCommand
        Dim trans As SqlTransaction = Nothing
        comInsert = New SqlCommand
        comUpdate = New SqlCommand
        comDelete = New SqlCommand
        Dim Results As New UpdateResults(0, "")

        Try

            'Evaluation Types Insert command
            With comInsert
                .Connection = cnMain
                ' trans is still Nothing here, because the connection is not open yet. The real
                ' transaction is attached after BeginTransaction further down.
                .Transaction = trans
                .CommandType = CommandType.StoredProcedure
                .CommandText = Procedures.HrEvaluationTypeInsert.ToString

                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), _
                                CType(0, Byte), "", DataRowVersion.Current, Nothing))
                ' An insert sends only the rating-type code and description, plus the user. No key
                ' parameter is passed for a new row.
                .Parameters.Add(New SqlParameter("@" & Fields.EvaluationRatingType.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, _
                                False, CType(0, Byte), CType(0, Byte), Fields.EvaluationRatingType.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.EvaluationRatingTypeDescription.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, _
                                CType(0, Byte), CType(0, Byte), Fields.EvaluationRatingTypeDescription.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), _
                        CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

            'Evaluation Types Update command
            With comUpdate
                .Connection = cnMain
                .Transaction = trans
                .CommandType = CommandType.StoredProcedure
                .CommandText = Procedures.HrEvaluationTypeUpdate.ToString

                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), _
                                CType(0, Byte), "", DataRowVersion.Current, Nothing))
                ' The row's current EvaluationTypeKey identifies the type to change.
                .Parameters.Add(New SqlParameter("@" & Fields.EvaluationTypeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, _
                                CType(0, Byte), CType(0, Byte), Fields.EvaluationTypeKey.ToString, DataRowVersion.Current, Nothing))

                .Parameters.Add(New SqlParameter("@" & Fields.EvaluationRatingType.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, _
                               False, CType(0, Byte), CType(0, Byte), Fields.EvaluationRatingType.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.EvaluationRatingTypeDescription.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, _
                                CType(0, Byte), CType(0, Byte), Fields.EvaluationRatingTypeDescription.ToString, DataRowVersion.Current, Nothing))

                ' The Original versions send RecordKey and LastMaintDate as loaded, alongside the
                ' edited code and description.
                .Parameters.Add(New SqlParameter("@Original_" & Fields.RecordKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), _
                                CType(0, Byte), Fields.RecordKey.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & Fields.LastMaintDate.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), _
                               CType(0, Byte), Fields.LastMaintDate.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), _
                                       CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

            'Evaluation Types Delete command
            With comDelete
                .Connection = cnMain
                .Transaction = trans
                .CommandType = CommandType.StoredProcedure
                .CommandText = Procedures.HrEvaluationRatingUpdate.ToString

                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), _
                               CType(0, Byte), "", DataRowVersion.Current, Nothing))
                ' The delete command identifies the row by its current EvaluationTypeKey together
                ' with its original RecordKey and LastMaintDate.
                .Parameters.Add(New SqlParameter("@" & Fields.EvaluationTypeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, _
                                CType(0, Byte), CType(0, Byte), Fields.EvaluationTypeKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & Fields.RecordKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, _
                                False, CType(0, Byte), CType(0, Byte), Fields.RecordKey.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & Fields.LastMaintDate.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, _
                               False, CType(0, Byte), CType(0, Byte), Fields.LastMaintDate.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), _
                                       CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With



            'Open the connection
            cnMain.Open()
            ' BeginTransaction needs an open connection, so this must come after Open.
            trans = cnMain.BeginTransaction()
            ' These assignments are required because the commands were built while trans was
            ' Nothing. ADO.NET refuses to run a command on a connection with a pending local
            ' transaction unless that command is enlisted in it, so without these lines
            ' UpdateDataset would throw.
            comInsert.Transaction = trans
            comUpdate.Transaction = trans
            comDelete.Transaction = trans

            'Save Evaluation Types
            SqlHelper.UpdateDataset(comInsert, comDelete, comUpdate, ds, ds.Tables(0).TableName)

            'Commit Evaluation Types
            If trans IsNot Nothing Then
                ' The commit runs only after UpdateDataset has returned without throwing, so all
                ' inserts, updates and deletes for the table are made permanent together.
                trans.Commit()
            End If

        Catch e As Exception
            ' Any failure, in building commands, opening the connection or saving a row, lands
            ' here. Rows already sent are undone by the rollback below when a transaction had been
            ' started.
            Results = SystemExceptionMessage(e)
            'An error occured so rollback all updates
            If trans IsNot Nothing Then
                trans.Rollback()
            End If
        Finally
            'Always close the connection
            If cnMain IsNot Nothing AndAlso cnMain.State <> ConnectionState.Closed Then
                ' Finally runs on both success and failure. The connection is closed only if it is
                ' not already closed, and it is disposed either way.
                cnMain.Close()
            End If
            cnMain.Dispose()
        End Try

        ' Returns the default zero result after a commit, or the exception-derived result after a
        ' failure.
        Return Results

    End Function

#End Region

End Class
