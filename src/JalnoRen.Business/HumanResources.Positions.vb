' Saves position, position-title and position-type rows from a DataSet to SQL Server through
' stored procedures, each save on its own connection and inside its own transaction. Each method
' builds insert, update and delete SqlCommands bound to that transaction, or has a helper build
' them, then hands them and the DataSet to SqlHelper.UpdateDataset, which applies the changed rows
' of one named table. The position and position-type saves first write the dataset's first table.
' When a second table exists and the first has rows, they pass the same three command objects to a
' helper and save a child table in the same transaction. Any exception rolls back everything done
' in that call and becomes the returned UpdateResults, and the connection is closed and disposed
' on every path.
Imports System.Data
Imports System.Data.SqlClient
Imports JalnoRen.Data
Imports NortaNix
Imports NortaNix.SU
Imports NortaNix.SU.Procedures
Imports SasBaseClasses
Imports EVDEREL
Imports System.Text

Partial Public Class HumanResources
    Inherits SasBusiness

    ''' <summary>
    ''' Saves position rows from the first table of ds and, when present, position-employee rows,
    ''' all in one transaction, so a failure in the child save also undoes the position changes. If
    ''' ds has no tables, ds.Tables(0) throws inside the Try and the caller gets the exception
    ''' result instead.
    ''' </summary>
    Private Function HrPositionsSave(ds As DataSet) As UpdateResults
        Dim oConnect As New SqlConnection(ConnectionString)
        Dim oInsCommand As New SqlCommand
        Dim oUpdCommand As New SqlCommand
        Dim oDelCommand As New SqlCommand
        Dim tResults As New UpdateResults
        Dim oTrans As SqlTransaction

        ' oTrans stays Nothing until BeginTransaction succeeds, which is how the Catch tells
        ' whether there is anything to roll back.
        oTrans = Nothing

        Try

            oConnect.Open()
            ' All three commands below are attached to this one transaction; a SqlCommand run on a
            ' connection with a pending local transaction must have its Transaction set, so
            ' dropping these assignments would make every command fail.
            oTrans = oConnect.BeginTransaction

            With oInsCommand
                .Connection = oConnect
                .Transaction = oTrans
                .CommandType = CommandType.StoredProcedure
                .CommandText = Insert.HrPosition.ToString
                ' The full SqlParameter constructor takes name, type, size, direction, nullable,
                ' precision, scale, source column, row version and value. The source column ties a
                ' parameter to the DataTable column of that name, so each row's value is copied in
                ' as that row is applied; an empty source column, as for the return value, binds
                ' to no column.
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, System.Convert.ToByte(0), System.Convert.ToByte(0), "", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + Fields.DepartmentKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, System.Convert.ToByte(0), System.Convert.ToByte(0), Fields.DepartmentKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + Fields.DivisionKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, System.Convert.ToByte(0), System.Convert.ToByte(0), Fields.DivisionKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + Fields.LocationKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, System.Convert.ToByte(0), System.Convert.ToByte(0), Fields.LocationKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + Fields.Payrate.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, System.Convert.ToByte(0), System.Convert.ToByte(0), Fields.Payrate.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + Fields.PositionTitle.ToString, SqlDbType.VarChar, 50, ParameterDirection.Input, False, System.Convert.ToByte(0), System.Convert.ToByte(0), Fields.PositionTitle.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + Fields.VacationPerHour.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, System.Convert.ToByte(0), System.Convert.ToByte(0), Fields.VacationPerHour.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + Fields.Number.ToString, SqlDbType.VarChar, 30, ParameterDirection.Input, False, System.Convert.ToByte(0), System.Convert.ToByte(0), Fields.Number.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + Fields.PositionHoursStatusCode.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, System.Convert.ToByte(0), System.Convert.ToByte(0), Fields.PositionHoursStatusCode.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + Fields.PositionTypeCode.ToString, SqlDbType.VarChar, 30, ParameterDirection.Input, False, System.Convert.ToByte(0), System.Convert.ToByte(0), Fields.PositionTypeCode.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + Fields.IncludeInPayrollFeed.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, System.Convert.ToByte(0), System.Convert.ToByte(0), Fields.IncludeInPayrollFeed.ToString, DataRowVersion.Current, Nothing))
                ' CurrentUserKey has no source column, so the value read from SystemSettings when
                ' the command is built is sent unchanged for every row of the batch.
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, System.Convert.ToByte(0), System.Convert.ToByte(0), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))

            End With

            ' The update takes the same columns as the insert, plus PositionKey and two Original_
            ' parameters.
            With oUpdCommand
                .Connection = oConnect
                .Transaction = oTrans
                .CommandType = CommandType.StoredProcedure
                .CommandText = Update.HrPosition.ToString
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, System.Convert.ToByte(0), System.Convert.ToByte(0), "", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + Fields.PositionKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, System.Convert.ToByte(0), System.Convert.ToByte(0), Fields.PositionKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + Fields.DepartmentKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, System.Convert.ToByte(0), System.Convert.ToByte(0), Fields.DepartmentKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + Fields.DivisionKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, System.Convert.ToByte(0), System.Convert.ToByte(0), Fields.DivisionKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + Fields.LocationKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, System.Convert.ToByte(0), System.Convert.ToByte(0), Fields.LocationKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + Fields.Payrate.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, System.Convert.ToByte(0), System.Convert.ToByte(0), Fields.Payrate.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + Fields.PositionTitle.ToString, SqlDbType.VarChar, 50, ParameterDirection.Input, False, System.Convert.ToByte(0), System.Convert.ToByte(0), Fields.PositionTitle.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + Fields.VacationPerHour.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, System.Convert.ToByte(0), System.Convert.ToByte(0), Fields.VacationPerHour.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + Fields.Number.ToString, SqlDbType.VarChar, 30, ParameterDirection.Input, False, System.Convert.ToByte(0), System.Convert.ToByte(0), Fields.Number.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + Fields.PositionHoursStatusCode.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, System.Convert.ToByte(0), System.Convert.ToByte(0), Fields.PositionHoursStatusCode.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + Fields.PositionTypeCode.ToString, SqlDbType.VarChar, 30, ParameterDirection.Input, False, System.Convert.ToByte(0), System.Convert.ToByte(0), Fields.PositionTypeCode.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + Fields.IncludeInPayrollFeed.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, System.Convert.ToByte(0), System.Convert.ToByte(0), Fields.IncludeInPayrollFeed.ToString, DataRowVersion.Current, Nothing))
                ' RecordKey and UpdatedDate are bound to DataRowVersion.Original, so they carry
                ' the values the row held when it was loaded or last accepted, not any edited
                ' values, alongside the new column values.
                .Parameters.Add(New SqlParameter("@Original_" + Fields.RecordKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, System.Convert.ToByte(0), System.Convert.ToByte(0), Fields.RecordKey.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" + Fields.UpdatedDate.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, System.Convert.ToByte(0), System.Convert.ToByte(0), Fields.UpdatedDate.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, System.Convert.ToByte(0), System.Convert.ToByte(0), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

            ' Delete sends no column values, only PositionKey, the two original values and the
            ' user key.
            With oDelCommand
                .Connection = oConnect
                .Transaction = oTrans
                .CommandType = CommandType.StoredProcedure
                .CommandText = Delete.HrPosition.ToString
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, System.Convert.ToByte(0), System.Convert.ToByte(0), "", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + Fields.PositionKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, System.Convert.ToByte(0), System.Convert.ToByte(0), Fields.PositionKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" + Fields.RecordKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, System.Convert.ToByte(0), System.Convert.ToByte(0), Fields.RecordKey.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" + Fields.UpdatedDate.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, System.Convert.ToByte(0), System.Convert.ToByte(0), Fields.UpdatedDate.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, System.Convert.ToByte(0), System.Convert.ToByte(0), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

            ' Applies the inserts, updates and deletes of the first table, whatever its name,
            ' through the three commands above; this runs before the child save and before the key
            ' below is read.
            SqlHelper.UpdateDataset(oInsCommand, oDelCommand, oUpdCommand, ds, ds.Tables(0).TableName)

            ' The child save runs only when ds holds a second table and the first table has at
            ' least one row. For example, two tables with an empty first table skips the employee
            ' rows even if they have changes, and a single-table dataset skips this step
            ' regardless of its rows.
            If ds.Tables.Count > 1 AndAlso ds.Tables(0).Rows.Count > 0 Then
                ' The same three command objects are handed to HrPositionEmployeesProcs with the
                ' connection, the transaction, 0 and a PositionKey read from ds by
                ' EVDERELNumbers.IntegerValue; the key is read after the first save, so it comes
                ' from the dataset as that save left it.
                Call HrPositionEmployeesProcs(oInsCommand, oUpdCommand, oDelCommand, oConnect, oTrans, 0, EVDERELNumbers.IntegerValue(ds, Fields.PositionKey.ToString))
                ' Saves the HrPositionEmployee table by name, using the three commands as they
                ' stand after the call above, in the same transaction as the position save.
                SqlHelper.UpdateDataset(oInsCommand, oDelCommand, oUpdCommand, ds, Tables.HrPositionEmployee.ToString)
            End If
            ' Commit is reached only if every save above completed without throwing.
            If oTrans IsNot Nothing Then
                oTrans.Commit()
            End If
        Catch ex As Exception
            ' The exception becomes the returned UpdateResults rather than being rethrown, so
            ' callers must inspect the result to learn that the save failed.
            tResults = SystemExceptionMessage(ex)
            ' A Nothing transaction here means Open or BeginTransaction threw, so there is nothing
            ' to roll back.
            If oTrans IsNot Nothing Then
                oTrans.Rollback()
            End If
        Finally
            ' Runs on success and failure alike; Close is skipped when the connection never
            ' opened, and Dispose runs either way.
            If oConnect IsNot Nothing AndAlso oConnect.State <> ConnectionState.Closed Then
                oConnect.Close()
            End If
            oConnect.Dispose()
        End Try
        ' On success this is the UpdateResults created at the top, unchanged; only the Catch
        ' replaces it.
        Return tResults
    End Function
    ''' <summary>
    ''' Saves the first table of ds as position titles in one transaction. It builds no commands
    ''' itself: HrPositionTitleProcs configures all three, with 0 as the last argument where
    ''' HrPositionTypesSave passes a position type key.
    ''' </summary>
    Private Function HrPositionTitlesSave(ds As DataSet) As UpdateResults
        Dim oConnect As New SqlConnection(ConnectionString)
        Dim oInsCommand As New SqlCommand
        Dim oUpdCommand As New SqlCommand
        Dim oDelCommand As New SqlCommand
        Dim tResults As New UpdateResults
        Dim oTrans As SqlTransaction = Nothing

        Try
            oConnect.Open()
            oTrans = oConnect.BeginTransaction

            ' The commands must be configured before UpdateDataset uses them, so this call has to
            ' come first.
            Call HrPositionTitleProcs(oInsCommand, oUpdCommand, oDelCommand, oConnect, oTrans, 0)

            ' Only ds.Tables(0) is saved here; any further tables in ds are left untouched.
            SqlHelper.UpdateDataset(oInsCommand, oDelCommand, oUpdCommand, ds, ds.Tables(0).TableName)

            If oTrans IsNot Nothing Then
                oTrans.Commit()
            End If
        Catch ex As Exception
            tResults = SystemExceptionMessage(ex)
            If oTrans IsNot Nothing Then
                oTrans.Rollback()
            End If
        Finally
            If oConnect IsNot Nothing AndAlso oConnect.State <> ConnectionState.Closed Then
                oConnect.Close()
            End If
            oConnect.Dispose()
        End Try
        Return tResults
    End Function
    ''' <summary>
    ''' Saves position types from the first table and, when present, their position titles, with the
    ''' same transaction, rollback and result handling as HrPositionsSave.
    ''' </summary>
    Private Function HrPositionTypesSave(ds As DataSet) As UpdateResults
        Dim oConnect As New SqlConnection(ConnectionString)
        Dim oInsCommand As New SqlCommand
        Dim oUpdCommand As New SqlCommand
        Dim oDelCommand As New SqlCommand
        Dim tResults As New UpdateResults
        Dim oTrans As SqlTransaction

        oTrans = Nothing

        Try

            oConnect.Open()
            oTrans = oConnect.BeginTransaction

            With oInsCommand
                .Connection = oConnect
                .Transaction = oTrans
                .CommandType = CommandType.StoredProcedure
                .CommandText = Insert.HrPositionType.ToString
                ' Precision and scale are passed as the constant 0, which VB converts to Byte at
                ' compile time, so these parameters match the ones built with Convert.ToByte(0) in
                ' HrPositionsSave.
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + Fields.PositionType.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, 0, 0, Fields.PositionType.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + Fields.Description.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, 0, 0, Fields.Description.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + Fields.SequenceNumber.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.SequenceNumber.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With


            With oUpdCommand
                .Connection = oConnect
                .Transaction = oTrans
                .CommandType = CommandType.StoredProcedure
                .CommandText = Update.HrPositionType.ToString
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                ' PositionTypeKey is an input parameter to the update, bound to the current row
                ' value.
                .Parameters.Add(New SqlParameter("@" + Fields.PositionTypeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.PositionTypeKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + Fields.PositionType.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, 0, 0, Fields.PositionType.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + Fields.Description.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, 0, 0, Fields.Description.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + Fields.SequenceNumber.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.SequenceNumber.ToString, DataRowVersion.Current, Nothing))
                ' As with positions, this Original_ pair carries the values the row held when
                ' loaded, not the edited ones.
                .Parameters.Add(New SqlParameter("@Original_" + Fields.RecordKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.RecordKey.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" + Fields.UpdatedDate.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, 0, 0, Fields.UpdatedDate.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

            With oDelCommand
                .Connection = oConnect
                .Transaction = oTrans
                .CommandType = CommandType.StoredProcedure
                .CommandText = Delete.HrPositionType.ToString
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                ' Like the position delete, this sends only the key, the original pair and the
                ' user key.
                .Parameters.Add(New SqlParameter("@" + Fields.PositionTypeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.PositionTypeKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" + Fields.RecordKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.RecordKey.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" + Fields.UpdatedDate.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, 0, 0, Fields.UpdatedDate.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With


            ' Type rows are written first, so the key read below comes from the dataset as this
            ' save left it.
            SqlHelper.UpdateDataset(oInsCommand, oDelCommand, oUpdCommand, ds, ds.Tables(0).TableName)

            ' Same condition as in HrPositionsSave: a second table must exist and the type table
            ' must have at least one row, otherwise title changes are not saved.
            If ds.Tables.Count > 1 AndAlso ds.Tables(0).Rows.Count > 0 Then

                ' DataClearNulls receives only the dataset and the HrPositionTitles table and
                ' PositionTitleKey column names. It runs before the title commands are configured
                ' and before UpdateDataset reads the title rows.
                DataClearNulls(ds, Tables.HrPositionTitles.ToString, Fields.PositionTitleKey.ToString)
                ' The command objects are reused from the type save and passed in again with the
                ' PositionTypeKey read from ds. This key argument is the only difference from the
                ' call in HrPositionTitlesSave, which passes 0.
                Call HrPositionTitleProcs(oInsCommand, oUpdCommand, oDelCommand, oConnect, oTrans, EVDERELNumbers.IntegerValue(ds, Fields.PositionTypeKey.ToString))
                ' Titles are saved by table name in the same transaction, so a failing title row
                ' also rolls back the type changes made above.
                SqlHelper.UpdateDataset(oInsCommand, oDelCommand, oUpdCommand, ds, Tables.HrPositionTitles.ToString)
            End If

            If oTrans IsNot Nothing Then
                oTrans.Commit()
            End If
        Catch ex As Exception
            ' The error is returned as the result, not rethrown, and the rollback undoes both the
            ' type and title saves of this call.
            tResults = SystemExceptionMessage(ex)
            If oTrans IsNot Nothing Then
                oTrans.Rollback()
            End If
        Finally
            ' Same cleanup as the other two methods: close only if opened, always dispose.
            If oConnect IsNot Nothing AndAlso oConnect.State <> ConnectionState.Closed Then
                oConnect.Close()
            End If
            oConnect.Dispose()
        End Try
        ' A successful save returns the fresh UpdateResults created at the start of the method.
        Return tResults
    End Function
End Class
