' Saves HR course types, with their Courses child rows, and departments from a DataSet to SQL
' Server through stored procedures, each save running in one transaction. Each save builds insert,
' update and delete commands whose parameters are bound to DataSet columns, and hands them with a
' table to SqlHelper.UpdateDataset. Every command also sends the current user's key, and the
' update and delete commands send the CurrentUserKey and LastTouch values the row had when loaded.
' The course-type save then has HrCoursesProcs replace its three commands in place with course
' commands and sends the Courses table on the same connection and transaction. Any exception
' becomes the returned UpdateResults through SystemExceptionMessage and rolls the transaction
' back, and the connection is closed and disposed either way.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Data.SqlDbType
Imports System.Data.DataSet
Imports NortaNix
Imports JalnoRen.Data
Imports JalnoRen.Interfaces
Imports SasBaseClasses
Imports JalnoRen.Controls
Imports EVDEREL


Partial Public Class HumanResources
    Inherits SasBusiness

#Region " HR Course Types "

    ''' <summary>
    ''' Sends the DataSet's first table and, when the DataSet has more than one table, the Courses
    ''' table, both inside one transaction; the result stays UpdateResults(0, "") unless an
    ''' exception occurs.
    ''' </summary>
    Private Function HrCourseTypesSave(ByVal ds As DataSet) As UpdateResults
        ' 09/15/06 TASK: 705 added properties for both master and child tables
        ' Task # 511 Added entity to this form and all referencing forms 
        ' This form now has a child table too

        Dim cn As New SqlConnection(ConnectionString)
        ' ctrus, ctrns and ctrds hold the update, insert and delete commands; because
        ' HrCoursesProcs takes them ByRef, after that call they refer to the course commands
        ' instead.
        Dim ctrus As SqlCommand
        Dim ctrns As SqlCommand
        Dim ctrds As SqlCommand
        ' Starts as Nothing so the Catch can tell whether a transaction was begun; if cn.Open
        ' throws, there is nothing to roll back.
        Dim local_trans As SqlTransaction = Nothing
        Dim UpdateResults As New UpdateResults(0, "")

        ctrns = New SqlCommand
        ctrus = New SqlCommand
        ctrds = New SqlCommand

        Try
            ' Here the transaction is begun before the commands are built, so each With block can
            ' attach it directly; the department save builds first and attaches afterwards.
            cn.Open()
            local_trans = cn.BeginTransaction()

            With ctrns
                .Connection = cn
                .Transaction = local_trans
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Insert.HrCourseTypesInsert.ToString

                ' Receives the stored procedure's return code.
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                ' Each input names its DataSet column as source column with
                ' DataRowVersion.Current, so the value is read from the row being saved; the
                ' VarChar size caps the text sent, e.g. a 12-character abbreviation goes out as
                ' its first 10 characters.
                .Parameters.Add(New SqlParameter("@" & SU.Fields.CoursetypesAb.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.CoursetypesAb.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.CoursetypesDesc.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, 0, 0, SU.Fields.CoursetypesDesc.ToString, DataRowVersion.Current, Nothing))

                '@CurrentUserKey
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))

            End With

            ' CurrentUserKey and LastTouch are bound with DataRowVersion.Original, so the
            ' procedure receives them as they were when the row was loaded rather than any edited
            ' value; @CurrentUserKey has an empty source column and the fixed value
            ' SystemSettings.CurrentUserKey, so every row sent carries the same user key.
            With ctrus
                .Connection = cn
                .Transaction = local_trans
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Update.HrCourseTypesUpdate.ToString

                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                ' The key is taken from the row here; the insert command sends no key.
                .Parameters.Add(New SqlParameter("@" & SU.Fields.CoursetypeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.CoursetypeKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.CoursetypesAb.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.CoursetypesAb.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.CoursetypesDesc.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, 0, 0, SU.Fields.CoursetypesDesc.ToString, DataRowVersion.Current, Nothing))

                '@Original_CurrentUserKey
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.CurrentUserKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.CurrentUserKey.ToString, DataRowVersion.Original, Nothing))

                '@Original_LastTouch
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.LastTouch.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, 0, 0, SU.Fields.LastTouch.ToString, DataRowVersion.Original, Nothing))

                '@CurrentUserKey
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))

            End With

            ' Deletes send the key together with the loaded CurrentUserKey and LastTouch values
            ' and the current user's key.
            With ctrds
                .Connection = cn
                .Transaction = local_trans
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Delete.HrCourseTypesDelete.ToString

                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.CoursetypeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.CoursetypeKey.ToString, DataRowVersion.Current, Nothing))

                '@Original_CurrentUserKey
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.CurrentUserKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.CurrentUserKey.ToString, DataRowVersion.Original, Nothing))

                '@Original_LastTouch
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.LastTouch.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, 0, 0, SU.Fields.LastTouch.ToString, DataRowVersion.Original, Nothing))

                '@CurrentUserKey
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

            ' Commands are passed in the order insert, delete, update, which differs from the
            ' order they were built.
            SqlHelper.UpdateDataset(ctrns, ctrds, ctrus, ds, ds.Tables(0).TableName, False)

            ' update the child dataset (if exists)
            ' Task # 511 Added entity to this form and all referencing forms 
            ' This form now has a child table too
            If ds.Tables.Count > 1 Then
                ' Rows(0) would throw on an empty table. Only the first row's key is read, so with
                ' key 7 in the first course-type row, every newly inserted course is sent with 7
                ' even when several course-type rows are present.
                If ds.Tables(0).Rows.Count > 0 Then
                    ' Passing ctrns, ctrus and ctrds ByRef lets HrCoursesProcs swap in the course
                    ' commands that the next UpdateDataset uses; the key is read after the
                    ' course-type table was sent, so it is whatever that update left in the row.
                    HrCoursesProcs(ctrns, ctrus, ctrds, cn, local_trans, EVDEREL.EVDERELNumbers.IntegerValue(ds.Tables(0).Rows(0), SU.Fields.CoursetypeKey.ToString))
                    ' DataClearNulls runs on the Courses description column before those rows are
                    ' sent, so whatever it changes goes out in this same transaction.
                    DataClearNulls(ds, SU.Tables.Courses.ToString, SU.Fields.CoursesDesc.ToString)
                    ' The Courses table is looked up by name, not by position; its commands carry
                    ' cn and local_trans from HrCoursesProcs, so they run in the parent's
                    ' transaction.
                    SqlHelper.UpdateDataset(ctrns, ctrds, ctrus, ds, SU.Tables.Courses.ToString, False)
                End If
            End If

            ' Marks every row in both tables unchanged, so a later save of the same DataSet does
            ' not resend rows written here.
            ds.AcceptChanges()

            ' Commit the transaction
            If Not local_trans Is Nothing Then
                ' Reached only after both table updates returned without throwing.
                local_trans.Commit()
            End If

        Catch expReturn As Exception
            ' The exception is not rethrown; callers learn of the failure only through the
            ' returned UpdateResults.
            UpdateResults = SystemExceptionMessage(expReturn)
            ' Rollback the transaction on error
            If Not local_trans Is Nothing Then
                ' Undoes the course-type and course changes together, since both ran in this
                ' transaction.
                local_trans.Rollback()
            End If

        Finally

            ' cn is created at its declaration, so this check always passes; Close runs only if
            ' the connection is still open.
            If Not cn Is Nothing Then

                'make sure connection is closed before returning to caller
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If

            End If

            ' Runs on success and on failure, after any commit or rollback.
            Call cn.Dispose()

        End Try

        'always return the appropriate code
        Return UpdateResults

    End Function

    ''' <summary>
    ''' Builds the Courses insert, update and delete commands on the caller's connection and
    ''' transaction and assigns them to the caller's variables; nothing is executed here, the
    ''' caller's UpdateDataset runs them.
    ''' </summary>
    Private Sub HrCoursesProcs(ByRef comInsert As SqlCommand, _
                                      ByRef comUpdate As SqlCommand, _
                                      ByRef comDelete As SqlCommand, _
                                      ByRef cnMain As SqlConnection, _
                                      ByRef trans As SqlTransaction, _
                                      ByVal CourseTypeKey As Int32)
        ' 09/15/06 TASK: 705 added properties for both master and child tables
        ' Task # 511 Added entity to this form and all referencing forms 
        ' This form now has a child table too

        comInsert = New SqlCommand
        comUpdate = New SqlCommand
        comDelete = New SqlCommand

        With comInsert
            .Connection = cnMain
            .Transaction = trans
            .CommandType = CommandType.StoredProcedure
            .CommandText = SU.Procedures.Insert.HrCoursesInsert.ToString

            .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))

            ' With a key above zero the insert gets a fixed value with no source column, e.g. 7
            ' makes every inserted course row go out with 7 regardless of its own column; with 0
            ' or less the value comes from each row's CoursetypeKey column. The two-argument
            ' SqlParameter constructor infers the Int type from the Int32 value.
            If CourseTypeKey > 0 Then
                .Parameters.Add(New SqlParameter("@" & SU.Fields.CoursetypeKey.ToString, CourseTypeKey))
            Else
                .Parameters.Add(New SqlParameter("@" & SU.Fields.CoursetypeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.CoursetypeKey.ToString, DataRowVersion.Current, Nothing))
            End If
            '@CoursesAb
            .Parameters.Add(New SqlParameter("@" & SU.Fields.CoursesAb.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.CoursesAb.ToString, DataRowVersion.Current, Nothing))

            '@CoursesDesc
            .Parameters.Add(New SqlParameter("@" & SU.Fields.CoursesDesc.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, 0, 0, SU.Fields.CoursesDesc.ToString, DataRowVersion.Current, Nothing))

            '@Notes
            .Parameters.Add(New SqlParameter("@" & SU.Fields.Notes.ToString, SqlDbType.VarChar, 1000, ParameterDirection.Input, False, 0, 0, SU.Fields.Notes.ToString, DataRowVersion.Current, Nothing))

            '@CurrentUserKey
            .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))

        End With

        ' The update always reads CoursetypeKey from the row itself, so the CourseTypeKey argument
        ' affects inserts only.
        With comUpdate
            .Connection = cnMain
            .Transaction = trans
            .CommandType = CommandType.StoredProcedure
            .CommandText = SU.Procedures.Update.HrCoursesUpdate.ToString

            .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))

            '@CoursesKey
            .Parameters.Add(New SqlParameter("@" & SU.Fields.CoursesKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.CoursesKey.ToString, DataRowVersion.Current, Nothing))

            '@CoursetypeKey
            .Parameters.Add(New SqlParameter("@" & SU.Fields.CoursetypeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.CoursetypeKey.ToString, DataRowVersion.Current, Nothing))

            '@CoursesAb
            .Parameters.Add(New SqlParameter("@" & SU.Fields.CoursesAb.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.CoursesAb.ToString, DataRowVersion.Current, Nothing))

            '@CoursesDesc
            .Parameters.Add(New SqlParameter("@" & SU.Fields.CoursesDesc.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, 0, 0, SU.Fields.CoursesDesc.ToString, DataRowVersion.Current, Nothing))

            '@Notes
            .Parameters.Add(New SqlParameter("@" & SU.Fields.Notes.ToString, SqlDbType.VarChar, 1000, ParameterDirection.Input, False, 0, 0, SU.Fields.Notes.ToString, DataRowVersion.Current, Nothing))

            '@Original_CurrentUserKey
            .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.CurrentUserKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.CurrentUserKey.ToString, DataRowVersion.Original, Nothing))

            '@Original_LastTouch
            .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.LastTouch.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, 0, 0, SU.Fields.LastTouch.ToString, DataRowVersion.Original, Nothing))

            '@CurrentUserKey
            .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))

        End With

        ' As with course types, deletes send the key with the loaded CurrentUserKey and LastTouch
        ' values and the current user's key.
        With comDelete
            .Connection = cnMain
            .Transaction = trans
            .CommandType = CommandType.StoredProcedure
            .CommandText = SU.Procedures.Delete.HrCoursesDelete.ToString

            .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))

            '@CoursesKey
            .Parameters.Add(New SqlParameter("@" & SU.Fields.CoursesKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.CoursesKey.ToString, DataRowVersion.Current, Nothing))

            '@Original_CurrentUserKey
            .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.CurrentUserKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.CurrentUserKey.ToString, DataRowVersion.Original, Nothing))

            '@Original_LastTouch
            .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.LastTouch.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, 0, 0, SU.Fields.LastTouch.ToString, DataRowVersion.Original, Nothing))

            '@CurrentUserKey
            .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))

        End With

    End Sub

