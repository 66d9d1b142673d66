' Sets up a SuGrid's columns, sorting, cell activation and lookup lists according to the table it
' shows and the form that hosts it, overriding the base class's SetControlProperties. The table
' name comes from the grid's DataTableName or, for a dynamically loaded grid, from its bound
' DataView's table. A Select Case on that name picks one block of settings for that table. Only
' SelectionSearch and unmatched names are passed on to the base implementation. Option Compare
' Text makes every string Case match below case-insensitive.
Option Compare Text
Option Explicit On

Imports System
Imports System.Data
Imports Infragistics.Win
Imports JalnoRen.SasControls
Imports NortaNix

Partial Public Class ReportWriter
    Inherits SasBusiness

#Region " SetControlProperties "
    ''' <summary>
    ''' The grid is changed in place. A grid whose first band has no columns is left untouched:
    ''' ColumnFormat is not run and Initialized stays as it was.
    ''' </summary>
    Friend Overrides Sub SetControlProperties(ByRef suGrid1 As SasControls.SuGrid)
        Dim TableName As String
        Try
            With suGrid1
                If .DisplayLayout.Bands(0).Columns.Count = 0 Then
                    Return
                End If
                ' ColumnFormat runs and Initialized is set before any table-specific call, so the
                ' hides, headers and styles below are applied after the general formatting.
                .ColumnFormat()
                .Initialized = True

                'If the table is static (not dynamically loaded), then get the table
                'from the datatable name; else, use the table name from the dataview.table
                If .DataTableName = SU.Tables.Default Then
                    ' SU.Tables.Default marks a grid without a static table name, so the name of
                    ' the table behind its DataView decides the case instead.
                    TableName = suGrid1.DataView.Table.TableName
                Else
                    TableName = .DataTableName.ToString
                End If
                Select Case TableName
                    ' A grid loaded from ad hoc SQL has a table named after its "Select ..." text
                    ' (compared case-insensitively under Option Compare Text). The space keeps
                    ' table names such as SelectionSearch out of this range.
                    Case "Select " To "Select zz"
                        ' Ad hoc Select grids are changed only on frmSelect; on other forms this
                        ' case leaves the columns as ColumnFormat set them.
                        If suGrid1.SasForm.Name = "frmSelect" Then
                            Dim ultraGridColumn1 As UltraWinGrid.UltraGridColumn
                            For Each ultraGridColumn1 In .DisplayLayout.Bands(0).Columns
                                ' Every column is unhidden. A Boolean column is restyled only if
                                ' it sits at header visible position 1, and it gets the True/False
                                ' format.
                                ultraGridColumn1.Hidden = False
                                If ultraGridColumn1.DataType.Name = "Boolean" AndAlso ultraGridColumn1.Header.VisiblePosition = 1 Then
                                    ultraGridColumn1.Style = CType(39, UltraWinGrid.ColumnStyle)
                                    ultraGridColumn1.Format = "True/False"
                                End If
                            Next
                        End If

                    Case SU.Tables.ReportSelectionActions.ToString
                        ' ActivateOnly lets the user focus ReportSelectionActionTypeID cells in
                        ' band 0 but not edit them.
                        .ColumnCellActivation(SU.Fields.ReportSelectionActionTypeID.ToString, UltraWinGrid.Activation.ActivateOnly, 0)

                    Case SU.Tables.ReportSelections.ToString
                        Dim dv As DataView
                        ' This branch keys on ParentForm.Name, while the Variables and ad hoc
                        ' Select cases key on SasForm.Name. An unlisted form gets only the AuditID
                        ' rule after this Select.
                        Select Case .ParentForm.Name
                            Case SU.Forms.frmRun_Report.ToString
                                ' Rows sort by DisplayRankOrder descending, and rows with the same
                                ' rank fall back to ReportSelectionName ascending.
                                .SortFields = SU.Fields.DisplayRankOrder.ToString & " Desc," & SU.Fields.ReportSelectionName.ToString
                                dv = New DataView()
                                ' A fresh view over the edit dataset's Reports table feeds the
                                ' lookup list. Because it is a separate view, sorting it leaves
                                ' the grid's own DataView alone.
                                dv.Table = suGrid1.SuDataControl.EditDataSet.Tables(SU.Tables.Reports.ToString)
                                ' dv.Count counts only rows visible through the view, so deleted
                                ' rows are excluded. An empty Reports table leaves
                                ' ReportSelectionNumber without a value list.
                                If dv.Count > 0 Then
                                    dv.Sort = SU.Fields.ReportDescription.ToString
                                    ' ReportSelectionNumber then shows the matching
                                    ' ReportDescription text, sorted by description, while it
                                    ' still stores the number.
                                    suGrid1.ValueListAdd(SU.Fields.ReportSelectionNumber.ToString, 0, "Report Selection", SU.Fields.ReportSelectionNumber.ToString, dv, SU.Fields.ReportSelectionNumber.ToString, SU.Fields.ReportDescription.ToString, True)
                                End If
                                .ColumnCellActivation(SU.Fields.ReportSelectionName.ToString, UltraWinGrid.Activation.ActivateOnly, 0)
                                .ColumnCellActivation(SU.Fields.Visible.ToString, UltraWinGrid.Activation.ActivateOnly, 0)
                                .ColumnCellActivation(SU.Fields.Description.ToString, UltraWinGrid.Activation.ActivateOnly, 0)
                            Case SU.Forms.frmSelect.ToString
                                .ColumnHide(SU.Fields.Visible.ToString, True)
                                .ColumnHide(SU.Fields.Newflag.ToString, True)
                                .ColumnCellActivation(SU.Fields.Caption.ToString, UltraWinGrid.Activation.ActivateOnly, 0)
                                .ColumnHide(SU.Fields.ReportSelectionNumber.ToString, False)
                                .ColumnCellActivation(SU.Fields.Description.ToString, UltraWinGrid.Activation.ActivateOnly, 0)
                                .ColumnHide(SU.Fields.ReportSelectionNumber.ToString, False)
                                .ColumnHeader(SU.Fields.ReportSelectionNumber.ToString, "Report Selection Description")
                        End Select
                        ' AuditID becomes read-only unless GodMode is on, whichever form hosts the
                        ' grid.
                        If SystemSettings.GodMode = False Then
                            .ColumnCellActivation(SU.Fields.AuditID.ToString, UltraWinGrid.Activation.ActivateOnly, 0)
                        End If

                    ' The same layout serves the table and the search procedure of the same name,
                    ' so results from either look alike.
                    Case SU.Tables.ReportSelectionSearch.ToString, SU.Procedures.Search.ReportSelectionSearch.ToString
                        .ColumnHeader(SU.Fields.ShowFormat.ToString, "Format")
                        .ColumnHide(SU.Fields.JoinID.ToString, True)
                        .ColumnHide(SU.Fields.JoinType.ToString, True)
                        .ColumnHide(SU.Fields.EditMask.ToString, True)
                        .ColumnHide(SU.Fields.IsForeignKey.ToString, True)
                        .ColumnHide(SU.Fields.SearchLevel.ToString, True)
                        .ColumnHide(SU.Fields.SearchFilter.ToString, True)
                        .ColumnHide(SU.Fields.Section.ToString, True)
                        .SearchPerform = False
                        .SortFields = SU.Fields.ItemNumber.ToString

                    Case SU.Tables.ReportSections.ToString
                        .SortFields = SU.Fields.ReportRankOrder.ToString
                        .SearchPerform = False
                        ' An extra "Display" column headed "Section Name" is added with an edit
                        ' button. The next line finds it by that literal key, so the two strings
                        ' must stay the same.
                        .ColumnAdd("Display", "Section Name", False, UltraWinGrid.ColumnStyle.EditButton, GetType(String), False, -1)
                        .DisplayLayout.Bands(0).Columns("Display").PerformAutoResize(UltraWinGrid.PerformAutoSizeType.None)
                        .ColumnHide(SU.Fields.RunningReportSectionID.ToString, True)
                        .ColumnHide(SU.Fields.ReportRankOrder.ToString, True)
                        .ColumnHide(SU.Fields.ShowPageBefore.ToString, True)
                        .ColumnHide(SU.Fields.ShowPageAfter.ToString, True)
                        .ColumnHide(SU.Fields.ShowColumnHeaders.ToString, True)
                        .ColumnHide(SU.Fields.ShowOutline.ToString, True)
                        .ColumnHide(SU.Fields.ShowDetail.ToString, True)
                        .ColumnHide(SU.Fields.KeepTogether.ToString, True)
                        .ColumnHide(SU.Fields.CopiesPerPage.ToString, True)

                    ' The table name is matched as a literal, and the column key comes from
                    ' dsSubreportLinks.Fields rather than SU.Fields.
                    Case "Links"
                        .ColumnHide(dsSubreportLinks.Fields.PlaceBeside.ToString, True)

                    Case SU.Tables.SelectionValues.ToString
                        .ColumnHide(SU.Fields.Valid.ToString, True)

                    Case SU.Tables.Variables.ToString
                        .ColumnHide(SU.Fields.IsValid.ToString, True)
                        .ColumnHide(SU.Fields.Active.ToString, True)
                        ' IsValid and Active stay hidden for every host form. After that the form
                        ' decides which further columns change.
                        Select Case .SasForm.Name
                            Case SU.Forms.frmVariables.ToString
                                ' On frmVariables nothing beyond the two hides above is applied.
                                Exit Sub
                            Case SU.Forms.frmReportVariables.ToString
                                .ColumnHide(SU.Fields.ReportValid.ToString, True)
                                .ColumnHide(SU.Fields.ReportActive.ToString, True)
                                .ColumnHide(SU.Fields.Reportcreateddate.ToString, True)
                            Case Else
                                If SystemSettings.GodMode = False Then
                                    ' The AuditID column is looked up through SuGrid's
                                    ' SpecialColumnKeys, not SU.Fields, and its cell button image
                                    ' is set to -1 only when GodMode is off.
                                    .DisplayLayout.Bands(0).Columns(JalnoRen.SasControls.SuGrid.SpecialColumnKeys.AuditID.ToString).CellButtonAppearance.Image = -1
                                End If
                                .ColumnHide(SU.Fields.Newflag.ToString, False)
                                .ColumnHide(SU.Fields.HistoryFlag.ToString, False)
                        End Select

                    Case SU.Tables.ReportDefinitions.ToString
                        ' The primary key and the three hidden columns are set before the form
                        ' check, so they apply even on frmReports, which returns straight away.
                        .PrimaryKeyFieldName = SU.Fields.ReportNumber
                        .ColumnHide(SU.Fields.ReportFileName.ToString, True)
                        .ColumnHide(SU.Fields.ParameterQuery.ToString, True)
                        .ColumnHide(SU.Fields.ItemNumber.ToString, True)
                        Select Case suGrid1.ParentForm.Name
                            Case SU.Forms.frmReports.ToString
                                Exit Sub
                            Case SU.Forms.frmExtract.ToString
                                .ColumnHeader(SU.Fields.AllowChange.ToString, "")
                                .ColumnHeader(SU.Fields.ParameterName.ToString, "Parameter Name")
                                .ColumnHeader(SU.Fields.FromParameter.ToString, "From")
                                ' The width argument scales with the grid font. For example, an
                                ' 8.25 point font gives 12 × 8.25 = 99.
                                .ColumnLength(SU.Fields.FromParameter.ToString, 0, 12 * .Font.Size)
                                .ColumnHeader(SU.Fields.ToParameter.ToString, "To")
                                .ColumnStyleSet(SU.Fields.ToParameter.ToString, SuGrid.ColumnStyles.Actual, 0)
                                .ColumnLength(SU.Fields.ToParameter.ToString, 0, 12 * .Font.Size)
                                .ColumnStyleSet(SU.Fields.AllowChange.ToString, SuGrid.ColumnStyles.Checkbox, 0)
                                .ColumnHide(SU.Fields.BlankZipParameters.ToString, True, 0)
                                .ColumnHeader(SU.Fields.Display.ToString, "")
                                .ColumnStyleSet(SU.Fields.Display.ToString, SuGrid.ColumnStyles.ReadOnly, 0)
                                ' This sets the DataView's Sort directly rather than SortFields,
                                ' so parameters appear in ParameterName order.
                                .DataView.Sort = SU.Fields.ParameterName.ToString
                                .ColumnHide(SU.Fields.ParameterEditMask.ToString, True)
                                .ColumnHide(SU.Fields.RankOrder.ToString, True)
                                .ColumnHide(SU.Fields.JoinType.ToString, True)
                                .ColumnHide(SU.Fields.ParameterSearchLevel.ToString, True)
                                ' ExtendLastColumn stretches the last visible column to fill the
                                ' grid's width.
                                suGrid1.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ExtendLastColumn
                                suGrid1.DisplayLayout.Bands(0).ColHeadersVisible = True
                                .ColumnHide(SU.Fields.ParameterDefault.ToString, True)
                                .ColumnHide("Search", True)
                            ' Other host forms keep only the primary key and the three hides set
                            ' above.
                            Case Else
                        End Select

                    Case SU.Tables.ReportStaticText.ToString
                        ' ReportNumber is assigned to BatchKeyFieldName for ReportStaticText. No
                        ' other column settings are made for this table.
                        .BatchKeyFieldName = SU.Fields.ReportNumber

                    Case SU.Procedures.Search.ReportVariables.ToString
                        .ColumnHide("Visible", True)
                        .ColumnHide(SU.Fields.IsValid.ToString, True)
                        .ColumnHide(SU.Fields.Active.ToString, True)

                    Case SU.Tables.Reports.ToString
                        ' Rows of this table are keyed by ReportSelectionNumber rather than
                        ' ReportNumber.
                        .PrimaryKeyFieldName = SU.Fields.ReportSelectionNumber
                        .SortFields = SU.Fields.RankOrder.ToString

                    Case SU.Tables.RunningReports.ToString
                        ' This is the same rank-then-name ordering as the frmRun_Report branch,
                        ' but with ReportName as the tiebreaker.
                        .SortFields = SU.Fields.DisplayRankOrder.ToString & " Desc," & SU.Fields.ReportName.ToString
                        Dim dv As DataView
                        dv = New DataView()
                        ' This repeats the Reports lookup list of the ReportSelections case, with
                        ' the same empty-table rule.
                        dv.Table = suGrid1.SuDataControl.EditDataSet.Tables(SU.Tables.Reports.ToString)
                        If dv.Count > 0 Then
                            dv.Sort = SU.Fields.ReportDescription.ToString
                            suGrid1.ValueListAdd(SU.Fields.ReportSelectionNumber.ToString, 0, "Report Selection", SU.Fields.ReportSelectionNumber.ToString, dv, SU.Fields.ReportSelectionNumber.ToString, SU.Fields.ReportDescription.ToString, True)
                        End If
                        .ColumnCellActivation(SU.Fields.ReportName.ToString, UltraWinGrid.Activation.ActivateOnly, 0)
                        If SystemSettings.GodMode = False Then
                            ' As in ReportSelections, AuditID is locked unless GodMode is on.
                            .ColumnCellActivation(SU.Fields.AuditID.ToString, UltraWinGrid.Activation.ActivateOnly, 0)
                        End If

                    Case SU.Tables.RunningReportsTypes.ToString
                        .DisplayLayout.AutoFitStyle = UltraWinGrid.AutoFitStyle.ExtendLastColumn

                    ' The table names and field keys for this and the next two cases come from
                    ' dsRunReportSelections, except the Variables sort field.
                    Case dsRunReportSelections.TableNames.GroupSections.ToString
                        .ColumnHide(dsRunReportSelections.Fields.DataField.ToString, True)
                        .ColumnHide(dsRunReportSelections.Fields.GroupHeaderName.ToString, True)
                        .ColumnHide(dsRunReportSelections.Fields.NickName.ToString, True)
                        .ColumnHide(dsRunReportSelections.Fields.ReportSelectionNumber.ToString, True)
                        .ColumnHide(dsRunReportSelections.Fields.GroupSet.ToString, True)
                        .ColumnHide(dsRunReportSelections.Fields.HasZeroSection.ToString, True)
                        .ColumnHeader(dsRunReportSelections.Fields.GroupSearch.ToString, "")
                        ' GroupSearch is the only visible editable marker here, shown as a
                        ' checkbox with a blank header.
                        .ColumnStyleSet(dsRunReportSelections.Fields.GroupSearch.ToString(), SuGrid.ColumnStyles.Checkbox, 0)

                    Case dsRunReportSelections.TableNames.OptionalFields.ToString
                        .SortFields = dsRunReportSelections.Fields.Caption.ToString
                        .ColumnHide(dsRunReportSelections.Fields.OptionalFieldName.ToString, True)
                        .ColumnHide(dsRunReportSelections.Fields.ReportSelectionNumber.ToString, True)
                        .ColumnHeader(dsRunReportSelections.Fields.Caption.ToString, "")

                    Case dsRunReportSelections.TableNames.Variables.ToString
                        ' The sort key comes from SU.Fields, so the Variables table must contain a
                        ' column with that name.
                        .SortFields = SU.Fields.ParameterRankOrder.ToString
                        .ColumnHide(dsRunReportSelections.Fields.DataType.ToString, True)
                        .ColumnHide(dsRunReportSelections.Fields.ReportSelectionNumber.ToString, True)
                        .ColumnHide(dsRunReportSelections.Fields.ParameterTypeID.ToString, True)
                        .ColumnHide(dsRunReportSelections.Fields.VariableName.ToString, True)
                        .ColumnHeader(dsRunReportSelections.Fields.FriendlyName.ToString, "Variable Name")

                    Case SU.Tables.SelectionSearch.ToString
                        .ColumnHide(SU.Fields.CreatedDate.ToString, True)
                        .ColumnHide(SU.Fields.FormToRunID.ToString, True)
                        ' The base implementation runs after the two hides, so any base settings
                        ' for those columns are applied later.
                        MyBase.SetControlProperties(suGrid1)
                        Exit Sub

                    Case Else
                        ' Unmatched table names get only the base settings. Every other matched
                        ' case returns without calling the base.
                        MyBase.SetControlProperties(suGrid1)
                        Exit Sub

                End Select

            End With


        Catch e As Exception
            ' The error is logged only while the host form exists and is not closing. Otherwise it
            ' is dropped, and the grid keeps whatever settings were applied before the failure.
            If suGrid1.SasForm Is Nothing = False AndAlso suGrid1.SasForm.FormIsClosing = False Then
                LogSystemException(e, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
            End If
        End Try
    End Sub
#End Region

End Class
