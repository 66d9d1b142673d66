' Saves one employee's deductions DataSet inside a single serializable transaction: first the
' deduction rows through three stored-procedure commands, then the taken and untaken
' addition/deduction links, then a pre-tax and an after-tax share row, each with its item amounts.
' tprEmployeeDeductionsParameters builds the commands for the main table, and the same
' com/comInsert/comDelete variables are reused for each later table. Any exception rolls back
' everything written so far and is returned as an UpdateResults. Option Compare Text makes string
' comparisons case-insensitive, so the Select Case on column names and the Taken = "" tests ignore
' case.
Option Compare Text
Imports NortaNix
Imports EVDEREL.EVDERELMisc
Imports EVDEREL.EVDERELNumbers
Imports EVDEREL.EVDERELStrings
Imports EVDEREL.EVDERELDateTime
Imports JalnoRen.Business.FieldLists
Imports JalnoRen.Data.SqlHelper
Imports System.Data.SqlClient

Partial Public Class Payroll
	Inherits SasBusiness

#Region "EmployeeDeductions"
	''' <summary>
	''' Expects ds.Tables(0) to be the deductions table, plus the EmployeeAdditionsDeductions,
	''' EmployeeDeductionShares, EmployeeDeductionSharesAfter and matching EmployeeDeductionItems
	''' tables. A missing table makes ds.Tables(name) return Nothing, so the first access throws and
	''' the whole save is rolled back.
	''' </summary>
	Private Function PrEmployeeDeductionsSave(ByVal ds As DataSet, ByVal EmployeeKey As Integer) As UpdateResults
		Dim sql As New SqlConnection(ConnectionString)
		Dim tran As SqlTransaction = Nothing 'The transaction object
		Dim com As New SqlCommand
		Dim comInsert As New SqlCommand
		Dim comDelete As New SqlCommand
		' Stays as the success value unless the Catch block replaces it.
		Dim results As New UpdateResults(0, "")

		Try
			sql.Open()
			' Every later write, including the helper calls, receives tran, so all of them commit
			' or roll back together.
			tran = sql.BeginTransaction(IsolationLevel.Serializable)

			'Set the EmployeeDirectDepositKey field on all records to the first record
			EmployeeDirectDepositEntities(ds, EmployeeKey, tran)

			'Always write to EmployeeDeductions
			tprEmployeeDeductionsParameters(EmployeeKey, sql, tran, com, comInsert, comDelete)
			' The ByRef call above replaces all three command objects, so com now holds the insert
			' command, comInsert the update command and comDelete the delete command, in the order
			' UpdateDataset receives them.
			UpdateDataset(com, comDelete, comInsert, ds, ds.Tables(0).TableName)

			If ds.Tables(0).Rows.Count > 0 Then
				' The first deductions row supplies the direct deposit key for every link written
				' below. If that column is DBNull, CInt throws and the transaction rolls back.
				Dim DirectDeposit As Integer = CInt(ds.Tables(0).Rows(0)(SU.Fields.EmployeeDirectDepositKey.ToString))
				'Set Direct Deposit Key
				Dim dvAdds As New DataView(ds.Tables(SU.Tables.EmployeeAdditionsDeductions.ToString))
				' Selects additions/deductions that are marked taken but have no deduction key
				' yet, meaning links that have not been written.
				dvAdds.RowFilter = SU.Fields.Taken.ToString & " = True And " & SU.Fields.EmployeeDeductionKey.ToString & " Is Null"

				' The loop edits only the direct deposit and taken-key columns, which are not in
				' the filter, so no row leaves the view while it is being enumerated.
				For Each drvAdds As DataRowView In dvAdds
					' A row with no direct deposit key receives the first row's key. A row that
					' already has one keeps it, and the first row's key goes into
					' EmployeeDeductionTakenKey instead.
					If drvAdds(SU.Fields.EmployeeDirectDepositKey.ToString) Is DBNull.Value Then
						drvAdds(SU.Fields.EmployeeDirectDepositKey.ToString) = DirectDeposit
					Else
						drvAdds(SU.Fields.EmployeeDeductionTakenKey.ToString) = DirectDeposit
					End If
					Dim par As SqlParameter() = {New SqlParameter("@" & SU.Fields.EmployeeKey.ToString, EmployeeKey), _
					 New SqlParameter("@" & SU.Fields.EmployeeAdditionDeductionKey.ToString, drvAdds.Row(SU.Fields.EmployeeAdditionDeductionKey.ToString)), _
					 New SqlParameter("@" & SU.Fields.EmployeeDirectDepositKey.ToString, drvAdds.Row(SU.Fields.EmployeeDirectDepositKey.ToString)), _
					 New SqlParameter("@" & SU.Fields.EmployeeDeductionTakenKey.ToString, drvAdds.Row(SU.Fields.EmployeeDeductionTakenKey.ToString)), _
					 New SqlParameter("@" & SU.Fields.PayrollTransactionKey.ToString, drvAdds.Row(SU.Fields.PayrollTransactionKey.ToString)), _
					 New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}
					' Sends the row's values as they are after the edit above, so the procedure
					' sees the key that was just assigned.
					ExecuteNonQuery(tran, CommandType.StoredProcedure, SU.Procedures.Insert.AddValuesEmployeePayrollTransaction.ToString, par)
				Next

				'Mark all the records not taken as deleted.
				dvAdds.RowFilter = SU.Fields.Taken.ToString & " = False And Not " & SU.Fields.EmployeeDeductionKey.ToString & " Is Null"
				' Rows that are untaken but already carry a deduction key are removed. The
				' original CreatedBy and CreatedDate values go with each delete so the procedure
				' can match the row as it was loaded.
				For Each drvAdds As DataRowView In dvAdds
					Dim par As SqlParameter() = {New SqlParameter("@" & SU.Fields.EmployeeDeductionKey.ToString, drvAdds.Row(SU.Fields.EmployeeDeductionKey.ToString)), _
					 New SqlParameter("@Original_" & SU.Fields.CreatedBy.ToString, drvAdds.Row(SU.Fields.CreatedBy.ToString, DataRowVersion.Original)), _
					 New SqlParameter("@Original_" & SU.Fields.CreatedDate.ToString, drvAdds.Row(SU.Fields.CreatedDate.ToString, DataRowVersion.Original)), _
					 New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}
					ExecuteNonQuery(tran, CommandType.StoredProcedure, SU.Procedures.Delete.EmployeePayrollTransaction.ToString, par)
				Next

				'Always write to EmployeeDeductionShares so there is at least one record
				'16.11.63
				tprEmployeeDeductionsShareParameters(IntegerValue(ds, SU.Fields.DeductionCodeKey.ToString), SU.LookUpValues.DeductionShares.PreTax, sql, tran, com, comInsert, comDelete)
				Dim s As Integer
				' Pass 0 handles the pre-tax tables, whose names have no suffix. Pass 1 appends
				' the After suffix and handles the after-tax copies. Both passes use the commands
				' built just above, which were given the PreTax share value.
				For s = 0 To 1
					Dim TaxBenefit As String = ""
					If s = 1 Then
						TaxBenefit = SU.AdditionalSelectInfo.After.ToString
					End If
					' Only row 0 of each share table is examined; later rows are never read.
					Dim EmployeeDeductionShareTable As DataTable = ds.Tables(SU.Tables.EmployeeDeductionShares.ToString & TaxBenefit)
					If EmployeeDeductionShareTable.Rows.Count > 0 Then
						'Delete if empty
						Dim delete As Boolean = Not BooleanValue(EmployeeDeductionShareTable.Rows(0), SU.Fields.OverrideShareExceptEmployerMatch.ToString)
						' A row with OverrideShareExceptEmployerMatch set is always kept.
						' Otherwise the scan below looks for any meaningful value and keeps the
						' row as soon as it finds one.
						If delete Then
							For Each col As DataColumn In EmployeeDeductionShareTable.Columns
								Select Case col.ColumnName
									' Key, audit and override columns never count as content. A
									' row that holds only these is deleted.
									Case SU.Fields.DeductionCodeKey.ToString, SU.Fields.EmployeeDeductionShareKey.ToString, SU.Fields.CopiedFrom.ToString, _
									  SU.Fields.CreatedBy.ToString, SU.Fields.CreatedDate.ToString, _
									  SU.Fields.OverrideShareExceptEmployerMatch.ToString
									' These columns count as content only when BooleanValue
									' reports true for them.
									Case SU.Fields.DeductionShareKey.ToString, SU.Fields.DeductionShareTypeKey.ToString, SU.Fields.MaximumContribution.ToString
										If BooleanValue(EmployeeDeductionShareTable.Rows(0), col.ColumnName) Then
											'Found a value so don't delete
											delete = False
											' Exit For leaves the column loop, not the Select
											' Case, so the scan stops at the first column that
											' holds content.
											Exit For
										End If
									' Amounts count only when non-zero. For example,
									' AmountPerPayroll 0 with every other column null deletes the
									' row, while AmountPerPayroll 25 keeps it.
									Case SU.Fields.AmountPerPayroll.ToString, SU.Fields.AmountPerYear.ToString
										If Not DecimalValue(EmployeeDeductionShareTable.Rows(0), col.ColumnName) = 0 Then
											'Found a value so don't delete
											delete = False
											Exit For
										End If
									' Any other column keeps the row as soon as it holds a
									' non-null value.
									Case Else
										If Not EmployeeDeductionShareTable.Rows(0).Item(col.ColumnName) Is DBNull.Value Then
											'Found a value so don't delete
											delete = False
											Exit For
										End If
								End Select
							Next
						End If
						If delete Then
							' Marking the row deleted and then running the update removes the
							' stored share for this pass. Its items are left untouched because the
							' else branch is skipped.
							EmployeeDeductionShareTable.Rows(0).Delete()
							UpdateDataset(com, comDelete, comInsert, ds, EmployeeDeductionShareTable.TableName)
						Else
							'Even though we only write to it before the write may have occured when
							'with the new value. so...
							If s = 1 Then
								' com is not rebuilt between passes, so only the after-tax pass
								' overwrites parameter index 2 with AfterTax before saving.
								com.Parameters(2).Value = SU.LookUpValues.DeductionShares.AfterTax
							End If
							'Record is not empty save.
							UpdateDataset(com, comDelete, comInsert, ds, EmployeeDeductionShareTable.TableName)
							'We now need to wright out the values only if changed.
							Dim EmployeeDeductionShareKey As Integer = IntegerValue(EmployeeDeductionShareTable.Rows(0), SU.Fields.EmployeeDeductionShareKey.ToString)
							' Names the item column to read: PercentTaken or AmountTaken. It stays
							' empty when no type is set.
							Dim Taken As String = ""
							' Type 1045, 1047 or 1050 reads PercentTaken, any other non-zero type
							' such as 2 reads AmountTaken, and 0 leaves Taken empty, which makes
							' the loop below treat every item as zero.
							Select Case IntegerValue(EmployeeDeductionShareTable.Rows(0), SU.Fields.NumericPercentTypeKey.ToString)
								Case 1045, 1047, 1050
									Taken = SU.Fields.PercentTaken.ToString
								Case 0
									'the same as Nothing so nothing to do
								Case Else
									Taken = SU.Fields.AmountTaken.ToString
							End Select
							Dim dvItems As New DataView(ds.Tables(SU.Tables.EmployeeDeductionItems.ToString & TaxBenefit))
							' Item rows are compared with their Original version and written by
							' direct procedure calls, not through UpdateDataset, and each item is
							' tied to the share key read just above.
							For Each drvItems As DataRowView In dvItems
								If Not drvItems(SU.Fields.EmployeeDeductionItemKey.ToString) Is DBNull.Value Then
									' A stored item whose chosen column is zero, or that has no
									' column at all, is deleted. For example, AmountTaken going
									' from 50 to 0 removes the item.
									If Taken = "" OrElse DecimalValue(drvItems.Row, Taken) = 0 Then
										'delete item
										Dim par2 As SqlParameter() = {New SqlParameter("@" & SU.Fields.EmployeeDeductionItemKey.ToString, drvItems.Row(SU.Fields.EmployeeDeductionItemKey.ToString)), _
										New SqlParameter("@Original_" & SU.Fields.CreatedBy.ToString, drvItems.Row(SU.Fields.CreatedBy.ToString, DataRowVersion.Original)), _
										New SqlParameter("@Original_" & SU.Fields.CreatedDate.ToString, drvItems.Row(SU.Fields.CreatedDate.ToString, DataRowVersion.Original)), _
										New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}
										' The delete is sent with the original audit values, in
										' the same way as the deduction deletes above.
										ExecuteNonQuery(tran, CommandType.StoredProcedure, SU.Procedures.Delete.EmployeeDeductionItems.ToString, par2)
									Else
										'may need to update item
										If DecimalValue(drvItems.Row, Taken) <> DecimalValue(drvItems.Row, Taken, DataRowVersion.Original) Then
											'Write the record
											Dim par2 As SqlParameter() = {New SqlParameter("@" & SU.Fields.EmployeeDeductionItemKey.ToString, drvItems.Row(SU.Fields.EmployeeDeductionItemKey.ToString)), _
											New SqlParameter("@" & SU.Fields.EmployeeDeductionShareKey.ToString, EmployeeDeductionShareKey), _
											New SqlParameter("@" & SU.Fields.DeductionItemKey.ToString, drvItems.Row(SU.Fields.DeductionItemKey.ToString)), _
											New SqlParameter("@" & Taken, drvItems.Row(Taken)), _
											New SqlParameter("@Original_" & SU.Fields.CreatedBy.ToString, drvItems.Row(SU.Fields.CreatedBy.ToString, DataRowVersion.Original)), _
											New SqlParameter("@Original_" & SU.Fields.CreatedDate.ToString, drvItems.Row(SU.Fields.CreatedDate.ToString, DataRowVersion.Original)), _
											New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}
											' This runs only when the value actually changed, so
											' 50 becoming 75 is written and 50 staying 50 is
											' skipped. The parameter name is built from Taken, so
											' the procedure is sent either @PercentTaken or
											' @AmountTaken.
											ExecuteNonQuery(tran, CommandType.StoredProcedure, SU.Procedures.Update.EmployeeDeductionItems.ToString, par2)
										End If
									End If
								Else
									' A new item is inserted only when there is a column to read
									' and its value is non-zero. A new item with value 0 is never
									' stored.
									If Not Taken = "" AndAlso Not DecimalValue(drvItems.Row, Taken) = 0 Then
										'Write the record
										Dim par2 As SqlParameter() = {New SqlParameter("@" & SU.Fields.EmployeeDeductionShareKey.ToString, EmployeeDeductionShareKey), _
										New SqlParameter("@" & SU.Fields.DeductionItemKey.ToString, drvItems.Row(SU.Fields.DeductionItemKey.ToString)), _
										New SqlParameter("@" & Taken, drvItems.Row(Taken)), _
										New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}
										ExecuteNonQuery(tran, CommandType.StoredProcedure, SU.Procedures.Insert.AddValuesEmployeeDeductionItems.ToString, par2)

									End If
								End If
							Next
						End If
					End If
				Next
			End If

			' Commits only after both passes have finished, so a failure in the after-tax items
			' also undoes the deduction rows.
			If Not tran Is Nothing Then tran.Commit()
		Catch ex As Exception
			' The exception is turned into an UpdateResults for the caller and is not rethrown.
			results = SystemExceptionMessage(ex)
			If Not tran Is Nothing Then tran.Rollback()
		Finally
			' The connection is closed and disposed whether the save succeeds or fails.
			If Not sql Is Nothing AndAlso Not sql.State = ConnectionState.Closed Then
				sql.Close()
			End If
			sql.Dispose()
		End Try

		' On success this is still the UpdateResults(0, "") created at the start.
		Return results
	End Function

	''' <summary>
	''' Builds the insert, update and delete stored-procedure commands for the deductions table, all
	''' bound to the open connection and its transaction. Each is assigned back through ByRef, so
	''' any commands the caller passed in are replaced. It must run after BeginTransaction:
	''' SqlClient refuses a command on a connection with a pending local transaction unless that
	''' command's Transaction is set.
	''' </summary>
	Private Sub tprEmployeeDeductionsParameters(ByVal EmployeeKey As Integer, ByRef cnMain As SqlConnection, ByRef trans As SqlTransaction, ByRef comInsert As SqlCommand, ByRef comUpdate As SqlCommand, ByRef comDelete As SqlCommand)
		comInsert = New SqlCommand
		comUpdate = New SqlCommand
		comDelete = New SqlCommand
		'***************
		With comInsert
			.Connection = cnMain
			' Copies the transaction reference that exists at call time. A transaction started
			' later would not reach these commands.
			.Transaction = trans
			.CommandType = CommandType.StoredProcedure
			.CommandText = SU.Procedures.Insert.AddValuesEmployeeDeductions.ToString

			' Each parameter's source column and row version tell the update to take its value
			' from the matching DataRow column. Parameters with an empty source column keep their
			' fixed Value instead.
			.Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
			' On insert the employee key is a fixed value taken from the argument, not from the
			' row, so every inserted row is written for this employee. The insert also has no
			' DeductionCodeKey parameter.
			.Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeKey.ToString, EmployeeKey))
			.Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeDirectDepositKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeDirectDepositKey.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlParameter("@" & SU.Fields.WithholdingCodeKey.ToString, SqlDbType.VarChar, 20, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.WithholdingCodeKey.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlParameter("@" & SU.Fields.DatePaidKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.DatePaidKey.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlParameter("@" & SU.Fields.ReferenceNumber.ToString, SqlDbType.VarChar, 1000, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ReferenceNumber.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlParameter("@" & SU.Fields.DatePaid.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.DatePaid.ToString, DataRowVersion.Current, Nothing))
			' The current user key is fixed when the command is built, not read per row.
			.Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
		End With
		'***************
		'***************
		With comUpdate
			.Connection = cnMain
			.Transaction = trans
			.CommandType = CommandType.StoredProcedure
			' The update identifies the row by DeductionCodeKey and, unlike the insert, takes
			' EmployeeKey from the row itself.
			.CommandText = SU.Procedures.Update.EmployeeDeductions.ToString

			.Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlParameter("@" & SU.Fields.DeductionCodeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.DeductionCodeKey.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeKey.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeDirectDepositKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeDirectDepositKey.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlParameter("@" & SU.Fields.WithholdingCodeKey.ToString, SqlDbType.VarChar, 20, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.WithholdingCodeKey.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlParameter("@" & SU.Fields.DatePaidKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.DatePaidKey.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlParameter("@" & SU.Fields.ReferenceNumber.ToString, SqlDbType.VarChar, 1000, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ReferenceNumber.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlParameter("@" & SU.Fields.DatePaid.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.DatePaid.ToString, DataRowVersion.Current, Nothing))
			' Original CreatedBy and CreatedDate are read from DataRowVersion.Original, so the
			' values sent are the ones loaded, not any later edits.
			.Parameters.Add(New SqlParameter("@Original_" & SU.Fields.CreatedBy.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.CreatedBy.ToString, DataRowVersion.Original, Nothing))
			.Parameters.Add(New SqlParameter("@Original_" & SU.Fields.CreatedDate.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.CreatedDate.ToString, DataRowVersion.Original, Nothing))
			.Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
		End With
		'***************
		'***************
		With comDelete
			.Connection = cnMain
			.Transaction = trans
			.CommandType = CommandType.StoredProcedure
			.CommandText = SU.Procedures.Delete.EmployeeDeductions.ToString

			.Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
			' The delete identifies the row by DeductionCodeKey. The original audit columns are
			' passed with it, in the same way as for the update.
			.Parameters.Add(New SqlParameter("@" & SU.Fields.DeductionCodeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.DeductionCodeKey.ToString, DataRowVersion.Current, Nothing))
			.Parameters.Add(New SqlParameter("@Original_" & SU.Fields.CreatedBy.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.CreatedBy.ToString, DataRowVersion.Original, Nothing))
			.Parameters.Add(New SqlParameter("@Original_" & SU.Fields.CreatedDate.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.CreatedDate.ToString, DataRowVersion.Original, Nothing))
			.Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
		End With
		'***************
	End Sub

#End Region
End Class
