' Methods of FixedAssets that write asset and batch changes through stored procedures. The three
' room-inventory methods narrow the caller's DataView to selected rows, open one connection and
' transaction, and call one process procedure per row, choosing its parameters by the
' UserSelection string; they commit at the end or roll back on an exception. Batch deletion and
' clearing an asset's disposal call ExecuteStoredProcedure, passing the row's Version and
' UpdatedTimestamp as @Original_ values. FaBatchesSave maps insert, update and delete commands to
' DataSet columns and hands them to SqlHelper.UpdateDataset. Each method catches exceptions and
' turns them into an UpdateResults through SystemExceptionMessage instead of throwing.
Option Compare Text
Option Strict Off
Option Explicit On 
Imports JalnoRen.Data
Imports System.Data.SqlClient
Imports NortaNix

Partial Public Class FixedAssets
    Inherits SasBusiness

    ''' <summary>
    ''' Clears the disposal of an active asset that has no asset number yet. Any other asset is left
    ''' alone and the method returns the initial UpdateResults(0, ""). Failures come back as results and
    ''' are not thrown.
    ''' </summary>
    Private Function RemoveAccountsPayableAsset(ByVal drRowToDelete As DataRow) As NortaNix.UpdateResults

        'Undispose the Asset and should remove it from the AP as well.
        Dim uResults As New UpdateResults(0, "")
        Try
            Dim drSelectedAsset As DataRow
            ' The asset is read again by its key instead of using drRowToDelete, so the Active
            ' flag, AssetNumber, Version and UpdatedTimestamp checked and sent below are the
            ' stored values, not whatever the caller's row holds.
            drSelectedAsset = GetDataRow(SU.Procedures.[Select].FaAssetsSelect.ToString, "@Key", drRowToDelete(SU.Fields.AssetKey.ToString))
            If Not drSelectedAsset Is Nothing Then
                If EVDEREL.EVDERELMisc.BooleanValue(drSelectedAsset, SU.Fields.Active.ToString) Then
                    ' A DBNull AssetNumber is the only case that reaches the update; a row with
                    ' any stored number, an inactive asset or a missing asset all fall through to
                    ' the initial result.
                    If drSelectedAsset(SU.Fields.AssetNumber.ToString) Is DBNull.Value Then
                        ' DisposalDate goes as DBNull and Active as 0, while Version and
                        ' UpdatedTimestamp are the values just read, sent as @Original_
                        ' parameters.
                        Dim spParams() As SqlClient.SqlParameter = New SqlClient.SqlParameter() { _
                                         New SqlClient.SqlParameter("@" & SU.Fields.AssetKey.ToString(), drSelectedAsset(SU.Fields.AssetKey.ToString())), _
                                         New SqlClient.SqlParameter("@" & SU.Fields.DisposalDate.ToString(), DBNull.Value), _
                                         New SqlClient.SqlParameter("@" & SU.Fields.Active.ToString(), 0), _
                                         New SqlClient.SqlParameter("@Original_" & SU.Fields.Version.ToString(), drSelectedAsset(SU.Fields.Version.ToString())), _
                                         New SqlClient.SqlParameter("@Original_" & SU.Fields.UpdatedTimestamp.ToString(), drSelectedAsset(SU.Fields.UpdatedTimestamp.ToString())), _
                                         New SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}
                        ' The procedure's result is returned directly, so uResults is only used
                        ' for the skip and failure paths.
                        Return ExecuteStoredProcedure(SU.Procedures.Update.FaAssetsUpdate.ToString, spParams)

                    End If
                End If
            End If
        Catch ex As Exception
            ' A missing AssetKey column in drRowToDelete throws from the DataRow indexer and also
            ' ends up here as a result.
            uResults = SystemExceptionMessage(ex)
        End Try

        Return uResults
    End Function

    Public Function DeleteBatch(ByVal BatchDataRow As DataRow) As NortaNix.UpdateResults

        ' Left unassigned on purpose: the Try and the Catch each assign it, so a value always
        ' reaches the Return.
        Dim uResults As NortaNix.UpdateResults

        Try
            Dim spParams() As SqlClient.SqlParameter = New SqlClient.SqlParameter() { _
                                 New SqlClient.SqlParameter("@" & SU.Fields.BatchKey.ToString(), BatchDataRow(SU.Fields.BatchKey.ToString())), _
                                 New SqlClient.SqlParameter("@Original_" & SU.Fields.Version.ToString(), BatchDataRow(SU.Fields.Version.ToString())), _
                                 New SqlClient.SqlParameter("@Original_" & SU.Fields.UpdatedTimestamp.ToString(), BatchDataRow(SU.Fields.UpdatedTimestamp.ToString())), _
                                 New SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}

            uResults = ExecuteStoredProcedure(SU.Procedures.Delete.FaBatchesDelete.ToString, spParams)

        Catch ex As Exception
            uResults = SystemExceptionMessage(ex)
        End Try

        Return uResults

    End Function

    ''' <summary>
    ''' All selected rows run in one transaction, so one failing row rolls back every row before it.
    ''' A UserSelection that matches neither case commits an empty transaction and returns
    ''' UpdateResults(0, ""). Under Option Compare Text the case match ignores letter case.
    ''' </summary>
    Public Function UpdateAssetLocation(ByVal UserSelection As String, ByVal dvRoomInventory As DataView) As NortaNix.UpdateResults

        Dim SqlConn As SqlClient.SqlConnection
        Dim uResults As New UpdateResults(0, "")
        ' Each call opens its own connection, used only by the transaction created below.
        SqlConn = New SqlClient.SqlConnection(ConnectionString())

        Dim sqlTx As SqlClient.SqlTransaction = Nothing
        Try
            ' The filter is set on the caller's DataView and is never cleared, so the view stays
            ' limited to selected rows after return. A missing Selected column throws here, before
            ' sqlTx exists, so the Catch has nothing to roll back.
            dvRoomInventory.RowFilter = "Selected = True"
            SqlConn.Open()
            ' Every procedure call below runs on sqlTx, so no row is committed until the Commit
            ' after the Select Case.
            sqlTx = SqlConn.BeginTransaction

            Select Case UserSelection
                Case "IgnoreSelectedEntries"

                    ' The ignore path sends only the value in the column named "New" plus the
                    ' ProcessKey field name, passed as @ProcessKey.
                    For Each rowView As DataRowView In dvRoomInventory
                        Dim spParams() As SqlClient.SqlParameter = New SqlClient.SqlParameter() { _
                                New SqlClient.SqlParameter("@" & SU.Fields.ProcessKey.ToString(), rowView("New" & SU.Fields.ProcessKey.ToString())), _
                                 New SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}
                        SqlHelper.ExecuteNonQuery(sqlTx, CommandType.StoredProcedure, SU.Procedures.Process.FaAssetsUpdateLocation.ToString(), spParams)
                    Next

                Case "UpdateSelectedEntries"

                    For Each rowView As DataRowView In dvRoomInventory
                        'Check First if the AssetNumber Already Exist for retired Assets and No Asset=AssetNumber  for While Actives
                        Dim bInactive As Boolean = EVDEREL.EVDERELMisc.BooleanValue(rowView.Row, SU.Fields.Inactive.ToString())
                        Dim bDupAssetNumber As Boolean = False
                        ' Only rows flagged Inactive get the duplicate check; active rows always
                        ' go on to the procedure.
                        If bInactive Then
                            ' The check filters the whole underlying table, not the filtered view:
                            ' same AssetNumber, Retired = True and a different New ProcessKey
                            ' value. Single quotes in AssetNumber are doubled, so A'1 becomes
                            ' 'A''1'; the New ProcessKey value is inserted unquoted. Example: an
                            ' inactive row with AssetNumber 500 and New ProcessKey 7, plus a
                            ' retired row with AssetNumber 500 and New ProcessKey 9, gives
                            ' rv.Count 1 and row 7 is skipped.
                            Dim rv As New DataView(dvRoomInventory.Table, _
                            SU.Fields.AssetNumber.ToString & "='" & rowView(SU.Fields.AssetNumber.ToString).ToString.Replace("'", "''") & "' And " & SU.Fields.Retired.ToString & "= True And New" & SU.Fields.ProcessKey.ToString & "<>" & rowView("New" & SU.Fields.ProcessKey.ToString()).ToString, _
                            "", DataViewRowState.CurrentRows)
                            If rv.Count > 0 Then
                                bDupAssetNumber = True
                            End If
                        End If
                        ' A skipped row is not reported; the result stays UpdateResults(0, "")
                        ' unless something throws.
                        If bDupAssetNumber = False Then
                            ' AssetNumber and BatchKey come from the row itself, while the New
                            ' ProcessKey and New OrganizationKey columns supply the location being
                            ' written.
                            Dim spParams() As SqlClient.SqlParameter = New SqlClient.SqlParameter() { _
                                     New SqlClient.SqlParameter("@" & SU.Fields.AssetNumber.ToString(), rowView(SU.Fields.AssetNumber.ToString())), _
                                     New SqlClient.SqlParameter("@" & SU.Fields.BatchKey.ToString(), rowView(SU.Fields.BatchKey.ToString())), _
                                     New SqlClient.SqlParameter("@" & SU.Fields.ProcessKey.ToString(), rowView("New" & SU.Fields.ProcessKey.ToString)), _
                                     New SqlClient.SqlParameter("@" & SU.Fields.OrganizationKey.ToString(), rowView("New" & SU.Fields.OrganizationKey.ToString)), _
                                     New SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}
                            SqlHelper.ExecuteNonQuery(sqlTx, CommandType.StoredProcedure, SU.Procedures.Process.FaAssetsUpdateLocation.ToString(), spParams)
                        End If
                    Next

            End Select
            ' Reached only when every procedure call in the chosen branch returned without
            ' throwing.
            sqlTx.Commit()
        Catch ex As Exception
            ' sqlTx is still Nothing when the filter, Open or BeginTransaction failed, and then
            ' there is nothing to roll back.
            If Not sqlTx Is Nothing Then
                sqlTx.Rollback()
            End If
            uResults = SystemExceptionMessage(ex)
        Finally
            ' The connection is closed only if it is not already closed, then disposed on both
            ' success and failure.
            If Not SqlConn Is Nothing AndAlso SqlConn.State <> ConnectionState.Closed Then SqlConn.Close()
            SqlConn.Dispose()
        End Try

        Return uResults
    End Function

    ''' <summary>
    ''' Follows the same pattern as UpdateAssetLocation with the condition procedure. One failing
    ''' row rolls back all rows before it, and an unmatched UserSelection commits an empty
    ''' transaction. The ignore path sends the row's own ProcessKey column, not the New one; the
    ''' update path sends AssetNumber and FaConditionKey and has no duplicate check.
    ''' </summary>
    Public Function UpdateAssetCondition(ByVal UserSelection As String, ByVal dvRoomInventory As DataView) As NortaNix.UpdateResults

        Dim SqlConn As SqlClient.SqlConnection
        Dim uResults As New UpdateResults(0, "")
        SqlConn = New SqlClient.SqlConnection(ConnectionString())

        Dim sqlTx As SqlClient.SqlTransaction = Nothing
        Try
            ' As in UpdateAssetLocation, this leaves the caller's view filtered to selected rows
            ' after return.
            dvRoomInventory.RowFilter = "Selected = True"
            SqlConn.Open()
            sqlTx = SqlConn.BeginTransaction

            Select Case UserSelection
                Case "IgnoreSelectedEntries"

                    For Each rowView As DataRowView In dvRoomInventory
                        Dim spParams() As SqlClient.SqlParameter = New SqlClient.SqlParameter() { _
                                New SqlClient.SqlParameter("@" & SU.Fields.ProcessKey.ToString(), rowView(SU.Fields.ProcessKey.ToString())), _
                                 New SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}
                        ' One call per selected row; any exception here aborts the loop and rolls
                        ' back the rows already sent.
                        SqlHelper.ExecuteNonQuery(sqlTx, CommandType.StoredProcedure, SU.Procedures.Process.FaAssetsUpdateCondition.ToString(), spParams)
                    Next

                Case "UpdateSelectedEntries"

                    For Each rowView As DataRowView In dvRoomInventory
                        Dim spParams() As SqlClient.SqlParameter = New SqlClient.SqlParameter() { _
                                 New SqlClient.SqlParameter("@" & SU.Fields.AssetNumber.ToString(), rowView(SU.Fields.AssetNumber.ToString())), _
                                 New SqlClient.SqlParameter("@" & SU.Fields.FaConditionKey.ToString(), rowView(SU.Fields.FaConditionKey.ToString())), _
                                 New SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}
                        SqlHelper.ExecuteNonQuery(sqlTx, CommandType.StoredProcedure, SU.Procedures.Process.FaAssetsUpdateCondition.ToString(), spParams)
                    Next

            End Select
            sqlTx.Commit()
        Catch ex As Exception
            If Not sqlTx Is Nothing Then
                sqlTx.Rollback()
            End If
            ' Any error in any row comes back as this single result, with no indication of which
            ' row failed.
            uResults = SystemExceptionMessage(ex)
        Finally
            If Not SqlConn Is Nothing AndAlso SqlConn.State <> ConnectionState.Closed Then SqlConn.Close()
            SqlConn.Dispose()
        End Try

        Return uResults
    End Function

    ''' <summary>
    ''' Follows the same transaction pattern with the undispose procedure. One failing row rolls
    ''' back all rows before it, and an unmatched UserSelection commits an empty transaction. The
    ''' ignore path sends the row's ProcessKey column, while the update path identifies each asset
    ''' only by its AssetNumber.
    ''' </summary>
    Public Function Undispose(ByVal UserSelection As String, ByVal dvRoomInventory As DataView) As NortaNix.UpdateResults

        Dim SqlConn As SqlClient.SqlConnection
        Dim uResults As New UpdateResults(0, "")
        SqlConn = New SqlClient.SqlConnection(ConnectionString())

        Dim sqlTx As SqlClient.SqlTransaction = Nothing
        Try
            ' The caller's view keeps this filter after the method returns.
            dvRoomInventory.RowFilter = "Selected = True"
            SqlConn.Open()
            sqlTx = SqlConn.BeginTransaction

            Select Case UserSelection
                Case "IgnoreSelectedEntries"

                    For Each rowView As DataRowView In dvRoomInventory
                        Dim spParams() As SqlClient.SqlParameter = New SqlClient.SqlParameter() { _
                                New SqlClient.SqlParameter("@" & SU.Fields.ProcessKey.ToString(), rowView(SU.Fields.ProcessKey.ToString())), _
                                 New SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}
                        SqlHelper.ExecuteNonQuery(sqlTx, CommandType.StoredProcedure, SU.Procedures.Process.FaAssetsUndispose.ToString(), spParams)
                    Next

                Case "UpdateSelectedEntries"

                    For Each rowView As DataRowView In dvRoomInventory
                        Dim spParams() As SqlClient.SqlParameter = New SqlClient.SqlParameter() { _
                                 New SqlClient.SqlParameter("@" & SU.Fields.AssetNumber.ToString(), rowView(SU.Fields.AssetNumber.ToString())), _
                                 New SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}
                        SqlHelper.ExecuteNonQuery(sqlTx, CommandType.StoredProcedure, SU.Procedures.Process.FaAssetsUndispose.ToString(), spParams)
                    Next

            End Select

            ' Commits all undispose calls together; an exception in any row skips this and reaches
            ' the rollback.
            sqlTx.Commit()
        Catch ex As Exception
            If Not sqlTx Is Nothing Then
                sqlTx.Rollback()
            End If
            uResults = SystemExceptionMessage(ex)
        Finally
            If Not SqlConn Is Nothing AndAlso SqlConn.State <> ConnectionState.Closed Then SqlConn.Close()
            SqlConn.Dispose()
        End Try

        Return uResults
    End Function

    ''' <summary>
    ''' Builds three commands on one connection and lets SqlHelper.UpdateDataset apply the added,
    ''' modified and deleted rows of ds.Tables(0). Parameters with a source column take their value
    ''' from each row; those with an empty source column carry a fixed value set here.
    ''' </summary>
    Private Function FaBatchesSave(ByVal ds As DataSet, ByVal BatchType As String) As NortaNix.UpdateResults

        Dim sqlConn As New SqlClient.SqlConnection(ConnectionString())
        Dim sqlInsertCmd As New SqlClient.SqlCommand
        Dim sqlUpdateCmd As New SqlClient.SqlCommand
        Dim sqlDeleteCmd As New SqlClient.SqlCommand
        Dim uResults As New UpdateResults(0, "")

        Try
            With sqlInsertCmd
                .Connection = sqlConn
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Insert.FaBatchesInsert.ToString()

                ' Receives the procedure's return value; each of the three commands declares one.
                .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                ' BatchType from the argument and the "FA" prefix are the same for every inserted
                ' row; the insert sends no BatchKey.
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.BatchType.ToString(), SqlDbType.VarChar, 50, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, BatchType))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.BatchPrefix.ToString(), SqlDbType.VarChar, 50, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, "FA"))
                ' Description, TransDate, PostDate and Posted are bound by source column, so they
                ' are read from each row's current version.
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Description.ToString(), SqlDbType.VarChar, 50, ParameterDirection.Input, False, 0, 0, SU.Fields.Description.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.TransDate.ToString(), SqlDbType.Date, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.TransDate.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.PostDate.ToString(), SqlDbType.Date, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.PostDate.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Posted.ToString(), SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, SU.Fields.Posted.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))

            End With

            With sqlUpdateCmd
                .Connection = sqlConn
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Update.FaBatchesUpdate.ToString()

                .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.BatchKey.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.BatchKey.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Description.ToString(), SqlDbType.VarChar, 50, ParameterDirection.Input, False, 0, 0, SU.Fields.Description.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.TransDate.ToString(), SqlDbType.Date, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.TransDate.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.PostDate.ToString(), SqlDbType.Date, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.PostDate.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Posted.ToString(), SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, SU.Fields.Posted.ToString(), DataRowVersion.Current, Nothing))

                ' Version and UpdatedTimestamp bind to DataRowVersion.Original, so an update sends
                ' the values as loaded rather than any local edits, while the other columns send
                ' current values.
                .Parameters.Add(New SqlClient.SqlParameter("@Original_" & SU.Fields.Version.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.Version.ToString(), DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@Original_" & SU.Fields.UpdatedTimestamp.ToString(), SqlDbType.DateTime, 23, ParameterDirection.Input, False, 0, 0, SU.Fields.UpdatedTimestamp.ToString(), DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))

            End With

            With sqlDeleteCmd
                .Connection = sqlConn
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Delete.FaBatchesDelete.ToString()

                .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                ' The delete command identifies the batch by BatchKey and sends the original
                ' Version and UpdatedTimestamp, the same pair the update command uses.
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.BatchKey.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.BatchKey.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@Original_" & SU.Fields.Version.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.Version.ToString(), DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@Original_" & SU.Fields.UpdatedTimestamp.ToString(), SqlDbType.DateTime, 23, ParameterDirection.Input, False, 0, 0, SU.Fields.UpdatedTimestamp.ToString(), DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))

            End With

            ' Opened before UpdateDataset so all three commands share one open connection; no
            ' transaction is attached to any of them here.
            sqlConn.Open()
            ' Only the first table of ds is applied; its TableName is passed so the update maps to
            ' that table.
            SqlHelper.UpdateDataset(sqlInsertCmd, sqlDeleteCmd, sqlUpdateCmd, ds, ds.Tables(0).TableName)

        Catch ex As Exception
            uResults = SystemExceptionMessage(ex)
        Finally
            If Not sqlConn Is Nothing AndAlso sqlConn.State <> ConnectionState.Closed Then sqlConn.Close()
            sqlConn.Dispose()
        End Try


        ' On success this is still UpdateResults(0, ""); nothing from UpdateDataset is copied into
        ' it.
        Return uResults

    End Function

    ''' <summary>
    ''' Gives AssetTransactionsSave a new, unopened connection and Nothing for the transaction, and
    ''' returns its result, or the exception result if it throws.
    ''' </summary>
    Private Function FaAssetsAdjustSave(ByVal ds As DataSet) As NortaNix.UpdateResults

        Dim sqlConn As SqlConnection
        Dim uResults As New UpdateResults(0, "")

        sqlConn = New SqlClient.SqlConnection(ConnectionString())
        Try
            uResults = AssetTransactionsSave(sqlConn, Nothing, ds)
            ' Closes after a normal return; the Finally covers the exception path and disposes the
            ' connection either way.
            sqlConn.Close()
        Catch ex As Exception
            uResults = SystemExceptionMessage(ex)
        Finally
            If Not sqlConn Is Nothing AndAlso sqlConn.State <> ConnectionState.Closed Then sqlConn.Close()
            sqlConn.Dispose()
        End Try

        Return uResults
    End Function

End Class
