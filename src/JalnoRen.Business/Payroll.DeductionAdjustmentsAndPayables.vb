' Saves edited DataSet rows through stored procedures, with each call's changes wrapped in a
' single SQL transaction. The first two functions build insert, update and delete SqlCommands for
' one table. They open the connection, start a transaction, attach it to all three commands, and
' pass them with the DataSet to UpdateDataset under the first table's name. The third function
' saves three beginning-balance tables in a fixed order on one transaction, using helper builders
' that all receive one fiscal year key read from the dataset. Every function returns an
' UpdateResults that starts as (0, "") and is replaced by SystemExceptionMessage's result when an
' exception is caught and the transaction rolled back, and the connection is closed and disposed
' on every path.
Imports System.Data.SqlClient
Imports JalnoRen.Data.SqlHelper

Partial Public Class Payroll
    Inherits SasBusiness

#Region "Deductions"
    ''' <summary>Save PrDeductionAdjustments.</summary>

    Private Function PrDeductionAdjustmentsSave(ByVal ds As DataSet, ByVal BatchKey As Integer) As NortaNix.UpdateResults
        ' The connection is created here but opened only after all three commands are configured,
        ' and the Finally block closes and disposes it whether the save commits or fails.
        Dim cn As New SqlConnection(ConnectionString)
        ' Stays Nothing until BeginTransaction succeeds, and the Commit and Rollback guards below
        ' rely on that to tell whether a transaction exists.
        Dim ta As SqlTransaction = Nothing
        ' One command per kind of row change; note that UpdateDataset later receives them in the
        ' order insert, delete, update, not in the order they are declared here.
        Dim cmIns As New SqlCommand
        Dim cmUpd As New SqlCommand
        Dim cmDel As New SqlCommand

        ' Iinitialize the command parameters in case Insert is not triggered above.
        Dim ur As New NortaNix.UpdateResults(0, "")

        ' The Try covers command setup and the connection open as well as the save, so a failure
        ' at any stage comes back to the caller through ur instead of being thrown.
        Try
            ' Define Insert Procedure for this table
            With cmIns
                .Connection = cn
                ' ta is still Nothing at this point; the real transaction is attached to each
                ' command after it is begun further down.
                .Transaction = ta
                .CommandType = CommandType.StoredProcedure
                ' The stored procedure called is the enum member's name from ToString, so the
                ' member name must match the procedure name exactly.
                .CommandText = NortaNix.SU.Procedures.Insert.PrDeductionAdjustmentsInsert.ToString
                ' Each parameter uses the ten-argument SqlParameter constructor: name, type, size,
                ' direction, nullable, precision, scale, source column, row version, value. This
                ' return value has an empty source column, so it is not mapped to any row column.
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                ' Unlike every other input here, this one takes its value from the BatchKey
                ' argument and has no source column, so all inserted rows get the same batch. For
                ' example, with BatchKey 7, three new rows all go in with 7 whatever their own
                ' BatchKey column holds.
                .Parameters.Add(New SqlParameter("@" + NortaNix.SU.Fields.BatchKey.ToString, BatchKey))
                ' Each name is "@" plus the field enum's name, and the source column is that same
                ' name, so the DataTable's columns must carry exactly those names for per-row
                ' values to bind.
                .Parameters.Add(New SqlParameter("@" + NortaNix.SU.Fields.FiscalYearKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.FiscalYearKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + NortaNix.SU.Fields.DeductionKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.DeductionKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + NortaNix.SU.Fields.EmployeeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.EmployeeKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + NortaNix.SU.Fields.ClassKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.ClassKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + NortaNix.SU.Fields.TransactionType.ToString, SqlDbType.TinyInt, 3, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.TransactionType.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + NortaNix.SU.Fields.AdjustmentType.ToString, SqlDbType.TinyInt, 3, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.AdjustmentType.ToString, DataRowVersion.Current, Nothing))
                ' Precision and scale are passed as 0, which SqlClient treats as "take them from
                ' the value", so fractional hours are sent as they stand in the row.
                .Parameters.Add(New SqlParameter("@" + NortaNix.SU.Fields.Hours.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.Hours.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + NortaNix.SU.Fields.TaxKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.TaxKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + NortaNix.SU.Fields.TotalAdjustmentCost.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.TotalAdjustmentCost.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + NortaNix.SU.Fields.AccountAdjustmentKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.AccountAdjustmentKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + NortaNix.SU.Fields.AdjustmentAmount.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.AdjustmentAmount.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + NortaNix.SU.Fields.AccountingKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.AccountingKey.ToString, DataRowVersion.Current, Nothing))
                ' For a VarChar input, Size 30 is the most SqlClient sends, so a longer
                ' description reaches the procedure cut to its first 30 characters.
                .Parameters.Add(New SqlParameter("@" + NortaNix.SU.Fields.AdjustmentDescription.ToString, SqlDbType.VarChar, 30, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.AdjustmentDescription.ToString, DataRowVersion.Current, Nothing))

                ' The current user key is read once, when this command is built, and has no source
                ' column, so every row in this save is sent with the same user.
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
            End With

            ' Define Update Procedure for this table
            With cmUpd
                .Connection = cn
                .Transaction = ta
                .CommandType = CommandType.StoredProcedure
                .CommandText = NortaNix.SU.Procedures.Update.PrDeductionAdjustmentsUpdate.ToString
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                ' Insert sends no AdjustmentKey, while update and delete pass this row column to
                ' identify which stored adjustment they act on.
                .Parameters.Add(New SqlParameter("@" + NortaNix.SU.Fields.AdjustmentKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.AdjustmentKey.ToString, DataRowVersion.Current, Nothing))
                ' Here BatchKey comes from the row's own column rather than the method argument,
                ' so an edited row keeps its batch. For example, a row holding 5 is updated with 5
                ' even when 7 was passed in.
                .Parameters.Add(New SqlParameter("@" + NortaNix.SU.Fields.BatchKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.BatchKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + NortaNix.SU.Fields.FiscalYearKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.FiscalYearKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + NortaNix.SU.Fields.DeductionKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.DeductionKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + NortaNix.SU.Fields.EmployeeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.EmployeeKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + NortaNix.SU.Fields.ClassKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.ClassKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + NortaNix.SU.Fields.TransactionType.ToString, SqlDbType.TinyInt, 3, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.TransactionType.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + NortaNix.SU.Fields.AdjustmentType.ToString, SqlDbType.TinyInt, 3, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.AdjustmentType.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + NortaNix.SU.Fields.Hours.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.Hours.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + NortaNix.SU.Fields.TaxKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.TaxKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + NortaNix.SU.Fields.TotalAdjustmentCost.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.TotalAdjustmentCost.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + NortaNix.SU.Fields.AccountAdjustmentKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.AccountAdjustmentKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + NortaNix.SU.Fields.AdjustmentAmount.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.AdjustmentAmount.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + NortaNix.SU.Fields.AccountingKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.AccountingKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + NortaNix.SU.Fields.AdjustmentDescription.ToString, SqlDbType.VarChar, 30, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.AdjustmentDescription.ToString, DataRowVersion.Current, Nothing))

                ' Original_ parameters read DataRowVersion.Original, the values the row held when
                ' loaded or last accepted, so the procedure gets the pre-edit UpdatedBy and
                ' Timestamp alongside the edited data.
                .Parameters.Add(New SqlParameter("@Original_" + NortaNix.SU.Fields.UpdatedBy.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.UpdatedBy.ToString, DataRowVersion.Original, Nothing))
                ' SmallDateTime carries values only to the minute, so the timestamp is sent at
                ' that resolution.
                .Parameters.Add(New SqlParameter("@Original_" + NortaNix.SU.Fields.Timestamp.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.Timestamp.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
            End With

            ' Define Delete Procedure for this table
            With cmDel
                .Connection = cn
                .Transaction = ta
                .CommandType = CommandType.StoredProcedure
                ' Delete sends only the key, the original UpdatedBy and Timestamp, and the user,
                ' with none of the adjustment's data columns.
                .CommandText = NortaNix.SU.Procedures.Delete.PrDeductionAdjustmentsDelete.ToString
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + NortaNix.SU.Fields.AdjustmentKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.AdjustmentKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" + NortaNix.SU.Fields.UpdatedBy.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.UpdatedBy.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" + NortaNix.SU.Fields.Timestamp.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.Timestamp.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
            End With

            ' Open a connection
            cn.Open()
            ' A transaction can only begin on an open connection. Once it is pending, SqlClient
            ' refuses to run a command on this connection unless the command's Transaction is set
            ' to it, hence the three assignments that follow.
            ta = cn.BeginTransaction
            cmIns.Transaction = ta
            cmUpd.Transaction = ta
            cmDel.Transaction = ta

            ' Get the DataTable and update the Database for changes.
            UpdateDataset(cmIns, cmDel, cmUpd, ds, ds.Tables(0).TableName)

            ' Reached only when UpdateDataset returns without throwing, so the table's inserts,
            ' updates and deletes are made permanent together.
            If Not ta Is Nothing Then ta.Commit()
        Catch ex As Exception
            ' If any errors occur, notify the caller and rollback the Transaction
            ur = SystemExceptionMessage(ex)
            ' If the failure came before BeginTransaction, ta is still Nothing and there is
            ' nothing to undo; otherwise every change sent in this call is rolled back. Either
            ' way, ur now holds SystemExceptionMessage's result instead of (0, "").
            If Not ta Is Nothing Then ta.Rollback()
        Finally
            ' Closes only a connection that actually got opened; if cn.Open itself threw, the
            ' state is still Closed and this is skipped.
            If Not cn Is Nothing AndAlso cn.State <> ConnectionState.Closed Then cn.Close()
            ' Runs on both the commit and rollback paths, releasing the connection created at the
            ' top.
            cn.Dispose()
        End Try

        ' Return the Results
        Return ur
    End Function

    ''' <summary>Save PrDeductionPayables table data.</summary>
    Private Function PrDeductionPayablesSave(ByVal ds As DataSet) As NortaNix.UpdateResults
        ' Follows the same build, open, transact and save sequence as the adjustments function,
        ' but takes no batch argument. Every input parameter except the user key therefore binds
        ' to a row column.
        Dim cn As New SqlConnection(ConnectionString)
        Dim ta As SqlTransaction = Nothing
        Dim cmIns As New SqlCommand
        Dim cmUpd As New SqlCommand
        Dim cmDel As New SqlCommand

        ' Iinitialize the command parameters in case Insert is not triggered above.
        Dim ur As New NortaNix.UpdateResults(0, "")

        ' As above, command setup, open and save all sit inside the Try, so the caller sees
        ' failures only through the returned UpdateResults.
        Try
            ' Define Insert Procedure for this table
            With cmIns
                .Connection = cn
                .Transaction = ta
                .CommandType = CommandType.StoredProcedure
                ' As with the adjustments, the procedure name comes from the enum member's name
                ' and must match the database exactly.
                .CommandText = NortaNix.SU.Procedures.Insert.PrDeductionPayablesInsert.ToString
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                ' Insert sends no PayableAllocationKey, while update and delete use that column to
                ' select the stored row.
                .Parameters.Add(New SqlParameter("@" + NortaNix.SU.Fields.DeductionKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.DeductionKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + NortaNix.SU.Fields.EmployeeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.EmployeeKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + NortaNix.SU.Fields.ClassKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.ClassKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + NortaNix.SU.Fields.PayableKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.PayableKey.ToString, DataRowVersion.Current, Nothing))
                ' PaymentAmount and AmountUsed are sent with precision and scale left at 0, so
                ' each value's own decimals decide what is transmitted.
                .Parameters.Add(New SqlParameter("@" + NortaNix.SU.Fields.PaymentAmount.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.PaymentAmount.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + NortaNix.SU.Fields.AmountUsed.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.AmountUsed.ToString, DataRowVersion.Current, Nothing))

                ' Fixed when the command is built, so every inserted payable in this call is sent
                ' with the same user key.
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
            End With

            ' Define Update Procedure for this table
            With cmUpd
                .Connection = cn
                .Transaction = ta
                .CommandType = CommandType.StoredProcedure
                .CommandText = NortaNix.SU.Procedures.Update.PrDeductionPayablesUpdate.ToString
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                ' PayableAllocationKey is read from the row's current version and names the stored
                ' allocation being changed.
                .Parameters.Add(New SqlParameter("@" + NortaNix.SU.Fields.PayableAllocationKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.PayableAllocationKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + NortaNix.SU.Fields.DeductionKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.DeductionKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + NortaNix.SU.Fields.EmployeeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.EmployeeKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + NortaNix.SU.Fields.ClassKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.ClassKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + NortaNix.SU.Fields.PayableKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.PayableKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + NortaNix.SU.Fields.PaymentAmount.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.PaymentAmount.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + NortaNix.SU.Fields.AmountUsed.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.AmountUsed.ToString, DataRowVersion.Current, Nothing))

                ' These two take the row's Original version, so the procedure gets the UpdatedBy
                ' and Timestamp as they were loaded, not any edited values.
                .Parameters.Add(New SqlParameter("@Original_" + NortaNix.SU.Fields.UpdatedBy.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.UpdatedBy.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" + NortaNix.SU.Fields.Timestamp.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.Timestamp.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
            End With

            ' Define Delete Procedure for this table
            With cmDel
                .Connection = cn
                .Transaction = ta
                .CommandType = CommandType.StoredProcedure
                ' The delete procedure name also comes from an enum member's name.
                .CommandText = NortaNix.SU.Procedures.Delete.PrDeductionPayablesDelete.ToString
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                ' Delete binds the allocation key plus the original audit values; none of the
                ' amounts are sent.
                .Parameters.Add(New SqlParameter("@" + NortaNix.SU.Fields.PayableAllocationKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.PayableAllocationKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" + NortaNix.SU.Fields.UpdatedBy.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.UpdatedBy.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" + NortaNix.SU.Fields.Timestamp.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.Timestamp.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
            End With

            ' Open a connection
            cn.Open()
            ' The transaction starts only once the connection is open, and it must then be set on
            ' each command before UpdateDataset runs any of them.
            ta = cn.BeginTransaction
            cmIns.Transaction = ta
            cmUpd.Transaction = ta
            cmDel.Transaction = ta

            ' Get the DataTable and update the Database for changes.
            UpdateDataset(cmIns, cmDel, cmUpd, ds, ds.Tables(0).TableName)

            ' Committing here keeps every payable change from this call together: all of them are
            ' saved, or none are.
            If Not ta Is Nothing Then ta.Commit()
        Catch ex As Exception
            ' If any errors occur, notify the caller and rollback the Transaction
            ur = SystemExceptionMessage(ex)
            ' Undoes whatever UpdateDataset had already sent; ta is Nothing only if the failure
            ' happened before the transaction began.
            If Not ta Is Nothing Then ta.Rollback()
        Finally
            ' Skipped when the open never succeeded, since the state then remains Closed.
            If Not cn Is Nothing AndAlso cn.State <> ConnectionState.Closed Then cn.Close()
            ' Disposal happens on both paths, so the function never leaves the connection behind.
            cn.Dispose()
        End Try

        ' Return the Results
        Return ur
    End Function

    ''' <summary>Save PrBeginningBalance table data.</summary>

    Private Function PrEmployeeBeginningBalances(ByVal ds As DataSet) As NortaNix.UpdateResults
        ' Unlike the two functions above, this one builds no parameters itself; three helper
        ' methods configure the shared command objects for each table in turn.
        Dim cn As New SqlConnection(ConnectionString)
        Dim ta As SqlTransaction = Nothing
        Dim cmIns As New SqlCommand
        Dim cmUpd As New SqlCommand
        Dim cmDel As New SqlCommand

        ' Initialize the command parameters in case Insert is not triggered above.
        Dim ur As New NortaNix.UpdateResults(0, "")

        ' Reading the fiscal year and clearing nulls also sit inside the Try, so a failure in them
        ' comes back through ur while ta is still Nothing.
        Try
            ' Read once before anything is saved and passed to all three command builders, so
            ' every table in this call is saved against the same fiscal year key.
            Dim FiscalYearKey As Integer = EVDEREL.EVDERELNumbers.IntegerValue(ds, NortaNix.SU.Fields.FiscalYearKey.ToString)

            'The DateAccess may be declared as System.DBNull when not passed to the client containing a null value.
            ' Therefore the conversion can fail here and must be cleared at the server.

            DataClearNulls(ds, NortaNix.SU.Tables.PrEmployeeBeginning.ToString, NortaNix.SU.Fields.LastPayDate.ToString)
            ' Each table gets one field passed to DataClearNulls. This works on the in-memory
            ' dataset before the connection opens, so nothing has reached the database yet.
            DataClearNulls(ds, NortaNix.SU.Tables.PrEmployeeBeginningDeductions.ToString, NortaNix.SU.Fields.DeductionKey.ToString)
            ' The taxes table is passed EmployeeKey, the deductions table DeductionKey, and the
            ' header table LastPayDate.
            DataClearNulls(ds, NortaNix.SU.Tables.PrEmployeeBeginningTaxes.ToString, NortaNix.SU.Fields.EmployeeKey.ToString)

            ' One connection and one transaction serve all three tables.
            cn.Open()
            ' ta is handed straight to each builder below, rather than being assigned to the
            ' commands after they are built as the other two functions do.
            ta = cn.BeginTransaction

            ' The same cmIns, cmUpd and cmDel objects go to each builder in turn, so each builder
            ' call must sit directly before the UpdateDataset call that uses it. Swapping the
            ' pairs would save one table with another table's commands.
            BeginningBalanceWagesCommands(cn, ta, cmIns, cmUpd, cmDel, FiscalYearKey)
            ' The table is named explicitly here, whereas the other two functions save whatever
            ' table is at ds.Tables(0).
            UpdateDataset(cmIns, cmDel, cmUpd, ds, NortaNix.SU.Tables.PrEmployeeBeginning.ToString)

            ' Deductions are saved after the wages table in the same transaction, so if this step
            ' throws, the wages changes already sent are rolled back as well.
            BeginningBalanceDeductionsCommands(cn, ta, cmIns, cmUpd, cmDel, FiscalYearKey)
            UpdateDataset(cmIns, cmDel, cmUpd, ds, NortaNix.SU.Tables.PrEmployeeBeginningDeductions.ToString)

            ' Taxes are saved last; a failure here undoes both earlier tables along with any tax
            ' rows already sent.
            BeginningBalanceTaxesCommands(cn, ta, cmIns, cmUpd, cmDel, FiscalYearKey)
            UpdateDataset(cmIns, cmDel, cmUpd, ds, NortaNix.SU.Tables.PrEmployeeBeginningTaxes.ToString)

            ' Commit the Transaction
            If Not ta Is Nothing Then ta.Commit()
        Catch ex As Exception
            ' If any errors occur, notify the caller and rollback the Transaction
            ur = SystemExceptionMessage(ex)
            ' Rolls back all three tables together, so the beginning balances are never left
            ' partly saved.
            If Not ta Is Nothing Then ta.Rollback()
        Finally
            ' Skipped when the connection never opened, for example when reading the fiscal year
            ' or clearing nulls threw first.
            If Not cn Is Nothing AndAlso cn.State <> ConnectionState.Closed Then cn.Close()
            ' Runs whether the three saves committed or rolled back.
            cn.Dispose()
        End Try

        ' Return the Results
        Return ur
    End Function

#End Region

End Class
