' Validates cells on the employee wages grids for the Payroll business class.
' ValidateEmployeeWagesImportGrid checks an import-grid cell according to its column, records the
' outcome through suGrid1.ValidationChange and returns True or False. DataEntryVerifyPayCode takes
' the pay-code row chosen on an input grid and calls PayCodeRateDataRow so the row carries the
' employee's rate columns. It then copies defaults into the grid row, may swap in another fiscal
' year's rates, and sets the pay rate through the PayCodeRate overloads. Option Compare Text makes
' the string comparisons below ignore case, including the column-key ranges in Select Case.
Option Compare Text

Imports System.Data
Imports System.Data.SqlClient
Imports JalnoRen
Imports NortaNix
Imports NortaNix.SU
Imports JalnoRen.SasForm
Imports JalnoRen.SasControls.SuToolBar
Imports JalnoRen.SasControls.ToolBarCommands
Imports EVDEREL
Imports EVDEREL.EVDERELSystem
Imports EVDEREL.EVDERELMessageBox
Imports EVDEREL.EVDERELMisc
Imports EVDEREL.EVDERELString
Imports EVDEREL.EVDERELNumbers
Imports EVDEREL.EVDERELDate
Imports EVDEREL.EVDERELFiscal
Imports JalnoRen.SasControls
Imports System.Windows.Forms


Partial Public Class Payroll
    Inherits SasBusiness

