' Imports state-reporting data into the payroll database from three sources: a tab-delimited BEDS
' demographic text file, BEDS permitted-value spreadsheets, and EIS lookup-list spreadsheets. The
' text import builds three related in-memory tables keyed by negative temporary numbers, then
' clears, saves and processes them in one transaction. Both spreadsheet imports load the existing
' state report reference rows, mark rows inactive, and walk the qualifying sheets. Each listed
' code is inserted or updated and reactivated, and the dataset is saved through
' tprStateReportReferencesSave. Every method reports failure through the returned UpdateResults
' rather than by throwing, and Option Compare Text makes the file's plain string comparisons
' case-insensitive.
Option Compare Text
Imports System.ComponentModel
Imports System.IO
Imports System.Text
Imports JalnoRen.Data
Imports JalnoRen.SasControls
Imports EVDEREL
Imports JalnoRen.Interfaces

Imports JalnoRen.Controls
Imports NortaNix
Partial Public Class Payroll
    Inherits SasBusiness
#Region " Payroll UpdateResults "

#Region " Import Methods"
#Region " Beds Import"
    ''' <summary>
    ''' Reads the file one line at a time. A "D" line picks an employee and starts a demographic
    ''' row, "P" lines add periods under it, and "A" lines add values under the latest period.
    ''' lngKey acts as the gate: it is positive only while the last D line was accepted, so P and A
    ''' lines after a rejected or duplicate D are dropped. Example: the first accepted D gets
    ''' DemographicKey -1, its P lines get period keys -1, -2, and each A line takes whichever of
    ''' those was added last.
    ''' </summary>
    Public Function BEDSImportReport(ByVal FilePath As String, ByVal HelpNameSpace As String) As NortaNix.UpdateResults
        ' Starts as a success result; only the Catch replaces it, and only the duplicate report
        ' adds a message.
        Dim UR As NortaNix.UpdateResults = New NortaNix.UpdateResults(0, "")
        ' The connection is opened only after the whole file is parsed, so no transaction is held
        ' open while the employee search dialogs below wait for the user.
        Dim BedsConnection As New SqlClient.SqlConnection(ConnectionString)
        Dim BedsTransaction As SqlClient.SqlTransaction = Nothing

        ' The outer Finally always closes and disposes the connection; the inner Catch converts
        ' errors and undoes partial database work.
        Try
            Dim ds As DataSet
            Dim dvSearch As DataView
            Dim lngSequence As Integer, lngPeriodSequence As Integer, lngKey As Integer
            Dim sbDuplicateEmployees As StringBuilder
            Dim oLine As String
            Dim oStreamTxt As StreamReader = Nothing
            Dim fields As String()
            Dim currentRow As DataRow
            Dim demos As DataSet
            Dim names() As String
            Dim srchSearch As NortaNix.SearchSelection
            Dim oFind As Search
            Dim dvDemos As DataView
            Dim srchSelect As NortaNix.SearchSelection
            Dim oFindDemo As Search
            Dim row As DataRow
            Dim drPeriod As DataRow
            Dim drValue As DataRow
            Dim strSubject As String

            Try
                ' The reader is closed explicitly, after the loop or in the Catch, rather than by
                ' a Using block.
                oStreamTxt = New StreamReader(FilePath)
                ' Priming read: the first line is read here and each following line at the bottom
                ' of the loop, so the loop ends when ReadLine returns Nothing.
                oLine = oStreamTxt.ReadLine
                lngKey = 0
                lngPeriodSequence = 0
                ' Both sequences count down from zero, so every key created in this run is
                ' negative (-1, -2, ...).
                lngSequence = 0
                sbDuplicateEmployees = New StringBuilder
                ' Called with @Key 0, this loads the aemdemo, aemdprd and aemdval tables that the
                ' parsed rows are added to.
                ds = GetDataSet(SU.Procedures.[Select].IaBedsSelect.ToString, "@Key", 0)
                With ds
                    ' These relations tie periods to demographics and values to periods. Because
                    ' the relations carry constraints, each P row must point at a demographic row
                    ' that was already added, and each A row must point at a period row that was
                    ' already added.
                    .Relations.Add(.Tables(SU.Tables.aemdemo.ToString).Columns(SU.Fields.DemographicKey.ToString), .Tables(SU.Tables.aemdprd.ToString).Columns(SU.Fields.DemographicKey.ToString))
                    .Relations.Add(.Tables(SU.Tables.aemdprd.ToString).Columns(SU.Fields.DemographicPeriodKey.ToString), .Tables(SU.Tables.aemdval.ToString).Columns(SU.Fields.DemographicPeriodKey.ToString))
                End With
                ' The view is sorted on EmployeeKey so Find can tell whether an employee already
                ' has a row from earlier in this file. The view tracks rows added to the table
                ' later in the loop.
                dvSearch = New DataView(ds.Tables(SU.Tables.aemdemo.ToString))
                dvSearch.Sort = SU.Fields.EmployeeKey.ToString
                Do While oLine IsNot Nothing
                    ' Splits on the character returned for the Tab key.
                    fields = Split(oLine, EVDERELStrings.Keys(System.Windows.Forms.Keys.Tab))
                    ' Lines with fewer than five fields are skipped. A longer line that still
                    ' lacks a field read below raises an index error, which ends the import with
                    ' an error result before anything is saved.
                    If fields.GetUpperBound(0) >= 4 Then
                        strSubject = fields(0)
                        ' Under Option Compare Text a lower-case record type matches as well.
                        Select Case strSubject
                            Case Is = "D"
                                ' The first lookup is by the value in fields(1); name lookups are
                                ' used only when it finds nothing.
                                currentRow = GetDataRow(SU.Procedures.LookUp.EmployeeLookUp.ToString, "@ID", fields(1))
                                If currentRow Is Nothing Then
                                    ' The fallback lookup uses last name fields(5) and first name
                                    ' fields(6).
                                    demos = GetDataSet(SU.Procedures.LookUp.EmployeeLookUp.ToString, New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@LastName", fields(5)), New SqlClient.SqlParameter("@FirstName", fields(6))})
                                    ' If the full first name matches nobody and contains a space,
                                    ' the lookup is retried with the part before the first space,
                                    ' so "Mary Ann" is retried as "Mary".
                                    If demos.Tables(0).Rows.Count = 0 AndAlso fields(6).Contains(" ") Then
                                        names = Split(fields(6), " ")
                                        demos = GetDataSet(SU.Procedures.LookUp.EmployeeLookUp.ToString, New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@LastName", fields(5)), New SqlClient.SqlParameter("@FirstName", names(0))})
                                    End If
                                    ' No match at all: the user picks from an employee search
                                    ' limited to active employees, and the row left in
                                    ' SearchDataRow becomes the current employee.
                                    If demos.Tables(0).Rows.Count = 0 Then
                                        oFind = New Search
                                        srchSearch = oFind.SearchShow(SU.Procedures.Search.EmployeeSearch.ToString, "Select Employee for Demographic Record: " & fields(1) & " " & fields(5) & "," & fields(6), Nothing, False, False, False, SU.Fields.EmployeeKey, SU.Fields.EmployeeName.ToString, Nothing, New ColumnFilter() {New ColumnFilter(SU.Fields.Active.ToString, Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, "True")}, Nothing, Me, Nothing, HelpNameSpace, "", "")
                                        currentRow = oFind.SearchDataRow
                                    ElseIf demos.Tables(0).Rows.Count = 1 Then
                                        currentRow = demos.Tables(0).Rows(0)
                                    Else
                                        ' Several matches are narrowed to active ones. Exactly one
                                        ' active match is taken without asking; otherwise the user
                                        ' chooses from all the matches, inactive ones included.
                                        dvDemos = New DataView(demos.Tables(0), SU.Fields.Active.ToString & "=True", "", DataViewRowState.CurrentRows)
                                        If dvDemos.Count = 1 Then
                                            currentRow = dvDemos(0).Row
                                        Else
                                            oFindDemo = New Search
                                            srchSelect = oFindDemo.SearchShow("", "Select Employee for Demographic Record: " & fields(1) & " " & fields(5) & "," & fields(6), demos.Tables(0).DefaultView, False, False, False, SU.Fields.EmployeeKey, SU.Fields.EmployeeName.ToString, Nothing, Nothing, Nothing, Me, Nothing, HelpNameSpace, "", "")
                                            currentRow = oFindDemo.SearchDataRow
                                        End If
                                    End If
                                End If
                                ' If no employee was resolved, lngKey is set to zero below so this
                                ' record's P and A lines are ignored.
                                If currentRow Is Nothing = False Then
                                    lngKey = IntegerValue(currentRow, SU.Fields.EmployeeKey.ToString)
                                    ' The employee already received a demographic row from an
                                    ' earlier D line. The name is collected for the result
                                    ' message, and lngKey is reset so the duplicate's P and A
                                    ' lines are skipped too.
                                    If dvSearch.Find(lngKey) >= 0 Then
                                        StringBuilderAppend(sbDuplicateEmployees, Environment.NewLine, "", currentRow.Item(SU.Fields.EmployeeName.ToString).ToString)
                                        lngKey = 0
                                    Else
                                        ' The next negative key is taken before the row is built;
                                        ' the P lines that follow use lngSequence as their parent
                                        ' key.
                                        lngSequence -= 1
                                        row = ds.Tables(SU.Tables.aemdemo.ToString).NewRow
                                        With row
                                            .Item(SU.Fields.DemographicKey.ToString) = lngSequence
                                            .Item(SU.Fields.EmployeeKey.ToString) = lngKey
                                            .Item(SU.Fields.DemographicYears.ToString) = fields(1)
                                            .Item(SU.Fields.TeacherNumber.ToString) = fields(3)
                                            .Item(SU.Fields.Race.ToString) = fields(4)
                                            .Item(SU.Fields.BirthDate.ToString) = fields(15)
                                            .Item(SU.Fields.EmployeeStatusCodeKey.ToString) = ByteValue(fields(16))
                                            .Item(SU.Fields.Age.ToString) = ByteValue(ByteValue(fields(17)))
                                            .Item(SU.Fields.DistrictServiceStartDate.ToString) = IntegerValue(fields(18))
                                            .Item(SU.Fields.DistrictServiceEndDate.ToString) = IntegerValue(fields(19))
                                            .Item(SU.Fields.YearsOfDistrictService.ToString) = IntegerValue(fields(20))
                                            .Item(SU.Fields.CitizenshipStartDate.ToString) = IntegerValue(fields(21))
                                            .Item(SU.Fields.OriginalHireDate.ToString) = IntegerValue(fields(22))
                                            .Item(SU.Fields.InStateServiceStartDate.ToString) = IntegerValue(fields(23))
                                            .Item(SU.Fields.RehireIndicator.ToString) = IntegerValue(fields(24))
                                            .Item(SU.Fields.OtherDistrictIndicator.ToString) = IntegerValue(fields(25))
                                            .Item(SU.Fields.SuperintendentStartDate.ToString) = IntegerValue(fields(26))
                                            .Item(SU.Fields.HighDegreeEarnedKey.ToString) = IntegerValue(fields(27))
                                        End With
                                        ' Adding the row also puts it into dvSearch, so a later D
                                        ' line for the same employee is caught as a duplicate.
                                        ds.Tables(SU.Tables.aemdemo.ToString).Rows.Add(row)
                                    End If
                                Else
                                    lngKey = 0
                                End If
                            Case Is = "P"
                                ' Periods are kept only while the last D line was accepted, and
                                ' they attach to the most recent demographic key.
                                If lngKey > 0 Then
                                    lngPeriodSequence -= 1
                                    drPeriod = ds.Tables(SU.Tables.aemdprd.ToString).NewRow
                                    With drPeriod
                                        .Item(SU.Fields.DemographicPeriodKey.ToString) = lngPeriodSequence
                                        .Item(SU.Fields.DemographicKey.ToString) = lngSequence
                                        ' The period number is passed through PadLeft with width 2
                                        ' and a "0" fill character before it is stored.
                                        .Item(SU.Fields.Period.ToString) = PadLeft(fields(2), 2, "0"c)
                                        .Item(SU.Fields.StateSubjectA.ToString) = fields(3)
                                        .Item(SU.Fields.FTE.ToString) = DecimalValue(fields(4))
                                    End With
                                    ds.Tables(SU.Tables.aemdprd.ToString).Rows.Add(drPeriod)
                                End If
                            Case Is = "A"
                                ' Values attach to the most recently added period key, whichever
                                ' demographic row that period belongs to.
                                If lngKey > 0 Then
                                    drValue = ds.Tables(SU.Tables.aemdval.ToString).NewRow
                                    With drValue
                                        .Item(SU.Fields.DemographicPeriodKey.ToString) = lngPeriodSequence
                                        .Item(SU.Fields.SubjectA.ToString) = fields(4)
                                        .Item(SU.Fields.YesNo.ToString) = fields(5)
                                        .Item(SU.Fields.Correct.ToString) = ToBoolean(fields(6))
                                        .Item(SU.Fields.Highly.ToString) = ToBoolean(fields(7))
                                        .Item(SU.Fields.Professional.ToString) = ToBoolean(fields(8))
                                        .Item(SU.Fields.Masters.ToString) = ToBoolean(fields(9))
                                        .Item(SU.Fields.DoctorAudio.ToString) = ToBoolean(fields(10))
                                        .Item(SU.Fields.BachelorOfArts.ToString) = ToBoolean(fields(11))
                                        .Item(SU.Fields.MastersOfSoftware.ToString) = ToBoolean(fields(12))
                                        .Item(SU.Fields.TwoYears.ToString) = ToBoolean(fields(13))
                                        .Item(SU.Fields.BachelorOfHealth.ToString) = ToBoolean(fields(14))
                                        .Item(SU.Fields.FourYears.ToString) = ToBoolean(fields(15))
                                        .Item(SU.Fields.CookeryTechnique.ToString) = ToBoolean(fields(16))
                                        .Item(SU.Fields.SixYears.ToString) = ToBoolean(fields(17))
                                        .Item(SU.Fields.EightYears.ToString) = ToBoolean(fields(18))
                                        .Item(SU.Fields.TenYears.ToString) = ToBoolean(fields(19))
                                        .Item(SU.Fields.SubjectAType.ToString) = ByteValue(fields(20))
                                        .Item(SU.Fields.CountySubjectCode.ToString) = fields(21)
                                        .Item(SU.Fields.AlternateTitle.ToString) = fields(22)
                                        .Item(SU.Fields.Performance.ToString) = ToBoolean(fields(23))
                                        .Item(SU.Fields.JobShareFullTimeCount.ToString) = ToBoolean(fields(24))
                                        .Item(SU.Fields.JobShareHalftTimeCount.ToString) = ToBoolean(fields(25))
                                        .Item(SU.Fields.JobShareSecondaryCount.ToString) = ToBoolean(fields(26))
                                        .Item(SU.Fields.SchoolType.ToString) = ToBoolean(fields(27))
                                        .Item(SU.Fields.Principal.ToString) = ToBoolean(fields(28))
                                        .Item(SU.Fields.Vice.ToString) = ToBoolean(fields(29))
                                        .Item(SU.Fields.Visting.ToString) = ToBoolean(fields(30))
                                        .Item(SU.Fields.Assitant.ToString) = ToBoolean(fields(31))
                                        .Item(SU.Fields.Other.ToString) = ToBoolean(fields(32))
                                        .Item(SU.Fields.Teaching.ToString) = ToBoolean(fields(33))
                                    End With
                                    ds.Tables(SU.Tables.aemdval.ToString).Rows.Add(drValue)
                                End If
                        End Select
                    End If
                    ' Advances to the next line; Nothing at end of file stops the loop.
                    oLine = oStreamTxt.ReadLine
                Loop
                ' The file is released before any database work starts.
                oStreamTxt.Close()
                BedsConnection.Open()
                BedsTransaction = BedsConnection.BeginTransaction
                ' Clear, save and process run inside the same transaction, so a failure in any of
                ' them rolls back all three, including the clear.
                SqlHelper.ExecuteNonQuery(BedsTransaction, CommandType.StoredProcedure, SU.Procedures.Process.IaBedsClear.ToString)
                IaBedsSave(ds, BedsTransaction, BedsConnection)
                ' The processing procedure is told which user ran the import.
                SqlHelper.ExecuteNonQuery(BedsTransaction, CommandType.StoredProcedure, SU.Procedures.Process.IaBedsProcess.ToString, New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)})
                ' ErrorNumber can only be 0 here, because only the Catch replaces UR, so the
                ' duplicate list is reported with a successful result.
                If UR.ErrorNumber = 0 And sbDuplicateEmployees.Length > 0 Then UR.ResultMessage = "Duplicate employee(s) skipped: " & sbDuplicateEmployees.ToString
                If BedsTransaction IsNot Nothing Then
                    BedsTransaction.Commit()
                End If
            Catch ex As Exception
                ' The exception becomes the returned result. The reader is closed again in case
                ' parsing failed, and the transaction is rolled back only if it was begun, which
                ' happens only after the file was read.
                UR = SystemExceptionMessage(ex)
                If oStreamTxt IsNot Nothing Then oStreamTxt.Close()
                If BedsTransaction IsNot Nothing Then BedsTransaction.Rollback()
            End Try
        Finally
            ' This runs on success and failure alike; the connection is closed only if it was
            ' opened, then disposed in either case.
            If BedsConnection IsNot Nothing AndAlso Not BedsConnection.State = ConnectionState.Closed Then BedsConnection.Close()
            BedsConnection.Dispose()
        End Try
        Return UR
    End Function
    ''' <summary>
    ''' Loads every existing BEDS reference row and marks it inactive. Each sheet whose first cell
    ''' reads FIELDID then supplies codes for the field named in cell B1. Codes found in a sheet are
    ''' added or reactivated with their description; codes absent from every sheet stay inactive
    ''' when the dataset is saved.
    ''' </summary>
    Public Function BEDSImportPermittedValues(ByVal ExcelFilePath As String) As NortaNix.UpdateResults
        Dim UR As NortaNix.UpdateResults = New NortaNix.UpdateResults(0, "")
        Dim ds As DataSet
        Dim dvLookUpListTypes As DataView
        Dim dvSearch As DataView
        Dim excelSpreadSheet As SuSpread = Nothing

        Dim vrStateReportPermittedValue As DataRowView

        Dim sheetEach As FarPoint.Win.Spread.SheetView
        Dim lngCodeColumn As Integer
        Dim lngDescriptionColumn As Integer
        Dim lngStartingRow As Integer
        Dim strFieldID As String
        Dim lngLookUpList As Integer
        Dim lngLastRow As Integer
        Dim lngCurrentRow As Integer
        Dim strCode As String
        Dim strDescription As String
        Dim drStateReport As DataRow
        Try
            excelSpreadSheet = New SuSpread
            Try
                ' If the workbook cannot be opened, error 999 is returned at once and no data is
                ' loaded or changed.
                excelSpreadSheet.OpenExcel(ExcelFilePath)
            Catch ex As Exception
                UR = New NortaNix.UpdateResults(ex, 999, "Error Opening Spreadsheet", Results.Exception, "")
                excelSpreadSheet.Dispose()
                Return UR
            End Try

            'Create data set and views
            ds = GetDataSet(SU.Procedures.Search.tprStateReportReferencesSearch.ToString, "@StateReportCode", "BEDS")
            dvSearch = New DataView(ds.Tables(0))
            ' Every BEDS row starts inactive; only codes seen again in a sheet are switched back
            ' to active below.
            For Each vrStateReportPermittedValue In dvSearch
                vrStateReportPermittedValue.Item(SU.Fields.Active.ToString) = False
            Next
            ' Holds the lookup list types for state reports; it is refiltered for each sheet to
            ' find that field's list key.
            dvLookUpListTypes = GetDataView(SU.Procedures.Search.tprLookUpListTypesSearch.ToString, "@Description", SU.LookUpValues.LookUpListDescriptions.StateReportLookUpLists.ToString)

            For Each sheetEach In excelSpreadSheet.Sheets 'Go through each work sheet.
                With sheetEach
                    ' Only sheets marked FIELDID in A1 are read; any other sheet is skipped, and
                    ' its field's existing codes remain inactive.
                    If .Cells(0, 0).Text.Trim.ToUpper = "FIELDID" Then
                        lngCodeColumn = 0
                        lngDescriptionColumn = 1
                        strFieldID = .Cells(0, 1).Text.ToUpper
                        dvLookUpListTypes.RowFilter = SU.Fields.StateReportCode.ToString & "='BEDS' AND " & SU.Fields.FieldID.ToString & "='" & strFieldID & "'"
                        ' The list key is read from the filtered view and stamped on any new rows
                        ' this sheet creates.
                        lngLookUpList = IntegerValue(dvLookUpListTypes, SU.Fields.LookUpListKey.ToString)
                        lngStartingRow = 0
                        ' Scans down from the second row for the header. "SUBJECT" switches the
                        ' layout to code in column 3 and description in column 2, while "CODE"
                        ' keeps code in column 0 and description in column 1. With no header and a
                        ' last data row of 10, the scan stops at 10 and the row loop runs from 11
                        ' to 10, reading nothing.
                        Do
                            lngStartingRow += 1
                            If .Cells(lngStartingRow, 0).Text.Trim.ToUpper = "SUBJECT" Then
                                lngCodeColumn = 3
                                lngDescriptionColumn = 2
                                Exit Do
                            End If

                            If .Cells(lngStartingRow, 0).Text.Trim.ToUpper = "CODE" Then
                                Exit Do
                            End If
                        Loop While lngStartingRow < .GetLastNonEmptyRow(FarPoint.Win.Spread.NonEmptyItemFlag.Data)
                        ' Data starts on the row after the header.
                        lngStartingRow += 1
                        lngLastRow = .GetLastNonEmptyRow(FarPoint.Win.Spread.NonEmptyItemFlag.Data)
                        For lngCurrentRow = lngStartingRow To lngLastRow
                            ' Rows with an empty first column are skipped, but an empty code cell
                            ' ends the sheet.
                            If .Cells(lngCurrentRow, 0).Text <> "" Then
                                strCode = .Cells(lngCurrentRow, lngCodeColumn).Text.Trim
                                If strCode = "" Then Exit For
                                ' Codes longer than five characters are ignored without any
                                ' message.
                                If strCode.Length <= 5 Then
                                    ' The description is cut to at most 100 characters.
                                    strDescription = EVDERELStrings.Left(.Cells(lngCurrentRow, lngDescriptionColumn).Text.Trim, 100)
                                    ' The existing row is matched on field and code. Rows added
                                    ' earlier in this run also pass the filter, so a code repeated
                                    ' in a sheet updates its first row instead of adding a second.
                                    dvSearch.RowFilter = "FieldID = '" & strFieldID & "' And Code = '" & strCode & "'"
                                    If dvSearch.Count = 0 Then
                                        drStateReport = ds.Tables(0).NewRow
                                        drStateReport("FieldID") = strFieldID
                                        drStateReport.Item(SU.Fields.Code.ToString) = strCode
                                        drStateReport.Item(SU.Fields.Description.ToString) = strDescription
                                        drStateReport.Item(SU.Fields.Active.ToString) = True
                                        drStateReport.Item(SU.Fields.LookUpListTypeKey.ToString) = lngLookUpList
                                        ds.Tables(0).Rows.Add(drStateReport)
                                    Else
                                        With dvSearch(0).Row
                                            ' The existing row is edited in place and its Active
                                            ' flag set back to True.
                                            .BeginEdit()
                                            .Item(SU.Fields.Description.ToString) = strDescription
                                            .Item(SU.Fields.Active.ToString) = True
                                            .EndEdit()
                                        End With
                                    End If
                                End If
                            End If
                        Next lngCurrentRow
                    End If
                End With
            Next
            ' The workbook is released before saving; the save result becomes the method's result.
            excelSpreadSheet.Dispose()
            UR = tprStateReportReferencesSave(ds, 0)

        Catch ex As Exception

            UR = SystemExceptionMessage(ex)
            If excelSpreadSheet IsNot Nothing Then excelSpreadSheet.Dispose()
        End Try
        Return UR
    End Function
