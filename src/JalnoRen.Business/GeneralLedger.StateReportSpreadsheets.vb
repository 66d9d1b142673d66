' Lays out state report spreadsheet templates, fills them with stored report values and writes
' edited cells back as inserted, updated or deleted value rows. StateReportsSave picks a save
' routine from the form name. SpreadSheetFormat reads marker text in row 0 and in reference
' columns to build row and column key maps, then places values fetched by StateReportValues.
' SpreadSheetSave and SpreadSheetCellSave go the other way: they compare cell text with the same
' kind of DataView and pass its DataSet to GLStateReportsValuesSave. Option Compare Text makes
' every string comparison here case-insensitive, including the marker checks, the form-name Select
' Case and the "G2" sheet test.
Option Compare Text

Imports JalnoRen
Imports JalnoRen.Interfaces
Imports JalnoRen.SasControls
Imports System
Imports System.Collections
Imports System.Data
Imports System.Data.SqlClient
Imports System.Drawing
Imports System.Windows.Forms
Imports System.IO

Partial Public Class GeneralLedger
    Inherits SasBusiness

#Region "State Report Management"

    ''' <summary>
    ''' Reads the name, year and fund keys from the three selected rows, then sends the sheet to the
    ''' save routine for the calling form. MO_AR is the only routine called without the fund key.
    ''' Any exception becomes a result through SystemExceptionMessage rather than propagating.
    ''' </summary>
    Public Function StateReportsSave(ByVal SasForm As ISasForms, ByVal StateReportKey As Integer, ByVal YearValueDataRow As DataRow, ByVal StateReportNamesDataRow As DataRow, ByVal StateReportFundsDataRow As DataRow, ByVal sprReport As SasControls.SuSpread, ByVal CopyValues As Boolean) As NortaNix.UpdateResults
        ' This result is what the caller gets back when the form name matches no case.
        Dim lclResults As NortaNix.UpdateResults = New NortaNix.UpdateResults(-999, "Nothing to save.")
        Dim StateReportNameKey As Integer
        Dim StateReportYearKey As Integer
        Dim StateReportFundKey As Integer

        Try
            StateReportNameKey = EVDEREL.EVDERELNumbers.IntegerValue(StateReportNamesDataRow, SU.Fields.StateReportNameKey.ToString)
            StateReportYearKey = EVDEREL.EVDERELNumbers.IntegerValue(YearValueDataRow, SU.Fields.StateReportYearKey.ToString)
            StateReportFundKey = EVDEREL.EVDERELNumbers.IntegerValue(StateReportFundsDataRow, SU.Fields.StateReportFundKey.ToString)

            ' The match ignores case because of Option Compare Text.
            Select Case SasForm.Name
                Case SU.Forms.IABudgetSummary.ToString
                    lclResults = IABudgetSummarySave(sprReport, StateReportKey, StateReportNameKey, StateReportYearKey, StateReportFundKey, CopyValues)
                Case SU.Forms.MO_AR.ToString
                    lclResults = MO_ARSave(sprReport, StateReportKey, StateReportNameKey, StateReportYearKey, CopyValues)
                ' 13.5.6 - add statement of revenues
                Case SU.Forms.IA_AR.ToString, SU.Forms.IA_AR_SR.ToString, SU.Forms.ME_G32N.ToString, _
                    SU.Forms.ME_G36.ToString, SU.Forms.ME_H26_4.ToString, _
                    SU.Forms.ME_H1.ToString
                    ' Several IA and ME forms share one save routine that takes the fund key.
                    lclResults = GASB_Save(sprReport, StateReportKey, StateReportNameKey, StateReportYearKey, StateReportFundKey, CopyValues)
                Case Else
                    ' An unrecognised form saves nothing, so the result stays -999 "Nothing to
                    ' save.", and the sheet is flagged NoValue.
                    sprReport.ValidCode = SasControls.ValidationCodes.NoValue
            End Select
        Catch exc As Exception
            lclResults = SystemExceptionMessage(exc)
        End Try

        Return lclResults

    End Function

    ''' <summary>
    ''' Resolves FileName against the application startup folder. Path.Combine returns FileName
    ''' unchanged when it is already rooted. On success the result is (0, ""). A missing file
    ''' returns -999 without touching the sheet. Exceptions come back as a SystemError result
    ''' instead of being thrown.
    ''' </summary>
    Public Function SpreadSheetOpen(ByRef sprTemplate As SasControls.SuSpread, ByVal FileName As String) As NortaNix.UpdateResults
        Dim AppPath As String = ""
        Dim lclResults As NortaNix.UpdateResults = New NortaNix.UpdateResults(0, "")

        Try
            AppPath = System.IO.Path.Combine(Application.StartupPath, FileName)
            Dim fi As FileInfo = New FileInfo(AppPath)
            If fi.Exists Then
                sprTemplate.OpenExcel(AppPath, FarPoint.Excel.ExcelOpenFlags.NoFlagsSet)
            Else
                Return New NortaNix.UpdateResults(-999, "Unable to Locate " & FileName)
            End If
            fi = Nothing
        Catch exc As Exception
            lclResults = New NortaNix.UpdateResults(exc, -999, exc.Message, NortaNix.Results.SystemError, "")
        End Try

        Return lclResults

    End Function
    ''' <summary>
    ''' Template layout. Row 0 holds column markers and known column keys, column 0 holds row
    ''' labels, the HIDE-REF column holds row keys, and the LASTCOL column holds NEWPAGE or LASTROW
    ''' row markers. The entries of ColumnKeys are overwritten with the column positions found, and
    ''' the caller sees these because the dictionary is shared. Pages is grown in place, and the
    ''' first break lands at index 2 because PageIndex starts at 1.
    ''' </summary>
    Private Function SpreadSheetFormat(ByRef SpreadSheet As SuSpread, ByVal StateReportNameKey As Integer, ByVal StateReportYearKey As Integer, _
                                       ByVal StateReportFundKey As Integer, ByVal ColumnKeys As Generic.Dictionary(Of String, Integer), ByVal HideColumnKeys As Generic.Dictionary(Of String, Integer), _
                                       ByVal Budget As Boolean?, ByRef Pages() As Integer) As NortaNix.UpdateResults
        Dim MySheet As FarPoint.Win.Spread.SheetView
        Dim lclResults As New NortaNix.UpdateResults(0, "")
        Dim dvRpt As DataView
        ' Stays -1 until a LASTCOL marker is found.
        Dim ReferenceColumn As Integer = -1
        Dim PageIndex As Integer = 1
        ' Without a HIDE-REF marker, row keys are read from column 0, the same column as the row
        ' labels.
        Dim HideColumn As Integer = 0
        Dim SheetName As String
        Dim sngFont As Font
        Dim RowKeys As Generic.Dictionary(Of String, Integer)
        Dim RowKey As String, ColKey As String

        Try
            dvRpt = StateReportValues(StateReportNameKey, StateReportYearKey, StateReportFundKey, Budget)

            MySheet = SpreadSheet.ActiveSheet
            SheetName = MySheet.SheetName

            ' Protecting the sheet makes Locked cells read-only, and the fill and save loops skip
            ' those cells.
            MySheet.Protect = True

            ' Only the first matching branch runs, so order matters. LASTCOL, FUND and HIDE-REF
            ' win over everything else. A ColumnKeys entry stays visible even if it starts with
            ' "HIDE-", because ContainsKey is tested before the prefix rule.
            For columnnumber As Integer = 0 To MySheet.GetLastNonEmptyColumn(FarPoint.Win.Spread.NonEmptyItemFlag.Data)
                ColKey = MySheet.Cells(0, columnnumber).Text
                ' Under text comparison, any non-empty marker is greater than "".
                If ColKey > "" Then
                    If ColKey = "LASTCOL" Then
                        ReferenceColumn = columnnumber
                        MySheet.SetColumnVisible(columnnumber, False)
                        ' Cutting ColumnCount here drops every column right of LASTCOL, and Exit
                        ' For ends the scan.
                        MySheet.ColumnCount = columnnumber + 1
                        Exit For
                    ElseIf ColKey = "FUND" Then
                        ' FUND hides its own column and the column to its right.
                        MySheet.SetColumnVisible(columnnumber, False)
                        MySheet.SetColumnVisible(columnnumber + 1, False)
                    ElseIf ColKey = "HIDE-REF" Then
                        MySheet.SetColumnVisible(columnnumber, False)
                        HideColumn = columnnumber
                    ElseIf ColumnKeys.ContainsKey(ColKey) Then
                        ' Records where this known key sits in the template.
                        ColumnKeys(ColKey) = columnnumber
                        If ColKey = "HEADING" Then
                            ' HEADING columns get a blank header; other keys show their own key
                            ' text.
                            MySheet.ColumnHeader.Cells(0, columnnumber).Text = " "
                        Else
                            MySheet.ColumnHeader.Cells(0, columnnumber).Text = ColKey
                        End If
                    ElseIf HideColumnKeys.ContainsKey(ColKey) Then
                        MySheet.SetColumnVisible(columnnumber, False)
                    ElseIf ColKey.ToUpper.StartsWith("HIDE-") Then
                        MySheet.SetColumnVisible(columnnumber, False)
                    ElseIf ColKey.ToUpper.EndsWith("-REF") Then
                        MySheet.ColumnHeader.Cells(0, columnnumber).Text = " "
                    Else
                        MySheet.ColumnHeader.Cells(0, columnnumber).Text = ColKey
                    End If
                Else
                    MySheet.ColumnHeader.Cells(0, columnnumber).Text = " "
                End If
            Next
            ' Row 0 only carries markers, so it is hidden once it has been read.
            MySheet.SetRowVisible(0, False)

            RowKeys = New Generic.Dictionary(Of String, Integer)
            ' Column 0 is hidden because its text is copied into the row header below.
            MySheet.SetColumnVisible(0, False)
            ' Maps each row key to its row index. Dictionary.Add throws on a duplicate key, and
            ' the outer handler rethrows that.
            For rownumber As Integer = 1 To MySheet.GetLastNonEmptyRow(FarPoint.Win.Spread.NonEmptyItemFlag.Data)
                RowKey = MySheet.Cells(rownumber, 0).Text
                ColKey = MySheet.Cells(rownumber, HideColumn).Text
                ' A trailing space is appended to the label shown in the row header.
                MySheet.RowHeader.Cells(rownumber, 0).Text = RowKey & " "
                If ColKey > "" Then RowKeys.Add(ColKey, rownumber)
                ' A NEWPAGE marker on row 40 sets PageIndex to 2, resizes Pages to three slots and
                ' stores 41 in Pages(2).
                If MySheet.Cells(rownumber, ReferenceColumn).Text = "NEWPAGE" Then
                    PageIndex = PageIndex + 1
                    ReDim Preserve Pages(PageIndex)
                    Pages(PageIndex) = rownumber + 1
                ElseIf MySheet.Cells(rownumber, ReferenceColumn).Text = "LASTROW" Then
                    ' LASTROW cuts the sheet to end at this row and stops the scan.
                    MySheet.RowCount = rownumber + 1
                    Exit For
                End If
            Next

            ' The sort is on the stored row and column key values, so they are ordered the way
            ' those columns compare.
            dvRpt.Sort = SU.Fields.RowNumber.ToString & "," & SU.Fields.ColumnNumber.ToString
            For Each drv As DataRowView In dvRpt
                RowKey = EVDEREL.EVDERELStrings.StringValue(drv.Row, SU.Fields.RowNumber.ToString)
                ColKey = EVDEREL.EVDERELStrings.StringValue(drv.Row, SU.Fields.ColumnNumber.ToString)
                Try
                    ' A value is placed only when both keys map to a cell inside the truncated
                    ' sheet and that cell has no formula and is not locked. Every other value row,
                    ' and any row whose placement throws, is flagged Delete so one bad row does
                    ' not stop the fill.
                    If RowKeys.ContainsKey(RowKey) AndAlso ColumnKeys.ContainsKey(ColKey) AndAlso RowKeys(RowKey) < MySheet.RowCount AndAlso ColumnKeys(ColKey) < MySheet.ColumnCount AndAlso MySheet.Cells(RowKeys(RowKey), ColumnKeys(ColKey)).Formula = "" AndAlso Not MySheet.Cells(RowKeys(RowKey), ColumnKeys(ColKey)).Locked Then
                        MySheet.Cells(RowKeys(RowKey), ColumnKeys(ColKey)).Value = drv.Item(SU.Fields.Amount.ToString)
                    Else
                        'delete rows that don't have cells on the current template that have values
                        drv.Row(SU.Fields.Delete.ToString) = True
                    End If
                Catch exc1 As Exception
                    drv.Row(SU.Fields.Delete.ToString) = True
                End Try
            Next
            ' Resets the header fonts to the default control font across every header cell.
            sngFont = Control.DefaultFont

            MySheet.ColumnHeader.Cells(0, 0, 0, MySheet.ColumnCount - 1).Font = sngFont
            MySheet.RowHeader.Cells(0, 0, MySheet.RowCount - 1, 0).Font = sngFont
            MySheet.RowHeader.Columns.Default.Resizable = True

            MySheet = Nothing

            ' Placeholder text is replaced after the values are in place, and the view is scrolled
            ' back to the top-left.
            SpreadSheetFormat(SpreadSheet, StateReportYearKey)
            ' Only on the sheet named G2 are flagged rows removed from the database, with one
            ' stored-procedure call per StateReportValueKey. On other sheets the Delete flags stay
            ' in memory only.
            If SheetName = "G2" Then
                dvRpt.RowFilter = SU.Fields.Delete.ToString & " = true"
                If dvRpt.Count > 0 Then
                    For Each drv As DataRowView In dvRpt
                        ExecuteStoredProcedure(SU.Procedures.Update.GLStateReportValuesDelete.ToString, New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@" & SU.Fields.StateReportValueKey.ToString, drv.Item(SU.Fields.StateReportValueKey.ToString))})
                    Next
                End If
            End If
            Return lclResults

        Catch Exc As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Looks up the year row and reads SchoolYearEnding. With an ending year N, {PREV-1} becomes
    ''' N-2, {PREV} becomes N-1, {CURR} becomes N and {NEXT} becomes N+1. The customer name replaces
    ''' "_ SCHOOL DISTRICT" on the active sheet.
    ''' </summary>
    Private Sub SpreadSheetFormat(ByRef SpreadSheet As SuSpread, ByVal StateReportYearKey As Integer)
        Dim dr As DataRow = GetDataRow(SU.Procedures.Select.GLStateReportYearsSelect.ToString, "@Key", StateReportYearKey)
        Dim intYear As Integer = EVDEREL.EVDERELNumbers.IntegerValue(dr, SU.Fields.SchoolYearEnding.ToString)

        With SpreadSheet
            .SpreadFormat()
            .IgnoreValidate = True

            .CellReplace(.ActiveSheetIndex, "_ SCHOOL DISTRICT", SystemSettings.CustomerName, True)
            .CellReplace(.ActiveSheetIndex, "{PREV-1}", (intYear - 2).ToString.ToString, False)
            .CellReplace(.ActiveSheetIndex, "{PREV}", (intYear - 1).ToString.ToString, False)
            .CellReplace(.ActiveSheetIndex, "{CURR}", intYear.ToString.ToString, False)
            .CellReplace(.ActiveSheetIndex, "{NEXT}", (intYear + 1).ToString.ToString, False)

            .SetViewportLeftColumn(0, 0)
            .SetViewportTopRow(0, 0)
        End With
    End Sub
    ''' <summary>
    ''' Left-aligns each row header label and sets the header column to the width of the widest
    ''' label, measured with the spreadsheet's font. If there are no data rows below row 0, the
    ''' width is set to 0. Any exception is swallowed, which leaves the widths as they were at that
    ''' point.
    ''' </summary>
    Private Sub SpreadSheetRowHeaders(ByRef SpreadSheet As SuSpread)
        Dim w As Single, wt As Single
        Dim MySheet As FarPoint.Win.Spread.SheetView
        Dim rownumber As Integer
        Dim RowHeader As String
        Dim sfs As SizeF

        Try
            w = 0.0
            MySheet = SpreadSheet.ActiveSheet
            For rownumber = 1 To MySheet.GetLastNonEmptyRow(FarPoint.Win.Spread.NonEmptyItemFlag.Data)
                RowHeader = MySheet.RowHeader.Cells(rownumber, 0).Text
                MySheet.RowHeader.Cells(rownumber, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
                sfs = EVDEREL.EVDERELMisc.MeasureString(MySheet.RowHeader.Cells(rownumber, 0).Text, SpreadSheet.Font)
                wt = sfs.Width
                If wt > w Then w = wt
            Next
            MySheet.RowHeader.Columns(0).Width = w
            MySheet.RowHeader.Columns.Default.Resizable = True
            MySheet = Nothing
        Catch Exc As Exception
            'do nothing.
        End Try

    End Sub
    ''' <summary>
    ''' Fetches the stored values for one report, year and fund through GLStateReportValuesSearch. A
    ''' fund key of 0 is sent as DBNull. Budget is sent as DBNull unless it has a value.
    ''' </summary>
    Private Function StateReportValues(ByVal StateReportNameKey As Integer, ByVal StateReportYearKey As Integer, ByVal StateReportFundKey As Integer, ByVal Budget As Boolean?) As DataView
        Dim prmArray() As SqlClient.SqlParameter
        Dim dv As DataView

        Try

            'Set up the parameter list.
            prmArray = New SqlClient.SqlParameter() _
                    {New SqlClient.SqlParameter("@" & SU.Fields.StateReportNameKey.ToString, StateReportNameKey), _
                     New SqlClient.SqlParameter("@" & SU.Fields.StateReportYearKey.ToString, StateReportYearKey), _
                     New SqlClient.SqlParameter("@" & SU.Fields.StateReportFundKey.ToString, StateReportFundKey), _
                     New SqlClient.SqlParameter("@" & SU.Fields.Budget.ToString, DBNull.Value)}
            ' Index 2 is the fund key parameter, so the order of the array above must not change.
            If StateReportFundKey = 0 Then prmArray(2).Value = DBNull.Value
            If Budget.HasValue Then prmArray(3).Value = Budget.Value

            dv = GetDataView(SU.Procedures.Search.GLStateReportValuesSearch.ToString, prmArray)
            Return dv

        Catch Exc As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Writes sheet edits back. Column positions are re-read from row 0 starting at column 1, and
    ''' row keys come from the ReferenceColumn the caller supplies. For each row key and known
    ''' column on an editable cell without a formula, the stored row is inserted, deleted, updated
    ''' or left alone. All changes go out in a single GLStateReportsValuesSave call on the view's
    ''' DataSet.
    ''' </summary>
    Private Function SpreadSheetSave(ByRef SpreadSheet As SuSpread, ByVal StateReportNameKey As Integer, ByVal StateReportYearKey As Integer, ByVal StateReportFundKey As Integer, _
                                     ByVal ReferenceColumn As Integer, ByVal Budget As Boolean?, _
                                     ByVal ColumnKeys As Generic.Dictionary(Of String, Integer), ByVal HideColumnKeys As Generic.Dictionary(Of String, Integer), _
                                     ByVal dvStateReportFunds As DataView) As NortaNix.UpdateResults


        Dim lclResults As New NortaNix.UpdateResults(0, "")
        Dim dvRpt As DataView
        Dim RowKeys As Generic.Dictionary(Of String, Integer)
        Dim columnnumber As Integer
        Dim ColKey As String
        Dim rownumber As Integer
        Dim RowKey As String

        Try
            dvRpt = StateReportValues(StateReportNameKey, StateReportYearKey, StateReportFundKey, Budget)
            ' The query above already ran with Budget as DBNull; rows inserted from here on are
            ' stored with Budget False.
            If Not Budget.HasValue Then Budget = False

            With SpreadSheet.ActiveSheet

                'Get all of the column information
                For columnnumber = 1 To .GetLastNonEmptyColumn(FarPoint.Win.Spread.NonEmptyItemFlag.Data)
                    ColKey = .Cells(0, columnnumber).Text
                    If ColKey > "" AndAlso ColumnKeys.ContainsKey(ColKey) Then
                        ColumnKeys(ColKey) = columnnumber
                    End If
                Next

                'Get all of the row information
                RowKeys = New Generic.Dictionary(Of String, Integer)
                For rownumber = 1 To .GetLastNonEmptyRow(FarPoint.Win.Spread.NonEmptyItemFlag.Data)
                    RowKey = .Cells(rownumber, ReferenceColumn).Text
                    ' A duplicate key in the reference column makes Add throw, and the whole save
                    ' is rethrown.
                    If RowKey > "" Then RowKeys.Add(RowKey, rownumber)
                Next

                For Each kvpr As Generic.KeyValuePair(Of String, Integer) In RowKeys
                    For Each kvpc As Generic.KeyValuePair(Of String, Integer) In ColumnKeys
                        ' A column whose preset value is negative and whose key was not found in
                        ' row 0 is skipped.
                        If kvpc.Value >= 0 Then
                            With .Cells(kvpr.Value, kvpc.Value)
                                If .Formula = "" AndAlso Not .Locked Then
                                    ' The filter leaves the stored row for this row and column key
                                    ' pair, and only its first match is used.
                                    dvRpt.RowFilter = SU.Fields.RowNumber.ToString & "='" & kvpr.Key & "' And " & SU.Fields.ColumnNumber.ToString & "='" & kvpc.Key & "'"
                                    ' An empty cell with no stored row needs nothing.
                                    If dvRpt.Count = 0 AndAlso .Text = "" Then
                                        Continue For
                                    ElseIf dvRpt.Count = 0 Then
                                        Dim drNew As DataRow = dvRpt.Table.NewRow
                                        drNew.Item(SU.Fields.StateReportNameKey.ToString) = StateReportNameKey
                                        drNew.Item(SU.Fields.StateReportYearKey.ToString) = StateReportYearKey
                                        If StateReportFundKey > 0 Then
                                            drNew.Item(SU.Fields.StateReportFundKey.ToString) = StateReportFundKey
                                        ElseIf Not dvStateReportFunds Is Nothing Then
                                            ' With no fund key supplied, the column key is looked
                                            ' up as a fund name. If no fund matches, the fund key
                                            ' is left unset.
                                            dvStateReportFunds.RowFilter = "Fund='" & kvpc.Key & "'"
                                            If dvStateReportFunds.Count > 0 Then
                                                drNew.Item(SU.Fields.StateReportFundKey.ToString) = dvStateReportFunds(0).Item(SU.Fields.StateReportFundKey.ToString)
                                            End If
                                        End If

                                        drNew.Item(SU.Fields.RowNumber.ToString) = kvpr.Key
                                        drNew.Item(SU.Fields.ColumnNumber.ToString) = kvpc.Key
                                        drNew.Item(SU.Fields.Amount.ToString) = EVDEREL.EVDERELNumbers.DecimalValue(.Text)
                                        drNew.Item(SU.Fields.Budget.ToString) = Budget
                                        dvRpt.Table.Rows.Add(drNew)
                                    ElseIf .Text = "" Then
                                        ' Delete marks the row for removal in the DataSet save and
                                        ' drops it from the filtered view.
                                        dvRpt.Item(0).Delete()
                                    ElseIf EVDEREL.EVDERELNumbers.DecimalValue(.Text) = EVDEREL.EVDERELNumbers.DecimalValue(dvRpt.Item(0).Row, SU.Fields.Amount.ToString) Then
                                        Continue For
                                    Else
                                        dvRpt.Item(0).Item(SU.Fields.Amount.ToString) = EVDEREL.EVDERELNumbers.DecimalValue(.Text)
                                    End If
                                End If
                            End With
                        End If
                    Next
                Next
            End With

            ' dvRpt.Table must belong to a DataSet, because the whole DataSet is handed to the
            ' save.
            lclResults = GLStateReportsValuesSave(dvRpt.Table.DataSet)
            Return lclResults

        Catch Exc As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Applies the same insert, delete, update or skip decision to one cell. Amounts come from
    ''' ARCellValue, so date text is stored as a yyyyMMdd number. Budget is not nullable here, so
    ''' new rows take the caller's value directly.
    ''' </summary>
    Private Sub SpreadSheetCellSave(ByVal SpreadSheet As FarPoint.Win.Spread.SheetView, ByVal Cell As FarPoint.Win.Spread.Cell, ByVal RowKey As String, ByVal ColKey As String, _
                                    ByVal dvRpt As DataView, ByVal dvStateReportFunds As DataView, _
                                    ByVal StateReportNameKey As Integer, ByVal StateReportYearKey As Integer, ByVal StateReportFundKey As Integer, ByVal Budget As Boolean)
        Try
            With SpreadSheet
                If Cell.Formula = "" AndAlso Not Cell.Locked Then
                    ' Narrows the view to the stored row for this key pair; later steps use only
                    ' its first match.
                    dvRpt.RowFilter = SU.Fields.RowNumber.ToString & "='" & RowKey & "' And " & SU.Fields.ColumnNumber.ToString & "='" & ColKey & "'"
                    If dvRpt.Count = 0 AndAlso Cell.Text = "" Then
                        Exit Sub
                    ElseIf dvRpt.Count = 0 Then
                        Dim drNew As DataRow = dvRpt.Table.NewRow
                        drNew.Item(SU.Fields.StateReportNameKey.ToString) = StateReportNameKey
                        drNew.Item(SU.Fields.StateReportYearKey.ToString) = StateReportYearKey
                        If StateReportFundKey > 0 Then
                            drNew.Item(SU.Fields.StateReportFundKey.ToString) = StateReportFundKey
                        ElseIf Not dvStateReportFunds Is Nothing Then
                            ' The column key doubles as a fund name when no fund key was passed
                            ' in.
                            dvStateReportFunds.RowFilter = "Fund='" & ColKey & "'"
                            If dvStateReportFunds.Count > 0 Then
                                drNew.Item(SU.Fields.StateReportFundKey.ToString) = dvStateReportFunds(0).Item(SU.Fields.StateReportFundKey.ToString)
                            End If
                        End If

                        drNew.Item(SU.Fields.RowNumber.ToString) = RowKey
                        drNew.Item(SU.Fields.ColumnNumber.ToString) = ColKey
                        drNew.Item(SU.Fields.Amount.ToString) = ARCellValue(Cell)
                        drNew.Item(SU.Fields.Budget.ToString) = Budget
                        dvRpt.Table.Rows.Add(drNew)
                    ElseIf Cell.Text = "" Then
                        dvRpt.Item(0).Delete()
                    ElseIf ARCellValue(Cell) = EVDEREL.EVDERELNumbers.DecimalValue(dvRpt.Item(0).Row, SU.Fields.Amount.ToString) Then
                        Exit Sub
                    Else
                        dvRpt.Item(0).Item(SU.Fields.Amount.ToString) = ARCellValue(Cell)
                    End If
                End If
            End With
        Catch Exc As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Turns a stored yyyyMMdd number back into MM/dd/yyyy text, the reverse of ARCellValue's date
    ''' encoding. Nothing, empty text and zero give "". Formatting with "#" drops any fraction, and
    ''' any result that is not eight digits also gives "".
    ''' </summary>
    Private Function ARCellDateValue(ByVal obj As Object) As String
        Dim strDate As String

        Try
            If obj Is Nothing OrElse obj.ToString = "" OrElse EVDEREL.EVDERELNumbers.DecimalValue(obj) = 0 Then Return ""
            strDate = EVDEREL.EVDERELNumbers.DecimalValue(obj).ToString("#")
            If strDate.Length <> 8 Then
                Return ""
            Else
                Return EVDEREL.EVDERELDates.DateAddSlashes(strDate, False).ToString("MM/dd/yyyy")
            End If
        Catch Exc As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Empty text gives 0. Text that converts to a nonzero number is returned as that number. Text
    ''' that converts to 0, is not numeric and parses as a date is encoded as its yyyyMMdd digits.
    ''' The text "0" therefore stays 0, because it is numeric.
    ''' </summary>
    Private Function ARCellValue(ByVal Cell As FarPoint.Win.Spread.Cell) As Decimal
        Dim lclDecimal As Decimal

        Try
            If Cell.Text = "" Then Return 0
            lclDecimal = EVDEREL.EVDERELNumbers.DecimalValue(Cell.Text)
            If lclDecimal = 0 AndAlso Not EVDEREL.EVDERELNumbers.IsNumeric(Cell.Text) AndAlso _
                EVDEREL.EVDERELDates.IsDate(Cell.Text) Then
                Return EVDEREL.EVDERELNumbers.DecimalValue(EVDEREL.EVDERELDates.DateValue(Cell.Text).ToString("yyyyMMdd"))
            Else
                Return lclDecimal
            End If
        Catch Exc As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Get the 9s that can go behind 0s.
    ''' </summary>
    Private Function ARGetParts(ByVal CellText As String, ByVal PartLength As Integer, ByVal DoNines As Boolean) As String(,)
        ' Builds one row per comma- or parenthesis-separated part, after X is read as 0. Column 0
        ' holds the code or range start, column 1 holds the ARGet9s result or the range end, and
        ' column 2 holds the index ARGet9s reports, or "0". A part that is neither a numeric code
        ' of PartLength nor a range leaves its row Nothing. Any exception is logged and Nothing is
        ' returned.
        Dim parts() As String
        Dim lclParts(,) As String
        Dim intCtr As Integer
        Dim intIdx As Integer

        Try
            ' With PartLength 4, "1X00-2000, 3100" becomes "1000-2000" and " 3100". The first part
            ' is longer than 8 and has a hyphen after its first character, so it is read as a
            ' range. The second part, once trimmed, is a single four-digit code.
            parts = CellText.Replace("X", "0").Split(New String() {",", "(", ")"}, StringSplitOptions.RemoveEmptyEntries)
            ' The upper bound of parts sizes the rows, so an input with no parts yields an empty
            ' array.
            ReDim lclParts(parts.GetUpperBound(0), 2)
            For intCtr = 0 To parts.GetUpperBound(0)
                parts(intCtr) = parts(intCtr).Trim()
                intIdx = 0
                If parts(intCtr).Length = PartLength AndAlso EVDEREL.EVDERELNumbers.IsNumeric(parts(intCtr)) Then
                    lclParts(intCtr, 0) = parts(intCtr)
                    If DoNines Then
                        lclParts(intCtr, 1) = ARGet9s(parts(intCtr), intIdx)
                        lclParts(intCtr, 2) = intIdx.ToString
                    Else
                        lclParts(intCtr, 1) = lclParts(intCtr, 0)
                        lclParts(intCtr, 2) = "0"
                    End If
                ElseIf parts(intCtr).Length > (PartLength * 2) AndAlso parts(intCtr).IndexOf("-") > 0 Then
                    Dim p() As String = parts(intCtr).Split(New String() {"-"}, StringSplitOptions.RemoveEmptyEntries)
                    lclParts(intCtr, 0) = p(0)

                    If DoNines And p(1).EndsWith("0") Then
                        lclParts(intCtr, 1) = ARGet9s(p(1), intIdx)
                        lclParts(intCtr, 2) = intIdx.ToString
                    Else
                        If DoNines Then
                            'need to get the 9s on the suffix so that we can match back up for records that have a 9 in the suffix.
                            ARGet9s(p(0), intIdx)
                        End If
                        lclParts(intCtr, 1) = p(1)
                        lclParts(intCtr, 2) = intIdx.ToString
                    End If
                End If
            Next

            Return lclParts

        Catch Exc As Exception
            LogSystemException(Exc, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

        Return Nothing
    End Function

    ''' <summary>
    ''' Return all of the 9s that can go behind 0s.
    ''' </summary>
    Private Function ARGet9s(ByVal Code As String) As String
        ' Calls the two-argument form with a local counter and returns only its string, so the
        ' index is discarded.
        Dim intCtr As Integer = 0

        Return ARGet9s(Code, intCtr)
    End Function

#End Region

End Class
