' Generates annual state report data from a spreadsheet template workbook that is loaded from a
' folder under the application startup path named by the fiscal office. For selected reports with
' references 2, A, B or C, each input cell in the matching template sheet becomes one or more
' range rules (fund, revenue, function and object ranges), and these rules stamp ReportRow and
' ReportColumn onto the chart-of-accounts rows a stored procedure returns; those rows are then
' saved and the values procedure is run. For selected F and S reports, each template row points at
' lines on another report sheet, which MO_AREdit loads; MO_SalaryCompliance totals those cells
' into supplement value rows that are saved once per report. Under Option Compare Text, marker
' tests such as "LASTCOL" and all string range comparisons ignore case.
Option Compare Text

Imports EVDEREL.EVDERELConvert
Imports JalnoRen.SasBusiness
Imports JalnoRen.SasControls
Imports EVDEREL
Imports NortaNix
Imports FarPoint.Win.Spread

Partial Public Class GeneralLedger
	Inherits SasBusiness

#Region "Menu Options: Annual Reports"

    ''' <summary>
    ''' Returns the failing open result, a -999 result when nothing is selected, the successful open
    ''' result once all reports are done, or the converted exception from the Catch block.
    ''' </summary>
    Public Function MO_ARGenerate(ByVal ds As System.Data.DataSet, ByVal YearValueDataRow As System.Data.DataRow, ByVal StateReportsNames As System.Data.DataTable) As NortaNix.UpdateResults
        ' Holds the column index of the "LASTCOL" header on the sheet being scanned, and this is
        ' where the "LASTROW" marker is looked for. It is only assigned when that header is found,
        ' so otherwise it keeps its earlier value.
        Dim LastColKey As Integer
        ' On success this default is replaced by the SpreadSheetOpen result at the open step.
        Dim res As New NortaNix.UpdateResults(-999, "Nothing to generate.")
        Dim drvReports As DataView, fiscaloffice As String, FiscalYearEnd As Date, Reportname As String, FiscalYear As Integer
        Try
            Dim sprTemplate As New SuSpread
            fiscaloffice = EVDERELStrings.StringValue(YearValueDataRow, NortaNix.SU.Fields.FiscalOffice.ToString)
            ' The fiscal year end is read from the first row of the first table, so ds must
            ' contain at least one table with one row.
            FiscalYearEnd = EVDERELDates.DateValue(ds.Tables(0).Rows(0), NortaNix.SU.Fields.FiscalYearEnd.ToString, False, False)
            ' Reportname selects the budget/actual handling below: "Budget", "Actual" or "Both".
            Reportname = EVDERELStrings.StringValue(ds, NortaNix.SU.Fields.Reportname.ToString)
            FiscalYear = EVDERELNumbers.IntegerValue(YearValueDataRow, NortaNix.SU.Fields.StateReportYearKey.ToString)
            ' Only a zero ErrorNumber lets generation go on; every other result is returned to the
            ' caller unchanged.
            res = SpreadSheetOpen(sprTemplate, IO.Path.Combine(Application.StartupPath, fiscaloffice))
            If res.ErrorNumber <> 0 Then Return res
            ' ModifiedCurrent keeps only rows whose state is Modified, meaning Selected was
            ' changed since the last AcceptChanges and is now True. A row loaded with Selected
            ' already True and never touched is not included.
            drvReports = New DataView(StateReportsNames, NortaNix.SU.Fields.Selected.ToString & "=True", "", DataViewRowState.ModifiedCurrent)
            ' This emptiness check runs before the reference filter is added. A selection made up
            ' only of F or S reports passes the check and skips the first loop.
            If drvReports.Count = 0 Then Return New NortaNix.UpdateResults(-999, "There are no reports selected.")
            ' The reference filter is appended to the Selected filter, and the ModifiedCurrent row
            ' state still applies.
            drvReports.RowFilter &= " And " & NortaNix.SU.Fields.GLReference.ToString & " in " & "('2','A','B','C')"

            For Each drv As DataRowView In drvReports
                ' The reference value is also used as the sheet name in the template workbook, so
                ' every reference 2, A, B or C needs a sheet with that name.
                Dim StateReportReferenceKey As String = drv(NortaNix.SU.Fields.GLReference.ToString).ToString
                ' Nine parameters, indexes 0 to 8. AccountTypeID is passed as null and Selected as
                ' 0.
                Dim spStateReportGenerate(8) As System.Data.SqlClient.SqlParameter
                spStateReportGenerate(0) = New System.Data.SqlClient.SqlParameter("@StateReportKey", drv(NortaNix.SU.Fields.StateReportKey.ToString))
                spStateReportGenerate(1) = New System.Data.SqlClient.SqlParameter("@StateReportNameKey", drv(NortaNix.SU.Fields.StateReportNameKey.ToString))
                spStateReportGenerate(2) = New System.Data.SqlClient.SqlParameter("@StateReportYearKey", FiscalYear)
                spStateReportGenerate(3) = New System.Data.SqlClient.SqlParameter("@Reference", StateReportReferenceKey)
                spStateReportGenerate(4) = New System.Data.SqlClient.SqlParameter("@Balance", drv(NortaNix.SU.Fields.Balance.ToString))
                spStateReportGenerate(5) = New System.Data.SqlClient.SqlParameter("@Revenue", drv(NortaNix.SU.Fields.Revenue.ToString))
                spStateReportGenerate(6) = New System.Data.SqlClient.SqlParameter("@Expense", drv(NortaNix.SU.Fields.Expense.ToString))
                spStateReportGenerate(7) = New System.Data.SqlClient.SqlParameter("@AccountTypeID", DBNull.Value)
                spStateReportGenerate(8) = New System.Data.SqlClient.SqlParameter("@Selected", 0)
                ' Table 0 of the result holds the chart rows that are matched below by Fund,
                ' RevenueObjectNumber, FunctionNumber, ExpenditureObjectNumber, ReportRow and
                ' AccountTypeID.
                Dim dsStateReportGenerate As DataSet = GetDataSet(NortaNix.SU.Procedures.Process.GLStateReportsGenerate.ToString, spStateReportGenerate, System.Data.CommandType.StoredProcedure)

                'for the report template
                Dim drvTemplate As New DataView(dsStateReportGenerate.Tables(0))
                ' A new rule table is built for each report, so rules never carry over from one
                ' sheet to the next.
                Dim dtTempTemplate As New dsAnnualReports.ReportTemplateDataTable
                ' loop thru columns and keys
                Dim KeyDic As New Dictionary(Of String, Integer)
                With sprTemplate.Sheets(StateReportReferenceKey)
                    ' Sheet protection is switched on so the Locked flags count; the scan below
                    ' treats only unlocked cells as inputs.
                    .Protect = True
                    ' For example, headers "", "", "10", "20", "LASTCOL" in columns 0 to 4 give
                    ' KeyDic {10→2, 20→3} and LastColKey 4.
                    For i As Integer = 0 To .GetLastNonEmptyColumn(NonEmptyItemFlag.Data)
                        'find the column
                        Dim CurCol As String = .Cells(0, i).Text
                        If CurCol = "LASTCOL" Then LastColKey = i : Exit For
                        If CurCol = "" Then Continue For
                        KeyDic.Add(.Cells(0, i).Text, i)
                    Next
                    Dim CurLine As String = ""
                    ' Row 0 holds the headers, so data starts at row 1. Column 0 holds the report
                    ' row code and column 1 holds the line specification text.
                    For j As Integer = 1 To .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
                        Dim CurLineObjectCode As String = ""
                        CurLine = .Cells(j, 1).Text
                        CurLineObjectCode = .Cells(j, 0).Text
                        ' Rows with a blank code produce no rules, but they are still checked for
                        ' the LASTROW marker.
                        If CurLineObjectCode > "" Then
                            ' generate the funds for these accounts
                            For Each keyValuePair As KeyValuePair(Of String, Integer) In KeyDic
                                ' A cell is a report input only if it is unlocked, has no formula
                                ' and has a cell type. Locked cells and formula cells are passed
                                ' over.
                                If .Cells(j, keyValuePair.Value).Locked = False Then
                                    If .Cells(j, keyValuePair.Value).Formula = "" AndAlso (.Cells(j, keyValuePair.Value).CellType IsNot Nothing) Then
                                        Select Case StateReportReferenceKey
                                            Case "2"
                                                ' For reference 2, part k of the line text gives a
                                                ' revenue range: (k,0) is the start, (k,1) the end
                                                ' and (k,2) the pass. Parts whose start is Nothing
                                                ' are skipped. The column header serves as the fund.
                                                Dim SplitLine As String(,) = ARGetParts(CurLine, 4, True)
                                                ' generate one row for each
                                                For k As Integer = 0 To SplitLine.GetUpperBound(0)
                                                    If SplitLine(k, 0) IsNot Nothing Then
                                                        Dim drRevAccountLineRow As dsAnnualReports.ReportTemplateRow = dtTempTemplate.NewRow
                                                        drRevAccountLineRow.ReportRow = CurLineObjectCode
                                                        drRevAccountLineRow.ReportColumn = keyValuePair.Key
                                                        drRevAccountLineRow.Fund1 = keyValuePair.Key
                                                        drRevAccountLineRow.Revenue1 = SplitLine(k, 0)
                                                        drRevAccountLineRow.Revenue2 = SplitLine(k, 1)
                                                        drRevAccountLineRow.Pass = EVDERELNumbers.IntegerValue(SplitLine(k, 2))
                                                        dtTempTemplate.Rows.Add(drRevAccountLineRow)
                                                    End If
                                                Next
                                            ' Same as reference 2, but the part gives a function
                                            ' range (used by the expense pass) and the object
                                            ' range covers 0000 to 9999.
                                            Case "A"
                                                Dim SplitLine As String(,) = ARGetParts(CurLine, 4, True)
                                                For k As Integer = 0 To SplitLine.GetUpperBound(0)
                                                    If SplitLine(k, 0) IsNot Nothing Then
                                                        Dim drRevAccountLineRow As dsAnnualReports.ReportTemplateRow = dtTempTemplate.NewRow
                                                        drRevAccountLineRow.ReportRow = CurLineObjectCode
                                                        drRevAccountLineRow.ReportColumn = keyValuePair.Key
                                                        drRevAccountLineRow.Fund1 = keyValuePair.Key
                                                        drRevAccountLineRow.Expense1 = SplitLine(k, 0)
                                                        drRevAccountLineRow.Expense2 = SplitLine(k, 1)
                                                        drRevAccountLineRow.Pass = EVDERELNumbers.IntegerValue(SplitLine(k, 2))
                                                        drRevAccountLineRow.Object1 = "0000"
                                                        drRevAccountLineRow.Object2 = "9999"
                                                        dtTempTemplate.Rows.Add(drRevAccountLineRow)
                                                    End If
                                                Next
                                            ' Here the column header is an object code. Each part
                                            ' creates rules for funds 10, 20 and 40, and for fund
                                            ' 30 only under column 6600.
                                            Case "B" 'Salary Compliance
                                                Dim SplitLine As String(,) = ARGetParts(CurLine, 4, True)
                                                For k As Integer = 0 To SplitLine.GetUpperBound(0)
                                                    If SplitLine(k, 0) IsNot Nothing Then
                                                        For Each Fund As String In {"10", "20", "30", "40"}
                                                            If Fund = "30" And Not keyValuePair.Key = "6600" Then Continue For
                                                            Dim drRevAccountLineRow As dsAnnualReports.ReportTemplateRow = dtTempTemplate.NewRow
                                                            drRevAccountLineRow.ReportRow = CurLineObjectCode
                                                            drRevAccountLineRow.ReportColumn = keyValuePair.Key
                                                            drRevAccountLineRow.Fund1 = Fund
                                                            drRevAccountLineRow.Expense1 = SplitLine(k, 0)
                                                            drRevAccountLineRow.Expense2 = SplitLine(k, 1)
                                                            drRevAccountLineRow.Pass = EVDERELNumbers.IntegerValue(SplitLine(k, 2))
                                                            ' Object ranges: column 6110 gives 6100–6149, 6150
                                                            ' gives 6150–6199, and any other column runs from
                                                            ' its own code up to ARGet9s of that code.
                                                            Select Case keyValuePair.Key
                                                                Case "6110"
                                                                    drRevAccountLineRow.Object1 = "6100"
                                                                    drRevAccountLineRow.Object2 = "6149"
                                                                Case "6150"
                                                                    drRevAccountLineRow.Object1 = "6150"
                                                                    drRevAccountLineRow.Object2 = "6199"
                                                                Case Else
                                                                    drRevAccountLineRow.Object1 = keyValuePair.Key
                                                                    drRevAccountLineRow.Object2 = ARGet9s(keyValuePair.Key)
                                                            End Select
                                                            dtTempTemplate.Rows.Add(drRevAccountLineRow)
                                                        Next
                                                    End If
                                                Next
                                            ' For equipment the part gives an object range, the
                                            ' function range covers 0000 to 9999, and the column
                                            ' header serves as the fund.
                                            Case "C" 'Equipment
                                                Dim SplitLine As String(,) = ARGetParts(CurLine, 4, True)
                                                For k As Integer = 0 To SplitLine.GetUpperBound(0)
                                                    If SplitLine(k, 0) IsNot Nothing Then
                                                        Dim drRevAccountLineRow As dsAnnualReports.ReportTemplateRow = dtTempTemplate.NewRow
                                                        drRevAccountLineRow.ReportRow = CurLineObjectCode
                                                        drRevAccountLineRow.ReportColumn = keyValuePair.Key
                                                        drRevAccountLineRow.Fund1 = keyValuePair.Key
                                                        drRevAccountLineRow.Object1 = SplitLine(k, 0)
                                                        drRevAccountLineRow.Object2 = SplitLine(k, 1)
                                                        drRevAccountLineRow.Pass = EVDERELNumbers.IntegerValue(SplitLine(k, 2))
                                                        drRevAccountLineRow.Expense1 = "0000"
                                                        drRevAccountLineRow.Expense2 = "9999"
                                                        dtTempTemplate.Rows.Add(drRevAccountLineRow)
                                                    End If
                                                Next
                                        End Select
                                    End If
                                End If
                            Next
                        End If
                        ' The marker is checked after the row has been processed, so the cells on
                        ' the LASTROW row are still scanned.
                        If .Cells(j, LastColKey).Text = "LASTROW" Then Exit For
                    Next
                End With
                ' Accepting changes makes the new rows Unchanged, so the CurrentRows views below
                ' include them.
                dtTempTemplate.AcceptChanges()
                ' Revenue rules are applied first, in order of Pass and then Revenue1. Because the
                ' filter requires ReportRow to be null, the first rule to match a chart row claims
                ' it. If pass 1 and pass 2 rules both cover object 1100, the pass 1 rule sets the
                ' row.
                Dim drvTempTemplates As New DataView(dtTempTemplate, "Revenue1 is not null", "Pass, Revenue1", DataViewRowState.CurrentRows)
                For Each drvTempTemplate As DataRowView In drvTempTemplates
                    Dim drTempTempplate As dsAnnualReports.ReportTemplateRow = drvTempTemplate.Row
                    ' Only revenue accounts (AccountTypeID '8') in the rule's fund are matched.
                    ' The quoted values make these text comparisons.
                    drvTemplate.RowFilter = "Fund ='" _
                                     & drTempTempplate.Fund1 & "' And  RevenueObjectNumber >='" _
                                     & drTempTempplate.Revenue1 & "' And RevenueObjectNumber <='" & drTempTempplate.Revenue2 _
                                     & "' And ReportRow is Null And AccountTypeID ='8'"
                    For Each drvTemplateRow As DataRowView In drvTemplate
                        ' Writing ReportRow takes the chart row out of the "ReportRow is Null"
                        ' set, so later rules leave it alone.
                        drvTemplateRow(NortaNix.SU.Fields.ReportRow.ToString) = drTempTempplate.ReportRow.ToString
                        drvTemplateRow(NortaNix.SU.Fields.ReportColumn.ToString) = drTempTempplate.ReportColumn.ToString
                    Next
                Next
                ' The same rule view is reused for expense rules. Reference 2 rules have a null
                ' Expense1, so they drop out here.
                drvTempTemplates.RowFilter = "Expense1 is not null and Object1 is not null "
                drvTempTemplates.Sort = "Pass, Expense1, Object1"
                For Each drvTempTemplate As DataRowView In drvTempTemplates
                    Dim drTempTempplate As dsAnnualReports.ReportTemplateRow = drvTempTemplate.Row
                    ' Expense accounts (AccountTypeID '9') are matched on fund, function range and
                    ' object range.
                    drvTemplate.RowFilter = "Fund ='" _
                                           & drTempTempplate.Fund1 & "' And FunctionNumber >='" _
                                           & drTempTempplate.Expense1 & "' And FunctionNumber <='" & drTempTempplate.Expense2 _
                                           & "' And ExpenditureObjectNumber >='" _
                                           & drTempTempplate.Object1 & "' And ExpenditureObjectNumber <='" & drTempTempplate.Object2 _
                                           & "' And ReportRow is Null And AccountTypeID ='9'"
                    For Each drvTemplateRow As DataRowView In drvTemplate
                        drvTemplateRow(NortaNix.SU.Fields.ReportRow.ToString) = drTempTempplate.ReportRow.ToString
                        drvTemplateRow(NortaNix.SU.Fields.ReportColumn.ToString) = drTempTempplate.ReportColumn.ToString
                    Next
                Next

                ' Saves the newly assigned chart rows for this report before the values procedure
                ' runs for it.
                GLStateReportsChartOfAccountsSave(dsStateReportGenerate)

                ' @Budget is left null unless Reportname is exactly "Budget" or "Actual", so
                ' "Both" sends null.
                Dim spStateReportValuesSelect(5) As System.Data.SqlClient.SqlParameter
                spStateReportValuesSelect(0) = New System.Data.SqlClient.SqlParameter("@FiscalYearEnd", FiscalYearEnd)
                spStateReportValuesSelect(1) = New System.Data.SqlClient.SqlParameter("@StateReportKey", drv(NortaNix.SU.Fields.StateReportKey.ToString))
                spStateReportValuesSelect(2) = New System.Data.SqlClient.SqlParameter("@StateReportNameKey", drv(NortaNix.SU.Fields.StateReportNameKey.ToString))
                spStateReportValuesSelect(3) = New System.Data.SqlClient.SqlParameter("@StateReportYearKey", FiscalYear)
                spStateReportValuesSelect(4) = New System.Data.SqlClient.SqlParameter("@Budget", DBNull.Value)
                spStateReportValuesSelect(5) = New System.Data.SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)
                Select Case Reportname
                    Case "Budget"
                        spStateReportValuesSelect(4).Value = True
                    Case "Actual"
                        spStateReportValuesSelect(4).Value = False
                End Select

                ' Runs the values insert once for each report in this first stage.
                ExecuteStoredProcedure(NortaNix.SU.Procedures.Insert.GLStateReportsValues.ToString, spStateReportValuesSelect)
            Next

            'used to generate the data
            drvReports.RowFilter = NortaNix.SU.Fields.Selected.ToString _
                & "=True And " & NortaNix.SU.Fields.GLReference.ToString & " in ('F','S')"
            If drvReports.Count > 0 Then
                ' One workbook object is shared by all F and S reports, and MO_AREdit reloads it
                ' whenever the source part changes.
                Dim sprTempTemplate As New SuSpread
                For Each drv As DataRowView In drvReports
                    Dim StateReportReferenceKey As String = drv(NortaNix.SU.Fields.GLReference.ToString).ToString
                    ' Header lookups such as SectionKeys("Hide-Part") go through the Dictionary's
                    ' default comparer, which is case-sensitive, so header text must match
                    ' exactly.
                    Dim SectionKeys As New Dictionary(Of String, Integer)
                    Dim SectionLastColKey As Integer
                    Dim ColumnKeys As New Dictionary(Of String, Integer)
                    ' Set to the column of the "LASTCOL" marker in the loaded sheet and passed to
                    ' MO_SalaryCompliance as its reference column.
                    Dim intAdjust As Integer = 0
                    Dim NetBalance As Boolean
                    Dim spStateReportValuesSelect(5) As System.Data.SqlClient.SqlParameter
                    spStateReportValuesSelect(0) = New System.Data.SqlClient.SqlParameter("@FiscalYearEnd", FiscalYearEnd)
                    spStateReportValuesSelect(1) = New System.Data.SqlClient.SqlParameter("@StateReportKey", drv(NortaNix.SU.Fields.StateReportKey.ToString))
                    spStateReportValuesSelect(2) = New System.Data.SqlClient.SqlParameter("@StateReportNameKey", drv(NortaNix.SU.Fields.StateReportNameKey.ToString))
                    spStateReportValuesSelect(3) = New System.Data.SqlClient.SqlParameter("@StateReportYearKey", FiscalYear)
                    spStateReportValuesSelect(4) = New System.Data.SqlClient.SqlParameter("@Budget", DBNull.Value)
                    spStateReportValuesSelect(5) = New System.Data.SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)
                    ' Table 0 of this DataSet collects the new value rows, which are saved when
                    ' the report is finished.
                    Dim dsSuppliments As DataSet = GetDataSet(NortaNix.SU.Procedures.Select.GLStateReportsValues.ToString)

                    ' NetBalance starts as True (budget) and is False for "Actual". For "Both",
                    ' the While loop makes a budget pass and then an actual pass.
                    NetBalance = True
                    Select Case Reportname
                        Case "Budget"
                            spStateReportValuesSelect(4).Value = True
                        Case "Actual"
                            spStateReportValuesSelect(4).Value = False
                            NetBalance = False
                    End Select

                    ' The insert runs once per report, before the loops below build this report's
                    ' rows.
                    ExecuteStoredProcedure(NortaNix.SU.Procedures.Insert.GLStateReportsValues.ToString, spStateReportValuesSelect)

                    With sprTemplate.Sheets(StateReportReferenceKey)
                        .Protect = True
                        ' gets columns
                        For i As Integer = 0 To .GetLastNonEmptyColumn(NonEmptyItemFlag.Data)
                            'find the column
                            Dim CurCol As String = .Cells(0, i).Text.ToUpper
                            If CurCol = "LASTCOL" Then SectionLastColKey = i : Exit For
                            If CurCol = "" Then Continue For
                            SectionKeys.Add(.Cells(0, i).Text, i)
                        Next
                        While True
                            ' Resetting this on each pass makes the first row of every pass reload
                            ' the source sheet, so the actual pass of "Both" reloads with
                            ' NetBalance False.
                            Dim LineNumber As String = ""
                            For j As Integer = 1 To .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
                                Dim CurLineObjectCode As String = "", CurLine As String = ""
                                ' Hide-Part names the reference of the source report sheet. Rows
                                ' with a blank value are skipped.
                                CurLine = .Cells(j, SectionKeys("Hide-Part")).Text
                                If CurLine = "" Then Continue For
                                CurLineObjectCode = .Cells(j, 0).Text
                                ' The source sheet is reloaded and its column map rebuilt only
                                ' when the part differs from the previous non-blank row, so
                                ' consecutive rows that share a part share one load.
                                If LineNumber <> CurLine Then
                                    LineNumber = CurLine
                                    ColumnKeys = New Dictionary(Of String, Integer)
                                    ' Finds the report entry whose GLReference equals the part and
                                    ' passes its StateReportNameKey to MO_AREdit.
                                    Dim drvReportColumns As New DataView(StateReportsNames, NortaNix.SU.Fields.GLReference.ToString & "='" & CurLine & "'", "", DataViewRowState.CurrentRows)
                                    Dim intCols(0) As Integer
                                    MO_AREdit(sprTempTemplate, fiscaloffice, CurLine, NetBalance, EVDERELNumbers.IntegerValue(drvReportColumns, NortaNix.SU.Fields.StateReportNameKey.ToString), FiscalYear, intCols)
                                    ' For example, headers "10", "20", "LASTCOL" in columns 1 to 3
                                    ' give ColumnKeys {10→1, 20→2} and intAdjust 3.
                                    For k As Integer = 1 To sprTempTemplate.ActiveSheet.GetLastNonEmptyColumn(NonEmptyItemFlag.Data)
                                        If sprTempTemplate.ActiveSheet.Cells(0, k).Text = "LASTCOL" Then
                                            intAdjust = k : Exit For
                                        End If
                                        If sprTempTemplate.ActiveSheet.Cells(0, k).Text > "" Then
                                            ColumnKeys.Add(sprTempTemplate.ActiveSheet.Cells(0, k).Text, k)
                                        End If
                                    Next
                                End If
                                Dim Funds As String = ""
                                ' Hide-Fund is optional. Without it, Funds stays empty.
                                If SectionKeys.ContainsKey("Hide-Fund") Then
                                    Funds = .Cells(j, SectionKeys("Hide-Fund")).Text
                                End If
                                ' Totals the source lines named by Hide-Line, over the columns
                                ' chosen by the Hide-Object range or, when that is blank, by the
                                ' fund range.
                                Dim Balance As Decimal = MO_SalaryCompliance(CType(sprTempTemplate, SuSpread), .Cells(j, SectionKeys("Hide-Line")).Text, .Cells(j, SectionKeys("Hide-Object")).Text, Funds, ColumnKeys, intAdjust)
                                ' The "less" lines are subtracted only when Hide-LessPart names
                                ' the part currently loaded; no fund filter is passed for them.
                                If SectionKeys.ContainsKey("Hide-LessPart") AndAlso .Cells(j, SectionKeys("Hide-LessPart")).Text = CurLine Then
                                    Balance -= MO_SalaryCompliance(CType(sprTempTemplate, SuSpread), .Cells(j, SectionKeys("Hide-LessLine")).Text, .Cells(j, SectionKeys("Hide-LessObject")).Text, "", ColumnKeys, intAdjust)
                                End If
                                ' A zero total adds no row.
                                If Balance <> 0 Then
                                    ' add row
                                    Dim drReports As DataRow = dsSuppliments.Tables(0).NewRow
                                    drReports(NortaNix.SU.Fields.StateReportNameKey.ToString) = drv(NortaNix.SU.Fields.StateReportNameKey.ToString)
                                    drReports(NortaNix.SU.Fields.StateReportYearKey.ToString) = FiscalYear
                                    drReports(NortaNix.SU.Fields.ReportRow.ToString) = CurLineObjectCode
                                    drReports(NortaNix.SU.Fields.ReportValue.ToString) = Balance
                                    ' Records which pass produced the value, so "Both" yields
                                    ' separate budget and actual rows.
                                    drReports(NortaNix.SU.Fields.Budget.ToString) = NetBalance ' Budget
                                    ' The target column is "01" if that cell is an input (has a
                                    ' type, unlocked, no formula), otherwise "02" under the same
                                    ' test. If neither passes, the row is added without a
                                    ' ReportColumn. Both headers must be present in SectionKeys.
                                    If .Cells(j, SectionKeys("01")).CellType IsNot Nothing AndAlso _
                                        .Cells(j, SectionKeys("01")).Locked = False AndAlso .Cells(j, SectionKeys("01")).Formula = "" Then drReports(NortaNix.SU.Fields.ReportColumn.ToString) = "01" : GoTo AddRow
                                    If .Cells(j, SectionKeys("02")).CellType IsNot Nothing AndAlso _
                                        .Cells(j, SectionKeys("02")).Locked = False AndAlso .Cells(j, SectionKeys("02")).Formula = "" Then drReports(NortaNix.SU.Fields.ReportColumn.ToString) = "02" : GoTo AddRow
