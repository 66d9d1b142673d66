' Saves an employee's employment data in one serializable transaction on one connection. Entity
' rows from the first table are written first, then the employee row, employment detail rows,
' custom reference rows and deduction/benefit rows. Each step hands a set of insert, update and
' delete stored-procedure commands to UpdateDataset, and all of them share the connection, the
' transaction and the EntityKey read from the first entity row. A duplicate employment date is
' rolled back and returned as result -999; any other failure is rolled back and returned through
' SystemExceptionMessage. Option Compare Text makes the string = operator case-insensitive, which
' affects the column-name match in EmployeeCustomReferenceSave.
Option Compare Text

Imports NortaNix
Imports System.Data.SqlClient
Imports JalnoRen.Data
Imports JalnoRen.Data.SqlHelper

Partial Public Class Payroll
    Inherits SasBusiness

#Region "Employee Employment"

    ''' <summary>
    ''' Returns UpdateResults(0, "") when every step commits, (-999, message) on a duplicate
    ''' employment date, or whatever SystemExceptionMessage builds for any other exception. The
    ''' caller gets no exception. The data set must have at least one table, because table 0 is
    ''' always read.
    ''' </summary>
    Private Function PrEmployeeEmploymentSave(ds As DataSet) As UpdateResults
        Dim cn As New System.Data.SqlClient.SqlConnection(ConnectionString)
        Dim InsertCommand As New System.Data.SqlClient.SqlCommand
        Dim UpdateCommand As New System.Data.SqlClient.SqlCommand
        Dim DeleteCommand As New System.Data.SqlClient.SqlCommand
        Dim tx As SqlClient.SqlTransaction = Nothing
        ' Stays at its success value unless the outer Catch replaces it.
        Dim Results As New UpdateResults(0, "")
        Dim EntityKey As Integer = 0

        ' Wrap the calls to the update procedure in a single transaction.

        Try

            cn.Open()

            ' Serializable keeps its locks until Commit or Rollback, so the whole multi-table save
            ' is seen as one unit. Every command built below must join this transaction.
            tx = cn.BeginTransaction(IsolationLevel.Serializable)

            ' Update the Entity

            EntityCommands(cn, tx, InsertCommand, UpdateCommand, DeleteCommand, SU.EntityRoles.Force)

            ' Defaults the federal ID type to SSN for dependent rows before the entity save, so
            ' the procedures never receive a null type for them.
            For Each dr As DataRow In ds.Tables(0).Rows

                ' The test only checks DependentFlag for DBNull. A row with DependentFlag = False
                ' and a null FederalIDType still gets SSN.
                If (dr(Fields.DependentFlag.ToString) IsNot DBNull.Value AndAlso dr(Fields.FederalIDType.ToString) Is DBNull.Value) Then

                    dr(Fields.FederalIDType.ToString) = LookUpValues.FederalIDTypes.SSN

                End If

            Next

            ' Entity rows are written before anything else. The detail steps below use the key of
            ' the first entity row and write inside the same transaction.
            UpdateDataset(InsertCommand, DeleteCommand, UpdateCommand, ds, ds.Tables(0).TableName)

            ' The detail steps run only when the data set has more than one table and table 0 has
            ' at least one row. Otherwise only the entity rows are saved and committed.
            If (ds.Tables.Count > 1 AndAlso ds.Tables(0).Rows.Count > 0) Then

                ' If there is a detail, update it

                EntityKey = CInt(ds.Tables(0).Rows(0)(Fields.PrimaryEntityKey.ToString))

                DataClearNulls(ds, Tables.PREmployeeEmployments.ToString, Fields.EffectiveDate.ToString)

                ' Reuses the three command objects for the employee table, bound to the same
                ' connection, transaction and EntityKey.
                EmployeeeCommands(cn, tx, InsertCommand, UpdateCommand, DeleteCommand, EntityKey)

                UpdateDataset(InsertCommand, DeleteCommand, UpdateCommand, ds, Tables.PREmployees.ToString)

                ' New command objects are needed here. Adding the employment parameters to the
                ' employee commands would append to their existing parameters and send the wrong
                ' argument list to the procedures.
                InsertCommand = New System.Data.SqlClient.SqlCommand
                UpdateCommand = New System.Data.SqlClient.SqlCommand
                DeleteCommand = New System.Data.SqlClient.SqlCommand

                ' All Detail Inserts, Updates, Deletes

                With InsertCommand
                    ' SqlClient throws if a command runs on a connection with a pending
                    ' transaction without that transaction set, so each command gets both cn and
                    ' tx.
                    .Connection = cn
                    .Transaction = tx
                    .CommandType = CommandType.StoredProcedure
                    .CommandText = Procedures.Insert.EmployeeEmployment.ToString

                    ' Captures the procedure's return code. Its empty source column means it is
                    ' never copied to or from a row.
                    .Parameters.Add( _
             New System.Data.SqlClient.SqlParameter("@RETURN_VALUE", System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Current, Nothing))

                    ' A fixed value rather than a column mapping, so every inserted employment row
                    ' gets the EntityKey of the first entity row, whatever its own EntityKey
                    ' column holds.
                    .Parameters.Add( _
             New System.Data.SqlClient.SqlParameter("@" & Fields.EntityKey.ToString, EntityKey))
                    .Parameters.Add( _
             New System.Data.SqlClient.SqlParameter("@" & Fields.EmployeeKey.ToString, System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.EmployeeKey.ToString, System.Data.DataRowVersion.Current, Nothing))
                    ' Sent as SqlDbType.Date from the row's current EffectiveDate, so only the
                    ' date part reaches the procedure.
                    .Parameters.Add( _
             New System.Data.SqlClient.SqlParameter("@" & Fields.EffectiveDate.ToString, System.Data.SqlDbType.Date, 10, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.EffectiveDate.ToString, System.Data.DataRowVersion.Current, Nothing))

                    ' The current user key is read once, when the command is built, and the same
                    ' value is sent for every row.
                    .Parameters.Add( _
             New System.Data.SqlClient.SqlParameter("@CurrentUserKey", System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Current, SystemSettings.CurrentUserKey))

                End With

                With UpdateCommand
                    .Connection = cn
                    .Transaction = tx
                    .CommandType = CommandType.StoredProcedure
                    .CommandText = Procedures.Update.EmployeeEmployment.ToString

                    .Parameters.Add( _
             New System.Data.SqlClient.SqlParameter("@RETURN_VALUE", System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Current, Nothing))

                    .Parameters.Add( _
             New System.Data.SqlClient.SqlParameter("@" & Fields.EmploymentKey.ToString, System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.EmploymentKey.ToString, System.Data.DataRowVersion.Current, Nothing))
                    .Parameters.Add( _
             New System.Data.SqlClient.SqlParameter("@" & Fields.EntityKey.ToString, System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.EntityKey.ToString, System.Data.DataRowVersion.Current, Nothing))
                    .Parameters.Add( _
             New System.Data.SqlClient.SqlParameter("@" & Fields.EmployeeKey.ToString, System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.EmployeeKey.ToString, System.Data.DataRowVersion.Current, Nothing))
                    .Parameters.Add( _
             New System.Data.SqlClient.SqlParameter("@" & Fields.EffectiveDate.ToString, System.Data.SqlDbType.Date, 10, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.EffectiveDate.ToString, System.Data.DataRowVersion.Current, Nothing))

                    ' ModifiedUserKey and ModifiedDate are taken from the row's Original version,
                    ' meaning the values as loaded before any edit, not the current ones.
                    .Parameters.Add( _
             New System.Data.SqlClient.SqlParameter("@Original_" & Fields.ModifiedUserKey.ToString, System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.ModifiedUserKey.ToString, System.Data.DataRowVersion.Original, Nothing))
                    .Parameters.Add( _
             New System.Data.SqlClient.SqlParameter("@Original_" & Fields.ModifiedDate.ToString, System.Data.SqlDbType.SmallDateTime, 16, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.ModifiedDate.ToString, System.Data.DataRowVersion.Original, Nothing))
                    .Parameters.Add( _
             New System.Data.SqlClient.SqlParameter("@CurrentUserKey", System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Current, SystemSettings.CurrentUserKey))

                End With

                With DeleteCommand
                    .Connection = cn
                    .Transaction = tx
                    .CommandType = CommandType.StoredProcedure
                    .CommandText = Procedures.Delete.EmployeeEmployment.ToString

                    .Parameters.Add( _
             New System.Data.SqlClient.SqlParameter("@RETURN_VALUE", System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Current, Nothing))

                    ' A delete sends only the employment key, the original modification stamp and
                    ' the current user.
                    .Parameters.Add( _
             New System.Data.SqlClient.SqlParameter("@" & Fields.EmploymentKey.ToString, System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.EmploymentKey.ToString, System.Data.DataRowVersion.Current, Nothing))

                    .Parameters.Add( _
             New System.Data.SqlClient.SqlParameter("@Original_" & Fields.ModifiedUserKey.ToString, System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.ModifiedUserKey.ToString, System.Data.DataRowVersion.Original, Nothing))
                    .Parameters.Add( _
             New System.Data.SqlClient.SqlParameter("@Original_" & Fields.ModifiedDate.ToString, System.Data.SqlDbType.SmallDateTime, 16, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.ModifiedDate.ToString, System.Data.DataRowVersion.Original, Nothing))
                    .Parameters.Add( _
             New System.Data.SqlClient.SqlParameter("@CurrentUserKey", System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Current, SystemSettings.CurrentUserKey))

                End With

                'Update the Detail

                Try
                    ' This write has its own Try so that a unique-key violation can become a user
                    ' message instead of a generic exception result.
                    UpdateDataset(InsertCommand, DeleteCommand, UpdateCommand, ds, Tables.PREmployeeEmployments.ToString)

                Catch ex As Exception
                    ' The rollback happens here and tx is cleared. On a rethrow, the outer Catch
                    ' then sees Nothing and does not roll back a second time.
                    If tx IsNot Nothing Then
                        tx.Rollback()
                        tx = Nothing
                    End If
                    ' Matches on the start of the server's error text, a case-sensitive
                    ' comparison. The -999 result is returned directly, and the Finally block
                    ' still closes the connection.
                    If ex.Message.StartsWith("Violation of UNIQUE KEY") Then
                        Return New UpdateResults(-999, "Can't update with duplicate Employee Dates.")
                    Else
                        ' Rethrows with the original stack. The outer Catch turns it into the
                        ' method's result.
                        Throw
                    End If
                End Try

                ' Update Custom References

                EmployeeCustomReferenceSave(ds, tx, EntityKey)

                ' Runs on the deduction/benefit table before its commands are built, so the write
                ' below works on the table as ClearUnselected leaves it.
                ClearUnselected(ds.Tables(Tables.PRDeductionBenefits.ToString), Fields.Selected.ToString)

                ' Fresh commands again, for the same reason as before the employment commands: the
                ' old parameter lists must not carry over.
                InsertCommand = New System.Data.SqlClient.SqlCommand
                UpdateCommand = New System.Data.SqlClient.SqlCommand
                DeleteCommand = New System.Data.SqlClient.SqlCommand

                ' All Detail Inserts, Updates, Deletes

                With InsertCommand
                    .Connection = cn
                    .Transaction = tx
                    .CommandType = CommandType.StoredProcedure
                    .CommandText = Procedures.Insert.EmployeeDeductionBenefit.ToString

                    .Parameters.Add( _
             New System.Data.SqlClient.SqlParameter("@RETURN_VALUE", System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Current, Nothing))

                    ' As with employment inserts, EntityKey is fixed from the first entity row,
                    ' while DeductionBenefitKey comes from each row.
                    .Parameters.Add( _
             New System.Data.SqlClient.SqlParameter("@" & Fields.EntityKey.ToString, EntityKey))
                    .Parameters.Add( _
             New System.Data.SqlClient.SqlParameter("@" & Fields.DeductionBenefitKey.ToString, System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.DeductionBenefitKey.ToString, System.Data.DataRowVersion.Current, Nothing))

                    .Parameters.Add( _
             New System.Data.SqlClient.SqlParameter("@CurrentUserKey", System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Current, SystemSettings.CurrentUserKey))

                End With

                With UpdateCommand
                    .Connection = cn
                    .Transaction = tx
                    .CommandType = CommandType.StoredProcedure
                    .CommandText = Procedures.Update.EmployeeDeductionBenefit.ToString

                    .Parameters.Add( _
             New System.Data.SqlClient.SqlParameter("@RETURN_VALUE", System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Current, Nothing))

                    ' Updates and deletes locate the row by EntityDeductionBenefitKey, not by the
                    ' pair of entity key and deduction/benefit key.
                    .Parameters.Add( _
             New System.Data.SqlClient.SqlParameter("@" & Fields.EntityDeductionBenefitKey.ToString, System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.EntityDeductionBenefitKey.ToString, System.Data.DataRowVersion.Current, Nothing))
                    .Parameters.Add( _
             New System.Data.SqlClient.SqlParameter("@" & Fields.EntityKey.ToString, System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.EntityKey.ToString, System.Data.DataRowVersion.Current, Nothing))
                    .Parameters.Add( _
             New System.Data.SqlClient.SqlParameter("@" & Fields.DeductionBenefitKey.ToString, System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.DeductionBenefitKey.ToString, System.Data.DataRowVersion.Current, Nothing))

                    .Parameters.Add( _
             New System.Data.SqlClient.SqlParameter("@Original_" & Fields.ModifiedUserKey.ToString, System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.ModifiedUserKey.ToString, System.Data.DataRowVersion.Original, Nothing))
                    .Parameters.Add( _
             New System.Data.SqlClient.SqlParameter("@Original_" & Fields.ModifiedDate.ToString, System.Data.SqlDbType.SmallDateTime, 16, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.ModifiedDate.ToString, System.Data.DataRowVersion.Original, Nothing))
                    .Parameters.Add( _
             New System.Data.SqlClient.SqlParameter("@CurrentUserKey", System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Current, SystemSettings.CurrentUserKey))

                End With

                With DeleteCommand
                    .Connection = cn
                    .Transaction = tx
                    .CommandType = CommandType.StoredProcedure
                    .CommandText = Procedures.Delete.EmployeeDeductionBenefit.ToString

                    .Parameters.Add( _
             New System.Data.SqlClient.SqlParameter("@RETURN_VALUE", System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Current, Nothing))

                    .Parameters.Add( _
             New System.Data.SqlClient.SqlParameter("@" & Fields.EntityDeductionBenefitKey.ToString, System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.EntityDeductionBenefitKey.ToString, System.Data.DataRowVersion.Current, Nothing))

                    .Parameters.Add( _
             New System.Data.SqlClient.SqlParameter("@Original_" & Fields.ModifiedUserKey.ToString, System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.ModifiedUserKey.ToString, System.Data.DataRowVersion.Original, Nothing))
                    .Parameters.Add( _
             New System.Data.SqlClient.SqlParameter("@Original_" & Fields.ModifiedDate.ToString, System.Data.SqlDbType.SmallDateTime, 16, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.ModifiedDate.ToString, System.Data.DataRowVersion.Original, Nothing))
                    .Parameters.Add( _
             New System.Data.SqlClient.SqlParameter("@CurrentUserKey", System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Current, SystemSettings.CurrentUserKey))


                End With

                ' Last write in the transaction. Any failure from here is caught by the outer
                ' Catch.
                UpdateDataset(InsertCommand, DeleteCommand, UpdateCommand, ds, Tables.PRDeductionBenefits.ToString)

            End If

            ' Commit is reached only after every step above has run without an exception.
            If tx IsNot Nothing Then

                tx.Commit()

            End If

        Catch ex As Exception
            ' Every exception that escapes, including rethrows from the detail block, ends up here
            ' and is returned as the method's result.
            Results = SystemExceptionMessage(ex)
            ' A non-Nothing tx here means no rollback has happened yet.
            If tx IsNot Nothing Then

                tx.Rollback()

            End If

        Finally
            ' Closes only an open connection, then disposes it in every case. This also runs when
            ' the duplicate-date branch returns early.
            If cn IsNot Nothing AndAlso cn.State <> ConnectionState.Closed Then
                cn.Close()
            End If
            cn.Dispose()
        End Try

        Return Results

    End Function

    ''' <summary>
    ''' Saves the employee's custom reference rows, when the data set holds them, on the
    ''' employment save's connection and transaction. Each column goes to the parameter of its
    ''' name; inserted rows take the employee's entity key.
    ''' </summary>
    Private Sub EmployeeCustomReferenceSave(ByVal ds As DataSet, ByVal tx As SqlTransaction, ByVal EntityKey As Integer)
        ' The string indexer returns Nothing for a missing table, so data sets without custom
        ' references skip this step.
        Dim dt As DataTable = ds.Tables(SU.Tables.tprEmployeeCustomReference.ToString)
        If dt Is Nothing Then Exit Sub
        ' Taking the connection from the transaction guarantees these commands run on the
        ' employment save's open connection.
        Dim InsertCommand As New SqlCommand(SU.Procedures.Insert.spprEmployeeCustomReferenceInsert.ToString, tx.Connection, tx)
        Dim UpdateCommand As New SqlCommand(SU.Procedures.Update.spprEmployeeCustomReferenceUpdate.ToString, tx.Connection, tx)
        Dim DeleteCommand As New SqlCommand(SU.Procedures.Delete.spprEmployeeCustomReferenceDelete.ToString, tx.Connection, tx)
        ' Builds all three commands in one loop, so each gets one parameter per table column plus
        ' @CurrentUserKey. Every procedure must therefore accept a parameter for every column in
        ' the table.
        For Each cmd As SqlCommand In New SqlCommand() {InsertCommand, UpdateCommand, DeleteCommand}
            cmd.CommandType = CommandType.StoredProcedure
            For Each col As DataColumn In dt.Columns
                ' Only the insert command gets a fixed EntityKey; update and delete map it from
                ' the row. The name test is case-insensitive under Option Compare Text, so a
                ' column named "entitykey" would also match.
                If cmd Is InsertCommand AndAlso col.ColumnName = Fields.EntityKey.ToString Then
                    cmd.Parameters.Add(New SqlParameter("@" & col.ColumnName, EntityKey))
                Else
                    ' Variant with size 0 leaves typing to the value in the row. The source column
                    ' makes UpdateDataset supply each row's current value.
                    cmd.Parameters.Add(New SqlParameter("@" & col.ColumnName, SqlDbType.Variant, 0, col.ColumnName))
                End If
            Next
            ' Added after the column parameters, so a table column named CurrentUserKey would
            ' produce a duplicate parameter name.
            cmd.Parameters.Add(New SqlParameter("@CurrentUserKey", NortaNix.SystemSettings.CurrentUserKey))
        Next
        ' Uses the table's own name, which is the same name looked up above.
        UpdateDataset(InsertCommand, DeleteCommand, UpdateCommand, ds, dt.TableName)
    End Sub

#End Region

End Class
