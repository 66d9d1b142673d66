' Saves edits to a payroll tax table and its tax bands from a DataSet, all inside one database
' transaction. The rows of the DataSet's first table are written first through insert, update and
' delete stored procedures via UpdateDataset. Then, if that table has any rows, the bands in the
' PrTaxTLimits table are re-chained so that each band starts where the one below it ends. The
' bands are saved with a second set of commands on the same connection and transaction. Any
' exception rolls back both saves and becomes the returned UpdateResults; with no exception the
' result stays at code 0 with an empty message.
Option Compare Text

#Region "Imports"
Imports System
Imports NortaNix
Imports JalnoRen.Data.SqlHelper
#End Region

Partial Public Class Payroll
    Inherits SasBusiness

#Region "Local Functions"

    ''' <summary>
    ''' Expects ds to hold the tax table rows as its first table and, when that table is not empty,
    ''' a PrTaxTLimits table. TaxKey is only bound to inserted tax table rows; updated rows keep the
    ''' TaxSetupKey held in their own column.
    ''' </summary>
    Private Function PrTaxTablesSave(ByVal ds As DataSet, ByVal TaxKey As Integer) As UpdateResults
        Dim objConn As New SqlClient.SqlConnection(ConnectionString)
        ' Stays Nothing until BeginTransaction succeeds, so a failure in Open skips the rollback
        ' in the Catch block and only closes the connection.
        Dim objTrans As SqlClient.SqlTransaction = Nothing
        Dim objInsertCommand As New SqlClient.SqlCommand
        Dim objUpdateCommand As New SqlClient.SqlCommand
        Dim objDeleteCommand As New SqlClient.SqlCommand
        ' This is the result returned when every step succeeds; the Catch block replaces it with
        ' the converted exception.
        Dim objResults As New UpdateResults(0, "")

        Try
            objConn.Open()
            ' Every command below is given this transaction. SqlClient refuses to run a command on
            ' a connection with a pending transaction unless the command's Transaction is set, and
            ' sharing it lets one commit or rollback cover both tables.
            objTrans = objConn.BeginTransaction
            With objInsertCommand
                .Connection = objConn
                .Transaction = objTrans
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Insert.PrTaxTables.ToString
                ' Receives the stored procedure's return code; with an empty source column it is
                ' never filled from a row.
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                ' Parameters built with a source column and DataRowVersion.Current take the row's
                ' current value for that column each time a row is sent.
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.TaxKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.TaxKey.ToString, DataRowVersion.Current, Nothing))
                ' Built from a name and value, so this parameter has no source column and every
                ' inserted row gets the same TaxKey argument. The update command instead binds
                ' TaxSetupKey from each row.
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.TaxSetupKey.ToString, TaxKey))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.PeriodNo.ToString, SqlDbType.SmallInt, 5, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PeriodNo.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.SeparatePayroll.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.SeparatePayroll.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.AnualExemption.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.AnualExemption.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.ExemptionAmount.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ExemptionAmount.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.RebateAmount.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.RebateAmount.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.FromAmount.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.FromAmount.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.ToAmount.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ToAmount.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.PercentageNo.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PercentageNo.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.AmountNo.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.AmountNo.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.UnitPrice.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.UnitPrice.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.AnualInterest.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.AnualInterest.ToString, DataRowVersion.Current, Nothing))
                ' Built with an empty source column and a fixed value. Every row sent through this
                ' command carries the same user key, read once when the command is built.
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

            ' Besides the current column values, the update passes the row's Original TaxTableKey
            ' and ChangeDate. These are the values as they were when the row was loaded or last
            ' accepted, not as edited.
            With objUpdateCommand
                .Connection = objConn
                .Transaction = objTrans
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Update.PrTaxTables.ToString
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.LineKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.LineKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.TaxKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.TaxKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.TaxSetupKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.TaxSetupKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.PeriodNo.ToString, SqlDbType.SmallInt, 5, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PeriodNo.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.SeparatePayroll.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.SeparatePayroll.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.AnualExemption.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.AnualExemption.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.ExemptionAmount.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ExemptionAmount.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.RebateAmount.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.RebateAmount.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.FromAmount.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.FromAmount.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.ToAmount.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ToAmount.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.PercentageNo.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PercentageNo.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.AmountNo.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.AmountNo.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.UnitPrice.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.UnitPrice.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.AnualInterest.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.AnualInterest.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_" & SU.Fields.TaxTableKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.TaxTableKey.ToString, DataRowVersion.Original, Nothing))
                ' Typed as SmallDateTime for the tax table commands, whereas the band commands
                ' further down type the same field as DateTime.
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_" & SU.Fields.ChangeDate.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ChangeDate.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

            ' A delete sends only the row's LineKey, its original TaxTableKey and ChangeDate, and
            ' the user key; no data columns are passed.
            With objDeleteCommand
                .Connection = objConn
                .Transaction = objTrans
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Delete.PrTaxTables.ToString
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.LineKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.LineKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_" & SU.Fields.TaxTableKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.TaxTableKey.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_" & SU.Fields.ChangeDate.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ChangeDate.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

            ' The commands are passed in insert, delete, update order, the same order used for the
            ' bands save below. The table name is read from the first table itself, so whatever
            ' table sits first in ds is the one saved here.
            UpdateDataset(objInsertCommand, objDeleteCommand, objUpdateCommand, ds, ds.Tables(0).TableName)

            ' When the first table has no rows, the bands table is neither adjusted nor saved, yet
            ' the transaction still commits the first save.
            If ds.Tables(0).Rows.Count > 0 Then
                ' Read after the first save, so the first row's LineKey at that point is used as
                ' the parent key for every inserted band. A null value makes CInt throw, which
                ' rolls back both saves.
                Dim intTaxTableKey As Integer = CInt(ds.Tables(0).Rows(0).Item(SU.Fields.LineKey.ToString))

                'load data view
                Dim dv As New DataView(ds.Tables(SU.Tables.PrTaxTLimits.ToString))
                ' Sorting by ToAmt ascending makes the loop walk the bands from the lowest ceiling
                ' upward. A DataView's default row filter leaves deleted rows out, so removed
                ' bands take no part in the chaining.
                dv.Sort = SU.Fields.ToAmt.ToString

                ' Holds the previous band's ToAmt; it starts at 0 so the lowest band always begins
                ' at 0.
                Dim dcBalance As Decimal = 0
                For Each drv As DataRowView In dv
                    ' Forces each band's FromAmt to the previous band's ToAmt. For example, bands
                    ' with ToAmt 1000, 5000 and 9000 and FromAmt 0, 1200 and 5000 keep 0, have
                    ' 1200 rewritten to 1000, and keep 5000. Rows that already match are not
                    ' written to.
                    If EVDEREL.EVDERELNumbers.DecimalValue(drv.Row, SU.Fields.FromAmt.ToString) <> dcBalance Then
                        ' Writing through the DataRowView changes the underlying DataRow. That row
                        ' is then saved by the band update or insert command below, which picks up
                        ' the corrected FromAmt.
                        drv.Item(SU.Fields.FromAmt.ToString) = dcBalance
                    End If
                    ' The next band's start is taken from this band's ToAmt as stored, regardless
                    ' of whether this band's FromAmt was just changed.
                    dcBalance = EVDEREL.EVDERELNumbers.DecimalValue(drv.Row, SU.Fields.ToAmt.ToString)
                Next

                ' New commands are needed because the existing ones carry the tax table procedure
                ' names and parameters; only the connection and transaction are reused.
                objInsertCommand = New SqlClient.SqlCommand
                objUpdateCommand = New SqlClient.SqlCommand
                objDeleteCommand = New SqlClient.SqlCommand

                With objInsertCommand
                    .Connection = objConn
                    .Transaction = objTrans
                    .CommandType = CommandType.StoredProcedure
                    .CommandText = SU.Procedures.Insert.PrTaxTLimits.ToString
                    .Parameters.Add(New System.Data.SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                    ' Set by value rather than by source column, so every inserted band is
                    ' attached to intTaxTableKey whatever its own LineKey column holds.
                    .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.LineKey.ToString, intTaxTableKey))
                    .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.FromAmt.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.FromAmt.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.ToAmt.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ToAmt.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.TaxAmt.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.TaxAmt.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.Ratepct.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Ratepct.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New System.Data.SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
                End With

                With objUpdateCommand
                    .Connection = objConn
                    .Transaction = objTrans
                    .CommandType = CommandType.StoredProcedure
                    .CommandText = SU.Procedures.Update.PrTaxTLimits.ToString
                    .Parameters.Add(New System.Data.SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                    ' Bands are identified by Tlimitno, while LineKey is sent from the row's
                    ' current value. This means an update can also move a band to a different
                    ' parent.
                    .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.Tlimitno.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Tlimitno.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.LineKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.LineKey.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.FromAmt.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.FromAmt.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.ToAmt.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ToAmt.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.TaxAmt.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.TaxAmt.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.Ratepct.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Ratepct.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_" & SU.Fields.TaxTableKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.TaxTableKey.ToString, DataRowVersion.Original, Nothing))
                    ' Typed as DateTime here, unlike the SmallDateTime used for the same field in
                    ' the tax table commands.
                    .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_" & SU.Fields.ChangeDate.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ChangeDate.ToString, DataRowVersion.Original, Nothing))
                    .Parameters.Add(New System.Data.SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
                End With

                With objDeleteCommand
                    .Connection = objConn
                    .Transaction = objTrans
                    .CommandType = CommandType.StoredProcedure
                    .CommandText = SU.Procedures.Delete.PrTaxTLimits.ToString
                    .Parameters.Add(New System.Data.SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                    ' As with the tax table delete, only keys, the original ChangeDate and the
                    ' user key are sent for a removed band.
                    .Parameters.Add(New System.Data.SqlClient.SqlParameter("@" & SU.Fields.Tlimitno.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Tlimitno.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_" & SU.Fields.TaxTableKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.TaxTableKey.ToString, DataRowVersion.Original, Nothing))
                    .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Original_" & SU.Fields.ChangeDate.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ChangeDate.ToString, DataRowVersion.Original, Nothing))
                    .Parameters.Add(New System.Data.SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
                End With

                ' This runs after the FromAmt re-chaining, so the adjusted starting amounts go out
                ' in the same transaction as the tax table changes.
                UpdateDataset(objInsertCommand, objDeleteCommand, objUpdateCommand, ds, SU.Tables.PrTaxTLimits.ToString)
            End If

            'commit transaction 
            If Not objTrans Is Nothing Then
                ' Reached only when both saves and the band adjustment finished without an
                ' exception, so the tax table and its bands are committed together.
                objTrans.Commit()
            End If

        Catch e As Exception
            ' The exception is not rethrown; callers learn of the failure only through the
            ' returned UpdateResults.
            objResults = SystemExceptionMessage(e)
            If Not objTrans Is Nothing Then
                ' Undoes the tax table save as well as any band changes already sent, so neither
                ' table is left half written.
                objTrans.Rollback()
            End If
        Finally
            ' Close is attempted only when the connection is not already closed, and Dispose
            ' follows in every case.
            If Not objConn Is Nothing AndAlso objConn.State <> ConnectionState.Closed Then objConn.Close()
            objConn.Dispose()
        End Try

        ' Returns either the initial code 0 result or the one built from the caught exception.
        Return objResults

    End Function

#End Region

End Class
