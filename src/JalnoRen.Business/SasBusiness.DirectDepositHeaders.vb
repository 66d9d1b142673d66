' Builds the stored-procedure commands that save two kinds of records: direct deposit header rows
' and addresses that belong to an entity. DirectDepositHeadersSave handles its whole round trip.
' It opens its own connection, binds insert, update and delete commands to the columns of the
' first table in the given DataSet, passes them to UpdateDataset, and turns any exception into an
' UpdateResults. AddressCommands only builds commands. It fills the caller's command variables on
' the caller's connection and transaction, and leaves opening, running and committing to the
' caller. Both follow one pattern: a parameter tied to a source column is filled from each row,
' while CurrentUserKey and the address owner are fixed values set once.
Option Compare Text

Imports NortaNix.STATIC_DATA_FILTER_TYPE
Imports NortaNix.ENTITY_REFERENCE_TYPE
Imports NortaNix.SystemSettings
Imports NortaNix.SU
Imports NortaNix.SU.LookUpValues
Imports NortaNix.SU.SOP
Imports NortaNix.SU.Tables
Imports Fields = NortaNix.SU.Fields
Imports System
Imports System.Data.SqlClient
Imports NortaNix
Imports NortaNix.SU.LISTING_TYPES
Imports System.Data
Imports JalnoRen.Data
Imports JalnoRen.Data.SqlHelper
Imports JalnoRen.Controls
Imports JalnoRen.Business.SasBusiness.Inventory
Imports NortaNix.SU.Inventory
Imports JalnoRen.Business.SasBusiness.Finance
Imports NortaNix.SystemSettings.FinanceApp

Partial Public Class SasBusiness
    Implements Interfaces.IBusiness
#Region "Private Shared Constants ********************************************************************"
#End Region

