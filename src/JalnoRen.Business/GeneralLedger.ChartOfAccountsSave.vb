' Saves general ledger setup for a chart of accounts: the structure segments that form the account
' mask, the account rows, and the account-group segment links of one account. Each routine opens
' its own SqlConnection and runs all of its stored procedure calls in one transaction on that
' connection. Exceptions raised inside the Try blocks are turned into an UpdateResults through
' SystemExceptionMessage and returned. The structure routine rewrites mask columns in the caller's
' DataTable before any database call, so those in-memory values stay changed even when the save
' rolls back. Option Compare Text makes the string comparisons here, such as the DataGroup checks,
' ignore case.
Option Compare Text

Imports EVDEREL
Imports NortaNix
Imports NortaNix.NortaNixs
Imports JalnoRen.SasControls
Imports System.Data.SqlClient
Imports JalnoRen.Data


Partial Public Class GeneralLedger
    Inherits SasBusiness


#Region " Account Structure "

    ''' <summary>
    ''' Returns the result of the last step that ran: the exception result, the structure delete's
    ''' failed result, or else the defaults update result. The table named by TableName must hold
    ''' Sequence, Hide, StructureSegmentLength, StructureSegmentKey, ChartOfAccountMask,
    ''' StartingPosition and StructureSegmentPosition columns.
    ''' </summary>
    Private Function GlChangeAccountStructure(ds As DataSet, _
                                              TableName As String, _
                                              StructureTypeKey As Integer) As NortaNix.UpdateResults
        ' ---------------------------------------------------------------------------
        ' Description: Update the account structure that represent the Chart of
        '              Account Mask.
        ' Created: 11/16/2005 (Bug 10585)
        ' ---------------------------------------------------------------------------

        Dim Cn As New SqlConnection(ConnectionString)
        ' Stays Nothing until BeginTransaction runs, so the Catch rolls back only a transaction
        ' that exists.
        Dim Tx As SqlTransaction = Nothing
        Dim Cmd As New SqlCommand
        Dim Cmd1 As New SqlCommand
        Dim Cmd2 As New SqlCommand
        Dim Results As New NortaNix.UpdateResults

        Dim dv As DataView
        Dim Mask As String
        Dim SegmentLength As Integer
        Dim Position As Integer
        Dim Seq As Integer

        Dim dr As DataRowView
        Dim drv As DataRowView

        Try
            Dim prm() As SqlParameter
            Dim SegmentPrm() As SqlParameter

            ' ------------------------------------------------
            ' Create a mask based on rows that were displayed.
            ' ------------------------------------------------
            dv = New DataView(ds.Tables(TableName))
            ' ---------------------------------------------------------------------------
            ' Sort the data using the sequence to create the mask
            ' ---------------------------------------------------------------------------
            dv.Sort = NortaNix.SU.Fields.Sequence.ToString
            ' Only visible segments shape the mask. Every row needs a non-null Hide value, because
            ' the write loop later reads Hide with CBool over all rows.
            dv.RowFilter = NortaNix.SU.Fields.Hide.ToString & "=false"

            ' Builds one lower-case "x" run per visible segment, with a single space between runs.
            ' For lengths 2, 3 and 1 the mask is "xx xxx x", 8 characters long.
            Mask = ""
            Position = 1
            For Each drv In dv
                SegmentLength = EVDERELNumbers.IntegerValue(drv.Row, NortaNix.SU.Fields.StructureSegmentLength.ToString)
                ' In this pass Position only tells the first segment apart from the rest, so that
                ' no space is put before the first run.
                If Position = 1 Then
                    Mask = "".PadRight(SegmentLength, "x"c)
                Else
                    Mask &= " " & "".PadRight(SegmentLength, "x"c)
                End If
                Position += SegmentLength + 1
            Next

            ' Second pass over the same sorted rows. It gives each row its own copy of the mask
            ' with its segment in upper-case "X", its 1-based starting character and its 1-based
            ' order.
            Position = 1
            Seq = 1
            For Each dr In dv
                SegmentLength = EVDERELNumbers.IntegerValue(dr.Row, NortaNix.SU.Fields.StructureSegmentLength.ToString)
                If Position = 1 Then
                    ' First segment: its run replaces the start of the mask. With lengths 2, 3, 1
                    ' this gives "XX" & " xxx x" = "XX xxx x".
                    dr(NortaNix.SU.Fields.ChartOfAccountMask.ToString) = "".PadRight(SegmentLength, "X"c) & Mask.Substring(SegmentLength)
                Else
                    ' The last segment ends on the final character, so Position + length is one
                    ' past the end and nothing follows. For the length-1 segment at position 8, 8
                    ' + 1 >= 8 gives "xx xxx " & "X".
                    If Position + SegmentLength >= Mask.Length Then
                        dr(SU.Fields.ChartOfAccountMask.ToString) = Mask.Substring(0, Position - 1) & "".PadRight(SegmentLength, "X"c)
                    Else
                        ' Middle segment: keep the mask before it, upper-case its run, then keep
                        ' the rest starting at its trailing space. For length 3 at position 4 this
                        ' is "xx " & "XXX" & " x" = "xx XXX x".
                        dr(SU.Fields.ChartOfAccountMask.ToString) = Mask.Substring(0, Position - 1) & "".PadRight(SegmentLength, "X"c) & Mask.Substring(Position + SegmentLength - 1)
                    End If
                End If
                ' ---------------------------------------------------------------------------
                ' Move to next segment
                ' ---------------------------------------------------------------------------
                dr(SU.Fields.StartingPosition.ToString) = Position
                ' Seq numbers the visible segments 1, 2, 3 in Sequence order. StartingPosition for
                ' the example is 1, 4 and 8.
                dr(SU.Fields.StructureSegmentPosition.ToString) = Seq
                Seq += 1
                ' Skips the segment and the one space that separates it from the next.
                Position += SegmentLength + 1
            Next

            ' --------------------------------------------------------------------------------
            ' Delete structure and re-generate account defaults tables based on new structure
            ' --------------------------------------------------------------------------------
            ReDim prm(0)
            ' This single-parameter array serves both the structure delete and the defaults update
            ' below.
            prm(0) = New SqlParameter("@" & SU.Fields.StructureTypeKey.ToString, StructureTypeKey)
            ' The delete, the segment writes and the defaults update share one transaction, so a
            ' failure in any of them leaves the stored structure as it was.
            Cn.Open()
            Tx = Cn.BeginTransaction()
            ' Only an ErrorNumber of 0 from this delete lets the segment writes and the defaults
            ' update run. Any other value falls through to the rollback.
            Results = ExecuteStoredProcedure(SU.Procedures.Process.GlAccountStructureDelete.ToString, prm, Tx)
            If Results.ErrorNumber = 0 Then
                ' Commits the mask, start and order values written above so the rows are
                ' Unchanged. The writes below read column values directly and do not depend on row
                ' state.
                dv.Table.AcceptChanges()
                ' Clearing the filter brings hidden segments back, so that every segment, visible
                ' or hidden, is written once, still in Sequence order.
                dv.RowFilter = ""
                For Each drv In dv
                    ' Hidden segments send nulls for order, mask and start, because none were
                    ' computed for them.
                    If CBool(drv(NortaNix.SU.Fields.Hide.ToString)) Then
                        ReDim SegmentPrm(5)
                        SegmentPrm(0) = New SqlParameter("@StructureTypeKey", StructureTypeKey)
                        SegmentPrm(1) = New SqlParameter("@StructureSegmentKey", drv(NortaNix.SU.Fields.StructureSegmentKey.ToString))
                        SegmentPrm(2) = New SqlParameter("@StructureSegmentPosition", DBNull.Value)
                        ' ---------------------------------------------------------------------------
                        ' This has to be sent so we know to delete this segment.
                        ' ---------------------------------------------------------------------------
                        SegmentPrm(3) = New SqlParameter("@Hide", True)
                        SegmentPrm(4) = New SqlParameter("@ChartOfAccountMask", DBNull.Value)
                        SegmentPrm(5) = New SqlParameter("@StartingPosition", DBNull.Value)
                    Else
                        ' Visible segments send the order, mask and start computed in the second
                        ' pass.
                        ReDim SegmentPrm(5)
                        SegmentPrm(0) = New SqlParameter("@StructureTypeKey", StructureTypeKey)
                        SegmentPrm(1) = New SqlParameter("@StructureSegmentKey", drv(NortaNix.SU.Fields.StructureSegmentKey.ToString))
                        SegmentPrm(2) = New SqlParameter("@StructureSegmentPosition", drv(NortaNix.SU.Fields.StructureSegmentPosition.ToString))
                        SegmentPrm(3) = New SqlParameter("@Hide", False)
                        SegmentPrm(4) = New SqlParameter("@ChartOfAccountMask", drv(NortaNix.SU.Fields.ChartOfAccountMask.ToString))
                        SegmentPrm(5) = New SqlParameter("@StartingPosition", drv(NortaNix.SU.Fields.StartingPosition.ToString))
                    End If
                    ' Each segment is written by its own call in the transaction.
                    SqlHelper.ExecuteNonQuery(Tx, CommandType.StoredProcedure, SU.Procedures.Update.GlAccountStructureUpdate.ToString, SegmentPrm)
                Next
                ' Reached only after every segment write has succeeded. A failing write throws
                ' into the Catch, which rolls back the delete as well.
                Results = ExecuteStoredProcedure(SU.Procedures.Update.GlAccountDefaultsUpdate.ToString, prm, Tx)
            End If
            ' The commit depends on the defaults update result, or on the delete result when the
            ' delete failed.
            If Results.ErrorNumber = 0 Then Tx.Commit() Else Tx.Rollback()
        Catch ex As Exception
            Results = SystemExceptionMessage(ex)
            ' The result already holds the exception message. A failure before BeginTransaction,
            ' such as in mask building or Cn.Open, leaves Tx as Nothing and there is nothing to
            ' roll back.
            If Tx IsNot Nothing Then Tx.Rollback()
        Finally
            ' ---------------------------------------------------------------------------
            ' Close connection if still open.
            ' ---------------------------------------------------------------------------
            If Cn IsNot Nothing AndAlso Cn.State <> ConnectionState.Closed Then Cn.Close()
            ' ---------------------------------------------------------------------------
            ' Dispose of Connection object.
            ' ---------------------------------------------------------------------------
            Cn.Dispose()
        End Try
        Return Results
    End Function

