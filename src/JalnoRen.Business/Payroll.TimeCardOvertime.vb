' Recalculates overtime hours on in-memory payroll time card rows and checks an employee's leave
' balance for a time card grid row. TimeCardChangeBatchDate and TimeCardProrateBatch filter and
' sort DataViews over the shared time card table and call the row-level TimeCardRefigureOvertime
' once per employee and week, or per day when the payroll setting reads "8 hours/day". Both then
' save the table's DataSet through PrTimeCardsSave. The row-level overload adds stored totals from
' a stored procedure to the local rows and spreads hours beyond a 40-hour week or 8-hour day
' across rows. Each method logs exceptions through LogSystemException and does not rethrow them.
Imports JalnoRen.SasControls
Imports System.Data.Common
Imports System.Data.SqlClient
Imports JalnoRen.Interfaces
Imports EVDEREL
Imports JalnoRen.Data
Imports SU = NortaNix.SU

Partial Public Class Payroll
	Inherits SasBusiness

#Region " Payroll "

#Region "Time Cards"

	''' <summary>
	''' Moves the batch's cards from OldDate to NewDate. Overtime is refigured only for employees
	''' who already had cards on NewDate, because only then do two sets of hours fall into one week.
	''' </summary>
	Public Sub TimeCardChangeBatchDate(ByVal TimeCardDataTable As DataTable, ByVal BatchKey As Integer, ByVal ProRateOvertime As Boolean, ByVal OldDate As Date, ByVal NewDate As Date)

		Try
			' As in time card validation, the payroll setting "8 hours/day" calculates overtime by
			' day; otherwise it is calculated by week.
			Dim TimeCardOvertimeCalculation As Integer = SU.LookUpValues.TimeCardOvertimeCalculations.Week
			If StrComp(SystemDataRead(SU.SystemFields.PR.HoursPerWorkDay.ToString, SU.LookUpValues.Modules.Payroll), "8 hours/day", CompareMethod.Text) = 0 Then TimeCardOvertimeCalculation = SU.LookUpValues.TimeCardOvertimeCalculations.Day
			Dim CurrentEmployeeKey As Integer = 0
			Dim PayPeriodDataView As DataView = New DataView(TimeCardDataTable)
			Dim EmployeeDataView As DataView = New DataView(TimeCardDataTable)
			' This filter has no batch condition, so cards from any batch that already fall on
			' NewDate count.
			EmployeeDataView.RowFilter = SU.PrTimeCards.WeekEnding.ToString + "= '" + NewDate.ToString & "' "
			Dim HasBatchDateCards As Boolean = EmployeeDataView.Count > 0
			Dim Recalculate As Boolean = False

			PayPeriodDataView.RowFilter = SU.PrTimeCards.WeekEnding.ToString + "= '" + OldDate.ToString & "'  And " + _
																		SU.PrTimeCards.PrBatchesKey.ToString + " = " + BatchKey.ToString
			' With no cards on NewDate there is nothing to merge, so rows are re-dated without any
			' overtime work.
			If HasBatchDateCards = False Then
				For Each TimeCardRow As DataRowView In PayPeriodDataView
					TimeCardRow(SU.PrTimeCards.WeekEnding.ToString) = NewDate
				Next
			Else
				For Each TimeCardRow As DataRowView In PayPeriodDataView
					' Employee groups are found only by a change in key from one row to the next,
					' in the view's row order. Before the next employee starts, the previous one
					' is refigured if flagged.
					If CurrentEmployeeKey <> EVDERELNumbers.IntegerValue(TimeCardRow.Row, SU.PrTimeCards.Employee.ToString) Then
						If Recalculate Then
							TimeCardRefigureOvertime(TimeCardDataTable, BatchKey, ProRateOvertime, TimeCardOvertimeCalculation, CurrentEmployeeKey)
						End If
						CurrentEmployeeKey = EVDERELNumbers.IntegerValue(TimeCardRow.Row, SU.PrTimeCards.Employee.ToString)
						EmployeeDataView.RowFilter = SU.PrTimeCards.WeekEnding.ToString + "= '" + NewDate.ToString & "'  And " + _
																SU.PrTimeCards.Employee.ToString() + " = " + CurrentEmployeeKey.ToString
						' Decided once per employee group, before any of that group's rows are
						' re-dated, so it reflects only cards that were already on NewDate.
						Recalculate = EmployeeDataView.Count > 0
					End If

					TimeCardRow(SU.PrTimeCards.WeekEnding.ToString) = NewDate

				Next
				' The last employee group has no following key change to trigger it, so it is
				' flushed here.
				If Recalculate Then
					TimeCardRefigureOvertime(TimeCardDataTable, BatchKey, ProRateOvertime, TimeCardOvertimeCalculation, CurrentEmployeeKey)
				End If

			End If

			' Runs on both branches. A failure anywhere is only logged, so the caller gets no
			' signal that the save did not happen.
			PrTimeCardsSave(TimeCardDataTable.DataSet, BatchKey)

		Catch ex As Exception
			LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
		End Try
	End Sub

	''' <summary>
	''' Re-prorates overtime for every correction row in the batch, using the same day or week mode
	''' as the date change.
	''' </summary>
	Public Sub TimeCardProrateBatch(ByVal TimeCardDataTable As DataTable, ByVal BatchKey As Integer)

		Try
			Dim CurrentEmployee As Integer = 0
			Dim CurrentPayCodeNumber As Integer = 0
			' 1900-01-01 acts as a "no week yet" marker, so the first row always counts as a new
			' week.
			Dim CurrentWeek As Date = New DateTime(1900, 1, 1)
			' Despite its name, CurrentPayCode holds the overtime calculation mode, and
			' CurrentPayCodeNumber holds the last row's day of week.
			Dim CurrentPayCode As Integer = SU.LookUpValues.TimeCardOvertimeCalculations.Week
			If StrComp(SystemDataRead(SU.SystemFields.PR.HoursPerWorkDay.ToString, SU.LookUpValues.Modules.Payroll), "8 hours/day", CompareMethod.Text) = 0 Then CurrentPayCode = SU.LookUpValues.TimeCardOvertimeCalculations.Day
			Dim EmployeeDataView As DataView = New DataView(TimeCardDataTable)
			EmployeeDataView.RowFilter = SU.PrTimeCards.IsOvertimeCorrection.ToString + " = 1  And " + _
																	 SU.PrTimeCards.PrBatchesKey.ToString + " = " + BatchKey.ToString
			' The sort puts each employee's rows together by week and day, so the change checks
			' below call the refigure once per employee-week. In day mode it is called once per
			' employee-week-day.
			EmployeeDataView.Sort = SU.PrTimeCards.Employee.ToString + "," + SU.PrTimeCards.WeekEnding.ToString + "," + SU.PrTimeCards.DayOfWeek.ToString
			For Each TimeCardRow As DataRowView In EmployeeDataView
				If CurrentEmployee <> EVDERELNumbers.IntegerValue(TimeCardRow.Row, SU.PrTimeCards.Employee.ToString) Then
					CurrentEmployee = EVDERELNumbers.IntegerValue(TimeCardRow.Row, SU.PrTimeCards.Employee.ToString)
					TimeCardRefigureOvertime(TimeCardRow.Row, TimeCardDataTable, BatchKey, True, CurrentPayCode)
				Else
					' A new employee is always refigured. For the same employee, a new week
					' triggers the refigure, and in day mode so does a new day within the same
					' week.
					If CurrentWeek <> EVDERELDates.DateValue(TimeCardRow.Row, SU.PrTimeCards.WeekEnding.ToString, False, False) Then
						TimeCardRefigureOvertime(TimeCardRow.Row, TimeCardDataTable, BatchKey, True, CurrentPayCode)
					Else
						If CurrentPayCode = SU.LookUpValues.TimeCardOvertimeCalculations.Day Then
							If CurrentPayCodeNumber <> EVDERELNumbers.IntegerValue(TimeCardRow.Row, SU.PrTimeCards.DayOfWeek.ToString) Then
								TimeCardRefigureOvertime(TimeCardRow.Row, TimeCardDataTable, BatchKey, True, CurrentPayCode)
							End If
						End If
					End If
				End If
				' Updated after every row, so each comparison is against the immediately preceding
				' row in sort order.
				CurrentPayCodeNumber = EVDERELNumbers.IntegerValue(TimeCardRow.Row, SU.PrTimeCards.DayOfWeek.ToString)
				CurrentWeek = EVDERELDates.DateValue(TimeCardRow.Row, SU.PrTimeCards.WeekEnding.ToString, False, False)
			Next
			PrTimeCardsSave(TimeCardDataTable.DataSet, BatchKey)
		Catch ex As Exception
			LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
		End Try
	End Sub

	''' <summary>
	''' Refigures one employee's correction rows, for this batch or for no batch, calling the
	''' row-level overload once per week ending. In day mode it is also called once per distinct day
	''' within a week.
	''' </summary>
	Public Sub TimeCardRefigureOvertime(ByVal TimeCardDataTable As DataTable, ByVal BatchKey As Integer, ByVal ProRateOvertime As Boolean, ByVal TimeCardOvertimeCalculation As Integer, ByVal EmployeeKey As Integer)

		Dim CurrentWeek As Date = New DateTime(1900, 1, 1)
		Dim CurrentPayCodeNumber As Integer = 0

		Try
			Dim PayPeriodDataView As DataView = New DataView(TimeCardDataTable)
			PayPeriodDataView.RowFilter = SU.PrTimeCards.IsOvertimeCorrection.ToString + " = 1  And " + _
																										SU.PrTimeCards.WeekEnding.ToString + " Is Not Null  And  (" + _
																										SU.PrTimeCards.PrBatchesKey.ToString + " = " + BatchKey.ToString + _
																										" Or " + SU.PrTimeCards.PrBatchesKey.ToString + " Is Null) And " + _
																										SU.PrTimeCards.Employee.ToString + " = " + EmployeeKey.ToString
			' The row-level overload changes only HoursOvertime, which is neither in this filter
			' nor in this sort, so rows stay put while the loop runs.
			PayPeriodDataView.Sort = SU.PrTimeCards.WeekEnding.ToString + "," + SU.PrTimeCards.DayOfWeek.ToString
			For Each TimeCardRow As DataRowView In PayPeriodDataView
				If CurrentWeek <> EVDERELDates.DateValue(TimeCardRow.Row, SU.PrTimeCards.WeekEnding.ToString, False, False) Then
					TimeCardRefigureOvertime(TimeCardRow.Row, TimeCardDataTable, BatchKey, ProRateOvertime, TimeCardOvertimeCalculation)
					CurrentWeek = EVDERELDates.DateValue(TimeCardRow.Row, SU.PrTimeCards.WeekEnding.ToString, False, False)
				Else
					' In week mode, later rows of the same week are skipped because the first call
					' already covered the whole week.
					If TimeCardOvertimeCalculation = SU.LookUpValues.TimeCardOvertimeCalculations.Day AndAlso _
																			CurrentPayCodeNumber <> EVDERELNumbers.IntegerValue(TimeCardRow.Row, SU.PrTimeCards.DayOfWeek.ToString) Then
						TimeCardRefigureOvertime(TimeCardRow.Row, TimeCardDataTable, BatchKey, ProRateOvertime, TimeCardOvertimeCalculation)
					End If
				End If
				CurrentPayCodeNumber = EVDERELNumbers.IntegerValue(TimeCardRow.Row, SU.PrTimeCards.DayOfWeek.ToString)
			Next
		Catch ex As Exception
			LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
		End Try

	End Sub

	''' <summary>
	''' Redistributes overtime across the correction rows that share CurrentDataRow's employee and
	''' week ending, and in day mode its day of week. It adds the totals the database already holds
	''' for that employee, batch and period.
	''' </summary>
	Public Sub TimeCardRefigureOvertime(ByVal CurrentDataRow As DataRow, ByVal TimeCardDataTable As DataTable, ByVal BatchKey As Integer, ByVal ProRateOvertime As Boolean, ByVal TimeCardOvertimeCalculation As Integer)

		' Week mode compares against 40 hours; day mode lowers this to 8 below.
		Dim OTThresholdCurrentDay As Decimal = 40  ' 40 to start with, will have to have different calculation perhaps

		Try
			Dim HoursWorkedByDayDataView As DataView = New DataView(TimeCardDataTable)
			Dim ReturnParams(3) As SqlParameter
			' Batch key 0 is accepted here as well as null and BatchKey, so unbatched rows stored
			' as 0 are included.
			Dim SelectCommand As String = SU.PrTimeCards.Employee.ToString + " = " + CurrentDataRow(SU.PrTimeCards.Employee.ToString).ToString + " And  " + _
																		SU.PrTimeCards.IsOvertimeCorrection.ToString + " = 1  And " + _
																		SU.PrTimeCards.WeekEnding.ToString + " = '" + CurrentDataRow(SU.PrTimeCards.WeekEnding.ToString).ToString + "' And (" + _
																		SU.PrTimeCards.PrBatchesKey.ToString + " = " + BatchKey.ToString + _
																		" Or " + SU.PrTimeCards.PrBatchesKey.ToString + " Is Null or " + SU.PrTimeCards.PrBatchesKey.ToString() + "=0) "

			ReturnParams(0) = New SqlParameter("@EmployeeKey", CurrentDataRow(SU.PrTimeCards.Employee.ToString))
			ReturnParams(1) = New SqlParameter("@BatchKey", BatchKey)
			ReturnParams(2) = New SqlParameter("@WeekEnding", CurrentDataRow(SU.PrTimeCards.WeekEnding.ToString))
			' The day parameter stays DBNull in week mode and is set to the row's day only in day
			' mode.
			ReturnParams(3) = New SqlParameter("@DayOfWeek", DBNull.Value)
			If TimeCardOvertimeCalculation = SU.LookUpValues.TimeCardOvertimeCalculations.Day Then
				SelectCommand += " And " + SU.PrTimeCards.DayOfWeek.ToString() + " = " + CurrentDataRow(SU.PrTimeCards.DayOfWeek.ToString).ToString
				OTThresholdCurrentDay = 8
				ReturnParams(3).Value = CurrentDataRow(SU.PrTimeCards.DayOfWeek.ToString)
			End If
			HoursWorkedByDayDataView.RowFilter = SelectCommand
			' With no matching local correction rows there is nothing to adjust, and the stored
			' procedure is not called.
			If HoursWorkedByDayDataView.Count = 0 Then
				Exit Sub
			End If

			Dim PayrollDataRow As DataRow = GetDataRow(SU.Procedures.[Select].PrBatchesForEmployee.ToString, ReturnParams)
			' The database row's HoursOvertime becomes HoursBeforeChange and its HoursWorked
			' becomes CurrentOT. Each is added to the matching local sum to give the period's
			' combined totals.
			Dim HoursBeforeChange As Decimal = EVDERELNumbers.DecimalValue(PayrollDataRow, SU.PrTimeCards.HoursOvertime.ToString())
			Dim CurrentOT As Decimal = EVDERELNumbers.DecimalValue(PayrollDataRow, SU.PrTimeCards.HoursWorked.ToString())
			Dim HoursNewTotal As Decimal = EVDERELData.DataViewTotal(HoursWorkedByDayDataView, SU.PrTimeCards.HoursWorked.ToString()) + CurrentOT
			Dim HoursNewOT As Decimal = EVDERELData.DataViewTotal(HoursWorkedByDayDataView, SU.PrTimeCards.HoursOvertime.ToString()) + HoursBeforeChange

			' A row that is not a correction has its overtime cleared. That happens after the sums
			' above were taken, so those totals are unaffected.
			If Not EVDERELMisc.BooleanValue(CurrentDataRow, SU.PrTimeCards.IsOvertimeCorrection.ToString) Then
				CurrentDataRow.BeginEdit()
				CurrentDataRow(SU.PrTimeCards.HoursOvertime.ToString) = 0
				CurrentDataRow.EndEdit()
			End If

			If HoursNewTotal <= OTThresholdCurrentDay And HoursNewOT = 0D Then ' no OT for all days
				Exit Sub
			End If

			' The combined hours fit under the threshold, so any overtime recorded on local rows
			' is removed.
			If HoursNewTotal <= OTThresholdCurrentDay And HoursNewOT > 0D Then ' consolidate all OT hours to regular
				SelectCommand += " And " + SU.PrTimeCards.HoursOvertime.ToString() + " <> 0 "
				HoursWorkedByDayDataView.RowFilter = SelectCommand
				For Each TimeCardRow As DataRowView In HoursWorkedByDayDataView
					TimeCardRow.Row.BeginEdit()
					TimeCardRow(SU.PrTimeCards.HoursOvertime.ToString) = 0
					TimeCardRow.Row.EndEdit()
				Next
				Exit Sub
			End If

			' Example: threshold 40, combined 45 hours worked and 5 overtime means the split
			' already matches. That is accepted unless proration was requested.
			If HoursNewTotal - OTThresholdCurrentDay = HoursNewOT And Not ProRateOvertime Then  ' all is correct
				Exit Sub
			End If

			If ProRateOvertime Then	' go from beginning to end setting OT. 

				' Only overtime not already stored in the database is shared out to local rows.
				Dim OTHoursRemaining As Decimal = HoursNewTotal - OTThresholdCurrentDay - HoursBeforeChange

				If OTHoursRemaining < 0 Then
					Exit Sub
				End If

				' A single row takes the whole amount, so no rounding is needed.
				If HoursWorkedByDayDataView.Count = 1 Then
					HoursWorkedByDayDataView.Item(0).Row.BeginEdit()
					HoursWorkedByDayDataView.Item(0).Item(SU.PrTimeCards.HoursOvertime.ToString()) = OTHoursRemaining
					HoursWorkedByDayDataView.Item(0).Row.EndEdit()
					Exit Sub
				End If

				Dim RegularHoursForThisDay As Decimal
				' The denominator HoursNewTotal includes stored hours, so local shares can total
				' less than OTHoursToShare. Example: 10 stored hours, no stored overtime, and two
				' local rows of 20: total 50 and 10 to share. Each row gets 20/50*10 = 4, and the
				' leftover 2 goes to the first row, giving 6 and 4.
				Dim OTHoursToShare As Decimal = OTHoursRemaining
				For Each TimeCardRow As DataRowView In HoursWorkedByDayDataView
					' Each row's OT is its share of the excess over the threshold not already
					' covered by stored overtime, rounded to 2
					' places. For example, with threshold 40 and three rows of 15 hours, each row
					' gets 15/45*5 = 1.6667, so 1.67 each and 5.01 in all.
					RegularHoursForThisDay = Math.Round(EVDERELNumbers.DecimalValue(TimeCardRow.Item(SU.PrTimeCards.HoursWorked.ToString())) / HoursNewTotal * OTHoursToShare, 2, MidpointRounding.AwayFromZero)
					If EVDERELNumbers.DecimalValue(TimeCardRow.Item(SU.PrTimeCards.HoursOvertime.ToString())) <> RegularHoursForThisDay Then
						TimeCardRow.Row.BeginEdit()
						TimeCardRow(SU.PrTimeCards.HoursOvertime.ToString()) = RegularHoursForThisDay
						TimeCardRow.Row.EndEdit()
					End If
					OTHoursRemaining -= RegularHoursForThisDay
				Next

				' Whatever the rounded shares leave of OTHoursRemaining, positive or negative,
				' goes onto the first row of the view. In the example above, -0.01 makes the first
				' row 1.66. The shares are taken from what remains after HoursBeforeChange, so that
				' amount is not counted again here.
				If OTHoursRemaining <> 0 Then ' Remaining hours from rounding
					HoursWorkedByDayDataView.Item(0).Item(SU.PrTimeCards.HoursOvertime.ToString()) = EVDERELNumbers.DecimalValue(HoursWorkedByDayDataView.Item(0).Item(SU.PrTimeCards.HoursOvertime.ToString())) + OTHoursRemaining
				End If
			Else
				' Without proration, a correction row absorbs any regular hours above the
				' threshold. Example: 46 worked with 5 overtime at threshold 40 leaves 41 regular,
				' so the row gains 1 overtime hour.
				If (HoursNewTotal - HoursNewOT > OTThresholdCurrentDay) And EVDERELMisc.BooleanValue(CurrentDataRow, SU.PrTimeCards.IsOvertimeCorrection.ToString) Then ' subsequent save
					CurrentDataRow.BeginEdit()
					CurrentDataRow(SU.PrTimeCards.HoursOvertime.ToString) = EVDERELNumbers.DecimalValue(CurrentDataRow(SU.PrTimeCards.HoursOvertime.ToString)) + HoursNewTotal - HoursNewOT - OTThresholdCurrentDay
					CurrentDataRow.EndEdit()
					Exit Sub
				End If

				' Overtime is filled from the latest day backwards, so the earliest days keep
				' their regular hours.
				HoursWorkedByDayDataView.Sort = SU.PrTimeCards.DayOfWeek.ToString + " Desc" ' Do this in reverse
				Dim OTHoursRemainingThisDay As Decimal = HoursNewTotal - OTThresholdCurrentDay - HoursBeforeChange
				If OTHoursRemainingThisDay < 0 Then
					Exit Sub
				End If

				Dim CurrentDayTotal As Decimal
				Dim CurrentDayOTHours As Decimal
				For Each TimeCardRow As DataRowView In HoursWorkedByDayDataView
					CurrentDayTotal = EVDERELNumbers.DecimalValue(TimeCardRow.Item(SU.PrTimeCards.HoursWorked.ToString()))
					CurrentDayOTHours = 0
					' Example: 6 hours to place, with the last day at 4 hours and the day before
					' at 10. The last day becomes all overtime (4), the day before takes the
					' remaining 2, and earlier days get 0.
					If CurrentDayTotal >= OTHoursRemainingThisDay Then
						CurrentDayOTHours = OTHoursRemainingThisDay 'Keep as OT
					Else
						CurrentDayOTHours = CurrentDayTotal 'All of it is OT
					End If

					If EVDERELNumbers.DecimalValue(TimeCardRow.Item(SU.PrTimeCards.HoursOvertime.ToString())) <> CurrentDayOTHours Then
						TimeCardRow.Row.BeginEdit()
						TimeCardRow(SU.PrTimeCards.HoursOvertime.ToString()) = CurrentDayOTHours
						TimeCardRow.Row.EndEdit()
					End If
					OTHoursRemainingThisDay -= CurrentDayOTHours

				Next
				' Overtime that the local rows could not hold, because stored hours raised the
				' total, goes onto the first row in descending day order, which is the latest day.
				If OTHoursRemainingThisDay <> 0 Then ' Remaining hours from rounding
					HoursWorkedByDayDataView.Item(0).Row.BeginEdit()
					HoursWorkedByDayDataView.Item(0).Item(SU.PrTimeCards.HoursOvertime.ToString()) = EVDERELNumbers.DecimalValue(HoursWorkedByDayDataView.Item(0).Item(SU.PrTimeCards.HoursOvertime.ToString())) + OTHoursRemainingThisDay
					HoursWorkedByDayDataView.Item(0).Row.EndEdit()
					' The sort is reset only when a leftover was applied; otherwise the view keeps
					' its day-descending order.
					HoursWorkedByDayDataView.Sort = SU.PrTimeCards.Employee.ToString() + "," + SU.PrTimeCards.WeekEnding.ToString + "," + SU.PrTimeCards.DayOfWeek.ToString + " Desc" 'Return to normal
				End If
			End If

		Catch ex As Exception
			LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
		End Try

	End Sub

	''' <summary>
	''' Validates a grid row's leave hours against the employee's leave balance, and the main leave
	''' balance when one is set. It then pushes the message and status to the grid cell and the
	''' form.
	''' </summary>
	Public Function TimeCardLeaveBalances(ByVal suGrid1 As SuGrid, ByVal suGridRow As Infragistics.Win.UltraWinGrid.UltraGridRow) As ValidationCodes

		Try

			Dim drCurrent As DataRow = CType(suGridRow.ListObject, DataRowView).Row
			Dim validationMessage As String = ""
			Dim mainValidationMessage As String = ""
			Dim IsError As Boolean = False
			Dim IsMainError As Boolean = False

			' The balance is checked only when leave key, hours, employee and week ending are all
			' filled in. Otherwise only the grid's own validation code applies.
			If drCurrent(SU.PrTimeCards.EmployeeLeaveKey.ToString) IsNot DBNull.Value AndAlso drCurrent(SU.PrTimeCards.Hours.ToString) IsNot DBNull.Value AndAlso _
																				drCurrent(SU.PrTimeCards.Employee.ToString) IsNot DBNull.Value AndAlso drCurrent(SU.PrTimeCards.WeekEnding.ToString) IsNot DBNull.Value Then

				Dim LeaveKey As Integer = EVDERELNumbers.IntegerValue(drCurrent(SU.PrTimeCards.EmployeeLeaveKey.ToString))
				' The balance is read as of the card's week ending date, with the form's batch
				' passed to the procedure.
				Dim CurrentLeaveRow As DataRow = GetDataRow(SU.Procedures.[Select].PrEmployeeLeaveBalanceByDate.ToString, _
																																			New SqlParameter("@EmployeeKey", drCurrent(SU.PrTimeCards.Employee.ToString)), _
																																			New SqlParameter("@LeaveKey", LeaveKey), _
																																			New SqlParameter("@LeaveDate", drCurrent(SU.PrTimeCards.WeekEnding.ToString)), _
																																			New SqlParameter("@TimeCardBatchKey", suGrid1.SasForm.BatchKey))
				' A null EmployeeKey in the returned row means the employee has no such leave on
				' that date. The description for the message is read from that same row.
				If CurrentLeaveRow(SU.PrEmployeeLeaveBalances.EmployeeKey.ToString) Is DBNull.Value Then
					validationMessage = "Employee does not have leave """ + CurrentLeaveRow(SU.PrEmployeeLeaveHistory.Description.ToString).ToString + """ for this date."
					IsError = True
				Else

					' Hours from this employee's grid rows count against the leave when the leave
					' is either their own leave or their main leave, within the form's batch or
					' with no batch.
					Dim SelectCommand As String = SU.PrTimeCards.Employee.ToString + " = " + drCurrent(SU.PrTimeCards.Employee.ToString).ToString + " And (" + _
																				SU.PrTimeCards.EmployeeLeaveKey.ToString + " = " & LeaveKey & " OR " + SU.PrTimeCards.MainEmployeeLeaveKey.ToString + " = " & LeaveKey & ") And (" + _
																				SU.PrTimeCards.PrBatchesKey.ToString + " = " + suGrid1.SasForm.BatchKey.ToString() + _
																				" Or " + SU.PrTimeCards.PrBatchesKey.ToString + " Is Null) "
					Dim DetailHoursTotal As Decimal = EVDERELData.DataTableTotal(suGrid1.DataView.Table, SelectCommand, SU.PrTimeCards.HoursWorked.ToString())
					Dim LeaveBalance As Decimal = EVDERELNumbers.DecimalValue(CurrentLeaveRow, SU.PrEmployeeLeaveBalances.HoursPlus.ToString) - DetailHoursTotal
					If LeaveBalance < 0 Then
						IsError = True
					End If
					' The format keeps at least two and at most four decimals, so -3.5 shows as
					' "-3.50" and 12.125 as "12.125".
					validationMessage = "Leave Balance: " + LeaveBalance.ToString("###0.00##")

					LeaveKey = EVDERELNumbers.IntegerValue(drCurrent(SU.PrTimeCards.MainEmployeeLeaveKey.ToString))
					If LeaveKey > 0 Then
						SelectCommand = SU.PrTimeCards.Employee.ToString + " = " + drCurrent(SU.PrTimeCards.Employee.ToString).ToString + " And (" + _
																					SU.PrTimeCards.EmployeeLeaveKey.ToString + " = " & LeaveKey & " OR " + SU.PrTimeCards.MainEmployeeLeaveKey.ToString + " = " & LeaveKey & ") And (" + _
																					SU.PrTimeCards.PrBatchesKey.ToString + " = " + suGrid1.SasForm.BatchKey.ToString() + _
																					" Or " + SU.PrTimeCards.PrBatchesKey.ToString + " Is Null) "
						Dim TempDataView As DataView = New DataView(suGrid1.DataView.Table)
						TempDataView.RowFilter = SelectCommand
						DetailHoursTotal = EVDERELData.DataTableTotal(suGrid1.DataView.Table, SelectCommand, SU.PrTimeCards.HoursWorked.ToString())

						' The main balance comes from the "Main"-prefixed column of the same
						' returned row, so no second query is needed.
						LeaveBalance = EVDERELNumbers.DecimalValue(CurrentLeaveRow, "Main" + SU.PrEmployeeLeaveBalances.HoursPlus.ToString()) - DetailHoursTotal
						If LeaveBalance < 0 Then
							IsMainError = True
						End If
						mainValidationMessage = "Main Leave Balance: " + LeaveBalance.ToString("###0.00##")
					End If

				End If

			End If

			Dim retVal As ValidationCodes = suGrid1.ValidationCode(suGridRow, SU.PrTimeCards.HoursWorked.ToString())

			' Either balance going negative forces an error. Otherwise any grid code other than
			' Validated is lowered to a warning.
			If IsError = True Or IsMainError = True Then
				retVal = ValidationCodes.Errors
			Else
				If retVal <> ValidationCodes.Validated Then
					retVal = ValidationCodes.Warnings
				End If
			End If
			suGrid1.ValidationChange(suGridRow.Cells(SU.PrTimeCards.HoursWorked.ToString), validationMessage + " " + mainValidationMessage, retVal)

			' The form receives four values in a fixed order: message, error flag, main message
			' and main error flag.
			suGrid1.SasForm.SetValidationInformation(New Object() {validationMessage, IsError, mainValidationMessage, IsMainError})

			Return retVal
		Catch ex As Exception
			' After logging, the function ends without a Return, so callers get the enum's default
			' value.
			LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
		End Try

	End Function

#End Region

#End Region

End Class
