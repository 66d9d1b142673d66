' Fills a Kansas state report workbook from general ledger data, and opens a report sheet for
' editing. KS_BSRGenerate opens the spreadsheet template and reads each report's named sheet from
' top to bottom. It uses KS_AccountNumber to pull account numbers from the row labels, and
' KS_RevenueInsert or KS_ExpenseInsert to record one account range per sheet row in a
' ReportTemplate table. Those ranges are matched against accounts from a stored procedure and the
' row assignments are saved; KS_SpreadAmount then writes the fetched amounts into the sheet, and
' the workbook is saved once at the end. MO_AREdit opens a workbook, hides or indexes columns by
' their header text, and passes the column map to SpreadSheetFormat.
Option Compare Text

Imports NortaNix
Imports NortaNix.SU
Imports JalnoRen.SasControls

Partial Public Class GeneralLedger
    Inherits SasBusiness

#Region "State Specific Code"
#Region "State Annual & Audit Reports Code: Kansas"
    ''' <summary>
    ''' Returns the result of opening the template when every report runs, or the converted
    ''' exception message; the -999 starting result is always replaced by the open attempt.
    ''' </summary>
    Public Function KS_BSRGenerate(ByVal ds As DataSet, _
                                   ByVal YearValueDataRow As DataRow, _
                                   ByVal dvReports As DataView, _
                                   ByVal ReportFileName As String) As UpdateResults
        Dim Results As UpdateResults = New UpdateResults(-999, "Nothing to generate.")
        ' Fund50, ReferenceYears and GenerateReserves are set by open amount cells in columns 3, 2
        ' and 4. They are never cleared inside the loop, so once any sheet sets one, it stays on
        ' for every later report row.
        Dim Fund50 As Boolean
        Dim ReferenceYears As Boolean
        ' Revenue, Expense and Expenditures track which section of the sheet the row scan is in,
        ' and they are reset for each report.
        Dim Revenue As Boolean
        Dim Expense As Boolean
        Dim Expenditures As Boolean
        Dim GenerateReserves As Boolean
        Try
            'Objects
            Dim sprReport As New SasControls.SuSpread
            Dim TemplateFileName As String = EVDEREL.EVDERELStrings.StringValue(YearValueDataRow, Fields.ReportFileName.ToString)
            ' The .xls form of the stored template name is tried first; the name as stored is the
            ' fallback when that open fails.
            Dim sheetName As String = System.IO.Path.ChangeExtension(TemplateFileName, "xls")
            ' The fiscal year end comes from the first row of the first table; the two earlier
            ' years used for the amount query are derived from it.
            Dim rptDate As Date = EVDEREL.EVDERELDates.DateValue(ds.Tables(0).Rows(0), Fields.FiscalYearEndDate.ToString, False, False)
            Dim StateReportYearKey As Integer = EVDEREL.EVDERELNumbers.IntegerValue(YearValueDataRow, Fields.StateReportYearKey.ToString)
            Results = SpreadSheetOpen(sprReport, System.IO.Path.Combine(Application.StartupPath, sheetName))
            If Results.ErrorNumber <> 0 Then
                Results = SpreadSheetOpen(sprReport, System.IO.Path.Combine(Application.StartupPath, TemplateFileName))
            End If
            If Results.ErrorNumber <> 0 Then
                Return Results
            End If
            For Each rptDataRow As DataRowView In dvReports
                Revenue = False
                Expenditures = False
                Expense = False
                Dim reportData As New dsAnnualReports.ReportTemplateDataTable
                Dim SheetName1 As String = rptDataRow.Item(Fields.SheetName.ToString).ToString
                Dim Reference As String = rptDataRow.Item(Fields.Reference.ToString).ToString
                ' Dim SqlParam(8) gives nine slots, 0 to 8, one for each parameter below.
                Dim SqlParam(8) As SqlClient.SqlParameter
                SqlParam(0) = New SqlClient.SqlParameter("@StateReportKey", rptDataRow.Item(Fields.StateReportKey.ToString))
                SqlParam(1) = New SqlClient.SqlParameter("@StateReportNameKey", rptDataRow.Item(Fields.StateReportNameKey.ToString))
                SqlParam(2) = New SqlClient.SqlParameter("@StateReportYearKey", StateReportYearKey)
                SqlParam(3) = New SqlClient.SqlParameter("@Reference", Reference)
                SqlParam(4) = New SqlClient.SqlParameter("@Balance", rptDataRow.Item(Fields.PositiveBalance.ToString))
                SqlParam(5) = New SqlClient.SqlParameter("@Revenue", rptDataRow.Item(Fields.Revenue.ToString))
                SqlParam(6) = New SqlClient.SqlParameter("@Expense", rptDataRow.Item(Fields.Expense.ToString))
                SqlParam(7) = New SqlClient.SqlParameter("@AccountTypeID", DBNull.Value)
                SqlParam(8) = New SqlClient.SqlParameter("@Selected", 0)
                ' dvValidate is a view over ds1's first table, so ReportRow values written through
                ' it change ds1, which is then saved.
                Dim ds1 As DataSet = GetDataSet(Procedures.Process.GLStateReportsAccountsProcess.ToString, SqlParam, CommandType.StoredProcedure)
                Dim dvValidate As New DataView(ds1.Tables(0))
                If dvValidate.Count = 0 Then Continue For 'No GL Data, most time indicates Encumbrance report w/zero balance
                ' Starting in Expense mode lets a sheet with no revenue section still recognise
                ' its EXPENDITURES heading.
                If Not EVDEREL.EVDERELMisc.BooleanValue(rptDataRow.Row, Fields.Revenue.ToString) Then 'If Revenue is true don't show Expense.
                    Expense = True
                End If
                With sprReport.Sheets.Item(SheetName1)
                    .Protect = True
                    Dim Exp1 As String = ""
                    Dim ExpObj1 As String = ""
                    Dim Exp3 As String = ""
                    Dim Exp2 As String = ""
                    ' The scan covers rows 1 to the last row with data; row 0 is never read.
                    Dim LastRow As Integer = .GetLastNonEmptyRow(FarPoint.Win.Spread.NonEmptyItemFlag.Data)
                    For RowIndex As Integer = 1 To LastRow
                        Dim RowName As String = .Cells(RowIndex, 0).Text.Trim
                        Dim RowKey As String = RowIndex.ToString
                        Dim UseRow As Boolean = False
                        ' A positive number in column 1 marks a row that can take amounts, and
                        ' columns 2 to 4 count only when unlocked and formula-free.
                        Dim Pretrussrow As Integer = EVDEREL.EVDERELNumbers.IntegerValue(.Cells(RowIndex, 1).Value)
                        If Pretrussrow > 0 Then
                            If Not .Cells(RowIndex, 2).Locked AndAlso .Cells(RowIndex, 2).Formula = "" Then
                                ReferenceYears = True
                                UseRow = True
                            End If
                            If Not .Cells(RowIndex, 3).Locked AndAlso .Cells(RowIndex, 3).Formula = "" Then
                                Fund50 = True
                                UseRow = True
                            End If
                            If Not .Cells(RowIndex, 4).Locked AndAlso .Cells(RowIndex, 4).Formula = "" Then
                                GenerateReserves = True
                                UseRow = True
                            End If
                        End If
                        ' Input rows labelled UNENCUMBERED CASH outside the revenue section get no
                        ' account range.
                        If UseRow AndAlso Not Revenue AndAlso RowName.StartsWith("UNENCUMBERED CASH") Then Continue For
                        ' Headings switch sections in this order: REVENUE: turns revenue on,
                        ' RESOURCES AVAILABLE moves to expense, and a label containing
                        ' EXPENDITURES starts the expenditure lines.
                        If RowName.Trim.StartsWith("REVENUE:") Then
                            Revenue = True
                        ElseIf Revenue AndAlso RowName.Trim.StartsWith("RESOURCES AVAILABLE") Then
                            Revenue = False
                            Expense = True
                        ElseIf Expense AndAlso RowName.ToUpper.Contains("EXPENDITURES") Then
                            Expenditures = True
                        ElseIf Revenue Then
                            ' For example, a label "1100 Taxes" gives "1100", while "Total $"
                            ' gives "".
                            Dim Rev1 As String = KS_AccountNumber(RowName)
                            If UseRow Then
                                ' A label ending in "$" whose columns 2 and 3 are both open takes
                                ' the pending heading number kept in Exp1.
                                If RowName.EndsWith("$") Then
                                    If Not .Cells(RowIndex, 2).Locked AndAlso .Cells(RowIndex, 2).Formula = "" AndAlso _
                                       Not .Cells(RowIndex, 3).Locked AndAlso .Cells(RowIndex, 3).Formula = "" Then
                                        KS_RevenueInsert(reportData, Exp1, RowKey)
                                        Exp1 = ""
                                    End If
                                ElseIf Rev1.Length = 4 Then
                                    KS_RevenueInsert(reportData, Rev1, RowKey)
                                    Exp1 = ""
                                ElseIf Exp1.Length = 4 Then
                                    KS_RevenueInsert(reportData, Exp1, RowKey)
                                    Exp1 = ""
                                End If
                            ElseIf Rev1.Length = 4 Then
                                ' A 4-digit label on a row without input cells is kept as a
                                ' pending heading for the next input row.
                                Exp1 = Rev1
                            End If
                        ElseIf Expenditures Then
                            Dim Exp4 As String = KS_AccountNumber(RowName)
                            ' For "1000, 2000 Instruction", Exp4 is "1000," and
                            ' RowName.Substring(6, 4) is "2000", so ExpObj1 becomes "1000" and
                            ' Exp3 becomes "2000".
                            If Exp4.Length = 5 AndAlso Exp4.EndsWith(",") AndAlso _
                                EVDEREL.EVDERELNumbers.IsNumeric(Exp4.Substring(0, 4)) AndAlso _
                                RowName.Length >= 10 AndAlso EVDEREL.EVDERELNumbers.IsNumeric(RowName.Substring(6, 4)) Then
                                ExpObj1 = Exp4.Substring(0, 4)
                                Exp3 = RowName.Substring(6, 4)
                            End If
                            If UseRow Then
                                ' A 4-digit function on an input row is used on its own with
                                ' object "000". Otherwise the pending function and second function
                                ' are combined with this row's 3-digit object, the pending object,
                                ' or "000", or with function "0000" when no function is pending.
                                If Exp4.Length = 4 Then
                                    KS_ExpenseInsert(reportData, Exp4, "", "000", RowKey)
                                    ExpObj1 = ""
                                    Exp3 = ""
                                    Exp2 = ""
                                ElseIf Exp4.Length = 5 And ExpObj1.Length = 4 And Exp3.Length = 4 Then
                                    KS_ExpenseInsert(reportData, ExpObj1, Exp3, "000", RowKey)
                                    Exp2 = ""
                                ElseIf ExpObj1.Length = 4 And Exp4.Length = 3 Then
                                    KS_ExpenseInsert(reportData, ExpObj1, Exp3, Exp4, RowKey)
                                    Exp2 = ""
                                ElseIf ExpObj1.Length = 4 And Exp2.Length = 3 Then
                                    KS_ExpenseInsert(reportData, ExpObj1, Exp3, Exp2, RowKey)
                                    Exp2 = ""
                                ElseIf ExpObj1.Length = 0 And Exp4.Length = 3 Then
                                    KS_ExpenseInsert(reportData, "0000", Exp3, Exp4, RowKey)
                                    Exp2 = ""
                                End If
                            ElseIf Exp4.Length = 4 Then
                                ExpObj1 = Exp4
                                Exp3 = ""
                            ElseIf Exp4.Length = 3 Then
                                Exp2 = Exp4
                            End If
                        End If
                    Next
                End With
                reportData.AcceptChanges()
                ' Sorting by Pass and then range start lets earlier rows claim accounts first.
                ' Because only GL rows whose ReportRow is still Null match, each account gets the
                ' first range that covers it.
                Dim dv As New DataView(reportData, "Revenue1 is not null", "Pass, Revenue1", DataViewRowState.CurrentRows)
                For Each rowView As DataRowView In dv
                    Dim row As dsAnnualReports.ReportTemplateRow = CType(rowView.Row, dsAnnualReports.ReportTemplateRow)
                    ' The bounds are compared as quoted strings, so the range test is textual, and
                    ' only AccountTypeID 8 rows are considered.
                    dvValidate.RowFilter = "RevenueNumber >='" & row.Revenue1 & _
                                           "' And RevenueNumber <='" & row.Revenue2 & _
                                           "' And ReportRow is Null And AccountTypeID ='8'"
                    For Each GLrow As DataRowView In dvValidate
                        GLrow.Item(Fields.ReportRow.ToString) = row.ReportRow.ToString
                    Next
                Next
                ' The same view is reused for expense rows; an account must fall inside both the
                ' function range and the object range, and only AccountTypeID 9 rows are
                ' considered.
                dv.RowFilter = "Expense1 is not null and Object1 is not null "
                dv.Sort = "Pass, Expense1, Object1"
                For Each rowView As DataRowView In dv
                    Dim row As dsAnnualReports.ReportTemplateRow = CType(rowView.Row, dsAnnualReports.ReportTemplateRow)
                    dvValidate.RowFilter = "FunctionNumber >='" & row.Expense1 & _
                                           "' And FunctionNumber <='" & row.Expense2 & _
                                           "' And ObjectNumber >='" & row.Object1 & _
                                           "' And ObjectNumber <='" & row.Object2 & _
                                           "' And ReportRow is Null And AccountTypeID ='9'"
                    For Each GLrow As DataRowView In dvValidate
                        GLrow.Item(Fields.ReportRow.ToString) = row.ReportRow.ToString
                    Next
                Next
                'Save Account Numbers
                GLStateReportsChartOfAccountsSave(ds1)
                'Spread Amounts
                Dim ParamObjects(4) As SqlClient.SqlParameter
                ' Each date stays DBNull unless its flag is set. For example, if only
                ' ReferenceYears is set, just @Prev2Date is sent, as two years before rptDate.
                ParamObjects(0) = New SqlClient.SqlParameter("@FiscalYearEndDate", DBNull.Value)
                ParamObjects(1) = New SqlClient.SqlParameter("@Prev1Date", DBNull.Value)
                ParamObjects(2) = New SqlClient.SqlParameter("@Prev2Date", DBNull.Value)
                ParamObjects(3) = New SqlClient.SqlParameter("@StateReportNameKey", rptDataRow.Item(Fields.StateReportNameKey.ToString))
                ParamObjects(4) = New SqlClient.SqlParameter("@StateReportYearKey", YearValueDataRow.Item(Fields.StateReportYearKey.ToString))
                If GenerateReserves Then ParamObjects(0).Value = rptDate
                If Fund50 Then ParamObjects(1).Value = rptDate.AddYears(-1)
                If ReferenceYears Then ParamObjects(2).Value = rptDate.AddYears(-2)
                Dim ds2 As DataSet = GetDataSet(Procedures.[Select].GLStateReportsAmountsSelect.ToString, ParamObjects)
                ' Column 2 gets Actual1, column 3 gets Actual2, and column 4 gets Budget, each
                ' only when its flag is on.
                For Each Row As DataRow In ds2.Tables(0).Rows
                    Dim ReportRow As Integer = EVDEREL.EVDERELNumbers.IntegerValue(Row, Fields.ReportRow.ToString)
                    If ReferenceYears Then
                        KS_SpreadAmount(sprReport.Sheets.Item(SheetName1), ReportRow, 2, EVDEREL.EVDERELNumbers.DecimalValue(Row, "Actual1"))
                    End If
                    If Fund50 Then
                        KS_SpreadAmount(sprReport.Sheets.Item(SheetName1), ReportRow, 3, EVDEREL.EVDERELNumbers.DecimalValue(Row, "Actual2"))
                    End If
                    If GenerateReserves Then
                        KS_SpreadAmount(sprReport.Sheets.Item(SheetName1), ReportRow, 4, EVDEREL.EVDERELNumbers.DecimalValue(Row, "Budget"))
                    End If
                Next
            Next
            ' The workbook is saved once after all reports, so an empty dvReports writes the
            ' opened template unchanged.
            sprReport.SaveExcel(ReportFileName)
        Catch ex As Exception
            ' An exception skips the save; it is logged, and its message becomes the result.
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
            Results = SystemExceptionMessage(ex)
        End Try
        Return Results
    End Function
    ''' <summary>
    ''' Only non-zero values reach unlocked, formula-free cells, so zeros and protected cells keep
    ''' the template's content. Errors are logged and not rethrown, so generation goes on.
    ''' </summary>
    Private Sub KS_SpreadAmount(ByVal SheetView As FarPoint.Win.Spread.SheetView, _
                                ByVal intRow As Integer, _
                                ByVal intCol As Integer, _
                                ByVal ReportValue As Decimal)
        Try
            If ReportValue <> 0 Then
                With SheetView
                    If Not .Cells(intRow, intCol).Locked Then
                        If .Cells(intRow, intCol).Formula = "" Then
                            .Cells(intRow, intCol).Value = ReportValue
                        End If
                    End If
                End With
            End If
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Adds one ReportTemplate row holding a function range and an object range for a sheet row.
    ''' </summary>
    Private Sub KS_ExpenseInsert(ByRef dtValidate As dsAnnualReports.ReportTemplateDataTable, _
                                 ByVal strExpense As String, _
                                 ByVal SecondFunction As String, _
                                 ByVal ObjectNumber As String, _
                                 ByVal strReportRow As String)
        Try
            ' A second function is added first as its own row with the same object and sheet row,
            ' so a two-function label yields two template rows.
            If SecondFunction <> "" Then
                KS_ExpenseInsert(dtValidate, SecondFunction, "", ObjectNumber, strReportRow)
            End If
            Dim Pass1 As Integer
            Dim Pass2 As Integer
            ' Expense2 is whatever ARGet9s returns for strExpense, and Pass1 is the value left
            ' after that call.
            Dim Exp2 As String = ARGet9s(strExpense, Pass1)
            Dim Obj2 As String
            ' An object ending in "90" covers its whole hundred. For example, "190" becomes the
            ' range "100" to "199" with Pass2 set to 2.
            If ObjectNumber.EndsWith("90") Then
                ObjectNumber = ObjectNumber.Substring(0, 1) & "00"
                Obj2 = ObjectNumber.Substring(0, 1) & "99"
                Pass2 = 2
            Else
                Obj2 = ARGet9s(ObjectNumber, Pass2)
            End If
            Dim Row As dsAnnualReports.ReportTemplateRow = CType(dtValidate.NewRow, dsAnnualReports.ReportTemplateRow)
            Row.ReportRow = strReportRow
            Row.Expense1 = strExpense
            Row.Expense2 = Exp2
            Row.Object1 = ObjectNumber
            Row.Object2 = Obj2
            ' The two pass values are combined into one sort key. For example, Pass1 of 1 and
            ' Pass2 of 2 give a Pass of 5.
            Row.Pass = Pass1 * 3 + Pass2
            dtValidate.Rows.Add(Row)
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Adds one ReportTemplate row with a revenue range and its pass value; the range end and the
    ''' pass come from ARGet9s.
    ''' </summary>
    Private Sub KS_RevenueInsert(ByRef dtValidate As dsAnnualReports.ReportTemplateDataTable, _
                                 ByVal Revenue As String, _
                                 ByVal strReportRow As String)
        Try
            Dim Pass As Integer
            Dim Revenue2 As String = ARGet9s(Revenue, Pass)
            Dim row As dsAnnualReports.ReportTemplateRow = CType(dtValidate.NewRow, dsAnnualReports.ReportTemplateRow)
            row.ReportRow = strReportRow
            row.Revenue1 = Revenue
            row.Revenue2 = Revenue2
            row.Pass = Pass
            dtValidate.Rows.Add(row)
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Returns the leading token of a row label when it looks like an account number, otherwise "".
    ''' </summary>
    Private Function KS_AccountNumber(ByVal TextString As String) As String
        Try
            If TextString = "" Then Return ""
            Dim Parts() As String = TextString.Split(New String() {" "}, _
                                 StringSplitOptions.RemoveEmptyEntries)
            If Parts.GetUpperBound(0) > 0 Then
                ' A "$" as the second word marks a total line, which has no account number.
                If Parts(1) = "$" Then Return ""
            End If
            ' A 3- or 4-character numeric first word is returned as is, so "100 Salaries" gives
            ' "100".
            If Parts(0).Length = 3 Or Parts(0).Length = 4 Then
                If Not EVDEREL.EVDERELNumbers.IsNumeric(Parts(0)) Then
                Else
                    Return Parts(0)
                End If
            ElseIf Parts(0).Length = 5 AndAlso EVDEREL.EVDERELNumbers.IsNumeric(Parts(0).Substring(0, 4)) Then
                Return Parts(0)
            End If
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
        ' Any other label, and any exception, yields "".
        Return ""
    End Function
    ''' <summary>
    ''' Opens FileName, activates the named sheet and builds a header-to-column map before
    ''' formatting; Pages is passed by reference to SpreadSheetFormat.
    ''' </summary>
    Public Function MO_AREdit(ByRef sprReport As SasControls.SuSpread, _
                            ByVal FileName As String, _
                            ByVal Sheet As String, _
                            ByVal Budget As Boolean, _
                            ByVal StateReportNameKey As Integer, _
                            ByVal StateReportYearKey As Integer, _
                            ByRef Pages() As Integer) As UpdateResults
        Dim Results As New UpdateResults(-999, "Unable to edit report.")
        Try
            Results = SpreadSheetOpen(sprReport, System.IO.Path.Combine(Application.StartupPath, FileName))
            If Results.ErrorNumber <> 0 Then Return Results
            'Get the records
            sprReport.ActiveSheet = sprReport.Sheets.Item(Sheet)
            ' ColumnLookup maps row 0 header text to column index; ColumnFields is passed empty.
            Dim ColumnLookup As New Dictionary(Of String, Integer)
            Dim ColumnFields As New Dictionary(Of String, Integer)
            With sprReport.ActiveSheet
                Dim c As Integer
                ' The header scan starts at column 1 and stops at the last data column or at a
                ' LASTCOL header, whichever comes first.
                For c = 1 To .GetLastNonEmptyColumn(FarPoint.Win.Spread.NonEmptyItemFlag.Data)
                    Select Case .Cells(0, c).Text.ToUpper
                        Case "LASTCOL"
                            Exit For
                        ' Under Option Compare Text, headers such as "HIDE" or "HIDE-A" fall in
                        ' this range and their columns are hidden.
                        Case "HIDE" To "HIDE-ZZ "
                            .SetColumnVisible(c, False)
                        Case ""
                        Case Else
                            ' A repeated header makes Dictionary.Add throw, which ends up as the
                            ' exception message result.
                            ColumnLookup.Add(.Cells(0, c).Text, c)
                    End Select
                Next
            End With
            ' The result of SpreadSheetFormat becomes the method's result.
            Results = SpreadSheetFormat(sprReport, _
                                         StateReportNameKey, _
                                         StateReportYearKey, _
                                         0, _
                                         ColumnLookup, _
                                         ColumnFields, _
                                         Budget, _
                                         Pages)
        Catch ex As Exception
            ' Here the exception is only converted to a result; nothing is logged.
            Results = SystemExceptionMessage(ex)
        End Try
        Return Results
    End Function
#End Region
#End Region


End Class
