' These routines save negotiation package data to SQL Server through stored procedures. Each one
' runs a single local transaction per call and hands insert, update and delete commands with the
' DataSet to SqlHelper.UpdateDataset. On success the transaction is committed. On any exception
' the error is turned into the returned UpdateResults instead of being rethrown, the transaction
' is rolled back, and the connection is always closed and disposed. The package deduction save
' also walks the deduction rate rows itself and calls the detail procedures row by row inside the
' same transaction, linking each row to the header key read from the Packages table.
Imports System.Data.SqlClient
Imports JalnoRen.Data
Imports EVDEREL.EVDERELNumbers
Imports EVDEREL.EVDERELStrings
Imports EVDEREL.EVDERELValidations
Imports NortaNix

Partial Public Class Negotiations
    Inherits SasBusiness

#Region " Package Deduction Rates "

    ''' <summary>
    ''' Save Package Deduction rate table.
    ''' </summary>
    ''' <param name="ds">Dataset containing the data to save.</param>
    ''' <returns>NortaNix.UpdateResults.</returns>
    Private Function NgPackageDeductionRatesSave(ByVal ds As DataSet) As NortaNix.UpdateResults

        ' Create and configure the connection, transaction, and commands.
        Dim Cn As New SqlConnection(ConnectionString)
        ' Starting as Nothing lets the Catch block tell whether a transaction was ever begun; if
        ' Cn.Open throws, there is nothing to roll back.
        Dim TrnSave As SqlTransaction = Nothing
        Dim CmdInsert As New SqlCommand ' Used to insert new records.
        Dim CmdUpdate As New SqlCommand ' Used to update existing records.
        Dim CmdDelete As New SqlCommand ' Used to delete records.
        ' This default is what the caller gets back whenever no exception occurs; only the Catch
        ' block replaces it.
        Dim ResultsUpdate As New NortaNix.UpdateResults(0, "")

        ' The connection is opened and the transaction begun before the commands are built, so
        ' each command can take TrnSave directly in its With block and needs no reassignment
        ' later.
        Try
            ' Open the database connection.
            Cn.Open()
            ' Start a local transaction.
            TrnSave = Cn.BeginTransaction
            ' Configure the SQL Command
            With CmdInsert
                .Connection = Cn
                .Transaction = TrnSave
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Insert.InsertNegotiationPackageDeduction.ToString
                ' The return value parameter has an empty source column, so it is not bound to any
                ' DataRow field and only receives the procedure's return code.
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                ' These input parameters are bound by source column name to the row's Current
                ' version, so each added row's edited values are sent; the insert does not pass
                ' PckDmKey.
                .Parameters.Add(New SqlParameter("@" & SU.Fields.PckKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.PckKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.KindKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.KindKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.PckDmActive.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, SU.Fields.PckDmActive.ToString, DataRowVersion.Current, Nothing))
                ' CurrentUserKey has no source column and gets its value once, here, so every row
                ' written in this call carries the same user key.
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With
            With CmdUpdate
                .Connection = Cn
                .Transaction = TrnSave
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Update.UpdateNegotiationPackageDeduction.ToString
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                ' Update and delete identify the header record by PckDmKey taken from the row's
                ' current values.
                .Parameters.Add(New SqlParameter("@" & SU.Fields.PckDmKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.PckDmKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.PckKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.PckKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.KindKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.KindKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.PckDmActive.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, SU.Fields.PckDmActive.ToString, DataRowVersion.Current, Nothing))
                ' SysKey and SysTimeStamp are read from the row's Original version, meaning the
                ' values as loaded rather than as edited. The procedure therefore gets what the
                ' row held before the user changed it.
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.SysKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.SysKey.ToString, DataRowVersion.Original, Nothing))
                ' The original timestamp is sent as SmallDateTime, so the column value must fit
                ' that type's range and minute precision.
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.SysTimeStamp.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, 0, 0, SU.Fields.SysTimeStamp.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With
            With CmdDelete
                .Connection = Cn
                .Transaction = TrnSave
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Delete.DeleteNegotiationPackageDeduction.ToString
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.PckDmKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.PckDmKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.SysKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.SysKey.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.SysTimeStamp.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, 0, 0, SU.Fields.SysTimeStamp.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

            ' Apply the dataset changes to the database through the data adapter.
            SqlHelper.UpdateDataset(CmdInsert, CmdDelete, CmdUpdate, ds, SU.Tables.Packages.ToString)

            ' Check for updated records
            If ds.Tables(SU.Tables.Packages.ToString).Rows.Count > 0 Then
                ' We need the existing record ID for the negotiation header record.
                Dim HdrID As Integer = IntegerValue(ds, SU.Tables.Packages.ToString, SU.Fields.PckDmKey.ToString)
                ' Each branch allocates a fresh array for each row it handles, so no SqlParameter
                ' object is reused across ExecuteNonQuery calls.
                Dim ParamsDelDtl As SqlParameter()
                Dim ParamsInsDtl As SqlParameter()
                Dim ParamsUpdDtl As SqlParameter()

                ' Now write any detail records
                Dim RowDtl As DataRow
                ' Every row of the rate table is visited regardless of its RowState; the branches
                ' below decide from the row's values and keys whether to delete, insert, update or
                ' skip it.
                For Each RowDtl In ds.Tables(SU.Tables.PackageDeductionRates.ToString).Rows
                    ' A row with both PckDrIsDefault and PckDrActive null is treated as a removal.
                    ' It is deleted only if it already has a PckDrKey; a keyless row with both
                    ' fields null is silently skipped.
                    If RowDtl.Item(SU.Fields.PckDrIsDefault.ToString) Is DBNull.Value AndAlso RowDtl.Item(SU.Fields.PckDrActive.ToString) Is DBNull.Value Then
                        If Not RowDtl.Item(SU.Fields.PckDrKey.ToString) Is DBNull.Value Then
                            ' New SqlParameter(3) {} creates four elements, indexes 0 through 3,
                            ' matching the four parameters filled in below.
                            ParamsDelDtl = New SqlParameter(3) {}
                            ParamsDelDtl(0) = New SqlParameter("@" & SU.Fields.PckDrKey.ToString, RowDtl.Item(SU.Fields.PckDrKey.ToString))
                            ' Item with DataRowVersion.Original returns the value as loaded, so
                            ' delete receives the pre-edit SysKey and SysTimeStamp.
                            ParamsDelDtl(1) = New SqlParameter("@Original_" & SU.Fields.SysKey.ToString, RowDtl.Item(SU.Fields.SysKey.ToString, DataRowVersion.Original))
                            ParamsDelDtl(2) = New SqlParameter("@Original_" & SU.Fields.SysTimeStamp.ToString, RowDtl.Item(SU.Fields.SysTimeStamp.ToString, DataRowVersion.Original))
                            ParamsDelDtl(3) = New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)
                            ' Delete the detail record.
                            SqlHelper.ExecuteNonQuery(TrnSave, CommandType.StoredProcedure, SU.Procedures.Delete.DeleteNegotiationPackageDeductionRate.ToString, ParamsDelDtl)
                        End If
                    ElseIf RowDtl.Item(SU.Fields.PckDrKey.ToString) Is DBNull.Value Then
                        ' Five elements, indexes 0 through 4; the parameters are created from name
                        ' and value, so their SQL types are inferred from the row values.
                        ParamsInsDtl = New SqlParameter(4) {}
                        ' The detail's header key comes from HdrID rather than from the row, which
                        ' ties new rates to the current package.
                        ParamsInsDtl(0) = New SqlParameter("@" & SU.Fields.PckDmKey.ToString, HdrID)
                        ParamsInsDtl(1) = New SqlParameter("@" & SU.Fields.CtctKey.ToString, RowDtl.Item(SU.Fields.CtctKey.ToString))
                        ParamsInsDtl(2) = New SqlParameter("@" & SU.Fields.PckDrActive.ToString, RowDtl.Item(SU.Fields.PckDrActive.ToString))
                        ParamsInsDtl(3) = New SqlParameter("@" & SU.Fields.PckDrIsDefault.ToString, RowDtl.Item(SU.Fields.PckDrIsDefault.ToString))
                        ParamsInsDtl(4) = New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)
                        ' Insert the detail record.
                        SqlHelper.ExecuteNonQuery(TrnSave, CommandType.StoredProcedure, SU.Procedures.Insert.InsertNegotiationPackageDeductionRate.ToString, ParamsInsDtl)
                    ElseIf RowDtl.RowState = DataRowState.Modified Then
                        ' Eight elements, indexes 0 through 7.
                        ParamsUpdDtl = New SqlParameter(7) {}
                        ParamsUpdDtl(0) = New SqlParameter("@" & SU.Fields.PckDrKey.ToString, RowDtl.Item(SU.Fields.PckDrKey.ToString))
                        ParamsUpdDtl(1) = New SqlParameter("@" & SU.Fields.PckDmKey.ToString, HdrID)
                        ParamsUpdDtl(2) = New SqlParameter("@" & SU.Fields.CtctKey.ToString, RowDtl.Item(SU.Fields.CtctKey.ToString))
                        ParamsUpdDtl(3) = New SqlParameter("@" & SU.Fields.PckDrActive.ToString, RowDtl.Item(SU.Fields.PckDrActive.ToString))
                        ParamsUpdDtl(4) = New SqlParameter("@" & SU.Fields.PckDrIsDefault.ToString, RowDtl.Item(SU.Fields.PckDrIsDefault.ToString))
                        ' As with the header, the original SysKey and SysTimeStamp let the
                        ' procedure see the values the row held when loaded.
                        ParamsUpdDtl(5) = New SqlParameter("@Original_" & SU.Fields.SysKey.ToString, RowDtl.Item(SU.Fields.SysKey.ToString, DataRowVersion.Original))
                        ParamsUpdDtl(6) = New SqlParameter("@Original_" & SU.Fields.SysTimeStamp.ToString, RowDtl.Item(SU.Fields.SysTimeStamp.ToString, DataRowVersion.Original))
                        ParamsUpdDtl(7) = New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)
                        ' Update the detail record.
                        SqlHelper.ExecuteNonQuery(TrnSave, CommandType.StoredProcedure, SU.Procedures.Update.UpdateNegotiationPackageDeductionRate.ToString, ParamsUpdDtl)
                    End If
                Next
            End If

            ' Commit the local transaction.
            If Not TrnSave Is Nothing Then
                TrnSave.Commit()
            End If

        Catch ex As Exception
            ' The exception is not rethrown; callers must inspect the returned UpdateResults to
            ' learn that the save failed.
            ResultsUpdate = SystemExceptionMessage(ex)
            ' Attempt to roll back any transaction.
            If Not TrnSave Is Nothing Then
                ' All commands and detail calls used TrnSave, so rolling back undoes the header
                ' and detail writes together.
                TrnSave.Rollback()
            End If

        Finally
            ' Make sure that database connection is closed.
            If Not Cn Is Nothing Then
                ' Close is attempted only when the connection is not already closed, which covers
                ' a failure in Cn.Open; Dispose then runs unconditionally.
                If Not Cn.State = ConnectionState.Closed Then
                    Cn.Close()
                End If
            End If
            Cn.Dispose()
        End Try

        Return ResultsUpdate
    End Function

    ''' <summary>
    ''' Save Package Deduction Dollar Calculation table.
    ''' </summary>
    ''' <param name="ds">Dataset containing the data to save.</param>
    ''' <returns>NortaNix.UpdateResults.</returns>
    Private Function NgDollarCalculationsSave(ByVal ds As DataSet, ByVal PackageKey As Integer) As NortaNix.UpdateResults

        ' Create and configure the connection, transaction, and commands.
        Dim Cn As New SqlConnection(ConnectionString)
        ' The transaction is still Nothing when the commands below are configured, so they are
        ' given Nothing first and get the real transaction only after BeginTransaction.
        Dim TrnSave As SqlTransaction = Nothing
        Dim CmdInsert As New SqlCommand ' Used to insert new records.
        Dim CmdUpdate As New SqlCommand ' Used to update existing records.
        Dim CmdDelete As New SqlCommand ' Used to delete records.
        Dim ResultsUpdate As New NortaNix.UpdateResults(0, "")

        Try
            ' DataClearNulls is run on the PckDcMiscChg column of the first table before any
            ' command is sent. This method works only on ds.Tables(0), whatever its name.
            DataClearNulls(ds, ds.Tables(0).TableName, SU.Fields.PckDcMiscChg.ToString)
            With CmdInsert
                .Connection = Cn
                ' The connection is not yet open here, so this assigns Nothing; the real
                ' transaction is attached after BeginTransaction further down.
                .Transaction = TrnSave
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Insert.InsertNegotiationPackageDollarCalculation.ToString
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                ' Insert takes PckKey from the PackageKey argument, fixed when the command is
                ' built, so every added row gets the same package key. Update, by contrast, reads
                ' PckKey from the row.
                .Parameters.Add(New SqlParameter("@" & SU.Fields.PckKey.ToString, PackageKey))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.PckDcMiscChg.ToString, SqlDbType.Decimal, 14, ParameterDirection.Input, False, 0, 0, SU.Fields.PckDcMiscChg.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.PckDcGrossLoss.ToString, SqlDbType.Decimal, 14, ParameterDirection.Input, False, 0, 0, SU.Fields.PckDcGrossLoss.ToString, DataRowVersion.Current, Nothing))
                ' PercentInv and PercentGross are SmallInt, so values must lie between -32768 and
                ' 32767. ChartColumn below is TinyInt, so it must lie between 0 and 255, or
                ' sending the row fails.
                .Parameters.Add(New SqlParameter("@" & SU.Fields.PckDcPercentInv.ToString, SqlDbType.SmallInt, 5, ParameterDirection.Input, False, 0, 0, SU.Fields.PckDcPercentInv.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.PckDcPercentGross.ToString, SqlDbType.SmallInt, 5, ParameterDirection.Input, False, 0, 0, SU.Fields.PckDcPercentGross.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.PckDcInvPercentAmt.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.PckDcInvPercentAmt.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.PckDcChartColumn.ToString, SqlDbType.TinyInt, 3, ParameterDirection.Input, False, 0, 0, SU.Fields.PckDcChartColumn.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.PckDcXPackageGroupKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.PckDcXPackageGroupKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With
            With CmdUpdate
                .Connection = Cn
                .Transaction = TrnSave
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Update.UpdateNegotiationPackageDollarCalculation.ToString
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.PckDcKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.PckDcKey.ToString, DataRowVersion.Current, Nothing))
                ' For updates PckKey comes from the row's current value, so an edited row keeps
                ' whatever package key it carries rather than PackageKey.
                .Parameters.Add(New SqlParameter("@" & SU.Fields.PckKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.PckKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.PckDcMiscChg.ToString, SqlDbType.Decimal, 14, ParameterDirection.Input, False, 0, 0, SU.Fields.PckDcMiscChg.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.PckDcGrossLoss.ToString, SqlDbType.Decimal, 14, ParameterDirection.Input, False, 0, 0, SU.Fields.PckDcGrossLoss.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.PckDcPercentInv.ToString, SqlDbType.SmallInt, 5, ParameterDirection.Input, False, 0, 0, SU.Fields.PckDcPercentInv.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.PckDcPercentGross.ToString, SqlDbType.SmallInt, 5, ParameterDirection.Input, False, 0, 0, SU.Fields.PckDcPercentGross.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.PckDcInvPercentAmt.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.PckDcInvPercentAmt.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.PckDcChartColumn.ToString, SqlDbType.TinyInt, 3, ParameterDirection.Input, False, 0, 0, SU.Fields.PckDcChartColumn.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.PckDcXPackageGroupKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.PckDcXPackageGroupKey.ToString, DataRowVersion.Current, Nothing))
                ' Update and delete receive the Original SysKey and SysTimeStamp, the values as
                ' loaded rather than as edited.
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.SysKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.SysKey.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.SysTimeStamp.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, 0, 0, SU.Fields.SysTimeStamp.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With
            With CmdDelete
                .Connection = Cn
                .Transaction = TrnSave
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Delete.DeleteNegotiationPackageDollarCalculation.ToString
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.PckDcKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.PckDcKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.SysKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.SysKey.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.SysTimeStamp.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, 0, 0, SU.Fields.SysTimeStamp.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

            ' Open the database connection.
            Cn.Open()
            ' Start a local transaction.
            TrnSave = Cn.BeginTransaction
            ' This reassignment is required because the commands were built while TrnSave was
            ' Nothing. ADO.NET refuses to run a command on a connection with a pending local
            ' transaction unless the command's Transaction is set to it.
            CmdInsert.Transaction = TrnSave
            CmdUpdate.Transaction = TrnSave
            CmdDelete.Transaction = TrnSave
            ' Apply the dataset changes to the database through the data adapter.
            SqlHelper.UpdateDataset(CmdInsert, CmdDelete, CmdUpdate, ds, ds.Tables(0).TableName)
            ' Commit the local transaction.
            If Not TrnSave Is Nothing Then
                ' Reaching this point means UpdateDataset finished without throwing, so the commit
                ' makes all of this call's row changes permanent at once.
                TrnSave.Commit()
            End If

        Catch ex As Exception
            ' As in the other saves, the failure is reported only through the returned
            ' UpdateResults.
            ResultsUpdate = SystemExceptionMessage(ex)
            ' Attempt to roll back any transaction.
            If Not TrnSave Is Nothing Then
                ' The rollback discards any rows already written by UpdateDataset in this call.
                TrnSave.Rollback()
            End If

        Finally
            ' Make sure that database connection is closed.
            If Not Cn Is Nothing Then
                ' If the failure came from Cn.Open, the state is Closed and only Dispose runs.
                If Not Cn.State = ConnectionState.Closed Then
                    Cn.Close()
                End If
            End If
            Cn.Dispose()
        End Try

        ' Without an exception this returns the default UpdateResults(0, "") built at the start.
        Return ResultsUpdate
    End Function

