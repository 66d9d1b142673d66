' Saves payroll state-report data through SQL Server stored procedures, with each save running in
' one transaction on its own connection. Two methods push a DataSet's changes through
' SqlHelper.UpdateDataset, using prebuilt commands whose parameters are bound to DataRow columns.
' The batch method instead replaces a report's batch list: it deletes every batch and then
' reinserts one row per DataView entry. Each method opens its connection, begins a transaction,
' attaches the transaction to its commands, and commits when the work succeeds. Any exception is
' caught, rolled back when a transaction exists, and returned to the caller as an UpdateResults.
Imports JalnoRen.Data
Imports NortaNix
Imports System.Data.SqlClient
Imports JalnoRen.Controls
Imports System.Data.Common
Imports SasBaseClasses
Imports Infragistics.Win.UltraWinGrid
Imports JalnoRen.Business.Payroll.Receipts


Partial Public Class Payroll
    Inherits SasBusiness

#Region " Global Variables, enumerations."
#End Region

#Region " State Reports"

#Region " Hours"

#Region " SaveDataset"
    ''' <summary>
    ''' Only the update command gets a procedure and parameters. The insert and delete commands
    ''' reach the helper with no command text or connection.
    ''' </summary>
    Private Function PrStateReportsHoursSave(ByVal ds As System.Data.DataSet) As NortaNix.UpdateResults
        Dim dbConn = New SqlConnection(ConnectionString)
        Dim sqlTrans As SqlTransaction = Nothing
        Dim sqlInsert = New SqlCommand
        Dim sqlUpdate = New SqlCommand
        Dim sqlDelete = New SqlCommand
        ' The result starts as (0, "") and is replaced only in the Catch, so a successful save
        ' returns this initial value.
        Dim blnResult = New NortaNix.UpdateResults(0, "")
        Dim dvPayment As DataView

        Try
            dvPayment = New DataView(ds.Tables(0))
            dvPayment.RowStateFilter = DataViewRowState.ModifiedCurrent
            With sqlUpdate
                .Connection = dbConn
                ' sqlTrans is still Nothing here. The real transaction is attached after the
                ' connection opens, because BeginTransaction needs an open connection.
                .Transaction = sqlTrans
                .CommandType = CommandType.StoredProcedure
                .CommandText = Procedures.prStateReportsHoursUpdate.ToString
                ' @RETURN_VALUE receives the procedure's return code. It has no source column, so
                ' no row data flows into it.
                .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields._SREmployeeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields._SREmployeeKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields._SRHours.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields._SRHours.ToString, DataRowVersion.Current, Nothing))
                ' The key and timestamp bind to DataRowVersion.Original, so the procedure receives
                ' the values the row held when loaded, not any later edits.
                .Parameters.Add(New SqlClient.SqlParameter("@Original_" & Fields._RecordKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields._RecordKey.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@Original_" & Fields._LastUpdate.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields._LastUpdate.ToString, DataRowVersion.Original, Nothing))
                ' This parameter has no source column. Its value is read from
                ' SystemSettings.CurrentUserKey once, when the command is built, so every row in
                ' this save sends the same user.
                .Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
            End With

            ' Open, then BeginTransaction, then attach it to the command: this order is required.
            ' SqlCommand refuses to run on a connection with a pending local transaction unless
            ' its Transaction property is set.
            dbConn.Open()
            sqlTrans = dbConn.BeginTransaction
            sqlUpdate.Transaction = sqlTrans
            '`Update the data.
            SqlHelper.UpdateDataset(sqlInsert, sqlDelete, sqlUpdate, ds, ds.Tables(0).TableName)

            ' This check matters only if BeginTransaction returned nothing. Once reached, the
            ' updated rows become permanent together.
            If Not sqlTrans Is Nothing Then
                sqlTrans.Commit()
            End If

        Catch excp As System.Exception
            ' Exceptions are turned into an UpdateResults. If Open failed, sqlTrans is still
            ' Nothing and there is nothing to roll back.
            blnResult = SystemExceptionMessage(excp)
            If Not sqlTrans Is Nothing Then
                sqlTrans.Rollback()
            End If

        Finally
            ' Runs on success and on failure, so the connection is never left open by this method.
            If Not dbConn Is Nothing AndAlso dbConn.State <> ConnectionState.Closed Then
                dbConn.Close()
            End If
            dbConn.Dispose()

        End Try

        Return blnResult
    End Function
#End Region

#End Region

#Region " BatchReportCriteria "
    ''' <summary>
    ''' Replaces the whole batch list of a report rather than diffing it. For example, if report 7
    ''' holds batches A, B and C and the view shows B and D, all three are deleted and B and D are
    ''' inserted. An empty view leaves the report with no batches.
    ''' </summary>
    Public Function StateReportsBatcheSave(ByVal intReportKey As Integer, ByVal dvBatches As DataView) As NortaNix.UpdateResults
        Dim dbConn = New SqlConnection(ConnectionString)
        Dim sqlTrans As SqlTransaction = Nothing
        Dim blnResult = New NortaNix.UpdateResults(0, "")

        Try
            dbConn.Open()
            ' The delete and every insert share this transaction, so a failed insert also undoes
            ' the delete.
            sqlTrans = dbConn.BeginTransaction
            '`Update the data.
            'always delete all batches for the report and then lets re-add them again
            Dim FieldData(0) As SqlParameter

            ' A one-element parameter array is enough for the delete, which is keyed only by the
            ' report.
            FieldData(0) = New SqlParameter("@" & Fields._SREmployeeReportKey.ToString, intReportKey)
            SqlHelper.ExecuteNonQuery(sqlTrans, CommandType.StoredProcedure, Procedures.prStateReportsBatchesDelete.ToString, FieldData)

            ' Iterates the rows visible through the view, so the view's current filter and sort
            ' decide which batches are written back.
            For Each row As DataRowView In dvBatches
                'now lets insert
                'Pass the appropriate parameters for each input field in the procedure
                ReDim FieldData(2)
                ' ReDim allocates a fresh three-element array on each pass, so every insert gets
                ' new parameter objects instead of reusing the previous call's.
                FieldData(0) = New SqlParameter("@" & Fields._SREmployeeReportKey.ToString, intReportKey)
                ' Values are read by column name from the current row. The view's table must
                ' contain the batch key and submitted/reported columns, or this line throws and
                ' the Catch rolls everything back.
                FieldData(1) = New SqlParameter("@" & Fields._BatchKey.ToString, row(Fields._BatchKey.ToString))
                FieldData(2) = New SqlParameter("@" & Fields._SubmittedReported.ToString, row(Fields._SubmittedReported.ToString))
                SqlHelper.ExecuteNonQuery(sqlTrans, CommandType.StoredProcedure, Procedures.prStateReportsBatchesInsert.ToString, FieldData)

            Next

            If Not sqlTrans Is Nothing Then
                sqlTrans.Commit()
            End If

        Catch excp As System.Exception
            ' Any failure in the delete or inserts lands here. Rolling back restores the batches
            ' that existed before the call.
            blnResult = SystemExceptionMessage(excp)
            If Not sqlTrans Is Nothing Then
                sqlTrans.Rollback()
            End If

        Finally
            If Not dbConn Is Nothing AndAlso dbConn.State <> ConnectionState.Closed Then
                dbConn.Close()
            End If
            dbConn.Dispose()
        End Try

        Return blnResult
    End Function

#End Region

#End Region

#Region " State Report References"

#Region " SaveDataset "
    ''' <summary>
    ''' Builds insert, update and delete commands and lets UpdateDataset route each changed row of
    ''' the first table to one of them. StateReportReferenceLkUpKey controls how inserted rows get
    ''' their lookup key.
    ''' </summary>
    Private Function tprStateReportReferencesSave(ByVal ds As DataSet, ByVal StateReportReferenceLkUpKey As Integer) As NortaNix.UpdateResults
        Dim dbConn = New SqlConnection(ConnectionString)
        Dim sqlTrans As SqlTransaction = Nothing
        Dim sqlInsert = New SqlCommand
        Dim sqlUpdate = New SqlCommand
        Dim sqlDelete = New SqlCommand
        Dim blnResult = New NortaNix.UpdateResults(0, "")

        Try
            With sqlInsert
                .Connection = dbConn
                ' As in the hours save, sqlTrans is Nothing at this point. All three commands are
                ' given the live transaction after the connection opens.
                .Transaction = sqlTrans
                .CommandType = CommandType.StoredProcedure
                .CommandText = Procedures.tprStateReportReferencesInsert.ToString
                .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                ' A positive key is sent as a fixed value for every inserted row. With 12, each
                ' new row gets 12 whatever its own column holds. With 0 or a negative key, each
                ' row supplies its own column value.
                If StateReportReferenceLkUpKey > 0 Then
                    ' This constructor sets only a name and a value, with no source column, so the
                    ' helper cannot override it from the row.
                    .Parameters.Add(New SqlParameter("@" & Fields._StateReportReferenceLkUpKey.ToString, StateReportReferenceLkUpKey))
                Else
                    .Parameters.Add(New SqlClient.SqlParameter("@" & Fields._StateReportReferenceLkUpKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields._StateReportReferenceLkUpKey.ToString, DataRowVersion.Current, Nothing))
                End If
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields._Description.ToString, SqlDbType.VarChar, 255, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields._Description.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields._ExampleFormat.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields._ExampleFormat.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields._Active.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields._Active.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields._SortOrder.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields._SortOrder.ToString, DataRowVersion.Current, Nothing))
                ' The user key is captured once here and is identical for every inserted row.
                .Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
            End With

            With sqlUpdate
                .Connection = dbConn
                .Transaction = sqlTrans
                .CommandType = CommandType.StoredProcedure
                .CommandText = Procedures.tprStateReportReferencesUpdate.ToString
                .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                ' The update identifies its target by the row's current reference key. It also
                ' sends the original record key and timestamp further down.
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields._SREmployeeReportReferenceKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields._SREmployeeReportReferenceKey.ToString, DataRowVersion.Current, Nothing))
                ' Unlike the insert, the update always takes the lookup key from the row, so the
                ' method argument has no effect on edited rows.
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields._StateReportReferenceLkUpKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields._StateReportReferenceLkUpKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields._Description.ToString, SqlDbType.VarChar, 255, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields._Description.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields._ExampleFormat.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields._ExampleFormat.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields._Active.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields._Active.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields._SortOrder.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields._SortOrder.ToString, DataRowVersion.Current, Nothing))
                ' The original-version key and timestamp let the procedure see the row as it was
                ' loaded, separate from the edited values above.
                .Parameters.Add(New SqlClient.SqlParameter("@Original_" & Fields._RecordKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields._RecordKey.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@Original_" & Fields._LastUpdate.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields._LastUpdate.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
            End With

            With sqlDelete
                .Connection = dbConn
                .Transaction = sqlTrans
                .CommandType = CommandType.StoredProcedure
                .CommandText = Procedures.tprStateReportReferencesDelete.ToString
                .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                ' The delete command sends only the reference key plus the return-value slot.
                .Parameters.Add(New SqlClient.SqlParameter("@" & Fields._SREmployeeReportReferenceKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields._SREmployeeReportReferenceKey.ToString, DataRowVersion.Current, Nothing))
            End With


            dbConn.Open()
            ' All three commands must carry this transaction. Leaving one unset would make it
            ' throw when run on a connection that has a pending transaction.
            sqlTrans = dbConn.BeginTransaction
            sqlInsert.Transaction = sqlTrans
            sqlUpdate.Transaction = sqlTrans
            sqlDelete.Transaction = sqlTrans
            '`Update the data.
            SqlHelper.UpdateDataset(sqlInsert, sqlDelete, sqlUpdate, ds, ds.Tables(0).TableName)

            ' Inserts, updates and deletes are committed as one unit.
            If Not sqlTrans Is Nothing Then
                sqlTrans.Commit()
            End If

        Catch excp As System.Exception
            ' A failure in any command rolls back every row change made so far in this call.
            blnResult = SystemExceptionMessage(excp)
            If Not sqlTrans Is Nothing Then
                sqlTrans.Rollback()
            End If

        Finally
            If Not dbConn Is Nothing AndAlso dbConn.State <> ConnectionState.Closed Then
                dbConn.Close()
            End If
            dbConn.Dispose()

        End Try

        ' Returns either the initial (0, "") result or the one built from the caught exception.
        Return blnResult
    End Function

#End Region

#End Region

End Class
