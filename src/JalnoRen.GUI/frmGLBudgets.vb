' Drives a budget data-entry screen for one batch, where each entry records a budget adjustment
' against a chart-of-accounts line. BatchSet loads the batch row first, and every later step
' depends on it: the fiscal-year flags, the search parameters, the data bindings and a template of
' additional values. Entries are keyed either one at a time in the main-entry panel or directly in
' the detail grid, and the selected tab decides which DataGroup the main data control works on.
' After edits, saves and grid activity, BatchTotals rebuilds the per-fund revenue and expenditure
' grid. The SetFyTotals overloads fill the fiscal-year status bar and recalculate the
' adjusted-budget box from the account's stored balance plus the batch's other adjustments.
Option Compare Text

Imports System.Data.SqlClient
Imports JalnoRen.Interfaces
Imports JalnoRen.Business
Imports JalnoRen.SasControls
Imports NortaNix

<CLSCompliant(False)> _
Public Class frmGLBudgets

#Region " Module Level Variables "

    ''' <summary>
    ''' Member names are used as strings in three places: as dcMainDataControl and grdDetail
    ''' DataGroup values, and as tab keys parsed back with Enum.Parse. A tab key that matches no
    ''' member makes Enum.Parse throw an ArgumentException.
    ''' </summary>
    Private Enum DataGroups
        MainEntry
        GridEntry
    End Enum

    ''' <summary>
    ''' The default values 0 to 3 are used directly as indexes into sbFyTotals.Panels, so this order
    ''' has to match the panel order on the status bar.
    ''' </summary>
    Private Enum FyPanels
        COAName
        FyEndDate
        Budget
        YearToDate
    End Enum

    ''' <summary>
    ''' Set only while AddAnotherEntryForThisAccount re-keys the account box.
    ''' txtChartOfAccountKey_TextBoxValidated checks it and skips its grid lookup during that time.
    ''' </summary>
    Private mbolAddingNewEntry As Boolean = False
    ''' <summary>
    ''' True only when the batch has a fiscal year end on or after its GL period date. It decides
    ''' whether txtAdjustment is editable and whether SetFyTotals recalculates it.
    ''' </summary>
    Private mbolDoBalances As Boolean = False
    ''' <summary>
    ''' Holds the TransactionKey to reselect in grdDetail after a refresh. It is set on save, on
    ''' delete and on grid row activation, and zero means there is nothing to reselect.
    ''' </summary>
    Private mintLastSavedEntry As Long
    ''' <summary>
    ''' Holds Nothing (Date.MinValue) when the batch has no fiscal year end. SetFyTotals tests for
    ''' that value to avoid querying budgets.
    ''' </summary>
    Private mdatFyEnd As Date = Nothing
    ''' <summary>
    ''' Built once per batch in BatchSet. FileImportAdditionalValues and grid-mode saves reuse it so
    ''' that imported and grid rows get the batch key, batch date and entry type.
    ''' </summary>
    Private drAdditionalValues As dsImport.AdditionalValuesRow

#End Region

#Region " Form Data Entry Routines "

    Private Sub frmGLBudgets_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtTransactionDescription.ValidationInformation = Me.txtChartOfAccountKey
        ' TopControl is where ControlFocus returns after batch setup, after a tab change and after
        ' the main panel is reshown.
        TopControl = Me.txtChartOfAccountKey
    End Sub

    ''' <summary>
    ''' Runs BatchSet before SetTabProperties. SetTabProperties is passed False because BatchSet has
    ''' already started a new record, so here it only moves focus to TopControl.
    ''' </summary>
    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        'Call the Properties Routine to set properties.
        BatchSet()
        SetTabProperties(DataGroups.MainEntry, False)
        Me.bolFormDataIsLoaded = FormDataIsLoaded
    End Sub

    Protected Overrides Sub EntryIDTextBoxGotFocus(ByVal sender As Object)
    End Sub

    Protected Overrides Sub ModuleSpecificOptions(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Try

            ' Every tool except AddAnotherEntryForThisAccount first settles pending edits. A
            ' Cancel answer aborts the tool, and in main-entry mode a blank record is started so
            ' the tool works on saved data. AddAnotherEntryForThisAccount is excluded because it
            ' needs the current account key, which RecordNew would clear.
            If e.Tool.Key <> Tools.AddAnotherEntryForThisAccount.ToString Then
                If MaintSave(True, True, False) = DialogResult.Cancel Then Exit Sub
                If dcMainDataControl.DataGroup = dcMainDataControl.MainDataGroup Then RecordNew(False, False)
            End If
            Select Case e.Tool.Key
                Case Tools.AddAnotherEntryForThisAccount.ToString
                    AddAnotherEntryForThisAccount()

                Case Tools.BudgetTransferOptions.ToString
                    'Call the budget transfer options form
                    Me.Visible = False
                    ' The form is hidden while the transfer dialog is open. FileImportComplete
                    ' then makes it visible again and reapplies the current tab's settings, so the
                    ' grid shows any transferred rows.
                    Dim frmNew As New frmGlBudgetTransfer

                    frmNew.BatchDataRow = Me.BatchDataRow

                    SubFormPermission(frmNew)
                    frmNew.ShowDialog(Me)
                    frmNew.Dispose()
                    FileImportComplete()

                Case Tools.RoundUpBudget.ToString
                    'Call the procedure to round up the budget.
                    If dcMainDataControl.DataGroup = dcMainDataControl.MainDataGroup Then
                        ' In main-entry mode the open record must be saved before rounding. On
                        ' Cancel, focus returns to the control that was being edited and nothing
                        ' is changed.
                        If MaintSave(True, False, False) = DialogResult.Cancel Then
                            dcMainDataControl.PreviousControl.ControlFocus()
                            Exit Sub
                        End If
                    End If

                    If MessageBox.Show("Do you want to round up all budgets to the next dollar?", SystemSettings.ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                        Dim drvView As DataView
                        Dim drRow As DataRow
                        Dim drvRowView As DataRowView

                        Me.FormBusy(True, "Processing")

                        ' Rounding works on the grid data group, so the edited rows go through the
                        ' grid's save path. After this point the form stays in GridEntry mode.
                        dcMainDataControl.DataGroup = DataGroups.GridEntry.ToString

                        drvView = New DataView
                        drvView.Table = dcMainDataControl.EditDataSet.Tables(0)

                        For Each drvRowView In drvView
                            drRow = drvRowView.Row
                            If drRow(SU.Fields.Adjustment1.ToString) IsNot System.DBNull.Value Then
                                drRow.BeginEdit()
                                ' Math.Ceiling rounds toward positive infinity, so 12.01 becomes
                                ' 13 and -12.50 becomes -12. Null adjustments are skipped and stay
                                ' null.
                                drRow(SU.Fields.Adjustment1.ToString) = Math.Ceiling(CType(drRow(SU.Fields.Adjustment1.ToString), Decimal))
                                drRow.EndEdit()
                            End If
                        Next

                        ' The rounded rows are saved together in one DataSave call once the loop
                        ' has finished.
                        Me.DataSave(False)
                    End If

                Case Tools.SetScreenPreferences.ToString
                    'Save the column widths of the panMainEntry and grdDetail
                    ScreenPreferencesSet(Me.panMainEntry, Me.mBusLayer, e.Tool.CaptionResolved, Me.grdDetail, True, 0, 0, False)
            End Select

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        Finally
            ' FormBusy(False) runs in Finally on every path, including the early Exit Sub paths
            ' and the tools that never set the form busy.
            Me.FormBusy(False, "")

        End Try
    End Sub

    ''' <summary>
    ''' Keeps the chart-of-accounts key, saves the current entry and starts a new record for the
    ''' same account. A key of zero means no account is keyed, and then nothing happens.
    ''' </summary>
    Private Sub AddAnotherEntryForThisAccount()
        Dim intCoaKey As Integer

        Try
            Select Case dcMainDataControl.DataGroup
                Case dcMainDataControl.MainDataGroup
                    intCoaKey = EVDEREL.EVDERELNumbers.IntegerValue(Me.txtChartOfAccountKey.PrimaryKeyValue)
                    If intCoaKey <> 0 Then
                        'Save the current record and get a new main data record.
                        If MaintSave(True, False, False) = DialogResult.Cancel Then Exit Sub

                        'Get a new record and key the new main entry.
                        dcMainDataControl.DataNew()
                        ' The flag keeps the account box's validation handler from finding this
                        ' account's existing grid row and loading it over the new record. It has
                        ' to be cleared again before focus moves on.
                        mbolAddingNewEntry = True
                        Me.txtChartOfAccountKey.NewData("", intCoaKey, ValidationCodes.RequestedData)
                        ' Transaction key 0 is passed because the new record has no key yet. Every
                        ' grid row for the account then counts toward the adjusted budget.
                        SetFyTotals(Me.txtChartOfAccountKey.ValidationMessageReference, Me.txtChartOfAccountKey.PrimaryKeyValue, 0)
                        mbolAddingNewEntry = False
                        Me.txtNetEntry.Focus()

                    End If
            End Select

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        End Try
    End Sub

    ''' <summary>
    ''' A fresh record has no account or amount, so the status bar is zeroed. The fund totals are
    ''' rebuilt from the grid alone, with no current-entry values.
    ''' </summary>
    Protected Overrides Sub AddNewAdditional(ByVal e As SasControls.DataEventArgs)
        ZeroFyTotals()
        BatchTotals(0, "", 0, 0)
    End Sub

    Protected Overrides Sub EditAdditional(ByVal e As SasControls.DataEventArgs)
        Try
            ' Passes the selected row's TransactionKey so that its saved adjustment is left out of
            ' the per-account sum. Otherwise the adjusted budget would count this entry twice,
            ' once from the grid and once from txtNetEntry.
            SetFyTotals(EVDEREL.EVDERELStrings.StringValue(e.SelectedDataRow, SU.Fields.ChartOfAccount.ToString), Me.txtChartOfAccountKey.PrimaryKeyValue, EVDEREL.EVDERELNumbers.IntegerValue(e.SelectedDataRow, SU.Fields.TransactionKey.ToString))
            TextBoxTotals()

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        Finally
            ' Runs in Finally, after SetFyTotals may have written txtAdjustment. Resetting the
            ' flag means that loading a record and its recalculated totals does not count as an
            ' edit.
            dcMainDataControl.DataIsChanged = False

        End Try

    End Sub

    ''' <summary>
    ''' Runs only in main-entry mode, because SetTabProperties clears grdDetail.DataGroup there. It
    ''' rebinds the grid to the refreshed search view and reactivates the last saved entry when that
    ''' entry can still be found.
    ''' </summary>
    Protected Overrides Sub MainDataViewRefresh()
        Dim grsearchrow As Infragistics.Win.UltraWinGrid.UltraGridRow

        If dcMainDataControl.DataGroup <> grdDetail.DataGroup Then
            Me.grdDetail.DataView = dcMainDataControl.SearchDataView
            'Activate the record that was last successfully saved.
            If mintLastSavedEntry > 0 Then
                ' SearchGrid returns Nothing when the key is no longer present, for example after
                ' a delete. In that case the active row is left as it is.
                grsearchrow = Me.grdDetail.SearchGrid(SU.Fields.TransactionKey.ToString, -1, mintLastSavedEntry)
                If grsearchrow IsNot Nothing Then
                    Me.grdDetail.ActiveRow = grsearchrow
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' In main-entry mode only the open record's changes are rolled back. In grid mode, pending
    ''' grid edits are discarded by reloading the search view.
    ''' </summary>
    Protected Overrides Sub RecordCancel()

        Try
            Select Case dcMainDataControl.DataGroup
                Case DataGroups.MainEntry.ToString
                    dcMainDataControl.DataCancelChanges()

                Case DataGroups.GridEntry.ToString
                    dcMainDataControl.SearchDataViewRefresh()
            End Select

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        End Try

    End Sub

    Protected Overrides Sub RecordDelete()
        ' The key is captured before the base class deletes the record, because the base call
        ' changes the current record.
        mintLastSavedEntry = dcMainDataControl.PrimaryKey
        MyBase.RecordDelete()
    End Sub

    ''' <summary>
    ''' Called while saving to add the fields the user never keys. For main-entry adds and edits,
    ''' the row is stamped with the batch key and date and the account's credit flag, and the net
    ''' entry is split into debit and credit from that flag.
    ''' </summary>
    Protected Overrides Sub SaveAdditional(ByVal e As SasControls.DataEventArgs)
        Dim bolIsCredit As Boolean
        Dim drRow As DataRow

        Try
            Select Case dcMainDataControl.DataGroup
                Case DataGroups.MainEntry.ToString
                    Select Case e.Selection
                        Case SearchSelection.Edit, SearchSelection.Add
                            drRow = e.SelectedDataRow
                            drRow(SU.Fields.BatchKey.ToString) = Me.BatchKey
                            drRow(SU.Fields.EntryDate.ToString) = Me.BatchDataRow(SU.Fields.BatchDate.ToString)
                            ' The credit flag comes from the selected account's search row, not
                            ' from the entry. Changing the account on an entry therefore changes
                            ' how its amount is split.
                            bolIsCredit = CType(Me.txtChartOfAccountKey.SearchDataRowField(SU.Fields.IsCredit, True), Boolean)
                            drRow(SU.Fields.IsCredit.ToString) = bolIsCredit
                            drRow(SU.Fields.Debit.ToString) = DebitValue(Not bolIsCredit, Me.txtNetEntry.TextBoxValue)
                            drRow(SU.Fields.Credit.ToString) = CreditValue(Not bolIsCredit, Me.txtNetEntry.TextBoxValue)
                            drRow(SU.Fields.EntryType.ToString) = SU.LookUpValues.EntryTypes.DataRowEntry

                        Case SearchSelection.Delete

                        Case Else
                    End Select

                Case DataGroups.GridEntry.ToString
                    ' Grid saves hand the whole grid and the batch template row to the business
                    ' layer.
                    mBusLayer.SaveAdditionalValues(Me.grdDetail, drAdditionalValues)

            End Select

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        End Try
    End Sub

    Protected Overrides Sub SaveDone(ByVal errorNumber As Integer, ByVal Message As String, ByVal ErrorDetail As String)

        Try
            ' The base completes first, so the primary key read next belongs to the record that
            ' was just saved.
            MyBase.SaveDone(errorNumber, Message, ErrorDetail)
            If dcMainDataControl.DataGroup = DataGroups.MainEntry.ToString Then
                mintLastSavedEntry = dcMainDataControl.PrimaryKey
                grdDetail.ActiveRow = grdDetail.SearchGrid(dcMainDataControl.PrimaryKeyName.ToString, -1, mintLastSavedEntry)
            End If
            ' Totals are rebuilt with no current-entry values because the saved row is now in the
            ' grid and will be counted there.
            BatchTotals(0, "", 0, 0)

            '07.06.2011 A batch total for Every fund added every time a record was saved
            grdDetail.ColumnSort(3)

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        End Try
    End Sub

#End Region

#Region " Form Batch Support Routines "


    ''' <summary>
    ''' The order of steps matters. The batch row is read first because every later step needs it,
    ''' the DataGroup is set to main before the business layers are bound, and the search view is
    ''' refreshed before DataNew starts the first record.
    ''' </summary>
    Private Sub BatchSet()
        Try
            'Get the batch information

            'Get the batch data row.
            Me.BatchDataRow = Me.BusLayer.GetDataRow(SU.Procedures.[Select].GetBatch.ToString, "@Key", Me.BatchKey)

            ' The flag is reset before the fiscal-year checks. A batch with no fiscal year end
            ' therefore leaves it False even when the form was set up for an earlier batch.
            mbolDoBalances = False

            If Me.BatchDataRow(SU.Fields.FiscalYearEnd.ToString) Is System.DBNull.Value Then
                mdatFyEnd = Nothing
                Me.sbFyTotals.Panels(FyPanels.FyEndDate).Visible = False
                Me.sbFyTotals.Panels(FyPanels.Budget).Visible = False
                Me.sbFyTotals.Panels(FyPanels.YearToDate).Visible = False
            Else
                mdatFyEnd = CType(Me.BatchDataRow(SU.Fields.FiscalYearEnd.ToString), Date)
                Me.sbFyTotals.Panels(FyPanels.FyEndDate).Visible = True
                Me.sbFyTotals.Panels(FyPanels.Budget).Visible = True
                Me.sbFyTotals.Panels(FyPanels.YearToDate).Visible = True
                Me.sbFyTotals.Panels(FyPanels.FyEndDate).Text = "Fiscal Year End Date: " & mdatFyEnd.ToString("MM/dd/yyyy")
                ' Balances are only worked out when the fiscal year end is on or after the GL
                ' period date. For example, a year end of 06/30 with a period of 07/01 of the same
                ' year leaves mbolDoBalances False and txtAdjustment read-only.
                If mdatFyEnd >= CType(Me.BatchDataRow(SU.Fields.GLPeriodYearMo.ToString), Date) Then
                    mbolDoBalances = True
                End If
            End If

            'Put the batch information on the title bar.
            Me.Text = "Budgets - " & Me.BatchDataRow(SU.Fields.BatchId.ToString).ToString

            'Set other form properties that are only available once the batch is selected.
            Me.SearchParameters = New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@BatchKey", Me.BatchKey)}

            'Set the data control properties based on batch properties
            dcMainDataControl.BatchKey = Me.BatchKey

            'Set the Import tab validation information (Multi-thread form protection)
            grdDetail.ValidationInformation = BatchDataRow
            ' The DataGroup must be MainEntry before SetBusinessLayer binds panMainEntry under
            ' that group name.
            dcMainDataControl.DataGroup = dcMainDataControl.MainDataGroup
            ' Create a new instance of the Additional Values
            With New dsImport
                ' Only the new row is kept. The temporary dataset is disposed straight away, and
                ' FileImportAdditionalValues later passes this row to the import specification's
                ' AdditionalValuesNewRow.
                drAdditionalValues = .AdditionalValuesNewRow(BatchKey, CDate(BatchDataRow(SU.Fields.BatchDate.ToString)), SU.LookUpValues.EntryTypes.DataRowEntry)
                .Dispose()
            End With

            'Set the datasource properties.
            SetBusinessLayer(Me.panMainEntry, DataGroups.MainEntry.ToString)

            ' Set the datasource properties for the staging grid.
            grdDetail.ColumnDataViewSet(SU.Fields.ChartOfAccountKey.ToString, Me.txtChartOfAccountKey.SearchDataView)
            SetBusinessLayer(Me.grdDetail)
            SetBusinessLayer(Me.grdTotals)

            'Make the main data entry split screen visible.
            Me.splBudgets.Visible = True
            Me.Activate()

            Me.TopControl.ControlFocus()
            ' Clearing Initialized before the refresh makes grdDetail take the newly bound search
            ' view as a fresh layout.
            grdDetail.Initialized = False
            dcMainDataControl.SearchDataViewRefresh()
            ' Starts a blank main entry. This is why FormLoadedDataView later passes False to
            ' SetTabProperties.
            dcMainDataControl.DataNew()

            ' Saved screen preferences size the splitters through ScreenSetupComplete. The
            ' fallback sizing here runs only when no preferences were applied.
            If ScreenPreferencesSetupScreen(Me.panMainEntry, Me.grdDetail, 0, 0, True) = False Then
                Me.splBudgets.SetHeightToControls(Me.panMainEntry)
                Me.splMainEntry.SetWidthToControls(Me.panMainEntry)
                '04.14.2013 set the grid sort to Fund Id
                grdDetail.ColumnSort(3)
                Me.TopControl.ControlFocus()
            End If

            ' Ties txtAdjustment's editability to mbolDoBalances, because without a fiscal year
            ' end and current period there is no base budget to adjust.
            Me.ControlEditable(txtAdjustment, mbolDoBalances, False, Not mbolDoBalances)

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        End Try
    End Sub

    Protected Overrides Sub BatchEdit()
        BatchEdit(New frmGlBudgetBatches)
    End Sub

