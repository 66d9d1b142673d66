' Imports certificate rows from the first table of a DataSet into the database within one
' transaction. For each row, a select procedure looks for an existing record matching employee
' name, alt id and certificate name. If none is found, an insert procedure runs; otherwise an
' update procedure runs, pairing each imported value through Coalesce with the stored one. Any
' exception rolls back the whole batch and returns an error result, and the connection is closed
' and disposed on every path. The two SqlAddField overloads append "[field]=value" pairs to a
' comma-separated StringBuilder and skip null fields.
Option Compare Text

Imports System.Text
Imports System.Data.SqlClient
Imports JalnoRen.Data
Imports JalnoRen.Interfaces
Imports NortaNix
Imports Infragistics.Win.UltraWinGrid
Imports EVDEREL
Imports JalnoRen
Imports JalnoRen.Business.Accounting
Imports JalnoRen.Business.SystemGlobal

Partial Public Class HumanResources
    Inherits SasBusiness

    ''' <summary>
    ''' Returns UpdateResults(0, "") when every row is written and committed, or the result of
    ''' SystemExceptionMessage when any step fails, so callers get no partial import.
    ''' </summary>
    Private Function HrCertificatesImport(ByVal ds As DataSet) As UpdateResults

        Dim cn As New SqlConnection(ConnectionString)
        Dim tx As SqlTransaction = Nothing
        ' Assigning to the function name sets the success result up front, so the normal path
        ' needs no explicit Return.
        HrCertificatesImport = New UpdateResults(0, "")
        Try

            Dim dr As DataRow
            Dim prms() As SqlParameter

            Try

                ' AcceptChanges removes rows marked Deleted from the table, so the loop below
                ' never reads a deleted row; this would throw if it did.
                ds.AcceptChanges()
                cn.Open()
                ' One transaction covers every lookup, insert and update, so a failure on row 50
                ' also undoes rows 1 to 49.
                tx = cn.BeginTransaction

                For Each dr In ds.Tables(0).Rows

                    ' The lookup passes tx because commands on a connection with an open
                    ' transaction must enlist in it. Since it runs inside that transaction, a
                    ' second import row with the same name, alt id and certificate name finds the
                    ' record the first row just inserted and updates it instead of inserting
                    ' twice.
                    Dim drAtt As DataRow = GetDataRow(SU.Procedures.Select.HrCertificates.ToString, New SqlParameter() {New SqlParameter("@" & SU.Fields.emp_name.ToString, dr(SU.Fields.emp_name.ToString)), _
                                                                                                         New SqlParameter("@" & SU.Fields.alt_id.ToString, dr(SU.Fields.alt_id.ToString)), _
                                                                                                         New SqlParameter("@" & SU.Fields.ce_name.ToString, dr(SU.Fields.ce_name.ToString))}, tx)

                    ' Nothing means no stored certificate matches the three key fields.
                    If drAtt Is Nothing Then

                        ' For a new record, Waiver is the only value passed through Coalesce with
                        ' False; the other columns go to the procedure as read, DBNull included.
                        prms = New SqlParameter() {New SqlParameter("@" & SU.Fields.emp_name.ToString, dr(SU.Fields.emp_name.ToString)), _
                                                   New SqlParameter("@" & SU.Fields.alt_id.ToString, dr(SU.Fields.alt_id.ToString)), _
                                                   New SqlParameter("@" & SU.Fields.SequenceNo.ToString, dr(SU.Fields.SequenceNo.ToString)), _
                                                   New SqlParameter("@" & SU.Fields.Waiver.ToString, EVDERELMisc.Coalesce(dr(SU.Fields.Waiver.ToString), False)), _
                                                   New SqlParameter("@" & SU.Fields.ce_name.ToString, dr(SU.Fields.ce_name.ToString)), _
                                                   New SqlParameter("@" & SU.Fields.ce_date.ToString, dr(SU.Fields.ce_date.ToString)), _
                                                   New SqlParameter("@" & SU.Fields.ce_date_renew.ToString, dr(SU.Fields.ce_date_renew.ToString)), _
                                                   New SqlParameter("@" & SU.Fields.ce_credits_needed.ToString, dr(SU.Fields.ce_credits_needed.ToString)), _
                                                   New SqlParameter("@" & SU.Fields.ce_credits.ToString, dr(SU.Fields.ce_credits.ToString)), _
                                                   New SqlParameter("@" & SU.Fields.ce_credits_req.ToString, dr(SU.Fields.ce_credits_req.ToString)), _
                                                   New SqlParameter("@" & SU.Fields.BusUnitName.ToString, dr(SU.Fields.BusUnitName.ToString)), _
                                                   New SqlParameter("@" & SU.Fields.BusUnitName2.ToString, dr(SU.Fields.BusUnitName2.ToString)), _
                                                   New SqlParameter("@" & SU.Fields.CertificateDate.ToString, dr(SU.Fields.CertificateDate.ToString)), _
                                                   New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}

                        SqlHelper.ExecuteNonQuery(tx, CommandType.StoredProcedure, SU.Procedures.Insert.HrCertificates.ToString, prms)

                    Else

                        ' The update is keyed by hr_cctid from the stored row. The stored
                        ' ce_seq_no and ce_cert_date are passed as the Original_ parameters, and
                        ' the current user key goes last as in the insert.
                        prms = New SqlParameter() {New SqlParameter("@" & SU.Fields.hr_cctid.ToString, drAtt(SU.Fields.hr_cctid.ToString)), _
                                                    New SqlParameter("@" & SU.Fields.emp_name.ToString, dr(SU.Fields.emp_name.ToString)), _
                                                    New SqlParameter("@" & SU.Fields.alt_id.ToString, dr(SU.Fields.alt_id.ToString)), _
                                                    New SqlParameter("@" & SU.Fields.ce_name.ToString, dr(SU.Fields.ce_name.ToString)), _
                                                    New SqlParameter("@" & SU.Fields.SequenceNo.ToString, EVDERELMisc.Coalesce(dr(SU.Fields.SequenceNo.ToString), drAtt(SU.Fields.SequenceNo.ToString))), _
                                                    New SqlParameter("@" & SU.Fields.Waiver.ToString, EVDERELMisc.Coalesce(dr(SU.Fields.Waiver.ToString), drAtt(SU.Fields.Waiver.ToString))), _
                                                    New SqlParameter("@" & SU.Fields.ce_date.ToString, EVDERELMisc.Coalesce(dr(SU.Fields.ce_date.ToString), drAtt(SU.Fields.ce_date.ToString))), _
                                                    New SqlParameter("@" & SU.Fields.ce_date_renew.ToString, EVDERELMisc.Coalesce(dr(SU.Fields.ce_date_renew.ToString), drAtt(SU.Fields.ce_date_renew.ToString))), _
                                                    New SqlParameter("@" & SU.Fields.ce_credits_needed.ToString, EVDERELMisc.Coalesce(dr(SU.Fields.ce_credits_needed.ToString), drAtt(SU.Fields.ce_credits_needed.ToString))), _
                                                    New SqlParameter("@" & SU.Fields.ce_credits.ToString, EVDERELMisc.Coalesce(dr(SU.Fields.ce_credits.ToString), drAtt(SU.Fields.ce_credits.ToString))), _
                                                    New SqlParameter("@" & SU.Fields.ce_credits_req.ToString, EVDERELMisc.Coalesce(dr(SU.Fields.ce_credits_req.ToString), drAtt(SU.Fields.ce_credits_req.ToString))), _
                                                    New SqlParameter("@" & SU.Fields.BusUnitName.ToString, EVDERELMisc.Coalesce(dr(SU.Fields.BusUnitName.ToString), drAtt(SU.Fields.BusUnitName.ToString))), _
                                                    New SqlParameter("@" & SU.Fields.BusUnitName2.ToString, EVDERELMisc.Coalesce(dr(SU.Fields.BusUnitName2.ToString), drAtt(SU.Fields.BusUnitName2.ToString))), _
                                                    New SqlParameter("@" & SU.Fields.CertificateDate.ToString, EVDERELMisc.Coalesce(dr(SU.Fields.CertificateDate.ToString), drAtt(SU.Fields.CertificateDate.ToString))), _
                                                    New SqlParameter("@Original_" & SU.Fields.ce_seq_no.ToString, drAtt(SU.Fields.ce_seq_no.ToString)), _
                                                    New SqlParameter("@Original_" & SU.Fields.ce_cert_date.ToString, drAtt(SU.Fields.ce_cert_date.ToString)), _
                                                    New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}

                        SqlHelper.ExecuteNonQuery(tx, CommandType.StoredProcedure, SU.Procedures.Update.HrCertificates.ToString, prms)

                    End If

                Next

                ' Commit is reached only after every row in the table has been written without an
                ' exception.
                tx.Commit()

            Catch ex As Exception
                ' tx is still Nothing if Open or BeginTransaction itself failed, so there is
                ' nothing to roll back then.
                If tx IsNot Nothing Then tx.Rollback()
                Return SystemExceptionMessage(ex)
            End Try


        Finally
            ' The Finally block runs even after the Return in the Catch, so the connection is
            ' released on both success and failure.
            If cn IsNot Nothing AndAlso cn.State <> ConnectionState.Closed Then cn.Close()
            cn.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Use this overload when the column name written into the SQL is the same as the DataRow field
    ''' name.
    ''' </summary>
    Private Function SqlAddField(ByRef SQL As StringBuilder, ByVal drFieldsToAdd As DataRow, ByVal FieldName As String) As Boolean
        Return SqlAddField(SQL, drFieldsToAdd, FieldName, FieldName)
    End Function

    ''' <summary>
    ''' Appends "[ActualFieldName]=expression" only when the row's value is neither Nothing nor
    ''' DBNull, and returns True in that case. For example, two non-null fields a and b, starting
    ''' from an empty builder, give "[a]=…, [b]=…". A null field adds nothing, and the function
    ''' falls through to return the Boolean default, False.
    ''' </summary>
    Private Function SqlAddField(ByRef SQL As StringBuilder, ByVal drFieldsToAdd As DataRow, ByVal FieldName As String, ByVal ActualFieldName As String) As Boolean

        If drFieldsToAdd(FieldName) IsNot Nothing AndAlso drFieldsToAdd(FieldName) IsNot System.DBNull.Value Then

            ' The separator goes in only when something is already in the builder, so the list
            ' never starts with a comma.
            If SQL.Length > 0 Then SQL.Append(", ")

            SQL.Append("[" & ActualFieldName & "]=" & EVDERELData.SQLExpression(drFieldsToAdd(FieldName)))

            Return True
        End If

    End Function

End Class
