' Writes the pending changes of a security-group DataSet to SQL Server through stored procedures,
' all inside one transaction supplied by the caller. Rows marked deleted in the security-groups
' and security-items tables are sent first, one call per row, and are then accepted so they drop
' out of the DataSet. The first table is then saved through commands bound to the group-items
' procedures. When the DataSet has more than one table, the security-items table and then the
' security-groups table follow in the same way. Every command shares cnMain, trans and the
' session's current user key, and the caller commits or rolls back.
Option Explicit On

Imports System
Imports System.Data
Imports System.DateTime
Imports System.Data.SqlClient
Imports JalnoRen.Data
Imports JalnoRen.Data.SqlHelper
Imports System.Math
Imports EVDEREL
Imports NortaNix
Imports NortaNix.SU
Imports NortaNix.SystemSettings
Imports NortaNix.Constants
Imports NortaNix.DataTables
Imports NortaNix.DataFields
Imports NortaNix.DataViews
Imports NortaNix.DataProcedures
Imports NortaNix.Enumerations
Imports NortaNix.EventLog
Imports NortaNix.WebMethods
Imports NortaNix.Reports
Imports NortaNix.Formulae
Imports NortaNix.Sections
Imports NortaNix.BarTenders
Imports NortaNix.ActionManager.ActionManager
Imports NortaNix.PriorityManager.PriorityManager
Imports ActiveReports
Imports FarPoint.Win.Spread.CellType

