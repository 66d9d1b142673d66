' Maintains purchase orders inside one batch: a header with vendor, dates and amount, plus a
' detail grid of account lines whose amounts must add up to the header amount. Loading the batch
' in BatchSet fixes the processing month, the search parameters and the screen layout. Each new or
' edited record then refreshes the distributed, remaining and batch-total panels. As cells change,
' amounts are derived from quantity, price or percentage, and the GL status bar shows budget and
' fund balances for the active account line. Requisitions can be pulled in as detail lines, and
' the chosen set is kept in mdvReqSearch until save passes it to the data control; at save, lines
' marked '%' are first spread over the other account lines. Option Compare Text makes every string
' comparison here case-insensitive, so a cell typed as "v" matches "V".
Option Compare Text
Imports Infragistics.Win.UltraWinGrid
Imports JalnoRen.Business
Imports JalnoRen.SasControls
Imports Infragistics.Win
Imports System.Reflection
Imports SasBaseClasses
Imports NortaNix
Imports ColumnFilter = NortaNix.ColumnFilter
Imports NortaNix.SU
Imports EVDEREL
Imports System.Data.SqlClient
Imports Infragistics.Win.UltraWinStatusBar
Imports System.Math
Imports JalnoRen

<CLSCompliant(False)> _
Public Class frmApPurchaseOrders
    Inherits frmApMaint
    ''' <summary>
    ''' Column offset passed to the header screen-preference setup and save calls; it must be the
    ''' same value in both so a saved layout lines up when it is reapplied.
    ''' </summary>
    Private Const HEADER_COLUMN_OFFSET As Integer = 18
    ''' <summary>
    ''' Row limit for the header layout, paired with HEADER_COLUMN_OFFSET in both the setup and the
    ''' save calls.
    ''' </summary>
    Private Const HEADER_MAX_ROWS As Integer = 5
    ''' <summary>
    ''' Posting date of the current batch, set in BatchSet. It bounds both date fields, is passed to
    ''' vendor account lookups, and is the default month for balance lookups.
    ''' </summary>
    Private mdatProcessingMonth As Date
    ''' <summary>
    ''' System option read at load. When on, DataValidate overwrites the header amount with the
    ''' distributed total before checking, so the two can never differ.
    ''' </summary>
    Private mbolAutoCalculateTotal As Boolean = False
    ''' <summary>
    ''' System option read at load. When on, a requisition's number becomes the purchase order
    ''' number if that number is not already found.
    ''' </summary>
    Private mbolPOSameAsReq As Boolean = False
    ''' <summary>
    ''' System option read at load. When on, CoaBalances flags an amount cell "Over Budget" once the
    ''' computed balance goes below zero.
    ''' </summary>
    Private mbolWarnPoOverBudget As Boolean = False
    ''' <summary>
    ''' Whether the detail grid had saved preferences when they were last loaded or saved.
    ''' grdDetail.PreferencesSet is cleared straight after it is read, so this flag is what tells
    ''' later record changes to reapply the layout.
    ''' </summary>
    Private mbolGridPreferencesSet As Boolean = False
    ''' <summary>
    ''' Batch sum without the current order's amount; the order's amount is added to it when the
    ''' Batch Total panel is shown.
    ''' </summary>
    Private mdecBatchTotal As Decimal = 0
    ''' <summary>
    ''' Requisitions the user selected, kept from selection until save or cancel. A non-Nothing
    ''' value is what makes SaveAdditional pass them to the data control.
    ''' </summary>
    Private mdvReqSearch As DataView = Nothing
    ''' <summary>
    ''' Current user's options row, read once at load; it supplies default employee and ship-to keys
    ''' and decides which of those fields stay editable.
    ''' </summary>
    Private mdrUserOptions As DataRow
    ''' <summary>
    ''' Panel indexes of sbInv; the values must follow the order of the panels in the status bar.
    ''' </summary>
    Public Enum InvPanels
        Distributed = 0
        Remaining = 1
        BatchTotal = 2
    End Enum
    ''' <summary>
    ''' Panel indexes of sbGL; each "Go" panel sits right after the figure it opens, and
    ''' sbGL_ButtonClick relies on these values.
    ''' </summary>
    Public Enum GlPanels
        ChartOfAccountDescription = 0
        Balance = 1
        BalanceGo = 2
        FundBalance = 3
        FundBalanceGo = 4
        ApprovedReqs = 5
        ApprovedReqsGo = 6
    End Enum
    Private Sub frmApPurchaseOrders_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        txtPurchaseOrderDate.DefaultText = DateTime.Today.ToString("MM/dd/yyyy")
        txtExpectedDate.DefaultText = DateTime.Today.ToString("MM/dd/yyyy")
        txtPurchaseOrderDescription.ValidationInformation = txtVendorKey
        ' The three system flags are read once, so changing an option takes effect only when the
        ' form is opened again.
        mbolPOSameAsReq = EVDERELMisc.ToBoolean(mBusLayer.SystemDataRead(SystemFields.AP.ApPoSameAsReq.ToString, LookUpValues.Modules.AP))
        mbolAutoCalculateTotal = EVDERELMisc.ToBoolean(mBusLayer.SystemDataRead(SystemFields.AP.ApAutoCalculateTotal.ToString, LookUpValues.Modules.AP))
        mbolWarnPoOverBudget = EVDERELMisc.ToBoolean(mBusLayer.SystemDataRead(SystemFields.AP.ApWarnPoOverBudget.ToString, LookUpValues.Modules.AP))
        mdrUserOptions = BusLayer.GetDataRow(Procedures.LookUp.LookUpUserOptions.ToString, "@ID", SystemSettings.CurrentUserID)
        Dim bmpGo As Bitmap = My.Resources.Go
        ' Silver pixels are made transparent so the Go image blends with the panel background.
        bmpGo.MakeTransparent(Color.Silver)
        sbGL.Panels(GlPanels.BalanceGo).Appearance.Image = bmpGo
        sbGL.Panels(GlPanels.FundBalanceGo).Appearance.Image = bmpGo
        sbGL.Panels(GlPanels.ApprovedReqsGo).Appearance.Image = bmpGo
        ' Without account-inquiry rights the Go panels still show their image but are disabled, so
        ' sbGL_ButtonClick cannot open the inquiry.
        If Not CType(BusLayer, Business.AccountsPayable).COAInquiryRights() Then
            sbGL.Panels(GlPanels.BalanceGo).Enabled = False
            sbGL.Panels(GlPanels.FundBalanceGo).Enabled = False
            sbGL.Panels(GlPanels.ApprovedReqsGo).Enabled = False
        End If
    End Sub
    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        ' BatchSet runs first because it sets the batch key, search parameters and data control
        ' state that the rest of the form depends on.
        BatchSet()
        ' Employee stays editable only when the user option allows it; any non-zero ship-to key in
        ' the options locks the ship-to field.
        If Not EVDERELMisc.BooleanValue(mdrUserOptions, Fields.UserEmployeeIDUpdate.ToString) Then
            txtEmployeeKey.Editable = False
        End If
        If EVDERELNumbers.IntegerValue(mdrUserOptions, Fields.ShipToKey.ToString) <> 0 Then
            txtShipToKey.Editable = False
        End If
        bolFormDataIsLoaded = FormDataIsLoaded
    End Sub
    Protected Overrides Sub AddNewAdditional(ByVal e As DataEventArgs)
        Try
            ' User option defaults are applied only when present; a DBNull value leaves the field
            ' at its own default.
            If mdrUserOptions(Fields.EmployeeKey.ToString) IsNot DBNull.Value Then
                txtEmployeeKey.NewData(String.Empty, mdrUserOptions(Fields.EmployeeKey.ToString), ValidationCodes.VOK)
            End If
            If mdrUserOptions(Fields.ShipToKey.ToString) IsNot DBNull.Value Then
                txtShipToKey.NewData(String.Empty, mdrUserOptions(Fields.ShipToKey.ToString), ValidationCodes.VOK)
            End If
            sbInv.Panels(InvPanels.Distributed).Text = "Distributed: 0.00"
            sbInv.Panels(InvPanels.Remaining).Text = "Remaining: 0.00"
            lblVendorAddress.Text = String.Empty
            ' The batch sum is read again for every new record, so the Batch Total panel reflects
            ' orders saved since the form opened.
            mdecBatchTotal = EVDERELNumbers.DecimalValue(BusLayer.GetDataRow(Procedures.[Select].PurchaseOrderSumSelect.ToString, "@PurchaseOrderBatchKey", BatchKey), 0)
            sbInv.Panels(InvPanels.BatchTotal).Text = "Batch Total: " & EVDERELStrings.FormatDecimal(mdecBatchTotal, "#,##0.00")
            ' The GL bar stays hidden until an account line becomes active, and the Search tool is
            ' hidden on a new record.
            sbGL.Visible = False
            barMenu.Tools(frmMaint.Tools.Search.ToString).SharedProps.Visible = False
            TopControl.ControlFocus()
            ' A new record starts with no requisition selection, so a later save does not carry
            ' requisitions from an earlier order.
            mdvReqSearch = Nothing
            ' The grid layout is rebuilt for each record, so saved column preferences are applied
            ' again here when they existed.
            If mbolGridPreferencesSet Then
                ScreenPreferencesSetupScreen(grdDetail, False, 1)
                grdDetail.PreferencesSet = False
            End If
        Catch ex As Exception
            LogError(ex, MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Protected Overrides Function DataValidate() As Boolean
        Try
            ' Distributed total: ChartOfAccountAmount summed over rows with Detail set, rounded to
            ' 2 places. The same call is used by DistributedTotals and the requisition paths.
            Dim decItemTotal As Decimal = grdDetail.ColumnTotal(Fields.ChartOfAccountAmount.ToString, Fields.Detail.ToString, True, 2)
            ' With auto-calculate on, the header amount is set to the distributed total, so the
            ' amount check further down always passes.
            If mbolAutoCalculateTotal Then
                txtPurchaseOrderAmount.ChangeData(decItemTotal, ValidationCodes.VOK)
                sbInv.Panels(InvPanels.Distributed).Text = "Distributed: " & EVDERELStrings.FormatDecimal(decItemTotal, "#,##0.00")
                sbInv.Panels(InvPanels.Remaining).Text = "Remaining: 0.00"
            End If
            ' Field-level validation comes first; the detail and amount checks run only when it
            ' passes.
            Dim bolValid As Boolean = dcMainDataControl.DataValidate
            If bolValid Then
                ' A line counts as a detail line only when CheckNumber is neither null nor an
                ' empty string.
                Dim dvRowCheck As New DataView(grdDetail.DataView.Table, Fields.CheckNumber.ToString & " is not null and " & Fields.CheckNumber.ToString & " <> ''", "", DataViewRowState.CurrentRows)
                If dvRowCheck.Count = 0 Then
                    dcMainDataControl.ValidationMessageError = "Purchase Order must have at least one detail line."
                    Return False
                End If
                dvRowCheck.Dispose()
                ' Exact decimal match: a header of 500.00 against lines totalling 499.99 fails
                ' with an error on the amount field; a match clears any earlier error on it.
                If decItemTotal <> txtPurchaseOrderAmount.TextBoxValue Then
                    txtPurchaseOrderAmount.ValidationChange("Purchase Order amount does not equal total distributed amount. ", "", ValidationCodes.VError, True)
                    Return False
                Else
                    txtPurchaseOrderAmount.ValidationChange("", "", ValidationCodes.VOK, True)
                End If
            End If
            Return bolValid
        Catch Ex As Exception
            LogError(Ex, MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Function

    Protected Overrides Sub EditAdditional(ByVal e As DataEventArgs)
        Try
            ' The edit dataset carries the batch sum as the first cell of its
            ' PurchaseOrderBatchSum table; this order's amount is added to it for the Batch Total
            ' panel.
            mdecBatchTotal = CDec(e.EditDataSet.Tables(AdditionalSelectInfo.PurchaseOrderBatchSum.ToString).Rows(0)(0))
            lblVendorAddress.Text = EVDERELStrings.StringValue(e.EditDataSet, Tables.VendorAddress.ToString, Fields.AddressText.ToString)
            ' On opening a record, Distributed shows the stored header amount and Remaining is
            ' fixed at 0.00; DistributedTotals recalculates both once a cell changes.
            sbInv.Panels(InvPanels.Distributed).Text = "Distributed: " & EVDERELStrings.FormatDecimal(e.SelectedDataRow(Fields.PurchaseOrderAmount.ToString), "#,##0.00")
            sbInv.Panels(InvPanels.BatchTotal).Text = "Batch Total: " & EVDERELStrings.FormatDecimal(mdecBatchTotal + CDec(e.SelectedDataRow(Fields.PurchaseOrderAmount.ToString)), "#,##0.00")
            sbInv.Panels(InvPanels.Remaining).Text = "Remaining: 0.00"
            ' Requisitions chosen for a previous record must not carry over into this one.
            mdvReqSearch = Nothing
            ' An empty number box after edit means the search list was out of date; it is
            ' refreshed and the number is taken from the selected row.
            If txtPurchaseOrderNumber.TextBoxText = "" Then
                dcMainDataControl.SearchDataViewRefresh()
                txtPurchaseOrderNumber.TextBoxText = EVDERELStrings.StringValue(e.SelectedDataRow, Fields.PurchaseOrderNumber.ToString)
            End If
            If mbolGridPreferencesSet Then
                ScreenPreferencesSetupScreen(grdDetail, False, 1)
                grdDetail.PreferencesSet = False
            End If
        Catch ex As Exception
            LogError(ex, MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Protected Overrides Sub RecordCancel()
        ' Cleared before the base cancel so a discarded requisition selection cannot reach a later
        ' save.
        mdvReqSearch = Nothing
        MyBase.RecordCancel()
    End Sub
    Protected Overrides Sub SaveAdditional(ByVal e As DataEventArgs)
        Try
            ' Only new orders are stamped with the batch key; existing ones keep the key they were
            ' saved with.
            If e.Selection = SearchSelection.[New] Then
                With e.SelectedDataRow
                    .Item(Fields.PurchaseOrderBatchKey.ToString) = BatchKey
                End With
            End If
            ' The selected requisitions' dataset rides along with the save as ExtraDataSet; it is
            ' set to Nothing otherwise so an earlier selection is not reused.
            If Not mdvReqSearch Is Nothing Then
                dcMainDataControl.ExtraDataSet = mdvReqSearch.Table.DataSet
            Else
                dcMainDataControl.ExtraDataSet = Nothing
            End If
            ' Split lines are expanded in the edit dataset just before it is written, so the
            ' stored detail never keeps a '%' line.
            SplitDataEntryDetail(dcMainDataControl.EditDataSet.Tables(Tables.PurchaseOrderDetail.ToString))
        Catch ex As Exception
            LogError(ex, MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Protected Overrides Sub SaveCopy(ByVal e As DataEventArgs)
        Try
            ' Snapshot of the grid's detail table, taken before MyBase.SaveCopy so the rows as
            ' they stood in the grid are what get added.
            Dim dtDetailChange As DataTable = grdDetail.DataView.Table.Copy()
            MyBase.SaveCopy(e)
            ' The snapshot rows are added into the edit dataset's detail table through AddRows,
            ' keyed on PurchaseOrderLineKey.
            mBusLayer.AddRows(dcMainDataControl.EditDataSet.Tables(Tables.PurchaseOrderDetail.ToString), dtDetailChange, Fields.PurchaseOrderLineKey.ToString)
            dtDetailChange.Dispose()
        Catch Ex As Exception
            LogError(Ex, MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Expands every detail line whose SplitPercent is exactly '%' and whose amount is non-zero
    ''' over the ordinary account lines, in proportion to their amounts, using SplitPercents.
    ''' </summary>
    Private Sub SplitDataEntryDetail(ByVal DetailTable As DataTable)
        Dim dvDistributed As New DataView(DetailTable)
        dvDistributed.RowFilter = Fields.SplitPercent.ToString & "='%' And " & Fields.ChartOfAccountAmount.ToString & " <>0"
        ' With no '%' lines, or no target lines, the table is left untouched.
        If dvDistributed.Count > 0 Then
            Dim dvSplit As New DataView(DetailTable)
            ' Targets are lines that are not '%' lines and have an account key; header-only rows
            ' without an account take no share.
            dvSplit.RowFilter = "(Not SplitPercent='%' or SplitPercent is Null) and not ChartOfAccountKey is null"
            Dim decTotalSplit As Decimal = 0
            ' The target count and amount total are fixed before any row is changed. Every '%'
            ' line is split over the same targets with the same weights, even though lines made by
            ' an earlier split would also match this filter.
            Dim intNumberOfSplits As Integer = dvSplit.Count
            If intNumberOfSplits > 0 Then
                For Each rowDistributed As DataRowView In dvSplit
                    decTotalSplit += EVDERELNumbers.DecimalValue(rowDistributed(Fields.ChartOfAccountAmount.ToString))
                Next
                ' The target rows are taken before any change, because the reused rows and the
                ' added rows can enter the live view and shift its positions.
                Dim rowsTarget(intNumberOfSplits - 1) As DataRow
                For intCount As Integer = 0 To intNumberOfSplits - 1
                    rowsTarget(intCount) = dvSplit(intCount).Row
                Next
                For Each row As DataRowView In dvDistributed
                    SplitPercents(row, rowsTarget, intNumberOfSplits, decTotalSplit)
                Next
            End If
        End If
    End Sub
    ''' <summary>
    ''' Spreads one '%' line over the target rows, weighted by each line's own amount. The
    ''' last target takes whatever is left so the pieces add up exactly. Example: 100.00 over three
    ''' lines of 1.00 each gives 33.33, 33.33 and then 33.34. If Total is 0, the amount is shared
    ''' equally among the targets.
    ''' </summary>
    Private Sub SplitPercents(ByVal SplitItemDataRowView As DataRowView, ByVal rowsTarget() As DataRow, ByVal RowCount As Integer, ByVal Total As Decimal)
        Try
            ' Worked example with unequal weights: 100.00 over targets of 60.00 and 40.00 (Total
            ' 100.00) gives 60.00 first, then the remaining 40.00.
            Dim decSplitAmount As Decimal = EVDERELNumbers.DecimalValue(SplitItemDataRowView(Fields.ChartOfAccountAmount.ToString))
            Dim decAmountSplit As Decimal = 0
            Dim decBalanceAmount As Decimal = decSplitAmount
            Dim rowNew As DataRow
            Dim intCount As Integer
            For intCount = 0 To RowCount - 1
                ' The first share reuses the '%' row itself; each later share is a new row that
                ' takes the line details (memo, dates, control number, quantity, price and so on)
                ' from that row.
                If intCount = 0 Then
                    rowNew = SplitItemDataRowView.Row
                Else
                    rowNew = SplitItemDataRowView.Row.Table.NewRow
                    With SplitItemDataRowView
                        rowNew(Fields.AccountingRowKey.ToString) = .Item(Fields.AccountingRowKey.ToString)
                        rowNew(Fields.CheckNumber.ToString) = .Item(Fields.CheckNumber.ToString)
                        rowNew(Fields.Memo.ToString) = .Item(Fields.Memo.ToString)
                        rowNew(Fields.DateEntered.ToString) = .Item(Fields.DateEntered.ToString)
                        rowNew(Fields.LotKey.ToString) = .Item(Fields.LotKey.ToString)
                        rowNew(Fields.ControlNumber.ToString) = .Item(Fields.ControlNumber.ToString)
                        rowNew(Fields.Detail.ToString) = .Item(Fields.Detail.ToString)
                        rowNew(Fields.PurchaseOrderItemQuantity.ToString) = .Item(Fields.PurchaseOrderItemQuantity.ToString)
                        rowNew(Fields.ItemPrice.ToString) = .Item(Fields.ItemPrice.ToString)
                        rowNew(Fields.UnitOfMeasure.ToString) = .Item(Fields.UnitOfMeasure.ToString)
                    End With
                End If
                If intCount = RowCount - 1 Then
                    decAmountSplit = decBalanceAmount
                ElseIf Total = 0 Then
                    ' When the targets add up to 0, the amount is spread equally: 10.00 over 3
                    ' gives 3.33, 3.33 and then 3.34 from the balance.
                    decAmountSplit = Round(decSplitAmount / RowCount, 2, MidpointRounding.AwayFromZero)
                Else
                    decAmountSplit = Round(((decSplitAmount * EVDERELNumbers.DecimalValue(rowsTarget(intCount).Item(Fields.ChartOfAccountAmount.ToString))) / Total), 2, MidpointRounding.AwayFromZero)
                End If
                decBalanceAmount -= decAmountSplit
                ' Account number, description, type and fund come from the matching target, so
                ' each piece is charged to that target's account.
                With rowsTarget(intCount)
                    rowNew(Fields.ChartOfAccountKey.ToString) = .Item(Fields.ChartOfAccountKey.ToString)
                    rowNew(Fields.ChartOfAccountNumber.ToString) = .Item(Fields.ChartOfAccountNumber.ToString)
                    rowNew(Fields.ChartOfAccountDescription.ToString) = .Item(Fields.ChartOfAccountDescription.ToString)
                    rowNew(Fields.ChartOfAccountNumberType.ToString) = .Item(Fields.ChartOfAccountNumberType.ToString)
                    rowNew(Fields.FundKey.ToString) = .Item(Fields.FundKey.ToString)
                End With
                ' SplitPercent is cleared on every piece so none of them is treated as a '%' line
                ' again on a later save.
                rowNew(Fields.SplitPercent.ToString) = String.Empty
                rowNew(Fields.ChartOfAccountAmount.ToString) = decAmountSplit
                ' The reused first row is already in the table; only the new rows are added.
                If intCount <> 0 Then
                    SplitItemDataRowView.Row.Table.Rows.Add(rowNew)
                End If
            Next
        Catch ex As Exception
            LogError(ex, MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Protected Overrides Sub BatchEdit()
        ' Batch editing opens the purchase-order batch form through the base BatchEdit.
        BatchEdit(New frmApPurchaseOrderBatch)
    End Sub
    Private Sub BatchSet()
        Try
            ' Loads the batch row for BatchKey; its posting date sets the processing month and its
            ' reference goes into the window title.
            BatchDataRow = BusLayer.GetDataRow(Procedures.[Select].PurchaseOrderBatchSelect.ToString, "@Key", BatchKey)
            mdatProcessingMonth = CType(BatchDataRow(Fields.PostingDate.ToString), Date)
            Me.Text = "Purchase Orders - " & BatchDataRow(Fields.BatchReference.ToString).ToString
            ' The record search list is limited to orders in this batch.
            Me.SearchParameters = New SqlClient.SqlParameter() {New SqlParameter("@BatchKey", BatchKey)}
            dcMainDataControl.BatchKey = BatchKey
            ' Both date fields are validated against the processing month.
            txtPurchaseOrderDate.ValidationInformation = mdatProcessingMonth
            txtExpectedDate.ValidationInformation = mdatProcessingMonth
            txtShipToKey.DefaultText = EVDERELStrings.StringValue(BatchDataRow, Fields.ShipToID.ToString)
            ' The business layer is attached to the header controls before DataNew so the blank
            ' record is built through it.
            SetBusinessLayer(panInner)
            Me.Activate()
            TopControl.ControlFocus()
            dcMainDataControl.DataNew()
            ' screen preferences
            ScreenPreferencesSetupScreen(panHeader, Nothing, HEADER_COLUMN_OFFSET, HEADER_MAX_ROWS, True)
            ScreenPreferencesSetupScreen(Me.grdDetail, False, 1)
            ' The grid's preference flag is read into mbolGridPreferencesSet and then cleared;
            ' AddNewAdditional and EditAdditional use the stored flag to reapply the layout for
            ' each record.
            mbolGridPreferencesSet = grdDetail.PreferencesSet
            grdDetail.PreferencesSet = False
        Catch ex As Exception
            LogError(ex, MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Protected Overrides Sub PostEntries()
        Try
            ' An empty search list means the batch has no orders, so posting stops before the post
            ' dialog opens.
            If dcMainDataControl.SearchDataView.Count = 0 Then
                MessageBox.Show("There are no entries in this batch.", SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand)
                Exit Sub
            End If
            Dim frmPost As New frmApBatchPost
            ' The post dialog gets the batch row and type; closing it with cancel leaves the batch
            ' unposted.
            frmPost.SearchDataRow = BatchDataRow
            frmPost.BatchType = BatchType
            SubFormPermission(frmPost)
            frmPost.ShowDialog(Me)
            If frmPost.CancelPost Then Exit Sub
            FormBusy(True, "Posting batch...")
            ' The batch is posted with False and DateTime.MinValue as the last two arguments. A
            ' non-zero ErrorNumber keeps the form open and shows ResultMessage in the status bar.
            Dim tblResult As UpdateResults = mBusLayer.BatchPost(BatchKey, BatchType, False, DateTime.MinValue)
            FormBusy(False)
            If tblResult.ErrorNumber <> 0 Then
                StatusMessage("Error posting batch.", True, tblResult.ResultMessage)
            Else
                StatusMessage("Posting is complete.")
                MessageBox.Show("Posting is complete.", SystemSettings.ApplicationTitle)
                ' FormIsClosing is set before Close once posting succeeds.
                FormIsClosing = True
                Me.Close()
            End If
        Catch ex As Exception
            LogError(ex, MethodInfo.GetCurrentMethod.Name, "")
        Finally
            ' Clears the busy state on every path, including when BatchPost throws.
            FormBusy(False)
        End Try
    End Sub
    Private Sub txtPurchaseOrderAmount_SearchClick(ByVal Sender As Object, ByVal e As System.EventArgs) Handles txtPurchaseOrderAmount.SearchClick
        ' The search button on the amount field fills in the current distributed total of the
        ' detail lines.
        txtPurchaseOrderAmount.ChangeData(grdDetail.ColumnTotal(Fields.ChartOfAccountAmount.ToString, Fields.Detail.ToString, True, 2))
    End Sub
    Private Sub txtVendorKey_TextBoxValidated(ByVal sender As Object, ByVal e As DataValidationArgs) Handles txtVendorKey.TextBoxValidated
        Select Case e.ValidateCode
            ' Any successful vendor validation refreshes the PO address and updates the grid's
            ' account numbers for that vendor in the processing month.
            Case ValidationCodes.VChange, ValidationCodes.VNew, ValidationCodes.VOK
                DisplayVendorAddress()
                SetVendorCoaNumbers(grdDetail, txtVendorKey, mdatProcessingMonth)
            Case ValidationCodes.VError, ValidationCodes.VBlank
                lblVendorAddress.Text = String.Empty
        End Select
    End Sub
    Private Sub DisplayVendorAddress()
        Try
            ' The address is looked up for the selected vendor with address type "PO".
            Dim params() As SqlParameter = New SqlParameter() {New SqlParameter("@Key", txtVendorKey.PrimaryKeyValue), _
                                                               New SqlParameter("@AddressType", "PO")}
            Dim dr As DataRow = mBusLayer.GetDataRow(Procedures.[Select].VendorAddressSearch.ToString, params)
            ' When no PO address row is found, the label is cleared. Lookup errors are logged.
            If Not dr Is Nothing Then
                lblVendorAddress.Text = dr(Fields.AddressText.ToString).ToString
            Else
                lblVendorAddress.Text = String.Empty
            End If
        Catch Ex As Exception
            lblVendorAddress.Text = String.Empty
            LogError(Ex, MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub grdDetail_AfterRowActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdDetail.AfterRowActivate
        Try
            ' With no active row the GL bar is hidden, since it always describes a single account
            ' line.
            If grdDetail.ActiveRow Is Nothing Then
                sbGL.Visible = False
                Exit Sub
            End If
            CoaBalances(grdDetail.ActiveRow)
        Catch ex As Exception
            LogError(ex, MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Handles both edited cells and search returns, but only acts when the operation is Search or
    ''' Calculate; other operations leave the row alone.
    ''' </summary>
    Private Sub grdDetail_CellValidated(ByVal Sender As Object, ByVal e As GridEventArgs) Handles grdDetail.CellValidated, grdDetail.SearchReturned
        Try
            Select Case e.Operation
                Case ButtonPressed.Search, ButtonPressed.Calculate
                    Dim bolAmountChange As Boolean = False
                    Dim bolAccountChange As Boolean = False
                    Select Case e.Cell.Column.Key
                        Case Fields.ChartOfAccountKey.ToString
                            bolAccountChange = True
                        Case Fields.PurchaseOrderItemQuantity.ToString, Fields.ItemPrice.ToString
                            ' Quantity times price becomes the line amount, rounded half away from
                            ' zero: 3 × 12.345 = 37.035 gives 37.04. A product of zero leaves any
                            ' typed amount in place.
                            Dim decChartOfAccountAmount As Decimal = EVDERELNumbers.DecimalValue(e.Row.Cells(Fields.PurchaseOrderItemQuantity.ToString).Value) * EVDERELNumbers.DecimalValue(e.Row.Cells(Fields.ItemPrice.ToString).Value)
                            If decChartOfAccountAmount <> 0 Then
                                bolAmountChange = True
                                e.Row.Cells(Fields.ChartOfAccountAmount.ToString).Value = Round(decChartOfAccountAmount, 2, MidpointRounding.AwayFromZero)
                            End If
                        Case Fields.ChartOfAccountAmount.ToString
                            bolAmountChange = True
                        Case Fields.CheckNumber.ToString
                            ' "V" is replaced by the vendor's ID and "H" by the header
                            ' description; whatever is left empty raises a required-value error
                            ' and marks the data invalid.
                            If e.Cell.Text = "V" Then
                                e.Cell.Value = txtVendorKey.SearchDataRowField(Fields.VendorID, True)
                            ElseIf e.Cell.Text = "H" Then
                                e.Cell.Value = txtPurchaseOrderDescription.TextBoxText
                            End If
                            If e.Cell.Text = String.Empty Then
                                grdDetail.ValidationChange(e.Cell, "This is a required value.", ValidationCodes.VError)
                                dcMainDataControl.DataValid = False
                            End If
                        Case Fields.SplitPercent.ToString
                            ' Percent entry: "25" or "25%" sets the amount to 25% of the header
                            ' amount, and "25%400" sets it to 25% of 400, that is 100.00. A bare
                            ' "%" is left for the split at save.
                            If e.Cell.Text > String.Empty Then
                                Dim decPercent As Decimal = 0
                                If e.Cell.Text.IndexOf("%") >= 0 Then
                                    If e.Cell.Text = "%" Then Exit Select
                                    ' Splitting on "%" with empty entries removed gives "25%400"
                                    ' as {"25","400"} and "25%" as {"25"}; a missing or zero
                                    ' second part falls back to the header amount.
                                    Dim strSplit As String() = e.Cell.Text.Split(New String() {"%"}, StringSplitOptions.RemoveEmptyEntries)
                                    decPercent = EVDERELNumbers.DecimalValue(strSplit(0))
                                    If decPercent <> 0 Then
                                        Dim decAmount As Decimal = 0
                                        If strSplit.GetUpperBound(0) > 0 Then
                                            decAmount = EVDERELNumbers.DecimalValue(strSplit(1))
                                        End If
                                        If decAmount = 0 Then
                                            decAmount = txtPurchaseOrderAmount.TextBoxValue
                                        End If
                                        bolAmountChange = True
                                        e.Row.Cells(Fields.ChartOfAccountAmount.ToString).Value = Round(decAmount * decPercent / 100, 2, MidpointRounding.AwayFromZero)
                                    End If
                                Else
                                    ' A plain number with no "%" is read as a percentage of the
                                    ' header amount.
                                    decPercent = EVDERELNumbers.DecimalValue(e.Cell.Text)
                                    If decPercent <> 0 Then
                                        ' new amount = (account numbers total amount * percentage) / 100 using rounding
                                        e.Row.Cells(Fields.ChartOfAccountAmount.ToString).Value = Round((txtPurchaseOrderAmount.TextBoxValue * decPercent) / 100, 2, MidpointRounding.AwayFromZero)
                                        bolAmountChange = True
                                    End If
                                End If
                            End If
                    End Select
                    ' A changed amount refreshes the totals and the GL figures; a changed account
                    ' only refreshes the GL figures.
                    If bolAmountChange Then
                        DistributedTotals()
                        CoaBalances(e.Row)
                    Else
                        If bolAccountChange Then
                            CoaBalances(e.Row)
                        End If
                    End If
            End Select
        Catch EX As Exception
            LogError(EX, MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub CoaBalances(ByVal Row As UltraWinGrid.UltraGridRow)
        Try
            ' Balances are for the expected date when one is entered, otherwise for the batch
            ' processing month.
            Dim datProcessingMonth As Date = mdatProcessingMonth
            If txtExpectedDate.TextBoxText > String.Empty Then
                datProcessingMonth = EVDERELDates.DateValue(txtExpectedDate.TextBoxText)
            End If
            ' GL figures are shown only for lines with an account key whose number type is "9";
            ' any other line hides the bar.
            If Row.Cells(Fields.ChartOfAccountKey.ToString).Value IsNot DBNull.Value And Row.Cells(Fields.ChartOfAccountNumberType.ToString).Text = "9" Then
                sbGL.Panels(GlPanels.ChartOfAccountDescription).Text = "Chart of Account Description: " & Row.Cells(Fields.ChartOfAccountDescription.ToString).Text
                Dim params() As SqlParameter = New SqlParameter() {New SqlParameter("@ChartOfAccountKey", Row.Cells(Fields.ChartOfAccountKey.ToString).Value), _
                                                                   New SqlParameter("@ProcessingMonth", datProcessingMonth), _
                                                                   New SqlParameter("@PurchaseOrderKey", dcMainDataControl.PrimaryKey)}
                Dim dr As DataRow = mBusLayer.GetDataRow(Procedures.[Select].ChartOfAccountBalanceSelect.ToString, params)
                If Not dr Is Nothing Then
                    ' Budget balance minus every detail amount on this account in the grid: a
                    ' budget of 1,000.00 with lines of 300.00 and 250.00 shows 450.00.
                    Dim decBalance As Decimal = EVDERELNumbers.DecimalValue(dr, Fields.BudgetBalance.ToString) - GridTotal(Fields.ChartOfAccountKey.ToString, Row.Cells(Fields.ChartOfAccountKey.ToString).Text)
                    sbGL.Panels(GlPanels.Balance).Text = "Budget Balance: " & decBalance.ToString("#,##0.00")
                    Dim decApprovedValue As Decimal = EVDERELNumbers.DecimalValue(dr, "ApprovedRequisitions")
                    ' Approved requisitions and their Go panel appear only for a non-zero amount.
                    If decApprovedValue <> 0 Then
                        sbGL.Panels(GlPanels.ApprovedReqs).Text = "Approved Requisitions: " & decApprovedValue.ToString("#,##0.00")
                        sbGL.Panels(GlPanels.ApprovedReqs).Visible = True
                        sbGL.Panels(GlPanels.ApprovedReqsGo).Visible = True
                    Else
                        sbGL.Panels(GlPanels.ApprovedReqs).Visible = False
                        sbGL.Panels(GlPanels.ApprovedReqsGo).Visible = False
                    End If
                    ' A negative balance puts an "Over Budget" warning on the amount cell; the
                    ' warning is removed only when the cell's current code is a warning, so an
                    ' error on it stays.
                    If mbolWarnPoOverBudget Then
                        If decBalance < 0 Then
                            grdDetail.ValidationChange(Row.Cells(Fields.ChartOfAccountAmount.ToString), "Over Budget", ValidationCodes.VWarning)
                        Else
                            If grdDetail.ValidationCode(Row, Fields.ChartOfAccountAmount.ToString) = ValidationCodes.VWarning Then
                                grdDetail.ValidationChange(Row.Cells(Fields.ChartOfAccountAmount.ToString), "", ValidationCodes.VNone)
                            End If
                        End If
                    End If
                Else
                    sbGL.Panels(GlPanels.ApprovedReqs).Visible = False
                    sbGL.Panels(GlPanels.ApprovedReqsGo).Visible = False
                End If
                ' Fund figures need a fund key on the line; the same parameter array as the
                ' account lookup is sent to the fund balance query.
                If Row.Cells(Fields.FundKey.ToString).Value Is DBNull.Value Then
                    sbGL.Panels(GlPanels.FundBalance).Visible = False
                    sbGL.Panels(GlPanels.FundBalanceGo).Visible = False
                Else
                    Dim objBudgetBalance As Object = mBusLayer.ExecuteScalar(Procedures.[Select].FundBalanceSelect.ToString, params)
                    ' A missing or DBNull fund balance hides the fund panels.
                    If objBudgetBalance Is Nothing OrElse objBudgetBalance Is DBNull.Value Then
                        sbGL.Panels(GlPanels.FundBalance).Visible = False
                        sbGL.Panels(GlPanels.FundBalanceGo).Visible = False
                    Else
                        ' Grid amounts for the same fund are taken off the fund balance, as for
                        ' the account balance.
                        Dim decFundBalance As Decimal = EVDERELNumbers.DecimalValue(objBudgetBalance) - GridTotal(Fields.FundKey.ToString, Row.Cells(Fields.FundKey.ToString).Text)
                        sbGL.Panels(GlPanels.FundBalance).Text = "Fund Balance: " & decFundBalance.ToString("#,##0.00")
                        sbGL.Panels(GlPanels.FundBalance).Visible = True
                        sbGL.Panels(GlPanels.FundBalanceGo).Visible = True
                    End If
                End If
                sbGL.Visible = True
                ' Exit here so the bar is left visible; falling through hides it.
                Exit Sub
            End If
            sbGL.Visible = False
        Catch ex As Exception
            LogError(ex, MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub sbGL_ButtonClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinStatusBar.PanelEventArgs) Handles sbGL.ButtonClick
        Try
            If grdDetail.ActiveRow Is Nothing Then Exit Sub
            Dim intId As Integer = 0
            ' The Balance and Approved Requisitions Go panels open the inquiry by account key, the
            ' Fund Balance one by fund key; for any other panel the id stays 0.
            Select Case e.Panel.Index
                Case GlPanels.BalanceGo, GlPanels.ApprovedReqsGo
                    intId = EVDERELNumbers.IntegerValue(grdDetail.ActiveRow.Cells(Fields.ChartOfAccountKey.ToString).Value)
                Case GlPanels.FundBalanceGo
                    intId = EVDERELNumbers.IntegerValue(grdDetail.ActiveRow.Cells(Fields.FundKey.ToString).Value)
            End Select
            ' The inquiry always uses the batch processing month, even when an expected date is
            ' entered.
            CoaInquiry(intId, mdatProcessingMonth)
        Catch Ex As Exception
            LogError(Ex, MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Sums ChartOfAccountAmount over detail rows whose given column text equals CoaText, compared
    ''' without regard to case.
    ''' </summary>
    Private Function GridTotal(ByVal CoaColumnKey As String, ByVal CoaText As String) As Decimal
        Dim decTotal As Decimal = 0
        For Each row As UltraWinGrid.UltraGridRow In grdDetail.Rows
            Try
                If EVDERELMisc.ToBoolean(row.Cells(Fields.Detail.ToString).Value) Then
                    If row.Cells(CoaColumnKey).Text = CoaText Then
                        ' A value that cannot convert to Decimal, such as DBNull, throws inside
                        ' the row's Try and that row is left out of the total.
                        decTotal += CType(row.Cells(Fields.ChartOfAccountAmount.ToString).Value, Decimal)
                    End If
                End If
            Catch ex As Exception
            End Try
        Next
        Return decTotal
    End Function
    Private Sub DistributedTotals()
        Try
            Dim decItemTotal As Decimal = grdDetail.ColumnTotal(Fields.ChartOfAccountAmount.ToString, Fields.Detail.ToString, True, 2)
            sbInv.Panels(InvPanels.Distributed).Text = "Distributed: " & EVDERELStrings.FormatDecimal(decItemTotal, "#,##0.00")
            ' Remaining is header amount minus distributed, so a header of 500.00 with 350.00
            ' distributed shows 150.00, and more than 500.00 distributed shows a negative value.
            sbInv.Panels(InvPanels.Remaining).Text = "Remaining: " & EVDERELStrings.FormatDecimal(txtPurchaseOrderAmount.TextBoxValue - decItemTotal, "#,##0.00")
            ' Batch total adds the current header amount, as typed, to the sum of the other
            ' orders.
            sbInv.Panels(InvPanels.BatchTotal).Text = "Batch Total: " & EVDERELStrings.FormatDecimal(mdecBatchTotal + txtPurchaseOrderAmount.TextBoxValue, "#,##0.00")
            ' An amount error is cleared here once the lines add up to the header amount; a valid
            ' amount is left as it is.
            If txtPurchaseOrderAmount.IsValid = False Then
                If decItemTotal = txtPurchaseOrderAmount.TextBoxValue Then
                    txtPurchaseOrderAmount.ValidationChange("", ValidationCodes.VOK)
                End If
            End If
        Catch ex As Exception
            LogError(ex, MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Protected Overrides Sub ModuleSpecificOptions(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Select Case e.Tool.Key
            Case frmMaint.Tools.Copy.ToString
                ' Copying needs the current record saved first; cancelling the save cancels the
                ' copy.
                If MaintSave(True, True, False) = DialogResult.Cancel Then Exit Sub
                CopyPurchaseOrder()
            Case frmMaint.Tools.CombineDetailLines.ToString
                RequisitionsCombine()
            Case frmMaint.Tools.SelectRequisitionsMultiple.ToString, frmMaint.Tools.SelectRequisitionsSingle.ToString
                RequisitionsFind(e.Tool.Key)
            Case frmMaint.Tools.VendorInquiry.ToString
                ' An open vendor inquiry form is reused; otherwise a new one is opened for the
                ' current vendor.
                If Not frmMaint.ShowLoadedForm(SU.Forms.frmApInquiry.ToString) Then
                    Dim frmINQ As New frmApInquiry
                    frmINQ.VendorKey = EVDERELNumbers.IntegerValue(txtVendorKey.PrimaryKeyValue)
                    frmINQ.Show()
                End If
            Case frmMaint.Tools.SetScreenPreferences.ToString
                ' Saves the header layout with the same offset and row limit that BatchSet uses to
                ' load it.
                ScreenPreferencesSet(panHeader, mBusLayer, e.Tool.CaptionResolved, Nothing, True, HEADER_COLUMN_OFFSET, HEADER_MAX_ROWS, False)
            Case frmMaint.Tools.SetScreenPreferences2.ToString
                ScreenPreferencesSet(mBusLayer, e.Tool.CaptionResolved, grdDetail, False)
                ' As in BatchSet, the grid flag is read into mbolGridPreferencesSet and then
                ' cleared.
                mbolGridPreferencesSet = grdDetail.PreferencesSet
                grdDetail.PreferencesSet = False
        End Select
    End Sub
    ''' <summary>
    ''' Lets the user tick detail lines and merge them into one primary line, adding amounts and
    ''' quantities into it and deleting the others.
    ''' </summary>
    Private Sub RequisitionsCombine()
        ' Static in an instance method, so it keeps counting down for the life of this form
        ' instance and temporary keys are not reused within it.
        Static intNegative As Integer
        Dim frmLine As New frmSelect()
        Try
            If grdDetail.Rows.Count = 0 Then Exit Sub
            For Each row As DataRowView In grdDetail.DataView
                ' Unsaved lines have no line key; each gets a new negative number so it can be
                ' matched between the selection copy and the live table.
                If row(Fields.PurchaseOrderLineKey.ToString) Is DBNull.Value Then
                    intNegative -= 1
                    row.Row.BeginEdit()
                    row.Row(Fields.PurchaseOrderLineKey.ToString) = intNegative
                    row.Row.EndEdit()
                End If
            Next
            ' The user ticks lines on a copy with extra Selected and Primary columns; accepting
            ' its changes keeps the setup values from looking like edits.
            Dim dvLine As New DataView(grdDetail.DataView.Table.Copy)
            dvLine.Table.Columns.Add(New DataColumn("Selected", GetType(Boolean)))
            dvLine.Table.Columns.Add(New DataColumn("Primary", GetType(Boolean)))
            For Each row As DataRowView In dvLine
                row("Selected") = False
                row("Primary") = False
            Next
            dvLine.Table.AcceptChanges()
            Dim OverwriteResult As DialogResult = Windows.Forms.DialogResult.Yes
            Dim dwrPrimary As DataRow = Nothing
            Do
                dvLine.RowFilter = ""
                frmLine.SelectDataview = dvLine
                frmLine.GridEditOption = SasControls.GridEditOptions.Checker
                frmLine.BusLayer = BusLayer
                frmLine.SelectedColumnKey = Fields.PurchaseOrderLineKey.ToString
                frmLine.FormText = "Combine Detail Lines"
                frmLine.ShowDialog(Me)
                dvLine.RowFilter = "Selected = True"
                ' Cancelling the dialog or ticking nothing ends the combine without changes.
                If frmLine.FormCanceled Or dvLine.Count = 0 Then Exit Sub
                dvLine.RowFilter = "Selected = True and Primary = True"
                If dvLine.Count = 0 Then
                    ' Without a primary: Yes adds a blank row to the grid as the primary, No shows
                    ' the selection dialog again, Cancel stops.
                    OverwriteResult = MessageBox.Show("No primary line was selected.  Do you want to continue?", SystemSettings.ApplicationTitle, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                    Select Case OverwriteResult
                        Case DialogResult.Yes
                            dwrPrimary = grdDetail.DataView.Table.NewRow()
                            grdDetail.DataView.Table.Rows.Add(dwrPrimary)
                        Case DialogResult.No
                        Case DialogResult.Cancel
                            Exit Sub
                    End Select
                Else
                    OverwriteResult = DialogResult.Yes
                    Dim dvPrimary As New DataView(grdDetail.DataView.Table)
                    ' The primary is found in the live table by the line key of the ticked primary
                    ' row in the copy.
                    dvPrimary.RowFilter = Fields.PurchaseOrderLineKey.ToString & "=" & EVDERELNumbers.IntegerValue(dvLine, Fields.PurchaseOrderLineKey.ToString).ToString
                    dwrPrimary = dvPrimary(0).Row
                End If
            Loop Until OverwriteResult = DialogResult.Yes
            dvLine.RowFilter = "Selected = True and Primary = False"
            Dim dvSecondary As New DataView(grdDetail.DataView.Table)
            For Each rowSecondary As DataRowView In dvLine
                Dim intSecondaryRowId As Integer = EVDERELNumbers.IntegerValue(rowSecondary.Row, Fields.PurchaseOrderLineKey.ToString)
                dvSecondary.RowFilter = Fields.PurchaseOrderLineKey.ToString & "=" & intSecondaryRowId.ToString
                ' Each secondary is added into the primary and then deleted: a primary of 100.00 ×
                ' 2 and a secondary of 50.00 × 1 become 150.00 × 3.
                dwrPrimary(Fields.ChartOfAccountAmount.ToString) = EVDERELNumbers.DecimalValue(dwrPrimary(Fields.ChartOfAccountAmount.ToString)) + EVDERELNumbers.DecimalValue(dvSecondary(0)(Fields.ChartOfAccountAmount.ToString))
                dwrPrimary(Fields.PurchaseOrderItemQuantity.ToString) = EVDERELNumbers.DecimalValue(dwrPrimary(Fields.PurchaseOrderItemQuantity.ToString)) + EVDERELNumbers.DecimalValue(dvSecondary(0)(Fields.PurchaseOrderItemQuantity.ToString))
                Dim rwSecondary As UltraGridRow = grdDetail.SearchGrid(Fields.PurchaseOrderLineKey.ToString, 0, intSecondaryRowId)
                dvSecondary(0).Row.Delete()
            Next
            ' Marking the data changed and validating the grid makes the combine count as an edit
            ' to be saved.
            dcMainDataControl.DataIsChanged = True
            grdDetail.Validate(SearchSelection.Edit)
        Catch EX As Exception
            LogError(EX, MethodInfo.GetCurrentMethod.Name, "")
        Finally
            frmLine.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Pulls approved requisitions into orders: the Single tool adds them to one order, the
    ''' Multiple tool builds and saves one order per selected requisition.
    ''' </summary>
    Private Sub RequisitionsFind(ByVal ToolKey As String)
        Dim bolFirst As Boolean = True
        Dim decExistingVendorKey As String = txtVendorKey.TextBoxText
        Dim dv As DataView = Nothing
        Try
            ' The current record is saved first, since the requisition paths may replace it with a
            ' new one.
            If MaintSave(True, True, False) = DialogResult.Cancel Then Exit Sub
            ' The list holds requisitions matching @SubmittedApproved = 1 for the current user.
            dv = BusLayer.GetDataView(Procedures.Search.RequisitionSearch.ToString, _
                                      New SqlClient.SqlParameter() {New SqlParameter("@SubmittedApproved", 1), _
                                                                    New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)})
            If dv.Count = 0 Then
                MessageBox.Show("There are no requisitions to select.", NortaNix.SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            Select Case ToolKey
                Case frmMaint.Tools.SelectRequisitionsMultiple.ToString
                    ' Multiple always starts a new record, drops the vendor filter and does not
                    ' add the Primary column.
                    RecordNew(frmMaint.Tools.[New].ToString)
                    decExistingVendorKey = String.Empty
                    bolFirst = False
                Case frmMaint.Tools.SelectRequisitionsSingle.ToString
                    If Not dcMainDataControl.DataIsNew Then
                        ' On an existing order, Yes adds the lines but keeps its header, No starts
                        ' a new order filled from a requisition, Cancel stops.
                        Select Case MessageBox.Show("Do you want these added to the existing Purchase Order?", NortaNix.SystemSettings.ApplicationTitle, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                            Case Windows.Forms.DialogResult.Yes
                                bolFirst = False
                            Case Windows.Forms.DialogResult.No
                                RecordNew(frmMaint.Tools.[New].ToString)
                                decExistingVendorKey = String.Empty
                            Case Windows.Forms.DialogResult.Cancel
                                Exit Sub
                        End Select
                    End If
            End Select
        Catch EX As Exception
            LogError(EX, MethodInfo.GetCurrentMethod.Name, "")
        End Try
        Dim frmLine As New frmSelect()
        Try
            ' When a vendor is still in the header, the list is filtered to that vendor's
            ' requisitions.
            If decExistingVendorKey <> "" Then
                frmLine.GridColumnFilters = New ColumnFilter() {New ColumnFilter(Fields.VendorIDNumber.ToString, FilterComparisionOperator.Equals, decExistingVendorKey)}
            End If
            If bolFirst Then
                ' The Primary column lets the user mark the requisition whose header fills the
                ' order; it is added only when a header is still to be filled.
                dv.Table.Columns.Add(New DataColumn("Primary", GetType(Boolean)))
                For Each row As DataRowView In dv
                    row("Primary") = False
                Next
                dv.Table.AcceptChanges()
            End If
            frmLine.SelectedColumnKey = Fields.RequisitionKey.ToString
            frmLine.SelectDataview = dv
            frmLine.GridEditOption = SasControls.GridEditOptions.Checker
            frmLine.BusLayer = mBusLayer
            Select Case ToolKey
                Case frmMaint.Tools.SelectRequisitionsMultiple.ToString
                    frmLine.FormText = "Select Requisitions for Multiple Purchase Orders"
                Case frmMaint.Tools.SelectRequisitionsSingle.ToString
                    frmLine.FormText = "Select Requisitions for Single Purchase Order"
            End Select
            frmLine.ShowDialog(Me)
            mdvReqSearch = frmLine.SelectDataview
            ' Only ticked requisitions are kept; if none are ticked, or the dialog is cancelled,
            ' the selection is dropped and nothing changes.
            mdvReqSearch.RowFilter = Fields.Selected.ToString & "=True"
            If frmLine.FormCanceled Or mdvReqSearch.Count = 0 Then
                mdvReqSearch = Nothing
                Exit Sub
            End If
            Select Case ToolKey
                Case frmMaint.Tools.SelectRequisitionsMultiple.ToString
                    FormBusy(True, "Processing Multiple Requisitions...")
                    panInner.Visible = False
                    Dim intNotPosted As Integer
                    Dim intPosted As Integer
                    Dim strNotPosted As String = ""
                    ' A copy of the selection is walked so mdvReqSearch can be replaced by a
                    ' one-row view for each requisition, which SaveAdditional then passes with
                    ' that order's save.
                    Dim dsSearchOriginal As DataSet = mdvReqSearch.Table.DataSet.Copy
                    Dim dvSearchOriginal As New DataView(dsSearchOriginal.Tables(0))
                    dvSearchOriginal.RowFilter = Fields.Selected.ToString & "=True"
                    For Each rowRequisition As DataRowView In dvSearchOriginal
                        Dim dsSearchNew As DataSet = dsSearchOriginal.Clone
                        mdvReqSearch = New DataView(dsSearchNew.Tables(0))
                        Dim dr As DataRow = dsSearchNew.Tables(0).NewRow()
                        EVDERELData.CopyDataRow(rowRequisition.Row, dr, "")
                        dsSearchNew.Tables(0).Rows.Add(dr)
                        ' Each requisition fills the header and lines of its own order; the amount
                        ' is set to the distributed total before the save without prompts.
                        RequisitionAdd(CInt(rowRequisition(Fields.RequisitionKey.ToString)), True)
                        txtPurchaseOrderAmount.ChangeData(grdDetail.ColumnTotal(Fields.ChartOfAccountAmount.ToString, Fields.Detail.ToString, True, 2))
                        dcMainDataControl.Item(False) = True
                        grdDetail.Validate(SearchSelection.Edit)
                        ' Only a Yes from the save counts as completed; any other result adds the
                        ' requisition number to the failed list.
                        If MaintSave(False, False, True) = DialogResult.Yes Then
                            intPosted += 1
                        Else
                            intNotPosted += 1
                            strNotPosted &= rowRequisition(Fields.RequisitionNumber.ToString).ToString & ","
                        End If
                        RecordNew(frmMaint.Tools.[New].ToString)
                    Next
                    panInner.Visible = True
                    FormBusy(False)
                    If strNotPosted.Length > 1 Then
                        ' The trailing comma is removed and the failed numbers follow a colon in
                        ' the status message.
                        strNotPosted = ": " & strNotPosted.Substring(0, strNotPosted.Length - 1)
                    End If
                    StatusMessage("Multiple Requisitions Processed: " & intPosted.ToString & " completed " & intNotPosted & " failed" & strNotPosted, intNotPosted > 0)
                Case frmMaint.Tools.SelectRequisitionsSingle.ToString
                    If bolFirst Then
                        ' A requisition marked Primary sorts first; the header is filled from the
                        ' first row only when it is marked primary or is the only one ticked.
                        mdvReqSearch.Sort = "Primary desc"
                        bolFirst = EVDERELMisc.BooleanValue(mdvReqSearch, "Primary") Or mdvReqSearch.Count = 1
                    End If
                    For Each row As DataRowView In mdvReqSearch
                        ' Only the first requisition may fill the header; every one adds its
                        ' detail lines.
                        RequisitionAdd(CInt(row(Fields.RequisitionKey.ToString)), bolFirst)
                        bolFirst = False
                    Next
                    txtPurchaseOrderAmount.ChangeData(grdDetail.ColumnTotal(Fields.ChartOfAccountAmount.ToString, Fields.Detail.ToString, True, 2))
                    dcMainDataControl.Item(False) = True
                    grdDetail.Validate(SearchSelection.Edit)
                    If mbolGridPreferencesSet Then
                        ScreenPreferencesSetupScreen(grdDetail, False, 1)
                        grdDetail.PreferencesSet = False
                    End If
            End Select
        Catch EX As Exception
            LogError(EX, MethodInfo.GetCurrentMethod.Name, "")
        Finally
            frmLine.Dispose()
            ' If an exception leaves the form busy, the inner panel is shown again and the busy
            ' state is cleared.
            If FormIsBusy Then
                panInner.Visible = True
                FormBusy(False)
            End If
        End Try
    End Sub
    Private Sub RequisitionAdd(ByVal ReqKey As Long, ByVal bolFirst As Boolean)
        ' On the first requisition, vendor, employee, ship-to, expected date and description come
        ' from its header row, and the vendor address is shown.
        If bolFirst Then
            Dim dsReq As DataSet = mBusLayer.GetDataSet(Procedures.[Select].RequisitionSelect.ToString, "@Key", ReqKey)
            txtVendorKey.NewData(dsReq.Tables(0).Rows(0), ValidationCodes.VNone)
            txtEmployeeKey.NewData(dsReq.Tables(0).Rows(0), ValidationCodes.VNone)
            txtShipToKey.NewData(dsReq.Tables(0).Rows(0), ValidationCodes.VNone)
            txtExpectedDate.NewData(dsReq.Tables(0).Rows(0), ValidationCodes.VNone)
            txtPurchaseOrderDescription.NewData(dsReq.Tables(0).Rows(0).Item(Fields.Description.ToString), ValidationCodes.VChange)
            DisplayVendorAddress()
            If mbolPOSameAsReq Then
                ' With the PO-same-as-requisition option on, the requisition number becomes the PO
                ' number only when the RequisitionNumberGet lookup finds no row.
                Dim dr As DataRow = BusLayer.GetDataRow(Procedures.LookUp.RequisitionNumberGet.ToString, "@ID", dsReq.Tables(0).Rows(0).Item(Fields.RequisitionNumber.ToString))
                If dr Is Nothing Then
                    txtPurchaseOrderNumber.ChangeData(dsReq.Tables(0).Rows(0).Item(Fields.RequisitionNumber.ToString))
                End If
            End If
        End If
        Dim dsLine As DataSet = mBusLayer.GetDataSet(Procedures.[Select].RequisitionDetailSearch.ToString, "@" & Fields.RequisitionKey.ToString, ReqKey)
        ' The requisition's lines are merged into the grid's current view, so earlier lines stay.
        grdDetail.DataView = BusLayer.MergedDataView(grdDetail.DataTableName, grdDetail.DataView, dsLine, grdDetail.BatchKey, 0D)
    End Sub
    Protected Overrides Function ScreenPreferencesControlRequired(ByVal ctl As UltraWinGrid.UltraGridColumn) As Boolean
        Select Case ctl.Key
            ' These three columns are required in the grid layout; for any other column the
            ' function returns False.
            Case Fields.ChartOfAccountKey.ToString, Fields.CheckNumber.ToString, Fields.ChartOfAccountAmount.ToString
                Return True
        End Select
    End Function
    Protected Overrides Function ScreenPreferencesControlInclude(ByVal ctl As Interfaces.ISasControls) As Boolean
        ' Only SuControlParent controls take part in header screen preferences; others return
        ' False.
        If TypeOf (ctl) Is SasControls.SuControlParent Then Return True
    End Function
    Protected Overrides Sub ScreenSetupComplete(ByVal dv As System.Data.DataView, ByVal MaxHeight As Integer, ByVal MaxWidth As Integer)
        ' Zero height and width means no layout was measured, so the label is not moved.
        If MaxHeight = 0 And MaxWidth = 0 Then Exit Sub
        If lblVendorAddress.Left <> MaxWidth + 25 Then
            ' The address label moves to 25 pixels right of the widest laid-out control and keeps
            ' its right edge: Left 300 with MaxWidth 250 becomes Left 275 and 25 pixels wider.
            lblVendorAddress.Width += lblVendorAddress.Left - (MaxWidth + 25)
            lblVendorAddress.Left = MaxWidth + 25
        End If
    End Sub
    Protected Overrides Function FileImportControls(ByVal col As Infragistics.Win.UltraWinGrid.UltraGridColumn) As Boolean
        Select Case col.Key
            Case Fields.SplitPercent.ToString
                ' Split percent values are not imported; the rest follow the base rule.
                Return False
        End Select
        Return MyBase.FileImportControls(col) 'do not change
    End Function
    Protected Overrides Function FileImportControls(ByVal ctl As Interfaces.ISasControls) As Boolean
        Select Case ctl.DataFieldName
            Case NortaNix.SU.Fields.PurchaseOrderAmount
                ' The header amount is not imported, and other controls are imported only when
                ' editable.
                Return False
        End Select
        Return ctl.Editable
    End Function
    Protected Overrides Function FileImportEmptyDataset(ByVal ToolKey As String) As System.Data.DataSet
        ' The detail search run with no parameters gives the empty table shape for import.
        Return BusLayer.GetDataSet(Procedures.[Select].PurchaseOrderDetailSearch.ToString)
    End Function
    Protected Overrides Sub FileImportOtherControl(ByVal ctl As Windows.Forms.Control, ByVal dsImportSpecs As dsImport)
        ' The grid and the header are imported through FileImportFields with their own offsets.
        If ctl Is Me.grdDetail Then
            FileImportFields(grdDetail, dsImportSpecs, 8)
        ElseIf ctl Is Me.grpHeader Then
            FileImportFields(panHeader, dsImportSpecs, 0)
        End If
    End Sub
    Private Sub CopyPurchaseOrder()
        Try
            FormBusy(True, "Copy Purchase Order")
            Dim frmNew As New frmApPurchaseOrderCopy
            frmNew.BatchKey = BatchKey
            SubFormPermission(frmNew)
            frmNew.ShowDialog(Me)
            ' A positive key from the copy dialog means an order was created; the list is
            ' refreshed and that order is opened.
            If frmNew.PurchaseOrderKey > 0 Then
                dcMainDataControl.SearchDataViewRefresh()
                dcMainDataControl.DataFind(frmNew.PurchaseOrderKey)
            End If
        Catch Ex As Exception
            LogError(Ex, MethodInfo.GetCurrentMethod.Name, "")
        Finally
            FormBusy(False, "")
        End Try
    End Sub
    Protected Overrides Sub ReportParametersSet(ByRef ReportDefaults As NortaNix.ReportDefaults)
        MyBase.ReportParametersSet(ReportDefaults)
        ' After the base defaults, the address parameter is set to "Purchase Order Address".
        ReportDefaults.SetValues(NortaNix.SU.RwParameterTypes.Address, "Purchase Order Address")
    End Sub
End Class
