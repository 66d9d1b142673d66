' Saves an employee's tax setup and its child rows in one serializable SQL Server transaction, and
' reports failure through the returned result instead of throwing. The first table of the DataSet
' goes through insert, update and delete stored procedures in one batch call. If that table has
' rows, a copy of the TaxFrequency table is saved next, with zero or null amounts removed first.
' The EmployeeStateTaxes table is then turned into explicit insert, delete and update calls based
' on its Override flag and whether a stored key exists. Everything commits together, or an
' exception rolls all of it back.
Option Compare Text
Option Explicit On

Imports JalnoRen.Data
Imports EVDEREL.EVDERELNumbers
Imports NortaNix

Partial Public Class Payroll

    Inherits SasBusiness

    ''' <summary>
    ''' Expects ds.Tables(0) to be the employee taxes table, and ds to also hold the TaxFrequency
    ''' and EmployeeStateTaxes tables named by SU.Tables. EmployeeKey is stamped onto new employee
    ''' tax and state tax rows. With Option Compare Text in effect, string comparisons in this file
    ''' ignore case.
    ''' </summary>
    Private Function PrEmployeeTaxesSave(ByVal ds As DataSet, _
                                           ByVal EmployeeKey As Integer) As NortaNix.UpdateResults


        ' The connection is opened inside the Try and is always closed and disposed in the
        ' Finally, whether the save succeeds or fails.
        Dim cnStaff As New SqlClient.SqlConnection(ConnectionString)
        Dim cmdInsertCommand As New SqlClient.SqlCommand
        Dim cmdUpdateCommand As New SqlClient.SqlCommand
        Dim cmdDeleteCommand As New SqlClient.SqlCommand
        ' Starts as Nothing so the Catch can tell whether BeginTransaction was reached before it
        ' tries a rollback.
        Dim trnUpdateImportPayrolls As SqlClient.SqlTransaction = Nothing
        ' Starts as the success result (0, ""). Only the Catch replaces it, so a run without
        ' exceptions returns exactly this value.
        Dim overall As New NortaNix.UpdateResults(0, "")

        Try
            cnStaff.Open()
            ' Serializable isolation holds range locks until commit. Every command below must
            ' carry this transaction, because ADO.NET rejects a command run on a connection with a
            ' pending transaction unless the command is enlisted in it.
            trnUpdateImportPayrolls = cnStaff.BeginTransaction(IsolationLevel.Serializable)


            ' EmployeeTaxInsertCommand
            With cmdInsertCommand
                .Connection = cnStaff
                .Transaction = trnUpdateImportPayrolls
                .CommandType = CommandType.StoredProcedure
                ' The stored procedure name is the text of the enum member, so renaming the member
                ' changes the procedure that gets called.
                .CommandText = SU.Procedures.Insert.PrEmployeeTaxesInsert.ToString

                .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                ' This parameter is built with a fixed value, not a source column. Every inserted
                ' row therefore gets the method's EmployeeKey, whatever the row's own column
                ' holds.
                .Parameters.Add(New SqlClient.SqlParameter("@" + SU.Fields.EmployeeKey.ToString(), EmployeeKey))
                ' Parameters built this way take their value per row from the named source
                ' column's Current version. The parameter name and the column name must both match
                ' SU.Fields.
                .Parameters.Add(New SqlClient.SqlParameter("@" + SU.Fields.TaxCodeKey.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.TaxCodeKey.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" + SU.Fields.OverrideDeduction.ToString(), SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.OverrideDeduction.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" + SU.Fields.OverrideDeductionAmount.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.OverrideDeductionAmount.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" + SU.Fields.PayPeriodTypeKey.ToString(), SqlDbType.TinyInt, 3, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PayPeriodTypeKey.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" + SU.Fields.PayPeriodKey.ToString(), SqlDbType.TinyInt, 3, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PayPeriodKey.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" + SU.Fields.Exempt.ToString(), SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Exempt.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" + SU.Fields.SupplementalPayPeriodRate.ToString(), SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.SupplementalPayPeriodRate.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" + SU.Fields.Limit.ToString(), SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Limit.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" + SU.Fields.AdvancedEarnedIncomeCredit.ToString(), SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.AdvancedEarnedIncomeCredit.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" + SU.Fields.W4TwoThousandTen.ToString(), SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.W4TwoThousandTen.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" + SU.Fields.StateW4Version2000Key.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.StateW4Version2000Key.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" + SU.Fields.StateW442008.ToString(), SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.StateW442008.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" + SU.Fields.StateExempt.ToString(), SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.StateExempt.ToString(), DataRowVersion.Current, Nothing))
                ' The source column is empty, so the current user key is captured once, when the
                ' command is built, and sent unchanged for every row.
                .Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

            ' EmployeeTaxUpdateCommand
            With cmdUpdateCommand
                .Connection = cnStaff
                .Transaction = trnUpdateImportPayrolls
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Update.PrEmployeeTaxesUpdate.ToString
                .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                ' Updates locate the stored record by the row's EmployeeTaxesKey. Unlike the
                ' insert, EmployeeKey is read from the row here, not from the method argument.
                .Parameters.Add(New SqlClient.SqlParameter("@" + SU.Fields.EmployeeTaxesKey.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeTaxesKey.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" + SU.Fields.EmployeeKey.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeKey.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" + SU.Fields.TaxCodeKey.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.TaxCodeKey.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" + SU.Fields.OverrideDeduction.ToString(), SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.OverrideDeduction.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" + SU.Fields.OverrideDeductionAmount.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.OverrideDeductionAmount.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" + SU.Fields.PayPeriodTypeKey.ToString(), SqlDbType.TinyInt, 3, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PayPeriodTypeKey.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" + SU.Fields.PayPeriodKey.ToString(), SqlDbType.TinyInt, 3, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PayPeriodKey.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" + SU.Fields.Exempt.ToString(), SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Exempt.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" + SU.Fields.SupplementalPayPeriodRate.ToString(), SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.SupplementalPayPeriodRate.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" + SU.Fields.Limit.ToString(), SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Limit.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" + SU.Fields.AdvancedEarnedIncomeCredit.ToString(), SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.AdvancedEarnedIncomeCredit.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" + SU.Fields.W4TwoThousandTen.ToString(), SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.W4TwoThousandTen.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" + SU.Fields.StateW4Version2000Key.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.StateW4Version2000Key.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" + SU.Fields.StateW442008.ToString(), SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.StateW442008.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" + SU.Fields.StateExempt.ToString(), SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.StateExempt.ToString(), DataRowVersion.Current, Nothing))
                ' The Original row version sends ModifiedBy and ModifiedDate as they were when the
                ' row was loaded, not any edited values.
                .Parameters.Add(New SqlClient.SqlParameter("@Original_" + SU.Fields.ModifiedBy.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ModifiedBy.ToString(), DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@Original_" + SU.Fields.ModifiedDate.ToString(), SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ModifiedDate.ToString(), DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

            ' EmployeeTaxDeleteCommand
            With cmdDeleteCommand
                .Connection = cnStaff
                .Transaction = trnUpdateImportPayrolls
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Delete.PrEmployeeTaxesDelete.ToString
                .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                ' Deletes pass only the key, the original modification stamp and the user, none of
                ' the tax settings.
                .Parameters.Add(New SqlClient.SqlParameter("@" + SU.Fields.EmployeeTaxesKey.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeTaxesKey.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@Original_" + SU.Fields.ModifiedBy.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ModifiedBy.ToString(), DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@Original_" + SU.Fields.ModifiedDate.ToString(), SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ModifiedDate.ToString(), DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With


            ' Pushes the first table's pending changes through the three commands inside the
            ' transaction. The helper takes them in insert, delete, update order, which differs
            ' from the order they are built above.
            SqlHelper.UpdateDataset(cmdInsertCommand, cmdDeleteCommand, cmdUpdateCommand, ds, ds.Tables(0).TableName)

            ' The TaxFrequency and state tax steps run only when the first table has a row,
            ' because row 0 supplies EmployeeTaxesKey below. With an empty table the method
            ' commits after the first save.
            If ds.Tables(0).Rows.Count > 0 Then

                Dim dsTaxFrequencyChild As New DataSet("TaxFrequency")
                ' A DataTable can belong to only one DataSet, so a copy is added to the new
                ' DataSet. This also keeps the deletions below from touching the caller's table.
                ' Copy keeps each row's state, so pending inserts and edits survive.
                Dim dtTaxFrequencyParent As DataTable = ds.Tables(SU.Tables.TaxFrequency.ToString).Copy
                dsTaxFrequencyChild.Tables.Add(dtTaxFrequencyParent)

                Dim dvTemp As New DataView(dtTaxFrequencyParent)
                ' Selects rows with no meaningful amount. For example, rows with TaxAmount 0, Null
                ' and 12.50 give a view of the first two, and only the 12.50 row stays as is.
                dvTemp.RowFilter = SU.Fields.TaxAmount.ToString + "=0 OR " + SU.Fields.TaxAmount.ToString + " Is Null"
                ' Always deletes view row 0 until the view is empty. A deleted row leaves the
                ' view's default CurrentRows filter, so Count shrinks each pass. An Added row is
                ' removed outright and never reaches the database. A loaded row becomes Deleted
                ' and is sent to the TaxFrequency delete procedure.
                While dvTemp.Count > 0
                    dvTemp(0).Delete()
                End While
                dvTemp.Dispose()
                ' TaxFrequencyInsertCommand
                cmdInsertCommand = New SqlClient.SqlCommand
                cmdUpdateCommand = New SqlClient.SqlCommand
                cmdDeleteCommand = New SqlClient.SqlCommand
                With cmdInsertCommand
                    .Connection = cnStaff
                    .Transaction = trnUpdateImportPayrolls
                    .CommandType = CommandType.StoredProcedure
                    .CommandText = SU.Procedures.Insert.PrTaxFrequencyInsert.ToString
                    .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                    ' The key is read from the first row of the first table after that table has
                    ' been saved. It is fixed at build time and applied to every inserted
                    ' frequency row, not taken from each row's own column.
                    .Parameters.Add(New SqlClient.SqlParameter("@" + SU.Fields.EmployeeTaxesKey.ToString(), ds.Tables(0).Rows(0)(SU.Fields.EmployeeTaxesKey.ToString)))
                    .Parameters.Add(New SqlClient.SqlParameter("@" + SU.Fields.PayPeriodTaxFrequencyTypeKey.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PayPeriodTaxFrequencyTypeKey.ToString(), DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlClient.SqlParameter("@" + SU.Fields.TaxAmount.ToString(), SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.TaxAmount.ToString(), DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
                End With

                ' TaxFrequencyUpdateCommand
                With cmdUpdateCommand
                    .Connection = cnStaff
                    .Transaction = trnUpdateImportPayrolls
                    .CommandType = CommandType.StoredProcedure
                    .CommandText = SU.Procedures.Update.PrTaxFrequencyUpdate.ToString
                    .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                    ' Updates and deletes of frequency rows are keyed by each row's own
                    ' TaxFrequencyKey.
                    .Parameters.Add(New SqlClient.SqlParameter("@" + SU.Fields.TaxFrequencyKey.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.TaxFrequencyKey.ToString(), DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlClient.SqlParameter("@" + SU.Fields.EmployeeTaxesKey.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeTaxesKey.ToString(), DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlClient.SqlParameter("@" + SU.Fields.PayPeriodTaxFrequencyTypeKey.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PayPeriodTaxFrequencyTypeKey.ToString(), DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlClient.SqlParameter("@" + SU.Fields.TaxAmount.ToString(), SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.TaxAmount.ToString(), DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlClient.SqlParameter("@Original_" + SU.Fields.ModifiedBy.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ModifiedBy.ToString(), DataRowVersion.Original, Nothing))
                    .Parameters.Add(New SqlClient.SqlParameter("@Original_" + SU.Fields.ModifiedDate.ToString(), SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ModifiedDate.ToString(), DataRowVersion.Original, Nothing))
                    .Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
                End With

                ' TaxFrequencyDeleteCommand
                With cmdDeleteCommand
                    .Connection = cnStaff
                    .Transaction = trnUpdateImportPayrolls
                    .CommandType = CommandType.StoredProcedure
                    .CommandText = SU.Procedures.Delete.PrTaxFrequencyDelete.ToString
                    .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlClient.SqlParameter("@" + SU.Fields.TaxFrequencyKey.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.TaxFrequencyKey.ToString(), DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlClient.SqlParameter("@Original_" + SU.Fields.ModifiedBy.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ModifiedBy.ToString(), DataRowVersion.Original, Nothing))
                    .Parameters.Add(New SqlClient.SqlParameter("@Original_" + SU.Fields.ModifiedDate.ToString(), SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ModifiedDate.ToString(), DataRowVersion.Original, Nothing))
                    .Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
                End With

                ' Saves the filtered copy in the same transaction. A failure here also rolls back
                ' the employee tax save above.
                SqlHelper.UpdateDataset(cmdInsertCommand, cmdDeleteCommand, cmdUpdateCommand, dsTaxFrequencyChild, dtTaxFrequencyParent.TableName)
                ' Read once from the DataSet and passed to every state tax insert and update
                ' below.
                Dim iTaxCodeKey As Integer = IntegerValue(ds, SU.Fields.TaxCodeKey.ToString)
                Dim drvEmployeeStateTaxesToProcess As New DataView(ds.Tables(SU.Tables.EmployeeStateTaxes.ToString))
                ' New overrides are rows marked Override that have no stored EmployeeStateTaxesKey
                ' yet; each one is inserted. The view uses the default CurrentRows state filter,
                ' so unedited rows that meet the condition are included as well.
                drvEmployeeStateTaxesToProcess.RowFilter = SU.Fields.Override.ToString + " = True And " + SU.Fields.EmployeeStateTaxesKey.ToString + " Is Null"
                Dim drvEmployeeStateTaxesRowView As DataRowView
                For Each drvEmployeeStateTaxesRowView In drvEmployeeStateTaxesToProcess

                    ' The insert takes EmployeeKey from the method argument, always sends
                    ' StateOverrideDeductionAmount as DBNull, and copies the location, code and
                    ' additional amount from the row.
                    Dim EmployeeStateTaxesParameters() As SqlClient.SqlParameter = { _
                        New SqlClient.SqlParameter("@" + SU.Fields.EmployeeKey.ToString(), EmployeeKey), _
                        New SqlClient.SqlParameter("@" + SU.Fields.StateTaxLocationKey.ToString(), drvEmployeeStateTaxesRowView.Row(SU.Fields.StateTaxLocationKey.ToString())), _
                        New SqlClient.SqlParameter("@" + SU.Fields.StateTaxCodeKey.ToString(), drvEmployeeStateTaxesRowView.Row(SU.Fields.StateTaxCodeKey.ToString())), _
                        New SqlClient.SqlParameter("@" + SU.Fields.StateOverrideDeductionAmount.ToString(), System.DBNull.Value), _
                        New SqlClient.SqlParameter("@" + SU.Fields.AdditionalDeductionAmount.ToString(), drvEmployeeStateTaxesRowView.Row(SU.Fields.AdditionalDeductionAmount.ToString())), _
                        New SqlClient.SqlParameter("@" + SU.Fields.TaxCodeKey.ToString(), iTaxCodeKey), _
                        New SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey) _
                                                                    }
                    ' The call runs on the transaction's connection, so it commits or rolls back
                    ' with everything else.
                    SqlHelper.ExecuteNonQuery(trnUpdateImportPayrolls, CommandType.StoredProcedure, SU.Procedures.Insert.PrEmployeeStateTaxesInsert.ToString, EmployeeStateTaxesParameters)

                Next

                Dim drvEmployeeStateTaxesToDelete As New DataView(ds.Tables(SU.Tables.EmployeeStateTaxes.ToString))
                ' Rows that have a stored key but are no longer marked Override are deleted.
                ' Because no row-state filter is set, this happens whether or not the row was
                ' edited. For example, an unchanged row with Override False and key 7 issues a
                ' delete for 7 on every save.
                drvEmployeeStateTaxesToDelete.RowFilter = SU.Fields.Override.ToString + " = False And Not " + SU.Fields.EmployeeStateTaxesKey.ToString + " Is Null"
                Dim drvEmployeeStateTaxesToDeleteRowView As DataRowView
                For Each drvEmployeeStateTaxesToDeleteRowView In drvEmployeeStateTaxesToDelete

                    Dim EmployeeStateTaxesParameters() As SqlClient.SqlParameter = { _
                        New SqlClient.SqlParameter("@" + SU.Fields.EmployeeStateTaxesKey.ToString(), drvEmployeeStateTaxesToDeleteRowView.Row(SU.Fields.EmployeeStateTaxesKey.ToString())), _
                        New SqlClient.SqlParameter("@Original_" + SU.Fields.ModifiedBy.ToString(), drvEmployeeStateTaxesToDeleteRowView.Row(SU.Fields.ModifiedBy.ToString(), DataRowVersion.Original)), _
                        New SqlClient.SqlParameter("@Original_" + SU.Fields.ModifiedDate.ToString(), drvEmployeeStateTaxesToDeleteRowView.Row(SU.Fields.ModifiedDate.ToString(), DataRowVersion.Original)), _
                        New SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey) _
                                                                    }
                    SqlHelper.ExecuteNonQuery(trnUpdateImportPayrolls, CommandType.StoredProcedure, SU.Procedures.Delete.PrEmployeeStateTaxesDelete.ToString, EmployeeStateTaxesParameters)

                Next

                ' The same view is reused with a new filter for stored overrides that stay on.
                ' Setting ModifiedCurrent limits it to edited rows. For example, an unchanged row
                ' with Override True and key 5 is skipped, but the same row with a changed
                ' AdditionalDeductionAmount is updated.
                drvEmployeeStateTaxesToProcess.RowFilter = SU.Fields.Override.ToString + " = True And Not " + SU.Fields.EmployeeStateTaxesKey.ToString + " Is Null"
                drvEmployeeStateTaxesToProcess.RowStateFilter = DataViewRowState.ModifiedCurrent
                Dim drvEmployeeStateTaxesChangedRowView As DataRowView
                For Each drvEmployeeStateTaxesChangedRowView In drvEmployeeStateTaxesToProcess

                    Dim EmployeeStateTaxesParameters() As SqlClient.SqlParameter = { _
                  New SqlClient.SqlParameter("@" + SU.Fields.EmployeeStateTaxesKey.ToString(), drvEmployeeStateTaxesChangedRowView.Row(SU.Fields.EmployeeStateTaxesKey.ToString())), _
                  New SqlClient.SqlParameter("@" + SU.Fields.EmployeeKey.ToString(), drvEmployeeStateTaxesChangedRowView.Row(SU.Fields.EmployeeKey.ToString())), _
                  New SqlClient.SqlParameter("@" + SU.Fields.StateTaxLocationKey.ToString(), drvEmployeeStateTaxesChangedRowView.Row(SU.Fields.StateTaxLocationKey.ToString())), _
                  New SqlClient.SqlParameter("@" + SU.Fields.StateTaxCodeKey.ToString(), drvEmployeeStateTaxesChangedRowView.Row(SU.Fields.StateTaxCodeKey.ToString())), _
                  New SqlClient.SqlParameter("@" + SU.Fields.StateOverrideDeductionAmount.ToString(), System.DBNull.Value), _
                  New SqlClient.SqlParameter("@" + SU.Fields.AdditionalDeductionAmount.ToString(), drvEmployeeStateTaxesChangedRowView.Row(SU.Fields.AdditionalDeductionAmount.ToString())), _
                  New SqlClient.SqlParameter("@" + SU.Fields.TaxCodeKey.ToString(), iTaxCodeKey), _
                  New SqlClient.SqlParameter("@Original_" + SU.Fields.ModifiedBy.ToString(), drvEmployeeStateTaxesChangedRowView.Row(SU.Fields.ModifiedBy.ToString(), DataRowVersion.Original)), _
                  New SqlClient.SqlParameter("@Original_" + SU.Fields.ModifiedDate.ToString(), drvEmployeeStateTaxesChangedRowView.Row(SU.Fields.ModifiedDate.ToString(), DataRowVersion.Original)), _
                  New SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey) _
                                                                    }
                    SqlHelper.ExecuteNonQuery(trnUpdateImportPayrolls, CommandType.StoredProcedure, SU.Procedures.Update.PrEmployeeStateTaxesUpdate.ToString, EmployeeStateTaxesParameters)

                Next

            End If

            ' The commit is reached only if every save and procedure call above ran without an
            ' exception, so all of them take effect together.
            If Not trnUpdateImportPayrolls Is Nothing Then
                trnUpdateImportPayrolls.Commit()
            End If
        Catch exp As Exception
            ' Any exception, including a failure to open the connection or begin the transaction,
            ' is turned into the returned result and is not rethrown. Callers must check the
            ' result rather than catch.
            overall = SystemExceptionMessage(exp)
            ' The rollback undoes every step already run in the transaction. If the failure came
            ' before BeginTransaction, the variable is still Nothing and no rollback is tried.
            If Not trnUpdateImportPayrolls Is Nothing Then
                trnUpdateImportPayrolls.Rollback()
            End If
        Finally
            ' Close is called only on a connection that is not already closed. Dispose follows on
            ' every path.
            If Not cnStaff Is Nothing AndAlso cnStaff.State <> ConnectionState.Closed Then
                cnStaff.Close()
            End If
            cnStaff.Dispose()
        End Try

        ' Returns (0, "") when no exception occurred, otherwise the result built from the caught
        ' exception.
        Return overall

    End Function

End Class
