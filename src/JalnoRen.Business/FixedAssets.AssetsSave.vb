' Saves one fixed asset held in a DataSet to SQL Server through stored procedures, along with its
' account, custom-field and custom-user tables, all inside one serializable transaction. The asset
' table (the DataSet's first table) is saved first. Before that, a stored pre-existing record is
' deleted when the asset row's pre_exist flag has gone from true to false. Child tables are saved
' only afterwards and receive the asset key read back from the saved row. UpdateOption.Full saves
' every child group; otherwise the DataGroup values "General", "AcquisitionDepreciation" and
' "CustomFields" each select their own group. Option Compare Text makes those string comparisons
' case-insensitive, so "general" matches as well; any exception rolls the whole save back and is
' returned as the result.
Option Compare Text

Imports NortaNix
Imports EVDEREL
Imports JalnoRen.Data

Partial Public Class FixedAssets
    Inherits SasBusiness

#Region " Save FA only "

#Region " Save New or Update "

    ''' <summary>
    ''' Check the supplied dataset for changes and then persist them to the database.
    ''' </summary>
    ''' <param name="ds">DataSet</param>
    ''' <returns>NortaNix.UpdateResults</returns>
    Private Function FaAssetsSave(ByVal ds As DataSet, ByVal DataGroup As String, ByVal FormName As String, Optional ByVal UpdateOption As SasControls.UpdateOptions = SasControls.UpdateOptions.Full) As NortaNix.UpdateResults

        ' The connection is created here but opened inside the Try, so a failure to open is caught
        ' and reported through the returned result instead of escaping the method.
        Dim Connection As New SqlClient.SqlConnection(ConnectionString)
        ' Stays Nothing until BeginTransaction succeeds, which is how the Catch block tells
        ' whether there is anything to roll back.
        Dim Transaction As SqlClient.SqlTransaction = Nothing

        ' These three command variables are reassigned for each table group below, so every group
        ' gets its own freshly built insert, update and delete commands on the same connection and
        ' transaction.
        Dim InsertCommand As New SqlClient.SqlCommand
        Dim UpdateCommand As New SqlClient.SqlCommand
        Dim DeleteCommand As New SqlClient.SqlCommand

        ' The default success result. It is returned unchanged unless AssetTransactionsSave
        ' replaces it or an exception replaces it with an error message.
        Dim UpdateResult As New NortaNix.UpdateResults(0, "")

        Try

            'Open Connection
            Connection.Open()
            ' Serializable isolation holds range locks until the commit at the end. The pre-exist
            ' delete, the asset save and every child save therefore see and commit one consistent
            ' state, or are all undone together.
            Transaction = Connection.BeginTransaction(IsolationLevel.Serializable)

            ' Fires only for a first asset row that is Modified, whose current pre_exist reads
            ' false and whose original pre_exist was true. Example: loaded with pre_exist = True
            ' and saved with it cleared takes this branch; a newly added row, or one still
            ' flagged, skips it. An empty first table makes Rows(0) throw, which ends in the Catch
            ' with a rollback.
            If ds.Tables(0).Rows(0).RowState = DataRowState.Modified AndAlso Not EVDEREL.EVDERELMisc.BooleanValue(ds, SU.Fields.pre_exist.ToString) AndAlso ToBoolean(ds.Tables(0).Rows(0)(SU.Fields.pre_exist.ToString, DataRowVersion.Original)) Then
                'Delete original
                Dim OriginalRow As DataRow = GetDataRow(SU.Procedures.Select.faassets.ToString, "@Key", ds.Tables(0).Rows(0)(SU.Fields.asset_key.ToString))
                ' When the stored record can no longer be found, the delete is skipped silently
                ' and the save goes on.
                If OriginalRow IsNot Nothing Then
                    ' The values come from the freshly read stored row, not from the DataSet. The
                    ' session key is taken from that row's pre_exist_session_key, and its stored
                    ' sysadmin_key and last_maint_date_time are passed as the Original_ values.
                    Dim val() As SqlClient.SqlParameter = New SqlClient.SqlParameter() { _
                              New SqlClient.SqlParameter("@" & SU.Fields.asset_key.ToString, OriginalRow(SU.Fields.asset_key.ToString)), _
                              New SqlClient.SqlParameter("@" & SU.Fields.session_key.ToString, OriginalRow(SU.Fields.pre_exist_session_key.ToString)), _
                              New SqlClient.SqlParameter("@Original_" & SU.Fields.sysadmin_key.ToString, OriginalRow(SU.Fields.sysadmin_key.ToString)), _
                              New SqlClient.SqlParameter("@Original_" & SU.Fields.last_maint_date_time.ToString, OriginalRow(SU.Fields.last_maint_date_time.ToString)), _
                              New SqlClient.SqlParameter("@CurrentUserKey", NortaNix.SystemSettings.CurrentUserKey)}
                    ' Runs on the open transaction, so this delete is undone if any later step of
                    ' the save fails.
                    SqlHelper.ExecuteNonQuery(Transaction, CommandType.StoredProcedure, SU.Procedures.Delete.faassetspreexist.ToString, val)
                End If
            End If


            ' Insert command for new asset rows. It carries no asset_key parameter, unlike the
            ' update and delete commands, so the key of a new asset is not sent from the DataSet.
            With InsertCommand
                .Connection = Connection
                .Transaction = Transaction
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Insert.faassets.ToString
                ' A return-value parameter that receives the stored procedure's return code;
                ' nothing later in this method reads it.
                .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                ' Each column parameter names a source column with DataRowVersion.Current, so a
                ' data adapter fills it from that column of the row being saved. The Nothing value
                ' given here is never what gets sent.
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.asset_number.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.asset_number.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.asset_sub_number.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.asset_sub_number.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.category.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.category.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.department.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.department.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.fund.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.fund.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.location.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.location.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.condition.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.condition.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.model.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.model.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.asset_status.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.asset_status.ToString, DataRowVersion.Current, Nothing))
                ' SqlParameter sends at most Size characters for VarChar, so a 30-character
                ' description reaches the procedure as its first 20 characters. The same limit
                ' applies to the 40, 50 and 25 sizes below.
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.asset_description.ToString, SqlDbType.VarChar, 20, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.asset_description.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.serial_number.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.serial_number.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.aquisition_date.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.aquisition_date.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.in_service_date.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.in_service_date.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.inventory_number_required.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.inventory_number_required.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.manufacturer.ToString, SqlDbType.VarChar, 50, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.manufacturer.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.model_number.ToString, SqlDbType.VarChar, 25, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.model_number.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.reference_number.ToString, SqlDbType.VarChar, 25, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.reference_number.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.acquisition_amount.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.acquisition_amount.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.capitalization_amount.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.capitalization_amount.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.depreciation_method.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.depreciation_method.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.salvage_value_amount.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.salvage_value_amount.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.depreciation_life_months.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.depreciation_life_months.ToString, DataRowVersion.Current, Nothing))
                ' Has no source column, so every inserted row receives the same fixed value, the
                ' current user key read when the command is built.
                .Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))

                ' Looked up from the vendors table, not the asset table. The parameter is added
                ' only for a key above zero, so a zero or negative key leaves @vendor_key out of
                ' the call entirely.
                Dim vendorKey As Integer = EVDEREL.EVDERELNumbers.IntegerValue(ds, SU.Tables.vendors.ToString, SU.Fields.vendor_key.ToString)
                If vendorKey > 0 Then .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.vendor_key.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, vendorKey))

                ' Follows the same rule as the vendor key: a currency key of zero or less means no
                ' @currency_type_key parameter is sent.
                Dim CurrencyKey As Integer = EVDEREL.EVDERELNumbers.IntegerValue(ds, SU.Tables.currency_types.ToString, SU.Fields.currency_type_key.ToString)
                If CurrencyKey > 0 Then .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.currency_type_key.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, CurrencyKey))
            End With

            ' Update command for modified asset rows. It identifies the row by asset_key and sends
            ' every editable column again.
            With UpdateCommand
                .Connection = Connection
                .Transaction = Transaction
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Update.faassets.ToString
                .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.asset_key.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.asset_key.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.asset_number.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.asset_number.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.asset_sub_number.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.asset_sub_number.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.category.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.category.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.department.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.department.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.fund.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.fund.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.location.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.location.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.condition.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.condition.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.model.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.model.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.asset_status.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.asset_status.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.asset_description.ToString, SqlDbType.VarChar, 20, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.asset_description.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.serial_number.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.serial_number.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.aquisition_date.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.aquisition_date.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.in_service_date.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.in_service_date.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.inventory_number_required.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.inventory_number_required.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.manufacturer.ToString, SqlDbType.VarChar, 50, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.manufacturer.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.model_number.ToString, SqlDbType.VarChar, 25, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.model_number.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.reference_number.ToString, SqlDbType.VarChar, 25, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.reference_number.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.acquisition_amount.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.acquisition_amount.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.capitalization_amount.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.capitalization_amount.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.depreciation_method.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.depreciation_method.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.salvage_value_amount.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.salvage_value_amount.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.depreciation_life_months.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.depreciation_life_months.ToString, DataRowVersion.Current, Nothing))
                ' Bound to DataRowVersion.Original, so the procedure receives the sysadmin_key and
                ' last_maint_date_time the row had when loaded, not any edited value.
                .Parameters.Add(New SqlClient.SqlParameter("@Original_" & SU.Fields.sysadmin_key.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.sysadmin_key.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@Original_" & SU.Fields.last_maint_date_time.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.last_maint_date_time.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
            End With

            ' Delete command for removed asset rows. It sends only the key, the two Original_
            ' values and the user key.
            With DeleteCommand
                .Connection = Connection
                .Transaction = Transaction
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Delete.faassets.ToString
                .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.asset_key.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.asset_key.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@Original_" & SU.Fields.sysadmin_key.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.sysadmin_key.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@Original_" & SU.Fields.last_maint_date_time.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.last_maint_date_time.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
            End With

            ' Saves the asset table before any child table, so the asset row holds its post-save
            ' values when AssetKey is read next.
            SqlHelper.UpdateDataset(InsertCommand, DeleteCommand, UpdateCommand, ds, ds.Tables(0).TableName)

            ' Child saves run only while the first table still has rows.
            If ds.Tables(0).Rows.Count > 0 Then
                ' Read after the asset save, so any key written back into the row by the insert is
                ' the key every child insert below receives.
                Dim AssetKey As Integer = EVDEREL.EVDERELNumbers.IntegerValue(ds, SU.Fields.asset_key.ToString)

                'Accounts
                If DataGroup = "General" Or DataGroup = "AcquisitionDepreciation" Or UpdateOption = SasControls.UpdateOptions.Full Then

                    ' Replacing the asset commands with new objects keeps the asset parameters
                    ' from leaking into the account procedures.
                    InsertCommand = New SqlClient.SqlCommand
                    UpdateCommand = New SqlClient.SqlCommand
                    DeleteCommand = New SqlClient.SqlCommand

                    With InsertCommand
                        .Connection = Connection
                        .Transaction = Transaction
                        .CommandType = CommandType.StoredProcedure
                        .CommandText = SU.Procedures.Insert.faaccounts.ToString
                        .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                        ' Given a fixed value instead of a source column, so every account row
                        ' inserted in this call is tied to AssetKey, whatever asset_key its own
                        ' row holds.
                        .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.asset_key.ToString, AssetKey))
                        .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.asset_account_type.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.asset_account_type.ToString, DataRowVersion.Current, Nothing))
                        ' Inserts send the account number as text, while the update below sends
                        ' account_number_key as an integer instead.
                        .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.account_number.ToString, SqlDbType.VarChar, 50, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.account_number.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.account_percentage.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.account_percentage.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.active.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.active.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
                    End With

                    With UpdateCommand
                        .Connection = Connection
                        .Transaction = Transaction
                        .CommandType = CommandType.StoredProcedure
                        .CommandText = SU.Procedures.Update.faaccounts.ToString
                        .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                        ' Updates are matched on account_key and also send the row's own asset_key
                        ' column, unlike the insert.
                        .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.account_key.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.account_key.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.asset_key.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.asset_key.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.asset_account_type.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.asset_account_type.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.account_number_key.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.account_number_key.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.account_percentage.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.account_percentage.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.active.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.active.ToString, DataRowVersion.Current, Nothing))
                        ' These two Original-version values come from the account row as loaded,
                        ' the same pattern the asset update uses.
                        .Parameters.Add(New SqlClient.SqlParameter("@Original_" & SU.Fields.sysadmin_key.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.sysadmin_key.ToString, DataRowVersion.Original, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@Original_" & SU.Fields.last_maint_date_time.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.last_maint_date_time.ToString, DataRowVersion.Original, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
                    End With

                    With DeleteCommand
                        .Connection = Connection
                        .Transaction = Transaction
                        .CommandType = CommandType.StoredProcedure
                        .CommandText = SU.Procedures.Delete.faaccounts.ToString
                        .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                        ' Deletes identify the account only by account_key, plus the Original_
                        ' values and the user key.
                        .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.account_key.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.account_key.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@Original_" & SU.Fields.sysadmin_key.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.sysadmin_key.ToString, DataRowVersion.Original, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@Original_" & SU.Fields.last_maint_date_time.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.last_maint_date_time.ToString, DataRowVersion.Original, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
                    End With

                End If
                ' The asset account group. It needs the commands built above, which is guaranteed
                ' because "General" and Full both satisfy the earlier condition.
                If DataGroup = "General" Or UpdateOption = SasControls.UpdateOptions.Full Then
                    ' FaAccountsSaveAdditional runs on the table before it is saved, so the save
                    ' below works on whatever rows it leaves behind. True and the Asset account
                    ' type are passed for this table.
                    FaAccountsSaveAdditional(ds, SU.Tables.faaccounts.ToString & SU.AdditionalSelectInfo._Asset.ToString, True, SU.LookUpValues.FixedAssetAccountTypes.Asset.ToString)
                    ' The table name is built the same way as in the preceding call, so both steps
                    ' act on the same DataSet table.
                    SqlHelper.UpdateDataset(InsertCommand, DeleteCommand, UpdateCommand, ds, SU.Tables.faaccounts.ToString & SU.AdditionalSelectInfo._Asset.ToString.ToString)
                End If
                ' Saves the four depreciation and amortization account tables with the one shared
                ' set of account commands, one table at a time.
                If DataGroup = "AcquisitionDepreciation" Or UpdateOption = SasControls.UpdateOptions.Full Then
                    FaAccountsSaveAdditional(ds, SU.Tables.faaccounts.ToString & SU.AdditionalSelectInfo._AccumulatedDepreciation.ToString, True, SU.LookUpValues.FixedAssetAccountTypes.AccumulatedDepreciation.ToString)
                    ' The expense table is paired with the AccumulatedDepreciation type but passed
                    ' False, while its accumulated partner above is passed True. The amortization
                    ' pair follows the same True/False split.
                    FaAccountsSaveAdditional(ds, SU.Tables.faaccounts.ToString & SU.AdditionalSelectInfo._AccumulatedDepreciationExpenses.ToString, False, SU.LookUpValues.FixedAssetAccountTypes.AccumulatedDepreciation.ToString)
                    FaAccountsSaveAdditional(ds, SU.Tables.faaccounts.ToString & SU.AdditionalSelectInfo._AccumulatedAmortization.ToString, True, SU.LookUpValues.FixedAssetAccountTypes.AccumulatedAmortization.ToString)
                    FaAccountsSaveAdditional(ds, SU.Tables.faaccounts.ToString & SU.AdditionalSelectInfo._AccumulatedAmortizationCost.ToString, False, SU.LookUpValues.FixedAssetAccountTypes.AccumulatedAmortization.ToString)

                    ' All four tables are prepared before any of them is saved, then saved in the
                    ' same order they were prepared.
                    SqlHelper.UpdateDataset(InsertCommand, DeleteCommand, UpdateCommand, ds, SU.Tables.faaccounts.ToString & SU.AdditionalSelectInfo._AccumulatedDepreciation.ToString)
                    SqlHelper.UpdateDataset(InsertCommand, DeleteCommand, UpdateCommand, ds, SU.Tables.faaccounts.ToString & SU.AdditionalSelectInfo._AccumulatedDepreciationExpenses.ToString)
                    SqlHelper.UpdateDataset(InsertCommand, DeleteCommand, UpdateCommand, ds, SU.Tables.faaccounts.ToString & SU.AdditionalSelectInfo._AccumulatedAmortization.ToString)
                    SqlHelper.UpdateDataset(InsertCommand, DeleteCommand, UpdateCommand, ds, SU.Tables.faaccounts.ToString & SU.AdditionalSelectInfo._AccumulatedAmortizationCost.ToString)

                    ' Asset transactions are saved only for the fixed-asset inquiry form, on the
                    ' same connection and transaction. Their result replaces UpdateResult; the
                    ' commit below still runs whatever that result reports, unless the call
                    ' throws.
                    If FormName = SU.Forms.fixedassetinquiry.ToString Then
                        UpdateResult = AssetTransactionsSave(Connection, Transaction, ds)
                    End If
                End If

                'Custom
                If DataGroup = "CustomFields" Or UpdateOption = SasControls.UpdateOptions.Full Then

                    ' New commands are built again, so this group never inherits account
                    ' parameters even when the account groups ran first.
                    InsertCommand = New SqlClient.SqlCommand
                    UpdateCommand = New SqlClient.SqlCommand
                    DeleteCommand = New SqlClient.SqlCommand

                    With InsertCommand
                        .Connection = Connection
                        .Transaction = Transaction
                        .CommandType = CommandType.StoredProcedure
                        .CommandText = SU.Procedures.Insert.faassetscustom.ToString
                        .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                        ' As with accounts, the insert pins every new custom row to AssetKey, not
                        ' to the row's own asset_key column.
                        .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.asset_key.ToString, AssetKey))
                        .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.faassetscustom_key.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.faassetscustom_key.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
                    End With

                    With UpdateCommand
                        .Connection = Connection
                        .Transaction = Transaction
                        .CommandType = CommandType.StoredProcedure
                        .CommandText = SU.Procedures.Update.faassetscustom.ToString
                        .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                        ' Updates and deletes for custom rows are matched on
                        ' faassetscustom_asset_key instead of on the custom key itself.
                        .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.faassetscustom_asset_key.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.faassetscustom_asset_key.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.asset_key.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.asset_key.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.faassetscustom_key.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.faassetscustom_key.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@Original_" & SU.Fields.sysadmin_key.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.sysadmin_key.ToString, DataRowVersion.Original, Nothing))
                        ' The timestamp is sent as SmallDateTime here, whereas the asset and
                        ' account procedures receive DateTime.
                        .Parameters.Add(New SqlClient.SqlParameter("@Original_" & SU.Fields.last_maint_date_time.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.last_maint_date_time.ToString, DataRowVersion.Original, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
                    End With

                    With DeleteCommand
                        .Connection = Connection
                        .Transaction = Transaction
                        .CommandType = CommandType.StoredProcedure
                        .CommandText = SU.Procedures.Delete.faassetscustom.ToString
                        .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.faassetscustom_asset_key.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.faassetscustom_asset_key.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@Original_" & SU.Fields.sysadmin_key.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.sysadmin_key.ToString, DataRowVersion.Original, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@Original_" & SU.Fields.last_maint_date_time.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.last_maint_date_time.ToString, DataRowVersion.Original, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
                    End With

                    ' DataClearNulls is run on the faassetscustom_key column before the save, so
                    ' the save sees the table as that call leaves it.
                    DataClearNulls(ds, SU.Tables.faassetscustom.ToString, SU.Fields.faassetscustom_key.ToString)
                    ' Saves the custom-field rows before the custom-user rows; both are inside the
                    ' same transaction.
                    SqlHelper.UpdateDataset(InsertCommand, DeleteCommand, UpdateCommand, ds, SU.Tables.faassetscustom.ToString)

                    ' A third command set for the custom user data table, again rebuilt so no
                    ' earlier parameters carry over.
                    InsertCommand = New SqlClient.SqlCommand
                    UpdateCommand = New SqlClient.SqlCommand
                    DeleteCommand = New SqlClient.SqlCommand

                    With InsertCommand
                        .Connection = Connection
                        .Transaction = Transaction
                        .CommandType = CommandType.StoredProcedure
                        .CommandText = SU.Procedures.Insert.faassetscustomuser.ToString
                        .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                        ' Every inserted custom user row is tied to AssetKey through a fixed
                        ' value.
                        .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.asset_key.ToString, AssetKey))
                        .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.custom_key.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.custom_key.ToString, DataRowVersion.Current, Nothing))
                        ' User data longer than 255 characters is cut to its first 255 when sent,
                        ' by the VarChar size rule.
                        .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.custom_user_data.ToString, SqlDbType.VarChar, 255, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.custom_user_data.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
                    End With

                    With UpdateCommand
                        .Connection = Connection
                        .Transaction = Transaction
                        .CommandType = CommandType.StoredProcedure
                        .CommandText = SU.Procedures.Update.faassetscustomuser.ToString
                        .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                        ' Matched on faassetscustomuser_asset_key for both updates and deletes.
                        .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.faassetscustomuser_asset_key.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.faassetscustomuser_asset_key.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.asset_key.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.asset_key.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.custom_key.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.custom_key.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.custom_user_data.ToString, SqlDbType.VarChar, 255, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.custom_user_data.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@Original_" & SU.Fields.sysadmin_key.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.sysadmin_key.ToString, DataRowVersion.Original, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@Original_" & SU.Fields.last_maint_date_time.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.last_maint_date_time.ToString, DataRowVersion.Original, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
                    End With

                    With DeleteCommand
                        .Connection = Connection
                        .Transaction = Transaction
                        .CommandType = CommandType.StoredProcedure
                        .CommandText = SU.Procedures.Delete.faassetscustomuser.ToString
                        .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                        ' The delete sends the row key plus the Original_ sysadmin_key and
                        ' last_maint_date_time and the user key, the same shape as the other
                        ' delete commands.
                        .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.faassetscustomuser_asset_key.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.faassetscustomuser_asset_key.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@Original_" & SU.Fields.sysadmin_key.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.sysadmin_key.ToString, DataRowVersion.Original, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@Original_" & SU.Fields.last_maint_date_time.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.last_maint_date_time.ToString, DataRowVersion.Original, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
                    End With

                    ' DataClearNulls is run on the custom_user_data column before this table is
                    ' saved, mirroring the step for the custom-field table.
                    DataClearNulls(ds, SU.Tables.faassetscustomuser.ToString, SU.Fields.custom_user_data.ToString)
                    ' The last save in the transaction; nothing is committed until it finishes.
                    SqlHelper.UpdateDataset(InsertCommand, DeleteCommand, UpdateCommand, ds, SU.Tables.faassetscustomuser.ToString)

                End If
            End If

            ' Reached only when no step threw, so the pre-exist delete, the asset save, the child
            ' saves and any asset transactions become permanent together.
            Transaction.Commit()

        Catch ex As Exception
            ' Transaction is still Nothing if opening the connection or starting the transaction
            ' failed, and then there is nothing to roll back.
            If Transaction IsNot Nothing Then Transaction.Rollback()
            ' The error result built from the exception replaces any earlier result, including one
            ' returned by AssetTransactionsSave.
            UpdateResult = SystemExceptionMessage(ex)
        Finally
            ' Runs on success and on failure, so the connection is never left open. The state
            ' check skips Close when the connection was never opened.
            If Connection IsNot Nothing AndAlso Connection.State <> ConnectionState.Closed Then
                Connection.Close()
            End If
            ' Dispose runs unconditionally after Close, releasing the connection on every path out
            ' of the Try.
            Connection.Dispose()
        End Try

        ' Returns the default result, the asset transactions result or the exception result,
        ' depending on which path ran.
        Return UpdateResult

    End Function

#End Region

#End Region


End Class
