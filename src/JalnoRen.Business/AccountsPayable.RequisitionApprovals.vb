' Saves accounts-payable changes held in a DataSet back to the database through stored procedures.
' Purchase order headers and requisition approval details are handed as prepared insert, update
' and delete commands to UpdateDataset for table 0 of the DataSet. Requisition approval notes and
' approval flags are instead saved row by row through ExecuteStoredProcedure and GetDataSet, and
' rows returned by the approval call are merged back into the caller's DataSet. Each public method
' opens its own connection and returns an UpdateResults that starts as (0, "") and is replaced by
' SystemExceptionMessage when an exception is caught. Option Compare Text makes every string =
' test in this file ignore letter case.
Option Compare Text

#Region " Imports "

Imports System.Data.SqlClient
Imports JalnoRen.Data.SqlHelper
Imports NortaNix
Imports NortaNix.SU
Imports EVDEREL.EVDERELCommon
Imports EVDEREL.EVDERELDateTimeStrings
Imports EVDEREL.EVDERELMisc
Imports EVDEREL.EVDERELStrings

#End Region

Partial Public Class AccountsPayable
    Inherits SasBusiness

#Region " Saves "


    ''' <summary>
    ''' Builds one insert, one update and one delete command for purchase order headers and hands
    ''' them to UpdateDataset together with the name of the DataSet's first table. Only that table
    ''' is saved; any other tables in ds are ignored here. No transaction is opened in this method,
    ''' so nothing is rolled back here if UpdateDataset fails part way.
    ''' </summary>
    Private Function APPurchaseOrdersHeaderSave(ByVal ds As DataSet) As UpdateResults

        Dim sqlConnection As New SqlClient.SqlConnection(ConnectionString())

        Dim insertCommand As New SqlClient.SqlCommand()
        Dim updateCommand As New SqlClient.SqlCommand()
        Dim deleteCommand As New SqlClient.SqlCommand()
        ' Stays (0, "") unless the Catch replaces it; callers elsewhere in this class treat an
        ' ErrorNumber of 0 as no error.
        Dim results As New UpdateResults(0, "")

        Try

