' Turns a batch of time cards into pay period entries, copies entry batches, checks leave balances
' for one grid row and updates deduction cross-references. TimeCardBatchPost reads the time cards
' and resolves each employee's wage, checking account and pay rate through
' TimeCardPostEmployeeWageKey. It then adds one entry row for each nonzero regular or overtime
' portion through TimeCardBatchPostRow and saves them all in a single call. CopyBatch and
' PPEntriesUpdateDedXrefs run their database steps in one transaction, committed at the end and
' rolled back on an exception. Option Compare Text makes the string comparison operators
' case-insensitive, which governs the > test on the missing-account list.
Option Compare Text

Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports Infragistics.Win.UltraWinGrid
Imports JalnoRen.Data
Imports JalnoRen.Interfaces
Imports SasBaseClasses
Imports JalnoRen.SasControls
Imports NortaNix
Imports EVDEREL

Partial Public Class Payroll
    Inherits SasBusiness


#Region " Posting "

    ''' <summary>
    ''' Appends one entry row to the first table of dsPayPeriodEntries from a time card and values
    ''' the caller has already resolved. The caller calls it once for the regular hours and once for
    ''' the overtime hours of the same card, with different hours, rate and possibly pay code.
    ''' </summary>
    Private Sub TimeCardBatchPostRow(ByRef dsPayPeriodEntries As DataSet, drTimeCard As DataRow, decHours As Decimal, decPayRate As Decimal, EntryBatchKey As Integer, intEmployeeWageKey As Integer, intCheckingAccountKey As Integer, intCheckSequence As Integer, intPayCodeKey As Integer, intCoaKey As Integer, bolHoursWorked As Boolean)
        Try
            Dim drPayPeriodEntry As DataRow = dsPayPeriodEntries.Tables(0).NewRow
            drPayPeriodEntry(SU.Fields.EmployeeKey.ToString) = drTimeCard(SU.Fields.EmployeeKey.ToString)
            drPayPeriodEntry(SU.Fields.CheckingAccountKey.ToString) = intCheckingAccountKey
            drPayPeriodEntry(SU.Fields.CheckSequence.ToString) = intCheckSequence
            drPayPeriodEntry(SU.Fields.ObjectSubType.ToString) = 1
            drPayPeriodEntry(SU.Fields.PayCodeKey.ToString) = intPayCodeKey
            drPayPeriodEntry(SU.Fields.Hours.ToString) = decHours
            drPayPeriodEntry(SU.Fields.PayRate.ToString) = decPayRate
            ' The amount is rounded to cents with midpoint values going away from zero, so 7.5
            ' hours at 12.33 gives 92.475, stored as 92.48.
            drPayPeriodEntry(SU.Fields.Amount.ToString) = Math.Round(decHours * decPayRate, 2, MidpointRounding.AwayFromZero)
            drPayPeriodEntry(SU.Fields.PayPeriodEntryBatchKey.ToString) = EntryBatchKey
            drPayPeriodEntry(SU.Fields.Accrual.ToString) = 0
            ' StartDay and EndDay are offsets into the week that ends on TimeCardDate: with
            ' StartDay 1 the entry date is six days before the card date, and with EndDay 7 the
            ' effective date is the card date itself.
            drPayPeriodEntry(SU.Fields.EntryDate.ToString) = EVDERELDates.DateValue(drTimeCard(SU.Fields.TimeCardDate.ToString)).AddDays(EVDERELNumbers.IntegerValue(drTimeCard, "StartDay") - 7)
            drPayPeriodEntry(SU.Fields.EffectiveDate.ToString) = EVDERELDates.DateValue(drTimeCard(SU.Fields.TimeCardDate.ToString)).AddDays(EVDERELNumbers.IntegerValue(drTimeCard, "EndDay") - 7)
            drPayPeriodEntry(SU.Fields.LeaveTransfer.ToString) = drTimeCard(SU.Fields.LeaveTransfer.ToString)
            drPayPeriodEntry(SU.Fields.EntryType.ToString) = 0
            drPayPeriodEntry(SU.Fields.Description.ToString) = "Posted Time Cards"
            ' HoursWorked is filled only when the pay code's posted-hours flag is set; otherwise
            ' the new row keeps that column's default.
            If bolHoursWorked Then
                drPayPeriodEntry(SU.Fields.HoursWorked.ToString) = decHours
            End If
            ' A zero wage key or chart-of-accounts key means none was resolved, so those columns
            ' keep their defaults instead of being set to 0.
            If intEmployeeWageKey > 0 Then drPayPeriodEntry(SU.Fields.EmployeeWageKey.ToString) = intEmployeeWageKey
            If intCoaKey > 0 Then drPayPeriodEntry(SU.Fields.PayrollAddDefaultCoa.ToString) = intCoaKey
            dsPayPeriodEntries.Tables(0).Rows.Add(drPayPeriodEntry)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Posts every time card in a batch as pay period entries in EntryBatchKey. If any employee
    ''' that needs an entry has no checking account, nothing is saved and the result lists those
    ''' employees. Otherwise all rows built in memory are saved in one PrPayPeriodEntriesSave call.
    ''' </summary>
    Public Function TimeCardBatchPost(TimeCardBatchKey As Integer, EntryBatchKey As Integer, FiscalYearEnd As Integer, HelpNameSpace As String) As UpdateResults
        Dim drTimeCards As DataRow
        Dim decOvertimeHours As Decimal
        Dim decNormalHours As Decimal
        Dim decPayRate As Decimal
        Dim intEmployeeWageKey As Integer
        Dim intCheckingAccountKey As Integer
        Dim intCheckSequence As Integer
        Dim intCoaKey As Integer
        Dim bolHoursWorked As Boolean
        Dim intPayCodeKey As Integer
        Dim intOvertimePayCodeKey As Integer
        Dim dsPayPeriodEntries As DataSet
        Dim dsTimeCards As DataSet
        ' Starts as a single space so each name can be matched as " name," and so the final > " "
        ' test tells whether any name was added.
        Dim strNoCheckingAccount As String = " "
        Try

            dsTimeCards = GetDataSet(SU.Procedures.Select.PrTimeCardBatchPost.ToString,
                New SqlParameter() {New SqlParameter("@BatchKey", TimeCardBatchKey)})
            dsPayPeriodEntries = GetDataSet(SU.Procedures.Select.PrPayPeriodEntriesBlank.ToString)
            For Each drTimeCards In dsTimeCards.Tables(0).Rows
                decOvertimeHours = DecimalValue(drTimeCards, SU.Fields.Overtime.ToString)
                ' HoursWorked includes overtime, so 45 worked with 5 overtime gives 40 regular
                ' hours and 5 overtime hours.
                decNormalHours = DecimalValue(drTimeCards, SU.Fields.HoursWorked.ToString) - decOvertimeHours
                decPayRate = DecimalValue(drTimeCards, SU.Fields.DefaultPayRate.ToString)
                intCheckingAccountKey = IntegerValue(drTimeCards, SU.Fields.CheckingAccountKey.ToString)
                ' The wage key and check sequence are reset for every card, because the ByRef call
                ' below only overwrites them when a wage record is found.
                intEmployeeWageKey = 0
                intCheckSequence = 1
                intPayCodeKey = IntegerValue(drTimeCards, SU.Fields.PayCodeKey.ToString)
                intCoaKey = IntegerValue(drTimeCards, SU.Fields.PayrollAddDefaultCoa.ToString)
                bolHoursWorked = BooleanValue(drTimeCards, SU.Fields.HoursPosted.ToString)
                ' May replace the wage key, checking account, check sequence and pay rate with the
                ' employee's wage values. Its Boolean result is not used for the regular hours.
                TimeCardPostEmployeeWageKey(
                    drTimeCards, FiscalYearEnd, intPayCodeKey,
                    StringValue(drTimeCards, SU.Fields.PayCodeID.ToString), intEmployeeWageKey, intCheckingAccountKey, intCheckSequence, decPayRate)
                If decNormalHours <> 0 Then
                    ' A missing checking account blocks this employee's entry. The name is
                    ' collected once, however many cards or portions hit the same problem.
                    If intCheckingAccountKey <= 0 Then
                        Dim strEmployeeID As String = StringValue(drTimeCards, SU.Fields.EmployeeName.ToString)
                        If Not strNoCheckingAccount.Contains(" " & strEmployeeID & ",") Then _
                            strNoCheckingAccount += strEmployeeID & ", "
                    Else
                        TimeCardBatchPostRow(dsPayPeriodEntries,
                            drTimeCards, decNormalHours, decPayRate, EntryBatchKey,
                            intEmployeeWageKey, intCheckingAccountKey, intCheckSequence,
                            intPayCodeKey, intCoaKey, bolHoursWorked)
                    End If
                End If
                If decOvertimeHours <> 0 Then
                    intOvertimePayCodeKey = IntegerValue(drTimeCards, SU.Fields.OvertimePayCodeKey.ToString)
                    ' Overtime starts from the rate left by the regular lookup, so a wage rate of
                    ' 20 becomes 30. The overtime wage lookup below can still replace it when that
                    ' wage allows rate edits.
                    decPayRate *= 1.5D
                    If intOvertimePayCodeKey > 0 Then
                        ' Only when the overtime pay code's wage allows rate edits are its
                        ' HoursPosted flag and pay code used. Otherwise the overtime row is posted
                        ' under the regular pay code and flag, at the rate computed above.
                        If TimeCardPostEmployeeWageKey(drTimeCards, FiscalYearEnd, intOvertimePayCodeKey, "",
                            intEmployeeWageKey, intCheckingAccountKey, intCheckSequence, decPayRate) Then
                            bolHoursWorked = BooleanValue(drTimeCards, "Overtime" & SU.Fields.HoursPosted.ToString)
                            intPayCodeKey = intOvertimePayCodeKey
                        End If
                    End If
                    ' The checking account is tested again because the overtime lookup may have
                    ' changed it.
                    If intCheckingAccountKey <= 0 Then
                        Dim strEmployeeID As String = StringValue(drTimeCards, SU.Fields.EmployeeName.ToString)
                        If Not strNoCheckingAccount.Contains(" " & strEmployeeID & ",") Then _
                            strNoCheckingAccount += strEmployeeID & ", "
                    Else
                        TimeCardBatchPostRow(dsPayPeriodEntries,
                            drTimeCards, decOvertimeHours, decPayRate, EntryBatchKey,
                            intEmployeeWageKey, intCheckingAccountKey, intCheckSequence, intPayCodeKey,
                            intCoaKey, bolHoursWorked)
                    End If
                End If


            Next


            ' The trailing ", " is cut off, so a collected " Smith, Jones, " is reported as "
            ' Smith, Jones".
            If strNoCheckingAccount > " " Then
                Return New UpdateResults(-999, "The following employee(s) have no checking account:" _
                   & strNoCheckingAccount.Substring(0, strNoCheckingAccount.Length - 2))
            Else
                ' Passing Nothing as the transaction leaves the save to manage its own database
                ' work.
                Return PrPayPeriodEntriesSave(dsPayPeriodEntries, EntryBatchKey, False, HelpNameSpace, TimeCardBatchKey, True, Nothing)
            End If

        Catch ex As Exception
            Return SystemExceptionMessage(ex)
        End Try
    End Function

    ''' <summary>
    ''' Looks up the employee's wage for a pay code and fiscal year and writes the wage key,
    ''' checking account, check sequence and, where allowed, the pay rate back through the ByRef
    ''' arguments. Returns whether the pay rate may be edited. When no wage is found, the ByRef
    ''' values stay as passed and the flag comes from the pay code itself.
    ''' </summary>
    Private Function TimeCardPostEmployeeWageKey(drTimeCard As DataRow, FiscalYearEnd As Integer, PayCodeKey As Integer, PayCodeID As String, ByRef intEmployeeWageKey As Integer, ByRef intCheckingAccountKey As Integer, ByRef intCheckSequence As Integer, ByRef decPayRate As Decimal) As Boolean
        Try

            Dim dv As DataView = _
                CopyPayCodeFiscalYear(
                    IntegerValue(drTimeCard, SU.Fields.EmployeeKey.ToString),
                    StringValue(drTimeCard, SU.Fields.EmployeeID.ToString), PayCodeKey, PayCodeID, FiscalYearEnd,
                    True, MessageBoxButtons.YesNoCancel, False)
            If dv IsNot Nothing AndAlso dv.Count > 0 Then
                intEmployeeWageKey = IntegerValue(dv, SU.Fields.EmployeeWageKey.ToString)
                intCheckingAccountKey = IntegerValue(dv, SU.Fields.CheckingAccountKey.ToString)
                intCheckSequence = IntegerValue(dv, SU.Fields.CheckSequence.ToString)
                ' A stored check sequence of 0 is treated as 1, matching the caller's default.
                If intCheckSequence = 0 Then intCheckSequence = 1
                ' For a retired wage the view is fetched again with no pay code. Only the pay rate
                ' and EditPayRate below come from that second view; the wage key, checking account
                ' and sequence already read stay in place.
                If BooleanValue(dv, SU.Fields.Retired.ToString) Then
                    dv = _
                        CopyPayCodeFiscalYear(
                        IntegerValue(drTimeCard, SU.Fields.EmployeeKey.ToString),
                        StringValue(drTimeCard, SU.Fields.EmployeeID.ToString), 0, "", FiscalYearEnd,
                        True, MessageBoxButtons.YesNoCancel, False)
                End If
                ' The caller's rate is replaced only when the wage has a nonzero rate and allows
                ' rate edits, so a wage rate of 0 keeps the default pay rate.
                If DecimalValue(dv, SU.Fields.PayRate.ToString) <> 0 Then
                    If BooleanValue(dv, SU.Fields.EditPayRate.ToString) Then _
                        decPayRate = DecimalValue(dv, SU.Fields.PayRate.ToString)
                End If
                Return BooleanValue(dv, SU.Fields.EditPayRate.ToString)
            Else
                Dim drPayCode As DataRow = GetDataRow(SU.Procedures.LookUp.PrPayCodes.ToString, "@Key", PayCodeKey)
                Return BooleanValue(drPayCode, SU.Fields.EditPayRate.ToString)
            End If
        Catch ex As Exception
            Throw
        End Try

    End Function


