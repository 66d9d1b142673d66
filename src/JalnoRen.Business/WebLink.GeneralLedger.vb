Option Compare Text
Imports system.Reflection
Imports system.Diagnostics
Imports System.text
Imports JalnoRen
Imports SU = NortaNix.SU
Imports NortaNix.SU
Imports EVDEREL
Imports EVDEREL.EVDERELDates
Imports EVDEREL.EVDERELStrings
Imports EVDEREL.EVDERELNumbers
Imports EVDEREL.EVDERELBooleans
Imports EVDEREL.EVDERELCurrency
Imports EVDEREL.EVDERELMisc
Imports NortaNix.SU.Fields

Partial Public Class WebLink
	Inherits SasBusiness

	Partial Public Class GeneralLedger
		Inherits WebLink

		''' <summary>
		''' Renames the unnamed result tables that a stored procedure returns, keyed by the
		''' procedure name, so callers can reach them by table name; any procedure not listed here
		''' falls through to the base class mapping.
		''' </summary>
		Friend Overrides Function NameDataTables(ByVal ProcedureName As String, ByVal ds As DataSet) As DataSet
			Try
				Select Case ProcedureName
					Case SU.Procedures.Select.ReceivedFrom.ToString
						' The single-record select yields a second result set, which is named
						' ReceivedFroms here; table 0 keeps its default name.
						ds.Tables(1).TableName = SU.Tables.ReceivedFroms.ToString
					Case SU.Procedures.Select.ReceivedFroms.ToString
						' The edit-mode select returns four extra result sets in a fixed order
						' (groups, locals, vendors, then the record). Renaming by position means a
						' change in the procedure's result order would silently mislabel these
						' tables.
						ds.Tables(1).TableName = SU.Tables.GLGroups.ToString
						ds.Tables(2).TableName = SU.Tables.Locals.ToString
						ds.Tables(3).TableName = SU.Tables.Vendors.ToString
						ds.Tables(4).TableName = SU.Tables.ReceivedFroms.ToString
						' The two ID columns are stripped from the edit-mode result.
						' UpdateReceivedFrom strips the same two columns after a save, so both
						' paths hand the caller the same column set.
						RemoveColumn(ds, SU.Procedures.Select.ReceivedFroms.ToString, SU.Fields.ReceivedFromLocalID.ToString)
						RemoveColumn(ds, SU.Procedures.Select.ReceivedFroms.ToString, SU.Fields.ReceivedFromVendorID.ToString)


					Case Else
						ds = MyBase.NameDataTables(ProcedureName, ds)
				End Select
			Catch ex As Exception
				' Errors are logged and swallowed, and the dataset is still returned. Renames made
				' before the failure stay in place; for example, if table 3 is missing, tables 1
				' and 2 are already renamed.
				LogSystemException(ex, MethodInfo.GetCurrentMethod.Name, "")
			End Try
			Return ds
		End Function

#Region "ReceivedFroms"
		Public Function SearchReceivedFrom() As DataSet
			If Not LoggedIn() Then Return Nothing
			' No parameters are passed, so the search runs with whatever defaults the procedure
			' has.
			Return GetDataSet(Procedures.Search.ReceivedFroms.ToString)
		End Function
		Public Function GetReceivedFrom(ReceivedFromKey As Integer, Optional ByVal bWantToEdit As Boolean = False) As DataSet
			Dim Sqlparameters() As SqlClient.SqlParameter = {New SqlClient.SqlParameter("@Key", ReceivedFromKey)}
			Return GetReceivedFrom(Sqlparameters, bWantToEdit)
		End Function
		Public Function GetReceivedFrom(ReceivedFromID As String, Optional ByVal bWantToEdit As Boolean = False) As DataSet
			Dim Sqlparameters() As SqlClient.SqlParameter = {New SqlClient.SqlParameter("@ID", ReceivedFromID)}
			Return GetReceivedFrom(Sqlparameters, bWantToEdit)
		End Function
		''' <summary>
		''' Edit mode requires EditReceivedFroms rights and uses the multi-table procedure, which
		''' also returns lookup tables for editing. Read mode uses the single-record procedure.
		''' </summary>
		Private Function GetReceivedFrom(SqlParameters() As SqlClient.SqlParameter, ByVal bWantToEdit As Boolean) As DataSet
			If Not LoggedIn() Then Return Nothing
			Dim ds As DataSet = Nothing
			If bWantToEdit Then
				' ValidateReceivedFromRights either returns True or throws, so a caller without
				' rights gets an exception from here rather than Nothing.
				If Not ValidateReceivedFromRights() Then Return Nothing

				ds = GetDataSet(Procedures.Select.ReceivedFroms.ToString, SqlParameters)
			Else
				ds = GetDataSet(Procedures.Select.ReceivedFrom.ToString, SqlParameters)
			End If
			Return ds
		End Function
		''' <summary>
		''' Saves the first row of table 0 only. ds is ByRef, but this method does not replace it,
		''' and every failure, including the login check inside the Try, ends in CatchError.
		''' </summary>
		Public Sub UpdateReceivedFrom(ByRef ds As DataSet)
			If Not LoggedIn() Then Throw New Exception("Could not save.")
			Try
				If Not ValidateReceivedFromRights() Then Exit Sub
				' An empty table is rejected before Rows(0) is read, which would otherwise raise
				' an index error.
				If ds.Tables(0).Rows.Count = 0 Then
					Throw New InvalidDataError(WebLink.InvalidDataError.DataException.DataNotFound, "Dataset is empty.")
				End If
				Dim dr As DataRow = ds.Tables(0).Rows(0)
				Select Case dr.RowState
					Case DataRowState.Deleted
						Throw New InvalidDataError(WebLink.InvalidDataError.DataException.DataWasDeleted, "Dataset is deleted.")
					Case Else
						' Nothing is sent to the database when the dataset has no changes.
						If Not DataChanged(ds) Then Exit Sub
						Dim GeneralLedger As New Business.GeneralLedger
						Dim Results As NortaNix.UpdateResults
						Results = GeneralLedger.GLReceivedFromsSave(ds)
						' The columns are removed right after the save, whether or not the save
						' succeeded, so the caller's dataset matches the shape produced by
						' NameDataTables.
						RemoveColumn(ds, SU.Procedures.Select.ReceivedFroms.ToString, SU.Fields.ReceivedFromLocalID.ToString)
						RemoveColumn(ds, SU.Procedures.Select.ReceivedFroms.ToString, SU.Fields.ReceivedFromVendorID.ToString)
						If Results.ErrorNumber <> 0 Then
							Throw New Exception("Could not save.")
						End If

				End Select

			Catch ex As Exception
				CatchError(ex)
			End Try
		End Sub
		''' <summary>
		''' Security is disposed on both the failing and the passing path, before the throw and
		''' before the return.
		''' </summary>
		Private Function ValidateReceivedFromRights() As Boolean
			Dim Security As New Security(UserKey, _SourceIP, _DatabasePath, _AppUserPassword)
			If Not Security.UserAccess(WebLink.Security.AccessOptions.EditReceivedFroms) Then
				Security.Dispose()
				Throw New InvalidCredentialError(InvalidCredentialError.InvalidCredentialErrors.AccessViolation, "User doesn't have EditReceivedFroms rights", _SourceIP, UserKey)
			End If
			Security.Dispose()
			Return True
		End Function
#End Region
		Public Sub New(ByVal UserKey As Integer, ByVal SourceIP As String, ByVal DatabasePath As String, ByVal AppUserPassword As String)
			MyBase.New(UserKey, SourceIP, DatabasePath, AppUserPassword)
		End Sub
		''' <summary>
		''' Turns the chart-of-account number into its key from the first row GetCOA returns, then
		''' runs the requisition search with that key. A number with no rows raises an index error,
		''' which goes to CatchError.
		''' </summary>
		Public Function RequisitionDetailsChartOfAccountSelect(ByVal COANum As String, ByVal RequisitionKey As Integer) As DataSet
			Try
				If Not LoggedIn() Then Return Nothing
				Dim iCOAKey As Integer, ds As DataSet
				ds = GetCOA(COANum, False)
				iCOAKey = ds.Tables(0).Rows(0)(Fields.ChartOfAccountKey.ToString)
				Dim Params() As SqlClient.SqlParameter = {New SqlClient.SqlParameter("@ChartOfAccountKey", iCOAKey),
														  New SqlClient.SqlParameter("@RequisitionKey", RequisitionKey),
														  New SqlClient.SqlParameter("@ShowBudgetBalances", 1)}
				Return GetDataSet(Procedures.Select.RequisitionDetailsChartOfAccountSearch.ToString, Params)
			Catch ex As Exception
				CatchError(ex)
				Return Nothing
			End Try
		End Function
		''' <summary>
		''' Same number-to-key resolution as above, then fetches the balance for that account and
		''' processing month.
		''' </summary>
		Public Function ManualJournalEntriesBalance(ByVal COANum As String, ByVal ProcessingMonth As String) As DataSet
			Try
				If Not LoggedIn() Then Return Nothing
				Dim iCOAKey As Integer, ds As DataSet
				ds = GetCOA(COANum, False)
				iCOAKey = ds.Tables(0).Rows(0)(Fields.ChartOfAccountKey.ToString)

				Dim Params() As SqlClient.SqlParameter = {New SqlClient.SqlParameter("@ChartOfAccountKey", iCOAKey),
														  New SqlClient.SqlParameter("@ProcessingMonth", ProcessingMonth)}
				Return GetDataSet(Procedures.Select.ManualJournalEntriesBalance.ToString, Params)
			Catch ex As Exception
				CatchError(ex)
				Return Nothing
			End Try

		End Function

