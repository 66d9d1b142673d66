Option Explicit On
Option Strict On

Imports JalnoRen.Data
Imports NortaNix

Partial Public Class SasBusiness
    Implements JalnoRen.Interfaces.IBusiness

    ''' <summary>
    ''' Used as the Size of many parameters in the custom-field and user activity commands. For Int
    ''' parameters the size has no effect, but on the VarChar SysTable parameter it cuts input
    ''' longer than 10 characters down to 10.
    ''' </summary>
    Private Const COMMON_TASK_LIMIT As Integer = 10

    ''' <summary>
    ''' Writes the changed report, subreport and category security rows in ds for UserKey. Each row
    ''' that needs a write becomes its own stored-procedure call, and all calls share one
    ''' transaction. Returns UpdateResults(0, "") on success, or the result of
    ''' SystemExceptionMessage after a rollback.
    ''' </summary>
    Private Function suUsersSecurityReportsSave(ByVal ds As DataSet, ByVal UserKey As Integer) As NortaNix.UpdateResults
        Dim Cn As New SqlClient.SqlConnection(ConnectionString)

        Dim Tx As SqlClient.SqlTransaction = Nothing

        Dim UpdateResults As New NortaNix.UpdateResults(0, "")

        Try
            Cn.Open()
            ' With no isolation level given, the connection's default is used (ReadCommitted on
            ' SQL Server), unlike the Serializable level in suUsersSave. Every call below runs on
            ' Tx, so one Commit or Rollback covers them all.
            Tx = Cn.BeginTransaction

            Dim ViewSuUsersSecurityReports As DataView
            Dim ViewSuUsersSecuritySubReports As DataView
            Dim ViewSuUsersSecurityCategories As DataView

            Dim rowview As System.Data.DataRowView

            Dim intCurrentUsersSecurityReportsKey As Integer
            Dim intCurrentUsersSecuritySubReportsKey As Integer


            ' Only Added or modified rows are kept. Among them, a row is kept when its level
            ' differs from the default, or when it is at the default but already has a stored key
            ' and may need deleting. A row at the default with no key has nothing to store and is
            ' filtered out. Sorting by SuReportsKey puts rows for the same report next to each
            ' other, which the loop relies on.
            ViewSuUsersSecurityReports = New DataView(ds.Tables(SU.Tables.SuUsersSecurityReports.ToString),
                                                      SU.Fields.AccessLevel.ToString & " <> " & SU.Fields.DefaultAccessLevel.ToString &
                                                      " Or (" &
                                                      SU.Fields.AccessLevel.ToString & " = " & SU.Fields.DefaultAccessLevel.ToString & " And " &
                                                      SU.Fields.SuUsersSecurityReportsKey.ToString & " Is not null)",
                                                      SU.Fields.SuReportsKey.ToString,
                                                      DataViewRowState.Added Or DataViewRowState.ModifiedCurrent)

            ' Holds the SuReportsKey of the last row written. Because the view is sorted, only the
            ' first written row of each run of equal keys reaches the database. Example: keys 5,
            ' 5, 7 write the first 5, skip the second and write 7. A row with SuReportsKey 0
            ' matches the start value and is skipped.
            intCurrentUsersSecurityReportsKey = 0

            For Each rowview In ViewSuUsersSecurityReports
                ' The tracker moves only when a write happens. If the first row for a report takes
                ' no branch, a later row with the same key is still checked.
                If intCurrentUsersSecurityReportsKey <> EVDEREL.EVDERELNumbers.IntegerValue(rowview.Row, SU.Fields.SuReportsKey.ToString) Then
                    ' Three cases. Back at the default with a stored key, the row is deleted. With
                    ' no stored key, it is inserted. With a key and an access level changed since
                    ' load, it is updated. Example: default 2, level 2, key 14 deletes row 14;
                    ' level 3, no key inserts; a level changed from 3 to 1 with a key updates.
                    If EVDEREL.EVDERELNumbers.IntegerValue(rowview.Row, SU.Fields.AccessLevel.ToString) = EVDEREL.EVDERELNumbers.IntegerValue(rowview.Row, SU.Fields.DefaultAccessLevel.ToString) Then
                        If rowview.Item(SU.Fields.SuUsersSecurityReportsKey.ToString) IsNot DBNull.Value Then
                            ' rowview.Item reads the Current version under this view's filter. So
                            ' these Original_ values are whatever LastEditTime and
                            ' LastEditByUserKey hold in the row now.
                            Dim paramArray_DeleteSuUsersSecurityReports As SqlClient.SqlParameter() = {
                                New SqlClient.SqlParameter("@" & SU.Fields.SuUsersSecurityReportsKey.ToString, rowview.Item(SU.Fields.SuUsersSecurityReportsKey.ToString)),
                                New SqlClient.SqlParameter("@Original_" & SU.Fields.LastEditTime.ToString, rowview.Item(SU.Fields.LastEditTime.ToString)),
                                New SqlClient.SqlParameter("@Original_" & SU.Fields.LastEditByUserKey.ToString, rowview.Item(SU.Fields.LastEditByUserKey.ToString)),
                                New SqlClient.SqlParameter("@CurrentUserKey", NortaNix.SystemSettings.CurrentUserKey)
                            }
                            SqlHelper.ExecuteNonQuery(Tx, CommandType.StoredProcedure, SU.Procedures.Delete.SuUsersSecurityReports.ToString, paramArray_DeleteSuUsersSecurityReports)
                            intCurrentUsersSecurityReportsKey = EVDEREL.EVDERELNumbers.IntegerValue(rowview.Row, SU.Fields.SuReportsKey.ToString)
                        End If
                    ElseIf rowview.Item(SU.Fields.SuUsersSecurityReportsKey.ToString) Is DBNull.Value Then
                        ' UserKey comes from the method argument rather than from the row.
                        ' CurrentUserKey is read from SystemSettings at the moment each call is
                        ' built.
                        Dim paramArray_InsertSuUsersSecurityReports As SqlClient.SqlParameter() = {
                            New SqlClient.SqlParameter("@" & SU.Fields.UserKey.ToString, UserKey),
                            New SqlClient.SqlParameter("@" & SU.Fields.SuReportsKey.ToString, rowview.Item(SU.Fields.SuReportsKey.ToString)),
                            New SqlClient.SqlParameter("@" & SU.Fields.AccessLevel.ToString, rowview.Item(SU.Fields.AccessLevel.ToString)),
                            New SqlClient.SqlParameter("@CurrentUserKey", NortaNix.SystemSettings.CurrentUserKey)
                        }
                        SqlHelper.ExecuteNonQuery(Tx, CommandType.StoredProcedure, SU.Procedures.Insert.SuUsersSecurityReports.ToString, paramArray_InsertSuUsersSecurityReports)
                        intCurrentUsersSecurityReportsKey = EVDEREL.EVDERELNumbers.IntegerValue(rowview.Row, SU.Fields.SuReportsKey.ToString)
                    ElseIf EVDEREL.EVDERELNumbers.IntegerValue(rowview.Row, SU.Fields.AccessLevel.ToString, DataRowVersion.Current) <> EVDEREL.EVDERELNumbers.IntegerValue(rowview.Row, SU.Fields.AccessLevel.ToString, DataRowVersion.Original) Then
                        ' Reached only when the row has a stored key and its AccessLevel differs
                        ' between the Current and Original versions. A modified row whose level
                        ' did not change gets no call.
                        Dim paramArray_UpdateSuUsersSecurityReports As SqlClient.SqlParameter() = {
                            New SqlClient.SqlParameter("@" & SU.Fields.SuUsersSecurityReportsKey.ToString, rowview.Item(SU.Fields.SuUsersSecurityReportsKey.ToString)),
                            New SqlClient.SqlParameter("@" & SU.Fields.UserKey.ToString, UserKey),
                            New SqlClient.SqlParameter("@" & SU.Fields.SuReportsKey.ToString, rowview.Item(SU.Fields.SuReportsKey.ToString)),
                            New SqlClient.SqlParameter("@" & SU.Fields.AccessLevel.ToString, rowview.Item(SU.Fields.AccessLevel.ToString)),
                            New SqlClient.SqlParameter("@Original_" & SU.Fields.LastEditTime.ToString, rowview.Item(SU.Fields.LastEditTime.ToString)),
                            New SqlClient.SqlParameter("@Original_" & SU.Fields.LastEditByUserKey.ToString, rowview.Item(SU.Fields.LastEditByUserKey.ToString)),
                            New SqlClient.SqlParameter("@CurrentUserKey", NortaNix.SystemSettings.CurrentUserKey)
                        }
                        SqlHelper.ExecuteNonQuery(Tx, CommandType.StoredProcedure, SU.Procedures.Update.SuUsersSecurityReports.ToString, paramArray_UpdateSuUsersSecurityReports)
                        intCurrentUsersSecurityReportsKey = EVDEREL.EVDERELNumbers.IntegerValue(rowview.Row, SU.Fields.SuReportsKey.ToString)
                    End If
                End If
            Next

            ' The reports view is released before the subreports view is built. The same rowview
            ' variable is reused by the next loop.
            ViewSuUsersSecurityReports.Dispose()

            ' Same filter, sort and row states as the reports view, applied to subreports and
            ' keyed on SuSubReportsKey.
            ViewSuUsersSecuritySubReports = New DataView(ds.Tables(SU.Tables.SuUsersSecuritySubReports.ToString),
                                                         SU.Fields.AccessLevel.ToString & " <> " & SU.Fields.DefaultAccessLevel.ToString &
                                                         " Or (" &
                                                         SU.Fields.AccessLevel.ToString & " = " & SU.Fields.DefaultAccessLevel.ToString & " And " &
                                                         SU.Fields.SuUsersSecuritySubReportsKey.ToString & " Is not null)",
                                                         SU.Fields.SuSubReportsKey.ToString,
                                                         DataViewRowState.Added Or DataViewRowState.ModifiedCurrent)

            ' Applies the same skip-duplicates rule as the reports tracker, this time per
            ' SuSubReportsKey.
            intCurrentUsersSecuritySubReportsKey = 0

            For Each rowview In ViewSuUsersSecuritySubReports
                If intCurrentUsersSecuritySubReportsKey <> EVDEREL.EVDERELNumbers.IntegerValue(rowview.Row, SU.Fields.SuSubReportsKey.ToString) Then
                    ' Follows the same delete, insert and update choice as the reports loop, using
                    ' the subreport procedures and keys.
                    If EVDEREL.EVDERELNumbers.IntegerValue(rowview.Row, SU.Fields.AccessLevel.ToString) = EVDEREL.EVDERELNumbers.IntegerValue(rowview.Row, SU.Fields.DefaultAccessLevel.ToString) Then
                        If rowview.Item(SU.Fields.SuUsersSecuritySubReportsKey.ToString) IsNot DBNull.Value Then
                            Dim paramArray_DeleteSuUsersSecuritySubReports As SqlClient.SqlParameter() = {
                                New SqlClient.SqlParameter("@" & SU.Fields.SuUsersSecuritySubReportsKey.ToString, rowview.Item(SU.Fields.SuUsersSecuritySubReportsKey.ToString)),
                                New SqlClient.SqlParameter("@Original_" & SU.Fields.LastEditTime.ToString, rowview.Item(SU.Fields.LastEditTime.ToString)),
                                New SqlClient.SqlParameter("@Original_" & SU.Fields.LastEditByUserKey.ToString, rowview.Item(SU.Fields.LastEditByUserKey.ToString)),
                                New SqlClient.SqlParameter("@CurrentUserKey", NortaNix.SystemSettings.CurrentUserKey)
                            }
                            SqlHelper.ExecuteNonQuery(Tx, CommandType.StoredProcedure, SU.Procedures.Delete.SuUsersSecuritySubReports.ToString, paramArray_DeleteSuUsersSecuritySubReports)
                            intCurrentUsersSecuritySubReportsKey = EVDEREL.EVDERELNumbers.IntegerValue(rowview.Row, SU.Fields.SuSubReportsKey.ToString)
                        End If
                    ElseIf rowview.Item(SU.Fields.SuUsersSecuritySubReportsKey.ToString) Is DBNull.Value Then
                        Dim paramArray_InsertSuUsersSecuritySubReports As SqlClient.SqlParameter() = {
                            New SqlClient.SqlParameter("@" & SU.Fields.UserKey.ToString, UserKey),
                            New SqlClient.SqlParameter("@" & SU.Fields.SuSubReportsKey.ToString, rowview.Item(SU.Fields.SuSubReportsKey.ToString)),
                            New SqlClient.SqlParameter("@" & SU.Fields.AccessLevel.ToString, rowview.Item(SU.Fields.AccessLevel.ToString)),
                            New SqlClient.SqlParameter("@CurrentUserKey", NortaNix.SystemSettings.CurrentUserKey)
                        }
                        SqlHelper.ExecuteNonQuery(Tx, CommandType.StoredProcedure, SU.Procedures.Insert.SuUsersSecuritySubReports.ToString, paramArray_InsertSuUsersSecuritySubReports)
                        intCurrentUsersSecuritySubReportsKey = EVDEREL.EVDERELNumbers.IntegerValue(rowview.Row, SU.Fields.SuSubReportsKey.ToString)
                    ElseIf EVDEREL.EVDERELNumbers.IntegerValue(rowview.Row, SU.Fields.AccessLevel.ToString, DataRowVersion.Current) <> EVDEREL.EVDERELNumbers.IntegerValue(rowview.Row, SU.Fields.AccessLevel.ToString, DataRowVersion.Original) Then
                        Dim paramArray_UpdateSuUsersSecuritySubReports As SqlClient.SqlParameter() = {
                            New SqlClient.SqlParameter("@" & SU.Fields.SuUsersSecuritySubReportsKey.ToString, rowview.Item(SU.Fields.SuUsersSecuritySubReportsKey.ToString)),
                            New SqlClient.SqlParameter("@" & SU.Fields.UserKey.ToString, UserKey),
                            New SqlClient.SqlParameter("@" & SU.Fields.SuSubReportsKey.ToString, rowview.Item(SU.Fields.SuSubReportsKey.ToString)),
                            New SqlClient.SqlParameter("@" & SU.Fields.AccessLevel.ToString, rowview.Item(SU.Fields.AccessLevel.ToString)),
                            New SqlClient.SqlParameter("@Original_" & SU.Fields.LastEditTime.ToString, rowview.Item(SU.Fields.LastEditTime.ToString)),
                            New SqlClient.SqlParameter("@Original_" & SU.Fields.LastEditByUserKey.ToString, rowview.Item(SU.Fields.LastEditByUserKey.ToString)),
                            New SqlClient.SqlParameter("@CurrentUserKey", NortaNix.SystemSettings.CurrentUserKey)
                        }
                        SqlHelper.ExecuteNonQuery(Tx, CommandType.StoredProcedure, SU.Procedures.Update.SuUsersSecuritySubReports.ToString, paramArray_UpdateSuUsersSecuritySubReports)
                        intCurrentUsersSecuritySubReportsKey = EVDEREL.EVDERELNumbers.IntegerValue(rowview.Row, SU.Fields.SuSubReportsKey.ToString)
                    End If
                End If
            Next

            ViewSuUsersSecuritySubReports.Dispose()

            ' No filter or sort is given, so the default CurrentRows state applies. Deleted rows
            ' are left out, while unchanged, modified and added rows are all visited.
            ViewSuUsersSecurityCategories = New DataView(ds.Tables(SU.Tables.SuUsersSecurityCategories.ToString))

            For Each rowview In ViewSuUsersSecurityCategories
                ' Categories are only ever updated. Added rows are skipped, and no insert or
                ' delete call exists for this table.
                If rowview.Row.RowState <> DataRowState.Added Then
                    ' An update runs only when SuAccessLevelsKey changed since load. Example:
                    ' loaded 4, now 6 sends an update. A change to AccessLevelKey alone, with
                    ' SuAccessLevelsKey unchanged, sends nothing.
                    If EVDEREL.EVDERELNumbers.IntegerValue(rowview.Row, SU.Fields.SuAccessLevelsKey.ToString, DataRowVersion.Current) <> EVDEREL.EVDERELNumbers.IntegerValue(rowview.Row, SU.Fields.SuAccessLevelsKey.ToString, DataRowVersion.Original) Then
                        ' Both AccessLevelKey and SuAccessLevelsKey are sent with their current
                        ' values, together with the row's LastEditTime and LastEditByUserKey.
                        Dim paramArray_UpdateSuUsersSecurityCategories As SqlClient.SqlParameter() = {
                            New SqlClient.SqlParameter("@" & SU.Fields.SuUsersSecurityCategoriesKey.ToString, rowview.Item(SU.Fields.SuUsersSecurityCategoriesKey.ToString)),
                            New SqlClient.SqlParameter("@" & SU.Fields.UserKey.ToString, UserKey),
                            New SqlClient.SqlParameter("@" & SU.Fields.SuCategoriesKey.ToString, rowview.Item(SU.Fields.SuCategoriesKey.ToString)),
                            New SqlClient.SqlParameter("@" & SU.Fields.AccessLevelKey.ToString, rowview.Item(SU.Fields.AccessLevelKey.ToString)),
                            New SqlClient.SqlParameter("@" & SU.Fields.SuAccessLevelsKey.ToString, rowview.Item(SU.Fields.SuAccessLevelsKey.ToString)),
                            New SqlClient.SqlParameter("@Original_" & SU.Fields.LastEditTime.ToString, rowview.Item(SU.Fields.LastEditTime.ToString)),
                            New SqlClient.SqlParameter("@Original_" & SU.Fields.LastEditByUserKey.ToString, rowview.Item(SU.Fields.LastEditByUserKey.ToString)),
                            New SqlClient.SqlParameter("@CurrentUserKey", NortaNix.SystemSettings.CurrentUserKey)
                        }
                        SqlHelper.ExecuteNonQuery(Tx, CommandType.StoredProcedure, SU.Procedures.Update.SuUsersSecurityCategories.ToString, paramArray_UpdateSuUsersSecurityCategories)
                    End If
                End If
            Next

            ViewSuUsersSecurityCategories.Dispose()

            ' Tx is always set by this point, because BeginTransaction ran before any write.
            ' Commit is reached only if every call above returned without throwing. AcceptChanges
            ' is not called, so rows in ds keep their Added or Modified state after the save.
            If Tx IsNot Nothing Then Tx.Commit()
        Catch ex As Exception
            ' The exception is turned into an UpdateResults and not rethrown. Tx is still Nothing
            ' when Open or BeginTransaction failed, so there is nothing to roll back then.
            UpdateResults = SystemExceptionMessage(ex)
            If Tx IsNot Nothing Then Tx.Rollback()
        Finally
            ' The connection is closed and disposed on every path, whether the save succeeded or
            ' failed.
            If Cn IsNot Nothing AndAlso Cn.State <> ConnectionState.Closed Then Cn.Close()
            Cn.Dispose()
        End Try

        ' Still holds the initial (0, "") value unless the Catch block replaced it.
        Return UpdateResults
    End Function

End Class
