' Builds stored-procedure insert, update and delete commands for two kinds of rows: report
' parameter list entries and direct deposit records. It also saves report parameter selections
' from a DataSet. The command builders return new SqlCommand objects through ByRef arguments, all
' tied to the caller's connection and transaction. Most parameters name a source column, so their
' values are taken from each DataRow as it is processed. Update and delete also send the row's
' original SourceKey and DT values. The save function handles every modified row in one
' transaction, so either all of the row changes are committed or none are.
Option Compare Text

Imports SU = NortaNix.SU
Imports System.ComponentModel
Imports System.Data.OleDb
Imports System.Security.Cryptography
Imports System.Transactions
Imports CookComputing.XmlRpc
Imports FarPoint.Excel
Imports Infragistics.UltraChart
Imports Infragistics.Win.UltraWinChart
Imports System.IO.Compression
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Management
Imports JalnoRen.Data
Imports JalnoRen.Interfaces
Imports SasBaseClasses
Imports NortaNix
Imports FP = FarPoint.Win.Spread
Imports SpecialFunctions = JalnoRen.Business.SasSpecialFunctions

Partial Public Class SasBusiness
    Implements IBusiness
	Implements IDisposable


    ''' <summary>
    ''' Creates three fresh commands and passes them back through the ByRef arguments, so any
    ''' commands the caller held in those variables are replaced. All three use the given cnMain and
    ''' trans, so they only run inside that transaction. The connection and transaction references
    ''' are read, never reassigned. Each row-bound parameter uses DataRowVersion.Current, so a row's
    ''' edited values are sent, apart from the two Original_ parameters.
    ''' </summary>
    Protected Sub RwReportParameterCommands(ByRef comInsert As SqlCommand, ByRef comUpdate As SqlCommand, ByRef comDelete As SqlCommand, ByRef trans As SqlTransaction, ByRef cnMain As SqlConnection, ByVal TestExists As Boolean)
        comInsert = New SqlCommand
        comUpdate = New SqlCommand
        comDelete = New SqlCommand


        With comInsert
            .Connection = cnMain
            .Transaction = trans
            .CommandType = CommandType.StoredProcedure
            .CommandText = SU.Procedures.Insert.RwReportParameterLists.ToString

            ' The return-value parameter lets the caller read the procedure's integer return code
            ' after execution. Precision and scale are zero, since they do not apply to Int.
            .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
            ' The insert command has no RwReportParameterListKey parameter, so the inserted row's
            ' key is not sent from the client. Update and delete both identify the row by that
            ' key.
            .Parameters.Add(New SqlParameter("@" & SU.Fields.RwReportKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.RwReportKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.ListText.ToString, SqlDbType.VarChar, 20, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ListText.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.ListValue.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ListValue.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.FieldName.ToString, SqlDbType.VarChar, 100, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.FieldName.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.DefaultValue.ToString, SqlDbType.VarChar, 255, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.DefaultValue.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.SortOrder.ToString, SqlDbType.TinyInt, 3, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.SortOrder.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.ReadOnly.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ReadOnly.ToString, DataRowVersion.Current, Nothing))
            ' TestExists and CurrentUserKey have empty source columns, so they are not read from
            ' the row. TestExists is the method argument and is fixed for every row this insert
            ' command handles. CurrentUserKey is read from SystemSettings once, when the commands
            ' are built. A change of user afterwards does not reach commands that already exist.
            .Parameters.Add(New SqlParameter("@TestExists", SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, TestExists))
            .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
        End With

        With comUpdate
            .Connection = cnMain
            .Transaction = trans
            .CommandType = CommandType.StoredProcedure
            .CommandText = SU.Procedures.Update.RwReportParameterLists.ToString

            .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
            ' The update command locates the row by its key column. It sends the same editable
            ' fields as insert, but has no TestExists parameter.
            .Parameters.Add(New SqlParameter("@" & SU.Fields.RwReportParameterListKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.RwReportParameterListKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.RwReportKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.RwReportKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.ListText.ToString, SqlDbType.VarChar, 20, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ListText.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.ListValue.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ListValue.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.FieldName.ToString, SqlDbType.VarChar, 100, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.FieldName.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.DefaultValue.ToString, SqlDbType.VarChar, 255, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.DefaultValue.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.SortOrder.ToString, SqlDbType.TinyInt, 3, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.SortOrder.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.ReadOnly.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ReadOnly.ToString, DataRowVersion.Current, Nothing))
            ' SourceKey and DT are bound to DataRowVersion.Original, so the procedure gets the
            ' values the row had when it was loaded, even if they were edited in memory since.
            .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.SourceKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.SourceKey.ToString, DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.DT.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.DT.ToString, DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
        End With

        With comDelete
            .Connection = cnMain
            .Transaction = trans
            .CommandType = CommandType.StoredProcedure
            .CommandText = SU.Procedures.Delete.RwReportParameterLists.ToString

            ' Delete needs only the key, the two original stamp values and the current user. It
            ' sends none of the editable fields.
            .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.RwReportParameterListKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.RwReportParameterListKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.SourceKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.SourceKey.ToString, DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.DT.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.DT.ToString, DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
        End With

    End Sub

    ''' <summary>
    ''' Builds the direct deposit commands in the same way as the report parameter list commands.
    ''' The difference is that EntityKey, Employee and Payee are supplied by the caller, not read
    ''' from each row. Every row saved with these commands therefore gets the same Employee and
    ''' IsPayee flags. Inserted rows also share the same entity key.
    ''' </summary>
    Protected Sub DirectDepositEntitiesCommands(ByRef cnMain As SqlConnection, ByRef trans As SqlTransaction, _
                                                ByRef comInsert As SqlCommand, ByRef comUpdate As SqlCommand, _
                                                ByRef comDelete As SqlCommand, ByVal EntityKey As Integer, _
                                                ByVal Employee As Boolean, ByVal Payee As Boolean)

        comInsert = New SqlCommand
        comUpdate = New SqlCommand
        comDelete = New SqlCommand

        With comInsert
            .Connection = cnMain
            .Transaction = trans
            .CommandType = CommandType.StoredProcedure
            .CommandText = SU.Procedures.Insert.DirectDeposits.ToString

            .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.DirectDepositPriorityKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.DirectDepositPriorityKey.ToString, DataRowVersion.Current, Nothing))
            ' The two-argument SqlParameter constructor infers the type from the Integer value and
            ' has no source column. For example, with EntityKey = 42, every inserted row gets 42
            ' whatever its own DirectDepositEntityKey column holds.
            .Parameters.Add(New SqlParameter("@" & SU.Fields.DirectDepositEntityKey.ToString, EntityKey))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.BankAccountKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.BankAccountKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.ApAddressKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ApAddressKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.AccountNumber.ToString, SqlDbType.VarChar, 17, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.AccountNumber.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.Amount.ToString, SqlDbType.VarChar, 80, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Amount.ToString, DataRowVersion.Current, Nothing))
            ' Employee and Payee come from the method arguments, so the flags are identical for
            ' all rows inserted by this command.
            .Parameters.Add(New SqlParameter("@" & SU.Fields.Employee.ToString, Employee))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.IsPayee.ToString, Payee))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.DoNotUseForDeposit.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.DoNotUseForDeposit.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
        End With

        With comUpdate
            .Connection = cnMain
            .Transaction = trans
            .CommandType = CommandType.StoredProcedure
            .CommandText = SU.Procedures.Update.DirectDeposits.ToString

            .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.DirectDepositKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.DirectDepositKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.DirectDepositPriorityKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.DirectDepositPriorityKey.ToString, DataRowVersion.Current, Nothing))
            ' Unlike insert, update takes the entity key from the row's DirectDepositEntityKey
            ' column, so an existing record keeps the key stored in its row.
            .Parameters.Add(New SqlParameter("@" & SU.Fields.DirectDepositEntityKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.DirectDepositEntityKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.BankAccountKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.BankAccountKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.ApAddressKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ApAddressKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.AccountNumber.ToString, SqlDbType.VarChar, 17, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.AccountNumber.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.Amount.ToString, SqlDbType.VarChar, 80, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Amount.ToString, DataRowVersion.Current, Nothing))
            ' Update still sends the fixed Employee and Payee arguments, not row values. Any
            ' existing record updated through this command is rewritten with the flags given when
            ' the commands were built.
            .Parameters.Add(New SqlParameter("@" & SU.Fields.Employee.ToString, Employee))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.IsPayee.ToString, Payee))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.DoNotUseForDeposit.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.DoNotUseForDeposit.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.SourceKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.SourceKey.ToString, DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.DT.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.DT.ToString, DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
        End With

        With comDelete
            .Connection = cnMain
            .Transaction = trans
            .CommandType = CommandType.StoredProcedure
            .CommandText = SU.Procedures.Delete.DirectDeposits.ToString

            .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
            ' Delete identifies the record only by DirectDepositKey plus the original stamps, so
            ' the entity arguments have no effect on it.
            .Parameters.Add(New SqlParameter("@" & SU.Fields.DirectDepositKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.DirectDepositKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.SourceKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.SourceKey.ToString, DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.DT.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.DT.ToString, DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
        End With

    End Sub

#Region " Save Subs "


    ''' <summary>
    ''' Saves report parameter selections from the first table of ds. Each modified row is turned
    ''' into an insert, update or delete on the report parameters procedures, chosen by its Selected
    ''' flag and RwReportParameterKey. Selected with key 0 inserts. Selected with any other key,
    ''' including a negative one, updates. Not selected with a key above 0 deletes. Not selected
    ''' with key 0 does nothing. For example, Selected=False with key 7 deletes parameter 7. Returns
    ''' the initial result on success, or the converted exception on failure.
    ''' </summary>
    Private Function RwReportListsSave(ds As DataSet) As UpdateResults

        ' The connection is created at once but opened only when there is something to save. The
        ' Finally block disposes it in every case.
        Dim cnMain As New SqlConnection(ConnectionString)
        Dim trans As SqlTransaction = Nothing
        Dim Result As New UpdateResults(0, "")

        Try
            Dim dv As New DataView(ds.Tables(0))
            ' ModifiedCurrent limits the view to rows whose state is Modified. Rows that were
            ' added to or deleted from the table are not included and are never sent.
            dv.RowStateFilter = DataViewRowState.ModifiedCurrent

            ' With no modified rows, no connection is opened and no transaction starts, so Result
            ' is returned as first built.
            If dv.Count > 0 Then

                cnMain.Open()
                trans = cnMain.BeginTransaction

                For Each drv As DataRowView In dv
                    Dim blnDisplay As Boolean = EVDEREL.EVDERELMisc.BooleanValue(drv.Row, SU.Fields.Selected.ToString)
                    Dim intKey As Integer = EVDEREL.EVDERELNumbers.IntegerValue(drv.Row, SU.Fields.RwReportParameterKey.ToString)
                    Dim comParamParameters() As SqlParameter
                    ' Uses And, not AndAlso, so both sides are always evaluated. Both are plain
                    ' values here, so the result is the same.
                    If blnDisplay And intKey = 0 Then

                        comParamParameters = New SqlParameter() {New SqlParameter("@" & SU.Fields.RwReportKey.ToString, drv.Item(SU.Fields.RwReportKey.ToString)), New SqlParameter("@" & SU.Fields.ColumnName.ToString, drv.Item(SU.Fields.ColumnName.ToString)), New SqlParameter("@" & SU.Fields.InitialValue.ToString, drv.Item(SU.Fields.InitialValue.ToString)), New SqlParameter("@" & SU.Fields.IsReadOnly.ToString, drv.Item(SU.Fields.IsReadOnly.ToString)), New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}

                        ' GetDataRow runs the insert procedure inside the same transaction and
                        ' returns a row holding the new key.
                        Dim dr As DataRow = GetDataRow(SU.Procedures.Insert.RwReportParameters.ToString, comParamParameters, trans)
                        intKey = EVDEREL.EVDERELNumbers.IntegerValue(dr, SU.Fields.RwReportParameterKey.ToString)
                        ' The new key is written back into the row. After AcceptChanges the row
                        ' then counts as an existing parameter, so a later save with it still
                        ' selected takes the update branch instead of inserting a duplicate.
                        drv.Item(SU.Fields.RwReportParameterKey.ToString) = dr.Item(SU.Fields.RwReportParameterKey.ToString)
                    ElseIf blnDisplay Then

                        ' SourceKey and DT are read with drv.Item, which gives the row's current
                        ' values. The command builders above use the Original version instead. The
                        ' two match unless those columns were edited in memory.
                        comParamParameters = New SqlParameter() {New SqlParameter("@" & SU.Fields.RwReportParameterKey.ToString, intKey), New SqlParameter("@" & SU.Fields.RwReportKey.ToString, drv.Item(SU.Fields.RwReportKey.ToString)), New SqlParameter("@" & SU.Fields.ColumnName.ToString, drv.Item(SU.Fields.ColumnName.ToString)), New SqlParameter("@" & SU.Fields.InitialValue.ToString, drv.Item(SU.Fields.InitialValue.ToString)), New SqlParameter("@" & SU.Fields.IsReadOnly.ToString, drv.Item(SU.Fields.IsReadOnly.ToString)), New SqlParameter("@Original_" & SU.Fields.SourceKey.ToString, drv.Item(SU.Fields.SourceKey.ToString)), New SqlParameter("@Original_" & SU.Fields.DT.ToString, drv.Item(SU.Fields.DT.ToString)), New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}

                        ' Runs on the shared transaction, so this update is undone if a later row
                        ' in the loop fails.
                        SqlHelper.ExecuteNonQuery(trans, CommandType.StoredProcedure, SU.Procedures.Update.RwReportParameters.ToString, comParamParameters)

                    ElseIf Not blnDisplay And intKey > 0 Then

                        ' Deletion needs a key above 0. An unselected row that was never saved has
                        ' key 0 and is skipped, since there is nothing in the database to remove.
                        comParamParameters = New SqlParameter() {New SqlParameter("@" & SU.Fields.RwReportParameterKey.ToString, intKey), New SqlParameter("@Original_" & SU.Fields.SourceKey.ToString, drv.Item(SU.Fields.SourceKey.ToString)), New SqlParameter("@Original_" & SU.Fields.DT.ToString, drv.Item(SU.Fields.DT.ToString)), New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}

                        SqlHelper.ExecuteNonQuery(trans, CommandType.StoredProcedure, SU.Procedures.Delete.RwReportParameters.ToString, comParamParameters)

                    End If
                Next

                ' AcceptChanges applies to every table in ds, not only the one filtered here. It
                ' marks all rows unchanged, so the same rows are not sent again on the next save.
                ds.AcceptChanges()

            End If

            ' trans is set only when modified rows were found, so a save with nothing to do skips
            ' the commit.
            If trans IsNot Nothing Then
                trans.Commit
            End If

        Catch ex As Exception
            ' Any exception, from any row, the open or the commit, becomes the returned result
            ' instead of being thrown to the caller. Keys already written into earlier rows stay
            ' in the DataSet. Because AcceptChanges was not reached, those rows are still marked
            ' Modified.
            Result = SystemExceptionMessage(ex)

            ' If the failure came while opening the connection or starting the transaction, trans
            ' is still Nothing and no rollback is attempted.
            If trans IsNot Nothing Then
                trans.Rollback
            End If

        Finally
            ' Close is called only on a connection that is not already closed. Dispose then runs
            ' whether or not the connection was ever opened.
            If cnMain IsNot Nothing AndAlso cnMain.State <> ConnectionState.Closed Then cnMain.Close
            cnMain.Dispose()
        End Try

        Return Result
    End Function

#End Region

End Class
