' Saves user-related rows to SQL Server through stored procedures. Each save wraps an
' SqlConnection in Try/Finally so the connection is closed and disposed whatever happens. Any
' exception is turned into an UpdateResults by SystemExceptionMessage instead of being rethrown.
' The insert, update and delete commands bind their parameters to DataRow columns by source column
' name, so the row values are read only when the dataset is pushed back.
' suCustomFieldsReferenceSaveCommands builds such a command set for a caller that supplies its own
' connection and transaction.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Web.HttpUtility

Imports CookComputing.XmlRpc

Imports NortaNix
Imports EVDEREL
Imports JalnoRen.Data

Imports JalnoRen.Interfaces

Partial Public Class SasBusiness
	Implements IBusiness
	Implements IDisposable

#Region " Custom Fields "

	''' <summary>
	''' Builds the three stored-procedure commands for custom-field reference rows on the caller's
	''' connection and transaction, and hands them back through the ByRef arguments. The caller owns
	''' opening the connection, running the commands and committing. Any command objects passed in
	''' are replaced, not reused.
	''' </summary>
	Protected Sub suCustomFieldsReferenceSaveCommands(ByVal cnMain As SqlConnection, ByVal trans As SqlTransaction, ByRef comInsert As SqlCommand, ByRef comUpdate As SqlCommand, ByRef comDelete As SqlCommand, ByVal CustomFieldKey As Integer)

		' Fresh commands each call, so parameters never pile up from an earlier build.
		comInsert = New SqlCommand
		comUpdate = New SqlCommand
		comDelete = New SqlCommand

		With comInsert
			.Connection = cnMain
			.Transaction = trans
			.CommandType = CommandType.StoredProcedure
			.CommandText = SU.Procedures.Insert.CustomFieldsReferenceInsert.ToString

			' The return-value parameter has no source column, so it only receives the procedure's
			' return code and is never read from the row.
			.Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
			' CustomFieldKey is bound as a fixed value, not a source column, so every inserted row
			' gets the same key given to this method whatever the row holds.
			.Parameters.Add(New SqlParameter("@" & SU.Fields.CustomFieldKey.ToString, CustomFieldKey))
			' SysTable and SysColumn name a source column, so their values are read from each row
			' as it is sent.
			.Parameters.Add(New SqlParameter("@" & SU.Fields.SysTable.ToString, SqlDbType.VarChar, COMMON_TASK_LIMIT, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.SysTable.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlParameter("@" & SU.Fields.SysColumn.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.SysColumn.ToString, DataRowVersion.Current, Nothing))
			' CurrentUserKey is captured from SystemSettings when the commands are built. A later
			' change to the current user does not reach commands that already exist.
			.Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
		End With

		With comUpdate
			.Connection = cnMain
			.Transaction = trans
			.CommandType = CommandType.StoredProcedure
			.CommandText = SU.Procedures.Update.CustomFieldsReferenceUpdate.ToString

			.Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
			' Update and delete find the row by CustomFieldsReferenceKey read from the row's
			' current values.
			.Parameters.Add(New SqlParameter("@" & SU.Fields.CustomFieldsReferenceKey.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.CustomFieldsReferenceKey.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlParameter("@" & SU.Fields.CustomFieldKey.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.CustomFieldKey.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlParameter("@" & SU.Fields.SysTable.ToString, SqlDbType.VarChar, COMMON_TASK_LIMIT, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.SysTable.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlParameter("@" & SU.Fields.SysColumn.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.SysColumn.ToString, DataRowVersion.Current, Nothing))
			' The Original_ parameters read DataRowVersion.Original, so they carry the AddUserKey
			' and AddDate values as first loaded, not any edited values.
			.Parameters.Add(New SqlParameter("@Original_" & SU.Fields.AddUserKey.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.AddUserKey.ToString, DataRowVersion.Original, Nothing))
			.Parameters.Add(New SqlParameter("@Original_" & SU.Fields.AddDate.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.AddDate.ToString, DataRowVersion.Original, Nothing))
			.Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
		End With

		' Delete sends only the key, the original audit values and the current user. No other
		' columns are bound.
		With comDelete
			.Connection = cnMain
			.Transaction = trans
			.CommandType = CommandType.StoredProcedure
			.CommandText = SU.Procedures.Delete.CustomFieldsReferenceDelete.ToString

			.Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlParameter("@" & SU.Fields.CustomFieldsReferenceKey.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.CustomFieldsReferenceKey.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlParameter("@Original_" & SU.Fields.AddUserKey.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.AddUserKey.ToString, DataRowVersion.Original, Nothing))
			.Parameters.Add(New SqlParameter("@Original_" & SU.Fields.AddDate.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.AddDate.ToString, DataRowVersion.Original, Nothing))
			.Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
		End With

	End Sub

#End Region

#Region " User Activity "

	''' <summary>
	''' Opens its own connection and serializable transaction, then passes both to the
	''' three-argument suUsersSave overload so all of its work commits or rolls back together.
	''' </summary>
	Private Function suUsersSave(ByVal ds As DataSet) As UpdateResults

		Dim cnMain As New System.Data.SqlClient.SqlConnection(ConnectionString)
		Dim trans As SqlTransaction = Nothing

		' Starts as UpdateResults(0, ""). It stays that way only if the overload and the commit
		' both succeed.
		suUsersSave = New UpdateResults(0, "")

		Try

			cnMain.Open()
			' Serializable isolation holds range locks until commit or rollback, so other sessions
			' cannot insert into the ranges this save reads.
			trans = cnMain.BeginTransaction(IsolationLevel.Serializable)

			' Passing three arguments calls the overload. The result of that call is discarded, so
			' only exceptions change the returned value.
			suUsersSave(ds, cnMain, trans)

			trans.Commit()

		Catch ex As Exception

			' The exception is reported through the return value and not rethrown. The rollback
			' runs after the message is built.
			suUsersSave = SystemExceptionMessage(ex)

			' trans is Nothing if Open or BeginTransaction threw, so there is nothing to roll
			' back.
			If Not trans Is Nothing Then trans.Rollback()

		Finally

			' Closing first and then disposing frees the connection even after a failed open.
			If Not cnMain Is Nothing AndAlso cnMain.State <> ConnectionState.Closed Then cnMain.Close()
			cnMain.Dispose()

		End Try

	End Function

	''' <summary>
	''' Creates or updates the single activity row for UserKey. Only the arguments that have a value
	''' change their columns. Other columns keep what the database already holds, or stay empty for
	''' a new row.
	''' </summary>
	Public Function suUserActivitySave( _
	 ByVal UserKey As Integer, _
	 ByVal LastActivityDate As Date?, _
	 Optional ByVal LastLogin As Date? = Nothing, _
	 Optional ByVal MachineName As String = Nothing, _
	 Optional ByVal InternetLogin As Boolean? = Nothing, _
	 Optional ByVal RequisitionApprovalEmailSent As Boolean? = Nothing, _
	 Optional ByVal RequisitionSubmittedEmailSent As Boolean? = Nothing, _
	 Optional ByVal ReportExportPath As String = Nothing) As UpdateResults

		' Negative user keys and customer key 1 skip the save entirely. The result is Nothing
		' rather than an UpdateResults, so callers must test for Nothing before reading it.
		If UserKey < 0 OrElse SystemSettings.CustomerKey = 1 Then Return Nothing

		Dim cnMain As New System.Data.SqlClient.SqlConnection(ConnectionString)
		Dim comInsert As System.Data.SqlClient.SqlCommand = Nothing
		Dim comUpdate As System.Data.SqlClient.SqlCommand = Nothing
		Dim comDelete As System.Data.SqlClient.SqlCommand = Nothing
		Dim trans As SqlTransaction = Nothing
		Dim drMain As DataRow
		Dim dsMain As DataSet
		Dim lu As New UpdateResults(0, "")

		comInsert = New System.Data.SqlClient.SqlCommand
		comUpdate = New System.Data.SqlClient.SqlCommand
		comDelete = New System.Data.SqlClient.SqlCommand

		' Loads the existing activity row for this user. Its row state decides whether the insert
		' or the update procedure runs.
		dsMain = GetDataSet(SU.Procedures.[Select].UsersUserActivitySelect.ToString, _
			"@" & SU.Fields.UserKey.ToString, UserKey)

		' No row found means a new row is added. Its Added state makes UpdateDataset call the
		' insert procedure.
		If EVDEREL.EVDERELData.RowCount(dsMain) = 0 Then
			' add a new row
			drMain = dsMain.Tables(0).NewRow
			' UserKey is the only column set on a new row before the optional fields, so the
			' insert always carries the user.
			drMain.Item(SU.Fields.UserKey.ToString) = UserKey
			dsMain.Tables(0).Rows.Add(drMain)
		Else
			' Only the first row is edited. Any other rows returned stay unchanged and are not
			' sent.
			drMain = dsMain.Tables(0).Rows(0)
		End If

		' Each nullable argument is applied only when it has a value. For example,
		' suUserActivitySave(5, Now) changes only LastActivityDate and leaves LastLogin, the flags
		' and the paths as loaded.
		If LastActivityDate.HasValue Then
			drMain.Item(SU.Fields.LastActivityDate.ToString) = LastActivityDate.Value
		End If

		If LastLogin.HasValue Then
			drMain.Item(SU.Fields.LastLogin.ToString) = LastLogin.Value
		End If

		If InternetLogin.HasValue Then
			drMain.Item(SU.Fields.InternetLogin.ToString) = InternetLogin.Value
		End If

		' String arguments are skipped only when Nothing. An empty string is written and replaces
		' the stored value.
		If Not MachineName Is Nothing Then
			drMain.Item(SU.Fields.MachineName.ToString) = MachineName
		End If

		If Not ReportExportPath Is Nothing Then
			drMain.Item(SU.Fields.ReportExportPath.ToString) = ReportExportPath
		End If

		If RequisitionApprovalEmailSent.HasValue Then
			drMain.Item(SU.Fields.RequisitionApprovalEmailSent.ToString) = RequisitionApprovalEmailSent.Value
		End If

		If RequisitionSubmittedEmailSent.HasValue Then
			drMain.Item(SU.Fields.RequisitionSubmittedEmailSent.ToString) = RequisitionSubmittedEmailSent.Value
		End If

		Try

			' The commands are built after the row is edited. They bind by source column, so the
			' edited values are read when UpdateDataset runs.
			With comInsert
				.Connection = cnMain
				.Transaction = trans
				.CommandType = CommandType.StoredProcedure
				.CommandText = SU.Procedures.Insert.UserActivityInsert.ToString

				.Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
				.Parameters.Add(New SqlParameter("@" & SU.Fields.UserKey.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.UserKey.ToString, DataRowVersion.Current, Nothing))
				.Parameters.Add(New SqlParameter("@" & SU.Fields.LastActivityDate.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.LastActivityDate.ToString, DataRowVersion.Current, Nothing))
				.Parameters.Add(New SqlParameter("@" & SU.Fields.LastLogin.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.LastLogin.ToString, DataRowVersion.Current, Nothing))
				' MachineName is sent as VarChar(50) and ReportExportPath as VarChar(1000). A
				' maintainer adding a column should match its size to the procedure.
				.Parameters.Add(New SqlParameter("@" & SU.Fields.MachineName.ToString, SqlDbType.VarChar, 50, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.MachineName.ToString, DataRowVersion.Current, Nothing))
				.Parameters.Add(New SqlParameter("@" & SU.Fields.InternetLogin.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.InternetLogin.ToString, DataRowVersion.Current, Nothing))
				.Parameters.Add(New SqlParameter("@" & SU.Fields.RequisitionApprovalEmailSent.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.RequisitionApprovalEmailSent.ToString, DataRowVersion.Current, Nothing))
				.Parameters.Add(New SqlParameter("@" & SU.Fields.RequisitionSubmittedEmailSent.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.RequisitionSubmittedEmailSent.ToString, DataRowVersion.Current, Nothing))
				.Parameters.Add(New SqlParameter("@" & SU.Fields.ReportExportPath.ToString, SqlDbType.VarChar, 1000, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ReportExportPath.ToString, DataRowVersion.Current, Nothing))
			End With

			With comUpdate
				.Connection = cnMain
				.Transaction = trans
				.CommandType = CommandType.StoredProcedure
				.CommandText = SU.Procedures.Update.UserActivityUpdate.ToString

				.Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
				' The update finds the row by UserActivityKey taken from the loaded row. A newly
				' added row has no such key and goes through the insert instead.
				.Parameters.Add(New SqlParameter("@" & SU.Fields.UserActivityKey.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.UserActivityKey.ToString, DataRowVersion.Current, Nothing))
				.Parameters.Add(New SqlParameter("@" & SU.Fields.UserKey.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.UserKey.ToString, DataRowVersion.Current, Nothing))
				.Parameters.Add(New SqlParameter("@" & SU.Fields.LastActivityDate.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.LastActivityDate.ToString, DataRowVersion.Current, Nothing))
				.Parameters.Add(New SqlParameter("@" & SU.Fields.LastLogin.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.LastLogin.ToString, DataRowVersion.Current, Nothing))
				.Parameters.Add(New SqlParameter("@" & SU.Fields.MachineName.ToString, SqlDbType.VarChar, 50, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.MachineName.ToString, DataRowVersion.Current, Nothing))
				.Parameters.Add(New SqlParameter("@" & SU.Fields.InternetLogin.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.InternetLogin.ToString, DataRowVersion.Current, Nothing))
				.Parameters.Add(New SqlParameter("@" & SU.Fields.RequisitionApprovalEmailSent.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.RequisitionApprovalEmailSent.ToString, DataRowVersion.Current, Nothing))
				.Parameters.Add(New SqlParameter("@" & SU.Fields.RequisitionSubmittedEmailSent.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.RequisitionSubmittedEmailSent.ToString, DataRowVersion.Current, Nothing))
				.Parameters.Add(New SqlParameter("@" & SU.Fields.ReportExportPath.ToString, SqlDbType.VarChar, 1000, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ReportExportPath.ToString, DataRowVersion.Current, Nothing))
			End With

			' Nothing in this method marks the row deleted, so the delete procedure is supplied
			' but not reached by this save.
			With comDelete
				.Connection = cnMain
				.Transaction = trans
				.CommandType = CommandType.StoredProcedure
				.CommandText = SU.Procedures.Delete.UserActivityDelete.ToString

				.Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
				.Parameters.Add(New SqlParameter("@" & SU.Fields.UserActivityKey.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.UserActivityKey.ToString, DataRowVersion.Current, Nothing))
			End With

			' The connection is opened just before sending, so the load and the building of the
			' commands never hold it open.
			cnMain.Open()

			' UpdateDataset gets insert, delete and update in that order and applies them to rows
			' of the first table according to each row's state.
			SqlHelper.UpdateDataset(comInsert, comDelete, comUpdate, dsMain, dsMain.Tables(0).TableName)

			If Not trans Is Nothing Then trans.Commit()

		Catch ex As Exception

			' A failure in the procedure call or the open becomes the returned UpdateResults
			' instead of an exception.
			lu = SystemExceptionMessage(ex)

			If Not trans Is Nothing Then trans.Rollback()

		Finally

			If Not cnMain Is Nothing AndAlso cnMain.State <> ConnectionState.Closed Then cnMain.Close()
			cnMain.Dispose()

		End Try

		' lu is still UpdateResults(0, "") when no exception occurred.
		Return lu

	End Function

#End Region

End Class
