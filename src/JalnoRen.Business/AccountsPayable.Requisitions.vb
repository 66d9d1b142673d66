' Saves a requisition DataSet through stored procedures, one table at a time in a fixed order: the
' header table at index 0, then inventory lines, other-charge lines and GL payment lines. Before
' anything is sent, the Received flag on the first header row decides whether its received date is
' stamped with the current time or cleared. For each table, a fresh trio of insert, update and
' delete commands is built on one shared open connection, with parameters bound to row columns,
' and handed to SqlHelper.UpdateDataset for that table. Child inserts take the header key from the
' first header row after the header save, and a DataRelation ties GL payment rows to other-charge
' rows before either is saved. Any exception ends the run and becomes the UpdateResults value
' returned, and the connection is disposed in the Finally block whatever happens.
Option Compare Text
Imports JalnoRen.Data
Imports NortaNix

Partial Public Class AccountsPayable
    Inherits SasBusiness

    '******************************************************************************
    '* Save a batch of Aps
    '******************************************************************************
    Friend Function ApRequisitionsSave(ByVal ds As DataSet) As NortaNix.UpdateResults
        'We want to check for a NULL connection
        Dim Connection As New SqlClient.SqlConnection(ConnectionString)

        'Create the command objects
        Dim cmdInsert As New SqlClient.SqlCommand
        ' The three command variables are pointed at new objects before each child table is saved,
        ' so each call to UpdateDataset sees only that table's procedure and parameter list.
        Dim cmdUpdate As New SqlClient.SqlCommand
        ' Each delete command in this method identifies its row by the row key plus the original
        ' record key and last-update values, not by the full set of data columns.
        Dim cmdDelete As New SqlClient.SqlCommand

        'Our Status object which we will pass back to the calle
        Dim US As New NortaNix.UpdateResults(0, "")

        ' Everything from opening the connection through the last child save sits inside one Try.
        ' This method opens no transaction around the four separate saves, so an exception in a
        ' later table's save is not undone here for tables already sent.
        Try
            ' Opened once and left open for all four saves, which share it through their commands.
            ' If Open throws, control goes straight to the Catch, and the Finally skips Close
            ' because the state is still Closed.
            Connection.Open()
            'Process Requisition if they exist
            Dim State As DataRowState
            'The main purpose of this routine is to add the date received
            'If it is checked
            If ds.Tables(0).Rows.Count <> 0 Then
                ' Only the first row's state and flags are examined. Any further rows in the
                ' header table keep their received dates exactly as the caller left them.
                State = ds.Tables(0).Rows(0).RowState
                ' Deleted and Unchanged rows are skipped. Reading the current version of a column
                ' on a Deleted row would throw, and an Unchanged row has no edit to react to.
                If State = DataRowState.Added _
                    OrElse State = DataRowState.Modified Then
                    'They just set this as received
                    If EVDEREL.EVDERELMisc.BooleanValue(ds.Tables(0).Rows(0), SU.Fields.Received.ToString) = True _
                                            And ds.Tables(0).Rows(0)(SU.Fields.DateReceived.ToString) Is DBNull.Value Then
                        ' The date is set only when the flag is on and no date is stored yet, so
                        ' saving an already-received row again keeps its first date. Example:
                        ' Received=True with DateReceived=DBNull gives Date.Now, while
                        ' Received=True with a date present changes nothing. Date.Now carries the
                        ' local time of day, but the parameter below sends it as SqlDbType.Date,
                        ' which holds no time part.
                        ds.Tables(0).Rows(0)(SU.Fields.DateReceived.ToString) = Date.Now
                    ElseIf (EVDEREL.EVDERELMisc.BooleanValue(ds.Tables(0).Rows(0), SU.Fields.Received.ToString) = False _
                                            And Not ds.Tables(0).Rows(0)(SU.Fields.DateReceived.ToString) Is DBNull.Value) Then
                        ' Unticking Received clears a stored date. When the flag is off and the
                        ' date is already DBNull, neither branch runs and the row is left as it
                        ' is.
                        ds.Tables(0).Rows(0)(SU.Fields.DateReceived.ToString) = DBNull.Value
                    End If
                End If
            End If

            'Insert Command
            With cmdInsert
                ' All commands share the single connection opened above, so nothing here opens or
                ' closes the connection per command.
                .Connection = Connection
                .CommandType = CommandType.StoredProcedure
                ' The header is saved first because the child inserts further down read the
                ' requisition key from this table's first row after this save.
                .CommandText = SU.Procedures.Insert.ApRequisitions.ToString
                ' Every command in this method carries a ReturnValue parameter first, so the
                ' procedure's integer return code is captured on the command after it runs. Its
                ' empty source column means no row field is bound to it.
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@RETURN_VALUE", System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Current, Nothing))
                ' Input parameters are named @ plus the column name and read that column's Current
                ' version from each row being saved. The DataSet column names must therefore also
                ' be the procedure's parameter names.
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.VendorKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.VendorKey.ToString, DataRowVersion.Current, Nothing))
                ' ApUnitKey, RoomKey, GLPeriodKey and RequestedByKey follow the same pattern as
                ' VendorKey: each is an Int input read from the like-named column of the row.
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.ApUnitKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ApUnitKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.RoomKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.RoomKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.GLPeriodKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.GLPeriodKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.RequestedByKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.RequestedByKey.ToString, DataRowVersion.Current, Nothing))
                ' VarChar parameters carry a size, and a longer string is cut to that many
                ' characters when sent. The limit is 15 here and 1000 for the description.
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.ContactPhone.ToString, SqlDbType.VarChar, 15, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ContactPhone.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.Description.ToString, SqlDbType.VarChar, 1000, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Description.ToString, DataRowVersion.Current, Nothing))
                ' Date-typed parameters drop any time of day from the row value. The size argument
                ' has no effect on fixed-size types such as Int and Date.
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.DateRequired.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.DateRequired.ToString, DataRowVersion.Current, Nothing))
                ' DateRequired and DateApproved go out exactly as the caller set them. Only
                ' DateReceived is adjusted by this method.
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.DateApproved.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.DateApproved.ToString, DataRowVersion.Current, Nothing))
                ' This sends the value prepared by the received-date block above, so that stamping
                ' has to happen before UpdateDataset runs.
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.DateReceived.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.DateReceived.ToString, DataRowVersion.Current, Nothing))
                ' Unlike the row-bound parameters, this one has no source column. Its value is
                ' fixed from SystemSettings.CurrentUserKey when the command is built, so every row
                ' saved by this command sends the same user key.
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

            'Update Command
            With cmdUpdate
                .Connection = Connection
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Update.ApRequisitions.ToString
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@RETURN_VALUE", System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Current, Nothing))
                ' The insert command sends no requisition key, while the update names the row by
                ' its ApRequisitionKey column.
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.ApRequisitionKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ApRequisitionKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.VendorKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.VendorKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.ApUnitKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ApUnitKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.RoomKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.RoomKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.GLPeriodKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.GLPeriodKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.RequestedByKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.RequestedByKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.ContactPhone.ToString, SqlDbType.VarChar, 15, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ContactPhone.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.Description.ToString, SqlDbType.VarChar, 1000, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Description.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.DateRequired.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.DateRequired.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.DateApproved.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.DateApproved.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.DateReceived.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.DateReceived.ToString, DataRowVersion.Current, Nothing))
                ' The original record key and last-update time are read from the row's Original
                ' version. The procedure therefore receives the values the row held when it was
                ' loaded or last accepted, not the edited ones.
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_" & SU.Fields.RecordKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.RecordKey.ToString, DataRowVersion.Original, Nothing))
                ' DateTime rather than Date, so the time of day in LastUpdate is passed through
                ' intact instead of being cut to a date.
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_" & SU.Fields.LastUpdate.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.LastUpdate.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

            'Delete Command
            With cmdDelete
                .Connection = Connection
                .CommandType = CommandType.StoredProcedure
                ' The delete procedure gets no data columns, only the row key, the original pair
                ' and the user key.
                .CommandText = SU.Procedures.Delete.ApRequisitions.ToString
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@RETURN_VALUE", System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.ApRequisitionKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ApRequisitionKey.ToString, DataRowVersion.Current, Nothing))
                ' The delete command sends the same original record key and last-update pair as
                ' the update command, so both operations hand the procedure identical row-identity
                ' values.
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_" & SU.Fields.RecordKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.RecordKey.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_" & SU.Fields.LastUpdate.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.LastUpdate.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

            'Update the dataset with any insert/update/deletes
            SqlHelper.UpdateDataset(cmdInsert, cmdDelete, cmdUpdate, ds, ds.Tables(0).TableName)

            'Now let's take care of updating the tables, beyond this one
            If ds.Tables(0).Rows.Count > 0 Then
                ' The relation is added only when the DataSet has no relations at all. Calling
                ' this method again with the same DataSet therefore does not add it twice, and if
                ' any other relation is already present, this one is not added either.
                If ds.Relations.Count = 0 Then
                    ' Makes other-charge rows the parent and GL payment rows the child on
                    ' ApRequisitionOtherKey. Added this way, the relation also creates a
                    ' foreign-key constraint whose default rule cascades a changed parent key into
                    ' matching child rows. It can throw if either table is missing or a GL payment
                    ' row points at a key with no other-charge row, and the Catch then reports
                    ' that.
                    ds.Relations.Add(ds.Tables(SU.Tables.ApRequisitionOtherCharges.ToString).Columns(SU.Fields.ApRequisitionOtherKey.ToString), _
                                   ds.Tables(SU.Tables.ApRequisitions_GLPmt.ToString).Columns(SU.Fields.ApRequisitionOtherKey.ToString))
                End If
                'Reset the Command Objects (used for Updating)
                cmdInsert = New SqlClient.SqlCommand
                ' New command objects give the inventory save an empty parameter list. Reusing the
                ' header commands would keep the header parameters.
                cmdUpdate = New SqlClient.SqlCommand
                cmdDelete = New SqlClient.SqlCommand

                'Insert Command
                With cmdInsert
                    .Connection = Connection
                    .CommandType = CommandType.StoredProcedure
                    ' Inventory lines are saved right after the header, so they can use the header
                    ' key the header save left in the first row.
                    .CommandText = SU.Procedures.Insert.ApRequisitionInventories.ToString
                    .Parameters.Add(New System.Data.SqlClient.SqlParameter("@RETURN_VALUE", System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Current, Nothing))
                    ' This requisition key is not bound to a column. It is the value in the first
                    ' header row, read once here after the header save, so every inserted
                    ' inventory row gets that same key. Example: if the header save leaves 42 in
                    ' row 0, each new inventory row is inserted with 42.
                    .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.ApRequisitionKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, ds.Tables(0).Rows(0)(SU.Fields.ApRequisitionKey.ToString)))
                    ' Comments may be up to 7000 characters, and longer text is cut when sent.
                    .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.Comments.ToString, SqlDbType.VarChar, 7000, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Comments.ToString, DataRowVersion.Current, Nothing))
                    ' This is the same fixed user key used by the header commands, read again at
                    ' build time.
                    .Parameters.Add(New System.Data.SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
                End With

                'Update Command
                With cmdUpdate
                    .Connection = Connection
                    .CommandType = CommandType.StoredProcedure
                    .CommandText = SU.Procedures.Update.ApRequisitionInventories.ToString
                    .Parameters.Add(New System.Data.SqlClient.SqlParameter("@RETURN_VALUE", System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Current, Nothing))
                    ' The inventory update passes the line key and comments but no requisition
                    ' key, so an edited line's link to its header is not sent.
                    .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.ApReqInventoryKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ApReqInventoryKey.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.Comments.ToString, SqlDbType.VarChar, 7000, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Comments.ToString, DataRowVersion.Current, Nothing))
                    ' The same Original-version pair as the header commands, so the inventory
                    ' procedures get the row's loaded values rather than edited ones.
                    .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_" & SU.Fields.RecordKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.RecordKey.ToString, DataRowVersion.Original, Nothing))
                    .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_" & SU.Fields.LastUpdate.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.LastUpdate.ToString, DataRowVersion.Original, Nothing))
                    .Parameters.Add(New System.Data.SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
                End With

                'Delete Command
                With cmdDelete
                    .Connection = Connection
                    .CommandType = CommandType.StoredProcedure
                    .CommandText = SU.Procedures.Delete.ApRequisitionInventories.ToString
                    .Parameters.Add(New System.Data.SqlClient.SqlParameter("@RETURN_VALUE", System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Current, Nothing))
                    ' Deleting an inventory line needs only its own key and the original pair, not
                    ' the header key.
                    .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.ApReqInventoryKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ApReqInventoryKey.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_" & SU.Fields.RecordKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.RecordKey.ToString, DataRowVersion.Original, Nothing))
                    .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_" & SU.Fields.LastUpdate.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.LastUpdate.ToString, DataRowVersion.Original, Nothing))
                    .Parameters.Add(New System.Data.SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
                End With

                'Update the dataset with any insert/update/deletes
                SqlHelper.UpdateDataset(cmdInsert, cmdDelete, cmdUpdate, ds, SU.Tables.ApRequisitionInventories.ToString)
                'Clear our Nulls
                DataClearNulls(ds, SU.Tables.ApRequisitionOtherCharges.ToString, SU.Fields.GLAccounts.ToString)
                ' These run on the other-charges table after the inventory save and before that
                ' table's commands are built. Whatever DataClearNulls and DataZeroNulls change in
                ' that table is what the next save sends.
                DataZeroNulls(ds.Tables(SU.Tables.ApRequisitionOtherCharges.ToString))

                'Reset the Command Objects (used for Updating)
                cmdInsert = New SqlClient.SqlCommand
                ' This is the second reset, giving the other-charges save its own fresh parameter
                ' lists.
                cmdUpdate = New SqlClient.SqlCommand
                cmdDelete = New SqlClient.SqlCommand

                'Insert Command
                With cmdInsert
                    .Connection = Connection
                    .CommandType = CommandType.StoredProcedure
                    ' Other charges go before GL payments because GL payment rows point at
                    ' other-charge rows through the relation added above. Any key change in a
                    ' parent charge row cascades into its GL payment rows before those are sent.
                    .CommandText = SU.Procedures.Insert.ApRequisitionOtherCharges.ToString
                    .Parameters.Add(New System.Data.SqlClient.SqlParameter("@RETURN_VALUE", System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Current, Nothing))
                    ' As with inventory inserts, the requisition key is the first header row's
                    ' value read at build time, the same for every new charge row.
                    .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.ApRequisitionKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, ds.Tables(0).Rows(0)(SU.Fields.ApRequisitionKey.ToString)))
                    ' Taxable and CanEdit are sent as single bits read from each row.
                    .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.Taxable.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Taxable.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.CanEdit.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.CanEdit.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.Amount.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Amount.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.Reimburse.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Reimburse.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.FeeType.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.FeeType.ToString, DataRowVersion.Current, Nothing))
                    ' ProGLAccount allows up to 30 characters, much shorter than the 1000 allowed
                    ' for GLAccounts below.
                    .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.ProGLAccount.ToString, SqlDbType.VarChar, 30, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ProGLAccount.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.Quantity.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Quantity.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.TaxRate.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.TaxRate.ToString, DataRowVersion.Current, Nothing))
                    ' GLAccounts is the column that DataClearNulls was called with just before
                    ' this save.
                    .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.GLAccounts.ToString, SqlDbType.VarChar, 1000, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.GLAccounts.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.ClosingCost.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ClosingCost.ToString, DataRowVersion.Current, Nothing))
                    ' CutCheck is sent as a string of up to 10 characters rather than as a bit.
                    .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.CutCheck.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.CutCheck.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New System.Data.SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
                End With

                'Update Command
                With cmdUpdate
                    .Connection = Connection
                    .CommandType = CommandType.StoredProcedure
                    .CommandText = SU.Procedures.Update.ApRequisitionOtherCharges.ToString
                    .Parameters.Add(New System.Data.SqlClient.SqlParameter("@RETURN_VALUE", System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Current, Nothing))
                    ' The update identifies a charge row by ApRequisitionOtherKey. Unlike the
                    ' insert, it takes ApRequisitionKey from the row's own column instead of from
                    ' the header row.
                    .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.ApRequisitionOtherKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ApRequisitionOtherKey.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.ApRequisitionKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ApRequisitionKey.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.Taxable.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Taxable.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.CanEdit.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.CanEdit.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.Amount.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Amount.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.Reimburse.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Reimburse.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.FeeType.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.FeeType.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.ProGLAccount.ToString, SqlDbType.VarChar, 30, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ProGLAccount.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.Quantity.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Quantity.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.TaxRate.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.TaxRate.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.GLAccounts.ToString, SqlDbType.VarChar, 1000, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.GLAccounts.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.ClosingCost.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ClosingCost.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.CutCheck.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.CutCheck.ToString, DataRowVersion.Current, Nothing))
                    ' The Original-version pair again, matching the header and inventory update
                    ' commands.
                    .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_" & SU.Fields.RecordKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.RecordKey.ToString, DataRowVersion.Original, Nothing))
                    .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_" & SU.Fields.LastUpdate.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.LastUpdate.ToString, DataRowVersion.Original, Nothing))
                    .Parameters.Add(New System.Data.SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
                End With

                'Delete Command
                With cmdDelete
                    .Connection = Connection
                    .CommandType = CommandType.StoredProcedure
                    .CommandText = SU.Procedures.Delete.ApRequisitionOtherCharges.ToString
                    .Parameters.Add(New System.Data.SqlClient.SqlParameter("@RETURN_VALUE", System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Current, Nothing))
                    ' Delete identifies the charge by ApRequisitionOtherKey alone. GL payment rows
                    ' that refer to it are saved only afterwards, in the next step.
                    .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.ApRequisitionOtherKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ApRequisitionOtherKey.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_" & SU.Fields.RecordKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.RecordKey.ToString, DataRowVersion.Original, Nothing))
                    .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_" & SU.Fields.LastUpdate.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.LastUpdate.ToString, DataRowVersion.Original, Nothing))
                    .Parameters.Add(New System.Data.SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
                End With

                'Update the dataset with any insert/update/deletes
                SqlHelper.UpdateDataset(cmdInsert, cmdDelete, cmdUpdate, ds, SU.Tables.ApRequisitionOtherCharges.ToString)

                'Reset the Command Objects (used for Updating)
                cmdInsert = New SqlClient.SqlCommand
                ' This is the third reset, for the GL payment save, which is the last table
                ' handled.
                cmdUpdate = New SqlClient.SqlCommand
                cmdDelete = New SqlClient.SqlCommand

                'Insert Command
                With cmdInsert
                    .Connection = Connection
                    .CommandType = CommandType.StoredProcedure
                    .CommandText = SU.Procedures.Insert.ApRequisitions_GLPmt.ToString
                    .Parameters.Add(New System.Data.SqlClient.SqlParameter("@RETURN_VALUE", System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Current, Nothing))
                    ' Taken from each GL payment row's own ApRequisitionOtherKey, which the
                    ' relation's cascade keeps in line with a changed parent key, rather than from
                    ' the header row.
                    .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.ApRequisitionOtherKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ApRequisitionOtherKey.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.VendorKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.VendorKey.ToString, DataRowVersion.Current, Nothing))
                    ' GLAccount here allows 40 characters, compared with the 30 of ProGLAccount on
                    ' charge rows.
                    .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.GLAccount.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.GLAccount.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.PceKey.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PceKey.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New System.Data.SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
                End With

                'Update Command
                With cmdUpdate
                    .Connection = Connection
                    .CommandType = CommandType.StoredProcedure
                    .CommandText = SU.Procedures.Update.ApRequisitions_GLPmt.ToString
                    .Parameters.Add(New System.Data.SqlClient.SqlParameter("@RETURN_VALUE", System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Current, Nothing))
                    ' The update identifies the GL payment row by ApReqGLPmtKey. It also resends
                    ' the row's charge key, vendor, account and PceKey.
                    .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.ApReqGLPmtKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ApReqGLPmtKey.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.ApRequisitionOtherKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ApRequisitionOtherKey.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.VendorKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.VendorKey.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.GLAccount.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.GLAccount.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.PceKey.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PceKey.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_" & SU.Fields.RecordKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.RecordKey.ToString, DataRowVersion.Original, Nothing))
                    .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_" & SU.Fields.LastUpdate.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.LastUpdate.ToString, DataRowVersion.Original, Nothing))
                    .Parameters.Add(New System.Data.SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
                End With

                'Delete Command
                With cmdDelete
                    .Connection = Connection
                    .CommandType = CommandType.StoredProcedure
                    .CommandText = SU.Procedures.Delete.ApRequisitions_GLPmt.ToString
                    .Parameters.Add(New System.Data.SqlClient.SqlParameter("@RETURN_VALUE", System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Current, Nothing))
                    ' Delete needs only ApReqGLPmtKey plus the original pair and the user key.
                    .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.ApReqGLPmtKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ApReqGLPmtKey.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_" & SU.Fields.RecordKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.RecordKey.ToString, DataRowVersion.Original, Nothing))
                    .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_" & SU.Fields.LastUpdate.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.LastUpdate.ToString, DataRowVersion.Original, Nothing))
                    .Parameters.Add(New System.Data.SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
                End With

                'Update the dataset with any insert/update/deletes
                SqlHelper.UpdateDataset(cmdInsert, cmdDelete, cmdUpdate, ds, SU.Tables.ApRequisitions_GLPmt.ToString)
            End If
        Catch ex As Exception
            ' Any exception from any step replaces the result with what SystemExceptionMessage
            ' builds, and the saves after the failing one are skipped. That covers a missing table
            ' or column, a constraint error when adding the relation, or a database error.
            US = SystemExceptionMessage(ex)
        Finally
            ' Connection is never Nothing here, because it is created with New before the Try. The
            ' state check means Close runs only when the connection was actually opened.
            If Connection IsNot Nothing AndAlso Connection.State <> ConnectionState.Closed Then
                Connection.Close()
            End If
            ' The connection is disposed whether or not it was closed just above, so the object is
            ' not reusable once this method returns.
            Connection.Dispose()
        End Try
        ' On success, US is still the UpdateResults built with 0 and an empty string at the start,
        ' because only the Catch replaces it.
        Return US
    End Function
End Class