#Region " APPurchaseOrdersHeader "

            'Insert
            With insertCommand
                .Connection = sqlConnection
                .CommandType = CommandType.StoredProcedure
                .CommandText = Procedures.Insert.APPurchaseOrderHeaders_Insert.ToString
                ' The return-value parameter has an empty source column, so it is never filled
                ' from a row and only receives the procedure's integer return code.
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, _
                                   False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                ' Each input parameter names its DataRow column as the source column, so the value
                ' is read from the row being saved; the insert sends no APPurchaseOrderHeaderKey,
                ' while the update and delete commands do.
                .Parameters.Add(New SqlParameter("@" & Fields.APVendorContactKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, _
                                   False, CType(0, Byte), CType(0, Byte), Fields.APVendorContactKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.ManufacturingUnitsKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, _
                                   False, CType(0, Byte), CType(0, Byte), Fields.ManufacturingUnitsKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.APPurchaseTermsKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, _
                                   False, CType(0, Byte), CType(0, Byte), Fields.APPurchaseTermsKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.APShipMethodKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, _
                                   False, CType(0, Byte), CType(0, Byte), Fields.APShipMethodKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.APPurchaseOrderHeaderNumber.ToString, SqlDbType.VarChar, 15, ParameterDirection.Input, _
                                   False, CType(0, Byte), CType(0, Byte), Fields.APPurchaseOrderHeaderNumber.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.VendorOrderNumber.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, _
                                   False, CType(0, Byte), CType(0, Byte), Fields.VendorOrderNumber.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.DateOrdered.ToString, SqlDbType.Date, 10, ParameterDirection.Input, _
                                   False, CType(0, Byte), CType(0, Byte), Fields.DateOrdered.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.DateRecieved.ToString, SqlDbType.Date, 10, ParameterDirection.Input, _
                                   False, CType(0, Byte), CType(0, Byte), Fields.DateRecieved.ToString, DataRowVersion.Current, Nothing))
                ' Unlike the column-bound parameters, this one carries a fixed value, the current
                ' user key read once when the command is built, and it is the same for every row
                ' in the batch.
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, _
                                    False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

            'Modified
            With updateCommand
                .Connection = sqlConnection
                .CommandType = CommandType.StoredProcedure
                .CommandText = Procedures.Update.APPurchaseOrderHeaders_Update.ToString
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, _
                                   False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                ' The update command sends the header key plus the same nine data columns as the
                ' insert, followed by the record stamp values below.
                .Parameters.Add(New SqlParameter("@" & Fields.APPurchaseOrderHeaderKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, _
                                   False, CType(0, Byte), CType(0, Byte), Fields.APPurchaseOrderHeaderKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.APVendorContactKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, _
                                   False, CType(0, Byte), CType(0, Byte), Fields.APVendorContactKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.ManufacturingUnitsKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, _
                                   False, CType(0, Byte), CType(0, Byte), Fields.ManufacturingUnitsKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.APPurchaseTermsKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, _
                                   False, CType(0, Byte), CType(0, Byte), Fields.APPurchaseTermsKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.APShipMethodKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, _
                                   False, CType(0, Byte), CType(0, Byte), Fields.APShipMethodKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.APPurchaseOrderHeaderNumber.ToString, SqlDbType.VarChar, 15, ParameterDirection.Input, _
                                   False, CType(0, Byte), CType(0, Byte), Fields.APPurchaseOrderHeaderNumber.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.VendorOrderNumber.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, _
                                   False, CType(0, Byte), CType(0, Byte), Fields.VendorOrderNumber.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.DateOrdered.ToString, SqlDbType.Date, 10, ParameterDirection.Input, _
                                   False, CType(0, Byte), CType(0, Byte), Fields.DateOrdered.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.DateRecieved.ToString, SqlDbType.Date, 10, ParameterDirection.Input, _
                                   False, CType(0, Byte), CType(0, Byte), Fields.DateRecieved.ToString, DataRowVersion.Current, Nothing))

                ' These two parameters read DataRowVersion.Original, so they carry the record key
                ' and modified date as first loaded into the row rather than any edited values.
                .Parameters.Add(New SqlParameter("@Original_" & Fields.RecordKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, _
                                   False, CType(0, Byte), CType(0, Byte), Fields.RecordKey.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & Fields.RecordModifiedDate.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, _
                                   False, CType(0, Byte), CType(0, Byte), Fields.RecordModifiedDate.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, _
                                    False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

            'Deleted
            With deleteCommand
                .Connection = sqlConnection
                .CommandType = CommandType.StoredProcedure
                ' The delete command needs only the key, the original record stamp and the current
                ' user; no data columns are sent.
                .CommandText = Procedures.Delete.APPurchaseOrderHeaders_Delete.ToString
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, _
                                   False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.APPurchaseOrderHeaderKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, _
                                   False, CType(0, Byte), CType(0, Byte), Fields.APPurchaseOrderHeaderKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & Fields.RecordKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, _
                                   False, CType(0, Byte), CType(0, Byte), Fields.RecordKey.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & Fields.RecordModifiedDate.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, _
                                   False, CType(0, Byte), CType(0, Byte), Fields.RecordModifiedDate.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, _
                                    False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

#End Region

            ' Opened inside the Try, after all commands are configured, so a failed open is
            ' reported through results rather than thrown to the caller.
            sqlConnection.Open()

            'This will only update this table in the dataset
            UpdateDataset(insertCommand, deleteCommand, updateCommand, ds, ds.Tables(0).TableName)

        Catch ex As Exception
            ' Any exception, from building parameters through UpdateDataset, is turned into the
            ' returned UpdateResults instead of propagating.
            results = SystemExceptionMessage(ex)
        Finally
            ' Close is called only when the connection is not already closed, and Dispose runs in
            ' every case, including after an early failure.
            If sqlConnection IsNot Nothing AndAlso sqlConnection.State <> ConnectionState.Closed Then
                sqlConnection.Close()
            End If
            sqlConnection.Dispose()
        End Try
        Return results
    End Function

    ''' <summary>
    ''' Walks the rows of table 0 and, for each Modified row, inserts, updates or deletes an
    ''' approval note, then records an approval when a flag is set. selectParameters must hold at
    ''' least one element whenever a row has a flag set; otherwise the index error is caught and
    ''' returned as results. Rows returned by the approval procedure are added to ds under the
    ''' APRequisitionApprovals table name.
    ''' </summary>
    Public Function ApRequisitionApprovalsSave(ByVal ds As DataSet, ByVal selectParameters() _
        As SqlClient.SqlParameter) As UpdateResults

        Dim results As New UpdateResults(0, "")
        Dim o As New SqlConnection(ConnectionString())
        Try

            Dim di As DataRow
            Dim ipbArgs() As SqlClient.SqlParameter
            Dim upArgs() As SqlClient.SqlParameter
            Dim upbArgs() As SqlClient.SqlParameter
            Dim selectArgs() As SqlClient.SqlParameter
            Dim dsTemp As DataSet

            ' The connection is opened before the loop and closed in Finally, including when a
            ' failing row causes an early Return.
            o.Open()

            ' Only rows in the Modified state are handled; Added, Deleted and Unchanged rows are
            ' skipped, so a new approval is expected to arrive as a modified row whose approval
            ' key is still null.
            For Each di In ds.Tables(0).Rows
                If di.RowState = DataRowState.Modified Then
                    ' A null approval key means no approval record exists yet, so the only
                    ' possible action is an insert.
                    If di.Item(Fields.APRequisitionApprovalKey.ToString) Is System.DBNull.Value Then
                        ' A blank note on a row without a key inserts nothing, but the
                        ' approval-flag step further down still runs for that row.
                        If Not StringValue(di, Fields.ApprovalNote.ToString) = "" Then
                            'Insert
                            Dim args(2) As SqlClient.SqlParameter
                            args(0) = New SqlClient.SqlParameter("@" & Fields.APRequisitionKey.ToString, di.Item(Fields.APRequisitionKey.ToString))
                            args(1) = New SqlClient.SqlParameter("@" & Fields.ApprovalNote.ToString, di.Item(Fields.ApprovalNote.ToString))
                            args(2) = New SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)
                            ipbArgs = args
                            results = ExecuteStoredProcedure(Procedures.Insert.APRequisitionApprovals_Insert.ToString, CType(ipbArgs, SqlClient.SqlParameter()))
                            ' The first failing call ends the whole save: rows already processed
                            ' stay written and later rows are not visited.
                            If results.ErrorNumber <> 0 Then Return results
                        End If
                    Else
                        ' The note is compared as text between the Original and Current versions.
                        ' DBNull gives "" from ToString, so null to blank is no change, and under
                        ' Option Compare Text a change from "ok" to "OK" is also no change, so
                        ' nothing is written in either case.
                        If Not di.Item(Fields.ApprovalNote.ToString, DataRowVersion.Original).ToString = _
                            di.Item(Fields.ApprovalNote.ToString, DataRowVersion.Current).ToString Then
                            'Modified
                            If StringValue(di, Fields.ApprovalNote.ToString) = "" Then
                                'This if statement will check to see if the ApprovalNote field has been set to blank if so then Delete is called.
                                Dim args(3) As SqlClient.SqlParameter
                                ' The Original_ parameters here are read from the row's Current
                                ' version, since Item without a version returns Current for a
                                ' modified row; this differs from the adapter commands above,
                                ' which read DataRowVersion.Original.
                                args(0) = New SqlClient.SqlParameter("@" & Fields.APRequisitionApprovalKey.ToString, di.Item(Fields.APRequisitionApprovalKey.ToString))
                                args(1) = New SqlClient.SqlParameter("@Original_" & Fields.RecordKey.ToString, di.Item(Fields.RecordKey.ToString))
                                args(2) = New SqlClient.SqlParameter("@Original_" & Fields.RecordModifiedDate.ToString, di.Item(Fields.RecordModifiedDate.ToString))
                                args(3) = New SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)
                                upArgs = args
                                results = ExecuteStoredProcedure(Procedures.Delete.APRequisitionApprovals_Delete.ToString, CType(upArgs, SqlClient.SqlParameter()))
                                If results.ErrorNumber <> 0 Then Return results
                            Else
                                ' A changed, non-blank note is sent as an update carrying the key,
                                ' the new note and the record stamp values.
                                Dim args(4) As SqlClient.SqlParameter
                                args(0) = New SqlClient.SqlParameter("@" & Fields.APRequisitionApprovalKey.ToString, di.Item(Fields.APRequisitionApprovalKey.ToString))
                                args(1) = New SqlClient.SqlParameter("@" & Fields.ApprovalNote.ToString, di.Item(Fields.ApprovalNote.ToString))
                                args(2) = New SqlClient.SqlParameter("@Original_" & Fields.RecordKey.ToString, di.Item(Fields.RecordKey.ToString))
                                args(3) = New SqlClient.SqlParameter("@Original_" & Fields.RecordModifiedDate.ToString, di.Item(Fields.RecordModifiedDate.ToString))
                                args(4) = New SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)
                                upbArgs = args
                                results = ExecuteStoredProcedure(Procedures.Update.APRequisitionApprovals_Update.ToString, CType(upbArgs, SqlClient.SqlParameter()))
                                If results.ErrorNumber <> 0 Then Return results
                            End If
                        End If
                    End If
                    'if an approval flag is set then we need to call the stored procedure
                    If BooleanValue(di, Fields.ApprovedAlternateUserDisplay.ToString) Or BooleanValue(di, Fields.Approved.ToString) Then
                        ' This step runs for every modified row with either flag true, whether or
                        ' not its note changed. The table name picks the parameter shape: for the
                        ' details table, selectParameters(0) supplies the approval user and the
                        ' current user is sent as the alternate; otherwise the current user is
                        ' sent under selectParameters(0)'s name.
                        If ds.Tables(0).TableName = Procedures.Select.APRequisitionApprovalDetails_Select.ToString Then
                            Dim args(3) As SqlClient.SqlParameter
                            args(0) = New SqlClient.SqlParameter("@" & Fields.APRequisitionKey.ToString, di.Item(Fields.APRequisitionKey.ToString))
                            ' Only the Approved value is sent; ApprovedAlternateUserDisplay only
                            ' decides whether the call is made, so a row with just that flag true
                            ' sends Approved as False.
                            args(1) = New SqlClient.SqlParameter("@" & Fields.Approved.ToString, BooleanValue(di, Fields.Approved.ToString))
                            args(2) = New SqlClient.SqlParameter("@ApprovalUserKey", selectParameters(0).Value)
                            args(3) = New SqlClient.SqlParameter("@AlternateApprovalUserKey", SystemSettings.CurrentUserKey)
                            selectArgs = args
                        Else
                            Dim args(2) As SqlClient.SqlParameter
                            args(0) = New SqlClient.SqlParameter("@" & Fields.APRequisitionKey.ToString, di.Item(Fields.APRequisitionKey.ToString))
                            args(1) = New SqlClient.SqlParameter("@" & Fields.Approved.ToString, BooleanValue(di, Fields.Approved.ToString))
                            ' Only the parameter name is taken from selectParameters(0); its value
                            ' is replaced with the current user key.
                            args(2) = New SqlClient.SqlParameter(selectParameters(0).ParameterName, SystemSettings.CurrentUserKey)
                            selectArgs = args
                        End If
                        ' GetDataSet is used for this update procedure so the rows it returns can
                        ' be captured; no ErrorNumber is checked on this call.
                        dsTemp = GetDataSet(Procedures.Update.Update_APRequisitionApprovalApproval.ToString, CType(selectArgs, SqlClient.SqlParameter()))
                        ' The returned rows are used only when exactly one table with at least one
                        ' row comes back; anything else is silently ignored.
                        If Not dsTemp Is Nothing Then
                            If Not dsTemp.Tables Is Nothing Then
                                If dsTemp.Tables.Count = 1 Then
                                    If dsTemp.Tables(0).Rows.Count > 0 Then
                                        ' Renaming the result table lets the following test find
                                        ' and merge it under the same name on every pass through
                                        ' the loop.
                                        dsTemp.Tables(0).TableName = Tables.APRequisitionApprovals.ToString
                                        ' The first approving row adds a copy of the result table
                                        ' and later rows merge into it. Copy is needed because a
                                        ' DataTable can belong to only one DataSet, and Merge
                                        ' matches rows by primary key when one is defined,
                                        ' otherwise appends them. Tables are added to ds itself,
                                        ' not to table 0, so the For Each over table 0's rows is
                                        ' not disturbed.
                                        If ds.Tables.IndexOf(Tables.APRequisitionApprovals.ToString) < 0 Then
                                            ds.Tables.Add(dsTemp.Tables(0).Copy())
                                        Else
                                            ds.Tables(Tables.APRequisitionApprovals.ToString).Merge(dsTemp.Tables(0).Copy())
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            Next di

        Catch ex As Exception
            ' Exceptions raised anywhere in the loop, including a missing selectParameters
            ' element, are returned as results; earlier stored procedure calls are not undone.
            results = SystemExceptionMessage(ex)
        Finally
            ' The connection is closed if it is still open and then disposed, on both the normal
            ' and the early-return paths.
            If o IsNot Nothing AndAlso o.State <> ConnectionState.Closed Then
                o.Close()
            End If
            o.Dispose()
        End Try
        Return results
    End Function

    ''' <summary>
    ''' Saves requisition approval detail rows from table 0 through UpdateDataset inside one
    ''' transaction. Only the update command is given a procedure and parameters; the insert and
    ''' delete commands are passed as empty commands. Either every row write is committed or, on any
    ''' exception, the transaction is rolled back.
    ''' </summary>
    Public Function ApRequisitionApprovalDetailsSave(ByVal ds As DataSet) As UpdateResults

        Dim sqlConnection As New SqlClient.SqlConnection(ConnectionString())
        ' Starts as Nothing so the Catch can tell whether a transaction was ever begun before it
        ' tries a rollback.
        Dim t As SqlTransaction = Nothing
        Dim insertCommand As New SqlClient.SqlCommand()
        Dim updateCommand As New SqlClient.SqlCommand()
        Dim deleteCommand As New SqlClient.SqlCommand()
        Dim results As New UpdateResults(0, "")

        Try

#Region " APRequisitionApprovalDetails "

            'Modified
            With updateCommand
                .Connection = sqlConnection
                ' Assigned while t is still Nothing; the real transaction is attached after
                ' BeginTransaction, because SqlCommand will not run on a connection with a pending
                ' transaction unless its Transaction matches it.
                .Transaction = t
                .CommandType = CommandType.StoredProcedure
                .CommandText = Procedures.Update.APRequisitionApprovalDetails_Update.ToString
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, _
                                   False, 0, 0, "", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.APRequisitionApprovalDetailKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, _
                                   False, 0, 0, Fields.APRequisitionApprovalDetailKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.APRequisitionKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, _
                                   False, 0, 0, Fields.APRequisitionKey.ToString, DataRowVersion.Current, Nothing))
                ' The two approval flags are sent as Bit values taken from the row's current
                ' columns.
                .Parameters.Add(New SqlParameter("@" & Fields.DetailApproved.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, _
                                   False, 0, 0, Fields.DetailApproved.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.BudgetApproved.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, _
                                   False, 0, 0, Fields.BudgetApproved.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.GLChartOfAccountKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, _
                                   False, 0, 0, Fields.GLChartOfAccountKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.APVariableExpenseKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, _
                                   False, 0, 0, Fields.APVariableExpenseKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.SortOrder.ToString, SqlDbType.Int, 10, ParameterDirection.Input, _
                                   False, 0, 0, Fields.SortOrder.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.VariableExpenseCode.ToString, SqlDbType.VarChar, 30, ParameterDirection.Input, _
                                   False, 0, 0, Fields.VariableExpenseCode.ToString, DataRowVersion.Current, Nothing))
                ' Amount, VariableExpenseAmount and BudgetAmount are sent as Decimal values read
                ' from their matching columns.
                .Parameters.Add(New SqlParameter("@" & Fields.Amount.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, _
                                   False, 0, 0, Fields.Amount.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.VariableExpenseAmount.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, _
                                   False, 0, 0, Fields.VariableExpenseAmount.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.Description.ToString, SqlDbType.VarChar, 1000, ParameterDirection.Input, _
                                   False, 0, 0, Fields.Description.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.BudgetAmount.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, _
                                   False, 0, 0, Fields.BudgetAmount.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.GLAccountNumber.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, _
                                   False, 0, 0, Fields.GLAccountNumber.ToString, DataRowVersion.Current, Nothing))

                ' The record stamp is read from the Original row version; the modified date is
                ' sent as SmallDateTime, which holds values only to the minute.
                .Parameters.Add(New SqlParameter("@Original_" & Fields.RecordKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, _
                                   False, 0, 0, Fields.RecordKey.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & Fields.RecordModifiedDate.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, _
                                   False, 0, 0, Fields.RecordModifiedDate.ToString, DataRowVersion.Original, Nothing))
                ' The current user key is fixed when the command is built and is sent unchanged
                ' for every row.
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, _
                                    False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

#End Region

            sqlConnection.Open()
            ' The transaction can only begin once the connection is open, which is why the Open
            ' call comes first.
            t = sqlConnection.BeginTransaction()
            ' Without this assignment the update command would still hold Nothing and would fail
            ' once UpdateDataset executes it.
            updateCommand.Transaction = t

            'This will only update this table in the dataset
            UpdateDataset(insertCommand, deleteCommand, updateCommand, ds, ds.Tables(0).TableName)

            ' Commit is reached only when UpdateDataset returns without an exception.
            If t IsNot Nothing Then
                t.Commit()
            End If

        Catch ex As Exception
            results = SystemExceptionMessage(ex)
            ' The rollback undoes every row written during this call, so the details table is
            ' saved as a whole or not at all.
            If t IsNot Nothing Then
                t.Rollback()
            End If
        Finally
            ' Close and Dispose run after either the commit or the rollback, so the connection is
            ' released on every path.
            If sqlConnection IsNot Nothing AndAlso sqlConnection.State <> ConnectionState.Closed Then
                sqlConnection.Close()
            End If
            sqlConnection.Dispose()
        End Try
        Return results
    End Function
#End Region


End Class
