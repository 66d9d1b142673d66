' Saves general-ledger account groups, the links between chart-of-account entries and those
' groups, and account corrections to posted AP and PR entries, all through stored procedures. Each
' save method opens its own connection and returns an UpdateResults instead of throwing: the
' initial UpdateResults(0, "") when nothing fails, or the value built by SystemExceptionMessage
' from the caught exception. The group save and both adjustment saves run every step inside one
' transaction that commits after the last step and rolls back on any exception. In the group save,
' the group rows are written first and the resulting group key is then used to add or remove
' membership rows, so that order must be kept.
Option Compare Text

Imports JalnoRen.Data
Imports NortaNix
Imports NortaNix.SU
Imports EVDEREL
Imports JalnoRen.GlobalFunctions
Imports JalnoRen.SasControls
Imports System.Data.SqlClient

#Region " GeneralLedger Business"

Partial Public Class GeneralLedger
   Inherits JalnoRen.Business.SasBusiness

   ''' <summary>
   ''' Save Delete GL Account Group Association -
   ''' </summary>
   ''' <param name="ds">passed ds</param>
   ''' <param name="UpdateOpt">Options to save on - eg Split GL</param>
   ''' <returns>Result</returns>
   ''' <CreateDate>06/27/2011</CreateDate>
   ''' <Returns>Result</Returns>
   Private Function GLAccountGroupsSave(ByVal ds As DataSet, ByVal UpdateOpt As UpdateOptions) As UpdateResults
      ' Writes the group rows of the first table through insert, update and delete commands, then
      ' walks the membership rows to link accounts to the group or unlink them, all on one
      ' connection and transaction.
      Dim cn As New SqlClient.SqlConnection(ConnectionString)
      Dim tx As SqlClient.SqlTransaction = Nothing
      Dim cmdInsert As New SqlClient.SqlCommand
      Dim cmdUpdate As New SqlClient.SqlCommand
      Dim cmdDelete As New SqlClient.SqlCommand
      Dim ur As New UpdateResults(0, "")
      Try
         cn.Open()
         tx = cn.BeginTransaction
         ' DataZeroNulls runs on the first table before any of its rows are turned into command
         ' parameters.
         DataZeroNulls(ds.Tables(0))
         With cmdInsert
            .Connection = cn
            .Transaction = tx
            .CommandType = CommandType.StoredProcedure
            .CommandText = Procedures.Insert.GLAccountGroups.ToString

            ' Every parameter except @RETURN_VALUE and @CurrentUserKey names a column as its
            ' source column, so the value is read from each row as it is saved; @CurrentUserKey
            ' has no source column and carries the fixed current user key.
            .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.GLAccountGroupID.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, 0, 0, Fields.GLAccountGroupID.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.GLAccountGroupName.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, 0, 0, Fields.GLAccountGroupName.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.AccountGroupType.ToString, SqlDbType.VarChar, 13, ParameterDirection.Input, False, 0, 0, Fields.AccountGroupType.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.Inactive.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, Fields.Inactive.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
         End With
         With cmdUpdate
            .Connection = cn
            .Transaction = tx
            .CommandType = CommandType.StoredProcedure
            .CommandText = Procedures.Update.GLAccountGroups.ToString
            .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.GLAccountGroupKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.GLAccountGroupKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.GLAccountGroupID.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, 0, 0, Fields.GLAccountGroupID.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.GLAccountGroupName.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, 0, 0, Fields.GLAccountGroupName.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.AccountGroupType.ToString, SqlDbType.VarChar, 13, ParameterDirection.Input, False, 0, 0, Fields.AccountGroupType.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.Inactive.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, Fields.Inactive.ToString, DataRowVersion.Current, Nothing))
            ' Update and delete take LastUpdateUserKey and EffectiveDate from the Original row
            ' version, so the procedure receives the values as loaded rather than any edited
            ' values.
            .Parameters.Add(New SqlParameter("@Original_" & Fields.LastUpdateUserKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.LastUpdateUserKey.ToString, DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlParameter("@Original_" & Fields.EffectiveDate.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, 0, 0, Fields.EffectiveDate.ToString, DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
         End With
         With cmdDelete
            .Connection = cn
            .Transaction = tx
            .CommandType = CommandType.StoredProcedure
            .CommandText = Procedures.Delete.GLAccountGroups.ToString
            .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.GLAccountGroupKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.GLAccountGroupKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@Original_" & Fields.LastUpdateUserKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.LastUpdateUserKey.ToString, DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlParameter("@Original_" & Fields.EffectiveDate.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, 0, 0, Fields.EffectiveDate.ToString, DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
         End With
         Dim oParam() As SqlClient.SqlParameter

         ' Applies the three commands to the first table by its name; this must come before the
         ' membership loop, which reads the group key back from ds.
         SqlHelper.UpdateDataset(cmdInsert, cmdDelete, cmdUpdate, ds, ds.Tables(0).TableName)
         If ds.Tables(0).Rows.Count > 0 Then
            ' A single group key is read from ds once and assigned to every membership inserted
            ' below.
            Dim iGLAccountGroupKey As Integer = EVDERELNumbers.IntegerValue(ds, Fields.GLAccountGroupKey.ToString)
            Dim v As DataView
            Dim iRow As Integer

            ' Save
            If UpdateOpt = UpdateOptions.SplitGL Then
               ' With SplitGL the view takes every current row flagged ChangeInProgress = 1,
               ' whatever its row state; otherwise it takes every modified row, flagged or not,
               ' and the flag is checked inside the loop.
               v = New DataView(ds.Tables(Tables.GLAccountGroups.ToString), Fields.ChangeInProgress.ToString & "=1", "", DataViewRowState.CurrentRows)
            Else
               v = New DataView(ds.Tables(Tables.GLAccountGroups.ToString), "", "", DataViewRowState.ModifiedCurrent)
            End If
            ' Runs from the last index down because .Delete() below can drop a row from the view
            ' and shift the rows after it; for a view of three rows, deleting index 2 leaves
            ' indexes 0 and 1 still pointing at the same rows.
            For iRow = v.Count - 1 To 0 Step -1
               With v(iRow).Row
                  ' A true ChangeInProgress means the account should be in the group; a false one
                  ' means an existing link should be removed.
                  If CType(.Item(Fields.ChangeInProgress.ToString), Boolean) Then
                     ' Inserts always under SplitGL, even when the row already has a link key;
                     ' otherwise only when no link key exists yet. For example, a flagged row in a
                     ' normal save that already holds a link key is left alone.
                     If UpdateOpt = UpdateOptions.SplitGL Or .Item(Fields.GLChartOfAccountAccountGroupKey.ToString) Is System.DBNull.Value Then
                        ' Insert
                        oParam = {New SqlParameter("@" & Fields.GLChartOfAccountKey.ToString, .Item(Fields.GLChartOfAccountKey.ToString)), _
                                  New SqlParameter("@" & Fields.GLAccountGroupKey.ToString, iGLAccountGroupKey), _
                                  New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}
                        ' The insert procedure returns a result set whose first row carries the
                        ' new link key; if it returns no rows, the indexing below throws and the
                        ' whole transaction is rolled back.
                        Dim dsResult As DataSet = JalnoRen.Data.SqlHelper.ExecuteDataset(tx, CommandType.StoredProcedure, Procedures.Insert.GLChartOfAccountAccountGroups.ToString, oParam)

                        ' Writing the group key and the new link key into the row means a later
                        ' save sees this link as existing and will not insert it again.
                        .Item(Fields.GLAccountGroupKey.ToString) = iGLAccountGroupKey
                        .Item(Fields.GLChartOfAccountAccountGroupKey.ToString) = dsResult.Tables(0).Rows(0).Item(Fields.GLChartOfAccountAccountGroupKey.ToString)
                     End If
                  ElseIf Not (UpdateOpt = UpdateOptions.SplitGL) And Not (.Item(Fields.GLChartOfAccountAccountGroupKey.ToString) Is System.DBNull.Value) Then
                     ' Delete
                     oParam = {New SqlParameter("@" & Fields.GLChartOfAccountAccountGroupKey.ToString, .Item(Fields.GLChartOfAccountAccountGroupKey.ToString)), _
                               New SqlParameter("@Original_" & Fields.LastUpdateUserKey.ToString, .Item(Fields.LastUpdateUserKey.ToString)), _
                               New SqlParameter("@Original_" & Fields.EffectiveDate.ToString, .Item(Fields.EffectiveDate.ToString)), _
                               New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}

                     ' Removal happens only outside SplitGL and only for rows that hold a link
                     ' key, passing the row's current LastUpdateUserKey and EffectiveDate.
                     JalnoRen.Data.SqlHelper.ExecuteNonQuery(tx, CommandType.StoredProcedure, Procedures.Delete.GLChartOfAccountAccountGroups.ToString, oParam)
                     ' Marks the row deleted in the DataSet so it matches the removed link once
                     ' changes are accepted below.
                     .Delete()
                  End If
               End With
            Next
            ' Accepting changes on the table resets edited rows to unchanged and drops deleted
            ' ones, so a repeat save does not resend them.
            v.Table.AcceptChanges()
         End If
         ' Commits only after both the group writes and every membership change have succeeded.
         If Not tx Is Nothing Then tx.Commit()
      Catch ex As Exception
         ' Turns the exception into the returned result, then rolls back so no group or membership
         ' write is kept.
         ur = SystemExceptionMessage(ex)
         If Not tx Is Nothing Then tx.Rollback()
      Finally
         ' Runs on every path, including errors, so the connection is always closed and disposed.
         If Not cn Is Nothing AndAlso cn.State <> ConnectionState.Closed Then cn.Close()
         cn.Dispose()
      End Try
      Return ur

   End Function
   ''' <summary>
   ''' Save New ChartOfAccounts AcccountGroups -
   ''' </summary>
   ''' <param name="ds">passed ds</param>
   ''' <returns>Result</returns>
   ''' <CreateDate>06/27/2011</CreateDate>
   ''' <Returns>Result</Returns>
   Private Function GLChartOfAccountsAccountGroupsSave(ByVal ds As DataSet) As UpdateResults


      ' Saves membership rows of the first table through SqlHelper.UpdateDataset using insert and
      ' delete procedures; tx stays Nothing here, so the commands run without a transaction.
      Dim cn As New SqlClient.SqlConnection(ConnectionString)
      Dim tx As SqlClient.SqlTransaction = Nothing
      Dim cmdInsert As New SqlClient.SqlCommand
      Dim cmdUpdate As New SqlClient.SqlCommand
      Dim cmdDelete As New SqlClient.SqlCommand
      Dim ur As New UpdateResults(0, "")
      Try
         With cmdInsert
            .Connection = cn
            .Transaction = tx
            .CommandType = CommandType.StoredProcedure
            .CommandText = Procedures.Insert.GLChartOfAccountAccountGroups.ToString
            .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
            ' The chart-of-account key and group key come from each row being inserted;
            ' @CurrentUserKey is fixed for all rows.
            .Parameters.Add(New SqlParameter("@" & Fields.GLChartOfAccountKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.GLChartOfAccountKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.GLAccountGroupKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.GLAccountGroupKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
         End With
         With cmdDelete
            .Connection = cn
            .Transaction = tx
            .CommandType = CommandType.StoredProcedure
            .CommandText = Procedures.Delete.GLChartOfAccountAccountGroups.ToString
            .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.GLChartOfAccountAccountGroupKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.GLChartOfAccountAccountGroupKey.ToString, DataRowVersion.Current, Nothing))
            ' Delete reads LastUpdateUserKey and EffectiveDate from the Original row version, the
            ' values as loaded.
            .Parameters.Add(New SqlParameter("@Original_" & Fields.LastUpdateUserKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.LastUpdateUserKey.ToString, DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlParameter("@Original_" & Fields.EffectiveDate.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, 0, 0, Fields.EffectiveDate.ToString, DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
         End With
         ' The commands already hold the connection object, so opening it after they are built is
         ' enough for UpdateDataset to use it.
         cn.Open()
         JalnoRen.Data.SqlHelper.UpdateDataset(cmdInsert, cmdDelete, cmdUpdate, ds, ds.Tables(0).TableName)

      Catch ex As Exception
         ' With no transaction there is nothing to roll back; rows written before the failure stay
         ' written.
         ur = SystemExceptionMessage(ex)
      Finally
         If Not cn Is Nothing AndAlso cn.State <> ConnectionState.Closed Then cn.Close()
         cn.Dispose()
      End Try
      Return ur


   End Function

#Region "AdjustAPPostedEntriesSave"
   ''' <summary>
   ''' Save AdjustAPPostedEntries
   ''' </summary>
   ''' <param name="ds">passed ds</param>
   ''' <returns>Result</returns>
   Private Function AdjustAPPostedEntriesSave(ByVal ds As DataSet) As UpdateResults

      ' Moves posted AP detail lines to a new account by reversing the batch, re-pointing each
      ' changed line, then reprocessing the batch, in that order and within one transaction.
      Dim ur As New UpdateResults(0, "")
      Dim cn As New SqlClient.SqlConnection(ConnectionString)
      Dim tx As SqlClient.SqlTransaction = Nothing
      Try
         ' Get rows that indicate an account update should occur.
         Dim v As New DataView(ds.Tables(0), Fields.GLChartOfAccountKey.ToString & " is not null", "", DataViewRowState.ModifiedCurrent)

         ' Returns -999 before any connection or transaction is opened; the Finally block still
         ' runs but only disposes the unopened connection.
         If v.Count = 0 Then
            Return New UpdateResults(-999, "Nothing to save.")
         End If
         cn.Open()
         tx = cn.BeginTransaction
         ' The batch key for reversal and reprocessing is read once from the view; each detail
         ' call below passes its own row's TransactionBatchKey instead.
         Dim iAPBatchKey As Integer = EVDERELNumbers.IntegerValue(v, "TransactionBatchKey")

         ' Reverses the batch first, before any detail line is changed, with @ReverseBatch set to
         ' True.
         SqlHelper.ExecuteNonQuery(tx, CommandType.StoredProcedure, Procedures.Update.AdjustPostedEntries.ToString, _
                                    New SqlParameter("@" & Fields.TransactionBatchKey.ToString, iAPBatchKey), _
                                    New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey), _
                                    New SqlParameter("@ReverseBatch", True))
         ' Adjust the account and create new transaction.
         For Each drv As DataRowView In v
            ' Each row supplies its posted-detail key, new account key and the descriptions for
            ' the reversal and correction transactions.
            SqlHelper.ExecuteNonQuery(tx, CommandType.StoredProcedure, Procedures.Update.APPostedDetailChartOfAccount.ToString, _
                        New SqlParameter("@" & Fields.APPostedDetailKey.ToString, drv.Item(Fields.APPostedDetailKey.ToString)), _
                        New SqlParameter("@NewChartOfAccountKey", drv.Item(Fields.GLChartOfAccountKey.ToString)), _
                        New SqlParameter("@ReversalTransactionDescription", drv.Item("ReversalTransactionDescription")), _
                        New SqlParameter("@CorrectionTransactionDescription", drv.Item("CorrectionTransactionDescription")), _
                        New SqlParameter("@TransactionBatchKey", drv.Item("TransactionBatchKey")), _
                        New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey))
         Next
         ' Reprocesses the batch only after every detail line has been updated.
         SqlHelper.ExecuteNonQuery(tx, CommandType.StoredProcedure, Procedures.Process.PostedBatch.ToString, _
                                    New SqlParameter("@" & Fields.TransactionBatchKey.ToString, iAPBatchKey), _
                                    New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey))
         ' Commits the reversal, the line changes and the reprocessing together.
         If Not tx Is Nothing Then tx.Commit()

      Catch ex As Exception
         ' Any failure yields the error result and rolls back every step, including the reversal.
         ur = SystemExceptionMessage(ex)
         If Not tx Is Nothing Then tx.Rollback()

      Finally
         If Not cn Is Nothing AndAlso cn.State <> ConnectionState.Closed Then cn.Close()
         cn.Dispose()
      End Try
      Return ur

   End Function

