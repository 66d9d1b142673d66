' Fills and exports a contribution report grid. SetContributionColumns registers the report
' columns in colContributionColumns, and ContributionReportGenerate uses that set to shape a new
' table. For each Employer-table row, it filters the Employees table to that EmployerID and adds
' one report row per deduction row that DeductionShareAmount accepts. The finished table is shown
' in grdContributions sorted by name. ContributionReportToDisk exports that grid with the same
' column set, so the columns must be registered before generation builds the table.
Partial Class frmPr403bMidAmerica

	Protected Overrides Sub SetContributionColumns()
		Try

			' Each key here must equal the column name written in ContributionReportGenerate,
			' since SetTableColumns builds the report table from this collection and rows are
			' filled by these keys.
			colContributionColumns.Add(NortaNix.SU.Fields.SocialSecurityNumber.ToString, New ReportColumns("SS#", GetType(String)))
			colContributionColumns.Add(NortaNix.SU.Fields.LastName.ToString, New ReportColumns(GetType(String)))
			colContributionColumns.Add(NortaNix.SU.Fields.FirstName.ToString, New ReportColumns(GetType(String)))
			colContributionColumns.Add(NortaNix.SU.Fields.Adr1.ToString, New ReportColumns("Street Address", GetType(String)))
			colContributionColumns.Add(NortaNix.SU.Fields.City.ToString, New ReportColumns(GetType(String)))
			colContributionColumns.Add(NortaNix.SU.Fields.State.ToString, New ReportColumns("State", GetType(String)))
			colContributionColumns.Add(NortaNix.SU.Fields.PostalCode.ToString, New ReportColumns("Zip", GetType(String)))
			colContributionColumns.Add(NortaNix.SU.Fields.HomePhone.ToString, New ReportColumns("Home Phone", GetType(String)))
			colContributionColumns.Add(NortaNix.SU.Fields.DateOfBirth.ToString, New ReportColumns("Date of Birth", GetType(Date)))
			colContributionColumns.Add(NortaNix.SU.Fields.Hired.ToString, New ReportColumns("Date of Hire", GetType(Date)))
			colContributionColumns.Add(NortaNix.SU.Fields.Separated.ToString, New ReportColumns("Date of Separation", GetType(Date)))
			' Keyed Vendor rather than VendorID, so the generator writes the Employees-table
			' VendorID into this column under the Vendor key.
			colContributionColumns.Add("Vendor", New ReportColumns("Vendor", GetType(String), True, True, Nothing, 50))
			colContributionColumns.Add("EmployeeContribution", New ReportColumns(GetType(Decimal)))
			colContributionColumns.Add("EmployerContribution", New ReportColumns(GetType(Decimal)))

		Catch ex As Exception
			' Only logs the failure; columns added before it stay registered.
			LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
		End Try
	End Sub

	Protected Overrides Function ContributionReportGenerate(ByVal ds As DataSet) As Boolean
		Try
			' A view over the Employer table that supplies the name, address and date fields of
			' each report row, while dv supplies the deduction and vendor fields.
			Dim drEmployer As DataView = New DataView(ds.Tables(NortaNix.SU.Tables.Employer.ToString))
			Dim dv As DataView = New DataView(ds.Tables(NortaNix.SU.Tables.Employees.ToString))
			Dim dtReport As DataTable = New DataTable("ContributionReport")
			SetTableColumns(dtReport, colContributionColumns)

			' Walks employer rows from last to first; this order does not reach the display
			' because the report view is sorted by name afterwards.
			For i As Integer = drEmployer.Count - 1 To 0 Step -1
				' Builds a filter such as EmployerID = 42 from the current row's value, so dv then
				' yields only that employer's deduction rows.
				dv.RowFilter = NortaNix.SU.Fields.EmployerID.ToString & " = " & drEmployer.Item(i).Row.Item(NortaNix.SU.Fields.EmployerID.ToString).ToString

				For Each drv As DataRowView In dv

					Dim EmployeeContribution, EmployerContribution As Decimal
					' A row is added only when DeductionShareAmount returns True, and its two
					' share values go into the contribution columns.
					If DeductionShareAmount(drv.Row, NortaNix.SU.Fields.DeductionCode, EmployeeContribution, EmployerContribution) Then
						Dim drReportRow As DataRow = dtReport.NewRow
						With drEmployer.Item(i).Row
							drReportRow.Item(NortaNix.SU.Fields.SocialSecurityNumber.ToString) = .Item(NortaNix.SU.Fields.SocialSecurityNumber.ToString)
							drReportRow.Item(NortaNix.SU.Fields.LastName.ToString) = .Item(NortaNix.SU.Fields.LastName.ToString)
							drReportRow.Item(NortaNix.SU.Fields.FirstName.ToString) = .Item(NortaNix.SU.Fields.FirstName.ToString)
							' The Street Address column, keyed Adr1, joins Adr1, Adr2 and Adr3. "12 Oak
							' St" with an empty Adr2 and Adr3 gives "12 Oak St" after Trim.
							drReportRow.Item(NortaNix.SU.Fields.Adr1.ToString) = (.Item(NortaNix.SU.Fields.Adr1.ToString).ToString & " " & .Item(NortaNix.SU.Fields.Adr2.ToString).ToString & " " & .Item(NortaNix.SU.Fields.Adr3.ToString).ToString).Trim
							drReportRow.Item(NortaNix.SU.Fields.City.ToString) = .Item(NortaNix.SU.Fields.City.ToString)
							drReportRow.Item(NortaNix.SU.Fields.State.ToString) = .Item(NortaNix.SU.Fields.State.ToString)
							drReportRow.Item(NortaNix.SU.Fields.PostalCode.ToString) = .Item(NortaNix.SU.Fields.PostalCode.ToString)
							drReportRow.Item(NortaNix.SU.Fields.HomePhone.ToString) = .Item(NortaNix.SU.Fields.HomePhone.ToString)
							' Dates go through DateConvert on the same row rather than being
							' copied like the text fields.
							drReportRow.Item(NortaNix.SU.Fields.DateOfBirth.ToString) = DateConvert(drEmployer.Item(i).Row, NortaNix.SU.Fields.DateOfBirth.ToString)
							drReportRow.Item(NortaNix.SU.Fields.Hired.ToString) = DateConvert(drEmployer.Item(i).Row, NortaNix.SU.Fields.Hired.ToString)
							' The separation date is written only when DateCompare returns 1 for
							' Separated against Hired; otherwise the column stays null.
							If EVDEREL.EVDERELDates.DateCompare(.Item(NortaNix.SU.Fields.Separated.ToString), .Item(NortaNix.SU.Fields.Hired.ToString), True) = 1 Then
								drReportRow.Item(NortaNix.SU.Fields.Separated.ToString) = DateConvert(drEmployer.Item(i).Row, NortaNix.SU.Fields.Separated.ToString)
							End If
						End With
						drReportRow.Item("Vendor") = drv.Item(NortaNix.SU.Fields.VendorID.ToString)
						drReportRow.Item("EmployeeContribution") = EmployeeContribution
						drReportRow.Item("EmployerContribution") = EmployerContribution
						dtReport.Rows.Add(drReportRow)

					End If

				Next drv

			Next i
			' Marks all added rows unchanged before the table is bound to the grid.
			dtReport.AcceptChanges()
			' Move MidAmerica Contributions to the Contributions Grid
			Dim dvReport As DataView = New DataView
			dvReport.Table = dtReport
			dvReport.Sort = "LastName,FirstName"
			grdContributions.SortColumns = 0
			grdContributions.DataView = dvReport
			grdContributions.ColumnFormat()

            ResetGridColumns(grdContributions, colContributionColumns, ResetGridColumnsOption.Display)
			' An exception skips this Return, so after logging the function yields False, the
			' Boolean default.
			Return True
		Catch ex As Exception
			LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
		End Try
	End Function

	Protected Overrides Sub ContributionReportToDisk()

		With dlgReportToDisk
			.Tag = "Contribution"
			.DefaultExt = "xls"
			.Filter = "Spreadsheet|*.xls|All Files|*.*"
			.FilterIndex = 1
			.FileName = "403bContributionReport.xls"

			If .ShowDialog = DialogResult.OK Then
				' Exports the grid with the registered columns. It passes a comma, the MM/dd/yyyy
				' date pattern, two numeric patterns and a double-quote character (Chr(34)).
				ExportReport(grdContributions, colContributionColumns, dlgReportToDisk.FileName, ",",
				  "", "", "MM/dd/yyyy", "#######0.00", "######0", "", Chr(34))
			End If
		End With
    End Sub

End Class
