' Saves an employee's position records from a DataSet to SQL Server through stored procedures,
' using one connection and one transaction. HrEmployeePositionsSave opens the connection and
' transaction, then has HrPositionEmployeesProcs build the insert, update and delete commands for
' the first table, and writes that table. It then builds a second command set in place and writes
' the HrPositionEmployees table with it. Both writes share the same transaction, so they are
' committed together or rolled back together. Errors are not thrown to the caller; they come back
' in the returned UpdateResults.
Imports System.Data.SqlClient
Imports JalnoRen.Data
Imports JalnoRen.SasBase
Imports EVDEREL
Imports NortaNix
Imports JalnoRen.Interfaces


Partial Public Class HumanResources
  Inherits SasBusiness

#Region " Private Methods "
  ''' <summary>
  ''' Returns UpdateResults(0, "") when both tables are written and committed. On any exception,
  ''' including ds having no tables, the transaction is rolled back and the result comes from
  ''' SystemExceptionMessage.
  ''' </summary>
  Private Function HrEmployeePositionsSave(ByVal ds As DataSet) As NortaNix.UpdateResults
    ' The connection is owned by this method and is closed and disposed in Finally, whatever the
    ' outcome.
    Dim cnMain As New SqlConnection(Me.ConnectionString)
    ' HrPositionEmployeesProcs receives these three commands ByRef and replaces them, so these
    ' first instances are never given parameters or executed.
    Dim comInsert As New SqlCommand
    Dim comUpdate As New SqlCommand
    Dim comDelete As New SqlCommand
    ' Starts as Nothing so that the Commit and Rollback checks skip it when Open or
    ' BeginTransaction fails.
    Dim trans As SqlTransaction = Nothing
    Dim sqlException As System.Exception
    ' Default success result; only the Catch block replaces it.
    Dim results As New UpdateResults(0, "")

    Try
      cnMain.Open()
      ' start the Transaction
      trans = cnMain.BeginTransaction()

      ' Applied to the first table's StartDate column before any of its rows are sent, so whatever
      ' it changes in that column is what the procedures receive.
      DataClearNulls(ds, ds.Tables(0).TableName, SU.Fields.StartDate.ToString)

      ' *** temporary switch - 2/1/2005

      Me.HrPositionEmployeesProcs(comInsert, comUpdate, comDelete, cnMain, trans, EVDERELNumbers.IntegerValue(ds, SU.Fields.EmployeeKey.ToString), 0)
      ' The commands just built fix EmployeeKey to the value read from ds when it is above zero,
      ' and pass PositionKey 0, so each row's own PositionKey column is used. UpdateDataset takes
      ' insert, delete, update in that order, which differs from the order in the
      ' HrPositionEmployeesProcs signature.
      SqlHelper.UpdateDataset(comInsert, comDelete, comUpdate, ds, ds.Tables(0).TableName)

      ' *** Historical code
      comInsert = New SqlCommand()
      ' New commands are needed so the parameters below are not added to collections already
      ' filled for the first table, which would duplicate parameter names.
      comUpdate = New SqlCommand()
      comDelete = New SqlCommand()

      ' *** ===========================================================================
      ' *** HrPositionEmployees
      ' *** ===========================================================================
      With comInsert
        ' Every command in this set uses the open connection and its pending transaction;
        ' SqlClient refuses to execute a command on that connection unless its Transaction is set
        ' to that transaction.
        .Connection = cnMain
        .Transaction = trans
        .CommandType = CommandType.StoredProcedure
        .CommandText = SU.Procedures.Insert.HrEmployeePositionsInsert.ToString
        ' @RETURN_VALUE receives the procedure's return code. This method never reads it.
        .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
        ' Each column-mapped parameter reads the row column named by its source column, Current
        ' version, so these field names must match the columns of the table being written.
        .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeePositionKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeePositionKey.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" & SU.Fields.PositionEmployeeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PositionEmployeeKey.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" & SU.Fields.HrEmployeeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.HrEmployeeKey.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" & SU.Fields.HrPositionEmployeeID.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.HrPositionEmployeeID.ToString, DataRowVersion.Current, Nothing))
        ' SqlDbType.Date sends only the date part of the value.
        .Parameters.Add(New SqlParameter("@" & SU.Fields.EffectiveDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EffectiveDate.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" & SU.Fields.Description.ToString, SqlDbType.VarChar, 1000, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Description.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" & SU.Fields.Notes.ToString, SqlDbType.VarChar, 1000, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Notes.ToString, DataRowVersion.Current, Nothing))
        ' @CurrentUserKey has no source column, so every row is sent the value
        ' SystemSettings.CurrentUserKey held when this command was built.
        .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
      End With
      With comUpdate
        .Connection = cnMain
        .Transaction = trans
        .CommandType = CommandType.StoredProcedure
        .CommandText = SU.Procedures.Update.HrEmployeePositionsUpdate.ToString
        .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
        ' Unlike the insert, the update and delete commands take EmployeePositionID as their
        ' leading key parameter.
        .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeePositionID.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeePositionID.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeePositionKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeePositionKey.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" & SU.Fields.PositionEmployeeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PositionEmployeeKey.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" & SU.Fields.HrEmployeeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.HrEmployeeKey.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" & SU.Fields.HrPositionEmployeeID.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.HrPositionEmployeeID.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" & SU.Fields.EffectiveDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EffectiveDate.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" & SU.Fields.Description.ToString, SqlDbType.VarChar, 1000, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Description.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" & SU.Fields.Notes.ToString, SqlDbType.VarChar, 1000, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Notes.ToString, DataRowVersion.Current, Nothing))
        ' The Original_ parameters read DataRowVersion.Original: the values the row held when it
        ' was loaded or last accepted, not the edited ones.
        .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.Id.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Id.ToString, DataRowVersion.Original, Nothing))
        ' The update sends TS as DateTime with size 23, while the delete below sends it as
        ' SmallDateTime with size 16.
        .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.TS.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.TS.ToString, DataRowVersion.Original, Nothing))
        .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
      End With
      With comDelete
        .Connection = cnMain
        .Transaction = trans
        .CommandType = CommandType.StoredProcedure
        .CommandText = SU.Procedures.Delete.HrEmployeePositionsDelete.ToString
        .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
        ' Delete sends only EmployeePositionID and the original Id and TS, plus the current user.
        .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeePositionID.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeePositionID.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.Id.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Id.ToString, DataRowVersion.Original, Nothing))
        .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.TS.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.TS.ToString, DataRowVersion.Original, Nothing))
        .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
      End With

      ' EffectiveDate is handled on the HrPositionEmployees table before it is sent, since that is
      ' the table this second command set writes.
      DataClearNulls(ds, SU.Tables.HrPositionEmployees.ToString, SU.Fields.EffectiveDate.ToString)

      ' Writes the HrPositionEmployees table with the HrEmployeePositions procedures built above,
      ' in the same transaction as the first write.
      SqlHelper.UpdateDataset(comInsert, comDelete, comUpdate, ds, SU.Tables.HrPositionEmployees.ToString)

      ' Reached only when both UpdateDataset calls returned without throwing.
      If trans IsNot Nothing Then
        trans.Commit()
      End If

    Catch X As System.Exception
      sqlException = X
      ' The exception becomes the returned UpdateResults instead of being rethrown, so callers
      ' must inspect the result to detect failure.
      results = SystemExceptionMessage(sqlException)
      ' Rolling back also undoes the first table's writes, because both writes ran in this
      ' transaction.
      If trans IsNot Nothing Then trans.Rollback()
    Finally
      ' Runs after a commit and after a rollback alike. Dispose follows whatever the connection
      ' state.
      If cnMain IsNot Nothing Then
        If cnMain.State <> ConnectionState.Closed Then
          cnMain.Close()
        End If
      End If
      cnMain.Dispose()
    End Try

    Return results
  End Function

  ''' <summary>
  ''' Builds the HrPositionEmployees insert, update and delete commands on the caller's connection
  ''' and transaction. The command arguments are ByRef and are replaced with new instances, so the
  ''' caller's variables end up holding these commands. cnMain and trans are only read. A key above
  ''' zero is bound as one fixed value for every inserted row. A key of zero or less maps the
  ''' parameter to the row's own column instead.
  ''' </summary>
  Private Sub HrPositionEmployeesProcs(ByRef comInsert As SqlCommand, ByRef comUpdate As SqlCommand, ByRef comDelete As SqlCommand, ByRef cnMain As SqlConnection, ByRef trans As SqlTransaction, ByVal EmployeeKey As Integer, ByVal PositionKey As Integer)

    comInsert = New SqlCommand
    comUpdate = New SqlCommand
    comDelete = New SqlCommand

    ' *** ===========================================================================
    ' *** HrPositionEmployees
    ' *** ===========================================================================
    With comInsert
      .Connection = cnMain
      .Transaction = trans
      .CommandType = CommandType.StoredProcedure
      .CommandText = SU.Procedures.Insert.HrPositionEmployeesInsert.ToString
      .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
      ' For example, with PositionKey 0, as HrEmployeePositionsSave passes, the Else branch maps
      ' @PositionKey to each row's PositionKey column. With 5, every inserted row is sent 5
      ' regardless of its column value.
      If PositionKey > 0 Then
        ' The name-and-value constructor leaves the source column empty and lets SqlClient infer
        ' the type from the Integer.
        .Parameters.Add(New SqlParameter("@" & SU.Fields.PositionKey.ToString, PositionKey))
      Else
        .Parameters.Add(New SqlParameter("@" & SU.Fields.PositionKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PositionKey.ToString, DataRowVersion.Current, Nothing))
      End If
      ' Same rule for the employee: if the caller read 42 from ds, each inserted row is sent 42.
      ' If it read 0 or a negative value, each row's EmployeeKey column is used.
      If EmployeeKey > 0 Then
        .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeKey.ToString, EmployeeKey))
      Else
        .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeKey.ToString, DataRowVersion.Current, Nothing))
      End If

      .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeID.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeID.ToString, DataRowVersion.Current, Nothing))
      ' PositionEmployeeID is sent as Decimal with size 18 here and in the update, while the other
      ' key fields are Int.
      .Parameters.Add(New SqlParameter("@" & SU.Fields.PositionEmployeeID.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PositionEmployeeID.ToString, DataRowVersion.Current, Nothing))
      ' StartDate and EndDate are sent as Date values, so any time part is dropped.
      .Parameters.Add(New SqlParameter("@" & SU.Fields.StartDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.StartDate.ToString, DataRowVersion.Current, Nothing))
      .Parameters.Add(New SqlParameter("@" & SU.Fields.EndDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EndDate.ToString, DataRowVersion.Current, Nothing))

      .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
    End With
    With comUpdate
      .Connection = cnMain
      .Transaction = trans
      .CommandType = CommandType.StoredProcedure
      .CommandText = SU.Procedures.Update.HrPositionEmployeesUpdate.ToString
      .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
      ' Only the insert uses the fixed keys. The update always sends PositionKey and EmployeeKey
      ' from each row's own columns, whatever keys the caller passed.
      .Parameters.Add(New SqlParameter("@" & SU.Fields.PositionEmployeeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PositionEmployeeKey.ToString, DataRowVersion.Current, Nothing))
      .Parameters.Add(New SqlParameter("@" & SU.Fields.PositionKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PositionKey.ToString, DataRowVersion.Current, Nothing))
      .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeKey.ToString, DataRowVersion.Current, Nothing))
      .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeID.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeID.ToString, DataRowVersion.Current, Nothing))
      .Parameters.Add(New SqlParameter("@" & SU.Fields.PositionEmployeeID.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PositionEmployeeID.ToString, DataRowVersion.Current, Nothing))
      .Parameters.Add(New SqlParameter("@" & SU.Fields.StartDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.StartDate.ToString, DataRowVersion.Current, Nothing))
      .Parameters.Add(New SqlParameter("@" & SU.Fields.EndDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EndDate.ToString, DataRowVersion.Current, Nothing))
      ' Id and TS come from the Original row version, so edits to those columns in the DataSet do
      ' not change what is sent here.
      .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.Id.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Id.ToString, DataRowVersion.Original, Nothing))
      ' Here TS is sent as SmallDateTime with size 16, the same as in the delete command below.
      .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.TS.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.TS.ToString, DataRowVersion.Original, Nothing))
      .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
    End With
    With comDelete
      .Connection = cnMain
      .Transaction = trans
      .CommandType = CommandType.StoredProcedure
      .CommandText = SU.Procedures.Delete.HrPositionEmployeesDelete.ToString
      .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
      ' The delete identifies the row by the current PositionEmployeeKey together with the
      ' original Id and TS.
      .Parameters.Add(New SqlParameter("@" & SU.Fields.PositionEmployeeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PositionEmployeeKey.ToString, DataRowVersion.Current, Nothing))
      .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.Id.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Id.ToString, DataRowVersion.Original, Nothing))
      .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.TS.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.TS.ToString, DataRowVersion.Original, Nothing))
      ' As in the other commands, the user key is fixed when the command is built, not read per
      ' row.
      .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
    End With

  End Sub

#End Region


End Class
