' Validation and field-change handling for the pay period entry form. ValidateDone runs before a
' main-entry save: it checks the expense account grid, then asks the user to confirm leave entries
' with no matching balance, a duplicate, or a negative balance. The Validated handlers for rate,
' units and dollars keep those three values consistent through UpdateDollars, then re-split
' expense accounts and refresh totals. The tab handlers offer to save pending edits first, then
' reset filters and menus for the chosen data group. The cross-reference grid is loaded on a
' thread-pool thread and marshalled back to the UI thread to be sorted, filtered and shown.
' mintLeaveKey, _EmployeeKey and mbolValidationEmployeeKey are state shared across these handlers.
Option Compare Text
Option Strict Off
Option Explicit On

Imports SasBaseClasses.frmMaint
Imports JalnoRen.SasControls
Imports NortaNix
Imports EVDEREL
Imports FarPoint.Win.Spread
Imports EVDEREL.EVDERELApp
Imports EVDEREL.EVDERELControls
Imports EVDEREL.EVDERELDates
Imports EVDEREL.EVDERELNumbers
Imports EVDEREL.EVDERELStrings
Imports EVDEREL.EVDERELFiles
Imports EVDEREL.EVDERELMisc
Imports EVDEREL.EVDERELMath
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinStatusBar
Imports Infragistics.Win

Partial Public Class frmPrPayPeriodEntries
	Inherits frmPrMaint
	
