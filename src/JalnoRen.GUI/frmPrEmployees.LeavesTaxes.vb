' Event handlers for the employee form's leave and tax tabs, plus two toolbar buttons that copy
' position codes through stored procedures. Grid picks, focus changes and validation all pass
' through MaintSave, so pending edits are saved or dropped before DataFind or DataNew loads
' another leave or tax record. For leaves, a validated leave key and start date start a fresh
' record, and ResetLeaveValues fetches its detail rows. For taxes, mintTaxTypeLkUpKey is set when
' a tax is chosen and later decides which cross-reference cells can be edited, while
' _SaveXrefChanges decides whether a save also pushes cross-references to pay period entries.
' Option Compare Text makes string comparisons such as the "Deductions" check case-insensitive.
Option Compare Text
Imports EVDEREL.EVDERELMisc
Imports System.Windows.Forms
Imports JalnoRen.SasControls
Imports EVDEREL
Imports JalnoRen.Business
Imports SasBaseClasses
Imports JalnoRen.SasUIBaseClasses
Imports JalnoRen.Interfaces
Imports System.ComponentModel
Imports Infragistics.Win

Partial Public Class frmPrEmployees
	Inherits frmPrMaint

	''' <summary>
	''' The stored procedure is keyed on dcWages.PrimaryKey, so pending edits are saved first. The
	''' copy stops if the user cancels that save or the wage record is still new.
	''' </summary>
	Private Sub tsbIllinoisEISCopyToPayCodes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbIllinoisEISCopyToPayCodes.Click
		Dim objResults As UpdateResults
		Try
			ToolClickValidation()
			If MaintSave(True, True, False) = DialogResult.Cancel Then
				Return
			End If
			If dcWages.DataIsNew Then
				MessageBox.Show("You must save this record before copying.", SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand)
				Return
			End If
			' The prompt shows the fiscal year end from txtFiscalYearEnd, so the user sees which
			' year's pay codes will receive the codes.
			If MessageBox.Show("Do you want to copy these position codes to all " & _
					txtFiscalYearEnd.TextBoxText & _
					" pay codes for this employee?", SystemSettings.ApplicationTitle, MessageBoxButtons.YesNo) = DialogResult.Yes Then
				objResults = BusLayer.ExecuteStoredProcedure(SU.Procedures.Process.IllinoisEISCopyToPayCodes.ToString, _
					New System.Data.SqlClient.SqlParameter("@" & SU.Fields.EmployeePayCodeKey.ToString, dcWages.PrimaryKey), _
					New System.Data.SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey))
				' An ErrorNumber of zero means success; any other value sends the procedure's
				' ResultMessage to the status bar as detail.
				If objResults.ErrorNumber = 0 Then
					StatusMessage("Position codes have been copied.", False, "")
				Else
					StatusMessage("Error copying position codes.", True, objResults.ResultMessage)
				End If
			End If
		Catch ex As Exception
			LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
		End Try
	End Sub

	''' <summary>
	''' Same save, check and confirm flow as the pay code copy, but this procedure copies to
	''' matching pay period entries.
	''' </summary>
	Private Sub tsbIllinoisEISCopyToPPE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbIllinoisEISCopyToPPE.Click
		Dim objResults As UpdateResults
		Try
			ToolClickValidation()
			If MaintSave(True, True, False) = DialogResult.Cancel Then
				Return
			End If
			If dcWages.DataIsNew Then
				MessageBox.Show("You must save this record before copying.", SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand)
				Return
			End If
			If MessageBox.Show("Do you want to copy these positions codes to all matching pay period entries for this employee?", _
				SystemSettings.ApplicationTitle, MessageBoxButtons.YesNo) = DialogResult.Yes Then
				objResults = BusLayer.ExecuteStoredProcedure(SU.Procedures.Process.IllinoisEISCopyToPPE.ToString, _
					New System.Data.SqlClient.SqlParameter("@" & SU.Fields.EmployeePayCodeKey.ToString, dcWages.PrimaryKey), _
					New System.Data.SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey))
				If objResults.ErrorNumber = 0 Then
					StatusMessage("Position codes have been copied.", False, "")
				Else
					StatusMessage("Error copying position codes.", True, objResults.ResultMessage)
				End If
			End If
		Catch ex As Exception
			LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
		End Try
	End Sub

	Private Sub grdLeaves_SearchSelected(ByVal Sender As Object, ByVal e As GridEventArgs) Handles grdLeaves.SearchSelected
		Try
			Dim lngKey As Long
			If DesignMode Then Return
			' The key is read from the clicked row before the save prompt, so a Cancel leaves the
			' current leave loaded and nothing is found.
			lngKey = e.Row.Cells(grdLeaves.PrimaryKeyFieldName.ToString).Value
			If MaintSave(True, True, False) = DialogResult.Cancel Then
				Return
			End If
			dcLeaves.DataFind(lngKey)
			txtLeaveKey.ControlFocus()
		Catch ex As Exception
			LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
		End Try
	End Sub

	''' <summary>
	''' InDataEditEvents is raised while defaults are set, so the LeaveIDGotFocus guard skips its
	''' save prompt when focus moves to txtLeaveKey. Finally clears DataIsChanged, so these defaults
	''' alone do not mark the new leave as changed.
	''' </summary>
	Private Sub dcLeaves_AddNewAdditional(ByVal Sender As Object, ByVal e As SasControls.DataEventArgs) Handles dcLeaves.AddNewAdditional
		Try
			GroupControlsEditable(panLeaves, True)
			dcLeaves.InDataEditEvents = True
			txtLeaveEndDate.DefaultText = ""
			txtLeaveKey.ControlFocus()
			chkLeaveActive.NewData(True, ValidationCodes.NoValidation)
		Catch ex As Exception
			LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
		Finally
			dcLeaves.InDataEditEvents = False
			dcLeaves.DataIsChanged = False
		End Try
	End Sub

	Private Sub dcLeaves_EditAdditional(ByVal Sender As Object, ByVal e As DataEventArgs) Handles dcLeaves.EditAdditional
		Try
			' Skipped during save events, because dcLeaves_SaveDone repositions the grid itself.
			If dcLeaves.InDataSaveEvents Then Return
			' If the loaded leave is not in the current view, the view is refreshed once and
			' searched again; the active row can still end up Nothing.
			grdLeaves.ActiveRow = grdLeaves.SearchGrid(dcLeaves.PrimaryKeyName.ToString, -1, dcLeaves.PrimaryKey)
			If grdLeaves.ActiveRow Is Nothing Then
				dcLeaves.SearchDataViewRefresh()
				grdLeaves.ActiveRow = grdLeaves.SearchGrid(dcLeaves.PrimaryKeyName.ToString, -1, dcLeaves.PrimaryKey)
			End If
			' The default end date is one year after the start, less a day: a start on day 15
			' gives day 14 of the same month one year later.
			txtLeaveEndDate.DefaultText = DateAdd(DateInterval.Year, 1, DateAdd(DateInterval.Day, -1, txtLeaveStartDate.DateValue)).ToShortDateString
			' When the chosen leave key's search row has SickBank set, the whole panel is made
			' read-only.
			GroupControlsEditable(panLeaves, Not BooleanValue(txtLeaveKey.SearchDataRow, SU.Fields.SickBank.ToString))
		Catch ex As Exception
			LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
		End Try
	End Sub

	''' <summary>
	''' Handles both save and delete completion. InDataEditEvents stays raised while the grid
	''' reloads and focus returns to txtLeaveKey, so LeaveIDGotFocus does not open a second save
	''' prompt.
	''' </summary>
	Private Sub dcLeaves_SaveDone(ByVal Sender As Object, ByVal e As UpdateEventArgs) Handles dcLeaves.DeleteDone, dcLeaves.SaveDone
		Try
			dcLeaves.InDataEditEvents = True
			SaveDone(e)
			' Stops a leave save or delete from leaving the employee record marked as changed.
			dcMainDataControl.DataIsChanged = False
			grdLeaves.Initialized = False
			dcLeaves.SearchDataViewRefresh()
			grdLeaves.ActiveRow = grdLeaves.SearchGrid(dcLeaves.PrimaryKeyName.ToString, -1, dcLeaves.PrimaryKey)
			txtLeaveKey.ControlFocus()
		Catch ex As Exception
			LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
		Finally
			dcLeaves.InDataEditEvents = False
		End Try
	End Sub

	Private Sub txtLeaveStartDate_TextBoxGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLeaveStartDate.GotFocus
		LeaveIDGotFocus(txtLeaveStartDate)
	End Sub

	Private Sub txtLeaveKey_TextBoxGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLeaveKey.TextBoxGotFocus
		LeaveIDGotFocus(txtLeaveKey)
	End Sub

	''' <summary>
	''' Shared by both leave identity fields: when focus returns to one of them, the user is asked
	''' to save a changed leave.
	''' </summary>
	Private Sub LeaveIDGotFocus(ByVal suEntry1 As SuControlParent)
		' The static flag lasts across calls and blocks re-entry if the save prompt raises focus
		' events here again. Finally always clears it.
		Static mbolInEnter As Boolean
		If mbolInEnter Then Return
		Try
			mbolInEnter = True
			' No prompt in the designer, during programmatic edits, before form data is loaded,
			' while closing, during toolbar clicks, or after the form is cancelled. The empty Then
			' branch exists only so the Else can return on FormCanceled.
			If Not DesignMode Then
				If dcLeaves.InDataEditEvents Then Return
				If Not bolFormDataIsLoaded Then Return
				If FormIsClosing Then Return
				If bolInToolClickEvents Then Return
				If Not FormCanceled Then
				Else
					Return
				End If
			Else
				Return
			End If

			' No prompt for a new leave whose focused field is still blank, or for a record with
			' no changes.
			If (dcLeaves.DataIsNew And suEntry1.TextBoxText = "") Or (Not dcLeaves.DataIsChanged) Then
				Return
			End If

			' This overload passes YesNo buttons, so the user cannot cancel out, and its result is
			' ignored.
			MaintSave(True, False, MessageBoxButtons.YesNo, False)
		Catch ex As Exception
			LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
		Finally
			mbolInEnter = False
		End Try
	End Sub

	Private Sub txtLeaveStartDate_TextBoxValidated(ByVal sender As Object, ByVal e As DataValidationArgs) Handles txtLeaveStartDate.TextBoxValidated
		Dim objControl As Control
		Dim dtmDate As Date
		Dim lngSaveKey As Object
		Try
			If txtLeaveStartDate.TextBoxText = "" Then
				txtLeaveEndDate.DefaultText = ""
				Return
			End If
			' FieldChangesMakeRecordUnique with a valid key means the key and the new start date
			' identify a different leave. The key, the date and the focused control are captured,
			' a new record is started, and they are then put back.
			If txtLeaveStartDate.ValidCode = ValidationCodes.FieldChangesMakeRecordUnique AndAlso txtLeaveKey.IsValid Then
				lngSaveKey = txtLeaveKey.PrimaryKeyValue
				dtmDate = txtLeaveStartDate.DateValue
				objControl = ActiveChildControl()
				dcLeaves.DataNew()
				txtLeaveKey.NewData(DBNull.Value, lngSaveKey, ValidationCodes.NeedsAnUpdate)
				txtLeaveStartDate.NewData(dtmDate, ValidationCodes.NeedsAnUpdate)
				txtLeaveEndDate.DefaultText = DateAdd(DateInterval.Year, 1, DateAdd(DateInterval.Day, -1, txtLeaveStartDate.DateValue)).ToShortDateString
				' Runs after the start date and the end-date default are in place, because it
				' reads both for its query.
				ResetLeaveValues()
				If objControl IsNot Nothing Then
					objControl.Focus()
				End If
			Else
				' An invalid start date clears the end-date default rather than deriving one from
				' it.
				If txtLeaveStartDate.IsValid Then
					txtLeaveEndDate.DefaultText = DateAdd(DateInterval.Year, 1, DateAdd(DateInterval.Day, -1, txtLeaveStartDate.DateValue)).ToShortDateString
				Else
					txtLeaveEndDate.DefaultText = ""
				End If
			End If
		Catch ex As Exception
			LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
		End Try
	End Sub

	Private Sub txtLeaveKey_TextBoxValidated(ByVal sender As Object, ByVal e As DataValidationArgs) Handles txtLeaveKey.TextBoxValidated
		Try
			' Sick bank leaves are refused with a SecondaryKey validation on both branches. Only a
			' valid key on a new record goes on to reload leave values.
			If txtLeaveKey.IsValid And dcLeaves.DataIsNew Then
				If BooleanValue(txtLeaveKey.SearchDataRow, SU.Fields.SickBank.ToString) Then
					txtLeaveKey.ValidationChange("Sick banks cannot be edited on this screen", ValidationCodes.SecondaryKey)
				Else
					If txtLeaveKey.ValidCode = ValidationCodes.FieldChangesMakeRecordUnique Then
						txtLeaveKey.ValidCode = ValidationCodes.NeedsAnUpdate
					End If
					' A key that differs from the one in grdLeaves.Tag triggers a fresh detail
					' query; a matching key replaces the edit dataset with the empty one instead.
					If IntegerValue(grdLeaves.Tag) <> IntegerValue(txtLeaveKey.PrimaryKeyValue) Then
						ResetLeaveValues()
					Else
						dcLeaves.EditDataSet = dcLeaves.EmptyDataset
					End If

				End If
			Else
				If BooleanValue(txtLeaveKey.SearchDataRow, SU.Fields.SickBank.ToString) Then
					txtLeaveKey.ValidationChange("Sick banks cannot be edited on this screen", ValidationCodes.SecondaryKey)
				End If
			End If
		Catch ex As Exception
			LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
		End Try
	End Sub

	''' <summary>
	''' Fills the leave edit dataset for this employee, leave and date range from
	''' EmployeeLeaveSearchNotActive, then binds its details table to grdLeaveDetail.
	''' </summary>
	Private Sub ResetLeaveValues()
		Dim objParameters As SqlClient.SqlParameter()
		Try
			objParameters = New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@EmployeeKey", dcMainDataControl.PrimaryKey), _
				New SqlClient.SqlParameter("@LeaveKey", txtLeaveKey.PrimaryKeyValue), _
				New SqlClient.SqlParameter("@StartDate", txtLeaveStartDate.DateValue), _
				New SqlClient.SqlParameter("@EndDate", txtLeaveEndDate.DateValue)}
			' A blank end date is sent as a database NULL instead of whatever DateValue returns
			' for empty text.
			If txtLeaveEndDate.TextBoxText = "" Then
				objParameters(3).Value = DBNull.Value
			End If
			dcLeaves.EditDataSet = BusLayer.GetDataSet(SU.Procedures.Select.EmployeeLeaveSearchNotActive.ToString, objParameters)
			dcLeaves.EditDataRow = Nothing
			' If the returned dataset has no EmployeeLeaveDetails table, this throws and the Catch
			' logs it.
			grdLeaveDetail.DataView = dcLeaves.EditDataSet.Tables(SU.Tables.EmployeeLeaveDetails.ToString).DefaultView
		Catch ex As Exception
			LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
		End Try
	End Sub

	''' <summary>
	''' Toggling exempt re-runs TaxDisplayOptions for the current tax key.
	''' </summary>
	Private Sub chkExempt_CheckStateChangedByUser(ByVal Sender As Object, ByVal e As System.EventArgs) Handles chkExempt.CheckStateChangedByUser
		TaxDisplayOptions(IntegerValue(txtTaxKey.PrimaryKeyValue))
	End Sub

	Private Sub grdTaxes_SearchSelected(ByVal Sender As Object, ByVal e As GridEventArgs) Handles grdTaxes.SearchSelected
		Try
			Dim lngKey As Long
			If DesignMode Then Return
			' As with leaves, the key is read before the save prompt, so a Cancel keeps the
			' current tax loaded.
			lngKey = e.Row.Cells(grdTaxes.PrimaryKeyFieldName.ToString).Value
			If MaintSave(True, True, False) = DialogResult.Cancel Then
				Return
			End If
			dcTaxes.DataFind(lngKey)
			txtTaxKey.ControlFocus()
		Catch ex As Exception
			LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
		End Try
	End Sub

	Private Sub dcTaxes_AddNewAdditional(ByVal Sender As Object, ByVal e As SasControls.DataEventArgs) Handles dcTaxes.AddNewAdditional
		' A new tax has no type yet, so the remembered type is cleared and display options get -1,
		' the same value used when the key is blank.
		mintTaxTypeLkUpKey = 0
		TaxDisplayOptions(-1)
		txtTaxKey.ControlFocus()
		chkTaxActive.NewData(True, ValidationCodes.NoValidation)
	End Sub

	Private Sub dcTaxes_BeforeEdit(ByVal Sender As Object, ByVal e As DataEventArgs) Handles dcTaxes.BeforeEdit
		' Before an edit loads, the tax table choices are filtered by the selected row's
		' TaxTableLkUpKey.
		TaxTableDataView(IntegerValue(e.SelectedDataRow, SU.Fields.TaxTableLkUpKey.ToString))
	End Sub

	Private Sub dcTaxes_EditAdditional(ByVal Sender As Object, ByVal e As DataEventArgs) Handles dcTaxes.EditAdditional
		Dim lngTaxKey As Integer
		Try
			' Outside save events, this caches the tax type, refreshes the displayed fields, and
			' flags an inactive tax with a Warning code. During a save-time reload, it rebuilds
			' the cross-reference grid for the saved key.
			If Not dcTaxes.InDataSaveEvents Then
				mintTaxTypeLkUpKey = IntegerValue(txtTaxKey.SearchDataRow, SU.Fields.TaxTypeLkUpKey.ToString)
				TaxDisplayOptions(IntegerValue(txtTaxKey.PrimaryKeyValue))
				If Not ToBoolean(txtTaxKey.SearchDataRowField(SU.Fields.Active.ToString, False)) Then
					txtTaxKey.ValidationChange("", "Inactive tax", ValidationCodes.Warning)
				End If
			ElseIf e.Reloading Then
				lngTaxKey = IntegerValue(txtTaxKey.PrimaryKeyValue)
				DirectCast(BusLayer, Payroll).EmployeeTaxesXReferences(grdTaxesXref, dcMainDataControl.PrimaryKey, lngTaxKey, dcTaxes.DataIsNew)
			End If
			' The grid is reselected unless this is a save that is not reloading; a missing row
			' gets one view refresh and a second search.
			If Not dcTaxes.InDataSaveEvents OrElse e.Reloading Then
				grdTaxes.ActiveRow = grdTaxes.SearchGrid(dcTaxes.PrimaryKeyName.ToString, -1, dcTaxes.PrimaryKey)
				If grdTaxes.ActiveRow Is Nothing Then
					dcTaxes.SearchDataViewRefresh()
					grdTaxes.ActiveRow = grdTaxes.SearchGrid(dcTaxes.PrimaryKeyName.ToString, -1, dcTaxes.PrimaryKey)
				End If
			End If
		Catch ex As Exception
			LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
		End Try
	End Sub

	Private Sub dcTaxes_SaveAdditional(ByVal Sender As Object, ByVal e As DataEventArgs) Handles dcTaxes.SaveAdditional
		' A new tax whose tax table field is locked gets the TaxTables.Zero lookup value written
		' into the row being saved.
		If dcTaxes.DataIsNew AndAlso Not txtTaxTableLkUpKey.Editable Then
			e.SelectedDataRow(SU.Fields.TaxTable.ToString) = SU.LookUpValues.TaxTables.Zero
		End If
	End Sub

	Private Sub dcTaxes_SaveDone(ByVal Sender As Object, ByVal e As UpdateEventArgs) Handles dcTaxes.DeleteDone, dcTaxes.SaveDone
		Dim objResults As UpdateResults
		' Also runs on delete. A successful save with flagged cross-reference changes pushes
		' _EmployeeXrefKeys to pay period entries and reports that result instead of calling
		' SaveDone. Failed saves and unflagged ones go through SaveDone.
		If e.ErrorNumber = 0 AndAlso Me._SaveXrefChanges Then
			objResults = DirectCast(BusLayer, Payroll).PPEntriesUpdateTaxXrefs(CInt(txtTaxKey.PrimaryKeyValue), CInt(dcMainDataControl.PrimaryKey), Me._EmployeeXrefKeys)
			If objResults.ErrorNumber = 0 Then
				StatusMessage("Pay period entries have been updated.", False, "")
			Else
				StatusMessage("Error updating pay period entries.", True, objResults.ResultMessage)
			End If
		Else
			SaveDone(e)
		End If
		' The flag is cleared on every path, so a later save does not repeat the pay period
		' update.
		Me._SaveXrefChanges = False
		dcMainDataControl.DataIsChanged = False
		grdTaxes.Initialized = False
		txtTaxKey.ControlFocus()
	End Sub

	Private Sub txtTaxKey_TextBoxGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTaxKey.TextBoxGotFocus
		' Same re-entry guard, bail-out checks and Yes/No save prompt as LeaveIDGotFocus, applied
		' to the tax record.
		Static mbolInEnter As Boolean
		If mbolInEnter Then Return
		Try
			mbolInEnter = True
			If Not Me.DesignMode Then
				If Me.dcTaxes.InDataEditEvents Then Return
				If Not Me.bolFormDataIsLoaded Then Return
				If Me.FormIsClosing Then Return
				If Me.bolInToolClickEvents Then Return
				If Not Me.FormCanceled Then
				Else
					Return
				End If
			Else
				Return
			End If

			If (Me.dcTaxes.DataIsNew And txtTaxKey.TextBoxText = "") Or (Not Me.dcTaxes.DataIsChanged) Then
				Return
			End If

			Me.MaintSave(True, False, MessageBoxButtons.YesNo, False)
		Catch ex As Exception
			LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
		Finally
			mbolInEnter = False
		End Try
	End Sub

	Private Sub txtTaxKey_TextBoxValidated(ByVal sender As Object, ByVal e As DataValidationArgs) Handles txtTaxKey.TextBoxValidated
		Dim objControl As Control
		Dim lngKey As Integer
		Try
			' A valid key on a new tax starts a fresh record, puts the key back with empty display
			' text, and loads its cross-references. It then shows the lower split panel and
			' updates the tax type, table list and displayed fields before focus returns to the
			' captured control.
			If txtTaxKey.IsValid() And dcTaxes.DataIsNew Then
				lngKey = IntegerValue(txtTaxKey.PrimaryKeyValue)
				objControl = Me.ActiveChildControl()
				dcTaxes.DataNew()
				txtTaxKey.NewData("", lngKey, ValidationCodes.NeedsAnUpdate)
				DirectCast(BusLayer, Payroll).EmployeeTaxesXReferences(grdTaxesXref, dcMainDataControl.PrimaryKey, lngKey, dcTaxes.DataIsNew)
				splTaxBottom.Panel2Collapsed = False
				mintTaxTypeLkUpKey = IntegerValue(txtTaxKey.SearchDataRow, SU.Fields.TaxTypeLkUpKey.ToString)
				TaxTableDataView(lngKey)
				TaxDisplayOptions(lngKey)

				If objControl IsNot Nothing Then
					objControl.Focus()
				End If
			Else
				' A cleared key resets the displayed fields with -1, the same value used for a new
				' tax.
				If txtTaxKey.PrimaryKeyValue Is DBNull.Value Then
					TaxDisplayOptions(-1)
				End If
			End If
		Catch ex As Exception
			LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
		End Try
	End Sub

	Private Sub grdTaxesXref_BeforeEnterEditMode(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles grdTaxesXref.BeforeEnterEditMode
		Try
			' Only the ProductLkUpKey column is limited. It can be edited only for local commuter
			' or cross-border tax types, and even then not on rows whose DeductionType text is
			' Deductions; every other tax type blocks it.
			If grdTaxesXref.ActiveCell.Column.Key = SU.Fields.ProductLkUpKey.ToString Then
				Select Case mintTaxTypeLkUpKey
					Case SU.LookUpValues.TaxType.LocalCommuter, SU.LookUpValues.TaxType.LocalCrossBorder
						If grdTaxesXref.ActiveRow.Cells(SU.Fields.DeductionType.ToString).Text = "Deductions" Then
							e.Cancel = True
						End If
					Case Else
						e.Cancel = True
				End Select
			End If
		Catch ex As Exception
			LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
		End Try
	End Sub

End Class
