' Builds and saves a general-ledger financial report definition through a tabbed wizard.
' FormLoadedDataView loads the selectable fields, account parts and crosstab picker sources into
' mdsSelectableFields. The user then adds fields to sections and groups, and picks a report type
' (Row, Monthly or Crosstab); that choice shows or hides the crosstab panel and keeps two Detail
' field rows, sequences 1 and 2, in dcMainFields. On save, DataSaveExecute reshapes a copy of the
' field data: it inserts an account-group group at sort 1, moves the Detail fields into a group,
' and passes the copy to the GeneralLedger FlexFinWizard. Several methods share mbolCrossTab,
' mstrRecordSelection, _ReportType and the section-key counters.
Imports NortaNix
Imports SntSection = DataDynamics.ActiveReports.SectionType

<CLSCompliant(False)> _
Partial Public Class frmGlFlexWizard
    ''' <summary>
    ''' Record selection text. It is cleared for a new report, read from the selected row when
    ''' editing, replaced by the selection dialog, written back in SaveAdditional and passed to
    ''' FlexFinWizard on save.
    ''' </summary>
    Private mstrRecordSelection As String = ""
    ''' <summary>
    ''' Section key of the Detail section that the crosstab field rows go into. ShowCrosstabFields
    ''' sets it; a value of 0 makes AddCrosstabField look the key up in the report grid's first
    ''' table.
    ''' </summary>
    Private mintDetailWizardSectionKey As Integer = 0
    ''' <summary>
    ''' Filled once in FormLoadedDataView. It feeds the field and account-part grids, the three
    ''' crosstab pickers, the "Monthly" column source and the account-part width lookup in AddField.
    ''' </summary>
    Private mdsSelectableFields As DataSet
    ''' <summary>
    ''' The report type last applied by ReportType. A value of 0 means the key could not be parsed,
    ''' and EditAdditionalSetup then falls back to Row. ReportType also compares this with the new
    ''' type to decide whether switching to Row clears the detail fields.
    ''' </summary>
    Private _ReportType As SU.LookUpValues.ReportTypes = CType(0, SU.LookUpValues.ReportTypes)

    ''' <summary>
    ''' Both the report name box and the entry search carry the Financial wizard type as their tag.
    ''' </summary>
    Private Sub frmGlFlexWizard_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.txtReportName.Tag = SU.LookUpValues.WizardTypes.Financial
        Me.suEntryIDSearch.Tag = Me.txtReportName.Tag
    End Sub
    ''' <summary>
    ''' The setter ignores Value and always installs a new GeneralLedger object. DataSaveExecute and
    ''' ImportReportFile cast BusLayer to Business.GeneralLedger, so they depend on this.
    ''' </summary>
    Public Overrides Property BusLayer() As Interfaces.IBusiness
        Set(ByVal Value As Interfaces.IBusiness)
            MyBase.BusLayer = New Business.GeneralLedger()
        End Set
        Get
            Return MyBase.BusLayer
        End Get
    End Property

