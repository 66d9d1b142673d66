' Saves fixed-asset data from DataSets to SQL Server through stored procedures: asset disposals,
' the processing of asset transaction rows, and building rooms. Each method opens its own
' connection from ConnectionString and builds insert, update and delete SqlCommand objects whose
' parameters are bound to DataSet columns by name. It then hands those commands to UpdateDataset
' along with the name of the table to save. Only the disposal save runs inside a transaction, so
' its asset rows and three transaction tables commit or roll back together. All three methods
' catch any exception and return SystemExceptionMessage(ex) instead of throwing, and otherwise
' return an UpdateResults with code 0.
Option Compare Text
Option Explicit On

Imports System.Data.SqlClient
Imports FarPoint.Win.Spread
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win
Imports JalnoRen.Data.SqlHelper
Imports NortaNix.SU
Imports NortaNix.SU.Fields
Imports NortaNix.SU.Tables
Imports NortaNix.SU.Procedures
Imports NortaNix.SU.AdditionalSelectInfo
Imports NortaNix.SystemSettings
Imports NortaNix

Partial Public Class FixedAssets
    Inherits SasBusiness

#Region " Disposal Functions "

    ''' <summary>
    ''' Saves the FA_Assets disposal rows and then three asset-transaction tables for the same
    ''' asset, all inside one Serializable transaction on one connection. Table 0 must hold at least
    ''' one row that already has an Original version. An empty table, or a first row that was only
    ''' just added, makes the key lookup throw; the whole save is then rolled back and an error
    ''' result is returned.
    ''' </summary>
    Private Function faAssetsDisposalSave(ByVal ds As DataSet) As NortaNix.UpdateResults


        Dim con As New SqlConnection(ConnectionString)
        Dim insert As New SqlCommand
        Dim update As New SqlCommand
        Dim delete As New SqlCommand
        Dim AssetKey As Object
        ' Starts as Nothing so the Catch block can tell whether the transaction was ever begun
        ' before it tries to roll back.
        Dim trans As SqlClient.SqlTransaction = Nothing
        faAssetsDisposalSave = New NortaNix.UpdateResults(0, "")
        Try
            con.Open()
            ' Serializable isolation keeps the rows read and written by every procedure below
            ' locked until Commit or Rollback, so other sessions cannot change them partway
            ' through the save.
            trans = con.BeginTransaction(IsolationLevel.Serializable)
            ' The key is taken once, from the Original version of the first row, and is used for
            ' every row and every table saved below, including the transaction tables.
            AssetKey = ds.Tables(0).Rows(0).Item(FA_AssetKey.ToString, DataRowVersion.Original)

#Region " Insert "

            With insert
                .Connection = con
                .Transaction = trans
                .CommandType = CommandType.StoredProcedure
                .CommandText = Procedures.Insert.spfaAssetDisposalInsert.ToString
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                ' SourceColumn is empty here, so the adapter leaves this parameter's fixed Value
                ' alone and every row is sent with the same AssetKey rather than a value from its
                ' own row.
                .Parameters.Add(New SqlParameter("@" & FA_AssetKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, AssetKey))
                ' These parameters name a SourceColumn, so each one is filled per row from that
                ' column's Current value when the row is inserted.
                .Parameters.Add(New SqlParameter("@" & FA_DisposalCode.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, FA_DisposalCode.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & FA_DisposedTo.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, FA_DisposedTo.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & FA_DisposalDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, 0, 0, FA_DisposalDate.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & FA_DisposalSalesAmount.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, FA_DisposalSalesAmount.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
            End With

#End Region
#Region " Update "

            With update
                .Connection = con
                .Transaction = trans
                .CommandType = CommandType.StoredProcedure
                .CommandText = Procedures.Update.spfaAssetDisposalUpdate.ToString
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & FA_AssetKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, AssetKey))
                .Parameters.Add(New SqlParameter("@" & FA_DisposalCode.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, FA_DisposalCode.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & FA_DisposedTo.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, FA_DisposedTo.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & FA_DisposalDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, 0, 0, FA_DisposalDate.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & FA_DisposalSalesAmount.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, FA_DisposalSalesAmount.ToString, DataRowVersion.Current, Nothing))
                ' The Original row ID and timestamp are sent with the new values so the procedure
                ' can match the row as it was when it was read, not as it has since been edited.
                .Parameters.Add(New SqlParameter("@Original_" & SystemRowID.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SystemRowID.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & SystemReCurTS.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, 0, 0, SystemReCurTS.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
            End With

#End Region
#Region " Delete "

            With delete
                .Connection = con
                .Transaction = trans
                .CommandType = CommandType.StoredProcedure
                .CommandText = Procedures.Delete.spfaAssetDisposalDelete.ToString
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & FA_AssetKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, AssetKey))
                ' The delete sends the batch key from the row's Original version, which is the
                ' only version a deleted DataRow still holds.
                .Parameters.Add(New SqlParameter("@" & GL_BatchKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, GL_BatchKey.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & SystemRowID.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SystemRowID.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & SystemReCurTS.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, 0, 0, SystemReCurTS.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
            End With

#End Region

            ' The asset disposal table is saved first, through the three commands built above.
            UpdateDataset(insert, delete, update, ds, Tables.FA_Assets.ToString)

            ' The transaction tables are saved only when table 0 has rows at this point.
            If ds.Tables(0).Rows.Count > 0 Then

                ' The same connection, transaction and command variables are passed in, and the
                ' three saves below reuse those command variables.
                AssetTransactionsCommands(AssetKey, con, trans, insert, update, delete)

                ' Disposal, impairment and conversion/revaluation rows are kept in separate
                ' DataSet tables, each named FA_AssetTransactions plus a suffix, and they are
                ' saved in this order.
                UpdateDataset(insert, delete, update, ds, Tables.FA_AssetTransactions.ToString & AdditionalSelectInfo.FAAT_Disposal_Key.ToString)
                UpdateDataset(insert, delete, update, ds, Tables.FA_AssetTransactions.ToString & AdditionalSelectInfo.FAAT_Impairment_Key.ToString)
                UpdateDataset(insert, delete, update, ds, Tables.FA_AssetTransactions.ToString & AdditionalSelectInfo.FAAT_ConvRevalInsert_Key.ToString)

            End If

            ' Commit runs only after every save above has finished, so a failure in any one of
            ' them leaves nothing written.
            trans.Commit()
        Catch ex As Exception
            ' The guard skips Rollback when the error happened before BeginTransaction, for
            ' example in con.Open.
            If Not trans Is Nothing Then trans.Rollback()
            faAssetsDisposalSave = SystemExceptionMessage(ex)
        Finally
            ' Closing in Finally returns the connection whether the save succeeded or failed;
            ' Dispose follows on every path.
            If (Not (con) Is Nothing AndAlso con.State <> ConnectionState.Closed) Then con.Close()
            con.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Sends each row of table 0 to the spfaAssetTransactionsProcess procedure, stamping every row
    ''' with the given BatchKey. No transaction is opened, so each procedure call stands on its own.
    ''' Rows processed before a failure are not undone by this method.
    ''' </summary>
    Private Function spfaAssetTransactionsProcess(ByVal ds As DataSet, ByVal BatchKey As Integer) As NortaNix.UpdateResults

        Dim con As New SqlConnection(ConnectionString)
        spfaAssetTransactionsProcess = New NortaNix.UpdateResults(0, "")
        Try
            Dim update As SqlCommand
            Dim insert As SqlCommand
            Dim delete As SqlCommand
            update = New SqlCommand
            insert = New SqlCommand
            delete = New SqlCommand

            ' Only the insert command is configured, so rows reach the process procedure as Added
            ' rows.
            With insert
                .Connection = con
                .CommandType = CommandType.StoredProcedure
                .CommandText = Procedures.Insert.spfaAssetTransactionsProcess.ToString
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                ' FA_Post is sent as a bit of size 1, taken from each row's Current value.
                .Parameters.Add(New SqlParameter("@" & FA_Post.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, FA_Post.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & FA_AssetKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, FA_AssetKey.ToString, DataRowVersion.Current, Nothing))
                ' BatchKey has no SourceColumn, so this one caller-supplied value goes with every
                ' row.
                .Parameters.Add(New SqlParameter("@" & GL_BatchKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, BatchKey))
                .Parameters.Add(New SqlParameter("@" & CI_PostPeriodKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, CI_PostPeriodKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & FA_AssetBookKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, FA_AssetBookKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & FA_AssetTransactionCodeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, FA_AssetTransactionCodeKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & FA_LocalCurrencyFOPost.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, FA_LocalCurrencyFOPost.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & CI_HomeAmountTotalPosted.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, CI_HomeAmountTotalPosted.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
            End With

            ' The connection is opened before UpdateDataset runs, and it stays open for all rows
            ' until Finally closes it.
            con.Open()

            ' Saves whatever table is first in the DataSet, using that table's own name.
            UpdateDataset(insert, update, delete, ds, ds.Tables(0).TableName)

            ' Success carries a message here, unlike the other two saves, which leave the message
            ' empty.
            spfaAssetTransactionsProcess = New NortaNix.UpdateResults(0, "Process succeeded.")
        Catch ex As Exception
            spfaAssetTransactionsProcess = SystemExceptionMessage(ex)
        Finally
            If (Not (con) Is Nothing AndAlso con.State <> ConnectionState.Closed) Then con.Close()
            con.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Inserts, updates and deletes building room rows from table 0 through the rooms procedures,
    ''' without a transaction. On success it returns the initial UpdateResults(0, "") unchanged.
    ''' </summary>
    Private Function FaRoomsSave(ByVal ds As DataSet) As NortaNix.UpdateResults
        Dim con As New SqlConnection(ConnectionString)
        Dim update As New SqlCommand
        Dim insert As New SqlCommand
        Dim delete As New SqlCommand
        FaRoomsSave = New NortaNix.UpdateResults(0, "")
        Try
#Region " Insert "

            With insert
                .Connection = con
                .CommandType = CommandType.StoredProcedure
                ' The insert sends no FA_RoomKey, only the building, ID and description.
                .CommandText = Procedures.Insert.spfaRoomsInsert.ToString
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & FA_BuildingKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, FA_BuildingKey.ToString, DataRowVersion.Current, Nothing))
                ' SqlParameter sends at most Size characters for variable-length strings, so IDs
                ' longer than 10 and descriptions longer than 40 are cut to fit.
                .Parameters.Add(New SqlParameter("@" & FA_Rooms_ID.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, 0, 0, FA_Rooms_ID.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & FA_Rooms_Description.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, 0, 0, FA_Rooms_Description.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
            End With

#End Region
#Region " Update "

            With update
                .Connection = con
                .CommandType = CommandType.StoredProcedure
                .CommandText = Procedures.Update.spfaRoomsUpdate.ToString
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                ' Update and delete find the room by the Current FA_RoomKey, while the Original
                ' row ID and timestamp below carry the values as they were first read.
                .Parameters.Add(New SqlParameter("@" & FA_RoomKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, FA_RoomKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & FA_BuildingKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, FA_BuildingKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & FA_Rooms_ID.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, 0, 0, FA_Rooms_ID.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & FA_Rooms_Description.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, 0, 0, FA_Rooms_Description.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & SystemRowID.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SystemRowID.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & SystemReCurTS.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, 0, 0, SystemReCurTS.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
            End With

#End Region
#Region " Delete "

            With delete
                .Connection = con
                .CommandType = CommandType.StoredProcedure
                .CommandText = Procedures.Delete.spfaRoomsDelete.ToString
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & FA_RoomKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, FA_RoomKey.ToString, DataRowVersion.Current, Nothing))
                ' The row ID and timestamp are read from the Original version, which a deleted row
                ' still has even though its Current version is gone.
                .Parameters.Add(New SqlParameter("@Original_" & SystemRowID.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SystemRowID.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & SystemReCurTS.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, 0, 0, SystemReCurTS.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
            End With

#End Region
            ' The connection is opened only after all three commands are built, so an error while
            ' building them never leaves a connection open.
            con.Open()
            ' Saves table 0 under its own name; each command runs on its own, with no enclosing
            ' transaction.
            UpdateDataset(insert, delete, update, ds, ds.Tables(0).TableName)
        Catch ex As Exception
            ' Any failure replaces the success result with the error result built from the
            ' exception.
            FaRoomsSave = SystemExceptionMessage(ex)
        Finally
            If (Not (con) Is Nothing AndAlso con.State <> ConnectionState.Closed) Then con.Close()
            con.Dispose()
        End Try
    End Function

#End Region

End Class
