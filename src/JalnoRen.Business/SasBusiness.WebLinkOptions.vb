' Saves two groups of edits held in DataSets inside SQL transactions. The first group is a user's
' report criteria under one batch key. The second is the web link options with their
' last-file-load rows, an AR file batch and AR phone contacts. Both methods read a flag and a key
' from each row, choose an insert, update or delete stored procedure from that pair, and write
' generated keys and audit values back into the rows so the next save picks the right procedure.
' UserReportsSave works on a transaction its caller owns, while WebLinkOptionsSave opens, commits
' or rolls back its own.
Option Compare Text

Imports JalnoRen.Data
Imports EVDEREL
Imports EVDEREL.EVDERELNumbers
Imports EVDEREL.EVDERELMisc
Imports NortaNix

Imports System.Data.SqlClient

Partial Public Class SasBusiness
    Implements JalnoRen.Interfaces.IBusiness

    ''' <summary>
    ''' Syncs the URs rows with the database under one batch key. A row whose Deleted flag is True
    ''' is stored: inserted when it has no ReportCritKey, updated when it has one. A row flagged
    ''' False that still has a key is deleted. When no row is flagged True, the whole batch is
    ''' deleted instead. Nothing is committed here; the caller's transaction decides that.
    ''' </summary>
    Private Sub UserReportsSave(ByVal ds As DataSet, ByVal cnMain As SqlConnection, ByVal trans As SqlTransaction)
        Try
            ' A batchKey of 0 means no batch exists in the database yet.
            Dim batchKey As Integer = IntegerValue(ds, SU.Fields.[Data].ToString)
            Dim tblUR As DataTable = ds.Tables(SU.Tables.URs.ToString)
            Dim dv As New DataView(tblUR)
            dv.RowFilter = SU.Fields.Deleted.ToString + "=True"
            Dim drv As DataRowView
            Dim bvDeleted As Boolean
            Dim intKey As Integer
            ' Zero rows flagged True means nothing is left to keep, so an existing batch is
            ' removed and a new one is never created.
            If dv.Count = 0 Then
                If batchKey > 0 Then
                    Dim drParent As DataRow
                    ' The parent row is read only to pass its AddedUser and AddedDate as the
                    ' Original_ values the batch delete procedure takes.
                    drParent = GetDataRow(SU.Procedures.[Select].spUserReportBatchSelect.ToString, _
                    New SqlParameter() {New SqlParameter("@Key", batchKey)}, trans)

                    SqlHelper.ExecuteNonQuery(trans, CommandType.StoredProcedure, _
                    SU.Procedures.Delete.spUserReportBatchDelete.ToString, New SqlParameter("@" + SU.Fields.Data.ToString, batchKey), _
                    New SqlParameter("@Original_" + SU.Fields.AddedUser.ToString, drParent.Item(SU.Fields.AddedUser.ToString)), _
                    New SqlParameter("@Original_" + SU.Fields.AddedDate.ToString, drParent.Item(SU.Fields.AddedDate.ToString)), _
                    New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey))

                End If
            Else
                ' Clearing the filter lets the loop see rows flagged False too, which is needed to
                ' delete their stored criteria.
                dv.RowFilter = ""
                If batchKey = 0 Then
                    ' For a new batch, Data is reset to 0 and suUsersSave is called; batchKey is
                    ' then read again, so the criteria rows below are saved under whatever key
                    ' that call leaves in the dataset.
                    ds.Tables(0).Rows(0).Item(SU.Fields.Data.ToString) = 0
                    suUsersSave(ds, cnMain, trans)
                    batchKey = IntegerValue(ds, SU.Fields.Data.ToString)
                Else
                    ' With an existing batch, only rows in the Modified state are walked.
                    ' Unchanged rows and rows in the Added state are skipped.
                    dv.RowStateFilter = DataViewRowState.ModifiedCurrent
                End If
                For Each drv In dv
                    bvDeleted = BooleanValue(drv.Row, SU.Fields.Deleted.ToString)
                    intKey = IntegerValue(drv.Row, SU.Fields.ReportCritKey.ToString)
                    ' Four cases by flag and key: True with key 0 inserts, True with a key
                    ' updates, False with a key deletes, and False with key 0 does nothing.
                    If bvDeleted And intKey = 0 Then
                        Dim drInsertedRow As DataRow = GetDataRow(SU.Procedures.Insert.spUserReportCritInsert.ToString, _
                        New SqlParameter() {New SqlParameter("@" + SU.Fields.Data.ToString, batchKey), _
                        New SqlParameter("@" + SU.Fields.UrFName.ToString, drv(SU.Fields.UrFName.ToString)), _
                        New SqlParameter("@" + SU.Fields.URfDescr.ToString, drv(SU.Fields.URfDescr.ToString)), _
                        New SqlParameter("@" + SU.Fields.RepJoinKey.ToString, drv(SU.Fields.RepJoinKey.ToString)), _
                        New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey), _
                        New SqlParameter("@CategoryReport", 1)}, trans)

                        ' The generated key is written back into the row, so a later save of the
                        ' same row updates it instead of inserting a second copy.
                        intKey = IntegerValue(drInsertedRow, SU.Fields.ReportCritKey.ToString)
                        drv.Item(SU.Fields.ReportCritKey.ToString) = intKey

                    ElseIf bvDeleted Then
                        ' AddedUser and AddedDate go in as Original_ values, for the procedure to
                        ' match against the stored row.
                        SqlHelper.ExecuteNonQuery(trans, CommandType.StoredProcedure, _
                        SU.Procedures.Update.spUserReportCritUpdate.ToString, New SqlParameter("@" + SU.Fields.ReportCritKey.ToString, intKey), _
                        New SqlParameter("@" + SU.Fields.Data.ToString, batchKey), _
                        New SqlParameter("@" + SU.Fields.UrFName.ToString, drv(SU.Fields.UrFName.ToString)), _
                        New SqlParameter("@" + SU.Fields.URfDescr.ToString, drv(SU.Fields.URfDescr.ToString)), _
                        New SqlParameter("@" + SU.Fields.RepJoinKey.ToString, drv(SU.Fields.RepJoinKey.ToString)), _
                        New SqlParameter("@Original_" + SU.Fields.AddedUser.ToString, drv(SU.Fields.AddedUser.ToString)), _
                        New SqlParameter("@Original_" + SU.Fields.AddedDate.ToString, drv(SU.Fields.AddedDate.ToString)), _
                        New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey), _
                        New SqlParameter("@CategoryReport", 1))

                    ElseIf Not bvDeleted And intKey > 0 Then
                        SqlHelper.ExecuteNonQuery(trans, CommandType.StoredProcedure, SU.Procedures.Delete.spUserReportCritDelete.ToString, _
                        New SqlParameter("@" + SU.Fields.ReportCritKey.ToString, intKey), _
                        New SqlParameter("@Original_" + SU.Fields.AddedUser.ToString, drv(SU.Fields.AddedUser.ToString)), _
                        New SqlParameter("@Original_" + SU.Fields.AddedDate.ToString, drv(SU.Fields.AddedDate.ToString)), _
                        New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey))

                    End If
                Next
            End If
            ' Accepting the table clears the Modified states the filter at the top relies on, even
            ' though the caller may still roll the transaction back.
            dv.Table.AcceptChanges()
            dv.Dispose()
        Catch ex As Exception
            ' Rethrowing leaves rollback to the caller that owns the transaction.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Saves the web link options, then writes LastFileLoads, the AR file batch and the AR phone
    ''' contacts in one transaction. It returns the result of suSystemFileSave if that fails, a
    ''' result built from any exception caught later, and the initial result (0, "") otherwise.
    ''' </summary>
    Private Function WebLinkOptionsSave(ByVal ds As DataSet) As NortaNix.UpdateResults
        Dim tran As SqlTransaction = Nothing
        Dim cn As New SqlConnection(ConnectionString())
        Dim cmdInsProfile As New SqlCommand
        Dim cmdUpdProfile As New SqlCommand
        Dim cmdDelCustomerOption As New SqlCommand
        Dim myResult As New UpdateResults(0, "")
        Dim acceptARFile As Boolean = False
        Dim priorBatchNum As Object = Nothing
        Try
            ' This save runs before the connection opens and outside the transaction, so its
            ' changes stay even when a later step rolls back.
            myResult = suSystemFileSave(ds, SU.Tables.WebLinkOptions.ToString)
            If myResult.ErrorNumber <> 0 Then
                Return myResult
            End If
            cn.Open()
            tran = cn.BeginTransaction

            ' Each parameter names a source column with DataRowVersion.Current, so the row's
            ' current values fill it for every added, modified or deleted row.
            With cmdInsProfile
                .Connection = cn
                .Transaction = tran
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Insert.spLastFileLoadsInsert.ToString
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.Filename.ToString, SqlDbType.VarChar, 20, ParameterDirection.Input, False, 0, 0, SU.Fields.Filename.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.FileDescr.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.FileDescr.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.Price.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, 0, 0, SU.Fields.Price.ToString, DataRowVersion.Current, Nothing))
            End With

            With cmdUpdProfile
                .Connection = cn
                .Transaction = tran
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Update.spLastFileLoadsUpdate.ToString
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.FileNum.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.FileNum.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.Filename.ToString, SqlDbType.VarChar, 20, ParameterDirection.Input, False, 0, 0, SU.Fields.Filename.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.FileDescr.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.FileDescr.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.Price.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, 0, 0, SU.Fields.Price.ToString, DataRowVersion.Current, Nothing))
            End With

            With cmdDelCustomerOption
                .Connection = cn
                .Transaction = tran
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Delete.spLastFileLoadsDelete.ToString
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.FileNum.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.FileNum.ToString, DataRowVersion.Current, Nothing))
            End With
            ' SqlHelper.UpdateDataset takes the commands in the order insert, delete, update, and
            ' applies them to the LastFileLoads rows by row state.
            SqlHelper.UpdateDataset(cmdInsProfile, cmdDelCustomerOption, cmdUpdProfile, ds, ds.Tables(SU.Tables.LastFileLoads.ToString).TableName)

            If ds.Tables(SU.Tables.ARFile.ToString).Rows.Count > 0 Then
                Dim parentRow As DataRow = ds.Tables(SU.Tables.ARFile.ToString).Rows(0)
                ' The batch is saved only when the current AccountKey differs from the original
                ' one.
                If IntegerValue(parentRow, SU.Fields.AccountKey.ToString) <> IntegerValue(parentRow, SU.Fields.AccountKey.ToString, DataRowVersion.Original) Then

                    ' BatchNum 0 means the row has no batch yet, so one is inserted with prefix
                    ' FA; otherwise the existing batch is updated.
                    If IntegerValue(parentRow, SU.Fields.BatchNum.ToString) = 0 Then
                        Dim myParams(6) As SqlParameter
                        Dim ds1 As DataSet
                        myParams(0) = New SqlParameter("@" + SU.Fields.BatchType.ToString, SU.LookUpValues.BatchTypes.FinancialsRAB.ToString)
                        myParams(1) = New SqlParameter("@" + SU.Fields.Prefix.ToString, "FA")
                        myParams(2) = New SqlParameter("@" + SU.Fields.DescrBatch.ToString, "Web Link Room Inventory")
                        myParams(3) = New SqlParameter("@" + SU.Fields.EntryDate.ToString, parentRow.Item(SU.Fields.EntryDate.ToString))
                        myParams(4) = New SqlParameter("@" + SU.Fields.Processed.ToString, False)
                        myParams(5) = New SqlParameter("@" + SU.Fields.AccountKey.ToString, parentRow.Item(SU.Fields.AccountKey.ToString))
                        myParams(6) = New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)
                        ds1 = GetDataSet(SU.Procedures.Insert.spARFileBatchInsert.ToString, myParams, CommandType.StoredProcedure, tran)
                        ' The old BatchNum is kept so the catch block can put it back. For
                        ' example, 0 becomes 57 after the insert; if a later step fails, the row
                        ' returns to 0, so a retry inserts again instead of updating a batch that
                        ' the rollback removed.
                        priorBatchNum = parentRow.Item(SU.Fields.BatchNum.ToString)
                        parentRow.Item(SU.Fields.DescrBatch.ToString) = ds1.Tables(0).Rows(0).Item(SU.Fields.DescrBatch.ToString)
                        parentRow.Item(SU.Fields.BatchNum.ToString) = ds1.Tables(0).Rows(0).Item(SU.Fields.BatchNum.ToString)
                    Else
                        ' The update passes Original_ audit values for both the row and its FAB_
                        ' batch columns, then copies the new audit values returned in the first
                        ' result row back into the row.
                        Dim myParams(10) As SqlParameter
                        Dim ds1 As DataSet
                        myParams(0) = New SqlParameter("@" + SU.Fields.BatchNum.ToString, parentRow.Item(SU.Fields.BatchNum.ToString))
                        myParams(1) = New SqlParameter("@" + SU.Fields.DescrBatch.ToString, parentRow.Item(SU.Fields.DescrBatch.ToString))
                        myParams(2) = New SqlParameter("@" + SU.Fields.EntryDate.ToString, parentRow.Item(SU.Fields.EntryDate.ToString))
                        myParams(3) = New SqlParameter("@" + SU.Fields.Acct.ToString, DBNull.Value)
                        myParams(4) = New SqlParameter("@" + SU.Fields.Processed.ToString, False)
                        myParams(5) = New SqlParameter("@" + SU.Fields.AccountKey.ToString, parentRow.Item(SU.Fields.AccountKey.ToString))
                        myParams(6) = New SqlParameter("@Original_" + SU.Fields.AddedUser.ToString, parentRow.Item(SU.Fields.AddedUser.ToString))
                        myParams(7) = New SqlParameter("@Original_" + SU.Fields.AddedDate.ToString, parentRow.Item(SU.Fields.AddedDate.ToString))
                        myParams(8) = New SqlParameter("@Original_FAB_" + SU.Fields.AddedUser.ToString, parentRow.Item("FAB_" + SU.Fields.AddedUser.ToString))
                        myParams(9) = New SqlParameter("@Original_FAB_" + SU.Fields.AddedDate.ToString, parentRow.Item("FAB_" + SU.Fields.AddedDate.ToString))

                        myParams(10) = New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)

                        ds1 = GetDataSet(SU.Procedures.Update.spARFileBatchUpdate.ToString, myParams, CommandType.StoredProcedure, tran)
                        parentRow.Item(SU.Fields.AddedUser.ToString) = ds1.Tables(0).Rows(0).Item(SU.Fields.AddedUser.ToString)
                        parentRow.Item(SU.Fields.AddedDate.ToString) = ds1.Tables(0).Rows(0).Item(SU.Fields.AddedDate.ToString)
                        parentRow.Item("FAB_" + SU.Fields.AddedUser.ToString) = ds1.Tables(0).Rows(0).Item("FAB_" + SU.Fields.AddedUser.ToString)
                        parentRow.Item("FAB_" + SU.Fields.AddedDate.ToString) = ds1.Tables(0).Rows(0).Item("FAB_" + SU.Fields.AddedDate.ToString)

                    End If

                    ' Accepting, once the transaction commits, makes the current AccountKey the
                    ' original one, so the comparison above is false until the account changes
                    ' again.
                    acceptARFile = True
                End If
            End If
            ' The view's default state shows current rows, so rows deleted from the table are not
            ' walked.
            Dim dv As New DataView(ds.Tables(SU.Tables.ARPhoneType.ToString))
            Dim dv1 As DataRowView
            For Each dv1 In dv
                ' Deleted must hold a Boolean; a DBNull there fails the conversion and the whole
                ' save rolls back. A row flagged True without a contact gets one inserted and
                ' keeps the returned ContactKey.
                If dv1.Item(SU.Fields.ContactKey.ToString) Is DBNull.Value AndAlso dv1.Item(SU.Fields.Deleted.ToString) Then
                    Dim myParams(1) As SqlParameter
                    Dim ds1 As DataSet
                    myParams(0) = New SqlParameter("@" + SU.Fields.ARName1.ToString, dv1.Item(SU.Fields.ARName1.ToString))
                    myParams(1) = New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)
                    ds1 = GetDataSet(SU.Procedures.Insert.spARPhoneContactInsert.ToString, myParams, CommandType.StoredProcedure, tran)
                    dv1.Item(SU.Fields.ContactKey.ToString) = ds1.Tables(0).Rows(0).Item(SU.Fields.ContactKey.ToString)

                ElseIf Not dv1.Item(SU.Fields.ContactKey.ToString) Is DBNull.Value AndAlso Not dv1.Item(SU.Fields.Deleted.ToString) Then
                    ' A row flagged False that still has a contact has it deleted, with its
                    ' Original_ audit values. Its key and audit columns are then cleared so the
                    ' insert branch can run on a later save. Rows in neither case are left alone.
                    Dim myParams(3) As SqlParameter
                    myParams(0) = New SqlParameter("@" + SU.Fields.ContactKey.ToString, dv1.Item(SU.Fields.ContactKey.ToString))

                    myParams(1) = New SqlParameter("@Original_" + SU.Fields.AddedUser.ToString, dv1.Item(SU.Fields.AddedUser.ToString))
                    myParams(2) = New SqlParameter("@Original_" + SU.Fields.AddedDate.ToString, dv1.Item(SU.Fields.AddedDate.ToString))

                    myParams(3) = New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)
                    ExecuteStoredProcedure(SU.Procedures.Delete.spARPhoneContactDelete.ToString, myParams, tran)
                    dv1.Item(SU.Fields.ContactKey.ToString) = DBNull.Value
                    dv1.Item(SU.Fields.AddedUser.ToString) = DBNull.Value
                    dv1.Item(SU.Fields.AddedDate.ToString) = DBNull.Value
                End If
            Next

            ' The commit comes after every write, so a failure in any step above leaves the
            ' database as it was before the transaction began.
            If Not tran Is Nothing Then tran.Commit()
            ' Only ARFile is accepted here, and only after the commit, so a failed save leaves the
            ' AccountKey difference in place and the batch is saved again next time.
            If acceptARFile Then ds.Tables(SU.Tables.ARFile.ToString).AcceptChanges()
        Catch ex As Exception
            ' SystemExceptionMessage turns the exception into the returned result, so callers
            ' receive an UpdateResults instead of an exception.
            myResult = SystemExceptionMessage(ex)
            ' Only a BatchNum set by the insert branch is restored; priorBatchNum stays Nothing on
            ' every other path.
            If Not priorBatchNum Is Nothing Then ds.Tables(SU.Tables.ARFile.ToString).Rows(0).Item(SU.Fields.BatchNum.ToString) = priorBatchNum
            If Not tran Is Nothing Then tran.Rollback()
        Finally
            ' Runs on every path, including the early return, since the connection is built before
            ' the Try.
            If Not cn Is Nothing AndAlso cn.State <> ConnectionState.Closed Then cn.Close()
            cn.Dispose()
        End Try
        Return myResult
    End Function

End Class
