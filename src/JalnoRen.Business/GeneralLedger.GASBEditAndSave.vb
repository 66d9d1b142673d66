' Builds and saves GASB state-report spreadsheets and writes the IA annual report and budget text
' files. GASBEdit opens a template, picks the sheet and collects its column names, using GASBFunds
' to tie each fund of the report year to a sheet column, before SpreadSheetFormat lays it out.
' GASB_Save reads the header row to find each column's role and saves the entries. It can then
' push totals into a summary report's values through the two GASB_CopyTotals overloads and
' GASB_ClearTotals, which share one filtered DataView. Option Compare Text makes every =, <, > and
' Select Case range on strings here a case-insensitive text comparison, not a numeric one.
Option Compare Text

#Region "Namespaces"

Imports FarPoint.Excel
Imports FarPoint.Win
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports JalnoRen.SasControls
Imports EVDEREL
Imports EVDEREL.Data
Imports System.Threading.Thread
Imports JalnoRen.Data.General

Imports System.Windows.Forms
Imports System.Reflection
Imports System.Drawing
Imports Infragistics.Win.UltraWinGrid
Imports NortaNix
Imports System.Collections.Generic
Imports CookComputing.XmlRpc
Imports System.Data.SqlClient
Imports System.IO
Imports System.Math
Imports Infragistics.Win.UltraWinStatusBar
Imports System.Data.OleDb
Imports Infragistics.Win.UltraWinEditors
Imports ActiveReports.Design
Imports System.CodeDom.Compiler
Imports JalnoRen.Data
Imports SasBaseClasses
Imports JalnoRen
Imports EVDEREL.Dates
Imports EVDEREL.Numbers
Imports EVDEREL.Objects
Imports EVDEREL.Strings


#End Region

Partial Public Class GeneralLedger
    Inherits SasBusiness