#End Region

#Region " Grid Routines "

    ''' <summary>
    ''' Handles clicks as well as activation, so clicking the already active row refreshes the
    ''' status bar again. It acts only in grid-entry mode and only once the totals grid has a view.
    ''' </summary>
    Private Sub grdDetail_AfterRowActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdDetail.AfterRowActivate, grdDetail.Click
        Try
            If grdDetail.ActiveRow IsNot Nothing And dcMainDataControl.DataGroup = grdDetail.DataGroup And grdTotals.DataView IsNot Nothing Then
                ' A blank account cell (for example the add-new template row) zeroes the status
                ' bar and clears the reselect key.
                If grdDetail.ActiveRow.Cells(SU.Fields.ChartOfAccountKey.ToString).Text = "" Then
                    ZeroFyTotals()
                    Me.mintLastSavedEntry = 0
                Else
                    ' The row's own key is passed on so that its adjustment is left out of the
                    ' per-account sum.
                    Me.mintLastSavedEntry = EVDEREL.EVDERELNumbers.IntegerValue(grdDetail.ActiveRow.Cells(SU.Fields.TransactionKey.ToString).Value)
                    SetFyTotals(grdDetail.ActiveRow.Cells(SU.Fields.ChartOfAccount.ToString).Text, grdDetail.ActiveRow.Cells(SU.Fields.ChartOfAccountKey.ToString).Value, Me.mintLastSavedEntry)
                End If
            End If

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        End Try
    End Sub

    Private Sub grdDetail_ButtonClicked(ByVal sender As Object, ByVal e As JalnoRen.SasControls.GridEventArgs) Handles grdDetail.ButtonClicked
        Try
            ' After the grid's Clear button, the totals are rebuilt from the grid. The
            ' two-argument SetFyTotals refreshes only the status bar and leaves txtAdjustment
            ' alone.
            If e.Operation = ButtonPressed.Clear And dcMainDataControl.DataGroup = grdDetail.DataGroup Then
                BatchTotals(0, "", 0, 0)
                If grdDetail.ActiveRow Is Nothing Then
                    ZeroFyTotals()
                Else
                    SetFyTotals(grdDetail.ActiveRow.Cells(SU.Fields.ChartOfAccount.ToString).Text, grdDetail.ActiveRow.Cells(SU.Fields.ChartOfAccountKey.ToString).Value)
                End If
            End If

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        End Try
    End Sub

    Private Sub grdDetail_CellValidated(ByVal Sender As Object, ByVal e As JalnoRen.SasControls.GridEventArgs) Handles grdDetail.CellValidated
        Try
            Select Case e.Cell.Column.Key
                Case SU.Fields.FundId.ToString, SU.Fields.ChartOfAccountKey.ToString, SU.Fields.Adjustment1.ToString
                    ' Only fund, account and adjustment changes affect totals. Update commits the
                    ' row first, so the DataTable Compute calls in BatchTotals see the new value.
                    e.Cell.Row.Update()
                    BatchTotals(0, "", 0, 0)
                    ' Reads the active row rather than e.Cell.Row, and the status bar reuses
                    ' cached totals when the account has not changed, because sbFyTotals.Tag still
                    ' holds its key.
                    SetFyTotals(grdDetail.ActiveRow.Cells(SU.Fields.ChartOfAccount.ToString).Text, grdDetail.ActiveRow.Cells(SU.Fields.ChartOfAccountKey.ToString).Value)
            End Select

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        End Try
    End Sub

    Private Sub txtChartOfAccountKey_TextBoxValidated(ByVal sender As Object, ByVal e As JalnoRen.SasControls.DataValidationArgs) Handles txtChartOfAccountKey.TextBoxValidated
        Dim grRow As Infragistics.Win.UltraWinGrid.UltraGridRow

        Try
            ' Returns at once while AddAnotherEntryForThisAccount is keying the account, so
            ' setting the key does not trigger a grid lookup.
            If mbolAddingNewEntry Then Exit Sub

            Select Case e.ValidateCode
                Case ValidationCodes.DataChanged, ValidationCodes.RequestedData
                    If Me.txtNetEntry.TextBoxValue <> 0 Then
                        TextBoxTotals()
                    End If
                    ' If the keyed account already has an entry in this batch, that entry is
                    ' loaded with DataFind instead of starting a second one. Otherwise only the
                    ' fiscal-year totals for the new account are shown.
                    grRow = Me.grdDetail.SearchGrid(SU.Fields.ChartOfAccountKey.ToString, -1, EVDEREL.EVDERELNumbers.IntegerValue(Me.txtChartOfAccountKey.PrimaryKeyValue))
                    If grRow IsNot Nothing Then
                        Me.grdDetail.ActiveRow = grRow
                        dcMainDataControl.DataFind(Me.grdDetail.ActiveRow)
                    Else
                        SetFyTotals(txtChartOfAccountKey.ValidationMessageReference, Me.txtChartOfAccountKey.PrimaryKeyValue, 0)
                    End If
            End Select

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        End Try
    End Sub

    ''' <summary>
    ''' Feeds the on-screen net entry into the fund totals. Credit accounts count as expenditure and
    ''' other accounts as revenue, under the fund value read from the account's Reserved2 field.
    ''' </summary>
    Private Sub TextBoxTotals()
        Dim decExpenditure As Decimal
        Dim decRevenue As Decimal
        Dim strFund As String

        Try
            ' Skipped while the data control is loading a record, because the text boxes hold
            ' partly loaded values during that time.
            If dcMainDataControl.InDataEditEvents Then Exit Sub
            ' Assigning Nothing to a Decimal gives 0, so the side that is not used contributes
            ' nothing.
            decRevenue = Nothing
            decExpenditure = Nothing
            strFund = Me.txtChartOfAccountKey.SearchDataRowField(SU.Fields.Reserved2, True).ToString
            ' For example, a net entry of 250 on a credit account is passed as expenditure 250 and
            ' revenue 0.
            If EVDEREL.EVDERELMisc.ToBoolean(Me.txtChartOfAccountKey.SearchDataRowField(SU.Fields.IsCredit, True)) Then
                decExpenditure = Me.txtNetEntry.TextBoxValue
            Else
                decRevenue = Me.txtNetEntry.TextBoxValue
            End If

            'Fill the total grid with the current fund information.
            BatchTotals(EVDEREL.EVDERELNumbers.IntegerValue(dcMainDataControl.EditDataRow, SU.Fields.TransactionKey.ToString), strFund, decRevenue, decExpenditure)

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        End Try
    End Sub

    ''' <summary>
    ''' txtAdjustment.Tag holds the base amount, which is the stored budget plus the batch's other
    ''' adjustments. The net entry is the difference. For example, typing 1500 over a base of 1200
    ''' sets txtNetEntry to 300.
    ''' </summary>
    Private Sub txtAdjustment_TextBoxValidated(ByVal sender As Object, ByVal e As JalnoRen.SasControls.DataValidationArgs) Handles txtAdjustment.TextBoxValidated
        Dim decNewAmount As Decimal

        ' An unset Tag converts to 0, so before any SetFyTotals calculation the whole adjusted
        ' figure becomes the net entry.
        decNewAmount = Me.txtAdjustment.TextBoxValue - CType(Me.txtAdjustment.Tag, Decimal)
        Me.txtNetEntry.NewData(decNewAmount, ValidationCodes.Calculated)
        TextBoxTotals()
    End Sub

    Private Sub txtNetEntry_TextBoxValidated(ByVal sender As Object, ByVal e As JalnoRen.SasControls.DataValidationArgs) Handles txtNetEntry.TextBoxValidated
        Try
            Select Case e.ValidateCode
                Case ValidationCodes.DataChanged, ValidationCodes.RequestedData
                    ' Without an account key there is no fund or credit flag to total by. The GoTo
                    ' jumps past all the totals work to the end of the Try.
                    If Me.txtChartOfAccountKey.PrimaryKeyValue Is Nothing OrElse Me.txtChartOfAccountKey.PrimaryKeyValue Is DBNull.Value Then
                        GoTo AfterUpdate
                    End If

                    TextBoxTotals()
                    'If not fiscal year end date is set, or the adjusted budget has not been calculated (data is new), do not update budget or YTD expenditures.
                    If (dcMainDataControl.DataIsNew = True) Or (mbolDoBalances = False) Then
                        ' With key 0, no grid row is excluded from the account's adjustment sum.
                        ' This is right for a new entry that has no saved row of its own yet.
                        SetFyTotals(txtChartOfAccountKey.ValidationMessageReference, Me.txtChartOfAccountKey.PrimaryKeyValue, 0)
                    Else
                        SetFyTotals(txtChartOfAccountKey.ValidationMessageReference, Me.txtChartOfAccountKey.PrimaryKeyValue, EVDEREL.EVDERELNumbers.IntegerValue(dcMainDataControl.EditDataRow, SU.Fields.TransactionKey.ToString))
                    End If

                Case Else
            End Select

AfterUpdate:

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        End Try
    End Sub

    ''' <summary>
    ''' When the account box refreshes its search list, the grid's account drop-down is given the
    ''' same view, so both offer the same accounts.
    ''' </summary>
    Protected Overrides Sub SearchDataRowReturned(ByVal suEntry1 As JalnoRen.SasControls.SuControlParent, ByVal SelectedDataRow As System.Data.DataRow)
        Try
            MyBase.SearchDataRowReturned(suEntry1, SelectedDataRow)
            If suEntry1 Is Me.txtChartOfAccountKey Then
                grdDetail.DropDownDataViewRefresh(SU.Fields.ChartOfAccountKey.ToString, 0, txtChartOfAccountKey.SearchDataView)
            End If

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        End Try
    End Sub

    ''' <summary>
    ''' This overload handles the grid's side: after the grid's account column returns a search row,
    ''' the text box takes the grid's drop-down view.
    ''' </summary>
    Protected Overrides Sub SearchDataRowReturned(ByVal suGrid1 As JalnoRen.SasControls.SuGrid, ByVal cell As Infragistics.Win.UltraWinGrid.UltraGridCell, ByRef dr As System.Data.DataRow)
        MyBase.SearchDataRowReturned(suGrid1, cell, dr)
        Select Case cell.Column.Key
            Case SU.Fields.ChartOfAccountKey.ToString
                txtChartOfAccountKey.SetSearchDataView(suGrid1.ColumnDataViewGet(cell.Column.Key), False, False)
        End Select
    End Sub
#End Region

#Region " File Import Overrides "

    Protected Overrides Sub PrintGrid()
        Me.PrintGrid(Me.grdDetail, Me.grdTotals)
    End Sub

    ''' <summary>
    ''' Import2 imports purchase orders through the GeneralLedger business layer. Any other import
    ''' tool goes to the base class.
    ''' </summary>
    Protected Overrides Sub FileImport(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Dim objResults As UpdateResults

        Try
            Select Case e.Tool.Key
                Case Tools.Import2.ToString
                    'Create the text file
                    objResults = DirectCast(Me.mBusLayer, GeneralLedger).BudgetImportPurchaseOrders(BatchDataRow)

                    ' A zero ErrorNumber can still come with a result other than Successful. In
                    ' that case the message is shown but the screen is not refreshed.
                    If objResults.ErrorNumber = 0 Then

                        Me.StatusMessage(objResults.ResultMessage, False)

                        ' Only a successful import refreshes the tab, so that the grid and totals
                        ' pick up the imported rows.
                        If objResults.UpdateResult = Results.Successful Then
                            FileImportComplete()
                        End If
                    Else
                        Me.StatusMessage("Error importing Purchase Orders.", True, objResults.ResultMessage)
                    End If

                Case Else
                    MyBase.FileImport(e)
            End Select

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        End Try
    End Sub

    ''' <summary>
    ''' Each import gets one AdditionalValues row made from the batch template built in BatchSet.
    ''' </summary>
    Protected Overrides Sub FileImportAdditionalValues(ByVal dsImportSpecs As dsImport, ByVal ToolKey As String)
        dsImportSpecs.AdditionalValues.Rows.Add(dsImportSpecs.AdditionalValuesNewRow(Me.drAdditionalValues))
    End Sub

    ''' <summary>
    ''' Controls that are not bound to a field are left out of the import mapping. All other
    ''' controls are decided by the base class.
    ''' </summary>
    Protected Overrides Function FileImportControls(ByVal ctl As JalnoRen.Interfaces.ISasControls) As Boolean
        If ctl.DataFieldName <> SU.Fields.NoField Then
            Return MyBase.FileImportControls(ctl)
        Else
            Return False
        End If
    End Function

    Protected Overrides Sub FileImportComplete()
        Try
            ' Reapplies the current tab's settings with a new record, which refreshes the search
            ' view after an import or budget transfer.
            SetTabProperties(CType(System.Enum.Parse(GetType(DataGroups), Me.tscBudgets.SelectedTab.Key), DataGroups), True)

            ' Makes the form visible again after the budget transfer option hid it.
            If Not Me.Visible Then
                Me.Visible = True
            End If
            Me.Activate()

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        End Try
    End Sub

    ''' <summary>
    ''' Sizes both splitters to the largest control extent that the screen setup reports, plus a
    ''' 15-pixel margin.
    ''' </summary>
    Protected Overrides Sub ScreenSetupComplete(ByVal dv As System.Data.DataView, ByVal MaxHeight As Integer, ByVal MaxWidth As Integer)
        Me.splBudgets.SetSplitterDistance(MaxHeight + 15)
        Me.splMainEntry.SetSplitterDistance(MaxWidth + 15)
    End Sub

