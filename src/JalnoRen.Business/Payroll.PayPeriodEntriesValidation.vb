' Validates one cell of a pay-period entry grid row and carries the consequences into sibling
' cells of the same row. An empty cell either gets a default (today's date, a count of 1, employee
' name from a lookup) or is marked as an error when it is a required key. A filled cell gets its
' column's own checks, and these set three local flags that drive the later shared steps in a
' fixed order: recompute dollars as hours times rate, check dollar entry against the pay code,
' then refresh leave balances. State is shared through the grid: per-cell validation codes,
' per-column Defaulted and Repeat flags, and DoValidate, which is turned off while linked cells
' are written so their validation does not cascade back. Option Compare Text makes every
' column-key and form-name comparison here case-insensitive.
Option Compare Text
#Region "Imports"
Imports System.Math
Imports System.Data
Imports System.Data.SqlClient
Imports JalnoRen.SasControls
Imports JalnoRen.SasInterfaces
Imports EVDEREL
Imports Infragistics.Shared
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports SasBaseClasses
Imports NortaNix.SU
#End Region

Partial Public Class Payroll
   Inherits SasBusiness
#Region " validate PayPeriodEntries "

   ''' <summary>
   ''' Returns False when this call marks an error or when an unexpected exception is logged.
   ''' Otherwise it returns True, even when a warning was recorded.
   ''' </summary>
   Private Function ValidatePayPeriodEntriesGrid(ByVal suGrid1 As SasControls.SuGrid, ByVal suGridCell As Infragistics.Win.UltraWinGrid.UltraGridCell) As Boolean
      Try
         ' Clearing Defaulted marks this column's value as entered rather than supplied. The
         ' employee branch below reads Defaulted(PayCodeKey) to decide whether it may overwrite
         ' the pay code, so a pay code the user has validated is never replaced.
         suGrid1.Defaulted(suGridCell.Column.Key) = False
         ' Proc is the mark finally left on this cell. It stays Blank unless a branch records
         ' something else, and only a Blank Proc triggers the reset at the end of the method.
         Dim Proc As SasControls.ValidationCodes = ValidationCodes.Blank
         If suGridCell.Value Is DBNull.Value Then
            Select Case suGridCell.Column.Key
               Case Fields.EmployeeKey.ToString, Fields.PayCodeKey.ToString
                  suGrid1.ValidationChange(suGridCell, "Invalid data.", ValidationCodes.Error)
                  Return False
               Case Fields.EmployeeFullName.ToString, Fields.EmployeeNameCount.ToString
                  If suGridCell.Row.Cells(Fields.EmployeeKey.ToString).Value Is DBNull.Value Then
                     suGrid1.ValidationChange(suGridCell, "Invalid data.", ValidationCodes.Error)
                     Return False
                  End If
                  ' The row's own Key chooses the source. At 0, EmployeeNameCount becomes 1 and
                  ' EmployeeFullName is read from the Employee record for EmployeeKey. Otherwise
                  ' both come from the PayPeriodEntriesLookupEmployee row for that Key. The column
                  ' key is reused as the result column name.
                  Dim EmployeeNameKey = EVDEREL.EVDERELNumbers.IntegerValue(suGridCell.Row.Cells(Fields.Key.ToString).Value)
                  If EmployeeNameKey = 0 Then ' if emp key is empty
                     If suGridCell.Column.Key = Fields.EmployeeNameCount.ToString Then
                        suGridCell.SetValue(1, True)
                     Else
                        Dim EmployeeRow As DataRow = Me.GetDataRow(Procedures.Select.Employee.ToString, "@Key", suGridCell.Row.Cells(Fields.EmployeeKey.ToString).Value)
                        suGridCell.SetValue(EmployeeRow.Item(suGridCell.Column.Key), True)
                     End If
                  Else
                     Dim NameRow As DataRow = Me.GetDataRow(Procedures.Select.PayPeriodEntriesLookupEmployee.ToString, "@Key", EmployeeNameKey)
                     suGridCell.SetValue(NameRow.Item(suGridCell.Column.Key), True)
                  End If
                  ' If the lookup column holds DBNull, the cell is still empty after the
                  ' assignment, so it is reported as an error.
                  If suGridCell.Value Is DBNull.Value Then      ' didn't get an employee value
                     suGrid1.ValidationChange(suGridCell, "Invalid data.", ValidationCodes.Error)
                     Return False
                  End If
               Case Fields.PayCodeAutoHours.ToString
                  suGridCell.SetValue(1, True)
               Case Fields.EndingDate.ToString
                  suGridCell.SetValue(Date.Today, True)
               Case Fields.PayCodeEventDate.ToString
                  ' The event date defaults to the row's ending date when that holds a date,
                  ' otherwise to today. For example, a blank ending date gives today's date.
                  If EVDEREL.EVDERELDates.IsDate(suGridCell.Row.Cells(Fields.EndingDate.ToString).Value) Then
                     suGridCell.SetValue(suGridCell.Row.Cells(Fields.EndingDate.ToString).Value, True)
                  Else
                     suGridCell.SetValue(Date.Today, True)
                  End If
               Case Fields.AmountHours.ToString, Fields.Rate.ToString, _
                    Fields.AmountDollars.ToString
                  ' When a RetroactiveNewPayCodeKey above 0 is present, a zero dollar amount is
                  ' acceptable, so an existing warning on AmountDollars is cleared to None.
                  ' Without one, AmountDollars gets the zero-amount warning. The same rule is
                  ' applied again for filled cells further down.
                  If EVDEREL.EVDERELNumbers.IntegerValue(suGridCell.Row.Cells(Fields.RetroactiveNewPayCodeKey.ToString).Value) > 0 Then
                     If suGrid1.ValidationCode(suGridCell.Row, Fields.AmountDollars.ToString) = SasControls.ValidationCodes.Warning Then
                        suGrid1.ValidationChange(suGridCell.Row.Cells(Fields.AmountDollars.ToString), "", SasControls.ValidationCodes.None)
                     End If
                  Else
                     suGrid1.ValidationChange(suGridCell.Row.Cells(Fields.AmountDollars.ToString), "Dollar amount is zero.", SasControls.ValidationCodes.Warning)
                  End If
            End Select
         Else
            ' validating an entry
            ' DoValidate relates to a filed being linked to another field.
            ' when one field is validated it can cause the other field to be validated whis is a loop
            ' prevent the loop using a flag.
            Dim ValidForPayPeriodEndDate, ValidAmount, ValidDollarAmount As Boolean
            ' ValidForPayPeriodEndDate leads to the leave-balance refresh at the end. ValidAmount
            ' leads to the pay-code rate and dollar-entry checks. ValidDollarAmount leads to
            ' AmountDollars being recomputed as hours times rate.
            ValidForPayPeriodEndDate = False
            ValidAmount = False
            ValidDollarAmount = False
            Dim EmployeeKey As Integer
            EmployeeKey = EVDEREL.EVDERELNumbers.IntegerValue(suGridCell.Row.Cells(Fields.EmployeeKey.ToString).Value)
            ' The pay code is resolved through the PayCodeKey column's drop-down. Any other
            ' value-list type fails this cast and ends in the general catch, which returns False.
            Dim PayCodeRow As DataRow = CType(suGridCell.Row.Cells(Fields.PayCodeKey.ToString).ValueListResolved, SasControls.suGridDropDown).SelectedDataRow(suGridCell.Row.Cells(Fields.PayCodeKey.ToString).Value)
            ' This reflects a change to the cell being validated, whatever its column, not only
            ' the pay code cell.
            Dim PayCodeChanged As Boolean = suGrid1.CellValueHasChanged(suGridCell)
            If Not PayCodeChanged Then
               ' the pay code is the same as the original pay code.
               ' if good, no need to validate it
               ' if it is blank or a warning no need to resolve it
               If suGridCell.Tag Is Nothing Then   ' it has already been good
                  Return True
               Else
                  ' Any other code, such as Error, falls through, so an unchanged but previously
                  ' rejected cell is examined again.
                  Select Case suGrid1.ValidationCode(suGridCell)
                     Case ValidationCodes.Blank, ValidationCodes.Warning
                        Return True
                  End Select
               End If
            End If
            Select Case suGridCell.Column.Key
               Case Fields.EmployeeKey.ToString
                  ' An employee value that resolves to 0 is marked as an error with no message.
                  If EmployeeKey = 0 Then
                     suGrid1.ValidationChange(suGridCell, "", ValidationCodes.Error)
                     Return False
                  Else
                     ' The last argument is True only when the grid's parent form is
                     ' PayPeriodEntries.
                     If Not EmployeeIsActive(suGrid1, suGridCell.Row, EmployeeKey _
                          , suGrid1.ParentForm.Name = Forms.PayPeriodEntries.ToString) Then
                        suGrid1.ValidationChange(suGridCell, "Inactive employee.", ValidationCodes.Error)
                        Return False
                     End If
                     ' A False DoValidate means this call came from another field's cascade. Only
                     ' the active check runs, and the dependent updates below are skipped.
                     If suGrid1.DoValidate = False Then
                        Return True
                     End If
                     ' moved code in DataEntryResolveEmployeeFields to here
                     ' suGridCell.ValueListResolved can be for EmployeeNumber, EmployeeKey or EmployeeName.
                     ' DataEntryResolveEmployeeFields is only wanted when EmployeeKey changes.
                     ' if you select EmployeeNumber and EmployeeName to calculate EmployeeKey then
                     ' loading EmployeeNumber and EmployeeName from EmployeeKey will loop
                     If TypeOf suGridCell.ValueListResolved Is suGridDropDown Then
                        Dim EmployeeRow As DataRow = CType(suGridCell.ValueListResolved, suGridDropDown).SelectedDataRow(EmployeeKey)
                        If Not EmployeeRow Is Nothing Then
                           ' only allow the originalEmployeeNumber to trigger an update
                           ' the value list is built with an identifier first then a valuemember.  It handles lookups so you can
                           ' select by the value member but the return value is from the displaymember
                           ' if there are more than 2 members there will be more than just EmployeeNumber, EmployeeKey, EmployeeName
                           If suGridCell.Row.Cells.IndexOf("Employee" & Fields.EmployeeNumber.ToString) < 0 Then
                              suGridCell.Row.Cells(Fields.EmployeeNumber.ToString).Value = EmployeeRow.Item(Fields.EmployeeNumber.ToString)
                              suGridCell.Row.Cells(Fields.EmployeeName.ToString).Value = EmployeeRow.Item(Fields.EmployeeName.ToString)
                           Else
                              suGridCell.Row.Cells("Employee" & Fields.EmployeeNumber.ToString).Value = EmployeeRow.Item(Fields.EmployeeNumber.ToString)
                              suGridCell.Row.Cells("Employee" & Fields.EmployeeName.ToString).Value = EmployeeRow.Item(Fields.EmployeeName.ToString)
                           End If
                        End If
                     End If
                     ' Only when the pay code is not already Valid is a default looked up.
                     ' DoValidate is off during the lookup so that setting PayCodeKey does not
                     ' re-enter the employee cascade, and the Finally block restores it even when
                     ' the lookup throws.
                     Dim PayCodeCode As ValidationCodes = suGrid1.ValidationCode(suGridCell.Row, Fields.PayCodeKey.ToString)
                     If PayCodeCode = ValidationCodes.Valid Then
                     Else
                        suGrid1.DoValidate = False
                        Try
                        ' if there is a valid pay code
                        If EmployeeKey > 0 AndAlso (suGridCell.Row.Cells(Fields.PayCodeKey.ToString).Text = "" _
                              Or suGrid1.Defaulted(Fields.PayCodeKey.ToString)) AndAlso Not suGrid1.Repeat(Fields.PayCodeKey.ToString) Then
                           ' look at the paycode from the employees fiscal year end
                           Dim PayPeriodEndDataRow As DataRow = Me.GetDataRow(Procedures.Select.PayPeriodEntriesLookupEmployee.ToString _
                                , New SqlParameter("@EmployeeKey", EmployeeKey) _
                                , New SqlParameter("@FiscalYearEnd", suGrid1.SasForm.BatchDataRow(Fields.FiscalYearEnd.ToString)))
                           If Not PayPeriodEndDataRow Is Nothing Then
                              With PayPeriodEndDataRow
                                 suGridCell.Row.Cells(Fields.PayCodeKey.ToString).SetValue(.Item(Fields.PayCodeKey.ToString), True)
                                 ' Flagging the pay code as defaulted lets a later employee change
                                 ' replace it again.
                                 suGrid1.Defaulted(Fields.PayCodeKey.ToString) = True
                                 ' PayCodeRow is re-resolved because the pay code just changed.
                                 ' Dollars are recomputed only when verification returns Blank and
                                 ' hours are nonzero.
                                 PayCodeRow = CType(suGridCell.Row.Cells(Fields.PayCodeKey.ToString).ValueListResolved, suGridDropDown).SelectedDataRow(suGridCell.Row.Cells(Fields.PayCodeKey.ToString).Value)
                                 ValidDollarAmount = DataEntryVerifyPayCode(PayCodeRow, suGrid1, suGridCell.Row.Cells(Fields.PayCodeKey.ToString) _
                                       , ValidForPayPeriodEndDate, EmployeeKey) = ValidationCodes.Blank _
                                       AndAlso EVDEREL.EVDERELNumbers.DecimalValue(suGridCell.Row.Cells(Fields.AmountHours.ToString).Value) <> 0
                              End With
                           End If
                        End If
                        Finally
                           suGrid1.DoValidate = True
                        End Try
                     End If
                     ValidForPayPeriodEndDate = True
                     suGrid1.DoValidate = True
                  End If
               ' The chart of account is settled entirely by ValidateControlLookup, and the shared
               ' steps below are skipped.
               Case Fields.ChartOfAccountKey.ToString
                  ' chart of accounts may need validation of the fields that defined this chart of account.
                  Return ValidateControlLookup(suGrid1, suGridCell, True)

               Case Fields.AmountHours.ToString
                  ValidForPayPeriodEndDate = True
                  ' An hours change always refreshes leave balances. Dollars are recomputed only
                  ' when the rate is nonzero, for example 8 hours at 25.00 gives 200.00.
                  ValidDollarAmount = EVDEREL.EVDERELNumbers.DecimalValue(suGridCell.Row.Cells(Fields.Rate.ToString).Value) <> 0
                  ' The full pay-code record is fetched with LookUp.PayCode when the drop-down
                  ' row's IndexOf for PayCodeIsCalculated is 0 or below, so that the flag can be
                  ' read next.
                  If PayCodeChanged AndAlso Not PayCodeRow Is Nothing AndAlso PayCodeRow.Table.Columns.IndexOf(Fields.PayCodeIsCalculated.ToString) <= 0 Then
                     PayCodeRow = Me.GetDataRow(Procedures.LookUp.PayCode.ToString, "@Key", PayCodeRow.Item(Fields.PayCodeKey.ToString))
                  End If
                  ' if the paycode number has changed and it is a calculated paycode
                  ' load the employees rate into the dollar amount
                  ' if the employee is being paid minimum wage there will be a problem validating the pay
                  If PayCodeChanged _
                        AndAlso EVDEREL.EVDERELNumbers.DecimalValue(suGridCell.Value) <> 0 _
                        AndAlso EVDEREL.EVDERELMisc.BooleanValue(PayCodeRow, Fields.PayCodeIsCalculated.ToString) Then
                     ' For a calculated pay code, the changed nonzero hours value is copied into
                     ' PayCodeCalculatedRate.
                     suGridCell.Row.Cells(Fields.PayCodeCalculatedRate.ToString).Value = suGridCell.Value
                  End If
               Case Fields.AmountDollars.ToString
                  ' A unit (absence) row with positive dollars gets a warning. Setting Proc to
                  ' Warning keeps the final step from clearing it.
                  If EVDEREL.EVDERELMisc.ToBoolean(suGridCell.Row.Cells(Fields.IsUnits.ToString).Value) Then
                     If EVDEREL.EVDERELNumbers.DecimalValue(suGridCell.Value) > 0 Then
                        suGrid1.ValidationChange(suGridCell.Row.Cells(Fields.AmountDollars.ToString) _
                                                 , "Absences entries should have negative dollar amounts.", ValidationCodes.Warning)
                        Proc = ValidationCodes.Warning
                     End If
                  End If
                  ' The rate is derived back from dollars divided by hours when both hours and
                  ' rate are nonzero, unless the rate and this cell are both already Valid. The
                  ' nonzero-hours test guards the division. For example, 100.00 over 3 hours gives
                  ' 33.33, and the rate's mark is then reset to Blank.
                  If EVDEREL.EVDERELNumbers.DecimalValue(suGridCell.Row.Cells(Fields.AmountHours.ToString).Value) <> 0 _
                        And EVDEREL.EVDERELNumbers.DecimalValue(suGridCell.Row.Cells(Fields.Rate.ToString).Value) <> 0 _
                        And Not (suGrid1.ValidationCode(suGridCell.Row, Fields.Rate.ToString) = ValidationCodes.Valid _
                                 And suGrid1.ValidationCode(suGridCell) = ValidationCodes.Valid) Then
                     suGridCell.Row.Cells(Fields.Rate.ToString).SetValue(System.Math.Round(EVDEREL.EVDERELNumbers.DecimalValue(suGridCell.Row.Cells(Fields.AmountDollars.ToString).Value) _
                                                                         / EVDEREL.EVDERELNumbers.DecimalValue(suGridCell.Row.Cells(Fields.AmountHours.ToString).Value), 2, MidpointRounding.AwayFromZero), True)
                     suGrid1.ValidationChange(suGridCell.Row.Cells(Fields.Rate.ToString), "", SasControls.ValidationCodes.Blank)
                  End If
                  ' Entered dollars always go through the pay-code dollar-entry checks.
                  ValidAmount = True
               Case Fields.PayCodeKey.ToString
                  Proc = DataEntryVerifyPayCode(PayCodeRow, suGrid1, suGridCell, ValidForPayPeriodEndDate, EmployeeKey)
                  ' An Error from pay-code verification ends validation at once. Any other result
                  ' continues.
                  If Proc = ValidationCodes.Error Then
                     Return False
                  End If

                  ' IsUnits is editable only when RetroactiveEventKey equals 1063, and is locked
                  ' to activate-only otherwise. On a PayPeriodDirect grid with a Valid pay code,
                  ' IsUnits is also set True.
                  If EVDEREL.EVDERELNumbers.IntegerValue(suGridCell.Row.Cells(Fields.RetroactiveEventKey.ToString).Value) = 1063 Then
                     suGridCell.Row.Cells(Fields.IsUnits.ToString).Activation = Activation.AllowEdit
                     If suGrid1.ValidationCode(suGridCell.Row, Fields.PayCodeKey.ToString) = ValidationCodes.Valid Then
                        If suGrid1.OwnerName = Forms.PayPeriodDirect.ToString Then
                           ' load the units from the staging record
                           suGridCell.Row.Cells(Fields.IsUnits.ToString).Value = True
                        End If
                     End If
                  Else
                     suGridCell.Row.Cells(Fields.IsUnits.ToString).Activation = Activation.ActivateOnly
                  End If
                  ' A Blank verification result leads to a dollar recompute when hours are
                  ' nonzero. Any other non-error result goes straight to the dollar-entry checks.
                  If Proc = ValidationCodes.Blank Then
                     ValidDollarAmount = EVDEREL.EVDERELNumbers.DecimalValue(suGridCell.Row.Cells(Fields.AmountHours.ToString).Value) <> 0
                  Else
                     ValidAmount = True
                  End If
               Case Fields.Rate.ToString
                  ValidDollarAmount = EVDEREL.EVDERELNumbers.DecimalValue(suGridCell.Row.Cells(Fields.AmountHours.ToString).Value) <> 0
               Case Fields.IsUnits.ToString
                  ' When IsUnits differs from its original value, the pay code's rate is reloaded
                  ' if it is nonzero and differs from the current rate, and dollars are then
                  ' recomputed from it.
                  If EVDEREL.EVDERELMisc.ToBoolean(suGridCell.Value) <> EVDEREL.EVDERELMisc.ToBoolean(suGridCell.OriginalValue) Then

                     Dim PayCodeRateValue As Decimal = PayCodeRate(suGrid1, suGridCell.Row.Cells(Fields.PayCodeKey.ToString), EmployeeKey)
                     If PayCodeRateValue <> 0 AndAlso PayCodeRateValue _
                           <> EVDEREL.EVDERELNumbers.DecimalValue(suGridCell.Row.Cells(Fields.Rate.ToString).Value) Then
                        suGridCell.Row.Cells(Fields.Rate.ToString).SetValue(PayCodeRateValue, True)
                        ValidDollarAmount = True
                     End If
                  End If
                  If EVDEREL.EVDERELMisc.ToBoolean(suGridCell.Value) Then
                     ' amount should be negatve
                     If EVDEREL.EVDERELNumbers.DecimalValue(suGridCell.Row.Cells(Fields.AmountDollars.ToString).Value) > 0 Then
                        ' A Valid positive amount is negated in place, for example 120.00 becomes
                        ' -120.00. Otherwise a warning is added, unless a recompute is pending,
                        ' since the recompute issues its own sign warning.
                        If suGrid1.ValidationCode(suGridCell.Row, Fields.AmountDollars.ToString) = ValidationCodes.Valid Then
                           suGridCell.Row.Cells(Fields.AmountDollars.ToString).SetValue(-EVDEREL.EVDERELNumbers.DecimalValue(suGridCell.Row.Cells(Fields.AmountDollars.ToString).Value), True)
                        Else
                           If Not ValidDollarAmount Then
                              suGrid1.ValidationChange(suGridCell.Row.Cells(Fields.AmountDollars.ToString) _
                                                       , "Absences entries should have negative dollar amounts.", ValidationCodes.Warning)
                           End If
                        End If
                     End If
                  End If

               Case Fields.EndingDate.ToString
                  ' An ending-date change refreshes leave balances only when hours and
                  ' RetroactiveNewPayCodeKey are both nonzero.
                  If EVDEREL.EVDERELNumbers.DecimalValue(suGridCell.Row.Cells(Fields.AmountHours.ToString).Value) <> 0 _
                        AndAlso EVDEREL.EVDERELNumbers.IntegerValue(suGridCell.Row.Cells(Fields.RetroactiveNewPayCodeKey.ToString).Value) <> 0 Then
                     ValidForPayPeriodEndDate = True
                  End If
                  ' Any DateCompare result other than 1 is accepted. A result of 1 puts an error
                  ' on the event date. When the event date holds a date and DateDiff in days
                  ' exceeds 60, it gets a warning instead.
                  If EVDEREL.EVDERELDates.DateCompare(suGridCell.Value, suGridCell.Row.Cells(Fields.PayCodeEventDate.ToString).Value) <> 1 Then
                     suGrid1.ValidationChange(suGridCell, "", ValidationCodes.Blank)
                     If Not EVDEREL.EVDERELDates.IsDate(suGridCell.Row.Cells(Fields.PayCodeEventDate.ToString).Value) Then
                     Else
                        suGrid1.ValidationChange(suGridCell.Row.Cells(Fields.PayCodeEventDate.ToString), "", ValidationCodes.Blank)
                        If EVDEREL.EVDERELDates.DateDiff(DateInterval.Day, suGridCell.Row.Cells(Fields.EndingDate.ToString).Value _
                                                 , suGridCell.Row.Cells(Fields.PayCodeEventDate.ToString).Value, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) > 60 Then
                           suGrid1.ValidationChange(suGridCell.Row.Cells(Fields.PayCodeEventDate.ToString), "warning", ValidationCodes.Warning)
                        End If
                     End If
                  Else
                     suGrid1.ValidationChange(suGridCell.Row.Cells(Fields.PayCodeEventDate.ToString), "Invalid data.", ValidationCodes.Error)
                     Return False
                  End If
               Case Fields.PayCodeEventDate.ToString
                  ' This is the same pairing check made from the event-date side, but here the
                  ' error lands on this cell, and the 60-day warning is checked without an IsDate
                  ' test.
                  If EVDEREL.EVDERELDates.DateCompare(suGridCell.Row.Cells(Fields.EndingDate.ToString).Value, suGridCell.Value, False) <> 1 Then
                     suGrid1.ValidationChange(suGridCell, "", ValidationCodes.Blank)
                     If EVDEREL.EVDERELDates.DateDiff(DateInterval.Day, suGridCell.Row.Cells(Fields.EndingDate.ToString).Value _
                           , suGridCell.Row.Cells(Fields.PayCodeEventDate.ToString).Value, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) > 60 Then
                        suGrid1.ValidationChange(suGridCell.Row.Cells(Fields.PayCodeEventDate.ToString), "warning", ValidationCodes.Warning)
                     End If
                  Else
                     suGrid1.ValidationChange(suGridCell, "Invalid data.", ValidationCodes.Error)
                     Return False
                  End If
            End Select
            ' A recompute happens only when AmountDollars is not already Valid. Rounding is to 2
            ' places away from zero, so 7.5 × 20.125 = 150.9375 gives 150.94.
            If ValidDollarAmount = True And suGrid1.ValidationCode(suGridCell.Row, Fields.AmountDollars.ToString) <> ValidationCodes.Valid Then
               Dim AmountDollars As Decimal = System.Math.Round(EVDEREL.EVDERELNumbers.DecimalValue(suGridCell.Row.Cells(Fields.AmountHours.ToString).Value) _
                                                           * EVDEREL.EVDERELNumbers.DecimalValue(suGridCell.Row.Cells(Fields.Rate.ToString).Value), 2, MidpointRounding.AwayFromZero)
               ' Results above 99,999,999,999,999 are zeroed and marked with an error, and
               ' ValidAmount stays False.
               If AmountDollars > 99999999999999D Then
                  ' the value is too large so it is set to zero
                  suGridCell.Row.Cells(Fields.AmountDollars.ToString).SetValue(0, True)
                  suGrid1.ValidationChange(suGridCell.Row.Cells(Fields.AmountDollars.ToString), "Calculated value is too large.", ValidationCodes.Error)
               Else
                  suGridCell.Row.Cells(Fields.AmountDollars.ToString).SetValue(AmountDollars, True)
                  ' Among the sign and zero checks, a positive unit amount wins over the
                  ' zero-amount check. Zero with no RetroactiveNewPayCodeKey warns, and anything
                  ' else resets to Blank.
                  If EVDEREL.EVDERELMisc.ToBoolean(suGridCell.Row.Cells(Fields.IsUnits.ToString).Value) AndAlso AmountDollars > 0 Then
                     suGrid1.ValidationChange(suGridCell.Row.Cells(Fields.AmountDollars.ToString), "Absences entries should have negative dollar amounts.", ValidationCodes.Warning)
                  ElseIf AmountDollars = 0 And EVDEREL.EVDERELNumbers.IntegerValue(suGridCell.Row.Cells(Fields.RetroactiveNewPayCodeKey.ToString).Value) = 0 Then
                     suGrid1.ValidationChange(suGridCell.Row.Cells(Fields.AmountDollars.ToString), "Dollar amount is zero.", ValidationCodes.Warning)
                  Else
                     suGrid1.ValidationChange(suGridCell.Row.Cells(Fields.AmountDollars.ToString), "", SasControls.ValidationCodes.Blank)
                  End If
                  ValidAmount = True
               End If
            Else
               ' Without a recompute, the zero-dollar rule is applied only when validating an
               ' amount-related column or the pay code.
               If EVDEREL.EVDERELNumbers.DecimalValue(suGridCell.Row.Cells(Fields.AmountDollars.ToString).Value) = 0 Then
                  Select Case suGridCell.Column.Key
                     Case Fields.AmountHours.ToString, Fields.Rate.ToString, Fields.PayCodeKey.ToString _
                        , Fields.AmountDollars.ToString
                        If EVDEREL.EVDERELNumbers.IntegerValue(suGridCell.Row.Cells(Fields.RetroactiveNewPayCodeKey.ToString).Value) > 0 Then
                           If suGrid1.ValidationCode(suGridCell.Row, Fields.AmountDollars.ToString) = ValidationCodes.Warning Then
                              suGrid1.ValidationChange(suGridCell.Row.Cells(Fields.AmountDollars.ToString), "", ValidationCodes.None)
                           End If
                        Else
                           suGrid1.ValidationChange(suGridCell.Row.Cells(Fields.AmountDollars.ToString), "Dollar amount is zero.", ValidationCodes.Warning)
                           If suGridCell.Column.Key = Fields.AmountDollars.ToString Then
                              Proc = ValidationCodes.Warning
                           End If
                        End If
                  End Select
               End If
            End If
            ' The pay-code checks run only when a pay code row was resolved. Nonzero dollars on a
            ' pay code without PayCodeAllowDollarEntry are then examined, and a row whose
            ' PayCodeSickLeaveRate column exists and holds a value is cleared instead.
            If ValidAmount = True And Not PayCodeRow Is Nothing Then
               PayCodeRateDataRow(PayCodeRow, EmployeeKey, suGrid1)
               If EVDEREL.EVDERELNumbers.DecimalValue(suGridCell.Row.Cells(Fields.AmountDollars.ToString).Value) <> 0 _
                     AndAlso Not EVDEREL.EVDERELMisc.BooleanValue(PayCodeRow, Fields.PayCodeAllowDollarEntry.ToString) Then
                  If suGrid1.ColumnIndex(Fields.PayCodeSickLeaveRate.ToString) >= 0 AndAlso Not suGridCell.Row.Cells(Fields.PayCodeSickLeaveRate.ToString).Value Is DBNull.Value Then
                     ' don't display the error if it is sick leave.
                     If suGrid1.ValidationCode(suGridCell.Row, Fields.AmountDollars.ToString) <> ValidationCodes.Valid Then
                        suGrid1.ValidationChange(suGridCell.Row.Cells(Fields.AmountDollars.ToString), "", ValidationCodes.Blank)
                     End If
                  Else
                     ' The dollar-entry error is raised when any of these holds:
                     ' EmployeeOutOfAgency is empty, the original dollars were 0, the pay code
                     ' differs from its original, or dollars are already in Error. A row whose
                     ' original nonzero dollars and pay code are unchanged, with
                     ' EmployeeOutOfAgency set, keeps its amount.
                     If suGridCell.Row.Cells(Fields.EmployeeOutOfAgency.ToString).Value Is DBNull.Value _
                           OrElse EVDEREL.EVDERELNumbers.DecimalValue(suGridCell.Row.Cells(Fields.AmountDollars.ToString).OriginalValue) = 0 _
                           OrElse EVDEREL.EVDERELNumbers.IntegerValue(suGridCell.Row.Cells(Fields.PayCodeKey.ToString).OriginalValue) <> EVDEREL.EVDERELNumbers.IntegerValue(suGridCell.Row.Cells(Fields.PayCodeKey.ToString).Value) _
                           OrElse suGrid1.ValidationCode(suGridCell.Row.Cells(Fields.AmountDollars.ToString)) = ValidationCodes.Error Then
                        suGrid1.ValidationChange(suGridCell.Row.Cells(Fields.AmountDollars.ToString) _
                                                 , "Dollar entry is not allowed without Chart of Account entries for this pay code.", ValidationCodes.Error)
                        Return False
                     End If
                     If suGrid1.ValidationCode(suGridCell.Row, Fields.AmountDollars.ToString) <> ValidationCodes.Valid Then
                        suGrid1.ValidationChange(suGridCell.Row.Cells(Fields.AmountDollars.ToString), "", ValidationCodes.Blank)
                     End If
                  End If
               ElseIf suGridCell.Column.Key <> Fields.AmountDollars.ToString _
                     And Not suGrid1.ValidationCode(suGridCell.Row, Fields.AmountDollars.ToString) = ValidationCodes.Valid Then
                  suGrid1.ValidationChange(suGridCell.Row.Cells(Fields.AmountDollars.ToString), "", ValidationCodes.Blank)
               End If
            End If
            ' Leave balances are refreshed only when flagged and either this cell is not yet Valid
            ' or it is the hours column. Only for hours does the result become this cell's mark.
            If ValidForPayPeriodEndDate And (suGrid1.ValidationCode(suGridCell) <> ValidationCodes.Valid _
                  OrElse suGridCell.Column.Key = Fields.AmountHours.ToString) Then
               Dim ValidationCode As ValidationCodes = PayPeriodEntriesLeaveBalances(suGrid1, suGridCell.Row)
               If suGridCell.Column.Key = Fields.AmountHours.ToString Then
                  Proc = ValidationCode
               End If
            End If
         End If
         ' A non-Blank Proc leaves the mark recorded earlier in place, and an already Valid cell
         ' is left untouched.
         If Proc = ValidationCodes.Blank And suGrid1.ValidationCode(suGridCell) <> ValidationCodes.Valid Then
            suGrid1.ValidationChange(suGridCell, "", ValidationCodes.Blank)
         End If

      Catch ECA As NortaNix.ProcessCanceledError

         ' Cancellation is rethrown so the caller sees it, whereas any other exception is logged
         ' under this method's name and reported as a failure.
         Throw

      Catch Ex As Exception
         LogSystemException(Ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
         Return False
      End Try
      Return True
   End Function

#End Region

End Class
