' Handles three HR grid hooks: per-row setup when rows are shown, parent/child bands for the
' certificates grid, and extra work after a cell is validated. Each override picks its case from
' the grid's table name or the edited column key, and anything not listed goes to the base class.
' For position budget rows, SetGridRow and ValidateAdditional share one cache of entity dropdowns
' in the grid's DropDownCollection, keyed by the JobPositionID cell text, so rows with the same
' position reuse one dropdown. Option Compare Text makes every string comparison here
' case-insensitive, including Select Case on table names and column keys. Exceptions are logged
' and not rethrown.
Option Compare Text
Imports JalnoRen.SasInterfaces
Imports JalnoRen.SasBusinessEventArgs
Imports System.Data.SqlClient

Imports JalnoRen.SasControls
Imports JalnoRen.SasReportControls
Imports NortaNix
Partial Public Class HumanResources : Inherits JalnoRen.Business.SasBusiness

    ''' <summary>
    ''' Runs the per-row setup for the grid's table. Most cases only replace DBNull checkbox values
    ''' with a default, so new rows start with a definite True or False. Position budget rows also
    ''' get an entity dropdown.
    ''' </summary>
    Friend Overrides Sub SetGridRow(ByRef suGrid1 As JalnoRen.SasControls.SuGrid, ByRef GridRow As Infragistics.Win.UltraWinGrid.UltraGridRow)
        Try
            With GridRow
                Select Case suGrid1.DataTableName
                    Case SU.Tables.HumanResourcePositionsBudget
                        ' Finds the entities that can be chosen for this row's EntityName cell. A
                        ' Nothing or empty view means there is nothing to pick, so the cell is
                        ' locked instead of being given an empty list.
                        Dim entityDataView As DataView = Me.SearchDataView(suGrid1, GridRow.Cells(SU.Fields.EntityName.ToString), SU.Fields.EntityName.ToString, "", True)
                        If entityDataView Is Nothing OrElse entityDataView.Count = 0 Then
                            ' ActivateOnly lets the cell take focus but not be edited. Clearing
                            ' ValueList also removes any dropdown attached while the row had
                            ' another position.
                            .Cells(SU.Fields.EntityName.ToString).Activation = Infragistics.Win.UltraWinGrid.Activation.ActivateOnly
                            .Cells(SU.Fields.EntityName.ToString).ValueList = Nothing
                            ' Exit Select leaves the table Select Case and skips the dropdown
                            ' binding below. Nothing else runs for this row.
                            Exit Select
                        End If
                        ' The position text is the cache key. For example, two rows with position
                        ' "12" share one dropdown, and a row with "15" gets its own.
                        Dim currentAssociationKey As String = .Cells(SU.Fields.JobPositionID.ToString).Text
                        Dim gridDropDown As suGridDropDown = suGrid1.DropDownCollection(currentAssociationKey)
                        If gridDropDown Is Nothing Then
                            ' Built only on the first use of this key. Column auto-complete is set
                            ' up only then too, so later rows with the same position don't repeat
                            ' it.
                            gridDropDown = suGrid1.DropDownControl(0, SU.Fields.EntityName.ToString, SU.Fields.EntityKey.ToString, 30, entityDataView, currentAssociationKey, False)
                            suGrid1.DropDownCollection(currentAssociationKey) = gridDropDown
                            suGrid1.ColumnAutoCompleteMode(.Band.Index, SU.Fields.EntityName.ToString)
                        Else
                            ' A cached dropdown gets the view just searched, so its rows match
                            ' this row's search rather than the one it was built with.
                            gridDropDown.SearchDataView = entityDataView
                        End If
                        .Cells(SU.Fields.EntityName.ToString).ValueList = gridDropDown
                        .Cells(SU.Fields.EntityName.ToString).Activation = Infragistics.Win.UltraWinGrid.Activation.AllowEdit
                    Case SU.Tables.HumanResourceCardAccess
                        ' New card access rows default to active.
                        If .Cells(SU.Fields.IsActive.ToString).Value Is DBNull.Value Then
                            .Cells(SU.Fields.IsActive.ToString).Value = True
                        End If
                    Case SU.Tables.CertificateEndorsements
                        If .Cells(SU.Fields.IsActive.ToString).Value Is DBNull.Value Then
                            .Cells(SU.Fields.IsActive.ToString).Value = True
                        End If
                    Case SU.Tables.HumanResourceContactPersons
                        ' Both contact flags default to False so the checkboxes never show an
                        ' undefined state.
                        If .Cells(SU.Fields.UnemploymentCheckClaimant.ToString).Value Is DBNull.Value Then
                            .Cells(SU.Fields.UnemploymentCheckClaimant.ToString).Value = False
                        End If
                        If .Cells(SU.Fields.IsAddressCommunication.ToString).Value Is DBNull.Value Then
                            .Cells(SU.Fields.IsAddressCommunication.ToString).Value = False
                        End If
                        ' Age is shown only when a birth date exists and the grid has an Age
                        ' column. A missing birth date leaves Age as it was.
                        If Not .Cells(SU.Fields.BirthDate.ToString).Value Is DBNull.Value Then
                            If suGrid1.ColumnExists("Age") Then
                                .Cells("Age").Value = EVDEREL.EVDERELDates.AgeInYears(.Cells(SU.Fields.BirthDate.ToString).Value)
                            End If
                        End If
                    Case SU.Tables.HumanResourceDeductiblePeriods
                        If .Cells(SU.Fields.IsClosed.ToString).Value Is DBNull.Value Then
                            .Cells(SU.Fields.IsClosed.ToString).Value = False
                            ' Update commits the defaulted value to the underlying data source
                            ' right away. It happens only when the default was applied.
                            GridRow.Update()
                        End If
                    Case SU.Tables.HumanResourceDigitalIDs
                        If .Cells(SU.Fields.IsActive.ToString).Value Is DBNull.Value Then
                            .Cells(SU.Fields.IsActive.ToString).Value = True
                        End If
                        ' Digital ID rows are committed every time, whether or not a default was
                        ' written.
                        GridRow.Update()
                    Case SU.Tables.HumanResourceDisciplinarySanctionTypes
                        ' The sanction class ID and description lock each other, and the ID is
                        ' checked first. For example, ID 3 makes the description read-only. ID 0
                        ' with a positive description value makes the ID read-only. Both are
                        ' editable only when neither is positive. The branch that locks one cell
                        ' doesn't reset the other cell's activation.
                        If EVDEREL.EVDERELNumbers.IntegerValue(.Cells(SU.Fields.SanctionClassID.ToString).Value) > 0 Then
                            .Cells(SU.Fields.SanctionClassDescription.ToString).Activation = Infragistics.Win.UltraWinGrid.Activation.ActivateOnly
                        ElseIf EVDEREL.EVDERELNumbers.IntegerValue(.Cells(SU.Fields.SanctionClassDescription.ToString).Value) > 0 Then
                            .Cells(SU.Fields.SanctionClassID.ToString).Activation = Infragistics.Win.UltraWinGrid.Activation.ActivateOnly
                        Else
                            .Cells(SU.Fields.SanctionClassID.ToString).Activation = Infragistics.Win.UltraWinGrid.Activation.AllowEdit
                            .Cells(SU.Fields.SanctionClassDescription.ToString).Activation = Infragistics.Win.UltraWinGrid.Activation.AllowEdit
                        End If
                    Case SU.Tables.HumanResourceDocumentTypes
                        If .Cells(SU.Fields.IsActive.ToString).Value Is DBNull.Value Then
                            .Cells(SU.Fields.IsActive.ToString).Value = True
                        End If
                    Case SU.Tables.HumanResourceExitInterviewLabels
                        If .Cells(SU.Fields.IsMandatory.ToString).Value Is DBNull.Value Then
                            .Cells(SU.Fields.IsMandatory.ToString).Value = False
                        End If

                    Case SU.Tables.HumanResourceJobDescriptions
                        If .Cells(SU.Fields.CanSelectNodeOnEssentials.ToString).Value Is DBNull.Value Then
                            .Cells(SU.Fields.CanSelectNodeOnEssentials.ToString).Value = False
                        End If

                    ' Tables not listed here use the base class setup.
                    Case Else
                        MyBase.SetGridRow(suGrid1, GridRow)
                End Select
            End With
        Catch ex As Exception
            ' Errors are logged only while the form is open and not closing. If SasForm is
            ' Nothing, the exception is swallowed without a log entry.
            If Not suGrid1.SasForm Is Nothing AndAlso suGrid1.SasForm.FormIsClosing = False Then
                LogSystemException(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Only the certificates grid needs a three-level layout: certificates, then certificate types,
    ''' then endorsements. Other grids use the base implementation.
    ''' </summary>
    Friend Overrides Sub SetMultiBandGrid(ByVal suGrid1 As SuGrid, ByVal suDataControl1 As SuDataControl)
        Try
            With suGrid1
                Select Case .DataTableName
                    Case SU.Tables.Certificates
                        Dim certificatesDataSet As DataSet = suDataControl1.EditDataSet
                        With certificatesDataSet
                            ' Relations are added only once per EditDataSet. A second Add with the
                            ' same relation name would throw, so calling this again with the same
                            ' dataset just rebinds.
                            If .Relations.Count = 0 Then
                                ' Links each certificate to its type through CertificateTypeID.
                                ' With the default constraint creation, the parent column values
                                ' must be unique and child rows must match a parent, or adding the
                                ' relation fails.
                                .Relations.Add(New DataRelation("CertificateTypesRelation", New DataColumn() {.Tables(SU.Procedures.[Select].Certificates.ToString).Columns(SU.Fields.CertificateTypeID.ToString)}, New DataColumn() {.Tables(SU.Tables.HumanResourceCertificateTypes.ToString).Columns(SU.Fields.CertificateTypeID.ToString)}))
                                ' Endorsements are matched on the pair (CertificateTypeID,
                                ' EndorsementTypeID). An endorsement shows under a type row only
                                ' when both values agree.
                                .Relations.Add(New DataRelation("EndorsementTypesRelation", New DataColumn() {.Tables(SU.Tables.HumanResourceCertificateTypes.ToString).Columns(SU.Fields.CertificateTypeID.ToString), .Tables(SU.Tables.HumanResourceCertificateTypes.ToString).Columns(SU.Fields.EndorsementTypeID.ToString)}, New DataColumn() {.Tables(SU.Tables.CertificateEndorsements.ToString).Columns(SU.Fields.CertificateTypeID.ToString), .Tables(SU.Tables.CertificateEndorsements.ToString).Columns(SU.Fields.EndorsementTypeID.ToString)}))
                            End If
                        End With
                        ' The dataset is bound only after the relations exist, so the grid creates
                        ' the child bands from them.
                        .SetDataSource(certificatesDataSet)
                        ' CheckOnExpand shows the expand indicator until a row is opened, then
                        ' keeps it only if child rows were actually found.
                        .DisplayLayout.Override.ExpansionIndicator = Infragistics.Win.UltraWinGrid.ShowExpansionIndicator.CheckOnExpand
                    Case Else
                        MyBase.SetMultiBandGrid(suGrid1, suDataControl1)
                End Select
            End With
        Catch ex As Exception
            ' Unlike SetGridRow, this logs every exception, even while the form is closing.
            LogSystemException(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

 

    ''' <summary>
    ''' Runs after a cell passes validation and copies the looked-up values into the row. dr is
    ''' ByRef and is replaced by ValidateAdditionalRow's result, so callers see the refreshed row.
    ''' It returns False only when a duplicate check fails or an exception occurs.
    ''' </summary>
    Friend Overrides Function ValidateAdditional(ByVal suGrid1 As JalnoRen.SasControls.SuGrid, ByVal suGridCell As Infragistics.Win.UltraWinGrid.UltraGridCell, ByRef dr As System.Data.DataRow) As Boolean
        Try
            dr = Me.ValidateAdditionalRow(suGrid1, suGridCell, dr)
            ' Payroll period and frequency columns are handled before anything else. They copy
            ' four values from dr, then check for duplicates only if one of them is the grid's
            ' non-duplicable column.
            Select Case suGridCell.Column.Key
                Case SU.Fields.PayrollPeriodID.ToString, SU.Fields.PayFrequencyID.ToString
                    suGrid1.ColumnValue(suGridCell.Row, SU.Fields.PayrollDateID.ToString) = dr.Item(SU.Fields.PayrollDateID.ToString)
                    suGrid1.ColumnValue(suGridCell.Row, SU.Fields.PayrollDescriptionID.ToString) = dr.Item(SU.Fields.PayrollDescriptionID.ToString)
                    suGrid1.ColumnValue(suGridCell.Row, SU.Fields.FiscalTemplateID.ToString) = dr.Item(SU.Fields.FiscalTemplateID.ToString)
                    suGrid1.ColumnValue(suGridCell.Row, SU.Fields.IsActive.ToString) = dr.Item(SU.Fields.IsActive.ToString)
                    If suGridCell.Column.Key = suGrid1.NonDuplicableFieldName.ToString Then
                        If Me.ValidateNonDuplicableField(suGrid1, suGridCell) = False Then
                            Return False
                        End If
                    End If
                    Return True
                Case Else
                    ' Case order matters: the non-duplicable column is tested first. If it happens
                    ' to equal one of the keys below, only the duplicate check and the cases
                    ' nested under it run for that column.
                    Select Case suGridCell.Column.Key
                        Case suGrid1.NonDuplicableFieldName.ToString
                            If Me.ValidateNonDuplicableField(suGrid1, suGridCell) = False Then
                                Return False
                            End If
                            Select Case suGridCell.Column.Key
                                Case SU.Fields.JobPositionID.ToString
                                    If suGrid1.DataTableName = SU.Tables.HumanResourcePositionsBudget Then
                                        ' This search uses the EntityKey column, unlike the row
                                        ' setup, which searches through EntityName.
                                        Dim entityDataView As DataView = Me.SearchDataView(suGrid1, suGridCell, SU.Fields.EntityKey.ToString, "", True)
                                        If entityDataView Is Nothing OrElse entityDataView.Count = 0 Then
                                            suGridCell.Row.Cells(SU.Fields.EntityName.ToString).Activation = Infragistics.Win.UltraWinGrid.Activation.ActivateOnly
                                            suGridCell.Row.Cells(SU.Fields.EntityName.ToString).ValueList = Nothing
                                            ' If the new position has no entities, the chosen
                                            ' entity is also cleared, not just locked. A stale
                                            ' entity from the old position can't stay on the row.
                                            suGridCell.Row.Cells(SU.Fields.EntityName.ToString).Value = DBNull.Value
                                            ' This Exit Select leaves the column-key Select inside
                                            ' this branch. Execution continues at the Return True
                                            ' that follows, so a position with no entities still
                                            ' validates successfully.
                                            Exit Select
                                        End If
                                        ' The entity text is captured before the new dropdown is
                                        ' attached, so it can be compared once the display is
                                        ' rebuilt.
                                        Dim currentAssociationKey As String = suGridCell.Row.Cells(SU.Fields.EntityName.ToString).Text
                                        Dim currentDataLookUpKey As String = suGridCell.Row.Cells(SU.Fields.JobPositionID.ToString).Text
                                        ' Uses the same JobPositionID-keyed cache as SetGridRow. A
                                        ' cached dropdown is reused as it is, without being given
                                        ' the new view.
                                        Dim gridDropDown As suGridDropDown = suGrid1.DropDownCollection(currentDataLookUpKey)
                                        If gridDropDown Is Nothing Then
                                            gridDropDown = suGrid1.DropDownControl(0, SU.Fields.EntityName.ToString, SU.Fields.EntityKey.ToString, 30, entityDataView, currentDataLookUpKey, False)
                                            suGrid1.DropDownCollection(currentDataLookUpKey) = gridDropDown
                                        End If
                                        suGridCell.Row.Cells(SU.Fields.EntityName.ToString).ValueList = gridDropDown
                                        suGridCell.Row.Cells(SU.Fields.EntityName.ToString).Activation = Infragistics.Win.UltraWinGrid.Activation.AllowEdit
                                        ' If the same stored value displays different text once
                                        ' the new dropdown is attached, the selection came from
                                        ' another position's list and is cleared.
                                        If Not (currentAssociationKey = suGridCell.Row.Cells(SU.Fields.EntityName.ToString).Text) Then
                                            suGridCell.Row.Cells(SU.Fields.EntityName.ToString).Value = DBNull.Value
                                        End If
                                    End If
                                Case SU.Fields.PayrollPeriodKey.ToString
                                    ' The lookup runs only for grids that show the closed flag.
                                    If suGrid1.ColumnExists(SU.Fields.IsPayrollPeriodClosed.ToString) Then
                                        Dim paramList(1) As SqlParameter
                                        paramList(0) = New SqlParameter("@EntityKey", suGridCell.Value)
                                        paramList(1) = New SqlParameter("@OtherCommunication", 1)
                                        Dim drPayrollPeriod As DataRow = Me.GetDataRow(SU.Procedures.[Select].PayrollPeriodClosingLog.ToString, paramList)
                                        ' Any row returned from the closing log counts as closed.
                                        ' No row (Nothing) sets the flag to False.
                                        suGridCell.Row.Cells(SU.Fields.IsPayrollPeriodClosed.ToString).Value = drPayrollPeriod IsNot Nothing  'closed
                                    End If
                            End Select
                            Return True
                        ' On a budget row, changing the entity refreshes the salary figures from
                        ' dr. Any other table falls through to Return True without changes.
                        Case SU.Fields.EntityKey.ToString, SU.Fields.EntityName.ToString
                            If suGrid1.DataTableName = SU.Tables.HumanResourcePositionsBudget Then
                                ' An entity value of 0 means none is chosen, so all figures are
                                ' blanked.
                                If EVDEREL.EVDERELNumbers.IntegerValue(suGridCell.Row.Cells(SU.Fields.EntityName.ToString).Value) = 0 Then
                                    suGridCell.Row.Cells(SU.Fields.NetValue.ToString).Value = DBNull.Value
                                    suGridCell.Row.Cells(SU.Fields.OtherValue.ToString).Value = DBNull.Value
                                    suGridCell.Row.Cells(SU.Fields.TotalValue.ToString).Value = DBNull.Value
                                    suGridCell.Row.Cells(SU.Fields.TotalValue.ToString).Value = DBNull.Value
                                    suGridCell.Row.Cells(SU.Fields.WithoutValue.ToString).Value = DBNull.Value
                                Else
                                    suGridCell.Row.Cells(SU.Fields.NetValue.ToString).Value = dr.Item(SU.Fields.NetValue.ToString)
                                    suGridCell.Row.Cells(SU.Fields.OtherValue.ToString).Value = dr.Item(SU.Fields.OtherValue.ToString)
                                    ' The total is recomputed when at least one part is present.
                                    ' For example, net 1000 and other 250 give 1250. If both are
                                    ' DBNull, TotalValue keeps its previous value.
                                    If Not dr.Item(SU.Fields.NetValue.ToString) Is DBNull.Value Or Not dr.Item(SU.Fields.OtherValue.ToString) Is DBNull.Value Then
                                        suGridCell.Row.Cells(SU.Fields.TotalValue.ToString).Value = EVDEREL.EVDERELNumbers.DecimalValue(dr, SU.Fields.NetValue.ToString) + EVDEREL.EVDERELNumbers.DecimalValue(dr, SU.Fields.OtherValue.ToString)
                                    End If
                                    suGridCell.Row.Cells(SU.Fields.WithoutValue.ToString).Value = dr.Item(SU.Fields.WithoutValue.ToString)
                                End If
                            End If

                        Case SU.Fields.PayrollPeriodID.ToString, SU.Fields.PayFrequencyID.ToString
                            suGrid1.ColumnValue(suGridCell.Row, SU.Fields.PayrollDateID.ToString) = dr.Item(SU.Fields.PayrollDateID.ToString)
                            suGrid1.ColumnValue(suGridCell.Row, SU.Fields.PayrollDescriptionID.ToString) = dr.Item(SU.Fields.PayrollDescriptionID.ToString)
                            suGrid1.ColumnValue(suGridCell.Row, SU.Fields.FiscalTemplateID.ToString) = dr.Item(SU.Fields.FiscalTemplateID.ToString)
                            suGrid1.ColumnValue(suGridCell.Row, SU.Fields.IsActive.ToString) = dr.Item(SU.Fields.IsActive.ToString)
                            Return True
                        ' Node details are copied only when NodeJobPositionID is 0 or less.
                        ' Otherwise the row is left untouched and still validates as True.
                        Case SU.Fields.NodeKey.ToString
                            If EVDEREL.EVDERELNumbers.IntegerValue(suGridCell.Row.Cells(SU.Fields.NodeJobPositionID.ToString).Value) <= 0 Then
                                suGrid1.ColumnValue(suGridCell.Row, SU.Fields.NodeKey.ToString) = dr.Item(SU.Fields.NodeKey.ToString)
                                ' NodeCenterName is first filled from NodeDepartmentID. Both
                                ' branches below overwrite it, so its final value comes from the
                                ' department lookup or DBNull.
                                suGrid1.ColumnValue(suGridCell.Row, SU.Fields.NodeCenterName.ToString) = dr.Item(SU.Fields.NodeDepartmentID.ToString)
                                suGrid1.ColumnValue(suGridCell.Row, SU.Fields.CenterName.ToString) = dr.Item(SU.Fields.CenterName.ToString)
                                suGrid1.ColumnValue(suGridCell.Row, SU.Fields.DepartmentName.ToString) = dr.Item(SU.Fields.DepartmentName.ToString)
                                suGrid1.ColumnValue(suGridCell.Row, SU.Fields.SectorName.ToString) = dr.Item(SU.Fields.SectorName.ToString)
                                suGrid1.ColumnValue(suGridCell.Row, SU.Fields.FunctionName.ToString) = dr.Item(SU.Fields.FunctionName.ToString)
                                suGrid1.ColumnValue(suGridCell.Row, SU.Fields.ChildNodesAsChecks.ToString) = dr.Item(SU.Fields.ChildNodesAsChecks.ToString)
                                suGrid1.ColumnValue(suGridCell.Row, SU.Fields.ChildNodesAsRows.ToString) = dr.Item(SU.Fields.ChildNodesAsRows.ToString)
                                suGrid1.ColumnValue(suGridCell.Row, SU.Fields.Ordering.ToString) = dr.Item(SU.Fields.Ordering.ToString)
                                suGrid1.ColumnValue(suGridCell.Row, SU.Fields.OrderingDescription.ToString) = dr.Item(SU.Fields.OrderingDescription.ToString)
                                suGrid1.ColumnValue(suGridCell.Row, SU.Fields.OrganizationID.ToString) = dr.Item(SU.Fields.OrganizationID.ToString)
                                suGrid1.ColumnValue(suGridCell.Row, SU.Fields.CenterID.ToString) = dr.Item(SU.Fields.CenterID.ToString)
                                suGrid1.ColumnValue(suGridCell.Row, SU.Fields.DepartmentID.ToString) = dr.Item(SU.Fields.DepartmentID.ToString)
                                suGrid1.ColumnValue(suGridCell.Row, SU.Fields.SectorID.ToString) = dr.Item(SU.Fields.SectorID.ToString)
                                suGrid1.ColumnValue(suGridCell.Row, SU.Fields.FunctionID.ToString) = dr.Item(SU.Fields.FunctionID.ToString)
                                suGrid1.ColumnValue(suGridCell.Row, SU.Fields.IsActive.ToString) = dr.Item(SU.Fields.IsActive.ToString)
                                ' A positive department ID triggers a BusinessUnitDepartments
                                ' lookup by key for the center name and ID. Without one, both node
                                ' center columns are cleared.
                                If EVDEREL.EVDERELNumbers.IntegerValue(dr.Item(SU.Fields.NodeDepartmentID.ToString)) > 0 Then
                                    Dim drDepartment As DataRow = Me.GetDataRow(SU.Procedures.[Select].BusinessUnitDepartments.ToString, New SqlParameter() {New SqlParameter("@Key", dr.Item(SU.Fields.NodeDepartmentID.ToString)), New SqlParameter("@ID", DBNull.Value)})
                                    suGrid1.ColumnValue(suGridCell.Row, SU.Fields.NodeCenterName.ToString) = drDepartment.Item(SU.Fields.BusinessUnitCenterName.ToString)
                                    suGrid1.ColumnValue(suGridCell.Row, SU.Fields.NodeCenterID.ToString) = drDepartment.Item(SU.Fields.BusinessUnitCenterID.ToString)
                                Else
                                    suGrid1.ColumnValue(suGridCell.Row, SU.Fields.NodeCenterName.ToString) = DBNull.Value
                                    suGrid1.ColumnValue(suGridCell.Row, SU.Fields.NodeCenterID.ToString) = DBNull.Value
                                End If
                                ' Ordering type fields are reset whenever a new node is applied.
                                suGrid1.ColumnValue(suGridCell.Row, SU.Fields.OrderingTypeID.ToString) = DBNull.Value
                                suGrid1.ColumnValue(suGridCell.Row, SU.Fields.OrderingTypeDescription.ToString) = DBNull.Value
                                ' Tags the row with ValidationCodes.InainteDeFetch after the node
                                ' values are copied.
                                suGridCell.Row.Tag = SasControls.ValidationCodes.InainteDeFetch
                            End If
                            Return True
                        Case SU.Fields.DocumentTypeID.ToString, SU.Fields.DocumentTypeName.ToString
                            ' The code is copied from dr's TypeCode into DocumentTypeCode. The
                            ' method then returns True from the end of the outer Select.
                            suGrid1.ColumnValue(suGridCell.Row, SU.Fields.DocumentTypeCode.ToString) = dr.Item(SU.Fields.TypeCode.ToString)
                        Case Else
                            ' Columns not handled here are validated by the base class, and its
                            ' result is returned as it is.
                            Return MyBase.ValidateAdditional(suGrid1, suGridCell, dr)
                    End Select
            End Select
            Return True
        Catch ex As Exception
            ' After logging, the function ends without a Return, so it yields the Boolean default,
            ' False.
            LogSystemException(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Function
End Class
