' Saves a payroll calculation batch and its option tables in one SQL transaction. The first row of
' the first table is the batch header. New headers are stamped with the payroll batch type and
' journal code. The header is saved first, and its batch key then feeds the table that DataGroup
' selects: either the deduction pay groups with their group status rows, or the deduction
' defaults. The deduction dates follow for any group. Any exception rolls back every save and
' returns an error result, and the connection is always closed and disposed. Option Compare Text
' makes the DataGroup match below case-insensitive.
Option Compare Text
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

Imports NortaNix

Partial Public Class Payroll
    Inherits SasBusiness

    ''' <summary>
    ''' Returns UpdateResults(0, "") on success, -999 with a message when the header table is empty,
    ''' or the result of SystemExceptionMessage when any step throws.
    ''' </summary>
    Private Function PrCalculateSave(ByVal ds As DataSet, ByVal DataGroup As String) As UpdateResults

        Dim cn As New SqlConnection(Me.ConnectionString())
        Dim cmInsert As SqlCommand, cmUpdate As SqlCommand, cmDelete As SqlCommand

        Dim tr As SqlTransaction = Nothing
        cmInsert = New SqlCommand
        cmUpdate = New SqlCommand
        cmDelete = New SqlCommand
        ' Assigning the function name sets the success result, which stays in place unless the
        ' Catch block replaces it.
        PrCalculateSave = New UpdateResults(0, "")

        Try

            ' This returns before the connection is opened, and Finally still runs: the
            ' closed-state check skips Close and only Dispose is called.
            If ds.Tables(0).Rows.Count = 0 Then Return New UpdateResults(-999, "Nothing to update")

            ' Only this first row is treated as the batch header, and any other rows in the table
            ' are not inspected here.
            With ds.Tables(0).Rows(0)
                If .RowState = DataRowState.Added Then
                    .Item(SU.Fields.BA_BatchType.ToString) = SU.LookUpValues.BatchTypes.ZZPayrollBatch
                    .Item(SU.Fields.BA_JournalCode.ToString) = SU.LookUpValues.JournalCodes.PY
                    DataZeroNulls(ds.Tables(0))
                End If
                ' Deleted rows are skipped because reading their current values would throw, and
                ' unchanged rows are left alone so the save does not send them. For any other
                ' state, the apply-all-clients flag becomes True only when the payment type reads
                ' as 15506, and False otherwise.
                If Not .RowState = DataRowState.Deleted And Not .RowState = DataRowState.Unchanged Then .Item(SU.Fields.BA_ApplyAllClients.ToString) = (EVDEREL.EVDERELNumbers.IntegerValue(ds.Tables(0).Rows(0), SU.Fields.PY_PaymentType.ToString) = 15506)
            End With

            cn.Open()
            ' Every later save uses this one transaction, so the header, option and date tables
            ' commit or roll back together.
            tr = cn.BeginTransaction
            tprBatchParameters(cn, tr, cmInsert, cmUpdate, cmDelete)
            SqlHelper.UpdateDataset(cmInsert, cmDelete, cmUpdate, ds, ds.Tables(0).TableName)

            ' When no header row remains after the save, the option and date tables are skipped
            ' and only the commit runs.
            If ds.Tables(0).Rows.Count > 0 Then
                ' This is read after the header save, so it holds whatever value the row carries
                ' once that save finishes. Option Strict Off allows the implicit conversion to
                ' Integer.
                Dim BA_BatchKey As Integer = ds.Tables(0).Rows(0).Item(SU.Fields.BA_BatchKey.ToString)

                ' Because comparison is text-based, "regularoptions" also matches, and any other
                ' value falls through to the date save only.
                Select Case DataGroup
                    Case "RegularOptions"
                        Dim dsTemp As DataSet = New DataSet("PayGroups")

                        ' Copy the deduction paygroups table to a new table in dsTemp
                        Dim tbTemp As DataTable = (ds.Tables(SU.Tables.DeductionPayGroups.ToString)).Copy

                        ' The copy belongs to no DataSet, which lets it be added here. It keeps
                        ' the row states of the caller's table, so ClearUnselected edits the copy
                        ' and not the caller's table.
                        dsTemp.Tables.Add(tbTemp)

                        ' Set any unselected records to unselected in the updatebleview table
                        ClearUnselected(tbTemp, SU.Fields.PG_Taxable.ToString)


                        ' New commands are needed because the previous ones still carry the batch
                        ' header parameters.
                        cmInsert = New SqlCommand
                        cmUpdate = New SqlCommand
                        cmDelete = New SqlCommand
                        With cmInsert
                            .Connection = cn
                            .Transaction = tr
                            .CommandType = CommandType.StoredProcedure
                            .CommandText = SU.Procedures.Insert.PayrollBatchDeductionPayGroups.ToString
                            .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                            ' The batch key is a fixed value and not a source column, so every
                            ' inserted pay group row is tied to this batch.
                            .Parameters.Add(New SqlParameter("@" + SU.Fields.BA_BatchKey.ToString, BA_BatchKey))
                            .Parameters.Add(New SqlParameter("@" + SU.Fields.DT_DeductionKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.DT_DeductionKey.ToString, DataRowVersion.Current, Nothing))
                        End With
                        With cmUpdate
                            .Connection = cn
                            .Transaction = tr
                            .CommandType = CommandType.StoredProcedure
                            .CommandText = SU.Procedures.Update.PayrollBatchDeductionPayGroups.ToString
                            .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                            .Parameters.Add(New SqlParameter("@" + SU.Fields.PG_PayrollGroupKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.PG_PayrollGroupKey.ToString, DataRowVersion.Current, Nothing))
                            .Parameters.Add(New SqlParameter("@" + SU.Fields.BA_BatchKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.BA_BatchKey.ToString, DataRowVersion.Current, Nothing))
                            .Parameters.Add(New SqlParameter("@" + SU.Fields.DT_DeductionKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.DT_DeductionKey.ToString, DataRowVersion.Current, Nothing))
                        End With

                        With cmDelete
                            .Connection = cn
                            .Transaction = tr
                            .CommandType = CommandType.StoredProcedure
                            .CommandText = SU.Procedures.Delete.PayrollBatchDeductionPayGroups.ToString
                            .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                            .Parameters.Add(New SqlParameter("@" + SU.Fields.PG_PayrollGroupKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.PG_PayrollGroupKey.ToString, DataRowVersion.Current, Nothing))
                        End With

                        ' Only the copy is saved, so the caller's DeductionPayGroups table keeps
                        ' its original row states.
                        SqlHelper.UpdateDataset(cmInsert, cmDelete, cmUpdate, dsTemp, tbTemp.TableName)

                        ' Only edited status rows are visited, and added or deleted rows in this
                        ' table are not sent.
                        Dim Modified As New DataView(ds.Tables(SU.Tables.PayrollTemporaryPayrollGroupStatus.ToString)) With {.RowStateFilter = DataViewRowState.ModifiedCurrent}
                        Dim drv As DataRowView
                        For Each drv In Modified
                            ' A zero or null order compares equal to Nothing. For example, with
                            ' batch key 42, a taxable row with no order gets 42, and a row that is
                            ' no longer taxable but still holds 42 is cleared to DBNull. The VB
                            ' And operator evaluates both sides.
                            If EVDEREL.EVDERELMisc.BooleanValue(drv.Row, SU.Fields.PG_Taxable.ToString) And EVDEREL.EVDERELNumbers.IntegerValue(drv.Row, SU.Fields.PP_CO_Order.ToString) = Nothing Then
                                drv.Item(SU.Fields.PP_CO_Order.ToString) = BA_BatchKey
                            ElseIf Not EVDEREL.EVDERELMisc.BooleanValue(drv.Row, SU.Fields.PG_Taxable.ToString) And Not drv.Item(SU.Fields.PP_CO_Order.ToString) Is DBNull.Value Then
                                drv.Item(SU.Fields.PP_CO_Order.ToString) = DBNull.Value
                            End If
                            ' The upper bound of 3 gives four slots, one for each stored procedure
                            ' argument below.
                            Dim perParams(3) As SqlParameter
                            perParams(0) = New SqlParameter("@" + SU.Fields.BA_BatchKey.ToString, drv.Item(SU.Fields.BA_BatchKey.ToString))
                            perParams(1) = New SqlParameter("@" + SU.Fields.PP_CO_Order.ToString, drv.Item(SU.Fields.PP_CO_Order.ToString))
                            perParams(2) = New SqlParameter("@" + SU.Fields.PT_PayrollGroupKey.ToString, drv.Item(SU.Fields.PT_PayrollGroupKey.ToString))
                            perParams(3) = New SqlParameter("@CurrentUserKey", NortaNix.SystemSettings.CurrentUserKey)
                            ' Each status row is sent with its own call inside the shared
                            ' transaction, not through UpdateDataset.
                            SqlHelper.ExecuteNonQuery(tr, CommandType.StoredProcedure, SU.Procedures.Update.PayrollTemporaryPayrollGroupStatus.ToString, perParams)
                        Next
                        ' Calling AcceptChanges marks the status rows unchanged, so they are not
                        ' visited as modified again.
                        Modified.Table.AcceptChanges()

                    Case "AdvancedOptions"

                        ' DataClearNulls runs on DeductionDefaults before the commands below map
                        ' DD_CostCenterKey from each row.
                        DataClearNulls(ds, SU.Tables.DeductionDefaults.ToString, SU.Fields.DD_CostCenterKey.ToString)
                        cmInsert = New SqlCommand
                        cmUpdate = New SqlCommand
                        cmDelete = New SqlCommand
                        With cmInsert
                            .Connection = cn
                            .Transaction = tr
                            .CommandType = CommandType.StoredProcedure
                            .CommandText = SU.Procedures.Insert.PayrollBatchDeductionDefaults.ToString
                            .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                            ' As with pay groups, the batch key is fixed so every inserted default
                            ' row belongs to this batch.
                            .Parameters.Add(New SqlParameter("@" + SU.Fields.BA_BatchKey.ToString, BA_BatchKey))
                            .Parameters.Add(New SqlParameter("@" + SU.Fields.DD_CostCenterKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.DD_CostCenterKey.ToString, DataRowVersion.Current, Nothing))
                        End With
                        With cmUpdate
                            .Connection = cn
                            .Transaction = tr
                            .CommandType = CommandType.StoredProcedure
                            .CommandText = SU.Procedures.Update.PayrollBatchDeductionDefaults.ToString
                            .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                            .Parameters.Add(New SqlParameter("@" + SU.Fields.DD_DeductionDefaultKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.DD_DeductionDefaultKey.ToString, DataRowVersion.Current, Nothing))
                            .Parameters.Add(New SqlParameter("@" + SU.Fields.BA_BatchKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.BA_BatchKey.ToString, DataRowVersion.Current, Nothing))
                            .Parameters.Add(New SqlParameter("@" + SU.Fields.DD_CostCenterKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.DD_CostCenterKey.ToString, DataRowVersion.Current, Nothing))
                        End With

                        With cmDelete
                            .Connection = cn
                            .Transaction = tr
                            .CommandType = CommandType.StoredProcedure
                            .CommandText = SU.Procedures.Delete.PayrollBatchDeductionDefaults.ToString
                            .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                            .Parameters.Add(New SqlParameter("@" + SU.Fields.DD_DeductionDefaultKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.DD_DeductionDefaultKey.ToString, DataRowVersion.Current, Nothing))
                        End With

                        ' Unlike the pay groups branch, this saves the caller's own
                        ' DeductionDefaults table.
                        SqlHelper.UpdateDataset(cmInsert, cmDelete, cmUpdate, ds, SU.Tables.DeductionDefaults.ToString)
                End Select

                ' Dates are saved for every DataGroup value, including ones that match neither
                ' case.
                DataClearNulls(ds, SU.Tables.DeductionDates.ToString, SU.Fields.DT_ProcessDeduct.ToString)
                ' This reuses the command variables with commands built by
                ' tprOptionsDatesParameters, which receives the batch key.
                tprOptionsDatesParameters(cn, tr, cmInsert, cmUpdate, cmDelete, BA_BatchKey)
                SqlHelper.UpdateDataset(cmInsert, cmDelete, cmUpdate, ds, SU.Tables.DeductionDates.ToString)

            End If
            ' The commit is reached only when every save above has completed without an exception.
            tr.Commit()

        Catch ex As Exception

            ' The success result is replaced by an error result built from the exception.
            PrCalculateSave = SystemExceptionMessage(ex)

            ' The transaction is still Nothing when the failure happens before BeginTransaction,
            ' for example on the empty-table path or when cn.Open throws.
            If tr IsNot Nothing Then tr.Rollback()
        Finally
            If cn IsNot Nothing Then
                ' Close is called only on an open connection, and Dispose runs for every path.
                If Not cn.State = ConnectionState.Closed Then cn.Close()
            End If
            cn.Dispose()
        End Try

    End Function


End Class
