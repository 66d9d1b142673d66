' Saves the pending inserts, edits and deletions of one employment history table to the database
' inside a single transaction. HrEmploymentHistorySave links three stored-procedure commands to
' the DataSet's first table by column name, then opens the connection and starts a transaction. It
' attaches that transaction to all three commands and passes them to SqlHelper.UpdateDataset.
' Success commits and returns an empty result; any exception rolls the transaction back and comes
' back as a result object rather than being thrown. Option Compare Text makes string comparisons
' in this file case-insensitive.
Option Compare Text
Option Explicit On

Imports SasBaseClasses
Imports JalnoRen.Data.SqlHelper
Imports JalnoRen.Data.SqlStatementBuilder
Imports System.Data.SqlClient
Imports System.Configuration.ConfigurationSettings

Partial Public Class HumanResources
Inherits SasBusiness

#Region "HR Employment History"

    ''' <summary>
    ''' Returns UpdateResults(0, "") when every change was applied and committed. Otherwise the
    ''' transaction is rolled back and the method returns what SystemExceptionMessage builds from
    ''' the caught exception. Callers must check the result, because failures never surface as
    ''' exceptions from here.
    ''' </summary>
    Private Function HrEmploymentHistorySave(ByVal ds As DataSet) As NortaNix.UpdateResults
        Dim sqlConn As New SqlConnection(ConnectionString)
        ' Starts as Nothing because a transaction can only begin once the connection is open. The
        ' commands below are built with this empty value and get the real transaction only where
        ' it is reassigned after BeginTransaction.
        Dim sqlTran As SqlTransaction = Nothing
        Dim InsertCmd As New SqlCommand
        Dim UpdateCmd As New SqlCommand
        Dim DeleteCmd As New SqlCommand
        ' This default result is returned unchanged when the save succeeds; only the Catch block
        ' replaces it.
        Dim Results As New NortaNix.UpdateResults(0, "")

        Try

            ' HrEmploymentHistory Insert Command
            With InsertCmd
                .Connection = sqlConn
                .Transaction = sqlTran
                .CommandType = CommandType.StoredProcedure
                ' The procedure name is the text of an enumeration member, so renaming that member
                ' changes which procedure is called.
                .CommandText = NortaNix.SU.Procedures.HrEmploymentHistoryInsert.ToString

                ' Receives the procedure's return code; this method never reads it.
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                ' Each mapped parameter is named "@" plus a field name and takes its value from
                ' the DataTable column of that same name, in the row's Current version. Table
                ' columns must therefore match these names exactly. Unlike the update and delete
                ' commands, the insert passes no HrEmploymentHistoryKey.
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.HrEmployeeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.HrEmployeeKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.HrHrEmploymentHistoryCodeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.HrHrEmploymentHistoryCodeKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.SchOrganizationKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.SchOrganizationKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.HrCapacity.ToString, SqlDbType.VarChar, 100, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.HrCapacity.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.HrJobTitle.ToString, SqlDbType.VarChar, 100, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.HrJobTitle.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.HrResponsibility.ToString, SqlDbType.VarChar, 1000, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.HrResponsibility.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.HrStartDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.HrStartDate.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.HrEndDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.HrEndDate.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.SchSubjectKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.SchSubjectKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.HrStartSalary.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.HrStartSalary.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.HrEndSalary.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.HrEndSalary.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.HrProgressEvaluation.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.HrProgressEvaluation.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.HrReasonForLeaving.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.HrReasonForLeaving.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.HrNetSalary.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.HrNetSalary.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.KeyResponsibility.ToString, SqlDbType.VarChar, 1000, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.KeyResponsibility.ToString, DataRowVersion.Current, Nothing))
                ' The source column is empty, so this value is not read from any row. It is fixed
                ' when the command is built, so every row in the batch is sent with the same user
                ' key.
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
            End With

            ' HrEmploymentHistory Update Command
            With UpdateCmd
                .Connection = sqlConn
                .Transaction = sqlTran
                .CommandType = CommandType.StoredProcedure
                .CommandText = NortaNix.SU.Procedures.HrEmploymentHistoryUpdate.ToString

                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                ' The update identifies its row by HrEmploymentHistoryKey and otherwise sends the
                ' same columns as the insert.
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.HrEmploymentHistoryKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.HrEmploymentHistoryKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.HrEmployeeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.HrEmployeeKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.HrHrEmploymentHistoryCodeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.HrHrEmploymentHistoryCodeKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.SchOrganizationKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.SchOrganizationKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.HrCapacity.ToString, SqlDbType.VarChar, 100, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.HrCapacity.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.HrJobTitle.ToString, SqlDbType.VarChar, 100, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.HrJobTitle.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.HrResponsibility.ToString, SqlDbType.VarChar, 1000, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.HrResponsibility.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.HrStartDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.HrStartDate.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.HrEndDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.HrEndDate.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.SchSubjectKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.SchSubjectKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.HrStartSalary.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.HrStartSalary.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.HrEndSalary.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.HrEndSalary.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.HrProgressEvaluation.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.HrProgressEvaluation.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.HrReasonForLeaving.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.HrReasonForLeaving.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.HrNetSalary.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.HrNetSalary.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.KeyResponsibility.ToString, SqlDbType.VarChar, 1000, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.KeyResponsibility.ToString, DataRowVersion.Current, Nothing))
                ' These two parameters use the Original row version, so the procedure gets the
                ' concurrency values as they were when the row was loaded. Any edited copy in the
                ' Current version is not sent.
                .Parameters.Add(New SqlParameter("@Original_" & NortaNix.SU.Fields.ConcurrencyKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.ConcurrencyKey.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & NortaNix.SU.Fields.ConcurrencyTimestamp.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.ConcurrencyTimestamp.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
            End With

            ' HrEmploymentHistoryDelete
            With DeleteCmd
                .Connection = sqlConn
                .Transaction = sqlTran
                .CommandType = CommandType.StoredProcedure
                .CommandText = NortaNix.SU.Procedures.HrEmploymentHistoryDelete.ToString

                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                ' The delete sends only the row key, the two original concurrency values and the
                ' user key.
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.HrEmploymentHistoryKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.HrEmploymentHistoryKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & NortaNix.SU.Fields.ConcurrencyKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.ConcurrencyKey.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & NortaNix.SU.Fields.ConcurrencyTimestamp.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.ConcurrencyTimestamp.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
            End With

            ' If Open throws, sqlTran is still Nothing, so the Catch block skips the rollback and
            ' only records the error.
            sqlConn.Open()
            sqlTran = sqlConn.BeginTransaction()
            ' These reassignments are required because the commands were created while sqlTran was
            ' Nothing. SqlCommand refuses to run on a connection with a pending transaction unless
            ' its Transaction property refers to that transaction.
            InsertCmd.Transaction = sqlTran
            UpdateCmd.Transaction = sqlTran
            DeleteCmd.Transaction = sqlTran
            ' Only the first table of the DataSet is saved; any other tables are ignored. The
            ' helper takes its arguments in insert, delete, update order, which differs from the
            ' order the commands were built in, so keep that order when editing this call.
            JalnoRen.Data.SqlHelper.UpdateDataset(InsertCmd, DeleteCmd, UpdateCmd, ds, ds.Tables(0).TableName)
            ' The commit is reached only if the update call finished without an exception.
            If Not sqlTran Is Nothing Then sqlTran.Commit()

        Catch Exp As Exception
            ' The exception is not rethrown, so the failure reaches the caller only through the
            ' returned result.
            Results = SystemExceptionMessage(Exp)
            ' Rolling back undoes every change already applied in this call, which makes the save
            ' all or nothing.
            If Not sqlTran Is Nothing Then sqlTran.Rollback()
        Finally
            ' Closes the connection only if it is open, whether or not the transaction committed,
            ' so a failed Open does not cause a second error here.
            If (Not sqlConn Is Nothing) AndAlso (sqlConn.State <> ConnectionState.Closed) Then sqlConn.Close()
            sqlConn.Dispose()
        End Try

        ' Returns either the default success result or the one built in the Catch block.
        Return Results
    End Function

#End Region

End Class