#End Region

#Region " Negotiation Packages "

    ''' <summary>
    ''' Write Negotiation Packages.
    ''' </summary>
    ''' <param name="ds">Dataset containing the data to save.</param>
    ''' <returns>NortaNix.UpdateResults.</returns>
    Private Function NgNegotiationPackagesSave(ByVal ds As DataSet) As NortaNix.UpdateResults

        ' Create and configure the connection, transaction, and commands.
        Dim Cn As New SqlConnection(ConnectionString)
        ' As in the dollar calculation save, the transaction is Nothing while the commands are
        ' being prepared.
        Dim TrnSave As SqlTransaction = Nothing
        Dim CmdInsert As New SqlCommand ' Used to insert new records.
        Dim CmdUpdate As New SqlCommand ' Used to update existing records.
        Dim CmdDelete As New SqlCommand ' Used to delete records.
        Dim ResultsUpdate As New NortaNix.UpdateResults(0, "")

        ' The commands are configured by NgPackagesProcs, which receives the connection and
        ' TrnSave while TrnSave is still Nothing, and before the connection is opened.
        Try
            ' Set to zero unused Grid columns, otherwise some checkboxes show as not checked
            DataZeroNulls(ds.Tables(0))

            ' Sets up Inserts, Updates, and Deletes for Negotiation Packages Table
            NgPackagesProcs(CmdInsert, CmdUpdate, CmdDelete, Cn, TrnSave)

            ' Open the database connection.
            Cn.Open()
            ' Start a local transaction.
            TrnSave = Cn.BeginTransaction
            ' Each command must be attached to the transaction that now exists, or running it on
            ' this connection would fail; this keeps all package writes in one unit.
            CmdInsert.Transaction = TrnSave
            CmdUpdate.Transaction = TrnSave
            CmdDelete.Transaction = TrnSave
            ' Apply the dataset changes to the database through the data adapter.
            SqlHelper.UpdateDataset(CmdInsert, CmdDelete, CmdUpdate, ds, ds.Tables(0).TableName)
            ' Commit the local transaction.
            If Not TrnSave Is Nothing Then
                ' Commit happens only after UpdateDataset has processed every pending row without
                ' throwing.
                TrnSave.Commit()
            End If

        Catch ex As Exception
            ' The exception is turned into the result value rather than propagated.
            ResultsUpdate = SystemExceptionMessage(ex)
            ' Attempt to roll back any transaction.
            If Not TrnSave Is Nothing Then
                ' The rollback undoes any package rows already written in this call.
                TrnSave.Rollback()
            End If

        Finally
            ' Make sure that database connection is closed.
            If Not Cn Is Nothing Then
                ' Close is skipped when the connection never opened, and Dispose below releases it
                ' either way.
                If Not Cn.State = ConnectionState.Closed Then
                    Cn.Close()
                End If
            End If
            Cn.Dispose()
        End Try

        ' Callers tell success from failure only by this returned UpdateResults.
        Return ResultsUpdate
    End Function

#End Region

End Class
