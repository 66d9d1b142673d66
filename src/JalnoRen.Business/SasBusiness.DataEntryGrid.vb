' Supplies the grid-level rules for data entry screens: merging extra field metadata into a grid's
' data view, deciding whether a column is optional or required, and building the default filters
' and sorts for lookup searches. MergedDataView reads the grid's ExtraDataSet and rewrites the
' grid's own table, matching rows by FieldName. For optional and required checks, a drop-down's
' own setting or the grid's explicit ColumnRequired value comes first, and fixed lists of column
' keys apply only after that. Search filters first pass the key through SearchColumnFiltersColumn,
' and filters the grid has saved win over the built-in defaults. Under Option Compare Text, the
' string comparisons in Select Case and "=" ignore case.
Option Compare Text
Option Strict Off
Option Explicit On

Imports EVDEREL.EVDERELMisc
Imports EVDEREL.EVDERELControl
Imports EVDEREL.SUIDB
Imports JalnoRen.Data.DBaseControl
Imports JalnoRen.SasControls
Imports EVDEREL.EVDERELFile
Imports Infragistics.Win.Misc
Imports Infragistics.Win.UltraWinTree
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinTabControl
Imports System.Data
Imports System.Data.SqlClient
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports JalnoRen.Interfaces
Imports System.Reflection
Imports SasBaseClasses
Imports JalnoRen.Business.Parameters
Imports JalnoRen.Business.Parameters.CBRevisePO
Imports JalnoRen.Business.Parameters.SOPreinvoicing
Imports JalnoRen.Business.ReportParameters
Imports JalnoRen.Business.Parameters.CBComprehensivePI
Imports EVDEREL
Imports CookComputing.XmlRpc
Imports JalnoRen.Business.XmlRpcCalls
Imports JalnoRen.Business.Parameters.SOCustomInvoice
Imports JalnoRen.Business.Parameters.SearchAndReplacePO


Partial Public Class SasBusiness


