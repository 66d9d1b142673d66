' Saves pending changes from two tables in one dataset, 1099 adjustments and AP transactions,
' through stored procedures inside a single serializable transaction. The 1099 adjustment rows are
' written first, with only an update command configured. AP transaction rows then get their own
' insert, update and delete commands. Either both tables' changes commit together, or any
' exception rolls everything back and is returned as an UpdateResults message instead of being
' thrown. The connection is closed and disposed on every path.
Option Compare Text

Imports System.Data.SqlClient
Imports JalnoRen.Data.SqlHelper

Partial Public Class AccountsPayable
    Inherits SasBusiness

#Region "Ap1099Adjust"

    ''' <summary>
    ''' VendorKey is not read from the rows: it is bound as a fixed value on the AP transaction
    ''' insert command only. A result of (0, "") means success, and an exception replaces it.
    ''' </summary>
    Private Function Ap1099AdjustSave(ByVal ds As DataSet, ByVal VendorKey As Long) As NortaNix.UpdateResults

        Dim sqlConnection As New SqlClient.SqlConnection(ConnectionString)
        Dim sqlTransaction As SqlClient.SqlTransaction = Nothing
        Dim insSqlCommand As New SqlClient.SqlCommand
        Dim updSqlCommand As New SqlClient.SqlCommand
        Dim delSqlCommand As New SqlClient.SqlCommand
        ' Stays at its success value unless the Catch block overwrites it.
        Dim ReturnValue As New NortaNix.UpdateResults(0, "")

        Try

            sqlConnection.Open()
            ' Serializable isolation holds locks on what both tables' procedures read until the
            ' commit or rollback, so the two writes cannot be split by other sessions.
            sqlTransaction = sqlConnection.BeginTransaction(IsolationLevel.Serializable)

            With updSqlCommand
                .Connection = sqlConnection
                .Transaction = sqlTransaction
                .CommandType = CommandType.StoredProcedure
                .CommandText = NortaNix.SU.Procedures.Update._1099Adjust.ToString
                ' Arguments after the type are size, direction, isNullable, precision, scale,
                ' source column, row version and value. The source column makes the adapter copy
                ' each row's field into the parameter.
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields._1099AdjustKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields._1099AdjustKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields._1099AdjustAmount.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields._1099AdjustAmount.ToString, DataRowVersion.Current, Nothing))
                ' The Original version passes Key and Modified as they were when the row was
                ' loaded, not as edited.
                .Parameters.Add(New SqlParameter("@Original_" & NortaNix.SU.Fields.Key.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.Key.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & NortaNix.SU.Fields.Modified.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.Modified.ToString, DataRowVersion.Original, Nothing))
                ' Has no source column, so the user key read here is used for every row in this
                ' call.
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
            End With

            ' The insert and delete commands are still blank at this point. Only the update
            ' command has been set up for the 1099 adjustment table.
            UpdateDataset(insSqlCommand, delSqlCommand, updSqlCommand, ds, NortaNix.SU.Tables._1099Adjust.ToString)

            ' Runs on the AP transaction TranDate column before any AP transaction command reads
            ' that column from the rows.
            DataClearNulls(ds, NortaNix.SU.Tables.ApTran.ToString, NortaNix.SU.Fields.TranDate.ToString)

            ' New extra set of parameters
            updSqlCommand = New SqlClient.SqlCommand

            ' Reuses the insert object passed blank above, now configured for AP transactions.
            With insSqlCommand
                .Connection = sqlConnection
                .Transaction = sqlTransaction
                .CommandType = CommandType.StoredProcedure
                .CommandText = NortaNix.SU.Procedures.Insert.ApTran.ToString
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                ' Built from a value rather than a source column, so every inserted row gets the
                ' method's VendorKey. The Long makes the parameter type inferred as BigInt, unlike
                ' the Int VendorKey on the update command, which comes from each row.
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.VendorKey.ToString, CObj(VendorKey)))
                ' The Date type carries no time of day, so any time part in TranDate is not sent.
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.TranDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.TranDate.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.Amount.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.Amount.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.LiabilityAcctKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.LiabilityAcctKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))

            End With

            With updSqlCommand
                .Connection = sqlConnection
                .Transaction = sqlTransaction
                .CommandType = CommandType.StoredProcedure
                .CommandText = NortaNix.SU.Procedures.Update.ApTran.ToString
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                ' The update command, unlike the insert, takes both the row's own key and its
                ' VendorKey from the row's columns.
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.ApTranKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.ApTranKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.VendorKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.VendorKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.TranDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.TranDate.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.Amount.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.Amount.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.LiabilityAcctKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.LiabilityAcctKey.ToString, DataRowVersion.Current, Nothing))
                ' As in the adjustment update, the original Key and Modified values go alongside
                ' the edited fields.
                .Parameters.Add(New SqlParameter("@Original_" & NortaNix.SU.Fields.Key.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.Key.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & NortaNix.SU.Fields.Modified.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.Modified.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
            End With

            ' Delete sends only the row key, the original Key and Modified values, and the user,
            ' with no amount or date fields.
            With delSqlCommand
                .Connection = sqlConnection
                .Transaction = sqlTransaction
                .CommandType = CommandType.StoredProcedure
                .CommandText = NortaNix.SU.Procedures.Delete.ApTran.ToString
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.ApTranKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.ApTranKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & NortaNix.SU.Fields.Key.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.Key.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & NortaNix.SU.Fields.Modified.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.Modified.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
            End With
            ' Applies AP transaction inserts, updates and deletes in the same transaction as the
            ' adjustment updates.
            UpdateDataset(insSqlCommand, delSqlCommand, updSqlCommand, ds, NortaNix.SU.Tables.ApTran.ToString)

            ' Reached only if both dataset updates finished without an exception.
            sqlTransaction.Commit()
        Catch ex As Exception
            ' The error is converted into the return value, so callers must check the result
            ' rather than catch.
            ReturnValue = SystemExceptionMessage(ex)
            ' The transaction is Nothing if Open or BeginTransaction failed, and then there is
            ' nothing to roll back.
            If sqlTransaction IsNot Nothing Then sqlTransaction.Rollback()
        Finally
            ' Closes only when the connection is not already closed.
            If sqlConnection IsNot Nothing AndAlso sqlConnection.State <> ConnectionState.Closed Then sqlConnection.Close()
            sqlConnection.Dispose()
        End Try

        ' Returns (0, "") after a commit, or the converted exception message after a rollback.
        Return ReturnValue

    End Function

#End Region

End Class
