' Saves the user rows held in a DataSet's first table through stored procedures, and optionally
' the user's reports, inside a single database transaction. suUserOptionsSave opens the connection
' and a serializable transaction, calls suUsersSave, then calls UserReportsSave only when table 0
' has rows and SaveUserTableOnly is False, and commits. suUsersSave fills defaults on newly added
' rows, passes the table to DataZeroNulls, builds insert, update and delete commands whose
' parameters are bound to table columns by name, and hands all three to UpdateDataset. Every
' command is enlisted in the caller's connection and transaction, so the users and reports writes
' commit together or are rolled back together. On failure the function returns the result built by
' SystemExceptionMessage rather than throwing.
Imports JalnoRen.Data.SqlHelper

Partial Public Class SasBusiness
    Implements JalnoRen.Interfaces.IBusiness

    ''' <summary>
    ''' Writes the changed rows of ds.Tables(0) through the three stored-procedure commands built
    ''' below. It neither opens nor closes the connection and neither commits nor rolls back; the
    ''' caller owns cnMain and trans and must have opened both before calling, as suUserOptionsSave
    ''' does.
    ''' </summary>
    Private Sub suUsersSave(ByVal ds As DataSet, _
                            ByVal cnMain As SqlClient.SqlConnection, ByVal trans As SqlClient.SqlTransaction)

        Try
            ' Only rows in the Added state are touched here. Modified, Deleted and Unchanged rows
            ' keep their values, so these defaults never overwrite data on existing users.
            For Each oRow As DataRow In ds.Tables(0).Rows
                If oRow.RowState = DataRowState.Added Then
                    ' A default is applied only when the column holds DBNull. For example, a new
                    ' row with UserGroups DBNull is sent as 1, while a new row whose UserGroups is
                    ' already 3 keeps 3.
                    If oRow(NortaNix.SU.Fields.UserGroups.ToString) Is DBNull.Value Then
                        oRow(NortaNix.SU.Fields.UserGroups.ToString) = 1
                    End If
                    If oRow(NortaNix.SU.Fields.ExpandGroups.ToString) Is DBNull.Value Then
                        oRow(NortaNix.SU.Fields.ExpandGroups.ToString) = True
                    End If
                    If oRow(NortaNix.SU.Fields.ExpandOnLogin.ToString) Is DBNull.Value Then
                        oRow(NortaNix.SU.Fields.ExpandOnLogin.ToString) = True
                    End If
                    ' DateCreated is overwritten on every added row, even when the row already
                    ' carries a value, and it uses the local clock of the machine running this
                    ' code rather than the database server's clock.
                    oRow(NortaNix.SU.Fields.DateCreated.ToString) = Date.Now
                End If
            Next

            ' Runs after the default loop, so on added rows the three defaulted columns already
            ' hold values by the time the table reaches DataZeroNulls.
            DataZeroNulls(ds.Tables(0))

            Dim cmd As SqlClient.SqlCommand
            Dim param As SqlClient.SqlParameter

            ' Three separate command objects are built because UpdateDataset takes one per kind of
            ' change. Each is given the same connection and transaction, which keeps every row
            ' write inside the caller's single transaction.
            Dim cmdInsert As New SqlClient.SqlCommand()
            Dim cmdUpdate As New SqlClient.SqlCommand()
            Dim cmdDelete As New SqlClient.SqlCommand()

            '###############################
            '# INSERT
            '###############################
            cmd = cmdInsert
            With cmd
                .Connection = cnMain
                .Transaction = trans

                ' CommandType.StoredProcedure makes CommandText the name of a procedure rather
                ' than SQL text. The name is the ToString text of the NortaNix.SU.Procedures
                ' member, so renaming that member also changes which procedure is called.
                .CommandType = CommandType.StoredProcedure
                .CommandText = NortaNix.SU.Procedures.Insert.Users.ToString()

                ' @ReturnValue Int
                param = New SqlClient.SqlParameter("@RETURN_VALUE", _
                               SqlDbType.Int, _
                               COMMON_TASK_LIMIT, _
                               ParameterDirection.ReturnValue, _
                               False, 0, 0, "", _
                               DataRowVersion.Current, _
                               Nothing)
                ' A ReturnValue parameter receives the procedure's integer return code. Its source
                ' column is empty, so it is bound to no DataRow column and no row value is read
                ' from it or written to it here.
                .Parameters.Add(param)

                ' @UserKey Int
                param = New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.UserKey.ToString, _
                               SqlDbType.Int, _
                               COMMON_TASK_LIMIT, _
                               ParameterDirection.Input, _
                               False, 0, 0, NortaNix.SU.Fields.UserKey.ToString, _
                               DataRowVersion.Current, _
                               Nothing)
                ' Each column parameter uses one field name twice: once with "@" prefixed as the
                ' procedure parameter name and once as the SourceColumn. If the field text is
                ' UserKey, parameter @UserKey is bound to column UserKey. Renaming a field
                ' therefore has to match both the table column and the procedure argument. UserKey
                ' is an input on insert, so the row's own value is sent and nothing comes back
                ' through this parameter.
                .Parameters.Add(param)

                ' @UserID Int
                param = New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.UserID.ToString, _
                               SqlDbType.Int, _
                               COMMON_TASK_LIMIT, _
                               ParameterDirection.Input, _
                               False, 0, 0, NortaNix.SU.Fields.UserID.ToString, _
                               DataRowVersion.Current, _
                               Nothing)
                .Parameters.Add(param)

                ' @DisplayName VarChar
                param = New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.DisplayName.ToString, _
                               SqlDbType.VarChar, _
                               COMMON_TASK_LIMIT, _
                               ParameterDirection.Input, _
                               False, 0, 0, NortaNix.SU.Fields.DisplayName.ToString, _
                               DataRowVersion.Current, _
                               Nothing)
                ' DataRowVersion.Current makes the parameter take the row's edited value rather
                ' than the value it had when loaded.
                .Parameters.Add(param)

                ' @EmployeeID VarChar(40)
                param = New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.EmployeeID.ToString, _
                               SqlDbType.VarChar, _
                               40, _
                               ParameterDirection.Input, _
                               False, 0, 0, NortaNix.SU.Fields.EmployeeID.ToString, _
                               DataRowVersion.Current, _
                               Nothing)
                ' For variable-length types SqlParameter sends at most Size characters, so an
                ' EmployeeID longer than 40 characters is cut to 40 before it reaches the
                ' procedure.
                .Parameters.Add(param)

                ' @DomainLogin VarChar(20)
                param = New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.DomainLogin.ToString, _
                               SqlDbType.VarChar, _
                               20, _
                               ParameterDirection.Input, _
                               False, 0, 0, NortaNix.SU.Fields.DomainLogin.ToString, _
                               DataRowVersion.Current, _
                               Nothing)
                ' Only the insert command carries DomainLogin; the update command binds AD_UserID
                ' in its place and has no DomainLogin parameter.
                .Parameters.Add(param)

                ' @DateCreated Date
                param = New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.DateCreated.ToString, _
                               SqlDbType.Date, _
                               COMMON_TASK_LIMIT, _
                               ParameterDirection.Input, _
                               False, 0, 0, NortaNix.SU.Fields.DateCreated.ToString, _
                               DataRowVersion.Current, _
                               Nothing)
                ' SqlDbType.Date holds only a calendar date, so the time part of the Date.Now
                ' value stamped on added rows is not sent.
                .Parameters.Add(param)

                ' @Active Bit
                param = New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.Active.ToString, _
                               SqlDbType.Bit, _
                               1, _
                               ParameterDirection.Input, _
                               False, 0, 0, NortaNix.SU.Fields.Active.ToString, _
                               DataRowVersion.Current, _
                               Nothing)
                ' Bit parameters take the row's Boolean columns; ExpandGroups and ExpandOnLogin
                ' below receive the True defaults set on added rows when those columns were
                ' DBNull.
                .Parameters.Add(param)

                ' @ContactsLocked Bit
                param = New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.ContactsLocked.ToString, _
                               SqlDbType.Bit, _
                               1, _
                               ParameterDirection.Input, _
                               False, 0, 0, NortaNix.SU.Fields.ContactsLocked.ToString, _
                               DataRowVersion.Current, _
                               Nothing)
                .Parameters.Add(param)

                ' @ShowCosts Bit
                param = New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.ShowCosts.ToString, _
                               SqlDbType.Bit, _
                               1, _
                               ParameterDirection.Input, _
                               False, 0, 0, NortaNix.SU.Fields.ShowCosts.ToString, _
                               DataRowVersion.Current, _
                               Nothing)
                .Parameters.Add(param)

                ' @ReadOnly Bit
                param = New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.[ReadOnly].ToString, _
                               SqlDbType.Bit, _
                               1, _
                               ParameterDirection.Input, _
                               False, 0, 0, NortaNix.SU.Fields.[ReadOnly].ToString, _
                               DataRowVersion.Current, _
                               Nothing)
                .Parameters.Add(param)

                ' @IsManager Bit
                param = New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.IsManager.ToString, _
                               SqlDbType.Bit, _
                               1, _
                               ParameterDirection.Input, _
                               False, 0, 0, NortaNix.SU.Fields.IsManager.ToString, _
                               DataRowVersion.Current, _
                               Nothing)
                .Parameters.Add(param)

                ' @IsAdmin Bit
                param = New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.IsAdmin.ToString, _
                               SqlDbType.Bit, _
                               1, _
                               ParameterDirection.Input, _
                               False, 0, 0, NortaNix.SU.Fields.IsAdmin.ToString, _
                               DataRowVersion.Current, _
                               Nothing)
                .Parameters.Add(param)

                ' @WorkPhone VarChar(128)
                param = New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.WorkPhone.ToString, _
                               SqlDbType.VarChar, _
                               128, _
                               ParameterDirection.Input, _
                               False, 0, 0, NortaNix.SU.Fields.WorkPhone.ToString, _
                               DataRowVersion.Current, _
                               Nothing)
                .Parameters.Add(param)

                ' @WorkExt VarChar(128)
                param = New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.WorkExt.ToString, _
                               SqlDbType.VarChar, _
                               128, _
                               ParameterDirection.Input, _
                               False, 0, 0, NortaNix.SU.Fields.WorkExt.ToString, _
                               DataRowVersion.Current, _
                               Nothing)
                .Parameters.Add(param)

                ' @ReadOnlySettings Bit
                param = New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.ReadOnlySettings.ToString, _
                               SqlDbType.Bit, _
                               1, _
                               ParameterDirection.Input, _
                               False, 0, 0, NortaNix.SU.Fields.ReadOnlySettings.ToString, _
                               DataRowVersion.Current, _
                               Nothing)
                .Parameters.Add(param)

                ' @ViewOnly Bit
                param = New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.ViewOnly.ToString, _
                               SqlDbType.Bit, _
                               1, _
                               ParameterDirection.Input, _
                               False, 0, 0, NortaNix.SU.Fields.ViewOnly.ToString, _
                               DataRowVersion.Current, _
                               Nothing)
                .Parameters.Add(param)

                ' @ShowReadOnlyWarning Bit
                param = New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.ShowReadOnlyWarning.ToString, _
                               SqlDbType.Bit, _
                               1, _
                               ParameterDirection.Input, _
                               False, 0, 0, NortaNix.SU.Fields.ShowReadOnlyWarning.ToString, _
                               DataRowVersion.Current, _
                               Nothing)
                .Parameters.Add(param)

                ' @DefaultViewKey Int
                param = New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.DefaultViewKey.ToString, _
                               SqlDbType.Int, _
                               COMMON_TASK_LIMIT, _
                               ParameterDirection.Input, _
                               False, 0, 0, NortaNix.SU.Fields.DefaultViewKey.ToString, _
                               DataRowVersion.Current, _
                               Nothing)
                ' DefaultViewKey is sent as a plain integer from the row; no default is applied to
                ' it in the loop above.
                .Parameters.Add(param)

                ' @AutoRefresh Bit
                param = New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.AutoRefresh.ToString, _
                               SqlDbType.Bit, _
                               1, _
                               ParameterDirection.Input, _
                               False, 0, 0, NortaNix.SU.Fields.AutoRefresh.ToString, _
                               DataRowVersion.Current, _
                               Nothing)
                .Parameters.Add(param)

                ' @Grouping Bit
                param = New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.Grouping.ToString, _
                               SqlDbType.Bit, _
                               1, _
                               ParameterDirection.Input, _
                               False, 0, 0, NortaNix.SU.Fields.Grouping.ToString, _
                               DataRowVersion.Current, _
                               Nothing)
                .Parameters.Add(param)

                ' @ExpandGroups Bit
                param = New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.ExpandGroups.ToString, _
                               SqlDbType.Bit, _
                               1, _
                               ParameterDirection.Input, _
                               False, 0, 0, NortaNix.SU.Fields.ExpandGroups.ToString, _
                               DataRowVersion.Current, _
                               Nothing)
                .Parameters.Add(param)

                ' @ExpandOnLogin Bit
                param = New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.ExpandOnLogin.ToString, _
                               SqlDbType.Bit, _
                               1, _
                               ParameterDirection.Input, _
                               False, 0, 0, NortaNix.SU.Fields.ExpandOnLogin.ToString, _
                               DataRowVersion.Current, _
                               Nothing)
                .Parameters.Add(param)

                ' @UserGroups SmallInt
                param = New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.UserGroups.ToString, _
                               SqlDbType.SmallInt, _
                               5, _
                               ParameterDirection.Input, _
                               False, 0, 0, NortaNix.SU.Fields.UserGroups.ToString, _
                               DataRowVersion.Current, _
                               Nothing)
                ' SmallInt receives UserGroups, which on an added row with no value is the default
                ' of 1 set at the top of this method.
                .Parameters.Add(param)

                ' @UserKey (Session Variable)
                param = New SqlClient.SqlParameter("@CurrentUserKey", _
                               SqlDbType.Int, _
                               COMMON_TASK_LIMIT, _
                               ParameterDirection.Input, _
                               False, 0, 0, "", _
                               DataRowVersion.Current, _
                               NortaNix.SystemSettings.CurrentUserKey)
                ' CurrentUserKey is not tied to any column (source column is empty); its value is
                ' read once from NortaNix.SystemSettings.CurrentUserKey while the command is being
                ' built, so every row in this save is sent with the same key.
                .Parameters.Add(param)

            End With

            '###############################
            '# UPDATE
            '###############################
            cmd = cmdUpdate
            With cmd
                .Connection = cnMain
                .Transaction = trans

                .CommandType = CommandType.StoredProcedure
                ' The update command repeats most insert parameters and adds UsersHistoryKey,
                ' AD_UserID and the two Original_ parameters, so a column added to the users
                ' procedures has to be added to each command that should pass it.
                .CommandText = NortaNix.SU.Procedures.Update.Users.ToString()

                ' @ReturnValue Int
                param = New SqlClient.SqlParameter("@RETURN_VALUE", _
                               SqlDbType.Int, _
                               COMMON_TASK_LIMIT, _
                               ParameterDirection.ReturnValue, _
                               False, 0, 0, "", _
                               DataRowVersion.Current, _
                               Nothing)
                .Parameters.Add(param)

                ' @UsersHistoryKey Int
                param = New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.UsersHistoryKey.ToString, _
                               SqlDbType.Int, _
                               COMMON_TASK_LIMIT, _
                               ParameterDirection.Input, _
                               False, 0, 0, NortaNix.SU.Fields.UsersHistoryKey.ToString, _
                               DataRowVersion.Current, _
                               Nothing)
                ' UsersHistoryKey is passed by the update and delete commands only; the insert
                ' command has no such parameter.
                .Parameters.Add(param)

                ' @UserKey Int
                param = New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.UserKey.ToString, _
                               SqlDbType.Int, _
                               COMMON_TASK_LIMIT, _
                               ParameterDirection.Input, _
                               False, 0, 0, NortaNix.SU.Fields.UserKey.ToString, _
                               DataRowVersion.Current, _
                               Nothing)
                .Parameters.Add(param)

                ' @UserID Int
                param = New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.UserID.ToString, _
                               SqlDbType.Int, _
                               COMMON_TASK_LIMIT, _
                               ParameterDirection.Input, _
                               False, 0, 0, NortaNix.SU.Fields.UserID.ToString, _
                               DataRowVersion.Current, _
                               Nothing)
                .Parameters.Add(param)

                ' @ADUserID Int
                param = New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.AD_UserID.ToString, _
                               SqlDbType.Int, _
                               COMMON_TASK_LIMIT, _
                               ParameterDirection.Input, _
                               False, 0, 0, NortaNix.SU.Fields.AD_UserID.ToString, _
                               DataRowVersion.Current, _
                               Nothing)
                .Parameters.Add(param)

                ' @DisplayName VarChar
                param = New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.DisplayName.ToString, _
                               SqlDbType.VarChar, _
                               COMMON_TASK_LIMIT, _
                               ParameterDirection.Input, _
                               False, 0, 0, NortaNix.SU.Fields.DisplayName.ToString, _
                               DataRowVersion.Current, _
                               Nothing)
                .Parameters.Add(param)

                ' @EmployeeID VarChar(40)
                param = New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.EmployeeID.ToString, _
                               SqlDbType.VarChar, _
                               40, _
                               ParameterDirection.Input, _
                               False, 0, 0, NortaNix.SU.Fields.EmployeeID.ToString, _
                               DataRowVersion.Current, _
                               Nothing)
                .Parameters.Add(param)

                ' @DateCreated Date
                param = New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.DateCreated.ToString, _
                               SqlDbType.Date, _
                               COMMON_TASK_LIMIT, _
                               ParameterDirection.Input, _
                               False, 0, 0, NortaNix.SU.Fields.DateCreated.ToString, _
                               DataRowVersion.Current, _
                               Nothing)
                .Parameters.Add(param)

                ' @Active Bit
                param = New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.Active.ToString, _
                               SqlDbType.Bit, _
                               1, _
                               ParameterDirection.Input, _
                               False, 0, 0, NortaNix.SU.Fields.Active.ToString, _
                               DataRowVersion.Current, _
                               Nothing)
                .Parameters.Add(param)

                ' @ContactsLocked Bit
                param = New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.ContactsLocked.ToString, _
                               SqlDbType.Bit, _
                               1, _
                               ParameterDirection.Input, _
                               False, 0, 0, NortaNix.SU.Fields.ContactsLocked.ToString, _
                               DataRowVersion.Current, _
                               Nothing)
                .Parameters.Add(param)

                ' @ShowCosts Bit
                param = New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.ShowCosts.ToString, _
                               SqlDbType.Bit, _
                               1, _
                               ParameterDirection.Input, _
                               False, 0, 0, NortaNix.SU.Fields.ShowCosts.ToString, _
                               DataRowVersion.Current, _
                               Nothing)
                .Parameters.Add(param)

                ' @ReadOnly Bit
                param = New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.[ReadOnly].ToString, _
                               SqlDbType.Bit, _
                               1, _
                               ParameterDirection.Input, _
                               False, 0, 0, NortaNix.SU.Fields.[ReadOnly].ToString, _
                               DataRowVersion.Current, _
                               Nothing)
                .Parameters.Add(param)

                ' @IsManager Bit
                param = New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.IsManager.ToString, _
                               SqlDbType.Bit, _
                               1, _
                               ParameterDirection.Input, _
                               False, 0, 0, NortaNix.SU.Fields.IsManager.ToString, _
                               DataRowVersion.Current, _
                               Nothing)
                .Parameters.Add(param)

                ' @IsAdmin Bit
                param = New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.IsAdmin.ToString, _
                               SqlDbType.Bit, _
                               1, _
                               ParameterDirection.Input, _
                               False, 0, 0, NortaNix.SU.Fields.IsAdmin.ToString, _
                               DataRowVersion.Current, _
                               Nothing)
                .Parameters.Add(param)

                ' @WorkPhone VarChar(128)
                param = New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.WorkPhone.ToString, _
                               SqlDbType.VarChar, _
                               128, _
                               ParameterDirection.Input, _
                               False, 0, 0, NortaNix.SU.Fields.WorkPhone.ToString, _
                               DataRowVersion.Current, _
                               Nothing)
                .Parameters.Add(param)

                ' @WorkExt VarChar(128)
                param = New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.WorkExt.ToString, _
                               SqlDbType.VarChar, _
                               128, _
                               ParameterDirection.Input, _
                               False, 0, 0, NortaNix.SU.Fields.WorkExt.ToString, _
                               DataRowVersion.Current, _
                               Nothing)
                .Parameters.Add(param)

                ' @ReadOnlySettings Bit
                param = New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.ReadOnlySettings.ToString, _
                               SqlDbType.Bit, _
                               1, _
                               ParameterDirection.Input, _
                               False, 0, 0, NortaNix.SU.Fields.ReadOnlySettings.ToString, _
                               DataRowVersion.Current, _
                               Nothing)
                .Parameters.Add(param)

                ' @ViewOnly Bit
                param = New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.ViewOnly.ToString, _
                               SqlDbType.Bit, _
                               1, _
                               ParameterDirection.Input, _
                               False, 0, 0, NortaNix.SU.Fields.ViewOnly.ToString, _
                               DataRowVersion.Current, _
                               Nothing)
                .Parameters.Add(param)

                ' @ShowReadOnlyWarning Bit
                param = New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.ShowReadOnlyWarning.ToString, _
                               SqlDbType.Bit, _
                               1, _
                               ParameterDirection.Input, _
                               False, 0, 0, NortaNix.SU.Fields.ShowReadOnlyWarning.ToString, _
                               DataRowVersion.Current, _
                               Nothing)
                .Parameters.Add(param)

                ' @DefaultViewKey Int
                param = New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.DefaultViewKey.ToString, _
                               SqlDbType.Int, _
                               COMMON_TASK_LIMIT, _
                               ParameterDirection.Input, _
                               False, 0, 0, NortaNix.SU.Fields.DefaultViewKey.ToString, _
                               DataRowVersion.Current, _
                               Nothing)
                .Parameters.Add(param)

                ' @AutoRefresh Bit
                param = New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.AutoRefresh.ToString, _
                               SqlDbType.Bit, _
                               1, _
                               ParameterDirection.Input, _
                               False, 0, 0, NortaNix.SU.Fields.AutoRefresh.ToString, _
                               DataRowVersion.Current, _
                               Nothing)
                .Parameters.Add(param)

                ' @Grouping Bit
                param = New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.Grouping.ToString, _
                               SqlDbType.Bit, _
                               1, _
                               ParameterDirection.Input, _
                               False, 0, 0, NortaNix.SU.Fields.Grouping.ToString, _
                               DataRowVersion.Current, _
                               Nothing)
                .Parameters.Add(param)

                ' @ExpandGroups Bit
                param = New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.ExpandGroups.ToString, _
                               SqlDbType.Bit, _
                               1, _
                               ParameterDirection.Input, _
                               False, 0, 0, NortaNix.SU.Fields.ExpandGroups.ToString, _
                               DataRowVersion.Current, _
                               Nothing)
                .Parameters.Add(param)

                ' @ExpandOnLogin Bit
                param = New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.ExpandOnLogin.ToString, _
                               SqlDbType.Bit, _
                               1, _
                               ParameterDirection.Input, _
                               False, 0, 0, NortaNix.SU.Fields.ExpandOnLogin.ToString, _
                               DataRowVersion.Current, _
                               Nothing)
                .Parameters.Add(param)

                ' @UserGroups SmallInt
                param = New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.UserGroups.ToString, _
                               SqlDbType.SmallInt, _
                               5, _
                               ParameterDirection.Input, _
                               False, 0, 0, NortaNix.SU.Fields.UserGroups.ToString, _
                               DataRowVersion.Current, _
                               Nothing)
                .Parameters.Add(param)

                ' @OriginalRowKey Int
                param = New SqlClient.SqlParameter("@Original_" & NortaNix.SU.Fields.RowKey.ToString, _
                               SqlDbType.Int, _
                               COMMON_TASK_LIMIT, _
                               ParameterDirection.Input, _
                               False, 0, 0, NortaNix.SU.Fields.RowKey.ToString, _
                               DataRowVersion.Original, _
                               Nothing)
                ' DataRowVersion.Original sends RowKey as it was when the row was loaded or last
                ' accepted, not any edited value, so the procedure receives the row's key as it
                ' was read even if the key column was changed in memory.
                .Parameters.Add(param)

                ' @OriginalDateUpdated SmallDateTime
                param = New SqlClient.SqlParameter("@Original_" & NortaNix.SU.Fields.DateUpdated.ToString, _
                               SqlDbType.SmallDateTime, 16, _
                               ParameterDirection.Input, _
                               False, 0, 0, NortaNix.SU.Fields.DateUpdated.ToString, _
                               DataRowVersion.Original, _
                               Nothing)
                ' Also bound to the Original version, so the procedure receives the DateUpdated
                ' value read with the row rather than one set in memory since.
                .Parameters.Add(param)

                ' @UserKey (Session Variable)
                param = New SqlClient.SqlParameter("@CurrentUserKey", _
                               SqlDbType.Int, _
                               COMMON_TASK_LIMIT, _
                               ParameterDirection.Input, _
                               False, 0, 0, "", _
                               DataRowVersion.Current, _
                               NortaNix.SystemSettings.CurrentUserKey)
                ' Built the same way as on insert, so the update also records the same session
                ' user key for every row.
                .Parameters.Add(param)

            End With

            '###############################
            '# DELETE
            '###############################
            cmd = cmdDelete
            With cmd
                .Connection = cnMain
                .Transaction = trans

                .CommandType = CommandType.StoredProcedure
                ' The delete command carries no editable column values; it passes UsersHistoryKey,
                ' the row's original RowKey and DateUpdated, and the session user key.
                .CommandText = NortaNix.SU.Procedures.Delete.Users.ToString()

                ' @ReturnValue Int
                param = New SqlClient.SqlParameter("@RETURN_VALUE", _
                               SqlDbType.Int, _
                               COMMON_TASK_LIMIT, _
                               ParameterDirection.ReturnValue, _
                               False, 0, 0, "", _
                               DataRowVersion.Current, _
                               Nothing)
                .Parameters.Add(param)

                ' @UsersHistoryKey Int
                param = New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.UsersHistoryKey.ToString, _
                               SqlDbType.Int, _
                               COMMON_TASK_LIMIT, _
                               ParameterDirection.Input, _
                               False, 0, 0, NortaNix.SU.Fields.UsersHistoryKey.ToString, _
                               DataRowVersion.Current, _
                               Nothing)
                .Parameters.Add(param)

                ' @OriginalRowKey Int
                param = New SqlClient.SqlParameter("@Original_" & NortaNix.SU.Fields.RowKey.ToString, _
                               SqlDbType.Int, _
                               COMMON_TASK_LIMIT, _
                               ParameterDirection.Input, _
                               False, 0, 0, NortaNix.SU.Fields.RowKey.ToString, _
                               DataRowVersion.Original, _
                               Nothing)
                ' Original version again, so the key sent is the one the row had before it was
                ' marked for deletion.
                .Parameters.Add(param)

                ' @OriginalDateUpdated DateTime
                param = New SqlClient.SqlParameter("@Original_" & NortaNix.SU.Fields.DateUpdated.ToString, _
                               SqlDbType.DateTime, 23, _
                               ParameterDirection.Input, _
                               False, 0, 0, NortaNix.SU.Fields.DateUpdated.ToString, _
                               DataRowVersion.Original, _
                               Nothing)
                .Parameters.Add(param)

                ' @UserKey (Session Variable)
                param = New SqlClient.SqlParameter("@CurrentUserKey", _
                               SqlDbType.Int, _
                               COMMON_TASK_LIMIT, _
                               ParameterDirection.Input, _
                               False, 0, 0, "", _
                               DataRowVersion.Current, _
                               NortaNix.SystemSettings.CurrentUserKey)
                ' Same session user key as the other two commands, captured at build time.
                .Parameters.Add(param)
            End With

            ' The commands are passed in insert, delete, update order, which differs from the
            ' order they were built, and all three are bound to the columns of ds.Tables(0) named
            ' here by its TableName.
            UpdateDataset(cmdInsert, cmdDelete, cmdUpdate, ds, ds.Tables(0).TableName)

        Catch ex As Exception
            ' Throw without an argument re-raises the original exception with its stack trace
            ' intact, so any failure reaches suUserOptionsSave, which rolls back the shared
            ' transaction.
            Throw
        End Try

    End Sub
    ''' <summary>
    ''' Opens its own connection and transaction, saves users and, when asked, reports, then returns
    ''' an UpdateResults value. Failures are caught and turned into the returned result rather than
    ''' thrown to the caller.
    ''' </summary>
    Private Function suUserOptionsSave(ByVal ds As DataSet, ByVal SaveUserTableOnly As Boolean) As NortaNix.UpdateResults

        Dim cn As New SqlClient.SqlConnection(ConnectionString)

        Dim trans As SqlClient.SqlTransaction = Nothing
        ' When nothing throws, this initial result is returned unchanged; only the Catch block
        ' replaces it.
        Dim uprst As New NortaNix.UpdateResults(0, "")

        Try

            cn.Open()
            ' Serializable isolation keeps the rows this transaction reads locked against other
            ' writers until Commit or Rollback, which covers both the users save and the reports
            ' save.
            trans = cn.BeginTransaction(IsolationLevel.Serializable)

            ' suUsersSave runs first, and both calls share cn and trans, so a failure in either
            ' leaves neither set of writes committed.
            suUsersSave(ds, cn, trans)
            ' Reports are saved only when both conditions hold. For example, SaveUserTableOnly
            ' True skips them whatever the row count, and SaveUserTableOnly False with zero rows
            ' in table 0 also skips them. Because And does not short-circuit, both sides are
            ' always evaluated.
            If ds.Tables(0).Rows.Count > 0 And Not SaveUserTableOnly Then
                UserReportsSave(ds, cn, trans)
            End If

            ' Commit is reached only if both saves completed without an exception.
            trans.Commit()
        Catch ex As Exception
            ' The exception is not rethrown, so callers learn of a failure only through the
            ' returned UpdateResults.
            uprst = SystemExceptionMessage(ex)
            ' trans is still Nothing when Open or BeginTransaction was the step that threw, and in
            ' that case there is nothing to roll back.
            If trans IsNot Nothing Then trans.Rollback()
        Finally
            ' The Finally block runs on success and failure alike, so the connection is closed
            ' whether the transaction was committed or rolled back.
            If cn IsNot Nothing AndAlso _
                Not cn.State = ConnectionState.Closed Then
                cn.Close()
            End If
            cn.Dispose()
        End Try

        ' Assigning to the function's name sets its return value in VB: the default result on
        ' success, or the one built in the Catch block.
        suUserOptionsSave = uprst
    End Function
End Class
