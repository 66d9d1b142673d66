' Saves edits to the first table of a payroll batch DataSet by calling the update stored procedure
' for each changed row, all inside one transaction. Success returns the default result; any
' exception rolls the transaction back and returns an error result instead.
Option Compare Text

Imports System.Data.SqlClient

Partial Public Class Payroll
    Inherits SasBusiness

#Region " Private Functions "

    Private Function PrBatches12thSave(ByVal ds As DataSet) As NortaNix.UpdateResults
        '   Saves the dateset that is returned
        Dim cn As SqlConnection = New SqlConnection(ConnectionString())
        Dim cmdInsert As SqlCommand = New SqlCommand
        Dim cmdUpdate As SqlCommand = New SqlCommand
        Dim cmdDelete As SqlCommand = New SqlCommand
        Dim tran As SqlTransaction = Nothing

        ' This zero/empty result is what callers get on success; only the Catch block replaces it.
        PrBatches12thSave = New NortaNix.UpdateResults(0, "")

        Try
            With cmdUpdate
                .Connection = cn
                ' tran is still Nothing here; the real transaction can only be attached at 38,
                ' after the connection is open.
                .Transaction = tran
                .CommandType = CommandType.StoredProcedure
                .CommandText = NameOf(NortaNix.SU.Procedures.Update)
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.BatchNo.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.BatchNo.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.IsClosed.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.IsClosed.ToString, DataRowVersion.Current, Nothing))
                ' Original-version parameters send the values the row had when loaded rather than
                ' the edited ones, so the procedure can find the row as it was read.
                .Parameters.Add(New SqlParameter("@Original_" & NortaNix.SU.Fields.RecordId.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.RecordId.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & NortaNix.SU.Fields.LockTag.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.LockTag.ToString, DataRowVersion.Original, Nothing))
                ' With no source column, this value is fixed when the command is built and is the
                ' same for every row saved.
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
            End With

            'Open the connection
            cn.Open()
            tran = cn.BeginTransaction()
            ' SqlClient rejects a command on a connection with a pending transaction unless that
            ' command is enlisted in it.
            cmdUpdate.Transaction = tran

            'Save the batch
            JalnoRen.Data.SqlHelper.UpdateDataset(cmdInsert, cmdDelete, cmdUpdate, ds, ds.Tables(0).TableName)

            If Not tran Is Nothing Then
                tran.Commit()
            End If

        Catch ex As Exception
            ' Some other error.
            PrBatches12thSave = SystemExceptionMessage(ex)

            ' tran stays Nothing if Open or BeginTransaction failed, so there is nothing to roll
            ' back then.
            If Not tran Is Nothing Then
                tran.Rollback()
            End If
        Finally
            ' Close the connection if it's still open.
            If Not (cn Is Nothing) AndAlso cn.State <> ConnectionState.Closed Then
                cn.Close()
            End If
            cn.Dispose()
        End Try
    End Function
#End Region

End Class
