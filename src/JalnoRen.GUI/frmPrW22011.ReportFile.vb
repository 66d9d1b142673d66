' Writes a fixed-width W-2 wage report file in which every written line is padded to 512
' characters. It writes a submitter RA record and an employer RE record, then one RW record per
' employee with optional and detail RS lines, then the RT, RU and RV totals, and finally an RF
' count. The employee, accumulation-code and tax rows come from one stored-procedure call. That
' call's tax key depends on whether the report type is state (S) or local (L). Several DataViews
' over the returned DataSet are re-filtered for each employee, while the totals are computed from
' their underlying tables. Option Compare Text makes every string comparison here
' case-insensitive, so "il", "Ks" or "us" match the Select Case branches.
Option Compare Text

#Region " Imports "

Imports System.Data.SqlClient
Imports System.IO
Imports System.Text

Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinTabControl
Imports Infragistics.Win.Misc

Imports SasBaseClasses
Imports JalnoRen.SasControls
Imports NortaNix
Imports EVDEREL
Imports EVDEREL.EVDERELData
Imports EVDEREL.EVDERELMisc
Imports EVDEREL.EVDERELNumbers
Imports EVDEREL.EVDERELStrings

#End Region ' Imports

Partial Public Class frmPrW22011
	Inherits frmPrMaint
