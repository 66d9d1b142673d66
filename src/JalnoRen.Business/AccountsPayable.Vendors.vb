' Saves a vendor held in a DataSet back to SQL Server through stored procedures and returns an
' UpdateResults whose error number is zero on success. APVendorsSave picks its path from the row
' state of the first row of the first table. A deleted row removes the financial-entity row and
' then the entity row. Any other state saves the entity row, then its financial-entity row, then
' only the child tables of the group named by DataGroup, all in one serializable transaction on
' one connection. The entity key read after the entity save is the parent key for every child row
' written after it, and Option Compare Text makes the DataGroup tests and the alternate-text
' comparison ignore letter case.
Option Compare Text

Imports System.Data.SqlClient
Imports JalnoRen.Data.DataHelper
Imports JalnoRen.Data
Imports EVDEREL
Imports EVDEREL.EVDERELConversions
Imports EVDEREL.EVDERELDateTimes
Imports EVDEREL.EVDERELNumbers
Imports EVDEREL.EVDERELMisc
Imports EVDEREL.EVDERELStrings
Imports JalnoRen.Windows.Forms
Imports JalnoRen.Windows.Forms.EVDERELDialogs
Imports JalnoRen.Business.ESB

Imports SU = NortaNix.SU
Imports SG = NortaNix
Imports SasBaseClasses

Partial Public Class AccountsPayable
    Inherits SasBusiness

#Region " Vendors"