#Region " Private Methods "

    ''' <summary>
    ''' Has three outcomes: marks the data invalid when the grid fails, sets e.Cancel when the user
    ''' answers No, or lets the save go on. Exceptions are logged and swallowed, so a failing lookup
    ''' neither cancels the save nor invalidates it.
    ''' </summary>
    Protected Overrides Sub ValidateDone(ByVal e As DataEventArgs)

        Dim drProcedure As DataRow
        Dim strBatchID As String
        Try
			' Option Compare Text makes this string comparison case-insensitive.
			If CStr(dcMainDataControl.DataGroup) = DataGroups.MainEntry.ToString Then
                '***** Validate the expense accounts grid
				If grdExpenseAccounts.Enabled Then
					' The grid is checked against the current dollar amount, so the account splits
					' must match txtDollars.
					If Not CType(BusLayer, Business.Payroll).ValidateExpenseAccountGrid(grdExpenseAccounts, txtDollars.TextBoxValue, True, True) Then
                        '*****If the grid didn't validate then exit this method, which causes the data control to stop at "FormBusy" then "DataValid = False"
                        '****NOTE: These conditions do not raise errors
                        '****MUST SET DataValid = False to cause the correct FormBusy message
                        dcMainDataControl.DataValid = False
                        Exit Sub
                    End If
                End If
                ' A leave key of zero means the entry is not leave, and all the leave checks below
                ' are skipped.
                If mintLeaveKey > 0 Then
                    '*****Validate the leave balance conditions
                    '*****If the leave balance grid is found and EmployeeLeave exists on the current record and...
                    If sbTotals.Panels(3).Text.StartsWith("Employee does not have leave") Then
                        If MessageBox.Show("Do you want to save this entry without a matching Employee leave balance?", SystemSettings.ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                            e.Cancel = True
                            Exit Sub
                        End If
                    End If
					' Passes the current record's key with the employee, leave key and start date.
					' A non-empty result is taken as the batch ID of another matching entry.
					strBatchID = EVDERELStrings.ToString(BusLayer.ExecuteScalar(SU.Procedures.Select.PayrollEntryIDByEmployeeDayLeaveKey.ToString,
					 New SqlClient.SqlParameter("@PayPeriodEntryKey", dcMainDataControl.PrimaryKey),
					 New SqlClient.SqlParameter("@EmployeeKey", EVDERELNumbers.IntegerValue(_EmployeeKey)),
					 New SqlClient.SqlParameter("@LeaveKey", mintLeaveKey),
					 New SqlClient.SqlParameter("@StartDate", txtStartDate.DateValue)))
					' Under Option Compare Text, > "" is true for any non-empty string.
					If strBatchID > "" Then
						If MessageBox.Show("There is already an entry matching this Leave ID and date for the specified employee in batch """ & strBatchID & """. Do you want to save this entry?", _
						  SystemSettings.ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
							' This branch does not exit, so the negative-balance question below
							' can still be asked after the user has declined here.
							e.Cancel = True
						End If
					End If
                    ' The prompt below appears only when the leave record's LeaveBalanceIsNegative
                    ' flag is set and panel 3 currently shows an image.
                    drProcedure = BusLayer.GetDataRow(SU.Procedures.Select.LeaveKey.ToString, "@Key", mintLeaveKey)
					If EVDERELMisc.BooleanValue(drProcedure, SU.Fields.LeaveBalanceIsNegative.ToString) = True Then
                        If sbTotals.Panels(3).Appearance.Image IsNot Nothing Then
                            If MessageBox.Show("Do you want to save this entry with a negative leave balance?", SystemSettings.ApplicationTitle, _
                             MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                                e.Cancel = True
                                Exit Sub
                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            ' Logged with the method name. The save is neither cancelled nor marked invalid.
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

	''' <summary>
	''' The grid stays hidden while the cross-references are loaded off the UI thread. It is shown
	''' again only after sorting and filtering finish.
	''' </summary>
	Private Sub CrossReferenceGridSet()

		' No background load is started once the form is closing.
		If FormIsClosing Then Exit Sub

		' Stays hidden until CrossReferenceGridSortAndFilter makes it visible again on the UI
		' thread.
		grdXref.Visible = False

		Dim CrossReferenceAsynch As CrossReferenceBackgroundDelegate

        CrossReferenceAsynch = New CrossReferenceBackgroundDelegate(AddressOf CrossReferenceBackground)
        ' Returns at once, with no callback or state passed. The DataView is filled on a
        ' thread-pool thread.
        CrossReferenceAsynch.BeginInvoke(grdXref.DataView, Nothing, Nothing)

	End Sub
	''' <summary>
	''' This runs on a thread-pool thread through BeginInvoke. It loads the employee data, fills the
	''' DataView on the owning thread and then hands the grid work to the method below.
	''' </summary>
	private sub CrossReferenceBackground(ByVal GridDataView As DataView) 
        ' Runs on the background thread, so this database call does not block the UI.
        Dim dsEmployee As DataSet = BusLayer.GetDataSet(SU.Procedures.Select.EmployeeKey.ToString, "@EmployeeKey", _EmployeeKey)
        ' Invoke runs the DataView fill on the UI thread and blocks this thread until it ends, so
        ' the sort and filter below see a filled view.
        Invoke(New MethodInvoker(Sub() CType(BusLayer, JalnoRen.Business.Payroll).WagesXReferences(GridDataView, dsEmployee, False)))
        ' Called from the background thread. The method dispatches itself back to the UI thread.
        CrossReferenceGridSortAndFilter()

    End Sub

	private sub CrossReferenceGridSortAndFilter()

		' True when reached from CrossReferenceBackground. The delegate re-enters this same method
		' through Invoke, and that call takes the Else branch on the UI thread.
		If grdXref.InvokeRequired Then
            Dim CrossReferenceGridAsynch As CrossReferenceGridSortAndFilterDelegate

            CrossReferenceGridAsynch = New CrossReferenceGridSortAndFilterDelegate(AddressOf CrossReferenceGridSortAndFilter)
            Invoke(CrossReferenceGridAsynch)

        Else
            ' Sorts by ID ascending and keeps only rows whose UseInEntry is True before the grid
            ' is shown.
            grdXref.ColumnSortIndicator("ID", SortIndicator.Ascending)
			grdXref.ColumnFilterAdd(SU.Fields.UseInEntry.ToString, 0, FilterComparisionOperator.Equals, True, True)
            grdXref.Visible = True
        End If

	End Sub
		''' <summary>
		''' Exits until form data is loaded. Otherwise it resets search filtering, reapplies grid
		''' sorts, then sets up the chosen tab. Main entry shows New and Find, plus SaveAndClear and
		''' Delete unless rights are read-only. Grid entry hides these tools and refreshes totals
		''' and leave balances.
		''' </summary>
		Protected Overridable sub SetTabProperties(byval DataGroup as DataGroups, byval DataNew As Boolean)
			Try
				If Not bolFormDataIsLoaded Then Exit Sub

				mainMenuBar.Tools(Tools.Filter.ToString).SharedProps.Visible = False
				' Clears every filter, so each tab switch starts from an unfiltered search view
				' for that data group.
				dcMainDataControl.DataIsFiltered = False
				dcMainDataControl.SearchColumnFilters = Nothing
				dcMainDataControl.SearchDataViewRefresh(DataGroup.ToString)

				Call GridSorts()

				Select Case DataGroup
					Case DataGroups.MainEntry
						' SelectedTabChanged always passes True, so switching to the main tab
						' starts a new record.
						If DataNew = True Then
							Call dcMainDataControl.DataNew()
						Else
							Call TopControl.ControlFocus()
						End If

						barMenu.Tools(Tools.New.ToString).SharedProps.Visible = True
						barMenu.Tools(Tools.Find.ToString).SharedProps.Visible = True
						barMenu.Tools(Tools.SaveAndClear.ToString).SharedProps.Visible = Not ReadOnlyRights
						barMenu.Tools(Tools.Delete.ToString).SharedProps.Visible = Not ReadOnlyRights

						If grdDetail.Rows.Count > 0 Then grdDetail.ActiveRow = grdDetail.Rows(0)
						sbTotals.Panels(TotalsPanels.COA.ToString).Visible = True

					Case DataGroups.GridEntry
                        ' Clears the column filters on band 0 of the grid.
                        grdGridEntry.ColumnFiltersClear(0)

                        mlngLastSavedEntry = 0
						grdGridEntry.Focus()

						barMenu.Tools(Tools.New.ToString).SharedProps.Visible = False
						barMenu.Tools(Tools.Find.ToString).SharedProps.Visible = False
						barMenu.Tools(Tools.SaveAndClear.ToString).SharedProps.Visible = False
						barMenu.Tools(Tools.Delete.ToString).SharedProps.Visible = False

                        EmployeeTotals()
                        ' Each row's leave balance is computed first. The parameterless
                        ' LeaveBalances then runs after the first row is made active.
                        For Each grBalanceRow As UltraGridRow In grdGridEntry.Rows
							LeaveBalances(grdGridEntry, grBalanceRow)
						Next
						If grdGridEntry.Rows.Count > 0 Then grdGridEntry.ActiveRow = grdGridEntry.Rows(0)
                        LeaveBalances()
                        sbTotals.Panels(TotalsPanels.COA.ToString).Visible = False

                        ' Marks the data as unchanged, so the recalculation done while setting up
                        ' the tab is not counted as a user edit.
                        dcMainDataControl.DataIsChanged = False

				End Select

			Catch Exception As Exception

				Call LogError(Exception, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")

			End Try

		End Sub
	Private Sub tcPayPeriodEntries_SelectedTabChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangedEventArgs) Handles tcPayPeriodEntries.SelectedTabChanged

        ' The tab key must name a DataGroups member, or Enum.Parse throws; this handler has no
        ' Try.
        Dim DataGroup As DataGroups = CType([Enum].Parse(GetType(DataGroups), e.Tab.Key), DataGroups)

        SetTabProperties(DataGroup, True)
        ' Clears the Loading busy state that SelectedTabChanging set.
        FormBusy(False, "")

	End Sub

	''' <summary>
	''' Ignored in design mode, for hidden tabs and before the form is loaded.
	''' </summary>
	private Sub tcPayPeriodEntries_SelectedTabChanging(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangingEventArgs) Handles tcPayPeriodEntries.SelectedTabChanging

		If DesignMode Then Exit Sub
		If Not e.Tab.Visible Then Exit Sub
		If Not Loaded Then Exit Sub

		Dim intTabIndex As Integer
		Dim drReturned As DialogResult

		Try
			ToolClickValidation()

			intTabIndex = e.Tab.Index

			' Clicking the tab that is already current skips the save check.
			If intPrevTab <> intTabIndex Then

				StatusMessage("")

				' A Cancel result leaves intPrevTab unchanged and blocks the switch. Any other
				' result records the new index and shows Loading, which SelectedTabChanged clears
				' later.
				drReturned = MaintSave(True, False, False)

				Select Case drReturned
					Case DialogResult.Yes  'Save was confirmed, and successful
						intPrevTab = intTabIndex
						FormBusy(True, "Loading")

					Case DialogResult.Cancel  'Changes were proposed and not confirmed
						e.Cancel = True

					Case Else 'No confirmation necessary
						intPrevTab = intTabIndex
						FormBusy(True, "Loading")
				End Select

			End If

		Catch Exception As Exception

			Call LogError(Exception, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")

		End Try

	End Sub
	private Sub txtEmployeeKey_TextBoxGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEmployeeKey.TextBoxGotFocus
		' The static flag stops nested runs when MaintSave or NewData moves focus back into this
		' box. Finally resets it, including after the early exits below.
		Static bg As Boolean
		If bg Then Exit Sub
		If mbolValidationEmployeeKey Then Exit Sub

		Try
			bg = True
			If DesignMode Then Exit Sub
			If dcMainDataControl.InDataEditEvents Then Exit Sub
			If Not bolFormDataIsLoaded Then Exit Sub
			If FormIsClosing Then Exit Sub
			If bolInToolClickEvents Then Exit Sub
			If FormCanceled Then Exit Sub

			' When both employee and pay code have text, the pending record is offered for saving
			' before the employee can be changed.
			If txtEmployeeKey.TextBoxText <> "" AndAlso txtPayCodeKey.TextBoxText <> "" Then Call MaintSave(True, False, MessageBoxButtons.YesNo, False)

			' A read-only pay code box is cleared when the employee box gets focus.
			If txtPayCodeKey.TextBoxReadOnly AndAlso txtPayCodeKey.TextBoxText <> "" Then Call txtPayCodeKey.NewData()

		Catch Exception As Exception

			Call LogError(Exception, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")

		Finally
			bg = False
		End Try

	End Sub
	private Sub txtEmployeeKey_TextBoxValidated(ByVal sender As Object, ByVal e As DataValidationArgs) Handles txtEmployeeKey.TextBoxValidated

		' The flag stops re-entry, and while it is set TextBoxGotFocus ignores the focus changes
		' this work causes.
		If mbolValidationEmployeeKey Then Exit Sub
		Try
			mbolValidationEmployeeKey = True
			_EmployeeKey = EVDERELNumbers.IntegerValue(txtEmployeeKey.PrimaryKeyValue)
			_EmployeeID = txtEmployeeKey.TextBoxText

			' Changing the employee on an existing record turns it into a new one. RecordNew
			' clears the form, so the typed employee text is kept, put back afterwards, and the
			' data is flagged as new.
			If Not dcMainDataControl.DataIsNew Then
				If _EmployeeKey <> EVDERELNumbers.IntegerValue(dcMainDataControl.EditDataRow, SU.Fields.EmployeeKey.ToString) Then
					Dim auditEntry As String = txtEmployeeKey.TextBoxText
					RecordNew(Tools.Save.ToString)
                    txtEmployeeKey.TextBoxText = auditEntry
                    dcMainDataControl.DataIsNew = True
				End If
			End If
			DataGridFilters()
            EmployeeDefaults(txtEmployeeKey, txtCheckingAccountKey)

            ' Pay code defaults are applied only when PayCodeSearchDataView returns True.
            If PayCodeSearchDataView(txtEmployeeKey, txtPayCodeKey) Then EmployeePayCodeDefaults()
			LeaveBalances()
            EmployeeTotals()
            sbRefs.Panels(RefsPanels.EmployeeName.ToString).Text = "Employee Name: " & txtEmployeeKey.ValidationMessageReference

		Catch Exception As Exception

			Call LogError(Exception, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")

		Finally
			mbolValidationEmployeeKey = False
		End Try

	End Sub
	Private Sub chkAbsence_CheckStateChangedByUser(ByVal Sender As Object, ByVal e As EventArgs) Handles chkAbsence.CheckStateChangedByUser

		Call AbsenceCheckStateChangedByUser()

	End Sub
	''' <summary>
	''' When checked, the rate is the negated number after the first 16 characters of the
	''' absence-rate label; when unchecked, the number after the first 14 characters of the
	''' contract-rate label. For example, an absence rate of 12.50 gives -12.50.
	''' </summary>
	Protected Overridable Sub AbsenceCheckStateChangedByUser()
		
		Try
            Dim decRate As Decimal
			decRate = CDec(0)
			If chkAbsence.Checked Then
				'Multiply by negative one
                decRate = -DecimalValue(Substring(lblContractAbsenceRate.Text, 16))
			Else
				decRate = DecimalValue(Substring(lblContractRate.Text, 14))
			End If
            ' Nothing changes if the rate already matches. With zero units, the dollar amount is
            ' left alone.
            If decRate <> txtPayRate.TextBoxValue Then
                txtPayRate.NewData(decRate, ValidationCodes.Valid)
                If txtUnits.TextBoxValue <> CDec(0) Then
                    ' Splits and totals are refreshed only when UpdateDollars actually changed the
                    ' dollar amount.
                    If UpdateDollars(decRate, txtUnits.TextBoxValue) Then
                        CType(BusLayer, Business.Payroll).RefigureExpenseAccountSplits(grdExpenseAccounts.DataView.Table, txtDollars.TextBoxValue, SU.Fields.PayrollDetailKey.ToString)
                        EmployeeTotals()
                    End If
                End If
            End If
		Catch Exception As System.Exception

			Call LogError(Exception, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")

		End Try

	End Sub
    ''' <summary>
    ''' Returns True only when txtDollars received a new value. It returns False when the value is
    ''' unchanged, too large, or an error occurs, and callers then skip re-splitting. For example,
    ''' rate 12.345 times 3 units is 37.035, which rounds away from zero to 37.04; -37.035 rounds to
    ''' -37.04.
    ''' </summary>
    Private Function UpdateDollars(ByVal decRate As Decimal, ByVal decUnits As Decimal) As Boolean

		Dim decDollars As Decimal

		Try
            decDollars = System.Math.Round(decRate * decUnits, 2, MidpointRounding.AwayFromZero)

            If decDollars = txtDollars.TextBoxValue Then Return False

            ' Any result above 99,999,999,999,999 is refused and dollars are reset to 0.
            If decDollars > 99999999999999D Then
                'Overrides validation to No Change:
                txtDollars.NewData(0, ValidationCodes.NoChange)

                'Allows edits to generate message and NoChange - event validation is not involved:
                txtDollars.ValidationChange("The calculated value is too large.", "", ValidationCodes.NoChange, True)
                Return False
            End If

            txtDollars.NewData(decDollars, ValidationCodes.Valid)
            ' A zero amount is only warned about for entries that are not leave.
            If decDollars = CDec(0) And mintLeaveKey = 0 Then
                txtDollars.ValidationChange("", "Dollar amount is zero.", ValidationCodes.Warning, True)
            End If

            Return True

        Catch Exception As Exception

			'Overrides validation to No Change:
            txtDollars.ValidationChange("The calculated value is too large.", "", ValidationCodes.NoChange, True)

			' An OverflowException from the Decimal multiplication ends up here and is reported
			' the same way as a result that is too large.
			Return False

        End Try

	End Function
	Private Sub txtComments_TextBoxValidated(ByVal sender As Object, ByVal e As DataValidationArgs) Handles txtComments.TextBoxValidated
		' Typing E, in either case, copies the comment text from whichever contract or unit-pay
		' group is visible and has a "Comments: " label. Otherwise the field is cleared.
		If txtComments.TextBoxText.ToUpper = "E" Then
			If grpContract.Visible AndAlso lblContractComments.Text.StartsWith("Comments: ") Then
				txtComments.NewData(Substring(lblContractComments.Text, 9).Trim, ValidationCodes.Valid)
			ElseIf grpUnitPay.Visible AndAlso lblUnitComments.Text.StartsWith("Comments: ") Then
				txtComments.NewData(Substring(lblUnitComments.Text, 9).Trim, ValidationCodes.Valid)
			Else
				txtComments.NewData()
			End If
		End If
	End Sub
	private Sub txtDollars_TextBoxLostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDollars.TextBoxLostFocus, txtUnits.TextBoxLostFocus, txtPayRate.TextBoxLostFocus
        ' Shared by the dollars, units and rate boxes. The zero-dollar warning is skipped if
        ' dollars already carry a Warning; otherwise a positive amount on an absence entry is
        ' warned about.
        If txtDollars.TextBoxValue = CDec(0) And mintLeaveKey = 0 And Not txtDollars.ValidCode = ValidationCodes.Warning Then
            txtDollars.ValidationChange("", "Dollar amount is zero.", ValidationCodes.Warning, True)
        ElseIf chkAbsence.Checked AndAlso txtDollars.TextBoxValue > CDec(0) Then
            txtDollars.ValidationChange("", "Absence entries should be negative.", ValidationCodes.Warning, True)
        End If
    End Sub
	private Sub txtDollars_TextBoxValidated(ByVal sender As Object, ByVal e As DataValidationArgs) Handles txtDollars.TextBoxValidated

		Call EmployeeTotals()

		' Dollars are re-split across expense accounts first, then the rate is derived back from
		' them.
		Call CType(BusLayer, Business.Payroll).RefigureExpenseAccountSplits(grdExpenseAccounts.DataView.Table, txtDollars.TextBoxValue, SU.Fields.PayrollDetailKey.ToString)

        If txtUnits.TextBoxValue <> CDec(0) And txtDollars.TextBoxValue <> CDec(0) Then
            ' Only runs when both values are non-zero, so there is no division by zero. For
            ' example, 100.00 dollars over 3 units gives a rate of 33.33.
            txtPayRate.NewData(System.Math.Round((txtDollars.TextBoxValue / txtUnits.TextBoxValue), 2, MidpointRounding.AwayFromZero), ValidationCodes.Valid)
        End If
        If txtDollars.TextBoxValue = CDec(0) And mintLeaveKey = 0 Then
            txtDollars.ValidationChange("", "Dollar amount is zero.", ValidationCodes.Warning, True)
        End If
    End Sub
	private sub txtPayCodeKey_TextBoxGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPayCodeKey.TextBoxGotFocus
		If txtPayCodeKey.TextBoxReadOnly AndAlso txtPayCodeKey.TextBoxText <> "" Then Call txtPayCodeKey.NewData()
	End SUB
	private sub txtPayCodeKey_TextBoxValidated(ByVal sender As Object, ByVal e As DataValidationArgs) Handles txtPayCodeKey.TextBoxValidated
		Try
			' A read-only pay code is cleared, and no warning or defaults are applied.
			If txtPayCodeKey.TextBoxReadOnly Then
				Call txtPayCodeKey.NewData()
				Exit Sub
			End If

            If Not txtPayCodeKey.IsValid Then Exit Sub

            ' The warning appears only when both PayRate1 and PayRate2 are zero. Defaults and
            ' leave balances are still applied afterwards.
            If DecimalValue(txtPayCodeKey.SearchDataRow, SU.Fields.PayRate1.ToString) = CDec(0) And _
             DecimalValue(txtPayCodeKey.SearchDataRow, SU.Fields.PayRate2.ToString) = CDec(0) Then
                txtPayCodeKey.ValidationChange("", "There is no pay rate for this pay code.", ValidationCodes.Warning, True)
            End If
            EmployeePayCodeDefaults()

            LeaveBalances()

		Catch Exception As Exception

			Call LogError(Exception, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")

		End Try

	End Sub
	private sub txtPayRate_TextBoxValidated(ByVal sender As Object, ByVal e As DataValidationArgs) Handles txtPayRate.TextBoxValidated

        ' Dollars are recomputed only when units are non-zero; otherwise only the zero-dollar
        ' check runs.
        If txtUnits.TextBoxValue <> CDec(0) Then
			If UpdateDollars(txtPayRate.TextBoxValue, txtUnits.TextBoxValue) Then
                CType(BusLayer, Business.Payroll).RefigureExpenseAccountSplits(grdExpenseAccounts.DataView.Table, txtDollars.TextBoxValue, SU.Fields.PayrollDetailKey.ToString)
                EmployeeTotals()
            End If
        ElseIf txtDollars.TextBoxValue = CDec(0) And mintLeaveKey = 0 Then
            txtDollars.ValidationChange("", "Dollar amount is zero.", ValidationCodes.Warning, True)
        End If
	End SUB
	private sub txtStartDate_TextBoxValidated(ByVal sender As Object, ByVal e As DataValidationArgs) Handles txtStartDate.TextBoxValidated
		' The end date's default follows any valid start date.
		If EVDERELDates.IsDate(txtStartDate.TextBoxText) Then txtEndDate.DefaultText = txtStartDate.TextBoxText
	End SUB
	private sub txtUnits_TextBoxValidated(ByVal sender As Object, ByVal e As DataValidationArgs) Handles txtUnits.TextBoxValidated
		' Leave balances are refreshed first because a change in units changes the leave used.
		Call LeaveBalances()

        If txtUnits.TextBoxValue <> CDec(0) And txtPayRate.TextBoxValue <> CDec(0) Then
			If UpdateDollars(txtPayRate.TextBoxValue, txtUnits.TextBoxValue) Then
                CType(BusLayer, Business.Payroll).RefigureExpenseAccountSplits(grdExpenseAccounts.DataView.Table, txtDollars.TextBoxValue, SU.Fields.PayrollDetailKey.ToString)
            End If
        ElseIf txtDollars.TextBoxValue = CDec(0) And mintLeaveKey = 0 Then
            txtDollars.ValidationChange("", "Dollar amount is zero.", ValidationCodes.Warning, True)
        End If
        ' Hours mirror units when the selected pay code's EntersHours flag is set.
        If txtUnits.TextBoxValue <> CDec(0) AndAlso
         BooleanValue(txtPayCodeKey.SearchDataRow, SU.Fields.EntersHours.ToString) Then
            txtHours.NewData(txtUnits.TextBoxValue, ValidationCodes.Valid)

        End If
        Call EmployeeTotals()

    End Sub

#End Region

#Region " Code Control Overrides "

	''' <summary>
	''' For the grid-entry checking account and pay code columns, it refreshes that column's
	''' drop-down list after a pick. Every other field goes to the base class.
	''' </summary>
	Protected Overrides sub SearchDataRowReturned(ByVal suEntry1 As SuControlParent, ByVal SelectedDataRow As DataRow)

        Dim drContacts As DataView
		Try
			Select Case suEntry1.DataFieldName
				Case SU.Fields.GridEntryCheckingAccountKey
					Call suEntry1.SearchDataRowReturned(SelectedDataRow, True)
					grdGridEntry.DropDownDataViewRefresh(SU.Fields.GridEntryCheckingAccountKey.ToString, 0, txtCheckingAccountKey.SearchDataView)

                Case SU.Fields.GridEntryPayCodeKey
                    txtPayCodeKey.PrimaryKeyValue = SelectedDataRow.Item(SU.Fields.GridEntryPayCodeKey.ToString)
                    PayCodeSearchDataView(txtEmployeeKey, txtPayCodeKey)
                    ' With no employee chosen, the pay code search view fills the drop-down;
                    ' otherwise the GridEmployeeLeave search view is used.
                    If _EmployeeKey = 0 Then
                        drContacts = txtPayCodeKey.SearchDataView
                    Else
                        drContacts = BusLayer.GetDataView(SU.Procedures.Search.GridEmployeeLeave.ToString)
                    End If
					grdGridEntry.DropDownDataViewRefresh(SU.Fields.GridEntryPayCodeKey.ToString, 0, drContacts)

                Case Else
                    MyBase.SearchDataRowReturned(suEntry1, SelectedDataRow)

			End Select

		Catch Exception As Exception

			Call LogError(Exception, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")

		End Try

	End Sub

#End Region

End Class
