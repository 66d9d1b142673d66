' Saves one purchase order (a header, its requisition links and its detail lines) inside a single
' serializable transaction, so that all of it commits or none of it does. The header rows in
' ds.Tables(0) are written first through SqlHelper.UpdateDataset, using insert, update and delete
' stored-procedure commands. The APPurchaseOrderKey is then read from the first header row. That
' key is stamped onto each flagged requisition row in dsReq and onto each newly inserted detail
' line. The detail table is then written with a second set of commands bound to the same
' connection and transaction. Any exception is turned into the returned UpdateResults and the
' transaction is rolled back; the connection is always closed in Finally. Option Compare Text
' makes string comparisons in this file case-insensitive.
Option Compare Text

Imports JalnoRen.Data
Imports JalnoRen.SasBiz
Imports JalnoRen.Interfaces
Imports System.Data.SqlClient
Imports NortaNix
Imports NortaNix.SU

Partial Public Class AccountsPayable
    Inherits SasBusiness

#Region " Purchase Orders "
    ''' <summary>
    ''' ds must hold the header in Tables(0) and the detail lines in a table named
    ''' Tables.APPurchaseOrderDetail. dsReq may be Nothing, which skips the requisition step. On
    ''' success the result is the UpdateResults(0, "") created below; on failure it is whatever
    ''' SystemExceptionMessage builds from the exception.
    ''' </summary>
    Friend Function ApPurchaseOrderSave(ByVal ds As DataSet, ByVal dsReq As DataSet) As UpdateResults
        ' The connection is owned by this method: every command and SqlHelper call below runs on
        ' it, and Finally closes and disposes it.
        Dim myConnection As New SqlConnection(ConnectionString)
        ' Stays Nothing until BeginTransaction succeeds, so the Catch can tell a failure in Open
        ' or BeginTransaction (nothing to roll back) from a later one.
        Dim sqlTran As SqlTransaction = Nothing

        Dim insertCmd As New SqlCommand
        Dim updateCmd As New SqlCommand
        Dim deleteCmd As New SqlCommand
        Dim dr As DataRowView
        ' This value is returned unchanged when every step succeeds; only the Catch replaces it.
        Dim ur As New UpdateResults(0, "")

        Try
            myConnection.Open()
            ' Serializable keeps the locks taken by the header, requisition and detail writes
            ' until Commit or Rollback. Each command and SqlHelper call must carry sqlTran, or it
            ' would fail on a connection that has a pending transaction.
            sqlTran = myConnection.BeginTransaction(IsolationLevel.Serializable)

            With insertCmd
                .Connection = myConnection
                .Transaction = sqlTran
                .CommandType = CommandType.StoredProcedure
                ' The stored procedure name is the enum member's ToString, so the member must be
                ' spelled exactly as the procedure in the database.
                .CommandText = Procedures.Insert.APPurchaseOrderInsert.ToString
                ' The procedure's return code lands in this parameter; nothing in this method
                ' reads it.
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                ' The SourceColumn argument binds each parameter to the same-named DataRow column,
                ' and DataRowVersion.Current sends the edited value of that column for each row.
                .Parameters.Add(New SqlParameter("@" & Fields.APUnitKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.APUnitKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.CMPVendorKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.CMPVendorKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.GLFiscalYearPeriodKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.GLFiscalYearPeriodKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.CMPPurchaseOrderStatusTypeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.CMPPurchaseOrderStatusTypeKey.ToString, DataRowVersion.Current, Nothing))
                ' Size 15 bounds the VarChar parameter; the contact below is bounded at 40.
                .Parameters.Add(New SqlParameter("@" & Fields.PONumber.ToString, SqlDbType.VarChar, 15, ParameterDirection.Input, False, 0, 0, Fields.PONumber.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.PurchaseOrderContact.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, 0, 0, Fields.PurchaseOrderContact.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.PODate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, 0, 0, Fields.PODate.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.DatePromised.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, 0, 0, Fields.DatePromised.ToString, DataRowVersion.Current, Nothing))
                ' With an empty SourceColumn and a fixed value, the same current user key is sent
                ' for every row, taken once when the command is built.
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

            With updateCmd
                .Connection = myConnection
                .Transaction = sqlTran
                .CommandType = CommandType.StoredProcedure
                .CommandText = Procedures.Update.APPurchaseOrderUpdate.ToString
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                ' The update targets the row by its APPurchaseOrderKey and then re-sends every
                ' header column.
                .Parameters.Add(New SqlParameter("@" & Fields.APPurchaseOrderKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.APPurchaseOrderKey.ToString, DataRowVersion.Current, Nothing))

                .Parameters.Add(New SqlParameter("@" & Fields.APUnitKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.APUnitKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.CMPVendorKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.CMPVendorKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.GLFiscalYearPeriodKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.GLFiscalYearPeriodKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.CMPPurchaseOrderStatusTypeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.CMPPurchaseOrderStatusTypeKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.PONumber.ToString, SqlDbType.VarChar, 15, ParameterDirection.Input, False, 0, 0, Fields.PONumber.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.PurchaseOrderContact.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, 0, 0, Fields.PurchaseOrderContact.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.PODate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, 0, 0, Fields.PODate.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.DatePromised.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, 0, 0, Fields.DatePromised.ToString, DataRowVersion.Current, Nothing))

                ' RowKey and RowTimeStamp are read from the row's Original version, that is, the
                ' values as loaded and not as edited, under the @Original_ parameter names.
                .Parameters.Add(New SqlParameter("@Original_" & Fields.RowKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.RowKey.ToString, DataRowVersion.Original, Nothing))
                ' The DateTime parameter uses size 23, the length of a full SQL datetime text such
                ' as 2000-01-01 00:00:00.000.
                .Parameters.Add(New SqlParameter("@Original_" & Fields.RowTimeStamp.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, 0, 0, Fields.RowTimeStamp.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

            With deleteCmd
                .Connection = myConnection
                .Transaction = sqlTran
                .CommandType = CommandType.StoredProcedure
                ' Delete sends only the key, the Original row key and timestamp pair, and the
                ' user; no data columns are sent.
                .CommandText = Procedures.Delete.APPurchaseOrderDelete.ToString
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.APPurchaseOrderKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.APPurchaseOrderKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & Fields.RowKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.RowKey.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & Fields.RowTimeStamp.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, 0, 0, Fields.RowTimeStamp.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

            ' The header table is located by the TableName of Tables(0), and the three commands
            ' are handed to SqlHelper to apply that table's pending changes inside sqlTran.
            SqlHelper.UpdateDataset(insertCmd, deleteCmd, updateCmd, ds, ds.Tables(0).TableName)

            ' With no header rows left, the requisition and detail steps are skipped entirely,
            ' even if the detail table has pending changes, and the transaction is still
            ' committed.
            If ds.Tables(0).Rows.Count > 0 Then
                ' Only the first header row is read, so one call saves one purchase order. The
                ' column value is implicitly converted to Int32; a DBNull there throws, and the
                ' Catch then rolls everything back.
                Dim CAPPurchaseOrderKey As Int32 = ds.Tables(0).Rows(0)(Fields.APPurchaseOrderKey.ToString)
                Dim dv As DataView
                Dim commandArgs() As SqlParameter

                ' Requisition links are optional; passing Nothing leaves them untouched.
                If Not dsReq Is Nothing Then
                    dv = New DataView(dsReq.Tables(0))
                    ' Only rows whose RowStateInd column is True are sent. For example, three
                    ' requisition rows flagged True, False and True produce two update calls.
                    dv.RowFilter = Fields.RowStateInd.ToString & "=True"
                    For Each dr In dv
                        ' Dim args(4) declares five elements, indexes 0 through 4, one for each
                        ' procedure parameter. A new array is built on each pass, so no
                        ' SqlParameter is shared between calls.
                        Dim args(4) As SqlParameter

                        ' These use the name/value constructor, so each parameter's type is
                        ' inferred from the cell value. Unlike the adapter commands, the row key
                        ' and timestamp here come from the row's current values.
                        args(0) = New SqlParameter("@" & Fields.APPurchaseOrderRequisitionKey.ToString, dr(Fields.APPurchaseOrderRequisitionKey.ToString))
                        ' Every linked requisition receives the header key read above, whatever
                        ' order key its own row holds.
                        args(1) = New SqlParameter("@" & Fields.APPurchaseOrderKey.ToString, CAPPurchaseOrderKey)
                        args(2) = New SqlParameter("@Original_" & Fields.RowKey.ToString, dr(Fields.RowKey.ToString))
                        args(3) = New SqlParameter("@Original_" & Fields.RowTimeStamp.ToString, dr(Fields.RowTimeStamp.ToString))
                        args(4) = New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)
                        commandArgs = args
                        ' Because the call runs on sqlTran, a failure on any requisition rolls
                        ' back the header changes already written.
                        SqlHelper.ExecuteNonQuery(sqlTran, CommandType.StoredProcedure, Procedures.Update.APPurchaseOrderRequisitionUpdate.ToString, commandArgs)
                    Next
                End If

                ' Fresh commands are needed because the old ones already carry the header
                ' parameter sets; adding the detail parameters to them would send both sets to the
                ' detail procedures.
                insertCmd = New SqlCommand
                updateCmd = New SqlCommand
                deleteCmd = New SqlCommand

                ' update the line items if any
                With insertCmd
                    .Connection = myConnection
                    .Transaction = sqlTran
                    .CommandType = CommandType.StoredProcedure
                    .CommandText = Procedures.Insert.APPurchaseOrderDetailInsert.ToString
                    .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                    ' The order key is a fixed value with no SourceColumn, so each inserted line
                    ' is attached to the header saved above, regardless of any order key in the
                    ' detail row.
                    .Parameters.Add(New SqlParameter("@" & Fields.APPurchaseOrderKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, CAPPurchaseOrderKey))
                    .Parameters.Add(New SqlParameter("@" & Fields.ITItemKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.ITItemKey.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & Fields.GLAccountKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.GLAccountKey.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & Fields.CMPDefaultVendorKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.CMPDefaultVendorKey.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & Fields.UMUnitMeasureKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.UMUnitMeasureKey.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & Fields.APUserKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.APUserKey.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & Fields.APRequestedBy.ToString, SqlDbType.VarChar, 30, ParameterDirection.Input, False, 0, 0, Fields.APRequestedBy.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & Fields.ReceivedDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, 0, 0, Fields.ReceivedDate.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & Fields.IsTaxableDetail.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, Fields.IsTaxableDetail.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & Fields.QuantityOrdered.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.QuantityOrdered.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & Fields.UnitCost.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.UnitCost.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & Fields.LineDiscount.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.LineDiscount.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & Fields.ItemDescription.ToString, SqlDbType.VarChar, 1000, ParameterDirection.Input, False, 0, 0, Fields.ItemDescription.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & Fields.TaxAmountLine.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.TaxAmountLine.ToString, DataRowVersion.Current, Nothing))
                    ' Line values are all bound by column name. The Decimal parameters (quantity,
                    ' cost, discount, tax) share size 18, and ItemDescription allows up to 1000
                    ' characters.
                    .Parameters.Add(New SqlParameter("@" & Fields.LineStatus.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, 0, 0, Fields.LineStatus.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
                End With

                With updateCmd
                    .Connection = myConnection
                    .Transaction = sqlTran
                    .CommandType = CommandType.StoredProcedure
                    .CommandText = Procedures.Update.APPurchaseOrderDetailUpdate.ToString
                    .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                    ' The update identifies the line by its detail key and sends no order key, so
                    ' this command cannot move a line to another purchase order.
                    .Parameters.Add(New SqlParameter("@" & Fields.APPurchaseOrderDetailKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.APPurchaseOrderDetailKey.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & Fields.ITItemKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.ITItemKey.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & Fields.GLAccountKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.GLAccountKey.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & Fields.CMPDefaultVendorKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.CMPDefaultVendorKey.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & Fields.UMUnitMeasureKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.UMUnitMeasureKey.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & Fields.APUserKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.APUserKey.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & Fields.APRequestedBy.ToString, SqlDbType.VarChar, 30, ParameterDirection.Input, False, 0, 0, Fields.APRequestedBy.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & Fields.ReceivedDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, 0, 0, Fields.ReceivedDate.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & Fields.IsTaxableDetail.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, Fields.IsTaxableDetail.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & Fields.QuantityOrdered.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.QuantityOrdered.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & Fields.UnitCost.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.UnitCost.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & Fields.LineDiscount.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.LineDiscount.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & Fields.ItemDescription.ToString, SqlDbType.VarChar, 1000, ParameterDirection.Input, False, 0, 0, Fields.ItemDescription.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & Fields.TaxAmountLine.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.TaxAmountLine.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & Fields.LineStatus.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, 0, 0, Fields.LineStatus.ToString, DataRowVersion.Current, Nothing))
                    ' As with the header, the row key and timestamp come from the Original version
                    ' of each detail row.
                    .Parameters.Add(New SqlParameter("@Original_" & Fields.RowKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.RowKey.ToString, DataRowVersion.Original, Nothing))
                    .Parameters.Add(New SqlParameter("@Original_" & Fields.RowTimeStamp.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, 0, 0, Fields.RowTimeStamp.ToString, DataRowVersion.Original, Nothing))
                    .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
                End With

                With deleteCmd
                    .Connection = myConnection
                    .Transaction = sqlTran
                    .CommandType = CommandType.StoredProcedure
                    .CommandText = Procedures.Delete.APPurchaseOrderDetailDelete.ToString
                    .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                    ' Lines are deleted by detail key together with the Original row key and
                    ' timestamp.
                    .Parameters.Add(New SqlParameter("@" & Fields.APPurchaseOrderDetailKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.APPurchaseOrderDetailKey.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@Original_" & Fields.RowKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.RowKey.ToString, DataRowVersion.Original, Nothing))
                    .Parameters.Add(New SqlParameter("@Original_" & Fields.RowTimeStamp.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, 0, 0, Fields.RowTimeStamp.ToString, DataRowVersion.Original, Nothing))
                    .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
                End With

                ' The detail table is located by name rather than by index. It is written only
                ' after the header and the requisition links, so the header key is already in
                ' hand.
                SqlHelper.UpdateDataset(insertCmd, deleteCmd, updateCmd, ds, Tables.APPurchaseOrderDetail.ToString)

            End If

            ' Commit is reached only when the header, every requisition update and the detail save
            ' have all finished without throwing.
            sqlTran.Commit()
        Catch ex As Exception
            ' The exception is reported through the returned result rather than rethrown, so
            ' callers must inspect the UpdateResults to detect a failed save.
            ur = Me.SystemExceptionMessage(ex)
            ' sqlTran is still Nothing when Open or BeginTransaction threw, and there is then
            ' nothing to undo.
            If Not sqlTran Is Nothing Then
                Try
                    sqlTran.Rollback()
                Catch
                    ' The server may already have ended the transaction. ur keeps the error
                    ' that stopped the save.
                End Try
            End If

        Finally
            ' Close runs only on a connection that is not already closed. Dispose runs in every
            ' case, including after the Catch.
            If Not myConnection Is Nothing AndAlso myConnection.State <> ConnectionState.Closed Then myConnection.Close()
            myConnection.Dispose()
        End Try
        ' The caller receives either the initial success result or the one built from the
        ' exception.
        Return ur
    End Function
#End Region
End Class
