' Moves a state annual report between a spreadsheet and stored report values, and reads a district
' list from a report template. ND_ARSave routes sheet "S" to SpreadSheetSave and every other sheet
' to ND_LevySave. ND_LevyFormat loads values into a sheet, and ND_LevySave writes them back. Both
' scan the same markers: row 0 holds column markers, column 0 holds row keys, and LASTCOL,
' AccountParts, STOP and LASTROW bound the data. Both also read cell lock patterns to decide which
' column is Actual and which is Budget. Option Compare Text makes the marker tests and the Select
' Case on ActualBudget case-insensitive.
Option Compare Text

Imports System.Data.SqlClient
Imports JalnoRen.SasControls
Imports EVDEREL.EVDERELMisc
Imports EVDEREL.EVDERELStrings
Imports CookComputing.XmlRpc
Imports FarPoint.win.spread
Imports FarPoint.win.spread.CellType
Imports FarPoint.win.spread.model.CellRange

Partial Public Class GeneralLedger
	Inherits SasBusiness

	Public Function ND_ARSave(ByRef sprReport As SuSpread, ByVal StateReportKey As Int32, _
		ByVal StateReportNameKey As Int32, ByVal StateReportYearKey As Int32, ByVal Sheet As String, _
		ByVal LevyReportColumn As Int32) As UpdateResults

		ND_ARSave = New UpdateResults

		Try
			Dim ColumnKeys As New Dictionary(Of String, Int32)
			Dim RowKeys As New Dictionary(Of String, Int32)
			Dim AcctPartColumn As Int32 = -1
			Dim StopRow As Int32 = -1
			Dim cv As String
			If Sheet = "S" Then
				With sprReport.ActiveSheet
					' Only header row 0 is read. If two header cells both read "Column 1",
					' Dictionary.Add throws, and the Catch below turns that into the returned
					' result.
					For colIndex As Int32 = 0 To .GetLastNonEmptyColumn(NonEmptyItemFlag.Data)
						cv = .Cells(0, colIndex).Text
						If cv = "LASTCOL" Then Continue For
						If cv = "Column 1" Then
							ColumnKeys.Add("Actual", colIndex)
						ElseIf cv = "Column 2" Then
							ColumnKeys.Add("Budget", colIndex)
						End If
					Next
				End With
				' RowKeys is passed empty, so SpreadSheetSave finds the rows itself. Only the
				' Actual and Budget column positions are supplied.
				ND_ARSave = SpreadSheetSave(sprReport, StateReportNameKey, StateReportYearKey, 0, 0, Nothing, ColumnKeys, RowKeys, Nothing)
			Else
				' The -1 values are placeholders. ND_LevySave replaces each one with the column
				' whose header matches the key; a key with no matching header keeps -1.
				ColumnKeys.Add("Column 1", -1)
				ColumnKeys.Add("Column 2", -1)
				ColumnKeys.Add("Column 3", -1)

				ND_ARSave = ND_LevySave(sprReport, StateReportNameKey, StateReportYearKey, LevyReportColumn, ColumnKeys)
			End If
		Catch e As Exception
			' Exceptions from either path, including those rethrown by ND_LevySave, reach the
			' caller as an UpdateResults rather than a throw.
			ND_ARSave = SystemExceptionMessage(e)
		End Try

	End Function

	Private Function ND_LevySave(ByRef SpreadSheet As SuSpread, ByVal StateReportNameKey As Int32, _
		ByVal StateReportYearKey As Int32, ByVal LevyReportColumn As Int32, _
		ByVal ColumnKeys As Dictionary(Of String, Int32)) As UpdateResults

		ND_LevySave = New UpdateResults

		Try
			' Each SpreadSheetCellSave call below updates this view. The view's whole DataSet is
			' saved in one call at the end.
			Dim dvARReportValues As DataView = StateReportValues(StateReportNameKey, StateReportYearKey, 0, False)
			Dim AcctPartColumn As Int32
			Dim StopRow As Int32
			Dim LastColumnIndex As Int32
			Dim cv As String

			With SpreadSheet.ActiveSheet
				' Turning protection on makes the cells' Locked flags meaningful, and the save
				' mapping below depends on those flags.
				.Protect = True
				For colIndex As Int32 = 0 To .GetLastNonEmptyColumn(NonEmptyItemFlag.Data)
					cv = .Cells(0, colIndex).Text
					' Under text comparison only an empty header satisfies this test, so blank
					' columns are skipped.
					If cv <= "" Then Continue For
					If cv = "LASTCOL" Then
						LastColumnIndex = colIndex
						' Columns past the LASTCOL marker are cut from the sheet.
						.ColumnCount = colIndex + 1
						Continue For
					End If
					If cv = "AccountParts" Then
						AcctPartColumn = colIndex
						Continue For
					End If

					' Only the keys ND_ARSave seeded are filled in; any other header text is
					' ignored.
					If ColumnKeys.ContainsKey(cv) Then ColumnKeys(cv) = colIndex
				Next

				Dim RowKeys As New Dictionary(Of String, Int32)

				.SetColumnVisible(0, False)
				' Scanning starts at row 1 because row 0 holds the column markers.
				For rowIndex As Int32 = 1 To .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
					cv = .Cells(rowIndex, 0).Text
					.RowHeader.Cells(rowIndex, 0).Text = cv & " "
					If cv > "" Then
						Try
							' A repeated row key throws here, and the exception propagates to
							' ND_ARSave.
							RowKeys.Add(cv, rowIndex)
						Catch ex As Exception
							Throw
						End Try
					End If
					' If several rows are marked STOP, the last one wins. Continue skips the
					' LASTROW test for the STOP row. If no row says STOP, StopRow stays 0, so
					' every keyed row takes the first branch below.
					If .Cells(rowIndex, AcctPartColumn).Text = "STOP" Then
						StopRow = rowIndex
						Continue For
					End If
					If .Cells(rowIndex, LastColumnIndex).Text = "LASTROW" Then
						.RowCount = rowIndex + 1
						Exit For
					End If
				Next

				' The budget column defaults to Column 3. When LevyReportColumn is 2, for example,
				' the budget is read from Column 2 instead.
				Dim column3Budget As Int32 = ColumnKeys("Column 3")
				Dim budgetColumn As String = "Column 3"
				If LevyReportColumn = 2 Then
					budgetColumn = "Column 2"
					column3Budget = ColumnKeys("Column 2")
				End If


				For Each entry As KeyValuePair(Of String, Int32) In RowKeys
					' Rows at or past STOP save all three columns under their own column names
					' instead of as Actual and Budget.
					If entry.Value >= StopRow Then
						SpreadSheetCellSave(SpreadSheet.ActiveSheet, .Cells(entry.Value, ColumnKeys("Column 1")), _
							entry.Key, "Column 1", dvARReportValues, Nothing, _
							StateReportNameKey, StateReportYearKey, 0, False)
						SpreadSheetCellSave(SpreadSheet.ActiveSheet, .Cells(entry.Value, ColumnKeys("Column 2")), _
							entry.Key, "Column 2", dvARReportValues, Nothing, _
							StateReportNameKey, StateReportYearKey, 0, False)
						SpreadSheetCellSave(SpreadSheet.ActiveSheet, .Cells(entry.Value, ColumnKeys("Column 3")), _
							entry.Key, "Column 3", dvARReportValues, Nothing, _
							StateReportNameKey, StateReportYearKey, 0, False)
					ElseIf Not .Cells(entry.Value, ColumnKeys("Column 1")).Locked AndAlso _
						Not .Cells(entry.Value, column3Budget).Locked Then
						' Above the STOP row the lock pattern picks the mapping: Column 1 and the
						' chosen budget column unlocked saves Column 1 as Actual and the chosen budget column as
						' Budget. ND_LevyFormat's load and lock steps use the same mapping, so the
						' two must change together.
						SpreadSheetCellSave(SpreadSheet.ActiveSheet, .Cells(entry.Value, ColumnKeys("Column 1")), _
							entry.Key, "Actual", dvARReportValues, Nothing, _
							StateReportNameKey, StateReportYearKey, 0, False)
						SpreadSheetCellSave(SpreadSheet.ActiveSheet, .Cells(entry.Value, column3Budget), _
							entry.Key, "Budget", dvARReportValues, Nothing, _
							StateReportNameKey, StateReportYearKey, 0, False)
					' When Column 1 is locked and Columns 2 and 3 are open, Column 2 is saved as
					' Actual and Column 3 as Budget. This matches what ND_LevyFormat loads when
					' Column 1 is locked.
					ElseIf .Cells(entry.Value, ColumnKeys("Column 1")).Locked AndAlso _
						Not .Cells(entry.Value, ColumnKeys("Column 2")).Locked AndAlso _
						Not .Cells(entry.Value, ColumnKeys("Column 3")).Locked Then
						SpreadSheetCellSave(SpreadSheet.ActiveSheet, .Cells(entry.Value, ColumnKeys("Column 2")), _
							entry.Key, "Actual", dvARReportValues, Nothing, _
							StateReportNameKey, StateReportYearKey, 0, False)
						SpreadSheetCellSave(SpreadSheet.ActiveSheet, .Cells(entry.Value, ColumnKeys("Column 3")), _
							entry.Key, "Budget", dvARReportValues, Nothing, _
							StateReportNameKey, StateReportYearKey, 0, False)
					Else
						' Any other lock pattern saves only Column 3, as Budget. One example is
						' Column 1 open while the chosen budget column is locked.
						SpreadSheetCellSave(SpreadSheet.ActiveSheet, .Cells(entry.Value, ColumnKeys("Column 3")), _
							entry.Key, "Budget", dvARReportValues, Nothing, _
							StateReportNameKey, StateReportYearKey, 0, False)
					End If
				Next
				' The value view's DataSet is saved in one call, and its result becomes this
				' function's result.
				ND_LevySave = GLStateReportsValuesSave(dvARReportValues.Table.DataSet)
			End With

		Catch ex As Exception
			Throw
		End Try
	End Function

	''' <summary>
	''' ColumnKeys is filled in for the caller, and Pages is grown and filled through ByRef. The
	''' three Add calls throw if the caller already holds those keys. The return value is always an
	''' empty UpdateResults.
	''' </summary>
	Private Function ND_LevyFormat(ByRef SpreadSheet As SuSpread, ByVal StateReportNameKey As Int32, _
		ByVal StateReportYearKey As Int32, ByVal ColumnKeys As Dictionary(Of String, Int32), _
		ByVal HideColumnKeys As Dictionary(Of String, Int32), ByVal CountyNumber As String, _
		ByVal DistrictNumber As String, ByVal LevyReportColumn As Int32, ByRef Pages() As Int32) As UpdateResults

		ND_LevyFormat = New UpdateResults

		Try
			Dim dvARReportValues As DataView = StateReportValues(StateReportNameKey, StateReportYearKey, 0, Nothing)
			Dim dr As DataRowView
			Dim AcctPartColumn As Int32
			Dim StopRow As Int32
			Dim LastColumnIndex As Int32
			' Pages entries start at index 2. A NEWPAGE marker on row 40 resizes Pages to indexes
			' 0 through 2 and sets Pages(2) to 41, the row after the marker.
			Dim PageIndex As Int32 = 1

			ColumnKeys.Add("Column 1", -1)
			ColumnKeys.Add("Column 2", -1)
			ColumnKeys.Add("Column 3", -1)

			With SpreadSheet.ActiveSheet
				.Protect = True
				For colIndex As Int32 = 0 To .GetLastNonEmptyColumn(NonEmptyItemFlag.Data)
					Dim cv As String = .Cells(0, colIndex).Text
					' Blank header cells get a single-space caption.
					If cv <= "" Then
						.ColumnHeader.Cells(0, colIndex).Text = " "
						Continue For
					End If
					If cv = "LASTCOL" Then
						LastColumnIndex = colIndex
						.SetColumnVisible(colIndex, False)
						.ColumnCount = colIndex + 1
						Continue For
					End If
					If cv = "AccountParts" Then
						AcctPartColumn = colIndex
						.SetColumnVisible(colIndex, False)
						Continue For
					End If

					If ColumnKeys.ContainsKey(cv) Then
						ColumnKeys(cv) = colIndex
						.ColumnHeader.Cells(0, colIndex).Text = cv
						Continue For
					End If
					' Columns named in HideColumnKeys stay in the sheet but are hidden.
					If HideColumnKeys.ContainsKey(cv) Then .SetColumnVisible(colIndex, False)
				Next
				' The marker row is hidden once the column positions have been read.
				.SetRowVisible(0, False)

				Dim RowKeys As New Dictionary(Of String, Int32)

				.SetColumnVisible(0, False)
				For rowIndex As Int32 = 1 To .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
					Dim cv As String = .Cells(rowIndex, 0).Text
					.RowHeader.Cells(rowIndex, 0).Text = cv & " "
					If cv > "" Then
						Try
							RowKeys.Add(cv, rowIndex)
						Catch ex As Exception
							Throw
						End Try
					End If
					' The NEWPAGE and LASTROW tests come before STOP here, which is the reverse of
					' ND_LevySave. A row that carries both a page marker and STOP is therefore not
					' recorded as StopRow.
					If .Cells(rowIndex, LastColumnIndex).Text = "NEWPAGE" Then
						PageIndex += 1
						ReDim Preserve Pages(PageIndex)
						Pages(PageIndex) = rowIndex + 1
					ElseIf .Cells(rowIndex, LastColumnIndex).Text = "LASTROW" Then
						.RowCount = rowIndex + 1
						Exit For
					ElseIf .Cells(rowIndex, AcctPartColumn).Text = "STOP" Then
						StopRow = rowIndex
					End If
				Next

				Dim budgetColumn As String = "Column 3"
				If LevyReportColumn = 2 Then budgetColumn = "Column 2"

				' Sorting by AccountParts and then ActualBudget fixes the order in which stored
				' values are written into the cells.
				dvARReportValues.Sort = SU.Fields.AccountParts.ToString & "," & SU.Fields.ActualBudget.ToString

				Dim ARActualBudget As String
				Dim ARAcctParts As String
				For Each dr In dvARReportValues
					ARAcctParts = StringValue(dr.Row, SU.Fields.AccountParts.ToString)
					ARActualBudget = StringValue(dr.Row, SU.Fields.ActualBudget.ToString)
					Try
						Select Case ARActualBudget
							Case "Column 1", "Column 2", "Column 3"
								' Rows whose AccountParts cell reads DATE have their stored value
								' converted through ARCellDateValue before display.
								If .Cells(RowKeys(ARAcctParts), AcctPartColumn).Text = "DATE" Then
									.Cells(RowKeys(ARAcctParts), ColumnKeys(ARActualBudget)).Value = ARCellDateValue(dr(SU.Fields.ReportValue.ToString))
								Else
									.Cells(RowKeys(ARAcctParts), ColumnKeys(ARActualBudget)).Value = dr(SU.Fields.ReportValue.ToString)
								End If
							' A Budget value goes to Column 3 when Column 1 is locked and Column 3
							' is open. Otherwise it goes to the chosen budget column, and is not
							' loaded at all if that column is locked.
							Case "Budget"
								If .Cells(RowKeys(ARAcctParts), ColumnKeys("Column 1")).Locked AndAlso _
									Not .Cells(RowKeys(ARAcctParts), ColumnKeys("Column 3")).Locked Then
									' Column 1 was used for last years actual and column 3 should be for the year before that.
									.Cells(RowKeys(ARAcctParts), ColumnKeys("Column 3")).Value = dr(SU.Fields.ReportValue.ToString)
								ElseIf .Cells(RowKeys(ARAcctParts), ColumnKeys(budgetColumn)).Locked Then
								Else
									.Cells(RowKeys(ARAcctParts), ColumnKeys(budgetColumn)).Value = dr(SU.Fields.ReportValue.ToString)
								End If
							' An Actual value goes to Column 2 when Column 1 is locked and Column
							' 2 is open. It is skipped when Column 1 is locked and Column 2 is
							' not, and otherwise lands in Column 1.
							Case "Actual"
								If .Cells(RowKeys(ARAcctParts), ColumnKeys("Column 1")).Locked AndAlso _
									Not .Cells(RowKeys(ARAcctParts), ColumnKeys("Column 2")).Locked Then
									' Column 1 was used for last years actual and column 2 should be for the year before that.
									.Cells(RowKeys(ARAcctParts), ColumnKeys("Column 2")).Value = dr(SU.Fields.ReportValue.ToString)
								ElseIf .Cells(RowKeys(ARAcctParts), ColumnKeys("Column 1")).Locked Then
								Else
									.Cells(RowKeys(ARAcctParts), ColumnKeys("Column 1")).Value = dr(SU.Fields.ReportValue.ToString)
								End If
							' A stored value whose ActualBudget is none of the recognised names is
							' flagged RowDeleted instead of being shown.
							Case Else
								dr.Row(SU.Fields.RowDeleted.ToString) = True
						End Select
					Catch ex As Exception
						' Any failure also flags the row RowDeleted. An example is an account key
						' with no matching sheet row, which makes the RowKeys lookup throw.
						dr.Row(SU.Fields.RowDeleted.ToString) = True
					End Try
				Next

				' Above STOP, rows where all three columns are open get one column locked, leaving
				' Column 1 and the budget column open. With LevyReportColumn 2, Column 3 is
				' locked, and ND_LevySave then saves Column 1 as Actual and Column 2 as Budget.
				' When StopRow is 0 the loop does not run.
				For rowIndex As Int32 = 1 To StopRow
					If Not .Cells(rowIndex, ColumnKeys("Column 1")).Locked AndAlso _
						Not .Cells(rowIndex, ColumnKeys("Column 2")).Locked AndAlso _
						Not .Cells(rowIndex, ColumnKeys("Column 3")).Locked Then
						If LevyReportColumn = 2 Then
							.Cells(rowIndex, ColumnKeys("Column 3")).Locked = True
						Else
							.Cells(rowIndex, ColumnKeys("Column 2")).Locked = True
						End If
					End If
				Next

				Dim dfont As System.Drawing.Font = Control.DefaultFont
				' Both header areas are reset to the control's default font.
				.ColumnHeader.Cells(0, 0, 0, .ColumnCount - 1).Font = dfont
				.RowHeader.Cells(0, 0, .RowCount - 1, 0).Font = dfont
			End With

			' Finish up with standard spreadsheet formatting.
			SpreadSheetFormat(SpreadSheet, StateReportYearKey)

			SpreadSheetRowHeaders(SpreadSheet)

		Catch ex As Exception
			Throw
		End Try
	End Function

	''' <summary>
	''' The table must not already have these three columns, because Columns.Add throws on a
	''' duplicate name and that failure is reported as an open error.
	''' </summary>
	Public Function SDReadDistricts(ByRef dtDistricts As DataTable, ByVal StateReportFileName As String) _
		As UpdateResults

		SDReadDistricts = New UpdateResults

		' The template path is resolved against the application's startup folder.
		Dim fi As New IO.FileInfo(IO.Path.Combine(Application.StartupPath, StateReportFileName))

		Try
			Dim sprReport As New SuSpread

			If fi.Exists Then
				sprReport.OpenExcel(fi.FullName, FarPoint.Excel.ExcelOpenFlags.NoFlagsSet)
			Else
				' A missing template returns code -999 without throwing.
				Return New UpdateResults(-999, "Cannot find report template: " & fi.FullName)
			End If

			fi = Nothing

			dtDistricts.Columns.Add(SU.Fields.CountyNumber.ToString)
			dtDistricts.Columns.Add("DistrictName")
			dtDistricts.Columns.Add("Coop", GetType(Boolean))

			With sprReport.Sheets("Districts")
				Dim rowIndex As Int32
				Dim countyNumber As String

				' Row 0 is treated as the header row. Rows with a blank county cell are skipped,
				' and the scan continues past them.
				For rowIndex = 1 To .Rows.Count - 1
					countyNumber = .Cells(rowIndex, 0).Text
					If countyNumber <> "" Then
						dtDistricts.Rows.Add(New Object() {countyNumber, .Cells(rowIndex, 1).Text, ToBoolean(.Cells(rowIndex, 2).Text)})
					End If
				Next
			End With

			' AcceptChanges marks the loaded rows as unchanged, so they do not count as pending
			' edits.
			dtDistricts.AcceptChanges()

		Catch ex As Exception
			' Every failure returns the same -999 result. This includes a missing "Districts"
			' sheet, a duplicate column, and a cell that ToBoolean cannot convert.
			Return New UpdateResults(-999, "Error opening report template: " & IO.Path.Combine(Application.StartupPath, StateReportFileName))
		End Try

	End Function

End Class
