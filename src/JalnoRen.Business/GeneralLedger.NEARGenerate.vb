' Builds the annual state report workbooks from a spreadsheet template. For each selected report
' it maps chart-of-accounts rows to template report rows and saves that mapping. It then reads the
' resulting values and writes them into two copies of the template. The template's Upload sheet
' drives every step: each account code there carries an amount formula that names the target sheet
' and cell. One copy holds actual amounts and is saved under the export name; the other adds
' Budget and Budget Balance columns and is saved with a -budget suffix. Option Compare Text makes
' every = and Select Case string test here case-insensitive, but Replace and Contains stay
' case-sensitive.
Option Compare Text

Imports FarPoint.Win.Spread
Imports NortaNix
Imports NortaNix.SU
Imports FarPoint.Win.Spread.CellType

Imports JalnoRen.SasControls
Imports FarPoint.Excel
Imports System.Collections.Generic
Imports System.Data.SqlClient
Imports System.IO
Imports System.Text.RegularExpressions


Partial Public Class GeneralLedger
    Inherits SasBusiness

#Region "NE Generate"

    ''' <summary>
    ''' Returns early if no reports are selected or if a template fails to open. Otherwise it
    ''' returns the status of the last template open, or the converted exception if any step throws.
    ''' </summary>
    Public Function NE_ARGenerate(ByVal ds As DataSet, ByVal YearValueDataRow As DataRow, ByVal dvReports As DataView, ByVal ExportFileName As String) As NortaNix.UpdateResults
        Dim ReturnStatus As New UpdateResults(-999, "Nothing to generate.")
        Try
            If dvReports.Count = 0 Then
                Dim mReturnStatus As New UpdateResults(-999, "There are no reports selected.")
                Return (mReturnStatus)
            End If

            Dim suReport As New SasControls.SuSpread
            Dim suResults As New SasControls.SuSpread
            Dim suBudEntry As New SasControls.SuSpread

            Dim BudgetFileName As String
            Dim UploadFileName As String
            Dim SheetName As String

            ' Declared outside the report loop, so a column found for one report is kept for the
            ' next unless that template's header row sets it again.
            Dim AccountColumn As Integer

            Dim AmountColumn As Integer


            Dim StateReportFileName As String = EVDEREL.EVDERELStrings.StringValue(YearValueDataRow, Fields.StateReportFileName.ToString)
            ' Takes the first row of the first table, so an empty table throws and the exception
            ' message is returned.
            Dim FiscalYearEnd As DateTime = EVDEREL.EVDERELDates.DateValue(ds.Tables(0).Rows(0), Fields.FiscalYearEnd.ToString, False, False)
            Dim BudgetPath As String = EVDEREL.EVDERELStrings.StringValue(ds, Fields.BudgetPath.ToString)
            Dim StateReportYearKey As Integer = EVDEREL.EVDERELNumbers.IntegerValue(YearValueDataRow, Fields.StateReportYearKey.ToString)
            For Each ReportView As DataRowView In dvReports
                Dim AccountTypeID As String = ReportView.Item(Fields.Abbreviation.ToString).ToString
                ' Renames only when exactly two reports are selected, so afr.xls becomes
                ' esuafr.xls. Because ExportFileName is reassigned, the new name carries into
                ' later iterations.
                If AccountTypeID = "ESU" AndAlso dvReports.Count = 2 Then
                    ExportFileName = ExportFileName.Replace("afr", "esuafr")
                End If
                ' Drops the last four characters and appends -budget.xls, so esuafr.xls gives
                ' esuafr-budget.xls.
                BudgetFileName = ExportFileName.Substring(0, ExportFileName.Length - 4) & "-budget" & ".xls"
                UploadFileName = StateReportFileName
                If AccountTypeID = "ESU" Then
                    ' The ESU template name is the upload template name with "upload" swapped for
                    ' "ESU"; this Replace is case-sensitive.
                    UploadFileName = StateReportFileName.Replace("upload", "ESU")
                End If
                ' A failed open ends the whole run, but workbooks saved for earlier reports stay
                ' on disk.
                ReturnStatus = SpreadSheetOpen(suReport, Path.Combine(Application.StartupPath, UploadFileName))
                If ReturnStatus.ErrorNumber <> 0 Then
                    Return (ReturnStatus)
                End If
                Dim mParameter As SqlParameter() = { _
                New SqlParameter("@StateReportKey", ReportView.Item(Fields.StateReportKey.ToString)), _
                New SqlParameter("@StateReportNameKey", ReportView.Item(Fields.StateReportNameKey.ToString)), _
                New SqlParameter("@StateReportYearKey", StateReportYearKey), _
                New SqlParameter("@Reference", AccountTypeID), _
                New SqlParameter("@Balance", ReportView.Item(Fields.Balance.ToString)), _
                New SqlParameter("@Revenue", ReportView.Item(Fields.Revenue.ToString)), _
                New SqlParameter("@Expense", ReportView.Item(Fields.Expense.ToString)), _
                New SqlParameter("@AccountTypeID", DBNull.Value), _
                New SqlParameter("@Selected", 0)}

                ' The first table holds chart-of-accounts rows whose ReportRow is filled in below
                ' and then saved back.
                Dim ds2Data As DataSet = GetDataSet(SU.Procedures.Process.GLStateReportsChartOfAccountsAssign.ToString, CType(mParameter, System.Data.IDbDataParameter()), CommandType.StoredProcedure)

                Dim dvData As New DataView(ds2Data.Tables(0))

                ' Scratch table with one row per Upload line that points at an open input cell,
                ' holding the code ranges to match.
                Dim dtARReportTemplate As New dsAnnualReports.ReportTemplateDataTable
                Dim dicSheets As Dictionary(Of String, Integer)
                dicSheets = New Dictionary(Of String, Integer)
                ' Number format used for the budget and balance columns of the budget copy.
                Dim nctNumber As New NumberCellType
                With nctNumber
                    .NegativeFormat = NegativeFormat.Parentheses
                    .NegativeRed = True
                    .DecimalPlaces = 2
                    .DecimalSeparator = "."
                    .Separator = ","
                    .ShowSeparator = True
                End With

                Dim Fund As String
                Dim TempFormula As String
                With suReport.Sheets("Upload")
                    ' Scans header row 0. ACCOUNT marks the code column. The scan stops at the
                    ' first AMOUNT header for ESU or the first blank header for AR, and that
                    ' column becomes the amount column.
                    For I As Integer = 0 To .GetLastNonEmptyColumn(NonEmptyItemFlag.Data)
                        Select Case .Cells(0, I).Text.Trim
                            Case "ACCOUNT"
                                AccountColumn = I
                            Case "AMOUNT"
                                If AccountTypeID = "ESU" Then
                                    AmountColumn = I
                                    Exit For
                                End If
                            Case ""
                                If AccountTypeID = "AR" Then
                                    AmountColumn = I
                                    Exit For
                                End If
                            Case Else
                                Continue For
                        End Select
                    Next
                    ' Data rows start at 1, below the header.
                    For dr As Integer = 1 To .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
                        Fund = .Cells(dr, AccountColumn).Text.Trim
                        TempFormula = .Cells(dr, AmountColumn).Formula.Trim
                        ' Only 14-character codes with a formula are used. Character 3 must be 1
                        ' (revenue fields) or 2 (expense fields), and character 5 must be 0 or X
                        ' (x also matches under text compare).
                        If Fund.Length = 14 Then
                            If TempFormula = "" Then
                            Else
                                If Fund.Substring(3, 1) = "1" OrElse Fund.Substring(3, 1) = "2" Then
                                    If Fund.Substring(5, 1) = "0" OrElse Fund.Substring(5, 1) = "X" Then
                                        ' For ='Fund Summary'!F12 the first pattern gives Fund
                                        ' Summary, everything between the first and last quote.
                                        ' The second pattern gives F12, everything after the first
                                        ' '!'.
                                        Dim regEx As New Regex("(?<=\').+(?=\')")
                                        SheetName = regEx.Match(TempFormula).Value
                                        regEx = New Regex("(?<=\!).+")
                                        Dim CellAddress As String = regEx.Match(TempFormula).Value
                                        If SheetName <> "" AndAlso CellAddress <> "" Then
                                            Dim ColNumber As Integer = EVDEREL.EVDERELMisc.ExcelColumnNumber(EVDEREL.EVDERELStrings.NonIntegerPart(CellAddress))
                                            ' A formula row of 12 becomes 11 because sheet rows
                                            ' are zero-based.
                                            Dim RowNumber As Integer = CType(EVDEREL.EVDERELStrings.IntegerPart(CellAddress), Integer) - 1
                                            With suReport.Sheets(SheetName)
                                                ' Target cells that are locked or already hold a
                                                ' formula are skipped, so only open, formula-free
                                                ' cells get a range row.
                                                If .Cells(RowNumber, ColNumber).Locked _
                                                OrElse .Cells(RowNumber, ColNumber).Formula <> "" _
                                                Then
                                                    Continue For
                                                End If
                                            End With
                                            If Fund.Substring(3, 1) = "1" Then
                                                Dim lRow As dsAnnualReports.ReportTemplateRow
                                                lRow = CType(dtARReportTemplate.NewRow, dsAnnualReports.ReportTemplateRow)
                                                ' For a code such as 10-1-01100-000, Fund1 is 10 and
                                                ' Revenue1 is 1100. ARGet9s supplies the upper bound
                                                ' and sets Pass through its ByRef argument.
                                                lRow.ReportRow = Fund
                                                lRow.Fund1 = Fund.Substring(0, 2)
                                                lRow.Revenue1 = Fund.Substring(6, 4)
                                                Dim Pass As Integer
                                                lRow.Revenue2 = ARGet9s(Fund.Substring(6, 4), Pass)
                                                lRow.Pass = Pass
                                                dtARReportTemplate.Rows.Add(lRow)
                                            ElseIf Fund.Substring(3, 1) = "2" Then
                                                Dim lRow As dsAnnualReports.ReportTemplateRow
                                                lRow = CType(dtARReportTemplate.NewRow, dsAnnualReports.ReportTemplateRow)
                                                lRow.ReportRow = Fund
                                                lRow.Fund1 = Fund.Substring(0, 2)
                                                lRow.Expense1 = Fund.Substring(6, 4)

                                                Dim ExpensePass As Integer
                                                lRow.Expense2 = ARGet9s(Fund.Substring(6, 4), ExpensePass)
                                                ' Object1 is characters 11-13; with code
                                                ' 10-2-01100-610 the expense start is 1100 and the
                                                ' object start is 610.
                                                lRow.Object1 = Fund.Substring(11, 3)

                                                Dim ObjectPass As Integer
                                                lRow.Object2 = ARGet9s(Fund.Substring(11, 3), ObjectPass)
                                                ' Expense pass 1 and object pass 2 give 12, so the
                                                ' sort below orders first by expense pass, then by
                                                ' object pass.
                                                lRow.Pass = ExpensePass * 10 + ObjectPass
                                                dtARReportTemplate.Rows.Add(lRow)
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    Next
                End With
                dtARReportTemplate.AcceptChanges()
                ' Revenue ranges are applied in Pass order. Because the filter requires ReportRow
                ' is Null, a chart row claimed by an earlier range is not taken by a later one.
                Dim dvRevenue As New DataView(dtARReportTemplate, "Revenue1 is not null", "Pass, Revenue1", DataViewRowState.CurrentRows)
                For Each lView As DataRowView In dvRevenue
                    Dim lRow As dsAnnualReports.ReportTemplateRow
                    lRow = CType(lView.Row, dsAnnualReports.ReportTemplateRow)
                    ' Matches rows of the same fund with RevenueNumber between Revenue1 and
                    ' Revenue2 inclusive and account type 8; writing ReportRow goes straight into
                    ' ds2Data.
                    dvData.RowFilter = "Fund ='" & lRow.Fund1 & "' And  RevenueNumber >='" & lRow.Revenue1 & "' And RevenueNumber <='" & lRow.Revenue2 & "' And ReportRow is Null And AccountTypeID ='8'"

                    For Each row As DataRowView In dvData
                        row.Item(Fields.ReportRow.ToString) = lRow.ReportRow.ToString
                    Next
                Next

                ' The same view is reused for expense rows, which need both an expense and an
                ' object start.
                dvRevenue.RowFilter = "Expense1 is not null and Object1 is not null "
                dvRevenue.Sort = "Pass, Expense1, Object1"
                For Each lView As DataRowView In dvRevenue
                    Dim lRow As dsAnnualReports.ReportTemplateRow
                    lRow = CType(lView.Row, dsAnnualReports.ReportTemplateRow)
                    ' Expense matching needs account type 9 with both FunctionNumber and
                    ' ObjectNumber inside their ranges.
                    dvData.RowFilter = "Fund ='" & lRow.Fund1 & "' And FunctionNumber >='" & lRow.Expense1 & "' And FunctionNumber <='" & lRow.Expense2 _
                    & "' And ObjectNumber >='" & lRow.Object1 & "' And ObjectNumber <='" & lRow.Object2 & "' And ReportRow is Null And AccountTypeID ='9'"
                    For Each row As DataRowView In dvData
                        row.Item(Fields.ReportRow.ToString) = lRow.ReportRow.ToString
                    Next
                Next
                ' Saves the ReportRow assignments before the values query runs.
                GLStateReportsChartOfAccountsSave(ds2Data)
                Dim NewParameter As SqlParameter() = { _
                   New SqlParameter("@FiscalYearEnd", FiscalYearEnd), _
                   New SqlParameter("@StateReportNameKey", ReportView.Item(Fields.StateReportNameKey.ToString)), _
                   New SqlParameter("@StateReportYearKey", StateReportYearKey)}

                Dim dsNewValues As DataSet
                ' Result rows are looked up by ReportRow and supply Amount and Budget below.
                dsNewValues = GetDataSet(SU.Procedures.Select.GLStateReportsValues.ToString, CType(NewParameter, System.Data.IDbDataParameter()))
                ' Two fresh copies of the template: suResults receives actuals only, and
                ' suBudEntry receives actuals plus budget.
                SpreadSheetOpen(suResults, UploadFileName)
                SpreadSheetOpen(suBudEntry, UploadFileName)
                Dim dvNewValues As New DataView(dsNewValues.Tables(0))
                ' Walks backwards so RemoveAt on the budget copy does not shift the indexes of
                ' sheets not yet visited, keeping both copies aligned by Index.
                For Index As Integer = suResults.Sheets.Count - 1 To 0 Step -1
                    SheetName = suResults.Sheets(Index).SheetName
                    Select Case SheetName
                        Case "Data Page", "Cover Sheet"
                            suBudEntry.Sheets.RemoveAt(Index)
                            Continue For
                        Case "Upload", "Lists"
                            ' Upload and Lists are shown in the results copy only in developer
                            ' mode and are always hidden in the budget copy.
                            suResults.Sheets(Index).Visible = NortaNix.SystemSettings.Developer
                            suBudEntry.Sheets(Index).Visible = False
                            Continue For
                    End Select
                    With suBudEntry.Sheets(Index)
                        ' Columns F, G and H (indexes 5-7) become Actual, Budget and Budget
                        ' Balance.
                        .Protect = False
                        .Cells(0, 5).Formula = ""
                        .Cells(0, 5).Value = "Actual"
                        .Cells(0, 6).Value = "Budget"
                        .Cells(0, 7).Value = "Budget Balance"
                        .Cells(0, 5).HorizontalAlignment = CellHorizontalAlignment.Right
                        .Cells(0, 6).HorizontalAlignment = CellHorizontalAlignment.Right
                        .Cells(0, 7).HorizontalAlignment = CellHorizontalAlignment.Right
                        ' Rows with text in column E or a formula in F get editable F and G and a
                        ' locked H.
                        For sp As Integer = 1 To .RowCount
                            If .Models.Data.IsRowUsed(sp) _
                            AndAlso (.Cells(sp, 4).Text > "" _
                            Or .Cells(sp, 5).Formula > "") Then
                                Try
                                    .Cells(sp, 5).Locked = False
                                    .Cells(sp, 6).Locked = False
                                    .Cells(sp, 7).Locked = True
                                    If .Cells(sp, 5).Formula > "" Then
                                        ' A sheet reference such as ='Detail'!F20 becomes
                                        ' ='Detail'!G20 for Budget and ='Detail'!H20 for the
                                        ' balance; the $F form is handled the same way.
                                        If .Cells(sp, 5).Formula.Contains("!F") Then
                                            .Cells(sp, 6).Formula = .Cells(sp, 5).Formula.Replace("!F", "!G")
                                            .Cells(sp, 7).Formula = .Cells(sp, 5).Formula.Replace("!F", "!H")
                                        ElseIf .Cells(sp, 5).Formula.Contains("!$F") Then
                                            .Cells(sp, 6).Formula = .Cells(sp, 5).Formula.Replace("!$F", "!$G")
                                            .Cells(sp, 7).Formula = .Cells(sp, 5).Formula.Replace("!$F", "!$H")
                                        Else
                                            ' Replaces every F, then restores IF from IG or IH, so
                                            ' =IF(F5>0,F5,0) becomes =IF(G5>0,G5,0) and
                                            ' =SUM(F3:F9) becomes =SUM(G3:G9).
                                            .Cells(sp, 6).Formula = .Cells(sp, 5).Formula.Replace("F", "G").Replace("IG", "IF")
                                            .Cells(sp, 7).Formula = .Cells(sp, 5).Formula.Replace("F", "H").Replace("IH", "IF")
                                        End If
                                    Else
                                        ' Without an F formula the balance is Budget minus Actual
                                        ' on the same row; sp = 4 gives G5-F5 because formula rows
                                        ' are one-based.
                                        .Cells(sp, 7).Formula = "G" & (sp + 1).ToString & "-F" & (sp + 1).ToString
                                    End If
                                    .Cells(sp, 6).CellType = nctNumber
                                    .Cells(sp, 7).CellType = nctNumber
                                Catch ex As Exception
                                End Try
                            End If
                        Next
                    End With
                Next
                ' Second pass over Upload fills values. It skips the character-3 test, so any code
                ' with 0 or X at position 5 and a matching value row is written.
                With suReport.Sheets("Upload")
                    For dr As Integer = 1 To .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
                        Fund = .Cells(dr, AccountColumn).Text.Trim
                        TempFormula = .Cells(dr, AmountColumn).Formula.Trim
                        If Fund.Length = 14 Then
                            If TempFormula = "" Then
                            Else
                                If Fund.Substring(5, 1) = "0" OrElse Fund.Substring(5, 1) = "X" Then
                                    ' Only the first value row with this ReportRow is used.
                                    dvNewValues.RowFilter = Fields.ReportRow.ToString & " = '" & Fund & "'"
                                    If dvNewValues.Count > 0 Then
                                        Dim regEx As New Regex("(?<=\').+(?=\')")
                                        SheetName = regEx.Match(TempFormula).Value
                                        regEx = New Regex("(?<=\!).+")
                                        Dim CellAddress As String = regEx.Match(TempFormula).Value
                                        If SheetName <> "" AndAlso CellAddress <> "" Then
                                            Dim ColNumber As Integer = EVDEREL.EVDERELMisc.ExcelColumnNumber(EVDEREL.EVDERELStrings.NonIntegerPart(CellAddress))
                                            Dim RowNumber As Integer = CType(EVDEREL.EVDERELStrings.IntegerPart(CellAddress), Integer) - 1
                                            ' Both copies get Amount in the target cell, and the
                                            ' budget copy also gets Budget one column to the
                                            ' right.
                                            suResults.Sheets(SheetName).Cells(RowNumber, ColNumber).Value = dvNewValues(0)(Fields.Amount.ToString)
                                            suBudEntry.Sheets(SheetName).Cells(RowNumber, ColNumber).Value = dvNewValues(0)(Fields.Amount.ToString)
                                            suBudEntry.Sheets(SheetName).Cells(RowNumber, ColNumber + 1).Value = dvNewValues(0)(Fields.Budget.ToString)
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    Next
                End With
                ' Each iteration saves to the current names, so later reports overwrite the same
                ' files unless the ESU rename changed them.
                suResults.SaveExcel(ExportFileName)
                suBudEntry.SaveExcel(BudgetFileName)
            Next
        Catch exception As Exception
            ' Any exception in the loop ends the run and is converted to the returned status.
            ReturnStatus = SystemExceptionMessage(exception)
        End Try
        Return (ReturnStatus)
    End Function


#End Region
End Class
