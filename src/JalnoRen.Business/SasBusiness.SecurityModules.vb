' Saves one user's security settings from a DataSet to the database inside a single SQL
' transaction. It works through four tables in turn: user applications, user features, user
' diagnostics and user data access. For the first three tables, a row whose MasterApplicationKey
' equals its ApplicationKey is deleted, and any other row is inserted or updated. Data-access rows
' are inserted when new and updated when their request or permission type changed. Option Compare
' Text makes string comparisons in this file case-insensitive.
Option Compare Text

Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Management
Imports CookComputing.XmlRpc
Imports JalnoRen.Data
Imports JalnoRen.Interfaces
Imports SasBaseClasses
Imports EVDEREL
Imports EVDEREL.EVDERELNumbers
Imports NortaNix
Imports NortaNix.SU

Partial Public Class SasBusiness
    Implements IBusiness, IDisposable

#Region "Declarations"

#End Region

#Region "Functions"

#Region "Private"

    ''' <summary>
    ''' Returns UpdateResults(0, "") on success and for administrator users, or the result built by
    ''' SystemExceptionMessage when any step throws. The DataSet must contain the suUserApplication,
    ''' suUserFeature, suUserDiagnostic and suUserDataAccess tables with the columns read below.
    ''' </summary>
    Private Function suUsersSecurityModuleSave(ByVal ds As DataSet, UserKey As Integer) As UpdateResults
        Dim cn As New SqlConnection(Me.ConnectionString)
        Dim dr As DataRow
        Dim result As New UpdateResults(0, "")
        Dim trn As SqlClient.SqlTransaction = Nothing
        ' The user row is read through its own lookup call before the connection is opened, so
        ' this read is not part of the transaction below.
        dr = GetDataRow(Procedures.LookUp.suUsersLookUp.ToString, "@Key", UserKey)
        ' The administrator check returns the same empty result as a successful save, so the
        ' caller gets no error and nothing is written.
        If EVDERELMisc.BooleanValue(dr, Fields.Administrator.ToString) Then Return result 'Cannot set security for admin user
        Try
            cn.Open()
            ' Every stored procedure call below receives this transaction, so the four tables are
            ' committed together or not at all.
            trn = cn.BeginTransaction
            ' The filter keeps rows whose master key differs from their application key, which are
            ' insert or update candidates. It also keeps rows where the two keys match and the row
            ' already has a UserApplicationKey, which are delete candidates. Only Added and
            ' ModifiedCurrent rows are kept, so a DataRow removed from the table never reaches the
            ' database; removal is expressed by setting MasterApplicationKey equal to
            ' ApplicationKey.
            Dim dv As New DataView(ds.Tables(Tables.suUserApplication.ToString), Fields.MasterApplicationKey.ToString & " <> " & Fields.ApplicationKey.ToString & " Or (" & Fields.MasterApplicationKey.ToString & " = " & Fields.ApplicationKey.ToString & " And " & Fields.UserApplicationKey.ToString & " Is not null)", "", DataViewRowState.Added Or DataViewRowState.ModifiedCurrent)
            For Each drv As DataRowView In dv
                ' Equal keys mean the assignment should be removed, but only a row already stored,
                ' with a non-null key, is deleted.
                If IntegerValue(drv.Row, Fields.MasterApplicationKey.ToString) = IntegerValue(drv.Row, Fields.ApplicationKey.ToString) Then
                    If drv.Item(Fields.UserApplicationKey.ToString) IsNot DBNull.Value Then
                        ' ModifiedDateTime and ModifiedUser are sent as the @Original_ values read
                        ' from the row, together with the current user's key.
                        SqlHelper.ExecuteNonQuery(trn, CommandType.StoredProcedure, Procedures.Delete.suUserApplicationDelete.ToString, New SqlParameter("@" & Fields.UserApplicationKey.ToString, drv.Item(Fields.UserApplicationKey.ToString)), New SqlParameter("@Original_" & Fields.ModifiedDateTime.ToString, drv.Item(Fields.ModifiedDateTime.ToString)), New SqlParameter("@Original_" & Fields.ModifiedUser.ToString, drv.Item(Fields.ModifiedUser.ToString)), New SqlParameter("@CurrentUserKey", NortaNix.SystemSettings.CurrentUserKey))
                    End If
                Else
                    ' A null UserApplicationKey means the row has not been stored yet, so it is
                    ' inserted for the given UserKey.
                    If drv.Item(Fields.UserApplicationKey.ToString) Is DBNull.Value Then
                        SqlHelper.ExecuteNonQuery(trn, CommandType.StoredProcedure, Procedures.Insert.suUserApplicationInsert.ToString, New SqlParameter("@" & Fields.UserKey.ToString, UserKey), New SqlParameter("@" & Fields.AuthorizationKey.ToString, drv.Item(Fields.AuthorizationKey.ToString)), New SqlParameter("@" & Fields.MasterApplicationKey.ToString, drv.Item(Fields.MasterApplicationKey.ToString)), New SqlParameter("@CurrentUserKey", NortaNix.SystemSettings.CurrentUserKey))
                    Else
                        ' An existing row is updated only when MasterApplicationKey differs
                        ' between its Original and Current versions. For example, Original 5 and
                        ' Current 7 sends an update, while a change to other columns alone sends
                        ' nothing.
                        If IntegerValue(drv.Row, Fields.MasterApplicationKey.ToString, DataRowVersion.Current) <> IntegerValue(drv.Row, Fields.MasterApplicationKey.ToString, DataRowVersion.Original) Then
                            SqlHelper.ExecuteNonQuery(trn, CommandType.StoredProcedure, Procedures.Update.suUserApplicationUpdate.ToString, New SqlParameter("@" & Fields.UserApplicationKey.ToString, drv.Item(Fields.UserApplicationKey.ToString)), New SqlParameter("@" & Fields.UserKey.ToString, UserKey), New SqlParameter("@" & Fields.AuthorizationKey.ToString, drv.Item(Fields.AuthorizationKey.ToString)), New SqlParameter("@" & Fields.MasterApplicationKey.ToString, drv.Item(Fields.MasterApplicationKey.ToString)), New SqlParameter("@Original_" & Fields.ModifiedDateTime.ToString, drv.Item(Fields.ModifiedDateTime.ToString)), New SqlParameter("@Original_" & Fields.ModifiedUser.ToString, drv.Item(Fields.ModifiedUser.ToString)), New SqlParameter("@CurrentUserKey", NortaNix.SystemSettings.CurrentUserKey))
                        End If
                    End If
                End If
            Next
            ' Each view is disposed before the variable is pointed at the next table.
            dv.Dispose()
            ' Feature rows follow the same delete, insert and update rules as application rows,
            ' keyed by UserFeatureKey and carrying FeatureKey.
            dv = New DataView(ds.Tables(Tables.suUserFeature.ToString), Fields.MasterApplicationKey.ToString & " <> " & Fields.ApplicationKey.ToString & " Or (" & Fields.MasterApplicationKey.ToString & " = " & Fields.ApplicationKey.ToString & " And " & Fields.UserFeatureKey.ToString & " Is not null)", "", DataViewRowState.Added Or DataViewRowState.ModifiedCurrent)
            For Each drv As DataRowView In dv
                If IntegerValue(drv.Row, Fields.MasterApplicationKey.ToString) = IntegerValue(drv.Row, Fields.ApplicationKey.ToString) Then
                    If drv.Item(Fields.UserFeatureKey.ToString) IsNot DBNull.Value Then
                        SqlHelper.ExecuteNonQuery(trn, CommandType.StoredProcedure, Procedures.Delete.suUserFeatureDelete.ToString, New SqlParameter("@" & Fields.UserFeatureKey.ToString, drv.Item(Fields.UserFeatureKey.ToString)), New SqlParameter("@Original_" & Fields.ModifiedDateTime.ToString, drv.Item(Fields.ModifiedDateTime.ToString)), New SqlParameter("@Original_" & Fields.ModifiedUser.ToString, drv.Item(Fields.ModifiedUser.ToString)), New SqlParameter("@CurrentUserKey", NortaNix.SystemSettings.CurrentUserKey))
                    End If
                Else
                    If drv.Item(Fields.UserFeatureKey.ToString) Is DBNull.Value Then
                        SqlHelper.ExecuteNonQuery(trn, CommandType.StoredProcedure, Procedures.Insert.suUserFeatureInsert.ToString, New SqlParameter("@" & Fields.UserKey.ToString, UserKey), New SqlParameter("@" & Fields.FeatureKey.ToString, drv.Item(Fields.FeatureKey.ToString)), New SqlParameter("@" & Fields.MasterApplicationKey.ToString, drv.Item(Fields.MasterApplicationKey.ToString)), New SqlParameter("@CurrentUserKey", NortaNix.SystemSettings.CurrentUserKey))
                    Else
                        If IntegerValue(drv.Row, Fields.MasterApplicationKey.ToString, DataRowVersion.Current) <> IntegerValue(drv.Row, Fields.MasterApplicationKey.ToString, DataRowVersion.Original) Then
                            SqlHelper.ExecuteNonQuery(trn, CommandType.StoredProcedure, Procedures.Update.suUserFeatureUpdate.ToString, New SqlParameter("@" & Fields.UserFeatureKey.ToString, drv.Item(Fields.UserFeatureKey.ToString)), New SqlParameter("@" & Fields.UserKey.ToString, UserKey), New SqlParameter("@" & Fields.FeatureKey.ToString, drv.Item(Fields.FeatureKey.ToString)), New SqlParameter("@" & Fields.MasterApplicationKey.ToString, drv.Item(Fields.MasterApplicationKey.ToString)), New SqlParameter("@Original_" & Fields.ModifiedDateTime.ToString, drv.Item(Fields.ModifiedDateTime.ToString)), New SqlParameter("@Original_" & Fields.ModifiedUser.ToString, drv.Item(Fields.ModifiedUser.ToString)), New SqlParameter("@CurrentUserKey", NortaNix.SystemSettings.CurrentUserKey))
                        End If
                    End If
                End If
            Next
            dv.Dispose()
            ' Diagnostic rows follow the same rules again, keyed by UserDiagnosticKey and carrying
            ' DiagnosticKey.
            dv = New DataView(ds.Tables(Tables.suUserDiagnostic.ToString), Fields.MasterApplicationKey.ToString & " <> " & Fields.ApplicationKey.ToString & " Or (" & Fields.MasterApplicationKey.ToString & " = " & Fields.ApplicationKey.ToString & " And " & Fields.UserDiagnosticKey.ToString & " Is not null)", "", DataViewRowState.Added Or DataViewRowState.ModifiedCurrent)
            For Each drv As DataRowView In dv
                If IntegerValue(drv.Row, Fields.MasterApplicationKey.ToString) = IntegerValue(drv.Row, Fields.ApplicationKey.ToString) Then
                    If drv.Item(Fields.UserDiagnosticKey.ToString) IsNot DBNull.Value Then
                        SqlHelper.ExecuteNonQuery(trn, CommandType.StoredProcedure, Procedures.Delete.suUserDiagnosticDelete.ToString, New SqlParameter("@" & Fields.UserDiagnosticKey.ToString, drv.Item(Fields.UserDiagnosticKey.ToString)), New SqlParameter("@Original_" & Fields.ModifiedDateTime.ToString, drv.Item(Fields.ModifiedDateTime.ToString)), New SqlParameter("@Original_" & Fields.ModifiedUser.ToString, drv.Item(Fields.ModifiedUser.ToString)), New SqlParameter("@CurrentUserKey", NortaNix.SystemSettings.CurrentUserKey))
                    End If
                Else
                    If drv.Item(Fields.UserDiagnosticKey.ToString) Is DBNull.Value Then
                        SqlHelper.ExecuteNonQuery(trn, CommandType.StoredProcedure, Procedures.Insert.suUserDiagnosticInsert.ToString, New SqlParameter("@" & Fields.UserKey.ToString, UserKey), New SqlParameter("@" & Fields.DiagnosticKey.ToString, drv.Item(Fields.DiagnosticKey.ToString)), New SqlParameter("@" & Fields.MasterApplicationKey.ToString, drv.Item(Fields.MasterApplicationKey.ToString)), New SqlParameter("@CurrentUserKey", NortaNix.SystemSettings.CurrentUserKey))
                    Else
                        If IntegerValue(drv.Row, Fields.MasterApplicationKey.ToString, DataRowVersion.Current) <> IntegerValue(drv.Row, Fields.MasterApplicationKey.ToString, DataRowVersion.Original) Then
                            SqlHelper.ExecuteNonQuery(trn, CommandType.StoredProcedure, Procedures.Update.suUserDiagnosticUpdate.ToString, New SqlParameter("@" & Fields.UserDiagnosticKey.ToString, drv.Item(Fields.UserDiagnosticKey.ToString)), New SqlParameter("@" & Fields.UserKey.ToString, UserKey), New SqlParameter("@" & Fields.DiagnosticKey.ToString, drv.Item(Fields.DiagnosticKey.ToString)), New SqlParameter("@" & Fields.MasterApplicationKey.ToString, drv.Item(Fields.MasterApplicationKey.ToString)), New SqlParameter("@Original_" & Fields.ModifiedDateTime.ToString, drv.Item(Fields.ModifiedDateTime.ToString)), New SqlParameter("@Original_" & Fields.ModifiedUser.ToString, drv.Item(Fields.ModifiedUser.ToString)), New SqlParameter("@CurrentUserKey", NortaNix.SystemSettings.CurrentUserKey))
                        End If
                    End If
                End If
            Next
            dv.Dispose()
            '---
            'suUserDataAccess
            '---
            dv = New DataView(ds.Tables(Tables.suUserDataAccess.ToString))
            ' This view has no filter expression and uses the default current-rows state, so every
            ' Unchanged, Added and Modified row is visited. Unchanged rows are sorted out by the
            ' version comparison below.
            For Each drv As DataRowView In dv
                ' A row without a UserDataAccessKey is always inserted, whatever its other values
                ' are.
                If drv.Item(Fields.UserDataAccessKey.ToString) Is DBNull.Value Then
                    If drv.Item(Fields.RequestTypeKey.ToString) IsNot DBNull.Value Then
                        ' A default permission is filled in only when a request type is set and no
                        ' permission type is present. The default is written back into the DataSet
                        ' row itself, so the caller's data changes even if the save later rolls
                        ' back.
                        If drv.Item(Fields.PermissionTypeKey.ToString) Is DBNull.Value Then
                            Dim intAccessKey As Integer = IntegerValue(drv.Row, Fields.RequestTypeKey.ToString)
                            Select Case intAccessKey
                                ' Request type 614 defaults to Hidden. For example, RequestTypeKey
                                ' 614 with a null PermissionTypeKey is stored as Hidden, while any
                                ' other request type is stored as Allowed.
                                Case 614
                                    drv.Item(Fields.PermissionTypeKey.ToString) = LookUpValues.PermissionTypes.Hidden
                                Case Else
                                    drv.Item(Fields.PermissionTypeKey.ToString) = LookUpValues.PermissionTypes.Allowed
                            End Select
                        End If
                    End If
                    ' When RequestTypeKey is null, PermissionTypeKey is passed through unchanged,
                    ' so it can reach the insert as DBNull.
                    SqlHelper.ExecuteNonQuery(trn, CommandType.StoredProcedure, Procedures.Insert.suUserDataAccessInsert.ToString, New SqlParameter("@" & Fields.UserKey.ToString, UserKey), New SqlParameter("@" & Fields.DataAccess.ToString, drv.Item(Fields.DataAccess.ToString)), New SqlParameter("@" & Fields.RequestTypeKey.ToString, drv.Item(Fields.RequestTypeKey.ToString)), New SqlParameter("@" & Fields.PermissionTypeKey.ToString, drv.Item(Fields.PermissionTypeKey.ToString)), New SqlParameter("@CurrentUserKey", NortaNix.SystemSettings.CurrentUserKey))
                Else
                    ' Unchanged rows have equal Current and Original values and are skipped. A row
                    ' is saved when RequestTypeKey or PermissionTypeKey changed.
                    If IntegerValue(drv.Row, Fields.RequestTypeKey.ToString, DataRowVersion.Current) <> IntegerValue(drv.Row, Fields.RequestTypeKey.ToString, DataRowVersion.Original) OrElse IntegerValue(drv.Row, Fields.PermissionTypeKey.ToString, DataRowVersion.Current) <> IntegerValue(drv.Row, Fields.PermissionTypeKey.ToString, DataRowVersion.Original) Then
                        ' The update sends the full row, including DataAccess, with the @Original_
                        ' values for ModifiedDateTime and ModifiedUser.
                        SqlHelper.ExecuteNonQuery(trn, CommandType.StoredProcedure, Procedures.Update.suUserDataAccessUpdate.ToString, New SqlParameter("@" & Fields.UserDataAccessKey.ToString, drv.Item(Fields.UserDataAccessKey.ToString)), New SqlParameter("@" & Fields.UserKey.ToString, UserKey), New SqlParameter("@" & Fields.DataAccess.ToString, drv.Item(Fields.DataAccess.ToString)), New SqlParameter("@" & Fields.RequestTypeKey.ToString, drv.Item(Fields.RequestTypeKey.ToString)), New SqlParameter("@" & Fields.PermissionTypeKey.ToString, drv.Item(Fields.PermissionTypeKey.ToString)), New SqlParameter("@Original_" & Fields.ModifiedDateTime.ToString, drv.Item(Fields.ModifiedDateTime.ToString)), New SqlParameter("@Original_" & Fields.ModifiedUser.ToString, drv.Item(Fields.ModifiedUser.ToString)), New SqlParameter("@CurrentUserKey", NortaNix.SystemSettings.CurrentUserKey))
                    End If
                End If
            Next
            ' This is the last view; the commit below runs only after all four tables have been
            ' processed without an exception.
            dv.Dispose()
            ' The commit is reached only when every insert, update and delete above succeeded,
            ' because any exception jumps to the Catch.
            If trn IsNot Nothing Then trn.Commit()
        Catch ex As Exception
            ' Exceptions are turned into the returned result instead of being rethrown, so callers
            ' must inspect the UpdateResults.
            result = Me.SystemExceptionMessage(ex)
            ' The transaction is Nothing when Open or BeginTransaction threw, in which case there
            ' is nothing to roll back.
            If trn IsNot Nothing Then trn.Rollback()
        Finally
            ' The connection is closed in Finally so it is released on both the commit and the
            ' rollback paths.
            If cn IsNot Nothing AndAlso cn.State <> ConnectionState.Closed Then cn.Close()
            cn.Dispose()
        End Try
        ' Row states and key columns in the DataSet are left as they were. Apart from the
        ' permission defaults filled in above, the caller's DataSet does not reflect what was
        ' saved.
        Return result
    End Function

#End Region

#End Region

End Class
