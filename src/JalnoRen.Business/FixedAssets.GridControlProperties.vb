' Sets up a fixed-asset grid's columns, headers, formats, merges, column groups, drop-downs and
' balancing totals, once the grid has columns and a data view. The single override first checks
' whether the grid sits on the search form. It then picks a layout from the grid's DataTableName
' and, inside some tables, from the bound DataView table name, the parent form name or the grid's
' Tag. Unmatched cases either leave the grid as it is or hand it to the base class. Once a branch
' completes, the grid is flagged Initialized and any SortFields value is copied into the
' DataView's Sort. Option Compare Text makes every string comparison here case-insensitive,
' including the Select Case matches on table, form and tag names.
Option Compare Text

Imports System.Reflection
Imports JalnoRen.SasControls.SuGrid
Imports Infragistics.Win.UltraWinGrid
Imports JalnoRen.SasControls.SuGrid.ColumnStyles
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinToolbars
Imports JalnoRen.SasControls.SuToolStrip
Imports JalnoRen.SasControls
Imports JalnoRen.Interfaces
Imports SasBaseClasses
Imports SasBaseClasses.SasForm
Imports NortaNix
Imports NortaNix.SU
Imports NortaNix.SU.Actions
Imports NortaNix.SU.Forms
Imports NortaNix.SU.Tables
Imports JalnoRen.Data
Imports ActiveReports
Imports FA = NortaNix.SU.Fields

