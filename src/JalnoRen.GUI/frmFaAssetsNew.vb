' Adds new fixed asset records to a batch, pre-filling each one from a row picked in a side grid
' that lists one of three sources: accounts payable invoice lines, scanner variance rows or web
' link room inventory rows. grdNewAssets_SearchSelected starts the new record and keeps values
' from the picked row in form fields (AP total, purchase date, web link quantity, invoice detail
' key, room inventory key). SaveAdditional later writes those values into the row or dataset being
' saved. AddNewAdditional and EditAdditional reset them between records, and SaveDone and
' DeleteDone reload the list named by the tool key kept in the grid's Tag. Option Compare Text
' makes every string "=" and Select Case comparison in this file case-insensitive, including the
' data group, tool key and status checks.
Option Compare Text

Imports System
Imports System.Data.SqlClient
Imports System.Data
Imports System.Windows.Forms
Imports Infragistics.Win.UltraWinToolbars
Imports JalnoRen.SasControls
Imports JalnoRen
Imports NortaNix
Imports EVDEREL
Imports JalnoRen.Interfaces
Imports JalnoRen.Business
Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Win.UltraWinGrid

<CLSCompliant(False)> Public Class frmFaAssetsNew

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#Region " Declares "

    ''' <summary>
    ''' The source-list grid as referenced by this form. ShowNewAssets fills it, and its
    ''' ButtonClicked and SearchSelected events are handled below. Its Tag holds the tool key of the
    ''' list on show, and its DataTableName picks the branch in SearchSelected.
    ''' </summary>
    Private WithEvents grdNewAssets As SuGrid = grdAssets
    ''' <summary>
    ''' Sum of the AP line amounts behind the picked invoice row. It is written to
    ''' AssetsAdd_FromAPAmount only while it is above zero, then reset to zero, so only the first
    ''' save after a selection carries it. It is also the divisor for the expense account allocation
    ''' percent.
    ''' </summary>
    Private decApTotal As Decimal = 0D
    ''' <summary>
    ''' Purchase date from the picked source row. Nothing means no usable date. SaveAdditional
    ''' copies it only into an empty (DBNull) purchase date column.
    ''' </summary>
    Private _PurchaseDate As DateTime?
    ''' <summary>
    ''' Set during the General group save: the additional expense accounts table when the expense
    ''' grid repeats and has rows, otherwise Nothing.
    ''' </summary>
    Private _ExpenseAccounts As DataTable = Nothing
    ''' <summary>
    ''' Web link quantity from a picked room inventory row. Zero means none. SaveAdditional copies
    ''' it only into an empty column and then clears it.
    ''' </summary>
    Private _WebLinkQuantity As Integer = 0
    ''' <summary>
    ''' Room inventory key of the picked web link row. SaveAdditional uses it only when
    ''' intInvoiceDetailKey is zero, because the invoice detail key is checked first.
    ''' </summary>
    Private _AssetRoomInventoryKey As Long = 0
    ''' <summary>
    ''' AP invoice detail key of the picked invoice row. It is declared Long but filled from
    ''' IntegerValue and saved into an Integer column. Any value above zero takes precedence over
    ''' the room inventory key at save time.
    ''' </summary>
    Private intInvoiceDetailKey As Long = 0

#End Region

