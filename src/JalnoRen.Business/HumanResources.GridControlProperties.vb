' Configures the columns of the Human Resources grids once their data is bound, choosing the
' settings by the name of the table or stored procedure behind each grid. The single override
' first sends saved-search grids straight to the base class and sets a default sort on the ID
' column. It then applies common column formatting and, on the search form, handles only the two
' summary-criteria results. Every other source goes through one large Select Case of hides,
' captions, drop-down lists, lookup lists, masks, lengths and read-only columns, and unknown
' sources fall back to the base class. With Option Compare Text, every string comparison here
' ignores case, including the Select Case matches on table, form and data group names.
Option Compare Text
Imports System.Data.SqlClient
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinMaskedEdit
Imports JalnoRen.SasControls
Imports NortaNix.SU

Partial Public Class HumanResources
    Inherits SasBusiness

    ''' <summary>
    ''' Works out the name that identifies the grid's data source and branches on it. Every path
    ''' that finishes normally ends by marking the grid Initialized, except the saved-search
    ''' shortcut and a grid with no columns. Exceptions never leave this method: they are logged or,
    ''' while the form is closing, dropped.
    ''' </summary>
    Friend Overrides Sub SetControlProperties(ByRef suGrid1 As SuGrid)
        Try
            ' A local alias for the same grid object; clearing it at the end leaves the caller's
            ' ByRef variable untouched.
            Dim SuGrid As SuGrid = suGrid1
            Dim DataTableName As String
            ' A grid bound through a DataView takes its name from the view's table; otherwise the
            ' grid's own DataTableName is used.
            If SuGrid1.DataView Is Nothing Then
                DataTableName = SuGrid1.DataTableName.ToString
            Else
                DataTableName = SuGrid1.DataView.Table.TableName
            End If
            ' Saved searches and search titles are configured entirely by the base class, so they
            ' skip the default sort and everything below, including the Initialized flag.
            Select Case DataTableName
                Case Tables.SavedSearches.ToString, Procedures.Search.RunSearchGetSearchTitle.ToString
                    MyBase.SetControlProperties(SuGrid1)
                    Exit Sub
            End Select
            ' Both conditions are evaluated; a default sort is set only when the grid has a real
            ' ID column and no sort has been set yet, so an explicit sort already in place is
            ' kept.
            If SuGrid.IDColumnKeyFieldName <> Fields.NoField And SuGrid.SortFields = "" Then
                ' Grids on the search-select form keep their unsorted order.
                If SuGrid1.ParentForm.Name <> Forms.SearchSelect.ToString Then
                    ' Configure Grid default sort
                    SuGrid.SortFields = SuGrid.IDColumnKeyFieldName.ToString
                End If
            End If

            ' A grid whose first band has no columns yet has nothing to format; it returns before
            ' ColumnFormat and stays not Initialized, so a later call can configure it once
            ' columns exist.
            If SuGrid.DisplayLayout.Bands(0).Columns.Count = 0 Then Exit Sub

            ' Common column formatting runs for every grid that gets this far, before any
            ' per-table setting, so the table-specific calls below are applied on top of it.
            SuGrid.ColumnFormat()
            ' On the search form only the two summary-criteria results get custom captions;
            ' everything else goes to the base class, and the large Select Case below is never
            ' reached for this form.
            If SuGrid1.ParentForm.Name = "frmSearch" Then
                Select Case DataTableName
                    ' Unlike the same case further down, the print column stays visible here and
                    ' is captioned "Print" rather than hidden.
                    Case Procedures.Search.RunFindSummaryIDSearchCriteria.ToString
                        SuGrid.ColumnHide(Fields.DisplaySequence.ToString, True)
                        SuGrid.ColumnHeader(Fields.DescriptionText.ToString, "Date Description")
                        SuGrid.ColumnHeader(Fields.PrintText.ToString, "Print")
                    Case Procedures.Search.RunFindSummaryTextSearchCriteria.ToString
                        SuGrid.ColumnHide(Fields.DisplaySequence.ToString, True)
                        SuGrid.ColumnHeader(Fields.DescriptionText.ToString, "Text Description")
                        SuGrid.ColumnHeader(Fields.PrintText.ToString, "Print")
                    Case Else
                        ' The base class still runs for other search-form grids, after
                        ' ColumnFormat has already been applied above.
                        MyBase.SetControlProperties(SuGrid1)
                End Select
                SuGrid.Initialized = True
                Exit Sub
            End If
            ' Applied to every grid that reaches the per-table switch, including those handled by
            ' the base class in Case Else.
            SuGrid.ColumnLength(Fields.Description.ToString, 255, 0)
            Select Case DataTableName
                Case Procedures.Select.SelectPositionTitleRangeTable.ToString
                    ' The employee key column becomes a drop-down showing the employee ID instead
                    ' of the raw key.
                    SuGrid.DropDownList(0, Fields.EmployeeKey.ToString, Fields.EmployeeKey.ToString, Fields.EmployeeID.ToString, "", "Employee ID", EditTypes.suCode, 12, True, False, "")
                    Call GridLookupValueList(SuGrid1, LookUpValues.LookUpListDescriptions.ListEmployees, Fields.ProfileEmployeeKey, True, Fields.LinkFieldKey, Fields.LinkFieldCode)
                    Call GridLookupValueList(SuGrid1, LookUpValues.LookUpListDescriptions.ListRelationships, Fields.RelationshipKey, True, Fields.LinkFieldKey, Fields.LinkFieldDescription)
                    ' All three name columns below ask for the same position, ColumnIndex + 1; if
                    ' the employee key sits at index 2, each asks for index 3, so their final
                    ' relative order depends on how ColumnAdd places a column at an occupied
                    ' position.
                    Dim ColumnIndex As Integer = SuGrid.ColumnHeaderIndex(Fields.EmployeeKey.ToString)
                    SuGrid.ColumnAdd(Fields.FirstName.ToString, "First Name", False, ColumnStyle.Default, GetType(System.String), False, ColumnIndex + 1)
                    SuGrid.ColumnAdd(Fields.LastName.ToString, "Last Name", False, ColumnStyle.Default, GetType(System.String), False, ColumnIndex + 1)
                    SuGrid.ColumnAdd(Fields.FederalID.ToString, "Federal ID", False, ColumnStyle.Default, GetType(System.String), False, ColumnIndex + 1)
                    ' A length of 11 fits the mask below: nine digits plus the two literal dashes
                    ' of "###-##-####".
                    SuGrid.ColumnLength(Fields.FederalID.ToString, 11, 0)
                    SuGrid.ColumnMask(Fields.FederalID.ToString, "###-##-####", MaskMode.IncludeLiterals, MaskMode.IncludeLiterals, MaskMode.IncludeLiterals)

                ' Pattern used by many cases: the code column is hidden and the key column becomes
                ' a drop-down that shows the description, so users pick by description rather than
                ' typing a code.
                Case Procedures.Select.SelectEmployeeShift.ToString
                    SuGrid.ColumnHide(Fields.ShiftCode.ToString, True)
                    SuGrid.DropDownList(0, Fields.ShiftKey.ToString, Fields.ShiftDescription.ToString, EditTypes.suCode, 12, True)
                Case Procedures.Select.SelectBenefitPayment.ToString
                    SuGrid.ColumnHide(Fields.BenefitPayeeCode.ToString, True)
                    SuGrid.DropDownList(0, Fields.BenefitPayeeKey.ToString, Fields.BenefitPayeeName.ToString, EditTypes.suCode, 12, True)
                ' The table and its select procedure share most settings; only the benefit code
                ' handling differs, chosen by the check further down.
                Case Tables.BenefitLevel.ToString, Procedures.Select.SelectBenefitLevel.ToString
                    SuGrid.ColumnHide(Fields.BenefitAmount.ToString, True)
                    SuGrid.ColumnHide(Fields.BenefitLevelNumber.ToString, True)
                    Call GridLookupValueList(SuGrid1, LookUpValues.LookUpListDescriptions.ListBenefitLevelTypes, Fields.BenefitLevelTypeKey, False)
                    ' ActivateOnly lets the user focus and copy the cell but not edit it.
                    SuGrid.ColumnCellActivation(Fields.BenefitLevelKey.ToString, Activation.ActivateOnly, 0)
                    SuGrid.ColumnCellActivation(Fields.Notes.ToString, Activation.ActivateOnly, 0)
                    ' The table grid hides the benefit code, while the procedure grid shows the
                    ' rate's benefit key as a benefit-code drop-down.
                    If DataTableName = Tables.BenefitLevel.ToString Then
                        SuGrid.ColumnHide(Fields.BenefitCode.ToString, True)
                    Else
                        SuGrid.DropDownList(0, Fields.BenefitRateBenefitKey.ToString, Fields.BenefitCode.ToString, EditTypes.suCode, 12, True)
                    End If
                Case Procedures.Select.SelectBenefitLevelRate.ToString
                    ' The second argument False un-hides the description column so it can be used
                    ' as a validating drop-down.
                    SuGrid.ColumnHide(Fields.BenefitLevelDescription.ToString, False)
                    SuGrid.ColumnStyle(Fields.BenefitLevelDescription.ToString, ColumnStyle.DropDownValidate)
                    SuGrid.ColumnHeader(Fields.BenefitLevelDescription.ToString, "Benefit Level Description")
                    SuGrid.DropDownList(0, Fields.BenefitRateBenefitKey.ToString, Fields.BenefitCode.ToString, EditTypes.suCode, 12, True)
                    SuGrid.ColumnCellActivation(Fields.EmployeeCost.ToString, Activation.ActivateOnly, 0)
                    SuGrid.ColumnCellActivation(Fields.EmployerCost.ToString, Activation.ActivateOnly, 0)
                    SuGrid.ColumnCellActivation(Fields.BenefitLevelKey.ToString, Activation.ActivateOnly, 0)
                    SuGrid.ColumnCellActivation(Fields.BenefitLevelNumber.ToString, Activation.ActivateOnly, 0)
                    SuGrid.ColumnCellActivation(Fields.PremiumAmount.ToString, Activation.ActivateOnly, 0)
                    ' Hides a change-date column whose key carries a "BC_" prefix, distinct from
                    ' the plain changed-date column.
                    SuGrid.ColumnHide("BC_" & Fields.ChangedDate.ToString, True)
                    Call GridLookupValueList(SuGrid1, LookUpValues.LookUpListDescriptions.ListCountries, Fields.CountryKey, True)
                Case Tables.EmployeeDependentCertificate.ToString
                    ' Every band 0 column becomes read-only except the three listed, whose empty
                    ' Case branches exist only to keep them out of Case Else and so leave them
                    ' editable.
                    For Each Column As UltraGridColumn In SuGrid.DisplayLayout.Bands(0).Columns
                        Select Case Column.Key
                            Case Fields.ActiveFlag.ToString
                            Case Fields.EmployeeDependentCertificateKey.ToString
                            Case Fields.EmployeeDependentKey.ToString
                            Case Else
                                Column.CellActivation = Activation.ActivateOnly
                        End Select
                    Next
                Case Tables.EmployeeDependentCertificateEndorsement.ToString
                    ' The column layout depends on the state or province of the record being
                    ' edited; with no edit row, only the band 1 settings after this block are
                    ' applied.
                    If SuGrid1.SuDataControl.SuDataControl.EditDataRow IsNot Nothing Then
                        ' Fetches the layout definition for the edit row's state or province.
                        Dim LogicalInsuranceCodes As DataSet = GetDataSet(Procedures.Select.SelectEmployeeDependentCertificateEndorsementTable.ToString, "@StateProvinceKey", SuGrid1.SuDataControl.SuDataControl.EditDataRow.Item(Fields.StateProvinceKey.ToString))
                        ' When that state or province has no layout rows, the query is repeated
                        ' with a null key to get the default layout.
                        If LogicalInsuranceCodes.Tables(0).Rows.Count = 0 Then
                            LogicalInsuranceCodes = GetDataSet(Procedures.Select.SelectEmployeeDependentCertificateEndorsementTable.ToString, "@StateProvinceKey", DBNull.Value)
                        End If

                        ' Every band 0 column starts hidden, so only columns named by the layout
                        ' rows below can become visible.
                        For Each Column As UltraGridColumn In SuGrid1.DisplayLayout.Bands(0).Columns
                            Column.Hidden = True
                        Next

                        ' One view is reused for both bands: first filtered to the
                        ' certificate-type rows, later to the endorsement rows, and always ordered
                        ' by FieldSequence.
                        Dim TCEDataView As DataView = New DataView
                        TCEDataView.Table = LogicalInsuranceCodes.Tables(0)
                        TCEDataView.RowFilter = Fields.TableName.ToString & "='CertificateTypes'"
                        TCEDataView.Sort = Fields.FieldSequence.ToString

                        ' Visible positions are counted separately from FieldSequence, so
                        ' sequences 0, 2 and 5 give one hidden column and visible positions 1 and
                        ' 2.
                        Dim VisiblePosition As Integer = 0
                        For RowIndex As Integer = 0 To TCEDataView.Count - 1
                            Dim ColumnName As String = TCEDataView(RowIndex).Row(Fields.FieldName.ToString).ToString
                            ' The layout names the grade level key, but the grid shows the grade
                            ' level code column in its place.
                            If ColumnName = Fields.GradeLevelKey.ToString Then ColumnName = Fields.GradeLevelCode.ToString
                            ' A FieldSequence of 0 hides the named column; any other value places
                            ' it at the next visible position with the row's user description as
                            ' its caption.
                            If CType(TCEDataView(RowIndex).Row(Fields.FieldSequence.ToString), Int16) = 0 Then
                                SuGrid.ColumnHide(ColumnName, True, 0)
                            Else
                                VisiblePosition += 1
                                SuGrid.ColumnVisiblePositionSet(ColumnName, VisiblePosition, 0)
                                SuGrid.ColumnHeader(ColumnName, TCEDataView(RowIndex).Row(Fields.UserDescription.ToString).ToString)
                            End If
                        Next
                        ' With exactly one visible column the band 0 header row is hidden; with
                        ' none or several it is shown.
                        If VisiblePosition = 1 Then
                            SuGrid.DisplayLayout.Bands(0).ColHeadersVisible = False
                        Else
                            SuGrid.DisplayLayout.Bands(0).ColHeadersVisible = True
                        End If

                        SuGrid.ColumnsAutoResize(PerformAutoSizeType.VisibleRows, True, 0)
                        ' Sorts band 0 on its column 1 once the visible positions and widths are
                        ' set.
                        SuGrid.ColumnSort(1, 0)
                        ' Repeats the layout pass for band 2 from the endorsement rows, with the
                        ' position counter reset to 0; band 2 columns are not all hidden first, so
                        ' columns absent from these rows keep their visibility.
                        TCEDataView.RowFilter = Fields.TableName.ToString & "='Endorsements'"
                        VisiblePosition = 0
                        For RowIndex As Integer = 0 To TCEDataView.Count - 1
                            Dim ColumnName As String = TCEDataView(RowIndex).Row(Fields.FieldName.ToString).ToString
                            If CType(TCEDataView(RowIndex).Row(Fields.FieldSequence.ToString), Int16) = 0 Then
                                SuGrid.ColumnHide(ColumnName, True, 2)
                            Else
                                VisiblePosition += 1
                                SuGrid.ColumnVisiblePositionSet(ColumnName, VisiblePosition, 2)
                                SuGrid.ColumnHeader(ColumnName, TCEDataView(RowIndex).Row(Fields.UserDescription.ToString).ToString, 2)
                            End If
                        Next
                        ' Band 2 is sorted on its column 3, after its positions are set and before
                        ' autosizing.
                        SuGrid.ColumnSort(3, 2)
                        SuGrid.ColumnsAutoResize(PerformAutoSizeType.VisibleRows, True, 2)
                    End If
                    ' Band 1 is set up whether or not an edit row exists: no header row, sorted on
                    ' column 1, every row expanded, then widths fitted to the visible rows.
                    SuGrid.DisplayLayout.Bands(1).ColHeadersVisible = False
                    SuGrid.ColumnSort(1, 1)
                    SuGrid.Rows.ExpandAll(True)
                    SuGrid.ColumnsAutoResize(PerformAutoSizeType.VisibleRows, False, 1)
                Case Tables.EmployeeGradeLevel.ToString
                    Dim Column As UltraGridColumn
                    ' Only the selection checkbox and the major and minor grade level keys stay
                    ' editable; every other band 0 column becomes read-only.
                    For Each Column In SuGrid1.DisplayLayout.Bands(0).Columns
                        Select Case Column.Key
                            Case Fields.SelectedFlag.ToString
                                ' The selected flag is shown as a checkbox and, being outside Case
                                ' Else, remains editable.
                                Column.Style = ColumnStyle.CheckBox
                            Case Fields.MajorGradeLevelKey.ToString
                            Case Fields.MinorGradeLevelKey.ToString
                            Case Else
                                Column.CellActivation = Activation.ActivateOnly
                        End Select
                    Next
                    ' Both key columns draw from the same grade level list and show its
                    ' description, differing only in their captions.
                    SuGrid.DropDownList(0, Fields.MajorGradeLevelKey.ToString, Fields.GradeLevelKey.ToString, Fields.GradeLevelDescription.ToString, "", "Major Grade Level ID", EditTypes.suCode, 12, False, False, "")
                    SuGrid.DropDownList(0, Fields.MinorGradeLevelKey.ToString, Fields.GradeLevelKey.ToString, Fields.GradeLevelDescription.ToString, "", "Minor Grade Level ID", EditTypes.suCode, 12, False, False, "")

                Case Procedures.Search.SearchAddress.ToString
                    SuGrid.DropDownList(0, Fields.StateProvinceKey.ToString, Fields.StateProvinceKey.ToString, Fields.StateProvinceCode.ToString, "", "State", EditTypes.suCode, 12, False, False, "")
                Case Procedures.Select.SelectEmployeeBenefitRates.ToString
                    ' Same layout as the position title range grid: an employee ID drop-down
                    ' followed by name and Federal ID columns requested at the same position, but
                    ' with no mask on the Federal ID.
                    SuGrid.DropDownList(0, Fields.PayrollEmployeeKey.ToString, Fields.EmployeeKey.ToString, Fields.EmployeeID.ToString, "", "Employee ID", EditTypes.suCode, 12, True, False, "")
                    Dim ColumnIndex As Integer = SuGrid.ColumnHeaderIndex(Fields.PayrollEmployeeKey.ToString)
                    SuGrid.ColumnAdd(Fields.FirstName.ToString, "First Name", False, ColumnStyle.Default, GetType(System.String), False, ColumnIndex + 1)
                    SuGrid.ColumnAdd(Fields.LastName.ToString, "Last Name", False, ColumnStyle.Default, GetType(System.String), False, ColumnIndex + 1)
                    SuGrid.ColumnAdd(Fields.FederalID.ToString, "Federal ID", False, ColumnStyle.Default, GetType(System.String), False, ColumnIndex + 1)
                    SuGrid.ColumnLength(Fields.FederalID.ToString, 11, 0)
                    SuGrid.DropDownList(0, Fields.GradeLevelKey.ToString, Fields.GradeLevelKey.ToString, Fields.GradeLevelDescription.ToString, "", "Grade Level", EditTypes.suCode, 12, False, False, "")
                    SuGrid.DropDownList(0, Fields.StateProvinceKey.ToString, Fields.StateProvinceKey.ToString, Fields.StateProvinceCode.ToString, "", "State", EditTypes.suCode, 12, False, False, "")
                    ' The state column keeps its drop-down display but cannot be edited.
                    SuGrid.ColumnCellActivation(Fields.StateProvinceKey.ToString, Activation.ActivateOnly, 0)

                Case Tables.Endorsement.ToString
                    ' The endorsement key shows its description; the type, code, grade level and
                    ' active flag are display-only.
                    SuGrid.DropDownList(0, Fields.EndorsementKey.ToString, Fields.EndorsementDescription.ToString, EditTypes.suCode, 12, False)
                    SuGrid.ColumnCellActivation(Fields.EndorsementTypeCode.ToString, Activation.ActivateOnly, 0)
                    SuGrid.ColumnCellActivation(Fields.EndorsementCode.ToString, Activation.ActivateOnly, 0)
                    SuGrid.ColumnCellActivation(Fields.GradeLevelCode.ToString, Activation.ActivateOnly, 0)
                    SuGrid.ColumnCellActivation(Fields.ActiveFlag.ToString, Activation.ActivateOnly, 0)
                Case Procedures.Select.SelectBenefitClaim.ToString
                    SuGrid.ColumnHide(Fields.ClaimTypeCode.ToString, True)
                    SuGrid.ColumnHide(Fields.UserName.ToString, True)
                    SuGrid.DropDownList(0, Fields.ClaimTypeKey.ToString, Fields.ClaimTypeDescription.ToString, EditTypes.suCode, 12, True)
                    ' The responsible user key shows the user ID, and the full-name field is
                    ' passed as the drop-down's description column.
                    SuGrid.DropDownList(0, Fields.ResponsibleUserKey.ToString, Fields.UserKey.ToString, Fields.UserID.ToString, Fields.ResponsibleUserFullName.ToString, "Responsible User ID", EditTypes.suCode, 12, False, False, "")
                Case Tables.BenefitClaim.ToString
                    SuGrid.ColumnHide(Fields.ClaimTypeDescription.ToString, True)
                    SuGrid.ColumnHide(Fields.ClaimTypeCode.ToString, True)
                    SuGrid.ColumnHide(Fields.ResponsibleUserName.ToString, True)
                    SuGrid.DropDownList(0, Fields.ResponsibleUserKey.ToString, Fields.UserKey.ToString, Fields.UserID.ToString, Fields.ResponsibleUserFullName.ToString, "Responsible User ID", EditTypes.suCode, 12, False, False, "")
                    ' Sorts on column 1 once the responsible user columns are hidden or converted.
                    SuGrid.ColumnSort(1)
                Case Tables.EmployeeTax.ToString
                    ' Only the tax status, the tax key and the exemption count stay editable;
                    ' every other band 0 column becomes read-only.
                    For Each Column As UltraGridColumn In SuGrid1.DisplayLayout.Bands(0).Columns
                        Select Case Column.Key
                            Case Fields.TaxStatusKey.ToString
                            Case Fields.EmployeeTaxKey.ToString
                            Case Fields.ExemptionCount.ToString
                            Case Else
                                Column.CellActivation = Activation.ActivateOnly
                        End Select
                    Next
                    Call GridLookupValueList(SuGrid1, LookUpValues.LookUpListDescriptions.ListTaxStatuses, Fields.TaxStatusKey, False)
                    ' The changed-by and changed-date columns are un-hidden and captioned so users
                    ' can see who changed each tax row and when.
                    Call SuGrid.ColumnHide(Fields.ChangedByUserID.ToString, False)
                    Call SuGrid.ColumnHeader(Fields.ChangedByUserID.ToString, "Changed by User ID")
                    Call SuGrid.ColumnHide(Fields.ChangedDate.ToString, False)
                    Call SuGrid.ColumnHeader(Fields.ChangedDate.ToString, "Changed Date")
                    Call SuGrid.ColumnHide(Fields.ResponsibleUserName.ToString, True)
                    Call SuGrid.ColumnHide(Fields.ChangedByUserKey.ToString, True)
                    SuGrid.ColumnSort(1)
                ' Off the search form, the summary criteria hide the print and date columns and
                ' make the description read-only, unlike the search-form handling near the top.
                Case Procedures.Search.RunFindSummaryIDSearchCriteria.ToString
                    SuGrid.ColumnHide(Fields.DisplaySequence.ToString, True)
                    SuGrid.ColumnHeader(Fields.DescriptionText.ToString, "Date Description")
                    SuGrid.ColumnHide(Fields.EffectiveDate.ToString, True)
                    SuGrid.ColumnHide(Fields.PrintText.ToString, True)
                    SuGrid.ColumnCellActivation(Fields.DescriptionText.ToString, Activation.ActivateOnly, 0)
                Case Procedures.Search.RunFindSummaryTextSearchCriteria.ToString
                    SuGrid.ColumnHide(Fields.DisplaySequence.ToString, True)
                    SuGrid.ColumnHeader(Fields.DescriptionText.ToString, "Text Description")
                    SuGrid.ColumnHide(Fields.EffectiveDate.ToString, True)
                    SuGrid.ColumnHide(Fields.PrintText.ToString, True)
                    SuGrid.ColumnCellActivation(Fields.DescriptionText.ToString, Activation.ActivateOnly, 0)
                Case Tables.Document.ToString
                    SuGrid.ColumnHide(Fields.DisplaySequence.ToString, True)
                    ' Replaces any default sort set near the top, so documents follow their
                    ' display sequence even though that column is hidden.
                    SuGrid.SortFields = Fields.DisplaySequence.ToString
                    ' The third argument scales with the grid font: an 8.25-point font gives 11 ×
                    ' 8.25 = 90.75.
                    SuGrid.ColumnLength(Fields.DocumentFileName.ToString, 0, 11 * SuGrid.Font.Size)
                Case Tables.EmployeeDegree.ToString
                    SuGrid.ColumnHide(Fields.SchoolCode.ToString, True)
                    SuGrid.DropDownList(0, Fields.SchoolKey.ToString, Fields.SchoolDescription.ToString, EditTypes.suCode, 12, True)
                    SuGrid.ColumnHide(Fields.DegreeCode.ToString, True)
                    SuGrid.DropDownList(0, Fields.DegreeKey.ToString, Fields.DegreeDescription.ToString, EditTypes.suCode, 12, True)
                    SuGrid.ColumnLength(Fields.DegreeDate.ToString, 10, 0)
                    ' The degree column is fetched directly by key, then shown with its own
                    ' caption and drop-down list style.
                    Dim Column As UltraGridColumn = SuGrid.DisplayLayout.Bands(0).Columns(Fields.EmployeeDegree.ToString)
                    Column.Hidden = False
                    Column.Header.Caption = "Degree"
                    Column.Style = ColumnStyle.DropDownList
                Case Procedures.Select.SelectDiscipline.ToString
                    SuGrid.ColumnHide(Fields.DisciplineCode.ToString, True)
                    SuGrid.DropDownList(0, Fields.DisciplineKey.ToString, Fields.DisciplineDescription.ToString, EditTypes.suCode, 12, True)
                Case Tables.Discipline.ToString
                    SuGrid.ColumnHide(Fields.DisciplineDescription.ToString, True)
                    SuGrid.ColumnHide(Fields.DisciplineCode.ToString, True)
                    ' Extra columns whose keys carry the "Validation" and "OriginalValue"
                    ' suffixes, a pattern several cases below repeat with their own base field
                    ' names.
                    SuGrid.ColumnAdd(Fields.DegreeDescription.ToString & "Validation", True)
                    SuGrid.ColumnAdd(Fields.DegreeDescription.ToString & "OriginalValue", True)
                ' Three dependent sources share one case; the select procedure adds employee and
                ' dependent columns, while the search and table sources add a computed age column.
                Case Procedures.Search.RunFindDependentIDSearchCriteria.ToString, Procedures.Select.SelectEmployeeDependent.ToString, Tables.EmployeeDependent.ToString
                    If DataTableName = Procedures.Select.SelectEmployeeDependent.ToString Then
                        SuGrid.DropDownList(0, Fields.PayrollEmployeeKey.ToString, Fields.EmployeeKey.ToString, Fields.EmployeeID.ToString, "", "Employee ID", EditTypes.suCode, 12, True, False, "")
                        ' The dependent columns use a "Dependent" prefix so they do not clash with
                        ' the employee's own name and Federal ID columns; -1 is passed as their
                        ' position.
                        SuGrid.ColumnAdd("Dependent" & Fields.FirstName.ToString, "Dependent First Name", False, ColumnStyle.Default, GetType(System.String), True, -1)
                        SuGrid.ColumnAdd("Dependent" & Fields.LastName.ToString, "Dependent Last Name", False, ColumnStyle.Default, GetType(System.String), True, -1)
                        SuGrid.ColumnAdd("Dependent" & Fields.FederalID.ToString, "Dependent Federal ID", False, ColumnStyle.Default, GetType(System.String), True, -1)
                        SuGrid.ColumnLength("Dependent" & Fields.FederalID.ToString, 11, 0)
                        SuGrid.ColumnLength("Dependent" & Fields.LastName.ToString, 40, 0)
                        SuGrid.ColumnLength("Dependent" & Fields.FirstName.ToString, 30, 0)
                        ' A length is set for the dependent middle name even though this case adds
                        ' no such column.
                        SuGrid.ColumnLength("Dependent" & Fields.MiddleName.ToString, 30, 0)
                        ' This mask and the one for the plain Federal ID below pass Raw in the
                        ' second mask-mode argument, where the other Federal ID masks in this
                        ' method pass IncludeLiterals.
                        SuGrid.ColumnMask("Dependent" & Fields.FederalID.ToString, "###-##-####", MaskMode.IncludeLiterals, MaskMode.Raw, MaskMode.IncludeLiterals)
                    Else
                        SuGrid.ColumnSort(3)
                        SuGrid.ColumnLength(Fields.MiddleName.ToString, 30, 0)
                        ' The age column is added as a read-only integer column.
                        SuGrid.ColumnAdd("Age", "Age", False, ColumnStyle.Integer, GetType(System.Int32), False, -1)
                        SuGrid.ColumnCellActivation("Age", Activation.ActivateOnly, 0)
                    End If
                    SuGrid.ColumnMask(Fields.FederalID.ToString, "###-##-####", MaskMode.IncludeLiterals, MaskMode.Raw, MaskMode.IncludeLiterals)
                    Call GridLookupValueList(SuGrid1, LookUpValues.LookUpListDescriptions.ListRelationships, Fields.RelationshipKey, False)
                    Call GridLookupValueList(SuGrid1, LookUpValues.LookUpListDescriptions.ListGenders, Fields.GenderKey, True)
                    Call GridLookupValueList(SuGrid1, LookUpValues.LookUpListDescriptions.ListStatuses, Fields.StatusKey, True, Fields.LinkFieldKey, Fields.LinkFieldCode)
                    ' The lengths here apply to all three sources: 11 for the masked Federal ID,
                    ' 40 for the last name and 30 for the first name.
                    SuGrid.ColumnLength(Fields.FederalID.ToString, 11, 0)
                    SuGrid.ColumnLength(Fields.LastName.ToString, 40, 0)
                    SuGrid.ColumnLength(Fields.FirstName.ToString, 30, 0)
                Case Procedures.Search.RunFindBenefitLevelIDSearchCriteria.ToString
                    SuGrid.ColumnHide(Fields.BenefitAmount.ToString, True)
                Case Procedures.Search.RunFindRelationshipIDSearchCriteria.ToString
                    SuGrid.ColumnCellActivation(Fields.RelationshipDescription.ToString, Activation.ActivateOnly, 0)
                Case Tables.EmployeeEducation.ToString
                    SuGrid.DropDownList(0, Fields.EducationLevelKey.ToString, Fields.EducationLevelDescription.ToString, EditTypes.suText, 12, True)
                    SuGrid.ColumnHide(Fields.EducationLevelDescription.ToString, True)
                    SuGrid.ColumnHide(Fields.SchoolCode.ToString, True)
                    SuGrid.DropDownList(0, Fields.SchoolKey.ToString, Fields.SchoolDescription.ToString, EditTypes.suCode, 12, True)
                    SuGrid.ColumnHide(Fields.MajorDisciplineCode.ToString, True)
                    SuGrid.DropDownList(0, Fields.MajorDisciplineKey.ToString, Fields.DisciplineKey.ToString, Fields.DisciplineDescription.ToString, Fields.MajorDisciplineDescription.ToString, "Major Course Type ID", EditTypes.suCode, 12, True, False, Fields.DisciplineCode.ToString)
                    SuGrid.ColumnHide(Fields.MinorDisciplineCode.ToString, True)
                    SuGrid.DropDownList(0, Fields.MinorDisciplineKey.ToString, Fields.DisciplineKey.ToString, Fields.DisciplineDescription.ToString, Fields.MinorDisciplineDescription.ToString, "Minor Course Type ID", EditTypes.suCode, 12, False, False, Fields.DisciplineCode.ToString)
                Case Procedures.Search.RunFindViewTypeIDCriteria.ToString
                    ' Adds a band 0 filter of ActiveFlag equal to 1, so the lookup lists only
                    ' active rows.
                    SuGrid.ColumnFilterAdd(Fields.ActiveFlag.ToString, 0, FilterComparisionOperator.Equals, 1, True)
                Case Procedures.Search.RunFindBenefitRateIDSearchCriteria.ToString
                    SuGrid.ColumnHide(Fields.LastUpdateDate.ToString, True)
                    ' The phone number stays visible only on the employee, benefit and benefit
                    ' rate forms; the empty Case keeps those three out of Case Else.
                    Select Case SuGrid.SasForm.Name
                        Case Forms.Employees.ToString, Forms.Benefit.ToString, Forms.BenefitRate.ToString
                        Case Else
                            SuGrid.ColumnHide(Fields.PhoneNumber.ToString, True)
                    End Select
                    SuGrid.ColumnFilterAdd(Fields.ActiveFlag.ToString, 0, FilterComparisionOperator.Equals, 1, True)
                Case Procedures.Search.RunFindSearchCriteria.ToString
                    ' Chooses by the SasForm name rather than the parent form name used elsewhere
                    ' in this method.
                    Select Case SuGrid.SasForm.Name
                        Case Forms.Employees.ToString
                            SuGrid.ColumnHide(Fields.EmployeeMiddleName.ToString, True)
                            SuGrid.ColumnHide(Fields.EmployeeSuffix.ToString, True)
                            SuGrid.ColumnHide(Fields.Description.ToString, True)
                        Case Else
                            SuGrid.ColumnHide(Fields.PhoneNumber.ToString, True)
                            ' When the grid's validation information is a control parent, the
                            ' benefit levels of that parent's primary key fill a drop-down on the
                            ' description column, which is then disabled so it only shows values.
                            If TypeOf SuGrid.ValidationInformation Is SuControlParent Then
                                Dim BenefitLevelView As DataView = GetDataView(Procedures.Search.RunFindBenefitLevelSearchCriteria.ToString, New SqlParameter() {New SqlParameter("@BenefitKey", CType(SuGrid.ValidationInformation, SuControlParent).PrimaryKeyValue)})
                                SuGrid.DropDownList(0, Fields.BenefitLevelDescription.ToString, Fields.BenefitLevelDescription.ToString, Fields.BenefitLevelCode.ToString, "", "", "Benefit Level Description", EditTypes.suText, 12, False, BenefitLevelView, False, "")
                                SuGrid.DropDownListActivation(0, Activation.Disabled)
                            End If
                    End Select
                    SuGrid.ColumnFilterAdd(Fields.ActiveFlag.ToString, 0, FilterComparisionOperator.Equals, 1, True)
                Case Tables.EmployeeLeaveAccrual.ToString
                    ' Newest fiscal year first, and within a year the latest start date first; the
                    ' sort indicators below mark the same order in the headers.
                    SuGrid.DataView.Sort = Fields.FiscalYear.ToString & " Desc, " & Fields.FiscalYearStartDate.ToString & " Desc "
                    SuGrid.ColumnMerge(Fields.FiscalYear.ToString, MergedCellStyle.Always, MergedCellEvaluationType.MergeSameValue)
                    ' Passing the fiscal year as a further argument ties the start-date merge to
                    ' the fiscal year merge, so equal start dates merge only where the fiscal year
                    ' merges too.
                    SuGrid.ColumnMerge(Fields.FiscalYearStartDate.ToString, MergedCellStyle.Always, MergedCellEvaluationType.MergeSameValue, Fields.FiscalYear.ToString)
                    SuGrid.ColumnSortIndicator(Fields.FiscalYear.ToString, SortIndicator.Descending)
                    SuGrid.ColumnSortIndicator(Fields.FiscalYearStartDate.ToString, SortIndicator.Descending)
                    SuGrid.ColumnSortIndicator(Fields.LeaveTypeCode.ToString, SortIndicator.Ascending)

                Case Procedures.Select.SelectEmployeeAvailableAbsenceTime.ToString
                    ' The three name columns are all requested at position 0, ahead of the
                    ' existing columns.
                    SuGrid.ColumnAdd(Fields.FirstName.ToString, "First Name", False, ColumnStyle.Default, GetType(System.String), False, 0)
                    SuGrid.ColumnAdd(Fields.LastName.ToString, "Last Name", False, ColumnStyle.Default, GetType(System.String), False, 0)
                    SuGrid.ColumnAdd(Fields.FederalID.ToString, "Federal ID", False, ColumnStyle.Default, GetType(System.String), False, 0)
                    SuGrid.ColumnLength(Fields.FederalID.ToString, 11, 0)
                    SuGrid.ColumnMask(Fields.FederalID.ToString, "###-##-####", MaskMode.IncludeLiterals, MaskMode.IncludeLiterals, MaskMode.IncludeLiterals)
                    SuGrid.DropDownList(0, Fields.PayrollEmployeeKey.ToString, Fields.EmployeeKey.ToString, Fields.EmployeeID.ToString, "", "Employee ID", EditTypes.suCode, 12, True, False, "")
                    ' Each of these lookup lists shows the linked row's description rather than
                    ' its code.
                    Call GridLookupValueList(SuGrid1, LookUpValues.LookUpListDescriptions.ListRelationships, Fields.EmployeeRelationshipKey, True, Fields.LinkFieldKey, Fields.LinkFieldDescription)
                    Call GridLookupValueList(SuGrid1, LookUpValues.LookUpListDescriptions.ListDivisions, Fields.EmployeeDivisionKey, True, Fields.LinkFieldKey, Fields.LinkFieldDescription)
                    Call GridLookupValueList(SuGrid1, LookUpValues.LookUpListDescriptions.ListPositions, Fields.PositionKey, True, Fields.LinkFieldKey, Fields.LinkFieldDescription)
                    ' The drivers license state shows the state code, with the state sequence
                    ' field as the drop-down's final argument.
                    SuGrid.DropDownList(0, Fields.DriversLicenseStateKey.ToString, Fields.StateProvinceKey.ToString, Fields.StateProvinceCode.ToString, "", "Drivers License State", EditTypes.suCode, 12, False, False, Fields.StateProvinceSequence.ToString)

                Case Procedures.Select.SelectEmployeeEEOCode.ToString
                    SuGrid.DropDownList(0, Fields.StateProvinceKey.ToString, Fields.StateProvinceKey.ToString, Fields.StateProvinceCode.ToString, "", "State", EditTypes.suCode, 12, False, False, Fields.StateProvinceSequence.ToString)
                    Call GridLookupValueList(SuGrid1, LookUpValues.LookUpListDescriptions.ListEmployees, Fields.ProfileEmployeeKey, True, Fields.LinkFieldKey, Fields.LinkFieldCode)
                    Call GridLookupValueList(SuGrid1, LookUpValues.LookUpListDescriptions.ListStatuses, Fields.StatusKey, True, Fields.LinkFieldKey, Fields.LinkFieldCode)

                Case Tables.EndorsementGradeLevel.ToString
                    ' The code and type columns are hidden, and the grade level key is shown as a
                    ' drop-down of descriptions.
                    SuGrid.ColumnHide(Fields.GradeLevelCode.ToString, True)
                    SuGrid.DropDownList(0, Fields.GradeLevelKey.ToString, Fields.GradeLevelDescription.ToString, EditTypes.suCode, 12, False)
                    SuGrid.ColumnHide(Fields.EndorsementTypeDescription.ToString, True)
                    SuGrid.ColumnHide(Fields.EndorsementTypeCode.ToString, True)
                    SuGrid.ColumnAdd(Fields.EndorsementDescription.ToString & "Validation", True)
                    SuGrid.ColumnAdd(Fields.EndorsementDescription.ToString & "OriginalValue", True)
                Case Procedures.Select.SelectEndorsementGradeLevel.ToString
                    SuGrid.ColumnHide(Fields.EndorsementTypeCode.ToString, True)
                    SuGrid.DropDownList(0, Fields.EndorsementTypeKey.ToString, Fields.EndorsementTypeDescription.ToString, EditTypes.suCode, 12, True)
                    SuGrid.ColumnHide(Fields.GradeLevelCode.ToString, True)
                    SuGrid.DropDownList(0, Fields.GradeLevelKey.ToString, Fields.GradeLevelDescription.ToString, EditTypes.suCode, 12, False)
                Case Tables.EmployeeEvaluation.ToString
                    ' Both the rating and the type key columns show descriptions, with their code
                    ' fields passed as the final argument and the code columns then hidden.
                    SuGrid.DropDownList(0, Fields.EvaluationRatingKey.ToString, Fields.EvaluationRatingKey.ToString, Fields.EvaluationRatingDescription.ToString, Fields.EvaluationRatingDescription.ToString, "Evaluation Rating ID", EditTypes.suCode, 12, False, False, Fields.EvaluationRatingCode.ToString)
                    SuGrid.ColumnHide(Fields.EvaluationRatingCode.ToString, True)
                    SuGrid.DropDownList(0, Fields.EvaluationTypeKey.ToString, Fields.EvaluationTypeKey.ToString, Fields.EvaluationTypeDescription.ToString, Fields.EvaluationTypeDescription.ToString, "Evaluation Type ID", EditTypes.suCode, 12, False, False, Fields.EvaluationTypeCode.ToString)
                    SuGrid.ColumnHide(Fields.EvaluationTypeCode.ToString, True)
                    ' The evaluator key shows the employee ID, and the first and last names are
                    ' passed as extra drop-down columns; the grid's own name columns are then
                    ' hidden.
                    Call SuGrid.DropDownList(0, Fields.EvaluatorKey.ToString, Fields.EmployeeKey.ToString, Fields.EmployeeID.ToString, Fields.EvaluatorID.ToString, "Evaluator ID", EditTypes.suCode, 12, True, False, New String() {Fields.FirstName.ToString, Fields.LastName.ToString}, False)
                    Call SuGrid.ColumnHide(Fields.LastName.ToString, True)
                    Call SuGrid.ColumnHide(Fields.FirstName.ToString, True)
                    ' Comment columns are capped at 255 characters, matching the general
                    ' description length set before the switch.
                    Call SuGrid.ColumnLength(Fields.EvaluatorComments.ToString, 255, 0)
                    Call SuGrid.ColumnLength(Fields.EmployeeComments.ToString, 255, 0)
                Case Procedures.Select.SelectEmployeeEvaluation.ToString
                    SuGrid.ColumnHide(Fields.EvaluationTypeCode.ToString, True)
                    SuGrid.DropDownList(0, Fields.EvaluationTypeKey.ToString, Fields.EvaluationTypeDescription.ToString, EditTypes.suCode, 12, True)
                    SuGrid.ColumnHide(Fields.EvaluationRatingCode.ToString, True)
                    SuGrid.DropDownList(0, Fields.EvaluationRatingKey.ToString, Fields.EvaluationRatingDescription.ToString, EditTypes.suCode, 12, True)
                Case Tables.EvaluationRating.ToString
                    Call SuGrid.ColumnHide(Fields.EvaluationScaleDescription.ToString, True)
                    Call SuGrid.ColumnHide(Fields.EvaluationScaleCode.ToString, True)
                    Call SuGrid.ColumnAdd(Fields.EvaluationRatingDescription.ToString & "Validation", True)
                    Call SuGrid.ColumnAdd(Fields.EvaluationRatingDescription.ToString & "OriginalValue", True)
                Case Procedures.Select.SelectEvaluationRating.ToString
                    Call SuGrid.ColumnHide(Fields.EvaluationScaleCode.ToString, True)
                    SuGrid.DropDownList(0, Fields.EvaluationScaleKey.ToString, Fields.EvaluationScaleDescription.ToString, EditTypes.suCode, 12, True)
                    Call SuGrid.ColumnAdd(Fields.EvaluationRatingDescription.ToString & "Validation", True)
                    Call SuGrid.ColumnAdd(Fields.EvaluationRatingDescription.ToString & "OriginalValue", True)
                Case Tables.EducationLevel.ToString
                    ' The education level key shows its description, with the text edit type
                    ' instead of the code type used by most drop-downs.
                    SuGrid.DropDownList(0, Fields.EducationLevelKey.ToString, Fields.EducationLevelDescription.ToString, EditTypes.suText, 12, False)
                    Call GridLookupValueList(SuGrid1, LookUpValues.LookUpListDescriptions.ListEducationTypes, Fields.EducationTypeKey, True)
                Case Tables.EmployeePositionTitle.ToString
                    SuGrid.ColumnHide(Fields.PositionTitleCode.ToString, True)
                    SuGrid.DropDownList(0, Fields.PositionTitleKey.ToString, Fields.PositionTitleName.ToString, EditTypes.suCode, 12, True)
                Case Procedures.Search.RunFindPayScheduleIDSearchCriteria.ToString, Procedures.Select.SelectPaySchedule.ToString
                    ' The payment mode and work schedule keys are shown through lookup lists, and
                    ' both descriptions are capped at 50 characters.
                    Call GridLookupValueList(SuGrid1, LookUpValues.LookUpListDescriptions.ListPaymentModes, Fields.ModeOfPaymentKey, False)
                    Call GridLookupValueList(SuGrid1, LookUpValues.LookUpListDescriptions.ListWorkSchedules, Fields.WorkScheduleKey, True)
                    Call SuGrid.ColumnLength(Fields.RateDescription.ToString, 50, 0)
                    Call SuGrid.ColumnLength(Fields.ScheduleDescription.ToString, 50, 0)
                Case Tables.BenefitPaymentHistory.ToString
                    ' Payment history is shown under several parents, and the grid's primary key
                    ' field name decides which drop-down, if any, is built.
                    Select Case SuGrid.PrimaryKeyFieldName
                        Case Fields.InvoiceKey
                            ' A two-row in-memory table maps the contribution flag to a label:
                            ' True shows "Claim", False shows "Wages".
                            Dim PaymentTypeTable As DataTable = New DataTable
                            PaymentTypeTable.TableName = Tables.PayrollEmployeeBenefitPayment.ToString
                            PaymentTypeTable.Columns.Add(New DataColumn(Fields.ContributionFlag.ToString, GetType(System.Boolean)))
                            PaymentTypeTable.Columns.Add(New DataColumn("PaymentType", GetType(System.String)))
                            PaymentTypeTable.Rows.Add(True, "Claim")
                            PaymentTypeTable.Rows.Add(False, "Wages")
                            Dim PaymentTypeView As DataView = New DataView
                            PaymentTypeView.Table = PaymentTypeTable
                            Call SuGrid.DropDownList(0, Fields.ContributionFlag.ToString, Fields.ContributionFlag.ToString, "PaymentType", "", "PaymentType", "Payment Type", EditTypes.suText, 12, True, PaymentTypeView, False, "")
                        ' Under a family medical leave record, the benefit drop-down lists the
                        ' benefits returned for the owning data control's primary key.
                        Case Fields.FamilyMedicalLeaveKey
                            SuGrid.ColumnHide(Fields.ContributionFlag.ToString, True)
                            Dim BenefitDataGroup As DataView = GetDataView(Procedures.Search.RunFindBenefitIDSearchCriteria.ToString, "@EmployeeKey", SuGrid.SuDataControl.SuDataControl.PrimaryKey)
                            Dim SuControlBenefitView As suGridDropDown = SuGrid.DropDownControl(0, Fields.BenefitKey.ToString)
                            ' The drop-down is created on the first call; on later calls the
                            ' existing one is given the new view, both as the column's list and
                            ' its search view, so no second drop-down is created.
                            If SuControlBenefitView Is Nothing Then
                                Call SuGrid.DropDownList(0, Fields.BenefitKey.ToString, Fields.BenefitKey.ToString, Fields.BenefitCode.ToString, "", "", "Benefit ID", EditTypes.suCode, 12, False, BenefitDataGroup, False, "")
                            Else
                                Call SuGrid.ColumnDataViewSet(Fields.BenefitKey.ToString, BenefitDataGroup)
                                SuControlBenefitView.SearchDataView = BenefitDataGroup
                            End If
                        ' Under any other parent the contribution flag is hidden and no drop-down
                        ' is added.
                        Case Else
                            SuGrid.ColumnHide(Fields.ContributionFlag.ToString, True)

                    End Select
                    ' The bottom summary footer is built only when band 0 has no summaries yet, so
                    ' repeated calls do not add a second payment amount total.
                    If SuGrid.DisplayLayout.Bands(0).Summaries.Count = 0 Then
                        Call SuGrid.GroupBySummariesInitialize(SummaryDisplayAreas.BottomFixed)
                        SuGrid.DisplayLayout.Bands(0).Override.SummaryFooterCaptionVisible = DefaultableBoolean.False
                        Call SuGrid.GroupBySummaryAdd(Fields.PaymentAmount.ToString)
                    End If

                ' Matches the table name formed by appending the benefit key field name to the
                ' payment history name, a separate source from the plain table above.
                Case Tables.BenefitPaymentHistory.ToString & Fields.BenefitKey.ToString
                    SuGrid.ColumnHide(Fields.ContributionFlag.ToString, True)
                    ' The family medical leave records for the owning data control's key fill the
                    ' leave key drop-down, which is wider (30) than the usual 12 because it shows
                    ' a combined reason and date.
                    Dim BenefitDataGroup As DataView = GetDataView(Procedures.Select.SelectEmployeeFamilyMedicalLeave.ToString, "@EmployeeKey", SuGrid.SuDataControl.SuDataControl.PrimaryKey)
                    Dim SuControlBenefitView As suGridDropDown = SuGrid.DropDownControl(0, Fields.FamilyMedicalLeaveKey.ToString)
                    If SuControlBenefitView Is Nothing Then
                        Call SuGrid.DropDownList(0, Fields.FamilyMedicalLeaveKey.ToString, Fields.FamilyMedicalLeaveKey.ToString, Fields.FamilyMedicalLeaveReasonDate.ToString, "", "", "FMLA Reason/Date", EditTypes.suText, 30, False, BenefitDataGroup, False, "")
                    Else
                        Call SuGrid.ColumnDataViewSet(Fields.FamilyMedicalLeaveKey.ToString, BenefitDataGroup)
                        SuControlBenefitView.SearchDataView = BenefitDataGroup
                    End If

                    If SuGrid.DisplayLayout.Bands(0).Summaries.Count = 0 Then
                        Call SuGrid.GroupBySummariesInitialize(SummaryDisplayAreas.BottomFixed)
                        SuGrid.DisplayLayout.Bands(0).Override.SummaryFooterCaptionVisible = DefaultableBoolean.False
                        Call SuGrid.GroupBySummaryAdd(Fields.PaymentAmount.ToString)
                    End If
                ' Under a beneficiary only the contribution flag is hidden and the payment total
                ' footer added.
                Case Tables.BenefitPaymentHistory.ToString & Fields.BeneficiaryKey.ToString
                    SuGrid.ColumnHide(Fields.ContributionFlag.ToString, True)
                    If SuGrid.DisplayLayout.Bands(0).Summaries.Count = 0 Then
                        Call SuGrid.GroupBySummariesInitialize(SummaryDisplayAreas.BottomFixed)
                        SuGrid.DisplayLayout.Bands(0).Override.SummaryFooterCaptionVisible = DefaultableBoolean.False
                        Call SuGrid.GroupBySummaryAdd(Fields.PaymentAmount.ToString)
                    End If
                Case Tables.PositionTitleEvaluation.ToString

                    SuGrid.DropDownList(0, Fields.PositionEvaluationTypeKey.ToString, Fields.EvaluationTypeKey.ToString, Fields.EvaluationTypeDescription.ToString, Fields.PositionEvaluationTypeCode.ToString, "Evaluation Type ID", EditTypes.suCode, 12, False, False, "")
                    SuGrid.ColumnHide(Fields.PositionEvaluationTypeSequence.ToString, True)
                    ' "Positions" is matched without regard to case; that data group gets
                    ' supervisor, read-only detail and hidden code columns, while any other group
                    ' gets an employee ID drop-down.
                    If SuGrid.DataGroup = "Positions" Then
                        Call SuGrid.DropDownList(0, Fields.PositionSupervisorTitleKey.ToString, Fields.PositionTitleCode.ToString, EditTypes.suCode, 12, True)
                        SuGrid.ColumnCellActivation(Fields.PositionTitleEvaluationDate.ToString, Activation.ActivateOnly, 0)
                        Call SuGrid.ColumnCellActivation(Fields.PositionCount.ToString, Activation.ActivateOnly, 0)
                        ' A length of 6 fits the four-decimal format: 2.5 displays as "2.5000",
                        ' six characters.
                        Call SuGrid.ColumnLength(Fields.PositionIncreasePercent.ToString, 6, 0)
                        Call SuGrid.SetColumnFormat(Fields.PositionIncreasePercent.ToString, "###0.0000", 0)
                        Call SuGrid.ColumnHide(Fields.ShiftCode.ToString, True)
                        Call SuGrid.ColumnHide(Fields.CertificationCode.ToString, True)
                        Call SuGrid.ColumnHide(Fields.EmployeeClassCode.ToString, True)
                        SuGrid.ColumnCellActivation(Fields.ShiftDescription.ToString, Activation.ActivateOnly, 0)
                        SuGrid.ColumnCellActivation(Fields.CertificationDescription.ToString, Activation.ActivateOnly, 0)
                        Call SuGrid.ColumnCellActivation(Fields.EmployeeClassDescription.ToString, Activation.ActivateOnly, 0)
                        Call SuGrid.ColumnCellActivation(Fields.Objectives.ToString, Activation.ActivateOnly, 0)
                        Call SuGrid.ColumnCellActivation(Fields.ExperienceYears.ToString, Activation.ActivateOnly, 0)
                        Call SuGrid.ColumnCellActivation(Fields.CertificationNotes.ToString, Activation.ActivateOnly, 0)

                    Else

                        Call SuGrid.ColumnHide(Fields.LastName.ToString, True)
                        Call SuGrid.ColumnHide(Fields.FirstName.ToString, True)
                        SuGrid.ColumnLength(Fields.PositionIncreasePercent.ToString, 6, 0)
                        Call SuGrid.SetColumnFormat(Fields.PositionIncreasePercent.ToString, "###0.0000", 0)
                        Call SuGrid.DropDownList(0, Fields.PayrollEmployeeKey.ToString, Fields.EmployeeKey.ToString, Fields.EmployeeID.ToString, Fields.EmployeeID.ToString, "Employee ID", EditTypes.suCode, 12, True, False, "")
                    End If

                ' Both the maximum and the plain increase percentages use the four-decimal format,
                ' but only the maximum gets a length here.
                Case Procedures.Search.RunFindVacancyIDSearchCriteria.ToString
                    SuGrid.ColumnLength(Fields.PositionMaximumIncreasePercent.ToString, 6, 0)
                    Call SuGrid.SetColumnFormat(Fields.PositionMaximumIncreasePercent.ToString, "###0.0000", 0)

                    Call SuGrid.SetColumnFormat(Fields.PositionIncreasePercent.ToString, "###0.0000", 0)
                    Call SuGrid.ColumnHide(Fields.LastName.ToString, True)
                    Call SuGrid.ColumnHide(Fields.FirstName.ToString, True)

                    Call SuGrid.ColumnHide(Fields.ShiftCode.ToString, True)
                    Call SuGrid.ColumnHide(Fields.CertificationCode.ToString, True)
                    Call SuGrid.ColumnHide(Fields.EmployeeClassCode.ToString, True)
                Case Procedures.Select.SelectPositionTitleProfile.ToString
                    Call SuGrid.ColumnHide(Fields.PositionTitleCode.ToString, True)
                    Call SuGrid.ColumnHide(Fields.EmployeeClassCode.ToString, True)
                    Call SuGrid.ColumnHide(Fields.ShiftCode.ToString, True)
                    Call SuGrid.DropDownList(0, Fields.PositionTitleKey.ToString, Fields.PositionTitleName.ToString, EditTypes.suCode, 12, True)
                    Call SuGrid.DropDownList(0, Fields.EmployeeClassKey.ToString, Fields.EmployeeClassDescription.ToString, EditTypes.suCode, 12, False)
                    Call SuGrid.DropDownList(0, Fields.ShiftKey.ToString, Fields.ShiftDescription.ToString, EditTypes.suCode, 12, False)
                ' The evaluation type key shows its description, and extra columns with the
                ' "Validation" and "OriginalValue" suffixes are added for the position title name.
                Case Tables.PositionTitleEvaluationTypeLink.ToString
                    Call SuGrid.ColumnHide(Fields.PositionTitleGroupDescription.ToString, True)
                    Call SuGrid.ColumnHide(Fields.PositionTitleEvaluationDate.ToString, True)
                    Call SuGrid.ColumnHide(Fields.PositionTitleEvaluationCode.ToString, True)
                    Call SuGrid.DropDownList(0, Fields.PositionTitleEvaluationTypeKey.ToString, Fields.EvaluationTypeKey.ToString, Fields.EvaluationTypeDescription.ToString, "", "Position Title Evaluation Type ID", EditTypes.suCode, 12, False, False, "")
                    Call SuGrid.ColumnAdd(Fields.PositionTitleName.ToString & "Validation", True)
                    Call SuGrid.ColumnAdd(Fields.PositionTitleName.ToString & "OriginalValue", True)
                Case Procedures.Select.SelectPositionTitleEvaluation.ToString, Procedures.Search.RunFindPositionTitleIDSearchCriteria.ToString
                    Call SuGrid.ColumnHide(Fields.PositionTitleEvaluationDate.ToString, True)
                    Call SuGrid.ColumnHide(Fields.PositionTitleEvaluationCode.ToString, True)
                    Call SuGrid.DropDownList(0, Fields.PositionTitleEvaluationTypeKey.ToString, Fields.EvaluationTypeKey.ToString, Fields.EvaluationTypeDescription.ToString, "", "Position Title Evaluation Type ID", EditTypes.suCode, 12, False, False, "")
                    Call SuGrid.DropDownList(0, Fields.PositionTitleGroupKey.ToString, Fields.PositionTitleGroupDescription.ToString, EditTypes.suCode, 12, True)
                Case Procedures.Select.SelectQuestionChoice.ToString
                    ' The question number column is shown through its lookup list.
                    Call GridLookupValueList(SuGrid1, LookUpValues.LookUpListDescriptions.ListEvaluationQuestionNumber, Fields.PositionTitleEvaluationQuestionNumber, False)
                Case Tables.CertificationSection.ToString
                    Call SuGrid.ColumnHide(Fields.CertificationDescription.ToString, True)
                    Call SuGrid.ColumnHide(Fields.CertificationCode.ToString, True)
                    Call SuGrid.ColumnAdd(Fields.SectionDescription.ToString & "Validation", True)
                    Call SuGrid.ColumnAdd(Fields.SectionDescription.ToString & "OriginalValue", True)
                Case Procedures.Select.SelectSectionCertification.ToString
                    Call SuGrid.ColumnHide(Fields.CertificationCode.ToString, True)
                    Call SuGrid.DropDownList(0, Fields.CertificationKey.ToString, Fields.CertificationDescription.ToString, EditTypes.suCode, 12, True)
                    Call SuGrid.ColumnAdd(Fields.SectionDescription.ToString & "Validation", True)
                    Call SuGrid.ColumnAdd(Fields.SectionDescription.ToString & "OriginalValue", True)
                Case Procedures.Select.SelectSchool.ToString
                    Call SuGrid.ColumnHide(Fields.SchoolTypeCode.ToString, True)
                    Call SuGrid.DropDownList(0, Fields.SchoolTypeKey.ToString, Fields.SchoolTypeDescription.ToString, EditTypes.suCode, 12, True)
                Case Tables.SchoolTypeLink.ToString
                    Call SuGrid.ColumnHide(Fields.SchoolTypeDescription.ToString, True)
                    Call SuGrid.ColumnHide(Fields.SchoolTypeCode.ToString, True)
                    Call SuGrid.ColumnAdd(Fields.SchoolDescription.ToString & "Validation", True)
                    Call SuGrid.ColumnAdd(Fields.SchoolDescription.ToString & "OriginalValue", True)
                Case Procedures.Select.SelectEmployeeList.ToString
                    ' A boolean (checkbox)field must be the first column displayed in a grid
                    If SuGrid.DataView.Table.Columns.IndexOf(Fields.SelectedFlag.ToString) < 0 Then
                        Call SuGrid.DataView.Table.Columns.Add(Fields.SelectedFlag.ToString, GetType(System.Boolean))
                    End If
                    Call SuGrid.ColumnVisiblePositionSet(Fields.SelectedFlag.ToString, 0)
                    Call SuGrid.ColumnStyle(Fields.SelectedFlag.ToString, ColumnStyle.CheckBox)
                Case Tables.Training.ToString
                    SuGrid.ColumnHide(Fields.TrainingTypeDescription.ToString, True)
                    SuGrid.ColumnHide(Fields.TrainingTypeCode.ToString, True)
                    Call SuGrid.ColumnAdd(Fields.TrainingCourseDescription.ToString & "Validation", True)
                    Call SuGrid.ColumnAdd(Fields.TrainingCourseDescription.ToString & "OriginalValue", True)
                    SuGrid.ColumnLength(Fields.TrainingLocation.ToString, 50, 0)
                Case Procedures.Select.SelectTraining.ToString
                    SuGrid.DropDownList(0, Fields.TrainingTypeKey.ToString, Fields.TrainingTypeDescription.ToString, EditTypes.suCode, 12, True)
                    SuGrid.ColumnHide(Fields.TrainingTypeCode.ToString, True)
                    SuGrid.ColumnLength(Fields.TrainingLocation.ToString, 50, 0)
                Case Tables.EmployeeSelection.ToString
                    ' The employee selection grid is changed only on the employee-select form;
                    ' elsewhere it keeps only the common formatting from above.
                    If SuGrid.ParentForm.Name = Forms.EmployeeSelect.ToString Then
                        SuGrid.DropDownList(0, Fields.PayrollEmployeeKey.ToString, Fields.EmployeeKey.ToString, Fields.EmployeeID.ToString, Fields.EmployeeID.ToString, "Employee ID", EditTypes.suCode, 12, True, False, "")
                        SuGrid.ColumnCellActivation(Fields.LastName.ToString, Activation.ActivateOnly, 0)
                        SuGrid.ColumnCellActivation(Fields.FirstName.ToString, Activation.ActivateOnly, 0)
                        SuGrid.ColumnCellActivation(Fields.PhoneNumber.ToString, Activation.ActivateOnly, 0)
                        SuGrid.ColumnLength(Fields.MiscellaneousCode.ToString, 5, 0)
                    End If
                Case Procedures.Search.RunFindSectionIDSearchCriteria.ToString
                    SuGrid.ColumnHide(Fields.SectionCode.ToString, True)
                    SuGrid.ColumnHide(Fields.CertificationCode.ToString, True)
                Case Tables.Contact.ToString, Procedures.Select.SelectContact.ToString
                    SuGrid.ColumnLength(Fields.PhysicalAddress.ToString, 100, 0)
                    SuGrid.ColumnLength(Fields.ContactName.ToString, 100, 0)
                    SuGrid.ColumnLength(Fields.PhysicalAddress.ToString, 100, 0)
                    SuGrid.ColumnLength(Fields.ContactEmail.ToString, 100, 0)
                    SuGrid.ColumnLength(Fields.ContactPhone.ToString, 30, 0)
                    ' The contact phone is capped at 30 characters and given the phone edit type.
                    SuGrid.ColumnEditTypeSet(Fields.ContactPhone.ToString, EditTypes.suPhone)
                Case Procedures.Select.SelectEmployeeSection.ToString
                    ' Name, certification, section and shift code columns are hidden for the
                    ' employee section list.
                    Call SuGrid.ColumnHide(Fields.LastName.ToString, True)
                    Call SuGrid.ColumnHide(Fields.FirstName.ToString, True)
                    Call SuGrid.ColumnHide(Fields.CertificationCode.ToString, True)
                    Call SuGrid.ColumnHide(Fields.SectionCode.ToString, True)
                    Call SuGrid.ColumnHide(Fields.ShiftCode.ToString, True)
                Case Else
                    ' Sources not listed here get the base class configuration, after the common
                    ' formatting and description length already applied.
                    MyBase.SetControlProperties(SuGrid1)
            End Select

            ' The Grid is now "Initialized", allowing changes to column properties such as the header captions
            SuGrid.Initialized = True
            ' Releases only the local alias; the grid itself, referenced by the ByRef parameter,
            ' keeps every setting made above.
            SuGrid = Nothing

        Catch ex As Exception
            ' Exceptions are logged only while the owning form is open and not closing; with no
            ' form, or during close, they are dropped, and the grid is left without the
            ' Initialized flag.
            If SuGrid1.SasForm IsNot Nothing AndAlso SuGrid1.SasForm.FormIsClosing = False Then
                Call LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
            End If
        End Try
    End Sub

End Class
