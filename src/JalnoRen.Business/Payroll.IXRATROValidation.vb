' Validates cell edits in three payroll grid levels, imports permitted code values from an Excel
' workbook into the state report reference table, and sets up deduction drop-down columns for
' state report grids. Option Compare Text makes every string comparison here case-insensitive,
' including the column-key Select Case tests and the code and reference-key comparisons. The three
' validators share one pattern: they pass any cell that is not editable, is hidden or is the
' row-number column; they apply column-specific checks; they report the result through
' ValidationChange and return a Boolean. An exception in a validator is logged and counts as a
' failed validation.
Option Compare Text

Imports Infragistics.Win.UltraWinGrid
Imports JalnoRen.SasControls
Imports NortaNix

Partial Public Class Payroll
    Inherits SasBusiness

    ''' <summary>
    ''' Validates the top-level cell. When an IEIS value is accepted, it fills the row's identity,
    ''' name, birth, ethnicity, race and gender cells from the database lookup. On failure it
    ''' returns False, after either flagging the cell as invalid data or writing "Duplicate" into
    ''' IEIN.
    ''' </summary>
    Private Function ValidateIXRATRO(ByVal suGrid1 As JalnoRen.SasControls.SuGrid, ByVal suGridCell As Infragistics.Win.UltraWinGrid.UltraGridCell) As Boolean
        Try
            ' Only editable cells are checked. Read-only cells, hidden columns and the row-number
            ' column pass straight through as valid.
            If suGridCell.Column.CellActivation = Activation.AllowEdit Then
                If suGrid1.ColumnHidden(suGridCell.Column.Key, suGridCell.Band.Index) Then Return True
                If suGridCell.Column.Key = SasControls.SuGrid.SpecialColumnKeys.rownumber.ToString Then Return True
            Else
                Return True
            End If
            Select Case suGridCell.Column.Key
                Case SU.Fields.IEIS.ToString
                    ' A duplicate IEIS is reported by overwriting the row's IEIN cell with
                    ' "Duplicate" rather than through ValidationChange.
                    If Not ValidateNonDuplicableField(suGrid1, suGridCell) Then
                        suGridCell.Row.Cells("IEIN").Value = "Duplicate"
                        Return False
                    End If
                    ' IntegerValue yields 0 for a blank or non-numeric entry, so zero is treated
                    ' as invalid data.
                    Dim IEIS As Integer = EVDEREL.EVDERELNumbers.IntegerValue(suGridCell.Row.Cells(SU.Fields.IEIS.ToString).Value)
                    If IEIS = 0 Then
                        suGrid1.ValidationChange(suGridCell, "Invalid Data", ValidationCodes.InvalidData)
                        Return False
                    End If
                    ' The grid's ValidationInformation is passed as the school year, so the lookup
                    ' is scoped to that year.
                    Dim saParameters As SqlClient.SqlParameter() = {New SqlClient.SqlParameter("@" & SU.Fields.IEIS.ToString, IEIS), New SqlClient.SqlParameter("@" & SU.Fields.SchoolYear.ToString, suGrid1.ValidationInformation)}
                    Dim lookupRow As DataRow = GetDataRow(SU.Procedures.LookUp.tprIEIS.ToString, saParameters)
                    ' Because of Option Compare Text, the comparison ignores case. The row is
                    ' refilled only when the looked-up reference key differs from the one already
                    ' shown, so re-entering the same IEIS leaves any manual edits to the copied
                    ' cells alone.
                    If suGridCell.Row.Cells(SU.Fields.IEINReferenceKey.ToString).Text <> EVDEREL.EVDERELStrings.StringValue(lookupRow, SU.Fields.IEINReferenceKey.ToString) Then
                        suGridCell.Row.Cells(SU.Fields.IEINReferenceKey.ToString).Value = lookupRow(SU.Fields.IEINReferenceKey.ToString)
                        suGridCell.Row.Cells("IEIN").Value = lookupRow("IEIN")
                        suGridCell.Row.Cells("LegalLastName").Value = lookupRow("LegalLastName")
                        suGridCell.Row.Cells("LegalFirstName").Value = lookupRow("LegalFirstName")
                        suGridCell.Row.Cells("LegalMiddleName").Value = lookupRow("LegalMiddleName")
                        suGridCell.Row.Cells("MaidenName").Value = lookupRow("MaidenName")
                        suGridCell.Row.Cells("DateOfBirth").Value = lookupRow("DateOfBirth")
                        ' ReportingYear is taken from the grid's ValidationInformation, the same
                        ' value used as SchoolYear in the lookup, not from the looked-up row.
                        suGridCell.Row.Cells(SU.Fields.ReportingYear.ToString).Value = suGrid1.ValidationInformation
                        suGridCell.Row.Cells(SU.Fields.EthnicityReferenceKey.ToString).Value = lookupRow(SU.Fields.EthnicityReferenceKey.ToString)
                        suGridCell.Row.Cells("RaceReferenceKey").Value = lookupRow("RaceReferenceKey")
                        suGridCell.Row.Cells(SU.Fields.LegalGender.ToString).Value = lookupRow(SU.Fields.LegalGender.ToString)
                        suGrid1.ValidationChange(suGridCell, "", ValidationCodes.ValueChanged)
                    End If
                Case SU.Fields.LegalGender.ToString
                    ' Gender must be chosen; a null cell fails validation.
                    If suGridCell.Value Is DBNull.Value Then
                        suGrid1.ValidationChange(suGridCell, "Invalid Data", ValidationCodes.InvalidData)
                        Return False
                    End If
            End Select

            suGrid1.ValidationChange(suGridCell, "", ValidationCodes.ValueChanged)
            Return True
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Validates the detail level. An accepted IEIN copies the last and first names from the
    ''' matching drop-down row. The required columns (FTE, gender, reason, hire date, PairOfHands,
    ''' salary schedule) must not be null.
    ''' </summary>
    Private Function ValidateIXRATRODetail(ByVal suGrid1 As JalnoRen.SasControls.SuGrid, ByVal suGridCell As Infragistics.Win.UltraWinGrid.UltraGridCell) As Boolean
        Try
            If suGridCell.Column.CellActivation = Activation.AllowEdit Then
                If suGrid1.ColumnHidden(suGridCell.Column.Key, suGridCell.Band.Index) Then Return True
                If suGridCell.Column.Key = SasControls.SuGrid.SpecialColumnKeys.rownumber.ToString Then Return True
            Else
                Return True
            End If
            Select Case suGridCell.Column.Key
                Case SU.Fields.IEIN.ToString
                    Dim IEIN As Integer = EVDEREL.EVDERELNumbers.IntegerValue(suGridCell.Row.Cells(SU.Fields.IEIN.ToString).Value)
                    ' A blank or non-numeric IEIN converts to 0 and is rejected before the
                    ' drop-down lookup.
                    If IEIN = 0 Then
                        suGrid1.ValidationChange(suGridCell, "Invalid Data", ValidationCodes.InvalidData)
                        Return False
                    End If
                    ' The cell's resolved value list is expected to be a suGridDropDown.
                    ' SelectedDataRow fetches the row for the entered IEIN, and the name cells are
                    ' filled from that row.
                    Dim detailRow As DataRow = CType(suGridCell.ValueListResolved, JalnoRen.SasControls.suGridDropDown).SelectedDataRow(IEIN)
                    suGridCell.Row.Cells("LegalLastName").Value = detailRow("LegalLastName")
                    suGridCell.Row.Cells("LegalFirstName").Value = detailRow("LegalFirstName")
                Case SU.Fields.FTE.ToString, SU.Fields.LegalGender.ToString, SU.Fields.IEISReason.ToString, SU.Fields.OriginalDateOfHire.ToString, SU.Fields.PairOfHands.ToString, SU.Fields.SalaryScheduleDOE.ToString
                    If suGridCell.Value Is DBNull.Value Then
                        suGrid1.ValidationChange(suGridCell, "Invalid Data", ValidationCodes.InvalidData)
                        Return False
                    End If
            End Select
            suGrid1.ValidationChange(suGridCell, "", ValidationCodes.ValueChanged)
            Return True
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Validates pay period entries. It checks that Percentage lies between 0 and 100 inclusive and
    ''' that IEISReason and FTE are present.
    ''' </summary>
    Private Function ValidateIXRATROPayPeriodEntries(ByVal suGrid1 As JalnoRen.SasControls.SuGrid, ByVal suGridCell As Infragistics.Win.UltraWinGrid.UltraGridCell) As Boolean
        Try
            ' Bands 0 and 1 are not validated here; only cells in band 2 or deeper reach the
            ' checks below.
            If suGridCell.Band.Index < 2 Then Return True
            If suGridCell.Column.CellActivation = Activation.AllowEdit Then
                If suGrid1.ColumnHidden(suGridCell.Column.Key, suGridCell.Band.Index) Then Return True
                If suGridCell.Column.Key = SasControls.SuGrid.SpecialColumnKeys.rownumber.ToString Then Return True
            Else
                Return True
            End If
            Select Case suGridCell.Column.Key
                Case SU.Fields.Percentage.ToString
                    Dim Value As Decimal = EVDEREL.EVDERELNumbers.DecimalValue(suGridCell.Value)
                    ' The limits are inclusive: 0 and 100 pass, while -1 and 100.5 are rejected,
                    ' as is a null cell.
                    If suGridCell.Value Is DBNull.Value Or Value < 0 Or Value > 100 Then
                        suGrid1.ValidationChange(suGridCell, "Invalid data.", ValidationCodes.InvalidData)
                        Return False
                    Else
                        ' A valid percentage commits the row at once with Row.Update.
                        suGridCell.Row.Update()
                    End If
                Case SU.Fields.IEISReason.ToString, SU.Fields.FTE.ToString
                    If suGridCell.Value Is DBNull.Value Then
                        suGrid1.ValidationChange(suGridCell, "Invalid data.", ValidationCodes.InvalidData)
                        Return False
                    End If
            End Select
            suGrid1.ValidationChange(suGridCell, "", ValidationCodes.ValueChanged)
            Return True
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
            Return False
        End Try
    End Function

    'Note:  The Conversion Only Permitted Values Update forms return NortaNix.UpdateResults.  Since this form has nothing to do with Logic Element Values Update but rather ONLY saves values in referenced tables it does not fit into the update forms processing.
    Public Function ImportNEPermittedValues(ByVal ExcelFilePath As String) As NortaNix.UpdateResults
        ' Always replaced below by an open failure, the save result or an exception message.
        Dim UpdateResults As NortaNix.UpdateResults = New NortaNix.UpdateResults(0, "")
        Dim excelSpread As JalnoRen.SasControls.SuSpread = Nothing
        Try
            excelSpread = New JalnoRen.SasControls.SuSpread
            Try
                excelSpread.OpenExcel(ExcelFilePath)
            Catch ex As Exception
                ' An open failure is returned as code 999 with a Failure result, and the
                ' spreadsheet is disposed before returning.
                UpdateResults = New NortaNix.UpdateResults(ex, 999, "Error Opening Spreadsheet", NortaNix.Results.Failure, "")
                excelSpread.Dispose()
                Return UpdateResults
            End Try

            ' Loads every reference code row for the NETemplate state report. The later save
            ' writes this one table back.
            Dim referenceSet As DataSet = GetDataSet(SU.Procedures.Search.tprStateReportReferences.ToString, "@StateReportCode", "NETemplate")
            Dim referenceView As New DataView(referenceSet.Tables(0))
            ' All existing codes are first marked inactive. Only codes found again in the workbook
            ' are reactivated below, so any code missing from the workbook is saved as inactive.
            For Each rowView As DataRowView In referenceView
                rowView(SU.Fields.Active.ToString) = False
            Next
            Dim IEISCodeKey As Integer = 0
            Dim CodeKey As Integer = 1
            For Each sheetView As FarPoint.Win.Spread.SheetView In excelSpread.Sheets
                With sheetView
                    ' Each sheet name is looked up as a reference table ID under the SISData_IEIS
                    ' list. A sheet whose name has no match gives a ReferenceKey of 0 and is
                    ' skipped whole.
                    Dim DataRow As DataRow = GetDataRow(SU.Procedures.LookUp.tprReferenceTables.ToString, New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@ID", sheetView.SheetName), New SqlClient.SqlParameter("@Description", SU.LookUpValues.LookUpListDescriptions.SISData_IEIS.ToString)})
                    Dim ReferenceKey As Integer = EVDEREL.EVDERELNumbers.IntegerValue(DataRow, SU.Fields.ReferenceKey.ToString)
                    If ReferenceKey > 0 Then
                        ' Rows run from 1 to the last row holding data, so row 0 of each sheet is
                        ' never imported.
                        For r As Integer = 1 To .GetLastNonEmptyRow(FarPoint.Win.Spread.NonEmptyItemFlag.Data)
                            If .Cells(r, 0).Text <> "" Then
                                ' Each cell splits at the first space into a code and a
                                ' description. For example, "A1 Full time" gives code "A1" and
                                ' description "Full time".
                                Dim Parts() As String = .Cells(r, IEISCodeKey).Text.Split(New [Char]() {" "c}, 2)
                                ' A cell with no space, such as "A1", splits into one part.
                                ' Reading of that sheet stops there, and later rows are not
                                ' imported.
                                If Parts.GetUpperBound(0) <> 1 Then Exit For
                                ' A leading space leaves an empty code, which also ends the sheet.
                                If Parts(0) = "" Then Exit For
                                ' DataView is a reference type, so dataViewCode is the same view
                                ' as referenceView. The filter set next is therefore what
                                ' referenceView.Count and Item(0) see.
                                Dim dataViewCode As DataView = referenceView
                                ' Matches on both the sheet's reference table and the code. Under
                                ' Option Compare Text, "a1" and "A1" match as the same code.
                                dataViewCode.RowFilter = SU.Fields.ReferenceTableKey.ToString & " = " & ReferenceKey.ToString & " And Code = '" & Parts(0) & "'"
                                ' A code not yet in the table is added as a new active row holding
                                ' this sheet's reference key.
                                If referenceView.Count = 0 Then
                                    Dim DataRowCodeDescription As DataRow = referenceSet.Tables(0).NewRow
                                    DataRowCodeDescription(SU.Fields.ReferenceTableKey.ToString) = ReferenceKey
                                    DataRowCodeDescription(SU.Fields.Code.ToString) = Parts(0)
                                    DataRowCodeDescription(SU.Fields.Description.ToString) = Parts(1)
                                    DataRowCodeDescription(SU.Fields.Active.ToString) = True
                                    referenceSet.Tables(0).Rows.Add(DataRowCodeDescription)
                                Else
                                    ' An existing code is reactivated and its description replaced
                                    ' by the workbook text. Only the first matching row is
                                    ' updated.
                                    With referenceView.Item(0).Row
                                        .BeginEdit()
                                        .Item(SU.Fields.Active.ToString) = True
                                        .Item(SU.Fields.Description.ToString) = Parts(1)
                                        .EndEdit()
                                    End With
                                End If
                            End If
                        Next
                    End If
                End With
            Next
            ' The workbook is released before the save, because only the in-memory DataSet is
            ' needed from here on.
            excelSpread.Dispose()
            ' Saves inserted rows, reactivated rows and the rows left inactive in a single call,
            ' and returns its result to the caller.
            UpdateResults = tprStateReportReferencesSave(referenceSet, 0)
        Catch ex As Exception
            ' The spreadsheet may still be open if the exception came after OpenExcel, so it is
            ' disposed here too.
            If excelSpread IsNot Nothing Then excelSpread.Dispose()
            UpdateResults = SystemExceptionMessage(ex)
        End Try
        Return UpdateResults
    End Function

    ''' <summary>
    ''' Turns one deduction grid column into a drop-down of state report deductions sorted by name
    ''' and gives it the caption passed in. It is called once for each column a form needs.
    ''' </summary>
    Private Sub GridStateReportsDeductionsColumn(ByRef suGrid1 As JalnoRen.SasControls.SuGrid, ByVal ColumnName As String, ByVal ColumnHeader As String)

        Dim dataView1 As New DataView
        ' The deductions are filtered by the tblReferenceTableKey list description.
        dataView1 = GetDataView(SU.Procedures.Search.tprStateReportDeductions.ToString, "@Description", SU.LookUpValues.LookUpListDescriptions.tblReferenceTableKey.ToString)
        dataView1.Sort = SU.Fields.StateReportDeduction.ToString

        ' The view's ReferenceKey and StateReportDeduction fields, along with DeductionShare, are
        ' passed to the grid's drop-down setup for the column named ColumnName.
        suGrid1.DropDownList(0, ColumnName, SU.Fields.ReferenceKey.ToString, SU.Fields.StateReportDeduction.ToString, "", SU.Fields.StateReportDeduction.ToString, "DeductionShare", SasControls.EditTypes.None, 0, False, dataView1, False, "")
        suGrid1.ColumnHeader(ColumnName, ColumnHeader)

    End Sub

    ''' <summary>
    ''' Hides the key columns, sorts the rows and, depending on the hosting form, turns a set of
    ''' generic fields into captioned deduction drop-downs.
    ''' </summary>
    Private Sub GridStateReportsDeductions(ByRef suGrid1 As JalnoRen.SasControls.SuGrid)
        Try
            ' DontInitialize is set for the length of the setup and cleared in Finally, so an
            ' exception cannot leave it set.
            suGrid1.DontInitialize = True

            With suGrid1
                .ColumnHide(SU.Fields.StateReportKey.ToString, True)
                .ColumnHide(SU.Fields.DeductionKey.ToString, True)
            End With

            ' Rows with the highest InstallaPlan value come first. Rows with equal InstallaPlan
            ' values are ordered by DeductionCode, ascending.
            suGrid1.DataView.Sort = SU.Fields.InstallaPlan.ToString & " Desc," & SU.Fields.DeductionCode.ToString
            ' The same generic fields (GroupField1, BudgetDollar1, HQMISCode1, DeductionShare,
            ' NonGeneral, Unallocated) carry different meanings per form, so only the captions
            ' change. Forms not listed here keep the hidden keys and sort but get no drop-downs.
            Select Case suGrid1.SasForm.Name
                Case SU.Forms.StateReportsWAGroup.ToString
                    GridStateReportsDeductionsColumn(suGrid1, SU.Fields.GroupField1.ToString, "Retirement - Employee")
                    GridStateReportsDeductionsColumn(suGrid1, SU.Fields.BudgetDollar1.ToString, "Retirement - Employer")
                Case SU.Forms.StateReportsSC.ToString
                    GridStateReportsDeductionsColumn(suGrid1, SU.Fields.GroupField1.ToString, "Member TRS Contributions")
                    GridStateReportsDeductionsColumn(suGrid1, SU.Fields.BudgetDollar1.ToString, "Federal Funds")
                Case SU.Forms.StateReportsTXGroup.ToString
                    GridStateReportsDeductionsColumn(suGrid1, SU.Fields.GroupField1.ToString, "Retirement Codes")
                    GridStateReportsDeductionsColumn(suGrid1, SU.Fields.BudgetDollar1.ToString, "Voluntary Contributions")
                Case SU.Forms.StateReportsNC.ToString
                    GridStateReportsDeductionsColumn(suGrid1, SU.Fields.GroupField1.ToString, "Period Contribution")
                Case SU.Forms.StateReportsWYDeductions.ToString
                    GridStateReportsDeductionsColumn(suGrid1, SU.Fields.GroupField1.ToString, "Retirement - Regular")
                    GridStateReportsDeductionsColumn(suGrid1, SU.Fields.BudgetDollar1.ToString, "Retirement - Buyback Double")
                    GridStateReportsDeductionsColumn(suGrid1, SU.Fields.HQMISCode1.ToString, "Retirement - Buyback Triple")
                Case SU.Forms.StateReportsDE.ToString
                    GridStateReportsDeductionsColumn(suGrid1, SU.Fields.GroupField1.ToString, "PSRS - Withheld")
                    GridStateReportsDeductionsColumn(suGrid1, SU.Fields.BudgetDollar1.ToString, "PEERS - Withheld")
                    GridStateReportsDeductionsColumn(suGrid1, SU.Fields.HQMISCode1.ToString, "Career Ladder - Withheld")
                    GridStateReportsDeductionsColumn(suGrid1, SU.Fields.DeductionShare.ToString, "Board Paid Health")
                Case SU.Forms.EmployeeSalarySchedulePaymentMethod.ToString
                    GridStateReportsDeductionsColumn(suGrid1, SU.Fields.GroupField1.ToString, "PSRS")
                    GridStateReportsDeductionsColumn(suGrid1, SU.Fields.BudgetDollar1.ToString, "PEERS")
                    GridStateReportsDeductionsColumn(suGrid1, SU.Fields.HQMISCode1.ToString, "Career Ladder")
                    GridStateReportsDeductionsColumn(suGrid1, SU.Fields.DeductionShare.ToString, "Board Paid Health")
                Case SU.Forms.StateReportsIACodes.ToString
                    GridStateReportsDeductionsColumn(suGrid1, SU.Fields.GroupField1.ToString, "Employee (After Tax)")
                    GridStateReportsDeductionsColumn(suGrid1, SU.Fields.BudgetDollar1.ToString, "Employee (Pre Tax)")
                    GridStateReportsDeductionsColumn(suGrid1, SU.Fields.HQMISCode1.ToString, "Employee (Employer Pickup)")
                    GridStateReportsDeductionsColumn(suGrid1, SU.Fields.DeductionShare.ToString, "Employer")
                    GridStateReportsDeductionsColumn(suGrid1, SU.Fields.NonGeneral.ToString, "Employer RHIC")
                    GridStateReportsDeductionsColumn(suGrid1, SU.Fields.Unallocated.ToString, "Employee RHIC")
                Case SU.Forms.StateReportsKS.ToString
                    GridStateReportsDeductionsColumn(suGrid1, SU.Fields.GroupField1.ToString, "+Taxed")
                    GridStateReportsDeductionsColumn(suGrid1, SU.Fields.BudgetDollar1.ToString, "+Tax Deferred")
                    GridStateReportsDeductionsColumn(suGrid1, SU.Fields.HQMISCode1.ToString, "+Employer")
                    GridStateReportsDeductionsColumn(suGrid1, SU.Fields.DeductionShare.ToString, "-Taxed")
                    GridStateReportsDeductionsColumn(suGrid1, SU.Fields.NonGeneral.ToString, "-Tax Deferred")
                    GridStateReportsDeductionsColumn(suGrid1, SU.Fields.Unallocated.ToString, "-Employer")
                Case SU.Forms.CodeDescriptions.ToString
                    GridStateReportsDeductionsColumn(suGrid1, SU.Fields.GroupField1.ToString, "Employee Contribution")
                    GridStateReportsDeductionsColumn(suGrid1, SU.Fields.BudgetDollar1.ToString, "Installment Amount")
                    GridStateReportsDeductionsColumn(suGrid1, SU.Fields.HQMISCode1.ToString, "Employer Make-up")
                    GridStateReportsDeductionsColumn(suGrid1, SU.Fields.DeductionShare.ToString, "Employee Make-up")
                    GridStateReportsDeductionsColumn(suGrid1, SU.Fields.NonGeneral.ToString, "Late Interest")
                Case SU.Forms.StateReportsMOCredits.ToString
                    GridStateReportsDeductionsColumn(suGrid1, SU.Fields.GroupField1.ToString, "Retirement - Employee")
                    GridStateReportsDeductionsColumn(suGrid1, SU.Fields.BudgetDollar1.ToString, "Retirement - Employer")
                    GridStateReportsDeductionsColumn(suGrid1, SU.Fields.HQMISCode1.ToString, "Spouse Option")
                    GridStateReportsDeductionsColumn(suGrid1, SU.Fields.DeductionShare.ToString, "Prior Service")
                    GridStateReportsDeductionsColumn(suGrid1, SU.Fields.NonGeneral.ToString, "Pro Family")
                    GridStateReportsDeductionsColumn(suGrid1, SU.Fields.Unallocated.ToString, "Pro Disability")
                Case SU.Forms.StateReportsMT.ToString
                    GridStateReportsDeductionsColumn(suGrid1, SU.Fields.GroupField1.ToString, "Taxed")
                    GridStateReportsDeductionsColumn(suGrid1, SU.Fields.BudgetDollar1.ToString, "Untaxed")
                    GridStateReportsDeductionsColumn(suGrid1, SU.Fields.HQMISCode1.ToString, "Employer")
                    GridStateReportsDeductionsColumn(suGrid1, SU.Fields.DeductionShare.ToString, "Rehired Retiree")
            End Select
        Catch ex As Exception
            ' Errors are logged and not rethrown, so the grid is left as far as setup got.
            LogSystemException(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        Finally
            suGrid1.DontInitialize = False
        End Try
    End Sub
End Class
