' Saves the edited rows of a dataset's first table through three stored-procedure commands inside
' one SQL transaction, and fills a caller's DataTable with district rows read from an Excel
' template. SDARSave builds the insert, update and delete commands, opens the connection, starts
' the transaction, binds it to all three commands, and then passes them to
' SqlHelper.UpdateDataset. It commits on success; on any exception it rolls back and returns the
' converted error instead. WY_ReadDistricts is independent of SDARSave. Option Compare Text makes
' every string Select Case here case-insensitive, so "id" matches "ID" and "d" matches "D".
Option Compare Text

Imports System.Data.SqlClient
Imports FarPoint.Win.Spread
Imports JalnoRen.Data
Imports NortaNix
Imports JalnoRen.SasControls
Imports JalnoRen.Interfaces

Partial Public Class GeneralLedger
    Inherits SasBusiness

#Region "Private Procedures"


    ''' <summary>
    ''' Returns a default UpdateResults when the save succeeds, or the result of
    ''' SystemExceptionMessage when any step throws. Only ds.Tables(0) is used, and its TableName is
    ''' passed to UpdateDataset as the table to save.
    ''' </summary>
    Private Function SDARSave(ByVal ds As System.Data.DataSet) As NortaNix.UpdateResults

        Dim sqlConn As New SqlConnection(ConnectionString)

        ' Starts as Nothing because BeginTransaction needs an open connection; the real
        ' transaction is created and bound to the commands after Open.
        Dim SDARTransaction As SqlClient.SqlTransaction = Nothing
        Dim SqlInsertCmd As New SqlClient.SqlCommand
        Dim SqlUpdateCmd As New SqlClient.SqlCommand
        Dim SqlDeleteCmd As New SqlClient.SqlCommand
        Dim SqlResults As New UpdateResults
        Dim DataViewDeleted As New DataView(ds.Tables(0))
        Dim DataViewAdded As New DataView(ds.Tables(0))
        Dim DataViewUpdated As New DataView(ds.Tables(0))

        DataViewDeleted.RowStateFilter = System.Data.DataViewRowState.Deleted
        DataViewAdded.RowStateFilter = System.Data.DataViewRowState.ModifiedCurrent
        DataViewUpdated.RowStateFilter = System.Data.DataViewRowState.Unchanged


        Try

            With SqlInsertCmd
                .Connection = sqlConn
                .Transaction = SDARTransaction
                .CommandType = CommandType.StoredProcedure
                ' NameOf returns only the final identifier, so the procedure name sent is the
                ' simple name of that Procedures member.
                .CommandText = NameOf(SU.Procedures.Insert)
                ' Each parameter's SourceColumn is the field member's name, so every row supplies
                ' the value from the column with that name; @RETURN_VALUE has no source column and
                ' receives the procedure's return code.
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.InstitutionKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.InstitutionKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.GLDistrictKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.GLDistrictKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.DistrictLookupKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.DistrictLookupKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.DistrictID.ToString, SqlDbType.VarChar, 3, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.DistrictID.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.DistrictName.ToString, SqlDbType.VarChar, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.DistrictName.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.LEAIDLast2.ToString, SqlDbType.VarChar, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.LEAIDLast2.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.Query1.ToString, SqlDbType.VarChar, 3, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Query1.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.Query2.ToString, SqlDbType.VarChar, 3, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Query2.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.Query3.ToString, SqlDbType.VarChar, 3, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Query3.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.Query4.ToString, SqlDbType.VarChar, 3, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Query4.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.Memo.ToString, SqlDbType.VarChar, 3, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Memo.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.Amount.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Amount.ToString, DataRowVersion.Current, Nothing))
                ' @CurrentUserKey has an empty source column and a fixed value, taken from
                ' SystemSettings.CurrentUserKey when the command is built, so every row in this
                ' save carries the same user key.
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))

            End With

            With SqlUpdateCmd
                .Connection = sqlConn
                .Transaction = SDARTransaction
                .CommandType = CommandType.StoredProcedure
                .CommandText = NameOf(SU.Procedures.Update)
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                ' Update and delete identify the row by GLDistLookupKey. Insert has no such
                ' parameter, which leaves that key for the procedure to supply.
                .Parameters.Add(New SqlParameter("@" & SU.Fields.GLDistLookupKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.GLDistLookupKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.InstitutionKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.InstitutionKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.GLDistrictKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.GLDistrictKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.DistrictLookupKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.DistrictLookupKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.DistrictID.ToString, SqlDbType.VarChar, 3, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.DistrictID.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.DistrictName.ToString, SqlDbType.VarChar, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.DistrictName.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.LEAIDLast2.ToString, SqlDbType.VarChar, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.LEAIDLast2.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.Query1.ToString, SqlDbType.VarChar, 3, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Query1.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.Query2.ToString, SqlDbType.VarChar, 3, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Query2.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.Query3.ToString, SqlDbType.VarChar, 3, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Query3.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.Query4.ToString, SqlDbType.VarChar, 3, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Query4.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.Memo.ToString, SqlDbType.VarChar, 3, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Memo.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.Amount.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Amount.ToString, DataRowVersion.Current, Nothing))
                ' These two parameters read DataRowVersion.Original, so the procedure receives
                ' RowVersionStamp and DateChanged as they were when the row was loaded, not any
                ' edited values.
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.RowVersionStamp.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.RowVersionStamp.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.DateChanged.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.DateChanged.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))

            End With

            With SqlDeleteCmd
                .Connection = sqlConn
                .Transaction = SDARTransaction
                .CommandType = CommandType.StoredProcedure
                .CommandText = NameOf(SU.Procedures.Delete)
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                ' Delete passes only the key, the two original stamp values and the user key; none
                ' of the row's data columns are sent.
                .Parameters.Add(New SqlParameter("@" & SU.Fields.GLDistLookupKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.GLDistLookupKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.RowVersionStamp.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.RowVersionStamp.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.DateChanged.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.DateChanged.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))

            End With

            sqlConn.Open()
            ' ADO.NET requires every command run on a connection with an open local transaction to
            ' carry that transaction, so all three commands are bound to it here before any of
            ' them can run.
            SDARTransaction = sqlConn.BeginTransaction()
            SqlInsertCmd.Transaction = SDARTransaction
            SqlUpdateCmd.Transaction = SDARTransaction
            SqlDeleteCmd.Transaction = SDARTransaction

            ' All inserts, updates and deletes for the table go through this single call, so they
            ' share one transaction and are committed or rolled back together.
            SqlHelper.UpdateDataset(SqlInsertCmd, SqlDeleteCmd, SqlUpdateCmd, ds, ds.Tables(0).TableName)


            'Commit the transaction.
            If SDARTransaction IsNot Nothing Then
                SDARTransaction.Commit()


            End If

        Catch ex As Exception
            ' The error result replaces SqlResults, so callers see the failure only through the
            ' returned value and not as a thrown exception.
            SqlResults = SystemExceptionMessage(ex)
            'Rollback the transaction. 
            If SDARTransaction IsNot Nothing Then
                ' Rollback runs only if BeginTransaction was reached; a failure in Open leaves the
                ' transaction as Nothing, so there is nothing to undo.
                SDARTransaction.Rollback()
            End If

        Finally
            ' The connection is closed and disposed whether the save succeeded or failed, which
            ' keeps pooled connections from leaking on errors.
            If sqlConn IsNot Nothing AndAlso Not sqlConn.State = ConnectionState.Closed Then
                sqlConn.Close()
            End If
            sqlConn.Dispose()
        End Try

        Return SqlResults

    End Function

#End Region

#Region "Public Procedures"

    ''' <summary>
    ''' dtDistricts is filled in place and gains two columns, named after SU.Fields.LEAID and
    ''' "DistrictName", so the caller's table must not already contain columns with those names. If
    ''' a step throws partway through, any rows added so far stay in the table and AcceptChanges is
    ''' not called.
    ''' </summary>
    Public Function WY_ReadDistricts(ByRef dtDistricts As DataTable, StateReportFileName As String) As NortaNix.UpdateResults

        ' Column indexes start at 0. If a header is missing from row 0, its index stays 0, and the
        ' first column is read in place of the missing one.
        Dim lit_IDCol As Integer
        Dim lit_CategoryCol As Integer
        Dim lit_NameCol As Integer

        Dim Prints As New NortaNix.UpdateResults()
        ' The template path is resolved against the application's startup folder, not the current
        ' working directory.
        Dim SuFile As New System.IO.FileInfo(System.IO.Path.Combine(System.Windows.Forms.Application.StartupPath, StateReportFileName))

        Try
            Dim xlBook As New SuSpread()

            If SuFile.Exists Then
                xlBook.OpenExcel(SuFile.FullName, FarPoint.Excel.ExcelOpenFlags.NoFlagsSet)
            Else
                ' When the file is missing, the method returns code -999 with the full path before
                ' dtDistricts is touched, so no columns are added.
                Return New UpdateResults(-999, "Cannot find report template: " & SuFile.FullName)
            End If
            SuFile = Nothing
            ' Adding a column whose name already exists throws, and that error is turned into a
            ' returned result by the Catch.
            dtDistricts.Columns.Add(SU.Fields.LEAID.ToString)
            dtDistricts.Columns.Add("DistrictName")
            With xlBook.Sheets("Entities")
                ' Row 0 is treated as the header row. Each known header text records the index of
                ' its column; if a header appears twice, its later column wins. Example: headers
                ' "Name", "ID", "Category" give Name=0, ID=1, Category=2.
                For ColIdx As Integer = 0 To .GetLastNonEmptyColumn(NonEmptyItemFlag.Data)
                    Select Case .Cells(0, ColIdx).Text
                        Case "ID"
                            lit_IDCol = ColIdx
                        Case "Name"
                            lit_NameCol = ColIdx
                        Case "Category"
                            lit_CategoryCol = ColIdx
                    End Select
                Next
                ' Data rows start at 1, just below the headers, and run to the last row that holds
                ' data.
                For RowIdx As Integer = 1 To .GetLastNonEmptyRow(NonEmptyItemFlag.Data)

                    ' Only rows whose Category cell reads "D" (or "d", because comparison is
                    ' case-insensitive) become district rows; every other category is skipped.
                    Select Case .Cells(RowIdx, lit_CategoryCol).Text
                        Case "D"
                            ' Values are added by position, so the ID text goes into the LEAID
                            ' column and the Name text into DistrictName, in the order the columns
                            ' were added above.
                            dtDistricts.Rows.Add(.Cells(RowIdx, lit_IDCol).Text, .Cells(RowIdx, lit_NameCol).Text)
                    End Select
                Next


            End With
            ' Marks every loaded row as Unchanged, so later change tracking on this table only
            ' sees edits made after the load.
            dtDistricts.AcceptChanges()


        Catch ex As Exception
            ' Any failure, such as a missing "Entities" sheet or a duplicate column, becomes the
            ' returned result instead of propagating to the caller.
            Prints = SystemExceptionMessage(ex)

        End Try

        Return Prints

    End Function

#End Region


End Class