#End Region

#Region " Totals and Footer Routines "

    ''' <summary>
    ''' Rebuilds grdTotals with one row per fund and a final Total row. The grid row whose
    ''' TransactionKey equals TransactionKey is left out, and the current revenue and expenditure
    ''' are added in its place. For example, take grid rows (key1, fund A, credit, 100), (key2, A,
    ''' debit, 40) and (key3, B, credit, 60), with current values key 3, fund B, expenditure 75. The
    ''' result is A with revenue 40 and expenditure 100, B with 0 and 75, and a Total of 40 and 175.
    ''' </summary>
    Private Sub BatchTotals(ByVal TransactionKey As Integer, ByVal strCurrentFund As String, ByVal decCurrentRevenue As Decimal, ByVal decCurrentExpenditure As Decimal)
        Dim dvSource As DataView
        Dim dvTotal As DataView
        Dim drvCurrentRow As DataRowView
        Dim decRevenue As Decimal
        Dim decExpenditure As Decimal
        Dim decFundRevenue As Decimal
        Dim decFundExpenditure As Decimal
        Dim strPreviousFund As String
        Dim dsTotals As dsGridTotals

        Try
            ' A new totals dataset is built on every call, and the totals grid's view is replaced,
            ' not updated.
            dsTotals = New dsGridTotals
            decExpenditure = 0
            decRevenue = 0

            ' With no grid data, only the current-fund row (if any) and the Total row are
            ' produced.
            If Me.grdDetail.DataView IsNot Nothing AndAlso Me.grdDetail.DataView.Table IsNot Nothing Then
                dvSource = New DataView
                dvSource.Table = Me.grdDetail.DataView.Table

                'Get the running totals for revenues and expenditures from the entry grid.
                With dvSource.Table
                    ' The key filter keeps rows with a null TransactionKey, which are unsaved grid
                    ' rows. Rows with no fund or no adjustment are left out. IsCredit picks
                    ' expenditure, and the Not IsCredit form on the next line picks revenue.
                    decExpenditure = EVDEREL.EVDERELNumbers.DecimalValue(.Compute("Sum(" & SU.Fields.Adjustment1.ToString & ")", "(" & SU.Fields.TransactionKey.ToString & " <> " & TransactionKey.ToString & " Or " & SU.Fields.TransactionKey.ToString & " Is Null) And not " & SU.Fields.Reserved2.ToString & " Is Null And not " & SU.Fields.Adjustment1.ToString & " Is Null And " & SU.Fields.IsCredit.ToString)) + decCurrentExpenditure
                    decRevenue = EVDEREL.EVDERELNumbers.DecimalValue(.Compute("Sum(" & SU.Fields.Adjustment1.ToString & ")", "(" & SU.Fields.TransactionKey.ToString & " <> " & TransactionKey.ToString & " Or " & SU.Fields.TransactionKey.ToString & " Is Null) And not " & SU.Fields.Reserved2.ToString & " Is Null And not " & SU.Fields.Adjustment1.ToString & " Is Null And Not " & SU.Fields.IsCredit.ToString)) + decCurrentRevenue
                End With

                With dvSource
                    ' This filter matches the Compute filters but ignores IsCredit, so the loop
                    ' can assign each row to its own fund.
                    .RowFilter = "(" & SU.Fields.TransactionKey.ToString & " <> " & TransactionKey.ToString & " Or " & SU.Fields.TransactionKey.ToString & " Is Null) And not " & SU.Fields.Reserved2.ToString & " Is Null And not " & SU.Fields.Adjustment1.ToString & " Is Null"

                    'The source rows have entries in them.
                    If .Count > 0 Then
                        ' Sorting by fund puts each fund's rows next to each other, so a fund
                        ' total can be written whenever the fund value changes.
                        .Sort = SU.Fields.Reserved2.ToString
                        decFundRevenue = 0
                        decFundExpenditure = 0
                        strPreviousFund = ""

                        For Each drvCurrentRow In dvSource
                            'Code to control breaking between funds on the totals grid.
                            If strPreviousFund <> drvCurrentRow(SU.Fields.Reserved2.ToString).ToString Then
                                ' The first fund change has no earlier fund to write out. The last
                                ' fund is written after the loop.
                                If strPreviousFund <> "" Then
                                    dsTotals.BudgetTotalsAddRow(dsTotals, strPreviousFund, decFundRevenue, decFundExpenditure)
                                End If

                                strPreviousFund = drvCurrentRow(SU.Fields.Reserved2.ToString).ToString
                                ' The current fund's running totals start from the on-screen
                                ' values, and strCurrentFund is cleared so that this fund is not
                                ' added again as a separate row after the loop.
                                If strPreviousFund = strCurrentFund Then
                                    strCurrentFund = ""
                                    decFundRevenue = decCurrentRevenue
                                    decFundExpenditure = decCurrentExpenditure
                                Else
                                    decFundRevenue = 0
                                    decFundExpenditure = 0
                                End If
                            End If

                            ' Rows with a null credit flag still start or continue their fund's
                            ' group but add nothing to it.
                            If drvCurrentRow(SU.Fields.IsCredit.ToString) Is DBNull.Value Then
                                'For some reason a Null is being passed for the Credit value.  No totals will be provided in this case.
                            Else
                                'Code to handle data row tables that are not at the batch level
                                If CBool(drvCurrentRow(SU.Fields.IsCredit.ToString)) Then
                                    decFundExpenditure += EVDEREL.EVDERELNumbers.DecimalValue(drvCurrentRow(SU.Fields.Adjustment1.ToString))
                                Else
                                    decFundRevenue += EVDEREL.EVDERELNumbers.DecimalValue(drvCurrentRow(SU.Fields.Adjustment1.ToString))
                                End If
                            End If
                        Next

                        'Add the last fund total to the totals datagrid
                        dsTotals.BudgetTotalsAddRow(dsTotals, strPreviousFund, decFundRevenue, decFundExpenditure)
                    End If
                End With
            End If

            'Find out if there are other funds in the totals grid to be added.
            If strCurrentFund <> "" Then
                ' The current entry's fund has no other rows in the grid, so it gets its own row
                ' made of just the on-screen values.
                dsTotals.BudgetTotalsAddRow(dsTotals, strCurrentFund, decCurrentRevenue, decCurrentExpenditure)
            End If

            'Add the total row.
            dsTotals.BudgetTotalsAddRow(dsTotals, "Total", decRevenue, decExpenditure)

            'Create the dataview that will be shown on the form.
            dvTotal = New DataView
            dvTotal.Table = dsTotals.BudgetTotals
            ' The display order comes from the drType field that BudgetTotalsAddRow fills, not
            ' from the order in which rows were added.
            dvTotal.Sort = dsGridTotals.Fields.drType.ToString
            Me.grdTotals.DataView = dvTotal
            Me.grdTotals.ColumnFormat()

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        End Try
    End Sub

    ''' <summary>
    ''' Clears the account name and amounts but leaves the fiscal-year-end panel alone. Setting Tag
    ''' to 0 makes the next SetFyTotals query the budget again even for the same account.
    ''' </summary>
    Private Sub ZeroFyTotals()
        Me.sbFyTotals.Panels(FyPanels.COAName).Text = ""
        Me.sbFyTotals.Panels(FyPanels.Budget).Text = "Budget: 0.00"
        Me.sbFyTotals.Panels(FyPanels.YearToDate).Text = "Year to Date: 0.00"
        Me.sbFyTotals.Tag = 0
    End Sub

    ''' <summary>
    ''' Shows a budget row already fetched: Balance as the budget and Income as the year-to-date
    ''' figure, both with two decimals. A missing row shows zeros. Tag is always set to CoaKey,
    ''' including after zeroing.
    ''' </summary>
    Private Sub SetFyTotals(ByVal COAName As String, ByVal CoaKey As Integer, ByVal dr As DataRow)
        If dr Is Nothing Then
            ZeroFyTotals()

        Else
            Me.sbFyTotals.Panels(FyPanels.COAName).Text = COAName
            Me.sbFyTotals.Panels(FyPanels.Budget).Text = "Budget: " & EVDEREL.EVDERELNumbers.DecimalValue(dr, SU.Fields.Balance.ToString).ToString("N2")
            Me.sbFyTotals.Panels(FyPanels.YearToDate).Text = "Year to Date: " & EVDEREL.EVDERELNumbers.DecimalValue(dr, SU.Fields.Income.ToString).ToString("N2")

        End If

        Me.sbFyTotals.Tag = CoaKey

    End Sub

    ''' <summary>
    ''' Fetches the account's budget row for the batch's fiscal year end and displays it. It returns
    ''' the row only when a query actually ran. When sbFyTotals.Tag already holds this key, the
    ''' earlier display is kept and Nothing is returned.
    ''' </summary>
    Private Function SetFyTotals(ByVal COAName As String, ByVal CoaKey As Object) As DataRow
        Dim intCoaKey As Integer
        Dim drFyTotals As DataRow

        Try

            ' Without a fiscal year end or an account key, only the name is shown and the amounts
            ' are zeroed.
            If mdatFyEnd = Nothing OrElse CoaKey Is Nothing OrElse CoaKey Is DBNull.Value Then
                ZeroFyTotals()
                Me.sbFyTotals.Panels(FyPanels.COAName).Text = COAName
                Return Nothing
            Else
                intCoaKey = EVDEREL.EVDERELNumbers.IntegerValue(CoaKey)
                If intCoaKey > 0 Then
                    ' Tag caches the account key currently shown, so repeated activations on the
                    ' same account avoid a database round trip.
                    If EVDEREL.EVDERELNumbers.IntegerValue(Me.sbFyTotals.Tag) <> intCoaKey Then
                        ' The query is keyed by account and fiscal year end, so budgets from other
                        ' fiscal years are not used.
                        drFyTotals = Me.mBusLayer.GetDataRow(SU.Procedures.[Select].GetBudgets.ToString, New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@ChartOfAccountKey", intCoaKey), New SqlClient.SqlParameter("@FiscalYearEnd", mdatFyEnd)})
                        SetFyTotals(COAName, intCoaKey, drFyTotals)
                        Return drFyTotals
                    End If
                Else
                    ZeroFyTotals()
                End If
            End If

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        End Try

        Return Nothing
    End Function

    ''' <summary>
    ''' Refreshes the status bar and, when balances apply, sets txtAdjustment to the base amount
    ''' plus the net entry, with the base kept in Tag. A null account key zeroes the display, and
    ''' the adjustment box is not changed.
    ''' </summary>
    Private Sub SetFyTotals(ByVal COAName As String, ByVal CoaKey As Object, ByVal TransactionKey As Long)
        Dim ctlCurrentFocus As Control
        Dim drRow As DataRow
        Dim dblAdjustment As Decimal
        Dim dblBudget As Decimal

        Try
            If CoaKey Is DBNull.Value Then
                ZeroFyTotals()
            Else
                ' The current focus is recorded before the grid and text-box updates below, so it
                ' can be restored if they move focus.
                ctlCurrentFocus = ActiveChildControl()

                ' Nothing comes back either when the budget lookup is skipped because this account
                ' is already shown, or when it finds nothing.
                drRow = SetFyTotals(COAName, CoaKey)
                If Me.mbolDoBalances Then
                    If drRow Is Nothing Then
                        ' With no newly fetched row, the stored base in Tag is reused and the
                        ' other-adjustments sum stays 0, because Tag already includes it.
                        dblBudget = EVDEREL.EVDERELNumbers.DecimalValue(Me.txtAdjustment.Tag)
                    Else
                        ' Sums the adjustments of every other grid row for this account, leaving
                        ' out the entry being edited. For example, with a Balance of 1000, other
                        ' adjustments of 200 and a net entry of 300, txtAdjustment becomes 1500
                        ' and Tag becomes 1200.
                        dblAdjustment = EVDEREL.EVDERELData.DataTableTotal(Me.grdDetail.DataView.Table, SU.Fields.TransactionKey.ToString & "<>" & TransactionKey.ToString & " And " & SU.Fields.ChartOfAccountKey.ToString & " = " & CoaKey.ToString, SU.Fields.Adjustment1.ToString)
                        dblBudget = EVDEREL.EVDERELNumbers.DecimalValue(drRow, SU.Fields.Balance.ToString)
                    End If
                    ' RequestedData marks this as a programmatic value, so the user's net entry is
                    ' not recalculated from it.
                    Me.txtAdjustment.NewData(dblAdjustment + dblBudget + Me.txtNetEntry.TextBoxValue, ValidationCodes.RequestedData)
                    Me.txtAdjustment.Tag = dblAdjustment + dblBudget
                End If

                'VB 8 changes the focus to the main data entry control (I think when the grid's filter is applied).  If this occurs I set the focus back tot he grid.
                If ActiveChildControl() IsNot ctlCurrentFocus Then ctlCurrentFocus.Focus()
            End If

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        End Try
    End Sub

