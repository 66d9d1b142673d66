' Option Compare Text makes string comparisons in this file case-insensitive. The code writes
' human-resources military service rows and miscellaneous payment rows to SQL Server through
' insert, update and delete stored procedures. Procedure and parameter names come from the
' SU.Fields and SU.Procedures enums. Each parameter is either bound to a DataRow column, so it
' reads the row's Current or Original version, or given a fixed value shared by every row.
' HrMilitaryServiceSave owns its connection and transaction from start to finish. The
' miscellaneous payment helpers work inside a transaction that the caller opens and finishes.
Option Compare Text

#Region " Imports "

Imports System.Data
Imports System.Data.Odbc
Imports System.Data.SqlClient
Imports FarPoint.Excel
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellTypes

Imports NortaNix
Imports JalnoRen.Data
Imports JalnoRen.Controls

#End Region

Partial Public Class HumanResources
    Inherits SasBusiness


#Region " Save Functions "

#Region " HrMilitaryService "

    ''' <summary>
    ''' Saves the added, modified and deleted rows of the first table in ds in one transaction and
    ''' returns an UpdateResults. On success it returns the initial (0, "") result. On any exception
    ''' it rolls back and returns whatever SystemExceptionMessage builds from that exception, so
    ''' callers must check the result rather than catch errors.
    ''' </summary>
    Private Function HrMilitaryServiceSave(ByVal ds As DataSet, ByVal BatchKey As Integer) As NortaNix.UpdateResults

        ' The connection is created here and is always closed and disposed in the Finally block,
        ' whether the save succeeds or fails.
        Dim cnMain As New SqlConnection(ConnectionString)
        Dim comInsert As New SqlCommand, comUpdate As New SqlCommand, comDelete As New SqlCommand
        ' trans is still Nothing while the three commands are built, so each command first gets a
        ' Nothing transaction and has to be reassigned once the transaction really exists.
        Dim trans As SqlTransaction = Nothing

        ' This stays (0, "") unless the Catch block replaces it.
        Dim ReturnResults As New NortaNix.UpdateResults(0, "")

        Try

            'copy data to allow older dbs to work (can be removed later after updates)
            DataClearNulls(ds, ds.Tables(0).TableName, SU.Fields.HrMilitaryStatusKey.ToString)

            'insert command
            With comInsert
                .Connection = cnMain
                .Transaction = trans
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Insert.HrMilitaryServiceInsert.ToString
                ' A return-value slot with no source column, so the procedure's RETURN value can
                ' be read back after each call.
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                ' BatchKey is passed as a fixed value rather than mapped to a column. Every row
                ' inserted in this call gets the method's BatchKey argument, whatever the row's
                ' own BatchKey column holds.
                .Parameters.Add(New SqlParameter("@" & SU.Fields.BatchKey.ToString, BatchKey))
                ' Column-bound parameters such as this one take the row's Current value at
                ' execution time. A DBNull in the row is sent to the procedure as NULL.
                .Parameters.Add(New SqlParameter("@" & SU.Fields.HrMilitaryStatusKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.HrMilitaryStatusKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.DefenseLanguageProficiencyTestKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.DefenseLanguageProficiencyTestKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.EffectiveDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.EffectiveDate.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.EndDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.EndDate.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.MilitaryNumber.ToString, SqlDbType.VarChar, 50, ParameterDirection.Input, False, 0, 0, SU.Fields.MilitaryNumber.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.MilitaryReserveNumber.ToString, SqlDbType.VarChar, 50, ParameterDirection.Input, False, 0, 0, SU.Fields.MilitaryReserveNumber.ToString, DataRowVersion.Current, Nothing))
                ' CurrentUserKey has no source column, so its value is read once here when the
                ' command is built and is the same for every row in the batch.
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
            End With

            'update command
            With comUpdate
                .Connection = cnMain
                .Transaction = trans
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Update.HrMilitaryServiceUpdate.ToString
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.HrMilitaryServiceKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.HrMilitaryServiceKey.ToString, DataRowVersion.Current, Nothing))
                ' Unlike the insert, the update takes BatchKey from each row's own column, so an
                ' existing row keeps the batch it already has unless the column itself was edited.
                .Parameters.Add(New SqlParameter("@" & SU.Fields.BatchKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.BatchKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.HrMilitaryStatusKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.HrMilitaryStatusKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.DefenseLanguageProficiencyTestKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.DefenseLanguageProficiencyTestKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.EffectiveDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.EffectiveDate.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.EndDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.EndDate.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.MilitaryNumber.ToString, SqlDbType.VarChar, 50, ParameterDirection.Input, False, 0, 0, SU.Fields.MilitaryNumber.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.MilitaryReserveNumber.ToString, SqlDbType.VarChar, 50, ParameterDirection.Input, False, 0, 0, SU.Fields.MilitaryReserveNumber.ToString, DataRowVersion.Current, Nothing))
                ' DeletedFlag and ModifiedDate are bound to the Original version, meaning the
                ' values the row held when it was loaded, not any edits made since. The procedure
                ' can therefore compare them with what is stored now.
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.DeletedFlag.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.DeletedFlag.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.ModifiedDate.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, 0, 0, SU.Fields.ModifiedDate.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
            End With

            'delete command
            With comDelete
                .Connection = cnMain
                .Transaction = trans
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Delete.HrMilitaryServiceDelete.ToString
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                ' The delete procedure only needs the key plus the two Original values and the
                ' user key; no other column of a deleted row is sent.
                .Parameters.Add(New SqlParameter("@" & SU.Fields.HrMilitaryServiceKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.HrMilitaryServiceKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.DeletedFlag.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.DeletedFlag.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.ModifiedDate.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, 0, 0, SU.Fields.ModifiedDate.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
            End With

            ' The connection is opened only after all three commands are fully built, so a failure
            ' while building never leaves an open connection behind.
            cnMain.Open()
            trans = cnMain.BeginTransaction
            ' These three assignments are required because the commands captured trans while it
            ' was still Nothing. Without them the commands would run outside the transaction that
            ' is committed or rolled back below.
            comInsert.Transaction = trans
            comUpdate.Transaction = trans
            comDelete.Transaction = trans
            ' The helper receives the insert, delete and update commands in that order, together
            ' with ds and the name of its first table. Only that one table is saved.
            JalnoRen.Data.SqlHelper.UpdateDataset(comInsert, comDelete, comUpdate, ds, ds.Tables(0).TableName)

            ' The guard matters only if BeginTransaction did not produce a transaction; once it
            ' has, the commit always runs.
            If Not trans Is Nothing Then
                trans.Commit()
            End If

        Catch sqlExcept As Exception

            ' The Catch takes any Exception despite the variable name. If Open or BeginTransaction
            ' fails, trans is still Nothing, so there is nothing to roll back and only the result
            ' is set.
            ReturnResults = SystemExceptionMessage(sqlExcept)
            If Not trans Is Nothing Then
                trans.Rollback()
            End If

        Finally
            If (Not (cnMain) Is Nothing) Then
                ' The connection is closed only if it is not already closed, and then disposed.
                ' This runs after either the commit or the rollback.
                If Not cnMain.State = ConnectionState.Closed Then
                    cnMain.Close()
                End If
            End If
            cnMain.Dispose()
        End Try

        Return ReturnResults
    End Function

#End Region

#Region " HrMiscelleaneousPayments "

    ''' <summary>
    ''' Sends every row of dt marked Deleted to the miscellaneous payment delete procedure inside
    ''' the caller's transaction. Each handled row is then removed from dt. Added and modified rows
    ''' are left untouched for other code to save.
    ''' </summary>
    Private Sub HrMiscelleaneousPaymentsDelete(ByRef trans As SqlTransaction, ByVal dt As DataTable)

        Try

            ' The loop runs backwards because AcceptChanges on a Deleted row removes it from
            ' dt.Rows. For example, with three rows where rows 2 and 0 are deleted, removing row 2
            ' first leaves rows 1 and 0 at the same indexes. A forward loop would skip the row
            ' that moves into a freed slot.
            For i As Integer = dt.Rows.Count - 1 To 0 Step -1

                If dt.Rows(i).RowState = DataRowState.Deleted Then

                    ' All values are read with DataRowVersion.Original because a Deleted row has
                    ' no Current version, and reading it would throw. The key parameter is named
                    ' without the "@" prefix the other three use.
                    Dim parms() As SqlParameter = _
                        {New SqlParameter(SU.Fields.HrMiscellaneousPaymentKey.ToString, dt.Rows(i).Item(SU.Fields.HrMiscellaneousPaymentKey.ToString, DataRowVersion.Original)), _
                         New SqlParameter("@Original_" & SU.Fields.DeletedFlag.ToString, dt.Rows(i).Item(SU.Fields.DeletedFlag.ToString, DataRowVersion.Original)), _
                         New SqlParameter("@Original_" & SU.Fields.ModifiedDate.ToString, dt.Rows(i).Item(SU.Fields.ModifiedDate.ToString, DataRowVersion.Original)), _
                         New SqlParameter("@CurrentUserKey", NortaNix.SystemSettings.CurrentUserKey)}

                    ' The procedure runs on the caller's transaction. Committing or rolling back
                    ' is left entirely to the caller.
                    ExecuteStoredProcedure(SU.Procedures.Delete.HrMiscellaneousPaymentDelete.ToString, parms, trans)

                    ' AcceptChanges runs only after the procedure call returns, so a row whose
                    ' delete throws stays in dt as Deleted. Rows handled earlier in the loop have
                    ' already been removed from dt, even if the caller later rolls back.
                    dt.Rows(i).AcceptChanges()
                End If
            Next

        Catch sqlExcept As Exception
            ' The exception is rethrown unchanged, so any failure ends the loop and reaches the
            ' caller, which owns the transaction.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds new insert, update and delete commands for miscellaneous payments and hands them back
    ''' through the ByRef command arguments. The commands are tied to the given connection and to
    ''' trans as it is at this moment. A transaction begun after this call must still be assigned to
    ''' the commands afterwards, as HrMilitaryServiceSave does for its own.
    ''' </summary>
    Private Sub HrMiscelleaneousPaymentsProcs(ByRef comInsert As SqlCommand, ByRef comUpdate As SqlCommand, ByRef comDelete As SqlCommand, _
                                              ByRef cnMain As SqlConnection, ByRef trans As SqlTransaction, _
                                              ByVal BenefitEmployeeKey As Integer, ByVal BenefitCOBRAKey As Integer, ByVal FMLALeaveKey As Integer, _
                                              ByVal ContinuingEducationKey As Integer, ByVal ClaimKey As Integer)

        ' Fresh commands replace whatever the caller's variables held, so parameters are never
        ' added twice to a reused command.
        comInsert = New SqlCommand
        comUpdate = New SqlCommand
        comDelete = New SqlCommand

        'insert command
        With comInsert
            .Connection = cnMain
            .Transaction = trans
            .CommandType = CommandType.StoredProcedure
            .CommandText = SU.Procedures.Insert.HrMiscellaneousPaymentInsert.ToString
            .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
            ' Each of the five owner keys follows the same rule on insert: a value above zero is a
            ' fixed parameter shared by every new row, while zero or less binds the parameter to
            ' the row's own column. For example, BenefitEmployeeKey = 42 inserts every added row
            ' with 42, while BenefitEmployeeKey = 0 sends each row's HrBenefitEmployeeKey column
            ' value instead.
            If BenefitEmployeeKey > 0 Then
                .Parameters.Add(New SqlParameter("@" & SU.Fields.HrBenefitEmployeeKey.ToString, BenefitEmployeeKey))
            Else
                .Parameters.Add(New SqlParameter("@" & SU.Fields.HrBenefitEmployeeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.HrBenefitEmployeeKey.ToString, DataRowVersion.Current, Nothing))
            End If
            If BenefitCOBRAKey > 0 Then
                .Parameters.Add(New SqlParameter("@" & SU.Fields.HrBenefitCOBRAKey.ToString, BenefitCOBRAKey))
            Else
                .Parameters.Add(New SqlParameter("@" & SU.Fields.HrBenefitCOBRAKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.HrBenefitCOBRAKey.ToString, DataRowVersion.Current, Nothing))
            End If
            If FMLALeaveKey > 0 Then
                .Parameters.Add(New SqlParameter("@" & SU.Fields.HrFmlaLeaveKey.ToString, FMLALeaveKey))
            Else
                .Parameters.Add(New SqlParameter("@" & SU.Fields.HrFmlaLeaveKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.HrFmlaLeaveKey.ToString, DataRowVersion.Current, Nothing))
            End If
            If ContinuingEducationKey > 0 Then
                .Parameters.Add(New SqlParameter("@" & SU.Fields.HrContinuingEducationKey.ToString, ContinuingEducationKey))
            Else
                .Parameters.Add(New SqlParameter("@" & SU.Fields.HrContinuingEducationKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.HrContinuingEducationKey.ToString, DataRowVersion.Current, Nothing))
            End If
            If ClaimKey > 0 Then
                .Parameters.Add(New SqlParameter("@" & SU.Fields.ClaimKey.ToString, ClaimKey))
            Else
                .Parameters.Add(New SqlParameter("@" & SU.Fields.ClaimKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.ClaimKey.ToString, DataRowVersion.Current, Nothing))
            End If
            .Parameters.Add(New SqlParameter("@" & SU.Fields.CheckNumber.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, SU.Fields.CheckNumber.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.PaymentDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.PaymentDate.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.GrossPay.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.GrossPay.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.Remark.ToString, SqlDbType.VarChar, 1000, ParameterDirection.Input, False, 0, 0, SU.Fields.Remark.ToString, DataRowVersion.Current, Nothing))
            ' As with the other commands, CurrentUserKey is captured once, here at build time, and
            ' is the same for every row.
            .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
        End With

        'update command
        With comUpdate
            .Connection = cnMain
            .Transaction = trans
            .CommandType = CommandType.StoredProcedure
            .CommandText = SU.Procedures.Update.HrMiscellaneousPaymentUpdate.ToString
            .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
            ' The update never uses the owner-key arguments. All five owner keys come from each
            ' row's Current column values, so an update can move a payment to a different owner
            ' only by editing those columns.
            .Parameters.Add(New SqlParameter("@" & SU.Fields.HrMiscellaneousPaymentKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.HrMiscellaneousPaymentKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.HrBenefitEmployeeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.HrBenefitEmployeeKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.HrBenefitCOBRAKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.HrBenefitCOBRAKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.HrFmlaLeaveKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.HrFmlaLeaveKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.HrContinuingEducationKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.HrContinuingEducationKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.ClaimKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.ClaimKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.CheckNumber.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, SU.Fields.CheckNumber.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.PaymentDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.PaymentDate.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.GrossPay.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.GrossPay.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.Remark.ToString, SqlDbType.VarChar, 1000, ParameterDirection.Input, False, 0, 0, SU.Fields.Remark.ToString, DataRowVersion.Current, Nothing))
            ' As in the military service update, DeletedFlag and ModifiedDate are sent with the
            ' row's Original values, not the edited ones.
            .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.DeletedFlag.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.DeletedFlag.ToString, DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.ModifiedDate.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, 0, 0, SU.Fields.ModifiedDate.ToString, DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
        End With

        'delete command
        With comDelete
            .Connection = cnMain
            .Transaction = trans
            .CommandType = CommandType.StoredProcedure
            .CommandText = SU.Procedures.Delete.HrMiscellaneousPaymentDelete.ToString
            .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
            ' The delete command binds only the payment key plus the Original DeletedFlag and
            ' ModifiedDate, matching the parameters HrMiscelleaneousPaymentsDelete builds by hand.
            .Parameters.Add(New SqlParameter("@" & SU.Fields.HrMiscellaneousPaymentKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.HrMiscellaneousPaymentKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.DeletedFlag.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.DeletedFlag.ToString, DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.ModifiedDate.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, 0, 0, SU.Fields.ModifiedDate.ToString, DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
        End With
    End Sub

#End Region

#End Region

End Class