#Region "Shared Functions ****************************************************************************"
    ''' <summary>
    ''' Saves the pending changes in the first table of ds through the direct deposit header
    ''' procedures and returns the outcome. r starts as UpdateResults(0, "") and is replaced only
    ''' when an exception escapes the build, open or UpdateDataset steps; this method reads no
    ''' result from UpdateDataset. If ds has no tables, ds.Tables(0) throws, and that error comes
    ''' back through the same catch as any other failure.
    ''' </summary>
    Friend Function DirectDepositHeadersSave(ds As DataSet) As UpdateResults
        ' The connection is created here rather than taken from the caller, so this method must
        ' open it and release it. No transaction is started on it in this method.
        Dim c = New SqlConnection(ConnectionString)
        Dim insCom = New SqlCommand
        Dim upCom = New SqlCommand
        Dim delCom = New SqlCommand
        Dim r As UpdateResults = New UpdateResults(0, "")

        Try
            With insCom
                .Connection = c
                .CommandType = CommandType.StoredProcedure
                ' The procedure name is the text of the enum member, so renaming
                ' Procedures.Insert.DirectDepositHeaders changes which procedure is called. The
                ' update and delete commands below follow the same rule.
                .CommandText = Procedures.Insert.DirectDepositHeaders.ToString
                ' The return-value parameter receives the procedure's RETURN code after each call.
                ' It has no source column, so nothing maps it back into a DataTable column.
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.ReturnValue, False, 0, 0, String.Empty, DataRowVersion.Current, Nothing))
                ' Each input parameter names the DataTable column it is filled from (the eighth
                ' constructor argument) and reads the Current version, so the values sent are the
                ' row as edited. Insert sends Key but not DirectDepositHeaderKey; only update and
                ' delete send the header key.
                .Parameters.Add(New SqlParameter("@" & Fields.Key.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, Fields.Key.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.DirectDepositFileNameKey.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, Fields.DirectDepositFileNameKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.ImportFileName.ToString, SqlDbType.VarChar, 255, ParameterDirection.Input, False, 0, 0, Fields.ImportFileName.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.EmployeeCount.ToString, SqlDbType.VarChar, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, Fields.EmployeeCount.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.RoutingAccountNumbers.ToString, SqlDbType.VarChar, 50, ParameterDirection.Input, False, 0, 0, Fields.RoutingAccountNumbers.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.MediaDate.ToString, SqlDbType.Date, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, Fields.MediaDate.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.MediaTime.ToString, SqlDbType.Char, 1, ParameterDirection.Input, False, 0, 0, Fields.MediaTime.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.BankCode.ToString, SqlDbType.TinyInt, 3, ParameterDirection.Input, False, 0, 0, Fields.BankCode.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.EffectiveDate.ToString, SqlDbType.Date, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, Fields.EffectiveDate.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.FinalElementProcessed.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, Fields.FinalElementProcessed.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.IsDeleted.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, Fields.IsDeleted.ToString, DataRowVersion.Current, Nothing))
                ' CurrentUserKey has no source column. Its Value is read from the class when this
                ' line runs, so every row saved by this call carries the same user key.
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, String.Empty, DataRowVersion.Current, CurrentUserKey))
            End With

            With upCom
                .Connection = c
                .CommandType = CommandType.StoredProcedure
                .CommandText = Procedures.Update.DirectDepositHeaders.ToString
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.ReturnValue, False, 0, 0, String.Empty, DataRowVersion.Current, Nothing))
                ' Update targets the row by DirectDepositHeaderKey and otherwise sends the same
                ' column list as insert. A column added to one command's list should also be added
                ' to the other.
                .Parameters.Add(New SqlParameter("@" & Fields.DirectDepositHeaderKey.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, Fields.DirectDepositHeaderKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.Key.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, Fields.Key.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.DirectDepositFileNameKey.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, Fields.DirectDepositFileNameKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.ImportFileName.ToString, SqlDbType.VarChar, 255, ParameterDirection.Input, False, 0, 0, Fields.ImportFileName.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.EmployeeCount.ToString, SqlDbType.VarChar, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, Fields.EmployeeCount.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.RoutingAccountNumbers.ToString, SqlDbType.VarChar, 50, ParameterDirection.Input, False, 0, 0, Fields.RoutingAccountNumbers.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.MediaDate.ToString, SqlDbType.Date, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, Fields.MediaDate.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.MediaTime.ToString, SqlDbType.Char, 1, ParameterDirection.Input, False, 0, 0, Fields.MediaTime.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.BankCode.ToString, SqlDbType.TinyInt, 3, ParameterDirection.Input, False, 0, 0, Fields.BankCode.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.EffectiveDate.ToString, SqlDbType.Date, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, Fields.EffectiveDate.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.FinalElementProcessed.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, Fields.FinalElementProcessed.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.IsDeleted.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, Fields.IsDeleted.ToString, DataRowVersion.Current, Nothing))
                ' The two Original_ parameters read DataRowVersion.Original, which holds the
                ' values the row had when loaded or last accepted, not the edited ones. This gives
                ' the procedure the key and timestamp as first read, so it can compare them with
                ' the stored row.
                .Parameters.Add(New SqlParameter("@Original_" & Fields.DataKey.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, Fields.DataKey.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & Fields.DataTimeStamp.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, 0, 0, Fields.DataTimeStamp.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, String.Empty, DataRowVersion.Current, CurrentUserKey))
            End With

            With delCom
                .Connection = c
                .CommandType = CommandType.StoredProcedure
                .CommandText = Procedures.Delete.DirectDepositHeaders.ToString
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.ReturnValue, False, 0, 0, String.Empty, DataRowVersion.Current, Nothing))
                ' Delete sends only the header key, the original DataKey and timestamp, and the
                ' user key. No other column values are passed to remove a row.
                .Parameters.Add(New SqlParameter("@" & Fields.DirectDepositHeaderKey.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, Fields.DirectDepositHeaderKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & Fields.DataKey.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, Fields.DataKey.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & Fields.DataTimeStamp.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, 0, 0, Fields.DataTimeStamp.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, String.Empty, DataRowVersion.Current, CurrentUserKey))
            End With

            ' The connection is opened once, after all three commands are bound to it, so they
            ' share one open connection for the whole UpdateDataset call.
            c.Open()

            ' The commands are passed in insert, delete, update order, which differs from the
            ' order they were built in, so keep this order when editing the call. The table name
            ' is taken from ds.Tables(0), so no other table in ds is named here.
            UpdateDataset(insCom, delCom, upCom, ds, ds.Tables(0).TableName)

        Catch ex As Exception
            ' Any failure, including a failed Open or a missing table, becomes the returned result
            ' instead of propagating. Callers must inspect r rather than wait for an exception.
            r = SystemExceptionMessage(ex)
        Finally
            ' Cleanup runs on success and on failure. Close is called only when the connection is
            ' not already closed, and Dispose then releases it in either case.
            If Not c Is Nothing Then
                If Not c.State = ConnectionState.Closed Then
                    c.Close()
                End If
            End If
            c.Dispose()
        End Try

        Return (r)
    End Function
    ''' <summary>
    ''' Creates the insert, update and delete address commands for one owning entity and hands them
    ''' back through the ByRef command arguments, replacing whatever those variables held. Nothing
    ''' is opened or run here; the caller supplies cnMain and trans and runs the commands, so their
    ''' changes share the fate of the caller's transaction. EntityKey and AddressType are fixed when
    ''' the commands are built, so one set of commands serves addresses of a single entity and a
    ''' single type.
    ''' </summary>
    Friend Sub AddressCommands(ByRef cnMain As SqlConnection, ByRef trans As SqlTransaction, ByRef comInsert As SqlCommand, ByRef comUpdate As SqlCommand, ByRef comDelete As SqlCommand, EntityKey As Integer, AddressType As AddressTypes)
        comInsert = New SqlCommand
        comUpdate = New SqlCommand
        comDelete = New SqlCommand

        With comInsert
            .Connection = cnMain
            ' The transaction must be set on each command because SqlClient rejects a command on a
            ' connection with a pending local transaction unless the command is enlisted in that
            ' transaction.
            .Transaction = trans
            .CommandType = CommandType.StoredProcedure
            .CommandText = Procedures.Insert.Addresses.ToString
            .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.ReturnValue, False, 0, 0, String.Empty, DataRowVersion.Current, Nothing))
            ' EntityKey and AddressType have no source column and carry fixed values, so every
            ' inserted row gets the same owner and type whatever the row's own columns hold.
            ' AddressType is sent as the text of its ToString, in a VarChar(50) parameter.
            .Parameters.Add(New SqlParameter("@" & Fields.EntityKey.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, String.Empty, DataRowVersion.Current, EntityKey))
            .Parameters.Add(New SqlParameter("@" & Fields.AddressType.ToString, SqlDbType.VarChar, 50, ParameterDirection.Input, False, 0, 0, String.Empty, DataRowVersion.Current, AddressType.ToString))
            ' The remaining inputs are bound by column name to the row's Current values. Their
            ' declared sizes (for example 15 for Phone and 25 for Contact) limit how much text
            ' each parameter sends, so these sizes should stay in step with the procedure's
            ' parameter definitions.
            .Parameters.Add(New SqlParameter("@" & Fields.AddressSequence.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, Fields.AddressSequence.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.Address1.ToString, SqlDbType.VarChar, 30, ParameterDirection.Input, False, 0, 0, Fields.Address1.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.Address2.ToString, SqlDbType.VarChar, 30, ParameterDirection.Input, False, 0, 0, Fields.Address2.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.Contact.ToString, SqlDbType.VarChar, 25, ParameterDirection.Input, False, 0, 0, Fields.Contact.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.Phone.ToString, SqlDbType.VarChar, 15, ParameterDirection.Input, False, 0, 0, Fields.Phone.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.City.ToString, SqlDbType.VarChar, 30, ParameterDirection.Input, False, 0, 0, Fields.City.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.State.ToString, SqlDbType.VarChar, 30, ParameterDirection.Input, False, 0, 0, Fields.State.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.Zip.ToString, SqlDbType.VarChar, 30, ParameterDirection.Input, False, 0, 0, Fields.Zip.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.Attn.ToString, SqlDbType.VarChar, 50, ParameterDirection.Input, False, 0, 0, Fields.Attn.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.Careof.ToString, SqlDbType.VarChar, 50, ParameterDirection.Input, False, 0, 0, Fields.Careof.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.Country.ToString, SqlDbType.VarChar, 30, ParameterDirection.Input, False, 0, 0, Fields.Country.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, String.Empty, DataRowVersion.Current, CurrentUserKey))
        End With

        ' The update command is built on the same connection and transaction as the insert
        ' command, so an insert and an update on the same entity run inside one unit of work.
        With comUpdate
            .Connection = cnMain
            .Transaction = trans
            .CommandType = CommandType.StoredProcedure
            .CommandText = Procedures.Update.Addresses.ToString
            .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.ReturnValue, False, 0, 0, String.Empty, DataRowVersion.Current, Nothing))
            ' Update identifies the address only by AddressKey and sends no EntityKey or
            ' AddressType. An update can change the address fields but cannot move an address to
            ' another entity or type.
            .Parameters.Add(New SqlParameter("@" & Fields.AddressKey.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, Fields.AddressKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.AddressSequence.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, Fields.AddressSequence.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.Address1.ToString, SqlDbType.VarChar, 30, ParameterDirection.Input, False, 0, 0, Fields.Address1.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.Address2.ToString, SqlDbType.VarChar, 30, ParameterDirection.Input, False, 0, 0, Fields.Address2.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.Contact.ToString, SqlDbType.VarChar, 25, ParameterDirection.Input, False, 0, 0, Fields.Contact.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.Phone.ToString, SqlDbType.VarChar, 15, ParameterDirection.Input, False, 0, 0, Fields.Phone.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.City.ToString, SqlDbType.VarChar, 30, ParameterDirection.Input, False, 0, 0, Fields.City.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.State.ToString, SqlDbType.VarChar, 30, ParameterDirection.Input, False, 0, 0, Fields.State.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.Zip.ToString, SqlDbType.VarChar, 30, ParameterDirection.Input, False, 0, 0, Fields.Zip.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.Attn.ToString, SqlDbType.VarChar, 50, ParameterDirection.Input, False, 0, 0, Fields.Attn.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.Careof.ToString, SqlDbType.VarChar, 50, ParameterDirection.Input, False, 0, 0, Fields.Careof.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.Country.ToString, SqlDbType.VarChar, 30, ParameterDirection.Input, False, 0, 0, Fields.Country.ToString, DataRowVersion.Current, Nothing))
            ' As in the header commands, the original DataKey and DataTimeStamp come from the
            ' Original row version, so the procedure receives the row as it was before editing,
            ' not the edited values.
            .Parameters.Add(New SqlParameter("@Original_" & Fields.DataKey.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, Fields.DataKey.ToString, DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlParameter("@Original_" & Fields.DataTimeStamp.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, 0, 0, Fields.DataTimeStamp.ToString, DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, String.Empty, DataRowVersion.Current, CurrentUserKey))
        End With

        ' The delete command is enlisted in the same transaction, so a removal rolls back together
        ' with any inserts and updates if the caller rolls back.
        With comDelete
            .Connection = cnMain
            .Transaction = trans
            .CommandType = CommandType.StoredProcedure
            .CommandText = Procedures.Delete.Addresses.ToString
            .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.ReturnValue, False, 0, 0, String.Empty, DataRowVersion.Current, Nothing))
            ' Delete needs only AddressKey, the original DataKey and timestamp, and the user key.
            ' The address field values play no part in removing the row.
            .Parameters.Add(New SqlParameter("@" & Fields.AddressKey.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, Fields.AddressKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@Original_" & Fields.DataKey.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, Fields.DataKey.ToString, DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlParameter("@Original_" & Fields.DataTimeStamp.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, 0, 0, Fields.DataTimeStamp.ToString, DataRowVersion.Original, Nothing))
            ' As in every command in this file, CurrentUserKey keeps the value it had when this
            ' Sub ran. The commands must be rebuilt if the current user changes before they are
            ' run.
            .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, String.Empty, DataRowVersion.Current, CurrentUserKey))
        End With

    End Sub

#End Region
End Class
