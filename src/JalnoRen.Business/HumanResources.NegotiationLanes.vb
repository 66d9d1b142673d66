' Writes an edited DataSet back to SQL Server inside one transaction: first the header rows of the
' DataSet's first table through an update stored procedure, then the rows of the NgLanesDtl and
' NgLanesTo tables through their own insert, update and delete procedures. Each table gets a fresh
' set of three commands bound to the same connection and transaction, and SqlHelper.UpdateDataset
' sends that table's changed rows through them. The header's beKey, read once from its original
' row version, is passed as a fixed value to both child insert procedures. If the header table
' holds no rows after its save, every child row is marked deleted first. A failure at any step
' rolls back all three tables and returns an error result, while success commits and accepts the
' DataSet's changes.
Option Compare Text

Imports System.Data.SqlClient
Imports JalnoRen.Data
Imports EVDEREL
Imports EVDEREL.EVDERELNumbers
Imports JalnoRen.Sas
Imports NortaNix
Imports JalnoRen.Reports
Imports JalnoRen.Controls
Imports JalnoRen.Interfaces
Imports SasBaseClasses
Imports JalnoRen.SasGlobal
Imports JalnoRen.Classes


Partial Public Class HumanResources
    Inherits SasBusiness


    ''' <summary>
    ''' Expects the header table at index 0 plus tables named NgLanesDtl and NgLanesTo in ds.
    ''' Exceptions do not escape: the caller gets UpdateResults(0, "") on success or the result of
    ''' SystemExceptionMessage on failure.
    ''' </summary>
    Private Function NgLanesSave(ByVal ds As DataSet) As NortaNix.UpdateResults

        Dim cn As New SqlConnection(ConnectionString)
        ' Starts as Nothing so the Catch block can tell whether a transaction was begun; a failure
        ' while reading beKey or opening the connection leaves it Nothing and skips the rollback.
        Dim tn As SqlTransaction = Nothing
        ' Declares three separate command instances; for the header table only i is configured,
        ' while u and d are passed on blank.
        Dim u, i, d As New SqlCommand
        ' Holds the success value unless the Catch block replaces it.
        Dim result As New UpdateResults(0, "")
        Dim beKey As Integer

        Try
            ' Read before the connection opens and from the Original row version, so it is the key
            ' as loaded rather than any edit. Casting an enum value to SU.Fields and calling
            ' ToString yields that SU.Fields member's name, which serves as the column name here
            ' and, with "@" in front, as each parameter name below.
            beKey = IntegerValue(ds, CType(SU.NgLanes.beKey, SU.Fields).ToString, DataRowVersion.Original)
            cn.Open()
            ' All three tables are written under this one transaction, so a failure in a later
            ' table also undoes the header write.
            tn = cn.BeginTransaction
            With i
                .Connection = cn
                .Transaction = tn
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Update.NgLanes.ToString
                ' Receives the stored procedure's return code rather than sending a value.
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                ' The sourceColumn argument binds this parameter to the same-named column, and its
                ' value is taken from each row's Current version when that row is sent.
                .Parameters.Add(New SqlParameter("@" & CType(SU.NgLanes.beKey, SU.Fields).ToString, SqlDbType.Int, 10, ParameterDirection.Input, _
                    False, 0, 0, CType(SU.NgLanes.beKey, SU.Fields).ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & CType(SU.NgLanes.nglName, SU.Fields).ToString, SqlDbType.Int, 10, ParameterDirection.Input, _
                    False, 0, 0, CType(SU.NgLanes.nglName, SU.Fields).ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & CType(SU.NgLanes.ngldot, SU.Fields).ToString, SqlDbType.SmallInt, 5, ParameterDirection.Input, _
                    False, 0, 0, CType(SU.NgLanes.ngldot, SU.Fields).ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & CType(SU.NgLanes.ngldcDesc, SU.Fields).ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, _
                    False, 0, 0, CType(SU.NgLanes.ngldcDesc, SU.Fields).ToString, DataRowVersion.Current, Nothing))
                ' The Original version gives the procedure the Version and DateTimeStamp values as
                ' they were loaded, unaffected by edits made in the DataSet.
                .Parameters.Add(New SqlParameter("@Original_" & CType(SU.NgLanes.Version, SU.Fields).ToString, SqlDbType.Int, 10, ParameterDirection.Input, _
                 False, 0, 0, CType(SU.NgLanes.Version, SU.Fields).ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & CType(SU.NgLanes.DateTimeStamp, SU.Fields).ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, _
                    False, 0, 0, CType(SU.NgLanes.DateTimeStamp, SU.Fields).ToString, DataRowVersion.Original, Nothing))
                ' An empty source column with an explicit value means every row is sent with the
                ' same user key.
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, _
                    False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

            ' The argument positions are insert, delete, update, as the child-table calls below
            ' show, so the header rows go only through the update procedure configured in i.
            SqlHelper.UpdateDataset(u, d, i, ds, ds.Tables(0).TableName, False)
            ' When the header table has no rows at this point, the child rows of both tables are
            ' marked deleted so the delete procedures configured below remove them.
            If ds.Tables(0).Rows.Count = 0 Then
                Dim aTime As New DataView(ds.Tables(SU.Tables.NgLanesDtl.ToString))
                ' The DataView's default filter hides deleted rows, and deleting a newly added row
                ' removes it outright, so Count drops on every pass and item 0 is always the next
                ' live row; with 3 rows, the loop runs exactly 3 times.
                While aTime.Count > 0
                    aTime.Item(0).Row.Delete()
                End While
                ' Repeats the same deletion loop for the NgLanesTo rows.
                aTime = New DataView(ds.Tables(SU.Tables.NgLanesTo.ToString))
                While aTime.Count > 0
                    aTime.Item(0).Row.Delete()
                End While

            End If
            ' Fresh commands are needed because each procedure has its own parameter list; reusing
            ' the header commands would carry their parameters into the detail calls.
            u = New SqlCommand
            i = New SqlCommand
            d = New SqlCommand

            With u
                .Connection = cn
                .Transaction = tn
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Insert.NgLanesDtl.ToString
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                ' Bound as a fixed value rather than to a column, so every inserted detail row is
                ' written with the header key read at the start, whatever its own beKey column
                ' holds.
                .Parameters.Add(New SqlParameter("@" & CType(SU.NgLaneFrom.beKey, SU.Fields).ToString, beKey))
                .Parameters.Add(New SqlParameter("@" & CType(SU.NgLaneDtl.bemCode, SU.Fields).ToString, SqlDbType.Int, 10, ParameterDirection.Input, _
                False, 0, 0, CType(SU.NgLaneDtl.bemCode, SU.Fields).ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & CType(SU.NgLaneDtl.ngdRole, SU.Fields).ToString, SqlDbType.Int, 10, ParameterDirection.Input, _
                   False, 0, 0, CType(SU.NgLaneDtl.ngdRole, SU.Fields).ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & CType(SU.NgLaneDtl.ngdSequence, SU.Fields).ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, _
                    False, 0, 0, CType(SU.NgLaneDtl.ngdSequence, SU.Fields).ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, _
                    False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))

            End With
            With i
                .Connection = cn
                .Transaction = tn
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Update.NgLanesDtl.ToString
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                ' Updates identify the row by its ngdtKey and take beKey from the row's own
                ' column, unlike the insert procedure.
                .Parameters.Add(New SqlParameter("@" & CType(SU.NgLaneDtl.ngdtKey, SU.Fields).ToString, SqlDbType.Int, 10, ParameterDirection.Input, _
                    False, 0, 0, CType(SU.NgLaneDtl.ngdtKey, SU.Fields).ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & CType(SU.NgLaneFrom.beKey, SU.Fields).ToString, SqlDbType.Int, 10, ParameterDirection.Input, _
            False, 0, 0, CType(SU.NgLaneFrom.beKey, SU.Fields).ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & CType(SU.NgLaneDtl.bemCode, SU.Fields).ToString, SqlDbType.Int, 10, ParameterDirection.Input, _
                   False, 0, 0, CType(SU.NgLaneDtl.bemCode, SU.Fields).ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & CType(SU.NgLaneDtl.ngdRole, SU.Fields).ToString, SqlDbType.Int, 10, ParameterDirection.Input, _
                    False, 0, 0, CType(SU.NgLaneDtl.ngdRole, SU.Fields).ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & CType(SU.NgLaneDtl.ngdSequence, SU.Fields).ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, _
                    False, 0, 0, CType(SU.NgLaneDtl.ngdSequence, SU.Fields).ToString, DataRowVersion.Current, Nothing))
                ' Paired with the DateTimeStamp parameter below, these pass the row's loaded state
                ' to the update procedure.
                .Parameters.Add(New SqlParameter("@Original_" & CType(SU.NgLaneDtl.Version, SU.Fields).ToString, SqlDbType.Int, 10, ParameterDirection.Input, _
                                             False, 0, 0, CType(SU.NgLaneDtl.Version, SU.Fields).ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & CType(SU.NgLaneDtl.DateTimeStamp, SU.Fields).ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, _
                    False, 0, 0, CType(SU.NgLaneDtl.DateTimeStamp, SU.Fields).ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, _
                    False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With
            With d
                .Connection = cn
                .Transaction = tn
                .CommandType = CommandType.StoredProcedure
                ' Deletes are sent with the row key plus its loaded Version and DateTimeStamp.
                .CommandText = SU.Procedures.Delete.NgLanesDtl.ToString
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & CType(SU.NgLaneDtl.ngdtKey, SU.Fields).ToString, SqlDbType.Int, 10, ParameterDirection.Input, _
                    False, 0, 0, CType(SU.NgLaneDtl.ngdtKey, SU.Fields).ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & CType(SU.NgLaneDtl.Version, SU.Fields).ToString, SqlDbType.Int, 10, ParameterDirection.Input, _
                                         False, 0, 0, CType(SU.NgLaneDtl.Version, SU.Fields).ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & CType(SU.NgLaneDtl.DateTimeStamp, SU.Fields).ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, _
                    False, 0, 0, CType(SU.NgLaneDtl.DateTimeStamp, SU.Fields).ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, _
                    False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With
            ' Runs DataClearNulls over the bemCode and ngdRole columns of the detail table before
            ' those rows are sent.
            DataClearNulls(ds, SU.Tables.NgLanesDtl.ToString, CType(SU.NgLaneDtl.bemCode, SU.Fields).ToString(), CType(SU.NgLaneDtl.ngdRole, SU.Fields).ToString())
            ' Sends the detail rows after the header save and after any deletions queued above,
            ' all inside the same transaction.
            SqlHelper.UpdateDataset(u, d, i, ds, SU.Tables.NgLanesDtl.ToString, False)

            ' Rebuilt again for NgLanesTo, whose procedures take nglKey and nglDept instead of the
            ' detail columns.
            u = New SqlCommand
            i = New SqlCommand
            d = New SqlCommand
            With u
                .Connection = cn
                .Transaction = tn
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Insert.NgLanesTo.ToString
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                ' As with the detail insert, every new NgLanesTo row is written with the fixed
                ' header key.
                .Parameters.Add(New SqlParameter("@" & CType(SU.NgLaneFrom.beKey, SU.Fields).ToString, beKey))
                .Parameters.Add(New SqlParameter("@" & CType(SU.NgLaneTo.nglDept, SU.Fields).ToString, SqlDbType.Int, 10, ParameterDirection.Input, _
                False, 0, 0, CType(SU.NgLaneTo.nglDept, SU.Fields).ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, _
                    False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With
            With i
                .Connection = cn
                .Transaction = tn
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Update.NgLanesTo.ToString
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                ' Updates and deletes in this table locate the row by nglKey.
                .Parameters.Add(New SqlParameter("@" & CType(SU.NgLaneTo.nglKey, SU.Fields).ToString, SqlDbType.Int, 10, ParameterDirection.Input, _
                    False, 0, 0, CType(SU.NgLaneTo.nglKey, SU.Fields).ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & CType(SU.NgLaneFrom.beKey, SU.Fields).ToString, SqlDbType.Int, 10, ParameterDirection.Input, _
            False, 0, 0, CType(SU.NgLaneFrom.beKey, SU.Fields).ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & CType(SU.NgLaneTo.nglDept, SU.Fields).ToString, SqlDbType.Int, 10, ParameterDirection.Input, _
                   False, 0, 0, CType(SU.NgLaneTo.nglDept, SU.Fields).ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & CType(SU.NgLaneTo.Version, SU.Fields).ToString, SqlDbType.Int, 10, ParameterDirection.Input, _
                     False, 0, 0, CType(SU.NgLaneTo.Version, SU.Fields).ToString, DataRowVersion.Original, Nothing))

                .Parameters.Add(New SqlParameter("@Original_" & CType(SU.NgLaneTo.DateTimeStamp, SU.Fields).ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, _
                    False, 0, 0, CType(SU.NgLaneTo.DateTimeStamp, SU.Fields).ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, _
                    False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

            With d
                .Connection = cn
                .Transaction = tn
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Delete.NgLanesTo.ToString
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & CType(SU.NgLaneTo.nglKey, SU.Fields).ToString, SqlDbType.Int, 10, ParameterDirection.Input, _
                    False, 0, 0, CType(SU.NgLaneTo.nglKey, SU.Fields).ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & CType(SU.NgLaneTo.Version, SU.Fields).ToString, SqlDbType.Int, 10, ParameterDirection.Input, _
                                     False, 0, 0, CType(SU.NgLaneTo.Version, SU.Fields).ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & CType(SU.NgLaneTo.DateTimeStamp, SU.Fields).ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, _
                    False, 0, 0, CType(SU.NgLaneTo.DateTimeStamp, SU.Fields).ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, _
                    False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With
            ' Runs DataClearNulls over the nglDept column before the NgLanesTo rows are sent.
            DataClearNulls(ds, SU.Tables.NgLanesTo.ToString, CType(SU.NgLaneTo.nglDept, SU.Fields).ToString())
            SqlHelper.UpdateDataset(u, d, i, ds, SU.Tables.NgLanesTo.ToString, False)

            ' Commits only after all three tables have been sent without an exception.
            If Not tn Is Nothing Then tn.Commit()
            ' Runs only after the commit. On failure the Catch path skips it, so the DataSet keeps
            ' its pending row states, including deletions marked above, and the same ds can be
            ' saved again.
            ds.AcceptChanges()

        Catch x As Exception
            ' Turns the exception into the error result returned to the caller.
            result = SystemExceptionMessage(x)
            If Not tn Is Nothing Then
                ' Undoes every header and child write made so far in this call.
                tn.Rollback()
            End If
        Finally
            ' Runs on both the success and failure paths, closing the connection only if it is
            ' still open, before disposing it.
            If Not cn Is Nothing AndAlso cn.State <> ConnectionState.Closed Then cn.Close()
            cn.Dispose()
        End Try

        ' Returns either the initial success value or the error result set in the Catch block.
        Return result

    End Function


End Class
