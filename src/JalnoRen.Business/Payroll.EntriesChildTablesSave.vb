' Saves pay period data and leave records to SQL Server through stored procedures, with each
' method opening its own connection and transaction. The first method sends the pay period entries
' and pay periods tables through a set of insert, update and delete commands. It then walks the
' entry pay codes table row by row, choosing a procedure from the include flag, the stored key and
' the row state, and writes the returned keys and stamps back into the rows. The second method
' saves the first table of the leave data set, links or unlinks modified leave employee rows to
' the saved leave key, commits, and then inserts one leave pay code. Both turn any exception into
' the returned result, roll back a transaction that is still open, and close and dispose the
' connection.
Imports System.Data.SqlClient
Imports JalnoRen.Data
Imports EVDEREL
Imports EVDEREL.EVDERELDates
Imports EVDEREL.EVDERELNumbers
Imports EVDEREL.EVDERELMisc
Imports FarPoint.Win.Spread.CellType

Imports NortaNix
Imports NortaNix.SU

Imports JalnoRen.Controls

Partial Public Class Payroll
    Inherits SasBusiness

#Region " Interface "

    ''' <summary>
    ''' Saves one pay period entry's tables in a fixed order inside one transaction: the entries
    ''' table, the work of tprIXRATROPayPeriodEntriesProcs, the pay periods table, and then the pay
    ''' code rows. Because all of these share dbTransaction, an exception at any step reaches the
    ''' Catch and rolls back every statement already sent. PayPeriodEntryKey is the key given to new
    ''' entry rows and new or updated pay code rows.
    ''' </summary>
    Private Function PrPayPeriodEntriesChildTablesSave(ByVal ds As DataSet, ByVal PayPeriodEntryKey As Integer) As NortaNix.UpdateResults

        Dim cn As New SqlConnection(ConnectionString)
        Dim InsertCommand As New SqlCommand
        Dim UpdateCommand As New SqlCommand
        Dim DeleteCommand As New SqlCommand
        Dim dbTransaction As SqlTransaction = Nothing
        ' This result is returned unchanged when nothing throws. Only the Catch replaces it.
        Dim Results As New NortaNix.UpdateResults(0, "")

        Try
            '****************************************************************************************
            'Open the connection and begin the transaction
            '****************************************************************************************
            cn.Open()
            ' Every command and helper call below is tied to this transaction, so nothing is kept
            ' until the Commit near the end.
            dbTransaction = cn.BeginTransaction()

            '****************************************************************************************
            'Setup the Insert Command
            '****************************************************************************************
            With InsertCommand
                .Connection = cn
                .Transaction = dbTransaction
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Insert.prPayPeriodEntriesInsert.ToString

                ' The procedure's return code lands in this ReturnValue parameter rather than in a
                ' row column.
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                ' This parameter has no source column and takes its value from the method
                ' argument, so every inserted entry row gets PayPeriodEntryKey whatever the row
                ' itself holds.
                .Parameters.Add(New SqlParameter("@" & SU.Fields.PayPeriodEntryKey.ToString, PayPeriodEntryKey))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeNumber.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeNumber.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.Sick_Hours.ToString, SqlDbType.Decimal, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Sick_Hours.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.Sick_Rate.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Sick_Rate.ToString, DataRowVersion.Current, Nothing))
                ' The user key has no source column. Its value is read once here and sent with
                ' every row this command handles.
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))

            End With
            '****************************************************************************************
            'End Setup the Insert Command
            '****************************************************************************************

            '****************************************************************************************
            'Setup the Update Command
            '****************************************************************************************
            With UpdateCommand
                .Connection = cn
                .Transaction = dbTransaction
                .CommandType = CommandType.StoredProcedure
                .CommandText = NortaNix.SU.Procedures.Update.prPayPeriodEntriesUpdate.ToString

                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                ' Unlike the insert, the update takes PayPeriodKey and PayPeriodEntryKey from each
                ' row's current column values.
                .Parameters.Add(New SqlParameter("@" & SU.Fields.PayPeriodKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PayPeriodKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.PayPeriodEntryKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PayPeriodEntryKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeNumber.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeNumber.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.Sick_Hours.ToString, SqlDbType.Decimal, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Sick_Hours.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.Sick_Rate.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Sick_Rate.ToString, DataRowVersion.Current, Nothing))
                ' Both stamp parameters read DataRowVersion.Original, so the procedure receives
                ' the values the row was loaded with, not any edited ones. LastUpdate is typed Int
                ' and NextUpdate is typed SmallDateTime.
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.LastUpdate.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.LastUpdate.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.NextUpdate.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.NextUpdate.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))

            End With

            With DeleteCommand
                .Connection = cn
                .Transaction = dbTransaction
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Delete.prPayPeriodEntriesDelete.ToString

                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                ' Deletes are identified by the row's PayPeriodKey column together with the two
                ' original stamps.
                .Parameters.Add(New SqlParameter("@" & SU.Fields.PayPeriodKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PayPeriodKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.LastUpdate.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.LastUpdate.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.NextUpdate.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.NextUpdate.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            '   Table: Pay Period Entries Table
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            DataClearNulls(ds, SU.Tables.PayPeriodEntries.ToString, SU.Fields.EmployeeNumber.ToString)
            ' The helper receives the three commands and the table name. The pay periods save
            ' below passes these same command objects.
            SqlHelper.UpdateDataset(InsertCommand, DeleteCommand, UpdateCommand, ds, ds.Tables(SU.Tables.PayPeriodEntries.ToString).TableName)

            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            '   For PayCodes that are pulled from another table
            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            tprIXRATROPayPeriodEntriesProcs(InsertCommand, UpdateCommand, DeleteCommand, cn, dbTransaction, PayPeriodEntryKey)

            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            '   Table: Pay Periods Table
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            DataClearNulls(ds, SU.Tables.PayPeriods.ToString, SU.Fields.AdditionalFederalAllowances.ToString)
            ' This reuses the command objects after they were passed by reference to
            ' tprIXRATROPayPeriodEntriesProcs. It runs with whatever that call leaves them
            ' holding.
            SqlHelper.UpdateDataset(InsertCommand, DeleteCommand, UpdateCommand, ds, ds.Tables(SU.Tables.PayPeriods.ToString).TableName)


            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            '   Pay Period Entry Pay Codes
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            For Each dr As DataRow In ds.Tables(SU.Tables.PayPeriodEntryPayCodes.ToString).Rows

                ' A deleted row can only be read through DataRowVersion.Original, because reading
                ' current values of a deleted DataRow throws. For that reason, the key and both
                ' stamps in this branch use Original.
                If dr.RowState = DataRowState.Deleted Then

                    Dim intPayPeriodEntryPayCodeKey As Integer = IntegerValue(dr, SU.Fields.PayPeriodEntryPayCodeKey.ToString, DataRowVersion.Original)
                    ' A zero key means there is no stored record to remove, so no call is made.
                    If intPayPeriodEntryPayCodeKey <> 0 Then
                        ' In VB, parameters(3) declares an upper bound of 3, which gives the four
                        ' slots filled below.
                        Dim parameters(3) As SqlParameter
                        parameters(0) = New SqlParameter("@" & SU.Fields.PayPeriodEntryPayCodeKey.ToString, intPayPeriodEntryPayCodeKey)
                        parameters(1) = New SqlParameter("@Original_" & SU.Fields.LastUpdate.ToString, dr(SU.Fields.LastUpdate.ToString, DataRowVersion.Original))
                        parameters(2) = New SqlParameter("@Original_" & SU.Fields.NextUpdate.ToString, dr(SU.Fields.NextUpdate.ToString, DataRowVersion.Original))
                        parameters(3) = New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)

                        SqlHelper.ExecuteNonQuery(dbTransaction, CommandType.StoredProcedure, SU.Procedures.Delete.prPayPeriodEntryPayCodesDelete.ToString, parameters)
                    End If

                Else

                    Dim blnIncludeInPayPeriod As Boolean = BooleanValue(dr, SU.Fields.IncludeInPayPeriod.ToString)
                    ' Three cases follow, worked with a key of 57. If the row is included and its
                    ' key is 0, it is inserted. If it is not included and its key is 57, it is
                    ' deleted. If it is included, its key is 57 and the row is Modified, it is
                    ' updated. An included row with key 57 that is Unchanged, or an included row
                    ' with a negative key, matches no branch.
                    Dim intPayPeriodEntryPayCodeKey As Integer = IntegerValue(dr, SU.Fields.PayPeriodEntryPayCodeKey.ToString)

                    If blnIncludeInPayPeriod AndAlso intPayPeriodEntryPayCodeKey = 0 Then ' add only new rows to the database if there is data

                        Dim parameters(4) As SqlParameter
                        parameters(0) = New SqlParameter("@" & SU.Fields.PayPeriodEntryKey.ToString, PayPeriodEntryKey)
                        parameters(1) = New SqlParameter("@" & SU.Fields.PayCodeKey.ToString, dr(SU.Fields.PayCodeKey.ToString))
                        parameters(2) = New SqlParameter("@" & SU.Fields.Quantity.ToString, dr(SU.Fields.Quantity.ToString))
                        parameters(3) = New SqlParameter("@" & SU.Fields.Rate.ToString, dr(SU.Fields.Rate.ToString))
                        parameters(4) = New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)
                        ' Rows(0) is read without a check. If the procedure returns no row, an
                        ' exception is thrown, which goes to the Catch and rolls back the whole
                        ' save.
                        Dim dsTemp As DataSet = SqlHelper.ExecuteDataset(dbTransaction, CommandType.StoredProcedure, SU.Procedures.Insert.prPayPeriodEntryPayCodesInsert.ToString, parameters)
                        ' The keys and the LastUpdate and NextUpdate values from the insert are
                        ' written back so the row matches the saved record once AcceptChanges runs.
                        dr(SU.Fields.PayPeriodEntryPayCodeKey.ToString) = dsTemp.Tables(0).Rows(0)(SU.Fields.PayPeriodEntryPayCodeKey.ToString)
                        ' The entry key is also copied from the procedure's result row rather than
                        ' from the method argument.
                        dr(SU.Fields.PayPeriodEntryKey.ToString) = dsTemp.Tables(0).Rows(0)(SU.Fields.PayPeriodEntryKey.ToString)
                        dr(SU.Fields.LastUpdate.ToString) = dsTemp.Tables(0).Rows(0)(SU.Fields.LastUpdate.ToString)
                        dr(SU.Fields.NextUpdate.ToString) = dsTemp.Tables(0).Rows(0)(SU.Fields.NextUpdate.ToString)
                    ElseIf blnIncludeInPayPeriod = False AndAlso intPayPeriodEntryPayCodeKey <> 0 Then

                        Dim parameters(3) As SqlParameter
                        parameters(0) = New SqlParameter("@" & SU.Fields.PayPeriodEntryPayCodeKey.ToString, intPayPeriodEntryPayCodeKey)
                        ' The row is not deleted here, so the current stamp values are sent. For
                        ' an Unchanged row these equal the originals.
                        parameters(1) = New SqlParameter("@Original_" & SU.Fields.LastUpdate.ToString, dr(SU.Fields.LastUpdate.ToString))
                        parameters(2) = New SqlParameter("@Original_" & SU.Fields.NextUpdate.ToString, dr(SU.Fields.NextUpdate.ToString))
                        parameters(3) = New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)

                        SqlHelper.ExecuteNonQuery(dbTransaction, CommandType.StoredProcedure, SU.Procedures.Delete.prPayPeriodEntryPayCodesDelete.ToString, parameters)
                        ' The key is cleared after the delete so that the row no longer refers to
                        ' the record that was just removed.
                        dr(SU.Fields.PayPeriodEntryPayCodeKey.ToString) = DBNull.Value

                    ElseIf blnIncludeInPayPeriod AndAlso intPayPeriodEntryPayCodeKey > 0 AndAlso dr.RowState = DataRowState.Modified Then

                        ' Eight slots (upper bound 7) carry the key, the entry key, the three pay
                        ' code values, both stamps and the user key.
                        Dim parameters(7) As SqlParameter
                        parameters(0) = New SqlParameter("@" & SU.Fields.PayPeriodEntryPayCodeKey.ToString, intPayPeriodEntryPayCodeKey)
                        parameters(1) = New SqlParameter("@" & SU.Fields.PayPeriodEntryKey.ToString, PayPeriodEntryKey)
                        parameters(2) = New SqlParameter("@" & SU.Fields.PayCodeKey.ToString, dr(SU.Fields.PayCodeKey.ToString))
                        parameters(3) = New SqlParameter("@" & SU.Fields.Quantity.ToString, dr(SU.Fields.Quantity.ToString))
                        parameters(4) = New SqlParameter("@" & SU.Fields.Rate.ToString, dr(SU.Fields.Rate.ToString))
                        parameters(5) = New SqlParameter("@Original_" & SU.Fields.LastUpdate.ToString, dr(SU.Fields.LastUpdate.ToString))
                        parameters(6) = New SqlParameter("@Original_" & SU.Fields.NextUpdate.ToString, dr(SU.Fields.NextUpdate.ToString))
                        parameters(7) = New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)

                        ' Only the stamps are written back from the result. The key stays as it
                        ' was because the record already exists.
                        Dim dsTemp As DataSet = SqlHelper.ExecuteDataset(dbTransaction, CommandType.StoredProcedure, SU.Procedures.Update.prPayPeriodEntryPayCodesUpdate.ToString, parameters)
                        dr(SU.Fields.LastUpdate.ToString) = dsTemp.Tables(0).Rows(0)(SU.Fields.LastUpdate.ToString)
                        dr(SU.Fields.NextUpdate.ToString) = dsTemp.Tables(0).Rows(0)(SU.Fields.NextUpdate.ToString)
                    End If


                End If

            Next
            ' AcceptChanges marks every remaining row Unchanged and drops the Deleted rows. The
            ' written-back keys and stamps then become the rows' original values for the next
            ' save.
            ds.Tables(SU.Tables.PayPeriodEntryPayCodes.ToString).AcceptChanges()

            ' dbTransaction is set near the top of the Try, before any step that could reach this
            ' line.
            If Not dbTransaction Is Nothing Then
                dbTransaction.Commit()
            End If


        Catch ex As Exception
            Results = SystemExceptionMessage(ex)
            If Not dbTransaction Is Nothing Then
                ' If Rollback itself throws, that exception leaves the method. The Finally block
                ' still closes the connection.
                dbTransaction.Rollback()
            End If
        Finally
            If Not cn Is Nothing AndAlso cn.State <> ConnectionState.Closed Then
                cn.Close()
            End If
            cn.Dispose()
        End Try

        Return Results

    End Function

    ''' <summary>
    ''' Saves the leave data set in one transaction. The first table goes through the commands from
    ''' LeavesCommands. Modified LeaveEmployees rows are then linked to or unlinked from the saved
    ''' leave key. After the commit, one pay code row is inserted for a single added LeaveEmployees
    ''' row.
    ''' </summary>
    Private Function PrLeavesSave(ByVal ds As DataSet) As NortaNix.UpdateResults

        Dim cn As New SqlConnection(ConnectionString)
        Dim InsertCommand As New SqlCommand
        Dim UpdateCommand As New SqlCommand
        Dim DeleteCommand As New SqlCommand
        Dim dbTransaction As SqlTransaction = Nothing
        Dim Results As New NortaNix.UpdateResults(0, "")

        Try
            cn.Open()
            dbTransaction = cn.BeginTransaction()

            Call LeavesCommands(cn, dbTransaction, InsertCommand, UpdateCommand, DeleteCommand)

            ' Only Tables(0) goes through the adapter-style commands. The LeaveEmployees rows
            ' below are handled by explicit procedure calls instead.
            SqlHelper.UpdateDataset(InsertCommand, DeleteCommand, UpdateCommand, ds, ds.Tables(0).TableName)

            ' If the first table has no rows, the employee and pay code steps are skipped, and the
            ' Commit further down keeps only the table update.
            If ds.Tables(0).Rows.Count > 0 Then
                'Gets the  key of that wich is now saved in the database and has been passed here in the ds
                Dim LeavesKey As Integer = IntegerValue(ds, SU.Fields.LeavesKey.ToString)

                ' A single view is used twice. Changing RowStateFilter selects which rows of
                ' LeaveEmployees it exposes, first the modified rows and later the added ones.
                Dim JalnoRenView As New DataView(ds.Tables(SU.Tables.LeaveEmployees.ToString))

                ' ModifiedCurrent exposes only rows in the Modified state, with their current
                ' values, so added and unchanged employee rows are not touched in this loop.
                JalnoRenView.RowStateFilter = DataViewRowState.ModifiedCurrent
                ' Worked with a saved LeavesKey of 12: a row whose include flag is True and whose
                ' LeavesKey is DBNull is sent with 12. A row whose flag is False and whose
                ' LeavesKey is set is sent with DBNull. A True row that already has a key, or a
                ' False row with none, makes no call. Because the conditions use And, both
                ' operands are evaluated every time.
                For Each dvr As DataRowView In JalnoRenView

                    'If Changed
                    If BooleanValue(dvr.Row, SU.Fields.IncludeInPayPeriod.ToString) = True And dvr(SU.Fields.LeavesKey.ToString) Is DBNull.Value Then

                        Dim parameters(4) As SqlParameter
                        parameters(0) = New SqlParameter("@" & SU.Fields.PayCodeEmployeeNumber.ToString, dvr(SU.Fields.PayCodeEmployeeNumber.ToString))
                        parameters(1) = New SqlParameter("@" & SU.Fields.LeavesKey.ToString, LeavesKey)
                        ' The row's current stamp values are passed in the Original_ parameters.
                        parameters(2) = New SqlParameter("@Original_" & SU.Fields.LastUpdate.ToString, dvr(SU.Fields.LastUpdate.ToString))
                        parameters(3) = New SqlParameter("@Original_" & SU.Fields.NextUpdate.ToString, dvr(SU.Fields.NextUpdate.ToString))
                        parameters(4) = New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)

                        SqlHelper.ExecuteNonQuery(dbTransaction, CommandType.StoredProcedure, SU.Procedures.Update.prLeaveEmployeesUpdate.ToString, parameters)

                    ElseIf BooleanValue(dvr.Row, SU.Fields.IncludeInPayPeriod.ToString) = False And dvr(SU.Fields.LeavesKey.ToString) IsNot DBNull.Value Then

                        Dim parameters(4) As SqlParameter
                        parameters(0) = New SqlParameter("@" & SU.Fields.PayCodeEmployeeNumber.ToString, dvr(SU.Fields.PayCodeEmployeeNumber.ToString))
                        ' Sending DBNull as the leave key detaches this employee from the leave.
                        parameters(1) = New SqlParameter("@" & SU.Fields.LeavesKey.ToString, DBNull.Value)
                        parameters(2) = New SqlParameter("@Original_" & SU.Fields.LastUpdate.ToString, dvr(SU.Fields.LastUpdate.ToString))
                        parameters(3) = New SqlParameter("@Original_" & SU.Fields.NextUpdate.ToString, dvr(SU.Fields.NextUpdate.ToString))
                        parameters(4) = New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)

                        SqlHelper.ExecuteNonQuery(dbTransaction, CommandType.StoredProcedure, SU.Procedures.Update.prLeaveEmployeesUpdate.ToString, parameters)

                    End If
                Next
                ' The transaction is committed and then set to Nothing. As a result, the Commit at
                ' the end of the method and the Rollback in the Catch both skip it.
                If Not dbTransaction Is Nothing Then
                    dbTransaction.Commit()
                    dbTransaction.Dispose()
                    dbTransaction = Nothing
                End If

                JalnoRenView.RowStateFilter = DataViewRowState.Added
                If JalnoRenView.Count = 1 Then ' should always be 1
                    ' A pay code row is inserted only when exactly one added row exists. With zero
                    ' or several added rows, nothing is inserted.
                    Dim dvr As DataRowView = JalnoRenView(0)

                    Dim parameters(7) As SqlParameter
                    parameters(0) = New SqlParameter("@" & SU.Fields.LeavesKey.ToString, LeavesKey)
                    ' The type key is fixed to the Leave_Reason lookup value. Sort, cost center
                    ' and vendor code detail key are fixed numbers, and only the code and
                    ' description come from the row.
                    parameters(1) = New SqlParameter("@" & SU.Fields.PayCodeTypeKey.ToString, SU.LookUpValues.PayCodeTypes.Leave_Reason)
                    parameters(2) = New SqlParameter("@" & SU.Fields.PayCode.ToString, dvr(SU.Fields.PayCode.ToString))
                    parameters(3) = New SqlParameter("@" & SU.Fields.PayCodeDescription.ToString, dvr(SU.Fields.PayCodeDescription.ToString))
                    parameters(4) = New SqlParameter("@" & SU.Fields.PayCodeSort.ToString, 0)
                    parameters(5) = New SqlParameter("@" & SU.Fields.CostCenter.ToString, 0)
                    parameters(6) = New SqlParameter("@" & SU.Fields.AccountingVendorCodeDetailKey.ToString, 1)
                    parameters(7) = New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)

                    ' This call runs on the bare connection after the commit, outside any
                    ' transaction. If it fails, the exception is reported in Results, but the
                    ' leave and employee changes already committed stay saved.
                    SqlHelper.ExecuteNonQuery(cn, CommandType.StoredProcedure, SU.Procedures.Insert.prLeavesPayCodesInsert.ToString, parameters)
                End If

            End If

            ' A live transaction reaches this line only when the first table had no rows, because
            ' the other path has already committed and cleared it.
            If Not dbTransaction Is Nothing Then
                dbTransaction.Commit()
            End If

        Catch ex As Exception
            Results = SystemExceptionMessage(ex)
            ' When the failure happens after the commit above, dbTransaction is Nothing and no
            ' rollback takes place.
            If Not dbTransaction Is Nothing Then
                dbTransaction.Rollback()
            End If
        Finally
            If Not cn Is Nothing AndAlso cn.State <> ConnectionState.Closed Then
                cn.Close()
            End If
            cn.Dispose()
        End Try

        ' Results keeps the value it was given at the start unless an exception replaced it.
        Return Results

    End Function

#End Region

End Class
