' Processes fixed-asset disposal entries for one batch: BatchSet loads the batch row, passes its
' key to the data control and search parameters, builds a totals grid with Asset, Fund and Total
' lines, and opens a blank entry. Each entry holds debit, credit and depreciation grids.
' BatchTotals recomputes the totals from those grids plus the batch's other entries, and grid
' events re-run it for the active row's fund. The refigure button clears the three grids,
' recomputes depreciation, then has the fixed-assets business layer regenerate the debit and
' credit lines. A collapsible panel lists scanned assets, either scanner rows or web link disposal
' rows, and is reloaded after saves and deletes while it is open. Option Compare Text makes every
' string comparison here case-insensitive, including the Select Case on tool keys.
Option Compare Text

Imports NortaNix

Partial Public Class frmFaProcessAssetDisposal

    ''' <summary>
    ''' True while the current record is a new disposal (set in AddNewAdditional) or an edited
    ''' record with no FaAssetDisposal row; RecordCancel reads it to start a fresh entry instead of
    ''' calling the base cancel.
    ''' </summary>
    Private _AddingDisposalEntry As Boolean = False

    Private Sub frmFaProcessAssetDisposal_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Skips the runtime wiring while the form is open in the designer.
        If Me.DesignMode Then Return
        Try
            txtAssetKey.ProcedureSelect = ProcedureSelect
            ' Each grid gets the other as its validation information, so debits and credits are
            ' paired both ways.
            grdDebits.ValidationInformation = grdCredits
            grdCredits.ValidationInformation = grdDebits
            ' Accumulated depreciation is shown as not editable because DepreciationTotals writes
            ' its value.
            Me.txtDepreciationAccumulated.EditableColors(False)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub


    ''' <summary>
    ''' BatchSet must run first so the batch row, keys and parameters exist before the scanned-asset
    ''' panel queries anything.
    ''' </summary>
    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        'Puts data in controls:
        BatchSet()
        bolFormDataIsLoaded = FormDataIsLoaded

        If RoomInventoryBatchKey <> 0 Then
            DirectCast(Me.barMenu.Tools.Item(Tools.View3.ToString), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = True

            ' ShowScannedAssets chooses its query from the grid's Tag, so the Tag has to be set
            ' before the call.
            grdAssetsScanned.Tag = Tools.View3.ToString

            Me.ShowScannedAssets()

            Me.splTotals.Panel2Collapsed = False
        End If
    End Sub

    Protected Overrides Sub BatchEdit()
        BatchEdit(New frmFaBatchDisposal)
    End Sub
    Private Sub BatchSet()
        ' Loads the batch row by BatchKey; its description goes into the title and its BatchDate
        ' into the disposal date's validation information.
        BatchDataRow = Me.BusLayer.GetDataRow(SU.Procedures.Select.Batch.ToString, "@Key", BatchKey)
        Me.Text = "Process Asset Disposal - " & BatchDataRow(SU.Fields.Description.ToString).ToString


        Me.dcMainDataControl.BatchKey = BatchKey
        Me.dcMainDataControl.BatchKeyName = SU.Fields.DisposalBatchKey
        Me.txtDisposalDate.ValidationInformation = BatchDataRow(SU.Fields.BatchDate.ToString)
        Me.txtAssetKey.ValidationInformation = BatchKey

        ' Search and select get separate parameter arrays carrying the same batch key; the search
        ' array is also handed to the data control below.
        Me.SearchParameters = New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@BatchKey", BatchKey)}
        Me.SelectParameters = New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@BatchKey", BatchKey)}

        Me.dcMainDataControl.Parameters = SearchParameters

        Me.Activate()
        Me.SetBusinessLayer(Me.panInner)
        ' The Asset, Fund and Total lines are only added when TotalsGrid returns true; BatchTotals
        ' later fills these lines by their names.
        If TotalsGrid(Me.grdTotals) Then
            TotalsGridRow(Me.grdTotals.DataView, "Asset")
            TotalsGridRow(Me.grdTotals.DataView, "Fund")
            TotalsGridRow(Me.grdTotals.DataView, "Total")
            Me.grdTotals.ColumnFormat()
        End If

        ProcedureComboSearch = ProcedureSearch

        ' The search list is refreshed before DataNew, so the form opens on a blank entry with the
        ' batch's list already loaded.
        Me.dcMainDataControl.SearchDataViewRefresh()
        Me.dcMainDataControl.DataNew()
    End Sub

    Protected Overrides Sub ModuleSpecificOptions(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Try
            Select Case e.Tool.Key
                Case Tools.View2.ToString, Tools.View3.ToString
                    ' View2 and View3 share one panel, so unchecking either button collapses it,
                    ' while checking one tags the grid with that view and reloads it.
                    If DirectCast(e.Tool, Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = False Then
                        Me.splTotals.Panel2Collapsed = True
                    Else
                        grdAssetsScanned.Tag = e.Tool.Key
                        Me.ShowScannedAssets()
                        Me.splTotals.Panel2Collapsed = False
                    End If
            End Select
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub ShowScannedAssets()
        Try
            ' Dropping the DataView and clearing Initialized lets the grid take the column set of
            ' the newly chosen view.
            Me.grdAssetsScanned.DataView = Nothing
            Me.grdAssetsScanned.AllowFiltering = True
            Me.grdAssetsScanned.Initialized = False

            ' If Tag was never set, ToString throws and the exception is only logged.
            Select Case Me.grdAssetsScanned.Tag.ToString
                Case Tools.View2.ToString


                    Me.grdAssetsScanned.DeleteButton = False
                    grdAssetsScanned.Text = "Scanner Assets"
                    Dim cmdParms(0) As SqlClient.SqlParameter
                    ' Scanner view: missing-asset variance rows, narrowed on the client to
                    ' unprocessed scans, with no delete button.
                    cmdParms(0) = New SqlClient.SqlParameter("@VarianceType1", "MissingAsset")
                    Dim dv As DataView = Me.BusLayer.GetDataView(SU.Procedures.Search.IcAssetsScanned1.ToString, cmdParms)

                    dv.RowFilter = SU.Fields.ScanProcessed.ToString & "=0"


                    Me.grdAssetsScanned.DataView = dv
                Case Tools.View3.ToString
                    ' With no room inventory batch chosen, the latest matching open batch is
                    ' looked up instead.
                    If Me.RoomInventoryBatchKey = 0 Then
                        'Default to latest disposal batch
                        Dim dr As DataRow = Me.mBusLayer.GetDataRow(SU.Procedures.Search.Batch.ToString, New SqlClient.SqlParameter("@" & SU.Fields.BatchType.ToString, SU.LookUpValues.BatchTypes.RoomInventoryRev),
                                                                                                         New SqlClient.SqlParameter("@" & SU.Fields.BatchTypeDescription.ToString, SU.LookUpValues.BatchTypes.RoomInventoryRev.ToString),
                                                                                                         New SqlClient.SqlParameter("@" & SU.Fields.BatchStatus.ToString, False))

                        Me.RoomInventoryBatchKey = EVDEREL.EVDERELNumbers.IntegerValue(dr, SU.Fields.BatchKey.ToString)

                        ' Only a batch that is ready to be processed keeps its key; otherwise the
                        ' query runs with -1. For example, a found batch 57 whose status is not
                        ' ready leaves the key at -1. Because -1 is not zero, later calls skip
                        ' this lookup and keep using -1.
                        If EVDEREL.EVDERELNumbers.IntegerValue(dr, SU.Fields.ProcessStatus.ToString) = SU.LookUpValues.ProcessedStatus.ReadyToBeProcessed Then
                            Me.RoomInventoryBatchKey = EVDEREL.EVDERELNumbers.IntegerValue(dr, SU.Fields.BatchKey.ToString)
                        Else
                            Me.RoomInventoryBatchKey = -1
                        End If
                    End If

                    Me.grdAssetsScanned.DeleteButton = True
                    ' The delete button is shown, but with DeleteExecute off the row removal is
                    ' done in grdAssetsScanned_ButtonClicked, after the business layer's delete
                    ' question.
                    Me.grdAssetsScanned.DeleteExecute = False
                    grdAssetsScanned.Text = "Web Link Assets"
                    Me.grdAssetsScanned.DataView = Me.BusLayer.GetDataView(SU.Procedures.Select.IcAssetsScanned.ToString, New SqlClient.SqlParameter("@" & SU.Fields.ScanRecordType.ToString, "Dispose"),
                                                                                                             New SqlClient.SqlParameter("@" & SU.Fields.BatchKey.ToString, Me.RoomInventoryBatchKey))
            End Select
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub grdAssetsScanned_ButtonClicked(ByVal sender As Object, ByVal e As JalnoRen.SasControls.GridEventArgs) Handles grdAssetsScanned.ButtonClicked
        Try
            If e.Operation = SasControls.ButtonPressed.Delete Then
                ' Rows not bound to a data row, such as an empty add row, are ignored.
                If e.Row.ListObject Is Nothing Then Return

                Dim dr As DataRow = DirectCast(e.Row.ListObject, DataRowView).Row
                Dim ur As NortaNix.UpdateResults = Me.BusLayer.DeleteQuestion(Me, Me.dcMainDataControl, dr)
                ' The grid row is only removed when the delete reported no error number. A nonzero
                ' result with an empty message only clears the status bar; one with a message
                ' shows it as an error.
                If ur.ErrorNumber = 0 Then
                    e.Cell.Row.Delete(False)
                ElseIf ur.ResultMessage = "" Then
                    Me.StatusMessage("")
                Else
                    Me.StatusMessage("Error deleting record.", True, ur.ResultMessage)
                End If
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub grdAssetsScanned_SearchSelected(ByVal Sender As Object, ByVal e As SasControls.GridEventArgs) Handles grdAssetsScanned.SearchSelected
        Try
            'Handles RoomInventoryBatchKey outside of current batch
            Dim ailTag As String = e.Row.Cells(SU.Fields.AssetTag.ToString).Text
            ' Pending edits are offered for saving first; choosing Cancel leaves the current
            ' record untouched.
            If Me.MaintSave(True, False, False) = Windows.Forms.DialogResult.Cancel Then
                Return
            End If
            Me.RecordNew(Tools.New.ToString)
            ' Putting the tag in the asset key box and validating it loads that asset into the new
            ' entry; DataChanged then marks the entry unsaved.
            Me.txtAssetKey.TextBoxText = ailTag
            Me.txtAssetKey.ValidateControl()
            Me.DataChanged(True)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Protected Overrides Sub AddNewAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)
        Try
            ' A new entry starts with the Fund line at zero, and Asset and Total reflect the
            ' still-empty grids.
            BatchTotals("")
            Me._AddingDisposalEntry = True
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Protected Overrides Sub EditAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)
        Try
            Me._AddingDisposalEntry = (Me.dcMainDataControl.EditDataSet.Tables(SU.Tables.FaAssetDisposal.ToString).Rows.Count = 0)
            DepreciationTotals()
            BatchTotals("")
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            ' Runs even if the totals throw, so the values DepreciationTotals writes with
            ' ChangeData while loading do not leave the record marked as changed.
            Me.dcMainDataControl.DataIsChanged = False
        End Try
    End Sub

    Private Sub BatchTotals(ByVal Fund As String)
        Try
            ' The Asset line holds the current entry only: debit and credit grid amounts plus the
            ' depreciation grid's debit and credit columns.
            Dim dtotDebit As Decimal = Me.grdDebits.ColumnTotal("TransactionAmount", 2) + Me.grdDepreciation.ColumnTotal("DebitAmount", 2)
            Dim dtotCredit As Decimal = Me.grdCredits.ColumnTotal("TransactionAmount", 2) + Me.grdDepreciation.ColumnTotal("CreditAmount", 2)
            TotalsGridSetLine(Me.grdTotals, "Asset", dtotDebit, dtotCredit)


            Dim dtn As String = SU.AdditionalSelectInfo.DisposalBatchTotals.ToString
            ' The DisposalBatchTotals table holds the batch's other entries, so Total is those
            ' plus the current entry. For example, debits of 100 and depreciation debit of 40 give
            ' an Asset debit of 140, and with a batch DebitTotal of 1000 the Total debit is 1140.
            Dim dtot1 As Decimal = DataTableTotal(Me.dcMainDataControl.EditDataSet.Tables(dtn), "DebitTotal")
            Dim dtot2 As Decimal = DataTableTotal(Me.dcMainDataControl.EditDataSet.Tables(dtn), "CreditTotal")

            TotalsGridSetLine(Me.grdTotals, "Total", dtot1 + dtotDebit, dtot2 + dtotCredit)

            If Fund = "" Then
                TotalsGridSetLine(Me.grdTotals, "Fund", 0, 0)
            Else
                ' The Fund line repeats both sums, limited to rows whose FundKey equals the given
                ' fund.
                Dim dtotDebitFund As Decimal = DataTableTotal(Me.dcMainDataControl.EditDataSet.Tables(dtn), "DebitTotal", SU.Fields.FundKey.ToString, Fund) _
                                                + Me.grdDebits.ColumnTotal("TransactionAmount", SU.Fields.FundKey.ToString, Fund, 2) _
                                                + Me.grdDepreciation.ColumnTotal("DebitAmount", SU.Fields.FundKey.ToString, Fund, 2)
                Dim dtotCreditFund As Decimal = DataTableTotal(Me.dcMainDataControl.EditDataSet.Tables(dtn), "CreditTotal",
                                                                SU.Fields.FundKey.ToString, Fund) _
                                                + Me.grdCredits.ColumnTotal("TransactionAmount", SU.Fields.FundKey.ToString, Fund, 2) _
                                                + Me.grdDepreciation.ColumnTotal("CreditAmount", SU.Fields.FundKey.ToString, Fund, 2)

                TotalsGridSetLine(Me.grdTotals, "Fund", dtotDebitFund, dtotCreditFund)
            End If

            ' The amount columns are resized to fit the new values.
            Me.grdTotals.DisplayLayout.Bands(0).Columns(1).PerformAutoResize(Infragistics.Win.UltraWinGrid.PerformAutoSizeType.VisibleRows)
            Me.grdTotals.DisplayLayout.Bands(0).Columns(2).PerformAutoResize(Infragistics.Win.UltraWinGrid.PerformAutoSizeType.VisibleRows)

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub DepreciationTotals()
        Try
            Dim dec1 As Decimal = 0
            Dim decTotal As Decimal = 0
            ' The accumulated-depreciation table is named by joining the DisposalEntries table
            ' name with the AccumulatedDepreciation suffix.
            Dim strDepreciationAccumulated As String = SU.Tables.DisposalEntries.ToString & SU.AdditionalSelectInfo.AccumulatedDepreciation.ToString
            Dim dv As New DataView
            dv.Table = Me.dcMainDataControl.EditDataSet.Tables(strDepreciationAccumulated)
            Me.txtDepreciationAccumulated.SearchDataView = dv
            ' Sorting newest batch date first, then highest transaction key, puts the latest
            ' depreciation row at index 0.
            Me.txtDepreciationAccumulated.SearchDataView.Sort = SU.Fields.BatchDate.ToString & " DESC, " & SU.Fields.AssetTransactionKey.ToString & " DESC"

            If Me.txtDepreciationAccumulated.SearchDataView.Table.Rows.Count > 0 Then
                Dim bd As Date = CDate(Me.txtDepreciationAccumulated.SearchDataView()(0)(SU.Fields.BatchDate.ToString))
                Me.txtDepreciationCurrentYear.LabelText = "Depreciation " & EVDEREL.EVDERELDates.Format(bd, "MM/yyyy")


                ' Current depreciation is the SufvSort=0 total on that latest batch date; the
                ' accumulated figure is the SufvSort=0 total over every date.
                dec1 = EVDEREL.EVDERELData.DataTableTotal(Me.dcMainDataControl.EditDataSet.Tables(strDepreciationAccumulated),
                                           SU.Fields.BatchDate.ToString & "=" & EVDEREL.EVDERELData.SQLExpression(bd) & " And " & SU.Fields.SufvSort.ToString & "=0", SU.Fields.TransactionAmount.ToString)

                decTotal = EVDEREL.EVDERELData.DataTableTotal(Me.dcMainDataControl.EditDataSet.Tables(strDepreciationAccumulated),
                                                    SU.Fields.SufvSort.ToString & "=0", SU.Fields.TransactionAmount.ToString)

            Else
                Me.txtDepreciationCurrentYear.LabelText = "Depreciation (none)"
            End If

            ' An empty depreciation grid is filled from the merged DisposalEntries data for this
            ' batch; btnRefigure relies on this after clearing the grid.
            If Me.grdDepreciation.Rows.Count = 0 Then
                Me.grdDepreciation.DataView = Me.mBusLayer.MergedDataView(SU.Tables.DisposalEntries, Me.grdDepreciation.DataView, Me.dcMainDataControl.EditDataSet, BatchKey, 0D)
            End If

            ' Calculated depreciation in the grid replaces the current figure and is added to the
            ' accumulated one. For example, history of 300 on the latest date and 200 earlier,
            ' plus 50 calculated, gives current 50 and accumulated 550.
            If Me.grdDepreciation.DataView.Table.Rows.Count > 0 Then
                Me.txtDepreciationCurrentYear.LabelText = "Depreciation Calculated"
                dec1 = EVDEREL.EVDERELData.DataTableTotal(Me.grdDepreciation.DataView.Table, SU.Fields.SufvSort.ToString & "=0", SU.Fields.TransactionAmount.ToString)
                decTotal += dec1
            End If


            Me.txtDepreciationCurrentYear.ChangeData(dec1, SasControls.ValidationCodes.DataChanged)
            Me.txtDepreciationAccumulated.ChangeData(decTotal, SasControls.ValidationCodes.DataChanged)
            ' Book value is read after the accumulated box is updated, so with a cost of 2000 it
            ' becomes 2000 - 550 = 1450.
            Me.txtBookValue.NewData(Me.txtTotalCost.TextBoxValue - Me.txtDepreciationAccumulated.TextBoxValue, SasControls.ValidationCodes.Valid)

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Protected Overrides Sub RecordCancel()
        ' Cancelling an entry that was never saved as a disposal starts another blank entry rather
        ' than reverting to the earlier state.
        If Me._AddingDisposalEntry Then
            Me.dcMainDataControl.DataNew()
        Else
            MyBase.RecordCancel()
        End If
    End Sub

    Protected Overrides Sub RecordDelete()
        ' Deletion only proceeds when exactly one disposal row is loaded; otherwise the call does
        ' nothing.
        If Me.dcMainDataControl.EditDataSet.Tables(SU.Tables.FaAssetDisposal.ToString).Rows.Count = 1 Then
            Me.dcMainDataControl.DataDelete(False, SU.Tables.FaAssetDisposal.ToString)
            If Me.Modal And CloseIfModal Then
                ' FormIsClosing is set and the form disabled before Close, so a modal form shuts
                ' after its record is deleted.
                FormIsClosing = True
                Me.Enabled = False
                Me.Close()
            End If
        End If
    End Sub

    Protected Overrides Sub DeleteDone(ByVal e As JalnoRen.SasControls.UpdateEventArgs)
        MyBase.DeleteDone(e)
        ' A saved or deleted disposal can change which scanned assets are listed, so an open panel
        ' is reloaded.
        If Not Me.splTotals.Panel2Collapsed Then
            ShowScannedAssets()
        End If
    End Sub
    Protected Overrides Sub SaveDone(ByVal e As JalnoRen.SasControls.UpdateEventArgs)
        MyBase.SaveDone(e)
        If Not Me.splTotals.Panel2Collapsed Then
            ShowScannedAssets()
        End If
        ' Batch totals are recomputed after saving, with the Fund line reset to zero.
        BatchTotals("")
    End Sub

    Private Sub DeleteAllRows(ByVal dt As DataTable)
        Try
            Dim dv As New DataView
            dv.Table = dt
            dv.RowFilter = ""
            ' Only current rows are counted, so rows already marked Deleted drop out of the view
            ' and the loop moves on.
            dv.RowStateFilter = DataViewRowState.CurrentRows
            While dv.Count > 0
                Dim dr As DataRow = dv(0).Row
                ' A newly added row is removed from the table by RejectChanges, and an existing
                ' row is marked Deleted. Either way row 0 leaves the view, which ends the loop
                ' once the view is empty.
                If dr.RowState = DataRowState.Added Then
                    dr.RejectChanges()
                Else
                    dr.Delete()
                End If
                dr = Nothing
            End While
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub btnRefigure_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRefigure.Click
        Try
            Dim Asset As Integer = EVDEREL.EVDERELNumbers.IntegerValue(Me.txtAssetKey.PrimaryKeyValue)
            ' Nothing is refigured until a valid asset key is loaded.
            If Asset <= 0 Then Exit Sub

            'These are not delete methods, but use rejectchanges.
            Me.grdDepreciation.DeleteAllRows()
            Me.grdDebits.DeleteAllRows()
            Me.grdCredits.DeleteAllRows()

            'These are not delete methods, but necessary to remove rows from DataTable so rows are not brought back.
            DeleteAllRows(Me.grdDepreciation.DataView.Table)
            DeleteAllRows(Me.grdDebits.DataView.Table)
            DeleteAllRows(Me.grdCredits.DataView.Table)


            ' Recomputing depreciation after clearing refills the depreciation grid and updates
            ' accumulated depreciation, which DisposalEntries then reads.
            DepreciationTotals()

            ' The debit and credit lines are regenerated from sale amount, total cost and
            ' accumulated depreciation for this batch and asset.
            DirectCast(Me.BusLayer, JalnoRen.Business.FixedAssets).DisposalEntries(Me.grdDebits, Me.grdCredits, Me.dcMainDataControl.EditDataSet, Me.txtSaleAmount.TextBoxValue, Me.txtTotalCost.TextBoxValue, Me.txtDepreciationAccumulated.TextBoxValue, BatchKey, Asset)

            BatchTotals("")
            ' Both grids are scrolled to their last rows.
            Me.grdCredits.ActiveRowScrollRegion.Scroll(Infragistics.Win.UltraWinGrid.RowScrollAction.LastRow)
            Me.grdDebits.ActiveRowScrollRegion.Scroll(Infragistics.Win.UltraWinGrid.RowScrollAction.LastRow)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub grdCreditsEvents(ByVal sender As Object, ByVal e As EventArgs) Handles grdCredits.AfterRowsDeleted, grdCredits.GotFocus, grdCredits.AfterRowActivate
        Try
            ' With no active row the Fund line is zeroed; otherwise it shows the active row's
            ' fund.
            If Me.grdCredits.ActiveRow Is Nothing Then
                BatchTotals("")
            Else
                BatchTotals(Me.grdCredits.ActiveRow.Cells(SU.Fields.FundKey.ToString).Text)
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub grdDebitsEvents(ByVal sender As Object, ByVal e As EventArgs) Handles grdDebits.AfterRowsDeleted, grdDebits.GotFocus, grdDebits.AfterRowActivate
        Try
            If Me.grdDebits.ActiveRow Is Nothing Then
                BatchTotals("")
            Else
                ' Debit grid events follow the same rule as the credit grid, using the debit row's
                ' fund.
                BatchTotals(Me.grdDebits.ActiveRow.Cells(SU.Fields.FundKey.ToString).Text)
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub Grids_AfterCellUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles grdDebits.AfterCellUpdate, grdCredits.AfterCellUpdate
        Try
            ' An edited cell updates totals for the fund of the edited row, which may differ from
            ' the active row.
            BatchTotals(e.Cell.Row.Cells(SU.Fields.FundKey.ToString).Text)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

End Class
