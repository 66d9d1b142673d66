' Saves imported negotiation package data and calculated volume percentages through stored
' procedures, with each save inside a single SQL transaction. NgPackageImportDetailsSave writes
' the DataSet's first table with the package commands that NgPackagesProcs builds. If that table
' has rows, it then builds a second set of commands for package details and writes the
' PackageDetails table on the same connection and transaction. NgPercentageCalculationsSave builds
' its own volume-percentage commands, using a key supplied by the caller, and writes the first
' table. Both return an UpdateResults that stays at (0, "") on success; on any exception they roll
' back and return the result of SystemExceptionMessage instead.
Imports NortaNix
Imports EVDEREL

Partial Public Class Negotiations
    Inherits SasBusiness


#Region " Save NG Packages "

    ''' <summary>
    ''' Needs a DataSet whose first table holds package rows and, when that table is not empty, a
    ''' PackageDetails table as well. Both writes share one transaction, so package rows and detail
    ''' rows are committed together or rolled back together.
    ''' </summary>
    Private Function NgPackageImportDetailsSave(ByVal ds As DataSet) As NortaNix.UpdateResults

        ' Import the items into NegotiationsPackages

        Dim oConn As New SqlClient.SqlConnection(ConnectionString)
        Dim oCmdIns As New SqlClient.SqlCommand
        Dim oCmdUpd As New SqlClient.SqlCommand
        Dim oCmdDel As New SqlClient.SqlCommand
        ' Starts as Nothing so the Catch block can tell whether a transaction exists before
        ' rolling back, for example when Open or BeginTransaction throws.
        Dim ioTx As SqlClient.SqlTransaction = Nothing
        ' The success result; it is replaced only in the Catch block.
        Dim oRc As New NortaNix.UpdateResults(0, "")
        Dim Nrowsupdated As integer

        Try
            oConn.Open()
            ' The transaction is started before any command is built so that NgPackagesProcs and
            ' the detail commands below can all enlist in it.
            ioTX = oConn.BeginTransaction

            ' Add Package Items
            NgPackagesProcs(oCmdIns, oCmdUpd, oCmdDel, oConn, ioTX)
            ' The table is adjusted in place before UpdateDataset runs, so the adapter sends the
            ' adjusted values rather than the raw imported ones.
            DataZeroNulls(ds.Tables(0))
            ' Arguments go in the order insert, delete, update, which differs from the order in
            ' which the commands are declared. Keep that order if a call is changed.
            JalnoRen.Data.SqlHelper.UpdateDataset(oCmdIns, oCmdDel, oCmdUpd, ds, ds.Tables(0).TableName)

            ' Details are saved only when the package table has rows. An empty table skips the
            ' detail save, but the transaction is still committed below.
            If ds.Tables(0).Rows.Count > 0 Then

                ' The negotiation key is read once from the DataSet by the NegotiationsKey field
                ' name. It becomes the fixed key for every inserted detail row.
                Nrowsupdated = EVDEREL.EVDERELNumbers.IntegerValue(ds, NortaNix.SU.Fields.NegotiationsKey.ToString())

                ' New command objects are needed because the previous ones already hold the
                ' package parameters. Adding the detail parameters to them would mix both sets in
                ' a single call.
                oCmdIns = New SqlClient.SqlCommand
                oCmdUpd = New SqlClient.SqlCommand
                oCmdDel = New SqlClient.SqlCommand

                ' Add PackageDetails for this new package
                With oCmdIns
                    ' Each command must carry both the open connection and the pending
                    ' transaction; SqlClient refuses to run a command that lacks the transaction
                    ' while one is pending on its connection.
                    .Connection = oConn
                    .Transaction = ioTx
                    .CommandType = CommandType.StoredProcedure
                    .CommandText = NortaNix.SU.Procedures.Insert.NegotiationsPackageDetails.ToString()

                    ' Receives the stored procedure's return code. The empty source column means
                    ' no DataRow value is mapped to it.
                    .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                    ' This overload sets a fixed value instead of mapping a source column. Every
                    ' inserted detail row therefore gets Nrowsupdated, whatever the row itself
                    ' holds in that column.
                    .Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.NegotiationsKey.ToString(), Nrowsupdated))
                    ' Each mapped parameter reads the DataRow column whose name equals the field
                    ' name, taking the Current version, which is the edited value.
                    .Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.PackageValue.ToString(), SqlDbType.TinyInt, 3, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.PackageValue.ToString(), DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.BrandPackageValue.ToString(), SqlDbType.TinyInt, 3, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.BrandPackageValue.ToString(), DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.BrandSizeKey.ToString(), SqlDbType.TinyInt, 3, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.BrandSizeKey.ToString(), DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.BrandKey.ToString(), SqlDbType.TinyInt, 3, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.BrandKey.ToString(), DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.PackageCode.ToString(), SqlDbType.VarChar, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.PackageCode.ToString(), DataRowVersion.Current, Nothing))
                    ' The user key is captured when the command is built and is the same for every
                    ' row in this save.
                    .Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
                End With

                With oCmdUpd
                    .Connection = oConn
                    .Transaction = ioTx
                    .CommandType = CommandType.StoredProcedure
                    .CommandText = NortaNix.SU.Procedures.Update.NegotiationsPackageDetails.ToString()

                    .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))

                    ' Where
                    .Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.NegotiationsPackageKey.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.NegotiationsPackageKey.ToString(), DataRowVersion.Current, Nothing))

                    ' Unlike the insert, the update takes the negotiation key from each row's own
                    ' column.
                    .Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.NegotiationsKey.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.NegotiationsKey.ToString(), DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.PackageValue.ToString(), SqlDbType.TinyInt, 3, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.PackageValue.ToString(), DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.BrandPackageValue.ToString(), SqlDbType.TinyInt, 3, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.BrandPackageValue.ToString(), DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.BrandSizeKey.ToString(), SqlDbType.TinyInt, 3, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.BrandSizeKey.ToString(), DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.BrandKey.ToString(), SqlDbType.TinyInt, 3, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.BrandKey.ToString(), DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.PackageCode.ToString(), SqlDbType.VarChar, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.PackageCode.ToString(), DataRowVersion.Current, Nothing))

                    ' Original PK (w/ both to ensure uniqueness)
                    .Parameters.Add(New SqlClient.SqlParameter("@Original_" & NortaNix.SU.Fields.PackageDetailKey.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.PackageDetailKey.ToString(), DataRowVersion.Original, Nothing))
                    ' The Original row version sends the values the row held when it was loaded,
                    ' not its edited values, so the procedure can match the stored row as it was
                    ' read.
                    .Parameters.Add(New SqlClient.SqlParameter("@Original_" & NortaNix.SU.Fields.LastMaintenanceDate.ToString(), SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.LastMaintenanceDate.ToString(), DataRowVersion.Original, Nothing))

                    .Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))

                End With

                With oCmdDel
                    .Connection = oConn
                    .Transaction = ioTx
                    .CommandType = CommandType.StoredProcedure
                    ' Rows marked deleted in the PackageDetails table are sent through this
                    ' procedure during the same UpdateDataset call.
                    .CommandText = NortaNix.SU.Procedures.Delete.NegotiationsPackageDetails.ToString()

                    .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))

                    ' The delete identifies the package by the key in the row's
                    ' NegotiationsPackageKey column.
                    .Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.NegotiationsPackageKey.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.NegotiationsPackageKey.ToString(), DataRowVersion.Current, Nothing))

                    ' Original PK (w/ both to ensure uniqueness)
                    .Parameters.Add(New SqlClient.SqlParameter("@Original_" & NortaNix.SU.Fields.PackageDetailKey.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.PackageDetailKey.ToString(), DataRowVersion.Original, Nothing))
                    .Parameters.Add(New SqlClient.SqlParameter("@Original_" & NortaNix.SU.Fields.LastMaintenanceDate.ToString(), SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.LastMaintenanceDate.ToString(), DataRowVersion.Original, Nothing))

                    .Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
                End With

                ' Run on the PackageDetails table with the PackageCode column just before it is
                ' written, so the detail commands see the adjusted rows.
                DataClearNulls(ds, NortaNix.SU.Tables.PackageDetails.ToString(), NortaNix.SU.Fields.PackageCode.ToString())
                ' Runs on the same transaction as the package write. An exception here also rolls
                ' back the package rows written at the start.
                JalnoRen.Data.SqlHelper.UpdateDataset(oCmdIns, oCmdDel, oCmdUpd, ds, NortaNix.SU.Tables.PackageDetails.ToString())

            End If

            ' The commit runs only after every write has succeeded. Any exception before it jumps
            ' to the rollback instead.
            If Not ioTX Is Nothing Then ioTX.Commit()

        Catch ex As Exception
            ' Exceptions are turned into a returned result rather than rethrown, so callers must
            ' check the returned UpdateResults to detect failure.
            oRc = Me.SystemExceptionMessage(ex)
            ' Skipped when the exception came before BeginTransaction, because ioTx is still
            ' Nothing then.
            If Not ioTX Is Nothing Then ioTX.Rollback()
        Finally
            ' Closes only a connection that was actually opened. The Finally block runs on success
            ' and on failure alike.
            If Not oConn Is Nothing AndAlso oConn.State <> ConnectionState.Closed Then oConn.Close()
            oConn.Dispose()
        End Try

        ' Returns (0, "") unless an exception replaced it.
        Return oRc
    End Function
#End Region

#Region " Calculated Percentage Business "

    ''' <summary>
    ''' PackageKey is passed to every inserted percentage row as its NegotiationsKey. Unlike the
    ''' package save, the commands here are fully built before the connection is opened.
    ''' </summary>
    Private Function NgPercentageCalculationsSave(ByVal ds As DataSet, ByVal PackageKey As Integer
                    ) As NortaNix.UpdateResults


        Dim oConn As New SqlClient.SqlConnection(ConnectionString)
        Dim oCmdIns As New SqlClient.SqlCommand
        Dim oCmdUpd As New SqlClient.SqlCommand
        Dim oCmdDel As New SqlClient.SqlCommand
        Dim ioTx As SqlClient.SqlTransaction = Nothing
        Dim oRc As New NortaNix.UpdateResults(0, "")

        Try

            ' The first table is adjusted on the PackageValue column before the commands are built
            ' and before the connection opens.
            DataClearNulls(ds, ds.Tables(0).TableName, NortaNix.SU.Fields.PackageValue.ToString())

            With oCmdIns
                .Connection = oConn
                ' ioTx is still Nothing here. The real transaction is attached after
                ' BeginTransaction below, which is why these commands are reassigned later.
                .Transaction = ioTx
                .CommandType = CommandType.StoredProcedure
                ' The procedure names come from the Insert, Update and Delete groups under
                ' NortaNix.SU.Procedures, one per operation on the same table.
                .CommandText = NortaNix.SU.Procedures.Insert.NegotiationsVolumePercentages.ToString()

                .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                ' A fixed value, not a column mapping, so every inserted row is tied to PackageKey
                ' no matter what its own NegotiationsKey column holds.
                .Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.NegotiationsKey.ToString(), PackageKey))
                ' Here PackageValue is sent as Decimal with size 14, while the package-detail
                ' commands above send the same field as TinyInt. Each command set must match its
                ' own procedure's parameter types.
                .Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.PackageValue.ToString(), SqlDbType.decimal, 14, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.PackageValue.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.BrandPackageValue.ToString(), SqlDbType.decimal, 14, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.BrandPackageValue.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.BrandSizeKey.ToString(), SqlDbType.SmallInt, 5, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.BrandSizeKey.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.BrandKey.ToString(), SqlDbType.SmallInt, 5, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.BrandKey.ToString(), DataRowVersion.Current, Nothing))
                ' The consolidated amounts are sent as Decimal, mapped from the row's Current
                ' values.
                .Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.VolumeConsolidatedAmount.ToString(), SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.VolumeConsolidatedAmount.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.ValueConsolidatedAmount.ToString(), SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.ValueConsolidatedAmount.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.PackageTypeKey.ToString(), SqlDbType.TinyInt, 3, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.PackageTypeKey.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.VolumeGQBPConsolidatedAmount.ToString(), SqlDbType.decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.VolumeGQBPConsolidatedAmount.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.ValueGQBPConsolidatedAmount.ToString(), SqlDbType.decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.ValueGQBPConsolidatedAmount.ToString(), DataRowVersion.Current, Nothing))
                ' The recalculation flag is sent as a Bit mapped from the row column, so each row
                ' carries its own flag.
                .Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.RecalculateVolumeGallonsFlag.ToString(), SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.RecalculateVolumeGallonsFlag.ToString(), DataRowVersion.Current, Nothing))
                ' DateVersion is also sent as a Bit, mapped by the same name from the row.
                .Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.DateVersion.ToString(), SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.DateVersion.ToString(), DataRowVersion.Current, Nothing))
                ' The user key is fixed when the command is built and shared by every row in this
                ' save.
                .Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

            With oCmdUpd
                .Connection = oConn
                .Transaction = ioTx
                .CommandType = CommandType.StoredProcedure
                .CommandText = NortaNix.SU.Procedures.Update.NegotiationsVolumePercentages.ToString()

                ' Return code slot for the update procedure; it is not mapped to any column.
                .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))

                ' Where
                .Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.VolumePercentageKey.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.VolumePercentageKey.ToString(), DataRowVersion.Current, Nothing))
                ' The update takes NegotiationsKey from the row column instead of PackageKey, so
                ' an existing row keeps the key it already holds.
                .Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.NegotiationsKey.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.NegotiationsKey.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.PackageValue.ToString(), SqlDbType.decimal, 14, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.PackageValue.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.BrandPackageValue.ToString(), SqlDbType.decimal, 14, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.BrandPackageValue.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.BrandSizeKey.ToString(), SqlDbType.SmallInt, 5, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.BrandSizeKey.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.BrandKey.ToString(), SqlDbType.SmallInt, 5, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.BrandKey.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.VolumeConsolidatedAmount.ToString(), SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.VolumeConsolidatedAmount.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.ValueConsolidatedAmount.ToString(), SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.ValueConsolidatedAmount.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.PackageTypeKey.ToString(), SqlDbType.TinyInt, 3, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.PackageTypeKey.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.VolumeGQBPConsolidatedAmount.ToString(), SqlDbType.decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.VolumeGQBPConsolidatedAmount.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.ValueGQBPConsolidatedAmount.ToString(), SqlDbType.decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.ValueGQBPConsolidatedAmount.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.RecalculateVolumeGallonsFlag.ToString(), SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.RecalculateVolumeGallonsFlag.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.DateVersion.ToString(), SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.DateVersion.ToString(), DataRowVersion.Current, Nothing))

                ' Original PK (w/ both to ensure uniqueness)
                .Parameters.Add(New SqlClient.SqlParameter("@Original_" & NortaNix.SU.Fields.PackageDetailKey.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.PackageDetailKey.ToString(), DataRowVersion.Original, Nothing))
                ' Original values are sent as the row held them at load time, which lets the
                ' procedure match the stored row as it was read.
                .Parameters.Add(New SqlClient.SqlParameter("@Original_" & NortaNix.SU.Fields.LastMaintenanceDate.ToString(), SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.LastMaintenanceDate.ToString(), DataRowVersion.Original, Nothing))

                ' The same current user key that the insert sends.
                .Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

            With oCmdDel
                .Connection = oConn
                .Transaction = ioTx
                .CommandType = CommandType.StoredProcedure
                ' Rows marked deleted in the first table are sent through this procedure.
                .CommandText = NortaNix.SU.Procedures.Delete.NegotiationsVolumePercentages.ToString()

                .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))

                ' The delete identifies the row by its VolumePercentageKey column.
                .Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.VolumePercentageKey.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.VolumePercentageKey.ToString(), DataRowVersion.Current, Nothing))

                ' Original PK (w/ both to ensure uniqueness)
                .Parameters.Add(New SqlClient.SqlParameter("@Original_" & NortaNix.SU.Fields.PackageDetailKey.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.PackageDetailKey.ToString(), DataRowVersion.Original, Nothing))
                ' The original maintenance date is sent along with the original detail key for the
                ' delete.
                .Parameters.Add(New SqlClient.SqlParameter("@Original_" & NortaNix.SU.Fields.LastMaintenanceDate.ToString(), SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.LastMaintenanceDate.ToString(), DataRowVersion.Original, Nothing))

                .Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

            ' The connection is opened only after all commands are built, so it stays open just
            ' for the write itself.
            oConn.Open()
            ioTx = oConn.BeginTransaction
            ' Reassigned because the commands captured Nothing when they were built. Without this,
            ' SqlClient would reject them for running on a connection with a pending transaction.
            oCmdIns.Transaction = ioTx
            oCmdUpd.Transaction = ioTx
            oCmdDel.Transaction = ioTx

            ' Update the collection
            JalnoRen.Data.SqlHelper.UpdateDataset(oCmdIns, oCmdDel, oCmdUpd, ds, ds.Tables(0).TableName)

            ' Commits only after the whole table has been written without an exception.
            If Not ioTX Is Nothing Then ioTX.Commit()

        Catch ex As Exception
            ' The exception becomes the returned result, and the caller is expected to inspect it.
            oRc = Me.SystemExceptionMessage(ex)
            ' Skipped when Open or BeginTransaction failed, because no transaction exists then.
            If Not ioTX Is Nothing Then ioTX.Rollback()
        Finally
            ' Closes only a connection that was opened. This runs whether the save succeeded or
            ' failed.
            If Not oConn Is Nothing AndAlso oConn.State <> ConnectionState.Closed Then oConn.Close()
            oConn.Dispose()
        End Try

        ' Returns (0, "") when the save succeeded; otherwise it returns the exception result.
        Return oRc


    End Function


#End Region


End Class
