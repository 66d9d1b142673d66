' Saves a tax table master and its range rows in one database transaction. The master table is the
' first table of the DataSet, and it is written through insert, update and delete stored
' procedures. If the master table then has rows, the range rows are chained so each one begins
' where the previous one ends, and the range table is written through its own three procedures.
' Both writes share one connection and transaction, so a failure at any step rolls back both, and
' an exception comes back as the returned result rather than being thrown.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic
Imports NortaNix
Imports JalnoRen.Data.SqlHelper
Imports EVDEREL.EVDERELNumbers

Partial Public Class Payroll
    Inherits SasBusiness

#Region " PrTaxTableMasterSave "

    ''' <summary>
    ''' Returns the default result built below when both saves commit, or a result made from the
    ''' exception after a rollback. The DataSet must hold the master table at index zero and a table
    ''' named by SU.Tables.PrTaxTableDetail. The detail rows get their BEGIN_RANGE values rewritten
    ''' in place before they are saved.
    ''' </summary>
    Private Function PrTaxTableMasterSave( _
    ByVal ds As DataSet) As NortaNix.UpdateResults

        ' One connection serves every command in this method, which lets all six procedures enlist
        ' in the single transaction started below.
        Dim cn As SqlConnection = New SqlConnection(ConnectionString)
        Dim cmdInsert As SqlCommand = New SqlCommand
        Dim cmdUpdate As SqlCommand = New SqlCommand
        Dim cmdDelete As SqlCommand = New SqlCommand
        ' Stays Nothing until BeginTransaction succeeds, so the commit and rollback checks below
        ' skip it when opening the connection fails.
        Dim transaction As SqlTransaction = Nothing

        ' Success result; only the Catch block replaces it, so after a clean run the caller
        ' receives exactly these values.
        Dim ur As New NortaNix.UpdateResults(0, "")

        Try
            cn.Open()
            ' Every command below is given this transaction, because SqlClient will not run a
            ' command on a connection with a pending local transaction unless the command carries
            ' that transaction.
            transaction = cn.BeginTransaction()

            With cmdInsert
                .Connection = cn
                .Transaction = transaction
                .CommandType = CommandType.StoredProcedure
                ' The procedure name is the enum member's text, so the member must match the
                ' stored procedure's name in the database exactly.
                .CommandText = SU.Procedures.Insert.PrTaxTableMasterInsert.ToString
                ' The return-value slot has no source column, so no row fills it; it only receives
                ' the procedure's return code.
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", _
                    SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, _
                    CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                ' Each input parameter is named "@" plus a field name and is filled from the row
                ' column of that same name, using the row's Current version. The DataSet columns
                ' must therefore carry exactly these field names.
                .Parameters.Add(New SqlParameter("@" & SU.Fields.PR_TAX_TABLE_MASTER_ID.ToString, _
                SqlDbType.Int, 10, ParameterDirection.Input, False, _
                CType(0, Byte), CType(0, Byte), SU.Fields.PR_TAX_TABLE_MASTER_ID.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.FED_TAX_PCNT.ToString, _
                SqlDbType.Int, 10, ParameterDirection.Input, False, _
                CType(0, Byte), CType(0, Byte), SU.Fields.FED_TAX_PCNT.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.FLEX2.ToString, _
                SqlDbType.Int, 10, ParameterDirection.Input, False, _
                CType(0, Byte), CType(0, Byte), SU.Fields.FLEX2.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.FLEX.ToString, _
                SqlDbType.Int, 10, ParameterDirection.Input, False, _
                CType(0, Byte), CType(0, Byte), SU.Fields.FLEX.ToString, DataRowVersion.Current, Nothing))
                ' ID goes out as SmallInt while the other key fields are Int, so the value in that
                ' column must fit the 16-bit range, -32768 to 32767.
                .Parameters.Add(New SqlParameter("@" & SU.Fields.ID.ToString, _
                SqlDbType.SmallInt, 5, ParameterDirection.Input, False, _
                CType(0, Byte), CType(0, Byte), SU.Fields.ID.ToString, DataRowVersion.Current, Nothing))
                ' INACTIVE_YN and EXEMPT_YN are sent as Bit, so their columns need Boolean or 0/1
                ' values.
                .Parameters.Add(New SqlParameter("@" & SU.Fields.INACTIVE_YN.ToString, _
                    SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, _
                    0, SU.Fields.INACTIVE_YN.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.MARGINAL_RATE.ToString, _
                    SqlDbType.Decimal, 18, ParameterDirection.Input, False, _
                    CType(0, Byte), CType(0, Byte), SU.Fields.MARGINAL_RATE.ToString, _
                    DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.STATE_DEPEND_EXEMPTION_RATE.ToString, _
                    SqlDbType.Decimal, 18, ParameterDirection.Input, False, _
                    CType(0, Byte), CType(0, Byte), SU.Fields.STATE_DEPEND_EXEMPTION_RATE.ToString, _
                    DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.STATE_PERSON_EXEMPTION_RATE.ToString, _
                    SqlDbType.Decimal, 18, ParameterDirection.Input, False, _
                    CType(0, Byte), CType(0, Byte), SU.Fields.STATE_PERSON_EXEMPTION_RATE.ToString, _
                    DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.STATE_FLAT_RATE.ToString, _
                    SqlDbType.Decimal, 18, ParameterDirection.Input, False, _
                    CType(0, Byte), CType(0, Byte), SU.Fields.STATE_FLAT_RATE.ToString, _
                    DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.STANDARD_DEDUCTION.ToString, _
                    SqlDbType.Decimal, 18, ParameterDirection.Input, False, _
                    CType(0, Byte), CType(0, Byte), SU.Fields.STANDARD_DEDUCTION.ToString, _
                    DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.PERSONAL_EXEMPTION.ToString, _
                    SqlDbType.Decimal, 18, ParameterDirection.Input, False, _
                    CType(0, Byte), CType(0, Byte), SU.Fields.PERSONAL_EXEMPTION.ToString, _
                    DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.DEPENDENT_EXEMPTION.ToString, _
                    SqlDbType.Decimal, 18, ParameterDirection.Input, False, _
                    CType(0, Byte), CType(0, Byte), SU.Fields.DEPENDENT_EXEMPTION.ToString, _
                    DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.EXEMPT_ALL_YN.ToString, _
                SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), _
                SU.Fields.EXEMPT_ALL_YN.ToString, _
                DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.EXEMPT_YN.ToString, _
                    SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, _
                    0, SU.Fields.EXEMPT_YN.ToString, DataRowVersion.Current, Nothing))
                ' With an explicit size of 11, a longer FED_TAX_STATUS text is cut to 11
                ' characters when the parameter is sent.
                .Parameters.Add(New SqlParameter("@" & SU.Fields.FED_TAX_STATUS.ToString, _
                    SqlDbType.VarChar, 11, ParameterDirection.Input, False, 0, _
                    0, SU.Fields.FED_TAX_STATUS.ToString, DataRowVersion.Current, Nothing))
            End With

            ' Mirrors the insert command parameter for parameter, but the two lists are built
            ' separately, so a field added to one is not picked up by the other.
            With cmdUpdate
                .Connection = cn
                .Transaction = transaction
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Update.PrTaxTableMasterUpdate.ToString
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", _
                    SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, _
                    CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                ' On update, the master key is read from the row, so it identifies which stored
                ' master record the procedure changes.
                .Parameters.Add(New SqlParameter("@" & SU.Fields.PR_TAX_TABLE_MASTER_ID.ToString, _
                    SqlDbType.Int, 10, ParameterDirection.Input, False, _
                    CType(0, Byte), CType(0, Byte), SU.Fields.PR_TAX_TABLE_MASTER_ID.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.FED_TAX_PCNT.ToString, _
                    SqlDbType.Int, 10, ParameterDirection.Input, False, _
                    CType(0, Byte), CType(0, Byte), SU.Fields.FED_TAX_PCNT.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.FLEX2.ToString, _
                    SqlDbType.Int, 10, ParameterDirection.Input, False, _
                    CType(0, Byte), CType(0, Byte), SU.Fields.FLEX2.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.FLEX.ToString, _
                    SqlDbType.Int, 10, ParameterDirection.Input, False, _
                    CType(0, Byte), CType(0, Byte), SU.Fields.FLEX.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.ID.ToString, _
                    SqlDbType.SmallInt, 5, ParameterDirection.Input, False, _
                    CType(0, Byte), CType(0, Byte), SU.Fields.ID.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.INACTIVE_YN.ToString, _
                    SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, _
                    0, SU.Fields.INACTIVE_YN.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.MARGINAL_RATE.ToString, _
                    SqlDbType.Decimal, 18, ParameterDirection.Input, False, _
                    CType(0, Byte), CType(0, Byte), SU.Fields.MARGINAL_RATE.ToString, _
                    DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.STATE_DEPEND_EXEMPTION_RATE.ToString, _
                    SqlDbType.Decimal, 18, ParameterDirection.Input, False, _
                    CType(0, Byte), CType(0, Byte), SU.Fields.STATE_DEPEND_EXEMPTION_RATE.ToString, _
                    DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.STATE_PERSON_EXEMPTION_RATE.ToString, _
                    SqlDbType.Decimal, 18, ParameterDirection.Input, False, _
                    CType(0, Byte), CType(0, Byte), SU.Fields.STATE_PERSON_EXEMPTION_RATE.ToString, _
                    DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.STATE_FLAT_RATE.ToString, _
                    SqlDbType.Decimal, 18, ParameterDirection.Input, False, _
                    CType(0, Byte), CType(0, Byte), SU.Fields.STATE_FLAT_RATE.ToString, _
                    DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.STANDARD_DEDUCTION.ToString, _
                    SqlDbType.Decimal, 18, ParameterDirection.Input, False, _
                    CType(0, Byte), CType(0, Byte), SU.Fields.STANDARD_DEDUCTION.ToString, _
                    DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.PERSONAL_EXEMPTION.ToString, _
                    SqlDbType.Decimal, 18, ParameterDirection.Input, False, _
                    CType(0, Byte), CType(0, Byte), SU.Fields.PERSONAL_EXEMPTION.ToString, _
                    DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.DEPENDENT_EXEMPTION.ToString, _
                    SqlDbType.Decimal, 18, ParameterDirection.Input, False, _
                    CType(0, Byte), CType(0, Byte), SU.Fields.DEPENDENT_EXEMPTION.ToString, _
                    DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.EXEMPT_ALL_YN.ToString, _
                SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), _
                SU.Fields.EXEMPT_ALL_YN.ToString, _
                DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.EXEMPT_YN.ToString, _
                    SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, _
                    0, SU.Fields.EXEMPT_YN.ToString, DataRowVersion.Current, Nothing))
                ' The last update parameter matches the insert list's last entry; both lists must
                ' stay in step with what the update procedure expects.
                .Parameters.Add(New SqlParameter("@" & SU.Fields.FED_TAX_STATUS.ToString, _
                    SqlDbType.VarChar, 11, ParameterDirection.Input, False, 0, _
                    0, SU.Fields.FED_TAX_STATUS.ToString, DataRowVersion.Current, Nothing))
            End With

            With cmdDelete
                .Connection = cn
                .Transaction = transaction
                .CommandType = CommandType.StoredProcedure
                ' Delete needs only the key of the row being removed.
                .CommandText = SU.Procedures.Delete.PrTaxTableMasterDelete.ToString
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", _
                    SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, _
                    CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.PR_TAX_TABLE_MASTER_ID.ToString, _
                    SqlDbType.Int, 10, ParameterDirection.Input, False, _
                    CType(0, Byte), CType(0, Byte), SU.Fields.PR_TAX_TABLE_MASTER_ID.ToString, DataRowVersion.Current, Nothing))
            End With

            ' The master commands go to the helper in insert, delete, update order along with the
            ' name of table zero, so this call writes only that table's rows.
            JalnoRen.Data.SqlHelper.UpdateDataset( _
                cmdInsert, _
                cmdDelete, _
                cmdUpdate, _
                ds, _
                ds.Tables(0).TableName)

            ' When the master table has no rows at all, the range rows are neither chained nor
            ' saved.
            If ds.Tables(0).Rows.Count > 0 Then
                ' The key comes from the first master row as it stands after the master save, and
                ' only that one value ties new range rows to a master. A DBNull here makes CType
                ' throw, which sends control to the Catch block and rolls back the master save
                ' too.
                Dim PrTaxTableMasterID As Integer = _
                CType(ds.Tables(0).Rows(0).Item(SU.Fields.PR_TAX_TABLE_MASTER_ID.ToString), Integer)

                ' A sorted view leaves the table's own row order alone but lets the loop visit
                ' ranges from lowest to highest END_RANGE.
                Dim dvPrPayrollItemTaxTable As New DataView( _
                    ds.Tables(SU.Tables.PrTaxTableDetail.ToString))

                ' Sorting is on END_RANGE, not BEGIN_RANGE, because the begin values are about to
                ' be rewritten from the ends.
                dvPrPayrollItemTaxTable.Sort = SU.Fields.END_RANGE.ToString

                ' Starting value of the chain, so the lowest range always begins at zero.
                Dim previous_PrPayrollItemTaxTableAmnt As Decimal = 0
                For Each drvPrTaxTableDetail As DataRowView In dvPrPayrollItemTaxTable
                    ' Only rows whose BEGIN_RANGE differs are written to. Example: END_RANGE
                    ' values 500, 100 and 250 in table order are visited as 100, 250 and 500,
                    ' giving BEGIN_RANGE values of 0, 100 and 250 whatever was entered.
                    If DecimalValue(drvPrTaxTableDetail.Row, SU.Fields.BEGIN_RANGE.ToString) <> _
                    previous_PrPayrollItemTaxTableAmnt Then
                        drvPrTaxTableDetail.Item(SU.Fields.BEGIN_RANGE.ToString) = _
                            CType(previous_PrPayrollItemTaxTableAmnt, Decimal)
                    End If
                    ' The next row starts at this row's end, so ranges touch with no gap. Two rows
                    ' with equal END_RANGE would give the second a zero-width range.
                    previous_PrPayrollItemTaxTableAmnt = _
                        DecimalValue(drvPrTaxTableDetail.Row, SU.Fields.END_RANGE.ToString)
                Next drvPrTaxTableDetail

                ' Fresh commands are needed because the old ones still hold the master procedure
                ' names and parameter lists.
                cmdInsert = New SqlCommand
                cmdUpdate = New SqlCommand
                cmdDelete = New SqlCommand

                With cmdInsert
                    .Connection = cn
                    .Transaction = transaction
                    .CommandType = CommandType.StoredProcedure
                    ' The range commands use the same connection and transaction, so the range
                    ' writes commit or roll back together with the master writes above.
                    .CommandText = SU.Procedures.Insert.PrTaxTableDetailInsert.ToString
                    .Parameters.Add(New SqlParameter("@RETURN_VALUE", _
                        SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, _
                        CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.PR_TAX_TABLE_DETAIL_ID.ToString, _
                    SqlDbType.Int, 10, ParameterDirection.Input, False, _
                    CType(0, Byte), CType(0, Byte), SU.Fields.PR_TAX_TABLE_DETAIL_ID.ToString, DataRowVersion.Current, Nothing))
                    ' Unlike the other parameters, this one carries a fixed value instead of a
                    ' source column. Every inserted range row is therefore tied to the master key
                    ' read above, whatever its own master column holds.
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.PR_TAX_TABLE_MASTER_ID.ToString, _
                        PrTaxTableMasterID))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.BEGIN_RANGE.ToString, _
                        SqlDbType.Decimal, 18, ParameterDirection.Input, False, _
                        CType(0, Byte), CType(0, Byte), SU.Fields.BEGIN_RANGE.ToString, _
                        DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.END_RANGE.ToString, _
                        SqlDbType.Decimal, 18, ParameterDirection.Input, False, _
                        CType(0, Byte), CType(0, Byte), SU.Fields.END_RANGE.ToString, _
                        DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.AMOUNT.ToString, _
                        SqlDbType.Decimal, 18, ParameterDirection.Input, False, _
                        CType(0, Byte), CType(0, Byte), SU.Fields.AMOUNT.ToString, _
                        DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.RATE.ToString, _
                        SqlDbType.Decimal, 18, ParameterDirection.Input, False, _
                        CType(0, Byte), CType(0, Byte), SU.Fields.RATE.ToString, _
                        DataRowVersion.Current, Nothing))
                End With

                With cmdUpdate
                    .Connection = cn
                    .Transaction = transaction
                    .CommandType = CommandType.StoredProcedure
                    .CommandText = SU.Procedures.Update.PrTaxTableDetailUpdate.ToString
                    .Parameters.Add(New SqlParameter("@RETURN_VALUE", _
                        SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, _
                        CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                    ' The detail key identifies which stored range row the update procedure
                    ' changes.
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.PR_TAX_TABLE_DETAIL_ID.ToString, _
                    SqlDbType.Int, 10, ParameterDirection.Input, False, _
                    CType(0, Byte), CType(0, Byte), SU.Fields.PR_TAX_TABLE_DETAIL_ID.ToString, DataRowVersion.Current, Nothing))
                    ' The update command, by contrast, reads the master key from each range row's
                    ' own column rather than from the value read above.
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.PR_TAX_TABLE_MASTER_ID.ToString, _
                        SqlDbType.Int, 10, ParameterDirection.Input, False, _
                        CType(0, Byte), CType(0, Byte), SU.Fields.PR_TAX_TABLE_MASTER_ID.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.BEGIN_RANGE.ToString, _
                        SqlDbType.Decimal, 18, ParameterDirection.Input, False, _
                        CType(0, Byte), CType(0, Byte), SU.Fields.BEGIN_RANGE.ToString, _
                        DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.END_RANGE.ToString, _
                        SqlDbType.Decimal, 18, ParameterDirection.Input, False, _
                        CType(0, Byte), CType(0, Byte), SU.Fields.END_RANGE.ToString, _
                        DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.AMOUNT.ToString, _
                        SqlDbType.Decimal, 18, ParameterDirection.Input, False, _
                        CType(0, Byte), CType(0, Byte), SU.Fields.AMOUNT.ToString, _
                        DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.RATE.ToString, _
                        SqlDbType.Decimal, 18, ParameterDirection.Input, False, _
                        CType(0, Byte), CType(0, Byte), SU.Fields.RATE.ToString, _
                        DataRowVersion.Current, Nothing))
                End With

                With cmdDelete
                    .Connection = cn
                    .Transaction = transaction
                    .CommandType = CommandType.StoredProcedure
                    ' Range rows are removed by their own key alone, without the master key.
                    .CommandText = SU.Procedures.Delete.PrTaxTableDetailDelete.ToString
                    .Parameters.Add(New SqlParameter("@RETURN_VALUE", _
                        SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, _
                        CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.PR_TAX_TABLE_DETAIL_ID.ToString, _
                    SqlDbType.Int, 10, ParameterDirection.Input, False, _
                    CType(0, Byte), CType(0, Byte), SU.Fields.PR_TAX_TABLE_DETAIL_ID.ToString, DataRowVersion.Current, Nothing))
                End With

                ' Saves the range table, named explicitly here, inside the same transaction and
                ' only after the master rows are written.
                JalnoRen.Data.SqlHelper.UpdateDataset( _
                    cmdInsert, _
                    cmdDelete, _
                    cmdUpdate, _
                    ds, _
                    SU.Tables.PrTaxTableDetail.ToString)
            End If

            ' Reached only when every step above ran without an exception. The check matters only
            ' if the transaction was never begun.
            If Not transaction Is Nothing Then
                transaction.Commit()
            End If

        Catch e As Exception
            ' The exception is not rethrown, so the caller learns of the failure only through the
            ' returned result.
            ur = SystemExceptionMessage(e)
            ' Rolls back the master and range writes together. When Open or BeginTransaction
            ' failed, there is no transaction to roll back.
            If Not transaction Is Nothing Then
                transaction.Rollback()
            End If
        Finally
            ' The connection is closed whether the method committed, rolled back or failed
            ' partway.
            If Not cn Is Nothing Then
                If Not cn.State = ConnectionState.Closed Then
                    cn.Close()
                End If
            End If
            ' Dispose follows Close on every path, including the one where Open threw.
            cn.Dispose()
        End Try

        ' Holds the default success values unless the Catch block replaced them.
        Return ur

    End Function

#End Region

End Class
