' Turns payroll check data into report layouts and a printable text file. A subreport's layout
' dataset can be collapsed to one Detail section that holds every object. A check-writing report
' definition is saved in one serializable transaction: the report record is created or renamed,
' fixed layout settings are stamped, and the wizard save runs before commit. Payee checks from a
' stored procedure become a fixed-width file in which each check takes 80 lines.
Option Compare Text
Option Strict Off
Imports NortaNix
Imports SasBaseClasses

Partial Public Class Payroll
	Inherits SasBusiness

	''' <summary>
	''' Keeps only the rows of SectionName, makes sure one section row exists, and then resets that
	''' row as a Detail section.
	''' </summary>
	Private Sub WizardClearSubreportSections(ByVal dsSubreportFields As DataSet, ByVal SectionName As String)
		Try
			'Remove the non-detail sections
			Dim dvRemoveSections As New DataView(dsSubreportFields.Tables(SU.Tables.RW_Sections.ToString))
			dvRemoveSections.RowFilter = SU.Fields.Section.ToString & "<> '" & SectionName & "'"
			' A deleted row leaves the view, because a new DataView shows current rows only, so
			' row 0 is always the next row that matches the filter.
			While dvRemoveSections.Count > 0
				dvRemoveSections(0).Row.Delete()
			End While
			dvRemoveSections.RowFilter = ""
			' If SectionName had no row, every row is now gone, so a blank row is added to receive
			' the Detail settings.
			If dvRemoveSections.Count = 0 Then
				'Add the detail section back to the datatable
				dvRemoveSections.Table.Rows.Add(dvRemoveSections.Table.NewRow)
			End If
			' Row 0 becomes Detail with height 255, whatever SectionName was; for example, keeping
			' "Body" renames it to Detail.
			dvRemoveSections(0).Item(SU.Fields.Height.ToString) = 255
			dvRemoveSections(0).Item(SU.Fields.Section.ToString) = "Detail"
			dvRemoveSections(0).Item(SU.Fields.MultiColumn.ToString) = SU.LookUpValues.SectionPropertys.Block
			dvRemoveSections(0).Item(SU.Fields.Layout.ToString) = SU.LookUpValues.SectionPropertys.Across
			dvRemoveSections.Dispose()
			'Apply the detail section to the fields
			Dim dvSubreportFields As New DataView(dsSubreportFields.Tables(SU.Tables.RW_Objects.ToString))
			' Every object is moved into Detail, so none points at a deleted section.
			For Each drvSubreportFields As DataRowView In dvSubreportFields
				drvSubreportFields(SU.Fields.Section.ToString) = "Detail"
			Next
			dvSubreportFields.Dispose()
			'Save the changes.
			dsSubreportFields.AcceptChanges()
		Catch ex As System.Exception
			' Rethrows with the original stack trace.
			Throw
		End Try
	End Sub

	''' <summary>
	''' ReportKey is ByRef: 0 means a new report is inserted and its key is returned to the caller;
	''' any other value renames that existing report.
	''' </summary>
	Public Function CheckWritingSoftwareSave(ByVal MainDataControl As SasControls.SuDataControl, ByVal ViewGroupKey As Integer, ByRef ReportKey As Integer) As UpdateResults
		Dim cnnCheckWriter As New SqlClient.SqlConnection(ConnectionString)
		Dim trnCheckWriter As SqlClient.SqlTransaction = Nothing

		Try
			cnnCheckWriter.Open()
			' The report insert or update and WizardEmployeeChecksSave share this transaction, so
			' they commit together or roll back together.
			trnCheckWriter = cnnCheckWriter.BeginTransaction(IsolationLevel.Serializable)

			Dim Report As clsRwReport
			If ReportKey = 0 Then
				Report = New clsRwReport(SU.RWReportTypes.Report, True)
				Report.DB_Insert(ViewGroupKey, MainDataControl.EditDataRow(SU.Fields.ReportName.ToString).ToString, SU.RWReportTypes.Report, Report.ActiveReport, False, False, False, False, trnCheckWriter, cnnCheckWriter)
				ReportKey = Report.ReportKey
			Else
				Report = New clsRwReport(ReportKey)
				Report.ReportName = MainDataControl.EditDataRow(SU.Fields.ReportName.ToString).ToString
				Report.DB_Update(trnCheckWriter, cnnCheckWriter)
			End If

			With MainDataControl.EditDataRow
				.Item(SU.Fields.WizardType.ToString) = SU.LookUpValues.WizardTypes.CheckLayout
				.Item(SU.Fields.Active.ToString) = False
				.Item(SU.Fields.Status.ToString) = True
			End With
			' Assumes the RW_Reports table already holds at least one row.
			With MainDataControl.EditDataSet.Tables(SU.Tables.RW_Reports.ToString).Rows(0)
				.Item(SU.Fields.TwoPass.ToString) = False
				.Item(SU.Fields.ShowTicks.ToString) = False
				.Item(SU.Fields.FontSalutation.ToString) = 0
				.Item(SU.Fields.MarginFooter.ToString) = 60
				.Item(SU.Fields.CheckingPrintValidation.ToString) = True
				.Item(SU.Fields.Endorsement.ToString) = False
				.Item(SU.Fields.PrintEndorsement.ToString) = False
				.Item(SU.Fields.CheckLayouts.ToString) = SU.LookUpValues.CheckLayouts.WritingSoftware
			End With

			' The edit row is linked to the report and typed as check writing only the first time,
			' while its ReportKey is still null.
			If MainDataControl.EditDataRow.Item(SU.Fields.ReportKey.ToString) Is System.DBNull.Value Then
				MainDataControl.EditDataRow.Item(SU.Fields.ReportKey.ToString) = ReportKey
				MainDataControl.EditDataRow.Item(SU.Fields.ReportType.ToString) = SU.LookUpValues.ReportTypes.CheckWriting
			End If

			CheckWritingSoftwareSave = WizardEmployeeChecksSave(MainDataControl.EditDataSet, trnCheckWriter, cnnCheckWriter)
			trnCheckWriter.Commit()
		Catch oExcept As System.Exception
			CheckWritingSoftwareSave = SystemExceptionMessage(oExcept)
			' The transaction is null if the connection failed to open, so there is nothing to
			' roll back then.
			If trnCheckWriter IsNot Nothing Then trnCheckWriter.Rollback()
		Finally
			If cnnCheckWriter IsNot Nothing AndAlso cnnCheckWriter.State <> ConnectionState.Closed Then cnnCheckWriter.Close()
			cnnCheckWriter.Dispose()
		End Try
	End Function

	Public Function CreatePayeeCheckFile(ByVal FileName As String, _
	  ByVal BatchKey As Integer, _
	  ByVal CheckingAccountKey As Integer, _
	  ByVal StartingCheckNumber As Integer, _
	  ByVal EndingCheckNumber As Integer, _
	  ByVal CheckTypeLkupKey As Integer, _
	  ByVal WizardKey As Integer) As UpdateResults

		' Starts as the success result and is replaced only if an exception is caught.
		Dim oResults As New UpdateResults(0, "")
		Dim oStream As System.IO.StreamWriter = Nothing
		Try

			Dim dsPayeeChecks As DataSet = GetDataSet(SU.Procedures.Select.sp_ReportPayeeChecks.ToString, _
			  New SqlClient.SqlParameter("@" & SU.Fields.BatchKey.ToString, BatchKey), _
			  New SqlClient.SqlParameter("@" & SU.Fields.CheckingAccountKey.ToString, CheckingAccountKey), _
			  New SqlClient.SqlParameter("@" & SU.Fields.StartingCheckNumber.ToString, StartingCheckNumber), _
			  New SqlClient.SqlParameter("@" & SU.Fields.EndingCheckNumber.ToString, EndingCheckNumber), _
			  New SqlClient.SqlParameter("@" & SU.Fields.CheckTypeLkupKey.ToString, CheckTypeLkupKey), _
			  New SqlClient.SqlParameter("@" & SU.Fields.ReportKey.ToString, WizardKey))

			' Sorting by CheckKey sets the order in which checks appear in the file.
			Dim dvChecks As New DataView( _
			  dsPayeeChecks.Tables(SU.Tables.Pay_Checks.ToString), "", _
			  SU.Fields.CheckKey.ToString, DataViewRowState.CurrentRows)
			' The withholding type chosen on the report controls whether bank deposit lines are
			' printed and how account numbers are shown.
			Dim lkpWitholdingType As Integer = EVDEREL.EVDERELNumbers.IntegerValue( _
			  dsPayeeChecks, _
			  SU.Tables.RW_Reports.ToString, _
			  SU.Fields.WithholdingType.ToString)
			' Creating and closing the file first makes sure it exists and is empty before the
			' writer opens it.
			Dim oFile As System.IO.FileStream = System.IO.File.Create(FileName)
			oFile.Close()
			oStream = New System.IO.StreamWriter(FileName)
			' A negative BatchKey produces an empty file.
			If BatchKey >= 0 Then
				Dim dvDeductions As New DataView( _
				  dsPayeeChecks.Tables(SU.Tables.Pay_CheckDeductions.ToString))
				Dim dvBanks As New DataView( _
				 dsPayeeChecks.Tables(SU.Tables.Bank_Accounts.ToString))
				For Each drvChecks As DataRowView In dvChecks
					' Indices 0 to 27 make a 28-line stub; any entry left unset is written as a
					' blank line.
					Dim astrDetail(27) As String
					Dim strNameAddress As String

					Dim strCheckNumber As String
					strNameAddress = EVDEREL.EVDERELStrings.StringValue( _
					  drvChecks.Row, SU.Fields.Payee_Address1.ToString).PadRight(80)
					strNameAddress = EVDEREL.EVDERELStrings.SubstringInsert( _
					  strNameAddress, 9, 70, _
					  drvChecks.Item(SU.Fields.TopName.ToString))
					strNameAddress = EVDEREL.EVDERELStrings.SubstringInsert( _
					  strNameAddress, 60, 10, _
					  EVDEREL.EVDERELDates.Format( _
					  drvChecks.Item(SU.Fields.CheckDate.ToString), "MM-dd-yyyy"))
					' Check numbers are 7 characters wide; a longer key keeps its last 7 digits,
					' so 12345678 prints as 2345678.
					strCheckNumber = EVDEREL.EVDERELNumbers.ZeroFillInteger(drvChecks.Row, SU.Fields.CheckKey.ToString, 7)
					If strCheckNumber.Length > 7 Then strCheckNumber = strCheckNumber.Substring(strCheckNumber.Length - 7)
					strNameAddress = EVDEREL.EVDERELStrings.SubstringInsert( _
					  strNameAddress, 73, 7, strCheckNumber)
					astrDetail(1) = strNameAddress
					astrDetail(3) = "Deduction    Employee        Board       Adjust"
					' Deduction lines start at index 4, just under the header at 3.
					Dim intSectionLine As Integer = 3
					dvDeductions.RowFilter = SU.Fields.CheckKey.ToString & "=" & _
					  drvChecks.Item(SU.Fields.CheckKey.ToString).ToString
					For Each drvDeductions As DataRowView In dvDeductions
						Dim sbDeductionDescription As New System.Text.StringBuilder
						sbDeductionDescription.Append(EVDEREL.EVDERELStrings.PadRight(drvDeductions.Row, SU.Fields.Description.ToString, 9))
						' The columns are 9+12+13+13 = 47 characters wide; the Employee column has
						' no thousands separator.
						sbDeductionDescription.Append(EVDEREL.EVDERELStrings.PadLeft(EVDEREL.EVDERELNumbers.DecimalValue(drvDeductions.Row, SU.Fields.EEActual.ToString).ToString("###0.00"), 12))
						sbDeductionDescription.Append(EVDEREL.EVDERELStrings.PadLeft(EVDEREL.EVDERELNumbers.DecimalValue(drvDeductions.Row, SU.Fields.ERActual.ToString).ToString("#,##0.00"), 13))
						sbDeductionDescription.Append(EVDEREL.EVDERELStrings.PadLeft(EVDEREL.EVDERELNumbers.DecimalValue(drvDeductions.Row, SU.Fields.Amount.ToString).ToString("#,##0.00"), 13))
						intSectionLine += 1
						astrDetail(intSectionLine) = sbDeductionDescription.ToString
						' Deductions stop at index 25, which allows at most 22 lines.
						If intSectionLine = 25 Then Exit For
					Next
					' One blank line is left before the total; with 3 deductions the last is at 6
					' and Check Amount at 8.
					intSectionLine += 2
					astrDetail(intSectionLine) = "".PadRight(51) & "Check Amount:" & _
					  EVDEREL.EVDERELNumbers.DecimalValue(drvChecks.Row, "CheckAmount").ToString("#,##0.00").PadLeft(15)
					intSectionLine += 1
					' Bank lines need room below the total. With 20 deductions, the total lands at
					' 25, the counter reaches 26, and one deposit line fits at 27. After 21 or
					' more deductions, the section is skipped.
					If intSectionLine < 27 AndAlso CheckTypeLkupKey = 782 _
					AndAlso lkpWitholdingType <> SU.LookUpValues.WithholdingTypes.NaN Then
						dvBanks.RowFilter = SU.Fields.CheckKey.ToString & "=" & _
						  drvChecks.Item(SU.Fields.CheckKey.ToString).ToString
						For Each drvBanks As DataRowView In dvBanks
							Dim sbBankWire As New System.Text.StringBuilder("DEPOSIT TO: ")
							sbBankWire.Append(EVDEREL.EVDERELStrings.PadRight(drvBanks.Row, "BankName", 31))
							' Any other withholding type adds nothing for the account column.
							Select Case lkpWitholdingType
								Case SU.LookUpValues.WithholdingTypes.HideAccount
									sbBankWire.Append(Space(21))
								Case SU.LookUpValues.WithholdingTypes.AccountNumber
									sbBankWire.Append(EVDEREL.EVDERELStrings.PadRight(drvBanks.Row, "AccountNumber", 21))
								Case SU.LookUpValues.WithholdingTypes.MaskedAccountNumber
									sbBankWire.Append(EVDEREL.EVDERELStrings.PadRight(drvBanks.Row, "MaskAccountNumber", 21))
							End Select
							sbBankWire.Append(EVDEREL.EVDERELStrings.PadLeft(EVDEREL.EVDERELNumbers.DecimalValue(drvBanks.Row, "DepositAmount").ToString("#,##0.00"), 10))
							intSectionLine += 1
							astrDetail(intSectionLine) = sbBankWire.ToString
							' Index 27 is the last slot in the array, so any further deposits are
							' dropped.
							If intSectionLine = 27 Then Exit For
						Next
					End If
					' The stub block is written twice, giving 56 lines.
					For intIndex As Integer = 1 To 2
						For intDetail As Integer = 0 To 27
							oStream.WriteLine(astrDetail(intDetail))
						Next
					Next
					' 3 blank Lines
					For intIndex As Integer = 1 To 3
						oStream.WriteLine()
					Next
					' The check date sits at column 54 after 3 blank lines.
					oStream.WriteLine("".PadRight(54) & EVDEREL.EVDERELDates.Format( _
					  drvChecks.Item(SU.Fields.CheckDate.ToString), "MM-dd-yyyy"))
					For intIndex As Integer = 1 To 5
						oStream.WriteLine()
					Next
					' The payee name is padded to 63 characters after a 6-space indent, so the
					' dollar amount starts at column 69.
					Dim sbAdviceAmount As New System.Text.StringBuilder("".PadRight(6))
					sbAdviceAmount.Append(drvChecks.Item(SU.Fields.NetName.ToString).ToString.PadRight(63))
					Dim decAmount As Decimal = EVDEREL.EVDERELNumbers.DecimalValue(drvChecks.Row, SU.Fields.CheckAmount.ToString)
					sbAdviceAmount.Append("$" & decAmount.ToString("#,##0.00"))
					oStream.WriteLine(sbAdviceAmount.ToString)
					For intIndex As Integer = 1 To 7
						oStream.WriteLine()
					Next
					' Client's Address
					Dim astrAddress() As String = EVDEREL.EVDERELStrings.StringValue(drvChecks.Row, SU.Fields.Address.ToString).Split(Chr(10))
					For intIndex As Integer = 0 To 4
						If intIndex <= astrAddress.GetUpperBound(0) Then
							oStream.WriteLine("".PadRight(7) & astrAddress(intIndex))
						Else
							oStream.WriteLine()
						End If
					Next
					' 56+3+1+5+1+7+5+2 gives 80 lines per check, so every check starts at the same
					' offset.
					For intIndex As Integer = 1 To 2
						oStream.WriteLine()
					Next
				Next
			End If
			oStream.Close()
		Catch oExcept As System.Exception
			oResults = SystemExceptionMessage(oExcept)
		Finally
			' Also closes the writer after an exception; closing it a second time after a normal
			' close has no effect.
			If oStream IsNot Nothing Then oStream.Close()
		End Try
		Return oResults
	End Function

End Class
