' Saves edited negotiation data to SQL Server through stored procedures. Each save method builds
' an insert, an update and a delete command, either inline or through a builder method. It then
' opens one connection, starts a transaction and attaches it to all three commands. The commands
' and the first table of the data set go to SqlHelper.UpdateDataset, which runs the matching
' command for each changed row. The whole table commits or rolls back as one unit, and failures
' come back as an UpdateResults from SystemExceptionMessage instead of being thrown.
Imports System.Data.SqlClient
Imports JalnoRen.Data.SqlSettings
Imports SU = NortaNix.SU
Imports NortaNix
Imports JalnoRen.Data


Partial Public Class Negotiations
    Inherits SasBusiness

#Region "Procs"

    ''' <summary>
    ''' Builds the three stored-procedure commands for negotiation steps and hands them back through
    ''' the ByRef arguments, replacing the command objects the caller passed in. The connection and
    ''' transaction are only stored on the commands, not opened or started. A caller that passes a
    ''' transaction that is still Nothing must therefore set Transaction on each command after it
    ''' begins one, as the save methods below do for their own commands.
    ''' </summary>
    Private Sub NgStepsProcs(ByRef comInsert As SqlCommand, _
            ByRef comUpdate As SqlCommand, _
            ByRef comDelete As SqlCommand, _
            ByRef cnMain As SqlConnection, _
            ByRef trans As SqlTransaction)

        ' Fresh objects mean the caller always gets commands with empty parameter collections;
        ' adding these parameters to a reused command would add them twice.
        comInsert = New SqlCommand
        comUpdate = New SqlCommand
        comDelete = New SqlCommand

        With comInsert
            .Connection = cnMain
            .Transaction = trans
            .CommandType = CommandType.StoredProcedure
            .CommandText = SU.Procedures.Insert.NegotiationStepsInsert.ToString

            ' Declaring the ReturnValue parameter lets the procedure's RETURN result be captured
            ' on the command after each row runs.
            .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.NegotiationsKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.NegotiationsKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.ExpectedMaxPayOutlayPercent.ToString, SqlDbType.Decimal, 14, ParameterDirection.Input, False, 0, 0, SU.Fields.ExpectedMaxPayOutlayPercent.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.Notes.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, 0, 0, SU.Fields.Notes.ToString, DataRowVersion.Current, Nothing))
            ' CurrentUserKey has an empty source column, so the adapter never overwrites it per
            ' row. Every row saved with this command sends the user key that was read when this
            ' method ran.
            .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
        End With

        '   Update
        With comUpdate
            .Connection = cnMain
            .Transaction = trans
            .CommandType = CommandType.StoredProcedure
            .CommandText = SU.Procedures.Update.NegotiationStepsUpdate.ToString

            .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
            ' Unlike the insert, the update also sends the step's own key, so the procedure knows
            ' which stored step to change.
            .Parameters.Add(New SqlParameter("@" & SU.Fields.NegotiationStepsKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.NegotiationStepsKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.NegotiationsKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.NegotiationsKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.ExpectedMaxPayOutlayPercent.ToString, SqlDbType.Decimal, 14, ParameterDirection.Input, False, 0, 0, SU.Fields.ExpectedMaxPayOutlayPercent.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.Notes.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, 0, 0, SU.Fields.Notes.ToString, DataRowVersion.Current, Nothing))
            ' These two use DataRowVersion.Original, so they carry the RecordKey and ModifiedDate
            ' the row had when it was loaded, not any values edited in memory since then.
            .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.RecordKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.RecordKey.ToString, DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.ModifiedDate.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, 0, 0, SU.Fields.ModifiedDate.ToString, DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
        End With

        '   Delete Command
        With comDelete
            .Connection = cnMain
            .Transaction = trans
            .CommandType = CommandType.StoredProcedure
            .CommandText = SU.Procedures.Delete.NegotiationStepsDelete.ToString

            .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
            ' The delete sends only the step key, the loaded RecordKey and ModifiedDate, and the
            ' user key; no data columns are needed to remove a row.
            .Parameters.Add(New SqlParameter("@" & SU.Fields.NegotiationStepsKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.NegotiationStepsKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.RecordKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.RecordKey.ToString, DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.ModifiedDate.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, 0, 0, SU.Fields.ModifiedDate.ToString, DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
        End With

    End Sub

#End Region

    ''' <summary>
    ''' Saves the first table of ds as salary total calculation rows for negotiation PackageKey
    ''' inside a single transaction. It returns UpdateResults(0, "") when every step succeeds, or
    ''' the result of SystemExceptionMessage after rolling back any rows already written.
    ''' </summary>
    Private Function NgSalaryTotalCalculationsSave(ByVal ds As System.Data.DataSet, ByVal PackageKey As Integer) As NortaNix.UpdateResults
        Dim cn As New SqlConnection(ConnectionString)
        Dim comInsert As SqlCommand
        Dim comUpdate As SqlCommand
        Dim comDelete As SqlCommand
        Dim trans As SqlTransaction = Nothing
        ' Default result for the success path; only the Catch block replaces it.
        Dim results As New NortaNix.UpdateResults(0, "")

        comInsert = New SqlCommand
        comUpdate = New SqlCommand
        comDelete = New SqlCommand

        Try                                                             'try
            ' Runs first and inside the Try, so the Amount column of the first table goes through
            ' DataClearNulls before any command reads it. A data set with no tables fails here and
            ' is reported through the Catch block rather than thrown to the caller.
            DataClearNulls(ds, ds.Tables(0).TableName, SU.Fields.Amount.ToString)

            '   Insert
            With comInsert
                .Connection = cn
                ' trans is still Nothing here because the connection is not open yet; the real
                ' transaction is attached after BeginTransaction further down.
                .Transaction = trans
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Insert.NegotiationSalaryTotalCalculationsInsert.ToString

                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                ' NegotiationsKey gets a fixed value, not a source column, so every inserted row
                ' is tied to PackageKey whatever its own NegotiationsKey column holds. The
                ' parameter type is inferred from the Integer.
                .Parameters.Add(New SqlParameter("@" & SU.Fields.NegotiationsKey.ToString, PackageKey))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.Amount.ToString, SqlDbType.Decimal, 14, ParameterDirection.Input, False, 0, 0, SU.Fields.Amount.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.OriginalYear.ToString, SqlDbType.Decimal, 14, ParameterDirection.Input, False, 0, 0, SU.Fields.OriginalYear.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.Currency.ToString, SqlDbType.SmallInt, 5, ParameterDirection.Input, False, 0, 0, SU.Fields.Currency.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.CurrencyYear.ToString, SqlDbType.SmallInt, 5, ParameterDirection.Input, False, 0, 0, SU.Fields.CurrencyYear.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.Original.ToString, SqlDbType.TinyInt, 3, ParameterDirection.Input, False, 0, 0, SU.Fields.Original.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.ChartRate.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.ChartRate.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.TaineanSalary_ElmCostso.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.TaineanSalary_ElmCostso.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.EffectiveTaineanSalary_ElmCostso.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.EffectiveTaineanSalary_ElmCostso.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.MaxTaineanTransfer_ElmCostso.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.MaxTaineanTransfer_ElmCostso.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.Override.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, SU.Fields.Override.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.AmountType.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.AmountType.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))

            End With

            '   Update
            With comUpdate
                .Connection = cn
                .Transaction = trans
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Update.NegotiationSalaryTotalCalculationsUpdate.ToString

                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                ' The update sends the row's own key and reads NegotiationsKey from the row
                ' itself. An edited row therefore keeps the negotiation it already carries, while
                ' only inserts are forced to PackageKey.
                .Parameters.Add(New SqlParameter("@" & SU.Fields.NegotiationSalaryTotalCalculationsKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.NegotiationSalaryTotalCalculationsKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.NegotiationsKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.NegotiationsKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.Amount.ToString, SqlDbType.Decimal, 14, ParameterDirection.Input, False, 0, 0, SU.Fields.Amount.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.OriginalYear.ToString, SqlDbType.Decimal, 14, ParameterDirection.Input, False, 0, 0, SU.Fields.OriginalYear.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.Currency.ToString, SqlDbType.SmallInt, 5, ParameterDirection.Input, False, 0, 0, SU.Fields.Currency.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.CurrencyYear.ToString, SqlDbType.SmallInt, 5, ParameterDirection.Input, False, 0, 0, SU.Fields.CurrencyYear.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.Original.ToString, SqlDbType.TinyInt, 3, ParameterDirection.Input, False, 0, 0, SU.Fields.Original.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.ChartRate.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.ChartRate.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.TaineanSalary_ElmCostso.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.TaineanSalary_ElmCostso.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.EffectiveTaineanSalary_ElmCostso.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.EffectiveTaineanSalary_ElmCostso.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.MaxTaineanTransfer_ElmCostso.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.MaxTaineanTransfer_ElmCostso.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.Override.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, SU.Fields.Override.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.AmountType.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.AmountType.ToString, DataRowVersion.Current, Nothing))
                ' Original versions give the procedure the RecordKey and ModifiedDate as loaded,
                ' not as edited, alongside the new column values.
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.RecordKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.RecordKey.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.ModifiedDate.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, 0, 0, SU.Fields.ModifiedDate.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

            '   Delete Command
            With comDelete
                .Connection = cn
                .Transaction = trans
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Delete.NegotiationSalaryTotalCalculationsDelete.ToString

                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                ' Deleting needs only the row key, the loaded RecordKey and ModifiedDate, and the
                ' user key.
                .Parameters.Add(New SqlParameter("@" & SU.Fields.NegotiationSalaryTotalCalculationsKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.NegotiationSalaryTotalCalculationsKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.RecordKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.RecordKey.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.ModifiedDate.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, 0, 0, SU.Fields.ModifiedDate.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

            ' The connection opens only after all commands are built, and a transaction can only
            ' begin on an open connection.
            cn.Open()
            trans = cn.BeginTransaction()
            ' Each command must be pointed at the new transaction. SqlClient refuses to run a
            ' command on a connection with a pending local transaction unless its Transaction
            ' property is set to that transaction.
            comInsert.Transaction = trans
            comUpdate.Transaction = trans
            comDelete.Transaction = trans

            ' UpdateDataset takes the delete command before the update command. It pairs each
            ' added, modified or deleted row of the named table with the matching command, and
            ' unchanged rows send nothing.
            SqlHelper.UpdateDataset(comInsert, comDelete, comUpdate, ds, ds.Tables(0).TableName)
            ' Commit comes only after every changed row has been written, so a single failing row
            ' leaves none of them saved.
            If Not trans Is Nothing Then trans.Commit()

            ' Leaves the Try on success; the Finally block still runs to close and dispose the
            ' connection.
            Exit Try                                                                'exit try
        Catch ex As Exception                                                       'catch errors
            results = SystemExceptionMessage(ex)                                 'give Exception Error message
            ' trans is Nothing when the failure came before BeginTransaction, for example in
            ' DataClearNulls or cn.Open, and then there is nothing to roll back.
            If Not trans Is Nothing Then trans.Rollback()                           'if the trans variable is it something then roll it back
        Finally                                                                     'finally
            ' Closing and disposing in Finally releases the connection on both the success path
            ' and the failure path.
            If Not cn Is Nothing AndAlso cn.State <> ConnectionState.Closed Then cn.Close()
            cn.Dispose()
        End Try                                                                     'end try

        Return results

    End Function

    ''' <summary>
    ''' Same transactional save as above, for employee negotiation rates. The commands are built by
    ''' NgEmployeeNegotiationRatesProcs, and no negotiation key is passed in, so any key must come
    ''' from the rows or from that builder.
    ''' </summary>
    Private Function NgEmployeeNegotiationRatesSave(ByVal ds As System.Data.DataSet) As NortaNix.UpdateResults
        Dim cn As New SqlConnection(ConnectionString)
        Dim comInsert As SqlCommand
        Dim comUpdate As SqlCommand
        Dim comDelete As SqlCommand
        Dim trans As SqlTransaction = Nothing
        ' Default result for the success path; only the Catch block replaces it.
        Dim results As New NortaNix.UpdateResults(0, "")

        comInsert = New SqlCommand
        comUpdate = New SqlCommand
        comDelete = New SqlCommand

        Try                                                             'try
            ' Called before cn.Open while trans is still Nothing. The commands are built against a
            ' closed connection, and the transaction is attached only after it begins.
            NgEmployeeNegotiationRatesProcs(comInsert, comUpdate, comDelete, cn, trans)

            cn.Open()
            ' BeginTransaction needs the connection opened on the line above.
            trans = cn.BeginTransaction()
            ' Setting Transaction here covers whichever command objects this method holds after
            ' the builder call.
            comInsert.Transaction = trans
            comUpdate.Transaction = trans
            comDelete.Transaction = trans

            ' Writes each changed row of the first table; a failing row raises an exception that
            ' skips the Commit.
            SqlHelper.UpdateDataset(comInsert, comDelete, comUpdate, ds, ds.Tables(0).TableName)
            ' Commit runs only when every changed row has been written.
            If Not trans Is Nothing Then trans.Commit()

            ' Leaves the Try on success; the Finally block still closes the connection.
            Exit Try                                                                'exit try
        Catch ex As Exception                                                       'catch errors
            results = SystemExceptionMessage(ex)                                 'give Exception Error message
            ' Rolling back undoes rows already written earlier in the same call, so a partial save
            ' never persists.
            If Not trans Is Nothing Then trans.Rollback()                           'if the trans variable is it something then roll it back
        Finally                                                                     'finally
            ' Runs on both paths so the connection is never left open.
            If Not cn Is Nothing AndAlso cn.State <> ConnectionState.Closed Then cn.Close()
            cn.Dispose()
        End Try                                                                     'end try

        ' Callers check the returned UpdateResults rather than catching exceptions, because the
        ' Catch block absorbs every exception raised in the Try.
        Return results

    End Function

End Class
