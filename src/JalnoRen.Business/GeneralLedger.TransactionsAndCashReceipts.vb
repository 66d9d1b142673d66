' Sends the pending row changes in a DataSet's first table to the database through stored
' procedures named Insert, Update and Delete, with all of them running in one SQL transaction.
' Both methods follow the same path. They clear nulls and build three commands whose parameters
' map to the row's columns. They hand the commands to SqlHelper.UpdateDataset, then commit or roll
' back. Either way they return an UpdateResults and do not throw. The cash receipt method maps
' extra receipt and customer columns and opens its connection only after the commands are built.
' Option Compare Text makes string comparisons in this file case-insensitive.
Option Compare Text

Imports System.Data.SqlClient

Imports JalnoRen.Data
Imports SuGb = NortaNix

Partial Public Class GeneralLedger
    Inherits SasBusiness

    ''' <summary>
    ''' Saves only ds.Tables(0). Other tables in the DataSet are never sent. Callers learn of
    ''' failure only through the returned UpdateResults, because every exception is caught here.
    ''' </summary>
    Private Function GlTransactionsSave(ByVal ds As DataSet) As NortaNix.UpdateResults
        ' Generated Routine
        Dim myConnection As New SqlClient.SqlConnection(ConnectionString)
        Dim myInsertCommand As New SqlClient.SqlCommand
        Dim myUpdateCommand As New SqlClient.SqlCommand
        Dim myDeleteCommand As New SqlClient.SqlCommand
        Dim myTransaction As SqlClient.SqlTransaction = Nothing
        ' Starts as success, an Errors.None result with an empty message. It is replaced only in
        ' the Catch block, so a run that reaches Commit returns it unchanged.
        Dim myReturn As New SuGb.UpdateResults(SuGb.SU.Errors.None, "")
        Try
            ' set up insert command
            DataClearNulls(ds, ds.Tables(0).TableName, SuGb.SU.Fields.GlTransactionKey.ToString)
            ' The connection is opened and the transaction begun before the commands are built.
            ' That lets each command take the transaction as it is set up. A failure here leaves
            ' myTransaction as Nothing, which the Catch block checks before rolling back.
            myConnection.Open()
            myTransaction = myConnection.BeginTransaction()
            With myInsertCommand
                .Connection = myConnection
                .Transaction = myTransaction
                .CommandType = CommandType.StoredProcedure
                ' NameOf yields only the last identifier, so the command text is simply "Insert".
                ' Renaming that enum member would change which procedure is called.
                .CommandText = NameOf(SuGb.SU.Procedures.Insert)
                ' The return value parameter has an empty source column. Nothing is read from the
                ' row into it; it only receives the procedure's return code.
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                ' Each parameter name is "@" plus the field name, so it must match the procedure's
                ' parameter name exactly. The source column and the Current row version tell the
                ' update run which value of each changed row to send.
                .Parameters.Add(New SqlParameter("@" & SuGb.SU.Fields.GlTransactionKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SuGb.SU.Fields.GlTransactionKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SuGb.SU.Fields.GlChartOfAccountKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SuGb.SU.Fields.GlChartOfAccountKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SuGb.SU.Fields.GlTransactionSourceKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SuGb.SU.Fields.GlTransactionSourceKey.ToString, DataRowVersion.Current, Nothing))
                ' Debit and credit below are passed as Decimal with size 18 and precision and
                ' scale both 0, as given to this SqlParameter constructor.
                .Parameters.Add(New SqlParameter("@" & SuGb.SU.Fields.GlTransactionDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, 0, 0, SuGb.SU.Fields.GlTransactionDate.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SuGb.SU.Fields.GlTransactionDebit.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SuGb.SU.Fields.GlTransactionDebit.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SuGb.SU.Fields.GlTransactionCredit.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SuGb.SU.Fields.GlTransactionCredit.ToString, DataRowVersion.Current, Nothing))
                ' For VarChar inputs the size caps what is sent. A comment longer than 1000
                ' characters reaches the procedure cut to its first 1000.
                .Parameters.Add(New SqlParameter("@" & SuGb.SU.Fields.GlTransactionComment.ToString, SqlDbType.VarChar, 1000, ParameterDirection.Input, False, 0, 0, SuGb.SU.Fields.GlTransactionComment.ToString, DataRowVersion.Current, Nothing))
                ' This parameter has no source column, so the same user key is sent for every row.
                ' SystemSettings.CurrentUserKey is read once, when the command is built, not per
                ' row.
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SuGb.SystemSettings.CurrentUserKey))
            End With
            ' set up update command
            With myUpdateCommand
                .Connection = myConnection
                .Transaction = myTransaction
                .CommandType = CommandType.StoredProcedure
                .CommandText = NameOf(SuGb.SU.Procedures.Update)
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                ' The update procedure receives both the foreign-named key and GlTransactionKey,
                ' each from the row's current values.
                .Parameters.Add(New SqlParameter("@" & SuGb.SU.Fields.GlTransactionKeyForeign.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SuGb.SU.Fields.GlTransactionKeyForeign.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SuGb.SU.Fields.GlTransactionKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SuGb.SU.Fields.GlTransactionKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SuGb.SU.Fields.GlTransactionDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, 0, 0, SuGb.SU.Fields.GlTransactionDate.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SuGb.SU.Fields.GlTransactionDebit.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SuGb.SU.Fields.GlTransactionDebit.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SuGb.SU.Fields.GlTransactionCredit.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SuGb.SU.Fields.GlTransactionCredit.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SuGb.SU.Fields.GlTransactionComment.ToString, SqlDbType.VarChar, 1000, ParameterDirection.Input, False, 0, 0, SuGb.SU.Fields.GlTransactionComment.ToString, DataRowVersion.Current, Nothing))
                ' The Original row version sends the record key as it was when the row was loaded,
                ' not as edited. An in-memory change to RecordKey therefore does not change which
                ' key the procedure is given.
                .Parameters.Add(New SqlParameter("@Original_" & SuGb.SU.Fields.RecordKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SuGb.SU.Fields.RecordKey.ToString, DataRowVersion.Original, Nothing))
                ' UpdatedDate also comes from the Original version, so the procedure gets the
                ' timestamp the row had when it was read.
                .Parameters.Add(New SqlParameter("@Original_" & SuGb.SU.Fields.UpdatedDate.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, 0, 0, SuGb.SU.Fields.UpdatedDate.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SuGb.SystemSettings.CurrentUserKey))
            End With
            ' set up delete command
            With myDeleteCommand
                .Connection = myConnection
                .Transaction = myTransaction
                .CommandType = CommandType.StoredProcedure
                .CommandText = NameOf(SuGb.SU.Procedures.Delete)
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                ' The delete procedure receives the foreign-named key plus the original record key
                ' and timestamp, but none of the data columns.
                .Parameters.Add(New SqlParameter("@" & SuGb.SU.Fields.GlTransactionKeyForeign.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SuGb.SU.Fields.GlTransactionKeyForeign.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & SuGb.SU.Fields.RecordKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SuGb.SU.Fields.RecordKey.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & SuGb.SU.Fields.UpdatedDate.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, 0, 0, SuGb.SU.Fields.UpdatedDate.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SuGb.SystemSettings.CurrentUserKey))
            End With
            ' execute command
            SqlHelper.UpdateDataset(myInsertCommand, myDeleteCommand, myUpdateCommand, ds, ds.Tables(0).TableName)
            ' This runs only if UpdateDataset returned without throwing. All three kinds of change
            ' then become permanent together.
            If Not myTransaction Is Nothing Then myTransaction.Commit()
        Catch e As Exception
            ' The transaction is rolled back only if it was begun. If Open failed, there is
            ' nothing to undo and myTransaction is still Nothing.
            If Not myTransaction Is Nothing Then myTransaction.Rollback()
            ' The exception is turned into an UpdateResults through SystemExceptionMessage and is
            ' not rethrown, so the caller gets a result object either way.
            myReturn = SystemExceptionMessage(e)
        Finally
            ' The connection is closed only if it is still open. This covers failures before Open,
            ' where its state is Closed, as well as normal runs.
            If Not myConnection Is Nothing AndAlso myConnection.State <> ConnectionState.Closed Then myConnection.Close()
            myConnection.Dispose()
        End Try
        ' The result is either the initial success value or the one built from the caught
        ' exception.
        Return myReturn
    End Function

    ''' <summary>
    ''' Saves receipt-style rows the same way as GlTransactionsSave, but with extra receipt header,
    ''' customer, receipt number and reference columns. Here the commands are built before the
    ''' connection opens.
    ''' </summary>
    Friend Function GLCashReceiptsSave(ByVal ds As DataSet) As NortaNix.UpdateResults
        ' Generated Routine
        Dim myConnection As New SqlClient.SqlConnection(ConnectionString)
        Dim myInsertCommand As New SqlClient.SqlCommand
        Dim myUpdateCommand As New SqlClient.SqlCommand
        Dim myDeleteCommand As New SqlClient.SqlCommand
        Dim myTransaction As SqlClient.SqlTransaction = Nothing
        ' This is the success result, kept unless the Catch block replaces it.
        Dim myReturn As New SuGb.UpdateResults(SuGb.SU.Errors.None, "")
        Try
            ' set up insert command
            DataClearNulls(ds, ds.Tables(0).TableName, SuGb.SU.Fields.GlTransactionKey.ToString)
            With myInsertCommand
                ' The commands get the connection now but no transaction. The transaction is
                ' attached after BeginTransaction further down. A failure while building them
                ' happens before Open, so no rollback is needed.
                .Connection = myConnection
                .CommandType = CommandType.StoredProcedure
                .CommandText = NameOf(SuGb.SU.Procedures.Insert)
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SuGb.SU.Fields.GlTransactionKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SuGb.SU.Fields.GlTransactionKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SuGb.SU.Fields.GlChartOfAccountKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SuGb.SU.Fields.GlChartOfAccountKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SuGb.SU.Fields.GlTransactionSourceKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SuGb.SU.Fields.GlTransactionSourceKey.ToString, DataRowVersion.Current, Nothing))
                ' Maps the receipt header key from the row. The column must exist in ds.Tables(0),
                ' or the update run cannot read it.
                .Parameters.Add(New SqlParameter("@" & SuGb.SU.Fields.GlCashReceiptHeaderKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SuGb.SU.Fields.GlCashReceiptHeaderKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SuGb.SU.Fields.FnCustomerKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SuGb.SU.Fields.FnCustomerKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SuGb.SU.Fields.GlTransactionDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, 0, 0, SuGb.SU.Fields.GlTransactionDate.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SuGb.SU.Fields.GlTransactionDebit.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SuGb.SU.Fields.GlTransactionDebit.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SuGb.SU.Fields.GlTransactionCredit.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SuGb.SU.Fields.GlTransactionCredit.ToString, DataRowVersion.Current, Nothing))
                ' The receipt number is capped at 12 characters. For example, a 15-character value
                ' reaches the procedure as its first 12 characters.
                .Parameters.Add(New SqlParameter("@" & SuGb.SU.Fields.GlCashReceiptNumber.ToString, SqlDbType.VarChar, 12, ParameterDirection.Input, False, 0, 0, SuGb.SU.Fields.GlCashReceiptNumber.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SuGb.SU.Fields.GlTransactionComment.ToString, SqlDbType.VarChar, 1000, ParameterDirection.Input, False, 0, 0, SuGb.SU.Fields.GlTransactionComment.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SuGb.SU.Fields.GlCashReceiptReference.ToString, SqlDbType.VarChar, 1000, ParameterDirection.Input, False, 0, 0, SuGb.SU.Fields.GlCashReceiptReference.ToString, DataRowVersion.Current, Nothing))
                ' The user key is fixed when the command is built and is the same for every row
                ' saved in this call.
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SuGb.SystemSettings.CurrentUserKey))
            End With
            ' set up update command
            With myUpdateCommand
                .Connection = myConnection
                .CommandType = CommandType.StoredProcedure
                .CommandText = NameOf(SuGb.SU.Procedures.Update)
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                ' Unlike the insert, the update receives the foreign-named key and
                ' GlTransactionTypeKey. The procedure must declare matching parameter names.
                .Parameters.Add(New SqlParameter("@" & SuGb.SU.Fields.GlTransactionKeyForeign.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SuGb.SU.Fields.GlTransactionKeyForeign.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SuGb.SU.Fields.GlTransactionKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SuGb.SU.Fields.GlTransactionKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SuGb.SU.Fields.GlChartOfAccountKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SuGb.SU.Fields.GlChartOfAccountKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SuGb.SU.Fields.GlTransactionTypeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SuGb.SU.Fields.GlTransactionTypeKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SuGb.SU.Fields.GlCashReceiptHeaderKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SuGb.SU.Fields.GlCashReceiptHeaderKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SuGb.SU.Fields.FnCustomerKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SuGb.SU.Fields.FnCustomerKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SuGb.SU.Fields.GlTransactionDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, 0, 0, SuGb.SU.Fields.GlTransactionDate.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SuGb.SU.Fields.GlTransactionDebit.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SuGb.SU.Fields.GlTransactionDebit.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SuGb.SU.Fields.GlTransactionCredit.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SuGb.SU.Fields.GlTransactionCredit.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SuGb.SU.Fields.GlCashReceiptNumber.ToString, SqlDbType.VarChar, 12, ParameterDirection.Input, False, 0, 0, SuGb.SU.Fields.GlCashReceiptNumber.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SuGb.SU.Fields.GlTransactionComment.ToString, SqlDbType.VarChar, 1000, ParameterDirection.Input, False, 0, 0, SuGb.SU.Fields.GlTransactionComment.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SuGb.SU.Fields.GlCashReceiptReference.ToString, SqlDbType.VarChar, 1000, ParameterDirection.Input, False, 0, 0, SuGb.SU.Fields.GlCashReceiptReference.ToString, DataRowVersion.Current, Nothing))
                ' The Original version passes the record key and UpdatedDate the row held when it
                ' was loaded, even if they were edited in memory.
                .Parameters.Add(New SqlParameter("@Original_" & SuGb.SU.Fields.RecordKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SuGb.SU.Fields.RecordKey.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & SuGb.SU.Fields.UpdatedDate.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, 0, 0, SuGb.SU.Fields.UpdatedDate.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SuGb.SystemSettings.CurrentUserKey))
            End With
            ' set up delete command
            With myDeleteCommand
                .Connection = myConnection
                .CommandType = CommandType.StoredProcedure
                .CommandText = NameOf(SuGb.SU.Procedures.Delete)
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                ' Delete sends only the keys, the original timestamp and the user key; the row's
                ' data columns are not passed.
                .Parameters.Add(New SqlParameter("@" & SuGb.SU.Fields.GlTransactionKeyForeign.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SuGb.SU.Fields.GlTransactionKeyForeign.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & SuGb.SU.Fields.RecordKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SuGb.SU.Fields.RecordKey.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & SuGb.SU.Fields.UpdatedDate.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, 0, 0, SuGb.SU.Fields.UpdatedDate.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SuGb.SystemSettings.CurrentUserKey))
            End With
            ' execute command
            myConnection.Open()
            ' The transaction is begun only after all three commands are fully built, so a setup
            ' failure never leaves an open transaction.
            myTransaction = myConnection.BeginTransaction()
            ' SqlClient refuses to run a command on a connection with a pending local transaction
            ' unless the command's Transaction is set. Each of the three commands therefore needs
            ' it before UpdateDataset runs them.
            myInsertCommand.Transaction = myTransaction
            myUpdateCommand.Transaction = myTransaction
            myDeleteCommand.Transaction = myTransaction
            ' The helper takes the insert, delete and update commands in that order, which differs
            ' from the order they are built above, so swapping arguments would run the wrong
            ' procedure for a row state.
            SqlHelper.UpdateDataset(myInsertCommand, myDeleteCommand, myUpdateCommand, ds, ds.Tables(0).TableName)
            ' Commit needs no Nothing check here, because reaching this line means
            ' BeginTransaction has already set myTransaction.
            myTransaction.Commit()
        Catch e As Exception
            ' The transaction is still Nothing if the failure came from building the commands or
            ' from Open, and then there is nothing to roll back.
            If Not myTransaction Is Nothing Then myTransaction.Rollback()
            ' The error is reported through the return value, not rethrown, the same as in
            ' GlTransactionsSave.
            myReturn = SystemExceptionMessage(e)
        Finally
            ' The connection may still be Closed if the failure came before Open. In that case
            ' Close is skipped and only Dispose runs.
            If Not myConnection Is Nothing AndAlso myConnection.State <> ConnectionState.Closed Then myConnection.Close()
            myConnection.Dispose()
        End Try
        ' The caller must check this result to find out whether the save succeeded.
        Return myReturn
    End Function

End Class
