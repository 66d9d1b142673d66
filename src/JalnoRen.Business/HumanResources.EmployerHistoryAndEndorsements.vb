' Saves employer, employer-history and endorsement data from DataSets to SQL Server through stored
' procedures. Each save method opens its own connection, does its writes under one transaction,
' and returns an UpdateResults that stays (0, "") on success; any exception is turned into an
' error result by SystemExceptionMessage and the transaction is rolled back. The import method
' walks every row of the first table and inserts, per row, the employer, its office link, an
' optional location address and its e-mail addresses. The other methods build insert, update and
' delete commands and let UpdateDataset push each table's pending changes in a fixed order. Option
' Compare Text makes string comparisons here case-insensitive.
Option Compare Text
Imports NortaNix
Imports NortaNix.SU.Fields
Imports NortaNix.SU.Procedures
Imports NortaNix.SU.Tables
Imports EVDEREL.EVDERELMisc
Imports EVDEREL.EVDERELNumbers
Imports System.Data.SqlClient
Imports JalnoRen.Data
Imports JalnoRen.Data.SqlHelper
Imports NortaNix.SU
Imports NortaNix.SU.LookUpValues
Imports NortaNix.SU.EntityRoles
Partial Public Class HumanResources
    Inherits SasBusiness
#Region " Imports "
#Region " HrEmployerHistoryImportSave "
    ''' <summary>
    ''' Inserts one employer per row of the first table, together with its dependent records. Every
    ''' row shares one transaction, so a failure on any row undoes the inserts for all rows.
    ''' </summary>
    Private Function HrEmployerHistoryImportSave(ByVal ds As DataSet) As UpdateResults
        Const ThisMethod As String = "HrEmployerHistoryImportSave"
        Dim connection As New SqlConnection(ConnectionString)

        Dim insertCommand As New SqlCommand
        Dim updateCommand As New SqlCommand
        Dim deleteCommand As New SqlCommand
        Dim results As New UpdateResults(0, "")
        Dim employerKey As Integer
        Dim transaction As SqlTransaction = Nothing
        Dim dv As DataView
        Dim dr As DataRow
        Dim result As DataSet
        Dim sqlParameters As SqlParameter()
        Dim drv As DataRowView
        Try
            ' Clears pending row states up front. This method reads the rows directly instead of
            ' going through UpdateDataset, so row states play no part in what is inserted.
            ds.AcceptChanges()
            ' Loads the e-mail address types before the connection opens. Each type's Description
            ' later forms the prefix of a column name in the imported rows.
            dv = GetDataView(Procedures.Search.LookUpListValues.ToString, "@Description", _
                             LookUpListDescriptions.EmailAddressTypes.ToString)
            connection.Open()
            transaction = connection.BeginTransaction
            For Each dr In ds.Tables(0).Rows
                sqlParameters = New SqlParameter() _
                    {New SqlParameter("@" & PayrollNumber.ToString, dr(PayrollNumber.ToString)), _
                     New SqlParameter("@" & RoleId.ToString, SU.EntityRoles.Employer.ToString), _
                     New SqlParameter("@" & LongName.ToString, dr(LongName.ToString)), _
                     New SqlParameter("@" & CorporationContact.ToString, dr(CorporationContact.ToString)), _
                     New SqlParameter("@" & IRSDesignationId.ToString, dr(IRSDesignationId.ToString)), _
                     New SqlParameter("@" & StateUnemploymentInsuranceNumber.ToString, dr(StateUnemploymentInsuranceNumber.ToString)), _
                     New SqlParameter("@" & NotificationId.ToString, dr(NotificationId.ToString)), _
                     New SqlParameter("@" & ShortName.ToString, dr(ShortName.ToString)), _
                     New SqlParameter("@" & Comment.ToString, dr(Comment.ToString)), _
                     New SqlParameter("@CurrentUserKey", NortaNix.SystemSettings.CurrentUserKey)}
                ' The insert returns a result set whose first row carries the EntityKey of the new
                ' employer and the PayrollNumber it was stored under.
                result = SqlHelper.ExecuteDataset(transaction, CommandType.StoredProcedure, _
                    Insert.HrEmployer.ToString, sqlParameters)
                ' Takes the returned PayrollNumber only when the incoming row had none, so a
                ' supplied payroll number is never overwritten.
                If dr(PayrollNumber.ToString) Is DBNull.Value Then
                    dr(PayrollNumber.ToString) = result.Tables(0).Rows(0)(PayrollNumber.ToString)
                End If
                ' The key is also written back into the row because the e-mail step receives the
                ' row and the EntityKey field rather than employerKey itself.
                employerKey = EVDERELNumbers.IntegerValue(result, EntityKey.ToString)
                dr(EntityKey.ToString) = employerKey
                sqlParameters = New SqlParameter() _
                    {New SqlParameter("@" & EmployerEntityKey.ToString, employerKey), _
                     New SqlParameter("@" & OfficeKey.ToString, dr(OfficeKey.ToString)), _
                     New SqlParameter("@CurrentUserKey", NortaNix.SystemSettings.CurrentUserKey)}
                ' Links the new employer to the office named by the row's OfficeKey.
                SqlHelper.ExecuteNonQuery(transaction, CommandType.StoredProcedure, _
                    Insert.EntityOffice.ToString, sqlParameters)
                ' The empty Then branch means the location address is inserted only when at least
                ' one of these eleven fields is not DBNull. Empty strings count as present,
                ' because only DBNull is tested.
                If dr(AttentionName.ToString) Is DBNull.Value AndAlso _
                   dr(Address1.ToString) Is DBNull.Value AndAlso _
                   dr(Address2.ToString) Is DBNull.Value AndAlso _
                   dr(CityName.ToString) Is DBNull.Value AndAlso _
                   dr(CountyName.ToString) Is DBNull.Value AndAlso _
                   dr(StateCode.ToString) Is DBNull.Value AndAlso _
                   dr(ZipCode.ToString) Is DBNull.Value AndAlso _
                   dr(ZipCodeExtension.ToString) Is DBNull.Value AndAlso _
                   dr(CountryCode.ToString) Is DBNull.Value AndAlso _
                   dr(PhoneNumber.ToString) Is DBNull.Value AndAlso _
                   dr(FaxPhoneNumber.ToString) Is DBNull.Value Then
                Else
                    ' Imported addresses are always stored with the Location address type.
                    sqlParameters = New SqlParameter() _
                        {New SqlParameter("@" & EntityKey.ToString, employerKey), _
                         New SqlParameter("@" & AddressTypeId.ToString, LookUpValues.AddressTypes.Location.ToString), _
                         New SqlParameter("@" & AttentionName.ToString, dr(AttentionName.ToString)), _
                         New SqlParameter("@" & Address1.ToString, dr(Address1.ToString)), _
                         New SqlParameter("@" & Address2.ToString, dr(Address2.ToString)), _
                         New SqlParameter("@" & CityName.ToString, dr(CityName.ToString)), _
                         New SqlParameter("@" & CountyName.ToString, dr(CountyName.ToString)), _
                         New SqlParameter("@" & StateCode.ToString, dr(StateCode.ToString)), _
                         New SqlParameter("@" & ZipCode.ToString, dr(ZipCode.ToString)), _
                         New SqlParameter("@" & ZipCodeExtension.ToString, dr(ZipCodeExtension.ToString)), _
                         New SqlParameter("@" & CountryCode.ToString, dr(CountryCode.ToString)), _
                         New SqlParameter("@" & PhoneNumber.ToString, dr(PhoneNumber.ToString)), _
                         New SqlParameter("@" & FaxPhoneNumber.ToString, dr(FaxPhoneNumber.ToString)), _
                         New SqlParameter("@CurrentUserKey", NortaNix.SystemSettings.CurrentUserKey)}
                    SqlHelper.ExecuteNonQuery(transaction, CommandType.StoredProcedure, _
                      Insert.CorporationLocation.ToString, sqlParameters)
                End If
                ' For example, a type whose Description is "Home" reads the column
                ' "HomeEmailAddress". If a type has no matching column, the DataRow lookup throws,
                ' and the whole import rolls back.
                For Each drv In dv
                    Dim fieldName As String = drv(Description.ToString).ToString & _
                        "EmailAddress"
                    ' Skips Nothing, DBNull and empty strings. Any non-empty text, including
                    ' whitespace, compares greater than "" and gets inserted.
                    If dr(fieldName) IsNot Nothing AndAlso _
                       Not dr(fieldName) Is DBNull.Value AndAlso _
                        dr(fieldName).ToString > "" Then
                        sqlParameters = _
                            EmailAddressesParameters(dr, EntityKey, fieldName, _
                            CInt(drv(EmailAddressTypeId.ToString)))
                        ' The e-mail address type id comes from the lookup row, not from the
                        ' imported row.
                        SqlHelper.ExecuteNonQuery(transaction, CommandType.StoredProcedure, _
                            Insert.EmailAddress.ToString, sqlParameters)
                    End If
                Next
            Next
            ' Commits only after every row has been processed.
            transaction.Commit()
        Catch ex As Exception
            ' The rollback undoes the database inserts, but PayrollNumber and EntityKey values
            ' already written into earlier rows of ds stay there.
            results = SystemExceptionMessage(ex)
            If Not transaction Is Nothing Then
                transaction.Rollback()
            End If
        Finally
            ' Closes the connection only when it was actually opened, and disposes it in every
            ' case, including early failure.
            If Not connection Is Nothing AndAlso connection.State <> ConnectionState.Closed Then
                connection.Close()
            End If
            connection.Dispose()
        End Try
        Return results
    End Function
