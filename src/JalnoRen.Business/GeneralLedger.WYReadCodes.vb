' Reads a spreadsheet template from the application's startup folder and turns its "Codes",
' "Projects" and "Entities" sheets into five new DataTables handed back through ByRef parameters.
' On each sheet, row 0 holds headers that locate the columns, and data rows start at row 1. The
' Codes sheet is read first because a marker row in it sets the fund type, revenue and function
' that every Projects-sheet row for the district inherits. Option Compare Text makes all string
' comparisons here case-insensitive, including the header range tests and the district matches.
' The result is 0 on success, -999 for a missing template, or the converted exception.
Option Compare Text

Imports System.Linq
Imports JalnoRen.Data
Imports System.Data.SqlClient


Partial Public Class GeneralLedger
	Inherits SasBusiness

#Region " AMS File Definitions "

#Region " Read Codes "
	Public Function WY_ReadCodes(ByRef dtProjects As DataTable, _
										  ByRef dtFunctions As DataTable, _
										  ByRef dtObjects As DataTable, _
										  ByRef dtRevenues As DataTable, _
										  ByRef dtEntities As DataTable, _
										  ByRef District As String, StateReportFileName As String) As NortaNix.UpdateResults

		Dim rr As New NortaNix.UpdateResults(0, "")
		Dim fi As New IO.FileInfo(IO.Path.Combine(System.Windows.Forms.Application.StartupPath, StateReportFileName))

		Dim ss As SasControls.SuSpread = Nothing
		Try
			ss = New SasControls.SuSpread
			If fi.Exists Then
				ss.OpenExcel(fi.FullName, FarPoint.Excel.ExcelOpenFlags.NoFlagsSet)
			Else
				' Returns before the tables are created, so the caller's ByRef tables keep
				' whatever they held; the Finally block still disposes the spreadsheet.
				Return New NortaNix.UpdateResults(-999, "Cannot find report template: " & fi.FullName)
			End If
			fi = Nothing

			dtEntities = New DataTable("Entity")
			dtProjects = New DataTable("Projects")
			dtFunctions = New DataTable("Functions")
			dtObjects = New DataTable("Objects")
			dtRevenues = New DataTable("Revenue")

			dtProjects.Columns.Add("ProjectNumber")
			dtProjects.Columns.Add("ProjectName")
			dtProjects.Columns.Add("FundType")
			dtProjects.Columns.Add("Revenue1")
			dtProjects.Columns.Add("Revenue2")
			dtProjects.Columns.Add("Function")

			dtRevenues.Columns.Add("RevenueNumber")
			dtRevenues.Columns.Add("RevenueNumber2")
			dtRevenues.Columns.Add("RevenueName")
			dtRevenues.Columns.Add("ValidationCode")
			' Pass holds the value of the pass variable after each ARGet9s call; the variable is
			' not reset between calls.
			dtRevenues.Columns.Add("Pass", GetType(System.Int32))

			dtFunctions.Columns.Add("FunctionNumber")
			dtFunctions.Columns.Add("FunctionNumber2")
			dtFunctions.Columns.Add("FunctionName")
			dtFunctions.Columns.Add("ValidationCode")
			dtFunctions.Columns.Add("Pass", GetType(System.Int32))

			dtObjects.Columns.Add("ObjectNumber")
			dtObjects.Columns.Add("ObjectNumber2")
			dtObjects.Columns.Add("ObjectName")
			dtObjects.Columns.Add("ValidationCode")
			dtObjects.Columns.Add("Pass", GetType(System.Int32))

			dtEntities.Columns.Add("EntityID")
			dtEntities.Columns.Add("EntityName")
			dtEntities.Columns.Add("Category")

			Dim spreadFunctionColumns As New List(Of Integer)
			Dim spreadObjectColumns As New List(Of Integer)
			Dim spreadRevenueColumns As New List(Of Integer)
			Dim acctNumber As String = ""
			Dim pass As Integer = 0
			Dim projectFundType As String = ""
			Dim projectRevenue As String = ""
			Dim projectFunction As String = ""
			Dim revenue1 As String
			Dim revenue2 As String
			Dim fund As String
			Dim projectColumn, fundColumn As Integer
			Dim agencyColumn, idColumn, categoryColumn, parentColumn As Integer
			Dim lastColumn As Integer
			Dim column As Integer
			Dim columnName As String

			With ss.Sheets("Codes")
				For column = 0 To .GetLastNonEmptyColumn(FarPoint.Win.Spread.NonEmptyItemFlag.Data)
					columnName = .Cells(0, column).Text
					If columnName = "FundTypes" Then
						fundColumn = column
					ElseIf columnName >= "Functions" AndAlso _
						columnName <= "Functionszzz" Then
						spreadFunctionColumns.Add(column)
					ElseIf columnName >= "Objects" AndAlso _
						columnName <= "Objectszzz" Then
						spreadObjectColumns.Add(column)
					ElseIf columnName >= "Revenue" AndAlso _
						columnName <= "Revenuezzz" Then
						spreadRevenueColumns.Add(column)
					End If
				Next
				Dim dvProjects As New DataView(dtProjects)

				' Columns are relative to the FundTypes header: it holds the project number, with
				' the name at +1, the fund at +2 and the two revenue cells at +3 and +4. If no
				' FundTypes header is found, fundColumn stays 0.
				For row As Integer = 1 To .GetLastNonEmptyRow(FarPoint.Win.Spread.NonEmptyItemFlag.Data)
					fund = .Cells(row, fundColumn + 2).Text

					If fund <> "" AndAlso fund <> "Fund" Then
						revenue2 = .Cells(row, fundColumn + 3).Text
						revenue1 = .Cells(row, fundColumn + 4).Text
						If .Cells(row, fundColumn).Text = "0000AAAA00" Then
							projectFundType = fund
							projectRevenue = revenue2
							projectFunction = revenue1
						Else
							If revenue2 = "" Then
								dtProjects.Rows.Add(.Cells(row, fundColumn).Text, .Cells(row, fundColumn + 1).Text, fund, DBNull.Value, DBNull.Value, DBNull.Value)
							Else
								If revenue1 <> "" Then
									' When both cells are filled, the first part of the +3 cell
									' goes to Revenue1, a second part (if present) goes to
									' Revenue2, and the +4 cell becomes Function.
									Dim parts(,) As String = ARGetParts(revenue2, 5, False)
									If parts.GetUpperBound(0) = 0 Then
										dtProjects.Rows.Add(.Cells(row, fundColumn).Text, .Cells(row, fundColumn + 1).Text, fund, parts(0, 0), DBNull.Value, revenue1)
									Else
										dtProjects.Rows.Add(.Cells(row, fundColumn).Text, .Cells(row, fundColumn + 1).Text, fund, parts(0, 0), parts(1, 0), revenue1)
									End If
								Else
									' With only the +3 cell filled, consecutive rows pair up. For
									' example, "P1,F,R1" then "P1,F,R2" yields one project with
									' Revenue1=R1 and Revenue2=R2, because the second row finds
									' the first row's open Revenue2.
									dvProjects.RowFilter = "ProjectNumber = '" & _
										.Cells(row, fundColumn).Text & "' And FundType = '" & _
										fund & "' And Revenue1 is not null And Revenue2 is null"
									If dvProjects.Count = 0 Then
										dtProjects.Rows.Add(.Cells(row, fundColumn).Text, .Cells(row, fundColumn + 1).Text, fund, revenue2, DBNull.Value, DBNull.Value)
									Else
										dvProjects(0)("Revenue2") = revenue2
									End If
								End If
							End If
						End If
					End If

					' These code columns are read on every row, whatever the fund block above did;
					' fund is reused as a scratch variable.
					For Each column In spreadRevenueColumns
						fund = .Cells(row, column).Text
						If fund <> "" Then
							acctNumber = ARGet9s(fund, pass) ' yes, strip the 9s out
							dtRevenues.Rows.Add(fund, acctNumber, .Cells(row, column + 1).Text, .Cells(row, column + 2).Text, pass)
						End If
					Next

					For Each column In spreadFunctionColumns
						fund = .Cells(row, column).Text
						If fund <> "" Then
							acctNumber = ARGet9s(fund, pass) ' yes, strip the 9s out
							dtFunctions.Rows.Add(fund, acctNumber, .Cells(row, column + 1).Text, .Cells(row, column + 2).Text, pass)
						End If
					Next

					For Each column In spreadObjectColumns
						fund = .Cells(row, column).Text
						If fund <> "" Then
							acctNumber = ARGet9s(fund, pass) ' yes, strip the 9s out
							dtObjects.Rows.Add(fund, acctNumber, .Cells(row, column + 1).Text, .Cells(row, column + 2).Text, pass)
						End If
					Next
				Next
			End With

			' AcceptChanges leaves the rows in the Unchanged state rather than Added.
			dtFunctions.AcceptChanges()
			dtRevenues.AcceptChanges()
			dtObjects.AcceptChanges()

			' PROJECT_NAME is tracked in lastColumn, which the Entities sheet later reuses for
			' "Name". If no marker row was seen, each project gets empty-string defaults.
			With ss.Sheets("Projects")
				For column = 0 To .GetLastNonEmptyColumn(FarPoint.Win.Spread.NonEmptyItemFlag.Data)
					columnName = .Cells(0, column).Text
					If columnName = "DISTRICT_ID" Then
						agencyColumn = column
					ElseIf columnName = "PROJECT_ID" Then
						projectColumn = column
					ElseIf columnName = "PROJECT_NAME" Then
						lastColumn = column
					End If
				Next

				For row As Integer = 1 To .GetLastNonEmptyRow(FarPoint.Win.Spread.NonEmptyItemFlag.Data)
					If .Cells(row, agencyColumn).Text = District Then
						dtProjects.Rows.Add(.Cells(row, projectColumn).Text, .Cells(row, lastColumn).Text, projectFundType, projectRevenue, DBNull.Value, projectFunction)
					End If
				Next
			End With

			dtProjects.AcceptChanges()

			' Only entities whose Parent cell matches District are kept. Any missing header leaves
			' its column index at whatever value it last held.
			With ss.Sheets("Entities")
				For column = 0 To .GetLastNonEmptyColumn(FarPoint.Win.Spread.NonEmptyItemFlag.Data)
					Select Case .Cells(0, column).Text
					Case "ID"
						idColumn = column
					Case "Name"
						lastColumn = column
					Case "Category"
						categoryColumn = column
					Case "Parent"
						parentColumn = column
					End Select
				Next

				For row As Integer = 1 To .GetLastNonEmptyRow(FarPoint.Win.Spread.NonEmptyItemFlag.Data)
					If .Cells(row, parentColumn).Text = District Then
						dtEntities.Rows.Add(.Cells(row, idColumn).Text, .Cells(row, lastColumn).Text, .Cells(row, categoryColumn).Text)
					End If
				Next
			End With

			dtEntities.AcceptChanges()

		Catch ex As Exception
			' An exception leaves the ByRef tables however far they had been filled.
			rr = SystemExceptionMessage(ex)
		Finally
			If ss IsNot Nothing Then ss.Dispose()
		End Try
		Return rr
	End Function
#End Region

#End Region

End Class
