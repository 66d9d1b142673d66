' Produces a contribution report in which each employee deduction can yield two rows, one for each
' nonzero share. SetReferenceTables builds the small E/R code table held in dtEmployeEmployer, and
' SetContributionColumns registers the report columns. ContributionReportGenerate filters the
' Employees table for each Employer-table row and hands each nonzero share to
' ContributionReportRow. It then binds the name-sorted result to grdContributions, with the share
' column as a pick list over that code table. ContributionReportToDisk exports the grid.
Partial Class frmPr403bPlanServices

    ''' <summary>
    ''' Code/Description lookup of share codes. It stays Nothing until SetReferenceTables runs, and
    ''' ContributionReportGenerate needs it for the pick list.
    ''' </summary>
    Private dtEmployeEmployer As DataTable

	Protected Overrides Sub SetContributionColumns()
		Try
			colContributionColumns.Add("SchoolName", New ReportColumns(GetType(String)))
			colContributionColumns.Add(NortaNix.SU.Fields.FirstName.ToString, New ReportColumns("", GetType(String), True, True, Nothing, 0))
			colContributionColumns.Add(NortaNix.SU.Fields.LastName.ToString, New ReportColumns("", GetType(String), True, True, Nothing, 0))
			colContributionColumns.Add(NortaNix.SU.Fields.SocialSecurityNumber.ToString, New ReportColumns("Social Security Number", GetType(String), True, True, Nothing, 11))
			colContributionColumns.Add(NortaNix.SU.Fields.DateOfBirth.ToString, New ReportColumns(GetType(DateTime)))
			colContributionColumns.Add("AmountOfContribution", New ReportColumns(GetType(Decimal)))
			colContributionColumns.Add(NortaNix.SU.Fields.VendorID.ToString, New ReportColumns("Vendor Description", GetType(String), True, True, Nothing, 50))
			' Holds the one-letter share code, E or R, written by ContributionReportRow.
			colContributionColumns.Add("EmployeeEmployerShare", New ReportColumns("Employee/Employer Share", GetType(String), True, True, Nothing, 1))

		Catch ex As Exception
			LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
		End Try
	End Sub

	Protected Overrides Function ContributionReportGenerate(ByVal ds As DataSet) As Boolean
		Try
			Dim drEmployer As DataView = New DataView(ds.Tables(NortaNix.SU.Tables.Employer.ToString))
			Dim dv As DataView = New DataView(ds.Tables(NortaNix.SU.Tables.Employees.ToString))
			' Read once and placed in the SchoolName column of every report row.
			Dim sOrganizationName As String = BusLayer.SystemDataRead("Organization", NortaNix.SU.LookUpValues.Modules.EVDEREL)
			Dim dtReport As DataTable = New DataTable("ContributionReport")
			SetTableColumns(dtReport, colContributionColumns)

			For Each drvEmployer As DataRowView In drEmployer
				dv.RowFilter = NortaNix.SU.Fields.EmployerID.ToString & " = " & drvEmployer.Row.Item(NortaNix.SU.Fields.EmployerID.ToString).ToString

				For Each drv As DataRowView In dv
					Dim EmployeeShare, EmployerShare As Decimal
					' The Boolean result is ignored here; which rows appear depends only on the
					' two share values.
					DeductionShareAmount(drv.Row, NortaNix.SU.Fields.DeductionCode, EmployeeShare, EmployerShare)

					' Each nonzero share becomes its own row. Shares of 100 and 50 give an E row
					' of 100 and an R row of 50, while 100 and 0 give only the E row.
					If EmployeeShare <> 0 Then ContributionReportRow(dtReport, drvEmployer.Row, sOrganizationName, drv.Item(NortaNix.SU.Fields.VendorID.ToString).ToString, EmployeeShare, "E")
					If EmployerShare <> 0 Then ContributionReportRow(dtReport, drvEmployer.Row, sOrganizationName, drv.Item(NortaNix.SU.Fields.VendorID.ToString).ToString, EmployerShare, "R")
				Next

			Next

			dtReport.AcceptChanges()

			' Move Plan Services Contributions to the Contributions Grid
			Dim dvReport As DataView = New DataView
			dvReport.Table = dtReport
			dvReport.Sort = NortaNix.SU.Fields.LastName.ToString & "," & NortaNix.SU.Fields.FirstName.ToString
			grdContributions.DataView = dvReport
			ResetGridColumns(grdContributions, colContributionColumns, ResetGridColumnsOption.Display)
			grdContributions.ColumnFormat()

			' If SetReferenceTables has not run, dtEmployeEmployer is Nothing and this call
			' throws, so the error is logged and the function returns False.
			grdContributions.DropDownList(0, "EmployeeEmployerShare", "Code", "", "", "", "Employee/Employer Share", SasControls.EditTypes.PickList, 10, True, dtEmployeEmployer.DefaultView, False, "")

			Return True
		Catch ex As Exception
			LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
		End Try
	End Function

	''' <summary>
	''' Name, SSN and birth date come from the Employer-table row passed as EmployeesDataRow. The
	''' row is added last, so if any assignment fails the error is logged and no partial row enters
	''' the table.
	''' </summary>
	Private Sub ContributionReportRow(ByVal dtReport As DataTable, ByVal EmployeesDataRow As DataRow, ByVal EmployerName As String, ByVal VendorID As String, ByVal Amount As Decimal, ByVal EmployeeEmployer As String)
		Try
			Dim drReportRow As DataRow = dtReport.NewRow
			drReportRow.Item("SchoolName") = EmployerName
			drReportRow.Item(NortaNix.SU.Fields.FirstName.ToString) = EmployeesDataRow.Item(NortaNix.SU.Fields.FirstName.ToString)
			drReportRow.Item(NortaNix.SU.Fields.LastName.ToString) = EmployeesDataRow.Item(NortaNix.SU.Fields.LastName.ToString)
			drReportRow.Item(NortaNix.SU.Fields.SocialSecurityNumber.ToString) = EmployeesDataRow.Item(NortaNix.SU.Fields.SocialSecurityNumber.ToString)
			drReportRow.Item(NortaNix.SU.Fields.DateOfBirth.ToString) = EmployeesDataRow.Item(NortaNix.SU.Fields.DateOfBirth.ToString)

			drReportRow.Item("AmountOfContribution") = Amount
			drReportRow.Item(NortaNix.SU.Fields.VendorID.ToString) = VendorID
			drReportRow.Item("EmployeeEmployerShare") = EmployeeEmployer
			dtReport.Rows.Add(drReportRow)
		Catch ex As Exception
			LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
		End Try
	End Sub

	Protected Overrides Sub ContributionReportToDisk()

		With dlgReportToDisk
			.DefaultExt = "xls"
			.Filter = "xls (Excel format)|*.xls"
			.FilterIndex = 1
			.FileName = "ContributionReport.xls"

			If .ShowDialog = DialogResult.OK Then
				' Exports with a comma, the MM/dd/yyyy date pattern, two numeric patterns and a
				' double-quote character, taking the file name from the dialog.
				ExportReport(grdContributions, colContributionColumns, dlgReportToDisk.FileName, ",",
					"", "", "MM/dd/yyyy", "#######0.00", "######0", "", Chr(34))
			End If
		End With
	End Sub

	Protected Overrides Sub SetReferenceTables()
		Try

			dtEmployeEmployer = New DataTable("EmployeeEmployer")
			dtEmployeEmployer.Columns.Add(New DataColumn("Code", GetType(String)))
			dtEmployeEmployer.Columns.Add(New DataColumn("Description", GetType(String)))

			' E marks the employee share and R the employer share, matching the codes
			' ContributionReportGenerate writes.
			dtEmployeEmployer.Rows.Add("E", "Employee Share")
			dtEmployeEmployer.Rows.Add("R", "Employer Share")

			dtEmployeEmployer.AcceptChanges()
		Catch ex As Exception
			LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
		End Try
	End Sub
End Class