Partial Public Class FixedAssets
    Inherits SasBusiness

    ''' <summary>
    ''' Returns early, leaving Initialized and the sort untouched, when band 0 has no columns or the
    ''' grid has no DataView. Otherwise the work runs inside a With block, and any exception is
    ''' handled by the Catch at the end.
    ''' </summary>
    Friend Overrides Sub SetControlProperties(ByRef suGrid1 As SasControls.SuGrid)

        ' Holds each newly created UltraGridGroup in the "Location" layout while its columns, key
        ' and caption are set. The variable is reassigned for every group.
        Dim lastGroup As Infragistics.Win.UltraWinGrid.UltraGridGroup
        ' Does the same job as lastGroup, but for the "Condition" layout.
        Dim invisibleGroup As Infragistics.Win.UltraWinGrid.UltraGridGroup
        Try

            With suGrid1

                ' With no columns in the first band there is nothing to hide, format or group.
                If .DisplayLayout.Bands(0).Columns.Count = 0 Then
                    Exit Sub
                End If

                ' A DataView is needed because later branches read DataView.Table.TableName and
                ' the last step writes DataView.Sort.
                If .DataView Is Nothing Then
                    Exit Sub
                End If

                ' General column formatting runs first, so every table-specific hide, header and
                ' format below is applied on top of it.
                .ColumnFormat()

                ' The search form is recognised when the parent form's Name equals the frmSearch
                ' enum's string. There, the layout is chosen by the DataView's table name, which
                ' is the FixedAssets table name joined to an AdditionalSelectInfo suffix.
                If .ParentForm.Name = SU.Forms.frmSearch.ToString Then
                    Dim tableName As String = .DataView.Table.TableName
                    Select Case tableName
                        ' Asset-search results relabel the reported replacement cost and hide the
                        ' actual cost, class, location and account columns. Quantity shows five
                        ' decimals, so 3.5 displays as "3.50000".
                        Case SU.Tables.FixedAssets.ToString & SU.AdditionalSelectInfo.ResultsGridForAssetSearch.ToString
                            .ColumnHeader(FA.ReportedReplacementCostAmount.ToString, "Replacement Cost Amount")  'FA.2251
                            .ColumnHide(FA.ActualReplacementCostAmount.ToString, True)    'FA.2253
                            .ColumnHide(FA.SubClass.ToString, True)   'FA.1020
                            .ColumnHide(FA.Class.ToString, True)  'FA.1018
                            .ColumnHide(FA.FunctionID.ToString, True) 'FA.632
                            .ColumnHide(FA.LocationID.ToString, True) 'FA.568
                            .ColumnHide(FA.ChartOfAccountNumber.ToString, True)   'FA.417
                            .ColumnHide(FA.ChartOfAccountID.ToString, True)   'FA.413
                            ' This column is hidden by a literal key rather than through the field
                            ' enum, so a column named differently is simply not hidden.
                            .ColumnHide("NAAmount", True)
                            .SetColumnFormat(FA.ReportedQuantity.ToString, "#0.00000", 0)  'FA.1815
                        ' Invalid-COA results and asset-search-import results share one layout
                        ' that hides the cost, quantity, class and acquired-date columns.
                        Case SU.Tables.FixedAssets.ToString & SU.AdditionalSelectInfo.ResultsGridForInvalidCOAs.ToString,
                            SU.Tables.FixedAssets.ToString & SU.AdditionalSelectInfo.ResultsGridForAssetSearchImport.ToString
                            .ColumnHide(FA.ReportedReplacementCostAmount.ToString, True)   'FA.2251
                            .ColumnHide(FA.ActualReplacementCostAmount.ToString, True)   'FA.2253
                            .ColumnHide(FA.ReportedQuantity.ToString, True)   'FA.1815
                            .ColumnHide(FA.SubClass.ToString, True)   'FA.1020
                            .ColumnHide(FA.Class.ToString, True)   'FA.1018
                            .ColumnHide(FA.FAAssetAcquiredDate.ToString, True)   'FA.1092
                        ' Any other table name on the search form gets the base class's default
                        ' layout.
                        Case Else
                            MyBase.SetControlProperties(suGrid1)
                    End Select
                Else

                    ' Away from the search form, the choice is made on the grid's DataTableName.
                    Select Case .DataTableName
                        Case SU.Tables.CheckListItems

                            .ColumnHide(FA.FixedAssetID.ToString, True) 'FA.1260
                            .ColumnHide(FA.CheckListComponentID.ToString, True) 'FA.1239
                            .ColumnHide(FA.AdjustmentID.ToString, True) 'FA.994
                            .ColumnHide(FA.ChartOfAccountID.ToString, True) 'FA.413
                            .ColumnHide(FA.User.ToString, True) 'FA.432

                        Case tblFAClassSubClass

                            .ColumnHide(FA.ClassSubClassID.ToString, True)   'FA.597
                            ' SortFields takes effect only at the end of the method, where it is
                            ' copied into DataView.Sort. The rows are therefore ordered by the
                            ' ClassSubClassID column even though it is hidden.
                            .SortFields = FA.ClassSubClassID.ToString
                            ' ExtendLastColumn widens the last visible column so the columns fill
                            ' the grid's width.
                            .DisplayLayout.AutoFitStyle = AutoFitStyle.ExtendLastColumn
                            .ColumnLength(FA.SubClassOrDetail.ToString, 255, 0)    'FA.983

                        Case tblFAClass

                            ' ColumnHideExcluding runs before ClassCode is unhidden, so ClassCode
                            ' ends up visible next to ClassDescription whatever the first call
                            ' hid.
                            .SortFields = FA.ClassSubClassID.ToString
                            .ColumnHideExcluding(FA.ClassDescription.ToString, True, 0) 'FA.592
                            .ColumnHide(FA.ClassCode.ToString, False)   'FA.596
                            ' DropDownValidate makes ClassCode a drop-down whose entered value is
                            ' checked against its list.
                            .ColumnStyle(FA.ClassCode.ToString, Infragistics.Win.UltraWinGrid.ColumnStyle.DropDownValidate) 'FA.596
                            ' The third argument grows with the grid font: at 8.25 pt it is
                            ' CInt(12 × 8.25) = 99, and at 9 pt it is 108.
                            .ColumnLength(FA.ClassCode.ToString, 10, CInt(12 * .Font.Size))   'FA.596
                            .ColumnStyleSet(FA.ClassDescription.ToString, PercentByTextLength, 0) 'FA.592

                        Case tblFASubClass
                            ' For sub-classes, the choice also depends on the parent form. Both
                            ' component forms hide the id, code, unit and meter columns, while any
                            ' other form hides only UsefulLifeDuration.
                            Dim frm As String = suGrid1.ParentForm.Name
                            Select Case frm
                                Case frmFAGuidedVisibilityOfComponents.ToString, frmFAComponentAdmin.ToString
                                    .ColumnHide(FA.SubClassID.ToString, True)
                                    .ColumnHide(FA.SubClassCode.ToString, True)
                                    .ColumnHide(FA.FAClassCode.ToString, True)
                                    .ColumnHide(FA.ClassID.ToString, True)
                                    .ColumnHide(FA.UnitsOfMeasureCode.ToString, True)
                                    .ColumnHide(FA.ActualMeterReading.ToString, True)
                                    ' Only the component admin form also hides CheckListValid and
                                    ' Description. The guided-visibility form keeps both columns.
                                    If suGrid1.ParentForm.Name = frmFAComponentAdmin.ToString Then
                                        .ColumnHide(FA.CheckListValid.ToString, True)
                                        .ColumnHide(FA.Description.ToString, True)
                                    End If

                                Case Else
                                    .ColumnHide(FA.UsefulLifeDuration.ToString, True)

                            End Select

                        ' Every fixed-asset grid hides SubClass and Class first. The branch then
                        ' keys on the DataView's table name, which is either a stored-procedure
                        ' name or FixedAssets joined to a result-grid suffix.
                        Case SU.Tables.FixedAssets
                            .ColumnHide(FA.SubClass.ToString, True) 'FA.1020
                            .ColumnHide(FA.Class.ToString, True) 'FA.1018
                            Dim tableName As String = .DataView.Table.TableName
                            Select Case tableName
                                Case SU.Procedures.Select.spCheckListComponents.ToString
                                    .SortFields = FA.Component.ToString     'FA.168
                                    .ColumnHeader(FA.ReportedReplacementCostAmount.ToString, "New Replacement Cost") 'FA.2251
                                    ' "#0.00####" always shows two decimals and at most six, so
                                    ' 2.5 displays as "2.50" and 2.123456789 as "2.123457".
                                    .SetColumnFormat(FA.ReportedQuantity.ToString, "#0.00####", 0)  'FA.1815
                                Case SU.Procedures.Select.spFAAssetComponentResults.ToString,
                                        SU.Procedures.Select.spCheckListComponentResults.ToString
                                    ' The band's existing sorted columns are cleared before the
                                    ' two-key SortFields is set. After that, rows order by
                                    ' Component first and ChartOfAccountNumber second.
                                    .DisplayLayout.Bands(0).SortedColumns.Clear()
                                    .SortFields = SU.Fields.Component.ToString & "," &
                                                SU.Fields.ChartOfAccountNumber.ToString
                                    .ColumnHide(FA.ReportedQuantity.ToString, True)    'FA.1815
                                    .ColumnHide(FA.ReportedReplacementCostAmount.ToString, True)  'FA.2251
                                    .ColumnHide(FA.FAAssetAcquiredDate.ToString, True)   'FA.1092
                                    .ColumnHide("ActiveFund", True)
                                    .ColumnHide("ActiveAccount", True)
                                    .ColumnHide("FundActiveForFiscalYear", True)
                                    ' Adds a string column whose key is ChartOfAccountNumber
                                    ' followed by "Validation".
                                    .ColumnAdd(SU.Fields.ChartOfAccountNumber.ToString & "Validation",
                                            "", True, Infragistics.Win.UltraWinGrid.ColumnStyle.Default, GetType(String), False, 0)
                                    ' Component is merged on its own, while the Comments, original
                                    ' asset number and asset number merges each also pass
                                    ' Component as a fourth argument.
                                    .ColumnMerge(SU.Fields.Component.ToString, 1, 2)  'FA.168
                                    .ColumnMerge(FA.Comments.ToString, 1, 2, FA.Component.ToString)   'FA.164, FA.168
                                    .ColumnMerge(SU.Fields.FAOriginalAssetNumber.ToString, 1, 2, SU.Fields.Component.ToString)
                                    .ColumnMerge(FA.AssetNumber.ToString, 1, 2, FA.Component.ToString)
                                    ' Sort indicators are switched off on these four columns. This
                                    ' comes after the sorted columns were cleared, so no arrow is
                                    ' left showing on them.
                                    .ColumnSortIndicator(FA.UsefulLifeDuration.ToString, SortIndicator.None)    'FA.1939
                                    .ColumnSortIndicator(FA.ChartOfAccountNumber.ToString, SortIndicator.None) 'FA.417
                                    .ColumnSortIndicator(FA.FunctionID.ToString, SortIndicator.None)   'FA.632
                                    .ColumnSortIndicator(FA.LocationID.ToString, SortIndicator.None)   'FA.568
                                ' The mass-reclassify results hide ids, dates, class, cost,
                                ' quantity, meter readings and the original asset number.
                                Case SU.Tables.FixedAssets.ToString & SU.AdditionalSelectInfo.ResultsGridForMassReclassify.ToString
                                    .ColumnHide(FA.AssetComponentID.ToString, True)   'FA.1704
                                    .ColumnHide(FA.ChartOfAccountID.ToString, True)   'FA.413
                                    .ColumnHide(FA.FAAssetAcquiredDate.ToString, True)   'FA.1092
                                    .ColumnHide(FA.SubClass.ToString, True)   'FA.1020
                                    .ColumnHide(FA.Class.ToString, True)  'FA.1018
                                    .ColumnHide(FA.ReportedReplacementCostAmount.ToString, True)  'FA.2251
                                    .ColumnHide(FA.ActualReplacementCostAmount.ToString, True)  'FA.2253
                                    .ColumnHide(FA.ReportedQuantity.ToString, True)   'FA.1815
                                    .ColumnHide(FA.ReportedMeterReading.ToString, True)   'FA.234
                                    .ColumnHide(FA.ActualMeterReading.ToString, True) 'FA.235
                                    .ColumnHide(FA.OriginalAssetNumber.ToString, True) 'FA.1635
                                ' The fund-assignment and account-assignment results share this
                                ' layout, which adds a chart-of-account drop-down and fund
                                ' balancing.
                                Case SU.Tables.FixedAssets.ToString & SU.AdditionalSelectInfo.ResultsGridForAssignFundingCoAs.ToString,
                                        SU.Tables.FixedAssets.ToString & SU.AdditionalSelectInfo.ResultsGridForAssignChartOfAccountNumbers.ToString
                                    .ColumnHide(FA.AssetComponentID.ToString, True)   'FA.1704
                                    .ColumnHide(FA.ChartOfAccountID.ToString, True)   'FA.413
                                    .ColumnHide(FA.FAAssetAcquiredDate.ToString, True)   'FA.1092
                                    .ColumnHide(FA.FunctionID.ToString, True)   'FA.632
                                    .ColumnHide(FA.LocationID.ToString, True)   'FA.568
                                    .ColumnHide(FA.ReportedQuantity.ToString, True)   'FA.1815
                                    .ColumnHide(FA.ReportedMeterReading.ToString, True)   'FA.234
                                    .ColumnHide(FA.ActualMeterReading.ToString, True) 'FA.235
                                    .ColumnHide(FA.OriginalAssetNumber.ToString, True) 'FA.1635
                                    .ColumnHide(FA.Valid.ToString, True) 'FA.1369
                                    .DropDownList(0, FA.ChartOfAccount.ToString, FA.ChartOfAccount.ToString, FA.ChartOfAccountNumber.ToString, FA.ChartOfAccountNumber.ToString, "Chart of Account Number", EditTypes.DropDown, 20, True, True, FA.ChartOfAccountID.ToString)
                                    ' Balancing totals use ReportedReplacementCostAmount as the
                                    ' amount column and FAAssetAcquiredDate as the total-by
                                    ' column, even though that date column was hidden just above.
                                    .BalanceFunds = True
                                    .TotalAmountColumnKeyFieldName = SU.Fields.ReportedReplacementCostAmount
                                    .TotalByColumnKeyFieldName = SU.Fields.FAAssetAcquiredDate
                                ' The chart-of-account-number results add a validation column and
                                ' a grand-total column, then set up group-by summaries and
                                ' sorting.
                                Case SU.Tables.FixedAssets.ToString & SU.AdditionalSelectInfo.ResultsGridForChartOfAccountNumbers.ToString
                                    .ColumnAdd(SU.Fields.ChartOfAccountNumber.ToString & "Validation",
                                            "", True, Infragistics.Win.UltraWinGrid.ColumnStyle.Default, GetType(String), False, 0)
                                    .ColumnHide(FA.FAAssetAcquiredDate.ToString, True)   'FA.1092
                                    .ColumnHide("ActiveFund", True)
                                    .ColumnHide("ActiveAccount", True)
                                    .ColumnHide("FundActiveForFiscalYear", True)
                                    ' The GrandTotal column is added only when missing, so calling
                                    ' this method again on the same grid does not add it twice.
                                    If Not .ColumnExists("GrandTotal") Then
                                        .ColumnAdd(FA.GrandTotal.ToString, "Grand Total", True, Infragistics.Win.UltraWinGrid.ColumnStyle.Default, GetType(String), False, 0)
                                    End If
                                    ' Group-by and sorted columns are set up only while band 0 has
                                    ' no summaries. A repeat call on a grid that already has
                                    ' summaries skips all of this setup.
                                    If .DisplayLayout.Bands(0).Summaries.Count = 0 Then
                                        ' The mask uses the grid's [caption] and [value] tokens,
                                        ' so a group-by row shows the column caption, a colon and
                                        ' the group value.
                                        .GroupByInitialize("[caption] : [value]", True, False)
                                        .GroupBySummariesInitialize()
                                        .GroupBySummaryAdd("None")
                                        .GroupBySummaryAdd(FA.FunctionID.ToString)
                                        .GroupBySummaryAdd(FA.LocationID.ToString)
                                        ' Sorted columns are added in order: GrandTotal, then
                                        ' FAAssetAcquiredDate, then ChartOfAccountNumber. The
                                        ' final flag is True only for the first two.
                                        .SortedColumnsAdd(FA.GrandTotal.ToString, 0, False, True)
                                        .SortedColumnsAdd(FA.FAAssetAcquiredDate.ToString, 0, False, True)
                                        .SortedColumnsAdd(FA.ChartOfAccountNumber.ToString, 0, False, False)
                                    End If
                                ' Any other fixed-asset table name keeps only the SubClass and
                                ' Class hides made above.
                                Case Else
                            End Select
                        Case SU.Tables.CheckListComponent
                            ' With no Tag, Exit Select leaves the enclosing DataTableName Select,
                            ' because the Tag Select has not started yet. Initialized and the sort
                            ' are still applied afterwards.
                            If .Tag Is Nothing Then
                                Exit Select
                            End If
                            ' The Tag picks a layout. "Location" and "Condition" build grouped
                            ' headers, "Add" and "View3" hide Status, and any other tag only
                            ' relabels Status.
                            Select Case .Tag.ToString
                                Case "Location"
                                    .DisplayLayout.Bands(0).SortedColumns.Clear()
                                    With .DisplayLayout.Bands(0)
                                        ' Four groups are built in order: General (bound,
                                        ' component, comments), Current, New and End. Every column
                                        ' key looked up here has to exist in band 0.
                                        lastGroup = New UltraGridGroup
                                        .Groups.Add(lastGroup)
                                        lastGroup.Columns.Add(.Columns(SpecialColumnKeys.Bound.ToString))
                                        lastGroup.Columns.Add(.Columns(SU.Fields.Component.ToString))
                                        lastGroup.Columns.Add(.Columns(FA.Comments.ToString))
                                        lastGroup.Key = "General"
                                        ' The General and End groups have blank captions, so only
                                        ' the Current and New groups show a header.
                                        lastGroup.Header.Caption = ""
                                        lastGroup = New UltraGridGroup
                                        .Groups.Add(lastGroup)
                                        lastGroup.Columns.Add(.Columns(FA.CheckListSiteID.ToString))
                                        lastGroup.Columns.Add(.Columns(FA.CheckListBuildingID.ToString))
                                        lastGroup.Columns.Add(.Columns(FA.CheckListRoomID.ToString))
                                        lastGroup.Columns.Add(.Columns(FA.CheckListSubRoomID.ToString))
                                        lastGroup.Columns.Add(.Columns(FA.Status.ToString))
                                        lastGroup.Columns.Add(.Columns(FA.CheckListComments.ToString))
                                        lastGroup.Key = "Current"
                                        lastGroup.Header.Caption = "Current"
                                        lastGroup = New UltraGridGroup
                                        .Groups.Add(lastGroup)
                                        ' Proposed values live in columns keyed "New" plus the
                                        ' field name, such as "New" & CheckListSiteID. Unlike
                                        ' Current, the New group has no sub-room column.
                                        lastGroup.Columns.Add(.Columns("New" & FA.CheckListSiteID.ToString))
                                        lastGroup.Columns.Add(.Columns("New" & FA.CheckListBuildingID.ToString))
                                        lastGroup.Columns.Add(.Columns("New" & FA.CheckListRoomID.ToString))
                                        lastGroup.Columns.Add(.Columns("New" & FA.Status.ToString))
                                        lastGroup.Columns.Add(.Columns("New" & FA.CheckListComments.ToString))
                                        lastGroup.Key = "New"
                                        lastGroup.Header.Caption = "New"
                                        lastGroup = New UltraGridGroup
                                        .Groups.Add(lastGroup)
                                        lastGroup.Columns.Add(.Columns(FA.CheckListValid.ToString))
                                        lastGroup.Key = "End"
                                        lastGroup.Header.Caption = ""
                                    End With
                                    ' The New* columns get the same captions as their current
                                    ' counterparts, so only the group header tells the two sets
                                    ' apart.
                                    .ColumnHeader(FA.Status.ToString, "Status")
                                    .ColumnHeader("New" & FA.CheckListSiteID.ToString, "Site ID")
                                    .ColumnHeader("New" & FA.CheckListBuildingID.ToString, "Building ID")
                                    .ColumnHeader("New" & FA.CheckListRoomID.ToString, "Room ID")
                                    .ColumnHeader("New" & FA.Status.ToString, "Status")
                                    .ColumnHeader("New" & FA.CheckListComments.ToString, "Comments")
                                Case "Condition"
                                    .DisplayLayout.Bands(0).SortedColumns.Clear()
                                    With .DisplayLayout.Bands(0)
                                        ' The Condition layout has the same General and Current
                                        ' shape, with Condition in place of CheckListComments. The
                                        ' New group holds NewCondition plus the current
                                        ' CheckListComments column, and no End group is built.
                                        invisibleGroup = New UltraGridGroup
                                        .Groups.Add(invisibleGroup)
                                        invisibleGroup.Columns.Add(.Columns(SpecialColumnKeys.Bound.ToString))
                                        invisibleGroup.Columns.Add(.Columns(SU.Fields.Component.ToString))
                                        invisibleGroup.Columns.Add(.Columns(FA.Comments.ToString))
                                        invisibleGroup.Key = "General"
                                        invisibleGroup.Header.Caption = ""
                                        invisibleGroup = New UltraGridGroup
                                        .Groups.Add(invisibleGroup)
                                        invisibleGroup.Columns.Add(.Columns(FA.CheckListSiteID.ToString))
                                        invisibleGroup.Columns.Add(.Columns(FA.CheckListBuildingID.ToString))
                                        invisibleGroup.Columns.Add(.Columns(FA.CheckListRoomID.ToString))
                                        invisibleGroup.Columns.Add(.Columns(FA.CheckListSubRoomID.ToString))
                                        invisibleGroup.Columns.Add(.Columns(FA.Status.ToString))
                                        invisibleGroup.Columns.Add(.Columns(FA.Condition.ToString))
                                        invisibleGroup.Key = "Current"
                                        invisibleGroup.Header.Caption = "Current"
                                        invisibleGroup = New UltraGridGroup
                                        .Groups.Add(invisibleGroup)
                                        invisibleGroup.Columns.Add(.Columns("New" & FA.Condition.ToString))
                                        invisibleGroup.Columns.Add(.Columns(FA.CheckListComments.ToString))
                                        invisibleGroup.Key = "New"
                                        invisibleGroup.Header.Caption = "New"
                                    End With
                                    .ColumnHeader(FA.Status.ToString, "Status")
                                    ' NewCondition appears under the New group with the caption
                                    ' "Condition Description".
                                    .ColumnHeader("New" & FA.Condition.ToString, "Condition Description")
                                Case "Add", "View3"
                                    .ColumnHide(FA.Status.ToString, True)
                                Case Else
                                    .ColumnHeader(FA.Status.ToString, "Status")
                            End Select

                        Case tblChartOfAccountActiveFundsWithBalance,
                        SU.Tables.CheckListFund

                            ' For active-fund and checklist-fund grids, both fund and percent
                            ' balancing are turned on. Totals use BalanceAvailable as the amount
                            ' and FAAssetAcquiredDate as the total-by key.
                            .BalanceFunds = True
                            .BalancePercents = True
                            .TotalAmountColumnKeyFieldName = SU.Fields.BalanceAvailable
                            .TotalByColumnKeyFieldName = SU.Fields.FAAssetAcquiredDate

                            .ColumnHide(FA.FAAssetAcquiredDate.ToString, True)  'FA.1092
                            .ColumnHide(FA.ChartOfAccountDescription.ToString, True)    'FA.631
                            .ColumnHide(FA.FundDescription.ToString, True)    'FA.1016

                            ' This two-argument ColumnAdd adds the column whose key is
                            ' BalanceAvailable followed by "Validation".
                            .ColumnAdd(SU.Fields.BalanceAvailable.ToString & "Validation", True)

                            .ColumnHide(FA.ChartOfAccountID.ToString, True)   'FA.413
                            ' The format has no leading zero placeholder, so 1234.5 displays as
                            ' "1,234.50" and 0.5 as ".50".
                            .SetColumnFormat(SU.Fields.BalanceAvailable.ToString, "###,###.00#######", 0)
                            ' Same chart-of-account drop-down as the fund-assignment results, with
                            ' ChartOfAccountID passed as the last argument.
                            .DropDownList(0, FA.ChartOfAccount.ToString, FA.ChartOfAccount.ToString,
                                          FA.ChartOfAccountNumber.ToString, FA.ChartOfAccountNumber.ToString,
                                          "Chart of Account Number", EditTypes.DropDown, 20, True, True,
                                          FA.ChartOfAccountID.ToString)
                        Case SU.Tables.Component
                            ' Only the component-combine result gets the "Combine" and "With"
                            ' drop-downs. Any other DataView table under Component is left
                            ' unchanged.
                            If .DataView IsNot Nothing AndAlso .DataView.Table.TableName = SU.Procedures.Select.spComponentCombine.ToString Then
                                .ColumnStyleSet(FA.ReplacementCostAmount.ToString, PercentByTextLength, 0) 'FA.508
                                .ColumnStyleSet(FA.ActualQuantity.ToString, PercentByTextLength, 0) 'FA.2376
                                .DropDownList(0, FA.ComponentID.ToString, FA.FASubClassID.ToString, FA.CheckListRoomID.ToString, FA.ComponentCode.ToString, "Combine", EditTypes.DropDown, 10, True, False, FA.FAClassID.ToString)  'FA.514
                                .DropDownList(0, FA.AlsoCombineWithComponentID.ToString, FA.FASubClassID.ToString, FA.CheckListRoomID.ToString, FA.AlsoCombineWithComponentCode.ToString, "With", EditTypes.DropDown, 10, True, False, FA.FAClassID.ToString)
                                ' Both drop-down columns get length 10 and the same font-scaled
                                ' second value, for example 99 at 8.25 pt.
                                .ColumnLength(FA.ComponentID.ToString, 10, CInt(12 * .Font.Size))
                                .ColumnLength(FA.AlsoCombineWithComponentID.ToString, 10, CInt(12 * .Font.Size))
                            End If
                        ' With no specific DataTableName, the DataView's table name decides which
                        ' FixedAssets result-grid columns are hidden. These hides are lighter than
                        ' the ones used on the search form.
                        Case SU.Tables.None
                            Select Case .DataView.Table.TableName
                                Case SU.Tables.FixedAssets.ToString & SU.AdditionalSelectInfo.ResultsGridForAssetSearch.ToString
                                    .ColumnHide(FA.SubClass.ToString, True)   'FA.1020
                                    .ColumnHide(FA.Class.ToString, True)  'FA.1018
                                Case SU.Tables.FixedAssets.ToString & SU.AdditionalSelectInfo.ResultsGridForInvalidCOAs.ToString
                                    .ColumnHide(FA.SubClass.ToString, True)   'FA.1020
                                    .ColumnHide(FA.Class.ToString, True)  'FA.1018
                                    .ColumnHide(FA.ReportedQuantity.ToString, True)   'FA.1815
                                Case SU.Tables.FixedAssets.ToString & SU.AdditionalSelectInfo.ResultsGridForAssetSearchImport.ToString
                                    .ColumnHide(FA.ChartOfAccountID.ToString, True)   'FA.413
                                    .ColumnHide(FA.FAAssetAcquiredDate.ToString, True)   'FA.1092
                                    .ColumnHide(FA.SubClass.ToString, True)   'FA.1020
                                    .ColumnHide(FA.Class.ToString, True)  'FA.1018
                                    .ColumnHide(FA.ReportedReplacementCostAmount.ToString, True) 'FA.2251
                                ' Unmatched names keep the formatting applied by ColumnFormat.
                                Case Else
                            End Select
                        ' Any other table gets the base class layout.
                        Case Else
                            MyBase.SetControlProperties(suGrid1)
                    End Select

                End If
                ' Set after every branch that completes, including branches that changed nothing.
                ' Only the two early exits and a caught exception skip it.
                .Initialized = True

                ' A multi-key value such as "Component,ChartOfAccountNumber" is a valid
                ' DataView.Sort string. An empty SortFields leaves the view's current sort in
                ' place.
                If .SortFields <> "" Then
                    .DataView.Sort = .SortFields
                End If

            End With

        Catch ex As Exception
            ' The error is logged only when the grid has a SasForm that is not closing. Errors on
            ' a closing form, or on a grid with no SasForm, are dropped without a log entry.
            If suGrid1.SasForm IsNot Nothing AndAlso Not suGrid1.SasForm.FormIsClosing Then
                LogSystemException(ex, MethodBase.GetCurrentMethod.Name, "")
            End If
        End Try

    End Sub

End Class