#Region " Form Procedures "

    ''' <summary>
    ''' Runs control setup only at run time, so the designer never reaches the code below. Any
    ''' failure is logged and the form still opens.
    ''' </summary>
    Private Sub frmFaAssetsNew_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Note the designer dies when encountering new code that looks up items from the database
        If Me.DesignMode Then Exit Sub

        Try
            ' Asset ID and replacement cost both get an extra validation pass. Replacement cost is
            ' validated against the total cost control passed in as its validation information.
            Me.txtAssetID.RequiresAdditionalValidation = True
            Me.txtDepreciationCurrentYear.Visible = False
            txtDepreciationAccumulated.SearchImage = SearchImages.Magnify
            txtReplacementCost.SearchImage = SearchImages.Magnify
            Me.txtReplacementCost.RequiresAdditionalValidation = True
            Me.txtReplacementCost.ValidationInformation = Me.txtTotalCost
            grdNewAssets.ImageList = imgList
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Called once the form's data state is known. BatchSet must run first, because it binds the
    ''' data control and business layer that ShowNewAssets queries through.
    ''' </summary>
    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)

        BatchSet()
        bolFormDataIsLoaded = FormDataIsLoaded
        ' Any nonzero room inventory batch key, including the -1 that ShowNewAssets stores when no
        ' batch is found, opens the form with the web link list checked, tagged, loaded and its
        ' panel expanded.
        If RoomInventoryBatchKey <> 0 Then
            CType(Me.barMenu.Tools.Item(frmMaint.Tools.View3.ToString), StateButtonTool).Checked = True
            Me.grdNewAssets.Tag = frmMaint.Tools.View3.ToString
            ShowNewAssets(frmMaint.Tools.View3.ToString)
            Me.splGeneral.Panel2Collapsed = False
        End If

    End Sub

    ''' <summary>
    ''' Supplies the batch-edit form used by the base class for this kind of batch.
    ''' </summary>
    Protected Overrides Sub BatchEdit()
        BatchEdit(New frmFaBatchAddNewAssets)
    End Sub

    Private Sub BatchSet()
        ' Sets the batch key and displays accounts

        Try
            Me.BatchDataRow = Me.BusLayer.GetDataRow(SU.Procedures.Select.BatchSelect.ToString, "@Key", Me.BatchKey)
            ' If GetDataRow yields Nothing for the batch key, indexing it throws and the Catch
            ' below closes the form.
            Me.Text = "Add New Assets - " & Me.BatchDataRow(SU.Fields.Batches_Name.ToString).ToString
            Me.dcMainDataControl.BatchKey = Me.BatchKey
            Me.dcMainDataControl.BatchKeyName = SU.Fields.Key
            ' Limits the record search to assets added under this batch.
            Me.SearchParameters = New SqlParameter() {New SqlParameter("@AddNewAssetBatchKey", Me.BatchKey)}
            Me.Activate()
            Me.grdNewAssets.BusLayer = Me.BusLayer
            MyBase.SetBusinessLayer(tpGeneral, tpGeneral.Tab.Key)
            MyBase.SetBusinessLayer(tpAcquisitionDepreciation, tpAcquisitionDepreciation.Tab.Key)
            MyBase.SetBusinessLayer(tpCustomFields, tpCustomFields.Tab.Key)
            Me.dcMainDataControl.SearchDataViewRefresh()
            ' Opens a blank record right after the search view refresh, so the form always starts
            ' on a new asset.
            Me.dcMainDataControl.DataNew()
            ' Set repeats
            ScreenPreferencesSetRepeats(Me.tcAssets, True)


        Catch ex As Exception
            ' Any setup failure is logged, and the form is flagged as closing with its data marked
            ' loaded before Close is called. The form therefore never stays open half-bound.
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
            Me.FormIsClosing = True
            Me.bolFormDataIsLoaded = True
            Me.Close()
        End Try

    End Sub

    ''' <summary>
    ''' When replacement cost is entered while empty, it is pre-filled from total cost. For example,
    ''' total 1500 and an empty field gives 1500. A field that already has text, or a total of zero
    ''' or less, is left alone. "And" evaluates both sides every time.
    ''' </summary>
    Private Sub txtReplacementCost_TextBoxGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtReplacementCost.TextBoxGotFocus
        ' Fills in the replacement cost with the total cost

        ' If this field is empty then fill in the total cost
        If Me.txtReplacementCost.TextBoxText = "" And Me.txtTotalCost.TextBoxValue > 0 Then
            Me.txtReplacementCost.TextBoxText = Me.txtTotalCost.TextBoxText
        End If

    End Sub

    ''' <summary>
    ''' Clears every value carried from a picked source row before the base new-record logic runs. A
    ''' new record then starts without the previous selection's AP total, keys, purchase date or
    ''' quantity.
    ''' </summary>
    Protected Overrides Sub AddNewAdditional(e As JalnoRen.SasControls.DataEventArgs)
        Me.decApTotal = 0D
        intInvoiceDetailKey = 0
        _AssetRoomInventoryKey = 0
        _PurchaseDate = Nothing
        _WebLinkQuantity = 0
        MyBase.AddNewAdditional(e)
    End Sub

    ''' <summary>
    ''' Editing an existing record drops the carried purchase date and quantity before the base edit
    ''' runs. It also drops both source keys afterwards, so SaveAdditional takes its final branch
    ''' and zeroes any source key tables.
    ''' </summary>
    Protected Overrides Sub EditAdditional(e As JalnoRen.SasControls.DataEventArgs)

        Try
            _WebLinkQuantity = 0
            _PurchaseDate = Nothing
            MyBase.EditAdditional(e)
            txtReplacementCost.LabelText = "Replacement Cost"
            ' For the acquisition and depreciation group with no purchase date, the date's
            ' validation state is cleared.
            If e.DataGroup = SU.CollectionKeys.AcquisitionDepreciation.ToString _
            AndAlso txtPurchaseDate.TextBoxText = "" Then
                '   Just to clear it visually and for validations not to flags.
                Me.txtPurchaseDate.ValidationChange("", "", ValidationCodes.None)
                ' The validation clear above would otherwise leave the record marked as changed
                ' even though the user changed nothing.
                dcMainDataControl.DataIsChanged = False
            End If
            intInvoiceDetailKey = 0
            _AssetRoomInventoryKey = 0

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' After a delete, the visible list is reloaded using the tool key stored in the grid's Tag, so
    ''' removed source rows drop out.
    ''' </summary>
    Protected Overrides Sub DeleteDone(ByVal e As JalnoRen.SasControls.UpdateEventArgs)

        Try
            MyBase.DeleteDone(e)
            If Me.grdNewAssets.Visible Then ShowNewAssets(Me.grdNewAssets.Tag.ToString)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' Called once per data group (e.DataGroup) while a record is saved. It moves the values kept
    ''' from the last grid selection into the rows and tables that are saved.
    ''' </summary>
    Protected Overrides Sub SaveAdditional(e As JalnoRen.SasControls.DataEventArgs)

        Try
            ' Additional save processing
            If e.DataGroup = tpAcquisitionDepreciation.Tab.Key Then
                ' Each control's business layer saves the extra values attached to accumulated
                ' depreciation and replacement cost.
                Me.txtDepreciationAccumulated.BusLayer.SaveAdditionalValues(Me.txtDepreciationAccumulated, Nothing)
                Me.txtReplacementCost.BusLayer.SaveAdditionalValues(Me.txtReplacementCost, Nothing)
            End If
            ' If there is an amount for ap total then save it here
            If decApTotal > 0D Then
                e.SelectedDataRow.Item(SU.Fields.AssetsAdd_FromAPAmount.ToString) = Me.decApTotal
                Me.decApTotal = 0D
            End If
            ' Store purchase date to be used by the general save additional.
            If e.DataGroup = "General" Then
                ' A purchase date already in the row, typed or loaded, wins over the one from the
                ' source row. The carried date is cleared only once it has been used.
                If _PurchaseDate.HasValue AndAlso e.SelectedDataRow.Item(SU.Fields.Assets_PurchaseDate.ToString) Is System.DBNull.Value Then
                    e.SelectedDataRow.Item(SU.Fields.Assets_PurchaseDate.ToString) = _PurchaseDate
                    _PurchaseDate = Nothing
                End If
                ' The expense accounts table is found by joining the Additional table prefix with
                ' the expense accounts info name. It is kept only when the grid is set to repeat
                ' and the table has at least one row.
                If CType(Me.grdExpenseAccounts, SuGrid).Repeat AndAlso Me.dcMainDataControl.EditDataSet.Tables(SU.Tables.Additional.ToString + SU.AdditionalSelectInfo.AddNewAssets_ExpenseAccounts.ToString).Rows.Count > 0 Then
                    _ExpenseAccounts = Me.dcMainDataControl.EditDataSet.Tables(SU.Tables.Additional.ToString + SU.AdditionalSelectInfo.AddNewAssets_ExpenseAccounts.ToString)
                Else
                    _ExpenseAccounts = Nothing
                End If
                ' If there is an amount for web link quantity then save it here
                If _WebLinkQuantity > 0 AndAlso e.SelectedDataRow.Item(SU.Fields.Assets_WebLinkQuantity.ToString) Is System.DBNull.Value Then
                    e.SelectedDataRow.Item(SU.Fields.Assets_WebLinkQuantity.ToString) = _WebLinkQuantity
                    _WebLinkQuantity = 0
                End If
            End If

            ' Only one source link is written per save. The invoice detail key wins, then the room
            ' inventory key, and otherwise any existing link tables are zeroed.
            If Me.intInvoiceDetailKey > 0 Then
                If e.EditDataSet.Tables.IndexOf(SU.Tables.AssetsAdd.ToString) < 0 Then
                    ' The link table is created on demand with a single Integer key column, and
                    ' from then on only its row 0 is used.
                    e.EditDataSet.Tables.Add(New DataTable(SU.Tables.AssetsAdd.ToString))
                    e.EditDataSet.Tables(SU.Tables.AssetsAdd.ToString).Columns.Add(New DataColumn(SU.Fields.AssetsAdd_InvoiceDetailKey.ToString, GetType(Integer)))
                End If
                With e.EditDataSet.Tables(SU.Tables.AssetsAdd.ToString)
                    If .Rows.Count = 0 Then
                        .Rows.Add(Me.intInvoiceDetailKey)
                    Else
                        .Rows(0).Item(SU.Fields.AssetsAdd_InvoiceDetailKey.ToString) = Me.intInvoiceDetailKey
                    End If
                    ' AcceptChanges leaves the single link row in the Unchanged state after it is
                    ' added or updated.
                    .AcceptChanges()
                End With
            ElseIf _AssetRoomInventoryKey > 0 Then
                ' Same one-column, one-row pattern as the invoice link, keyed by the room
                ' inventory asset key.
                If e.EditDataSet.Tables.IndexOf(SU.Tables.AssetsAddRoomInventory.ToString) < 0 Then
                    e.EditDataSet.Tables.Add(New DataTable(SU.Tables.AssetsAddRoomInventory.ToString))
                    e.EditDataSet.Tables(SU.Tables.AssetsAddRoomInventory.ToString).Columns.Add(New DataColumn(SU.Fields.AssetsAddRoomInventory_AssetKey.ToString, GetType(Integer)))
                End If
                With e.EditDataSet.Tables(SU.Tables.AssetsAddRoomInventory.ToString)
                    If .Rows.Count = 0 Then
                        .Rows.Add(Me._AssetRoomInventoryKey)
                    Else
                        .Rows(0).Item(SU.Fields.AssetsAddRoomInventory_AssetKey.ToString) = Me._AssetRoomInventoryKey
                    End If
                    .AcceptChanges()
                End With

            Else
                ' Tables created by this method always get a row, so Rows(0) exists for them. The
                ' invoice link is zeroed so this record is not tied to an invoice line picked for
                ' an earlier record.
                If e.EditDataSet.Tables.IndexOf(SU.Tables.AssetsAdd.ToString) >= 0 Then
                    e.EditDataSet.Tables(SU.Tables.AssetsAdd.ToString).Rows(0).Item(SU.Fields.AssetsAdd_InvoiceDetailKey.ToString) = 0
                    e.EditDataSet.Tables(SU.Tables.AssetsAdd.ToString).AcceptChanges()
                End If
                If e.EditDataSet.Tables.IndexOf(SU.Tables.AssetsAddRoomInventory.ToString) >= 0 Then
                    ' Need to set the key to zero so it is not remembered
                    e.EditDataSet.Tables(SU.Tables.AssetsAddRoomInventory.ToString).Rows(0).Item(SU.Fields.AssetsAddRoomInventory_AssetKey.ToString) = 0
                    e.EditDataSet.Tables(SU.Tables.AssetsAddRoomInventory.ToString).AcceptChanges()
                End If
            End If

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' After a save, the visible source list is reloaded from its Tag key so it reflects the saved
    ''' record.
    ''' </summary>
    Protected Overrides Sub SaveDone(ByVal errorNumber As Integer, ByVal Message As String, ByVal ErrorDetail As String)

        Try
            MyBase.SaveDone(errorNumber, Message, ErrorDetail)
            If Me.grdNewAssets.Visible Then ShowNewAssets(Me.grdNewAssets.Tag.ToString)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds EditDataSet from an empty dataset, refilling it table by table by position from a
    ''' copy of the current data. Both datasets must have the same table order. The new first row of
    ''' table 0 becomes EditDataRow, and both are handed back through e. An empty table 0 makes
    ''' Rows(0) throw, which is logged and leaves e unchanged.
    ''' </summary>
    Protected Overrides Sub SaveCopy(ByVal e As JalnoRen.SasControls.DataEventArgs)

        Try
            ' Copy the data set in order to keep a detail row for the parent row
            Dim dsCopy As DataSet = dcMainDataControl.EditDataSet.Copy
            dcMainDataControl.EditDataSet = dcMainDataControl.EmptyDataset
            For X As Integer = 0 To dsCopy.Tables.Count - 1
                Me.mBusLayer.AddRows(dcMainDataControl.EditDataSet.Tables(X), dsCopy.Tables(X), "")
            Next
            dcMainDataControl.EditDataRow = dcMainDataControl.EditDataSet.Tables(0).Rows(0)
            e.EditDataSet = dcMainDataControl.EditDataSet
            e.SelectedDataRow = dcMainDataControl.EditDataRow

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' Handles the three list toggle buttons and the screen preferences tool. Unchecking a list
    ''' button collapses the list panel. Checking one expands the panel, records its key in the grid
    ''' Tag for later reloads and forces the grid to reinitialise before loading.
    ''' </summary>
    Protected Overrides Sub ModuleSpecificOptions(e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)

        Try
            Select Case e.Tool.Key
                Case frmMaint.Tools.View.ToString, frmMaint.Tools.View2.ToString, frmMaint.Tools.View3.ToString
                    If CType(e.Tool, StateButtonTool).Checked = False Then
                        Me.splGeneral.Panel2Collapsed = True
                    Else
                        Me.splGeneral.Panel2Collapsed = False
                        Me.grdNewAssets.Tag = e.Tool.Key
                        Me.grdNewAssets.Initialized = False
                        ShowNewAssets(e.Tool.Key)
                    End If
                Case frmMaint.Tools.SetScreenPreferences.ToString
                    ScreenPreferences()
            End Select

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds the source list for a tool key. It sets the grid title, delete button and
    ''' DataTableName, then loads the rows. DataTableName must be set here because SearchSelected
    ''' branches on it. An unknown key leaves an empty DataView with no table bound to the grid.
    ''' </summary>
    Private Sub ShowNewAssets(ByVal ToolKey As String)

        Try
            Me.grdNewAssets.DataView = Nothing
            Me.grdNewAssets.AllowFiltering = True
            Me.grdNewAssets.Initialized = False
            Dim dvPopulate As New DataView
            Select Case ToolKey
                Case frmMaint.Tools.View.ToString
                    ' The grid shows a delete button but does not run the delete itself.
                    ' grdNewAssets_ButtonClicked performs it through DeleteQuestion.
                    Me.grdNewAssets.DeleteButton = True
                    Me.grdNewAssets.DeleteExecute = False
                    Me.grdNewAssets.Text = "Accounts Payable Assets"
                    Me.grdNewAssets.DataTableName = SU.Tables.View
                    dvPopulate.Table = Me.BusLayer.GetDataSet(SU.Procedures.Search.NewAssets.ToString).Tables(0)
                Case frmMaint.Tools.View2.ToString
                    ' DeleteExecute is not set for this list, so it keeps whatever value the
                    ' previous list left.
                    Me.grdNewAssets.DeleteButton = False
                    Me.grdNewAssets.Text = "Scanner Assets"
                    Me.grdNewAssets.DataTableName = SU.Tables.AssetVariance
                    ' The scanner list asks for the two variance types shown here.
                    dvPopulate.Table = Me.BusLayer.GetDataSet(SU.Procedures.Search.ScannerVariance.ToString, New SqlParameter() {New SqlParameter("@VarianceType1", "NewAsset"), New SqlParameter("@VarianceType2", "DisposedAsset(GL)")}).Tables(0)
                Case frmMaint.Tools.View3.ToString
                    ' The room inventory import batch is looked up only while the key is zero. If
                    ' it is not found, -1 is stored. For example, 0 leads to a lookup that either
                    ' finds a batch key, which is then used, or stores -1. Either way, no later
                    ' call looks it up again.
                    If RoomInventoryBatchKey = 0 Then
                        Dim drRoomInventory As DataRow = Me.mBusLayer.GetDataRow(SU.Procedures.Search.BatchesLookupBatchTypeDescription.ToString,
                                                         New SqlParameter() {
                                                             New SqlParameter("@" & SU.Fields.Batches_BatchTypeKey.ToString, CObj(SU.LookUpValues.BatchTypes.RoomInventoryImport)),
                                                             New SqlParameter("@" & SU.Fields.Batches_Description.ToString, SU.LookUpValues.BatchTypes.RoomInventoryImport.ToString),
                                                             New SqlParameter("@" & SU.Fields.Batches_IsMainBatchDescription.ToString, False)
                                                         })
                        If drRoomInventory IsNot Nothing Then
                            RoomInventoryBatchKey = EVDERELNumbers.IntegerValue(drRoomInventory, SU.Fields.Batches_Key.ToString)
                        Else
                            RoomInventoryBatchKey = -1  ' no batch found
                        End If
                    End If
                    Me.grdNewAssets.DeleteButton = True
                    Me.grdNewAssets.DeleteExecute = False
                    Me.grdNewAssets.Text = "Web Link Assets"
                    Me.grdNewAssets.DataTableName = SU.Tables.AssetsAddRoomInventory
                    ' Loads only the room inventory rows with web link action "Add" for that batch
                    ' key.
                    dvPopulate = Me.BusLayer.GetDataView(SU.Procedures.Select.RoomInventoryAssetsByBatchKey.ToString,
                                                         New SqlParameter() {
                                                             New SqlParameter("@" + SU.Fields.AssetsAddRoomInventory_WebLinkAction.ToString, "Add"),
                                                             New SqlParameter("@" + SU.Fields.Batches_Key.ToString, Me.RoomInventoryBatchKey)
                                                         })
            End Select
            Me.grdNewAssets.DataView = dvPopulate

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' Only the Delete button is handled, and grid rows with no bound data row are ignored. When
    ''' DeleteQuestion returns error 0, the grid row is removed without a further prompt. A nonzero
    ''' error with no message only clears the status bar, and one with a message shows it as an
    ''' error.
    ''' </summary>
    Private Sub grdNewAssets_ButtonClicked(ByVal sender As Object, ByVal e As JalnoRen.SasControls.GridEventArgs) Handles grdNewAssets.ButtonClicked

        Try
            If e.Operation = SasControls.ButtonPressed.Delete Then
                Dim drWork As DataRow
                If e.Row.ListObject Is Nothing Then Exit Sub
                drWork = CType(e.Row.ListObject, DataRowView).Row
                Dim deleteResult As NortaNix.UpdateResults = Me.BusLayer.DeleteQuestion(Me, Me.dcMainDataControl, drWork)
                If deleteResult.ErrorNumber = 0 Then
                    e.Cell.Row.Delete(False)
                    ' Clears the invoice detail key kept from an earlier selection.
                    Me.intInvoiceDetailKey = 0  '   Just a clear
                ElseIf deleteResult.ResultMessage = "" Then
                    Me.StatusMessage("")
                Else
                    Me.StatusMessage("Error deleting record.", True, deleteResult.ResultMessage)
                End If
            End If

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' Starts a new asset from the picked list row and pre-fills it according to the list type in
    ''' DataTableName. The AssetVariance_AssetId cell is read for every list type, so each list must
    ''' carry that column. Carried date and quantity are cleared first, so values from an earlier
    ''' pick never reach this record.
    ''' </summary>
    Private Sub grdNewAssets_SearchSelected(ByVal Sender As Object, ByVal e As JalnoRen.SasControls.GridEventArgs) Handles grdNewAssets.SearchSelected

        Try
            _WebLinkQuantity = 0
            _PurchaseDate = Nothing
            Dim keyKey As Integer = 0
            Dim stringKey As String = ""
            Dim assetStringKey As String = e.Row.Cells(SU.Fields.AssetVariance_AssetId.ToString).Text
            Select Case Me.grdNewAssets.DataTableName
                Case SU.Tables.AssetVariance
                    keyKey = EVDERELNumbers.IntegerValue(e.Row.Cells(SU.Fields.AssetVariance_AssetKey.ToString).Value)
                Case SU.Tables.View
                    stringKey = e.Row.Cells(SU.Fields.ApInvoiceDetail_PartDescription.ToString).Text
            End Select
            ' Saves or discards the current record first. Cancel leaves the current record in
            ' place and ignores the pick.
            If Me.MaintSave(True, False, False) = DialogResult.Cancel Then Exit Sub
            ' Both source keys are zeroed before the new record is started. Each branch below sets
            ' its own key only after RecordNew.
            Me.intInvoiceDetailKey = 0
            Me._AssetRoomInventoryKey = 0
            Select Case Me.grdNewAssets.DataTableName
                Case SU.Tables.AssetVariance
                    Dim drAsset As DataRow = Me.BusLayer.GetDataRow(SU.Procedures.Select.AssetVariancesByKey.ToString, "@Key", keyKey)
                    ' A variance row that is gone, or already belongs to a batch, is not added
                    ' again. The list is refreshed instead, and if the row's batch is this form's
                    ' batch, the record made from it is found and shown.
                    If drAsset Is Nothing OrElse drAsset(SU.Fields.Batches_Key.ToString) IsNot DBNull.Value Then
                        Me.RecordNew(frmMaint.Tools.New.ToString)
                        ShowNewAssets(Me.grdNewAssets.Tag.ToString)
                        If drAsset IsNot Nothing Then
                            If EVDERELNumbers.IntegerValue(drAsset, SU.Fields.Batches_Key.ToString) = Me.dcMainDataControl.BatchKey Then
                                Me.dcMainDataControl.DataFind(CLng(EVDERELNumbers.IntegerValue(drAsset, SU.Fields.AssetVariance_Key.ToString)))
                            End If
                        End If
                    Else
                        ' When the variance row carries a value in this form's key field,
                        ' ChangeAssetID runs first. Cancel aborts the pick before any new record
                        ' is started.
                        If drAsset(Me.KeyFieldName.ToString) IsNot DBNull.Value Then
                            If DirectCast(Me.BusLayer, FixedAssets).ChangeAssetID(drAsset).UpdateResult = NortaNix.Results.Cancel Then Exit Sub
                        End If
                        Me.RecordNew(frmMaint.Tools.New.ToString)
                        Me.txtAssetID.TextBoxText = EVDERELStrings.StringValue(drAsset, SU.Fields.AssetVariance_AssetId.ToString)
                        Me.txtAssetDescription.TextBoxText = "Unknown"
                        Me.txtSiteKey.TextBoxText = EVDERELStrings.StringValue(drAsset, SU.Fields.AssetVariance_SiteKey.ToString)
                        ' If the site text does not resolve to a key (PrimaryKeyValue stays
                        ' DBNull), the site is cleared. Otherwise building and room lookups are
                        ' filtered to that site.
                        If Me.txtSiteKey.PrimaryKeyValue Is DBNull.Value Then
                            Me.txtSiteKey.TextBoxText = ""
                        Else
                            BuildingFilters(Me.txtSiteKey, Me.txtBuildingKey)
                            RoomFilters(Me.txtSiteKey, Me.txtBuildingKey, Me.txtRoomKey)
                        End If
                        Me.txtBuildingKey.TextBoxText = EVDERELStrings.StringValue(drAsset, SU.Fields.AssetVariance_BuildingKey.ToString)
                        ' With no resolved building, site and building stay editable and the room
                        ' is found by room ID alone. More than one match opens a search dialog,
                        ' exactly one is taken directly, and none leaves the room blank, since
                        ' NewRoom ignores Nothing.
                        If Me.txtBuildingKey.PrimaryKeyValue Is DBNull.Value Then
                            Me.txtBuildingKey.TextBoxText = ""
                            Me.txtSiteKey.Editable = True
                            Me.txtBuildingKey.Editable = True
                            Me.txtRoomKey.TextBoxText = ""
                            Dim roomParameters As SqlParameter() = New SqlParameter() {New SqlParameter("@ID", EVDERELStrings.StringValue(drAsset, SU.Fields.AssetVariance_RoomID.ToString))}
                            Dim search = Me.BusLayer.GetDataSet(Me.txtRoomKey.ProcedureSearch.ToString, roomParameters)
                            Dim rowGrid As DataRow = Nothing
                            If search.Tables(0).Rows.Count > 1 Then
                                Dim roomSearch = New Business.Search
                                If roomSearch.SearchShow(Me.txtRoomKey.ProcedureSearch.ToString, Me.txtRoomKey.GetSearchTitle, search.Tables(0).DefaultView, False, False, False, Me.txtRoomKey.KeyFieldName, "", roomParameters, Nothing, Nothing, Me.mBusLayer, Nothing, HelpNamespace, "", "") = SearchSelection.OK Then
                                    rowGrid = roomSearch.SearchDataRow
                                End If
                                roomSearch.Dispose()
                            ElseIf search.Tables(0).Rows.Count = 1 Then
                                rowGrid = search.Tables(0).Rows(0)
                            End If
                            NewRoom(rowGrid)
                            search.Dispose()
                        Else
                            ' With a known building, the room is fetched by room ID within that
                            ' building. The site is then locked and room filtering reapplied.
                            Dim dr As DataRow = Me.BusLayer.GetDataRow(SU.Procedures.Select.RoomsByKey.ToString, New SqlParameter() {New SqlParameter("@ID", EVDERELStrings.StringValue(drAsset, SU.Fields.AssetVariance_RoomID.ToString)),
                                                    New SqlParameter("@BuildingKey", Me.txtBuildingKey.PrimaryKeyValue)})
                            NewRoom(dr)
                            Me.txtSiteKey.Editable = False
                            RoomFilters(Me.txtSiteKey, Me.txtBuildingKey, Me.txtRoomKey)
                        End If
                        ' Marks the pre-filled record as changed so it is treated as data to save.
                        Me.DataChanged(True)
                    End If
                Case SU.Tables.View
                    ' Invoice lines: the new asset takes the part description, vendor and invoice
                    ' date of the picked row.
                    Me.RecordNew(frmMaint.Tools.New.ToString)
                    Me.txtAssetDescription.TextBoxText = stringKey
                    ' Determine the asset description by filtering the dataview used in the grid
                    Dim dv As New DataView
                    dv.Table = grdNewAssets.DataView.Table
                    intInvoiceDetailKey = EVDERELNumbers.IntegerValue(e.Row.Cells(SU.Fields.AssetsAdd_InvoiceDetailKey.ToString).Value)
                    If e.Row.Cells(SU.Fields.AssetVariance_AssetId.ToString).Value Is DBNull.Value Then
                        ' A row without an asset ID is grouped by its invoice detail key. A row
                        ' with one is grouped by asset ID, so every invoice line sharing that ID
                        ' feeds this asset. Single quotes are doubled for the RowFilter literal,
                        ' so AB'1 becomes 'AB''1'.
                        dv.RowFilter = SU.Fields.AssetsAdd_InvoiceDetailKey.ToString & "=" & intInvoiceDetailKey.ToString
                    Else
                        Me.txtAssetID.TextBoxText = assetStringKey
                        dv.RowFilter = SU.Fields.AssetVariance_AssetId.ToString & "='" & assetStringKey.Replace("'", "''") & "'"
                    End If
                    ' The AP total is the Amount sum over the filtered rows.
                    Me.decApTotal = EVDERELData.DataTableTotal(dv.Table, dv.RowFilter, SU.Fields.ApInvoiceDetail_Amount.ToString)
                    Me.txtVendorKey.ChangeData(e.Row.Cells(SU.Fields.ApInvoice_VendorShortName.ToString).Value, e.Row.Cells(SU.Fields.ApInvoice_VendorName.ToString).Value, ValidationCodes.ChangedExternal)
                    If EVDERELDates.IsDate(e.Row.Cells(SU.Fields.ApInvoiceDetail_InvoiceDate.ToString).Value) Then
                        _PurchaseDate = CDate(e.Row.Cells(SU.Fields.ApInvoiceDetail_InvoiceDate.ToString).Value)
                    Else
                        _PurchaseDate = Nothing
                    End If
                    ' Now the same for the selected expense accounts
                    Dim rowNew As DataRow
                    ' Adds one expense account row per filtered line that has an account key. Each
                    ' row holds its amount as a share of the AP total: lines of 250 and 750 give
                    ' 25 and 75 percent. A zero total stores 0 rather than dividing by zero.
                    For Each rowWork As DataRowView In dv
                        If rowWork.Item(SU.Fields.ApInvoiceDetail_FinanacialAccountKey.ToString) IsNot DBNull.Value Then
                            rowNew = Me.grdExpenseAccounts.DataView.Table.NewRow
                            rowNew.Item(SU.Fields.ApInvoiceDetail_FinanacialAccountKey.ToString) = rowWork.Item(SU.Fields.ApInvoiceDetail_FinanacialAccountKey.ToString)
                            rowNew.Item(SU.Fields.ApInvoiceDetail_FinanacialAccountID.ToString) = rowWork.Item(SU.Fields.ApInvoiceDetail_FinanacialAccountID.ToString)
                            rowNew.Item(SU.Fields.ApInvoiceDetail_FinanacialAccountDescription.ToString) = rowWork.Item(SU.Fields.ApInvoiceDetail_FinanacialAccountDescription.ToString)
                            rowNew.Item(SU.Fields.ApInvoiceDetail_AmountOriginal.ToString) = rowWork.Item(SU.Fields.ApInvoiceDetail_Amount.ToString)
                            If Me.decApTotal = 0D Then
                                rowNew.Item(SU.Fields.ApInvoiceDetailStats_AllocationPercent.ToString) = 0
                            Else
                                rowNew.Item(SU.Fields.ApInvoiceDetailStats_AllocationPercent.ToString) = EVDERELNumbers.DecimalValue(rowWork.Item(SU.Fields.ApInvoiceDetail_Amount.ToString)) / Me.decApTotal * 100D
                            End If
                            Me.grdExpenseAccounts.DataView.Table.Rows.Add(rowNew)
                        End If
                    Next
                    ' Scrolls the expense accounts grid to its last row.
                    Me.grdExpenseAccounts.ActiveRowScrollRegion.Scroll(Infragistics.Win.UltraWinGrid.RowScrollAction.Bottom)
                Case SU.Tables.AssetsAddRoomInventory
                    ' Process web link room inventory assets
                    Dim wrkDataRow As DataRow = CType(e.Row.ListObject, DataRowView).Row
                    ' A room inventory row linked to an existing asset that is flagged Disposed
                    ' goes through ChangeAssetID first. Cancel aborts the pick.
                    If wrkDataRow(SU.Fields.AssetVariance_Key.ToString) IsNot DBNull.Value Then
                        If EVDERELMisc.BooleanValue(wrkDataRow, "Disposed") Then
                            If DirectCast(Me.BusLayer, FixedAssets).ChangeAssetID(wrkDataRow).UpdateResult = NortaNix.Results.Cancel Then Exit Sub
                        End If
                    End If
                    RecordNew(frmMaint.Tools.New.ToString)
                    Me._AssetRoomInventoryKey = EVDERELNumbers.IntegerValue(wrkDataRow, SU.Fields.AssetsAddRoomInventory_AssetKey.ToString)
                    Dim wrkString = EVDERELStrings.StringValue(wrkDataRow, SU.Fields.AssetVariance_AssetId.ToString)
                    Dim wrkAsset As DataRow = Me.BusLayer.GetDataRow(SU.Procedures.LookUp.AssetsByAssetId.ToString, "@ID", wrkString)
                    ' The asset ID is filled in only when no existing asset already uses it.
                    If wrkAsset Is Nothing Then
                        Me.txtAssetID.TextBoxText = wrkString
                    End If
                    Me.txtAssetDescription.TextBoxText = EVDERELStrings.StringValue(wrkDataRow, SU.Fields.AssetsAddRoomInventory_AssetDescription.ToString)
                    ' The room is fetched by key. NewRoom then fills room, building and site and
                    ' locks building and site.
                    Dim RoomKey As DataRow = Me.BusLayer.GetDataRow(SU.Procedures.Select.RoomsByKey.ToString, "@Key", wrkDataRow.Item(SU.Fields.AssetsAddRoomInventory_RoomKey.ToString))
                    NewRoom(RoomKey)
                    ' Details come from the room inventory row itself when it has no linked asset
                    ' or its status is "New Asset", and otherwise from the linked asset. Both
                    ' procedures' rows are read with the same room inventory column names below.
                    ' If either lookup returns Nothing, the next line throws and the error is
                    ' logged with the record only partly filled.
                    If wrkDataRow(SU.Fields.AssetVariance_Key.ToString) Is DBNull.Value OrElse EVDERELStrings.StringValue(wrkDataRow, SU.Fields.ViewRoomInventoryBatches_StatusDescription.ToString) = "New Asset" Then
                        wrkDataRow = Me.BusLayer.GetDataRow(SU.Procedures.Select.AssetsAddRoomInventoryByKey.ToString, "@Key", wrkDataRow(SU.Fields.AssetsAddRoomInventory_AssetKey.ToString))
                    Else
                        wrkDataRow = Me.BusLayer.GetDataRow(SU.Procedures.Select.AssetsByKey.ToString, "@Key", wrkDataRow(SU.Fields.AssetVariance_Key.ToString))
                    End If
                    Me.txtConditionKey.ChangeData(wrkDataRow(SU.Fields.AssetsAddRoomInventory_ConditionKey.ToString), "", "", "", ValidationCodes.NoValidation)
                    Me.txtManufacturer.NewData(wrkDataRow(SU.Fields.AssetsAddRoomInventory_Manufacturer.ToString), ValidationCodes.NoValidation)
                    Me.txtModelNumber.NewData(wrkDataRow(SU.Fields.AssetsAddRoomInventory_ModelNumber.ToString), ValidationCodes.NoValidation)
                    Me.txtSerialNumber.NewData(wrkDataRow(SU.Fields.AssetsAddRoomInventory_SerialNumber.ToString), ValidationCodes.NoValidation)
                    DataChanged(True)
                    If EVDERELDates.IsDate(wrkDataRow(SU.Fields.Assets_PurchaseDate.ToString)) Then
                        Dim wrkDate As Date = CDate(wrkDataRow(SU.Fields.Assets_PurchaseDate.ToString))
                        ' Dates in or before 1900 count as no purchase date. A year of 1900 gives
                        ' Nothing, while 2015 is kept.
                        If wrkDate.Year <= 1900 Then
                            _PurchaseDate = Nothing
                        Else
                            _PurchaseDate = CDate(wrkDataRow(SU.Fields.Assets_PurchaseDate.ToString))
                        End If
                    Else
                        _PurchaseDate = Nothing
                    End If
                    _WebLinkQuantity = EVDERELNumbers.IntegerValue(wrkDataRow, SU.Fields.Assets_WebLinkQuantity.ToString)
            End Select

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' Fills room, building and site from one room row, reading each from the column named by that
    ''' control's DataFieldName, so the row must carry all three. It then locks building and site. A
    ''' Nothing row leaves the controls unchanged.
    ''' </summary>
    Private Sub NewRoom(ByVal drRoom As DataRow)
        ' Assigns defaults for room base on a data row
        If Not drRoom Is Nothing Then
            Me.txtRoomKey.ChangeData(drRoom.Item(txtRoomKey.DataFieldName.ToString), "", "", "", ValidationCodes.NoValidation)
            Me.txtBuildingKey.ChangeData(drRoom.Item(txtBuildingKey.DataFieldName.ToString), "", "", "", ValidationCodes.NoValidation)
            Me.txtSiteKey.ChangeData(drRoom.Item(txtSiteKey.DataFieldName.ToString), "", "", "", ValidationCodes.NoValidation)
            Me.txtBuildingKey.Editable = False
            Me.txtSiteKey.Editable = False
        End If

    End Sub

    Private Sub ScreenPreferences()
        ' Screen preferences
        Try
            ' Data sets
            Dim dsScreenPreferences As New dsScreenPreferences
            Dim setScreenpreferences As frmSuSetScreenPreferences
            ' Screen preferences can be set for controls inside the general group and the accounting tab
            For Each ctl As Control In Me.panGeneral.Controls
                If TypeOf (ctl) Is ISasControls AndAlso ScreenPreferencesControlInclude(CType(ctl, ISasControls)) Then
                    dsScreenPreferences.ScreenPreferencesAddRow(CType(ctl, ISasControls), Me.FormKey, SystemSettings.CurrentUserKey, True)
                End If
            Next
            ' The expense accounts grid gets its own preference row built from its repeat state,
            ' additional select info, text, name and field sequence.
            dsScreenPreferences.ScreenPreferencesAddRow(Me.FormKey, SystemSettings.CurrentUserKey, Me.grdExpenseAccounts.Repeat, Me.grdExpenseAccounts.AdditionalSelectInfo.ToString, Me.grdExpenseAccounts.Text, Me.grdExpenseAccounts.Name, False, Me.grdExpenseAccounts.FieldSequence, False, True)
            dsScreenPreferences.ScreenPreferencesAddRow(Me.txtPurchaseDate, Me.FormKey, SystemSettings.CurrentUserKey, True)
            dsScreenPreferences.ScreenPreferencesAddRow(Me.txtClassKey, Me.FormKey, SystemSettings.CurrentUserKey, True)
            dsScreenPreferences.ScreenPreferencesAddRow(Me.txtSubClassKey, Me.FormKey, SystemSettings.CurrentUserKey, True)
            setScreenpreferences = New frmSuSetScreenPreferences
            setScreenpreferences.BusLayer = Me.BusLayer
            setScreenpreferences.Module = Me.Module
            setScreenpreferences.SearchParameters = Me.ScreenPreferencesParameters(True)
            setScreenpreferences.ScreenPreferencesDataset = dsScreenPreferences
            setScreenpreferences.Header = True
            ' The dialog edits repeat settings only. After it closes, the saved repeats are
            ' reapplied to the whole tab control.
            setScreenpreferences.PreferenceType = frmSuSetScreenPreferences.PreferenceTypes.RepeatOnly
            SubFormPermission(setScreenpreferences)
            setScreenpreferences.ShowDialog(Me)
            setScreenpreferences.Dispose()
            ' Set repeats
            ScreenPreferencesSetRepeats(Me.tcAssets, True)

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' Reads the saved repeat preferences and applies them in tab order group order to controls
    ''' found by name under ParentControl. It returns True only when at least one preference row
    ''' exists and no exception occurs, and False otherwise.
    ''' </summary>
    Private Function ScreenPreferencesSetRepeats(ByVal ParentControl As Control, ByVal Header As Boolean) As Boolean

        ScreenPreferencesSetRepeats = False
        Try
            Dim dsRepeats As DataSet = Me.BusLayer.GetDataSet(frmSuSetScreenPreferences.ProcedureSelect.ToString, Me.ScreenPreferencesParameters(Header))
            Dim dvRepeats As New DataView
            dvRepeats.Table = dsRepeats.Tables(0)
            If dvRepeats.Count > 0 Then
                ' The form is made visible before controls are updated whenever preferences exist.
                Me.Visible = True
                dvRepeats.Sort = SU.Fields.ScreenPreferences_TabOrderGroup.ToString
                Dim ctlRepeat As Control
                For X As Integer = 0 To dvRepeats.Count - 1
                    ctlRepeat = Me.GetControl(ParentControl, dvRepeats.Item(X).Row.Item(SU.Fields.ScreenPreferences_ControlName.ToString).ToString)
                    If TypeOf ctlRepeat Is ISasControls Then
                        With CType(ctlRepeat, ISasControls)
                            .Repeat = EVDERELMisc.BooleanValue(dvRepeats.Item(X).Row, SU.Fields.ScreenPreferences_Repeat.ToString)
                        End With
                    ElseIf ctlRepeat Is Nothing Then
                        ' A preference name that matches no control is acted on only when it
                        ' equals the expense accounts field name. Repeat on sets every column
                        ' visible in the layout to repeat, except the row selector image column.
                        ' Repeat off turns off repeat testing on the grid.
                        If dvRepeats.Item(X).Row.Item(SU.Fields.ScreenPreferences_ControlName.ToString).ToString = SU.Fields.AssetsAddRoomInventory_ExpenseAccounts.ToString Then
                            If EVDERELMisc.BooleanValue(dvRepeats.Item(X).Row, SU.Fields.ScreenPreferences_Repeat.ToString) Then
                                For Each colWork As UltraGridColumn In Me.grdExpenseAccounts.DisplayLayout.Bands(0).Columns
                                    If colWork.IsVisibleInLayout Then
                                        If colWork.Key <> SuGrid.SpecialColumnKeys.RowSelectorImage.ToString Then
                                            Me.grdExpenseAccounts.Repeat(colWork.Key) = True
                                        End If
                                    End If
                                Next
                            Else
                                Me.grdExpenseAccounts.TestRepeats = False
                            End If
                        End If
                    End If
                Next
                ' Preferences are handed back to the base screen setup once all have been applied.
                Me.ScreenSetupComplete(dvRepeats, 0, 0)
                Return True
            End If

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try

    End Function

    ''' <summary>
    ''' Decides which controls in the general panel offer a screen preference. Controls with no data
    ''' field, the asset ID, and the room inventory condition, site and building fields are left
    ''' out. Every other control is included.
    ''' </summary>
    Protected Overrides Function ScreenPreferencesControlInclude(ctl As ISasControls) As Boolean

        Select Case ctl.DataFieldName
            Case SU.Fields.None, SU.Fields.AssetVariance_AssetId
                Return False
        End Select
        Select Case ctl.DataFieldName
            Case SU.Fields.AssetsAddRoomInventory_Condition, SU.Fields.AssetsAddRoomInventory_Site, SU.Fields.AssetsAddRoomInventory_Building
                Return False
        End Select

        Return True

    End Function

#End Region

End Class
