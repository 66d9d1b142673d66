' Saves payroll leave adjustments and their batches by calling stored procedures through
' SqlHelper. Each function opens its own connection and transaction, runs the work, and commits.
' On any exception it rolls back and returns the SystemExceptionMessage result instead of
' throwing. The Sub overloads that take a transaction do not commit. They rethrow any error, so
' whichever function opened the transaction decides whether to roll back. PrBatchesSave handles a
' single batch row. A deleted row is sent straight to the delete procedure with no transaction;
' any other state goes through UpdateDataset inside a transaction.
#Region " Imports "

Imports System
Imports System.Data
Imports System.Data.SqlTypes
Imports System.Data.SqlClient
Imports System.Math
Imports Microsoft.VisualBasic

Imports JalnoRen.Data
Imports JalnoRen.Data.SqlHelper
Imports NortaNix
Imports NortaNix.SU.LookUpValues
Imports NortaNix.General
Imports EVDEREL
Imports EVDEREL.EVDERELMisc

#End Region

Partial Public Class Payroll
    Inherits SasBusiness

#Region " Leave Adjustments "

    ''' <summary>
    ''' Deletes every adjustment detail row and every adjustment entry row in the dataset, all
    ''' inside one serializable transaction. Details are removed first, then entries.
    ''' </summary>
    Private Function PrAdjustLeavesSave(ByVal dsLeaves As DataSet) As NortaNix.UpdateResults

        Dim cn As New SqlConnection(ConnectionString)
        ' Starts as an empty result and is replaced only in the Catch block, so callers get this
        ' value back when every call succeeds.
        Dim vResults As New NortaNix.UpdateResults(0, "")

        'Instantiate Objects
        Dim trans As SqlTransaction = Nothing

        Try

            cn.Open()
            ' Serializable isolation holds range locks until the commit, so other sessions cannot
            ' change the rows being deleted while this runs.
            trans = cn.BeginTransaction(IsolationLevel.Serializable)

            ' Accepting changes on the whole dataset discards rows marked Deleted and turns Added
            ' and Modified rows into Unchanged ones. The views below, using the default
            ' CurrentRows filter, therefore list every remaining row, and each of them is deleted.
            dsLeaves.AcceptChanges()

            Dim dvDelete As New DataView(dsLeaves.Tables(SU.Tables.AdjustmentsDetails.ToString))
            PrAdjustLeavesDelete(dvDelete, trans)

            Dim dvEntries As New DataView(dsLeaves.Tables(SU.Tables.AdjustmentsEntries.ToString))
            For Each drvEntry As DataRowView In dvEntries
                ' The row's ModifiedDate and ModifiedUser go in as the Original_ parameters next
                ' to the key, and the current user key is added to every call.
                Dim Parameters() As SqlParameter = {New SqlParameter("@" & SU.Fields.AdjustmentsEntryKey.ToString, drvEntry(SU.Fields.AdjustmentsEntryKey.ToString)), _
                                                    New SqlParameter("@Original_" & SU.Fields.ModifiedDate.ToString, drvEntry(SU.Fields.ModifiedDate.ToString)), _
                                                    New SqlParameter("@Original_" & SU.Fields.ModifiedUser.ToString, drvEntry(SU.Fields.ModifiedUser.ToString)), _
                                                    New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}

                SqlHelper.ExecuteNonQuery(trans, CommandType.StoredProcedure, SU.Procedures.Delete.AdjustmentsEntriesDel.ToString, Parameters)
            Next

            ' trans is still Nothing only if Open or BeginTransaction failed. In that case control
            ' has already moved to Catch, so this guard only matters defensively.
            If Not (trans Is Nothing) Then
                trans.Commit()
            End If
        Catch Exp As Exception
            ' The exception is turned into an UpdateResults value and is not rethrown. Callers
            ' must check the returned result rather than catch errors.
            vResults = SystemExceptionMessage(Exp)
            If Not (trans Is Nothing) Then
                trans.Rollback()
            End If
        Finally
            ' Runs on both success and failure, so the connection is closed and disposed even
            ' after a rollback.
            If Not (cn Is Nothing) AndAlso cn.State <> ConnectionState.Closed Then
                cn.Close()
            End If
            cn.Dispose()
        End Try

        Return vResults
    End Function

    ''' <summary>
    ''' Saves adjustment entries and posts the leave adjustment transactions into a batch, all in
    ''' one serializable transaction. The steps are: optionally delete detail rows, insert or update
    ''' entry rows, then write transactions through the DataView helper.
    ''' </summary>
    Private Function PrAdjustLeavesSave(ByVal dsLeaves As DataSet, ByVal drBatch As DataRow) As NortaNix.UpdateResults

        Dim cn As New SqlConnection(ConnectionString)
        Dim vResults As New NortaNix.UpdateResults(0, "")

        'Instantiate Objects
        Dim trans As SqlTransaction = Nothing

        Try

            cn.Open()
            trans = cn.BeginTransaction(IsolationLevel.Serializable)

            ' The details table is optional here. IndexOf returns -1 when the table is absent, so
            ' the delete step is skipped.
            If dsLeaves.Tables.IndexOf(SU.Tables.AdjustmentsDetails.ToString) >= 0 Then
                Dim dvDelete As New DataView(dsLeaves.Tables(SU.Tables.AdjustmentsDetails.ToString))
                dvDelete.Table.AcceptChanges()
                PrAdjustLeavesDelete(dvDelete, trans)
            End If

            ' Entries come from the table named after the AdjustmentsEntriesGet select procedure.
            ' The first overload uses the AdjustmentsEntries table name instead.
            Dim dvEntries As New DataView(dsLeaves.Tables(SU.Procedures.Select.AdjustmentsEntriesGet.ToString))
            ' Only Added and Modified rows are visible, so unchanged rows are not written again
            ' and rows marked Deleted are ignored. No AcceptChanges runs on this table beforehand,
            ' so these row states are still intact.
            dvEntries.RowStateFilter = DataViewRowState.Added Or DataViewRowState.ModifiedCurrent
            For Each drvEntry As DataRowView In dvEntries
                ' The choice between insert and update depends on the key, not the row state. A
                ' row with a DBNull AdjustmentsEntryKey is inserted. Any row that has a key, even
                ' one in Added state, goes to the update procedure.
                If drvEntry(SU.Fields.AdjustmentsEntryKey.ToString) Is DBNull.Value Then
                    Dim Parameters() As SqlParameter = {New SqlParameter("@" & SU.Fields.LeaveTypeKey.ToString, drvEntry(SU.Fields.LeaveTypeKey.ToString)), _
                                                        New SqlParameter("@" & SU.Fields.FiscalYearEndKey.ToString, drvEntry(SU.Fields.FiscalYearEndKey.ToString)), _
                                                        New SqlParameter("@" & SU.Fields.CalculationDate.ToString, drvEntry(SU.Fields.CalculationDate.ToString)), _
                                                        New SqlParameter("@" & SU.Fields.EmployeeKey.ToString, drvEntry(SU.Fields.EmployeeKey.ToString)), _
                                                        New SqlParameter("@" & SU.Fields.EmployeeOID.ToString, drvEntry(SU.Fields.EmployeeOID.ToString)), _
                                                        New SqlParameter("@" & SU.Fields.AccrualRate.ToString, drvEntry(SU.Fields.AccrualRate.ToString)), _
                                                        New SqlParameter("@" & SU.Fields.TimeIn.ToString, drvEntry(SU.Fields.TimeIn.ToString)), _
                                                        New SqlParameter("@" & SU.Fields.EmployeeType.ToString, drvEntry(SU.Fields.EmployeeType.ToString)), _
                                                        New SqlParameter("@" & SU.Fields.FrozenEmployeeType.ToString, drvEntry(SU.Fields.FrozenEmployeeType.ToString)), _
                                                        New SqlParameter("@" & SU.Fields.EmployeeStatus.ToString, drvEntry(SU.Fields.EmployeeStatus.ToString)), _
                                                        New SqlParameter("@" & SU.Fields.Description.ToString, drvEntry(SU.Fields.Description.ToString)), _
                                                        New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}

                    SqlHelper.ExecuteNonQuery(trans, CommandType.StoredProcedure, SU.Procedures.Insert.AdjustmentsEntriesIns.ToString, Parameters)
                Else
                    ' The update passes the same fields as the insert, plus the entry key and the
                    ' Original_ ModifiedDate and ModifiedUser values read from the row's current
                    ' version.
                    Dim Parameters() As SqlParameter = {New SqlParameter("@" & SU.Fields.AdjustmentsEntryKey.ToString, drvEntry(SU.Fields.AdjustmentsEntryKey.ToString)), _
                                                        New SqlParameter("@" & SU.Fields.LeaveTypeKey.ToString, drvEntry(SU.Fields.LeaveTypeKey.ToString)), _
                                                        New SqlParameter("@" & SU.Fields.FiscalYearEndKey.ToString, drvEntry(SU.Fields.FiscalYearEndKey.ToString)), _
                                                        New SqlParameter("@" & SU.Fields.CalculationDate.ToString, drvEntry(SU.Fields.CalculationDate.ToString)), _
                                                        New SqlParameter("@" & SU.Fields.EmployeeKey.ToString, drvEntry(SU.Fields.EmployeeKey.ToString)), _
                                                        New SqlParameter("@" & SU.Fields.EmployeeOID.ToString, drvEntry(SU.Fields.EmployeeOID.ToString)), _
                                                        New SqlParameter("@" & SU.Fields.AccrualRate.ToString, drvEntry(SU.Fields.AccrualRate.ToString)), _
                                                        New SqlParameter("@" & SU.Fields.TimeIn.ToString, drvEntry(SU.Fields.TimeIn.ToString)), _
                                                        New SqlParameter("@" & SU.Fields.EmployeeType.ToString, drvEntry(SU.Fields.EmployeeType.ToString)), _
                                                        New SqlParameter("@" & SU.Fields.FrozenEmployeeType.ToString, drvEntry(SU.Fields.FrozenEmployeeType.ToString)), _
                                                        New SqlParameter("@" & SU.Fields.EmployeeStatus.ToString, drvEntry(SU.Fields.EmployeeStatus.ToString)), _
                                                        New SqlParameter("@" & SU.Fields.Description.ToString, drvEntry(SU.Fields.Description.ToString)), _
                                                        New SqlParameter("@Original_" & SU.Fields.ModifiedDate.ToString, drvEntry(SU.Fields.ModifiedDate.ToString)), _
                                                        New SqlParameter("@Original_" & SU.Fields.ModifiedUser.ToString, drvEntry(SU.Fields.ModifiedUser.ToString)), _
                                                        New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}

                    SqlHelper.ExecuteNonQuery(trans, CommandType.StoredProcedure, SU.Procedures.Update.AdjustmentsEntriesUpd.ToString, Parameters)
                End If
            Next

            ' The adjustment amounts come from the table named after the ThisLeavesEsAdjust
            ' procedure.
            Dim dvAdjustments As New DataView(dsLeaves.Tables(SU.Procedures.Select.ThisLeavesEsAdjust.ToString))
            ' Passing the same transaction means entry changes and posted transactions commit
            ' together or roll back together.
            PrAdjustLeavesSave(dvAdjustments, drBatch, trans)

            If Not (trans Is Nothing) Then
                trans.Commit()
            End If
        Catch Exp As Exception
            vResults = SystemExceptionMessage(Exp)
            If Not (trans Is Nothing) Then
                trans.Rollback()
            End If
        Finally
            If Not (cn Is Nothing) AndAlso cn.State <> ConnectionState.Closed Then
                cn.Close()
            End If
            cn.Dispose()
        End Try

        Return vResults
    End Function

    ''' <summary>
    ''' Deletes every row in the view through AdjustmentsDetailsDel, using the caller's transaction.
    ''' The transaction is never reassigned even though it is passed ByRef.
    ''' </summary>
    Private Sub PrAdjustLeavesDelete(ByVal dvEntries As DataView, ByRef trans As SqlTransaction)

        Try
            'Accept changes first
            dvEntries.Table.AcceptChanges()

            ' AcceptChanges has just removed any rows marked Deleted, so the view now shows every
            ' remaining row and each one gets a delete call.
            For Each drvEntry As DataRowView In dvEntries
                Dim Parameters() As SqlParameter = {New SqlParameter("@" & SU.Fields.AdjustmentsDetailKey.ToString, drvEntry(SU.Fields.AdjustmentsDetailKey.ToString)), _
                                                    New SqlParameter("@Original_" & SU.Fields.ModifiedDate.ToString, drvEntry(SU.Fields.ModifiedDate.ToString)), _
                                                    New SqlParameter("@Original_" & SU.Fields.ModifiedUser.ToString, drvEntry(SU.Fields.ModifiedUser.ToString)), _
                                                    New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}

                SqlHelper.ExecuteNonQuery(trans, CommandType.StoredProcedure, SU.Procedures.Delete.AdjustmentsDetailsDel.ToString, Parameters)
            Next
        Catch Exp As Exception
            ' A bare Throw keeps the original stack trace and hands the error back to the function
            ' that owns the transaction, which rolls it back.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Writes one leave transaction per view row into a batch, creating the batch first when the
    ''' batch row has not yet been saved. It runs only inside the caller's transaction.
    ''' </summary>
    Private Sub PrAdjustLeavesSave(ByVal dvEntries As DataView, ByVal drBatch As DataRow, ByRef trans As SqlTransaction)

        Dim vBatchKey As Integer

        Try
            'Accept changes first
            dvEntries.Table.AcceptChanges()

            ' An empty view exits before any batch is inserted, so no empty batch is created. The
            ' table's changes have already been accepted at this point, though.
            If dvEntries.Count = 0 Then Exit Sub

            'Create batch if it does not exists
            If drBatch.RowState = DataRowState.Added Then
                ' A new batch always gets batch type Historical, journal code
                ' EmployeeLeaveAdjustment and status 1. Source and EnteredBy are copied from the
                ' caller's row.
                Dim Parameters() As SqlParameter = {New SqlParameter("@" & SU.Fields.BatchType.ToString, BatchTypes.Historical), _
                                                    New SqlParameter("@" & SU.Fields.JournalCode.ToString, JournalCodes.EmployeeLeaveAdjustment), _
                                                    New SqlParameter("@" & SU.Fields.Source.ToString, drBatch(SU.Fields.Source.ToString)), _
                                                    New SqlParameter("@" & SU.Fields.EnteredBy.ToString, drBatch(SU.Fields.EnteredBy.ToString)), _
                                                    New SqlParameter("@" & SU.Fields.Status.ToString, 1), _
                                                    New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}

                ' The insert procedure's first returned row replaces drBatch for this call only,
                ' so BatchKey can be read from it. drBatch is passed ByVal, so the caller still
                ' holds its own row, still in Added state.
                Dim dsResults As DataSet = SqlHelper.ExecuteDataset(trans, CommandType.StoredProcedure, SU.Procedures.Insert.BatchesIns.ToString, Parameters)
                drBatch = dsResults.Tables(0).Rows(0)
            End If

            'Get batch key
            vBatchKey = EVDERELNumbers.IntegerValue(drBatch, SU.Fields.BatchKey.ToString)

            ' Each row's Amount is Taken minus Earned, and IsPositive is true whenever Earned is
            ' non-zero. For example, Taken 8 and Earned 0 gives Amount 8 with IsPositive false.
            ' Taken 3 and Earned 5 gives Amount -2 with IsPositive true.
            For Each drvEntry As DataRowView In dvEntries
                Dim Parameters() As SqlParameter = {New SqlParameter("@" & SU.Fields.LeaveTypeKey.ToString, drvEntry(SU.Fields.LeaveTypeKey.ToString)), _
                                                    New SqlParameter("@" & SU.Fields.FrequencyKey.ToString, drvEntry(SU.Fields.FrequencyKey.ToString)), _
                                                    New SqlParameter("@" & SU.Fields.Amount.ToString, EVDERELNumbers.DecimalValue(drvEntry("Taken")) - EVDERELNumbers.DecimalValue(drvEntry("Earned"))), _
                                                    New SqlParameter("@" & SU.Fields.BatchKey.ToString, vBatchKey), _
                                                    New SqlParameter("@" & SU.Fields.ReferenceKey.ToString, 0), _
                                                    New SqlParameter("@" & SU.Fields.EmployeeKey.ToString, drvEntry(SU.Fields.EmployeeKey.ToString)), _
                                                    New SqlParameter("@" & SU.Fields.EmployeeOID.ToString, drvEntry(SU.Fields.EmployeeOID.ToString)), _
                                                    New SqlParameter("@" & SU.Fields.FiscalYearEndKey.ToString, drvEntry(SU.Fields.FiscalYearEndKey.ToString)), _
                                                    New SqlParameter("@" & SU.Fields.IsPositive.ToString, EVDERELNumbers.DecimalValue(drvEntry("Earned")) <> 0), _
                                                    New SqlParameter("@" & SU.Fields.TransactionCode.ToString, drvEntry(SU.Fields.TransactionCode.ToString)), _
                                                    New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}

                ' Every transaction shares vBatchKey, and ReferenceKey is always passed as 0.
                SqlHelper.ExecuteNonQuery(trans, CommandType.StoredProcedure, SU.Procedures.Insert.TransactionsIns.ToString, Parameters)
            Next

        Catch Exp As Exception
            ' Rethrown so the calling function rolls back both the batch insert and any
            ' transactions already written.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Standalone entry point that posts adjustment transactions without touching entries or
    ''' details. It wraps the DataView helper in its own serializable transaction and converts any
    ''' error into the returned result.
    ''' </summary>
    Private Function PrAdjustLeavesSave(ByVal dvEntries As DataView, ByVal drBatch As DataRow) As NortaNix.UpdateResults

        Dim cn As New SqlConnection(ConnectionString)
        Dim cmd As New SqlCommand
        Dim selectCMD As New SqlCommand
        Dim insertCMD As New SqlCommand
        Dim vResults As New NortaNix.UpdateResults(0, "")
        Dim trans As SqlTransaction = Nothing

        Try

            cn.Open()
            trans = cn.BeginTransaction(IsolationLevel.Serializable)

            ' When dvEntries is empty, the helper exits at once and this function commits an empty
            ' transaction.
            PrAdjustLeavesSave(dvEntries, drBatch, trans)

            If Not (trans Is Nothing) Then
                trans.Commit()
            End If
        Catch Exp As Exception
            vResults = SystemExceptionMessage(Exp)
            If Not (trans Is Nothing) Then
                trans.Rollback()
            End If
        Finally
            If Not (cn Is Nothing) AndAlso cn.State <> ConnectionState.Closed Then
                cn.Close()
            End If
            cn.Dispose()
        End Try

        Return vResults
    End Function


