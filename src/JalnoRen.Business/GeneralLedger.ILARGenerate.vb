' Fills a state annual-report workbook from general-ledger data and saves it as an Excel file. For
' each selected report, it calls a stored procedure for the ledger rows, then scans the matching
' sheet for fund headers in parentheses and for account codes in column 1. It turns each writable
' cell into a template row that holds fund, account, revenue, expense or object ranges. Ledger
' rows are tagged with the row and column of the first matching template row, and the tags are
' saved. A template query then returns totals per cell, which are written back into the sheet.
' Option Compare Text makes the string comparisons and Select Case on report names below
' case-insensitive.
Option Compare Text
Imports System.Data.SqlClient
Imports Infragistics.Win.UltraWinGrid
Imports FarPoint.Win.Spread
Imports JalnoRen.Data
Imports JalnoRen.SasControls
Imports JalnoRen.SasControls.Business
Imports NortaNix
Imports FarPoint.Win.Spread.CellType
Imports System.IO
Imports EVDEREL

Partial Public Class GeneralLedger
    Inherits SasBusiness
#Region "Public Methods"
    ''' <summary>
    ''' ds must hold at least one row in its first table, for the fiscal year end. YearValueDataRow
    ''' supplies the workbook file name and the year. Each row of dvReports is one report with its
    ''' name, sheet and Balance/Revenue/Expense flags. Budget is passed unchanged to the template
    ''' query.
    ''' </summary>
    Public Function IL_ArGenerate(ByVal ds As DataSet, ByVal YearValueDataRow As DataRow, ByVal dvReports As DataView, ByVal ExportFileName As String, ByVal Budget As Boolean) As NortaNix.UpdateResults
        Dim ur As New NortaNix.UpdateResults(-999, "Nothing to generate.")
        Try
            ' An empty selection returns before any workbook is opened.
            If dvReports.Count = 0 Then
                Return New NortaNix.UpdateResults(-999, "There are no reports selected.")
            End If
            Dim ss As New SuSpread
            Dim Year As Integer
            Dim ReportFileName As String = EVDERELStrings.StringValue(YearValueDataRow, SU.Fields.ReportFileName.ToString)
            Dim FiscalYearEnd As Date = EVDERELDates.DateValue(ds.Tables(0).Rows(0), SU.Fields.FiscalYearEndDate.ToString, False, False)
            Dim StartMonth As String = EVDERELStrings.StringValue(ds, SU.Fields.StartMonth.ToString)

            Year = EVDERELNumbers.IntegerValue(YearValueDataRow, SU.Fields.Year.ToString)
            ' The workbook is resolved relative to the application's startup folder. Every report
            ' in the loop writes into this one workbook, which is saved once at the end.
            ur = SpreadSheetOpen(ss, System.IO.Path.Combine(System.Windows.Forms.Application.StartupPath, ReportFileName))
            If ur.ErrorNumber <> 0 Then
                Return (ur)
            End If

            Dim ReportName As String
            Dim SheetName As String
            Dim Balance As Boolean
            Dim Expense As Boolean
            Dim Revenue As Boolean
            Dim FundLocation As Integer
            Dim dsReport As DataSet
            ' Each selected report is processed on its own, but an exception in any one of them
            ' jumps to the Catch and leaves the export unsaved.
            For Each drv As DataRowView In dvReports
                ReportName = drv(SU.Fields.ReportName.ToString).ToString
                SheetName = drv(SU.Fields.SheetName.ToString).ToString
                Balance = EVDERELMisc.BooleanValue(drv.Row, SU.Fields.Balance.ToString)
                Expense = EVDERELMisc.BooleanValue(drv.Row, SU.Fields.Expense.ToString)
                Revenue = EVDERELMisc.BooleanValue(drv.Row, SU.Fields.Revenue.ToString)
                Dim param() As SqlParameter = { _
                        New SqlParameter("@StateReportKey", drv(SU.Fields.StateReportKey.ToString)), _
                        New SqlParameter("@StateReportNameKey", drv(SU.Fields.StateReportNameKey.ToString)), _
                        New SqlParameter("@StateReportYearKey", Year), _
                        New SqlParameter("@Reference", drv(SU.Fields.ReportName.ToString)), _
                        New SqlParameter("@Balance", Balance), _
                        New SqlParameter("@Revenue", Revenue), _
                        New SqlParameter("@Expense", Expense), _
                        New SqlParameter("@AccountTypeID", System.DBNull.Value), _
                        New SqlParameter("@Selected", False), _
                        New SqlParameter("@COOP", False) _
                    }
                ' param(7) is @AccountTypeID. It is sent as "7" only for a report flagged both
                ' Revenue and Expense but not Balance; otherwise it stays DBNull.
                If Revenue And Expense And Not Balance Then
                    param(7).Value = "7"
                End If
                dsReport = GetDataSet(SU.Procedures.Process.GLStateReportsGenerate.ToString, param, CommandType.StoredProcedure)
                Dim dvReportGL As New DataView(dsReport.Tables(0))
                ' dt collects one row per writable target cell, describing the ledger range that
                ' feeds that cell.
                Dim dt As New dsAnnualReports.ReportTemplateDataTable
                Dim dic As New Dictionary(Of String, Integer)
                Dim RowStart As Integer = 1
                ' Fund headers are read from row 0, or from row 1 for the "AR" report.
                Dim AccountListLocation As Integer = 0
                Dim AccountString As String = ""
                Dim AccountStringLength As Integer = 4

                ' Pass starts at 0, is handed to ARGet9s with each account string and is stored on
                ' template rows. The later passes sort by it.
                Dim Pass As Integer = 0
                ' Reset for each report. Only "EX" sets it, and it is sent as @BudgetColumn only
                ' when it is greater than 0.
                FundLocation = -1

                If ReportName = "AR" Then
                    AccountListLocation = 1
                End If

                With ss.Sheets(SheetName)
                    Dim k As Integer = 0
                    ' Scans the header row for text starting with "(". For example, "(10)" in
                    ' column 5 adds key "10" → 5. k ends as the column of the last such header, or
                    ' 0 if none is found. A repeated header makes Dictionary.Add throw, which
                    ' aborts the whole generation.
                    For c As Integer = 0 To .GetLastNonEmptyColumn(NonEmptyItemFlag.Data)
                        If .Cells(AccountListLocation, c).Text.Trim.StartsWith("(") Then
                            dic.Add(.Cells(AccountListLocation, c).Text.Trim.Replace("(", "").Replace(")", ""), c)
                            k = c
                        End If
                    Next
                    Select Case ReportName
                        Case "AL"
                            AccountStringLength = 3
                            ' "AL" adds three fixed keys in the three columns just after the last
                            ' fund header.
                            dic.Add("AG", k + 1)
                            dic.Add("FA", k + 2)
                            dic.Add("LTD", k + 3)
                            k = k + 3
                            ' For "AL", row 3 of every writable key column gets a fixed account
                            ' range of 111 to 115 at pass 0.
                            For Each kv As KeyValuePair(Of String, Integer) In dic
                                If Not .Cells(3, kv.Value).Locked Then
                                    If .Cells(3, kv.Value).Formula = "" Then
                                        Dim drt As DsAnnualReports.ReportTemplateRow = dt.NewRow
                                        drt.ReportRow = "3"
                                        drt.ReportColumn = kv.Value.ToString
                                        drt.Fund1 = kv.Key
                                        drt.Account1 = "111"
                                        drt.Account2 = "115"
                                        drt.Pass = 0
                                        dt.Rows.Add(drt)
                                    End If
                                End If

                            Next
                        Case "RV", "ER"
                            ' For "RV"/"ER", row 4 of every writable key column gets a fixed
                            ' revenue range of 1110 to 1129 at pass 0.
                            For Each kv As KeyValuePair(Of String, Integer) In dic
                                If Not .Cells(4, kv.Value).Locked Then
                                    If .Cells(4, kv.Value).Formula = "" Then
                                        Dim drt As DsAnnualReports.ReportTemplateRow = dt.NewRow
                                        drt.ReportRow = "4"
                                        drt.ReportColumn = kv.Value.ToString
                                        drt.Fund1 = kv.Key
                                        drt.Revenue1 = "1110"
                                        drt.Revenue2 = "1129"
                                        drt.Pass = 0
                                        dt.Rows.Add(drt)
                                    End If
                                End If
                            Next
                        Case "EX"
                            ' For "EX", the column right after the last fund header is passed on
                            ' as @BudgetColumn.
                            FundLocation = k + 1
                    End Select
                    ' HasAssetRow limits "AS"/"BS" to one blank-account row that yields a 000 to
                    ' 999 catch-all range. It is checked before the column loop, so every column
                    ' of that row is still processed.
                    Dim HasAssetRow As Boolean = False
                    Dim Fund As String = ""
                    Dim tta As New FarPoint.Win.Spread.CellType.TextCellType
                    ' Rows run from RowStart to the last row with data. Header rows above RowStart
                    ' are not read as accounts.
                    For r As Integer = RowStart To .GetLastNonEmptyRow(NonEmptyItemFlag.Data)

                        AccountString = .Cells(r, RowStart).Text.Trim
                        If AccountString = "" Then
                            Select Case ReportName
                                Case "AS", "BS"
                                    If HasAssetRow = False Then
                                        For Each kv As KeyValuePair(Of String, Integer) In dic
                                            If Not .Cells(r, kv.Value).Locked Then
                                                If .Cells(r, kv.Value).Formula = "" Then
                                                    Dim drt As DsAnnualReports.ReportTemplateRow = dt.NewRow
                                                    drt.ReportRow = r.ToString
                                                    drt.ReportColumn = kv.Value.ToString
                                                    drt.Fund1 = kv.Key
                                                    drt.Account1 = "000"
                                                    drt.Account2 = "999"
                                                    drt.Pass = 0
                                                    dt.Rows.Add(drt)
                                                    HasAssetRow = True
                                                End If
                                            End If

                                        Next
                                    End If
                                ' In "EX"/"EE", a blank-account row whose column 0 text is longer
                                ' than 4 characters, starts with two numeric characters and has a
                                ' space third sets the current fund. For example, "10 General"
                                ' gives Fund "10", which carries over to following rows until the
                                ' next such heading.
                                Case "EX", "EE"
                                    Dim t As String = .Cells(r, 0).Text.Trim
                                    If t.Length > 4 AndAlso EVDERELNumbers.IsNumeric(t.Substring(0, 2)) AndAlso t.Substring(2, 1) = " " Then
                                        Fund = t.Substring(0, 2)
                                    End If
                            End Select
                        ElseIf AccountString.Length = AccountStringLength OrElse AccountString.Replace(" ", "").Length = (AccountStringLength * 2) + 1 Then
                            Try
                                ' The account cell is forced to a text cell type. Any failure is
                                ' swallowed so the row is still processed.
                                .Cells(r, RowStart).CellType = tta
                            Catch ex As Exception

                            End Try
                            Select Case ReportName
                                Case "AL"
                                    ' For "AL", the code becomes an account range whose upper
                                    ' bound comes from ARGet9s.
                                    For Each kv As KeyValuePair(Of String, Integer) In dic
                                        If Not .Cells(r, kv.Value).Locked Then
                                            If .Cells(r, kv.Value).Formula = "" Then
                                                Dim drt As DsAnnualReports.ReportTemplateRow = dt.NewRow
                                                drt.ReportRow = r.ToString
                                                drt.ReportColumn = kv.Value.ToString
                                                drt.Fund1 = kv.Key
                                                drt.Account1 = AccountString
                                                drt.Account2 = ARGet9s(AccountString, Pass)
                                                drt.Pass = Pass
                                                dt.Rows.Add(drt)
                                            End If
                                        End If
                                    Next
                                Case "AS", "BS"
                                    For Each kv As KeyValuePair(Of String, Integer) In dic
                                        If Not .Cells(r, kv.Value).Locked Then
                                            If .Cells(r, kv.Value).Formula = "" Then
                                                Dim drt As DsAnnualReports.ReportTemplateRow = dt.NewRow
                                                drt.ReportRow = r.ToString
                                                drt.ReportColumn = kv.Value.ToString
                                                drt.Fund1 = kv.Key
                                                ' The first digit chooses the range. "3" and "7"
                                                ' become revenue and "8" becomes expense. Any other
                                                ' digit adds a row with neither, which none of the
                                                ' later filters select.
                                                Select Case AccountString.Substring(0, 1)
                                                    Case "3", "7"
                                                        drt.Revenue1 = AccountString
                                                        drt.Revenue2 = ARGet9s(AccountString, Pass)
                                                    Case "8"
                                                        drt.Expense1 = AccountString
                                                        drt.Expense2 = ARGet9s(AccountString, Pass)
                                                End Select
                                                drt.Pass = Pass
                                                dt.Rows.Add(drt)
                                            End If
                                        End If
                                    Next
                                Case "RV", "ER"

                                    For Each kv As KeyValuePair(Of String, Integer) In dic
                                        If Not .Cells(r, kv.Value).Locked Then
                                            If .Cells(r, kv.Value).Formula = "" Then
                                                Dim drt As DsAnnualReports.ReportTemplateRow = dt.NewRow
                                                drt.ReportRow = r.ToString
                                                drt.ReportColumn = kv.Value.ToString
                                                drt.Fund1 = kv.Key
                                                drt.Revenue1 = AccountString
                                                drt.Revenue2 = ARGet9s(AccountString, Pass)
                                                drt.Pass = Pass
                                                dt.Rows.Add(drt)
                                            End If
                                        End If
                                    Next
                                Case "EX", "AR", "EE"
                                    ' The space-free code is split by ARGetParts. Element (0,0) is
                                    ' the function lower bound, (0,1) the upper bound and (0,2)
                                    ' the pass.
                                    Dim ar(,) As String = ARGetParts(AccountString.Replace(" ", ""), 4, True)

                                    For Each kv As KeyValuePair(Of String, Integer) In dic
                                        If Not .Cells(r, kv.Value).Locked Then
                                            If .Cells(r, kv.Value).Formula = "" Then
                                                Dim drt As DsAnnualReports.ReportTemplateRow = dt.NewRow
                                                drt.ReportRow = r.ToString
                                                drt.ReportColumn = kv.Value.ToString
                                                drt.Expense1 = ar(0, 0)
                                                drt.Expense2 = ar(0, 1)
                                                ' The fund-header key is used here as the object
                                                ' range, from the key up to ARGet9s of the key.
                                                drt.Object1 = kv.Key
                                                drt.Object2 = ARGet9s(kv.Key, Pass)
                                                drt.Pass = EVDERELNumbers.IntegerValue(ar(0, 2))
                                                If Fund <> "" Then drt.Fund1 = Fund
                                                dt.Rows.Add(drt)
                                            End If
                                        End If
                                    Next
                            End Select
                        End If
                    Next
                End With
                ' The added template rows are committed so they all appear in the views below as
                ' current rows.
                dt.AcceptChanges()
                ' Revenue ranges are matched first, ordered by Pass and then by start code.
                Dim dvAnnualReport As New DataView(dt, "Revenue1 is not null", "Pass, Revenue1", DataViewRowState.CurrentRows)
                For Each drtv As DataRowView In dvAnnualReport
                    Dim drt As dsAnnualReports.ReportTemplateRow = drtv.Row
                    ' "ReportRow is Null" leaves out ledger rows already tagged, so the first
                    ' matching template row in sort order wins and earlier passes take priority
                    ' over later ones. Revenue matches ledger rows of account type '8'.
                    dvReportGL.RowFilter = "Fund ='" & drt.Fund1 & "' And  RevenueNumber >='" & drt.Revenue1 & "' And RevenueNumber <='" & drt.Revenue2 & "' And ReportRow is Null And AccountTypeID ='8'"
                    For Each drvGL As DataRowView In dvReportGL
                        drvGL(SU.Fields.ReportRow.ToString) = drt.ReportRow.ToString
                        drvGL(SU.Fields.ReportColumn.ToString) = drt.ReportColumn.ToString
                        drvGL(SU.Fields.StateReportNameKey.ToString) = drv(SU.Fields.StateReportNameKey.ToString)
                        drvGL(SU.Fields.Year.ToString) = Year
                    Next
                Next


                ' Second pass: account ranges against AccountNumber, for account types up to '7'.
                dvAnnualReport = New DataView(dt, "Account1 is not null", "Pass, Account1", DataViewRowState.CurrentRows)

                For Each drtv As DataRowView In dvAnnualReport
                    Dim drt As dsAnnualReports.ReportTemplateRow = drtv.Row
                    dvReportGL.RowFilter = "Fund ='" & drt.Fund1 & "' And  AccountNumber >='" & drt.Account1 & "' And AccountNumber <='" & drt.Account2 & "' And ReportRow is Null And AccountTypeID <='7'"
                    For Each drvGL As DataRowView In dvReportGL
                        drvGL(SU.Fields.ReportRow.ToString) = drt.ReportRow.ToString
                        drvGL(SU.Fields.ReportColumn.ToString) = drt.ReportColumn.ToString
                        drvGL(SU.Fields.StateReportNameKey.ToString) = drv(SU.Fields.StateReportNameKey.ToString)
                        drvGL(SU.Fields.Year.ToString) = Year
                    Next
                Next
                ' Third pass: expense rows that have both a fund and an object range, matched by
                ' function and object number within the fund, for account type '9'.
                dvAnnualReport.RowFilter = "Expense1 is not null and Fund1 is not null And Object1 is not null "
                dvAnnualReport.Sort = "Pass, Expense1, Fund1"
                For Each drtv As DataRowView In dvAnnualReport
                    Dim drt As dsAnnualReports.ReportTemplateRow = drtv.Row
                    dvReportGL.RowFilter = "Fund ='" & drt.Fund1 & "' And FunctionNumber >='" & drt.Expense1 & "' And FunctionNumber <='" & drt.Expense2 & "' And ObjectNumber >='" & drt.Object1 & "' And ObjectNumber <='" & drt.Object2 & "' And ReportRow is Null And AccountTypeID ='9'"
                    For Each drvGL As DataRowView In dvReportGL
                        drvGL(SU.Fields.ReportRow.ToString) = drt.ReportRow.ToString
                        drvGL(SU.Fields.ReportColumn.ToString) = drt.ReportColumn.ToString
                        drvGL(SU.Fields.StateReportNameKey.ToString) = drv(SU.Fields.StateReportNameKey.ToString)
                        drvGL(SU.Fields.Year.ToString) = Year
                    Next
                Next
                ' Fourth pass: expense rows with a fund but no object range, matched by function
                ' number only.
                dvAnnualReport.RowFilter = "Expense1 is not null and Fund1 is not null And Object1 is null "
                dvAnnualReport.Sort = "Pass, Expense1, Fund1"
                For Each drtv As DataRowView In dvAnnualReport
                    Dim drt As dsAnnualReports.ReportTemplateRow = drtv.Row
                    dvReportGL.RowFilter = "Fund ='" & drt.Fund1 & "' And FunctionNumber >='" & drt.Expense1 & "' And FunctionNumber <='" & drt.Expense2 & "' And ReportRow is Null And AccountTypeID ='9'"
                    For Each drvGL As DataRowView In dvReportGL
                        drvGL(SU.Fields.ReportRow.ToString) = drt.ReportRow.ToString
                        drvGL(SU.Fields.ReportColumn.ToString) = drt.ReportColumn.ToString
                        drvGL(SU.Fields.StateReportNameKey.ToString) = drv(SU.Fields.StateReportNameKey.ToString)
                        drvGL(SU.Fields.Year.ToString) = Year
                    Next
                Next
                ' Last pass: expense rows with an object range but no fund, matched across all
                ' funds.
                dvAnnualReport.RowFilter = "Expense1 is not null and Object1 is not null and Fund1 is null"
                dvAnnualReport.Sort = "Pass, Expense1, Object1"
                For Each drtv As DataRowView In dvAnnualReport
                    Dim drt As dsAnnualReports.ReportTemplateRow = drtv.Row
                    dvReportGL.RowFilter = "FunctionNumber >='" & drt.Expense1 & "' And FunctionNumber <='" & drt.Expense2 & "' And ObjectNumber >='" & drt.Object1 & "' And ObjectNumber <='" & drt.Object2 & "' And ReportRow is Null And AccountTypeID ='9'"
                    For Each drvGL As DataRowView In dvReportGL
                        drvGL(SU.Fields.ReportRow.ToString) = drt.ReportRow.ToString
                        drvGL(SU.Fields.ReportColumn.ToString) = drt.ReportColumn.ToString
                        drvGL(SU.Fields.StateReportNameKey.ToString) = drv(SU.Fields.StateReportNameKey.ToString)
                        drvGL(SU.Fields.Year.ToString) = Year
                    Next
                Next
                ' The cell assignments for this report are persisted before the totals query for
                ' the same report runs.
                GLStateReportsChartOfAccountsSave(dsReport)
                param = { _
                     New SqlParameter("@FiscalYearEnd", FiscalYearEnd), _
                     New SqlParameter("@StateReportNameKey", drv(SU.Fields.StateReportNameKey.ToString)), _
                     New SqlParameter("@StateReportYearKey", Year), _
                     New SqlParameter("@Reference", ReportName), _
                     New SqlParameter("@BudgetColumn", System.DBNull.Value), _
                     New SqlParameter("@Budget", Budget) _
                 }
                If FundLocation > 0 Then param(4).Value = FundLocation
                Dim dsReportTemplate As DataSet = GetDataSet(SU.Procedures.Select.GLStateReportsTemplate.ToString, param)
                Dim dvReportTemplate As New DataView(dsReportTemplate.Tables(0))
                Dim RowNumber As Integer
                Dim ColumnNumber As Integer
                With ss.Sheets(SheetName)
                    ' Each result row gives a sheet row, column and TotalAmount. The same
                    ' locked/formula guard used when building the template means protected cells
                    ' and formulas are left untouched.
                    For Each dr As DataRow In dsReportTemplate.Tables(0).Rows
                        RowNumber = EVDERELNumbers.IntegerValue(dr, SU.Fields.ReportRow.ToString)
                        ColumnNumber = EVDERELNumbers.IntegerValue(dr, SU.Fields.ReportColumn.ToString)
                        If Not .Cells(RowNumber, ColumnNumber).Locked Then
                            If .Cells(RowNumber, ColumnNumber).Formula = "" Then
                                .Cells(RowNumber, ColumnNumber).Value = EVDERELNumbers.DecimalValue(dr, SU.Fields.TotalAmount.ToString)
                            End If
                        End If
                    Next
                End With
            Next
            ' Saves once, after every report has been filled, to the caller's export path.
            ss.SaveExcel(ExportFileName)

        Catch ex As Exception
            ' Any exception from any report is turned into the returned result, and no file is
            ' saved.
            ur = SystemExceptionMessage(ex)
        End Try
        Return (ur)
    End Function

#End Region

End Class
