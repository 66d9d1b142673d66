' Saves general-ledger batch data held in a DataSet to SQL Server through stored procedures,
' always inside a transaction on one connection. GlBatchesSave opens the connection and starts a
' serializable transaction. It may run the batch-approve procedure for the first row, then passes
' the same connection and transaction to its private overload. That overload builds insert, update
' and delete commands and hands them to UpdateDataset. The caller commits only if the overload
' leaves the transaction set. A separate routine writes only debit-flag changes on modified budget
' rows, and every routine reports exceptions through SystemExceptionMessage instead of rethrowing.
Option Compare Text

Imports JalnoRen.Data
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports JalnoRen
Imports NortaNix
Imports JalnoRen.Data.SqlHelper

Partial public Class GeneralLedger
    Inherits SasBusiness
    ''' <summary>
    ''' Sends one update call per modified row of the first table, and only when that row's debit
    ''' flag differs between its original and current versions. All calls share one transaction, so
    ''' the rows are committed together or rolled back together. The batch key, debit flag, order-by
    ''' and name come from the row, and the account, check history, amount and date parameters are
    ''' sent as DBNull. Returns an empty UpdateResults on success, or the exception message result
    ''' on failure.
    ''' </summary>
    Private Function GLStateReportBudgetBatchesSave(ds As DataSet) As NortaNix.UpdateResults
        Dim cn As New SqlConnection(ConnectionString)
        Dim cmUpdate As New SqlCommand
        Dim cmInsert As New SqlCommand
        Dim cmDelete As New SqlCommand
        Dim Result As New NortaNix.UpdateResults(0, "")
        Dim trans As SqlTransaction = Nothing

        Try
            cn.Open()
            trans = cn.BeginTransaction

            ' ModifiedCurrent limits the view to rows whose state is Modified, showing their
            ' current values. Added, deleted and unchanged rows are skipped, and the empty filter
            ' and sort strings apply nothing further.
            Dim dsIndex As DataView = New DataView(ds.Tables(0), "", "", DataViewRowState.ModifiedCurrent)
            For Each drv As DataRowView In dsIndex
                ' For example, a row whose debit flag went from False to True is sent, but a row
                ' where only the amount changed and the flag is True in both versions is skipped.
                ' Edits to other columns are therefore never written by this routine.
                If EVDEREL.EVDERELMisc.BooleanValue(drv.Row, SU.Fields.JournalLineDebit.ToString, DataRowVersion.Original) <> EVDEREL.EVDERELMisc.BooleanValue(drv.Row, SU.Fields.JournalLineDebit.ToString, DataRowVersion.Current) Then
                    Dim parameters As SqlParameter() = {New SqlParameter("@" & SU.Fields.BatchKey.ToString, drv(SU.Fields.BatchKey.ToString)), _
                                                        New SqlParameter("@" & SU.Fields.AccountKey.ToString, System.DBNull.Value), _
                                                        New SqlParameter("@" & SU.Fields.CheckHistoryKey.ToString, System.DBNull.Value), _
                                                        New SqlParameter("@" & SU.Fields.JournalLineDebit.ToString, drv(SU.Fields.JournalLineDebit.ToString)), _
                                                        New SqlParameter("@" & SU.Fields.JournalLineAmount.ToString, System.DBNull.Value), _
                                                        New SqlParameter("@" & SU.Fields.JournalLineDate.ToString, System.DBNull.Value), _
                                                        New SqlParameter("@Original_" & SU.Fields.BudgetLineOrderBy.ToString, drv(SU.Fields.BudgetLineOrderBy.ToString)), _
                                                        New SqlParameter("@Original_" & SU.Fields.BudgetLineName.ToString, drv(SU.Fields.BudgetLineName.ToString)), _
                                                        New SqlParameter("@CurrentUserKey", NortaNix.SystemSettings.CurrentUserKey)}
                    ' Runs through the open transaction, so a failure on any row drops to the
                    ' Catch and undoes the earlier rows' calls.
                    ExecuteNonQuery(trans, CommandType.StoredProcedure, SU.Procedures.Update.GLStateReportBudgetBatchesUpdate.ToString, parameters)
                End If
            Next
            ' Makes current values the new originals and clears the Modified states, so a repeat
            ' call with the same DataSet finds no rows to send.
            ds.AcceptChanges()
            If trans IsNot Nothing Then
                trans.Commit()
            End If
        Catch ex As System.Exception
            ' The error result is built first, and the rollback then undoes every update sent so
            ' far.
            Result = SystemExceptionMessage(ex)
            If trans IsNot Nothing Then trans.Rollback()
        Finally
            ' The connection is closed only if it is open, and it is disposed on every path.
            If cn IsNot Nothing AndAlso ConnectionState.Closed <> cn.State Then
                cn.Close()
            End If
            cn.Dispose()
        End Try

        Return Result
    End Function
    ''' <summary>
    ''' Approves the batch when its first row is marked Modified, then saves the table's rows, all
    ''' in one serializable transaction. When BatchType is left at its default of _none, the rows
    ''' are saved under GJ. Returns the overload's result, or an exception result after rolling
    ''' back.
    ''' </summary>
    Friend Function GlBatchesSave(ByVal ds As DataSet, Optional ByVal BatchType As NortaNix.SU.LookUpValues.BatchTypes = NortaNix.SU.LookUpValues.BatchTypes._none) As NortaNix.UpdateResults
        '-------------------------------------
        'Only Save one(1) row at a time
        '-------------------------------------
        Dim cn As New SqlConnection(ConnectionString)
        Dim Result As New NortaNix.UpdateResults(0, "")
        Dim trans As SqlTransaction = Nothing
        Dim JournalCode As NortaNix.SU.LookUpValues.JournalCodes

        ' For example, a Disbursement batch saves its lines under the CD journal code.
        ' Any type other than Transaction or Disbursement falls to GJ.
        Select Case BatchType
            Case NortaNix.SU.LookUpValues.BatchTypes.Transaction
                JournalCode = NortaNix.SU.LookUpValues.JournalCodes.CR
            Case NortaNix.SU.LookUpValues.BatchTypes.Disbursement
                JournalCode = NortaNix.SU.LookUpValues.JournalCodes.CD
            Case Else
                JournalCode = NortaNix.SU.LookUpValues.JournalCodes.GJ
        End Select

        Try
            Dim BatchApproved As Boolean = False

            ' BatchApproved is inferred from the first row alone: Modified means approve, while an
            ' Added or Unchanged first row, or an empty table, leaves it False.
            If ds.Tables(0).Rows.Count > 0 Then
                BatchApproved = ds.Tables(0).Rows(0).RowState = DataRowState.Modified
            End If

            cn.Open()

            ' Serializable isolation keeps read and range locks until commit, so the approval and
            ' the row saves see no concurrent changes to the rows they touch.
            trans = cn.BeginTransaction(IsolationLevel.Serializable)

            If BatchApproved And ds.Tables(0).Rows.Count > 0 Then
                With ds.Tables(0).Rows(0)
                    ' The third parameter (index 2), the transaction date, starts as DBNull and is
                    ' filled in only below.
                    Dim parametersBatch As SqlParameter() = {New SqlParameter("@" & SU.Fields.BatchKey.ToString, .Item(SU.Fields.BatchKey.ToString)), _
                                                             New SqlParameter("@" & SU.Fields.BatchApprovedDate.ToString, .Item(SU.Fields.BatchApprovedDate.ToString)), _
                                             New SqlParameter("@" & SU.Fields.BatchTransactionDate.ToString, DBNull.Value), _
                                             New SqlParameter("@CurrentUserKey", NortaNix.SystemSettings.CurrentUserKey)}
                    ' Only Transaction batches send the row's TransactionDate with the approval.
                    ' For example, a Disbursement batch approves with a null transaction date even
                    ' if its row has one.
                    If BatchType = NortaNix.SU.LookUpValues.BatchTypes.Transaction _
                    Then
                        parametersBatch(2).Value = .Item(SU.Fields.TransactionDate.ToString)
                    End If
                    ' Runs inside the same transaction as the row saves that follow, so a failure
                    ' in either one undoes both.
                    ExecuteStoredProcedure(SU.Procedures.Update.Update_GL_Batches_Batch_Approve.ToString, parametersBatch, trans)
                End With
            End If
            ' The connection and transaction are shared, and trans is passed ByRef. If the
            ' overload fails, it rolls back and sets trans to Nothing, so the commit below is
            ' skipped and no second rollback is attempted.
            Result = GlBatchesSave(cn, trans, ds, BatchType, JournalCode)

            If Not trans Is Nothing Then
                trans.Commit()
            End If

        Catch e As System.Exception
            ' Reached only for exceptions raised here, such as a failed open, begin or approval,
            ' since the overload catches its own errors.
            If Not trans Is Nothing Then
                trans.Rollback()
            End If
            Result = SystemExceptionMessage(e)
        Finally
            If Not cn Is Nothing AndAlso ConnectionState.Closed <> cn.State Then
                cn.Close()
            End If
            cn.Dispose()
        End Try
        Return Result

    End Function

    ''' <summary>
    ''' Builds three stored-procedure commands on the caller's connection and transaction and passes
    ''' them with the first table to UpdateDataset. Each parameter names a source column and a row
    ''' version, so the values are bound to the columns of each row. On an exception it rolls back,
    ''' clears the caller's transaction through ByRef and returns the error result. It never
    ''' commits, which leaves that to the caller.
    ''' </summary>
    Private Function GlBatchesSave(ByRef cnMain As SqlConnection, ByRef trans As SqlTransaction, ByVal ds As DataSet, ByVal BatchType As NortaNix.SU.LookUpValues.BatchTypes, ByVal JournalCode As NortaNix.SU.LookUpValues.JournalCodes) As NortaNix.UpdateResults
        Dim cmInsert As New SqlCommand

        Dim cmDelete As New SqlCommand
        Dim cmUpdate As New SqlCommand
        Dim Result As New NortaNix.UpdateResults(0, "")

        ' Runs on the first table before any command is built, and only when that table has rows.
        If ds.Tables(0).Rows.Count > 0 Then DataZeroNulls(ds.Tables(0))
        Try

            With cmInsert
                .Connection = cnMain
                .Transaction = trans
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Insert.GLBatchesInsert.ToString

                ' Receives the stored procedure's integer return code. It has no source column, so
                ' no row value is written to it.
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                ' Batch type and journal code are fixed values sent as enum names, the same for
                ' every inserted row and never read from columns. For a Disbursement batch, every
                ' inserted row is sent the name Disbursement and the journal code CD.
                .Parameters.Add(New SqlParameter("@" & SU.Fields.BatchTypeKey.ToString, BatchType.ToString))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.JournalCodeKey.ToString, JournalCode.ToString))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.BatchSubmittedBy.ToString, SqlDbType.VarChar, 50, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.BatchSubmittedBy.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.BatchDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.BatchDate.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.TransactionDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.TransactionDate.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.BatchApprovedDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.BatchApprovedDate.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.BatchApproved.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.BatchApproved.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.BatchPosted.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.BatchPosted.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.BatchMultipleCurrencies.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.BatchMultipleCurrencies.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.BatchFullyPaid.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.BatchFullyPaid.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.BatchComments.ToString, SqlDbType.VarChar, 1000, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.BatchComments.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.AccountKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.AccountKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.CheckHistoryKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.CheckHistoryKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.JournalLineDebit.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.JournalLineDebit.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.JournalLineAmount.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.JournalLineAmount.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.JournalLineDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.JournalLineDate.ToString, DataRowVersion.Current, Nothing))
                ' CurrentUserKey has an empty source column and a fixed value, so every row is
                ' sent the same user key.
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))

            End With

            ' The update command sends current values for the editable batch and journal line
            ' fields. It also sends original-version values of the journal line and line item type
            ' keys and add dates. Unlike the insert, it has no BatchApproved parameter, since
            ' approval goes through the separate approve procedure.
            With cmUpdate
                .Connection = cnMain
                .Transaction = trans
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Update.GLBatchesUpdate.ToString

                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.BatchKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.BatchKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.BatchSubmittedBy.ToString, SqlDbType.VarChar, 50, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.BatchSubmittedBy.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.BatchDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.BatchDate.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.TransactionDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.TransactionDate.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.BatchApprovedDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.BatchApprovedDate.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.BatchPosted.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.BatchPosted.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.BatchMultipleCurrencies.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.BatchMultipleCurrencies.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.BatchFullyPaid.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.BatchFullyPaid.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.BatchComments.ToString, SqlDbType.VarChar, 1000, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.BatchComments.ToString, DataRowVersion.Current, Nothing))
                ' DataRowVersion.Original binds the value as it was loaded, so edits to this
                ' column in the DataSet are not what this parameter carries.
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.JournalLineTypeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.JournalLineTypeKey.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.JournalLineAddDate.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.JournalLineAddDate.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.AccountKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.AccountKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.CheckHistoryKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.CheckHistoryKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.JournalLineDebit.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.JournalLineDebit.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.JournalLineAmount.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.JournalLineAmount.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.JournalLineDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.JournalLineDate.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.LineItemTypeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.LineItemTypeKey.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.LineItemAddDate.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.LineItemAddDate.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))

            End With

            ' The delete command sends the batch key plus the original type keys and add dates of
            ' the journal line and line item, along with the current user key.
            With cmDelete
                .Connection = cnMain
                .Transaction = trans
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Delete.GLBatchesDelete.ToString

                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.BatchKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.BatchKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.JournalLineTypeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.JournalLineTypeKey.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.JournalLineAddDate.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.JournalLineAddDate.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.LineItemTypeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.LineItemTypeKey.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.LineItemAddDate.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.LineItemAddDate.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
            End With

            ' Every write to the database happens here. Any exception thrown during the command
            ' setup above or in this call lands in the Catch below.
            UpdateDataset(cmInsert, cmDelete, cmUpdate, ds, ds.Tables(0).TableName)
        Catch e As System.Exception
            ' The transaction is rolled back and set to Nothing, and because trans is ByRef, the
            ' caller's commit and its own rollback are both skipped.
            If Not trans Is Nothing Then
                trans.Rollback()
                trans = Nothing
            End If
            Result = SystemExceptionMessage(e)
        End Try
        ' On success this is still the empty UpdateResults created at the start, since nothing
        ' from UpdateDataset is stored in it.
        Return Result

    End Function

End Class
