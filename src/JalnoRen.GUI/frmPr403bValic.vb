' Builds the VALIC 403b and 457 contribution files and an employee enrollment export from payroll
' data, by filling hooks defined by the frmPr403b base form. The two Set...Columns methods fill
' the inherited column collections. Those collections then shape both the grid tables and the
' exports. EmployeeReportGenerate loads its own dataset and shows the selected employees.
' ContributionReportGenerate turns the dataset it is given into report rows, one per employee per
' effective date, through ContributionReportRowAdd, and sums deduction shares into them.
' ExportContributions writes one fixed-width line per grid row to a 403b file and a 457 file, and
' it reads the file name the save dialog has just returned. SetReferenceTables must fill the
' status lookup tables before the contribution grid's dropdowns are built.
Option Compare Text
Imports SasParm = JalnoRen.SasParameters
Imports System.Text.RegularExpressions
Imports System.IO
Imports System.Reflection
Imports JalnoRen.Business
Imports JalnoRen.Interfaces
Imports SasBaseClasses
Imports NortaNix
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win

''' <summary>
''' Overrides the abstract hooks of frmPr403b; the base form decides when each hook runs, while this
''' class supplies the VALIC column layout, row rules and fixed-width export.
''' </summary>
<CLSCompliant(False)> _
Public Class frmPr403bValic
    'Form to generate 403b VALIC Savings Plan file
    Inherits frmPr403b