#End Region

#Region " Departments "

    ''' <summary>
    ''' Sends only the DataSet's first table of departments, with no child table and no
    ''' AcceptChanges call here.
    ''' </summary>
    Private Function HrDepartmentsSave(ByVal ds As DataSet) As UpdateResults
        Dim cn As New SqlConnection(ConnectionString)
        Dim ctrus As SqlCommand
        Dim ctrns As SqlCommand
        Dim ctrds As SqlCommand
        ' Stays Nothing while the commands are built, so a failure before BeginTransaction skips
        ' the rollback in the Catch.
        Dim local_trans As SqlTransaction = Nothing
        Dim UpdateResults As New UpdateResults(0, "")

        ctrns = New SqlCommand
        ctrus = New SqlCommand
        ctrds = New SqlCommand

        Try

            With ctrns
                .Connection = cn
                ' local_trans is still Nothing at this point; the real transaction is assigned
                ' after cn.Open.
                .Transaction = local_trans
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Insert.HrDepartmentsInsert.ToString

                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.DepartmentsAb.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.DepartmentsAb.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.DepartmentsDesc.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, 0, 0, SU.Fields.DepartmentsDesc.ToString, DataRowVersion.Current, Nothing))

                '@CurrentUserKey
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))

            End With

            With ctrus
                .Connection = cn
                .Transaction = local_trans
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Update.HrDepartmentsUpdate.ToString

                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.DepartmentKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.DepartmentKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.DepartmentsAb.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.DepartmentsAb.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.DepartmentsDesc.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, 0, 0, SU.Fields.DepartmentsDesc.ToString, DataRowVersion.Current, Nothing))

                '@Original_CurrentUserKey
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.CurrentUserKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.CurrentUserKey.ToString, DataRowVersion.Original, Nothing))

                '@Original_LastTouch
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.LastTouch.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, 0, 0, SU.Fields.LastTouch.ToString, DataRowVersion.Original, Nothing))

                '@CurrentUserKey
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))

            End With

            With ctrds
                .Connection = cn
                .Transaction = local_trans
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Delete.HrDepartmentsDelete.ToString

                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.DepartmentKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.DepartmentKey.ToString, DataRowVersion.Current, Nothing))

                '@Original_CurrentUserKey
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.CurrentUserKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.CurrentUserKey.ToString, DataRowVersion.Original, Nothing))

                '@Original_LastTouch
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.LastTouch.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, 0, 0, SU.Fields.LastTouch.ToString, DataRowVersion.Original, Nothing))

                '@CurrentUserKey
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

            ' The connection is opened only after all three commands are set up, and the
            ' transaction begun on it is then given to each of them.
            cn.Open()
            local_trans = cn.BeginTransaction
            ' All three must receive it: SqlClient refuses to execute a command on a connection
            ' with a pending transaction unless the command's Transaction is that transaction.
            ctrns.Transaction = local_trans
            ctrus.Transaction = local_trans
            ctrds.Transaction = local_trans
            ' Unlike the course-type save, no final argument is passed here, so UpdateDataset uses
            ' its own default for it.
            SqlHelper.UpdateDataset(ctrns, ctrds, ctrus, ds, ds.Tables(0).TableName)

            ' Commit the transaction
            If Not local_trans Is Nothing Then
                ' Reached only if UpdateDataset returned without throwing.
                local_trans.Commit()
            End If

        Catch expReturn As Exception
            ' As in the course-type save, the exception is turned into the result and not
            ' rethrown.
            UpdateResults = SystemExceptionMessage(expReturn)
            ' Rollback the transaction on error
            If Not local_trans Is Nothing Then
                ' Skipped when the failure came before BeginTransaction.
                local_trans.Rollback()
            End If

        Finally

            If Not cn Is Nothing Then

                'make sure connection is closed before returning to caller
                If cn.State <> ConnectionState.Closed Then
                    ' Runs whether the save succeeded or failed, leaving the connection closed for
                    ' the caller.
                    cn.Close()
                End If

            End If

            ' Dispose is called every time, after any commit or rollback has run.
            Call cn.Dispose()

        End Try

        'always return the appropriate code
        Return UpdateResults

    End Function

#End Region

#Region " Faculty Courses "

#End Region

End Class
