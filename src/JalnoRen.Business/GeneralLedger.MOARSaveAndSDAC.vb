Option Compare Text

Imports NortaNix
Imports JalnoRen.SasControls
Imports FarPoint.Win.Spread

Partial Public Class GeneralLedger
    Inherits SasBusiness

#Region "Annual Reports"


    ''' <summary>
    ''' Give a data table and a template filename, bring back any valid data.
    ''' </summary>
    ''' <param name="dtDistricts">The data table to populate.</param>
    ''' <param name="StateReportFileName">The name of the report file.</param>
    ''' <remarks>Read an particular state report spreadsheet.  The data is simply the districts on the "Districts" tab.  Needed
    ''' given the weird way the CA state report is created.</remarks>
    Public Function MO_ReadDistricts(ByRef dtDistricts As DataTable, ByVal StateReportFileName As String) As UpdateResults

        Dim UpdateResults As New UpdateResults(0, "")
        ' The template path is relative to the application's startup folder, not the current
        ' directory.
        Dim fi As New System.IO.FileInfo(System.IO.Path.Combine(System.Windows.Forms.Application.StartupPath, StateReportFileName))
        Dim sprReport As SuSpread
        Dim sCell As String
        Dim ctr As Integer

        Try

            sprReport = New SuSpread

            If fi.Exists Then
                sprReport.OpenExcel(fi.FullName, FarPoint.Excel.ExcelOpenFlags.NoFlagsSet)
            Else
                Return New UpdateResults(-999, "Cannot find report template: " & fi.FullName)
            End If
            ' Clearing this makes the error message below fall back to the plain file name once
            ' the template has been opened.
            fi = Nothing

            ' Adding fails if the table already has these columns, so dtDistricts must arrive
            ' without them.
            dtDistricts.Columns.Add(SU.Fields.DistrictCode.ToString)
            dtDistricts.Columns.Add("DistrictName")

            With sprReport.Sheets("Districts")
                ' Row 0 is the header. Column 0 holds the code and column 1 the name, and rows
                ' with a blank code are skipped.
                For ctr = 1 To .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
                    sCell = .Cells(ctr, 0).Text
                    If sCell <> "" Then
                        dtDistricts.Rows.Add(New Object() {sCell, .Cells(ctr, 1).Text})
                    End If
                Next ctr
            End With
            ' Accepting marks the loaded rows Unchanged, so later change tracking on the table
            ' starts from here.
            dtDistricts.AcceptChanges()


        Catch ex As Exception
            ' Any failure after the template is found, including reading the sheet, is reported as
            ' an open error.
            UpdateResults = New UpdateResults(-999, "Error opening report template: " & If(fi Is Nothing, StateReportFileName, fi.FullName))
        End Try

        Return UpdateResults

    End Function
#Region "California ADA"

#Region "Statement of Revenue and Expenditures"
    ''' <summary>
    ''' Save data from the spreadsheet to the database.
    ''' </summary>
    ''' <param name="sprReport"></param>
    ''' <param name="StateReportKey"></param>
    ''' <param name="StateReportNameKey"></param>
    ''' <param name="StateReportYearKey"></param>
    ''' <param name="Budget"></param>
    ''' <returns>UpdateResults</returns>
    ''' <remarks>this is a stripped down version of a more generic version within this file.</remarks>
    Private Function MO_ARSave(ByRef sprReport As SuSpread, ByVal StateReportKey As Integer, ByVal StateReportNameKey As Integer, _
                                 ByVal StateReportYearKey As Integer, ByVal Budget As Boolean) As UpdateResults

        Dim UpdateResults As New UpdateResults(0, "")
        Dim dctGLFields As Dictionary(Of String, Integer)
        Dim dctGLAccounts As Dictionary(Of String, Integer)
        Dim intGLField As Integer
        Dim strGLField As String
        Dim Sheet As SheetView


        Try

            dctGLFields = New Dictionary(Of String, Integer)
            dctGLAccounts = New Dictionary(Of String, Integer)

            'Go through the spreadsheet.
            Sheet = sprReport.ActiveSheet
            For intGLField = 0 To Sheet.GetLastNonEmptyColumn(NonEmptyItemFlag.Data)
                strGLField = Sheet.Cells(0, intGLField).Text.ToUpper
                If strGLField = "LASTCOL" Then Exit For
                If strGLField = "" Then Continue For
                ' Option Compare Text makes this a case-insensitive range test, so headers such as
                ' "HIDE-FUNC" and "HIDE-OBJ" stay out of the field list, while a header sorting
                ' after "HIDE-ZZ", such as "HIDE-ZZZ", is kept.
                If strGLField >= "HIDE-" AndAlso strGLField <= "HIDE-zz" Then Continue For
                ' Keys keep the header's original case while the tests above ignore case. A
                ' repeated header throws and comes back as an error result.
                dctGLFields.Add(Sheet.Cells(0, intGLField).Text, intGLField)
            Next intGLField
            Sheet = Nothing

            'Save the spread sheet.
            UpdateResults = SpreadSheetSave(sprReport, StateReportNameKey, StateReportYearKey, 0, 0, Budget, dctGLFields, dctGLAccounts, Nothing)

        Catch ex As Exception
            UpdateResults = SystemExceptionMessage(ex)
        End Try

        Return UpdateResults

    End Function

    ''' <summary>
    ''' Writes one fixed-width text file per report in dvReports after MO_AREdit fills sprReport.
    ''' The active sheet supplies fields in row 0 and accounts in column 0. Returns the first
    ''' failure, otherwise success, including when dvReports is empty.
    ''' </summary>
    Public Function MO_CreateFile(ByVal ds As DataSet, ByVal YearValueDataRow As DataRow, _
                                   ByVal dvReports As DataView, ByVal ReportFileName As String, _
                                   ByVal Budget As Boolean, ByVal sprReport As SuSpread) As UpdateResults

        Dim UpdateResults As New UpdateResults(-999, "Nothing to generate.")
        Dim DistrictCode As String
        Dim YearPrepared As String
        Dim PreparationDate As DateTime
        Dim StateReportYearKey As Integer
        Dim FirstPart As String
        Dim drvRow As DataRowView
        Dim ReportType As String                          'Detail, Support or Summary
        Dim StateReportNameKey As Integer
        Dim fs As IO.FileStream
        Dim ColumnList() As Integer  'Since not fixed layout, we need something else.
        Dim Writer As System.IO.StreamWriter
        Dim dctGLFields As Dictionary(Of String, Integer)         'This a dictionary of the fields to be exported.
        Dim sbReport As System.Text.StringBuilder
        Dim GLField As Integer
        Dim GLFieldName As String
        Dim Row As Integer
        Dim GLAccountNo As String
        Dim kvp As KeyValuePair(Of String, Integer)

        Try

            'Gather information.
            DistrictCode = EVDEREL.EVDERELStrings.StringValue(ds.Tables(0).Rows(0), SU.Fields.DistrictCode.ToString)
            YearPrepared = EVDEREL.EVDERELStrings.StringValue(YearValueDataRow, SU.Fields.StateReportYear.ToString)
            StateReportYearKey = EVDEREL.EVDERELNumbers.IntegerValue(YearValueDataRow, SU.Fields.StateReportYearKey.ToString)
            PreparationDate = EVDEREL.EVDERELDates.DateValue(ds.Tables(0).Rows(0), SU.Fields.QuarterEndDate.ToString, False, False)
            ' This trailer goes on the end of every output line: today as yyyyMMdd, 10 spaces,
            ' today again, 10 spaces, the district code left-padded with zeros to 15 characters
            ' (e.g. "123" becomes "000000000000123"), then the year's prefix. PadLeft never
            ' truncates, so a code longer than 15 widens the line.
            FirstPart = Date.Today.ToString("yyyyMMdd") & "".PadRight(10) & Date.Today.ToString("yyyyMMdd") & "".PadRight(10) & DistrictCode.PadLeft(15, "0"c) & EVDEREL.EVDERELStrings.StringValue(YearValueDataRow, SU.Fields.Prefix.ToString)

            'Go through each report. The strategy is as follows.
            '   Temporarily save the report. 
            '   We then access the saved report to create a text file.
            For Each drvRow In dvReports
                ReportType = EVDEREL.EVDERELStrings.StringValue(drvRow.Row, SU.Fields.ReportType.ToString)
                StateReportNameKey = EVDEREL.EVDERELNumbers.IntegerValue(drvRow.Row, SU.Fields.StateReportNameKey.ToString)

                'Now save the report.
                ReDim ColumnList(0)
                UpdateResults = MO_AREdit(sprReport, YearPrepared, _
                            ReportType, Budget, StateReportNameKey, StateReportYearKey, ColumnList)
                ' Files already written for earlier reports stay on disk when a later report fails
                ' here.
                If UpdateResults.ErrorNumber <> 0 Then Return UpdateResults


                'Figure out where the output should be going to.  
                'First if we are generating one file, all reports in one file. 
                'Otherwise put in subfolders if supporting documents.
                Select Case ReportType
                    Case "B"
                        ' Every type "B" report writes to the same support.txt and recreates it,
                        ' so only the last B report in dvReports remains. The incoming file name
                        ' supplies only the folder.
                        ReportFileName = System.IO.Path.Combine(System.IO.Path.GetDirectoryName(ReportFileName), "support.txt")
                    Case Else
                        ReportFileName = System.IO.Path.Combine(System.IO.Path.GetDirectoryName(ReportFileName), _
                        "rptfund" & ReportType & ".txt")
                End Select


                'Start the file from scratch.
                fs = System.IO.File.Create(ReportFileName)
                fs.Close()

                Writer = New System.IO.StreamWriter(ReportFileName)
                Using Writer
                    With sprReport.ActiveSheet
                        'first order business, determine the fields to be exported.
                        dctGLFields = New Dictionary(Of String, Integer)         'This a dictionary of the fields to be exported.
                        ' Column 0 holds the account number, so fields start at column 1.
                        For GLField = 1 To .GetLastNonEmptyColumn(NonEmptyItemFlag.Data)
                            'What field is it?
                            GLFieldName = .Cells(0, GLField).Text
                            'Skip fields named "LASTCOL".
                            If GLFieldName = "" OrElse GLFieldName = "LASTCOL" Then Continue For
                            'Zen indicates sum of 30 though 39,so be smart.
                            If GLFieldName = "40" AndAlso Not dctGLFields.ContainsKey("30") Then dctGLFields.Add("30", -1)
                            ' A repeated header throws ArgumentException, which ends all remaining
                            ' reports with an error result.
                            dctGLFields.Add(GLFieldName, GLField)
                        Next GLField

                        'For each row
                        For Row = 1 To .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
                            'Ignore comments.
                            GLAccountNo = .Cells(Row, 0).Text
                            ' Only rows whose first cell is exactly four characters are exported,
                            ' and each becomes one line starting with that account number.
                            If GLAccountNo.Length = 4 Then
                                sbReport = New System.Text.StringBuilder(GLAccountNo)
                                For Each kvp In dctGLFields
                                    ' A negative index has no sheet column, so a space and 14
                                    ' zeros are written, e.g. " 00000000000000", 15 characters in
                                    ' all.
                                    If kvp.Value < 0 Then
                                        'Nothing to be done for zeros from the user's perspective, can fake it.
                                        sbReport.Append(" ".PadRight(15, "0"c))
                                    Else
                                        ' 14 is the same width as the zero placeholder, so every
                                        ' amount field is one space plus 14 characters.
                                        sbReport.Append(" " & EVDEREL.EVDERELNumbers.ZeroFill(EVDEREL.EVDERELNumbers.DecimalValue(.Cells(Row, kvp.Value).Value), 14))
                                    End If
                                Next kvp
                                Writer.WriteLine(sbReport.ToString & FirstPart)
                            End If
                        Next Row

                    End With
                    Writer.Close()
                End Using
            Next drvRow

            'Must have been fine.
            UpdateResults = New UpdateResults(0, "")

        Catch ex As Exception
            UpdateResults = SystemExceptionMessage(ex)
        End Try

        Return UpdateResults


    End Function
