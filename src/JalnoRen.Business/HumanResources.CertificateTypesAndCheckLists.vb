' Saves edited certificate types, check lists and check-list tasks from a DataSet to SQL Server
' through stored procedures, each save running in one transaction on its own connection. Each save
' method builds insert, update and delete commands whose parameters map to DataSet columns and
' passes them with the DataSet to SqlHelper.UpdateDataset. It commits on success and rolls back on
' any exception, returning an UpdateResults that is either the empty default or built from the
' exception. The task commands come from one shared routine. That routine is used by the
' check-list save, which writes the parent lists and then their tasks in the same transaction, and
' by the stand-alone task save. Update and delete commands send the original LastUpdate values
' along with the current data, and every command sends the current user key.
Option Compare Text

Imports System.Data.SqlClient
Imports NortaNix
Imports JalnoRen.Data

Partial Public Class HumanResources
    Inherits SasBusiness

#Region " Private Methods (Save) "

    ''' <summary>
    ''' Writes inserts, edits and deletes of the first table in ds as one transaction. It returns
    ''' the default UpdateResults (0 and empty text) when everything commits. If any step throws, it
    ''' returns the result of SystemExceptionMessage and keeps nothing written by this call.
    ''' </summary>
    Private Function HrCertificateTypesSave(ByVal ds As DataSet) As UpdateResults
        Dim results As New UpdateResults(0, String.Empty)
        ' com is the delete command; the three are handed to SqlHelper.UpdateDataset in insert,
        ' delete, update order, so that argument order must be kept.
        Dim com, comInsert, comUpdate As SqlCommand
        Dim cnMain As New SqlConnection(ConnectionString)
        Dim trans As SqlTransaction = Nothing

        comInsert = New SqlCommand
        comUpdate = New SqlCommand
        com = New SqlCommand

        Try

            'Insert
            With comInsert
                .Connection = cnMain
                ' trans is still Nothing here because the connection is opened further down; the
                ' real transaction is attached to all three commands after BeginTransaction.
                .Transaction = trans
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Insert.HumanResourceCertificateTypesInsert.ToString
                ' The return-value parameter has an empty source column, so nothing from it is
                ' copied back into the rows.
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, String.Empty, DataRowVersion.Current, Nothing))
                ' Each mapped parameter names its DataSet column as source column with
                ' DataRowVersion.Current, so the adapter fills it row by row from the edited
                ' value. The VarChar sizes (10 for the ID, 40 for the title) limit what is sent
                ' for each value.
                .Parameters.Add(New SqlParameter(String.Concat("@", SU.Fields.CertificateTypeID.ToString), SqlDbType.VarChar, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.CertificateTypeID.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter(String.Concat("@", SU.Fields.CertificateTypeTitle.ToString), SqlDbType.VarChar, 40, ParameterDirection.Input, False, 0, 0, SU.Fields.CertificateTypeTitle.ToString(), DataRowVersion.Current, Nothing))
                ' CurrentUserKey has no source column and a fixed value read from SystemSettings
                ' when the command is built, so every row in this save is sent with the same user
                ' key.
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, String.Empty, DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

            'Update
            With comUpdate
                .Connection = cnMain
                .Transaction = trans
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Update.HumanResourceCertificateTypesUpdate.ToString
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, String.Empty, DataRowVersion.Current, Nothing))
                ' The key identifies which stored row the update procedure targets; the insert
                ' command does not send it.
                .Parameters.Add(New SqlParameter(String.Concat("@", SU.Fields.CertificateTypeKey.ToString), SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.CertificateTypeKey.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter(String.Concat("@", SU.Fields.CertificateTypeID.ToString), SqlDbType.VarChar, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.CertificateTypeID.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter(String.Concat("@", SU.Fields.CertificateTypeTitle.ToString), SqlDbType.VarChar, 40, ParameterDirection.Input, False, 0, 0, SU.Fields.CertificateTypeTitle.ToString(), DataRowVersion.Current, Nothing))
                ' The Original_ parameters read the row's values as first loaded, not as edited.
                ' The procedure therefore receives the LastUpdateUserKey and LastUpdate the client
                ' last saw, alongside the new data.
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.LastUpdateUserKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.LastUpdateUserKey.ToString(), DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.LastUpdate.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, 0, 0, SU.Fields.LastUpdate.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, String.Empty, DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

            ' Delete
            With com
                .Connection = cnMain
                .Transaction = trans
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Delete.HumanResourceCertificateTypesDelete.ToString
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, String.Empty, DataRowVersion.Current, Nothing))
                ' Delete sends only the key, the original audit pair and the user, none of the
                ' descriptive columns.
                .Parameters.Add(New SqlParameter(String.Concat("@", SU.Fields.CertificateTypeKey.ToString), SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.CertificateTypeKey.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter(String.Concat("@Original_", SU.Fields.LastUpdateUserKey.ToString), SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.LastUpdateUserKey.ToString(), DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.LastUpdate.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, 0, 0, SU.Fields.LastUpdate.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, String.Empty, DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

            cnMain.Open()
            trans = cnMain.BeginTransaction
            ' The commands built above still hold Nothing as their transaction, so reassigning
            ' them here is required. ADO.NET refuses to run a command on a connection with a
            ' pending local transaction unless the command is enlisted in it.
            comInsert.Transaction = trans
            comUpdate.Transaction = trans
            com.Transaction = trans
            ' Only the first table in ds is saved, picked by its TableName; any other tables in ds
            ' are ignored here.
            SqlHelper.UpdateDataset(comInsert, com, comUpdate, ds, ds.Tables(0).TableName)

            ' trans is set whenever BeginTransaction returned, so the commit covers every row
            ' written by UpdateDataset.
            If Not trans Is Nothing Then trans.Commit()

        Catch ex As Exception
            ' The exception becomes the returned result instead of being rethrown, so callers must
            ' inspect the UpdateResults to detect a failed save.
            results = SystemExceptionMessage(ex)
            ' Rollback undoes every row already written in this call. If Open or BeginTransaction
            ' threw, trans is still Nothing and nothing was written.
            If Not trans Is Nothing Then trans.Rollback()
        Finally
            ' The connection is closed only if still open and disposed in every outcome, so it is
            ' released after failures too.
            If Not cnMain Is Nothing AndAlso Not cnMain.State = ConnectionState.Closed Then cnMain.Close()
            cnMain.Dispose()
        End Try

        Return results
    End Function

    ''' <summary>
    ''' Saves check lists from the first table of ds and, when ds carries the task table as well,
    ''' their tasks, all in one transaction. A failure while saving tasks therefore also undoes the
    ''' list changes.
    ''' </summary>
    Private Function HrCheckListsSave(ByVal ds As DataSet) As UpdateResults
        Dim results As New UpdateResults(0, String.Empty)
        Dim com, comInsert, comUpdate As SqlCommand
        Dim cnMain As New SqlConnection(ConnectionString)
        Dim trans As SqlTransaction = Nothing

        comInsert = New SqlCommand
        comUpdate = New SqlCommand
        com = New SqlCommand

        Try

            ' Unlike the certificate-type save, the connection and transaction are opened before
            ' the commands are built, so each command takes the live transaction directly.
            cnMain.Open()
            trans = cnMain.BeginTransaction

            'Insert
            With comInsert
                .Connection = cnMain
                .Transaction = trans
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Insert.HumanResourceCheckListsInsert.ToString
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, String.Empty, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter(String.Concat("@", SU.Fields.CheckListID.ToString), SqlDbType.VarChar, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.CheckListID.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter(String.Concat("@", SU.Fields.CheckListName.ToString), SqlDbType.VarChar, 40, ParameterDirection.Input, False, 0, 0, SU.Fields.CheckListName.ToString(), DataRowVersion.Current, Nothing))
                ' Active is sent as a one-bit value from the row's current version, on both insert
                ' and update.
                .Parameters.Add(New SqlParameter(String.Concat("@", SU.Fields.Active.ToString), SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, SU.Fields.Active.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, String.Empty, DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

            'Update
            With comUpdate
                .Connection = cnMain
                .Transaction = trans
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Update.HumanResourceCheckListsUpdate.ToString
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, String.Empty, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter(String.Concat("@", SU.Fields.CheckListKey.ToString), SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.CheckListKey.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter(String.Concat("@", SU.Fields.CheckListID.ToString), SqlDbType.VarChar, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.CheckListID.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter(String.Concat("@", SU.Fields.CheckListName.ToString), SqlDbType.VarChar, 40, ParameterDirection.Input, False, 0, 0, SU.Fields.CheckListName.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter(String.Concat("@", SU.Fields.Active.ToString), SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, SU.Fields.Active.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.LastUpdateUserKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.LastUpdateUserKey.ToString(), DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.LastUpdate.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, 0, 0, SU.Fields.LastUpdate.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, String.Empty, DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

            ' Delete
            With com
                .Connection = cnMain
                .Transaction = trans
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Delete.HumanResourceCheckListsDelete.ToString
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, String.Empty, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter(String.Concat("@", SU.Fields.CheckListKey.ToString), SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.CheckListKey.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.LastUpdateUserKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.LastUpdateUserKey.ToString(), DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.LastUpdate.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, 0, 0, SU.Fields.LastUpdate.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, String.Empty, DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

            ' Parent rows are written first, so the tasks saved next refer to list data already
            ' changed inside this transaction.
            SqlHelper.UpdateDataset(comInsert, com, comUpdate, ds, ds.Tables(0).TableName)
            ' Tasks are saved only when ds has a second table and the first table has at least one
            ' row, because the parent key is read from that first row. A ds holding only check
            ' lists skips this block.
            If ds.Tables.Count > 1 And ds.Tables(0).Rows.Count > 0 Then
                ' DataClearNulls runs on the TaskName column of the task table before any task row
                ' is sent.
                DataClearNulls(ds, SU.Tables.HumanResourceCheckListTasks.ToString, SU.Fields.TaskName.ToString)
                ' HrCheckListTasksProcs replaces the three command variables through ByRef with
                ' new task commands, dropping the check-list ones. The key passed is the
                ' CheckListKey of the first check-list row. For example, 42 means every inserted
                ' task is sent with @CheckListKey = 42 whatever its own column holds, while 0 or
                ' less falls back to each row's column.
                Me.HrCheckListTasksProcs(comInsert, comUpdate, com, cnMain, trans, EVDEREL.EVDERELNumbers.IntegerValue(ds.Tables(0).Rows(0), SU.Fields.CheckListKey.ToString))
                ' Reuses the replaced commands and names the task table explicitly, since it is
                ' not the first table.
                SqlHelper.UpdateDataset(comInsert, com, comUpdate, ds, SU.Tables.HumanResourceCheckListTasks.ToString)
            End If

            If Not trans Is Nothing Then trans.Commit()

        Catch ex As Exception
            results = SystemExceptionMessage(ex)
            If Not trans Is Nothing Then trans.Rollback()
        Finally
            If Not cnMain Is Nothing AndAlso Not cnMain.State = ConnectionState.Closed Then cnMain.Close()
            cnMain.Dispose()
        End Try

        Return results
    End Function

    ''' <summary>
    ''' Saves only task rows, taken from the first table of ds, in their own transaction and with
    ''' the same success and failure results as the other saves.
    ''' </summary>
    Private Function HrCheckListTasksSave(ByVal ds As DataSet) As UpdateResults
        Dim results As New UpdateResults(0, String.Empty)
        Dim com, comInsert, comUpdate As SqlCommand
        Dim cnMain As New SqlConnection(ConnectionString)
        Dim trans As SqlTransaction = Nothing

        ' These commands are placeholders; HrCheckListTasksProcs replaces all three before
        ' UpdateDataset uses them.
        comInsert = New SqlCommand
        comUpdate = New SqlCommand
        com = New SqlCommand

        Try
            cnMain.Open()
            trans = cnMain.BeginTransaction
            ' Passing 0 means each task row supplies its own CheckListKey.
            Me.HrCheckListTasksProcs(comInsert, comUpdate, com, cnMain, trans, 0)
            SqlHelper.UpdateDataset(comInsert, com, comUpdate, ds, ds.Tables(0).TableName)

            If Not trans Is Nothing Then trans.Commit()

        Catch ex As Exception
            results = SystemExceptionMessage(ex)
            If Not trans Is Nothing Then trans.Rollback()
        Finally
            If Not cnMain Is Nothing AndAlso Not cnMain.State = ConnectionState.Closed Then cnMain.Close()
            cnMain.Dispose()
        End Try

        Return results
    End Function

    ' Common check list tasks procs.
    Private Sub HrCheckListTasksProcs(ByRef comInsert As SqlCommand, ByRef comUpdate As SqlCommand, ByRef comDelete As SqlCommand, ByRef cnMain As SqlConnection, ByRef trans As SqlTransaction, ByVal CheckListKey As Integer)
        ' New objects are assigned instead of filling the caller's ones. The commands passed in,
        ' and any parameters on them, are simply replaced.
        comInsert = New SqlCommand
        comUpdate = New SqlCommand
        comDelete = New SqlCommand

        'Insert
        With comInsert
            .Connection = cnMain
            .Transaction = trans
            .CommandType = CommandType.StoredProcedure
            .CommandText = SU.Procedures.Insert.HumanResourceCheckListTasksInsert.ToString
            .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, String.Empty, DataRowVersion.Current, Nothing))
            ' Only inserts are affected by the passed key; update and delete below always bind
            ' from the row.
            If CheckListKey > 0 Then
                ' The two-argument SqlParameter constructor sets a fixed value with no source
                ' column, so the adapter never overwrites it from the row being inserted.
                .Parameters.Add(New SqlParameter(String.Concat("@", SU.Fields.CheckListKey.ToString), CheckListKey))
            Else
                .Parameters.Add(New SqlParameter(String.Concat("@", SU.Fields.CheckListKey.ToString), SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.CheckListKey.ToString(), DataRowVersion.Current, Nothing))
            End If
            .Parameters.Add(New SqlParameter(String.Concat("@", SU.Fields.TaskSequence.ToString), SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.TaskSequence.ToString(), DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter(String.Concat("@", SU.Fields.TaskName.ToString), SqlDbType.VarChar, 40, ParameterDirection.Input, False, 0, 0, SU.Fields.TaskName.ToString(), DataRowVersion.Current, Nothing))
            ' DueDays is sent as SQL tinyint, which holds only 0 to 255.
            .Parameters.Add(New SqlParameter(String.Concat("@", SU.Fields.DueDays.ToString), SqlDbType.TinyInt, 3, ParameterDirection.Input, False, 0, 0, SU.Fields.DueDays.ToString(), DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter(String.Concat("@", SU.Fields.Active.ToString), SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, SU.Fields.Active.ToString(), DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, String.Empty, DataRowVersion.Current, SystemSettings.CurrentUserKey))
        End With

        'Update
        With comUpdate
            .Connection = cnMain
            .Transaction = trans
            .CommandType = CommandType.StoredProcedure
            .CommandText = SU.Procedures.Update.HumanResourceCheckListTasksUpdate.ToString
            .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, String.Empty, DataRowVersion.Current, Nothing))
            ' Updates identify a task by CheckListCheckListTaskKey and take the parent
            ' CheckListKey from the row's current version. Moving a task to another list is
            ' therefore just an edit of that column.
            .Parameters.Add(New SqlParameter(String.Concat("@", SU.Fields.CheckListCheckListTaskKey.ToString), SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.CheckListCheckListTaskKey.ToString(), DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter(String.Concat("@", SU.Fields.CheckListKey.ToString), SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.CheckListKey.ToString(), DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter(String.Concat("@", SU.Fields.TaskSequence.ToString), SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.TaskSequence.ToString(), DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter(String.Concat("@", SU.Fields.TaskName.ToString), SqlDbType.VarChar, 40, ParameterDirection.Input, False, 0, 0, SU.Fields.TaskName.ToString(), DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter(String.Concat("@", SU.Fields.DueDays.ToString), SqlDbType.TinyInt, 3, ParameterDirection.Input, False, 0, 0, SU.Fields.DueDays.ToString(), DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter(String.Concat("@", SU.Fields.Active.ToString), SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, SU.Fields.Active.ToString(), DataRowVersion.Current, Nothing))
            ' The same original-version audit pair as the other update commands is sent with the
            ' task row.
            .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.LastUpdateUserKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.LastUpdateUserKey.ToString(), DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.LastUpdate.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, 0, 0, SU.Fields.LastUpdate.ToString, DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, String.Empty, DataRowVersion.Current, SystemSettings.CurrentUserKey))
        End With

        ' Delete
        With comDelete
            .Connection = cnMain
            .Transaction = trans
            .CommandType = CommandType.StoredProcedure
            .CommandText = SU.Procedures.Delete.HumanResourceCheckListTasksDelete.ToString
            .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, String.Empty, DataRowVersion.Current, Nothing))
            ' Delete is keyed on the task key alone, plus the original audit values and the
            ' current user.
            .Parameters.Add(New SqlParameter(String.Concat("@", SU.Fields.CheckListCheckListTaskKey.ToString), SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.CheckListCheckListTaskKey.ToString(), DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.LastUpdateUserKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.LastUpdateUserKey.ToString(), DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.LastUpdate.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, 0, 0, SU.Fields.LastUpdate.ToString, DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, String.Empty, DataRowVersion.Current, SystemSettings.CurrentUserKey))
        End With
    End Sub
#End Region

End Class
