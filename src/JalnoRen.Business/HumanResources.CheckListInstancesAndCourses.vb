' Saves human-resources checklist instances, their task instances and courses to SQL Server
' through stored procedures. Each save method opens its own connection and transaction, builds
' insert, update and delete commands whose parameters are bound to row columns, and hands them
' with the DataSet to SqlHelper.UpdateDataset. It then commits, or on any exception rolls back and
' returns the error as an UpdateResults. HrCheckListTaskInstancesProcs builds the task-instance
' commands both for the standalone task save and for the checklist save, which reuses it inside
' its own transaction after writing the parent rows. It takes the commands ByRef and replaces
' them, so a caller must finish with its earlier commands before calling it.
Option Explicit On
Imports NortaNix
Imports System.Data.SqlClient
Imports EVDEREL
Imports JalnoRen.Data
Imports JalnoRen.Interfaces

Partial Public Class HumanResources
    Inherits SasBusiness

#Region "Procedures"


    ''' <summary>
    ''' Writes the checklist instance rows in the first table, then the rows of the table named
    ''' CheckListTaskInstances, all in one transaction so parent and child changes commit or roll
    ''' back together. The child table is written only when the DataSet holds more than one table
    ''' and the first table has at least one row. Returns UpdateResults(0, "") on success or the
    ''' converted exception otherwise.
    ''' </summary>
    Private Function HrCheckListInstancesSave(ds As DataSet) As UpdateResults

        ' The connection is created and owned here, and the Finally block closes and disposes it
        ' whatever the outcome.
        Dim cn As SqlConnection = New SqlConnection(ConnectionString)
        Dim ResultsInfo = New UpdateResults(0, "")
        Dim insert As New SqlCommand
        Dim update As New SqlCommand
        Dim delete As New SqlCommand

        Dim trans As SqlTransaction = Nothing

        Try
            cn.Open()

            ' One transaction spans the checklist rows and their task rows. Every command below is
            ' enlisted in it, because a command on a connection with a pending local transaction
            ' must carry that transaction or it fails.
            trans = cn.BeginTransaction

            With insert
                .Connection = cn
                .Transaction = trans
                .CommandType = CommandType.StoredProcedure
                ' After the return value, each parameter names a source column, so the row being
                ' written supplies its value. Each parameter name is the field name prefixed with
                ' @ and has to match the stored procedure's parameter names.
                .CommandText = SU.Procedures.Insert.CheckListInstancesInsert.ToString
                ' Receives the procedure's return code. It has no source column, so no row value
                ' feeds it.
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.PersonKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PersonKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.CheckListKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.CheckListKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.CheckListName.ToString, SqlDbType.VarChar, 50, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.CheckListName.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.CheckListComments.ToString, SqlDbType.VarChar, 1000, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.CheckListComments.ToString, DataRowVersion.Current, Nothing))
                ' The user key is fixed when the command is built rather than read from rows, so
                ' every row written in this call carries the same user key.
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

            With update
                .Connection = cn
                .Transaction = trans
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Update.CheckListInstancesUpdate.ToString
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.CheckListInstanceKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.CheckListInstanceKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.PersonKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PersonKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.CheckListKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.CheckListKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.CheckListName.ToString, SqlDbType.VarChar, 50, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.CheckListName.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.CheckListComments.ToString, SqlDbType.VarChar, 1000, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.CheckListComments.ToString, DataRowVersion.Current, Nothing))
                ' Original-version parameters send the values the row held before its unaccepted
                ' edits. The procedure therefore receives the loaded PrimaryKey and
                ' ModificationLog even if the caller changed them in the DataSet.
                .Parameters.Add(New SqlParameter("@Original_" + SU.Fields.PrimaryKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PrimaryKey.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" + SU.Fields.ModificationLog.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ModificationLog.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

            ' Delete sends the current CheckListInstanceKey together with the original PrimaryKey
            ' and ModificationLog, the same pair the update uses.
            With delete
                .Connection = cn
                .Transaction = trans
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Delete.CheckListInstancesDelete.ToString
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.CheckListInstanceKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.CheckListInstanceKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" + SU.Fields.PrimaryKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PrimaryKey.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" + SU.Fields.ModificationLog.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ModificationLog.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

            ' Parent rows must be written first, because HrCheckListTaskInstancesProcs below
            ' overwrites these three variables. UpdateDataset takes its commands in the order
            ' insert, delete, update, which differs from the Procs signature.
            SqlHelper.UpdateDataset(insert, delete, update, ds, ds.Tables(0).TableName)

            '== Check for children
            If ds.Tables.Count > 1 AndAlso ds.Tables(0).Rows.Count > 0 Then
                '== Insert of a Check List always inserts related Task Instances.
                HrCheckListTaskInstancesProcs(insert, update, delete, cn, trans, EVDEREL.EVDERELNumbers.IntegerValue(ds.Tables(0).Rows(0), SU.Fields.CheckListInstanceKey.ToString))
                ' Runs the newly built task-instance commands against the child table, which is
                ' found by name rather than by index. The parent key was read from Rows(0) only,
                ' after the parent write, so every newly inserted task row is tied to that first
                ' instance. For example, a key of 57 sends @CheckListInstanceKey = 57 on each
                ' insert whatever the row's own column holds, and a key of 0 or less makes each
                ' row use its own column.
                SqlHelper.UpdateDataset(insert, delete, update, ds, SU.Tables.CheckListTaskInstances.ToString)
            End If

            ' Commits only after both tables are written, so a failure in the child write also
            ' undoes the parent changes.
            If Not trans Is Nothing Then trans.Commit()

        Catch ex As Exception

            ' Exceptions are not rethrown, so the caller learns of a failure only through the
            ' returned UpdateResults.
            ResultsInfo = SystemExceptionMessage(ex)

            ' trans stays Nothing when Open or BeginTransaction threw, and then there is nothing
            ' to roll back.
            If Not trans Is Nothing Then trans.Rollback()

        Finally

            If Not cn Is Nothing Then
                ' When Open failed, the state is already Closed and only Dispose runs.
                If Not cn.State = ConnectionState.Closed Then cn.Close()
            End If
            cn.Dispose()

        End Try

        ' Still the initial UpdateResults(0, "") unless the Catch block replaced it.
        Return ResultsInfo
    End Function
    ''' <summary>
    ''' Saves task instances in one transaction, so a failure part way leaves none of the rows
    ''' saved.
    ''' </summary>
    Private Function HrCheckListTaskInstancesSave(ds As DataSet) As UpdateResults

        Dim cn As SqlConnection = New SqlConnection(ConnectionString)
        Dim ResultsInfo = New UpdateResults(0, "")
        Dim insert As New SqlCommand
        Dim update As New SqlCommand
        Dim delete As New SqlCommand

        Dim trans As SqlTransaction = Nothing

        Try
            cn.Open()
            trans = cn.BeginTransaction
            ' Passing 0 makes the insert take each task row's own CheckListInstanceKey.
            Call HrCheckListTaskInstancesProcs(insert, update, delete, cn, trans, 0)
            ' Here the task rows must be in the first table, whereas HrCheckListInstancesSave
            ' looks them up by the CheckListTaskInstances name. The commands passed are the ones
            ' the Procs call built, since it replaced these variables through ByRef.
            SqlHelper.UpdateDataset(insert, delete, update, ds, ds.Tables(0).TableName)

            If Not trans Is Nothing Then trans.Commit()

        Catch ex As Exception

            ResultsInfo = SystemExceptionMessage(ex)

            If Not trans Is Nothing Then trans.Rollback()

        Finally

            If Not cn Is Nothing Then
                If Not cn.State = ConnectionState.Closed Then cn.Close()
            End If
            cn.Dispose()

        End Try

        Return ResultsInfo
    End Function
    ''' <summary>
    ''' Builds, but does not run, the task-instance insert, update and delete commands on the
    ''' caller's connection and transaction, so they commit or roll back with the caller's other
    ''' work. The three command arguments are ByRef and reassigned, while the connection and
    ''' transaction are only read. A CheckListInstanceKey greater than 0 fixes the parent key for
    ''' inserts, and 0 or less binds it to each row.
    ''' </summary>
    Private Sub HrCheckListTaskInstancesProcs(ByRef comInsert As SqlCommand, ByRef comUpdate As SqlCommand, ByRef comDelete As SqlCommand, ByRef cnMain As SqlConnection, ByRef trans As SqlTransaction, ByVal CheckListInstanceKey As Integer)

        ' Whatever command objects the caller passed are dropped from its variables here, so their
        ' texts and parameters play no further part.
        comInsert = New SqlCommand
        comUpdate = New SqlCommand
        comDelete = New SqlCommand

        With comInsert
            .Connection = cnMain
            .Transaction = trans
            .CommandType = CommandType.StoredProcedure
            .CommandText = SU.Procedures.Insert.CheckListTaskInstancesInsert.ToString
            .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
            If CheckListInstanceKey > 0 Then
                ' This parameter has a fixed value and no source column. Its type is inferred from
                ' the Integer, and every inserted row sends this same key.
                .Parameters.Add(New SqlParameter("@" & SU.Fields.CheckListInstanceKey.ToString, CheckListInstanceKey))
            Else
                ' Otherwise the key comes from each row's current CheckListInstanceKey column,
                ' which is the path HrCheckListTaskInstancesSave takes by passing 0.
                .Parameters.Add(New SqlParameter("@" & SU.Fields.CheckListInstanceKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.CheckListInstanceKey.ToString, DataRowVersion.Current, Nothing))
            End If
            .Parameters.Add(New SqlParameter("@" & SU.Fields.TaskKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.TaskKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.ReminderBeforeNumber.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ReminderBeforeNumber.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.DueDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.DueDate.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.IsComplete.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.IsComplete.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            ' Unlike the checklist insert, the task insert also sends the row's current PrimaryKey
            ' and ModificationLog as plain inputs.
            .Parameters.Add(New SqlParameter("@" + SU.Fields.PrimaryKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PrimaryKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" + SU.Fields.ModificationLog.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ModificationLog.ToString, DataRowVersion.Current, Nothing))
        End With
        With comUpdate
            .Connection = cnMain
            .Transaction = trans
            .CommandType = CommandType.StoredProcedure
            .CommandText = SU.Procedures.Update.CheckListTaskInstancesUpdate.ToString
            .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
            ' Updates always take CheckListInstanceKey from the row and never from the fixed key,
            ' so only new rows are tied to the key passed in.
            .Parameters.Add(New SqlParameter("@" & SU.Fields.CheckListTaskInstanceKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.CheckListTaskInstanceKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.CheckListInstanceKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.CheckListInstanceKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.TaskKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.TaskKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.ReminderBeforeNumber.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ReminderBeforeNumber.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.DueDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.DueDate.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.IsComplete.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.IsComplete.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.PrimaryKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PrimaryKey.ToString, DataRowVersion.Original, Nothing))
            ' This parameter is DateTime, which keeps time to about 3 ms. The delete and the
            ' checklist commands use SmallDateTime, which keeps whole minutes.
            .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.ModificationLog.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ModificationLog.ToString, DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
        End With
        With comDelete
            .Connection = cnMain
            .Transaction = trans
            .CommandType = CommandType.StoredProcedure
            .CommandText = SU.Procedures.Delete.CheckListTaskInstancesDelete.ToString
            .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
            ' Delete identifies the row by its CheckListTaskInstanceKey and, like the update, also
            ' sends the original PrimaryKey and ModificationLog.
            .Parameters.Add(New SqlParameter("@" & SU.Fields.CheckListTaskInstanceKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.CheckListTaskInstanceKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.PrimaryKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PrimaryKey.ToString, DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.ModificationLog.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ModificationLog.ToString, DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
        End With


    End Sub
    ''' <summary>
    ''' Saves courses in one transaction, in the same way as HrCheckListTaskInstancesSave.
    ''' A failure leaves none of the rows saved, and the error is returned rather than thrown.
    ''' </summary>
    Private Function HrCoursesSave(ds As DataSet) As UpdateResults

        Dim cn As SqlConnection = New SqlConnection(ConnectionString)
        Dim ResultsInfo = New UpdateResults(0, "")
        Dim insert As New SqlCommand
        Dim update As New SqlCommand
        Dim delete As New SqlCommand

        Dim trans As SqlTransaction = Nothing

        Try
            cn.Open()
            ' Every course command has to run inside this transaction so that the Commit or
            ' Rollback below covers all rows.
            trans = cn.BeginTransaction
            ' 0 is the same no-fixed-key argument used for task instances.
            Call HrCoursesProcs(insert, update, delete, cn, trans, 0)
            ' Courses are read from the first table, using the command variables as they stand
            ' after the HrCoursesProcs call.
            SqlHelper.UpdateDataset(insert, delete, update, ds, ds.Tables(0).TableName)

            If Not trans Is Nothing Then trans.Commit()

        Catch ex As Exception

            ResultsInfo = SystemExceptionMessage(ex)

            ' As in the other saves, rollback is skipped when the transaction was never begun.
            If Not trans Is Nothing Then trans.Rollback()

        Finally

            If Not cn Is Nothing Then
                If Not cn.State = ConnectionState.Closed Then cn.Close()
            End If
            cn.Dispose()

        End Try

        ' Carries either the initial success value or the converted exception, and is never
        ' Nothing.
        Return ResultsInfo
    End Function



#End Region

End Class
