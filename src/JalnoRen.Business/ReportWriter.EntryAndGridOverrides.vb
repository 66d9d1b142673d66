Option Compare Text

Imports NortaNix

Partial Public Class ReportWriter
  Inherits JalnoRen.Business.SasBusiness

  ''' <summary>
  ''' Sets up a lookup combo's columns. The key field column is hidden first, whatever the table.
  ''' The other hidden columns and the filter depend on the search table's name, and unknown tables
  ''' go to the base class. Initialized is set only after all of that succeeds.
  ''' </summary>
  Friend Overrides Sub SetControlProperties(ByRef suEntry1 As SasControls.SuComboEntry, ByVal ComboBox1 As Infragistics.Win.UltraWinGrid.UltraCombo)

    Try
      With suEntry1
        ' Leaving here skips setting Initialized, so a combo whose first band has no columns yet
        ' is not marked as initialized.
        If ComboBox1.DisplayLayout.Bands(0).Columns.Count = 0 Then
          Exit Sub
        End If
        .ColumnHide(.KeyFieldName.ToString, True)
        ' Option Compare Text makes these name matches ignore case. The report table and the
        ' lookup builder procedure produce the same columns, so both hide the same seven.
        Select Case .SearchDataView.Table.TableName
          Case SU.Tables.rwReports.ToString, SU.Procedures.Search.LookupBuilder.ToString
            .ColumnHide(SU.Fields.suForm_TableName.ToString, True)
            .ColumnHide(SU.Fields.suKey_FieldName.ToString, True)
            .ColumnHide(SU.Fields.suForm_FormAlias.ToString, True)
            .ColumnHide(SU.Fields.suLevel_FieldName.ToString, True)
            .ColumnHide(SU.Fields.rwContainer.ToString, True)
            .ColumnHide(SU.Fields.rwDataView.ToString, True)
            .ColumnHide(SU.Fields.rwReportTypeCode.ToString, True)
          Case SU.Procedures.Search.rwGetMenuReports.ToString
            .ColumnHide(SU.Fields.suSpecialReports.ToString, True)
            .ColumnHide(SU.Fields.suSpecialGroup_ID.ToString, True)
            .ColumnHide(SU.Fields.suRadioNumber.ToString, True)
            .ColumnFilterAdd(SU.Fields.rwReportCode.ToString, Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, True, True)
          Case Else
            ' The base class sees a combo whose key field column is already hidden.
            MyBase.SetControlProperties(suEntry1, ComboBox1)
        End Select
        .Initialized = True
      End With
    Catch ex As Exception
      ' The error is logged and not rethrown. The caller returns normally, and Initialized keeps
      ' whatever value it had before.
      LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
    End Try

  End Sub

  Friend Overrides Function ValidateAdditional(ByVal suEntry1 As SasControls.SuControlParent, ByVal dr As System.Data.DataRow) As Boolean
    ' A missing row, or one from a table whose name ends in "ComboSearch" (any case), is fetched
    ' again through GetDataRow, with the entry's text as @ID.
    If dr Is Nothing OrElse dr.Table.TableName.EndsWith("ComboSearch") Then
      If suEntry1.ProcedureLookup Then
        dr = GetDataRow(suEntry1.ProcedureLookup.ToString, "@ID", suEntry1.TextBoxText)
      End If
    End If
    With suEntry1
      Select Case .DataFieldName
        ' The linked entry is filled from this row only while its value is still 0. NoValidation
        ' keeps that change from starting its own validation.
        Case SU.Fields.rwReportTypeID
          With CType(suEntry1.ValidationInformation, SasControls.SuControlParent)
            If .TextBoxValue = 0 Then
              .ChangeData(dr(SU.Fields.suRadio_ComboValue.ToString), SasControls.ValidationCodes.NoValidation)
            End If
          End With
        ' Only rows from the report selections search are checked. A crosstab report is rejected
        ' first. Otherwise the row's key is compared with ValidationInformation as integers, so a
        ' key of 12 against a ValidationInformation of 12 is rejected.
        Case SU.Fields.subReportKey
          If dr.Table.TableName = SU.Procedures.Search.rwReportSelections.ToString Then
            If dr(SU.Fields.rwReportType.ToString).ToString = SU.RWReportTypes.Crosstab.ToString Then
              .ValidationChange("This is a crosstab report.", "", SasControls.ValidationCodes.ExceptionError, True)
              Return False
            Else
              If .ValidationInformation Is Nothing = False Then
                If CInt(dr(SU.Fields.subReportKey.ToString)) = CInt(.ValidationInformation) Then
                  .ValidationChange("Report cannot be it's own subreport.", "", SasControls.ValidationCodes.ExceptionError, True)
                  Return False
                End If
              End If
            End If
          End If
        Case Else
          ' Fields handled above that pass their checks fall through to Return True. Only other
          ' fields take the base class result.
          Return MyBase.ValidateAdditional(suEntry1, dr)
      End Select
    End With
    Return True
  End Function

  Friend Overrides Function ValidateAdditional(ByVal suEntry1 As SasControls.SuControlParent) As Boolean
    With suEntry1
      Select Case .DataFieldName
        Case SU.Fields.suComboKey
          ' A typed text with no matching value is cleared. For example, "abc" with value 0 leaves
          ' the box empty, and the method still returns True.
          If .TextBoxText <> "" And .TextBoxValue = 0 Then
            .TextBoxText = ""
          End If
        Case SU.Fields.rwReportTypeID
          ' Report type entries go through the row-based overload, using the entry's current
          ' search row.
          Return ValidateAdditional(suEntry1, suEntry1.SearchDataRow)
        Case Else
          Return MyBase.ValidateAdditional(suEntry1)
      End Select
    End With
    Return True
  End Function

  Friend Overrides Function ValidateIDColumn(ByVal suEntry1 As SasControls.SuControlParent, ByRef dr As System.Data.DataRow, ByRef NewRecord As Boolean, ByRef FoundNewDataRow As Boolean) As Boolean

    Try
      Select Case suEntry1.DataFieldName
        Case SU.Fields.suDescription
          ' Applies only when no existing row was found. The text is trimmed and upper-cased
          ' before the test, so "My favorites " is rejected. "Favorites" alone passes because it
          ' has no space in front.
          If dr Is Nothing And suEntry1.TextBoxText.Trim.ToUpper.EndsWith(" FAVORITES") Then
            suEntry1.ValidationChange("This description is reserved for user categories.", "", SasControls.ValidationCodes.ExceptionError)
            Return False
          End If
        Case Else
          Return MyBase.ValidateIDColumn(suEntry1, dr, NewRecord, FoundNewDataRow)
      End Select
      Return True
    Catch ex As Exception
      LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
      ' Any exception during validation counts as a failed check.
      Return False
    End Try
  End Function

  Friend Overrides Sub SaveAdditionalValues(ByRef SuDataControl1 As SasControls.SuDataControl, ByVal drExtraValues As System.Data.DataRow)

    Try
      With SuDataControl1
        Select Case .OwnerName
          ' Selection and radio rows get the control's BatchKey written into the column named by
          ' BatchKeyName, which the data-control SetControlProperties sets for these forms.
          Case SU.Forms.rwReportSelections.ToString, SU.Forms.rwReportRadios.ToString
            .EditDataRow(.BatchKeyName.ToString) = .BatchKey
          Case SU.Forms.rwSubReports.ToString
            ' Unchanged rows are skipped, so an untouched subreport row with an empty description
            ' is kept. A changed row with a null or empty description is deleted instead of saved.
            If .EditDataRow.RowState <> DataRowState.Unchanged Then
              If .EditDataRow(SU.Fields.subReportDescription.ToString) Is DBNull.Value Then
                .EditDataRow.Delete()
              ElseIf .EditDataRow(SU.Fields.subReportDescription.ToString).ToString = "" Then
                .EditDataRow.Delete()
              Else
                ' A subreport row that is kept gets the batch key plus fixed values: combo key 0,
                ' the main report selection label and level 0.
                .EditDataRow(.BatchKeyName.ToString) = .BatchKey
                .EditDataRow(SU.Fields.suComboKey.ToString) = 0    'this is to preserve any empty radio buttons.
                .EditDataRow(SU.Fields.suComboValue.ToString) = "MAIN REPORT SELECTION"
                .EditDataRow(SU.Fields.rwSubReportLevel.ToString) = 0
              End If
            End If
          End Select
        End With
    Catch ex As Exception
      LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
    End Try
  End Sub

  ''' <summary>
  ''' Sets which fields serve as batch and primary keys for each form. Owners not listed keep the
  ''' values they already had.
  ''' </summary>
  Friend Overrides Sub SetControlProperties(ByRef suDataControl1 As SasControls.SuDataControl)

    Try

      With suDataControl1
        Select Case .OwnerName
          Case "rwReports"
            .BatchKeyName = SU.Fields.rwReportsBuilder_ID
          Case SU.Forms.rwReportSelections.ToString
            .BatchKeyName = SU.Fields.subReportKey
          Case SU.Forms.rwReportRadios.ToString
            .BatchKeyName = SU.Fields.subReportKey
            .PrimaryKeyName = SU.Fields.suCombo_ID
        End Select
      End With
    Catch ex As Exception
      LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
    End Try

  End Sub

  Friend Overrides Function ExtraDataSet(ByVal suGrid1 As SasControls.SuGrid, ByVal lngPrimaryKey As Long) As System.Data.DataSet

    ' Only the report selections grid gets extra data, loaded by procedure with the primary key as
    ' @Key. Every other grid gets Nothing, with no base call.
    Select Case suGrid1.DataTableName
      Case SU.Tables.rwReportSelections
        Dim params(0) As SqlClient.SqlParameter
        params(0) = New SqlClient.SqlParameter("@Key", lngPrimaryKey)
        Return GetDataSet(SU.Procedures.Search.rwGetReportSelections.ToString, params)
    End Select
    Return Nothing

  End Function

  Friend Overrides Sub GridValidationFields(ByVal suGrid1 As SasControls.SuGrid, ByRef suGridCell As Infragistics.Win.UltraWinGrid.UltraGridCell, ByRef GridKeyField As SU.Fields, ByRef ValidationKeyField As SU.Fields, ByRef ValidationTextField As SU.Fields, ByRef ValidationReferenceField() As SU.Fields)

    Try
      ' For the group search column, only the grid and validation key fields are set. The text and
      ' reference fields stay as the caller passed them.
      Select Case suGridCell.Column.Key
        Case dsRunReportSelections.Fields.GroupSearch.ToString
          GridKeyField = SU.Fields.dgv_lngSearchGroup_ID
          ValidationKeyField = SU.Fields.SearchGroup_ID
        Case Else
          MyBase.GridValidationFields(suGrid1, suGridCell, GridKeyField, ValidationKeyField, ValidationTextField, ValidationReferenceField)
      End Select
    Catch ex As Exception
      LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
    End Try
  End Sub

  Protected Overrides Function MergedDataView(ByVal GridControl As SasControls.SuGrid) As System.Data.DataView

    Try
      With GridControl
        ' DontInitialize stays True while the merged view is built. It is cleared again before the
        ' grid is given the new view, which is built from batch key 0.
        .DontInitialize = True
        Dim dv As DataView = MergedDataView(.DataTableName, .DataView, .ExtraDataSet, .BatchKey, 0)
        .DontInitialize = False
        .DataView = dv
        Return dv
      End With
    Catch ex As Exception
      LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
    End Try
    ' Reached only after an exception, which has already been logged. In that case the grid's
    ' DataView is not replaced.
    Return Nothing
  End Function

  Friend Overrides Function SearchProcedure(ByRef suGrid1 As SasControls.SuGrid, ByRef suGridCell As Infragistics.Win.UltraWinGrid.UltraGridCell, ByVal ColumnKey As String, ByVal ParentColKey As String, ByRef Parameters() As System.Data.SqlClient.SqlParameter, ByRef AddButton As Boolean, ByRef EditButton As Boolean, ByVal FullSearch As Boolean) As String

    Try
      ' The group search column gets its own list procedure and leaves Parameters and the button
      ' flags untouched. Every other column, and any exception, falls through to the base class.
      Select Case ColumnKey
        Case dsRunReportSelections.Fields.GroupSearch.ToString
          Return SU.Procedures.Search.rwGetSearchGroupList.ToString
      End Select
    Catch ex As Exception
      LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
    End Try
    Return MyBase.SearchProcedure(suGrid1, suGridCell, ColumnKey, ParentColKey, Parameters, AddButton, EditButton, FullSearch)
  End Function

End Class