#End Region
#Region " EIS Import to table"
    ''' <summary>
    ''' Imports only the five EIS sheets named below. For each one it deactivates the codes of that
    ''' sheet's lookup list, then adds or reactivates the numeric codes it lists, zero-padded to the
    ''' list's field length. Sheets with other names are skipped, and so are EIS rows belonging to
    ''' other lists.
    ''' </summary>
    Public Function EISImportDataElements(ByVal ExcelFilePath As String) As NortaNix.UpdateResults
        Dim UR As NortaNix.UpdateResults = New NortaNix.UpdateResults(0, "")
        Dim ds As DataSet
        Dim dvSearch As DataView
        Dim dvLookUpListTypes As DataView
        Dim excelSpreadSheet As SuSpread = Nothing

        Dim sheetEach As FarPoint.Win.Spread.SheetView
        Dim lngCodeColumn As Integer
        Dim lngDescriptionColumn As Integer
        Dim lngStartingRow As Integer
        Dim lngLookUpListKey As Integer
        Dim vrStateReportPermittedValue As DataRowView
        Dim lngLastRow As Integer
        Dim lngCurrentRow As Integer
        Dim strCode As String
        Dim strDescription As String
        Dim drStateReport As DataRow
        Dim lngFieldLength As Integer
        Dim strFieldID As String

        Try
            excelSpreadSheet = New SuSpread
            Try
                excelSpreadSheet.OpenExcel(ExcelFilePath)
            Catch ex As Exception
                ' If the workbook cannot be opened, error 999 is returned at once and nothing is
                ' loaded or saved.
                UR = New NortaNix.UpdateResults(ex, 999, "Error Opening Spreadsheet", Results.Exception, "")
                excelSpreadSheet.Dispose()
                Return UR
            End Try

            'Create data set and views
            ds = GetDataSet(SU.Procedures.Search.tprStateReportReferencesSearch.ToString, "@StateReportCode", "EIS")
            dvSearch = New DataView(ds.Tables(0))
            dvLookUpListTypes = GetDataView(SU.Procedures.Search.tprLookUpListTypesSearch.ToString, "@Description", SU.LookUpValues.LookUpListDescriptions.StateReportLookUpLists.ToString)

            For Each sheetEach In excelSpreadSheet.Sheets 'Go through each work sheet that contains lookup list values in EIS
                With sheetEach
                    ' The empty Case branches form an allow-list. A matching sheet falls through
                    ' to the code after End Select, any other sheet jumps to NextSheet, and Option
                    ' Compare Text makes the name match case-insensitive.
                    Select Case .SheetName
                        Case Is = "Race-Ethnicity Codes"

                        Case Is = "Position Codes"

                        Case Is = "Position Time Frame"

                        Case Is = "Bilingual Language Codes"

                        Case Is = "Employment End Reason"

                        Case Else
                            GoTo NextSheet
                    End Select

                    ' The list type is chosen by state report and sheet name, and supplies both
                    ' the code length and the list key.
                    dvLookUpListTypes.RowFilter = SU.Fields.StateReportCode.ToString & "='EIS' AND " & SU.Fields.SheetName.ToString & "='" & sheetEach.SheetName & "'"
                    lngFieldLength = IntegerValue(dvLookUpListTypes, SU.Fields.FieldLength.ToString)
                    lngLookUpListKey = IntegerValue(dvLookUpListTypes, SU.Fields.LookUpListKey.ToString)
                    ' Unlike the BEDS import, only this sheet's list is deactivated, so lists
                    ' without a sheet in the workbook keep their current Active flags.
                    dvSearch.RowFilter = SU.Fields.LookUpListTypeKey.ToString & " = " & lngLookUpListKey.ToString
                    For Each vrStateReportPermittedValue In dvSearch
                        vrStateReportPermittedValue.Item(SU.Fields.Active.ToString) = False
                    Next
                    lngStartingRow = 0
                    lngCodeColumn = 0
                    lngDescriptionColumn = 1
                    ' Only a "CODE" header is recognised, and the layout is always code in column
                    ' 0 and description in column 1.
                    Do
                        lngStartingRow += 1
                        If .Cells(lngStartingRow, 0).Text.Trim.ToUpper = "CODE" Then
                            Exit Do
                        End If
                    Loop While lngStartingRow < .GetLastNonEmptyRow(FarPoint.Win.Spread.NonEmptyItemFlag.Data)
                    ' The field ID comes from the list type row, not from the sheet.
                    strFieldID = StringValue(dvLookUpListTypes, SU.Fields.FieldID.ToString)
                    lngStartingRow += 1
                    lngLastRow = .GetLastNonEmptyRow(FarPoint.Win.Spread.NonEmptyItemFlag.Data)
                    For lngCurrentRow = lngStartingRow To lngLastRow
                        If .Cells(lngCurrentRow, 0).Text <> "" Then
                            strCode = .Cells(lngCurrentRow, lngCodeColumn).Text.Trim
                            If strCode = "" Then
                                'Reached end of the list
                                Exit For
                            End If
                            ' A code is kept only if it passes EVDERELNumbers.IsNumeric and is no
                            ' longer than the field length. With a length of 3, "7" is stored as
                            ' "007" and "1234" is skipped.
                            If strCode.Length <= lngFieldLength AndAlso EVDERELNumbers.IsNumeric(strCode) Then
                                If strCode.Length < lngFieldLength Then strCode = strCode.PadLeft(lngFieldLength, "0"c)
                                strDescription = EVDERELStrings.Left(.Cells(lngCurrentRow, lngDescriptionColumn).Text.Trim, 100)
                                ' The match uses the padded code, so a sheet listing "7" updates a
                                ' stored "007" instead of adding a second row.
                                dvSearch.RowFilter = SU.Fields.LookUpListTypeKey.ToString & " = " & lngLookUpListKey.ToString & " And Code = '" & strCode & "'"
                                If dvSearch.Count = 0 Then
                                    drStateReport = ds.Tables(0).NewRow
                                    drStateReport("FieldID") = strFieldID
                                    drStateReport.Item(SU.Fields.Code.ToString) = strCode
                                    drStateReport.Item(SU.Fields.Description.ToString) = strDescription
                                    drStateReport.Item(SU.Fields.Active.ToString) = True
                                    drStateReport.Item(SU.Fields.LookUpListTypeKey.ToString) = lngLookUpListKey
                                    ds.Tables(0).Rows.Add(drStateReport)
                                Else
                                    With dvSearch(0).Row
                                        .BeginEdit()
                                        .Item(SU.Fields.Description.ToString) = strDescription
                                        .Item(SU.Fields.Active.ToString) = True
                                        .EndEdit()
                                    End With
                                End If
                            End If
                        End If
                    Next
' Label used by the Case Else above to skip a sheet without leaving the With block.
NextSheet:
                End With
            Next
            ' The workbook is released before saving; the save result becomes the method's result.
            excelSpreadSheet.Dispose()
            UR = tprStateReportReferencesSave(ds, 0)
        Catch ex As Exception

            UR = SystemExceptionMessage(ex)
            If excelSpreadSheet IsNot Nothing Then excelSpreadSheet.Dispose()
        End Try
        Return UR
    End Function
#End Region
#End Region
#End Region
End Class
