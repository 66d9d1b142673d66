' Builds and saves a state budget summary report from a spreadsheet template and chart-of-accounts
' data. Saving fills two column-name dictionaries through IABudgetSummaryShared, passes them to
' SpreadSheetSave, and only after a successful save optionally runs an update procedure.
' Generating opens the template for the year and then handles each selected report in turn. It
' reads the header and range cells of that report's sheet into a template table, then stamps
' ReportRow on the fetched account rows in three ordered passes: revenue, expense with object, and
' expense alone. It saves those rows and runs an insert procedure. Option Compare Text makes the
' VB string comparisons below, including Select Case on header text and the "> """ checks,
' case-insensitive.
Option Compare Text
Imports System.Data.SqlClient
Imports System.IO
Imports System.Windows.Forms
Imports NortaNix
Imports EVDEREL
Imports JalnoRen.Data
Imports JalnoRen.SasControls
Imports JalnoRen.Interfaces

Partial Public Class GeneralLedger
    Inherits SasBusiness

    ''' <summary>
    ''' Saves the grid through SpreadSheetSave, giving it the fund key and the column dictionaries.
    ''' It then runs the copy procedure only when CopyValues is True and the save returned
    ''' ErrorNumber 0. ColumnType is never assigned, so it is passed as Nothing.
    ''' </summary>
    Private Function IABudgetSummarySave(ByRef sprReport As SuSpread, StateReportKey As Integer, StateReportNameKey As Integer, StateReportYearKey As Integer, _
            StateReportFundKey As Integer, CopyValues As Boolean) As UpdateResults
        ' Starts as success, so with CopyValues False the caller receives SpreadSheetSave's result
        ' unchanged; any exception is turned into a result by SystemExceptionMessage instead of
        ' propagating.
        Dim Result As New UpdateResults(0, "")
        Dim ColumnKeys As New Dictionary(Of String, Integer)
        Dim HideColumnKeys As New Dictionary(Of String, Integer)
        Dim ColumnType As Nullable(Of Boolean)

        Try
            ' Must run before SpreadSheetSave, because the two dictionaries start empty and only
            ' this call fills them.
            IABudgetSummaryShared(ColumnKeys, HideColumnKeys)
            Result = SpreadSheetSave(sprReport, StateReportNameKey, StateReportYearKey, StateReportFundKey, 0, ColumnType, ColumnKeys, HideColumnKeys, Nothing)

            ' A nonzero ErrorNumber from the save skips the copy, and that error result is what
            ' gets returned.
            If Result.ErrorNumber = 0 Then
                If CopyValues = True Then
                    With Me
                        ' The copy procedure gets the report, name and year keys plus the current
                        ' user; the fund key is used only by the save above.
                        Result = .ExecuteStoredProcedure(SU.Procedures.Update.GLStateReportsIABudgetSummary.ToString, _
                            New SqlParameter("@" & SU.Fields.StateReportKey.ToString, StateReportKey), _
                            New SqlParameter("@" & SU.Fields.StateReportNameKey.ToString, StateReportNameKey), _
                            New SqlParameter("@" & SU.Fields.StateReportYearKey.ToString, StateReportYearKey), _
                            New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey))
                    End With
                End If
            End If
        Catch ex As Exception
            Result = SystemExceptionMessage(ex)
        End Try
        Return Result
    End Function

    ''' <summary>
    ''' Adds the three value column names and the four hidden column names, each mapped to -1. The
    ''' hidden names are the same header texts that IABudgetSummaryGenerate looks for in row 0 of
    ''' each sheet. Dictionary.Add throws on a repeated key, so the dictionaries must be new or
    ''' empty, and the Catch rethrows unchanged.
    ''' </summary>
    Private Sub IABudgetSummaryShared(ByRef ColumnKeys As Dictionary(Of String, Integer), ByRef HideColumnKeys As Dictionary(Of String, Integer))
        Try
            ColumnKeys.Add("Actual", -1)
            ColumnKeys.Add("Budget", -1)
            ColumnKeys.Add("ReEstimated", -1)
            HideColumnKeys.Add("Revenue", -1)
            HideColumnKeys.Add("Expense", -1)
            HideColumnKeys.Add("Object", -1)
            HideColumnKeys.Add("FundBalance", -1)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Result starts as -999 "Nothing to generate." and is replaced by each report's insert result.
    ''' After the loop, the caller therefore sees the last insert's outcome, or the first failure.
    ''' </summary>
    Private Function IABudgetSummaryGenerate(ds As DataSet, YearValueDataRow As DataRow, StateReportsNames As DataTable) As UpdateResults
        Dim Result As New UpdateResults(-999, "Nothing to generate.")
        Dim cnn As New SqlConnection(ConnectionString)
        Dim trn As SqlTransaction = Nothing

        Try
            Dim dvReport As DataView
            Dim YearValue As String
            Dim ReportDate As Date
            Dim ReversingGAAP As Boolean
            Dim sprReport As New SuSpread

            Dim dvParms As DataView
            Dim dsT100Data As DataSet
            Dim dtTemplate As dsAnnualReports.ReportTemplateDataTable
            Dim dvReportTemplate As DataView
            Dim FundBalanceColumn As Integer
            Dim ExpenseColumn As Integer
            Dim ObjectColumn As Integer
            Dim RevenueColumn As Integer
            Dim LastCol As Integer
            Dim FundBalanceRow As String
            Dim C As Integer
            Dim R As Integer
            Dim SourceNumber As String
            Dim RevenueAccounts As String(,)
            Dim i As Integer
            Dim drReportTemplate As dsAnnualReports.ReportTemplateRow
            Dim ObjectValue As String
            Dim ExpenseAccounts As String(,)
            Dim r2 As Integer
            Dim ObjectAccounts As String(,)
            Dim r3 As Integer
            Dim drvReportTemplate As DataRowView
            Dim drReportTemplateR As dsAnnualReports.ReportTemplateRow
            Dim drvRevenue As DataRowView
            Dim drvExpenseObject As DataRowView
            Dim drReportExpenseObject As dsAnnualReports.ReportTemplateRow
            Dim drvExpense As DataRowView
            Dim drReportExpense As dsAnnualReports.ReportTemplateRow

            Try
                ' The report date is read from the first row of the first table in ds; if ds has
                ' no rows, the exception ends in the outer Catch.
                YearValue = EVDERELStrings.StringValue(YearValueDataRow, SU.Fields.YearValue.ToString)
                ReportDate = EVDERELDates.DateValue(ds.Tables(0).Rows(0), SU.Fields.ReportDate.ToString, False, False)
                ReversingGAAP = EVDERELMisc.BooleanValue(ds, SU.Fields.ReversingGAAP.ToString)

                ' The template is opened from a path formed by joining the application folder with
                ' the year value; a nonzero error from the open ends generation before any report
                ' is processed.
                Result = SpreadSheetOpen(sprReport, Path.Combine(Application.StartupPath, YearValue))
                If Result.ErrorNumber <> 0 Then
                    Return Result
                End If
                '// Generate the reports.
                Dim FilterCriteria As String = SU.Fields.SelectReport.ToString & "=True"
                ' ModifiedCurrent keeps only rows changed in memory whose current SelectReport is
                ' True, so a row loaded as True and never edited is not generated.
                dvReport = New DataView(StateReportsNames, FilterCriteria, "", DataViewRowState.ModifiedCurrent)
                If dvReport.Count = 0 Then
                    Result = New UpdateResults(-999, "There are no reports selected.")
                    Return Result
                End If
                For Each drv As DataRowView In dvReport
                    ' Eight parameters, indexes 0 to 7. @Selected is always 0, and the year key
                    ' comes from YearValueDataRow rather than from the report row.
                    Dim parm(7) As SqlParameter
                    parm(0) = New SqlParameter("@StateReportKey", drv(SU.Fields.StateReportKey.ToString))
                    parm(1) = New SqlParameter("@StateReportNameKey", drv(SU.Fields.StateReportNameKey.ToString))
                    parm(2) = New SqlParameter("@StateReportYearKey", YearValueDataRow(SU.Fields.StateReportYearKey.ToString))
                    parm(3) = New SqlParameter("@Reference", drv(SU.Fields.Reference.ToString))
                    parm(4) = New SqlParameter("@Balance", drv(SU.Fields.Balance.ToString))
                    parm(5) = New SqlParameter("@Revenue", drv(SU.Fields.Revenue.ToString))
                    parm(6) = New SqlParameter("@Expense", drv(SU.Fields.Expense.ToString))
                    parm(7) = New SqlParameter("@Selected", CObj(0))
                    ' Tables(0) of this result becomes the account list whose ReportRow column the
                    ' three passes below fill in.
                    dsT100Data = GetDataSet(SU.Procedures.Process.GLStateReportsIABudgetSummary.ToString, parm, CommandType.StoredProcedure)

                    '// Get the chart of accounts
                    dvParms = New DataView(dsT100Data.Tables(0))

                    '// Create reporting table. No need to track keys.
                    dtTemplate = New dsAnnualReports.ReportTemplateDataTable
                    '// Get Fund Balance Key
                    FundBalanceColumn = 0
                    ' Reset for each report; if no row of the sheet marks the fund balance, an
                    ' empty string goes to @BeginningBalanceRow.
                    FundBalanceRow = ""

                    ' The sheet is chosen by the report row's SheetName, and the same name later
                    ' picks the date layout of the insert.
                    With sprReport.Sheets(EVDERELStrings.StringValue(drv.Row, SU.Fields.SheetName.ToString))
                        '// First get column headers. 
                        For C = 0 To .GetLastNonEmptyColumn(FarPoint.Win.Spread.NonEmptyItemFlag.Data)
                            ' Row 0 holds header names that locate the columns; scanning stops at
                            ' "LASTCOL", so headers to its right are ignored.
                            Select Case .Cells(0, C).Text
                                Case "LASTCOL"
                                    LastCol = C
                                    Exit For
                                Case "Revenue"
                                    RevenueColumn = C
                                Case "Expense"
                                    ExpenseColumn = C
                                Case "Object"
                                    ObjectColumn = C
                                Case "FundBalance"
                                    FundBalanceColumn = C
                            End Select
                        Next C

                        '// Now get the information necessary for the table (reporting view) and for the insert.
                        For R = 1 To .GetLastNonEmptyRow(FarPoint.Win.Spread.NonEmptyItemFlag.Data)
                            ' Column 0 holds the report line number. Rows without it add nothing,
                            ' but they are still checked for "LASTROW" below.
                            SourceNumber = .Cells(R, 0).Text
                            If SourceNumber = "" Then
                                '// Ignore, no source number.
                            ElseIf .Cells(R, RevenueColumn).Text > "" Then
                                '// IMPORTANT: Don't eliminate the extra blank lines from the revenue values
                                '// because the Object values are positions dependent, not accounts dependent.
                                RevenueAccounts = ARGetParts(.Cells(R, RevenueColumn).Text, 4, False)
                                ' Each row i of the parsed array is used as a range, with (i,0) as
                                ' the low bound and (i,1) as the high bound, as the filters later
                                ' show. Rows whose low bound is Nothing are skipped.
                                For i = 0 To RevenueAccounts.GetUpperBound(0)
                                    If RevenueAccounts(i, 0) IsNot Nothing Then
                                        drReportTemplate = dtTemplate.NewRow
                                        drReportTemplate.ReportRow = SourceNumber
                                        drReportTemplate.Revenue1 = RevenueAccounts(i, 0)
                                        drReportTemplate.Revenue2 = RevenueAccounts(i, 1)
                                        dtTemplate.Rows.Add(drReportTemplate)
                                    End If
                                Next

                            ' Revenue text wins: a row with both Revenue and Expense text
                            ' contributes only revenue ranges.
                            ElseIf .Cells(R, ExpenseColumn).Text > "" Then
                                '// IMPORTANT: Don't eliminate the extra blank lines from the Expense values
                                '// because the Object values from this report takes precedences, meaning that
                                '// if this report is paired with the first report, the blanks explained before
                                '// are considered.
                                ObjectValue = .Cells(R, ObjectColumn).Text
                                ' Expense ranges are parsed with 4 and object ranges with 3; each
                                ' expense range yields at least one template row.
                                ExpenseAccounts = ARGetParts(.Cells(R, ExpenseColumn).Text, 4, False)
                                For r2 = 0 To ExpenseAccounts.GetUpperBound(0)
                                    If ExpenseAccounts(r2, 0) IsNot Nothing Then
                                        drReportTemplate = dtTemplate.NewRow
                                        drReportTemplate.ReportRow = SourceNumber
                                        drReportTemplate.Expense1 = ExpenseAccounts(r2, 0)
                                        drReportTemplate.Expense2 = ExpenseAccounts(r2, 1)
                                        '// Still unbound data row.
                                        dtTemplate.Rows.Add(drReportTemplate)
                                        '// Now add the objects.
                                        If ObjectValue > "" Then
                                            ' The object list is parsed again for every expense
                                            ' range, so each expense range is paired with every
                                            ' object range. For example, 2 expense ranges and 3
                                            ' object ranges give 6 rows.
                                            ObjectAccounts = ARGetParts(ObjectValue, 3, False)
                                            For r3 = 0 To ObjectAccounts.GetUpperBound(0)
                                                If ObjectAccounts(r3, 0) IsNot Nothing Then
                                                    ' The first object fills the row already added for
                                                    ' this expense range, and each later object adds a
                                                    ' copy of that expense range. An expense with no
                                                    ' object text keeps Object1 null and is handled by
                                                    ' the third pass.
                                                    If r3 > 0 Then
                                                        '// Add a row per object
                                                        drReportTemplate = dtTemplate.NewRow
                                                        drReportTemplate.ReportRow = SourceNumber
                                                        drReportTemplate.Expense1 = ExpenseAccounts(r2, 0)
                                                        drReportTemplate.Expense2 = ExpenseAccounts(r2, 1)
                                                        dtTemplate.Rows.Add(drReportTemplate)
                                                    End If
                                                    ' Setting fields after Rows.Add still reaches the
                                                    ' table, because drReportTemplate refers to the same
                                                    ' row object that was added.
                                                    drReportTemplate.Object1 = ObjectAccounts(r3, 0)
                                                    drReportTemplate.Object2 = ObjectAccounts(r3, 1)
                                                End If
                                            Next
                                        End If
                                    End If
                                Next

                            ' Only reached when neither Revenue nor Expense has text. If several
                            ' rows are marked "FundBalance", the last one wins.
                            ElseIf .Cells(R, FundBalanceColumn).Text = "FundBalance" Then
                                FundBalanceRow = .Cells(R, 0).Text
                            End If
                            ' Checked after the row is processed, so the "LASTROW" row's own
                            ' ranges are still included; LastCol comes from the header scan.
                            If .Cells(R, LastCol).Text = "LASTROW" Then
                                Exit For
                            End If
                        Next R
                    End With


                    dtTemplate.AcceptChanges()
                    ' Template rows are visited in Pass then Revenue1 order, and that order
                    ' decides which template line claims an account first when ranges overlap.
                    dvReportTemplate = New DataView(dtTemplate, "Revenue1 is not null", "Pass, Revenue1", DataViewRowState.CurrentRows)

                    '// Starting with the template, find those lines from the DB within the template range. For example if T100 contains
                    '// a revenue line for budget, fund code 01, and one line for fund 02 and the same function in fund 01, both will be
                    '// presented on line 045.
                    For Each drvReportTemplate In dvReportTemplate
                        drReportTemplateR = drvReportTemplate.Row
                        With dvParms
                            ' "ReportRow is null" lets each account row be claimed by only the
                            ' first matching range. The bounds are compared as strings, so a range
                            ' "100" to "199" is judged in text order.
                            .RowFilter = "SourceNumber >='" & drReportTemplateR.Revenue1 & "' And SourceNumber <='" & drReportTemplateR.Revenue2 & "' and ReportRow is null"
                            For Each drvRevenue In dvParms
                                drvRevenue(SU.Fields.ReportRow.ToString) = drReportTemplateR.ReportRow.ToString
                            Next
                        End With
                    Next
                    '// Second pass: Find the Expense where the line contains an object code.
                    dvReportTemplate.RowFilter = "Expense1 is not null and Object1 is not null"
                    dvReportTemplate.Sort = "Pass, Expense1, Object1"

                    ' Expense ranges that name an object go before the function-only pass, so
                    ' specific function-and-object ranges claim accounts first. The broader ranges
                    ' then take only what is left.
                    For Each drvExpenseObject In dvReportTemplate
                        drReportExpenseObject = drvExpenseObject.Row
                        With dvParms
                            ' An account matches only when both its function and its object number
                            ' fall inside the line's ranges.
                            .RowFilter = "FunctionNumber >='" & drReportExpenseObject.Expense1 & "' And FunctionNumber <='" & _
                                drReportExpenseObject.Expense2 & "' And ObjectNumber >='" & drReportExpenseObject.Object1 & "' And ObjectNumber <='" & _
                                drReportExpenseObject.Object2 & "' and ReportRow is null"
                            For Each drvRevenue In dvParms
                                drvRevenue(SU.Fields.ReportRow.ToString) = drReportExpenseObject.ReportRow.ToString
                            Next
                        End With
                    Next
                    '// Third pass: Find the Expense lines that do not contain object code.
                    dvReportTemplate.RowFilter = "Expense1 is not null and Object1 is null"
                    dvReportTemplate.Sort = "Pass, Expense1"

                    For Each drvExpense In dvReportTemplate
                        drReportExpense = drvExpense.Row
                        With dvParms
                            ' The third pass matches on function number alone, for accounts that
                            ' the earlier passes left unassigned.
                            .RowFilter = "FunctionNumber >='" & drReportExpense.Expense1 & "' And FunctionNumber <='" & drReportExpense.Expense2 & "' and ReportRow is null"
                            For Each drvRevenue In dvParms
                                drvRevenue(SU.Fields.ReportRow.ToString) = drReportExpense.ReportRow.ToString
                            Next
                        End With
                    Next

                    '// At this point the data is ready to insert except that the dataview does not have to be saved.

                    '// Get or create the state report work keys and save the chart of accounts to table (Temporary table)
                    GLStateReportsChartOfAccountsSave(dsT100Data)

                    ' Ten parameters, indexes 0 to 9. The three date parameters and the beginning
                    ' balance column start as DBNull and are set by the sheet check below.
                    Dim parm2(9) As SqlParameter
                    parm2(0) = New SqlParameter("@Budget", DBNull.Value)
                    parm2(1) = New SqlParameter("@ReEstimated", DBNull.Value)
                    parm2(2) = New SqlParameter("@Actual", DBNull.Value)
                    parm2(3) = New SqlParameter("@StateReportKey", drv(SU.Fields.StateReportKey.ToString))
                    parm2(4) = New SqlParameter("@StateReportNameKey", drv(SU.Fields.StateReportNameKey.ToString))
                    parm2(5) = New SqlParameter("@StateReportYearKey", YearValueDataRow(SU.Fields.StateReportYearKey.ToString))
                    parm2(6) = New SqlParameter("@BeginningBalanceRow", FundBalanceRow)
                    parm2(7) = New SqlParameter("@BeginningBalanceColumn", DBNull.Value)
                    parm2(8) = New SqlParameter("@ReversingGAAP", ReversingGAAP)
                    parm2(9) = New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)

                    Dim selSheetName As String = EVDERELStrings.StringValue(drv.Row, SU.Fields.SheetName.ToString)

                    ' For "BSR", Budget is the report date, ReEstimated is one year earlier and
                    ' Actual two years earlier, and the beginning balance goes to ReEstimated. For
                    ' any other sheet, Budget and Actual both use the report date, ReEstimated
                    ' stays DBNull, and the balance goes to Actual.
                    If selSheetName = "BSR" Then
                        parm2(0).Value = ReportDate
                        parm2(1).Value = ReportDate.AddYears(-1)
                        parm2(2).Value = ReportDate.AddYears(-2)
                        parm2(7).Value = "ReEstimated"
                    Else
                        parm2(0).Value = ReportDate
                        parm2(2).Value = ReportDate
                        parm2(7).Value = "Actual"
                    End If

                    ' The insert's UpdateResults is kept. A failed insert ends generation with
                    ' that result.
                    Result = ExecuteStoredProcedure(SU.Procedures.Insert.GLStateReportsIABudgetSummary.ToString, parm2)
                    ' A failing insert stops the loop, so the reports after it are not generated,
                    ' and that failure is returned.
                    If Result.ErrorNumber <> 0 Then
                        Return Result
                    End If
                Next
                If trn IsNot Nothing Then
                    trn.Commit()
                End If
            Catch ex As Exception
                ' Any exception during generation becomes the returned result instead of
                ' propagating to the caller.
                Result = SystemExceptionMessage(ex)
                If trn IsNot Nothing Then
                    trn.Rollback()
                End If
            End Try
        Finally
            If cnn IsNot Nothing AndAlso cnn.State <> ConnectionState.Closed Then
                cnn.Close()
            End If
            ' Runs on every exit path, including the early Returns inside the loop.
            cnn.Dispose()
        End Try
        Return Result
    End Function
End Class
