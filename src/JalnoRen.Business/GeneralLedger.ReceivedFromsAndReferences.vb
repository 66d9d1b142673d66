' Saves two kinds of records by building stored-procedure commands and handing them, with a
' DataSet and a table name, to SqlHelper.UpdateDataset in insert, delete, update order.
' GLReceivedFromsSave branches on the state of row 0 in the first table. A deleted row runs a
' delete procedure for the address row and then pushes that table without a transaction. Otherwise
' one serializable transaction covers the first table and then the Addresses, EmailAddress and
' MailingAddresses tables, in that order, all keyed by the value read back from the first table.
' GlReferencesSave pushes one table through three commands on a single connection with no
' transaction. Both start from UpdateResults(0, "") and replace it on failure.
Imports System.Data.SqlClient
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports System.Math
Imports FarPoint.Win
Imports JalnoRen.Data
Imports NortaNix
Imports EVDEREL
Imports System.Linq
Partial Public Class GeneralLedger
    Inherits SasBusiness
    ''' <summary>
    ''' Saves a received-from record and its child tables from one DataSet. Deleting is done in two
    ''' separate steps without a transaction. Adding or updating is done inside one serializable
    ''' transaction, so either every table in it commits or all of them roll back.
    ''' </summary>
    Friend Function GLReceivedFromsSave(ByVal ds As DataSet) As UpdateResults
        'This function handles inserts, updates and deletes to the 
        Dim Cnn As New SqlConnection(ConnectionString())
        ' With As New, each of the three names gets its own SqlCommand. They are replaced with new
        ' ones before each later table is saved, so their parameter lists start empty each time.
        Dim Cmnd, CmndUpdate, CmndDelete As New SqlCommand
        ' Stays 0 unless the add or update branch reads it from row 0 of the first table. From
        ' then on, it is the fixed key parameter for the address and mailing-address inserts.
        Dim ReceivedFromId As Integer = 0
        Dim Results As New UpdateResults(0, "")

        ' Used only by the delete branch, for the single call to ExecuteStoredProcedure.
        Dim ParmArray() As SqlParameter

        ' Stays Nothing in the delete branch, which is why the rollback in Catch checks for it
        ' first.
        Dim Trnsact As SqlTransaction = Nothing

        Try
            ' Only row 0 of the first table decides the branch. If that table is empty, Rows(0)
            ' throws, and Catch turns the exception into the returned result.
            If ds.Tables(0).Rows(0).RowState = DataRowState.Deleted Then
                'All we're doing here is deleting the email address
                'The addresses are handled in the companies function because we are only using one constraint and delete record for the address and email address

                If ds.Tables(SU.Tables.Addresses.ToString).Rows(0).RowState <> DataRowState.Added Then
                    ' A newly added address row has never been stored, so there is nothing to
                    ' delete for it. ReDim ParmArray(3) makes four slots, 0 through 3.
                    ReDim ParmArray(3)
                    ParmArray(0) = New SqlParameter("@" & SU.Fields.ReceivedFromKey.ToString _
                        , ds.Tables(SU.Tables.Addresses.ToString).Rows(0).Item(SU.Fields.ReceivedFromKey.ToString))
                    ' The key and the last-updated value are passed under the Original_ names,
                    ' which the update and delete commands below also use for these columns.
                    ParmArray(1) = New SqlParameter("@Original_" & SU.Fields.AddressKey.ToString _
                        , ds.Tables(SU.Tables.Addresses.ToString).Rows(0).Item(SU.Fields.AddressKey.ToString))
                    ParmArray(2) = New SqlParameter("@Original_" & SU.Fields.LastUpdated.ToString _
                        , ds.Tables(SU.Tables.Addresses.ToString).Rows(0).Item(SU.Fields.LastUpdated.ToString))
                    ParmArray(3) = New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)
                    ' The result replaces Results. A non-zero ErrorNumber jumps to SaveOut and
                    ' skips the dataset update, but Finally still runs on the way out. The
                    ' connection has not been opened at that point, so only Dispose does anything.
                    Results = ExecuteStoredProcedure(SU.Procedures.Delete.sas_ReceivedFrom_Delete.ToString, ParmArray)
                    If Results.ErrorNumber <> 0 Then GoTo SaveOut
                End If

                ' The connection is opened only now, because ExecuteStoredProcedure above is not
                ' given Cnn.
                Cnn.Open()

                ' Nothing is passed for the transaction, so on this path the rows are deleted
                ' outside any transaction, separately from the procedure call above.
                EntityCommands(Cnn, Nothing, Cmnd, CmndUpdate, CmndDelete, SU.EntityRoles.ReceivedFrom)

                ' The table-0 changes, including the deleted row that chose this branch, are sent
                ' with the commands EntityCommands set up.
                SqlHelper.UpdateDataset(Cmnd, CmndDelete, CmndUpdate, ds, ds.Tables(0).TableName)
            Else
                'Updates or Adds

                'The @ symbol is a place holder in the SQL query that allows the SQLParameters to be inserted into the statement

                Cnn.Open()
                ' ADO.NET refuses to run a command on a connection that has an open local
                ' transaction unless that command's Transaction is set. Every command in this
                ' branch is therefore given Trnsact, and that also makes the Commit below cover
                ' all of them together.
                Trnsact = Cnn.BeginTransaction(IsolationLevel.Serializable)

                'The commands are attached to the data adaptor thereby automatically passing the parameters onto the server
                EntityCommands(Cnn, Trnsact, Cmnd, CmndUpdate, CmndDelete, SU.EntityRoles.ReceivedFrom)

                DataZeroNulls(ds.Tables(0))

                ' ReceivedFromId is read only after this update, so whatever the first table's
                ' save leaves in row 0 becomes the key for every later table.
                SqlHelper.UpdateDataset(Cmnd, CmndDelete, CmndUpdate, ds, ds.Tables(0).TableName)

                'Now we have the party key

                If ds.Tables(0).Rows.Count > 0 Then
                    ' The value is converted to Integer implicitly. A DBNull or a non-numeric
                    ' value throws here, and Catch then rolls back the table-0 save.
                    ReceivedFromId = ds.Tables(0).Rows(0).Item(SU.Fields.PartyKey.ToString)

                    'We need to insure that this table has a permissable address type that allows an email address as a receitient.  the party checkbox is turned on by the set billing procedure
                    If EVDERELMisc.BooleanValue(ds, SU.Fields.Recipient.ToString) = False Then
                        ' The flag is forced to True whenever BooleanValue reports False for it.
                        ds.Tables(0).Rows(0).Item(SU.Fields.Recipient.ToString) = True
                        ' AcceptChanges marks table 0 unchanged. The forced flag therefore leaves
                        ' no pending row state, and a later update of table 0 would not send it.
                        ds.Tables(0).AcceptChanges()
                    End If

                    ' New commands replace the ones EntityCommands prepared, so the address
                    ' parameters below are not mixed with those.
                    Cmnd = New SqlCommand
                    CmndUpdate = New SqlCommand
                    CmndDelete = New SqlCommand

                    'Address Commands

                    With Cmnd
                        .Connection = Cnn
                        .Transaction = Trnsact
                        .CommandType = CommandType.StoredProcedure
                        .CommandText = SU.Procedures.Insert.sas_ReceivedFrom_Insert.ToString
                        ' The return-value parameter has no source column, so the procedure's
                        ' return code is not copied into any row.
                        .Parameters.Add(New SqlParameter("@RETURN_VALUE", _
                           SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, _
                           "", DataRowVersion.Current, Nothing))
                        ' This is bound to the fixed value ReceivedFromId rather than to a column.
                        ' Every added address row is therefore inserted under the same key, for
                        ' example 42 when row 0 held 42.
                        .Parameters.Add(New SqlParameter("@" & SU.Fields.ReceivedFromKey.ToString, _
                               ReceivedFromId))
                        .Parameters.Add(New SqlParameter("@" & SU.Fields.ReceivedFromID.ToString, _
                           SqlDbType.VarChar, 40, ParameterDirection.Input, False, 0, 0, _
                           SU.Fields.ReceivedFromID.ToString, DataRowVersion.Current, Nothing))

                        ' Bit parameters map a Boolean column, so a True row value is sent as 1.
                        .Parameters.Add(New SqlParameter("@" & SU.Fields.ReceivedFromPerson.ToString, _
                       SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, _
                       SU.Fields.ReceivedFromPerson.ToString, DataRowVersion.Current, Nothing))

                        ' The user key is captured once, when the command is built, and is the
                        ' same for every row sent.
                        .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, _
                                    False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
                    End With

                    With CmndUpdate
                        .Connection = Cnn
                        .Transaction = Trnsact
                        .CommandType = CommandType.StoredProcedure
                        .CommandText = SU.Procedures.Update.sas_ReceivedFrom_Update.ToString

                        .Parameters.Add(New SqlParameter("@RETURN_VALUE", _
                              SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, _
                              "", DataRowVersion.Current, Nothing))

                        ' Unlike the insert, the update takes ReceivedFromKey from each row's own
                        ' column, so existing rows keep whatever key they already hold.
                        .Parameters.Add(New SqlParameter("@" & SU.Fields.ReceivedFromKey.ToString, _
                       SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, _
                       SU.Fields.ReceivedFromKey.ToString, DataRowVersion.Current, Nothing))

                        .Parameters.Add(New SqlParameter("@" & SU.Fields.ReceivedFromID.ToString, _
                            SqlDbType.VarChar, 40, ParameterDirection.Input, False, 0, 0, _
                            SU.Fields.ReceivedFromID.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & SU.Fields.ReceivedFromPerson.ToString, _
                            SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, _
                            SU.Fields.ReceivedFromPerson.ToString, DataRowVersion.Current, Nothing))
                        ' Original_ parameters read the row's Original version, meaning the values
                        ' as last loaded or accepted, while the others read the Current edits.
                        .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.AddressKey.ToString, _
                            SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, _
                            SU.Fields.AddressKey.ToString, DataRowVersion.Original, Nothing))
                        .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.LastUpdated.ToString, _
                            SqlDbType.DateTime, 23, ParameterDirection.Input, False, 0, 0, _
                            SU.Fields.LastUpdated.ToString, DataRowVersion.Original, Nothing))

                        .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, _
                        False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
                    End With

                    With CmndDelete
                        .Connection = Cnn
                        .Transaction = Trnsact
                        .CommandType = CommandType.StoredProcedure
                        .CommandText = SU.Procedures.Delete.sas_ReceivedFrom_Delete.ToString

                        .Parameters.Add(New SqlParameter("@RETURN_VALUE", _
                          SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, _
                          "", DataRowVersion.Current, Nothing))

                        .Parameters.Add(New SqlParameter("@" & SU.Fields.ReceivedFromKey.ToString, _
                         SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, _
                         SU.Fields.ReceivedFromKey.ToString, DataRowVersion.Current, Nothing))

                        .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.AddressKey.ToString, _
                           SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, _
                           SU.Fields.AddressKey.ToString, DataRowVersion.Original, Nothing))
                        .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.LastUpdated.ToString, _
                            SqlDbType.DateTime, 23, ParameterDirection.Input, False, 0, 0, _
                            SU.Fields.LastUpdated.ToString, DataRowVersion.Original, Nothing))

                        .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, _
                        False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
                    End With
                    ' Runs the insert, update and delete commands over the Addresses table. Added,
                    ' modified and deleted rows each go to their own command.
                    SqlHelper.UpdateDataset(Cmnd, CmndDelete, CmndUpdate, ds, SU.Tables.Addresses.ToString)

                    ' The three commands are handed to AddressCommands along with ReceivedFromId
                    ' and the rfwr address type. The EmailAddress table is then pushed with them
                    ' inside the same transaction.
                    AddressCommands(Cnn, Trnsact, Cmnd, CmndUpdate, CmndDelete, ReceivedFromId, SU.LookUpValues.AddressTypes.rfwr)
                    SqlHelper.UpdateDataset(Cmnd, CmndDelete, CmndUpdate, ds, SU.Tables.EmailAddress.ToString)

                    'There is no distinction between receitients and sites.  They are both in sasMailingAddresses.

                    EmailAddressSave(Trnsact, ds, ReceivedFromId, True)

                    'These emails are really companies
                    'Company Saving.  Companies can be receitients as well.
                    'For same from should not create a new key
                    Cmnd = New SqlCommand
                    ' The mailing-address commands are built on new instances, so none of the
                    ' address or email parameters carry over.
                    CmndUpdate = New SqlCommand
                    CmndDelete = New SqlCommand
                    With CmndUpdate
                        .Connection = Cnn
                        .Transaction = Trnsact
                        .CommandType = CommandType.StoredProcedure
                        ' Each added, changed or deleted mailing-address row is sent through one
                        ' of these three procedures, under the same transaction as the rows saved
                        ' above.
                        .CommandText = SU.Procedures.Update.sas_MailingAddress_Update.ToString

                        .Parameters.Add(New SqlParameter("@RETURN_VALUE", _
                           SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, _
                           "", DataRowVersion.Current, Nothing))


                        .Parameters.Add(New SqlParameter("@" & SU.Fields.MailingAddressKey.ToString, _
                          SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, _
                          SU.Fields.MailingAddressKey.ToString, DataRowVersion.Current, Nothing))

                        ' In the update, both the received-from key and the customer key come from
                        ' the row's own columns.
                        .Parameters.Add(New SqlParameter("@" & SU.Fields.ReceivedFromKey.ToString, _
                    SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, _
                    SU.Fields.ReceivedFromKey.ToString, DataRowVersion.Current, Nothing))

                        .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.AddressKey.ToString, _
                      SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, _
                      SU.Fields.AddressKey.ToString, DataRowVersion.Original, Nothing))

                        .Parameters.Add(New SqlParameter("@" & SU.Fields.CustomerKey.ToString, _
                               SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, _
                               SU.Fields.CustomerKey.ToString, DataRowVersion.Current, Nothing))

                        ' This LastUpdated parameter is SmallDateTime with size 16, whereas the
                        ' address commands above send DateTime with size 23.
                        .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.LastUpdated.ToString, _
                    SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, 0, 0, _
                    SU.Fields.LastUpdated.ToString, DataRowVersion.Original, Nothing))

                        .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, _
                       False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
                    End With

                    With Cmnd
                        .Connection = Cnn
                        .Transaction = Trnsact
                        .CommandType = CommandType.StoredProcedure
                        .CommandText = SU.Procedures.Insert.sas_MailingAddress_Insert.ToString
                        .Parameters.Add(New SqlParameter("@RETURN_VALUE", _
                           SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, _
                           "", DataRowVersion.Current, Nothing))
                        ' As with the address insert, every added mailing-address row gets the
                        ' fixed key read from table 0, not a value from its own row.
                        .Parameters.Add(New SqlParameter("@" & SU.Fields.ReceivedFromKey.ToString, _
                                  ReceivedFromId))

                        .Parameters.Add(New SqlParameter("@" & SU.Fields.CustomerKey.ToString, _
                          SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, _
                          SU.Fields.CustomerKey.ToString, DataRowVersion.Current, Nothing))

                        .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, _
                    False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
                    End With

                    With CmndDelete
                        .Connection = Cnn
                        .Transaction = Trnsact
                        .CommandType = CommandType.StoredProcedure
                        .CommandText = SU.Procedures.Delete.sas_MailingAddress_Delete.ToString
                        .Parameters.Add(New SqlParameter("@RETURN_VALUE", _
                           SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, _
                           "", DataRowVersion.Current, Nothing))

                        ' The delete identifies the row by its current MailingAddressKey,
                        ' alongside the Original_ key and last-updated values.
                        .Parameters.Add(New SqlParameter("@" & SU.Fields.MailingAddressKey.ToString, _
                    SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, _
                    SU.Fields.MailingAddressKey.ToString, DataRowVersion.Current, Nothing))

                        .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.AddressKey.ToString, _
                        SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, _
                        SU.Fields.AddressKey.ToString, DataRowVersion.Original, Nothing))

                        .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.LastUpdated.ToString, _
                            SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, 0, 0, _
                            SU.Fields.LastUpdated.ToString, DataRowVersion.Original, Nothing))

                        .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, _
                        False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
                    End With

                    DataClearNulls(ds, SU.Tables.MailingAddresses.ToString, SU.Fields.CustomerKey.ToString)
                    ' This is the last table saved. A failure here still rolls back the
                    ' received-from, address and email changes made earlier in the transaction.
                    SqlHelper.UpdateDataset(Cmnd, CmndDelete, CmndUpdate, ds, SU.Tables.MailingAddresses.ToString)
                    'end mailing Addresses logic

                End If
                ' Reached only when nothing above threw. If table 0 had no rows, this commits just
                ' the table-0 update.
                Trnsact.Commit()
            End If
        Catch ex As Exception
            ' The exception becomes the returned UpdateResults instead of propagating to the
            ' caller.
            Results = SystemExceptionMessage(ex)
            ' The rollback undoes every table saved in the add or update branch. The delete branch
            ' has no transaction, so nothing is rolled back there.
            If Trnsact IsNot Nothing Then Trnsact.Rollback()
        Finally
            If Cnn IsNot Nothing Then
                ' Close is skipped when the connection was never opened, such as after the GoTo or
                ' an exception thrown before Open.
                If Cnn.State <> ConnectionState.Closed Then Cnn.Close()
            End If
            ' Dispose runs on every path, including after the GoTo from the delete branch.
            Cnn.Dispose()
        End Try
' Reached after the GoTo, after a normal save, or after Catch has set Results.
SaveOut:
        Return Results
    End Function
    ''' <summary>
    ''' Saves every changed row of the first table through one connection. There is no transaction,
    ''' so rows already sent stay saved if a later row fails.
    ''' </summary>
    Private Function GlReferencesSave(ByVal ds As DataSet) As UpdateResults
        'This saves from gl references
        'There is no child table that we are saving
        'We could call this in a routine or on the form for each update
        'That would create three seperate server connections and also start a transaction for each update.
        Dim Cnn As New SqlConnection(ConnectionString())
        Dim Cmnd As New SqlCommand
        Dim CmndUpdate As New SqlCommand
        Dim CmndDelete As New SqlCommand
        Dim Results As New UpdateResults(0, "")

        Try
            With Cmnd
                .Connection = Cnn
                .CommandType = CommandType.StoredProcedure
                ' The insert procedure receives the sort key, ID, description, account-type flag
                ' and user key, each from the current row except the user key.
                .CommandText = SU.Procedures.Insert.sas_GLReferences_Insert.ToString

                .Parameters.Add(New SqlParameter("@RETURN_VALUE", _
                   SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, _
                   "", DataRowVersion.Current, Nothing))

                .Parameters.Add(New SqlParameter("@" & SU.Fields.SortKey.ToString, _
                          SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, _
                          SU.Fields.SortKey.ToString, DataRowVersion.Current, Nothing))

                ' The ID is sent as VarChar with size 10, while the description below is sent with
                ' size 40.
                .Parameters.Add(New SqlParameter("@" & SU.Fields.GLReferencesID.ToString, _
               SqlDbType.VarChar, 10, ParameterDirection.Input, False, 0, 0, _
               SU.Fields.GLReferencesID.ToString, DataRowVersion.Current, Nothing))

                .Parameters.Add(New SqlParameter("@" & SU.Fields.Description.ToString, _
                SqlDbType.VarChar, 40, ParameterDirection.Input, False, 0, 0, _
                SU.Fields.Description.ToString, DataRowVersion.Current, Nothing))

                .Parameters.Add(New SqlParameter("@" & SU.Fields.GlAccountType.ToString, _
               SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, _
               SU.Fields.GlAccountType.ToString, DataRowVersion.Current, Nothing))

                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, _
                    False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
                ' SqlClient passes stored-procedure parameters by name, so adding this one after
                ' @CurrentUserKey does not affect how it binds.
                .Parameters.Add(New SqlParameter("@" & SU.Fields.GLReferencesKey.ToString, _
                        SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, _
                        SU.Fields.GLReferencesKey.ToString, DataRowVersion.Current, Nothing))
            End With

            With CmndUpdate
                .Connection = Cnn
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Update.sas_GLReferences_Update.ToString

                .Parameters.Add(New SqlParameter("@RETURN_VALUE", _
                   SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, _
                   "", DataRowVersion.Current, Nothing))

                ' The update locates the row by the current value of its GLReferencesKey column.
                .Parameters.Add(New SqlParameter("@" & SU.Fields.GLReferencesKey.ToString, _
                          SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, _
                          SU.Fields.GLReferencesKey.ToString, DataRowVersion.Current, Nothing))

                .Parameters.Add(New SqlParameter("@" & SU.Fields.GLReferencesID.ToString, _
               SqlDbType.VarChar, 10, ParameterDirection.Input, False, 0, 0, _
               SU.Fields.GLReferencesID.ToString, DataRowVersion.Current, Nothing))

                .Parameters.Add(New SqlParameter("@" & SU.Fields.Description.ToString, _
                SqlDbType.VarChar, 40, ParameterDirection.Input, False, 0, 0, _
                SU.Fields.Description.ToString, DataRowVersion.Current, Nothing))

                .Parameters.Add(New SqlParameter("@" & SU.Fields.GlAccountType.ToString, _
               SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, _
               SU.Fields.GlAccountType.ToString, DataRowVersion.Current, Nothing))

                ' These two Original_ parameters send the row's values as loaded, not the user's
                ' edits, next to the current values above.
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.AddressKey.ToString, _
               SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, _
               SU.Fields.AddressKey.ToString, DataRowVersion.Original, Nothing))

                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.LastUpdated.ToString, _
                SqlDbType.DateTime, 23, ParameterDirection.Input, False, 0, 0, _
                SU.Fields.LastUpdated.ToString, DataRowVersion.Original, Nothing))

                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, _
                    False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

            With CmndDelete
                .Connection = Cnn
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Delete.sas_GLReferences_Delete.ToString

                .Parameters.Add(New SqlParameter("@RETURN_VALUE", _
                  SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, _
                  "", DataRowVersion.Current, Nothing))

                ' The delete sends the key as its current value, plus the same two Original_
                ' values the update uses.
                .Parameters.Add(New SqlParameter("@" & SU.Fields.GLReferencesKey.ToString, _
                          SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, _
                          SU.Fields.GLReferencesKey.ToString, DataRowVersion.Current, Nothing))

                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.AddressKey.ToString, _
                      SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, _
                      SU.Fields.AddressKey.ToString, DataRowVersion.Original, Nothing))

                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.LastUpdated.ToString, _
                      SqlDbType.DateTime, 23, ParameterDirection.Input, False, 0, 0, _
                      SU.Fields.LastUpdated.ToString, DataRowVersion.Original, Nothing))

                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, _
            False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

            ' The connection is opened only after all three commands are built. None of them has a
            ' Transaction, so each row's change stands on its own.
            Cnn.Open()
            SqlHelper.UpdateDataset(Cmnd, CmndDelete, CmndUpdate, ds, ds.Tables(0).TableName)

        Catch ex As Exception
            ' No rollback is attempted here, because no transaction was started.
            Results = SystemExceptionMessage(ex)

        Finally
            If Cnn IsNot Nothing Then
                If Cnn.State <> ConnectionState.Closed Then Cnn.Close()
            End If
            Cnn.Dispose()
        End Try
        ' Returns UpdateResults(0, "") unless Catch replaced it.
        Return Results

    End Function
End Class
