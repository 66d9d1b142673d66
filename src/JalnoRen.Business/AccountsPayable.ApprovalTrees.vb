' Saves approval trees and their user and email rows from a DataSet through stored procedures,
' each method inside a single SQL transaction. Each method builds an insert, an update and a
' delete command whose parameters are bound to DataSet columns, opens the connection, attaches a
' transaction and passes the commands with the DataSet to SqlHelper.UpdateDataset, committing only
' after every table has been handed over. An exception becomes the returned UpdateResults through
' SystemExceptionMessage and the open transaction is rolled back. Tree headers and tree users are
' saved by separate methods in separate transactions, and the user save only does work when given
' a positive parent tree key.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports NortaNix
Imports JalnoRen.Data
Imports EVDEREL

Partial Public Class AccountsPayable
    Inherits SasBusiness
#Region "Approval Tree Saves"
    ''' <summary>
    ''' Writes the changes in the first table of ds through the three approval tree procedures and
    ''' returns UpdateResults(0, "") when nothing fails. The commands are fully built before the
    ''' connection opens, so a failure while building them reaches the Catch with no transaction to
    ''' roll back.
    ''' </summary>
    Private Function ApApprovalTreeSave(ByVal ds As DataSet) As UpdateResults
        Dim cn As New SqlConnection(ConnectionString)
        Dim cmdInsert As New SqlCommand
        Dim cmdUpdate As New SqlCommand
        Dim cmdDelete As New SqlCommand
        ' Stays Nothing until BeginTransaction runs, so the Catch and the commit check can tell
        ' whether a transaction was ever started.
        Dim tn As SqlTransaction = Nothing
        ' Default result for the success path; it is replaced only in the Catch, so callers read
        ' failure from this object.
        Dim returnValue As New UpdateResults(0, "")

        Try

            With cmdInsert
                .Connection = cn
                ' tn is still Nothing at this point, so this assignment attaches no transaction;
                ' the real one is set after the connection opens.
                .Transaction = tn
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Insert.ApApprovalTreeInsert.ToString
                ' Receives the integer the stored procedure returns; it maps to no column, so no
                ' row value is sent with it.
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                ' Each input parameter names its DataSet column as SourceColumn and reads the
                ' Current row version, so the value sent is the row as last edited.
                .Parameters.Add(New SqlParameter("@" & SU.Fields.ApprovalTreeNumber.ToString, _
                                                 SqlDbType.Int, 10, ParameterDirection.Input, False, _
                                                 0, 0, SU.Fields.ApprovalTreeNumber.ToString, _
                                                 DataRowVersion.Current, Nothing))
                ' A VarChar parameter with size 10 sends at most 10 characters, so a 12 character
                ' code reaches the procedure as its first 10.
                .Parameters.Add(New SqlParameter("@" & SU.Fields.ApprovalTreeCode.ToString, _
                                                 SqlDbType.VarChar, 10, ParameterDirection.Input, False, _
                                                 0, 0, SU.Fields.ApprovalTreeCode.ToString, _
                                                 DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.ApprovalTreeName.ToString, _
                                                 SqlDbType.VarChar, 40, ParameterDirection.Input, False, _
                                                 0, 0, SU.Fields.ApprovalTreeName.ToString, _
                                                 DataRowVersion.Current, Nothing))
                ' Bit maps a Boolean column to 0 or 1 on the server.
                .Parameters.Add(New SqlParameter("@" & SU.Fields.ApprovalTreeDefault.ToString, _
                                                 SqlDbType.Bit, 1, ParameterDirection.Input, False, _
                                                 0, 0, SU.Fields.ApprovalTreeDefault.ToString, _
                                                 DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.TableKey.ToString, _
                                                 SqlDbType.Int, 10, ParameterDirection.Input, False, _
                                                 0, 0, SU.Fields.TableKey.ToString, _
                                                 DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.FieldKey.ToString, _
                                                 SqlDbType.Int, 10, ParameterDirection.Input, False, _
                                                 0, 0, SU.Fields.FieldKey.ToString, _
                                                 DataRowVersion.Current, Nothing))
                ' The empty SourceColumn ties this parameter to no column, so every row saved by
                ' this command sends the same user key, read once from SystemSettings when the
                ' command is built.
                .Parameters.Add( _
                        New SqlParameter("@CurrentUserKey", SqlDbType.Int, _
                        10, ParameterDirection.Input, False, 0, 0, "", _
                        DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

            With cmdUpdate
                .Connection = cn
                .Transaction = tn
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Update.ApApprovalTreeUpdate.ToString
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                ' Update and delete identify the row by ApprovalTreeKey, which the insert does not
                ' send.
                .Parameters.Add(New SqlParameter("@" & SU.Fields.ApprovalTreeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.ApprovalTreeKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.ApprovalTreeNumber.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.ApprovalTreeNumber.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.ApprovalTreeCode.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.ApprovalTreeCode.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.ApprovalTreeName.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, 0, 0, SU.Fields.ApprovalTreeName.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.ApprovalTreeDefault.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, SU.Fields.ApprovalTreeDefault.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.TableKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.TableKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.FieldKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.FieldKey.ToString, DataRowVersion.Current, Nothing))
                ' The Original_ parameters read DataRowVersion.Original, so the procedure receives
                ' CreateDate and UpdateDate as they were when the row was loaded, not as edited in
                ' memory.
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.CreateDate.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.CreateDate.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.UpdateDate.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, 0, 0, SU.Fields.UpdateDate.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add( _
                   New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, _
                                    ParameterDirection.Input, False, 0, 0, "", _
                                    DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

            With cmdDelete
                .Connection = cn
                .Transaction = tn
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Delete.ApApprovalTreeDelete.ToString
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                ' Delete sends the key from the Current version; for a deleted row this column is
                ' not among the values it passes, unlike the two Original_ dates.
                .Parameters.Add(New SqlParameter("@" & SU.Fields.ApprovalTreeKey.ToString, _
                                                 SqlDbType.Int, 10, ParameterDirection.Input, False, _
                                                 0, 0, SU.Fields.ApprovalTreeKey.ToString, _
                                                 DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.CreateDate.ToString, _
                                                 SqlDbType.Int, 10, ParameterDirection.Input, False, _
                                                 0, 0, SU.Fields.CreateDate.ToString, _
                                                 DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.UpdateDate.ToString, _
                                                 SqlDbType.DateTime, 23, ParameterDirection.Input, False, _
                                                 0, 0, SU.Fields.UpdateDate.ToString, _
                                                 DataRowVersion.Original, Nothing))
                .Parameters.Add( _
                   New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, _
                                    ParameterDirection.Input, False, 0, 0, "", _
                                    DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

            ' The connection opens only here, after all three commands exist, keeping it open no
            ' longer than the save needs.
            cn.Open()
            tn = cn.BeginTransaction()
            ' These reassignments are required because the commands captured Nothing when built;
            ' ADO.NET refuses to run a command on a connection with a pending local transaction
            ' unless the command carries that transaction.
            cmdInsert.Transaction = tn
            cmdUpdate.Transaction = tn
            cmdDelete.Transaction = tn

            ' Only ds.Tables(0) is named, so rows in any other table of the set are not saved by
            ' this call; note the helper takes the delete command before the update command.
            JalnoRen.Data.SqlHelper.UpdateDataset(cmdInsert, cmdDelete, cmdUpdate, ds, ds.Tables(0).TableName)

            ' Reaching this line means BeginTransaction succeeded, so the transaction is committed
            ' after the helper returns without error.
            If Not tn Is Nothing Then
                tn.Commit()
            End If

        Catch ex As System.Exception
            ' The exception is converted into the result rather than rethrown; the rollback
            ' follows so the tree rows are undone together.
            returnValue = SystemExceptionMessage(ex)
            If Not tn Is Nothing Then
                tn.Rollback()
            End If
        Finally
            ' cn is created with New and is never Nothing here; the state test avoids closing a
            ' connection that never opened, for example when Open itself failed.
            If Not cn Is Nothing _
                    AndAlso Not cn.State = ConnectionState.Closed Then
                cn.Close()
            End If
            cn.Dispose()
        End Try

        Return returnValue
    End Function
    ''' <summary>
    ''' Saves both the user rows and the email rows of one tree in a single Serializable
    ''' transaction, so a failure in the email table also undoes the user changes. A key of 0 or
    ''' less skips all work, opens no connection and returns the default UpdateResults(0, "") as if
    ''' the save succeeded.
    ''' </summary>
    Private Function ApApprovalTreeUsersSave(ByVal ds As DataSet, ByVal ApprovalTreeKey As Integer) As UpdateResults
        Dim cn As New SqlConnection(ConnectionString)
        Dim cmdInsert As New SqlCommand
        Dim cmdUpdate As New SqlCommand
        Dim cmdDelete As New SqlCommand
        Dim tn As SqlTransaction = Nothing
        Dim returnValue As New UpdateResults(0, "")

        Try
            ' All database work sits inside this check; with a nonpositive key tn stays Nothing,
            ' so neither the commit nor the rollback below runs.
            If ApprovalTreeKey > 0 Then
                cn.Open()
                ' Unlike the tree save, the transaction starts before the commands are built, so
                ' each command gets the live transaction directly and needs no later reassignment.
                tn = cn.BeginTransaction(IsolationLevel.Serializable)

                With cmdInsert
                    .Connection = cn
                    .Transaction = tn
                    .CommandType = CommandType.StoredProcedure
                    .CommandText = SU.Procedures.Insert.ApApprovalTreeUsersInsert.ToString
                    .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                    ' This parameter has an empty SourceColumn and a fixed value, so every
                    ' inserted user row is tied to the passed tree key regardless of its own
                    ' column; with ApprovalTreeKey 42, each new row sends 42.
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.ApprovalTreeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, ApprovalTreeKey))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.UserKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.UserKey.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.ApprovalTreeOrder.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.ApprovalTreeOrder.ToString, DataRowVersion.Current, Nothing))
                    ' TinyInt holds 0 through 255 on the server, so a group number outside that
                    ' range fails when the row is sent and rolls back the whole save.
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.ApprovalGroup.ToString, SqlDbType.TinyInt, 3, ParameterDirection.Input, False, 0, 0, SU.Fields.ApprovalGroup.ToString, DataRowVersion.Current, Nothing))
                    ' Decimal is declared with precision and scale 0 here, leaving the limit value
                    ' as it comes from the column.
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.ApprovePaymentLimit.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.ApprovePaymentLimit.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add( _
                            New SqlParameter("@CurrentUserKey", SqlDbType.Int, _
                            10, ParameterDirection.Input, False, 0, 0, "", _
                            DataRowVersion.Current, SystemSettings.CurrentUserKey))
                End With

                With cmdUpdate
                    .Connection = cn
                    .Transaction = tn
                    .CommandType = CommandType.StoredProcedure
                    .CommandText = SU.Procedures.Update.ApApprovalTreeUsersUpdate.ToString
                    .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                    ' The update command, unlike the insert, reads the tree key from the row's own
                    ' ApprovalTreeKey column, so an edited row keeps whatever tree key it carries.
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.ApprovalTreeUserKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.ApprovalTreeUserKey.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.ApprovalTreeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.ApprovalTreeKey.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.UserKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.UserKey.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.ApprovalTreeOrder.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.ApprovalTreeOrder.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.ApprovalGroup.ToString, SqlDbType.TinyInt, 3, ParameterDirection.Input, False, 0, 0, SU.Fields.ApprovalGroup.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.ApprovePaymentLimit.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.ApprovePaymentLimit.ToString, DataRowVersion.Current, Nothing))
                    ' As in the tree save, the Original_ dates come from the row as loaded, while
                    ' the other values come from the edited row.
                    .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.CreateDate.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.CreateDate.ToString, DataRowVersion.Original, Nothing))
                    .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.UpdateDate.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, 0, 0, SU.Fields.UpdateDate.ToString, DataRowVersion.Original, Nothing))
                    .Parameters.Add( _
                       New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, _
                                        ParameterDirection.Input, False, 0, 0, "", _
                                        DataRowVersion.Current, SystemSettings.CurrentUserKey))
                End With

                With cmdDelete
                    .Connection = cn
                    .Transaction = tn
                    .CommandType = CommandType.StoredProcedure
                    .CommandText = SU.Procedures.Delete.ApApprovalTreeUsersDelete.ToString
                    .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.ApprovalTreeUserKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.ApprovalTreeUserKey.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.CreateDate.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.CreateDate.ToString, DataRowVersion.Original, Nothing))
                    .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.UpdateDate.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, 0, 0, SU.Fields.UpdateDate.ToString, DataRowVersion.Original, Nothing))
                    .Parameters.Add( _
                       New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, _
                                        ParameterDirection.Input, False, 0, 0, "", _
                                        DataRowVersion.Current, SystemSettings.CurrentUserKey))
                End With

                ' This runs on the users table and its UserKey column before the save, so whatever
                ' it changes in the table is what the helper then writes.
                DataClearNulls(ds, SU.Tables.ApprovalTreeUsers.ToString, SU.Fields.UserKey.ToString)
                ' Users are written before emails; email rows are saved in the same transaction
                ' afterward with whatever ApprovalTreeUserKey values they hold at that point.
                JalnoRen.Data.SqlHelper.UpdateDataset(cmdInsert, cmdDelete, cmdUpdate, ds, SU.Tables.ApprovalTreeUsers.ToString)

                ' Fresh command objects are needed because the previous ones still hold the user
                ' parameters and procedure names; the connection and transaction are reattached
                ' below.
                cmdInsert = New SqlCommand
                cmdUpdate = New SqlCommand
                cmdDelete = New SqlCommand

                With cmdInsert
                    .Connection = cn
                    .Transaction = tn
                    .CommandType = CommandType.StoredProcedure
                    .CommandText = SU.Procedures.Insert.ApApprovalTreeEmailsInsert.ToString
                    .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                    ' Email rows take their parent key from their own ApprovalTreeUserKey column,
                    ' with no fixed value like the tree key used for users.
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.ApprovalTreeUserKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.ApprovalTreeUserKey.ToString, DataRowVersion.Current, Nothing))
                    ' The address is sent through a VarChar of size 36, so a longer address
                    ' reaches the procedure as its first 36 characters.
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.EmailAddress.ToString, SqlDbType.VarChar, 36, ParameterDirection.Input, False, 0, 0, SU.Fields.EmailAddress.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add( _
                       New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, _
                                        ParameterDirection.Input, False, 0, 0, "", _
                                        DataRowVersion.Current, SystemSettings.CurrentUserKey))
                End With

                With cmdUpdate
                    .Connection = cn
                    .Transaction = tn
                    .CommandType = CommandType.StoredProcedure
                    .CommandText = SU.Procedures.Update.ApApprovalTreeEmailsUpdate.ToString
                    .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                    ' Update and delete locate an email row by ApprovalTreeEmailsKey, which the
                    ' insert does not send.
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.ApprovalTreeEmailsKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.ApprovalTreeEmailsKey.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.ApprovalTreeUserKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.ApprovalTreeUserKey.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.EmailAddress.ToString, SqlDbType.VarChar, 36, ParameterDirection.Input, False, 0, 0, SU.Fields.EmailAddress.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.CreateDate.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.CreateDate.ToString, DataRowVersion.Original, Nothing))
                    .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.UpdateDate.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, 0, 0, SU.Fields.UpdateDate.ToString, DataRowVersion.Original, Nothing))
                    .Parameters.Add( _
                       New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, _
                                        ParameterDirection.Input, False, 0, 0, "", _
                                        DataRowVersion.Current, SystemSettings.CurrentUserKey))
                End With

                With cmdDelete
                    .Connection = cn
                    .Transaction = tn
                    .CommandType = CommandType.StoredProcedure
                    .CommandText = SU.Procedures.Delete.ApApprovalTreeEmailsDelete.ToString
                    .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.ApprovalTreeEmailsKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.ApprovalTreeEmailsKey.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.CreateDate.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.CreateDate.ToString, DataRowVersion.Original, Nothing))
                    .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.UpdateDate.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, 0, 0, SU.Fields.UpdateDate.ToString, DataRowVersion.Original, Nothing))
                    .Parameters.Add( _
                       New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, _
                                        ParameterDirection.Input, False, 0, 0, "", _
                                        DataRowVersion.Current, SystemSettings.CurrentUserKey))
                End With

                ' Same preparation as for users, applied to the emails table and its EmailAddress
                ' column before that table is saved.
                DataClearNulls(ds, SU.Tables.ApprovalTreeEmails.ToString, SU.Fields.EmailAddress.ToString)
                ' Last write of the transaction; if it throws, the Catch rolls back the user rows
                ' saved above as well.
                JalnoRen.Data.SqlHelper.UpdateDataset(cmdInsert, cmdDelete, cmdUpdate, ds, SU.Tables.ApprovalTreeEmails.ToString)
            End If

            ' tn is Nothing only when the key check skipped the work, so this commits both tables
            ' together whenever they were saved.
            If Not tn Is Nothing Then
                tn.Commit()
            End If

        Catch ex As System.Exception
            ' The failure is reported through the result; the rollback runs only when a
            ' transaction was begun, so an error from Open leaves nothing to undo.
            returnValue = SystemExceptionMessage(ex)
            If Not tn Is Nothing Then
                tn.Rollback()
            End If
        Finally
            ' With a nonpositive key the connection was never opened, so only Dispose runs on it.
            If Not cn Is Nothing _
                    AndAlso Not cn.State = ConnectionState.Closed Then
                cn.Close()
            End If
            cn.Dispose()
        End Try

        Return returnValue
    End Function
#End Region
End Class
