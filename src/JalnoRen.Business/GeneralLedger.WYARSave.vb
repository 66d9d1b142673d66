' Saves the edited rows of a state report's general-ledger account list, then runs a processing
' procedure for that report, all inside one SQL transaction. The method first cleans the first
' table and, if no report was passed, takes the report keys from the rows. It then builds insert,
' update and delete stored-procedure commands bound to the row columns and hands them to
' UpdateDataset. Only after those row changes succeed does it call the processing procedure on the
' same transaction and commit. Any exception rolls back both steps and becomes the returned
' result, and the connection is closed and disposed on every path.
Option Compare Text


Imports System.Data
Imports System.Data.SqlClient
Imports JalnoRen.Data.SqlHelper
Imports EVDEREL.EVDERELNumbers
Imports NortaNix
Imports NortaNix.SystemSettings


Partial Public Class GeneralLedger
    Inherits SasBusiness


    ''' <summary>
    ''' CombineOnly and FiscalYearEndDate are used only by the final processing call, and the two
    ''' report keys feed both the insert command and that call. On success the result returned is
    ''' the processing procedure's own; if any step throws, it is the message built from the
    ''' exception instead.
    ''' </summary>
    Private Function WY_ARSave(ByVal ds As System.Data.DataSet, ByVal CombineOnly As Boolean, ByVal StateReportNameKey As Integer, ByVal StateReportYearKey As Integer, ByVal FiscalYearEndDate As System.DateTime) As NortaNix.UpdateResults
        ' The connection is created outside the Try so that Finally can close and dispose it
        ' whatever fails. The transaction stays Nothing until BeginTransaction, so a failure
        ' during data preparation skips the rollback.
        Dim sqlCn As New SqlConnection(ConnectionString())
        Dim sqlTrn As SqlTransaction = Nothing
        Dim sqlInsertCmd As New SqlCommand
        Dim sqlUpdateCmd As New SqlCommand
        Dim sqlDeleteCmd As New SqlCommand
        Dim results As New NortaNix.UpdateResults(0, "")

        Try

            ' Cleaning runs before the key lookup and before any command is bound, so every value
            ' read or sent below is the cleaned one. The code assumes the dataset has at least one
            ' table; without one, this line throws and the error is returned before any connection
            ' is opened.
            DataClearNulls(ds, ds.Tables(0).TableName, NortaNix.SU.Fields.Checked.ToString)
            DataZeroNulls(ds.Tables(0))

            ' A zero name key means no report was passed. Both keys are then read from the
            ' dataset, so the year key passed in is replaced as well. This runs before the rows are
            ' saved, so new lines and the processing step get the same report and year. The view
            ' skips rows marked deleted, which the save removes.
            If StateReportNameKey = 0 Then
                Dim dvRows As New DataView(ds.Tables(0))
                StateReportNameKey = IntegerValue(dvRows, NortaNix.SU.Fields.StateReportNameKey.ToString)
                StateReportYearKey = IntegerValue(dvRows, NortaNix.SU.Fields.StateReportYearKey.ToString)
            End If

            ' The connection is opened only after the in-memory work is done, so it is not held
            ' while the dataset is prepared.
            sqlCn.Open()
            ' The insert, update and delete commands and the processing call all share this
            ' transaction, so the saved rows and the processing commit or roll back together.
            sqlTrn = sqlCn.BeginTransaction()

            With sqlInsertCmd
                .Connection = sqlCn
                .Transaction = sqlTrn
                .CommandType = CommandType.StoredProcedure
                .CommandText = NameOf(NortaNix.SU.Procedures.Insert)

                ' Each command gets a return-value slot at position zero so the stored procedure's
                ' return code can be captured after each row is sent.
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                ' Inserted rows get the report name and year keys from the method arguments, not
                ' from the row, so every new line is attached to the report passed in or read above.
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.StateReportNameKey.ToString, StateReportNameKey))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.StateReportYearKey.ToString, StateReportYearKey))
                ' Each row-bound parameter names a source column with DataRowVersion.Current, so
                ' the adapter fills it from that column of the row being sent. The row's report
                ' keys are not used here, unlike in the update command.
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.Checked.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.Checked.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.GlAccount.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.GlAccount.ToString, DataRowVersion.Current, Nothing))
                ' Size limits the characters sent for a VarChar input: an AccountName longer than
                ' 13 characters is cut to 13 by SqlClient rather than rejected. The same applies
                ' to the 4-, 3-, 5-, 7- and 50-character columns.
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.AccountName.ToString, SqlDbType.VarChar, 13, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.AccountName.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.Include.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.Include.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.GlType.ToString, SqlDbType.VarChar, 4, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.GlType.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.TaxIncome.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.TaxIncome.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.EscheatLiability.ToString, SqlDbType.VarChar, 3, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.EscheatLiability.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.CostCenter.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.CostCenter.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.MergerField.ToString, SqlDbType.VarChar, 5, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.MergerField.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.VoucherManual.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.VoucherManual.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.TransCodeKey.ToString, SqlDbType.VarChar, 7, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.TransCodeKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.CalculatedBalance.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.CalculatedBalance.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.Amount.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.Amount.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.Copy_Of_Account.ToString, SqlDbType.VarChar, 50, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.Copy_Of_Account.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.ARAccountCode.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.ARAccountCode.ToString, DataRowVersion.Current, Nothing))
                ' The source column is empty and the value is fixed, so the same user key goes
                ' with every inserted row rather than being read from the row.
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, CurrentUserKey))
            End With

            With sqlUpdateCmd
                .Connection = sqlCn
                .Transaction = sqlTrn
                .CommandType = CommandType.StoredProcedure
                .CommandText = NameOf(NortaNix.SU.Procedures.Update)

                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                ' Updated rows take their account key and both report keys from the row's own
                ' current values. A row whose report keys were edited is saved under the new keys,
                ' not under the method arguments.
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.StateReportGlAccountKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.StateReportGlAccountKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.StateReportNameKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.StateReportNameKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.StateReportYearKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.StateReportYearKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.Checked.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.Checked.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.GlAccount.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.GlAccount.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.AccountName.ToString, SqlDbType.VarChar, 13, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.AccountName.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.Include.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.Include.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.GlType.ToString, SqlDbType.VarChar, 4, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.GlType.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.TaxIncome.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.TaxIncome.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.EscheatLiability.ToString, SqlDbType.VarChar, 3, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.EscheatLiability.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.CostCenter.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.CostCenter.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.MergerField.ToString, SqlDbType.VarChar, 5, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.MergerField.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.VoucherManual.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.VoucherManual.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.TransCodeKey.ToString, SqlDbType.VarChar, 7, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.TransCodeKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.CalculatedBalance.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.CalculatedBalance.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.Amount.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.Amount.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.Copy_Of_Account.ToString, SqlDbType.VarChar, 50, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.Copy_Of_Account.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.ARAccountCode.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.ARAccountCode.ToString, DataRowVersion.Current, Nothing))
                ' These two parameters use DataRowVersion.Original, so the procedure receives the
                ' key and modify date as they were when the row was loaded, not as edited. This
                ' lets it match the stored row as it was read.
                .Parameters.Add(New SqlParameter("@Original_" & NortaNix.SU.Fields.StateReportGlKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.StateReportGlKey.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & NortaNix.SU.Fields.ModifyDate.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.ModifyDate.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, CurrentUserKey))
            End With

            ' The delete command sends only the account key, the original row key and modify date,
            ' and the user, so no other column of a deleted row reaches the procedure.
            With sqlDeleteCmd
                .Connection = sqlCn
                .Transaction = sqlTrn
                .CommandType = CommandType.StoredProcedure
                .CommandText = NameOf(NortaNix.SU.Procedures.Delete)

                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.StateReportGlAccountKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.StateReportGlAccountKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & NortaNix.SU.Fields.StateReportGlKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.StateReportGlKey.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & NortaNix.SU.Fields.ModifyDate.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, 0, 0, NortaNix.SU.Fields.ModifyDate.ToString, DataRowVersion.Original, Nothing))
                ' As in the other two commands, the user key is a fixed value, not bound to a
                ' column.
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, CurrentUserKey))
            End With

            ' The commands are passed positionally in the order insert, delete, update, which must
            ' match UpdateDataset's parameter order. Otherwise each row state would run the wrong
            ' procedure.
            UpdateDataset(sqlInsertCmd, sqlDeleteCmd, sqlUpdateCmd, ds, ds.Tables(0).TableName)

            ' The processing procedure runs inside the same open transaction, after the row saves,
            ' so it sees the uncommitted inserts, updates and deletes. It receives the same report
            ' and year keys that were used for new rows.
            results = ExecuteStoredProcedure(NameOf(NortaNix.SU.Procedures.Process), _
                New SqlParameter() { _
                New SqlParameter("@" & NortaNix.SU.Fields.StateReportNameKey.ToString, StateReportNameKey), _
                New SqlParameter("@" & NortaNix.SU.Fields.StateReportYearKey.ToString, StateReportYearKey), _
                New SqlParameter("@" & NortaNix.SU.Fields.FiscalYearEndDate.ToString, FiscalYearEndDate), _
                New SqlParameter("@CombineOnly", CombineOnly), _
                New SqlParameter("@CurrentUserKey", CurrentUserKey)}, _
                sqlTrn)

            ' A commit happens whenever no exception was thrown, whatever the processing procedure
            ' reported in its results.
            If Not sqlTrn Is Nothing Then
                sqlTrn.Commit()
            End If

        Catch ex As Exception
            ' Any failure, whether in cleaning, binding, saving rows or processing, is turned into
            ' the result returned here, and nothing is rethrown to the caller.
            results = SystemExceptionMessage(ex)
            If Not sqlTrn Is Nothing Then
                ' A rollback undoes both the row saves and any work the processing procedure did,
                ' because they share this transaction. The guard skips the rollback when the
                ' failure came before BeginTransaction.
                sqlTrn.Rollback()
            End If
        Finally
            ' The connection is closed only if it is open, which covers failures both before and
            ' after Open.
            If Not sqlCn Is Nothing AndAlso _
                sqlCn.State <> ConnectionState.Closed Then
                sqlCn.Close()
            End If
            ' Dispose runs on every path, including after a rollback.
            sqlCn.Dispose()
        End Try

        ' This is either the processing procedure's result or the exception message set in the
        ' Catch.
        Return results

    End Function

End Class
