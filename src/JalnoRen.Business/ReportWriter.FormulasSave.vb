Option Compare Text

#Region "Imports"

Imports JalnoRen.Controls
Imports JalnoRen.Data
Imports EVDEREL
Imports NortaNix
Imports System.Windows.Forms
Imports System.Runtime.InteropServices

#End Region


Partial Public Class ReportWriter
	Inherits SasBusiness

#Region "Private Functions..."

	''' <summary>
	''' Saves one formula (the rows of table 0) and, when present, its operator rows, on a single
	''' connection inside one serializable transaction. It returns a result with 0 and an empty
	''' message on success. A used formula being renamed gives -999 with a message, and any
	''' exception gives whatever SystemExceptionMessage builds from it after the rollback.
	''' </summary>
	Private Function RwFormulasSave(ByVal ds As DataSet) As NortaNix.UpdateResults
		Dim cnHier As SqlClient.SqlConnection
		Dim cmHierInsert As New SqlClient.SqlCommand
		Dim cmHierUpdate As New SqlClient.SqlCommand
		Dim cmHierDelete As New SqlClient.SqlCommand
		Dim tnHier As SqlClient.SqlTransaction = Nothing
		' Default success result, which is handed back only after the commit succeeds.
		Dim retHier As New NortaNix.UpdateResults(0, "")

		cnHier = New SqlClient.SqlConnection(ConnectionString)

		Try

			cnHier.Open()

			' The rename check runs only when table 0 holds exactly one row and that row is
			' Modified; added rows, deleted rows and multi-row sets skip it. It runs before the
			' transaction begins, so an early return has nothing to roll back.
			If ds.Tables(0).Rows.Count = 1 AndAlso _
			ds.Tables(0).Rows(0).RowState = DataRowState.Modified Then
				Dim dr As DataRow
				dr = ds.Tables(0).Rows(0)

				' Under Option Compare Text this comparison ignores case, so a change such as
				' "Total" to "TOTAL" counts as no rename and skips the in-use check.
				If dr(SU.Fields.Formula_Name.ToString).ToString <> dr(SU.Fields.Formula_Name.ToString, DataRowVersion.Original).ToString Then
					' Dim pm(2) gives three slots, indexes 0 to 2.
					Dim pm(2) As SqlClient.SqlParameter
					pm(0) = New SqlClient.SqlParameter("@ViewName", "Formulas")
					' The original name is searched for as a column of the Formulas view.
					pm(1) = New SqlClient.SqlParameter("@ColumnName", dr(SU.Fields.Formula_Name.ToString, DataRowVersion.Original))
					pm(2) = New SqlClient.SqlParameter("@ExitWhenFound", 1)
					' A scalar that converts to True means the original name was found, so the
					' rename is refused and nothing is written.
					If EVDERELMisc.ToBoolean(SqlHelper.ExecuteScalar(cnHier, CommandType.StoredProcedure, SU.Procedures.Search.Column_In_View.ToString, pm)) Then
						' The Finally block still closes and disposes the connection on this early
						' return.
						Return New NortaNix.UpdateResults(-999, "This formula is in use and cannot be renamed.")
					End If
				End If

				dr = Nothing
			End If

			' Every command below is bound to this transaction, so the formula save and the
			' operator save commit or roll back together.
			tnHier = cnHier.BeginTransaction(IsolationLevel.Serializable)

			With cmHierInsert
				.Connection = cnHier
				.Transaction = tnHier
				.CommandType = CommandType.StoredProcedure
				' UpdateDataset calls the insert procedure once for each Added row in table 0.
				.CommandText = SU.Procedures.Insert.Rw_Formulas.ToString

				' The return value parameter has no source column and is not read in this method.
				.Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))

				' Each input parameter is bound by source column to the row's Current version, so
				' its value is refilled from each row as that row is sent. The insert sends no
				' Formula_Key.
				.Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Format_Group_Key.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.Format_Group_Key.ToString, DataRowVersion.Current, Nothing))
				.Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Company_Key.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.Company_Key.ToString, DataRowVersion.Current, Nothing))
				.Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Org_Key.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.Org_Key.ToString, DataRowVersion.Current, Nothing))
				.Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Formula_Name.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, 0, 0, SU.Fields.Formula_Name.ToString, DataRowVersion.Current, Nothing))
				.Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Formula_Description.ToString, SqlDbType.VarChar, 100, ParameterDirection.Input, False, 0, 0, SU.Fields.Formula_Description.ToString, DataRowVersion.Current, Nothing))
				.Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Formula_Text.ToString, SqlDbType.VarChar, 1000, ParameterDirection.Input, False, 0, 0, SU.Fields.Formula_Text.ToString, DataRowVersion.Current, Nothing))
				.Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Formula_Display.ToString, SqlDbType.VarChar, 6500, ParameterDirection.Input, False, 0, 0, SU.Fields.Formula_Display.ToString, DataRowVersion.Current, Nothing))
				.Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Formula_Type.ToString, SqlDbType.SmallInt, 5, ParameterDirection.Input, False, 0, 0, SU.Fields.Formula_Type.ToString, DataRowVersion.Current, Nothing))
				.Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Allow_Sql_Override.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, SU.Fields.Allow_Sql_Override.ToString, DataRowVersion.Current, Nothing))
				.Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Mapped_Table.ToString, SqlDbType.VarChar, 261, ParameterDirection.Input, False, 0, 0, SU.Fields.Mapped_Table.ToString, DataRowVersion.Current, Nothing))
				.Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Mapped_Column.ToString, SqlDbType.VarChar, 261, ParameterDirection.Input, False, 0, 0, SU.Fields.Mapped_Column.ToString, DataRowVersion.Current, Nothing))
				.Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Is_Numeric.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, SU.Fields.Is_Numeric.ToString, DataRowVersion.Current, Nothing))
				' CurrentUserKey has no source column and a fixed value, so every inserted row
				' carries the same user key.
				.Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
			End With

			With cmHierUpdate
				.Connection = cnHier
				.Transaction = tnHier
				.CommandType = CommandType.StoredProcedure
				' The update procedure runs for Modified rows and, unlike the insert, also
				' receives Formula_Key.
				.CommandText = SU.Procedures.Update.Rw_Formulas.ToString

				.Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))

				.Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Formula_Key.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.Formula_Key.ToString, DataRowVersion.Current, Nothing))
				.Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Format_Group_Key.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.Format_Group_Key.ToString, DataRowVersion.Current, Nothing))
				.Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Company_Key.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.Company_Key.ToString, DataRowVersion.Current, Nothing))
				.Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Org_Key.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.Org_Key.ToString, DataRowVersion.Current, Nothing))
				.Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Formula_Name.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, 0, 0, SU.Fields.Formula_Name.ToString, DataRowVersion.Current, Nothing))
				.Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Formula_Description.ToString, SqlDbType.VarChar, 100, ParameterDirection.Input, False, 0, 0, SU.Fields.Formula_Description.ToString, DataRowVersion.Current, Nothing))
				.Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Formula_Text.ToString, SqlDbType.VarChar, 1000, ParameterDirection.Input, False, 0, 0, SU.Fields.Formula_Text.ToString, DataRowVersion.Current, Nothing))
				.Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Formula_Display.ToString, SqlDbType.VarChar, 6500, ParameterDirection.Input, False, 0, 0, SU.Fields.Formula_Display.ToString, DataRowVersion.Current, Nothing))
				.Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Formula_Type.ToString, SqlDbType.SmallInt, 5, ParameterDirection.Input, False, 0, 0, SU.Fields.Formula_Type.ToString, DataRowVersion.Current, Nothing))
				.Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Allow_Sql_Override.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, SU.Fields.Allow_Sql_Override.ToString, DataRowVersion.Current, Nothing))
				.Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Mapped_Table.ToString, SqlDbType.VarChar, 261, ParameterDirection.Input, False, 0, 0, SU.Fields.Mapped_Table.ToString, DataRowVersion.Current, Nothing))
				.Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Mapped_Column.ToString, SqlDbType.VarChar, 261, ParameterDirection.Input, False, 0, 0, SU.Fields.Mapped_Column.ToString, DataRowVersion.Current, Nothing))
				.Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Is_Numeric.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, SU.Fields.Is_Numeric.ToString, DataRowVersion.Current, Nothing))
				' Updated_By and Updated_Date are read from the Original version, meaning the
				' values as loaded rather than as edited. The procedure receives them together
				' with the new field values.
				.Parameters.Add(New SqlClient.SqlParameter("@Original_" & SU.Fields.Updated_By.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.Updated_By.ToString, DataRowVersion.Original, Nothing))
				' The update sends Updated_Date as SmallDateTime with size 16, while the delete
				' sends it as DateTime with size 23.
				.Parameters.Add(New SqlClient.SqlParameter("@Original_" & SU.Fields.Updated_Date.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, 0, 0, SU.Fields.Updated_Date.ToString, DataRowVersion.Original, Nothing))
				.Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
			End With

			With cmHierDelete
				.Connection = cnHier
				.Transaction = tnHier
				.CommandType = CommandType.StoredProcedure
				' The delete procedure runs for Deleted rows and sends only the key, the original
				' audit values and the user key.
				.CommandText = SU.Procedures.Delete.Rw_Formulas.ToString

				.Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))

				' Formula_Key is bound to the Current version like the other key parameters.
				.Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Formula_Key.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.Formula_Key.ToString, DataRowVersion.Current, Nothing))
				.Parameters.Add(New SqlClient.SqlParameter("@Original_" & SU.Fields.Updated_By.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.Updated_By.ToString, DataRowVersion.Original, Nothing))
				.Parameters.Add(New SqlClient.SqlParameter("@Original_" & SU.Fields.Updated_Date.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, 0, 0, SU.Fields.Updated_Date.ToString, DataRowVersion.Original, Nothing))
				.Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
			End With

			'update dataset
			SqlHelper.UpdateDataset(cmHierInsert, cmHierDelete, cmHierUpdate, ds, ds.Tables(0).TableName)

			' Operators are saved only when table 0 has rows and the DataSet holds more than one
			' table. The rows themselves come from the table named Formula_Operators, not simply
			' the second table. Both tests are cheap, so evaluating both with And is harmless.
			If ds.Tables(0).Rows.Count > 0 And ds.Tables.Count > 1 Then
				' New command objects are created so that none of the formula parameters carry
				' over into the operator save.
				cmHierInsert = New SqlClient.SqlCommand
				cmHierUpdate = New SqlClient.SqlCommand
				cmHierDelete = New SqlClient.SqlCommand

				With cmHierInsert
					.Connection = cnHier
					.Transaction = tnHier
					.CommandType = CommandType.StoredProcedure
					.CommandText = SU.Procedures.Insert.Rw_Formula_Operators.ToString
					.Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
					' The insert's Formula_Key has no source column. It is a fixed value read from
					' row 0 of table 0 after the formula save above, so every added operator row
					' gets that one key whatever its own column holds.
					.Parameters.Add(New SqlClient.SqlParameter( _
						 "@" & SU.Fields.Formula_Key.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, ds.Tables(0).Rows(0).Item(SU.Fields.Formula_Key.ToString)))
					' Operator_ and Operator_Name come from each operator row's Current version.
					.Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Operator_.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.Operator_.ToString, DataRowVersion.Current, Nothing))
					.Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Operator_Name.ToString, SqlDbType.VarChar, 128, ParameterDirection.Input, False, 0, 0, SU.Fields.Operator_Name.ToString, DataRowVersion.Current, Nothing))
				End With

				With cmHierDelete
					.Connection = cnHier
					.Transaction = tnHier
					.CommandType = CommandType.StoredProcedure
					.CommandText = SU.Procedures.Delete.Rw_Formula_Operators.ToString
					.Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
					' The delete, unlike the insert, takes Formula_Key from each operator row's
					' own column.
					.Parameters.Add(New SqlClient.SqlParameter( _
						 "@" & SU.Fields.Formula_Key.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.Formula_Key.ToString, DataRowVersion.Current, Nothing))
					.Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Operator_.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.Operator_.ToString, DataRowVersion.Current, Nothing))
				End With

				' This runs in the same transaction, so a failure here also undoes the formula
				' rows saved above.
				SqlHelper.UpdateDataset(cmHierInsert, cmHierDelete, cmHierUpdate, ds, SU.Tables.Formula_Operators.ToString)
			End If

			' The commit is reached only after both UpdateDataset calls return without throwing.
			tnHier.Commit()
			' Assigning to the function name sets the return value without leaving at once, so the
			' Finally block still runs.
			RwFormulasSave = retHier

		Catch e As Exception
			' The exception is not rethrown; the caller only sees it as a result value. The
			' rollback happens only when the failure came after BeginTransaction, because before
			' that tnHier is still Nothing.
			RwFormulasSave = SystemExceptionMessage(e)
			If tnHier IsNot Nothing Then
				tnHier.Rollback()
			End If
		Finally
			' On every path, including the early rename refusal and exceptions, the connection is
			' closed if it is open and then disposed.
			If cnHier IsNot Nothing AndAlso cnHier.State <> ConnectionState.Closed Then
				cnHier.Close()
			End If
			cnHier.Dispose()
		End Try

	End Function

#End Region

End Class
