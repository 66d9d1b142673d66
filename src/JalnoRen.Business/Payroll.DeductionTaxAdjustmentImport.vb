' Validates one cell at a time in a payroll deduction and tax adjustment import grid. It fills
' defaults, sets each cell's validation code through the grid's ValidationChange, and switches
' which amount and action cells may be edited. ValidateDeductionTaxAdjustmentImport first handles
' empty cells, then requires a nonzero adjustment number and at least one of the employee ID or
' the deduction/tax adjustment ID before checking the cell's column against database lookups. The
' results of those ID lookups decide, through GridEnabledDeductionTaxAdjustment and
' GridCellActivation, whether the employee-side, employer-side and shared cells stay editable;
' locked cells are emptied and afterwards pass validation at once. Option Compare Text makes the
' column-key and form-name comparisons case-insensitive.
Option Compare Text

Imports JalnoRen.SasControls
Imports JalnoRen.Interfaces
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports NortaNix
Imports NortaNix.SU
Imports NortaNix.SU.Fields
Imports NortaNix.SuForms
Imports JalnoRen.Data
Imports EVDEREL
Imports System.Reflection

Partial Public Class Payroll
    Inherits SasBusiness

#Region "Deduction & Tax Adjustment"


    ''' <summary>
    ''' Returns True when the cell can stay as it is and False when it fails or the row still lacks
    ''' its keys. Any unexpected exception is logged and gives False, while ProcessCanceledError is
    ''' passed on to the caller.
    ''' </summary>
    Private Function ValidateDeductionTaxAdjustmentImport(ByVal suGrid1 As SuGrid, ByVal suGridCell As Infragistics.Win.UltraWinGrid.UltraGridCell) As Boolean
        Try
            ' The column's defaulted flag is cleared before anything else, so it is cleared even
            ' when the cell is locked and the method returns early.
            suGrid1.Defaulted(suGridCell.Column.Key) = False
            ' Cells locked by GridCellActivation are ActivateOnly and accept any value, including
            ' the DBNull that method put into them.
            If suGridCell.Activation = Infragistics.Win.UltraWinGrid.Activation.ActivateOnly Then
                ValidateDeductionTaxAdjustmentImport = True
                Exit Function
            End If
            ' None means no decision yet; an empty cell in a column not listed below keeps None
            ' and falls through to the general checks.
            Dim ValidationCode As ValidationCodes = ValidationCodes.None
            ' Later checks treat 0 as no ID, which is how a row with neither key set is
            ' recognised.
            Dim EmployeeIDValue As Integer = EVDERELNumbers.IntegerValue(suGridCell.Row.Cells(EmployeeID.ToString).Value)
            Dim DeductionTaxAdjustmentIDValue As Integer = EVDERELNumbers.IntegerValue(suGridCell.Row.Cells(DeductionTaxAdjustmentID.ToString).Value)
            Dim AdjustmentNumberValue As Integer
            ' Empty cells are handled first: the key columns become Required, while description,
            ' rate and taxable receive defaults.
            If suGridCell.Value Is DBNull.Value Then
                Select Case suGridCell.Column.Key
                    Case AdjustmentNumber.ToString
                        ValidationCode = ValidationCodes.Required

                    Case AdjustmentDescription.ToString
                        ' The description is copied from the PayrollAdjustment row looked up by
                        ' the row's adjustment number, so it can be filled only once that number
                        ' exists.
                        If suGridCell.Row.Cells(AdjustmentNumber.ToString).Value Is DBNull.Value Then
                            ValidationCode = ValidationCodes.Required
                        Else
                            With GetDataRow(SU.Procedures.Select.PayrollAdjustment.ToString, "@Key", suGridCell.Row.Cells(AdjustmentNumber.ToString).Value)
                                suGridCell.SetValue(.Item(suGridCell.Column.Key), True)
                                ValidationCode = ValidationCodes.Valid
                            End With
                        End If

                    ' An empty rate or taxable flag is defaulted to 1 and counts as valid.
                    Case AdjustmentRate.ToString,
                         AdjustmentTaxable.ToString
                        suGridCell.SetValue(1, True)
                        ValidationCode = ValidationCodes.Valid

                    ' Either ID alone is enough: an empty employee ID is required only when the
                    ' deduction/tax ID is also empty, and in that case the other ID cell is
                    ' flagged as well.
                    Case EmployeeID.ToString
                        If suGridCell.Row.Cells(DeductionTaxAdjustmentID.ToString).Value Is DBNull.Value Then
                            suGrid1.ValidationChange(suGridCell.Row.Cells(DeductionTaxAdjustmentID.ToString), "Invalid data.", ValidationCodes.Required)
                            ValidationCode = ValidationCodes.Required
                        Else
                            ValidationCode = ValidationCodes.Valid
                        End If

                    ' Mirror of the EmployeeID case with the two IDs swapped.
                    Case DeductionTaxAdjustmentID.ToString
                        If suGridCell.Row.Cells(EmployeeID.ToString).Value Is DBNull.Value Then
                            suGrid1.ValidationChange(suGridCell.Row.Cells(EmployeeID.ToString), "Invalid data.", ValidationCodes.Required)
                            ValidationCode = ValidationCodes.Required
                        Else
                            ValidationCode = ValidationCodes.Valid
                        End If
                End Select
                If ValidationCode = ValidationCodes.Valid Then
                    suGrid1.ValidationChange(suGridCell, "", ValidationCodes.Valid)
                    ValidateDeductionTaxAdjustmentImport = True
                    Exit Function
                End If
                If ValidationCode = ValidationCodes.Required Then
                    ' With neither ID set the row has no target yet, so both ID cells are reopened
                    ' and all six amount and action cells are locked and emptied. Example: a new
                    ' row holding only an adjustment number gives EmployeeIDValue 0 and
                    ' DeductionTaxAdjustmentIDValue 0 and takes this path.
                    If EmployeeIDValue = 0 AndAlso DeductionTaxAdjustmentIDValue = 0 Then
                        GridCellActivation(suGrid1, suGridCell.Row.Cells(EmployeeID.ToString), True)
                        GridCellActivation(suGrid1, suGridCell.Row.Cells(DeductionTaxAdjustmentID.ToString), True)
                        GridEnabledDeductionTaxAdjustment(suGrid1, suGridCell.Row, False, False)
                    End If
                    suGrid1.ValidationChange(suGridCell, "Invalid data.", ValidationCodes.Required)
                    ValidateDeductionTaxAdjustmentImport = False
                    Exit Function
                End If
            End If
            ' Non-empty cells, and empty cells of other columns, need a nonzero adjustment number
            ' and at least one ID; otherwise the result is False and the cell's validation code is
            ' left unchanged.
            AdjustmentNumberValue = EVDERELNumbers.IntegerValue(suGridCell.Row.Cells(AdjustmentNumber.ToString).Value)
            If AdjustmentNumberValue = 0 Then
                ValidateDeductionTaxAdjustmentImport = False
                Exit Function
            End If
            If EmployeeIDValue = 0 AndAlso DeductionTaxAdjustmentIDValue = 0 Then
                ValidateDeductionTaxAdjustmentImport = False
                Exit Function
            End If
            ValidationCode = ValidationCodes.Valid
            Select Case suGridCell.Column.Key
                Case AdjustmentNumber.ToString
                    If AdjustmentNumberValue = 0 Then
                        suGrid1.ValidationChange(suGridCell, "", ValidationCodes.Required)
                        ValidateDeductionTaxAdjustmentImport = False
                        Exit Function
                    End If
                    ' The last argument tells EmployeeIsActive whether the grid sits on the
                    ' PayrollDeductionTaxAdjustment form; a False result marks the cell Required
                    ' with an inactive-employee message.
                    If Not EmployeeIsActive(suGrid1, suGridCell.Row, AdjustmentNumberValue, (suGrid1.ParentForm.Name = SU.Forms.PayrollDeductionTaxAdjustment.ToString)) Then
                        suGrid1.ValidationChange(suGridCell, "Inactive employee.", ValidationCodes.Required)
                        ValidateDeductionTaxAdjustmentImport = False
                        Exit Function
                    End If

                Case EmployeeID.ToString
                    ' Looks up the employee's deduction for this adjustment number. An inactive
                    ' record, or one with neither an employee nor an employer rate type, locks all
                    ' six amount cells. Otherwise each side stays editable only if its rate type
                    ' is not DBNull; an employer rate type alone, for example, enables the
                    ' employer amount and action plus the shared pay-weeks pair.
                    Dim dr As DataRow = GetDataRow(SU.Procedures.LookUp.PayrollEmployeeDeduction.ToString,
                                                   New SqlParameter() {New SqlParameter("@" & AdjustmentNumber.ToString, AdjustmentNumberValue),
                                                                       New SqlParameter("@" & EmployeeID.ToString, EmployeeIDValue)})
                    If Not EVDERELMisc.BooleanValue(dr, Active.ToString) OrElse
                    (dr.Item("EmployeeRateType") Is DBNull.Value AndAlso dr.Item("EmployerRateType") Is DBNull.Value) Then
                        suGrid1.ValidationChange(suGridCell, "Invalid data.", ValidationCodes.Required)
                        GridEnabledDeductionTaxAdjustment(suGrid1, suGridCell.Row, False, False)
                        ValidateDeductionTaxAdjustmentImport = False
                        Exit Function
                    Else
                        GridEnabledDeductionTaxAdjustment(suGrid1, suGridCell.Row,
                                                          dr.Item("EmployeeRateType") IsNot DBNull.Value,
                                                          dr.Item("EmployerRateType") IsNot DBNull.Value)
                    End If

                Case DeductionTaxAdjustmentID.ToString
                    ' Looks up the deduction/tax adjustment for this adjustment number. When
                    ' TaxActive is false every amount cell is locked; otherwise the adjustment
                    ' type decides which side is editable.
                    Dim dr As DataRow = GetDataRow(SU.Procedures.Select.PayrollDeductionTaxAdjustment.ToString,
                                                   New SqlParameter() {New SqlParameter("@" & AdjustmentNumber.ToString, AdjustmentNumberValue),
                                                                       New SqlParameter("@" & DeductionTaxAdjustmentID.ToString, DeductionTaxAdjustmentIDValue)})
                    If Not EVDERELMisc.BooleanValue(dr, "TaxActive") Then
                        suGrid1.ValidationChange(suGridCell, "Invalid data.", ValidationCodes.Required)
                        GridEnabledDeductionTaxAdjustment(suGrid1, suGridCell.Row, False, False)
                        Return False
                    Else
                        Select Case EVDERELNumbers.IntegerValue(dr, DeductionTaxAdjustmentType.ToString)
                            ' Disability, unemployment and worker compensation open only the
                            ' employer side; Medicare, OASDI, progressive and withholding open
                            ' only the employee side; additional Medicare and other open both; any
                            ' other type locks both.
                            Case LookUpValues.DeductionTaxAdjustmentTypes.Disability,
                                 LookUpValues.DeductionTaxAdjustmentTypes.Unemployment,
                                 LookUpValues.DeductionTaxAdjustmentTypes.Worker_Compensation
                                GridEnabledDeductionTaxAdjustment(suGrid1, suGridCell.Row, False, True)

                            Case LookUpValues.DeductionTaxAdjustmentTypes.Medicare,
                                 LookUpValues.DeductionTaxAdjustmentTypes.OASDI,
                                 LookUpValues.DeductionTaxAdjustmentTypes.Progressive,
                                 LookUpValues.DeductionTaxAdjustmentTypes.Withholding
                                GridEnabledDeductionTaxAdjustment(suGrid1, suGridCell.Row, True, False)

                            Case LookUpValues.DeductionTaxAdjustmentTypes.AdditionalMedicare,
                                 LookUpValues.DeductionTaxAdjustmentTypes.Other
                                GridEnabledDeductionTaxAdjustment(suGrid1, suGridCell.Row, True, True)

                            Case Else
                                GridEnabledDeductionTaxAdjustment(suGrid1, suGridCell.Row, False, False)
                        End Select
                    End If

                ' Each amount column is checked against its paired action-code column:
                ' CalcMethodEmployee with AccWeeksDefltEmp, CalcMethodEmployer with
                ' AccWeeksDefltEmpr, and PayWeeksCodeEmp with PayWeeksCodeEmpr. Results are
                ' written onto the action cell, except where the amount itself is invalid.
                Case CalcMethodEmployee.ToString,
                     CalcMethodEmployer.ToString,
                     PayWeeksCodeEmp.ToString
                    Dim ActionField As SU.Fields = Nothing
                    Select Case suGridCell.Column.Key
                        Case CalcMethodEmployee.ToString : ActionField = AccWeeksDefltEmp
                        Case CalcMethodEmployer.ToString : ActionField = AccWeeksDefltEmpr
                        Case PayWeeksCodeEmp.ToString : ActionField = PayWeeksCodeEmpr
                    End Select
                    Dim Code As Integer = EVDERELNumbers.IntegerValue(suGridCell.Row.Cells(ActionField.ToString).Value)
                    ' An empty amount is accepted only when the action code is unset (0, which is
                    ' then set to None) or is already None.
                    If suGridCell.Value Is DBNull.Value Then
                        If Code = 0 Then
                            suGridCell.Row.Cells(ActionField.ToString).SetValue(LookUpValues.DeductionTaxAdjustmentActions.None, True)
                            suGrid1.ValidationChange(suGridCell.Row.Cells(ActionField.ToString), ValidationCodes.Valid)
                        ElseIf Code = LookUpValues.DeductionTaxAdjustmentActions.None Then
                            suGrid1.ValidationChange(suGridCell.Row.Cells(ActionField.ToString), ValidationCodes.Valid)
                        Else
                            suGrid1.ValidationChange(suGridCell, "Invalid data.", ValidationCodes.Required)
                            ValidateDeductionTaxAdjustmentImport = False
                            Exit Function
                        End If
                    ElseIf EVDERELNumbers.DecimalValue(suGridCell.Value) = 0 And Code = 0 Then
                        suGridCell.Row.Cells(ActionField.ToString).SetValue(LookUpValues.DeductionTaxAdjustmentActions.None, True)
                        suGrid1.ValidationChange(suGridCell.Row.Cells(ActionField.ToString), ValidationCodes.Valid)
                    ElseIf Code = 0 OrElse (Code = LookUpValues.DeductionTaxAdjustmentActions.None AndAlso EVDERELNumbers.DecimalValue(suGridCell.Value) <> 0) Then
                        ' A nonzero amount needs an action code other than None, as the reverse
                        ' check below also requires.
                        suGrid1.ValidationChange(suGridCell.Row.Cells(ActionField.ToString), ValidationCodes.Required)
                        ' Example: an amount of 25 with code 0 or None marks the action cell
                        ' Required and returns False, while an amount of 0 with code None reaches
                        ' the Else branch and is valid.
                        ValidateDeductionTaxAdjustmentImport = False
                        Exit Function
                    Else
                        suGrid1.ValidationChange(suGridCell.Row.Cells(ActionField.ToString), ValidationCodes.Valid)
                    End If

                ' The reverse check validates an action-code cell against its paired amount. If
                ' both are zero the action becomes None; None with a zero amount is valid; None
                ' with a nonzero amount marks this action cell Required. Any other combination
                ' falls through to the valid mark at the end.
                Case AccWeeksDefltEmp.ToString,
                     AccWeeksDefltEmpr.ToString,
                     PayWeeksCodeEmpr.ToString
                    Dim AmountField As SU.Fields = Nothing
                    Select Case suGridCell.Column.Key
                        Case AccWeeksDefltEmp.ToString : AmountField = CalcMethodEmployee
                        Case AccWeeksDefltEmpr.ToString : AmountField = CalcMethodEmployer
                        Case PayWeeksCodeEmpr.ToString : AmountField = PayWeeksCodeEmp
                    End Select
                    ' PG is the paired amount as a decimal and IG is this cell's action code as an
                    ' integer.
                    Dim PG As Decimal = EVDERELNumbers.DecimalValue(suGridCell.Row.Cells(AmountField.ToString).Value)
                    Dim IG As Integer = EVDERELNumbers.IntegerValue(suGridCell.Value)
                    If IG = 0 And PG = 0 Then
                        suGridCell.SetValue(LookUpValues.DeductionTaxAdjustmentActions.None, True)
                        suGrid1.ValidationChange(suGridCell.Row.Cells(AmountField.ToString), ValidationCodes.Valid)
                    ElseIf IG = LookUpValues.DeductionTaxAdjustmentActions.None And PG = 0 Then
                        suGrid1.ValidationChange(suGridCell.Row.Cells(AmountField.ToString), ValidationCodes.Valid)
                    ElseIf IG = LookUpValues.DeductionTaxAdjustmentActions.None And PG <> 0 Then
                        suGrid1.ValidationChange(suGridCell, ValidationCodes.Required)
                        ValidateDeductionTaxAdjustmentImport = False
                        Exit Function
                    End If
            End Select

            ' ValidationCode is Valid at this point, so only the ForeignKey test decides whether
            ' the cell's mark is reset; a cell already marked ForeignKey keeps that code.
            If ValidationCode = ValidationCodes.Valid And suGrid1.ValidationCode(suGridCell) <> ValidationCodes.ForeignKey Then
                suGrid1.ValidationChange(suGridCell, "", ValidationCodes.Valid)
            End If
            Return True
        Catch ex As ProcessCanceledError
            ' Cancellation is rethrown unchanged rather than logged.
            Throw
        Catch ex As Exception
            ' Any other exception is logged with this method's name, and the cell is reported as
            ' failing.
            LogSystemException(ex, MethodBase.GetCurrentMethod.Name, "")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Employee-side cells follow EmployeeEnabled, employer-side cells follow EmployerEnabled, and
    ''' the two pay-weeks cells stay editable when either side is. Calling this with False, False
    ''' locks and empties all six cells.
    ''' </summary>
    Private Sub GridEnabledDeductionTaxAdjustment(ByVal suGrid1 As SuGrid, ByVal suGridRow As Infragistics.Win.UltraWinGrid.UltraGridRow, ByVal EmployeeEnabled As Boolean, ByVal EmployerEnabled As Boolean)
        GridCellActivation(suGrid1, suGridRow.Cells(CalcMethodEmployee.ToString), EmployeeEnabled)
        GridCellActivation(suGrid1, suGridRow.Cells(AccWeeksDefltEmp.ToString), EmployeeEnabled)
        GridCellActivation(suGrid1, suGridRow.Cells(CalcMethodEmployer.ToString), EmployerEnabled)
        GridCellActivation(suGrid1, suGridRow.Cells(AccWeeksDefltEmpr.ToString), EmployerEnabled)
        GridCellActivation(suGrid1, suGridRow.Cells(PayWeeksCodeEmp.ToString), EmployeeEnabled Or EmployerEnabled)
        GridCellActivation(suGrid1, suGridRow.Cells(PayWeeksCodeEmpr.ToString), EmployeeEnabled Or EmployerEnabled)
    End Sub

    ''' <summary>
    ''' Enabling makes the cell editable and turns a Valid mark back into None, leaving other codes
    ''' such as Required in place. Disabling makes the cell ActivateOnly and clears any value to
    ''' DBNull; a cell that was already empty is marked Valid directly.
    ''' </summary>
    Private Sub GridCellActivation(ByVal suGrid1 As SuGrid, ByVal suGridCell As Infragistics.Win.UltraWinGrid.UltraGridCell, ByVal CellEnabled As Boolean)
        If CellEnabled Then
            suGridCell.Activation = Infragistics.Win.UltraWinGrid.Activation.AllowEdit
            If suGrid1.ValidationCode(suGridCell) = ValidationCodes.Valid Then
                suGrid1.ValidationChange(suGridCell, ValidationCodes.None)
            End If
        Else
            suGridCell.Activation = Infragistics.Win.UltraWinGrid.Activation.ActivateOnly
            If suGridCell.Value IsNot DBNull.Value Then
                suGridCell.Value = DBNull.Value
            Else
                suGrid1.ValidationChange(suGridCell, ValidationCodes.Valid)
            End If
        End If
    End Sub

#End Region

End Class