#Region " Implementation of Abstract Methods "
    ''' <summary>
    ''' Registers each employee column by field name with a caption, type and width; the widths (9
    ''' for SSN, 15 for names, 35 for addresses) match the limits applied to the values later.
    ''' </summary>
    Protected Overrides Sub SetEmployeeColumns()
        Try
            'Set the columns for the employee report
            colEmployeeColumns.Add(SU.Fields.SSN.ToString, _
                New ReportColumns("SSN", GetType(System.String), True, True, Nothing, 9))
            colEmployeeColumns.Add(SU.Fields.LastName.ToString, _
                New ReportColumns("Last Name", GetType(System.String), True, True, Nothing, 15))
            colEmployeeColumns.Add(SU.Fields.MiddleName.ToString, _
                New ReportColumns("Middle Name", GetType(System.String), True, True, Nothing, 15))
            colEmployeeColumns.Add(SU.Fields.FirstName.ToString, _
                New ReportColumns("First Name", GetType(System.String), True, True, Nothing, 15))
            colEmployeeColumns.Add(SU.Fields.Address1.ToString, _
                New ReportColumns("Address 1", GetType(System.String), True, True, Nothing, 35))
            colEmployeeColumns.Add(SU.Fields.Address2.ToString, _
                New ReportColumns("Address 2", GetType(System.String), True, True, Nothing, 35))
            colEmployeeColumns.Add(SU.Fields.City.ToString, _
                New ReportColumns("", GetType(System.String), True, True, Nothing, 20))
            colEmployeeColumns.Add(SU.Fields.State.ToString, _
                New ReportColumns("State", GetType(System.String), True, True, Nothing, 2))
            colEmployeeColumns.Add(SU.Fields.Zip.ToString, _
                New ReportColumns("Zip", GetType(System.String), True, True, Nothing, 9))
            colEmployeeColumns.Add(SU.Fields.Phone.ToString, _
                New ReportColumns("Phone", GetType(System.String), True, True, Nothing, 15))
            colEmployeeColumns.Add(SU.Fields.HireDateEarliest.ToString, _
                New ReportColumns(GetType(System.DateTime)))
            colEmployeeColumns.Add(SU.Fields.DiffHireDate.ToString, _
                New ReportColumns(GetType(System.DateTime)))
        Catch ex As Exception
            ' Errors are logged, not rethrown, so a failure here leaves only the columns added
            ' before it.
            LogError(ex, MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Returns True only when the report is built and bound; an exception is logged and the
    ''' function ends with the Boolean default, False.
    ''' </summary>
    Protected Overrides Function EmployeeReportGenerate() As Boolean
        'Generate the employee report
        Try
            FormBusy(True, "Generating report...")

            ' DirectCast throws if BusLayer is not a Business.Payroll; that exception is caught
            ' and logged below like any other.
            Dim dsReport As DataSet = DirectCast(BusLayer, Business.Payroll).Generate403b( _
                dcMainDataControl, Nothing, tpEmployeeInformation.Tab.Key, PlanAdministrator)
            Dim dvEmployee As New DataView(dsReport.Tables(SU.Tables.Employee.ToString))
            Dim dvEmployeeEarnDeduct As New DataView(dsReport.Tables(SU.Tables.EmployeeEarnDeduct.ToString))

            ' Applies the registered column setup to the employee table before any values in it
            ' are rewritten.
            SetTableColumns(dvEmployee.Table, colEmployeeColumns)

            ' Only rows whose Selected flag is True stay visible, and the loop below rewrites only
            ' those rows.
            dvEmployee.RowFilter = SU.Fields.Selected.ToString & " = True"
            For Each row As DataRowView In dvEmployee
                row.Item(SU.Fields.HireDateEarliest.ToString) = DateConvert(row.Row, "HireDateEarliest")
                ' SSN keeps digits only and is limited to 9 characters, so "123-45-6789" becomes
                ' "123456789".
                row.Item(SU.Fields.SSN.ToString) = _
                    TruncateField(Regex.Replace(EVDEREL.EVDERELStrings.StringValue(row.Row, SU.Fields.SSN.ToString), "[^0-9]", ""), 9)
            Next

            ' Bind the resulting dataview to the grid.
            grdEmployees.DataView = dvEmployee
            grdEmployees.ColumnFormat()
            ResetGridColumns(grdEmployees, colEmployeeColumns, ResetGridColumnsOption.Display)
            Return True
        Catch ex As Exception
            LogError(ex, MethodBase.GetCurrentMethod().Name, "")
        Finally
            ' Runs on success and on error, so the form never stays busy.
            FormBusy(False, "")
        End Try
    End Function
    ''' <summary>
    ''' The paygroup and location defaults come from the textboxes' text at the moment this runs.
    ''' Keys ContributionSource1 to 4 are the columns that ContributionReportGenerate sums into and
    ''' ExportContributions writes.
    ''' </summary>
    Protected Overrides Sub SetContributionColumns()
        'Set the columns that will be used in the contribution report grid
        Try
            colContributionColumns.Add("ProductCode", _
                New ReportColumns("Product Code", GetType(System.String), False, True, "RSVP", 4))
            colContributionColumns.Add(SU.Fields.SSN.ToString, _
                New ReportColumns("SSN", GetType(System.String), True, True, Nothing, 9))
            colContributionColumns.Add(SU.Fields.FirstName.ToString, _
                New ReportColumns("Participant First Name", GetType(System.String), True, True, Nothing, 15))
            colContributionColumns.Add(SU.Fields.MiddleName.ToString, _
                New ReportColumns("Participant Middle Name", GetType(System.String), True, True, Nothing, 15))
            colContributionColumns.Add(SU.Fields.LastName.ToString, _
                New ReportColumns("Participant Last Name", GetType(System.String), True, True, Nothing, 15))
            colContributionColumns.Add("403bPaygroupID", _
                New ReportColumns("403b Paygroup ID", GetType(System.String), True, True, txt403bPaygroupID.TextBoxText, 12))
            colContributionColumns.Add("457PaygroupID", _
                New ReportColumns("457 Paygroup ID", GetType(System.String), True, True, txt457PaygroupID.TextBoxText, 12))
            colContributionColumns.Add("ContributionSource1", _
                New ReportColumns("403b Employee", GetType(System.Decimal), True, True, 0, 9))
            colContributionColumns.Add("ContributionSource2", _
                New ReportColumns("403b Employer", GetType(System.Decimal), True, True, 0, 9))
            colContributionColumns.Add("ContributionSource3", _
                New ReportColumns("403b Roth", GetType(System.Decimal), True, True, 0, 9))
            colContributionColumns.Add("ContributionSource4", _
                New ReportColumns("457 Employee", GetType(System.Decimal), True, True, 0, 9))
            colContributionColumns.Add("ContributionSource5", _
                New ReportColumns("Contribution Source 5", GetType(System.Decimal), False, True, 0, 9))
            colContributionColumns.Add(SU.Fields.YTDEffectiveDate.ToString, _
                New ReportColumns(GetType(System.DateTime)))
            colContributionColumns.Add("LoanID", _
                New ReportColumns("Loan ID", GetType(System.String), False, True, "00", 2))
            colContributionColumns.Add("LocationCode", _
                New ReportColumns("Location Code/HR Area", GetType(System.String), True, True, txtLocationCode.TextBoxText, 4))
            colContributionColumns.Add(SU.Fields.Address1.ToString, _
                New ReportColumns("Address 1", GetType(System.String), True, True, Nothing, 35))
            colContributionColumns.Add(SU.Fields.Address2.ToString, _
                New ReportColumns("Address 2", GetType(System.String), True, True, Nothing, 35))
            colContributionColumns.Add(SU.Fields.City.ToString, _
                New ReportColumns("", GetType(System.String), True, True, Nothing, 20))
            colContributionColumns.Add(SU.Fields.State.ToString, _
                New ReportColumns("State", GetType(System.String), True, True, Nothing, 2))
            colContributionColumns.Add(SU.Fields.Zip.ToString, _
                New ReportColumns("Zip", GetType(System.String), True, True, Nothing, 9))
            colContributionColumns.Add(SU.Fields.Phone.ToString, _
                New ReportColumns("Phone", GetType(System.String), True, True, Nothing, 15))
            colContributionColumns.Add(SU.Fields.MaritalStat.ToString, _
                New ReportColumns("Marital Status", GetType(System.String), True, True, Nothing, 1))
            colContributionColumns.Add("ParticipantStatus", _
                New ReportColumns("Participant Status", GetType(System.String), True, True, Nothing, 1))
            colContributionColumns.Add("StatusChangeDate", _
                New ReportColumns(GetType(System.DateTime)))
            colContributionColumns.Add(SU.Fields.HireDateEarliest.ToString, _
                New ReportColumns(GetType(System.DateTime)))
            colContributionColumns.Add(SU.Fields.DiffHireDate.ToString, _
                New ReportColumns(GetType(System.DateTime)))
            colContributionColumns.Add("Salary", _
                New ReportColumns("Salary", GetType(System.Decimal), False, True, 0, 10))
            colContributionColumns.Add("YTDHours", _
                New ReportColumns("YTD Hours", GetType(System.Int32), False, True, 0, 4))
            colContributionColumns.Add("EmployeePlanEligibilityGroupCode", _
                New ReportColumns("Employee Plan Eligibility Group Code", GetType(System.String), False, True, " ", 1))
        Catch ex As Exception
            LogError(ex, MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
#End Region

#Region " Private Methods "
    ''' <summary>
    ''' Builds one report row from an employee row, adds it to dtReport and returns it, so the
    ''' caller can keep adding amounts to that same row. After logging an error it returns Nothing.
    ''' datDefaultDate becomes the row's YTD effective date, and datStatusChange, when it holds a
    ''' real date, becomes the status change date.
    ''' </summary>
    Private Function ContributionReportRowAdd(ByVal dtReport As DataTable, ByVal drEmployee As DataRow, ByVal datStatusChange As Nullable(Of Date), ByVal datDefaultDate As Date) As DataRow
        Dim oRow As DataRow
        Dim ParticipantStatus As String
        Try
            oRow = dtReport.NewRow

            oRow(SU.Fields.SSN.ToString) = _
                TruncateField(Regex.Replace(EVDEREL.EVDERELStrings.StringValue(drEmployee, SU.Fields.SSN.ToString), "[^0-9]", ""), 9)
            oRow(SU.Fields.FirstName.ToString) = TruncateField(drEmployee.Item(SU.Fields.FirstName.ToString), 15)
            oRow(SU.Fields.MiddleName.ToString) = TruncateField(drEmployee.Item(SU.Fields.MiddleName.ToString), 15)
            oRow(SU.Fields.LastName.ToString) = TruncateField(drEmployee.Item(SU.Fields.LastName.ToString), 15)
            oRow(SU.Fields.Address1.ToString) = TruncateField(drEmployee.Item(SU.Fields.Address1.ToString), 35)
            oRow(SU.Fields.Address2.ToString) = TruncateField(drEmployee.Item(SU.Fields.Address2.ToString), 35)
            oRow(SU.Fields.City.ToString) = TruncateField(drEmployee.Item(SU.Fields.City.ToString), 20)
            oRow(SU.Fields.State.ToString) = TruncateField(drEmployee.Item(SU.Fields.State.ToString), 2)
            ' Zip keeps digits and is right-padded with zeros to 9, so "12345" becomes "123450000"
            ' and "12345-6789" becomes "123456789".
            oRow(SU.Fields.Zip.ToString) = EVDEREL.EVDERELStrings.PadRight( _
                Regex.Replace(EVDEREL.EVDERELStrings.StringValue(drEmployee, SU.Fields.Zip.ToString), "[^0-9]", ""), 9, "0"c)
            ' Phone keeps digits and is left-padded with zeros to 15, so "(555) 123-4567" becomes
            ' "000005551234567".
            oRow(SU.Fields.Phone.ToString) = EVDEREL.EVDERELStrings.PadLeft( _
                Regex.Replace(EVDEREL.EVDERELStrings.StringValue(drEmployee, SU.Fields.Phone.ToString), "[^0-9]", ""), 15, "0"c)
            ' A blank status leaves the column unset, which shows as "(unknown)" in the dropdown.
            ' Under Option Compare Text both "M" and "m" map to "M", and any other value such as
            ' "D" maps to "S".
            Select Case EVDEREL.EVDERELStrings.StringValue(drEmployee, SU.Fields.MaritalStat.ToString)
                Case ""
                Case "M"
                    oRow(SU.Fields.MaritalStat.ToString) = "M"
                Case Else
                    oRow(SU.Fields.MaritalStat.ToString) = "S"
            End Select
            oRow(SU.Fields.HireDateEarliest.ToString) = DateConvert(drEmployee, SU.Fields.HireDateEarliest.ToString)
            oRow(SU.Fields.DiffHireDate.ToString) = DateConvert(drEmployee, SU.Fields.DiffHireDate.ToString)
            ' The caller passes either the period's default date or the effective date of a
            ' history group, and rows are told apart by this value.
            oRow(SU.Fields.YTDEffectiveDate.ToString) = datDefaultDate
            oRow("403bPaygroupID") = txt403bPaygroupID.TextBoxText
            oRow("457PaygroupID") = txt457PaygroupID.TextBoxText
            oRow("LocationCode") = txtLocationCode.TextBoxText
            oRow(SU.Fields.HireDateEarliest.ToString) = DateConvert(drEmployee, "HireDateEarliest")
            'VALIC Participant Status:
            'Active/rehire = A
            'Retired = R
            'Terminated = T
            ParticipantStatus = drEmployee.Item(SU.Fields.EmplStatus.ToString).ToString
            ' Deceased, Retired and Terminated map to X, R and T. Every other status becomes A
            ' when the row's Selected flag is True and T otherwise, so the caller must set that
            ' flag before calling.
            Select Case drEmployee.Item(SU.Fields.EmplStatus.ToString).ToString
                Case SU.LookUpValues.EmployeeStatuss.Deceased.ToString
                    ParticipantStatus = "X"
                Case SU.LookUpValues.EmployeeStatuss.Retired.ToString
                    ParticipantStatus = "R"
                Case SU.LookUpValues.EmployeeStatuss.Terminated.ToString
                    ParticipantStatus = "T"
                Case Else
                    If EVDEREL.EVDERELMisc.BooleanValue(drEmployee, SU.Fields.Selected.ToString) Then
                        ParticipantStatus = "A"
                    Else
                        ParticipantStatus = "T"
                    End If
            End Select
            oRow("ParticipantStatus") = ParticipantStatus
            'Status Change Date 
            'for Active or Rehired, use hire date entered in 7a
            'for Terminations or Deceased, use term date entered in 6c
            If datStatusChange.HasValue AndAlso _
                datStatusChange.Value <> Date.MinValue AndAlso _
                datStatusChange.Value <> #1/1/1900# Then
                ' 1/1/1900 is the fallback the caller gives DateValue, so that value and
                ' Date.MinValue both count as no date, and the row falls back to the rules below.
                oRow("StatusChangeDate") = datStatusChange.Value
            Else
                ' For A, the earliest hire date is used only when DateCompare returns -1 for
                ' HistDate2 against that hire date. R gets no fallback date, and neither does A
                ' when the compare gives any other result.
                If ParticipantStatus = "A" Then
                    If EVDEREL.EVDERELDates.DateCompare(drEmployee(SU.Fields.HistDate2.ToString), drEmployee(SU.Fields.HireDateEarliest.ToString), True) = -1 Then
                        oRow("StatusChangeDate") = drEmployee(SU.Fields.HireDateEarliest.ToString)
                    End If
                ElseIf ParticipantStatus = "T" Or ParticipantStatus = "X" Then
                    ' For T and X the status change date is HistDate2.
                    oRow("StatusChangeDate") = DateConvert(drEmployee, SU.Fields.HistDate2.ToString)
                End If
            End If

            ' The row is added before it is returned, so amounts the caller adds to it land in
            ' dtReport.
            dtReport.Rows.Add(oRow)
            Return oRow
        Catch ex As Exception
            LogError(ex, MethodBase.GetCurrentMethod().Name, "")
            Return Nothing
        End Try
    End Function
#End Region

#Region " Reporting Methods "
    ''' <summary>
    ''' Returns True once the grid is bound; after a logged exception it returns the Boolean
    ''' default, False.
    ''' </summary>
    Protected Overrides Function ContributionReportGenerate(ByVal ds As DataSet) As Boolean
        'Create the contribution report from the data returned from the database call
        Try
            'Get the data views for the returned tables.
            Dim dvEmployee As New DataView(ds.Tables(SU.Tables.Employee.ToString))
            Dim dvEmployeeEarnDeduct As New DataView(ds.Tables(SU.Tables.EmployeeEarnDeduct.ToString))
            Dim dvEmployeeHistory As New DataView(ds.Tables(SU.Tables.EmplHistory.ToString))

            'Create datatable that will be used for report and set up columns
            Dim dtReport As New DataTable
            SetTableColumns(dtReport, colContributionColumns)

            'Need to get the latest change in employee history for the reporting period to set the default date
            'on the report when the date is not on the contribution code setup
            Dim datDefaultDate As Date
            ' Sorting ascending puts the latest effective date last. With history dated 15 Jan, 15
            ' Feb and 15 Mar, the default is 15 Mar. With no history rows at all, the end of the
            ' date range is used.
            dvEmployeeHistory.Sort = SU.Fields.YTDEffectiveDate.ToString
            If dvEmployeeHistory.Count > 0 Then
                datDefaultDate = EVDEREL.EVDERELDates.DateValue(dvEmployeeHistory(dvEmployeeHistory.Count - 1).Row, SU.Fields.YTDEffectiveDate.ToString, True, False)
            Else
                datDefaultDate = txtToDate.DateValue
            End If

            ' Each employee is handled once. The report order is set later by the sort on the
            ' report view, so the order of this loop does not matter for the result.
            For i As Integer = dvEmployee.Count - 1 To 0 Step -1
                Dim drEmployee As DataRow = dvEmployee.Item(i).Row
                Dim fSelected As Boolean = EVDEREL.EVDERELMisc.BooleanValue(drEmployee, SU.Fields.Selected.ToString)
                Dim datStatusChange As Nullable(Of Date) = Nothing
                Dim drContribution As DataRow = Nothing
                ' Only the first matching earn/deduct row is read. Its EmplDate supplies the
                ' status change date, and it can also select an unselected employee.
                dvEmployeeEarnDeduct.RowFilter = SU.Fields.EarnDeduct.ToString & " = " & drEmployee.Item(SU.Fields.EarnDeduct.ToString).ToString
                If dvEmployeeEarnDeduct.Count > 0 Then
                    If dvEmployeeEarnDeduct(0).Item(SU.Fields.EmplDate.ToString) IsNot DBNull.Value Then
                        datStatusChange = EVDEREL.EVDERELDates.DateValue(dvEmployeeEarnDeduct(0).Item(SU.Fields.EmplDate.ToString), #1/1/1900#)
                        ' The range check is inclusive. With From 1 Jan, To 31 Mar and EmplDate 10
                        ' Feb, an unselected employee becomes selected.
                        If Not fSelected AndAlso datStatusChange.Value >= txtFromDate.DateValue AndAlso datStatusChange.Value <= txtToDate.DateValue Then
                            fSelected = True
                        End If
                    End If
                End If

                'Check if there are payback lines
                dvEmployeeHistory.RowFilter = SU.Fields.EarnDeduct.ToString & " = " & drEmployee.Item(SU.Fields.EarnDeduct.ToString).ToString
                ' The history filter also sets the per-employee Count used below. The Sort set
                ' earlier still applies to this view, so its rows come in effective-date order.
                ' When an employee has no history and no EmplDate, HistDate2 inside the range is
                ' what selects them.
                If Not fSelected AndAlso dvEmployeeHistory.Count = 0 AndAlso Not datStatusChange.HasValue Then
                    fSelected = EVDEREL.EVDERELDates.DateValue(drEmployee, SU.Fields.HistDate2.ToString, False, True) >= txtFromDate.DateValue AndAlso _
                            EVDEREL.EVDERELDates.DateValue(drEmployee, SU.Fields.HistDate2.ToString, False, True) <= txtToDate.DateValue
                End If
                ' The row carries the flag, so the participant status follows the dates above too.
                drEmployee(SU.Fields.Selected.ToString) = fSelected
                ' A selected employee with no history gets one row at the default date and no
                ' added amounts. An employee with history gets rows whether or not it is selected.
                ' An unselected employee without history gets no row.
                If fSelected And dvEmployeeHistory.Count = 0 Then
                    drContribution = ContributionReportRowAdd(dtReport, drEmployee, datStatusChange, datDefaultDate)
                Else
                    If dvEmployeeHistory.Count > 0 Then
                        ' Because the view is sorted, index 0 holds the earliest date, and the
                        ' first row is created before the loop.
                        Dim datYTDEffective As Date = EVDEREL.EVDERELDates.DateValue(dvEmployeeHistory(0).Item(SU.Fields.YTDEffectiveDate.ToString))
                        drContribution = ContributionReportRowAdd(dtReport, drEmployee, datStatusChange, datYTDEffective)
                        ' A new report row starts each time the effective date changes, so history
                        ' dated 15 Jan, 15 Jan and 15 Feb gives two rows: the first sums both 15
                        ' Jan lines and the second holds the 15 Feb line.
                        For Each dv As DataRowView In dvEmployeeHistory
                            If datYTDEffective <> _
                                EVDEREL.EVDERELDates.DateValue(dv.Item(SU.Fields.YTDEffectiveDate.ToString)) Then
                                datYTDEffective = EVDEREL.EVDERELDates.DateValue(dv.Item(SU.Fields.YTDEffectiveDate.ToString))
                                drContribution = ContributionReportRowAdd(dtReport, drEmployee, datStatusChange, datYTDEffective)
                            End If
                            Dim decContribSource As Decimal
                            Dim decBPSource As Decimal
                            ' For YTDDeduction1, the first share is added to 403b Employee
                            ' (Source1) and the second to 403b Employer (Source2). DecimalValue
                            ' reads the current total, so repeated lines with the same date
                            ' accumulate.
                            If DeductionShareAmount(dv.Row, SU.Fields.YTDDeduction1, decContribSource, decBPSource) Then
                                drContribution.Item("ContributionSource1") = EVDEREL.EVDERELNumbers.DecimalValue(drContribution, "ContributionSource1") + decContribSource
                                drContribution.Item("ContributionSource2") = EVDEREL.EVDERELNumbers.DecimalValue(drContribution, "ContributionSource2") + decBPSource
                            End If
                            ' For YTDDeduction5, only the first share is used, and it goes to 403b
                            ' Roth (Source3).
                            If DeductionShareAmount(dv.Row, SU.Fields.YTDDeduction5, decContribSource, decBPSource) Then
                                drContribution.Item("ContributionSource3") = EVDEREL.EVDERELNumbers.DecimalValue(drContribution, "ContributionSource3") + decContribSource
                            End If
                            ' For YTDDeduction6, only the first share is used, and it goes to 457
                            ' Employee (Source4).
                            If DeductionShareAmount(dv.Row, SU.Fields.YTDDeduction6, decContribSource, decBPSource) Then
                                drContribution.Item("ContributionSource4") = EVDEREL.EVDERELNumbers.DecimalValue(drContribution, "ContributionSource4") + decContribSource
                            End If
                        Next
                    End If
                End If
            Next
            ' Marks every built row as unchanged before binding.
            dtReport.AcceptChanges()

            'Bind the resulting dataview to the grid.
            Dim dvReport As New DataView(dtReport)
            ' The grid shows rows by last name, then by first name.
            dvReport.Sort = SU.Fields.LastName.ToString & "," & SU.Fields.FirstName.ToString
            grdContributions.DataView = dvReport
            grdContributions.ColumnFormat()
            ResetGridColumns(grdContributions, colContributionColumns, ResetGridColumnsOption.Display)

            'Add dropdowns to marital status and participant status
            grdContributions.DropDownList(0, SU.Fields.MaritalStat.ToString, "Code", "Code", "", "", "Marital Status", SasControls.EditTypes.Standard, 10, True, New DataView(dtMaritalStatus), False, "Description")
            ' Both dropdowns take their lists from the tables built in SetReferenceTables, so
            ' users can pick only A, R, T or X and blank, M or S.
            grdContributions.DropDownList(0, "ParticipantStatus", "Code", "Code", "", "", "Participant Status", SasControls.EditTypes.Standard, 10, True, New DataView(dtParticipantStatus), False, "Description")
            Return (True)
        Catch ex As Exception
            LogError(ex, MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Function
    ''' <summary>
    ''' The default file name is the payroll Organization value with non-word characters removed, so
    ''' "My Org #1" becomes "MyOrg1.txt". The export runs only when the dialog returns OK, because
    ''' it reads the name the dialog just returned.
    ''' </summary>
    Protected Overrides Sub ContributionReportToDisk()
        'Create the contribution report file
        'Set the default name for the file
        Dim strOrganization As String
        strOrganization = Regex.Replace(BusLayer.SystemDataRead("Organization", SU.LookUpValues.Modules.Payroll), "[^\w]", "")
        With dlgReportToDisk
            .DefaultExt = "txt"
            .Filter = "TXT (ASCII text)|*.txt|All Files|*.*"
            .FilterIndex = 1
            .FileName = strOrganization & ".txt"
            If .ShowDialog() = DialogResult.OK Then ExportContributions()
        End With
    End Sub
    ''' <summary>
    ''' Writes the employee grid using a comma delimiter, MM/dd/yyyy dates, the given number formats
    ''' and a double quote character, under an .xls default name.
    ''' </summary>
    Protected Overrides Sub EmployeeReportToDisk()
        'Set the default name for the file
        With dlgReportToDisk
            .DefaultExt = "xls"
            .Filter = "Spreadsheet|*.xls|All Files|*.*"
            .FilterIndex = 1
            .FileName = "EnrollmentDataFile.xls"
            If .ShowDialog() = DialogResult.OK Then
                ExportReport(grdEmployees, colEmployeeColumns, dlgReportToDisk.FileName, _
                ",", "", "", _
                "MM/dd/yyyy", "#######0.00", "######0", _
                "", """")
            End If
        End With
    End Sub
    ''' <summary>
    ''' The employee grid gets an empty header. Every other grid uses the base class header.
    ''' </summary>
    Protected Overrides Function ExportReportHeader(ByVal ReportGrid As SasControls.SuGrid, ByVal Delimiter As String, ByVal LinePrefix As String, ByVal LineSuffix As String, ByVal QuoteCharacter As String) As String
        If ReportGrid.Name = grdEmployees.Name Then Return ""
        Return MyBase.ExportReportHeader(ReportGrid, Delimiter, LinePrefix, LineSuffix, QuoteCharacter)
    End Function
    ''' <summary>
    ''' Each grid row becomes one fixed-width line in the 403b file and one in the 457 file. When
    ''' every field has exactly its width, a line is 296 characters long.
    ''' </summary>
    Protected Sub ExportContributions()
        'Create the 403b and 457 files for contributions utilizing fixed column format data
        Try
            ' This exit is inside the Try, so the Finally below still calls FormBusy(False).
            If grdContributions.Rows.Count = 0 Then
                MessageBox.Show("There is no data to export", SystemSettings.ApplicationTitle)
                Exit Sub
            End If
            FormBusy(True, "Creating report file...")
            'Create the two file names
            Dim str403bFileName As String
            Dim str457FileName As String
            ' String.Contains, Replace and EndsWith compare case-sensitively, and Option Compare
            ' Text does not change that. "Plan403b.txt" pairs with "Plan457.txt", while
            ' "MyOrg1.txt" gives "MyOrg1403b.txt" and "MyOrg1457.txt".
            If dlgReportToDisk.FileName.Contains("403b") Then
                str403bFileName = dlgReportToDisk.FileName
                str457FileName = str403bFileName.Replace("403b", "457")
            ElseIf dlgReportToDisk.FileName.Contains("457") Then
                str457FileName = dlgReportToDisk.FileName
                str403bFileName = str457FileName.Replace("457", "403b")
            Else
                If dlgReportToDisk.FileName.EndsWith(".txt") Then
                    str403bFileName = dlgReportToDisk.FileName.Replace(".txt", "403b.txt")
                    str457FileName = dlgReportToDisk.FileName.Replace(".txt", "457.txt")
                Else
                    str403bFileName = dlgReportToDisk.FileName & "403b.txt"
                    str457FileName = dlgReportToDisk.FileName & "457.txt"
                End If
            End If
            ' Both files are created or emptied before either writer opens.
            Dim f As FileStream = File.Create(str403bFileName)
            f.Close()
            f = File.Create(str457FileName)
            f.Close()
            'Create a stream writers for each of the two files
            Dim sw403b As StreamWriter = New StreamWriter(str403bFileName)
            ' The StreamWriter path constructor writes UTF-8, so a non-ASCII character takes more
            ' than one byte and makes that line longer in bytes.
            Dim sw457 As StreamWriter = New StreamWriter(str457FileName)
            'Write the contents of the grid to the files
            Dim dv As New DataView(grdContributions.DataView.Table)
            ' Lines are written from the table behind the grid, ordered by last name and then
            ' first name.
            dv.Sort = SU.Fields.LastName.ToString & "," & SU.Fields.FirstName.ToString
            For Each drv As DataRowView In dv
                Dim s As New System.Text.StringBuilder("")
                s.Append("RSVP")
                ' Field offsets in the line: RSVP takes 0-3, SSN 4-12, first name 13-27, middle
                ' name 28-42 and last name 43-57.
                s.Append(EVDEREL.EVDERELStrings.PadRight(Regex.Replace(EVDEREL.EVDERELStrings.StringValue(drv.Row, SU.Fields.SSN.ToString), "[^0-9]", ""), 9))
                s.Append(AppendString(drv.Row, SU.Fields.FirstName.ToString, 15))
                s.Append(AppendString(drv.Row, SU.Fields.MiddleName.ToString, 15))
                s.Append(AppendString(drv.Row, SU.Fields.LastName.ToString, 15))
                ' The paygroup and location fields come from the textboxes at export time, not
                ' from the row's columns. The paygroup takes offsets 58-69 and the three 7-digit
                ' amounts take 70-90.
                s.Append(EVDEREL.EVDERELStrings.PadRight(txt403bPaygroupID.TextBoxText, 12))
                s.Append(AppendNumeric(drv.Row, "ContributionSource1", 7))
                s.Append(AppendNumeric(drv.Row, "ContributionSource2", 7))
                s.Append(AppendNumeric(drv.Row, "ContributionSource3", 7))
                ' Offsets 91-104 are zero-filled. This is where the 457 line starts copying the
                ' 403b line again.
                s.Append("0"c, 14)    'Loan Balance Source 1
                s.Append(AppendDate(drv.Row, SU.Fields.YTDEffectiveDate.ToString))
                s.Append("00")  'Loan ID
                s.Append(EVDEREL.EVDERELStrings.PadRight(txtLocationCode.TextBoxText, 4))
                s.Append(AppendString(drv.Row, SU.Fields.Address1.ToString, 35))
                s.Append(AppendString(drv.Row, SU.Fields.Address2.ToString, 35))
                s.Append(AppendString(drv.Row, SU.Fields.City.ToString, 20))
                s.Append(AppendString(drv.Row, SU.Fields.State.ToString, 2))
                s.Append(EVDEREL.EVDERELStrings.PadRight(Regex.Replace(EVDEREL.EVDERELStrings.StringValue(drv.Row, SU.Fields.Zip.ToString), "[^0-9]", ""), 9, "0"c))
                s.Append(EVDEREL.EVDERELStrings.PadLeft(Regex.Replace(EVDEREL.EVDERELStrings.StringValue(drv.Row, SU.Fields.Phone.ToString), "[^0-9]", ""), 15, "0"c))
                s.Append(AppendString(drv.Row, SU.Fields.MaritalStat.ToString, 1))
                s.Append(AppendString(drv.Row, "ParticipantStatus", 1))
                s.Append(AppendDate(drv.Row, "StatusChangeDate"))
                s.Append(AppendDate(drv.Row, SU.Fields.HireDateEarliest.ToString))
                s.Append(AppendDate(drv.Row, SU.Fields.DiffHireDate.ToString))
                s.Append("0"c, 14)    'Loan Balance Source 2
                s.Append(" ")
                s.Append(" "c, 20)
                sw403b.WriteLine(s.ToString)
                ' The 457 line keeps the first 58 characters, then puts its own paygroup (12),
                ' Source4 (7) and 14 zeros in place of the 403b paygroup and three amounts
                ' (12+21), so the rest from offset 91 lines up unchanged. These offsets hold only
                ' if every earlier field has exactly its width.
                sw457.WriteLine(s.ToString.Substring(0, 58) & _
                                EVDEREL.EVDERELStrings.PadRight(txt457PaygroupID.TextBoxText, 12) & _
                                AppendNumeric(drv.Row, "ContributionSource4", 7) & _
                                "".PadLeft(14, "0"c) & _
                                s.ToString.Substring(91))
            Next
            sw403b.Close()
            sw457.Close()
            StatusMessage(str403bFileName & " And " & str457FileName & " created.")
        Catch secex As System.Security.SecurityException
            ' Security and access-rights failures show the same message. An IOException shows its
            ' own text, and anything else is logged.
            MessageBox.Show("You don't have rights to create this file.", SystemSettings.ApplicationTitle)
            Exit Sub
        Catch rightsex As UnauthorizedAccessException
            MessageBox.Show("You don't have rights to create this file.", SystemSettings.ApplicationTitle)
            Exit Sub
        Catch ioex As IOException
            MessageBox.Show(ioex.Message, SystemSettings.ApplicationTitle)
            Exit Sub
        Catch ex As Exception
            LogError(ex, MethodBase.GetCurrentMethod().Name, "")
            Exit Sub
        Finally
            ' Runs after every Exit Sub above, including the empty-grid case, so the form is
            ' always released.
            FormBusy(False)
        End Try
    End Sub
    ''' <summary>
    ''' Writes dates as MMddyyyy, 8 characters with zero-padded month and day. A null, DBNull,
    ''' unconvertible value or missing column gives 8 spaces.
    ''' </summary>
    Private Function AppendDate(ByVal row As DataRow, ByVal FieldName As String) As String
        'Format date for export file, return string (8 spaces if blank)
        Try
            If row(FieldName) IsNot Nothing AndAlso _
                row(FieldName) IsNot DBNull.Value Then
                Return CDate(row(FieldName)).ToString("MMddyyyy")
            End If
        Catch ex As Exception
        End Try
        Return "".PadRight(8, " "c)
    End Function
    ''' <summary>
    ''' Pads values on the right to Length but does not shorten longer ones, so "Smith" at 15
    ''' becomes "Smith" plus 10 spaces. Null, DBNull or a missing column gives spaces only.
    ''' </summary>
    Private Function AppendString(ByVal row As DataRow, ByVal FieldName As String, ByVal Length As Integer) As String
        'Format a string field for output file.  Return spaces if empty or null
        Try
            If row(FieldName) IsNot Nothing AndAlso _
                row(FieldName) IsNot DBNull.Value Then
                Return (row(FieldName).ToString.PadRight(Length))
            End If
        Catch ex As Exception
        End Try
        Return "".PadRight(Length, " "c)
    End Function
    ''' <summary>
    ''' Writes cents with no decimal point. 123.456 becomes 12345.6, rounds away from zero to 12346
    ''' and pads to "0012346". Zero formats as "" under "###", so it becomes all zeros. The value
    ''' 100000.00 needs 8 digits, so it shows a message and writes 7 zeros.
    ''' </summary>
    Private Function AppendNumeric(ByVal row As DataRow, ByVal FieldName As String, ByVal Length As Integer) As String
        'Format numeric field with implied decimals for export file
        Try
            If row(FieldName) IsNot Nothing AndAlso _
                row(FieldName) IsNot DBNull.Value Then
                Dim decAmount As Decimal = EVDEREL.EVDERELNumbers.DecimalValue(row(FieldName))
                Dim strAmount As String = Math.Round((Math.Abs(decAmount) * 100), 0, MidpointRounding.AwayFromZero).ToString("###").PadLeft(Length, "0"c)
                If strAmount.Length > Length Then
                    MessageBox.Show("Contribution Amount is out of range: " & decAmount.ToString)
                    strAmount = "".PadRight(Length, "0"c)
                ElseIf decAmount < 0 Then
                    ' A negative amount puts its sign in place of the leading zero, so -12.34
                    ' becomes "-001234". When no leading zero is free, as with -99999.99, a
                    ' message is shown and the digits are returned without a sign.
                    If strAmount.Substring(0, 1) = "0" Then
                        strAmount = "-" & strAmount.Substring(1)
                    Else
                        MessageBox.Show("Contribution Amount is out of range: " & decAmount.ToString)
                    End If
                End If
                Return strAmount
            End If
        Catch ex As Exception
        End Try
        ' Null, DBNull, a missing column or a failed conversion gives Length zeros.
        Return "".PadRight(Length, "0"c)
    End Function
#End Region

#Region " Referencetables "
#Region " Member variables "
    ''' <summary>
    ''' Filled by SetReferenceTables and used as the Participant Status dropdown source.
    ''' </summary>
    Private dtParticipantStatus As DataTable
    ''' <summary>
    ''' Filled by SetReferenceTables and used as the Marital Status dropdown source.
    ''' </summary>
    Private dtMaritalStatus As DataTable
#End Region
    ''' <summary>
    ''' The codes here match what ContributionReportRowAdd writes: A, R, T and X for participant
    ''' status, and blank, M and S for marital status. The blank code's "(unknown)" covers rows
    ''' where no marital status was set.
    ''' </summary>
    Protected Overrides Sub SetReferenceTables()
        Try
            dtParticipantStatus = New DataTable("ParticipantStatus")
            dtParticipantStatus.Columns.Add(New DataColumn("Code", GetType(System.String)))
            dtParticipantStatus.Columns.Add(New DataColumn("Description", GetType(System.String)))
            dtParticipantStatus.Rows.Add("A", "Active/Rehire")
            dtParticipantStatus.Rows.Add("R", "Retired")
            dtParticipantStatus.Rows.Add("T", "Terminated")
            dtParticipantStatus.Rows.Add("X", "Deceased")
            dtParticipantStatus.AcceptChanges()

            dtMaritalStatus = New DataTable("MaritalStatus")
            dtMaritalStatus.Columns.Add(New DataColumn("Code", GetType(System.String)))
            dtMaritalStatus.Columns.Add(New DataColumn("Description", GetType(System.String)))
            dtMaritalStatus.Rows.Add("", "(unknown)")
            dtMaritalStatus.Rows.Add("M", "Married")
            dtMaritalStatus.Rows.Add("S", "Single")
            dtMaritalStatus.AcceptChanges()
        Catch ex As Exception
            LogError(ex, MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
#End Region


End Class
