' Supplies the fixed-asset overrides of the SasBusiness grid and data hooks: search filters and
' titles, new-row defaults and fund checks, the asset lookup during validation, naming of
' multi-table result sets, and main-select parameters. It also holds helpers that prepare account
' and transaction rows in a DataSet, and two stored-procedure calls. Each override branches on the
' grid's DataTableName or AdditionalSelectInfo, the form name or the procedure name, and hands
' every unmatched case to the base class. ValidateAdditional relies on ValidateAdditionalRow to
' fetch the asset row whose RecordPeriodEndDateKey it copies into the grid. Option Compare Text
' makes every =, <> and Select Case string comparison in this file case-insensitive.
Option Compare Text

Imports System.Reflection
Imports JalnoRen.SasControls
Imports Infragistics.Win.UltraWinGrid
Imports JalnoRen.SasForms
Imports EVDEREL
Imports JalnoRen.Interfaces
Imports JalnoRen.Data
Imports System.Windows.Forms
Imports NortaNix
Imports System.Data.SqlClient
Imports System.Data
Imports Infragistics.Win

Partial Public Class FixedAssets
   Inherits SasBusiness

#Region "Search"

   ''' <summary>
   ''' Sets the search parameters for a column
   ''' </summary>
   ''' <param name="suGrid1"></param>
   ''' <param name="suGridCell"></param>
   ''' <param name="ColumnKey"></param>
   ''' <returns></returns>
   ''' <remarks></remarks>
   Friend Overrides Function SearchColumnFilters(ByRef suGrid1 As SuGrid, ByRef suGridCell As UltraWinGrid.UltraGridCell, ByVal ColumnKey As String) As NortaNix.ColumnFilter()

      Dim ColumnFilters() As NortaNix.ColumnFilter
      ' Any exception is logged and the function then returns Nothing, because no Return statement
      ' runs after the Catch block.
      Try
         ' Saved search settings for the column take priority, so none of the key rewriting or
         ' table-specific filters below apply to them.
         If suGrid1.SearchSettingsSaved(ColumnKey) Then
            Return suGrid1.SearchColumnFilters(ColumnKey)
         Else
            ' For the generic TextValue column, the key becomes the field name held in the same
            ' row, so the search follows the field that the cell represents. For example, an
            ' import TextFieldName of "" or "unassigned" (case does not matter) falls back to the
            ' row's SU TextFieldName cell.
            If ColumnKey = SU.Fields.TextValue.ToString And Not suGridCell Is Nothing Then
               ColumnKey = CStr(suGridCell.Row.Cells(dsImport.Fields.TextFieldName.ToString).Text)
               If ColumnKey = "" Or ColumnKey = SU.Fields.Unassigned.ToString Then
                  ColumnKey = CStr(suGridCell.Row.Cells(SU.Fields.TextFieldName.ToString).Text)
               End If
            End If
            'The only search for Import TextFields is for accounts which are limited to Whole Account Fields
            Select Case suGrid1.DataTableName
               ' Distribution grids always get exactly one TableNumber Equals filter and return
               ' from here, so the rewritten ColumnKey above is never used for these tables.
               Case SU.Tables.QueryFixedAssetTransactionDistributions, SU.Tables.FixedAssetTransactionDistributions
                  ReDim ColumnFilters(0)
                  ColumnFilters(0).ColumnKey = SU.Fields.TableNumber.ToString
                  ColumnFilters(0).FilterComparison = Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals
                  Select Case suGrid1.AdditionalSelectInfo
                     Case SU.AdditionalSelectInfo.AccountFields, SU.AdditionalSelectInfo.Import
                        ColumnFilters(0).FilterValue = 9
                     Case SU.AdditionalSelectInfo.FixedAssetFields
                        ColumnFilters(0).FilterValue = 2
                     Case Else
                        ' Any other AdditionalSelectInfo on these tables returns Nothing instead
                        ' of a filter array, and the grid's stored column filters are not
                        ' consulted.
                        ColumnFilters = Nothing
                  End Select
                  Return ColumnFilters
            End Select
         End If
         ' Every other table passes the possibly rewritten ColumnKey to the grid's own filter set.
         Return suGrid1.SearchColumnFilters(ColumnKey)

      Catch ex As Exception
         LogSystemException(ex, MethodBase.GetCurrentMethod.Name)
      End Try
   End Function

   ''' <summary>
   ''' Display Depreciation Modification Title
   ''' </summary>
   ''' <param name="suGrid1"></param>
   ''' <param name="suGridCell"></param>
   ''' <returns></returns>
   ''' <remarks></remarks>
   Friend Overrides Function SearchTitle(ByVal suGrid1 As SuGrid, ByRef suGridCell As UltraWinGrid.UltraGridCell) As String
      'First get the correct data table name
      Select Case suGrid1.DataView.Table.TableName
         ' The title is the row's Description text followed by " Search"; a Description of
         ' "Straight Line" gives "Straight Line Search".
         Case SU.Tables.QueryDepreciationModifications.ToString
            Return CStr((suGridCell.Row.Cells(SU.Fields.Description.ToString).Text + " Search"))
      End Select
      ' Any other table keeps the base class title.
      Return MyBase.SearchTitle(suGrid1, suGridCell)
   End Function

#End Region

#Region "Set Grid Row"

   ''' <summary>
   ''' Sets the initial value for TransactionType and Deposit Account Name
   ''' </summary>
   ''' <param name="suGrid1"></param>
   ''' <param name="GridRow"></param>
   ''' <remarks></remarks>
   Friend Overrides Sub SetGridRow(ByRef suGrid1 As SuGrid, ByRef GridRow As UltraWinGrid.UltraGridRow)
      Try
         ' Control properties are set up before any row is handled while the grid still reports
         ' that it is not initialized.
         If suGrid1.Initialized = False Then SetControlProperties(suGrid1)
         With GridRow
            Select Case suGrid1.DataTableName
               Case SU.Tables.FixedAssetBatches
                  Select Case suGrid1.AdditionalSelectInfo
                     Case SU.AdditionalSelectInfo.AssetReplacementCost, SU.AdditionalSelectInfo.Adjustments
                        ' Defaults are written only into the add row, so existing batch rows keep
                        ' their stored BatchKey, TransactionType and RecordType.
                        If GridRow.IsAddRow Then
                           ' The batch key comes from the grid's data control, which ties the new
                           ' row to the batch being edited.
                           .Cells(SU.Fields.BatchKey.ToString).Value = suGrid1.SuDataControl.BatchKey
                           .Cells(SU.Fields.TransactionType.ToString).Value = SU.LookUpValues.FixedAssetTransactionTypes.BatchFixedAsset.ToString
                           ' Only AssetReplacementCost gets the replacement-cost record type;
                           ' Adjustments, the only other value that reaches here, gets
                           ' BatchAdjustments.
                           If suGrid1.AdditionalSelectInfo = SU.AdditionalSelectInfo.AssetReplacementCost Then
                              .Cells(SU.Fields.RecordType.ToString).Value = SU.LookUpValues.FixedAssetRecordTypes.BatchReplacementCost.ToString
                           Else
                              .Cells(SU.Fields.RecordType.ToString).Value = SU.LookUpValues.FixedAssetRecordTypes.BatchAdjustments.ToString
                           End If
                        End If
                     Case Else
                        ' Only the batch and batch-reversal forms check fund status; other forms
                        ' leave the row unchanged.
                        Select Case suGrid1.SasForm.Name
                           Case SU.Forms.frmBatches.ToString, SU.Forms.frmBatcheReversals.ToString
                              'Validate Fund
                              If .Cells("ActiveFund").Value IsNot DBNull.Value Then
                                 'Validate Fund
                                 If Not EVDERELMisc.ToBoolean(.Cells("ActiveFund").Value) Then
                                    ' The checks run in order and only the first failure is
                                    ' reported: an inactive fund, then an inactive account, then a
                                    ' fund not yet active for the fiscal year. The message always
                                    ' goes on the FundName cell, and the grid's Tag is set to
                                    ' Invalid. A null ActiveFund skips all three checks.
                                    suGrid1.ValidationChange(.Cells(SU.Fields.FundName.ToString), "Inactive Fund", SasControls.ValidationCodes.Invalid)
                                    suGrid1.Tag = SasControls.ValidationCodes.Invalid.ToString
                                 ElseIf Not EVDERELMisc.ToBoolean(.Cells("ActiveAccount").Value) Then
                                    suGrid1.ValidationChange(.Cells(SU.Fields.FundName.ToString), "Inactive Account", SasControls.ValidationCodes.Invalid)
                                    suGrid1.Tag = SasControls.ValidationCodes.Invalid.ToString
                                 ElseIf Not EVDERELMisc.ToBoolean(.Cells("FundActiveForFiscalYear").Value) Then
                                    suGrid1.ValidationChange(.Cells(SU.Fields.FundName.ToString), "Fiscal Year not Started for Fund", SasControls.ValidationCodes.Invalid)
                                    suGrid1.Tag = SasControls.ValidationCodes.Invalid.ToString
                                 End If
                              End If
                        End Select
                  End Select
               ' Tables other than FixedAssetBatches use the base row setup.
               Case Else
                  MyBase.SetGridRow(suGrid1, GridRow)
            End Select
         End With

      Catch ex As Exception
         ' Exceptions raised while the owning form is closing are not logged; a grid with no form
         ' always logs.
         If Not suGrid1.SasForm Is Nothing Then
            If suGrid1.SasForm.FormIsClosing = False Then LogSystemException(ex, MethodBase.GetCurrentMethod.Name)
         Else
            LogSystemException(ex, MethodBase.GetCurrentMethod.Name)
         End If
      End Try
   End Sub

#End Region

#Region "Data Grd Validate Cell"

#Region "Row Validation"

   ''' <summary>
   ''' Sets the initial value for RecordPeriodEndDateKey
   ''' </summary>
   ''' <param name="suGrid1"></param>
   ''' <param name="suGridCell"></param>
   ''' <param name="dr"></param>
   ''' <returns></returns>
   ''' <remarks></remarks>
   Friend Overrides Function ValidateAdditional(ByVal suGrid1 As SuGrid, ByVal suGridCell As UltraGridCell, ByRef dr As DataRow) As Boolean
      Try
         ' dr is passed ByRef, so the caller receives the row returned by ValidateAdditionalRow,
         ' which is the looked-up asset row when an asset key column was edited.
         dr = ValidateAdditionalRow(suGrid1, suGridCell, dr)
         Select Case suGrid1.DataTableName
            ' For distribution and batch grids, the period end date key from that row is written
            ' back into the edited grid row.
            Case SU.Tables.FixedAssetTransactionDistributions, SU.Tables.QueryFixedAssetTransactionDistributions, SU.Tables.FixedAssetBatches
               'Change the distribution filed to PeriodEndDateKey
               suGridCell.Row.Cells(SU.Fields.RecordPeriodEndDateKey.ToString).Value = dr(SU.Fields.RecordPeriodEndDateKey.ToString)
         End Select
      Catch ex As Exception
         LogSystemException(ex, MethodBase.GetCurrentMethod.Name)
      End Try
      ' Returns True in every case, including after a logged exception, so the result does not
      ' show whether the lookup or the copy succeeded.
      Return True
   End Function

#End Region

#Region "Cell Validation"

   ''' <summary>
   ''' Do additional cell validation and also set RecordPeriodEndDateDateKey for Fixed Assets
   ''' </summary>
   ''' <param name="suGrid1"></param>
   ''' <param name="suGridCell"></param>
   ''' <returns></returns>
   ''' <remarks></remarks>
   Protected Overrides Function ValidateAdditionalRow(ByVal suGrid1 As SuGrid, ByVal suGridCell As UltraGridCell, ByVal dr As DataRow) As DataRow
      Try
         Select Case suGridCell.Column.Key
            ' Editing either asset key column loads that asset through FixedAssetsSelect, using
            ' the cell value as @Key. Other columns, and any exception, fall through to the base
            ' implementation.
            Case SU.Fields.FixedAssetKey.ToString, SU.Fields.AssetKey.ToString
               Return GetDataRow(SU.Procedures.Select.FixedAssetsSelect.ToString, "@Key", suGridCell.Value)
         End Select
      Catch ex As Exception
         LogSystemException(ex, MethodBase.GetCurrentMethod.Name)
      End Try
      Return MyBase.ValidateAdditionalRow(suGrid1, suGridCell, dr)
   End Function

