' Drives an inquiry screen: a grid of invoice, purchase order and requisition rows, a totals grid,
' and a collapsible second pane showing one selected document. Load shares the form's business
' layer with the three detail data controls. EditAdditional rebuilds the totals from the edit data
' set and positions the grid on any pending search key. Selecting a grid row saves pending edits
' before opening the matching detail in the second pane. The change, validation and save overrides
' act only on whichever detail panel is visible, and the pending search fields are each used once
' and then cleared.
Option Compare Text

Imports System.Windows.Forms
Imports JalnoRen.SasControls
Imports JalnoRen.Business
Imports EVDEREL

Partial Public Class frmApInquiryBaseForm
    Inherits frmApMaint

    ''' <summary>
    ''' Option Compare Text makes the string tests below case-insensitive, including the
    ''' "UserHidden" tag check and the non-empty tests on the pending search keys.
    ''' </summary>
    Protected WithEvents panInner As System.Windows.Forms.Panel
    Protected WithEvents txtVendorKey As JalnoRen.SasControls.SuComboEntry
    Protected WithEvents txtInvoiceKey As JalnoRen.SasControls.SUEntry
    Protected WithEvents txtPurchaseOrderKey As JalnoRen.SasControls.SUEntry
    Protected WithEvents txtRequisitionKey As JalnoRen.SasControls.SUEntry
    Protected WithEvents grdInquiry As JalnoRen.SasControls.SuGrid
    Protected WithEvents txtViewOption As JalnoRen.SasControls.SuComboEntry
    Protected WithEvents splInquiry As JalnoRen.SasControls.suSplitter
    Protected WithEvents grdTotals As JalnoRen.SasControls.SuGrid

    ''' <summary>
    ''' Skipped in the designer. Starts with the detail pane collapsed and gives the invoice,
    ''' purchase order and requisition data controls the same business layer that SetBusinessLayer
    ''' creates for panInner.
    ''' </summary>
    Private Sub frmApInquiry_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Me.DesignMode Then Return
        splInquiry.FixPosition()
        splInquiry.Panel2Collapsed = True
        Call Me.SetBusinessLayer(Me.panInner)
        Me.dcInvoice.BusLayer = Me.BusLayer
        Me.dcPurchaseOrder.BusLayer = Me.BusLayer
        Me.dcRequisition.BusLayer = Me.BusLayer
        Me.txtRequisitionKey.RefFieldName = Nothing
        Me.txtPurchaseOrderKey.RefFieldName = Nothing
        Me.txtInvoiceKey.RefFieldName = Nothing
    End Sub

    ''' <summary>
    ''' Returns the form to an empty state. Clearing the three pending search strings stops a later
    ''' EditAdditional from jumping to a stale key. The Finally block clears the busy state even
    ''' when a step fails.
    ''' </summary>
    Protected Overrides Sub AddNewAdditional(ByVal e As DataEventArgs)
        Try
            Me.grdTotals.Visible = False
            Me.grdInquiry.Visible = False
            Me.strInvoiceSearching = ""
            Me.strPoSearching = ""
            Me.strRequisitionSearching = ""
            Me.splInquiry.Panel2Collapsed = True
            Me.lblVendorAddress.Text = ""
            Me.grdRequisitionApprovals.FixPosition()
            Me.grdRequisitionBids.FixPosition()
            Me.grdComments.FixPosition()
            If Me.txtVendorKey.Visible Then Me.txtVendorKey.Focus()
        Catch ex As Exception
            Call Me.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        Finally
            Call Me.FormBusy(False, "")
        End Try
    End Sub

    Protected Overrides Sub BeforeEdit(ByVal e As DataEventArgs)
        Call Me.SortedColumnsSave()
    End Sub

    ''' <summary>
    ''' Reports changes only for the visible panel, so edits in a hidden panel never prompt a save.
    ''' The requisition panel never counts as changed. The non-short-circuit And/Or operators
    ''' evaluate every operand.
    ''' </summary>
    Protected Overrides Function DataChanged() As Boolean
        Return (Me.dcInvoice.DataIsChanged _
            And Me.panInvoice.Visible) _
            Or (Me.dcPurchaseOrder.DataIsChanged _
            And Me.panPurchaseOrder.Visible)
    End Function

    ''' <summary>
    ''' Returns the argument as passed. RecordCancel calls this with False to drop the changed flag
    ''' of the visible panel.
    ''' </summary>
    Protected Overrides Function DataChanged(ByVal Changed As Boolean) As Boolean
        If Me.panInvoice.Visible Then
            Me.dcInvoice.DataIsChanged = Changed
        ElseIf Me.panPurchaseOrder.Visible Then
            Me.dcPurchaseOrder.DataIsChanged = False
        End If
        Return Changed
    End Function

    ''' <summary>
    ''' With the invoice or purchase order panel visible, the tooltip receives the invalid controls
    ''' of that data control. A requisition panel, or no visible panel, always validates.
    ''' StatusMessage is not set here.
    ''' </summary>
    Protected Overrides Function DataIsValid(ByRef ValidationToolTip As String, ByRef StatusMessage As String) As Boolean
        Dim bolReturn As Boolean = True
        If Me.panInvoice.Visible Then
            bolReturn = Me.dcInvoice.DataValidate
            If Not bolReturn Then ValidationToolTip = Me.dcInvoice.GetInvalidControls
        ElseIf Me.panPurchaseOrder.Visible Then
            bolReturn = Me.dcPurchaseOrder.DataValidate
            If Not bolReturn Then ValidationToolTip = Me.dcPurchaseOrder.GetInvalidControls
        ElseIf Me.panRequisition.Visible Then
            bolReturn = True
        End If
        Return bolReturn
    End Function

    ''' <summary>
    ''' Saves through the data control of the visible panel. With no panel visible, the function
    ''' returns the default DialogResult value, which is None.
    ''' </summary>
    Protected Overrides Function DataSave(ByVal Clear As Boolean) As System.Windows.Forms.DialogResult
        If Me.panInvoice.Visible Then Return Me.dcInvoice.DataSaveRow
        If Me.panPurchaseOrder.Visible Then Return Me.dcPurchaseOrder.DataSaveRow
        If Me.panRequisition.Visible Then Return Windows.Forms.DialogResult.None
    End Function

    Protected Overrides Sub EditAdditional(ByVal e As DataEventArgs)
        Dim bolLoadInitialSort As Boolean
        Dim drwGridRow As DataRow
        Dim drwGridRow2 As DataRow
        Dim drwGridRow3 As DataRow

        Try
            Call Me.FormBusy(True)
            Me.grdInquiry.Visible = True
            ' A redisplay keeps the current detail pane and Cancel tool state. A normal edit
            ' collapses the pane and hides Cancel.
            If Not Me.bolRedisplaying Then
                Me.splInquiry.Panel2Collapsed = True
                Call Me.ToolsDisplayCancel(False)
            End If

            Dim tblControl As New dsGridTotals
            ' Each totals table is named after its table enum followed by the Totals suffix, and
            ' must hold at least one row. A missing table or row throws, and the rest of the
            ' method is skipped after the error is logged.
            drwGridRow = Me.dcMainDataControl.EditDataSet.Tables(NortaNix.SU.Tables.APINV.ToString & NortaNix.SU.AdditionalSelectInfo.Totals.ToString).Rows(0)
            drwGridRow2 = Me.dcMainDataControl.EditDataSet.Tables(NortaNix.SU.Tables.APPOH.ToString & NortaNix.SU.AdditionalSelectInfo.Totals.ToString).Rows(0)
            drwGridRow3 = Me.dcMainDataControl.EditDataSet.Tables(NortaNix.SU.Tables.APREQ.ToString & NortaNix.SU.AdditionalSelectInfo.Totals.ToString).Rows(0)

            Call tblControl.TotalsGridAddRow(tblControl _
                , "Paid/History" _
                , EVDERELNumbers.DecimalValue(drwGridRow, NortaNix.SU.Fields.APINV_InvoiceTotalPaid.ToString) _
                , EVDERELNumbers.DecimalValue(drwGridRow2, NortaNix.SU.Fields.APPOH_TotalPaid.ToString) _
                , EVDERELNumbers.DecimalValue(drwGridRow3, NortaNix.SU.Fields.APREQ_TotalPaid.ToString))
            Call tblControl.TotalsGridAddRow(tblControl _
                , "Active" _
                , EVDERELNumbers.DecimalValue(drwGridRow, NortaNix.SU.Fields.APINV_InvoiceTotalCurrent.ToString) _
                , EVDERELNumbers.DecimalValue(drwGridRow2, NortaNix.SU.Fields.APPOH_TotalCurrent.ToString) _
                , EVDERELNumbers.DecimalValue(drwGridRow3, NortaNix.SU.Fields.APREQ_TotalCurrent.ToString))
            Call tblControl.TotalsGridAddRow(tblControl _
                , "Batch/Unsubmitted" _
                , EVDERELNumbers.DecimalValue(drwGridRow, NortaNix.SU.Fields.APINV_UnsubmittedCurrent.ToString) _
                , EVDERELNumbers.DecimalValue(drwGridRow2, NortaNix.SU.Fields.APPOH_UnsubmittedCurrent.ToString) _
                , EVDERELNumbers.DecimalValue(drwGridRow3, NortaNix.SU.Fields.APREQ_UnsubmittedCurrent.ToString))
            ' Each column of the Total row is the sum of its Paid/History, Active and
            ' Batch/Unsubmitted values. For example, invoices with 100 paid, 50 active and 25
            ' unsubmitted show a total of 175.
            Call tblControl.TotalsGridAddRow(tblControl _
                , "Total" _
                , EVDERELNumbers.DecimalValue(drwGridRow, NortaNix.SU.Fields.APINV_InvoiceTotalPaid.ToString) _
                + EVDERELNumbers.DecimalValue(drwGridRow, NortaNix.SU.Fields.APINV_InvoiceTotalCurrent.ToString) _
                + EVDERELNumbers.DecimalValue(drwGridRow, NortaNix.SU.Fields.APINV_UnsubmittedCurrent.ToString) _
                , EVDERELNumbers.DecimalValue(drwGridRow2, NortaNix.SU.Fields.APPOH_TotalPaid.ToString) _
                + EVDERELNumbers.DecimalValue(drwGridRow2, NortaNix.SU.Fields.APPOH_TotalCurrent.ToString) _
                + EVDERELNumbers.DecimalValue(drwGridRow2, NortaNix.SU.Fields.APPOH_UnsubmittedCurrent.ToString) _
                , EVDERELNumbers.DecimalValue(drwGridRow3, NortaNix.SU.Fields.APREQ_TotalPaid.ToString) _
                + EVDERELNumbers.DecimalValue(drwGridRow3, NortaNix.SU.Fields.APREQ_TotalCurrent.ToString) _
                + EVDERELNumbers.DecimalValue(drwGridRow3, NortaNix.SU.Fields.APREQ_UnsubmittedCurrent.ToString))

            Dim sgvView As DataView = New DataView
            sgvView.Table = tblControl.TotalsGrid
            Me.grdTotals.DataView = sgvView
            ' The description column gets an empty header, so only the three document-type columns
            ' are captioned.
            Call Me.grdTotals.ColumnHeader(dsGridTotals.Fields.FieldDescription.ToString, "")
            Call Me.grdTotals.ColumnHeader(dsGridTotals.Fields.Invoices.ToString, "Invoices")
            Call Me.grdTotals.ColumnHeader(dsGridTotals.Fields.PurchaseOrders.ToString, "Purchase Orders")
            Call Me.grdTotals.ColumnHeader(dsGridTotals.Fields.Requisitions.ToString, "Requisitions")
            Me.grdTotals.Visible = True
            Call Me.grdTotals.ColumnsAutoResize()

            drwGridRow = Nothing
            drwGridRow2 = Nothing
            tblControl = Nothing

            ' Preferences saved by ModuleSpecificOptions are applied once here, and the grid flag
            ' is then reset.
            If Me.bolGridPreferencesSet Then
                Call Me.ScreenPreferencesSetupScreen(Me.grdInquiry, False, 0)
                Me.grdInquiry.PreferencesSet = False
            End If

            bolLoadInitialSort = False

            ' Only the first non-empty pending key is used, checked in this order: invoice,
            ' purchase order, requisition. It is copied into its entry box, the grid is positioned
            ' on it, and the key is cleared.
            If Me.strInvoiceSearching > "" Then
                Me.txtInvoiceKey.TextBoxText = Me.strInvoiceSearching
                Me.grdInquiry.ActivateCell(NortaNix.SU.Fields.APINV_InvoiceKey.ToString, Me.strInvoiceSearching, NortaNix.SU.Fields.APINV_InvoiceKey.ToString)
                Me.strInvoiceSearching = ""
            ElseIf Me.strPoSearching > "" Then
                Me.txtPurchaseOrderKey.TextBoxText = Me.strPoSearching
                ' A detail key of zero means only the purchase order key is known, so
                ' FindPoDetailKey locates the row. Otherwise the detail key picks the exact line.
                If Me.lngPoDetailSearching = 0 Then
                    Call Me.FindPoDetailKey(Me.strPoSearching)
                Else
                    Me.grdInquiry.ActivateCell(NortaNix.SU.Fields.APPOL_PODetailKey.ToString, Me.lngPoDetailSearching.ToString, NortaNix.SU.Fields.APPOL_PurchaseOrderKey.ToString)
                End If
                Me.strPoSearching = ""
            ElseIf Me.strRequisitionSearching > "" Then
                Me.txtRequisitionKey.TextBoxText = Me.strRequisitionSearching
                If Me.lngReqDetailSearching = 0 Then
                    Call Me.FindReqDetailKey(Me.strRequisitionSearching)
                Else
                    Me.grdInquiry.ActivateCell(NortaNix.SU.Fields.APREQD_ReqDetailKey.ToString, Me.lngReqDetailSearching.ToString, NortaNix.SU.Fields.APREQD_ReqKey.ToString)
                End If
                Me.strRequisitionSearching = ""
            Else
                bolLoadInitialSort = True
            End If
            Call Me.ViewOptionChanged()
            Me.bolRedisplaying = False

            ' With no pending search, the grid scrolls to the top and the first row becomes
            ' active, if there is one.
            If bolLoadInitialSort Then
                Me.grdInquiry.ActiveRowScrollRegion.Scroll(Infragistics.Win.UltraWinGrid.RowScrollAction.Top)
                If Me.grdInquiry.Rows.Count > 0 Then
                    Me.grdInquiry.ActiveRow = Me.grdInquiry.Rows(0)
                End If
            End If

        Catch ex As Exception
            Call Me.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        Finally
            Call Me.FormBusy(False)
        End Try
    End Sub

    ''' <summary>
    ''' Drops the visible panel's changed flag, then collapses the detail pane and hides the Cancel
    ''' tool.
    ''' </summary>
    Protected Overrides Sub RecordCancel()
        Call Me.DataChanged(False)
        Me.splInquiry.Panel2Collapsed = True
        Call Me.ToolsDisplayCancel(False)
    End Sub

    ''' <summary>
    ''' After the preferences dialog, the grid's PreferencesSet flag is moved into
    ''' bolGridPreferencesSet and reset. EditAdditional then reapplies the preferences on the next
    ''' display.
    ''' </summary>
    Protected Overrides Sub ModuleSpecificOptions(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Try
            Select Case e.Tool.Key
                Case frmMaint.Tools.SetScreenPreferences.ToString
                    Call ScreenPreferencesSet(Me.mBusLayer, e.Tool.CaptionResolved, Me.grdInquiry, False)
                    Me.bolGridPreferencesSet = Me.grdInquiry.PreferencesSet
                    Me.grdInquiry.PreferencesSet = False
            End Select
        Catch ex As Exception
            Call Me.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        Finally
            Call Me.FormBusy(False, "")
        End Try
    End Sub

    ''' <summary>
    ''' GridVisiblePosition is passed by reference and advances only for visible columns, so calls
    ''' made in order pack the visible columns without gaps. Starting at 0 with visible, hidden,
    ''' visible, the two visible columns get positions 0 and 1 and the counter ends at 2. Errors are
    ''' logged, not raised.
    ''' </summary>
    Protected Overrides Sub SetupGridColumn(ByRef GridVisiblePosition As Integer, ByVal Visible As Boolean, ByVal Repeat As Boolean, ByVal suGrid1 As SuGrid, ByVal intGridColumnIndex As Integer)
        Dim ugcTemp As Infragistics.Win.UltraWinGrid.UltraGridColumn

        Try
            ugcTemp = suGrid1.DisplayLayout.Bands(0).Columns(intGridColumnIndex)
            ugcTemp.Hidden = Not Visible

            If Visible Then
                ugcTemp.Header.VisiblePosition = GridVisiblePosition
                GridVisiblePosition = GridVisiblePosition + 1
                ' The UserHidden tag marks a column this method hid. Showing the column again
                ' removes the tag.
                If EVDERELStrings.ToString(ugcTemp.Tag) = "UserHidden" Then
                    ugcTemp.Tag = Nothing
                End If
            Else
                ugcTemp.Tag = "UserHidden"
            End If

            ugcTemp = Nothing
        Catch ex As Exception
            Call Me.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' The Save tool is hidden whatever the argument is, because this screen only views records.
    ''' </summary>
    Private Sub ToolsDisplayCancel(ByVal Visible As Boolean)
        Me.barMenu.Tools.Item(frmMaint.Tools.Cancel.ToString).SharedProps.Visible = Visible
        Me.barMenu.Tools.Item(frmMaint.Tools.Save.ToString).SharedProps.Visible = False
    End Sub

    Private Sub grdInquiry_InitializeGroupByRow(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeGroupByRowEventArgs) Handles grdInquiry.InitializeGroupByRow
        ' Group colours are applied only for top-level group-by rows, not for nested groups.
        If Not e.Row.HasParent Then
            Me.grdInquiry.GroupByColors()
        End If
    End Sub

    Private Sub grdInquiry_SearchSelected(ByVal Sender As Object, ByVal e As JalnoRen.SasControls.GridEventArgs) Handles grdInquiry.SearchSelected
        Dim lngInvoiceKey As Integer
        Dim lngPoDetailKey As Integer
        Dim lngRequisitionDetailKey As Integer

        Try
            ' The three key columns are read from the selected row, and a zero value means that
            ' kind of document is absent.
            lngInvoiceKey = EVDERELNumbers.IntegerValue(e.Row.Cells.Item(NortaNix.SU.Fields.APINV_InvoiceID.ToString).Value)
            lngPoDetailKey = EVDERELNumbers.IntegerValue(e.Row.Cells.Item(NortaNix.SU.Fields.APPOL_PODetailKey.ToString).Value)
            lngRequisitionDetailKey = EVDERELNumbers.IntegerValue(e.Row.Cells.Item(NortaNix.SU.Fields.APREQD_ReqDetailKey.ToString).Value)

            ' Pending edits in the open detail panel are saved first. A Cancel answer leaves the
            ' current detail displayed and skips the new selection.
            If Me.MaintSave(True, False, False) = DialogResult.Cancel Then Exit Sub

            ' The invoice key wins over the purchase order line, and the purchase order line wins
            ' over the requisition line. If all three are zero, the pane is left as it was.
            If lngInvoiceKey <> 0 Then
                Me.splInquiry.Panel2Collapsed = False
                Call Me.ShowInvoice(lngInvoiceKey)
            ElseIf lngPoDetailKey <> 0 Then
                Me.splInquiry.Panel2Collapsed = False
                Call Me.ShowPO(lngPoDetailKey)
            ElseIf lngRequisitionDetailKey <> 0 Then
                Me.splInquiry.Panel2Collapsed = False
                Call Me.ShowRequisition(lngRequisitionDetailKey)
            End If

        Catch ex As Exception
            Call Me.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

End Class
