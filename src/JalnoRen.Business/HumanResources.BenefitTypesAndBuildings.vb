' Saves pending changes to two HR lookup sets to SQL Server through stored procedures: benefit
' types, and buildings together with their rooms. Each save method opens its own connection and
' builds insert, update and delete commands whose parameters are bound to DataTable columns. It
' hands them to SqlHelper.UpdateDataset, which applies the table's pending changes, then commits
' one transaction, or rolls it back on any exception. Update and delete commands also pass each
' row's original RecordKey and AuditKey values and the current user key. Exceptions are not
' rethrown; they become the returned UpdateResults.
Imports System.Data.SqlTypes
Imports System.Data.SqlClient
Imports NortaNix
Imports NortaNix.SU

Partial Public Class HumanResources
    Inherits SasBusiness

#Region " Partial Methods "

#Region " Benefits Types "

    ''' <summary>
    ''' Applies all pending changes in the first table of ds through the benefit-type insert, update
    ''' and delete procedures, inside a single transaction. It returns UpdateResults(0, "") when the
    ''' whole batch commits, or whatever SystemExceptionMessage builds from the first exception, in
    ''' which case nothing is committed.
    ''' </summary>
    Private Function HrBenefitsTypesSave(ByVal ds As DataSet) As NortaNix.UpdateResults
        Dim cn As SqlConnection = New SqlConnection(Me.ConnectionString())
        Dim insertCmd As SqlCommand = New SqlCommand()
        Dim updateCmd As SqlCommand = New SqlCommand()
        Dim deleteCmd As SqlCommand = New SqlCommand()
        Dim results As NortaNix.UpdateResults = New NortaNix.UpdateResults(0, "")
        Dim sqlT As SqlTransaction = Nothing

        Try

            With insertCmd
                .Connection = cn
                ' sqlT is still Nothing at this point because the connection is not open yet; the
                ' real transaction is attached to all three commands once BeginTransaction has
                ' run.
                .Transaction = sqlT
                .CommandType = CommandType.StoredProcedure
                .CommandText = Procedures.Insert.HrBenefitsTypesInsert.ToString()
                ' The return-value parameter has no source column, so it is not filled from any
                ' row.
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                ' The source column is the field name with DataRowVersion.Current, so the adapter
                ' fills this parameter from each row's edited value. The VarChar size limits how
                ' many characters are sent for the value.
                .Parameters.Add(New SqlParameter("@" + Fields.BenCode.ToString(), SqlDbType.VarChar, 10, ParameterDirection.Input, False, 0, 0, Fields.BenCode.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + Fields.BenDescription.ToString(), SqlDbType.VarChar, 40, ParameterDirection.Input, False, 0, 0, Fields.BenDescription.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + Fields.Active.ToString(), SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, Fields.Active.ToString(), DataRowVersion.Current, Nothing))
                ' @CurrentUserKey has no source column, so its value is fixed from
                ' SystemSettings.CurrentUserKey when the command is built and is the same for
                ' every row in the batch.
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With


            With updateCmd
                .Connection = cn
                .Transaction = sqlT
                .CommandType = CommandType.StoredProcedure
                .CommandText = Procedures.Update.HrBenefitsTypesUpdate.ToString
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                ' The update identifies the row by its current BenefitsTypesKey value, while
                ' RecordKey and AuditKey are sent below from the Original version.
                .Parameters.Add(New SqlParameter("@" + Fields.BenefitsTypesKey.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.BenefitsTypesKey.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + Fields.BenCode.ToString(), SqlDbType.VarChar, 10, ParameterDirection.Input, False, 0, 0, Fields.BenCode.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + Fields.BenDescription.ToString(), SqlDbType.VarChar, 40, ParameterDirection.Input, False, 0, 0, Fields.BenDescription.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + Fields.Active.ToString(), SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, Fields.Active.ToString(), DataRowVersion.Current, Nothing))
                ' DataRowVersion.Original sends the value as it was when the row was loaded or
                ' last accepted, not any value the caller has edited since.
                .Parameters.Add(New SqlParameter("@Original_" + Fields.RecordKey.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.RecordKey.ToString(), DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" + Fields.AuditKey.ToString(), SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, 0, 0, Fields.AuditKey.ToString(), DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With


            With deleteCmd
                .Connection = cn
                .Transaction = sqlT
                .CommandType = CommandType.StoredProcedure
                .CommandText = Procedures.Delete.HrBenefitsTypesDelete.ToString()
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                ' Delete needs only the key, the original RecordKey and AuditKey, and the user
                ' key; no descriptive columns are sent.
                .Parameters.Add(New SqlParameter("@" + Fields.BenefitsTypesKey.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.BenefitsTypesKey.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" + Fields.RecordKey.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.RecordKey.ToString(), DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" + Fields.AuditKey.ToString(), SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, 0, 0, Fields.AuditKey.ToString(), DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

            ' The connection opens only after all three commands are configured, so a failure to
            ' open is caught before any transaction exists and no rollback is attempted.
            cn.Open()
            sqlT = cn.BeginTransaction()
            ' These assignments are required because the With blocks above captured a Nothing
            ' transaction. SqlClient rejects a command run on a connection that has a pending
            ' transaction unless the command carries that transaction.
            insertCmd.Transaction = sqlT
            updateCmd.Transaction = sqlT
            deleteCmd.Transaction = sqlT

            ' The table name comes from ds.Tables(0), so ds must contain at least one table;
            ' otherwise the indexing throws inside the Try and the error is returned as the
            ' result.
            JalnoRen.Data.SqlHelper.UpdateDataset(insertCmd, deleteCmd, updateCmd, ds, ds.Tables(0).TableName)

            ' The commit is reached only if every row's procedure call succeeded, so the batch is
            ' all or nothing.
            If Not sqlT Is Nothing Then sqlT.Commit()

        Catch Ex As Exception
            ' The result message is built before the rollback. If Open failed, sqlT is still
            ' Nothing and only the message is returned.
            results = SystemExceptionMessage(Ex)
            If Not sqlT Is Nothing Then sqlT.Rollback()
        Finally
            ' The connection is closed and disposed on both the success path and the failure path,
            ' so the method never leaves it open.
            If Not (cn Is Nothing) Then
                If Not cn.State = ConnectionState.Closed Then
                    cn.Close()
                End If
            End If
            cn.Dispose()
        End Try

        ' On success this is still the (0, "") instance created at the start.
        Return results

    End Function

#End Region

#Region " Buildings "

    ''' <summary>
    ''' Saves building rows from the first table of ds, then room rows from the Rooms table in the
    ''' same transaction. Either both sets of changes commit or neither does.
    ''' </summary>
    Private Function HrBuildingsSave(ByVal ds As DataSet) As NortaNix.UpdateResults
        Dim cn As SqlConnection = New SqlConnection(Me.ConnectionString())
        Dim insertCmd As SqlCommand = New SqlCommand()
        Dim updateCmd As SqlCommand = New SqlCommand()
        Dim deleteCmd As SqlCommand = New SqlCommand()
        Dim results As NortaNix.UpdateResults = New NortaNix.UpdateResults(0, "")
        Dim sqlT As SqlTransaction = Nothing

        Try

            ' Unlike the benefit-types save, the transaction starts before the commands are built,
            ' so each Transaction assignment below already receives the live transaction.
            cn.Open()
            sqlT = cn.BeginTransaction()

            With insertCmd
                .Connection = cn
                .Transaction = sqlT
                .CommandType = CommandType.StoredProcedure
                .CommandText = Procedures.Insert.HrBuildingsInsert.ToString()
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                ' FacilitiesKey is written on insert and update, linking each building row to the
                ' value held in that column.
                .Parameters.Add(New SqlParameter("@" + Fields.FacilitiesKey.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.FacilitiesKey.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + Fields.BuildingCode.ToString(), SqlDbType.VarChar, 10, ParameterDirection.Input, False, 0, 0, Fields.BuildingCode.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + Fields.Name.ToString(), SqlDbType.VarChar, 40, ParameterDirection.Input, False, 0, 0, Fields.Name.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With


            With updateCmd
                .Connection = cn
                .Transaction = sqlT
                .CommandType = CommandType.StoredProcedure
                .CommandText = Procedures.Update.HrBuildingsUpdate.ToString
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + Fields.BuildingsKey.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.BuildingsKey.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + Fields.FacilitiesKey.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.FacilitiesKey.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + Fields.BuildingCode.ToString(), SqlDbType.VarChar, 10, ParameterDirection.Input, False, 0, 0, Fields.BuildingCode.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + Fields.Name.ToString(), SqlDbType.VarChar, 40, ParameterDirection.Input, False, 0, 0, Fields.Name.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" + Fields.RecordKey.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.RecordKey.ToString(), DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" + Fields.AuditKey.ToString(), SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, 0, 0, Fields.AuditKey.ToString(), DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With


            With deleteCmd
                .Connection = cn
                .Transaction = sqlT
                .CommandType = CommandType.StoredProcedure
                .CommandText = Procedures.Delete.HrBuildingsDelete.ToString()
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + Fields.BuildingsKey.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.BuildingsKey.ToString(), DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" + Fields.RecordKey.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.RecordKey.ToString(), DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" + Fields.AuditKey.ToString(), SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, 0, 0, Fields.AuditKey.ToString(), DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

            ' Building changes are written before rooms. The room insert below reads BuildingsKey
            ' from the first building row after this call, so it sees whatever this update left in
            ' that row.
            JalnoRen.Data.SqlHelper.UpdateDataset(insertCmd, deleteCmd, updateCmd, ds, ds.Tables(0).TableName)

            ' Rooms are saved only when ds holds more than one table and the buildings table has
            ' at least one row. The Rooms table is then located by name, not by position.
            If ds.Tables.Count > 1 Then
                If ds.Tables(0).Rows.Count > 0 Then
                    ' DataClearNulls runs on the Rooms table's DeptCode column before the room
                    ' commands are built and applied.
                    DataClearNulls(ds, Tables.Rooms.ToString(), Fields.DeptCode.ToString())
                    ' New command objects are needed because the earlier ones already hold the
                    ' building procedures and their parameters.
                    insertCmd = New SqlCommand()
                    updateCmd = New SqlCommand()
                    deleteCmd = New SqlCommand()

                    With insertCmd
                        .Connection = cn
                        .Transaction = sqlT
                        .CommandType = CommandType.StoredProcedure
                        .CommandText = Procedures.Insert.HrRoomsInsert.ToString()
                        .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                        ' This parameter is a fixed value, not bound to a source column, so every
                        ' inserted room gets the BuildingsKey of the first building row. For
                        ' example, if table 0 holds buildings 7 and 9, every new room is inserted
                        ' with 7. The SqlDbType is inferred from that value.
                        .Parameters.Add(New SqlParameter("@" + Fields.BuildingsKey.ToString(), ds.Tables(0).Rows(0).Item(Fields.BuildingsKey.ToString())))
                        .Parameters.Add(New SqlParameter("@" + Fields.DeptKey.ToString(), SqlDbType.VarChar, 10, ParameterDirection.Input, False, 0, 0, Fields.DeptKey.ToString(), DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" + Fields.DeptCode.ToString(), SqlDbType.VarChar, 40, ParameterDirection.Input, False, 0, 0, Fields.DeptCode.ToString(), DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
                    End With

                    With updateCmd
                        .Connection = cn
                        .Transaction = sqlT
                        .CommandType = CommandType.StoredProcedure
                        .CommandText = Procedures.Update.HrRoomsUpdate.ToString
                        .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" + Fields.RoomsKey.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.RoomsKey.ToString(), DataRowVersion.Current, Nothing))
                        ' Unlike the insert, the update binds BuildingsKey to each room row's own
                        ' column, so an existing room keeps or changes the building key it carries
                        ' itself.
                        .Parameters.Add(New SqlParameter("@" + Fields.BuildingsKey.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.BuildingsKey.ToString(), DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" + Fields.DeptKey.ToString(), SqlDbType.VarChar, 10, ParameterDirection.Input, False, 0, 0, Fields.DeptKey.ToString(), DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" + Fields.DeptCode.ToString(), SqlDbType.VarChar, 40, ParameterDirection.Input, False, 0, 0, Fields.DeptCode.ToString(), DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@Original_" + Fields.RecordKey.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.RecordKey.ToString(), DataRowVersion.Original, Nothing))
                        .Parameters.Add(New SqlParameter("@Original_" + Fields.AuditKey.ToString(), SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, 0, 0, Fields.AuditKey.ToString(), DataRowVersion.Original, Nothing))
                        .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
                    End With


                    With deleteCmd
                        .Connection = cn
                        .Transaction = sqlT
                        .CommandType = CommandType.StoredProcedure
                        .CommandText = Procedures.Delete.HrRoomsDelete.ToString()
                        .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                        ' Room deletes are keyed by RoomsKey, with the original RecordKey and
                        ' AuditKey sent as for buildings.
                        .Parameters.Add(New SqlParameter("@" + Fields.RoomsKey.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.RoomsKey.ToString(), DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@Original_" + Fields.RecordKey.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.RecordKey.ToString(), DataRowVersion.Original, Nothing))
                        .Parameters.Add(New SqlParameter("@Original_" + Fields.AuditKey.ToString(), SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, 0, 0, Fields.AuditKey.ToString(), DataRowVersion.Original, Nothing))
                        .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
                    End With

                    ' This runs inside the same transaction as the building save, so a failure on
                    ' any room row also undoes the building changes above.
                    JalnoRen.Data.SqlHelper.UpdateDataset(insertCmd, deleteCmd, updateCmd, ds, Tables.Rooms.ToString())
                End If
            End If

            ' One commit covers both the buildings table and, when present, the Rooms table.
            If Not sqlT Is Nothing Then sqlT.Commit()

        Catch Ex As Exception
            ' As in the benefit-types save, the exception becomes the returned result and the
            ' whole transaction is rolled back.
            results = SystemExceptionMessage(Ex)
            If Not sqlT Is Nothing Then sqlT.Rollback()
        Finally
            If Not (cn Is Nothing) Then
                If Not cn.State = ConnectionState.Closed Then
                    cn.Close()
                End If
            End If
            cn.Dispose()
        End Try

        ' Callers tell success from failure only through this value, because exceptions are never
        ' propagated.
        Return results

    End Function

#End Region

#End Region

End Class
