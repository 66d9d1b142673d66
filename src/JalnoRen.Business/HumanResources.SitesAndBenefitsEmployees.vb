' Saves the edits held in a DataSet back to the database through stored procedures, each save
' running inside one SqlTransaction on its own connection. HrSitesSave hands table 0 to
' SqlHelper.UpdateDataset with prebuilt insert, update and delete commands whose parameters are
' bound to row columns. HrBenefitsEmployeesSave walks table 0 row by row itself, then sends two
' child payment tables through UpdateDataset with commands prepared by
' HrMiscelleaneousPaymentsProcs. Both commit only when every step succeeds. Any exception rolls
' the transaction back and is turned into the returned NortaNix.UpdateResults rather than
' rethrown, and Finally closes and disposes the connection.
Option Compare Text

Imports JalnoRen.Data
Imports System.Data.SqlClient

Partial Public Class HumanResources
    Inherits SasBusiness
    ''' <summary>
    ''' Sends every pending change in ds.Tables(0) in one transaction and returns UpdateResults(0,
    ''' "") on success, or the result built from the exception on failure; the caller must check
    ''' that value because nothing is thrown.
    ''' </summary>
    Private Function HrSitesSave(ByVal ds As DataSet) As NortaNix.UpdateResults
        Dim myConnection As New SqlConnection(ConnectionString)
        Dim myCommand As SqlCommand
        Dim myCommandInsert As New SqlCommand
        Dim myCommandUpdate As New SqlCommand
        Dim myCommandDelete As New SqlCommand
        Dim FieldsDictionary() As JalnoRen.Data.FieldInfo
        ' This default is returned unchanged when the save succeeds; only the Catch block replaces
        ' it.
        Dim UpdateResults As New NortaNix.UpdateResults(0, "")
        Dim myTransaction As SqlTransaction = Nothing

        Try
            Dim ParentAddUpdate As System.Data.SqlClient.SqlCommand = myCommandInsert
            With ParentAddUpdate
                .Connection = myConnection
                ' myTransaction is still Nothing here, so this assignment has no effect; the real
                ' transaction is attached after BeginTransaction.
                .Transaction = myTransaction
                .CommandType = CommandType.StoredProcedure
                .CommandText = NortaNix.SU.Procedures.Insert.hrSitesInsert.ToString
                ' Each parameter after this one names a source column, so the adapter fills it
                ' from the matching column of each row it sends. The return value parameter has no
                ' source column and is only read back.
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@RETURN_VALUE", System.Data.SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & NortaNix.SU.Fields.PaycodeDescription.ToString, System.Data.SqlDbType.VarChar, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.PaycodeDescription.ToString, System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & NortaNix.SU.Fields.Sites.ToString, System.Data.SqlDbType.VarChar, 40, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.Sites.ToString, System.Data.DataRowVersion.Current, Nothing))
                ' With an empty source column this parameter keeps the value given here, so every
                ' row sent by this command carries the same CurrentUserKey, read once when the
                ' command is built.
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
            End With

            Dim ParentUpdate As System.Data.SqlClient.SqlCommand = myCommandUpdate
            With ParentUpdate
                .Connection = myConnection
                .Transaction = myTransaction
                .CommandType = CommandType.StoredProcedure
                .CommandText = NortaNix.SU.Procedures.Update.hrSitesUpdate.ToString
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@RETURN_VALUE", System.Data.SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & NortaNix.SU.Fields.SitesKey.ToString, System.Data.SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.SitesKey.ToString, System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & NortaNix.SU.Fields.PaycodeDescription.ToString, System.Data.SqlDbType.VarChar, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.PaycodeDescription.ToString, System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & NortaNix.SU.Fields.Sites.ToString, System.Data.SqlDbType.VarChar, 40, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.Sites.ToString, System.Data.DataRowVersion.Current, Nothing))
                ' The @Original_ pair is read from DataRowVersion.Original, so the procedure
                ' receives each row's values as they were loaded, not as edited.
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_" & NortaNix.SU.Fields.BenefitPaycodeKey.ToString, System.Data.SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.BenefitPaycodeKey.ToString, System.Data.DataRowVersion.Original, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_" & NortaNix.SU.Fields.BenefitBeginDate.ToString, System.Data.SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.BenefitBeginDate.ToString, System.Data.DataRowVersion.Original, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
            End With

            Dim ParentDelete As System.Data.SqlClient.SqlCommand = myCommandDelete
            With ParentDelete
                .Connection = myConnection
                .Transaction = myTransaction
                .CommandType = CommandType.StoredProcedure
                .CommandText = NortaNix.SU.Procedures.Delete.hrSitesDelete.ToString
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@RETURN_VALUE", System.Data.SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & NortaNix.SU.Fields.SitesKey.ToString, System.Data.SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.SitesKey.ToString, System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_" & NortaNix.SU.Fields.BenefitPaycodeKey.ToString, System.Data.SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.BenefitPaycodeKey.ToString, System.Data.DataRowVersion.Original, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_" & NortaNix.SU.Fields.BenefitBeginDate.ToString, System.Data.SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.BenefitBeginDate.ToString, System.Data.DataRowVersion.Original, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
            End With

            ' The connection opens only after all three commands are built, so an error while
            ' building them never leaves an open connection.
            myConnection.Open()
            ' The commands are enlisted only now because they were built before the transaction
            ' existed. A SqlCommand run on a connection with a pending local transaction must
            ' carry that transaction, or the call throws InvalidOperationException.
            myTransaction = myConnection.BeginTransaction()
            myCommandInsert.Transaction = myTransaction
            myCommandUpdate.Transaction = myTransaction
            myCommandDelete.Transaction = myTransaction

            ' The commands are passed in insert, delete, update order, and only the table named by
            ' ds.Tables(0) is sent.
            SqlHelper.UpdateDataset(myCommandInsert, myCommandDelete, myCommandUpdate, ds, ds.Tables(0).TableName)

            If myTransaction IsNot Nothing Then
                myTransaction.Commit()
            End If

        Catch ex As Exception
            ' The exception is swallowed here, so the caller sees a failure only through the
            ' returned UpdateResults.
            UpdateResults = SystemExceptionMessage(ex)
            If myTransaction IsNot Nothing Then
                ' Rollback runs before Finally closes the connection, because a transaction can
                ' only be rolled back while its connection is still open.
                myTransaction.Rollback()
            End If
        Finally
            ' Finally runs on both success and failure, so the connection is closed after the
            ' commit or the rollback, and Dispose follows either way.
            If (Not (myConnection) Is Nothing) AndAlso (Not (myConnection.State) = ConnectionState.Closed) Then
                myConnection.Close()
            End If
            myConnection.Dispose()
        End Try
        Return UpdateResults
    End Function
    ''' <summary>
    ''' Saves the benefit rows of ds.Tables(0) for the employee given by EmployeeKey, plus two child
    ''' payment tables, in one transaction. On failure the database work is rolled back and ds is
    ''' restored, so the caller can retry with the same pending changes.
    ''' </summary>
    Private Function HrBenefitsEmployeesSave(ByVal ds As DataSet, ByVal EmployeeKey As Integer) As NortaNix.UpdateResults

        Dim myConnection As New SqlConnection(ConnectionString)
        Dim myCommand As DataSet
        Dim myCommandInsert As New SqlCommand
        Dim myCommandUpdate As New SqlCommand
        Dim myCommandDelete As New SqlCommand
        Dim FieldsDictionary() As JalnoRen.Data.FieldInfo
        Dim UpdateResults As New NortaNix.UpdateResults(0, "")
        Dim myTransaction As SqlTransaction = Nothing

        Dim dsOriginal As DataSet = Nothing
        Try

            ' Copy keeps the rows together with their row states, so the snapshot still knows
            ' which rows were added, changed or deleted.
            dsOriginal = ds.Copy()
            'NOTE REVERSE ORDER SO COLLECTION REMAINS INTACT
            DataClearNulls(ds, ds.Tables(0).TableName, NortaNix.SU.Fields.PaycodeKey.ToString)

            ' Everything from here until Commit runs in this single transaction, on this one
            ' connection.
            myConnection.Open()
            myTransaction = myConnection.BeginTransaction()

            ' The child table name is built by joining two enum member names, for example
            ' HrBenefitsEmployees and MiscPaymentEntryKey give the table
            ' HrBenefitsEmployeesMiscPaymentEntryKey. Both payment tables go through this call
            ' before any row of table 0 is sent.
            HrMiscelleaneousPaymentsDelete(myTransaction, ds.Tables(NortaNix.SU.Tables.HrBenefitsEmployees.ToString & NortaNix.SU.Fields.MiscPaymentEntryKey.ToString))
            HrMiscelleaneousPaymentsDelete(myTransaction, ds.Tables(NortaNix.SU.Tables.HrBenefitsEmployees.ToString & NortaNix.SU.Fields.MiscPaymentKey.ToString))

            With ds.Tables(0)
                Dim ParentParameters() As System.Data.SqlClient.SqlParameter
                ' The loop counts down because AcceptChanges on a deleted row removes it from
                ' Rows. With rows 0 to 2 and row 1 deleted, index 2 is handled first, then row 1
                ' is removed, and the loop moves on to row 0, so no row is skipped. A forward loop
                ' would shift the old row 2 into index 1 after that removal and never visit it.
                For RowCount As Integer = .Rows.Count - 1 To 0 Step -1
                    ' Rows in any other state, such as Unchanged, match no Case and are not sent.
                    Select Case .Rows(RowCount).RowState
                        Case DataRowState.Deleted
                            ' A deleted row's current values can no longer be read, so every value
                            ' here is taken from DataRowVersion.Original.
                            ParentParameters = New SqlParameter() {New SqlParameter(NortaNix.SU.Fields.MiscPaymentEntryKey.ToString, .Rows(RowCount).Item(NortaNix.SU.Fields.MiscPaymentEntryKey.ToString, DataRowVersion.Original)),
                                                                   New SqlParameter("@Original_" & NortaNix.SU.Fields.BenefitPaycodeKey.ToString, .Rows(RowCount).Item(NortaNix.SU.Fields.BenefitPaycodeKey.ToString, DataRowVersion.Original)),
                                                                   New SqlParameter("@Original_" & NortaNix.SU.Fields.BenefitBeginDate.ToString, .Rows(RowCount).Item(NortaNix.SU.Fields.BenefitBeginDate.ToString, DataRowVersion.Original)),
                                                                   New SqlParameter("@CurrentUserKey", NortaNix.SystemSettings.CurrentUserKey)}
                            SqlHelper.ExecuteNonQuery(myTransaction, CommandType.StoredProcedure, NortaNix.SU.Procedures.Delete.hrBenefitsEmployeesDelete.ToString, ParentParameters)
                            ' AcceptChanges on a deleted row removes it from the table, which is
                            ' why the loop must run backwards.
                            .Rows(RowCount).AcceptChanges()
                        ' The employee key always comes from the EmployeeKey argument, not from
                        ' the row.
                        Case DataRowState.Added
                            'INSERT
                            ParentParameters = New SqlParameter() {New SqlParameter("@" & NortaNix.SU.Fields.EmployeeKey.ToString, EmployeeKey),
                                                                   New SqlParameter("@" & NortaNix.SU.Fields.PaycodeKey.ToString, .Rows(RowCount).Item(NortaNix.SU.Fields.PaycodeKey.ToString)),
                                                                   New SqlParameter("@" & NortaNix.SU.Fields.BeginDate.ToString, .Rows(RowCount).Item(NortaNix.SU.Fields.BeginDate.ToString)),
                                                                   New SqlParameter("@" & NortaNix.SU.Fields.Units.ToString, .Rows(RowCount).Item(NortaNix.SU.Fields.Units.ToString)),
                                                                   New SqlParameter("@" & NortaNix.SU.Fields.Rate.ToString, .Rows(RowCount).Item(NortaNix.SU.Fields.Rate.ToString)),
                                                                   New SqlParameter("@" & NortaNix.SU.Fields.BenefitPeriodGroupKey.ToString, .Rows(RowCount).Item(NortaNix.SU.Fields.BenefitPeriodGroupKey.ToString)),
                                                                   New SqlParameter("@" & NortaNix.SU.Fields.IncurredFlag.ToString, .Rows(RowCount).Item(NortaNix.SU.Fields.IncurredFlag.ToString)),
                                                                   New SqlParameter("@" & NortaNix.SU.Fields.CategoryKey.ToString, .Rows(RowCount).Item(NortaNix.SU.Fields.CategoryKey.ToString)),
                                                                   New SqlParameter("@" & NortaNix.SU.Fields.JobSiteKey.ToString, .Rows(RowCount).Item(NortaNix.SU.Fields.JobSiteKey.ToString)),
                                                                   New SqlParameter("@" & NortaNix.SU.Fields.SiteGroups.ToString, .Rows(RowCount).Item(NortaNix.SU.Fields.SiteGroups.ToString)),
                                                                   New SqlParameter("@" & NortaNix.SU.Fields.PaycodeString.ToString, .Rows(RowCount).Item(NortaNix.SU.Fields.PaycodeString.ToString)),
                                                                   New SqlParameter("@" & NortaNix.SU.Fields.CrewCodeFlag.ToString, .Rows(RowCount).Item(NortaNix.SU.Fields.CrewCodeFlag.ToString)),
                                                                   New SqlParameter("@" & NortaNix.SU.Fields.CrewCodeKey.ToString, .Rows(RowCount).Item(NortaNix.SU.Fields.CrewCodeKey.ToString)),
                                                                   New SqlParameter("@" & NortaNix.SU.Fields.CrewCodeString.ToString, .Rows(RowCount).Item(NortaNix.SU.Fields.CrewCodeString.ToString)),
                                                                   New SqlParameter("@CurrentUserKey", NortaNix.SystemSettings.CurrentUserKey)}

                            ' ExecuteDataset is used instead of ExecuteNonQuery because the
                            ' procedure's result set carries the keys written back to the row
                            ' below.
                            myCommand = SqlHelper.ExecuteDataset(myTransaction, CommandType.StoredProcedure, NortaNix.SU.Procedures.Insert.hrBenefitsEmployeesInsert.ToString, ParentParameters)
                            ' The MiscPaymentEntryKey from the result is written back before
                            ' AcceptChanges, so it becomes part of the row's accepted values.
                            .Rows(RowCount).Item(NortaNix.SU.Fields.MiscPaymentEntryKey.ToString) = EVDEREL.EVDERELNumbers.IntegerValue(myCommand, NortaNix.SU.Fields.MiscPaymentEntryKey.ToString)

                            'Check for the identity return
                            Dim IdentityKey As Integer = EVDEREL.EVDERELNumbers.IntegerValue(myCommand, NortaNix.SU.Fields.MiscPaymentKey.ToString)
                            ' Only a positive key overwrites MiscPaymentKey. A zero or negative
                            ' result leaves the row's existing value in place.
                            If IdentityKey > 0 Then
                                .Rows(RowCount).Item(NortaNix.SU.Fields.MiscPaymentKey.ToString) = IdentityKey
                            End If
                            ' Marking the row Unchanged keeps the key write-back above from making
                            ' the row look modified, and stops it from being sent again.
                            .Rows(RowCount).AcceptChanges()

                        ' Unlike the delete branch, every value here, including the @Original_
                        ' pair, is read from the row's current version. The @BC_Original_ pair is
                        ' taken from the row's own BC_ columns.
                        Case DataRowState.Modified
                            'UPDATE
                            ParentParameters = New SqlParameter() {New SqlParameter("@" & NortaNix.SU.Fields.MiscPaymentEntryKey.ToString, .Rows(RowCount).Item(NortaNix.SU.Fields.MiscPaymentEntryKey.ToString)),
                                                                   New SqlParameter("@" & NortaNix.SU.Fields.EmployeeKey.ToString, EmployeeKey),
                                                                   New SqlParameter("@" & NortaNix.SU.Fields.PaycodeKey.ToString, .Rows(RowCount).Item(NortaNix.SU.Fields.PaycodeKey.ToString)),
                                                                   New SqlParameter("@" & NortaNix.SU.Fields.BeginDate.ToString, .Rows(RowCount).Item(NortaNix.SU.Fields.BeginDate.ToString)),
                                                                   New SqlParameter("@" & NortaNix.SU.Fields.Units.ToString, .Rows(RowCount).Item(NortaNix.SU.Fields.Units.ToString)),
                                                                   New SqlParameter("@" & NortaNix.SU.Fields.Rate.ToString, .Rows(RowCount).Item(NortaNix.SU.Fields.Rate.ToString)),
                                                                   New SqlParameter("@" & NortaNix.SU.Fields.BenefitPeriodGroupKey.ToString, .Rows(RowCount).Item(NortaNix.SU.Fields.BenefitPeriodGroupKey.ToString)),
                                                                   New SqlParameter("@" & NortaNix.SU.Fields.IncurredFlag.ToString, .Rows(RowCount).Item(NortaNix.SU.Fields.IncurredFlag.ToString)),
                                                                   New SqlParameter("@" & NortaNix.SU.Fields.CategoryKey.ToString, .Rows(RowCount).Item(NortaNix.SU.Fields.CategoryKey.ToString)),
                                                                   New SqlParameter("@" & NortaNix.SU.Fields.JobSiteKey.ToString, .Rows(RowCount).Item(NortaNix.SU.Fields.JobSiteKey.ToString)),
                                                                   New SqlParameter("@" & NortaNix.SU.Fields.SiteGroups.ToString, .Rows(RowCount).Item(NortaNix.SU.Fields.SiteGroups.ToString)),
                                                                   New SqlParameter("@Original_" & NortaNix.SU.Fields.BenefitPaycodeKey.ToString, .Rows(RowCount).Item(NortaNix.SU.Fields.BenefitPaycodeKey.ToString)),
                                                                   New SqlParameter("@Original_" & NortaNix.SU.Fields.BenefitBeginDate.ToString, .Rows(RowCount).Item(NortaNix.SU.Fields.BenefitBeginDate.ToString)),
                                                                   New SqlParameter("@" & NortaNix.SU.Fields.MiscPaymentKey.ToString, .Rows(RowCount).Item(NortaNix.SU.Fields.MiscPaymentKey.ToString)),
                                                                   New SqlParameter("@" & NortaNix.SU.Fields.PaycodeString.ToString, .Rows(RowCount).Item(NortaNix.SU.Fields.PaycodeString.ToString)),
                                                                   New SqlParameter("@" & NortaNix.SU.Fields.CrewCodeFlag.ToString, .Rows(RowCount).Item(NortaNix.SU.Fields.CrewCodeFlag.ToString)),
                                                                   New SqlParameter("@" & NortaNix.SU.Fields.CrewCodeKey.ToString, .Rows(RowCount).Item(NortaNix.SU.Fields.CrewCodeKey.ToString)),
                                                                   New SqlParameter("@" & NortaNix.SU.Fields.CrewCodeString.ToString, .Rows(RowCount).Item(NortaNix.SU.Fields.CrewCodeString.ToString)),
                                                                   New SqlParameter("@BC_Original_" & NortaNix.SU.Fields.BenefitPaycodeKey.ToString, .Rows(RowCount).Item("BC_" & NortaNix.SU.Fields.BenefitPaycodeKey.ToString)),
                                                                   New SqlParameter("@BC_Original_" & NortaNix.SU.Fields.BenefitBeginDate.ToString, .Rows(RowCount).Item("BC_" & NortaNix.SU.Fields.BenefitBeginDate.ToString)),
                                                                   New SqlParameter("@CurrentUserKey", NortaNix.SystemSettings.CurrentUserKey)}

                            ' The update procedure may also return a MiscPaymentKey, which is
                            ' handled with the same positive-only rule as the insert branch.
                            myCommand = SqlHelper.ExecuteDataset(myTransaction, CommandType.StoredProcedure, NortaNix.SU.Procedures.Update.hrBenefitsEmployeesUpdate.ToString, ParentParameters)
                            'Check for the identity return
                            Dim IdentityKey As Integer = EVDEREL.EVDERELNumbers.IntegerValue(myCommand, NortaNix.SU.Fields.MiscPaymentKey.ToString)
                            If IdentityKey > 0 Then
                                .Rows(RowCount).Item(NortaNix.SU.Fields.MiscPaymentKey.ToString) = IdentityKey
                            End If
                            ' The row is accepted only after the procedure call returns, so a
                            ' failing call throws before AcceptChanges and the row stays Modified
                            ' until ds is restored from the copy.
                            .Rows(RowCount).AcceptChanges()
                    End Select
                Next
            End With
            ' The two child tables are prepared only after every row of table 0 has been sent and
            ' accepted.
            DataClearNulls(ds, NortaNix.SU.Tables.HrBenefitsEmployees.ToString & NortaNix.SU.Fields.MiscPaymentEntryKey.ToString, NortaNix.SU.Fields.MiscPaymentDescription.ToString)
            DataClearNulls(ds, NortaNix.SU.Tables.HrBenefitsEmployees.ToString & NortaNix.SU.Fields.MiscPaymentKey.ToString, NortaNix.SU.Fields.MiscPaymentDescription.ToString)
            ' The three command objects from this method are set up here for the payment tables,
            ' on the same connection and transaction, and then reused for both tables.
            HrMiscelleaneousPaymentsProcs(myCommandInsert, myCommandUpdate, myCommandDelete, myConnection, myTransaction, 0, 0, 0, 0, 0)
            ' Each UpdateDataset call sends only the pending changes of the one named child table.
            SqlHelper.UpdateDataset(myCommandInsert, myCommandDelete, myCommandUpdate, ds, NortaNix.SU.Tables.HrBenefitsEmployees.ToString & NortaNix.SU.Fields.MiscPaymentEntryKey.ToString)
            SqlHelper.UpdateDataset(myCommandInsert, myCommandDelete, myCommandUpdate, ds, NortaNix.SU.Tables.HrBenefitsEmployees.ToString & NortaNix.SU.Fields.MiscPaymentKey.ToString)

            ' Commit happens only after table 0 and both child tables have been sent without an
            ' exception.
            If myTransaction IsNot Nothing Then
                myTransaction.Commit()
            End If

        Catch ex As Exception
            ' As in HrSitesSave, the exception becomes the return value instead of being rethrown.
            UpdateResults = SystemExceptionMessage(ex)
            If myTransaction IsNot Nothing Then
                ' The rollback also undoes the payment deletes and the benefit rows already sent.
                ' The rows of ds are put back as they were when the save began.
                myTransaction.Rollback()
            End If
            ' dsOriginal is Nothing only if ds.Copy itself threw, in which case no restore is
            ' attempted.
            If dsOriginal IsNot Nothing Then
                ' Clear empties every table first, so Merge rebuilds the rows from the snapshot
                ' instead of mixing them with rows already accepted or removed by the loop.
                ds.Clear()
                ds.Merge(dsOriginal)
            End If
        Finally
            ' Closing happens after any rollback in Catch, so the transaction is resolved while
            ' the connection is still open.
            If (Not (myConnection) Is Nothing) AndAlso (Not (myConnection.State) = ConnectionState.Closed) Then
                myConnection.Close()
            End If
            myConnection.Dispose()
        End Try
        ' The caller receives UpdateResults(0, "") when everything committed, or the
        ' exception-derived result otherwise.
        Return UpdateResults
    End Function
End Class
