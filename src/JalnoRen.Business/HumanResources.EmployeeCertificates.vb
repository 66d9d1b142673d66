' Saves an employee's certificate rows and their requirement rows to the database as one unit of
' work. The certificate table, which is the first table of the passed DataSet, is written first
' through insert, update and delete stored-procedure commands. The requirement table is then
' written with a second set of commands on the same connection and transaction. The requirement
' insert takes its certificate key from the first certificate row, so it depends on the
' certificate pass having run beforehand. Any exception is caught, both passes are rolled back,
' and the failure is reported through the returned UpdateResults.
Imports JalnoRen.Data
Imports NortaNix
Imports System.Data.SqlClient

Partial Public Class HumanResources
  Inherits SasBusiness
#Region "Employee Info"
#Region "Certifications Tab"
#Region "HR Certificates"
  ''' <summary>
  ''' Takes a DataSet whose first table holds certificate rows and which also contains the
  ''' HrCertRequirement table, plus the employee key used for new certificates. It returns the
  ''' UpdateResults built below when everything commits, or the result of SystemExceptionMessage
  ''' when any step throws.
  ''' </summary>
  Private Function HrCertificatesSave(ByVal ds As DataSet, ByVal EmployeeKey As Integer) As UpdateResults
    Dim cn As New SqlClient.SqlConnection(ConnectionString)
    ' Stays Nothing until BeginTransaction succeeds, so the commit and rollback checks can tell
    ' whether a transaction exists. If Open throws, tran is still Nothing and no rollback is
    ' attempted.
    Dim tran As SqlClient.SqlTransaction = Nothing
    Dim InsCmd As New SqlClient.SqlCommand
    Dim UpdCmd As New SqlClient.SqlCommand
    Dim DelCmd As New SqlClient.SqlCommand
    ' Returned unchanged when no exception occurs; only the catch block replaces it.
    Dim ur As New UpdateResults(0, "")

    Try
      cn.Open()
      ' Every command built below is attached to this transaction, so the certificate writes and
      ' requirement writes commit or roll back together.
      tran = cn.BeginTransaction()

      'HREmp - cert has an identity field so it must be done first
      With InsCmd
        .Connection = cn
        .Transaction = tran
        .CommandType = CommandType.StoredProcedure
        ' Insert command for certificate rows; unlike the update and delete commands, its
        ' parameter list has no CertKey.
        .CommandText = SU.Procedures.Insert.HREmpCertInsert.ToString
        ' Return-value slot for the stored procedure; it has no source column, so no row data
        ' flows into it.
        .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
        ' EmployeeKey is bound to the method argument as a fixed value rather than to a row
        ' column, so every certificate inserted in this call goes to the same employee, whatever
        ' the row holds.
        .Parameters.Add(New SqlParameter("@" + SU.Fields.EmployeeKey.ToString, EmployeeKey))
        ' The source-column argument ties this and each following parameter to the same-named
        ' column of the row being written, read from its Current version.
        .Parameters.Add(New SqlParameter("@" + SU.Fields.CertCategoryKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.CertCategoryKey.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" + SU.Fields.CertificateTypeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.CertificateTypeKey.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" + SU.Fields.PlaceOfIssue.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PlaceOfIssue.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" + SU.Fields.CertLicenseNumber.ToString, SqlDbType.VarChar, 15, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.CertLicenseNumber.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" + SU.Fields.CertIssueAuthority.ToString, SqlDbType.VarChar, 50, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.CertIssueAuthority.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" + SU.Fields.CertDescription.ToString, SqlDbType.VarChar, 50, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.CertDescription.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" + SU.Fields.IssueDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.IssueDate.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" + SU.Fields.ExpirationDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ExpirationDate.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" + SU.Fields.EmployeeCertStatusKey.ToString, SqlDbType.TinyInt, 3, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeCertStatusKey.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" + SU.Fields.CertWorkRestrictions.ToString, SqlDbType.VarChar, 1000, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.CertWorkRestrictions.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" + SU.Fields.CertNote.ToString, SqlDbType.VarChar, 1000, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.CertNote.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" + SU.Fields.LastModifiedDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.LastModifiedDate.ToString, DataRowVersion.Current, Nothing))
        ' CurrentUserKey is a fixed value read from SystemSettings when the command is built, so
        ' every row written in this save carries the same user key.
        .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
      End With

      With UpdCmd
        .Connection = cn
        .Transaction = tran
        .CommandType = CommandType.StoredProcedure
        ' Update command for certificate rows, built on the same connection and transaction as the
        ' insert.
        .CommandText = SU.Procedures.Update.HREmpCertUpdate.ToString
        .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" + SU.Fields.CertKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.CertKey.ToString, DataRowVersion.Current, Nothing))
        ' Unlike the insert, the update takes EmployeeKey from the row's own column, so an edited
        ' row can carry a different employee key than the method argument.
        .Parameters.Add(New SqlParameter("@" + SU.Fields.EmployeeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeKey.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" + SU.Fields.CertCategoryKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.CertCategoryKey.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" + SU.Fields.CertificateTypeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.CertificateTypeKey.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" + SU.Fields.PlaceOfIssue.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PlaceOfIssue.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" + SU.Fields.CertLicenseNumber.ToString, SqlDbType.VarChar, 15, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.CertLicenseNumber.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" + SU.Fields.CertIssueAuthority.ToString, SqlDbType.VarChar, 50, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.CertIssueAuthority.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" + SU.Fields.CertDescription.ToString, SqlDbType.VarChar, 50, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.CertDescription.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" + SU.Fields.IssueDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.IssueDate.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" + SU.Fields.ExpirationDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ExpirationDate.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" + SU.Fields.EmployeeCertStatusKey.ToString, SqlDbType.TinyInt, 3, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeCertStatusKey.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" + SU.Fields.CertWorkRestrictions.ToString, SqlDbType.VarChar, 1000, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.CertWorkRestrictions.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" + SU.Fields.CertNote.ToString, SqlDbType.VarChar, 1000, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.CertNote.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" + SU.Fields.LastModifiedDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.LastModifiedDate.ToString, DataRowVersion.Current, Nothing))
        ' The Original_ parameters read the row's Original version, so the procedure receives the
        ' record key and concurrency stamp as of the row's last accepted state rather than as
        ' edited.
        .Parameters.Add(New SqlParameter("@Original_" + SU.Fields.RecordKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.RecordKey.ToString, DataRowVersion.Original, Nothing))
        .Parameters.Add(New SqlParameter("@Original_" + SU.Fields.ConcurrencyID.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ConcurrencyID.ToString, DataRowVersion.Original, Nothing))
        .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
      End With

      With DelCmd
        .Connection = cn
        .Transaction = tran
        .CommandType = CommandType.StoredProcedure
        ' Delete command for certificate rows.
        .CommandText = SU.Procedures.Delete.HREmpCertDelete.ToString
        .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
        ' A delete identifies the certificate by CertKey plus the original record key and
        ' concurrency stamp; no other column values are sent.
        .Parameters.Add(New SqlParameter("@" + SU.Fields.CertKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.CertKey.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@Original_" + SU.Fields.RecordKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.RecordKey.ToString, DataRowVersion.Original, Nothing))
        .Parameters.Add(New SqlParameter("@Original_" + SU.Fields.ConcurrencyID.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ConcurrencyID.ToString, DataRowVersion.Original, Nothing))
        .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
      End With

      ' Hands the three certificate commands and the first table's name to
      ' SqlHelper.UpdateDataset. This call must come before the requirement commands are built,
      ' because the requirement insert reads its certificate key from this table.
      SqlHelper.UpdateDataset(InsCmd, DelCmd, UpdCmd, ds, ds.Tables(0).TableName)

      ' The requirement pass runs only when the certificate table has at least one row; with an
      ' empty table, the requirement table is not written at all. Inside the pass, ClearUnselected
      ' runs on the requirement table with the HrReqKey field name before the new commands are
      ' built.
      If ds.Tables(0).Rows.Count > 0 Then
        'request code value, delete command does not accept params with default value 
        ClearUnselected(ds.Tables(SU.Tables.HrCertRequirement.ToString), SU.Fields.HrReqKey.ToString)
        ' New command objects are needed because the earlier ones already hold the certificate
        ' parameters. They reuse the same open connection and transaction.
        InsCmd = New SqlClient.SqlCommand
        UpdCmd = New SqlClient.SqlCommand
        DelCmd = New SqlClient.SqlCommand
        'HREmpCertReq - primarily used for deleting so not much else is set
        With InsCmd
          .Connection = cn
          .Transaction = tran
          .CommandType = CommandType.StoredProcedure
          .CommandText = SU.Procedures.Insert.HREmpCertReqInsert.ToString
          .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
          ' CertKey is read from the first certificate row at this point, after the certificate
          ' pass, and stored as a fixed value, so every requirement row inserted in this call gets
          ' that one key. For example, with certificate rows keyed 12 and 13, all new requirements
          ' are inserted under 12.
          .Parameters.Add(New SqlParameter("@" + SU.Fields.CertKey.ToString, ds.Tables(0).Rows(0).Item(SU.Fields.CertKey.ToString)))
          ' The remaining insert parameters follow the requirement row's own columns.
          .Parameters.Add(New SqlParameter("@" + SU.Fields.CertReqTypeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.CertReqTypeKey.ToString, DataRowVersion.Current, Nothing))
          .Parameters.Add(New SqlParameter("@" + SU.Fields.MaxAgeRequiredHe.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.MaxAgeRequiredHe.ToString, DataRowVersion.Current, Nothing))
          .Parameters.Add(New SqlParameter("@" + SU.Fields.MinWorkHoursRequired.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.MinWorkHoursRequired.ToString, DataRowVersion.Current, Nothing))
          .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
        End With

        With UpdCmd
          .Connection = cn
          .Transaction = tran
          .CommandType = CommandType.StoredProcedure
          .CommandText = SU.Procedures.Update.HREmpCertReqUpdate.ToString
          .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
          ' Update, by contrast, takes both CertReqKey and CertKey from each requirement row's own
          ' columns.
          .Parameters.Add(New SqlParameter("@" + SU.Fields.CertReqKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.CertReqKey.ToString, DataRowVersion.Current, Nothing))
          .Parameters.Add(New SqlParameter("@" + SU.Fields.CertKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.CertKey.ToString, DataRowVersion.Current, Nothing))
          .Parameters.Add(New SqlParameter("@" + SU.Fields.CertReqTypeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.CertReqTypeKey.ToString, DataRowVersion.Current, Nothing))
          .Parameters.Add(New SqlParameter("@" + SU.Fields.MaxAgeRequiredHe.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.MaxAgeRequiredHe.ToString, DataRowVersion.Current, Nothing))
          .Parameters.Add(New SqlParameter("@" + SU.Fields.MinWorkHoursRequired.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.MinWorkHoursRequired.ToString, DataRowVersion.Current, Nothing))
          ' The original record key and concurrency stamp come from the row's Original version,
          ' the same as in the certificate update.
          .Parameters.Add(New SqlParameter("@Original_" + SU.Fields.RecordKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.RecordKey.ToString, DataRowVersion.Original, Nothing))
          .Parameters.Add(New SqlParameter("@Original_" + SU.Fields.ConcurrencyID.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ConcurrencyID.ToString, DataRowVersion.Original, Nothing))
          .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
        End With

        With DelCmd
          .Connection = cn
          .Transaction = tran
          .CommandType = CommandType.StoredProcedure
          .CommandText = SU.Procedures.Delete.HREmpCertReqDelete.ToString
          .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
          ' A requirement delete sends CertReqKey and the original key and stamp, the same pattern
          ' as a certificate delete.
          .Parameters.Add(New SqlParameter("@" + SU.Fields.CertReqKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.CertReqKey.ToString, DataRowVersion.Current, Nothing))
          .Parameters.Add(New SqlParameter("@Original_" + SU.Fields.RecordKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.RecordKey.ToString, DataRowVersion.Original, Nothing))
          .Parameters.Add(New SqlParameter("@Original_" + SU.Fields.ConcurrencyID.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ConcurrencyID.ToString, DataRowVersion.Original, Nothing))
          .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
        End With

        ' Saves the requirement table, looked up by name rather than by position, using the second
        ' command set.
        SqlHelper.UpdateDataset(InsCmd, DelCmd, UpdCmd, ds, SU.Tables.HrCertRequirement.ToString)

      End If

      ' Reached only if both passes finished without throwing. By this point BeginTransaction has
      ' succeeded, so tran is set and the commit runs.
      If Not tran Is Nothing Then tran.Commit()
    Catch ex As Exception
      ' Any failure, from opening the connection through either pass, is converted into the
      ' returned result rather than rethrown.
      ur = SystemExceptionMessage(ex)
      ' Rolls back the certificate and requirement writes together. It is skipped when Open or
      ' BeginTransaction failed before a transaction existed.
      If Not tran Is Nothing Then tran.Rollback()
    Finally
      ' Runs on success and failure alike; the state check avoids closing a connection that never
      ' opened.
      If Not cn Is Nothing AndAlso cn.State <> ConnectionState.Closed Then cn.Close()
      cn.Dispose()
    End Try
    ' Either the result created at the start or the exception result set in the catch block.
    Return ur
  End Function
#End Region
#End Region
#End Region
End Class
