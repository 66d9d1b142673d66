' Builds the 403(b) contribution, employee census and itemized reports as DataTables, shows each
' in its grid, and writes them to text files. The Set*Columns overrides fill the column
' collections that SetTableColumns, ResetGridColumns and the exporters all key on by name. Each
' generate method walks the payroll rows and, per employee, reuses one deduction DataView by
' resetting its RowFilter, adding report rows through helpers that drop zero amounts.
' SetReferenceTables must run before the generate methods, because they bind drop lists to the
' lookup tables it builds. Option Compare Text makes string Select Case tests here ignore letter
' case.
Option Compare Text
Option Strict On
Option Explicit On


Imports JalnoRen.SasControls
Imports System.Text

''' <summary>
''' Form for one 403(b) plan format; it overrides the base form's hooks for column setup, report
''' generation, reference tables and saving to disk.
''' </summary>
<CLSCompliant(False)> _
Public Class frmPr403bAFPlanServ
    Inherits frmPr403b

    ''' <summary>
    ''' Gender lookup (M/F) built in SetReferenceTables and bound as the census grid's Gender drop
    ''' list; it stays Nothing until that method has run.
    ''' </summary>
    Private dtGenderID As DataTable
    ''' <summary>
    ''' Contribution source lookup (EE/ER/AT) whose codes match the Source strings
    ''' ContributionReportGenerate passes to ContributionReportRow.
    ''' </summary>
    Private dtSource As DataTable

    ''' <summary>
    ''' The keys added here are the exact column names that ContributionReportGenerate,
    ''' ContributionReportRow and the fixed-width file writer read and write, so renaming one means
    ''' changing those places too.
    ''' </summary>
    Protected Overrides Sub SetContributionColumns()
        Try

            colContributionColumns.Add("SSN", New ReportColumns("", GetType(String), True, True, Nothing, 9))
            colContributionColumns.Add(NortaNix.SU.Fields.EmplName.ToString, New ReportColumns("Participant Name", GetType(String), True, True, Nothing, 50))
            colContributionColumns.Add(NortaNix.SU.Fields.VendorID.ToString, New ReportColumns("Investment Provider", GetType(String), True, True, Nothing, 50))
            colContributionColumns.Add("Premium", New ReportColumns(GetType(Decimal)))
            colContributionColumns.Add("PlanNumber", New ReportColumns("", GetType(String), True, True, Nothing, 50))
            colContributionColumns.Add("Source", New ReportColumns("", GetType(String), True, True, Nothing, 2))

        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Returns True once the grid is bound; if anything throws, the error is logged and the
    ''' function falls through to its default False.
    ''' </summary>
    Protected Overrides Function ContributionReportGenerate(ByVal ds As System.Data.DataSet) As Boolean

        Try
            Dim dvEmpl As New DataView(ds.Tables(NortaNix.SU.Tables.Payroll.ToString))
            Dim dvDeducts As New DataView(ds.Tables(NortaNix.SU.Tables.Deduct.ToString))
            Dim dtReport As New DataTable("ContributionReport")
            SetTableColumns(dtReport, colContributionColumns)

            ' PlanNumber is a computed column holding a quoted literal, so every row shows the
            ' same plan number; single quotes are doubled so a value such as O'Neil becomes
            ' 'O''Neil' and still parses as an expression string.
            dtReport.Columns("PlanNumber").Expression = "'" & Replace(txtPlanNumber.TextBoxText, "'", "''") & "'"

            For Each dvRow As DataRowView In dvEmpl
                ' The filter is rebuilt for each employee, so the reused view lists only that
                ' employee's deduction rows where the employee or employer amount is non-zero.
                dvDeducts.RowFilter = NortaNix.SU.Fields.EmplNumber.ToString & " = " & dvRow(NortaNix.SU.Fields.EmplNumber.ToString).ToString & " And (Employee <>0 or Employer<>0)"
                For Each dvDeductRow As DataRowView In dvDeducts
                    Dim decEmployerShare As Decimal = EVDEREL.EVDERELNumbers.DecimalValue(dvDeductRow.Row, NortaNix.SU.Fields.PeGroupAmt.ToString)
                    ' The deduction amount is negated, so a stored -100 reports as a premium of
                    ' 100.
                    Dim decEmployeeShare As Decimal = -EVDEREL.EVDERELNumbers.DecimalValue(dvDeductRow.Row, NortaNix.SU.Fields.DeductContribution.ToString)
                    ' When IRSEmployee is 15302 or 15303, an EE row is written for the employee
                    ' share; other codes add no EE row.
                    Select Case EVDEREL.EVDERELNumbers.IntegerValue(dvDeductRow.Row, NortaNix.SU.Fields.IRSEmployee.ToString)
                        Case 15302, 15303
                            ContributionReportRow(dtReport, dvRow.Row, dvDeductRow.Row, decEmployeeShare, "EE")
                    End Select
                    ' The same two codes on IRSEmployer add an AT row, which carries the employee
                    ' share, not the employer share. Example: IRSEmployee 15302, IRSEmployer 0,
                    ' DeductContribution -100 and PeGroupAmt 50 give an EE row of 100 and an ER
                    ' row of 50.
                    Select Case EVDEREL.EVDERELNumbers.IntegerValue(dvDeductRow.Row, NortaNix.SU.Fields.IRSEmployer.ToString)
                        Case 15302, 15303
                            ContributionReportRow(dtReport, dvRow.Row, dvDeductRow.Row, decEmployeeShare, "AT")
                    End Select
                    ' The ER row is tried for every deduction regardless of codes;
                    ' ContributionReportRow drops it when the employer share is zero.
                    ContributionReportRow(dtReport, dvRow.Row, dvDeductRow.Row, decEmployerShare, "ER")
                Next dvDeductRow
            Next dvRow

            ' Marks the added rows as unchanged before the table is handed to the grid.
            dtReport.AcceptChanges()

            'Need a sorted view for details grid.
            Dim dv As New DataView
            dv.Table = dtReport
            ' The grid shows rows sorted by SSN, but ExportContributions builds a new unsorted
            ' view over the same table, so the file keeps the order in which rows were added.
            dv.Sort = "SSN"
            grdContributions.SortColumns = 0
            grdContributions.DataView = dv
            grdContributions.ColumnFormat()
            ResetGridColumns(grdContributions, colContributionColumns, ResetGridColumnsOption.Display)
            '---- Setup drop lists
            grdContributions.DropDownList(0, "Source", "Code", "", "", "", "Source", EditTypes.ncValueCode, 2, True, dtSource.DefaultView, False, "")
            Return True

        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Function

    ''' <summary>
    ''' Adds one contribution row for an employee and deduction pair, tagged with Source (EE, ER or
    ''' AT); a zero Share adds nothing, so no zero-premium lines reach the grid or file.
    ''' </summary>
    Private Sub ContributionReportRow(ByVal dtReport As DataTable, ByVal drEmpl As DataRow, ByVal drDeducts As DataRow, ByVal Share As Decimal, ByVal Source As String)
        Try
            If Share = 0 Then Exit Sub
            '  Write report
            Dim dr As DataRow = dtReport.NewRow

            ' Only digits are kept, so 123-45-6789 is stored as 123456789.
            dr("SSN") = System.Text.RegularExpressions.Regex.Replace(EVDEREL.EVDERELStrings.StringValue(drEmpl, NortaNix.SU.Fields.SSN.ToString), "[^0-9]", "")
            ' The name is built as first name, middle initial and last name, joined through
            ' StringBuilderAppend with a space argument.
            Dim sb As New StringBuilder(EVDEREL.EVDERELStrings.StringValue(drEmpl, NortaNix.SU.Fields.FirstName.ToString))
            EVDEREL.EVDERELStrings.StringBuilderAppend(sb, "", " ", EVDEREL.EVDERELStrings.StringValue(drEmpl, NortaNix.SU.Fields.MiddleInit.ToString))
            EVDEREL.EVDERELStrings.StringBuilderAppend(sb, "", " ", EVDEREL.EVDERELStrings.StringValue(drEmpl, NortaNix.SU.Fields.LastName.ToString))
            dr(NortaNix.SU.Fields.EmplName.ToString) = sb.ToString

            dr(NortaNix.SU.Fields.VendorID.ToString) = drDeducts(NortaNix.SU.Fields.VendorID.ToString)
            dr("Premium") = Share
            dr("Source") = Source

            dtReport.Rows.Add(dr)

        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Census column set. Blank1 to Blank11 are never assigned in this file, so those cells stay
    ''' empty; a few of them carry headings only.
    ''' </summary>
    Protected Overrides Sub SetEmployeeColumns()
        Try

            colEmployeeColumns.Add("SSN", New ReportColumns("", GetType(String), True, True, Nothing, 9))
            colEmployeeColumns.Add(NortaNix.SU.Fields.LastName.ToString, New ReportColumns("", GetType(String), True, True, Nothing, 35))
            colEmployeeColumns.Add(NortaNix.SU.Fields.FirstName.ToString, New ReportColumns("", GetType(String), True, True, Nothing, 35))
            colEmployeeColumns.Add(NortaNix.SU.Fields.MiddleInit.ToString, New ReportColumns("", GetType(String), True, True, Nothing, 35))
            colEmployeeColumns.Add(NortaNix.SU.Fields.EmailAddress.ToString, New ReportColumns("", GetType(String), True, True, Nothing, 100))
            colEmployeeColumns.Add(NortaNix.SU.Fields.BirthDate.ToString, New ReportColumns(GetType(DateTime)))
            colEmployeeColumns.Add(NortaNix.SU.Fields.Gender.ToString, New ReportColumns(GetType(String)))
            colEmployeeColumns.Add(NortaNix.SU.Fields.EmployerLine1.ToString, New ReportColumns("Address Line 1", GetType(String), True, True, Nothing, 35))
            colEmployeeColumns.Add(NortaNix.SU.Fields.EmployerLine2.ToString, New ReportColumns("Address Line 2", GetType(String), True, True, Nothing, 35))
            colEmployeeColumns.Add(NortaNix.SU.Fields.Employer_City.ToString, New ReportColumns("", GetType(String), True, True, Nothing, 35))
            colEmployeeColumns.Add(NortaNix.SU.Fields.EmplContributionRate.ToString, New ReportColumns("", GetType(String), True, True, Nothing, 2))
            colEmployeeColumns.Add(NortaNix.SU.Fields.Employer_Zip.ToString, New ReportColumns("", GetType(String), True, True, Nothing, 11))
            colEmployeeColumns.Add("Blank1", New ReportColumns("", GetType(String), False, True, Nothing, 0))
            colEmployeeColumns.Add("Blank2", New ReportColumns("", GetType(String), False, True, Nothing, 0))
            colEmployeeColumns.Add("Blank3", New ReportColumns("", GetType(String), False, True, Nothing, 0))
            colEmployeeColumns.Add("Blank4", New ReportColumns("", GetType(String), False, True, Nothing, 0))
            colEmployeeColumns.Add("Blank5", New ReportColumns("", GetType(String), False, True, Nothing, 0))
            colEmployeeColumns.Add("AnnualSalary", New ReportColumns(GetType(Decimal), 0))
            colEmployeeColumns.Add(NortaNix.SU.Fields.HireDate.ToString, New ReportColumns(GetType(DateTime)))
            colEmployeeColumns.Add("Blank6", New ReportColumns("", GetType(String), False, True, Nothing, 0))
            colEmployeeColumns.Add("Blank7", New ReportColumns("", GetType(String), False, True, Nothing, 0))
            colEmployeeColumns.Add(NortaNix.SU.Fields.ONUserCode11.ToString, New ReportColumns("", GetType(String), True, True, Nothing, 20))
            colEmployeeColumns.Add(NortaNix.SU.Fields.HomePhone.ToString, New ReportColumns("Home Phone Number", GetType(String), True, True, Nothing, 10))
            colEmployeeColumns.Add("Blank8", New ReportColumns("Work Phone Number", GetType(String), False, True, Nothing, 10))
            colEmployeeColumns.Add("Blank9", New ReportColumns("Work Phone Ext", GetType(String), False, True, Nothing, 5))
            colEmployeeColumns.Add("PlanNumber", New ReportColumns("", GetType(String), True, True, Nothing, 50))
            colEmployeeColumns.Add("PlanYear", New ReportColumns(GetType(DateTime)))
            colEmployeeColumns.Add("EIN", New ReportColumns("Employer Tax ID Number", GetType(String), True, True, Nothing, 10))
            colEmployeeColumns.Add("Blank10", New ReportColumns("Employment Status", GetType(String), False, True, Nothing, 1))
            colEmployeeColumns.Add("Blank11", New ReportColumns("Status Effective Date", GetType(String), False, True, Nothing, 8))

        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Builds the census: one row for each flagged employee that has at least one deduction with a
    ''' non-zero amount. It returns False after logging if anything fails, and the Finally clears
    ''' the busy state on either path.
    ''' </summary>
    Protected Overrides Function EmployeeReportGenerate() As Boolean

        Try
            FormBusy(True, "Generating report...")
            ' Payroll, deduction and history tables come from Generate403b for the employee tab's
            ' key.
            Dim dsEmpl As DataSet = CType(BusLayer, JalnoRen.Business.Payroll).Generate403b(dcMainDataControl, Nothing, tpEmployeeInformation.Tab.Key, PlanAdministrator)
            ' Only employees whose ONStatusCode11 is True are read, in ONUserCode11 order.
            Dim dvPayroll As New DataView(dsEmpl.Tables(NortaNix.SU.Tables.Payroll.ToString), NortaNix.SU.Fields.ONStatusCode11.ToString & "=True", NortaNix.SU.Fields.ONUserCode11.ToString, DataViewRowState.CurrentRows)
            Dim dvDeducts As New DataView(dsEmpl.Tables(NortaNix.SU.Tables.Deduct.ToString))
            Dim dvHist As New DataView(dsEmpl.Tables(NortaNix.SU.Tables.History.ToString))
            Dim dtReport As New DataTable
            SetTableColumns(dtReport, colEmployeeColumns)

            ' Same quoted-literal technique as in the contribution report; the plan number's
            ' single quotes are doubled so the expression parses.
            dtReport.Columns("PlanNumber").Expression = "'" & Replace(txtPlanNumber.TextBoxText, "'", "''") & "'"
            ' PlanYear is the same value for every row, taken from EndOfCalendar of today's date.
            Dim PlanDate As Date = EVDEREL.EVDERELDates.EndOfCalendar(Date.Today)

            ' EIN is built from the stored federal ID with every non-digit removed and passed to
            ' TruncateField with 10. Because only digits remain, the value cannot contain a quote
            ' that would break the expression.
            dtReport.Columns("EIN").Expression = "'" & TruncateField(System.Text.RegularExpressions.Regex.Replace(BusLayer.SystemDataRead(NortaNix.SU.SystemFields.SU.FederalID.ToString, NortaNix.SU.LookUpValues.Modules.Payroll), "[^0-9]", ""), 10) & "'"

            For Each dvRow As DataRowView In dvPayroll
                dvDeducts.RowFilter = NortaNix.SU.Fields.EmplNumber.ToString & " = " _
                    & dvRow(NortaNix.SU.Fields.EmplNumber.ToString).ToString _
                    & " And (EmployeePP <> 0 or EmployeeWeeks <>0 or EmployerPP <>0 or EmployerWeeks<>0)"

                ' Employees with no matching deduction rows are left out of the census.
                If dvDeducts.Count > 0 Then
                    Dim dr As DataRow = dvRow.Row

                    ' The history filter is reset per employee, so the salary loop below sees only
                    ' that employee's history rows.
                    dvHist.RowFilter = NortaNix.SU.Fields.EmplNumber.ToString & " = " & dvRow(NortaNix.SU.Fields.EmplNumber.ToString).ToString
                    Dim drRow As DataRow = dtReport.NewRow

                    '  Write report
                    drRow("SSN") = TruncateField(System.Text.RegularExpressions.Regex.Replace(EVDEREL.EVDERELStrings.StringValue(dr, NortaNix.SU.Fields.SSN.ToString), "[^0-9]", ""), 9)
                    drRow(NortaNix.SU.Fields.LastName.ToString) = TruncateField(dr(NortaNix.SU.Fields.LastName.ToString), 35)
                    drRow(NortaNix.SU.Fields.FirstName.ToString) = TruncateField(dr(NortaNix.SU.Fields.FirstName.ToString), 35)
                    drRow(NortaNix.SU.Fields.MiddleInit.ToString) = TruncateField(dr(NortaNix.SU.Fields.MiddleInit.ToString), 35)
                    drRow(NortaNix.SU.Fields.BirthDate.ToString) = DateConvert(dr, NortaNix.SU.Fields.BirthDate.ToString)
                    drRow(NortaNix.SU.Fields.Gender.ToString) = dr(NortaNix.SU.Fields.Gender.ToString)
                    drRow(NortaNix.SU.Fields.EmployerLine1.ToString) = TruncateField(dr(NortaNix.SU.Fields.EmployerLine1.ToString), 35)
                    drRow(NortaNix.SU.Fields.EmployerLine2.ToString) = TruncateField(dr(NortaNix.SU.Fields.EmployerLine2.ToString), 35)
                    drRow(NortaNix.SU.Fields.Employer_City.ToString) = TruncateField(dr(NortaNix.SU.Fields.Employer_City.ToString), 35)
                    ' The report's EmplContributionRate column is filled from the
                    ' ReportEmplContributionRate field, not from a field of the same name.
                    drRow(NortaNix.SU.Fields.EmplContributionRate.ToString) = TruncateField(dr(NortaNix.SU.Fields.ReportEmplContributionRate.ToString), 2)
                    drRow(NortaNix.SU.Fields.Employer_Zip.ToString) = TruncateField(System.Text.RegularExpressions.Regex.Replace(EVDEREL.EVDERELStrings.StringValue(dr, NortaNix.SU.Fields.Employer_Zip.ToString), "[^0-9]", ""), 11)
                    drRow("HireDate") = DateConvert(dr, NortaNix.SU.Fields.HireDate.ToString)
                    drRow(NortaNix.SU.Fields.ONUserCode11.ToString) = dr(NortaNix.SU.Fields.ONUserCode11.ToString)
                    drRow(NortaNix.SU.Fields.HomePhone.ToString) = TruncateField(System.Text.RegularExpressions.Regex.Replace(EVDEREL.EVDERELStrings.StringValue(dr, NortaNix.SU.Fields.HomePhoneNumber.ToString), "[^0-9]", ""), 10)
                    drRow("PlanYear") = PlanDate
                    ' AnnualSalary is the sum over all of the employee's history rows; with no
                    ' history rows it stays 0.
                    Dim Salary As Decimal = 0
                    For Each dvHistRow As DataRowView In dvHist
                        Salary += EVDEREL.EVDERELNumbers.DecimalValue(dvHistRow.Row, NortaNix.SU.Fields.AnnualSalary.ToString)
                    Next dvHistRow
                    drRow("AnnualSalary") = Salary

                    ' The email type comes from the main data control, not the employee row, so
                    ' one choice applies to every employee. A value other than Business, Personal
                    ' or Other leaves EmailAddress empty.
                    Select Case dcMainDataControl.EditDataRow(NortaNix.SU.Fields.EmailType.ToString).ToString
                        Case "Business"
                            drRow(NortaNix.SU.Fields.EmailAddress.ToString) = dr(NortaNix.SU.Fields.EmailBusiness.ToString)
                        Case "Personal"
                            drRow(NortaNix.SU.Fields.EmailAddress.ToString) = dr(NortaNix.SU.Fields.EmailPersonal.ToString)
                        Case "Other"
                            drRow(NortaNix.SU.Fields.EmailAddress.ToString) = dr(NortaNix.SU.Fields.EmailOther.ToString)
                    End Select

                    dtReport.Rows.Add(drRow)
                End If
            Next dvRow


            grdEmployees.SortColumns = 0
            ' The census grid is bound to the table's default view, sorted by ONUserCode11.
            dtReport.DefaultView.Sort = NortaNix.SU.Fields.ONUserCode11.ToString
            grdEmployees.DataView = dtReport.DefaultView
            grdEmployees.ColumnFormat()
            ResetGridColumns(grdEmployees, colEmployeeColumns, ResetGridColumnsOption.Display)
            '---- Setup drop lists
            grdEmployees.DropDownList(0, "Gender", "Code", "", "", "", "Gender", EditTypes.ncValueCode, 1, True, dtGenderID.DefaultView, False, "")
            Return True

        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod().Name, "")
        Finally
            FormBusy(False, "")
        End Try
    End Function

    ''' <summary>
    ''' Itemized column set; the Premium* keys are the names ItemizedAddRow receives as
    ''' PremiumField, so each added row fills exactly one of the three split columns plus
    ''' PremiumTotal.
    ''' </summary>
    Protected Overrides Sub SetItemizedColumns()
        Try

            colItemizedColumns.Add(NortaNix.SU.Fields.ONUserCode11.ToString, New ReportColumns("", GetType(String), True, False, Nothing, 20))
            colItemizedColumns.Add(NortaNix.SU.Fields.LastName.ToString, New ReportColumns("", GetType(String), True, False, Nothing, 35))
            colItemizedColumns.Add(NortaNix.SU.Fields.FirstName.ToString, New ReportColumns("", GetType(String), True, False, Nothing, 35))
            colItemizedColumns.Add("SSN", New ReportColumns("", GetType(String), True, True, Nothing, 9))
            colItemizedColumns.Add("VendorID", New ReportColumns("Investment Provider", GetType(String), True, True, Nothing, 50))
            colItemizedColumns.Add("Product", New ReportColumns("", GetType(String), True, True, Nothing, 100))
            colItemizedColumns.Add("ContributionSource", New ReportColumns("", GetType(String), True, True, Nothing, 50))
            colItemizedColumns.Add("NumberOfDeductionsPerYear", New ReportColumns("Number of Deductions Per Year", GetType(Integer), True, True, New Integer, 8))
            colItemizedColumns.Add("Blank1", New ReportColumns("", GetType(String), False, True, Nothing, 0))
            colItemizedColumns.Add("Blank2", New ReportColumns("", GetType(String), False, True, Nothing, 0))
            colItemizedColumns.Add("Blank3", New ReportColumns("", GetType(String), False, True, Nothing, 0))
            colItemizedColumns.Add("Blank4", New ReportColumns("", GetType(String), False, True, Nothing, 0))
            colItemizedColumns.Add("Blank5", New ReportColumns("", GetType(String), False, True, Nothing, 0))
            colItemizedColumns.Add("Blank6", New ReportColumns("", GetType(String), False, True, Nothing, 0))
            colItemizedColumns.Add("Blank7", New ReportColumns("", GetType(String), False, True, Nothing, 0))
            colItemizedColumns.Add("PremiumSalaryDeferral", New ReportColumns("Premium Salary Deferral", GetType(Decimal), True, True, New Decimal, 11))
            colItemizedColumns.Add("PremiumPostTaxRoth", New ReportColumns("Premium Post Tax (Roth)", GetType(Decimal), True, True, New Decimal, 11))
            colItemizedColumns.Add("PremiumEmployerPaid", New ReportColumns("Premium Employer Paid", GetType(Decimal), True, True, New Decimal, 11))
            colItemizedColumns.Add("PremiumTotal", New ReportColumns("Premium Total", GetType(Decimal), True, True, New Decimal, 11))

            colItemizedColumns.Add("Blank8", New ReportColumns("", GetType(String), False, True, Nothing, 0))
            colItemizedColumns.Add("Blank9", New ReportColumns("", GetType(String), False, True, Nothing, 0))
            colItemizedColumns.Add("PlanNumber", New ReportColumns("", GetType(String), True, True, Nothing, 50))

        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Builds one itemized row per non-zero premium per deduction, split by product and source.
    ''' Like the census, it reads only employees whose ONStatusCode11 is True, ordered by
    ''' ONUserCode11, and clears the busy state in Finally.
    ''' </summary>
    Protected Overrides Function ItemizedReportGenerate() As Boolean

        Try
            FormBusy(True, "Generating report...")
            Dim dsItemized As DataSet = CType(BusLayer, JalnoRen.Business.Payroll).Generate403b(dcMainDataControl, Nothing, tpItemized.Tab.Key, PlanAdministrator)
            Dim dvPayroll As New DataView(dsItemized.Tables(NortaNix.SU.Tables.Payroll.ToString), NortaNix.SU.Fields.ONStatusCode11.ToString & "=True", NortaNix.SU.Fields.ONUserCode11.ToString, DataViewRowState.CurrentRows)
            Dim dvDeducts As New DataView(dsItemized.Tables(NortaNix.SU.Tables.Deduct.ToString))
            Dim dtReport As New DataTable("ItemizedReport")

            SetTableColumns(dtReport, colItemizedColumns)

            dtReport.Columns("PlanNumber").Expression = "'" & Replace(txtPlanNumber.TextBoxText, "'", "''") & "'"

            For Each dvRow As DataRowView In dvPayroll
                ' This is the same non-zero filter as the census uses, rebuilt for each employee.
                dvDeducts.RowFilter = NortaNix.SU.Fields.EmplNumber.ToString & " = " & dvRow(NortaNix.SU.Fields.EmplNumber.ToString).ToString & " And (EmployeePP <> 0 or EmployeeWeeks <>0 or EmployerPP <>0 or EmployerWeeks<>0)"
                For Each dvDeductRow As DataRowView In dvDeducts
                    Dim decEmployeeShare As Decimal = EVDEREL.EVDERELNumbers.DecimalValue(dvDeductRow.Row, "EmployeePP")
                    Dim decEmployerShare As Decimal = EVDEREL.EVDERELNumbers.DecimalValue(dvDeductRow.Row, "EmployerPP")

                    ' The pay-period amount is preferred; the weeks amount is used only when it is
                    ' zero. Example: EmployeePP 0 and EmployeeWeeks 25 give an employee share of
                    ' 25.
                    If decEmployeeShare = 0 Then decEmployeeShare = EVDEREL.EVDERELNumbers.DecimalValue(dvDeductRow.Row, "EmployeeWeeks")
                    If decEmployerShare = 0 Then decEmployerShare = EVDEREL.EVDERELNumbers.DecimalValue(dvDeductRow.Row, "EmployerWeeks")

                    ' IRSEmployee chooses the 403(b) rows. Code 15303 adds both a deferral and an
                    ' employer match row, 15301 adds the deferral only, 15302 adds the match only,
                    ' and any other code adds none.
                    Select Case EVDEREL.EVDERELNumbers.IntegerValue(dvDeductRow(NortaNix.SU.Fields.IRSEmployee.ToString))
                        Case 15303
                            ItemizedAddRow(dtReport, dvRow.Row, dvDeductRow.Row, "PremiumSalaryDeferral", decEmployeeShare, "403(b)", "Employee Salary Deferral")
                            ItemizedAddRow(dtReport, dvRow.Row, dvDeductRow.Row, "PremiumEmployerPaid", decEmployerShare, "403(b)", "Employer Match")
                        Case 15301
                            ItemizedAddRow(dtReport, dvRow.Row, dvDeductRow.Row, "PremiumSalaryDeferral", decEmployeeShare, "403(b)", "Employee Salary Deferral")
                        Case 15302
                            ItemizedAddRow(dtReport, dvRow.Row, dvDeductRow.Row, "PremiumEmployerPaid", decEmployerShare, "403(b)", "Employer Match")
                    End Select
                    ' IRSEmployer applies the same three codes to the Roth 403(b) product, so a
                    ' deduction with 15303 in both fields can produce four rows.
                    Select Case EVDEREL.EVDERELNumbers.IntegerValue(dvDeductRow(NortaNix.SU.Fields.IRSEmployer.ToString))
                        Case 15303
                            ItemizedAddRow(dtReport, dvRow.Row, dvDeductRow.Row, "PremiumPostTaxRoth", decEmployeeShare, "Roth 403(b)", "After Tax Roth 403(b)")
                            ItemizedAddRow(dtReport, dvRow.Row, dvDeductRow.Row, "PremiumEmployerPaid", decEmployerShare, "Roth 403(b)", "Employer Match")
                        Case 15301
                            ItemizedAddRow(dtReport, dvRow.Row, dvDeductRow.Row, "PremiumPostTaxRoth", decEmployeeShare, "Roth 403(b)", "After Tax Roth 403(b)")
                        Case 15302
                            ItemizedAddRow(dtReport, dvRow.Row, dvDeductRow.Row, "PremiumEmployerPaid", decEmployerShare, "Roth 403(b)", "Employer Match")
                    End Select
                Next dvDeductRow
            Next dvRow

            grdItemized.DataView = dtReport.DefaultView
            With grdItemized
                ResetGridColumns(grdItemized, colItemizedColumns, ResetGridColumnsOption.Display)
                .ColumnFormat()
            End With
            Return True

        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod().Name, "")
        Finally
            FormBusy(False, "")
        End Try
    End Function
    ''' <summary>
    ''' Writes one itemized row with the amount in the chosen Premium* column and copied into
    ''' PremiumTotal; a zero amount adds nothing.
    ''' </summary>
    Private Sub ItemizedAddRow(ByVal dtReport As DataTable, ByVal drEmp As DataRow, ByVal drDeduct As DataRow, ByVal PremiumField As String, ByVal PremiumAmount As Decimal, ByVal Product As String, ByVal ContributionSource As String)
        Try
            If PremiumAmount = 0 Then Exit Sub

            Dim dr As DataRow = dtReport.NewRow()
            dr(NortaNix.SU.Fields.ONUserCode11.ToString) = TruncateField(drEmp(NortaNix.SU.Fields.ONUserCode11.ToString), 35)
            dr(NortaNix.SU.Fields.LastName.ToString) = TruncateField(drEmp(NortaNix.SU.Fields.LastName.ToString), 35)
            dr(NortaNix.SU.Fields.FirstName.ToString) = TruncateField(drEmp(NortaNix.SU.Fields.FirstName.ToString), 35)
            dr("SSN") = TruncateField(System.Text.RegularExpressions.Regex.Replace(EVDEREL.EVDERELStrings.StringValue(drEmp, NortaNix.SU.Fields.SSN.ToString), "[^0-9]", ""), 9)
            dr(NortaNix.SU.Fields.VendorID.ToString) = drDeduct(NortaNix.SU.Fields.VendorID.ToString)
            ' The deductions-per-year figure is the employee's PayPeriodsPerYear.
            dr("NumberOfDeductionsPerYear") = drEmp(NortaNix.SU.Fields.PayPeriodsPerYear.ToString)
            dr("Product") = Product
            dr("ContributionSource") = ContributionSource
            dr(PremiumField) = PremiumAmount
            dr("PremiumTotal") = PremiumAmount

            dtReport.Rows.Add(dr)

        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' The suggested file name is the Organization value with its spaces removed plus a suffix, so
    ''' Ab Cd becomes AbCd_REGISTER.txt. Nothing is written unless the dialog returns OK, and
    ''' ExportContributions then reads the chosen name back from the dialog.
    ''' </summary>
    Protected Overrides Sub ContributionReportToDisk()

        With dlgReportToDisk
            .DefaultExt = "txt"
            .Filter = "txt (ASCII text)|*.txt|All Files|*.*"
            .FilterIndex = 1
            .FileName = BusLayer.SystemDataRead("Organization", NortaNix.SU.LookUpValues.Modules.Payroll).Replace(" ", "") & "_REGISTER.txt"
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                ExportContributions()
            End If
        End With
    End Sub
    ''' <summary>
    ''' Saves the itemized grid as comma-separated text through the base ExportReport, passing
    ''' MMddyyyy as the date format and two-decimal and whole-number formats for numbers.
    ''' </summary>
    Protected Overrides Sub ItemizedReportToDisk()

        With dlgReportToDisk
            .DefaultExt = "txt"
            .Filter = "txt (comma separated text)|*.txt|All Files|*.*"
            .FilterIndex = 1
            .FileName = BusLayer.SystemDataRead("Organization", NortaNix.SU.LookUpValues.Modules.Payroll).Replace(" ", "") & "_POLICY.txt"
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                ExportReport(grdItemized, colItemizedColumns, dlgReportToDisk.FileName, ",", "", "", "MMddyyyy", "#######0.00", "######0", "", "")
            End If
        End With
    End Sub
    ''' <summary>
    ''' Saves the census grid the same way as the itemized report, under the _CENSUS suffix.
    ''' </summary>
    Protected Overrides Sub EmployeeReportToDisk()

        With dlgReportToDisk
            .DefaultExt = "txt"
            .Filter = "txt (comma separated text)|*.txt|All Files|*.*"
            .FilterIndex = 1
            .FileName = BusLayer.SystemDataRead("Organization", NortaNix.SU.LookUpValues.Modules.Payroll).Replace(" ", "") & "_CENSUS.txt"
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                ExportReport(grdEmployees, colEmployeeColumns, dlgReportToDisk.FileName, ",", "", "", "MMddyyyy", "#######0.00", "######0", "", "")
            End If
        End With
    End Sub

    ''' <summary>
    ''' Returns an empty string for any grid or delimiter, so this form supplies no header text for
    ''' its exports.
    ''' </summary>
    Protected Overrides Function ExportReportHeader(ByVal ReportGrid As SuGrid, ByVal Delimiter As String, ByVal LinePrefix As String, ByVal LineSuffix As String, ByVal QuoteCharacter As String) As String
        Return ""

    End Function

    ''' <summary>
    ''' Writes the contribution grid to the file picked in dlgReportToDisk. Permission and IO
    ''' failures, including those rethrown by the writer overload, are shown to the user; other
    ''' errors are logged.
    ''' </summary>
    Protected Sub ExportContributions()

        Try
            ' With no grid rows, the user is told so and no file is created.
            If grdContributions.Rows.Count = 0 Then MessageBox.Show("There is no data to export", NortaNix.SystemSettings.ApplicationTitle) : Exit Sub

            FormBusy(True, "Creating report file...")

            ' Columns are switched to their reported layout for the export and back to the display
            ' layout afterward, but only when the first call reports that it changed something.
            Dim reset As Boolean = ResetGridColumns(grdContributions, colContributionColumns, ResetGridColumnsOption.Reported)
            Dim dv As New DataView(grdContributions.DataView.Table)
            If dv.Count > 0 Then ExportContributions(dv, dlgReportToDisk.FileName)
            If reset Then ResetGridColumns(grdContributions, colContributionColumns, ResetGridColumnsOption.Display)
            StatusMessage(dlgReportToDisk.FileName & " created.")

        Catch ex_permission As Security.SecurityException
            MessageBox.Show("You don't have rights to create this file.", NortaNix.SystemSettings.ApplicationTitle)
        Catch ex_permission As UnauthorizedAccessException
            MessageBox.Show("You don't have rights to create this file.", NortaNix.SystemSettings.ApplicationTitle)
        Catch ioerror As IO.IOException
            MessageBox.Show(ioerror.Message, NortaNix.SystemSettings.ApplicationTitle)
        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod().Name, "")
        Finally
            FormBusy(False)
        End Try
    End Sub

    ''' <summary>
    ''' Writes one fixed-width line per row: SSN, name, provider, premium and plan number, passed to
    ''' PadRight or PadLeft with widths 9, 50, 50, 9 and 50.
    ''' </summary>
    Private Sub ExportContributions(ByVal ContributionView As DataView, ByVal FileName As String)

        Try
            System.IO.File.Create(FileName).Close()
            Using sw As New System.IO.StreamWriter(FileName)
                '---- Now loop through the data and create the details
                For Each dvRow As DataRowView In ContributionView
                    ' The premium is formatted with two decimals and padded on the left, so 1234.5
                    ' becomes 1234.50 right-aligned in its 9 characters.
                    sw.WriteLine(EVDEREL.EVDERELStrings.PadRight(EVDEREL.EVDERELStrings.StringValue(dvRow.Row, "SSN"), 9) _
                                & EVDEREL.EVDERELStrings.PadRight(EVDEREL.EVDERELStrings.StringValue(dvRow.Row, NortaNix.SU.Fields.EmplName.ToString), 50) _
                                 & EVDEREL.EVDERELStrings.PadRight(EVDEREL.EVDERELStrings.StringValue(dvRow.Row, NortaNix.SU.Fields.VendorID.ToString), 50) _
                                & EVDEREL.EVDERELStrings.PadLeft(EVDEREL.EVDERELNumbers.DecimalValue(dvRow.Row, "Premium").ToString("#####0.00"), 9) _
                                & EVDEREL.EVDERELStrings.PadRight(EVDEREL.EVDERELStrings.StringValue(dvRow.Row, "PlanNumber"), 50) _
                                )
                Next dvRow
                sw.Close()
            End Using

        Catch ex As Exception
            ' Rethrows so that the calling ExportContributions can pick the message by exception
            ' type.
            Throw

        End Try

    End Sub
   
    ''' <summary>
    ''' Builds the in-memory lookup tables used by the grid drop lists; the Code column is the value
    ''' bound to each grid cell, and Description is the text for that code.
    ''' </summary>
    Protected Overrides Sub SetReferenceTables()

        Try
            '---- Gender Description
            dtGenderID = New DataTable("Gender")
            dtGenderID.Columns.Add(New DataColumn("Code", GetType(String)))
            dtGenderID.Columns.Add(New DataColumn("Description", GetType(String)))
            dtGenderID.Rows.Add("M", "Male")
            dtGenderID.Rows.Add("F", "Female")

            dtGenderID.AcceptChanges()

            dtSource = New DataTable("Source")
            dtSource.Columns.Add(New DataColumn("Code", GetType(String)))
            dtSource.Columns.Add(New DataColumn("Description", GetType(String)))
            ' These codes must match the Source strings written by ContributionReportGenerate, or
            ' those cells will have no matching entry in the drop list.
            dtSource.Rows.Add("EE", "Employee Salary Deferral")
            dtSource.Rows.Add("ER", "Employer Paid")
            dtSource.Rows.Add("AT", "After Tax Roth")
            dtSource.AcceptChanges()

            SetEmail(txtEmail)

        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
End Class