#End Region

#Region " Record Set Up Routines "

    ''' <summary>
    ''' Switches between the two entry modes. In MainEntry, grdDetail is a read-only list with its
    ''' DataGroup cleared, so the grid event handlers skip it. In GridEntry, the entry panel is
    ''' collapsed and the grid becomes the editable data group, with an add-row template and delete
    ''' buttons.
    ''' </summary>
    Private Sub SetTabProperties(ByVal DataGroup As DataGroups, ByVal DataNew As Boolean)
        'Set the properties for the data entry options
        Try
            ' The data control's group is changed first so that the search refreshes below load
            ' data for the new mode.
            dcMainDataControl.DataGroup = DataGroup.ToString
            Select Case DataGroup
                Case DataGroups.MainEntry
                    Me.splMainEntry.Panel1Collapsed = False
                    dcMainDataControl.SearchDataViewRefresh()

                    With Me.grdDetail
                        .Editable = JalnoRen.SasControls.GridEditOptions.View
                        .AddBlankLine = False
                        .DeleteButton = False
                        .DisplayLayout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.No
                        .ColumnHide(JalnoRen.SasControls.SuGrid.SpecialColumnKeys.NewButtons.ToString, True)
                        .ColumnSort(3)

                        ' The grid's DataGroup is cleared so that it no longer matches the data
                        ' control's group. The grid handlers and MainDataViewRefresh use that
                        ' mismatch to tell that the form is in main-entry mode.
                        .DataGroup = ""
                        .DropDownListActivation(0, Infragistics.Win.UltraWinGrid.Activation.Disabled)
                    End With

                    'Start a new main entry record.
                    If DataNew Then
                        ' A tab change starts a new record. After batch setup, only focus is
                        ' moved, because BatchSet already started one.
                        dcMainDataControl.DataNew()
                    Else
                        Me.TopControl.ControlFocus()
                    End If

                    'Set the save button appropriately
                    Me.barMenu.Tools(Tools.[New].ToString).SharedProps.Visible = True
                    Me.barMenu.Tools(Tools.Find.ToString).SharedProps.Visible = True
                    Me.barMenu.Tools(Tools.SaveAndClear.ToString).SharedProps.Visible = Not Me.ReadOnlyRights
                    Me.barMenu.Tools(Tools.Delete.ToString).SharedProps.Visible = Not Me.ReadOnlyRights

                Case DataGroups.GridEntry
                    ' Grid mode has no single saved entry to reselect, so the reselect key is
                    ' cleared.
                    mintLastSavedEntry = 0
                    dcMainDataControl.SearchDataViewRefresh()
                    Me.splMainEntry.Panel1Collapsed = True
                    With Me.grdDetail
                        ' Setting this makes the grid's DataGroup equal to the data control's,
                        ' which turns on the grid's row-activation, button and validation
                        ' handlers.
                        .DataGroup = DataGroup.ToString
                        .Editable = JalnoRen.SasControls.GridEditOptions.Update
                        .AddBlankLine = True
                        .DeleteButton = True
                        ' The template row is kept at the top so new budget lines can be keyed
                        ' without scrolling to the end of the grid.
                        .DisplayLayout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.TemplateOnTopWithTabRepeat

                        .NewButtonColumn(JalnoRen.SasControls.SuGrid.SpecialColumnKeys.NewButtons.ToString, "", .ImageDeleteIndex)
                        .ColumnSort(3)
                        .DropDownListActivation(0, Infragistics.Win.UltraWinGrid.Activation.AllowEdit)
                    End With

                    Me.grdDetail.Focus()

                    'Show or hide the save and exit and save and new buttons as the data selection requires
                    Me.barMenu.Tools(Tools.[New].ToString).SharedProps.Visible = False
                    Me.barMenu.Tools(Tools.Find.ToString).SharedProps.Visible = False
                    Me.barMenu.Tools(Tools.SaveAndClear.ToString).SharedProps.Visible = False
                    Me.barMenu.Tools(Tools.Delete.ToString).SharedProps.Visible = False

            End Select

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        End Try
    End Sub

