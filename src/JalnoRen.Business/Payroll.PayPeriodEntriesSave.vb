' Saves the pay period entry rows in the first table of a DataSet through stored procedures,
' inside one SQL transaction that is either opened here or supplied by the caller. One path builds
' insert, update and delete commands bound to column names and hands them with the DataSet to
' SqlHelper.UpdateDataset. The other path walks the rows itself, writes each one, creates or
' updates its chart of account line, can show suspect rows for the user to confirm, and can mark a
' time card batch as posted into this batch. Any exception rolls the transaction back, and the
' result of SystemExceptionMessage is returned in place of the initial result. A transaction owned
' here is committed at the end; a caller's transaction is never committed here.
Option Compare Text
Imports System.Data.SqlClient
Imports JalnoRen.Data
Imports NortaNix
Partial Public Class Payroll
    Inherits SasBusiness

#Region " PrPayPeriosEntries "

    ''' <summary>
    ''' Saves Added, Modified and Deleted rows of ds.Tables(0). BatchKey is the batch the entries
    ''' belong to. MainDataGroup picks the adapter path or the row loop. HelpNameSpace is passed
    ''' only to the Search window. TimeCardBatch, when above 0, is the batch marked as posted.
    ''' TestCoa turns on the chart of account check. trans, when given, is used and left open.
    ''' HelpNameSpace, TestCoa and TimeCardBatch are read only in the row loop path.
    ''' </summary>
    Private Overloads Function PrPayPeriodEntriesSave(ByVal ds As DataSet, ByVal BatchKey As Integer, ByVal MainDataGroup As Boolean, ByVal HelpNameSpace As String, ByVal TimeCardBatch As Integer, ByVal TestCoa As Boolean, ByVal trans As SqlClient.SqlTransaction) As NortaNix.UpdateResults

        ' The connection is always created, but it is opened only when no transaction is passed
        ' in. The Finally block closes it if open and always disposes it.
        Dim Connection As New SqlClient.SqlConnection(ConnectionString)

        Dim UpdateResults As New NortaNix.UpdateResults(0, "")
        ' Decides whether this call may commit. Only a transaction started here is committed
        ' below. The Catch block rolls back either kind.
        Dim IsUsingParent As Boolean = False

        Try

            ' With no caller transaction, a connection of our own is opened and a transaction
            ' begun on it. All later commands then run through trans, so both cases share one code
            ' path.
            If trans Is Nothing Then
                Connection.Open()
                trans = Connection.BeginTransaction()
            Else
                ' note if running in parent transaction, because we won't close it
                IsUsingParent = True
            End If

            ' Adapter path: three commands are set up and SqlHelper.UpdateDataset runs them. The
            ' chart of account calls, the TestCoa check and the time card batch step below are not
            ' reached on this path.
            If MainDataGroup Then
                Dim mastercom As New SqlClient.SqlCommand
                Dim upcom As New SqlClient.SqlCommand
                Dim delcom As New SqlClient.SqlCommand

                ' Each command takes its connection from trans and not from the local Connection,
                ' so it also works when the caller's transaction lives on another connection.
                mastercom.Connection = trans.Connection
                mastercom.Transaction = trans
                mastercom.CommandType = CommandType.StoredProcedure
                mastercom.CommandText = SU.Procedures.Insert.PrPayPeriodEntriesInsert.ToString
                ' Every parameter with a source column reads that column from the row being saved,
                ' in its Current version. Only @RETURN_VALUE and @CurrentUserKey have no column.
                mastercom.Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                mastercom.Parameters.Add(New SqlClient.SqlParameter("@" & SU.PrPayPeriodEntries.PrPayPeriodKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.PrPayPeriodEntries.PrPayPeriodKey.ToString, DataRowVersion.Current, Nothing))
                mastercom.Parameters.Add(New SqlClient.SqlParameter("@" & SU.PrPayPeriodEntries.CoPersonnelKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.PrPayPeriodEntries.CoPersonnelKey.ToString, DataRowVersion.Current, Nothing))
                mastercom.Parameters.Add(New SqlClient.SqlParameter("@" & SU.PrPayPeriodEntries.PrPayCodeKey.ToString, SqlDbType.SmallInt, 5, ParameterDirection.Input, False, 0, 0, SU.PrPayPeriodEntries.PrPayCodeKey.ToString, DataRowVersion.Current, Nothing))
                mastercom.Parameters.Add(New SqlClient.SqlParameter("@" & SU.PrPayPeriodEntries.PrActivityKey.ToString, SqlDbType.SmallInt, 5, ParameterDirection.Input, False, 0, 0, SU.PrPayPeriodEntries.PrActivityKey.ToString, DataRowVersion.Current, Nothing))
                mastercom.Parameters.Add(New SqlClient.SqlParameter("@" & SU.PrPayPeriodEntries.SuGroupKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.PrPayPeriodEntries.SuGroupKey.ToString, DataRowVersion.Current, Nothing))
                mastercom.Parameters.Add(New SqlClient.SqlParameter("@" & SU.PrPayPeriodEntries.Hours.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.PrPayPeriodEntries.Hours.ToString, DataRowVersion.Current, Nothing))
                mastercom.Parameters.Add(New SqlClient.SqlParameter("@" & SU.PrPayPeriodEntries.PayRate.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.PrPayPeriodEntries.PayRate.ToString, DataRowVersion.Current, Nothing))
                mastercom.Parameters.Add(New SqlClient.SqlParameter("@" & SU.PrPayPeriodEntries.Amount.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.PrPayPeriodEntries.Amount.ToString, DataRowVersion.Current, Nothing))
                ' On insert, the batch key is the BatchKey argument, whatever the row holds. The
                ' update command below instead reads PrBatchKey from the row's own column.
                mastercom.Parameters.Add(New SqlClient.SqlParameter("@" & SU.PrPayPeriodEntries.PrBatchKey.ToString, BatchKey))
                mastercom.Parameters.Add(New SqlClient.SqlParameter("@" & SU.PrPayPeriodEntries.AccountKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.PrPayPeriodEntries.AccountKey.ToString, DataRowVersion.Current, Nothing))
                mastercom.Parameters.Add(New SqlClient.SqlParameter("@" & SU.PrPayPeriodEntries.MonthItem.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, SU.PrPayPeriodEntries.MonthItem.ToString, DataRowVersion.Current, Nothing))
                ' PayDate and PeriodEndDate are sent as SQL Date, so any time part in the row's
                ' value is not part of the parameter type.
                mastercom.Parameters.Add(New SqlClient.SqlParameter("@" & SU.PrPayPeriodEntries.PayDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, 0, 0, SU.PrPayPeriodEntries.PayDate.ToString, DataRowVersion.Current, Nothing))
                mastercom.Parameters.Add(New SqlClient.SqlParameter("@" & SU.PrPayPeriodEntries.PeriodEndDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, 0, 0, SU.PrPayPeriodEntries.PeriodEndDate.ToString, DataRowVersion.Current, Nothing))
                ' Not requireds
                mastercom.Parameters.Add(New SqlClient.SqlParameter("@" & SU.PrPayPeriodEntries.GlDepartmentKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.PrPayPeriodEntries.GlDepartmentKey.ToString, DataRowVersion.Current, Nothing))
                mastercom.Parameters.Add(New SqlClient.SqlParameter("@" & SU.PrPayPeriodEntries.CoDivisionKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.PrPayPeriodEntries.CoDivisionKey.ToString, DataRowVersion.Current, Nothing))
                mastercom.Parameters.Add(New SqlClient.SqlParameter("@" & SU.PrPayPeriodEntries.PoOrderItem.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, SU.PrPayPeriodEntries.PoOrderItem.ToString, DataRowVersion.Current, Nothing))
                mastercom.Parameters.Add(New SqlClient.SqlParameter("@" & SU.PrPayPeriodEntries.EstimateNumber.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.PrPayPeriodEntries.EstimateNumber.ToString, DataRowVersion.Current, Nothing))
                mastercom.Parameters.Add(New SqlClient.SqlParameter("@" & SU.PrPayPeriodEntries.Description.ToString, SqlDbType.VarChar, 1000, ParameterDirection.Input, False, 0, 0, SU.PrPayPeriodEntries.Description.ToString, DataRowVersion.Current, Nothing))
                ' The current user key is fixed when the command is built, so every row saved by
                ' this call carries the same user.
                mastercom.Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))

                upcom.Connection = trans.Connection
                upcom.Transaction = trans
                upcom.CommandType = CommandType.StoredProcedure
                upcom.CommandText = SU.Procedures.Update.PrPayPeriodEntriesUpdate.ToString
                upcom.Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                ' Update finds the entry by its PrPayPeriodEntryKey and sends every column that
                ' the insert sends.
                upcom.Parameters.Add(New SqlClient.SqlParameter("@" & SU.PrPayPeriodEntries.PrPayPeriodEntryKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.PrPayPeriodEntries.PrPayPeriodEntryKey.ToString, DataRowVersion.Current, Nothing))
                upcom.Parameters.Add(New SqlClient.SqlParameter("@" & SU.PrPayPeriodEntries.PrPayPeriodKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.PrPayPeriodEntries.PrPayPeriodKey.ToString, DataRowVersion.Current, Nothing))
                upcom.Parameters.Add(New SqlClient.SqlParameter("@" & SU.PrPayPeriodEntries.CoPersonnelKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.PrPayPeriodEntries.CoPersonnelKey.ToString, DataRowVersion.Current, Nothing))
                upcom.Parameters.Add(New SqlClient.SqlParameter("@" & SU.PrPayPeriodEntries.PrPayCodeKey.ToString, SqlDbType.SmallInt, 5, ParameterDirection.Input, False, 0, 0, SU.PrPayPeriodEntries.PrPayCodeKey.ToString, DataRowVersion.Current, Nothing))
                upcom.Parameters.Add(New SqlClient.SqlParameter("@" & SU.PrPayPeriodEntries.PrActivityKey.ToString, SqlDbType.SmallInt, 5, ParameterDirection.Input, False, 0, 0, SU.PrPayPeriodEntries.PrActivityKey.ToString, DataRowVersion.Current, Nothing))
                upcom.Parameters.Add(New SqlClient.SqlParameter("@" & SU.PrPayPeriodEntries.SuGroupKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.PrPayPeriodEntries.SuGroupKey.ToString, DataRowVersion.Current, Nothing))
                upcom.Parameters.Add(New SqlClient.SqlParameter("@" & SU.PrPayPeriodEntries.Hours.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.PrPayPeriodEntries.Hours.ToString, DataRowVersion.Current, Nothing))
                upcom.Parameters.Add(New SqlClient.SqlParameter("@" & SU.PrPayPeriodEntries.PayRate.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.PrPayPeriodEntries.PayRate.ToString, DataRowVersion.Current, Nothing))
                upcom.Parameters.Add(New SqlClient.SqlParameter("@" & SU.PrPayPeriodEntries.Amount.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.PrPayPeriodEntries.Amount.ToString, DataRowVersion.Current, Nothing))
                upcom.Parameters.Add(New SqlClient.SqlParameter("@" & SU.PrPayPeriodEntries.PrBatchKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.PrPayPeriodEntries.PrBatchKey.ToString, DataRowVersion.Current, Nothing))
                upcom.Parameters.Add(New SqlClient.SqlParameter("@" & SU.PrPayPeriodEntries.AccountKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.PrPayPeriodEntries.AccountKey.ToString, DataRowVersion.Current, Nothing))
                upcom.Parameters.Add(New SqlClient.SqlParameter("@" & SU.PrPayPeriodEntries.MonthItem.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, SU.PrPayPeriodEntries.MonthItem.ToString, DataRowVersion.Current, Nothing))
                upcom.Parameters.Add(New SqlClient.SqlParameter("@" & SU.PrPayPeriodEntries.PayDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, 0, 0, SU.PrPayPeriodEntries.PayDate.ToString, DataRowVersion.Current, Nothing))
                upcom.Parameters.Add(New SqlClient.SqlParameter("@" & SU.PrPayPeriodEntries.PeriodEndDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, 0, 0, SU.PrPayPeriodEntries.PeriodEndDate.ToString, DataRowVersion.Current, Nothing))
                ' Not requireds
                upcom.Parameters.Add(New SqlClient.SqlParameter("@" & SU.PrPayPeriodEntries.GlDepartmentKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.PrPayPeriodEntries.GlDepartmentKey.ToString, DataRowVersion.Current, Nothing))
                upcom.Parameters.Add(New SqlClient.SqlParameter("@" & SU.PrPayPeriodEntries.CoDivisionKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.PrPayPeriodEntries.CoDivisionKey.ToString, DataRowVersion.Current, Nothing))
                upcom.Parameters.Add(New SqlClient.SqlParameter("@" & SU.PrPayPeriodEntries.PoOrderItem.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, SU.PrPayPeriodEntries.PoOrderItem.ToString, DataRowVersion.Current, Nothing))
                upcom.Parameters.Add(New SqlClient.SqlParameter("@" & SU.PrPayPeriodEntries.EstimateNumber.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.PrPayPeriodEntries.EstimateNumber.ToString, DataRowVersion.Current, Nothing))
                upcom.Parameters.Add(New SqlClient.SqlParameter("@" & SU.PrPayPeriodEntries.Description.ToString, SqlDbType.VarChar, 1000, ParameterDirection.Input, False, 0, 0, SU.PrPayPeriodEntries.Description.ToString, DataRowVersion.Current, Nothing))
                ' The ChangedByUserKey and ChangedDate stamps go in their Original version. That
                ' is the value loaded before the user's edit, not any new value in the row.
                upcom.Parameters.Add(New SqlClient.SqlParameter("@Original_" & SU.PrPayPeriodEntries.ChangedByUserKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.PrPayPeriodEntries.ChangedByUserKey.ToString, DataRowVersion.Original, Nothing))
                upcom.Parameters.Add(New SqlClient.SqlParameter("@Original_" & SU.PrPayPeriodEntries.ChangedDate.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, 0, 0, SU.PrPayPeriodEntries.ChangedDate.ToString, DataRowVersion.Original, Nothing))
                upcom.Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))

                delcom.Connection = trans.Connection
                delcom.Transaction = trans
                delcom.CommandType = CommandType.StoredProcedure
                delcom.CommandText = SU.Procedures.Delete.PrPayPeriodEntriesDelete.ToString
                delcom.Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                ' Delete needs only the entry key, the two Original stamps and the user.
                delcom.Parameters.Add(New SqlClient.SqlParameter("@" & SU.PrPayPeriodEntries.PrPayPeriodEntryKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.PrPayPeriodEntries.PrPayPeriodEntryKey.ToString, DataRowVersion.Current, Nothing))
                delcom.Parameters.Add(New SqlClient.SqlParameter("@Original_" & SU.PrPayPeriodEntries.ChangedByUserKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.PrPayPeriodEntries.ChangedByUserKey.ToString, DataRowVersion.Original, Nothing))
                delcom.Parameters.Add(New SqlClient.SqlParameter("@Original_" & SU.PrPayPeriodEntries.ChangedDate.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, 0, 0, SU.PrPayPeriodEntries.ChangedDate.ToString, DataRowVersion.Original, Nothing))
                delcom.Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))

                ' The table name of the first table tells UpdateDataset which table to apply the
                ' three commands to.
                SqlHelper.UpdateDataset(mastercom, delcom, upcom, ds, ds.Tables(0).TableName)

            Else
                ' Both helpers run on the first table before the loop, so the values the loop
                ' reads for each row have already passed through them.
                DataClearNulls(ds, ds.Tables(0).TableName, SU.PrPayPeriodEntries.PrPayPeriodKey.ToString)
                DataZeroNulls(ds.Tables(0))

                ' doit set to True means the row needs a new chart of account line. It is True for
                ' every inserted row, and for a modified row whose SuGroupKey changed.
                Dim doit As Boolean
                Dim ds1 As DataSet
                Dim ds2 As DataSet

                ' Rows are written one by one in table order, all in the same transaction. A
                ' failure on any row stops the loop and the Catch block rolls back everything
                ' written so far. Unchanged and Detached rows match no case and are skipped.
                For Each r As DataRow In ds.Tables(0).Rows
                    doit = False
                    ' The outer Select groups Added and Modified so that both share the chart of
                    ' account step after the inner Select.
                    Select Case r.RowState
                        Case DataRowState.Added, DataRowState.Modified
                            Select Case r.RowState
                                Case DataRowState.Added
                                    doit = True
                                    ' Inserts the entry from the row's Current values, with
                                    ' PrBatchKey taken from BatchKey. SqlHelper.ExecuteDataset
                                    ' returns the result set, which is kept so the new key can be
                                    ' read.
                                    ds1 = SqlHelper.ExecuteDataset(trans, CommandType.StoredProcedure, SU.Procedures.Insert.PrPayPeriodEntriesInsert.ToString, _
                                    New SqlClient.SqlParameter("@" & SU.PrPayPeriodEntries.PrPayPeriodKey.ToString, r.Item(SU.PrPayPeriodEntries.PrPayPeriodKey.ToString)), _
                                    New SqlClient.SqlParameter("@" & SU.PrPayPeriodEntries.CoPersonnelKey.ToString, r.Item(SU.PrPayPeriodEntries.CoPersonnelKey.ToString)), _
                                    New SqlClient.SqlParameter("@" & SU.PrPayPeriodEntries.PrPayCodeKey.ToString, r.Item(SU.PrPayPeriodEntries.PrPayCodeKey.ToString)), _
                                    New SqlClient.SqlParameter("@" & SU.PrPayPeriodEntries.PrActivityKey.ToString, r.Item(SU.PrPayPeriodEntries.PrActivityKey.ToString)), _
                                    New SqlClient.SqlParameter("@" & SU.PrPayPeriodEntries.SuGroupKey.ToString, r.Item(SU.PrPayPeriodEntries.SuGroupKey.ToString)), _
                                    New SqlClient.SqlParameter("@" & SU.PrPayPeriodEntries.Hours.ToString, r.Item(SU.PrPayPeriodEntries.Hours.ToString)), _
                                    New SqlClient.SqlParameter("@" & SU.PrPayPeriodEntries.PayRate.ToString, r.Item(SU.PrPayPeriodEntries.PayRate.ToString)), _
                                    New SqlClient.SqlParameter("@" & SU.PrPayPeriodEntries.Amount.ToString, r.Item(SU.PrPayPeriodEntries.Amount.ToString)), _
                                    New SqlClient.SqlParameter("@" & SU.PrPayPeriodEntries.PrBatchKey.ToString, BatchKey), _
                                    New SqlClient.SqlParameter("@" & SU.PrPayPeriodEntries.AccountKey.ToString, r.Item(SU.PrPayPeriodEntries.AccountKey.ToString)), _
                                    New SqlClient.SqlParameter("@" & SU.PrPayPeriodEntries.MonthItem.ToString, r.Item(SU.PrPayPeriodEntries.MonthItem.ToString)), _
                                    New SqlClient.SqlParameter("@" & SU.PrPayPeriodEntries.PayDate.ToString, r.Item(SU.PrPayPeriodEntries.PayDate.ToString)), _
                                    New SqlClient.SqlParameter("@" & SU.PrPayPeriodEntries.PeriodEndDate.ToString, r.Item(SU.PrPayPeriodEntries.PeriodEndDate.ToString)), _
                                    New SqlClient.SqlParameter("@" & SU.PrPayPeriodEntries.GlDepartmentKey.ToString, r.Item(SU.PrPayPeriodEntries.GlDepartmentKey.ToString)), _
                                    New SqlClient.SqlParameter("@" & SU.PrPayPeriodEntries.CoDivisionKey.ToString, r.Item(SU.PrPayPeriodEntries.CoDivisionKey.ToString)), _
                                    New SqlClient.SqlParameter("@" & SU.PrPayPeriodEntries.PoOrderItem.ToString, r.Item(SU.PrPayPeriodEntries.PoOrderItem.ToString)), _
                                    New SqlClient.SqlParameter("@" & SU.PrPayPeriodEntries.EstimateNumber.ToString, r.Item(SU.PrPayPeriodEntries.EstimateNumber.ToString)), _
                                    New SqlClient.SqlParameter("@" & SU.PrPayPeriodEntries.Description.ToString, r.Item(SU.PrPayPeriodEntries.Description.ToString)), _
                                   (New SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)))

                                    ' Copies the new entry key from the first returned row back
                                    ' into the row. The chart of account insert below needs it. If
                                    ' the procedure returns no row, this line throws and the
                                    ' transaction is rolled back.
                                    r.Item(SU.PrPayPeriodEntries.PrPayPeriodEntryKey.ToString) = ds1.Tables(0).Rows(0).Item(SU.PrPayPeriodEntries.PrPayPeriodEntryKey.ToString)

                                Case DataRowState.Modified
                                    ' Compares the group before and after the edit. For example,
                                    ' an original SuGroupKey of 3 and a current one of 5 sets doit
                                    ' to True, so a new chart of account line is inserted. 5 and 5
                                    ' leaves doit False, and only an Amount change can then lead
                                    ' to a chart of account update.
                                    doit = EVDEREL.EVDERELNumbers.IntegerValue(r, SU.PrPayPeriodEntries.SuGroupKey.ToString) <> EVDEREL.EVDERELNumbers.IntegerValue(r, SU.PrPayPeriodEntries.SuGroupKey.ToString, DataRowVersion.Original)

                                    ' The update sends the Original change stamps next to the new
                                    ' values, the same way the adapter path does.
                                    ds2 = SqlHelper.ExecuteDataset(trans, CommandType.StoredProcedure, SU.Procedures.Update.PrPayPeriodEntriesUpdate.ToString, _
                                    New SqlClient.SqlParameter("@" & SU.PrPayPeriodEntries.PrPayPeriodEntryKey.ToString, r.Item(SU.PrPayPeriodEntries.PrPayPeriodEntryKey.ToString)), _
                                    New SqlClient.SqlParameter("@" & SU.PrPayPeriodEntries.PrPayPeriodKey.ToString, r.Item(SU.PrPayPeriodEntries.PrPayPeriodKey.ToString)), _
                                    New SqlClient.SqlParameter("@" & SU.PrPayPeriodEntries.CoPersonnelKey.ToString, r.Item(SU.PrPayPeriodEntries.CoPersonnelKey.ToString)), _
                                    New SqlClient.SqlParameter("@" & SU.PrPayPeriodEntries.PrPayCodeKey.ToString, r.Item(SU.PrPayPeriodEntries.PrPayCodeKey.ToString)), _
                                    New SqlClient.SqlParameter("@" & SU.PrPayPeriodEntries.PrActivityKey.ToString, r.Item(SU.PrPayPeriodEntries.PrActivityKey.ToString)), _
                                    New SqlClient.SqlParameter("@" & SU.PrPayPeriodEntries.SuGroupKey.ToString, r.Item(SU.PrPayPeriodEntries.SuGroupKey.ToString)), _
                                    New SqlClient.SqlParameter("@" & SU.PrPayPeriodEntries.Hours.ToString, r.Item(SU.PrPayPeriodEntries.Hours.ToString)), _
                                    New SqlClient.SqlParameter("@" & SU.PrPayPeriodEntries.PayRate.ToString, r.Item(SU.PrPayPeriodEntries.PayRate.ToString)), _
                                    New SqlClient.SqlParameter("@" & SU.PrPayPeriodEntries.Amount.ToString, r.Item(SU.PrPayPeriodEntries.Amount.ToString)), _
                                    New SqlClient.SqlParameter("@" & SU.PrPayPeriodEntries.PrBatchKey.ToString, BatchKey), _
                                    New SqlClient.SqlParameter("@" & SU.PrPayPeriodEntries.AccountKey.ToString, r.Item(SU.PrPayPeriodEntries.AccountKey.ToString)), _
                                    New SqlClient.SqlParameter("@" & SU.PrPayPeriodEntries.MonthItem.ToString, r.Item(SU.PrPayPeriodEntries.MonthItem.ToString)), _
                                    New SqlClient.SqlParameter("@" & SU.PrPayPeriodEntries.PayDate.ToString, r.Item(SU.PrPayPeriodEntries.PayDate.ToString)), _
                                    New SqlClient.SqlParameter("@" & SU.PrPayPeriodEntries.PeriodEndDate.ToString, r.Item(SU.PrPayPeriodEntries.PeriodEndDate.ToString)), _
                                    New SqlClient.SqlParameter("@" & SU.PrPayPeriodEntries.GlDepartmentKey.ToString, r.Item(SU.PrPayPeriodEntries.GlDepartmentKey.ToString)), _
                                    New SqlClient.SqlParameter("@" & SU.PrPayPeriodEntries.CoDivisionKey.ToString, r.Item(SU.PrPayPeriodEntries.CoDivisionKey.ToString)), _
                                    New SqlClient.SqlParameter("@" & SU.PrPayPeriodEntries.PoOrderItem.ToString, r.Item(SU.PrPayPeriodEntries.PoOrderItem.ToString)), _
                                    New SqlClient.SqlParameter("@" & SU.PrPayPeriodEntries.EstimateNumber.ToString, r.Item(SU.PrPayPeriodEntries.EstimateNumber.ToString)), _
                                    New SqlClient.SqlParameter("@" & SU.PrPayPeriodEntries.Description.ToString, r.Item(SU.PrPayPeriodEntries.Description.ToString)), _
                                    New SqlClient.SqlParameter("@Original_" & SU.PrPayPeriodEntries.ChangedByUserKey.ToString, r.Item(SU.PrPayPeriodEntries.ChangedByUserKey.ToString, DataRowVersion.Original)), _
                                    New SqlClient.SqlParameter("@Original_" & SU.PrPayPeriodEntries.ChangedDate.ToString, r.Item(SU.PrPayPeriodEntries.ChangedDate.ToString, DataRowVersion.Original)), _
                                    (New SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)))

                                    ' The stamps returned by the update replace the row's Current
                                    ' stamps. Once AcceptChanges runs, they become the Original
                                    ' values that the next save sends.
                                    r.Item(SU.PrPayPeriodEntries.ChangedByUserKey.ToString) = ds2.Tables(0).Rows(0).Item(SU.PrPayPeriodEntries.ChangedByUserKey.ToString)
                                    r.Item(SU.PrPayPeriodEntries.ChangedDate.ToString) = ds2.Tables(0).Rows(0).Item(SU.PrPayPeriodEntries.ChangedDate.ToString)

                            End Select

                            ' Reached for both Added and Modified rows. A Modified row still has
                            ' its Original version here, because AcceptChanges runs only after the
                            ' loop, so the Amount comparison below still sees the old value.
                            If doit Then
                                ' The chart of account insert gets the entry key, account, pay
                                ' period, group, amount and estimate key. Its scalar result,
                                ' turned into an integer, is stored in the row's
                                ' FromPrPayPeriodEntryKey column, which the TestCoa filter reads.
                                r.Item(SU.PrChartOfAccount.FromPrPayPeriodEntryKey.ToString) = EVDEREL.EVDERELNumbers.IntegerValue(SqlHelper.ExecuteScalar(trans, CommandType.StoredProcedure, SU.Procedures.Insert.PrPayPeriodEntriesCoaInsert.ToString, _
                                                          New SqlClient.SqlParameter("@" & SU.PrPayPeriodEntries.PrPayPeriodEntryKey.ToString, r.Item(SU.PrPayPeriodEntries.PrPayPeriodEntryKey.ToString)), _
                                                          New SqlClient.SqlParameter("@" & SU.PrPayPeriodEntries.AccountKey.ToString, r.Item(SU.PrPayPeriodEntries.AccountKey.ToString)), _
                                                          New SqlClient.SqlParameter("@" & SU.PrPayPeriodEntries.PrPayPeriodKey.ToString, r.Item(SU.PrPayPeriodEntries.PrPayPeriodKey.ToString)), _
                                                          New SqlClient.SqlParameter("@" & SU.PrPayPeriodEntries.SuGroupKey.ToString, r.Item(SU.PrPayPeriodEntries.SuGroupKey.ToString)), _
                                                          New SqlClient.SqlParameter("@" & SU.PrPayPeriodEntries.Amount.ToString, r.Item(SU.PrPayPeriodEntries.Amount.ToString)), _
                                                          New SqlClient.SqlParameter("@" & SU.PrChartOfAccount.CoEstimateKey.ToString, EVDEREL.EVDERELNumbers.IntegerValue(r, SU.PrPayPeriodEntries.EstimateKey.ToString)), _
                                                          (New SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey))))
                            Else
                                ' Only for a Modified row with an unchanged group. For example, an
                                ' Amount of 100 edited to 120 calls the chart of account update.
                                ' An edit that leaves Amount at 100 makes no chart of account
                                ' call.
                                If EVDEREL.EVDERELNumbers.DecimalValue(r, SU.PrPayPeriodEntries.Amount.ToString) <> EVDEREL.EVDERELNumbers.DecimalValue(r, SU.PrPayPeriodEntries.Amount.ToString, DataRowVersion.Original) Then
                                    ' Sends only the entry key, the new amount and the user. The
                                    ' scalar result again overwrites FromPrPayPeriodEntryKey.
                                    r.Item(SU.PrChartOfAccount.FromPrPayPeriodEntryKey.ToString) = EVDEREL.EVDERELNumbers.IntegerValue(SqlHelper.ExecuteScalar(trans, CommandType.StoredProcedure, SU.Procedures.Update.PrPayPeriodEntriesCoaUpdate.ToString, _
                                                                                                New SqlClient.SqlParameter("@" & SU.PrPayPeriodEntries.PrPayPeriodEntryKey.ToString, r.Item(SU.PrPayPeriodEntries.PrPayPeriodEntryKey.ToString)), _
                                                                                                New SqlClient.SqlParameter("@" & SU.PrPayPeriodEntries.Amount.ToString, r.Item(SU.PrPayPeriodEntries.Amount.ToString)), _
                                                                                                (New SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey))))

                                End If
                            End If

                        ' A deleted row no longer has a Current version, and reading one throws.
                        ' So every value for the delete is read with DataRowVersion.Original.
                        Case DataRowState.Deleted
                            SqlHelper.ExecuteNonQuery(trans, CommandType.StoredProcedure, SU.Procedures.Delete.PrPayPeriodEntriesDelete.ToString, _
                            New SqlClient.SqlParameter("@" & SU.PrPayPeriodEntries.PrPayPeriodEntryKey.ToString, r.Item(SU.PrPayPeriodEntries.PrPayPeriodEntryKey.ToString, DataRowVersion.Original)), _
                            New SqlClient.SqlParameter("@Original_" & SU.PrPayPeriodEntries.ChangedByUserKey.ToString, r.Item(SU.PrPayPeriodEntries.ChangedByUserKey.ToString, DataRowVersion.Original)), _
                            New SqlClient.SqlParameter("@Original_" & SU.PrPayPeriodEntries.ChangedDate.ToString, r.Item(SU.PrPayPeriodEntries.ChangedDate.ToString, DataRowVersion.Original)), _
                            (New SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)))

                    End Select

                Next

                ' The check runs after every row is written but before the commit, so a cancel
                ' here still undoes all of the writes.
                If TestCoa Then
                    Dim dv As New DataView(ds.Tables(0))
                    ' Lists rows whose chart of account key is 0 while Amount is not 0, and rows
                    ' with a PayRate of 0 and no CoDivisionKey. For example, a row with key 0 and
                    ' Amount 50 is listed, while one with key 0 and Amount 0 is listed only if it
                    ' also has PayRate 0 and a null division. A DataView shows current rows by
                    ' default, so deleted rows never appear.
                    dv.RowFilter = "(" & SU.PrChartOfAccount.FromPrPayPeriodEntryKey.ToString & "=0 And " & SU.PrPayPeriodEntries.Amount.ToString & "<>0) or (" & SU.PrPayPeriodEntries.PayRate.ToString & "=0 And " & SU.PrPayPeriodEntries.CoDivisionKey.ToString & " is null)"
                    If dv.Count > 0 Then
                        Dim _Search As New Search
                        ' Shows the listed rows in the Search window before the user is asked to
                        ' continue.
                        _Search.SearchShow("", "These entries have no associated Chart of Account entries or no Pay Rate.", dv, False, False, False, Nothing, "", Nothing, Nothing, Nothing, Me, Nothing, HelpNameSpace, "", "")
                        If MessageBox.Show("Do you want to continue post?", SystemSettings.ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                            ' Answering No throws. The Catch block then rolls back the transaction
                            ' and returns the result built from this exception, so nothing from
                            ' this call is kept.
                            Throw New ProcessCanceledError("Process cancelled by user.", ProcessCanceledError.ProcessCanceledExceptions.UserCanceled)
                        End If
                    End If
                End If

                ' Skipped when TimeCardBatch is 0 or less. Otherwise the time card batch is
                ' updated in the same transaction as the entries.
                If TimeCardBatch > 0 Then
                    ' set the ParentBatchKey on the TimeCardBatch to this batch
                    ' also set posted = true 
                    Dim dss As DataSet = GetDataSet(SU.Procedures.Select.PrBatchSelect.ToString, "@Key", TimeCardBatch)
                    ' The batch row is read to get its current change stamps, which the post
                    ' update needs as its Original values. If the select returns no row, Rows(0)
                    ' throws and everything is rolled back.
                    With dss.Tables(0).Rows(0)
                        ' Sets ParentBatchKey to BatchKey and Posted to True on the time card
                        ' batch. It passes trans, so this update commits or rolls back together
                        ' with the entries.
                        ExecuteStoredProcedure(SU.Procedures.Update.PrBatchPostUpdate.ToString, _
                                               New SqlClient.SqlParameter() { _
                                               New SqlClient.SqlParameter("@BatchKey", TimeCardBatch), _
                                               New SqlClient.SqlParameter("@ParentBatchKey", BatchKey), _
                                               New SqlClient.SqlParameter("@Posted", True), _
                                               New SqlClient.SqlParameter("@Original_ChangedByUserKey", .Item(SU.PrBatch.ChangedByUserKey.ToString)), _
                                               New SqlClient.SqlParameter("@Original_ChangedDate", .Item(SU.PrBatch.ChangedDate.ToString)), _
                                               (New SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)), _
                                               (New SqlClient.SqlParameter("@ReturnRow", 1))}, _
                                               trans)
                    End With
                End If

                ' Runs only after every row is written, the check has passed and the time card
                ' batch is marked. The rows then carry the saved keys and stamps as their Original
                ' values, and deleted rows leave the table.
                ds.AcceptChanges()

            End If

            ' Commits only a transaction this call began. A caller's transaction is left open for
            ' the caller to finish.
            If Not IsUsingParent AndAlso Not trans Is Nothing Then
                trans.Commit()
            End If

        Catch ex As Exception
            ' Any failure replaces the initial result with the one built from the exception,
            ' including the user cancel thrown above and a failing stored procedure.
            UpdateResults = SystemExceptionMessage(ex)
            ' Rolls back whether the transaction was begun here or supplied by the caller.
            If Not trans Is Nothing Then
                trans.Rollback()
            End If
        Finally
            ' Closes only a connection that was opened. When a caller's transaction is used, the
            ' local connection was never opened, so only Dispose runs on it.
            If Not Connection Is Nothing AndAlso Connection.State <> ConnectionState.Closed Then
                Connection.Close()
            End If
            Connection.Dispose()
        End Try

        ' Returns the initial UpdateResults unless an exception replaced it.
        Return UpdateResults
    End Function

#End Region

End Class
