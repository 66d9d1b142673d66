' Saves HR endorsements, endorsement types, evaluation rating types and evaluation ratings from
' DataSets through stored procedures. Each block builds an insert, an update and a delete command
' on one connection and one transaction. It binds each parameter to a DataSet column by name, so
' the changed rows supply the values when UpdateDataset runs the commands. The two save functions
' here own the connection: they open it, start a transaction, build the commands, pass them with
' the DataSet to UpdateDataset, then commit, or roll back on any exception, and finally dispose
' the connection. Update and delete commands send each row's original last-update user and date,
' and every command sends the current user key read when the commands were built.
Option Compare Text

Imports JalnoRen.Data.SqlHelper
Imports NortaNix

Partial Public Class HumanResources
    Inherits SasBusiness

#Region "Save Procs"
    ''' <summary>
    ''' Assigns brand-new commands to all three ByRef arguments, so any command the caller passed in
    ''' is dropped. cnMain and trans are only stored on the commands here; they are not opened or
    ''' begun. EndorsementTypeKey decides where inserted rows get their type key.
    ''' </summary>
    Private Sub HrEndorsementProcs(ByRef comInsert As SqlClient.SqlCommand, _
                                 ByRef comUpdate As SqlClient.SqlCommand, _
                                 ByRef comDelete As SqlClient.SqlCommand, _
                                 ByRef cnMain As SqlClient.SqlConnection, _
                                 ByRef trans As SqlClient.SqlTransaction, _
                                 ByVal EndorsementTypeKey As Integer)
        comInsert = New SqlClient.SqlCommand
        comUpdate = New SqlClient.SqlCommand
        comDelete = New SqlClient.SqlCommand
        With comInsert
            .Connection = cnMain
            .Transaction = trans
            .CommandType = CommandType.StoredProcedure
            .CommandText = SU.Procedures.Insert.Hr_Endorsements.ToString


            ' RETURN_VALUE has no source column, so the procedure's return code is never written
            ' back into a DataSet row.
            .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
            ' A positive EndorsementTypeKey becomes a fixed parameter value with no source column,
            ' so every inserted row gets that key whatever its own column holds; passing 7 makes
            ' all new rows type 7. Zero or a negative value binds the parameter to each row's own
            ' type key column instead.
            If EndorsementTypeKey > 0 Then
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.EndorsmentsTypeKey.ToString, EndorsementTypeKey))
            Else
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.EndorsmentsTypeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.EndorsmentsTypeKey.ToString, DataRowVersion.Current, Nothing))
            End If
            .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Hr_Endorsements_SortOrder.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.Hr_Endorsements_SortOrder.ToString, DataRowVersion.Current, Nothing))
            ' Text sizes are 10 for description, 40 for explanation and 1000 for endorsement text.
            ' For a VarChar input SqlClient sends at most the declared size, so longer row values
            ' are cut to fit.
            .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.EndorsmentDescription.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.EndorsmentDescription.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.EndorsmentExplanation.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, 0, 0, SU.Fields.EndorsmentExplanation.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Hr_Endorsements_EndorsementText.ToString, SqlDbType.VarChar, 1000, ParameterDirection.Input, False, 0, 0, SU.Fields.Hr_Endorsements_EndorsementText.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Active.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, SU.Fields.Active.ToString, DataRowVersion.Current, Nothing))
            ' The user key is captured once, when the command is built, not read per row, so every
            ' row saved through these commands carries the same user key.
            .Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
        End With

        ' The update sends the full row, including the endorsement key (current version), which
        ' identifies the record to change.
        With comUpdate
            .Connection = cnMain
            .Transaction = trans
            .CommandType = CommandType.StoredProcedure
            .CommandText = SU.Procedures.Update.Hr_Endorsements.ToString


            .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.EndorsmentKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.EndorsmentKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.EndorsmentsTypeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.EndorsmentsTypeKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Hr_Endorsements_SortOrder.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.Hr_Endorsements_SortOrder.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.EndorsmentDescription.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.EndorsmentDescription.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.EndorsmentExplanation.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, 0, 0, SU.Fields.EndorsmentExplanation.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Hr_Endorsements_EndorsementText.ToString, SqlDbType.VarChar, 1000, ParameterDirection.Input, False, 0, 0, SU.Fields.Hr_Endorsements_EndorsementText.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Active.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, SU.Fields.Active.ToString, DataRowVersion.Current, Nothing))
            ' The Original_ parameters read DataRowVersion.Original, so the procedure gets the
            ' last-update user and date the row held when it was loaded, not any value edited
            ' since.
            .Parameters.Add(New SqlClient.SqlParameter("@Original_" & SU.Fields.LastUpdate_UserKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.LastUpdate_UserKey.ToString, DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlClient.SqlParameter("@Original_" & SU.Fields.LastUpdate_Date.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, 0, 0, SU.Fields.LastUpdate_Date.ToString, DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
        End With

        ' The delete needs no data columns: only the key, the two original last-update values and
        ' the current user.
        With comDelete
            .Connection = cnMain
            .Transaction = trans
            .CommandType = CommandType.StoredProcedure
            .CommandText = SU.Procedures.Delete.Hr_Endorsements.ToString


            .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.EndorsmentKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.EndorsmentKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlClient.SqlParameter("@Original_" & SU.Fields.LastUpdate_UserKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.LastUpdate_UserKey.ToString, DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlClient.SqlParameter("@Original_" & SU.Fields.LastUpdate_Date.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, 0, 0, SU.Fields.LastUpdate_Date.ToString, DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
        End With
    End Sub

    ''' <summary>
    ''' Unlike HrEndorsementProcs, this does not create commands; it configures the ones passed in,
    ''' so the caller must supply existing SqlCommand objects. It takes no key argument, so the type
    ''' key always comes from the row on update and delete.
    ''' </summary>
    Private Sub HrEndorsementTypesProcs(ByRef comInsert As SqlClient.SqlCommand, _
                                 ByRef comUpdate As SqlClient.SqlCommand, _
                                 ByRef comDelete As SqlClient.SqlCommand, _
                                 ByRef cnMain As SqlClient.SqlConnection, _
                                 ByRef trans As SqlClient.SqlTransaction)
        With comInsert
            .Connection = cnMain
            .Transaction = trans
            .CommandType = CommandType.StoredProcedure
            .CommandText = SU.Procedures.Insert.Hr_EndorsementTypes.ToString


            .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
            ' Insert sends no type key at all, only a description (up to 10 characters), a suffix
            ' (up to 40) and the active flag.
            .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.EndorsmentTypeDescription.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.EndorsmentTypeDescription.ToString, DataRowVersion.Current, Nothing))

            .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Hr_EndorsementTypes_Suffix.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, 0, 0, SU.Fields.Hr_EndorsementTypes_Suffix.ToString, DataRowVersion.Current, Nothing))
            
            .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Active.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, SU.Fields.Active.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
        End With

        With comUpdate
            .Connection = cnMain
            .Transaction = trans
            .CommandType = CommandType.StoredProcedure
            .CommandText = SU.Procedures.Update.Hr_EndorsementTypes.ToString


            .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
            ' The update binds the type key to the row's own column, which picks the record to
            ' change.
            .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.EndorsmentsTypeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.EndorsmentsTypeKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.EndorsmentTypeDescription.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.EndorsmentTypeDescription.ToString, DataRowVersion.Current, Nothing))

            .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Hr_EndorsementTypes_Suffix.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, 0, 0, SU.Fields.Hr_EndorsementTypes_Suffix.ToString, DataRowVersion.Current, Nothing))
            
            .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Active.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, SU.Fields.Active.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlClient.SqlParameter("@Original_" & SU.Fields.LastUpdate_UserKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.LastUpdate_UserKey.ToString, DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlClient.SqlParameter("@Original_" & SU.Fields.LastUpdate_Date.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, 0, 0, SU.Fields.LastUpdate_Date.ToString, DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
        End With

        With comDelete
            .Connection = cnMain
            .Transaction = trans
            .CommandType = CommandType.StoredProcedure
            .CommandText = SU.Procedures.Delete.Hr_EndorsementTypes.ToString


            .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
            ' As with endorsements, the type delete sends only the key, the original last-update
            ' values and the current user.
            .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.EndorsmentsTypeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.EndorsmentsTypeKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlClient.SqlParameter("@Original_" & SU.Fields.LastUpdate_UserKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.LastUpdate_UserKey.ToString, DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlClient.SqlParameter("@Original_" & SU.Fields.LastUpdate_Date.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, 0, 0, SU.Fields.LastUpdate_Date.ToString, DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
        End With
    End Sub
    ''' <summary>
    ''' Writes the rows of the DataSet's first table in one transaction. Exceptions are not
    ''' rethrown: objResult keeps the value created at the start on success and is replaced by
    ''' SystemExceptionMessage's result on any failure.
    ''' </summary>
    Private Function HrEvaluationRatingsSave(ByVal ds As DataSet) As UpdateResults
        Dim cnMain As New SqlClient.SqlConnection(ConnectionString)
        Dim trans As SqlClient.SqlTransaction = Nothing
        Dim comInsert As New SqlClient.SqlCommand
        Dim comUpdate As New SqlClient.SqlCommand
        Dim comDelete As New SqlClient.SqlCommand
        Dim objResult As New UpdateResults(0, "")

        Try
            cnMain.Open()
            ' The transaction is begun before the commands are built, because the commands are
            ' given trans and must run inside it.
            trans = cnMain.BeginTransaction
            ' Passes 0 as the last argument, the same slot the types save fills with a type key
            ' read from its DataSet.
            HrEvaluationRatingProcs(comInsert, comUpdate, comDelete, cnMain, trans, 0)
            ' The table name is taken from position 0. A DataSet with no tables throws here, which
            ' goes to the Catch and rolls back.
            UpdateDataset(comInsert, comDelete, comUpdate, ds, ds.Tables(0).TableName)
            ' trans is only Nothing if Open or BeginTransaction failed, and either failure would
            ' already have left the Try, so here the commit runs.
            If Not trans Is Nothing Then
                trans.Commit()
            End If
        Catch ex As Exception
            objResult = SystemExceptionMessage(ex)
            ' When Open or BeginTransaction threw, trans is still Nothing and no rollback is
            ' tried; otherwise every change made through the commands is undone.
            If Not trans Is Nothing Then
                trans.Rollback()
            End If
        Finally
            ' Runs on both success and failure: the connection is closed if still open, then
            ' disposed, so it is never left to the caller.
            If Not cnMain Is Nothing AndAlso cnMain.State <> ConnectionState.Closed Then
                cnMain.Close()
            End If
            cnMain.Dispose()
        End Try
        Return objResult
    End Function

    ''' <summary>
    ''' Saves rating types from the first table and, when present, ratings from the
    ''' EvaluationRatings table. Both writes share one transaction, so an exception in either rolls
    ''' back both. Results are returned, not thrown, the same way as in HrEvaluationRatingsSave.
    ''' </summary>
    Private Function HrEvaluationRatingTypesSave(ByVal ds As DataSet) As UpdateResults
        Dim cnMain As New SqlClient.SqlConnection(ConnectionString)
        Dim trans As SqlClient.SqlTransaction = Nothing
        Dim comInsert As New SqlClient.SqlCommand
        Dim comUpdate As New SqlClient.SqlCommand
        Dim comDelete As New SqlClient.SqlCommand
        Dim objResult As New UpdateResults(0, "")

        Try
            cnMain.Open()
            trans = cnMain.BeginTransaction
            ' The rating type commands are built inline rather than by a helper. Insert sends no
            ' key, only a description (up to 10 characters) and an explanation (up to 40).
            With comInsert
                .Connection = cnMain
                .Transaction = trans
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Insert.Hr_EvaluationRatingTypes.ToString


                .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.EvaluationRatingTypeDescription.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.EvaluationRatingTypeDescription.ToString, DataRowVersion.Current, Nothing))

                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.EvaluationRatingTypeExplanation.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, 0, 0, SU.Fields.EvaluationRatingTypeExplanation.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

            With comUpdate
                .Connection = cnMain
                .Transaction = trans
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Update.Hr_EvaluationRatingTypes.ToString


                .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                ' The update identifies the rating type by the key column of the row being saved.
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.EvaluationRatingTypeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.EvaluationRatingTypeKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.EvaluationRatingTypeDescription.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.EvaluationRatingTypeDescription.ToString, DataRowVersion.Current, Nothing))

                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.EvaluationRatingTypeExplanation.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, 0, 0, SU.Fields.EvaluationRatingTypeExplanation.ToString, DataRowVersion.Current, Nothing))
                ' Original last-update values let the procedure see what the row held when loaded
                ' rather than any edit made since.
                .Parameters.Add(New SqlClient.SqlParameter("@Original_" & SU.Fields.LastUpdate_UserKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.LastUpdate_UserKey.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@Original_" & SU.Fields.LastUpdate_Date.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, 0, 0, SU.Fields.LastUpdate_Date.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

            With comDelete
                .Connection = cnMain
                .Transaction = trans
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Delete.Hr_EvaluationRatingTypes.ToString


                .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                ' The delete sends only the key, the original last-update values and the current
                ' user.
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.EvaluationRatingTypeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.EvaluationRatingTypeKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@Original_" & SU.Fields.LastUpdate_UserKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.LastUpdate_UserKey.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@Original_" & SU.Fields.LastUpdate_Date.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, 0, 0, SU.Fields.LastUpdate_Date.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

            ' The first table is written first, and False is passed as the extra argument, as it
            ' is for the ratings write below; the ratings-only save omits it.
            UpdateDataset(comInsert, comDelete, comUpdate, ds, ds.Tables(0).TableName, False)
            ' Ratings are written only when a second table exists and the first table has rows. A
            ' DataSet holding just the types table, or one whose types table is empty, commits the
            ' type changes alone.
            If ds.Tables.Count > 1 AndAlso ds.Tables(0).Rows.Count > 0 Then
                ' The type key is read after the types table is written, so the ratings get
                ' whatever that write left in the DataSet. The three command variables are passed
                ' ByRef, and the ratings write below uses whatever this call leaves in them.
                HrEvaluationRatingProcs(comInsert, comUpdate, comDelete, cnMain, trans, EVDEREL.EVDERELNumbers.IntegerValue(ds, SU.Fields.EvaluationRatingTypeKey.ToString))
                ' DataClearNulls is applied to the ratings table's criteria key column before the
                ' ratings write, inside the same transaction.
                DataClearNulls(ds, SU.Tables.EvaluationRatings.ToString, SU.Fields.EvaluationCriteriaKey.ToString)
                ' The ratings table is found by its SU.Tables name, not by position, so the
                ' DataSet must name it that way.
                UpdateDataset(comInsert, comDelete, comUpdate, ds, SU.Tables.EvaluationRatings.ToString, False)
            End If

            ' AcceptChanges is reached only after both writes succeed. If either throws, control
            ' jumps to the Catch first, and the DataSet keeps its pending changes while the
            ' transaction rolls back.
            ds.AcceptChanges()
            If Not trans Is Nothing Then
                trans.Commit()
            End If
        Catch ex As Exception
            ' Any failure, including a missing table or a procedure error, becomes the returned
            ' result instead of propagating to the caller.
            objResult = SystemExceptionMessage(ex)
            If Not trans Is Nothing Then
                trans.Rollback()
            End If
        Finally
            ' Runs on both success and failure: the connection is closed if open, then disposed.
            If Not cnMain Is Nothing AndAlso cnMain.State <> ConnectionState.Closed Then
                cnMain.Close()
            End If
            cnMain.Dispose()
        End Try
        ' Callers tell success from failure only by this result, since exceptions never leave the
        ' function.
        Return objResult
    End Function

#End Region

End Class
