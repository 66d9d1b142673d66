' Fills a state-report spreadsheet template for each report row and exports the result to Excel.
' For each report it loads the chart of accounts and reads the template's marker column and
' account-label column to build an in-memory table of account ranges, one per input row. It then
' stamps each still-unassigned account that falls in a range with that sheet row and column. The
' stamped accounts are saved, and an annual-report query returns values keyed by those rows and
' columns, which are written back into the sheet. The header row and marker column are removed
' only at the end, because all the row and column positions depend on them.
Option Compare Text

Imports System.IO
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports JalnoRen.Data
Imports NortaNix
Imports EVDEREL
Imports SasBaseClasses
Imports System.ComponentModel
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType

Partial Public Class GeneralLedger
    Inherits SasBusiness

#Region "State Report"

    ''' <summary>
    ''' YearValueDataRow supplies the template file name and the report year key. Each row of
    ''' dvReports produces one pass over the same open sheet. AmountCol must be 0 to 3 because it
    ''' indexes AccountRows; any other value throws inside the Try and is returned through the
    ''' Catch.
    ''' </summary>
    Public Function ND_ARCertOfLevyGenerate(ByVal ds As DataSet, ByVal YearValueDataRow As DataRow, ByVal dvReports As DataView, ByVal ExportFileName As String, ByVal AmountCol As Integer) As NortaNix.UpdateResults
        Dim Result As New NortaNix.UpdateResults(-999, "Nothing to generate.")
        Dim FiscalYearEnd As Date
        Dim YearEnd As String
        Dim gClient As SasControls.SuSpread
        Dim workbook As String
        Dim AccountType As Integer
        Dim State As Boolean
        Dim REV As Boolean
        Dim EXP As Boolean
        Dim Account As String
        Dim ReferenceAccount As String
        Dim RangePass As Integer
        Dim ExpensePass As Integer
        Dim drV As DataRowView
        Dim DS2 As DataSet
        Dim DS3 As DataSet
        Dim dtR As dsAnnualReports.ReportTemplateDataTable
        Dim dv As DataView
        Dim dv2 As DataView
        Dim dv3 As DataView
        Dim param(-1) As SqlParameter
        Dim iR As Integer
        Dim AccountRows As Integer()
        Dim AssociateRows As Integer
        Dim RowCount As Integer
        Dim drR As dsAnnualReports.ReportTemplateRow
        Dim drrV As DataRowView
        Dim drR1 As dsAnnualReports.ReportTemplateRow
        Dim drrV1 As DataRowView
        Dim Row As Integer
        Dim Col As Integer
        Dim VI As Integer
        Dim drDS3 As DataRow
        Dim txtCell As CellType.TextCellType
        Try
            gClient = New SasControls.SuSpread
            ' The template name read from the year row gets "-L" inserted before ".ar", so
            ' "Report.ar" opens "Report-L.ar" from the application folder.
            workbook = EVDERELStrings.StringValue(YearValueDataRow, SU.Fields.StateReportType.ToString)
            workbook = workbook.Replace(".ar", "-L.ar")
            FiscalYearEnd = EVDERELDates.DateValue(ds.Tables(0).Rows(0), SU.Fields.FiscalYearEnd.ToString, False, False)
            YearEnd = EVDERELStrings.StringValue(ds, SU.Fields.YearEnd.ToString)
            ' VI is stamped on every matched account and sent to the annual-report query, so both
            ' steps use the same year key.
            VI = EVDERELNumbers.IntegerValue(YearValueDataRow, SU.Fields.StateReportYearKey.ToString)

            ' A nonzero error from opening the template returns at once; the Finally block still
            ' disposes the spreadsheet control.
            Result = SpreadSheetOpen(gClient, Path.Combine(Application.StartupPath, workbook))
            If Result.ErrorNumber <> 0 Then Return Result

            For Each drV In dvReports
                State = EVDERELMisc.BooleanValue(drV.Row, SU.Fields.Balance.ToString)
                REV = EVDERELMisc.BooleanValue(drV.Row, SU.Fields.Revenue.ToString)
                EXP = EVDERELMisc.BooleanValue(drV.Row, SU.Fields.Expense.ToString)
                ReferenceAccount = drV(SU.Fields.Reference.ToString).ToString

                param = _
                    New SqlParameter() {New SqlParameter("@StateReportKey", drV(SU.Fields.StateReportKey.ToString)), _
                                        New SqlParameter("@StateReportNameKey", drV(SU.Fields.StateReportNameKey.ToString)), _
                                        New SqlParameter("@StateReportYearKey", YearValueDataRow(SU.Fields.StateReportYearKey.ToString)), _
                                        New SqlParameter("@Reference", ReferenceAccount), _
                                        New SqlParameter("@Balance", drV(SU.Fields.Balance.ToString)), _
                                        New SqlParameter("@Revenue", drV(SU.Fields.Revenue.ToString)), _
                                        New SqlParameter("@Expense", drV(SU.Fields.Expense.ToString)), _
                                        New SqlParameter("@AccountTypeID", "7"), _
                                        New SqlParameter("@Selected", 0)}


                DS3 = GetDataSet(SU.Procedures.Process.StateReportChartOfAccounts.ToString, param, CommandType.StoredProcedure)
                dv3 = New DataView(DS3.Tables(0))

                ' A fresh template table for each report keeps one report's ranges from matching
                ' accounts for the next.
                dtR = New dsAnnualReports.ReportTemplateDataTable

                ' Slots 0 to 3 map a header code to a sheet column; slots 1 to 3 are the candidate
                ' input columns, and slot 3 also receives amounts.
                ReDim AccountRows(3)
                Row = 0
                Account = ""
                ' RangePass starts at 0 and ExpensePass at 1, and both are encoded into each row's
                ' Pass, which sets the order in which ranges claim accounts.
                AccountType = 4
                RangePass = 0
                ExpensePass = 1

                txtCell = New CellType.TextCellType
                txtCell.ReadOnly = True
                With gClient.Sheets(0)
                    ' Protecting the sheet makes Locked cells, including the read-only "xx" cells
                    ' set below, uneditable in the exported file.
                    .Protect = True

                    ' Row 0 is a header whose numeric values name a slot; for example, a 2 in
                    ' column 5 makes AccountRows(2) = 5. Column 0 holds the row markers and is
                    ' skipped.
                    For Col = 1 To .GetLastNonEmptyColumn(NonEmptyItemFlag.Data)
                        If .Cells(0, Col).Text <> "" Then
                            AccountRows(.Cells(0, Col).Value) = Col
                        End If
                    Next

                    ' Open Client Spreadsheet.
                    State = False
                    ' The section flags start cleared, so no account row counts until a REV, EXP
                    ' or BEG marker has been seen.
                    EXP = False
                    REV = False

                    'Get data to from summary.
                    For Row = 1 To .GetLastNonEmptyRow(NonEmptyItemFlag.Data)

                        AssociateRows = 0
                        AccountType = 1

                        ' The first of columns 1 to 3 that is unlocked, has no formula, is empty
                        ' and has a cell type is the column this row reports into. If none
                        ' qualifies, AssociateRows stays 0 and the row is ignored.
                        Do While AccountType <= 3
                            Dim cell = .Cells(Row, AccountRows(AccountType))
                            If Not cell.Locked AndAlso cell.Formula = "" AndAlso cell.Text = "" AndAlso cell.CellType IsNot Nothing Then
                                AssociateRows = AccountType
                                Exit Do
                            End If
                            AccountType += 1
                        Loop
                        ' Locked placeholders starting with "xx" in column 3 become read-only text
                        ' and are tagged "LOCKED", so the amount write for column type 2 skips
                        ' them.
                        If .Cells(Row, AccountRows(3)).Locked AndAlso .Cells(Row, AccountRows(3)).Text.StartsWith("xx") Then
                            .Cells(Row, AccountRows(3)).CellType = txtCell
                            .Cells(Row, AccountRows(3)).Tag = "LOCKED"
                        End If
                        Account = .Cells(Row, 0).Text.Trim

                        ' Option Compare Text makes these marker matches case-insensitive, so
                        ' "rev" also starts the revenue section.
                        Select Case Account
                            Case "REV"
                                REV = True
                                EXP = False
                                State = False
                                Account = ""
                            Case "EXP"
                                EXP = True
                                REV = False
                                State = False
                                Account = ""
                            Case "BEG"
                                EXP = False
                                REV = False
                                State = True
                                ' A BEG row has no label to parse; the fixed "01-000" gives fund
                                ' 01 and a balance range of 000 to 999.
                                Account = "01-000"
                            Case "STOP"
                                ' STOP ends the row scan, so any rows below it are never mapped.
                                Exit For
                            Case ""
                                If AssociateRows > 0 Then
                                    ' The account is the first space-separated word of the label.
                                    ' "100-2100 Instruction" yields "100-2100", which is kept
                                    ' because it is 4 to 8 characters long and starts with three
                                    ' digits.
                                    If .Cells(Row, 1).Text.Length >= 4 Then
                                        Dim strs = .Cells(Row, 1).Text.Split(New String() {" "}, 2, StringSplitOptions.RemoveEmptyEntries)
                                        Account = strs(0)
                                        If Account.Length < 4 OrElse Account.Length > 8 OrElse Not EVDERELStrings.IsNumeric(Account.Substring(0, 3)) Then
                                            Account = ""
                                        End If
                                    End If
                                End If
                        End Select

                        If AssociateRows > 0 AndAlso Account <> "" Then
                            ' Accounts that appear before any section marker are dropped.
                            If Not State AndAlso Not REV AndAlso Not EXP Then Continue For

                            Dim workingFund = ""
                            Dim workingProgram = ""
                            ' Both an ordinary hyphen and the Unicode non-breaking hyphen separate
                            ' the segments of an account.
                            Dim strs2 = Account.Split(New String() {"-", "‑"}, StringSplitOptions.RemoveEmptyEntries)
                            Dim workingExpense = ""
                            ' A two-character first segment is the fund, as in "10-1110" giving
                            ' fund 10. Any other shape falls back to fund 01.
                            If strs2(0).Length = 2 Then
                                workingFund = strs2(0)
                            Else
                                workingFund = "01"
                            End If

                            drR1 = DirectCast(dtR.NewRow, dsAnnualReports.ReportTemplateRow)
                            drR1.ReportRow = Row.ToString
                            drR1.Fund1 = workingFund
                            drR1.ReportColumn = AssociateRows
                            If State Then
                                drR1.Account1 = "000"
                                drR1.Account2 = "999"
                                drR1.Pass = 0
                            ElseIf REV Then
                                Dim workingRevenue = ""
                                ' A four-character first segment is the revenue number itself
                                ' ("1110" gives 1110 with fund 01). Otherwise the second segment
                                ' is used, so a single-segment account of another length throws
                                ' and ends in the Catch.
                                If strs2(0).Length = 4 Then
                                    workingRevenue = strs2(0)
                                Else
                                    workingRevenue = strs2(1)
                                End If
                                drR1.Revenue1 = workingRevenue
                                drR1.Revenue2 = ARGet9s(workingRevenue, RangePass)
                                drR1.Pass = RangePass
                            ElseIf EXP Then
                                ' "10-2100" gives program 000 and expense 2100, while "100-2100"
                                ' gives program 100, expense 2100 and fund 01. ARGet9s supplies
                                ' the upper bound of each range.
                                If strs2(0).Length = 2 Then
                                    workingProgram = "000"
                                    workingExpense = strs2(1)
                                Else
                                    workingProgram = strs2(0)
                                    workingExpense = strs2(1)
                                End If
                                drR1.Expense1 = workingExpense
                                drR1.Expense2 = ARGet9s(workingExpense, ExpensePass)
                                drR1.Program1 = workingProgram
                                drR1.Program2 = ARGet9s(workingProgram, RangePass)
                                ' The tens digit carries RangePass and the units carry
                                ' ExpensePass; with the starting values 0 and 1, Pass is 1.
                                drR1.Pass = 10 * RangePass + ExpensePass
                            End If
                            dtR.Rows.Add(drR1)
                        End If

                    Next

                End With

                dtR.AcceptChanges()

                ' Revenue ranges are applied in Pass order, then by starting number. Because the
                ' filter requires ReportRow to be null, an account already claimed by an earlier
                ' range is not reassigned.
                dv = New DataView(dtR, "Revenue1 is not null", "Pass, Revenue1", DataViewRowState.CurrentRows)
                For Each drrV In dv


                    drR = DirectCast(drrV.Row, dsAnnualReports.ReportTemplateRow)
                    ' The ranges compare as strings, so they work only because the numbers share a
                    ' fixed width.
                    dv3.RowFilter = "Fund ='" & drR.Fund1 & "' And  RevenueNumber >='" & drR.Revenue1 & "' And RevenueNumber <='" & drR.Revenue2 & "' And ReportRow is Null And AccountTypeID ='8'"


                    For Each drrV1 In dv3
                        drrV1(SU.Fields.ReportRow.ToString) = drR.ReportRow.ToString
                        drrV1(SU.Fields.ReportColumn.ToString) = drR.ReportColumn.ToString
                        ' The report name and year are written with the row and column so that the
                        ' saved assignments can be found by the annual-report query.
                        drrV1(SU.Fields.StateReportNameKey.ToString) = drV(SU.Fields.StateReportNameKey.ToString)
                        drrV1(SU.Fields.StateReportYearKey.ToString) = VI
                    Next
                Next

                ' This pass handles balance ranges from BEG rows and matches chart rows of account
                ' type 7 on AccountNumber.
                dv = New DataView(dtR, "Account1 is not null", "Pass, Account1", DataViewRowState.CurrentRows)
                For Each drrV In dv
                    drR = DirectCast(drrV.Row, dsAnnualReports.ReportTemplateRow)
                    dv3.RowFilter = "Fund ='" & drR.Fund1 & "' And  AccountNumber >='" & drR.Account1 & "' And AccountNumber <='" & drR.Account2 & "' And ReportRow is Null And AccountTypeID ='7'"

                    For Each drrV1 In dv3
                        drrV1(SU.Fields.ReportRow.ToString) = drR.ReportRow.ToString
                        drrV1(SU.Fields.ReportColumn.ToString) = drR.ReportColumn.ToString
                        drrV1(SU.Fields.StateReportNameKey.ToString) = drV(SU.Fields.StateReportNameKey.ToString)
                        drrV1(SU.Fields.StateReportYearKey.ToString) = VI
                    Next
                Next

                ' The same view is refiltered to expense rows, which are matched on both function
                ' and program ranges against chart rows of account type 9.
                dv.RowFilter = "Expense1 is not null and Fund1 is not null And Program1 is not null "
                dv.Sort = "Pass, Program1, Expense1, Fund1"
                For Each drrV In dv
                    drR = DirectCast(drrV.Row, dsAnnualReports.ReportTemplateRow)
                    dv3.RowFilter = "Fund ='" & drR.Fund1 & "' And FunctionNumber >='" & drR.Expense1 & "' And FunctionNumber <='" & drR.Expense2 & "' And ProgramNumber >='" & drR.Program1 & "' And ProgramNumber <='" & drR.Program2 & "' And ReportRow is Null And AccountTypeID ='9'"
                    For Each drrV1 In dv3
                        drrV1(SU.Fields.ReportRow.ToString) = drR.ReportRow.ToString
                        drrV1(SU.Fields.ReportColumn.ToString) = drR.ReportColumn.ToString
                        drrV1(SU.Fields.StateReportNameKey.ToString) = drV(SU.Fields.StateReportNameKey.ToString)
                        drrV1(SU.Fields.StateReportYearKey.ToString) = VI
                    Next
                Next

                ' The stamped assignments must be saved before the annual-report query runs,
                ' because that query returns values keyed by ReportRow and ReportColumn.
                GLStateReportsChartOfAccountsSave(DS3)

                'Retrieve Annual Report Information.
                param = _
                                New SqlParameter() {New SqlParameter("@FiscalYearEnd", FiscalYearEnd), _
                                    New SqlParameter("@StateReportNameKey", drV(SU.Fields.StateReportNameKey.ToString)), _
                                    New SqlParameter("@StateReportYearKey", VI), _
                                    New SqlParameter("@Reference", ReferenceAccount)}


                DS2 = GetDataSet(SU.Procedures.[Select].StateReportAnnualReport.ToString, param)
                dv2 = New DataView(DS2.Tables(0))

                With gClient.Sheets(0)

                    For Each drDS3 In DS2.Tables(0).Rows
                        RowCount = EVDERELNumbers.IntegerValue(drDS3, SU.Fields.ReportRow.ToString)
                        iR = EVDERELNumbers.IntegerValue(drDS3, SU.Fields.ReportColumn.ToString)
                        ' AccountTypeNumber goes into the row's input column. For column type 3,
                        ' that cell is the same as the amount cell in slot 3.
                        .Cells(RowCount, AccountRows(iR)).Value = EVDERELNumbers.DecimalValue(drDS3, SU.Fields.AccountTypeNumber.ToString)


                        ' For type 1, the formula in slot 3 is cleared and Amount goes to the
                        ' column chosen by AmountCol.
                        If iR = 1 Then
                            .Cells(RowCount, AccountRows(3)).Formula = ""
                            .Cells(RowCount, AccountRows(AmountCol)).Value = EVDERELNumbers.DecimalValue(drDS3, SU.Fields.Amount.ToString)
                        ElseIf iR = 2 Then
                            If EVDERELStrings.ToString(.Cells(RowCount, AccountRows(3)).Tag) <> "LOCKED" Then
                                .Cells(RowCount, AccountRows(3)).Value = EVDERELNumbers.DecimalValue(drDS3, SU.Fields.Amount.ToString)
                            End If
                        ElseIf iR = 3 Then
                            ' For type 3, Amount replaces the value just written unless the row is
                            ' the BEG row, where the AccountTypeNumber stays.
                            If .Cells(RowCount, 0).Text <> "BEG" Then
                                .Cells(RowCount, AccountRows(iR)).Value = EVDERELNumbers.DecimalValue(drDS3, SU.Fields.Amount.ToString)
                            End If
                        End If

                    Next

                End With

            Next

            ' With at least one report processed, the header row and marker column are removed so
            ' the export holds only the form itself.
            If dvReports.Count > 0 Then
                gClient.Sheets(0).RemoveColumns(0, 1)
                gClient.Sheets(0).RemoveRows(0, 1)
            End If
            ' The workbook is exported even when dvReports is empty.
            gClient.SaveExcel(ExportFileName)

        Catch ex As Exception
            ' Any failure, including a bad header index or a missing account segment, is turned
            ' into the returned result instead of being thrown.
            Result = SystemExceptionMessage(ex)
        Finally
            ' The spreadsheet control is disposed on every path, including the early return after
            ' a failed open.
            If gClient IsNot Nothing Then gClient.Dispose()
        End Try
        Return Result

    End Function

#End Region

End Class