#Region "Data Entry Grid"

    ''' <summary>
    ''' Called with a grid whose DataView and ExtraDataSet are already loaded. If an exception is
    ''' logged, the function returns Nothing.
    ''' </summary>
    Protected Overridable Function MergedDataView(ByVal GridControl As SuGrid) As DataView
        Try
            With GridControl
                Select Case .DataTableName
                    Case Tables.ImportSpecificationFields
                        .Visible = False
                        ' These two columns are added because the merge loop below writes
                        ' DisplayOnly and MaxLength into every row.
                        .ColumnAdd(dsImport.Fields.DisplayOnly.ToString, "", True, Infragistics.Win.UltraWinGrid.ColumnStyle.Default, GetType(Boolean), True, -1)
                        .ColumnAdd(dsImport.Fields.MaxLength.ToString, "", True, Infragistics.Win.UltraWinGrid.ColumnStyle.Default, GetType(Integer), True, -1)
                        Dim mergedView As DataView = New DataView
                        mergedView.Table = .DataView.Table
                        ' DataView.Find searches on the sort key, so the view must be sorted by
                        ' FieldName before the Find below.
                        mergedView.Sort = Fields.FieldName.ToString
                        Dim dr As DataRow
                        Dim drExtra As dsImport.ImportSpecificationFieldsRow
                        For Each drExtra In DirectCast(.ExtraDataSet, dsImport).ImportSpecificationFields
                            With drExtra
                                ' Find returns -1 when no row has this FieldName. In that case a
                                ' new row keyed by the name is appended, so each extra row either
                                ' updates one existing row or adds one.
                                Dim FieldIndex As Integer = mergedView.Find(.FieldName)
                                If FieldIndex >= 0 Then
                                    dr = mergedView.Item(FieldIndex).Row
                                Else
                                    dr = mergedView.Table.NewRow()
                                    dr(Fields.FieldName.ToString) = drExtra.FieldName
                                    mergedView.Table.Rows.Add(dr)
                                End If
                                dr(dsImport.Fields.DisplayName.ToString) = drExtra.DisplayName
                                dr(Fields.TableName.ToString) = drExtra.TableName
                                dr(dsImport.Fields.TextFieldName.ToString) = drExtra.TextFieldName
                                dr(dsImport.Fields.ControlName.ToString) = drExtra.ControlName
                                dr(dsImport.Fields.EditType.ToString) = drExtra.EditType
                                dr(dsImport.Fields.Required.ToString) = drExtra.Required
                                dr(dsImport.Fields.TabIndex.ToString) = drExtra.TabIndex
                                dr(dsImport.Fields.MaxLength.ToString) = drExtra.MaxLength
                                ' A blank OverrideValue in the extra row leaves any value already
                                ' in the grid row unchanged.
                                If drExtra.OverrideValue <> "" Then dr(Fields.OverrideValue.ToString) = drExtra.OverrideValue
                                dr(dsImport.Fields.DisplayOnly.ToString) = drExtra.DisplayOnly
                            End With
                        Next
                        ' After the merge, rows that still have an empty DisplayName are removed.
                        ' A DBNull DisplayName does not satisfy "= ''", so such rows are kept.
                        mergedView.RowFilter = dsImport.Fields.DisplayName.ToString & " =''"
                        ' Each delete drops the row out of the filtered view and shrinks Count.
                        ' Walking from the top index down keeps the remaining indexes valid.
                        For i As Integer = mergedView.Count - 1 To 0 Step -1
                            mergedView.Item(i).Row.Delete()
                        Next
                        ' This branch returns the grid's existing view, now sorted by TabIndex.
                        ' mergedView shares the same table, so the added and deleted rows show
                        ' through it.
                        .DataView.Sort = Fields.TabIndex.ToString
                        .Visible = True
                        Return .DataView
                    Case Tables.ScreenPreferences
                        .Visible = False
                        Dim mergedView As DataView = New DataView
                        mergedView.Table = .DataView.Table
                        mergedView.Sort = Fields.FieldName.ToString
                        Dim dr As DataRow
                        Dim drExtra As dsScreenPreferences.ScreenPreferencesRow
                        For Each drExtra In DirectCast(.ExtraDataSet, dsScreenPreferences).ScreenPreferences
                            With drExtra
                                Dim FieldIndex As Integer = mergedView.Find(.FieldName)
                                If FieldIndex >= 0 Then
                                    dr = mergedView.Item(FieldIndex).Row
                                Else
                                    dr = mergedView.Table.NewRow()
                                    ' UserKey, FormKey and the Repeat, Hide and Header flags are
                                    ' copied only when the row is created. Existing rows keep
                                    ' their own values for these.
                                    dr(Fields.UserKey.ToString) = drExtra.UserKey
                                    dr(Fields.FormKey.ToString) = drExtra.FormKey
                                    dr(Fields.FieldName.ToString) = drExtra.FieldName
                                    dr(dsScreenPreferences.Fields.Repeat.ToString) = drExtra.Repeat
                                    dr(dsScreenPreferences.Fields.Hide.ToString) = drExtra.Hide
                                    dr(dsScreenPreferences.Fields.Header.ToString) = drExtra.Header
                                    mergedView.Table.Rows.Add(dr)
                                End If
                                dr(dsScreenPreferences.Fields.DisplayName.ToString) = drExtra.DisplayName
                                dr(dsScreenPreferences.Fields.ControlName.ToString) = drExtra.ControlName
                                dr(dsScreenPreferences.Fields.FieldSequence.ToString) = drExtra.FieldSequence
                                dr(dsScreenPreferences.Fields.Required.ToString) = drExtra.Required
                            End With
                        Next
                        mergedView.RowFilter = dsScreenPreferences.Fields.DisplayName.ToString & " =''"
                        ' Deleting index 0 repeatedly works for the same reason as walking
                        ' backwards: each deleted row leaves the filtered view.
                        While mergedView.Count > 0
                            mergedView(0).Delete()
                        End While
                        ' The filter is cleared before this view becomes the grid's view.
                        ' Otherwise the grid would show only the rows with an empty DisplayName.
                        mergedView.RowFilter = ""
                        .DataView = mergedView
                        .DataView.Sort = dsScreenPreferences.Fields.FieldSequence.ToString
                        .Visible = True
                        Return .DataView
                    Case Else
                        ' Every other table goes to the overload that takes the table name, view,
                        ' extra data set, batch key and a zero decimal.
                        .DataView = MergedDataView(.DataTableName, .DataView, .ExtraDataSet, .BatchKey, 0D)
                        Return .DataView
                End Select
            End With
        Catch ex As Exception
            LogSystemException(ex, MethodInfo.GetCurrentMethod().Name, "")
        End Try
    End Function
 

    ''' <summary>
    ''' Checks in a fixed order. First the cell's drop-down Required flag, then an explicit
    ''' ColumnRequired setting on the grid, and last the column-key overload.
    ''' </summary>
    Protected Overridable Function OptionalField( _
                   ByVal suGrid1 As SuGrid, _
                   ByVal suGridCell As Infragistics.Win.UltraWinGrid.UltraGridCell) As Boolean
        Try
            If Not suGridCell.ValueListResolved Is Nothing AndAlso TypeOf suGridCell.ValueListResolved Is suGridDropDown Then
                Return Not DirectCast(suGridCell.ValueListResolved, suGridDropDown).Required
            ElseIf Not suGrid1.ColumnRequired(suGridCell.Column.Key) Is Nothing Then
                ' Whether ColumnRequired returns Nothing decides whether this branch or the
                ' column-key overload applies. Its Value is negated, so required True means
                ' optional False.
                Return Not (suGrid1.ColumnRequired(suGridCell.Column.Key)).Value
            Else
                Return OptionalField(suGrid1, suGridCell.Column.Key)
            End If
        Catch ex As Exception
            LogSystemException(ex, MethodInfo.GetCurrentMethod().Name, "")
        End Try
    End Function

    Protected Overridable Function OptionalField( _
                   ByVal suGrid1 As SuGrid, _
                   ByVal ColumnKey As String) As Boolean
        Try
            ' The table name is taken from the bound table when a DataView exists. Only the
            ' expense vendor case uses it, while the other cases compare suGrid1.DataTableName
            ' directly.
            Dim DataTableName As String
            If suGrid1.DataView Is Nothing Then
                DataTableName = suGrid1.DataTableName.ToString
            Else
                DataTableName = suGrid1.DataView.Table.TableName
            End If

            Select Case ColumnKey
                Case Fields.ExpenseVendorKey.ToString, Fields.ExpenseVendorId.ToString
                    ' For a table not listed here, control leaves the Select and the function
                    ' returns False, so the vendor column is treated as not optional. The
                    ' table-specific cases below behave the same way.
                    Select Case DataTableName
                        Case Tables.apinvoice.ToString
                            ' On AP invoices the vendor is optional exactly when the AP system
                            ' flag "vendor required" reads false.
                            Return Not ToBoolean(SystemDataRead(SystemFields.AP.AP_Vendor_Required_Flag.ToString, LookUpValues.Modules.Modules_AP))
                        Case Tables.CBDeposit.ToString
                            Return True
                    End Select
                Case Fields.GLJournalDetailId.ToString
                    ' The journal detail id is required only on the recurring journal form and
                    ' optional everywhere else.
                    If suGrid1.OwnerName = Forms.GLJournalRecurring.ToString Then
                        Return False
                    Else
                        Return True
                    End If
                Case Fields.CreditCard1Amount.ToString, Fields.CreditCard2Amount.ToString
                    Select Case suGrid1.DataTableName
                        Case Tables.pobackorder
                            Return True
                    End Select
                Case Fields.MainBOProductCode.ToString
                    Select Case suGrid1.DataTableName
                        Case Tables.soproductbo
                            Return True
                    End Select
                Case Fields.WebOrderDetailId.ToString
                    Select Case suGrid1.DataTableName
                        Case Tables.webrequests
                            Return True
                    End Select
                Case Fields.SubstituteProductCode.ToString
                    Select Case suGrid1.DataTableName
                        Case Tables.soproductbo
                            Return True
                    End Select
                Case Fields.AllocatedQuantity.ToString, Fields.CategoryId.ToString, Fields.ConvertedQuantity.ToString, Fields.ConvertedUnit.ToString, _
                    Fields.ActivationSuspectId.ToString, Fields.CBPresentKey.ToString, Fields.CBTranPaymId.ToString, Fields.ShipViaId.ToString, Fields.SOManifestLinkKey.ToString, Fields.UserKey.ToString, Fields.UserId.ToString, Fields.TotalOrdered.ToString
                    ' These keys are always optional, whatever the table or form.
                    Return True
                Case Fields.AgentId.ToString, Fields.BatchKey.ToString, Fields.ChildPK.ToString, Fields.OverrideValue.ToString, Fields.FacilityId.ToString, Fields.LoggedIn.ToString, Fields.NewLink.ToString, Fields.SalesRepId.ToString, Fields.RawData.ToString, Fields.Header.ToString, Fields.Hide.ToString
                    Return True
                Case Else
                    ' Any key not listed falls back to the grid's own required setting, called
                    ' with False as its second argument.
                    Return Not suGrid1.ColumnRequired(ColumnKey, False)
            End Select
        Catch ex As Exception
            LogSystemException(ex, MethodInfo.GetCurrentMethod().Name, "")
        End Try
    End Function

    ''' <summary>
    ''' An explicit ColumnRequired setting on the grid overrides all the key lists below. Keys that
    ''' match no rule return False.
    ''' </summary>
    Friend Overridable Function RequiredField( _
                       ByVal suGrid1 As SuGrid, _
                       ByVal ColumnKey As String) As Boolean
        If Not suGrid1.ColumnRequired(ColumnKey) Is Nothing Then
            Return suGrid1.ColumnRequired(ColumnKey).Value
        Else
            Select Case ColumnKey
                ' The grid's NonDuplicableFieldName is checked as a case value here. A key that
                ' matches it is required, because the first matching Case wins.
                Case Fields.Quantity.ToString, Fields.LotControlled.ToString, Fields.ProductLineItemId.ToString, Fields.ControlCode.ToString, Fields.RegionCode.ToString, _
                    Fields.ConversionType.ToString, suGrid1.NonDuplicableFieldName.ToString
                    Return True
                Case Fields.Customer.ToString
                    Return True
                ' CustomerKey is required only on the soinvoice table, and on any other table it
                ' returns False.
                Case Fields.CustomerKey.ToString
                    Select Case suGrid1.DataTableName
                        Case Tables.soinvoice
                            Return True
                    End Select
                Case Fields.Test.ToString, Fields.Task.ToString
                    Return False
                Case Else
                    ' String.EndsWith is case-sensitive, so Option Compare Text does not apply.
                    ' For example, "ProductDescription" is required but "productdescription" is
                    ' not.
                    If ColumnKey.EndsWith("Description") Then
                        Return True
                    End If
            End Select
        End If
    End Function

    ''' <summary>
    ''' An empty hook that derived classes override to store extra values from drExtraValues.
    ''' </summary>
    Friend Overridable Sub SaveAdditionalValues(ByRef suGrid1 As SuGrid, drExtraValues As DataRow)
        'for overriding
    End Sub

    ''' <summary>
    ''' Returns Nothing for keys with no saved settings and no built-in default.
    ''' </summary>
    Friend Overridable Function SearchColumnFilters(ByRef suGrid1 As SuGrid, ByRef suGridCell As Infragistics.Win.UltraWinGrid.UltraGridCell, ByVal ColumnKey As String) As NortaNix.ColumnFilter()
        Try
            ' The key is resolved first, so an OverrideValue cell is searched as the field it
            ' actually holds.
            ColumnKey = SearchColumnFiltersColumn(suGridCell, ColumnKey)
            ' Search settings saved on the grid for this key replace the defaults below entirely.
            If suGrid1.SearchSettingsSaved(ColumnKey) Then
                Return suGrid1.SearchColumnFilters(ColumnKey)
            Else
                Select Case ColumnKey
                    Case Fields.AgentId.ToString, Fields.AgentKey.ToString, Fields.CurrencyCode.ToString, _
                        Fields.BankId.ToString, Fields.BankKey.ToString, Fields.CarrierId.ToString, _
                        Fields.CarrierKey.ToString, Fields.CategoryId.ToString, Fields.CurrencyCode.ToString, _
                        Fields.DivisionId.ToString, Fields.DivisionKey.ToString, Fields.EmployeeId.ToString, _
                        Fields.EmployeeKey.ToString, Fields.FacilityId.ToString, Fields.FacilityKey.ToString, _
                        Fields.PriceLevelId.ToString, Fields.PriceLevelKey.ToString, Fields.SalesRepId.ToString, _
                        Fields.SalesRepKey.ToString, Fields.ShipViaId.ToString, Fields.ShipViaKey.ToString, Fields.StoreId.ToString _
                        , Fields.StoreKey.ToString, Fields.UserId.ToString, Fields.UserKey.ToString, Fields.WarehouseId.ToString, Fields.WarehouseKey.ToString
                        ' Lookups for master records such as agents, banks, users and warehouses
                        ' list only rows whose ActiveFlag is True.
                        Return New NortaNix.ColumnFilter() {New NortaNix.ColumnFilter(Fields.ActiveFlag.ToString, Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, "True")}
                    Case Fields.ExpenseVendorKey.ToString
                        ' Vendor lookups need two conditions: not on hold and active.
                        Return New NortaNix.ColumnFilter() {New NortaNix.ColumnFilter(Fields.HoldFlag.ToString, Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, "False"), _
                                                            New NortaNix.ColumnFilter(Fields.ActiveFlag.ToString, Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, "True")}
                    Case Fields.StateCode.ToString
                        ' State lookups are limited to rows with CountryCode "US".
                        Return New NortaNix.ColumnFilter() {New NortaNix.ColumnFilter(Fields.CountryCode.ToString, Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, "US")}
                End Select
            End If
        Catch ex As Exception
            LogSystemException(ex, MethodInfo.GetCurrentMethod().Name, "")
        End Try
    End Function

    ''' <summary>
    ''' Only an OverrideValue column with a cell present is remapped, and any other key comes back
    ''' as given.
    ''' </summary>
    Protected Function SearchColumnFiltersColumn(ByRef suGridCell As Infragistics.Win.UltraWinGrid.UltraGridCell, ByVal ColumnKey As String) As String
        Try
            If ColumnKey = Fields.OverrideValue.ToString And Not suGridCell Is Nothing Then
                ' The lookup key comes from the row's TextFieldName text. If that is blank or
                ' NotApplicable, the row's FieldName is used instead.
                ColumnKey = suGridCell.Row.Cells(dsImport.Fields.TextFieldName.ToString).Text
                If ColumnKey = "" Or ColumnKey = Fields.NotApplicable.ToString Then
                    ColumnKey = suGridCell.Row.Cells(Fields.FieldName.ToString).Text
                End If
            End If
        Catch ex As Exception
        End Try
        ' An exception during the lookup is ignored, and the key is returned as far as it had been
        ' resolved.
        Return ColumnKey
    End Function

    ''' <summary>
    ''' Sorts come straight from the grid by the cell's column key, without the OverrideValue
    ''' remapping used for filters. A Nothing cell is logged and Nothing is returned.
    ''' </summary>
    Friend Overridable Function SearchColumnSorts(ByRef suGrid1 As SuGrid, ByRef suGridCell As Infragistics.Win.UltraWinGrid.UltraGridCell) As NortaNix.ColumnSort()
        Try
            Return suGrid1.SearchColumnSorts(suGridCell.Column.Key)
        Catch ex As Exception
            LogSystemException(ex, MethodInfo.GetCurrentMethod().Name, "")
        End Try
    End Function

#End Region

End Class
