' Writes pending DataSet changes for rooms, schools, school types and position titles to SQL
' Server through stored procedures. Each save function opens its own connection and begins one
' transaction. It prepares insert, update and delete commands whose parameters are bound to
' DataTable columns, and hands them to UpdateDataset with a table name. Commit happens only when
' every step finishes; any exception rolls back and is turned into the returned UpdateResults by
' SystemExceptionMessage, and Finally closes and disposes the connection. HrSchoolTypesSave chains
' a save of a Schools table into the same transaction, so both tables commit or roll back
' together.
Option Compare Text

Imports System.Data.SqlClient
Imports CookComputing.XmlRpc
Imports JalnoRen.Data.SqlHelper
Imports NortaNix.SU
Imports EVDEREL
Imports JalnoRen.EVDERELArray
Imports JalnoRen.SUDate
Imports JalnoRen.SUString
Imports JalnoRen.Business.BusinessFunctions
Partial Public Class HumanResources
    Inherits SasBusiness

	''' <summary>
	''' Builds the three position-title commands for a caller that already owns the connection and
	''' transaction, and returns them through the ByRef arguments, replacing whatever command
	''' objects were passed in. Input parameters carry a SourceColumn, so their values are pulled
	''' from each row at update time rather than set here. PositionTypeKey chooses how the insert
	''' gets its type key: with 7, every inserted row is sent 7 regardless of its own column; with 0
	''' or a negative value, each row's PositionTypeKey column is used.
	''' </summary>
	Private Sub HrPositionTitleProcs(ByRef comInsert As SqlCommand, ByRef comUpdate As SqlCommand, ByRef comDelete As SqlCommand, ByRef cnMain As SqlConnection, trans As SqlClient.SqlTransaction, PositionTypeKey As Integer)
		comInsert = New SqlClient.SqlCommand
		comUpdate = New SqlClient.SqlCommand
		comDelete = New SqlClient.SqlCommand

		With comInsert
			.Connection = cnMain
			.Transaction = trans
			.CommandType = CommandType.StoredProcedure
			.CommandText = SU.Procedures.Insert.HrPositionTitleInsert.ToString
			' The return-value slot receives the stored procedure's RETURN result after each
			' execution; it has no source column, so nothing from the row flows into it.
			.Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
			If PositionTypeKey > 0 Then
				' The name/value constructor fixes the value once and leaves SourceColumn empty,
				' so a row's own PositionTypeKey cannot override it.
				.Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.PositionTypeKey.ToString, PositionTypeKey))
			Else
				.Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.PositionTypeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PositionTypeKey.ToString, DataRowVersion.Current, Nothing))
			End If
			.Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.PositionKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PositionKey.ToString, DataRowVersion.Current, Nothing))
			' Size 10 caps the text sent for the code, and 40 caps the description below;
			' SqlClient truncates longer input strings rather than raising an error.
			.Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.PositionCode.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PositionCode.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.PositionDescription.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PositionDescription.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.EmployeeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeKey.ToString, DataRowVersion.Current, Nothing))
			' CurrentUserKey is read from SystemSettings once, when the command is built, and its
			' empty SourceColumn keeps that value for every row in the batch.
			.Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
		End With
		With comUpdate
			.Connection = cnMain
			.Transaction = trans
			.CommandType = CommandType.StoredProcedure
			.CommandText = SU.Procedures.Update.HrPositionTitleUpdate.ToString
			.Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
			' The update targets the row by PositionTitleKey, a value the insert does not send.
			.Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.PositionTitleKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PositionTitleKey.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.PositionTypeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PositionTypeKey.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.PositionKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PositionKey.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.PositionCode.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PositionCode.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.PositionDescription.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PositionDescription.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.EmployeeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeKey.ToString, DataRowVersion.Current, Nothing))
			' The Original_ parameters read DataRowVersion.Original, the values the row held
			' before local edits, so the procedure receives the key and ModifiedDate as they were
			' loaded, not as edited.
			.Parameters.Add(New SqlClient.SqlParameter("@Original_" & SU.Fields.KeyId.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.KeyId.ToString, DataRowVersion.Original, Nothing))
			' SmallDateTime holds only minute precision, so the original ModifiedDate travels
			' rounded to the minute.
			.Parameters.Add(New SqlClient.SqlParameter("@Original_" & SU.Fields.ModifiedDate.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ModifiedDate.ToString, DataRowVersion.Original, Nothing))
			.Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
		End With
		With comDelete
			.Connection = cnMain
			.Transaction = trans
			.CommandType = CommandType.StoredProcedure
			.CommandText = SU.Procedures.Delete.HrPositionTitleDelete.ToString
			.Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
			' Delete sends only the key, the original values and the user; no other columns are
			' needed to remove a row.
			.Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.PositionTitleKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PositionTitleKey.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlClient.SqlParameter("@Original_" & SU.Fields.KeyId.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.KeyId.ToString, DataRowVersion.Original, Nothing))
			.Parameters.Add(New SqlClient.SqlParameter("@Original_" & SU.Fields.ModifiedDate.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ModifiedDate.ToString, DataRowVersion.Original, Nothing))
			.Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
		End With
	End Sub

	''' <summary>
	''' Saves the room rows of the dataset's first table, building the commands inline instead of
	''' through a Procs helper. The commands are set up before the connection opens, so their
	''' Transaction is Nothing until the live transaction is assigned after BeginTransaction.
	''' </summary>
	Private Function HrRoomsSave(ds As DataSet) As NortaNix.UpdateResults
		Dim cnMain As SqlClient.SqlConnection = New SqlClient.SqlConnection(ConnectionString)
		Dim comInsert As SqlClient.SqlCommand				 'SQL command to insert records.
		Dim comUpdate As SqlClient.SqlCommand				 'SQL command to update records.
		Dim comDelete As SqlClient.SqlCommand				 'SQL command to delete records.
		Dim trans As SqlClient.SqlTransaction = Nothing
		Dim ur As NortaNix.UpdateResults
		comInsert = New SqlClient.SqlCommand
		comUpdate = New SqlClient.SqlCommand
		comDelete = New SqlClient.SqlCommand
		' Starting result, returned as is when nothing throws; only the Catch replaces it.
		ur = New NortaNix.UpdateResults(0, "")
		Try
			With comInsert
				.Connection = cnMain
				.Transaction = trans
				.CommandType = CommandType.StoredProcedure
				.CommandText = SU.Procedures.Insert.HrRoomsInsert.ToString
				.Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
				.Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.BuildingKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.BuildingKey.ToString, DataRowVersion.Current, Nothing))
				.Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.RoomKey.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.RoomKey.ToString, DataRowVersion.Current, Nothing))
				.Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.RoomName.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.RoomName.ToString, DataRowVersion.Current, Nothing))
				.Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
			End With
			With comUpdate
				.Connection = cnMain
				.Transaction = trans
				.CommandType = CommandType.StoredProcedure
				.CommandText = SU.Procedures.Update.HrRoomsUpdate.ToString
				.Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
				' Updates and deletes identify a room by RoomBuildingKey, while inserts send
				' BuildingKey and RoomKey and leave that key out.
				.Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.RoomBuildingKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.RoomBuildingKey.ToString, DataRowVersion.Current, Nothing))
				.Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.BuildingKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.BuildingKey.ToString, DataRowVersion.Current, Nothing))
				.Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.RoomKey.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.RoomKey.ToString, DataRowVersion.Current, Nothing))
				.Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.RoomName.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.RoomName.ToString, DataRowVersion.Current, Nothing))
				.Parameters.Add(New SqlClient.SqlParameter("@Original_" & SU.Fields.KeyId.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.KeyId.ToString, DataRowVersion.Original, Nothing))
				.Parameters.Add(New SqlClient.SqlParameter("@Original_" & SU.Fields.ModifiedDate.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ModifiedDate.ToString, DataRowVersion.Original, Nothing))
				.Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
			End With
			With comDelete
				.Connection = cnMain
				.Transaction = trans
				.CommandType = CommandType.StoredProcedure
				.CommandText = SU.Procedures.Delete.HrRoomsDelete.ToString
				.Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
				.Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.RoomBuildingKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.RoomBuildingKey.ToString, DataRowVersion.Current, Nothing))
				.Parameters.Add(New SqlClient.SqlParameter("@Original_" & SU.Fields.KeyId.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.KeyId.ToString, DataRowVersion.Original, Nothing))
				.Parameters.Add(New SqlClient.SqlParameter("@Original_" & SU.Fields.ModifiedDate.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ModifiedDate.ToString, DataRowVersion.Original, Nothing))
				.Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
			End With

			cnMain.Open()
			trans = cnMain.BeginTransaction
			' These assignments are required: SqlClient refuses to run a command on a connection
			' with a pending local transaction unless the command's Transaction is that
			' transaction. Without them the first row would throw and the whole save would roll
			' back.
			comInsert.Transaction = trans
			comUpdate.Transaction = trans
			comDelete.Transaction = trans

			' UpdateDataset takes insert, delete, update in that order, unlike the insert, update,
			' delete order of the Procs helpers; swapping them would send rows to the wrong
			' procedure. A dataset with no tables throws here, after the transaction began, so the
			' Catch rolls it back.
			UpdateDataset(comInsert, comDelete, comUpdate, ds, ds.Tables(0).TableName)

			If Not trans Is Nothing Then trans.Commit()

		Catch ex As Exception
			' If Open or BeginTransaction failed, trans is still Nothing and the rollback is
			' skipped, but the error is still reported through ur.
			ur = SystemExceptionMessage(ex)
			If Not trans Is Nothing Then trans.Rollback()
		Finally
			' Runs on both the success and the failure path; the state check avoids closing a
			' connection that never opened.
			If Not (cnMain Is Nothing) AndAlso cnMain.State <> ConnectionState.Closed Then cnMain.Close()
			cnMain.Dispose()
		End Try
		Return ur
	End Function

	''' <summary>
	''' Saves the school rows in the dataset's first table in one transaction. The commands come
	''' from HrSchoolsProcs.
	''' </summary>
	Private Function HrSchoolsSave(ds As DataSet) As NortaNix.UpdateResults
		Dim cnMain As SqlClient.SqlConnection = New SqlClient.SqlConnection(ConnectionString)
		Dim comInsert As SqlClient.SqlCommand				 'SQL command to insert records.
		Dim comUpdate As SqlClient.SqlCommand				 'SQL command to update records.
		Dim comDelete As SqlClient.SqlCommand				 'SQL command to delete records.
		Dim trans As SqlClient.SqlTransaction = Nothing
		Dim ur As NortaNix.UpdateResults
		comInsert = New SqlClient.SqlCommand
		comUpdate = New SqlClient.SqlCommand
		comDelete = New SqlClient.SqlCommand
		ur = New NortaNix.UpdateResults(0, "")
		Try
			' Unlike HrRoomsSave, the transaction exists before the commands are built, so
			' HrSchoolsProcs receives the live transaction directly.
			cnMain.Open()
			trans = cnMain.BeginTransaction
			' Called with 0 for the key. The commands declared above are passed ByRef.
			HrSchoolsProcs(comInsert, comUpdate, comDelete, cnMain, trans, 0)

			UpdateDataset(comInsert, comDelete, comUpdate, ds, ds.Tables(0).TableName)

			' Commit is reached only if UpdateDataset returned without throwing.
			If Not trans Is Nothing Then trans.Commit()

		Catch ex As Exception
			ur = SystemExceptionMessage(ex)
			If Not trans Is Nothing Then trans.Rollback()
		Finally
			If Not (cnMain Is Nothing) AndAlso cnMain.State <> ConnectionState.Closed Then cnMain.Close()
			cnMain.Dispose()
		End Try
		Return ur
	End Function

	''' <summary>
	''' Saves school types from the first table and, when the dataset also holds a Schools table,
	''' the schools that go with them, all inside one transaction.
	''' </summary>
	Private Function HrSchoolTypesSave(ds As DataSet) As NortaNix.UpdateResults
		Dim cnMain As SqlClient.SqlConnection = New SqlClient.SqlConnection(ConnectionString)
		Dim comInsert As SqlClient.SqlCommand
		Dim comUpdate As SqlClient.SqlCommand
		Dim comDelete As SqlClient.SqlCommand
		Dim trans As SqlClient.SqlTransaction = Nothing
		Dim ur As NortaNix.UpdateResults
		comInsert = New SqlClient.SqlCommand
		comUpdate = New SqlClient.SqlCommand
		comDelete = New SqlClient.SqlCommand
		ur = New NortaNix.UpdateResults(0, "")
		Try
			cnMain.Open()
			trans = cnMain.BeginTransaction

			' The commands are configured after BeginTransaction, so trans here is already the
			' live transaction and no later reassignment is needed.
			With comInsert
				.Connection = cnMain
				.Transaction = trans
				.CommandType = CommandType.StoredProcedure
				.CommandText = SU.Procedures.Insert.HrSchoolTypesInsert.ToString
				.Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
				.Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.SchoolKey.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.SchoolKey.ToString, DataRowVersion.Current, Nothing))
				.Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.SchoolName.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.SchoolName.ToString, DataRowVersion.Current, Nothing))
				.Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
			End With
			With comUpdate
				.Connection = cnMain
				.Transaction = trans
				.CommandType = CommandType.StoredProcedure
				.CommandText = SU.Procedures.Update.HrSchoolTypesUpdate.ToString
				.Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
				.Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.SchoolTypeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.SchoolTypeKey.ToString, DataRowVersion.Current, Nothing))
				.Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.SchoolKey.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.SchoolKey.ToString, DataRowVersion.Current, Nothing))
				.Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.SchoolName.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.SchoolName.ToString, DataRowVersion.Current, Nothing))
				.Parameters.Add(New SqlClient.SqlParameter("@Original_" & SU.Fields.KeyId.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.KeyId.ToString, DataRowVersion.Original, Nothing))
				.Parameters.Add(New SqlClient.SqlParameter("@Original_" & SU.Fields.ModifiedDate.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ModifiedDate.ToString, DataRowVersion.Original, Nothing))
				.Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
			End With
			With comDelete
				.Connection = cnMain
				.Transaction = trans
				.CommandType = CommandType.StoredProcedure
				.CommandText = SU.Procedures.Delete.HrSchoolTypesDelete.ToString
				.Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
				.Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.SchoolTypeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.SchoolTypeKey.ToString, DataRowVersion.Current, Nothing))
				.Parameters.Add(New SqlClient.SqlParameter("@Original_" & SU.Fields.KeyId.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.KeyId.ToString, DataRowVersion.Original, Nothing))
				.Parameters.Add(New SqlClient.SqlParameter("@Original_" & SU.Fields.ModifiedDate.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ModifiedDate.ToString, DataRowVersion.Original, Nothing))
				.Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
			End With

			' School types are written first; the schools pass below runs only after this call
			' returns without error.
			UpdateDataset(comInsert, comDelete, comUpdate, ds, ds.Tables(0).TableName)

			' Worked case: a dataset with a one-row school-types table plus a Schools table takes
			' this branch. A dataset holding only the school-types table, or one whose first table
			' has no rows, skips it and commits the school types alone.
			If ds.Tables.Count > 1 AndAlso ds.Tables(0).Rows.Count > 0 Then
				' The Schools table and its SchoolTypeName column are passed to DataClearNulls
				' before the school commands are built and run.
				DataClearNulls(ds, SU.Tables.Schools.ToString, SU.Fields.SchoolTypeName.ToString)
				' The same command variables are handed to HrSchoolsProcs with the open connection
				' and transaction. The school type key comes from the dataset via
				' EVDERELNumbers.IntegerValue, instead of the 0 that HrSchoolsSave passes.
				HrSchoolsProcs(comInsert, comUpdate, comDelete, cnMain, trans, EVDERELNumbers.IntegerValue(ds, SU.Fields.SchoolTypeKey.ToString))
				' This save names the Schools table through SU.Tables.Schools rather than by
				' position, so it targets that table wherever it sits in the dataset.
				UpdateDataset(comInsert, comDelete, comUpdate, ds, SU.Tables.Schools.ToString)
			End If

			' One commit covers both the school types and the schools, so a failure in either
			' rolls back both.
			If Not trans Is Nothing Then trans.Commit()

		Catch ex As Exception
			ur = SystemExceptionMessage(ex)
			If Not trans Is Nothing Then trans.Rollback()
		Finally
			If Not (cnMain Is Nothing) AndAlso cnMain.State <> ConnectionState.Closed Then cnMain.Close()
			cnMain.Dispose()
		End Try
		Return ur
	End Function

End Class