#End Region

#Region " Chart of Accounts "

    ''' <summary>
    ''' Inserts every row of dt as an account through the insert procedure. It returns an empty
    ''' UpdateResults when all inserts succeed or when the table has no rows.
    ''' </summary>
    Private Function GlChartOfAccountsSave(dt As DataTable) As NortaNix.UpdateResults
        ' ---------------------------------------------------------------------------
        ' Modified:  11/28/2005    Bug 11523 12/14/2005
        ' ---------------------------------------------------------------------------
        Dim Cn As New SqlConnection(ConnectionString)
        Dim Tx As SqlClient.SqlTransaction = Nothing
        Dim Rtn As New NortaNix.UpdateResults
        Try
            Dim row As Integer
            ' AcceptChanges first removes rows marked for deletion and marks every other row
            ' Unchanged. Added, edited and untouched rows are therefore all inserted, and deleted
            ' ones never are. This also alters the caller's table.
            dt.AcceptChanges()
            Dim dv As DataView = New DataView
            dv.Table = dt
            ' ---------------------------------------------------------------------------
            ' Sort data so the parents are processed first
            ' ---------------------------------------------------------------------------
            dv.Sort = NortaNix.SU.Fields.AccountNumber.ToString

            ' An empty table opens no connection and starts no transaction.
            If dv.Count > 0 Then
                Cn.Open()
                ' Serializable isolation holds the locks taken by each insert until the single
                ' commit after the last row.
                Tx = Cn.BeginTransaction(IsolationLevel.Serializable)
                Dim Cmd As New SqlCommand
                Cmd.CommandType = CommandType.StoredProcedure
                Cmd.CommandText = SU.Procedures.Insert.GlChartOfAccountsInsert.ToString
                Cmd.Connection = Cn
                Cmd.Transaction = Tx
                ' Rows go in the view's AccountNumber order, not in table order.
                For row = 0 To dv.Count - 1
                    ' One command serves every row; its parameter list is rebuilt for each row.
                    Cmd.Parameters.Clear()
                    Cmd.Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.ApplicationKey.ToString, dv(row)(NortaNix.SU.Fields.ApplicationKey.ToString)))
                    Cmd.Parameters.Add(New SqlParameter("@" & SU.Fields.Parent.ToString, dv(row)(SU.Fields.Parent.ToString)))
                    'Bug 10110, Set Account Type
                    Cmd.Parameters.Add(New SqlParameter("@" & SU.Fields.AccountTypeKey.ToString, dv(row)(SU.Fields.AccountTypeKey.ToString)))
                    'Bug 11523 12/14/2005
                    Cmd.Parameters.Add(New SqlParameter("@" & SU.Fields.AccountCode.ToString, dv(row)(SU.Fields.AccountCode.ToString)))
                    'Bug 11523 12/14/2005
                    Cmd.Parameters.Add(New SqlParameter("@" & SU.Fields.LineType.ToString, dv(row)(SU.Fields.LineType.ToString)))
                    Cmd.Parameters.Add(New SqlParameter("@" & SU.Fields.AccountName.ToString, dv(row)(SU.Fields.AccountName.ToString)))
                    Cmd.Parameters.Add(New SqlParameter("@" & SU.Fields.ParentKey.ToString, dv(row)(SU.Fields.ParentKey.ToString)))
                    Cmd.Parameters.Add(New SqlParameter("@" & SU.Fields.ActionCode.ToString, dv(row)(SU.Fields.ActionCode.ToString)))
                    ' Active is always sent as True, whatever the row holds.
                    Cmd.Parameters.Add(New SqlParameter("@" & SU.Fields.Active.ToString, True))
                    ' The user key comes from the system settings, not from the row.
                    Cmd.Parameters.Add(New SqlParameter("@CurrentUserKey", NortaNix.SystemSettings.CurrentUserKey))
                    Try
                        Cmd.ExecuteNonQuery()
                    Catch dbEx As SqlException
                        ' The first row that fails rolls back all earlier inserts and returns at
                        ' once. The Finally still closes and disposes the connection.
                        Tx.Rollback()
                        Return SystemExceptionMessage(dbEx)
                    End Try
                Next
                ' Commits only after every row has been inserted.
                Tx.Commit()
            End If
        Catch ex As Exception
            If Tx IsNot Nothing Then Tx.Rollback()
            Rtn = SystemExceptionMessage(ex)
        Finally
            ' ---------------------------------------------------------------------------
            ' Close connection if still open.
            ' ---------------------------------------------------------------------------
            If Cn IsNot Nothing AndAlso Cn.State <> ConnectionState.Closed Then Cn.Close()
            ' ---------------------------------------------------------------------------
            ' Dispose of Connection object.
            ' ---------------------------------------------------------------------------
            Cn.Dispose()
        End Try
        Return Rtn
    End Function

    ''' <summary>
    ''' Saves the account table through row-state commands when DataGroup is "General". It then adds
    ''' or removes the account's group segment rows when asked to, and both parts share one
    ''' transaction. It returns an empty UpdateResults on success.
    ''' </summary>
    Private Function GlChartOfAccountsSave(ds As DataSet, _
                                           DataGroup As String, _
                                           UpdateOpt As SasControls.UpdateOptions) As NortaNix.UpdateResults
        ' ---------------------------------------------------------------------------
        ' This method deals with more than one table so we need a transaction object
        ' in this method and will pass the transaction to the helper function. This
        ' allows us to pass data to the helper function one table at a time.
        ' Each call to the helper function, via the Update or Delete is considered
        ' save and will commit when done. This transaction structure allows us to
        ' rollback both tables in the case we have any problem with the update
        ' or deletes.
        ' ---------------------------------------------------------------------------
        Dim Cn As New SqlConnection(ConnectionString)
        Dim Cmd1 As SqlCommand
        Dim Cmd2 As SqlCommand
        Dim Cmd3 As SqlCommand
        ' ---------------------------------------------------------------------------
        ' The Transaction object needs to be created under the connection.
        ' ---------------------------------------------------------------------------
        Dim Tx As SqlClient.SqlTransaction = Nothing
        ' All three commands are created here but are set up and used only for the "General"
        ' group.
        Cmd1 = New SqlCommand
        Cmd2 = New SqlCommand
        Cmd3 = New SqlCommand
        Dim Results As New NortaNix.UpdateResults
        Try
            Dim i As Integer
            Dim prm() As SqlParameter
            Cn.Open()
            ' ---------------------------------------------------------------------------
            ' Create our transaction object to keep all process atomic.
            '---------------------------------------------------------------------------
            Tx = Cn.BeginTransaction
            ' ---------------------------------------------------------------------------
            ' Deal with Chart of Accounts
            ' ---------------------------------------------------------------------------
            If DataGroup = "General" Then
                With Cmd1
                    .Connection = Cn
                    .Transaction = Tx
                    .CommandType = CommandType.StoredProcedure
                    .CommandText = SU.Procedures.Insert.GlChartOfAccountsInsert.ToString
                    ' Return-value parameter for the insert procedure. The following input
                    ' parameters bind by source column to each row being saved, using the row's
                    ' Current values.
                    .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.ApplicationKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ApplicationKey.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.Parent.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Parent.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.AccountTypeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.AccountTypeKey.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.AccountCode.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.AccountCode.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.LineType.ToString, SqlDbType.VarChar, 36, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.LineType.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.AccountName.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.AccountName.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.ParentKey.ToString, SqlDbType.VarChar, 36, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ParentKey.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.ActionCode.ToString, SqlDbType.VarChar, 36, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ActionCode.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.Active.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Active.ToString, DataRowVersion.Current, Nothing))
                    ' With an empty source column and a fixed value, every row is sent the same
                    ' current user key.
                    .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
                End With
                ' The update command names the row by ChartOfAccountsKey and sends no LineType,
                ' unlike the insert command.
                With Cmd2
                    .Connection = Cn
                    .Transaction = Tx
                    .CommandType = CommandType.StoredProcedure
                    .CommandText = SU.Procedures.Update.GlChartOfAccountsUpdate.ToString
                    .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.ChartOfAccountsKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ChartOfAccountsKey.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.ApplicationKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ApplicationKey.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.Parent.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Parent.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.AccountTypeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.AccountTypeKey.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.AccountCode.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.AccountCode.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.AccountName.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.AccountName.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.ParentKey.ToString, SqlDbType.VarChar, 36, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ParentKey.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.ActionCode.ToString, SqlDbType.VarChar, 36, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ActionCode.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.Active.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Active.ToString, DataRowVersion.Current, Nothing))
                    ' Original-version parameters pass LedgerKey, ModifiedDate, ParentKey and
                    ' Active as they were when the row was loaded, next to the current values.
                    .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.LedgerKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.LedgerKey.ToString, DataRowVersion.Original, Nothing))
                    .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.ModifiedDate.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ModifiedDate.ToString, DataRowVersion.Original, Nothing))
                    .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
                    .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.ParentKey.ToString, SqlDbType.VarChar, 36, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ParentKey.ToString, DataRowVersion.Original, Nothing))
                    .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.Active.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Active.ToString, DataRowVersion.Original, Nothing))
                End With
                ' The delete command sends the row's key, its original LedgerKey and ModifiedDate,
                ' and the user key.
                With Cmd3
                    .Connection = Cn
                    .Transaction = Tx
                    .CommandType = CommandType.StoredProcedure
                    .CommandText = SU.Procedures.Delete.GlChartOfAccountsDelete.ToString
                    .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.ChartOfAccountsKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ChartOfAccountsKey.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.LedgerKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.LedgerKey.ToString, DataRowVersion.Original, Nothing))
                    .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.ModifiedDate.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ModifiedDate.ToString, DataRowVersion.Original, Nothing))
                    .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
                End With
                ' The helper's arguments go insert, delete, update, so Cmd3 sits before Cmd2.
                ' Swapping them would pair the wrong procedure with a row state. Only the first
                ' table of ds is saved here.
                SqlHelper.UpdateDataset(Cmd1, Cmd3, Cmd2, ds, ds.Tables(0).TableName)
            End If
            ' ---------------------------------------------------------------------------
            ' If there Account Groups to delete or update.
            ' ---------------------------------------------------------------------------
            If ds.Tables(0).Rows.Count > 0 AndAlso (DataGroup = "AccountGroups" Or UpdateOpt = SasControls.UpdateOptions.Manual_Delete_Plus_Save_Inc) Then
                ' Runs for the "AccountGroups" group or the manual option. With "General" plus the
                ' manual option, both blocks run in the same transaction. Cnt is the account key
                ' that every inserted segment row is linked to.
                Dim Cnt As Integer = EVDERELNumbers.IntegerValue(ds, NortaNix.SU.Fields.ChartOfAccountsKey.ToString)
                Dim dv As New DataView(ds.Tables(NortaNix.SU.Tables.ChartOfAccountsSegement.ToString))
                If UpdateOpt = SasControls.UpdateOptions.Manual_Delete_Plus_Save_Inc Then
                    ' Manual mode picks every current row whose Deleted column is True, a column
                    ' flag rather than a row state. Other modes pick only rows edited since the
                    ' last AcceptChanges.
                    dv.RowFilter = NortaNix.SU.Fields.Deleted.ToString & " = True "
                Else
                    dv.RowStateFilter = DataViewRowState.ModifiedCurrent
                End If
                ' Walks backwards because .Delete() drops a row from the ModifiedCurrent view.
                ' Doing so would shift the indexes of the rows not yet visited.
                For i = dv.Count - 1 To 0 Step -1
                    With dv(i).Row
                        ' When Deleted is True, a segment is inserted in manual mode, or in other
                        ' modes only if it has no key yet. When Deleted is False and the row has a
                        ' key, the segment is removed in non-manual modes. The remaining cases do
                        ' nothing.
                        If CBool(.Item(NortaNix.SU.Fields.Deleted.ToString)) Then
                            If UpdateOpt = SasControls.UpdateOptions.Manual_Delete_Plus_Save_Inc Or .Item(NortaNix.SU.Fields.ChartOfAccountsSegementKey.ToString) Is DBNull.Value Then
                                ReDim prm(2)
                                prm(0) = New SqlParameter("@" & NortaNix.SU.Fields.ChartOfAccountsKey.ToString, Cnt)
                                prm(1) = New SqlParameter("@" & NortaNix.SU.Fields.AccountGroupKey.ToString, .Item(NortaNix.SU.Fields.AccountGroupKey.ToString))
                                prm(2) = New SqlParameter("@CurrentUserKey", NortaNix.SystemSettings.CurrentUserKey)
                                ' The insert procedure returns the new segment key in the first
                                ' row of its first table, and that key is written back to the row
                                ' with the account key.
                                Dim ds1 As DataSet = SqlHelper.ExecuteDataset(Tx, CommandType.StoredProcedure, SU.Procedures.Insert.GlChartOfAccountsSegementInsert.ToString, prm)
                                .Item(NortaNix.SU.Fields.ChartOfAccountsKey.ToString) = Cnt
                                .Item(NortaNix.SU.Fields.ChartOfAccountsSegementKey.ToString) = ds1.Tables(0).Rows(0).Item(NortaNix.SU.Fields.ChartOfAccountsSegementKey.ToString)
                            End If
                        Else
                            ' This branch never acts in manual mode, because there the filter lets
                            ' through only rows with Deleted True. A row without a key has nothing
                            ' stored to delete.
                            If UpdateOpt <> SasControls.UpdateOptions.Manual_Delete_Plus_Save_Inc And .Item(NortaNix.SU.Fields.ChartOfAccountsSegementKey.ToString) IsNot DBNull.Value Then
                                ReDim prm(3)
                                prm(0) = New SqlParameter("@" & NortaNix.SU.Fields.ChartOfAccountsSegementKey.ToString, .Item(NortaNix.SU.Fields.ChartOfAccountsSegementKey.ToString))
                                prm(1) = New SqlParameter("@Original_" & NortaNix.SU.Fields.LedgerKey.ToString, .Item(NortaNix.SU.Fields.LedgerKey.ToString))
                                prm(2) = New SqlParameter("@Original_" & NortaNix.SU.Fields.ModifiedDate.ToString, .Item(NortaNix.SU.Fields.ModifiedDate.ToString))
                                prm(3) = New SqlParameter("@CurrentUserKey", NortaNix.SystemSettings.CurrentUserKey)
                                SqlHelper.ExecuteNonQuery(Tx, CommandType.StoredProcedure, SU.Procedures.Delete.GlChartOfAccountsSegementDelete.ToString, prm)
                                ' The row is marked deleted locally only after the database delete
                                ' has returned.
                                .Delete()
                            End If
                        End If
                    End With
                Next
                ' Removes the rows deleted above and marks the new keys as unchanged. This happens
                ' before the commit below.
                dv.Table.AcceptChanges()
            End If
            ' Tx is set once BeginTransaction succeeds, so this commits the account and segment
            ' changes together.
            If Tx IsNot Nothing Then Tx.Commit()
        Catch ex As Exception
            ' On success Results stays the empty UpdateResults created at the start. On failure it
            ' carries the exception message.
            Results = SystemExceptionMessage(ex)
            ' ---------------------------------------------------------------------------
            ' There was a problem, rollback the entire process.
            ' ---------------------------------------------------------------------------
            If Tx IsNot Nothing Then Tx.Rollback()
        Finally
            ' ---------------------------------------------------------------------------
            ' If statement was between open and commit or rollback, then close it.
            ' ---------------------------------------------------------------------------
            If Cn IsNot Nothing AndAlso Cn.State <> ConnectionState.Closed Then Cn.Close()
            ' ---------------------------------------------------------------------------
            ' Dispose of Connection object.
            ' ---------------------------------------------------------------------------
            Cn.Dispose()
        End Try
        Return Results
    End Function

#End Region

End Class
