' Builds the insert, update and delete stored-procedure commands for task time rows on the
' business object. Each parameter names a data column and a row version, so the commands can be
' handed to a data adapter that copies values from each DataRow it saves. All three commands share
' the caller's connection and transaction, so rows saved in one pass commit or roll back together.
' Option Compare Text makes string comparisons in this file case-insensitive.
Option Compare Text

Imports JalnoRen.Interfaces
Imports NortaNix
Imports SasBaseClasses

Partial Public Class SasBusiness
    Implements IBusiness
    Implements IDisposable

#Region "Protected methods"
    ''' <summary>
    ''' Replaces whatever the three ByRef arguments held with new, fully built commands, so the
    ''' caller gets them back through its own variables. trans must be Nothing or a transaction
    ''' begun on cnMain for the commands to run. Parameter names come from "@" plus an SU.Fields
    ''' member name, so each stored procedure must declare parameters with exactly those names, and
    ''' the data table must have columns with the same names for the source-column mapping to find
    ''' values.
    ''' </summary>
    Protected Sub CheckCommands(ByRef comInsert As SqlClient.SqlCommand, _
                          ByRef comUpdate As SqlClient.SqlCommand, _
                          ByRef comDelete As SqlClient.SqlCommand, _
                          ByVal trans As SqlClient.SqlTransaction, _
                          ByVal cnMain As SqlClient.SqlConnection)


        ' New objects are made on every call, so parameters from an earlier call are never added
        ' twice to the same collection.
        comInsert = New SqlClient.SqlCommand
        comUpdate = New SqlClient.SqlCommand
        comDelete = New SqlClient.SqlCommand

        ' Insert parameters all read DataRowVersion.Current, since a newly added row has no
        ' original version to read.
        With comInsert
            .Connection = cnMain
            .Transaction = trans
            .CommandType = CommandType.StoredProcedure
            ' The procedure name is the text of an enum member, so renaming that member renames
            ' the procedure that is called.
            .CommandText = SU.Procedures.Insert.TaskTime.ToString
            ' An empty source column with a ReturnValue direction means the adapter never fills
            ' this parameter from the row; after execution it holds the procedure's RETURN value.
            .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
            ' The insert passes key and UserKey from the row, while the update and delete commands
            ' identify the row through OriginalKey instead.
            .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.key.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, SU.Fields.key.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.UserKey.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, SU.Fields.UserKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.CompanyKey.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, SU.Fields.CompanyKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.CreatedKey.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, SU.Fields.CreatedKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.CreateDateTime.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, SU.Fields.CreateDateTime.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.TaskName.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, SU.Fields.TaskName.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Description.ToString, SqlDbType.VarChar, 1000, ParameterDirection.Input, False, 0, 0, SU.Fields.Description.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.KeyName.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, SU.Fields.KeyName.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Cost.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.Cost.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.StartDate.ToString, SqlDbType.Date, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, SU.Fields.StartDate.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.FinishDate.ToString, SqlDbType.Date, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, SU.Fields.FinishDate.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.CompletedDate.ToString, SqlDbType.Date, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, SU.Fields.CompletedDate.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.IsComplete.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, SU.Fields.IsComplete.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.SpentDate.ToString, SqlDbType.SmallInt, 5, ParameterDirection.Input, False, 0, 0, SU.Fields.SpentDate.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.SpentBy.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, SU.Fields.SpentBy.ToString, DataRowVersion.Current, Nothing))
            ' This value is fixed when the command is built, not read from the row, so it reflects
            ' the user at build time. If CurrentUserKey changes later, these commands keep sending
            ' the old key until CheckCommands runs again.
            .Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
        End With

        ' The update sends the edited (Current) values for the row's fields together with a few
        ' Original-version values, so the procedure can see both the new data and the row as it
        ' was loaded.
        With comUpdate
            .Connection = cnMain
            .Transaction = trans
            .CommandType = CommandType.StoredProcedure
            .CommandText = SU.Procedures.Update.TaskTime.ToString()
            .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
            ' Unlike the insert, the update takes OriginalKey and ObjectID from the row's current
            ' values and sends no key or UserKey parameter.
            .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.OriginalKey.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, SU.Fields.OriginalKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.CompanyKey.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, SU.Fields.CompanyKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.CreatedKey.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, SU.Fields.CreatedKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.CreateDateTime.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, SU.Fields.CreateDateTime.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.ObjectID.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, SU.Fields.ObjectID.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.TaskName.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, SU.Fields.TaskName.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Description.ToString, SqlDbType.VarChar, 1000, ParameterDirection.Input, False, 0, 0, SU.Fields.Description.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.KeyName.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, SU.Fields.KeyName.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Cost.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.Cost.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.StartDate.ToString, SqlDbType.Date, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, SU.Fields.StartDate.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.FinishDate.ToString, SqlDbType.Date, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, SU.Fields.FinishDate.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.CompletedDate.ToString, SqlDbType.Date, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, SU.Fields.CompletedDate.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.IsComplete.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, SU.Fields.IsComplete.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.SpentDate.ToString, SqlDbType.SmallInt, 5, ParameterDirection.Input, False, 0, 0, SU.Fields.SpentDate.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.SpentBy.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, SU.Fields.SpentBy.ToString, DataRowVersion.Current, Nothing))
            ' DataRowVersion.Original gives the value as loaded or as last accepted, before the
            ' pending edit. For example, if TimeKey was 7 and the user changed it to 9, this
            ' parameter sends 7, so the procedure can still match the stored row.
            .Parameters.Add(New SqlClient.SqlParameter("@Original_" & SU.Fields.TimeKey.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, SU.Fields.TimeKey.ToString, DataRowVersion.Original, Nothing))
            ' SpentOn is sent only as its original value, so an edit to SpentOn is not passed to
            ' the update procedure through any parameter.
            .Parameters.Add(New SqlClient.SqlParameter("@Original_" & SU.Fields.SpentOn.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, 0, 0, SU.Fields.SpentOn.ToString, DataRowVersion.Original, Nothing))
            ' Stamped with the current user in the same way as the insert.
            .Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
        End With

        ' The delete only needs enough values to find the row, so it carries no data fields.
        With comDelete
            .Connection = cnMain
            .Transaction = trans
            .CommandType = CommandType.StoredProcedure
            .CommandText = SU.Procedures.Delete.TaskTime.ToString()
            .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
            ' OriginalKey is read from the Current version even on a deleted row. The adapter
            ' reads this while executing the delete, so the column must still be readable at that
            ' point.
            .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.OriginalKey.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, SU.Fields.OriginalKey.ToString, DataRowVersion.Current, Nothing))
            ' For a deleted row only the Original version exists, which is why the row-matching
            ' values use DataRowVersion.Original.
            .Parameters.Add(New SqlClient.SqlParameter("@Original_" & SU.Fields.TimeKey.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, SU.Fields.TimeKey.ToString, DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlClient.SqlParameter("@Original_" & SU.Fields.SpentOn.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, 0, 0, SU.Fields.SpentOn.ToString, DataRowVersion.Original, Nothing))
            ' As in the other commands, the user key comes from SystemSettings when the command is
            ' built, not from the deleted row.
            .Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
        End With


    End Sub
#End Region

End Class
