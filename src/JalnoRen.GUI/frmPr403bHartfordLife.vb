' Builds the Hartford Life 403(b) contribution report on top of the frmPr403b form.
' SetReferenceTables builds the record-indicator lookup and SetContributionColumns defines the
' report columns. ContributionReportGenerate then reads employee (PREM) and deduction (PRDT) rows
' from the passed DataSet, groups the deductions by employee and payroll end date into CN
' contribution rows and LN loan rows, and binds the result to grdContributions.
' ContributionReportToDisk writes that grid to a comma-delimited file. The dropdown set up at the
' end of generation reads dtRecordIndicator, so SetReferenceTables must have run first.
Option Compare Text
Option Explicit On
Option Strict On

Imports JalnoRen.SasControls
Imports JalnoRen
Imports JalnoRen.Interfaces
Imports SasBaseClasses
Imports JalnoRen.Business

<CLSCompliant(False)> _
Partial Public Class frmPr403bHartfordLife
    Inherits JalnoRen.GUI.frmPr403b
    ''' <summary>
    ''' Two-row Code/Description lookup (CN, LN), built by SetReferenceTables and used as the source
    ''' of the RecordIndicator dropdown in the grid.
    ''' </summary>
    Private dtRecordIndicator As DataTable

    ''' <summary>
    ''' Asks for a target path with the save dialog and exports grdContributions with the
    ''' contribution column set only when the user confirms. The format strings passed give dates as
    ''' yyyyMMdd and amounts with two decimal places, with a comma delimiter and a double quote as
    ''' the quote character.
    ''' </summary>
    Protected Overrides Sub ContributionReportToDisk()
        'Set the file name
        With dlgReportToDisk
            .Tag = "Contribution"
            .DefaultExt = "csv"
            .Filter = "Text (comma delimited)|*.csv|All Files|*.*"
            .FilterIndex = 1
            .FileName = "403bContributionReport.csv"

            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                ExportReport(grdContributions, colContributionColumns, dlgReportToDisk.FileName, ",", "", "", "yyyyMMdd", "#######0.00", "######0", "", """")
            End If
        End With
    End Sub

    ''' <summary>
    ''' Returns an empty string, so this override produces no header text for the export.
    ''' </summary>
    Protected Overrides Function ExportReportHeader(ByVal ReportGrid As JalnoRen.SasControls.SuGrid, ByVal Delimiter As String, ByVal LinePrefix As String, ByVal LineSuffix As String, ByVal QuoteCharacter As String) As String
        Return ""
    End Function

    ''' <summary>
    ''' Registers the report columns in display order. The keys must match the column names written
    ''' by ContributionReportGenerateNewRecord and used in the result sort. The DollarAmount headers
    ''' start in their loan form, and ContributionReportGenerate rewrites them depending on whether
    ''' any loan deductions exist. A failure is logged and leaves the collection partly filled.
    ''' </summary>
    Protected Overrides Sub SetContributionColumns()
        Try
            'Add columns to the contribution columns collection
            colContributionColumns.Add("RecordIndicator", New ReportColumns("", GetType(String), True, True, Nothing, 2))
            colContributionColumns.Add("GroupNumber", New ReportColumns("", GetType(String), True, True, Nothing, 6))
            colContributionColumns.Add("LocationCode", New ReportColumns("", GetType(String), True, True, Nothing, 3))
            colContributionColumns.Add(NortaNix.SU.Fields.SocialSecurityNo.ToString, New ReportColumns("Social Security Number", GetType(String), True, True, Nothing, 11))
            colContributionColumns.Add(NortaNix.SU.Fields.LastName.ToString, New ReportColumns("", GetType(String), True, False, Nothing, 0))
            colContributionColumns.Add(NortaNix.SU.Fields.FirstName.ToString, New ReportColumns("", GetType(String), True, False, Nothing, 0))
            colContributionColumns.Add("PayrollEndDate", New ReportColumns(GetType(DateTime)))
            colContributionColumns.Add("Code1", New ReportColumns(GetType(String)))
            colContributionColumns.Add("DollarAmount1", New ReportColumns("Pretax/Loan1", GetType(Decimal), True, True, 0, 0))
            colContributionColumns.Add("Code2", New ReportColumns(GetType(String)))
            colContributionColumns.Add("DollarAmount2", New ReportColumns("Employer Match/Loan2", GetType(Decimal), True, True, 0, 0))
            colContributionColumns.Add("Code3", New ReportColumns(GetType(String)))
            colContributionColumns.Add("DollarAmount3", New ReportColumns("Roth Contributions/Loan3", GetType(Decimal), True, True, 0, 0))
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Builds the report in two passes over the sorted deductions and returns True once the grid is
    ''' bound. If an exception occurs, it is logged and the function ends without a Return, so it
    ''' yields False.
    ''' </summary>
    Protected Overrides Function ContributionReportGenerate(ByVal ds As System.Data.DataSet) As Boolean
        Dim dvEmployees As DataView
        Dim dvResults As DataView
        Dim dvDeducts As DataView
        Dim dtReport As DataTable
        Dim PayrollEndDate As Object
        Dim intEmployees As Integer
        Dim drvDeducts As DataRowView
        Dim drReport As DataRow
        Dim Deduct1 As Decimal
        Dim Deduct2 As Decimal
        Dim strRothName As String
        Dim intCurrentRoth As Integer
        Try

            'Create a dataview object to use for the employees
            dvEmployees = New DataView(ds.Tables(NortaNix.SU.Tables.PREM.ToString))

            'Create a dataview object to use for the deductions
            dvDeducts = New DataView(ds.Tables(NortaNix.SU.Tables.PRDT.ToString))

            'Create the report table and add the columns to it
            dtReport = New DataTable("ContributionReport")
            SetTableColumns(dtReport, colContributionColumns)

            'Loop through the results and fill the report table
            intEmployees = 0
            PayrollEndDate = DBNull.Value
            drReport = Nothing
            ' Sorting by employee and then payroll end date keeps the rows of one pay period
            ' together. The group-break test below relies on this to create one row per employee
            ' and period in each pass.
            dvDeducts.Sort = "EmployeeKey," & NortaNix.SU.Fields.PayrollEndDate.ToString & ",LastWorkedDate,DeductionShareLkUpKey1 desc,DeductionShareLkUpKey2 desc,DeductionShareLkUpKey3 desc,MemberNumber"
            ' The count is taken before any filter. When the table holds no deductions at all, no
            ' rows are built and AcceptChanges is skipped, but the empty table is still bound to
            ' the grid.
            If dvDeducts.Count > 0 Then
                'Filter to only deductions that were made on the 403(b)
                dvDeducts.RowFilter = "Not (" & NortaNix.SU.Fields.ClassDeductCDKey.ToString & " Is Null And " & NortaNix.SU.Fields.ClassDeductCDKey3.ToString & " Is Null)"
                ' Contribution pass: a row qualifies when at least one of the two 403(b) deduction
                ' keys is set.
                For Each drvDeducts In dvDeducts
                    'Skip the employee if we created for the same pay period
                    If (intEmployees <> EVDEREL.EVDERELNumbers.IntegerValue(drvDeducts.Row, NortaNix.SU.Fields.EmployeeKey.ToString) Or _
                        EVDEREL.EVDERELDates.DateCompare(drvDeducts(NortaNix.SU.Fields.PayrollEndDate.ToString), PayrollEndDate, True) <> 0) Then
                        intEmployees = EVDEREL.EVDERELNumbers.IntegerValue(drvDeducts.Row, NortaNix.SU.Fields.EmployeeKey.ToString)
                        PayrollEndDate = drvDeducts(NortaNix.SU.Fields.PayrollEndDate.ToString)

                        'Find the associated employee record
                        dvEmployees.RowFilter = NortaNix.SU.Fields.EmployeeKey.ToString & " = " & intEmployees.ToString
                        ' When no employee matches, no row is created for this group, and the
                        ' amount steps below are skipped because they test the same filtered
                        ' count.
                        If dvEmployees.Count > 0 Then
                            'Create a new report row
                            drReport = ContributionReportGenerateNewRecord(dtReport, dvEmployees(0).Row, drvDeducts, "CN", "A", "D", "B")
                        End If
                    End If

                    If dvEmployees.Count > 0 Then
                        ' Deduct1 of the first key goes to the Pretax column, Deduct2 of either
                        ' key goes to the Employer Match column, and Deduct1 of the third key goes
                        ' to the Roth column. For example, a first key giving 100 and 50 and a
                        ' third key giving 40 and 20 produce amounts of 100, 70 and 40.
                        If DeductionShareAmount(drvDeducts.Row, NortaNix.SU.Fields.ClassDeductCDKey, Deduct1, Deduct2) Then
                            drReport.Item("DollarAmount1") = EVDEREL.EVDERELNumbers.DecimalValue(drReport.Item("DollarAmount1")) + Deduct1
                            drReport.Item("DollarAmount2") = EVDEREL.EVDERELNumbers.DecimalValue(drReport.Item("DollarAmount2")) + Deduct2
                        End If
                        If DeductionShareAmount(drvDeducts.Row, NortaNix.SU.Fields.ClassDeductCDKey3, Deduct1, Deduct2) Then
                            drReport.Item("DollarAmount3") = EVDEREL.EVDERELNumbers.DecimalValue(drReport.Item("DollarAmount3")) + Deduct1
                            drReport.Item("DollarAmount2") = EVDEREL.EVDERELNumbers.DecimalValue(drReport.Item("DollarAmount2")) + Deduct2
                        End If
                    End If
                Next

                'Filter the results to only loan deductions 
                dvDeducts.RowFilter = "Not (" & NortaNix.SU.Fields.GarnLoanDeductCDKey.ToString & " Is Null)"
                ' With no loan deductions, the headers drop the Loan suffix. Otherwise each amount
                ' column can also carry a loan total on LN rows.
                If dvDeducts.Count = 0 Then
                    'Set the column header
                    colContributionColumns("DollarAmount1").ColumnHeader = "Pretax"
                    colContributionColumns("DollarAmount2").ColumnHeader = "Employer Match"
                    colContributionColumns("DollarAmount3").ColumnHeader = "Roth Contributions"
                Else
                    'Set the column header
                    colContributionColumns("DollarAmount1").ColumnHeader = "Pretax/Loan1"
                    colContributionColumns("DollarAmount2").ColumnHeader = "Employer Match/Loan2"
                    colContributionColumns("DollarAmount3").ColumnHeader = "Roth Contributions/Loan3"

                    ' Clearing these makes the loan pass start without reusing the last
                    ' contribution row.
                    drReport = Nothing
                    PayrollEndDate = Nothing
                    'Loop through the results and fill the report table
                    For Each drvDeducts In dvDeducts
                        'Skip the employee if we created for the same pay period
                        If (intEmployees <> EVDEREL.EVDERELNumbers.IntegerValue(drvDeducts.Row, NortaNix.SU.Fields.EmployeeKey.ToString) Or _
                            EVDEREL.EVDERELDates.DateCompare(drvDeducts(NortaNix.SU.Fields.PayrollEndDate.ToString), PayrollEndDate, True) <> 0) Then
                            intEmployees = EVDEREL.EVDERELNumbers.IntegerValue(drvDeducts.Row, NortaNix.SU.Fields.EmployeeKey.ToString)
                            PayrollEndDate = drvDeducts(NortaNix.SU.Fields.PayrollEndDate.ToString)

                            'Find the associated employee record
                            dvEmployees.RowFilter = NortaNix.SU.Fields.EmployeeKey.ToString & " = " & intEmployees.ToString
                            If dvEmployees.Count > 0 Then
                                'Create a new report row
                                drReport = ContributionReportGenerateNewRecord(dtReport, dvEmployees(0).Row, drvDeducts, "LN", "", "", "")
                            End If
                        End If

                        If dvEmployees.Count > 0 Then
                            ' The two shares returned for the loan deduction are summed below into
                            ' a single slot.
                            DeductionShareAmount(drvDeducts.Row, NortaNix.SU.Fields.GarnLoanDeductCDKey, Deduct1, Deduct2)
                            'get the loan ID string
                            strRothName = EVDEREL.EVDERELStrings.StringValue(drvDeducts.Row, NortaNix.SU.Fields.ProviderLoanID.ToString)
                            ' A blank provider loan ID is grouped under the placeholder *missing*,
                            ' so all blank IDs in one report row share a slot.
                            If strRothName = "" Then
                                strRothName = "*missing*"
                            End If
                            'See if there is an existing loan id in position 1,2,or 3
                            For intCurrentRoth = 1 To 3
                                'Loan id found in list
                                If drReport.Item("Code" & intCurrentRoth.ToString).ToString = "" Or drReport.Item("Code" & intCurrentRoth.ToString).ToString = strRothName Then
                                    ' Slots fill from left to right. A loan ID takes the first
                                    ' empty slot, or adds into the slot that already holds it. The
                                    ' match is case-insensitive because of Option Compare Text.
                                    drReport.Item("Code" & intCurrentRoth.ToString) = strRothName
                                    drReport.Item("DollarAmount" & intCurrentRoth.ToString) = EVDEREL.EVDERELNumbers.DecimalValue(drReport.Item("DollarAmount" & intCurrentRoth.ToString)) + Deduct1 + Deduct2
                                    Exit For
                                ElseIf intCurrentRoth = 3 Then
                                    'Can't find loan id or empty row, set on last row as combined
                                    drReport.Item("Code" & intCurrentRoth.ToString) = "Combined"
                                    ' When all three slots hold other IDs, the amount is added
                                    ' onto slot 3 and its code becomes Combined. For example,
                                    ' loans A, B, C and D give slots A, B and Combined, where
                                    ' Combined holds C plus D. Any later new ID also lands in that
                                    ' slot.
                                    drReport.Item("DollarAmount" & intCurrentRoth.ToString) = EVDEREL.EVDERELNumbers.DecimalValue(drReport.Item("DollarAmount" & intCurrentRoth.ToString)) + Deduct1 + Deduct2
                                End If
                            Next
                        End If

                    Next
                End If

                'Accept the changes
                dtReport.AcceptChanges()
            End If

            'Show the results in the grid
            dvResults = New DataView
            dvResults.Table = dtReport
            ' Sorting on RecordIndicator lists all CN rows before the LN rows, each group ordered
            ' by name and payroll end date.
            dvResults.Sort = "RecordIndicator,LastName,FirstName,PayrollEndDate"
            grdContributions.DataView = dvResults
            grdContributions.ColumnFormat()
            'set the dropdown datatable
            grdContributions.DropDownList(0, "RecordIndicator", "Code", "", "", "", "Record Indicator", EditTypes.eTextBoxDropDown, 2, True, dtRecordIndicator.DefaultView, False, "")
            ' Reset the grid columns
            ResetGridColumns(grdContributions, colContributionColumns, ResetGridColumnsOption.Display)
            ' Reached only when every step above succeeded.
            Return True
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Function
    ''' <summary>
    ''' Creates one report row for an employee and pay period and adds it to the table, with all
    ''' three amounts at zero so callers can add into them with DecimalValue. GroupNumber comes from
    ''' EmployerID of the form's current edit row, and LocationCode is fixed at 0000. On an
    ''' exception the error is logged and the row is still returned, possibly without having been
    ''' added to the table.
    ''' </summary>
    Private Function ContributionReportGenerateNewRecord(ByRef dtReport As DataTable, ByVal drEmployees As DataRow, ByVal drvDeducts As DataRowView, ByVal RecordIndicator As String, ByVal code1 As String, ByVal code2 As String, ByVal code3 As String) As DataRow
        Dim drReport As DataRow = dtReport.NewRow()
        Try
            drReport.Item("RecordIndicator") = RecordIndicator
            drReport.Item("GroupNumber") = dcMainDataControl.EditDataRow.Item("EmployerID")
            drReport.Item("LocationCode") = "0000"
            drReport.Item(NortaNix.SU.Fields.SocialSecurityNo.ToString) = drEmployees.Item(NortaNix.SU.Fields.SocialSecurityNo.ToString)
            drReport.Item("LastName") = drEmployees.Item("LastName")
            drReport.Item("FirstName") = drEmployees.Item("FirstName")
            drReport.Item("PayrollEndDate") = drvDeducts.Item(NortaNix.SU.Fields.PayrollEndDate.ToString)
            ' CN rows get the fixed codes A, D and B, while LN rows start with empty codes that
            ' the loan slot search fills in.
            drReport.Item("Code1") = code1
            drReport.Item("DollarAmount1") = 0
            drReport.Item("Code2") = code2
            drReport.Item("DollarAmount2") = 0
            drReport.Item("Code3") = code3
            drReport.Item("DollarAmount3") = 0

            'Add the row to the table
            dtReport.Rows.Add(drReport)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
        Return drReport
    End Function
    ''' <summary>
    ''' Builds dtRecordIndicator with the two indicator codes written into report rows: CN for
    ''' contribution lines and LN for loan lines. AcceptChanges leaves both rows in the unchanged
    ''' state.
    ''' </summary>
    Protected Overrides Sub SetReferenceTables()
        'Set Dropdown Tables
        Try
            'Create the datatable
            dtRecordIndicator = New DataTable("Type")
            dtRecordIndicator.Columns.Add(New DataColumn("Code", GetType(String)))
            dtRecordIndicator.Columns.Add(New DataColumn("Description", GetType(String)))

            With dtRecordIndicator.Rows
                .Add("CN", "Contribution Line")
            End With
            With dtRecordIndicator.Rows
                .Add("LN", "Loan Line")
            End With
            dtRecordIndicator.AcceptChanges()
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
End Class
