' Saves one employee wage record and its child rows (COA, EIS and cross-reference tables) inside a
' single serializable transaction. PrEmployeeWagesSave first saves the dataset's first table,
' reads the wage key back from the dataset, then has helper procedures fill the shared
' insert/update/delete command variables, passed ByRef, for each child table before each
' SqlHelper.UpdateDataset call. Any exception rolls everything back and is returned as an
' UpdateResults message rather than thrown. ImportValue, IfITemIsNull and IfItemIsFalse are
' row-merging helpers. Option Compare Text makes string comparisons in this file case-insensitive.
Option Compare Text

Imports System.Data.SqlClient
Imports JalnoRen.Data

Imports NortaNix.SU

Partial Public Class Payroll
	Inherits SasBusiness

	''' <summary>
	''' Returns the DataField1 value unless it is DBNull, in which case it returns the DataField2
	''' value. An exception inside the Try is swallowed, so the column is read again at the Return
	''' below. If DataField2 is missing, that call returns DBNull from DataField1. If DataField1 is
	''' missing, the second read raises outside the Try and reaches the caller.
	''' </summary>
	Private Function ImportValue(ByVal RowToTest As DataRow, ByVal DataField1 As NortaNix.SU.Fields, ByVal DataField2 As NortaNix.SU.Fields) As Object

		Try
			If RowToTest(DataField1.ToString) Is System.DBNull.Value Then
				Return RowToTest(DataField2.ToString)
			End If
		Catch ex As Exception
		End Try

		Return RowToTest(DataField1.ToString)
	End Function
	''' <summary>
	''' Fills a DBNull field in RowToTest from RowToCopy and returns True. When both rows hold
	''' values, it returns False only if DataCompare reports they differ. For example, 5 vs 5 gives
	''' True and 5 vs 7 gives False, with RowToTest unchanged. Any exception is swallowed and the
	''' result is True.
	''' </summary>
	Private Function IfITemIsNull(ByVal RowToTest As DataRow, ByVal RowToCopy As DataRow, ByVal DataField As NortaNix.SU.Fields) As Boolean

		Try
			If RowToTest.Item(DataField.ToString) Is System.DBNull.Value Then
				RowToTest.Item(DataField.ToString) = RowToCopy.Item(DataField.ToString)
				Return True
			Else
				If Not EVDEREL.EVDERELData.DataCompare(RowToTest.Item(DataField.ToString), RowToCopy.Item(DataField.ToString)) Then
					Return False
				End If
			End If
		Catch ex As Exception
		End Try
		Return True
	End Function
	''' <summary>
	''' Merges a boolean flag. If RowToCopy's flag is true, it is copied into RowToTest and the
	''' result is True. If only RowToTest's flag is true (test True, copy False), the result is
	''' False and nothing is copied. Both false gives True, and any exception also gives True.
	''' </summary>
	Private Function IfItemIsFalse(ByVal RowToTest As DataRow, ByVal RowToCopy As DataRow, ByVal DataField As NortaNix.SU.Fields) As Boolean

		Try
			If EVDEREL.EVDERELMisc.BooleanValue(RowToCopy, DataField.ToString) Then
				RowToTest.Item(DataField.ToString) = RowToCopy.Item(DataField.ToString)
				Return True
			Else
				If EVDEREL.EVDERELMisc.BooleanValue(RowToTest, DataField.ToString) Then
					Return False
				End If
			End If
		Catch ex As Exception
		End Try
		Return True
	End Function
	''' <summary>
	''' Returns UpdateResults(0, "") when every table saves and commits. Otherwise it returns
	''' whatever SystemExceptionMessage builds from the first exception.
	''' </summary>
	Private Function PrEmployeeWagesSave(ByVal ds As DataSet, ByVal EmployeeKey As Integer) As NortaNix.UpdateResults
		Dim cn As New SqlConnection(ConnectionString)
		Dim comUpdate, comInsert, comDelete As SqlCommand
		Dim trans As SqlTransaction = Nothing

		comInsert = New SqlCommand
		comUpdate = New SqlCommand
		comDelete = New SqlCommand

		Dim result As New NortaNix.UpdateResults(0, "")

		Try
			cn.Open()
			' Serializable isolation, and every command below is bound to this one transaction. A
			' failure in any child table therefore also undoes the parent wage row.
			trans = cn.BeginTransaction(System.Data.IsolationLevel.Serializable)
			' Fills the three commands for the wage table on this connection and transaction. They
			' are ByRef, so the variables created above are replaced.
			PREmployeeWagesProcs(comInsert, comUpdate, comDelete, cn, trans, EmployeeKey, False)
			' The parent table is saved before any child table. The wage key read below comes from
			' the dataset after this update, and every child insert depends on that key.
			SqlHelper.UpdateDataset(comInsert, comDelete, comUpdate, ds, ds.Tables(0).TableName)

			' With no rows in the first table, no child table is touched and only the parent save
			' is committed.
			If ds.Tables(0).Rows.Count > 0 Then
				Dim EmployeeWageKey As Integer

				' A single key is read and bound to all child inserts, so all child rows are
				' attached to this one wage record.
				EmployeeWageKey = EVDEREL.EVDERELNumbers.IntegerValue(ds, Fields.EmployeeWageKey.ToString)

				' Runs DataClearNulls on the COA description column before the COA commands read
				' the rows.
				DataClearNulls(ds, Tables.EmployeeWagesCoa.ToString, Fields.EmployeeWageDescription.ToString)

				' Each Procs helper overwrites the shared command variables, so each table's
				' commands must be built immediately before its own UpdateDataset call.
				PrEmployeeWagesCoaProcs(comInsert, comUpdate, comDelete, cn, trans, EmployeeWageKey)
				SqlHelper.UpdateDataset(comInsert, comDelete, comUpdate, ds, Tables.EmployeeWagesCoa.ToString)

				PrEmployeeWagesEISProcs(comInsert, comUpdate, comDelete, cn, trans, EmployeeWageKey)
				SqlHelper.UpdateDataset(comInsert, comDelete, comUpdate, ds, Tables.EmployeeWagesEIS.ToString)

				'now update the EmployeeCRosseCategories.
				Dim dsUpdate As DataSet
				Dim dt As DataTable

				dsUpdate = New DataSet("CrossReferences")
				' The cross-reference table is copied, so ClearUnselected and this save act on the
				' copy. The table inside ds keeps its rows as they were.
				dt = ds.Tables(Tables.EmployeeCrossReference.ToString).Copy
				dsUpdate.Tables.Add(dt)

				ClearUnselected(dt, (Fields.BudgetYear.ToString))

				' Fresh commands are created because the variables still hold the EIS commands
				' built above.
				comInsert = New SqlCommand
				comUpdate = New SqlCommand
				comDelete = New SqlCommand

				With comInsert
					.Connection = cn
					.Transaction = trans
					.CommandType = CommandType.StoredProcedure
					.CommandText = Procedures.Insert.PrEmployeeCrossReferenceInsert.ToString
					.Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), String.Empty, DataRowVersion.Current, Nothing))
					' EmployeeKey and EmployeeWageKey are fixed values for every inserted
					' cross-reference row. The remaining parameters are bound to source columns of
					' each row's current version.
					.Parameters.Add(New SqlParameter("@" & Fields.EmployeeKey.ToString, EmployeeKey))
					.Parameters.Add(New SqlParameter("@" & Fields.EmployeeWageKey.ToString, EmployeeWageKey))
					.Parameters.Add(New SqlParameter("@" & Fields.CoaKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.CoaKey.ToString, DataRowVersion.Current, Nothing))
					.Parameters.Add(New SqlParameter("@" & Fields.Category1Key.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.Category1Key.ToString, DataRowVersion.Current, Nothing))
					.Parameters.Add(New SqlParameter("@" & Fields.Default1.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.Default1.ToString, DataRowVersion.Current, Nothing))
					' The user key is a fixed value from SystemSettings, with no source column.
					.Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), String.Empty, DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
				End With

				With comUpdate
					.Connection = cn
					.Transaction = trans
					.CommandType = CommandType.StoredProcedure
					.CommandText = Procedures.Update.PrEmployeeCrossReferenceUpdate.ToString

					.Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), String.Empty, DataRowVersion.Current, Nothing))
					.Parameters.Add(New SqlParameter("@" & Fields.EmployeeCrossreferenceKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.EmployeeCrossreferenceKey.ToString, DataRowVersion.Current, Nothing))
					' On update, EmployeeKey stays a fixed value but EmployeeWageKey is read from
					' each row's own column, unlike the insert.
					.Parameters.Add(New SqlParameter("@" & Fields.EmployeeKey.ToString, EmployeeKey))
					.Parameters.Add(New SqlParameter("@" & Fields.EmployeeWageKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.EmployeeWageKey.ToString, DataRowVersion.Current, Nothing))
					.Parameters.Add(New SqlParameter("@" & Fields.CoaKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.CoaKey.ToString, DataRowVersion.Current, Nothing))
					.Parameters.Add(New SqlParameter("@" & Fields.Category1Key.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.Category1Key.ToString, DataRowVersion.Current, Nothing))
					.Parameters.Add(New SqlParameter("@" & Fields.Default1.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.Default1.ToString, DataRowVersion.Current, Nothing))
					' Key and LastUpdate are taken from DataRowVersion.Original, so the procedure
					' receives the values as loaded, not as edited.
					.Parameters.Add(New SqlParameter("@Original_" & Fields.Key.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.Key.ToString, DataRowVersion.Original, Nothing))
					.Parameters.Add(New SqlParameter("@Original_" & Fields.LastUpdate.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.LastUpdate.ToString, DataRowVersion.Original, Nothing))
					.Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), String.Empty, DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
				End With

				With comDelete
					.Connection = cn
					.Transaction = trans
					.CommandType = CommandType.StoredProcedure
					.CommandText = Procedures.Delete.PrEmployeeCrossReferenceDelete.ToString
					.Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), String.Empty, DataRowVersion.Current, Nothing))
					' The delete finds the row by EmployeeCrossreferenceKey and passes the
					' original Key and LastUpdate just as the update does.
					.Parameters.Add(New SqlParameter("@" & Fields.EmployeeCrossreferenceKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.EmployeeCrossreferenceKey.ToString, DataRowVersion.Current, Nothing))
					.Parameters.Add(New SqlParameter("@Original_" & Fields.Key.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.Key.ToString, DataRowVersion.Original, Nothing))
					.Parameters.Add(New SqlParameter("@Original_" & Fields.LastUpdate.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.LastUpdate.ToString, DataRowVersion.Original, Nothing))
					.Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), String.Empty, DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
				End With

				' The copy keeps the source table's name, so dt.TableName selects the copied
				' cross-reference table inside dsUpdate.
				SqlHelper.UpdateDataset(comInsert, comDelete, comUpdate, dsUpdate, dt.TableName)
			End If

			' When execution gets here, BeginTransaction has succeeded. The commit makes all four
			' tables' changes durable together.
			If Not trans Is Nothing Then
				trans.Commit()
			End If


		Catch ex2 As Exception
			' The exception is turned into the returned result and not rethrown, so callers must
			' check the result.
			result = SystemExceptionMessage(ex2)
			If Not trans Is Nothing Then
				' A failing rollback is ignored so that the message from the original exception is
				' the one returned.
				Try
					trans.Rollback()
				Catch
				End Try
			End If
		Finally
			' Runs on success and failure alike, closing and disposing the connection that every
			' command in this method used.
			If Not cn Is Nothing AndAlso cn.State <> ConnectionState.Closed Then
				cn.Close()
			End If
			cn.Dispose()
		End Try

		Return result
	End Function
	''' <summary>
	''' Builds the EIS table's commands on the caller's connection and transaction. All five
	''' arguments are ByRef, and the three command arguments are replaced with new objects, so the
	''' caller's earlier commands are discarded. Inserts take the wage key as a fixed value, while
	''' update and delete locate rows by EmployeeEisKey.
	''' </summary>
	Private Sub PrEmployeeWagesEISProcs(ByRef comInsert As SqlCommand, ByRef comUpdate As SqlCommand, ByRef comDelete As SqlCommand, ByRef cnMain As SqlConnection, ByRef trans As SqlTransaction, ByVal EmployeeWageKey As Integer)
		comInsert = New SqlCommand
		comUpdate = New SqlCommand
		comDelete = New SqlCommand

		With comInsert
			.Connection = cnMain
			.Transaction = trans
			.CommandType = CommandType.StoredProcedure
			.CommandText = Procedures.Insert.PrEmployeeWagesEISInsert.ToString

			.Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), String.Empty, DataRowVersion.Current, Nothing))
			' Every inserted EIS row is tied to the wage key passed in, whatever its own
			' EmployeeWageKey column holds.
			.Parameters.Add(New SqlParameter("@" & Fields.EmployeeWageKey.ToString, EmployeeWageKey))
			.Parameters.Add(New SqlParameter("@" & Fields.EisCategoryKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.EisCategoryKey.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlParameter("@" & Fields.JobCateogryEisKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.JobCateogryEisKey.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlParameter("@" & Fields.RptHours.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.RptHours.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlParameter("@" & Fields.CategoryLevel1Key.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.CategoryLevel1Key.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlParameter("@" & Fields.AdjustmentCode.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.AdjustmentCode.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlParameter("@" & Fields.AdjustmentReason.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.AdjustmentReason.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlParameter("@" & Fields.CeroneUpdated.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.CeroneUpdated.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), String.Empty, DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
		End With

		With comUpdate
			.Connection = cnMain
			.Transaction = trans
			.CommandType = CommandType.StoredProcedure
			.CommandText = Procedures.Update.PrEmployeeWagesEISUpdate.ToString

			.Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), String.Empty, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlParameter("@" & Fields.EmployeeEisKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.EmployeeEisKey.ToString, DataRowVersion.Current, Nothing))
			' On update, the wage key comes from the row's EmployeeWageKey column, not from the
			' EmployeeWageKey argument.
			.Parameters.Add(New SqlParameter("@" & Fields.EmployeeWageKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.EmployeeWageKey.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlParameter("@" & Fields.EisCategoryKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.EisCategoryKey.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlParameter("@" & Fields.JobCateogryEisKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.JobCateogryEisKey.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlParameter("@" & Fields.RptHours.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.RptHours.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlParameter("@" & Fields.CategoryLevel1Key.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.CategoryLevel1Key.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlParameter("@" & Fields.AdjustmentCode.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.AdjustmentCode.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlParameter("@" & Fields.AdjustmentReason.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.AdjustmentReason.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlParameter("@" & Fields.CeroneUpdated.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.CeroneUpdated.ToString, DataRowVersion.Current, Nothing))
			' The original Key and LastUpdate values let the procedure see the row as it was
			' loaded, alongside the edited current values above.
			.Parameters.Add(New SqlParameter("@Original_" & Fields.Key.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.Key.ToString, DataRowVersion.Original, Nothing))
			.Parameters.Add(New SqlParameter("@Original_" & Fields.LastUpdate.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.LastUpdate.ToString, DataRowVersion.Original, Nothing))
			.Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), String.Empty, DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
		End With

		With comDelete
			.Connection = cnMain
			.Transaction = trans
			.CommandType = CommandType.StoredProcedure
			.CommandText = Procedures.Delete.PrEmployeeWagesEISDelete.ToString
			.Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), String.Empty, DataRowVersion.Current, Nothing))
			' The delete passes the current EmployeeEisKey plus the original Key and LastUpdate,
			' and the same user key as the insert and update.
			.Parameters.Add(New SqlParameter("@" & Fields.EmployeeEisKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.EmployeeEisKey.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlParameter("@Original_" & Fields.Key.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.Key.ToString, DataRowVersion.Original, Nothing))
			.Parameters.Add(New SqlParameter("@Original_" & Fields.LastUpdate.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.LastUpdate.ToString, DataRowVersion.Original, Nothing))
			.Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), String.Empty, DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
		End With

	End Sub
End Class
