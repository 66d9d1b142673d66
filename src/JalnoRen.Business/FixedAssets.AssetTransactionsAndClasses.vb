' Saves fixed-asset data through stored procedures: asset transactions, buildings and classes.
' Each save builds an insert, an update and a delete SqlCommand whose parameters are bound to
' DataSet columns by source-column name and row version, then passes them to UpdateDataset
' together with the name of the table to process. Asset transactions run on the caller's
' connection and transaction, so the caller must open the connection beforehand and decide on
' commit or rollback afterwards. The building and class saves open and close their own connection
' and use no transaction. Every save turns an exception into an UpdateResults through
' SystemExceptionMessage instead of letting it propagate.
Imports System.Data.SqlClient
Imports JalnoRen.Data.SqlHelper
Imports NortaNix
Imports System.ComponentModel
Imports System.Math
Partial Public Class FixedAssets
    Inherits SasBusiness

    ''' <summary>
    ''' Builds the three commands for asset transactions and hands them back through the ByRef
    ''' parameters, so whatever instances the caller passed in are replaced by these new ones. Each
    ''' command is attached to the supplied connection and transaction, which makes all of its work
    ''' part of the caller's unit of work. Parameters that name a source column take their values
    ''' from each row when UpdateDataset processes that row; parameters with an explicit value keep
    ''' that value for every row.
    ''' </summary>
    Private Sub AssetTransactionsCommands(ByVal AssetKey As Long, _
                                          ByRef cnMain As SqlClient.SqlConnection, ByRef trans As SqlClient.SqlTransaction, _
                                          ByRef comInsert As SqlClient.SqlCommand, _
                                          ByRef comUpdate As SqlClient.SqlCommand, _
                                          ByRef comDelete As SqlClient.SqlCommand)
        comInsert = New SqlCommand
        comUpdate = New SqlCommand
        comDelete = New SqlCommand
        With comInsert
            ' The connection and transaction come from the caller, so this method neither opens
            ' nor commits anything. The commands only work while the caller's connection is open
            ' and its transaction is still active.
            .Connection = cnMain
            .Transaction = trans
            .CommandType = CommandType.StoredProcedure
            .CommandText = SU.Procedures.Insert.FaTrans.ToString
            ' The return-value parameter receives the procedure's integer return code. Its empty
            ' source column means it is never copied into a DataRow.
            .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
            ' AssetKey is given as a fixed value rather than a source column, so every inserted
            ' row is sent with the key passed to this method, whatever the row's own AssetKey
            ' column holds. For example, a call with AssetKey 1234 inserts every new transaction
            ' row with @AssetKey = 1234.
            .Parameters.Add(New SqlParameter("@" & SU.Fields.AssetKey.ToString, AssetKey))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.UserKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.UserKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.PeriodKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PeriodKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.TransactionYear.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.TransactionYear.ToString, DataRowVersion.Current, Nothing))
            ' FaTransId and TransactionPeriodAb are bound as VarChar(50), while the other key and
            ' year fields here are Int. A row value that does not convert to the declared type
            ' fails when that row is sent.
            .Parameters.Add(New SqlParameter("@" & SU.Fields.FaTransId.ToString, SqlDbType.VarChar, 50, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.FaTransId.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.TransactionYearAb.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.TransactionYearAb.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.TransactionPeriodAb.ToString, SqlDbType.VarChar, 50, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.TransactionPeriodAb.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.AssetTransactionType.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.AssetTransactionType.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.TransactionDebit.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.TransactionDebit.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.TransactionCredit.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.TransactionCredit.ToString, DataRowVersion.Current, Nothing))
            ' The current user key is read once, when the command is built, and that same value is
            ' sent with every row. A change to SystemSettings.CurrentUserKey after this point does
            ' not affect these commands.
            .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
        End With
        With comUpdate
            .Connection = cnMain
            .Transaction = trans
            .CommandType = CommandType.StoredProcedure
            .CommandText = SU.Procedures.Update.FaTrans.ToString
            .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
            ' An update finds its row by AssetTransactionKey. Only PeriodKey, the transaction
            ' type, debit and credit are sent as new values, so edits to any other column of a
            ' modified row never reach the database through this command.
            .Parameters.Add(New SqlParameter("@" & SU.Fields.AssetTransactionKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.AssetTransactionKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.PeriodKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PeriodKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.AssetTransactionType.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.AssetTransactionType.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.TransactionDebit.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.TransactionDebit.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.TransactionCredit.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.TransactionCredit.ToString, DataRowVersion.Current, Nothing))
            ' The Original_ parameters read the DataRowVersion.Original values, meaning the
            ' SubsidiaryKey and UpdateCount the row held before it was edited, not its current
            ' values. This lets the procedure match the row as it was loaded.
            .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.SubsidiaryKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.SubsidiaryKey.ToString, DataRowVersion.Original, Nothing))
            ' UpdateCount is bound as DateTime with size 23, and its original value is sent. The
            ' row must therefore still have an original version, which it has after being loaded
            ' and then modified or deleted.
            .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.UpdateCount.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.UpdateCount.ToString, DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
        End With
        With comDelete
            .Connection = cnMain
            .Transaction = trans
            .CommandType = CommandType.StoredProcedure
            .CommandText = SU.Procedures.Delete.FaTrans.ToString
            .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
            ' A delete identifies its row by AssetTransactionKey. Because a deleted DataRow only
            ' has an original version, the DataRowVersion.Current binding here depends on how
            ' UpdateDataset reads deleted rows.
            .Parameters.Add(New SqlParameter("@" & SU.Fields.AssetTransactionKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.AssetTransactionKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.SubsidiaryKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.SubsidiaryKey.ToString, DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.UpdateCount.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.UpdateCount.ToString, DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
        End With
    End Sub

    ''' <summary>
    ''' Saves the asset-transaction rows held in two tables of the DataSet, using one shared set of
    ''' commands and the caller's connection and transaction. It returns UpdateResults(0, "") when
    ''' both passes complete without an exception, and otherwise the result built from the
    ''' exception. It never closes the connection or ends the transaction.
    ''' </summary>
    Private Function AssetTransactionsSave( _
              ByVal cnMain As SqlClient.SqlConnection, _
              ByVal trans As SqlClient.SqlTransaction, _
              ByVal ds As DataSet _
              ) As UpdateResults

        Dim comInsert As SqlCommand
        Dim comUpdate As SqlCommand
        Dim comDelete As SqlCommand

        Try
            comInsert = New SqlCommand
            comUpdate = New SqlCommand
            comDelete = New SqlCommand

            ' The asset key comes from the first row of the DataSet's first table. That table must
            ' have at least one row and an AssetKey column; otherwise the exception raised here is
            ' returned as the result and no table is saved. Whatever key that row holds is applied
            ' to every insert in both passes.
            AssetTransactionsCommands(CType(ds.Tables(0).Rows(0)(SU.Fields.AssetKey.ToString), Long), cnMain, trans, comInsert, comUpdate, comDelete)
            ' The first pass handles the table whose name is the FaTrans table name with the
            ' VoidOrReverseAsset suffix added. The second pass reuses the same three command
            ' objects, so any parameter values or state left from this pass carry over into the
            ' next one.
            UpdateDataset(comInsert, comDelete, comUpdate, ds, SU.Tables.FaTrans.ToString & SU.AdditionalSelectInfo.VoidOrReverseAsset.ToString)
            ' This pass runs second, on the table with the CancelSaleOfAsset suffix. If the first
            ' pass throws, this line is skipped and the exception comes back as the result, which
            ' leaves the first pass's database work for the caller's transaction to roll back or
            ' commit.
            UpdateDataset(comInsert, comDelete, comUpdate, ds, SU.Tables.FaTrans.ToString & SU.AdditionalSelectInfo.CancelSaleOfAsset.ToString)
        Catch ex As Exception
            ' The exception is turned into a return value rather than rethrown. Callers must check
            ' the returned UpdateResults to learn that the save failed and then roll back their
            ' transaction.
            Return (SystemExceptionMessage(ex))
        End Try

        Return (New UpdateResults(0, ""))

    End Function

    ''' <summary>
    ''' Saves building rows from the DataSet's first table on a connection of its own, with no
    ''' transaction. If UpdateDataset stops partway, rows it has already sent stay in the database.
    ''' </summary>
    Private Function FaBuildingSave(ByVal ds As DataSet) As UpdateResults
        Dim cnMain As New SqlConnection(ConnectionString)
        Dim comInsert As New SqlCommand
        Dim comUpdate As New SqlCommand
        Dim comDelete As New SqlCommand
        ' This starts as the success result and is replaced only in the Catch block, so any run
        ' without an exception returns UpdateResults(0, "").
        Dim updater As New UpdateResults(0, "")


        Try
            With comInsert
                .Connection = cnMain
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Insert.FaBuilding.ToString
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                ' On insert, FaBuildingId is bound as Int while BuildingId is bound as
                ' VarChar(10). The new row's key is not passed in, so any key assigned to it comes
                ' from the procedure.
                .Parameters.Add(New SqlParameter("@" & SU.Fields.FaBuildingId.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.FaBuildingId.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.BuildingId.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.BuildingId.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.BuildingDescription.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.BuildingDescription.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With
            With comUpdate
                .Connection = cnMain
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Update.FaBuilding.ToString
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                ' An update finds its row by FaBuildingKey and sends FaBuildingId, BuildingId and
                ' BuildingDescription as the new values.
                .Parameters.Add(New SqlParameter("@" & SU.Fields.FaBuildingKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.FaBuildingKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.FaBuildingId.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.FaBuildingId.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.BuildingId.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.BuildingId.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.BuildingDescription.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.BuildingDescription.ToString, DataRowVersion.Current, Nothing))
                ' The original SubsidiaryKey and UpdateCount are sent from the row's pre-edit
                ' version, the same as for the asset-transaction commands.
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.SubsidiaryKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.SubsidiaryKey.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.UpdateCount.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.UpdateCount.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))

            End With
            With comDelete
                .Connection = cnMain
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Delete.FaBuilding.ToString
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                ' A delete needs only FaBuildingKey plus the original SubsidiaryKey and
                ' UpdateCount values.
                .Parameters.Add(New SqlParameter("@" & SU.Fields.FaBuildingKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.FaBuildingKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.SubsidiaryKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.SubsidiaryKey.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.UpdateCount.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.UpdateCount.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))

            End With

            ' The connection is opened only after all three commands are built, so an error while
            ' building them is reported without ever opening a connection.
            cnMain.Open()
            ' Only the first table is passed, under its own name. Changed rows in any other table
            ' of the DataSet are not saved by this call.
            UpdateDataset(comInsert, comDelete, comUpdate, ds, ds.Tables(0).TableName)
        Catch ex As Exception
            updater = SystemExceptionMessage(ex)
        Finally
            ' This runs on both success and failure. The connection is closed only when it is not
            ' already closed and is then always disposed, so the pooled connection is released
            ' even when Open or UpdateDataset throws.
            If Not cnMain Is Nothing Then
                If cnMain.State <> ConnectionState.Closed Then
                    cnMain.Close()
                End If
            End If
            cnMain.Dispose()
        End Try

        ' The result is either the success value or the one built from the exception. No exception
        ' reaches the caller from the Try block.
        Return (updater)

    End Function

    ''' <summary>
    ''' Saves fixed-asset class rows from the first table of the DataSet, using the same
    ''' self-contained pattern as FaBuildingSave: build the commands, open a private connection, run
    ''' UpdateDataset with no transaction, then close and dispose the connection in Finally.
    ''' </summary>
    Private Function FaClassesSave(ByVal ds As DataSet) As UpdateResults
        Dim cnMain As New SqlConnection(ConnectionString)
        Dim comInsert As New SqlCommand
        Dim comUpdate As New SqlCommand
        Dim comDelete As New SqlCommand
        ' This holds the success value unless the Catch block replaces it.
        Dim updater As New UpdateResults(0, "")


        Try
            With comInsert
                .Connection = cnMain
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Insert.FaClass.ToString
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                ' On insert, ClassId is bound as VarChar(10) and Description as VarChar(40). The
                ' class key is not sent, so the insert depends on the procedure to assign it.
                .Parameters.Add(New SqlParameter("@" & SU.Fields.ClassId.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ClassId.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.Description.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Description.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With
            With comUpdate
                .Connection = cnMain
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Update.FaClass.ToString
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                ' An update finds its row by FaClassKey and sends ClassId and Description as the
                ' new values, together with the original SubsidiaryKey and UpdateCount.
                .Parameters.Add(New SqlParameter("@" & SU.Fields.FaClassKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.FaClassKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.ClassId.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ClassId.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.Description.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Description.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.SubsidiaryKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.SubsidiaryKey.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.UpdateCount.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.UpdateCount.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))

            End With
            With comDelete
                .Connection = cnMain
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Delete.FaClass.ToString
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                ' A delete identifies the class by FaClassKey plus the original SubsidiaryKey and
                ' UpdateCount values.
                .Parameters.Add(New SqlParameter("@" & SU.Fields.FaClassKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.FaClassKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.SubsidiaryKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.SubsidiaryKey.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.UpdateCount.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.UpdateCount.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

            ' The connection opens only once the commands are ready, and only the first table of
            ' the DataSet is processed.
            cnMain.Open()
            UpdateDataset(comInsert, comDelete, comUpdate, ds, ds.Tables(0).TableName)

        Catch ex As Exception
            updater = SystemExceptionMessage(ex)
        Finally
            ' The connection is closed if it is open and then disposed whether or not the save
            ' succeeded.
            If Not cnMain Is Nothing Then
                If cnMain.State <> ConnectionState.Closed Then
                    cnMain.Close()
                End If
            End If
            cnMain.Dispose()
        End Try

        ' The caller receives either UpdateResults(0, "") or the result built from the exception.
        Return (updater)
    End Function

End Class
