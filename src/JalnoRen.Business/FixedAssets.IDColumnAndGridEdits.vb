' Overrides of the fixed-asset business class that adjust ID-field validation, pre-save row
' values, grid cell editing and custom-field grid views, depending on the field, table or owning
' form. ValidateIDColumn may reject an entry or swap the caller's row for one fetched from the
' database. SaveAdditionalValues stamps batch keys and defaults onto edit rows before they are
' saved. CancelEdit and MergedDataView govern what a grid lets the user change and what it shows.
' Each method logs exceptions instead of throwing, and cases it does not handle go to the base
' implementation. Option Compare Text makes the string = comparisons below case-insensitive.
Option Compare Text

Imports System.Data
Imports System.Data.SqlClient
Imports System.Reflection
Imports EVDEREL
Imports NortaNix
Imports JalnoRen.SasControls
Imports JalnoRen.Interfaces
Imports JalnoRen.Data

Partial Public Class FixedAssets
  Inherits SasBusiness

#Region "Internal Functions"

  ''' <summary>
  ''' dr, NewRecord and FoundNewDataRow are ByRef, so a replaced row or a new-record flag reaches
  ''' the caller. On an exception the error is logged and the function falls through, returning
  ''' False.
  ''' </summary>
  Friend Overrides Function ValidateIDColumn(ByVal suEntry1 As SuControlParent, ByRef dr As DataRow, ByRef NewRecord As Boolean, ByRef FoundNewDataRow As Boolean) As Boolean

    Dim AdditionalDataSet As DataSet
    Dim Parameters() As SqlParameter

    Try

      Select Case suEntry1.DataFieldName

        Case SU.Fields.AssetTagFixedAsset, _
             SU.Fields.FixedAssetKey
          ' With no matching row, a search-bar control returns True at once but flags
          ' SearchBarNewNotAllowed, so the search bar cannot start a new asset.
          If dr Is Nothing Then
            If suEntry1.SearchBarControl Then
              suEntry1.ValidationChange("", "", ValidationCodes.SearchBarNewNotAllowed)
              Return True
            End If
          End If
          Select Case suEntry1.SasForm.Name
            'these calls are okay because they create a new record.
            Case SU.Forms.FixedAssetRegisterTransactions.ToString()

            Case SU.Forms.FixedAssetsConvert.ToString()
              ' During conversion the tag is accepted when it is unused (0) or already belongs to
              ' the current batch. Any other value means another asset holds it.
              If EVDERELNumbers.IntegerValue(dr, SU.Fields.AssetTag.ToString()) = 0 OrElse _
                 EVDERELNumbers.IntegerValue(dr, SU.Fields.AssetTag.ToString()) = suEntry1.SuDataControl.BatchKey Then
              Else
                suEntry1.ValidationChange("Asset Tag already on file", "", ValidationCodes.DisplayFieldInvalid)
                Return False
              End If
            Case SU.Forms.FixedAssetsWriteOff.ToString(), _
                 SU.Forms.FixedAssetsDispose.ToString()
              ' No row means nothing to check yet, so the entry passes.
              If dr Is Nothing Then
                Return True
              Else
                ' Rows from tables whose names do not end in "Select" are re-read by key through
                ' the FixedAssets select procedure, so the Posted and Disposed columns used next
                ' are present. The re-read row replaces the caller's row.
                If dr.Table.TableName.EndsWith("Select") = False Then
                  dr = GetDataRow(SU.Procedures.Select.FixedAssets.ToString(), "@Key", dr(SU.Fields.FixedAssetKey.ToString()))
                End If
                If CBool(dr(SU.Fields.Posted.ToString())) = False Then
                  suEntry1.ValidationChange("Asset is not posted.", "", ValidationCodes.DisplayFieldInvalid)
                  Return False
                ElseIf suEntry1.ParentForm.Name = SU.Forms.FixedAssetsDispose.ToString() Then
                  If CBool(dr(SU.Fields.Disposed.ToString())) = True Then
                    suEntry1.ValidationChange("Asset is already disposed.", "", ValidationCodes.DisplayFieldInvalid)
                    Return False
                  End If
                End If
              End If
          End Select
          Return True

        Case SU.Fields.LocationDepartmentKey
          If suEntry1.ParentForm.Name = SU.Forms.FixedAssetRegister.ToString() Then
            ' @ID is taken from the control two ValidationInformation hops away, for example the
            ' building field behind this location. @BuildingKey comes from the current row.
            ValidateAdditional(suEntry1, dr)
            Parameters = New SqlParameter() {New SqlParameter("@ID", _
                                                              CType(CType(suEntry1.ValidationInformation, SuControlParent).ValidationInformation, SuControlParent).Text), _
                                             New SqlParameter("@BuildingKey", _
                                                              dr(SU.Fields.LocationDepartmentKey.ToString()))}
            AdditionalDataSet = GetDataSet(SU.Procedures.Select.LocationDepartments.ToString(), _
                                           Parameters)
            ' An empty result sets NewRecord for the caller. Otherwise the first matching row
            ' replaces dr. On forms other than the register, the entry passes unchanged.
            If AdditionalDataSet.Tables(0).Rows.Count = 0 Then
              NewRecord = True
            Else
              dr = AdditionalDataSet.Tables(0).Rows(0)
            End If
          End If
          Return True
        Case Else
          Return MyBase.ValidateIDColumn(suEntry1, dr, NewRecord, FoundNewDataRow)

      End Select

    Catch exSystem As Exception
      LogSystemException(exSystem, _
                         MethodBase.GetCurrentMethod().Name, _
                         "")
    End Try

  End Function

  ''' <summary>
  ''' Runs before save and fills values the user does not enter, chosen by the owning form's name.
  ''' </summary>
  Friend Overrides Sub SaveAdditionalValues(ByRef SuDataControl1 As SuDataControl, ByVal drExtraValues As DataRow)

    Dim drSecond As DataRow
    Dim drThird As DataRow
    Dim dt As DataTable

    Try

      With SuDataControl1
        Select Case .OwnerName
          Case SU.Forms.FixedAssetsEdit.ToString()
            ' A null capitalize flag defaults to False when editing but to True when adding. An
            ' explicit value is never overwritten.
            If .EditDataRow(SU.Fields.CapitalizeAssetFixedAsset.ToString()) Is Convert.DBNull Then
              .EditDataRow(SU.Fields.CapitalizeAssetFixedAsset.ToString()) = False
            End If
          Case SU.Forms.FixedAssetsAdd.ToString()
            If .EditDataRow(SU.Fields.CapitalizeAssetFixedAsset.ToString()) Is Convert.DBNull Then
              .EditDataRow(SU.Fields.CapitalizeAssetFixedAsset.ToString()) = True
            End If
          Case SU.Forms.FixedAssetsConvert.ToString()
            ' The batch key goes into the column named by BatchKeyName, tying the converted asset
            ' to its batch.
            .EditDataRow(.BatchKeyName.ToString) = .BatchKey
          Case SU.Forms.FixedAssetRegisterTransactions.ToString()
            dt = .EditDataSet.Tables(SU.Tables.RegisterTransactions.ToString())
            ' Only the first register transaction row is stamped, and only if it is newly added.
            ' Existing rows keep their batch key.
            If dt.Rows.Count > 0 Then
              If dt.Rows(0).RowState = DataRowState.Added Then
                dt.Rows(0).Item(SuDataControl1.BatchKeyName.ToString()) = SuDataControl1.BatchKey
              End If
            End If
            dt = Nothing
            ' Newly added rows in both ledger tables get the batch key and the Register
            ' transaction type. Rows from the affected-ledger table are marked AffectedItem and
            ' rows from the ledger table LedgerItem, so the two kinds can be told apart after they
            ' are saved.
            For Each drSecond In .EditDataSet.Tables(SU.Tables.RegisterLedger.ToString() & SU.AdditionalSelectInfo.AffectedLedgerTransactions.ToString()).Rows
              If drSecond.RowState = DataRowState.Added Then
                drSecond.Item(SU.Fields.BatchKey.ToString()) = SuDataControl1.BatchKey
                drSecond.Item(SU.Fields.FixedAssetTransactionType.ToString()) = SU.LookUpValues.FixedAssetTransactionTypes.Register.ToString()
                drSecond.Item(SU.Fields.FixedAssetRecordType.ToString()) = SU.LookUpValues.FixedAssetRecordTypes.AffectedItem.ToString()
              End If
            Next
            For Each drThird In .EditDataSet.Tables(SU.Tables.RegisterLedger.ToString() & SU.AdditionalSelectInfo.LedgerTransactions.ToString()).Rows
              If drThird.RowState = DataRowState.Added Then
                drThird.Item(SU.Fields.BatchKey.ToString()) = SuDataControl1.BatchKey
                drThird.Item(SU.Fields.FixedAssetTransactionType.ToString()) = SU.LookUpValues.FixedAssetTransactionTypes.Register.ToString()
                drThird.Item(SU.Fields.FixedAssetRecordType.ToString()) = SU.LookUpValues.FixedAssetRecordTypes.LedgerItem.ToString()

              End If
            Next


        End Select
      End With

    Catch exSystem As Exception
      LogSystemException(exSystem, _
                         MethodBase.GetCurrentMethod().Name, _
                         "")
    End Try

  End Sub