#Region "Validation"
#Region "EmployeeWagesImport"

    ''' <summary>
    ''' Each column branch records the cell's validation state and returns, or leaves the Select to
    ''' reach the shared ending that marks the edited cell MustEnterVerifyOK. Rules that involve
    ''' several cells, such as split totals or mutually exclusive flags, are written onto whichever
    ''' cell carries the error rather than always onto suGridCell.
    ''' </summary>
    Private Function ValidateEmployeeWagesImportGrid(ByVal suGrid1 As SuGrid, ByVal suGridCell As Infragistics.Win.UltraWinGrid.UltraGridCell) As Boolean
        Try
            Dim intEmployeeKey As Integer
            Dim intImportType As Integer
            Dim drPayCode As DataRow
            Dim decSplitPercentTotal As Decimal
            Dim strSplitNum As String
            Dim decSplitMonetaryTotal As Decimal
            Dim strSplitMonetary As String
            Dim decSplitMonetaryNum As Decimal
            Dim decRate As Decimal

            intEmployeeKey = EVDERELNumbers.IntegerValue(suGridCell.Row.Cells(Fields.EmployeeKey.ToString).Value)
            ' The import type comes from the grid's ValidationInformation and only matters to the
            ' Balance/Rate branch, which compares it to 1063.
            intImportType = EVDERELNumbers.IntegerValue(suGrid1.ValidationInformation)
            Select Case suGridCell.Column.Key
                ' The three key columns are handled together because they form the lookup key for
                ' an existing employee pay code in one fiscal year.
                Case Fields.EmployeeKey.ToString, Fields.PayCodeKey.ToString, Fields.FiscalYearEndDate.ToString
                    'if employee number is invalid, don't validate the rest of the columns
                    If suGridCell.Column.Key = Fields.EmployeeKey.ToString Then
                        If intEmployeeKey = 0 Then
                            suGrid1.ValidationChange(suGridCell, "", ValidationCodes.MustEnter)
                            Return False
                        ElseIf Not EmployeeIsActive(suGrid1, suGridCell.Row, intEmployeeKey, True) Then
                            suGrid1.ValidationChange(suGridCell, "Inactive employee.", ValidationCodes.MustEnter)
                            Return False
                        End If
                    End If

                    ' This applies to all three key columns: a null key cell is an error even
                    ' after the employee checks pass.
                    If suGridCell.Value Is DBNull.Value Then
                        suGrid1.ValidationChange(suGridCell, "Invalid data.", ValidationCodes.MustEnter)
                        Return False
                    End If
                    ' The existing-record lookup waits until all three keys are filled. Until then
                    ' the code leaves the Select and marks the edited cell OK.
                    If suGridCell.Row.Cells(Fields.EmployeeKey.ToString).Value Is DBNull.Value OrElse _
                        suGridCell.Row.Cells(Fields.PayCodeKey.ToString).Value Is DBNull.Value OrElse _
                        suGridCell.Row.Cells(Fields.FiscalYearEndDate.ToString).Value Is DBNull.Value Then
                        Exit Select
                    End If
                    drPayCode = GetDataRow(Procedures.LookUp.EmployeePayCode.ToString, _
                        New SqlParameter("@EmployeeKey", suGridCell.Row.Cells(Fields.EmployeeKey.ToString).Value), _
                        New SqlParameter("@PayCodeKey", suGridCell.Row.Cells(Fields.PayCodeKey.ToString).Value), _
                        New SqlParameter("@FiscalYearEnd", suGridCell.Row.Cells(Fields.FiscalYearEndDate.ToString).Value))
                    ' A match is only a MustVarify warning on the PayCodeKey cell, and the row
                    ' stays valid. Returning here skips the shared ending, so the edited cell's
                    ' own state is not reset to OK on this path.
                    If Not drPayCode Is Nothing Then
                        'update
                        suGrid1.ValidationChange(suGridCell.Row.Cells(Fields.PayCodeKey.ToString), "This pay code already exists and will be updated.", ValidationCodes.MustVarify)
                        Return True
                    End If

                ' A zero Balance or Rate is rejected only for import type 1063. For example, type
                ' 1063 with Rate 0 gives MustEnter, type 1063 with Rate 5 passes, and any other
                ' type passes with any value.
                Case Fields.Balance.ToString, Fields.Rate.ToString
                    If intImportType <> 1063 OrElse _
                            EVDERELNumbers.DecimalValue(suGridCell.Value) <> 0 Then Exit Select
                    suGrid1.ValidationChange(suGridCell, "Invalid data.", ValidationCodes.MustEnter)
                    Return False

                Case Fields.ConversionPayCode.ToString, Fields.ScheduledBenefits.ToString
                    ' Both flags cannot be set together. Both cells are updated in each outcome,
                    ' so clearing one flag also clears the error shown on the other.
                    If EVDERELMisc.ToBoolean(suGridCell.Row.Cells(Fields.ConversionPayCode.ToString).Value) AndAlso _
                            EVDERELMisc.ToBoolean(suGridCell.Row.Cells(Fields.ScheduledBenefits.ToString).Value) Then
                        suGrid1.ValidationChange(suGridCell.Row.Cells(Fields.ConversionPayCode.ToString), "", ValidationCodes.MustEnter)
                        suGrid1.ValidationChange(suGridCell.Row.Cells(Fields.ScheduledBenefits.ToString), "", ValidationCodes.MustEnter)
                        Return False
                    Else
                        suGrid1.ValidationChange(suGridCell.Row.Cells(Fields.ConversionPayCode.ToString), "", ValidationCodes.MustEnterVerifyOK)
                        suGrid1.ValidationChange(suGridCell.Row.Cells(Fields.ScheduledBenefits.ToString), "", ValidationCodes.MustEnterVerifyOK)
                        Return True
                    End If

                ' This is a text range comparison, so it matches the keys AccountNumber through
                ' AccountNumber5 and any key sorting between them. Those cells go to the base
                ' class's ValidateControl.
                Case Fields.AccountNumber.ToString To Fields.AccountNumber.ToString & "5"
                    'split accounts
                    Return MyBase.ValidateControl(suGrid1, suGridCell)

                Case Fields.SplitPercent.ToString To Fields.SplitPercent.ToString & "5"
                    ' All five percents are re-summed on every edit, so the check holds for the
                    ' whole row whichever split cell changed.
                    decSplitPercentTotal = EVDERELNumbers.DecimalValue(suGridCell.Row.Cells(Fields.SplitPercent.ToString & "1").Value) + _
                            EVDERELNumbers.DecimalValue(suGridCell.Row.Cells(Fields.SplitPercent.ToString & "2").Value) + _
                            EVDERELNumbers.DecimalValue(suGridCell.Row.Cells(Fields.SplitPercent.ToString & "3").Value) + _
                            EVDERELNumbers.DecimalValue(suGridCell.Row.Cells(Fields.SplitPercent.ToString & "4").Value) + _
                            EVDERELNumbers.DecimalValue(suGridCell.Row.Cells(Fields.SplitPercent.ToString & "5").Value)
                    ' The total must be 0 (no split) or exactly 100. For example, 60 + 30 = 90
                    ' puts the error on SplitPercent1. The ElseIf clears split 1's state only when
                    ' split 1 is empty or already has an account, so a split 1 value without an
                    ' account keeps its error.
                    If decSplitPercentTotal <> 0 And decSplitPercentTotal <> 100 Then
                        suGrid1.ValidationChange(suGridCell.Row.Cells(Fields.SplitPercent.ToString & "1"), "Splits do not add up to 100.", ValidationCodes.MustEnter)
                        Return False
                    ElseIf suGridCell.Row.Cells(Fields.SplitPercent.ToString & "1").Value Is DBNull.Value OrElse _
                            suGridCell.Row.Cells(Fields.AccountNumber.ToString & "1").Value IsNot DBNull.Value Then
                        suGrid1.ValidationChange(suGridCell.Row.Cells(Fields.SplitPercent.ToString & "1"), "", ValidationCodes.MustEnterVerifyOK)
                    End If

                    ' The last character of the key selects the matching account column, so
                    ' SplitPercent3 gives "3" and is paired with AccountNumber3.
                    strSplitNum = suGridCell.Column.Key.Substring(suGridCell.Column.Key.Length - 1, 1)
                    If Not suGridCell.Value Is DBNull.Value AndAlso suGridCell.Row.Cells(Fields.AccountNumber.ToString & strSplitNum).Value Is DBNull.Value Then
                        suGrid1.ValidationChange(suGridCell, "Cannot have split percent without valid account number.", ValidationCodes.MustEnter)
                        Return False
                    End If

                Case Fields.SplitMonetary.ToString To Fields.SplitMonetary.ToString & "5"
                    decSplitMonetaryTotal = EVDERELNumbers.DecimalValue(suGridCell.Row.Cells(Fields.SplitMonetary.ToString & "1").Value) + _
                            EVDERELNumbers.DecimalValue(suGridCell.Row.Cells(Fields.SplitMonetary.ToString & "2").Value) + _
                            EVDERELNumbers.DecimalValue(suGridCell.Row.Cells(Fields.SplitMonetary.ToString & "3").Value) + _
                            EVDERELNumbers.DecimalValue(suGridCell.Row.Cells(Fields.SplitMonetary.ToString & "4").Value) + _
                            EVDERELNumbers.DecimalValue(suGridCell.Row.Cells(Fields.SplitMonetary.ToString & "5").Value)
                    ' Monetary splits are only checked when some split holds a value. The target
                    ' is the PayCodeRate cell, or failing that Balance / Rate rounded to 2 places
                    ' away from zero.
                    If decSplitMonetaryTotal <> 0 Then
                        decSplitMonetaryNum = EVDERELNumbers.DecimalValue(suGridCell.Row.Cells(Fields.PayCodeRate.ToString).Value)
                        If decSplitMonetaryNum = 0 Then
                            decRate = EVDERELNumbers.DecimalValue(suGridCell.Row.Cells(Fields.Rate.ToString).Value)
                            If decRate <> 0 Then
                                ' For example, Balance 1000 and Rate 3 give 333.33, so splits of
                                ' 200 and 133.33 pass. If Rate is 0 the target stays 0 and the
                                ' total is not compared.
                                decSplitMonetaryNum = System.Math.Round(EVDERELNumbers.DecimalValue(suGridCell.Row.Cells(Fields.Balance.ToString).Value) / decRate, 2, MidpointRounding.AwayFromZero)
                            End If
                        End If

                        If decSplitMonetaryTotal <> decSplitMonetaryNum AndAlso decSplitMonetaryNum <> 0 Then
                            ' The message shows the target with at least two decimals and
                            ' thousands separators, for example "Splits do not add up to
                            ' 1,234.50."
                            suGrid1.ValidationChange(suGridCell.Row.Cells(Fields.SplitMonetary.ToString & "1"), "Splits do not add up to " & decSplitMonetaryNum.ToString("###,##0.00#") & ".", ValidationCodes.MustEnter)
                            Return False
                        ElseIf suGridCell.Row.Cells(Fields.SplitMonetary.ToString & "1").Value Is DBNull.Value OrElse _
                                suGridCell.Row.Cells(Fields.AccountNumber.ToString & "1").Value IsNot DBNull.Value Then
                            suGrid1.ValidationChange(suGridCell.Row.Cells(Fields.SplitMonetary.ToString & "1"), "", ValidationCodes.MustEnterVerifyOK)
                        End If
                    End If

                    ' This is the same account pairing as for percents: SplitMonetary2 needs
                    ' AccountNumber2 whenever it has a value.
                    strSplitMonetary = suGridCell.Column.Key.Substring(suGridCell.Column.Key.Length - 1, 1)
                    If Not suGridCell.Value Is DBNull.Value AndAlso suGridCell.Row.Cells(Fields.AccountNumber.ToString & strSplitMonetary).Value Is DBNull.Value Then
                        suGrid1.ValidationChange(suGridCell, "Cannot have split dollars without valid account number.", ValidationCodes.MustEnter)
                        Return False
                    End If

            End Select
            ' This is the shared ending for every branch that left the Select without returning.
            suGrid1.ValidationChange(suGridCell, "", ValidationCodes.MustEnterVerifyOK)
            Return True
        Catch ex As Exception
            ' Any exception is logged and the cell counts as invalid, but its displayed validation
            ' state is left as it was.
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
            Return False
        End Try
    End Function

