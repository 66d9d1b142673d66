' Imports address and employee rows from the first table of a DataSet into the database, each
' batch inside one SQL transaction. Address rows become UPDATE statements on [Addresses],
' assembled field by field and keyed on the row's primary address key. Employee rows are looked up
' by Key through the select procedure, then sent to the insert procedure if absent or the update
' procedure if present. Both methods commit only after every row has gone through, roll back the
' whole batch on the first exception and return what SystemExceptionMessage builds from it. Option
' Compare Text makes string comparisons written with = or Like in this file ignore case.
Option Compare Text

Imports System.Data.SqlClient
Imports NortaNix
Imports EVDEREL
Imports JalnoRen.Data
Imports System.Text

Partial Public Class HumanResources
    Inherits SasBusiness

#Region " Family Medical Leave Act (FMLA) Business Logic "

#Region " EmployeeFMLAHours "

#Region " Create "

#Region " Select "

#End Region

#End Region

#End Region

#Region " Employee To Do List "

#Region " Select List "

#End Region

#End Region


#End Region

#Region " Private Interface Methods "

#Region " Import "

    ''' <summary>
    ''' On success returns a fresh UpdateResults(0, "") after the commit. Only ds.Tables(0) is read,
    ''' so an empty table still opens and commits an empty transaction.
    ''' </summary>
    Private Function HrAddressesImport(ByVal ds As DataSet) As NortaNix.UpdateResults
        Dim Connection As New SqlConnection(Me.ConnectionString)
        ' Starts as Nothing so the Catch can tell whether BeginTransaction was reached; if Open
        ' fails there is nothing to roll back.
        Dim Transaction As SqlClient.SqlTransaction = Nothing
        Dim Results As NortaNix.UpdateResults = New NortaNix.UpdateResults(0, "")
        Try
            ' AcceptChanges commits pending edits, so current values become the rows' original
            ' values, and it removes rows marked Deleted, so those rows are never imported.
            ds.AcceptChanges()
            Connection.Open()
            Transaction = Connection.BeginTransaction


            ' Every statement runs on the same transaction, so if row 3 fails, rows 1 and 2 are
            ' rolled back with it.
            For Each dr As DataRow In ds.Tables(0).Rows()
                Dim IsUpdated As Boolean
                ' A new builder for each row keeps one row's field list out of the next row's
                ' statement.
                Dim sql As New StringBuilder

                ' Or, unlike OrElse, evaluates every operand, so all nine SqlAddField calls run
                ' against the shared builder even after one has returned True. IsUpdated ends True
                ' when at least one call returned True. With OrElse, evaluation would stop at the
                ' first True and the later fields would never reach the builder.
                IsUpdated = SqlAddField(sql, dr, SU.Fields.City.ToString) _
            Or SqlAddField(sql, dr, SU.Fields.StateCode.ToString) _
            Or SqlAddField(sql, dr, SU.Fields.Country.ToString) _
            Or SqlAddField(sql, dr, SU.Fields.ZipCode.ToString) _
            Or SqlAddField(sql, dr, SU.Fields.ZipPlus4.ToString) _
            Or SqlAddField(sql, dr, SU.Fields.Address.ToString) _
            Or SqlAddField(sql, dr, SU.Fields.FirstName.ToString) _
            Or SqlAddField(sql, dr, SU.Fields.CompanyName.ToString) _
            Or SqlAddField(sql, dr, SU.Fields.MiddleName.ToString)
                ' When all nine calls return False, no statement is sent and the row is skipped.
                If IsUpdated Then
                    ' The prefix is inserted at position 0 only after the field calls, because
                    ' only then is it known whether a statement is needed.
                    sql.Insert(0, "UPDATE [Addresses] SET ")
                    sql.Append(" WHERE [Addresses].[Primary Address ID]=@PrimaryAddressID")
                    ' The only SqlParameter supplied is @PrimaryAddressID, read from the row's
                    ' PrimaryAddressKey column. If that column is missing, the DataRow indexer
                    ' throws and the whole batch rolls back.
                    SqlHelper.ExecuteNonQuery(Transaction, CommandType.Text, sql.ToString,
                                                   New SqlParameter() {New SqlParameter("@PrimaryAddressID", dr(SU.Fields.PrimaryAddressKey.ToString))})
                End If
            Next
            ' Nothing is permanent until this commit, which is reached only after every row has
            ' been processed.
            Transaction.Commit()
            'return this to the caller
            Return Results
        Catch ex As Exception
            ' Rollback undoes every statement already run in this batch.
            If Transaction IsNot Nothing Then
                Transaction.Rollback()
            End If
            ' The failure is reported through the return value rather than rethrown.
            Return Me.SystemExceptionMessage(ex)
        Finally
            ' Runs on both success and failure, after the return value has been chosen.
            If Connection IsNot Nothing Then If Connection.State <> ConnectionState.Closed Then Connection.Close()
            Connection.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Uses the same transaction, commit and error handling as HrAddressesImport. Here the Finally
    ''' belongs to an outer Try around the inner Try/Catch, so the connection is still closed after
    ''' the inner Catch returns.
    ''' </summary>
    Private Function HrEmployeesImport(ByVal ds As DataSet) As NortaNix.UpdateResults
        Dim Connection As New SqlConnection(Me.ConnectionString)
        Dim Transaction As SqlClient.SqlTransaction = Nothing
        Dim Results As NortaNix.UpdateResults = New NortaNix.UpdateResults(0, "")
        Try
            Try
                ' As in the address import, AcceptChanges drops rows marked Deleted before the
                ' loop, so they are neither inserted nor updated.
                ds.AcceptChanges()
                Connection.Open()
                Transaction = Connection.BeginTransaction


                For Each dr As DataRow In ds.Tables(0).Rows()
                    Dim row As DataRow
                    ' The lookup runs on the open transaction, so it sees rows inserted earlier in
                    ' this batch. For example, if the import carries the same Key twice, the first
                    ' occurrence is inserted and the second finds that row and takes the update
                    ' branch.
                    row = Me.GetDataRow(SU.Procedures.Select.HrEmployees.ToString,
                                        New SqlParameter() {New SqlParameter("@Key", dr(SU.Fields.Key.ToString))},
                                         Transaction)
                    ' No stored row for this Key means a new employee.
                    If row Is Nothing Then
                        ' A new employee always gets the Current status from the lookup values,
                        ' whatever the import holds. Incoming values are passed exactly as they
                        ' stand, DBNull included, and the current user key is sent alongside them.
                        Dim params() As SqlParameter = {New SqlParameter("@" & SU.Fields.Key.ToString, dr(SU.Fields.Key.ToString)),
                                            New SqlParameter("@" & SU.Fields.EmployeeStatusKey.ToString, SU.LookUpValues.EmployeeStatuss.Current),
                                            New SqlParameter("@" & SU.Fields.FirstName.ToString, dr(SU.Fields.FirstName.ToString)),
                                            New SqlParameter("@" & SU.Fields.MiddleName.ToString, dr(SU.Fields.MiddleName.ToString)),
                                            New SqlParameter("@" & SU.Fields.LastName.ToString, dr(SU.Fields.LastName.ToString)),
                                            New SqlParameter("@" & SU.Fields.HomeAddress1.ToString, dr(SU.Fields.HomeAddress1.ToString)),
                                            New SqlParameter("@" & SU.Fields.HomeAddress2.ToString, dr(SU.Fields.HomeAddress2.ToString)),
                                            New SqlParameter("@" & SU.Fields.HomeAddress3.ToString, dr(SU.Fields.HomeAddress3.ToString)),
                                            New SqlParameter("@" & SU.Fields.HomeCity.ToString, dr(SU.Fields.HomeCity.ToString)),
                                            New SqlParameter("@" & SU.Fields.HomeState.ToString, dr(SU.Fields.HomeState.ToString)),
                                            New SqlParameter("@" & SU.Fields.HomeZipCode.ToString, dr(SU.Fields.HomeZipCode.ToString)),
                                            New SqlParameter("@" & SU.Fields.SuffixKey.ToString, dr(SU.Fields.SuffixKey.ToString)),
                                            New SqlParameter("@" & SU.Fields.UserName.ToString, dr(SU.Fields.UserName.ToString)),
                                            New SqlParameter("@" & SU.Fields.DirectDepositMessageKey.ToString, dr(SU.Fields.DirectDepositMessageKey.ToString)),
                                            New SqlParameter("@" & SU.Fields.PrintCheckStubs.ToString, dr(SU.Fields.PrintCheckStubs.ToString)),
                                            New SqlParameter("@" & SU.Fields.InactivationReason.ToString, dr(SU.Fields.InactivationReason.ToString)),
                                            New SqlParameter("@CurrentUserKey", NortaNix.SystemSettings.CurrentUserKey)
                                            }
                        ' The insert procedure receives only the imported fields plus status and
                        ' user. Columns such as EmployeeNumber or HireDate are not supplied here.
                        SqlHelper.ExecuteNonQuery(Transaction, CommandType.StoredProcedure, SU.Procedures.Insert.HrEmployees.ToString, params)
                    Else
                        ' The Key and all fields the import does not carry are taken from the
                        ' stored row, so the update leaves them as they were. For the imported
                        ' fields, EVDERELMisc.Coalesce receives the incoming value first and the
                        ' stored value second. For example, an incoming LastName of "Smith" is
                        ' passed ahead of a stored "Smyth".
                        Dim params() As SqlParameter = {New SqlParameter("@" & SU.Fields.Key.ToString, row(SU.Fields.Key.ToString)),
                            New SqlParameter("@" & SU.Fields.EmployeeStatusKey.ToString, row(SU.Fields.EmployeeStatusKey.ToString)),
                            New SqlParameter("@" & SU.Fields.EmployeeNumber.ToString, row(SU.Fields.EmployeeNumber.ToString)),
                            New SqlParameter("@" & SU.Fields.LongFormEmployeeNumber.ToString, row(SU.Fields.LongFormEmployeeNumber.ToString)),
                            New SqlParameter("@" & SU.Fields.UserKey.ToString, row(SU.Fields.UserKey.ToString)),
                    New SqlParameter("@" & SU.Fields.EmployeeTypeKey.ToString, row(SU.Fields.EmployeeTypeKey.ToString)),
                    New SqlParameter("@" & SU.Fields.HireDate.ToString, row(SU.Fields.HireDate.ToString)),
                    New SqlParameter("@" & SU.Fields.TermDate.ToString, row(SU.Fields.TermDate.ToString)),
                    New SqlParameter("@" & SU.Fields.LastUpdateDate.ToString, row(SU.Fields.LastUpdateDate.ToString)),
                    New SqlParameter("@" & SU.Fields.AnniversaryDate.ToString, row(SU.Fields.AnniversaryDate.ToString)),
                    New SqlParameter("@" & SU.Fields.LastNamePhoneNumber.ToString, row(SU.Fields.LastNamePhoneNumber.ToString)),
                    New SqlParameter("@" & SU.Fields.VeteranStatusKey.ToString, row(SU.Fields.VeteranStatusKey.ToString)),
                    New SqlParameter("@" & SU.Fields.AltID.ToString, row(SU.Fields.AltID.ToString)),
                    New SqlParameter("@" & SU.Fields.Alternate1Key.ToString, row(SU.Fields.Alternate1Key.ToString)),
                    New SqlParameter("@" & SU.Fields.Alternate2Key.ToString, row(SU.Fields.Alternate2Key.ToString)),
                    New SqlParameter("@" & SU.Fields.Alternate3Key.ToString, row(SU.Fields.Alternate3Key.ToString)),
                    New SqlParameter("@" & SU.Fields.Alternate4Key.ToString, row(SU.Fields.Alternate4Key.ToString)),
                    New SqlParameter("@" & SU.Fields.Alternate5Key.ToString, row(SU.Fields.Alternate5Key.ToString)),
                    New SqlParameter("@" & SU.Fields.Country.ToString, row(SU.Fields.Country.ToString)),
                    New SqlParameter("@" & SU.Fields.ZipCode.ToString, row(SU.Fields.ZipCode.ToString)),
                    New SqlParameter("@" & SU.Fields.StateCode.ToString, row(SU.Fields.StateCode.ToString)),
                    New SqlParameter("@" & SU.Fields.PinNumber.ToString, row(SU.Fields.PinNumber.ToString)),
                    New SqlParameter("@" & SU.Fields.PreviousLastName.ToString, row(SU.Fields.PreviousLastName.ToString)),
                    New SqlParameter("@" & SU.Fields.PartTimeEmployee.ToString, row(SU.Fields.PartTimeEmployee.ToString)),
                    New SqlParameter("@" & SU.Fields.FTEHours.ToString, row(SU.Fields.FTEHours.ToString)),
                    New SqlParameter("@" & SU.Fields.FTEFlagOverride.ToString, row(SU.Fields.FTEFlagOverride.ToString)),
                    New SqlParameter("@" & SU.Fields.FirstName.ToString, EVDERELMisc.Coalesce(dr(SU.Fields.FirstName.ToString), row(SU.Fields.FirstName.ToString))),
                    New SqlParameter("@" & SU.Fields.MiddleName.ToString, EVDERELMisc.Coalesce(dr(SU.Fields.MiddleName.ToString), row(SU.Fields.MiddleName.ToString))),
                    New SqlParameter("@" & SU.Fields.LastName.ToString, EVDERELMisc.Coalesce(dr(SU.Fields.LastName.ToString), row(SU.Fields.LastName.ToString))),
                    New SqlParameter("@" & SU.Fields.HomeAddress1.ToString, EVDERELMisc.Coalesce(dr(SU.Fields.HomeAddress1.ToString), row(SU.Fields.HomeAddress1.ToString))),
                    New SqlParameter("@" & SU.Fields.HomeAddress2.ToString, EVDERELMisc.Coalesce(dr(SU.Fields.HomeAddress2.ToString), row(SU.Fields.HomeAddress2.ToString))),
                    New SqlParameter("@" & SU.Fields.HomeAddress3.ToString, EVDERELMisc.Coalesce(dr(SU.Fields.HomeAddress3.ToString), row(SU.Fields.HomeAddress3.ToString))),
                    New SqlParameter("@" & SU.Fields.HomeCity.ToString, EVDERELMisc.Coalesce(dr(SU.Fields.HomeCity.ToString), row(SU.Fields.HomeCity.ToString))),
                    New SqlParameter("@" & SU.Fields.HomeState.ToString, EVDERELMisc.Coalesce(dr(SU.Fields.HomeState.ToString), row(SU.Fields.HomeState.ToString))),
                    New SqlParameter("@" & SU.Fields.HomeZipCode.ToString, EVDERELMisc.Coalesce(dr(SU.Fields.HomeZipCode.ToString), row(SU.Fields.HomeZipCode.ToString))),
                    New SqlParameter("@" & SU.Fields.SuffixKey.ToString, EVDERELMisc.Coalesce(dr(SU.Fields.SuffixKey.ToString), row(SU.Fields.SuffixKey.ToString))),
                    New SqlParameter("@" & SU.Fields.UserName.ToString, EVDERELMisc.Coalesce(dr(SU.Fields.UserName.ToString), row(SU.Fields.UserName.ToString))),
                    New SqlParameter("@" & SU.Fields.DirectDepositMessageKey.ToString, EVDERELMisc.Coalesce(dr(SU.Fields.DirectDepositMessageKey.ToString), row(SU.Fields.DirectDepositMessageKey.ToString))),
                    New SqlParameter("@" & SU.Fields.PrintCheckStubs.ToString, EVDERELMisc.Coalesce(dr(SU.Fields.PrintCheckStubs.ToString), row(SU.Fields.PrintCheckStubs.ToString))),
                    New SqlParameter("@" & SU.Fields.InactivationReason.ToString, EVDERELMisc.Coalesce(dr(SU.Fields.InactivationReason.ToString), row(SU.Fields.InactivationReason.ToString))),
                    New SqlParameter("@" & SU.Fields.PayrollID.ToString, row(SU.Fields.PayrollID.ToString)),
                    New SqlParameter("@Original_" & SU.Fields.EmployeeKey.ToString, row(SU.Fields.EmployeeKey.ToString)),
                    New SqlParameter("@Original_" & SU.Fields.EmployeeUserKey.ToString, row(SU.Fields.EmployeeUserKey.ToString)),
                            New SqlParameter("@CurrentUserKey", NortaNix.SystemSettings.CurrentUserKey)
                           }
                        ' PayrollID and the two Original_ parameters, EmployeeKey and
                        ' EmployeeUserKey, are also read from the stored row, so the import cannot
                        ' change them.
                        SqlHelper.ExecuteNonQuery(Transaction, CommandType.StoredProcedure, SU.Procedures.Update.HrEmployees.ToString, params)
                    End If
                Next

                ' Reached only after every insert and update in the loop has succeeded; a failure
                ' on any row leaves none of them in place.
                Transaction.Commit()
                'return this to the caller
                Return Results
            Catch ex As Exception
                ' Transaction is still Nothing if Open or BeginTransaction failed, so there is
                ' nothing to roll back.
                If Transaction IsNot Nothing Then
                    Transaction.Rollback()
                End If
                ' The failure is returned to the caller instead of being rethrown.
                Return Me.SystemExceptionMessage(ex)
            End Try
        Finally
            ' Because this Finally wraps the inner Try, it runs after either Return above.
            If Connection IsNot Nothing Then If Connection.State <> ConnectionState.Closed Then Connection.Close()
            Connection.Dispose()
        End Try
    End Function

#End Region

#End Region

End Class
