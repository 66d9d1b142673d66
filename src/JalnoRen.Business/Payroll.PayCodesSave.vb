' Saves a pay code and its dependent rows from a DataSet inside one serializable transaction.
' First the changes in the first table go through stored-procedure insert, update and delete
' commands via SqlHelper.UpdateDataset. If that table has any rows, the pay code from its first
' row drives two more steps: a second adapter pass over the TaxSchedule table, then four filtered
' passes over the MasterCalcSetup table that call scheduled-day and limit procedures one row at a
' time. Every command shares the same connection and transaction. Any exception rolls everything
' back and is returned as an UpdateResults instead of being thrown, and the connection is closed
' and disposed in every case.
Option Compare Text

Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win
Imports System.Drawing
Imports System.Windows.Forms
Imports EVDEREL.EVDERELMisc
Imports NortaNix
Imports NortaNix.SU
Imports JalnoRen.Data


Partial Public Class Payroll
  Inherits SasBusiness

#Region "Pay Codes"
  ''' <summary>
  ''' Returns UpdateResults(0, "") when every step succeeds, or the result of SystemExceptionMessage
  ''' when one fails. The caller has to check the returned value, because failures are not rethrown.
  ''' ds.Tables(0) must be the pay code table. When it has rows, the TaxSchedule and MasterCalcSetup
  ''' tables are expected in ds as well.
  ''' </summary>
  Private Function PrPayCodesSave(ByVal ds As DataSet) As UpdateResults
    ' The connection is created before the Try so that the Finally block can always close and
    ' dispose it.
    Dim con As New SqlClient.SqlConnection(ConnectionString)
    ' This stays Nothing until BeginTransaction succeeds, so the Catch block only rolls back a
    ' transaction that actually exists.
    Dim tran As SqlClient.SqlTransaction = Nothing
    Dim insertCommand As New SqlClient.SqlCommand
    Dim updateCommand As New SqlClient.SqlCommand
    Dim deleteCommand As New SqlClient.SqlCommand
    ' This default success value is returned unchanged unless the Catch block replaces it.
    Dim results As New UpdateResults(0, "")
    Try
      con.Open()
      ' Serializable isolation keeps range locks on everything these procedures read or write
      ' until Commit or Rollback. Other sessions therefore cannot change or insert matching rows
      ' partway through the save.
      tran = con.BeginTransaction(IsolationLevel.Serializable)
      ' The insert command sends no PayCode or PayCodeKey, only the editable pay code columns
      ' taken from each added row's Current values.
      With insertCommand
        .Connection = con
        .Transaction = tran
        .CommandType = CommandType.StoredProcedure
        .CommandText = Procedures.Insert.prPrPayCodesInsert.ToString
        ' Arguments after the name are type, size, direction, nullable flag, precision, scale,
        ' source column, row version and fixed value. An empty source column means the value is
        ' not read from the row.
        .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.State.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.State.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.TaxType.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.TaxType.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.TaxCode.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.TaxCode.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.LiabilityAcct.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.LiabilityAcct.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.ChargeAcct.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.ChargeAcct.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.TaxAcctNo.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.TaxAcctNo.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Description.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.Description.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.TaxRate.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.TaxRate.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.IsDefault.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.IsDefault.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.rnStatus.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.rnStatus.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.rnQualifiedExpense.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.rnQualifiedExpense.ToString, DataRowVersion.Current, Nothing))
        ' The empty source column and fixed value send the same CurrentUserKey for every row the
        ' adapter processes.
        .Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
      End With
      ' The update command adds PayCode to the insert's columns and identifies the stored row by
      ' the original key and rowversion.
      With updateCommand
        .Connection = con
        .Transaction = tran
        .CommandType = CommandType.StoredProcedure
        .CommandText = Procedures.Update.prPrPayCodesUpdate.ToString
        .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.PayCode.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.PayCode.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.State.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.State.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.TaxType.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.TaxType.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.TaxCode.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.TaxCode.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.LiabilityAcct.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.LiabilityAcct.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.ChargeAcct.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.ChargeAcct.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.TaxAcctNo.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.TaxAcctNo.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.Description.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.Description.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.TaxRate.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.TaxRate.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.IsDefault.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.IsDefault.ToString, DataRowVersion.Current, Nothing))

        .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.rnStatus.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.rnStatus.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.rnQualifiedExpense.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.rnQualifiedExpense.ToString, DataRowVersion.Current, Nothing))


        ' DataRowVersion.Original takes the key as it was loaded or last accepted, not as edited.
        ' The row being updated is therefore identified by its stored values.
        .Parameters.Add(New SqlClient.SqlParameter("@Original_" & Fields.PayCodeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.PayCodeKey.ToString, DataRowVersion.Original, Nothing))
        ' The rowversion column is passed as DateTime with size 23, read from the row's Original
        ' version like the key.
        .Parameters.Add(New SqlClient.SqlParameter("@Original_" & Fields.rowversion.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.rowversion.ToString, DataRowVersion.Original, Nothing))
        .Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
      End With
      ' The delete command passes only the pay code, the original key, the original rowversion and
      ' the user. No descriptive columns are sent.
      With deleteCommand
        .Connection = con
        .Transaction = tran
        .CommandType = CommandType.StoredProcedure
        .CommandText = Procedures.Delete.prPrPayCodesDelete.ToString
        .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.PayCode.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.PayCode.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlClient.SqlParameter("@Original_" & Fields.PayCodeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.PayCodeKey.ToString, DataRowVersion.Original, Nothing))
        .Parameters.Add(New SqlClient.SqlParameter("@Original_" & Fields.rowversion.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.rowversion.ToString, DataRowVersion.Original, Nothing))
        .Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
      End With

      ' SqlHelper.UpdateDataset takes its commands in the order insert, delete, update, which
      ' differs from the order they were built. It processes the table whose name matches
      ' ds.Tables(0).
      SqlHelper.UpdateDataset(insertCommand, deleteCommand, updateCommand, ds, ds.Tables(0).TableName)
      ' When the first table is empty, none of the dependent tables are saved, and the transaction
      ' commits only the pay code changes.
      If ds.Tables(0).Rows.Count > 0 Then
        ' The pay code is read from the first row only, after the first save, so it reflects that
        ' row as UpdateDataset left it. Every tax schedule insert and every scheduled-day and
        ' limit-insert call below uses this one value.
        Dim paycode As Integer = CInt(ds.Tables(0).Rows(0)(Fields.PayCode.ToString))
        ' New command objects are needed because the earlier parameter collections are bound to
        ' pay code columns. The new commands still join the same connection and transaction.
        insertCommand = New SqlClient.SqlCommand
        updateCommand = New SqlClient.SqlCommand
        deleteCommand = New SqlClient.SqlCommand
        With insertCommand
          .Connection = con
          .Transaction = tran
          .CommandType = CommandType.StoredProcedure
          .CommandText = Procedures.Insert.prPayCodeTaxScheduleInsert.ToString
          .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
          ' This parameter has a fixed value instead of a source column, so each inserted tax
          ' schedule row is given the header's pay code regardless of that row's own PayCode
          ' column.
          .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.PayCode.ToString, paycode))
          .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.STaxable.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.STaxable.ToString, DataRowVersion.Current, Nothing))
          .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.CByTaxableGross.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.CByTaxableGross.ToString, DataRowVersion.Current, Nothing))
          .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.CByHours.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.CByHours.ToString, DataRowVersion.Current, Nothing))
          .Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
        End With
        With updateCommand
          .Connection = con
          .Transaction = tran
          .CommandType = CommandType.StoredProcedure
          .CommandText = Procedures.Update.prPayCodeTaxScheduleUpdate.ToString
          .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
          ' Updates identify the tax schedule row by TaxSchedule, along with the original
          ' PayCodeKey and rowversion. PayCode here is read from each row's Current value, not
          ' from the header.
          .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.TaxSchedule.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.TaxSchedule.ToString, DataRowVersion.Current, Nothing))
          .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.PayCode.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.PayCode.ToString, DataRowVersion.Current, Nothing))
          .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.STaxable.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.STaxable.ToString, DataRowVersion.Current, Nothing))
          .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.CByTaxableGross.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.CByTaxableGross.ToString, DataRowVersion.Current, Nothing))
          .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.CByHours.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.CByHours.ToString, DataRowVersion.Current, Nothing))
          .Parameters.Add(New SqlClient.SqlParameter("@Original_" & Fields.PayCodeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.PayCodeKey.ToString, DataRowVersion.Original, Nothing))
          .Parameters.Add(New SqlClient.SqlParameter("@Original_" & Fields.rowversion.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.rowversion.ToString, DataRowVersion.Original, Nothing))
          .Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
        End With
        With deleteCommand
          .Connection = con
          .Transaction = tran
          .CommandType = CommandType.StoredProcedure
          ' Deletes identify the row by its TaxSchedule value plus the original key and
          ' rowversion.
          .CommandText = Procedures.Delete.prPayCodeTaxScheduleDelete.ToString
          .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
          .Parameters.Add(New SqlClient.SqlParameter("@" & Fields.TaxSchedule.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.TaxSchedule.ToString, DataRowVersion.Current, Nothing))
          .Parameters.Add(New SqlClient.SqlParameter("@Original_" & Fields.PayCodeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.PayCodeKey.ToString, DataRowVersion.Original, Nothing))
          .Parameters.Add(New SqlClient.SqlParameter("@Original_" & Fields.rowversion.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.rowversion.ToString, DataRowVersion.Original, Nothing))
          .Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
        End With

        ' DataClearNulls runs on the STaxable column of TaxSchedule before that table is saved.
        ' The adapter therefore sends the rows as this call leaves them.
        DataClearNulls(ds, Tables.TaxSchedule.ToString, Fields.STaxable.ToString)

        ' This is the same adapter-style save as the pay code table, applied to the TaxSchedule
        ' table by name.
        SqlHelper.UpdateDataset(insertCommand, deleteCommand, updateCommand, ds, Tables.TaxSchedule.ToString)

        ' One DataView is reused for four passes. Each assignment to RowFilter replaces the
        ' previous filter entirely, so every pass selects from the whole MasterCalcSetup table
        ' again.
        Dim dv As New DataView(ds.Tables(Tables.MasterCalcSetup.ToString))

        ' The marked-for-deletion pass runs only when the column exists. The limit passes below
        ' run whether or not it does.
        If dv.Table.Columns.IndexOf(Fields.rnMarkedForDeletion.ToString) >= 0 Then
          dv.RowFilter = Fields.rnMarkedForDeletion.ToString & "=1 "
          ' For marked rows, Daily chooses between saving and deleting a scheduled day, and
          ' LimitAmount decides insert versus update. For example, a marked row with Daily true
          ' and LimitAmount null calls prPayCodeSchedDayInsert. With Daily false, it calls
          ' prPayCodeSchedDayDelete.
          For Each drv As DataRowView In dv
            If BooleanValue(drv.Row, Fields.Daily.ToString) Then
              If drv(Fields.LimitAmount.ToString) Is DBNull.Value Then

                ' Parameters built from a name and value take their SQL type from the value.
                ' Passing tran keeps each call inside the same transaction as the adapter saves.
                ExecuteStoredProcedure(Procedures.Insert.prPayCodeSchedDayInsert.ToString, _
                 New SqlClient.SqlParameter() _
                 {New SqlClient.SqlParameter("@" & Fields.PayCode.ToString, paycode), _
                  New SqlClient.SqlParameter("@" & Fields.dtySchedDayKey.ToString, drv(Fields.dtySchedDayKey.ToString)), _
                  New SqlClient.SqlParameter("@" & Fields.rnDay.ToString, drv(Fields.rnDay.ToString)), _
                  New SqlClient.SqlParameter("@" & Fields.rnHours.ToString, drv(Fields.rnHours.ToString)), _
                  New SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}, _
                 tran)
              Else
                ' A marked daily row that already has a LimitAmount goes to the update procedure
                ' with the same parameters as the insert.
                ExecuteStoredProcedure(Procedures.Update.prPayCodeSchedDayUpdate.ToString, _
                 New SqlClient.SqlParameter() _
                 {New SqlClient.SqlParameter("@" & Fields.PayCode.ToString, paycode), _
                  New SqlClient.SqlParameter("@" & Fields.dtySchedDayKey.ToString, drv(Fields.dtySchedDayKey.ToString)), _
                  New SqlClient.SqlParameter("@" & Fields.rnDay.ToString, drv(Fields.rnDay.ToString)), _
                  New SqlClient.SqlParameter("@" & Fields.rnHours.ToString, drv(Fields.rnHours.ToString)), _
                  New SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}, _
                 tran)
              End If

            Else
              ' The delete sends only the pay code, day key, day and user. rnHours is not needed
              ' to remove the scheduled day.
              ExecuteStoredProcedure(Procedures.Delete.prPayCodeSchedDayDelete.ToString, _
               New SqlClient.SqlParameter() _
               {New SqlClient.SqlParameter("@" & Fields.PayCode.ToString, paycode), _
                New SqlClient.SqlParameter("@" & Fields.dtySchedDayKey.ToString, drv(Fields.dtySchedDayKey.ToString)), _
                New SqlClient.SqlParameter("@" & Fields.rnDay.ToString, drv(Fields.rnDay.ToString)), _
                New SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}, _
               tran)
            End If


          Next
        End If

        ' RowStateFilter is still the default, CurrentRows, here. Every daily row with no limit
        ' amount therefore reaches prPayCodeLimitInsert on each save, whether it is unchanged,
        ' added or modified, and whether or not it is marked.
        dv.RowFilter = Fields.Daily.ToString & " = True And " & Fields.LimitAmount.ToString & " Is Null"
        For Each drv As DataRowView In dv
          With drv.Row
            ' SqlClient binds stored procedure parameters by name, so their order in this array
            ' does not have to match the procedure's declaration.
            Dim prma() As SqlClient.SqlParameter = New SqlClient.SqlParameter() _
            {New SqlClient.SqlParameter("@" & Fields.dtySchedDayKey.ToString, .Item(Fields.dtySchedDayKey.ToString)), _
             New SqlClient.SqlParameter("@" & Fields.LimitFactor.ToString, .Item(Fields.LimitFactor.ToString)), _
             New SqlClient.SqlParameter("@" & Fields.rnDay.ToString, .Item(Fields.rnDay.ToString)), _
             New SqlClient.SqlParameter("@" & Fields.PayCode.ToString, paycode), _
             New SqlClient.SqlParameter("@" & Fields.rnHours.ToString, .Item(Fields.rnHours.ToString)), _
             New SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}

            ' This overload of SqlHelper.ExecuteNonQuery takes the transaction, so the limit
            ' insert runs on the same connection and can be rolled back with everything else.
            SqlHelper.ExecuteNonQuery(tran, _
                                      CommandType.StoredProcedure, _
                                      Procedures.Insert.prPayCodeLimitInsert.ToString, _
                                      prma)
          End With
        Next


        ' Non-daily rows that still carry a limit amount are sent to prPayCodeLimitDelete. They
        ' are identified by their original key and rowversion, not their edited values.
        dv.RowFilter = Fields.Daily.ToString & " = False And Not " & Fields.LimitAmount.ToString & " Is Null"
        For Each drv As DataRowView In dv
          With drv.Row
            Dim prma() As SqlClient.SqlParameter = New SqlClient.SqlParameter() _
            {New SqlClient.SqlParameter("@" & Fields.LimitAmount.ToString, .Item(Fields.LimitAmount.ToString)), _
             New SqlClient.SqlParameter("@Original_" & Fields.PayCodeKey.ToString, .Item(Fields.PayCodeKey.ToString, DataRowVersion.Original)), _
             New SqlClient.SqlParameter("@Original_" & Fields.rowversion.ToString, .Item(Fields.rowversion.ToString, DataRowVersion.Original)), _
             New SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}

            SqlHelper.ExecuteNonQuery(tran, _
                                      CommandType.StoredProcedure, _
                                      Procedures.Delete.prPayCodeLimitDelete.ToString, _
                                      prma)
          End With
        Next

        ' The last pass selects daily rows that have a limit amount. Combined with the row state
        ' filter on the next line, only rows edited since the last accept are included.
        dv.RowFilter = Fields.Daily.ToString & " = True And Not " & Fields.LimitAmount.ToString & " Is Null"
        ' ModifiedCurrent exposes the current values of modified rows only, so unchanged and added
        ' rows are skipped in this pass.
        dv.RowStateFilter = DataViewRowState.ModifiedCurrent

        For Each drv As DataRowView In dv
          With drv.Row
            Dim prma() As SqlClient.SqlParameter = New SqlClient.SqlParameter() _
            {New SqlClient.SqlParameter("@" & Fields.LimitAmount.ToString, .Item(Fields.LimitAmount.ToString)), _
             New SqlClient.SqlParameter("@" & Fields.dtySchedDayKey.ToString, .Item(Fields.dtySchedDayKey.ToString)), _
             New SqlClient.SqlParameter("@" & Fields.LimitFactor.ToString, .Item(Fields.LimitFactor.ToString)), _
             New SqlClient.SqlParameter("@" & Fields.rnDay.ToString, .Item(Fields.rnDay.ToString)), _
             New SqlClient.SqlParameter("@" & Fields.PayCode.ToString, .Item(Fields.PayCode.ToString)), _
             New SqlClient.SqlParameter("@" & Fields.rnHours.ToString, .Item(Fields.rnHours.ToString)), _
             New SqlClient.SqlParameter("@Original_" & Fields.PayCodeKey.ToString, .Item(Fields.PayCodeKey.ToString, DataRowVersion.Original)), _
             New SqlClient.SqlParameter("@Original_" & Fields.rowversion.ToString, .Item(Fields.rowversion.ToString, DataRowVersion.Original)), _
             New SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}

            SqlHelper.ExecuteNonQuery(tran, _
                                      CommandType.StoredProcedure, _
                                      Procedures.Update.prPayCodeLimitUpdate.ToString, _
                                      prma)

          End With
        Next
      End If

      ' Commit is reached only after every pass finishes. An exception at any earlier point leaves
      ' none of the pay code, tax schedule, scheduled-day or limit changes committed.
      tran.Commit()
    Catch ex As Exception
      ' The exception becomes the returned UpdateResults and is not rethrown. Any later code in
      ' the caller sees only this value.
      results = SystemExceptionMessage(ex)
      ' tran is still Nothing if Open or BeginTransaction threw, and in that case there is nothing
      ' to roll back.
      If Not tran Is Nothing Then
        tran.Rollback()
      End If
    Finally
      ' Closing only a connection that is not already closed avoids acting on one whose Open call
      ' failed. Dispose follows in either case.
      If Not con Is Nothing AndAlso con.State <> ConnectionState.Closed Then
        con.Close()
      End If
      con.Dispose()
    End Try
    ' This returns either the untouched success result or the one produced in the Catch block.
    Return results
  End Function

#End Region

End Class