#End Region
#Region "AdjustPRPostedEntriesSave"

   ''' <summary>
   ''' Save AdjustPRPostedEntries
   ''' </summary>
   ''' <param name="ds">passed ds</param>
   ''' <returns>Result</returns>
   Private Function AdjustPRPostedEntriesSave(ByVal ds As DataSet) As UpdateResults

      ' Moves posted PR detail lines to new accounts with the same reverse, update and reprocess
      ' order as the AP save, adding a check step that uses one EEDetailKey.
      Dim ur As New UpdateResults(0, "")
      Dim cn As New SqlClient.SqlConnection(ConnectionString)
      Dim tx As SqlClient.SqlTransaction = Nothing
      Try
         ' Get rows that indicate an account update should occur.
         Dim v As New DataView(ds.Tables(0), Fields.SplitGLChartOfAccountKey.ToString & " is not null", "", DataViewRowState.ModifiedCurrent)

         ' An empty view returns -999 before the connection is opened.
         If v.Count = 0 Then
            Return New UpdateResults(-999, "Nothing to save.")
         End If
         cn.Open()
         tx = cn.BeginTransaction
         ' The batch key and EEDetailKey are each read once from the view and reused for every
         ' call, so all rows are handled as one batch and one detail key.
         Dim iPRBatchKey As Integer = EVDERELNumbers.IntegerValue(v, Fields.TransactionBatchKey.ToString)
         Dim iEEDetailKey As Integer = EVDERELNumbers.IntegerValue(v, Fields.EEDetailKey.ToString)

         ' Reverses the batch before any detail changes.
         SqlHelper.ExecuteNonQuery(tx, CommandType.StoredProcedure, Procedures.Update.AdjustPostedEntries.ToString, _
                                    New SqlParameter("@" & Fields.TransactionBatchKey.ToString, iPRBatchKey), _
                                    New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey), _
                                    New SqlParameter("@ReverseBatch", True))
         ' Adjust the account and create new transaction.
         For Each drv As DataRowView In v
            ' The target table and row are named by the row's DetailTableName and DetailTableKey,
            ' so one procedure serves every detail table; the batch key passed is the view-level
            ' one, not the row's own.
            SqlHelper.ExecuteNonQuery(tx, CommandType.StoredProcedure, Procedures.Update.PostedDetailChartOfAccount.ToString, _
                        New SqlParameter("@TableName", drv.Item(Fields.DetailTableName.ToString)), _
                        New SqlParameter("@RowKey", drv.Item(Fields.DetailTableKey.ToString)), _
                        New SqlParameter("@NewChartOfAccountKey", drv.Item(Fields.GLChartOfAccountKey.ToString)), _
                        New SqlParameter("@NewSplitChartOfAccountKey", drv.Item(Fields.SplitGLChartOfAccountKey.ToString)), _
                        New SqlParameter("@TransactionBatchKey", iPRBatchKey), _
                        New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey))
         Next

         ' PRCheck runs with the single EEDetailKey after all detail updates and before the batch
         ' is reprocessed; it takes no user key.
         SqlHelper.ExecuteNonQuery(tx, CommandType.StoredProcedure, Procedures.Process.PRCheck.ToString, _
                                      New SqlParameter("@" & Fields.EEDetailKey.ToString, iEEDetailKey))

         ' Reprocesses the batch last, after the check step.
         SqlHelper.ExecuteNonQuery(tx, CommandType.StoredProcedure, Procedures.Process.PostedBatch.ToString, _
                                    New SqlParameter("@" & Fields.TransactionBatchKey.ToString, iPRBatchKey), _
                                    New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey))
         ' Commits every step at once.
         If Not tx Is Nothing Then tx.Commit()

      Catch ex As Exception
         ' Any failure yields the error result and rolls back every step.
         ur = SystemExceptionMessage(ex)
         If Not tx Is Nothing Then tx.Rollback()

      Finally
         If Not cn Is Nothing AndAlso cn.State <> ConnectionState.Closed Then cn.Close()
         cn.Dispose()
      End Try
      Return ur

   End Function
#End Region
End Class

#End Region