#Region "GASB"

	''' <summary>
	''' Walks the active sheet's rows and turns each row's reference text into account/fund entries
	''' in the summary values. With ReportFundColumn set, the reference is just an account and the
	''' fund is fixed. Otherwise it has the form "account-fund", possibly as a comma list. In clear
	''' mode the amounts are blanked; otherwise the row's value is added. Callers run a clear pass
	''' and then a copy pass.
	''' </summary>
	Private Sub GASB_CopyTotals(ByRef sprReport As SasControls.SuSpread, ByVal StateReportNameKey As Integer, ByVal StateReportYearKey As Integer, ByVal Sheet As String _
	, ByVal ReportFundColumn As String, ByVal ClearValues As Boolean, ByRef StateReportsValues As DataSet)
		Dim FundColumn As Integer
		Dim RowNumber As Integer
		Dim ReportColumn As Integer
		Dim ReportRow As String
		Dim ReportValue As Decimal
		Dim Values() As String
		Dim Value As String
		Dim ReportColumnFund As String()
		Dim ReportColumnAccounts() As String
		Dim ReportRowParts() As String
		Dim StateReportsValuesView As DataView
		Dim Results As New UpdateResults(-999, "Nothing to generate.")

		Try
			StateReportsValuesView = New DataView(StateReportsValues.Tables(0))
			' The value column is the one matched by the sheet code itself, e.g. "G1".
			FundColumn = sprReport.ColumnFind(sprReport.ActiveSheetIndex, Sheet, 0)
			ReportColumn = sprReport.ColumnFind(sprReport.ActiveSheetIndex, Sheet & "-REF", 0)
			' With no "<Sheet>-REF" column, the reference is taken from the column just right of
			' the value column.
			If ReportColumn < 0 Then
				ReportColumn = FundColumn + 1
			End If
			With sprReport.ActiveSheet
				' Row 0 is skipped because it holds the column codes that GASB_Save reads.
				For RowNumber = 1 To .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
					ReportRow = .Cells(RowNumber, ReportColumn).Text
					If ReportRow > "" Then
						ReportValue = EVDERELNumbers.DecimalValue(.Cells(RowNumber, FundColumn).Value)
						' In copy mode, zero values leave the stored amount untouched. In clear
						' mode every referenced row is blanked, even at zero, so that no amount
						' from an earlier save survives.
						If ReportValue <> 0 Or ClearValues Then
							If ReportFundColumn > "" Then
								' A leading minus flips the sign, e.g. reference "-4100" with
								' value 250 posts -250 to account "4100". Replace strips every
								' hyphen in the text, not only the first.
								If ReportRow.StartsWith("-") Then
									ReportValue = -ReportValue
									ReportRow = ReportRow.Replace("-", "")
								End If
								If ClearValues Then
									GASB_ClearTotals(StateReportsValuesView, ReportRow, ReportFundColumn)
								Else
									GASB_CopyTotals(StateReportsValuesView, StateReportNameKey, StateReportYearKey, ReportRow, ReportFundColumn, ReportValue)
								End If
							Else
								' When clearing, every pair in a list such as "4100-01, 4200-02"
								' is blanked.
								If ReportRow.Contains(",") AndAlso ClearValues Then
									Values = ReportRow.Split(","c)
									For Each Value In Values
										ReportColumnFund = Value.Trim.Split("-"c)
										GASB_ClearTotals(StateReportsValuesView, ReportColumnFund(0).Trim, ReportColumnFund(1).Trim)
									Next
								Else
									' When copying, only the first entry of a comma list gets the
									' value.
									If ReportRow.Contains(",") Then
										ReportColumnAccounts = ReportRow.Split(","c)
										ReportRow = ReportColumnAccounts(0).Trim
									End If
									' The text before the first hyphen is the account and the text
									' after it is the fund. A reference without a hyphen makes
									' index 1 out of range, and the exception goes to the caller.
									ReportRowParts = ReportRow.Split("-"c)
									If ClearValues Then
										GASB_ClearTotals(StateReportsValuesView, ReportRowParts(0).Trim, ReportRowParts(1).Trim)
									Else
										GASB_CopyTotals(StateReportsValuesView, StateReportNameKey, StateReportYearKey, ReportRowParts(0).Trim, ReportRowParts(1).Trim, ReportValue)
									End If
								End If
							End If
						End If
					End If
				Next
			End With
		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Blanks the amount (DBNull) of the first value row matching account and fund. Nothing happens
	''' when no row matches. The view's RowFilter is left set, and the next call replaces it.
	''' </summary>
	Private Sub GASB_ClearTotals(ByRef dvStateReportsValues As DataView, ByVal ReportRow As String, ByVal ReportColumn As String)
		Dim drStateReportsValues As DataRow

		Try
			' Single quotes are doubled so that account or fund text containing an apostrophe
			' stays a valid RowFilter literal.
			dvStateReportsValues.RowFilter = SU.Fields.StateReportValueAccountNumber.ToString & "= '" & Replace(ReportRow, "'", "''") & "' And " & SU.Fields.StateReportValueFund.ToString & "= '" & Replace(ReportColumn, "'", "''") & "'"
			If dvStateReportsValues.Count > 0 Then
				drStateReportsValues = dvStateReportsValues.Item(0).Row
				With drStateReportsValues
					.BeginEdit()
					.Item(SU.Fields.StateReportValueAmount.ToString) = DBNull.Value
					.EndEdit()
				End With
			End If
		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Adds ReportValue onto the matching account/fund row, or creates that row when none exists.
	''' Because it adds rather than overwrites, GASB_Save clears first; otherwise a second save
	''' would add onto the amounts from the first.
	''' </summary>
	Private Sub GASB_CopyTotals(ByRef dvStateReportsValues As DataView, ByVal StateReportNameKey As Integer, ByVal StateReportYearKey As Integer, ByVal ReportRow As String _
	, ByVal ReportColumn As String, ByVal ReportValue As Decimal)
		Dim drStateReportsValues As DataRow

		Try
			dvStateReportsValues.RowFilter = SU.Fields.StateReportValueAccountNumber.ToString & "= '" & Replace(ReportRow, "'", "''") & "' And " & SU.Fields.StateReportValueFund.ToString & "= '" & Replace(ReportColumn, "'", "''") & "'"
			If dvStateReportsValues.Count = 0 Then
				' The new row goes into the view's own table, so a later sheet row with the same
				' account and fund finds it and adds to it instead of creating a duplicate.
				drStateReportsValues = dvStateReportsValues.Table.NewRow
				drStateReportsValues.Item(SU.Fields.StateReportNameKey.ToString) = StateReportNameKey
				drStateReportsValues.Item(SU.Fields.StateReportYearKey.ToString) = StateReportYearKey
				drStateReportsValues.Item(SU.Fields.StateReportValueAccountNumber.ToString) = ReportRow
				drStateReportsValues.Item(SU.Fields.StateReportValueFund.ToString) = ReportColumn
				drStateReportsValues.Item(SU.Fields.StateReportValueAmount.ToString) = ReportValue
				drStateReportsValues.Item(SU.Fields.StateReportValueNoEdit.ToString) = False
				dvStateReportsValues.Table.Rows.Add(drStateReportsValues)
			Else
				drStateReportsValues = dvStateReportsValues.Item(0).Row
				With drStateReportsValues
					.BeginEdit()
					.Item(SU.Fields.StateReportValueAmount.ToString) = EVDERELNumbers.DecimalValue(drStateReportsValues, SU.Fields.StateReportValueAmount.ToString) + ReportValue
					.EndEdit()
				End With
			End If
		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Picks the fund code under which a chart-of-accounts row is reported. The row's own fund is
	''' kept on G10/G10C sheets, when it is a known fund column, or when UseDefaultFund is set.
	''' Otherwise the fallbacks are "100", then "XX", then the first character plus "X" (fund "23"
	''' gives "2X"). The last resort is "99".
	''' </summary>
	Private Function GASBFund(ByVal drCOA As DataRow, ByVal FundKeys As Dictionary(Of String, Integer), ByVal Sheet As String) As String
		Dim Fund As String

		Try
			Fund = EVDERELStrings.StringValue(drCOA, SU.Fields.Fund.ToString)
			If Sheet = "G10" OrElse Sheet = "G10C" OrElse FundKeys.ContainsKey(Fund) OrElse EVDERELMisc.BooleanValue(drCOA, SU.Fields.UseDefaultFund.ToString) Then
				Return Fund
			End If
			If FundKeys.ContainsKey("100") Then
				Return "100"
			End If
			If FundKeys.ContainsKey("XX") Then
				Return "XX"
			End If
			If FundKeys.ContainsKey(Fund.Substring(0, 1) & "X") Then
				Return Fund.Substring(0, 1) & "X"
			End If
		Catch ex As Exception
			' An empty fund makes Substring throw; that exception is logged here and "99" is
			' returned.
			LogSystemException(ex, MethodBase.GetCurrentMethod.Name, "")
		End Try

		Return "99"

	End Function

	''' <summary>
	''' Loads the template from the application folder and activates the named sheet. It then fills
	''' Columns: fixed budget columns on G10/G10C, otherwise the fund columns found by GASBFunds
	''' plus HEADING. Entries added directly carry -1 instead of a column index, unlike those
	''' GASBFunds adds.
	''' </summary>
	Private Sub GASBEdit(ByRef sprReport As SasControls.SuSpread, ByVal FileName As String, ByVal Sheet As String, ByVal FundDescription As String _
	, ByVal StateReportNameKey As Integer, ByVal StateReportYearKey As Integer, ByVal StateReportFundKey As Integer, ByRef Pages() As Integer)
		'' Open the spreadsheet template.
		Dim Results As New UpdateResults(0, """")
		Dim Columns As Dictionary(Of String, Integer)
		Dim Columns1 As Dictionary(Of String, Integer)

		Try
			Results = SpreadSheetOpen(sprReport, Path.Combine(Application.StartupPath, FileName))
			' A failed open is raised as the exception held in the result.
			If Results.ErrorNumber <> 0 Then
				Throw Results.InnerException
			End If
			sprReport.ActiveSheet = sprReport.Sheets(Sheet)

			Columns = New Dictionary(Of String, Integer)
			Columns1 = New Dictionary(Of String, Integer)
			Select Case Sheet
				Case "G10", "G10C"
					Columns.Add("New Budget", -1)
					Columns.Add("Budget", -1)
					Columns.Add("Actual", -1)
				Case Else
					GASBFunds(sprReport, Columns, StateReportNameKey, StateReportYearKey)
					Columns.Add("HEADING", -1)
			End Select

			'' Add columns to columns1 dictionary.
			Columns1.Add("HIDE-REF", -1)
			Columns1.Add("AccountParts", -1)
			Columns1.Add("FundCode", -1)
			Columns1.Add("FUND", -1)

			'' Format the spreadsheet.
			Results = SpreadSheetFormat(sprReport, StateReportNameKey, StateReportYearKey, StateReportFundKey, Columns, Columns1, Nothing, Pages)
			' A format error is only raised when it carries an exception; an error number on its
			' own is ignored.
			If Results.ErrorNumber <> 0 And Results.InnerException IsNot Nothing Then
				Throw Results.InnerException
			End If
			'' Update the first row with the column Fund value.
			sprReport.CellReplace(sprReport.ActiveSheetIndex, "_ FUND", FundDescription, True)
		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Loads the report year's funds sorted by code and records the sheet column of each one. A
	''' fund whose code already appears on the sheet keeps that column. Otherwise it claims the next
	''' cell reading "FUND". That column's header and row 0 are renamed to the fund code, and "FUND"
	''' in its data rows is replaced by the fund's code name. Once renamed, that column no longer
	''' matches "FUND", so the funds take placeholder columns in sorted order. Funds left without a
	''' placeholder are not added.
	''' </summary>
	Private Sub GASBFunds(ByRef sprReport As SasControls.SuSpread, ByRef ColumnKeys As Dictionary(Of String, Integer), ByVal StateReportNameKey As Integer _
	, ByVal StateReportYearKey As Integer)
		Dim Column As Integer
		Dim Row As Integer
		Dim ColumnName As String
		Dim ColumnView As DataView
		Dim ColumnRowView As DataRowView
		Dim Sheet As SheetView

		Try
			'' Locate the fund columns in the spreadsheet.

			Sheet = sprReport.ActiveSheet
			''State Report Column Names
			ColumnView = GetDataView(SU.Procedures.Select.StateReportsValuesFunds.ToString, New SqlParameter() {New SqlParameter("@" & SU.Fields.StateReportNameKey.ToString, StateReportNameKey),
																						New SqlParameter("@" & SU.Fields.StateReportYearKey.ToString, StateReportYearKey)})
			ColumnView.Sort = SU.Fields.StateReportValueFund.ToString

			'' Add column headings to the FUND column(s).
			For Each ColumnRowView In ColumnView
				ColumnName = EVDERELStrings.StringValue(ColumnRowView.Row, SU.Fields.StateReportValueFund.ToString)
				If sprReport.Search(sprReport.ActiveSheetIndex, ColumnName, False, True, False, False, True, False, False, True, 0, 0, 0, Sheet.GetLastNonEmptyColumn(NonEmptyItemFlag.Data), Row, Column) = SearchFoundFlags.CellText Then
					If Not ColumnKeys.ContainsKey(ColumnName) Then
						ColumnKeys.Add(ColumnName, Column)
					End If
				Else
					If sprReport.Search(sprReport.ActiveSheetIndex, "FUND", False, True, False, False, True, False, False, True, 0, 0, 0, Sheet.GetLastNonEmptyColumn(NonEmptyItemFlag.Data), Row, Column) = SearchFoundFlags.CellText Then
						ColumnKeys.Add(ColumnName, Column)
						Sheet.ColumnHeader.Cells(0, Column).Text = ColumnName
						Sheet.Cells(0, Column).Text = ColumnName
						sprReport.CellReplace(sprReport.ActiveSheetIndex, "FUND", EVDERELStrings.StringValue(ColumnRowView.Row, SU.Fields.CodeCodeName.ToString), 1, Column, Sheet.GetLastNonEmptyRow(NonEmptyItemFlag.Data), Column, True)
					End If
				End If
			Next
			ColumnView.Dispose()

			Sheet = Nothing

		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Classifies row 0 of each column from 1 onward. "G1"/"G2" marks the summary value column (the
	''' rightmost one wins). Budget names and fund codes go into ColumnKeys. "HIDE-REF" marks the
	''' totals-entry column, which falls back to 0. After SpreadSheetSave succeeds, totals can be
	''' copied into the summary report.
	''' </summary>
	Private Function GASB_Save(ByRef sprReport As SasControls.SuSpread, ByVal StateReportKey As Integer, ByVal StateReportNameKey As Integer _
	, ByVal StateReportYearKey As Integer, ByVal StateReportFundKey As Integer, ByVal CopyValues As Boolean) As UpdateResults
		Dim StateReportYearKeyTest As New Nullable(Of Boolean)
		Dim Results As New UpdateResults(0, "")
		Dim ColumnKeys As Dictionary(Of String, Integer)
		Dim ColumnKey As Integer
		Dim ColumnIndex As Integer
		Dim Column As String
		Dim StateReportsView As DataView
		Dim TotalKeys As Dictionary(Of String, Integer)
		Dim TotalEntryColumn As Integer
		Dim SummaryKey As Integer
		Dim drStateReports As DataRow
		Dim ReportsValues As DataSet
		Dim StateReport As String

		Try
			ColumnKeys = New Dictionary(Of String, Integer)
			TotalKeys = New Dictionary(Of String, Integer)
			TotalEntryColumn = -1
			ColumnKey = -1
			Column = ""
			StateReportsView = Nothing
			'' Prepare the funds column key information. This is used to locate the fund when the key is requested.
			If StateReportFundKey = 0 Then
				StateReportsView = GetDataView(SU.Procedures.Search.StateReportsFunds.ToString, "@" & SU.Fields.StateReportKey.ToString, StateReportKey)
			End If
			With sprReport.ActiveSheet
				For ColumnIndex = 1 To .GetLastNonEmptyColumn(NonEmptyItemFlag.Data)
					Select Case .Cells(0, ColumnIndex).Text
						Case "G1", "G2"
							Column = .Cells(0, ColumnIndex).Text
							ColumnKey = ColumnIndex
							Continue For
						Case "New Budget", "Budget", "Actual"
							ColumnKeys.Add(.Cells(0, ColumnIndex).Text, ColumnIndex)
							Continue For
						' This is a text range, so "100" and "5X" also fall inside it, since both
						' sort between "00" and "99".
						Case "00" To "99"
							ColumnKeys.Add(.Cells(0, ColumnIndex).Text, ColumnIndex)
							Continue For
						Case "HIDE-REF"
							TotalEntryColumn = ColumnIndex
					End Select
				Next
			End With
			If TotalEntryColumn < 0 Then
				TotalEntryColumn = 0
			End If
			''Save Totals entry 
			Results = SpreadSheetSave(sprReport, StateReportNameKey, StateReportYearKey, StateReportFundKey, TotalEntryColumn, StateReportYearKeyTest, ColumnKeys, TotalKeys, StateReportsView)
			If Results.ErrorNumber = 0 Then
				' Copying needs a G1/G2 column; because the scan starts at column 1, any hit is
				' above 0.
				If CopyValues AndAlso ColumnKey > 0 Then
					drStateReports = GetDataRow(SU.Procedures.Select.StateReportsNames.ToString, New SqlParameter() {New SqlParameter("@Key", StateReportNameKey)})
					StateReport = EVDERELStrings.StringValue(drStateReports, SU.Fields.CodeCode.ToString)
					' Finds the summary report of the same state report whose code equals the
					' G1/G2 column heading; its name key receives the copied values.
					drStateReports = GetDataRow(SU.Procedures.LookUp.StateReportsNames.ToString, New SqlParameter() {New SqlParameter("@" & SU.Fields.StateReportKey.ToString, StateReportKey),
																																New SqlParameter("@" & SU.Fields.CodeCode.ToString, Column)})
					SummaryKey = EVDERELNumbers.IntegerValue(drStateReports, SU.Fields.StateReportNameKey.ToString)

					ReportsValues = GetDataSet(SU.Procedures.Search.StateReportsValues.ToString, New SqlParameter() {New SqlParameter("@StateReportNameKey", SummaryKey), New SqlParameter("@StateReportYearKey", StateReportYearKey)})
					' G3 and G5 post into fixed funds "03" and "05" of G1, while G4 and G6 take
					' the fund from each reference for G2. Any other report code copies nothing,
					' but the loaded values are still saved. Each report is cleared first and then
					' copied, so the summary amounts are rebuilt rather than added onto.
					Select Case StateReport
						Case "G3"
							GASB_CopyTotals(sprReport, SummaryKey, StateReportYearKey, "G1", "03", True, ReportsValues)
							GASB_CopyTotals(sprReport, SummaryKey, StateReportYearKey, "G1", "03", False, ReportsValues)
						Case "G5"
							GASB_CopyTotals(sprReport, SummaryKey, StateReportYearKey, "G1", "05", True, ReportsValues)
							GASB_CopyTotals(sprReport, SummaryKey, StateReportYearKey, "G1", "05", False, ReportsValues)
						Case "G4", "G6"
							GASB_CopyTotals(sprReport, SummaryKey, StateReportYearKey, "G2", "", True, ReportsValues)
							GASB_CopyTotals(sprReport, SummaryKey, StateReportYearKey, "G2", "", False, ReportsValues)
					End Select
					Results = GLStateReportsValuesSave(ReportsValues)
				End If
			End If
		Catch ex As Exception
			' Exceptions come back as a failed UpdateResults instead of propagating.
			Results = SystemExceptionMessage(ex)
		End Try

		Return Results

	End Function
#End Region

#Region "IA"

#Region "IA Annual Report Generate"

	'Summary():
	'Given a dataset of report settings, generate the annual report and budget
	'data files for each of the requested state reports.
	'INPUT VALUE(S):
	'dataset
	'filename
	'state report names
	'OUTPUT VALUE(S):
	'updateresults
	Public Function IA_AnnualReportGenerate(ByVal ds As DataSet, ByVal StateReportFileName As String, ByVal StateReportsNames As DataView) As UpdateResults
		Dim Results As New UpdateResults(-999, "Nothing to generate.")
		Dim BudgetFlag As Boolean
		Dim Revision As String
		Dim ReportView As DataView
		Dim NegZeroSuppress As Boolean
		Dim BudgetSuppress As Boolean
		Dim AnnualSuppress As Boolean
		Dim Parameters() As SqlClient.SqlParameter
		Dim ReportingDate As Date
		Dim Reload As Boolean
		Dim ReportingSchoolYear As Integer
		Dim sw As StreamWriter
		Dim fs As FileStream
		Dim Amount As Decimal
		Dim StateReportRecord As DataRowView
		Dim ReportingName As String
		Dim Line As Integer
		Dim SchoolType As String
		Dim ReportingRecord As DataRowView
		Dim ReportingNumber As String

		Try
			''Get Variables
			ReportingDate = EVDERELDates.DateValue(ds.Tables(0).Rows(0), SU.Fields.StateReportDate.ToString, False, False)
			ReportingSchoolYear = EVDERELNumbers.IntegerValue(ds, SU.Fields.StateReportKey.ToString)
			ReportingNumber = EVDERELStrings.StringValue(ds, SU.Fields.EdfactsCode.ToString)
			Reload = EVDERELMisc.BooleanValue(ds, SU.Fields.DistrictSubmission.ToString)
			NegZeroSuppress = EVDERELMisc.BooleanValue(ds, SU.Fields.NegativeSignZeroSuppress.ToString)
			BudgetSuppress = EVDERELMisc.BooleanValue(ds, SU.Fields.BudgetNegativesSuppress.ToString)
			AnnualSuppress = EVDERELMisc.BooleanValue(ds, SU.Fields.AnnualNegativesSuppress.ToString)

			' The array holds three parameters. Submitted is sent as DBNull when
			' DistrictSubmission is set and as False otherwise.
			Parameters = New SqlClient.SqlParameter(2) {}
			Parameters(0) = New SqlClient.SqlParameter("@" & SU.Fields.StateReportKey.ToString, ReportingSchoolYear)
			Parameters(1) = New SqlClient.SqlParameter("@" & SU.Fields.ReportDate.ToString, ReportingDate)
			Parameters(2) = New SqlClient.SqlParameter("@" & SU.Fields.Submitted.ToString, DBNull.Value)

			If Not Reload Then
				Parameters(2).Value = False
			End If
			ReportView = GetDataView(SU.Procedures.Select.IAAnnualReport.ToString, Parameters)
			' The output lines follow this order: fund, account type, then each account segment.
			ReportView.Sort = "Fund,AccountTypeID,FacilityNumber,FunctionNumber,ProgramNumber,ProjectNumber,ObjectNumber,SourceNumber,AccountNumber"
			BudgetFlag = False
			' Writes one file per requested report. "CAR" writes CAR<year><number>.TXT from
			' ReportAmount. Any other code writes IASBBudget<year><number>.TXT from BudgetAmount.
			' Rows with a zero amount are filtered out. Every file goes into the folder of the
			' passed file name.
			For Each StateReportRecord In StateReportsNames
				ReportingName = EVDERELStrings.StringValue(StateReportRecord.Row, SU.Fields.CodeCode.ToString)
				If ReportingName = "CAR" Then
					StateReportFileName = Path.Combine(Path.GetDirectoryName(StateReportFileName), "CAR" & ReportingDate.Year.ToString & ReportingNumber & ".TXT")
					ReportView.RowFilter = "ReportAmount<>0"
					BudgetFlag = False
				Else
					StateReportFileName = Path.Combine(Path.GetDirectoryName(StateReportFileName), "IASBBudget" & ReportingDate.Year.ToString & ReportingNumber & ".TXT")
					ReportView.RowFilter = "BudgetAmount<>0"
					BudgetFlag = True
				End If
				''Need to remove the file before working with it.
				fs = File.Create(StateReportFileName)
				fs.Close()
				Amount = 0
				sw = New StreamWriter(StateReportFileName)
				Using (sw)
					' This is the header record; a matching trailer follows the detail lines.
					sw.WriteLine(ReportingNumber & ",0,00,0000,0000,000,0000,000,0000,000,0")
					Line = 0
					''Generate report lines.
					For Each ReportingRecord In ReportView
						If BudgetFlag Then
							Amount = EVDERELNumbers.DecimalValue(ReportingRecord.Row, "BudgetAmount")
						Else
							Amount = EVDERELNumbers.DecimalValue(ReportingRecord.Row, "ReportAmount")
						End If
						SchoolType = EVDERELStrings.StringValue(ReportingRecord.Row, SU.Fields.Fund.ToString)
						Revision = EVDERELStrings.StringValue(ReportingRecord.Row, SU.Fields.AccountTypeID.ToString)
						' This is a text range on the account type, so "10" also falls between "1"
						' and "7".
						Select Case Revision
							Case "1" To "7"
								' Negative amounts are dropped only when both the general and the
								' budget suppression flags are set.
								If NegZeroSuppress Then
									If BudgetSuppress Then
										If Amount < 0 Then
											Continue For
										End If
									End If
								End If
								' Fund "08" lines of these types are written only for positive
								' amounts.
								If SchoolType = "08" And Amount <= 0 Then
									Continue For
								End If
								' These lines fill the facility, program, project and account
								' number fields and leave function, object and source empty.
								sw.WriteLine(ReportingNumber & "," & Revision & "," & SchoolType & "," & EVDERELStrings.StringValue(ReportingRecord.Row, "FacilityNumber") _
												& ",," & EVDERELStrings.StringValue(ReportingRecord.Row, "ProgramNumber") & "," & EVDERELStrings.StringValue(ReportingRecord.Row, "ProjectNumber") _
												& ",,," & EVDERELStrings.StringValue(ReportingRecord.Row, "AccountNumber") & "," & Amount.ToString)
								Line += 1

							' Other account types skip funds 08, 09 and 90 through 99. Negatives
							' are dropped when the general and annual suppression flags are both
							' set. The account number field is left empty while the segment fields
							' are filled.
							Case Else
								If SchoolType = "08" Then
									Continue For
								End If
								If SchoolType = "09" Then
									Continue For
								End If

								If SchoolType >= "90" And SchoolType <= "99" Then
									Continue For
								End If

								If NegZeroSuppress Then
									If AnnualSuppress Then
										If Amount < 0 Then
											Continue For
										End If
									End If
								End If

								sw.WriteLine(ReportingNumber & "," & Revision & "," & SchoolType & "," & EVDERELStrings.StringValue(ReportingRecord.Row, "FacilityNumber") _
																										& "," & EVDERELStrings.StringValue(ReportingRecord.Row, "FunctionNumber") & "," & EVDERELStrings.StringValue(ReportingRecord.Row, "ProgramNumber") _
																										& "," & EVDERELStrings.StringValue(ReportingRecord.Row, "ProjectNumber") & "," & EVDERELStrings.StringValue(ReportingRecord.Row, "ObjectNumber") _
																										& "," & EVDERELStrings.StringValue(ReportingRecord.Row, "SourceNumber") & ",," & Amount.ToString)
								Line += 1
						End Select
					Next
					' The trailer's count includes the header and the trailer, e.g. 5 detail lines
					' give 7.
					sw.WriteLine(ReportingNumber & ",9,99,9999,9999,999,9999,999,9999,999," & (Line + 2).ToString)
					sw.Close()
					' Success is set once any file gets a detail line, and a later empty file does
					' not undo it. If no file gets any line, "Nothing to generate." (-999) is
					' returned.
					If Line > 0 Then
						Results = New UpdateResults(0, "")
					End If
				End Using
			Next
		Catch ex As Exception
			Results = SystemExceptionMessage(ex)
		End Try

		Return Results

	End Function

#End Region

	''' <summary>
	''' Works like GASBEdit but reports failure through UpdateResults instead of throwing. A failed
	''' open returns at once. The columns come from IABudgetSummaryShared. The formatting result is
	''' returned as it is, and the fund placeholder is replaced whatever that result was.
	''' </summary>
	Private Function IABudgetSummaryEdit(ByRef sprReport As SasControls.SuSpread, ByVal FileName As String, ByVal Sheet As String, ByVal FundDescription As String _
	, ByVal StateReportNameKey As Integer, ByVal StateReportYearKey As Integer, ByVal StateReportFundKey As Integer, ByRef Pages() As Integer) As UpdateResults
		'' Open the spreadsheet template.
		Dim Results As New UpdateResults(-999, "Unable to edit report.")
		Dim Columns As Dictionary(Of String, Integer)
		Dim Columns1 As Dictionary(Of String, Integer)

		Try
			Results = SpreadSheetOpen(sprReport, Path.Combine(Application.StartupPath, FileName))
			If Results.ErrorNumber <> 0 Then
				Return Results
			End If
			sprReport.ActiveSheet = sprReport.Sheets(Sheet)

			Columns = New Dictionary(Of String, Integer)
			Columns1 = New Dictionary(Of String, Integer)
			'' Build column listing.
			IABudgetSummaryShared(Columns, Columns1)

			'' Format the spreadsheet.
			Results = SpreadSheetFormat(sprReport, StateReportNameKey, StateReportYearKey, StateReportFundKey, Columns, Columns1, Nothing, Pages)


			'' Update the first row with the column Fund value.
			sprReport.CellReplace(sprReport.ActiveSheetIndex, "_ FUND", FundDescription, True)

			sprReport.CellReplace(sprReport.ActiveSheetIndex, "_ FUND", FundDescription, True)

		Catch ex As Exception
			Results = SystemExceptionMessage(ex)
		End Try

		Return Results

	End Function
#End Region

End Class
