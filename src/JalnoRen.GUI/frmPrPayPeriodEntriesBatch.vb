' Maintains pay-period entry batch headers and lets the user start a new batch by copying an
' existing one. The copy toolbar tools run a batch search, fill the header fields from the chosen
' batch and store its key; while that key is set, DataSave sends the row to the business layer's
' CopyBatch instead of the normal save. SaveAdditional asks whether to move every entry's dates
' when the last worked date differs, passing the answer in a ChangeAll column. Closing the
' non-modal form after a kept batch opens the entries form for that batch key.
Option Compare Text

Imports JalnoRen.SasControls
Imports NortaNix
Imports NortaNix.SU
Imports EVDEREL

<CLSCompliant(False)> Public Class frmPrPayPeriodEntriesBatch

	''' <summary>
	''' True only when the zero-copy tool started the copy; passed to the business layer's CopyBatch
	''' and controls whether the fiscal year end and pay-rate option can be used.
	''' </summary>
	Private mbolZeroCopy As Boolean = False
	''' <summary>
	''' Key of the source batch; any value above zero means the next save is a copy. It is cleared
	''' on add, edit and a failed copy.
	''' </summary>
	Private mintCopyBatchKey As Integer = 0
    ''' <summary>
    ''' Last worked date of the source batch, kept to compare with the date on screen when the copy
    ''' is saved.
    ''' </summary>
    Private _LastDateWorked As Date

	''' <summary>
	''' Handles processing when the maintenance form closes
	''' </summary>
	''' <param name="sender"></param>
	''' <param name="e"></param>
	''' <remarks>Add this handler to each maintenance form</remarks>
	Private Sub frmPrPayPeriodEntriesBatch_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

		FormClosedProcess()

	End Sub

	Protected Overridable Sub FormClosedProcess()

		If Me.Modal Then
			'do nothing
		Else
			' Opens the detail form only for a row that exists, is not still new and was not
			' canceled.
			If dcMainDataControl.EditDataRow Is Nothing = False And dcMainDataControl.DataIsNew = False And FormCanceled = False Then

				'Batch was aborted right after adding so don't open batch to be detailed

				Dim frmBatchDetail As New frmPrPayPeriodEntries
				frmBatchDetail.BatchKey = EVDERELNumbers.IntegerValue(dcMainDataControl.PrimaryKey)
				frmBatchDetail.Show()

			End If
		End If

	End Sub

	Private Sub frmGLBatches_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

		SetBusinessLayer(panInner)

		' Defaults the last worked date to the end of the current week, formatted as MM/dd/yyyy.
		txtLastWorkedDate.DefaultText = EVDERELDates.EndOfWeek(Date.Today).ToString("MM/dd/yyyy")

    End Sub

	Protected Overrides Function DataSave(ByVal Clear As Boolean) As System.Windows.Forms.DialogResult

		' Remembered so Finally clears the busy state only when this call turned it on.
		Dim booWasBusy As Boolean = FormIsBusy()

		Try
			If mintCopyBatchKey > 0 Then
				Dim udtUpdate As UpdateResults
				FormBusy(True, "Copying Batch...")
				If dcMainDataControl.SaveEvents() = False Then Return DialogResult.Cancel

				' The source batch key is written into the row's batch key column, which is what
				' CopyBatch receives as the batch to copy.
				dcMainDataControl.EditDataRow(Fields.BA__Batch_key.ToString) = mintCopyBatchKey

				udtUpdate = DirectCast(mBusLayer, Business.Payroll).CopyBatch(dcMainDataControl.EditDataRow, mbolZeroCopy, chkUpdatePayRates.Checked, HelpNamespace)
				' A result of 2 counts as success: the new batch is loaded by the returned key and
				' the form closes, so the close handler can open its entries.
				Select Case udtUpdate.UpdateResult
					Case 2 'Success
						dcMainDataControl.DataIsChanged = False
						StatusMessage(udtUpdate.ResultMessage, False)
						dcMainDataControl.DataFind(udtUpdate.Key)
						Me.FormIsClosing = True
						Me.Close()
					Case Else
						' Any other result starts a blank record and clears the copy state, so the
						' next save goes through the normal path.
						dcMainDataControl.DataNew()
						mintCopyBatchKey = 0
						mbolZeroCopy = False
						StatusMessage("Error copying batch.", True, udtUpdate.ResultMessage)

				End Select
			Else
				Return MyBase.DataSave(Clear)
			End If
		Catch ex As Exception
			LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
		Finally
			If booWasBusy = False And FormIsBusy() Then FormBusy(False)
		End Try
	End Function

	Protected Overrides Sub SaveAdditional(ByVal e As SasControls.DataEventArgs)

		Try
			Dim booAsk As Boolean = False

			' A new batch is stamped with the form's batch type and, if its description is blank,
			' gets the form caption as its description.
			If dcMainDataControl.DataIsNew Then
				e.SelectedDataRow(Fields.BA__Batch_Type.ToString) = BatchType
				If EVDERELStrings.StringValue(e.SelectedDataRow, Fields.BA__Batch_Description.ToString).Trim = "" Then e.SelectedDataRow(Fields.BA__Batch_Description.ToString) = Me.Text

				If mintCopyBatchKey > 0 Then
					' For a copy, the date question is asked only when the date on screen differs
					' from the source batch's date.
					booAsk = EVDERELDates.DateCompare(_LastDateWorked, txtLastWorkedDate.DateValue) <> 0
				End If

			Else
				'Existing batch being edited - see if last worked date changed
				If e.SelectedDataRow(Fields.PR__Last_Worked_Date.ToString, DataRowVersion.Original) IsNot DBNull.Value AndAlso _
				 EVDERELDates.DateCompare(e.SelectedDataRow(Fields.PR__Last_Worked_Date.ToString), e.SelectedDataRow(Fields.PR__Last_Worked_Date.ToString, DataRowVersion.Original)) = 0 Then
					booAsk = False
				Else
					' Also reached when the original date was null, so a first date on an existing
					' batch always prompts.
					booAsk = True
				End If

			End If

			If booAsk Then
                Select Case MessageBox.Show("Do you want to change the start and end date on all entries to " & txtLastWorkedDate.TextBoxText & "?", SystemSettings.ApplicationTitle, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                    Case Windows.Forms.DialogResult.Cancel
                        ' Cancel stops the save and skips the base SaveAdditional call.
                        e.Cancel = True
                        Exit Sub
                    Case Windows.Forms.DialogResult.No
                        ' No clears the flag only if an earlier Yes already added the column.
                        If e.SelectedDataRow.Table.Columns.IndexOf("ChangeAll") >= 0 Then e.SelectedDataRow("ChangeAll") = False

                    Case Windows.Forms.DialogResult.Yes
                        ' The ChangeAll column is added to the table on the first Yes, then set.
                        If e.SelectedDataRow.Table.Columns.IndexOf("ChangeAll") < 0 Then e.SelectedDataRow.Table.Columns.Add("ChangeAll", GetType(Boolean))
                        e.SelectedDataRow("ChangeAll") = True
                End Select
			End If

		Catch ex As Exception
			LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
		End Try

		' Runs even if an exception was logged above.
		MyBase.SaveAdditional(e)
	End Sub

	Protected Overrides Sub AddNewAdditional(ByVal e As SasControls.DataEventArgs)

		' The fiscal year end can be changed on a new batch but not while editing one.
		txtFiscalYearEnd.Enabled = True
		mintCopyBatchKey = 0
		chkUpdatePayRates.Visible = False

		MyBase.AddNewAdditional(e)

	End Sub

	Protected Overrides Sub EditAdditional(ByVal e As SasControls.DataEventArgs)
		txtFiscalYearEnd.Enabled = False
		chkUpdatePayRates.Visible = False
		mintCopyBatchKey = 0

		MyBase.EditAdditional(e)

	End Sub

	Protected Overrides Sub ModuleSpecificOptions(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
		Select Case e.Tool.Key
			' Both copy tools share CopyBatch and differ only in the zero-copy flag.
			Case Is = frmMaint.Tools.CopyBatch.ToString
				mbolZeroCopy = False
				CopyBatch()
			Case Is = frmMaint.Tools.ZeroCopyBatch.ToString
				mbolZeroCopy = True
				CopyBatch()
		End Select
	End Sub

	Private Sub CopyBatch()

		Dim objSearch As New Business.Search

		Try
            Dim udtSelection As SearchSelection
			' Searches only batches of this form's batch type, newest last worked date first.
			udtSelection =
			 objSearch.SearchShow(Procedures.Search.BatchSearch.ToString, "Batch Search", Nothing, False, False, False, _
			  Fields.BA__Batch_key, Fields.PR__Last_Worked_Date.ToString & " Desc, " & Fields.BA__Batch_Description.ToString, _
			  New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@BatchType", BatchType.ToString), _
			  New SqlClient.SqlParameter("@BatchTypeLkUpKey", BatchType)}, Nothing, Nothing, BusLayer, Nothing, HelpNamespace, "", "")
			If udtSelection = SearchSelection.OK AndAlso objSearch.SearchDataRow Is Nothing = False Then
				' A new record is started first so the copied values fill a blank row.
				dcMainDataControl.DataNew()
				mintCopyBatchKey = objSearch.SearchDataRow(Fields.BA__Batch_key.ToString)
				txtBatchDescription.SearchDataView = Nothing
				txtBatchDescription.NewData(objSearch.SearchDataRow(Fields.BA__Batch_Description.ToString).ToString, ValidationCodes.None)
				txtFiscalYearEnd.NewData(objSearch.SearchDataRow(Fields.PR__FY_End_MMYY.ToString).ToString, ValidationCodes.AllowFYEnd)
				txtLastWorkedDate.NewData(objSearch.SearchDataRow(Fields.PR__Last_Worked_Date.ToString).ToString, ValidationCodes.AllowFYEnd)
				chkExpensePayroll.NewData(objSearch.SearchDataRow(Fields.Payroll__Expense_Payroll.ToString).ToString, ValidationCodes.AllowFYEnd)
				chkRecurringEntries.NewData(objSearch.SearchDataRow(Fields.Payroll__Recurring_Entries.ToString).ToString, ValidationCodes.AllowFYEnd)
				' The fiscal year end and the update pay rates option are available only for a
				' zero copy, and the option always starts unchecked.
				txtFiscalYearEnd.Enabled = mbolZeroCopy
				chkUpdatePayRates.Visible = mbolZeroCopy
                chkUpdatePayRates.Checked = False
                _LastDateWorked = EVDERELDates.DateValue(objSearch.SearchDataRow, Fields.PR__Last_Worked_Date.ToString)

				txtBatchDescription.Validate()
			End If


		Catch ex As Exception
			LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
		Finally
			objSearch = Nothing
		End Try

	End Sub

	Private Sub txtFiscalYearEnd_TextBoxValidated(ByVal sender As Object, ByVal e As SasControls.DataValidationArgs) Handles txtFiscalYearEnd.TextBoxValidated

		' During a copy, changing the fiscal year end forces update pay rates on and locks it;
		' otherwise a visible checkbox is made editable again.
		If mintCopyBatchKey > 0 AndAlso txtFiscalYearEnd.TextBoxText <> txtFiscalYearEnd.PreviousText Then
			chkUpdatePayRates.Checked = True
			chkUpdatePayRates.Editable = False
		Else
			If chkUpdatePayRates.Visible Then chkUpdatePayRates.Editable = True

		End If

    End Sub


End Class
