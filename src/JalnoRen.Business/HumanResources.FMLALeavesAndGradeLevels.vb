' Saves edited DataSet rows for employee leave records and for grade levels back to SQL Server
' through stored procedures. Each save function opens its own connection, starts one transaction,
' attaches insert, update and delete commands to it, and hands them with the DataSet to
' SqlHelper.UpdateDataset. The leave save also passes the same commands, connection and
' transaction to HrMiscelleaneousPaymentsProcs and then writes the EmployeeLeaveHours table, so
' both tables commit or roll back together. Errors are turned into an UpdateResults through
' SystemExceptionMessage instead of being rethrown, and the connection is closed and disposed on
' every path.
Imports ActiveReports
Imports System.Data.SqlClient
Imports NortaNix.SU
Imports EVDEREL
Imports NortaNix.StringFunctions
Imports NortaNix

Partial Public Class HumanResources
	Inherits SasBusiness

#Region "HrFMLALeavesSave"
  ''' <summary>
  ''' Writes the first table of ds, and also the EmployeeLeaveHours table when ds holds more than
  ''' one table and the first has rows, all inside one transaction; the caller learns of success or
  ''' failure from the returned UpdateResults rather than from an exception.
  ''' </summary>
  Private Function HrFMLALeavesSave(ByVal ds As DataSet) As UpdateResults
    Dim cn As New SqlConnection(ConnectionString)
    Dim tn As SqlTransaction = Nothing
    Dim inscmd As New SqlCommand
    Dim updcmd As New SqlCommand
    Dim delcmd As New SqlCommand

    ' The result starts as UpdateResults(0, "") and is replaced only in the catch block, so the
    ' caller gets this value back whenever no exception was raised.
    HrFMLALeavesSave = New UpdateResults(0, "")

    Try
      ' The connection and transaction are set up before the commands here, so each command can
      ' take tn when it is built; SqlClient requires every command on a connection with an open
      ' local transaction to carry that transaction.
      cn.Open()
      tn = cn.BeginTransaction

      With inscmd
        .Connection = cn
        .Transaction = tn
        .CommandType = CommandType.StoredProcedure
        .CommandText = Procedures.HrEmployeeLeaveInsert.ToString
        ' SqlParameter arguments run name, type, size, direction, nullable, precision, scale,
        ' source column, row version and value; the source column names the DataColumn whose value
        ' is bound for each row written, and the return value parameter receives the procedure's
        ' return code.
        .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" & Fields.EmployeeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.EmployeeKey.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" & Fields.UserKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.UserKey.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" & Fields.AnnualLeaveHours.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.AnnualLeaveHours.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" & Fields.SickLeaveHours.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.SickLeaveHours.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" & Fields.EventOn.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, 0, 0, Fields.EventOn.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" & Fields.DateCurrentYear.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, 0, 0, Fields.DateCurrentYear.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" & Fields.DateInitialEmployment.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, 0, 0, Fields.DateInitialEmployment.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" & Fields.DateRetirement.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, 0, 0, Fields.DateRetirement.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" & Fields.DateFmlaEligibility.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, 0, 0, Fields.DateFmlaEligibility.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" & Fields.DateLeaveStart.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, 0, 0, Fields.DateLeaveStart.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" & Fields.DateReturnToWork.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, 0, 0, Fields.DateReturnToWork.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" & Fields.Comment.ToString, SqlDbType.VarChar, 1000, ParameterDirection.Input, False, 0, 0, Fields.Comment.ToString, DataRowVersion.Current, Nothing))
        ' @CurrentUserKey has no source column, so it keeps the value
        ' SystemSettings.CurrentUserKey held when the command was built and sends that same value
        ' for every row.
        .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
      End With

      With updcmd
        .Connection = cn
        .Transaction = tn
        .CommandType = CommandType.StoredProcedure
        .CommandText = Procedures.HrEmployeeLeaveUpdate.ToString
        .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
        ' Update and delete identify the row by EmployeeLeaveKey, which the insert command never
        ' sends.
        .Parameters.Add(New SqlParameter("@" & Fields.EmployeeLeaveKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.EmployeeLeaveKey.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" & Fields.EmployeeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.EmployeeKey.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" & Fields.UserKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.UserKey.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" & Fields.AnnualLeaveHours.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.AnnualLeaveHours.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" & Fields.SickLeaveHours.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.SickLeaveHours.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" & Fields.EventOn.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, 0, 0, Fields.EventOn.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" & Fields.DateCurrentYear.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, 0, 0, Fields.DateCurrentYear.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" & Fields.DateInitialEmployment.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, 0, 0, Fields.DateInitialEmployment.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" & Fields.DateRetirement.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, 0, 0, Fields.DateRetirement.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" & Fields.DateFmlaEligibility.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, 0, 0, Fields.DateFmlaEligibility.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" & Fields.DateLeaveStart.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, 0, 0, Fields.DateLeaveStart.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" & Fields.DateReturnToWork.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, 0, 0, Fields.DateReturnToWork.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" & Fields.Comment.ToString, SqlDbType.VarChar, 1000, ParameterDirection.Input, False, 0, 0, Fields.Comment.ToString, DataRowVersion.Current, Nothing))
        ' The Original_ parameters bind the row's Original version, so an edited row sends
        ' ListItemKey and DateCreated as they were when loaded, not as edited.
        .Parameters.Add(New SqlParameter("@Original_" & Fields.ListItemKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.ListItemKey.ToString, DataRowVersion.Original, Nothing))
        .Parameters.Add(New SqlParameter("@Original_" & Fields.DateCreated.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, 0, 0, Fields.DateCreated.ToString, DataRowVersion.Original, Nothing))
        .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
      End With

      With delcmd
        .Connection = cn
        .Transaction = tn
        .CommandType = CommandType.StoredProcedure
        .CommandText = Procedures.HrEmployeeLeaveDelete.ToString
        .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" & Fields.EmployeeLeaveKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.EmployeeLeaveKey.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@Original_" & Fields.ListItemKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.ListItemKey.ToString, DataRowVersion.Original, Nothing))
        .Parameters.Add(New SqlParameter("@Original_" & Fields.DateCreated.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, 0, 0, Fields.DateCreated.ToString, DataRowVersion.Original, Nothing))
        .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
      End With

      ' The first table is saved before anything else, and the leave key passed below is read from
      ' ds only after this call returns.
      SqlHelper.UpdateDataset(inscmd, delcmd, updcmd, ds, ds.Tables(0).TableName)

      ' Both conditions must hold: with a single table, or with no leave rows in the first table,
      ' the hours table is not written.
      If ds.Tables.Count > 1 AndAlso ds.Tables(0).Rows.Count > 0 Then
        ' HrMiscelleaneousPaymentsProcs receives the same three command objects with the open
        ' connection and transaction, plus the EmployeeLeaveKey that EVDERELNumbers.IntegerValue
        ' reads from ds; what the commands run for the EmployeeLeaveHours table depends on that
        ' call.
        HrMiscelleaneousPaymentsProcs(inscmd, updcmd, delcmd, cn, tn, 0, 0, EVDEREL.EVDERELNumbers.IntegerValue(ds, Fields.EmployeeLeaveKey.ToString), 0, 0)
        ' Writes EmployeeLeaveHours under the same transaction, so a failure here also rolls back
        ' the leave rows saved above.
        SqlHelper.UpdateDataset(inscmd, delcmd, updcmd, ds, Tables.EmployeeLeaveHours.ToString)
      End If

      ' The commit is reached only when every save above finished without an exception.
      If Not tn Is Nothing Then
        tn.Commit()
      End If

    Catch ex As Exception
      ' Any exception, from opening the connection through the last save, becomes the returned
      ' result; the rollback undoes every row already written in this call.
      HrFMLALeavesSave = SystemExceptionMessage(ex)

      If Not tn Is Nothing Then
        tn.Rollback()
      End If
    Finally
      ' Runs on success and failure alike; the state check skips Close when Open never succeeded,
      ' and Dispose follows in either case.
      If Not cn Is Nothing AndAlso Not cn.State = ConnectionState.Closed Then
        cn.Close()
      End If
      cn.Dispose()
    End Try
  End Function
#End Region

#Region "HrGradeLevelsSave"
  ''' <summary>
  ''' Saves the grade-level rows in one transaction, so a failing row undoes the rows saved
  ''' before it.
  ''' </summary>
  Private Function HrGradeLevelsSave(ByVal ds As DataSet) As UpdateResults
    Dim cn As New SqlConnection(ConnectionString)
    Dim tn As SqlTransaction = Nothing
    Dim inscmd As New SqlCommand
    Dim updcmd As New SqlCommand
    Dim delcmd As New SqlCommand

    HrGradeLevelsSave = New UpdateResults(0, "")

    Try
      ' Unlike the leave save, the commands are built before the connection opens, so at this
      ' point tn is still Nothing and the Transaction set here is empty.
      With inscmd
        .Connection = cn
        .Transaction = tn
        .CommandType = CommandType.StoredProcedure
        .CommandText = Procedures.HrGradeLevelInsert.ToString
        .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" & Fields.GradeLevelCode.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, 0, 0, Fields.GradeLevelCode.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" & Fields.GradeLevelDescription.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, 0, 0, Fields.GradeLevelDescription.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
      End With

      With updcmd
        .Connection = cn
        .Transaction = tn
        .CommandType = CommandType.StoredProcedure
        .CommandText = Procedures.HrGradeLevelUpdate.ToString
        .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
        ' Update and delete name the row by GradeLevelKey; insert does not send it.
        .Parameters.Add(New SqlParameter("@" & Fields.GradeLevelKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.GradeLevelKey.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" & Fields.GradeLevelCode.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, 0, 0, Fields.GradeLevelCode.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" & Fields.GradeLevelDescription.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, 0, 0, Fields.GradeLevelDescription.ToString, DataRowVersion.Current, Nothing))
        ' As in the leave save, these two parameters take the row's Original version rather than
        ' its edited values.
        .Parameters.Add(New SqlParameter("@Original_" & Fields.ListItemKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.ListItemKey.ToString, DataRowVersion.Original, Nothing))
        .Parameters.Add(New SqlParameter("@Original_" & Fields.DateCreated.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, 0, 0, Fields.DateCreated.ToString, DataRowVersion.Original, Nothing))
        ' Fixed at build time, so every row is sent with the same current user key.
        .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
      End With

      With delcmd
        .Connection = cn
        .Transaction = tn
        .CommandType = CommandType.StoredProcedure
        .CommandText = Procedures.HrGradeLevelDelete.ToString
        .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" & Fields.GradeLevelKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.GradeLevelKey.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@Original_" & Fields.ListItemKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.ListItemKey.ToString, DataRowVersion.Original, Nothing))
        .Parameters.Add(New SqlParameter("@Original_" & Fields.DateCreated.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, 0, 0, Fields.DateCreated.ToString, DataRowVersion.Original, Nothing))
        .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
      End With

      ' The transaction begins only now, so it must be assigned to each command again; without
      ' these assignments the commands would still hold Nothing and SqlClient would reject them on
      ' a connection with an open transaction.
      cn.Open()
      tn = cn.BeginTransaction
      inscmd.Transaction = tn
      updcmd.Transaction = tn
      delcmd.Transaction = tn

      ' Only the first table of ds is saved; any other tables in the DataSet are left untouched.
      SqlHelper.UpdateDataset(inscmd, delcmd, updcmd, ds, ds.Tables(0).TableName)

      If Not tn Is Nothing Then
        tn.Commit()
      End If

    Catch ex As Exception
      ' If building the commands or opening the connection fails, tn is still Nothing, so only the
      ' error result is returned and there is nothing to roll back.
      HrGradeLevelsSave = SystemExceptionMessage(ex)

      If Not tn Is Nothing Then
        tn.Rollback()
      End If
    Finally
      ' The connection is released here on every path, including when Open itself threw.
      If Not cn Is Nothing AndAlso Not cn.State = ConnectionState.Closed Then
        cn.Close()
      End If
      cn.Dispose()
    End Try
  End Function
#End Region

End Class
