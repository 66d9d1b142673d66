' Saves a user's security settings from a DataSet in one serializable SQL Server transaction. The
' settings cover the user record, the user's group, menu and region links, and the user's report
' selections. DataGroup and UpdateOption choose which parts run: "General" or All covers the user
' record and the three link tables, and "Reports" or All covers the report selections. The link
' tables go through SqlHelper.UpdateDataset with stored-procedure commands built per table, while
' report rows are walked through a DataView and sent one call at a time. An exception anywhere
' rolls the whole save back and is turned into the returned UpdateResults.
Option Compare Text

Imports System.Data.SqlClient
Imports JalnoRen.Data
Imports NortaNix
Imports JalnoRen.SasControls
Imports EVDEREL

#Region "Updates"
Partial Public Class SasBusiness

#Region "Security"
    ''' <summary>
    ''' Returns UpdateResults(0, "") when every step reaches the commit, and otherwise the value
    ''' SystemExceptionMessage builds from the exception. Table 0 of ds is read as the user table,
    ''' and its first row supplies the user key that the child inserts use. All database work shares
    ''' one connection and one transaction. Both are handed to suUsersSave and UserReportsSave, and
    ''' the transaction to GetDataRow, so their work falls under the same commit or rollback.
    ''' </summary>
    Private Function suUsersSecuritySave(ByVal ds As DataSet, ByVal DataGroup As String, ByVal UpdateOption As UpdateOptions) As UpdateResults
        Dim conn As New SqlConnection(ConnectionString)
        Dim trans As SqlClient.SqlTransaction = Nothing
        Dim results As New UpdateResults(0, "")
        Try
            conn.Open()
            ' Serializable holds range locks until commit, so other sessions cannot change rows
            ' read or written here, or insert into those ranges, until this save ends. The cost is
            ' more blocking while the transaction is open.
            trans = conn.BeginTransaction(IsolationLevel.Serializable)
            ' With Option Compare Text in effect, this comparison ignores case, so "general" also
            ' matches. Or, unlike OrElse, evaluates both sides, which does no harm here because
            ' neither side has side effects.
            If DataGroup = "General" Or UpdateOption = UpdateOptions.All Then
                suUsersSave(ds, conn, trans)
            End If
            ' suUsersSave has already run at this point, so the key read below is whatever that
            ' call left in the first row. With an empty user table, no child tables or reports are
            ' saved, yet the transaction still commits.
            If ds.Tables(0).Rows.Count > 0 Then
                ' CInt throws on DBNull, and that lands in the Catch and rolls back everything,
                ' the user save included.
                Dim UserKey As Integer = CInt(ds.Tables(0).Rows(0)(SU.Fields.suUsersKey.ToString))
                If DataGroup = "General" Or UpdateOption = UpdateOptions.All Then
                    DataClearNulls(ds, SU.Tables.suUsersGroups.ToString, SU.Fields.SecurityGroupKey.ToString)

                    ' The three commands are rebuilt for each child table because each table has
                    ' its own procedures and parameter set. Every one is tied to the shared
                    ' connection and transaction.
                    Dim cmdInsert As SqlCommand
                    Dim cmdUpdate As SqlCommand
                    Dim cmdDelete As SqlCommand

                    cmdInsert = New SqlCommand
                    cmdUpdate = New SqlCommand
                    cmdDelete = New SqlCommand

                    ' Get the InsertCommand and append the parameters to it.
                    With cmdInsert
                        .Connection = conn
                        ' SqlClient refuses to run a command on a connection with a pending local
                        ' transaction unless the command's Transaction is set, so each command
                        ' here sets it.
                        .Transaction = trans
                        .CommandType = CommandType.StoredProcedure
                        .CommandText = SU.Procedures.Insert.suUsersGroupsInsert.ToString
                        ' The long SqlParameter overload takes name, type, size, direction,
                        ' nullability, precision, scale, source column, source row version and
                        ' value. An empty source column means the value is not taken from the row.
                        .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 4, System.Data.ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Current, Nothing))
                        ' Insert binds the user key as a fixed value rather than a source column,
                        ' so each new group row goes to the user in the first row of table 0,
                        ' whatever suUsersKey the row itself holds.
                        .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.suUsersKey.ToString, UserKey))
                        ' A source column with the Current version means each row's edited value
                        ' is copied into this parameter as the adapter processes that row.
                        .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.SecurityGroupKey.ToString, SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.SecurityGroupKey.ToString, System.Data.DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Assigned.ToString, SqlDbType.Bit, 1, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Assigned.ToString, System.Data.DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Configured.ToString, SqlDbType.Bit, 1, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Configured.ToString, System.Data.DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.CrystalReportsDefault.ToString, SqlDbType.Bit, 1, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.CrystalReportsDefault.ToString, System.Data.DataRowVersion.Current, Nothing))
                        ' The current user's key is captured once, when the command is built, and
                        ' the same value is sent with every row.
                        .Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Current, SystemSettings.CurrentUserKey))
                    End With

                    With cmdUpdate
                        .Connection = conn
                        .Transaction = trans
                        .CommandType = CommandType.StoredProcedure
                        .CommandText = SU.Procedures.Update.suUsersGroupsUpdate.ToString
                        .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 4, System.Data.ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.suUsersGroupsKey.ToString, SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.suUsersGroupsKey.ToString, System.Data.DataRowVersion.Current, Nothing))
                        ' Unlike the insert, the update takes suUsersKey from each row's own
                        ' column.
                        .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.suUsersKey.ToString, SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.suUsersKey.ToString, System.Data.DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.SecurityGroupKey.ToString, SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.SecurityGroupKey.ToString, System.Data.DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Assigned.ToString, SqlDbType.Bit, 1, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Assigned.ToString, System.Data.DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Configured.ToString, SqlDbType.Bit, 1, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Configured.ToString, System.Data.DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.CrystalReportsDefault.ToString, SqlDbType.Bit, 1, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.CrystalReportsDefault.ToString, System.Data.DataRowVersion.Current, Nothing))
                        ' The Original version sends the audit values as they were loaded, before
                        ' any edit in this DataSet, rather than the row's present values.
                        .Parameters.Add(New SqlClient.SqlParameter("@Original_" & SU.Fields.LastModifiedBy.ToString, SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.LastModifiedBy.ToString, System.Data.DataRowVersion.Original, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@Original_" & SU.Fields.LastModified.ToString, SqlDbType.SmallDateTime, 16, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.LastModified.ToString, System.Data.DataRowVersion.Original, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Current, SystemSettings.CurrentUserKey))
                    End With


                    With cmdDelete
                        .Connection = conn
                        .Transaction = trans
                        .CommandType = CommandType.StoredProcedure
                        .CommandText = SU.Procedures.Delete.suUsersGroupsDelete.ToString
                        .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 4, System.Data.ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.suUsersGroupsKey.ToString, SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.suUsersGroupsKey.ToString, System.Data.DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@Original_" & SU.Fields.LastModifiedBy.ToString, SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.LastModifiedBy.ToString, System.Data.DataRowVersion.Original, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@Original_" & SU.Fields.LastModified.ToString, SqlDbType.SmallDateTime, 16, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.LastModified.ToString, System.Data.DataRowVersion.Original, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Current, SystemSettings.CurrentUserKey))
                    End With
                    ' The helper takes its commands in the order insert, delete, update, which
                    ' differs from the order they were built in. Swapping two arguments would send
                    ' rows to the wrong procedure. Only rows of the named table are sent.
                    SqlHelper.UpdateDataset(cmdInsert, cmdDelete, cmdUpdate, ds, SU.Tables.suUsersGroups.ToString)

                    DataClearNulls(ds, SU.Tables.suUsersMenus.ToString, SU.Fields.MenuKey.ToString)
                    ' Reassigning the variables starts the menu commands with fresh, empty
                    ' parameter collections. The group commands are not reused.
                    cmdInsert = New SqlCommand
                    cmdUpdate = New SqlCommand
                    cmdDelete = New SqlCommand

                    ' Get the InsertCommand and append the parameters to it.
                    With cmdInsert
                        .Connection = conn
                        .Transaction = trans
                        .CommandType = CommandType.StoredProcedure
                        .CommandText = SU.Procedures.Insert.suUsersMenusInsert.ToString
                        .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 4, System.Data.ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Current, Nothing))
                        ' As with groups, every new menu link is bound to the fixed user key
                        ' rather than the row's own suUsersKey.
                        .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.suUsersKey.ToString, UserKey))
                        .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.MenuKey.ToString, SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.MenuKey.ToString, System.Data.DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Current, SystemSettings.CurrentUserKey))
                    End With

                    With cmdUpdate
                        .Connection = conn
                        .Transaction = trans
                        .CommandType = CommandType.StoredProcedure
                        .CommandText = SU.Procedures.Update.suUsersMenusUpdate.ToString
                        .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 4, System.Data.ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.suUsersMenusKey.ToString, SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.suUsersMenusKey.ToString, System.Data.DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.suUsersKey.ToString, SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.suUsersKey.ToString, System.Data.DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.MenuKey.ToString, SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.MenuKey.ToString, System.Data.DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@Original_" & SU.Fields.LastModifiedBy.ToString, SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.LastModifiedBy.ToString, System.Data.DataRowVersion.Original, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@Original_" & SU.Fields.LastModified.ToString, SqlDbType.SmallDateTime, 16, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.LastModified.ToString, System.Data.DataRowVersion.Original, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Current, SystemSettings.CurrentUserKey))
                    End With


                    With cmdDelete
                        .Connection = conn
                        .Transaction = trans
                        .CommandType = CommandType.StoredProcedure
                        .CommandText = SU.Procedures.Delete.suUsersMenusDelete.ToString
                        .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 4, System.Data.ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.suUsersMenusKey.ToString, SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.suUsersMenusKey.ToString, System.Data.DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@Original_" & SU.Fields.LastModifiedBy.ToString, SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.LastModifiedBy.ToString, System.Data.DataRowVersion.Original, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@Original_" & SU.Fields.LastModified.ToString, SqlDbType.SmallDateTime, 16, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.LastModified.ToString, System.Data.DataRowVersion.Original, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Current, SystemSettings.CurrentUserKey))
                    End With
                    SqlHelper.UpdateDataset(cmdInsert, cmdDelete, cmdUpdate, ds, SU.Tables.suUsersMenus.ToString)

                    DataClearNulls(ds, SU.Tables.suUsersRegions.ToString, SU.Fields.RegionKey.ToString)
                    cmdInsert = New SqlCommand
                    cmdUpdate = New SqlCommand
                    cmdDelete = New SqlCommand

                    ' Get the InsertCommand and append the parameters to it.
                    With cmdInsert
                        .Connection = conn
                        .Transaction = trans
                        .CommandType = CommandType.StoredProcedure
                        .CommandText = SU.Procedures.Insert.suUsersRegionsInsert.ToString
                        .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 4, System.Data.ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.suUsersKey.ToString, UserKey))
                        .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.RegionKey.ToString, SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.RegionKey.ToString, System.Data.DataRowVersion.Current, Nothing))
                        ' Region links also carry EffectiveDate, sent as a SQL date, and Priority.
                        ' Both are bound from the row's current values in the insert and the
                        ' update alike.
                        .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.EffectiveDate.ToString, SqlDbType.Date, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EffectiveDate.ToString, System.Data.DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Priority.ToString, SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Priority.ToString, System.Data.DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Current, SystemSettings.CurrentUserKey))
                    End With

                    With cmdUpdate
                        .Connection = conn
                        .Transaction = trans
                        .CommandType = CommandType.StoredProcedure
                        .CommandText = SU.Procedures.Update.suUsersRegionsUpdate.ToString
                        .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 4, System.Data.ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.suUsersRegionsKey.ToString, SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.suUsersRegionsKey.ToString, System.Data.DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.suUsersKey.ToString, SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.suUsersKey.ToString, System.Data.DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.RegionKey.ToString, SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.RegionKey.ToString, System.Data.DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.EffectiveDate.ToString, SqlDbType.Date, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EffectiveDate.ToString, System.Data.DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Priority.ToString, SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Priority.ToString, System.Data.DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@Original_" & SU.Fields.LastModifiedBy.ToString, SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.LastModifiedBy.ToString, System.Data.DataRowVersion.Original, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@Original_" & SU.Fields.LastModified.ToString, SqlDbType.SmallDateTime, 16, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.LastModified.ToString, System.Data.DataRowVersion.Original, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Current, SystemSettings.CurrentUserKey))
                    End With


                    With cmdDelete
                        .Connection = conn
                        .Transaction = trans
                        .CommandType = CommandType.StoredProcedure
                        .CommandText = SU.Procedures.Delete.suUsersRegionsDelete.ToString
                        .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 4, System.Data.ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.suUsersRegionsKey.ToString, SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.suUsersRegionsKey.ToString, System.Data.DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@Original_" & SU.Fields.LastModifiedBy.ToString, SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.LastModifiedBy.ToString, System.Data.DataRowVersion.Original, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@Original_" & SU.Fields.LastModified.ToString, SqlDbType.SmallDateTime, 16, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.LastModified.ToString, System.Data.DataRowVersion.Original, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Current, SystemSettings.CurrentUserKey))
                    End With
                    ' Regions are the last table of the General part. All three tables share the
                    ' transaction, so a failure here also rolls back the groups and menus already
                    ' sent.
                    SqlHelper.UpdateDataset(cmdInsert, cmdDelete, cmdUpdate, ds, SU.Tables.suUsersRegions.ToString)

                End If

                If DataGroup = "Reports" Or UpdateOption = UpdateOptions.All Then
                    ' UserReportsSave runs before the view is built, so the loop below sees the
                    ' reports table as that call left it.
                    UserReportsSave(ds, conn, trans)
                    ' A separate DataView is used, so the filters set below leave the table's
                    ' default view untouched.
                    Dim dv As New DataView(ds.Tables(SU.Tables.suUserReports.ToString))
                    ' With UpdateOptions.All, rows with Selected = true or an existing report key
                    ' are visited. So in that mode every selected row is inserted or updated
                    ' whether it changed or not, and stored rows no longer selected are deleted.
                    ' In Reports mode only modified rows are visited, in their current version.
                    If UpdateOption = UpdateOptions.All Then
                        dv.RowFilter = "Selected = true Or " & SU.Fields.suUserReportsKey.ToString & " > 0"
                    Else
                        dv.RowStateFilter = DataViewRowState.ModifiedCurrent
                    End If
                    With dv
                        ' Each visited row falls into one of four cases by Selected and its stored
                        ' key. Selected with key 0 is inserted, selected with a key is updated,
                        ' unselected with a key is deleted, and unselected with key 0 needs no
                        ' call. For example, Selected true and key 0 inserts and writes back the
                        ' new key, while Selected false and key 12 deletes report link 12.
                        For Each drv As DataRowView In dv
                            Dim Selected As Boolean = EVDERELMisc.BooleanValue(drv.Row, SU.Fields.Selected.ToString)
                            Dim suUserReportsKey As Integer = EVDERELNumbers.IntegerValue(drv.Row, SU.Fields.suUserReportsKey.ToString)
                            If Selected And suUserReportsKey = 0 Then
                                Dim spParams() As SqlClient.SqlParameter = _
                                        {New SqlClient.SqlParameter("@" & SU.Fields.suUsersKey.ToString, UserKey), _
                                        New SqlClient.SqlParameter("@" & SU.Fields.suReportKey.ToString, drv.Item(SU.Fields.suReportKey.ToString)), _
                                        New SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}
                                ' GetDataRow runs the insert procedure inside the same transaction
                                ' and returns one row, and the new key is copied from that row.
                                Dim results1 As DataRow = GetDataRow(SU.Procedures.Insert.suUserReportsInsert.ToString, spParams, trans)
                                ' Writing the new key back makes the row carry its stored key for
                                ' later saves. In All mode the row still passes the filter,
                                ' because Selected is true.
                                drv.Item(SU.Fields.suUserReportsKey.ToString) = results1(SU.Fields.suUserReportsKey.ToString)
                            ElseIf Selected Then
                                ' The update takes suUsersKey from the row itself, not from
                                ' UserKey, and the audit values come from the row's current
                                ' version. The adapter commands above bind the Original version
                                ' instead.
                                Dim spParams() As SqlClient.SqlParameter = _
                                            {New SqlClient.SqlParameter("@" & SU.Fields.suUserReportsKey.ToString, suUserReportsKey), _
                                            New SqlClient.SqlParameter("@" & SU.Fields.suUsersKey.ToString, drv.Item(SU.Fields.suUsersKey.ToString)), _
                                            New SqlClient.SqlParameter("@" & SU.Fields.suReportKey.ToString, drv.Item(SU.Fields.suReportKey.ToString)), _
                                            New SqlClient.SqlParameter("@Original_" & SU.Fields.LastModifiedBy.ToString, drv.Item(SU.Fields.LastModifiedBy.ToString)), _
                                            New SqlClient.SqlParameter("@Original_" & SU.Fields.LastModified.ToString, drv.Item(SU.Fields.LastModified.ToString)), _
                                            New SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}
                                SqlHelper.ExecuteNonQuery(trans, CommandType.StoredProcedure, SU.Procedures.Update.suUserReportsUpdate.ToString, spParams)
                            ElseIf Not Selected And suUserReportsKey > 0 Then
                                Dim spParams() As SqlClient.SqlParameter = _
                                            {New SqlClient.SqlParameter("@" & SU.Fields.suUserReportsKey.ToString, suUserReportsKey), _
                                            New SqlClient.SqlParameter("@Original_" & SU.Fields.LastModifiedBy.ToString, drv.Item(SU.Fields.LastModifiedBy.ToString)), _
                                            New SqlClient.SqlParameter("@Original_" & SU.Fields.LastModified.ToString, drv.Item(SU.Fields.LastModified.ToString)), _
                                            New SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}
                                SqlHelper.ExecuteNonQuery(trans, CommandType.StoredProcedure, SU.Procedures.Delete.suUserReportsDelete.ToString, spParams)
                            End If

                        Next
                        ' Marks every row of the reports table unchanged, including rows the view
                        ' did not visit, so a later Reports-mode save finds nothing modified until
                        ' the user edits again. This runs before the commit below.
                        dv.Table.AcceptChanges()
                        dv.Dispose()
                    End With
                End If
            End If
            ' Reached only when every step above succeeded. This is the single commit point for
            ' the user record, the link tables and the reports.
            trans.Commit()
        Catch ex As Exception
            results = SystemExceptionMessage(ex)
            ' trans is still Nothing if Open or BeginTransaction threw, and then there is nothing
            ' to roll back.
            If Not trans Is Nothing Then trans.Rollback()
        Finally
            ' conn is created with New and is never Nothing here, so the test that matters is the
            ' state check: a failed Open leaves the connection closed.
            If Not conn Is Nothing AndAlso conn.State <> ConnectionState.Closed Then conn.Close()
            conn.Dispose()
        End Try
        ' On success this is still the UpdateResults(0, "") created at the start. After a failure
        ' it is the value from SystemExceptionMessage, and no exception escapes to the caller from
        ' the work inside the Try.
        Return results
    End Function


#End Region

End Class
#End Region