AddRow:
                                    dsSuppliments.Tables(0).Rows.Add(drReports)
                                End If
                            Next
                            ' A second pass happens only for "Both" and only after the budget
                            ' pass.
                            If Reportname <> "Both" OrElse NetBalance = False Then Exit While
                            NetBalance = False
                        End While
                    End With
                    ' Saves this report's collected value rows after all passes.
                    GLStateReportsValuesSave(dsSuppliments)
                Next
            End If

        Catch ex As Exception
            ' Any exception, including those rethrown by MO_SalaryCompliance, becomes the returned
            ' result.
            res = SystemExceptionMessage(ex)
        End Try
        Return res
    End Function

    ''' <summary>
    ''' Sums cells on the active sheet of sprTemplate. It starts at the row RowFind locates for the
    ''' start code in RefColumn, then walks down while the range end exceeds the start. Only the
    ''' first part of each parsed range is used.
    ''' </summary>
    Private Function MO_SalaryCompliance(ByVal sprTemplate As SuSpread, ByVal Lines As String, ByVal Objects As String, ByVal Funds As String, ByVal ColumnKeys As Dictionary(Of String, Integer), ByVal RefColumn As Integer) As Decimal
        Dim Balance As Decimal
        Try
            Dim SplitLine As String(,) = ARGetParts(Lines, 4, False)
            Dim ObjectSplitLine As String(,) = Nothing
            ' When no object range is given, the fund list supplies the column range instead.
            If Objects > "" Then ObjectSplitLine = ARGetParts(Objects, 4, False) Else ObjectSplitLine = ARGetParts(Funds, 2, False)
            With sprTemplate.ActiveSheet
                Dim rownumber As Integer = sprTemplate.RowFind(sprTemplate.ActiveSheetIndex, SplitLine(0, 0), RefColumn)
                ' With neither objects nor funds, the value is read from the column just left of
                ' the reference column.
                If Objects = "" And Funds = "" Then
                    Balance += EVDERELNumbers.DecimalValue(.Cells(rownumber, RefColumn - 1).Value)
                Else
                    For Each keyValuePair As KeyValuePair(Of String, Integer) In ColumnKeys
                        ' This is a text comparison: range 6100–6199 takes headers "6110" and
                        ' "6150" but not "6200".
                        If keyValuePair.Key >= ObjectSplitLine(0, 0) AndAlso keyValuePair.Key <= ObjectSplitLine(0, 1) Then
                            Balance += EVDERELNumbers.DecimalValue(.Cells(rownumber, keyValuePair.Value).Value)
                        End If
                    Next
                End If
                ' When the start equals the end, only the start row is counted.
                If SplitLine(0, 0) < SplitLine(0, 1) Then
                    ' Rows after the start are summed if their RefColumn text is a four-character
                    ' code not greater than the end. Codes past the end are skipped without
                    ' stopping the walk; it ends at LASTROW or at the last non-empty row.
                    Do Until rownumber >= .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
                        rownumber += 1
                        Dim CurObject As String = .Cells(rownumber, RefColumn).Text.ToUpper
                        If CurObject = "LASTROW" Then Exit Do
                        ' NEWPAGE rows and blank rows contribute nothing.
                        If CurObject = "NEWPAGE" Or CurObject = "" Then
                        ElseIf CurObject.Length = 4 AndAlso CurObject <= SplitLine(0, 1) Then
                            If Objects = "" And Funds = "" Then
                                Balance += EVDERELNumbers.DecimalValue(.Cells(rownumber, RefColumn - 1).Value)
                            Else
                                For Each keyValuePair As KeyValuePair(Of String, Integer) In ColumnKeys
                                    If keyValuePair.Key >= ObjectSplitLine(0, 0) AndAlso keyValuePair.Key <= ObjectSplitLine(0, 1) Then
                                        Balance += EVDERELNumbers.DecimalValue(.Cells(rownumber, keyValuePair.Value).Value)
                                    End If
                                Next
                            End If
                        End If
                    Loop
                End If
            End With
        Catch ex As Exception
            ' Rethrows so the exception reaches the Catch in MO_ARGenerate.
            Throw
        End Try
        Return Balance
    End Function

#End Region
End Class
