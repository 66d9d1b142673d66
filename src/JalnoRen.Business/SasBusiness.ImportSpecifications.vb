' Saves import specification headers and their detail lines from a DataSet to SQL Server through
' stored procedures, all inside one transaction, and also exposes two report-save entry points.
' SuFileImportSave opens a connection and begins a transaction, gets the header commands from
' SuImportSpecificationProcs and writes the first table through SqlHelper.UpdateDataset. If that
' table has rows, it then builds the detail commands and writes the ImpSpc table before
' committing. An exception is caught and returned as an UpdateResults from SystemExceptionMessage,
' and the Finally block closes and disposes the connection. The RwReportsSave overloads forward to
' a five-argument overload, passing the current user key.
Imports System.Data.SqlClient
Imports JalnoRen.Data
Imports JalnoRen.Interfaces
Imports NortaNix

Partial Public Class SasBusiness
    Implements IBusiness, IDisposable

    ''' <summary>
    ''' Replaces the caller's three command objects (ByRef) with new stored-procedure commands for
    ''' the header table, and only reads cnMain and trans. The caller must therefore open the
    ''' connection and begin the transaction before calling, as SuFileImportSave does, or the
    ''' commands cannot run.
    ''' </summary>
    Protected Sub SuImportSpecificationProcs(ByRef comInsert As SqlClient.SqlCommand, ByRef comUpdate As SqlClient.SqlCommand, ByRef comDelete As SqlClient.SqlCommand, ByRef cnMain As SqlClient.SqlConnection, ByRef trans As SqlClient.SqlTransaction)

        comInsert = New SqlClient.SqlCommand
        comUpdate = New SqlClient.SqlCommand
        comDelete = New SqlClient.SqlCommand

        With comInsert
            .Connection = cnMain
            .Transaction = trans
            .CommandType = CommandType.StoredProcedure
            .CommandText = SU.Procedures.Insert.ImpSpcHdr.ToString

            ' The return-value parameter receives the stored procedure's integer return status; it
            ' has an empty source column, so it is never mapped to a DataRow column.
            .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))

            ' Each input parameter's source column is its own name without the "@", so the header
            ' table must have columns named exactly like these fields; DataRowVersion.Current
            ' sends the row's edited values. The insert has no ImpSpcHdr_ID parameter, so the key
            ' is not sent on insert.
            .Parameters.Add(New SqlParameter("@" & SU.Fields.Usr_ID.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, SU.Fields.Usr_ID.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.Prnt_ID.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, SU.Fields.Prnt_ID.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.Prnt_Ky.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, SU.Fields.Prnt_Ky.ToString, DataRowVersion.Current, Nothing))
            ' Header names are sent as VarChar sized 500.
            .Parameters.Add(New SqlParameter("@" & SU.Fields.ImpSpcHdr_Nam.ToString, SqlDbType.VarChar, 500, ParameterDirection.Input, False, 0, 0, SU.Fields.ImpSpcHdr_Nam.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.Syst_ID.ToString, SqlDbType.SmallInt, 5, ParameterDirection.Input, False, 0, 0, SU.Fields.Syst_ID.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.Typ_ID.ToString, SqlDbType.SmallInt, 5, ParameterDirection.Input, False, 0, 0, SU.Fields.Typ_ID.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.Stat_CD.ToString, SqlDbType.SmallInt, 5, ParameterDirection.Input, False, 0, 0, SU.Fields.Stat_CD.ToString, DataRowVersion.Current, Nothing))

            ' Def_CD and Actv_CD are sent as Bit, so each column value must convert to a boolean
            ' or 0/1.
            .Parameters.Add(New SqlParameter("@" & SU.Fields.Def_CD.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, SU.Fields.Def_CD.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.Actv_CD.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, SU.Fields.Actv_CD.ToString, DataRowVersion.Current, Nothing))
            ' Ord_No is a TinyInt, so only values from 0 to 255 fit; a row holding, say, 300 makes
            ' the command fail when it runs, which ends in the Catch of the caller.
            .Parameters.Add(New SqlParameter("@" & SU.Fields.Ord_No.ToString, SqlDbType.TinyInt, 3, ParameterDirection.Input, False, 0, 0, SU.Fields.Ord_No.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.Lvl_No.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, SU.Fields.Lvl_No.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.SzeChrt_ID.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, SU.Fields.SzeChrt_ID.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.Trnsf_CD.ToString, SqlDbType.VarChar, 50, ParameterDirection.Input, False, 0, 0, SU.Fields.Trnsf_CD.ToString, DataRowVersion.Current, Nothing))
        End With

        With comUpdate
            .Connection = cnMain
            .Transaction = trans
            .CommandType = CommandType.StoredProcedure
            .CommandText = SU.Procedures.Update.ImpSpcHdr.ToString

            .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
            ' Unlike the insert, the update identifies the header row by ImpSpcHdr_ID, taken from
            ' the same column of each modified row.
            .Parameters.Add(New SqlParameter("@" & SU.Fields.ImpSpcHdr_ID.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, SU.Fields.ImpSpcHdr_ID.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.Usr_ID.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, SU.Fields.Usr_ID.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.Prnt_ID.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, SU.Fields.Prnt_ID.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.Prnt_Ky.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, SU.Fields.Prnt_Ky.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.ImpSpcHdr_Nam.ToString, SqlDbType.VarChar, 500, ParameterDirection.Input, False, 0, 0, SU.Fields.ImpSpcHdr_Nam.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.Syst_ID.ToString, SqlDbType.SmallInt, 5, ParameterDirection.Input, False, 0, 0, SU.Fields.Syst_ID.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.Typ_ID.ToString, SqlDbType.SmallInt, 5, ParameterDirection.Input, False, 0, 0, SU.Fields.Typ_ID.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.Stat_CD.ToString, SqlDbType.SmallInt, 5, ParameterDirection.Input, False, 0, 0, SU.Fields.Stat_CD.ToString, DataRowVersion.Current, Nothing))

            .Parameters.Add(New SqlParameter("@" & SU.Fields.Def_CD.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, SU.Fields.Def_CD.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.Actv_CD.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, SU.Fields.Actv_CD.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.Ord_No.ToString, SqlDbType.TinyInt, 3, ParameterDirection.Input, False, 0, 0, SU.Fields.Ord_No.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.Lvl_No.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, SU.Fields.Lvl_No.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.SzeChrt_ID.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, SU.Fields.SzeChrt_ID.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.Trnsf_CD.ToString, SqlDbType.VarChar, 50, ParameterDirection.Input, False, 0, 0, SU.Fields.Trnsf_CD.ToString, DataRowVersion.Current, Nothing))

        End With

        With comDelete
            .Connection = cnMain
            .Transaction = trans
            .CommandType = CommandType.StoredProcedure
            .CommandText = SU.Procedures.Delete.ImpSpcHdr.ToString

            .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
            ' The delete needs only the key, so the other header columns play no part in removing
            ' a row.
            .Parameters.Add(New SqlParameter("@" & SU.Fields.ImpSpcHdr_ID.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, SU.Fields.ImpSpcHdr_ID.ToString, DataRowVersion.Current, Nothing))
        End With
    End Sub

    ''' <summary>
    ''' Returns an UpdateResults instead of throwing: the default built below when every step
    ''' succeeds, or the result of SystemExceptionMessage when any step throws.
    ''' </summary>
    Friend Function SuFileImportSave(ByVal ds As DataSet) As NortaNix.UpdateResults
        Dim cnMain As New SqlConnection(ConnectionString)
        Dim comInsert As SqlCommand
        Dim comUpdate As SqlCommand
        Dim comDelete As SqlCommand
        Dim trans As SqlTransaction = Nothing

        comInsert = New SqlClient.SqlCommand
        comUpdate = New SqlClient.SqlCommand
        comDelete = New SqlClient.SqlCommand
        ' Assigning to the function name sets the return value that is used if the Try block
        ' finishes without an exception.
        SuFileImportSave = New NortaNix.UpdateResults(0, "")

        Try
            ' The connection is opened and the transaction begun before the commands are built,
            ' so every command shares that one transaction.
            cnMain.Open()
            trans = cnMain.BeginTransaction()
            'get inserts, updates, and deletes
            SuImportSpecificationProcs(comInsert, comUpdate, comDelete, cnMain, trans)
            ' The header table is written first and is taken by position, so it must be the first
            ' table in the DataSet; its TableName is passed for the update.
            SqlHelper.UpdateDataset(comInsert, comDelete, comUpdate, ds, ds.Tables(0).TableName)

            ' Guards both the detail save and the Rows(0) lookup below. With an empty header table
            ' the detail commands are never built and the ImpSpc table is not written.
            If ds.Tables(0).Rows.Count > 0 Then

                ' Fresh command objects are needed here because the header commands are bound to
                ' different procedures and parameter lists.
                comInsert = New SqlClient.SqlCommand
                comUpdate = New SqlClient.SqlCommand
                comDelete = New SqlClient.SqlCommand

                With comInsert
                    .Connection = cnMain
                    .Transaction = trans
                    .CommandType = CommandType.StoredProcedure
                    .CommandText = SU.Procedures.Insert.ImpSpc.ToString

                    .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                    ' This parameter has no source column and a fixed Value read from the first
                    ' header row after the header save. Every inserted detail row therefore gets
                    ' that one ID. For example, if Rows(0) holds 42, each new ImpSpc row is
                    ' inserted with 42, whatever its own ImpSpcHdr_ID column holds.
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.ImpSpcHdr_ID.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, ds.Tables(0).Rows(0).Item(SU.Fields.ImpSpcHdr_ID.ToString)))
                    ' Detail descriptions are sent as VarChar sized 128, and the history and
                    ' format codes that follow are sized 50.
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.ImpSpc_Ds.ToString, SqlDbType.VarChar, 128, ParameterDirection.Input, False, 0, 0, SU.Fields.ImpSpc_Ds.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.ImpSpcHist_CD.ToString, SqlDbType.VarChar, 50, ParameterDirection.Input, False, 0, 0, SU.Fields.ImpSpcHist_CD.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.Ordr_No.ToString, SqlDbType.SmallInt, 5, ParameterDirection.Input, False, 0, 0, SU.Fields.Ordr_No.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.Stat_CD.ToString, SqlDbType.SmallInt, 5, ParameterDirection.Input, False, 0, 0, SU.Fields.Stat_CD.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.Fmt_CD.ToString, SqlDbType.VarChar, 50, ParameterDirection.Input, False, 0, 0, SU.Fields.Fmt_CD.ToString, DataRowVersion.Current, Nothing))

                End With

                With comUpdate
                    .Connection = cnMain
                    .Transaction = trans
                    .CommandType = CommandType.StoredProcedure
                    .CommandText = SU.Procedures.Update.ImpSpc.ToString

                    .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.ImpSpc_ID.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, SU.Fields.ImpSpc_ID.ToString, DataRowVersion.Current, Nothing))
                    ' For updates the header ID comes from each row's own ImpSpcHdr_ID column, not
                    ' from the fixed value used by the insert.
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.ImpSpcHdr_ID.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, SU.Fields.ImpSpcHdr_ID.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.ImpSpc_Ds.ToString, SqlDbType.VarChar, 128, ParameterDirection.Input, False, 0, 0, SU.Fields.ImpSpc_Ds.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.ImpSpcHist_CD.ToString, SqlDbType.VarChar, 50, ParameterDirection.Input, False, 0, 0, SU.Fields.ImpSpcHist_CD.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.Ordr_No.ToString, SqlDbType.SmallInt, 5, ParameterDirection.Input, False, 0, 0, SU.Fields.Ordr_No.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.Stat_CD.ToString, SqlDbType.SmallInt, 5, ParameterDirection.Input, False, 0, 0, SU.Fields.Stat_CD.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.Fmt_CD.ToString, SqlDbType.VarChar, 50, ParameterDirection.Input, False, 0, 0, SU.Fields.Fmt_CD.ToString, DataRowVersion.Current, Nothing))

                End With

                With comDelete
                    .Connection = cnMain
                    .Transaction = trans
                    .CommandType = CommandType.StoredProcedure
                    .CommandText = SU.Procedures.Delete.ImpSpc.ToString

                    .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                    ' Detail rows are deleted by ImpSpc_ID alone.
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.ImpSpc_ID.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, SU.Fields.ImpSpc_ID.ToString, DataRowVersion.Current, Nothing))
                End With

                ' The detail table is found by the name SU.Tables.ImpSpc rather than by position,
                ' so the DataSet must contain a table with that name.
                SqlHelper.UpdateDataset(comInsert, comDelete, comUpdate, ds, SU.Tables.ImpSpc.ToString)
            End If

            ' trans is set by BeginTransaction before any write, so reaching this line means it
            ' exists; Commit makes both the header and detail writes permanent together.
            If Not trans Is Nothing Then
                trans.Commit()
            End If

        Catch ex As Exception
            ' No Commit runs on this path, so nothing written in the transaction is committed; the
            ' caller learns of the failure only through the returned UpdateResults.
            SuFileImportSave = SystemExceptionMessage(ex)

        Finally
            ' The state check avoids closing a connection that never opened, for example when Open
            ' itself threw.
            If Not cnMain Is Nothing Then
                If cnMain.State <> ConnectionState.Closed Then
                    cnMain.Close()
                End If
            End If
            ' Dispose runs after the Close, whether or not the Try block succeeded.
            cnMain.Dispose()
        End Try
    End Function


#Region " RWWriter "

    ''' <summary>
    ''' Passes the current user key and True, with Nothing for both the transaction and the
    ''' connection, to the five-argument overload.
    ''' </summary>
    Public Function RwReportsSave(ByVal ds As DataSet) As NortaNix.UpdateResults Implements JalnoRen.Interfaces.IBusiness.RwReportsSave
        Return RwReportsSave(ds, NortaNix.SystemSettings.CurrentUserKey, True, Nothing, Nothing)
    End Function
    ''' <summary>
    ''' Same as the overload above, but it forwards the caller's transaction and connection so the
    ''' save can join work the caller already has open.
    ''' </summary>
    Public Function RwReportsSave(ByVal ds As DataSet, ByVal trans As SqlTransaction, ByVal conn As SqlConnection) As NortaNix.UpdateResults Implements JalnoRen.Interfaces.IBusiness.RwReportsSave
        Return RwReportsSave(ds, NortaNix.SystemSettings.CurrentUserKey, True, trans, conn)
    End Function

#End Region

End Class
