' Builds a fixed-width payroll report for one provider and lets the user preview it in a grid and
' save it as a text file. ContributionReportGenerate reads employee, deduction, contribution,
' employer and year-to-date tables from the incoming DataSet. It produces three related tables:
' employees, salary lines and benefit lines, linked on the cleaned social security number. The
' column sets defined by the three Set*Columns overrides drive the report tables, the grid layout
' and the export. SetReferenceTables must run before generation, because the grid dropdowns read
' its code tables. ExportContributionReport then walks the grid and writes one line per row
' through ExportRow; Option Compare Text makes the file's string comparisons case-insensitive.
Option Compare Text
Imports System.IO
Imports Infragistics.Win
Imports NortaNix

<CLSCompliant(False)> _
Public Class frmPr403bForrestTJones
    Inherits frmPr403b

    ''' <summary>
    ''' Code/description lookup tables built by SetReferenceTables and bound as grid dropdowns;
    ''' their codes must match the literal codes ContributionReportGenerate writes ("M", "S", "B",
    ''' "W", "D", "P", "N") and the gender values copied from the employee rows.
    ''' </summary>
    Private dtPayType As DataTable
    Private dtAmountType As DataTable
    Private dtProductFrequency As DataTable
    Private dtProductType As DataTable
    Private dtGenderID As DataTable
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Defines the employee record (type "1"). The key order here is the field order of each
    ''' exported employee line. The width numbers mirror the TruncateField limits used in
    ''' ContributionReportGenerate, so both must change together.
    ''' </summary>
    Protected Overrides Sub SetEmployeeColumns()
        Try
            ' The Type column's value is what ExportRow switches on to choose which column set
            ' formats a grid row.
            colEmployeeColumns.Add("Type", New ReportColumns("Type", GetType(System.String), False, True, "1", 1))
            colEmployeeColumns.Add(SU.Fields.PREMP_FirstName.ToString, New ReportColumns("First Name", GetType(System.String), True, True, Nothing, 15))
            colEmployeeColumns.Add(SU.Fields.PREMP_LastName.ToString, New ReportColumns("Last Name", GetType(System.String), True, True, Nothing, 20))
            colEmployeeColumns.Add(SU.Fields.PREMP_MI.ToString, New ReportColumns("Middle Initial", GetType(System.String), True, True, Nothing, 1))
            colEmployeeColumns.Add(SU.Fields.PREMP_Title.ToString, New ReportColumns(SU.Fields.PREMP_Title.ToString(), GetType(System.String), True, True, Nothing, 4))
            colEmployeeColumns.Add(SU.Fields.PREMP_ADDR1.ToString, New ReportColumns("Address 1", GetType(System.String), True, True, Nothing, 30))
            colEmployeeColumns.Add(SU.Fields.PREMP_ADDR2.ToString, New ReportColumns("Address 2", GetType(System.String), True, True, Nothing, 30))
            colEmployeeColumns.Add(SU.Fields.PREMP_City.ToString, New ReportColumns(SU.Fields.PREMP_City.ToString(), GetType(System.String), True, True, Nothing, 20))
            colEmployeeColumns.Add(SU.Fields.PREMP_State.ToString, New ReportColumns("State", GetType(System.String), True, True, Nothing, 2))
            colEmployeeColumns.Add(SU.Fields.PREMP_Zip.ToString, New ReportColumns("Zip Code", GetType(System.String), True, True, Nothing, 5))
            ' Filled only when the source zip has at least nine characters; otherwise it stays
            ' empty and exports as blanks.
            colEmployeeColumns.Add("ZipCodeExtension", New ReportColumns("Zip Code Extension", GetType(System.String), True, True, Nothing, 4))
            colEmployeeColumns.Add(SU.Fields.PREMP_SocSecNum.ToString, New ReportColumns("Social Security Number", GetType(System.String), True, True, Nothing, 9))
            colEmployeeColumns.Add(SU.Fields.PREMP_Homephone.ToString, New ReportColumns("Phone Number", GetType(System.String), True, True, Nothing, 10))
            ' Date columns always export as eight characters (MMddyyyy or eight spaces) in
            ' ExportRow, whatever width is listed here.
            colEmployeeColumns.Add(SU.Fields.PREMP_BirthDate.ToString, New ReportColumns("Birth Date", GetType(System.DateTime), True, True, Nothing, 10))
            colEmployeeColumns.Add(SU.Fields.PREMP_WomanOnly.ToString, New ReportColumns("Gender", GetType(System.String), True, True, Nothing, 1))
            colEmployeeColumns.Add("Department", New ReportColumns("Department", GetType(System.String), True, True, Nothing, 20))
            colEmployeeColumns.Add("HireDate", New ReportColumns("Employment Date", GetType(System.DateTime), True, True, Nothing, 10))
            colEmployeeColumns.Add("VacationBalance", New ReportColumns("Vacation Balance", GetType(System.Decimal), True, True, 0, 6))
            colEmployeeColumns.Add("SickLeaveBalance", New ReportColumns("Sick Leave Balance", GetType(System.Decimal), True, True, 0, 6))
            colEmployeeColumns.Add("PersonalLeaveBalance", New ReportColumns("Personal Leave Balance", GetType(System.Decimal), True, True, 0, 6))
            colEmployeeColumns.Add("TotalDaysWorked", New ReportColumns("Total Days Worked", GetType(System.Decimal), True, True, 0, 8))
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Defines the salary record (type "2"), one per nonzero contribution row. The social security
    ''' number links it to its employee row through the DataSet relation.
    ''' </summary>
    Protected Overrides Sub SetItemizedColumns()
        Try
            colItemizedColumns.Add("Type", New ReportColumns("Type", GetType(System.String), False, True, "2", 1))
            colItemizedColumns.Add(SU.Fields.PREMP_SocSecNum.ToString, New ReportColumns("Social Security Number", GetType(System.String), False, True, Nothing, 9))
            colItemizedColumns.Add("JobTitle", New ReportColumns("Job Title", GetType(System.String), True, True, Nothing, 15))
            colItemizedColumns.Add(SU.Fields.PRBASICTIMEREC_TIMEPTYP.ToString, New ReportColumns("Pay Type", GetType(System.String), True, True, Nothing, 1))
            ' Holds the contribution amount read from each contribution row, not a rate taken from
            ' a time record.
            colItemizedColumns.Add(SU.Fields.PRBASICTIMEREC_RATE1.ToString, New ReportColumns("Pay Rate", GetType(System.Decimal), True, True, 0, 9))
            colItemizedColumns.Add(SU.Fields.PREMP_ClassCode.ToString, New ReportColumns("Group", GetType(System.String), True, True, Nothing, 15))

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Defines the benefit record (type "3"). Each deduction row can yield an employee-side line
    ''' ("D") and an employer-side line ("B"). Amount is always non-negative, and its sign is
    ''' carried in AmountType.
    ''' </summary>
    Protected Overrides Sub SetContributionColumns()
        Try
            colContributionColumns.Add("Type", New ReportColumns("Type", GetType(System.String), False, True, "3", 1))
            colContributionColumns.Add(SU.Fields.PREMP_SocSecNum.ToString, New ReportColumns("Social Security Number", GetType(System.String), False, True, Nothing, 9))
            colContributionColumns.Add("Product", New ReportColumns("Ded/Ben Name", GetType(System.String), True, True, Nothing, 8))
            colContributionColumns.Add("ProductProvider", New ReportColumns("Product Provider", GetType(System.String), True, True, Nothing, 24))
            colContributionColumns.Add("ProductType", New ReportColumns("Product Type", GetType(System.String), True, True, Nothing, 1))
            colContributionColumns.Add("ProductFrequency", New ReportColumns("Product Frequency", GetType(System.String), True, True, Nothing, 1))
            colContributionColumns.Add("Amount", New ReportColumns("Amount", GetType(System.Decimal), True, True, 0, 12))
            colContributionColumns.Add("AmountType", New ReportColumns("Amount Type", GetType(System.String), True, True, "P", 1))

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Builds the three-table report DataSet and binds it to grdContributions. It returns True only
    ''' when every step completes; any exception is logged and leaves the result False. An employee
    ''' is included when they have deduction rows, contribution rows, or the EmployeeDontPay flag
    ''' set. Salary and benefit rows are then added under that employee's social security number.
    ''' </summary>
    Protected Overrides Function ContributionReportGenerate(ByVal ds As System.Data.DataSet) As Boolean
        Dim bResults As Boolean
        Dim result As DataSet
        Dim dtEmployeeTemp As DataTable
        Dim dtSalaryTemp As DataTable
        Dim dtBenefitsTemp As DataTable
        Dim ViewEmployee As DataView
        Dim tDeducts As DataView
        Dim tContributions As DataView
        Dim tYTD As DataView
        Dim ViewEmployers As DataView
        Dim row As DataRow
        Dim rowView As DataRowView
        Dim rowSalary As DataRow
        Dim rowContributions As DataRow
        Dim rowBenefit As DataRow
        Dim rowEmployer As DataRowView
        Dim ArrayVac, ArrayPer As Integer
        Dim ArrayDays() As Integer
        Dim MissingCounter As Integer
        Dim SS As String
        Dim BalEmployee() As String
        Dim EmployeeEarnings As Decimal
        Dim EmployerAmount As Decimal
        Dim ReportAmount As Decimal
        Dim Frequency As String
        Try
            result = New DataSet("Report")
            dtEmployeeTemp = New DataTable("Employees")
            SetTableColumns(dtEmployeeTemp, colEmployeeColumns)
            result.Tables.Add(dtEmployeeTemp)
            dtSalaryTemp = New DataTable("Salary")
            SetTableColumns(dtSalaryTemp, colItemizedColumns)
            result.Tables.Add(dtSalaryTemp)
            dtBenefitsTemp = New DataTable("Benefits")
            SetTableColumns(dtBenefitsTemp, colContributionColumns)
            result.Tables.Add(dtBenefitsTemp)
            ' DataRelationCollection.Add with parent and child columns also creates constraints,
            ' so Employees' social security number must be unique. A duplicate would raise an
            ' exception that ends generation with False.
            With result
                .Relations.Add(.Tables("Employees").Columns(SU.Fields.PREMP_SocSecNum.ToString), .Tables("Salary").Columns(SU.Fields.PREMP_SocSecNum.ToString))
                .Relations.Add(.Tables("Employees").Columns(SU.Fields.PREMP_SocSecNum.ToString), .Tables("Benefits").Columns(SU.Fields.PREMP_SocSecNum.ToString))
            End With
            ViewEmployee = New DataView(ds.Tables(SU.Tables.PREMP_.ToString))
            tDeducts = New DataView(ds.Tables(SU.Tables.PRDEDT_.ToString))
            tContributions = New DataView(ds.Tables(SU.Tables.PRCONT_.ToString))
            ViewEmployers = New DataView(ds.Tables(SU.Tables.PRAEMP_.ToString))
            tYTD = New DataView(ds.Tables(SU.Tables.PRYTD_.ToString))
            ' Three codes from the edited record, read as YTD transaction codes for vacation, sick
            ' and personal balances. Index 0, 1 and 2 pair with the BalEmployee entries in the
            ' same order.
            ReDim ArrayDays(2)
            ArrayDays(0) = EVDEREL.EVDERELNumbers.IntegerValue(dcMainDataControl.EditDataRow, SU.Fields.PREMP_VacationTpd.ToString)
            ArrayDays(1) = EVDEREL.EVDERELNumbers.IntegerValue(dcMainDataControl.EditDataRow, SU.Fields.PREMP_SickTpd.ToString)
            ArrayDays(2) = EVDEREL.EVDERELNumbers.IntegerValue(dcMainDataControl.EditDataRow, SU.Fields.PREMP_PersonalTpd.ToString)

            BalEmployee = {"VacationBalance", "SickLeaveBalance", "PersonalLeaveBalance"}
            MissingCounter = 0
            For ArrayVac = ViewEmployee.Count - 1 To 0 Step -1
                row = ViewEmployee.Item(ArrayVac).Row
                ' Both filters compare the employee number unquoted, so they rely on it being
                ' numeric text. They must be set before the inclusion test because that test
                ' counts the filtered views.
                tDeducts.RowFilter = SU.Fields.PREMP_EmpNo.ToString & " = " & row.Item(SU.Fields.PREMP_EmpNo.ToString).ToString
                tContributions.RowFilter = SU.Fields.PREMP_EmpNo.ToString & " = " & row.Item(SU.Fields.PREMP_EmpNo.ToString).ToString
                If tDeducts.Count > 0 Or tContributions.Count > 0 Or EVDEREL.EVDERELMisc.BooleanValue(row, SU.Fields.EmployeeDontPay.ToString) Then
                    rowContributions = dtEmployeeTemp.NewRow
                    rowContributions.Item("Type") = 1
                    rowContributions.Item(SU.Fields.PREMP_FirstName.ToString) = TruncateField(row.Item(SU.Fields.PREMP_FirstName.ToString()), 15)
                    rowContributions.Item(SU.Fields.PREMP_LastName.ToString) = TruncateField(row.Item(SU.Fields.PREMP_LastName.ToString()), 20)
                    rowContributions.Item(SU.Fields.PREMP_MI.ToString) = TruncateField(row.Item(SU.Fields.PREMP_MI.ToString()), 1)
                    rowContributions.Item(SU.Fields.PREMP_Title.ToString) = TruncateField(row.Item(SU.Fields.PREMP_Title.ToString), 4)
                    rowContributions.Item(SU.Fields.PREMP_ADDR1.ToString()) = TruncateField(row.Item(SU.Fields.PREMP_ADDR1.ToString()), 30)
                    rowContributions.Item(SU.Fields.PREMP_ADDR2.ToString()) = TruncateField(row.Item(SU.Fields.PREMP_ADDR2.ToString()), 30)
                    rowContributions.Item(SU.Fields.PREMP_City.ToString()) = TruncateField(row.Item(SU.Fields.PREMP_City.ToString()), 20)
                    rowContributions.Item(SU.Fields.PREMP_State.ToString()) = TruncateField(row.Item(SU.Fields.PREMP_State.ToString()), 2)
                    rowContributions.Item(SU.Fields.PREMP_Zip.ToString()) = TruncateField(row.Item(SU.Fields.PREMP_Zip.ToString()), 5)
                    ' For example, a zip of "12345-6789" gives Zip "12345" by truncation and the
                    ' extension "6789" as its last four characters. A five-character zip leaves
                    ' the extension unset.
                    If EVDEREL.EVDERELStrings.StringValue(row, SU.Fields.PREMP_Zip.ToString).Length >= 9 Then
                        rowContributions.Item("ZipCodeExtension") = EVDEREL.EVDERELStrings.Right(row.Item(SU.Fields.PREMP_Zip.ToString).ToString, 4)
                    End If
                    ' Strips every non-digit and keeps at most nine. An empty result becomes
                    ' "MISSING1", "MISSING2" and so on, so several employees without a number
                    ' still satisfy the unique parent key.
                    SS = TruncateField(System.Text.RegularExpressions.Regex.Replace(EVDEREL.EVDERELStrings.StringValue(row, SU.Fields.PREMP_SocSecNum.ToString), "[^0-9]", ""), 9)
                    If SS = "" Then
                        MissingCounter = MissingCounter + 1
                        SS = "MISSING" & MissingCounter.ToString
                    End If
                    rowContributions.Item(SU.Fields.PREMP_SocSecNum.ToString) = SS
                    rowContributions.Item(SU.Fields.PREMP_Homephone.ToString) = TruncateField(System.Text.RegularExpressions.Regex.Replace(EVDEREL.EVDERELStrings.StringValue(row, SU.Fields.PREMP_Homephone.ToString), "[^0-9]", ""), 10)
                    rowContributions.Item(SU.Fields.PREMP_BirthDate.ToString) = DateConvert(row, SU.Fields.PREMP_BirthDate.ToString)
                    rowContributions.Item(SU.Fields.HireDate.ToString) = DateConvert(row, SU.Fields.HireDate.ToString)
                    rowContributions.Item(SU.Fields.PREMP_WomanOnly.ToString) = row.Item(SU.Fields.PREMP_WomanOnly.ToString)
                    ' Default from the edited record. It is replaced below by the employer-table
                    ' amount when that value is not null.
                    rowContributions.Item("TotalDaysWorked") = dcMainDataControl.EditDataRow.Item(SU.Fields.PREmployee_Days.ToString)

                    ' The row is added before Department, TotalDaysWorked and the balances are
                    ' filled in. Later assignments change the row already in the table.
                    dtEmployeeTemp.Rows.Add(rowContributions)

                    ' Maps the pay period value to a frequency code. For example, 12 gives "M", 24
                    ' gives "S", 26 gives "B" and 52 gives "W". Anything outside 0 to 60,
                    ' including negatives, gives "D". The code applies to every benefit line of
                    ' this employee.
                    Frequency = "M"
                    Select Case EVDEREL.EVDERELNumbers.IntegerValue(row.Item(SU.Fields.PREMP_PayPeriod.ToString))
                        Case 0 To 12
                            Frequency = "M"
                        Case 13 To 24
                            Frequency = "S"
                        Case 25 To 30
                            Frequency = "B"
                        Case 31 To 60
                            Frequency = "W"
                        Case Else
                            Frequency = "D"
                    End Select
                    ViewEmployers.RowFilter = SU.Fields.PREMP_EmpNo.ToString & " = " & row.Item(SU.Fields.PREMP_EmpNo.ToString).ToString
                    If ViewEmployers.Count > 0 Then
                        ' Only the first matching employer row is used, and null values leave the
                        ' employee columns as they were.
                        If ViewEmployers.Item(0).Item(SU.Fields.EmployeeSortGroup.ToString) IsNot DBNull.Value Then
                            rowContributions.Item("Department") = TruncateField(EVDEREL.EVDERELStrings.StringValue(ViewEmployers.Item(0).Row, SU.Fields.EmployeeSortGroup.ToString), 20)
                        End If
                        If ViewEmployers.Item(0).Item(SU.Fields.PREMP_Amount.ToString) IsNot DBNull.Value Then
                            rowContributions.Item("TotalDaysWorked") = EVDEREL.EVDERELNumbers.DecimalValue(ViewEmployers.Item(0).Row, SU.Fields.PREMP_Amount.ToString.ToString)
                        End If
                    End If
                    ' A code of zero or less skips that balance entirely. Otherwise the first YTD
                    ' row matching both employee and transaction code supplies the current-year
                    ' value.
                    For ArrayPer = 0 To 2
                        If ArrayDays(ArrayPer) > 0 Then
                            tYTD.RowFilter = SU.Fields.PREMP_EmpNo.ToString & " = " & row.Item(SU.Fields.PREMP_EmpNo.ToString).ToString _
                                             & " And " & SU.Fields.PRYEM_TRANS_.ToString & " = " & ArrayDays(ArrayPer).ToString
                            If tYTD.Count > 0 Then
                                rowContributions.Item(BalEmployee(ArrayPer)) = tYTD.Item(0).Item(SU.Fields.PRYTD_CYTD_.ToString)
                            End If
                        End If
                    Next

                    ' Each nonzero contribution row becomes one salary line. The job title falls
                    ' back to the occupation field when the rate description is empty.
                    For Each rowView In tContributions
                        EmployeeEarnings = EVDEREL.EVDERELNumbers.DecimalValue(rowView.Row, SU.Fields.PRDEDT_DedAMt_.ToString)
                        If EmployeeEarnings <> 0 Then
                            rowSalary = dtSalaryTemp.NewRow
                            rowSalary.Item("Type") = 2
                            rowSalary.Item(SU.Fields.PREMP_SocSecNum.ToString) = rowContributions.Item(SU.Fields.PREMP_SocSecNum.ToString)

                            If EVDEREL.EVDERELStrings.StringValue(rowView.Row, SU.Fields.PRYRATE_DESC_.ToString) = "" Then
                                rowSalary.Item("JobTitle") = rowView.Item(SU.Fields.PREMP_OCCUPAT1.ToString)
                            Else
                                rowSalary.Item("JobTitle") = rowView.Item(SU.Fields.PRYRATE_DESC_.ToString)
                            End If

                            rowSalary.Item(SU.Fields.PRBASICTIMEREC_TIMEPTYP.ToString) = rowView.Item(SU.Fields.PRBASICTIMEREC_TIMEPTYP.ToString)
                            rowSalary.Item(SU.Fields.PREMP_ClassCode.ToString) = rowView.Item(SU.Fields.PREMP_ClassCode.ToString)
                            rowSalary.Item(SU.Fields.PRBASICTIMEREC_RATE1.ToString) = EmployeeEarnings

                            dtSalaryTemp.Rows.Add(rowSalary)
                        End If
                    Next
                    ' When DeductionShareAmount returns True, EmployeeEarnings is reported as the
                    ' deduction side and EmployerAmount as the benefit side. Each side that is
                    ' zero is skipped, so one deduction yields zero, one or two lines.
                    For Each rowEmployer In tDeducts
                        If DeductionShareAmount(rowEmployer.Row, SU.Fields.PRCODEBEN_PRODUCT_, EmployeeEarnings, EmployerAmount) Then
                            For i As Integer = 1 To 2
                                If i = 1 Then
                                    ReportAmount = EmployeeEarnings
                                Else
                                    ReportAmount = EmployerAmount
                                End If
                                If ReportAmount <> 0 Then
                                    rowBenefit = dtBenefitsTemp.NewRow
                                    rowBenefit.Item("Type") = 3
                                    rowBenefit.Item(SU.Fields.PREMP_SocSecNum.ToString) = rowContributions.Item(SU.Fields.PREMP_SocSecNum.ToString)
                                    rowBenefit.Item("Product") = rowEmployer.Item(SU.Fields.PRCD_SHORTNAME_.ToString)
                                    rowBenefit.Item("ProductProvider") = rowEmployer.Item(SU.Fields.PRCODEBEN_PROVIDERNO_.ToString)
                                    rowBenefit.Item("ProductFrequency") = Frequency
                                    ' The sign moves to AmountType. For example, -25.00 is stored
                                    ' as Amount 25.00 with AmountType "N", and 0 never reaches
                                    ' here.
                                    rowBenefit.Item("Amount") = Math.Abs(ReportAmount)
                                    If ReportAmount < 0 Then
                                        rowBenefit.Item("AmountType") = "N"
                                    Else
                                        rowBenefit.Item("AmountType") = "P"
                                    End If
                                    If i = 1 Then
                                        rowBenefit.Item("ProductType") = "D"
                                    Else
                                        rowBenefit.Item("ProductType") = "B"
                                    End If
                                    dtBenefitsTemp.Rows.Add(rowBenefit)
                                End If
                            Next
                        End If
                    Next
                End If

            Next
            ' Band 0 is Employees, and bands 1 and 2 follow the two relations in the order they
            ' were added. The band numbers in the DropDownList and ResetGridColumns calls depend
            ' on that order. Sorting by last name then first name applies to the employee band.
            With grdContributions
                .Initialized = False
                .DataSource = result
                .DropDownList(0, SU.Fields.PREMP_WomanOnly.ToString, "Code", "", "", "", "Gender", 0, 1, True, dtGenderID.DefaultView, False, "")
                .DropDownList(1, SU.Fields.PRBASICTIMEREC_TIMEPTYP.ToString, "Code", "", "", "", "Pay Type", 0, 1, True, dtPayType.DefaultView, False, "")
                .DropDownList(2, "ProductType", "Code", "", "", "", "Product Type", 0, 1, True, dtProductType.DefaultView, False, "")
                .DropDownList(2, "ProductFrequency", "Code", "", "", "", "Product Frequency", 0, 1, True, dtProductFrequency.DefaultView, False, "")
                .DropDownList(2, "AmountType", "Code", "", "", "", "Amount Type", 0, 1, True, dtAmountType.DefaultView, False, "")
                .DisplayLayout.Override.ExpansionIndicator = Infragistics.Win.UltraWinGrid.ShowExpansionIndicator.CheckOnExpand
                .SortedColumnsAdd(SU.Fields.PREMP_LastName.ToString, 0, False, False)
                .SortedColumnsAdd(SU.Fields.PREMP_FirstName.ToString, 0, False, False)
                ResetGridColumns(grdContributions, colEmployeeColumns, ResetGridColumnsOption.Display, 0)
                ResetGridColumns(grdContributions, colItemizedColumns, ResetGridColumnsOption.Display, 1)
                ResetGridColumns(grdContributions, colContributionColumns, ResetGridColumnsOption.Display, 2)
            End With

            bResults = True
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
        Return bResults
    End Function
    ''' <summary>
    ''' Asks for a target file, suggesting PAYINFO.txt. It writes the file only when the dialog
    ''' returns OK.
    ''' </summary>
    Protected Overrides Sub ContributionReportToDisk()
        With dlgReportToDisk
            .DefaultExt = "csv"
            .Filter = "txt (ASCII text file)|*.txt|All Files|*.*"
            .FilterIndex = 1
            .FileName = "PAYINFO.txt"
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                ExportContributionReport(dlgReportToDisk.FileName)
            End If
        End With
    End Sub
    ''' <summary>
    ''' Switches all three bands to the Reported column set, writes the file, then restores the
    ''' Display set. FormBusy is cleared in Finally on every path. Rights errors and I/O errors are
    ''' shown to the user, and any other exception is logged.
    ''' </summary>
    Private Sub ExportContributionReport(ByVal FileName As String)
        FormBusy(True, "Creating report file...")
        Try
            ResetGridColumns(grdContributions, colEmployeeColumns, ResetGridColumnsOption.Reported, 0)
            ResetGridColumns(grdContributions, colItemizedColumns, ResetGridColumnsOption.Reported, 1)
            ResetGridColumns(grdContributions, colContributionColumns, ResetGridColumnsOption.Reported, 2)
            ' Creates or empties the file before the StreamWriter opens it, so an access error
            ' surfaces here.
            File.Create(FileName).Close()
            Using sw As New StreamWriter(FileName)
                With grdContributions
                    ' Each top-level employee line is followed by the rows of its child bands in
                    ' band order: its salary lines, then its benefit lines.
                    For Each row In .Rows
                        ExportRow(row, sw)
                        If row.HasChild Then
                            For Each childBand As UltraWinGrid.UltraGridChildBand In row.ChildBands
                                For Each childrow In childBand.Rows
                                    ExportRow(childrow, sw)
                                Next
                            Next
                        End If

                    Next
                End With
                sw.Close()
            End Using
            ResetGridColumns(grdContributions, colEmployeeColumns, ResetGridColumnsOption.Display, 0)
            ResetGridColumns(grdContributions, colItemizedColumns, ResetGridColumnsOption.Display, 1)
            ResetGridColumns(grdContributions, colContributionColumns, ResetGridColumnsOption.Display, 2)
            StatusMessage(FileName & " created.")
        Catch ex As Security.SecurityException
            MessageBox.Show("You don't have rights to create this file.", SystemSettings.ApplicationTitle)
        Catch ex As UnauthorizedAccessException
            MessageBox.Show("You don't have rights to create this file.", SystemSettings.ApplicationTitle)
        Catch ex As IOException
            MessageBox.Show(ex.Message, SystemSettings.ApplicationTitle)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        Finally
            FormBusy(False)
        End Try
    End Sub
    ''' <summary>
    ''' Formats one grid row as a fixed-width line using the column set chosen by its Type cell. A
    ''' row whose Type is not "1", "2" or "3" writes nothing, not even a blank line. Only columns
    ''' marked as reported are written, and column types other than String, Date/DateTime and
    ''' Decimal add no characters.
    ''' </summary>
    Private Sub ExportRow(ByVal row As UltraWinGrid.UltraGridRow, ByRef sw As StreamWriter)
        Dim TempRow As New System.Text.StringBuilder("")
        Dim TempColumns As Dictionary(Of String, ReportColumns) = Nothing
        Dim column As KeyValuePair(Of String, ReportColumns)
        Dim FormattedAmount As Decimal
        Dim LeftAmount As String
        Dim RightAmount As String
        Dim ReportRow As String = row.Cells("Type").Text
        Select Case ReportRow
            Case "1"
                TempColumns = colEmployeeColumns
            Case "2"
                TempColumns = colItemizedColumns
            Case "3"
                TempColumns = colContributionColumns
            Case Else
                Exit Sub
        End Select
        For Each column In TempColumns
            If column.Value.ColumnReported Then
                Select Case column.Value.ColumnType.Name
                    Case "String"
                        ' Strings are padded on the right to the column width, so field positions
                        ' stay fixed from line to line.
                        TempRow.Append(EVDEREL.EVDERELStrings.PadRight(row.Cells(column.Key).Text, column.Value.MaxLength))
                    Case "Date", "DateTime"
                        If row.Cells(column.Key).Value Is DBNull.Value Then
                            TempRow.Append(EVDEREL.EVDERELStrings.PadRight("", 8))
                        Else
                            TempRow.Append(CDate(row.Cells(column.Key).Value).ToString("MMddyyyy"))
                        End If
                    ' Decimals are written with two implied-visible decimals, zero-padded to the
                    ' column width. For width 6, the format string is "000.00": 12.5 becomes
                    ' "012.50", and -12.5 becomes "-12.50" by replacing the first character with
                    ' the minus sign. Right keeps the last width characters, so overlong values
                    ' lose their leading digits.
                    Case "Decimal"
                        FormattedAmount = EVDEREL.EVDERELNumbers.DecimalValue(row.Cells(column.Key).Value)
                        LeftAmount = EVDEREL.EVDERELStrings.PadLeft(".00", column.Value.MaxLength, "0"c)
                        RightAmount = EVDEREL.EVDERELStrings.Right(Math.Abs(FormattedAmount).ToString(LeftAmount), column.Value.MaxLength)
                        If FormattedAmount < 0 Then
                            RightAmount = "-" & EVDEREL.EVDERELStrings.Right(RightAmount, column.Value.MaxLength - 1)
                        End If

                        TempRow.Append(RightAmount)
                End Select
            End If
        Next
        sw.WriteLine(TempRow.ToString)
    End Sub
    ''' <summary>
    ''' When the gross wages group is edited, the PayType column of grdPayCodes gets the pay type
    ''' dropdown. This happens only while its style is not already DropDownValidate. The base
    ''' handler runs afterwards in every case, even when this step logs an error.
    ''' </summary>
    Protected Overrides Sub EditAdditional(ByVal e As SasControls.DataEventArgs)
        Try
            Select Case e.DataGroup
                Case tpGrossWages.Tab.Key
                    If grdPayCodes.DisplayLayout.Bands(0).Columns("PayType").Style <> UltraWinGrid.ColumnStyle.DropDownValidate Then
                        grdPayCodes.DropDownList(0, "PayType", "Code", "", "", "", "Pay Type", 0, 1, True, dtPayType.DefaultView, False, "")
                    End If
            End Select
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
        MyBase.EditAdditional(e)
    End Sub
    ''' <summary>
    ''' Rebuilds every lookup table from literals. AcceptChanges leaves their rows unchanged, so the
    ''' tables carry no pending edits. It must have run before ContributionReportGenerate or
    ''' EditAdditional bind them, or those calls fail on a null table and log the error.
    ''' </summary>
    Protected Overrides Sub SetReferenceTables()
        Try

            ' Create table structure and data for pay type reference
            dtPayType = New DataTable("PayTypes")
            dtPayType.Columns.Add(New DataColumn("Code", GetType(System.String)))
            dtPayType.Columns.Add(New DataColumn("Description", GetType(System.String)))
            dtPayType.Rows.Add("D", "Daily")
            dtPayType.Rows.Add("H", "Hourly")
            dtPayType.Rows.Add("S", "Salary")
            dtPayType.AcceptChanges()
            ' Create table structure and data for frequency reference
            dtProductFrequency = New DataTable("ProductFrequency")
            dtProductFrequency.Columns.Add(New DataColumn("Code", GetType(System.String)))
            dtProductFrequency.Columns.Add(New DataColumn("Description", GetType(System.String)))
            dtProductFrequency.Rows.Add("B", "Bi-Weekly")
            dtProductFrequency.Rows.Add("D", "Daily")
            dtProductFrequency.Rows.Add("M", "Monthly")
            dtProductFrequency.Rows.Add("S", "Semi-Monthly")
            dtProductFrequency.Rows.Add("W", "Weekly")
            dtProductFrequency.AcceptChanges()
            ' Create table structure and data for amount type reference
            dtAmountType = New DataTable("AmountTypes")
            dtAmountType.Columns.Add(New DataColumn("Code", GetType(System.String)))
            dtAmountType.Columns.Add(New DataColumn("Description", GetType(System.String)))
            dtAmountType.Rows.Add("N", "Negative")
            dtAmountType.Rows.Add("P", "Positive")
            dtAmountType.AcceptChanges()
            ' Create table structure and data for product type reference
            dtProductType = New DataTable("AmountTypes")
            dtProductType.Columns.Add(New DataColumn("Code", GetType(System.String)))
            dtProductType.Columns.Add(New DataColumn("Description", GetType(System.String)))
            dtProductType.Rows.Add("B", "Benefit")
            dtProductType.Rows.Add("D", "Deduction")
            dtProductType.AcceptChanges()
            ' Create table structure and data for gender reference
            dtGenderID = New DataTable("Gender")
            dtGenderID.Columns.Add(New DataColumn("Code", GetType(System.String)))
            dtGenderID.Columns.Add(New DataColumn("Description", GetType(System.String)))
            dtGenderID.Rows.Add("F", "Female")
            dtGenderID.Rows.Add("M", "Male")
            dtGenderID.AcceptChanges()
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Blocks typing a minus sign in an Amount cell, because Amount is kept as an absolute value
    ''' and the sign lives in AmountType.
    ''' </summary>
    Private Sub grdContributions_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles grdContributions.KeyPress
        If e.KeyChar = "-"c AndAlso grdContributions.ActiveCell IsNot Nothing AndAlso grdContributions.ActiveCell.Column.Key = "Amount" Then
            e.Handled = True
        End If
    End Sub

End Class
