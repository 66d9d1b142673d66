' Recomputes the salary and average salary of each employee salary row in one negotiation package,
' plus each period's total, and saves both tables in one transaction. RecalculateSalaryTotals
' loads the package into a local DataSet. It walks the caller's recalculation rows in sorted
' order, and for each one picks the periods inside that row's key and end-date range, then each
' period's salary rows. The formula depends on the package type and, for consultant packages, on
' the recalculation row's rate type. RecalcDeleteNulls runs before the walk, because each range
' value is pasted as text into a filter expression and an empty one would leave that expression
' incomplete.
Option Compare Text
Option Explicit On

Imports System.Data.SqlClient
Imports JalnoRen.Data
Imports NortaNix

Partial Public Class Negotiations
    Inherits SasBusiness

#Region "Periods"

#Region " Recalculate Salary Totals "

    ''' <summary>
    ''' Recalculates period and employee salary totals for one package from the recalculation rows
    ''' in dsSalTotCalc and saves them in one transaction. Rows with any range field null are
    ''' deleted from the caller's DataSet.
    ''' </summary>
    Public Function RecalculateSalaryTotals(ByVal dsSalTotCalc As DataSet, _
                                            ByVal PackageKey As Integer) As NortaNix.UpdateResults

        ' The connection is opened only after all calculations are done, so the transaction covers
        ' just the two table updates.
        Dim cn As New SqlConnection(ConnectionString())
        Dim txn As SqlTransaction = Nothing

        ' These three commands are shared by both table updates; each Procs call below sets them
        ' up again for its own table.
        Dim cmdUpd As New SqlClient.SqlCommand
        Dim cmdDel As New SqlClient.SqlCommand
        Dim cmdIns As New SqlClient.SqlCommand

        ' Returned unchanged when everything succeeds; the Catch block replaces it with the
        ' exception result.
        Dim updres As New NortaNix.UpdateResults(0, "")

        Try
            ' Everything is computed in this local copy of the package, and only the database
            ' update makes the changes last; the caller's dsSalTotCalc is touched only by the
            ' deletes in RecalcDeleteNulls.
            Dim ds As DataSet = GetDataSet(SU.Procedures.Select.Negotiations_Package.ToString, "@PackageKey", PackageKey)

            ' -------------------------------------------------
            ' Create vies on all the tables so we can filter on current package
            Dim dvNgPerSal As New DataView(ds.Tables(SU.Tables.Negotiations_Period_Salaries.ToString))
            Dim dvNgEmpDetail As New DataView(ds.Tables(SU.Tables.Negotiations_Employees.ToString))

            Dim dvNgEmpNgRates As New DataView(ds.Tables(SU.Tables.Negotiations_Employees.ToString & SU.Fields.Negotiation_Rates.ToString))
            Dim dvNgRates As New DataView(ds.Tables(SU.Tables.Negotiations_Periods.ToString & SU.Fields.Negotiation_Rates.ToString))
            Dim dvPeriod As New DataView(ds.Tables(SU.Tables.Negotiations_Periods.ToString))
            Dim PackageType As NortaNix.SU.LookUpValues.PackageTypes
            ' Reads the first Negotiations row; if the package has none, Rows(0) throws and the
            ' failure is returned through the Catch block.
            PackageType = CInt(ds.Tables(SU.Tables.Negotiations.ToString()).Rows(0).Item(SU.Fields.Negotiation_Package_Type_Key.ToString()))

            Dim dvSalTotCalc As New DataView(dsSalTotCalc.Tables(0))
            ' The sort sets the processing order. When two recalculation rows cover the same
            ' period, the later row in this order resets that period's total and rates and writes
            ' its own.
            dvSalTotCalc.Sort = SU.Fields.Product_Category_Pool_Key.ToString & ", " & _
                                SU.Fields.Employee_Type_Key.ToString & ", " & _
                                SU.Fields.Employee_Negotiation_Rates_Key.ToString & ", " & _
                                SU.Fields.Effective_Date.ToString
            ' Must run before the loop so no row with a null range value reaches the period filter
            ' below.
            RecalcDeleteNulls(dvSalTotCalc)
            Dim drvSalTotCalc As DataRowView
            For Each drvSalTotCalc In dvSalTotCalc
                Dim PeriodsPerYear As Integer
                Dim Raise As Decimal
                Dim OH As Decimal
                Dim FringeRate As Decimal
                Dim POH As Decimal
                Dim Retro As Boolean

                PeriodsPerYear = EVDEREL.EVDERELNumbers.IntegerValue(drvSalTotCalc.Row, SU.Fields.Negotiation_Periods_Year.ToString)
                Raise = EVDEREL.EVDERELNumbers.DecimalValue(drvSalTotCalc.Row, SU.Fields.Negotiation_Recalculation_Percent.ToString)
                OH = EVDEREL.EVDERELNumbers.DecimalValue(drvSalTotCalc.Row, SU.Fields.Service_Rate.ToString)
                FringeRate = EVDEREL.EVDERELNumbers.DecimalValue(drvSalTotCalc.Row, SU.Fields.Fringe_Rate.ToString)
                POH = EVDEREL.EVDERELNumbers.DecimalValue(drvSalTotCalc.Row, SU.Fields.POH_Rate.ToString)
                Retro = EVDEREL.EVDERELMisc.BooleanValue(drvSalTotCalc.Row, SU.Fields.Recalculation_Retro.ToString)

                ' Selects the periods whose key lies between the first two range values of the
                ' recalculation row and whose end date lies between the other two. Each bound is
                ' inclusive and enters the expression through its ToString text.
                dvPeriod.RowFilter = SU.Fields.Negotiation_Periods_Key.ToString & " >= " & drvSalTotCalc.Item(SU.Fields.Employee_Negotiation_Rates_Key.ToString).ToString & _
                    " And " & SU.Fields.Negotiation_Periods_Key.ToString & " <= " & drvSalTotCalc.Item(SU.Fields.Effective_Date.ToString).ToString & _
                    " And " & SU.Fields.Negotiation_Periods_End_Date.ToString & " >= " & drvSalTotCalc.Item(SU.Fields.Product_Category_Pool_Key.ToString).ToString & _
                    " And " & SU.Fields.Negotiation_Periods_End_Date.ToString & " <= " & drvSalTotCalc.Item(SU.Fields.Employee_Type_Key.ToString).ToString
                ' Periods with equal end dates are taken in key order, so the loop over them runs
                ' in a fixed order.
                dvPeriod.Sort = SU.Fields.Negotiation_Periods_End_Date.ToString & ", " & SU.Fields.Negotiation_Periods_Key.ToString

                ' Loop through each period to set the Salary Schedules
                Dim drvPeriod As DataRowView
                For Each drvPeriod In dvPeriod

                    ' A period flagged not to be used loses its rates and total (set to DBNull)
                    ' and never has salaries added to its total below.
                    If EVDEREL.EVDERELMisc.BooleanValue(drvPeriod.Row, SU.Fields.Negotiation_Recalculation_Do_Not_Use.ToString) Then
                        drvPeriod.Item(SU.Fields.Service_Rate.ToString) = DBNull.Value
                        drvPeriod.Item(SU.Fields.Negotiation_Recalculation_Percent.ToString) = DBNull.Value
                        drvPeriod.Item(SU.Fields.Fringe_Rate.ToString) = DBNull.Value
                        drvPeriod.Item(SU.Fields.POH_Rate.ToString) = DBNull.Value
                        drvPeriod.Item(SU.Fields.Negotiation_Periods_Salaries_Total_Negotiated_Salary.ToString) = DBNull.Value
                    Else
                        ' Only rates given on the recalculation row overwrite the period. A null
                        ' there keeps the period's existing rate, while the local variable holds
                        ' whatever DecimalValue returned for the null.
                        If drvSalTotCalc.Item(SU.Fields.Service_Rate.ToString) IsNot DBNull.Value Then drvPeriod.Item(SU.Fields.Service_Rate.ToString) = OH
                        If drvSalTotCalc.Item(SU.Fields.Negotiation_Recalculation_Percent.ToString) IsNot DBNull.Value Then drvPeriod.Item(SU.Fields.Negotiation_Recalculation_Percent.ToString) = Raise
                        If drvSalTotCalc.Item(SU.Fields.Fringe_Rate.ToString) IsNot DBNull.Value Then drvPeriod.Item(SU.Fields.Fringe_Rate.ToString) = FringeRate
                        If drvSalTotCalc.Item(SU.Fields.POH_Rate.ToString) IsNot DBNull.Value Then drvPeriod.Item(SU.Fields.POH_Rate.ToString) = POH
                        ' The total restarts at zero here and is built up from the salary rows in
                        ' the loop below.
                        drvPeriod.Item(SU.Fields.Negotiation_Periods_Salaries_Total_Negotiated_Salary.ToString) = 0
                    End If

                    ' Set Salary schedules
                    Dim drvNgPerSal As DataRowView
                    ' The end date is written as an invariant #...# literal with seven fractional
                    ' digits, so the match does not depend on the current culture and keeps the
                    ' full time part.
                    dvNgPerSal.RowFilter = SU.Fields.Negotiation_Periods_Key.ToString & " = " & drvPeriod.Item(SU.Fields.Negotiation_Periods_Key.ToString).ToString & _
                                " And " & SU.Fields.Negotiation_Periods_End_Date.ToString & " = " & String.Format(System.Globalization.CultureInfo.InvariantCulture, "#{0:yyyy-MM-dd'T'HH:mm:ss.fffffff}#", drvPeriod.Item(SU.Fields.Negotiation_Periods_End_Date.ToString))
                    For Each drvNgPerSal In dvNgPerSal
                        Dim drvNgEmpDetail As DataRow
                        ' Each salary row maps to at most one employee detail row, found by its
                        ' salaries key; only the first match is used.
                        dvNgEmpDetail.RowFilter = SU.Fields.Negotiation_Periods_Salaries_Key.ToString & "=" & drvNgPerSal.Item(SU.Fields.Negotiation_Periods_Salaries_Key.ToString).ToString
                        If dvNgEmpDetail.Count = 0 Then
                            ' With no detail row yet, a new one is created holding the package,
                            ' salaries, period key and end date. It is added to the local table
                            ' and inserted by the save below.
                            drvNgEmpDetail = dvNgEmpDetail.Table.NewRow
                            drvNgEmpDetail.Item(SU.Fields.Negotiation_Key.ToString) = PackageKey
                            drvNgEmpDetail.Item(SU.Fields.Negotiation_Periods_Salaries_Key.ToString) = drvNgPerSal.Item(SU.Fields.Negotiation_Periods_Salaries_Key.ToString)
                            drvNgEmpDetail.Item(SU.Fields.Negotiation_Periods_Key.ToString) = drvNgPerSal.Item(SU.Fields.Negotiation_Periods_Key.ToString)
                            drvNgEmpDetail.Item(SU.Fields.Negotiation_Periods_End_Date.ToString) = drvNgPerSal.Item(SU.Fields.Negotiation_Periods_End_Date.ToString)
                            drvNgEmpDetail.Table.Rows.Add(drvNgEmpDetail)
                        Else
                            drvNgEmpDetail = dvNgEmpDetail.Item(0).Row
                        End If
                        ' Rows in an unused period get zero salary and average, but the period
                        ' total stays DBNull.
                        If EVDEREL.EVDERELMisc.BooleanValue(drvPeriod.Row, SU.Fields.Negotiation_Recalculation_Do_Not_Use.ToString) Then
                            drvNgEmpDetail.Item(SU.Fields.Negotiation_Periods_Salaries_Salary.ToString) = 0
                            drvNgEmpDetail.Item(SU.Fields.Negotiation_Periods_Average_Salary.ToString) = 0
                        Else
                            Dim Salary As Decimal = 0
                            Dim Average As Decimal = 0
                            Dim WorkPeriods As Decimal
                            WorkPeriods = EVDEREL.EVDERELNumbers.DecimalValue(drvNgPerSal.Row, SU.Fields.Period_Days.ToString)
                            ' Zero or missing period days count as 1, so the average divisions
                            ' below cannot divide by zero.
                            If WorkPeriods = 0 Then WorkPeriods = 1
                            ' A package type outside these three cases leaves Salary and Average
                            ' at 0, and those zeros are still written and added.
                            Select Case PackageType
                                Case NortaNix.SU.LookUpValues.PackageTypes.Consultant
                                    ' A rate type outside the three cases leaves Salary at 0
                                    ' before the increase and overhead steps.
                                    Select Case CInt(drvSalTotCalc.Item(SU.Fields.Employee_Negotiation_Rates_Rate_Type_Key.ToString))
                                        Case NortaNix.SU.LookUpValues.Employee_Negotiation_Rate_Types.Hourly
                                            dvNgEmpNgRates.RowFilter = SU.Fields.Employee_Key.ToString & " = " & drvNgPerSal.Item(SU.Fields.Employee_Key.ToString).ToString
                                            ' The base amount is scaled by the period's rate field
                                            ' as a percent, so a base of 5000 with a rate of 100
                                            ' gives 5000.
                                            Salary = EVDEREL.EVDERELNumbers.DecimalValue(dvNgEmpNgRates, SU.Fields.Negotiation_Periods_Salaries_Salary.ToString) * EVDEREL.EVDERELNumbers.DecimalValue(drvPeriod.Row, SU.Fields.Negotiation_Periods_Salaries_Hourly_Rate.ToString) / 100

                                        Case NortaNix.SU.LookUpValues.Employee_Negotiation_Rate_Types.Period
                                            dvNgRates.RowFilter = SU.Fields.Employee_Key.ToString & " = " & drvNgPerSal.Item(SU.Fields.Employee_Key.ToString).ToString
                                            Salary = EVDEREL.EVDERELNumbers.DecimalValue(dvNgRates, SU.Fields.Employee_Negotiation_Rates_Rate.ToString) * EVDEREL.EVDERELNumbers.DecimalValue(drvPeriod.Row, SU.Fields.Negotiation_Periods_Salaries_Hourly_Rate.ToString) / 100

                                        Case NortaNix.SU.LookUpValues.Employee_Negotiation_Rate_Types.Day
                                            Salary = EVDEREL.EVDERELNumbers.DecimalValue(drvPeriod.Row, SU.Fields.Employee_Negotiation_Rates_Rate.ToString)
                                    End Select

                                    ' Amounts are rounded to 2 decimal places, to even, so
                                    ' 1234.5678 becomes 1234.57 and 2.345 becomes 2.34.
                                    Salary = Math.Round(Salary * EVDEREL.EVDERELNumbers.DecimalValue(drvNgPerSal.Row, SU.Fields.Negotiation_Periods_Percent_Increase.ToString), 2)
                                    ' Overhead is the rounded POH percent plus a flat OH amount.
                                    ' With 5150.00, a POH of 10 and an OH of 50: 5150 + 515.00 +
                                    ' 50 = 5715.00. Over 20 period days the average below is
                                    ' 285.75.
                                    Salary = Salary + (Math.Round(Salary * EVDEREL.EVDERELNumbers.DecimalValue(drvNgPerSal.Row, SU.Fields.Negotiation_Recalculation_POH_Rate.ToString) / 100, 2) + EVDEREL.EVDERELNumbers.DecimalValue(drvNgPerSal.Row, SU.Fields.Negotiation_Recalculation_OH_Rate.ToString))
                                    Average = Math.Round(Salary / WorkPeriods, 2)

                                Case NortaNix.SU.LookUpValues.PackageTypes.Assignment
                                    ' When neither a service rate nor a raise is positive, the
                                    ' period's own rate is the starting average and no raise or
                                    ' overhead is applied.
                                    If OH <= 0 And Raise <= 0 Then
                                        Average = EVDEREL.EVDERELNumbers.DecimalValue(drvPeriod.Row, SU.Fields.Employee_Negotiation_Rates_Rate.ToString)
                                    Else
                                        Average = EVDEREL.EVDERELNumbers.DecimalValue(drvNgPerSal.Row, SU.Fields.Negotiation_Recalculation_Rate.ToString)
                                        ' The raise is a percent and the service rate a flat
                                        ' add-on, applied in that order. A rate of 40 with a 5
                                        ' raise and an OH of 3 gives 42, then 45.
                                        If Raise > 0 And Average > 0 Then Average = Average + (Average * Raise / 100)
                                        If OH > 0 And Average > 0 Then Average = Average + OH
                                    End If
                                    ' Adds the rounded POH percent, the flat recalculation OH, and
                                    ' the OH rate times the fringe rate. Starting from 45 with a
                                    ' POH of 10, an OH of 1, an OH rate of 2 and a fringe of 0.5:
                                    ' 45 + 5.50 + 1 = 51.50.
                                    Average = Average + ((Math.Round(Average * EVDEREL.EVDERELNumbers.DecimalValue(drvNgPerSal.Row, SU.Fields.Negotiation_Recalculation_POH_Rate.ToString) / 100, 2) + EVDEREL.EVDERELNumbers.DecimalValue(drvNgPerSal.Row, SU.Fields.Negotiation_Recalculation_OH_Rate.ToString)) + EVDEREL.EVDERELNumbers.DecimalValue(drvNgPerSal.Row, SU.Fields.OH_Rate.ToString) * FringeRate)
                                    Average = Math.Round(Average, 2)
                                    ' Here the salary comes from the average rather than the
                                    ' reverse; 51.50 times a fee rate of 160 gives 8240.00.
                                    Salary = Math.Round(Average * EVDEREL.EVDERELNumbers.DecimalValue(drvNgPerSal.Row, SU.Fields.Negotiation_Recalculation_Fee_Rate.ToString), 2)

                                Case NortaNix.SU.LookUpValues.PackageTypes.Project
                                    If OH <= 0 And Raise <= 0 Then
                                        ' Without a positive service rate or raise, the period
                                        ' rate is multiplied by the salary row's percent-increase
                                        ' factor.
                                        Salary = EVDEREL.EVDERELNumbers.DecimalValue(drvPeriod.Row, SU.Fields.Employee_Negotiation_Rates_Rate.ToString) * EVDEREL.EVDERELNumbers.DecimalValue(drvNgPerSal.Row, SU.Fields.Negotiation_Periods_Percent_Increase.ToString)
                                    Else
                                        Salary = EVDEREL.EVDERELNumbers.DecimalValue(drvNgPerSal.Row, SU.Fields.Negotiation_Recalculation_Rate.ToString)
                                        If Raise > 0 And Salary > 0 Then Salary = Salary + (Salary * Raise / 100)
                                        If OH > 0 And Salary > 0 Then Salary = Salary + OH
                                    End If
                                    Salary = Salary + ((Math.Round(Salary * EVDEREL.EVDERELNumbers.DecimalValue(drvNgPerSal.Row, SU.Fields.Negotiation_Recalculation_POH_Rate.ToString) / 100, 2) + EVDEREL.EVDERELNumbers.DecimalValue(drvNgPerSal.Row, SU.Fields.Negotiation_Recalculation_OH_Rate.ToString)) + EVDEREL.EVDERELNumbers.DecimalValue(drvNgPerSal.Row, SU.Fields.OH_Rate.ToString) * FringeRate)
                                    ' Add the share
                                    Dim Share As Decimal = EVDEREL.EVDERELNumbers.DecimalValue(drvNgPerSal.Row, SU.Fields.Negotiation_Recalculation_Share_Percent.ToString)
                                    Dim Pct As Decimal = EVDEREL.EVDERELNumbers.DecimalValue(drvNgPerSal.Row, SU.Fields.Negotiation_Recalculation_Product_Category_Pool_Share_Pct.ToString)
                                    ' The share adjustment applies only when the pool share
                                    ' percent is nonzero. With Salary 1000, Share 50 and Pct 20,
                                    ' the retro case adds 1000 / 50 × 20 = 400. Otherwise, with a
                                    ' POH of 10, it adds 10 × 20 = 200.
                                    If Pct <> 0 Then
                                        If Share > 0 And Retro = True Then
                                            Salary = Salary + ((Salary / Share) * Pct)
                                        ElseIf POH > 0 Then
                                            Salary = Salary + (POH * Pct)
                                        End If
                                    End If
                                    Salary = Math.Round(Salary, 2)
                                    ' The unrounded project salary is rounded once here, after all
                                    ' additions.
                                    Average = Math.Round(Salary / WorkPeriods, 2)
                            End Select
                            drvNgEmpDetail.Item(SU.Fields.Negotiation_Periods_Salaries_Salary.ToString) = Salary
                            drvNgEmpDetail.Item(SU.Fields.Negotiation_Periods_Average_Salary.ToString) = Average
                            ' Adds this row's salary to the period total that was reset to zero
                            ' above.
                            drvPeriod.Item(SU.Fields.Negotiation_Periods_Salaries_Total_Negotiated_Salary.ToString) = EVDEREL.EVDERELNumbers.DecimalValue(drvPeriod.Row, SU.Fields.Negotiation_Periods_Salaries_Total_Negotiated_Salary.ToString) + Salary
                        End If
                    Next drvNgPerSal
                Next drvPeriod
            Next drvSalTotCalc

            ' Do the updates
            cn.Open()
            ' Both table updates share this one transaction, so the periods and employee rows are
            ' saved or rolled back together.
            txn = cn.BeginTransaction

            ' Period rows are saved before employee detail rows; each save first points the shared
            ' commands at its own procedures.
            NgSalaryScheduleProcs(cmdUpd, cmdIns, cmdDel, cn, txn)
            SqlHelper.UpdateDataset(cmdUpd, cmdDel, cmdIns, ds, SU.Tables.Negotiations_Periods.ToString)

            NgEmployeeNegotiationRatesProcs(cmdUpd, cmdIns, cmdDel, cn, txn)
            SqlHelper.UpdateDataset(cmdUpd, cmdDel, cmdIns, ds, SU.Tables.Negotiations_Employees.ToString)

            ' Reached only if both updates returned without throwing.
            If Not txn Is Nothing Then txn.Commit()

        Catch ex As Exception
            ' Any failure is turned into the result instead of being thrown. This covers
            ' calculation errors raised before the transaction begins, when txn is still Nothing
            ' and nothing is rolled back.
            updres = SystemExceptionMessage(ex)
            If Not txn Is Nothing Then txn.Rollback()
        Finally
            ' Closes the connection whether the save committed, rolled back or never opened.
            If Not cn Is Nothing Then If cn.State <> ConnectionState.Closed Then cn.Close()
            cn.Dispose()
        End Try

        Return updres

    End Function
    ''' <summary>
    ''' Removes rows with any of the four range fields null, so no row reaches the period filter with
    ''' a missing bound.
    ''' </summary>
    Private Sub RecalcDeleteNulls(ByVal dvRecalc As DataView)
        ' Delete any rows where the key fields are null
        dvRecalc.RowFilter = SU.Fields.Employee_Negotiation_Rates_Key.ToString & " is null  Or  " & SU.Fields.Effective_Date.ToString & " is  null   " & _
            "Or  " & SU.Fields.Product_Category_Pool_Key.ToString & " is  null   Or  " & SU.Fields.Employee_Type_Key.ToString & " is  null  "
        ' A deleted row drops out of the filtered view, so the count shrinks on each pass and the
        ' loop stops once no null-bound rows remain.
        Do Until dvRecalc.Count = 0
            dvRecalc.Item(0).Row.Delete()
        Loop
        ' Clearing the filter makes the view show every remaining row again in the caller's sort
        ' order, ready for the main loop.
        dvRecalc.RowFilter = ""
    End Sub

#End Region


#End Region

End Class
