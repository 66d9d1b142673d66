' Builds two retirement-contribution reports on a payroll form derived from frmPr403b, binds each
' to a grid and exports it to CSV. The current-year report has one row per employee, with
' per-pay-period amounts for numbered 403(b) and Roth vendor slots, 457 and 401(k) amounts, and
' year-to-date totals; the history report has gross salary and contributions for each calendar
' year. Each generator first rebuilds its column dictionary, turns it into a DataTable through
' SetTableColumns, fills rows from datasets returned by Payroll.Generate403b, and hands the same
' dictionary to ResetGridColumns and ExportReport, so the dictionary, table and grid must stay in
' step. SetReferenceTables must run before ContributionReportGenerate, because the generator's
' drop-down binds to the table it creates. Option Compare Text makes string comparisons
' case-insensitive, including the employment-status Select Case.
Option Compare Text

Imports JalnoRen.SasControls
Imports EVDEREL
Imports NortaNix.SU
Imports JalnoRen.Business
Imports JalnoRen.Interfaces

<CLSCompliant(False)> _
Public Class frmPr403bTSA
    Inherits frmPr403b
    ''' <summary>
    ''' Two-row Code/Description lookup (P = Pension Plan, I = Investment Plan) built by
    ''' SetReferenceTables and used as the drop-down source for the PensionPlanOrInvestmentPlan grid
    ''' column; it is Nothing until that method runs.
    ''' </summary>
    Dim dtRetirementType As DataTable

    ''' <summary>
    ''' Rebuilds colContributionColumns with the base layout of the current-year report, in display
    ''' order: employee details, five 403(b) vendor slots, one Roth slot, single 457 and 401(k)
    ''' slots, and year-to-date totals. ContributionReportGenerate may add extra vendor slots while
    ''' it runs, so it calls this first to drop slots left over from an earlier run. Any exception
    ''' is logged and swallowed, which can leave a partly filled dictionary.
    ''' </summary>
    Private Sub ResetContributionColumns()
        Try
            ' A populated dictionary is replaced so the Add calls below cannot fail on duplicate
            ' keys; an empty one is simply reused.
            If Me.colContributionColumns.Count <> 0 Then
                Me.colContributionColumns = New Dictionary(Of String, ReportColumns)
            End If
            'employee info
            Me.colContributionColumns.Add(Fields.EmplFirst.ToString, New ReportColumns("", GetType(String), True, True, Nothing, 0))
            Me.colContributionColumns.Add(Fields.EmplLast.ToString, New ReportColumns("", GetType(String), True, True, Nothing, 0))
            Me.colContributionColumns.Add(Fields.EmplMi.ToString, New ReportColumns("Middle Initial", GetType(String), True, True, Nothing, 1))
            ' EmploymentStatus is filled either from the employee status or from the Personnel2
            ' value, whichever the generator writes last.
            Me.colContributionColumns.Add("EmploymentStatus", New ReportColumns(GetType(String)))
            Me.colContributionColumns.Add(Fields.TaxIdno.ToString, New ReportColumns("Social Security #", GetType(String), True, True, Nothing, 11))
            Me.colContributionColumns.Add(Fields.EmplAddress.ToString, New ReportColumns("", GetType(String), True, True, Nothing, 0))
            Me.colContributionColumns.Add(Fields.EmplCity.ToString, New ReportColumns("", GetType(String), True, True, Nothing, 0))
            Me.colContributionColumns.Add(Fields.EmplState.ToString, New ReportColumns("State", GetType(String), True, True, Nothing, 2))
            Me.colContributionColumns.Add(Fields.EmplZip.ToString, New ReportColumns("Zip", GetType(String), True, True, Nothing, 10))
            Me.colContributionColumns.Add(Fields.EmplHomePhone.ToString, New ReportColumns("Phone", GetType(String), True, True, Nothing, 30))
            Me.colContributionColumns.Add(Fields.EmplDob.ToString, New ReportColumns(GetType(Date)))
            Me.colContributionColumns.Add("WorksiteName", New ReportColumns(GetType(String)))
            Me.colContributionColumns.Add("WorksiteNumber", New ReportColumns(GetType(String)))
            ' ProjectedAnnualSalary takes the Pp4 value from the employee's first worksheet row.
            Me.colContributionColumns.Add("ProjectedAnnualSalary", New ReportColumns(GetType(Decimal), 0))
            Me.colContributionColumns.Add(Fields.YodAdjSrv.ToString, New ReportColumns(GetType(Integer), 0))
            ' Filled from the employee's YearsDetermined field, while the AdjustedService value
            ' goes into the YodAdjSrv column above.
            Me.colContributionColumns.Add("YearsOfService", New ReportColumns("Years Employed by County", GetType(Integer), True, True, 0, 0))
            Me.colContributionColumns.Add(Fields.YodHireDate.ToString, New ReportColumns("Original Hire Date", GetType(Date)))
            Me.colContributionColumns.Add("ContinuousHireDate", New ReportColumns("Continuous Hire Date", GetType(Date)))
            Me.colContributionColumns.Add("YearsUnderFRS", New ReportColumns("Years Under FRS", GetType(Integer), False, True, 0, 0))

            ' Slots 1 to 5 are numbered in the order the employee's 403(b) deduction rows are
            ' read. The generator starts intCount402 at 5 to match these five predefined slots and
            ' adds slot 6 onward only when an employee needs it.
            Me.colContributionColumns.Add("VendorName403b1", New ReportColumns("403(b) Vendor Name", GetType(String), True, True, Nothing, 0))
            Me.colContributionColumns.Add("PerPayPeriod403b1", New ReportColumns("403(b) Per Pay Period", GetType(Decimal), True, True, 0, 0))
            Me.colContributionColumns.Add("PerPayPeriod403bER1", New ReportColumns("403(b) Per Pay Period ER", GetType(Decimal), True, True, 0, 0))
            Me.colContributionColumns.Add("VendorName403b2", New ReportColumns("2nd 403(b) Vendor Name", GetType(String), True, True, Nothing, 0))
            Me.colContributionColumns.Add("PerPayPeriod403b2", New ReportColumns("2nd 403(b) Per Pay Period", GetType(Decimal), True, True, 0, 0))
            Me.colContributionColumns.Add("PerPayPeriod403bER2", New ReportColumns("2nd 403(b) Per Pay Period ER", GetType(Decimal), True, True, 0, 0))

            Me.colContributionColumns.Add("VendorName403b3", New ReportColumns("3rd 403(b) Vendor Name", GetType(String), True, True, Nothing, 0))
            Me.colContributionColumns.Add("PerPayPeriod403b3", New ReportColumns("3rd 403(b) Per Pay Period", GetType(Decimal), True, True, 0, 0))
            Me.colContributionColumns.Add("PerPayPeriod403bER3", New ReportColumns("3rd 403(b) Per Pay Period ER", GetType(Decimal), True, True, 0, 0))

            Me.colContributionColumns.Add("VendorName403b4", New ReportColumns("4th 403(b) Vendor Name", GetType(String), True, True, Nothing, 0))
            Me.colContributionColumns.Add("PerPayPeriod403b4", New ReportColumns("4th 403(b) Per Pay Period", GetType(Decimal), True, True, 0, 0))
            Me.colContributionColumns.Add("PerPayPeriod403bER4", New ReportColumns("4th 403(b) Per Pay Period ER", GetType(Decimal), True, True, 0, 0))

            Me.colContributionColumns.Add("VendorName403b5", New ReportColumns("5th 403(b) Vendor Name", GetType(String), True, True, Nothing, 0))
            Me.colContributionColumns.Add("PerPayPeriod403b5", New ReportColumns("5th 403(b) Per Pay Period", GetType(Decimal), True, True, 0, 0))
            Me.colContributionColumns.Add("PerPayPeriod403bER5", New ReportColumns("5th 403(b) Per Pay Period ER", GetType(Decimal), True, True, 0, 0))

            Me.colContributionColumns.Add("VendorName457", New ReportColumns("457 Vendor Name", GetType(String), True, True, Nothing, 0))
            Me.colContributionColumns.Add("PerPayPeriod457", New ReportColumns("457 Per Pay Period", GetType(Decimal), True, True, 0, 0))
            Me.colContributionColumns.Add("PerPayPeriod457ER", New ReportColumns("457 Per Pay Period ER", GetType(Decimal), True, True, 0, 0))

            ' The YTD columns are summed from the year-to-date deduction rows that Generate403b
            ' returns, not from the current batch shown on the form.
            Me.colContributionColumns.Add("YTDSalary", New ReportColumns("Salary YTD", GetType(Decimal), True, True, 0, 0))
            Me.colContributionColumns.Add("YTD403b", New ReportColumns("403(b) YTD", GetType(Decimal), True, True, 0, 0))
            Me.colContributionColumns.Add("YTD403bER", New ReportColumns("403(b) YTD ER", GetType(Decimal), True, True, 0, 0))
            Me.colContributionColumns.Add("YTD457", New ReportColumns("457 YTD", GetType(Decimal), True, True, 0, 0))
            Me.colContributionColumns.Add("YTD457ER", New ReportColumns("457 YTD ER", GetType(Decimal), True, True, 0, 0))
            Me.colContributionColumns.Add("YTD401k", New ReportColumns("401(k) YTD", GetType(Decimal), True, True, 0, 0))
            Me.colContributionColumns.Add("YTD401kER", New ReportColumns("401(k) YTD ER", GetType(Decimal), True, True, 0, 0))
            Me.colContributionColumns.Add("YTD401a", New ReportColumns("401(a) YTD", GetType(Decimal), True, True, 0, 0))
            Me.colContributionColumns.Add("YTD401aER", New ReportColumns("401(a) YTD ER", GetType(Decimal), True, True, 0, 0))

            Me.colContributionColumns.Add("SickAndAnnualLeavePay", New ReportColumns("", GetType(Decimal), True, True, 0, 0))
            ' Holds the single code P or I, set from the retirement and 401(a) deduction columns;
            ' the grid shows it as a drop-down over dtRetirementType.
            Me.colContributionColumns.Add("PensionPlanOrInvestmentPlan", New ReportColumns("Pension Plan or Investment Plan", GetType(String), True, True, Nothing, 1))

            ' Only one Roth slot is predefined, matching intCountRoth = 1 in the generator.
            ' Further Roth slots are added on demand with ordinal labels.
            Me.colContributionColumns.Add("YTDRoth", New ReportColumns("Roth Contributions YTD", GetType(Decimal), True, True, 0, 0))
            Me.colContributionColumns.Add("YTDRothER", New ReportColumns("Roth Contributions YTD ER", GetType(Decimal), True, True, 0, 0))
            Me.colContributionColumns.Add("VendorNameRoth1", New ReportColumns("Roth 403(b) Vendor", GetType(String), True, True, Nothing, 0))
            Me.colContributionColumns.Add("PerPayPeriodRoth1", New ReportColumns("Roth Per Pay Period", GetType(Decimal), True, True, 0, 0))
            Me.colContributionColumns.Add("PerPayPeriodRothER1", New ReportColumns("Roth Per Pay Period ER", GetType(Decimal), True, True, 0, 0))

            ' Filled only when the DateCompare test in the generator returns 1; otherwise the cell
            ' stays empty.
            Me.colContributionColumns.Add(Fields.EmplAdd403.ToString, New ReportColumns(GetType(Date)))
            Me.colContributionColumns.Add("VendorName401k", New ReportColumns("401(k) Vendor Name", GetType(String), True, True, Nothing, 0))
            Me.colContributionColumns.Add("PerPayPeriod401k", New ReportColumns("401(k) Per Pay Period", GetType(Decimal), True, True, 0, 0))
            Me.colContributionColumns.Add("PerPayPeriod401kER", New ReportColumns("401(k) Per Pay Period ER", GetType(Decimal), True, True, 0, 0))
        Catch ex As Exception
            ' Errors go to LogError with this method's name and do not reach the caller.
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Builds the current-year contribution report for the employees in dsCurrent. It finds the
    ''' latest end date among finalized batches, requests the "Annual" dataset from Generate403b for
    ''' posted batches of that calendar year, then fills one row per employee from current
    ''' deductions, personnel, worksheet and year-to-date data. It returns True once the grid is
    ''' bound; on any exception it logs the error, and the function falls through to the default
    ''' Boolean value, False.
    ''' </summary>
    Protected Overrides Function ContributionReportGenerate(ByVal dsCurrent As DataSet) As Boolean
        Try
            Dim dvBatches As DataView
            Dim batchDate As Date
            Dim ds403b As DataSet
            Dim dtnew As DataTable
            Dim dvEmpl, dvDeduct, dvPersonnel, dvWksht As DataView
            Dim dvHistory, dvDeducts403b As DataView
            Dim intVendorsMin As Integer
            Dim intVendorsMinRoth As Integer
            Dim intCount402 As Integer
            Dim intCountRoth As Integer
            Dim arrPersonnel() As String
            Dim drNew As DataRow
            Dim drvEmpl, drvDeduct As DataRowView
            Dim intPers As Integer
            Dim sngContribution, sngErContribution As Decimal
            Dim strThenum As String
            Dim drvDeducts403b As DataRowView

            ' A separate view over the grid's table lets the filters and sort below run without
            ' disturbing what the batch grid shows.
            dvBatches = New DataView(Me.grdPrBatches.DataView.Table)

            'check box on the form
            dvBatches.RowFilter = Fields.Finalized.ToString & "=1"

            ' Fallback used when no batch is finalized: the year-to-date range then runs from 1
            ' January of the current year to today.
            batchDate = Today

            'I'm guessing the largest next date will be the highest
            If Not dvBatches Is Nothing AndAlso dvBatches.Count > 0 Then
                ' With a descending sort, row 0 holds the latest end date. For example, finalized
                ' batches ending in March and June give June.
                dvBatches.Sort = Fields.EndDate.ToString & " Desc"
                ' This date bounds the year-to-date filter that follows. That filter replaces the
                ' Finalized filter instead of adding to it, and keeps posted batches ending from 1
                ' January of batchDate's year through batchDate itself.
                batchDate = EVDERELDates.DateValue(dvBatches(0).Row, Fields.EndDate.ToString, True, False)
            End If

            'look for dates only in this year
            dvBatches.RowFilter = Fields.Posted.ToString & "=True And " & _
                Fields.EndDate.ToString & " >= '1/1/" & batchDate.Year.ToString & "' And " & _
                Fields.EndDate.ToString & " <= '" & CStr(batchDate) & "'"

            'Make another dataset
            ds403b = DirectCast(Me.BusLayer, Payroll).Generate403b(Me.dcMainDataControl, dvBatches, "Annual", Me.PlanAdministrator)

            'Determine number of vendors; for 403b 5=max, Roth 1
            ResetContributionColumns()

            ' Count the vendor slots currently in the column dictionary. They must equal the base
            ' layout just rebuilt (five 403(b), one Roth), and they only grow during this run.
            intCount402 = 5
            intCountRoth = 1

            'Emplsorts has # of employees in payroll batch
            dvEmpl = New DataView(dsCurrent.Tables(Tables.EmplSorts.ToString))
            dvDeduct = New DataView(dsCurrent.Tables(Tables.EmplDeduct.ToString))
            dvWksht = New DataView(dsCurrent.Tables(Tables.Worksheet.ToString))
            dvPersonnel = New DataView(dsCurrent.Tables(Tables.EmplPers.ToString))
            ' This view supplies the YTDSalary figure, taken from the first history row per
            ' employee.
            dvHistory = New DataView(ds403b.Tables(Tables.EmplHistory.ToString))
            dvDeducts403b = New DataView(ds403b.Tables(Tables.EmplDeduct.ToString))


            'used to be part of ResetContributionColumns()
            arrPersonnel = New String() {"WorksiteNumber", "EmploymentStatus", "SickAndAnnualLeavePay"}

            ' The table's columns are created from the dictionary; they are created again whenever
            ' new vendor slots are added during the loop.
            dtnew = New DataTable("TranmissionReport")
            Me.SetTableColumns(dtnew, Me.colContributionColumns)

            ' The slot counters restart for each employee, so every employee's first 403(b) or
            ' Roth vendor lands in slot 1.
            For Each drvEmpl In dvEmpl
                intVendorsMin = 0
                intVendorsMinRoth = 0
                ' EmplRef is inserted without quotes, so each filter is a numeric comparison and
                ' selects only this employee's rows.
                dvDeduct.RowFilter = Fields.EmplRef.ToString & " = " & drvEmpl(Fields.EmplRef.ToString).ToString
                dvDeducts403b.RowFilter = Fields.EmplRef.ToString & " = " & drvEmpl(Fields.EmplRef.ToString).ToString

                'new one for this year
                dvHistory.RowFilter = Fields.EmplRef.ToString & " = " & drvEmpl(Fields.EmplRef.ToString).ToString
                dvWksht.RowFilter = Fields.EmplRef.ToString & " = " & drvEmpl(Fields.EmplRef.ToString).ToString
                dvPersonnel.RowFilter = Fields.EmplRef.ToString & " = " & drvEmpl(Fields.EmplRef.ToString).ToString
                drNew = dtnew.NewRow
                drNew(Fields.EmplFirst.ToString) = drvEmpl.Row(Fields.EmplFirst.ToString)
                drNew(Fields.EmplLast.ToString) = drvEmpl.Row(Fields.EmplLast.ToString)
                ' Passed through TruncateField with length 1, matching the one-character width
                ' declared for the middle initial.
                drNew(Fields.EmplMi.ToString) = TruncateField(drvEmpl.Row(Fields.EmplMi.ToString), 1)

                ' Monthly, PayRoll and "Leave of Absence" statuses are passed through
                ' TruncateField with length 1. Any other status becomes "A" when YodStatus is true
                ' and "I" otherwise.
                Select Case EVDERELStrings.StringValue(drvEmpl.Row, Fields.EmplSts.ToString)
                    Case LookUpValues.EmployeeStatuss.Monthly.ToString, LookUpValues.EmployeeStatuss.PayRoll.ToString, "Leave of Absence"
                        drNew("EmploymentStatus") = TruncateField(drvEmpl.Row(Fields.EmplSts.ToString), 1)
                    Case Else
                        If BooleanValue(drvEmpl.Row, Fields.YodStatus.ToString) Then
                            drNew("EmploymentStatus") = "A"
                        Else : drNew("EmploymentStatus") = "I"
                        End If
                End Select

                drNew(Fields.TaxIdno.ToString) = drvEmpl.Row(Fields.TaxIdno.ToString)
                ' Joining the two address lines with a space and trimming leaves no trailing space
                ' when the second line is empty.
                drNew(Fields.EmplAddress.ToString) = (StringValue(drvEmpl.Row, Fields.EmplAdd1.ToString) & " " & _
                        StringValue(drvEmpl.Row, Fields.EmplAdd2.ToString)).Trim
                drNew(Fields.EmplCity.ToString) = drvEmpl.Row(Fields.EmplCity.ToString)
                drNew(Fields.EmplState.ToString) = drvEmpl.Row(Fields.EmplState.ToString)
                drNew(Fields.EmplZip.ToString) = drvEmpl.Row(Fields.EmplZip.ToString)
                drNew(Fields.EmplHomePhone.ToString) = drvEmpl.Row(Fields.EmplHomePhone.ToString)
                ' DateConvert reads the birth date from the employee row, and the same helper is
                ' used for the other date columns below.
                drNew(Fields.EmplDob.ToString) = DateConvert(drvEmpl.Row, Fields.EmplDob.ToString)

                drNew("YearsOfService") = drvEmpl.Row(Fields.YearsDetermined.ToString)

                drNew(Fields.YodAdjSrv.ToString) = drvEmpl.Row(Fields.AdjustedService.ToString)

                'original hire date of the employment record that began the earliest contribution year.
                drNew(Fields.YodHireDate.ToString) = DateConvert(drvEmpl.Row, "HireDateEarliest")


                'date first applied to County's 403b from current on employment record
                drNew("ContinuousHireDate") = DateConvert(drvEmpl.Row, Fields.YodHireDate.ToString)

                ' The 403(b) enrolment date is copied only when DateCompare of it against
                ' YodHireDate returns 1; for any other result the column is left empty.
                If EVDERELDates.DateCompare(drvEmpl(Fields.EmplAdd403.ToString), drvEmpl(Fields.YodHireDate.ToString), True) = 1 Then
                    drNew(Fields.EmplAdd403.ToString) = DateConvert(drvEmpl.Row, Fields.EmplAdd403.ToString)
                End If

                ' One deduction row may carry several plan types. Each non-null plan column below
                ' is handled on its own, so a single row can fill a 403(b) slot, a Roth slot and
                ' the 457 column together.
                For Each drvDeduct In dvDeduct
                    If drvDeduct(Fields.Emplded403b.ToString) IsNot DBNull.Value Then
                        ' DeductionShareAmount leaves the employee and employer amounts in
                        ' sngContribution and sngErContribution, which are written into the slot
                        ' below. Its Boolean result is not used here.
                        DeductionShareAmount(drvDeduct.Row, Fields.Emplded403b, sngContribution, sngErContribution)
                        intVendorsMin += 1
                        'Reset columns if more vendors than expected
                        If intVendorsMin > intCount402 Then
                            intCount402 += 1
                            Me.colContributionColumns.Add("VendorName403b" & intVendorsMin.ToString, New ReportColumns(intVendorsMin.ToString + "th" + " 403b Vendor Name", GetType(String), True, True, Nothing, 0))
                            Me.colContributionColumns.Add("PerPayPeriod403b" & intVendorsMin.ToString, New ReportColumns(intVendorsMin.ToString + "th" + " 403b Per Pay Period", GetType(Decimal), True, True, 0, 0))
                            Me.colContributionColumns.Add("PerPayPeriod403bER" & intVendorsMin.ToString, New ReportColumns(intVendorsMin.ToString + "th" + " 403b Per Pay Period ER", GetType(Decimal), True, True, 0, 0))
                            Me.SetTableColumns(dtnew, Me.colContributionColumns)
                        End If
                        ' Slot values are assigned, not summed: each deduction row with a 403(b)
                        ' amount takes the next slot, even if it repeats a vendor already listed.
                        drNew("VendorName403b" & intVendorsMin.ToString) = drvDeduct(Fields.D_PlNm.ToString)
                        drNew("PerPayPeriod403b" & intVendorsMin.ToString) = sngContribution
                        drNew("PerPayPeriod403bER" & intVendorsMin.ToString) = sngErContribution
                    End If

                    If drvDeduct(Fields.EmplDedRoth.ToString) IsNot DBNull.Value Then
                        DeductionShareAmount(drvDeduct.Row, Fields.EmplDedRoth, sngContribution, sngErContribution)
                        intVendorsMinRoth += 1
                        'Reset columns if more vendors than expected
                        If intVendorsMinRoth > intCountRoth Then
                            intCountRoth += 1
                            strThenum = intVendorsMinRoth.ToString + "th"
                            ' For example, a second Roth row gives the labels "2nd Roth 403b
                            ' Vendor", "2nd Roth Per Pay Period" and "2nd Roth Per Pay Period ER".
                            If intVendorsMinRoth = 2 Then
                                strThenum = "2nd"
                            End If

                            If intVendorsMinRoth = 3 Then
                                strThenum = "3rd"
                            End If

                            Me.colContributionColumns.Add("VendorNameRoth" & intVendorsMinRoth.ToString, New ReportColumns(strThenum & " Roth 403b Vendor", GetType(String), True, True, Nothing, 0))
                            Me.colContributionColumns.Add("PerPayPeriodRoth" & intVendorsMinRoth.ToString, New ReportColumns(strThenum & " Roth Per Pay Period", GetType(Decimal), True, True, 0, 0))
                            Me.colContributionColumns.Add("PerPayPeriodRothER" & intVendorsMinRoth.ToString, New ReportColumns(strThenum & " Roth Per Pay Period ER", GetType(Decimal), True, True, 0, 0))
                            Me.SetTableColumns(dtnew, Me.colContributionColumns)
                        End If
                        drNew("VendorNameRoth" & intVendorsMinRoth.ToString) = drvDeduct(Fields.D_PlNm.ToString)
                        drNew("PerPayPeriodRoth" & intVendorsMinRoth.ToString) = sngContribution
                        drNew("PerPayPeriodRothER" & intVendorsMinRoth.ToString) = sngErContribution
                    End If

                    ' The 457 column has a single slot: amounts from several rows are added
                    ' together, and the vendor name is the one from the last such row.
                    If (drvDeduct(Fields.EmplDed457.ToString) IsNot DBNull.Value) Then
                        DeductionShareAmount(drvDeduct.Row, Fields.EmplDed457, sngContribution, sngErContribution)
                        drNew("VendorName457") = drvDeduct(Fields.D_PlNm.ToString)
                        drNew("PerPayPeriod457") = DecimalValue(drNew, "PerPayPeriod457") + sngContribution
                        drNew("PerPayPeriod457ER") = DecimalValue(drNew, "PerPayPeriod457ER") + sngErContribution

                    End If

                    ' The 401(k) columns follow the same rule: summed amounts, last vendor name.
                    If (drvDeduct(Fields.EmplDed401K.ToString) IsNot DBNull.Value) Then
                        DeductionShareAmount(drvDeduct.Row, Fields.EmplDed401K, sngContribution, sngErContribution)
                        drNew("VendorName401k") = drvDeduct(Fields.D_PlNm.ToString)
                        drNew("PerPayPeriod401k") = DecimalValue(drNew, "PerPayPeriod401k") + sngContribution
                        drNew("PerPayPeriod401kER") = DecimalValue(drNew, "PerPayPeriod401kER") + sngErContribution

                    End If

                    'pension plan
                    If drvDeduct(Fields.EmplDedRetirement.ToString) IsNot DBNull.Value Then
                        drNew("PensionPlanOrInvestmentPlan") = "P"
                    End If
                    'investment plan
                    If drvDeduct(Fields.EmplDed401a.ToString) IsNot DBNull.Value Then
                        ' The value must be one of the Code values in dtRetirementType, P or I, so
                        ' the drop-down bound later can show its description.
                        drNew("PensionPlanOrInvestmentPlan") = "I"
                    End If

                Next

                'This used to be part of ResetContributionColumns
                For intPers = 0 To 2
                    ' Personnel1, Personnel2 and Personnel3 from the employee's first personnel
                    ' row map to WorksiteNumber, EmploymentStatus and SickAndAnnualLeavePay. A
                    ' non-null Personnel2 therefore overrides the status worked out above, and
                    ' null values leave the existing cell untouched.
                    If dvPersonnel(0)("Personnel" & (intPers + 1).ToString) IsNot DBNull.Value Then
                        drNew(arrPersonnel(intPers)) = dvPersonnel(0)("Personnel" & (intPers + 1).ToString)
                    End If
                Next

                ' Only the first history row for the employee is read for year-to-date salary.
                If dvHistory.Count > 0 Then
                    drNew("YTDSalary") = dvHistory(0)(Fields.EmplHstSal.ToString)
                End If

                ' Only the first worksheet row for the employee is read.
                If dvWksht.Count > 0 Then
                    drNew("ProjectedAnnualSalary") = dvWksht(0)(Fields.Pp4.ToString)
                End If

                ' Here the Boolean result of DeductionShareAmount decides whether a plan is
                ' counted. Each plan's amounts are added across all of the employee's year-to-date
                ' deduction rows, starting from an empty cell that DecimalValue reads as a number.
                For Each drvDeducts403b In dvDeducts403b

                    If DeductionShareAmount(drvDeducts403b.Row, Fields.Emplded403b, sngContribution, sngErContribution) Then
                        drNew("YTD403b") = DecimalValue(drNew, "YTD403b") + sngContribution
                        drNew("YTD403bER") = DecimalValue(drNew, "YTD403bER") + sngErContribution
                    End If

                    If DeductionShareAmount(drvDeducts403b.Row, Fields.EmplDedRoth, sngContribution, sngErContribution) Then
                        drNew("YTDRoth") = DecimalValue(drNew, "YTDRoth") + sngContribution
                        drNew("YTDRothER") = DecimalValue(drNew, "YTDRothER") + sngErContribution
                    End If

                    If DeductionShareAmount(drvDeducts403b.Row, Fields.EmplDed457, sngContribution, sngErContribution) Then
                        drNew("YTD457") = DecimalValue(drNew, "YTD457") + sngContribution
                        drNew("YTD457ER") = DecimalValue(drNew, "YTD457ER") + sngErContribution
                    End If

                    If DeductionShareAmount(drvDeducts403b.Row, Fields.EmplDed401K, sngContribution, sngErContribution) Then
                        drNew("YTD401k") = DecimalValue(drNew, "YTD401k") + sngContribution
                        drNew("YTD401kER") = DecimalValue(drNew, "YTD401kER") + sngErContribution
                    End If

                    If DeductionShareAmount(drvDeducts403b.Row, Fields.EmplDed401a, sngContribution, sngErContribution) Then
                        drNew("YTD401a") = DecimalValue(drNew, "YTD401a") + sngContribution
                        drNew("YTD401aER") = DecimalValue(drNew, "YTD401aER") + sngErContribution
                    End If

                Next

                ' The row is added only after it is complete, including any columns created for it
                ' while it was being filled.
                dtnew.Rows.Add(drNew)

            Next

            ' Binding the new table's default view replaces the previous report in the grid.
            ' ResetGridColumns then applies the dictionary's display settings.
            grdContributions.DataView = dtnew.DefaultView
            grdContributions.ColumnFormat()
            ResetGridColumns(grdContributions, colContributionColumns, ResetGridColumnsOption.Display)


            ' Turns the plan-type column into a drop-down over dtRetirementType's Code column. If
            ' SetReferenceTables has not run, this line throws, and the method logs the error and
            ' returns False.
            grdContributions.DropDownList(0, "PensionPlanOrInvestmentPlan", "Code", "", "", "", "Pension Plan or Investment Plan", EditTypes.None, 1, True, dtRetirementType.DefaultView, False, "")
            ' True tells the base form that the report was built and bound.
            Return True

        Catch ex As Exception
            ' Reaching here means the function ends without a Return, so it yields False.
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Function


    ''' <summary>
    ''' Rebuilds colEmployeeColumns for the history report: four identity columns, then 11 columns
    ''' for each year from EndingYear down to BeginningYear, newest year first. For example, a range
    ''' covering two years gives 4 + 22 = 26 columns. If BeginningYear is greater than EndingYear,
    ''' only the identity columns are added.
    ''' </summary>
    Private Sub ResetEmployeeColumns(ByVal BeginningYear As Integer, ByVal EndingYear As Integer)
        Dim i As Integer
        Try
            ' A fresh dictionary avoids duplicate-key failures when the report is generated again.
            If Me.colEmployeeColumns.Count <> 0 Then
                Me.colEmployeeColumns = New Dictionary(Of String, ReportColumns)
            End If
            'employee info
            Me.colEmployeeColumns.Add(Fields.EmplFirst.ToString, New ReportColumns("", GetType(String), True, True, Nothing, 0))
            Me.colEmployeeColumns.Add(Fields.EmplLast.ToString, New ReportColumns("", GetType(String), True, True, Nothing, 0))
            Me.colEmployeeColumns.Add(Fields.EmplMi.ToString, New ReportColumns("Middle Initial", GetType(String), True, True, Nothing, 1))
            Me.colEmployeeColumns.Add(Fields.TaxIdno.ToString, New ReportColumns("Social Security #", GetType(String), True, True, Nothing, 11))

            ' Keys take the form "Year" + year + plan suffix. EmployeeReportGenerate builds the
            ' same keys from CalendarYear and strXAccts, so both places must use the same
            ' spelling.
            For i = EndingYear To BeginningYear Step -1
                Me.colEmployeeColumns.Add("Year" + i.ToString + "GrossYESalary", New ReportColumns(i.ToString + " Gross YE Salary", GetType(Decimal), True, True, 0, 0))
                Me.colEmployeeColumns.Add("Year" + i.ToString + "403bYEContribution", New ReportColumns(i.ToString + " 403(b) YE Contribution", GetType(Decimal), True, True, 0, 0))
                Me.colEmployeeColumns.Add("Year" + i.ToString + "403bYEContributionER", New ReportColumns(i.ToString + " 403(b) YE Contribution ER", GetType(Decimal), True, True, 0, 0))
                Me.colEmployeeColumns.Add("Year" + i.ToString + "457YEContribution", New ReportColumns(i.ToString + " 457 YE Contribution", GetType(Decimal), True, True, 0, 0))
                Me.colEmployeeColumns.Add("Year" + i.ToString + "457YEContributionER", New ReportColumns(i.ToString + " 457 YE Contribution ER", GetType(Decimal), True, True, 0, 0))
                Me.colEmployeeColumns.Add("Year" + i.ToString + "401kYEContribution", New ReportColumns(i.ToString + " 401(k) YE Contribution", GetType(Decimal), True, True, 0, 0))
                Me.colEmployeeColumns.Add("Year" + i.ToString + "401kYEContributionER", New ReportColumns(i.ToString + " 401(k) YE Contribution ER", GetType(Decimal), True, True, 0, 0))
                Me.colEmployeeColumns.Add("Year" + i.ToString + "401aYEContribution", New ReportColumns(i.ToString + " 401(a) YE Contribution", GetType(Decimal), True, True, 0, 0))
                Me.colEmployeeColumns.Add("Year" + i.ToString + "401aYEContributionER", New ReportColumns(i.ToString + " 401(a) YE Contribution ER", GetType(Decimal), True, True, 0, 0))
                Me.colEmployeeColumns.Add("Year" + i.ToString + "RothYEContribution", New ReportColumns(i.ToString + " Roth YE Contribution", GetType(Decimal), True, True, 0, 0))
                Me.colEmployeeColumns.Add("Year" + i.ToString + "RothYEContributionER", New ReportColumns(i.ToString + " Roth YE Contribution ER", GetType(Decimal), True, True, 0, 0))


            Next

        Catch ex As Exception
            ' Errors are logged and swallowed, which can leave only the columns added so far.
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Builds the multi-year history report over all rows of PayrollBatches. The year span runs
    ''' from the earliest to the latest batch end date, Generate403b supplies employees, yearly
    ''' history and yearly deductions, and one row per employee is filled with salary and
    ''' contributions keyed by calendar year. It returns True when the grid is bound, returns False
    ''' when there are no batches, and returns the default False after a logged exception.
    ''' </summary>
    Protected Overrides Function EmployeeReportGenerate() As Boolean
        Try
            Dim strXAccts() As String
            Dim ds403b As DataSet
            Dim dtNew As DataTable
            Dim dvEmpl, dvYears, dvYears403BContributions As DataView
            Dim drNew As DataRow
            Dim drvEmplRec, drvYears, drvYearContributions As DataRowView
            Dim sngContribution As Decimal
            Dim sngErContribution As Decimal
            Dim intContributionCounter As Integer
            Dim strYearContribution As String
            Dim fldYearContribution As Fields
            Dim dvBatches As DataView
            Dim beginYear As Integer
            Dim endYear As Integer

            ' Shows the busy state; the Finally block clears it on every exit path, including the
            ' early Return below.
            Me.FormBusy(True, "Generating report...")
            dvBatches = Me.PayrollBatches
            ' With no batch view there is no year range to work from, so the report is not built.
            If dvBatches Is Nothing Then Return False
            ' An ascending sort puts the earliest end date in row 0 and the latest in the last
            ' row. These give beginYear and endYear, which size the per-year columns.
            dvBatches.Sort = Fields.EndDate.ToString          'sort to find beginning year
            beginYear = EVDERELDates.Year(dvBatches(0)(Fields.EndDate.ToString))
            endYear = EVDERELDates.Year(dvBatches(dvBatches.Count - 1)(Fields.EndDate.ToString))
            Me.ResetEmployeeColumns(beginYear, endYear)


            'Returns datasets for rows marked as finalized and within the date range
            ds403b = DirectCast(Me.BusLayer, Payroll).Generate403b(Me.dcMainDataControl, dvBatches, Me.tpEmployeeInformation.Tab.Key, Me.PlanAdministrator)
            ' Unlike the contribution report, the employee list here comes from ds403b rather than
            ' the form's dataset.
            dvEmpl = New DataView(ds403b.Tables(Tables.EmplSorts.ToString))
            dvYears = New DataView(ds403b.Tables(Tables.EmplHistory.ToString))
            dvYears403BContributions = New DataView(ds403b.Tables(Tables.EmplDeduct.ToString))

            'Initialize new table
            dtNew = New DataTable("HistoryReport")
            Me.SetTableColumns(dtNew, Me.colEmployeeColumns)
            ' The order matters. Position i-1 names the plan whose amounts the field EmplDed + i
            ' holds. For example, counter 3 reads EmplDed3 and writes
            ' "Year<year>457YEContribution".
            strXAccts = New String() {"403b", "Roth", "457", "401k", "401a"}

            For Each drvEmplRec In dvEmpl
                drNew = dtNew.NewRow
                drNew(Fields.EmplFirst.ToString) = drvEmplRec.Row(Fields.EmplFirst.ToString)
                drNew(Fields.EmplLast.ToString) = drvEmplRec.Row(Fields.EmplLast.ToString)
                drNew(Fields.EmplMi.ToString) = TruncateField(drvEmplRec.Row(Fields.EmplMi.ToString), 1)
                drNew(Fields.TaxIdno.ToString) = drvEmplRec.Row(Fields.TaxIdno.ToString)
                ' The same unquoted numeric EmplRef filter used in the contribution report,
                ' applied to both yearly views for this employee.
                dvYears403BContributions.RowFilter = Fields.EmplRef.ToString & " = " & drvEmplRec(Fields.EmplRef.ToString).ToString
                dvYears.RowFilter = Fields.EmplRef.ToString & " = " & drvEmplRec(Fields.EmplRef.ToString).ToString
                'Gross salary
                For Each drvYears In dvYears
                    ' Each history row fills the salary column for its own CalendarYear. That year
                    ' needs a column created by ResetEmployeeColumns, so it must lie between
                    ' beginYear and endYear.
                    drNew("Year" & drvYears("CalendarYear").ToString + "GrossYESalary") = drvYears(Fields.EmplHstSal.ToString)
                Next

                'Contributions
                For Each drvYearContributions In dvYears403BContributions
                    ' The inner loop runs exactly five times per deduction row, once for each
                    ' entry in strXAccts.
                    intContributionCounter = 1
                    Do
                        ' Enum.Parse turns "EmplDed1" through "EmplDed5" into Fields members, so
                        ' those names must exist in the Fields enum or Parse throws.
                        fldYearContribution = CType([Enum].Parse(GetType(Fields), Fields.EmplDed.ToString + intContributionCounter.ToString), Fields)
                        If DeductionShareAmount(drvYearContributions.Row, fldYearContribution, sngContribution, sngErContribution) Then
                            ' For example, a row with CalendarYear 2 years back and counter 2
                            ' builds "Year<that year>RothYEContribution", and the employer column
                            ' adds "ER" to that key.
                            strYearContribution = "Year" & drvYearContributions("CalendarYear").ToString + strXAccts(intContributionCounter - 1) + "YEContribution"
                            ' Amounts are added so that several deduction rows for the same year
                            ' and plan combine into one cell.
                            drNew(strYearContribution) = DecimalValue(drNew, strYearContribution) + sngContribution
                            drNew(strYearContribution + "ER") = DecimalValue(drNew, strYearContribution + "ER") + sngErContribution
                        End If
                        intContributionCounter += 1
                    Loop Until intContributionCounter > 5
                Next
                ' Each employee gets exactly one row, even when the employee has no history or
                ' deduction rows; that row holds only name and tax id.
                dtNew.Rows.Add(drNew)
            Next

            ' Binds the history table and applies the dictionary's display settings, as the
            ' contribution report does.
            grdEmployees.DataView = dtNew.DefaultView
            grdEmployees.ColumnFormat()
            ResetGridColumns(grdEmployees, colEmployeeColumns, ResetGridColumnsOption.Display)
            Return True

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            ' Runs after every exit, so the form never stays in the busy state.
            Me.FormBusy(False, "")
        End Try
    End Function

    ''' <summary>
    ''' Asks for a CSV file name, defaulting to 403bReport.csv, and exports the contribution grid
    ''' through the same column dictionary used to build it. The call passes a comma delimiter, the
    ''' date format MMddyyyy, a two-decimal and a whole-number numeric format, and a double-quote
    ''' character.
    ''' </summary>
    Protected Overrides Sub ContributionReportToDisk()
        With dlgReportToDisk
            .DefaultExt = "csv"
            .Filter = "CSV (Comma delimited)|*.csv|All Files|*.*"
            .FilterIndex = 1
            .FileName = "403bReport.csv"
            ' Nothing is written if the dialog is cancelled.
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                Me.ExportReport(Me.grdContributions, Me.colContributionColumns, dlgReportToDisk.FileName, ",", "", "", "MMddyyyy", "#######0.00", "######0", "", """")
            End If
        End With
    End Sub

    ''' <summary>
    ''' Exports the history grid the same way, using the employee column dictionary and the default
    ''' file name Historical.csv.
    ''' </summary>
    Protected Overrides Sub EmployeeReportToDisk()
        With dlgReportToDisk
            .DefaultExt = "csv"
            .Filter = "CSV (Comma delimited)|*.csv|All Files|*.*"
            .FilterIndex = 1
            .FileName = "Historical.csv"
            ' Nothing is written if the dialog is cancelled.
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                Me.ExportReport(Me.grdEmployees, Me.colEmployeeColumns, dlgReportToDisk.FileName, ",", "", "", "MMddyyyy", "#######0.00", "######0", "", """")
            End If
        End With
    End Sub

    ''' <summary>
    ''' Builds dtRetirementType, the lookup behind the plan-type drop-down in the contribution
    ''' report. Errors are logged and swallowed, which leaves the field Nothing or half built.
    ''' </summary>
    Protected Overrides Sub SetReferenceTables()
        Try
            'need a datatable to use as the datasource for the droplist in the initial report (ShowHistoryColumns)
            'create new data table
            dtRetirementType = New DataTable("RetirementType")
            ' Code holds the stored value, and Description holds the text shown for it.
            dtRetirementType.Columns.Add(New DataColumn("Code", GetType(String)))
            dtRetirementType.Columns.Add(New DataColumn("Description", GetType(String)))

            'rows for pens Pension Plan or Investment Plan
            dtRetirementType.Rows.Add(New Object() {"P", "Pension Plan"})
            dtRetirementType.Rows.Add(New Object() {"I", "Investment Plan"})

            ' Marks both rows as unchanged, so the table starts with no pending edits.
            dtRetirementType.AcceptChanges()

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

End Class
