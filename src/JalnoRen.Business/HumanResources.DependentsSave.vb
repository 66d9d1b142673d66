' Saves dependent records and the related employee-per-insurance links inside one SQL transaction,
' so both tables are written or neither is. The dependents table, always the first in the data
' set, is saved with commands prepared by HrDependentsProcs. When the data set holds more tables,
' insurance link rows with both coverage dates empty are first marked deleted, and the link table
' is then saved with stored-procedure commands built here. Both saves share the one connection and
' transaction, which is committed only after both succeed. Errors are caught and returned as the
' result instead of being thrown.
Imports System.Data.SqlClient
Imports JalnoRen.Data

Partial Public Class HumanResources
	Inherits SasBusiness
#Region "Special Data Procedures"

#Region "Dependents Procedures"

#Region "Dependents Save"
	''' <summary>
	''' Returns an UpdateResults that keeps its initial value (0, "") on success and is replaced by
	''' the exception result on failure, so callers must check the return value rather than wait for
	''' an exception.
	''' </summary>
	Private Function HrDependentsSave(ByVal ds As DataSet) As NortaNix.UpdateResults
		Dim cn As SqlConnection = New SqlConnection(ConnectionString)
		Dim insCmd, updCmd, delCmd As SqlCommand
		Dim trans As SqlTransaction = Nothing
		' Create our three commands
		insCmd = New SqlCommand()
		updCmd = New SqlCommand()
		delCmd = New SqlCommand()
		Dim result As NortaNix.UpdateResults = New NortaNix.UpdateResults(0, "")
		Try
			' Applied only to the first table, for the HRDE_ENTERED_BY field; the insurance table
			' is not passed through it.
			DataClearNulls(ds, ds.Tables(0).TableName, NortaNix.SU.Fields.HRDE_ENTERED_BY.ToString)
			' Open the connection
			cn.Open()
			' Start the transaction
			trans = cn.BeginTransaction()
			'
			' First do tblHrDependents
			'
			' Set up our commands
			HrDependentsProcs(insCmd, updCmd, delCmd, cn, trans)
			' The commands must already be bound to the open connection and transaction before
			' this call; the argument order here is insert, delete, update.
			SqlHelper.UpdateDataset(insCmd, delCmd, updCmd, ds, ds.Tables(0).TableName)
			'
			' Now do solitary deletes on Employees Per Insurance
			'
			If ds.Tables.Count > 1 Then
				' When a second table exists, the link table must be present under this name,
				' since it is looked up by name and not by position.
				Dim dv As New DataView(ds.Tables(NortaNix.SU.Tables.tblEMPLOYEES_PER_INSURANCE.ToString))
				' Picks rows whose delete flag is 0 and whose from and to dates are both null. For
				' example, a link row with flag 0 and no dates is removed, while one with a from
				' date but no to date is kept and saved.
				dv.RowFilter = NortaNix.SU.Fields.A4WL_DELETE_RECORD.ToString & "=0 And " & _
				NortaNix.SU.Fields.EMPER_INSURE_FROM_DATE.ToString & " Is Null And " & _
				NortaNix.SU.Fields.EMPER_INSURE_TO_DATE.ToString & " Is Null "
				' A deleted row drops out of the view, which shows only current rows, so the count
				' falls on each pass and index 0 is always the next match. An added row deleted
				' this way is discarded without reaching the database, while an existing row
				' becomes a delete sent through delCmd.
				Do While dv.Count > 0
					dv(0).Delete()
				Loop
				dv.Dispose()
				' Fresh commands are needed because the earlier ones carry the dependents
				' procedures and parameters. These three reuse the same connection and
				' transaction, so the link save joins the dependents save.
				insCmd = New SqlCommand()
				updCmd = New SqlCommand()
				delCmd = New SqlCommand()
				' Insert Command
				With insCmd
					.Connection = cn
					.Transaction = trans
					.CommandType = CommandType.StoredProcedure
					.CommandText = NortaNix.SU.Procedures.Insert.spEMPLOYEES_PER_INSURANCE_INSERT.ToString
					' Each parameter's source column binds it to the matching column of the row
					' being saved; the return-value parameter has no source column.
					.Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
					.Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.EMPER_EMPLOYEE_KEY.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.EMPER_EMPLOYEE_KEY.ToString, DataRowVersion.Current, Nothing))
					.Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.EMPER_EMPLOYEE_INSURANCE_KEY.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.EMPER_EMPLOYEE_INSURANCE_KEY.ToString, DataRowVersion.Current, Nothing))
					.Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.EMPER_INSURE_FROM_DATE.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.EMPER_INSURE_FROM_DATE.ToString, DataRowVersion.Current, Nothing))
					.Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.EMPER_INSURE_TO_DATE.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.EMPER_INSURE_TO_DATE.ToString, DataRowVersion.Current, Nothing))
					.Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.A4WL_DELETE_RECORD.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.A4WL_DELETE_RECORD.ToString, DataRowVersion.Current, Nothing))
					' With no source column, @CurrentUserKey sends the same value for every row,
					' read once when the command is built.
					.Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
				End With
				' Update Command
				With updCmd
					.Connection = cn
					.Transaction = trans
					.CommandType = CommandType.StoredProcedure
					.CommandText = NortaNix.SU.Procedures.Update.spEMPLOYEES_PER_INSURANCE_UPDATE.ToString
					.Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
					.Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.EMPER_ENTERED_BY_KEY.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.EMPER_ENTERED_BY_KEY.ToString, DataRowVersion.Current, Nothing))
					.Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.EMPER_EMPLOYEE_KEY.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.EMPER_EMPLOYEE_KEY.ToString, DataRowVersion.Current, Nothing))
					.Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.EMPER_EMPLOYEE_INSURANCE_KEY.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.EMPER_EMPLOYEE_INSURANCE_KEY.ToString, DataRowVersion.Current, Nothing))
					.Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.EMPER_INSURE_FROM_DATE.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.EMPER_INSURE_FROM_DATE.ToString, DataRowVersion.Current, Nothing))
					.Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.EMPER_INSURE_TO_DATE.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.EMPER_INSURE_TO_DATE.ToString, DataRowVersion.Current, Nothing))
					.Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.A4WL_DELETE_RECORD.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.A4WL_DELETE_RECORD.ToString, DataRowVersion.Current, Nothing))
					' The Original_ parameters read the row's original version, so the procedure
					' receives the key and last-modified value as loaded, not as edited.
					.Parameters.Add(New SqlParameter("@Original_" & NortaNix.SU.Fields.A4WL_PRIMARY_KEY.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.A4WL_PRIMARY_KEY.ToString, DataRowVersion.Original, Nothing))
					.Parameters.Add(New SqlParameter("@Original_" & NortaNix.SU.Fields.EMPER_INSURE_LAST_MODIFIED.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.EMPER_INSURE_LAST_MODIFIED.ToString, DataRowVersion.Original, Nothing))
					.Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
				End With
				' Delete Command
				With delCmd
					.Connection = cn
					.Transaction = trans
					.CommandType = CommandType.StoredProcedure
					.CommandText = NortaNix.SU.Procedures.Delete.spEMPLOYEES_PER_INSURANCE_DELETE.ToString
					.Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
					.Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.EMPER_ENTERED_BY_KEY.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.EMPER_ENTERED_BY_KEY.ToString, DataRowVersion.Current, Nothing))
					.Parameters.Add(New SqlParameter("@Original_" & NortaNix.SU.Fields.A4WL_PRIMARY_KEY.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.A4WL_PRIMARY_KEY.ToString, DataRowVersion.Original, Nothing))
					.Parameters.Add(New SqlParameter("@Original_" & NortaNix.SU.Fields.EMPER_INSURE_LAST_MODIFIED.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.EMPER_INSURE_LAST_MODIFIED.ToString, DataRowVersion.Original, Nothing))
					.Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
				End With
				' Saves the link table's changes, including the deletes marked above, through the
				' three commands.
				SqlHelper.UpdateDataset(insCmd, delCmd, updCmd, ds, NortaNix.SU.Tables.tblEMPLOYEES_PER_INSURANCE.ToString)
			End If

			' Commit the transaction
			If Not trans Is Nothing Then
				' Commit happens only after both tables are saved, so a failure in the link save
				' leaves the dependents changes uncommitted.
				trans.Commit()
			End If
		Catch ex As Exception
			' Any failure in either save, or in opening the connection, lands here. If it happens
			' before BeginTransaction runs, trans is still Nothing and there is nothing to roll
			' back.
			result = SystemExceptionMessage(ex)
			' Rollback the transaction
			If Not trans Is Nothing Then
				trans.Rollback()
			End If
		Finally
			' Close the connection
			If Not cn Is Nothing AndAlso cn.State <> ConnectionState.Closed Then
				' Runs on both the success and the failure path, so the connection is closed
				' either way.
				cn.Close()
			End If
			cn.Dispose()
		End Try
		Return result
	End Function


#End Region


#End Region


#End Region


End Class
