' Saves and deletes certificate records through stored procedures, each call inside its own SQL
' transaction. The private save method writes the first table of a DataSet through insert, update
' and delete commands handed to UpdateDataset. Then, when the DataSet has a second table and the
' first table has rows, it writes child rows, keyed to the first row's certificate key, through a
' second set of commands on the same connection and transaction. The public delete method removes
' the single certificate named by the first row's key and datasource values. Both return an
' UpdateResults that keeps its initial (0, "") value on success and is replaced by
' SystemExceptionMessage output when any step throws, with the transaction rolled back.
Imports System.Data.SqlClient
Imports JalnoRen.Data
Imports JalnoRen.Data.SqlHelper
Imports NortaNix

Partial Public Class HumanResources
    Inherits SasBusiness

#Region " Certificates -- CertificateTypes"

    ''' <summary>
    ''' Commits the parent table and, when present, the child table together: one transaction covers
    ''' both UpdateDataset calls, so a failure in the child save also undoes the parent save.
    ''' </summary>
    Private Function HrCertificatesCertificateTypesSave(ByVal ds As DataSet) As NortaNix.UpdateResults

        ' The connection is created before Try so that Finally can always close and dispose it,
        ' even when Open itself throws.
        Dim Conn As New SqlConnection(ConnectionString)
        Dim cmdInsert As New SqlCommand
        Dim cmdUpdate As New SqlCommand
        Dim cmdDelete As New SqlCommand
        ' This starts as Nothing so that Catch can tell whether BeginTransaction was reached
        ' before rolling back.
        Dim tran As SqlTransaction = Nothing
        ' The (0, "") value is what a caller receives on success; only the Catch block replaces
        ' it.
        Dim ur As New NortaNix.UpdateResults(0, "")

        Try
            Conn.Open()

            tran = Conn.BeginTransaction()
            With cmdInsert
                .Connection = Conn
                .Transaction = tran
                .CommandType = CommandType.StoredProcedure
                ' The procedure name is the enum member's name through ToString, so renaming the
                ' enum member changes which stored procedure runs.
                .CommandText = NortaNix.SU.Procedures.Insert.HrCertificates.ToString
                ' Each command carries a return-value parameter first; nothing in this method
                ' reads it after the save.
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                ' Parameters give a SourceColumn and DataRowVersion instead of a value, the
                ' ADO.NET adapter pattern in which each changed row supplies its own values. The
                ' parameter name is "@" plus the same field name as the column, so column and
                ' procedure argument names must match. The insert passes no CertificateKey.
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.CertificateTypeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.CertificateTypeKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.PayeeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.PayeeKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.LocationKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.LocationKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.EffectiveDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.EffectiveDate.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.ExpirationDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.ExpirationDate.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.IsPrinted.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.IsPrinted.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.Disabled.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.Disabled.ToString, DataRowVersion.Current, Nothing))
                ' CurrentUserKey has an empty source column and a fixed value, so every row in the
                ' batch is stamped with the same user.
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

            With cmdUpdate
                .Connection = Conn
                .Transaction = tran
                .CommandType = CommandType.StoredProcedure
                .CommandText = NortaNix.SU.Procedures.Update.HrCertificates.ToString
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                ' The update finds its row by the current CertificateKey, while the two Original_
                ' parameters below use DataRowVersion.Original, the values as loaded before any
                ' edit.
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.CertificateKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.CertificateKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.CertificateTypeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.CertificateTypeKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.PayeeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.PayeeKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.LocationKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.LocationKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.EffectiveDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.EffectiveDate.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.ExpirationDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.ExpirationDate.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.IsPrinted.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.IsPrinted.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.Disabled.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.Disabled.ToString, DataRowVersion.Current, Nothing))
                ' Sending the original datasource key and timestamp lets the procedure compare
                ' them with the stored row, so an edit made elsewhere since loading can be
                ' detected.
                .Parameters.Add(New SqlParameter("@Original_" & NortaNix.SU.Fields.DatasourceKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.DatasourceKey.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & NortaNix.SU.Fields.DatasourceTimestamp.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.DatasourceTimestamp.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

            With cmdDelete
                .Connection = Conn
                .Transaction = tran
                .CommandType = CommandType.StoredProcedure
                .CommandText = NortaNix.SU.Procedures.Delete.HrCertificates.ToString
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                ' The delete needs only the key, the original datasource values and the user; no
                ' other columns are sent.
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.CertificateKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.CertificateKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & NortaNix.SU.Fields.DatasourceKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.DatasourceKey.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & NortaNix.SU.Fields.DatasourceTimestamp.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.DatasourceTimestamp.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

            ' The parent table is found by the name of table 0, whatever it is called. The
            ' argument order is insert, delete, then update, unlike the order in which the
            ' commands were built.
            UpdateDataset(cmdInsert, cmdDelete, cmdUpdate, ds, ds.Tables(0).TableName)
            ' Both checks guard the child save: without a second table there is nothing to write,
            ' and with zero parent rows the Rows(0) lookups below would throw. The child table is
            ' then looked up by name, not by index 1.
            If ds.Tables.Count > 1 AndAlso ds.Tables(0).Rows.Count > 0 Then
                ' This runs on the child table and its attribute key column before any child
                ' command is built or run.
                DataClearNulls(ds, NortaNix.SU.Tables.CertificateCertificateTypes.ToString, NortaNix.SU.Fields.CertificateAttributeKey.ToString)
                ' New command objects are needed because the child procedures take different
                ' parameter lists. The old commands are not reused.
                cmdInsert = New SqlCommand
                cmdUpdate = New SqlCommand
                cmdDelete = New SqlCommand
                With cmdInsert
                    .Connection = Conn
                    .Transaction = tran
                    .CommandType = CommandType.StoredProcedure
                    .CommandText = NortaNix.SU.Procedures.Insert.HrCertificateCertificateTypes.ToString
                    .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                    ' Unlike the other parameters, the certificate key is a fixed value read from
                    ' the first parent row after the parent save. Every child row is therefore
                    ' written against that one certificate. For a newly inserted certificate, its
                    ' key must already be in that row by this point, or the children will not link
                    ' to it.
                    .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.CertificateKey.ToString, ds.Tables(0).Rows(0)(NortaNix.SU.Fields.CertificateKey.ToString)))
                    .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.CertificateAttributeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.CertificateAttributeKey.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.EffectiveDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.EffectiveDate.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.ExpirationDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.ExpirationDate.ToString, DataRowVersion.Current, Nothing))
                    ' Value is sent as Decimal with size 18 and zero precision and scale as given
                    ' here.
                    .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.Value.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.Value.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
                End With

                With cmdUpdate
                    .Connection = Conn
                    .Transaction = tran
                    .CommandType = CommandType.StoredProcedure
                    .CommandText = NortaNix.SU.Procedures.Update.HrCertificateCertificateTypes.ToString
                    .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                    ' Child rows are identified by their own CertificateCertificateTypeKey. The
                    ' parent key below is again the fixed first-row value rather than a column of
                    ' the child row.
                    .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.CertificateCertificateTypeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.CertificateCertificateTypeKey.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.CertificateKey.ToString, ds.Tables(0).Rows(0)(NortaNix.SU.Fields.CertificateKey.ToString)))
                    .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.CertificateAttributeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.CertificateAttributeKey.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.EffectiveDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.EffectiveDate.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.ExpirationDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.ExpirationDate.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.Value.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.Value.ToString, DataRowVersion.Current, Nothing))
                    ' The same original-version concurrency pair as the parent update, taken from
                    ' each child row.
                    .Parameters.Add(New SqlParameter("@Original_" & NortaNix.SU.Fields.DatasourceKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.DatasourceKey.ToString, DataRowVersion.Original, Nothing))
                    .Parameters.Add(New SqlParameter("@Original_" & NortaNix.SU.Fields.DatasourceTimestamp.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.DatasourceTimestamp.ToString, DataRowVersion.Original, Nothing))
                    .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
                End With

                With cmdDelete
                    .Connection = Conn
                    .Transaction = tran
                    .CommandType = CommandType.StoredProcedure
                    .CommandText = NortaNix.SU.Procedures.Delete.HrCertificateCertificateTypes.ToString
                    .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                    ' The child delete, like the parent delete, sends only the row key, the
                    ' original datasource values and the user.
                    .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.CertificateCertificateTypeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.CertificateCertificateTypeKey.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@Original_" & NortaNix.SU.Fields.DatasourceKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.DatasourceKey.ToString, DataRowVersion.Original, Nothing))
                    .Parameters.Add(New SqlParameter("@Original_" & NortaNix.SU.Fields.DatasourceTimestamp.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.DatasourceTimestamp.ToString, DataRowVersion.Original, Nothing))
                    .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
                End With

                ' The child table is named explicitly here, whereas the parent call used table 0's
                ' own name.
                UpdateDataset(cmdInsert, cmdDelete, cmdUpdate, ds, NortaNix.SU.Tables.CertificateCertificateTypes.ToString)
            End If

            ' Reaching this line means BeginTransaction succeeded. The commit makes the parent and
            ' child writes permanent together.
            If Not tran Is Nothing Then
                tran.Commit()
            End If

        Catch ex As System.Exception
            ' The result is built from the exception before rolling back, so the caller gets the
            ' failure message rather than an exception.
            ur = SystemExceptionMessage(ex)
            If Not tran Is Nothing Then
                tran.Rollback()
            End If
        Finally
            ' Close is skipped when the connection never opened or is already closed; Dispose
            ' below runs in either case.
            If Not Conn Is Nothing AndAlso Conn.State <> ConnectionState.Closed Then
                Conn.Close()
            End If
            Conn.Dispose()
        End Try

        Return ur

    End Function


