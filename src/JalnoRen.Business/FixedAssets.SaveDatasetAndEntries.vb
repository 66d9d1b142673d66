' Saves, validates and looks up the fixed-asset data behind grids and entry controls, overriding
' the shared business-layer hooks and passing any case it does not handle to the base class. Grid
' saves either send batches of row keys to one list-processing stored procedure or hand the whole
' dataset to a dedicated save routine. Form saves are routed by the form's select procedure. Entry
' controls are linked through their ValidationInformation, so validating one control can fill,
' lock, filter or fail its partner control. Option Compare Text makes every string comparison here
' case-insensitive, including the Select Case on tags and the `> ""` tests.
Option Compare Text
Imports JalnoRen.SasControls
Imports JalnoRen.Data
Imports EVDEREL.EVDERELStrings
Imports NortaNix
Partial Public Class FixedAssets
    Inherits SasBusiness

#Region "Save"
    ''' <summary>
    ''' Saves a grid by its table name. For disposed assets, the keys of the matching rows are
    ''' joined into comma lists and sent to the list-processing procedure, together with the name of
    ''' the real processing procedure and the current user.
    ''' </summary>
    Friend Overrides Function SaveDataset(SuGrid1 As SuGrid, dr As DataRow) As NortaNix.UpdateResults
        Try
            Dim Results As New NortaNix.UpdateResults(0, "")
            Select Case SuGrid1.DataTableName
                Case SU.Tables.DisposedAsset
                    ' CurrentCount counts rows, not procedure calls, so the final message reports
                    ' every key that was sent across all batches.
                    Dim CurrentCount As Integer = 0
                    Dim KeyList As String = ""
                    Dim KeyName As String = ""
                    ' The array has three slots: 0 holds the procedure name, 1 the user key and 2
                    ' the key list. Slots 0 and 1 are reused for every batch call.
                    Dim Parameters(2) As SqlClient.SqlParameter
                    Parameters(1) = New System.Data.SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)
                    ' The new view wraps the grid's underlying table rather than its own view, so
                    ' the grid's current filter and sort have no effect on which rows are
                    ' processed.
                    Dim dvParentRows As DataView = New DataView()
                    dvParentRows.Table = SuGrid1.DataView.Table
                    Select Case SuGrid1.Tag.ToString
                        Case "DisposedAsset(NoGL)"
                            Parameters(0) = New System.Data.SqlClient.SqlParameter("@StoredProcedureName", SU.Procedures.Process.DisposedAssetProcess.ToString)
                            KeyName = SU.Fields.EndingAssetInfoKey.ToString
                            ' Only disposed rows whose NumberToProcess equals the grid's tag pass
                            ' this filter, so a row marked for the other process is left out.
                            dvParentRows.RowFilter = SU.Fields.Disposed.ToString & "=True And " & SU.Fields.NumberToProcess.ToString & "='" & SuGrid1.Tag.ToString & "'"
                        Case "DifferentLocation"
                            Parameters(0) = New System.Data.SqlClient.SqlParameter("@StoredProcedureName", SU.Procedures.Process.DisposedDifferentLocationToGL.ToString)
                            KeyName = SU.Fields.ActualLocationTransactionKey.ToString
                            ' The different-location pass also needs Status to be False, which
                            ' leaves out rows already handled.
                            dvParentRows.RowFilter = SU.Fields.Disposed.ToString & "=True And " & SU.Fields.NumberToProcess.ToString & "='" & SuGrid1.Tag.ToString & "' And " & SU.Fields.Status.ToString & "=False"
                    End Select
                    ' Sorting on the key column sends the keys in ascending order, both inside a
                    ' batch and from one batch to the next.
                    dvParentRows.Sort = KeyName
                    For Each drv As DataRowView In dvParentRows
                        ' Every key gets a leading comma, so the list always starts with one. For
                        ' example, keys 5 and 9 build ",5,9", which Substring(1) plus ";" turns
                        ' into "5,9;".
                        KeyList &= "," & drv(KeyName).ToString
                        CurrentCount += 1
                        ' Once the list grows past 7970 characters it is sent at once and then
                        ' emptied, so no single call carries a list much longer than that.
                        If KeyList.Length > 7970 Then
                            Parameters(2) = New System.Data.SqlClient.SqlParameter("@SubjectKeys", KeyList.Substring(1) & ";")
                            SqlHelper.ExecuteNonQuery(SystemSettings.connectionString, CommandType.StoredProcedure, SU.Procedures.Process.ProcessList.ToString, Parameters)
                            KeyList = ""
                        End If
                    Next

                    ' Sends whatever keys are left after the last full batch. An empty list means
                    ' nothing remains, or that no rows matched at all.
                    If KeyList.Length > 0 Then
                        Parameters(2) = New System.Data.SqlClient.SqlParameter("@SubjectKeys", KeyList.Substring(1) & ";")
                        SqlHelper.ExecuteNonQuery(SystemSettings.connectionString, CommandType.StoredProcedure, SU.Procedures.Process.ProcessList.ToString, Parameters)
                    End If

                    If CurrentCount > 0 Then
                        Results = New NortaNix.UpdateResults(0, CurrentCount.ToString & " record(s) updated.", NortaNix.Results.RecordsUpdated, "", CurrentCount)
                    Else
                        ' A result code of -100 with no count marks the case where no row passed
                        ' the filter.
                        Results = New NortaNix.UpdateResults(-100, "Nothing to Update.")
                    End If
                Case SU.Tables.AssetTrack_Scanner
                    Results = faAssetsScannedSave(SuGrid1.DataView.Table.DataSet)
                Case SU.Tables.FaAssetTransaction
                    ' Passes the key of the row the caller supplied, so that the transaction
                    ' procedure can target that transaction inside the dataset.
                    Results = spfaAssetTransactionsProcess(SuGrid1.DataView.Table.DataSet, dr(SU.Fields.FaAssetTransactionKey.ToString))
                Case Else
                    ' Other tables return straight from the base class and skip the shared Results
                    ' return below.
                    Return MyBase.SaveDataset(SuGrid1, dr)
            End Select
            Return Results
        Catch Ex As Exception
            Return SystemExceptionMessage(Ex)
        End Try
    End Function
    ''' <summary>
    ''' A fixed-asset form's save routine, chosen by the select procedure that the form's designer
    ''' names; other forms and data controls without a form fall back to the base class.
    ''' </summary>
    Friend Overrides Function SaveDataset(ByVal SasBaseForm1 As JalnoRen.Interfaces.ISasForms, ByVal suDataControl1 As SuDataControl) As NortaNix.UpdateResults
        Try
            ' The edit dataset is only read when a form is present. Without a form, or when the
            ' select procedure matches no case, the base class does the save.
            If SasBaseForm1 IsNot Nothing Then
                Dim ds As DataSet = suDataControl1.EditDataSet
                Select Case SasBaseForm1.ProcedureSelect
                    Case SU.Procedures.Select.Asset
                        Return FaAssetsSave(ds, suDataControl1.DataGroup, SasBaseForm1.Name, suDataControl1.UpdateOpt)
                    Case SU.Procedures.Select.FaAssetsAdjustSelect
                        Return FaAssetsAdjustSave(ds)
                    Case SU.Procedures.Select.Batch, SU.Procedures.Select.faBatchSelect
                        ' Both batch select procedures use the same batch save, keyed by the
                        ' form's batch type name.
                        Return FaBatchesSave(ds, SasBaseForm1.BatchType.ToString)
                    Case SU.Procedures.Select.faBuildingSelect
                        Return FaBuildingSave(ds)
                    Case SU.Procedures.Select.fa_classes
                        Return FaClassesSave(ds)
                    Case SU.Procedures.Select.FaConditionsSelect
                        Return FaConditionsSave(ds)
                    Case SU.Procedures.Select.FaDepartments_Select
                        Return FaDepartmentsSave(ds)
                    Case SU.Procedures.Select.FA_DISPOSAL_TYPES_SELECT
                        Return FaDisposalReasonsSave(ds)
                    Case SU.Procedures.Select.ImportFixedAssets
                        ' The import save is given the select procedure's own name as text.
                        Return FaImportSave(ds, SasBaseForm1.ProcedureSelect.ToString)
                    Case SU.Procedures.FaOwnersSelectList
                        Return FaOwnersSave(ds)
                    Case SU.Procedures.Select.FA_ROOMS
                        Return FaRoomsSave(ds)
                    Case SU.Procedures.Select.Site
                        Return FaSitesSave(ds)
                    Case SU.Procedures.Select.spfaSubClassesFormSelect
                        Return FaSubClassesSave(ds)
                End Select
            End If
            Return MyBase.SaveDataset(SasBaseForm1, suDataControl1)
        Catch ex As Exception
            Return SystemExceptionMessage(ex)
        End Try
    End Function
    ''' <summary>
    ''' Stops a processing month from being accepted when the database already holds a batch of the
    ''' same type with a later month. The check runs only for control-table entries whose
    ''' ValidationInformation holds a batch type.
    ''' </summary>
    Friend Overrides Function MonthVerify(suEntry1 As SuControlParent) As Boolean
        Try
            If suEntry1.DataTableName = SU.Tables.ControlTable Then
                If TypeOf suEntry1.ValidationInformation Is SU.LookUpValues.BatchTypes Then
                    Dim BatchType As SU.LookUpValues.BatchTypes = CType(suEntry1.ValidationInformation, SU.LookUpValues.BatchTypes)
                    Dim HasLaterBatch As Boolean = False
                    Select Case BatchType
                        ' Only depreciation, asset-addition and valuation batches are checked. Any
                        ' other batch type leaves HasLaterBatch False and goes on to the base
                        ' check.
                        Case SU.LookUpValues.BatchTypes.FaDepreciation, SU.LookUpValues.BatchTypes.FaAssetAdditions, SU.LookUpValues.BatchTypes.FaValuation
                            ' The month is parsed from the entry's text with CDate. Text that is
                            ' not a date throws, the exception is logged below, and the function
                            ' returns the Boolean default of False.
                            Dim Parameters() As System.Data.SqlClient.SqlParameter = {New System.Data.SqlClient.SqlParameter("@BatchType", BatchType.ToString), New System.Data.SqlClient.SqlParameter("@ProcessingMonth", CDate(suEntry1.TextBoxText))}
                            HasLaterBatch = CBool(SqlHelper.ExecuteScalar(SystemSettings.connectionString, CommandType.StoredProcedure, SU.Procedures.Search.FaBatchLaterProcessingMonth.ToString, Parameters))
                    End Select
                    If HasLaterBatch Then
                        ' Marks the entry as failed so the message shows on the control before the
                        ' base month check can run.
                        suEntry1.ValidationChange("There is already a batch with a later processing month.", ValidationCodes.Failed)
                        Return False
                    End If
                End If
            End If
            'ensure this happens after the above
            Return MyBase.MonthVerify(suEntry1)
        Catch Ex As Exception
            LogSystemException(Ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Function

    ''' <summary>
    ''' Writes an extra asset-transaction row for two tagged entries, with the table name built from
    ''' the transaction table plus the kind of value. Any other tag writes nothing.
    ''' </summary>
    Friend Overrides Sub SaveAdditionalValues(suEntry1 As SUEntry, drExtraValues As DataRow)
        Try
            With suEntry1
                Select Case .Tag.ToString
                    Case "ReplacementCost"
                        FaAssetTransactionSaveAdditional(.SuDataControl.EditDataSet, SU.Tables.FaAssetTransaction.ToString & SU.AdditionalSelectInfo.FaAssetTransaction_Cost.ToString, SU.LookUpValues.BatchTypes.FaAssetAdditions.ToString, SU.LookUpValues.FixedAssetRecordTypes.FixedAsset.ToString, .TextBoxValue, .TextBoxText, .SuDataControl.BatchKey)
                    Case "DepreciationAccumulated"
                        If .ParentForm.Name = SU.Forms.AdjustAsset.ToString Then
                            ' On the adjust-asset form only the change in accumulated depreciation
                            ' is recorded. An original of 1000 and a new value of 1250 record 250.
                            FaAssetTransactionSaveAdditional(.SuDataControl.EditDataSet, SU.Tables.FaAssetTransaction.ToString & SU.AdditionalSelectInfo.FaAssetTransaction_Depreciation.ToString, SU.LookUpValues.BatchTypes.FaDepreciation.ToString, SU.LookUpValues.FixedAssetRecordTypes.FixedAsset.ToString, .TextBoxValue - CDec(.OriginalText), .TextBoxText, .SuDataControl.BatchKey)
                        Else
                            FaAssetTransactionSaveAdditional(.SuDataControl.EditDataSet, SU.Tables.FaAssetTransaction.ToString & SU.AdditionalSelectInfo.FaAssetTransaction_Depreciation.ToString, SU.LookUpValues.BatchTypes.FaDepreciation.ToString, SU.LookUpValues.FixedAssetRecordTypes.FixedAsset.ToString, .TextBoxValue, .TextBoxText, .SuDataControl.BatchKey)
                        End If
                End Select
            End With
        Catch Ex As Exception
            LogSystemException(Ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
#End Region
    ''' <summary>
    ''' Builds the lookup grid filters for an entry. Saved search settings win unless the caller
    ''' asks to ignore them.
    ''' </summary>
    Friend Overrides Function SearchColumnFilters(suEntry1 As SuControlParent, IgnoreSaved As Boolean) As NortaNix.ColumnFilter()
        Try
            If suEntry1.SearchSettingsSaved And Not IgnoreSaved Then
                Return suEntry1.SearchColumnFilters()
            End If
            Select Case suEntry1.DataFieldName
                Case SU.Fields.AccountKey
                    Select Case suEntry1.DataTableName
                        Case SU.Tables.AssetCategory, SU.Tables.Product
                            Select Case suEntry1.AdditionalSelectInfo
                                Case SU.AdditionalSelectInfo.FaInventory_ReservedForInventories
                                    ' Reserved-for-inventories accounts are limited to lookup type
                                    ' key 2, and inventory accounts to type keys of 6 or more. Any
                                    ' other AccountKey case returns no filter and skips the base
                                    ' class.
                                    Return {New NortaNix.ColumnFilter(SU.Fields.LookUpTypeKey.ToString, Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, "2")}
                                Case SU.AdditionalSelectInfo.FaInventory_Inventories
                                    Return {New NortaNix.ColumnFilter(SU.Fields.LookUpTypeKey.ToString, Infragistics.Win.UltraWinGrid.FilterComparisionOperator.GreaterThanOrEqualTo, "6")}
                            End Select
                    End Select
                    Return Nothing
                Case SU.Fields.ClearingOrganization
                    ' ValidationInformation holds the linked clearing-organization control. If the
                    ' linked control has text, its legal name is the filter; if not, this entry's
                    ' own text filters on its legal name; if both are empty, there is no filter.
                    If suEntry1.ValidationInformation Is Nothing Then
                        Return Nothing
                    ElseIf CType(suEntry1.ValidationInformation, SuControlParent).TextBoxText > "" Then
                        Return {New NortaNix.ColumnFilter(SU.Fields.ClearingLegalProperName.ToString, Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, CType(suEntry1.ValidationInformation, SuControlParent).TextBoxText)}
                    ElseIf suEntry1.TextBoxText > "" Then
                        Return {New NortaNix.ColumnFilter(SU.Fields.LegalProperName.ToString, Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, suEntry1.TextBoxText)}
                    Else
                        Return Nothing
                    End If
            End Select
            Return MyBase.SearchColumnFilters(suEntry1, IgnoreSaved)

        Catch Ex As Exception
            LogSystemException(Ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
        ' Reached only after a logged exception, and it yields no filters.
        Return Nothing
    End Function
    Protected Overloads Overrides Function SearchProcedure(ByVal suEntry1 As SuControlParent, ByRef Parameters() As IDbDataParameter, ByVal FullSearch As Boolean) As String
        Try
            ' Gets the procedure name from the overload without parameters first. The cases below
            ' then only set the parameters, except Case Else, which lets the base class replace
            ' both.
            SearchProcedure = SearchProcedure(suEntry1, FullSearch)
            Select Case suEntry1.DataFieldName
                Case SU.Fields.EndingAssetInfoKey
                    Select Case suEntry1.ParentForm.Name
                        Case SU.Forms.AssetDisposal.ToString
                            ' The batch key parameter name depends on the form. On any other form,
                            ' Parameters is left as the caller passed it.
                            Parameters = New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@DisposalBatchKey", suEntry1.SuDataControl.BatchKey)}
                        Case SU.Forms.AdjustAsset.ToString
                            Parameters = New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@AdjustAssetBatchKey", suEntry1.SuDataControl.BatchKey)}
                    End Select
                Case SU.Fields.AccountKey
                    Select Case suEntry1.DataTableName
                        Case SU.Tables.AssetCategory, SU.Tables.Product
                            Select Case suEntry1.AdditionalSelectInfo
                                Case SU.AdditionalSelectInfo.FaInventory_Inventories, SU.AdditionalSelectInfo.FaInventory_ReservedForInventories
                                    ' Both inventory account searches are limited to balance-sheet
                                    ' structures.
                                    Parameters = New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@StructureTypeDescription", "Balance Sheet")}
                            End Select
                    End Select
                Case Else
                    SearchProcedure = MyBase.SearchProcedure(suEntry1, Parameters, FullSearch)
            End Select
        Catch Ex As Exception
            LogSystemException(Ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
            ' A failed lookup returns an empty procedure name after logging.
            SearchProcedure = ""
        End Try
    End Function

#Region "Validate"

    ''' <summary>
    ''' Field-specific checks run once an entry's value is known. Each listed case returns its own
    ''' result, and anything else goes to the base class.
    ''' </summary>
    Friend Overrides Function ValidateAdditional(suEntry1 As SuControlParent) As Boolean
        Try
            Select Case suEntry1.DataFieldName
                Case SU.Fields.EndingAssetInfoKey
                    ' Ending asset keys are accepted as they are, and the entry's validation state
                    ' is not touched.
                    Return True
                Case SU.Fields.TagNumber
                    ' Any row returned for the tag number means another asset already has it, so
                    ' the entry fails.
                    Dim dr As DataRow = GetDataRow(SU.Procedures.LookUp.TagNumber.ToString, "@ID", suEntry1.Text)
                    If dr IsNot Nothing Then
                        suEntry1.ValidationChange("This Tag number is already in use.", ValidationCodes.Failed)
                        Return False
                    End If
                    suEntry1.ValidationChange("", ValidationCodes.Success)
                    Return True
                Case SU.Fields.AccountKey, SU.Fields.ClearingOrganization, SU.Fields.ClearingOrganizationKey, SU.Fields.AccountRollupKey
                    ' These fields are checked against the row that was found by the entry's own
                    ' search.
                    Return ValidateAdditional(suEntry1, suEntry1.SearchDataRow)
                Case SU.Fields.Amount
                    ' An empty replacement-cost amount is filled from its linked control when that
                    ' control holds a positive value. Otherwise it is marked not validated rather
                    ' than failed, and it returns True either way.
                    If suEntry1.TextBoxText = "" AndAlso EVDEREL.EVDERELStrings.ToString(suEntry1.Tag) = "ReplacementCost" AndAlso TypeOf suEntry1.ValidationInformation Is SuControlParent Then
                        Dim suEntry2 As SuControlParent = CType(suEntry1.ValidationInformation, SuControlParent)
                        If CDec(suEntry2.TextBoxValue) > 0 Then
                            suEntry1.NewData(suEntry2.TextBoxValue, ValidationCodes.Success)
                        Else
                            suEntry1.ValidationChange("", ValidationCodes.NotValidated)
                        End If
                        Return True
                    End If
                    suEntry1.ValidationChange("", ValidationCodes.Success)
                    Return True
                Case Else
                    Return MyBase.ValidateAdditional(suEntry1)
            End Select

            Return False
        Catch Ex As Exception
            ' After logging, the function falls through and returns the Boolean default of False.
            LogSystemException(Ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Function
    ''' <summary>
    ''' Checks an entry against a looked-up row. The row is first replaced by the result of
    ''' ValidateAdditionalRow, so the later cases see that row and not the argument. Fields not
    ''' listed fall out of the Select and return False.
    ''' </summary>
    Friend Overrides Function ValidateAdditional(suEntry1 As SuControlParent, dr As DataRow) As Boolean
        Try
            dr = ValidateAdditionalRow(suEntry1, dr)
            Select Case suEntry1.DataFieldName
                Case SU.Fields.ClearingOrganizationKey
                    Return ValidateRelatedControl(suEntry1, dr)
                Case SU.Fields.ClearingOrganization
                    ' Three controls are chained: this entry's ValidationInformation is the
                    ' clearing-organization control, and that control's ValidationInformation is
                    ' the clearing-name control.
                    Dim suClearingOrg As SuControlParent = CType(suEntry1.ValidationInformation, SuControlParent)
                    Dim suClearingOrgName As SuControlParent = CType(suClearingOrg.ValidationInformation, SuControlParent)
                    ' With no row or no text, the clearing organization is unlocked, and its name
                    ' stays editable only while the organization is empty.
                    If dr Is Nothing Or suEntry1.TextBoxText = "" Then
                        suClearingOrg.Editable = True
                        suClearingOrgName.Editable = (suClearingOrg.TextBoxText = "")
                    Else
                        ' Reloads the vendor by this entry's primary key, copies its clearing
                        ' values into both linked controls, and then locks them so the two stay in
                        ' step with the vendor.
                        Dim DataRow As DataRow = GetDataRow(SU.Procedures.Select.MasterVendorSelect.ToString, "@Key", suEntry1.PrimaryKeyValue)
                        suClearingOrg.ChangeData(DataRow(suClearingOrg.TextFieldName.ToString), DataRow(suClearingOrg.DataFieldName.ToString), DataRow(suClearingOrg.RefFieldName.ToString).ToString, ValidationCodes.Success)
                        suClearingOrgName.ChangeData(DataRow(suClearingOrgName.TextFieldName.ToString), DataRow(suClearingOrgName.DataFieldName.ToString), DataRow(suClearingOrgName.RefFieldName.ToString).ToString, ValidationCodes.Success)
                        suEntry1.ValidationChange("", ValidationCodes.Success)
                        suClearingOrg.Editable = False
                        suClearingOrgName.Editable = False
                    End If
                    Return True
                Case SU.Fields.AccountRollupKey
                    Return ValidateRelatedControl(suEntry1, dr)
                Case SU.Fields.AccountKey
                    Select Case suEntry1.AdditionalSelectInfo
                        Case SU.AdditionalSelectInfo.FaInventory_Inventories, SU.AdditionalSelectInfo.FaInventory_ReservedForInventories
                            ' The inventory and reserved-for-inventories entries point at each
                            ' other, and both must be filled or both empty. When both are filled
                            ' they must also share a fund. Each outcome sets the same state on
                            ' both controls.
                            Dim suOtherInventoryEntry As SuControlParent = CType(suEntry1.ValidationInformation, SuControlParent)
                            If suEntry1.PrimaryKeyValue Is DBNull.Value Then
                                If suOtherInventoryEntry.PrimaryKeyValue Is DBNull.Value Or suOtherInventoryEntry.TextBoxText = "" Then
                                    ' Both are empty, so any fund filter is cleared from both and
                                    ' both are valid.
                                    FundFilter(suEntry1, suOtherInventoryEntry, True)
                                    suEntry1.ValidationChange("", ValidationCodes.Success)
                                    suOtherInventoryEntry.ValidationChange("", ValidationCodes.Success)
                                    Return True
                                Else
                                    ' Only the other entry is filled, so this entry is limited to
                                    ' the other entry's fund and both fail.
                                    FundFilter(suOtherInventoryEntry, suEntry1, False)
                                    suEntry1.ValidationChange("Inventories and Reserved for Inventories must balance.", ValidationCodes.Failed)
                                    suOtherInventoryEntry.ValidationChange("Inventories and Reserved for Inventories must balance.", ValidationCodes.Failed)
                                    Return False
                                End If
                            Else
                                If suOtherInventoryEntry.PrimaryKeyValue Is DBNull.Value Or suOtherInventoryEntry.TextBoxText = "" Then
                                    ' Only this entry is filled, so the other entry is limited to
                                    ' this entry's fund.
                                    FundFilter(suEntry1, suOtherInventoryEntry, False)
                                    suEntry1.ValidationChange("Inventories and Reserved for Inventories must balance.", ValidationCodes.Failed)
                                    suOtherInventoryEntry.ValidationChange("Inventories and Reserved for Inventories must balance.", ValidationCodes.Failed)
                                    Return False
                                Else
                                    Dim DataRow As DataRow
                                    DataRow = suOtherInventoryEntry.SearchDataRow
                                    ' A missing row, or one from a table whose name ends in
                                    ' "ComboSearch", is replaced by a fresh search for the other
                                    ' entry, so the fund name can be read from it.
                                    If DataRow Is Nothing OrElse DataRow.Table.TableName.EndsWith("ComboSearch") Then
                                        DataRow = SearchDataRow(suOtherInventoryEntry)
                                    End If
                                    If DataRow IsNot Nothing Then
                                        FundFilter(suEntry1, suOtherInventoryEntry, False)
                                        ' The fund names are compared as text, so the check is
                                        ' case-insensitive under Option Compare Text. If no row
                                        ' was found at all, neither control is changed and the
                                        ' code below returns True.
                                        If DataRow(SU.Fields.FundName.ToString).ToString <> dr(SU.Fields.FundName.ToString).ToString Then
                                            suEntry1.ValidationChange("Inventories and Reserved for Inventories must have the same fund.", ValidationCodes.Failed)
                                            suOtherInventoryEntry.ValidationChange("Inventories and Reserved for Inventories must have the same fund.", ValidationCodes.Failed)
                                            Return False
                                        Else
                                            suEntry1.ValidationChange("", ValidationCodes.Success)
                                            suOtherInventoryEntry.ValidationChange("", ValidationCodes.Success)
                                            Return True
                                        End If
                                    End If
                                End If
                            End If
                    End Select

                    Return True

            End Select
        Catch Ex As Exception
            LogSystemException(Ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Works only when both entries are combo entries. Clearing removes the fund filter from both.
    ''' Otherwise suEntry1's searched fund name becomes an equality filter on suEntry2, so the
    ''' filter always runs from the first argument to the second.
    ''' </summary>
    Private Sub FundFilter(suEntry1 As SuControlParent, suEntry2 As SuControlParent, Clear As Boolean)

        If TypeOf suEntry1 Is SuComboEntry AndAlso TypeOf suEntry2 Is SuComboEntry Then
            If Clear Then
                CType(suEntry1, SuComboEntry).ColumnFilterClear(SU.Fields.FundName.ToString)
                CType(suEntry2, SuComboEntry).ColumnFilterClear(SU.Fields.FundName.ToString)
            Else
                Dim FundName As String = StringValue(suEntry1.SearchDataRow, SU.Fields.FundName.ToString)
                CType(suEntry2, SuComboEntry).ColumnFilterAdd(SU.Fields.FundName.ToString, Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, FundName, True)
            End If

        End If

    End Sub
#End Region
End Class
