' Builds the two 403(b) export reports on a payroll report form: an employee census and a
' per-deduction contribution listing. SetReferenceTables fills the fixed code tables, and the
' Set…Columns methods fill colEmployeeColumns and colContributionColumns, which later define the
' report tables, grid layout and export columns. EmployeeReportGenerate gets a DataSet from the
' Payroll business layer for the chosen batches, maps each employee into a census row and binds
' grdEmployees. ContributionReportGenerate turns a supplied DataSet into one row per non-zero
' contribution share in grdContributions. The ToDisk methods write CSV files, and the contribution
' export is split into pre-tax and Roth files. Both generate methods read the code tables, so
' SetReferenceTables must have run before either of them.
Option Compare Text

Imports SU = NortaNix.SU
Imports NortaNix
Imports Infragistics.Win.UltraWinGrid
Imports JalnoRen.SasControls
Imports JalnoRen.Interfaces
Imports JalnoRen.Business
Imports System.Text.RegularExpressions

Public Class frmPr403bING

    ''' <summary>
    ''' Code/Description lookup tables created by SetReferenceTables. EmployeeReportGenerate uses
    ''' them both to validate codes and as the sources for the grid drop-down lists, so they must
    ''' exist before a report is generated.
    ''' </summary>
    Dim dtEmplmtStatus As DataTable
    ''' <summary>
    ''' Besides Code and Description, this table has a Status column naming the employment statuses
    ''' each sub type belongs to. That column is descriptive only; nothing in this form filters on
    ''' it.
    ''' </summary>
    Dim dtEmplmtSubType As DataTable
    Dim dtGenderID As DataTable
    Dim dtPlanStatus As DataTable
    Dim dtPlanSubType As DataTable
    ''' <summary>
    ''' Holds EE, ER and RT, the same Source values that ContributionReportGenerate writes and that
    ''' ExportContributions filters on.
    ''' </summary>
    Dim dtSource As DataTable
    ''' <summary>
    ''' Shared Y/N list used by both the CurrentlyContributing and the Vested drop-downs.
    ''' </summary>
    Dim dtYN As DataTable


    ''' <summary>
    ''' Registers the census columns in output order, keyed by column name. SetTableColumns builds
    ''' the report DataTable from this collection, so every column name that EmployeeReportGenerate
    ''' assigns must be registered here.
    ''' </summary>
    Protected Overrides Sub SetEmployeeColumns()
        Try
            ' fields that are defined in a particular table structure
            colEmployeeColumns.Add(SU.Fields.SocialSecurityNumber.ToString, New ReportColumns("Employee SSN", GetType(String), True, True, Nothing, 11))
            colEmployeeColumns.Add(SU.Fields.PersonNumber.ToString, New ReportColumns("Employee Number", GetType(String), True, True, Nothing, 9))
            colEmployeeColumns.Add(SU.Fields.FirstName.ToString, New ReportColumns("Employee First Name", GetType(String), True, True, Nothing, 20))
            colEmployeeColumns.Add(SU.Fields.MiddleName.ToString, New ReportColumns("Employee Middle Name", GetType(String), True, True, Nothing, 20))
            colEmployeeColumns.Add(SU.Fields.LastName.ToString, New ReportColumns("Employee Last Name", GetType(String), True, True, Nothing, 20))
            colEmployeeColumns.Add(SU.Fields.Address1.ToString, New ReportColumns("Street Address 1", GetType(String), True, True, Nothing, 30))
            colEmployeeColumns.Add(SU.Fields.Address2.ToString, New ReportColumns("Street Address 2", GetType(String), True, True, Nothing, 30))
            colEmployeeColumns.Add(SU.Fields.City.ToString, New ReportColumns("", GetType(String), True, True, Nothing, 30))
            colEmployeeColumns.Add(SU.Fields.State.ToString, New ReportColumns("State", GetType(String), True, True, Nothing, 2))
            colEmployeeColumns.Add(SU.Fields.Zip.ToString, New ReportColumns("", GetType(String), True, True, Nothing, 9))
            colEmployeeColumns.Add(SU.Fields.Province.ToString, New ReportColumns("Foreign State/Prov.", GetType(String), True, True, Nothing, 30))
            colEmployeeColumns.Add(SU.Fields.Country.ToString, New ReportColumns("Country", GetType(String), True, True, Nothing, 30))
            colEmployeeColumns.Add(SU.Fields.GenderID.ToString, New ReportColumns(GetType(String)))
            colEmployeeColumns.Add(SU.Fields.DateOfBirth.ToString, New ReportColumns(GetType(Date)))
            colEmployeeColumns.Add(SU.Fields.HomePhone.ToString, New ReportColumns("Home Phone", GetType(String), True, True, Nothing, 10))
            ' Keys given as literals have no SU.Fields member. They are filled from the
            ' Personnel1–Personnel10 batch values or from defaults in EmployeeReportGenerate, so
            ' their spelling must match the strFixedFields array there.
            colEmployeeColumns.Add("OfficePhone", New ReportColumns("Office Phone", GetType(String), True, True, Nothing, 10))
            colEmployeeColumns.Add("OfficePhoneExtension", New ReportColumns("Office Phone Extension", GetType(String), True, True, Nothing, 10))
            colEmployeeColumns.Add(SU.Fields.CellPhone.ToString, New ReportColumns("Other Phone", GetType(String), True, True, Nothing, 10))
            colEmployeeColumns.Add("PlanStatus", New ReportColumns("", GetType(String), True, True, Nothing, 1))
            colEmployeeColumns.Add("PlanStatusSubType", New ReportColumns("", GetType(String), True, True, Nothing, 1))
            colEmployeeColumns.Add("PlanStatusDate", New ReportColumns(GetType(Date)))
            colEmployeeColumns.Add("EmploymentStatus", New ReportColumns("", GetType(String), True, True, Nothing, 1))
            colEmployeeColumns.Add("EmploymentStatusSubType", New ReportColumns("", GetType(String), True, True, Nothing, 1))
            colEmployeeColumns.Add("EmploymentStatusDate", New ReportColumns(GetType(Date)))
            colEmployeeColumns.Add(SU.Fields.HireDate.ToString, New ReportColumns(GetType(Date)))
            colEmployeeColumns.Add("PlanEntryDate", New ReportColumns(GetType(Date)))
            colEmployeeColumns.Add("CurrentlyContributing", New ReportColumns("", GetType(String), True, True, Nothing, 1))
            colEmployeeColumns.Add("CurrentSalary", New ReportColumns(GetType(Decimal), 0))
            ' Vested is the only census column given a non-Nothing value in this argument
            ' position, and EmployeeReportGenerate never assigns Vested itself.
            colEmployeeColumns.Add("Vested", New ReportColumns("", GetType(String), True, True, "Y", 1))
            ' Filled from the GFNumber field of the batch employee row, not from anything computed
            ' here.
            colEmployeeColumns.Add("YearsOfService", New ReportColumns(GetType(Integer), 2))
        Catch eX As Exception
            ' The exception is logged and not rethrown, so a failure here leaves the collection
            ' only partly filled.
            LogError(eX, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only after the grid is bound. A Cancel at the batch prompt, or any logged
    ''' exception, returns False (the function default). The outer Finally clears the busy state on
    ''' every path, including the early Cancel return.
    ''' </summary>
    Protected Overrides Function EmployeeReportGenerate() As Boolean
        Try
            Dim dxBatches As DataView
            Dim dtReport As DataTable
            Dim dxBatchEmployees As DataView
            Dim dxCurrentSalary As DataView
            Dim dxEmployeeStatus As DataView
            Dim strValue As String

            Try
                dxBatches = New DataView
                dxBatches.Table = grdPrBatches.DataView.Table
                ' Starts from the batches ticked in grdPrBatches (Update=1). This is a separate
                ' view on the grid's table, so changing its filter does not change what the grid
                ' shows.
                dxBatches.RowFilter = SU.Fields.Update.ToString & "=1"
                ' The prompt appears unless the From month is January and the To day is 1, with at
                ' least one batch ticked. For example, 1/15 to 12/1 with two ticked batches skips
                ' the prompt, while a From date of 2/1 always shows it.
                If Not (txtFromDate.DateValue.Month = 1 And txtToDate.DateValue.Day = 1) _
                    Or dxBatches.Count = 0 Then
                    ' No keeps the ticked-batch filter. Yes replaces it with every batch flagged
                    ' Exclude=True whose payroll date falls in the To date's calendar year; for
                    ' example, a To date of 12/1/yyyy filters '1/1/yyyy' through '12/31/yyyy'.
                    Select Case MessageBox.Show("Include salary from all posted batches in " & txtToDate.DateValue.Year.ToString & "?", _
                                                SystemSettings.ApplicationTitle, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                        Case Windows.Forms.DialogResult.Cancel
                            Return False
                        Case Windows.Forms.DialogResult.Yes
                            dxBatches.RowFilter = SU.Fields.Exclude.ToString & "=True And " & _
                                                    SU.Fields.PayrollDate.ToString & " >= '1/1/" & txtToDate.DateValue.Year.ToString & _
                                                    "' And " & _
                                                    SU.Fields.PayrollDate.ToString & " <= '12/31/" & txtToDate.DateValue.Year.ToString & _
                                                    "'"
                    End Select
                End If
                FormBusy(True, "Generating report...")
                ' Generate403b receives the filtered batch view, the active tab key and
                ' PlanAdministrator. The DataSet it returns must contain the PrBatchEmployee,
                ' PrBatchIncome and PrBatches tables that are opened below.
                Dim dsReportData As DataSet = CType(BusLayer, Payroll).Generate403b(dcMainDataControl, dxBatches, _
                                                                    tpEmployeeInformation.Tab.Key, PlanAdministrator)
                ' Position i maps to batch column "Personnel" & (i+1), so order matters:
                ' OfficePhone comes from Personnel1 and CurrentlyContributing from Personnel10.
                ' The empty entry is skipped, so Personnel6 is never read.
                Dim strFixedFields() As String = {"OfficePhone", "OfficePhoneExtension", _
                                                    "PlanStatus", "PlanStatusSubType", "PlanStatusDate", _
                                                    "", "EmploymentStatusSubType", _
                                                    "EmploymentStatusDate", "PlanEntryDate", _
                                                    "CurrentlyContributing"}
                dxBatchEmployees = New DataView(dsReportData.Tables(SU.Tables.PrBatchEmployee.ToString))
                dxCurrentSalary = New DataView(dsReportData.Tables(SU.Tables.PrBatchIncome.ToString))
                dxEmployeeStatus = New DataView(dsReportData.Tables(SU.Tables.PrBatches.ToString))
                dtReport = New DataTable
                SetTableColumns(dtReport, colEmployeeColumns)
                ' Views over the code tables. ValidateReference and PersonnelField check incoming
                ' codes against these views.
                Dim dxEmplmtStatus As DataView = New DataView(dtEmplmtStatus)
                Dim dxEmplmtSubType As DataView = New DataView(dtEmplmtSubType)
                Dim dxPlanStatus As DataView = New DataView(dtPlanStatus)
                Dim dxPlanSubType As DataView = New DataView(dtPlanSubType)
                ' Walks the employees backwards. Output order is unaffected, because the report
                ' view is sorted by PersonNumber after the loop.
                For intEE As Integer = dxBatchEmployees.Count - 1 To 0 Step -1
                    Dim drEE As DataRow = dxBatchEmployees(intEE).Row
                    Dim drNew As DataRow = dtReport.NewRow
                    ' With the Test box checked, SSN and last name stay DBNull, so the census
                    ' omits those two identifying values.
                    If Not Me.chkTest.Checked Then
                        drNew(SU.Fields.SocialSecurityNumber.ToString) = TruncateField(EVDEREL.EVDERELStrings.StringValue(drEE, SU.Fields.SocialSecurityNumber.ToString), 11)
                        drNew(SU.Fields.LastName.ToString) = TruncateField(drEE(SU.Fields.LastName.ToString), 20)
                    End If
                    drNew(SU.Fields.PersonNumber.ToString) = TruncateField(drEE(SU.Fields.PersonNumber.ToString), 9)
                    drNew(SU.Fields.FirstName.ToString) = TruncateField(drEE(SU.Fields.FirstName.ToString), 20)
                    drNew(SU.Fields.MiddleName.ToString) = TruncateField(drEE(SU.Fields.MiddleName.ToString), 20)
                    drNew(SU.Fields.Address1.ToString) = TruncateField(drEE(SU.Fields.Address1.ToString), 30)
                    drNew(SU.Fields.Address2.ToString) = TruncateField(drEE(SU.Fields.Address2.ToString), 30)
                    drNew(SU.Fields.City.ToString) = TruncateField(drEE(SU.Fields.City.ToString), 30)
                    drNew(SU.Fields.State.ToString) = TruncateField(drEE(SU.Fields.State.ToString), 2)
                    ' Keeps only digits before truncating, so "12345-6789" becomes "123456789",
                    ' exactly 9 characters.
                    drNew(SU.Fields.Zip.ToString) = TruncateField(Regex.Replace(EVDEREL.EVDERELStrings.StringValue(drEE, SU.Fields.Zip.ToString), "[^0-9]", ""), 9)
                    ' Under Option Compare Text this check ignores case. For United States
                    ' addresses, Province and Country stay DBNull; for any other country they take
                    ' StateProvince and CountryName, each cut to 30 characters.
                    If EVDEREL.EVDERELStrings.StringValue(drEE, "CountryName") <> "United States" Then
                        drNew(SU.Fields.Province.ToString) = TruncateField(drEE(SU.Fields.StateProvince.ToString), 30)
                        drNew(SU.Fields.Country.ToString) = TruncateField(drEE("CountryName"), 30)
                    End If
                    drNew(SU.Fields.GenderID.ToString) = drEE(SU.Fields.GenderID.ToString)
                    drNew(SU.Fields.DateOfBirth.ToString) = DateConvert(drEE, SU.Fields.DateOfBirth.ToString)
                    ' Digits only, then cut to 11: "(555) 123-4567 x8" gives "55512345678".
                    drNew(SU.Fields.HomePhone.ToString) = TruncateField(Regex.Replace(EVDEREL.EVDERELStrings.StringValue(drEE, SU.Fields.HomePhone.ToString), "[^0-9]", ""), 11)
                    drNew(SU.Fields.CellPhone.ToString) = TruncateField(Regex.Replace(EVDEREL.EVDERELStrings.StringValue(drEE, SU.Fields.CellPhone.ToString), "[^0-9]", ""), 11)
                    drNew("YearsOfService") = EVDEREL.EVDERELNumbers.IntegerValue(drEE, SU.Fields.GFNumber.ToString)

                    ' set default value for the Plan Status field and then check a Personnel field for the
                    ' real, current value

                    drNew("PlanStatus") = txtDefaultPlanStatus.TextBoxText

                    ' All three dates start from HireDateEarliest. EmploymentStatusDate may later
                    ' be replaced by TerminationDate or by a Personnel value, and PlanStatusDate
                    ' by a Personnel value.
                    drNew("HireDate") = DateConvert(drEE, "HireDateEarliest")
                    drNew("PlanStatusDate") = DateConvert(drEE, "HireDateEarliest")
                    drNew("EmploymentStatusDate") = DateConvert(drEE, "HireDateEarliest")
                    ' The employee's status is checked against the employment status codes. An
                    ' empty result leaves EmploymentStatus DBNull, and the sub type logic below
                    ' then finds no match.
                    strValue = ValidateReference(EVDEREL.EVDERELStrings.StringValue(drEE, SU.Fields.EmploymentStatus.ToString), dxEmplmtStatus)
                    If strValue <> "" Then
                        drNew("EmploymentStatus") = strValue
                        Select Case strValue
                            Case "H"
                                ' A hired employee gets sub type O when there is no earliest hire
                                ' date or DateCompare finds it equal to HireDate. Otherwise the
                                ' sub type is R; for example, earliest 3/1/2010 against HireDate
                                ' 6/15/2018 gives R.
                                If drEE("HireDateEarliest") Is System.DBNull.Value OrElse _
                                    EVDEREL.EVDERELDates.DateCompare(drEE("HireDateEarliest"), drEE(SU.Fields.HireDate.ToString)) = 0 Then
                                    drNew("EmploymentStatusSubType") = "O"
                                Else
                                    drNew("EmploymentStatusSubType") = "R"
                                End If
                            ' For terminated (T) and deceased (D) employees, the status date comes
                            ' from TerminationDate instead of the earliest hire date.
                            Case "T", "D"
                                drNew("EmploymentStatusDate") = DateConvert(drEE, SU.Fields.TerminationDate.ToString)
                        End Select
                    End If

                    ' Selects this employee's batch row. Only the first matching row,
                    ' dxEmployeeStatus(0), supplies the Personnel values.
                    dxEmployeeStatus.RowFilter = SU.Fields.PrBatchEmployeeID.ToString & " = " & drEE(SU.Fields.PrBatchEmployeeID.ToString).ToString

                    For intValue As Integer = 0 To 9
                        ' A Personnel value is used only when it is not DBNull, so the defaults
                        ' set above survive missing data.
                        If strFixedFields(intValue) <> "" Then
                            If Not dxEmployeeStatus(0).Item("Personnel" & (intValue + 1).ToString) Is System.DBNull.Value Then
                                strValue = EVDEREL.EVDERELStrings.StringValue(dxEmployeeStatus(0).Row, "Personnel" & (intValue + 1).ToString)
                                Select Case strFixedFields(intValue)    'Move data from Personnel1 - Personnel10 to fields
                                    Case "CurrentlyContributing"
                                        ' "1", or anything starting with T or Y, becomes Y. Any
                                        ' other non-empty value becomes N, and an empty value
                                        ' leaves the column DBNull for the PlanStatus defaults
                                        ' below to fill.
                                        If strValue = "1" Or (strValue.ToUpper.StartsWith("T")) Or (strValue.ToUpper.StartsWith("Y")) Then
                                            drNew(strFixedFields(intValue)) = "Y"
                                        Else
                                            If strValue <> "" Then drNew(strFixedFields(intValue)) = "N"
                                        End If
                                    Case "OfficePhone", "OfficePhoneExtension"
                                        drNew(strFixedFields(intValue)) = TruncateField(Regex.Replace(strValue, "[^0-9]", ""), 10)
                                    Case "PlanStatus"
                                        ' A PlanStatus from Personnel clears PlanStatusSubType.
                                        ' Because PlanStatus sits before PlanStatusSubType in
                                        ' strFixedFields, a sub type read from Personnel4 is still
                                        ' written after this clear.
                                        PersonnelField(dxPlanStatus, strValue, drNew, strFixedFields(intValue))
                                        drNew("PlanStatusSubType") = ""
                                    Case "PlanStatusSubType"
                                        PersonnelField(dxPlanSubType, strValue, drNew, strFixedFields(intValue))
                                    Case "EmploymentStatusSubType"
                                        PersonnelField(dxEmplmtSubType, strValue, drNew, strFixedFields(intValue))
                                    Case "EmploymentStatusDate", "PlanEntryDate", "PlanStatusDate"
                                        ' These dates are copied raw from the batch row, without
                                        ' passing through DateConvert.
                                        drNew(strFixedFields(intValue)) = dxEmployeeStatus(0).Item("Personnel" & (intValue + 1).ToString)
                                End Select
                            End If
                        End If
                    Next

                    Select Case EVDEREL.EVDERELStrings.StringValue(drNew, "PlanStatus")
                        Case "A" 'Eligible participating
                            If drNew("CurrentlyContributing") Is System.DBNull.Value Then
                                drNew("CurrentlyContributing") = "Y"
                            End If
                            If drNew("PlanEntryDate") Is System.DBNull.Value Then
                                drNew("PlanEntryDate") = drNew("HireDate")
                            End If
                        Case "I" 'Ineligible
                            If drNew("CurrentlyContributing") Is System.DBNull.Value Then
                                drNew("CurrentlyContributing") = "N"
                            End If
                        Case "X" 'Eligible not participating
                            If drNew("CurrentlyContributing") Is System.DBNull.Value Then
                                drNew("CurrentlyContributing") = "N"
                            End If
                            If drNew("PlanEntryDate") Is System.DBNull.Value Then
                                drNew("PlanEntryDate") = drNew("HireDate")
                            End If
                    End Select

                    ' When no sub type is set, H defaults to O, R to N and L to A. When a sub type
                    ' is set, statuses D, P and T have it blanked, matching the "(no sub type)"
                    ' code row whose Status lists those three.
                    If EVDEREL.EVDERELStrings.StringValue(drNew, "EmploymentStatusSubType") = "" Then
                        Select Case EVDEREL.EVDERELStrings.StringValue(drNew, "EmploymentStatus")
                            Case "H"
                                drNew("EmploymentStatusSubType") = "O" 'Assume original date of hire
                            Case "R"
                                drNew("EmploymentStatusSubType") = "N" 'Assume normal retirement
                            Case "L"
                                drNew("EmploymentStatusSubType") = "A" 'Assume approved - paid
                        End Select
                    Else
                        Select Case EVDEREL.EVDERELStrings.StringValue(drNew, "EmploymentStatus")
                            Case "D", "P", "T"
                                drNew("EmploymentStatusSubType") = ""
                        End Select
                    End If

                    ' The first PrBatchIncome row for the employee supplies CurrentSalary. If
                    ' there is none, the column stays DBNull.
                    dxCurrentSalary.RowFilter = SU.Fields.PrBatchEmployeeID.ToString & " = " & drEE(SU.Fields.PrBatchEmployeeID.ToString).ToString
                    If dxCurrentSalary.Count > 0 Then
                        drNew("CurrentSalary") = dxCurrentSalary(0)(SU.Fields.CurrentSalary.ToString)
                    End If
                    ' The exclusion checks run after the row is fully built. Because ToString
                    ' turns a DBNull PlanStatus into "", a row with no plan status is never
                    ' excluded.
                    If chkExcludeI.Checked And drNew("PlanStatus").ToString = "I" Then
                        ' skip this employee
                    ElseIf chkExcludeX.Checked And drNew("PlanStatus").ToString = "X" Then
                        ' skip this employee
                    Else
                        dtReport.Rows.Add(drNew)
                    End If
                Next
                grdEmployees.SortColumns = 0
                ' Sorting the DefaultView by PersonNumber fixes the display and export order,
                ' independent of the backward loop.
                dtReport.DefaultView.Sort = SU.Fields.PersonNumber.ToString
                grdEmployees.DataView = dtReport.DefaultView
                grdEmployees.ColumnFormat()
                ResetGridColumns(grdEmployees, colEmployeeColumns, ResetGridColumnsOption.Display)
                ' Binds the code columns to drop-downs over the reference tables, so grid edits
                ' pick from the same codes the generation logic produced.
                grdEmployees.DropDownList(0, "PlanStatus", "Code", "", "", "", "Plan Status", EditTypes.DropDownList, 1, True, dtPlanStatus.DefaultView, False, "")
                grdEmployees.DropDownList(0, "PlanStatusSubType", "Code", "", "", "", "Plan Sub Type", EditTypes.DropDownList, 1, True, dtPlanSubType.DefaultView, False, "")
                grdEmployees.DropDownList(0, "EmploymentStatus", "Code", "", "", "", "Employment Status", EditTypes.DropDownList, 1, True, dtEmplmtStatus.DefaultView, False, "")
                grdEmployees.DropDownList(0, "EmploymentStatusSubType", "Code", "", "", "", "Employment Sub Type", EditTypes.DropDownList, 1, True, dtEmplmtSubType.DefaultView, False, "")
                grdEmployees.DropDownList(0, SU.Fields.GenderID.ToString, "Code", "", "", "", "Gender", EditTypes.DropDownList, 1, True, dtGenderID.DefaultView, False, "")
                grdEmployees.DropDownList(0, "CurrentlyContributing", "Code", "", "", "", "Currently Contributing", EditTypes.DropDownList, 1, True, dtYN.DefaultView, False, "")
                grdEmployees.DropDownList(0, "Vested", "Code", "", "", "", "Vested", EditTypes.DropDownList, 1, True, dtYN.DefaultView, False, "")
                Return True
            Catch ex As Exception
                LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
            End Try
        Finally
            FormBusy(False, "")
        End Try
    End Function

    ''' <summary>
    ''' Defines the contribution report columns. Source holds EE, ER or RT, and Amount carries one
    ''' share of a single deduction row.
    ''' </summary>
    Protected Overrides Sub SetContributionColumns()
        Try
            ' fields that are defined in a particular table structure
            colContributionColumns.Add("PayrollDate", New ReportColumns(GetType(Date)))
            colContributionColumns.Add(SU.Fields.SocialSecurityNumber.ToString, New ReportColumns("SSN", GetType(String), True, True, Nothing, 11))
            colContributionColumns.Add(SU.Fields.LastName.ToString, New ReportColumns("Last", GetType(String), True, True, Nothing, 0))
            colContributionColumns.Add(SU.Fields.FirstName.ToString, New ReportColumns("First", GetType(String), True, True, Nothing, 0))
            colContributionColumns.Add("Source", New ReportColumns("Source", GetType(String), True, True, Nothing, 2))
            colContributionColumns.Add("Amount", New ReportColumns("Amount", GetType(Decimal), True, True, 0, 12))
            colContributionColumns.Add("VendorID", New ReportColumns("Vendor", GetType(String), True, True, Nothing, 10))
            colContributionColumns.Add("Product", New ReportColumns("Vendor Code", GetType(String), True, True, Nothing, 10))
        Catch eX As Exception
            LogError(eX, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Creates a row, copies identity fields from the employee and date/vendor/product from the
    ''' deduction, and adds it to the table before returning it. The caller sets Source and Amount
    ''' on a row that is already in the table. On error the exception is logged and Nothing is
    ''' returned.
    ''' </summary>
    Private Function ContributionReportRowAdd(ByVal dtReport As DataTable, ByVal drEmployee As DataRow, _
                                    ByVal drDeduction As DataRow) As DataRow
        Try
            Dim drNew As DataRow = dtReport.NewRow

            ' The SSN is always written here; the census Test checkbox does not apply to this
            ' report.
            drNew(SU.Fields.SocialSecurityNumber.ToString) = TruncateField(EVDEREL.EVDERELStrings.StringValue(drEmployee, SU.Fields.SocialSecurityNumber.ToString), 11)
            drNew(SU.Fields.LastName.ToString) = TruncateField(drEmployee(SU.Fields.LastName.ToString), 20)
            drNew(SU.Fields.FirstName.ToString) = TruncateField(drEmployee(SU.Fields.FirstName.ToString), 20)
            drNew("PayrollDate") = drDeduction(SU.Fields.PayrollDate.ToString)
            drNew("VendorID") = drDeduction(SU.Fields.VendorID.ToString)
            drNew("Product") = drDeduction(SU.Fields.Product.ToString)

            dtReport.Rows.Add(drNew)

            Return drNew
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
            ContributionReportRowAdd = Nothing
        End Try
    End Function
    ''' <summary>
    ''' For every deduction row of every employee, both plan codes are tried, and
    ''' DeductionShareAmount splits each into employee and employer shares. For example, PlanCode1
    ''' with 100/50 and PlanCode2 with 25/0 yield the rows EE 100, ER 50 and RT 25, so one deduction
    ''' row can give up to four report rows.
    ''' </summary>
    Protected Overrides Function ContributionReportGenerate(ByVal ds As DataSet) As Boolean
        Try
            Dim dxBatchEmployees As DataView
            Dim dxBatchDeducts As DataView
            Dim dtReport As DataTable
            Dim decEmployeeContribution As Decimal
            Dim decEmployerContribution As Decimal
            Dim fldEE As SU.Fields

            dxBatchEmployees = New DataView(ds.Tables(SU.Tables.PrBatchEmployee.ToString))
            dxBatchDeducts = New DataView(ds.Tables(SU.Tables.PrBatchDeduct.ToString))
            dtReport = New DataTable
            SetTableColumns(dtReport, colContributionColumns)
            For intEE As Integer = dxBatchEmployees.Count - 1 To 0 Step -1
                Dim drEE As DataRow = dxBatchEmployees(intEE).Row
                dxBatchDeducts.RowFilter = SU.Fields.PrBatchEmployeeID.ToString & " = " & drEE(SU.Fields.PrBatchEmployeeID.ToString).ToString
                For Each drBatchDeduct As DataRowView In dxBatchDeducts
                    For intDeductNumber As Integer = 1 To 2
                        ' Builds the enum member name "PlanCode1" or "PlanCode2". Enum.Parse
                        ' throws if SU.Fields has no member by that name.
                        fldEE = CType(System.Enum.Parse(GetType(SU.Fields), SU.Fields.PlanCode.ToString & intDeductNumber.ToString), SU.Fields)
                        If DeductionShareAmount(drBatchDeduct.Row, fldEE, decEmployeeContribution, decEmployerContribution) Then
                            If decEmployeeContribution <> 0D Then
                                Dim drNew As DataRow = ContributionReportRowAdd(dtReport, drEE, drBatchDeduct.Row)
                                ' The employee share of the second plan code is labelled Roth
                                ' (RT), and the first is labelled EE. Employer shares are labelled
                                ' ER whichever code they come from.
                                If intDeductNumber = 2 Then
                                    drNew("Source") = "RT"
                                Else
                                    drNew("Source") = "EE"
                                End If
                                drNew("Amount") = decEmployeeContribution
                            End If
                            If decEmployerContribution <> 0D Then
                                Dim drNewEr As DataRow = ContributionReportRowAdd(dtReport, drEE, drBatchDeduct.Row)
                                drNewEr("Source") = "ER"
                                drNewEr("Amount") = decEmployerContribution
                            End If
                        End If
                    Next
                Next
            Next
            ' AcceptChanges marks the new rows as unchanged. The view is then sorted by last name
            ' and then first name for display and export.
            dtReport.AcceptChanges()
            dtReport.DefaultView.Sort = SU.Fields.LastName.ToString & "," & SU.Fields.FirstName.ToString
            grdContributions.DataView = dtReport.DefaultView
            grdContributions.ColumnFormat()
            ResetGridColumns(grdContributions, colContributionColumns, ResetGridColumnsOption.Display)
            grdContributions.DropDownList(0, "Source", "Code", "", "", "", "Source", EditTypes.DropDownList, 10, True, dtSource.DefaultView, False, "")
            Return True
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Function

    ''' <summary>
    ''' The default name contains "403b", which ExportContributions replaces to derive the Roth file
    ''' name beside it.
    ''' </summary>
    Protected Overrides Sub ContributionReportToDisk()
        With dlgReportToDisk
            .DefaultExt = "csv"
            .Filter = "csv (comma separated values)|*.csv|All Files|*.*"
            .FilterIndex = 1
            .FileName = "403b.csv"
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                ExportContributions()
            End If
        End With
    End Sub

    ''' <summary>
    ''' The census uses a comma delimiter, MM/dd/yyyy dates and a double-quote character. Because
    ''' ExportReportHeader returns "" for grdEmployees, the census file has no header line.
    ''' </summary>
    Protected Overrides Sub EmployeeReportToDisk()
        With dlgReportToDisk
            .DefaultExt = "csv"
            .Filter = "csv (comma separated values)|*.csv|All Files|*.*"
            .FilterIndex = 1
            .FileName = "Census.csv"
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                ExportReport(grdEmployees, colEmployeeColumns, dlgReportToDisk.FileName, ",", "", "", "MM/dd/yyyy", "#######0.00", "######0", "", """")
            End If
        End With
    End Sub

    ''' <summary>
    ''' Removes the header line for the census grid only. Every other grid, including contributions,
    ''' gets the base class header.
    ''' </summary>
    Protected Overrides Function ExportReportHeader(ByVal ReportGrid As JalnoRen.SasControls.SuGrid, _
                                                    ByVal Delimiter As String, _
                                                    ByVal LinePrefix As String, _
                                                    ByVal LineSuffix As String, _
                                                    ByVal QuoteCharacter As String) As String
        If ReportGrid.Name = grdEmployees.Name Then
            Return ""
        Else
            Return MyBase.ExportReportHeader(ReportGrid, Delimiter, LinePrefix, LineSuffix, QuoteCharacter)
        End If
    End Function
    ''' <summary>
    ''' Writes two files from grdContributions by filtering on Source: rows other than RT (EE and
    ''' ER) go to the pre-tax file, and RT rows go to the Roth file. Each file is named in the
    ''' status message only if its export reports more than zero rows.
    ''' </summary>
    Protected Sub ExportContributions()
        Dim strFileName As String
        Dim strDir As String
        Dim strFilePreTax As String
        Dim strFileRothPostTax As String
        Dim strReport As String
        Dim blnResetColumns As Boolean

        Try
            If grdContributions.Rows.Count = 0 Then
                MessageBox.Show("There is no data to export", SystemSettings.ApplicationTitle)
                Exit Sub
            End If
            FormBusy(True, "Creating report file...")
            ' Switches the grid to its reported column layout. The returned flag decides whether
            ' the display layout is restored afterwards.
            blnResetColumns = ResetGridColumns(grdContributions, colContributionColumns, ResetGridColumnsOption.Reported)
            Dim objFileInfo As New System.IO.FileInfo(dlgReportToDisk.FileName)
            strDir = objFileInfo.Directory.FullName
            strFileName = objFileInfo.Name

            ' Set filenames
            If strFileName.ToLower.Contains("403b") Then
                strFilePreTax = dlgReportToDisk.FileName
                strFileRothPostTax = IO.Path.Combine(strDir, strFileName.ToLower.Replace("403b", "Roth"))
            ElseIf strFileName.ToLower.Contains("roth") Then
                strFileRothPostTax = dlgReportToDisk.FileName
                strFilePreTax = IO.Path.Combine(strDir, strFileName.ToLower.Replace("roth", "403b"))
            ElseIf strFileName.ToLower.EndsWith(".csv") Then
                strFilePreTax = dlgReportToDisk.FileName.Substring(0, dlgReportToDisk.FileName.Length - 4) & "403b.csv"
                strFileRothPostTax = dlgReportToDisk.FileName.Substring(0, dlgReportToDisk.FileName.Length - 4) & "Roth.csv"
            Else
                strFilePreTax = dlgReportToDisk.FileName & "403b.csv"
                strFileRothPostTax = dlgReportToDisk.FileName & "Roth.csv"
            End If

            strReport = ""

            ' Create file for pre-tax contributions
            grdContributions.ColumnFilterAdd("Source", 0, FilterComparisionOperator.NotEquals, "RT", True)
            If ExportDelimitedReport(grdContributions, strFilePreTax, ",", "", "", "MM/dd/yyyy", "#######0.00", "######0", "", "", True) > 0 Then
                strReport = strFilePreTax
            End If

            ' Create file for post-tax Roth contributions
            grdContributions.ColumnFilterAdd("Source", 0, FilterComparisionOperator.Equals, "RT", True)
            If ExportDelimitedReport(grdContributions, strFileRothPostTax, ",", "", "", "MM/dd/yyyy", "#######0.00", "######0", "", "", True) > 0 Then
                If strReport <> "" Then
                    strReport += " and "
                End If
                strReport += strFileRothPostTax
            End If

            ' Reset Column filters
            grdContributions.ColumnFilterClear("Source", 0)

            If blnResetColumns Then
                ResetGridColumns(grdContributions, colContributionColumns, ResetGridColumnsOption.Display)
            End If

            ' If neither export wrote rows, strReport is still empty and the message is only "
            ' created.".
            MyBase.StatusMessage(strReport & " created.")
        Catch eS As System.Security.SecurityException
            MessageBox.Show("You don't have rights to create this file.", SystemSettings.ApplicationTitle)
        Catch eUAE As UnauthorizedAccessException
            MessageBox.Show("You don't have rights to create this file.", SystemSettings.ApplicationTitle)
        Catch eI As System.IO.IOException
            MessageBox.Show(eI.Message, SystemSettings.ApplicationTitle)
        Catch eX As Exception
            LogError(eX, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            FormBusy(False)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the fixed in-memory code tables and points the default plan status picker at the plan
    ''' status codes. The generate methods depend on these tables existing.
    ''' </summary>
    Protected Overrides Sub SetReferenceTables()
        Try
            dtEmplmtStatus = New DataTable("EmploymentStatus")
            dtEmplmtStatus.Columns.Add(New DataColumn("Code", GetType(String)))
            dtEmplmtStatus.Columns.Add(New DataColumn("Description", GetType(String)))
            dtEmplmtStatus.Rows.Add(New Object() {"H", "Hired"})
            dtEmplmtStatus.Rows.Add(New Object() {"D", "Deceased"})
            dtEmplmtStatus.Rows.Add(New Object() {"P", "Disabled"})
            dtEmplmtStatus.Rows.Add(New Object() {"R", "Retired"})
            dtEmplmtStatus.Rows.Add(New Object() {"T", "Terminated"})
            dtEmplmtStatus.Rows.Add(New Object() {"L", "Leave of Absence"})
            dtEmplmtStatus.AcceptChanges()

            dtEmplmtSubType = New DataTable("EmploymentStatusSubType")
            dtEmplmtSubType.Columns.Add(New DataColumn("Code", GetType(String)))
            dtEmplmtSubType.Columns.Add(New DataColumn("Description", GetType(String)))
            dtEmplmtSubType.Columns.Add(New DataColumn("Status", GetType(String)))
            ' The empty code lets the drop-down show "(no sub type)", which is the value
            ' EmployeeReportGenerate writes for statuses D, P and T.
            dtEmplmtSubType.Rows.Add(New Object() {"", "(no sub type)", "Deceased, Disabled, Terminated"})
            dtEmplmtSubType.Rows.Add(New Object() {"O", "Original", "Hired"})
            dtEmplmtSubType.Rows.Add(New Object() {"R", "Rehired", "Hired"})
            dtEmplmtSubType.Rows.Add(New Object() {"N", "Normal", "Retired"})
            dtEmplmtSubType.Rows.Add(New Object() {"E", "Early", "Retired"})
            dtEmplmtSubType.Rows.Add(New Object() {"P", "Postponed", "Retired"})
            dtEmplmtSubType.Rows.Add(New Object() {"A", "Approved - paid", "Leave of Absence"})
            dtEmplmtSubType.Rows.Add(New Object() {"U", "Approved - unpaid", "Leave of Absence"})
            dtEmplmtSubType.Rows.Add(New Object() {"F", "Family Medical Leave Act", "Leave of Absence"})
            dtEmplmtSubType.Rows.Add(New Object() {"M", "Military", "Leave of Absence"})
            dtEmplmtSubType.AcceptChanges()

            dtPlanStatus = New DataTable("PlanStatus")
            dtPlanStatus.Columns.Add(New DataColumn("Code", GetType(String)))
            dtPlanStatus.Columns.Add(New DataColumn("Description", GetType(String)))
            dtPlanStatus.Rows.Add(New Object() {"I", "Ineligible"})
            dtPlanStatus.Rows.Add(New Object() {"X", "Eligible not Participating"})
            dtPlanStatus.Rows.Add(New Object() {"A", "Eligible Participating"})
            dtPlanStatus.AcceptChanges()

            Me.txtDefaultPlanStatus.ValueMember = "Code"
            Me.txtDefaultPlanStatus.DisplayMember = "Code"
            Me.txtDefaultPlanStatus.PrimaryKeyValue = Me.txtDefaultPlanStatus.DataFieldName
            Me.txtDefaultPlanStatus.TextFieldName = Me.txtDefaultPlanStatus.DataFieldName
            Me.txtDefaultPlanStatus.SearchDataView = dtPlanStatus.DefaultView

            dtPlanSubType = New DataTable("PlanSubType")
            dtPlanSubType.Columns.Add(New DataColumn("Code", GetType(String)))
            dtPlanSubType.Columns.Add(New DataColumn("Description", GetType(String)))
            dtPlanSubType.Columns.Add(New DataColumn("Status", GetType(String)))
            ' Includes an empty "(no sub type)" code because assigning a PlanStatus from Personnel
            ' clears PlanStatusSubType to "".
            dtPlanSubType.Rows.Add(New Object() {"", "(no sub type)", ""})
            dtPlanSubType.Rows.Add(New Object() {"Q", "QDRO Recipient", "Ineligible"})
            dtPlanSubType.Rows.Add(New Object() {"C", "QDRO Court action pending", "Eligible Participating"})

            dtGenderID = New DataTable("Gender")
            dtGenderID.Columns.Add(New DataColumn("Code", GetType(String)))
            dtGenderID.Columns.Add(New DataColumn("Description", GetType(String)))
            dtGenderID.Rows.Add(New Object() {"M", "Male"})
            dtGenderID.Rows.Add(New Object() {"F", "Female"})
            dtGenderID.AcceptChanges()

            dtYN = New DataTable("YesNo")
            dtYN.Columns.Add(New DataColumn("Code", GetType(String)))
            dtYN.Columns.Add(New DataColumn("Description", GetType(String)))
            dtYN.Rows.Add(New Object() {"N", "No"})
            dtYN.Rows.Add(New Object() {"Y", "Yes"})
            dtYN.AcceptChanges()

            ' EE and ER rows go to the pre-tax export file, and RT rows go to the Roth file.
            dtSource = New DataTable("Source")
            dtSource.Columns.Add(New DataColumn("Code", GetType(String)))
            dtSource.Columns.Add(New DataColumn("Description", GetType(String)))
            dtSource.Rows.Add(New Object() {"EE", "Employee"})
            dtSource.Rows.Add(New Object() {"ER", "Employer"})
            dtSource.Rows.Add(New Object() {"RT", "Roth"})
            dtSource.AcceptChanges()
        Catch eX As Exception
            LogError(eX, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

End Class