#End Region

#Region "Selected Tab Events"
    Private Sub tscBudgets_SelectedTabChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangedEventArgs) Handles tscBudgets.SelectedTabChanged
        Dim Group As DataGroups

        ' Tab keys must match DataGroups member names. A new record is always started in the newly
        ' selected mode.
        Group = CType(System.Enum.Parse(GetType(DataGroups), e.Tab.Key), DataGroups)
        SetTabProperties(Group, True)
    End Sub

    ''' <summary>
    ''' Before the tab changes, any pending edit is validated and saved. A Cancel answer keeps the
    ''' user on the current tab.
    ''' </summary>
    Private Sub tscBudgets_SelectedTabChanging(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangingEventArgs) Handles tscBudgets.SelectedTabChanging
        Dim Index As Integer

        ' Changes made in the designer, on hidden tabs or before the form has loaded are let
        ' through without validation.
        If Me.DesignMode Then Exit Sub
        If Not e.Tab.Visible Then Exit Sub
        If Me.Loaded = False Then Exit Sub

        Try
            ToolClickValidation()

            Index = e.Tab.Index
            ' Selecting the tab that is already current does not prompt for a save.
            If Index <> Me.intPrevTab Then
                Me.StatusMessage("")

                ' Both a successful save and discarded changes record the new tab index, and only
                ' Cancel blocks the change.
                Select Case MaintSave(True, False, False)
                    Case DialogResult.Yes
                        'The save was successful.

                        Me.intPrevTab = Index

                    Case DialogResult.Cancel
                        e.Cancel = True

                    Case Else
                        'The user abandoned the changes.
                        Me.intPrevTab = Index
                End Select
            End If

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        End Try
    End Sub

#End Region

End Class