Partial Public Class Payroll
    Inherits SasBusiness

    ''' <summary>
    ''' Requires trans to have been begun on cnMain, because every command built here is given both
    ''' and SqlClient refuses to run a command whose transaction belongs to another connection. ds
    ''' must hold the tables named by Tables.IaSecurityGroups and Tables.IaSecurityItems, and its
    ''' first table must carry the group-items columns that the first set of commands binds to. The
    ''' method returns nothing; its effects are the database writes pending in trans and the rows it
    ''' accepts in ds.
    ''' </summary>
    Private Sub IaBedsSave(ByVal ds As System.Data.DataSet, ByVal trans As SqlTransaction, ByVal cnMain As SqlConnection)
        ' These three variables are reused for each table. They are configured for the group-items
        ' procedures first, then pointed at brand-new SqlCommand objects before the items and
        ' groups saves, so parameters never carry over from one table's commands to the next.
        Dim cmdDelete As New SqlCommand
        Dim cmdUpdate As New SqlCommand
        Dim cmdInsert As New SqlCommand

        ' Everything from the first delete call to the last save sits in this block, and any
        ' failure stops the remaining steps, so a failure while saving an early table leaves the
        ' later tables unsent.
        Try
            Dim spDeleteIaSecurityGroups() As SqlParameter
            ' A DataView with RowStateFilter Deleted shows only rows marked deleted, and its
            ' DataRowView reads their Original values, the only version a deleted row still holds.
            ' The empty filter and sort strings add no further restriction, so every deleted
            ' security group is visited.
            Dim dvDeleteIaSecurityGroups As New DataView(ds.Tables(Tables.IaSecurityGroups.ToString), "", "", DataViewRowState.Deleted)
            ' With no deleted groups the loop body never runs and no procedure is called.
            For Each drDeleteIaSecurityGroups As DataRowView In dvDeleteIaSecurityGroups
                ' ReDim with an upper bound of 3 gives a new four-element array, indexes 0 to 3,
                ' for each row, so each call gets its own parameter objects.
                ReDim spDeleteIaSecurityGroups(3)
                ' The key goes under its own field name while the last-maintenance pair goes under
                ' an Original_ prefix. These are the same names the groups delete command further
                ' down binds, so one procedure signature serves both paths.
                spDeleteIaSecurityGroups(0) = New SqlParameter("@" & Fields.SecurityGroupKey.ToString, drDeleteIaSecurityGroups(Fields.SecurityGroupKey.ToString))
                ' Because the view exposes the loaded version, a row whose LastMaintUserKey was,
                ' say, 7 when fetched sends 7 here even if that column was edited before the row
                ' was deleted.
                spDeleteIaSecurityGroups(1) = New SqlParameter("@Original_" & Fields.LastMaintUserKey.ToString, drDeleteIaSecurityGroups(Fields.LastMaintUserKey.ToString))
                spDeleteIaSecurityGroups(2) = New SqlParameter("@Original_" & Fields.LastMaintDate.ToString, drDeleteIaSecurityGroups(Fields.LastMaintDate.ToString))
                ' The user key is read from SystemSettings at the moment each parameter is
                ' created, so it reflects the session user at call time.
                spDeleteIaSecurityGroups(3) = New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)
                ' The procedure name is the text of a Procedures.Delete enumeration member, so
                ' that member's name must match the database procedure exactly. Each call runs in
                ' trans, and a failure on any row ends the loop by exception.
                SqlHelper.ExecuteNonQuery(trans, CommandType.StoredProcedure, Procedures.Delete.IaSecurityGroupsDelete.ToString, spDeleteIaSecurityGroups)
                ' AcceptChanges on a Deleted row removes it from its table, which keeps the
                ' adapter-based save of the groups table later in this method from seeing the row
                ' again. It acts on the DataSet immediately, before the caller commits, so after a
                ' rollback the DataSet no longer holds the row.
                drDeleteIaSecurityGroups.Row.AcceptChanges()
            Next

            ' Deleted security items get the same one-call-per-row treatment. Because both loops
            ' run before any UpdateDataset call, every group and item deletion is issued before
            ' any insert or update of the three tables.
            Dim spDeleteIaSecurityItems() As SqlParameter
            Dim dvDeleteIaSecurityItems As New DataView(ds.Tables(Tables.IaSecurityItems.ToString), "", "", DataViewRowState.Deleted)
            For Each drDeleteIaSecurityItems As DataRowView In dvDeleteIaSecurityItems
                ReDim spDeleteIaSecurityItems(3)
                ' Items are identified by SecurityItemKey, read from the deleted row's Original
                ' version as above.
                spDeleteIaSecurityItems(0) = New SqlParameter("@" & Fields.SecurityItemKey.ToString, drDeleteIaSecurityItems(Fields.SecurityItemKey.ToString))
                spDeleteIaSecurityItems(1) = New SqlParameter("@Original_" & Fields.LastMaintUserKey.ToString, drDeleteIaSecurityItems(Fields.LastMaintUserKey.ToString))
                spDeleteIaSecurityItems(2) = New SqlParameter("@Original_" & Fields.LastMaintDate.ToString, drDeleteIaSecurityItems(Fields.LastMaintDate.ToString))
                spDeleteIaSecurityItems(3) = New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)
                ' Uses the items delete procedure, with the same four-parameter shape as the group
                ' delete above.
                SqlHelper.ExecuteNonQuery(trans, CommandType.StoredProcedure, Procedures.Delete.IaSecurityItemsDelete.ToString, spDeleteIaSecurityItems)
                ' Accepting the row here removes it from the items table before the items save
                ' runs.
                drDeleteIaSecurityItems.Row.AcceptChanges()
            Next

            ' Commands for the group-items procedures, applied to whatever table is first in ds.
            ' Each data parameter names a SourceColumn and DataRowVersion.Current, so its value is
            ' filled from that column of each row being saved. The DataSet's column names must
            ' therefore equal the Fields enumeration text.
            With cmdInsert
                ' Connection and Transaction are both set because SqlClient requires a command on
                ' a connection with an open transaction to carry that transaction.
                .Connection = cnMain
                .Transaction = trans
                ' With CommandType.StoredProcedure the CommandText is only the procedure name, and
                ' SqlClient passes parameters by name. The order of this list therefore does not
                ' have to match the procedure's declaration, but each name must.
                .CommandType = CommandType.StoredProcedure
                .CommandText = Procedures.Insert.IaSecurityGroupItemsInsert.ToString
                ' @RETURN_VALUE receives the procedure's return code; with an empty source column
                ' it is never copied into a row.
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                ' Constructor arguments are name, SQL type, size, direction, nullable flag,
                ' precision, scale, source column, source version and value. Precision and scale
                ' are 0 and the value is Nothing, so the value comes from the row at save time.
                ' The insert sends no SecurityGroupItemKey, so a new row's key is not supplied
                ' from the DataSet.
                .Parameters.Add(New SqlParameter("@" & Fields.UserGroupKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.UserGroupKey.ToString, DataRowVersion.Current, Nothing))
                ' For VarChar and Char input parameters the size caps the length sent. For
                ' example, a five-character NotifyKey against a size of 4 reaches the procedure as
                ' its first four characters.
                .Parameters.Add(New SqlParameter("@" & Fields.NotifyKey.ToString, SqlDbType.VarChar, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.NotifyKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.OneTimeAlertMessage.ToString, SqlDbType.VarChar, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.OneTimeAlertMessage.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.RecurrenceTypeCode.ToString, SqlDbType.Char, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.RecurrenceTypeCode.ToString, DataRowVersion.Current, Nothing))
                ' TinyInt accepts 0 to 255, so a RecurrenceInterval of 255 passes while 256 fails
                ' when the command runs, and the error leaves this method through the rethrow.
                .Parameters.Add(New SqlParameter("@" & Fields.RecurrenceInterval.ToString, SqlDbType.TinyInt, 3, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.RecurrenceInterval.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.WeekdaySun.ToString, SqlDbType.TinyInt, 3, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.WeekdaySun.ToString, DataRowVersion.Current, Nothing))
                ' SmallInt holds -32768 to 32767, and Day values outside that range fail the same
                ' way.
                .Parameters.Add(New SqlParameter("@" & Fields.Day.ToString, SqlDbType.SmallInt, 5, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.Day.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.Month.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.Month.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.Year.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.Year.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.QuickLinkKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.QuickLinkKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.EmployeeNotifyKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.EmployeeNotifyKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.PaCodeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.PaCodeKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.PaGovtCodeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.PaGovtCodeKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.PaLeaveDayRules.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.PaLeaveDayRules.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.PaDayTypeGroups.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.PaDayTypeGroups.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.PaShiftKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.PaShiftKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.ApplicationViewName.ToString, SqlDbType.VarChar, 12, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.ApplicationViewName.ToString, DataRowVersion.Current, Nothing))
                ' This parameter has no source column and a fixed value, so the adapter leaves it
                ' untouched for every row. If CurrentUserKey is 12 when the command is built,
                ' every row saved through it is sent 12.
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

            ' The update command identifies the row by SecurityGroupItemKey, repeats the insert's
            ' data columns, and adds the two Original_ last-maintenance values before the user
            ' key.
            With cmdUpdate
                .Connection = cnMain
                .Transaction = trans
                .CommandType = CommandType.StoredProcedure
                .CommandText = Procedures.Update.IaSecurityGroupItemsUpdate.ToString
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                ' The key is bound at the Current version, so an edit to the key column itself
                ' would send the edited value, not the one the row was loaded with.
                .Parameters.Add(New SqlParameter("@" & Fields.SecurityGroupItemKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.SecurityGroupItemKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.UserGroupKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.UserGroupKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.NotifyKey.ToString, SqlDbType.VarChar, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.NotifyKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.OneTimeAlertMessage.ToString, SqlDbType.VarChar, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.OneTimeAlertMessage.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.RecurrenceTypeCode.ToString, SqlDbType.Char, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.RecurrenceTypeCode.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.RecurrenceInterval.ToString, SqlDbType.TinyInt, 3, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.RecurrenceInterval.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.WeekdaySun.ToString, SqlDbType.TinyInt, 3, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.WeekdaySun.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.Day.ToString, SqlDbType.SmallInt, 5, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.Day.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.Month.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.Month.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.Year.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.Year.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.QuickLinkKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.QuickLinkKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.EmployeeNotifyKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.EmployeeNotifyKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.PaCodeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.PaCodeKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.PaGovtCodeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.PaGovtCodeKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.PaLeaveDayRules.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.PaLeaveDayRules.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.PaDayTypeGroups.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.PaDayTypeGroups.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.PaShiftKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.PaShiftKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.ApplicationViewName.ToString, SqlDbType.VarChar, 12, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.ApplicationViewName.ToString, DataRowVersion.Current, Nothing))
                ' These two are bound at DataRowVersion.Original, so they carry the
                ' last-maintenance user and date as loaded, while the data columns above carry the
                ' edited values.
                .Parameters.Add(New SqlParameter("@Original_" & Fields.LastMaintUserKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.LastMaintUserKey.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & Fields.LastMaintDate.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.LastMaintDate.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

            ' Group-items rows are not covered by the manual delete loops, so within this method
            ' their deletions reach the database only through this command, using the key and the
            ' loaded last-maintenance pair.
            With cmdDelete
                .Connection = cnMain
                .Transaction = trans
                .CommandType = CommandType.StoredProcedure
                .CommandText = Procedures.Delete.IaSecurityGroupItemsDelete.ToString
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.SecurityGroupItemKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.SecurityGroupItemKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & Fields.LastMaintUserKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.LastMaintUserKey.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & Fields.LastMaintDate.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.LastMaintDate.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

            ' The first save names its table from ds.Tables(0) rather than from the Tables
            ' enumeration, so the table at position 0 must be the group-items table. The helper
            ' takes the commands in insert, delete, update order, unlike the order they were
            ' built. For tables ordered group items, items, groups, the saves run in that same
            ' order, so each table is written after the one whose key it carries.
            SqlHelper.UpdateDataset(cmdInsert, cmdDelete, cmdUpdate, ds, ds.Tables(0).TableName)

            ' A count above one runs the items and groups saves. The check counts tables and does
            ' not look them up by name, so those saves rely on the named tables being present.
            If ds.Tables.Count > 1 Then
                ' New command objects start with empty parameter collections for the items
                ' procedures; the group-items commands are simply no longer referenced.
                cmdInsert = New SqlCommand
                cmdUpdate = New SqlCommand
                cmdDelete = New SqlCommand

                ' The items insert sends SecurityGroupItemKey, tying each new item to a
                ' group-items row, and sends no SecurityItemKey for a new item. Because table 0 is
                ' saved first, group-items rows written by that save precede the items that point
                ' at them.
                With cmdInsert
                    .Connection = cnMain
                    .Transaction = trans
                    .CommandType = CommandType.StoredProcedure
                    .CommandText = Procedures.Insert.IaSecurityItemsInsert.ToString
                    .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & Fields.SecurityGroupItemKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.SecurityGroupItemKey.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & Fields.ApplicationActionName.ToString, SqlDbType.VarChar, 2, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.ApplicationActionName.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & Fields.ScreenId.ToString, SqlDbType.VarChar, 3, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.ScreenId.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & Fields.Enabled.ToString, SqlDbType.Decimal, 5, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.Enabled.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
                End With

                ' The items update identifies the row by SecurityItemKey and also sends
                ' SecurityGroupItemKey, so a changed link to a group-items row is passed along
                ' with the other columns.
                With cmdUpdate
                    .Connection = cnMain
                    .Transaction = trans
                    .CommandType = CommandType.StoredProcedure
                    .CommandText = Procedures.Update.IaSecurityItemsUpdate.ToString
                    .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & Fields.SecurityItemKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.SecurityItemKey.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & Fields.SecurityGroupItemKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.SecurityGroupItemKey.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & Fields.ApplicationActionName.ToString, SqlDbType.VarChar, 2, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.ApplicationActionName.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & Fields.ScreenId.ToString, SqlDbType.VarChar, 3, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.ScreenId.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & Fields.Enabled.ToString, SqlDbType.Decimal, 5, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.Enabled.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@Original_" & Fields.LastMaintUserKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.LastMaintUserKey.ToString, DataRowVersion.Original, Nothing))
                    .Parameters.Add(New SqlParameter("@Original_" & Fields.LastMaintDate.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.LastMaintDate.ToString, DataRowVersion.Original, Nothing))
                    .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
                End With

                With cmdDelete
                    .Connection = cnMain
                    .Transaction = trans
                    .CommandType = CommandType.StoredProcedure
                    .CommandText = Procedures.Delete.IaSecurityItemsDelete.ToString
                    .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & Fields.SecurityItemKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.SecurityItemKey.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@Original_" & Fields.LastMaintUserKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.LastMaintUserKey.ToString, DataRowVersion.Original, Nothing))
                    .Parameters.Add(New SqlParameter("@Original_" & Fields.LastMaintDate.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.LastMaintDate.ToString, DataRowVersion.Original, Nothing))
                    .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
                End With

                ' Unlike the first save, this one looks the table up by its enumeration name, so
                ' ds must contain a table named exactly Tables.IaSecurityItems.ToString.
                SqlHelper.UpdateDataset(cmdInsert, cmdDelete, cmdUpdate, ds, Tables.IaSecurityItems.ToString)

                ' A second set of fresh commands is created for the groups procedures, again
                ' starting with empty parameter collections.
                cmdInsert = New SqlCommand
                cmdUpdate = New SqlCommand
                cmdDelete = New SqlCommand

                ' The groups insert carries SecurityItemKey, the link to the items saved by the
                ' previous call, followed by the group code, its description and the permission
                ' columns. No SecurityGroupKey is sent for a new group.
                With cmdInsert
                    .Connection = cnMain
                    .Transaction = trans
                    .CommandType = CommandType.StoredProcedure
                    .CommandText = Procedures.Insert.IaSecurityGroupsInsert.ToString
                    .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & Fields.SecurityItemKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.SecurityItemKey.ToString, DataRowVersion.Current, Nothing))
                    ' SecurityGroup and SecurityGroupDescription are VarChar with sizes 4 and 5,
                    ' so they are subject to the same length cap as the other string parameters.
                    .Parameters.Add(New SqlParameter("@" & Fields.SecurityGroup.ToString, SqlDbType.VarChar, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.SecurityGroup.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & Fields.SecurityGroupDescription.ToString, SqlDbType.VarChar, 5, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.SecurityGroupDescription.ToString, DataRowVersion.Current, Nothing))
                    ' Each Bit parameter takes a Boolean column: True goes as 1, False as 0, and
                    ' DBNull as SQL NULL.
                    .Parameters.Add(New SqlParameter("@" & Fields.AllowTimeclockCorrections.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.AllowTimeclockCorrections.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & Fields.LimitOverrideEmployees.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.LimitOverrideEmployees.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & Fields.AddEmployee.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.AddEmployee.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & Fields.DeleteEmployee.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.DeleteEmployee.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & Fields.ReactivateEmployee.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.ReactivateEmployee.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & Fields.AllowSalaryChanges.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.AllowSalaryChanges.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & Fields.AllowBillRateChanges.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.AllowBillRateChanges.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & Fields.AllowDutyChanges.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.AllowDutyChanges.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & Fields.AllowLeaveChanges.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.AllowLeaveChanges.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & Fields.AllowPerdiemChanges.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.AllowPerdiemChanges.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & Fields.AllowOvertimeChanges.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.AllowOvertimeChanges.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & Fields.AllowProgramCodeChanges.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.AllowProgramCodeChanges.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & Fields.AllowProjectCodeChanges.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.AllowProjectCodeChanges.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & Fields.AllowCurrentOnly.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.AllowCurrentOnly.ToString, DataRowVersion.Current, Nothing))
                    ' Department is TinyInt like RecurrenceInterval, so only 0 to 255 is accepted.
                    .Parameters.Add(New SqlParameter("@" & Fields.Department.ToString, SqlDbType.TinyInt, 3, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.Department.ToString, DataRowVersion.Current, Nothing))
                    ' Status is Char with size 1, a fixed-length single character, so any longer
                    ' value is cut to its first character.
                    .Parameters.Add(New SqlParameter("@" & Fields.Status.ToString, SqlDbType.Char, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.Status.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & Fields.PaAllowPayWeek.ToString, SqlDbType.VarChar, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.PaAllowPayWeek.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & Fields.TimekeepingAllowEditTimeclock.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.TimekeepingAllowEditTimeclock.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & Fields.TimekeepingAllowEditPayroll.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.TimekeepingAllowEditPayroll.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & Fields.AllowUnapprovals.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.AllowUnapprovals.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & Fields.AllowBatchApproval.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.AllowBatchApproval.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & Fields.RequireUnsubmitReviewComments.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.RequireUnsubmitReviewComments.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & Fields.RequireUnsubmitApprovalComments.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.RequireUnsubmitApprovalComments.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & Fields.RequireCommitApprovalComments.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.RequireCommitApprovalComments.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & Fields.RequirePurgeApprovalComments.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.RequirePurgeApprovalComments.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & Fields.RequireSubmitReviewComments.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.RequireSubmitReviewComments.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & Fields.RequireApprovalComments.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.RequireApprovalComments.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & Fields.CanApprovePastPayPeriod.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.CanApprovePastPayPeriod.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
                End With

                ' The groups update is the insert list with SecurityGroupKey in front to pick the
                ' row and the Original_ pair before the user key. Because binding is by name,
                ' adding a column here needs a matching parameter name in the procedure, not a
                ' matching position.
                With cmdUpdate
                    .Connection = cnMain
                    .Transaction = trans
                    .CommandType = CommandType.StoredProcedure
                    .CommandText = Procedures.Update.IaSecurityGroupsUpdate.ToString
                    .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                    ' SecurityGroupKey and SecurityItemKey are both Current-version values, so the
                    ' update sends the row's present link to its security item.
                    .Parameters.Add(New SqlParameter("@" & Fields.SecurityGroupKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.SecurityGroupKey.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & Fields.SecurityItemKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.SecurityItemKey.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & Fields.SecurityGroup.ToString, SqlDbType.VarChar, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.SecurityGroup.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & Fields.SecurityGroupDescription.ToString, SqlDbType.VarChar, 5, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.SecurityGroupDescription.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & Fields.AllowTimeclockCorrections.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.AllowTimeclockCorrections.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & Fields.LimitOverrideEmployees.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.LimitOverrideEmployees.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & Fields.AddEmployee.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.AddEmployee.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & Fields.DeleteEmployee.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.DeleteEmployee.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & Fields.ReactivateEmployee.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.ReactivateEmployee.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & Fields.AllowSalaryChanges.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.AllowSalaryChanges.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & Fields.AllowBillRateChanges.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.AllowBillRateChanges.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & Fields.AllowDutyChanges.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.AllowDutyChanges.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & Fields.AllowLeaveChanges.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.AllowLeaveChanges.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & Fields.AllowPerdiemChanges.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.AllowPerdiemChanges.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & Fields.AllowOvertimeChanges.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.AllowOvertimeChanges.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & Fields.AllowProgramCodeChanges.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.AllowProgramCodeChanges.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & Fields.AllowProjectCodeChanges.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.AllowProjectCodeChanges.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & Fields.AllowCurrentOnly.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.AllowCurrentOnly.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & Fields.Department.ToString, SqlDbType.TinyInt, 3, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.Department.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & Fields.Status.ToString, SqlDbType.Char, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.Status.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & Fields.PaAllowPayWeek.ToString, SqlDbType.VarChar, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.PaAllowPayWeek.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & Fields.TimekeepingAllowEditTimeclock.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.TimekeepingAllowEditTimeclock.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & Fields.TimekeepingAllowEditPayroll.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.TimekeepingAllowEditPayroll.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & Fields.AllowUnapprovals.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.AllowUnapprovals.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & Fields.AllowBatchApproval.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.AllowBatchApproval.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & Fields.RequireUnsubmitReviewComments.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.RequireUnsubmitReviewComments.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & Fields.RequireUnsubmitApprovalComments.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.RequireUnsubmitApprovalComments.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & Fields.RequireCommitApprovalComments.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.RequireCommitApprovalComments.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & Fields.RequirePurgeApprovalComments.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.RequirePurgeApprovalComments.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & Fields.RequireSubmitReviewComments.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.RequireSubmitReviewComments.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & Fields.RequireApprovalComments.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.RequireApprovalComments.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & Fields.CanApprovePastPayPeriod.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.CanApprovePastPayPeriod.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@Original_" & Fields.LastMaintUserKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.LastMaintUserKey.ToString, DataRowVersion.Original, Nothing))
                    .Parameters.Add(New SqlParameter("@Original_" & Fields.LastMaintDate.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.LastMaintDate.ToString, DataRowVersion.Original, Nothing))
                    .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
                End With

                ' Built with the same key, Original_ pair and user key that the manual delete at
                ' the top passes to this procedure, plus @RETURN_VALUE.
                With cmdDelete
                    .Connection = cnMain
                    .Transaction = trans
                    .CommandType = CommandType.StoredProcedure
                    .CommandText = Procedures.Delete.IaSecurityGroupsDelete.ToString
                    .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & Fields.SecurityGroupKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.SecurityGroupKey.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@Original_" & Fields.LastMaintUserKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.LastMaintUserKey.ToString, DataRowVersion.Original, Nothing))
                    .Parameters.Add(New SqlParameter("@Original_" & Fields.LastMaintDate.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.LastMaintDate.ToString, DataRowVersion.Original, Nothing))
                    .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
                End With

                ' The groups save comes last, after the items its SecurityItemKey refers to. Once
                ' it returns, every write this method makes has been issued in trans and awaits
                ' the caller's commit.
                SqlHelper.UpdateDataset(cmdInsert, cmdDelete, cmdUpdate, ds, Tables.IaSecurityGroups.ToString)

            End If

        Catch ex As Exception
            ' A bare Throw rethrows the same exception with its original stack trace. Nothing is
            ' rolled back or cleaned up here, so rollback rests with the caller that owns trans.
            Throw
        End Try

    End Sub

End Class
