' Generates GASB state reports from a spreadsheet template. For each selected sheet it reads the
' header row and reference rows into a table of account ranges. It then stamps a report row and
' GASB fund onto matching chart-of-accounts rows and saves them. After each selected report, a
' stored procedure records that report's values for the fiscal year. A second loop handles the
' annual sheets G1 and G2: it edits their source sheets in the same workbook and copies totals
' before saving. Option Compare Text makes every string comparison and Select Case range below
' textual and case-insensitive.
Option Compare Text

Imports ActiveReports6
Imports System.Data.SqlClient
Imports FarPoint.Win
Imports JalnoRen.Interfaces
Imports JalnoRen.SasControls.SuSpread
Imports EVDEREL.Globals
Imports EVDEREL.SpreadExcel
Imports SuDatabase = JalnoRen.Data
Imports SuContext = JalnoRen.SasControls.SuContext
Imports EVDEREL.Controls
Imports EVDEREL

Partial Public Class GeneralLedger
    Inherits SasBusiness

    ''' <summary>
    ''' Returns an UpdateResults whose ErrorNumber is 0 on success. SasForm is read only for its
    ''' Name, COOP is passed straight to the chart-of-accounts query, and StateReportsNames supplies
    ''' one row per report with its Generate flag, sheet names, keys and reference.
    ''' </summary>
    Private Function GASB_Generate(ByVal ds As DataSet, ByVal SasForm As ISasForms, ByVal YearValueDataRow As DataRow, ByVal StateReportsNames As DataTable, ByVal COOP As Boolean) As NortaNix.UpdateResults
        Dim Con As New SqlConnection(ConnectionString)
        Dim Trans As SqlTransaction = Nothing
        ' This starting result is replaced by the SpreadSheetOpen result before any report is
        ' processed, so it only reaches the caller if an exception is raised earlier and turned
        ' into a message.
        Dim UpdateResults As New NortaNix.UpdateResults(-999, "Nothing to generate.")
        ' Declared outside the Try so the Finally block can dispose the workbook on every exit
        ' path, including the early returns.
        Dim wb As JalnoRen.SasControls.SuSpread = Nothing

        Try
            Dim BalSheetAcctLength As Integer
            Dim BalSheetAcct As String = String.Empty
            Dim ExpFunctionLength As Integer
            Dim ExpFunction As String = String.Empty
            Dim ExpObjectLength As Integer
            Dim ExpObject As String = String.Empty
            Dim RevSourceLength As Integer
            Dim RevSource As String = String.Empty
            Dim ExpProgramLength As Integer
            Dim ExpProgram As String = String.Empty
            Dim BalSheetSubLength As Integer
            Dim BalSheetSub As String = String.Empty
            Dim GLFiscalYearEnd As Date
            Dim StateReportYear As Integer
            Dim TemplateFile As String
            ' Used as the part width when ARGetParts splits a row's fund cell into fund ranges.
            Dim FundLocation As Integer = 2
            Dim LastColumn As Integer
            Dim AccountPartsColumn As Integer
            Dim ReferenceWFoundColumn As Integer
            Dim HideRefColumn As Integer
            Dim StateReportKey As Integer
            Dim AnnualReports As dsAnnualReports.ReportTemplateDataTable
            Dim AnnualReportssv As DataView
            Dim DataV As DataView
            Dim ReportsView2 As DataView
            Dim BalanceRow As Integer
            Dim ReportFund As String
            Dim ReportFundLoc As Integer
            ' Maps each fund header text found in row 0 of the current sheet to its column index.
            ' GASBFund receives it when deciding which fund to store on a chart row, and it is
            ' rebuilt for every report.
            Dim Fund As New Dictionary(Of String, Integer)
            Dim CmdParams As SqlParameter()
            Dim ReportSheet As String
            Dim AcctParts As String
            Dim Balance As Boolean
            Dim Expense As Boolean
            Dim Revenue As Boolean
            Dim ReportsView As DataView

            Dim ds2 As DataSet
            Dim View As DataView
            Dim SetupDV As String(,)
            Dim FundApp As String(,)
            Dim CmdParams2 As SqlParameter()
            ' Priority of a range row. Chart rows are matched in ascending Pass order and only
            ' while their ReportRow is still null, so a lower Pass claims an account first.
            Dim Pass As Integer
            Dim Burp As String() = {}

            Dim BurpDR As dsAnnualReports.ReportTemplateRow
            Dim BurpAnnualReportDR As dsAnnualReports.ReportTemplateRow
            Dim Nine As Integer
            Dim Nine2 As Integer
            Dim Burp2 As String(,)
            Dim BurpExpDR As dsAnnualReports.ReportTemplateRow
            Dim Burp3 As String(,)
            Dim Burp4 As String(,)

            ' True while the current block of template rows was labelled with a leading "-". It
            ' becomes the Negative flag on rows built by the Function case.
            Dim Found As Boolean
            Dim GASBYear As Integer
            Dim BurpRecordsFound() As Integer

            ' The year key is sent to every stored procedure below. The template file name is
            ' resolved against the application folder when the workbook is opened.
            StateReportYear = EVDERELNumbers.IntegerValue(YearValueDataRow, NortaNix.SU.Fields.StateReportYearKey.ToString)
            TemplateFile = EVDERELStrings.StringValue(YearValueDataRow, NortaNix.SU.Fields.TemplateFileName.ToString)

            'Obtain the fiscal year end.
            GLFiscalYearEnd = EVDERELDates.DateValue(ds.Tables(0).Rows(0), NortaNix.SU.Fields.GLFiscalYearEnd.ToString, False, False)

            'Call routine to get the length of the Balance Sheet Account and Expense Function parts of the Account Structure.
            DataV = GetDataView(NortaNix.SU.Procedures.Search.SearchGLAccountStructuresByStateCode.ToString)
            ' GetStructurePartLength fills in a part's width and name through its last two
            ' arguments. The width drives range parsing and padding. The name becomes a column
            ' prefix in filters, as in BalSheetAcct & "Number".
            GetStructurePartLength(DataV, "Balance Sheet", "Account", BalSheetAcctLength, BalSheetAcct)
            GetStructurePartLength(DataV, "Expenditure", "Function", ExpFunctionLength, ExpFunction)

            'Call routine to get the length of the Revenue Source and Expense Object parts of the Account Structure.
            Select Case NortaNix.SystemSettings.StructureState
                Case "IA"
                    GetStructurePartLength(DataV, "Revenue", "Source", RevSourceLength, RevSource)
                    GetStructurePartLength(DataV, "Expenditure", "Program", ExpProgramLength, ExpProgram)
                    GetStructurePartLength(DataV, "Expenditure", "Object", ExpObjectLength, ExpObject)
                Case "MO"
                    GetStructurePartLength(DataV, "Revenue", "Revenue Object", RevSourceLength, RevSource)
                    GetStructurePartLength(DataV, "Expenditure", "Expenditure Object", ExpObjectLength, ExpObject)
                Case "ND"
                    GetStructurePartLength(DataV, "Revenue", "Revenue", RevSourceLength, RevSource)
                    GetStructurePartLength(DataV, "Expenditure", "Program", ExpProgramLength, ExpProgram)
                    GetStructurePartLength(DataV, "Expenditure", "Object", ExpObjectLength, ExpObject)
                Case "SD"
                    GetStructurePartLength(DataV, "Balance Sheet", "Sub Account", BalSheetSubLength, BalSheetSub)
                    GetStructurePartLength(DataV, "Revenue", "Revenue", RevSourceLength, RevSource)
                    GetStructurePartLength(DataV, "Expenditure", "Object", ExpObjectLength, ExpObject)
                Case "WY", "NE"
                    GetStructurePartLength(DataV, "Revenue", "Revenue", RevSourceLength, RevSource)
                    GetStructurePartLength(DataV, "Expenditure", "Object", ExpObjectLength, ExpObject)
            End Select

            'Initialize and open the Spreadsheet control.
            wb = New JalnoRen.SasControls.SuSpread

            ' A non-zero error from opening the template ends the run at once, and the Finally
            ' block still disposes the workbook.
            UpdateResults = SpreadSheetOpen(wb, System.IO.Path.Combine(System.Windows.Forms.Application.StartupPath, TemplateFile))
            If UpdateResults.ErrorNumber <> 0 Then
                Return UpdateResults
            End If

            ' ModifiedCurrent limits the view to rows changed since their last AcceptChanges whose
            ' current SRGenerate is True. A row that was already True but never edited is not
            ' generated.
            ReportsView = New DataView(StateReportsNames, NortaNix.SU.Fields.SRGenerate.ToString & "=True", "", DataViewRowState.ModifiedCurrent)

            If ReportsView.Count = 0 Then
                UpdateResults = New NortaNix.UpdateResults(-999, "There are no reports selected.")
                Return UpdateResults
            End If

            'Loop through the table that contains the reports that are going to be generated
            For Each DataRView As DataRowView In ReportsView
                ' This sheet code picks the branch below. The worksheet actually read is named by
                ' the GLSheet field.
                ReportSheet = EVDERELStrings.StringValue(DataRView.Row, "Sheet")

                ' G1, G2 and G7 skip the range mapping, but they still fall through to the
                ' report-values call after this Select. G1 and G2 are then handled again in the
                ' annual loop.
                Select Case ReportSheet
                    Case "G1"
                        'if this gasb1 rows nothing syncronize
                    Case "G2"
                        ' no need to syncrounize 
                    Case "G7"
                    Case Else
                        Balance = EVDERELMisc.BooleanValue(DataRView.Row, NortaNix.SU.Fields.SRBalance.ToString)
                        Expense = EVDERELMisc.BooleanValue(DataRView.Row, NortaNix.SU.Fields.SRExpense.ToString)
                        Revenue = EVDERELMisc.BooleanValue(DataRView.Row, NortaNix.SU.Fields.SRRevenue.ToString)

                        ' Ten parameters, indexes 0 to 9, for the chart-of-accounts query of this
                        ' report.
                        CmdParams = New SqlParameter(9) {}
                        CmdParams(0) = New SqlParameter("@StateReportKey", DataRView.Item(NortaNix.SU.Fields.StateReportKey.ToString))
                        CmdParams(1) = New SqlParameter("@StateReportNameKey", DataRView.Item(NortaNix.SU.Fields.StateReportNameKey.ToString))
                        CmdParams(2) = New SqlParameter("@StateReportYearKey", StateReportYear)
                        CmdParams(3) = New SqlParameter("@Reference", DataRView.Item(NortaNix.SU.Fields.GLReference.ToString))
                        CmdParams(4) = New SqlParameter("@Balance", Balance)
                        CmdParams(5) = New SqlParameter("@Revenue", Revenue)
                        CmdParams(6) = New SqlParameter("@Expense", Expense)
                        CmdParams(7) = New SqlParameter("@AccountTypeID", DBNull.Value)
                        CmdParams(8) = New SqlParameter("@Selected", 0)
                        CmdParams(9) = New SqlParameter("@COOP", COOP)

                        ' The account type is only narrowed when the report covers revenue and
                        ' expense without balance sheet. In every other combination the procedure
                        ' receives DBNull for it.
                        If Revenue And Expense And Not Balance Then
                            CmdParams(7).Value = "7"
                        End If

                        ' ds2 holds the chart rows that the range passes update. It is saved once
                        ' at the end of this report.
                        ds2 = GetDataSet(NortaNix.SU.Procedures.Process.SelectGLChartOfAccounts.ToString, CmdParams, CommandType.StoredProcedure)

                        ' View is the single view reused by every pass. Each pass replaces its
                        ' RowFilter rather than stacking filters.
                        View = New DataView(ds2.Tables(0))

                        AnnualReports = New dsAnnualReports.ReportTemplateDataTable

                        ' With -1 the sheet is treated as having no FundCode column, so each row
                        ' gets the empty fund and the fund-qualified balance passes further down
                        ' are skipped.
                        ReportFundLoc = -1
                        ' When the header row has no PARTS-REF column, references are read from
                        ' column 1.
                        ReferenceWFoundColumn = 1
                        BalanceRow = 0
                        ReportFund = String.Empty
                        Fund = New Dictionary(Of String, Integer)

                        ' All cell reads inside this block target the worksheet named by the
                        ' report's GLSheet field.
                        With wb.Sheets(EVDERELStrings.StringValue(DataRView.Row, NortaNix.SU.Fields.GLSheet.ToString))
                            'Loop through the spreadsheet to obtain various locations of columns.
                            For Col As Integer = 0 To .GetLastNonEmptyColumn(FarPoint.Win.Spread.NonEmptyItemFlag.Data)
                                Select Case .Cells(0, Col).Text
                                    Case "AccountParts"
                                        AccountPartsColumn = Col
                                    Case "PARTS-REF"
                                        ReferenceWFoundColumn = Col
                                    Case "FundCode"
                                        ReportFundLoc = Col
                                    Case "HIDE-REF"
                                        HideRefColumn = Col
                                    Case "LASTCOL"
                                        LastColumn = Col
                                        Exit For
                                    ' Blank, Total, G1 and G2 headers are matched here only so
                                    ' they fall outside the fund cases below.
                                    Case ""
                                    Case "Total"
                                    Case "G1"
                                    Case "G2"
                                    Case "100", "10+"
                                        ' Fund.Add raises an exception on a repeated header. A
                                        ' sheet with two identical fund headers therefore ends the
                                        ' whole run through the Catch block.
                                        Fund.Add(.Cells(0, Col).Text, Col)
                                    ' Under Option Compare Text this is a textual range, so a
                                    ' header like "5" also lies between "01" and "99". The length
                                    ' test then keeps only two-character codes, so "5" is skipped
                                    ' while "07" and "XX" are added.
                                    Case "01" To "99", "XX"
                                        If .Cells(0, Col).Text.Length = 2 Or .Cells(0, Col).Text = "100" Then
                                            Fund.Add(.Cells(0, Col).Text, Col)
                                        End If
                                End Select
                            Next

                            Dim AcctParts2 As String = String.Empty
                            ReportFund = String.Empty
                            Found = False

                            ' Data rows start at 1, below the header row. The loop ends at the
                            ' last non-empty row, a STOP marker in the AccountParts column, or a
                            ' LASTROW marker in the LASTCOL column.
                            For Row As Integer = 1 To .GetLastNonEmptyRow(FarPoint.Win.Spread.NonEmptyItemFlag.Data)
                                AcctParts = String.Empty
                                If .Cells(Row, AccountPartsColumn).Text = "STOP" Then
                                    Exit For ' I want to exit this loop, but still update afterwards
                                End If

                                'Break out the cell location values.
                                If .Cells(Row, AccountPartsColumn).Text <> String.Empty Then
                                    AcctParts2 = .Cells(Row, AccountPartsColumn).Text
                                    Found = False
                                End If


                                ' The fund is read per row, not carried down, so a blank FundCode
                                ' cell means the row applies to no specific fund.
                                If ReportFundLoc >= 0 AndAlso .Cells(Row, ReportFundLoc).Text <> String.Empty Then
                                    ReportFund = .Cells(Row, ReportFundLoc).Text
                                Else
                                    ReportFund = String.Empty
                                End If
                                AcctParts = .Cells(Row, ReferenceWFoundColumn).Text

                                'ReportFund will be numeric, check to see if it is in the list to either show a total or blank in column
                                If ReportFund = String.Empty Then
                                    ' Rows without a fund get Pass 10000 and one empty fund entry.
                                    ' They then match only the passes that filter Fund1 = '', and
                                    ' they sort after fund-specific rows that start at Pass 0.
                                    Pass = 10000
                                    ReDim FundApp(0, 2)
                                    FundApp(0, 0) = "" : FundApp(0, 1) = "" : FundApp(0, 2) = ""
                                Else
                                    Pass = 0
                                    If ReportFund = "10+" Then
                                        ' The "10+" code is kept as a single literal range, "10+"
                                        ' to "10+", instead of being split by ARGetParts.
                                        ReDim FundApp(0, 2)
                                        FundApp(0, 0) = "10+" : FundApp(0, 1) = "10+" : FundApp(0, 2) = "0"
                                    Else
                                        ' Each row of the returned array gives a low bound in
                                        ' column 0 and a high bound in column 1. The loop below
                                        ' builds one set of range rows for each of them.
                                        FundApp = ARGetParts(ReportFund, FundLocation, False)
                                    End If
                                End If

                                ' The dash is removed from AcctParts2 itself, so only the block's
                                ' first row sees it. Found stays True for the rest of the block
                                ' because later rows have blank label cells and do not reset it.
                                If AcctParts2.StartsWith("-") Then
                                    AcctParts2 = AcctParts2.Substring(1)
                                    Found = True
                                End If

                                For Cnt As Integer = 0 To FundApp.GetUpperBound(0) 'if there are mulitple funds and/or each fund code could possibly have a different parts
                                    ' Rows with a blank reference add no ranges. They still count
                                    ' for the LASTROW check after this loop.
                                    If AcctParts > String.Empty Then
                                        Select Case AcctParts2
                                            Case "Account"
                                                ' Each returned row is a low bound, a high bound and
                                                ' a number added to Pass. Rows whose low bound is
                                                ' Nothing are skipped.
                                                SetupDV = ARGetParts(AcctParts, BalSheetAcctLength, True)
                                                For Cnt2 As Integer = 0 To SetupDV.GetUpperBound(0)
                                                    If SetupDV(Cnt2, 0) IsNot Nothing Then
                                                        BurpDR = AnnualReports.NewRow
                                                        BurpDR.ReportRow = .Cells(Row, HideRefColumn).Text
                                                        BurpDR.Fund1 = FundApp(Cnt, 0)
                                                        BurpDR.Fund2 = FundApp(Cnt, 1)
                                                        BurpDR.Account1 = SetupDV(Cnt2, 0)
                                                        BurpDR.Account2 = SetupDV(Cnt2, 1)
                                                        BurpDR.Pass = Pass + EVDERELNumbers.IntegerValue(SetupDV(Cnt2, 2))
                                                        AnnualReports.Rows.Add(BurpDR)
                                                    End If

                                                Next
                                            Case "Account-SubAccount"
                                                ' get account and subaccount 
                                                Burp4 = ARGetParts(AcctParts, BalSheetAcctLength, True)

                                                BurpDR = AnnualReports.NewRow
                                                BurpDR.ReportRow = .Cells(Row, HideRefColumn).Text
                                                BurpDR.Fund1 = FundApp(Cnt, 0)
                                                BurpDR.Fund2 = FundApp(Cnt, 1)
                                                BurpDR.Account1 = Burp4(0, 0)
                                                BurpDR.Account2 = ARGet9s(Burp4(0, 0), Nine)
                                                BurpDR.SubAccount1 = Burp4(0, 1)
                                                BurpDR.SubAccount2 = ARGet9s(Burp4(0, 1), Nine)

                                                BurpDR.Pass = Pass
                                                AnnualReports.Rows.Add(BurpDR)

                                            Case "Revenue"
                                                ' Same bound and Pass layout as the Account case,
                                                ' applied to the revenue source width.
                                                Burp2 = ARGetParts(AcctParts, RevSourceLength, True)
                                                For Cnt2 As Integer = 0 To Burp2.GetUpperBound(0)
                                                    If Burp2(Cnt2, 0) IsNot Nothing Then
                                                        BurpDR = AnnualReports.NewRow
                                                        BurpDR.ReportRow = .Cells(Row, HideRefColumn).Text
                                                        BurpDR.Fund1 = FundApp(Cnt, 0)
                                                        BurpDR.Fund2 = FundApp(Cnt, 1)
                                                        BurpDR.Revenue1 = Burp2(Cnt2, 0)
                                                        BurpDR.Revenue2 = Burp2(Cnt2, 1)
                                                        BurpDR.Pass = Pass + EVDERELNumbers.IntegerValue(Burp2(Cnt2, 2))
                                                        AnnualReports.Rows.Add(BurpDR)
                                                    End If
                                                Next

                                            Case "Revenue-Function"
                                                ' Produces two ranges. The first parsed row is a
                                                ' revenue range. The second parsed row is an expense
                                                ' function range covering every object, and Negative
                                                ' = True on it flags those amounts.
                                                Burp2 = ARGetParts(AcctParts, RevSourceLength, True)
                                                BurpDR = AnnualReports.NewRow
                                                BurpDR.ReportRow = .Cells(Row, HideRefColumn).Text
                                                BurpDR.Fund1 = FundApp(Cnt, 0)
                                                BurpDR.Fund2 = FundApp(Cnt, 1)
                                                BurpDR.Revenue1 = Burp2(0, 0)
                                                BurpDR.Revenue2 = Burp2(0, 1)
                                                BurpDR.Pass = Pass
                                                AnnualReports.Rows.Add(BurpDR)

                                                BurpDR = AnnualReports.NewRow
                                                BurpDR.ReportRow = .Cells(Row, HideRefColumn).Text
                                                BurpDR.Fund1 = FundApp(Cnt, 0)
                                                BurpDR.Fund2 = FundApp(Cnt, 1)
                                                BurpDR.Expense1 = Burp2(1, 0)
                                                BurpDR.Expense2 = Burp2(1, 1)
                                                ' PadRight on an empty string gives all zeros to all
                                                ' nines at the part's width; with width 4 this is
                                                ' "0000" to "9999", which spans every object.
                                                BurpDR.Object1 = String.Empty.PadRight(ExpObjectLength, "0"c)
                                                BurpDR.Object2 = String.Empty.PadRight(ExpObjectLength, "9"c)
                                                BurpDR.Pass = Pass
                                                BurpDR.Negative = True
                                                AnnualReports.Rows.Add(BurpDR)

                                            Case "Function-Object"
                                                ' The reference must contain a comma. Function
                                                ' bounds come from parsing the whole text, and
                                                ' object bounds from the text after the first comma.
                                                ' Without a comma, Burp(1) raises an exception that
                                                ' ends the run.
                                                Burp4 = ARGetParts(AcctParts, ExpFunctionLength, True)
                                                Burp = AcctParts.Split(","c)
                                                Burp3 = ARGetParts(Burp(1), ExpObjectLength, True)

                                                BurpDR = AnnualReports.NewRow
                                                BurpDR.ReportRow = .Cells(Row, HideRefColumn).Text
                                                BurpDR.Fund1 = FundApp(Cnt, 0)
                                                BurpDR.Fund2 = FundApp(Cnt, 1)
                                                ' Program bounds are filled only when the structure
                                                ' has a program part, so the program-aware expense
                                                ' pass can match these rows.
                                                If ExpProgramLength <> 0 Then
                                                    BurpDR.Program1 = String.Empty.PadRight(ExpProgramLength, "0"c)
                                                    BurpDR.Program2 = String.Empty.PadRight(ExpProgramLength, "9"c)
                                                End If
                                                BurpDR.Expense1 = Burp4(0, 0)
                                                BurpDR.Expense2 = Burp4(0, 1)
                                                BurpDR.Object1 = Burp3(0, 0)
                                                BurpDR.Object2 = Burp3(0, 1)
                                                BurpDR.Pass = Pass
                                                AnnualReports.Rows.Add(BurpDR)

                                            Case "Function,Object"
                                                ' Unlike Function-Object, this builds two
                                                ' independent ranges: the function range across all
                                                ' objects, and all functions across the object
                                                ' range. A chart account matching either is claimed
                                                ' by this report row.
                                                Burp4 = ARGetParts(AcctParts, ExpFunctionLength, True)
                                                Burp = AcctParts.Split(","c)
                                                Burp2 = ARGetParts(Burp(1), ExpObjectLength, True)

                                                BurpDR = AnnualReports.NewRow
                                                BurpDR.ReportRow = .Cells(Row, HideRefColumn).Text
                                                BurpDR.Fund1 = FundApp(Cnt, 0)
                                                BurpDR.Fund2 = FundApp(Cnt, 1)
                                                BurpDR.Expense1 = Burp4(0, 0)
                                                BurpDR.Expense2 = Burp4(0, 1)
                                                BurpDR.Object1 = String.Empty.PadRight(ExpObjectLength, "0"c)
                                                BurpDR.Object2 = String.Empty.PadRight(ExpObjectLength, "9"c)
                                                BurpDR.Pass = Pass
                                                AnnualReports.Rows.Add(BurpDR)

                                                BurpDR = AnnualReports.NewRow
                                                BurpDR.ReportRow = .Cells(Row, HideRefColumn).Text
                                                BurpDR.Fund1 = FundApp(Cnt, 0)
                                                BurpDR.Fund2 = FundApp(Cnt, 1)
                                                BurpDR.Expense1 = String.Empty.PadRight(ExpFunctionLength, "0"c)
                                                BurpDR.Expense2 = String.Empty.PadRight(ExpFunctionLength, "9"c)
                                                BurpDR.Object1 = Burp2(0, 0)
                                                BurpDR.Object2 = Burp2(0, 1)
                                                BurpDR.Pass = Pass
                                                AnnualReports.Rows.Add(BurpDR)

                                            Case "Function-Program"

                                                BurpExpDR = AnnualReports.NewRow
                                                BurpExpDR.ReportRow = .Cells(Row, HideRefColumn).Text
                                                BurpExpDR.Fund1 = FundApp(Cnt, 0)
                                                BurpExpDR.Fund2 = FundApp(Cnt, 1)

                                                ' Fixed positions: the function is the first
                                                ' ExpFunctionLength characters and the program
                                                ' starts one character later. With widths 4 and 3,
                                                ' "1000-200" gives function "1000" and program
                                                ' "200". A shorter text makes Substring throw.
                                                BurpExpDR.Program1 = AcctParts.Substring(ExpFunctionLength + 1, ExpProgramLength)
                                                BurpExpDR.Program2 = ARGet9s(BurpExpDR.Program1, Nine)

                                                BurpExpDR.Expense1 = AcctParts.Substring(0, ExpFunctionLength)
                                                BurpExpDR.Expense2 = ARGet9s(BurpExpDR.Expense1, Nine2)
                                                BurpExpDR.Object1 = String.Empty.PadRight(ExpObjectLength, "0"c)
                                                BurpExpDR.Object2 = String.Empty.PadRight(ExpObjectLength, "9"c)

                                                ' Nine and Nine2 are handed to ARGet9s with the
                                                ' program and function values and then folded into
                                                ' the priority. With Pass 0, Nine 1 and Nine2 2, the
                                                ' row sorts at 12.
                                                BurpExpDR.Pass = Pass + (Nine * 10) + Nine2
                                                AnnualReports.Rows.Add(BurpExpDR)
                                            Case "Function"
                                                ' Each parsed function range becomes one row
                                                ' covering all objects and, when present, all
                                                ' programs.
                                                Burp2 = ARGetParts(AcctParts, ExpFunctionLength, True)
                                                For Cnt2 As Integer = 0 To Burp2.GetUpperBound(0)

                                                    If Burp2(Cnt2, 0) IsNot Nothing Then
                                                        BurpAnnualReportDR = AnnualReports.NewRow
                                                        BurpAnnualReportDR.ReportRow = .Cells(Row, HideRefColumn).Text
                                                        BurpAnnualReportDR.Fund1 = FundApp(Cnt, 0)
                                                        BurpAnnualReportDR.Fund2 = FundApp(Cnt, 1)
                                                        BurpAnnualReportDR.Expense1 = Burp2(Cnt2, 0)
                                                        BurpAnnualReportDR.Expense2 = Burp2(Cnt2, 1)
                                                        If ExpProgramLength <> 0 Then
                                                            BurpAnnualReportDR.Program1 = String.Empty.PadRight(ExpProgramLength, "0"c)
                                                            BurpAnnualReportDR.Program2 = String.Empty.PadRight(ExpProgramLength, "9"c)
                                                        End If
                                                        BurpAnnualReportDR.Object1 = String.Empty.PadRight(ExpObjectLength, "0"c)
                                                        BurpAnnualReportDR.Object2 = String.Empty.PadRight(ExpObjectLength, "9"c)
                                                        ' The range's own number is scaled by 10 and 3 is
                                                        ' added. For example, Pass 0 with a parsed value of
                                                        ' 2 gives 23, placing it between other ranges whose
                                                        ' values were set directly.
                                                        BurpAnnualReportDR.Pass = Pass + (EVDERELNumbers.IntegerValue(Burp2(Cnt2, 2)) * 10) + 3
                                                        ' Carries the "-" marker of the block's label onto
                                                        ' every function range in that block.
                                                        BurpAnnualReportDR.Negative = Found
                                                        AnnualReports.Rows.Add(BurpAnnualReportDR)
                                                    End If
                                                Next
                                            Case "Object"
                                                ' Each parsed object range becomes one row covering
                                                ' every function and, when present, every program.
                                                Burp3 = ARGetParts(AcctParts, ExpObjectLength, True)

                                                For Cnt2 As Integer = 0 To Burp3.GetUpperBound(0)

                                                    If Burp3(Cnt2, 0) IsNot Nothing Then
                                                        BurpAnnualReportDR = AnnualReports.NewRow
                                                        BurpAnnualReportDR.ReportRow = .Cells(Row, HideRefColumn).Text
                                                        BurpAnnualReportDR.Fund1 = FundApp(Cnt, 0)
                                                        BurpAnnualReportDR.Fund2 = FundApp(Cnt, 1)
                                                        If ExpProgramLength <> 0 Then
                                                            BurpAnnualReportDR.Program1 = String.Empty.PadRight(ExpProgramLength, "0"c)
                                                            BurpAnnualReportDR.Program2 = String.Empty.PadRight(ExpProgramLength, "9"c)
                                                        End If
                                                        BurpAnnualReportDR.Expense1 = String.Empty.PadRight(ExpFunctionLength, "0"c)
                                                        BurpAnnualReportDR.Expense2 = String.Empty.PadRight(ExpFunctionLength, "9"c)

                                                        BurpAnnualReportDR.Object1 = Burp3(Cnt2, 0)
                                                        BurpAnnualReportDR.Object2 = Burp3(Cnt2, 1)
                                                        BurpAnnualReportDR.Pass = Pass + EVDERELNumbers.IntegerValue(Burp3(Cnt2, 2))
                                                        AnnualReports.Rows.Add(BurpAnnualReportDR)
                                                    End If
                                                Next

                                        End Select
                                    End If ' part part found


                                Next

                                ' The LASTROW check runs after the current row's ranges are built,
                                ' so the marked row is still mapped.
                                If .Cells(Row, LastColumn).Text = "LASTROW" Then
                                    Exit For
                                End If
                            Next
                        End With

                        AnnualReports.AcceptChanges()

                        ' Revenue ranges are applied first, in Pass then Revenue1 order. The
                        ' filter compares text columns with quoted bounds, so accounts stored as
                        ' fixed-width zero-padded numbers compare as numbers would.
                        AnnualReportssv = New DataView(AnnualReports, "Revenue1 is not null", "Pass, Revenue1", DataViewRowState.CurrentRows)
                        For Each BurpRowView As DataRowView In AnnualReportssv
                            BurpAnnualReportDR = BurpRowView.Row
                            ' The ReportRow is null test gives the first matching range the
                            ' account. If 1000-1999 at Pass 0 comes before 1100-1199 at Pass 5,
                            ' account 1150 goes to the first one. These filters do not test Fund.
                            View.RowFilter = RevSource & "Number >='" & BurpAnnualReportDR.Revenue1 & "' And " & RevSource & "Number <='" & BurpAnnualReportDR.Revenue2 & "' and ReportRow is null"
                            For Each DR As DataRowView In View
                                DR.Item(NortaNix.SU.Fields.GLStateReportsChartOfAccountsReportRow.ToString) = BurpAnnualReportDR.ReportRow.ToString
                                ' GASBFund works out the fund value from the chart row, this
                                ' sheet's fund columns and the sheet code.
                                DR.Item(NortaNix.SU.Fields.GLGASBFund.ToString) = GASBFund(DR.Row, Fund, ReportSheet)
                            Next
                        Next

                        ' The program part exists only for some states, so two forms of the
                        ' expense filter are used. Range rows without Program1 are matched only
                        ' when the structure has no program part.
                        If ExpProgramLength > 0 Then
                            AnnualReportssv.RowFilter = "Expense1 is not null and Object1 is not null and Program1 is not null"
                            AnnualReportssv.Sort = "Pass, Expense1, Program1, Object1"
                            For Each BurpRowView As DataRowView In AnnualReportssv
                                BurpAnnualReportDR = BurpRowView.Row
                                View.RowFilter = ExpFunction & "Number >='" & BurpAnnualReportDR.Expense1 & "' And " & ExpFunction & "Number <='" & BurpAnnualReportDR.Expense2 & "' And " & _
                                                    ExpObject & "Number >='" & BurpAnnualReportDR.Object1 & "' And " & ExpObject & "Number <='" & BurpAnnualReportDR.Object2 & "' And " & _
                                                    ExpProgram & "Number >='" & BurpAnnualReportDR.Program1 & "' And " & ExpProgram & "Number <='" & BurpAnnualReportDR.Program2 & "' And " & _
                                                    " ReportRow is null "
                                For Each DR As DataRowView In View
                                    DR.Item(NortaNix.SU.Fields.GLStateReportsChartOfAccountsReportRow.ToString) = BurpAnnualReportDR.ReportRow.ToString
                                    DR.Item(NortaNix.SU.Fields.GLGASBFund.ToString) = GASBFund(DR.Row, Fund, ReportSheet)
                                    ' The SRACAmount field receives the range's Negative flag,
                                    ' True for rows from the Revenue-Function expense range or
                                    ' from a dash-labelled Function block.
                                    DR.Item(NortaNix.SU.Fields.SRACAmount.ToString) = BurpAnnualReportDR.Negative
                                Next
                            Next

                        Else
                            ' Rows built with Program1 set are excluded here. These rows are
                            ' matched on function and object bounds only.
                            AnnualReportssv.RowFilter = "Expense1 is not null and Object1 is not null and Program1 is  null"
                            AnnualReportssv.Sort = "Pass, Expense1,  Object1"
                            For Each BurpRowView As DataRowView In AnnualReportssv
                                BurpAnnualReportDR = BurpRowView.Row
                                View.RowFilter = ExpFunction & "Number >='" & BurpAnnualReportDR.Expense1 & "' And " & ExpFunction & "Number <='" & BurpAnnualReportDR.Expense2 & "' And " & _
                                                    ExpObject & "Number >='" & BurpAnnualReportDR.Object1 & "' And " & ExpObject & "Number <='" & BurpAnnualReportDR.Object2 & "' And " & _
                                                    " ReportRow is null "
                                For Each DR As DataRowView In View
                                    DR.Item(NortaNix.SU.Fields.GLStateReportsChartOfAccountsReportRow.ToString) = BurpAnnualReportDR.ReportRow.ToString
                                    DR.Item(NortaNix.SU.Fields.GLGASBFund.ToString) = GASBFund(DR.Row, Fund, ReportSheet)
                                    DR.Item(NortaNix.SU.Fields.SRACAmount.ToString) = BurpAnnualReportDR.Negative
                                Next
                            Next

                        End If

                        ' Fund-qualified balance ranges run only when the sheet has a FundCode
                        ' column. Sub-account ranges are applied before plain account ranges, so
                        ' the more specific match claims a chart row first.
                        If ReportFundLoc >= 0 Then
                            AnnualReportssv.RowFilter = "Fund1<>'' And Account1 is not null And SubAccount1 is not null"
                            AnnualReportssv.Sort = "Pass, Fund1, Account1, SubAccount1"
                            For Each BurpRowView As DataRowView In AnnualReportssv
                                BurpAnnualReportDR = BurpRowView.Row
                                ' Fund bounds are compared as text, just like the account parts.
                                ' The "10+" entry matches only a Fund value of exactly "10+".
                                View.RowFilter = "Fund >= '" & BurpAnnualReportDR.Fund1 & "' And Fund <= '" & BurpAnnualReportDR.Fund2 & "' And " & _
                                                    BalSheetAcct & "Number >='" & BurpAnnualReportDR.Account1 & "' And " & BalSheetAcct & "Number <='" & BurpAnnualReportDR.Account2 & "' And " & _
                                                    BalSheetSub & "Number >='" & BurpAnnualReportDR.SubAccount1 & "' And " & _
                                                    BalSheetSub & "Number <='" & BurpAnnualReportDR.SubAccount2 & "' And ReportRow is null "
                                For Each DR As DataRowView In View
                                    DR.Item(NortaNix.SU.Fields.GLStateReportsChartOfAccountsReportRow.ToString) = BurpAnnualReportDR.ReportRow.ToString
                                    DR.Item(NortaNix.SU.Fields.GLGASBFund.ToString) = GASBFund(DR.Row, Fund, ReportSheet)
                                Next
                            Next

                            ' Account-only ranges for a fund pick up the balance accounts the
                            ' sub-account pass left with a null ReportRow.
                            AnnualReportssv.RowFilter = "Fund1<>'' And Account1 is not null And SubAccount1 is null"
                            AnnualReportssv.Sort = "Pass, Fund1, Account1"
                            For Each BurpRowView As DataRowView In AnnualReportssv
                                BurpAnnualReportDR = BurpRowView.Row
                                View.RowFilter = "Fund >= '" & BurpAnnualReportDR.Fund1 & "' And Fund <= '" & BurpAnnualReportDR.Fund2 & "' And " & _
                                                    BalSheetAcct & "Number >='" & BurpAnnualReportDR.Account1 & "' And " & BalSheetAcct & "Number <='" & BurpAnnualReportDR.Account2 & "' And ReportRow is null "
                                For Each DR As DataRowView In View
                                    DR.Item(NortaNix.SU.Fields.GLStateReportsChartOfAccountsReportRow.ToString) = BurpAnnualReportDR.ReportRow.ToString
                                    DR.Item(NortaNix.SU.Fields.GLGASBFund.ToString) = GASBFund(DR.Row, Fund, ReportSheet)
                                Next
                            Next

                        End If
                        ' Ranges from rows without a fund apply to balance accounts of any fund.
                        ' They run after the fund-qualified passes, so they only claim accounts
                        ' those passes left unassigned.
                        AnnualReportssv.RowFilter = "Fund1='' And Account1 is not null And SubAccount1 is not null"
                        AnnualReportssv.Sort = "Pass,  Account1, SubAccount1"
                        For Each BurpRowView As DataRowView In AnnualReportssv
                            BurpAnnualReportDR = BurpRowView.Row
                            View.RowFilter = BalSheetAcct & "Number >='" & BurpAnnualReportDR.Account1 & "' And " & BalSheetAcct & "Number <='" & BurpAnnualReportDR.Account2 & "' And " & _
                                                BalSheetSub & "Number >='" & BurpAnnualReportDR.SubAccount1 & "' And " & _
                                                BalSheetSub & "Number <='" & BurpAnnualReportDR.SubAccount2 & "' And ReportRow is null "

                            For Each DR As DataRowView In View
                                DR.Item(NortaNix.SU.Fields.GLStateReportsChartOfAccountsReportRow.ToString) = BurpAnnualReportDR.ReportRow.ToString
                                DR.Item(NortaNix.SU.Fields.GLGASBFund.ToString) = GASBFund(DR.Row, Fund, ReportSheet)
                            Next
                        Next

                        ' Last balance pass. Account-only ranges without a fund take whatever
                        ' balance accounts are still unassigned.
                        AnnualReportssv.RowFilter = "Fund1='' And Account1 is not null And SubAccount1 is null"
                        AnnualReportssv.Sort = "Pass,  Account1"
                        For Each BurpRowView As DataRowView In AnnualReportssv
                            BurpAnnualReportDR = BurpRowView.Row
                            View.RowFilter = BalSheetAcct & "Number >='" & BurpAnnualReportDR.Account1 & "' And " & BalSheetAcct & "Number <='" & BurpAnnualReportDR.Account2 & "' and ReportRow is null"
                            For Each DR As DataRowView In View
                                DR.Item(NortaNix.SU.Fields.GLStateReportsChartOfAccountsReportRow.ToString) = BurpAnnualReportDR.ReportRow.ToString
                                DR.Item(NortaNix.SU.Fields.GLGASBFund.ToString) = GASBFund(DR.Row, Fund, ReportSheet)
                            Next
                        Next

                        ' Saves the ReportRow, GASB fund and SRACAmount values stamped on ds2 for
                        ' this report before its values are added below.
                        GLStateReportsChartOfAccountsSave(ds2)
                End Select

                ' Runs for every selected report, whatever branch it took above, and records its
                ' values for the fiscal year end.
                CmdParams = New SqlParameter(6) {}
                CmdParams(0) = New SqlParameter("@FiscalYearEnd", GLFiscalYearEnd)
                CmdParams(1) = New SqlParameter("@Reference", DataRView.Row.Item(NortaNix.SU.Fields.GLReference.ToString))
                CmdParams(2) = New SqlParameter("@ReversingGAAP", DBNull.Value)
                CmdParams(3) = New SqlParameter("@StateReportNameKey", DataRView.Item(NortaNix.SU.Fields.StateReportNameKey.ToString))
                CmdParams(4) = New SqlParameter("@StateReportYearKey", StateReportYear)
                CmdParams(5) = New SqlParameter("@BalanceChangeRow", DBNull.Value)
                CmdParams(6) = New SqlParameter("@CreatedByUserKey", NortaNix.SystemSettings.CurrentUserKey)

                ' Only G10c sends an explicit False for ReversingGAAP. G10 sends a balance-change
                ' row only when called from the GeneralLedgerStateReports2 form. All other sheets
                ' send DBNull for both.
                If ReportSheet = "G10c" Then
                    CmdParams(2).Value = False
                ElseIf ReportSheet = "G10" Then
                    If SasForm.Name = NortaNix.SU.Forms.GeneralLedgerStateReports2.ToString Then
                        CmdParams(5).Value = "002"
                    End If
                End If


                ExecuteStoredProcedure(NortaNix.SU.Procedures.Insert.AddGLStateReportValues.ToString, CmdParams)

            Next
            ' annual
            ReportsView.RowFilter = NortaNix.SU.Fields.SRGenerate.ToString & "=True And " & NortaNix.SU.Fields.GLSheet.ToString & " in ('G1','G2')"
            ' Built over all current rows, whether selected or not, so the keys of the G3 to G6
            ' source sheets can be found here.
            ReportsView2 = New DataView(StateReportsNames)

            For Each ReportView1 As DataRowView In ReportsView

                ReportSheet = EVDERELStrings.StringValue(ReportView1.Row, NortaNix.SU.Fields.GLSheet.ToString)
                ' Reset to a one-element array for each annual report before the GASBEdit calls
                ' use it.
                ReDim BurpRecordsFound(0)

                Dim GASBAnnual As DataSet
                StateReportKey = EVDERELNumbers.IntegerValue(ReportView1.Row, NortaNix.SU.Fields.StateReportNameKey.ToString)

                CmdParams = New SqlParameter(1) {}
                CmdParams(0) = New SqlParameter("@StateReportNameKey", StateReportKey)
                CmdParams(1) = New SqlParameter("@StateReportYearKey", StateReportYear)
                ' CmdParams2 refers to the same array as CmdParams.
                CmdParams2 = CmdParams
                ' GASBAnnual holds this annual report's saved values. It is passed to each
                ' GASB_CopyTotals call below and saved once they are done.
                GASBAnnual = GetDataSet(NortaNix.SU.Procedures.Search.SearchGLStateReportNames.ToString, CmdParams2, CommandType.StoredProcedure)

                Select Case ReportSheet
                    'copy gasb 3 total to gasb 1, only after all tabs are ran do you save
                    Case "G1"
                        ReportsView2.RowFilter = NortaNix.SU.Fields.GLSheet.ToString & "='G3'"
                        ' Item(0) needs a G3 row in StateReportsNames. Without one, an exception
                        ' ends the whole run through the Catch block.
                        GASBYear = EVDERELNumbers.IntegerValue(ReportsView2.Item(0).Row, NortaNix.SU.Fields.StateReportNameKey.ToString)
                        ' The G3 sheet is edited under its own report key before its totals are
                        ' copied into G1 with the "03" argument. The G5 pair below copies with
                        ' "05".
                        GASBEdit(wb, TemplateFile, "G3", String.Empty, GASBYear, StateReportYear, 0, BurpRecordsFound)
                        GASB_CopyTotals(wb, StateReportKey, StateReportYear, "G1", "03", False, GASBAnnual)

                        ReportsView2.RowFilter = NortaNix.SU.Fields.GLSheet.ToString & "='G5'"
                        GASBYear = EVDERELNumbers.IntegerValue(ReportsView2.Item(0).Row, NortaNix.SU.Fields.StateReportNameKey.ToString)
                        GASBEdit(wb, TemplateFile, "G5", String.Empty, GASBYear, StateReportYear, 0, BurpRecordsFound)
                        GASB_CopyTotals(wb, StateReportKey, StateReportYear, "G1", "05", False, GASBAnnual)

                    Case "G2"
                        ' G2 is edited under its own key first. G4 and G6 are then edited, and
                        ' their totals are copied into G2 with an empty argument.
                        GASBEdit(wb, TemplateFile, "G2", String.Empty, StateReportKey, StateReportYear, 0, BurpRecordsFound)

                        ReportsView2.RowFilter = NortaNix.SU.Fields.GLSheet.ToString & "='G4'"
                        GASBYear = EVDERELNumbers.IntegerValue(ReportsView2.Item(0).Row, NortaNix.SU.Fields.StateReportNameKey.ToString)
                        GASBEdit(wb, TemplateFile, "G4", String.Empty, GASBYear, StateReportYear, 0, BurpRecordsFound)
                        GASB_CopyTotals(wb, StateReportKey, StateReportYear, "G2", String.Empty, False, GASBAnnual)

                        ReportsView2.RowFilter = NortaNix.SU.Fields.GLSheet.ToString & "='G6'"
                        GASBYear = EVDERELNumbers.IntegerValue(ReportsView2.Item(0).Row, NortaNix.SU.Fields.StateReportNameKey.ToString)
                        GASBEdit(wb, TemplateFile, "G6", String.Empty, GASBYear, StateReportYear, 0, BurpRecordsFound)
                        GASB_CopyTotals(wb, StateReportKey, StateReportYear, "G2", String.Empty, False, GASBAnnual)

                End Select

                ' Any error from saving stops the loop, so later annual reports are not processed
                ' and that error is returned.
                UpdateResults = GLStateReportsValuesSave(GASBAnnual)

                If UpdateResults.ErrorNumber <> 0 Then
                    Return UpdateResults
                End If

            Next

            If Not Trans Is Nothing Then
                'Commit the transaction.
                Trans.Commit()
            End If
        Catch myException As Exception
            ' Any exception becomes the returned result instead of being rethrown, so callers must
            ' check ErrorNumber.
            UpdateResults = SystemExceptionMessage(myException)
            If Not Trans Is Nothing Then
                Trans.Rollback()
            End If

        Finally
            ' Comparing the state with Closed and then with False is True only while the
            ' connection is not closed.
            If Not Con Is Nothing Then
                If Con.State = ConnectionState.Closed = False Then
                    Con.Close()
                End If
            End If
            Con.Dispose()
            ' Disposing here also frees the workbook after the early returns inside the Try.
            If wb IsNot Nothing Then
                wb.Dispose()
            End If
        End Try

        ' With no error, this is the result of the last annual save or, when no G1 or G2 report
        ' ran, the result from opening the template.
        Return UpdateResults
    End Function

End Class
