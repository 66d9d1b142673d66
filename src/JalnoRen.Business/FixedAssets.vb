Option Compare Text

Imports System.Data.SqlClient
Imports JalnoRen.Data
Imports JalnoRen.SasControls
Imports EVDEREL
Imports NortaNix

''' <summary>
''' Handles general Sas Functions.
''' </summary>
<CLSCompliant(False)> _
Partial Public Class FixedAssets
	Inherits SasBusiness

#Region " Fixed Asset Transactions "

#Region " ChangeAssetID "
	''' <summary>
	''' Allow the user to change the asset tag in the event the item has already been disposed.
	''' </summary>
	''' <param name="dr"></param>
	''' <returns></returns>
	Public Function ChangeAssetID(ByVal dr As DataRow) As UpdateResults
		Dim resp As UpdateResults
		Dim ds As DataSet
		Dim dg As suCustomDialog2
		Dim NewTagNumber, s As String
		Dim Buttons() As String
		Dim drCheckKey As DataRow
		Try
			' The only ways out of the loop are the Return statements. Retry after a duplicate
			' tag comes back here and re-reads the asset.
			Do  ' This routine runs within a loop
				ds = GetDataSet(SU.Procedures.[Select].FA_Assets.ToString, "@Key", dr(SU.Fields.Asset_Key_FK.ToString))
				' If the stored tag no longer matches the edited row, nothing is changed, and
				' OK is returned so the caller proceeds.
				If EVDERELStrings.StringValue(ds, 0, SU.Fields.Asset_Tag_Number.ToString) <> EVDERELStrings.StringValue(dr, SU.Fields.Asset_Tag_Number.ToString) Then
					' This is a problem. The Current RowBeing edited has a Asset Tag Number that differs from what's stored in the table.
					' Therefore cancel the edit.
					resp = New UpdateResults(NortaNix.Results.OK, "")
					Return resp
				End If

				dg = New suCustomDialog2
				Buttons = New String() {"OK", "Cancel"}

				With dg
					.FormMessage = "The asset has already been disposed. Enter a new Asset Tag for the old " & Environment.NewLine & "asset so the new asset can be maintained with the current Asset Tag."
					.AcceptButtonText = "OK"
					.CancelButtonText = "Cancel"
					.EntryCharacterCasing = CharacterCasing.Upper
					.FormButtons = Buttons
					.FormText = "Change Asset Tag"
					.EntryShow = True
					.EntryMaxLen = 20
					.EntryLabelText = "New Asset Tag"
					.EntryTextBoxText = dr(SU.Fields.Asset_Tag_Number.ToString).ToString
					.ShowDialog()
					' The choice and entry text are read before Dispose below. Any choice
					' other than OK or Cancel falls through and shows the dialog again.
					s = .OptionSelected
					NewTagNumber = .EntryTextBoxText
					.Dispose()

					Select Case s
						Case "Cancel"
							resp = New UpdateResults(-24, "Cancelled", NortaNix.Results.OK)
							Return resp
						Case "OK"
							' Tags are looked up and saved in upper case, whatever the entry
							' casing produced.
							drCheckKey = GetDataRow(SU.Procedures.LookUp.FA_Assets.ToString, "@ID", NewTagNumber.ToUpper)
							If drCheckKey Is Nothing Then
								' The new Asset Tag Number Is Not found.
								ds.Tables(0).Rows(0)(SU.Fields.Asset_Tag_Number.ToString) = NewTagNumber.ToUpper
								' Only the tag on the freshly read asset row is changed before
								' saving.
								resp = FaAssetsSave(ds, "", "", UpdateOptions.SaveAll)
								Return resp
							Else
								If MessageBox.Show("Asset Tag '" & NewTagNumber & "' already exists.", SystemSettings.ApplicationTitle, MessageBoxButtons.RetryCancel, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1) = DialogResult.Cancel Then
									resp = New UpdateResults(-24, "Cancelled", NortaNix.Results.OK)
									Return resp
								End If
							End If
					End Select
				End With
			Loop
		Catch ex As Exception
			resp = SystemExceptionMessage(ex)
		End Try
		' Reached only after an exception, since every normal path returns inside the loop.
		Return resp
	End Function
