' Saves general-ledger state report data to SQL Server through stored procedures and returns an
' UpdateResults, which keeps its initial (0, "") value on success and is replaced by
' SystemExceptionMessage output when an exception is caught. StartNewFiscalYearSave makes one
' procedure call per selected row on a plain connection with no transaction. GLStateReportsSave
' opens one connection and transaction and has StateReportsParameters bind the header insert,
' update and delete commands to that pair. It then pushes the first table's changes through
' SqlHelper.UpdateDataset and sends each modified row of the old state report lines table to an
' update procedure in the same transaction, so header and line writes commit or roll back
' together. Option Compare Text makes string comparisons in this file case-insensitive.
Option Compare Text

#Region "Imports"

Imports System.Data.SqlClient
Imports SasBaseClasses
Imports NortaNix
Imports EVDEREL
Imports EVDEREL.EVDERELNumbers
Imports JalnoRen.Data

#End Region ' Imports

Partial Public Class GeneralLedger
    Inherits SasBusiness

#Region "Save Process"

    ''' <summary>
    ''' Walks every row of the first table and calls the new-fiscal-year procedure once for each row
    ''' whose IsSelected column is true. Rows that are not selected are skipped, and an empty table
    ''' makes no calls and returns the success result.
    ''' </summary>
    Private Function StartNewFiscalYearSave(ByVal ds As DataSet) As UpdateResults

        ' Default success result, returned unchanged when no exception occurs.
        Dim oRes As New UpdateResults(0, "")

        ' One connection is shared by all procedure calls in the loop. No transaction is opened,
        ' so each call stands on its own.
        Dim cn As New SqlConnection(ConnectionString)
        Try
            cn.Open()

            'Start the Process Step
            For Each oRow As DataRow In ds.Tables(0).Rows
                ' The column value is converted to Boolean for the test. A DBNull there cannot be
                ' converted, so it raises an exception and ends the loop through the catch block.
                If oRow(SU.Fields.IsSelected.ToString) Then
                    Dim params() As SqlParameter
                    ' ReDim with upper bound 4 gives five slots, indexes 0 through 4, one for each
                    ' parameter below.
                    ReDim params(4)
                    params(0) = New SqlParameter("@" & SU.Fields.Acct.ToString, oRow(SU.Fields.Acct.ToString))
                    ' The parameter name is "@Old" plus the From field name, while the value comes
                    ' from the row's From column, so the procedure parameter and the column names
                    ' differ.
                    params(1) = New SqlParameter("@Old" & SU.Fields.From.ToString, oRow(SU.Fields.From.ToString))
                    ' Parameter names and source columns are paired across fields here: the User1
                    ' parameter takes the row's User3 column, and the User parameter on the next
                    ' line takes the User4 column.
                    params(2) = New SqlParameter("@" & SU.Fields.User1.ToString, oRow(SU.Fields.User3.ToString))
                    params(3) = New SqlParameter("@" & SU.Fields.User.ToString, oRow(SU.Fields.User4.ToString))
                    ' The same current user key is sent with every row's call.
                    params(4) = New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)
                    ' Each call runs on the open connection without a transaction. If a later row
                    ' fails, calls already made for earlier rows stay applied.
                    SqlHelper.ExecuteNonQuery(cn, _
                                            CommandType.StoredProcedure, _
                                            SU.Procedures.Process.spGLStartNewFiscalYear.ToString, _
                                            params)
                End If
            Next

        Catch ex As Exception
            ' Any failure replaces the success result. Processing stops at the failing row, and
            ' the exception is not rethrown.
            oRes = SystemExceptionMessage(ex)
        Finally
            ' The connection is closed only if it was created and is not already closed, then
            ' disposed. This runs on both the success and the failure path.
            If Not cn Is Nothing AndAlso _
                cn.State <> ConnectionState.Closed Then cn.Close()
            cn.Dispose()
        End Try

        ' Returns either the untouched (0, "") result or the exception result set in the catch
        ' block.
        Return oRes

    End Function

    ''' <summary>
    ''' Saves a state report header and its line rows in one transaction. The header key is read
    ''' from the state reports table before any command is built, because the insert command is
    ''' given that key as a fixed value. On any exception the transaction is rolled back and the
    ''' exception result is returned at once. Otherwise the default (0, "") result is returned after
    ''' commit.
    ''' </summary>
    Private Function GLStateReportsSave(ByVal ds As DataSet, _
        ByVal FormKey As Integer) As UpdateResults

        Dim cnMain As New SqlConnection(ConnectionString)
        Dim trans As SqlTransaction = Nothing
        ' With As New, each of the three variables gets its own SqlCommand instance. They are
        ' filled by StateReportsParameters before use.
        Dim comInsertMaster, _
            comUpdateMaster, _
            comDeleteMaster As New SqlCommand
        Dim oRes As New UpdateResults(0, "")

        Try

            cnMain.Open()
            ' Every command in this method, including the ones built by StateReportsParameters,
            ' must carry this transaction, because SQL Server rejects commands on a connection
            ' with a pending local transaction unless they are enlisted in it.
            trans = cnMain.BeginTransaction

            ' The key is taken from the state reports table and later bound as a constant on the
            ' insert command, so every inserted header row is sent this same key.
            Dim StateReportKey As Integer = IntegerValue(ds, _
                SU.Tables.tblStateReports.ToString, _
                SU.Fields.StateReportKey.ToString)

            ' The commands are passed ByRef and are configured in place with this connection, this
            ' transaction and their parameter lists. This must happen before UpdateDataset uses
            ' them.
            StateReportsParameters(cnMain, trans, _
                comInsertMaster, _
                comUpdateMaster, _
                comDeleteMaster, _
                StateReportKey)
            ' The commands are passed in insert, delete, update order, and the changes saved are
            ' those of the table at index 0, named by its TableName.
            SqlHelper.UpdateDataset( _
                    comInsertMaster, _
                    comDeleteMaster, _
                    comUpdateMaster, _
                    ds, _
                    ds.Tables(0).TableName)

            ' The view filter and sort are empty, and the row state filter is ModifiedCurrent. As
            ' a result, only rows whose state is Modified are visited, using their current values.
            ' Added or deleted rows in this table are not sent by this loop.
            Dim dvInsert As _
                New DataView(ds.Tables(SU.Tables.tblGLOldStateReportLines.ToString), _
                "", "", DataViewRowState.ModifiedCurrent)

            ' Each modified line row becomes one call to the line update procedure, run in the
            ' same transaction as the header save.
            For Each dv As DataRowView In dvInsert
                Dim params() As SqlParameter
                ' Upper bound 34 gives 35 slots: four key and flag fields, thirty account columns,
                ' and the user key.
                ReDim params(34)
                params(0) = New SqlParameter("@" & _
                              SU.Fields.StateReportLineKey.ToString, _
                              dv(SU.Fields.StateReportLineKey.ToString))
                params(1) = New SqlParameter("@" & _
                              SU.Fields.StateReportGroup.ToString, _
                              dv(SU.Fields.StateReportGroup.ToString))
                params(2) = New SqlParameter("@" & _
                              SU.Fields.IsSelected.ToString, _
                              dv(SU.Fields.IsSelected.ToString))
                params(3) = New SqlParameter("@" & _
                              SU.Fields.IsProtected.ToString, _
                              dv(SU.Fields.IsProtected.ToString))
                ' The thirty account parameters are named with the Acct field name plus a suffix
                ' from 1 to 30, and each takes the row's column of that same number. Slot n holds
                ' column n minus 3, so params(4) carries column "1" and params(33) carries column
                ' "30".
                params(4) = New SqlParameter("@" & _
                              SU.Fields.Acct.ToString & "1", _
                              dv("1"))
                params(5) = New SqlParameter("@" & _
                              SU.Fields.Acct.ToString & "2", _
                              dv("2"))
                params(6) = New SqlParameter("@" & _
                              SU.Fields.Acct.ToString & "3", _
                              dv("3"))
                params(7) = New SqlParameter("@" & _
                              SU.Fields.Acct.ToString & "4", _
                              dv("4"))
                params(8) = New SqlParameter("@" & _
                              SU.Fields.Acct.ToString & "5", _
                              dv("5"))
                params(9) = New SqlParameter("@" & _
                              SU.Fields.Acct.ToString & "6", _
                              dv("6"))
                params(10) = New SqlParameter("@" & _
                               SU.Fields.Acct.ToString & "7", _
                               dv("7"))
                params(11) = New SqlParameter("@" & _
                               SU.Fields.Acct.ToString & "8", _
                               dv("8"))
                params(12) = New SqlParameter("@" & _
                               SU.Fields.Acct.ToString & "9", _
                               dv("9"))
                params(13) = New SqlParameter("@" & _
                               SU.Fields.Acct.ToString & "10", _
                               dv("10"))
                params(14) = New SqlParameter("@" & _
                               SU.Fields.Acct.ToString & "11", _
                               dv("11"))
                params(15) = New SqlParameter("@" & _
                               SU.Fields.Acct.ToString & "12", _
                               dv("12"))
                params(16) = New SqlParameter("@" & _
                               SU.Fields.Acct.ToString & "13", _
                               dv("13"))
                params(17) = New SqlParameter("@" & _
                               SU.Fields.Acct.ToString & "14", _
                               dv("14"))
                params(18) = New SqlParameter("@" & _
                               SU.Fields.Acct.ToString & "15", _
                               dv("15"))
                params(19) = New SqlParameter("@" & _
                               SU.Fields.Acct.ToString & "16", _
                               dv("16"))
                params(20) = New SqlParameter("@" & _
                               SU.Fields.Acct.ToString & "17", _
                               dv("17"))
                params(21) = New SqlParameter("@" & _
                               SU.Fields.Acct.ToString & "18", _
                               dv("18"))
                params(22) = New SqlParameter("@" & _
                               SU.Fields.Acct.ToString & "19", _
                               dv("19"))
                params(23) = New SqlParameter("@" & _
                               SU.Fields.Acct.ToString & "20", _
                               dv("20"))
                params(24) = New SqlParameter("@" & _
                               SU.Fields.Acct.ToString & "21", _
                               dv("21"))
                params(25) = New SqlParameter("@" & _
                               SU.Fields.Acct.ToString & "22", _
                               dv("22"))
                params(26) = New SqlParameter("@" & _
                               SU.Fields.Acct.ToString & "23", _
                               dv("23"))
                params(27) = New SqlParameter("@" & _
                               SU.Fields.Acct.ToString & "24", _
                               dv("24"))
                params(28) = New SqlParameter("@" & _
                               SU.Fields.Acct.ToString & "25", _
                               dv("25"))
                params(29) = New SqlParameter("@" & _
                               SU.Fields.Acct.ToString & "26", _
                               dv("26"))
                params(30) = New SqlParameter("@" & _
                               SU.Fields.Acct.ToString & "27", _
                               dv("27"))
                params(31) = New SqlParameter("@" & _
                               SU.Fields.Acct.ToString & "28", _
                               dv("28"))
                params(32) = New SqlParameter("@" & _
                               SU.Fields.Acct.ToString & "29", _
                               dv("29"))
                params(33) = New SqlParameter("@" & _
                               SU.Fields.Acct.ToString & "30", _
                               dv("30"))
                ' The user key comes from the system settings, not from the row, so it is the same
                ' for every line.
                params(34) = New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)

                ' Running on the transaction rather than the connection keeps each line update
                ' inside the same unit of work as the header save.
                SqlHelper.ExecuteNonQuery(trans, _
                                        CommandType.StoredProcedure, _
                                        SU.Procedures.Update.spGLStateReportLines_Update.ToString, _
                                        params)
            Next

            ' The transaction is committed only after the header and all line updates have
            ' succeeded.
            If Not trans Is Nothing Then
                trans.Commit()
            End If

        Catch ex As Exception
            ' The transaction is Nothing when Open or BeginTransaction failed, so a rollback is
            ' attempted only when a transaction was started.
            If Not trans Is Nothing Then
                trans.Rollback()
            End If
            ' Returning here still runs the Finally block, so the connection is closed and
            ' disposed before the caller gets the exception result.
            Return SystemExceptionMessage(ex)
        Finally
            If Not cnMain Is Nothing AndAlso _
                cnMain.State <> ConnectionState.Closed Then cnMain.Close()
            cnMain.Dispose()

        End Try

        ' Reached only after a commit, and still holds the (0, "") success value.
        Return oRes

    End Function

    ''' <summary>
    ''' Configures the three header commands in place: connection, transaction, stored procedure
    ''' name and parameter list. Most input parameters name a source column with
    ''' DataRowVersion.Current, so a data adapter fills them from each changed row's current values.
    ''' Parameters with an empty source column carry only the value fixed here. The update and
    ''' delete commands also read two fields from the row's original version.
    ''' </summary>
    Private Sub StateReportsParameters(ByVal cnMain As SqlConnection, _
        ByVal trans As SqlTransaction, _
        ByRef comInsert As SqlCommand, _
        ByRef comUpdate As SqlCommand, _
        ByRef comDelete As SqlCommand, _
        ByVal StateReportKey As Integer)

        With comInsert
            .Connection = cnMain
            .Transaction = trans
            .CommandType = CommandType.StoredProcedure
            .CommandText = SU.Procedures.Insert.spGLStateReports_Insert.ToString

            ' Declares a return-value parameter with no source column, so the procedure's return
            ' code is captured on the command and is not mapped to any row column.
            .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))

            ' Built from a value with no source column, so every inserted row gets the same
            ' StateReportKey passed in by the caller, not a value from the row.
            .Parameters.Add(New SqlParameter("@" & SU.Fields.StateReportKey.ToString, StateReportKey))
            ' Current-version values of each changed row are read from the column named by the
            ' last string argument, here DateChanged.
            .Parameters.Add(New SqlParameter("@" & SU.Fields.DateChanged.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.DateChanged.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.FiscalYear.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.FiscalYear.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.AcctCode.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.AcctCode.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.Coid.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Coid.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.StateReportName.ToString, SqlDbType.VarChar, 50, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.StateReportName.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.Gr1Description.ToString, SqlDbType.VarChar, 50, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Gr1Description.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.Gr2Description.ToString, SqlDbType.VarChar, 50, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Gr2Description.ToString, DataRowVersion.Current, Nothing))

            .Parameters.Add(New SqlParameter("@" & SU.Fields.IsCalculated.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.IsCalculated.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.IsDollar.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.IsDollar.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.IsSignChange.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.IsSignChange.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.AllowChangeTotalLineNumber.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.AllowChangeTotalLineNumber.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.IsForPreviousYearColumn.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.IsForPreviousYearColumn.ToString, DataRowVersion.Current, Nothing))

            .Parameters.Add(New SqlParameter("@" & SU.Fields.CheckRowNumber.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.CheckRowNumber.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.TotalReportLineNumber.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.TotalReportLineNumber.ToString, DataRowVersion.Current, Nothing))

            ' The last constructor argument fixes the value to the current user key when the
            ' command is built. With an empty source column, the value is not replaced per row.
            .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))

        End With

        With comUpdate
            .Connection = cnMain
            .Transaction = trans
            .CommandType = CommandType.StoredProcedure
            .CommandText = SU.Procedures.Update.spGLStateReports_Update.ToString
            .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
            ' Unlike the insert command, the update command takes StateReportKey from each row's
            ' own column.
            .Parameters.Add(New SqlParameter("@" & SU.Fields.StateReportKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.StateReportKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.DateChanged.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.DateChanged.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.FiscalYear.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.FiscalYear.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.AcctCode.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.AcctCode.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.Coid.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Coid.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.StateReportName.ToString, SqlDbType.VarChar, 50, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.StateReportName.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.Gr1Description.ToString, SqlDbType.VarChar, 50, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Gr1Description.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.Gr2Description.ToString, SqlDbType.VarChar, 50, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Gr2Description.ToString, DataRowVersion.Current, Nothing))

            .Parameters.Add(New SqlParameter("@" & SU.Fields.IsCalculated.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.IsCalculated.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.IsDollar.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.IsDollar.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.IsSignChange.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.IsSignChange.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.AllowChangeTotalLineNumber.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.AllowChangeTotalLineNumber.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.IsForPreviousYearColumn.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.IsForPreviousYearColumn.ToString, DataRowVersion.Current, Nothing))

            .Parameters.Add(New SqlParameter("@" & SU.Fields.CheckRowNumber.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.CheckRowNumber.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.TotalReportLineNumber.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.TotalReportLineNumber.ToString, DataRowVersion.Current, Nothing))
            ' These two parameters read DataRowVersion.Original, so they carry the ReportKey and
            ' ReportDate values as the row was loaded rather than as edited. Their names start
            ' with "@Original_" to separate them from current-value parameters.
            .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.ReportKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ReportKey.ToString, DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.ReportDate.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ReportDate.ToString, DataRowVersion.Original, Nothing))

            .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
        End With

        ' The delete command sends the row key, the same two original-version fields and the user
        ' key. It uses the same connection and transaction as the other two commands.
        With comDelete
            .Connection = cnMain
            .Transaction = trans
            .CommandType = CommandType.StoredProcedure
            .CommandText = SU.Procedures.Delete.spGLStateReports_Delete.ToString
            .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
            ' The key is read from the row's Current version. For a row marked deleted, a data
            ' adapter reads that version from the stored values as they stood before deletion.
            .Parameters.Add(New SqlParameter("@" & SU.Fields.StateReportKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.StateReportKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.ReportKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ReportKey.ToString, DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.ReportDate.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ReportDate.ToString, DataRowVersion.Original, Nothing))
            ' Fixed user key, set once when the command is built, as on the insert and update
            ' commands.
            .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
        End With


    End Sub

#End Region ' Save Process

End Class