#Region "Cash Receipts"


		''' <summary>
		''' 
		''' </summary>
		''' <paramname="ReceivedFromID">System.String</paramname>
		''' <paramname="ProcessingMonth">System.String</paramname>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function ReceivedFromCOAsSelect(ByVal ReceivedFromID As String, ByVal ProcessingMonth As String) As DataSet
			Try
				If Not LoggedIn() Then Return Nothing
				Dim ds As DataSet
				' Uses the read-only lookup (bWantToEdit False), so no edit rights are needed just
				' to resolve the ID into a key for the Integer overload.
				ds = GetReceivedFrom(ReceivedFromID)
				Dim iReceivedFromKey As Integer = ds.Tables(0).Rows(0)(Fields.ReceivedFromKey.ToString)

				Return ReceivedFromCOAsSelect(iReceivedFromKey, ProcessingMonth)
			Catch ex As Exception
				CatchError(ex)
				Return Nothing
			End Try

		End Function
		''' <summary>
		''' 
		''' </summary>
		''' <paramname="ReceivedFromKey">System.Int</paramname>
		''' <paramname="ProcessingMonth">System.String</paramname>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function ReceivedFromCOAsSelect(ByVal ReceivedFromKey As Integer, ByVal ProcessingMonth As String) As DataSet
			Try
				If Not LoggedIn() Then Return Nothing
				Dim Params() As SqlClient.SqlParameter = {New SqlClient.SqlParameter("@ReceivedFromKey", ReceivedFromKey),
														  New SqlClient.SqlParameter("@ProcessingMonth", ProcessingMonth)}
				Return GetDataSet(Procedures.Select.ReceivedFromsCOAs.ToString, Params)
			Catch ex As Exception
				CatchError(ex)
				Return Nothing
			End Try
		End Function
		''' <summary>
		''' Lists batches created by the current user. A negative UserKey sends DBNull instead of a
		''' user filter.
		''' </summary>
		Public Function SearchCRBatch() As DataSet
			Try
				If Not LoggedIn() Then Return Nothing
				Dim Params() As SqlClient.SqlParameter = {New SqlClient.SqlParameter("@CreatedByUserKey", UserKey)}
				If UserKey < 0 Then
					Params(0).Value = DBNull.Value
				End If
				Return GetDataSet(Procedures.Search.GLBatches.ToString, Params)
			Catch ex As SystemException
				CatchError(ex)
				Return Nothing
			End Try
		End Function
		Public Function GetCRBatch(ByVal BatchKey As Integer) As DataSet
			If Not LoggedIn() Then Return Nothing
			Return GetDataSet(Procedures.Select.CRBatch.ToString, {New SqlClient.SqlParameter("@Key", BatchKey)})
		End Function
		''' <summary>
		''' Validates, normalises and saves a cash-receipt batch header from the first row of table
		''' 0. On success ds is replaced with a fresh copy loaded from the database.
		''' </summary>
		Public Sub UpdateCRBatch(ByRef ds As DataSet)
			If Not LoggedIn() Then Throw New Exception("Could not save.")
			Try
				If ds.Tables(0).Rows.Count = 0 Then
					Throw New InvalidDataError(WebLink.InvalidDataError.DataException.DataNotFound, "Dataset is empty.")
				End If
				Dim dr As DataRow = ds.Tables(0).Rows(0)
				If dr(Fields.BatchDate.ToString) Is DBNull.Value Then
					Throw New InvalidDataError(WebLink.InvalidDataError.DataException.InvalidData, "Batch Date cannot be null.")
				End If
				If dr(Fields.ProcessingMonth.ToString) Is DBNull.Value Then
					Throw New InvalidDataError(WebLink.InvalidDataError.DataException.InvalidData, "Processing Month cannot be null.")
				End If
				If dr(Fields.PostingType.ToString) Is DBNull.Value Then
					Throw New InvalidDataError(WebLink.InvalidDataError.DataException.InvalidData, "Posting Type cannot be null.")
				End If
				Dim gl As New WebLink.GeneralLedger(UserKey, _SourceIP, _DatabasePath, _AppUserPassword)
				' The processing month must lie between two months before today and the maximum
				' the ledger allows. The lower bound is compared before the value is moved to the
				' first of the month. For example, if today is the 15th, a value on the 1st of the
				' month two months back is below the bound and is rejected.
				If EVDERELDates.DateValue(dr(Fields.ProcessingMonth.ToString)) < CDate(Date.Today.AddMonths(-2)) Or EVDERELDates.DateValue(dr(Fields.ProcessingMonth.ToString)) > gl.MaximumProcessingMonth Then
					' The helper GeneralLedger instance is disposed on the rejecting path and
					' again after the check, so it never outlives this block.
					gl.Dispose()
					Throw New InvalidDataError(WebLink.InvalidDataError.DataException.InvalidData, "Invalid Processing Month")

				End If
				gl.Dispose()
				Select Case dr.RowState
					Case DataRowState.Added, DataRowState.Modified
						' Stored processing months are always the first of their month, whatever
						' day the caller supplied.
						dr(Fields.ProcessingMonth.ToString) = EVDERELDates.FirstOfMonth(EVDERELDates.DateValue((dr(Fields.ProcessingMonth.ToString))))
						If StringValue(ds, Fields.BatchDescription.ToString) = "" Then
							dr(Fields.BatchDescription.ToString) = "Cash Receipts"
						End If
						Dim GeneralLedger As New Business.GeneralLedger
						Dim Results As NortaNix.UpdateResults
						' The batch is saved with the CashReceipt type; ValidateCRBatch later
						' accepts only batches of that type.
						Results = GeneralLedger.GlBatchesSave(ds, NortaNix.SU.LookUpValues.BatchTypes.CashReceipt)
						If Results.ErrorNumber = 0 Then
							' The key is read from the dataset after the save and used to reload
							' the batch, so the ByRef ds the caller sees reflects the stored row.
							Dim iBatchKey As Integer = EVDERELNumbers.IntegerValue(ds, Fields.BatchKey.ToString)
							ds = GetCRBatch(iBatchKey)
						Else
							Throw New Exception("Could not save.")
						End If

					Case DataRowState.Deleted
						Throw New InvalidDataError(WebLink.InvalidDataError.DataException.DataWasDeleted, "Dataset is deleted.")
					Case DataRowState.Unchanged
						Exit Sub
					' Row states other than those above, such as Detached, leave the batch
					' unsaved.
					Case Else
						dr = Nothing
						Exit Sub
				End Select
			Catch ex As Exception
				CatchError(ex)
			End Try
		End Sub
		''' <summary>
		''' 
		''' </summary>
		''' <paramname="BatchKey">System.Int</paramname>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function SearchCRs(ByVal BatchKey As Integer) As DataSet
			If Not LoggedIn() Then Return Nothing

			' The batch must be open, of the cash-receipt type, owned by this user, and the user
			' must hold WebCR rights before its receipts are listed.
			If Not ValidateCRBatch(BatchKey) Then Return Nothing

			Dim Params() As SqlClient.SqlParameter = {New SqlClient.SqlParameter("@BatchKey", BatchKey)}
			Return GetDataSet(Procedures.Search.CRs.ToString, Params)
		End Function
		''' <summary>
		''' 
		''' </summary>
		''' <param name="FundChartOfAccountType">System.String</param>
		''' <param name="FundNumber">System.String</param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function FundsChartOfAccountsLookUp(ByVal FundChartOfAccountType As String, ByVal FundNumber As String) As DataSet
			Try
				Dim Params() As SqlClient.SqlParameter = {New SqlClient.SqlParameter("@FundChartOfAccountType", FundChartOfAccountType),
														  New SqlClient.SqlParameter("@FundNumber", FundNumber)}
				Return GetDataSet(Procedures.LookUp.FundChartOfAccounts.ToString, Params)

			Catch ex As WebLink.InvalidDataError
				Throw
			Catch ex As Exception
				Throw New InvalidDataError(ex, InvalidDataError.DataException.ErrorRetrievingData, ex.Message)
			End Try
		End Function
		Public Function ChartOfAccountsComboSearch(ByVal ProcessingMonth As String, Optional ByVal StructureTypeDescription As String = Nothing) As DataSet
			Try
				Dim Params() As SqlClient.SqlParameter = Nothing
				' Only Nothing omits the structure-type parameter. An empty string is still sent
				' as @StructureTypeDescription.
				If StructureTypeDescription Is Nothing Then
					Params = {New SqlClient.SqlParameter("@ProcessingMonth", ProcessingMonth),
								New SqlClient.SqlParameter("@UserKey", UserKey)}
				Else
					Params = {New SqlClient.SqlParameter("@StructureTypeDescription", StructureTypeDescription),
								New SqlClient.SqlParameter("@ProcessingMonth", ProcessingMonth),
							New SqlClient.SqlParameter("@UserKey", UserKey)}
				End If

				Return GetDataSet(Procedures.Search.ChartOfAccountsCombo.ToString, Params)

			Catch ex As WebLink.InvalidDataError
				Throw
			Catch ex As Exception
				Throw New InvalidDataError(ex, InvalidDataError.DataException.ErrorRetrievingData, ex.Message)
			End Try
		End Function
		Public Function GetCR() As DataSet
			Return GetDataSet(Procedures.Select.CR.ToString)
		End Function
		''' <summary>
		''' Gets one cash receipt.
		''' </summary>
		''' <paramname="CRKey">System.Int</paramname>
		''' <paramname="BatchKey">System.Int</paramname>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function GetCR(ByVal CRKey As Integer, ByVal BatchKey As Integer) As DataSet
			If Not LoggedIn() Then Return Nothing
			If Not ValidateCRBatch(BatchKey) Then Return Nothing
			Return GetCRWhere({New SqlClient.SqlParameter("@Key", CRKey)}, BatchKey)
		End Function
		Private Function GetCRWhere(ByVal Parameters() As SqlClient.SqlParameter, ByVal BatchKey As Integer) As DataSet
			Try
				Dim ds As DataSet = GetDataSet(Procedures.Select.CR.ToString, Parameters)
				' When no receipt matches, the empty dataset is returned without the batch
				' comparison.
				If ds.Tables(0).Rows.Count = 0 Then
					Return ds
				End If
				' The BatchKey passed in is compared with the receipt's stored BatchKey. A
				' mismatch is reported as InvalidBatch.
				If BatchKey <> EVDERELNumbers.IntegerValue(ds, Fields.BatchKey.ToString) Then
					Throw New WebLink.InvalidDataError(InvalidDataError.DataException.InvalidBatch, "Cash Receipt is in another batch.")
				End If
				Return ds

			Catch ex As SystemException
				CatchError(ex)
				Return Nothing
			End Try
		End Function
		''' <summary>
		''' Checks that the batch is an open cash receipt batch of this user.
		''' </summary>
		''' <paramname="BatchKey">System.Int</paramname>
		''' <returns></returns>
		''' <remarks></remarks>
		Private Function ValidateCRBatch(ByVal BatchKey As Integer) As Boolean
			Try
				Dim dr As DataRow
				dr = GetDataRow(Procedures.Select.GLBatch.ToString, "@Key", BatchKey)
				Return ValidateCRBatch(dr)
			Catch ex As SystemException
				CatchError(ex)
				Return False
			End Try
		End Function
		''' <summary>
		''' The checks run in a fixed order: batch exists, not posted, created by this user,
		''' cash-receipt type, then WebCR rights. Each failure throws instead of returning False, so
		''' a True result means every check passed.
		''' </summary>
		Private Function ValidateCRBatch(ByVal dr As DataRow) As Boolean
			If dr Is Nothing Then
				Throw New InvalidDataError(WebLink.InvalidDataError.DataException.InvalidData, "Invalid Batch Key.")
			End If
			If EVDERELMisc.BooleanValue(dr, Fields.Posted.ToString) Then
				Throw New InvalidDataError(WebLink.InvalidDataError.DataException.BatchPostedException, "This batch has already been posted.")
			End If
			If EVDERELNumbers.IntegerValue(dr, Fields.CreatedByUserKey.ToString) <> UserKey Then
				Throw New InvalidCredentialError(InvalidCredentialError.InvalidCredentialErrors.AccessViolation, "Batch doesn't belong to this user.", _SourceIP, UserKey)
			End If
			If EVDERELNumbers.IntegerValue(dr, Fields.BatchType.ToString) <> SU.LookUpValues.BatchTypes.CashReceipt Then
				Throw New InvalidDataError(WebLink.InvalidDataError.DataException.InvalidData, "Invalid Batch Type")
			End If
			Dim Security As New Security(UserKey, _SourceIP, _DatabasePath, _AppUserPassword)
			If Not Security.UserAccess(WebLink.Security.AccessOptions.WebCR) Then
				Security.Dispose()
				Throw New InvalidCredentialError(InvalidCredentialError.InvalidCredentialErrors.AccessViolation, "User doesn't have WebCR rights", _SourceIP, UserKey)
			End If
			Security.Dispose()
			Return True
		End Function
		''' <summary>
		''' Saves a cash receipt.
		''' </summary>
		''' <paramname="dsCR">System.Data.DataSet</paramname>
		''' <remarks></remarks>
		Public Sub UpdateCashReceipt(ByRef dsCR As DataSet)
			If Not LoggedIn() Then Throw New Exception("Could not save.")
			' Results starts as an error value (-999) and is replaced only by the result of the
			' save.
			Dim Results As New NortaNix.UpdateResults(-999, "Unknown Error")
			Try
				If dsCR.Tables(0).Rows.Count = 0 Then
					Throw New Exception("Could not save.")
				End If
				Dim drCR As DataRow = dsCR.Tables(0).Rows(0)

				Dim iBatchKey As Integer = EVDERELNumbers.IntegerValue(drCR, Fields.BatchKey.ToString), drBatch As DataRow
				Dim ProcessingMonth As DateTime
				' The batch comes from the receipt's own BatchKey, so the ownership and posting
				' checks apply to the batch the row claims to be in.
				drBatch = GetDataRow(Procedures.Select.GLBatch.ToString, "@Key", iBatchKey)
				If Not ValidateCRBatch(drBatch) Then
					Exit Sub
				End If
				Try
					' A DBNull or non-date processing month fails this assignment and is reported
					' as InvalidData rather than as a cast error.
					ProcessingMonth = drBatch(Fields.ProcessingMonth.ToString)
				Catch ex As Exception
					Throw New InvalidDataError(WebLink.InvalidDataError.DataException.InvalidData, "Invalid Processing Month.")
				End Try
				If drCR(Fields.EntryDate.ToString) Is DBNull.Value Then
					Throw New InvalidDataError(WebLink.InvalidDataError.DataException.InvalidData, "Invalid Entry Date.")
				End If
				Dim CRKey As Integer = EVDERELNumbers.IntegerValue(drCR, Fields.EntryKey.ToString), COA_Num As String = StringValue(drCR, Fields.EntryCOANum.ToString)
				Dim ReceivedFrom As String = StringValue(drCR, Fields.EntryReceivedFrom.ToString), EntryFundNum As String = StringValue(drCR, Fields.EntryFundNum.ToString)
				Dim dsFund As DataSet, iFundKey As Integer, iCOAKey As Integer
				' The account number and the fund number are both resolved through GetCOA. A
				' number that yields no rows raises an index error, which goes to CatchError.
				Dim dsCOA As DataSet = GetCOA(COA_Num, False)
				iCOAKey = dsCOA.Tables(0).Rows(0)(Fields.ChartOfAccountKey.ToString)
				dsFund = GetCOA(EntryFundNum, False)
				iFundKey = dsFund.Tables(0).Rows(0)(Fields.ChartOfAccountKey.ToString)

				' A blank received-from clears the key. A non-blank ID that finds no record leaves
				' the existing key value in the row unchanged.
				If EVDERELStrings.Length(ReceivedFrom) = 0 Then
					drCR(Fields.ReceivedFromKey.ToString) = DBNull.Value
				Else
					Dim ds As DataSet = GetReceivedFrom(ReceivedFrom)
					If Not ds Is Nothing AndAlso ds.Tables(0).Rows.Count > 0 Then
						Dim iReceivedFromKey As Integer = ds.Tables(0).Rows(0)(Fields.ReceivedFromKey.ToString)
						drCR(Fields.ReceivedFromKey.ToString) = iReceivedFromKey
					End If
				End If
				drCR(Fields.ChartOfAccountKey.ToString) = iCOAKey
				drCR(Fields.EntryFundKey.ToString) = iFundKey
				' The entry type is forced to CashReceipt, whatever the caller sent.
				drCR(Fields.EntryType.ToString) = SU.LookUpValues.EntryTypes.CashReceipt
				Dim GeneralLedger As New Business.GeneralLedger
				Results = GeneralLedger.GLCashReceiptsSave(dsCR)
				If Results.ErrorNumber <> 0 Then
					Throw New Exception("Could not save.")
				End If

				' The receipt is reloaded by the EntryKey read after the save, so dsCR returns in
				' the validated, batch-checked form that GetCR produces.
				dsCR = GetCR(EVDERELNumbers.IntegerValue(dsCR, Fields.EntryKey.ToString), iBatchKey)

			Catch ex As Exception
				CatchError(ex)
			End Try
		End Sub
		''' <summary>
		''' 
		''' </summary>
		''' <param name="CRKey">System.Int</param>
		''' <param name="BatchKey">System.Int</param>
		''' <remarks></remarks>
		Public Sub DeleteCashReceipt(ByVal CRKey As Integer, ByVal BatchKey As Integer)
			If Not LoggedIn() Then Throw New Exception("Could not delete.")
			Try
				Dim dsCR As DataSet = GetCR(CRKey, BatchKey)
				dsCR.Tables(0).Rows(0).Delete()
				Dim Results As NortaNix.UpdateResults
				Dim GeneralLedger As New Business.GeneralLedger
				Results = GeneralLedger.GLCashReceiptsSave(dsCR)
				If Results.ErrorNumber <> 0 Then
					Throw New Exception("Could not delete.")
				End If
			Catch ex As Exception
				CatchError(ex)
			End Try
		End Sub

#End Region

	End Class


End Class
