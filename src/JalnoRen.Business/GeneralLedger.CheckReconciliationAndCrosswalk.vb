' Saves general-ledger bank reconciliation data and the ledger crosswalk to SQL Server through
' stored procedures. Each method opens its own connection from ConnectionString and closes and
' disposes it in Finally. The reconciliation save either hands a statement batch to GlBatchesSave
' or sends edited transaction and statement rows through UpdateDataset, all inside one
' serializable transaction. The single-row transaction save checks the state of the first row,
' calls the matching insert, update or delete procedure, and hands the refreshed row back through
' ByRef arguments. Every method turns a thrown exception into the UpdateResults from
' SystemExceptionMessage instead of letting it escape, and Option Compare Text makes string checks
' such as DataGroup ignore case.
Option Compare Text

#Region "Imports"

Option Explicit On

Imports System.Data
Imports System.Data.SqlClient
Imports System.Windows.Forms

Imports JalnoRen.Data
Imports JalnoRen.Data.SqlHelper

#End Region

#Region "GeneralLedger"
Partial Public Class GeneralLedger
	Inherits SasBusiness

#Region "Members"

#End Region

#Region "GLChekReconciliation"

#Region "Save"
	''' <summary>
	''' DataGroup picks the work. Statement sends the whole dataset to GlBatchesSave as a
	''' cash-journal reconciliation batch. Transactions saves the reconciliation transactions table
	''' and then the statements table. Any other value commits an empty transaction. On the
	''' non-Statement paths, table 0 must hold at least one row, and its first row supplies the
	''' batch key and the reconciliation date.
	''' </summary>
	Private Function GLCheckReconciliationSave(ByVal ds As DataSet, ByVal DataGroup As String) As NortaNix.UpdateResults

		Dim SqlConn As New SqlConnection(ConnectionString)
		Dim SqlTrans As SqlTransaction = Nothing

		Dim qCommand As New SqlCommand
		Dim iCommand As New SqlCommand
		Dim dCommand As New SqlCommand

		Dim ur As NortaNix.UpdateResults = New NortaNix.UpdateResults(0, "")

		Try
			SqlConn.Open()
			' All work below runs in this one transaction, so a failure in the statement update
			' also undoes the transaction update. Serializable isolation keeps the rows read under
			' it locked until commit.
			SqlTrans = SqlConn.BeginTransaction(IsolationLevel.Serializable)

			' Because of Option Compare Text, "statement" or "STATEMENT" also takes this branch.
			' The row count isn't checked on this path, so an empty table 0 still reaches
			' GlBatchesSave.
			If DataGroup = "Statement" Then
				' The result from GlBatchesSave becomes the return value. The transaction is still
				' committed below whenever no exception is thrown, whatever that result says.
				ur = GlBatchesSave(SqlConn, SqlTrans, ds, NortaNix.SU.LookUpValues.BatchTypes.GL_Reconciliation, NortaNix.SU.LookUpValues.JournalCodes.Cash)

			ElseIf ds.Tables(0).Rows.Count > 0 Then
				qCommand = New SqlCommand
				iCommand = New SqlCommand
				dCommand = New SqlCommand

				If DataGroup = "Transactions" Then

					' The batch key is read from the first row of table 0 through CInt, so a
					' DBNull there throws and the catch rolls everything back. The reconciliation
					' date comes from that same row.
					SelectedKeySet(ds.Tables(NortaNix.SU.Tables.GL_ReconciliationTransactions.ToString),
									NortaNix.SU.Fields.GL_ReconciliationTransactionKey.ToString,
									NortaNix.SU.Fields.GL_ReconciliationStatementKey.ToString,
									CInt(ds.Tables(0).Rows(0).Item(NortaNix.SU.Fields.GL_BatchKey.ToString)),
									NortaNix.SU.Fields.GL_ReconciliationDate.ToString,
									ds.Tables(0).Rows(0).Item(NortaNix.SU.Fields.ReconciliationDate.ToString))

					With iCommand
						.Connection = SqlConn
						.Transaction = SqlTrans
						.CommandType = CommandType.StoredProcedure
						.CommandText = NortaNix.SU.Procedures.Update.GL_ReconciliationTransactionsReconcile.ToString
						' Each parameter names its source column, so UpdateDataset fills it from
						' each row in turn. The Original_ parameters take the row's original
						' version, meaning the values loaded before editing.
						.Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
						.Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.GL_TransactionKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.GL_TransactionKey.ToString, DataRowVersion.Current, Nothing))
						.Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.GL_ReconciliationStatementKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.GL_ReconciliationStatementKey.ToString, DataRowVersion.Current, Nothing))
						.Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.GL_ReconciliationDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.GL_ReconciliationDate.ToString, DataRowVersion.Current, Nothing))
						.Parameters.Add(New SqlParameter("@Original_" & NortaNix.SU.Fields.PrimaryKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.PrimaryKey.ToString, DataRowVersion.Original, Nothing))
						.Parameters.Add(New SqlParameter("@Original_" & NortaNix.SU.Fields.GL_ReconciliationTransactionChangedDate.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.GL_ReconciliationTransactionChangedDate.ToString, DataRowVersion.Original, Nothing))
						' CurrentUserKey has no source column, so every row is sent with the one
						' value read when the command is built.
						.Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
					End With

					' The reconcile command goes in the third slot, the same slot GlCrosswalkSave
					' fills with its update command. The other two slots get blank commands with
					' no connection or text.
					Call UpdateDataset(qCommand, dCommand, iCommand, ds, NortaNix.SU.Tables.GL_ReconciliationTransactions.ToString)

					' This is the four-argument form, with no date, using the statements table
					' together with the same key field names and batch key.
					SelectedKeySet(ds.Tables(NortaNix.SU.Tables.GL_ReconciliationStatements.ToString),
								NortaNix.SU.Fields.GL_ReconciliationTransactionKey.ToString,
								NortaNix.SU.Fields.GL_ReconciliationStatementKey.ToString,
								CInt(ds.Tables(0).Rows(0).Item(NortaNix.SU.Fields.GL_BatchKey.ToString)))

					' A fresh command keeps the reconcile procedure's parameters and text from
					' carrying over into the statements call.
					iCommand = New SqlCommand

					With iCommand
						.Connection = SqlConn
						.Transaction = SqlTrans
						.CommandType = CommandType.StoredProcedure
						.CommandText = NortaNix.SU.Procedures.Update.GL_ReconciliationStatements.ToString
						.Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
						.Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.GL_ReconciliationKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.GL_ReconciliationKey.ToString, DataRowVersion.Current, Nothing))
						.Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.GL_ReconciliationStatementKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.GL_ReconciliationStatementKey.ToString, DataRowVersion.Current, Nothing))
						.Parameters.Add(New SqlParameter("@Original_" & NortaNix.SU.Fields.PrimaryKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.PrimaryKey.ToString, DataRowVersion.Original, Nothing))
						' Statement rows are matched on the same change-date column name that
						' transaction rows use.
						.Parameters.Add(New SqlParameter("@Original_" & NortaNix.SU.Fields.GL_ReconciliationTransactionChangedDate.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.GL_ReconciliationTransactionChangedDate.ToString, DataRowVersion.Original, Nothing))
						.Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
					End With

					' Running this after the transaction rows keeps both tables' updates in the
					' one transaction. A failure here also rolls back the transaction rows saved
					' just before.
					Call UpdateDataset(qCommand, dCommand, iCommand, ds, NortaNix.SU.Tables.GL_ReconciliationStatements.ToString)

				End If
			End If

			If SqlTrans IsNot Nothing Then
				SqlTrans.Commit()
			End If

		Catch ex As Exception

			' SqlTrans is still Nothing if Open or BeginTransaction threw, and then there is
			' nothing to roll back.
			If SqlTrans IsNot Nothing Then
				SqlTrans.Rollback()
			End If

			' The exception is returned as a result instead of being rethrown, so callers learn of
			' failures only by checking ur.
			ur = SystemExceptionMessage(ex)

		Finally
			' Open may have failed and left the connection closed. Dispose runs in either case.
			If SqlConn IsNot Nothing AndAlso SqlConn.State <> ConnectionState.Closed Then
				SqlConn.Close()
			End If

			SqlConn.Dispose()

		End Try

		GLCheckReconciliationSave = ur

	End Function

	''' <summary>
	''' Saves only the first row of table 0 and picks the insert, update or delete procedure by its
	''' RowState. On insert or update, the caller's ds is replaced by the dataset the procedure
	''' returns, and dr points to that dataset's first row. On delete, dr becomes Nothing. An
	''' unchanged or detached row causes no call, and the initial result is returned.
	''' </summary>
	Private Function GLCheckReconciliationTransactionsSave(ByRef ds As DataSet, ByRef dr As DataRow, ByVal BatchKey As Integer) As NortaNix.UpdateResults

		Dim SqlConn As New SqlConnection(ConnectionString)
		' SqlTrans is never assigned in this method, so the Commit and Rollback blocks below never
		' run and each procedure call stands on its own.
		Dim SqlTrans As SqlTransaction = Nothing

		Dim ur As NortaNix.UpdateResults = New NortaNix.UpdateResults(0, "")

		Try
			SqlConn.Open()

			' The With target is evaluated once, so .Item keeps reading the original row even
			' after ds is reassigned inside the Added branch.
			With ds.Tables(0).Rows(0)
				Select Case .RowState

					Case DataRowState.Added
						Dim ia As SqlParameter() =
							New SqlParameter() {
							New SqlParameter("@" & NortaNix.SU.Fields.GL_AccountKey.ToString, .Item(NortaNix.SU.Fields.GL_AccountKey.ToString)),
							New SqlParameter("@" & NortaNix.SU.Fields.GL_BatchKey.ToString, BatchKey),
							New SqlParameter("@" & NortaNix.SU.Fields.GL_EntryTypeKey.ToString, NortaNix.SU.LookUpValues.EntryTypes.Check),
							New SqlParameter("@" & NortaNix.SU.Fields.Amount.ToString, .Item(NortaNix.SU.Fields.Amount.ToString)),
							New SqlParameter("@" & NortaNix.SU.Fields.CheckComment.ToString, DBNull.Value),
							New SqlParameter("@" & NortaNix.SU.Fields.GL_CreditReconciledDate.ToString, .Item(NortaNix.SU.Fields.GL_CreditReconciledDate.ToString)),
							New SqlParameter("@CurrentUserKey", NortaNix.SystemSettings.CurrentUserKey)}
						' Index 4 is the CheckComment parameter, which starts as DBNull. A
						' GL_CheckComment column wins over a CheckComment column, and with neither
						' column the comment is sent as null. Example: a table carrying both
						' columns sends the value from GL_CheckComment.
						If ds.Tables(0).Columns.IndexOf(NortaNix.SU.Fields.GL_CheckComment.ToString) >= 0 Then
							ia(4).Value = .Item(NortaNix.SU.Fields.GL_CheckComment.ToString)
						ElseIf ds.Tables(0).Columns.IndexOf(NortaNix.SU.Fields.CheckComment.ToString) >= 0 Then
							ia(4).Value = .Item(NortaNix.SU.Fields.CheckComment.ToString)
						End If
						' The returned dataset replaces the caller's ds through ByRef, so the
						' procedure must return at least one row. An empty result throws at
						' Rows(0) and comes back as an error result, but ds has already been
						' replaced by then.
						ds = SqlHelper.ExecuteDataset(SqlConn, CommandType.StoredProcedure, NortaNix.SU.Procedures.Insert.GL_ReconciliationTransactions.ToString, ia)
						dr = ds.Tables(0).Rows(0)

					Case DataRowState.Modified
						' This uses the insert layout plus the reconciliation key at index 0,
						' which moves the comment parameter to index 5. Entry type is again always
						' Check. The Original_ values come from the row's current version, because
						' .Item reads that version by default.
						Dim ua As SqlParameter() =
							New SqlParameter() {
							New SqlParameter("@" & NortaNix.SU.Fields.GL_ReconciliationKey.ToString, .Item(NortaNix.SU.Fields.GL_ReconciliationKey.ToString)),
							New SqlParameter("@" & NortaNix.SU.Fields.GL_AccountKey.ToString, .Item(NortaNix.SU.Fields.GL_AccountKey.ToString)),
							New SqlParameter("@" & NortaNix.SU.Fields.GL_BatchKey.ToString, BatchKey),
							New SqlParameter("@" & NortaNix.SU.Fields.GL_EntryTypeKey.ToString, NortaNix.SU.LookUpValues.EntryTypes.Check),
							New SqlParameter("@" & NortaNix.SU.Fields.Amount.ToString, .Item(NortaNix.SU.Fields.Amount.ToString)),
							New SqlParameter("@" & NortaNix.SU.Fields.CheckComment.ToString, DBNull.Value),
							New SqlParameter("@" & NortaNix.SU.Fields.GL_CreditReconciledDate.ToString, .Item(NortaNix.SU.Fields.GL_CreditReconciledDate.ToString)),
							New SqlParameter("@Original_" & NortaNix.SU.Fields.PrimaryKey.ToString, .Item(NortaNix.SU.Fields.PrimaryKey.ToString)),
							New SqlParameter("@Original_" & NortaNix.SU.Fields.GL_ReconciliationTransactionChangedDate.ToString, .Item(NortaNix.SU.Fields.GL_ReconciliationTransactionChangedDate.ToString)),
							New SqlParameter("@CurrentUserKey", NortaNix.SystemSettings.CurrentUserKey)}
						If ds.Tables(0).Columns.IndexOf(NortaNix.SU.Fields.GL_CheckComment.ToString) >= 0 Then
							ua(5).Value = .Item(NortaNix.SU.Fields.GL_CheckComment.ToString)
						ElseIf ds.Tables(0).Columns.IndexOf(NortaNix.SU.Fields.CheckComment.ToString) >= 0 Then
							ua(5).Value = .Item(NortaNix.SU.Fields.CheckComment.ToString)
						End If
						' As with the insert, the caller's ds and dr are replaced by the row the
						' update procedure returns.
						ds = SqlHelper.ExecuteDataset(SqlConn, CommandType.StoredProcedure, NortaNix.SU.Procedures.Update.GL_ReconciliationTransactions.ToString, ua)
						dr = ds.Tables(0).Rows(0)

					Case DataRowState.Deleted
						' A deleted row has no current version, so each value must be read with
						' DataRowVersion.Original. A plain read would throw.
						Dim da As SqlParameter() =
							New SqlParameter() {
							New SqlParameter("@" & NortaNix.SU.Fields.GL_ReconciliationKey.ToString, .Item(NortaNix.SU.Fields.GL_ReconciliationKey.ToString, DataRowVersion.Original)),
							New SqlParameter("@Original_" & NortaNix.SU.Fields.PrimaryKey.ToString, .Item(NortaNix.SU.Fields.PrimaryKey.ToString, DataRowVersion.Original)),
							New SqlParameter("@Original_" & NortaNix.SU.Fields.GL_ReconciliationTransactionChangedDate.ToString, .Item(NortaNix.SU.Fields.GL_ReconciliationTransactionChangedDate.ToString, DataRowVersion.Original)),
							New SqlParameter("@CurrentUserKey", NortaNix.SystemSettings.CurrentUserKey)}
						' The dataset this call returns is discarded.
						SqlHelper.ExecuteDataset(SqlConn, CommandType.StoredProcedure, NortaNix.SU.Procedures.Delete.GL_ReconciliationTransactions.ToString, da)
						' AcceptChanges removes the deleted row from the local dataset, and
						' setting dr to Nothing tells the caller the row is gone.
						ds.AcceptChanges()
						dr = Nothing

				End Select
			End With

			If SqlTrans IsNot Nothing Then
				SqlTrans.Commit()
			End If

		Catch ex As Exception

			If SqlTrans IsNot Nothing Then
				SqlTrans.Rollback()
			End If

			ur = SystemExceptionMessage(ex)

		Finally

			If SqlConn IsNot Nothing AndAlso SqlConn.State <> ConnectionState.Closed Then
				SqlConn.Close()
			End If

			SqlConn.Dispose()

		End Try

		GLCheckReconciliationTransactionsSave = ur

	End Function
#End Region

#End Region

#Region "Crosswalk"

	''' <summary>
	''' Saves crosswalk rows from table 0 without a transaction, then runs a validation procedure
	''' and reports its error count. DoDelete decides whether deleted rows reach the database or are
	''' only dropped locally.
	''' </summary>
	Private Function GlCrosswalkSave(ByVal ds As DataSet, ByVal DoDelete As Boolean) As NortaNix.UpdateResults

		Dim SqlConn As New SqlConnection(ConnectionString)
		Dim iCommand As New SqlCommand
		Dim uCommand As New SqlCommand
		Dim dCommand As New SqlCommand

		Dim ndx As Integer
		Dim ur As NortaNix.UpdateResults = New NortaNix.UpdateResults(0, "")

		Try
			' Inserts and updates both go through the same update procedure with identical
			' parameters, so that procedure receives new and existing rows alike.
			With iCommand
				.Connection = SqlConn
				.CommandType = CommandType.StoredProcedure
				.CommandText = NortaNix.SU.Procedures.Update.GL_CrossWalk.ToString
				.Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
				.Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.GL_CrossWalkKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.GL_CrossWalkKey.ToString, DataRowVersion.Current, Nothing))
				.Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.GL_AccountKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.GL_AccountKey.ToString, DataRowVersion.Current, Nothing))
				.Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.JournalCode.ToString, SqlDbType.VarChar, 36, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.JournalCode.ToString, DataRowVersion.Current, Nothing))
				.Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.AlternateKey.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.AlternateKey.ToString, DataRowVersion.Current, Nothing))
			End With

			With uCommand
				.Connection = SqlConn
				.CommandType = CommandType.StoredProcedure
				.CommandText = NortaNix.SU.Procedures.Update.GL_CrossWalk.ToString
				.Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
				.Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.GL_CrossWalkKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.GL_CrossWalkKey.ToString, DataRowVersion.Current, Nothing))
				.Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.GL_AccountKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.GL_AccountKey.ToString, DataRowVersion.Current, Nothing))
				.Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.JournalCode.ToString, SqlDbType.VarChar, 36, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.JournalCode.ToString, DataRowVersion.Current, Nothing))
				.Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.AlternateKey.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.AlternateKey.ToString, DataRowVersion.Current, Nothing))
			End With

			' dCommand is set up only when DoDelete is true. Otherwise it stays blank, and the
			' loop below removes deleted rows from table 0 before the save.
			If DoDelete Then
				With dCommand
					.Connection = SqlConn
					.CommandType = CommandType.StoredProcedure
					.CommandText = NortaNix.SU.Procedures.Delete.GL_CrossWalk.ToString
					.Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
					.Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.GL_CrossWalkKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.GL_CrossWalkKey.ToString, DataRowVersion.Current, Nothing))
				End With
			Else
				' The loop runs backwards because AcceptChanges on a deleted row removes it from
				' the collection and shifts the later indexes. Example: with rows 0 to 4 and rows
				' 1 and 3 deleted, counting down visits 3 and then 1, and each removal leaves the
				' rows still to be visited in place.
				For ndx = ds.Tables(0).Rows.Count - 1 To 0 Step -1
					If ds.Tables(0).Rows(ndx).RowState = DataRowState.Deleted Then
						ds.Tables(0).Rows(ndx).AcceptChanges()
					End If
				Next
			End If

			' The commands above were bound to SqlConn before it was opened. Opening it here,
			' after the local pruning, keeps it open only for the save and the validation.
			SqlConn.Open()

			' The name of table 0 is used, so whichever table sits first in ds is the one saved.
			Call UpdateDataset(iCommand, dCommand, uCommand, ds, ds.Tables(0).TableName)

			' The validation procedure takes no parameters, so it checks the crosswalk as stored,
			' after the save above has already been applied.
			Dim i As Object = SqlHelper.ExecuteScalar(SqlConn, CommandType.StoredProcedure, NortaNix.SU.Procedures.Validate.GL_CrossWalk.ToString)

			' Example: a scalar of 3 gives "3 error(s) in crosswalk." The rows stay saved even
			' when errors are reported; only ResultMessage changes.
			If EVDEREL.EVDERELNumbers.IntegerValue(i) > 0 Then ur.ResultMessage = i.ToString & " error(s) in crosswalk."


		Catch ex As Exception

			' Errors from the save or the validation replace any message set above.
			ur = SystemExceptionMessage(ex)

		Finally
			If SqlConn IsNot Nothing AndAlso SqlConn.State <> ConnectionState.Closed Then
				SqlConn.Close()
			End If

			SqlConn.Dispose()

		End Try

		GlCrosswalkSave = ur

	End Function

#End Region

End Class
#End Region
