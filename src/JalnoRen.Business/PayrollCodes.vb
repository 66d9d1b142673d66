' Validates one edited cell of the employee deduction import grid against the other cells in its
' row, and marks each affected cell valid, invalid or informational through
' suGrid1.ValidationChange. The function runs a fixed series of Select Case blocks keyed on the
' edited column, so each rule runs only for the columns that feed it. Later blocks read values
' that earlier ones may have written, such as the forced rate type, the looked-up ekey and the
' rerouted column name. Database lookups find an existing employee deduction and its stored
' frequency rows so the user can be warned about updates and rate-type changes. Option Compare
' Text makes every string comparison here case-insensitive, including the column-key matches and
' the non-empty text check.
Option Compare Text

Imports JalnoRen.SasControls.SasGridUtilities
Imports JalnoRen.Reports.Payroll
Imports JalnoRen.SasControls
Imports Infragistics.Win.UltraWinGrid
Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports CookComputing.XmlRpc
Imports NortaNix
Imports EVDEREL
Partial Public Class Payroll
    Inherits SasBusiness


#Region " Employee Deduction Import "

    ''' <summary>
    ''' Returns True only when no rule marked a cell invalid. A missing employee or deduction key
    ''' ends validation at once, and any exception also returns False.
    ''' </summary>
    Private Function ValidateEmployeeDeductionImportGrid(ByVal suGrid1 As suGrid, ByVal suGridCell As UltraGridCell) As Boolean
        Try
            Dim ColumnName As String = suGridCell.Column.Key
            Dim IsValid As Boolean = True
            ' Both key checks run before returning, so when both cells are empty both are flagged
            ' in a single pass. Every later block assumes both keys are present.
            If suGridCell.Row.Cells(SU.Fields.EmployeeKey.ToString).Value Is DBNull.Value Then
                suGrid1.ValidationChange(suGridCell.Row.Cells(SU.Fields.EmployeeKey.ToString), "Invalid data.", ValidationCodes.GridValueInvalid)
                IsValid = False
            End If
            If suGridCell.Row.Cells(SU.Fields.DeductionKey.ToString).Value Is DBNull.Value Then
                suGrid1.ValidationChange(suGridCell.Row.Cells(SU.Fields.DeductionKey.ToString), "Invalid data.", ValidationCodes.GridValueInvalid)
                IsValid = False
            End If
            If Not IsValid Then Return False


            Select Case suGridCell.Column.Key
                Case SU.Fields.EmployeeKey.ToString, SU.Fields.DeductionKey.ToString
                    If ColumnName = SU.Fields.EmployeeKey.ToString Then
                        ' A non-null employee key that converts to zero is also rejected, and the
                        ' edited cell gets an empty message.
                        If EVDERELNumbers.IntegerValue(suGridCell.Row.Cells(SU.Fields.EmployeeKey.ToString).Value) = 0 Then
                            suGrid1.ValidationChange(suGridCell, "", ValidationCodes.GridValueInvalid)
                            Return False
                        End If
                        If Not EmployeeIsActive(suGrid1, suGridCell.Row, EVDERELNumbers.IntegerValue(suGridCell.Row.Cells(SU.Fields.EmployeeKey.ToString).Value), True) Then
                            suGrid1.ValidationChange(suGridCell, "Inactive employee.", ValidationCodes.GridValueInvalid)
                            Return False
                        End If
                    End If

                    ' When grid validation is switched off, editing a key column returns True
                    ' here. That skips the rate-type refresh, the existing-deduction lookup and
                    ' every later rule. Edits to other columns are not affected by this exit.
                    If Not suGrid1.DoValidate Then
                        Return True
                    End If

                    ' Changing the deduction can change which rate types are offered. The rate
                    ' type shown is matched again by its display text against the new deduction's
                    ' dropdown, and the key is rewritten from that match.
                    If ColumnName = SU.Fields.DeductionKey.ToString Then
                        'update the deduction rate type key if the deduction rate type changed(because of deactivate)
                        With suGridCell.Row
                            Dim DedRateTypeText As String = .Cells(SU.fields.RateType.ToString()).Text
                            Dim DeductionText As String = .Cells(SU.fields.DeductionKey.ToString()).Text
                            ' Under Option Compare Text this is simply a non-empty test on the
                            ' deduction's display text.
                            If DeductionText > "" Then
                                Dim ddRateDT As DataView = DeductionRateDropDown(suGrid1, _
                                                                                 suGridCell.Row)
                                If (DedRateTypeText <> "") And (Not ddRateDT Is Nothing) Then
                                    Dim dvRateType As New DataView(ddRateDT.Table)
                                    ' For example, if the RateType cell shows a given text, the
                                    ' filter keeps rows whose DedRateTypeText equals that literal.
                                    ' The first match's RateType key is written back. With no
                                    ' match the cell is cleared, so a rate type absent from the
                                    ' new list cannot linger.
                                    dvRateType.RowFilter = SU.Fields.DedRateTypeText.ToString() & " = " & EVDERELData.SQLExpression(DedRateTypeText, "Text")
                                    If dvRateType.Count > 0 Then
                                        suGrid1.CellSetValue(.Cells(SU.fields.RateType.ToString()), dvRateType.Item(0).Item(SU.fields.RateType.ToString()))
                                    Else
                                        suGrid1.CellSetValue(.Cells(SU.fields.RateType.ToString()), DBNull.Value)
                                    End If
                                End If
                            End If
                        End With
                    End If

                    ' Looks up an employee deduction that already exists for this employee and
                    ' deduction pair. When one is found, its ekey is stored in the row and an
                    ' informational note says the import will update it. When none is found, a
                    ' stale ekey left over from an earlier key combination is cleared, and only
                    ' then is the deduction cell reset to valid.
                    Dim drExisting As DataRow = GetDataRow(SU.Procedures.LookUp.EDeduction.ToString, _
                      New SqlParameter("@EmployeeKey", suGridCell.Row.Cells(SU.Fields.EmployeeKey.ToString).Value), _
                      New SqlParameter("@DeductionKey", suGridCell.Row.Cells(SU.Fields.DeductionKey.ToString).Value))

                    If drExisting Is Nothing Then
                        If Not suGridCell.Row.Cells(SU.Fields.ekey.ToString).Value Is DBNull.Value Then
                            suGrid1.CellSetValue(suGridCell.Row.Cells(SU.Fields.ekey.ToString), DBNull.Value)
                            suGrid1.ValidationChange(suGridCell.Row.Cells(SU.Fields.DeductionKey.ToString), "", ValidationCodes.GridValueValid)
                        End If
                    Else
                        suGrid1.CellSetValue(suGridCell.Row.Cells(SU.Fields.ekey.ToString), drExisting.Item(SU.Fields.ekey.ToString))
                        suGrid1.ValidationChange(suGridCell.Row.Cells(SU.Fields.DeductionKey.ToString), "This deduction already exists and will be updated.", ValidationCodes.GridInformation)
                    End If
            End Select

            ' Reads the deduction's frequency from the row selected in the DeductionKey dropdown.
            ' The installment and rate-day rules below both depend on it. If the cell's value list
            ' is not an suGridDropDown, the cast throws and the Catch returns False.
            Dim DeductionDeductFrequency As Integer = EVDERELNumbers.IntegerValue(CType(suGridCell.Row.Cells(SU.Fields.DeductionKey.ToString).ValueListResolved, suGridDropDown).SelectedDataRow(suGridCell.Row.Cells(SU.Fields.DeductionKey.ToString).Value), SU.Fields.ded_deductfreq.ToString)

            ' Later rules treat an ekey above zero as meaning an existing deduction was found by
            ' the lookup above.
            Dim ekey As Integer = EVDERELNumbers.IntegerValue(suGridCell.Row.Cells(SU.Fields.ekey.ToString).Value)

            Select Case ColumnName
                Case SU.Fields.DeductionKey.ToString, SU.Fields.inst_totalamount.ToString, SU.Fields.inst_numberofpayments.ToString, SU.Fields.inst_paymentamount.ToString, SU.Fields.inst_startdate.ToString, SU.Fields.inst_amountpaid.ToString, SU.Fields.inst_balance.ToString
                    Dim zSU() As String
                    zSU = New String() {SU.Fields.inst_totalamount.ToString, SU.Fields.inst_numberofpayments.ToString, SU.Fields.inst_paymentamount.ToString, SU.Fields.inst_startdate.ToString, SU.Fields.inst_amountpaid.ToString, SU.Fields.inst_balance.ToString}
                    ' Installment fields may hold values only for installment deductions, and for
                    ' them nothing is required. For example, a non-installment deduction with
                    ' inst_totalamount set to 500 marks that cell invalid and clears IsValid. The
                    ' same row under an installment deduction marks all six cells valid.
                    For Each Fieldname As String In zSU
                        If DeductionDeductFrequency = SU.LookUpInt.DeductionFrequencyTypes.Installment OrElse suGridCell.Row.Cells(Fieldname).Value Is DBNull.Value Then
                            suGrid1.ValidationChange(suGridCell.Row.Cells(Fieldname), "", ValidationCodes.GridValueValid)
                        Else
                            suGrid1.ValidationChange(suGridCell.Row.Cells(Fieldname), "Invalid Data", ValidationCodes.GridValueInvalid)
                            IsValid = False
                        End If
                    Next
            End Select

            Dim DaySked As Integer = EVDERELNumbers.IntegerValue(suGridCell.Row.Cells(SU.Fields.dedrateday.ToString).Value)

            Select Case ColumnName
                Case SU.Fields.DeductionKey.ToString, SU.Fields.dedrateday.ToString
                    Select Case DeductionDeductFrequency
                        ' A FromList deduction forces the rate type to Percent and makes the cell
                        ' activate-only so it cannot be edited. The other branches set AllowEdit
                        ' again, because an earlier deduction choice may have locked the cell.
                        Case SU.LookUpInt.DeductionFrequencyTypes.FromList
                            suGridCell.Row.Cells(SU.Fields.dercde_ratetype.ToString).Value = SU.LookUpValues.RateTypes.Percent
                            suGridCell.Row.Cells(SU.Fields.dercde_ratetype.ToString).Activation = Activation.ActivateOnly
                        Case SU.LookUpInt.DeductionFrequencyTypes.Scheduled, SU.LookUpInt.DeductionFrequencyTypes.Miscellaneous
                            Select Case DaySked
                                ' For scheduled and miscellaneous deductions, the DaySheduled and
                                ' ScheduledRates share values are rejected and the function
                                ' returns at once, skipping every remaining rule. DaySchedule is
                                ' accepted, and any other value leaves the cell's state as it was.
                                Case SU.LookUpValues.DeductionShares.DaySheduled, SU.LookUpValues.DeductionShares.ScheduledRates
                                    suGrid1.ValidationChange(suGridCell.Row.Cells(SU.Fields.dedrateday.ToString), "Invalid Data", ValidationCodes.GridValueInvalid)
                                    Return False
                                Case SU.LookUpValues.DeductionShares.DaySchedule
                                    suGrid1.ValidationChange(suGridCell.Row.Cells(SU.Fields.dedrateday.ToString), "", ValidationCodes.GridValueValid)
                            End Select
                            suGridCell.Row.Cells(SU.Fields.dercde_ratetype.ToString).Activation = Activation.AllowEdit
                        Case Else
                            suGridCell.Row.Cells(SU.Fields.dercde_ratetype.ToString).Activation = Activation.AllowEdit
                    End Select

            End Select

            ' These are read after the possible Percent override above, so a FromList deduction is
            ' seen here with that rate type.
            Dim RatesNeeded As Boolean = EVDERELMisc.ToBoolean(suGridCell.Row.Cells(SU.Fields.ShowScheduledRatesTable.ToString).Value)
            Dim RateTypeSelected As Integer = EVDERELNumbers.IntegerValue(suGridCell.Row.Cells(SU.Fields.dercde_ratetype.ToString).Value)

            Dim CheckDerCoRateType As Boolean = False

            Select Case ColumnName
                Case SU.Fields.dedrateday.ToString, SU.Fields.ShowScheduledRatesTable.ToString, SU.Fields.dercde_ratetype.ToString, SU.Fields.erate_number.ToString, SU.Fields.erate_period.ToString, SU.Fields.dercde_customsql.ToString, SU.Fields.dercde_ratescheduletable.ToString, SU.Fields.etotalhours.ToString, SU.Fields.dercde_annualize.ToString, SU.Fields.dercde_prorate.ToString, SU.Fields.erate_effectivedate.ToString, SU.Fields.erate_amount.ToString, SU.Fields.RateType.ToString

                    ' Rate data counts as entered if any rate value cell is non-null, or failing
                    ' that if any of the custom SQL, annualize or prorate flags is true.
                    Dim RateDataEntered As Boolean = False
                    Dim zSU() As String
                    zSU = New String() {SU.Fields.erate_number.ToString, SU.Fields.erate_period.ToString, SU.Fields.dercde_ratescheduletable.ToString, SU.Fields.etotalhours.ToString, SU.Fields.erate_effectivedate.ToString, SU.Fields.erate_amount.ToString, SU.Fields.RateType.ToString}
                    For Each Fieldname As String In zSU
                        If Not suGridCell.Row.Cells(Fieldname).Value Is DBNull.Value Then
                            RateDataEntered = True
                            Exit For
                        End If
                    Next

                    If Not RateDataEntered Then
                        zSU = New String() {SU.Fields.dercde_customsql.ToString, SU.Fields.dercde_annualize.ToString(), SU.Fields.dercde_prorate.ToString}
                        For Each Fieldname As String In zSU
                            If EVDERELMisc.ToBoolean(suGridCell.Row.Cells(Fieldname).Value) Then
                                RateDataEntered = True
                                Exit For
                            End If
                        Next
                    End If

                    ' Three rules are enforced here: rate data, scheduled rates or a rate type all
                    ' require a rate day; rate data or a rate type requires the scheduled-rates
                    ' flag; and rate data requires a rate type. For example, erate_amount set to
                    ' 10 with rate day 0, the flag unchecked and no rate type marks all three
                    ' cells invalid.
                    If (RateDataEntered Or RatesNeeded Or RateTypeSelected > 0) And DaySked = 0 Then
                        suGrid1.ValidationChange(suGridCell.Row.Cells(SU.Fields.dedrateday.ToString), "Invalid Data", ValidationCodes.GridValueInvalid)
                        IsValid = False
                    Else
                        suGrid1.ValidationChange(suGridCell.Row.Cells(SU.Fields.dedrateday.ToString), "", ValidationCodes.GridValueValid)
                    End If

                    If (RateDataEntered Or RateTypeSelected > 0) And (Not RatesNeeded) Then
                        suGrid1.ValidationChange(suGridCell.Row.Cells(SU.Fields.ShowScheduledRatesTable.ToString), "Invalid Data", ValidationCodes.GridValueInvalid)
                        IsValid = False
                    Else
                        suGrid1.ValidationChange(suGridCell.Row.Cells(SU.Fields.ShowScheduledRatesTable.ToString), "", ValidationCodes.GridValueValid)
                    End If

                    If RateDataEntered And RateTypeSelected = 0 Then
                        suGrid1.ValidationChange(suGridCell.Row.Cells(SU.Fields.dercde_ratetype.ToString), "Invalid Data", ValidationCodes.GridValueInvalid)
                        IsValid = False
                    ElseIf suGrid1.ValidationCode(suGridCell.Row.Cells(SU.Fields.dercde_ratetype.ToString)) = ValidationCodes.GridValueInvalid Then
                        If ekey > 0 Then
                            CheckDerCoRateType = True
                        End If
                        suGrid1.ValidationChange(suGridCell.Row.Cells(SU.Fields.dercde_ratetype.ToString), "", ValidationCodes.GridValueValid)
                    End If
            End Select

            Select Case ColumnName
                Case SU.Fields.dercde_customsql.ToString, SU.Fields.dercde_ratescheduletable.ToString
                    ' The rate schedule table must be filled exactly when custom SQL is on. For
                    ' example, custom SQL on with no table marks the table invalid, and so does
                    ' custom SQL off with a table filled in.
                    If (Not EVDERELMisc.ToBoolean(suGridCell.Row.Cells(SU.Fields.dercde_customsql.ToString).Value) AndAlso suGridCell.Row.Cells(SU.Fields.dercde_ratescheduletable.ToString).Value Is DBNull.Value) _
                        OrElse (EVDERELMisc.ToBoolean(suGridCell.Row.Cells(SU.Fields.dercde_customsql.ToString).Value) AndAlso Not suGridCell.Row.Cells(SU.Fields.dercde_ratescheduletable.ToString).Value Is DBNull.Value) Then
                        suGrid1.ValidationChange(suGridCell.Row.Cells(SU.Fields.dercde_ratescheduletable.ToString), "", ValidationCodes.GridValueValid)
                    Else
                        suGrid1.ValidationChange(suGridCell.Row.Cells(SU.Fields.dercde_ratescheduletable.ToString), "Invalid Data", ValidationCodes.GridValueInvalid)
                        IsValid = False
                    End If
            End Select

            Select Case ColumnName
                Case SU.Fields.dercde_ratetype.ToString, SU.Fields.DeductionKey.ToString, SU.Fields.erate_effectivedate.ToString, SU.Fields.erate_amount.ToString, SU.Fields.RateType.ToString
                    ' If the effective date, amount and schedule rate type are all empty, the row
                    ' has no rate and all three cells are valid. Otherwise an effective date is
                    ' required.
                    If suGridCell.Row.Cells(SU.Fields.erate_effectivedate.ToString).Value Is DBNull.Value AndAlso suGridCell.Row.Cells(SU.Fields.erate_amount.ToString).Value Is DBNull.Value AndAlso suGridCell.Row.Cells(SU.Fields.RateType.ToString).Value Is DBNull.Value Then
                        suGrid1.ValidationChange(suGridCell.Row.Cells(SU.Fields.erate_effectivedate.ToString), "", ValidationCodes.GridValueValid)
                        suGrid1.ValidationChange(suGridCell.Row.Cells(SU.Fields.erate_amount.ToString), "", ValidationCodes.GridValueValid)
                        suGrid1.ValidationChange(suGridCell.Row.Cells(SU.Fields.RateType.ToString), "", ValidationCodes.GridValueValid)
                    ElseIf suGridCell.Row.Cells(SU.Fields.erate_effectivedate.ToString).Value Is DBNull.Value Then
                        suGrid1.ValidationChange(suGridCell.Row.Cells(SU.Fields.erate_effectivedate.ToString), "Invalid Data", ValidationCodes.GridValueInvalid)
                        IsValid = False
                    Else
                        ' Plain rate types need an amount and must leave the schedule RateType
                        ' empty. Schedule rate types need the reverse. Any other value, including
                        ' zero, marks the rate type cell itself invalid.
                        Select Case RateTypeSelected
                            Case SU.LookUpValues.RateTypes.Amount, SU.LookUpValues.RateTypes.Percent, SU.LookUpValues.RateTypes.Hours
                                If suGridCell.Row.Cells(SU.Fields.erate_amount.ToString).Value Is DBNull.Value Then
                                    suGrid1.ValidationChange(suGridCell.Row.Cells(SU.Fields.erate_amount.ToString), "Invalid Data", ValidationCodes.GridValueInvalid)
                                    IsValid = False
                                Else
                                    suGrid1.ValidationChange(suGridCell.Row.Cells(SU.Fields.erate_amount.ToString), "", ValidationCodes.GridValueValid)
                                End If
                                If Not suGridCell.Row.Cells(SU.Fields.RateType.ToString).Value Is DBNull.Value Then
                                    suGrid1.ValidationChange(suGridCell.Row.Cells(SU.Fields.RateType.ToString), "Invalid Data", ValidationCodes.GridValueInvalid)
                                    IsValid = False
                                Else
                                    suGrid1.ValidationChange(suGridCell.Row.Cells(SU.Fields.RateType.ToString), "", ValidationCodes.GridValueValid)
                                End If
                            Case SU.LookUpValues.RateTypes.AmountSchedule, SU.LookUpValues.RateTypes.PercentSchedule, SU.LookUpValues.RateTypes.HoursSchedule
                                If Not suGridCell.Row.Cells(SU.Fields.erate_amount.ToString).Value Is DBNull.Value Then
                                    suGrid1.ValidationChange(suGridCell.Row.Cells(SU.Fields.erate_amount.ToString), "Invalid Data", ValidationCodes.GridValueInvalid)
                                    IsValid = False
                                Else
                                    suGrid1.ValidationChange(suGridCell.Row.Cells(SU.Fields.erate_amount.ToString), "", ValidationCodes.GridValueValid)
                                End If
                                If suGridCell.Row.Cells(SU.Fields.RateType.ToString).Value Is DBNull.Value Then
                                    suGrid1.ValidationChange(suGridCell.Row.Cells(SU.Fields.RateType.ToString), "Invalid Data", ValidationCodes.GridValueInvalid)
                                    IsValid = False
                                Else
                                    suGrid1.ValidationChange(suGridCell.Row.Cells(SU.Fields.RateType.ToString), "", ValidationCodes.GridValueValid)
                                End If
                            Case Else
                                suGrid1.ValidationChange(suGridCell.Row.Cells(SU.Fields.dercde_ratetype.ToString), "Invalid Data", ValidationCodes.GridValueInvalid)
                                IsValid = False
                        End Select
                    End If
            End Select

            ' The column name is rerouted only after the earlier blocks have run, so this affects
            ' nothing but the final rate-type-change check.
            If CheckDerCoRateType Then
                ColumnName = SU.Fields.dercde_ratetype.ToString
            End If

            Select Case ColumnName
                Case SU.Fields.EmployeeKey.ToString, SU.Fields.DeductionKey.ToString, SU.Fields.dedrateday.ToString, SU.Fields.erate_effectivedate.ToString, SU.Fields.dercde_ratetype.ToString
                    If suGrid1.ValidationCode(suGridCell.Row.Cells(SU.Fields.dercde_ratetype.ToString)) <> ValidationCodes.GridValueInvalid Then

                        ' The check needs a selected rate type, an existing deduction and a rate
                        ' day.
                        If RateTypeSelected > 0 AndAlso ekey > 0 AndAlso Not suGridCell.Row.Cells(SU.Fields.dedrateday.ToString).Value Is DBNull.Value Then
                            ' Stored frequency rows are compared for the DaySheduled and
                            ' DaySchedule share types. A ScheduledRates day checks both of them,
                            ' and any other day checks only the share it equals. For example, if
                            ' the day is DaySchedule, the stored row's rate type is 2 and the
                            ' selected type is 3, an informational warning is set and the loop
                            ' stops at that first mismatch.
                            For Each vderCoDaySked As SU.LookUpValues.DeductionShares In New SU.LookUpValues.DeductionShares() {SU.LookUpValues.DeductionShares.DaySheduled, SU.LookUpValues.DeductionShares.DaySchedule}
                                Dim zSU() As SqlParameter
                                zSU = New SqlParameter() {New SqlParameter("@" & SU.Fields.ekey.ToString, ekey), New SqlParameter("@" & SU.Fields.derfrq_shares.ToString, vderCoDaySked.ToString)}
                                If DaySked = vderCoDaySked Or DaySked = SU.LookUpValues.DeductionShares.ScheduledRates Then
                                    Dim dvDateRepRate As DataRow = GetDataRow(SU.Procedures.[Select].DeductionFrequency.ToString, zSU)
                                    If Not dvDateRepRate Is Nothing AndAlso EVDERELNumbers.IntegerValue(dvDateRepRate, SU.Fields.dercde_ratetype.ToString) <> RateTypeSelected Then
                                        suGrid1.ValidationChange(suGridCell.Row.Cells(SU.Fields.dercde_ratetype.ToString), "Rate type has changed. Deduction Frequencies using old rate type will be deleted.", ValidationCodes.GridInformation)
                                        Exit For
                                    End If
                                End If
                            Next
                        End If
                    End If
            End Select

            ' The edited cell is marked valid only if no rule failed, and an informational message
            ' already on it (such as "already exists") is kept. When IsValid is False, the edited
            ' cell keeps whatever state the rules above gave it.
            If IsValid Then
                Select Case suGrid1.ValidationCode(suGridCell)
                    Case ValidationCodes.GridInformation
                    Case Else
                        suGrid1.ValidationChange(suGridCell, "", ValidationCodes.GridValueValid)
                End Select
            End If


            Return IsValid
        Catch x As Exception
            ' The exception is logged with this method's name. Cell states already set before the
            ' failure remain as they were.
            LogSystemException(x, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
            Return False
        End Try
    End Function

#End Region

End Class
