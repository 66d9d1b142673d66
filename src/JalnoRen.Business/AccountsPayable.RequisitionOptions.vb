' Saves the accounts payable requisition options held in a DataSet, choosing what to write from
' the DataGroup name passed in. The "General" group goes to suSystemFileSave for the
' ApRequisitionOptions table. The "Users" group writes, on one SqlConnection and one transaction
' and in this order, the approval users, their data items, the approval trees and the approval
' relations, all through stored procedures. Rows reach most of those procedures through
' SqlHelper.UpdateDataset, with each command parameter bound to a DataSet column by its source
' column name. Failures come back as an UpdateResults built by SystemExceptionMessage rather than
' as exceptions. Option Compare Text makes the group names match without regard to case, so
' "users" selects the same branch as "Users".
Option Compare Text

Imports CookComputing.XmlRpc
Imports FarPoint.Win.Spread
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinTree
Imports JalnoRen.Controls
Imports JalnoRen.Data
Imports JalnoRen.Interfaces
Imports SasBaseClasses
Imports EVDEREL
Imports NortaNix
Imports System.Data.Odbc
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Drawing.Design
Imports System.Management
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win

Partial Public Class AccountsPayable
    Inherits SasBusiness

    ''' <summary>
    ''' Returns the outcome of the save instead of throwing. A group name that matches no case, or
    ''' matches "ApprovalTree", writes nothing and returns the default result set on the next line.
    ''' </summary>
    Private Function ApRequisitionOptionsSave(ByVal ds As DataSet, ByVal DataGroup As String) As UpdateResults
        ' Default result for every path that does not overwrite it, including the empty
        ' "ApprovalTree" case and any unrecognised DataGroup value.
        ApRequisitionOptionsSave = New UpdateResults(0, "")

        Try
            Select Case DataGroup
                Case "General"
                    ' The general options are written by the shared system-file save, and its
                    ' result is returned directly, so nothing below runs for this group.
                    Return suSystemFileSave(ds, SU.Tables.ApRequisitionOptions.ToString)
                ' Matches the name but has no statements, so the default UpdateResults is returned
                ' and nothing is saved for this group.
                Case "ApprovalTree"
                Case "Users"
                    ' The connection is opened before the inner Try. If Open or BeginTransaction
                    ' fails, the exception reaches the outer Catch, which still reports it through
                    ' SystemExceptionMessage.
                    Dim Connection As New SqlConnection(ConnectionString)
                    Connection.Open()
                    ' Every command below is enlisted in this one transaction, so users, data
                    ' items, trees and relations are committed together or rolled back together.
                    Dim sqlTransaction = Connection.BeginTransaction()
                    Try
                        '  ..Apr usr tbl
                        Dim cmdInsAprUsr As New SqlCommand
                        ' Only the update command is given a connection, procedure and parameters
                        ' for the approval users table. The insert and delete commands stay bare
                        ' SqlCommand objects.
                        Dim cmdUpdAprUsr As New SqlCommand
                        Dim cmdDelAprUsr As New SqlCommand
                        With cmdUpdAprUsr
                            .Connection = Connection
                            .Transaction = sqlTransaction
                            .CommandType = CommandType.StoredProcedure
                            .CommandText = SU.Procedures.Update.ApprovalUsers.ToString
                            ' Every parameter names a DataSet column as its source and a row
                            ' version, which lets UpdateDataset fill the values from each row it
                            ' processes. The return value parameter has no source column.
                            .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                            .Parameters.Add(New SqlParameter("@" & SU.Fields.ApprovalUserKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ApprovalUserKey.ToString, DataRowVersion.Current, Nothing))
                            .Parameters.Add(New SqlParameter("@" & SU.Fields.SystemUserKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.SystemUserKey.ToString, DataRowVersion.Current, Nothing))
                            .Parameters.Add(New SqlParameter("@" & SU.Fields.ApprovalOrder.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ApprovalOrder.ToString, DataRowVersion.Current, Nothing))
                            .Parameters.Add(New SqlParameter("@" & SU.Fields.OverrideApproval.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.OverrideApproval.ToString, DataRowVersion.Current, Nothing))
                            .Parameters.Add(New SqlParameter("@" & SU.Fields.ApprovalFromKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ApprovalFromKey.ToString, DataRowVersion.Current, Nothing))
                            ' The key and modified time are read from the Original row version, so
                            ' the procedure receives the values as they were loaded rather than as
                            ' edited.
                            .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.KeyCol.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.KeyCol.ToString, DataRowVersion.Original, Nothing))
                            .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.ModifiedTime.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ModifiedTime.ToString, DataRowVersion.Original, Nothing))
                            ' This parameter has no source column and a fixed value, so every row
                            ' is sent with the same current user key taken when the command is
                            ' built.
                            .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
                        End With
                        ' Users are written before the tree and relations, whose rows carry
                        ' ApprovalUserKey. Their changes are not accepted here, so the loop below
                        ' still finds the Modified rows.
                        SqlHelper.UpdateDataset(cmdInsAprUsr, cmdDelAprUsr, cmdUpdAprUsr, ds, ds.Tables(0).TableName, False)
                        ' Re-dimensioned for each modified row, so each procedure call gets a
                        ' fresh set of parameter objects.
                        Dim Parms() As SqlParameter
                        ' Walks the ApprovalUsers table by name, while the save above used the
                        ' first table in the DataSet. Only rows still in the Modified state are
                        ' handled, so Added, Deleted and Unchanged rows get no data-item update.
                        For Each oRow As DataRow In ds.Tables(SU.Tables.ApprovalUsers.ToString).Rows
                            Select Case oRow.RowState
                                Case DataRowState.Modified
                                    ' ReDim with an upper bound of 9 gives ten slots, indices 0
                                    ' through 9, one for each parameter filled below.
                                    ReDim Parms(9)
                                    Parms(0) = New SqlParameter("@" & SU.Fields.AprFromKey.ToString, oRow.Item(SU.Fields.AprFromKey.ToString))
                                    Parms(1) = New SqlParameter("@" & SU.Fields.AprUserKey.ToString, oRow.Item(SU.Fields.AprUserKey.ToString))
                                    Parms(2) = New SqlParameter("@" & SU.Fields.AprSystemUserKey.ToString, oRow.Item(SU.Fields.AprSystemUserKey.ToString))
                                    Parms(3) = New SqlParameter("@" & SU.Fields.AprOrder.ToString, oRow.Item(SU.Fields.AprOrder.ToString))
                                    Parms(4) = New SqlParameter("@" & SU.Fields.AprOverrideApproval.ToString, oRow.Item(SU.Fields.AprOverrideApproval.ToString))
                                    Parms(5) = New SqlParameter("@" & SU.Fields.ApprovalDataItemTypeId.ToString, oRow.Item(SU.Fields.ApprovalDataItemTypeId.ToString))
                                    Parms(6) = New SqlParameter("@" & SU.Fields.LocationKey.ToString, oRow.Item(SU.Fields.LocationKey.ToString))
                                    ' Unlike the adapter command above, these two values are read
                                    ' with the row's default version, so they carry the current
                                    ' key and modified time.
                                    Parms(7) = New SqlParameter("@Original_" & SU.Fields.KeyCol.ToString, oRow.Item(SU.Fields.KeyCol.ToString))
                                    Parms(8) = New SqlParameter("@Original_" & SU.Fields.ModifiedTime.ToString, oRow.Item(SU.Fields.ModifiedTime.ToString))
                                    Parms(9) = New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)
                                    ' Runs on the shared transaction, so a failure here also
                                    ' undoes the approval user update already sent.
                                    SqlHelper.ExecuteNonQuery(sqlTransaction, CommandType.StoredProcedure, SU.Procedures.Update.ApprovalUserDataItems.ToString, Parms)

                            End Select
                        Next

                        '  ..Apr tree
                        DataClearNulls(ds, SU.Tables.ApprovalTrees.ToString, SU.Fields.ParentId.ToString)
                        ' New command objects are created for the trees, so no parameters or
                        ' procedure names from the users commands carry over. The same is done
                        ' again for the relations.
                        cmdInsAprUsr = New SqlCommand
                        cmdUpdAprUsr = New SqlCommand
                        cmdDelAprUsr = New SqlCommand
                        ' The insert command sends no tree key, only the user key, the parent id
                        ' and the current user, so the key of a new tree row is not supplied from
                        ' the DataSet.
                        With cmdInsAprUsr
                            .Connection = Connection
                            .Transaction = sqlTransaction
                            .CommandType = CommandType.StoredProcedure
                            .CommandText = SU.Procedures.Insert.ApprovalTrees.ToString
                            .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                            .Parameters.Add(New SqlParameter("@" & SU.Fields.ApprovalUserKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ApprovalUserKey.ToString, DataRowVersion.Current, Nothing))
                            .Parameters.Add(New SqlParameter("@" & SU.Fields.ParentId.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ParentId.ToString, DataRowVersion.Current, Nothing))
                            .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
                        End With
                        ' The update command identifies the row by ApprovalTreeKey from the
                        ' current version, plus the loaded key and modified time from the Original
                        ' version.
                        With cmdUpdAprUsr
                            .Connection = Connection
                            .Transaction = sqlTransaction
                            .CommandType = CommandType.StoredProcedure
                            .CommandText = SU.Procedures.Update.ApprovalTrees.ToString
                            .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                            .Parameters.Add(New SqlParameter("@" & SU.Fields.ApprovalTreeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ApprovalTreeKey.ToString, DataRowVersion.Current, Nothing))
                            .Parameters.Add(New SqlParameter("@" & SU.Fields.ApprovalUserKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ApprovalUserKey.ToString, DataRowVersion.Current, Nothing))
                            .Parameters.Add(New SqlParameter("@" & SU.Fields.ParentId.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ParentId.ToString, DataRowVersion.Current, Nothing))
                            ' Here the loaded modified time is typed SmallDateTime with size 16,
                            ' while the approval users command above used DateTime with size 23.
                            .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.KeyCol.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.KeyCol.ToString, DataRowVersion.Original, Nothing))
                            .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.ModifiedTime.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ModifiedTime.ToString, DataRowVersion.Original, Nothing))
                            .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
                        End With

                        ' The delete command passes the tree key and the loaded key and modified
                        ' time, plus the current user key.
                        With cmdDelAprUsr
                            .Connection = Connection
                            .Transaction = sqlTransaction
                            .CommandType = CommandType.StoredProcedure
                            .CommandText = SU.Procedures.Delete.ApprovalTrees.ToString
                            .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                            .Parameters.Add(New SqlParameter("@" & SU.Fields.ApprovalTreeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ApprovalTreeKey.ToString, DataRowVersion.Current, Nothing))
                            .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.KeyCol.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.KeyCol.ToString, DataRowVersion.Original, Nothing))
                            .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.ModifiedTime.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ModifiedTime.ToString, DataRowVersion.Original, Nothing))
                            .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
                        End With
                        ' Trees are saved after the users because their rows carry
                        ' ApprovalUserKey. This call uses the five-argument form, without the
                        ' False flag passed for the users table.
                        SqlHelper.UpdateDataset(cmdInsAprUsr, cmdDelAprUsr, cmdUpdAprUsr, ds, SU.Tables.ApprovalTrees.ToString)
                        ' The relations get the same treatment as the trees: RelationFromKey is
                        ' run through DataClearNulls, then three fresh commands are built for the
                        ' insert, update and delete procedures.
                        DataClearNulls(ds, SU.Tables.ApprovalRelations.ToString, SU.Fields.RelationFromKey.ToString)
                        cmdInsAprUsr = New SqlCommand
                        cmdUpdAprUsr = New SqlCommand
                        cmdDelAprUsr = New SqlCommand
                        With cmdInsAprUsr
                            .Connection = Connection
                            .Transaction = sqlTransaction
                            .CommandType = CommandType.StoredProcedure
                            .CommandText = SU.Procedures.Insert.ApprovalRelations.ToString
                            .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                            .Parameters.Add(New SqlParameter("@" & SU.Fields.ApprovalUserKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ApprovalUserKey.ToString, DataRowVersion.Current, Nothing))
                            .Parameters.Add(New SqlParameter("@" & SU.Fields.RelationFromKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.RelationFromKey.ToString, DataRowVersion.Current, Nothing))
                            .Parameters.Add(New SqlParameter("@" & SU.Fields.BusinessRoleKey.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.BusinessRoleKey.ToString, DataRowVersion.Current, Nothing))
                            .Parameters.Add(New SqlParameter("@" & SU.Fields.SystemUser.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.SystemUser.ToString, DataRowVersion.Current, Nothing))
                            .Parameters.Add(New SqlParameter("@" & SU.Fields.AlwaysRequired.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.AlwaysRequired.ToString, DataRowVersion.Current, Nothing))
                            .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
                        End With
                        ' Same shape as the tree update: the relation key and the edited columns
                        ' come from the current version, and the key and modified time come from
                        ' the Original version.
                        With cmdUpdAprUsr
                            .Connection = Connection
                            .Transaction = sqlTransaction
                            .CommandType = CommandType.StoredProcedure
                            .CommandText = SU.Procedures.Update.ApprovalRelations.ToString
                            .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                            .Parameters.Add(New SqlParameter("@" & SU.Fields.ApprovalRelationKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ApprovalRelationKey.ToString, DataRowVersion.Current, Nothing))
                            .Parameters.Add(New SqlParameter("@" & SU.Fields.ApprovalUserKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ApprovalUserKey.ToString, DataRowVersion.Current, Nothing))
                            .Parameters.Add(New SqlParameter("@" & SU.Fields.RelationFromKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.RelationFromKey.ToString, DataRowVersion.Current, Nothing))
                            .Parameters.Add(New SqlParameter("@" & SU.Fields.BusinessRoleKey.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.BusinessRoleKey.ToString, DataRowVersion.Current, Nothing))
                            .Parameters.Add(New SqlParameter("@" & SU.Fields.SystemUser.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.SystemUser.ToString, DataRowVersion.Current, Nothing))
                            .Parameters.Add(New SqlParameter("@" & SU.Fields.AlwaysRequired.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.AlwaysRequired.ToString, DataRowVersion.Current, Nothing))
                            .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.KeyCol.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.KeyCol.ToString, DataRowVersion.Original, Nothing))
                            .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.ModifiedTime.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ModifiedTime.ToString, DataRowVersion.Original, Nothing))
                            .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
                        End With
                        ' The delete command needs only the relation key and the loaded key and
                        ' modified time, besides the current user.
                        With cmdDelAprUsr
                            .Connection = Connection
                            .Transaction = sqlTransaction
                            .CommandType = CommandType.StoredProcedure
                            .CommandText = SU.Procedures.Delete.ApprovalRelations.ToString
                            .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                            .Parameters.Add(New SqlParameter("@" & SU.Fields.ApprovalRelationKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ApprovalRelationKey.ToString, DataRowVersion.Current, Nothing))
                            .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.KeyCol.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.KeyCol.ToString, DataRowVersion.Original, Nothing))
                            .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.ModifiedTime.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ModifiedTime.ToString, DataRowVersion.Original, Nothing))
                            .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
                        End With
                        ' Relations are written last, after the users and trees they refer to by
                        ' ApprovalUserKey.
                        SqlHelper.UpdateDataset(cmdInsAprUsr, cmdDelAprUsr, cmdUpdAprUsr, ds, SU.Tables.ApprovalRelations.ToString)
                        ' Commit is reached only when all four writes finished without an
                        ' exception. Until then nothing from this group is permanent.
                        sqlTransaction.Commit()
                    Catch ex As Exception
                        ' The error is turned into the function's result before the rollback, so
                        ' the caller gets the message even though nothing was saved.
                        ApRequisitionOptionsSave = SystemExceptionMessage(ex)
                        ' Undoes every user, data item, tree and relation write made so far in
                        ' this save.
                        If Not sqlTransaction Is Nothing Then sqlTransaction.Rollback()
                    Finally
                        ' Runs on success and on failure. It closes the connection if it is still
                        ' open, then disposes it.
                        If Not Connection Is Nothing Then
                            If Connection.State <> ConnectionState.Closed Then Connection.Close()
                        End If
                        Connection.Dispose()
                    End Try
            End Select
        Catch ex As Exception
            ' Catches failures outside the inner block, such as the general save or opening the
            ' connection, and returns them as a result instead of letting them propagate.
            ApRequisitionOptionsSave = SystemExceptionMessage(ex)
        End Try
    End Function
End Class
