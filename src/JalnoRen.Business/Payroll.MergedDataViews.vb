' Extends the Payroll business class with grid hooks that the shared base calls. These hooks merge
' assignment rows from a grid's extra data set into its lookup table, add pay code sort options,
' and choose the search filters, sorts, stored procedures and SQL parameters for particular
' tables, columns and forms. Each override handles only the keys it lists and passes any other key
' to the base implementation, so adding a case changes behaviour for that key alone. Errors are
' logged rather than raised: the merge methods then return a fallback view and the search methods
' defer to the base. Option Compare Text makes the string comparisons here case-insensitive,
' including the Select Case matches on column keys and form names and the Case range for account
' keys.
Option Compare Text

Imports JalnoRen.SasControls
Imports NortaNix
Imports Infragistics.Win.UltraWinGrid
Imports System.Text.RegularExpressions
Imports System.Reflection
Imports JalnoRen.SasControls.BatchResults
Imports System.Data.SqlClient

Partial Public Class Payroll
    Inherits SasBusiness

    ''' <summary>
    ''' Pay code type lookup keys (SU.LookUpValues.PayCodeTypes) that the pay code forms compare with.
    ''' </summary>
    Public Enum PayCodeType
        ''' <summary>
        ''' The member takes its value from the lookup value instead of its own number, so the enum
        ''' and the lookup key stay equal.
        ''' </summary>
        Contract = SU.LookUpValues.PayCodeTypes.Contract
    End Enum

    ''' <summary>
    ''' Merges a grid's extra data into the grid's own table for the cases below.
    ''' ExtraDataSet.Tables(0) supplies the assignment rows, and a second DataView over the grid's
    ''' table is sorted on the key so that Find can locate each one. Rows that Find does not locate
    ''' are appended to the shared table, so they appear in the grid's own view. Handled cases
    ''' return the grid's DataView. The two empty cases and any caught exception reach the final
    ''' Return Nothing, and unlisted tables return the base result.
    ''' </summary>
    Protected Overrides Function MergedDataView(ByVal GridControl As SuGrid) As DataView
        Try
            With GridControl
                Select Case .DataTableName
                    ' An empty Case ends the Select here, so this table gets Nothing back instead
                    ' of the base merge.
                    Case SU.Tables.TaxationResidenceCountyCodePickList
                    Case SU.Tables.EmployeeUnions
                        'Added date: 04/26/2013
                        'For: ITS-421
                        Dim EmployeeUnionAssignment As New DataView
                        ' Each row in the first extra table is an assignment that carries a
                        ' JurisdictionKey and a JurisdictionCode, and these are matched against
                        ' the unions below.
                        EmployeeUnionAssignment.Table = .ExtraDataSet.Tables(0)

                        ' A separate view over the same table lets this code set the sort that
                        ' Find needs without resorting the grid's own view.
                        Dim Unions As New DataView(GridControl.DataView.Table)
                        ' DataView.Find searches only on the sort columns, so this sort must be in
                        ' place before the loop.
                        Unions.Sort = SU.Fields.UnionsLookupKey.ToString

                        With Unions.Table.Columns
                            ' Columns are added only when they are absent, so running the merge
                            ' again on the same table does not throw on a duplicate column name.
                            If .IndexOf(SU.Fields.EmployeeUnionsAssigned.ToString) < 0 Then
                                .Add(New DataColumn(SU.Fields.EmployeeUnionsAssigned.ToString, GetType(Boolean)))
                            End If
                            If .IndexOf(SU.Fields.EmployeeUnionsCode.ToString) < 0 Then
                                .Add(New DataColumn(SU.Fields.EmployeeUnionsCode.ToString, GetType(String)))
                            End If
                        End With

                        For Each EmployeeUnionRowView As DataRowView In EmployeeUnionAssignment
                            Dim IndexOfUnionTable As Integer = Unions.Find(EmployeeUnionRowView(SU.Fields.JurisdictionKey.ToString))
                            ' An assignment with no matching union is appended as a new unchecked
                            ' row with the assignment's key and code, and it stays in the Added
                            ' state.
                            If IndexOfUnionTable < 0 Then
                                Dim UnionRow As DataRow = Unions.Table.NewRow
                                UnionRow(SU.Fields.EmployeeUnionsAssigned.ToString) = False
                                UnionRow(SU.Fields.UnionsLookupKey.ToString) = EmployeeUnionRowView(SU.Fields.JurisdictionKey.ToString)
                                UnionRow(SU.Fields.EmployeeUnionsCode.ToString) = EmployeeUnionRowView(SU.Fields.JurisdictionCode.ToString)
                                Unions.Table.Rows.Add(UnionRow)
                            Else
                                ' A matching union is checked and given the assignment's code.
                                ' AcceptChanges then returns the row to Unchanged, so these merged
                                ' values do not leave it marked Modified.
                                With Unions(IndexOfUnionTable).Row
                                    .Item(SU.Fields.EmployeeUnionsAssigned.ToString) = True
                                    .Item(SU.Fields.EmployeeUnionsCode.ToString) = EmployeeUnionRowView(SU.Fields.JurisdictionCode.ToString)
                                    .AcceptChanges()
                                End With
                            End If
                        Next

                        GridControl.ColumnStyle(SU.Fields.EmployeeUnionsAssigned.ToString, ColumnStyle.CheckBox)
                        ' The width scales with the grid font: at 8.25 points, 6 × 8.25 = 49.5,
                        ' which CInt rounds to the even value 50.
                        GridControl.DisplayLayout.Bands(0).Columns(SU.Fields.EmployeeUnionsAssigned.ToString).Width = CInt(6 * GridControl.Font.Size)
                        ' This line sits inside With GridControl, so it returns the grid's own
                        ' view, which now includes any appended rows.
                        Return .DataView
                    Case SU.Tables.TaxationSocialSecurityStateTransferExclusion
                        'Added date: 06/26/2013
                        'For: ITS-588
                        Dim StateTransferExclusionAssignment As New DataView(GridControl.ExtraDataSet.Tables(0))
                        Dim State As New DataView(GridControl.DataView.Table)
                        State.Sort = SU.Fields.TaxStateKey.ToString

                        ' Only states missing from the grid's table are added. States already
                        ' present are left untouched and, unlike in the union merge, get no
                        ' assigned flag.
                        For Each StateTransferExclusionRowView As DataRowView In StateTransferExclusionAssignment
                            Dim IndexOfStateTable As Integer = State.Find(StateTransferExclusionRowView(SU.Fields.JurisdictionKey.ToString))
                            If IndexOfStateTable < 0 Then
                                Dim StateRow As DataRow = State.Table.NewRow
                                StateRow(SU.Fields.TaxStateKey.ToString) = StateTransferExclusionRowView(SU.Fields.JurisdictionKey.ToString)
                                StateRow(SU.Fields.TaxStateCode.ToString) = StateTransferExclusionRowView(SU.Fields.JurisdictionCode.ToString)
                                State.Table.Rows.Add(StateRow)
                            End If
                        Next

                        ' The grid's view is resorted by state code once all rows are in, so
                        ' appended states sit in code order rather than at the end.
                        GridControl.DataView.Sort = SU.Fields.TaxStateCode.ToString
                        ' Disposing the helper views does not remove the rows they added, because
                        ' those rows live in the grid's table.
                        StateTransferExclusionAssignment.Dispose()
                        State.Dispose()
                        Return GridControl.DataView
                    Case SU.Tables.TaxationResidenceCityCodePickList
                        'Added date: 06/26/2013
                        'For: ITS-588
                        Dim CityAssignment As New DataView(GridControl.ExtraDataSet.Tables(0))
                        Dim City As New DataView(GridControl.DataView.Table)
                        City.Sort = SU.Fields.TaxCityKey.ToString

                        For Each CityRowView As DataRowView In CityAssignment
                            Dim IndexOfCityTable As Integer = City.Find(CityRowView(SU.Fields.JurisdictionKey.ToString))
                            If IndexOfCityTable < 0 Then
                                Dim CityRow As DataRow = City.Table.NewRow
                                CityRow(SU.Fields.TaxCityKey.ToString) = CityRowView(SU.Fields.JurisdictionKey.ToString)
                                CityRow(SU.Fields.TaxCityCode.ToString) = CityRowView(SU.Fields.JurisdictionCode.ToString)
                                ' Cities also copy the county map code, and the grid is then
                                ' sorted on that code, so cities appear grouped by county.
                                CityRow(SU.Fields.JurisdictionCountyMapCode.ToString) = CityRowView(SU.Fields.JurisdictionCountyMapCode.ToString)
                                City.Table.Rows.Add(CityRow)
                            End If
                        Next

                        GridControl.DataView.Sort = SU.Fields.JurisdictionCountyMapCode.ToString
                        CityAssignment.Dispose()
                        City.Dispose()
                        Return GridControl.DataView
                    Case SU.Tables.PayCodeTaxes
                        'Added date: 06/28/2013
                        'For: ITS
                        Dim PayCodeTaxesView As New DataView(GridControl.DataView.Table)
                        ' The grid is hidden while the cross references are built and the columns
                        ' are sized. The Finally block shows it again even if a step throws.
                        GridControl.Visible = False
                        Try

                        If GridControl.SasForm.Name = SU.Forms.frmPayCodes.ToString Then
                            ' For the pay codes form, TaxesXReferences receives this view, the
                            ' extra data set, False, a label, and the names of the pay codes
                            ' lookup table and its key field.
                            TaxesXReferences(PayCodeTaxesView, GridControl.ExtraDataSet, False, "Pay Codes", SU.Tables.LookupsPayCodes.ToString, SU.Fields.PayCodesKey.ToString)

                            GridControl.ColumnSortIndicator("ID", SortIndicator.Ascending)
                            GridControl.ColumnAutoResize("ID", Infragistics.Win.UltraWinGrid.PerformAutoSizeType.VisibleRows, 0)
                            GridControl.ColumnAutoResize("Description", Infragistics.Win.UltraWinGrid.PerformAutoSizeType.VisibleRows, 0)
                            GridControl.ColumnAutoResize("Type", Infragistics.Win.UltraWinGrid.PerformAutoSizeType.VisibleRows, 0)

                            ' The filter on the Applicable column leaves visible only the tax rows
                            ' whose Applicable value is True.
                            GridControl.ColumnFilterAdd(SU.Fields.PayCodeTaxesApplicable.ToString, 0, FilterComparisionOperator.Equals, True, True)
                        ElseIf GridControl.SasForm.Name = SU.Forms.frmPayrollTaxSuppressionPCodes.ToString Then
                        End If

                        Finally
                            GridControl.Visible = True
                        End Try
                        ' For forms other than the pay codes form, nothing is changed and the
                        ' grid's view is returned as it is.
                        Return GridControl.DataView
                    Case SU.Tables.UnionsMemberships, SU.Tables.UnionsMembershipsPickList
                        'Added date: 04/22/2014
                        'For: ITS-1196
                        Dim UnionsMembershipsAssignment As New DataView(GridControl.ExtraDataSet.Tables(0))
                        Dim Memberships As New DataView(GridControl.DataView.Table)
                        Memberships.Sort = SU.Fields.UnionsMembershipsKey.ToString

                        For Each MembershipsRowView As DataRowView In UnionsMembershipsAssignment
                            ' Here both tables use the same membership key field, unlike the union
                            ' and jurisdiction merges, which match JurisdictionKey against a
                            ' different key.
                            Dim IndexOfMembershipsTable As Integer = Memberships.Find(MembershipsRowView(SU.Fields.UnionsMembershipsKey.ToString))
                            If IndexOfMembershipsTable < 0 Then
                                Dim MembershipsRow As DataRow = Memberships.Table.NewRow
                                ' Appended memberships get 0 in the assigned column, and their
                                ' key, name and ID are copied so the grid can show and sort them.
                                MembershipsRow(SU.Fields.EmployeeUnionsAssigned.ToString) = 0
                                MembershipsRow(SU.Fields.UnionsMembershipsKey.ToString) = MembershipsRowView(SU.Fields.UnionsMembershipsKey.ToString)
                                MembershipsRow(SU.Fields.UnionsMembershipsName.ToString) = MembershipsRowView(SU.Fields.UnionsMembershipsName.ToString)
                                MembershipsRow(SU.Fields.UnionsMembershipsID.ToString) = MembershipsRowView(SU.Fields.UnionsMembershipsID.ToString)
                                Memberships.Table.Rows.Add(MembershipsRow)
                            End If
                        Next

                        ' Sorting by name places the appended memberships among the existing ones
                        ' instead of at the end.
                        GridControl.DataView.Sort = SU.Fields.UnionsMembershipsName.ToString
                        UnionsMembershipsAssignment.Dispose()
                        Memberships.Dispose()
                        Return GridControl.DataView
                    Case SU.Tables.PayCodePickList
                        ' This is the same append-only merge as above, keyed on the pay code key
                        ' and shown in pay code ID order.
                        Dim PayCodeAssignment As New DataView(GridControl.ExtraDataSet.Tables(0))
                        Dim PayCode As New DataView(GridControl.DataView.Table)
                        PayCode.Sort = SU.Fields.PayCodesKey.ToString

                        For Each PayCodeRowView As DataRowView In PayCodeAssignment
                            Dim IndexOfPayCodeTable As Integer = PayCode.Find(PayCodeRowView(SU.Fields.PayCodesKey.ToString))
                            If IndexOfPayCodeTable < 0 Then
                                Dim PayCodeRow As DataRow = PayCode.Table.NewRow
                                PayCodeRow(SU.Fields.EmployeeUnionsAssigned.ToString) = 0
                                PayCodeRow(SU.Fields.PayCodesKey.ToString) = PayCodeRowView(SU.Fields.PayCodesKey.ToString)
                                PayCodeRow(SU.Fields.PayCodesID.ToString) = PayCodeRowView(SU.Fields.PayCodesID.ToString)
                                PayCodeRow(SU.Fields.PayCodesDescription.ToString) = PayCodeRowView(SU.Fields.PayCodesDescription.ToString)
                                PayCode.Table.Rows.Add(PayCodeRow)
                            End If
                        Next

                        GridControl.DataView.Sort = SU.Fields.PayCodesID.ToString
                        PayCodeAssignment.Dispose()
                        PayCode.Dispose()
                        Return GridControl.DataView
                    Case SU.Tables.ChecksCheckMessagePickList
                    Case Else
                        ' Tables not listed here use the base merge.
                        Return MyBase.MergedDataView(GridControl)
                End Select
            End With
        Catch e As Exception
            ' After logging, control reaches Return Nothing, so a failure anywhere in the merge
            ' gives the caller Nothing.
            LogSystemException(e, MethodBase.GetCurrentMethod.Name, "")
        End Try

        Return Nothing
    End Function

    ''' <summary>
    ''' Adds rows from MergeDataSet to MainDataView for pay code search sort options. With no merge
    ''' tables the main view is returned untouched, and other tables go to the base.
    ''' </summary>
    Public Overrides Function MergedDataView(ByVal TableName As SU.Tables, Optional ByRef MainDataView As System.Data.DataView = Nothing, Optional ByVal MergeDataSet As System.Data.DataSet = Nothing, Optional ByVal BatchKey As Long = 0, Optional ByVal Amount As Decimal = 0) As System.Data.DataView
        Try
            If MergeDataSet Is Nothing OrElse MergeDataSet.Tables Is Nothing OrElse MergeDataSet.Tables.Count = 0 Then
                Return MainDataView
            End If

            Select Case TableName
                Case SU.Tables.PayCodeSearchSortOptions
                    For Each Row As DataRow In MergeDataSet.Tables(0).Rows
                        Dim Heading As String = Row(SU.Fields.PayCodeSearchSortOptionsDescription.ToString).ToString
                        Dim SortRow As DataRow = MainDataView.Table.NewRow
                        ' The expression strips every character that is not an ASCII letter or
                        ' digit from the description. For example, "Pay Group #2" becomes
                        ' vprEmployeeSorts.PayGroup2ID, with the label "Pay Group #2 ID".
                        SortRow.Item(SU.Fields.Expression.ToString) = "vprEmployeeSorts." + Regex.Replace(Heading, "[^A-Za-z0-9]", "") + "ID"
                        SortRow.Item(SU.Fields.Label.ToString) = Heading + " ID"
                        SortRow.Item(SU.Fields.Type.ToString) = "Text"
                        ' Each generated option is a text column of width 10 under a fixed stub
                        ' heading.
                        SortRow.Item(SU.Fields.Width.ToString) = 10
                        SortRow.Item(SU.Fields.StubHeading.ToString) = "Stub Heading"
                        ' Rows go into the main view's table, so they appear in that view and in
                        ' any other view built over the same table.
                        MainDataView.Table.Rows.Add(SortRow)
                    Next

                    Return MainDataView
                Case Else
                    Return MyBase.MergedDataView(TableName, MainDataView, MergeDataSet, BatchKey, Amount)
            End Select
        Catch e As Exception
            LogSystemException(e, MethodBase.GetCurrentMethod.Name, "")
        End Try

        ' On failure the main view is returned with any sort rows added before the error. A
        ' Nothing MainDataView that comes with merge data fails at NewRow and also ends here.
        Return MainDataView
    End Function

    ''' <summary>
    ''' Returns the filters that a search on ColumnKey applies. The key is first resolved by
    ''' SearchColumnFiltersColumn, and any filters the grid has saved for that key take priority
    ''' over the fixed ones below.
    ''' </summary>
    Friend Overrides Function SearchColumnFilters(ByRef suGrid1 As SasControls.SuGrid, ByRef suGridCell As Infragistics.Win.UltraWinGrid.UltraGridCell, ByVal ColumnKey As String) As NortaNix.ColumnFilter()
        Try
            ColumnKey = Me.SearchColumnFiltersColumn(suGridCell, ColumnKey)

            If suGrid1.SearchSettingsSaved(ColumnKey) Then
                Return suGrid1.SearchColumnFilters(ColumnKey)
            End If

            With suGrid1
                Select Case ColumnKey
                    Case SU.Fields.PayCodesKey.ToString, SU.Fields.PayCodeTaxesTaxType.ToString, SU.Fields.PayCodeTaxesTaxTypeExpendOff.ToString
                        ' Pay code and tax type searches hide rows whose CreateSuppression value
                        ' is 0.
                        Return New NortaNix.ColumnFilter() {New NortaNix.ColumnFilter(SU.Fields.PayCodeTaxesCreateSuppression.ToString, Infragistics.Win.UltraWinGrid.FilterComparisionOperator.NotEquals, 0)}
                    Case SU.Fields.PayrollPayCodes.ToString, SU.Fields.PayrollDeductions.ToString, SU.Fields.PayrollCodes.ToString, SU.Fields.PayrollPayCodeTaxes.ToString, SU.Fields.PayrollTaxSuppressionsPayCodeTaxes.ToString
                        ' Payroll pay code, deduction, code and tax columns show only rows whose
                        ' Applicable value is True.
                        Return New NortaNix.ColumnFilter() {New NortaNix.ColumnFilter(SU.Fields.PayCodeTaxesApplicable.ToString, Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, True)}
                End Select
            End With
        Catch e As Exception
            LogSystemException(e, MethodBase.GetCurrentMethod.Name)
        End Try

        ' ColumnKey is ByVal and was reassigned above, so for unlisted columns the base receives
        ' the resolved key rather than the original.
        Return MyBase.SearchColumnFilters(suGrid1, suGridCell, ColumnKey)
    End Function

    ''' <summary>
    ''' Gives pay code searches on the employees, batches and position assignments forms a two-level
    ''' order: payroll sort descending, then pay code ID ascending. Every other column or form uses
    ''' the base sort. A Nothing cell throws at .Column, and that exception is logged before the
    ''' base is called.
    ''' </summary>
    Friend Overrides Function SearchColumnSorts(ByRef suGrid1 As SasControls.SuGrid, ByRef suGridCell As Infragistics.Win.UltraWinGrid.UltraGridCell) As NortaNix.ColumnSort()
        Try
            With suGridCell.Column
                Select Case .Key
                    Case SU.Fields.PayCodesKey.ToString
                        Select Case suGrid1.SasForm.Name
                            Case SU.Forms.frmEmployees.ToString, SU.Forms.frmBatches.ToString, SU.Forms.frmPositionAssignments.ToString
                                Return New NortaNix.ColumnSort() {New NortaNix.ColumnSort(SU.Fields.EmployeesPayrollSort.ToString, SortIndicator.Descending), New NortaNix.ColumnSort(SU.Fields.PayCodesID.ToString, SortIndicator.Ascending)}
                        End Select
                End Select
            End With
        Catch e As Exception
            LogSystemException(e, MethodBase.GetCurrentMethod.Name, "")
        End Try

        Return MyBase.SearchColumnSorts(suGrid1, suGridCell)
    End Function

    ''' <summary>
    ''' Chooses the search stored procedure for ColumnKey and fills Parameters, AddButton and
    ''' EditButton through ByRef. Cases that return set these values first. Cases that fall out of
    ''' the Select, and caught errors, go to the base with whatever has been set so far.
    ''' </summary>
    Friend Overrides Function SearchProcedure(ByRef suGrid1 As SasControls.SuGrid, ByRef suGridCell As Infragistics.Win.UltraWinGrid.UltraGridCell, ByVal ColumnKey As String, ByVal ParentColKey As String, ByRef Parameters() As SqlClient.SqlParameter, ByRef AddButton As Boolean, ByRef EditButton As Boolean, ByVal FullSearch As Boolean) As String
        Try
            If ColumnKey = SU.Fields.BenefitsBasisBenefit.ToString And Not suGridCell Is Nothing Then
                ' For a benefit basis cell, the real key comes from the same row: its
                ' TextFieldName text, or its Expression text when that is empty or equals None,
                ' compared without regard to case.
                ColumnKey = suGridCell.Row.Cells(dsImport.Fields.TextFieldName.ToString).Text

                If ColumnKey = "" Or ColumnKey = SU.Fields.None.ToString Then
                    ColumnKey = suGridCell.Row.Cells(SU.Fields.Expression.ToString).Text
                End If

                ' Add and edit are turned off for this redirected search, and they stay off even
                ' if the resolved key ends up in the base.
                AddButton = False
                EditButton = False
            End If

            Select Case ColumnKey
                Case SU.Fields.BenefitPayBasis.ToString
                    ' Only the batches form, and the pay benefit batch form with a batch parent
                    ' column, are handled here. Any other parent form leaves the Select and
                    ' reaches the base.
                    Select Case suGrid1.ParentForm.Name
                        Case SU.Forms.frmBatches.ToString
                            ReDim Parameters(0)
                            Parameters(0) = New SqlClient.SqlParameter("@BatchKey", suGrid1.SasForm.BatchKey)
                            AddButton = False
                            EditButton = False
                            Return SU.Procedures.Search.spsPayrollTransitBenefit.ToString
                        Case SU.Forms.frmPayBenefitBatch.ToString
                            If ParentColKey = SU.Fields.BatchesKey.ToString Then
                                ReDim Parameters(0)
                                ' The parameter name is built from the field name, and its value
                                ' is whatever the grid holds in ValidationInformation.
                                Parameters(0) = New SqlClient.SqlParameter("@" + SU.Fields.YearsFiscalYearEnd.ToString, suGrid1.ValidationInformation)
                                AddButton = False
                                EditButton = False
                                Return SU.Procedures.Search.spsBatchesPayBenefitBasis.ToString
                            End If
                    End Select
                ' Under Option Compare Text, the range matches any key that sorts between the
                ' default account key name and that name plus "5", ignoring case. Suffixes 1 to 5
                ' therefore match, and so does 10, because "1" sorts before "5" as text.
                Case SU.Fields.EmployeeAppropriationsAccountKey.ToString, SU.Fields.EmployeeDefaultAccountKey.ToString To (SU.Fields.EmployeeDefaultAccountKey.ToString + "5")
                    'Modified date: 01/16/2015
                    'For: ITS-1761
                    ReDim Parameters(0)
                    ' Both account procedures receive the same exclusion, passed as the string
                    ' "1". FullSearch only switches to the all-accounts procedure.
                    Parameters(0) = New SqlClient.SqlParameter("@ExcludeAccountTypeID", "1")
                    If FullSearch Then
                        'Added date: 06/18/2015
                        'For: ITS-2424
                        Return SU.Procedures.Search.spsAccountsAll.ToString
                    End If
                    Return SU.Procedures.Search.spsAccounts.ToString
                    'end modification
                Case SU.Fields.BatchesPurchaseOrderKey.ToString, SU.Fields.JuryDatesCaseKey.ToString
                    ' An Integer in ValidationInformation narrows the search to that key; anything
                    ' else, including Nothing, searches all.
                    If Not suGrid1.ValidationInformation Is Nothing AndAlso TypeOf suGrid1.ValidationInformation Is Integer Then
                        ReDim Parameters(0)
                        Parameters(0) = New SqlClient.SqlParameter("@Key", suGrid1.ValidationInformation)
                    Else
                        ReDim Parameters(0)
                        Parameters(0) = New SqlClient.SqlParameter("@SearchAll", 1)
                    End If
                    'Added date: 09/14/2012
                    'For: ITS-111
                    Return SU.Procedures.Search.spsUnionsPurchaseOrders.ToString

                Case SU.Fields.EmployeeAppropriationsExpenditure.ToString
                    ReDim Parameters(1)
                    Parameters(0) = New SqlClient.SqlParameter("@StructureTypeDescription", "Expenditure")
                    Parameters(1) = New SqlClient.SqlParameter("@ProcessingMonth", suGrid1.SasForm.BatchDataRow.Item(SU.Fields.BatchesProcessingMonth.ToString))
                    ' When the batch has no processing month, the DBNull value is replaced by
                    ' today's date before the search runs.
                    If suGrid1.SasForm.BatchDataRow.Item(SU.Fields.BatchesProcessingMonth.ToString) Is System.DBNull.Value Then
                        Parameters(1).Value = Date.Today()
                    End If

                    If FullSearch Then
                        'Added date: 06/18/2015
                        'For: ITS-2424
                        Return SU.Procedures.Search.spsAccountsAll.ToString
                    End If
                    Return SU.Procedures.Search.spsAccounts.ToString

                Case SU.Fields.PayCodesKey.ToString
                    ' Parameters are built only outside the time schedule grid and its payroll
                    ' verify result table. In those two tables the caller's Parameters are left as
                    ' passed, yet the same procedure is returned.
                    If suGrid1.DataView Is Nothing OrElse (suGrid1.DataTableName <> SU.Tables.EmployeeTimeSchedules AndAlso suGrid1.DataView.Table.TableName <> SU.Procedures.Select.spsEmployeeTimeSchedulesPayrollVerify.ToString) Then
                        ReDim Parameters(1)
                        Parameters(0) = New SqlClient.SqlParameter("@EmployeeKey", suGridCell.Row.Cells(SU.Fields.EmployeeTimeSchedulesEmployee.ToString).Value)
                        Parameters(1) = New SqlClient.SqlParameter("@FiscalYearEnd", suGrid1.SasForm.BatchDataRow.Item(SU.Fields.YearsFiscalYearEnd.ToString))
                    End If
                    Return SU.Procedures.Search.spsEmployeeTimeSchedulesPayBenefit.ToString
                Case SU.Fields.ShiftEmployeesPayCode.ToString
                    AddButton = False
                    EditButton = False
                    ' No parameters are set here, so the caller's array is used as passed.
                    Return SU.Procedures.Search.spsShiftEmployeesPayCode.ToString
                Case SU.Fields.JuryDatesCaseKey.ToString
                    Return SU.Procedures.Search.spsUnionsPurchaseOrders.ToString
            End Select
        Catch e As Exception
            ' After logging, the base is called with the possibly rewritten key and with any
            ' parameters and button flags already changed.
            LogSystemException(e, MethodBase.GetCurrentMethod.Name, "")
        End Try

        ' The base receives the resolved key, so a benefit basis cell whose row names an unlisted
        ' field is searched by that field's rules.
        Return MyBase.SearchProcedure(suGrid1, suGridCell, ColumnKey, ParentColKey, Parameters, AddButton, EditButton, FullSearch)
    End Function

End Class