#Region " General "
    ''' <summary>
    ''' Resets the wizard for a new report. It returns to the first tab, takes margins from the
    ''' first section row if one exists, loads the max text length and default fonts, and sets the
    ''' report type to Row with the crosstab panel hidden and empty field data.
    ''' </summary>
    Protected Overrides Sub AddNewAdditional(ByVal e As SasControls.DataEventArgs)
        Try
            Me.tcWizard.SelectedTab = Me.tcWizard.Tabs(0)
            ' Margins are copied only when the section view returned a row; an empty table leaves
            ' the current margins as they are.
            If e.EditDataSet.Tables(SU.Tables.vrpSections_VIEW.ToString).Rows.Count > 0 Then
                SetMargins(e.EditDataSet.Tables(SU.Tables.vrpSections_VIEW.ToString).Rows(0))
            End If
            Me.mintMaxTextLength = EVDEREL.EVDERELNumbers.IntegerValue(e.EditDataSet, SU.Tables.vrpFieldDefinitions.ToString, SU.Fields.MaxLength.ToString)
            mstrRecordSelection = ""
            Me.txtReportTypeLkUpKey.NewData(DBNull.Value, SU.LookUpValues.ReportTypes.Row, "", SasControls.ValidationCodes.ValueChanged)
            Me.GetDefaultFonts(e.EditDataSet)
            ' Cleared after the defaults above are set, so a fresh record starts unmodified.
            dcMainDataControl.DataIsChanged = False
            Me.ShowCrosstabFields(False, False)
            dcMainFields.DataNew()
            ' Report key 0 marks the record as not yet saved.
            Me.mintReportKey = 0
        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Protected Overloads Overrides Sub DataEdit(ByVal GroupName As String)
    End Sub
    ''' <summary>
    ''' Only the UpdateAll, UpdateAddNew and UpdateCopy options save. Any other option returns No,
    ''' and an exception returns Cancel. If SaveEvents returns False, nothing is assigned and the
    ''' result stays DialogResult.None.
    ''' </summary>
    Protected Overrides Function DataSave(ByVal Clear As Boolean) As System.Windows.Forms.DialogResult
        Dim dlgDataSave As DialogResult
        Try
            Dim opt As SasControls.UpdateOptions = Me.dcMainDataControl.GetUpdateOption()
            Select Case opt
                Case SasControls.UpdateOptions.UpdateAll, SasControls.UpdateOptions.UpdateAddNew, SasControls.UpdateOptions.UpdateCopy
                    If Me.dcMainDataControl.SaveEvents(opt) = True Then
                        dlgDataSave = Me.DataSaveExecute(opt)
                    End If
                Case Else
                    dlgDataSave = DialogResult.No
            End Select
        Catch ex As Exception
            Me.LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
            dlgDataSave = DialogResult.Cancel
        End Try
        Return dlgDataSave
    End Function
    ''' <summary>
    ''' Saves the wizard and returns Yes when the business layer reports error number 0, otherwise
    ''' Cancel. dsUpdatedField is reshaped into the final group layout, while dsEditField keeps the
    ''' field data as edited. The status from FlexFinWizard is shown through SaveDone.
    ''' </summary>
    Private Function DataSaveExecute(ByVal UpdateOpt As SasControls.UpdateOptions) As System.Windows.Forms.DialogResult
        Dim dlgDataSave As DialogResult = DialogResult.None
        Try
            Try
                Me.FormBusy(True, "Saving record...")
                ' AcceptChanges on the copy makes every row Unchanged, so later Delete calls mark
                ' rows deleted and the final AcceptChanges removes them.
                Dim dsUpdatedField As DataSet = Me.dcMainFields.EditDataSet.Copy
                dsUpdatedField.AcceptChanges()
                ' This second copy is taken before any reshaping, so FlexFinWizard receives both
                ' the as-edited layout and the reshaped layout.
                Dim dsEditField As DataSet = dsUpdatedField.Copy
                Dim dvSort As New DataView
                dvSort.Table = dsUpdatedField.Tables(SU.Tables.vrpFieldDisplay.ToString)
                ' In crosstab mode, sections grouped on the crosstab column, row or detail field
                ' are dropped first. The column key has its brackets stripped, and the row and
                ' detail names get the "Formulas." prefix, to match how GroupByFieldName is
                ' stored.
                If Me.mbolCrossTab = True Then
                    Me.DeleteGroup(dvSort, EVDEREL.EVDERELStrings.StringValue(txtCrosstabColumn.SearchDataRow, SU.Fields.ColumnSearchField.ToString).Replace("[", "").Replace("]", ""))
                    Me.DeleteGroup(dvSort, "Formulas." & EVDEREL.EVDERELStrings.StringValue(txtCrosstabRow.SearchDataRow, SU.Fields.FieldValue.ToString))
                    Me.DeleteGroup(dvSort, "Formulas." & EVDEREL.EVDERELStrings.StringValue(txtCrosstabDetail.SearchDataRow, SU.Fields.FieldValue.ToString))
                End If
                ' Every non-Detail section moves down one sort slot to free slot 1 for the
                ' account-group group. The descending sort keeps each edited row at its position
                ' while its key rises. For example, sequences 3,2,1 become 4,3,2, and no row is
                ' skipped or visited twice.
                dvSort.RowFilter = "Not " & SU.Fields.SectionType.ToString & " = '" & SntSection.Detail.ToString & "'"
                dvSort.Sort = SU.Fields.SortSequence.ToString & " Desc "
                Dim x As Integer
                For x = 0 To dvSort.Count - 1
                    dvSort.Item(x).Item(SU.Fields.SortSequence.ToString) = EVDEREL.EVDERELNumbers.IntegerValue(dvSort.Item(x).Item(SU.Fields.SortSequence.ToString)) + 1
                Next
                ' The shared counter is decremented to get a new section key; the group row and
                ' its field below both use it.
                Me.mintWizardSectionKey -= 1
                ' Adds the account-group description group at sort 1, the slot freed above, with
                ' new-page and suppress-detail properties and ascending order.
                Me.BusLayer.WizardAddGroupRow(dsUpdatedField, "vglAccountGroups.AccountGroupDescription", "", "Group_01_02", 1, 2, _
                              SU.LookUpValues.SectionPropertys.GroupNewPage, _
                              SU.LookUpValues.SectionPropertys.GroupSuppressDetail, False, False, Nothing, Nothing, _
                              0, 0, SU.LookUpValues.SortOrders.Acending, Me.mintWizardSectionKey)
                ' Adds the description field, width 40, to that new section so the group header
                ' shows it.
                AddField(dsUpdatedField.Tables(SU.Tables.vrpSmartFields.ToString), _
                            "vglAccountGroups.AccountGroupDescription", "Account Group Description", "Account Group Description", _
                            40, "Group_01_02", 1, _
                            CInt(Me.mintWizardSectionKey), True, True, SU.LookUpValues.SummaryFunctions.None, Nothing, Nothing, Nothing, "", 0)
                ResetGroups(dsUpdatedField)
                ' Everything below reworks the Detail section and runs only when one exists;
                ' intOffSetOrder holds the Detail section key.
                dvSort.RowFilter = SU.Fields.SectionType.ToString & " = '" & SntSection.Detail.ToString & "'"
                If dvSort.Count > 0 Then
                    Dim intOffSetOrder As Integer = EVDEREL.EVDERELNumbers.IntegerValue(dvSort.Item(0).Item(SU.Fields.SectionKey.ToString))
                    dvSort.Item(0).Item(SU.Fields.Section.ToString) = SU.LookUpValues.SectionPropertys.None
                    Dim intSectionGroup As Integer = 0
                    Dim bolReplaceFields As Boolean = False
                    Dim intNewSortOrder As Integer = 0
                    ' Looks for a non-Detail section whose ReportDefinitionKey is 1. If one is
                    ' found, its lowest-sorted section becomes the group that receives the detail
                    ' fields.
                    dvSort.RowFilter = "Not " & SU.Fields.SectionType.ToString & " = '" & SntSection.Detail.ToString & "' And " & SU.Fields.ReportDefinitionKey.ToString & "=1"
                    If dvSort.Count > 0 Then
                        dvSort.Sort = SU.Fields.SortSequence.ToString
                        Dim rvwField As DataRowView = dvSort.Item(0)
                        rvwField.Item(SU.Fields.Section.ToString) = SU.LookUpValues.SectionPropertys.None
                        rvwField.Item(SU.Fields.PageBreak.ToString) = SU.LookUpValues.SectionPropertys.FooterNewPage
                        intSectionGroup = EVDEREL.EVDERELNumbers.IntegerValue(rvwField.Item(SU.Fields.SectionKey.ToString))
                        intNewSortOrder = EVDEREL.EVDERELNumbers.IntegerValue(rvwField.Item(SU.Fields.SortSequence.ToString))
                        rvwField = Nothing
                        ' This filter drops the definition-key condition, so every non-Detail
                        ' section sorted after the chosen one is deleted. The loop runs backwards
                        ' because each deleted row leaves the view.
                        dvSort.RowFilter = "Not " & SU.Fields.SectionType.ToString & " = '" & SntSection.Detail.ToString & "' And " & SU.Fields.SortSequence.ToString & ">" & intNewSortOrder.ToString
                        Dim intRow As Integer
                        For intRow = dvSort.Count - 1 To 0 Step -1
                            dvSort.Item(intRow).Row.Delete()
                        Next
                        ' Marks that an existing group was reused, so FlexAccount formula fields
                        ' are deleted rather than moved, and the Detail section is given no footer
                        ' page break.
                        bolReplaceFields = True
                    Else
                        ' With no such group and no crosstab, a chart-of-accounts number group is
                        ' appended after the highest sort. For example, a highest sort of 4 gives
                        ' sort 5 and the name "Group_05". In crosstab mode with no such group,
                        ' intSectionGroup and intNewSortOrder stay 0.
                        If Me.mbolCrossTab = False Then
                            dvSort.RowFilter = "Not " & SU.Fields.SectionType.ToString & " = '" & SntSection.Detail.ToString & "'"
                            dvSort.Sort = SU.Fields.SortSequence.ToString & " Desc"
                            intNewSortOrder = EVDEREL.EVDERELNumbers.IntegerValue(dvSort.Item(0).Item(SU.Fields.SortSequence.ToString)) + 1
                            Me.mintWizardSectionKey -= 1
                            intSectionGroup = Me.mintWizardSectionKey
                            Me.BusLayer.WizardAddGroupRow(dsUpdatedField, "vglChartOfAccounts.ChartOfAccountNumber", "", "Group_" & intNewSortOrder.ToString("00"), intNewSortOrder, 0, _
                                          SU.LookUpValues.SectionPropertys.None, SU.LookUpValues.SectionPropertys.FooterNewPage, True, False, Nothing, Nothing, _
                                          0, 0, SU.LookUpValues.SortOrders.Acending, intSectionGroup)
                        End If
                    End If
                    ' Finds the highest field sequence already in the target group, so moved
                    ' fields are appended after it.
                    Dim dvDetail As New DataView
                    dvDetail.Table = dsUpdatedField.Tables(SU.Tables.vrpSmartFields.ToString)
                    dvDetail.RowFilter = SU.Fields.SectionKey.ToString & " = " & intSectionGroup.ToString
                    Dim intIndex As Integer = 0
                    If dvDetail.Count > 0 Then
                        dvDetail.Sort = SU.Fields.FieldSequence.ToString & " Desc"
                        intIndex = EVDEREL.EVDERELNumbers.IntegerValue(dvDetail.Item(0).Item(SU.Fields.FieldSequence.ToString))
                    End If
                    ' Moves each Detail field into the target group. The loop re-reads item 0
                    ' because each changed or deleted row drops out of the filter. For example,
                    ' with group sequences up to 3 and Detail fields A and B, A becomes 4 and B
                    ' becomes 5, both displayed with a subtotal.
                    If Me.mbolCrossTab = False Then
                        dvDetail.RowFilter = SU.Fields.SectionKey.ToString & " = " & intOffSetOrder.ToString
                        dvDetail.Sort = SU.Fields.FieldSequence.ToString & " Asc"
                        Dim drRow As System.Data.DataRow
                        While dvDetail.Count > 0
                            drRow = dvDetail.Item(0).Row
                            If bolReplaceFields = True AndAlso _
                                   drRow.Item(SU.Fields.FieldName.ToString).ToString.StartsWith("Formulas.FlexAccount") Then
                                drRow.Delete()
                            Else
                                intIndex += 1
                                drRow.Item(SU.Fields.SectionKey.ToString) = intSectionGroup
                                drRow.Item(SU.Fields.FieldSequence.ToString) = intIndex
                                drRow.Item(SU.Fields.Display.ToString) = True
                                drRow.Item(SU.Fields.SectionType.ToString) = "Group_" & intNewSortOrder.ToString("00")
                                drRow.Item(SU.Fields.SummaryFunctionLkUpKey.ToString) = SU.LookUpValues.SummaryFunctions.PrintSubtotal
                            End If
                        End While
                    End If
                    ' Back on the Detail section row: a crosstab whose group was not replaced gets
                    ' a footer new page, every other case gets none, and the page break is always
                    ' cleared.
                    dvSort.RowFilter = SU.Fields.SectionKey.ToString & "=" & intOffSetOrder
                    If Me.mbolCrossTab = True AndAlso bolReplaceFields = False Then
                        dvSort.Item(0).Item(SU.Fields.Section.ToString) = SU.LookUpValues.SectionPropertys.FooterNewPage
                    Else
                        dvSort.Item(0).Item(SU.Fields.Section.ToString) = SU.LookUpValues.SectionPropertys.None
                    End If
                    dvSort.Item(0).Item(SU.Fields.PageBreak.ToString) = SU.LookUpValues.SectionPropertys.None
                End If
                If UpdateOpt = SasControls.UpdateOptions.UpdateAddNew Then Me.mintReportKey = 0
                ' Commits the deletions so the deleted rows are physically gone from the reshaped
                ' copy before it is handed over.
                dsUpdatedField.AcceptChanges()
                Me.mintReportKey = EVDEREL.EVDERELNumbers.IntegerValue(Me.dcMainDataControl.EditDataRow, SU.Fields.ReportKey.ToString)
                Me.SetDefaultFonts(Me.dcMainDataControl.EditDataSet)
                ' The business layer receives both data controls, the reshaped and as-edited field
                ' sets, the view group, report key, text type, the include-no-activity flag,
                ' record selection, crosstab flag and report type key.
                Dim objResults As NortaNix.UpdateResults = CType(Me.BusLayer, Business.GeneralLedger).FlexFinWizard(Me.dcMainDataControl, Me.dcMainFields, dsUpdatedField, dsEditField, Me.mintViewGroupKey, Me.mintReportKey, Me.mintTextDataType, Me.chkIncludeAccountsWithNoActivity.Checked, mstrRecordSelection, Me.mbolCrossTab, EVDEREL.EVDERELNumbers.IntegerValue(Me.txtReportTypeLkUpKey.PrimaryKeyValue))
                If objResults.ErrorNumber = 0 Then
                    dlgDataSave = DialogResult.Yes
                Else
                    dlgDataSave = DialogResult.Cancel
                End If
                ' The search list is refreshed before DataFind, so the just-saved report can be
                ' found by its key and reloaded.
                Me.dcMainDataControl.SearchDataViewRefresh()
                Me.SearchDataRow = Me.dcMainDataControl.EditDataRow
                Me.dcMainDataControl.DataFind(Me.mintReportKey)
                Me.FormBusy(False, "")
                SaveDone(objResults)
            Catch ex As Exception
                Me.LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
                dlgDataSave = DialogResult.Cancel
            End Try
        Finally
            ' Clears the busy state if an exception skipped the FormBusy(False) call inside the
            ' try.
            If Me.FormIsBusy = True Then Me.FormBusy(False, "")
        End Try
        Return dlgDataSave
    End Function
    ''' <summary>
    ''' Loads the field rows for the selected report, reapplies grid settings when the SectionKey
    ''' column is visible, autosizes both grid bands, then restores the wizard state before the base
    ''' edit handling.
    ''' </summary>
    Protected Overrides Sub EditAdditional(ByVal e As SasControls.DataEventArgs)
        Try
            Me.dcMainFields.DataFind(Me.dcMainDataControl.PrimaryKey)
            If Me.grdWizardReport.ColumnHidden(SU.Fields.SectionKey.ToString) = False Then
                Me.grdWizardReport.Initialized = False
                Me.BusLayer.SetControlProperties(Me.grdWizardReport)
            End If
            Me.grdWizardReport.ColumnsAutoResize(Infragistics.Win.UltraWinGrid.PerformAutoSizeType.VisibleRows, 0)
            Me.grdWizardReport.ColumnsAutoResize(Infragistics.Win.UltraWinGrid.PerformAutoSizeType.VisibleRows, 1)
            EditAdditionalSetup(e.SelectedDataRow)
            MyBase.EditAdditional(e)
        Catch ex As Exception
            Me.LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Restores the non-bound wizard state from a report row. ImportReportFile also calls this
    ''' after an import.
    ''' </summary>
    Private Sub EditAdditionalSetup(ByVal SelectedDataRow As DataRow)
        Try
            Me.mintReportKey = EVDEREL.EVDERELNumbers.IntegerValue(SelectedDataRow, SU.Fields.ReportKey.ToString)
            Me.mstrRecordSelection = EVDEREL.EVDERELStrings.StringValue(SelectedDataRow, SU.Fields.RecordSelection.ToString)
            ' Applies the stored type without clearing detail fields. If the key cannot be parsed
            ' (_ReportType stays 0), it falls back to Row and applies that.
            Me.ReportType(False)
            If Me._ReportType = 0 Then
                Me.txtReportTypeLkUpKey.NewData(DBNull.Value, SU.LookUpValues.ReportTypes.Row, "", SasControls.ValidationCodes.ValueChanged)
                Me.ReportType(False)
            End If
            ' AccountTypes holds comma-separated type keys, such as "3,7", which become the filter
            ' "ChartOfAccountTypeKey In (3,7)". Matching rows are marked Selected, and other rows
            ' are left as they are.
            If EVDEREL.EVDERELStrings.StringValue(SelectedDataRow, SU.Fields.AccountTypes.ToString).Length <> 0 Then
                Dim dvAccountTypes As New DataView
                dvAccountTypes.Table = Me.grdAccountTypes.DataView.Table
                dvAccountTypes.RowFilter = SU.Fields.ChartOfAccountTypeKey.ToString & " In (" & EVDEREL.EVDERELStrings.StringValue(SelectedDataRow, SU.Fields.AccountTypes.ToString) & ")"
                For Each rvAccountType As DataRowView In dvAccountTypes
                    rvAccountType.Item(SU.Fields.Selected.ToString) = 1
                Next
            End If
            WizardTabSettings()
        Catch ex As Exception
            Me.LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Runs once the form's data view is ready; in design mode it does nothing.
    ''' </summary>
    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Try
            If Me.DesignMode = True Then Exit Sub
            ' The view group is looked up by its description, and its key scopes the selection
            ' dialog's helper classes.
            Dim drGroup As DataRow = Me.BusLayer().GetDataRow(SU.Procedures.LookUp.spSmViewGroup_LOOKUP.ToString, "@Description", "GL Flexible Financial")
            Me.ViewGroupKey = EVDEREL.EVDERELNumbers.IntegerValue(drGroup, SU.Fields.ViewGroupKey.ToString)
            Me.mdsSelectableFields = Me.BusLayer.GetDataSet(SU.Procedures.Select.spVrpCreateSandSDisplayForm.ToString)
            Dim dvFields As DataView = New DataView
            dvFields.Table = Me.mdsSelectableFields.Tables(SU.Tables.vrpAccountingFieldsDisplay.ToString)
            ' Month categories are kept out of the general field list, because they are offered
            ' only through the Monthly crosstab pickers. The Is Null test keeps rows with no
            ' category, which a LIKE test alone would drop.
            dvFields.RowFilter = SU.Fields.CategoryName.ToString & " Is Null or " & SU.Fields.CategoryName.ToString & " Not like 'Months%'"
            dvFields.Sort = SU.Fields.FieldAlias.ToString
            Me.grdFields.DataView = dvFields
            Dim dvParts As DataView = New DataView
            dvParts.Table = Me.mdsSelectableFields.Tables(SU.Tables.vglChartOfAccounts.ToString)
            ' The account-parts view is shared by the parts grid and the crosstab column picker
            ' until ShowCrosstabFields gives the picker its own view.
            Me.grdAccountParts.DataView = dvParts
            Me.txtCrosstabColumn.SearchDataView = dvParts
            ' The row and detail pickers get separate views over the same table, so the RowFilters
            ' that ShowCrosstabFields sets on them do not affect each other.
            Dim dvRow As DataView = New DataView
            dvRow.Table = Me.mdsSelectableFields.Tables(SU.Tables.vrpAccountingFieldsDisplay.ToString)
            Me.txtCrosstabRow.SearchDataView = dvRow
            Dim dvDetail As DataView = New DataView
            dvDetail.Table = Me.mdsSelectableFields.Tables(SU.Tables.vrpAccountingFieldsDisplay.ToString)
            Me.txtCrosstabDetail.SearchDataView = dvDetail
            Me.dcMainDataControl.DataFind()
        Catch ex As Exception
            Me.LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            ' Runs in Finally, so the loaded flag is set even when loading failed.
            Me.bolFormDataIsLoaded = FormDataIsLoaded
        End Try
    End Sub
    ''' <summary>
    ''' Writes the non-bound values back into the record before the base save.
    ''' </summary>
    Protected Overrides Sub SaveAdditional(ByVal e As SasControls.DataEventArgs)
        Try
            e.SelectedDataRow.Item(SU.Fields.RecordSelection.ToString) = Me.mstrRecordSelection
            e.SelectedDataRow.Item(SU.Fields.WizardTypeLkUpKey.ToString) = Me.WizardType
            Dim strAccountTypes As String = ""
            Dim dvTypes As DataView = New DataView
            dvTypes.Table = Me.grdAccountTypes.DataView.Table
            dvTypes.RowFilter = SU.Fields.Selected.ToString & "= 1"
            ' Builds the selected type keys as a comma list. Each key is prefixed with a comma and
            ' the first comma is cut: keys 3 and 7 give ",3,7", then "3,7". With no selection the
            ' value is "". This is the format EditAdditionalSetup reads back into an In (...)
            ' filter.
            For Each dvType As DataRowView In dvTypes
                strAccountTypes &= "," & dvType.Item(SU.Fields.ChartOfAccountTypeKey.ToString).ToString
            Next
            If strAccountTypes.Length <> 0 Then
                e.SelectedDataRow.Item(SU.Fields.AccountTypes.ToString) = strAccountTypes.Substring(1)
            Else
                e.SelectedDataRow.Item(SU.Fields.AccountTypes.ToString) = ""
            End If
            MyBase.SaveAdditional(e)
        Catch ex As Exception
            Me.LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' After the base copy, the field rows are copied as well, so the copied report keeps its
    ''' layout.
    ''' </summary>
    Protected Overrides Sub SaveCopy(ByVal e As SasControls.DataEventArgs)
        Try
            MyBase.SaveCopy(e)
            Me.dcMainFields.DataCopy(CType(0, SU.Fields), True)
        Catch ex As Exception
            Me.LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Protected Overrides Sub TabChanged(ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangedEventArgs)
        WizardTabSettings()
    End Sub
    ''' <summary>
    ''' Sizes the field splitter for the active tab. The field selection tab leaves 25 pixels for
    ''' the lower pane, and the sorting tab leaves 25 for the upper pane. Both apply only when the
    ''' client height exceeds 25, which keeps the distance positive.
    ''' </summary>
    Protected Overrides Sub WizardTabSettings()
        Try
            Select Case tcWizard.ActiveTab.Key
                Case Me.tpFieldSelection.Tab.Key
                    If Me.splFields.ClientSize.Height > 25 Then
                        Me.splFields.SplitterDistance = Me.splFields.ClientSize.Height - 25
                    End If
                Case Me.tpSortingAndGrouping.Tab.Key
                    If Me.splFields.ClientSize.Height > 25 Then
                        Me.splFields.SplitterDistance = 25
                    End If
            End Select
            MyBase.WizardTabSettings()
            ' The Print Grid tool is shown on the General tab after the base call, so it is the
            ' last setting made on that tab.
            If Me.tcWizard.ActiveTab.Key = Me.tpGeneral.Tab.Key Then Me.barMenu.Tools(frmMaint.Tools.PrintGrid.ToString).SharedProps.Visible = True
        Catch ex As Exception
            Me.LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

#End Region

#Region " Adding Fields "
    ''' <summary>
    ''' Double-picking a field adds it as a "Formulas." field using its display width. On the field
    ''' selection tab, a valid active layout row is required first. CInt throws on a non-numeric
    ''' width, and the catch logs it.
    ''' </summary>
    Private Sub grdFields_SearchSelected(ByVal Sender As Object, ByVal e As SasControls.GridEventArgs) Handles grdFields.SearchSelected
        Try
            If Me.tcWizard.ActiveTab.Key = Me.tpFieldSelection.Tab.Key AndAlso Me.TestActiveRow(Me.grdWizardReport.ActiveRow) = False Then Exit Sub
            ' AddField(String, String, Decimal) reads the target row from this field, not from the
            ' grid.
            Me.rowMainReportGridActiveRow = Me.grdWizardReport.ActiveRow
            AddField("Formulas." & e.Row.Cells(SU.Fields.FieldValue.ToString).Text, _
                     e.Row.Cells(SU.Fields.FieldAlias.ToString).Text, _
                     CInt(e.Row.Cells(SU.Fields.DisplayWidth.ToString).Text))
        Catch ex As Exception
            Me.LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Adds an account part; the field name and width come from the part's search and display-ID
    ''' columns. On the field selection tab, parts are refused for the Detail row, since blnIsGroup
    ''' is true exactly when that row is Detail. On the sorting tab, AddField creates a new group
    ''' for the part.
    ''' </summary>
    Private Sub grdAccountParts_SearchSelected(ByVal Sender As Object, ByVal e As SasControls.GridEventArgs) Handles grdAccountParts.SearchSelected
        Try
            If Me.tcWizard.ActiveTab.Key = Me.tpFieldSelection.Tab.Key Then
                If Me.TestActiveRow(Me.grdWizardReport.ActiveRow) = False Then Exit Sub
                Me.rowMainReportGridActiveRow = Me.grdWizardReport.ActiveRow
                Dim blnIsGroup As Boolean = Me.grdWizardReport.ActiveRow.Cells(SU.Fields.SectionType.ToString).Text = SntSection.Detail.ToString
                If blnIsGroup = True Then
                    MessageBox.Show("Account Parts are for group sections only.", NortaNix.SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If
            AddField(e.Row.Cells(SU.Fields.ColumnSearchField.ToString).Text, _
                     e.Row.Cells(SU.Fields.CategoryDisplayName.ToString).Text, _
                     CInt(e.Row.Cells(SU.Fields.CategoryDisplayID.ToString).Text))
        Catch ex As Exception
            Me.LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Routes a picked field by tab, after stripping brackets. On the field selection tab it
    ''' expands the stored row, showing the field in the section header and footer only when the row
    ''' is not Detail. On the sorting tab it creates a group with new-page and suppress-detail
    ''' properties and adds the field there; if AddGroup returns Nothing, no field is added. On
    ''' other tabs nothing happens.
    ''' </summary>
    Protected Overloads Sub AddField(ByVal FieldName As String, ByVal FieldAlias As String, ByVal FieldWidth As Decimal)
        Try
            FieldName = FieldName.Replace("[", "").Replace("]", "")
            Select Case Me.tcWizard.ActiveTab.Key
                Case Me.tpFieldSelection.Tab.Key
                    Dim bolIsGroup As Boolean = Me.rowMainReportGridActiveRow.Cells(SU.Fields.SectionType.ToString).Text = SntSection.Detail.ToString
                    Me.AddField(Me.grdWizardReport, Me.dcMainFields.EditDataSet, Me.rowMainReportGridActiveRow, FieldName, FieldAlias, FieldWidth, True, Not bolIsGroup, Not bolIsGroup, SU.LookUpValues.SummaryFunctions.PrintSubtotal)
                    Me.grdWizardReport.ColumnsAutoResize(Infragistics.Win.UltraWinGrid.PerformAutoSizeType.AllRowsInBand, 1)
                Case Me.tpSortingAndGrouping.Tab.Key
                    rowMainReportGridActiveRow = AddGroup(grdWizardReport, Me.dcMainFields.EditDataSet, FieldName, SU.LookUpValues.SectionPropertys.GroupNewPage, SU.LookUpValues.SectionPropertys.GroupSuppressDetail)
                    If Not rowMainReportGridActiveRow Is Nothing Then
                        AddField(grdWizardReport, Me.dcMainFields.EditDataSet, rowMainReportGridActiveRow, FieldName, FieldAlias, FieldWidth, False, True, True, SU.LookUpValues.SummaryFunctions.PrintSubtotal)
                        grdWizardReport.ColumnsAutoResize()
                    End If
            End Select
        Catch ex As Exception
            Me.LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Expanding adds the field as given. Otherwise, account-part and fund fields take their width
    ''' from the chart-of-accounts parts table and get a companion description field. Number fields
    ''' lose " Number" from the alias and carry no summary.
    ''' </summary>
    Protected Overloads Overrides Sub AddField(ByVal GridToMove As SasControls.SuGrid, ByVal GridDataSet As DataSet, _
                                ByVal row As Infragistics.Win.UltraWinGrid.UltraGridRow, _
                                ByVal FieldName As String, ByVal FieldAlias As String, _
                                ByVal FieldWidth As Decimal, _
                                ByVal ExpandRow As Boolean, ByVal DisplayInSectionHeader As Boolean, _
                                ByVal DisplayInSectionFooter As Boolean, ByVal SummaryFunctionLkUpKey As SU.LookUpValues.SummaryFunctions)
        Try
            If ExpandRow = True Then
                MyBase.AddField(GridToMove, GridDataSet, row, FieldName, FieldAlias, FieldAlias, FieldWidth, ExpandRow, DisplayInSectionHeader, DisplayInSectionFooter, SummaryFunctionLkUpKey)
            Else
                If System.Text.RegularExpressions.Regex.IsMatch(FieldName, "^vgl\w*Parts.\w*Number$") _
                 Or System.Text.RegularExpressions.Regex.IsMatch(FieldName, "^vgl\w*Parts.\w*Part[1-9]$") _
                 Or FieldName.EndsWith(".FundNumber") = True Then
                    ' The part name is the alias text before " Part " or, failing that, " Number".
                    ' For example, "Fund Number" gives "Fund", whose AccountPartWidth becomes the
                    ' width. A marker found at index 0 or not at all leaves the width unchanged.
                    Dim intPartIndex As Integer = FieldAlias.IndexOf(" Part ")
                    If intPartIndex < 0 Then intPartIndex = FieldAlias.IndexOf(" Number")
                    If intPartIndex > 0 Then
                        Dim strAccountPart As String = FieldAlias.Substring(0, intPartIndex)
                        ' The filter is set on the table's DefaultView, so it stays on that shared
                        ' view after this call.
                        Dim dv As DataView = Me.mdsSelectableFields.Tables(SU.Tables.vglChartOfAccountParts.ToString).DefaultView
                        dv.RowFilter = SU.Fields.ChartOfAccountPart.ToString & "='" & strAccountPart & "'"
                        If dv.Count > 0 Then
                            FieldWidth = CInt(dv.Item(0).Row.Item(SU.Fields.AccountPartWidth.ToString))
                        End If
                        dv = Nothing
                    End If
                End If
                If System.Text.RegularExpressions.Regex.IsMatch(FieldName, "^vgl\w*Parts.\w*Number$") _
                 Or FieldName.EndsWith(".FundNumber") = True Then
                    MyBase.AddField(GridToMove, GridDataSet, row, FieldName, FieldAlias.Replace(" Number", ""), FieldWidth, ExpandRow, DisplayInSectionHeader, DisplayInSectionFooter, SU.LookUpValues.SummaryFunctions.None)
                    ' Replace changes every "Number" in the name, so "vglAcctParts.DeptNumber"
                    ' yields the companion "vglAcctParts.DeptDescription", width 30, with no
                    ' alias.
                    MyBase.AddField(GridToMove, GridDataSet, row, FieldName.Replace("Number", "Description"), "", 30, ExpandRow, DisplayInSectionHeader, DisplayInSectionFooter, SU.LookUpValues.SummaryFunctions.None)
                Else
                    MyBase.AddField(GridToMove, GridDataSet, row, FieldName, FieldAlias, FieldWidth, ExpandRow, DisplayInSectionHeader, DisplayInSectionFooter, SummaryFunctionLkUpKey)
                    ' ID fields get a width-40 description field with "ID" replaced by
                    ' "Description". Part1 to Part9 fields get "Description" appended instead, for
                    ' example "...Part2" becomes "...Part2Description".
                    If FieldName.EndsWith("ID") = True Then
                        MyBase.AddField(GridToMove, GridDataSet, row, FieldName.Replace("ID", "Description"), "", 40, ExpandRow, DisplayInSectionHeader, DisplayInSectionFooter, SU.LookUpValues.SummaryFunctions.None)
                    ElseIf System.Text.RegularExpressions.Regex.IsMatch(FieldName, "^vgl\w*Parts.\w*Part[1-9]$") Then
                        MyBase.AddField(GridToMove, GridDataSet, row, FieldName & "Description", "", 40, ExpandRow, DisplayInSectionHeader, DisplayInSectionFooter, SU.LookUpValues.SummaryFunctions.None)
                    End If
                End If
            End If
        Catch ex As Exception
            Me.LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Opens the record selection dialog modally, seeded with the current selection, the view
    ''' group's helper classes and the form's permissions. Only a changed result is stored and marks
    ''' the record changed; the Using block disposes the dialog.
    ''' </summary>
    Protected Overrides Sub RecordSelection()
        Try
            Using frm As New frmGlFlexSelection
            frm.ViewGroupKey = Me.ViewGroupKey
            frm.RecordSelection = Me.mstrRecordSelection
            frm.ViewGroupDetailsClass = New Business.clsRwViewGroupDetails(Me.ViewGroupKey)
            frm.VariablesClass = New Business.clsRwVariables()
            frm.SystemFieldsClass = New Business.clsRwSystemFields()
            frm.FormulasClass = New Business.clsRwFormulas(Me.ViewGroupKey)
            frm.FormPermission = Me.FormPermission
            frm.ReadOnlyRights = Me.ReadOnlyRights
            frm.ShowDialog(Me)
            If Me.mstrRecordSelection <> frm.RecordSelection Then
                Me.mstrRecordSelection = frm.RecordSelection
                Me.dcMainDataControl.DataIsChanged = True
            End If
            End Using
        Catch ex As Exception
            Me.LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Deletes every non-Detail section grouped on GroupByFieldName and returns True if any was
    ''' deleted. It replaces the caller's RowFilter, so the caller must set its own filter
    ''' afterwards. The loop re-reads item 0 because each deleted row leaves the view.
    ''' </summary>
    Private Function DeleteGroup(ByVal dvGroups As DataView, ByVal GroupByFieldName As String) As Boolean
        dvGroups.RowFilter = "Not " & SU.Fields.SectionType.ToString & " = '" & SntSection.Detail.ToString & "' And " & SU.Fields.GroupByFieldName.ToString & " = '" & GroupByFieldName & "'"
        Dim bolTestDeleteFormula As Boolean
        While dvGroups.Count > 0
            dvGroups.Item(0).Delete()
            bolTestDeleteFormula = True
        End While
        Return bolTestDeleteFormula
    End Function
#End Region

#Region " Report Type "
    ''' <summary>
    ''' A report type chosen by the user clears stale detail fields when the type changes.
    ''' </summary>
    Private Sub txtReportTypeLkUpKey_TextBoxValidated(ByVal sender As Object, ByVal e As SasControls.DataValidationArgs) Handles txtReportTypeLkUpKey.TextBoxValidated
        Me.ReportType(True)
    End Sub
    ''' <summary>
    ''' Applies a report type to the panel and the Detail fields. Crosstab rebuilds the pickers from
    ''' the stored rows, Monthly fills the fixed month pickers, and Row hides the panel and clears
    ''' the column group. If parsing throws, _ReportType resets to 0 and nothing else changes.
    ''' </summary>
    Private Sub ReportType(ByVal ClearDetail As Boolean)
        Dim rptType As SU.LookUpValues.ReportTypes
        Try
            rptType = CType(System.Enum.Parse(GetType(SU.LookUpValues.ReportTypes), EVDEREL.EVDERELNumbers.IntegerValue(Me.txtReportTypeLkUpKey.PrimaryKeyValue).ToString), SU.LookUpValues.ReportTypes)
        Catch ex As Exception
            Me._ReportType = CType(0, SU.LookUpValues.ReportTypes)
            Exit Sub
        End Try
        Select Case rptType
            Case SU.LookUpValues.ReportTypes.Crosstab
                Me.ShowCrosstabFields(True, True)
                Me.SetCrosstabDetail()
            Case SU.LookUpValues.ReportTypes.Monthly
                Me.ShowCrosstabFields(True, False)
                Me.SetMonthlyDetail(ClearDetail)
            Case SU.LookUpValues.ReportTypes.Row
                Me.ShowCrosstabFields(False, False)
                ' _ReportType still holds the previous type here, so detail fields are cleared
                ' only on a real switch to Row when ClearDetail is set. For example, Monthly to
                ' Row clears them, while Row to Row does not.
                Me.CrosstabDetailSection("", (Me._ReportType <> rptType And ClearDetail))
        End Select
        Me._ReportType = rptType
    End Sub
    ''' <summary>
    ''' Fills the Monthly pickers with the first entry of each filtered source. When NewData is set,
    ''' it resets the column group, defaults zero widths from DisplayWidth and writes rows 1 and 2.
    ''' Otherwise the row and detail pickers and widths are reloaded from the stored sequence 1 and
    ''' 2 rows.
    ''' </summary>
    Private Sub SetMonthlyDetail(ByVal NewData As Boolean)
        Try
            Dim drAccount As DataRow = Me.txtCrosstabColumn.SearchDataView.Item(0).Row
            Me.txtCrosstabColumn.NewData(DBNull.Value, drAccount.Item(SU.Fields.ColumnSearchField.ToString), SasControls.ValidationCodes.NewRecord)
            If NewData Then
                Me.CrosstabDetailSection(Me.txtCrosstabColumn.PrimaryKeyValue.ToString, True)
            End If
            drAccount = Me.txtCrosstabRow.SearchDataView.Item(0).Row
            Me.txtCrosstabRow.NewData(DBNull.Value, drAccount.Item(SU.Fields.DetailSearchField.ToString), SasControls.ValidationCodes.NewRecord)
            If NewData Then
                If Me.txtCrosstabRowWidth.TextBoxValue = 0 Then
                    Me.txtCrosstabRowWidth.NewData(drAccount.Item(SU.Fields.DisplayWidth.ToString), SasControls.ValidationCodes.NewRecord)
                End If
                Me.AddCrosstabField(1, Me.txtCrosstabRow.SearchDataRow, Me.txtCrosstabRowWidth.TextBoxValue)
            Else
                drAccount = Me.CrossTabRow(1)
                Me.txtCrosstabRow.NewData(DBNull.Value, drAccount.Item(SU.Fields.DetailSearchField.ToString), SasControls.ValidationCodes.NewRecord)
                Me.txtCrosstabRowWidth.NewData(drAccount.Item(SU.Fields.FieldWidth.ToString), SasControls.ValidationCodes.NewRecord)
            End If
            drAccount = Me.txtCrosstabDetail.SearchDataView.Item(0).Row
            Me.txtCrosstabDetail.NewData(DBNull.Value, drAccount.Item(SU.Fields.DetailSearchField.ToString), SasControls.ValidationCodes.NewRecord)
            If NewData Then
                If Me.txtCrosstabDetailWidth.TextBoxValue = 0 Then
                    Me.txtCrosstabDetailWidth.NewData(drAccount.Item(SU.Fields.DisplayWidth.ToString), SasControls.ValidationCodes.NewRecord)
                End If
                Me.AddCrosstabField(2, Me.txtCrosstabDetail.SearchDataRow, Me.txtCrosstabDetailWidth.TextBoxValue)
            Else
                drAccount = Me.CrossTabRow(2)
                Me.txtCrosstabDetail.NewData(DBNull.Value, drAccount.Item(SU.Fields.DetailSearchField.ToString), SasControls.ValidationCodes.NewRecord)
                Me.txtCrosstabDetailWidth.NewData(drAccount.Item(SU.Fields.FieldWidth.ToString), SasControls.ValidationCodes.NewRecord)
            End If
        Catch ex As Exception
            Me.LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds the crosstab pickers from the stored Detail rows. The column comes from the Detail
    ''' section's group field, and the row and detail come from field sequences 1 and 2 with their
    ''' widths. Any missing or unmatched piece clears that picker and marks the data control
    ''' invalid.
    ''' </summary>
    Private Sub SetCrosstabDetail()
        Try
            Dim drAccount As DataRow = Me.CrossTabColumn()
            If Not drAccount Is Nothing Then
                Dim strFieldName As String = EVDEREL.EVDERELStrings.StringValue(drAccount, SU.Fields.GroupByFieldName.ToString)
                ' Stored names have no brackets, but the picker keys use the bracketed form. For
                ' example, "vglChartOfAccounts.FundNumber" becomes
                ' "[vglChartOfAccounts].[FundNumber]"; a name that already contains "].[" is kept
                ' as is.
                If strFieldName.Contains("].[") = False Then
                    strFieldName = "[" & strFieldName.Replace(".", "].[") & "]"
                End If
                Me.txtCrosstabColumn.PrimaryKeyValue = strFieldName
                Me.txtCrosstabColumn.ValidCode = SasControls.ValidationCodes.NewRecord
                If Me.txtCrosstabColumn.PrimaryKeyValue Is DBNull.Value Then
                    Me.txtCrosstabColumn.NewData()
                    Me.dcMainDataControl.DataValid = False
                End If
            Else
                Me.dcMainDataControl.DataValid = False
            End If
            drAccount = Me.CrossTabRow(1)
            If Not drAccount Is Nothing Then
                Me.txtCrosstabRow.NewData(DBNull.Value, drAccount.Item(SU.Fields.DetailSearchField.ToString), SasControls.ValidationCodes.NewRecord)
                If Me.txtCrosstabRow.PrimaryKeyValue Is DBNull.Value Then
                    Me.txtCrosstabRow.NewData()
                    Me.txtCrosstabRowWidth.NewData()
                    Me.dcMainDataControl.DataValid = False
                Else
                    Me.txtCrosstabRowWidth.NewData(drAccount.Item(SU.Fields.FieldWidth.ToString), SasControls.ValidationCodes.NewRecord)
                End If
            Else
                Me.dcMainDataControl.DataValid = False
            End If
            drAccount = Me.CrossTabRow(2)
            If Not drAccount Is Nothing Then
                Me.txtCrosstabDetail.NewData(DBNull.Value, drAccount.Item(SU.Fields.DetailSearchField.ToString), SasControls.ValidationCodes.NewRecord)
                If Me.txtCrosstabDetail.PrimaryKeyValue Is DBNull.Value Then
                    Me.txtCrosstabDetail.NewData()
                    Me.txtCrosstabDetailWidth.NewData()
                    Me.dcMainDataControl.DataValid = False
                Else
                    Me.txtCrosstabDetailWidth.NewData(drAccount.Item(SU.Fields.FieldWidth.ToString), SasControls.ValidationCodes.NewRecord)
                End If
            Else
                Me.dcMainDataControl.DataValid = False
            End If
        Catch ex As Exception
            Me.LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Shows or hides the crosstab panel. mbolCrossTab is set for both Crosstab and Monthly, which
    ''' changes how DataSaveExecute reshapes groups. The return value of SectionDeleteButton is kept
    ''' as the Detail section key.
    ''' </summary>
    Private Sub ShowCrosstabFields(ByVal Show As Boolean, ByVal Editable As Boolean)
        Try
            Me.mbolCrossTab = Show
            Me.GroupControlsEditable(Me.panCrosstab, Editable, Show, Not Show)
            Me.mintDetailWizardSectionKey = Me.SectionDeleteButton(Not Show, "Detail")
            If Show = True Then
                If Editable = True Then
                    ' The editable crosstab gets a new view over the account-parts table, so the
                    ' picker does not share a view with the parts grid. Its row and detail choices
                    ' are limited to the combined categories.
                    Me.txtCrosstabColumn.SearchDataView = New DataView(Me.grdAccountParts.DataView.Table)
                    Me.txtCrosstabRow.SearchDataView.RowFilter = SU.Fields.CategoryName.ToString & " ='Combined Description'"
                    Me.txtCrosstabDetail.SearchDataView.RowFilter = SU.Fields.CategoryName.ToString & " ='Combined Value'"
                Else
                    ' Monthly takes its column from the "Monthly" table, and its row and detail
                    ' choices come from the month categories that the field list excludes.
                    Me.txtCrosstabColumn.SearchDataView = New DataView(Me.mdsSelectableFields.Tables.Item("Monthly"))
                    Me.txtCrosstabRow.SearchDataView.RowFilter = SU.Fields.CategoryName.ToString & " ='Months Description'"
                    Me.txtCrosstabDetail.SearchDataView.RowFilter = SU.Fields.CategoryName.ToString & " ='Months Value'"
                End If
            End If
        Catch ex As Exception
            Me.LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' A new column choice rewrites the Detail group field and removes Detail fields beyond
    ''' sequence 2.
    ''' </summary>
    Private Sub txtCrosstabColumn_TextBoxValidated(ByVal sender As Object, ByVal e As SasControls.DataValidationArgs) Handles txtCrosstabColumn.TextBoxValidated
        If e.ValidateCode = SasControls.ValidationCodes.ValueChanged Then
            CrosstabDetailSection(Me.txtCrosstabColumn.PrimaryKeyValue.ToString, True)
        End If
    End Sub
    ''' <summary>
    ''' The width is defaulted only if empty, then row field sequence 1 is created or updated.
    ''' </summary>
    Private Sub txtCrosstabRow_TextBoxValidated(ByVal sender As Object, ByVal e As SasControls.DataValidationArgs) Handles txtCrosstabRow.TextBoxValidated
        If e.ValidateCode = SasControls.ValidationCodes.ValueChanged Then
            Me.CrossTabWidth(Me.txtCrosstabRow, Me.txtCrosstabRowWidth)
            Me.AddCrosstabField(1, Me.txtCrosstabRow.SearchDataRow, Me.txtCrosstabRowWidth.TextBoxValue)
        End If
    End Sub
    ''' <summary>
    ''' Same as the row picker, for detail field sequence 2.
    ''' </summary>
    Private Sub txtCrosstabDetail_TextBoxValidated(ByVal sender As Object, ByVal e As SasControls.DataValidationArgs) Handles txtCrosstabDetail.TextBoxValidated
        If e.ValidateCode = SasControls.ValidationCodes.ValueChanged Then
            Me.CrossTabWidth(Me.txtCrosstabDetail, Me.txtCrosstabDetailWidth)
            Me.AddCrosstabField(2, Me.txtCrosstabDetail.SearchDataRow, Me.txtCrosstabDetailWidth.TextBoxValue)
        End If
    End Sub
    Private Sub txtCrosstabRowWidth_TextBoxValidated(ByVal sender As Object, ByVal e As SasControls.DataValidationArgs) Handles txtCrosstabRowWidth.TextBoxValidated
        If e.ValidateCode = SasControls.ValidationCodes.ValueChanged Then
            Me.CrosstabFieldWidth(1, Me.txtCrosstabRowWidth.TextBoxValue)
        End If
    End Sub
    Private Sub txtCrosstabDetailWidth_TextBoxValidated(ByVal sender As Object, ByVal e As SasControls.DataValidationArgs) Handles txtCrosstabDetailWidth.TextBoxValidated
        If e.ValidateCode = SasControls.ValidationCodes.ValueChanged Then
            Me.CrosstabFieldWidth(2, Me.txtCrosstabDetailWidth.TextBoxValue)
        End If
    End Sub
    ''' <summary>
    ''' Fills the width from the picked entry's DisplayWidth only when it is 0, so a width the user
    ''' typed is kept.
    ''' </summary>
    Private Sub CrossTabWidth(ByVal cbo As SasControls.SuComboEntry, ByVal txt As SasControls.SUEntry)
        If txt.TextBoxValue = 0 Then
            txt.ChangeData(cbo.SearchDataRow.Item(SU.Fields.DisplayWidth.ToString), SasControls.ValidationCodes.NewRecord)
        End If
    End Sub
    ''' <summary>
    ''' Returns the first Detail section row, or Nothing when there is none or on error. The
    ''' returned row belongs to the table, so disposing the view does not affect it.
    ''' </summary>
    Private Function CrossTabColumn() As DataRow
        Dim dvRow As New DataView
        Try
            dvRow.Table = Me.dcMainFields.EditDataSet.Tables(SU.Tables.vrpFieldDisplay.ToString)
            dvRow.RowFilter = SU.Fields.SectionType.ToString & "='Detail'"
            If dvRow.Count > 0 Then Return dvRow.Item(0).Row
        Catch ex As Exception
            Me.LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            dvRow.Dispose()
        End Try
        Return Nothing
    End Function
    ''' <summary>
    ''' Returns the Detail field with the given sequence: 1 is the crosstab row field and 2 is the
    ''' detail field. It returns Nothing when absent.
    ''' </summary>
    Private Function CrossTabRow(ByVal intSequence As Integer) As DataRow
        Dim dvRow As New DataView
        Try
            dvRow.Table = Me.dcMainFields.EditDataSet.Tables(SU.Tables.vrpSmartFields.ToString)
            dvRow.RowFilter = SU.Fields.SectionType.ToString & "='Detail' And " & SU.Fields.FieldSequence.ToString & " = " & intSequence.ToString
            If dvRow.Count > 0 Then Return dvRow.Item(0).Row
        Catch ex As Exception
            Me.LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            dvRow.Dispose()
        End Try
        Return Nothing
    End Function
    ''' <summary>
    ''' Writes the width into the stored crosstab field, and does nothing when that field does not
    ''' exist yet.
    ''' </summary>
    Private Sub CrosstabFieldWidth(ByVal intSequence As Integer, ByVal FieldWidth As Integer)
        Try
            Dim drRow As DataRow = Me.CrossTabRow(intSequence)
            If Not drRow Is Nothing Then
                drRow.BeginEdit()
                drRow.Item(SU.Fields.FieldWidth.ToString) = FieldWidth
                drRow.EndEdit()
            End If
        Catch ex As Exception
            Me.LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Stores the unbracketed group field on the Detail section and may remove Detail fields. It
    ''' exits when no field data or no sections are loaded.
    ''' </summary>
    Private Sub CrosstabDetailSection(ByVal GroupByFieldName As String, ByVal ClearFields As Boolean)
        Try
            If dcMainFields.EditDataSet Is Nothing OrElse dcMainFields.EditDataSet.Tables(SU.Tables.vrpFieldDisplay.ToString).Rows.Count = 0 Then Exit Sub
            Dim drField As DataRow = Me.CrossTabColumn()
            drField.BeginEdit()
            drField.Item(SU.Fields.GroupByFieldName.ToString) = GroupByFieldName.Replace("[", "").Replace("]", "")
            drField.EndEdit()
            Dim dvFields As New DataView
            dvFields.Table = Me.dcMainFields.EditDataSet.Tables(SU.Tables.vrpSmartFields.ToString)
            ' With a group field set, only fields past sequence 2 are candidates, so the two
            ' crosstab fields survive.
            If GroupByFieldName <> "" Then
                dvFields.RowFilter = SU.Fields.SectionType.ToString & "='Detail' And " & SU.Fields.FieldSequence.ToString & " > 2"
            Else
                If ClearFields = True Then
                    dvFields.RowFilter = SU.Fields.SectionType.ToString & "='Detail'"
                    ' With no group field, Detail fields are cleared only when exactly the two
                    ' crosstab fields exist. For example, 3 Detail fields means nothing is
                    ' deleted.
                    If dvFields.Count <> 2 Then
                        ClearFields = False
                    End If
                End If
            End If
            If ClearFields = True Then
                ' Deletes backwards because each deleted row leaves the view.
                For intTemp As Integer = dvFields.Count - 1 To 0 Step -1
                    dvFields.Item(intTemp).Row.Delete()
                Next
            End If
            dvFields.Dispose()
        Catch ex As Exception
            Me.LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Creates or updates the Detail field at the given sequence from a picker row. The field is
    ''' hidden, has no summary, and is named "Formulas." plus the picker's FieldValue. A missing
    ''' Detail section key is first read from the report grid's first table.
    ''' </summary>
    Private Sub AddCrosstabField(ByVal intSequence As Integer, ByVal drField As DataRow, ByVal FieldWidth As Integer)
        Try
            If Me.mintDetailWizardSectionKey = 0 Then
                Dim dvSections As DataView = New DataView(CType(Me.grdWizardReport.DataSource, DataSet).Tables(0))
                dvSections.RowFilter = SU.Fields.SectionType.ToString & "='Detail'"
                mintDetailWizardSectionKey = EVDEREL.EVDERELNumbers.IntegerValue(dvSections.Item(0).Row, SU.Fields.SectionKey.ToString)
            End If
            Dim drRow As DataRow = Me.CrossTabRow(intSequence)
            If drRow Is Nothing Then
                ' A new Detail row gets the sequence and section key before being added, so
                ' CrossTabRow finds it later.
                drRow = Me.dcMainFields.EditDataSet.Tables(SU.Tables.vrpSmartFields.ToString).NewRow
                drRow.Item(SU.Fields.SectionType.ToString) = "Detail"
                drRow.Item(SU.Fields.FieldSequence.ToString) = intSequence
                drRow.Item(SU.Fields.SectionKey.ToString) = Me.mintDetailWizardSectionKey
                Me.dcMainFields.EditDataSet.Tables(SU.Tables.vrpSmartFields.ToString).Rows.Add(drRow)
                Me.SectionDeleteButton(False, "Detail")
            End If
            drRow.BeginEdit()
            drRow.Item(SU.Fields.DisplayInHeader.ToString) = False
            drRow.Item(SU.Fields.Display.ToString) = False
            drRow.Item(SU.Fields.SummaryFunctionLkUpKey.ToString) = SU.LookUpValues.SummaryFunctions.None
            drRow.Item(SU.Fields.DetailSearchField.ToString) = drField.Item(SU.Fields.DetailSearchField.ToString).ToString
            drRow.Item(SU.Fields.FieldName.ToString) = "Formulas." & drField.Item(SU.Fields.FieldValue.ToString).ToString
            drRow.Item(SU.Fields.FieldWidth.ToString) = FieldWidth
            drRow.Item(SU.Fields.HeaderText.ToString) = EVDEREL.EVDERELStrings.FriendlyName(drField.Item(SU.Fields.FieldAlias.ToString).ToString)
            drRow.Item(SU.Fields.TextBoxName.ToString) = EVDEREL.EVDERELStrings.FriendlyName(drField.Item(SU.Fields.FieldValue.ToString).ToString)
            drRow.EndEdit()
        Catch ex As Exception
            Me.LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
#End Region

#Region " Imports "
    ''' <summary>
    ''' Reads an exported report from XML with its schema and imports it through the business layer.
    ''' On success it restores the wizard state and saves it right away as a copy; otherwise it
    ''' shows the error text. The busy state is always cleared in Finally.
    ''' </summary>
    Protected Overrides Sub ImportReportFile()
        Try
            Me.FormBusy(True, "Importing report...")
            Dim dsImport As New DataSet
            dsImport.ReadXml(Me.dlgImport.FileName, XmlReadMode.ReadSchema)
            Dim objResults As NortaNix.UpdateResults = CType(Me.BusLayer, Business.GeneralLedger).ReportImport(dsImport, Me.dcMainDataControl, Me.dcMainFields, SU.LookUpValues.WizardTypes.Financial)
            If objResults.ErrorNumber = 0 Then
                Me.txtReportTypeLkUpKey.NewData(Me.dcMainDataControl.EditDataRow, SasControls.ValidationCodes.NewRecord)
                Me.EditAdditionalSetup(Me.dcMainDataControl.EditDataRow)
                ' UpdateCopy saves the imported definition as a new report; its return value is
                ' not used.
                Me.DataSaveExecute(SasControls.UpdateOptions.UpdateCopy)
            Else
                Me.StatusMessage("Error importing report.", True, objResults.ResultMessage)
            End If
        Catch ex As Exception
            Me.LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            Me.FormBusy(False)
        End Try
    End Sub
#End Region

#Region " Print Grid "
    ''' <summary>
    ''' Prints the grids of the active tab. The field and sorting tabs print the layout, account
    ''' parts and field grids; General prints the account types; other tabs print nothing.
    ''' </summary>
    Protected Overrides Sub PrintGrid()
        Select Case tcWizard.ActiveTab.Key
            Case Me.tpFieldSelection.Tab.Key, Me.tpSortingAndGrouping.Tab.Key
                Dim arrGrids(2) As SasControls.SuGrid
                arrGrids(0) = Me.grdWizardReport
                arrGrids(1) = Me.grdAccountParts
                arrGrids(2) = Me.grdFields
                Me.PrintGrid(arrGrids)
            Case Me.tpGeneral.Tab.Key
                Dim arrGrids(0) As SasControls.SuGrid
                arrGrids(0) = Me.grdAccountTypes
                Me.PrintGrid(arrGrids)
        End Select
    End Sub

#End Region
End Class
