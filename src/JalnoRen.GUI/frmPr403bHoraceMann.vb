' Builds a 403(b) contribution and census report with one grid row per employee, check date and
' deduction code, and can save it as a pipe-delimited text file. SetEmployeeColumns defines the
' column collection and SetReferenceTables builds the code lookup tables.
' ContributionReportGenerate needs both: it creates its table from the columns, checks codes
' against the lookups and uses them as grid drop-downs. It then walks each employee's check
' totals, sums contribution shares into the matching row and binds the result, sorted by employee
' ID, to the grid that ContributionReportToDisk exports. Option Compare Text makes the string
' comparisons here (=, <> and Select Case) case-insensitive, so "us" matches "US" and "h" matches
' "H".
Option Compare Text
Imports JalnoRen.SasControls
Imports NortaNix

Public Class frmPr403bHoraceMann
    ''' <summary>
    ''' Code/description lookup tables filled by SetReferenceTables. ContributionReportGenerate
    ''' wraps them in views to check codes and also hands them to the grid as drop-down sources, so
    ''' they must exist before a report is generated.
    ''' </summary>
    Dim dtStatus As DataTable
    Dim dtSubType As DataTable
    Dim dtMaritalStatus As DataTable
    Dim dtGenderID As DataTable

    Dim dtEligibility As DataTable
    ''' <summary>
    ''' Registers each report column under a key in colContributionColumns. SetTableColumns later
    ''' builds the report table from this collection, so every key used by
    ''' ContributionReportGenerate must match a key added here, including TotalContributions, DMC
    ''' and the Personnel targets.
    ''' </summary>
    Protected Overrides Sub SetEmployeeColumns()
        Try

            ' DMC, ErName and ErEIN get constant column expressions during generation instead of
            ' per-row values.
            colContributionColumns.Add("DMC", New ReportColumns("DMC #", GetType(String), False, True, Nothing, 0))
            colContributionColumns.Add("ErName", New ReportColumns("Employer Name", GetType(String), False, True, Nothing, 30))
            colContributionColumns.Add("ErEIN", New ReportColumns("Employer EIN", GetType(String), False, True, Nothing, 10))
            ' ErPlanID is filled per row from the deduction code of the check, not from employer
            ' settings.
            colContributionColumns.Add("ErPlanID", New ReportColumns("Employer Plan ID", GetType(String), True, True, Nothing, 20))
            colContributionColumns.Add(SU.Fields.SocialSecurityNumber.ToString, New ReportColumns("Employee SSN", GetType(String), True, True, Nothing, 9))
            colContributionColumns.Add(SU.Fields.EmployeeID.ToString, New ReportColumns("Employee ID", GetType(String), True, True, Nothing, 20))
            colContributionColumns.Add(SU.Fields.FirstName.ToString, New ReportColumns("Employee First Name", GetType(String), True, True, Nothing, 20))
            colContributionColumns.Add(SU.Fields.LastName.ToString, New ReportColumns("Employee Last Name", GetType(String), True, True, Nothing, 20))
            colContributionColumns.Add(SU.Fields.AddressLine1.ToString, New ReportColumns("Address Line 1", GetType(String), True, True, Nothing, 35))
            colContributionColumns.Add(SU.Fields.AddressLine2.ToString, New ReportColumns("Address Line 2", GetType(String), True, True, Nothing, 35))
            colContributionColumns.Add(SU.Fields.City.ToString, New ReportColumns("Employee City", GetType(String), True, True, Nothing, 20))
            colContributionColumns.Add(SU.Fields.State.ToString, New ReportColumns("Employee State", GetType(String), True, True, Nothing, 2))
            colContributionColumns.Add(SU.Fields.ZipCode.ToString, New ReportColumns("Employee Zip", GetType(String), True, True, Nothing, 9))
            colContributionColumns.Add("EECountryCode", New ReportColumns("Employee Country Code", GetType(String), True, True, Nothing, 2))
            colContributionColumns.Add("EEPayrollDate", New ReportColumns("Employee Payroll Date", GetType(Date), True, True, Nothing, 0))
            ' ContributionSource1 and 2 receive the two shares of the first contribution memo
            ' field, and ContributionSource3 receives both shares of the second. Sources 4 and 5
            ' are only ever set to zero.
            colContributionColumns.Add("ContributionSource1", New ReportColumns("403b Employee", GetType(Decimal), True, True, Nothing, 11))
            colContributionColumns.Add("LoanNumberSource1", New ReportColumns("Loan Number, Source 1", GetType(String), False, True, Nothing, 4))
            colContributionColumns.Add("ContributionSource2", New ReportColumns("403b Employer", GetType(Decimal), True, True, Nothing, 11))
            colContributionColumns.Add("LoanNumberSource2", New ReportColumns("Loan Number, Source 2", GetType(String), False, True, Nothing, 4))
            colContributionColumns.Add("ContributionSource3", New ReportColumns("Roth", GetType(Decimal), True, True, Nothing, 11))
            colContributionColumns.Add("ContributionSource4", New ReportColumns("Contribution Source 4 Amt", GetType(Decimal), False, True, Nothing, 11))
            colContributionColumns.Add("ContributionSource5", New ReportColumns("Contribution Source 5 Amt", GetType(Decimal), False, True, Nothing, 11))
            colContributionColumns.Add(SU.Fields.HireDate.ToString, New ReportColumns("Date of Hire", GetType(Date), True, True, Nothing, 0))
            ' EmploymentStatus and EmploymentSubType hold one-letter codes from the dtStatus and
            ' dtSubType tables.
            colContributionColumns.Add("EmploymentStatus", New ReportColumns("", GetType(String), True, True, Nothing, 1))
            colContributionColumns.Add("EmploymentSubType", New ReportColumns("", GetType(String), True, True, Nothing, 1))
            ' EmploymentStatusDate and VestedDate use the type-only constructor. They are assigned
            ' directly in generation, and VestedDate only from the Personnel7 column.
            colContributionColumns.Add("EmploymentStatusDate", New ReportColumns(GetType(Date)))
            colContributionColumns.Add("PlanEligibility", New ReportColumns("", GetType(String), True, True, Nothing, 1))
            colContributionColumns.Add(SU.Fields.BirthDate.ToString, New ReportColumns("Birth Date", GetType(Date), True, True, Nothing, 0))
            colContributionColumns.Add(SU.Fields.GenderID.ToString, New ReportColumns("Gender ID", GetType(String), True, True, Nothing, 1))
            colContributionColumns.Add(SU.Fields.MaritalStatus1.ToString, New ReportColumns("", GetType(String), True, True, Nothing, 1))
            ' The Audit03 key carries the phone number, which generation strips down to digits.
            colContributionColumns.Add(SU.Fields.Audit03.ToString, New ReportColumns("Phone", GetType(String), True, True, Nothing, 15))
            ' Filled from the work, home or alternate e-mail address, depending on the form's
            ' Text2 setting.
            colContributionColumns.Add(SU.Fields.HorizonMGT_Email.ToString, New ReportColumns("Email Address", GetType(String), True, True, Nothing, 50))
            colContributionColumns.Add("HRAreaLocationCode", New ReportColumns("HR Area/Location Code", GetType(String), True, True, Nothing, 10))
            colContributionColumns.Add("HRSubArea", New ReportColumns("HR SubArea", GetType(String), True, True, Nothing, 10))
            colContributionColumns.Add("VestedDate", New ReportColumns(GetType(Date)))
            colContributionColumns.Add("AnnualSalary", New ReportColumns("", GetType(Decimal), True, True, Nothing, 11))
            colContributionColumns.Add("YearToDateCompensation", New ReportColumns("", GetType(Decimal), True, True, Nothing, 11))
            colContributionColumns.Add("HoursWorked", New ReportColumns("", GetType(Decimal), True, True, Nothing, 11))
            ' Gets a computed expression in ContributionReportGenerate, so no row ever sets it.
            colContributionColumns.Add("TotalContributions", New ReportColumns("", GetType(Decimal), True, True, Nothing, 11))
        Catch ex As Exception
            ' If an exception occurs, the columns after the failing one are not added; the error
            ' is logged and not rethrown.
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Returns True once the grid is bound. If any step throws, the error is logged, the function
    ''' falls through and returns False, and the grid keeps its previous data source.
    ''' </summary>
    Protected Overrides Function ContributionReportGenerate(ByVal ds As DataSet) As Boolean
        Try
            ' dtDeductions drives the outer loop, and its rows supply each employee's personal
            ' data. The other views are filtered to the current employee inside the loop.
            Dim dtDeductions As New DataView(ds.Tables(SU.Tables.tblPayrollDetailDeduct.ToString))
            Dim dtCheckTotals As New DataView(ds.Tables(SU.Tables.tblPayrollCheckTotals.ToString))
            dtCheckTotals.Sort = SU.Fields.DeductCode1.ToString
            Dim dtReport As New DataTable("ContributionReport")
            Dim dtDeductAmounts As New DataView(ds.Tables(SU.Tables.tblDeductAmounts.ToString))
            Dim dtDeductLink As New DataView(ds.Tables(SU.Tables.tblDeductLink.ToString))
            Dim dtDeductName As New DataView(ds.Tables(SU.Tables.tblDeductName.ToString))
            ' Slot i maps column Personnel(i+1) of the employee's deduct-name row to a report
            ' column. For example, slot 5 reads Personnel6 into PlanEligibility and slot 9 reads
            ' Personnel10 into HRSubArea. The empty slots (Personnel1, 3 and 5) are skipped.
            Dim PersonnelFields(9) As String
            PersonnelFields(0) = ""
            PersonnelFields(1) = "EmploymentSubType"
            PersonnelFields(2) = ""
            PersonnelFields(3) = "EmploymentStatusDate"
            PersonnelFields(4) = ""
            PersonnelFields(5) = "PlanEligibility"
            PersonnelFields(6) = "VestedDate"
            PersonnelFields(7) = "HoursWorked"
            PersonnelFields(8) = "HRAreaLocationCode"
            PersonnelFields(9) = "HRSubArea"
            ' New DataView over a lookup table requires SetReferenceTables to have filled these
            ' fields first.
            Dim dtStatusGrid As New DataView(dtStatus)
            Dim dtSubTypeGrid As New DataView(dtSubType)
            Dim dtMaritalStatusGrid As New DataView(dtMaritalStatus)
            Dim dtEligibilityGrid As New DataView(dtEligibility)

            SetTableColumns(dtReport, colContributionColumns)

            ' Isnull makes a blank source count as zero. Sources of 100, 50 and 25 with 4 and 5
            ' empty give a total of 175.
            dtReport.Columns("TotalContributions").Expression = "Isnull([ContributionSource1],0) + Isnull([ContributionSource2],0) + Isnull([ContributionSource3],0) + Isnull([ContributionSource4],0) + Isnull([ContributionSource5],0)"

            ' Builds a string-literal expression, so embedded quotes are doubled: O'Neil becomes
            ' 'O''Neil'.
            dtReport.Columns("DMC").Expression = "'" & txtDMCNumber.TextBoxText.Replace("'", "''") & "'"
            ' The company name is cut to 30 characters before quotes are doubled.
            dtReport.Columns("ErName").Expression = "'" & EVDEREL.EVDERELStrings.Left(BusLayer.SystemDataRead(SU.SystemFields.SU.CompanyName.ToString, SU.LookUpValues.Modules.Payroll), 30).Replace("'", "''") & "'"
            dtReport.Columns("ErEIN").Expression = "'" & BusLayer.SystemDataRead(SU.SystemFields.SU.FedID_EmployerCode.ToString, SU.LookUpValues.Modules.Payroll).Replace("'", "''") & "'"

            For Each Master As DataRowView In dtDeductions
                dtCheckTotals.RowFilter = SU.Fields.EmployeeIDLink.ToString & " = " & Master.Row(SU.Fields.EmployeeIDLink.ToString).ToString
                ' Sorting by check date and then deduction code puts equal pairs next to each
                ' other. The row grouping below only merges adjacent details, so it depends on
                ' this order.
                dtCheckTotals.Sort = SU.Fields.CheckDate.ToString & "," & SU.Fields.DeductCode1.ToString

                'create new record and reset contribution for each source
                Dim RepRow As DataRow = Nothing

                Dim check As Date = "1/1/1900"
                Dim refID As String = ""

                For Each Detail As DataRowView In dtCheckTotals
                    For ContributionSource As Integer = 1 To 2
                        ' Builds the enum name ContributionFieldsMemo1 or ContributionFieldsMemo2.
                        ' Enum.Parse throws if that member is absent, which ends the report with
                        ' False.
                        Dim field As SU.Fields = System.Enum.Parse(GetType(SU.Fields), SU.Fields.ContributionFieldsMemo.ToString & ContributionSource.ToString)
                        Dim source1Amt As Decimal, source2Amt As Decimal
                        'does employee detail have amounts for this source code
                        If DeductionShareAmount(Detail.Row, field, source1Amt, source2Amt) Then
                            If Not RepRow Is Nothing Then
                                ' Same check date and deduction code as the current row, so the
                                ' amounts are only added to that row. Both memo fields of one
                                ' detail, and several details sharing a date and code, therefore
                                ' fold into a single row.
                                If check = EVDEREL.EVDERELDates.DateValue(Detail.Row, SU.Fields.CheckDate.ToString, True, False) AndAlso _
                                    refID = EVDEREL.EVDERELStrings.StringValue(Detail.Row, SU.Fields.DeductCode1.ToString) Then
                                    GoTo SourceCode
                                End If
                            End If
                            'if not, get the date and check
                            check = EVDEREL.EVDERELDates.DateValue(Detail.Row, SU.Fields.CheckDate.ToString, True, False)
                            refID = EVDEREL.EVDERELStrings.StringValue(Detail.Row, SU.Fields.DeductCode1.ToString)

                            ' Starts a new report row for this check date and deduction code and
                            ' copies the employee data from the master row.
                            RepRow = dtReport.NewRow
                            With Master.Row
                                ' Keeps digits only, so 123-45-6789 becomes 123456789. ZIP codes
                                ' and phone numbers are handled the same way.
                                AddField(RepRow, SU.Fields.SocialSecurityNumber.ToString, System.Text.RegularExpressions.Regex.Replace(EVDEREL.EVDERELStrings.StringValue(Master.Row, SU.Fields.SocialSecurityNumber.ToString), "[^0-9]", ""), colContributionColumns)
                                AddField(RepRow, SU.Fields.EmployeeID.ToString, .Item(SU.Fields.EmployeeID.ToString), colContributionColumns)
                                AddField(RepRow, SU.Fields.FirstName.ToString, .Item(SU.Fields.FirstName.ToString), colContributionColumns)
                                AddField(RepRow, SU.Fields.LastName.ToString, .Item(SU.Fields.LastName.ToString), colContributionColumns)
                                AddField(RepRow, SU.Fields.AddressLine1.ToString, .Item(SU.Fields.AddressLine1.ToString), colContributionColumns)
                                AddField(RepRow, SU.Fields.AddressLine2.ToString, .Item(SU.Fields.AddressLine2.ToString), colContributionColumns)
                                AddField(RepRow, SU.Fields.City.ToString, .Item(SU.Fields.City.ToString), colContributionColumns)
                                AddField(RepRow, SU.Fields.State.ToString, .Item(SU.Fields.State.ToString), colContributionColumns)
                                AddField(RepRow, SU.Fields.ZipCode.ToString, System.Text.RegularExpressions.Regex.Replace(EVDEREL.EVDERELStrings.StringValue(Master.Row, SU.Fields.ZipCode.ToString), "[^0-9]", ""), colContributionColumns)
                                Dim cntry As String = EVDEREL.EVDERELStrings.StringValue(Master.Row, SU.Fields.Country.ToString)
                                If cntry <> "" Then
                                    ' Parsed as (cntry = "US") = False. The country is written
                                    ' only when it is neither blank nor US, in any letter case.
                                    If cntry = "US" = False Then
                                        AddField(RepRow, "EECountryCode", .Item(SU.Fields.Country.ToString), colContributionColumns)
                                    End If
                                End If
                                AddField(RepRow, "EEPayrollDate", check, colContributionColumns)
                                AddField(RepRow, "ErPlanID", refID, colContributionColumns)

                                ' Sources start at zero so the additions at SourceCode add to a
                                ' number rather than DBNull.
                                RepRow.Item("ContributionSource1") = 0
                                RepRow.Item("ContributionSource2") = 0
                                RepRow.Item("ContributionSource3") = 0
                                RepRow.Item("ContributionSource4") = 0
                                RepRow.Item("ContributionSource5") = 0
                                AddField(RepRow, SU.Fields.HireDate.ToString, .Item(SU.Fields.HireDate.ToString), colContributionColumns)
                                AddField(RepRow, SU.Fields.BirthDate.ToString, .Item(SU.Fields.BirthDate.ToString), colContributionColumns)
                                AddField(RepRow, SU.Fields.GenderID.ToString, .Item(SU.Fields.GenderID.ToString), colContributionColumns)
                                AddField(RepRow, SU.Fields.MaritalStatus1.ToString, .Item(SU.Fields.MaritalStatus1.ToString), colContributionColumns)
                                AddField(RepRow, SU.Fields.Audit03.ToString, System.Text.RegularExpressions.Regex.Replace(EVDEREL.EVDERELStrings.StringValue(Master.Row, SU.Fields.Audit03.ToString), "[^0-9]", ""), colContributionColumns)
                                ' Only a non-empty result from ValidateReference sets the status
                                ' and can change the sub type or status date.
                                Dim EmpStatus As String = ValidateReference(EVDEREL.EVDERELStrings.StringValue(Master.Row, SU.Fields.AlternateType_TypeOrganization.ToString), dtStatusGrid)
                                ' Default status date is the earliest hire date. The cases below
                                ' replace it for rehires, terminations and deaths.
                                AddField(RepRow, "EmploymentStatusDate", .Item("HireDateEarliest"), colContributionColumns)
                                If EmpStatus <> "" Then
                                    RepRow("EmploymentStatus") = EmpStatus
                                    Select Case EmpStatus
                                        Case "H"
                                            ' With no earliest hire date, or one equal to the
                                            ' current hire date, the employee is marked original
                                            ' (O). Otherwise the employee is a rehire (R), and the
                                            ' status date becomes the current hire date.
                                            If Master("HireDateEarliest") Is DBNull.Value OrElse EVDEREL.EVDERELDates.DateCompare(Master("HireDateEarliest"), Master(SU.Fields.HireDate.ToString)) = 0 Then
                                                RepRow("EmploymentSubType") = "O"
                                            Else
                                                RepRow("EmploymentSubType") = "R"
                                                AddField(RepRow, "EmploymentStatusDate", .Item(SU.Fields.HireDate.ToString), colContributionColumns)
                                            End If
                                        Case "T", "D"
                                            AddField(RepRow, "EmploymentStatusDate", .Item(SU.Fields.TerminationDate.ToString), colContributionColumns)
                                    End Select
                                End If

                                ' Eligible by default; a non-null Personnel6 value can replace it
                                ' below.
                                RepRow.Item("PlanEligibility") = "E"

                                ' Any Text2 value other than these three leaves the e-mail column
                                ' empty.
                                Select Case dcMainDataControl.EditDataRow("Text2").ToString
                                    Case "Business"
                                        AddField(RepRow, SU.Fields.HorizonMGT_Email.ToString, .Item(SU.Fields.WorkEMailAddress.ToString), colContributionColumns)
                                    Case "Personal"
                                        AddField(RepRow, SU.Fields.HorizonMGT_Email.ToString, .Item(SU.Fields.HomeEMailAddress.ToString), colContributionColumns)
                                    Case "Other"
                                        AddField(RepRow, SU.Fields.HorizonMGT_Email.ToString, .Item(SU.Fields.AlternateEMailAddress.ToString), colContributionColumns)
                                End Select
                            End With

                            ' Totals come from all of the employee's rows, not from this check
                            ' alone, so every row of the same employee repeats them. An HM row
                            ' with 500 wages, a Balance1 row with 200 wages and 40 check amount,
                            ' and a link row with 1000 and 8 give YTD 700, AnnualSalary 1200 and
                            ' hours 48.
                            Dim tYear As Decimal = 0, tContribution As Decimal = 0, tHours As Decimal = 0
                            dtDeductAmounts.RowFilter = SU.Fields.EmployeeIDLink.ToString & " = " & Master.Row(SU.Fields.EmployeeIDLink.ToString).ToString
                            For Each drvGrid As DataRowView In dtDeductAmounts
                                ' ContributionReportHM rows add wages to the year-to-date total
                                ' only. Balance1 and Balance2 rows also add wages to the salary
                                ' total and the check amount to hours.
                                Select Case EVDEREL.EVDERELNumbers.IntegerValue(drvGrid.Row, SU.Fields.HorizonMGT_DataSource.ToString)
                                    Case SU.LookUpValues.HorizonMGT_DataSource.ContributionReportHM
                                        tYear += EVDEREL.EVDERELNumbers.DecimalValue(drvGrid.Row, SU.Fields.CurrentWages.ToString)
                                    Case SU.LookUpValues.HorizonMGT_DataSource.ContributionReportHMBalance1, SU.LookUpValues.HorizonMGT_DataSource.ContributionReportHMBalance2
                                        tYear += EVDEREL.EVDERELNumbers.DecimalValue(drvGrid.Row, SU.Fields.CurrentWages.ToString)
                                        tContribution += EVDEREL.EVDERELNumbers.DecimalValue(drvGrid.Row, SU.Fields.CurrentWages.ToString)
                                        tHours += EVDEREL.EVDERELNumbers.DecimalValue(drvGrid.Row, SU.Fields.CheckAmount.ToString)
                                End Select
                            Next

                            dtDeductLink.RowFilter = SU.Fields.EmployeeIDLink.ToString & " = " & Master.Row(SU.Fields.EmployeeIDLink.ToString).ToString
                            For Each drvGrid As DataRowView In dtDeductLink
                                tContribution += EVDEREL.EVDERELNumbers.DecimalValue(drvGrid.Row, SU.Fields.DeductName1Ptr.ToString)
                                tHours += EVDEREL.EVDERELNumbers.DecimalValue(drvGrid.Row, SU.Fields.DeductName2Ptr.ToString)
                            Next

                            ' AnnualSalary receives tContribution. HoursWorked may still be
                            ' replaced by a non-null Personnel8 value below.
                            RepRow.Item("AnnualSalary") = tContribution
                            RepRow.Item("YearToDateCompensation") = tYear
                            RepRow.Item("HoursWorked") = tHours

                            dtDeductName.RowFilter = SU.Fields.EmployeeIDLink.ToString & " = " & Master.Row(SU.Fields.EmployeeIDLink.ToString).ToString
                            Dim i As Integer
                            For i = 0 To 9
                                If PersonnelFields(i) <> "" Then
                                    ' Reads only the first deduct-name row for the employee. An
                                    ' employee with no row there makes the index throw, so the
                                    ' report returns False. A null Personnel value keeps whatever
                                    ' was set earlier.
                                    If Not dtDeductName(0)("Personnel" & (i + 1).ToString) Is DBNull.Value Then
                                        Dim tdrow As DataRow = dtDeductName(0).Row
                                        Dim xref As String = EVDEREL.EVDERELStrings.StringValue(tdrow, "Personnel" & (i + 1).ToString)
                                        Select Case PersonnelFields(i)
                                            Case "EmploymentSubType"
                                                ' Sub type and eligibility go through PersonnelField
                                                ' with their lookup views. The other fields are
                                                ' copied as stored.
                                                PersonnelField(dtSubTypeGrid, xref, RepRow, PersonnelFields(i))
                                            Case "PlanEligibility"
                                                PersonnelField(dtEligibilityGrid, xref, RepRow, PersonnelFields(i))
                                            Case "HoursWorked", "HRAreaLocationCode", "HRSubArea"
                                                AddField(RepRow, PersonnelFields(i), dtDeductName(0)("Personnel" & (i + 1).ToString), colContributionColumns)
                                            Case "EmploymentStatusDate", "VestedDate"
                                                RepRow(PersonnelFields(i)) = dtDeductName(0)("Personnel" & (i + 1).ToString)
                                        End Select
                                    End If
                                End If
                            Next
                            ' The row is added before its amounts are summed. RepRow refers to the
                            ' added row, so the additions at SourceCode and on later matching
                            ' details update it in place.
                            dtReport.Rows.Add(RepRow)

' Memo field 1 puts its first share in the employee 403(b) column and its second in the employer
' column. Memo field 2 puts both shares in Roth. Shares of 100 and 50 from memo 1 and 25 from memo
' 2 give 100, 50 and 25.
SourceCode:                 Select Case ContributionSource
                                Case 1
                                    RepRow.Item("ContributionSource1") = EVDEREL.EVDERELNumbers.DecimalValue(RepRow, "ContributionSource1") + source1Amt
                                    RepRow.Item("ContributionSource2") = EVDEREL.EVDERELNumbers.DecimalValue(RepRow, "ContributionSource2") + source2Amt
                                Case 2
                                    RepRow.Item("ContributionSource3") = EVDEREL.EVDERELNumbers.DecimalValue(RepRow, "ContributionSource3") + source1Amt + source2Amt
                            End Select
                        End If
                    Next
                Next
            Next

            ' Marks all rows unchanged, so later grid edits are the only pending changes.
            dtReport.AcceptChanges()

            Dim dtReportGrid As New DataView
            dtReportGrid.Table = dtReport
            ' Only the view is sorted by employee ID; the table keeps the order in which rows were
            ' created.
            dtReportGrid.Sort = SU.Fields.EmployeeID.ToString
            grdContributions.DataView = dtReportGrid
            grdContributions.ColumnFormat()

            ResetGridColumns(grdContributions, colContributionColumns, frmPr403b.ResetGridColumnsOption.Display)

            ' Coded columns get drop-downs bound to the lookup tables, keyed on the Code column.
            grdContributions.DropDownList(0, "EmploymentStatus", "Code", "", "", "", "Employment Status", EditTypes.Text, 1, True, dtStatus.DefaultView, False, "")
            grdContributions.DropDownList(0, "EmploymentSubType", "Code", "", "", "", "Employment Sub Type", EditTypes.Text, 1, False, dtSubType.DefaultView, False, "")
            grdContributions.DropDownList(0, SU.Fields.MaritalStatus1.ToString, "Code", "", "", "", "Marital Status", EditTypes.Text, 1, True, dtMaritalStatus.DefaultView, False, "")
            grdContributions.DropDownList(0, SU.Fields.GenderID.ToString, "Code", "", "", "", "Gender", EditTypes.Text, 1, True, dtGenderID.DefaultView, False, "")
            grdContributions.DropDownList(0, "PlanEligibility", "Code", "", "", "", "Plan Eligibility", EditTypes.Text, 1, True, dtEligibility.DefaultView, False, "")

            Return True
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Function

    ''' <summary>
    ''' Asks the user for a file path and exports the current grid contents only when the dialog
    ''' returns OK.
    ''' </summary>
    Protected Overrides Sub ContributionReportToDisk()
        ' Removes every character that is not a letter, digit or underscore, so "A & B School"
        ' becomes "ABSchool".
        Dim FileName As String = System.Text.RegularExpressions.Regex.Replace(BusLayer.SystemDataRead("Organization", SU.LookUpValues.Modules.Payroll), "[^\w]", "")
        With dlgReportToDisk
            .DefaultExt = "txt"
            .Filter = "TXT (ASCII text)|*.txt|All Files|*.*"
            .FilterIndex = 1
            ' A timestamp of two-digit year, month, day, hour, minute and second keeps repeated
            ' exports from overwriting each other.
            .FileName = FileName & "_ER-Remitance-Census_" & Date.Now.ToString("yyMMdd_HHmmss") & ".txt"
            If .ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                ' Writes the grid pipe-delimited, with dates as yyyyMMdd and decimals to two
                ' places.
                ExportReport(grdContributions, colContributionColumns, dlgReportToDisk.FileName, "|", "", "|", "yyyyMMdd", "#######0.00", "######0", "", "")
            End If
        End With
    End Sub


    ''' <summary>
    ''' Returns an empty string, so this form supplies no header text for the export.
    ''' </summary>
    Protected Overrides Function ExportReportHeader(ByVal ReportGrid As JalnoRen.SasControls.SuGrid, ByVal Delimiter As String, ByVal LinePrefix As String, ByVal LineSuffix As String, ByVal QuoteCharacter As String) As String
        Return ""
    End Function

    ''' <summary>
    ''' Builds the fixed code tables for status, sub type, marital status, gender and eligibility.
    ''' AcceptChanges marks each table's rows as unchanged.
    ''' </summary>
    Protected Overrides Sub SetReferenceTables()
        Try

            dtStatus = New DataTable("EmploymentStatus")
            dtStatus.Columns.Add(New DataColumn("Code", GetType(String)))
            dtStatus.Columns.Add(New DataColumn("Description", GetType(String)))
            dtStatus.Rows.Add(New Object() {"H", "Hired"})
            dtStatus.Rows.Add(New Object() {"D", "Deceased"})
            dtStatus.Rows.Add(New Object() {"P", "Disabled"})
            dtStatus.Rows.Add(New Object() {"R", "Retired"})
            dtStatus.Rows.Add(New Object() {"T", "Terminated"})
            dtStatus.Rows.Add(New Object() {"L", "Leave of Absence"})
            dtStatus.AcceptChanges()

            dtSubType = New DataTable("EmploymentSubType")
            dtSubType.Columns.Add(New DataColumn("Code", GetType(String)))
            dtSubType.Columns.Add(New DataColumn("Description", GetType(String)))
            dtSubType.Columns.Add(New DataColumn("Status", GetType(String)))
            ' The Status column lists the status descriptions each sub type belongs to. The empty
            ' code stands for no sub type under Deceased, Disabled or Terminated.
            dtSubType.Rows.Add(New Object() {"", "(no sub type)", "Deceased, Disabled, Terminated"})
            dtSubType.Rows.Add(New Object() {"O", "Original", "Hired"})
            dtSubType.Rows.Add(New Object() {"R", "Rehired", "Hired"})
            dtSubType.Rows.Add(New Object() {"N", "Normal", "Retired"})
            dtSubType.Rows.Add(New Object() {"E", "Early", "Retired"})
            dtSubType.Rows.Add(New Object() {"P", "Postponed", "Retired"})
            dtSubType.Rows.Add(New Object() {"A", "Approved - paid", "Leave of Absence"})
            dtSubType.Rows.Add(New Object() {"U", "Approved - unpaid", "Leave of Absence"})
            dtSubType.Rows.Add(New Object() {"F", "Family Medical Leave Act", "Leave of Absence"})
            dtSubType.Rows.Add(New Object() {"M", "Military", "Leave of Absence"})
            dtSubType.AcceptChanges()

            dtMaritalStatus = New DataTable("MaritalStatus")
            dtMaritalStatus.Columns.Add(New DataColumn("Code", GetType(String)))
            dtMaritalStatus.Columns.Add(New DataColumn("Description", GetType(String)))
            dtMaritalStatus.Rows.Add(New Object() {"S", "Single"})
            dtMaritalStatus.Rows.Add(New Object() {"M", "Married"})
            dtMaritalStatus.Rows.Add(New Object() {"P", "Domestic Partner"})
            dtMaritalStatus.Rows.Add(New Object() {"Q", "QDRO"})
            dtMaritalStatus.AcceptChanges()

            dtGenderID = New DataTable("Gender")
            dtGenderID.Columns.Add(New DataColumn("Code", GetType(String)))
            dtGenderID.Columns.Add(New DataColumn("Description", GetType(String)))
            dtGenderID.Rows.Add(New Object() {"M", "Male"})
            dtGenderID.Rows.Add(New Object() {"F", "Female"})
            dtGenderID.AcceptChanges()

            dtEligibility = New DataTable("Plan Eligibility")
            dtEligibility.Columns.Add(New DataColumn("Code", GetType(String)))
            dtEligibility.Columns.Add(New DataColumn("Description", GetType(String)))
            dtEligibility.Rows.Add(New Object() {"E", "Eligible"})
            dtEligibility.Rows.Add(New Object() {"N", "Not Eligible"})
            dtEligibility.AcceptChanges()

            SetEmail(txtEmail)


        Catch ex As Exception
            ' If a step fails, the tables after it stay Nothing, and report generation then fails
            ' when it wraps them in views.
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
End Class
