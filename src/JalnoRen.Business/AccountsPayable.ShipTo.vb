' Saves edited DataSet rows for three accounts-payable screens by binding stored-procedure
' commands to table columns and handing them to SqlHelper.UpdateDataset. Each routine returns an
' UpdateResults that stays at its default unless an exception is caught, in which case
' SystemExceptionMessage builds it. The requisition header save runs without a transaction. The
' ship-to save either applies a deletion or, inside one serializable transaction, writes the first
' table, reads back its key, and then writes the ShipTo, Address and email data under that key in
' that order. The purchase-order inquiry save can post an accrual adjustment and then updates the
' line item, both in one transaction so they commit or roll back together.
Option Compare Text
Option Strict On

Imports System.Data.SqlClient
Imports JalnoRen.Controls
Imports JalnoRen.Data
Imports SasBaseClasses
Imports NortaNix.SU
Imports EVDEREL
Imports NortaNix

Partial Public Class AccountsPayable
    Inherits SasBusiness

    ''' <summary>
    ''' Writes only modified rows of the first table through one update procedure. There is no
    ''' transaction, so each row's update stands on its own.
    ''' </summary>
    Private Function ApRequisitionHeaderSave(ds As DataSet) As UpdateResults
        Dim cn As New SqlConnection(ConnectionString)
        Dim daInsert As New SqlCommand
        Dim daUpdate As New SqlCommand
        Dim daDelete As New SqlCommand
        Dim ReturnValue As New UpdateResults
        Try
            With daUpdate
                .Connection = cn
                .CommandType = CommandType.StoredProcedure
                .CommandText = NameOf(SU.Procedures.Update)

                ' Every parameter names a source column and a DataRowVersion, so UpdateDataset
                ' fills it from each row in turn; @RETURN_VALUE takes the procedure's return code.
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.RequisitionKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.RequisitionKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.EmployeeKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.BuyerKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.BuyerKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.RequestingDepartmentKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.RequestingDepartmentKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.ShipTo.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.ShipTo.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.ApVendorKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.ApVendorKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.RequisitionNumber.ToString, SqlDbType.VarChar, 15, ParameterDirection.Input, False, 0, 0, SU.Fields.RequisitionNumber.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.Comment.ToString, SqlDbType.VarChar, 1000, ParameterDirection.Input, False, 0, 0, SU.Fields.Comment.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.StartDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.StartDate.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.CompleteDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.CompleteDate.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.NeedDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.NeedDate.ToString, DataRowVersion.Current, Nothing))
                ' The two @Original_ parameters are bound to DataRowVersion.Original, so they
                ' carry the values the row held before it was edited, not the edited ones.
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.CreateTime.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.CreateTime.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.LastUpdate.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, 0, 0, SU.Fields.LastUpdate.ToString, DataRowVersion.Original, Nothing))
                ' This parameter has no source column and a fixed value, so every row sends the
                ' same user key.
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With
            ' The connection is opened here, after the command has been built, and is released in
            ' the Finally block whether or not the save failed.
            cn.Open()
            SqlHelper.UpdateDataset(daInsert, daDelete, daUpdate, ds, ds.Tables(0).TableName)
        Catch et As Exception
            ' Exceptions are not rethrown; the caller learns of a failure only through the
            ' returned UpdateResults.
            ReturnValue = SystemExceptionMessage(et)
        Finally
            ' The connection is closed only if it was opened, then disposed on every path,
            ' including the early Return in APShipToSave.
            If cn IsNot Nothing AndAlso cn.State <> ConnectionState.Closed Then
                cn.Close()
            End If
            cn.Dispose()
        End Try
        Return ReturnValue

    End Function 'ApRequisitionHeaderSave

    ''' <summary>
    ''' Chooses its path by the state of the first table's first row. If that table has no rows,
    ''' Rows(0) throws, and the Catch turns the exception into the result.
    ''' </summary>
    Friend Function APShipToSave(ds As DataSet) As UpdateResults
        Dim cn As New SqlConnection(ConnectionString)
        Dim Transaction As SqlTransaction = Nothing
        Dim daInsert, daUpdate As New SqlCommand
        Dim daDelete As New SqlCommand
        Dim ReturnValue As New UpdateResults
        Dim ApShipToKey As Integer = 0
        ' Filled only on the deletion path, and used for a single direct call to the delete
        ' procedure.
        Dim DeletionParameters() As SqlParameter        'This is for deleting the shipto if the address data is actually deleted

        Try

            ' A deleted first row takes the non-transactional path; any other state takes the
            ' serializable path that follows Else.
            If ds.Tables(0).Rows(0).RowState = DataRowState.Deleted Then        'We are looking at the contact table and the updates will happen through that particular grid
                'If the addressdata is deleted but the address is still there then we have to delete the address as well.
                If ds.Tables(Tables.ShipTo.ToString).Rows.Count = 1 AndAlso ds.Tables(Tables.ShipTo.ToString).Rows(0).RowState <> DataRowState.Added Then
                    DeletionParameters = New SqlParameter() _
                                         { _
                                             New SqlParameter("@" & Fields.ApVendorKey.ToString, ds.Tables(Tables.ShipTo.ToString).Rows(0)(Fields.ApVendorKey.ToString)), _
                                             New SqlParameter("@Original_" & Fields.CreateTime.ToString, ds.Tables(Tables.ShipTo.ToString).Rows(0)(Fields.CreateTime.ToString)), _
                                             New SqlParameter("@Original_" & Fields.LastUpdate.ToString, ds.Tables(Tables.ShipTo.ToString).Rows(0)(Fields.LastUpdate.ToString)), _
                                             New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey) _
                                         }
                    ' This call uses its own execution rather than cn. A nonzero ErrorNumber
                    ' returns at once, before the first table is written.
                    ReturnValue = ExecuteStoredProcedure(NameOf(Procedures.Delete), DeletionParameters)
                    If ReturnValue.ErrorNumber <> 0 Then
                        Return ReturnValue
                    End If
                End If
                cn.Open()
                ' Passes Nothing as the transaction, so on this path the first table's changes are
                ' not enlisted with anything else.
                EntityCommands(cn, Nothing, daInsert, daUpdate, daDelete, SU.EntityRoles.ShipTo)
                SqlHelper.UpdateDataset(daInsert, daDelete, daUpdate, ds, ds.Tables(0).TableName)
            Else

                cn.Open()
                ' The serializable transaction covers every write on this path, so a failure in
                ' the ShipTo, Address or email saves also undoes the first table's write.
                Transaction = cn.BeginTransaction(IsolationLevel.Serializable)
                ' EntityCommands and AddressCommands are given the same connection and transaction
                ' as the commands built here, so all writes enlist in it.
                EntityCommands(cn, Transaction, daInsert, daUpdate, daDelete, SU.EntityRoles.ShipTo)
                DataZeroNulls(ds.Tables(0))
                SqlHelper.UpdateDataset(daInsert, daDelete, daUpdate, ds, ds.Tables(0).TableName)
                If ds.Tables(0).Rows.Count > 0 Then
                    ' The key is read after the first table has been written and becomes the
                    ' owning key for every later save on this path. A DBNull here makes CInt
                    ' throw, which leads to rollback.
                    ApShipToKey = CInt(ds.Tables(0).Rows(0)(SU.Fields.ApShipToKey.ToString))
                    ' AcceptChanges right after setting the flag leaves the row Unchanged. The
                    ' True value therefore stays in memory and is not sent by any later update.
                    If Not EVDERELMisc.BooleanValue(ds, SU.Fields.ActiveFlag.ToString) Then
                        ds.Tables(0).Rows(0)(SU.Fields.ActiveFlag.ToString) = True
                        ds.Tables(0).AcceptChanges()
                    End If
                    ' The commands from EntityCommands are replaced so the ShipTo table gets its
                    ' own procedures. Each new command must also carry Transaction, because
                    ' SqlClient refuses to run a command on a connection with a pending local
                    ' transaction unless the command is enlisted in it.
                    daInsert = New SqlCommand
                    daUpdate = New SqlCommand
                    daDelete = New SqlCommand
                    With daInsert
                        .Connection = cn
                        .Transaction = Transaction
                        .CommandType = CommandType.StoredProcedure
                        .CommandText = NameOf(Procedures.Insert)
                        .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                        ' Unlike the other parameters, this one has a fixed value: the key read
                        ' above, sent for every inserted ShipTo row instead of a column value.
                        .Parameters.Add(New SqlParameter("@" & Fields.ApVendorKey.ToString, ApShipToKey))
                        .Parameters.Add(New SqlParameter("@" & Fields.Phone.ToString, SqlDbType.VarChar, 11, ParameterDirection.Input, False, 0, 0, Fields.Phone.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & Fields.PhoneTypeKey.ToString, SqlDbType.TinyInt, 3, ParameterDirection.Input, False, 0, 0, Fields.PhoneTypeKey.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & Fields.Fax.ToString, SqlDbType.VarChar, 11, ParameterDirection.Input, False, 0, 0, Fields.Fax.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & Fields.FaxTypeKey.ToString, SqlDbType.TinyInt, 3, ParameterDirection.Input, False, 0, 0, Fields.FaxTypeKey.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & Fields.Rank.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, Fields.Rank.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
                    End With
                    With daUpdate
                        .Connection = cn
                        .Transaction = Transaction
                        .CommandType = CommandType.StoredProcedure
                        .CommandText = NameOf(Procedures.Update)
                        .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & SU.Fields.ApVendorKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.ApVendorKey.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & Fields.Phone.ToString, SqlDbType.VarChar, 11, ParameterDirection.Input, False, 0, 0, Fields.Phone.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & Fields.PhoneTypeKey.ToString, SqlDbType.TinyInt, 3, ParameterDirection.Input, False, 0, 0, Fields.PhoneTypeKey.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & Fields.Fax.ToString, SqlDbType.VarChar, 11, ParameterDirection.Input, False, 0, 0, Fields.Fax.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & Fields.FaxTypeKey.ToString, SqlDbType.TinyInt, 3, ParameterDirection.Input, False, 0, 0, Fields.FaxTypeKey.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & Fields.Rank.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, Fields.Rank.ToString, DataRowVersion.Current, Nothing))
                        ' As in the update and delete commands, the @Original_ values come from
                        ' DataRowVersion.Original.
                        .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.CreateTime.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.CreateTime.ToString, DataRowVersion.Original, Nothing))
                        .Parameters.Add(New SqlParameter("@Original_" & Fields.LastUpdate.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, 0, 0, Fields.LastUpdate.ToString, DataRowVersion.Original, Nothing))
                        .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
                    End With
                    With daDelete
                        .Connection = cn
                        .Transaction = Transaction
                        .CommandType = CommandType.StoredProcedure
                        .CommandText = NameOf(Procedures.Delete)
                        .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & Fields.ApVendorKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.ApVendorKey.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.CreateTime.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.CreateTime.ToString, DataRowVersion.Original, Nothing))
                        .Parameters.Add(New SqlParameter("@Original_" & Fields.LastUpdate.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, 0, 0, Fields.LastUpdate.ToString, DataRowVersion.Original, Nothing))
                        .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
                    End With
                    ' Only the ShipTo table's rows are written here; the Address and email data
                    ' follow in that order under the same key.
                    SqlHelper.UpdateDataset(daInsert, daDelete, daUpdate, ds, Tables.ShipTo.ToString)
                    ' The three command variables are handed to AddressCommands, which prepares
                    ' them for the Address table before the next UpdateDataset.
                    AddressCommands(cn, Transaction, daInsert, daUpdate, daDelete, ApShipToKey, SU.LookUpValues.AddressTypes.Vendor)
                    SqlHelper.UpdateDataset(daInsert, daDelete, daUpdate, ds, Tables.Address.ToString)
                    ' Runs on the same transaction, so its work commits or rolls back with the
                    ' ShipTo and Address changes.
                    EmailAddressSave(Transaction, ds, ApShipToKey, True)

                End If

                ' The commit is reached even when the first table had no rows, in which case
                ' nothing else was written under the transaction.
                Transaction.Commit()
            End If
        Catch et As Exception
            ReturnValue = SystemExceptionMessage(et)
            ' The transaction is Nothing on the deletion path, so only the serializable path rolls
            ' back here.
            If Transaction IsNot Nothing Then
                Transaction.Rollback()
            End If
        Finally
            If cn IsNot Nothing AndAlso cn.State <> ConnectionState.Closed Then
                cn.Close()
            End If
            cn.Dispose()
        End Try
        Return ReturnValue
    End Function 'APShipToSave

    ''' <summary>
    ''' Both the optional accrual adjustment and the line-item update run in one transaction opened
    ''' at the default isolation level.
    ''' </summary>
    Private Function ApPoInquirySave(ds As DataSet) As UpdateResults
        Dim cn As New SqlConnection(ConnectionString)
        Dim TheTransaction As SqlTransaction = Nothing
        Dim daInsert, daUpdate As New SqlCommand
        Dim daDelete As New SqlCommand
        Dim ReturnValue As New UpdateResults
        Try
            cn.Open()
            TheTransaction = cn.BeginTransaction
            Dim Adjustment As Decimal

            ' The adjustment is the current InvoicedQuantity minus its original value. For
            ' example, an original of 4 edited to 10 posts 6, an edit from 10 to 7 posts -3, and
            ' an unchanged quantity posts nothing.
            If SystemSettings.Accrual Then
                'Look for a change in InvoicedQuantity
                Adjustment = EVDERELNumbers.DecimalValue(ds, Tables.ApPurchaseOrderLineItem.ToString, Fields.InvoicedQuantity.ToString) - EVDERELNumbers.DecimalValue(ds, Tables.ApPurchaseOrderLineItem.ToString, Fields.InvoicedQuantity.ToString, DataRowVersion.Original)
                If Adjustment <> 0 Then
                    ' Only the key of the first line-item row is sent. The adjustment is posted
                    ' before the update, so if the update then fails, the rollback removes the
                    ' posted adjustment too.
                    SqlHelper.ExecuteNonQuery(TheTransaction, CommandType.StoredProcedure, _
                                              NameOf(Procedures.Process), _
                                              New SqlParameter("@" & Fields.ApPurchaseOrderLineItemKey.ToString, ds.Tables(Tables.ApPurchaseOrderLineItem.ToString).Rows(0)(Fields.ApPurchaseOrderLineItemKey.ToString)), _
                                              New SqlParameter("@AdjustmentAmount", Adjustment), _
                                              New SqlParameter("@Reversal", False), _
                                              New SqlParameter("@" & Fields.ProcessingNotes.ToString, "Adjust Purchase Order line"), _
                                              New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey))

                End If
            End If
            With daUpdate
                .Connection = cn
                .Transaction = TheTransaction
                .CommandType = CommandType.StoredProcedure
                ' The update procedure receives the line item's need date, unit price and invoiced
                ' quantity, plus the original CreateTime and LastUpdate values.
                .CommandText = NameOf(SU.Procedures.Update)

                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.ApPurchaseOrderLineItemKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.ApPurchaseOrderLineItemKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.NeedDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.NeedDate.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.UnitPrice.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.UnitPrice.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.InvoicedQuantity.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.InvoicedQuantity.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.CreateTime.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.CreateTime.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.LastUpdate.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, 0, 0, SU.Fields.LastUpdate.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With
            ' Only the ApPurchaseOrderLineItem table is saved here, on the same transaction as the
            ' adjustment.
            SqlHelper.UpdateDataset(daInsert, daDelete, daUpdate, ds, Tables.ApPurchaseOrderLineItem.ToString)
            TheTransaction.Commit()
        Catch et As Exception
            ' Either failure, in the adjustment or in the update, is reported through the result,
            ' and the rollback undoes both.
            ReturnValue = SystemExceptionMessage(et)
            If TheTransaction IsNot Nothing Then
                TheTransaction.Rollback()
            End If
        Finally
            If cn IsNot Nothing AndAlso cn.State <> ConnectionState.Closed Then
                cn.Close()
            End If
            cn.Dispose()
        End Try
        Return ReturnValue
    End Function

End Class