#End Region

#Region "Schedule D Amendmend to the Audit Reports Required under the Education Code (SDAC)"

    ''' <summary>
    ''' Opens the template, hides HIDE columns on the named sheet, formats it through
    ''' SpreadSheetFormat, then fills the address block labels. Pages is passed on to the formatter.
    ''' </summary>
    Public Function MO_SDACEdit(ByRef sprReport As SuSpread, ByVal FileName As String, _
                                  ByVal Sheet As String, ByVal StateReportNameKey As Integer, _
                                  ByVal StateReportYearKey As Integer, ByVal Contact As String, _
                                  ByVal QuarterEndDate As Date, ByRef Pages() As Integer) As UpdateResults

        Dim UpdateResults As New UpdateResults(-999, "Unable to edit report.")
        Dim dctGLFields As Dictionary(Of String, Integer)   'This a dictionary of the fields to be exported.
        Dim dctGLAccounts As Dictionary(Of String, Integer)   'This a dictionary of the fields to be exported.
        Dim intGLField As Integer
        Dim strGLField As String
        Dim shtReport As SheetView

        Try
            UpdateResults = SpreadSheetOpen(sprReport, System.IO.Path.Combine(System.Windows.Forms.Application.StartupPath, FileName))
            If UpdateResults.ErrorNumber <> 0 Then Return UpdateResults

            'Which sheet do we want to protect/close up?
            sprReport.ActiveSheet = sprReport.Sheets(Sheet)

            'Initialize dictionaries.
            dctGLFields = New Dictionary(Of String, Integer)
            dctGLAccounts = New Dictionary(Of String, Integer)

            'Go through the spreadsheet.
            shtReport = sprReport.ActiveSheet
            ' Column 0 is left out of the scan and is never hidden.
            For intGLField = 1 To shtReport.GetLastNonEmptyColumn(NonEmptyItemFlag.Data)
                strGLField = shtReport.Cells(0, intGLField).Text.ToUpper
                If strGLField = "LASTCOL" Then Exit For
                ' This is a case-insensitive range test under Option Compare Text that also
                ' catches the bare header "HIDE" and "HIDE-ZZ". Matching columns are hidden
                ' instead of being added to the field list.
                If strGLField >= "HIDE" AndAlso strGLField <= "HIDE-ZZ " Then
                    shtReport.SetColumnVisible(intGLField, False)
                Else
                    If strGLField = "" Then Continue For
                    dctGLFields.Add(shtReport.Cells(0, intGLField).Text, intGLField)
                End If
            Next intGLField
            shtReport = Nothing

            'Format the spread sheet
            UpdateResults = SpreadSheetFormat(sprReport, StateReportNameKey, StateReportYearKey, 0, dctGLFields, dctGLAccounts, Nothing, Pages)


            'Do a few static replacements in the spread sheet.
            With sprReport
                .CellReplace(.ActiveSheetIndex, "Name:", "Name: " & SystemSettings.CustomerName, True)
                .CellReplace(.ActiveSheetIndex, "Street Address:", "Street Address: " & _
                    SystemDataRead(SU.SystemFields.SU.Address.ToString, SU.LookUpValues.Modules.SU), True)
                .CellReplace(.ActiveSheetIndex, "City, State, Zip:", "City, State, Zip: " & _
                    SystemDataRead(SU.SystemFields.SU.City.ToString, SU.LookUpValues.Modules.SU) & " " & _
                   SystemDataRead(SU.SystemFields.SU.State.ToString, SU.LookUpValues.Modules.SU) & " " & _
                   SystemDataRead(SU.SystemFields.SU.ZipCode.ToString, SU.LookUpValues.Modules.SU), True)
                .CellReplace(.ActiveSheetIndex, "Contact:", "Contact: " & Contact, True)
                ' The "/" in a custom format is the current culture's date separator, so the text
                ' follows the machine's regional settings.
                .CellReplace(.ActiveSheetIndex, "Quarter Ending:", "Quarter Ending: " & QuarterEndDate.ToString("MM/dd/yyyy"), True)

            End With

        Catch ex As Exception
            UpdateResults = SystemExceptionMessage(ex)

        End Try

        Return UpdateResults

    End Function

    ''' <summary>
    ''' Reads function and object ranges from the template, assigns a report row and column to each
    ''' matching type-9 ledger account that has none, saves the assignments, then runs the
    ''' processing procedure.
    ''' </summary>
    Public Function MO_SDACGenerate(ByVal ds As DataSet, ByVal YearValueDataRow As DataRow, _
                                    ByVal StateReportsNames As DataTable) As UpdateResults

        Dim UpdateResults As New UpdateResults(-999, "Nothing to generate.")
        Dim StateReportNameKey As Integer
        Dim dctGLFields As Dictionary(Of String, Integer)
        Dim drRow As DataRow
        Dim dstGLAccounts As DataSet
        Dim dtReportTemplate As dsAnnualReports.ReportTemplateDataTable
        Dim dvRow As DataView
        Dim dvReport As DataView
        Dim ReportFileName As String
        Dim ReportCode As String
        Dim Prepared As Date
        Dim sprReport As SuSpread
        Dim StateReportYearKey As Integer
        Dim colGLAccounts As Integer
        Dim colExpenditureFunctionRange As Integer
        Dim colExpenditureObjectRange As Integer
        Dim datReportTemplateRow As dsAnnualReports.ReportTemplateRow
        Dim datGLRow As DataRowView
        Dim GLField As Integer
        Dim GLFieldName As String
        Dim Row As Integer
        Dim GLAccountNo As String
        Dim ExpenditureFunctionRange As String
        Dim ExpenditureObjectRange As String
        Dim params() As System.Data.SqlClient.SqlParameter
        Dim dctID As System.Collections.Generic.KeyValuePair(Of String, Integer)
        Dim drvRow As DataRowView

        Try

            sprReport = New SuSpread

            ' The year text doubles as the template file name, resolved against the application
            ' folder.
            ReportFileName = EVDEREL.EVDERELStrings.StringValue(YearValueDataRow, SU.Fields.StateReportYear.ToString)
            Prepared = EVDEREL.EVDERELDates.DateValue(ds.Tables(0).Rows(0), SU.Fields.QuarterEndDate.ToString, False, False)
            dctGLFields = New Dictionary(Of String, Integer)
            dtReportTemplate = New dsAnnualReports.ReportTemplateDataTable
            StateReportNameKey = EVDEREL.EVDERELNumbers.IntegerValue(ds, SU.Fields.AccountGroupKey.ToString)
            StateReportYearKey = EVDEREL.EVDERELNumbers.IntegerValue(YearValueDataRow, SU.Fields.StateReportYearKey.ToString)

            'We are going to open the spread sheet and look at the first row.  From that row we will know -
            '1) What general ledger accounts to get.
            '2) What report row.
            '3) What report column


            'Open the spreadsheet inorder to determine what data rows and columns to extract.
            UpdateResults = SpreadSheetOpen(sprReport, System.IO.Path.Combine(System.Windows.Forms.Application.StartupPath, ReportFileName))
            If UpdateResults.ErrorNumber <> 0 Then Return UpdateResults

            'Set up the primary key list for the SchedulePR detail report.
            drRow = StateReportsNames.Rows(0)
            ReportCode = drRow(SU.Fields.NickName.ToString).ToString
            ReDim params(9)
            params(0) = New System.Data.SqlClient.SqlParameter("@StateReportKey", drRow(SU.Fields.StateReportKey.ToString))
            params(1) = New System.Data.SqlClient.SqlParameter("@StateReportNameKey", drRow(SU.Fields.StateReportNameKey.ToString))
            params(2) = New System.Data.SqlClient.SqlParameter("@StateReportYearKey", StateReportYearKey)
            params(3) = New System.Data.SqlClient.SqlParameter("@Reference", ReportCode)
            params(4) = New System.Data.SqlClient.SqlParameter("@Balance", drRow(SU.Fields.Balance.ToString))
            params(5) = New System.Data.SqlClient.SqlParameter("@Revenue", drRow(SU.Fields.Revenue.ToString))
            params(6) = New System.Data.SqlClient.SqlParameter("@Expense", drRow(SU.Fields.Expense.ToString))
            params(7) = New System.Data.SqlClient.SqlParameter("@AccountTypeID", DBNull.Value)
            params(8) = New System.Data.SqlClient.SqlParameter("@Selected", 0)
            params(9) = New System.Data.SqlClient.SqlParameter("@AccountGroupKey", System.DBNull.Value)
            ' The AccountGroupKey value is sent only when positive; otherwise the parameter stays
            ' DBNull.
            If StateReportNameKey > 0 Then params(9).Value = StateReportNameKey
            dstGLAccounts = GetDataSet(SU.Procedures.Process.GLAccountsGetForProcessing.ToString, params, CommandType.StoredProcedure)
            dvRow = New DataView(dstGLAccounts.Tables(0))

            'Now find the columns we need.
            With sprReport.Sheets(0)
                .Protect = True
                For GLField = 0 To .GetLastNonEmptyColumn(NonEmptyItemFlag.Data)
                    'What field is it?
                    GLFieldName = .Cells(0, GLField).Text
                    'Save where stuff goes.
                    If GLFieldName = "LASTCOL" Then
                        ' Without a LASTCOL header this stays 0 and the LASTROW check reads column
                        ' 0. The two range columns also stay 0 when their headers are missing.
                        colGLAccounts = GLField
                        Exit For
                    End If
                    'Not variable position as in ARE.
                    If GLFieldName = "HIDE-FUNC" Then
                        colExpenditureFunctionRange = GLField
                    ElseIf GLFieldName = "HIDE-OBJ" Then
                        colExpenditureObjectRange = GLField
                    ElseIf GLFieldName = "" Then
                        Continue For
                    ' Only two-character headers count as fund columns, and the header text serves
                    ' as both report column and fund.
                    ElseIf .Cells(0, GLField).Text.Length = 2 Then
                        dctGLFields.Add(.Cells(0, GLField).Text, GLField)
                    End If
                Next GLField

                'Find the rows (report rows) that indicate an application report
                For Row = 1 To .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
                    GLAccountNo = .Cells(Row, 0).Text
                    ExpenditureFunctionRange = .Cells(Row, colExpenditureFunctionRange).Text
                    ExpenditureObjectRange = .Cells(Row, colExpenditureObjectRange).Text
                    ' Both range cells must be exactly nine characters, read as two four-character
                    ' bounds around a separator, e.g. "1000-1999" gives 1000 and 1999. Other rows
                    ' produce no template rows.
                    If ExpenditureFunctionRange.Length = 9 AndAlso ExpenditureObjectRange.Length = 9 Then
                        'We will create a row in the report template data table for each column we are interested in, some of that data already exists on this 
                        'row of the spreadsheet.
                        For Each dctID In dctGLFields
                            datReportTemplateRow = dtReportTemplate.NewRow
                            ' The column A text becomes the report row for every fund column on
                            ' this sheet row.
                            datReportTemplateRow.ReportRow = GLAccountNo
                            datReportTemplateRow.ReportColumn = dctID.Key
                            datReportTemplateRow.Fund1 = dctID.Key
                            datReportTemplateRow.Expense1 = ExpenditureFunctionRange.Substring(0, 4)
                            datReportTemplateRow.Expense2 = ExpenditureFunctionRange.Substring(5, 4)
                            datReportTemplateRow.Pass = 0                      'default for fund.
                            datReportTemplateRow.Object1 = ExpenditureObjectRange.Substring(0, 4)
                            datReportTemplateRow.Object2 = ExpenditureObjectRange.Substring(5, 4)
                            dtReportTemplate.Rows.Add(datReportTemplateRow)
                        Next dctID
                    End If
                    'Right now, I wish Infragistics did not drop rows.
                    If .Cells(Row, colGLAccounts).Text = "LASTROW" Then Exit For
                Next Row
            End With
            'Now time to assign a row and column to the general ledger account.
            dtReportTemplate.AcceptChanges()
            ' All rows carry Pass 0, so Expense1 alone sets the order, and the template row with
            ' the lowest Expense1 claims an overlapping account first.
            dvReport = New DataView(dtReportTemplate, "Expense1 is not null", "Pass, Expense1", DataViewRowState.CurrentRows)
            For Each drvRow In dvReport
                datReportTemplateRow = drvRow.Row
                ' Bounds compare as strings, so they order like numbers only when all function and
                ' object numbers have the same width. "ReportRow is Null" means an account claimed
                ' by an earlier template row is never reassigned.
                dvRow.RowFilter = "Fund ='" & datReportTemplateRow.Fund1 & _
                                  "' And FunctionNumber >='" & datReportTemplateRow.Expense1 & _
                                  "' And FunctionNumber <='" & datReportTemplateRow.Expense2 & _
                                  "' And ExpenditureObjectNumber >='" & datReportTemplateRow.Object1 & _
                                  "' And ExpenditureObjectNumber <='" & datReportTemplateRow.Object2 & _
                                  "' And ReportRow is Null And AccountTypeID ='9'"
                'Put the row and column in as expected.
                For Each datGLRow In dvRow
                    datGLRow(SU.Fields.ReportRow.ToString) = datReportTemplateRow.ReportRow.ToString
                    datGLRow(SU.Fields.ReportColumn.ToString) = datReportTemplateRow.ReportColumn.ToString
                Next datGLRow
            Next drvRow

            'Now ready to add it to the collection to be edited and edit.
            GLStateReportsChartOfAccountsSave(dstGLAccounts)

            ReDim params(4)
            params(0) = New System.Data.SqlClient.SqlParameter("@QuarterEndDate", Prepared)
            params(1) = New System.Data.SqlClient.SqlParameter("@StateReportKey", drRow(SU.Fields.StateReportKey.ToString))
            params(2) = New System.Data.SqlClient.SqlParameter("@StateReportNameKey", drRow(SU.Fields.StateReportNameKey.ToString))
            params(3) = New System.Data.SqlClient.SqlParameter("@StateReportYearKey", StateReportYearKey)
            params(4) = New System.Data.SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)
            ExecuteStoredProcedure(SU.Procedures.Insert.UpdateStateReportsChartOfAccountsForProcessing.ToString, params)

        Catch ex As Exception
            UpdateResults = SystemExceptionMessage(ex)

        End Try

        Return UpdateResults

    End Function

    ''' <summary>
    ''' Collects the active sheet's field columns and saves through SpreadSheetSave. Budget is
    ''' passed as Nothing, which is False for a Boolean.
    ''' </summary>
    Public Function MO_SDACSave(ByRef sprReport As SuSpread, ByVal StateReportKey As Integer, ByVal StateReportNameKey As Integer, _
                                  ByVal StateReportYearKey As Integer) As UpdateResults


        Dim UpdateResults As New UpdateResults(0, "")
        Dim dctGLFields As Dictionary(Of String, Integer)
        Dim dctGLAccounts As Dictionary(Of String, Integer)
        Dim intGLField As Integer
        Dim strGLField As String
        Dim Sheet As SheetView

        Try

            dctGLFields = New Dictionary(Of String, Integer)
            dctGLAccounts = New Dictionary(Of String, Integer)

            'Go through the spreadsheet.
            'Like in the trending spread sheets, need to know fields and columns involved, accounts not an issue.
            Sheet = sprReport.ActiveSheet
            For intGLField = 0 To Sheet.GetLastNonEmptyColumn(NonEmptyItemFlag.Data)
                strGLField = Sheet.Cells(0, intGLField).Text.ToUpper
                If strGLField = "LASTCOL" Then Exit For
                If strGLField = "" Then Continue For
                ' These are the same header rules as the Statement save, starting at column 0.
                If strGLField >= "HIDE-" AndAlso strGLField <= "HIDE-zz" Then Continue For
                dctGLFields.Add(Sheet.Cells(0, intGLField).Text, intGLField)
            Next intGLField
            Sheet = Nothing
            'Save off
            UpdateResults = SpreadSheetSave(sprReport, StateReportNameKey, StateReportYearKey, 0, 0, Nothing, dctGLFields, dctGLAccounts, Nothing)


        Catch ex As Exception
            UpdateResults = SystemExceptionMessage(ex)

        End Try

        Return UpdateResults

    End Function
#End Region


#End Region

#End Region


End Class