#End Region

#Region " Certificates "

    ''' <summary>
    ''' Deletes one certificate using only the first row of the first table; any further rows are
    ''' ignored. The row's key and datasource values are passed as plain values rather than adapter
    ''' column bindings.
    ''' </summary>
    Public Function HrCertificatesDelete(ByVal dsCert As DataSet) As NortaNix.UpdateResults
        ' Success leaves this at (0, ""); a failure replaces it in Catch.
        Dim ur As New NortaNix.UpdateResults(0, "")
        Dim Conn As New SqlConnection(ConnectionString)
        Dim tran As SqlTransaction = Nothing

        Try
            Conn.Open()

            tran = Conn.BeginTransaction()
            ' The Original_ parameters take the row's default-version values through the indexer,
            ' not DataRowVersion.Original as in the save method. The row should therefore hold the
            ' values as loaded for the concurrency check to match. An empty first table makes
            ' Rows(0) throw, which lands in Catch.
            Dim CertDelSqlParameter() As SqlParameter = {New SqlParameter("@" & NortaNix.SU.Fields.CertificateKey.ToString, dsCert.Tables(0).Rows(0)(NortaNix.SU.Fields.CertificateKey.ToString)),
                                                     New SqlParameter("@Original_" & NortaNix.SU.Fields.DatasourceKey.ToString, dsCert.Tables(0).Rows(0)(NortaNix.SU.Fields.DatasourceKey.ToString)),
                                                     New SqlParameter("@Original_" & NortaNix.SU.Fields.DatasourceTimestamp.ToString, dsCert.Tables(0).Rows(0)(NortaNix.SU.Fields.DatasourceTimestamp.ToString)),
                                                     New SqlParameter("@CurrentUserKey", NortaNix.SystemSettings.CurrentUserKey)}

            ' Runs the delete procedure on the transaction's connection. The number of rows
            ' affected is not checked, so a delete that matched nothing still commits and returns
            ' (0, "").
            SqlHelper.ExecuteNonQuery(tran, CommandType.StoredProcedure, NortaNix.SU.Procedures.Delete.HrCertificates.ToString, CertDelSqlParameter)
            ' Commit is called directly because tran was set just above; any exception before this
            ' point leaves it uncommitted for the Catch.
            tran.Commit()

        Catch ex As System.Exception
            ' Here the rollback runs before the failure result is built, the reverse of the save
            ' method's order. Both paths return the message rather than throwing.
            If Not tran Is Nothing Then tran.Rollback()
            ur = SystemExceptionMessage(ex)
        Finally
            ' The same close-then-dispose cleanup as the save method, so the connection is
            ' released on every path.
            If Not Conn Is Nothing AndAlso Conn.State <> ConnectionState.Closed Then Conn.Close()
            Conn.Dispose()
        End Try
        Return ur
    End Function


#End Region

End Class