#End Region

#End Region

#Region " Disposal Entries "

#Region " DisposalEntries "

	''' <summary>
	''' Updates the two grids in the disposal if adjustments were required.
	''' </summary>
	''' <param name="DebitGrid"></param>
	''' <param name="CreditGrid"></param>
	''' <param name="dsDisposal">The DataSet containing the newly created Disposal transaction.  It is expected that the tables in the
	''' DataSet would contain the disposal records, the asset operating entry records (Depreciation expense and accumulated depreciation
	''' and the capitol expense records.</param>
	''' <param name="SaleAmount">The Sale price of the asset.</param>
	''' <param name="TotalCost">The Total Cost of the asset (Capitol Item Cost + Depreciation Expense + Accumulated Depreciation).</param>
	''' <param name="BatchKey">The batch ID associated with the entry.</param>
	''' <remarks></remarks>
	Public Sub DisposalEntries(ByVal DebitGrid As SasControls.SuGrid, ByVal CreditGrid As SasControls.SuGrid, ByVal dsDisposal As DataSet, ByVal SaleAmount As Decimal, ByVal TotalCost As Decimal, ByVal DepreciationTotal As Decimal, ByVal BatchKey As Integer, ByVal AssetKey As Integer)
		Try
			Dim DebitEntries, DebitTrans, CreditEntries, CreditTrans As DataView
			Dim RunningTotal As Decimal
			Dim Adjustment As Decimal
			Dim drTracking As DataRow
			Dim drldDepreciationAdjustment As DataRow

			DebitEntries = New DataView
			DebitEntries.Table = DebitGrid.DataView.Table
			DebitEntries.RowStateFilter = DataViewRowState.CurrentRows
			DebitEntries.Sort = SU.Fields.Chart_Of_Account_Key.ToString

			CreditEntries = New DataView
			CreditEntries.Table = CreditGrid.DataView.Table
			CreditEntries.RowStateFilter = DataViewRowState.CurrentRows
			CreditEntries.Sort = SU.Fields.Chart_Of_Account_Key.ToString

			DebitTrans = New DataView
			DebitTrans.Table = dsDisposal.Tables(SU.Tables.FA_Transactions.ToString & SU.AdditionalSelectInfo.Reverse_Original_Fixed_Assets_Cost_Transaction.ToString)
			' Each pair of calls works the same way. The first spreads the total over the
			' source rows, reducing RunningTotal. The second books any remainder as an
			' unassigned line. The credit side reads the Reverse_Original table, and the debit
			' side below reads the Original table.
			RunningTotal = TotalCost
			AddFixedAssetEntry(AssetKey, BatchKey, RunningTotal, TotalCost, "Reverse Total Cost", SU.LookUpValues.FixedAssetTransactionTypes.TRANS, SU.LookUpValues.FixedAssetRecordTypes.CR, CreditEntries, DebitTrans, False)
			AddFixedAssetEntry(AssetKey, BatchKey, RunningTotal, "Reverse Total Cost", SU.LookUpValues.FixedAssetTransactionTypes.TRANS, SU.LookUpValues.FixedAssetRecordTypes.CR, CreditEntries)

			CreditTrans = New DataView
			CreditTrans.Table = dsDisposal.Tables(SU.Tables.FA_Transactions.ToString & SU.AdditionalSelectInfo.Original_Fixed_Assets_Cost_Transaction.ToString)
			RunningTotal = TotalCost
			AddFixedAssetEntry(AssetKey, BatchKey, RunningTotal, TotalCost, "Reverse Total Cost", SU.LookUpValues.FixedAssetTransactionTypes.TRANS, SU.LookUpValues.FixedAssetRecordTypes.DR, DebitEntries, CreditTrans, False)
			AddFixedAssetEntry(AssetKey, BatchKey, RunningTotal, "Reverse Total Cost", SU.LookUpValues.FixedAssetTransactionTypes.TRANS, SU.LookUpValues.FixedAssetRecordTypes.DR, DebitEntries)

			' Reverse the Accumulated Depreciation and book the gain or loss for this disposal.
			DebitTrans = New DataView(dsDisposal.Tables(SU.Tables.FA_Asset_Operating_Entries_ACCUM.ToString & SU.AdditionalSelectInfo.Disposal_Debit_Credit_Entries.ToString))

			CreditTrans = New DataView(dsDisposal.Tables(SU.Tables.FA_Asset_Operating_Entries_ACCUM.ToString & SU.AdditionalSelectInfo.DisposalBalanceEntry.ToString))

			' Without depreciation disposal rows, neither the depreciation reversal nor any
			' gain or loss line is built.
			If dsDisposal.Tables(SU.Tables.FA_Transactions.ToString & SU.AdditionalSelectInfo.Disposal_Depreciation_Entries.ToString).Rows.Count > 0 Then
				' We did in fact calculate depreciation for this disposal.
				' Reverse the Depreciation.
				RunningTotal = DepreciationTotal
				DebitTrans.RowFilter = SU.Fields.Record_Type_ID_FK.ToString & "='" & SU.LookUpValues.FixedAssetRecordTypes.CR.ToString & "'"
				AddFixedAssetEntry(AssetKey, BatchKey, RunningTotal, DepreciationTotal, "Reverse Depreciation", SU.LookUpValues.FixedAssetTransactionTypes.TRANS, SU.LookUpValues.FixedAssetRecordTypes.DR, DebitEntries, DebitTrans, False)
				CreditTrans.RowFilter = SU.Fields.Fund_Balance.ToString & "<>0"
				' This call shares RunningTotal with the one above, so the remainder line
				' covers what both left.
				AddFixedAssetEntry(AssetKey, BatchKey, RunningTotal, DepreciationTotal, "Reverse Depreciation", SU.LookUpValues.FixedAssetTransactionTypes.TRANS, SU.LookUpValues.FixedAssetRecordTypes.DR, DebitEntries, CreditTrans, False)
				AddFixedAssetEntry(AssetKey, BatchKey, RunningTotal, "Reverse Depreciation", SU.LookUpValues.FixedAssetTransactionTypes.TRANS, SU.LookUpValues.FixedAssetRecordTypes.DR, DebitEntries)

				' Reverse the Accumulated Depreciation
				RunningTotal = DepreciationTotal
				DebitTrans.RowFilter = SU.Fields.Record_Type_ID_FK.ToString & "='" & SU.LookUpValues.FixedAssetRecordTypes.DR.ToString & "' And " & SU.Fields.Chart_Of_Account_Key.ToString & " Is Not Null"
				drTracking = AddFixedAssetEntry(AssetKey, BatchKey, RunningTotal, DepreciationTotal, "Reverse Depreciation", SU.LookUpValues.FixedAssetTransactionTypes.TRANS, SU.LookUpValues.FixedAssetRecordTypes.CR, CreditEntries, DebitTrans, True)
				CreditTrans.RowFilter = SU.Fields.Fund_Balance_User.ToString & "<>0"
				drldDepreciationAdjustment = AddFixedAssetEntry(AssetKey, BatchKey, RunningTotal, DepreciationTotal, "Reverse Depreciation", SU.LookUpValues.FixedAssetTransactionTypes.TRANS, SU.LookUpValues.FixedAssetRecordTypes.CR, CreditEntries, CreditTrans, True)
				' The account from the second call wins. The first is kept only when the
				' second matched nothing.
				If drldDepreciationAdjustment Is Nothing = False Then
					drTracking = drldDepreciationAdjustment
				End If
				AddFixedAssetEntry(AssetKey, BatchKey, RunningTotal, "Reverse Depreciation", SU.LookUpValues.FixedAssetTransactionTypes.TRANS, SU.LookUpValues.FixedAssetRecordTypes.CR, CreditEntries)


				' Record a gain or Loss all at once.
				Adjustment = TotalCost - DepreciationTotal - SaleAmount
				If Adjustment > 0 Then
					' One side always goes unassigned. The other side uses the last
					' depreciation account found, or is also unassigned when none was found.
					AddFixedAssetEntry(AssetKey, BatchKey, Adjustment, "Loss on Disposal of Asset", SU.LookUpValues.FixedAssetTransactionTypes.TRANS, SU.LookUpValues.FixedAssetRecordTypes.DR, DebitEntries)
					If drTracking Is Nothing Then
						AddFixedAssetEntry(AssetKey, BatchKey, Adjustment, "Loss on Disposal of Asset", SU.LookUpValues.FixedAssetTransactionTypes.TRANS, SU.LookUpValues.FixedAssetRecordTypes.CR, CreditEntries)
					Else
						AddFixedAssetEntry(CreditEntries, AssetKey, BatchKey, drTracking(SU.Fields.COA_Key.ToString), drTracking(SU.Fields.COA_Code.ToString), drTracking(SU.Fields.COA_Description.ToString), drTracking(SU.Fields.Fund_Number.ToString), SU.LookUpValues.FixedAssetTransactionTypes.TRANS, SU.LookUpValues.FixedAssetRecordTypes.CR, "Loss on Disposal of Asset", Adjustment)
					End If
				ElseIf Adjustment < 0 Then
					AddFixedAssetEntry(AssetKey, BatchKey, -Adjustment, "Gain on Disposal of Asset", SU.LookUpValues.FixedAssetTransactionTypes.TRANS, SU.LookUpValues.FixedAssetRecordTypes.CR, CreditEntries)
					If drTracking Is Nothing Then
						AddFixedAssetEntry(AssetKey, BatchKey, -Adjustment, "Gain on Disposal of Asset", SU.LookUpValues.FixedAssetTransactionTypes.TRANS, SU.LookUpValues.FixedAssetRecordTypes.DR, DebitEntries)
					Else
						AddFixedAssetEntry(DebitEntries, AssetKey, BatchKey, drTracking(SU.Fields.COA_Key.ToString), drTracking(SU.Fields.COA_Code.ToString), drTracking(SU.Fields.COA_Description.ToString), drTracking(SU.Fields.Fund_Number.ToString), SU.LookUpValues.FixedAssetTransactionTypes.TRANS, SU.LookUpValues.FixedAssetRecordTypes.DR, "Gain on Disposal of Asset", -Adjustment)
					End If
				End If

			End If

			' When the key cell's text reads as the same integer as its value, the key, number
			' and description are cleared so the account must be chosen again. Validation tags
			' are reset on every row.
			For Each UGRow As Infragistics.Win.UltraWinGrid.UltraGridRow In DebitGrid.Rows
				UGRow.Tag = ValidationCodes.None
				Dim UGCell As Infragistics.Win.UltraWinGrid.UltraGridCell = UGRow.Cells(SU.Fields.Chart_Of_Account_Key.ToString)
				UGCell.Tag = ValidationCodes.None
				If EVDERELNumbers.IntegerValue(UGCell.Text) = EVDERELNumbers.IntegerValue(UGCell.Value) Then
					UGCell.Value = DBNull.Value
					UGRow.Cells(SU.Fields.Chart_Of_Account_Number.ToString).Value = DBNull.Value
					UGRow.Cells(SU.Fields.Chart_Of_Account_Description.ToString).Value = DBNull.Value
				End If
				UGCell = Nothing
			Next
			For Each UGRow As Infragistics.Win.UltraWinGrid.UltraGridRow In CreditGrid.Rows
				UGRow.Tag = ValidationCodes.None
				Dim UGCell As Infragistics.Win.UltraWinGrid.UltraGridCell = UGRow.Cells(SU.Fields.Chart_Of_Account_Key.ToString)
				UGCell.Tag = ValidationCodes.None
				If EVDERELNumbers.IntegerValue(UGCell.Text) = EVDERELNumbers.IntegerValue(UGCell.Value) Then
					UGCell.Value = DBNull.Value
					UGRow.Cells(SU.Fields.Chart_Of_Account_Number.ToString).Value = DBNull.Value
					UGRow.Cells(SU.Fields.Chart_Of_Account_Description.ToString).Value = DBNull.Value
				End If
				UGCell = Nothing
			Next

		Catch ex As Exception
			' The exception is only logged. Lines added before it stay in the grid tables.
			LogSystemException(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
		End Try
	End Sub

#End Region

#Region " AddDisposalEntry "

	''' <summary>
	''' Adds an entry to the disposal grid.
	''' </summary>
	''' <param name="AssetKey"></param>
	''' <param name="BatchKey"></param>
	''' <param name="RunningTotal">The RunningTotal of the amount that still needs to be entered.</param>
	''' <param name="TransactionDescription">The narrative of the transaction.</param>
	''' <param name="FixedAssetTransactionType">TRANS, ACQ, ADJST, or RECLASS.</param>
	''' <param name="FixedAssetRecordType">DR or CR.</param>
	''' <param name="dvDspslEntries"></param>
	''' <param name="dvTrans"></param>
	''' <remarks></remarks>
	Private Function AddFixedAssetEntry _
	(ByVal AssetKey As Integer _
	 , ByVal BatchKey As Integer _
	 , ByRef RunningTotal As Decimal _
	 , ByVal TotalAmount As Decimal _
	 , ByVal TransactionDescription As String _
	 , ByVal FixedAssetTransactionType As SU.LookUpValues.FixedAssetTransactionTypes _
	 , ByVal FixedAssetRecordType As SU.LookUpValues.FixedAssetRecordTypes _
	 , ByRef dvDspslEntries As DataView _
	 , ByRef dvTrans As DataView _
	 , ByVal UseFundBalance As Boolean) _
		 As DataRow
		Dim RowExists As Integer
		Dim AdjustmentAmount As Decimal

		Dim drNewRecord As DataRow
		Dim drRowWhereNewRecordShouldGo As DataRow = Nothing
		Try
			' Narrowing to this narrative lets Find merge only with lines of the same
			' transaction. The filter stays on the view after return.
			dvDspslEntries.RowFilter = SU.Fields.Transaction_Description.ToString & "=" & EVDERELStrings.SelectString(TransactionDescription)
			dvDspslEntries.Sort = SU.Fields.Chart_Of_Account_Key.ToString
			If UseFundBalance Then
				For Each drvMatchTransaction As DataRowView In dvTrans
					drNewRecord = GetDataRow(SU.Procedures.[Select].FA_Asset_Operating_Entries_DEPR.ToString, "@Key", drvMatchTransaction(SU.Fields.Chart_Of_Account_Key.ToString))
					' Rows with no depreciation account are skipped and do not reduce
					' RunningTotal, so their share ends up in the caller's unassigned
					' remainder line.
					If drNewRecord Is Nothing Then
						Continue For
					End If
					' Find where the debit record should go.
					RowExists = dvDspslEntries.Find(drNewRecord(SU.Fields.COA_Key.ToString))

					' A non-zero Under_Over on the source row is used as is. Only a zero
					' Under_Over with a non-zero total falls back to the fund percentage. With
					' both zero, a zero-amount line is still merged or added.
					AdjustmentAmount = EVDERELNumbers.DecimalValue(drvMatchTransaction.Row, SU.Fields.Under_Over.ToString)
					If AdjustmentAmount = 0 And TotalAmount <> 0 Then
						' The fallback share is TotalAmount times FundBalance read as a
						' percent, rounded to cents away from zero. For example, 1000 at 33.33
						' gives 333.30, so three such rows book 999.90 and the caller books
						' the 0.10 left over on a line with no account.
						AdjustmentAmount = Math.Round(TotalAmount * EVDERELNumbers.DecimalValue(drvMatchTransaction.Row, SU.Fields.FundBalance.ToString) * 0.01D, 2, MidpointRounding.AwayFromZero)
					End If

					If RowExists < 0 Then
						AddFixedAssetEntry(dvDspslEntries, AssetKey, BatchKey, drNewRecord(SU.Fields.COA_Key.ToString), drNewRecord(SU.Fields.COA_Code.ToString), drNewRecord(SU.Fields.COA_Description.ToString), drNewRecord(SU.Fields.Fund_Number.ToString), FixedAssetTransactionType, FixedAssetRecordType, TransactionDescription, AdjustmentAmount)
					Else
						AddFixedAssetEntry(dvDspslEntries(RowExists).Row, AdjustmentAmount)
					End If
					' RunningTotal is ByRef. The caller's following remainder call books
					' whatever these lines did not cover. An exception part way through leaves
					' the amount subtracted so far.
					RunningTotal = RunningTotal - AdjustmentAmount
					drRowWhereNewRecordShouldGo = drNewRecord
				Next
			Else
				For Each drvMoveData As DataRowView In dvTrans
					' Find where the record should go.
					RowExists = dvDspslEntries.Find(drvMoveData(SU.Fields.Chart_Of_Account_Key.ToString))
					AdjustmentAmount = EVDERELNumbers.DecimalValue(drvMoveData.Row, SU.Fields.Under_Over.ToString)
					If AdjustmentAmount = 0 And TotalAmount <> 0 Then
						AdjustmentAmount = Math.Round(TotalAmount * EVDERELNumbers.DecimalValue(drvMoveData.Row, SU.Fields.FundBalance.ToString) * 0.01D, 2, MidpointRounding.AwayFromZero)
					End If

					If RowExists < 0 Then
						AddFixedAssetEntry(dvDspslEntries, AssetKey, BatchKey, drvMoveData(SU.Fields.Chart_Of_Account_Key.ToString), drvMoveData(SU.Fields.Chart_Of_Account_Number.ToString), drvMoveData(SU.Fields.Chart_Of_Account_Description.ToString), drvMoveData(SU.Fields.Fund_Number.ToString), FixedAssetTransactionType, FixedAssetRecordType, TransactionDescription, AdjustmentAmount)
					Else
						AddFixedAssetEntry(dvDspslEntries(RowExists).Row, AdjustmentAmount)
					End If
					RunningTotal = RunningTotal - AdjustmentAmount
				Next
			End If

		Catch ex As Exception
			LogSystemException(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
		End Try
		' Returns the depreciation account row of the last matched source row, or Nothing when
		' the fund-balance path matched none or was not taken.
		Return drRowWhereNewRecordShouldGo
	End Function

	''' <summary>
	''' Adds the remaining DR or CR amount so the debits and credits add up.
	''' </summary>
	''' <param name="AssetKey"></param>
	''' <param name="BatchKey"></param>
	''' <param name="RunningTotal">The RunningTotal of the amount that still needs to be entered.</param>
	''' <param name="TransactionDescription">The narrative of the transaction.</param>
	''' <param name="FixedAssetTransactionType">TRANS, ACQ, ADJST, or RECLASS.</param>
	''' <param name="FixedAssetRecordType">DR or CR.</param>
	''' <param name="dvDspslEntries"></param>
	''' <remarks></remarks>
	Private Sub AddFixedAssetEntry _
	(ByVal AssetKey As Integer _
	 , ByVal BatchKey As Integer _
	 , ByVal RunningTotal As Decimal _
	 , ByVal TransactionDescription As String _
	 , ByVal FixedAssetTransactionType As SU.LookUpValues.FixedAssetTransactionTypes _
	 , ByVal FixedAssetRecordType As SU.LookUpValues.FixedAssetRecordTypes _
	 , ByRef dvDspslEntries As DataView)
		Try
			' A fully allocated total adds no line. A negative remainder, from
			' over-allocation, is still booked as a negative amount on this side.
			If RunningTotal = 0 Then
				Exit Sub
			End If
			' The remainder line carries no account, number, description or fund.
			AddFixedAssetEntry(dvDspslEntries, AssetKey, BatchKey, DBNull.Value, DBNull.Value, DBNull.Value, DBNull.Value, FixedAssetTransactionType, FixedAssetRecordType, TransactionDescription, RunningTotal)

		Catch ex As Exception
			LogSystemException(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
		End Try
	End Sub

	''' <summary>
	''' Adds a value to the specified row.
	''' </summary>
	''' <param name="drEdit"></param>
	''' <param name="TransactionAmount"></param>
	''' <remarks></remarks>
	Private Sub AddFixedAssetEntry(ByRef drEdit As DataRow, ByVal TransactionAmount As Decimal)
		Try
			' The amount is added to the line's existing total rather than replacing it, so
			' repeated accounts accumulate on one line.
			drEdit(SU.Fields.Under_Over.ToString) = EVDERELNumbers.DecimalValue(drEdit, SU.Fields.Under_Over.ToString) + EVDERELNumbers.DecimalValue(TransactionAmount)
		Catch ex As Exception
			LogSystemException(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
		End Try
	End Sub

	''' <summary>
	''' Adds an entry to the disposal grid.
	''' </summary>
	''' <param name="dvTrans"></param>
	''' <param name="AssetKey"></param>
	''' <param name="BatchKey"></param>
	''' <param name="ChartOfAccountKey"></param>
	''' <param name="ChartOfAccountNumber"></param>
	''' <param name="ChartOfAccountDescription"></param>
	''' <param name="FundNumber"></param>
	''' <param name="FixedAssetTransactionType">TRANS, ACQ, ADJST, or RECLASS.</param>
	''' <param name="FixedAssetRecordType">DR or CR.</param>
	''' <param name="TransactionDescription">The narrative of the transaction.</param>
	''' <param name="TransactionAmount"></param>
	''' <remarks></remarks>
	Private Sub AddFixedAssetEntry _
	(ByVal dvTrans As DataView _
	 , ByVal AssetKey As Integer _
	 , ByVal BatchKey As Integer _
	 , ByVal ChartOfAccountKey As Object _
	 , ByVal ChartOfAccountNumber As Object _
	 , ByVal ChartOfAccountDescription As Object _
	 , ByVal FundNumber As Object _
	 , ByVal FixedAssetTransactionType As SU.LookUpValues.FixedAssetTransactionTypes _
	 , ByVal FixedAssetRecordType As SU.LookUpValues.FixedAssetRecordTypes _
	 , ByVal TransactionDescription As String _
	 , ByVal TransactionAmount As Decimal)
		Try
			' The row is added to the view's table, whatever the view's filter. Columns not
			' set here keep the table's defaults.
			Dim drNewEntryRecord As DataRow = dvTrans.Table.NewRow
			drNewEntryRecord(SU.Fields.Asset_Key_FK.ToString) = AssetKey
			drNewEntryRecord(SU.Fields.Batch_Key_FK.ToString) = BatchKey
			drNewEntryRecord(SU.Fields.Chart_Of_Account_Key.ToString) = ChartOfAccountKey
			drNewEntryRecord(SU.Fields.Chart_Of_Account_Number.ToString) = ChartOfAccountNumber
			drNewEntryRecord(SU.Fields.Chart_Of_Account_Description.ToString) = ChartOfAccountDescription
			drNewEntryRecord(SU.Fields.Fund_Number.ToString) = FundNumber
			drNewEntryRecord(SU.Fields.Transaction_Type_ID_FK.ToString) = FixedAssetTransactionType
			drNewEntryRecord(SU.Fields.Record_Type_ID_FK.ToString) = FixedAssetRecordType
			drNewEntryRecord(SU.Fields.Under_Over.ToString) = TransactionAmount
			drNewEntryRecord(SU.Fields.Transaction_Description.ToString) = TransactionDescription
			dvTrans.Table.Rows.Add(drNewEntryRecord)
		Catch ex As Exception
			LogSystemException(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
		End Try
	End Sub

	''' <summary>
	''' Removes the disposal entry created by the Disposal Web Angel.
	''' </summary>
	''' <param name="drRowToDelete">The Row to delete.</param>
	''' <param name="FormName"></param>
	''' <returns></returns>
	''' <remarks>This removes the web device record registered to an asset.</remarks>
	Private Function RemoveWebLinkDisposalEntry(ByVal drRowToDelete As DataRow, ByVal FormName As String) As UpdateResults
		Dim resp As UpdateResults
		Dim drWebLinkDisposalEntry As DataRow
		Dim params() As SqlParameter

		resp = New UpdateResults(NortaNix.Results.OK, "")
		Try
			drWebLinkDisposalEntry = GetDataRow(SU.Procedures.[Select].FA_Web_Device_Reports.ToString, "@Key", drRowToDelete(SU.Fields.fdv_key.ToString))
			' With no web report row for this key, nothing is updated and OK is returned.
			If drWebLinkDisposalEntry Is Nothing = False Then
				' The Select below sets items by position, so disposal_text must stay at index
				' 1 and disposal_number at index 2. Both start as null.
				params = New SqlParameter() _
				{New SqlParameter("@" & SU.Fields.fdv_key.ToString, drWebLinkDisposalEntry(SU.Fields.fdv_key.ToString)) _
				  , New SqlParameter("@" & SU.Fields.disposal_text.ToString, DBNull.Value) _
				  , New SqlParameter("@" & SU.Fields.disposal_number.ToString, DBNull.Value) _
				  , New SqlParameter("@Original_" & SU.Fields.disposal_date.ToString, drWebLinkDisposalEntry(SU.Fields.disposal_date.ToString)) _
				  , New SqlParameter("@Original_" & SU.Fields.disposal_amount.ToString, drWebLinkDisposalEntry(SU.Fields.disposal_amount.ToString)) _
				  , New SqlParameter("@CurrentUserKey", NortaNix.SystemSettings.CurrentUserKey)}
				' Any other form name leaves both disposal fields null.
				Select Case FormName
					Case SU.Forms.Disposal_Report.ToString
						params(1).Value = True
					Case SU.Forms.Disposals.ToString
						params(2).Value = True
				End Select
				resp = ExecuteStoredProcedure(SU.Procedures.Update.FA_Web_Device_Reports.ToString, params)
				Exit Try
			End If
		Catch ex As Exception
			resp = SystemExceptionMessage(ex)
		End Try
		Return resp
	End Function

#End Region

#End Region

#Region " BatchPost "

	''' <summary>
	''' Posts the fixed-asset batches through their post procedures with the same parameter set:
	''' depreciation, catch-up depreciation and replacement cost each through their own, asset
	''' additions, adjustments and disposals through the batch post; every other batch type is left
	''' to the base class.
	''' </summary>
	Public Overrides Function BatchPost(ByVal BatchKey As Long, _
										ByVal BatchType As SU.LookUpValues.BatchTypes, _
										ByVal DeleteZeros As Boolean, _
										ByVal RecurringMonth As Date) As UpdateResults

		Dim PostProcedure As SU.Procedures.Process
		Try
			Select Case BatchType
				Case SU.LookUpValues.BatchTypes.ProcessDepreciation, SU.LookUpValues.BatchTypes.Depreciation
					PostProcedure = SU.Procedures.Process.spfaDepreciationPostProcess
				Case SU.LookUpValues.BatchTypes.ProcessCatchupDepreciation, SU.LookUpValues.BatchTypes.AssetDepreciation
					PostProcedure = SU.Procedures.Process.spfaCatchUpPostProcess
				Case SU.LookUpValues.BatchTypes.FaProcessReplacementCost, SU.LookUpValues.BatchTypes.liReplacementCostBatchType
					PostProcedure = SU.Procedures.Process.spfaReplacementCostPostProcess
				Case SU.LookUpValues.BatchTypes.AddNewAssets, SU.LookUpValues.BatchTypes.FixedAssets, _
					 SU.LookUpValues.BatchTypes.AddNew, SU.LookUpValues.BatchTypes.Adjust, SU.LookUpValues.BatchTypes.AssetDisposal
					PostProcedure = SU.Procedures.Process.spfaBatchPostProcess
				Case Else
					Return MyBase.BatchPost(BatchKey, BatchType, DeleteZeros, RecurringMonth)
			End Select

			' For a Date, Nothing is Date.MinValue: with no month given no @RecurringMonth is sent.
			Dim Params As New List(Of SqlParameter)
			Params.Add(New SqlParameter("@BatchKey", BatchKey))
			Params.Add(New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey))
			Params.Add(New SqlParameter("@DeleteZeroes", DeleteZeros))
			If RecurringMonth <> Nothing Then Params.Add(New SqlParameter("@RecurringMonth", RecurringMonth))
			SqlHelper.ExecuteNonQuery(SystemSettings.connectionString, CommandType.StoredProcedure, PostProcedure.ToString, Params.ToArray)
			Return New UpdateResults(0, "", NortaNix.Results.Successful)

		Catch ex As Exception
			Return SystemExceptionMessage(ex)
		End Try

	End Function

#End Region

End Class