#End Region

#End Region

#Region "Name Data Tables"

   ''' <summary>
   ''' Name Order Tables from S_
   ''' TESTED:
   ''' </summary>
   ''' <param name="ProcedureName"></param>
   ''' <param name="ds"></param>
   ''' <returns></returns>
   ''' <remarks></remarks>
   Friend Overrides Function NameDataTables(ByVal ProcedureName As String, ByVal ds As DataSet) As DataSet
      Try
         ' Tables are renamed by position, so each index must match the order of the procedure's
         ' result sets. A result set with fewer tables makes the DataTableCollection index throw;
         ' the exception is logged and ds is returned partly renamed.
         Select Case ProcedureName
            Case SU.Procedures.Select.FixedAssetsClassSelectDescriptionFields.ToString
               ' Both result sets come from SystemSettings and are told apart only by the
               ' custom-field suffix added to the table name.
               ds.Tables(0).TableName = SU.Tables.SystemSettings.ToString & SU.LookUpValues.CustomFields.CustomFields1Value.ToString
               ds.Tables(1).TableName = SU.Tables.SystemSettings.ToString & SU.LookUpValues.CustomFields.CustomFields5Value.ToString
            Case SU.Procedures.Select.FixedAssetsAllSelect.ToString
               ' Most names join a base table with an AdditionalSelectInfo suffix. For example,
               ' FixedAssetBatches plus AuditTrailTable gives a single name, which lets one
               ' underlying table back several differently named grids.
               ds.Tables(1).TableName = SU.Tables.FixedAssetBatches.ToString & SU.AdditionalSelectInfo.AuditTrailTable.ToString
               ds.Tables(2).TableName = SU.Tables.FixedAssetBatches.ToString & SU.AdditionalSelectInfo.QueryAuditTrailTable.ToString
            ' Table 0 of this procedure keeps the name it was filled with; only indexes 1 through
            ' 10 are renamed.
            Case SU.Procedures.Select.BatchBatchesSelect.ToString
               ds.Tables(1).TableName = SU.Tables.Imports.ToString
               ds.Tables(2).TableName = SU.Tables.FixedAssetTransactionDistributions.ToString & SU.AdditionalSelectInfo.BatchDistributionTable.ToString
               ds.Tables(3).TableName = SU.Tables.FixedAssetTransactionDistributions.ToString & SU.AdditionalSelectInfo.BatchCashTable.ToString
               ds.Tables(4).TableName = SU.Tables.FixedAssetTransactionDistributions.ToString & SU.AdditionalSelectInfo.AccountFields.ToString
               ds.Tables(5).TableName = SU.Tables.FixedAssetBatches.ToString & SU.AdditionalSelectInfo.AssetReplacementCost.ToString
               ds.Tables(6).TableName = SU.Tables.FixedAssetBatches.ToString & SU.AdditionalSelectInfo.Adjustments.ToString
               ds.Tables(7).TableName = SU.Tables.FixedAssetBatches.ToString & SU.AdditionalSelectInfo.Depreciation.ToString
               ds.Tables(8).TableName = SU.Tables.FixedAssetBatches.ToString & SU.AdditionalSelectInfo.Transfers.ToString
               ' These two names use the AdditionalSelectInfo value alone, with no table prefix.
               ds.Tables(9).TableName = SU.AdditionalSelectInfo.FixedAssetGridTable.ToString
               ds.Tables(10).TableName = SU.AdditionalSelectInfo.ImportGridTable.ToString
            Case SU.Procedures.Select.FixedAssetTransactionsSelect.ToString
               ds.Tables(1).TableName = SU.Tables.FixedAssetTransactionDistributions.ToString & SU.AdditionalSelectInfo.BatchDistributionTable.ToString
               ds.Tables(2).TableName = SU.Tables.FixedAssetTransactionDistributions.ToString & SU.AdditionalSelectInfo.BatchCashTable.ToString
               ds.Tables(3).TableName = SU.Tables.FixedAssetTransactionDistributions.ToString & SU.AdditionalSelectInfo.AccountFields.ToString
               ds.Tables(4).TableName = SU.Tables.FixedAssetTransactionDistributions.ToString & SU.AdditionalSelectInfo.FixedAssetFields.ToString
               ds.Tables(5).TableName = SU.Tables.FixedAssetTransactionDistributions.ToString & SU.AdditionalSelectInfo.Import.ToString
               ds.Tables(6).TableName = SU.Tables.QueryDepreciationModifications.ToString
               ds.Tables(7).TableName = SU.Tables.QueryFixedAssetTransactions.ToString
               ds.Tables(8).TableName = SU.Tables.FixedAssetBatches.ToString & SU.AdditionalSelectInfo.AuditTrailTable.ToString
               ds.Tables(9).TableName = SU.Tables.FixedAssetBatches.ToString & SU.AdditionalSelectInfo.QueryAuditTrailTable.ToString
               ds.Tables(10).TableName = SU.Tables.FixedAssetBatches.ToString & SU.AdditionalSelectInfo.AssetReplacementCost.ToString
            ' The grid-columns-only variant and the full replacement cost select share the same
            ' table layout here.
            Case SU.Procedures.Select.FixedAssetReplacementCostSelectForGridColumnsOnly.ToString, SU.Procedures.Select.FixedAssetReplacementCostSelect.ToString
               ds.Tables(1).TableName = SU.Tables.FixedAssetBatches.ToString & SU.AdditionalSelectInfo.ImportGridTable.ToString
            Case SU.Procedures.Select.FixedAssetsLookUpTablesSelect.ToString
               ' This lookup procedure is the only case here that renames table 0; it maps all 22
               ' result sets in order.
               ds.Tables(0).TableName = SU.Tables.Classes.ToString
               ds.Tables(1).TableName = SU.Tables.Subclasses.ToString
               ds.Tables(2).TableName = SU.Tables.Locations.ToString
               ds.Tables(3).TableName = SU.Tables.Departments.ToString
               ds.Tables(4).TableName = SU.Tables.Buildings.ToString
               ds.Tables(5).TableName = SU.Tables.Rooms.ToString
               ds.Tables(6).TableName = SU.Tables.Conditions.ToString
               ds.Tables(7).TableName = SU.Tables.AcquisitionMethods.ToString
               ds.Tables(8).TableName = SU.Tables.DisposalMethods.ToString
               ds.Tables(9).TableName = SU.Tables.Vendors.ToString
               ds.Tables(10).TableName = SU.Tables.FundingSources.ToString
               ds.Tables(11).TableName = SU.Tables.Custodians.ToString
               ds.Tables(12).TableName = SU.Tables.Manufacturers.ToString
               ds.Tables(13).TableName = SU.Tables.InsuranceCategories.ToString
               ds.Tables(14).TableName = SU.Tables.DepreciationTypes.ToString
               ds.Tables(15).TableName = SU.Tables.FirstYearDepreciationTypes.ToString
               ds.Tables(16).TableName = SU.Tables.FixedAssetAccountTypes.ToString
               ds.Tables(17).TableName = SU.Tables.FixedAssetStatusCodes.ToString
               ds.Tables(18).TableName = SU.Tables.TransactionTypes.ToString
               ds.Tables(19).TableName = SU.Tables.PropertyTypes.ToString
               ds.Tables(20).TableName = SU.Tables.UsefulLives.ToString
               ds.Tables(21).TableName = SU.Tables.ReplacementCostFactors.ToString
            Case SU.Procedures.Select.FixedAssetTransactionDistributionsSelect.ToString
               ds.Tables(1).TableName = SU.Tables.QueryFixedAssetTransactionDistributions.ToString & SU.AdditionalSelectInfo.BatchDistributionTable.ToString
               ds.Tables(2).TableName = SU.Tables.QueryFixedAssetTransactionDistributions.ToString & SU.AdditionalSelectInfo.BatchCashTable.ToString
               ds.Tables(3).TableName = SU.Tables.QueryFixedAssetTransactionDistributions.ToString & SU.AdditionalSelectInfo.AccountFields.ToString
               ds.Tables(4).TableName = SU.Tables.QueryFixedAssetTransactionDistributions.ToString & SU.AdditionalSelectInfo.FixedAssetFields.ToString
            Case SU.Procedures.Select.FixedAssetBatchDepreciationSelect.ToString
               ds.Tables(1).TableName = SU.Tables.QuerySubclasses.ToString
            Case Else
               ' Procedures not listed here are named by the base class, and its result is
               ' returned directly.
               Return MyBase.NameDataTables(ProcedureName, ds)
         End Select
      Catch ex As Exception
         LogSystemException(ex, MethodBase.GetCurrentMethod.Name)
      End Try
      ' Reached by the matched cases and after a logged exception, returning the same DataSet
      ' instance that was passed in.
      Return ds
   End Function