#Region " File Processing "
	Private Sub CreateReportFile _
				 (ByVal SelectedEmployeeKeys As String, _
	 ByVal FileName As String)
		' Declared outside the Try so the Finally block can close it whether or not the writer was
		' ever opened.
		Dim oStreamWriter As StreamWriter = Nothing
		Try
			FormBusy(True, "Creating report file...")
			' @TaxKey starts as DBNull and is replaced only for report types S and L, so any other
			' type, including F, queries with a null tax key.
			Dim oParams() As SqlParameter = New SqlParameter(1) {}
			oParams(0) = New SqlParameter("@TaxKey", DBNull.Value)
			oParams(1) = New SqlParameter("@FormW2Keys", SelectedEmployeeKeys)
			Dim oStateRow As DataRow
			Dim oCityRow As DataRow
			Dim oPayrollW2DataView As DataView
			Dim oPayrollDetailTaxDataView As DataView
			Dim oPayrollDetailStateDataView As DataView
			Dim oPayrollDetailKPERSDataView As DataView
			Dim oValueDataView As DataView
			' Defaults to two spaces and only the S branch replaces it, so L and other types write
			' blanks at the RS state code positions 3 and 274.
			Dim oStateAbbrString As String = "  "
			' Set only for S reports, where it selects the IL header, the NE/KS layout changes in
			' RS detail lines and the RV record; it stays empty for L reports, so none of those
			' apply there.
			Dim oLocalW2String As String = ""
			Dim oCityAbbrString As String = ""
			Dim oAgencyEIN As String = ""
			' Counts optional RS lines actually written; the RU record is emitted only when this
			' is above zero.
			Dim oRecordsW As Integer = 0
			' Counts RS detail lines, one per employee unless the type is F; the count is written
			' into the RV record.
			Dim oRecordsRV As Integer = 0
			Select Case txtFileReportType.PrimaryKeyValue.ToString
				Case "S"
					oParams(0).Value = txtFileStateProvinceKey.PrimaryKeyValue
					' The full state row is fetched by the search row's StateProvinceKey.
					' Abbreviation feeds the RS state code and StateAbbreviation drives the
					' state-specific branches.
					oStateRow = BusLayer.GetDataRow(SU.Procedures.Select.State.ToString, "@Key", txtFileStateProvinceKey.SearchDataRow()(SU.Fields.StateProvinceKey.ToString))
					oStateAbbrString = StringValue(oStateRow, SU.Fields.Abbreviation.ToString)
					oLocalW2String = StringValue(oStateRow, SU.Fields.StateAbbreviation.ToString)
					' Dashes are stripped, so an EIN typed as 12-3456789 becomes the nine digits
					' 123456789.
					oAgencyEIN = StringValue(txtFileStateProvinceKey.SearchDataRow, SU.Fields.AgencyFEIN.ToString).Replace("-", "")
				Case "L"
					oParams(0).Value = txtFileCityKey.PrimaryKeyValue
					' For a local report the city's StateProvinceKey fetches its state row, whose
					' StateAbbreviation is compared with SL later. The agency EIN is still taken
					' from the state search box.
					oCityRow = BusLayer.GetDataRow(SU.Procedures.Select.State.ToString, "@Key", txtFileCityKey.SearchDataRow()(SU.Fields.StateProvinceKey.ToString))
					oCityAbbrString = StringValue(oCityRow, SU.Fields.StateAbbreviation.ToString)
					oAgencyEIN = StringValue(txtFileStateProvinceKey.SearchDataRow, SU.Fields.AgencyFEIN.ToString).Replace("-", "")
			End Select
			' One call returns every table used below; the views built over it are narrowed later
			' by RowFilter, which changes what each view exposes, not the tables.
			Dim oPayrollW22011DataSet As DataSet = BusLayer.GetDataSet(SU.Procedures.Select.PayrollW22011Detail.ToString, oParams)
			oValueDataView = New DataView(oPayrollW22011DataSet.Tables(SU.Tables.PayrollW22011.ToString))
			' This view covers the PayrollDetailState table, whose rows carry an
			' AccumulationCodeKey and EarningAmount per employee. It feeds the code-based RW
			' amounts, the optional RS fields and the RT/RU totals.
			oPayrollW2DataView = New DataView(oPayrollW22011DataSet.Tables(SU.Tables.PayrollDetailState.ToString))
			oPayrollDetailTaxDataView = New DataView(oPayrollW22011DataSet.Tables(SU.Tables.PayrollDetailState.ToString & "TAX"))
			oPayrollDetailStateDataView = New DataView(oPayrollW22011DataSet.Tables(SU.Tables.PayrollDetailState.ToString & "State"))
			oPayrollDetailKPERSDataView = New DataView(oPayrollW22011DataSet.Tables(SU.Tables.PayrollDetailState.ToString & "KPERS"))
			' Create the file.
			Dim oFileStream As FileStream = File.Create(FileName)
			oFileStream.Close()
			oStreamWriter = New StreamWriter(FileName)
			' Only when the state abbreviation is IL does an extra 512-character header line
			' precede the RA record.
			If oLocalW2String = "IL" Then
				oStreamWriter.WriteLine("***HEADER***ILEFW2***".PadRight(512))
			End If
			'        Put RA record
			Dim oRecordRA As StringBuilder = New StringBuilder("RA")
			' Fields are placed by position and width; the two-letter record id fills the first
			' two characters, so the first field starts at 3.
			StringBuilderAppend(oRecordRA, txtFileEIN.TextBoxText.Replace("-", ""), 3, 9)
			StringBuilderAppend(oRecordRA, txtFileUserID.TextBoxText, 12, 8)
			' An empty resubmission number writes indicator 0 and leaves positions 30 onward for
			' six characters unset; any text writes 1 followed by that number at 30.
			If txtFileResubTLCN.TextBoxText = "" Then
				StringBuilderAppend(oRecordRA, "0", 29, 1)
			Else
				StringBuilderAppend(oRecordRA, "1", 29, 1)
				StringBuilderAppend(oRecordRA, txtFileResubTLCN.TextBoxText, 30, 6)
			End If
			StringBuilderAppend(oRecordRA, "98", 36, 2)
			StringBuilderAppend(oRecordRA, txtFileCompanyName.TextBoxText, 38, 57)
			StringBuilderAppend(oRecordRA, txtFileLocationAddress.TextBoxText, 95, 22)
			StringBuilderAppend(oRecordRA, txtFileDeliveryAddress.TextBoxText, 117, 22)
			StringBuilderAppend(oRecordRA, txtFileCity.TextBoxText, 139, 22)
			StringBuilderAppend(oRecordRA, txtFileState.TextBoxText, 161, 2)
			StringBuilderAppend(oRecordRA, txtFileZipCode.TextBoxText, 163, 5)
			' Only a ten-character ZIP such as 12345-6789 has an extension: Substring(6, 4) takes
			' its characters 7 through 10, giving 6789. Any other length gets an empty extension
			' field.
			If txtFileZipCode.TextBoxText.Length = 10 Then
				StringBuilderAppend(oRecordRA, txtFileZipCode.TextBoxText.Substring(6, 4), 168, 4)
			Else
				StringBuilderAppend(oRecordRA, "", 168, 4)
			End If
			' Copies the company block just written, positions 38 through 171, to position 217, so
			' the second block always repeats the first. The block is name 57 + location 22 +
			' delivery 22 + city 22 + state 2 + ZIP 5 + extension 4 = 134 characters.
			' Substring(37, 134) needs the builder to reach at least 171 characters by this point.
			StringBuilderAppend(oRecordRA, oRecordRA.ToString.Substring(37, 134), 217, 134)
			StringBuilderAppend(oRecordRA, txtFileContactName.TextBoxText, 396, 27)
			StringBuilderAppend(oRecordRA, txtFileContactPhone.TextBoxText, 423, 15)
			StringBuilderAppend(oRecordRA, txtFileContactPhoneExtension.TextBoxText, 438, 5)
			StringBuilderAppend(oRecordRA, txtFileEmailAddress.TextBoxText, 446, 40)
			StringBuilderAppend(oRecordRA, txtFileFaxNumber.TextBoxText, 489, 10)
			StringBuilderAppend(oRecordRA, txtFilePreparerCode.PrimaryKeyValue.ToString, 500, 1)
			oStreamWriter.WriteLine(oRecordRA.ToString.PadRight(512))
			'        Put RE record
			Dim oRecordRE As StringBuilder = New StringBuilder("RE")
			' The tax year comes from _ReportDate, not from the data rows.
			StringBuilderAppend(oRecordRE, _ReportDate.Year.ToString, 3, 4)
			StringBuilderAppend(oRecordRE, txtFileEIN.TextBoxText.Replace("-", ""), 8, 9)
			If chkFileTerminatingBusiness.Checked Then
				StringBuilderAppend(oRecordRE, "1", 26, 1)
			Else
				StringBuilderAppend(oRecordRE, "0", 26, 1)
			End If
			StringBuilderAppend(oRecordRE, txtFileOtherEIN.TextBoxText.Replace("-", ""), 31, 9)
			' Reuses the same 134-character company block from the RA record at position 40, so
			' the employer name and address always match the submitter's.
			StringBuilderAppend(oRecordRE, oRecordRA.ToString.Substring(37, 134), 40, 134)
			StringBuilderAppend(oRecordRE, txtFileKindOfEmployer.PrimaryKeyValue.ToString, 174, 1)

			StringBuilderAppend(oRecordRE, "R", 219, 1)
			' The indicator at 221 is 1 when at least one selected employee row has
			' ThirdPartySickPayAgent set, and 0 when none does.
			oValueDataView.RowFilter = SU.Fields.ThirdPartySickPayAgent.ToString & "=True"
			If oValueDataView.Count = 0 Then
				StringBuilderAppend(oRecordRE, "0", 221, 1)
			Else
				StringBuilderAppend(oRecordRE, "1", 221, 1)
			End If
			oStreamWriter.WriteLine(oRecordRE.ToString.PadRight(512))

			'        Put RW, RS, and RT records
			oValueDataView.RowFilter = ""
			' The sick-pay filter has just been cleared, so every employee is written rather than
			' only flagged ones; rows come out ordered by last, first and middle name.
			oValueDataView.Sort = SU.Fields.LastName.ToString & "," & SU.Fields.FirstName.ToString & "," & SU.Fields.MiddleName.ToString
			' Each employee row yields one RW line, possibly an optional RS line, and, unless the
			' type is F, one RS detail line.
			For Each oRowView As DataRowView In oValueDataView
				Dim oEmployeeKey As Integer = IntegerValue(oRowView.Row, SU.Fields.EmployeeKey.ToString)

				' Put RW record.
				Dim oRecordRW As StringBuilder = New StringBuilder("RW")
				' Starts empty with no record id; it receives only the amounts passed to
				' PutOptional and is written only if something ended up in it.
				Dim oRecordRS As New StringBuilder
				' A blank Social Security number becomes nine zeros, so the field is never empty.
				If StringValue(oRowView.Row, SU.Fields.SocialSecurityNumber.ToString) = "" Then
					StringBuilderAppend(oRecordRW, "".PadRight(9, "0"c), 3, 9)
				Else
					StringBuilderAppend(oRecordRW, StringValue(oRowView.Row, SU.Fields.SocialSecurityNumber.ToString), 3, 9)
				End If
				StringBuilderAppend(oRecordRW, StringValue(oRowView.Row, SU.Fields.FirstName.ToString).ToUpper, 12, 15)
				StringBuilderAppend(oRecordRW, StringValue(oRowView.Row, SU.Fields.MiddleName.ToString).ToUpper, 27, 15)
				StringBuilderAppend(oRecordRW, StringValue(oRowView.Row, SU.Fields.LastName.ToString).ToUpper, 42, 20)
				StringBuilderAppend(oRecordRW, StringValue(oRowView.Row, SU.Fields.Suffix.ToString).ToUpper, 62, 4)
				If StringValue(oRowView.Row, SU.Fields.AddressLine2.ToString) = "" Then
					StringBuilderAppend(oRecordRW, StringValue(oRowView.Row, SU.Fields.AddressLine1.ToString).ToUpper, 88, 22)
				Else
					StringBuilderAppend(oRecordRW, StringValue(oRowView.Row, SU.Fields.AddressLine1.ToString).ToUpper, 66, 22)
					StringBuilderAppend(oRecordRW, StringValue(oRowView.Row, SU.Fields.AddressLine2.ToString).ToUpper, 88, 22)
				End If
				StringBuilderAppend(oRecordRW, StringValue(oRowView.Row, SU.Fields.City.ToString).ToUpper, 110, 22)
				' A blank country or US uses the domestic state, ZIP and extension fields at 132
				' through 142. Any other country, for example CA, instead fills the foreign
				' state/province at 148, the postal code at 171 and the country code at 186,
				' leaving the domestic fields unset.
				Select Case StringValue(oRowView.Row, SU.Fields.CountryKey.ToString).ToUpper
					Case "", "US"
						StringBuilderAppend(oRecordRW, StringValue(oRowView.Row, SU.Fields.StateAbbreviation.ToString).ToUpper, 132, 2)
						StringBuilderAppend(oRecordRW, StringValue(oRowView.Row, SU.Fields.PostalCode.ToString), 134, 5)
						' A ten-character code like 12345-6789 supplies the extension 6789;
						' shorter codes leave positions 139 through 142 unset.
						If StringValue(oRowView.Row, SU.Fields.PostalCode.ToString).Length = 10 Then
							StringBuilderAppend(oRecordRW, StringValue(oRowView.Row, SU.Fields.PostalCode.ToString).Substring(6, 4), 139, 4)
						End If
					Case Else
						StringBuilderAppend(oRecordRW, StringValue(oRowView.Row, SU.Fields.State.ToString).ToUpper, 148, 23)
						StringBuilderAppend(oRecordRW, StringValue(oRowView.Row, SU.Fields.PostalCode.ToString).ToUpper, 171, 15)
						StringBuilderAppend(oRecordRW, StringValue(oRowView.Row, SU.Fields.CountryKey.ToString).ToUpper, 186, 2)
				End Select
				' Box 1
				StringBuilderAppend(oRecordRW, ZeroFill(oRowView.Row, SU.Fields.Wages.ToString, 11), 188, 11)
				' Box 2
				StringBuilderAppend(oRecordRW, ZeroFill(oRowView.Row, SU.Fields.WithholdingFederal.ToString, 11), 199, 11)
				' Box 3
				StringBuilderAppend(oRecordRW, ZeroFill(oRowView.Row, SU.Fields.SocialSecurityWages.ToString, 11), 210, 11)
				' Box 4
				StringBuilderAppend(oRecordRW, ZeroFill(oRowView.Row, SU.Fields.SocialSecurityTax.ToString, 11), 221, 11)
				' Box 5
				StringBuilderAppend(oRecordRW, ZeroFill(oRowView.Row, SU.Fields.MedicareWages.ToString, 11), 232, 11)
				' Box 6
				StringBuilderAppend(oRecordRW, ZeroFill(oRowView.Row, SU.Fields.MedicareTax.ToString, 11), 243, 11)
				' Box 7
				StringBuilderAppend(oRecordRW, ZeroFill(oRowView.Row, SU.Fields.SocialSecurityTips.ToString, 11), 254, 11)
				' Box 8
				StringBuilderAppend(oRecordRW, ZeroFill(oRowView.Row, SU.Fields.TipsReported.ToString, 11), 265, 11)
				' Box 10
				StringBuilderAppend(oRecordRW, ZeroFill(oRowView.Row, SU.Fields.DependentCare.ToString, 11), 276, 11)
				' Box 12A
				StringBuilderAppend(oRecordRW, ZeroFill(Box12Amount(oPayrollW2DataView, oEmployeeKey, "D"), 11), 287, 11)
				' Box 12B
				StringBuilderAppend(oRecordRW, ZeroFill(Box12Amount(oPayrollW2DataView, oEmployeeKey, "E"), 11), 298, 11)
				' Box 12C
				StringBuilderAppend(oRecordRW, ZeroFill(Box12Amount(oPayrollW2DataView, oEmployeeKey, "F"), 11), 309, 11)
				' Box 12D
				StringBuilderAppend(oRecordRW, ZeroFill(Box12Amount(oPayrollW2DataView, oEmployeeKey, "G"), 11), 320, 11)
				' Box 12E
				StringBuilderAppend(oRecordRW, ZeroFill(Box12Amount(oPayrollW2DataView, oEmployeeKey, "H"), 11), 331, 11)
				' Box 14 NQ
				StringBuilderAppend(oRecordRW, ZeroFill(oRowView.Row, SU.Fields.NonQualifiedPlans.ToString, 11), 353, 11)
				' Box 14 W
				StringBuilderAppend(oRecordRW, ZeroFill(Box12Amount(oPayrollW2DataView, oEmployeeKey, "W"), 11), 364, 11)
				' Box 14 UC
				StringBuilderAppend(oRecordRW, ZeroFill(oRowView.Row, SU.Fields.UnemploymentCompensation.ToString, 11), 375, 11)
				' Box 14 Q
				StringBuilderAppend(oRecordRW, ZeroFill(Box12Amount(oPayrollW2DataView, oEmployeeKey, "Q"), 11), 386, 11)
				' Box 14 C
				StringBuilderAppend(oRecordRW, ZeroFill(Box12Amount(oPayrollW2DataView, oEmployeeKey, "C"), 11), 408, 11)
				' Box 14 V
				StringBuilderAppend(oRecordRW, ZeroFill(Box12Amount(oPayrollW2DataView, oEmployeeKey, "V"), 11), 419, 11)
				' Box 14 Y
				StringBuilderAppend(oRecordRW, ZeroFill(Box12Amount(oPayrollW2DataView, oEmployeeKey, "Y"), 11), 430, 11)
				' Box 14 AA
				StringBuilderAppend(oRecordRW, ZeroFill(Box12Amount(oPayrollW2DataView, oEmployeeKey, "AA"), 11), 441, 11)
				' Box 14 BB
				StringBuilderAppend(oRecordRW, ZeroFill(Box12Amount(oPayrollW2DataView, oEmployeeKey, "BB"), 11), 452, 11)
				' Box 14 DD
				StringBuilderAppend(oRecordRW, ZeroFill(Box12Amount(oPayrollW2DataView, oEmployeeKey, "DD"), 11), 463, 11)
				' Statutory Employee
				If BooleanValue(oRowView.Row, SU.Fields.StatutoryCheck.ToString) = True Then
					' Each indicator is a single 1 or 0 column. The amounts above are zero-filled
					' to eleven characters, and the code-based ones come from Box12Amount over the
					' shared PayrollDetailState view.
					StringBuilderAppend(oRecordRW, "1", 486, 1)
				Else
					StringBuilderAppend(oRecordRW, "0", 486, 1)
				End If
				' Retirement Plan
				If BooleanValue(oRowView.Row, SU.Fields.RetirementPlanIndicator.ToString) = True Then
					StringBuilderAppend(oRecordRW, "1", 488, 1)
				Else
					StringBuilderAppend(oRecordRW, "0", 488, 1)
				End If
				' Third Party Sick Pay Indicator
				If BooleanValue(oRowView.Row, SU.Fields.ThirdPartySickPayAgent.ToString) = True Then
					StringBuilderAppend(oRecordRW, "1", 489, 1)
				Else
					StringBuilderAppend(oRecordRW, "0", 489, 1)
				End If
				' The RW line is written before the optional and detail lines of the same
				' employee, so each employee's lines stay together in the file.
				oStreamWriter.WriteLine(oRecordRW.ToString.PadRight(512))

				' Allocated tips go to position 12 of the optional line, ahead of the per-code
				' amounts collected below.
				PutOptional(oRecordRS, DecimalValue(oRowView.Row, SU.Fields.AllocatedTips.ToString), 12, 11)

				' Narrows the shared view to this employee's accumulation rows. The filter stays
				' in place after the loop, but the totals below are computed from the view's Table
				' rather than from the view.
				oPayrollW2DataView.RowFilter = SU.Fields.EmployeeKey.ToString & "=" & oRowView(SU.Fields.EmployeeKey.ToString).ToString
				Dim oStateWages As Decimal = 0
				' A and B rows are summed into one state-wages figure, while each other listed
				' code is placed at its own eleven-wide position and unlisted codes are ignored.
				' For example, A 1000.00 plus B 250.00 gives state wages of 1250.00.
				For Each oValueRow As DataRowView In oPayrollW2DataView
					Dim oAccumulationCodeKey As String = oValueRow(SU.Fields.AccumulationCodeKey.ToString).ToString
					Select Case oAccumulationCodeKey
						Case "A", "B"
							oStateWages += DecimalValue(oValueRow.Row, SU.Fields.EarningAmount.ToString)
						Case "R" '33 "Local Tax Wages",
							PutOptional(oRecordRS, DecimalValue(oValueRow.Row, SU.Fields.EarningAmount.ToString), 34, 11)
						Case "S" '34 "Local Income Tax",
							PutOptional(oRecordRS, DecimalValue(oValueRow.Row, SU.Fields.EarningAmount.ToString), 45, 11)
						Case "T" '35 "Name of Locality not Standard State Locality",
							PutOptional(oRecordRS, DecimalValue(oValueRow.Row, SU.Fields.EarningAmount.ToString), 56, 11)
						Case "M" '48 "PEBT Premium"
							PutOptional(oRecordRS, DecimalValue(oValueRow.Row, SU.Fields.EarningAmount.ToString), 67, 11)
						Case "N" '49 "PEBT Withholding"
							PutOptional(oRecordRS, DecimalValue(oValueRow.Row, SU.Fields.EarningAmount.ToString), 78, 11)
						Case "Z" '50 "PEBT Wages Ex Life Ins"
							PutOptional(oRecordRS, DecimalValue(oValueRow.Row, SU.Fields.EarningAmount.ToString), 89, 11)
						Case "CC" '51 "PEBT Life Ins Wages And Premium"
							PutOptional(oRecordRS, DecimalValue(oValueRow.Row, SU.Fields.EarningAmount.ToString), 100, 11)
						Case "EE" '52 "Local Non-K 457 Employee Contrib"
							PutOptional(oRecordRS, DecimalValue(oValueRow.Row, SU.Fields.EarningAmount.ToString), 111, 11)
					End Select
				Next oValueRow
				' State wages are placed only after every accumulation row has been read, so the
				' sum covers both codes.
				PutOptional(oRecordRS, oStateWages, 23, 11)
				' The optional line is written and counted only when something was placed in it;
				' the count later becomes the RU record's count.
				If oRecordRS.Length > 0 Then
					oStreamWriter.WriteLine(oRecordRS.ToString.PadRight(512))
					oRecordsW += 1
				End If

				' For report type F the employee gets no RS detail line and is not counted in
				' oRecordsRV.
				If txtFileReportType.PrimaryKeyValue.ToString = "F" Then Continue For

				' The three detail views are narrowed to the same employee before their amounts
				' are zero-filled into the detail line.
				oPayrollDetailTaxDataView.RowFilter = SU.Fields.EmployeeKey.ToString & "=" & oEmployeeKey.ToString
				oPayrollDetailStateDataView.RowFilter = SU.Fields.EmployeeKey.ToString & "=" & oEmployeeKey.ToString
				oPayrollDetailKPERSDataView.RowFilter = SU.Fields.EmployeeKey.ToString & "=" & oEmployeeKey.ToString

				' The detail line is built in three stages: defaults first, then state-specific
				' blanking, then amounts by report type. Later placements at the same positions
				' write over earlier ones.
				Dim oRecordRSdetail As StringBuilder = New StringBuilder("RS")
				' Locality abbreviation
				StringBuilderAppend(oRecordRSdetail, oStateAbbrString, 3, 2)
				' Substring(2, 185) copies RW positions 3 through 187 (SSN, names and address) to
				' position 10, so the detail line repeats the employee identity exactly as written
				' on the RW line.
				StringBuilderAppend(oRecordRSdetail, oRecordRW.ToString.Substring(2, 185), 10, 185)
				' Local Tax Wages, Local Income Tax, Name of Locality - These are populated only if the W2 file is for a locality.
				StringBuilderAppend(oRecordRSdetail, "".PadRight(22, "0"c), 203, 22)
				' Local Employer Reporting number.
				' Check before changing. This can be AgencyFEIN for a combined file or W2FEIN for regular filing.
				StringBuilderAppend(oRecordRSdetail, oAgencyEIN, 248, 20)
				' The state code appears twice, at 3 and at 274.
				StringBuilderAppend(oRecordRSdetail, oStateAbbrString, 274, 2)
				' State income tax, State wages subject to non-resident alien withholding - empty
				StringBuilderAppend(oRecordRSdetail, "".PadRight(22, "0"c), 276, 22)
				' Locality Income Tax Total, Local Tax Wages Total, Locality Code - empty
				StringBuilderAppend(oRecordRSdetail, "".PadRight(22, "0"c), 309, 22)

				' NE blanks positions 155 through 247 and 298 through 512. This covers the copied
				' foreign address and postal fields and the zero fills at 203 and 309. KS blanks
				' only the 22 local positions at 203.
				Select Case oLocalW2String
					Case "NE"
						StringBuilderAppend(oRecordRSdetail, "", 155, 93)

						StringBuilderAppend(oRecordRSdetail, "", 298, 215)
					Case "KS"
						StringBuilderAppend(oRecordRSdetail, "", 203, 22)
				End Select

				' The S branch fills state tax at 276 and state wages at 287 from the TAX view,
				' writing over the zero fill at 276; for KS it also adds the KPERS amount at 338.
				Select Case txtFileReportType.PrimaryKeyValue.ToString
					Case "S"
						' State income tax
						StringBuilderAppend(oRecordRSdetail, ZeroFill(oPayrollDetailTaxDataView, SU.Fields.TaxDeducted.ToString, 11), 276, 11)
						'State wages
						StringBuilderAppend(oRecordRSdetail, ZeroFill(oPayrollDetailTaxDataView, SU.Fields.EarningAmount.ToString, 11), 287, 11)
						' KPERS
						If oLocalW2String = "KS" Then

							StringBuilderAppend(oRecordRSdetail, ZeroFill(oPayrollDetailKPERSDataView, SU.Fields.EarningAmount.ToString, 11), 338, 11)
						End If
					Case "L"
						' Only a city whose state row's abbreviation is SL gets a local tax amount
						' at 276, taken from the State view. Every local file gets the C indicator
						' at 308 and TAX-view totals at 309 and 320.
						If oCityAbbrString = "SL" Then
							' Local Income tax
							StringBuilderAppend(oRecordRSdetail, ZeroFill(oPayrollDetailStateDataView, SU.Fields.TaxDeducted.ToString, 11), 276, 11)
						End If
						' Locality indicator
						StringBuilderAppend(oRecordRSdetail, "C", 308, 1)
						' Local Income Tax Total
						StringBuilderAppend(oRecordRSdetail, ZeroFill(oPayrollDetailTaxDataView, SU.Fields.TaxDeducted.ToString, 11), 309, 11)
						' Local Tax Wages Total
						StringBuilderAppend(oRecordRSdetail, ZeroFill(oPayrollDetailTaxDataView, SU.Fields.EarningAmount.ToString, 11), 320, 11)
				End Select
				' Every employee reaching this point produces exactly one detail line, so
				' oRecordsRV equals the employee count for any type other than F.
				oStreamWriter.WriteLine(oRecordRSdetail.ToString.PadRight(512))
				oRecordsRV += 1
			Next oRowView


			' Put RT record
			Dim oRecordRT As StringBuilder = New StringBuilder("RT")
			' oValueDataView has an empty filter here, so Count is every selected employee; the
			' same count goes into RF.
			StringBuilderAppend(oRecordRT, ZeroFill(oValueDataView.Count, 7), 3, 7)
			' Each total is given the view's underlying Table with its own filter expression, so
			' the per-employee RowFilters play no part; an empty expression is used for the
			' employee-level columns. For example, code D rows of 100.00 and 50.50 across two
			' employees total 150.50 before zero filling to fifteen characters.
			StringBuilderAppend(oRecordRT, ZeroFill(EVDERELData.DataTableTotal(oValueDataView.Table, "", SU.Fields.Wages.ToString), 15), 10, 15)
			StringBuilderAppend(oRecordRT, ZeroFill(EVDERELData.DataTableTotal(oValueDataView.Table, "", SU.Fields.WithholdingFederal.ToString), 15), 25, 15)
			StringBuilderAppend(oRecordRT, ZeroFill(EVDERELData.DataTableTotal(oValueDataView.Table, "", SU.Fields.SocialSecurityWages.ToString), 15), 40, 15)
			StringBuilderAppend(oRecordRT, ZeroFill(EVDERELData.DataTableTotal(oValueDataView.Table, "", SU.Fields.SocialSecurityTax.ToString), 15), 55, 15)
			StringBuilderAppend(oRecordRT, ZeroFill(EVDERELData.DataTableTotal(oValueDataView.Table, "", SU.Fields.MedicareWages.ToString), 15), 70, 15)
			StringBuilderAppend(oRecordRT, ZeroFill(EVDERELData.DataTableTotal(oValueDataView.Table, "", SU.Fields.MedicareTax.ToString), 15), 85, 15)
			StringBuilderAppend(oRecordRT, ZeroFill(EVDERELData.DataTableTotal(oValueDataView.Table, "", SU.Fields.SocialSecurityTips.ToString), 15), 100, 15)
			StringBuilderAppend(oRecordRT, ZeroFill(EVDERELData.DataTableTotal(oValueDataView.Table, "", SU.Fields.TipsReported.ToString), 15), 115, 15)
			StringBuilderAppend(oRecordRT, ZeroFill(EVDERELData.DataTableTotal(oValueDataView.Table, "", SU.Fields.DependentCare.ToString), 15), 130, 15)
			StringBuilderAppend(oRecordRT, ZeroFill(EVDERELData.DataTableTotal(oPayrollW2DataView.Table, SU.Fields.AccumulationCodeKey.ToString & "='D'", SU.Fields.EarningAmount.ToString), 15), 145, 15)
			StringBuilderAppend(oRecordRT, ZeroFill(EVDERELData.DataTableTotal(oPayrollW2DataView.Table, SU.Fields.AccumulationCodeKey.ToString & "='E'", SU.Fields.EarningAmount.ToString), 15), 160, 15)
			StringBuilderAppend(oRecordRT, ZeroFill(EVDERELData.DataTableTotal(oPayrollW2DataView.Table, SU.Fields.AccumulationCodeKey.ToString & "='F'", SU.Fields.EarningAmount.ToString), 15), 175, 15)
			StringBuilderAppend(oRecordRT, ZeroFill(EVDERELData.DataTableTotal(oPayrollW2DataView.Table, SU.Fields.AccumulationCodeKey.ToString & "='G'", SU.Fields.EarningAmount.ToString), 15), 190, 15)
			StringBuilderAppend(oRecordRT, ZeroFill(EVDERELData.DataTableTotal(oPayrollW2DataView.Table, SU.Fields.AccumulationCodeKey.ToString & "='H'", SU.Fields.EarningAmount.ToString), 15), 205, 15)
			StringBuilderAppend(oRecordRT, ZeroFill(EVDERELData.DataTableTotal(oValueDataView.Table, "", SU.Fields.NonQualifiedPlans.ToString), 15), 235, 15)
			StringBuilderAppend(oRecordRT, ZeroFill(EVDERELData.DataTableTotal(oPayrollW2DataView.Table, SU.Fields.AccumulationCodeKey.ToString & "='W'", SU.Fields.EarningAmount.ToString), 15), 250, 15)
			StringBuilderAppend(oRecordRT, ZeroFill(EVDERELData.DataTableTotal(oValueDataView.Table, "", SU.Fields.UnemploymentCompensation.ToString), 15), 265, 15)
			StringBuilderAppend(oRecordRT, ZeroFill(EVDERELData.DataTableTotal(oPayrollW2DataView.Table, SU.Fields.AccumulationCodeKey.ToString & "='Q'", SU.Fields.EarningAmount.ToString), 15), 280, 15)
			StringBuilderAppend(oRecordRT, ZeroFill(EVDERELData.DataTableTotal(oPayrollW2DataView.Table, SU.Fields.AccumulationCodeKey.ToString & "='DD'", SU.Fields.EarningAmount.ToString), 15), 295, 15)
			StringBuilderAppend(oRecordRT, ZeroFill(EVDERELData.DataTableTotal(oPayrollW2DataView.Table, SU.Fields.AccumulationCodeKey.ToString & "='C'", SU.Fields.EarningAmount.ToString), 15), 310, 15)
			' The third-party sick pay total is typed on the form rather than summed from the
			' data.
			StringBuilderAppend(oRecordRT, ZeroFill(txtFile3rdPart.TextBoxValue, 15), 325, 15)
			StringBuilderAppend(oRecordRT, ZeroFill(EVDERELData.DataTableTotal(oPayrollW2DataView.Table, SU.Fields.AccumulationCodeKey.ToString & "='V'", SU.Fields.EarningAmount.ToString), 15), 340, 15)
			StringBuilderAppend(oRecordRT, ZeroFill(EVDERELData.DataTableTotal(oPayrollW2DataView.Table, SU.Fields.AccumulationCodeKey.ToString & "='Y'", SU.Fields.EarningAmount.ToString), 15), 355, 15)
			StringBuilderAppend(oRecordRT, ZeroFill(EVDERELData.DataTableTotal(oPayrollW2DataView.Table, SU.Fields.AccumulationCodeKey.ToString & "='AA'", SU.Fields.EarningAmount.ToString), 15), 370, 15)
			StringBuilderAppend(oRecordRT, ZeroFill(EVDERELData.DataTableTotal(oPayrollW2DataView.Table, SU.Fields.AccumulationCodeKey.ToString & "='BB'", SU.Fields.EarningAmount.ToString), 15), 385, 15)
			oStreamWriter.WriteLine(oRecordRT.ToString.PadRight(512))

			' Put RU record
			If oRecordsW > 0 Then
				' RU appears only when at least one optional line was written, and oRecordsW is
				' its count.
				Dim oRecordRU As StringBuilder = New StringBuilder("RU")
				StringBuilderAppend(oRecordRU, ZeroFill(oRecordsW, 7), 3, 7)
				StringBuilderAppend(oRecordRU, ZeroFill(EVDERELData.DataTableTotal(oValueDataView.Table, "", SU.Fields.AllocatedTips.ToString), 15), 10, 15)
				' The IN ('A','B') expression sums the same two codes that made up each employee's
				' state wages at position 23.
				StringBuilderAppend(oRecordRU, ZeroFill(EVDERELData.DataTableTotal(oPayrollW2DataView.Table, SU.Fields.AccumulationCodeKey.ToString & " in ('A','B')", SU.Fields.EarningAmount.ToString), 15), 25, 15)
				StringBuilderAppend(oRecordRU, ZeroFill(EVDERELData.DataTableTotal(oPayrollW2DataView.Table, SU.Fields.AccumulationCodeKey.ToString & "='R'", SU.Fields.EarningAmount.ToString), 15), 40, 15)
				StringBuilderAppend(oRecordRU, ZeroFill(EVDERELData.DataTableTotal(oPayrollW2DataView.Table, SU.Fields.AccumulationCodeKey.ToString & "='S'", SU.Fields.EarningAmount.ToString), 15), 55, 15)
				StringBuilderAppend(oRecordRU, ZeroFill(EVDERELData.DataTableTotal(oPayrollW2DataView.Table, SU.Fields.AccumulationCodeKey.ToString & "='T'", SU.Fields.EarningAmount.ToString), 15), 70, 15)
				StringBuilderAppend(oRecordRU, ZeroFill(EVDERELData.DataTableTotal(oPayrollW2DataView.Table, SU.Fields.AccumulationCodeKey.ToString & "='M'", SU.Fields.EarningAmount.ToString), 15), 85, 15)
				StringBuilderAppend(oRecordRU, ZeroFill(EVDERELData.DataTableTotal(oPayrollW2DataView.Table, SU.Fields.AccumulationCodeKey.ToString & "='N'", SU.Fields.EarningAmount.ToString), 15), 100, 15)
				StringBuilderAppend(oRecordRU, ZeroFill(EVDERELData.DataTableTotal(oPayrollW2DataView.Table, SU.Fields.AccumulationCodeKey.ToString & "='Z'", SU.Fields.EarningAmount.ToString), 15), 115, 15)
				StringBuilderAppend(oRecordRU, ZeroFill(EVDERELData.DataTableTotal(oPayrollW2DataView.Table, SU.Fields.AccumulationCodeKey.ToString & "='CC'", SU.Fields.EarningAmount.ToString), 15), 130, 15)
				StringBuilderAppend(oRecordRU, ZeroFill(EVDERELData.DataTableTotal(oPayrollW2DataView.Table, SU.Fields.AccumulationCodeKey.ToString & "='EE'", SU.Fields.EarningAmount.ToString), 15), 145, 15)
				' Positions 355 through 489 are always zero-filled.
				StringBuilderAppend(oRecordRU, "".PadRight(135, "0"c), 355, 135)
				oStreamWriter.WriteLine(oRecordRU.ToString.PadRight(512))
			End If

			' The RV total is written only for IL and NE, carrying the detail-line count and the
			' TAX table's tax and wage totals. The count is built into the constructor string, so
			' it occupies positions 3 through 9.
			Select Case oLocalW2String
				Case "IL", "NE"
					' Put RV Total Record for all locality W-2
					Dim oRecordRV As StringBuilder = New StringBuilder("RV" & ZeroFill(oRecordsRV, 7))
					StringBuilderAppend(oRecordRV, ZeroFill(EVDERELData.DataTableTotal(oPayrollDetailTaxDataView.Table, "", SU.Fields.TaxDeducted.ToString), 15), 10, 15)
					StringBuilderAppend(oRecordRV, ZeroFill(EVDERELData.DataTableTotal(oPayrollDetailTaxDataView.Table, "", SU.Fields.EarningAmount.ToString), 15), 25, 15)
					oStreamWriter.WriteLine(oRecordRV.ToString.PadRight(512))
			End Select

			' Put RF record
			Dim oRecordRF As StringBuilder = New StringBuilder("RF")

			' RF carries the employee count as nine digits at position 8; positions 3 through 7
			' are left unset.
			StringBuilderAppend(oRecordRF, ZeroFill(oValueDataView.Count, 9), 8, 9)
			oStreamWriter.WriteLine(oRecordRF.ToString.PadRight(512))

			' Clears the busy state with a completion message, so the Finally check then finds
			' nothing to clear.
			FormBusy(False, """" & FileName & """ file has been created.")

		Catch oException As Exception
			' The error is logged with this method's name and not rethrown, leaving any lines
			' already written in the file.
			LogError(oException, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
		Finally
			' Clears the busy state only when an exception skipped the normal clear above.
			If FormIsBusy() Then FormBusy(False)
			If oStreamWriter IsNot Nothing Then
				' Closing flushes buffered output; without it the file could lack its last
				' records.
				oStreamWriter.Close()
				oStreamWriter.Dispose()
			End If
		End Try

	End Sub


#End Region

End Class
