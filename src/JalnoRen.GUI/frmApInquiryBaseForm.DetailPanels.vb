' Drives the detail side of an accounts-payable inquiry form, where an invoice, purchase order or
' requisition record is loaded into a panel beside the inquiry grid. ShowInvoice, ShowPO and
' ShowRequisition hide the panels, size the splitter, set the form busy and call DataFind; the
' matching EditAdditional handler then sets which fields are editable, shows its panel and clears
' the busy state in its Finally block. After a successful save, the SaveDone handlers store the
' searched values in the shared fields (strInvoiceSearching, strPoSearching, lngPoDetailSearching,
' bolRedisplaying) and reload the main data control. The key text boxes either activate a grid
' cell when the found record's vendor matches txtVendorKey or reload the main control. Option
' Compare Text makes the string comparisons here, including Select Case Name, case-insensitive.
Option Compare Text
#Region "Imports"
Imports System.Data.SqlClient
Imports JalnoRen.SasControls
Imports NortaNix
Imports EVDEREL
Imports Infragistics.Win.UltraWinGrid
#End Region

Partial Public Class frmApInquiryBaseForm
    Inherits frmApMaint

    '++++++++++++++++++++++++++++++++++++++++++++++++++++++
    'Invoices
    Private Sub dcInvoice_EditAdditional(ByVal Sender As Object, ByVal e As JalnoRen.SasControls.DataEventArgs) Handles dcInvoice.EditAdditional
        Try
            ' A blank PO number disables the box. Otherwise it stays enabled but read-only, so the
            ' text can't be typed over while the box remains active for its SearchClick handler.
            If txtPurchaseOrder.TextBoxText = "" Then
                txtPurchaseOrder.Editable = False
            Else
                txtPurchaseOrder.Editable = True
                txtPurchaseOrder.TextBoxReadOnly = True
            End If
            ' Fields unlock only when all three hold: the detail row is Posted, the Check table
            ' has no rows and the invoice's Void is DBNull. For example, a posted invoice with one
            ' check row stays locked. And does not short-circuit, so Rows(0) of both tables is
            ' read every time. A missing row throws, lands in the Catch, and leaves the field
            ' states unchanged.
            If BooleanValue(dcInvoice.EditDataSet.Tables(SU.Tables.InvoiceDetail.ToString).Rows(0), SU.Fields.Posted.ToString) = True And dcInvoice.EditDataSet.Tables(SU.Tables.Check.ToString).Rows.Count = 0 And dcInvoice.EditDataSet.Tables(SU.Tables.Invoice.ToString).Rows(0).Item(SU.Fields.Void.ToString) Is DBNull.Value Then
                SetEditableInvoiceFields(True)
            Else
                SetEditableInvoiceFields(False)
            End If
            panInvoice.Visible = True
            ' Reopens the panel scrolled to the top, whatever record was shown before.
            panInvoice.VerticalScroll.Value = 0
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            ' Clears the busy state that ShowInvoice set before DataFind, even when the setup
            ' above failed.
            FormBusy(False, "")
        End Try
    End Sub

    Private Sub dcInvoice_SaveDone(ByVal Sender As Object, ByVal e As JalnoRen.SasControls.UpdateEventArgs) Handles dcInvoice.SaveDone
        SaveDone(e)
        ' Reloads only when the save reported no error. The invoice number and bolRedisplaying are
        ' set before the main control's DataFind runs again on its own current key.
        If e.ErrorNumber = 0 Then
            strInvoiceSearching = txtInvoiceNumber.TextBoxText
            bolRedisplaying = True
            FormBusy(True, "Loading...")
            dcMainDataControl.DataFind(dcMainDataControl.PrimaryKey)
        End If
    End Sub

    Private Sub txtInvoiceKey_TextBoxValidated(ByVal sender As Object, ByVal e As JalnoRen.SasControls.DataValidationArgs) Handles txtInvoiceKey.TextBoxValidated
        Try
            ' The vendor check compares text. A match only moves the grid to the invoice. A
            ' different vendor reloads the main control with the search row's InvoiceDetailKey,
            ' and the typed key is kept in strInvoiceSearching across that load.
            If e.ValidateCode = ValidationCodes.HasData Then
                If txtInvoiceKey.SearchDataRow IsNot Nothing Then
                    If txtInvoiceKey.SearchDataRow.Item(SU.Fields.VendorKey.ToString).ToString = txtVendorKey.TextBoxText Then
                        grdInquiry.ActivateCell(SU.Fields.InvoiceKey.ToString, txtInvoiceKey.TextBoxText, SU.Fields.InvoiceKey.ToString)
                    Else
                        strInvoiceSearching = txtInvoiceKey.TextBoxText
                        FormBusy(True, "Loading...")
                        ' CType throws if the column is DBNull; the Catch logs it and nothing is
                        ' loaded.
                        dcMainDataControl.DataFind(CType(txtInvoiceKey.SearchDataRow.Item(SU.Fields.InvoiceDetailKey.ToString), Integer))
                    End If
                End If
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    '++++++++++++++++++++++++++++++++++++++++++++++++++++++
    'Purchase Orders
    Private Sub chkCancelled_CheckStateChangedByUser(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCancelled.CheckStateChangedByUser
        If Me.DesignMode Then Exit Sub
        Dim MustBalance As Decimal
        ' Cancelling clears any pending adjustment and locks it, so a cancelled line can't also be
        ' adjusted.
        If chkCancelled.Checked Then
            txtAdjustment.NewData()
            txtAdjustment.Editable = False
        Else
            txtAdjustment.Editable = True
            ' When the line was cancelled on load and the user unchecks it, the open balance is
            ' read back from the database. Example: Amount 500 and PostedInvoiceAmount 320 give a
            ' detail balance of 180, and the PO balance becomes its original value plus 180.
            ' Unchecking a box checked in this session simply restores both balances to their
            ' original text.
            If chkCancelled.OriginalChecked = True Then
                Dim drBalance As DataRow = BusLayer.GetDataRow(SU.Procedures.Select.PurchaseOrderDetailBalance.ToString, New SqlParameter("@PurchaseOrderDetailKey", dcPurchaseOrder.PrimaryKey), New SqlParameter("@InvoiceKey", DBNull.Value))
                    ' The second column name is built by prefixing "Posted" to the InvoiceAmount
                    ' field name.
                    MustBalance = DecimalValue(drBalance, SU.Fields.Amount.ToString) - DecimalValue(drBalance, "Posted" & SU.Fields.InvoiceAmount.ToString)
                    txtPurchaseOrderDetailBalance.NewData(MustBalance, ValidationCodes.HasData)
                    txtPurchaseOrderBalance.ChangeData(DecimalValue(txtPurchaseOrderBalance.OriginalText) + MustBalance, ValidationCodes.HasData)
            Else
                txtPurchaseOrderBalance.ChangeData(DecimalValue(txtPurchaseOrderBalance.OriginalText), ValidationCodes.HasData)
                txtPurchaseOrderDetailBalance.ChangeData(DecimalValue(txtPurchaseOrderDetailBalance.OriginalText), ValidationCodes.HasData)
            End If
        End If
    End Sub

    Private Sub txtPurchaseOrder_SearchClick(ByVal Sender As Object, ByVal e As System.EventArgs) Handles txtPurchaseOrder.SearchClick
        If Me.DesignMode Then Exit Sub
        Dim strPOField As SU.Fields
        Dim intPOKey As Integer
        Try
            ' The PO key is read from the loaded invoice row and converted implicitly; a DBNull
            ' there throws and is logged.
            intPOKey = dcInvoice.EditDataSet.Tables(SU.Tables.Invoice.ToString).Rows(0).Item(SU.Fields.PurchaseOrderKey.ToString)
            ' On the rebate inquiry form the grid cell used is PurchaseOrderDetailKey rather than
            ' the PO number.
            Select Case Name
                Case SU.Forms.frmApRebateInquiry.ToString
                    strPOField = SU.Fields.PurchaseOrderDetailKey
                Case Else
                    strPOField = SU.Fields.PurchaseOrderNumber
            End Select
            grdInquiry.ActivateCell(SU.Fields.PurchaseOrderKey.ToString, intPOKey.ToString, strPOField.ToString)
            ShowPO(intPOKey)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub txtPurchaseOrderKey_TextBoxKeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPurchaseOrderKey.TextBoxKeyUp
        ' Only on the rebate inquiry form with QuickTab on, Tab (or Enter when EnterIntoTab is
        ' set) validates the key at once instead of waiting for focus to leave.
        If Name = SU.Forms.frmApRebateInquiry.ToString And SystemSettings.QuickTab Then
            If e.KeyCode = Keys.Tab Or (e.KeyCode = Keys.Enter And SystemSettings.EnterIntoTab) Then txtPurchaseOrderKey.ValidateControl()
        End If
    End Sub

    Private Sub txtPurchaseOrderKey_TextBoxValidated(ByVal sender As Object, ByVal e As JalnoRen.SasControls.DataValidationArgs) Handles txtPurchaseOrderKey.TextBoxValidated
        If Me.DesignMode Then Exit Sub
        Try
            If e.ValidateCode = ValidationCodes.HasData Then
                If txtPurchaseOrderKey.SearchDataRow IsNot Nothing Then
                    ' A PurchaseOrderKey of 0 in the search row means no key to jump to, so the
                    ' detail key is looked up by the typed text through FindPoDetailKey.
                    ' strPoSearching is cleared afterwards because it only needs to survive a
                    ' reload.
                    lngPoDetailSearching = IntegerValue(txtPurchaseOrderKey.SearchDataRow, SU.Fields.PurchaseOrderKey.ToString)
                    If txtPurchaseOrderKey.SearchDataRow.Item(SU.Fields.VendorKey.ToString).ToString = txtVendorKey.TextBoxText Then
                        If lngPoDetailSearching = 0 Then
                            strPoSearching = txtPurchaseOrderKey.TextBoxText
                            FindPoDetailKey(strPoSearching)
                        Else
                            grdInquiry.ActivateCell(SU.Fields.PurchaseOrderKey.ToString, lngPoDetailSearching.ToString, SU.Fields.PurchaseOrderNumber.ToString)
                        End If
                        strPoSearching = ""
                    Else
                        ' For another vendor the typed PO text is kept, the vendor box is set from
                        ' the search row, and the main control reloads on the vendor box's primary
                        ' key.
                        strPoSearching = txtPurchaseOrderKey.TextBoxText
                        txtVendorKey.TextBoxText = txtPurchaseOrderKey.SearchDataRow.Item(SU.Fields.VendorKey.ToString).ToString
                        FormBusy(True, "Loading...")
                        dcMainDataControl.DataFind(IntegerValue(txtVendorKey.PrimaryKeyValue))
                    End If
                Else
                    ' Text that matched nothing is replaced with "Invalid Entry" and a NoData
                    ' code.
                    If txtPurchaseOrderKey.TextBoxText <> "" Then
                        txtPurchaseOrderKey.ChangeData(DBNull.Value, "", "Invalid Entry", "", ValidationCodes.NoData)
                    End If
                End If
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub dcPurchaseOrder_EditAdditional(ByVal Sender As Object, ByVal e As JalnoRen.SasControls.DataEventArgs) Handles dcPurchaseOrder.EditAdditional
        Try
            ' PO fields unlock only when the first InvoiceDetail row in the PO data set is Posted.
            ' A missing row throws and is logged.
            If BooleanValue(dcPurchaseOrder.EditDataSet.Tables(SU.Tables.InvoiceDetail.ToString).Rows(0), SU.Fields.Posted.ToString) Then
                SetEditablePoFields(True)
            Else
                SetEditablePoFields(False)
            End If
            panPurchaseOrder.Visible = True
            panPurchaseOrder.VerticalScroll.Value = 0
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            ' Clears the busy state set by ShowPO.
            FormBusy(False, "")
        End Try
    End Sub

    Private Sub dcPurchaseOrder_SaveAdditional(ByVal Sender As Object, ByVal e As JalnoRen.SasControls.DataEventArgs) Handles dcPurchaseOrder.SaveAdditional
        ' Acts only when the cancelled state differs from the loaded one. Cancelling stamps
        ' CancelDate with the current time and clears VendorRating. Uncancelling clears CancelDate
        ' only and leaves VendorRating as it is.
        If chkCancelled.OriginalChecked <> chkCancelled.Checked Then
            If chkCancelled.Checked Then
                e.SelectedDataRow.Item(SU.Fields.CancelDate.ToString) = Date.Now
                e.SelectedDataRow.Item(SU.Fields.VendorRating.ToString) = DBNull.Value
            Else
                e.SelectedDataRow.Item(SU.Fields.CancelDate.ToString) = DBNull.Value
            End If
        End If
    End Sub

    Private Sub dcPurchaseOrder_SaveDone(ByVal Sender As Object, ByVal e As JalnoRen.SasControls.UpdateEventArgs) Handles dcPurchaseOrder.SaveDone
        SaveDone(e)
        If e.ErrorNumber = 0 Then
            ' Keeps both the PO number and the saved PO control's key before the main control
            ' reloads on its current key.
            strPoSearching = txtPurchaseOrderNumber.TextBoxText
            lngPoDetailSearching = dcPurchaseOrder.PrimaryKey
            bolRedisplaying = True
            FormBusy(True, "Loading...")
            dcMainDataControl.DataFind(dcMainDataControl.PrimaryKey)
        End If
    End Sub

    Private Sub txtAdjustment_TextBoxTextChanged(ByVal Sender As Object, ByVal e As System.EventArgs) Handles txtAdjustment.TextBoxTextChanged
        If Me.DesignMode Then Exit Sub
        ' Each total is its original text plus the adjustment, not the current value plus it, so
        ' repeated edits don't accumulate. Example: original detail amount 1000 and balance 400;
        ' typing 50 gives 1050 and 450, and changing it to 20 gives 1020 and 420.
        txtPurchaseOrderDetailAmount.ChangeData(DecimalValue(txtPurchaseOrderDetailAmount.OriginalText) + txtAdjustment.TextBoxValue, ValidationCodes.HasData)
        txtPurchaseOrderDetailBalance.ChangeData(DecimalValue(txtPurchaseOrderDetailBalance.OriginalText) + txtAdjustment.TextBoxValue, ValidationCodes.HasData)
        txtPurchaseOrderAmount.ChangeData(DecimalValue(txtPurchaseOrderAmount.OriginalText) + txtAdjustment.TextBoxValue, ValidationCodes.HasData)
        txtPurchaseOrderBalance.ChangeData(DecimalValue(txtPurchaseOrderBalance.OriginalText) + txtAdjustment.TextBoxValue, ValidationCodes.HasData)
        txtAdjustment.BeforeEdit = txtAdjustment.TextBoxText
    End Sub

    '++++++++++++++++++++++++++++++++++++++++++++++++++++++
    'Requisitions
    Private Sub dcRequisition_EditAdditional(ByVal Sender As Object, ByVal e As JalnoRen.SasControls.DataEventArgs) Handles dcRequisition.EditAdditional
        Try
            ' Same rule as the invoice PO box: blank disables, filled is enabled but read-only.
            If txtReqPoNumber.TextBoxText = "" Then
                txtReqPoNumber.Editable = False
            Else
                txtReqPoNumber.Editable = True
                txtReqPoNumber.TextBoxReadOnly = True
            End If
            ToolsDisplayCancel(True)
            Dim intTop As Integer
            ' intTop starts at the approvals grid and is passed ByRef, so approvals, comments and
            ' bids are stacked downward in that order; a hidden grid takes no space.
            intTop = grdRequisitionApprovals.Top
            GridLocation(grdRequisitionApprovals, intTop, 4)
            GridLocation(grdComments, intTop, 3)
            GridLocation(grdRequisitionBids, intTop, 3)
            txtRequisitionNumber.Focus()
            panRequisition.Visible = True
            panRequisition.VerticalScroll.Value = 0
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            FormBusy(False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Height is (row count + RowAdd) times the first row's height. Example: 3 rows, RowAdd 4 and a
    ''' row height of 20 give 140, and the next grid starts 146 below this one. An empty grid is
    ''' hidden and intTop is not advanced.
    ''' </summary>
    Private Sub GridLocation(ByVal grd As JalnoRen.SasControls.SuGrid, ByRef intTop As Integer, ByVal RowAdd As Integer)
        'This positions the grids
        Try
            If grd.DataView.Count > 0 Then
                grd.Visible = True
                grd.Height = (grd.DataView.Count + RowAdd) * grd.Rows(0).Height
                grd.Top = intTop
                intTop = intTop + grd.Height + 6
            Else
                grd.Visible = False
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub txtRequisitionKey_TextBoxKeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRequisitionKey.TextBoxKeyUp
        ' Same QuickTab shortcut as the PO key, but on the requisition inquiry form.
        If Name = SU.Forms.frmApRequisitionInquiry.ToString And SystemSettings.QuickTab Then
            If e.KeyCode = Keys.Tab Or (e.KeyCode = Keys.Enter And SystemSettings.EnterIntoTab) Then txtRequisitionKey.ValidateControl()
        End If
    End Sub

    Private Sub txtRequisitionKey_TextBoxValidated(ByVal sender As Object, ByVal e As JalnoRen.SasControls.DataValidationArgs) Handles txtRequisitionKey.TextBoxValidated
        Try
            If e.ValidateCode = ValidationCodes.HasData Then
                If txtRequisitionKey.SearchDataRow IsNot Nothing Then
                    ' A RequisitionKey of 0 falls back to FindReqDetailKey on the typed text.
                    ' Otherwise the grid is moved to that requisition. For another vendor, the
                    ' main control reloads with the search row's InvoiceDetailKey, and the typed
                    ' text is kept.
                    lngReqDetailSearching = IntegerValue(txtRequisitionKey.SearchDataRow, SU.Fields.RequisitionKey.ToString)
                    If txtRequisitionKey.SearchDataRow.Item(SU.Fields.VendorKey.ToString).ToString = txtVendorKey.TextBoxText Then
                        If lngReqDetailSearching = 0 Then
                            strRequisitionSearching = txtRequisitionKey.TextBoxText
                            FindReqDetailKey(strRequisitionSearching)
                        Else
                            grdInquiry.ActivateCell(SU.Fields.RequisitionKey.ToString, lngReqDetailSearching.ToString, SU.Fields.RequisitionDetailKey.ToString)
                        End If
                        strRequisitionSearching = ""
                    Else
                        strRequisitionSearching = txtRequisitionKey.TextBoxText
                        FormBusy(True, "Loading...")
                        dcMainDataControl.DataFind(CType(txtRequisitionKey.SearchDataRow.Item(SU.Fields.InvoiceDetailKey.ToString), Integer))
                    End If
                Else
                    If txtRequisitionKey.TextBoxText <> "" Then
                        txtRequisitionKey.ChangeData(DBNull.Value, "", "Invalid Entry", "", ValidationCodes.NoData)
                    End If
                End If
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub txtReqPoNumber_SearchClick(ByVal Sender As Object, ByVal e As System.EventArgs) Handles txtReqPoNumber.SearchClick
        If Me.DesignMode Then Exit Sub
        Dim dtvReq As DataView
        Dim strReqPoField As SU.Fields
        Dim intSelectedPo As Integer
        Try
            ' A separate DataView over the grid's table lets the filter and sort below run without
            ' changing the grid's own view.
            dtvReq = New DataView
            dtvReq.Table = grdInquiry.DataView.Table
            Select Case Name
                Case SU.Forms.frmApRebateInquiry.ToString
                    ' The rebate form takes any row with a PO. Other forms require the typed PO
                    ' number, with apostrophes doubled for the filter literal, so O'Brien becomes
                    ' 'O''Brien'.
                    dtvReq.RowFilter = SU.Fields.PurchaseOrderKey.ToString & ">0"
                    strReqPoField = SU.Fields.PurchaseOrderDetailKey
                Case Else
                    dtvReq.RowFilter = SU.Fields.PurchaseOrderNumber.ToString & "='" & Replace(txtReqPoNumber.TextBoxText, "'", "''") & "' And " & SU.Fields.PurchaseOrderKey.ToString & ">0"
                    strReqPoField = SU.Fields.PurchaseOrderNumber
            End Select
            If dtvReq.Count > 0 Then
                ' Sorting by PurchaseOrderKey makes the lowest matching key the one shown.
                dtvReq.Sort = SU.Fields.PurchaseOrderKey.ToString
                intSelectedPo = dtvReq.Item(0).Item(SU.Fields.PurchaseOrderKey.ToString)
                grdInquiry.ActivateCell(SU.Fields.PurchaseOrderKey.ToString, intSelectedPo.ToString, strReqPoField.ToString)
                ShowPO(intSelectedPo)
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    '++++++++++++++++++++++++++++++++++++++++++++++++++++++
    'Main
    Private Sub txtViewOption_TextBoxValidated(ByVal sender As System.Object, ByVal e As JalnoRen.SasControls.DataValidationArgs) Handles txtViewOption.TextBoxValidated
        ' Any validated view option is passed to the overridable hook.
        ViewOptionChanged()
    End Sub

    ''' <summary>
    ''' This hook and the three view hooks below are empty here, so this form does nothing until a
    ''' derived form overrides them.
    ''' </summary>
    Protected Overridable Sub ViewOptionChanged()

    End Sub

    Protected Overridable Sub InvoiceView()

    End Sub

    Protected Overridable Sub PurchaseOrderView()

    End Sub

    Protected Overridable Sub RequisitionView()

    End Sub

    Private Sub SetEditableInvoiceFields(ByVal DoEdit As Boolean)
        'Sets fields to locked or editable
        Try
            ' When SystemSettings.Accrual is off, the date, line description and chart account
            ' also follow DoEdit. Enabling restricts the account lookup to AllowEntry true,
            ' ChartTypeKey "9" and, when the current account has one, the same NominalCode.
            If Not SystemSettings.Accrual Then
                txtInvoiceDate.Editable = DoEdit
                txtInvoiceDetailDescription.Editable = DoEdit
                ControlEditable(txtChartOfAccountNumber, DoEdit, DoEdit, False)
                If DoEdit = True Then
                    txtChartOfAccountNumber.ColumnFilterAdd(SU.Fields.AllowEntry.ToString, FilterComparisionOperator.Equals, True, True)
                    txtChartOfAccountNumber.ColumnFilterAdd(SU.Fields.ChartTypeKey.ToString, FilterComparisionOperator.Equals, "9", True)
                    Dim strNominalCode As String = StringValue(txtChartOfAccountNumber.SearchDataRow, SU.Fields.NominalCode.ToString)
                    If strNominalCode <> "" Then
                        txtChartOfAccountNumber.ColumnFilterAdd(SU.Fields.NominalCode.ToString, FilterComparisionOperator.Equals, strNominalCode, True)
                    End If
                End If
            End If
            txtDueDate.Editable = DoEdit
            txtCheckSequence.Editable = DoEdit
            txtInvoiceDescription.Editable = DoEdit
            ' Cancel is always shown; Save is shown only while the fields are editable.
            barMenu.Tools(frmMaint.Tools.Cancel.ToString).SharedProps.Visible = True
            barMenu.Tools(frmMaint.Tools.Save.ToString).SharedProps.Visible = DoEdit
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub ShowInvoice(ByVal intInvoiceDetailKey As Integer)
        Try
            HidePanels()
            ' Sizes the right pane to the header group plus a 40-pixel margin. Example: width
            ' 1200, header width 700 and left 10 give a splitter distance of 450. If the form is
            ' too narrow, the distance is 0.
            If splInquiry.Width > grpInvoiceHeader.Width + grpInvoiceHeader.Left + 40 Then
                splInquiry.SplitterDistance = splInquiry.Width - (grpInvoiceHeader.Width + grpInvoiceHeader.Left + 40)
            Else
                splInquiry.SplitterDistance = 0
            End If
            ' Busy stays on until dcInvoice_EditAdditional clears it in its Finally.
            FormBusy(True, "Loading...")
            dcInvoice.DataFind(intInvoiceDetailKey)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Protected Sub ShowPO(ByVal intPurchaseOrderDetailKey As Integer)
        Try
            HidePanels()
            If splInquiry.Width > grpPoHeader.Width + grpPoHeader.Left + 40 Then
                splInquiry.SplitterDistance = splInquiry.Width - (grpPoHeader.Width + grpPoHeader.Left + 40)
            Else
                splInquiry.SplitterDistance = 0
            End If
            FormBusy(True, "Loading...")
            dcPurchaseOrder.DataFind(intPurchaseOrderDetailKey)
            ' Each PO display starts with an empty adjustment box.
            txtAdjustment.TextBoxText = ""
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Protected Sub ShowRequisition(ByVal intRequisitionDetailKey As Integer)
        Try
            HidePanels()
            ' Same splitter sizing as ShowInvoice, using the requisition header group.
            If splInquiry.Width > grpRequisitionHeader.Width + grpRequisitionHeader.Left + 40 Then
                splInquiry.SplitterDistance = splInquiry.Width - (grpRequisitionHeader.Width + grpRequisitionHeader.Left + 40)
            Else
                splInquiry.SplitterDistance = 0
            End If
            FormBusy(True, "Loading...")
            dcRequisition.DataFind(intRequisitionDetailKey)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

End Class
