' Builds state annual-report output from a spreadsheet template and the general-ledger chart of
' accounts. ND_ARGenerate opens the template workbook and reads each selected report's sheet into
' a table of code ranges, one per report row. It stamps each matching chart account with that
' report row, hands the chart to the save method and inserts the report data through a stored
' procedure. For reports A, B and C it then calls ND_ARCreateFile, which reads the inserted data
' back by report row and writes one quoted text line per template row. ND_AREdit separately opens
' a template sheet and formats it, sending sheet S through SpreadSheetFormat and every other sheet
' through ND_LevyFormat.
Option Compare Text

Imports System.IO
Imports JalnoRen.Data
Imports JalnoRen.SasControls
Imports NortaNix
Imports System.Data.SqlClient
Imports EVDEREL

Partial Public Class GeneralLedger
    Inherits SasBusiness

    ''' <summary>
    ''' On success this returns the result of SpreadSheetOpen. It returns an error result when the
    ''' workbook fails to open or no report is selected, and the SystemExceptionMessage result for
    ''' any exception in the loop. Each report's sheet is looked up by StateReportNameKey_, while
    ''' the parsing mode and the file output are chosen by the ReportName value held in Names. The
    ''' column indexes and the Pass1 to Pass3 values declared here are kept across rows and reports.
    ''' </summary>
    Public Function ND_ARGenerate(ByVal ds As DataSet, ByVal YearValueDataRow As DataRow, ByVal StateReportsNames As DataTable, ByVal ReportFileName As String, ByVal County As String, ByVal District As String) As NortaNix.UpdateResults
        Dim cn As SqlClient.SqlConnection
        Dim aParams() As SqlClient.SqlParameter
        Dim Prefix As String
        Dim FiscalYearEnd As DateTime
        Dim Names As String
        Dim View As DataView
        Dim col As dsAnnualReports.ReportTemplateRow
        Dim R As DataRowView
        Dim dsTemp As DataSet
        Dim dvTemp As DataView
        Dim Pass As Integer
        Dim ReportRow As String
        Dim ReportRangeTable As dsAnnualReports.ReportTemplateDataTable
        Dim dRangeRow As DataRowView
        Dim dRangeRow2 As dsAnnualReports.ReportTemplateRow
        Dim ComboFund As String
        Dim ReportComboFund As String
        Dim LastCol As Integer
        Dim cC As Integer
        Dim cR As Integer
        Dim FundCol As Integer
        Dim AccounTypeCol As Integer
        Dim AccountPartsCol As Integer
        Dim Object1Col As Integer
        Dim Function1Col As Integer
        Dim Program1Col As Integer
        Dim Pass1 As Integer
        Dim Pass2 As Integer
        Dim Pass3 As Integer
        Dim NextPara As String
        Dim RowRangeView As DataView
        Dim SpreadSheet As SasControls.SuSpread
        Dim ActualSheet As FarPoint.Win.Spread.SheetView

        ' Default result. The SpreadSheetOpen result replaces it at once and is what a successful
        ' run returns.
        ND_ARGenerate = New NortaNix.UpdateResults(-999, "Nothing to generate.")
        cn = New SqlClient.SqlConnection(ConnectionString)
        Dim trn As SqlClient.SqlTransaction = Nothing
        Try
            Try
                SpreadSheet = New SasControls.SuSpread
                ' Prefix is the template workbook file name, resolved against the application's
                ' startup folder. FiscalYearEnd comes from the first row of ds's first table and
                ' is later sent to the insert procedure.
                Prefix = EVDEREL.EVDERELStrings.StringValue(YearValueDataRow, SU.Fields.FileName.ToString)
                FiscalYearEnd = EVDEREL.EVDERELDates.DateValue(ds.Tables(0).Rows(0), SU.Fields.FiscalYearEnd.ToString, False, False)

                'Open the spreadsheet.
                ND_ARGenerate = SpreadSheetOpen(SpreadSheet, System.IO.Path.Combine(Application.StartupPath, Prefix))
                If ND_ARGenerate.ErrorNumber <> 0 Then
                    Return ND_ARGenerate
                End If

                'See if there are any reports
                View = New DataView(StateReportsNames, SU.Fields.Selected.ToString & "=True", "", DataViewRowState.ModifiedCurrent)
                ' The view holds only rows in the Modified state with Selected true, so selected
                ' rows that were added or never edited are ignored. From report year 2013 on, the
                ' report with Reference L is also dropped.
                If EVDEREL.EVDERELNumbers.IntegerValue(YearValueDataRow, SU.Fields.StateReportYear.ToString) >= 2013 Then
                    View.RowFilter &= " And Reference<>'L'"
                End If
                If View.Count = 0 Then
                    Return New NortaNix.UpdateResults(-999, "There are no reports selected.")
                End If

                ' For each selected report: fetch its chart of accounts, parse its template sheet
                ' into ranges, assign report rows, save, insert, and write the text file when the
                ' report calls for one.
                For Each R In View
                    Names = R(SU.Fields.ReportName.ToString).ToString
                    'Get a complete list of charted funds.
                    aParams = New SqlClient.SqlParameter() _
                        {New SqlClient.SqlParameter("@StateReportKey", R(SU.Fields.StateReportKey.ToString)), _
                         New SqlClient.SqlParameter("@StateReportNameKey", R(SU.Fields.StateReportNameKey.ToString)), _
                         New SqlClient.SqlParameter("@StateReportYearKey", YearValueDataRow(SU.Fields.StateReportYearKey.ToString)), _
                         New SqlClient.SqlParameter("@Reference", Names), _
                         New SqlClient.SqlParameter("@Balance", R(SU.Fields.Balance.ToString)), _
                         New SqlClient.SqlParameter("@Revenue", R(SU.Fields.Revenue.ToString)), _
                         New SqlClient.SqlParameter("@Expense", R(SU.Fields.Expense.ToString)), _
                         New SqlClient.SqlParameter("@AccountTypeID", "7"), _
                         New SqlClient.SqlParameter("@Selected", 0)}
                    ' dsTemp's first table is the chart of accounts. The range passes below filter
                    ' it by fund, code numbers, AccountTypeID and ReportRow, and write ReportRow
                    ' into the matched rows before it is saved.
                    dsTemp = GetDataSet(SU.Procedures.Process.GLStateReportsChartOfAccounts.ToString, aParams, CommandType.StoredProcedure)

                    dvTemp = New DataView(dsTemp.Tables(0))

                    ' ReportRangeTable is rebuilt for each report. Each row holds a report row
                    ' key, a fund range and revenue, program/expense/object or account ranges,
                    ' plus a Pass number that orders the matching.
                    ReportRangeTable = New dsAnnualReports.ReportTemplateDataTable
                    Pass = 0
                    ReportRow = ""

                    ActualSheet = SpreadSheet.Sheets(EVDEREL.EVDERELStrings.StringValue(R.Row, SU.Fields.StateReportNameKey_.ToString))

                    ' Header row 0 names the columns. The scan stops at LASTCOL, which also marks
                    ' the column read for the LASTROW marker. The indexes are not reset between
                    ' reports, so a header missing from a sheet leaves the index found on an
                    ' earlier sheet, or 0 on the first.
                    For cC = 0 To ActualSheet.GetLastNonEmptyColumn(FarPoint.Win.Spread.NonEmptyItemFlag.Data)
                        Select Case ActualSheet.Cells(0, cC).Text
                            Case "LASTCOL"
                                LastCol = cC
                                Exit For
                            Case "AccountTypeCode"
                                AccounTypeCol = cC
                            Case "AccountParts"
                                AccountPartsCol = cC
                            Case "FundCode", "Fund"
                                FundCol = cC
                            Case "ProgramCode"
                                Program1Col = cC
                            Case "FunctionCode"
                                Function1Col = cC
                            Case "ObjectCode"
                                Object1Col = cC
                        End Select
                    Next

                    ComboFund = ""
                    ReportComboFund = ""

                    ' Data rows start at row 1 and end at the last non-empty row or at a LASTROW
                    ' marker. On L and S sheets they also end at a STOP marker in the AccountParts
                    ' column.
                    For cR = 1 To ActualSheet.GetLastNonEmptyRow(FarPoint.Win.Spread.NonEmptyItemFlag.Data)
                        NextPara = ""
                        ' L and S sheets are laid out in sections. The AccountParts column names
                        ' the parse mode for the rows that follow, and the Fund column names the
                        ' fund used by Program-Function rows. Both values stick until a later
                        ' non-empty cell replaces them, and column 0 holds the code text that
                        ' becomes ReportRow.
                        Select Case Names
                            Case "L", "S"
                                If ActualSheet.Cells(cR, AccountPartsCol).Text = "STOP" Then
                                    Exit For
                                End If
                                If ActualSheet.Cells(cR, AccountPartsCol).Text <> "" Then
                                    ComboFund = ActualSheet.Cells(cR, AccountPartsCol).Text
                                End If
                                If ActualSheet.Cells(cR, FundCol).Text <> "" Then
                                    ReportComboFund = ActualSheet.Cells(cR, FundCol).Text
                                End If
                                NextPara = ActualSheet.Cells(cR, 0).Text

                                ' With Option Compare Text this is true for any non-empty text, so
                                ' rows with a blank column 0 add no range.
                                If NextPara > "" Then

                                    ' The substrings need at least eight characters in column 0,
                                    ' or seven for Fund-Account. Shorter text throws
                                    ' ArgumentOutOfRangeException, which ends the run through the
                                    ' outer Catch.
                                    Select Case ComboFund
                                        ' Characters 1–2 give the fund and characters 4–7 the
                                        ' lower revenue code; code text X10-1100 gives fund 10 and
                                        ' revenue 1100.
                                        Case "Fund-Revenue"
                                            'Create the row with the fund and revenue
                                            col = CType(ReportRangeTable.NewRow, dsAnnualReports.ReportTemplateRow)
                                            col.ReportRow = NextPara
                                            col.Fund1 = NextPara.Substring(1, 2)
                                            col.Fund2 = NextPara.Substring(1, 2)
                                            col.Revenue1 = NextPara.Substring(4, 4)
                                            ' ARGet9s supplies the upper end of the range from the
                                            ' lower code, and col.Pass is set from Pass1, which is
                                            ' passed to it with the code.
                                            col.Revenue2 = ARGet9s(col.Revenue1, Pass1)
                                            col.Pass = Pass1
                                            ReportRangeTable.Rows.Add(col)
                                        ' Program is characters 0–2 and function is characters
                                        ' 4–7. The fund comes from the section's Fund column, and
                                        ' every object from 000 to 999 is included. Pass joins two
                                        ' digits, so Pass1 = 1 and Pass2 = 2 give 12.
                                        Case "Program-Function"
                                            'Create the row with the Program and function
                                            col = CType(ReportRangeTable.NewRow, dsAnnualReports.ReportTemplateRow)
                                            col.ReportRow = NextPara
                                            col.Fund1 = ReportComboFund
                                            col.Fund2 = ReportComboFund
                                            col.Program1 = NextPara.Substring(0, 3)
                                            col.Program2 = ARGet9s(col.Program1, Pass1)
                                            col.Expense1 = NextPara.Substring(4, 4)
                                            col.Expense2 = ARGet9s(col.Expense1, Pass2)
                                            col.Object1 = "000"
                                            col.Object2 = "999"
                                            col.Pass = (Pass1 * 10) + Pass2
                                            ReportRangeTable.Rows.Add(col)
                                        Case "Fund-Function"
                                            col = CType(ReportRangeTable.NewRow, dsAnnualReports.ReportTemplateRow)
                                            col.ReportRow = NextPara
                                            col.Fund1 = NextPara.Substring(1, 2)
                                            col.Fund2 = NextPara.Substring(1, 2)
                                            col.Program1 = "000"
                                            col.Program2 = "999"
                                            col.Expense1 = NextPara.Substring(4, 4)
                                            ' A function code of 9999 is widened to the full
                                            ' 0000–9999 range instead of going through ARGet9s.
                                            If col.Expense1 = "9999" Then
                                                col.Expense1 = "0000"
                                                col.Expense2 = "9999"
                                            Else
                                                col.Expense2 = ARGet9s(col.Expense1, Pass1)
                                            End If
                                            col.Object1 = "000"
                                            col.Object2 = "999"
                                            col.Pass = Pass1
                                            ReportRangeTable.Rows.Add(col)
                                        ' Account is characters 4–6. Pass 0 places these rows
                                        ' first, because the account pass walks the view sorted by
                                        ' Pass.
                                        Case "Fund-Account"
                                            col = CType(ReportRangeTable.NewRow, dsAnnualReports.ReportTemplateRow)
                                            col.ReportRow = NextPara
                                            col.Fund1 = NextPara.Substring(1, 2)
                                            col.Fund2 = NextPara.Substring(1, 2)
                                            col.Account1 = NextPara.Substring(4, 3)
                                            col.Account2 = ARGet9s(col.Account1)
                                            col.Pass = 0
                                            ReportRangeTable.Rows.Add(col)
                                    End Select
                                End If
                            ' Other sheets have one line item per row. A two-character Fund cell
                            ' marks a data row, and the sheet row index becomes ReportRow, which
                            ' ND_ARCreateFile later matches against the same index. Any
                            ' AccountTypeCode other than 1, 2 or 3 adds a row with only the fund
                            ' set, and no pass below selects such a row.
                            Case Else
                                If ActualSheet.Cells(cR, FundCol).Text.Length = 2 Then
                                    col = CType(ReportRangeTable.NewRow, dsAnnualReports.ReportTemplateRow)
                                    col.ReportRow = cR.ToString
                                    col.Fund1 = ActualSheet.Cells(cR, FundCol).Text
                                    col.Fund2 = ActualSheet.Cells(cR, FundCol).Text
                                    Select Case ActualSheet.Cells(cR, AccounTypeCol).Text
                                        Case "1"
                                            ' Type 1 rows read their account number from the
                                            ' ProgramCode column.
                                            col.Account1 = ActualSheet.Cells(cR, Program1Col).Text
                                            col.Account2 = ARGet9s(col.Account1, Pass1)
                                            col.Pass = 0
                                        Case "2"
                                            ' Type 2 rows read their revenue code from the
                                            ' FunctionCode column.
                                            col.Revenue1 = ActualSheet.Cells(cR, Function1Col).Text
                                            col.Revenue2 = ARGet9s(col.Revenue1, Pass1)
                                            col.Pass = Pass1
                                        Case "3"
                                            col.Program1 = ActualSheet.Cells(cR, Program1Col).Text
                                            col.Program2 = ARGet9s(col.Program1, Pass1)
                                            col.Expense1 = ActualSheet.Cells(cR, Function1Col).Text
                                            col.Expense2 = ARGet9s(col.Expense1, Pass2)
                                            col.Object1 = ActualSheet.Cells(cR, Object1Col).Text
                                            ' Object 300 is widened to 300–599, with Pass3 set to
                                            ' 2 rather than passed to ARGet9s.
                                            If col.Object1 = "300" Then
                                                col.Object2 = "599"
                                                Pass3 = 2
                                            Else
                                                col.Object2 = ARGet9s(col.Object1, Pass3)
                                            End If
                                            ' Small totals are kept as a sum, and larger ones
                                            ' become a three-digit number. Pass values of 1, 1, 0
                                            ' give 2, while 2, 1, 1 sum to 4 and give 211. Nothing
                                            ' in this method sets the Pass variables back to zero,
                                            ' so a value can carry into the next row.
                                            If Pass1 + Pass2 + Pass3 < 4 Then
                                                col.Pass = Pass1 + Pass2 + Pass3
                                            Else
                                                col.Pass = Pass1 * 100 + Pass2 * 10 + Pass3
                                            End If
                                    End Select
                                    ReportRangeTable.Rows.Add(col)
                                End If
                        End Select
                        ' If no LASTCOL header was found on this sheet, LastCol keeps its earlier
                        ' value and the marker is read from that column.
                        If ActualSheet.Cells(cR, LastCol).Text = "LASTROW" Then
                            Exit For
                        End If
                    Next
                    ActualSheet = Nothing

                    ' AcceptChanges marks the new rows Unchanged. CurrentRows still includes them,
                    ' so the views below see every range row.
                    ReportRangeTable.AcceptChanges()
                    ' Revenue ranges are matched first, ordered by Pass and then by lower revenue
                    ' code. A chart row can be claimed only while its ReportRow is null, so the
                    ' first matching range in this order wins and later overlapping ranges pass it
                    ' by.
                    RowRangeView = New DataView(ReportRangeTable, "Revenue1 is not null", "Pass, Revenue1", DataViewRowState.CurrentRows)

                    For Each dRangeRow In RowRangeView
                        dRangeRow2 = CType(dRangeRow.Row, dsAnnualReports.ReportTemplateRow)
                        With dRangeRow2
                            ' Only revenue chart rows (AccountTypeID 8) that are still unassigned
                            ' and whose Fund and RevenueNumber lie within this range row's bounds
                            ' are matched.
                            dvTemp.RowFilter = "Fund >='" & .Fund1 &
                                                "' And Fund <= '" & .Fund2 &
                                                "' And  RevenueNumber >='" & .Revenue1 &
                                                "' And RevenueNumber <='" & .Revenue2 &
                                                "' And ReportRow is Null And AccountTypeID ='8'"
                            For Each dv As DataRowView In dvTemp
                                dv(SU.Fields.ReportRow.ToString) = .ReportRow.ToString

                            Next
                        End With
                    Next

                    ' Expense ranges need program, function and object bounds, so only
                    ' Program-Function, Fund-Function and type 3 rows qualify. They are applied to
                    ' AccountTypeID 9 rows in order of Pass, then program, function and object.
                    RowRangeView.RowFilter = "Expense1 is not null and Object1 is not null and Program1 is not null"
                    RowRangeView.Sort = "Pass, Program1, Expense1, Object1"

                    For Each dRangeRow In RowRangeView
                        dRangeRow2 = CType(dRangeRow.Row, dsAnnualReports.ReportTemplateRow)
                        With dRangeRow2
                            dvTemp.RowFilter = "Fund >='" & .Fund1 &
                                                "' And Fund <= '" & .Fund2 &
                                                "' And ProgramNumber >='" & .Program1 &
                                                "' And ProgramNumber <='" & .Program2 &
                                                "' And FunctionNumber >='" & .Expense1 &
                                                "' And FunctionNumber <='" & .Expense2 &
                                                "' And ObjectNumber >='" & .Object1 &
                                                "' And ObjectNumber <='" & .Object2 & "' And ReportRow is Null And AccountTypeID ='9'"
                            For Each dv As DataRowView In dvTemp
                                dv(SU.Fields.ReportRow.ToString) = .ReportRow.ToString
                            Next
                        End With
                    Next
                    ' The sort from the expense pass carries over. The fund and account bounds
                    ' filter type 7 rows.
                    RowRangeView.RowFilter = "Account1 is not null"
                    For Each dRangeRow In RowRangeView
                        dRangeRow2 = CType(dRangeRow.Row, dsAnnualReports.ReportTemplateRow)
                        With dRangeRow2
                            dvTemp.RowFilter = "Fund >='" & .Fund1 &
                                                "' And Fund <= '" & .Fund2 &
                                                "' And AccountNumber >='" & .Account1 &
                                                "' And AccountNumber <='" & .Account2 &
                                                "'  And ReportRow is Null And AccountTypeID ='7'"
                            For Each dv As DataRowView In dvTemp
                                dv(SU.Fields.ReportRow.ToString) = .ReportRow.ToString
                            Next
                        End With
                    Next

                    ' dsTemp is passed on with the ReportRow values just assigned, before the
                    ' insert procedure runs.
                    GLStateReportsChartOfAccountsSave(dsTemp)

                    aParams = New SqlClient.SqlParameter() _
                    {
                     New SqlClient.SqlParameter("@FiscalYearEnd", FiscalYearEnd),
                     New SqlClient.SqlParameter("@BudgetYearEnd", DBNull.Value),
                     New SqlClient.SqlParameter("@StateReportKey", R(SU.Fields.StateReportKey.ToString)),
                     New SqlClient.SqlParameter("@StateReportNameKey", R(SU.Fields.StateReportNameKey.ToString)),
                     New SqlClient.SqlParameter("@StateReportYearKey", YearValueDataRow(SU.Fields.StateReportYearKey.ToString)),
                     New SqlClient.SqlParameter("@Reference", Names),
                     New SqlClient.SqlParameter("@CurrentUserKey", NortaNix.SystemSettings.CurrentUserKey)}

                    ' For sheets L and S the second parameter, @BudgetYearEnd, is set to one year
                    ' after FiscalYearEnd instead of null.
                    Select Case EVDEREL.EVDERELStrings.StringValue(R.Row, SU.Fields.StateReportNameKey_.ToString)
                        Case "L", "S"
                            aParams(1).Value = FiscalYearEnd.AddYears(1)
                    End Select

                    ExecuteStoredProcedure(SU.Procedures.Insert.GLStateReportsData.ToString, aParams)
                    ' Only reports A, B and C produce a text file. The prefix is the quoted
                    ' county-district pair and the quoted report year, each followed by a comma,
                    ' so County 05 and District 12 start each line with "05-12",. AccounTypeCol is
                    ' the index found on this report's sheet.
                    Select Case Names
                        Case "A", "B", "C"
                            ND_ARCreateFile(ReportFileName, EVDEREL.EVDERELStrings.StringValue(R.Row, SU.Fields.StateReportNameKey_.ToString), _
                                 Chr(34) & County & "-" & District & Chr(34) & "," & _
                                Chr(34) & YearValueDataRow(SU.Fields.StateReportYear.ToString).ToString & Chr(34) & ",", _
                                 AccounTypeCol,
                                 EVDEREL.EVDERELNumbers.IntegerValue(R.Row, SU.Fields.StateReportNameKey.ToString),
                                 EVDEREL.EVDERELNumbers.IntegerValue(YearValueDataRow, SU.Fields.StateReportYearKey.ToString), SpreadSheet)
                    End Select
                Next
                If Not trn Is Nothing Then trn.Commit()
            Catch ex As Exception
                ND_ARGenerate = SystemExceptionMessage(ex)
                If Not trn Is Nothing Then trn.Rollback()
            End Try
        Finally
            ' The connection is closed if it is open, and it is disposed on every exit, including
            ' the early returns inside the Try.
            If Not cn Is Nothing AndAlso cn.State <> ConnectionState.Closed Then
                cn.Close()
            End If
            cn.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Writes Report&lt;Sheet&gt;.txt into the folder of ReportFileName; only that path's directory
    ''' is used. Values come from the template sheet and the stored report data, and exceptions pass
    ''' to the caller.
    ''' </summary>
    Public Sub ND_ARCreateFile(ByVal ReportFileName As String, ByVal Sheet As String, ByVal Prefix As String, ByVal AccountTypeCol As Integer, ByVal StateReportNameKey As Integer, ByVal StateReportYearKey As Integer, ByVal sprTemplate As SasControls.SuSpread)
        Dim stream As FileStream
        Dim TextView As DataView
        Dim ReportFileNamePrev As String
        Dim FileDir As FileInfo
        Dim ActualSheet As FarPoint.Win.Spread.SheetView
        Dim R As Integer
        Dim Value As String
        Dim amt As Decimal

        Try
            FileDir = New FileInfo(ReportFileName)
            ' A ReportFileName of D:\Out\any.txt with Sheet A gives D:\Out\ReportA.txt.
            ReportFileName = Path.Combine(FileDir.DirectoryName, "Report" & Sheet & ".txt")
            ReportFileNamePrev = ""
            'Create in case it does not exist.
            stream = File.Create(ReportFileName)
            stream.Close()
            ' This StreamWriter constructor overwrites any existing content from the start. Using
            ' disposes it even when a row throws.
            Using writer As StreamWriter = New StreamWriter(ReportFileName)
                ' The header matches the line layout below. The prefix supplies the entity and the
                ' year, five template cells starting at AccountTypeCol supply the codes, and the
                ' amount comes last, unquoted.
                writer.WriteLine("""EducationalEntity"", ""SchoolYear"", ""AccountTypeCode"", ""FundCode"", ""ProgramCode"", ""FunctionCode"", ""ObjectCode"", ""Amount""")
                ' TextView holds every stored data row for this report name key and year key. Its
                ' filter is changed for each template row.
                TextView = GetDataView(SU.Procedures.Search.GLStateReportsData.ToString, New SqlClient.SqlParameter("@" & SU.Fields.StateReportNameKey.ToString, StateReportNameKey), _
                    New SqlClient.SqlParameter("@" & SU.Fields.StateReportYearKey.ToString, StateReportYearKey))

                ActualSheet = sprTemplate.Sheets.Item(Sheet)
                For R = 1 To ActualSheet.GetLastNonEmptyRow(FarPoint.Win.Spread.NonEmptyItemFlag.Data)
                    ' Only template rows with a non-empty account type cell produce a line.
                    If ActualSheet.Cells(R, AccountTypeCol).Text <> "" Then
                        ' ReportRow holds the sheet row index as text, as ND_ARGenerate stored it
                        ' for sheets other than L and S, so row 7 filters on ReportRow='7'.
                        TextView.RowFilter = SU.Fields.ReportRow.ToString & "='" & R.ToString & "'"
                        Value = "0"
                        ' With no stored row the amount is 0, and with several only the first in
                        ' view order is used. The format drops trailing zeros and group
                        ' separators: 1234.50 gives 1234.5 and 1234.567 gives 1234.57.
                        If TextView.Count > 0 Then
                            amt = EVDEREL.EVDERELNumbers.DecimalValue(TextView(0).Row, SU.Fields.BalanceAmount.ToString)
                            Value = amt.ToString("###0.##")
                        End If
                        writer.WriteLine(Prefix & """" & ActualSheet.Cells(R, AccountTypeCol).Text & """," & """" & ActualSheet.Cells(R, AccountTypeCol + 1).Text & """," & """" & ActualSheet.Cells(R, AccountTypeCol + 2).Text & """," & """" & ActualSheet.Cells(R, AccountTypeCol + 3).Text & """," & """" & ActualSheet.Cells(R, AccountTypeCol + 4).Text & """," & Value)
                    End If
                Next
                ActualSheet = Nothing
                writer.Close()
            End Using
        Catch ex As Exception
            ' The bare Throw keeps the original stack trace. ND_ARGenerate's Catch turns the
            ' exception into its result.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Opens the workbook named by FileName from the startup folder, activates Sheet and formats
    ''' it; Pages is passed by reference into the formatting call. Returns the open error unchanged,
    ''' the formatter's result when no exception occurs, or SystemExceptionMessage's result on any
    ''' exception.
    ''' </summary>
    Public Function ND_AREdit(ByRef sprReport As SuSpread, ByVal FileName As String, ByVal Sheet As String, ByVal StateReportNameKey As Integer, _
        ByVal StateReportYearKey As Integer, ByVal CountyNumber As String, ByVal DistrictNumber As String, ByRef Pages() As Integer, ByVal LevyReportColumn As Integer) As NortaNix.UpdateResults
        Dim FundNumbers As Generic.Dictionary(Of String, Integer)
        Dim SubFields As Generic.Dictionary(Of String, Integer)
        Dim col As Integer

        ND_AREdit = New NortaNix.UpdateResults(-999, "Unable to edit report.")

        Try

            ND_AREdit = SpreadSheetOpen(sprReport, Path.Combine(Application.StartupPath, FileName))
            If ND_AREdit.ErrorNumber <> 0 Then
                Exit Function
            End If

            sprReport.ActiveSheet = sprReport.Sheets(Sheet)

            FundNumbers = New Generic.Dictionary(Of String, Integer)
            SubFields = New Generic.Dictionary(Of String, Integer)

            ' SubFields is seeded with AccountParts and Fund at -1 before being passed on.
            SubFields.Add("AccountParts", -1)
            SubFields.Add("Fund", -1)
            ' Under Option Compare Text a sheet named s takes this branch too.
            If Sheet = "S" Then
                With sprReport.ActiveSheet
                    For col = 0 To .GetLastNonEmptyColumn(FarPoint.Win.Spread.NonEmptyItemFlag.Data)
                        ' LASTCOL matches but does nothing, so the scan runs to the last non-empty
                        ' column. A repeated Column 1 or Column 2 header makes Dictionary.Add
                        ' throw, and the Catch turns that into the result.
                        Select Case .Cells(0, col).Text
                            Case "LASTCOL"
                            Case "Column 1"
                                FundNumbers.Add("Actual", col)
                            Case "Column 2"
                                FundNumbers.Add("Budget", col)
                        End Select
                    Next
                End With

                ' For sheet S this result is what the method returns; the CellReplace calls after
                ' it do not change it.
                ND_AREdit = SpreadSheetFormat(sprReport, StateReportNameKey, StateReportYearKey, 0, FundNumbers, SubFields, Nothing, Pages)

                With sprReport
                    ' Each label cell is rewritten as the label followed by the district number,
                    ' the customer name or the county number.
                    .CellReplace(.ActiveSheetIndex, "System No.", "System No: " & DistrictNumber, True)
                    .CellReplace(.ActiveSheetIndex, "System Name", "System Name: " & SystemSettings.CustomerName, True)
                    .CellReplace(.ActiveSheetIndex, "County No.", "County No: " & CountyNumber, True)
                End With
            Else
                ' Other sheets pass an empty FundNumbers together with LevyReportColumn to
                ' ND_LevyFormat, whose result is returned.
                ND_AREdit = ND_LevyFormat(sprReport, StateReportNameKey, StateReportYearKey, FundNumbers, SubFields, CountyNumber, DistrictNumber, _
                LevyReportColumn, Pages)
            End If
        Catch ex As Exception
            ND_AREdit = SystemExceptionMessage(ex)
        End Try
    End Function

End Class