#End Region


#Region " Update "


    ''' <summary>
    ''' Copies an entry batch through the copy procedure and returns the new batch key in the
    ''' result. When UpdatePayRates is set, it also re-prices every copied entry from the employee's
    ''' current wage. All database steps share one transaction.
    ''' </summary>
    Public Function CopyBatch(dr As DataRow, ZeroCopy As Boolean, UpdatePayRates As Boolean, HelpNameSpace As String) As UpdateResults

        Dim intNewBatchKey As Integer = 0
        Dim intEmployeeKey As Integer
        Dim intPayCodeKey As Integer
        Dim intEmployeeWageKey As Integer
        Dim intEntryEmployeeKey As Integer
        Dim intEntryPayCodeKey As Integer
        Dim intFiscalYearEnd As Integer
        Dim decNewPayRate As Decimal
        Dim dvPayCodes As DataView
        Dim dvEmployeeWages As DataView
        Dim drEmployeeEntry As DataRowView
        ' Stays as the failure result only if an exception replaces the success result set after
        ' the copy.
        Dim br As New UpdateResults(-999, "Process failed.")
        Using cn As New SqlConnection(ConnectionString)
            Dim transaction As SqlTransaction = Nothing
            Try
                cn.Open()
                transaction = cn.BeginTransaction
                Using rd As SqlDataReader = _
                    SqlHelper.AsyncExecuteReader(transaction, CommandType.StoredProcedure, SU.Procedures.Process.PrPayPeriodEntryBatchCopy.ToString(),
                                            New SqlParameter("@BatchKey", dr(SU.Fields.PayPeriodEntryBatchKey.ToString)),
                                            New SqlParameter("@BatchDescription", dr(SU.Fields.PayPeriodEntryBatchDescription.ToString)),
                                            New SqlParameter("@RecurringEntries", dr(SU.Fields.PayPeriodEntryBatchRecurringEntries.ToString)),
                                            New SqlParameter("@ExpensePayroll", dr(SU.Fields.PayPeriodEntryBatchExpensePayroll.ToString)),
                                            New SqlParameter("@FiscalYearEnd", dr(SU.Fields.FiscalYearEnd.ToString)),
                                            New SqlParameter("@LastWorkedDate", dr(SU.Fields.LastWorkedDate.ToString)),
                                            New SqlParameter("@ZeroCopy", ZeroCopy),
                                            New SqlParameter("@RedoRates", UpdatePayRates),
                                            New SqlParameter("@IncrementProcessingMonth", False),
                                            New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey))
                    ' If the procedure returns no row, the new batch key stays 0 and the later
                    ' steps run against key 0.
                    If rd.HasRows Then
                        rd.Read()
                        intNewBatchKey = IntegerValue(rd(SU.Fields.PayPeriodEntryBatchKey.ToString))
                    End If
                    rd.Close()
                End Using
                br = New UpdateResults(
                                0, "Batch successfully copied.", Results.Updated, "", intNewBatchKey)
                If BooleanValue(dr, "ChangeAll") = True Then
                    SqlHelper.AsyncExecuteNonQuery(transaction, CommandType.StoredProcedure,
                                                   SU.Procedures.Update.PrPayPeriodEntryBatchLastWorkedDate.ToString(),
                                                   New SqlParameter("@" & SU.Fields.PayPeriodEntryBatchKey.ToString, intNewBatchKey),
                                                   New SqlParameter("@" & SU.Fields.LastWorkedDate.ToString, dr(SU.Fields.LastWorkedDate.ToString)),
                                                   New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey))
                End If
                If UpdatePayRates Then
                    ' This pay code list is not filtered by employee; below it is filtered by pay
                    ' code only, and its first row supplies the pay code ID and the fallback
                    ' default rate.
                    Dim dvEmployeePayCodes As New DataView(GetDataSet(SU.Procedures.Search.PrEmployeePayCodes.ToString, Nothing, CommandType.StoredProcedure, transaction).Tables(0))
                    dvEmployeeWages = _
                        New DataView(
                            GetDataSet(SU.Procedures.Search.PrPayPeriodEntries.ToString,
                                       New SqlParameter() {New SqlParameter("@BatchKey", intNewBatchKey)},
                                       CommandType.StoredProcedure, transaction).Tables(0), "", SU.Fields.EmployeeKey.ToString & "," & SU.Fields.PayCodeKey.ToString, DataViewRowState.CurrentRows)
                    intFiscalYearEnd = IntegerValue(dr, SU.Fields.FiscalYearEnd.ToString)
                    dvPayCodes = Nothing
                    For Each drEmployeeEntry In dvEmployeeWages
                        ' Nothing sets the Decimal to 0, so each entry starts with no new rate.
                        decNewPayRate = Nothing
                        intEntryEmployeeKey = IntegerValue(drEmployeeEntry.Row, SU.Fields.EmployeeKey.ToString)
                        intEntryPayCodeKey = IntegerValue(drEmployeeEntry.Row, SU.Fields.PayCodeKey.ToString)
                        ' The wage found for the previous entry is reused while the employee and
                        ' pay code stay the same. The keys start at 0, so the first entry always
                        ' triggers a lookup unless its keys are 0.
                        If intEmployeeKey <> intEntryEmployeeKey OrElse intPayCodeKey <> intEntryPayCodeKey Then
                            intEmployeeKey = intEntryEmployeeKey
                            intPayCodeKey = intEntryPayCodeKey
                            dvEmployeePayCodes.RowFilter = SU.Fields.PayCodeKey.ToString & "=" & intPayCodeKey.ToString
                            dvPayCodes = CopyPayCodeFiscalYear(intEmployeeKey, "", intPayCodeKey, StringValue(dvEmployeePayCodes(0).Row, SU.Fields.PayCodeID.ToString), intFiscalYearEnd, True, MessageBoxButtons.YesNoCancel, False)
                            If dvPayCodes IsNot Nothing AndAlso dvPayCodes.Count > 0 Then
                                intEmployeeWageKey = IntegerValue(dvPayCodes, SU.Fields.EmployeeWageKey.ToString)
                                ' The copy routine only supplies the wage key; the full wage row
                                ' is read to get the rate and accrual rate.
                                dvPayCodes = GetDataView(SU.Procedures.Select.PrEmployeeWage.ToString, "@Key", intEmployeeWageKey)
                            Else
                                dvPayCodes = Nothing
                                intEmployeeWageKey = 0
                            End If
                        End If
                        If dvPayCodes IsNot Nothing Then
                            drEmployeeEntry(SU.Fields.EmployeeWageKey.ToString) = intEmployeeWageKey
                            If BooleanValue(drEmployeeEntry.Row, SU.Fields.Accrual.ToString) = True Then
                                ' Accrual entries take the wage's accrual rate negated, so an
                                ' accrual rate of 4 is written as -4.
                                decNewPayRate = -DecimalValue(dvPayCodes(0).Row, SU.Fields.AccrualRate.ToString)
                            Else
                                decNewPayRate = DecimalValue(dvPayCodes(0).Row, SU.Fields.PayRate.ToString)
                            End If
                        End If
                        ' When no wage was found or its rate is 0, the pay code's default rate is
                        ' used. An entry keeps its copied rate only if that default is also 0.
                        If decNewPayRate = 0 Then decNewPayRate = DecimalValue(dvEmployeePayCodes(0).Row, SU.Fields.DefaultPayRate.ToString)
                        If decNewPayRate <> 0 Then
                            drEmployeeEntry(SU.Fields.PayRate.ToString) = decNewPayRate
                        End If
                    Next
                    ' A failed save has already rolled the transaction back, so its result is
                    ' returned in place of the success result and nothing is committed.
                    Dim urSave As UpdateResults = PrPayPeriodEntriesSave(dvEmployeeWages.Table.DataSet, intNewBatchKey, False, HelpNameSpace, 0, False, transaction)
                    If urSave.ErrorNumber <> 0 Then Return urSave
                End If
                If transaction IsNot Nothing Then transaction.Commit()
            Catch ex As Exception
                br = SystemExceptionMessage(ex)
                If transaction IsNot Nothing Then transaction.Rollback()
            End Try
        End Using
        Return br
    End Function

    ''' <summary>
    ''' Checks the leave hours on one grid row against the employee's leave balance and sets the
    ''' Hours cell's validation state and message. The check covers the leave on the row and, when
    ''' it has a related main leave, that leave as well. The results are also passed to the form.
    ''' </summary>
    Public Function PayPeriodEntriesLeaveBalances(suGrid1 As SuGrid, suGridRow As UltraGridRow) As ValidationCodes
        Dim strWarning As String = ""
        Dim strWarning2 As String = ""
        Try
            Dim bolError As Boolean
            Dim bolError2 As Boolean
            Dim drEntry As DataRow = CType(suGridRow.ListObject, DataRowView).Row
            Dim intLeaveKey As Integer
            Dim intMainLeaveKey As Integer
            Dim drNewLeaveBalance As DataRow
            Dim decLeaveBalances As Decimal
            Dim vc As ValidationCodes

            ' The balance check runs only when leave transfer, pay code and employee are all
            ' filled in. Otherwise only the grid's own validation of Hours is applied below.
            If Not (drEntry(SU.Fields.LeaveTransfer.ToString) Is DBNull.Value OrElse
                drEntry(SU.Fields.PayCodeKey.ToString) Is DBNull.Value OrElse
                drEntry(SU.Fields.EmployeeKey.ToString) Is DBNull.Value) Then
                intLeaveKey = IntegerValue(drEntry(SU.Fields.LeaveTransfer.ToString))
                drNewLeaveBalance =
                    GetDataRow(SU.Procedures.Select.PrEmployeeLeaveBalance.ToString,
                        New SqlParameter() {
                        New SqlParameter("@EmployeeKey", drEntry(SU.Fields.EmployeeKey.ToString)),
                        New SqlParameter("@LeaveKey", intLeaveKey),
                        New SqlParameter("@LeaveDate", EVDERELDates.DateValue(drEntry, SU.Fields.EntryDate.ToString, True, False)),
                        New SqlParameter("@PayPerodEntryBatchKey", suGrid1.SasForm.BatchKey)})
                ' A missing employee leave key in the returned row means the employee has no such
                ' leave on the entry date.
                If drNewLeaveBalance(SU.Fields.EmployeeLeaveKey.ToString) Is DBNull.Value Then
                    strWarning = "Employee does not have leave """ &
                        drNewLeaveBalance.Item(SU.Fields.NewLeaveID.ToString).ToString & """ for this date."
                    bolError = True
                Else
                    Dim LeaveFilter = SU.Fields.EmployeeKey.ToString & " = " &
                        drEntry(SU.Fields.EmployeeKey.ToString).ToString &
                        " And (" & SU.Fields.LeaveTransfer.ToString & " = " & intLeaveKey & " OR " & SU.Fields.RelatedHourKey.ToString & " = " & intLeaveKey & ")"
                    ' Sums Hours in the grid's whole table for this employee over rows that
                    ' transfer to this leave or relate to it, including the row being checked.
                    ' With 40 available and rows of 8 and 16 the balance is 16.00, and the
                    ' "###0.00##" format shows two to four decimals.
                    decLeaveBalances = DataTableTotal(suGrid1.DataView.Table, LeaveFilter, SU.Fields.Hours.ToString)
                    decLeaveBalances = DecimalValue(drNewLeaveBalance, SU.Fields.NewLeaveHours.ToString) - decLeaveBalances
                    If decLeaveBalances < 0 Then bolError = True
                    strWarning = "Leave Balance: " & decLeaveBalances.ToString("###0.00##")

                    intMainLeaveKey = IntegerValue(drEntry(SU.Fields.RelatedHourKey.ToString))

                    ' A related main leave gets its own balance, computed the same way against the
                    ' main leave hours. A shortfall there is flagged separately in bolError2.
                    If intMainLeaveKey > 0 Then

                        LeaveFilter = SU.Fields.EmployeeKey.ToString & " = " &
                            drEntry(SU.Fields.EmployeeKey.ToString).ToString &
                            " And (" & SU.Fields.LeaveTransfer.ToString & " = " & intMainLeaveKey & " OR " & SU.Fields.RelatedHourKey.ToString & " = " & intMainLeaveKey & ")"
                        Dim dvMain As New DataView(suGrid1.DataView.Table)
                        dvMain.RowFilter = LeaveFilter
                        decLeaveBalances = DataTableTotal(suGrid1.DataView.Table, LeaveFilter, SU.Fields.Hours.ToString)
                        decLeaveBalances = DecimalValue(drNewLeaveBalance, "Main" & SU.Fields.NewLeaveHours.ToString) - decLeaveBalances
                        If decLeaveBalances < 0 Then bolError2 = True
                        strWarning2 = "Main Leave Balance: " & decLeaveBalances.ToString("###0.00##")
                    End If

                End If
            End If
            vc = suGrid1.ValidationCode(suGridRow, SU.Fields.Hours.ToString)
            ' Any negative balance or missing leave makes the cell critical. Otherwise a non-valid
            ' grid result is softened to a warning, and a valid one stays valid.
            If bolError = True Or bolError2 = True Then
                vc = ValidationCodes.Critcal
            ElseIf vc <> ValidationCodes.Valid Then
                vc = ValidationCodes.Warning
            End If
            suGrid1.ValidationChange(suGridRow.Cells(SU.Fields.Hours.ToString), strWarning & " " & strWarning2, vc)
            ' The form receives both messages and both error flags in a fixed order: warning,
            ' error, main warning, main error.
            suGrid1.SasForm.SetValidationInformation(New Object() {strWarning, bolError, strWarning2, bolError2})
            Return vc
        Catch ex As Exception
            ' After a logged exception the function falls through and returns the default
            ' ValidationCodes value.
            LogSystemException(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Function

    ''' <summary>
    ''' Updates the deduction cross-references on pay period entries in one serializable
    ''' transaction. An empty dictionary updates them by employee. Otherwise there is one call per
    ''' wage key, with that key's first Boolean sent as the enrolled flag.
    ''' </summary>
    Public Function PPEntriesUpdateDedXrefs(DeductionKey As Integer, EmployeeKey As Integer, EmployeeWageKeys As Dictionary(Of Integer, Boolean())) As UpdateResults
        Dim drNewWage As KeyValuePair(Of Integer, Boolean())
        Dim ur As UpdateResults
        Using cn As New SqlConnection(ConnectionString)
            Dim transaction As SqlTransaction = Nothing
            ' Starts as a success result, which is returned unless an exception replaces it.
            ur = New UpdateResults(0, "")
            Try
                cn.Open()
                transaction = cn.BeginTransaction(IsolationLevel.Serializable)
                If EmployeeWageKeys.Count = 0 Then
                    SqlHelper.ExecuteNonQuery(transaction, CommandType.StoredProcedure, SU.Procedures.Update.PrPayPeriodEntryDeductionXrefs.ToString(),
                        New SqlParameter("@" & SU.Fields.EmployeeKey.ToString, EmployeeKey),
                        New SqlParameter("@" & SU.Fields.DeductionKey.ToString, DeductionKey),
                        New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey))
                Else
                    ' Only the first element of each Boolean array is sent; the other elements are
                    ' not read here.
                    For Each drNewWage In EmployeeWageKeys
                        SqlHelper.ExecuteNonQuery(transaction, CommandType.StoredProcedure, SU.Procedures.Update.PrPayPeriodEntryDeductionXrefs.ToString(),
                            New SqlParameter("@" & SU.Fields.EmployeeWageKey.ToString, drNewWage.Key),
                            New SqlParameter("@" & SU.Fields.DeductionKey.ToString, DeductionKey),
                            New SqlParameter("@" & SU.Fields.Enrolled.ToString, drNewWage.Value(0)),
                            New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey))
                    Next
                End If
                ' All wage key updates are committed together, so an exception in any call rolls
                ' back the earlier ones too.
                If transaction IsNot Nothing Then transaction.Commit()
            Catch ex As Exception
                ur = SystemExceptionMessage(ex)
                If transaction IsNot Nothing Then transaction.Rollback()
            End Try
        End Using

        Return ur
    End Function
#End Region


End Class
