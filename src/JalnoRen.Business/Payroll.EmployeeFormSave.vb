' Saves an employee form's dataset and an employee's tax rows through stored-procedure commands,
' and builds the insert, update and delete commands for beginning-balance tax rows.
' PrEmployeeFormSave picks one of two paths from the state of the first row of the dataset's first
' table. A deleted employee has its tax row removed by a separate stored-procedure call and its
' entity row pushed with no transaction of its own. Any other state saves entity, tax, address and
' email data in that order inside one serializable transaction. Commands bind parameters to
' DataRow columns by source-column name, so the dataset's column names must match the Fields names
' used here.
Option Compare Text
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports JalnoRen.Controls.Formatting
Imports JalnoRen.Data
Imports EVDEREL
Imports NortaNix

Partial Public Class Payroll
    Inherits SasBusiness

    ''' <summary>
    ''' Builds the three beginning-balance tax commands on the caller's connection and transaction
    ''' and replaces whatever the ByRef arguments held. A parameter with a source column takes its
    ''' value from that column of the row being saved. A parameter with an empty source column
    ''' carries a fixed value instead.
    ''' </summary>
    Private Sub BeginningBalanceTaxesCommands( _
                ByRef cnMain As SqlConnection, _
                ByRef trans As SqlTransaction, _
                ByRef comInsert As SqlCommand, _
                ByRef comUpdate As SqlCommand, _
                ByRef comDelete As SqlCommand, _
                ByVal EmployeeKey As Integer)

        comInsert = New SqlCommand
        comUpdate = New SqlCommand
        comDelete = New SqlCommand

        With comInsert
            .Connection = cnMain
            .Transaction = trans
            .CommandType = CommandType.StoredProcedure
            .CommandText = Procedures.Insert.BeginningBalanceTaxes.ToString

            .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))


            ' An EmployeeKey of 0 binds the key to each row's EmployeeKey column. Any other value
            ' is fixed into the command, so with 42 every inserted row is sent with 42, whatever
            ' its own column holds.
            If EmployeeKey = 0 Then
                .Parameters.Add(New SqlParameter("@" & Fields.EmployeeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.EmployeeKey.ToString, DataRowVersion.Current, Nothing))
            Else
                .Parameters.Add(New SqlParameter("@" & Fields.EmployeeKey.ToString, EmployeeKey))
            End If
            .Parameters.Add(New SqlParameter("@" & Fields.Year.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.Year.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.FIT.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.FIT.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.FWT.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.FWT.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.Medicare.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Medicare.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.MWT.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.MWT.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.SocialSecurity.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.SocialSecurity.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.SSWT.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.SSWT.ToString, DataRowVersion.Current, Nothing))

            .Parameters.Add(New SqlParameter("@" & Fields.SIT.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.SIT.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.SWT.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.SWT.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.SST.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.SST.ToString, DataRowVersion.Current, Nothing))

            .Parameters.Add(New SqlParameter("@" & Fields.FUI.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.FUI.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.EVDEREL.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.EVDEREL.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.SDI.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.SDI.ToString, DataRowVersion.Current, Nothing))


            ' The user key is read from SystemSettings once, when the commands are built, and not
            ' per row.
            .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))

        End With

        With comUpdate
            .Connection = cnMain
            .Transaction = trans
            .CommandType = CommandType.StoredProcedure
            .CommandText = Procedures.Update.BeginningBalanceTaxes.ToString

            .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
            ' Unlike the insert command, the update command always takes EmployeeKey from the row
            ' and also sends the row's BSYearBalanceKey.
            .Parameters.Add(New SqlParameter("@" & Fields.BSYearBalanceKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.BSYearBalanceKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.EmployeeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.EmployeeKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.Year.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.Year.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.FIT.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.FIT.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.FWT.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.FWT.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.Medicare.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.Medicare.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.MWT.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.MWT.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.SocialSecurity.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.SocialSecurity.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.SSWT.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.SSWT.ToString, DataRowVersion.Current, Nothing))

            .Parameters.Add(New SqlParameter("@" & Fields.SIT.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.SIT.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.SWT.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.SWT.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.SST.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.SST.ToString, DataRowVersion.Current, Nothing))

            .Parameters.Add(New SqlParameter("@" & Fields.FUI.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.FUI.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.EVDEREL.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.EVDEREL.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & Fields.SDI.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, Fields.SDI.ToString, DataRowVersion.Current, Nothing))

            ' These two parameters read the row's Original version, the values held when the row
            ' was loaded or last accepted, so edits to EmployeeTaxKey or LastUpdate in the row do
            ' not reach them.
            .Parameters.Add(New SqlParameter("@Original_" & Fields.EmployeeTaxKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.EmployeeTaxKey.ToString, DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlParameter("@Original_" & Fields.LastUpdate.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, 0, 0, Fields.LastUpdate.ToString, DataRowVersion.Original, Nothing))

            .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))

        End With

        With comDelete
            .Connection = cnMain
            .Transaction = trans
            .CommandType = CommandType.StoredProcedure
            .CommandText = Procedures.Delete.BeginningBalanceTaxes.ToString

            .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
            ' The delete command sends only key values, the original EmployeeTaxKey and
            ' LastUpdate, and the user key, and no tax amounts.
            .Parameters.Add(New SqlParameter("@" & Fields.BSYearBalanceKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.BSYearBalanceKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@Original_" & Fields.EmployeeTaxKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.EmployeeTaxKey.ToString, DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlParameter("@Original_" & Fields.LastUpdate.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, 0, 0, Fields.LastUpdate.ToString, DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
        End With

    End Sub

    ''' <summary>
    ''' Saves the changed rows of the dataset's first table in one transaction at the connection's
    ''' default isolation level, using the commands EmployeeeCommands builds for EmployeeKey. Any
    ''' exception is turned into the returned result by SystemExceptionMessage and rolls the
    ''' transaction back; otherwise (0, "") is returned.
    ''' </summary>
    Private Function PrEmployeesSave(ByVal ds As DataSet, ByVal EmployeeKey As Integer) As UpdateResults

        Dim cnMain As New SqlConnection(ConnectionString)
        Dim comUpdate As SqlCommand
        Dim comInsert As SqlCommand
        Dim comDelete As SqlCommand
        Dim results As UpdateResults
        Dim trans As SqlTransaction = Nothing

        comInsert = New SqlCommand
        comDelete = New SqlCommand
        comUpdate = New SqlCommand
        ' UpdateResults(0, "") is the result returned when nothing fails.
        results = New UpdateResults(0, "")

        Try
            ' DataZeroNulls runs before the connection opens, so a failure there is caught and
            ' returned with no transaction to roll back.
            DataZeroNulls(ds.Tables(ds.Tables(0).TableName))

            cnMain.Open()
            trans = cnMain.BeginTransaction
            EmployeeeCommands(cnMain, trans, comInsert, comDelete, comUpdate, EmployeeKey)
            SqlHelper.UpdateDataset(comInsert, comUpdate, comDelete, ds, ds.Tables(0).TableName)

            If Not trans Is Nothing Then
                trans.Commit()
            End If


        Catch ex As Exception
            results = SystemExceptionMessage(ex)

            ' trans is set only after the connection opens, so this Nothing check covers a failure
            ' that happens before BeginTransaction.
            If Not trans Is Nothing Then
                trans.Rollback()
            End If

        Finally

            ' The Finally block closes the connection if it is still open and disposes it, on
            ' success and failure alike.
            If Not cnMain Is Nothing AndAlso cnMain.State <> ConnectionState.Closed Then
                cnMain.Close()
            End If
            cnMain.Dispose()
        End Try

        Return results

    End Function

    ''' <summary>
    ''' Saves the employee form dataset and returns (0, "") when no step fails, the
    ''' ExecuteStoredProcedure result when the tax delete reports an error, or the converted
    ''' exception otherwise.
    ''' </summary>
    Private Function PrEmployeeFormSave(ByVal ds As DataSet) As UpdateResults

        Dim cnMain As New SqlConnection(ConnectionString)
        Dim comUpdate As SqlCommand
        Dim comInsert As SqlCommand
        Dim comDelete As SqlCommand
        Dim EmployeeKey As Integer
        Dim results As UpdateResults
        Dim trans As SqlTransaction = Nothing
        Dim LocalResults As UpdateResults

        comInsert = New SqlCommand
        comDelete = New SqlCommand
        comUpdate = New SqlCommand
        results = New UpdateResults(0, "")
        EmployeeKey = 0

        Try

            ' Only the first row of the first table decides the path; the states of other rows are
            ' not checked here.
            If ds.Tables(0).Rows(0).RowState = DataRowState.Deleted Then

                'Delete employee taxes
                If ds.Tables(Tables.EmployeeTax.ToString).Rows(0).RowState <> DataRowState.Added Then
                    ' After ReDim param(3) the array holds four parameters, indexes 0 to 3, all
                    ' read from the first EmployeeTax row.
                    Dim param() As SqlParameter

                    ReDim param(3)
                    param(0) = New SqlParameter("@" & Fields.EmployeeKey.ToString, ds.Tables(Tables.EmployeeTax.ToString).Rows(0).Item(Fields.EmployeeKey.ToString))
                    param(1) = New SqlParameter("@Original_" & Fields.EmployeeTaxKey.ToString, ds.Tables(Tables.EmployeeTax.ToString).Rows(0).Item(Fields.EmployeeTaxKey.ToString))
                    param(2) = New SqlParameter("@Original_" & Fields.LastUpdate.ToString, ds.Tables(Tables.EmployeeTax.ToString).Rows(0).Item(Fields.LastUpdate.ToString))
                    param(3) = New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)

                    ' This delete runs through ExecuteStoredProcedure, not through cnMain. A
                    ' non-zero ErrorNumber ends the method before the employee row is touched.
                    results = Me.ExecuteStoredProcedure(Procedures.Delete.EmployeeTax.ToString, param)
                    If results.ErrorNumber <> 0 Then
                        LocalResults = results
                        ' Leaving the Try block by GoTo still runs the Finally block, which
                        ' disposes the unopened connection, and then the failing result is
                        ' returned from ExitTheFunction.
                        GoTo ExitTheFunction
                    End If
                End If

                cnMain.Open()
                ' Nothing is passed as the transaction, so the entity delete below runs outside
                ' any transaction started in this method.
                Me.EntityCommands(cnMain, Nothing, comInsert, comDelete, comUpdate, SU.EntityRoles.Employee)

                SqlHelper.UpdateDataset(comInsert, comUpdate, comDelete, ds, ds.Tables(0).TableName)
            Else
                cnMain.Open()
                ' Serializable isolation holds the locks taken by the employee, tax, address and
                ' email saves until Commit or Rollback.
                trans = cnMain.BeginTransaction(IsolationLevel.Serializable)

                EntityCommands(cnMain, trans, comInsert, comDelete, comUpdate, SU.EntityRoles.Employee)
                DataZeroNulls(ds.Tables(0))

                For Each dr As DataRow In ds.Tables(0).Rows
                    ' A row that has an SSN but no tax ID type is given the SSN type. For example,
                    ' an SSN present with TaxIDTypes set to DBNull becomes FederalIDTypes.SSN,
                    ' while a row whose type is already set keeps its type.
                    If dr.Item(Fields.SSN.ToString) IsNot DBNull.Value AndAlso dr.Item(Fields.TaxIDTypes.ToString) Is DBNull.Value Then
                        dr.Item(Fields.TaxIDTypes.ToString) = LookUpValues.FederalIDTypes.SSN
                    End If
                Next

                ' update employee
                SqlHelper.UpdateDataset(comInsert, comUpdate, comDelete, ds, ds.Tables(0).TableName)

                ' The key is read only after the employee update, so the tax, address and email
                ' saves use whatever EntityKey the first row holds once that update has run.
                If ds.Tables(0).Rows.Count > 0 Then
                    EmployeeKey = ds.Tables(0).Rows(0).Item(Fields.EntityKey.ToString)

                    ' The same three command variables are rebuilt for each table in turn, so each
                    ' UpdateDataset call must follow its own commands call.
                    DataZeroNulls(ds.Tables(Tables.EmployeeTax.ToString))

                    'Commands for employee taxes
                    EmployeeeCommands(cnMain, trans, comInsert, comDelete, comUpdate, EmployeeKey)

                    ' update employee taxes
                    SqlHelper.UpdateDataset(comInsert, comUpdate, comDelete, ds, Tables.EmployeeTax.ToString)

                    ' When the helper reports SalaryFlag as false, the first row is set to true.
                    ' AcceptChanges then marks every row of the first table Unchanged. That table
                    ' was already saved above, so this change stays in the dataset only.
                    If Not EVDERELMisc.BooleanValue(ds, Fields.SalaryFlag.ToString) Then
                        ds.Tables(0).Rows(0).Item(Fields.SalaryFlag.ToString) = True
                        ds.Tables(0).AcceptChanges()
                    End If

                    ' The address commands are built for the primary address type and the saved
                    ' employee's key, and then push the Address table's changes.
                    AddressCommands(cnMain, trans, comInsert, comDelete, comUpdate, EmployeeKey, LookUpValues.AddressTypes.Primary)

                    SqlHelper.UpdateDataset(comInsert, comUpdate, comDelete, ds, Tables.Address.ToString)

                    ' EmailAddressSave is handed the same transaction along with the employee key.
                    EmailAddressSave(trans, ds, EmployeeKey, True)
                End If


                ' Commit is reached only on the non-delete path, after every save above has
                ' finished without an exception.
                trans.Commit()
            End If

        Catch ex As Exception
            ' The exception replaces results, and the transaction, if one was begun, is rolled
            ' back, so none of the entity, tax, address or email changes made through it are kept.
            results = SystemExceptionMessage(ex)

            If trans IsNot Nothing Then
                trans.Rollback()
            End If

        Finally

            If cnMain IsNot Nothing AndAlso cnMain.State <> ConnectionState.Closed Then
                cnMain.Close()
            End If

            cnMain.Dispose()
        End Try

        ' results holds (0, "") or the converted exception here. The ExitTheFunction label below
        ' is reached only through the GoTo.
        Return results

ExitTheFunction:
        Return LocalResults
    End Function

End Class
