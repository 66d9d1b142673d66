' Imports salary-schedule amounts and step and lane descriptions from an Excel worksheet into the
' data set loaded for one schedule, then saves it. It also writes employees' pay-code contracts
' and selected custom fields to a comma-separated file. The import walks each range row in
' dsImport, reads one cell per step and lane, and writes the value into the matching loaded row.
' The export first saves the export options row, then writes a header and one line per employee
' who has contracts, padded with filler blocks up to MaxContracts. The private Append helpers and
' FormatedDecimal format each value and add its trailing comma, so header and data column counts
' must change together. Option Compare Text makes the string comparisons below text-based.
Option Compare Text

Imports NortaNix
Imports JalnoRen.Controls.SplashScreen
Imports SasBaseClasses.EVDERELBaseFormTools
Imports System.Data.SqlClient
Imports JalnoRen.Data.SqlHelper
Imports EVDEREL
Imports FarPoint.Win.Spread

Partial Public Class Negotiations
    Inherits SasBusiness

    ''' <summary>
    ''' Reads the path, worksheet, schedule key, direction and description locations from dsImport,
    ''' and the cell ranges from its SalarySchedules table. Returns the save's result, or a -999
    ''' result with a message when there are no ranges, the sheet cannot be opened, or a step/lane
    ''' pair has no amount row. Any exception becomes SystemExceptionMessage's result.
    ''' </summary>
    Public Function ImportSalarySchedule(ByVal dsImport As DataSet) As UpdateResults

        ' The spread control is used only to read the workbook; the Finally block disposes it on
        ' every exit, including the early returns inside Try.
        Dim SalarySchedule As New FarPoint.Win.Spread.FpSpread
        Dim udds As DataSet
        Dim dvSalarySchedules As DataView
        Dim ds As DataView
        Dim dvSchedules As DataView
        Dim dvContracts As DataView
        Dim uResults As New UpdateResults(-999, "Unknown error.")

        Try
            dvSalarySchedules = New DataView(dsImport.Tables(SU.Tables.SalarySchedules.ToString))

            ' With no range rows nothing would be written, so it stops before opening the file.
            If dvSalarySchedules.Count = 0 Then
                Return New UpdateResults(-999, "There is not enough information to import.")
            Else
                Try
                    SalarySchedule.OpenExcel(StringValue(dsImport, SU.Fields.Path.ToString))
                    ' WorkSheet is entered 1-based while ActiveSheetIndex is zero-based, so sheet
                    ' 1 becomes index 0.
                    SalarySchedule.ActiveSheetIndex = IntegerValue(dsImport, SU.Fields.WorkSheet.ToString) - 1
                Catch ex As System.Exception
                    ' A bad sheet number is told apart from other open failures only by the
                    ' exception message beginning with "The index".
                    If ex.Message.StartsWith("The index") Then
                        Return New UpdateResults(-999, "Invalid worksheet number.")
                    Else
                        Return New UpdateResults(-999, "Error Opening Spreadsheet.")
                    End If
                End Try
            End If

            Dim RowIndex As Integer
            Dim ColumnIndex As Integer
            Dim ImportDirection As Integer
            Dim SpreadsheetScheduleLane As Integer
            Dim SpreadsheetScheduleStep As Integer
            Dim SpreadsheetScheduleStepDescription As String
            Dim SpreadsheetScheduleLaneDescription As String
            Dim ScheduleKey As Integer
            Dim RowIncrement As Integer
            Dim ColumnIncrement As Integer
            Dim StartCell As String

            ScheduleKey = IntegerValue(dsImport, SU.Fields.JobKey.ToString)
            ' A Yes direction means lanes run across columns and steps run down rows; any other
            ' value swaps them. This also decides whether each description reference below is
            ' taken as a column (its letters) or a row (its number).
            ImportDirection = IntegerValue(dsImport, SU.Fields.StepDirection.ToString)

            'Determine RowIndex or Column Index for Schedule Step and for Schedule Lane
            SpreadsheetScheduleStepDescription = StringValue(dsImport, SU.Fields.SpreadsheetScheduleStep.ToString)
            SpreadsheetScheduleLaneDescription = StringValue(dsImport, SU.Fields.SpreadsheetScheduleLane.ToString)
            ' -1 marks a description location as not given, so its reads further down are skipped.
            SpreadsheetScheduleStep = -1
            SpreadsheetScheduleLane = -1
            If Not SpreadsheetScheduleStepDescription = "" Then
                If ImportDirection = SU.LookUpValues.YesNo.Yes Then
                    ' In across mode the step descriptions sit in one column beside the step rows,
                    ' so only the letters of a reference such as "A7" matter.
                    SpreadsheetScheduleStep = EVDERELMisc.ExcelColumnNumber(EVDERELStrings.NonIntegerPart(SpreadsheetScheduleStepDescription))
                Else
                    ' In down mode they sit in one row, so only the number matters; subtracting 1
                    ' turns the 1-based row into the spread's zero-based index, e.g. "A3" gives 2.
                    SpreadsheetScheduleStep = CInt(EVDERELStrings.IntegerPart(SpreadsheetScheduleStepDescription)) - 1
                End If
            End If
            If Not SpreadsheetScheduleLaneDescription = "" Then
                If ImportDirection = SU.LookUpValues.YesNo.Yes Then
                    ' This mirrors the step case: lane descriptions sit in a row in across mode
                    ' and in a column in down mode.
                    SpreadsheetScheduleLane = CInt(EVDERELStrings.IntegerPart(SpreadsheetScheduleLaneDescription)) - 1
                Else
                    SpreadsheetScheduleLane = EVDERELMisc.ExcelColumnNumber(EVDERELStrings.NonIntegerPart(SpreadsheetScheduleLaneDescription))
                End If
            End If

            ' The loaded set holds amounts per step and lane, the schedule's step rows and the
            ' lane rows. Edits go straight into its tables through these views and are saved
            ' together at the end.
            udds = Me.GetDataSet(SU.Procedures.Select.SalarySchedules.ToString, "@Key", ScheduleKey)
            ds = New DataView(udds.Tables(SU.Tables.ScheduleAmounts.ToString))
            dvSchedules = New DataView(udds.Tables(SU.Tables.Schedules.ToString))
            dvContracts = New DataView(udds.Tables(SU.Tables.ContractHours.ToString))

            Dim SpreadsheetValue As String = ""
            Dim SpreadsheetValue2 As String = ""
            Dim NewLineContinues As Boolean

            ' The outer bound pair (StepRow to StepColumn) gives step numbers and the inner pair
            ' (StepIncrement to LaneDifferential) gives lane numbers. Sorting on all four
            ' processes the ranges in ascending order of those bounds.
            dvSalarySchedules.Sort = SU.Fields.StepRow.ToString & "," & SU.Fields.StepColumn.ToString & "," & SU.Fields.StepIncrement.ToString & "," & SU.Fields.LaneDifferential.ToString
            For Each drv As DataRowView In dvSalarySchedules
                'Determine RowIndex and Column Index for the first Schedule Step
                StartCell = EVDERELStrings.StringValue(drv.Row, SU.Fields.RowStart.ToString)
                ' Each range row has its own top-left cell, e.g. "B5" gives RowIndex 4 and the
                ' column number of "B".
                RowIndex = CInt(EVDERELStrings.IntegerPart(StartCell)) - 1
                ' Each increment is the configured skip count plus one, so 0 means adjacent cells
                ' and 1 leaves one cell between values. The row step comes from ColumnStart and
                ' the column step from SkipColumns.
                RowIncrement = (IntegerValue(dsImport, SU.Fields.ColumnStart.ToString) + 1)
                ColumnIncrement = (IntegerValue(dsImport, SU.Fields.SkipColumns.ToString) + 1)
                ColumnIndex = EVDERELMisc.ExcelColumnNumber(EVDERELStrings.NonIntegerPart(StartCell))
                NewLineContinues = True

                ' Across-mode example with start "B5", ColumnStart 1, SkipColumns 0, steps 1 to 3
                ' and lanes 1 to 4: step 1 reads row index 4 at four adjacent columns from B, step
                ' 2 reads row index 6, step 3 reads row index 8, and each restarts at column B.
                For iIncrement As Integer = IntegerValue(drv.Row, SU.Fields.StepRow.ToString) To IntegerValue(drv.Row, SU.Fields.StepColumn.ToString)
                    For iLaneDifferential As Integer = IntegerValue(drv.Row, SU.Fields.StepIncrement.ToString) To IntegerValue(drv.Row, SU.Fields.LaneDifferential.ToString)
                        ' Every step and lane pair in the range must already exist in
                        ' ScheduleAmounts. A missing pair returns before the save, so none of the
                        ' edits are stored.
                        ds.RowFilter = SU.Fields.Step.ToString & " = " & iIncrement.ToString & " And " & SU.Fields.Lane.ToString & " = " & iLaneDifferential.ToString
                        If ds.Count = 0 Then Return New UpdateResults(-999, "Step: " & iIncrement.ToString & ", Lane: " & iLaneDifferential.ToString & " is out of range.")
                        ' Override rows keep their stored amount, but the cell position still
                        ' advances below so later cells stay aligned.
                        If Not EVDERELMisc.BooleanValue(ds, SU.Fields.Override.ToString) Then
                            'Get Scedule Values
                            SpreadsheetValue = SalarySchedule.ActiveSheet.Cells(RowIndex, ColumnIndex).Text
                            ' A blank cell clears the amount to DBNull rather than setting zero.
                            If SpreadsheetValue = "" Then
                                ds(0).Item(SU.Fields.ScheduleAmount.ToString) = DBNull.Value
                            Else
                                ds(0).Item(SU.Fields.ScheduleAmount.ToString) = EVDERELNumbers.DecimalValue(SpreadsheetValue)
                            End If
                        End If

                        'Capture Between Scheduel Lane Lane Description
                        If NewLineContinues And SpreadsheetScheduleLane >= 0 Then
                            If ImportDirection = SU.LookUpValues.YesNo.Yes Then
                                SpreadsheetValue2 = SalarySchedule.ActiveSheet.Cells(SpreadsheetScheduleLane, ColumnIndex).Text
                            Else

                                SpreadsheetValue2 = SalarySchedule.ActiveSheet.Cells(RowIndex, SpreadsheetScheduleLane).Text
                            End If

                            ' Any non-empty text counts. The lane's ContractHours row gets the
                            ' text built by SetStepLaneDescription from the lane number and the
                            ' cell.
                            If SpreadsheetValue2 > "" Then
                                dvContracts.RowFilter = SU.Fields.Lane.ToString & " = " & iLaneDifferential.ToString
                                dvContracts(0).Item(SU.Fields.LaneDescription.ToString) = EVDERELMisc.SetStepLaneDescription(iLaneDifferential, SpreadsheetValue2)
                            End If
                        End If

                        ' Moves to the next lane's cell along the lane axis.
                        If ImportDirection = SU.LookUpValues.YesNo.Yes Then
                            'Move Across
                            ColumnIndex += ColumnIncrement
                        Else
                            'Move Down
                            RowIndex += RowIncrement
                        End If
                    Next iLaneDifferential
                    NewLineContinues = False

                    'Add Step Descriptions
                    If SpreadsheetScheduleStep >= 0 Then
                        If ImportDirection = SU.LookUpValues.YesNo.Yes Then
                            SpreadsheetValue = SalarySchedule.ActiveSheet.Cells(RowIndex, SpreadsheetScheduleStep).Text
                        Else
                            SpreadsheetValue = SalarySchedule.ActiveSheet.Cells(SpreadsheetScheduleStep, ColumnIndex).Text
                        End If

                        If SpreadsheetValue > "" Then
                            dvSchedules.RowFilter = SU.Fields.Step.ToString & " = " & iIncrement.ToString
                            dvSchedules(0).Item(SU.Fields.StepDescription.ToString) = EVDERELMisc.SetStepLaneDescription(iIncrement, SpreadsheetValue)
                        End If
                    End If

                    ' Moves to the next step and returns the lane axis to the start cell, ready
                    ' for that step's lanes.
                    If ImportDirection = SU.LookUpValues.YesNo.Yes Then
                        'Next Row and Reset Column for Next Schedule Step
                        RowIndex += RowIncrement
                        ColumnIndex = EVDERELMisc.ExcelColumnNumber(EVDERELStrings.NonIntegerPart(StartCell))
                    Else
                        ColumnIndex += ColumnIncrement
                        RowIndex = CInt(EVDERELStrings.IntegerPart(StartCell)) - 1
                    End If

                Next iIncrement
            Next drv

            ' Nothing is stored until every range has been read; NgSalarySchedulesSave receives
            ' the whole edited data set.
            Return NgSalarySchedulesSave(udds)
        Catch ex As System.Exception
            Return SystemExceptionMessage(ex)
        Finally
            If Not SalarySchedule Is Nothing Then SalarySchedule.Dispose()
        End Try

    End Function


    ''' <summary>
    ''' Saves the export options, then writes a CSV line for each employee with at least one
    ''' contract. Each line holds nine employee fields, the chosen custom fields, contract blocks of
    ''' 21 fields, and a grand total. Returns a 0 result on success, or SystemExceptionMessage's
    ''' result on any exception, after which the file may be partly written.
    ''' </summary>
    Public Overloads Function ExportPayCodes(ByVal EmployeeKeys As String, ByVal PayCodeKeys As String, ByVal CustomFieldKeys As String, ByVal MaxContracts As Integer, ByVal FiscalYearEnd As Integer, ByVal FormKey As Integer, ByVal dsExportOptions As DataSet) As UpdateResults

        Dim cnSql As New SqlConnection(ConnectionString)
        Dim scSql As New SqlCommand
        Dim scSqlUpdate As New SqlCommand
        Dim scSqlInsert As New SqlCommand
        Dim sqlTran As SqlTransaction = Nothing
        Dim uResults As New UpdateResults(0, "")

        Try
            Dim FilePath As String

            ' Only the first row of the options' first table is used. A row still in the Added
            ' state is new and gets a default form key, flags, file type and table name before it
            ' is saved.
            With dsExportOptions.Tables(0).Rows(0)
                If .RowState = DataRowState.Added Then
                    .Item(SU.Fields.FormKey.ToString) = FormKey
                    .Item(SU.Fields.BypassReminder.ToString) = False
                    .Item(SU.Fields.HoursXRay.ToString) = False
                    .Item(SU.Fields.FileType.ToString) = SU.LookUpValues.FileTypes.Other
                    .Item(SU.Fields.TableName.ToString) = SU.Tables.Contracts.ToString
                End If

                FilePath = .Item(SU.Fields.Path.ToString).ToString
            End With

            ' The commands, connection and transaction are handed to SuImportSpecificationProcs
            ' before the connection is opened for UpdateDataset.
            SuImportSpecificationProcs(scSql, scSqlUpdate, scSqlInsert, cnSql, sqlTran)

            cnSql.Open()
            UpdateDataset(scSql, scSqlInsert, scSqlUpdate, dsExportOptions, dsExportOptions.Tables(0).TableName)
            cnSql.Close()

            Dim PayCodeFile As System.IO.FileStream
            ' File.Create makes or empties the target. Its handle is closed before the
            ' StreamWriter opens the same path, because an open handle would block the writer.
            PayCodeFile = System.IO.File.Create(FilePath)
            PayCodeFile.Close()
            PayCodeFile.Dispose()

            Using sw As New System.IO.StreamWriter(FilePath)

                Dim udds As DataSet = GetDataSet(SU.Procedures.Select.PayCodeDetail.ToString, _
                                        New SqlParameter() {New SqlParameter("@EmployeeKeys", EmployeeKeys) _
                                                            , New SqlParameter("@PayCodeKeys", PayCodeKeys) _
                                                            , New SqlParameter("@CustomFieldKeys", CustomFieldKeys) _
                                                            , New SqlParameter("@FiscalYearEnd", FiscalYearEnd)})

                ' This is the fixed part of the header; each data line writes exactly nine quoted
                ' values to match it.
                Dim StringBuilderCSVLine As New System.Text.StringBuilder("EmployeeID,LastName,FirstName,Address,City,State,Zip,SSNumber,Position,")

                Dim dvCustomFields As DataView = Nothing
                Dim dvCustomFieldDates As DataView = Nothing
                Dim dvCustomFieldDecimal As DataView = Nothing
                Dim dvCustomFieldString As DataView = Nothing
                Dim dvCustomFieldInteger As DataView = Nothing
                Dim CustomFieldName As String
                Dim CustomFieldType As Integer

                ' Any non-empty key list turns on custom columns. The views are created only then
                ' and stay Nothing otherwise, so every later use sits behind the same test.
                If CustomFieldKeys > "" Then
                    dvCustomFields = New DataView(dsExportOptions.Tables(SU.Tables.ExportRelatedFields.ToString))
                    dvCustomFieldDates = New DataView(udds.Tables(SU.Tables.CustomFieldDates.ToString))
                    dvCustomFieldDecimal = New DataView(udds.Tables(SU.Tables.CustomFieldCurrency.ToString))
                    dvCustomFieldString = New DataView(udds.Tables(SU.Tables.CustomFieldText.ToString))
                    dvCustomFieldInteger = New DataView(udds.Tables(SU.Tables.CustomFieldYesNo.ToString))

                    ' The header and each data line iterate this same filtered, sorted view, so
                    ' custom columns appear in the same order in both. Code fields take two
                    ' columns (ID and description), every other type takes one, and spaces are
                    ' removed from the heading.
                    dvCustomFields.RowFilter = SU.Fields.ReportField.ToString & " = True "
                    dvCustomFields.Sort = SU.Fields.ReportColumnHeading.ToString & "," & SU.Fields.CustomFieldKey.ToString
                    For Each drv As DataRowView In dvCustomFields
                        CustomFieldName = drv(SU.Fields.ReportColumnHeading.ToString).ToString.Replace(" ", "")
                        CustomFieldType = IntegerValue(drv.Row, SU.Fields.CustomFieldType.ToString)
                        Select Case CustomFieldType
                            Case SU.LookUpValues.CustomFields.NoteCode
                                StringBuilderCSVLine.Append("""" & CustomFieldName & "ID"", """ & CustomFieldName & "Description"",")
                            Case Else
                                StringBuilderCSVLine.Append("""" & CustomFieldName & """,")
                        End Select

                    Next
                End If

                For ContractLoop As Integer = 1 To MaxContracts

                    ' The 21-column template is repeated once per contract with every "1" replaced
                    ' by the contract number, e.g. contract 2 gives C2PayCode through
                    ' C2AdditionalPercent.
                    StringBuilderCSVLine.Append("C1PayCode,C1Desc,C1Year,C1Amt,C1Lane,C1Step,C1LaneDesc,C1StepDesc,C1Package,C1FTE,C1TotPymts,C1PayRate,C1TotDays,C1StartDate,C1TotalHours,C1AdditionalDays,C1AbsencePerDay,C1HoursPerDay,C1AdditionalDollars,C1AdditionalDegreeHours,C1AdditionalPercent,".Replace("1", ContractLoop))

                Next
                StringBuilderCSVLine.Append("GrandTot")
                ' The header is written before any employee is read, so the file has it even when
                ' no employee qualifies.
                sw.WriteLine(StringBuilderCSVLine.ToString)

                Dim dvEmployees As New DataView(udds.Tables(SU.Tables.Employees.ToString))
                Dim dvContracts As New DataView(udds.Tables(SU.Tables.Contracts.ToString))
                Dim ContractsPrinted As Integer
                Dim ContractAmounts As Decimal

                dvEmployees.Sort = SU.Fields.EmployeeName.ToString
                ' Sorting puts the newest fiscal year first, then the largest total, so the
                ' contracts kept under MaxContracts are the most recent and largest.
                dvContracts.Sort = SU.Fields.FiscalYearEnd.ToString & " desc, " & SU.Fields.GrandTotal.ToString & " desc"
                For Each drvEmployees As DataRowView In dvEmployees
                    ' Re-filtering the one sorted view for each employee keeps its sort order.
                    ' Employees with no contracts get no line at all.
                    dvContracts.RowFilter = SU.Fields.EmployeeKey.ToString & " = " & drvEmployees.Item(SU.Fields.EmployeeKey.ToString).ToString
                    If dvContracts.Count > 0 Then

                        StringBuilderCSVLine = New System.Text.StringBuilder
                        AppendString(StringBuilderCSVLine, drvEmployees, SU.Fields.EmployeeName)
                        AppendString(StringBuilderCSVLine, drvEmployees, SU.Fields.Address)
                        AppendString(StringBuilderCSVLine, drvEmployees, SU.Fields.City)
                        AppendString(StringBuilderCSVLine, drvEmployees, SU.Fields.State)
                        AppendString(StringBuilderCSVLine, drvEmployees, SU.Fields.Zip)
                        AppendString(StringBuilderCSVLine, drvEmployees, SU.Fields.HomePhone)
                        AppendString(StringBuilderCSVLine, drvEmployees, SU.Fields.WorkPhone)
                        Dim ssnumber As String = StringValue(drvEmployees.Row, SU.Fields.SSNumber.ToString)
                        ' Only the last four characters are kept, e.g. "123456789" becomes
                        ' "XXX-XX-6789". A value of four or fewer characters is written as it is.
                        If ssnumber.Length > 4 Then
                            ssnumber = "XXX-XX-" & ssnumber.Substring(ssnumber.Length - 4, 4)
                        End If
                        StringBuilderCSVLine.Append("""" & ssnumber.Replace(",", "") & """,")
                        AppendString(StringBuilderCSVLine, drvEmployees, SU.Fields.Position)

                        If CustomFieldKeys > "" Then
                            For Each drvCustomField As DataRowView In dvCustomFields
                                CustomFieldName = drvCustomField(SU.Fields.ReportColumnHeading.ToString).ToString.Replace(" ", "")
                                CustomFieldType = IntegerValue(drvCustomField.Row, SU.Fields.CustomFieldType.ToString)
                                Select Case CustomFieldType
                                    Case SU.LookUpValues.CustomFields.NoteDate
                                        ' Each custom value is looked up by employee key and
                                        ' custom field key. When none exists, an empty placeholder
                                        ' of the same width is written so the later columns stay
                                        ' in place.
                                        dvCustomFieldDates.RowFilter = SU.Fields.EmployeeKey.ToString & " = " & drvEmployees(SU.Fields.EmployeeKey.ToString).ToString & " And " & SU.Fields.CustomFieldKey.ToString & " = " & drvCustomField(SU.Fields.CustomFieldKey.ToString).ToString
                                        If dvCustomFieldDates.Count > 0 Then
                                            AppendDate(StringBuilderCSVLine, dvCustomFieldDates(0), SU.Fields.CustomFieldValue)
                                        Else
                                            StringBuilderCSVLine.Append(",")
                                        End If
                                    Case SU.LookUpValues.CustomFields.NoteCurrency
                                        dvCustomFieldDecimal.RowFilter = SU.Fields.EmployeeKey.ToString & " = " & drvEmployees(SU.Fields.EmployeeKey.ToString).ToString & " And " & SU.Fields.CustomFieldKey.ToString & " = " & drvCustomField(SU.Fields.CustomFieldKey.ToString).ToString
                                        If dvCustomFieldDecimal.Count > 0 Then
                                            AppendDecimal(StringBuilderCSVLine, dvCustomFieldDecimal(0), SU.Fields.CustomFieldValue)
                                        Else
                                            StringBuilderCSVLine.Append(",")
                                        End If
                                    Case SU.LookUpValues.CustomFields.NoteTextBox
                                        dvCustomFieldString.RowFilter = SU.Fields.EmployeeKey.ToString & " = " & drvEmployees(SU.Fields.EmployeeKey.ToString).ToString & " And " & SU.Fields.CustomFieldKey.ToString & " = " & drvCustomField(SU.Fields.CustomFieldKey.ToString).ToString
                                        If dvCustomFieldString.Count > 0 Then
                                            AppendString(StringBuilderCSVLine, dvCustomFieldString(0), SU.Fields.CustomFieldValue)
                                        Else
                                            StringBuilderCSVLine.Append("""""" & ",")
                                        End If
                                    Case SU.LookUpValues.CustomFields.NoteCode
                                        dvCustomFieldInteger.RowFilter = SU.Fields.EmployeeKey.ToString & " = " & drvEmployees(SU.Fields.EmployeeKey.ToString).ToString & " And " & SU.Fields.CustomFieldKey.ToString & " = " & drvCustomField(SU.Fields.CustomFieldKey.ToString).ToString
                                        If dvCustomFieldInteger.Count > 0 Then
                                            AppendString(StringBuilderCSVLine, dvCustomFieldInteger(0), SU.Fields.CustomFieldLookupCode)
                                            AppendString(StringBuilderCSVLine, dvCustomFieldInteger(0), SU.Fields.CustomFieldLookupDescription)
                                        Else
                                            ' Code fields need two empty quoted values to fill
                                            ' both of their columns.
                                            StringBuilderCSVLine.Append("""""" & "," & """""" & ",")
                                        End If
                                End Select
                            Next
                        End If
                        ' Both counters are reset for each employee; ContractAmounts feeds the
                        ' GrandTot column.
                        ContractsPrinted = 0
                        ContractAmounts = 0

                        For Each drvContract As DataRowView In dvContracts
                            AppendString(StringBuilderCSVLine, drvContract, SU.Fields.PayCodeName)
                            AppendString(StringBuilderCSVLine, drvContract, SU.Fields.PayCode)
                            AppendInteger(StringBuilderCSVLine, drvContract, SU.Fields.FiscalYear)
                            AppendFormattedDecimal(StringBuilderCSVLine, drvContract, SU.Fields.GrandTotal)
                            AppendInteger(StringBuilderCSVLine, drvContract, SU.Fields.Lane)
                            AppendDecimal(StringBuilderCSVLine, drvContract, SU.Fields.Step)
                            AppendString(StringBuilderCSVLine, drvContract, SU.Fields.LaneDescription)
                            AppendString(StringBuilderCSVLine, drvContract, SU.Fields.StepDescription)
                            AppendString(StringBuilderCSVLine, drvContract, SU.Fields.Package)
                            AppendDecimal(StringBuilderCSVLine, drvContract, SU.Fields.FTE)
                            AppendDecimal(StringBuilderCSVLine, drvContract, SU.Fields.PayPCT)
                            AppendFormattedDecimal(StringBuilderCSVLine, drvContract, SU.Fields.TotalPayRate)
                            AppendDecimal(StringBuilderCSVLine, drvContract, SU.Fields.TotalDays)
                            AppendDate(StringBuilderCSVLine, drvContract, SU.Fields.StartDate)
                            AppendDecimal(StringBuilderCSVLine, drvContract, SU.Fields.TotalHours)
                            AppendDecimal(StringBuilderCSVLine, drvContract, SU.Fields.ShortPaymentsDays)
                            AppendFormattedDecimal(StringBuilderCSVLine, drvContract, SU.Fields.AdditionalPayRate)
                            AppendDecimal(StringBuilderCSVLine, drvContract, SU.Fields.HoursPerDay)
                            AppendFormattedDecimal(StringBuilderCSVLine, drvContract, SU.Fields.AdditionalPayAmount)
                            AppendDecimal(StringBuilderCSVLine, drvContract, SU.Fields.PackageHours)
                            AppendDecimal(StringBuilderCSVLine, drvContract, SU.Fields.AdditionalPayPercent)

                            ' The total covers only contracts actually written, because the limit
                            ' check comes after the addition.
                            ContractAmounts += DecimalValue(drvContract.Row, SU.Fields.GrandTotal.ToString)

                            ContractsPrinted += 1
                            ' The GoTo leaves the contract loop once MaxContracts blocks are
                            ' written; the label sits just before the padding loop.
                            If ContractsPrinted >= MaxContracts Then GoTo NextEmployee
                        Next
NextEmployee:
                        ' Adds one block of 21 default values per missing contract, so the grand
                        ' total lands under the GrandTot header; e.g. MaxContracts 3 with one
                        ' contract adds two filler blocks.
                        For ContractLoop As Integer = ContractsPrinted + 1 To MaxContracts
                            StringBuilderCSVLine.Append(",,0,0.00,0,0.00,,,,0,0,0.00,0,,0,0,0.00,0,0.00,0,0,")
                        Next
                        ' The grand total carries no trailing comma, so it ends the line.
                        StringBuilderCSVLine.Append(FormatedDecimal(ContractAmounts))

                        sw.WriteLine(StringBuilderCSVLine.ToString)
                    End If
                Next

                sw.Close()

                dvEmployees.Dispose()
                dvContracts.Dispose()

                udds.Dispose()
            End Using

        Catch ex As System.Exception
            uResults = SystemExceptionMessage(ex)
        Finally
            ' On success the connection was already closed after UpdateDataset; this covers an
            ' exception thrown while it was still open.
            If Not cnSql Is Nothing AndAlso _
                    cnSql.State <> ConnectionState.Closed Then cnSql.Close()
            cnSql.Dispose()
        End Try

        Return uResults

    End Function

    ''' <summary>
    ''' Writes the value as MM/dd/yyyy plus a comma, or a lone comma when EVDERELDates.IsDate
    ''' rejects the value, so the column still exists.
    ''' </summary>
    Private Sub AppendDate(ByRef StringBuilderLine As System.Text.StringBuilder, ByVal drv As DataRowView, ByVal FieldName As SU.Fields)
        If EVDERELDates.IsDate(drv.Row.Item(FieldName.ToString)) Then
            StringBuilderLine.Append(EVDERELDates.DateValue(drv.Row, FieldName.ToString, False, False).ToString("MM/dd/yyyy") & ",")
        Else
            StringBuilderLine.Append(",")
        End If
    End Sub

    Private Sub AppendString(ByRef StringBuilderLine As System.Text.StringBuilder, ByVal drv As DataRowView, ByVal FieldName As SU.Fields)
        ' Wraps the value in double quotes and strips its commas, so it stays one CSV column.
        StringBuilderLine.Append("""" & StringValue(drv.Row, FieldName.ToString).Replace(",", "") & """,")
    End Sub

    Private Sub AppendInteger(ByRef StringBuilderLine As System.Text.StringBuilder, ByVal drv As DataRowView, ByVal FieldName As SU.Fields)
        ' Writes IntegerValue's result followed by a comma.
        StringBuilderLine.Append(IntegerValue(drv.Row, FieldName.ToString).ToString & ",")
    End Sub

    Private Sub AppendDecimal(ByRef StringBuilderLine As System.Text.StringBuilder, ByVal drv As DataRowView, ByVal FieldName As SU.Fields)
        ' Writes up to four decimals, with no trailing zeros and no grouping: 2.50 gives "2.5",
        ' 1.23456 gives "1.2346", and 0 gives "0".
        StringBuilderLine.Append(DecimalValue(drv.Row, FieldName.ToString).ToString("###0.####") & ",")
    End Sub

    Private Sub AppendFormattedDecimal(ByRef StringBuilderLine As System.Text.StringBuilder, ByVal drv As DataRowView, ByVal FieldName As SU.Fields)
        Dim dAmt As Decimal = DecimalValue(drv.Row, FieldName.ToString)
        StringBuilderLine.Append(FormatedDecimal(dAmt) & ",")
    End Sub

    ''' <summary>
    ''' Produces money-style text with at least two and at most four decimals, and falls back to the
    ''' full default ToString when that rounding would change the value. E.g. 12.5 gives "12.50",
    ''' while 1.23456 rounds to "1.2346", which differs, so "1.23456" is returned.
    ''' </summary>
    Private Function FormatedDecimal(ByVal decAmt As Decimal) As String
        Dim sAmt As String = decAmt.ToString("###0.00##")
        If CDec(sAmt) = decAmt Then
            Return sAmt
        Else
            Return decAmt.ToString
        End If
    End Function

End Class
