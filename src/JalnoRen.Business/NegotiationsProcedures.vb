' Recomputes the negotiated salary amounts of one package and saves them in a single database
' transaction. RecalculateAmounts loads the package's salary-amount rows, walks each calculation
' row of the caller's data set in a fixed order, and writes the Amount column of matching payroll
' rows through filtered DataViews over that loaded table. Each row is handled as a percent, step
' or dollar type, and then the partial-step rows in the same range are interpolated between
' neighbouring whole years. Only after every amount is computed in memory is the connection opened
' and the changed table pushed through insert, update and delete commands bound to one
' transaction, which is rolled back on an error.
Option Compare Text

Imports System.Data.SqlClient
Imports JalnoRen
Imports NortaNix
Imports JalnoRen.Data

<CLSCompliant(False)> _
Partial Public Class Negotiations
    Inherits SasBusiness


    ''' <summary>
    ''' Returns UpdateResults(0, "") when the save commits, or the result of SystemExceptionMessage
    ''' when any exception is caught. Changes are saved only from the loaded package table, never
    ''' from dsDollarsCalc.
    ''' </summary>
    Public Function RecalculateAmounts(ByVal dsDollarsCalc As DataSet, ByVal PackageKey As Integer) As NortaNix.UpdateResults
        Dim drEmployeeSalarySchedule As DataRow
        Dim dsPayrollYears As DataSet
        Dim dvSelectedAumount As DataView
        Dim dvPayrollYear As DataView
        Dim dvPayrollYearPackage As DataView
        Dim intPerdiodsPerYear As Integer
        Dim drvSalaryAmount As DataRowView
        Dim intPackagePeriod As Integer
        Dim drvPayrollYear As DataRowView
        Dim intYear As Integer
        Dim drvIndependents As DataRowView
        Dim intStep As Integer
        Dim drvSteps As DataRowView
        Dim dcmPercentIncrease As Decimal
        Dim dcmPreviousAmount As Decimal
        Dim dcmNextAmount As Decimal
        Dim drvAnnual As DataRowView
        Dim dcmPackagepercent As Decimal
        Dim NgSalaryAmountUpdater As New SqlCommand
        Dim NgSalaryAmountInserter As New SqlCommand
        Dim NgSalaryAmountDeleter As New SqlCommand
        Dim results As New NortaNix.UpdateResults(0, "")
        ' The connection is created here but not opened until all the calculation loops are done,
        ' so no connection is held while amounts are computed.
        Dim cn As New SqlConnection(ConnectionString)
        Dim trnNg As SqlTransaction = Nothing

        Try
            ' Table 0 of this set is where all amounts are written and what is saved at the end.
            ' dvPayrollYearPackage and dvPayrollYear both wrap it, so an Amount written through
            ' one view is seen by lookups through the other.
            dsPayrollYears = GetDataSet(NortaNix.SU.Procedures.Search.NgSalaryAmount.ToString, "@PackageKey", PackageKey)
            dvPayrollYearPackage = New DataView(dsPayrollYears.Tables(0))
            drEmployeeSalarySchedule = GetDataRow(NortaNix.SU.Procedures.Select.NgPackage.ToString, "@Key", PackageKey)
            ' This value is read from the package's StepYear column and compared against
            ' PayrollYear below, so it acts as the base payroll year: rows in that year are set
            ' directly and later years build on them.
            intPerdiodsPerYear = EVDEREL.EVDERELNumbers.IntegerValue(drEmployeeSalarySchedule, NortaNix.SU.Fields.StepYear.ToString)

            dvSelectedAumount = New DataView(dsDollarsCalc.Tables(0))
            RecalcDeleteNulls(dvSelectedAumount)
            ' Order matters. Where two calculation rows cover the same year and period, the later
            ' row in this sort writes Amount last, and its value is the one saved.
            dvSelectedAumount.Sort = NortaNix.SU.Fields.FirstPeriod.ToString & ", " & NortaNix.SU.Fields.LastPeriod.ToString & ", " & _
                NortaNix.SU.Fields.StepYear.ToString & ", " & NortaNix.SU.Fields.LastYear.ToString
            dvPayrollYear = New DataView(dsPayrollYears.Tables(0))
            ' Loop through all the records
            For Each drvSalaryAmount In dvSelectedAumount
                ' DecimalPlaces sets the digit count for every Decimal.Round in this iteration.
                ' ApplyPercent is used as a percentage by the percent and step types but as the
                ' literal amount by the dollar type.
                intPackagePeriod = EVDEREL.EVDERELNumbers.IntegerValue(drvSalaryAmount.Row, NortaNix.SU.Fields.DecimalPlaces.ToString)
                dcmPackagepercent = EVDEREL.EVDERELNumbers.DecimalValue(drvSalaryAmount.Row, NortaNix.SU.Fields.ApplyPercent.ToString)
                ' CInt throws on a DBNull StepType, which lands in the Catch and abandons the
                ' whole recalculation before anything is saved. A step type that matches no case
                ' changes no whole-year rows, but the partial-step pass below still runs for it.
                Select Case CInt(drvSalaryAmount(NortaNix.SU.Fields.StepType.ToString))
                    Case CType(NortaNix.SU.CodeValues.PercentIncrease, Integer)
                        ' Takes every active whole-year row inside the inclusive year and period
                        ' window. PartialStep rows are left for the interpolation pass.
                        dvPayrollYearPackage.RowFilter = NortaNix.SU.Fields.PayrollYear.ToString & " >= " & drvSalaryAmount(NortaNix.SU.Fields.StepYear.ToString).ToString & " And " & _
                            NortaNix.SU.Fields.PayrollYear.ToString & " <= " & drvSalaryAmount(NortaNix.SU.Fields.LastYear.ToString).ToString & " And " & _
                            NortaNix.SU.Fields.PayrollPeriod.ToString & " >= " & drvSalaryAmount(NortaNix.SU.Fields.FirstPeriod.ToString).ToString & " And " & _
                            NortaNix.SU.Fields.PayrollPeriod.ToString & " <= " & drvSalaryAmount(NortaNix.SU.Fields.LastPeriod.ToString).ToString & " And " & _
                            NortaNix.SU.Fields.Inactive.ToString & " = False And PartialStep = False"
                        For Each drvIndependents In dvPayrollYearPackage
                            ' Worked example: SalaryAmount 1000, PerOrAmt 2000, ApplyPercent 3 and
                            ' 2 places give 1000 + 2000 * 3 / 100 = 1060.00.
                            drvIndependents(NortaNix.SU.Fields.Amount.ToString) = Decimal.Round(EVDEREL.EVDERELNumbers.DecimalValue(drvIndependents.Row, NortaNix.SU.Fields.SalaryAmount.ToString) + _
                            (EVDEREL.EVDERELNumbers.DecimalValue(drvIndependents.Row, NortaNix.SU.Fields.PerOrAmt.ToString) * dcmPackagepercent) / 100, intPackagePeriod)
                        Next
                    Case CType(NortaNix.SU.CodeValues.StepIncrease, Integer)
                        ' Both year conditions must hold, so rows match only when the calculation
                        ' row's StepYear equals the base year. Otherwise the base year is left
                        ' untouched, and later years seed from whatever Amount it already holds.
                        dvPayrollYearPackage.RowFilter = NortaNix.SU.Fields.PayrollYear.ToString & " = " & drvSalaryAmount(NortaNix.SU.Fields.StepYear.ToString).ToString & " And " & _
                            NortaNix.SU.Fields.PayrollYear.ToString & " = " & intPerdiodsPerYear.ToString & " And " & _
                            NortaNix.SU.Fields.PayrollPeriod.ToString & " >= " & drvSalaryAmount(NortaNix.SU.Fields.FirstPeriod.ToString).ToString & " And " & _
                            NortaNix.SU.Fields.PayrollPeriod.ToString & " <= " & drvSalaryAmount(NortaNix.SU.Fields.LastPeriod.ToString).ToString & " And " & _
                            NortaNix.SU.Fields.Inactive.ToString & " = False And PartialStep = False"
                        For Each drvAnnual In dvPayrollYearPackage
                            drvAnnual(NortaNix.SU.Fields.Amount.ToString) = Decimal.Round(EVDEREL.EVDERELNumbers.DecimalValue(drvAnnual.Row, NortaNix.SU.Fields.SalaryAmount.ToString) + _
                            (EVDEREL.EVDERELNumbers.DecimalValue(drvAnnual.Row, NortaNix.SU.Fields.PerOrAmt.ToString) * dcmPackagepercent) / 100, intPackagePeriod)
                        Next
                        ' Selects the later years of the window, strictly after the base year, for
                        ' the chained calculation.
                        dvPayrollYearPackage.RowFilter = NortaNix.SU.Fields.PayrollYear.ToString & " >= " & drvSalaryAmount(NortaNix.SU.Fields.StepYear.ToString).ToString & " And " & _
                            NortaNix.SU.Fields.PayrollYear.ToString & " <= " & drvSalaryAmount(NortaNix.SU.Fields.LastYear.ToString).ToString & " And " & _
                            NortaNix.SU.Fields.PayrollYear.ToString & " > " & intPerdiodsPerYear.ToString & " And " & _
                            NortaNix.SU.Fields.PayrollPeriod.ToString & " >= " & drvSalaryAmount(NortaNix.SU.Fields.FirstPeriod.ToString).ToString & " And " & _
                            NortaNix.SU.Fields.PayrollPeriod.ToString & " <= " & drvSalaryAmount(NortaNix.SU.Fields.LastPeriod.ToString).ToString & " And " & _
                            NortaNix.SU.Fields.Inactive.ToString & " = False And PartialStep = False"
                        ' Starting below any period forces a seed lookup on the first row.
                        intStep = Integer.MinValue
                        dcmPreviousAmount = 0
                        ' Sorting by period and then year groups each period's years in ascending
                        ' order. The chaining loop relies on this: a change of period triggers a
                        ' new seed, and each following year builds on the one before it.
                        dvPayrollYearPackage.Sort = NortaNix.SU.Fields.PayrollPeriod.ToString & "," & NortaNix.SU.Fields.PayrollYear.ToString
                        For Each drvSteps In dvPayrollYearPackage
                            ' Is it the first time in or next step
                            If intStep <> EVDEREL.EVDERELNumbers.IntegerValue(drvSteps.Row, NortaNix.SU.Fields.PayrollPeriod.ToString) Then
                                intStep = EVDEREL.EVDERELNumbers.IntegerValue(drvSteps.Row, NortaNix.SU.Fields.PayrollPeriod.ToString)
                                ' The seed is the Amount one year earlier in the same period. For
                                ' the first year after the base, that is the base-year row written
                                ' just above, so those edits must already be in the table.
                                dvPayrollYear.RowFilter = NortaNix.SU.Fields.PayrollYear.ToString & " = " & (EVDEREL.EVDERELNumbers.DecimalValue(drvSteps.Row, NortaNix.SU.Fields.PayrollYear.ToString) - 1).ToString & " And " & _
                                    NortaNix.SU.Fields.PayrollPeriod.ToString & " = " & intStep.ToString
                                dcmPreviousAmount = EVDEREL.EVDERELNumbers.DecimalValue(dvPayrollYear, NortaNix.SU.Fields.Amount.ToString)
                            End If

                            ' The result becomes the seed for the next year of the same period, so
                            ' increases compound. Worked example: seed 1060, SalaryAmount 0 and
                            ' PerOrAmt 103 give 1091.80, and the next year starts from 1091.80.
                            dcmPreviousAmount = Decimal.Round(EVDEREL.EVDERELNumbers.DecimalValue(drvSteps.Row, NortaNix.SU.Fields.SalaryAmount.ToString) + _
                                (EVDEREL.EVDERELNumbers.DecimalValue(drvSteps.Row, NortaNix.SU.Fields.PerOrAmt.ToString) * dcmPreviousAmount) / 100, intPackagePeriod)
                            drvSteps(NortaNix.SU.Fields.Amount.ToString) = dcmPreviousAmount
                        Next
                    Case CType(NortaNix.SU.CodeValues.DollarAmount, Integer)
                        ' Uses the same base-year-only match as the step case, so it does nothing
                        ' unless StepYear equals the base year.
                        dvPayrollYearPackage.RowFilter = NortaNix.SU.Fields.PayrollYear.ToString & " = " & drvSalaryAmount(NortaNix.SU.Fields.StepYear.ToString).ToString & " And " & _
                            NortaNix.SU.Fields.PayrollYear.ToString & " = " & intPerdiodsPerYear.ToString & " And " & _
                            NortaNix.SU.Fields.PayrollPeriod.ToString & " >= " & drvSalaryAmount(NortaNix.SU.Fields.FirstPeriod.ToString).ToString & " And " & _
                            NortaNix.SU.Fields.PayrollPeriod.ToString & " <= " & drvSalaryAmount(NortaNix.SU.Fields.LastPeriod.ToString).ToString & " And " & _
                            NortaNix.SU.Fields.Inactive.ToString & " = False And PartialStep = False"
                        For Each drvAnnual In dvPayrollYearPackage
                            ' ApplyPercent is written as the amount itself, only rounded to the
                            ' package's decimal places.
                            drvAnnual(NortaNix.SU.Fields.Amount.ToString) = Decimal.Round(dcmPackagepercent, intPackagePeriod)
                        Next
                        dvPayrollYearPackage.RowFilter = NortaNix.SU.Fields.PayrollYear.ToString & " >= " & drvSalaryAmount(NortaNix.SU.Fields.StepYear.ToString).ToString & " And " & _
                            NortaNix.SU.Fields.PayrollYear.ToString & " <= " & drvSalaryAmount(NortaNix.SU.Fields.LastYear.ToString).ToString & " And " & _
                            NortaNix.SU.Fields.PayrollYear.ToString & " > " & intPerdiodsPerYear.ToString & " And " & _
                            NortaNix.SU.Fields.PayrollPeriod.ToString & " >= " & drvSalaryAmount(NortaNix.SU.Fields.FirstPeriod.ToString).ToString & " And " & _
                            NortaNix.SU.Fields.PayrollPeriod.ToString & " <= " & drvSalaryAmount(NortaNix.SU.Fields.LastPeriod.ToString).ToString & " And " & _
                            NortaNix.SU.Fields.Inactive.ToString & " = False And PartialStep = False"
                        intStep = Integer.MinValue
                        dcmPreviousAmount = 0
                        dvPayrollYearPackage.Sort = NortaNix.SU.Fields.PayrollPeriod.ToString & "," & NortaNix.SU.Fields.PayrollYear.ToString
                        For Each drvSteps In dvPayrollYearPackage
                            ' Is it the first time in or next step
                            If intStep <> EVDEREL.EVDERELNumbers.IntegerValue(drvSteps.Row, NortaNix.SU.Fields.PayrollPeriod.ToString) Then
                                intStep = EVDEREL.EVDERELNumbers.IntegerValue(drvSteps.Row, NortaNix.SU.Fields.PayrollPeriod.ToString)
                                ' Unlike the step case, the seed is always the base-year row of
                                ' the current period, not the previous year.
                                dvPayrollYear.RowFilter = NortaNix.SU.Fields.PayrollYear.ToString & " = " & intPerdiodsPerYear.ToString & " And " & _
                                    NortaNix.SU.Fields.PayrollPeriod.ToString & " = " & intStep.ToString
                                dcmPreviousAmount = EVDEREL.EVDERELNumbers.DecimalValue(dvPayrollYear, NortaNix.SU.Fields.Amount.ToString)
                            End If

                            ' dcmPreviousAmount is not reassigned inside this loop, so every later
                            ' year is computed from the base amount rather than compounding.
                            ' Worked example: base 500, SalaryAmount 0 and PerOrAmt 104 give 520
                            ' for every later year in that period.
                            drvSteps(NortaNix.SU.Fields.Amount.ToString) = Decimal.Round(EVDEREL.EVDERELNumbers.DecimalValue(drvSteps.Row, NortaNix.SU.Fields.SalaryAmount.ToString) + _
                                (EVDEREL.EVDERELNumbers.DecimalValue(drvSteps.Row, NortaNix.SU.Fields.PerOrAmt.ToString) * dcmPreviousAmount) / 100, intPackagePeriod)
                        Next
                End Select
                ' Now we need to interpolate any partial steps

                dvPayrollYearPackage.RowFilter = NortaNix.SU.Fields.PayrollYear.ToString & " >= " & drvSalaryAmount(NortaNix.SU.Fields.StepYear.ToString).ToString & " And " & _
                    NortaNix.SU.Fields.PayrollYear.ToString & " <= " & drvSalaryAmount(NortaNix.SU.Fields.LastYear.ToString).ToString & " And " & _
                    NortaNix.SU.Fields.PayrollPeriod.ToString & " >= " & drvSalaryAmount(NortaNix.SU.Fields.FirstPeriod.ToString).ToString & " And " & _
                    NortaNix.SU.Fields.PayrollPeriod.ToString & " <= " & drvSalaryAmount(NortaNix.SU.Fields.LastPeriod.ToString).ToString & " And " & _
                    NortaNix.SU.Fields.Inactive.ToString & " = False And PartialStep = True And (" & NortaNix.SU.Fields.EndAmount.ToString & " Is Not Null or " & _
                    NortaNix.SU.Fields.Amount.ToString & " Is Not Null)"
                ' Walks the active partial-step rows in the window that have an EndAmount or
                ' Amount. Because this runs after the whole-year cases, the neighbouring years it
                ' reads already hold this calculation row's new amounts.
                For Each drvPayrollYear In dvPayrollYearPackage
                    intYear = EVDEREL.EVDERELNumbers.IntegerValue(drvPayrollYear.Row, NortaNix.SU.Fields.PayrollYear.ToString)
                    ' A partial step's PayrollYear carries a fraction, and subtracting the
                    ' IntegerValue part leaves the weight. For example, 3.25 with an integer part
                    ' of 3 gives 0.25.
                    dcmPercentIncrease = EVDEREL.EVDERELNumbers.DecimalValue(drvPayrollYear.Row, NortaNix.SU.Fields.PayrollYear.ToString) - intYear
                    dvPayrollYear.RowFilter = NortaNix.SU.Fields.PayrollYear.ToString & " = " & intYear.ToString & " And " & _
                        NortaNix.SU.Fields.PayrollPeriod.ToString & " = " & drvPayrollYear(NortaNix.SU.Fields.PayrollPeriod.ToString).ToString
                    dcmPreviousAmount = EVDEREL.EVDERELNumbers.DecimalValue(dvPayrollYear, NortaNix.SU.Fields.Amount.ToString)
                    dvPayrollYear.RowFilter = NortaNix.SU.Fields.PayrollYear.ToString & " = " & (intYear + 1).ToString & " And " & _
                        NortaNix.SU.Fields.PayrollPeriod.ToString & " = " & drvPayrollYear(NortaNix.SU.Fields.PayrollPeriod.ToString).ToString
                    dcmNextAmount = EVDEREL.EVDERELNumbers.DecimalValue(dvPayrollYear, NortaNix.SU.Fields.Amount.ToString)
                    ' This is linear interpolation between the two whole years. Worked example:
                    ' previous 1000, next 1100 and weight 0.25 give (1100 - 1000) * 0.25 + 1000 =
                    ' 1025.
                    drvPayrollYear(NortaNix.SU.Fields.Amount.ToString) = Decimal.Round((dcmNextAmount - dcmPreviousAmount) * dcmPercentIncrease + dcmPreviousAmount, intPackagePeriod)
                Next
            Next


            ' Send the updates with transactions
            cn.Open()
            ' If anything before this line throws, trnNg is still Nothing and the Catch skips the
            ' rollback.
            trnNg = cn.BeginTransaction()
            ' NgSalaryScheduleProcs is given the three commands together with the connection and
            ' transaction. It takes them as inserter, updater, deleter, while UpdateDataset below
            ' takes inserter, deleter, updater, so each call's argument order must match its own
            ' signature.
            Me.NgSalaryScheduleProcs(NgSalaryAmountInserter, NgSalaryAmountUpdater, NgSalaryAmountDeleter, cn, trnNg)

            ' Sends the pending row changes of the loaded table through the three commands, all
            ' inside the open transaction.
            SqlHelper.UpdateDataset(NgSalaryAmountInserter, NgSalaryAmountDeleter, NgSalaryAmountUpdater, dsPayrollYears, dsPayrollYears.Tables(0).TableName)

            ' The whole update commits here as one unit.
            If trnNg IsNot Nothing Then
                ' Nothing reaches the database permanently until this commit.
                trnNg.Commit()
            End If
        Catch vException As Exception
            ' The exception is turned into the returned UpdateResults rather than rethrown, so
            ' callers must inspect the result to detect failure.
            results = Me.SystemExceptionMessage(vException)
            If trnNg IsNot Nothing Then trnNg.Rollback()
        Finally
            ' Runs on both the success and the failure path, closing the connection only if it was
            ' actually opened.
            If cn IsNot Nothing AndAlso cn.State <> ConnectionState.Closed Then
                cn.Close()
            End If
            ' Disposed even when it was never opened, for example when loading failed before
            ' cn.Open.
            cn.Dispose()

        End Try
        Return results
    End Function
End Class