#End Region

#Region "Protected Functions"

  ''' <param name="suGrid1">The sustem grid.</param>
  Friend Overrides Function CancelEdit(ByVal suGrid1 As SuGrid, ByVal GridCell As Infragistics.Win.UltraWinGrid.UltraGridCell) As Boolean

    Dim ControlTag As String

    Try
      Select Case suGrid1.DataTableName
        Case SU.Tables.RegisterLedgerTransactionItems
          Select Case GridCell.Column.Key


            Case "Selected"
              ControlTag = suGrid1.Tag.ToString()

              ' Returns True if the row already has a ledger difference key, has no difference
              ' key, has a difference key other than the grid's Tag, or is already updated.
              If (GridCell.Row.Cells(SU.Fields.RegisterLedgerDifferenceKey.ToString()).Value IsNot Convert.DBNull) Then
                Return True
              End If
              If GridCell.Row.Cells(SU.Fields.DifferenceKey.ToString()).Value Is Convert.DBNull Then
                Return True
              End If
              If (GridCell.Row.Cells(SU.Fields.DifferenceKey.ToString()).Value.ToString() = ControlTag) = False Then
                Return True
              End If
              If CBool((GridCell.Row.Cells(SU.Fields.Updated.ToString()).Value)) = True Then
                Return True
              End If
              ' For a disposed asset, a "DifferentLocation" grid also returns True. Any row that
              ' passes every check leaves the Select and ends with False.
              If CBool(GridCell.Row.Cells(SU.Fields.DisposedAsset.ToString()).Value) = False Then

              Else
                If ControlTag = "DifferentLocation" Then
                  Return True
                End If
              End If

            Case Else
              Return True
          End Select

        Case Else
          Return MyBase.CancelEdit(suGrid1, GridCell)

      End Select
    Catch exSystem As Exception
      LogSystemException(exSystem, _
                         MethodBase.GetCurrentMethod().Name, _
                         "")
      Return False
    End Try

  End Function

  ''' <param name="GridControl">The SuGrid Control Extended.</param>
  ''' <returns>Populated DataView</returns>
  Protected Overrides Function MergedDataView(ByVal GridControl As SasControls.SuGrid) As System.Data.DataView

    Dim sudvMain1 As DataView
    Dim subCustomFields As DataView
    Dim strSearch As String

    Dim drAdditional As DataRow
    Dim drMain As DataRow

    Try

      With GridControl
        Select Case CType(.DataTableName, SU.Tables)
          Case SU.Tables.FixedAssets, SU.Tables.FixedAssetsEasy
            ' FixedAssets reads the asset custom-field captions and FixedAssetsEasy reads the
            ' ledger ones. The extra table name is the captions prefix joined with that kind.
            If .DataTableName = SU.Tables.FixedAssets Then
              strSearch = SU.Tables.CaptionCustomFields.ToString() & SU.LookUpValues.CustomFields.FixedAsset.ToString()
            Else
              strSearch = SU.Tables.CaptionCustomFields.ToString() & SU.LookUpValues.CustomFields.Ledger.ToString()
            End If

            subCustomFields = New DataView()
            subCustomFields.Table = GridControl.DataView.Table
            ' Sorting by CustomForm is required because DataView.Find searches the sort key and
            ' returns -1 when no row matches.
            subCustomFields.Sort = SU.Fields.CustomForm.ToString()
            For Each drAdditional In GridControl.ExtraDataSet.Tables(strSearch).Rows

              If subCustomFields.Find(drAdditional(SU.Fields.CustomForm.ToString())) < 0 Then

                ' New rows are added to the grid's underlying table, so the sorted view sees them
                ' at once. A second extra row with the same CustomForm is then found and skipped,
                ' which prevents duplicates.
                drMain = subCustomFields.Table.NewRow()

                drMain(SU.Fields.FieldTitle.ToString()) = drAdditional(SU.Fields.FieldTitle.ToString())
                drMain(SU.Fields.CustomLinkedTable.ToString()) = drAdditional(SU.Fields.CustomLinkedTable.ToString())
                drMain(SU.Fields.CustomForm.ToString()) = drAdditional(SU.Fields.CustomForm.ToString())
                subCustomFields.Table.Rows.Add(drMain)

              End If

            Next
            ' After merging, the view is re-sorted by title for display and assigned to the grid.
            ' This branch does not return it.
            subCustomFields.Sort = SU.Fields.FieldTitle.ToString()
            GridControl.DataView = subCustomFields
          Case SU.Tables.RegisterLedgerTransactions
            Return MyBase.MergedDataView(GridControl)
          Case Else

            ' DontInitialize stays True while the merged view is computed and is cleared before
            ' the result is assigned to the grid and returned.
            .DontInitialize = True

            sudvMain1 = MergedDataView(CType(.DataTableName, SU.Tables), .DataView, .ExtraDataSet, CType(.BatchKey, Long), 0D)

            .DontInitialize = False

            .DataView = sudvMain1
            Return sudvMain1
        End Select

      End With

    Catch exSystem As Exception
      LogSystemException(exSystem, _
                         MethodBase.GetCurrentMethod().Name, _
                         "")
    End Try

  End Function


#End Region

End Class