#End Region

#Region "Main Select Parameters"

   ''' <summary>
   ''' Sets the parameters for the main select, adding the batch key for the batch fixed assets window
   ''' </summary>
   ''' <param name="SasBaseForm1"></param>
   ''' <param name="lngPrimaryKey"></param>
   ''' <returns></returns>
   ''' <remarks></remarks>
   Public Overrides Function MainSelectParameters(ByVal SasBaseForm1 As ISasForms, ByVal lngPrimaryKey As Long) As IDbDataParameter()
      ' Parameter names must match those expected by the form's main select procedure.
      Dim params() As SqlClient.SqlParameter
      Select Case SasBaseForm1.Name
         ' Only the batch fixed assets form sends three parameters: the primary key, the form's
         ' batch key, and an @ID that is always DBNull.
         Case SU.Forms.frmBatchFixedAssets.ToString
            ReDim params(2)
            params(0) = New SqlClient.SqlParameter("@Key", lngPrimaryKey)
            params(1) = New SqlClient.SqlParameter("@BatchKey", SasBaseForm1.BatchKey)
            params(2) = New SqlClient.SqlParameter("@ID", DBNull.Value)
            Return params
      End Select
      ' All other forms send @Key alone.
      ReDim params(0)
      params(0) = New SqlClient.SqlParameter("@Key", lngPrimaryKey)
      Return params
   End Function

#End Region

#Region "SaveAdditional"
   ''' <summary>
   ''' Sets the Debit and FAAccountType field for Account Distribution inserts
   ''' TESTED:
   ''' </summary>
   ''' <param name="ds"></param>
   ''' <param name="TableName"></param>
   ''' <param name="Debit"></param>
   ''' <param name="FixedAssetAccountType"></param>
   ''' <remarks></remarks>
   Private Sub FaAccountsSaveAdditional(ByVal ds As DataSet, ByVal TableName As String, ByVal Debit As Boolean, ByVal FixedAssetAccountType As String)
      Try
         With ds.Tables(TableName)
            Dim ActiveRow As DataRow
            ' The loop runs backwards because deleting an Added row removes it from Rows; counting
            ' down keeps the indexes of rows not yet visited unchanged.
            For i As Integer = .Rows.Count - 1 To 0 Step -1
               ActiveRow = .Rows(i)
               ' Rows already marked Deleted are skipped, since reading their current values
               ' throws.
               If ActiveRow.RowState <> DataRowState.Deleted Then
                  ' A distribution row without an account is treated as empty and is deleted, not
                  ' saved.
                  If ActiveRow(SU.Fields.AccountKey.ToString) Is DBNull.Value Then
                     ActiveRow.Delete()
                  Else
                     ' Only new or edited rows are stamped with the debit flag and account type;
                     ' unchanged rows keep their stored values.
                     If ActiveRow.RowState = DataRowState.Modified Or ActiveRow.RowState = DataRowState.Added Then
                        ActiveRow(SU.Fields.Debit.ToString) = Debit
                        ActiveRow(SU.Fields.FixedAssetAccountType.ToString) = FixedAssetAccountType
                        ' A blank percent is filled with a default only. For example, a blank row
                        ' of type "INVNTRY" gets 100, any other type gets 0, and an existing 40 is
                        ' left as is.
                        If ActiveRow(SU.Fields.DistributionPercent.ToString) Is DBNull.Value Then
                           If FixedAssetAccountType = "INVNTRY" Then
                              ActiveRow(SU.Fields.DistributionPercent.ToString) = 100
                           Else
                              ActiveRow(SU.Fields.DistributionPercent.ToString) = 0
                           End If
                        End If
                     End If
                  End If
               End If
            Next
         End With
      Catch ex As Exception
         LogSystemException(ex, MethodBase.GetCurrentMethod.Name)
      End Try
   End Sub


   ''' <summary>
   ''' Adds a Fixed Asset Transaction (either replacement cost or Adjustment) and modifies an existing Fixed Asset Transaction if necessary
   ''' </summary>
   ''' <param name="ds"></param>
   ''' <param name="TableName"></param>
   ''' <param name="RecordType"></param>
   ''' <param name="Amount"></param>
   ''' <param name="BatchKey"></param>
   ''' <param name="TransactionType"></param>
   ''' <param name="TextValue"></param>
   ''' <remarks></remarks>
   Private Sub FaAssetTransactionSaveAdditional(ByVal ds As DataSet, ByVal TableName As String, ByVal TransactionType As String, ByVal RecordType As String, ByVal Amount As Decimal, ByVal TextValue As String, ByVal BatchKey As Long)
      ' DefaultView is the table's shared view, so its sort is changed only for the Find below and
      ' put back at the end.
      Dim MyDataView As DataView = ds.Tables(TableName).DefaultView
      Dim RowIndex As Integer
      ' The count is taken from the view before the sort is changed and covers every visible row,
      ' not just rows for this batch.
      Dim OriginalRowCount As Integer = MyDataView.Count
      Dim OriginalRowSort As String = MyDataView.Sort
      ' DataView.Find searches on the sort column, so sorting by BatchKey is needed before Find.
      ' Find returns -1 when no row has this batch key.
      MyDataView.Sort = SU.Fields.BatchKey.ToString
      RowIndex = MyDataView.Find(BatchKey)
      ' For NoMajorTransactions with no TextValue, nothing happens when the view is empty, and the
      ' batch's existing row is deleted when one is found.
      If TransactionType = SU.LookUpValues.BatchTypes.NoMajorTransactions.ToString And TextValue = "" And OriginalRowCount = 0 Then
         'If TextValue is not present and their is no record that we do nothing.
      ElseIf TransactionType = SU.LookUpValues.BatchTypes.NoMajorTransactions.ToString And TextValue = "" And RowIndex >= 0 Then
         MyDataView.Item(RowIndex).Row.Delete()
      Else
         ' For other transaction types, a zero amount is treated as no transaction: nothing
         ' happens on an empty view, and the batch's row is deleted if one exists.
         If Amount = 0 And OriginalRowCount = 0 And TransactionType <> SU.LookUpValues.BatchTypes.NoMajorTransactions.ToString Then
            'If valie = 0 and their are no records we do nothing.
         ElseIf Amount = 0 And RowIndex >= 0 And TransactionType <> SU.LookUpValues.BatchTypes.NoMajorTransactions.ToString Then
            'If Value = 0 and we have an record we delete it. 
            MyDataView.Item(RowIndex).Row.Delete()
         Else
            ' Otherwise the amount is updated in place. For example, with BatchKey 12 and Amount
            ' 250 and no row for batch 12, a new row is added with amount 250, DeletedFlag 0 and
            ' Lock 0. TextValue is not written into the row.
            If RowIndex >= 0 Then
               MyDataView.Item(RowIndex).Row(SU.Fields.Amount.ToString) = Amount
            Else
               'Save a new blank row
               Dim dr As DataRow = ds.Tables(TableName).NewRow
               dr(SU.Fields.BatchKey.ToString) = BatchKey
               dr(SU.Fields.TransactionType.ToString) = TransactionType
               dr(SU.Fields.Amount.ToString) = Amount
               dr(SU.Fields.DeletedFlag.ToString) = 0
               dr(SU.Fields.Lock.ToString) = 0
               dr(SU.Fields.RecordType.ToString) = RecordType
               ds.Tables(TableName).Rows.Add(dr)
            End If
         End If
      End If
      ' Restores the sort the view had on entry, so other users of DefaultView keep their order.
      MyDataView.Sort = OriginalRowSort
   End Sub
#End Region

   ''' <summary>
   ''' Update Asset Classes
   ''' TESTED:
   '''          FixedAssetsWindow 14.5.2 FixedAssetSubclasses.xls
   ''' </summary>
   ''' <param name="SubClasskey"></param>
   ''' <param name="UpdateReplacementCostChangeFactor"></param>
   ''' <param name="UpdateUsefulLife"></param>
   ''' <param name="UpdateDepreciationType"></param>
   ''' <param name="UpdateFirstYearDepreciationType"></param>
   ''' <param name="UpdateDepreciationAccounts"></param>
   ''' <param name="UpdateInventoryAccounts"></param>
   ''' <param name="FloorAmount"></param>
   ''' <returns></returns>
   ''' <remarks></remarks>
   Public Function SubClassesAssetsUpdate(ByVal SubClasskey As Integer, ByVal UpdateReplacementCostChangeFactor As Boolean, ByVal UpdateUsefulLife As Boolean, ByVal UpdateDepreciationType As Boolean, ByVal UpdateFirstYearDepreciationType As Boolean, ByVal UpdateDepreciationAccounts As Boolean, ByVal UpdateInventoryAccounts As Boolean, ByVal FloorAmount As Decimal) As Integer
      Try
         ' The array holds nine parameters, whose names must match FixedAssetsUpdateSubClassFloor.
         ' The Boolean flags choose which subclass settings are pushed to assets, and FloorAmount
         ' is passed through unchanged.
         Dim params(8) As SqlClient.SqlParameter
         params(0) = New SqlClient.SqlParameter("@Subclasskey", SubClasskey)
         params(1) = New SqlClient.SqlParameter("@UpdateReplacementCostChangeFactor", UpdateReplacementCostChangeFactor)
         params(2) = New SqlClient.SqlParameter("@UpdateUsefulLife", UpdateUsefulLife)
         params(3) = New SqlClient.SqlParameter("@UpdateDepreciationType", UpdateDepreciationType)
         params(4) = New SqlClient.SqlParameter("@UpdateFirstYearDepreciationType", UpdateFirstYearDepreciationType)
         params(5) = New SqlClient.SqlParameter("@UpdateDepreciationAccounts", UpdateDepreciationAccounts)
         params(6) = New SqlClient.SqlParameter("@UpdateInventoryAccounts", UpdateInventoryAccounts)
         params(7) = New SqlClient.SqlParameter("@FloorAmount", FloorAmount)
         ' The current user key is always added, whatever the caller passes.
         params(8) = New SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)
         ' The scalar returned by the procedure is converted with IntegerValue. After a logged
         ' exception the function returns 0, because no Return runs.
         Return EVDERELNumbers.IntegerValue(SqlHelper.ExecuteScalar(Me.ConnectionString, CommandType.StoredProcedure, SU.Procedures.Update.FixedAssetsUpdateSubClassFloor.ToString, params))
      Catch ex As Exception
         LogSystemException(ex, MethodBase.GetCurrentMethod.Name)
      End Try
   End Function

   ''' <summary>
   ''' When releasing a Batch need to check if any assets are in that batch.
   ''' TESTED:
   ''' </summary>
   ''' <param name="TypeName"></param>
   ''' <param name="Key"></param>
   ''' <returns></returns>
   ''' <remarks></remarks>
   Public Function AssetCount(Optional ByVal TypeName As String = "", Optional ByVal Key As Integer = 0) As Integer
      Try
         Dim params() As SqlClient.SqlParameter = Nothing
         ' With an empty TypeName, no parameters are sent at all and Key is ignored.
         If TypeName <> "" Then
            ReDim params(1)
            params(0) = New SqlClient.SqlParameter("@Type", TypeName)
            params(1) = New SqlClient.SqlParameter("@Key", Key)
         End If
         ' CInt converts the procedure's scalar result. Any exception, including a failed
         ' conversion, is logged and the function returns 0.
         Return CInt(SqlHelper.ExecuteScalar(Me.ConnectionString, CommandType.StoredProcedure, SU.Procedures.Count.FixedAssetCount.ToString, params))
      Catch ex As Exception
         LogSystemException(ex, MethodBase.GetCurrentMethod.Name)
      End Try

   End Function

End Class