#End Region

    ''' <summary>
    ''' Saves the single batch row held in the first table of ds. Only the state of the first row
    ''' decides whether it is deleted or saved through UpdateDataset.
    ''' </summary>
    Friend Function PrBatchesSave(ByVal ds As DataSet) As NortaNix.UpdateResults

        Dim cn As New SqlConnection(ConnectionString)
        Dim cmd As New SqlCommand
        Dim selectCMD As New SqlCommand
        Dim insertCMD As New SqlCommand
        Dim vResults As New NortaNix.UpdateResults(0, "")

        'Instantiate Objects
        Dim trans As SqlTransaction = Nothing

        Try
            ' When the first table has no rows, both branches are skipped and the code still opens
            ' a connection and calls UpdateDataset.
            If ds.Tables(0).Rows.Count > 0 Then
                Dim drRow As DataRow = ds.Tables(0).Rows(0)

                ' A newly added batch has its table passed to DataZeroNulls before the normal save
                ' path below.
                If (drRow.RowState = DataRowState.Added) Then
                    DataZeroNulls(ds.Tables(0))
                ElseIf (drRow.RowState = DataRowState.Deleted) Then
                    ' A deleted row's current values cannot be read, so every value is taken from
                    ' DataRowVersion.Original.
                    Dim Parameters() As SqlParameter = {New SqlParameter("@" & SU.Fields.BatchKey.ToString, ds.Tables(0).Rows(0)(SU.Fields.BatchKey.ToString, DataRowVersion.Original)), _
                                                        New SqlParameter("@" & SU.Fields.BatchNumber.ToString, ds.Tables(0).Rows(0)(SU.Fields.BatchNumber.ToString, DataRowVersion.Original)), _
                                                        New SqlParameter("Original_" & SU.Fields.LastEntryKey.ToString, ds.Tables(0).Rows(0)(SU.Fields.LastEntryKey.ToString, DataRowVersion.Original)), _
                                                        New SqlParameter("Original_" & SU.Fields.LastTransactionKey.ToString, ds.Tables(0).Rows(0)(SU.Fields.LastTransactionKey.ToString, DataRowVersion.Original)), _
                                                        New SqlParameter("Original_" & SU.Fields.LastModifiedDate.ToString, ds.Tables(0).Rows(0)(SU.Fields.LastModifiedDate.ToString, DataRowVersion.Original)), _
                                                        New SqlParameter("Original_" & SU.Fields.LastModifiedUser.ToString, ds.Tables(0).Rows(0)(SU.Fields.LastModifiedUser.ToString, DataRowVersion.Original)), _
                                                        New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}

                    ' The delete runs on the connection string rather than the transaction. The
                    ' function returns the empty result right away, without opening cn or calling
                    ' UpdateDataset.
                    SqlHelper.AsyncExecuteNonQuery(ConnectionString, CommandType.StoredProcedure, SU.Procedures.Delete.BatchesDel.ToString, Parameters)
                    Return vResults
                End If
            End If
            cn.Open()
            ' BeginTransaction with no argument uses the connection's default isolation level,
            ' unlike the Serializable level used by the leave adjustment saves.
            trans = cn.BeginTransaction

            ' When the dataset's ChangeAll flag is true, the batch's BatchComment is also pushed
            ' through EmployeeDetailBatchUpd in the same transaction, before the batch row itself
            ' is saved.
            If ds.Tables(0).Rows.Count > 0 AndAlso BooleanValue(ds, "ChangeAll") Then
                Dim parameters() As SqlParameter = {New SqlParameter("@" & SU.Fields.BatchKey.ToString, ds.Tables(0).Rows(0).Item(SU.Fields.BatchKey.ToString)), _
                                                    New SqlParameter("@" & SU.Fields.BatchComment.ToString, ds.Tables(0).Rows(0).Item(SU.Fields.BatchComment.ToString)), _
                                                    New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}
                SqlHelper.ExecuteNonQuery(trans, CommandType.StoredProcedure, SU.Procedures.Update.EmployeeDetailBatchUpd.ToString, parameters)
            End If

            ' tprBatchParameters receives the open connection and transaction along with the three
            ' commands that UpdateDataset then uses to apply the first table's changes.
            tprBatchParameters(cn, trans, selectCMD, insertCMD, cmd)
            UpdateDataset(selectCMD, cmd, insertCMD, ds, ds.Tables(0).TableName)

            If Not (trans Is Nothing) Then
                trans.Commit()
            End If
        Catch Exp As Exception
            ' Any failure, including one from UpdateDataset, rolls back the EmployeeDetailBatchUpd
            ' call as well and is returned as the result.
            vResults = SystemExceptionMessage(Exp)
            If Not (trans Is Nothing) Then
                trans.Rollback()
            End If
        Finally
            If Not (cn Is Nothing) AndAlso cn.State <> ConnectionState.Closed Then
                cn.Close()
            End If
            cn.Dispose()
        End Try

        Return vResults
    End Function

End Class