#End Region
#Region "EmployeeWagesInput"

    ''' <summary>
    ''' drRates is ByRef because it may be reloaded by PayCodeRateDataRow or replaced by another
    ''' fiscal year's row, and the caller receives the final row. bolRefigureLeaves is set True once
    ''' the pay code passes the active check. On success the method returns MustEnterVerifyOK
    ''' without calling ValidationChange on suGridCell.
    ''' </summary>
    Private Function DataEntryVerifyPayCode(ByRef drRates As DataRow, ByVal suGrid1 As SuGrid, ByVal suGridCell As Infragistics.Win.UltraWinGrid.UltraGridCell, ByRef bolRefigureLeaves As Boolean, Optional ByVal intEmployeeKey As Integer = 0) As ValidationCodes
        Try
            Dim decPayCodeRate As Decimal
            Dim drOtherRates As DataView

            If drRates Is Nothing Then
                suGrid1.ValidationChange(suGridCell, "Invalid data.", ValidationCodes.MustEnter)
                Return ValidationCodes.MustEnter
            End If
            ' The row is completed first so that Active and the rate columns read below come from
            ' the employee's own pay-code rates.
            PayCodeRateDataRow(drRates, intEmployeeKey, suGrid1)
            If Not BooleanValue(drRates, Fields.Active.ToString) Then
                suGrid1.ValidationChange(suGridCell, "Inactive Pay Code.", ValidationCodes.MustEnter)
                Return ValidationCodes.MustEnter
            End If

            'set default values
            suGridCell.Row.Cells(Fields.EmployeeRate.ToString).SetValue(drRates.Item(Fields.EmployeeRate.ToString), True)
            suGridCell.Row.Cells(Fields.VacationAccrualRate.ToString).SetValue(drRates.Item(Fields.VacationAccrualRate.ToString), True)

            ' The location default is written only if the column exists, is not a repeat column,
            ' has not been kept by the user (MustVarifyKeep), and the pay code actually differs
            ' from the cell's original value. This protects a location the user has already
            ' chosen.
            If suGrid1.ColumnExists(Fields.EmploymentLocationKey.ToString) AndAlso Not suGrid1.Repeat(Fields.EmploymentLocationKey.ToString) AndAlso suGrid1.ValidationCode(suGridCell.Row, Fields.EmploymentLocationKey.ToString) <> ValidationCodes.MustVarifyKeep AndAlso IntegerValue(suGridCell.OriginalValue) <> IntegerValue(suGridCell.Value) Then
                suGridCell.Row.Cells(Fields.EmploymentLocationKey.ToString).SetValue(drRates.Item(Fields.EmploymentLocationKey.ToString), True)
            End If

            suGridCell.Row.Cells(Fields.SubjectLaborLaw.ToString).SetValue(drRates.Item(Fields.SubjectLaborLaw.ToString), True)
            suGridCell.Row.Cells(Fields.FederalMinimumWagePossible.ToString).SetValue(drRates.Item(Fields.FederalMinimumWagePossible.ToString), True)

            If suGrid1.ColumnExists(Fields.PayCodeCalculation.ToString) Then
                suGridCell.Row.Cells(Fields.PayCodeCalculation.ToString).SetValue(drRates.Item(Fields.PayCodeCalculation.ToString), True)
            End If

            If suGrid1.ColumnExists(Fields.JobTitleKey.ToString) Then
                suGridCell.Row.Cells(Fields.JobTitleKey.ToString).SetValue(drRates.Item(Fields.JobTitleKey.ToString), True)
            End If

            ' This is set True on every path past the active check, including the later early
            ' returns.
            bolRefigureLeaves = True

            'other rates
            If suGrid1.ValidationCode(suGridCell) = ValidationCodes.MustVarifyKeep OrElse _
                    suGrid1.CellValueHasChanged(suGridCell) OrElse _
                    BooleanValue(suGrid1.SasForm.BatchDataRow, Fields.ExpensePayroll.ToString) Then
                ' The search for other fiscal-year rates runs only for non-TSheet pay codes with a
                ' known employee. It is triggered when the user kept the value, changed it, or the
                ' batch is an expense payroll. And evaluates both operands.
                If Not BooleanValue(drRates, Fields.TSheetPayCode.ToString) And intEmployeeKey > 0 Then
                    'see if there are other rates available for this employee
                    Dim bbbbb As MessageBoxButtons = MessageBoxButtons.YesNo
                    ' Only the hourly wages form gets a Cancel button. The ProcessCanceledError
                    ' catch below lets cancellation propagate to the caller instead of being
                    ' logged.
                    If suGrid1.SasForm.Name = Forms.EmployeeWagesHourly.ToString Then
                        bbbbb = MessageBoxButtons.YesNoCancel
                    End If
                    drOtherRates = CopyPayCodeFiscalYear(intEmployeeKey, suGridCell.Row.Cells(Fields.EmployeeKey.ToString).Text, IntegerValue(suGridCell.Value), suGridCell.Text, _
                        IntegerValue(suGrid1.SasForm.BatchDataRow, Fields.FiscalYearEndDate.ToString), True, _
                        bbbbb, False)
                    If Not drOtherRates Is Nothing AndAlso drOtherRates.Count > 0 Then
                        ' The first returned row replaces drRates and is completed again. Only
                        ' EmployeeRate and JobTitleKey are re-copied, so the other defaults set
                        ' above keep the first row's values.
                        drRates = drOtherRates.Item(0).Row
                        PayCodeRateDataRow(drRates, intEmployeeKey, suGrid1)
                        'update some additional employee_pay_code fields
                        suGridCell.Row.Cells(Fields.EmployeeRate.ToString).SetValue(drRates.Item(Fields.EmployeeRate.ToString), True)
                        If suGrid1.ColumnExists(Fields.JobTitleKey.ToString) Then
                            suGridCell.Row.Cells(Fields.JobTitleKey.ToString).SetValue(drRates.Item(Fields.JobTitleKey.ToString), True)
                        End If
                    ElseIf BooleanValue(suGrid1.SasForm.BatchDataRow, Fields.ExpensePayroll.ToString) Then
                        suGrid1.ValidationChange(suGridCell, "Employee must have this pay code for expense payroll.", ValidationCodes.MustEnter)
                        Return ValidationCodes.MustEnter
                    End If
                End If
            End If

            ' The rate is computed from the final drRates, but it reads the Net cell before the
            ' block below may reset Net.
            decPayCodeRate = PayCodeRate(suGrid1, suGridCell, drRates)

            If suGrid1.ColumnExists(Fields.Net.ToString) Then
                ' Net can be edited only when the pay code's calculation is 1063. Otherwise it is
                ' locked and forced to False.
                If IntegerValue(drRates.Item(Fields.PayCodeCalculation.ToString)) = 1063 Then
                    suGridCell.Row.Cells(Fields.Net.ToString).Activation = Infragistics.Win.UltraWinGrid.Activation.AllowEdit
                Else
                    suGridCell.Row.Cells(Fields.Net.ToString).Activation = Infragistics.Win.UltraWinGrid.Activation.ActivateOnly
                    suGridCell.Row.Cells(Fields.Net.ToString).SetValue(False, True)
                End If
                ' A nonzero PayCodeRate the user chose to keep wins over the computed rate.
                ' Otherwise the computed rate is written into the cell and marked OK.
                If suGrid1.ValidationCode(suGridCell.Row.Cells(Fields.PayCodeRate.ToString)) = ValidationCodes.MustVarifyKeep AndAlso _
                        DecimalValue(suGridCell.Row.Cells(Fields.PayCodeRate.ToString).Value) <> 0 Then
                    decPayCodeRate = DecimalValue(suGridCell.Row.Cells(Fields.PayCodeRate.ToString).Value)
                Else
                    suGridCell.Row.Cells(Fields.PayCodeRate.ToString).SetValue(decPayCodeRate, True)
                    suGrid1.ValidationChange(suGridCell.Row.Cells(Fields.PayCodeRate.ToString), "", ValidationCodes.MustEnterVerifyOK)
                End If
            End If
            ' A zero rate is a MustVarify warning the user can confirm, not a hard error.
            If decPayCodeRate = 0 Then
                suGrid1.ValidationChange(suGridCell, "There is no pay rate for this pay code.", ValidationCodes.MustVarify)
                Return ValidationCodes.MustVarify
            End If

            Return ValidationCodes.MustEnterVerifyOK
        Catch ex As ProcessCanceledError
            ' Cancellation is rethrown unchanged, while every other exception is logged and
            ' returned as MustEnter.
            Throw
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
            Return ValidationCodes.MustEnter
        End Try
    End Function

    ''' <summary>
    ''' The presence of a TSheetPayCode column marks a row that already holds employee pay-code
    ''' rates. Any other row, such as a plain drop-down row, is refetched by employee, pay code and
    ''' the batch's FiscalYearEnd and replaces the caller's reference.
    ''' </summary>
    Private Sub PayCodeRateDataRow(ByRef drRates As DataRow, ByVal intEmployeeKey As Integer, ByVal suGrid1 As SuGrid)
        If drRates.Table.Columns.IndexOf(Fields.TSheetPayCode.ToString) < 0 Then
            drRates = GetDataRow(Procedures.Select.EmployeePayCodeRates.ToString, _
                New SqlParameter("@EmployeeKey", intEmployeeKey), _
                New SqlParameter("@PayCodeKey", drRates.Item(Fields.PayCodeKey.ToString)), _
                New SqlParameter("@FiscalYearEnd", suGrid1.SasForm.BatchDataRow.Item("FiscalYearEnd")))
        End If
    End Sub

    ''' <summary>
    ''' This overload, chosen when an Integer employee key is passed, takes the pay-code row from
    ''' the cell's drop-down, completes it, and hands it to the DataRow overload. Any failure, such
    ''' as a cell without that drop-down type, returns 0.
    ''' </summary>
    Private Function PayCodeRate(ByVal suGrid1 As SuGrid, ByVal suGridCell As Infragistics.Win.UltraWinGrid.UltraGridCell, ByVal intEmployeeKey As Integer) As Decimal
        Try
            'new pay code - get rate
            Dim drRates As DataRow
            drRates = CType(suGridCell.ValueListResolved, suGridDropDown).SelectedDataRow(suGridCell.Value)
            PayCodeRateDataRow(drRates, intEmployeeKey, suGrid1)
            Return PayCodeRate(suGrid1, suGridCell, drRates)
        Catch ex As Exception
        End Try
        Return 0
    End Function

    ''' <summary>
    ''' The rate is the negated HourlyNet when a Net column exists and is checked. Otherwise it is
    ''' EmployeeRate, falling back to VacationAccrualRate when that is 0. For example, Net checked
    ''' with HourlyNet 15 gives -15, and EmployeeRate 0 with VacationAccrualRate 12.5 gives 12.5.
    ''' </summary>
    Private Function PayCodeRate(ByVal suGrid1 As SuGrid, ByVal suGridCell As Infragistics.Win.UltraWinGrid.UltraGridCell, ByVal drRates As DataRow) As Decimal
        'new pay code - get rate
        PayCodeRate = Nothing
        Try
            'new pay code - get rate
            If suGrid1.ColumnExists(Fields.Net.ToString) AndAlso ToBoolean(suGridCell.Row.Cells(Fields.Net.ToString).Value) Then
                PayCodeRate = -DecimalValue(drRates, Fields.HourlyNet.ToString)
            Else
                PayCodeRate = DecimalValue(drRates, Fields.EmployeeRate.ToString)
                If PayCodeRate = 0 Then
                    PayCodeRate = DecimalValue(drRates, Fields.VacationAccrualRate.ToString)
                End If
            End If
        Catch ex As Exception
        End Try
    End Function

#End Region
#End Region

End Class
