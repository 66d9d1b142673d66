' Saves a purchase order header and its detail lines from a DataSet and can attach selected
' requisition lines to the order. Validation runs first on in-memory data: the batch, the expected
' date and the detail totals. Every write then happens inside one serializable transaction. A
' header with key 0 is inserted. An existing header is updated, and its stored lines are compared
' with the in-memory lines to delete or update them before any unkeyed lines are inserted. On
' commit the caller's DataSet is replaced with a fresh read; on failure the transaction is rolled
' back and the exception goes to CatchError.
Option Compare Text

Imports System.Data.SqlClient
Imports SU = NortaNix.SU
Imports JalnoRen.Data

Partial Public Class WebLink
    Inherits SasBusiness

    Partial Public Class AccountsPayable
        Inherits WebLink

        ''' <summary>
        ''' dsPO is ByRef because a successful save replaces it with a reloaded copy. Table 0 holds
        ''' the header row and the PODetail table holds the lines. dsReq may be Nothing; when it is
        ''' set, its table 0 supplies requisition lines, and only rows whose Selected column is True
        ''' are linked.
        ''' </summary>
        Public Sub UpdatePurchaseOrder(ByRef dsPO As DataSet, ByVal dsReq As DataSet)
            If Not LoggedIn() Then
                Throw New Exception("Could not save.")
            End If
            ' The connection is created here but opened only after all validation passes, so
            ' failed checks never touch it; the outer Finally closes and disposes it on every
            ' path.
            Dim oCn As New SqlConnection(ConnectionString)
            Dim oTransact As SqlClient.SqlTransaction = Nothing
            ' Holds the sentinel -999 until a detail-line delete replaces it with the stored
            ' procedure's result.
            Dim UpdateResults As New NortaNix.UpdateResults(-999, "Unknown Error")
            Dim clsSecurity As Security = Nothing
            Dim clsGL As GeneralLedger = Nothing

            ' This outer block has no Catch; it exists only so the Finally below releases the
            ' connection and any helper objects still held, including after the early Exit Sub.
            Try
                Dim oPOBatch As System.Data.DataRow
                Dim drPO As DataRow
                Dim intPOBatchKey, intPOKey, intPOLineKey, intRequisitionLineKey As Integer
                Dim dtProcMonth, dtExpected As DateTime
                Dim objData(), objReq() As System.Data.SqlClient.SqlParameter
                Dim dsReqLines As DataSet
                Dim blnSetGLPostingRequest As Boolean
                Dim blnAPDataEntryEmployeeSelection, blnPercent, blnNonPercent As Boolean
                Dim decLineTotal As Decimal

                ' Errors from here on are caught below, where the transaction is rolled back if it
                ' has been started, and the exception is then passed to CatchError.
                Try
                    'Validate header entries
                    If dsPO.Tables(0).Rows.Count = 0 Then
                        ' An empty header table cannot be saved, so it is rejected before any row
                        ' is read.
                        Throw New Exception("Could not save.")
                    End If
                    drPO = dsPO.Tables(0).Rows(0)

                    clsSecurity = New Security(UserKey, _SourceIP, _DatabasePath, _AppUserPassword)
                    ' This access flag later decides whether the header save asks for a GL posting
                    ' request.
                    blnAPDataEntryEmployeeSelection = clsSecurity.UserAccess(Security.AccessOptions.AllowAPDataEntryEmployeeSelection)
                    intPOBatchKey = EVDEREL.EVDERELNumbers.IntegerValue(drPO, SU.Fields.POBatchKey.ToString)
                    oPOBatch = GetDataRow(SU.Procedures.Select.POBatch.ToString, "@Key", intPOBatchKey)
                    ' When the batch fails validation, the method returns without saving; the
                    ' Finally still disposes clsSecurity, while clsGL is still Nothing at this
                    ' point.
                    If Not ValidatePOBatch(oPOBatch) Then
                        Exit Sub
                    End If

                    Try
                        ' A processing month that cannot be converted to a date is reported as
                        ' invalid data rather than as a conversion error.
                        dtProcMonth = CDate(oPOBatch(SU.Fields.ProcessingMonth.ToString))
                    Catch ex As Exception
                        Throw New InvalidDataError(InvalidDataError.DataException.InvalidData, "Invalid Processing Month.")
                    End Try
                    clsGL = New GeneralLedger(UserKey, _SourceIP, _DatabasePath, _AppUserPassword)
                    If drPO(SU.Fields.POExpectedDate.ToString) Is DBNull.Value Then
                        Throw New InvalidDataError(InvalidDataError.DataException.InvalidData, "Invalid Expected Date.")
                    End If
                    dtExpected = EVDEREL.EVDERELDates.DateValue(drPO(SU.Fields.POExpectedDate.ToString))
                    ' The expected date may lie no more than two months before today and no later
                    ' than the general ledger's maximum date. For example, if today is the 20th of
                    ' a month, the earliest accepted date is the 20th two months back.
                    If dtExpected < Date.Today.AddMonths(-2) Or dtExpected > clsGL.MaximumDate Then
                        Throw New InvalidDataError(InvalidDataError.DataException.InvalidData, "Invalid Expected Date.")
                    End If
                    ' The extra fiscal-year check runs only when the expected date falls in a
                    ' different month from the batch's processing month.
                    If EVDEREL.EVDERELDates.FirstOfMonth(dtExpected) <> EVDEREL.EVDERELDates.DateValue(oPOBatch(SU.Fields.ProcessingMonth.ToString)) Then
                        ' The lookup is keyed by the processing month; the expected date is
                        ' accepted only if it lies between the first returned row's begin and end
                        ' dates, and an empty result raises nothing.
                        Dim dv As DataView = GetDataView(SU.Procedures.LookUp.GLFiscalYear.ToString, "@ProcessingMonth", oPOBatch(SU.Fields.ProcessingMonth.ToString))
                        For Each rvTest As DataRowView In dv
                            If dtExpected >= EVDEREL.EVDERELDates.DateValue(rvTest(SU.Fields.FiscalYearBegin.ToString)) And dtExpected <= EVDEREL.EVDERELDates.DateValue(rvTest(SU.Fields.FiscalYearEnd.ToString)) Then
                                Exit For
                            End If
                            Throw New InvalidDataError(InvalidDataError.DataException.InvalidData, "Date Expected is in a different fiscal year than batch Processing Month.")
                        Next
                    End If
                    'If account entry mode is enabled, validate that header amount and detail amounts match.
                    decLineTotal = 0
                    blnPercent = False
                    blnNonPercent = False
                    ' Rows marked Deleted are skipped because their current values cannot be read.
                    ' Only lines flagged as purchasing-account lines count toward the total and
                    ' toward the percent checks.
                    For Each oRow As DataRow In dsPO.Tables(SU.Tables.PODetail.ToString).Rows
                        If oRow.RowState <> DataRowState.Deleted Then
                            If EVDEREL.EVDERELMisc.BooleanValue(oRow, SU.Fields.PurchasingAccount.ToString) Then
                                decLineTotal += EVDEREL.EVDERELNumbers.DecimalValue(oRow, SU.Fields.PODetailAmount.ToString)
                                ' A line whose unit is "%" sets the percent flag; any other unit
                                ' on a counted line sets the non-percent flag.
                                If EVDEREL.EVDERELStrings.StringValue(oRow, SU.Fields.Unit.ToString) = "%" Then
                                    blnPercent = True
                                Else
                                    blnNonPercent = True
                                End If
                            End If
                        End If
                    Next
                    ' The header total must equal the sum exactly. For example, counted lines of
                    ' 60.00 and 40.00 pass only with a header total of 100.00.
                    If EVDEREL.EVDERELNumbers.DecimalValue(drPO, SU.Fields.POTotal.ToString) <> decLineTotal Then
                        Throw New InvalidDataError(InvalidDataError.DataException.InvalidData, "Detail amounts do not add up to header amount.")
                    End If

                    ' At least one counted non-percent line is required whenever a percent line is
                    ' present.
                    If blnPercent And Not blnNonPercent Then
                        Throw New InvalidDataError(InvalidDataError.DataException.InvalidData, "Detail contains only percent lines.")
                    End If
                    'split lines that have percent added 10/07/08
                    If blnPercent Then
                        ' The split runs after the total check and before any save, so the save
                        ' loops below work on the split rows.
                        Me.SplitDataEntryDetailPO(dsPO.Tables(SU.Tables.PODetail.ToString))
                    End If
                    blnSetGLPostingRequest = False
                    ' Users allowed to choose employees during AP data entry save without setting
                    ' a GL posting request; all other users set one.
                    If Not blnAPDataEntryEmployeeSelection Then
                        blnSetGLPostingRequest = True
                    End If
                    ' The helpers are released before the transaction opens and set to Nothing, so
                    ' the Finally does not dispose them a second time.
                    clsGL.Dispose()
                    clsGL = Nothing
                    clsSecurity.Dispose()
                    clsSecurity = Nothing
                    intPOKey = EVDEREL.EVDERELNumbers.IntegerValue(drPO, SU.Fields.POKey.ToString)
                    oCn.Open()
                    ' Serializable isolation covers the header save, the line deletes and updates,
                    ' the line inserts and the requisition links, so either all of them commit or
                    ' none do.
                    oTransact = oCn.BeginTransaction(IsolationLevel.Serializable)
                    ' A key of 0 means a new order. The insert procedure returns the new key,
                    ' which the detail inserts and requisition links below depend on.
                    If intPOKey = 0 Then
                        '   CreatedBy/CreatedOn processing added 4/2/2012
                        ReDim objData(9)
                        objData(0) = New SqlParameter("@" & SU.Fields.POBatchKey.ToString, drPO(SU.Fields.POBatchKey.ToString))
                        objData(1) = New SqlParameter("@" & SU.Fields.PurchasingAgentKey.ToString, drPO(SU.Fields.PurchasingAgentKey.ToString))
                        objData(2) = New SqlParameter("@" & SU.Fields.PONumber.ToString, drPO(SU.Fields.PONumber.ToString))
                        objData(3) = New SqlParameter("@Set" & SU.Fields.GLPostingRequestKey.ToString, blnSetGLPostingRequest)
                        objData(4) = New SqlParameter("@" & SU.Fields.VendorKey.ToString, drPO(SU.Fields.VendorKey.ToString))
                        objData(5) = New SqlParameter("@" & SU.Fields.ShiptoAddress.ToString, drPO(SU.Fields.ShiptoAddress.ToString))
                        objData(6) = New SqlParameter("@" & SU.Fields.BillToKey.ToString, drPO(SU.Fields.BillToKey.ToString))
                        objData(7) = New SqlParameter("@" & SU.Fields.ShiptoKey.ToString, drPO(SU.Fields.ShiptoKey.ToString))
                        objData(8) = New SqlParameter("@" & SU.Fields.POExpectedDate.ToString, drPO(SU.Fields.POExpectedDate.ToString))
                        objData(9) = New SqlParameter("@CurrentUserKey", NortaNix.SystemSettings.CurrentUserKey)

                        intPOKey = EVDEREL.EVDERELNumbers.IntegerValue(ExecuteScalar(SU.Procedures.Insert.PurchaseOrder.ToString, objData, oTransact))
                    Else
                        ' The stored lines are read inside the transaction so the comparison below
                        ' works against the same data the writes will change.
                        dsReqLines = GetDataSet(SU.Procedures.Select.PurchaseOrder.ToString, New SqlParameter() {New SqlParameter("@Key", intPOKey)}, CommandType.StoredProcedure, oTransact)
                        ReDim objData(11)
                        objData(0) = New SqlParameter("@" & SU.Fields.POKey.ToString, intPOKey)
                        objData(1) = New SqlParameter("@" & SU.Fields.PurchasingAgentKey.ToString, drPO(SU.Fields.PurchasingAgentKey.ToString))
                        objData(2) = New SqlParameter("@" & SU.Fields.PONumber.ToString, drPO(SU.Fields.PONumber.ToString))
                        objData(3) = New SqlParameter("@Set" & SU.Fields.GLPostingRequestKey.ToString, blnSetGLPostingRequest)
                        objData(4) = New SqlParameter("@" & SU.Fields.VendorKey.ToString, drPO(SU.Fields.VendorKey.ToString))
                        objData(5) = New SqlParameter("@" & SU.Fields.ShiptoAddress.ToString, drPO(SU.Fields.ShiptoAddress.ToString))
                        objData(6) = New SqlParameter("@" & SU.Fields.BillToKey.ToString, drPO(SU.Fields.BillToKey.ToString))
                        objData(7) = New SqlParameter("@" & SU.Fields.ShiptoKey.ToString, drPO(SU.Fields.ShiptoKey.ToString))
                        objData(8) = New SqlParameter("@" & SU.Fields.POExpectedDate.ToString, drPO(SU.Fields.POExpectedDate.ToString))
                        ' The original CreatedBy and CreatedOn values are passed back with the
                        ' update; the same pattern is used for line updates, deletes and
                        ' requisition links.
                        objData(9) = New SqlParameter("@Original_" & SU.Fields.CreatedBy.ToString, drPO(SU.Fields.CreatedBy.ToString))
                        objData(10) = New SqlParameter("@Original_" & SU.Fields.CreatedOn.ToString, drPO(SU.Fields.CreatedOn.ToString))
                        objData(11) = New SqlParameter("@CurrentUserKey", NortaNix.SystemSettings.CurrentUserKey)
                        intPOKey = EVDEREL.EVDERELNumbers.IntegerValue(ExecuteScalar(SU.Procedures.Update.PurchaseOrder.ToString, objData, oTransact))
                        ' The view's default row state filter shows only current rows, so an
                        ' in-memory line marked Deleted does not match and its stored copy is
                        ' deleted below.
                        Dim mvPODetail As DataView = New DataView(dsPO.Tables(SU.Tables.PODetail.ToString))
                        For Each oRow As DataRow In dsReqLines.Tables(SU.Tables.PODetail.ToString).Rows
                            intPOLineKey = EVDEREL.EVDERELNumbers.IntegerValue(oRow, SU.Fields.POLineKey.ToString)
                            ' The filter is rebuilt for each stored line, for example
                            ' "POLineKey=42"; the key is an integer, so no quoting is needed.
                            mvPODetail.RowFilter = SU.Fields.POLineKey.ToString & "=" & intPOLineKey
                            ' A stored line with no current in-memory match is deleted, and any
                            ' nonzero error number from the procedure aborts the whole save.
                            If mvPODetail.Count = 0 Then
                                ReDim objData(3)
                                objData(0) = New SqlParameter("@" & SU.Fields.POLineKey.ToString, intPOLineKey)
                                objData(1) = New SqlParameter("@Original_" & SU.Fields.CreatedBy.ToString, oRow(SU.Fields.CreatedBy.ToString))
                                objData(2) = New SqlParameter("@Original_" & SU.Fields.CreatedOn.ToString, oRow(SU.Fields.CreatedOn.ToString))
                                objData(3) = New SqlParameter("@CurrentUserKey", NortaNix.SystemSettings.CurrentUserKey)
                                UpdateResults = ExecuteStoredProcedure(SU.Procedures.Delete.PurchaseOrderDetail.ToString, objData, oTransact)
                                If UpdateResults.ErrorNumber <> 0 Then
                                    Throw New InvalidDataError(InvalidDataError.DataException.ErrorUpdatingData, UpdateResults.ResultMessage)
                                End If
                            ElseIf mvPODetail(0).Row.RowState <> DataRowState.Unchanged Then
                                With mvPODetail(0).Row
                                    '   CreatedBy/CreatedOn processing added 4/2/2012
                                    ReDim objData(13)
                                    objData(0) = New SqlParameter("@" & SU.Fields.POLineKey.ToString, intPOLineKey)
                                    objData(1) = New SqlParameter("@" & SU.Fields.POLineNumber.ToString, .Item(SU.Fields.POLineNumber.ToString))
                                    objData(2) = New SqlParameter("@" & SU.Fields.PartKey.ToString, .Item(SU.Fields.PartKey.ToString))
                                    objData(3) = New SqlParameter("@" & SU.Fields.PartNumber.ToString, .Item(SU.Fields.PartNumber.ToString))
                                    objData(4) = New SqlParameter("@" & SU.Fields.PODetailRequired.ToString, .Item(SU.Fields.PODetailRequired.ToString))
                                    objData(5) = New SqlParameter("@" & SU.Fields.PODetailAmount.ToString, .Item(SU.Fields.PODetailAmount.ToString))
                                    objData(6) = New SqlParameter("@" & SU.Fields.VendorStockNumber.ToString, .Item(SU.Fields.VendorStockNumber.ToString))
                                    objData(7) = New SqlParameter("@" & SU.Fields.VendorPartNumber.ToString, .Item(SU.Fields.VendorPartNumber.ToString))
                                    objData(8) = New SqlParameter("@" & SU.Fields.Quantity.ToString, .Item(SU.Fields.Quantity.ToString))
                                    objData(9) = New SqlParameter("@" & SU.Fields.Unit.ToString, .Item(SU.Fields.Unit.ToString))
                                    ' The batch key comes from the header row rather than from the
                                    ' line itself, so every line is saved under the header's
                                    ' batch.
                                    objData(10) = New SqlParameter("@" & SU.Fields.POBatchKey.ToString, intPOBatchKey)
                                    objData(11) = New SqlParameter("@Original_" & SU.Fields.CreatedBy.ToString, .Item(SU.Fields.CreatedBy.ToString))
                                    objData(12) = New SqlParameter("@Original_" & SU.Fields.CreatedOn.ToString, .Item(SU.Fields.CreatedOn.ToString))
                                    objData(13) = New SqlParameter("@CurrentUserKey", NortaNix.SystemSettings.CurrentUserKey)
                                    intPOLineKey = EVDEREL.EVDERELNumbers.IntegerValue(ExecuteScalar(SU.Procedures.Update.PurchaseOrderDetail.ToString, objData, oTransact))
                                End With
                            End If
                        Next
                    End If

                    'Save details
                    For Each oRow As DataRow In dsPO.Tables(SU.Tables.PODetail.ToString).Rows
                        ' Deleted rows were already handled by the stored-line comparison, and
                        ' reading their fields here would fail.
                        If oRow.RowState = DataRowState.Deleted Then
                            Continue For
                        End If
                        intRequisitionLineKey = EVDEREL.EVDERELNumbers.IntegerValue(oRow, SU.Fields.POLineKey.ToString)
                        ' Lines with a key of zero or less have never been saved; lines with a
                        ' positive key were updated or left alone above, so they are not inserted
                        ' again.
                        If intRequisitionLineKey <= 0 Then
                            '   CreatedBy/CreatedOn processing added 4/2/2012
                            ReDim objData(11)
                            ' intPOKey is either the key returned by the header insert or the
                            ' existing key, so new lines always attach to the saved header.
                            objData(0) = New SqlParameter("@" & SU.Fields.POKey.ToString, intPOKey)
                            objData(1) = New SqlParameter("@" & SU.Fields.POLineNumber.ToString, oRow(SU.Fields.POLineNumber.ToString))
                            objData(2) = New SqlParameter("@" & SU.Fields.PartKey.ToString, oRow(SU.Fields.PartKey.ToString))
                            objData(3) = New SqlParameter("@" & SU.Fields.PartNumber.ToString, oRow(SU.Fields.PartNumber.ToString))
                            objData(4) = New SqlParameter("@" & SU.Fields.PODetailRequired.ToString, oRow(SU.Fields.PODetailRequired.ToString))
                            objData(5) = New SqlParameter("@" & SU.Fields.PODetailAmount.ToString, oRow(SU.Fields.PODetailAmount.ToString))
                            objData(6) = New SqlParameter("@" & SU.Fields.VendorStockNumber.ToString, oRow(SU.Fields.VendorStockNumber.ToString))
                            objData(7) = New SqlParameter("@" & SU.Fields.VendorPartNumber.ToString, oRow(SU.Fields.VendorPartNumber.ToString))
                            objData(8) = New SqlParameter("@" & SU.Fields.Quantity.ToString, oRow(SU.Fields.Quantity.ToString))
                            objData(9) = New SqlParameter("@" & SU.Fields.Unit.ToString, oRow(SU.Fields.Unit.ToString))
                            objData(10) = New SqlParameter("@" & SU.Fields.POBatchKey.ToString, intPOBatchKey)
                            objData(11) = New SqlParameter("@CurrentUserKey", NortaNix.SystemSettings.CurrentUserKey)

                            intRequisitionLineKey = EVDEREL.EVDERELNumbers.IntegerValue(ExecuteScalar(SU.Procedures.Insert.PurchaseOrderDetail.ToString, objData, oTransact))
                        End If
                    Next

                    If dsReq IsNot Nothing Then
                        Dim mvReq As DataView = New DataView(dsReq.Tables(0))
                        ' Only requisition lines the user ticked are linked; an empty selection
                        ' links nothing but still lets the save commit.
                        mvReq.RowFilter = SU.Fields.Selected.ToString & "=True"
                        For Each rvReq As DataRowView In mvReq
                            ReDim objReq(4)
                            objReq(0) = New SqlParameter("@" & SU.Fields.RequisitionLineKey.ToString, rvReq(SU.Fields.RequisitionLineKey.ToString))
                            objReq(1) = New SqlParameter("@" & SU.Fields.POKey.ToString, intPOKey)
                            objReq(2) = New SqlParameter("@Original_" & SU.Fields.CreatedBy.ToString, rvReq(SU.Fields.CreatedBy.ToString))
                            objReq(3) = New SqlParameter("@Original_" & SU.Fields.CreatedOn.ToString, rvReq(SU.Fields.CreatedOn.ToString))
                            objReq(4) = New SqlParameter("@CurrentUserKey", NortaNix.SystemSettings.CurrentUserKey)
                            ' This call does not return an error number to check, so only a thrown
                            ' exception stops the save and triggers the rollback.
                            SqlHelper.ExecuteNonQuery(oTransact, CommandType.StoredProcedure, SU.Procedures.Update.RequisitionDetailPO.ToString, objReq)
                        Next
                    End If

                    ' Nothing is written permanently until this commit; any exception before it
                    ' leaves the database unchanged after the rollback below.
                    oTransact.Commit()

                    ' The order is reread after the commit so the caller receives keys assigned by
                    ' the database, such as a new order key and new line keys.
                    dsPO = GetPo(intPOKey, intPOBatchKey)

                Catch ex As Exception

                    ' The transaction is still Nothing when validation fails, because it is
                    ' started only after all checks pass, so there is nothing to roll back.
                    If Not oTransact Is Nothing Then
                        oTransact.Rollback()
                    End If

                    Me.CatchError(ex)
                End Try
            Finally
                ' Closing the connection when it is still open covers both the early exit and any
                ' error path; Dispose follows in every case.
                If Not (oCn Is Nothing) Then
                    If oCn.State <> ConnectionState.Closed Then
                        oCn.Close()
                    End If
                End If
                oCn.Dispose()
                ' These helpers are still set only when an exception occurred before their
                ' explicit disposal after validation.
                If clsGL IsNot Nothing Then clsGL.Dispose()
                If clsSecurity IsNot Nothing Then clsSecurity.Dispose()
            End Try
        End Sub

    End Class

End Class