#End Region
#End Region
#Region " HrEmployerHistorySave "
    ''' <summary>
    ''' Saves an employer from the first table, plus its history, location addresses and e-mail
    ''' addresses. If the first table's first row is marked Deleted, the method takes a deletion
    ''' path; otherwise it runs a transactional save of all four parts, in order.
    ''' </summary>
    Private Function HrEmployerHistorySave(ByVal ds As DataSet) As UpdateResults
        Const ThisMethod As String = "HrEmployerHistorySave"
        Dim connection As New SqlConnection(ConnectionString)

        Dim insertCommand As New SqlCommand
        Dim updateCommand As New SqlCommand
        Dim deleteCommand As New SqlCommand
        Dim results As New UpdateResults(0, "")
        Dim employerKey As Integer
        Dim transaction As SqlTransaction = Nothing
        Try
            ' Only the first row's state picks the branch, so a DataSet whose first row is deleted
            ' never reaches the history, address or e-mail saves.
            If ds.Tables(0).Rows(0).RowState = DataRowState.Deleted Then
                ' A single history row that was not newly added is removed through its own
                ' procedure before the employer rows. It is matched by the key and StartDate
                ' values read from the row.
                If ds.Tables(Tables.HrEmployerHistory.ToString).Rows.Count = 1 AndAlso _
                ds.Tables(Tables.HrEmployerHistory.ToString).Rows(0).RowState <> DataRowState.Added Then
                    Dim sqlParameters = New SqlParameter() _
                        {New SqlParameter("@" & EmployerEntityKey.ToString, _
                             ds.Tables(Tables.HrEmployerHistory.ToString).Rows(0)(EmployerEntityKey.ToString)), _
                         New SqlParameter("@Original_" & EntityHistoryKey.ToString, _
                             ds.Tables(Tables.HrEmployerHistory.ToString).Rows(0)(EntityHistoryKey.ToString)), _
                         New SqlParameter("@Original_" & StartDate.ToString, _
                             ds.Tables(Tables.HrEmployerHistory.ToString).Rows(0)(StartDate.ToString)), _
                         New SqlParameter("@CurrentUserKey", NortaNix.SystemSettings.CurrentUserKey)}
                    ' This delete runs on its own, outside any transaction. A non-zero ErrorNumber
                    ' returns at once, so the employer rows are left untouched.
                    results = ExecuteStoredProcedure(SU.Procedures.Delete.EntityHistory.ToString, sqlParameters)
                    If results.ErrorNumber <> 0 Then
                        Return results
                    End If
                End If
                connection.Open()
                ' Passing Nothing builds the entity commands without a transaction, so the
                ' employer delete commits independently of the history delete above.
                EntityCommands(connection, Nothing, insertCommand, updateCommand, deleteCommand, SU.EntityRoles.Employer)
                UpdateDataset(insertCommand, deleteCommand, updateCommand, ds, ds.Tables(0).TableName)
                ' On this path results holds the history-delete outcome, or (0, "") if no history
                ' delete ran.
                Return results
            Else
                connection.Open()
                ' Serializable isolation holds range locks until commit, across the entity,
                ' history, address and e-mail writes that all share this transaction.
                transaction = connection.BeginTransaction(IsolationLevel.Serializable)
                EntityCommands(connection, transaction, insertCommand, updateCommand, deleteCommand, SU.EntityRoles.Employer)
                DataZeroNulls(ds.Tables(0))
                ' The employer row is saved first, because the key read next from that row is
                ' needed by every later step.
                UpdateDataset(insertCommand, deleteCommand, updateCommand, ds, ds.Tables(0).TableName)
                If ds.Tables(0).Rows.Count > 0 Then
                    ' CInt throws on a DBNull key, which sends control to the rollback.
                    employerKey = CInt(ds.Tables(0).Rows(0)(EntityKey.ToString))
                    ' Forces Master to True when the value read from the DataSet is not true.
                    ' AcceptChanges then keeps the flag from sitting as a pending edit on the
                    ' first table, which has already been saved.
                    If Not EVDERELMisc.BooleanValue(ds, Master.ToString) Then
                        ds.Tables(0).Rows(0)(Master.ToString) = True
                        ds.Tables(0).AcceptChanges()
                    End If
                    ' New commands are needed because the previous ones were bound to the employer
                    ' entity procedures.
                    insertCommand = New SqlCommand
                    updateCommand = New SqlCommand
                    deleteCommand = New SqlCommand
                    With insertCommand
                        .Connection = connection
                        .Transaction = transaction
                        .CommandType = CommandType.StoredProcedure
                        .CommandText = Insert.EntityOffice.ToString
                        .Parameters.Add( _
                            New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, _
                                False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                        ' Inserts always use employerKey, so every added history row is linked to
                        ' this employer, whatever its own EmployerEntityKey column holds.
                        .Parameters.Add( _
                            New SqlParameter("@" & EmployerEntityKey.ToString, employerKey))
                        ' OfficeKey is bound to the row's OfficeKey column and declared as Bit.
                        .Parameters.Add( _
                            New SqlParameter("@" & OfficeKey.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, _
                            CType(0, Byte), CType(0, Byte), OfficeKey.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add( _
                            New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, _
                                False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, _
                                NortaNix.SystemSettings.CurrentUserKey))
                    End With
                    With updateCommand
                        .Connection = connection
                        .Transaction = transaction
                        .CommandType = CommandType.StoredProcedure
                        .CommandText = SU.Procedures.Update.EntityOffice.ToString
                        .Parameters.Add( _
                            New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, _
                                False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                        ' Unlike the insert, the update takes EmployerEntityKey from each row's
                        ' current value.
                        .Parameters.Add( _
                            New SqlParameter("@" & EmployerEntityKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, _
                                False, CType(0, Byte), CType(0, Byte), EmployerEntityKey.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add( _
                            New SqlParameter("@" & OfficeKey.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, _
                                False, CType(0, Byte), CType(0, Byte), OfficeKey.ToString, DataRowVersion.Current, Nothing))
                        ' The Original versions of EntityHistoryKey and StartDate identify the
                        ' record as it was loaded, so a row whose StartDate was edited still
                        ' matches its stored record.
                        .Parameters.Add( _
                            New SqlParameter("@Original_" & EntityHistoryKey.ToString, SqlDbType.Int, 10, _
                                ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), _
                                EntityHistoryKey.ToString, DataRowVersion.Original, Nothing))
                        .Parameters.Add( _
                            New SqlParameter("@Original_" & StartDate.ToString, SqlDbType.SmallDateTime, 16, _
                                ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), _
                                StartDate.ToString, DataRowVersion.Original, Nothing))
                        .Parameters.Add( _
                            New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, _
                                False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, _
                                NortaNix.SystemSettings.CurrentUserKey))
                    End With
                    With deleteCommand
                        .Connection = connection
                        .Transaction = transaction
                        .CommandType = CommandType.StoredProcedure
                        ' Uses the same delete procedure and parameter names as the single-row
                        ' delete in the deletion branch.
                        .CommandText = SU.Procedures.Delete.EntityHistory.ToString
                        .Parameters.Add( _
                            New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, _
                                False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                        .Parameters.Add( _
                            New SqlParameter("@" & EmployerEntityKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, _
                                False, CType(0, Byte), CType(0, Byte), EmployerEntityKey.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add( _
                            New SqlParameter("@Original_" & EntityHistoryKey.ToString, SqlDbType.Int, 10, _
                                ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), _
                                EntityHistoryKey.ToString, DataRowVersion.Original, Nothing))
                        .Parameters.Add( _
                            New SqlParameter("@Original_" & StartDate.ToString, SqlDbType.SmallDateTime, 16, _
                                ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), _
                                StartDate.ToString, DataRowVersion.Original, Nothing))
                        .Parameters.Add( _
                            New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, _
                                False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, _
                                NortaNix.SystemSettings.CurrentUserKey))
                    End With
                    ' Pushes added, changed and deleted history rows using the three commands just
                    ' built.
                    UpdateDataset(insertCommand, deleteCommand, updateCommand, _
                        ds, Tables.HrEmployerHistory.ToString)
                    ' AddressCommands replaces the commands with ones scoped to employerKey and
                    ' the Location address type, for the address table.
                    AddressCommands(connection, transaction, insertCommand, _
                        updateCommand, deleteCommand, employerKey, AddressTypes.Location)
                    UpdateDataset(insertCommand, deleteCommand, updateCommand, _
                        ds, Tables.HrEmployerAddresses.ToString)
                    ' E-mail addresses are saved last, inside the same transaction.
                    EmailAddressSave(transaction, ds, employerKey, True)
                End If
                ' When the first table has no rows, only the employer update has run by this
                ' commit.
                transaction.Commit()
                Return results
            End If
        Catch ex As Exception
            results = SystemExceptionMessage(ex)
            If Not transaction Is Nothing Then
                transaction.Rollback()
            End If
        Finally
            If Not connection Is Nothing AndAlso connection.State <> ConnectionState.Closed Then
                connection.Close()
            End If
            connection.Dispose()
        End Try
        Return results
    End Function
#End Region
#Region " Endorsements "
#Region " HrEndorsementsSave "
    ''' <summary>
    ''' Saves pending endorsement changes in the first table under one transaction, using the
    ''' command set built by HrEndorsementProcs with 0 as its last argument.
    ''' </summary>
    Private Function HrEndorsementsSave(ByVal ds As DataSet) As UpdateResults
        Const ThisMethod As String = "HrEndorsementsSave"
        Dim connection As New SqlConnection(ConnectionString)

        Dim insertCommand As New SqlCommand
        Dim updateCommand As New SqlCommand
        Dim deleteCommand As New SqlCommand
        Dim results As New UpdateResults(0, "")
        Dim transaction As SqlTransaction = Nothing
        Try
            connection.Open()
            transaction = connection.BeginTransaction
            HrEndorsementProcs(insertCommand, updateCommand, deleteCommand, _
                connection, transaction, 0)
            ' Only the first table is saved; any other tables in ds are ignored.
            UpdateDataset(insertCommand, deleteCommand, updateCommand, ds, ds.Tables(0).TableName)
            If Not transaction Is Nothing Then
                transaction.Commit()
            End If
        Catch ex As Exception
            results = SystemExceptionMessage(ex)
            If Not transaction Is Nothing Then
                transaction.Rollback()
            End If
        Finally
            If Not connection Is Nothing AndAlso connection.State <> ConnectionState.Closed Then
                connection.Close()
            End If
            connection.Dispose()
        End Try
        Return results
    End Function
#End Region
#Region " Endorsement Types "
#Region " HrEndorsementTypesSave "
    ''' <summary>
    ''' Saves endorsement types first and then, when present, the endorsement premiums, both in one
    ''' transaction so a premium failure also undoes the type changes.
    ''' </summary>
    Private Function HrEndorsementTypesSave(ByVal ds As DataSet) As UpdateResults
        Const ThisMethod As String = "HrEndorsementTypesSave"
        Dim connection As New SqlConnection(ConnectionString)

        Dim insertCommand As New SqlCommand
        Dim updateCommand As New SqlCommand
        Dim deleteCommand As New SqlCommand
        Dim results As New UpdateResults(0, "")
        Dim transaction As SqlTransaction = Nothing
        Try
            connection.Open()
            transaction = connection.BeginTransaction
            HrEndorsementTypesProcs( _
                insertCommand, updateCommand, deleteCommand, connection, transaction)
            ' The types table is saved before the premiums, so the type id read below comes from
            ' the DataSet after this save.
            UpdateDataset(insertCommand, deleteCommand, updateCommand, ds, ds.Tables(0).TableName)
            ' The premiums step runs only when ds holds more than one table and the first table
            ' still has rows after its save.
            If ds.Tables.Count > 1 AndAlso ds.Tables(0).Rows.Count > 0 Then
                ' Prepares the EndorsementTypeId column of the EndorsementPremiums table before
                ' the endorsement commands are built.
                DataClearNulls(ds, EndorsementPremiums.ToString, EndorsementTypeId.ToString)
                ' The same three command variables are rebuilt for endorsements, this time with
                ' the PeoEndorsementTypeId value read from ds.
                HrEndorsementProcs(insertCommand, updateCommand, deleteCommand, _
                    connection, transaction, EVDERELNumbers.IntegerValue(ds, PeoEndorsementTypeId.ToString))
                ' Premiums are saved by table name, not by position.
                UpdateDataset(insertCommand, deleteCommand, updateCommand, ds, EndorsementPremiums.ToString)
            End If
            If Not transaction Is Nothing Then
                transaction.Commit()
            End If
        Catch ex As Exception
            ' Any failure in either save rolls back both the type and premium changes together.
            results = SystemExceptionMessage(ex)
            If Not transaction Is Nothing Then
                transaction.Rollback()
            End If
        Finally
            If Not connection Is Nothing AndAlso connection.State <> ConnectionState.Closed Then
                connection.Close()
            End If
            connection.Dispose()
        End Try
        Return results
    End Function
#End Region
#End Region
#End Region
End Class