#Region " Save "

    ''' <summary>
    ''' Takes the vendor DataSet, with the entity row in its first table, and a group name that
    ''' picks which child tables are saved. A DataGroup other than Address, Web, Miscellaneous or
    ''' DirectDeposit saves only the entity and financial-entity rows.
    ''' </summary>
    Friend Function APVendorsSave(ByVal ds As DataSet, _
ByVal DataGroup As String) As NortaNix.UpdateResults
        ' =============================================
        ' procedure writen by system builder
        ' =============================================

        Dim objConnection As New SqlConnection(ConnectionString)

        ' These three variables go to each ...Commands call and then to UpdateDataset, one table
        ' at a time, so they hold the commands for the table being saved at that moment.
        Dim InsertCmd As New SqlCommand
        Dim UpdateCmd As New SqlCommand
        Dim DeleteCmd As New SqlCommand
        ' Starts as error number zero with an empty message, which is what a fully successful save
        ' returns; only the subordinate delete or an exception replaces it.
        Dim Results As New SG.UpdateResults(0, "")
        ' Key of the saved entity row. It stays zero until it is read after the entity table is
        ' saved, and then it is the parent key for every child insert and update.
        Dim MasterRow As Integer = 0
        ' Stays Nothing on the delete path, which runs without a transaction, so the Catch block's
        ' rollback check skips that path.
        Dim objTransaction As SqlTransaction = Nothing

        Try
            'This save works on row state not the changes mode.
            If ds.Tables(0).Rows(0).RowState = DataRowState.Deleted Then
                'OK this sucks but normally all of the changed values from the deleted record are passed to the
                'stored procedures. Because everything is deleted only pks can be passed. So after we save
                'the whole thing we need to set the changes mode to accept changes. Else we will stay in a
                'delete state and if accidently saved again in this state, it will delete and restore the actual
                'record in the database. This might happen if the delete key is pressed when the window has
                'focus rathe than the delete option in the right click menu.

                'Delete subordinate records just in case the bases don't have cascading deletes.
                If ds.Tables(SU.Tables.FinancialEntities.ToString).Rows.Count > 0 AndAlso _
ds.Tables(SU.Tables.FinancialEntities.ToString).Rows(0).RowState <> DataRowState.Added Then
                    ' The key goes in along with the current ModifiedBy and ModifiedDate as the
                    ' Original_ values. The row is not deleted, so Item without a version can
                    ' still be read. An Added financial-entity row was never stored, so it is
                    ' skipped.
                    Results = ExecuteStoredProcedure(SU.Procedures.Delete.apentities_d.ToString, _
                                                New SqlParameter() _
                                                {New SqlParameter("@" & SU.Fields.FinancialEntityKey.ToString, ds.Tables(SU.Tables.FinancialEntities.ToString).Rows(0).Item(SU.Fields.FinancialEntityKey.ToString)), _
New SqlParameter("@Original_" & SU.Fields.ModifiedBy.ToString, ds.Tables(SU.Tables.FinancialEntities.ToString).Rows(0).Item(SU.Fields.ModifiedBy.ToString)), _
 New SqlParameter("@Original_" & SU.Fields.ModifiedDate.ToString, ds.Tables(SU.Tables.FinancialEntities.ToString).Rows(0).Item(SU.Fields.ModifiedDate.ToString)), _
 New SqlParameter("@CurrentUserKey", SG.SystemSettings.CurrentUserKey)})
                    ' A nonzero error number stops the delete before the entity row is touched.
                    If Results.ErrorNumber <> 0 Then
                        ' The Finally block still runs on this return; Open was never called, so
                        ' the connection is only disposed.
                        Return Results
                    End If
                End If

                'This call is to delete this record.
                objConnection.Open()
                ' Passing Nothing as the transaction builds the entity commands to run directly on
                ' the open connection.
                Me.EntityCommands(objConnection, Nothing, InsertCmd, UpdateCmd, DeleteCmd, SU.EntityRoles.Vendor)
                ' UpdateDataset gets only the first table here, whose row is Deleted, so only the
                ' entity row is affected by this call.
                JalnoRen.Data.SqlHelper.UpdateDataset(InsertCmd, DeleteCmd, UpdateCmd, ds, _
                    ds.Tables(0).TableName)
            Else
                objConnection.Open()
                ' Serializable isolation holds the rows this save touches until Commit or
                ' Rollback, so the entity and all of its child tables change together or not at
                ' all.
                objTransaction = objConnection.BeginTransaction(IsolationLevel.Serializable)

                ' The entity commands join the same transaction, so a failure in any later table
                ' also undoes the entity row.
                Me.EntityCommands(objConnection, objTransaction, InsertCmd, UpdateCmd, DeleteCmd, SU.EntityRoles.Vendor)

                DataZeroNulls(ds.Tables(0))

                SqlHelper.UpdateDataset(InsertCmd, DeleteCmd, UpdateCmd, ds, _
    ds.Tables(0).TableName)
                ' An empty entity table skips every child save but still reaches the commit.
                If ds.Tables(0).Rows.Count > 0 Then
                    ' this table really only has one row.
                    DataZeroNulls(ds.Tables(SU.Tables.FinancialEntities.ToString))
                    ' The key is read after the entity save, so children get the key the row holds
                    ' once that save has returned. CInt throws on a null key, which lands in Catch
                    ' and rolls the whole save back.
                    MasterRow = CInt(ds.Tables(0).Rows(0).Item(SU.Fields.EntityKey.ToString))
                    ' A row not yet flagged as a vendor has the flag set in memory, and only after
                    ' the save.
                    If BooleanValue(ds, SU.Fields.EntityIsVendor.ToString) = False Then
                        ds.Tables(0).Rows(0).Item(SU.Fields.EntityIsVendor.ToString) = True
                        ' AcceptChanges marks the first table unchanged, so the flag set above is
                        ' not sent as a pending edit by a later save of this DataSet.
                        ds.Tables(0).AcceptChanges()
                    End If

                    ' Fresh command objects are built so that no parameters from the entity
                    ' commands carry into the financial-entity save.
                    InsertCmd = New SqlCommand
                    UpdateCmd = New SqlCommand
                    DeleteCmd = New SqlCommand
                    With InsertCmd
                        .Connection = objConnection
                        .Transaction = objTransaction
                        .CommandType = System.Data.CommandType.StoredProcedure
                        ' The insert runs under the same connection and transaction as the entity
                        ' save above.
                        .CommandText = SU.Procedures.Insert.apentities_i.ToString
                        ' The return-value slot comes first, as with the update and delete
                        ' commands below.
                        .Parameters.Add(New SqlParameter("@RETURN_VALUE", System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Current, Nothing))
                        ' The key gets MasterRow as a fixed value instead of a source column. An
                        ' inserted financial-entity row therefore takes the entity's key: entity
                        ' key 512 gives financial-entity key 512 whatever the DataSet row held.
                        .Parameters.Add(New SqlParameter("@" & SU.Fields.FinancialEntityKey.ToString, MasterRow))
                        ' The remaining insert parameters are bound by source column to the
                        ' Current version, so each one is read from the row being inserted.
                        .Parameters.Add(New SqlParameter("@" & SU.Fields.FinancialEntity.ToString, System.Data.SqlDbType.VarChar, 40, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.FinancialEntity.ToString, System.Data.DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & SU.Fields.IsCustomer.ToString, System.Data.SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.IsCustomer.ToString, System.Data.DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & SU.Fields.FinancialEntityBirthday.ToString, System.Data.SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.FinancialEntityBirthday.ToString, System.Data.DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & SU.Fields.FinancialEntityType.ToString, System.Data.SqlDbType.VarChar, 30, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.FinancialEntityType.ToString, System.Data.DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & SU.Fields.IsVendor.ToString, System.Data.SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.IsVendor.ToString, System.Data.DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & SU.Fields.FederalTaxIDNumber.ToString, System.Data.SqlDbType.VarChar, 30, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.FederalTaxIDNumber.ToString, System.Data.DataRowVersion.Current, Nothing))
                        ' @ReturnRow is sent as 1 on this insert.
                        .Parameters.Add(New SqlParameter("@ReturnRow", 1))
                        ' CurrentUserKey is a fixed value taken from system settings rather than a
                        ' column.
                        .Parameters.Add(New SqlParameter("@CurrentUserKey", System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Current, SG.SystemSettings.CurrentUserKey))
                    End With

                    ' Unlike the insert, the update binds the key to its column, so an existing
                    ' row keeps the key it already holds.
                    With UpdateCmd
                        .Connection = objConnection
                        .Transaction = objTransaction
                        .CommandType = System.Data.CommandType.StoredProcedure
                        .CommandText = SU.Procedures.Update.apentities_u.ToString
                        .Parameters.Add(New SqlParameter("@RETURN_VALUE", System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & SU.Fields.FinancialEntityKey.ToString, System.Data.SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.FinancialEntityKey.ToString, System.Data.DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & SU.Fields.FinancialEntity.ToString, System.Data.SqlDbType.VarChar, 40, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.FinancialEntity.ToString, System.Data.DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & SU.Fields.IsCustomer.ToString, System.Data.SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.IsCustomer.ToString, System.Data.DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & SU.Fields.FinancialEntityBirthday.ToString, System.Data.SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.FinancialEntityBirthday.ToString, System.Data.DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & SU.Fields.FinancialEntityType.ToString, System.Data.SqlDbType.VarChar, 30, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.FinancialEntityType.ToString, System.Data.DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & SU.Fields.IsVendor.ToString, System.Data.SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.IsVendor.ToString, System.Data.DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & SU.Fields.FederalTaxIDNumber.ToString, System.Data.SqlDbType.VarChar, 30, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.FederalTaxIDNumber.ToString, System.Data.DataRowVersion.Current, Nothing))
                        ' ModifiedBy and ModifiedDate are bound to the Original version, so the
                        ' procedure gets the values the row was loaded with rather than any edited
                        ' ones.
                        .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.ModifiedBy.ToString, System.Data.SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ModifiedBy.ToString, System.Data.DataRowVersion.Original, Nothing))
                        .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.ModifiedDate.ToString, System.Data.SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ModifiedDate.ToString, System.Data.DataRowVersion.Original, Nothing))
                        ' The user key is again a fixed value, the same one the insert sends.
                        .Parameters.Add(New SqlParameter("@CurrentUserKey", System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Current, SG.SystemSettings.CurrentUserKey))
                    End With

                    ' The delete sends only the key, the two original audit values and the user
                    ' key.
                    With DeleteCmd
                        .Connection = objConnection
                        .Transaction = objTransaction
                        .CommandType = System.Data.CommandType.StoredProcedure
                        .CommandText = SU.Procedures.Delete.apentities_d.ToString
                        .Parameters.Add(New SqlParameter("@RETURN_VALUE", System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Current, Nothing))
                        ' The key is bound to the Current version, as in the update command.
                        .Parameters.Add(New SqlParameter("@" & SU.Fields.FinancialEntityKey.ToString, System.Data.SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.FinancialEntityKey.ToString, System.Data.DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.ModifiedBy.ToString, System.Data.SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ModifiedBy.ToString, System.Data.DataRowVersion.Original, Nothing))
                        .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.ModifiedDate.ToString, System.Data.SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ModifiedDate.ToString, System.Data.DataRowVersion.Original, Nothing))
                        .Parameters.Add(New SqlParameter("@CurrentUserKey", System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Current, SG.SystemSettings.CurrentUserKey))
                    End With

                    ' This runs in the same transaction, after the entity row, so MasterRow is
                    ' already known for the insert parameter.
                    SqlHelper.UpdateDataset(InsertCmd, DeleteCmd, UpdateCmd, ds, SU.Tables.FinancialEntities.ToString)
                    ' Option Compare Text makes these tests case insensitive, so address or WEB
                    ' also match. Web appears in both this group and the next, so it saves
                    ' addresses, e-mail, alternates, branches and categories.
                    If DataGroup = "Address" Or DataGroup = "Web" Then
                        ' Each address type has its own table. Main uses the plain Addresses
                        ' table, while Home and Business use that name with the type name
                        ' appended, for example Addresses followed by Home.
                        Me.AddressCommands(objConnection, objTransaction, InsertCmd, UpdateCmd, DeleteCmd, MasterRow, SU.LookUpValues.AddressTypes.Main)
                        SqlHelper.UpdateDataset(InsertCmd, DeleteCmd, UpdateCmd, ds, SU.Tables.Addresses.ToString)

                        ' The command variables are rebuilt for Home before its table is saved, so
                        ' Main's commands are not reused.
                        Me.AddressCommands(objConnection, objTransaction, InsertCmd, UpdateCmd, DeleteCmd, MasterRow, SU.LookUpValues.AddressTypes.Home)
                        SqlHelper.UpdateDataset(InsertCmd, DeleteCmd, UpdateCmd, ds, _
                            SU.Tables.Addresses.ToString & SU.LookUpValues.AddressTypes.Home.ToString)

                        ' Business follows the same pattern with its own table name.
                        Me.AddressCommands(objConnection, objTransaction, InsertCmd, UpdateCmd, DeleteCmd, MasterRow, SU.LookUpValues.AddressTypes.Business)
                        SqlHelper.UpdateDataset(InsertCmd, DeleteCmd, UpdateCmd, ds, _
                            SU.Tables.Addresses.ToString & SU.LookUpValues.AddressTypes.Business.ToString)

                        ' E-mail addresses are saved in the same transaction, with MasterRow as
                        ' their parent.
                        Me.EmailAddressSave(objTransaction, ds, MasterRow, True)

                    End If
                    If DataGroup = "Miscellaneous" Or DataGroup = "Web" Then
                        ' Each alternate row is handled by its state. Blank text with a stored key
                        ' deletes it, and blank text with no key is skipped. Text with no key is
                        ' inserted, and text that differs from the Original version is updated.
                        ' Unchanged text sends nothing.
                        For Each dr As DataRow In ds.Tables(SU.Tables.Alternates.ToString).Rows
                            ' With Option Compare Text, comparing AltString with the original text
                            ' ignores case, so changing acme to ACME alone sends no update.
                            Dim AltString As String = StringValue(dr, SU.Fields.AlternateText.ToString)
                            ' Empty text is how an alternate is removed, so a cleared row becomes
                            ' a delete rather than an update to blank.
                            If AltString = "" Then
                                'Delete command
                                If dr(SU.Fields.FinancialEntityAlternateKey.ToString) IsNot System.DBNull.Value Then
                                    'propably could add a real stored procedure if external to the system.
                                    SqlHelper.ExecuteNonQuery(objTransaction, _
                                                              CommandType.StoredProcedure, _
                                                              SU.Procedures.Delete.apentitiesalternates_d.ToString, _
                                                              New SqlParameter() _
                                                              {New SqlParameter("@" & SU.Fields.FinancialEntityAlternateKey.ToString, dr.Item(SU.Fields.FinancialEntityAlternateKey.ToString)), _
    New SqlParameter("@Original_" & SU.Fields.ModifiedBy.ToString, dr.Item(SU.Fields.ModifiedBy.ToString, DataRowVersion.Original)), _
     New SqlParameter("@Original_" & SU.Fields.ModifiedDate.ToString, dr.Item(SU.Fields.ModifiedDate.ToString, DataRowVersion.Original)), _
     New SqlParameter("@CurrentUserKey", SG.SystemSettings.CurrentUserKey)})
                                End If
                            ElseIf dr(SU.Fields.FinancialEntityAlternateKey.ToString) Is System.DBNull.Value Then
                                'Insert command
                                SqlHelper.ExecuteNonQuery(objTransaction, _
                                                          CommandType.StoredProcedure, _
                                                          SU.Procedures.Insert.apentitiesalternates_i.ToString, _
                                                          New SqlParameter() _
                                                          {New SqlParameter("@" & SU.Fields.FinancialEntityKey.ToString, MasterRow), _
        New SqlParameter("@" & SU.Fields.AlternateIndex.ToString, dr.Item(SU.Fields.AlternateIndex.ToString)), _
         New SqlParameter("@" & SU.Fields.AlternateText.ToString, dr.Item(SU.Fields.AlternateText.ToString)), _
         New SqlParameter("@CurrentUserKey", SG.SystemSettings.CurrentUserKey)})

                            ElseIf AltString <> dr.Item(SU.Fields.AlternateText.ToString, DataRowVersion.Original).ToString Then
                                'Update command
                                SqlHelper.ExecuteNonQuery(objTransaction, CommandType.StoredProcedure, _
                                    SU.Procedures.Update.apentitiesalternates_u.ToString, _
                                    New SqlParameter() _
                                    {New SqlParameter("@" & SU.Fields.FinancialEntityAlternateKey.ToString, dr.Item(SU.Fields.FinancialEntityAlternateKey.ToString)), _
                                     New SqlParameter("@" & SU.Fields.FinancialEntityKey.ToString, MasterRow), _
                                     New SqlParameter("@" & SU.Fields.AlternateIndex.ToString, dr.Item(SU.Fields.AlternateIndex.ToString)), _
                                     New SqlParameter("@" & SU.Fields.AlternateText.ToString, dr.Item(SU.Fields.AlternateText.ToString)), _
                                     New SqlParameter("@Original_" & SU.Fields.ModifiedBy.ToString, dr.Item(SU.Fields.ModifiedBy.ToString, DataRowVersion.Original)), _
                                     New SqlParameter("@Original_" & SU.Fields.ModifiedDate.ToString, dr.Item(SU.Fields.ModifiedDate.ToString, DataRowVersion.Original)), _
                                     New SqlParameter("@CurrentUserKey", SG.SystemSettings.CurrentUserKey)})
                            End If
                        Next
                        ' Branch rows work the same way. A deleted row or a cleared BranchKey
                        ' deletes the link if it was stored, and a row without a link key is
                        ' inserted. A BranchKey that differs from its Original version is updated.
                        For Each dr As DataRow In ds.Tables(SU.Tables.Branches.ToString).Rows
                            ' OrElse keeps the current BranchKey from being read on a Deleted row,
                            ' because reading a current value from a deleted DataRow throws. For
                            ' the same reason, the delete parameters read the Original version.
                            If dr.RowState = DataRowState.Deleted OrElse dr(SU.Fields.BranchKey.ToString) Is System.DBNull.Value Then
                                'Delete command
                                If dr.RowState = DataRowState.Deleted OrElse dr(SU.Fields.FinancialEntityBranchKey.ToString) IsNot System.DBNull.Value Then
                                    'propably could add a real stored procedure if external to the system.
                                    SqlHelper.ExecuteNonQuery(objTransaction, _
                                                              CommandType.StoredProcedure, _
                                                              SU.Procedures.Delete.apentitiesbranches_d.ToString, _
                                                              New SqlParameter() _
                                                              {New SqlParameter("@" & SU.Fields.FinancialEntityBranchKey.ToString, dr.Item(SU.Fields.FinancialEntityBranchKey.ToString, DataRowVersion.Original)), _
    New SqlParameter("@Original_" & SU.Fields.ModifiedBy.ToString, dr.Item(SU.Fields.ModifiedBy.ToString, DataRowVersion.Original)), _
     New SqlParameter("@Original_" & SU.Fields.ModifiedDate.ToString, dr.Item(SU.Fields.ModifiedDate.ToString, DataRowVersion.Original)), _
     New SqlParameter("@CurrentUserKey", SG.SystemSettings.CurrentUserKey)})
                                End If
                            ElseIf dr(SU.Fields.FinancialEntityBranchKey.ToString) Is System.DBNull.Value Then
                                'Insert command
                                SqlHelper.ExecuteNonQuery(objTransaction, _
                                                          CommandType.StoredProcedure, _
                                                          SU.Procedures.Insert.apentitiesbranches_i.ToString, _
                                                          New SqlParameter() _
                                                          {New SqlParameter("@" & SU.Fields.FinancialEntityKey.ToString, MasterRow), _
        New SqlParameter("@" & SU.Fields.BranchKey.ToString, dr.Item(SU.Fields.BranchKey.ToString)), _
         New SqlParameter("@CurrentUserKey", SG.SystemSettings.CurrentUserKey)})

                            ElseIf IntegerValue(dr, SU.Fields.BranchKey.ToString) _
                            <> IntegerValue(dr, SU.Fields.BranchKey.ToString, DataRowVersion.Original) Then
                                'Update command
                                SqlHelper.ExecuteNonQuery(objTransaction, CommandType.StoredProcedure, _
                                    SU.Procedures.Update.apentitiesbranches_u.ToString, _
                                    New SqlParameter() _
                                    {New SqlParameter("@" & SU.Fields.FinancialEntityBranchKey.ToString, dr.Item(SU.Fields.FinancialEntityBranchKey.ToString)), _
                                     New SqlParameter("@" & SU.Fields.FinancialEntityKey.ToString, MasterRow), _
                                     New SqlParameter("@" & SU.Fields.BranchKey.ToString, dr.Item(SU.Fields.BranchKey.ToString)), _
                                     New SqlParameter("@Original_" & SU.Fields.ModifiedBy.ToString, dr.Item(SU.Fields.ModifiedBy.ToString, DataRowVersion.Original)), _
                                     New SqlParameter("@Original_" & SU.Fields.ModifiedDate.ToString, dr.Item(SU.Fields.ModifiedDate.ToString, DataRowVersion.Original)), _
                                     New SqlParameter("@CurrentUserKey", SG.SystemSettings.CurrentUserKey)})
                            End If
                        Next
                        ' Category rows are a selection list. Unchecked rows with a link key
                        ' delete that link, and checked rows without one insert it using the row's
                        ' GlobalCategoryKey. Rows that already match the database send nothing,
                        ' and there is no update case.
                        For Each dr As DataRow In ds.Tables(SU.Tables.DisplayCategories.ToString).Rows
                            If BooleanValue(dr, SU.Fields.IsSelected.ToString) = False Then
                                ' A link key marks a category already stored for this entity, so
                                ' only unchecked rows that have one need a delete.
                                If dr(SU.Fields.CategoryFinancialEntityKey.ToString) IsNot System.DBNull.Value Then
                                    'Delete command
                                    SqlHelper.ExecuteNonQuery(objTransaction, _
                                                              CommandType.StoredProcedure, _
                                                              SU.Procedures.Delete.apentitiesglobalcategories_d.ToString, _
                                                              New SqlParameter() _
                                                              {New SqlParameter("@" & SU.Fields.CategoryFinancialEntityKey.ToString, dr.Item(SU.Fields.CategoryFinancialEntityKey.ToString)), _
    New SqlParameter("@Original_" & SU.Fields.ModifiedBy.ToString, dr.Item(SU.Fields.ModifiedBy.ToString, DataRowVersion.Original)), _
     New SqlParameter("@Original_" & SU.Fields.ModifiedDate.ToString, dr.Item(SU.Fields.ModifiedDate.ToString, DataRowVersion.Original)), _
     New SqlParameter("@CurrentUserKey", SG.SystemSettings.CurrentUserKey)})
                                End If
                            ElseIf dr(SU.Fields.CategoryFinancialEntityKey.ToString) Is System.DBNull.Value Then
                                'Insert command
                                SqlHelper.ExecuteNonQuery(objTransaction, _
                                                          CommandType.StoredProcedure, _
                                                          SU.Procedures.Insert.apentitiesglobalcategories_i.ToString, _
                                                          New SqlParameter() _
                                                          {New SqlParameter("@" & SU.Fields.FinancialEntityKey.ToString, MasterRow), _
                                                           New SqlParameter("@" & SU.Fields.GlobalCategoryKey.ToString, dr.Item(SU.Fields.GlobalCategoryKey.ToString)), _
         New SqlParameter("@CurrentUserKey", SG.SystemSettings.CurrentUserKey)})


                            End If

                        Next

                    End If
                    ' Only a DirectDeposit group, in any letter case, saves the direct-deposit
                    ' table; Web does not include it.
                    If DataGroup = "DirectDeposit" Then
                        ' The direct-deposit commands take MasterRow as parent and the same
                        ' transaction as the rest of the save.
                        Me.DirectDepositEntitiesCommands(objConnection, objTransaction, InsertCmd, UpdateCmd, _
                            DeleteCmd, MasterRow, False, False)
                        ' The direct-deposit table is sent after its commands are built, in the
                        ' same transaction.
                        SqlHelper.UpdateDataset(InsertCmd, DeleteCmd, UpdateCmd, ds, _
    SU.Tables.DirectDepositEntities.ToString)
                    End If
                End If
                ' No result is checked on this path, so only an exception stops the commit.
                ' Reaching this line makes the entity and every child table written above
                ' permanent together.
                objTransaction.Commit()
            End If
        Catch ex As Exception
            ' The exception becomes an UpdateResults that replaces the zero result returned to the
            ' caller.
            Results = SystemExceptionMessage(ex)
            ' On the delete path objTransaction is still Nothing, so there is nothing to roll
            ' back.
            If Not objTransaction Is Nothing Then
                objTransaction.Rollback()
            End If
        Finally
            ' The connection is closed only when it is open, which also covers the early return
            ' where Open was never called.
            If Not objConnection Is Nothing _
                AndAlso Not objConnection.State = System.Data.ConnectionState.Closed Then
                objConnection.Close()
            End If
            objConnection.Dispose()
        End Try

        ' Reached on success with the zero result, or after an exception with its converted
        ' result; the early return above leaves before this line.
        Return Results

    End Function

#End Region

#End Region

End Class
