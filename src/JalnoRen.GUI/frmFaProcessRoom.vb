' Handles one room-inventory batch. On load it finds the open room-inventory batch and closes
' itself if none is found. Each tab then lists rows from one select procedure, keyed by the tab's
' key and the stored BatchKey. Toolbar tools send the active tab's rows to the fixed-assets
' business layer, or open the add and dispose child forms with the same BatchKey. BatchKey must be
' set before any tab is shown, because every query and child form depends on it. Option Compare
' Text makes the tab-key and tool-key Select Case matches case-insensitive.
Option Compare Text
Imports NortaNix
Imports EVDEREL

<CLSCompliant(False)> Public Class frmFaProcessRoom

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

#Region " Form Page Events "

    Private Sub FormLoad( _
            ByVal sender As System.Object, _
            ByVal e As System.EventArgs) _
            Handles MyBase.Load
        ' Skips business-layer setup when the form is hosted in the designer.
        If DesignMode Then Exit Sub
        Try
            ' A failure here is only logged, so the form still opens; later calls to
            ' DisplayTabData then stop early because BusLayer is Nothing.
            SetBusinessLayer(tcMain)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Looks up the batch by type key, type name and Leftover = False, stores its key, and shows
    ''' the location tab first.
    ''' </summary>
    Protected Overrides Sub FormLoadedDataView( _
            ByVal FormDataIsLoaded As Boolean)
        Try
            Try
                FormBusy(True, "")
                BatchDataRow = mBusLayer.GetDataRow( _
                        SU.Procedures.Search.Batch.ToString, _
                        New SqlClient.SqlParameter( _
                            "@" & SU.Fields.BatchTypeKey.ToString, _
                            SU.LookUpValues.BatchTypes.RoomInventory), _
                        New SqlClient.SqlParameter( _
                            "@" & SU.Fields.BatchType.ToString, _
                            SU.LookUpValues. _
                                    BatchTypes.RoomInventory.ToString), _
                        New SqlClient.SqlParameter( _
                            "@" & SU.Fields.Leftover.ToString, _
                            False))

                ' If no usable key is read, BatchKey is 0 and the form closes without querying any
                ' tab.
                BatchKey = EVDERELNumbers.IntegerValue(BatchDataRow, _
                                                   SU.Fields.BatchKey.ToString)
                If BatchKey = 0 Then
                    FormClose(False)
                    Exit Sub
                End If
                ' Location is the first tab loaded because the other tabs are enabled only once
                ' its list is empty.
                DisplayTabData(tpLocation.Tab.Key)

            Catch ex As Exception
                LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
                Exit Sub
            End Try
        Finally
            bolFormDataIsLoaded = FormDataIsLoaded
            FormBusy(False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Nothing is saved here; changes are applied only through the toolbar tools in
    ''' ModuleSpecificOptions.
    ''' </summary>
    Protected Overrides Function MaintSave( _
                ByVal bolAsk As Boolean, _
                ByVal CancelChanges As Boolean, _
                ByVal Clear As Boolean _
                ) As System.Windows.Forms.DialogResult
        'Record Detail 
        Return Windows.Forms.DialogResult.None
    End Function

    Protected Overrides Sub SelectedTabChanged( _
                                  ByVal sender As Object, _
                                  ByVal e As Infragistics.Win.UltraWinTabControl. _
                                                    SelectedTabChangedEventArgs)
        ' Reloads from the database on every tab switch, so each tab shows current rows after
        ' processing elsewhere.
        DisplayTabData(e.Tab.Key)
    End Sub
    Private Sub DisplayTabData(ByVal TabKey As String)
        If DesignMode Then Exit Sub
        If BusLayer Is Nothing Then Exit Sub
        Try
            Dim dv As DataView = BusLayer.GetDataView( _
                SU.Procedures.Select.spfaRoomInventoryVarianceFormSelect.ToString, _
                New SqlClient.SqlParameter("@VarianceType", TabKey), _
                New SqlClient.SqlParameter("@BatchKey", BatchKey))
            Select Case TabKey
                Case tpLocation.Tab.Key
                    ' The add, condition, dispose and undispose tabs are enabled only after the
                    ' location query returns no rows. For example, once all location variances are
                    ' updated or ignored and the tab refreshes, dv.Count is 0 and those tabs
                    ' become available.
                    If dv.Count = 0 Then
                        tpAdd.Enabled = True
                        tpCondition.Enabled = True
                        tpDispose.Enabled = True
                        tpUndispose.Enabled = True
                    End If
                    SetGridDataView(grdUpdateAssetLocation, TabKey, dv)
                    ' Update and Ignore are shown only on the location, condition and undispose
                    ' tabs. Add tools appear only on the add tab, dispose tools only on the
                    ' dispose tab, and the comments tab shows none.
                    ProcessToolsVisible(True, False, False)
                Case tpCondition.Tab.Key
                    SetGridDataView(grdCondition, TabKey, dv)
                    ProcessToolsVisible(True, False, False)
                Case tpUndispose.Tab.Key
                    SetGridDataView(grdUndispose, TabKey, dv)
                    ProcessToolsVisible(True, False, False)
                ' These Grids will only be enabled if all mass update
                ' grids have been process.
                Case tpAdd.Tab.Key
                    SetGridDataView(grdAdd, TabKey, dv)
                    ProcessToolsVisible(False, True, False)
                Case tpDispose.Tab.Key
                    SetGridDataView(grdDispose, TabKey, dv)
                    ProcessToolsVisible(False, False, True)
                Case tpComments.Tab.Key
                    SetGridDataView(grdComments, TabKey, dv)
                    ProcessToolsVisible(False, False, False)
                    ' Existing filters on band 0 are cleared first, so repeated visits to this tab
                    ' do not stack a duplicate ErrorComment filter.
                    grdComments.ColumnFiltersClear(0)
                    grdComments.ColumnFilterAdd(SU.Fields.ErrorComment.ToString, 0, _
                                       Infragistics.Win.UltraWinGrid. _
                                       FilterComparisionOperator.GreaterThan, "", False)
            End Select

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Storing the tab key in Tag records which variance type a grid holds. Each load is sorted
    ''' ascending by AssetNumber.
    ''' </summary>
    Protected Sub SetGridDataView(ByVal grd As SasControls.SuGrid, _
                    ByVal TabKey As String, _
                    ByVal dv As DataView)
        grd.Tag = TabKey
        grd.DataView = dv
        grd.ColumnSortIndicator(SU.Fields.AssetNumber.ToString, _
                    Infragistics.Win.UltraWinGrid.SortIndicator.Ascending)

    End Sub
    ''' <summary>
    ''' Each flag sets the visibility of its toolbar tools, so every call fixes the state of all
    ''' four tools at once.
    ''' </summary>
    Protected Sub ProcessToolsVisible(ByVal Process As Boolean, _
                ByVal AddNew As Boolean, _
                ByVal Dispose As Boolean)
        barMenu.Tools("UpdateSelectedEntries").SharedProps.Visible = Process
        barMenu.Tools("IgnoreSelectedEntries").SharedProps.Visible = Process
        barMenu.Tools("AddAssets").SharedProps.Visible = AddNew
        barMenu.Tools("DisposeAssets").SharedProps.Visible = Dispose
    End Sub
    Protected Overrides Sub SelectedTabChanging(ByVal sender As Object, _
            ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangingEventArgs)

        Try

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
#End Region
    ''' <summary>
    ''' Update and Ignore share one path. The tool key is passed through to the business method, and
    ''' the active tab decides which method is called.
    ''' </summary>
    Protected Overrides Sub ModuleSpecificOptions( _
                ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Try
            Select Case e.Tool.Key
                Case "UpdateSelectedEntries", "IgnoreSelectedEntries"
                    Select Case tcMain.ActiveTab.Key
                        Case tpLocation.Tab.Key
                            FormBusy(True, "Processing...")
                            ' A new DataView over the grid's whole table is passed, so the
                            ' business method is not limited by the grid view's sort or filter.
                            Dim Results As NortaNix.UpdateResults = _
                                CType(mBusLayer, JalnoRen.Business.FixedAssets). _
                                        UpdateAssetLocation( _
                                            e.Tool.Key, _
                                            New DataView(grdUpdateAssetLocation.DataView.Table))
                            ' The busy state is cleared before the status message is shown. If the
                            ' call throws, the Finally clears it instead.
                            FormBusy(False)
                            ' ErrorNumber 0 means success, and the tab is then reloaded. On the
                            ' location tab, a reload that returns no rows enables the remaining
                            ' tabs.
                            If Results.ErrorNumber = 0 Then
                                StatusMessage("Process complete.")
                                DisplayTabData(tcMain.ActiveTab.Key)
                            Else
                                StatusMessage("Error saving data.", True, _
                                    Results.ResultMessage)
                            End If
                        Case tpCondition.Tab.Key
                            FormBusy(True, "Processing...")
                            ' Same pattern as the location case, applied to the condition grid's
                            ' table.
                            Dim Results As NortaNix.UpdateResults = _
                                CType(mBusLayer, JalnoRen.Business.FixedAssets). _
                                        UpdateAssetCondition( _
                                            e.Tool.Key, _
                                            New DataView(grdCondition.DataView.Table))
                            FormBusy(False)
                            If Results.ErrorNumber = 0 Then
                                StatusMessage("Process complete.")
                                DisplayTabData(tcMain.ActiveTab.Key)
                            Else
                                StatusMessage("Error saving data.", True, _
                                    Results.ResultMessage)
                            End If
                        Case tpUndispose.Tab.Key
                            FormBusy(True, "Processing...")
                            ' Same pattern, applied to the undispose grid's table.
                            Dim Results As NortaNix.UpdateResults = _
                                CType(mBusLayer, JalnoRen.Business.FixedAssets). _
                                        Undispose( _
                                            e.Tool.Key, _
                                            New DataView(grdUndispose.DataView.Table))
                            FormBusy(False)
                            If Results.ErrorNumber = 0 Then
                                StatusMessage("Process complete.")
                                DisplayTabData(tcMain.ActiveTab.Key)
                            Else
                                StatusMessage("Error saving data.", True, _
                                    Results.ResultMessage)
                            End If
                    End Select
                ' If ShowLoadedForm returns True for either form name, no new form is created.
                Case "AddAssets"
                    If frmMaint.ShowLoadedForm(SU.Forms.frmFABatchAddNewAssets.ToString) OrElse _
                            frmMaint.ShowLoadedForm(SU.Forms.BatchAddNewAssets.ToString) Then
                        Exit Sub
                    End If
                    Dim frm As New frmFaBatchAddNewAssets
                    ' The batch key is set before the permission check. The form is shown only if
                    ' permission is granted; otherwise it is never displayed.
                    frm.RoomInventoryBatchKey = BatchKey
                    If GetChildFormPermission(SU.Forms.frmFABatchAddNewAssets.ToString) Then
                        frm.Show()
                    End If
                Case "DisposeAssets"
                    ' Same guard as AddAssets, checked against the disposal and inventory form
                    ' names.
                    If frmMaint.ShowLoadedForm(SU.Forms.frmFABatchDisposal.ToString) OrElse _
                            frmMaint.ShowLoadedForm(SU.Forms.frmFaInventory.ToString) Then
                        Exit Sub
                    End If
                    Dim frm As New frmFaBatchDisposal
                    ' Hands this form's batch to the disposal form before the permission check
                    ' decides whether it is shown.
                    frm.RoomInventoryBatchKey = BatchKey
                    If GetChildFormPermission(SU.Forms.frmFABatchDisposal.ToString) Then
                        frm.Show()
                    End If
            End Select
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            ' Clears a busy state left set when an exception interrupted one of the processing
            ' cases.
            If FormIsBusy() Then FormBusy(False)
        End Try
    End Sub

End Class
