' Validates single grid cells for the payroll screens as they are edited: it accepts or rejects
' each cell and marks it, or related cells in the same row, with an error, a warning or a cleared
' state through suGrid1.ValidationChange. The path goes through a few gates in a fixed order.
' Grids without a DataView are routed by DataTableName. Hidden columns are accepted at once. Cells
' the grid already marks SkipValidation or WIPIgnoreError are accepted. Everything else is
' dispatched on the DataView's table name, which may be a table or a stored-procedure name.
' Branches that neither return nor reject fall through to the base class validation, and Option
' Compare Text makes every string comparison here, including the Select Case keys,
' case-insensitive.
Option Compare Text
Option Explicit On

Imports JalnoRen.SasControls
Imports EVDEREL
Imports JalnoRen.SasInterfaces
Imports NortaNix
Imports JalnoRen.Data

Imports System.Data.SqlClient
Imports System.Drawing.Printing

Imports ActiveReports6
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win


Partial Public Class Payroll
    Inherits SasBusiness

#Region " Validation "

#Region " Control Validation "

    ''' <summary>
    ''' Returns True to accept the edited cell and False to reject it. The cell codes it sets mean:
    ''' WIPIgnoreError clears a mark, ShowError or ShowErrorMessage flags an error, and ShowWarning
    ''' flags a warning while still letting the value stand. Branches that Exit Select, or end
    ''' without a Return, reach the base call at the bottom, so the base result decides for them.
    ''' ProcessCanceledError is rethrown. Any other exception is logged and the cell is rejected.
    ''' </summary>
    Friend Overrides Function ValidateControl(ByVal suGrid1 As SasControls.SuGrid, ByVal suGridCell As Infragistics.Win.UltraWinGrid.UltraGridCell) As Boolean

        ' 4/5/10 - Moved dataview checks first so that control checks will be skipped if not needed.

        Try

            ' Grids with no DataView are routed by DataTableName, and only three tables get custom
            ' handlers there. This test has to come first because every later branch dereferences
            ' suGrid1.DataView.Table.
            If suGrid1.DataView Is Nothing Then
                Select Case suGrid1.DataTableName
                    Case SU.Tables.ILAssignments
                        Return ValidateIABeds(suGrid1, suGridCell)
                    Case SU.Tables.IXRATROPayPeriodEntries
                        Return ValidateIXRATROPayPeriodEntries(suGrid1, suGridCell)
                    Case SU.Tables.NEAssignments
                        Return ValidateNEAssignments(suGrid1, suGridCell, False)

                End Select
                ' Tables without a dedicated handler in the DataView-less path get only the base
                ' class checks.
                Return MyBase.ValidateControl(suGrid1, suGridCell)
            End If

            ' 3/23/2010
            ' We want to skip validation for hidden (non-updateable) columns.
            If suGridCell.Column.Hidden Then
                ' We still want to set BatchKey, however, we want to return true 
                ' for all other columns.
                If suGridCell.Column.Key = suGrid1.BatchKeyFieldName.ToString AndAlso suGrid1.BatchKey <> 0 Then
                    ' The batch key is stamped onto the hidden batch-key column only when the grid
                    ' carries a nonzero key. Every other hidden column is accepted untouched, and
                    ' this one is accepted as well.
                    suGridCell.Value = suGrid1.BatchKey
                End If
                ' Returning here keeps all the table rules below from running on hidden cells, so
                ' a rule that reads a hidden column only sees whatever value it already holds.
                Return True
            End If

            ' 10/22/2010 Moved up so that custom fields can be skipped if required.
            Try
                ' A cell already marked SkipValidation or WIPIgnoreError is accepted without
                ' running any rule again. If reading the code throws, the exception is swallowed
                ' and the cell simply goes through the full rules below.
                Select Case suGrid1.ValidationCode(suGridCell)
                    Case SasControls.ValidationCodes.SkipValidation, SasControls.ValidationCodes.WIPIgnoreError
                        Return True
                End Select
            Catch innerEx As Exception
            End Try

            ' The key may be either a table name or a stored-procedure name, because grids filled
            ' by a Select or Search procedure keep that procedure's name as their table name.
            Select Case suGrid1.DataView.Table.TableName

                    '***** Get (Select)
                Case SU.Procedures.Select.DeductionEPPaid.ToString ' -- DeductionEPPaid
                    ' Until both key cells hold values there is no pair to check, so the row goes
                    ' to the base validation only.
                    If suGridCell.Row.Cells(SU.Fields.EmployeeKey.ToString).Value Is DBNull.Value Then
                        Exit Select
                    End If

                    If suGridCell.Row.Cells(SU.Fields.DeductionEPPaidDeductionSubGroupKey.ToString).Value Is DBNull.Value Then
                        Exit Select
                    End If

                    ' The check runs whenever the subgroup changes. For an employee change it runs
                    ' only when that cell's code is neither WIP nor OK, so an employee still being
                    ' typed does not trigger a database lookup on every pass.
                    If suGridCell.Column.Key = SU.Fields.DeductionEPPaidDeductionSubGroupKey.ToString OrElse (suGridCell.Column.Key = SU.Fields.EmployeeKey.ToString AndAlso suGrid1.ValidationCode(suGridCell) <> SasControls.ValidationCodes.WIP AndAlso suGrid1.ValidationCode(suGridCell) <> SasControls.ValidationCodes.OK) Then
                        ' The lookup procedure receives both keys as named parameters. Any
                        ' returned row means the pair already exists in the database.
                        Dim dr1 As DataRow = GetDataRow(SU.Procedures.LookUp.DeductionEPPaid.ToString, New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@" & SU.Fields.EmployeeKey.ToString, suGridCell.Row.Cells(SU.Fields.EmployeeKey.ToString).Value), New System.Data.SqlClient.SqlParameter("@" & SU.Fields.DeductionEPPaidDeductionSubGroupKey.ToString, suGridCell.Row.Cells(SU.Fields.DeductionEPPaidDeductionSubGroupKey.ToString).Value)})

                        If Not dr1 Is Nothing Then
                            ' The duplicate error always lands on the subgroup cell. When the
                            ' employee column triggered the check, validation continues to the
                            ' base so the employee cell itself is still judged. When the subgroup
                            ' column triggered it, the cell is rejected here.
                            suGrid1.ValidationChange(suGridCell.Row.Cells(SU.Fields.DeductionEPPaidDeductionSubGroupKey.ToString), "Duplicate value.", SasControls.ValidationCodes.ShowErrorMessage) 'ShowWarning 5/24/06 
                            If suGridCell.Column.Key = SU.Fields.EmployeeKey.ToString Then
                                Exit Select
                            Else
                                Return False
                            End If
                        Else
                            ' A second view over the grid's own table catches duplicates that are
                            ' not yet saved. The edited row matches its own filter, so a count
                            ' above one means another row holds the same pair: employee 12 with
                            ' subgroup 3 in two rows gives a count of 2 and an error.
                            Dim ds1 As New DataView(suGrid1.DataView.Table)
                            ' The filter is built by concatenation. The employee key is normalised
                            ' to an integer, but the subgroup key is inserted as its raw text, so
                            ' it must be a value the DataView filter syntax reads as a literal.
                            ds1.RowFilter = SU.Fields.EmployeeKey.ToString & "=" & EVDEREL.EVDERELNumbers.IntegerValue(suGridCell.Row.Cells(SU.Fields.EmployeeKey.ToString).Value).ToString & " And " & SU.Fields.DeductionEPPaidDeductionSubGroupKey.ToString & "=" & suGridCell.Row.Cells(SU.Fields.DeductionEPPaidDeductionSubGroupKey.ToString).Value.ToString
                            If ds1.Count > 1 Then
                                suGrid1.ValidationChange(suGridCell.Row.Cells(SU.Fields.DeductionEPPaidDeductionSubGroupKey.ToString), "Duplicate value.", SasControls.ValidationCodes.ShowErrorMessage) 'ShowWarning 5/24/06 
                                Return False

                            Else
                                ' Neither the database nor the grid holds the pair, so any earlier
                                ' duplicate mark on the subgroup cell is cleared and the cell is
                                ' accepted.
                                suGrid1.ValidationChange(suGridCell.Row.Cells(SU.Fields.DeductionEPPaidDeductionSubGroupKey.ToString), "", SasControls.ValidationCodes.WIPIgnoreError)
                                Return True

                            End If
                        End If
                    End If

                ' Same two-stage duplicate check as the deduction subgroup case, here for one
                ' accrual class per employee.
                Case SU.Procedures.Select.LeavePlanPayoutSelection.ToString
                    If suGridCell.Row.Cells(SU.Fields.EmployeeKey.ToString).Value Is DBNull.Value Then
                        Exit Select
                    End If

                    If suGridCell.Row.Cells(SU.Fields.LeavePlanPayoutSelectionAccrualClassLkupKey.ToString).Value Is DBNull.Value Then
                        Exit Select
                    End If

                    If suGridCell.Column.Key = SU.Fields.LeavePlanPayoutSelectionAccrualClassLkupKey.ToString OrElse (suGridCell.Column.Key = SU.Fields.EmployeeKey.ToString AndAlso suGrid1.ValidationCode(suGridCell) <> SasControls.ValidationCodes.WIP AndAlso suGrid1.ValidationCode(suGridCell) <> SasControls.ValidationCodes.OK) Then
                        Dim dr1 As DataRow = GetDataRow(SU.Procedures.LookUp.LeavePlanPayoutSelection.ToString, New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@" & SU.Fields.EmployeeKey.ToString, suGridCell.Row.Cells(SU.Fields.EmployeeKey.ToString).Value), New System.Data.SqlClient.SqlParameter("@" & SU.Fields.LeavePlanPayoutSelectionAccrualClassLkupKey.ToString, suGridCell.Row.Cells(SU.Fields.LeavePlanPayoutSelectionAccrualClassLkupKey.ToString).Value)})

                        If Not dr1 Is Nothing Then
                            suGrid1.ValidationChange(suGridCell.Row.Cells(SU.Fields.LeavePlanPayoutSelectionAccrualClassLkupKey.ToString), "Duplicate value.", SasControls.ValidationCodes.ShowErrorMessage)
                            If suGridCell.Column.Key = SU.Fields.EmployeeKey.ToString Then
                                Exit Select
                            Else
                                Return False
                            End If
                        Else
                            Dim ds1 As New DataView(suGrid1.DataView.Table)
                            ds1.RowFilter = SU.Fields.EmployeeKey.ToString & "=" & EVDEREL.EVDERELNumbers.IntegerValue(suGridCell.Row.Cells(SU.Fields.EmployeeKey.ToString).Value).ToString & " And " & SU.Fields.LeavePlanPayoutSelectionAccrualClassLkupKey.ToString & "=" & suGridCell.Row.Cells(SU.Fields.LeavePlanPayoutSelectionAccrualClassLkupKey.ToString).Value.ToString
                            If ds1.Count > 1 Then
                                suGrid1.ValidationChange(suGridCell.Row.Cells(SU.Fields.LeavePlanPayoutSelectionAccrualClassLkupKey.ToString), "Duplicate value.", SasControls.ValidationCodes.ShowErrorMessage)
                                Return False
                            Else
                                suGrid1.ValidationChange(suGridCell.Row.Cells(SU.Fields.LeavePlanPayoutSelectionAccrualClassLkupKey.ToString), "", SasControls.ValidationCodes.WIPIgnoreError)
                                Return True

                            End If
                        End If
                    End If

                ' Same two-stage duplicate check again, here keyed on employee and visa type.
                Case SU.Procedures.Select.VisaStatus.ToString
                    If suGridCell.Row.Cells(SU.Fields.EmployeeKey.ToString).Value Is DBNull.Value Then
                        Exit Select
                    End If

                    If suGridCell.Row.Cells(SU.Fields.VisaStatusVisaTypeLkupKey.ToString).Value Is DBNull.Value Then
                        Exit Select
                    End If

                    If suGridCell.Column.Key = SU.Fields.VisaStatusVisaTypeLkupKey.ToString OrElse (suGridCell.Column.Key = SU.Fields.EmployeeKey.ToString AndAlso suGrid1.ValidationCode(suGridCell) <> SasControls.ValidationCodes.WIP AndAlso suGrid1.ValidationCode(suGridCell) <> SasControls.ValidationCodes.OK) Then
                        Dim dr1 As DataRow = GetDataRow(SU.Procedures.LookUp.VisaStatus.ToString, New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@" & SU.Fields.EmployeeKey.ToString, suGridCell.Row.Cells(SU.Fields.EmployeeKey.ToString).Value), New System.Data.SqlClient.SqlParameter("@" & SU.Fields.VisaStatusVisaTypeLkupKey.ToString, suGridCell.Row.Cells(SU.Fields.VisaStatusVisaTypeLkupKey.ToString).Value)})

                        If Not dr1 Is Nothing Then
                            suGrid1.ValidationChange(suGridCell.Row.Cells(SU.Fields.VisaStatusVisaTypeLkupKey.ToString), "Duplicate value.", SasControls.ValidationCodes.ShowErrorMessage)
                            If suGridCell.Column.Key = SU.Fields.EmployeeKey.ToString Then
                                Exit Select
                            Else
                                Return False
                            End If
                        Else
                            Dim ds1 As New DataView(suGrid1.DataView.Table)
                            ds1.RowFilter = SU.Fields.EmployeeKey.ToString & "=" & EVDEREL.EVDERELNumbers.IntegerValue(suGridCell.Row.Cells(SU.Fields.EmployeeKey.ToString).Value).ToString & " And " & SU.Fields.VisaStatusVisaTypeLkupKey.ToString & "=" & suGridCell.Row.Cells(SU.Fields.VisaStatusVisaTypeLkupKey.ToString).Value.ToString
                            If ds1.Count > 1 Then
                                suGrid1.ValidationChange(suGridCell.Row.Cells(SU.Fields.VisaStatusVisaTypeLkupKey.ToString), "Duplicate value.", SasControls.ValidationCodes.ShowErrorMessage)
                                Return False
                            Else
                                suGrid1.ValidationChange(suGridCell.Row.Cells(SU.Fields.VisaStatusVisaTypeLkupKey.ToString), "", SasControls.ValidationCodes.WIPIgnoreError)
                                Return True

                            End If
                        End If
                    End If

                ' These three declined-deduction grids share one rule: a line cannot be marked
                ' declined unless it is also selected. The rule is enforced from whichever of the
                ' two columns was edited.
                Case SU.Tables.EmployeeDeductionDeclined.ToString, SU.Tables.PayGroupTaxDeductionDeclined.ToString, SU.Tables.DeductionDeclined.ToString
                    ' Setting the declined flag on an unselected row is rejected on the flag cell
                    ' itself. Any other state clears that cell's mark.
                    If suGridCell.Column.Key = SU.Fields.EmployeeDeductionDeclinedDeclinedFlag.ToString Then
                        If EVDERELMisc.ToBoolean(suGridCell.Value) AndAlso Not EVDERELMisc.ToBoolean(suGridCell.Row.Cells(SU.Fields.Selected.ToString).Value) Then
                            suGrid1.ValidationChange(suGridCell, "This line is not selected.", SasControls.ValidationCodes.ShowError)
                            Return False
                        End If
                        suGrid1.ValidationChange(suGridCell, "", SasControls.ValidationCodes.WIPIgnoreError)
                    ElseIf suGridCell.Column.Key = SU.Fields.Selected.ToString Then
                        ' Selecting the row makes any declined flag legal, so the declined cell's
                        ' error is cleared even though a different column was edited.
                        If EVDERELMisc.ToBoolean(suGridCell.Value) Then
                            suGrid1.ValidationChange(suGridCell.Row.Cells(SU.Fields.EmployeeDeductionDeclinedDeclinedFlag.ToString), "", SasControls.ValidationCodes.WIPIgnoreError)
                        ElseIf EVDERELMisc.ToBoolean(suGridCell.Row.Cells(SU.Fields.EmployeeDeductionDeclinedDeclinedFlag.ToString).Value) Then
                            ' Unselecting a row that is still flagged declined puts the error on
                            ' the declined cell, not on the selection cell the user just changed.
                            suGrid1.ValidationChange(suGridCell.Row.Cells(SU.Fields.EmployeeDeductionDeclinedDeclinedFlag.ToString), "This line is not selected.", SasControls.ValidationCodes.ShowError)
                            Return False
                        End If
                    End If
                    ' Other columns of these tables, and every consistent combination, are
                    ' accepted without a base call.
                    Return True

                ' Keeps the limit type and the two limit amounts consistent. Each outcome marks
                ' all three cells together, so whichever cell was edited leaves the row in one
                ' coherent state.
                Case SU.Tables.DeductionLimits.ToString
                    ' The type is tested by its displayed text, so an empty string means no limit
                    ' type has been chosen.
                    If suGridCell.Row.Cells(SU.Fields.DeductionLimitsLimitTypeLkupKey.ToString).Text = "" Then
                        If EVDERELNumbers.DecimalValue(suGridCell.Row.Cells(SU.Fields.DeductionLimitsUpperLimitAmount.ToString).Value) = 0 AndAlso EVDERELNumbers.DecimalValue(suGridCell.Row.Cells(SU.Fields.DeductionLimitsLowerLimitAmount.ToString).Value) = 0 Then
                            suGrid1.ValidationChange(suGridCell.Row.Cells(SU.Fields.DeductionLimitsLimitTypeLkupKey.ToString), "", SasControls.ValidationCodes.WIPIgnoreError)
                            suGrid1.ValidationChange(suGridCell.Row.Cells(SU.Fields.DeductionLimitsUpperLimitAmount.ToString), "", SasControls.ValidationCodes.WIPIgnoreError)
                            suGrid1.ValidationChange(suGridCell.Row.Cells(SU.Fields.DeductionLimitsLowerLimitAmount.ToString), "", SasControls.ValidationCodes.WIPIgnoreError)
                        Else
                            ' Without a type, any nonzero upper or lower amount is rejected on the
                            ' type cell; for example, lower 0 with upper 100 is rejected.
                            suGrid1.ValidationChange(suGridCell.Row.Cells(SU.Fields.DeductionLimitsLimitTypeLkupKey.ToString), "Limit type is required with limit amounts.", SasControls.ValidationCodes.ShowError)
                            Return False
                        End If
                    Else
                        ' With a type chosen, having both amounts set is always rejected on both
                        ' amount cells. A type reading Gross also has its own mark cleared,
                        ' because the problem is then the amounts and not the type.
                        If EVDERELNumbers.DecimalValue(suGridCell.Row.Cells(SU.Fields.DeductionLimitsUpperLimitAmount.ToString).Value) <> 0 AndAlso EVDERELNumbers.DecimalValue(suGridCell.Row.Cells(SU.Fields.DeductionLimitsLowerLimitAmount.ToString).Value) <> 0 Then
                            ' Under Option Compare Text this match ignores case, so "gross" also
                            ' counts as Gross.
                            If suGridCell.Row.Cells(SU.Fields.DeductionLimitsLimitTypeLkupKey.ToString).Text = "Gross" Then
                                suGrid1.ValidationChange(suGridCell.Row.Cells(SU.Fields.DeductionLimitsLimitTypeLkupKey.ToString), "", SasControls.ValidationCodes.WIPIgnoreError)
                            End If
                            suGrid1.ValidationChange(suGridCell.Row.Cells(SU.Fields.DeductionLimitsUpperLimitAmount.ToString), "Can't have both upper and lower limits.", SasControls.ValidationCodes.ShowError)
                            suGrid1.ValidationChange(suGridCell.Row.Cells(SU.Fields.DeductionLimitsLowerLimitAmount.ToString), "Can't have both upper and lower limits.", SasControls.ValidationCodes.ShowError)
                            Return False
                        ElseIf EVDERELNumbers.DecimalValue(suGridCell.Row.Cells(SU.Fields.DeductionLimitsLowerLimitAmount.ToString).Value) <> 0 AndAlso suGridCell.Row.Cells(SU.Fields.DeductionLimitsLimitTypeLkupKey.ToString).Text <> "Gross" Then
                            ' A lower limit is only allowed with the Gross type. Any other type
                            ' with, for example, lower 50 and upper 0 clears the amount cells and
                            ' puts the error on the type.
                            If EVDERELNumbers.DecimalValue(suGridCell.Row.Cells(SU.Fields.DeductionLimitsUpperLimitAmount.ToString).Value) = 0 Then
                                suGrid1.ValidationChange(suGridCell.Row.Cells(SU.Fields.DeductionLimitsUpperLimitAmount.ToString), "", SasControls.ValidationCodes.WIPIgnoreError)
                            End If
                            suGrid1.ValidationChange(suGridCell.Row.Cells(SU.Fields.DeductionLimitsLowerLimitAmount.ToString), "", SasControls.ValidationCodes.WIPIgnoreError)
                            suGrid1.ValidationChange(suGridCell.Row.Cells(SU.Fields.DeductionLimitsLimitTypeLkupKey.ToString), "Lower limit requires ""Gross"" limit type.", SasControls.ValidationCodes.ShowError)
                            Return False
                        ElseIf EVDERELNumbers.DecimalValue(suGridCell.Row.Cells(SU.Fields.DeductionLimitsUpperLimitAmount.ToString).Value) = 0 AndAlso EVDERELNumbers.DecimalValue(suGridCell.Row.Cells(SU.Fields.DeductionLimitsLowerLimitAmount.ToString).Value) = 0 Then
                            ' A chosen type with both amounts zero is rejected, because a type
                            ' means nothing without an amount.
                            suGrid1.ValidationChange(suGridCell.Row.Cells(SU.Fields.DeductionLimitsLimitTypeLkupKey.ToString), "Limit type is invalid without limit amounts.", SasControls.ValidationCodes.ShowError)
                            Return False
                        Else
                            ' The combinations that remain are valid: an upper limit alone with
                            ' any type, or a lower limit alone with Gross. All three marks are
                            ' cleared.
                            suGrid1.ValidationChange(suGridCell.Row.Cells(SU.Fields.DeductionLimitsLimitTypeLkupKey.ToString), "", SasControls.ValidationCodes.WIPIgnoreError)
                            suGrid1.ValidationChange(suGridCell.Row.Cells(SU.Fields.DeductionLimitsUpperLimitAmount.ToString), "", SasControls.ValidationCodes.WIPIgnoreError)
                            suGrid1.ValidationChange(suGridCell.Row.Cells(SU.Fields.DeductionLimitsLowerLimitAmount.ToString), "", SasControls.ValidationCodes.WIPIgnoreError)
                        End If
                    End If
                    ' Reached by every accepted limit combination, so this table never goes on to
                    ' the base validation.
                    Return True

                ' Editing either non-taxing count, or the assignment counter, recomputes the row
                ' total. The counter must be filled once any count has a value.
                Case SU.Tables.W4NonResident.ToString
                    Select Case suGridCell.Column.Key
                        Case SU.Fields.W4NonresidentFirstNonTaxingCount.ToString, SU.Fields.W4NonresidentSecondNonTaxingCount.ToString, SU.Fields.W4NonresidentAssignmentCounter.ToString
                            ' The counts are read through the numeric helper so that the addition
                            ' below works on decimals.
                            Dim dec1 As Decimal = EVDERELNumbers.DecimalValue(suGridCell.Row.Cells(SU.Fields.W4NonresidentFirstNonTaxingCount.ToString).Value)
                            Dim dec2 As Decimal = EVDERELNumbers.DecimalValue(suGridCell.Row.Cells(SU.Fields.W4NonresidentSecondNonTaxingCount.ToString).Value)

                            ' The total is written before the counter check, so it stays current
                            ' even when the edit is then rejected.
                            suGridCell.Row.Cells(SU.Fields.W4NonresidentTotalNonTaxingCount.ToString).Value = dec1 + dec2
                            ' A blank counter is only a problem when at least one of the two
                            ' counts is filled in. When both counts are also empty, the row is
                            ' left as it is.
                            If suGridCell.Row.Cells(SU.Fields.W4NonresidentAssignmentCounter.ToString).Value Is DBNull.Value Then
                                If suGridCell.Row.Cells(SU.Fields.W4NonresidentFirstNonTaxingCount.ToString).Value Is DBNull.Value AndAlso suGridCell.Row.Cells(SU.Fields.W4NonresidentSecondNonTaxingCount.ToString).Value Is DBNull.Value Then
                                    ' I guess don't do anything.
                                Else
                                    ' The counter cell is flagged with an empty message; the error
                                    ' mark alone signals it.
                                    suGrid1.ValidationChange(suGridCell.Row.Cells(SU.Fields.W4NonresidentAssignmentCounter.ToString), "", SasControls.ValidationCodes.ShowError)
                                    ' Assigning to the function name and exiting returns False,
                                    ' just as a Return would.
                                    ValidateControl = False : Exit Function
                                End If
                            End If
                            ' Filled counter, or nothing entered at all: the counter's mark is
                            ' cleared and the cell accepted. Other W4 columns fall through to the
                            ' base validation.
                            suGrid1.ValidationChange(suGridCell.Row.Cells(SU.Fields.W4NonresidentAssignmentCounter.ToString), "", SasControls.ValidationCodes.WIPIgnoreError)
                            ValidateControl = True : Exit Function
                    End Select

                ' Tax adjustment import rows have their own routine, and its result is final.
                Case SU.Procedures.Select.DeductionTaxAdjustmentImportGrid.ToString
                    Return ValidateDeductionTaxAdjustmentImport(suGrid1, suGridCell)

                ' In the deduction import search grid, typing a new value ticks that row's
                ' Selected box, so an edited row is included without a separate click.
                Case SU.Procedures.Search.DeductionImport.ToString
                    Select Case suGridCell.Column.Key
                        Case "NewValue"
                            ' Only a real change to the value does this, so re-validating an
                            ' untouched cell leaves the selection alone.
                            If suGrid1.CellValueHasChanged(suGridCell) Then
                                If Not EVDERELMisc.ToBoolean(suGridCell.Row.Cells(SU.Fields.Selected.ToString).Value) Then
                                    ' Make select checkbox checked.
                                    suGridCell.Row.Cells(SU.Fields.Selected.ToString).SetValue(True, True)
                                End If
                            End If
                        ' Selected and every other column need no checks here; they are accepted
                        ' below.
                        Case SU.Fields.Selected.ToString
                        Case Else
                    End Select
                    ' Import grid cells always pass, and the base validation is not consulted.
                    Return True

                ' The employee lists share two rules: the employee key must resolve to a nonzero
                ' value, and the active flag must not be null.
                Case SU.Procedures.Select.Employees.ToString, SU.Procedures.Select.ExportEmployee.ToString, SU.Procedures.Select.EmployeeTerminations.ToString

                    Select Case suGridCell.Column.Key
                        Case SU.Fields.EmployeeKey.ToString
                            ' A zero key means no employee was picked, and it is rejected with an
                            ' unlabelled error mark.
                            If EVDERELNumbers.IntegerValue(suGridCell.Row.Cells(SU.Fields.EmployeeKey.ToString).Value) = 0 Then
                                ' Add support for "blank" == 0 and DBNull in same column. 
                                suGrid1.ValidationChange(suGridCell, "", SasControls.ValidationCodes.ShowError)
                                Return False
                            ElseIf Not EmployeeIsActive(suGrid1, suGridCell.Row, EVDERELNumbers.IntegerValue(suGridCell.Row.Cells(SU.Fields.EmployeeKey.ToString).Value), True) Then
                                ' An inactive employee is allowed but warned about. Returning at
                                ' this point keeps the final clear-down from erasing the warning.
                                suGrid1.ValidationChange(suGridCell, "Inactive employee.", SasControls.ValidationCodes.ShowWarning)
                                Return True
                            End If

                        ' The active flag column requires a value; True and False are both
                        ' accepted.
                        Case SU.Fields.EmployeeDeductionActive.ToString
                            ' 07/10/06 - Don't allow active to be null.
                            If suGridCell.Value Is DBNull.Value Then
                                ' Add support for "blank" == 0 and DBNull in same column. 
                                suGrid1.ValidationChange(suGridCell, "", SasControls.ValidationCodes.ShowError)
                                Return False
                            End If
                    End Select

                    ' Any other column, or a key that passed both checks, has its mark cleared.
                    suGrid1.ValidationChange(suGridCell, "", SasControls.ValidationCodes.WIPIgnoreError)
                    Return True

                ' Benefit rows apply the same employee-key and active-flag rules as the employee
                ' lists, using the benefit's own active column.
                Case SU.Procedures.Select.EmployeeBenefits.ToString

                    Select Case suGridCell.Column.Key
                        Case SU.Fields.EmployeeKey.ToString
                            If EVDERELNumbers.IntegerValue(suGridCell.Row.Cells(SU.Fields.EmployeeKey.ToString).Value) = 0 Then
                                suGrid1.ValidationChange(suGridCell, "", SasControls.ValidationCodes.ShowError)
                                Return False
                            ElseIf Not EmployeeIsActive(suGrid1, suGridCell.Row, EVDERELNumbers.IntegerValue(suGridCell.Row.Cells(SU.Fields.EmployeeKey.ToString).Value), True) Then
                                suGrid1.ValidationChange(suGridCell, "Inactive employee.", SasControls.ValidationCodes.ShowWarning)
                                Return True
                            End If

                        Case SU.Fields.EmployeeBenefitActive.ToString
                            If suGridCell.Value Is DBNull.Value Then
                                suGrid1.ValidationChange(suGridCell, "", SasControls.ValidationCodes.ShowError)
                                Return False
                            End If
                    End Select

                    suGrid1.ValidationChange(suGridCell, "", SasControls.ValidationCodes.WIPIgnoreError)
                    Return True

                ' Covers the security grid both plain and with the W suffix, which is the same
                ' table shown in another mode. The group name cell is kept in step with the chosen
                ' group.
                Case SU.Tables.UserSecurity.ToString, SU.Tables.UserSecurity.ToString & SU.AdditionalSelectInfo.W.ToString
                    Select Case suGridCell.Column.Key
                        Case SU.Fields.UserSecurityUserGroupLkupKey.ToString
                            If Not suGridCell.Value Is DBNull.Value Then
                                ' The chosen lookup key is resolved to its dropdown data row. This
                                ' assumes the column's value list is an SuGridDropDown.
                                Dim drLkup As DataRow = CType(suGridCell.ValueListResolved, SuGridDropDown).SelectedDataRow(suGridCell.Value)
                                ' The same name cell is filled from a different source column
                                ' depending on the mode: the group name in W mode, the org level
                                ' code otherwise.
                                If suGrid1.AdditionalSelectInfo = SU.AdditionalSelectInfo.W Then
                                    suGridCell.Row.Cells(SU.Fields.UserSecurityUserGroupName.ToString).SetValue(drLkup.Item(SU.Fields.UserGroupLkupUserGroupName.ToString), True)
                                Else
                                    suGridCell.Row.Cells(SU.Fields.UserSecurityUserGroupName.ToString).SetValue(drLkup.Item(SU.Fields.UserGroupLkupOrgLevelCode.ToString), True)
                                End If
                            Else
                                ' Clearing the group clears the mirrored name. The case has no
                                ' Return, so the base validation still judges the cell.
                                suGridCell.Row.Cells(SU.Fields.UserSecurityUserGroupName.ToString).SetValue(DBNull.Value, True)
                            End If
                    End Select

                ' Employee deduction import rows are judged entirely by their own routine.
                Case SU.Procedures.Select.EmployeeDeduction.ToString
                    Return ValidateEmployeeDeductionImportGrid(suGrid1, suGridCell)

                ' Validates the start and end of a leave year so that years do not overlap and
                ' follow one another without gaps.
                Case SU.Procedures.Select.LeaveYearDetail.ToString
                    Select Case suGridCell.Column.Key

                        Case SU.Fields.LeaveYearDetailLeaveStartDate.ToString
                            ' The start date is converted once and used both in the lookup
                            ' parameters and in the gap test below.
                            Dim dtmLeaveStart As Date = EvderelDates.DateValue(suGridCell.Value)

                            Dim params() As IDbDataParameter = New System.Data.SqlClient.SqlParameter() _
                                      {New SqlParameter("@EmployeeKey", suGridCell.Row.Cells(SU.Fields.EmployeeKey.ToString).Value) _
                                       , New SqlParameter("@LeaveKey", suGridCell.Row.Cells(SU.Fields.LeaveKey.ToString).Value) _
                                      , New SqlParameter("@StartDate", dtmLeaveStart)}

                            ' The lookup returns up to two tables. The first holds a stored year
                            ' that covers the start date. The second, when present, holds the
                            ' employee's other leave years and is used for the gap checks.
                            Dim ds1 As DataSet = GetDataSet(SU.Procedures.LookUp.LeaveYearDetail.ToString, params)

                            ' An existing year at this start date is only acceptable if it is the
                            ' same year as the row being edited.
                            If ds1.Tables(0).Rows.Count > 0 Then
                                ' Equal year numbers mean the row matched itself, or a year that
                                ' already exists. Different numbers mean the new dates run into
                                ' another year.
                                If EvderelNumbers.IntegerValue(ds1, SU.Fields.LeaveYearDetailYearNumber.ToString) = EvderelNumbers.IntegerValue(suGridCell.Row.Cells(SU.Fields.LeaveYearDetailYearNumber.ToString).Value) Then
                                    ' The grid's Tag carries its mode. In CreateNewYear mode,
                                    ' landing on an existing year earns a warning rather than an
                                    ' error.
                                    If suGrid1.Tag.ToString = "CreateNewYear" Then
                                        suGrid1.ValidationChange(suGridCell, "This year already exists.", SasControls.ValidationCodes.ShowWarning)
                                    End If
                                    ' Leaving the Select here skips the gap checks and passes the
                                    ' cell to the base validation.
                                    Exit Select
                                Else
                                    suGrid1.ValidationChange(suGridCell, "These dates overlap dates already in use.", SasControls.ValidationCodes.ShowError)
                                    Return False
                                End If
                            End If


                            ' The gap checks run only when creating a new year and only when the
                            ' lookup supplied a non-empty second table of earlier years.
                            If suGrid1.Tag.ToString = "CreateNewYear" AndAlso ds1.Tables.Count = 2 AndAlso ds1.Tables(1).Rows.Count >= 1 Then
                                Dim dv As DataView
                                Dim dr As DataRow
                                Dim prevLeaveEndDate As Date

                                dv = New DataView(ds1.Tables(1))
                                ' Finds stored years whose span contains the new year's end date,
                                ' compared as the end cell's displayed text. Any hit is an
                                ' overlap.
                                dv.RowFilter = SU.Fields.LeaveYearDetailLeaveStartDate.ToString & "<='" &
                                suGridCell.Row.Cells(SU.Fields.LeaveYearDetailLeaveEndDate.ToString).Text & "' And " &
                                SU.Fields.LeaveYearDetailLeaveEndDate.ToString & ">='" &
                                suGridCell.Row.Cells(SU.Fields.LeaveYearDetailLeaveEndDate.ToString).Text & "'"

                                If dv.Count > 0 Then
                                    suGrid1.ValidationChange(suGridCell, "These dates overlaps dates already in use.", SasControls.ValidationCodes.ShowError)
                                    Return False
                                Else
                                    ' The filter is cleared and the rows sorted newest first, so
                                    ' the first row is the most recent stored year.
                                    dv.RowFilter = ""
                                    dv.Sort = SU.Fields.LeaveYearDetailLeaveStartDate.ToString & " Desc"
                                    ' A row is sure to exist here, because the second table was
                                    ' required to be non-empty above.
                                    dr = dv.Item(0).Row
                                    prevLeaveEndDate = CDate(dr(SU.Fields.LeaveYearDetailLeaveEndDate.ToString))
                                    ' The test applies only when the new year starts after the
                                    ' latest stored one. It passes when the new start is exactly
                                    ' one day after the previous end; any other day gap goes on to
                                    ' the month test.
                                    If dtmLeaveStart > CDate(dr(SU.Fields.LeaveYearDetailLeaveStartDate.ToString)) AndAlso _
                                    EvderelDates.DateDiff(DateInterval.Day, prevLeaveEndDate, dtmLeaveStart, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) <> 1 Then
                                        ' A gap under twelve months is treated as inconsistent and
                                        ' rejected. A larger gap only warns that the previous year
                                        ' is much older. For example, an end followed by a start
                                        ' three days later is rejected.
                                        If EvderelDates.DateDiff(DateInterval.Month, prevLeaveEndDate, dtmLeaveStart, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) < 12 Then
                                            suGrid1.ValidationChange(suGridCell, "The previous leave end date is inconsistant with the new leave start date.", SasControls.ValidationCodes.ShowError)
                                            Return False
                                        Else
                                            ' Warning
                                            suGrid1.ValidationChange(suGridCell, "The previous leave is more than a year older than the new leave.", SasControls.ValidationCodes.ShowWarning)
                                        End If
                                    End If
                                    dr = Nothing
                                End If
                            End If

                        ' The end date is accepted only when comparing the start against it gives
                        ' -1. Every other comparison result rejects the end cell.
                        Case SU.Fields.LeaveYearDetailLeaveEndDate.ToString
                            If EVDERELDates.DateCompare(suGridCell.Row.Cells(SU.Fields.LeaveYearDetailLeaveStartDate.ToString).Value, suGridCell.Value, False) = -1 Then
                                suGrid1.ValidationChange(suGridCell, "", SasControls.ValidationCodes.WIPIgnoreError)
                            Else
                                suGrid1.ValidationChange(suGridCell, "Invalid data.", SasControls.ValidationCodes.ShowError)
                                Return False
                            End If

                    End Select

                    Return True

                ' The position search edit grid handles an employee key, a position chosen by key
                ' or by name, and an email pair for the row's employee.
                Case SU.Procedures.Select.PositionSearch.ToString ' Position Search Edit
                    ' The key is read once here because the email duplicate lookup further down
                    ' also needs it.
                    Dim employeeKey As Integer = EVDERELNumbers.IntegerValue(suGridCell.Row.Cells(SU.Fields.EmployeeKey.ToString).Value)

                    Select Case suGridCell.Column.Key
                        Case SU.Fields.EmployeeKey.ToString
                            If employeeKey = 0 Then
                                suGrid1.ValidationChange(suGridCell, "", SasControls.ValidationCodes.ShowError)
                                Return False
                            ElseIf Not EmployeeIsActive(suGrid1, suGridCell.Row, employeeKey, True) Then
                                suGrid1.ValidationChange(suGridCell, "Inactive employee.", SasControls.ValidationCodes.ShowWarning)
                                Return True
                            End If
                        ' When a typed key arrives with a name already present, and the key cell
                        ' is not still mid-entry, the pair is matched against the name dropdown's
                        ' search table. A single match sets both cells.
                        Case SU.Fields.PositionLkupKey.ToString
                            If Not suGridCell.Value Is DBNull.Value AndAlso Not suGrid1.ValidationCode(suGridCell) = ValidationCodes.WIP AndAlso
                               Not suGridCell.Row.Cells(SU.Fields.PositionName.ToString).Text = "" Then
                                Try
                                    Dim dv1 As New DataView(CType(suGridCell.Row.Cells(SU.Fields.PositionName.ToString).ValueListResolved,
                                                                  SuGridDropDown).SearchDataView.Table)
                                    If Not dv1 Is Nothing Then
                                        ' The filter pairs the name text with StateProvinceCode
                                        ' and the key value with CountryCodeLkUpKey. Only exactly
                                        ' one match counts, so zero or several matches go on to
                                        ' the base validation.
                                        dv1.RowFilter = "StateProvinceCode='" & suGridCell.Row.Cells(SU.Fields.PositionName.ToString).Text & "' and " _
                                                      & "CountryCodeLkUpKey=" & suGridCell.Value.ToString
                                        ' Any failure while building or filtering the view is
                                        ' swallowed, and the cell then goes to the base
                                        ' validation.
                                        If dv1.Count = 1 Then
                                            suGridCell.Row.Cells(SU.Fields.PositionName.ToString).SetValue(dv1(0)(SU.Fields.PositionName.ToString), True)
                                            suGridCell.SetValue(dv1(0)(SU.Fields.PositionLkupKey.ToString), True)
                                            Return True
                                        End If
                                    End If
                                Catch innerEx As Exception
                                End Try
                            End If
                        ' A name still being entered is resolved against the dropdown's search
                        ' table to a single row. That row supplies both the name and its key.
                        Case SU.Fields.PositionName.ToString
                            Try
                                ' When the key cell is also mid-entry and has text, the key text
                                ' is matched as CountryCode together with the name as
                                ' StateProvinceCode.
                                If suGrid1.ValidationCode(suGridCell) = ValidationCodes.WIP AndAlso suGrid1.ValidationCode(suGridCell.Row.Cells(SU.Fields.PositionLkupKey.ToString)) = ValidationCodes.WIP AndAlso
                                   Not suGridCell.Row.Cells(SU.Fields.PositionLkupKey.ToString).Text = "" Then
                                    Dim dv1 As New DataView(CType(suGridCell.ValueListResolved, SuGridDropDown).SearchDataView.Table)
                                    If Not dv1 Is Nothing Then
                                        dv1.RowFilter = "CountryCode='" & suGridCell.Row.Cells(SU.Fields.PositionLkupKey.ToString).Text & "' and StateProvinceCode='" & suGridCell.Text & "'"
                                        If dv1.Count = 1 Then
                                            suGridCell.SetValue(dv1(0)(SU.Fields.PositionName.ToString), True)
                                            suGridCell.Row.Cells(SU.Fields.PositionLkupKey.ToString).SetValue(dv1(0)(SU.Fields.PositionLkupKey.ToString), True)
                                            Return True
                                        End If
                                    End If
                                ElseIf suGrid1.ValidationCode(suGridCell) = ValidationCodes.WIP AndAlso suGridCell.Row.Cells(SU.Fields.PositionLkupKey.ToString).Text = "" Then
                                    Dim dv2 As New DataView(CType(suGridCell.ValueListResolved, SuGridDropDown).SearchDataView.Table)
                                    If Not dv2 Is Nothing Then
                                        ' When no key text is present, the country defaults to US
                                        ' and only the typed name decides the match.
                                        dv2.RowFilter = "CountryCode='US' and StateProvinceCode='" & suGridCell.Text & "'"
                                        If dv2.Count = 1 Then
                                            suGridCell.SetValue(dv2(0)(SU.Fields.PositionName.ToString), True)
                                            suGridCell.Row.Cells(SU.Fields.PositionLkupKey.ToString).SetValue(dv2(0)(SU.Fields.PositionLkupKey.ToString), True)
                                            Return True
                                        End If
                                    End If
                                End If
                            Catch innerEx As Exception
                            End Try
                            ' Without a unique typed match, the key is copied from the dropdown
                            ' row of the chosen name, or cleared when the name is null, so the two
                            ' cells never disagree.
                            If Not suGridCell.Value Is DBNull.Value Then
                                Dim drLkup As DataRow = CType(suGridCell.ValueListResolved, SuGridDropDown).SelectedDataRow(suGridCell.Value)
                                suGridCell.Row.Cells(SU.Fields.PositionLkupKey.ToString).SetValue(drLkup(SU.Fields.PositionLkupKey.ToString), True)
                            Else
                                suGridCell.Row.Cells(SU.Fields.PositionLkupKey.ToString).SetValue(DBNull.Value, True)
                            End If
                        ' An email address and its type lookup key must be given together. Both
                        ' marks are cleared first so that only the outcome below is shown.
                        Case SU.Fields.EmployeeEmailEmailAddress.ToString, SU.Fields.EmployeeEmailEmailAddressLkupKey.ToString
                            suGrid1.ValidationChange(suGridCell.Row.Cells(SU.Fields.EmployeeEmailEmailAddress.ToString), "", SasControls.ValidationCodes.WIPIgnoreError)
                            suGrid1.ValidationChange(suGridCell.Row.Cells(SU.Fields.EmployeeEmailEmailAddressLkupKey.ToString), "", SasControls.ValidationCodes.WIPIgnoreError)
                            ' Both empty means no email for this row, which is accepted through
                            ' the base validation.
                            If suGridCell.Row.Cells(SU.Fields.EmployeeEmailEmailAddress.ToString).Value Is DBNull.Value And suGridCell.Row.Cells(SU.Fields.EmployeeEmailEmailAddressLkupKey.ToString).Value Is DBNull.Value Then
                                Exit Select
                            End If
                            ' With both filled, the employee's stored emails are searched for the
                            ' same address.
                            If Not suGridCell.Row.Cells(SU.Fields.EmployeeEmailEmailAddress.ToString).Value Is DBNull.Value And Not suGridCell.Row.Cells(SU.Fields.EmployeeEmailEmailAddressLkupKey.ToString).Value Is DBNull.Value Then
                                Dim dv1 As DataView

                                ' Warn if entered email is duplicated.
                                dv1 = GetDataView(SU.Procedures.Select.EmployeeEmail.ToString, "@EntityKey", employeeKey)
                                ' A stored row with the same address and the same type is taken as
                                ' this entry itself, so it draws no warning.
                                dv1.RowFilter = SU.Fields.EmployeeEmailEmailAddress.ToString & "=" & EVDEREL.EVDERELData.SQLExpression(suGridCell.Row.Cells(SU.Fields.EmployeeEmailEmailAddress.ToString).Text, "Text") & " And " & _
                                                SU.Fields.EmployeeEmailEmailAddressLkupKey.ToString & "=" & suGridCell.Row.Cells(SU.Fields.EmployeeEmailEmailAddressLkupKey.ToString).Value.ToString
                                If dv1.Count <= 0 Then
                                    ' The same address stored under a different type only warns
                                    ' about a duplicate; the cell is still accepted.
                                    dv1.RowFilter = SU.Fields.EmployeeEmailEmailAddress.ToString & "=" & EVDEREL.EVDERELData.SQLExpression(suGridCell.Row.Cells(SU.Fields.EmployeeEmailEmailAddress.ToString).Text, "Text")
                                    If dv1.Count > 0 Then
                                        suGrid1.ValidationChange(suGridCell.Row.Cells(SU.Fields.EmployeeEmailEmailAddress.ToString), "Duplicate Email Address", SasControls.ValidationCodes.ShowWarning)
                                    End If
                                End If
                            Else
                                ' Only one of the pair filled in: the type key cell is flagged and
                                ' the edit rejected.
                                suGrid1.ValidationChange(suGridCell.Row.Cells(SU.Fields.EmployeeEmailEmailAddressLkupKey.ToString), "", SasControls.ValidationCodes.ShowError)
                                Return False
                            End If
                    End Select

                    Return True

                ' Wage import rows are judged entirely by their own routine.
                Case SU.Procedures.Select.EmployeeWagesImportGrid.ToString
                    Return ValidateEmployeeWagesImportGrid(suGrid1, suGridCell)

                Case SU.Tables.FileSelect.ToString
                    ' A file row is fine when it names a procedure indicator or is not selected. A
                    ' selected row without an indicator is flagged on the indicator cell.
                    If suGridCell.Row.Cells(SU.Fields.FileSelectProcedureIndicator.ToString).Text <> "" OrElse EVDERELNumbers.DecimalValue(suGridCell.Row.Cells(SU.Fields.FileSelectSelectFlag.ToString).Value) = 0 Then
                        suGrid1.ValidationChange(suGridCell.Row.Cells(SU.Fields.FileSelectProcedureIndicator.ToString), "", SasControls.ValidationCodes.WIPIgnoreError)
                        suGrid1.ValidationChange(suGridCell.Row.Cells(SU.Fields.FileSelectSelectFlag.ToString), "", SasControls.ValidationCodes.WIPIgnoreError)
                        Return True
                    Else
                        suGrid1.ValidationChange(suGridCell.Row.Cells(SU.Fields.FileSelectProcedureIndicator.ToString), "", SasControls.ValidationCodes.ShowError)
                        Return False
                    End If

                ' On the W-2 form grid the employee must be nonzero and must belong to the W-2
                ' batch being edited. A match fills in the employee's name.
                Case SU.Procedures.Select.EmployeeW2Form.ToString

                    Select Case suGridCell.Column.Key
                        Case SU.Fields.EmployeeKey.ToString
                            Dim w2EmployeeKey As Integer = EVDERELNumbers.IntegerValue(suGridCell.Row.Cells(SU.Fields.EmployeeKey.ToString).Value)
                            If w2EmployeeKey = 0 Then
                                suGrid1.ValidationChange(suGridCell, "Invalid Data", SasControls.ValidationCodes.ShowError)
                                Return False
                            Else
                                ' ValidationInformation is expected to be an object array whose
                                ' second element is the W-2 batch key. Any other shape throws, and
                                ' the outer handler logs it and rejects the cell.
                                Dim params() As IDbDataParameter = New System.Data.SqlClient.SqlParameter() _
                                           {New System.Data.SqlClient.SqlParameter("@" & SU.Fields.EmployeeKey.ToString, w2EmployeeKey),
                                            New System.Data.SqlClient.SqlParameter("@" & SU.Fields.W2BatchKey.ToString, CType(suGrid1.ValidationInformation, Object())(1))}
                                ' A missing row from the batch lookup means the employee is not
                                ' part of this batch.
                                Dim dr1 As DataRow = GetDataRow(SU.Procedures.LookUp.EmployeeW2Form.ToString, params)
                                If dr1 Is Nothing Then
                                    ' Employee is not in this W2 batch.
                                    suGrid1.ValidationChange(suGridCell, "Employee is not in this W2 batch.", SasControls.ValidationCodes.ShowError)
                                    Return False
                                Else
                                    ' The name on the W-2 record is copied into the row so the
                                    ' grid shows who the key belongs to.
                                    suGridCell.Row.Cells(SU.Fields.W2EmployeeName.ToString).Value = dr1.Item(SU.Fields.W2EmployeeName.ToString)
                                    suGrid1.ValidationChange(suGridCell, "", SasControls.ValidationCodes.WIPIgnoreError)
                                End If
                            End If

                    End Select

                    ' Other columns of the W-2 grid are accepted without base validation.
                    Return True

                ' Allocation grids check the percentage range and require the counter and service
                ' cells to hold values.
                Case SU.Tables.NonEmployeeCareIXRATROServices.ToString, SU.Tables.IXRATROPayPeriodEntries.ToString

                    Select Case suGridCell.Column.Key
                        Case SU.Fields.IXRATROPayPeriodEntriesAllocationPercentage.ToString
                            Dim pct As Decimal = EVDERELNumbers.DecimalValue(suGridCell.Value)
                            ' Valid percentages run from 0 to 100 inclusive, and an empty cell is
                            ' invalid. Or evaluates every test, which is harmless here because
                            ' DecimalValue is read before the null test.
                            If suGridCell.Value Is DBNull.Value Or pct < 0 Or pct > 100 Then
                                suGrid1.ValidationChange(suGridCell, "Invalid data.", SasControls.ValidationCodes.ShowError)
                                Return False
                            Else
                                ' Committing the row pushes the new percentage into the underlying
                                ' data right away.
                                suGridCell.Row.Update()
                            End If

                        ' A blank allocation counter in either table is rejected; a filled one is
                        ' accepted through the base validation.
                        Case SU.Fields.NonEmployeeCareIXRATROServicesTotalAllocationPercentageCounter.ToString,
                                  SU.Fields.IXRATROPayPeriodEntriesTotalAllocationPercentageCounter.ToString

                            If suGridCell.Value Is DBNull.Value Then
                                suGrid1.ValidationChange(suGridCell, "Invalid data.", SasControls.ValidationCodes.ShowError)
                                Return False
                            Else
                                Exit Select
                            End If

                        ' Text typed in the service column that did not resolve to a value is
                        ' rejected. A truly empty service cell is allowed.
                        Case SU.Fields.NonEmployeeCareIXRATROServicesIXRATROServiceKey.ToString
                            If suGridCell.Value Is DBNull.Value AndAlso suGridCell.Text <> "" Then
                                suGrid1.ValidationChange(suGridCell, "Invalid data.", SasControls.ValidationCodes.ShowError)
                                Return False
                            End If

                    End Select

                    ' Every other allocation column, and the percentage once committed, has its
                    ' mark cleared.
                    suGrid1.ValidationChange(suGridCell, "", SasControls.ValidationCodes.WIPIgnoreError)
                    Return True

                ' The grievance filing and component search edit grids share several unrelated
                ' column rules.
                Case SU.Procedures.Search.OnlineGrievanceFilingEdit2.ToString, SU.Procedures.Select.ComponentSearchEdit.ToString
                    Select Case suGridCell.Column.Key
                        Case SU.Fields.EmployeeKey.ToString

                            ' A blank employee entry is left to the base validation.
                            If suGridCell.Text.Trim = "" Then
                                Exit Select
                            End If
                            Dim dr As DataRow
                            ' The typed text is passed as the @ID parameter. The employee,
                            ' department and job title keys from the matched row are copied into
                            ' the hidden key cells.
                            dr = GetDataRow(SU.Procedures.LookUp.OnlineGrievanceFilingEditEmployee.ToString, "@ID", suGridCell.Text)
                            suGridCell.Row.Cells(SU.Fields.OnlineGrievanceFilingEditEmployeeKey.ToString).Value = dr(SU.Fields.OnlineGrievanceFilingEmployeeKey.ToString)
                            suGridCell.Row.Cells(SU.Fields.OnlineGrievanceFilingEditDepartmentKey.ToString).Value = dr(SU.Fields.OnlineGrievanceFilingEditDepartmentKey.ToString)
                            suGridCell.Row.Cells(SU.Fields.OnlineGrievanceFilingEditJobTitleLkupKey.ToString).Value = dr(SU.Fields.OnlineGrievanceFilingEditJobTitleLkupKey.ToString)
                            Return True

                        Case SU.Fields.NewDeductionDefinitionApprovalLockout.ToString
                            ' Values of 10 or more are rejected.
                            If EVDERELNumbers.DecimalValue(suGridCell.Value) >= 10 Then
                                suGrid1.ValidationChange(suGridCell, "", SasControls.ValidationCodes.ShowError)
                                Return False
                            End If
                            suGrid1.ValidationChange(suGridCell, "", SasControls.ValidationCodes.WIPIgnoreError)
                            Return True

                        Case SU.Fields.PositionMonth.ToString
                            ' Months above 12 are rejected; anything else is accepted.
                            If EVDERELNumbers.IntegerValue(suGridCell.Value) > 12 Then
                                suGrid1.ValidationChange(suGridCell, "", SasControls.ValidationCodes.ShowError)
                                Return False
                            End If
                            suGrid1.ValidationChange(suGridCell, "", SasControls.ValidationCodes.WIPIgnoreError)
                            Return True

                        Case SU.Fields.PositionYear.ToString
                            ' A year must be exactly four characters after trimming, or left
                            ' empty.
                            If suGridCell.Text.Trim.Length = 4 Or suGridCell.Text.Trim.Length = 0 Then
                                suGrid1.ValidationChange(suGridCell, "", SasControls.ValidationCodes.WIPIgnoreError)
                                Return True
                            Else
                                suGrid1.ValidationChange(suGridCell, "", SasControls.ValidationCodes.ShowError)
                                Return False
                            End If

                        Case SU.Fields.PayPeriodSendEmail.ToString
                            ' The send-email flag is accepted at once only when
                            ' ValidationInformation converts to True. Otherwise the cell goes to
                            ' the base validation.
                            If EVDERELMisc.ToBoolean(suGrid1.ValidationInformation) Then
                                suGrid1.ValidationChange(suGridCell, "", SasControls.ValidationCodes.WIPIgnoreError)
                                Return True
                            End If

                        Case Else
                    End Select

                ' Each of these two tables has a dedicated routine, and its result is final.
                Case SU.Tables.IXRATRO.ToString
                    Return ValidateIXRATRO(suGrid1, suGridCell)

                Case SU.Tables.IXRATRODetail.ToString
                    Return ValidateIXRATRODetail(suGrid1, suGridCell)

                ' In this branch the routine is called with True and its return value is ignored,
                ' so the base validation's result decides.
                Case SU.Procedures.Select.NonEmployeeCareServices.ToString
                    ValidateNEAssignments(suGrid1, suGridCell, True)
                    Exit Select

                ' Both new values may be left empty together. If either is filled, both must be
                ' filled, and the first may not compare later than the second.
                Case SU.Procedures.Search.AccountDefinition.ToString
                    If suGridCell.Row.Cells("New" & SU.Fields.AccountDefinitionAccountNumber.ToString).Value Is DBNull.Value AndAlso _
                     suGridCell.Row.Cells("New" & SU.Fields.AccountDefinitionAccountAlias.ToString).Value Is DBNull.Value Then
                        suGrid1.ValidationChange(suGridCell.Row.Cells("New" & SU.Fields.AccountDefinitionAccountNumber.ToString), "", SasControls.ValidationCodes.WIPIgnoreError)
                        suGrid1.ValidationChange(suGridCell.Row.Cells("New" & SU.Fields.AccountDefinitionAccountAlias.ToString), "", SasControls.ValidationCodes.WIPIgnoreError)
                    Else
                        If suGridCell.Row.Cells("New" & SU.Fields.AccountDefinitionAccountNumber.ToString).Value Is DBNull.Value Then
                            suGrid1.ValidationChange(suGridCell.Row.Cells("New" & SU.Fields.AccountDefinitionAccountNumber.ToString), "", SasControls.ValidationCodes.ShowError)
                            suGrid1.ValidationChange(suGridCell.Row.Cells("New" & SU.Fields.AccountDefinitionAccountAlias.ToString), "", SasControls.ValidationCodes.WIPIgnoreError)
                            Return False
                        ElseIf suGridCell.Row.Cells("New" & SU.Fields.AccountDefinitionAccountAlias.ToString).Value Is DBNull.Value Then
                            suGrid1.ValidationChange(suGridCell.Row.Cells("New" & SU.Fields.AccountDefinitionAccountNumber.ToString), "", SasControls.ValidationCodes.WIPIgnoreError)
                            suGrid1.ValidationChange(suGridCell.Row.Cells("New" & SU.Fields.AccountDefinitionAccountAlias.ToString), "", SasControls.ValidationCodes.ShowError)
                            Return False
                        Else
                            ' Both values go through the date comparison helper. A positive
                            ' result, meaning the first is later, marks both cells as errors.
                            If EVDERELDates.DateCompare(suGridCell.Row.Cells("New" & SU.Fields.AccountDefinitionAccountNumber.ToString).Value, suGridCell.Row.Cells("New" & SU.Fields.AccountDefinitionAccountAlias.ToString).Value) > 0 Then
                                suGrid1.ValidationChange(suGridCell.Row.Cells("New" & SU.Fields.AccountDefinitionAccountNumber.ToString), "", SasControls.ValidationCodes.ShowError)
                                suGrid1.ValidationChange(suGridCell.Row.Cells("New" & SU.Fields.AccountDefinitionAccountAlias.ToString), "", SasControls.ValidationCodes.ShowError)
                                Return False
                            End If
                            suGrid1.ValidationChange(suGridCell.Row.Cells("New" & SU.Fields.AccountDefinitionAccountNumber.ToString), "", SasControls.ValidationCodes.WIPIgnoreError)
                            suGrid1.ValidationChange(suGridCell.Row.Cells("New" & SU.Fields.AccountDefinitionAccountAlias.ToString), "", SasControls.ValidationCodes.WIPIgnoreError)
                        End If
                    End If
                    Return True

                ' The snapshot routine runs for its cell marks only; the base validation supplies
                ' the result.
                Case SU.Procedures.Search.NESnapshot.ToString
                    ValidateNESnapshot(suGrid1, suGridCell)

                ' Expense account grids split a total from the parent control between rows, by
                ' percentage or by amount, keeping the two in step.
                Case SU.Tables.ExpenseAccount.ToString, SU.Tables.ExpenseAccountSplit.ToString, SU.Tables.ExpenseAccountTemplate.ToString
                    If Not TypeOf suGrid1.ValidationInformation Is SuControlParent Then
                        Exit Select
                    End If
                    ' Any header message from an earlier validation is cleared before the
                    ' allocation is recomputed.
                    suGrid1.HeaderMessage("", False)
                    Dim isTemplate As Boolean = suGrid1.DataView.Table.TableName = SU.Tables.ExpenseAccountTemplate.ToString
                    ' The grid's Tag names the column that drives the split. Edits to any other
                    ' column, and grids whose ValidationInformation is not an SuControlParent, go
                    ' to the base validation.
                    If suGridCell.Column.Key = suGrid1.Tag.ToString Then
                        ' The total to split comes from the parent control's text box.
                        Dim totalAmount As Decimal = CType(suGrid1.ValidationInformation, SuControlParent).TextBoxValue
                        Select Case suGridCell.Column.Key
                            Case SU.Fields.IXRATROPayPeriodEntriesAllocationPercentage.ToString
                                Dim pct As Decimal = EVDERELNumbers.DecimalValue(suGridCell.Value)
                                If suGridCell.Value Is DBNull.Value Or pct < 0 Or pct > 100 Then
                                    suGrid1.ValidationChange(suGridCell, "Invalid data.", SasControls.ValidationCodes.ShowError)
                                    Return False
                                End If
                                suGrid1.ValidationChange(suGridCell, "", SasControls.ValidationCodes.WIPIgnoreError)
                                ' The amount is the total times the percentage over 100, rounded
                                ' to cents with halves rounded away from zero. For example, a
                                ' total of 200 at 12.5 percent gives 25.00.
                                suGridCell.Row.Cells(SU.Fields.IXRATROPayPeriodEntriesAllocationAmount.ToString).Value = Math.Round(CDbl(totalAmount * pct) * 0.01, 2, MidpointRounding.AwayFromZero)
                                suGridCell.Row.Update()
                                ValidateExpenseAccountGrid(suGrid1, totalAmount, False, isTemplate)
                            Case SU.Fields.IXRATROPayPeriodEntriesAllocationAmount.ToString
                                If totalAmount <> 0 Then
                                    ' The reverse direction gives the percentage to four places;
                                    ' an amount of 25 of a 200 total gives 12.5. A zero total is
                                    ' skipped, which avoids a division by zero.
                                    suGridCell.Row.Cells(SU.Fields.IXRATROPayPeriodEntriesAllocationPercentage.ToString).Value = Math.Round(EVDERELNumbers.DecimalValue(suGridCell.Value) / totalAmount * 100, 4, MidpointRounding.AwayFromZero)
                                    suGridCell.Row.Update()
                                    ValidateExpenseAccountGrid(suGrid1, totalAmount, False, isTemplate)
                                End If
                        End Select
                        ' The driving column is always accepted here, once the whole grid has been
                        ' rechecked against the total.
                        Return True
                    End If

                ' These rules apply only on the benefit enrollment form. On other forms the grid
                ' gets only the base validation.
                Case SU.Tables.BenefitSelection.ToString
                    If suGrid1.ParentForm.Name <> SU.Forms.BenefitEnrollment.ToString Then
                        Exit Select
                    End If
                    Select Case suGridCell.Column.Key
                        Case SU.Fields.Selected.ToString, SU.Fields.BenefitSelectionSequence.ToString
                            ' A negative sequence number is always invalid.
                            If EVDERELNumbers.IntegerValue(suGridCell.Row.Cells(SU.Fields.BenefitSelectionSequence.ToString).Value) < 0 Then
                                suGrid1.ValidationChange(suGridCell.Row.Cells(SU.Fields.BenefitSelectionSequence.ToString), "Invalid data.", SasControls.ValidationCodes.ShowError)
                                Return False
                            End If
                            ' An unselected benefit must have sequence 0. For example, unselected
                            ' with sequence 2 is rejected, while selected with sequence 2 is
                            ' accepted.
                            If Not EVDERELMisc.ToBoolean(suGridCell.Row.Cells(SU.Fields.Selected.ToString).Value) AndAlso EVDERELNumbers.IntegerValue(suGridCell.Row.Cells(SU.Fields.BenefitSelectionSequence.ToString).Value) > 0 Then
                                suGrid1.ValidationChange(suGridCell.Row.Cells(SU.Fields.BenefitSelectionSequence.ToString), "Invalid data.", SasControls.ValidationCodes.ShowError)
                                Return False
                            End If
                            ' When the selection and sequence agree, the sequence cell's mark is
                            ' cleared, even if the Selected column was the one edited.
                            If EVDERELMisc.ToBoolean(suGridCell.Row.Cells(SU.Fields.Selected.ToString).Value) OrElse EVDERELNumbers.IntegerValue(suGridCell.Row.Cells(SU.Fields.BenefitSelectionSequence.ToString).Value) = 0 Then
                                suGrid1.ValidationChange(suGridCell.Row.Cells(SU.Fields.BenefitSelectionSequence.ToString), "", SasControls.ValidationCodes.WIPIgnoreError)
                            End If
                    End Select
                    suGrid1.ValidationChange(suGridCell, "", SasControls.ValidationCodes.WIPIgnoreError)
                    Return True

                ' Recurring deductions need a start date close to today, a positive number of pay
                ' periods and a frequency.
                Case SU.Tables.RecurringDeduction.ToString
                    Select Case suGridCell.Column.Key
                        Case SU.Fields.RecurringDeductionStartDate.ToString
                            ' A blank or unparseable start date is rejected before any date
                            ' arithmetic.
                            If suGridCell.Value Is DBNull.Value OrElse Not EVDERELDates.IsDate(suGridCell.Value) Then
                                suGrid1.ValidationChange(suGridCell, "Invalid data.", SasControls.ValidationCodes.ShowError)
                                Return False
                            End If
                            Dim startDate As Date = EVDERELDates.DateValue(suGridCell.Value)
                            ' The distance from today is measured in days in either direction. For
                            ' example, a start 90 days in the past draws the two-month warning,
                            ' and one 200 days ahead hits the six-month rule.
                            If Math.Abs(EVDERELDates.DateDiff(DateInterval.Day, startDate, Date.Now, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)) >= 180 Then
                                ' At six months or more, grids with the F5Pwd permission only
                                ' warn, and all others reject the date.
                                If suGrid1.SuDataControl.F5Pwd Then
                                    suGrid1.ValidationChange(suGridCell, "Date is more than six months different.", SasControls.ValidationCodes.ShowWarning)
                                Else
                                    suGrid1.ValidationChange(suGridCell, "Date is more than six months different.", SasControls.ValidationCodes.ShowError)
                                    Return False
                                End If
                            ElseIf Math.Abs(EVDERELDates.DateDiff(DateInterval.Day, startDate, Date.Now, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)) >= 60 Then
                                suGrid1.ValidationChange(suGridCell, "Date is more than two months different.", SasControls.ValidationCodes.ShowWarning)
                            ElseIf Math.Abs(EVDERELDates.DateDiff(DateInterval.Day, startDate, Date.Now, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)) >= 14 Then
                                suGrid1.ValidationChange(suGridCell, "Date is more than two weeks different.", SasControls.ValidationCodes.ShowWarning)
                            End If
                            Return True

                        ' The number of pay periods must be at least one.
                        Case SU.Fields.RecurringDeductionPayPeriods.ToString
                            If EVDERELNumbers.IntegerValue(suGridCell.Value) <= 0 Then
                                suGrid1.ValidationChange(suGridCell, "Invalid data.", SasControls.ValidationCodes.ShowError)
                                Return False
                            End If

                        ' A blank frequency defaults to every pay period instead of being
                        ' rejected.
                        Case SU.Fields.RecurringDeductionFrequencyLkupKey.ToString
                            If suGridCell.Value Is DBNull.Value Then
                                suGridCell.Value = SU.LookUpValues.DeductionFrequencys.EveryPayPeriod
                            End If
                    End Select
                    ' Reached by accepted pay-period and frequency edits and by other columns.
                    ' Start-date edits returned earlier so that their warnings stay visible.
                    suGrid1.ValidationChange(suGridCell, "", SasControls.ValidationCodes.WIPIgnoreError)
                    Return True

                ' On the leave adjustment form these grids check the Earned and Taken columns and
                ' two date columns. Every other form uses the pay-period entry routine.
                Case SU.Procedures.Search.PayPeriodEntries.ToString, SU.Procedures.Select.PayPeriodEntries.ToString, SU.Procedures.Select.AccrualLedger.ToString
                    Select Case suGrid1.SasForm.Name
                        Case SU.Forms.LeaveAdjustment.ToString
                            Select Case suGridCell.Column.Key
                                Case "Earned", "Taken"
                                    ' And binds tighter than Or, so the test reads as both zero,
                                    ' or both nonzero. Exactly one of Earned and Taken must be
                                    ' filled: Earned 8 with Taken 0 passes, and 8 with 4 fails.
                                    If EVDERELNumbers.DecimalValue(suGridCell.Row.Cells("Earned").Value) = 0 And EVDERELNumbers.DecimalValue(suGridCell.Row.Cells("Taken").Value) = 0 Or _
                                       Not EVDERELNumbers.DecimalValue(suGridCell.Row.Cells("Earned").Value) = 0 And Not EVDERELNumbers.DecimalValue(suGridCell.Row.Cells("Taken").Value) = 0 Then
                                        suGrid1.ValidationChange(suGridCell, "Invalid data.", SasControls.ValidationCodes.ShowError)
                                        Return False
                                    End If
                                    suGrid1.ValidationChange(suGridCell.Row.Cells("Earned"), "", SasControls.ValidationCodes.WIPIgnoreError)
                                    suGrid1.ValidationChange(suGridCell.Row.Cells("Taken"), "", SasControls.ValidationCodes.WIPIgnoreError)
                                    Return True

                                ' Both date columns require text. Other columns on this form go to
                                ' the base validation.
                                Case SU.Fields.LeaveYearDetailLeaveStartDate.ToString, SU.Fields.LeaveTransactionDate.ToString
                                    If suGridCell.Text.Trim = "" Then
                                        suGrid1.ValidationChange(suGridCell, "Invalid data.", SasControls.ValidationCodes.ShowError)
                                        Return False
                                    End If
                                    suGrid1.ValidationChange(suGridCell, "", SasControls.ValidationCodes.WIPIgnoreError)
                                    Return True
                            End Select
                        Case Else
                            ' Pay-period grids on any other form are judged entirely by the entry
                            ' routine.
                            Return ValidatePayPeriodEntriesGrid(suGrid1, suGridCell)
                    End Select

                ' An amount or percent may only be entered on a row where one of the visible
                ' deduction code columns has a value.
                Case SU.Tables.DeductionSelection.ToString
                    Select Case suGridCell.Column.Key
                        Case SU.Fields.DeductionSelectionAmount.ToString, SU.Fields.DeductionSelectionPercent.ToString
                            If suGridCell.Column.Hidden Then
                                suGrid1.ValidationChange(suGridCell, "", SasControls.ValidationCodes.WIPIgnoreError)
                                Return True
                            End If
                            ' An empty amount, or a boolean column left unchecked, needs no
                            ' deduction and is accepted.
                            If suGridCell.Text.Length = 0 Or (suGridCell.Column.DataType.Name = "Boolean" AndAlso Not EVDERELMisc.ToBoolean(suGridCell.Value)) Then
                                suGrid1.ValidationChange(suGridCell, "", SasControls.ValidationCodes.WIPIgnoreError)
                                Return True
                            End If
                            Dim deductionFound As Boolean = False
                            ' The first visible deduction code column with a value makes the entry
                            ' valid.
                            For Each cell As UltraGridCell In suGridCell.Row.Cells
                                If cell.Column.Key.StartsWith(SU.Fields.DeductionCode.ToString) And Not cell.Column.Hidden Then
                                    deductionFound = True
                                    If Not cell.Value Is DBNull.Value Then
                                        suGrid1.ValidationChange(suGridCell, "", SasControls.ValidationCodes.WIPIgnoreError)
                                        Return True
                                    End If
                                End If
                            Next
                            ' Visible code columns that exist but are all empty mean the entry has
                            ' no deduction. When no visible code column exists at all, the entry
                            ' is allowed.
                            If deductionFound Then
                                suGrid1.ValidationChange(suGridCell, "This deduction is not selected.", SasControls.ValidationCodes.ShowError)
                                Return False
                            End If
                            suGrid1.ValidationChange(suGridCell, "", SasControls.ValidationCodes.WIPIgnoreError)
                            Return True

                        ' Under Option Compare Text this range takes in every key sorting between
                        ' the two names, such as DeductionCode itself and numbered variants like
                        ' DeductionCode2.
                        Case SU.Fields.DeductionCode.ToString To SU.Fields.DeductionCodes.ToString
                            Dim keyColumn As String = suGridCell.Column.Key
                            ' Clearing one code column switches the check to another visible code
                            ' column that still has a value, so the amounts are judged against a
                            ' deduction that remains.
                            If suGridCell.Value Is DBNull.Value Then
                                For Each cell As UltraGridCell In suGridCell.Row.Cells
                                    If cell.Column.Key.StartsWith(SU.Fields.DeductionCode.ToString) And Not cell.Column.Hidden AndAlso Not cell.Value Is DBNull.Value Then
                                        keyColumn = cell.Column.Key
                                        Exit For
                                    End If
                                Next
                            End If
                            ' And, unlike AndAlso, runs both checks, so the amount and percent
                            ' cells are both marked even when the first check fails.
                            Return ValidateRelatedColumns(suGrid1, suGridCell, keyColumn, SU.Fields.DeductionSelectionAmount.ToString, "deduction") And ValidateRelatedColumns(suGrid1, suGridCell, keyColumn, SU.Fields.DeductionSelectionPercent.ToString, "deduction")
                    End Select

                ' Pay code hours and amounts are judged against the row's Selected column.
                ' Changing Selected re-judges both.
                Case SU.Tables.PayCodeSelection.ToString
                    Select Case suGridCell.Column.Key
                        Case SU.Fields.PayCodeSelectionHours.ToString, SU.Fields.PayCodeSelectionAmount.ToString
                            Return ValidateRelatedColumns(suGrid1, suGridCell, "Selected", suGridCell.Column.Key, "pay code")
                        Case SU.Fields.Selected.ToString
                            ' Both checks run, because And does not short-circuit, so the hours
                            ' and amount cells are both marked.
                            Return ValidateRelatedColumns(suGrid1, suGridCell, "Selected", SU.Fields.PayCodeSelectionHours.ToString, "pay code") And ValidateRelatedColumns(suGrid1, suGridCell, "Selected", SU.Fields.PayCodeSelectionAmount.ToString, "pay code")
                    End Select

                ' Wage bracket rows must have an upper wage above the lower one. Each row's upper
                ' wage becomes the next row's lower wage, so the brackets stay contiguous.
                Case SU.Tables.TaxTable.ToString, SU.Tables.TaxTableDetail.ToString
                    Select Case suGridCell.Column.Key
                        Case SU.Fields.TaxTableUpperWage.ToString
                            ' Equal bounds are rejected too, so a bracket always spans a positive
                            ' range.
                            If EVDERELNumbers.DecimalValue(suGridCell.Value) <= EVDERELNumbers.DecimalValue(suGridCell.Row.Cells(SU.Fields.TaxTableLowerWage.ToString).Value) Then
                                suGrid1.ValidationChange(suGridCell, "Invalid data.", SasControls.ValidationCodes.ShowError)
                                Return False
                            End If
                            ' The neighbour is found by the row's grid index, so the brackets
                            ' follow the order in which the grid shows its rows.
                            Dim rowIndex As Integer = suGridCell.Row.Index
                            If suGrid1.Rows.Count > rowIndex + 1 Then
                                With suGrid1.Rows(rowIndex + 1)
                                    ' The next row's lower bound is overwritten right away. For
                                    ' example, changing this upper wage to 5000 makes the next row
                                    ' start at 5000, and a next-row upper of 4000 would then be
                                    ' flagged on that row.
                                    .Cells(SU.Fields.TaxTableLowerWage.ToString).Value = suGridCell.Value
                                    If EVDERELNumbers.DecimalValue(.Cells(SU.Fields.TaxTableUpperWage.ToString).Value) <= EVDERELNumbers.DecimalValue(.Cells(SU.Fields.TaxTableLowerWage.ToString).Value) Then
                                        suGrid1.ValidationChange(.Cells(SU.Fields.TaxTableUpperWage.ToString), "Invalid data.", SasControls.ValidationCodes.ShowError)
                                        Return False
                                    End If
                                    suGrid1.ValidationChange(.Cells(SU.Fields.TaxTableUpperWage.ToString), "", SasControls.ValidationCodes.WIPIgnoreError)
                                End With
                            End If
                    End Select
                    suGrid1.ValidationChange(suGridCell, "", SasControls.ValidationCodes.WIPIgnoreError)
                    Return True

                ' Time card grids have their own routine, and its result is final.
                Case SU.Procedures.Search.TimeCards.ToString, SU.Procedures.Select.TimeCards.ToString, SU.Procedures.Select.ConvertedTimecards2.ToString
                    Return ValidateTimeCardGrid(suGrid1, suGridCell)

            End Select

            ' Every case that falls out of the Select without returning ends up here, so the base
            ' checks still run after its side effects.
            Return MyBase.ValidateControl(suGrid1, suGridCell)


        Catch ex As NortaNix.ProcessCanceledError
            ' Cancellation is passed on unlogged so the caller can stop the operation.
            Throw


        Catch ex As Exception
            ' Any other failure is logged under this method's name and the cell is treated as
            ' invalid.
            LogSystemException(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
            Return False

        End Try

    End Function

#End Region

#End Region

End Class
