' Saves one employee's direct deposit setup, a header row plus amounts per distribution code,
' inside a single serializable transaction. The connection is opened and the transaction begun
' first, then EmployeeDirectDepositEntities receives the dataset, the employee key and that
' transaction. Next, insert, update and delete stored-procedure commands bound to the first
' table's columns apply its row changes through SqlHelper.UpdateDataset. The item rows in the
' EmployeeDirectDeposit table are then walked, and each is deleted, updated, inserted or skipped
' depending on its distribution code, its amount and the header's payable account key. Success
' commits everything, while any exception rolls everything back and is reported through the
' returned UpdateResults instead of being thrown.
Imports SasBaseClasses
Imports NortaNix
Imports EVDEREL
Imports System.Management
Imports JalnoRen
Imports CookComputing.XmlRpc
Imports EVDEREL.UI
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports JalnoRen.Data

Partial Public Class Payroll
    Inherits SasBusiness


#Region "   Direct Deposit"

#Region "   Save and Update"

    ''' <summary>
    ''' Expects header rows in ds.Tables(0) and item rows in the table named by
    ''' SU.Tables.EmployeeDirectDeposit. The result stays at the (0, "") value built below unless an
    ''' exception replaces it, so callers must inspect the returned object rather than catch errors.
    ''' </summary>
    Private Function PrEmployeeDirectDepositSave(ByVal ds As DataSet, ByVal EmployeeKey As Integer) As UpdateResults

        Dim conDB As New SqlClient.SqlConnection(ConnectionString)
        Dim trnDB As SqlClient.SqlTransaction = Nothing
        Dim cmdInsert As New SqlClient.SqlCommand
        Dim cmdUpdate As New SqlClient.SqlCommand
        Dim cmdDelete As New SqlClient.SqlCommand
        Dim ur As New UpdateResults(0, "")

        Try
            conDB.Open()
            ' Every command and helper call below is given trnDB, so the header save and every
            ' item change either all persist or none do. Serializable keeps the rows read and
            ' written here locked against concurrent changes until commit or rollback.
            trnDB = conDB.BeginTransaction(IsolationLevel.Serializable)
            ' Called before any command is built and given the same transaction, so whatever it
            ' writes through trnDB is committed or rolled back with the rest of the save.
            EmployeeDirectDepositEntities(ds, EmployeeKey, trnDB)

            With cmdInsert
                .Connection = conDB
                .Transaction = trnDB
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Insert.spsuPayrl199.ToString
                ' Parameter names are built from the SU.Fields names, so the stored procedure's
                ' parameter names must match the dataset column names. Each input's source column
                ' makes the adapter fill it from that column of the row being saved, while
                ' RETURN_VALUE has no source column.
                .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                ' Bound to the method argument instead of a column, so every inserted header row
                ' gets this EmployeeKey whatever its own EmployeeKey column holds.
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.EmployeeKey.ToString, EmployeeKey))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.EmployeeDepositUseDefaultAccounts.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeDepositUseDefaultAccounts.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.CompanyPayrollChecksPayableAccountKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.CompanyPayrollChecksPayableAccountKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.EmployeeDepositNoteBased.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeDepositNoteBased.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.EmployeeDepositAmount.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeDepositAmount.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.EmployeeDepositStartDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeDepositStartDate.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.EmployeeDepositStopDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeDepositStopDate.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.EmployeeDepositActive.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeDepositActive.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.TransactionTypeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.TransactionTypeKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.PostingSign.ToString, SqlDbType.SmallInt, 5, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PostingSign.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Priority.ToString, SqlDbType.SmallInt, 5, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Priority.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.GLDistributionCodeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.GLDistributionCodeKey.ToString, DataRowVersion.Current, Nothing))
                ' The empty source column leaves this value fixed, so every inserted row carries
                ' the same current user key.
                .Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

            With cmdUpdate
                .Connection = conDB
                .Transaction = trnDB
                .CommandType = CommandType.StoredProcedure
                ' Unlike the insert, the update identifies the row by EmployeeDepositKey and takes
                ' EmployeeKey from the row's own column.
                .CommandText = SU.Procedures.Update.spsuPayrl216.ToString
                .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.EmployeeDepositKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeDepositKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.EmployeeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.EmployeeDepositUseDefaultAccounts.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeDepositUseDefaultAccounts.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.CompanyPayrollChecksPayableAccountKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.CompanyPayrollChecksPayableAccountKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.EmployeeDepositNoteBased.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeDepositNoteBased.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.EmployeeDepositAmount.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeDepositAmount.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.EmployeeDepositStartDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeDepositStartDate.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.EmployeeDepositStopDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeDepositStopDate.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.EmployeeDepositActive.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeDepositActive.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.TransactionTypeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.TransactionTypeKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.PostingSign.ToString, SqlDbType.SmallInt, 5, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PostingSign.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Priority.ToString, SqlDbType.SmallInt, 5, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Priority.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.GLDistributionCodeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.GLDistributionCodeKey.ToString, DataRowVersion.Current, Nothing))
                ' Read from DataRowVersion.Original, so the procedure gets the last-update user
                ' and timestamp as they were when the row was loaded, not any edited values.
                .Parameters.Add(New SqlClient.SqlParameter("@Original_" & SU.Fields.LastUpdateUserKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.LastUpdateUserKey.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@Original_" & SU.Fields.LastUpdate.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.LastUpdate.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

            With cmdDelete
                .Connection = conDB
                .Transaction = trnDB
                .CommandType = CommandType.StoredProcedure
                ' A delete sends only the key, the original update stamp and the current user.
                .CommandText = SU.Procedures.Delete.spsuPayrl213.ToString
                .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.EmployeeDepositKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeDepositKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@Original_" & SU.Fields.LastUpdateUserKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.LastUpdateUserKey.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@Original_" & SU.Fields.LastUpdate.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.LastUpdate.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

            ' Applies the first table's added, modified and deleted rows with the matching
            ' command, all within trnDB.
            SqlHelper.UpdateDataset(cmdInsert, cmdDelete, cmdUpdate, ds, ds.Tables(0).TableName)

            ' With no header rows the item loop is skipped entirely and the transaction is still
            ' committed.
            If ds.Tables(0).Rows.Count > 0 Then
                Dim AlreadyDeleted As Boolean
                ' With the account key at 16002 or 16003, AlreadyDeleted is False and item rows
                ' are kept in step with the dataset. With any other value it is True, so every
                ' item that has a distribution code goes to the item delete procedure and no item
                ' is ever inserted.
                Select Case EVDERELNumbers.IntegerValue(ds, SU.Fields.CompanyPayrollChecksPayableAccountKey.ToString)
                    Case 16002, 16003
                        AlreadyDeleted = False
                    Case Else
                        AlreadyDeleted = True
                End Select
                ' A DataView with default settings lists current rows only, so item rows marked
                ' deleted in the dataset are never visited here.
                Dim dvEmployeeDirectDeposit As New DataView(ds.Tables(SU.Tables.EmployeeDirectDeposit.ToString))
                For Each drvEmployeeDirectDeposit As DataRowView In dvEmployeeDirectDeposit
                    ' Rows with a DistributionCodeKey can only be deleted or updated, and rows
                    ' where it is DBNull can only be inserted.
                    If Not drvEmployeeDirectDeposit(SU.Fields.DistributionCodeKey.ToString) Is System.DBNull.Value Then
                        ' For example, an item whose amount went from 50.00 to 0 is deleted, and
                        ' one that went from 50.00 to 75.00 falls through to the update branch.
                        ' One still at 50.00 matches its original value and is left alone, and
                        ' when AlreadyDeleted is True the amount is not checked at all.
                        If AlreadyDeleted OrElse _
                         EVDERELNumbers.DecimalValue(drvEmployeeDirectDeposit.Row, _
                                                   SU.Fields.EmployeeDepositItemAmount.ToString()) = 0 Then
                            ' ReDim with upper bound 3 gives four slots, one per parameter filled
                            ' below.
                            Dim parameters() As SqlClient.SqlParameter
                            ReDim parameters(3)
                            parameters(0) = New SqlClient.SqlParameter("@" & SU.Fields.DistributionCodeKey.ToString, drvEmployeeDirectDeposit.Row(SU.Fields.DistributionCodeKey.ToString))
                            ' Both stamp values come from the row's Original version so the
                            ' procedure sees the values as they were first read.
                            parameters(1) = New SqlClient.SqlParameter("@Original_" & SU.Fields.LastUpdateUserKey.ToString, drvEmployeeDirectDeposit.Row(SU.Fields.LastUpdateUserKey.ToString, DataRowVersion.Original))
                            parameters(2) = New SqlClient.SqlParameter("@Original_" & SU.Fields.LastUpdate.ToString, drvEmployeeDirectDeposit.Row(SU.Fields.LastUpdate.ToString, DataRowVersion.Original))
                            parameters(3) = New SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)

                            ' Runs inside trnDB, so a failure here lands in the Catch and also
                            ' undoes the header save done above.
                            SqlHelper.ExecuteNonQuery(trnDB, CommandType.StoredProcedure, SU.Procedures.Delete.spsuPayrl214.ToString, parameters)
                        ElseIf EVDERELNumbers.DecimalValue(drvEmployeeDirectDeposit.Row, SU.Fields.EmployeeDepositItemAmount.ToString()) <> EVDERELNumbers.DecimalValue(drvEmployeeDirectDeposit.Row, SU.Fields.EmployeeDepositItemAmount.ToString(), DataRowVersion.Original) Then
                            Dim parameters() As SqlClient.SqlParameter
                            ' Upper bound 6 gives the seven parameters filled below.
                            ReDim parameters(6)
                            parameters(0) = New SqlClient.SqlParameter("@" & SU.Fields.DistributionCodeKey.ToString, drvEmployeeDirectDeposit.Row(SU.Fields.DistributionCodeKey.ToString))
                            parameters(1) = New SqlClient.SqlParameter("@" & SU.Fields.EmployeeDepositKey.ToString, drvEmployeeDirectDeposit.Row(SU.Fields.EmployeeDepositKey.ToString))
                            parameters(2) = New SqlClient.SqlParameter("@" & SU.Fields.EmployeeDepositItemKey.ToString, drvEmployeeDirectDeposit.Row(SU.Fields.EmployeeDepositItemKey.ToString))
                            parameters(3) = New SqlClient.SqlParameter("@" & SU.Fields.EmployeeDepositItemAmount.ToString, drvEmployeeDirectDeposit.Row(SU.Fields.EmployeeDepositItemAmount.ToString))
                            parameters(4) = New SqlClient.SqlParameter("@Original_" & SU.Fields.LastUpdateUserKey.ToString, drvEmployeeDirectDeposit.Row(SU.Fields.LastUpdateUserKey.ToString, DataRowVersion.Original))
                            parameters(5) = New SqlClient.SqlParameter("@Original_" & SU.Fields.LastUpdate.ToString, drvEmployeeDirectDeposit.Row(SU.Fields.LastUpdate.ToString, DataRowVersion.Original))
                            parameters(6) = New SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)

                            ' Sends the row's own EmployeeDepositKey and EmployeeDepositItemKey
                            ' along with the new amount and the original stamp.
                            SqlHelper.ExecuteNonQuery(trnDB, CommandType.StoredProcedure, SU.Procedures.Update.spsuPayrl215.ToString, parameters)
                        End If
                    Else
                        ' When AlreadyDeleted is True, rows without a distribution code are
                        ' skipped, so no item is created in that mode.
                        If Not AlreadyDeleted Then
                            ' A zero amount is never inserted: for example, a new row at 0 is
                            ' skipped, while one at 25.00 is sent to the insert procedure.
                            If EVDERELNumbers.DecimalValue(drvEmployeeDirectDeposit.Row, SU.Fields.EmployeeDepositItemAmount.ToString()) <> 0 Then
                                Dim parameters() As SqlClient.SqlParameter
                                ReDim parameters(3)
                                ' The header key comes from the first row of ds.Tables(0), read
                                ' after UpdateDataset has run, not from the item row.
                                parameters(0) = New SqlClient.SqlParameter("@" & SU.Fields.EmployeeDepositKey.ToString, ds.Tables(0).Rows(0).Item(SU.Fields.EmployeeDepositKey.ToString))
                                parameters(1) = New SqlClient.SqlParameter("@" & SU.Fields.EmployeeDepositItemKey.ToString, drvEmployeeDirectDeposit.Row(SU.Fields.EmployeeDepositItemKey.ToString))
                                parameters(2) = New SqlClient.SqlParameter("@" & SU.Fields.EmployeeDepositItemAmount.ToString, drvEmployeeDirectDeposit.Row(SU.Fields.EmployeeDepositItemAmount.ToString))
                                parameters(3) = New SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)

                                ' Runs in the same transaction as the header save, so a failed
                                ' item insert rolls back the whole save.
                                SqlHelper.ExecuteNonQuery(trnDB, CommandType.StoredProcedure, SU.Procedures.Insert.spsuPayrl198.ToString, parameters)
                            End If
                        End If
                    End If
                Next drvEmployeeDirectDeposit
            End If
            If Not trnDB Is Nothing Then
                ' Commits the header changes and all item deletes, updates and inserts together.
                trnDB.Commit()
            End If
        Catch ex As Exception
            ' Any failure from opening the connection onward ends up here, and its message becomes
            ' the returned result. If Open itself failed, trnDB is still Nothing, so there is
            ' nothing to roll back.
            ur = SystemExceptionMessage(ex)
            If Not trnDB Is Nothing Then
                ' Undoes the header save, every item change made so far, and anything
                ' EmployeeDirectDepositEntities wrote through trnDB.
                trnDB.Rollback()
            End If
        Finally
            ' Runs on both success and failure, so the connection is closed and disposed whatever
            ' happened above.
            If Not conDB Is Nothing AndAlso conDB.State <> ConnectionState.Closed Then
                conDB.Close()
            End If
            conDB.Dispose()
        End Try

        ' Still (0, "") when every step succeeded; otherwise it holds the result built from the
        ' exception.
        Return ur

    End Function


#End Region

#End Region

End Class
