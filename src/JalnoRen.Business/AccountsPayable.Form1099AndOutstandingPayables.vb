' Saves accounts-payable data from a DataSet through stored procedures: 1099 form rows, and the
' batch links of outstanding invoices and purchase orders. ApForm1099Save builds insert, update
' and delete commands whose parameters map to DataSet columns by source column name. It opens a
' connection, starts one transaction, attaches it to all three commands and hands them to
' UpdateDataset for the APForm1099 table. It then commits or rolls back as a unit.
' APOutstandingPayablesSave walks the edited rows of the first table, invoices first and then
' purchase orders, and runs one update procedure per row without a transaction, setting or
' clearing each row's expense batch key. Both methods turn exceptions into the returned
' UpdateResults instead of throwing, and both close and dispose their connection in Finally.
Option Compare Text
Imports System.Data.SqlClient
Imports JalnoRen.Data
Imports JalnoRen.Data.SqlHelper
Imports SasBaseClasses
Imports NortaNix

Partial Public Class AccountsPayable
    Inherits SasBusiness

#Region "Private Methods"

#Region "Save Methods"

#Region "UsingDataset"

    ''' <summary>
    ''' Returns UpdateResults(0, "") when every added, changed and deleted APForm1099 row is
    ''' written; on any exception it returns the SystemExceptionMessage result, and once the
    ''' transaction exists nothing is kept. BatchKey only affects inserted rows: above zero, it
    ''' replaces the ExpenseBatchKey column of every new row.
    ''' </summary>
    Private Function ApForm1099Save(ByVal ds As DataSet, _
        ByVal BatchKey As Integer) As UpdateResults

        ' get a connection
        Dim connection As New System.Data.SqlClient.SqlConnection(ConnectionString)

        ' assume a sql transaction
        Dim transaction As System.Data.SqlClient.SqlTransaction = Nothing

        ' assume sql command object
        Dim insertCommand As New System.Data.SqlClient.SqlCommand
        Dim updateCommand As New System.Data.SqlClient.SqlCommand
        Dim deleteCommand As New System.Data.SqlClient.SqlCommand

        ' assume a return object
        Dim returnV As New UpdateResults(0, "")

        ' All command setup happens inside the Try so that a failure building parameters is also
        ' reported through returnV rather than thrown to the caller.
        Try
            ' setup the ApForm1099 insert command
            With insertCommand
                ' The commands are bound to the connection while it is still closed; it is opened
                ' only after all three commands are fully configured.
                .Connection = connection
                ' The transaction is still Nothing here, because BeginTransaction needs an open
                ' connection; the real transaction is attached further down.
                .Transaction = transaction
                .CommandType = CommandType.StoredProcedure
                ' The procedure name is the enum member's name via ToString, so renaming the enum
                ' member changes which stored procedure is called.
                .CommandText = SU.Procedures.Insert.APForm1099.ToString
                ' add the RETURN_VALUE parameter
                .Parameters.Add( _
                    New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, _
                    ParameterDirection.ReturnValue, False, _
                    CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                ' With a positive BatchKey the parameter carries a fixed value and no source
                ' column, so each inserted row gets that key whatever its own column holds; for
                ' example BatchKey 42 stamps 42 on every new row. With zero or a negative value
                ' the key is read from each row's ExpenseBatchKey column instead.
                If BatchKey > 0 Then
                    ' then the parameter value is the value of the variable passed into the method
                    .Parameters.Add(New SqlParameter("@" + SU.Fields.ExpenseBatchKey.ToString, BatchKey))
                Else
                    ' then get the parameter value from the dataset
                    .Parameters.Add(New SqlParameter("@" + SU.Fields.ExpenseBatchKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ExpenseBatchKey.ToString, DataRowVersion.Current, Nothing))
                End If
                ' add parameters
                .Parameters.Add(New SqlParameter("@" + SU.Fields.VendorNumber.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.VendorNumber.ToString, DataRowVersion.Current, Nothing))
                ' Each Box parameter is bound to the same-named column of the row's current
                ' version, with size 18 and precision and scale passed as 0.
                .Parameters.Add(New SqlParameter("@" + SU.Fields.Box1.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Box1.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.Box2.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Box2.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.Box3.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Box3.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.Box8.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Box8.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.Box13.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Box13.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.Box15A.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Box15A.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.Box16.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Box16.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.Box17.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Box17.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.Upgrade.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Upgrade.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.Amount.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Amount.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.Box4.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Box4.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.Box5A.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Box5A.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.Box5B.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Box5B.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.Box6.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Box6.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.Box7.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Box7.ToString, DataRowVersion.Current, Nothing))
                ' State is sent as VarChar with size 15.
                .Parameters.Add(New SqlParameter("@" + SU.Fields.State.ToString, SqlDbType.VarChar, 15, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.State.ToString, DataRowVersion.Current, Nothing))
                ' STIDNumber is sent as a Decimal like the box amounts, not as text.
                .Parameters.Add(New SqlParameter("@" + SU.Fields.STIDNumber.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.STIDNumber.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.Inactive.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Inactive.ToString, DataRowVersion.Current, Nothing))
                ' CurrentUserKey has no source column and its value is fixed when the command is
                ' built, so every row written in this call carries the user key current at that
                ' moment.
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

            ' setup the Update Parameters
            With updateCommand
                .Connection = connection
                .Transaction = transaction
                .CommandType = CommandType.StoredProcedure
                ' The update command sends every editable column from the row's current version,
                ' plus the key and timestamp from its original version.
                .CommandText = SU.Procedures.Update.APForm1099.ToString
                ' add the RETURN_VALUE parameter
                .Parameters.Add( _
                    New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, _
                    ParameterDirection.ReturnValue, False, _
                    CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                ' add parameters
                .Parameters.Add(New SqlParameter("@" + SU.Fields.APForm1099Key.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.APForm1099Key.ToString, DataRowVersion.Current, Nothing))
                ' Unlike the insert command, ExpenseBatchKey here always comes from the row, so
                ' the BatchKey argument has no effect on rows that were only modified.
                .Parameters.Add(New SqlParameter("@" + SU.Fields.ExpenseBatchKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ExpenseBatchKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.VendorNumber.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.VendorNumber.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.Box1.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Box1.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.Box2.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Box2.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.Box3.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Box3.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.Box8.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Box8.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.Box13.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Box13.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.Box15A.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Box15A.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.Box16.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Box16.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.Box17.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Box17.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.Upgrade.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Upgrade.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.Amount.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Amount.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.Box4.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Box4.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.Box5A.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Box5A.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.Box5B.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Box5B.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.Box6.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Box6.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.Box7.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Box7.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.State.ToString, SqlDbType.VarChar, 15, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.State.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.STIDNumber.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.STIDNumber.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.Inactive.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Inactive.ToString, DataRowVersion.Current, Nothing))
                ' add parameters
                .Parameters.Add(New SqlParameter("@Original_" + SU.Fields.Key.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Key.ToString, DataRowVersion.Original, Nothing))
                ' Key and LastUpdated are read from DataRowVersion.Original, so the procedure
                ' receives the values as they were when the row was loaded rather than any edited
                ' values.
                .Parameters.Add(New SqlParameter("@Original_" + SU.Fields.LastUpdated.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.LastUpdated.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

            ' setup the Delete Parameters
            With deleteCommand
                .Connection = connection
                .Transaction = transaction
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Delete.APForm1099.ToString
                ' add the RETURN_VALUE parameter
                .Parameters.Add( _
                    New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, _
                    ParameterDirection.ReturnValue, False, _
                    CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                ' add parameters
                .Parameters.Add(New SqlParameter("@" + SU.Fields.APForm1099Key.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.APForm1099Key.ToString, DataRowVersion.Current, Nothing))
                ' add parameters
                .Parameters.Add(New SqlParameter("@Original_" + SU.Fields.Key.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Key.ToString, DataRowVersion.Original, Nothing))
                ' Deletes pass the same original Key and LastUpdated pair as updates, so both
                ' commands identify the stored row the same way.
                .Parameters.Add(New SqlParameter("@Original_" + SU.Fields.LastUpdated.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.LastUpdated.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

            ' open the connection
            connection.Open()

            ' begin the transaction and attach it to the commands
            transaction = connection.BeginTransaction()
            ' A command on a connection with an open local transaction must have that transaction
            ' assigned, so all three commands get it before UpdateDataset runs any of them.
            insertCommand.Transaction = transaction
            updateCommand.Transaction = transaction
            deleteCommand.Transaction = transaction

            ' update the dataset into the database
            UpdateDataset(insertCommand, deleteCommand, updateCommand, ds, SU.Tables.APForm1099.ToString)

            ' commit the transaction
            If Not transaction Is Nothing Then
                ' Commit happens only after UpdateDataset has returned for the whole table; an
                ' exception partway through skips this and goes to the rollback below.
                transaction.Commit()
            End If
        Catch ex As Exception
            ' The exception becomes the return value and is not rethrown, so callers must check
            ' the returned UpdateResults to learn of a failure.
            returnV = SystemExceptionMessage(ex)
            ' rollback  the transaction
            If Not transaction Is Nothing Then
                ' The transaction is still Nothing when the failure came before BeginTransaction,
                ' for example when Open fails, so there is nothing to roll back then.
                transaction.Rollback()
            End If
        Finally
            ' The check covers failures before Open, where the connection exists but was never
            ' opened.
            If Not connection Is Nothing AndAlso connection.State <> ConnectionState.Closed Then
                connection.Close()
            End If
            ' Dispose runs whether the save succeeded or not, so the connection is never reused
            ' after this method.
            connection.Dispose()
        End Try

        ' return
        Return returnV

    End Function

    ''' <summary>
    ''' Writes only the expense batch link of edited invoice and purchase order rows: ticked rows
    ''' are tied to BatchKey, unticked rows are released. Each procedure call stands alone with no
    ''' transaction, so a failure partway leaves the rows already written in place.
    ''' </summary>
    Private Function APOutstandingPayablesSave(ByVal ds As DataSet, ByVal BatchKey As Integer) As UpdateResults
        ' get a connection
        Dim connection As New System.Data.SqlClient.SqlConnection(ConnectionString)

        ' assume sql command object
        Dim updateInvoiceCommand As New System.Data.SqlClient.SqlCommand
        Dim updatePurchaseOrderCommand As New System.Data.SqlClient.SqlCommand
        Dim deleteCommand As New System.Data.SqlClient.SqlCommand

        ' assume a return object
        Dim returnV As New UpdateResults(0, "")

        Try
            ' get a new dataview
            Dim dv As New DataView
            ' Only the first table of the DataSet is read; it must hold DocumentType, DocumentKey,
            ' IncludeOnPayment, Key and LastUpdated columns.
            dv.Table = ds.Tables(0)
            ' The filter matches the literal document type text, so rows whose type is spelled
            ' differently are in neither loop.
            dv.RowFilter = SU.Fields.DocumentType.ToString & " = 'Invoice'"
            ' ModifiedCurrent keeps only rows edited since the last AcceptChanges, so unchanged,
            ' added and deleted rows are never sent; a row whose IncludeOnPayment box was toggled
            ' is picked up.
            dv.RowStateFilter = DataViewRowState.ModifiedCurrent

            ' open the connection
            connection.Open()

            ' loop the invoices
            For Each drv As DataRowView In dv
                ' The value is typed Object because it holds either the Integer batch key or
                ' DBNull.
                Dim expenseBatchValue As Object
                ' A ticked row gets the batch key and an unticked one gets DBNull, which clears
                ' its link; with BatchKey 7, ticked rows are sent 7 and unticked rows NULL.
                If EVDEREL.EVDERELMisc.BooleanValue(drv.Row, SU.Fields.IncludeOnPayment.ToString) Then
                    expenseBatchValue = BatchKey
                Else
                    expenseBatchValue = System.DBNull.Value
                End If
                ' update them
                SqlHelper.ExecuteNonQuery(connection, CommandType.StoredProcedure, SU.Procedures.Update.APInvoiceDetail.ToString, _
                    New SqlParameter("@InvoiceDetailKey", drv(SU.Fields.DocumentKey.ToString)), _
                    New SqlParameter("@ExpenseBatchKey", expenseBatchValue), _
                    New SqlParameter("@Original_" + SU.Fields.Key.ToString, drv(SU.Fields.Key.ToString)), _
                    New SqlParameter("@Original_" + SU.Fields.LastUpdated.ToString, drv(SU.Fields.LastUpdated.ToString)), _
                    New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey))
            Next

            ' loop the purchase orders
            dv.RowFilter = SU.Fields.DocumentType.ToString & " = 'Purchase Order'"
            ' Only the row filter is changed; the ModifiedCurrent state filter set earlier still
            ' applies, so purchase orders follow the same edited-rows-only rule as invoices.
            For Each drv As DataRowView In dv
                Dim expenseBatchValue As Object
                ' Same rule as for invoices: ticked purchase order lines get BatchKey, unticked
                ' ones are sent DBNull.
                If EVDEREL.EVDERELMisc.BooleanValue(drv.Row, SU.Fields.IncludeOnPayment.ToString) Then
                    expenseBatchValue = BatchKey
                Else
                    expenseBatchValue = System.DBNull.Value
                End If
                ' update them
                SqlHelper.ExecuteNonQuery(connection, CommandType.StoredProcedure, SU.Procedures.Update.PurchaseOrderDetail.ToString, _
                    New SqlParameter("@PurchaseOrderDetailKey", drv(SU.Fields.DocumentKey.ToString)), _
                    New SqlParameter("@ExpenseBatchKey", expenseBatchValue), _
                    New SqlParameter("@Original_" + SU.Fields.Key.ToString, drv(SU.Fields.Key.ToString)), _
                    New SqlParameter("@Original_" + SU.Fields.LastUpdated.ToString, drv(SU.Fields.LastUpdated.ToString)), _
                    New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey))
            Next

            ' dispose of the dataview
            dv.Dispose()

        Catch ex As Exception
            ' No rollback happens here, since none was started; updates already run before the
            ' failing row stay in the database while the error is returned.
            returnV = SystemExceptionMessage(ex)
        Finally
            ' The connection may never have opened if Open itself threw, which is why its state is
            ' checked before Close.
            If Not connection Is Nothing AndAlso connection.State <> ConnectionState.Closed Then
                connection.Close()
            End If
            ' The connection is disposed on every path, so each call uses a fresh connection.
            connection.Dispose()
        End Try

        ' return
        Return returnV

    End Function

#End Region

#End Region

#End Region

End Class
