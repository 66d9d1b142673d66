' Validates one edited cell of a time card grid row and reacts according to which column changed.
' An empty cell is checked on its own: required columns fail, Overtime becomes 0, and WorkDate
' takes the batch default. A filled cell first looks up the employee's wage and the hours-per-day
' system setting. The column case then sets flags that drive later stages: recomputing Hours from
' the times, committing the row and calling TimeCardRefigureOvertime with validation switched off,
' and checking leave balances through TimeCardLeaveBalances. The grid's DoValidate and
' DontInitialize flags are captured on entry and restored in the outer Finally, and Option Compare
' Text makes every string comparison here case-insensitive.
Option Compare Text

Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars
Imports SasBaseClasses
Imports JalnoRen.SasControls
Imports JalnoRen.SasForms
Imports JalnoRen.SasJobs
Imports JalnoRen.SasProgramLinks
Imports JalnoRen.SasReports
Imports NortaNix
Imports NortaNix.SU
Imports EVDEREL
Imports EVDEREL.EVDERELMisc
Imports EVDEREL.EVDERELNumbers
Imports System.Data.SqlClient

Partial Public Class Payroll : Inherits SasBusiness

#Region "Methods - Grid"

    ''' -----------------------------------------------------------------------------
    ''' Project	: Business
    ''' Class	: Payroll
    ''' 
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Validate a time card grid row
    ''' </summary>
    ''' <param name="suGrid1">A SuGrid.</param>
    ''' <param name="suGridCell">A SuGridCell.</param>
    ''' <returns>True if the row is valid, otherwise false.</returns>
    ''' <remarks>
    ''' </remarks>
    Private Function ValidateTimeCardGrid(ByVal suGrid1 As SuGrid, ByVal suGridCell As Infragistics.Win.UltraWinGrid.UltraGridCell) As Boolean

        ' Snapshots of the grid's two flags. The body switches them off around row commits, and
        ' the outer Finally puts these values back whichever path exits.
        Dim blnDoValidation As Boolean
        Dim blnDontInitialize As Boolean

        blnDoValidation = suGrid1.DoValidate
        blnDontInitialize = suGrid1.DontInitialize

        Try

            ' Holds the employee key from before the edit, so overtime can be refigured for the
            ' employee the row used to belong to.
            Dim intOriginalValue As Integer
            Dim intEmployeeKey As Integer
            Dim drwEmployeeWage As DataRow

            Try

                ' Reset the defaulted flag...
                suGrid1.Defaulted(suGridCell.Column.Key) = False

                ' Starts as Valid, and only the PayCode and Hours branches replace it. At the end
                ' it decides whether the cell is marked valid.
                Dim enmValidationCode As SasControls.ValidationCodes = SasControls.ValidationCodes.Valid

                ' Empty cell: EmployeeKey, PayCode, DayOfWeek and Hours fail, HoursType is
                ' accepted blank, and WorkDate takes the batch default. Columns not listed fall
                ' through to the final valid-marking step.
                If suGridCell.Value Is DBNull.Value Then

                    Select Case suGridCell.Column.Key

                        Case Fields.EmployeeKey.ToString, Fields.PayCode.ToString, Fields.DayOfWeek.ToString, Fields.Hours.ToString
                            suGrid1.ValidationChange(suGridCell, "Invalid data.", SasControls.ValidationCodes.Error)
                            Return False

                        Case Fields.Overtime.ToString
                            ' The null is replaced with 0 and the method returns True at once,
                            ' skipping the final valid-marking step.
                            suGridCell.Value = 0
                            Return True

                        Case Fields.HoursType.ToString
                            Return True

                        Case Fields.WorkDate.ToString
                            ' If the batch row has no default work date either, the cell is still
                            ' null and is flagged as an error.
                            suGridCell.Value = suGrid1.SasForm.BatchDataRow(Fields.DefaultWorkDate.ToString)
                            If suGridCell.Value Is DBNull.Value Then
                                suGrid1.ValidationChange(suGridCell, "Invalid data.", SasControls.ValidationCodes.Error)
                                Return False
                            End If

                    End Select

                Else

                    ' The column Select Case below sets these flags. After it, they drive the
                    ' hours-from-times step, the overtime or leave refigure, and the leave balance
                    ' check.
                    Dim PayCodesChange As Boolean = False
                    Dim RefigureLeaveBalance As Boolean = False
                    Dim RefigureOvertimeHours As Boolean = False
                    Dim RefigureHours As Boolean = False
                    Dim HoursPerDay As Integer
                    Dim HoursPerDayParameter As Integer

                    With suGridCell

                        ' Set employee key...
                        intEmployeeKey = EVDERELNumbers.IntegerValue(.Row.Cells(Fields.EmployeeKey.ToString).Value)

                        ' Look up employee's wage...
                        drwEmployeeWage = Me.GetDataRow(Procedures.LookUp.EmployeeWage.ToString, New SqlParameter("@EmployeeKey", intEmployeeKey), New SqlParameter("@EmployeeWageKey", .Row.Cells(Fields.EmployeeWageKey.ToString).Value))
                        ' HoursPerDay comes from the wage row matched on this row's EmployeeKey
                        ' and EmployeeWageKey. It is later compared with 11501 and 11503 to build
                        ' flags for the time helpers.
                        HoursPerDay = EVDERELNumbers.IntegerValue(drwEmployeeWage, Fields.HoursPerDay.ToString)
                        ' The parameter defaults to 14801 and the system setting below switches it
                        ' to 14802. Because of Option Compare Text, "8 Hours/Day" also matches.
                        HoursPerDayParameter = 14801
                        If Me.SystemDataRead(SystemFields.PR.HoursPerWorkDay.ToString, LookUpValues.Modules.Payroll) = "8 hours/day" Then
                            HoursPerDayParameter = 14802
                        End If

                        Select Case .Column.Key

                            ' A weekday change triggers an overtime refigure only under the 14802
                            ' setting.
                            Case Fields.DayOfWeek.ToString
                                If HoursPerDayParameter = 14802 Then
                                    RefigureOvertimeHours = True
                                End If

                            Case Fields.EmployeeKey.ToString
                                ' A key that reads as 0 is an error with an empty message, and
                                ' nothing is looked up for it.
                                If intEmployeeKey = 0 Then
                                    suGrid1.ValidationChange(suGridCell, "", SasControls.ValidationCodes.Error)
                                    Return False
                                End If

                                ' The last argument tells EmployeeIsActive whether the grid is
                                ' bound to the TimeCard select table.
                                If EmployeeIsActive(suGrid1, suGridCell.Row, intEmployeeKey, suGrid1.DataView.Table.TableName = Procedures.Select.TimeCard.ToString) = False Then
                                    suGrid1.ValidationChange(suGridCell, "Inactive employee.", SasControls.ValidationCodes.Error)
                                    Return False
                                End If

                                ' When DoValidate is off, as this method sets it around RowUpdate,
                                ' the key is only marked valid. Nothing is defaulted or refigured.
                                If suGrid1.DoValidate = False Then
                                    suGrid1.ValidationChange(suGridCell, "", SasControls.ValidationCodes.Valid)
                                    Return True
                                End If

                                ' This branch runs only when the row previously had a positive key
                                ' that differs from the new one. For example, with original 12 and
                                ' new 15, the row is committed, overtime is refigured passing 12,
                                ' and 15 is written back.
                                intOriginalValue = EVDERELNumbers.IntegerValue(.OriginalValue)
                                If intOriginalValue > 0 AndAlso intOriginalValue <> EVDERELNumbers.IntegerValue(.Value) Then
                                    ' Both flags are off around RowUpdate and the refigure. They
                                    ' are turned back on after the pay-code defaulting below.
                                    suGrid1.DontInitialize = True
                                    suGrid1.DoValidate = False

                                    suGrid1.RowUpdate()

                                    Dim _drwBatch As DataRow = Nothing
                                    ' The batch row comes from the data control's parent form
                                    ' first and falls back to the grid's SasForm. If neither
                                    ' exists it stays Nothing and is handed to BooleanValue as is.
                                    If (Not suGrid1.SuDataControl Is Nothing) AndAlso (Not suGrid1.SuDataControl.ParentForm Is Nothing) Then
                                        _drwBatch = suGrid1.SuDataControl.ParentForm.BatchDataRow
                                    ElseIf Not suGrid1.SasForm Is Nothing Then
                                        _drwBatch = suGrid1.SasForm.BatchDataRow
                                    End If

                                    ' Refigures overtime in the whole table with the previous
                                    ' employee key as the employee argument.
                                    TimeCardRefigureOvertime(suGrid1.DataView.Table, suGrid1.SasForm.BatchKey, BooleanValue(_drwBatch, Fields.UseTips.ToString), HoursPerDayParameter, intOriginalValue)

                                    ' Writes the new key back to the cell after the commit and
                                    ' refigure.
                                    suGridCell.SetValue(intEmployeeKey, True)

                                    ' The new employee's overtime is refigured too, but only if
                                    ' the row has a work date and non-zero hours.
                                    If .Row.Cells(Fields.WorkDate.ToString).Value Is DBNull.Value = False AndAlso DecimalValue(.Row.Cells(Fields.Hours.ToString).Value) <> 0 Then
                                        RefigureOvertimeHours = True
                                    End If

                                End If

                                ' Default the employee's pay code...
                                If suGrid1.ValidationCode(.Row, Fields.PayCode.ToString) <> 10 AndAlso intEmployeeKey > 0 _
                                AndAlso (.Row.Cells(Fields.PayCode.ToString).Text = "" Or suGrid1.Defaulted(Fields.PayCode.ToString)) _
                                AndAlso Not suGrid1.Repeat(Fields.PayCode.ToString) Then
                                    ' Defaults come from EmployeeTimeCardDefaults for this
                                    ' employee and the batch's fiscal year end. A Nothing result
                                    ' leaves the row untouched.
                                    Dim drwDefaults As DataRow = Me.GetDataRow(Procedures.Select.EmployeeTimeCardDefaults.ToString, New SqlParameter("@EmployeeKey", intEmployeeKey), New SqlParameter("@FiscalYearEnd", suGrid1.SasForm.BatchDataRow(Fields.FiscalYearEnd.ToString)))
                                    If drwDefaults IsNot Nothing Then
                                        .Row.Cells(Fields.PayCode.ToString).Value = drwDefaults(Fields.PayCode.ToString)
                                        suGrid1.Defaulted(Fields.PayCode.ToString) = True
                                        ' PayChangeVerified is copied only when that column is not
                                        ' marked Repeat. Job, Location and EmployeeWageKey are
                                        ' overwritten whenever defaults are found.
                                        If Not suGrid1.Repeat(Fields.PayChangeVerified.ToString) Then
                                            .Row.Cells(Fields.PayChangeVerified.ToString).Value = BooleanValue(drwDefaults, Fields.PayChangeVerified.ToString)
                                        End If
                                        .Row.Cells(Fields.Job.ToString).Value = drwDefaults(Fields.Job.ToString)
                                        .Row.Cells(Fields.Location.ToString).Value = drwDefaults(Fields.Location.ToString)
                                        .Row.Cells(Fields.EmployeeWageKey.ToString).Value = drwDefaults(Fields.EmployeeWageKey.ToString)
                                    End If
                                End If

                                ' Every employee edit that gets this far requests the leave
                                ' balance check below.
                                suGrid1.DontInitialize = False
                                RefigureHours = True
                                suGrid1.DoValidate = True

                            Case Fields.Hours.ToString
                                ' A leave refigure needs a work date and a true PayChangeVerified.
                                ' It also needs this cell or the Overtime cell to be off code 10.
                                If .Row.Cells(Fields.WorkDate.ToString).Value Is DBNull.Value = False AndAlso EVDEREL.EVDERELMisc.ToBoolean(.Row.Cells(Fields.PayChangeVerified.ToString).Value) _
                                AndAlso ((Not suGrid1.ValidationCode(suGridCell) = 10) Or (Not suGrid1.ValidationCode(.Row, Fields.Overtime.ToString) = 10)) Then
                                    RefigureLeaveBalance = True
                                End If

                                ' An Hours edit always requests the leave balance check, and that
                                ' result becomes this cell's validation code.
                                RefigureHours = True

                            Case Fields.PayCode.ToString
                                ' The selected pay-code row is resolved through the column's
                                ' drop-down. DataEntryVerifyPayCode returns this cell's code and
                                ' also receives RefigureHours.
                                Dim drwPayCode As DataRow = CType(.Row.Cells(Fields.PayCode.ToString).ValueListResolved, SasControls.suGridDropDown).SelectedDataRow(.Row.Cells(Fields.PayCode.ToString).Value)
                                enmValidationCode = Me.DataEntryVerifyPayCode(drwPayCode, suGrid1, suGridCell, RefigureHours, intEmployeeKey)

                                ' The wage is looked up again with the row's current
                                ' EmployeeWageKey. If HoursPerDay differs from before,
                                ' PayCodesChange is set so Hours is recomputed from the times.
                                drwEmployeeWage = Me.GetDataRow(Procedures.LookUp.EmployeeWage.ToString, New SqlParameter("@EmployeeKey", intEmployeeKey), New SqlParameter("@EmployeeWageKey", .Row.Cells(Fields.EmployeeWageKey.ToString).Value))
                                If HoursPerDay <> EVDERELNumbers.IntegerValue(drwEmployeeWage, Fields.HoursPerDay.ToString) Then
                                    HoursPerDay = EVDERELNumbers.IntegerValue(drwEmployeeWage, Fields.HoursPerDay.ToString)
                                    PayCodesChange = True
                                End If

                            Case Fields.PayChangeVerified.ToString
                                If .Row.Cells(Fields.WorkDate.ToString).Value Is DBNull.Value = False AndAlso DecimalValue(.Row.Cells(Fields.Hours.ToString).Value) <> 0 Then
                                    If (Not suGrid1.ValidationCode(suGridCell) = 10) _
                                            Or (Not suGrid1.ValidationCode(.Row, Fields.Overtime.ToString) = 10) Then
                                        RefigureLeaveBalance = True
                                    End If
                                End If

                            Case Fields.StartTime.ToString
                                ' TimeFormat normalizes the typed text using the grid's AM range
                                ' and time display setting. The end time case also passes the
                                ' start time text.
                                suGridCell.Value = EVDERELDates.TimeFormat(suGridCell.Text, HoursPerDay = 11501, suGrid1.AmFrom, suGrid1.AmTo, suGrid1.TimeCardTimeDisplay.ToString)
                                PayCodesChange = True

                            Case Fields.EndTime.ToString
                                suGridCell.Value = EVDERELDates.TimeFormat(suGridCell.Text, HoursPerDay = 11501, .Row.Cells(Fields.StartTime.ToString).Text, suGrid1.AmFrom, suGrid1.AmTo, suGrid1.TimeCardTimeDisplay.ToString)
                                PayCodesChange = True

                            ' A start, end or break time change sets PayCodesChange, which
                            ' recomputes Hours below.
                            Case Fields.BreakTime.ToString
                                PayCodesChange = True

                            Case Fields.WorkDate.ToString
                                ' The weekday drop-down is refreshed for the new date. Overtime is
                                ' refigured only when hours are non-zero.
                                Me.SetTimecardWeekdayDropdown(suGrid1, suGridCell.Row)
                                If DecimalValue(.Row.Cells(Fields.Hours.ToString).Value) <> 0 Then
                                    RefigureOvertimeHours = True
                                End If
                                RefigureHours = True

                        End Select

                        ' Update the hours if the start or end time changed...
                        If PayCodesChange = True AndAlso suGrid1.ValidationCode(.Row, Fields.Hours.ToString) <> 10 Then
                            ' This step is skipped while the Hours cell is at code 10. A computed
                            ' 0, or one equal to the current hours, changes nothing. For example,
                            ' current 8 and computed 7.5 writes 7.5 and may request a leave
                            ' refigure.
                            Dim decHours As Decimal
                            decHours = EVDERELDates.TimeDifference(.Row.Cells(Fields.StartTime.ToString).Text, .Row.Cells(Fields.EndTime.ToString).Text, DecimalValue(.Row.Cells(Fields.BreakTime.ToString).Text), HoursPerDay = 11503, suGrid1.TimeCardTimeDisplay.ToString)
                            If decHours <> 0 AndAlso decHours <> DecimalValue(.Row.Cells(Fields.Hours.ToString).Value) Then
                                .Row.Cells(Fields.Hours.ToString).Value = decHours
                                RefigureHours = True
                                If .Row.Cells(Fields.WorkDate.ToString).Value Is DBNull.Value = False AndAlso ToBoolean(.Row.Cells(Fields.PayChangeVerified.ToString).Value) _
                                AndAlso ((Not suGrid1.ValidationCode(suGridCell) = 10) Or (Not suGrid1.ValidationCode(.Row, Fields.Overtime.ToString) = 10)) Then
                                    RefigureLeaveBalance = True
                                End If
                            End If
                        End If

                        ' And binds tighter than Or, so this runs when RefigureOvertimeHours is
                        ' set. It also runs when RefigureLeaveBalance is set and neither Hours nor
                        ' Overtime is at code 10.
                        If RefigureOvertimeHours = True _
                        Or RefigureLeaveBalance = True And (Not suGrid1.ValidationCode(.Row, Fields.Hours.ToString) = 10) And (Not suGrid1.ValidationCode(.Row, Fields.Overtime.ToString) = 10) Then
                            Try
                                ' Errors from the commit are swallowed so the refigure still runs.
                                suGrid1.DontInitialize = True
                                suGrid1.DoValidate = False
                                suGrid1.RowUpdate()
                            Catch exception As System.Exception
                                ' Do nothing...
                            End Try

                            ' An overtime refigure covers the current employee across the table.
                            ' Otherwise the row is committed again and only its own DataRow is
                            ' refigured.
                            If RefigureOvertimeHours = True Then
                                TimeCardRefigureOvertime(suGrid1.DataView.Table, suGrid1.SasForm.BatchKey, BooleanValue(suGrid1.SasForm.BatchDataRow, Fields.UseTips.ToString), HoursPerDayParameter, intEmployeeKey)
                            ElseIf RefigureLeaveBalance Then
                                suGrid1.RowUpdate()
                                TimeCardRefigureOvertime(CType(suGridCell.Row.ListObject, DataRowView).Row, suGrid1.DataView.Table, suGrid1.SasForm.BatchKey, BooleanValue(suGrid1.SasForm.BatchDataRow, Fields.UseTips.ToString), HoursPerDayParameter)
                            End If

                            Try
                                ' Re-enables validation and calls EndUpdate through the
                                ' UltraControlBase cast. Errors here are swallowed as well.
                                suGrid1.DontInitialize = False
                                suGrid1.DoValidate = True
                                CType(suGrid1, Infragistics.Win.UltraControlBase).EndUpdate()
                            Catch exception As System.Exception
                                ' Do nothing...
                            End Try

                        End If

                        ' Leave balances are checked unless the cell is at code 10 and is not the
                        ' Hours column. Only an Hours edit takes the result as its own validation
                        ' code.
                        If RefigureHours = True And Not (suGrid1.ValidationCode(suGridCell) = 10 AndAlso .Column.Key <> Fields.Hours.ToString) Then
                            Dim enmLeaveBalance As SasControls.ValidationCodes = TimeCardLeaveBalances(suGrid1, suGridCell.Row)
                            If .Column.Key = Fields.Hours.ToString Then
                                enmValidationCode = enmLeaveBalance
                            End If
                        End If

                    End With  ' suGridCell

                End If

                ' The cell is marked valid only if no branch set another code and the grid does
                ' not already hold code 10 for it.
                If enmValidationCode = SasControls.ValidationCodes.Valid And Not suGrid1.ValidationCode(suGridCell) = 10 Then
                    suGrid1.ValidationChange(suGridCell, "", SasControls.ValidationCodes.Valid)
                End If

                Return True

            Catch exCanceled As NortaNix.ProcessCanceledError
                Throw
            Catch exception As System.Exception
                Me.LogSystemException(exception, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
                Return False
            End Try

        Finally
            ' Restores the flags captured on entry, undoing toggles left behind by early Returns
            ' or exceptions.
            suGrid1.DoValidate = blnDoValidation
            suGrid1.DontInitialize = blnDontInitialize
        End Try

    End Function


#End Region

End Class
